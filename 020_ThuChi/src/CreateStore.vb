' Produces the SQL an updater runs to bring the receipt and payment module's database to 6.3.0.0.
' Each function returns its result as a serialized array. The Schema_ functions carry their script
' inline. Each script is a T-SQL block that creates one per-unit hook procedure only when no
' object of that name exists. The block is split on "{GO}" markers into ordered LrSystemCore.SQL
' pieces tagged with the procedure name. The Store_ functions hold no SQL and pass a procedure
' name and the version string to GetProcUpdateData. Every function checks the shared
' FlgIgnoreUpdatePrirenor flag, and no other state links them, so they can be called in any order.
Imports LrSystemCore.ModStructure

''' <summary>
''' Builds the update scripts for the receipt and payment module at version 6.3.0.0. Each public
''' function returns a JSON array of LrSystemCore.SQL pieces. When FlgIgnoreUpdatePrirenor is set,
''' that array is empty.
''' </summary>
Public Class CreateStore

    ''' <summary>
    ''' Builds the creation script for the hook procedure that its own header says is called before
    ''' a receipt or payment slip is deleted. It takes that slip's mathuchi, and the created body
    ''' does nothing beyond SET NOCOUNT ON, leaving the unit to fill it in.
    ''' </summary>
    Public Function Schema_a_proc_add_spgoitruocxoathuchi_6_3_0_0() As String
        ' Collects pieces in split order, and its Count doubles as the index given to the next
        ' piece.
        Dim lstsql As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim key$
        ' s first holds the whole script text and is then reused for each trimmed piece inside the
        ' loop.
        Dim s$ = "", arrr() As String = Nothing

        ' The key tags every emitted piece and equals the procedure name that the script checks
        ' for and creates.
        key = "spgoitruocxoathuchi"
        ' Under the flag, everything up to the serialization is skipped, so no XElement is built
        ' and no split is done.
        If Not FlgIgnoreUpdatePrirenor Then
            ' The script is held as the text of a throwaway XElement, and reading Value back
            ' returns the added text.
            Dim xml As New XElement("s")
            ' The existence test looks only at sys.objects by name, so an existing procedure is
            ' left untouched and the script can be rerun. That includes one a unit has edited as
            ' its header invites. CREATE PROCEDURE must open its own batch, so the body is wrapped
            ' in an N'' string and run with EXEC inside the IF block. Any single quote inside that
            ' body has to be doubled.
            xml.Add("
-- Tạo Proc spgoitruocxoathuchi nếu chưa tồn tại
IF NOT EXISTS(SELECT TOP 1 1 FROM sys.objects WHERE NAME = 'spgoitruocxoathuchi')
BEGIN
    DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spgoitruocxoathuchi]    Script Date: 13/06/2024 14:00:00 ******/
-- =============================================
-- Author:		Trần Minh Khoa
-- Create date: 13/06/2024
-- Description:	Proc được gọi trước khi thực thi lệnh xóa phiếu thu chi
--	*** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE [dbo].[spgoitruocxoathuchi]
	@mathuchi INT								-- mathuchi của phiếu cần xóa
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Thực thi các tác vụ liên quan tại đây
    
END
'
    EXEC (@sql)
END
		")
            ' The multi-line literal keeps its line breaks, so the text begins with a newline and
            ' ends with a newline plus tabs.
            s = xml.Value
            ' "{GO}" marks batch boundaries in these scripts. This script has no marker, so Split
            ' yields one piece holding the whole block. RemoveEmptyEntries drops the empty strings
            ' that adjacent markers would produce.
            arrr = s.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each item In arrr
                ' Trims spaces, then line feeds, then carriage returns from both ends, one
                ' character kind per pass, before the emptiness test below.
                s = item.Trim(" ").Trim(vbLf).Trim(vbCr)
                ' A piece left empty after trimming is skipped, so no blank batch is emitted and
                ' the numbering of kept pieces has no gaps.
                If String.IsNullOrEmpty(s) Then Continue For
                ' The second argument is the list's count before the add, so kept pieces are
                ' numbered 0, 1, 2 in split order. With the single piece here, the only index
                ' passed is 0. Content is then set separately to the trimmed text.
                sql = New LrSystemCore.SQL(key, lstsql.Count, "")
                sql.Content = s
                lstsql.Add(sql)
            Next
        End If
        ' Serializes the list as an array, whether it holds the one piece or nothing.
        Return LrSystemCore.JsonSerializeObject(lstsql.ToArray)
    End Function

    ''' <summary>
    ''' Uses the same pipeline as the method above, for the hook its header says runs after the
    ''' delete. It receives the mathuchi of the slip already deleted, and its created body is
    ''' likewise empty.
    ''' </summary>
    Public Function Schema_a_proc_add_spgoisauxoathuchi_6_3_0_0() As String
        Dim lstsql As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim key$
        Dim s$ = "", arrr() As String = Nothing

        ' Must match both the name in the EXISTS test and the CREATE PROCEDURE target so the guard
        ' and the creation refer to the same object.
        key = "spgoisauxoathuchi"
        If Not FlgIgnoreUpdatePrirenor Then
            Dim xml As New XElement("s")
            xml.Add("
-- Tạo Proc spgoisauxoathuchi nếu chưa tồn tại
IF NOT EXISTS(SELECT TOP 1 1 FROM sys.objects WHERE NAME = 'spgoisauxoathuchi')
BEGIN
    DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spgoisauxoathuchi]    Script Date: 13/06/2024 14:00:00 ******/
-- =============================================
-- Author:		Trần Minh Khoa
-- Create date: 13/06/2024
-- Description:	Proc được gọi sau khi thực thi lệnh xóa phiếu thu chi
--	*** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE [dbo].[spgoisauxoathuchi]
	@mathuchi INT								-- mathuchi của phiếu được xóa
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Thực thi các tác vụ liên quan tại đây
    
END
'
    EXEC (@sql)
END
		")
            s = xml.Value
            arrr = s.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            ' Splitting, trimming and numbering behave exactly as in the first method, and each
            ' piece carries this method's key.
            For Each item In arrr
                s = item.Trim(" ").Trim(vbLf).Trim(vbCr)
                If String.IsNullOrEmpty(s) Then Continue For
                sql = New LrSystemCore.SQL(key, lstsql.Count, "")
                sql.Content = s
                lstsql.Add(sql)
            Next
        End If
        Return LrSystemCore.JsonSerializeObject(lstsql.ToArray)
    End Function

    Public Function Schema_a_proc_add_spchkcpinthuchiragiaydv_6_3_0_0() As String
        Dim lstsql As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim key$
        Dim s$ = "", arrr() As String = Nothing

        key = "spchkcpinthuchiragiaydv"
        If Not FlgIgnoreUpdatePrirenor Then
            Dim xml As New XElement("s")
            ' The CREATE statement here has no schema prefix, so the procedure goes to the
            ' executing user's default schema. The existence test matches the name in any schema.
            xml.Add("
-- Tạo Proc spchkcpinthuchiragiaydv nếu chưa tồn tại
IF NOT EXISTS(SELECT TOP 1 1 FROM sys.objects WHERE NAME = 'spchkcpinthuchiragiaydv')
BEGIN
    DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spchkcpinthuchiragiaydv]    Script Date: 12/07/2024 15:00:00 ******/
-- =============================================
-- Author:		Trần Minh Khoa
-- Create date: 12/07/2024
-- Description:	Kiểm tra phiếu thu chi cho phép in ra giấy
-- *** Proc được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE spchkcpinthuchiragiaydv
	@makcb NVARCHAR(15)								-- makcb của bệnh nhân
	, @mathuchi INT									-- mathuchi của phiếu cần kiểm tra
	, @msg NVARCHAR(MAX) = NULL OUT					-- Thông báo cấm trả ra
	, @alt NVARCHAR(MAX) = NULL OUT					-- Cảnh báo trả ra
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Thực thi các kiểm soát liên quan rồi trả dữ liệu về qua @msg và @alt
    
END
'
    EXEC (@sql)
END
		")
            s = xml.Value
            arrr = s.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each item In arrr
                s = item.Trim(" ").Trim(vbLf).Trim(vbCr)
                If String.IsNullOrEmpty(s) Then Continue For
                sql = New LrSystemCore.SQL(key, lstsql.Count, "")
                sql.Content = s
                lstsql.Add(sql)
            Next
        End If
        Return LrSystemCore.JsonSerializeObject(lstsql.ToArray)
    End Function

    Public Function Schema_a_proc_add_spchktruocluuthuchi_dv_6_3_0_0() As String
        Dim lstsql As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim key$
        Dim s$ = "", arrr() As String = Nothing

        key = "spchktruocluuthuchi_dv"
        If Not FlgIgnoreUpdatePrirenor Then
            Dim xml As New XElement("s")
            ' The only working statement in the created body sets @chkokout to 1. Until a unit
            ' adds checks, every save is allowed, and @msgout and @altout come back as the caller
            ' passed them.
            xml.Add("
-- Tạo Proc spchktruocluuthuchi_dv nếu chưa tồn tại
IF NOT EXISTS(SELECT TOP 1 1 FROM sys.objects WHERE NAME = 'spchktruocluuthuchi_dv')
BEGIN
    DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spchktruocluuthuchi_dv]    Script Date: 13/08/2024 16:00:00 ******/
-- =============================================
-- Author:		Trần Minh Khoa
-- Create date: 13/08/2024
-- Description:	Kiểm tra trước lưu phiếu thu chi
--	*** Lưu ý: Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE spchktruocluuthuchi_dv
	@makcb NVARCHAR(15)								-- makcb của bệnh nhân cần kiểm tra
	, @maloaitc INT									-- maloaitc của phiếu thu chi
	, @maloaiphieuchi INT							-- maloaiphieuchi của phiếu chi trong trường hợp phiếu là phiếu chi
	, @sauthanhtoan BIT								-- 0: Phiếu trước thanh toán; 1: Phiếu sau thanh toán
	, @ngay DATETIME								-- Ngày lập phiếu
	, @maquyentc INT								-- maquyentc của quyển thu chi
	, @mahinhthuctt INT								-- mahinhthuctt của hình thức thanh toán
	, @malydotc INT									-- malydotc của lý do thống kê
	, @suaphieu BIT = NULL							-- 0: Gọi khi thêm phiếu; 1: Gọi khi sửa phiếu
	, @chkokout BIT = NULL OUT						-- 0: Không cho phép; 1: Cho phép thực thi tác vụ
	, @msgout NVARCHAR(MAX) = NULL OUT				-- Lỗi trả ra
	, @altout NVARCHAR(MAX) = NULL OUT				-- Cảnh báo trả ra
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;
	
    -- Thực thi tác vụ kiểm tra tại đây
    SET @chkokout = 1

END
'
    EXEC (@sql)
END
		")
            s = xml.Value
            arrr = s.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each item In arrr
                s = item.Trim(" ").Trim(vbLf).Trim(vbCr)
                ' Whitespace-only pieces are dropped here just as in the other Schema_ methods, so
                ' the emitted indexes stay consecutive.
                If String.IsNullOrEmpty(s) Then Continue For
                sql = New LrSystemCore.SQL(key, lstsql.Count, "")
                sql.Content = s
                lstsql.Add(sql)
            Next
        End If
        Return LrSystemCore.JsonSerializeObject(lstsql.ToArray)
    End Function

    Public Function Schema_a_proc_add_spchktruocthemthuchi_dv_6_3_0_0() As String
        Dim lstsql As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim key$
        Dim s$ = "", arrr() As String = Nothing

        key = "spchktruocthemthuchi_dv"
        If Not FlgIgnoreUpdatePrirenor Then
            Dim xml As New XElement("s")
            ' Inside the N'' string, each '''' becomes '' in the created procedure. @rettab
            ' becomes 1 when NULL, so a caller passing nothing gets both the OUT values and the
            ' row. Tracing with no checks added: @msg keeps the value set at the top, the ISNULL
            ' test matches, and the CASE yields ok = 1. The msg and alert columns echo the two
            ' variables.
            xml.Add("
-- Tạo Proc spchktruocthemthuchi_dv nếu chưa tồn tại
IF NOT EXISTS(SELECT TOP 1 1 FROM sys.objects WHERE NAME = 'spchktruocthemthuchi_dv')
BEGIN
    DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spchktruocthemthuchi_dv]    Script Date: 21/05/2025 14:00:00 ******/
-- =============================================
-- Author:		Trần Minh Khoa
-- Create date: 21/05/2025
-- Description:	Kiểm tra trước thêm phiếu thu chi
-- *** Lưu ý: Proc này được tạo riêng theo dữ liệu từng đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE spchktruocthemthuchi_dv
	@makcb NVARCHAR(15)								-- makcb của bệnh nhân
	, @maloaitc INT									-- maloaitc của phiếu thu chi
	, @msg NVARCHAR(MAX) = NULL OUT					-- Lỗi trả ra
	, @alert NVARCHAR(MAX) = NULL OUT				-- Cảnh báo trả ra
	, @rettab BIT = NULL							-- 0: Chỉ trả dữ liệu ra qua các biến Out; False: Trả dữ liệu ra qua cả biến Out và Table
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

	-- Chuẩn hóa tham số
	IF @rettab IS NULL SET @rettab = 1
    SET @msg = ''''
    SET @alert = ''''
    
    -- Thực thi tác vụ kiểm tra tại đây
    
    -- Trả dữ liệu ra
    IF @rettab = 1
    BEGIN
    	SELECT (CASE WHEN ISNULL(@msg, '''') = '''' THEN 1 ELSE 0 END) ok 
    		, @msg msg
    		, @alert alert
    END
END
'
    EXEC (@sql)
END
		")
            s = xml.Value
            arrr = s.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each item In arrr
                s = item.Trim(" ").Trim(vbLf).Trim(vbCr)
                If String.IsNullOrEmpty(s) Then Continue For
                sql = New LrSystemCore.SQL(key, lstsql.Count, "")
                sql.Content = s
                lstsql.Add(sql)
            Next
        End If
        ' Returns the same serialized form as the other Schema_ methods, so callers can handle all
        ' five alike.
        Return LrSystemCore.JsonSerializeObject(lstsql.ToArray)
    End Function

    ' Store procedure
    Public Function Store_N_106_spgetthongtinthuchinv_6_3_0_0() As String
        ' When the flag is set, this returns a serialized empty array before GetProcUpdateData is
        ' reached. Under the flag, no Store_ function asks for procedure update data.
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spgetthongtinthuchinv", "6.3.0.0")
    End Function

    Public Function Store_spsinhsohoadon_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        ' This name and the next one differ only by the ttktm suffix, so both strings must stay
        ' distinct when either is edited.
        Return GetProcUpdateData("spsinhsohoadon", "6.3.0.0")
    End Function

    Public Function Store_N_155_spsinhsohoadonttktm_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spsinhsohoadonttktm", "6.3.0.0")
    End Function

    Public Function Store_N_108_spgetdmquyentc_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        ' Each Store_ function names exactly one procedure, and the name is passed without a
        ' schema prefix.
        Return GetProcUpdateData("spgetdmquyentc", "6.3.0.0")
    End Function

    Public Function Store_spgetdmhinhthuctt_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spgetdmhinhthuctt", "6.3.0.0")
    End Function

    Public Function Store_spgetchiphichuathu_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spgetchiphichuathu", "6.3.0.0")
    End Function

    Public Function Store_spgetchitietthuchi_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spgetchitietthuchi", "6.3.0.0")
    End Function

    Public Function Store_spgettienthuchimacdinhbn_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spgettienthuchimacdinhbn", "6.3.0.0")
    End Function

    Public Function Store_spgetthuchict_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spgetthuchict", "6.3.0.0")
    End Function

    Public Function Store_N_130_spgetnguontienthuchi_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spgetnguontienthuchi", "6.3.0.0")
    End Function

    Public Function Store_spgetdsgoichiphibn_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spgetdsgoichiphibn", "6.3.0.0")
    End Function

    Public Function Store_spchuyenthusangtamthu_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        ' This function and the next one name two separate procedures that share a prefix. Each
        ' has its own update request.
        Return GetProcUpdateData("spchuyenthusangtamthu", "6.3.0.0")
    End Function

    Public Function Store_spchuyenthutruocttbnsangtamthu_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spchuyenthutruocttbnsangtamthu", "6.3.0.0")
    End Function

    Public Function Store_spgetchiphichuachi_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spgetchiphichuachi", "6.3.0.0")
    End Function

    Public Function Store_spchuyentamthusangthu_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spchuyentamthusangthu", "6.3.0.0")
    End Function

    Public Function Store_spchuyenthutruocttbnvephieuthu_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spchuyenthutruocttbnvephieuthu", "6.3.0.0")
    End Function

    Public Function Store_N_157_spinthuchitdt_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spinthuchitdt", "6.3.0.0")
    End Function

    Public Function Store_spinthuchivpchitietndg_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spinthuchivpchitietndg", "6.3.0.0")
    End Function

    Public Function Store_N_164_spinthuchivptonghopndg_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spinthuchivptonghopndg", "6.3.0.0")
    End Function

    Public Function Store_N_105_spsetthuchiduyetdahuy_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        ' Follows the same two-line pattern: the flag check, then a single GetProcUpdateData call
        ' with the fixed version string.
        Return GetProcUpdateData("spsetthuchiduyetdahuy", "6.3.0.0")
    End Function

    Public Function Store_N_121_spchksohoadon_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spchksohoadon", "6.3.0.0")
    End Function

    Public Function Store_N_113_spdelthuchi_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spdelthuchi", "6.3.0.0")
    End Function

    Public Function Store_N_120_spresphieuthuchi_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spresphieuthuchi", "6.3.0.0")
    End Function

    Public Function Store_N_112_spgetcuongphieuthuchi_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spgetcuongphieuthuchi", "6.3.0.0")
    End Function

    Public Function Store_N_125_spgetmacdinhthuchibn_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spgetmacdinhthuchibn", "6.3.0.0")
    End Function

    Public Function Store_N_129_spgetdsphieuthuchibn_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spgetdsphieuthuchibn", "6.3.0.0")
    End Function

    Public Function Store_spchkthuchiduyethuy_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spchkthuchiduyethuy", "6.3.0.0")
    End Function

    Public Function Store_N_147_spchksuaphieuthuchi_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spchksuaphieuthuchi", "6.3.0.0")
    End Function

    Public Function Store_N_137_spgoisauluuthuchi_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spgoisauluuthuchi", "6.3.0.0")
    End Function

    Public Function Store_N_147_spgetdmnoidungtc_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        ' The N_ numbers in method names do not reach the call. Only the procedure name string and
        ' the version are passed on.
        Return GetProcUpdateData("spgetdmnoidungtc", "6.3.0.0")
    End Function

    Public Function Store_N_148_spaddnoidungtc_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spaddnoidungtc", "6.3.0.0")
    End Function

    Public Function Store_N_144_spgetdmnganhang_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spgetdmnganhang", "6.3.0.0")
    End Function

    Public Function Store_N_145_spadddmnganhang_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spadddmnganhang", "6.3.0.0")
    End Function

    Public Function Store_N_146_spgetdmcoquan_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spgetdmcoquan", "6.3.0.0")
    End Function

    Public Function Store_N_147_spadddmcoquan_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spadddmcoquan", "6.3.0.0")
    End Function

    Public Function Store_N_148_spaddmaythuchien_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spaddmaythuchien", "6.3.0.0")
    End Function

    Public Function Store_N_152_spgettientralaitc_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spgettientralaitc", "6.3.0.0")
    End Function

    Public Function Store_N_151_spdsth01bncophieuthu_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spdsth01bncophieuthu", "6.3.0.0")
    End Function

    Public Function Store_spgetkysothuchi_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spgetkysothuchi", "6.3.0.0")
    End Function

    Public Function Store_spupdkysothuchi_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        ' Paired by name with the get function above, but the two calls are independent and can
        ' run in either order.
        Return GetProcUpdateData("spupdkysothuchi", "6.3.0.0")
    End Function

    Public Function Store_spgetkysothuchiXML_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        ' The name is passed with its upper-case XML suffix, the only procedure name in this class
        ' that is not all lower case.
        Return GetProcUpdateData("spgetkysothuchiXML", "6.3.0.0")
    End Function

    Public Function Store_spchkdakysothuchi_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spchkdakysothuchi", "6.3.0.0")
    End Function

    Public Function Store_N_153_spchkctdaxuathddt_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spchkctdaxuathddt", "6.3.0.0")
    End Function

    Public Function Store_N_152_sptaophieutamthu_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("sptaophieutamthu", "6.3.0.0")
    End Function

    Public Function Store_N_153_spchkcpinthuchiragiay_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        ' Fetches the update for spchkcpinthuchiragiay only. The spchkcpinthuchiragiaydv hook
        ' created by a Schema_ function above is a separate object and is not requested here.
        Return GetProcUpdateData("spchkcpinthuchiragiay", "6.3.0.0")
    End Function

    Public Function Store_N_154_spchktruocluuthuchi_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        ' Requests spchktruocluuthuchi. The spchktruocluuthuchi_dv hook comes only from its
        ' Schema_ script.
        Return GetProcUpdateData("spchktruocluuthuchi", "6.3.0.0")
    End Function

    Public Function Store_N_161_spchktruocthemthuchi_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        ' Requests spchktruocthemthuchi, distinct from the spchktruocthemthuchi_dv hook built
        ' inline above.
        Return GetProcUpdateData("spchktruocthemthuchi", "6.3.0.0")
    End Function

    Public Function Store_N_163_spgetthongtinkysothuchi_6_3_0_0() As String
        If FlgIgnoreUpdatePrirenor Then Return LrSystemCore.JsonSerializeObject(New Object() {})
        Return GetProcUpdateData("spgetthongtinkysothuchi", "6.3.0.0")
    End Function

End Class

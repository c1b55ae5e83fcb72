Public Class CreateSchema
    ''' <summary>
    ''' Returns one SQL item that creates the stored procedure spchksuaphieuthuchikhac_dv when no
    ''' object of that name exists. The created body only sets NOCOUNT, so the procedure produces no
    ''' result set and leaves its OUT parameters as passed until someone edits it in the database.
    ''' The guard looks only at the name, so an edited copy already present is never overwritten by
    ''' a later run.
    ''' </summary>
    Public Function Schema_a_proc_add_spchksuaphieuthuchikhac_dv_6_3_0_0() As String
        Dim sqls As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim sqlname As String = ""
        Dim data As String = ""
        Dim mang() As String = Nothing
        ' sqlname becomes the first constructor argument of every item built below. All pieces of
        ' this script share it and differ only in their sequence number.
        sqlname = "spchksuaphieuthuchikhac_dv"
        ' When FlgIgnoreUpdateGiap is set, the list stays empty and the Return below serializes a
        ' zero-length array. The caller then receives a valid JSON array with no work in it rather
        ' than Nothing.
        If Not FlgIgnoreUpdateGiap Then
            ' CREATE PROCEDURE has to be the first statement of its batch, so it cannot sit
            ' directly inside IF NOT EXISTS. The script puts the whole definition in the
            ' NVARCHAR(MAX) variable @sql and runs it with EXEC, which compiles it as a batch of
            ' its own, so any single quote inside that body must be written twice. The CDATA
            ' section keeps the T-SQL, its quotes and the Vietnamese text verbatim, and .Value
            ' yields it as a plain string.
            data = <s><![CDATA[
-- Tạo Proc spchksuaphieuthuchikhac_dv nếu chưa tồn tại
IF NOT EXISTS(SELECT TOP 1 1 FROM sys.objects WHERE NAME = 'spchksuaphieuthuchikhac_dv')
BEGIN
    DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spchksuaphieuthuchikhac_dv]    Script Date: 17/08/2022 11:00:00 ******/
-- =============================================
-- Author:		Nguyễn Văn An
-- Create date: 17/08/2022
-- Description:	Kiểm tra trước sửa / xóa phiếu thu chi khác
--	*** Proc này được tạo riêng theo dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE [dbo].[spchksuaphieuthuchikhac_dv]
	@mathuchi INT								-- mathuchi của phiếu cần kiểm tra
	, @xoaphieu BIT = NULL						-- 0: Kiểm tra để sửa phiếu; 1: Kiểm tra để xóa phiếu
	, @chkall BIT = 0							-- 0: Tìm lỗi đầu tiên; 1: Kiểm tra tất cả
	, @msg NVARCHAR(MAX) = NULL OUT				-- Lỗi trả về
	, @alert NVARCHAR(MAX) = NULL OUT			-- Nội dung cảnh báo
	, @rettab BIT = 1							-- 0: Chỉ trả dữ liệu về qua biến Out; 1: Trả dữ liệu về qua cả biến Out và Table
	, @debug BIT = 0							-- 0: Chạy thông thường; 1: Chạy để Debug
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Kiểm tra ràng buộc theo đơn vị
    
END
'
    EXEC (@sql)
END
		]]></s>.Value
            ' Splitting at "{GO}" divides the script into separate pieces, because GO is a keyword
            ' of client tools and not of T-SQL. RemoveEmptyEntries drops the zero-length pieces
            ' that a marker at either end, or two markers in a row, would produce. This script has
            ' no marker, so mang holds exactly one element.
            mang = data.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each ct In mang
                ' The three Trim calls run in sequence, and each strips only its own character
                ' from both ends. For a piece "\n SELECT 1 \n", trimming spaces changes nothing
                ' because both ends are line feeds, trimming LF leaves " SELECT 1 ", and trimming
                ' CR changes nothing. Tabs and inner whitespace stay, and SQL Server ignores them.
                ct = ct.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                ' A piece that is empty after trimming is skipped before any item is created.
                ' sqls.Count only grows on Add, so the sequence numbers stay gapless: two
                ' non-empty pieces with a blank one between them still get "0" and "1".
                If String.IsNullOrEmpty(ct) Then Continue For
                ' CStr(sqls.Count) is read before the Add, so the first item gets "0", the second
                ' "1", and so on in script order. The third constructor argument is always an
                ' empty string here.
                sql = New LrSystemCore.SQL(sqlname, CStr(sqls.Count), "")
                sql.Content = ct
                sqls.Add(sql)
            Next
        End If
        ' ToArray copies the list into an array, and JsonSerializeObject turns it into the string
        ' that is this method's only output.
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    Public Function Schema_a_proc_add_spupdatethuchikhacsauluu_6_3_0_0() As String
        Dim sqls As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim sqlname As String = ""
        Dim data As String = ""
        Dim mang() As String = Nothing
        sqlname = "spupdatethuchikhacsauluu"
        ' No "{GO}" marker appears in this script, so exactly one item named
        ' spupdatethuchikhacsauluu with sequence "0" is produced.
        If Not FlgIgnoreUpdateGiap Then
            ' The dynamic string holds no quotes of its own, so nothing inside it needs doubling.
            ' The blank line before the closing quote becomes part of the stored procedure text.
            data = <s><![CDATA[
-- Tạo Proc spupdatethuchikhacsauluu nếu chưa tồn tại
IF NOT EXISTS(SELECT TOP 1 1 FROM sys.objects WHERE NAME = 'spupdatethuchikhacsauluu')
BEGIN
    DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spupdatethuchikhacsauluu]    Script Date: 10/09/2022 09:00:00 ******/
-- =============================================
-- Author:		Nguyễn Văn An
-- Create date: 10/09/2022
-- Description:	Proc dùng để cập nhật lại dữ liệu trên phiếu thuchikhac sau khi lưu phiếu
--	*** Lưu ý: Proc này dùng để cập nhật lại dữ liệu sau khi lưu phiếu thuchikhac trên dữ liệu của đơn vị, khi cần sửa thì sửa trực tiếp trên Proc này
-- =============================================
CREATE PROCEDURE [dbo].[spupdatethuchikhacsauluu]
	@mathuchi INT									-- mathuchi của phiếu
	, @trangthai INT = NULL							-- 1: Gọi tới khi thêm phiếu; 2: Gọi khi sửa phiếu
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Cập nhật dữ liệu trên phiếu thuchikhac
    
END

'
    EXEC (@sql)
END
		]]></s>.Value
            mang = data.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each ct In mang
                ct = ct.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(ct) Then Continue For
                sql = New LrSystemCore.SQL(sqlname, CStr(sqls.Count), "")
                sql.Content = ct
                sqls.Add(sql)
            Next
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    ''' <summary>
    ''' Adds the BIT column macdinh to dmlydotckhac, or, when it already exists, brings it to NOT
    ''' NULL with a default of 0. The script then sets the column's MS_Description and registers the
    ''' column in cauhinhcotdanhmuc.
    ''' </summary>
    Public Function Schema_z_dmlydotckhac_add_macdinh_6_3_0_0() As String
        Dim sqls As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim sqlname As String = ""
        Dim data As String = ""
        Dim mang() As String = Nothing
        sqlname = "dmlydotckhac"
        ' The description step reads the current MS_Description and only drops and re-adds it when
        ' it is missing or differs from 'Mặc định', so a rerun changes nothing. The
        ' cauhinhcotdanhmuc row is inserted once per table and column pair, with width 150, header
        ' 'Mặc định', display index 3, mvisible 1 and mnotnull 1, and most other settings NULL.
        If Not FlgIgnoreUpdateGiap Then
            ' For an existing column, the script finds its default constraint by joining
            ' sys.columns to sys.default_constraints. Example: a default named DF_x with
            ' definition ((1)) sets @cmdcol to DF_x and @defval to ((1)). Because that differs
            ' from ((0)), DF_x is dropped through dynamic SQL and DF_dmlydotckhac_macdinh is
            ' added. When the definition already reads ((0)), the constraint is kept and only the
            ' NULL fill and the NOT NULL change run. The NULL fill comes before ALTER COLUMN
            ' because that change fails while any row still holds NULL.
            data = <s><![CDATA[
-- Thêm cột macdinh vào bảng dmlydotckhac
DECLARE @cmdcol NVARCHAR(MAX) = '', @colid INT = NULL, @defval NVARCHAR(MAX) = NULL
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'dmlydotckhac' AND LOWER(COLUMN_NAME) = 'macdinh')
	ALTER TABLE dmlydotckhac ADD [macdinh] BIT NOT NULL DEFAULT((0))
ELSE
BEGIN
	
	SET @colid = (SELECT column_id FROM sys.columns WHERE OBJECT_ID = OBJECT_ID('dmlydotckhac') AND NAME = 'macdinh')
	SELECT @cmdcol = d.name
		, @defval = d.definition
	FROM sys.columns AS c
		JOIN sys.default_constraints AS d ON d.parent_object_id = c.[object_id] AND d.parent_column_id = c.column_id
	WHERE c.name = 'macdinh' AND c.[object_id] = OBJECT_ID('dmlydotckhac')
	IF @cmdcol IS NOT NULL AND ISNULL(@defval, '') <> '((0))'
	BEGIN
		IF ISNULL(@cmdcol, '') <> ''
		BEGIN
			SET @cmdcol = 'ALTER TABLE dmlydotckhac DROP CONSTRAINT ' + @cmdcol
			EXEC (@cmdcol)
		END
		ALTER TABLE dmlydotckhac ADD CONSTRAINT DF_dmlydotckhac_macdinh DEFAULT ((0)) FOR [macdinh]
	END
	SET @cmdcol = 'UPDATE dmlydotckhac SET macdinh = ''0'' WHERE macdinh IS NULL'
	EXEC (@cmdcol)
	ALTER TABLE dmlydotckhac ALTER COLUMN [macdinh] BIT NOT NULL
END

-- Sinh lệnh tạo ExtendProperties
DECLARE @exval NVARCHAR(MAX) = ''
SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'dmlydotckhac', N'COLUMN', N'macdinh'))
IF @exval IS NULL OR @exval <> N'Mặc định'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'dmlydotckhac', N'COLUMN', N'macdinh'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Mặc định' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'dmlydotckhac', @level2type=N'COLUMN',@level2name=N'macdinh'
END

-- Chèn dữ liệu vào bảng cauhinhcotdanhmuc
IF NOT EXISTS(SELECT TOP 1 1 FROM cauhinhcotdanhmuc WHERE tablename = 'dmlydotckhac' AND columnname = 'macdinh')
BEGIN
	INSERT [dbo].[cauhinhcotdanhmuc] ([tablename], [columnname], [mwidth], [mheadertext], [mvisible], [mdisplayindex], [mtextalign], [mfont], [mreadonly], [mdatasource], [mdisplaymember], [mvaluemember], [mtooltiptext], [midentity], [mautoresizemode], [mnotnull], [mupdatesource], [mupdatefield], [mfillcolumn], [mnhapfont], [mnhapmau], [mfrozen], [mkieunhap], [ct], [storedsinhma])
    VALUES (N'dmlydotckhac', N'macdinh', CAST(150 AS Decimal(18, 0)), N'Mặc định', 1, 3, NULL, NULL, NULL, NULL, NULL, NULL, N'Đánh dấu lí do mặc định', NULL, NULL, 1, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL)
END
		]]></s>.Value
            ' The macdinh script carries no "{GO}" marker, so its column, description and
            ' configuration parts travel together as one item.
            mang = data.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each ct In mang
                ct = ct.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(ct) Then Continue For
                sql = New LrSystemCore.SQL(sqlname, CStr(sqls.Count), "")
                sql.Content = ct
                sqls.Add(sql)
            Next
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    ''' <summary>
    ''' Adds stt as NVARCHAR(50) NULL to thuchikhac, or converts an existing stt column to that type
    ''' and nullability on every run. Existing values must fit in 50 characters for the ALTER COLUMN
    ''' to succeed. The lookup lowers TABLE_NAME and COLUMN_NAME, so the check matches whatever case
    ''' the names were created with.
    ''' </summary>
    Public Function Schema_z_thuchikhac_add_stt_6_3_0_0() As String
        Dim sqls As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim sqlname As String = ""
        Dim data As String = ""
        Dim mang() As String = Nothing
        sqlname = "thuchikhac"
        If Not FlgIgnoreUpdateGiap Then
            data = <s><![CDATA[
-- Thêm cột stt vào bảng thuchikhac
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'thuchikhac' AND LOWER(COLUMN_NAME) = 'stt')
	ALTER TABLE thuchikhac ADD [stt] NVARCHAR(50) NULL
ELSE
BEGIN
	ALTER TABLE thuchikhac ALTER COLUMN [stt] NVARCHAR(50) NULL
END
		]]></s>.Value
            mang = data.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each ct In mang
                ct = ct.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(ct) Then Continue For
                sql = New LrSystemCore.SQL(sqlname, CStr(sqls.Count), "")
                sql.Content = ct
                sqls.Add(sql)
            Next
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    Public Function Schema_a_proc_add_spsinhsttthuchikhac_6_3_0_0() As String
        Dim sqls As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim sqlname As String = ""
        Dim data As String = ""
        Dim mang() As String = Nothing
        sqlname = "spsinhsttthuchikhac"
        If Not FlgIgnoreUpdateGiap Then
            ' Inside the dynamic @sql string, the RAISERROR message is delimited by doubled quotes
            ' (N''...''). These become ordinary single quotes once EXEC compiles the procedure
            ' text; written single, they would end the @sql literal early.
            data = <s><![CDATA[
-- Tạo Proc spsinhsttthuchikhac nếu chưa tồn tại
IF NOT EXISTS(SELECT TOP 1 1 FROM sys.objects WHERE NAME = 'spsinhsttthuchikhac')
BEGIN
    DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spsinhsttthuchikhac]    Script Date: 24/06/2023 10:00:00 ******/
-- =============================================
-- Author:		Nguyễn Văn An
-- Create date: 24/06/2023
-- Description:	Sinh STT thu chi cho bệnh nhân
--	*** Lưu ý: Khi sử dụng chức năng sinh STT thu chi thì phải sửa lại Proc này (Sửa trực tiếp luôn tại đây)
-- =============================================
CREATE PROCEDURE [dbo].[spsinhsttthuchikhac]
	@mathuchi INT							        -- mathuchi của phiếu thu chi khác
    , @sttout NVARCHAR(50) = NULL OUT				-- STT sau khi sinh
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Sinh STT thu chi cho bệnh nhân
    RAISERROR (N''Proc spsinhsttthuchikhac chưa được định nghĩa để sử dụng, vui lòng liên hệ đội phần mềm để được hỗ trợ.'', 16, 1)
END
'
    EXEC (@sql)
END
		]]></s>.Value
            ' One marker-free piece remains, so a single spsinhsttthuchikhac item numbered "0"
            ' results.
            mang = data.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each ct In mang
                ct = ct.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(ct) Then Continue For
                sql = New LrSystemCore.SQL(sqlname, CStr(sqls.Count), "")
                sql.Content = ct
                sqls.Add(sql)
            Next
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    ''' <summary>
    ''' Adds dienthoai and email, both NVARCHAR(50) NULL, to thuchikhac and sets their
    ''' MS_Description values. The script contains one "{GO}", so it yields two items: "0" with the
    ''' column changes and "1" with the descriptions, in that list order.
    ''' </summary>
    Public Function Schema_a_thuchikhac_add_dienthoai_6_3_0_0() As String
        Dim sqls As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim sqlname As String = ""
        Dim data As String = ""
        Dim mang() As String = Nothing
        sqlname = "thuchikhac"
        If Not FlgIgnoreUpdateGiap Then
            ' Each piece becomes a separate item, so the second part declares its own @exval
            ' instead of relying on the first. Each description is compared first and is only
            ' dropped and re-added when absent or different; a column already described as 'Số
            ' điện thoại' is left alone.
            data = <s><![CDATA[
DECLARE @cmdcol NVARCHAR(MAX), @defval NVARCHAR(MAX)
DECLARE @colid INT = NULL

-- Thêm cột dienthoai vào bảng thuchikhac
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'thuchikhac' AND LOWER(COLUMN_NAME) = 'dienthoai')
	ALTER TABLE thuchikhac ADD [dienthoai] NVARCHAR(50) NULL
ELSE
BEGIN
	ALTER TABLE thuchikhac ALTER COLUMN [dienthoai] NVARCHAR(50) NULL
END

IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'thuchikhac' AND LOWER(COLUMN_NAME) = 'email')
	ALTER TABLE thuchikhac ADD [email] NVARCHAR(50) NULL
ELSE
BEGIN
	ALTER TABLE thuchikhac ALTER COLUMN [email] NVARCHAR(50) NULL
END

{GO}
-- Tạo ExptendedProperties
DECLARE @exval NVARCHAR(MAX) = ''

SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'thuchikhac', N'COLUMN', N'dienthoai'))
IF @exval IS NULL OR @exval <> N'Số điện thoại'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'thuchikhac', N'COLUMN', N'dienthoai'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Số điện thoại' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'thuchikhac', @level2type=N'COLUMN',@level2name=N'dienthoai'
END

SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'thuchikhac', N'COLUMN', N'email'))
IF @exval IS NULL OR @exval <> N'Địa chỉ email'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'thuchikhac', N'COLUMN', N'email'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Địa chỉ email' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'thuchikhac', @level2type=N'COLUMN',@level2name=N'email'
END
		]]></s>.Value
            ' With one marker, Split returns two non-empty pieces here, so the loop adds exactly
            ' two items.
            mang = data.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each ct In mang
                ct = ct.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(ct) Then Continue For
                sql = New LrSystemCore.SQL(sqlname, CStr(sqls.Count), "")
                sql.Content = ct
                sqls.Add(sql)
            Next
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    ''' <summary>
    ''' Applies the same two-part change to huythuchikhac: dienthoai and email become NVARCHAR(50)
    ''' NULL with the same description texts, under the item name huythuchikhac.
    ''' </summary>
    Public Function Schema_a_huythuchikhac_add_dienthoai_6_3_0_0() As String
        Dim sqls As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim sqlname As String = ""
        Dim data As String = ""
        Dim mang() As String = Nothing
        sqlname = "huythuchikhac"
        If Not FlgIgnoreUpdateGiap Then
            data = <s><![CDATA[
DECLARE @cmdcol NVARCHAR(MAX), @defval NVARCHAR(MAX)
DECLARE @colid INT = NULL

-- Thêm cột dienthoai vào bảng huythuchikhac
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'huythuchikhac' AND LOWER(COLUMN_NAME) = 'dienthoai')
	ALTER TABLE huythuchikhac ADD [dienthoai] NVARCHAR(50) NULL
ELSE
BEGIN
	ALTER TABLE huythuchikhac ALTER COLUMN [dienthoai] NVARCHAR(50) NULL
END

IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'huythuchikhac' AND LOWER(COLUMN_NAME) = 'email')
	ALTER TABLE huythuchikhac ADD [email] NVARCHAR(50) NULL
ELSE
BEGIN
	ALTER TABLE huythuchikhac ALTER COLUMN [email] NVARCHAR(50) NULL
END

{GO}
-- Tạo ExptendedProperties
DECLARE @exval NVARCHAR(MAX) = ''

SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'huythuchikhac', N'COLUMN', N'dienthoai'))
IF @exval IS NULL OR @exval <> N'Số điện thoại'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'huythuchikhac', N'COLUMN', N'dienthoai'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Số điện thoại' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'huythuchikhac', @level2type=N'COLUMN',@level2name=N'dienthoai'
END

SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'huythuchikhac', N'COLUMN', N'email'))
IF @exval IS NULL OR @exval <> N'Địa chỉ email'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'huythuchikhac', N'COLUMN', N'email'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Địa chỉ email' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'huythuchikhac', @level2type=N'COLUMN',@level2name=N'email'
END
		]]></s>.Value
            ' The pieces are again numbered "0" and "1"; numbering restarts in every method
            ' because each one builds its own list.
            mang = data.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each ct In mang
                ct = ct.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(ct) Then Continue For
                sql = New LrSystemCore.SQL(sqlname, CStr(sqls.Count), "")
                sql.Content = ct
                sqls.Add(sql)
            Next
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    ''' <summary>
    ''' Adds manganhang as a nullable INT to thuchikhac, or resets an existing column to INT NULL,
    ''' then sets its description to 'Ngân hàng' in a second item. Converting an existing column to
    ''' INT requires every stored value to convert, otherwise the ALTER fails.
    ''' </summary>
    Public Function Schema_a_thuchikhac_add_mataikhoan_6_3_0_0() As String
        Dim sqls As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim sqlname As String = ""
        Dim data As String = ""
        Dim mang() As String = Nothing
        sqlname = "thuchikhac"
        If Not FlgIgnoreUpdateGiap Then
            data = <s><![CDATA[
DECLARE @cmdcol NVARCHAR(MAX), @defval NVARCHAR(MAX)
DECLARE @colid INT = NULL

-- Thêm cột dienthoai vào bảng thuchikhac
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'thuchikhac' AND LOWER(COLUMN_NAME) = 'manganhang')
	ALTER TABLE thuchikhac ADD [manganhang] INT NULL
ELSE
BEGIN
	ALTER TABLE thuchikhac ALTER COLUMN [manganhang] INT NULL
END

{GO}
-- Tạo ExptendedProperties
DECLARE @exval NVARCHAR(MAX) = ''

SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'thuchikhac', N'COLUMN', N'manganhang'))
IF @exval IS NULL OR @exval <> N'Ngân hàng'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'thuchikhac', N'COLUMN', N'manganhang'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Ngân hàng' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'thuchikhac', @level2type=N'COLUMN',@level2name=N'manganhang'
END
]]></s>.Value
            mang = data.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each ct In mang
                ct = ct.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(ct) Then Continue For
                sql = New LrSystemCore.SQL(sqlname, CStr(sqls.Count), "")
                sql.Content = ct
                sqls.Add(sql)
            Next
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    ''' <summary>
    ''' Applies the same manganhang column and 'Ngân hàng' description to huythuchikhac, again as
    ''' two numbered items.
    ''' </summary>
    Public Function Schema_a_huythuchikhac_add_mataikhoan_6_3_0_0() As String
        Dim sqls As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim sqlname As String = ""
        Dim data As String = ""
        Dim mang() As String = Nothing
        sqlname = "huythuchikhac"
        If Not FlgIgnoreUpdateGiap Then
            data = <s><![CDATA[
DECLARE @cmdcol NVARCHAR(MAX), @defval NVARCHAR(MAX)
DECLARE @colid INT = NULL

-- Thêm cột dienthoai vào bảng huythuchikhac
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'huythuchikhac' AND LOWER(COLUMN_NAME) = 'manganhang')
	ALTER TABLE huythuchikhac ADD [manganhang] INT NULL
ELSE
BEGIN
	ALTER TABLE huythuchikhac ALTER COLUMN [manganhang] INT NULL
END

{GO}
-- Tạo ExptendedProperties
DECLARE @exval NVARCHAR(MAX) = ''

SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'huythuchikhac', N'COLUMN', N'manganhang'))
IF @exval IS NULL OR @exval <> N'Ngân hàng'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'huythuchikhac', N'COLUMN', N'manganhang'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Ngân hàng' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'huythuchikhac', @level2type=N'COLUMN',@level2name=N'manganhang'
END
]]></s>.Value
            mang = data.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each ct In mang
                ct = ct.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(ct) Then Continue For
                sql = New LrSystemCore.SQL(sqlname, CStr(sqls.Count), "")
                sql.Content = ct
                sqls.Add(sql)
            Next
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    ''' <summary>
    ''' Adds malydohuytckhac as a nullable INT to huythuchikhac and gives it a description that
    ''' contains the column name itself. As with the other descriptions, the text is rewritten only
    ''' when the stored one differs.
    ''' </summary>
    Public Function Schema_a_huythuchikhac_add_malydohuytckhac_6_3_0_0() As String
        Dim sqls As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim sqlname As String = ""
        Dim data As String = ""
        Dim mang() As String = Nothing
        sqlname = "huythuchikhac"
        If Not FlgIgnoreUpdateGiap Then
            data = <s><![CDATA[
DECLARE @cmdcol NVARCHAR(MAX), @defval NVARCHAR(MAX)
DECLARE @colid INT = NULL

-- Thêm cột malydohuytckhac vào bảng huythuchikhac
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'huythuchikhac' AND LOWER(COLUMN_NAME) = 'malydohuytckhac')
	ALTER TABLE huythuchikhac ADD [malydohuytckhac] INT NULL
ELSE
BEGIN
	ALTER TABLE huythuchikhac ALTER COLUMN [malydohuytckhac] INT NULL
END

{GO}
-- Tạo ExptendedProperties
DECLARE @exval NVARCHAR(MAX) = ''

SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'huythuchikhac', N'COLUMN', N'malydohuytckhac'))
IF @exval IS NULL OR @exval <> N'malydohuytckhac của lý do hủy thu chi khác'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'huythuchikhac', N'COLUMN', N'malydohuytckhac'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'malydohuytckhac của lý do hủy thu chi khác' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'huythuchikhac', @level2type=N'COLUMN',@level2name=N'malydohuytckhac'
END
]]></s>.Value
            mang = data.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each ct In mang
                ct = ct.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(ct) Then Continue For
                sql = New LrSystemCore.SQL(sqlname, CStr(sqls.Count), "")
                sql.Content = ct
                sqls.Add(sql)
            Next
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    ''' <summary>
    ''' Adds trangthai to dangkygoi as INT NOT NULL with default 0. COL_LENGTH returns NULL when the
    ''' column is missing, so the ADD runs only then, and because the new column is NOT NULL with a
    ''' default, existing rows receive 0. Unlike the other column scripts there is no ELSE branch,
    ''' so an existing trangthai keeps its current type, nullability and default.
    ''' </summary>
    Public Function Schema_a_dangkygoi_add_trangthai_6_3_0_0() As String
        Dim sqls As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim sqlname As String = ""
        Dim data As String = ""
        Dim mang() As String = Nothing
        sqlname = "dangkygoi"
        If Not FlgIgnoreUpdateGiap Then
            data = <s><![CDATA[
-- Thêm cột trangthai vào bảng dangkygoi
IF COL_LENGTH('dangkygoi', 'trangthai') IS NULL
BEGIN
	ALTER TABLE dangkygoi ADD trangthai INT NOT NULL DEFAULT (0)
END
]]></s>.Value
            mang = data.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each ct In mang
                ct = ct.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(ct) Then Continue For
                sql = New LrSystemCore.SQL(sqlname, CStr(sqls.Count), "")
                sql.Content = ct
                sqls.Add(sql)
            Next
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    ''' <summary>
    ''' Adds cptronggoi and cpconlai, both DECIMAL(18,5) NULL, to dangkygoi (or resets them to that
    ''' type) and describes them in the same script. With no "{GO}", the result is one item numbered
    ''' "0". DECIMAL(18,5) keeps five digits after the point and at most 13 before it.
    ''' </summary>
    Public Function Schema_a_dangkygoi_add_cptronggoi_6_3_0_0() As String
        Dim sqls As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim sqlname As String = ""
        Dim data As String = ""
        Dim mang() As String = Nothing
        sqlname = "dangkygoi"
        If Not FlgIgnoreUpdateGiap Then
            data = <s><![CDATA[
-- Thêm cột cptronggoi vào bảng dangkygoi
DECLARE @cmdcol NVARCHAR(MAX) = '', @colid INT = NULL, @defval NVARCHAR(MAX) = NULL

IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'dangkygoi' AND LOWER(COLUMN_NAME) = 'cptronggoi')
	ALTER TABLE dangkygoi ADD [cptronggoi] DECIMAL(18,5) NULL
ELSE
BEGIN
	ALTER TABLE dangkygoi ALTER COLUMN [cptronggoi] DECIMAL(18,5) NULL
END

IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'dangkygoi' AND LOWER(COLUMN_NAME) = 'cpconlai')
	ALTER TABLE dangkygoi ADD [cpconlai] DECIMAL(18,5) NULL
ELSE
BEGIN
	
	ALTER TABLE dangkygoi ALTER COLUMN [cpconlai] DECIMAL(18,5) NULL
END

-- Sinh lệnh tạo ExtendProperties
DECLARE @exval NVARCHAR(MAX) = ''

SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'dangkygoi', N'COLUMN', N'cptronggoi'))
IF @exval IS NULL OR @exval <> N'Phần thành tiền của các chi phí thuộc gói (Thành tiền + Phụ thu + Tiền chênh dịch vụ)'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'dangkygoi', N'COLUMN', N'cptronggoi'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Phần thành tiền của các chi phí thuộc gói (Thành tiền + Phụ thu + Tiền chênh dịch vụ)' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'dangkygoi', @level2type=N'COLUMN',@level2name=N'cptronggoi'
END

SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'dangkygoi', N'COLUMN', N'cpconlai'))
IF @exval IS NULL OR @exval <> N'Phần thành tiền của các chi phí còn lại có thể kê cho bệnh nhân (Thành tiền + Phụ thu + Tiền chênh dịch vụ)'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'dangkygoi', N'COLUMN', N'cpconlai'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Phần thành tiền của các chi phí còn lại có thể kê cho bệnh nhân (Thành tiền + Phụ thu + Tiền chênh dịch vụ)' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'dangkygoi', @level2type=N'COLUMN',@level2name=N'cpconlai'
END
]]></s>.Value
            mang = data.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each ct In mang
                ct = ct.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(ct) Then Continue For
                sql = New LrSystemCore.SQL(sqlname, CStr(sqls.Count), "")
                sql.Content = ct
                sqls.Add(sql)
            Next
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    ''' <summary>
    ''' Adds only cptronggoi, DECIMAL(18,5) NULL, to dangkygoict, with the same description as the
    ''' matching dangkygoi column. The item name here is dangkygoict.
    ''' </summary>
    Public Function Schema_a_dangkygoi_add_cptronggoict_6_3_0_0() As String
        Dim sqls As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim sqlname As String = ""
        Dim data As String = ""
        Dim mang() As String = Nothing
        sqlname = "dangkygoict"
        If Not FlgIgnoreUpdateGiap Then
            data = <s><![CDATA[
-- Thêm cột cptronggoi vào bảng dangkygoi
DECLARE @cmdcol NVARCHAR(MAX) = '', @colid INT = NULL, @defval NVARCHAR(MAX) = NULL

IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'dangkygoict' AND LOWER(COLUMN_NAME) = 'cptronggoi')
	ALTER TABLE dangkygoict ADD [cptronggoi] DECIMAL(18,5) NULL
ELSE
BEGIN
	ALTER TABLE dangkygoict ALTER COLUMN [cptronggoi] DECIMAL(18,5) NULL
END

-- Sinh lệnh tạo ExtendProperties
DECLARE @exval NVARCHAR(MAX) = ''

SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'dangkygoict', N'COLUMN', N'cptronggoi'))
IF @exval IS NULL OR @exval <> N'Phần thành tiền của các chi phí thuộc gói (Thành tiền + Phụ thu + Tiền chênh dịch vụ)'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'dangkygoict', N'COLUMN', N'cptronggoi'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Phần thành tiền của các chi phí thuộc gói (Thành tiền + Phụ thu + Tiền chênh dịch vụ)' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'dangkygoict', @level2type=N'COLUMN',@level2name=N'cptronggoi'
END
]]></s>.Value
            mang = data.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each ct In mang
                ct = ct.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(ct) Then Continue For
                sql = New LrSystemCore.SQL(sqlname, CStr(sqls.Count), "")
                sql.Content = ct
                sqls.Add(sql)
            Next
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    ''' <summary>
    ''' Adds xoatudong to huythuchikhac as BIT NOT NULL with default 0 and sets its description to
    ''' 'Phiếu được phần mềm xóa tự động'. When the column exists and its default already reads
    ''' ((0)), the outer IF is false, so the constraint is kept and only the NULL fill and the NOT
    ''' NULL change run.
    ''' </summary>
    Public Function Schema_a_huythuchikhac_add_xoatudong_6_3_0_0() As String
        Dim sqls As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim sqlname As String = ""
        Dim data As String = ""
        Dim mang() As String = Nothing
        sqlname = "huythuchikhac"
        If Not FlgIgnoreUpdateGiap Then
            ' This follows the macdinh script. When xoatudong has no default
            ' constraint, the SELECT assigns nothing and @cmdcol keeps its initial value, so the
            ' inner check skips the DROP. Only the NULL fill and the new
            ' DF_huythuchikhac_xoatudong default then run. The UPDATE goes through EXEC so the
            ' batch compiles even where the column is still missing.
            data = <s><![CDATA[
-- Thêm cột xoatudong vào bảng huythuchikhac
DECLARE @cmdcol NVARCHAR(MAX) = '', @colid INT = NULL, @defval NVARCHAR(MAX) = NULL

IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'huythuchikhac' AND LOWER(COLUMN_NAME) = 'xoatudong')
	ALTER TABLE huythuchikhac ADD [xoatudong] BIT NOT NULL DEFAULT((0))
ELSE
BEGIN
	SET @colid = (SELECT column_id FROM sys.columns WHERE OBJECT_ID = OBJECT_ID('huythuchikhac') AND NAME = 'xoatudong')
	SELECT @cmdcol = d.name
		, @defval = d.definition
	FROM sys.columns AS c
		JOIN sys.default_constraints AS d ON d.parent_object_id = c.[object_id] AND d.parent_column_id = c.column_id
	WHERE c.name = 'xoatudong' AND c.[object_id] = OBJECT_ID('huythuchikhac')
	IF @cmdcol IS NOT NULL AND ISNULL(@defval, '') <> '((0))'
	BEGIN
		IF ISNULL(@cmdcol, '') <> ''
		BEGIN
			SET @cmdcol = 'ALTER TABLE huythuchikhac DROP CONSTRAINT ' + @cmdcol
			EXEC (@cmdcol)
		END
		ALTER TABLE huythuchikhac ADD CONSTRAINT DF_huythuchikhac_xoatudong DEFAULT ((0)) FOR [xoatudong]
	END
	SET @cmdcol = 'UPDATE huythuchikhac SET xoatudong = ''0'' WHERE xoatudong IS NULL'
	EXEC (@cmdcol)
	ALTER TABLE huythuchikhac ALTER COLUMN [xoatudong] BIT NOT NULL
END


-- Sinh lệnh tạo ExtendProperties
DECLARE @exval NVARCHAR(MAX) = ''

SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'huythuchikhac', N'COLUMN', N'xoatudong'))
IF @exval IS NULL OR @exval <> N'Phiếu được phần mềm xóa tự động'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'huythuchikhac', N'COLUMN', N'xoatudong'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Phiếu được phần mềm xóa tự động' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'huythuchikhac', @level2type=N'COLUMN',@level2name=N'xoatudong'
END

]]></s>.Value
            mang = data.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each ct In mang
                ct = ct.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(ct) Then Continue For
                sql = New LrSystemCore.SQL(sqlname, CStr(sqls.Count), "")
                sql.Content = ct
                sqls.Add(sql)
            Next
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function
    Public Function Schema_N_055_dmnoidungtckhac_6_3_0_0() As String
        ' New Object() {} serializes to an empty JSON array, the same shape the script methods
        ' return when the flag is set, so callers can treat both kinds of method alike.
        If FlgIgnoreUpdateGiap Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
        Return GetTableUpdateData("dmnoidungtckhac", "6.3.0.0")
    End Function

    Public Function Schema_N_061_dmlydohuytckhac_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
        Return GetTableUpdateData("dmlydohuytckhac", "6.3.0.0")
    End Function

    ''' <summary>
    ''' thuchikhac is also handed to GetTableUpdateData, alongside the column scripts in this class
    ''' that target the same table.
    ''' </summary>
    Public Function Schema_N_136_thuchikhac_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
        Return GetTableUpdateData("thuchikhac", "6.3.0.0")
    End Function

    Public Function Schema_N_120_huythuchikhac_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
        Return GetTableUpdateData("huythuchikhac", "6.3.0.0")
    End Function

    ''' <summary>
    ''' This name carries no N_ number, unlike most neighbouring wrappers, but the body follows the
    ''' same flag check and delegation for huythuchictbanle.
    ''' </summary>
    Public Function Schema_huythuchictbanle_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
        Return GetTableUpdateData("huythuchictbanle", "6.3.0.0")
    End Function

    Public Function Schema_huythuchictbanletl_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
        Return GetTableUpdateData("huythuchictbanletl", "6.3.0.0")
    End Function

    Public Function Schema_N_112_thuchikhacct_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
        Return GetTableUpdateData("thuchikhacct", "6.3.0.0")
    End Function

    Public Function Schema_N_113_huythuchikhacct_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
        Return GetTableUpdateData("huythuchikhacct", "6.3.0.0")
    End Function

    Public Function Schema_N_123_thuchikhacduyethuy_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
        Return GetTableUpdateData("thuchikhacduyethuy", "6.3.0.0")
    End Function

    Public Function Schema_N_125_thuchikhacduyetdahuy_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
        Return GetTableUpdateData("thuchikhacduyetdahuy", "6.3.0.0")
    End Function

    ''' <summary>
    ''' The foreign key FK_thuchikhac_khoacatckhac added below references khoacatckhac.makhoaca, so
    ''' that table and column have to exist when the key script runs.
    ''' </summary>
    Public Function Schema_N_110_khoacatckhac_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
        Return GetTableUpdateData("khoacatckhac", "6.3.0.0")
    End Function

    Public Function Schema_N_132_thuchikhacnguontien_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
        Return GetTableUpdateData("thuchikhacnguontien", "6.3.0.0")
    End Function

    Public Function Schema_N_138_huythuchikhacnguontien_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
        Return GetTableUpdateData("huythuchikhacnguontien", "6.3.0.0")
    End Function

    ''' <summary>
    ''' thuchictgoi and the following huythuchictgoi take the same flag check and GetTableUpdateData
    ''' path.
    ''' </summary>
    Public Function Schema_N_148_thuchictgoi_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
        Return GetTableUpdateData("thuchictgoi", "6.3.0.0")
    End Function

    Public Function Schema_N_149_huythuchictgoi_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
        Return GetTableUpdateData("huythuchictgoi", "6.3.0.0")
    End Function

    ''' <summary>
    ''' Adds makhoaca as a nullable INT to thuchikhac or resets an existing one. The existence test
    ''' upper-cases both names and compares them with upper-case literals, which matches the same
    ''' columns as the lower-case form used elsewhere.
    ''' </summary>
    Public Function Schema_z_thuchikhac_add_makhoaca_6_3_0_0() As String
        Dim sqls As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim sqlname As String = ""
        Dim data As String = ""
        Dim mang() As String = Nothing
        sqlname = "thuchikhac"
        If Not FlgIgnoreUpdateGiap Then
            data = <s><![CDATA[
-- Thêm cột makhoaca vào bảng thuchikhac
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE UPPER(TABLE_NAME) = 'THUCHIKHAC' AND UPPER(COLUMN_NAME) = 'MAKHOACA')
	ALTER TABLE thuchikhac ADD [makhoaca] INT NULL
ELSE
BEGIN
	
	ALTER TABLE thuchikhac ALTER COLUMN [makhoaca] INT NULL
END
		]]></s>.Value
            mang = data.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each ct In mang
                ct = ct.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(ct) Then Continue For
                sql = New LrSystemCore.SQL(sqlname, CStr(sqls.Count), "")
                sql.Content = ct
                sqls.Add(sql)
            Next
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    ''' <summary>
    ''' Adds the foreign key FK_thuchikhac_khoacatckhac from thuchikhac.makhoaca to
    ''' khoacatckhac.makhoaca when no object of that name exists. It needs the makhoaca column added
    ''' by Schema_z_thuchikhac_add_makhoaca_6_3_0_0 as well as the khoacatckhac table. The item name
    ''' here is the constraint name rather than a table name.
    ''' </summary>
    Public Function Schema_z_thuchikhac_add_FK_thuchikhac_khoacatckhac_6_3_0_0() As String
        Dim sqls As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim sqlname As String = ""
        Dim data As String = ""
        Dim mang() As String = Nothing
        sqlname = "FK_thuchikhac_khoacatckhac"
        If Not FlgIgnoreUpdateGiap Then
            ' WITH CHECK validates the rows already in thuchikhac, so the ADD fails if any
            ' non-NULL makhoaca has no match in khoacatckhac; NULL values pass. The following
            ' CHECK CONSTRAINT statement keeps the key enabled for later inserts and updates.
            data = <s><![CDATA[
-- Thêm ForeiKey FK_thuchikhac_khoacatckhac vào bảng thuchikhac
IF OBJECT_ID('[FK_thuchikhac_khoacatckhac]') IS NULL
BEGIN
	ALTER TABLE [dbo].[thuchikhac] WITH CHECK ADD CONSTRAINT [FK_thuchikhac_khoacatckhac] FOREIGN KEY([makhoaca]) REFERENCES [dbo].[khoacatckhac] ([makhoaca])
	ALTER TABLE [dbo].[thuchikhac] CHECK CONSTRAINT [FK_thuchikhac_khoacatckhac]
END
		]]></s>.Value
            mang = data.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each ct In mang
                ct = ct.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(ct) Then Continue For
                sql = New LrSystemCore.SQL(sqlname, CStr(sqls.Count), "")
                sql.Content = ct
                sqls.Add(sql)
            Next
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    ''' <summary>
    ''' Adds ngaysinh as DATETIME NULL to thuchikhac. TABLE_NAME and COLUMN_NAME are compared here
    ''' without LOWER, so whether the literals match a differently cased name depends on the
    ''' database collation.
    ''' </summary>
    Public Function Schema_z_thuchikhac_add_ngaysinh_6_3_0_0() As String
        Dim sqls As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim sqlname As String = ""
        Dim data As String = ""
        Dim mang() As String = Nothing
        sqlname = "thuchikhac"
        If Not FlgIgnoreUpdateGiap Then
            data = <s><![CDATA[
-- Thêm cột ngaysinh vào bảng thuchikhac
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'thuchikhac' AND COLUMN_NAME = 'ngaysinh')
	ALTER TABLE thuchikhac ADD [ngaysinh] DATETIME NULL
ELSE
BEGIN
	
	ALTER TABLE thuchikhac ALTER COLUMN [ngaysinh] DATETIME NULL
END
		]]></s>.Value
            mang = data.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each ct In mang
                ct = ct.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(ct) Then Continue For
                sql = New LrSystemCore.SQL(sqlname, CStr(sqls.Count), "")
                sql.Content = ct
                sqls.Add(sql)
            Next
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    ''' <summary>
    ''' Adds the same DATETIME NULL ngaysinh column to huythuchikhac, with the same exact-case name
    ''' comparison.
    ''' </summary>
    Public Function Schema_z_huythuchikhac_add_ngaysinh_6_3_0_0() As String
        Dim sqls As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim sqlname As String = ""
        Dim data As String = ""
        Dim mang() As String = Nothing
        sqlname = "huythuchikhac"
        If Not FlgIgnoreUpdateGiap Then
            data = <s><![CDATA[
-- Thêm cột ngaysinh vào bảng huythuchikhac
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'huythuchikhac' AND COLUMN_NAME = 'ngaysinh')
	ALTER TABLE huythuchikhac ADD [ngaysinh] DATETIME NULL
ELSE
BEGIN
	
	ALTER TABLE huythuchikhac ALTER COLUMN [ngaysinh] DATETIME NULL
END
		]]></s>.Value
            mang = data.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each ct In mang
                ct = ct.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(ct) Then Continue For
                sql = New LrSystemCore.SQL(sqlname, CStr(sqls.Count), "")
                sql.Content = ct
                sqls.Add(sql)
            Next
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    ''' <summary>
    ''' Adds makcb as NVARCHAR(15) NULL to thuchikhac. The index IX_thuchikhac_makcb created further
    ''' down is built on this column, so this script has to have run before that one.
    ''' </summary>
    Public Function Schema_z_thuchikhac_add_makcb_6_3_0_0() As String
        Dim sqls As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim sqlname As String = ""
        Dim data As String = ""
        Dim mang() As String = Nothing
        sqlname = "thuchikhac"
        If Not FlgIgnoreUpdateGiap Then
            data = <s><![CDATA[
-- Thêm cột makcb vào bảng thuchikhac
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'thuchikhac' AND COLUMN_NAME = 'makcb')
	ALTER TABLE thuchikhac ADD [makcb] NVARCHAR(15) NULL
ELSE
BEGIN
	
	ALTER TABLE thuchikhac ALTER COLUMN [makcb] NVARCHAR(15) NULL
END
		]]></s>.Value
            mang = data.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each ct In mang
                ct = ct.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(ct) Then Continue For
                sql = New LrSystemCore.SQL(sqlname, CStr(sqls.Count), "")
                sql.Content = ct
                sqls.Add(sql)
            Next
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    ''' <summary>
    ''' Adds the same makcb NVARCHAR(15) NULL column to huythuchikhac, which IX_huythuchikhac_makcb
    ''' below depends on.
    ''' </summary>
    Public Function Schema_z_huythuchikhac_add_makcb_6_3_0_0() As String
        Dim sqls As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim sqlname As String = ""
        Dim data As String = ""
        Dim mang() As String = Nothing
        sqlname = "huythuchikhac"
        If Not FlgIgnoreUpdateGiap Then
            data = <s><![CDATA[
-- Thêm cột makcb vào bảng huythuchikhac
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'huythuchikhac' AND COLUMN_NAME = 'makcb')
	ALTER TABLE huythuchikhac ADD [makcb] NVARCHAR(15) NULL
ELSE
BEGIN
	
	ALTER TABLE huythuchikhac ALTER COLUMN [makcb] NVARCHAR(15) NULL
END
		]]></s>.Value
            mang = data.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each ct In mang
                ct = ct.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(ct) Then Continue For
                sql = New LrSystemCore.SQL(sqlname, CStr(sqls.Count), "")
                sql.Content = ct
                sqls.Add(sql)
            Next
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    ''' <summary>
    ''' Inserts the dmloaitckhac row with key 6 and name 'Tạm thu nhà thuốc' unless a row with key 6
    ''' already exists. An existing row 6 is left as it is, even if its name differs.
    ''' </summary>
    Public Function Schema_z_dmloaitckhac_add_tamthunhathuoc_6_3_0_0() As String
        Dim sqls As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim sqlname As String = ""
        Dim data As String = ""
        Dim mang() As String = Nothing
        sqlname = "dmloaitckhac"
        If Not FlgIgnoreUpdateGiap Then
            data = <s><![CDATA[
-- Thêm loại tạm thu nhà thuốc vào dmloaitckhac
IF NOT EXISTS (SELECT TOP 1 1 FROM dmloaitckhac WHERE maloaitckhac = 6)
BEGIN
	INSERT INTO dmloaitckhac
	(
		maloaitckhac,
		tenloaitckhac,
		ghichu
	)
	VALUES
	(
		6,
		N'Tạm thu nhà thuốc',
		NULL
	)
END
		]]></s>.Value
            mang = data.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each ct In mang
                ct = ct.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(ct) Then Continue For
                sql = New LrSystemCore.SQL(sqlname, CStr(sqls.Count), "")
                sql.Content = ct
                sqls.Add(sql)
            Next
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    ''' <summary>
    ''' Inserts rows 7 ('Thu gói thai sản') and 8 ('Chi gói thai sản') into dmloaitckhac. Each key
    ''' has its own existence check, so on a database that already holds 7 but not 8, only row 8 is
    ''' added.
    ''' </summary>
    Public Function Schema_z_dmloaitckhac_add_thugoithaisan_6_3_0_0() As String
        Dim sqls As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim sqlname As String = ""
        Dim data As String = ""
        Dim mang() As String = Nothing
        sqlname = "dmloaitckhac"
        If Not FlgIgnoreUpdateGiap Then
            data = <s><![CDATA[
-- Thêm loại thu gói thai sản vào dmloaitckhac
IF NOT EXISTS (SELECT TOP 1 1 FROM dmloaitckhac WHERE maloaitckhac = 7)
BEGIN
	INSERT INTO dmloaitckhac
	(
		maloaitckhac,
		tenloaitckhac,
		ghichu
	)
	VALUES
	(
		7,
		N'Thu gói thai sản',
		NULL
	)
END
IF NOT EXISTS (SELECT TOP 1 1 FROM dmloaitckhac WHERE maloaitckhac = 8)
BEGIN
	INSERT INTO dmloaitckhac
	(
		maloaitckhac,
		tenloaitckhac,
		ghichu
	)
	VALUES
	(
		8,
		N'Chi gói thai sản',
		NULL
	)
END
]]></s>.Value
            ' Both inserts share one script with no "{GO}", so they come back as a single item
            ' numbered "0".
            mang = data.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each ct In mang
                ct = ct.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(ct) Then Continue For
                sql = New LrSystemCore.SQL(sqlname, CStr(sqls.Count), "")
                sql.Content = ct
                sqls.Add(sql)
            Next
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    ''' <summary>
    ''' Adds mathuchitamthu (INT NULL) and sotientamthu (DECIMAL(18,5) NULL) to thuchikhac, plus a
    ''' nonclustered index on mathuchitamthu. The index check reads sys.indexes by table and index
    ''' name; the scalar subquery yields NULL when no row matches, and that triggers the CREATE.
    ''' </summary>
    Public Function Schema_z_thuchikhac_add_mathuchitamthu_6_3_0_0() As String
        Dim sqls As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim sqlname As String = ""
        Dim data As String = ""
        Dim mang() As String = Nothing
        sqlname = "thuchikhac"
        If Not FlgIgnoreUpdateGiap Then
            data = <s><![CDATA[
-- Thêm cột mathuchitamthu và sotientamthu vào bảng thuchikhac
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'thuchikhac' AND LOWER(COLUMN_NAME) = 'mathuchitamthu')
	ALTER TABLE thuchikhac ADD [mathuchitamthu] INT NULL
ELSE
BEGIN
	ALTER TABLE thuchikhac ALTER COLUMN [mathuchitamthu] INT NULL
END

IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'thuchikhac' AND LOWER(COLUMN_NAME) = 'sotientamthu')
	ALTER TABLE thuchikhac ADD [sotientamthu] DECIMAL(18,5) NULL
ELSE
BEGIN
	ALTER TABLE thuchikhac ALTER COLUMN [sotientamthu] DECIMAL(18,5) NULL
END

IF (SELECT object_id FROM sys.indexes WHERE object_id = OBJECT_ID('thuchikhac') AND name = 'IX_thuchikhac_mathuchitamthu') IS NULL
	CREATE NONCLUSTERED INDEX [IX_thuchikhac_mathuchitamthu] ON [dbo].[thuchikhac] ([mathuchitamthu] ASC)
		]]></s>.Value
            mang = data.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each ct In mang
                ct = ct.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(ct) Then Continue For
                sql = New LrSystemCore.SQL(sqlname, CStr(sqls.Count), "")
                sql.Content = ct
                sqls.Add(sql)
            Next
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function
    ''' <summary>
    ''' Adds diachidonvi as NVARCHAR(MAX) NULL to thuchikhac, or converts an existing column to that
    ''' type. NVARCHAR(MAX) holds any length a shorter NVARCHAR column could, so such a conversion
    ''' does not truncate.
    ''' </summary>
    Public Function Schema_z_thuchikhac_add_diachidonvi_6_3_0_0() As String
        Dim sqls As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim sqlname As String = ""
        Dim data As String = ""
        Dim mang() As String = Nothing
        sqlname = "thuchikhac"
        If Not FlgIgnoreUpdateGiap Then
            data = <s><![CDATA[
-- Thêm cột diachidonvi vào bảng thuchikhac
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'thuchikhac' AND LOWER(COLUMN_NAME) = 'diachidonvi')
	ALTER TABLE thuchikhac ADD [diachidonvi] NVARCHAR(MAX) NULL
ELSE
BEGIN
	ALTER TABLE thuchikhac ALTER COLUMN [diachidonvi] NVARCHAR(MAX) NULL
END
		]]></s>.Value
            mang = data.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each ct In mang
                ct = ct.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(ct) Then Continue For
                sql = New LrSystemCore.SQL(sqlname, CStr(sqls.Count), "")
                sql.Content = ct
                sqls.Add(sql)
            Next
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    ''' <summary>
    ''' Adds makhoaca as a nullable INT to huythuchikhac or resets it; this class adds no foreign
    ''' key for this table.
    ''' </summary>
    Public Function Schema_z_huythuchikhac_add_makhoaca_6_3_0_0() As String
        Dim sqls As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim sqlname As String = ""
        Dim data As String = ""
        Dim mang() As String = Nothing
        sqlname = "huythuchikhac"
        If Not FlgIgnoreUpdateGiap Then
            data = <s><![CDATA[
-- Thêm cột makhoaca vào bảng huythuchikhac
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'huythuchikhac' AND LOWER(COLUMN_NAME) = 'makhoaca')
	ALTER TABLE huythuchikhac ADD [makhoaca] INT NULL
ELSE
BEGIN
	ALTER TABLE huythuchikhac ALTER COLUMN [makhoaca] INT NULL
END
		]]></s>.Value
            mang = data.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each ct In mang
                ct = ct.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(ct) Then Continue For
                sql = New LrSystemCore.SQL(sqlname, CStr(sqls.Count), "")
                sql.Content = ct
                sqls.Add(sql)
            Next
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    ''' <summary>
    ''' Adds the setting iDinhDangTienTcKhac to thietlaphethong when absent, in group 'Thu chi' with
    ''' an set to 0. Its giatri is copied from the setting iDinhDangTienThu through INSERT ...
    ''' SELECT. If that source setting is missing, the SELECT returns no rows, nothing is inserted,
    ''' and a later run tries again. By its description, giatri is the number of decimal places used
    ''' to round voucher amounts, and a negative value rounds back to the integer part.
    ''' </summary>
    Public Function Schema_z_thietlaphethong_add_iDinhDangTienTcKhac_6_3_0_0() As String
        Dim sqls As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim sqlname As String = ""
        Dim data As String = ""
        Dim mang() As String = Nothing
        sqlname = "thietlaphethong"
        If Not FlgIgnoreUpdateGiap Then
            data = <s><![CDATA[
-- Thêm thiết lập iDinhDangTienTcKhac
IF NOT EXISTS (SELECT TOP 1 1 FROM thietlaphethong WHERE mathietlap = 'iDinhDangTienTcKhac')
BEGIN
	INSERT INTO thietlaphethong
	(
		mathietlap,
		tenthietlap,
		mota,
		giatri,
		an,
		nhom
	)
	SELECT 'iDinhDangTienTcKhac',
		N'Định dạng tiền phiếu trên cửa sổ thu chi khác',
		N'Số chữ số thập phân để làm tròn số tiền trên phiếu thu chi khác (Nếu nhập giá trị âm thì số tiền sẽ được làm tròn lùi về phần nguyên)',
		b1.giatri,
		0,
		N'Thu chi'
	FROM thietlaphethong AS b1 WITH (NOLOCK)
	WHERE b1.mathietlap = 'iDinhDangTienThu'
END
		]]></s>.Value
            mang = data.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each ct In mang
                ct = ct.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(ct) Then Continue For
                sql = New LrSystemCore.SQL(sqlname, CStr(sqls.Count), "")
                sql.Content = ct
                sqls.Add(sql)
            Next
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    ''' <summary>
    ''' Creates the nonclustered index IX_thuchikhac_makcb on thuchikhac.makcb in the PRIMARY
    ''' filegroup when sys.indexes has no index of that name on the table. It relies on the makcb
    ''' column added by Schema_z_thuchikhac_add_makcb_6_3_0_0.
    ''' </summary>
    Public Function Schema_z_thuchikhac_add_IX_thuchikhac_makcb_6_3_0_0() As String
        Dim sqls As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim sqlname As String = ""
        Dim data As String = ""
        Dim mang() As String = Nothing
        sqlname = "thietlaphethong"
        If Not FlgIgnoreUpdateGiap Then
            data = <s><![CDATA[
-- Tạo Index IX_thuchikhac_makcb
IF (SELECT object_id FROM sys.indexes WHERE object_id = OBJECT_ID('thuchikhac') AND name = 'IX_thuchikhac_makcb') IS NULL
	CREATE NONCLUSTERED INDEX [IX_thuchikhac_makcb] ON [dbo].[thuchikhac] ([makcb] ASC) ON [Primary]
		]]></s>.Value
            mang = data.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each ct In mang
                ct = ct.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(ct) Then Continue For
                sql = New LrSystemCore.SQL(sqlname, CStr(sqls.Count), "")
                sql.Content = ct
                sqls.Add(sql)
            Next
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    ''' <summary>
    ''' Creates the same kind of index on huythuchikhac.makcb, named IX_huythuchikhac_makcb, and
    ''' depends on Schema_z_huythuchikhac_add_makcb_6_3_0_0 having added that column.
    ''' </summary>
    Public Function Schema_z_huythuchikhac_add_IX_huythuchikhac_makcb_6_3_0_0() As String
        Dim sqls As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim sqlname As String = ""
        Dim data As String = ""
        Dim mang() As String = Nothing
        sqlname = "thietlaphethong"
        If Not FlgIgnoreUpdateGiap Then
            data = <s><![CDATA[
-- Tạo Index IX_huythuchikhac_makcb
IF (SELECT object_id FROM sys.indexes WHERE object_id = OBJECT_ID('huythuchikhac') AND name = 'IX_huythuchikhac_makcb') IS NULL
	CREATE NONCLUSTERED INDEX [IX_huythuchikhac_makcb] ON [dbo].[huythuchikhac] ([makcb] ASC) ON [Primary]
		]]></s>.Value
            mang = data.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each ct In mang
                ct = ct.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(ct) Then Continue For
                sql = New LrSystemCore.SQL(sqlname, CStr(sqls.Count), "")
                sql.Content = ct
                sqls.Add(sql)
            Next
        End If
        ' The script has no "{GO}" marker, so the returned JSON holds a single item numbered "0",
        ' or none when the flag is set.
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function
End Class

Imports LrSystemCore
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports LrLibs

''' <summary>
''' Holds no fields, so each function builds its result from scratch and can be called in any order
''' and more than once.
''' </summary>
Public Class CreateStore

#Region "Chứa câu lệnh sql tạo PROC Schema cho update"

    Function Schema_a_proc_add_spgoitruocxoathuchikhac_6_3_0_0() As String
        Dim _sqls As List(Of SQL) = New List(Of SQL)
        Dim _sql As SQL = Nothing
        Dim _sqlstring As String = ""
        Dim arrSql As String() = Nothing
        Dim objectName As String = "spgoitruocxoathuchikhac"
        Dim sqlItem As String

        ' The empty Then branch leaves _sqls empty, so the Return at the end serializes an empty
        ' array.
        If ModStructure.FlgIgnoreUpdateGiap Then
        Else
        Dim nod As XElement = New XElement("s")
        ' The script creates the procedure only when no object of that name exists in sys.objects,
        ' so running it again leaves an existing, possibly locally edited procedure untouched.
        ' CREATE PROCEDURE is run through EXEC on a string because it must be the first statement
        ' of its batch. Any single quote added to the body must be doubled, since the body sits
        ' inside N'...'.
        nod.Add(
        "
-- Tạo Proc spgoitruocxoathuchikhac nếu chưa tồn tại
IF NOT EXISTS(SELECT TOP 1 1 FROM sys.objects WHERE NAME = 'spgoitruocxoathuchikhac')
BEGIN
    DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spgoitruocxoathuchikhac]    Script Date: 13/06/2024 14:00:00 ******/
-- =============================================
-- Author:		Trần Văn An
-- Create date: 13/06/2024
-- Description:	Proc được gọi trước khi thực thi lệnh xóa phiếu thu chi khác
--	*** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE [dbo].[spgoitruocxoathuchikhac]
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


        ' Value returns the text added above, so the script comes back as plain text for
        ' splitting.
        _sqlstring = nod.Value
        ' Tách Câu Sql thành mảng
        arrSql = _sqlstring.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

        For Each sqlItem In arrSql
            ' Spaces, then line feeds, then carriage returns are trimmed from both ends. Pieces
            ' left empty are skipped rather than stored as empty statements.
            sqlItem = sqlItem.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
            If String.IsNullOrEmpty(sqlItem) Then Continue For
            ' The second argument is the current list count, so kept pieces are numbered 0, 1, 2
            ' in script order and skipped pieces leave no gap.
            _sql = New SQL(objectName, _sqls.Count, "")
            _sql.Content = sqlItem
            _sqls.Add(_sql)
        Next
        End If


        ' Serialized even when the list is empty, so this function always returns JSON text.
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(_sqls.ToArray)
    End Function
    Function Schema_a_proc_add_spgoisauxoathuchikhac_6_3_0_0() As String
        Dim _sqls As List(Of SQL) = New List(Of SQL)
        Dim _sql As SQL = Nothing
        Dim _sqlstring As String = ""
        Dim arrSql As String() = Nothing
        Dim objectName As String = "spgoisauxoathuchikhac"
        Dim sqlItem As String

        If ModStructure.FlgIgnoreUpdateGiap Then
        Else
        Dim nod As XElement = New XElement("s")
        ' The name checked in sys.objects and the name in CREATE PROCEDURE must stay equal. If
        ' they differ, the existence check no longer guards the create, and a second run fails on
        ' the existing object.
        nod.Add(
        "
-- Tạo Proc spgoisauxoathuchikhac nếu chưa tồn tại
IF NOT EXISTS(SELECT TOP 1 1 FROM sys.objects WHERE NAME = 'spgoisauxoathuchikhac')
BEGIN
    DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spgoisauxoathuchikhac]    Script Date: 13/06/2024 14:00:00 ******/
-- =============================================
-- Author:		Trần Văn An
-- Create date: 13/06/2024
-- Description:	Proc được gọi sau khi thực thi lệnh xóa phiếu thu chi khác
--	*** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE [dbo].[spgoisauxoathuchikhac]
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


        _sqlstring = nod.Value
        ' Tách Câu Sql thành mảng
        arrSql = _sqlstring.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

        For Each sqlItem In arrSql
            sqlItem = sqlItem.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
            If String.IsNullOrEmpty(sqlItem) Then Continue For
            ' Each item is labelled with objectName, which must be changed together with the
            ' procedure names inside the script.
            _sql = New SQL(objectName, _sqls.Count, "")
            _sql.Content = sqlItem
            _sqls.Add(_sql)
        Next
        End If

        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(_sqls.ToArray)
    End Function

#End Region
    'Chứa câu lệnh tạo procedure cho update
    Function Store_N_230_spgetdmnoidungtckhac_6_3_0_0() As String
        If Not ModStructure.FlgIgnoreUpdateGiap Then
        Return ModStructure.GetProcUpdateData("spgetdmnoidungtckhac", "6.3.0.0")
        End If

        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
    End Function

    'Chứa câu lệnh tạo procedure cho update
    Function Store_N_159_spsetthuchikhacduyetdahuy_6_3_0_0() As String
        If Not ModStructure.FlgIgnoreUpdateGiap Then
        Return ModStructure.GetProcUpdateData("spsetthuchikhacduyetdahuy", "6.3.0.0")
        End If

        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
    End Function


    'Chứa câu lệnh tạo procedure cho update
    Function Store_spgetdsbanlechuathu_6_3_0_0() As String
        If Not ModStructure.FlgIgnoreUpdateGiap Then
        Return ModStructure.GetProcUpdateData("spgetdsbanlechuathu", "6.3.0.0")
        End If

        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
    End Function


    'Chứa câu lệnh tạo procedure cho update
    Function Store_spgetcuongphieuthuchikhac_6_3_0_0() As String
        If Not ModStructure.FlgIgnoreUpdateGiap Then
        Return ModStructure.GetProcUpdateData("spgetcuongphieuthuchikhac", "6.3.0.0")
        End If

        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
    End Function


    'Chứa câu lệnh tạo procedure cho update
    Function Store_N_233_spdelthuchikhac_6_3_0_0() As String
        If Not ModStructure.FlgIgnoreUpdateGiap Then
        Return ModStructure.GetProcUpdateData("spdelthuchikhac", "6.3.0.0")
        End If

        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
    End Function


    'Chứa câu lệnh tạo procedure cho update
    Function Store_N_157_spgetdsphieuthuchikhac_6_3_0_0() As String
        If Not ModStructure.FlgIgnoreUpdateGiap Then
        Return ModStructure.GetProcUpdateData("spgetdsphieuthuchikhac", "6.3.0.0")
        End If

        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
    End Function


    '------------------------------------------------------------------------------------------
    'Comment	: cạp nhật các procedure cho phiếu bán lẻ từ nơi khác
    '------------------------------------------------------------------------------------------
#Region "Phiếu bán lẻ từ nơi khác"
    Function Store_spgetchitietthuchibanle_6_3_0_0() As String
        If Not ModStructure.FlgIgnoreUpdateGiap Then
        Return ModStructure.GetProcUpdateData("spgetchitietthuchibanle", "6.3.0.0")
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
    End Function
    Function Store_spgetchitietthuchibanletl_6_3_0_0() As String
        If Not ModStructure.FlgIgnoreUpdateGiap Then
        Return ModStructure.GetProcUpdateData("spgetchitietthuchibanletl", "6.3.0.0")
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
    End Function
    Function Store_spgetdsphieubanletl_6_3_0_0() As String
        If Not ModStructure.FlgIgnoreUpdateGiap Then
        Return ModStructure.GetProcUpdateData("spgetdsphieubanletl", "6.3.0.0")
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
    End Function
#End Region
    Function Store_spinthuchikhactdt_6_3_0_0() As String
        If Not ModStructure.FlgIgnoreUpdateGiap Then
        Return ModStructure.GetProcUpdateData("spinthuchikhactdt", "6.3.0.0")
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
    End Function
    Function Store_spinthuchibanlendg_6_3_0_0() As String
        If Not ModStructure.FlgIgnoreUpdateGiap Then
        Return ModStructure.GetProcUpdateData("spinthuchibanlendg", "6.3.0.0")
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
    End Function

#Region "Tạo sp mới"


    Function Store_N_247_spgetchitiettckhac_6_3_0_0() As String
        If Not ModStructure.FlgIgnoreUpdateGiap Then
        Return ModStructure.GetProcUpdateData("spgetchitiettckhac", "6.3.0.0")
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
    End Function

    Function Store_N_248_spaddnoidungtckhac_6_3_0_0() As String
        If Not ModStructure.FlgIgnoreUpdateGiap Then
        Return ModStructure.GetProcUpdateData("spaddnoidungtckhac", "6.3.0.0")
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
    End Function

    Function Store_N_249_spdelthuchikhacct_6_3_0_0() As String
        If Not ModStructure.FlgIgnoreUpdateGiap Then
        Return ModStructure.GetProcUpdateData("spdelthuchikhacct", "6.3.0.0")
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
    End Function

    Function Store_N_250_spchksuaphieuthuchikhac_6_3_0_0() As String
        If Not ModStructure.FlgIgnoreUpdateGiap Then
        Return ModStructure.GetProcUpdateData("spchksuaphieuthuchikhac", "6.3.0.0")
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
    End Function

    ''' <summary>
    ''' Shares the N_250 prefix with the function above. The two differ only in the procedure name
    ''' they pass.
    ''' </summary>
    Function Store_N_250_spgoisauluuthuchikhac_6_3_0_0() As String
        If Not ModStructure.FlgIgnoreUpdateGiap Then
        Return ModStructure.GetProcUpdateData("spgoisauluuthuchikhac", "6.3.0.0")
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
    End Function

    Function Store_N_181_spchkthuchikhacduyethuy_6_3_0_0() As String
        If Not ModStructure.FlgIgnoreUpdateGiap Then
        Return ModStructure.GetProcUpdateData("spchkthuchikhacduyethuy", "6.3.0.0")
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
    End Function

    Function Store_N_187_spgetnguontienthuchikhac_6_3_0_0() As String
        If Not ModStructure.FlgIgnoreUpdateGiap Then
        Return ModStructure.GetProcUpdateData("spgetnguontienthuchikhac", "6.3.0.0")
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
    End Function

    Function Store_N_197_spgetdsphieubanhangchuathu_6_3_0_0() As String
        ' Returns an empty string, not a serialized empty array, whenever sMaCoSoKCB differs from
        ' this fixed code. That check runs before FlgIgnoreUpdateGiap is read, so callers get
        ' either "" or JSON from this function.
        If sMaCoSoKCB <> "25329" Then Return ""
        If Not ModStructure.FlgIgnoreUpdateGiap Then
        Return ModStructure.GetProcUpdateData("spgetdsphieubanhangchuathu", "6.3.0.0")
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
    End Function

    Function Store_N_198_spgetchitietbanhang_6_3_0_0() As String
        ' Uses the same code check as the function above, so both procedures are produced for the
        ' same single code value and skipped for all others.
        If sMaCoSoKCB <> "25329" Then Return ""
        If Not ModStructure.FlgIgnoreUpdateGiap Then
        Return ModStructure.GetProcUpdateData("spgetchitietbanhang", "6.3.0.0")
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
    End Function

    Function Store_N_179_spgetthongtinthuchikhacnv_6_3_0_0() As String
        If Not ModStructure.FlgIgnoreUpdateGiap Then
        Return ModStructure.GetProcUpdateData("spgetthongtinthuchikhacnv", "6.3.0.0")
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
    End Function

#Region "Thu chi gói thai sản"
    ''' <summary>
    ''' The five functions in this maternity package region each return the update script for one
    ''' procedure, fetched by name like the rest.
    ''' </summary>
    Function Store_N_202_spgetdangkygoichuathu_6_3_0_0() As String
        If Not ModStructure.FlgIgnoreUpdateGiap Then
        Return ModStructure.GetProcUpdateData("spgetdangkygoichuathu", "6.3.0.0")
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
    End Function

    Function Store_N_203_spgetchitietthuchigoi_6_3_0_0() As String
        If Not ModStructure.FlgIgnoreUpdateGiap Then
        Return ModStructure.GetProcUpdateData("spgetchitietthuchigoi", "6.3.0.0")
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
    End Function


    Function Store_N_204_spgetdangkygoichuachi_6_3_0_0() As String
        If Not ModStructure.FlgIgnoreUpdateGiap Then
        Return ModStructure.GetProcUpdateData("spgetdangkygoichuachi", "6.3.0.0")
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
    End Function

    Function Store_N_205_spgettientcgoithaisan_6_3_0_0() As String
        If Not ModStructure.FlgIgnoreUpdateGiap Then
        Return ModStructure.GetProcUpdateData("spgettientcgoithaisan", "6.3.0.0")
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
    End Function

    Function Store_N_206_spgetdsphieuthuchigoits_6_3_0_0() As String
        If Not ModStructure.FlgIgnoreUpdateGiap Then
        Return ModStructure.GetProcUpdateData("spgetdsphieuthuchigoits", "6.3.0.0")
        End If
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
    End Function

#End Region

#End Region

End Class

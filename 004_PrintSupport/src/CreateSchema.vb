Imports CommonPrintCore.Extension
Imports CommonPrintCore.ModLinhPrint
Imports LrSystemCore
Imports LrSystemCore.DataExtension
Imports LrSystemCore.ModSolvoNix
Imports LrSystemCore.ModVariablePublic
Imports System.Data.SqlClient

''' <summary>
''' Holds no fields. Each function builds its result from locals, the shared FlgIgnoreUpdateGiap
''' flag and, for the delegating ones, GetTableUpdateData, so the functions are independent except
''' where the seed scripts below note an order.
''' </summary>
Public Class CreateSchema

       ''' <summary>
       ''' Adds sdcsxeminkhactl to thietlapbtnprint as a nullable INT and sets its MS_Description.
       ''' It works with the change function below and gives the same end state whichever runs
       ''' first. This script leaves a one-byte column alone, and once the change script converts it
       ''' the column is no longer one byte wide. Either way a one-byte column is converted and
       ''' remapped exactly once, and a missing column is created as INT.
       ''' </summary>
       Public Function Schema_thietlapbtnprint_add_sdcsxeminkhactl_6_3_0_0() As String
           ' Ordered statements to return. Each SQL object's index is taken from this list's count
           ' at the moment the object is created.
           Dim mySqls As New List(Of SQL)
           Dim mySql As SQL = Nothing

           Dim myScriptSQL As String = ""
           Dim myscript As String() = Nothing
           Dim table As String = "thietlapbtnprint"

           ' When the flag is set the empty list is serialized, so no statements are returned.
           If FlgIgnoreUpdateGiap Then Return JsonSerializeObject(mySqls.ToArray)

           ' On an existing column that is not one byte wide this ALTER makes it INT. A one-byte
           ' column is left to the change script, which converts it and maps its values. The
           ' description is dropped before it is added because sp_addextendedproperty raises an
           ' error when the property already exists. When the text already matches, the property
           ' is left alone.
           Dim xml = <s>
-- Thêm cột sdcsxeminkhactl vào bảng thietlapbtnprint
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'thietlapbtnprint' AND LOWER(COLUMN_NAME) = 'sdcsxeminkhactl')
	ALTER TABLE thietlapbtnprint ADD [sdcsxeminkhactl] INT NULL
ELSE IF COL_LENGTH('thietlapbtnprint', 'sdcsxeminkhactl') &lt;> 1
BEGIN
	ALTER TABLE thietlapbtnprint ALTER COLUMN [sdcsxeminkhactl] INT NULL
END

DECLARE @exval NVARCHAR(MAX) = ''
SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'thietlapbtnprint', N'COLUMN', N'sdcsxeminkhactl'))
IF @exval IS NULL OR @exval &lt;> N'Sử dụng cửa sổ xem in khác thiết lập hệ thống'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'thietlapbtnprint', N'COLUMN', N'sdcsxeminkhactl'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Sử dụng cửa sổ xem in khác thiết lập hệ thống' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'thietlapbtnprint', @level2type=N'COLUMN',@level2name=N'sdcsxeminkhactl'
END
		</s>
           ' Value unescapes entities, so &lt;> in the literal reaches SQL Server as <>. Any < in
           ' a script must be written as &lt; or the XML literal will not compile.
           myScriptSQL = xml.Value
           ' No script in this class contains {GO}, so each split yields one piece and each
           ' function returns at most one statement. RemoveEmptyEntries drops only zero-length
           ' pieces, such as the gap between two adjacent markers.
           myscript = myScriptSQL.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

           For Each n In myscript
               ' Each Trim call strips one character from both ends, in sequence: spaces, then LF,
               ' then CR. Tabs are never removed, so a piece that ends with a line break and the
               ' two tabs before </s> keeps them. A leading line break followed by spaces loses
               ' the line break but keeps the spaces, because spaces were trimmed before it.
               n = n.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
               ' A piece made only of spaces and line breaks trims to empty and is skipped without
               ' taking an index.
               If String.IsNullOrEmpty(n) Then Continue For

               ' The index is the list count before the add, so statements are numbered 0, 1, 2 in
               ' script order with no gaps, even when empty pieces were skipped.
               mySql = New SQL(table, mySqls.Count, "")
               mySql.Content = n
               mySqls.Add(mySql)
           Next

           Return JsonSerializeObject(mySqls.ToArray)
       End Function

       ''' <summary>
       ''' Converts a one-byte sdcsxeminkhactl column to INT and rewrites its non-null values from
       ''' the system setting sdCuaSoXemInV2. When the column is missing, COL_LENGTH returns NULL
       ''' and the IF is false. Once converted the width is four, so running the script again
       ''' changes nothing.
       ''' </summary>
       Public Function Schema_thietlapbtnprint_change_sdcsxeminkhactl_6_3_0_0() As String
           Dim mySqls As New List(Of SQL)
           Dim mySql As SQL = Nothing

           Dim myScriptSQL As String = ""
           Dim myscript As String() = Nothing
           Dim table As String = "thietlapbtnprint"

           If FlgIgnoreUpdateGiap Then Return JsonSerializeObject(mySqls.ToArray)

           ' ISNULL turns a missing setting row or a NULL giatri into 0. With giatri 1 every
           ' non-null value becomes 2; with 0, any other number or no row it becomes 1. The old
           ' one-byte values themselves are discarded, and NULL rows stay NULL. The ALTER and
           ' UPDATE run through EXEC as a batch of their own, compiled only after the COL_LENGTH
           ' test has passed.
           Dim xml = <s>
-- Sửa cột sdcsxeminkhactl trên bảng thietlapbtnprint sang kiểu Int
IF COL_LENGTH('thietlapbtnprint', 'sdcsxeminkhactl') = 1
BEGIN
	DECLARE @sdcsxeminv2 INT = ISNULL((SELECT t.giatri FROM thietlaphethong AS t WITH (NOLOCK) WHERE t.mathietlap = 'sdCuaSoXemInV2'), 0)
	DECLARE @sql NVARCHAR(MAX) = '
ALTER TABLE thietlapbtnprint ALTER COLUMN sdcsxeminkhactl INT NULL

UPDATE b1
SET sdcsxeminkhactl = ' + (CASE WHEN @sdcsxeminv2 = 1 THEN '2' ELSE '1' END) + '
FROM thietlapbtnprint AS b1
WHERE sdcsxeminkhactl IS NOT NULL
'
	EXEC (@sql)
END
</s>
           myScriptSQL = xml.Value
           myscript = myScriptSQL.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

           For Each n In myscript
               n = n.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
               If String.IsNullOrEmpty(n) Then Continue For

               ' Tagged with the same table as the add function, so both steps are recorded
               ' against thietlapbtnprint.
               mySql = New SQL(table, mySqls.Count, "")
               mySql.Content = n
               mySqls.Add(mySql)
           Next

           Return JsonSerializeObject(mySqls.ToArray)
       End Function

       Public Function Schema_N_001_prtdmkieudulieu_1_0_0_0() As String
           If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({})
           Return GetTableUpdateData("prtdmkieudulieu", "1.0.0.0")
       End Function

       Public Function Schema_N_002_prtdmvungin_1_0_0_0() As String
           If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({})
           Return GetTableUpdateData("prtdmvungin", "1.0.0.0")
       End Function

       Public Function Schema_N_003_prtdmvunginsd_1_0_0_0() As String
           If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({})
           Return GetTableUpdateData("prtdmvunginsd", "1.0.0.0")
       End Function

       Public Function Schema_N_004_prtdmkieunapdl_1_0_0_0() As String
           If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({})
           Return GetTableUpdateData("prtdmkieunapdl", "1.0.0.0")
       End Function

       Public Function Schema_N_005_prtdmwrapsizemode_1_0_0_0() As String
           If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({})
           Return GetTableUpdateData("prtdmwrapsizemode", "1.0.0.0")
       End Function

       Public Function Schema_N_006_prtdmwraptextmode_1_0_0_0() As String
           If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({})
           Return GetTableUpdateData("prtdmwraptextmode", "1.0.0.0")
       End Function

       Public Function Schema_N_007_prtdmmauin_1_0_0_0() As String
           If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({})
           Return GetTableUpdateData("prtdmmauin", "1.0.0.0")
       End Function

       Public Function Schema_N_008_prtthietlapcell_1_0_0_0() As String
           If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({})
           Return GetTableUpdateData("prtthietlapcell", "1.0.0.0")
       End Function

       Public Function Schema_N_009_prtthietlapkyso_1_0_0_0() As String
           If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({})
           Return GetTableUpdateData("prtthietlapkyso", "1.0.0.0")
       End Function

       Public Function Schema_N_010_prtthietlapvantay_1_0_0_0() As String
           If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({})
           Return GetTableUpdateData("prtthietlapvantay", "1.0.0.0")
       End Function

       Public Function Schema_N_010_prtthietlapvungin_1_0_0_0() As String
           If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({})
           Return GetTableUpdateData("prtthietlapvungin", "1.0.0.0")
       End Function

       Public Function Schema_N_011_prtthietlapblock_1_0_0_0() As String
           If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({})
           Return GetTableUpdateData("prtthietlapblock", "1.0.0.0")
       End Function

       Public Function Schema_N_012_prtthietlapgoptrang_1_0_0_0() As String
           If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({})
           Return GetTableUpdateData("prtthietlapgoptrang", "1.0.0.0")
       End Function

       Public Function Schema_N_013_prtthietlapgoptrangct_1_0_0_0() As String
           If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({})
           Return GetTableUpdateData("prtthietlapgoptrangct", "1.0.0.0")
       End Function

       Public Function Schema_N_147_sigdmkeykyso_1_0_0_0() As String
           If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({})
           Return GetTableUpdateData("sigdmkeykyso", "1.0.0.0")
       End Function

       Public Function Schema_N_148_sigdmidkyso_1_0_0_0() As String
           If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({})
           Return GetTableUpdateData("sigdmidkyso", "1.0.0.0")
       End Function

       Public Function Schema_N_149_sigdulieukyso_1_0_0_0() As String
           If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({})
           Return GetTableUpdateData("sigdulieukyso", "1.0.0.0")
       End Function

       Public Function Schema_N_148_thietlapmacdinh_1_0_0_0() As String
           If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({})
           Return GetTableUpdateData("thietlapmacdinh", "1.0.0.0")
       End Function

       ''' <summary>
       ''' This is the same table whose sdcsxeminkhactl column the first two functions add and
       ''' convert.
       ''' </summary>
       Public Function Schema_N_148_thietlapbtnprint_1_0_0_0() As String
           If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({})
           Return GetTableUpdateData("thietlapbtnprint", "1.0.0.0")
       End Function

       Public Function Schema_N_149_thietlapbtnprintmauin_1_0_0_0() As String
           If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({})
           Return GetTableUpdateData("thietlapbtnprintmauin", "1.0.0.0")
       End Function

       ''' <summary>
       ''' Seeds the data type list with codes 0 to 6 only when the table has no rows at all. The
       ''' guard tests for any row, not for each code, so a table holding just code 0 is still
       ''' missing 1 to 6 after this runs. The codes are written as given, not generated.
       ''' </summary>
       Public Function Schema_z_prtdmkieudulieu_initdata_1_0_0_0() As String
           Dim mySqls As New List(Of SQL)
           Dim mySql As SQL = Nothing

           Dim myScriptSQL As String = ""
           Dim myscript As String() = Nothing
           Dim table As String = "prtdmkieudulieu"

           If FlgIgnoreUpdateGiap Then Return JsonSerializeObject(mySqls.ToArray)

           Dim xml = <s>
-- Khởi tạo dữ liệu cho bảng prtdmkieudulieu
IF NOT EXISTS (SELECT TOP 1 1 FROM prtdmkieudulieu)
BEGIN
	INSERT [dbo].[prtdmkieudulieu] ([kieudulieu], [tenkieudulieu]) VALUES (0, N'String')
	INSERT [dbo].[prtdmkieudulieu] ([kieudulieu], [tenkieudulieu]) VALUES (1, N'Integer')
	INSERT [dbo].[prtdmkieudulieu] ([kieudulieu], [tenkieudulieu]) VALUES (2, N'Float')
	INSERT [dbo].[prtdmkieudulieu] ([kieudulieu], [tenkieudulieu]) VALUES (3, N'DateTime')
	INSERT [dbo].[prtdmkieudulieu] ([kieudulieu], [tenkieudulieu]) VALUES (4, N'Date')
	INSERT [dbo].[prtdmkieudulieu] ([kieudulieu], [tenkieudulieu]) VALUES (5, N'Time')
	INSERT [dbo].[prtdmkieudulieu] ([kieudulieu], [tenkieudulieu]) VALUES (6, N'Currency')
END
		</s>
           myScriptSQL = xml.Value
           myscript = myScriptSQL.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

           For Each n In myscript
               n = n.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
               If String.IsNullOrEmpty(n) Then Continue For

               mySql = New SQL(table, mySqls.Count, "")
               mySql.Content = n
               mySqls.Add(mySql)
           Next

           Return JsonSerializeObject(mySqls.ToArray)
       End Function

       ''' <summary>
       ''' Seeds load modes 1 and 2 under the same all-or-nothing emptiness guard; a table holding
       ''' either code gets neither.
       ''' </summary>
       Public Function Schema_z_prtdmkieunapdl_initdata_1_0_0_0() As String
           Dim mySqls As New List(Of SQL)
           Dim mySql As SQL = Nothing

           Dim myScriptSQL As String = ""
           Dim myscript As String() = Nothing
           Dim table As String = "prtdmkieunapdl"

           If FlgIgnoreUpdateGiap Then Return JsonSerializeObject(mySqls.ToArray)

           Dim xml = <s>
-- Khởi tạo dữ liệu cho bảng prtdmkieunapdl
IF NOT EXISTS (SELECT TOP 1 1 FROM prtdmkieunapdl)
BEGIN
	INSERT [dbo].[prtdmkieunapdl] ([kieunapdl], [tenkieunapdl]) VALUES (1, N'Nạp dữ liệu bằng Procedure')
	INSERT [dbo].[prtdmkieunapdl] ([kieunapdl], [tenkieunapdl]) VALUES (2, N'Nạp dữ liệu bằng lệnh SQL')
END
		</s>
           myScriptSQL = xml.Value
           myscript = myScriptSQL.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

           For Each n In myscript
               n = n.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
               If String.IsNullOrEmpty(n) Then Continue For

               mySql = New SQL(table, mySqls.Count, "")
               mySql.Content = n
               mySqls.Add(mySql)
           Next

           Return JsonSerializeObject(mySqls.ToArray)
       End Function

       ''' <summary>
       ''' Seeds print areas 1 to 6 plus 10 and 11 when the table is empty. Order matters with the
       ''' header/footer function at the end. If that function runs first on an empty table, it
       ''' inserts 10 and 11, the table is no longer empty, and this guard then skips codes 1 to 6
       ''' entirely. Run the other way round, that function finds 10 and 11 present and inserts
       ''' nothing.
       ''' </summary>
       Public Function Schema_z_prtdmvungin_initdata_1_0_0_0() As String
           Dim mySqls As New List(Of SQL)
           Dim mySql As SQL = Nothing

           Dim myScriptSQL As String = ""
           Dim myscript As String() = Nothing
           Dim table As String = "prtdmvungin"

           If FlgIgnoreUpdateGiap Then Return JsonSerializeObject(mySqls.ToArray)

           Dim xml = <s>
-- Khởi tạo dữ liệu cho bảng prtdmvungin
IF NOT EXISTS (SELECT TOP 1 1 FROM prtdmvungin)
BEGIN
	INSERT [dbo].[prtdmvungin] ([vungin], [tenvungin]) VALUES (1, N'Tiêu điề trên')
	INSERT [dbo].[prtdmvungin] ([vungin], [tenvungin]) VALUES (2, N'Tiêu đề bảng')
	INSERT [dbo].[prtdmvungin] ([vungin], [tenvungin]) VALUES (3, N'Nội dung bảng')
	INSERT [dbo].[prtdmvungin] ([vungin], [tenvungin]) VALUES (4, N'Tiêu đề dưới')
	INSERT [dbo].[prtdmvungin] ([vungin], [tenvungin]) VALUES (5, N'Các dòng nhóm')
	INSERT [dbo].[prtdmvungin] ([vungin], [tenvungin]) VALUES (6, N'Các dòng thống kê')
	INSERT [dbo].[prtdmvungin] ([vungin], [tenvungin]) VALUES (10, N'Header')
	INSERT [dbo].[prtdmvungin] ([vungin], [tenvungin]) VALUES (11, N'Footer')
END
		</s>
           myScriptSQL = xml.Value
           myscript = myScriptSQL.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

           For Each n In myscript
               n = n.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
               If String.IsNullOrEmpty(n) Then Continue For

               mySql = New SQL(table, mySqls.Count, "")
               mySql.Content = n
               mySqls.Add(mySql)
           Next

           Return JsonSerializeObject(mySqls.ToArray)
       End Function

       ''' <summary>
       ''' Seeds usage modes 0 to 7 for a print area across blocks, again only into an empty table.
       ''' Code 0 is the row whose text marks the area as not used.
       ''' </summary>
       Public Function Schema_z_prtdmvunginsd_initdata_1_0_0_0() As String
           Dim mySqls As New List(Of SQL)
           Dim mySql As SQL = Nothing

           Dim myScriptSQL As String = ""
           Dim myscript As String() = Nothing
           Dim table As String = "prtdmvunginsd"

           If FlgIgnoreUpdateGiap Then Return JsonSerializeObject(mySqls.ToArray)

           Dim xml = <s>
-- Khởi tạo dữ liệu cho bảng prtdmvunginsd
IF NOT EXISTS (SELECT TOP 1 1 FROM prtdmvunginsd)
BEGIN
	INSERT [dbo].[prtdmvunginsd] ([vunginsd], [tenvunginsd]) VALUES (0, N'Không sử dụng')
	INSERT [dbo].[prtdmvunginsd] ([vunginsd], [tenvunginsd]) VALUES (1, N'Chỉ sử dụng cho Block hiện tại')
	INSERT [dbo].[prtdmvunginsd] ([vunginsd], [tenvunginsd]) VALUES (2, N'Sử dụng cho tất cả các Block')
	INSERT [dbo].[prtdmvunginsd] ([vunginsd], [tenvunginsd]) VALUES (3, N'Chỉ sử dụng cho Block đầu tiên')
	INSERT [dbo].[prtdmvunginsd] ([vunginsd], [tenvunginsd]) VALUES (4, N'Chỉ sử dụng cho Block cuối cùng')
	INSERT [dbo].[prtdmvunginsd] ([vunginsd], [tenvunginsd]) VALUES (5, N'Sử dụng cho tất cả các Block trừ Block đầu tiên')
	INSERT [dbo].[prtdmvunginsd] ([vunginsd], [tenvunginsd]) VALUES (6, N'Sử dụng cho tất cả các Block trừ Block cuối cùng')
	INSERT [dbo].[prtdmvunginsd] ([vunginsd], [tenvunginsd]) VALUES (7, N'Sử dụng cho tất cả các Block trừ Block đầu tiên và Block cuối cùng')
END
		</s>
           myScriptSQL = xml.Value
           myscript = myScriptSQL.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

           For Each n In myscript
               n = n.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
               If String.IsNullOrEmpty(n) Then Continue For

               mySql = New SQL(table, mySqls.Count, "")
               mySql.Content = n
               mySqls.Add(mySql)
           Next

           Return JsonSerializeObject(mySqls.ToArray)
       End Function

       ''' <summary>
       ''' Seeds wrap size modes 1 and 2 into an empty table. The name column here is
       ''' tenkieusinhdong, unlike the code-based column names of the other seed tables.
       ''' </summary>
       Public Function Schema_z_prtdmwrapsizemode_initdata_1_0_0_0() As String
           Dim mySqls As New List(Of SQL)
           Dim mySql As SQL = Nothing

           Dim myScriptSQL As String = ""
           Dim myscript As String() = Nothing
           Dim table As String = "prtdmwrapsizemode"

           If FlgIgnoreUpdateGiap Then Return JsonSerializeObject(mySqls.ToArray)

           Dim xml = <s>
-- Khởi tạo dữ liệu cho bảng prtdmwrapsizemode
IF NOT EXISTS (SELECT TOP 1 1 FROM prtdmwrapsizemode)
BEGIN
	INSERT [dbo].[prtdmwrapsizemode] ([wrapsizemode], [tenkieusinhdong]) VALUES (1, N'Mặc định độ rộng của Cell  được sinh ra khi WrapText bằng với Cell ban đầu cộng với LeftIndet và RightIndent')
	INSERT [dbo].[prtdmwrapsizemode] ([wrapsizemode], [tenkieusinhdong]) VALUES (2, N'Mặc định độ rộng của Cell được sinh ra khi WrapText bằng với độ rộng trong của trang in')
END
		</s>
           myScriptSQL = xml.Value
           myscript = myScriptSQL.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

           For Each n In myscript
               n = n.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
               If String.IsNullOrEmpty(n) Then Continue For

               mySql = New SQL(table, mySqls.Count, "")
               mySql.Content = n
               mySqls.Add(mySql)
           Next

           Return JsonSerializeObject(mySqls.ToArray)
       End Function

       ''' <summary>
       ''' Runs two guarded blocks in one statement. The first seeds codes 0 to 2 into an empty
       ''' table; the second looks only for code 3 and then inserts 3 and 4 together. On an empty
       ''' table both blocks fire, giving 0 to 4, and on a table with only 0 to 2 the second block
       ''' alone fires. A table that already has 3 but lacks 4 gets nothing, since code 4 is never
       ''' checked.
       ''' </summary>
       Public Function Schema_z_prtdmwraptextmode_initdata_1_0_0_0() As String
           Dim mySqls As New List(Of SQL)
           Dim mySql As SQL = Nothing

           Dim myScriptSQL As String = ""
           Dim myscript As String() = Nothing
           Dim table As String = "prtdmwraptextmode"

           If FlgIgnoreUpdateGiap Then Return JsonSerializeObject(mySqls.ToArray)

           Dim xml = <s>
-- Khởi tạo dữ liệu cho bảng prtdmwraptextmode
IF NOT EXISTS (SELECT TOP 1 1 FROM prtdmwraptextmode)
BEGIN
	INSERT [dbo].[prtdmwraptextmode] ([wraptextmode], [tenkieuwraptext]) VALUES (0, N'Không tự động xuống dòng')
	INSERT [dbo].[prtdmwraptextmode] ([wraptextmode], [tenkieuwraptext]) VALUES (1, N'Xuống dòng mà không đẩy các dòng nội dung phía dưới xuống')
	INSERT [dbo].[prtdmwraptextmode] ([wraptextmode], [tenkieuwraptext]) VALUES (2, N'Xuống dòng đồng thời đẩy các dòng phía dưới xuống')
END
IF NOT EXISTS (SELECT TOP 1 1 FROM prtdmwraptextmode WHERE wraptextmode = 3)
BEGIN
	INSERT [dbo].[prtdmwraptextmode] ([wraptextmode], [tenkieuwraptext]) VALUES (3, N'Tự động xuống dòng nội dung Text bên trong Cell')
	INSERT [dbo].[prtdmwraptextmode] ([wraptextmode], [tenkieuwraptext]) VALUES (4, N'Xuống dòng với các Cell in nằm trong Cell thiết kế với độ cao bằng độ cao mặc định của Cell')
END
		</s>
           myScriptSQL = xml.Value
           myscript = myScriptSQL.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

           For Each n In myscript
               n = n.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
               If String.IsNullOrEmpty(n) Then Continue For

               mySql = New SQL(table, mySqls.Count, "")
               mySql.Content = n
               mySqls.Add(mySql)
           Next

           Return JsonSerializeObject(mySqls.ToArray)
       End Function

       ''' <summary>
       ''' Adds Header (10) and Footer (11) one code at a time. Each is inserted only if that exact
       ''' code is missing, so a table seeded earlier with only 1 to 6 gains them without
       ''' duplicates.
       ''' </summary>
       Public Function Schema_z_prtdmvungin_add_header_footer_1_0_0_0() As String
           Dim mySqls As New List(Of SQL)
           Dim mySql As SQL = Nothing

           Dim myScriptSQL As String = ""
           Dim myscript As String() = Nothing
           Dim table As String = "prtdmvungin"

           If FlgIgnoreUpdateGiap Then Return JsonSerializeObject(mySqls.ToArray)

           Dim xml = <s>
-- Thêm vùng in Header và Footer vào bảng prtdmvungin
IF NOT EXISTS (SELECT 1 FROM prtdmvungin WHERE vungin = 10)
BEGIN
    INSERT INTO prtdmvungin(vungin, tenvungin)
    VALUES (10, N'Header')
END
IF NOT EXISTS (SELECT 1 FROM prtdmvungin WHERE vungin = 11)
BEGIN
    INSERT INTO prtdmvungin(vungin, tenvungin)
    VALUES (11, N'Footer')
END
		</s>
           myScriptSQL = xml.Value
           myscript = myScriptSQL.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

           For Each n In myscript
               n = n.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
               If String.IsNullOrEmpty(n) Then Continue For

               mySql = New SQL(table, mySqls.Count, "")
               mySql.Content = n
               mySqls.Add(mySql)
           Next

           Return JsonSerializeObject(mySqls.ToArray)
       End Function

   End Class

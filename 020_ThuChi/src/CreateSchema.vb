' Builds database upgrade steps as JSON. Each public function takes a T-SQL script from an XML
' literal and splits it at {GO} markers. Each non-empty piece is wrapped in a SQL object labelled
' with a table or object name and its position, and the list is returned through
' ModSolvoNix.JsonSerializeObject. When the shared flag FlgIgnoreUpdatePrirenor is set, every
' function skips its script and serializes an empty list. The scripts check for existing columns,
' indexes, descriptions, configuration rows and procedures before creating them, so running the
' same step twice leaves the database unchanged.
Imports LrSystemCore
Partial Public Class CreateSchema
    ''' <summary>
    ''' Adds a nullable INT column loaitacvu to anthuchict and sets its description. The script has
    ''' one {GO}, so the result holds two entries, numbered "0" and "1".
    ''' </summary>
    Public Function Schema_a_anthuchict_add_loaitacvu_6_3_0_0() As String
        Dim sqls As New List(Of SQL)
        Dim sqlcmd As SQL = Nothing
        Dim tbname As String
        Dim sql_s As String = ""
        Dim sql_arr As String() = Nothing

        tbname = "anthuchict"
        ' The GoTo jumps past the script. Since sqls is still empty at this point, the function
        ' returns the serialization of an empty array.
        If FlgIgnoreUpdatePrirenor Then
            GoTo UPDATE_DATA
        End If

        Dim elem As XElement
        Dim sql_item As String
        ' The script is an XML literal, so "<" inside it is written as &lt;, and elem.Value turns
        ' &lt;&gt; back into <>. The {GO} marker splits the script into separate entries. The
        ' second piece declares its own @exval and uses no variable from the first. The
        ' description is dropped only when it exists and differs, because sp_addextendedproperty
        ' fails on an existing property. Rerunning with the same text changes nothing.
        elem = <s>
DECLARE @cmdcol NVARCHAR(MAX), @defval NVARCHAR(MAX)
DECLARE @colid INT = NULL

-- Thêm cột loaitacvu vào bảng anthuchict
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'anthuchict' AND COLUMN_NAME = 'loaitacvu')
	ALTER TABLE anthuchict ADD [loaitacvu] INT NULL

{GO}
-- Tạo ExptendedProperties
DECLARE @exval NVARCHAR(MAX) = ''
SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'anthuchict', N'COLUMN', N'loaitacvu'))
IF @exval IS NULL OR @exval &lt;&gt; N'Loại tác vụ đã được thực thi (1: Xóa đơn ngoại trú chưa duyệt; 2: Chuyển phiếu thu sang tạm thu)'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'anthuchict', N'COLUMN', N'loaitacvu'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Loại tác vụ đã được thực thi (1: Xóa đơn ngoại trú chưa duyệt; 2: Chuyển phiếu thu sang tạm thu)' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'anthuchict', @level2type=N'COLUMN',@level2name=N'loaitacvu'
END
		</s>
        sql_s = elem.Value
        ' RemoveEmptyEntries drops only pieces with no characters at all, such as a {GO} at the
        ' very start or end. Pieces made only of whitespace get past this split and are handled by
        ' the trim and IsNullOrEmpty check below.
        sql_arr = sql_s.Split({"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each sql_item In sql_arr
            ' The trims run in sequence: spaces first, then line feeds, then carriage returns, and
            ' each pass removes only leading and trailing runs of its own character. Tabs are in
            ' none of these sets, so the tab indentation before the closing tag stays at the end
            ' of the last piece. T-SQL ignores it as whitespace.
            sql_item = sql_item.Trim(" "c).Trim(ChrW(10)).Trim(ChrW(13))
            If String.IsNullOrEmpty(sql_item) Then Continue For
            ' sqls.Count is read before Add, so entries are numbered from "0" upward in script
            ' order. For example, the column piece here gets "0" and the description piece gets
            ' "1".
            sqlcmd = New SQL(tbname, CStr(sqls.Count), "")
            sqlcmd.Content = sql_item
            sqls.Add(sqlcmd)
        Next

' Both paths reach this label: the normal path after the loop and the skip path from the GoTo.
UPDATE_DATA:
        Return ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    ''' <summary>
    ''' The script has no {GO}, so this returns a single entry numbered "0" under the table name
    ''' thanhtoan.
    ''' </summary>
    Public Function Schema_a_index_add_IX_thanhtoan_makcb_magoi_inc_mathanhtoan_6_3_0_0() As String
        Dim sqls As New List(Of SQL)
        Dim sqlcmd As SQL = Nothing
        Dim tbname As String
        Dim sql_s As String = ""
        Dim sql_arr As String() = Nothing

        tbname = "thanhtoan"
        If FlgIgnoreUpdatePrirenor Then
            GoTo UPDATE_DATA
        End If

        Dim elem As XElement
        Dim sql_item As String
        ' The subquery returns NULL when no index with this name exists on thanhtoan, and only
        ' then is the index created. The check matches by name only, so an existing index with
        ' this name but different columns is left as it is. Keys are makcb, then magoi, then ct;
        ' mathanhtoan is stored as an included column, not a key.
        elem = <s>
-- Tạo Index IX_thanhtoan_makcb_magoi_inc_mathanhtoan nếu chưa tồn tại
IF (SELECT object_id FROM sys.indexes WHERE object_id = OBJECT_ID('thanhtoan') AND name = 'IX_thanhtoan_makcb_magoi_inc_mathanhtoan') IS NULL
	CREATE NONCLUSTERED INDEX [IX_thanhtoan_makcb_magoi_inc_mathanhtoan] ON [dbo].[thanhtoan] ([makcb] ASC, [magoi] ASC, [ct] ASC)
INCLUDE ([mathanhtoan])
		</s>
        sql_s = elem.Value
        sql_arr = sql_s.Split({"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each sql_item In sql_arr
            sql_item = sql_item.Trim(" "c).Trim(ChrW(10)).Trim(ChrW(13))
            If String.IsNullOrEmpty(sql_item) Then Continue For
            sqlcmd = New SQL(tbname, CStr(sqls.Count), "")
            sqlcmd.Content = sql_item
            sqls.Add(sqlcmd)
        Next

UPDATE_DATA:
        Return ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    ''' <summary>
    ''' Creates a nonclustered index on thuchi keyed by ct then ngay, with makcb and mathuchi
    ''' included. The function returns one entry, "0".
    ''' </summary>
    Public Function Schema_a_thuchi_add_IX_thuchi_ct_ngay_inc_makcb_mathuchi_6_3_0_0() As String
        Dim sqls As New List(Of SQL)
        Dim sqlcmd As SQL = Nothing
        Dim tbname As String
        Dim sql_s As String = ""
        Dim sql_arr As String() = Nothing

        tbname = "thuchi"
        If FlgIgnoreUpdatePrirenor Then
            GoTo UPDATE_DATA
        End If

        Dim elem As XElement
        Dim sql_item As String
        ' Existence is tested by index name within thuchi through sys.indexes. Renaming the index
        ' in this script would create a second index next to any existing one instead of replacing
        ' it.
        elem = <s>
IF (SELECT object_id FROM sys.indexes WHERE object_id = OBJECT_ID('thuchi') AND name = 'IX_thuchi_ct_ngay_inc_makcb_mathuchi') IS NULL
	CREATE NONCLUSTERED INDEX [IX_thuchi_ct_ngay_inc_makcb_mathuchi] ON [dbo].[thuchi] ([ct] ASC, [ngay] ASC)
INCLUDE ([makcb], [mathuchi])
		</s>
        sql_s = elem.Value
        sql_arr = sql_s.Split({"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each sql_item In sql_arr
            sql_item = sql_item.Trim(" "c).Trim(ChrW(10)).Trim(ChrW(13))
            If String.IsNullOrEmpty(sql_item) Then Continue For
            sqlcmd = New SQL(tbname, CStr(sqls.Count), "")
            sqlcmd.Content = sql_item
            sqls.Add(sqlcmd)
        Next

UPDATE_DATA:
        Return ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    ''' <summary>
    ''' Same shape as the ct/ngay index above, with ngayhdthue in place of ngay as the second key.
    ''' It also returns a single entry labelled with thuchi.
    ''' </summary>
    Public Function Schema_a_thuchi_add_IX_thuchi_ct_ngayhdthue_inc_makcb_mathuchi_6_3_0_0() As String
        Dim sqls As New List(Of SQL)
        Dim sqlcmd As SQL = Nothing
        Dim tbname As String
        Dim sql_s As String = ""
        Dim sql_arr As String() = Nothing

        tbname = "thuchi"
        If FlgIgnoreUpdatePrirenor Then
            GoTo UPDATE_DATA
        End If

        Dim elem As XElement
        Dim sql_item As String
        ' The guard and the create both use the same index name. If the name is changed, the two
        ' must change together, or the step stops being repeatable.
        elem = <s>
IF (SELECT object_id FROM sys.indexes WHERE object_id = OBJECT_ID('thuchi') AND name = 'IX_thuchi_ct_ngayhdthue_inc_makcb_mathuchi') IS NULL
	CREATE NONCLUSTERED INDEX [IX_thuchi_ct_ngayhdthue_inc_makcb_mathuchi] ON [dbo].[thuchi] ([ct] ASC, [ngayhdthue] ASC)
INCLUDE ([makcb], [mathuchi])
		</s>
        sql_s = elem.Value
        sql_arr = sql_s.Split({"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each sql_item In sql_arr
            sql_item = sql_item.Trim(" "c).Trim(ChrW(10)).Trim(ChrW(13))
            If String.IsNullOrEmpty(sql_item) Then Continue For
            sqlcmd = New SQL(tbname, CStr(sqls.Count), "")
            sqlcmd.Content = sql_item
            sqls.Add(sqlcmd)
        Next

UPDATE_DATA:
        Return ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    ''' <summary>
    ''' Adds a BIT NOT NULL column macdinh with default 0 to dmhinhthuctt. It then sets the column
    ''' description and registers the column in cauhinhcotdanhmuc. The {GO} splits this into two
    ''' entries.
    ''' </summary>
    Public Function Schema_a_dmhinhthuctt_add_macdinh_6_3_0_0() As String
        Dim sqls As New List(Of SQL)
        Dim sqlcmd As SQL = Nothing
        Dim tbname As String
        Dim sql_s As String = ""
        Dim sql_arr As String() = Nothing

        tbname = "dmhinhthuctt"
        If FlgIgnoreUpdatePrirenor Then
            GoTo UPDATE_DATA
        End If

        Dim elem As XElement
        Dim sql_item As String
        ' Because the new column is NOT NULL with a default, existing rows receive 0 when it is
        ' added. The default constraint carries no explicit name. The cauhinhcotdanhmuc row is
        ' inserted only when no row exists for this tablename/columnname pair, so rerunning never
        ' duplicates it. Most of its settings are left NULL, with width 100 and display index 6.
        elem = <s>
DECLARE @cmdcol NVARCHAR(MAX), @defval NVARCHAR(MAX)
DECLARE @colid INT = NULL

-- Thêm cột macdinh vào bảng dmhinhthuctt
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'dmhinhthuctt' AND COLUMN_NAME = 'macdinh')
	ALTER TABLE dmhinhthuctt ADD [macdinh] BIT NOT NULL DEFAULT (0)

{GO}
-- Tạo ExptendedProperties
DECLARE @exval NVARCHAR(MAX) = ''
SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'dmhinhthuctt', N'COLUMN', N'macdinh'))
IF @exval IS NULL OR @exval &lt;&gt; N'Hình thức thanh toán mặc định'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'dmhinhthuctt', N'COLUMN', N'macdinh'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Hình thức thanh toán mặc định' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'dmhinhthuctt', @level2type=N'COLUMN',@level2name=N'macdinh'
END

-- Chèn dữ liệu vào bảng cauhinhcotdanhmuc
IF NOT EXISTS(SELECT TOP 1 1 FROM cauhinhcotdanhmuc WHERE tablename = 'dmhinhthuctt' AND columnname = 'macdinh')
BEGIN
	INSERT [dbo].[cauhinhcotdanhmuc] ([tablename], [columnname], [mwidth], [mheadertext], [mvisible], [mdisplayindex], [mtextalign], [mfont], [mreadonly], [mdatasource], [mdisplaymember], [mvaluemember], [mtooltiptext], [midentity], [mautoresizemode], [mnotnull], [mupdatesource], [mupdatefield], [mfillcolumn], [mnhapfont], [mnhapmau], [mfrozen], [mkieunhap], [ct], [storedsinhma])
    VALUES (N'dmhinhthuctt', N'macdinh', CAST(100 AS Decimal(18, 0)), N'Mặc định', 1, 6, NULL, NULL, NULL, NULL, NULL, NULL, N'Đánh dấu hình thức thanh toán mặc định', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL)
END
		</s>
        sql_s = elem.Value
        sql_arr = sql_s.Split({"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each sql_item In sql_arr
            sql_item = sql_item.Trim(" "c).Trim(ChrW(10)).Trim(ChrW(13))
            If String.IsNullOrEmpty(sql_item) Then Continue For
            sqlcmd = New SQL(tbname, CStr(sqls.Count), "")
            sqlcmd.Content = sql_item
            sqls.Add(sqlcmd)
        Next

UPDATE_DATA:
        Return ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    ''' <summary>
    ''' Here tbname holds a stored procedure name, not a table name. It is passed unchanged as the
    ''' first SQL argument.
    ''' </summary>
    Public Function Schema_a_proc_add_spchksuaphieuthuchi_dv_6_3_0_0() As String
        Dim sqls As New List(Of SQL)
        Dim sqlcmd As SQL = Nothing
        Dim tbname As String
        Dim sql_s As String = ""
        Dim sql_arr As String() = Nothing

        tbname = "spchksuaphieuthuchi_dv"
        If FlgIgnoreUpdatePrirenor Then
            GoTo UPDATE_DATA
        End If

        Dim elem As XElement
        Dim sql_item As String
        ' CREATE PROCEDURE must be the first statement in its batch, so the body is held in @sql
        ' and run with EXEC to keep it inside the IF. The check looks in sys.objects by name
        ' alone, for any object type. An existing procedure is never replaced. The body sits
        ' inside an N'...' literal, so any single quote added to it must be doubled.
        elem = <s>
-- Tạo Proc spchksuaphieuthuchi_dv nếu chưa tồn tại
IF NOT EXISTS(SELECT TOP 1 1 FROM sys.objects WHERE NAME = 'spchksuaphieuthuchi_dv')
BEGIN
    DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spchksuaphieuthuchi_dv]    Script Date: 02/08/2022 09:00:00 ******/
-- =============================================
-- Author:		Trần Minh Khoa
-- Create date: 02/08/2022
-- Description:	Kiểm tra trước sửa / xóa phiếu thu chi
--	*** Proc này được tạo riêng theo dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE spchksuaphieuthuchi_dv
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
		</s>
        sql_s = elem.Value
        sql_arr = sql_s.Split({"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each sql_item In sql_arr
            sql_item = sql_item.Trim(" "c).Trim(ChrW(10)).Trim(ChrW(13))
            If String.IsNullOrEmpty(sql_item) Then Continue For
            sqlcmd = New SQL(tbname, CStr(sqls.Count), "")
            sqlcmd.Content = sql_item
            sqls.Add(sqlcmd)
        Next

UPDATE_DATA:
        Return ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    ''' <summary>
    ''' Adds or adjusts three columns on thuchi in one entry: chutaikhoan, chinhanh and manganhang.
    ''' </summary>
    Public Function Schema_a_thuchi_add_chutaikhoan_chinhanh_manganhang_6_3_0_0() As String
        Dim sqls As New List(Of SQL)
        Dim sqlcmd As SQL = Nothing
        Dim tbname As String
        Dim sql_s As String = ""
        Dim sql_arr As String() = Nothing

        tbname = "thuchi"
        If FlgIgnoreUpdatePrirenor Then
            GoTo UPDATE_DATA
        End If

        Dim elem As XElement
        Dim sql_item As String
        ' Missing columns are added; existing ones are altered to the same type and nullability,
        ' so every run ends with NVARCHAR(250) NULL for the two text columns. UPPER makes the
        ' INFORMATION_SCHEMA match independent of collation case. manganhang is altered only while
        ' no object named FK_thuchi_dmnganhang exists, because SQL Server refuses ALTER COLUMN on
        ' a column referenced by a foreign key constraint.
        elem = <s>
-- Thêm cột chutaikhoan, chinhanh và manganhang vào bảng thuchi
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE UPPER(TABLE_NAME) = 'THUCHI' AND UPPER(COLUMN_NAME) = 'CHUTAIKHOAN')
	ALTER TABLE thuchi ADD [chutaikhoan] NVARCHAR(250) NULL
ELSE
BEGIN
	
	ALTER TABLE thuchi ALTER COLUMN [chutaikhoan] NVARCHAR(250) NULL
END

IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE UPPER(TABLE_NAME) = 'THUCHI' AND UPPER(COLUMN_NAME) = 'CHINHANH')
	ALTER TABLE thuchi ADD [chinhanh] NVARCHAR(250) NULL
ELSE
BEGIN
	
	ALTER TABLE thuchi ALTER COLUMN [chinhanh] NVARCHAR(250) NULL
END

IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE UPPER(TABLE_NAME) = 'THUCHI' AND UPPER(COLUMN_NAME) = 'MANGANHANG')
	ALTER TABLE thuchi ADD [manganhang] INT NULL
ELSE
BEGIN
	
	IF OBJECT_ID('[FK_thuchi_dmnganhang]') IS NULL
		ALTER TABLE thuchi ALTER COLUMN [manganhang] INT NULL
END
		</s>
        sql_s = elem.Value
        sql_arr = sql_s.Split({"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each sql_item In sql_arr
            sql_item = sql_item.Trim(" "c).Trim(ChrW(10)).Trim(ChrW(13))
            If String.IsNullOrEmpty(sql_item) Then Continue For
            sqlcmd = New SQL(tbname, CStr(sqls.Count), "")
            sqlcmd.Content = sql_item
            sqls.Add(sqlcmd)
        Next

UPDATE_DATA:
        Return ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    ''' <summary>
    ''' Same three columns as for thuchi, applied to huythuchi and returned as one entry labelled
    ''' huythuchi.
    ''' </summary>
    Public Function Schema_a_huythuchi_add_chutaikhoan_chinhanh_manganhang_6_3_0_0() As String
        Dim sqls As New List(Of SQL)
        Dim sqlcmd As SQL = Nothing
        Dim tbname As String
        Dim sql_s As String = ""
        Dim sql_arr As String() = Nothing

        tbname = "huythuchi"
        If FlgIgnoreUpdatePrirenor Then
            GoTo UPDATE_DATA
        End If

        Dim elem As XElement
        Dim sql_item As String
        ' Unlike the thuchi script, this one has no foreign key check. When manganhang already
        ' exists, the ALTER COLUMN to INT NULL runs on every execution.
        elem = <s>
-- Thêm cột chutaikhoan, chinhanh và manganhang vào bảng huythuchi
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE UPPER(TABLE_NAME) = 'HUYTHUCHI' AND UPPER(COLUMN_NAME) = 'CHUTAIKHOAN')
	ALTER TABLE huythuchi ADD [chutaikhoan] NVARCHAR(250) NULL
ELSE
BEGIN
	
	ALTER TABLE huythuchi ALTER COLUMN [chutaikhoan] NVARCHAR(250) NULL
END

IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE UPPER(TABLE_NAME) = 'HUYTHUCHI' AND UPPER(COLUMN_NAME) = 'CHINHANH')
	ALTER TABLE huythuchi ADD [chinhanh] NVARCHAR(250) NULL
ELSE
BEGIN
	
	ALTER TABLE huythuchi ALTER COLUMN [chinhanh] NVARCHAR(250) NULL
END

IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE UPPER(TABLE_NAME) = 'HUYTHUCHI' AND UPPER(COLUMN_NAME) = 'MANGANHANG')
	ALTER TABLE huythuchi ADD [manganhang] INT NULL
ELSE
BEGIN
	
	ALTER TABLE huythuchi ALTER COLUMN [manganhang] INT NULL
END
		</s>
        sql_s = elem.Value
        sql_arr = sql_s.Split({"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each sql_item In sql_arr
            sql_item = sql_item.Trim(" "c).Trim(ChrW(10)).Trim(ChrW(13))
            If String.IsNullOrEmpty(sql_item) Then Continue For
            sqlcmd = New SQL(tbname, CStr(sqls.Count), "")
            sqlcmd.Content = sql_item
            sqls.Add(sqlcmd)
        Next

UPDATE_DATA:
        Return ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

    ''' <summary>
    ''' Adds or resizes diachidonvi on thuchi as NVARCHAR(500) NULL and then sets its description.
    ''' The {GO} yields two entries, "0" and "1".
    ''' </summary>
    Public Function Schema_a_thuchi_add_diachidonvi_6_3_0_0() As String
        Dim sqls As New List(Of SQL)
        Dim sqlcmd As SQL = Nothing
        Dim tbname As String
        Dim sql_s As String = ""
        Dim sql_arr As String() = Nothing

        tbname = "thuchi"
        If FlgIgnoreUpdatePrirenor Then
            GoTo UPDATE_DATA
        End If

        Dim elem As XElement
        Dim sql_item As String
        ' The closing tag sits right after END with no indentation, so the second piece ends in a
        ' line break that the line-feed and carriage-return trims remove. The description is
        ' written only when it is missing or its text differs, so a second run issues no property
        ' changes.
        elem = <s>
DECLARE @cmdcol NVARCHAR(MAX), @defval NVARCHAR(MAX)
DECLARE @colid INT = NULL

-- Thêm cột diachidonvi vào bảng thuchi
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE UPPER(TABLE_NAME) = 'THUCHI' AND UPPER(COLUMN_NAME) = 'DIACHIDONVI')
	ALTER TABLE thuchi ADD [diachidonvi] NVARCHAR(500) NULL
ELSE
BEGIN
	
	ALTER TABLE thuchi ALTER COLUMN [diachidonvi] NVARCHAR(500) NULL
END

{GO}
-- Tạo ExptendedProperties
DECLARE @exval NVARCHAR(MAX) = ''
SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'thuchi', N'COLUMN', N'diachidonvi'))
IF @exval IS NULL OR @exval &lt;&gt; N'Địa chỉ đơn vị'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'thuchi', N'COLUMN', N'diachidonvi'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Địa chỉ đơn vị' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'thuchi', @level2type=N'COLUMN',@level2name=N'diachidonvi'
END
</s>
        ' From here on, the splitting and wrapping steps match the other functions; only the
        ' script and tbname differ.
        sql_s = elem.Value
        sql_arr = sql_s.Split({"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each sql_item In sql_arr
            sql_item = sql_item.Trim(" "c).Trim(ChrW(10)).Trim(ChrW(13))
            If String.IsNullOrEmpty(sql_item) Then Continue For
            sqlcmd = New SQL(tbname, CStr(sqls.Count), "")
            sqlcmd.Content = sql_item
            sqls.Add(sqlcmd)
        Next

UPDATE_DATA:
        ' The returned JSON array lists pieces in script order, so whatever applies them sees the
        ' column change before the description.
        Return ModSolvoNix.JsonSerializeObject(sqls.ToArray)
    End Function

End Class

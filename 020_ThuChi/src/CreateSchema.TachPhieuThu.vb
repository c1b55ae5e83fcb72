' Builds rerunnable SQL Server change scripts for several tables, one public function per change,
' each returning the serialized array of LrSystemCore.SQL entries it built. Every function follows
' the same path: it writes a T-SQL script as an XML CDATA literal and reads it back as text
' through an XElement. It then splits the text on the "{GO}" marker, trims each piece, and wraps
' each non-empty piece in an entry tagged with the table name and its position. The shared
' FlgIgnoreUpdatePrirenor flag decides whether any script is produced at all. Each script checks
' the catalog or the data before changing it, so a second run against an updated database leaves
' it as it was.
Imports LrSystemCore

Partial Public Class CreateSchema
    ''' <summary>
    ''' Registers grid-column settings for dmnganhang in cauhinhcotdanhmuc and returns the string
    ''' that ModSolvoNix.JsonSerializeObject produces for the collected entries.
    ''' </summary>
    Public Function Schema_z_cauhinhcotdanhmuc_add_dmnganhang_6_3_0_0() As String
        ' Entries are collected in the order the pieces appear, and that order also sets the
        ' position numbers given below.
        Dim SQLList As New List(Of LrSystemCore.SQL)
        Dim partsql As LrSystemCore.SQL = Nothing
        Dim tablesch As String = ""
        Dim sqlcmdList As String() = Nothing
        ' This tag is stored in every entry built here; it names the table the script touches and
        ' is not used inside the SQL text.
        Dim tablename As String = "cauhinhcotdanhmuc"

        ' When FlgIgnoreUpdatePrirenor is set nothing is built, and an empty list is serialized.
        If Not FlgIgnoreUpdatePrirenor Then
            ' The CDATA literal keeps the quotes, brackets and line breaks of the T-SQL exactly as
            ' written, so no escaping is needed; reading .Value back turns it into an ordinary
            ' string.
            Dim sqlstr As XElement = New XElement("s")
            ' One check for any row with tablename 'dmnganhang' guards all four inserts, so if
            ' even one such row already exists none is inserted and missing siblings are not
            ' added. The rows give display order 1, 2 and 3 to manganhang, tennganhang and
            ' viettat, while the thuchi row is inserted with mvisible 0 and no display index.
            sqlstr.Add(<![CDATA[
-- Thêm cột dmnganhang vào bảng cauhinhcotdanhmuc
IF NOT EXISTS (SELECT TOP 1 1 FROM cauhinhcotdanhmuc WHERE tablename = 'dmnganhang')
BEGIN
	INSERT [dbo].[cauhinhcotdanhmuc] ([tablename], [columnname], [mwidth], [mheadertext], [mvisible], [mdisplayindex], [mtextalign], [mfont], [mreadonly], [mdatasource], [mdisplaymember], [mvaluemember], [mtooltiptext], [midentity], [mautoresizemode], [mnotnull], [mupdatesource], [mupdatefield], [mfillcolumn], [mnhapfont], [mnhapmau], [mfrozen], [mkieunhap], [ct], [storedsinhma], [mformatstring]) VALUES (N'dmnganhang', N'manganhang', CAST(100 AS Decimal(18, 0)), N'Mã', 1, 1, NULL, NULL, 1, NULL, NULL, NULL, N'Mã ngân hàng', 1, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL)
	INSERT [dbo].[cauhinhcotdanhmuc] ([tablename], [columnname], [mwidth], [mheadertext], [mvisible], [mdisplayindex], [mtextalign], [mfont], [mreadonly], [mdatasource], [mdisplaymember], [mvaluemember], [mtooltiptext], [midentity], [mautoresizemode], [mnotnull], [mupdatesource], [mupdatefield], [mfillcolumn], [mnhapfont], [mnhapmau], [mfrozen], [mkieunhap], [ct], [storedsinhma], [mformatstring]) VALUES (N'dmnganhang', N'tennganhang', CAST(250 AS Decimal(18, 0)), N'Tên ngân hàng', 1, 2, NULL, NULL, NULL, NULL, NULL, NULL, N'Tên ngân hàng', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL)
	INSERT [dbo].[cauhinhcotdanhmuc] ([tablename], [columnname], [mwidth], [mheadertext], [mvisible], [mdisplayindex], [mtextalign], [mfont], [mreadonly], [mdatasource], [mdisplaymember], [mvaluemember], [mtooltiptext], [midentity], [mautoresizemode], [mnotnull], [mupdatesource], [mupdatefield], [mfillcolumn], [mnhapfont], [mnhapmau], [mfrozen], [mkieunhap], [ct], [storedsinhma], [mformatstring]) VALUES (N'dmnganhang', N'thuchi', NULL, NULL, 0, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL)
	INSERT [dbo].[cauhinhcotdanhmuc] ([tablename], [columnname], [mwidth], [mheadertext], [mvisible], [mdisplayindex], [mtextalign], [mfont], [mreadonly], [mdatasource], [mdisplaymember], [mvaluemember], [mtooltiptext], [midentity], [mautoresizemode], [mnotnull], [mupdatesource], [mupdatefield], [mfillcolumn], [mnhapfont], [mnhapmau], [mfrozen], [mkieunhap], [ct], [storedsinhma], [mformatstring]) VALUES (N'dmnganhang', N'viettat', CAST(150 AS Decimal(18, 0)), N'Viết tắt', 1, 3, NULL, NULL, NULL, NULL, NULL, NULL, N'Viết tắt', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL)
END
		]]>.Value)
            tablesch = sqlstr.Value
            ' The script contains no "{GO}" marker, so Split returns the whole script as a single
            ' piece; RemoveEmptyEntries drops the empty strings that adjacent or trailing markers
            ' would create.
            sqlcmdList = tablesch.Split({"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each sqlcmd As String In sqlcmdList
                ' Spaces are trimmed first, then line feeds, then carriage returns, each pass only
                ' at the two ends. Example: "\r\n  X \n" becomes "\n  X ", because the leading LF
                ' is exposed only after the CR pass has already run. Tabs are none of these, so
                ' the tabs before the closing CDATA stay in the text.
                sqlcmd = sqlcmd.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                ' A piece made only of spaces, LF and CR becomes empty here and is skipped without
                ' using a position number.
                If String.IsNullOrEmpty(sqlcmd) Then Continue For
                ' CStr(SQLList.Count) is read before the Add, so the first entry gets "0", the
                ' second "1", and skipped pieces leave no gaps.
                partsql = New LrSystemCore.SQL(tablename, CStr(SQLList.Count), "")
                partsql.Content = sqlcmd
                SQLList.Add(partsql)
            Next
        End If
        Return ModSolvoNix.JsonSerializeObject(SQLList.ToArray)
    End Function

    ''' <summary>
    ''' Ensures that dmquyentc.makksd exists as NVARCHAR(500) NULL.
    ''' </summary>
    Public Function Schema_z_dmquyentc_add_makksd_6_3_0_0() As String
        Dim SQLList As New List(Of LrSystemCore.SQL)
        Dim partsql As LrSystemCore.SQL = Nothing
        Dim tablesch As String = ""
        Dim sqlcmdList As String() = Nothing
        Dim tablename As String = "dmquyentc"

        If Not FlgIgnoreUpdatePrirenor Then
            Dim sqlstr As XElement = New XElement("s")
            ' The existence test uses INFORMATION_SCHEMA.COLUMNS with LOWER on the stored names,
            ' so it matches regardless of letter case in the catalog. An existing column is still
            ' altered, which forces the stated type and nullability onto it; SQL Server rejects
            ' that ALTER if stored values are longer than 500 characters.
            sqlstr.Add(<![CDATA[
-- Thêm cột makksd vào bảng dmquyentc
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'dmquyentc' AND LOWER(COLUMN_NAME) = 'makksd')
	ALTER TABLE dmquyentc ADD [makksd] NVARCHAR(500) NULL
ELSE
BEGIN
	ALTER TABLE dmquyentc ALTER COLUMN [makksd] NVARCHAR(500) NULL
END
		]]>.Value)
            tablesch = sqlstr.Value
            sqlcmdList = tablesch.Split({"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each sqlcmd As String In sqlcmdList
                sqlcmd = sqlcmd.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(sqlcmd) Then Continue For
                ' With a single piece, the entry from this function carries tablename dmquyentc
                ' and position "0".
                partsql = New LrSystemCore.SQL(tablename, CStr(SQLList.Count), "")
                partsql.Content = sqlcmd
                SQLList.Add(partsql)
            Next
        End If
        Return ModSolvoNix.JsonSerializeObject(SQLList.ToArray)
    End Function

    ''' <summary>
    ''' Adds two comma-separated list columns to tltachphieuthu and sets their MS_Description
    ''' extended properties.
    ''' </summary>
    Public Function Schema_z_tltachphieuthu_add_maquyenloi_matuyendangky_6_3_0_0() As String
        Dim SQLList As New List(Of LrSystemCore.SQL)
        Dim partsql As LrSystemCore.SQL = Nothing
        Dim tablesch As String = ""
        Dim sqlcmdList As String() = Nothing
        Dim tablename As String = "tltachphieuthu"

        If Not FlgIgnoreUpdatePrirenor Then
            Dim sqlstr As XElement = New XElement("s")
            ' Both columns are NVARCHAR(MAX) NULL, and each has its own add-or-alter block. For
            ' each description the current MS_Description is read through fn_listextendedproperty,
            ' and the subquery yields NULL when none exists. It is replaced only when it is
            ' missing or different, and the old one is dropped first, and only if present, because
            ' sp_addextendedproperty fails on an existing property and sp_dropextendedproperty
            ' fails on a missing one. A rerun with matching text changes nothing, and @exval is
            ' declared once and reused for the second column.
            sqlstr.Add(<![CDATA[
-- Thêm cột mquyenloi và matuyendangky  vào bảng tltachphieuthu
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'tltachphieuthu' AND LOWER(COLUMN_NAME) = 'maquyenloi')
	ALTER TABLE tltachphieuthu ADD [maquyenloi] NVARCHAR(MAX) NULL
ELSE
BEGIN
	ALTER TABLE tltachphieuthu ALTER COLUMN [maquyenloi] NVARCHAR(MAX) NULL
END

IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'tltachphieuthu' AND LOWER(COLUMN_NAME) = 'matuyendangky')
	ALTER TABLE tltachphieuthu ADD [matuyendangky] NVARCHAR(MAX) NULL
ELSE
BEGIN
	ALTER TABLE tltachphieuthu ALTER COLUMN [matuyendangky] NVARCHAR(MAX) NULL
END

-- Tạo ExtendProperties
DECLARE @exval NVARCHAR(MAX) = ''

SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'tltachphieuthu', N'COLUMN', N'maquyenloi'))
IF @exval IS NULL OR @exval <> N'maql của thẻ cách nhau bằng dấu phẩy (NULL lấy tất cả)'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'tltachphieuthu', N'COLUMN', N'maquyenloi'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'maql của thẻ cách nhau bằng dấu phẩy (NULL lấy tất cả)' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'tltachphieuthu', @level2type=N'COLUMN',@level2name=N'maquyenloi'
END

SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'tltachphieuthu', N'COLUMN', N'matuyendangky'))
IF @exval IS NULL OR @exval <> N'matuyendangky của tuyến đăng kí cách nhau bằng dấu phẩy (NULL lấy tất cả)'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'tltachphieuthu', N'COLUMN', N'matuyendangky'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'matuyendangky của tuyến đăng kí cách nhau bằng dấu phẩy (NULL lấy tất cả)' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'tltachphieuthu', @level2type=N'COLUMN',@level2name=N'matuyendangky'
END
		]]>.Value)
            tablesch = sqlstr.Value
            sqlcmdList = tablesch.Split({"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each sqlcmd As String In sqlcmdList
                sqlcmd = sqlcmd.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(sqlcmd) Then Continue For
                partsql = New LrSystemCore.SQL(tablename, CStr(SQLList.Count), "")
                partsql.Content = sqlcmd
                SQLList.Add(partsql)
            Next
        End If
        ' Both columns and both descriptions end up in one entry at position "0", because the
        ' script holds no "{GO}" marker.
        Return ModSolvoNix.JsonSerializeObject(SQLList.ToArray)
    End Function

    ''' <summary>
    ''' Adds makk and makkthu to tltachphieuthu and sets their descriptions.
    ''' </summary>
    Public Function Schema_z_tltachphieuthu_add_makk_makkthu_6_3_0_0() As String
        Dim SQLList As New List(Of LrSystemCore.SQL)
        Dim partsql As LrSystemCore.SQL = Nothing
        Dim tablesch As String = ""
        Dim sqlcmdList As String() = Nothing
        Dim tablename As String = "tltachphieuthu"

        If Not FlgIgnoreUpdatePrirenor Then
            Dim sqlstr As XElement = New XElement("s")
            ' makk is NVARCHAR(MAX) and makkthu is INT; the ALTER branch converts an existing
            ' makkthu to INT, which fails if any stored value cannot convert. The property value
            ' is a sql_variant, so it is converted to NVARCHAR(4000) before the <> comparison with
            ' the wanted text.
            sqlstr.Add(<![CDATA[
-- Thêm cột makk và makkthu vào bảng tltachphieuthu
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'tltachphieuthu' AND LOWER(COLUMN_NAME) = 'makk')
	ALTER TABLE tltachphieuthu ADD [makk] NVARCHAR(MAX) NULL
ELSE
BEGIN
	ALTER TABLE tltachphieuthu ALTER COLUMN [makk] NVARCHAR(MAX) NULL
END

IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'tltachphieuthu' AND LOWER(COLUMN_NAME) = 'makkthu')
	ALTER TABLE tltachphieuthu ADD [makkthu] INT NULL
ELSE
BEGIN
	ALTER TABLE tltachphieuthu ALTER COLUMN [makkthu] INT NULL
END


-- Tạo ExtendProperties
DECLARE @exval NVARCHAR(MAX) = ''

SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'tltachphieuthu', N'COLUMN', N'makk'))
IF @exval IS NULL OR @exval <> N'makk của khoa kê chi phí cách nhau bằng dấu phẩy'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'tltachphieuthu', N'COLUMN', N'makk'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'makk của khoa kê chi phí cách nhau bằng dấu phẩy' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'tltachphieuthu', @level2type=N'COLUMN',@level2name=N'makk'
END

SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'tltachphieuthu', N'COLUMN', N'makkthu'))
IF @exval IS NULL OR @exval <> N'makk của khoa lập phiếu thu cách nhau bằng dấu phẩy'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'tltachphieuthu', N'COLUMN', N'makkthu'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'makk của khoa lập phiếu thu cách nhau bằng dấu phẩy' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'tltachphieuthu', @level2type=N'COLUMN',@level2name=N'makkthu'
END
		]]>.Value)
            tablesch = sqlstr.Value
            sqlcmdList = tablesch.Split({"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each sqlcmd As String In sqlcmdList
                sqlcmd = sqlcmd.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(sqlcmd) Then Continue For
                partsql = New LrSystemCore.SQL(tablename, CStr(SQLList.Count), "")
                partsql.Content = sqlcmd
                SQLList.Add(partsql)
            Next
        End If
        Return ModSolvoNix.JsonSerializeObject(SQLList.ToArray)
    End Function

    ''' <summary>
    ''' Adds the sdInChiDinhCLSTrenCsThuTien system setting to thietlaphethong, seeded from an older
    ''' setting.
    ''' </summary>
    Public Function Schema_z_thietlaphethong_add_sdInChiDinhCLSTrenCsThuTien_6_3_0_0() As String
        Dim SQLList As New List(Of LrSystemCore.SQL)
        Dim partsql As LrSystemCore.SQL = Nothing
        Dim tablesch As String = ""
        Dim sqlcmdList As String() = Nothing
        Dim tablename As String = "thietlaphethong"

        If Not FlgIgnoreUpdatePrirenor Then
            Dim sqlstr As XElement = New XElement("s")
            ' The row is inserted only when no row with this mathietlap exists, so an existing
            ' value is never overwritten. Its giatri is copied from the
            ' bSdInChiDinhCLSTrenCsThuTien row; when that row is missing or its giatri is NULL,
            ' ISNULL supplies 0, which is stored as '0' in the NVARCHAR(50) variable. Example: an
            ' old giatri of '1' gives the new row '1'. The row gets an = 1 and nhom 'Thu chi', and
            ' its mota lists values 0, 1 and 2.
            sqlstr.Add(<![CDATA[
-- Thêm thiết lập sdInChiDinhCLSTrenCsThuTien vào bảng thietlaphethong
IF NOT EXISTS (SELECT TOP 1 1 FROM thietlaphethong WHERE mathietlap = 'sdInChiDinhCLSTrenCsThuTien')
BEGIN
	DECLARE @giatritlold NVARCHAR(50) = ISNULL((
        SELECT TOP 1 giatri
        FROM thietlaphethong
        WHERE mathietlap = 'bSdInChiDinhCLSTrenCsThuTien'
    ), 0)
    INSERT INTO thietlaphethong (mathietlap, tenthietlap, mota, giatri, an, nhom)
    VALUES('sdInChiDinhCLSTrenCsThuTien'
        , N'Sử dụng chức năng in chỉ định CLS trên cửa sổ thu tiền'
        , N'0: Không sử dụng (Mặc định); 1: Cho phép in chỉ định CLS trên cửa sổ thu tiền; 2: Gọi cửa sổ in chỉ định CLS để in'
        , @giatritlold
        , 1
        , N'Thu chi'
    )
END
		]]>.Value)
            tablesch = sqlstr.Value
            sqlcmdList = tablesch.Split({"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each sqlcmd As String In sqlcmdList
                sqlcmd = sqlcmd.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(sqlcmd) Then Continue For
                partsql = New LrSystemCore.SQL(tablename, CStr(SQLList.Count), "")
                partsql.Content = sqlcmd
                SQLList.Add(partsql)
            Next
        End If
        ' The array holds the single insert script tagged thietlaphethong, or nothing when the
        ' flag is set.
        Return ModSolvoNix.JsonSerializeObject(SQLList.ToArray)
    End Function

    ''' <summary>
    ''' Ensures that thuchi.hotrongheo is BIT NOT NULL with a default of 0.
    ''' </summary>
    Public Function Schema_z_thuchi_hotrongheo_6_3_0_0() As String
        Dim SQLList As New List(Of LrSystemCore.SQL)
        Dim partsql As LrSystemCore.SQL = Nothing
        Dim tablesch As String = ""
        Dim sqlcmdList As String() = Nothing
        Dim tablename As String = "thuchi"

        If Not FlgIgnoreUpdatePrirenor Then
            Dim sqlstr As XElement = New XElement("s")
            ' A missing column is added NOT NULL with DEFAULT((0)), so existing rows receive 0.
            ' Otherwise the column's default constraint is looked up in sys.default_constraints.
            ' @cmdcol starts as '', and a SELECT that finds no rows leaves it unchanged, so a
            ' column with no default passes the IS NOT NULL test and gets DF_thuchi_hotrongheo
            ' without any DROP. A default other than exactly '((0))', for example '((1))', is
            ' dropped by name and replaced, while '((0))' is kept. NULLs are set to 0 first so the
            ' final ALTER to NOT NULL does not fail on existing rows.
            sqlstr.Add(<![CDATA[
-- Tạo DefaultValue cho cột hotrongheo trên bảng thuchi
DECLARE @cmdcol NVARCHAR(MAX) = '', @colid INT = NULL, @defval NVARCHAR(MAX) = NULL
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'thuchi' AND LOWER(COLUMN_NAME) = 'hotrongheo')
	ALTER TABLE thuchi ADD [hotrongheo] BIT NOT NULL DEFAULT((0))
ELSE
BEGIN

	SET @colid = (SELECT column_id FROM sys.columns WHERE OBJECT_ID = OBJECT_ID('thuchi') AND NAME = 'hotrongheo')
	SELECT @cmdcol = d.name
		, @defval = d.definition
	FROM sys.columns AS c
		JOIN sys.default_constraints AS d ON d.parent_object_id = c.[object_id] AND d.parent_column_id = c.column_id
	WHERE c.name = 'hotrongheo' AND c.[object_id] = OBJECT_ID('thuchi')
	IF @cmdcol IS NOT NULL AND ISNULL(@defval, '') <> '((0))'
	BEGIN
        IF ISNULL(@cmdcol, '') <> ''
        BEGIN
            SET @cmdcol = 'ALTER TABLE thuchi DROP CONSTRAINT ' + @cmdcol
		    EXEC (@cmdcol)
        END
		SET @cmdcol = 'UPDATE thuchi SET hotrongheo = ''0'' WHERE hotrongheo IS NULL'
		EXEC (@cmdcol)
		ALTER TABLE thuchi ADD CONSTRAINT DF_thuchi_hotrongheo DEFAULT ((0)) FOR [hotrongheo]
	END
	EXEC ('UPDATE thuchi SET hotrongheo = 0 WHERE hotrongheo IS NULL')
	ALTER TABLE thuchi ALTER COLUMN [hotrongheo] BIT NOT NULL
END
		]]>.Value)
            tablesch = sqlstr.Value
            sqlcmdList = tablesch.Split({"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each sqlcmd As String In sqlcmdList
                sqlcmd = sqlcmd.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(sqlcmd) Then Continue For
                partsql = New LrSystemCore.SQL(tablename, CStr(SQLList.Count), "")
                partsql.Content = sqlcmd
                SQLList.Add(partsql)
            Next
        End If
        ' Entries are tagged thuchi and serialized the same way as in the other functions.
        Return ModSolvoNix.JsonSerializeObject(SQLList.ToArray)
    End Function

    ''' <summary>
    ''' Applies the same default and NOT NULL sequence to thuchi.chihoanung.
    ''' </summary>
    Public Function Schema_z_thuchi_chihoanung_6_3_0_0() As String
        Dim SQLList As New List(Of LrSystemCore.SQL)
        Dim partsql As LrSystemCore.SQL = Nothing
        Dim tablesch As String = ""
        Dim sqlcmdList As String() = Nothing
        Dim tablename As String = "thuchi"

        If Not FlgIgnoreUpdatePrirenor Then
            Dim sqlstr As XElement = New XElement("s")
            ' The DROP CONSTRAINT is built as a string and run with EXEC because the constraint
            ' name is known only at run time. The quoted '0' in the first dynamic UPDATE converts
            ' to bit 0. ADD CONSTRAINT uses the fixed name DF_thuchi_chihoanung, so it fails if
            ' another object in the schema already has that name, unless that object is the
            ' default just dropped from this column.
            sqlstr.Add(<![CDATA[
-- Tạo DefaultValue cho cột hotrongheo trên bảng thuchi
DECLARE @cmdcol NVARCHAR(MAX) = '', @colid INT = NULL, @defval NVARCHAR(MAX) = NULL
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'thuchi' AND LOWER(COLUMN_NAME) = 'chihoanung')
	ALTER TABLE thuchi ADD [chihoanung] BIT NOT NULL DEFAULT((0))
ELSE
BEGIN
	
	SET @colid = (SELECT column_id FROM sys.columns WHERE OBJECT_ID = OBJECT_ID('thuchi') AND NAME = 'chihoanung')
	SELECT @cmdcol = d.name
		, @defval = d.definition
	FROM sys.columns AS c
		JOIN sys.default_constraints AS d ON d.parent_object_id = c.[object_id] AND d.parent_column_id = c.column_id
	WHERE c.name = 'chihoanung' AND c.[object_id] = OBJECT_ID('thuchi')
	IF @cmdcol IS NOT NULL AND ISNULL(@defval, '') <> '((0))'
	BEGIN
		IF ISNULL(@cmdcol, '') <> ''
		BEGIN
			SET @cmdcol = 'ALTER TABLE thuchi DROP CONSTRAINT ' + @cmdcol
			EXEC (@cmdcol)
		END
		SET @cmdcol = 'UPDATE thuchi SET chihoanung = ''0'' WHERE chihoanung IS NULL'
		EXEC (@cmdcol)
		ALTER TABLE thuchi ADD CONSTRAINT DF_thuchi_chihoanung DEFAULT ((0)) FOR [chihoanung]
	END
	EXEC ('UPDATE thuchi SET chihoanung = 0 WHERE chihoanung IS NULL')
	ALTER TABLE thuchi ALTER COLUMN [chihoanung] BIT NOT NULL
END

		]]>.Value)
            tablesch = sqlstr.Value
            sqlcmdList = tablesch.Split({"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each sqlcmd As String In sqlcmdList
                sqlcmd = sqlcmd.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(sqlcmd) Then Continue For
                partsql = New LrSystemCore.SQL(tablename, CStr(SQLList.Count), "")
                partsql.Content = sqlcmd
                SQLList.Add(partsql)
            Next
        End If
        Return ModSolvoNix.JsonSerializeObject(SQLList.ToArray)
    End Function

    ''' <summary>
    ''' Adds thuchi.diemtich as INT NULL with a description.
    ''' </summary>
    Public Function Schema_z_thuchi_diemtich_6_3_0_0() As String
        Dim SQLList As New List(Of LrSystemCore.SQL)
        Dim partsql As LrSystemCore.SQL = Nothing
        Dim tablesch As String = ""
        Dim sqlcmdList As String() = Nothing
        Dim tablename As String = "thuchi"

        If Not FlgIgnoreUpdatePrirenor Then
            Dim sqlstr As XElement = New XElement("s")
            ' An existing diemtich is altered to INT NULL, so a column that was NOT NULL becomes
            ' nullable. The description uses the same read, compare, drop-if-present and add steps
            ' as the tltachphieuthu scripts, so a rerun leaves matching text untouched.
            sqlstr.Add(<![CDATA[
-- Thêm cột diemtich vào bảng thuchi
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'thuchi' AND LOWER(COLUMN_NAME) = 'diemtich')
	ALTER TABLE thuchi ADD [diemtich] INT NULL
ELSE
BEGIN
	ALTER TABLE thuchi ALTER COLUMN [diemtich] INT NULL
END

-- Thêm ExtendProperties
DECLARE @exval NVARCHAR(MAX) = ''
SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'thuchi', N'COLUMN', N'diemtich'))
IF @exval IS NULL OR @exval <> N'Số điểm tích điểm được sử dụng'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'thuchi', N'COLUMN', N'diemtich'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Số điểm tích điểm được sử dụng' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'thuchi', @level2type=N'COLUMN',@level2name=N'diemtich'
END
		]]>.Value)
            tablesch = sqlstr.Value
            sqlcmdList = tablesch.Split({"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each sqlcmd As String In sqlcmdList
                sqlcmd = sqlcmd.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
                If String.IsNullOrEmpty(sqlcmd) Then Continue For
                partsql = New LrSystemCore.SQL(tablename, CStr(SQLList.Count), "")
                partsql.Content = sqlcmd
                SQLList.Add(partsql)
            Next
        End If
        ' Returns one entry tagged thuchi at position "0", or an empty array when
        ' FlgIgnoreUpdatePrirenor is set.
        Return ModSolvoNix.JsonSerializeObject(SQLList.ToArray)
    End Function

End Class

' Builds the SQL Server upgrade scripts for schema step 6_3_0_0. They cover several changes:
' nullable point and voucher amount columns, with their MS_Description texts, on thuchi and
' huythuchi; the voucherct table; dropping two foreign keys from huythuchivoucher; and three
' template rows in kyso_mauphieu. Every function follows the same path. If FlgIgnoreUpdateGiap is
' set, it returns an empty JSON array. Otherwise it splits the text of an XML literal on {GO}
' markers, trims each piece, wraps it in an SQL object carrying the table name and list position,
' and serializes the list. Each script tests the database before it changes anything.
Imports LrSystemCore
Partial Public Class CreateSchema
    ''' <summary>
    ''' Adds huythuchi.diemtich as INT NULL, or re-types an existing column to INT NULL, and then
    ''' sets its MS_Description.
    ''' </summary>
    Function Schema_z_huythuchi_diemtich_6_3_0_0() As String
        Dim rsSQls As New List(Of SQL)
        Dim rsSQL As SQL = Nothing
        Dim strContent As String = ""
        Dim tempSQLs As String() = Nothing
        Dim strTableName As String = "huythuchi"

        ' With the flag set, no SQL is generated, but the caller still receives the serialized
        ' form of an empty array instead of Nothing.
        If FlgIgnoreUpdateGiap Then Return ModSolvoNix.JsonSerializeObject(rsSQls.ToArray())

        ' Inside the XML literal the operator must stay escaped as &lt;&gt;; .Value turns it back
        ' into the T-SQL operator <>. If the column already exists, ALTER COLUMN forces it back to
        ' INT NULL, so every run ends on the same definition. The description is dropped only when
        ' it is present and differs, because sp_addextendedproperty fails if the property already
        ' exists.
        Dim xmlResult = <s>
-- Thêm cột diemtich vào bảng huythuchi
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'huythuchi' AND LOWER(COLUMN_NAME) = 'diemtich')
	ALTER TABLE huythuchi ADD [diemtich] INT NULL
ELSE
BEGIN
	ALTER TABLE huythuchi ALTER COLUMN [diemtich] INT NULL
END

-- Thêm ExtendProperties
DECLARE @exval NVARCHAR(MAX) = ''
SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'huythuchi', N'COLUMN', N'diemtich'))
IF @exval IS NULL OR @exval &lt;&gt; N'Số điểm tích điểm được sử dụng'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'huythuchi', N'COLUMN', N'diemtich'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Số điểm tích điểm được sử dụng' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'huythuchi', @level2type=N'COLUMN',@level2name=N'diemtich'
END
		</s>.Value

        ' The .Value of the literal is plain text with the escaped operator already decoded, so
        ' strContent holds runnable T-SQL.
        strContent = xmlResult

        ' The literal contains no {GO} marker, so the split returns the whole script as one piece
        ' and the result is a one-element array. Putting {GO} inside the literal is how a script
        ' would be cut into several SQL objects.
        tempSQLs = strContent.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

        For Each strCT In tempSQLs
            ' Trims spaces, then line feeds, then carriage returns, one character at a time from
            ' both ends. A tab, such as the indentation before the closing tag, is not removed by
            ' any of the three calls.
            strCT = strCT.Trim(" "c).Trim(vbLf).Trim(vbCr)
            ' RemoveEmptyEntries only drops pieces that are already empty. This check also skips
            ' pieces that become empty after trimming, such as a bare line break between two
            ' markers, and such a piece takes no position number.
            If String.IsNullOrEmpty(strCT) Then Continue For

            ' rsSQls.Count is read before Add, so positions run 0, 1, 2 in the order the pieces
            ' appear. The single piece here gets 0.
            rsSQL = New SQL(strTableName, rsSQls.Count, "")
            rsSQL.Content = strCT

            rsSQls.Add(rsSQL)
        Next

        Return ModSolvoNix.JsonSerializeObject(rsSQls.ToArray())
    End Function

    ''' <summary>
    ''' The method name says tiendiemtich, but the column this script checks, adds and describes is
    ''' spelled tientichdiem, as DECIMAL(18,5) NULL on thuchi.
    ''' </summary>
    Function Schema_z_thuchi_tiendiemtich_6_3_0_0() As String
        Dim rsSQls As New List(Of SQL)
        Dim rsSQL As SQL = Nothing
        Dim strContent As String = ""
        Dim tempSQLs As String() = Nothing
        Dim strTableName As String = "thuchi"

        If FlgIgnoreUpdateGiap Then Return ModSolvoNix.JsonSerializeObject(rsSQls.ToArray())

        ' LOWER on both names keeps the existence check case-insensitive even under a
        ' case-sensitive collation. On an existing column, ALTER COLUMN converts the stored values
        ' to DECIMAL(18,5) and raises an error if any value cannot be converted.
        Dim xmlResult = <s>
-- Thêm cột tiendiemtich vào bảng thuchi
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'thuchi' AND LOWER(COLUMN_NAME) = 'tientichdiem')
	ALTER TABLE thuchi ADD [tientichdiem] DECIMAL(18,5) NULL
ELSE
BEGIN
	ALTER TABLE thuchi ALTER COLUMN [tientichdiem] DECIMAL(18,5) NULL
END

-- Thêm ExtendProperties
DECLARE @exval NVARCHAR(MAX) = ''

SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'thuchi', N'COLUMN', N'tientichdiem'))
IF @exval IS NULL OR @exval &lt;&gt; N'Số tiền giảm sử dụng tích điểm'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'thuchi', N'COLUMN', N'tientichdiem'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Số tiền giảm sử dụng tích điểm' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'thuchi', @level2type=N'COLUMN',@level2name=N'tientichdiem'
END
		</s>.Value

        strContent = xmlResult

        tempSQLs = strContent.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

        For Each strCT In tempSQLs
            strCT = strCT.Trim(" "c).Trim(vbLf).Trim(vbCr)
            If String.IsNullOrEmpty(strCT) Then Continue For

            rsSQL = New SQL(strTableName, rsSQls.Count, "")
            rsSQL.Content = strCT

            rsSQls.Add(rsSQL)
        Next

        Return ModSolvoNix.JsonSerializeObject(rsSQls.ToArray())
    End Function

    ''' <summary>
    ''' Gives huythuchi the same tientichdiem column, type and description text as the thuchi
    ''' script, so a change to one script should be copied to the other to keep the two tables
    ''' matching.
    ''' </summary>
    Function Schema_z_huythuchi_tiendiemtich_6_3_0_0() As String
        Dim rsSQls As New List(Of SQL)
        Dim rsSQL As SQL = Nothing
        Dim strContent As String = ""
        Dim tempSQLs As String() = Nothing
        Dim strTableName As String = "huythuchi"

        If FlgIgnoreUpdateGiap Then Return ModSolvoNix.JsonSerializeObject(rsSQls.ToArray())

        ' fn_listextendedproperty returns no row when the column has no description, so the
        ' subquery leaves @exval NULL rather than the '' it was declared with. That NULL is why
        ' the IF tests IS NULL separately from the <> comparison.
        Dim xmlResult = <s>
-- Thêm cột tiendiemtich vào bảng huythuchi
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'huythuchi' AND LOWER(COLUMN_NAME) = 'tientichdiem')
	ALTER TABLE huythuchi ADD [tientichdiem] DECIMAL(18,5) NULL
ELSE
BEGIN
	ALTER TABLE huythuchi ALTER COLUMN [tientichdiem] DECIMAL(18,5) NULL
END

-- Thêm ExtendProperties
DECLARE @exval NVARCHAR(MAX) = ''

SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'huythuchi', N'COLUMN', N'tientichdiem'))
IF @exval IS NULL OR @exval &lt;&gt; N'Số tiền giảm sử dụng tích điểm'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'huythuchi', N'COLUMN', N'tientichdiem'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Số tiền giảm sử dụng tích điểm' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'huythuchi', @level2type=N'COLUMN',@level2name=N'tientichdiem'
END
		</s>.Value

        strContent = xmlResult

        tempSQLs = strContent.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

        For Each strCT In tempSQLs
            strCT = strCT.Trim(" "c).Trim(vbLf).Trim(vbCr)
            If String.IsNullOrEmpty(strCT) Then Continue For

            rsSQL = New SQL(strTableName, rsSQls.Count, "")
            rsSQL.Content = strCT

            rsSQls.Add(rsSQL)
        Next

        Return ModSolvoNix.JsonSerializeObject(rsSQls.ToArray())
    End Function

    ''' <summary>
    ''' Adds or re-types thuchi.tienvoucher as DECIMAL(18,5) NULL and sets its description.
    ''' </summary>
    Function Schema_z_thuchi_tienvoucher_6_3_0_0() As String
        Dim rsSQls As New List(Of SQL)
        Dim rsSQL As SQL = Nothing
        Dim strContent As String = ""
        Dim tempSQLs As String() = Nothing
        Dim strTableName As String = "thuchi"

        If FlgIgnoreUpdateGiap Then Return ModSolvoNix.JsonSerializeObject(rsSQls.ToArray())

        ' The description comparison uses the database's default collation. Under a
        ' case-insensitive collation, an existing text that differs only in letter case counts as
        ' equal and is left as it is.
        Dim xmlResult = <s>
-- Thêm cột tienvoucher vào bảng thuchi
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'thuchi' AND LOWER(COLUMN_NAME) = 'tienvoucher')
	ALTER TABLE thuchi ADD [tienvoucher] DECIMAL(18,5) NULL
ELSE
BEGIN
	ALTER TABLE thuchi ALTER COLUMN [tienvoucher] DECIMAL(18,5) NULL
END

-- Thêm ExtendProperties
DECLARE @exval NVARCHAR(MAX) = ''

SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'thuchi', N'COLUMN', N'tienvoucher'))
IF @exval IS NULL OR @exval &lt;&gt; N'Tiền Voucher được giảm trừ trên phiếu'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'thuchi', N'COLUMN', N'tienvoucher'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Tiền Voucher được giảm trừ trên phiếu' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'thuchi', @level2type=N'COLUMN',@level2name=N'tienvoucher'
END
		</s>.Value

        strContent = xmlResult

        tempSQLs = strContent.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

        For Each strCT In tempSQLs
            strCT = strCT.Trim(" "c).Trim(vbLf).Trim(vbCr)
            If String.IsNullOrEmpty(strCT) Then Continue For

            rsSQL = New SQL(strTableName, rsSQls.Count, "")
            rsSQL.Content = strCT

            rsSQls.Add(rsSQL)
        Next

        Return ModSolvoNix.JsonSerializeObject(rsSQls.ToArray())
    End Function

    ''' <summary>
    ''' Mirrors the thuchi tienvoucher script on huythuchi, with the same type and description.
    ''' </summary>
    Function Schema_z_huythuchi_tienvoucher_6_3_0_0() As String
        Dim rsSQls As New List(Of SQL)
        Dim rsSQL As SQL = Nothing
        Dim strContent As String = ""
        Dim tempSQLs As String() = Nothing
        Dim strTableName As String = "huythuchi"

        If FlgIgnoreUpdateGiap Then Return ModSolvoNix.JsonSerializeObject(rsSQls.ToArray())

        Dim xmlResult = <s>
-- Thêm cột tienvoucher vào bảng huythuchi
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'huythuchi' AND LOWER(COLUMN_NAME) = 'tienvoucher')
	ALTER TABLE huythuchi ADD [tienvoucher] DECIMAL(18,5) NULL
ELSE
BEGIN
	ALTER TABLE huythuchi ALTER COLUMN [tienvoucher] DECIMAL(18,5) NULL
END

-- Thêm ExtendProperties
DECLARE @exval NVARCHAR(MAX) = ''

SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'huythuchi', N'COLUMN', N'tienvoucher'))
IF @exval IS NULL OR @exval &lt;&gt; N'Tiền Voucher được giảm trừ trên phiếu'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'huythuchi', N'COLUMN', N'tienvoucher'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Tiền Voucher được giảm trừ trên phiếu' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'huythuchi', @level2type=N'COLUMN',@level2name=N'tienvoucher'
END
		</s>.Value

        strContent = xmlResult

        tempSQLs = strContent.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

        For Each strCT In tempSQLs
            strCT = strCT.Trim(" "c).Trim(vbLf).Trim(vbCr)
            If String.IsNullOrEmpty(strCT) Then Continue For

            rsSQL = New SQL(strTableName, rsSQls.Count, "")
            rsSQL.Content = strCT

            rsSQls.Add(rsSQL)
        Next

        Return ModSolvoNix.JsonSerializeObject(rsSQls.ToArray())
    End Function

    ''' <summary>
    ''' Creates the voucherct table with ID, mavoucher and sotien, but only when no table of that
    ''' name exists.
    ''' </summary>
    Function Schema_z_voucherct_6_3_0_0() As String
        Dim rsSQls As New List(Of SQL)
        Dim rsSQL As SQL = Nothing
        Dim strContent As String = ""
        Dim tempSQLs As String() = Nothing
        Dim strTableName As String = "voucherct"

        If FlgIgnoreUpdateGiap Then Return ModSolvoNix.JsonSerializeObject(rsSQls.ToArray())

        ' The check looks only for the name in sys.tables, in any schema, so an existing voucherct
        ' with other columns is left unchanged. ID has no IDENTITY, so every insert must supply
        ' it. sotien is DECIMAL(18,2), unlike the (18,5) amount columns above.
        Dim xmlResult = <s>
-- Tạo bảng voucherct
If Not Exists(Select Top 1 1 From sys.tables Where name = 'voucherct')
Begin
  Create Table voucherct
  (
    ID Int Not Null Primary Key,
    mavoucher nVarchar(500),
    sotien Decimal(18,2)
  )
End
</s>.Value

        strContent = xmlResult

        tempSQLs = strContent.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

        ' The table's existence is decided on the server when the script runs, not here, so this
        ' loop still produces one SQL object when voucherct already exists.
        For Each strCT In tempSQLs
            strCT = strCT.Trim(" "c).Trim(vbLf).Trim(vbCr)
            If String.IsNullOrEmpty(strCT) Then Continue For

            rsSQL = New SQL(strTableName, rsSQls.Count, "")
            rsSQL.Content = strCT

            rsSQls.Add(rsSQL)
        Next

        Return ModSolvoNix.JsonSerializeObject(rsSQls.ToArray())
    End Function

    ''' <summary>
    ''' Removes the foreign keys FK_huythuchivoucher_voucherct and FK_huythuchivoucher_thuchi from
    ''' huythuchivoucher, if they are present.
    ''' </summary>
    Function Schema_z_huythuchivoucher_del_foreinkey_6_3_0_0() As String
        Dim rsSQls As New List(Of SQL)
        Dim rsSQL As SQL = Nothing
        Dim strContent As String = ""
        Dim tempSQLs As String() = Nothing
        Dim strTableName As String = "huythuchivoucher"

        If FlgIgnoreUpdateGiap Then Return ModSolvoNix.JsonSerializeObject(rsSQls.ToArray())

        ' Each constraint is checked and dropped on its own. The script therefore works when only
        ' one of them exists and does nothing when neither does. OBJECT_ID with type 'F' matches
        ' only foreign-key objects, so another object with the same name does not trigger a DROP.
        Dim xmlResult = <s>
-- Xóa Forein Key trên bảng huythuchivoucher
IF (OBJECT_ID('dbo.FK_huythuchivoucher_voucherct', 'F') IS NOT NULL)
BEGIN
    ALTER TABLE dbo.huythuchivoucher DROP CONSTRAINT FK_huythuchivoucher_voucherct
END
IF (OBJECT_ID('dbo.FK_huythuchivoucher_thuchi', 'F') IS NOT NULL)
BEGIN
    ALTER TABLE dbo.huythuchivoucher DROP CONSTRAINT FK_huythuchivoucher_thuchi
END
</s>.Value

        strContent = xmlResult

        tempSQLs = strContent.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

        For Each strCT In tempSQLs
            strCT = strCT.Trim(" "c).Trim(vbLf).Trim(vbCr)
            If String.IsNullOrEmpty(strCT) Then Continue For

            rsSQL = New SQL(strTableName, rsSQls.Count, "")
            rsSQL.Content = strCT

            rsSQls.Add(rsSQL)
        Next

        Return ModSolvoNix.JsonSerializeObject(rsSQls.ToArray())
    End Function

    ''' <summary>
    ''' Seeds the kyso_mauphieu row for PhieuThu with idphieu 53. The row points at table thuchi and
    ''' the procedures spgetkysothuchi, spupdkysothuchi and spgetkysothuchiXML.
    ''' </summary>
    Function Schema_z_kyso_mauphieu_add_PhieuThu_6_3_0_0() As String
        Dim rsSQls As New List(Of SQL)
        Dim rsSQL As SQL = Nothing
        Dim strContent As String = ""
        Dim tempSQLs As String() = Nothing
        Dim strTableName As String = "kyso_mauphieu"

        If FlgIgnoreUpdateGiap Then Return ModSolvoNix.JsonSerializeObject(rsSQls.ToArray())

        ' If any PhieuThu row has a NULL or empty tenbang, every PhieuThu row is deleted. The
        ' insert then runs only when no PhieuThu row remains. A row that already has a tenbang is
        ' kept untouched, even if its other columns differ from these values. idphieu 53 is fixed
        ' here, as 54 and 55 are in the PhieuChi and PhieuTamUng scripts, so these pelrimex must not be
        ' used by other templates.
        Dim xmlResult = <s>
-- Chèn bản ghi thiết lập PhieuThu vào bảng kyso_mauphieu
IF EXISTS (SELECT TOP 1 1 FROM kyso_mauphieu WHERE maphieu = 'PhieuThu' AND ISNULL(tenbang, '') = '')
    DELETE FROM kyso_mauphieu WHERE maphieu = 'PhieuThu'
IF NOT EXISTS (SELECT TOP 1 1 FROM kyso_mauphieu WHERE maphieu = 'PhieuThu')
BEGIN
	INSERT INTO kyso_mauphieu
	(
		idphieu,
		maphieu,
		tenphieu,
		sochuky,
		sodongky,
		trinhky,
		tenbang,
		spcheck,
		spget,
		spky,
		spXML,
		cotma,
		cotnhom,
		dinhdangnhom,
		sapxep,
		jaldetro
	)
	VALUES
	(
		53,
		'PhieuThu',
		N'Phiếu thu',
		1,
		NULL,
		0,
		'thuchi',
		NULL,
		'spgetkysothuchi',
		'spupdkysothuchi',
		'spgetkysothuchiXML',
		'makcb|12;mathuchi|8',
		'hoten, sophieu',
		NULL,
		NULL,
		0
	)
END
		</s>.Value

        strContent = xmlResult

        tempSQLs = strContent.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

        ' The delete and the insert are in one piece, so they reach the server together, in the
        ' order they are written.
        For Each strCT In tempSQLs
            strCT = strCT.Trim(" "c).Trim(vbLf).Trim(vbCr)
            If String.IsNullOrEmpty(strCT) Then Continue For

            rsSQL = New SQL(strTableName, rsSQls.Count, "")
            rsSQL.Content = strCT

            rsSQls.Add(rsSQL)
        Next

        Return ModSolvoNix.JsonSerializeObject(rsSQls.ToArray())
    End Function

    ''' <summary>
    ''' Worked case: with rows PhieuChi (tenbang NULL) and PhieuChi (tenbang 'thuchi'), the first IF
    ''' deletes both and the insert adds one fresh row with idphieu 54. With only the second row
    ''' present, neither statement does anything.
    ''' </summary>
    Function Schema_z_kyso_mauphieu_add_PhieuChi_6_3_0_0() As String
        Dim rsSQls As New List(Of SQL)
        Dim rsSQL As SQL = Nothing
        Dim strContent As String = ""
        Dim tempSQLs As String() = Nothing
        Dim strTableName As String = "kyso_mauphieu"

        If FlgIgnoreUpdateGiap Then Return ModSolvoNix.JsonSerializeObject(rsSQls.ToArray())

        ' Only idphieu, maphieu and tenphieu differ from the PhieuThu script. tenbang, the three
        ' procedure names, cotma and cotnhom are identical across all three template scripts, so a
        ' change to any of them has to be made in each script.
        Dim xmlResult = <s>
-- Chèn bản ghi thiết lập PhieuChi vào bảng kyso_mauphieu
IF EXISTS (SELECT TOP 1 1 FROM kyso_mauphieu WHERE maphieu = 'PhieuChi' AND ISNULL(tenbang, '') = '')
    DELETE FROM kyso_mauphieu WHERE maphieu = 'PhieuChi'
IF NOT EXISTS (SELECT TOP 1 1 FROM kyso_mauphieu WHERE maphieu = 'PhieuChi')
BEGIN
	INSERT INTO kyso_mauphieu
	(
		idphieu,
		maphieu,
		tenphieu,
		sochuky,
		sodongky,
		trinhky,
		tenbang,
		spcheck,
		spget,
		spky,
		spXML,
		cotma,
		cotnhom,
		dinhdangnhom,
		sapxep,
		jaldetro
	)
	VALUES
	(
		54,
		'PhieuChi',
		N'Phiếu chi',
		1,
		NULL,
		0,
		'thuchi',
		NULL,
		'spgetkysothuchi',
		'spupdkysothuchi',
		'spgetkysothuchiXML',
		'makcb|12;mathuchi|8',
		'hoten, sophieu',
		NULL,
		NULL,
		0
	)
END
		</s>.Value

        strContent = xmlResult

        tempSQLs = strContent.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

        For Each strCT In tempSQLs
            strCT = strCT.Trim(" "c).Trim(vbLf).Trim(vbCr)
            If String.IsNullOrEmpty(strCT) Then Continue For

            rsSQL = New SQL(strTableName, rsSQls.Count, "")
            rsSQL.Content = strCT

            rsSQls.Add(rsSQL)
        Next

        Return ModSolvoNix.JsonSerializeObject(rsSQls.ToArray())
    End Function

    ''' <summary>
    ''' Seeds the PhieuTamUng row with idphieu 55, using the same delete-then-insert rule as the
    ''' PhieuThu and PhieuChi scripts.
    ''' </summary>
    Function Schema_z_kyso_mauphieu_add_PhieuTamUng_6_3_0_0() As String
        Dim rsSQls As New List(Of SQL)
        Dim rsSQL As SQL = Nothing
        Dim strContent As String = ""
        Dim tempSQLs As String() = Nothing
        Dim strTableName As String = "kyso_mauphieu"

        If FlgIgnoreUpdateGiap Then Return ModSolvoNix.JsonSerializeObject(rsSQls.ToArray())

        ' jaldetro and trinhky are set to 0, and sodongky, spcheck, dinhdangnhom and sapxep are
        ' left NULL. These are the same values the other two template rows receive.
        Dim xmlResult = <s>
-- Chèn bản ghi thiết lập PhieuTamUng vào bảng kyso_mauphieu
IF EXISTS (SELECT TOP 1 1 FROM kyso_mauphieu WHERE maphieu = 'PhieuTamUng' AND ISNULL(tenbang, '') = '')
    DELETE FROM kyso_mauphieu WHERE maphieu = 'PhieuTamUng'
IF NOT EXISTS (SELECT TOP 1 1 FROM kyso_mauphieu WHERE maphieu = 'PhieuTamUng')
BEGIN
	INSERT INTO kyso_mauphieu
	(
		idphieu,
		maphieu,
		tenphieu,
		sochuky,
		sodongky,
		trinhky,
		tenbang,
		spcheck,
		spget,
		spky,
		spXML,
		cotma,
		cotnhom,
		dinhdangnhom,
		sapxep,
		jaldetro
	)
	VALUES
	(
		55,
		'PhieuTamUng',
		N'Phiếu tạm ứng',
		1,
		NULL,
		0,
		'thuchi',
		NULL,
		'spgetkysothuchi',
		'spupdkysothuchi',
		'spgetkysothuchiXML',
		'makcb|12;mathuchi|8',
		'hoten, sophieu',
		NULL,
		NULL,
		0
	)
END
		</s>.Value

        strContent = xmlResult

        tempSQLs = strContent.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

        ' As in every function above, the loop turns this single script into one SQL object at
        ' position 0 for kyso_mauphieu.
        For Each strCT In tempSQLs
            strCT = strCT.Trim(" "c).Trim(vbLf).Trim(vbCr)
            If String.IsNullOrEmpty(strCT) Then Continue For

            rsSQL = New SQL(strTableName, rsSQls.Count, "")
            rsSQL.Content = strCT

            rsSQls.Add(rsSQL)
        Next

        Return ModSolvoNix.JsonSerializeObject(rsSQls.ToArray())
    End Function

End Class

' Each method returns, as JSON, the SQL batches for one schema upgrade step on the thuchi,
' huythuchi or thuchict tables. The changes are: adding columns with their MS_Description texts,
' dropping a trigger, and adding an index. Every method builds its T-SQL in an XML literal and
' splits it at {GO} markers. It then wraps each non-empty piece in a SQL item tagged with the
' table name and its position, and serializes the list. All methods read the shared
' FlgIgnoreUpdateGiap flag, and when it is set they return the JSON of an empty array. The scripts
' test the catalog before each change, so running one again on an upgraded database leaves the
' schema as it is.
Imports System.Data.SqlClient
Imports CommonComponents
Imports LrEnums.LoaiMaGD
Imports LrConnectData
Imports LrConnectData.ModConnectData
Imports LrEnums
Imports LrQuyen.ModRole
Imports LrSystem
Imports LrSystemCore
Imports LrSystemCore.ModSolvoNix
Imports LrSystemDLL.ModMain

Partial Public Class CreateSchema

#Region "Tạo bảng trong database"


#End Region

#Region "Tạo Function, View, SP in database"


#End Region

#Region "Đăng ký Tabs"


#End Region

#Region "Schema Create in version current"


#End Region

#Region "Schema Update - giap phien ban"

#Region "6.3.0.0"
    ''' <summary>
    ''' Update cot thusangtamthu, bit, not null : 6.3.0.0
    ''' </summary>
    Public Function Schema_a_huythuchi_add_thusangtamthu_6_3_0_0() As String
        ' lst gathers one SQL item per batch in script order; it stays empty when
        ' FlgIgnoreUpdateGiap is set.
        Dim lst As New List(Of SQL)
        Dim sqlItem As SQL = Nothing
        Dim Table As String = ""
        Dim Script As String = ""
        Dim arrScript() As String = Nothing


        'tao cot thusangtamthu
        Table = "huythuchi"

        '-----------------------------------------------------------
        If Not FlgIgnoreUpdateGiap Then
            ' The literal is XML, so the SQL not-equal is written as &lt;&gt;; a bare < would not
            ' parse. Adding the column as BIT NOT NULL DEFAULT((0)) fills existing rows with 0,
            ' and SQL Server names that default itself. For an existing column, a default other
            ' than ((0)) is dropped and DF_huythuchi_thusangtamthu is added, and NULL rows are
            ' set to 0. The column is then made BIT NOT NULL, which needs no NULL rows left. The
            ' UPDATE goes through EXEC so the batch still compiles when the column does not exist
            ' yet.
            Dim x As XElement = <s>
DECLARE @cmdcol NVARCHAR(MAX), @defval NVARCHAR(MAX)
DECLARE @colid INT = NULL

-- Thêm cột thusangtamthu vào bảng huythuchi
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'huythuchi' AND LOWER(COLUMN_NAME) = 'thusangtamthu')
	ALTER TABLE huythuchi ADD [thusangtamthu] BIT NOT NULL DEFAULT((0))
ELSE
BEGIN
	SET @colid = (SELECT column_id FROM sys.columns WHERE OBJECT_ID = OBJECT_ID('huythuchi') AND NAME = 'thusangtamthu')
	SELECT @cmdcol = d.name
		, @defval = d.definition
	FROM sys.columns AS c
		JOIN sys.default_constraints AS d ON d.parent_object_id = c.[object_id] AND d.parent_column_id = c.column_id
	WHERE c.name = 'thusangtamthu' AND c.[object_id] = OBJECT_ID('huythuchi')
	IF @cmdcol IS NOT NULL AND ISNULL(@defval, '') &lt;&gt; '((0))'
	BEGIN
		SET @cmdcol = 'ALTER TABLE huythuchi DROP CONSTRAINT ' + @cmdcol
		EXEC (@cmdcol)
		ALTER TABLE huythuchi ADD CONSTRAINT DF_huythuchi_thusangtamthu DEFAULT ((0)) FOR [thusangtamthu]
	END
	SET @cmdcol = 'UPDATE huythuchi SET thusangtamthu = ''0'' WHERE thusangtamthu IS NULL'
	EXEC (@cmdcol)
	ALTER TABLE huythuchi ALTER COLUMN [thusangtamthu] BIT NOT NULL
END

{GO}
-- Tạo ExptendedProperties
DECLARE @exval NVARCHAR(MAX) = ''
SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'huythuchi', N'COLUMN', N'thusangtamthu'))
IF @exval IS NULL OR @exval &lt;&gt; N'Phiếu được chuyển từ thu sang tạm thu'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'huythuchi', N'COLUMN', N'thusangtamthu'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Phiếu được chuyển từ thu sang tạm thu' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'huythuchi', @level2type=N'COLUMN',@level2name=N'thusangtamthu'
END
		</s>
            ' Value concatenates the literal's text and turns the &lt;&gt; entities back into <>,
            ' so Script is plain T-SQL with the {GO} markers still in it.
            Script = x.Value
            ' RemoveEmptyEntries only drops zero-length pieces; a piece of nothing but line breaks
            ' and indentation survives the split and is filtered by the check below.
            arrScript = Script.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each item In arrScript
                ' The trims run in sequence, each stripping just one character kind from both
                ' ends. For " \r\nX" the space pass gives "\r\nX", the LF pass leaves it because
                ' it starts with CR, and the CR pass gives "\nX"; such leftover whitespace is
                ' harmless to SQL Server.
                Dim tmp = item.Trim(" "c).Trim(vbLf).Trim(vbCr)
                If String.IsNullOrEmpty(tmp) Then
                    Continue For
                End If
                ' lst.Count is read before Add, so the batches get positions 0, 1, … in script
                ' order, and skipped pieces take no number.
                sqlItem = New SQL(Table, lst.Count, "") With {.Content = tmp}
                lst.Add(sqlItem)
            Next
        End If

        ' When the flag is set the loop never runs, so the result is the serialization of an empty
        ' array rather than Nothing.
        Return JsonSerializeObject(lst.ToArray())
    End Function
    ''' <summary>
    ''' Add colums dienthoai, email : 6.3.0.0
    ''' </summary>
    Public Function Schema_a_thuchi_add_dienthoai_6_3_0_0() As String
        ' Table names the target of every SQL item this method returns; Script and arrScript hold
        ' the literal's text and its {GO}-separated pieces.
        Dim lst As New List(Of SQL)
        Dim sqlItem As SQL = Nothing
        Dim Table As String = ""
        Dim Script As String = ""
        Dim arrScript() As String = Nothing


        'tao cot dienthoai va email
        Table = "thuchi"

        '-----------------------------------------------------------
        If Not FlgIgnoreUpdateGiap Then
            ' Neither column gets a default, so rows already in thuchi hold NULL in both after the
            ' ADD. On an existing column, ALTER COLUMN resets it to NVARCHAR(50) NULL and fails if
            ' any stored value is longer than 50 characters. The INFORMATION_SCHEMA test matches
            ' table and column by lowercased name, whatever the schema.
            Dim x As XElement = <s>
DECLARE @cmdcol NVARCHAR(MAX), @defval NVARCHAR(MAX)
DECLARE @colid INT = NULL

-- Thêm cột dienthoai vào bảng thuchi
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'thuchi' AND LOWER(COLUMN_NAME) = 'dienthoai')
	ALTER TABLE thuchi ADD [dienthoai] NVARCHAR(50) NULL
ELSE
BEGIN
	ALTER TABLE thuchi ALTER COLUMN [dienthoai] NVARCHAR(50) NULL
END

IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'thuchi' AND LOWER(COLUMN_NAME) = 'email')
	ALTER TABLE thuchi ADD [email] NVARCHAR(50) NULL
ELSE
BEGIN
	ALTER TABLE thuchi ALTER COLUMN [email] NVARCHAR(50) NULL
END

{GO}
-- Tạo ExptendedProperties
DECLARE @exval NVARCHAR(MAX) = ''

SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'thuchi', N'COLUMN', N'dienthoai'))
IF @exval IS NULL OR @exval &lt;&gt; N'Số điện thoại'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'thuchi', N'COLUMN', N'dienthoai'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Số điện thoại' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'thuchi', @level2type=N'COLUMN',@level2name=N'dienthoai'
END

SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'thuchi', N'COLUMN', N'email'))
IF @exval IS NULL OR @exval &lt;&gt; N'Địa chỉ email'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'thuchi', N'COLUMN', N'email'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Địa chỉ email' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'thuchi', @level2type=N'COLUMN',@level2name=N'email'
END
		</s>
            ' This yields two batches: first the two column changes, then the two descriptions.
            ' Each description is dropped and re-added only when it is missing or differs from the
            ' wanted text.
            Script = x.Value
            arrScript = Script.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each item In arrScript
                Dim tmp = item.Trim(" "c).Trim(vbLf).Trim(vbCr)
                If String.IsNullOrEmpty(tmp) Then
                    Continue For
                End If
                ' Position 0 is the column batch and position 1 the description batch, so the
                ' descriptions follow the columns they refer to.
                sqlItem = New SQL(Table, lst.Count, "") With {.Content = tmp}
                lst.Add(sqlItem)
            Next
        End If

        ' The result holds two items, or none when the flag is set.
        Return JsonSerializeObject(lst.ToArray())
    End Function
    ''' <summary>
    ''' Add colums dienthoai, email : 6.3.0.0
    ''' </summary>
    Public Function Schema_a_huythuchi_add_dienthoai_6_3_0_0() As String
        ' This mirrors the thuchi method, with Table and every name in the script pointing at
        ' huythuchi.
        Dim lst As New List(Of SQL)
        Dim sqlItem As SQL = Nothing
        Dim Table As String = ""
        Dim Script As String = ""
        Dim arrScript() As String = Nothing


        'tao cot dienthoai va email
        Table = "huythuchi"

        '-----------------------------------------------------------
        If Not FlgIgnoreUpdateGiap Then
            ' The column definitions and description texts match the thuchi method's, so dienthoai
            ' and email have the same type in both tables.
            Dim x As XElement = <s>
DECLARE @cmdcol NVARCHAR(MAX), @defval NVARCHAR(MAX)
DECLARE @colid INT = NULL

-- Thêm cột dienthoai vào bảng huythuchi
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'huythuchi' AND LOWER(COLUMN_NAME) = 'dienthoai')
	ALTER TABLE huythuchi ADD [dienthoai] NVARCHAR(50) NULL
ELSE
BEGIN
	ALTER TABLE huythuchi ALTER COLUMN [dienthoai] NVARCHAR(50) NULL
END

IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'huythuchi' AND LOWER(COLUMN_NAME) = 'email')
	ALTER TABLE huythuchi ADD [email] NVARCHAR(50) NULL
ELSE
BEGIN
	ALTER TABLE huythuchi ALTER COLUMN [email] NVARCHAR(50) NULL
END

{GO}
-- Tạo ExptendedProperties
DECLARE @exval NVARCHAR(MAX) = ''

SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'huythuchi', N'COLUMN', N'dienthoai'))
IF @exval IS NULL OR @exval &lt;&gt; N'Số điện thoại'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'huythuchi', N'COLUMN', N'dienthoai'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Số điện thoại' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'huythuchi', @level2type=N'COLUMN',@level2name=N'dienthoai'
END

SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'huythuchi', N'COLUMN', N'email'))
IF @exval IS NULL OR @exval &lt;&gt; N'Địa chỉ email'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'huythuchi', N'COLUMN', N'email'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Địa chỉ email' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'huythuchi', @level2type=N'COLUMN',@level2name=N'email'
END
		</s>
            ' Script keeps the {GO} marker, which separates the column batch from the description
            ' batch.
            Script = x.Value
            arrScript = Script.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each item In arrScript
                Dim tmp = item.Trim(" "c).Trim(vbLf).Trim(vbCr)
                If String.IsNullOrEmpty(tmp) Then
                    Continue For
                End If
                ' Each item carries "huythuchi" and its batch position.
                sqlItem = New SQL(Table, lst.Count, "") With {.Content = tmp}
                lst.Add(sqlItem)
            Next
        End If

        ' The JSON holds the column batch first, then the description batch.
        Return JsonSerializeObject(lst.ToArray())
    End Function

    ''' <summary>
    ''' Add colums tienbndua, tientrabn : 6.3.0.0
    ''' </summary>
    Public Function Schema_a_thuchi_add_tienbndua_tientrabn_6_3_0_0() As String
        ' Same layout as the other methods: the table name, the literal text, and its split
        ' pieces.
        Dim lst As New List(Of SQL)
        Dim sqlItem As SQL = Nothing
        Dim Table As String = ""
        Dim Script As String = ""
        Dim arrScript() As String = Nothing


        'tao cot tienbndua va tientrabn
        Table = "thuchi"

        '-----------------------------------------------------------
        If Not FlgIgnoreUpdateGiap Then
            ' DECIMAL(18,5) keeps 5 decimal places and leaves 18 − 5 = 13 digits before the point.
            ' For example, 12345.678901 is stored as 12345.67890, and altering an existing column
            ' fails if a stored value has 14 integer digits. New columns are nullable with no
            ' default, so existing rows hold NULL.
            Dim x As XElement = <s>
DECLARE @cmdcol NVARCHAR(MAX), @defval NVARCHAR(MAX)
DECLARE @colid INT = NULL

-- Thêm cột tienbndua và tientrabn vào bảng thuchi
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'thuchi' AND LOWER(COLUMN_NAME) = 'tienbndua')
	ALTER TABLE thuchi ADD [tienbndua] DECIMAL(18,5) NULL
ELSE
BEGIN
	ALTER TABLE thuchi ALTER COLUMN [tienbndua] DECIMAL(18,5) NULL
END

IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'thuchi' AND LOWER(COLUMN_NAME) = 'tientrabn')
	ALTER TABLE thuchi ADD [tientrabn] DECIMAL(18,5) NULL
ELSE
BEGIN
	ALTER TABLE thuchi ALTER COLUMN [tientrabn] DECIMAL(18,5) NULL
END

{GO}
-- Tạo ExptendedProperties
DECLARE @exval NVARCHAR(MAX) = ''

SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'thuchi', N'COLUMN', N'tienbndua'))
IF @exval IS NULL OR @exval &lt;&gt; N'Tiền bệnh nhân đưa'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'thuchi', N'COLUMN', N'tienbndua'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Tiền bệnh nhân đưa' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'thuchi', @level2type=N'COLUMN',@level2name=N'tienbndua'
END

SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'thuchi', N'COLUMN', N'tientrabn'))
IF @exval IS NULL OR @exval &lt;&gt; N'Tiền trả lại bệnh nhân'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'thuchi', N'COLUMN', N'tientrabn'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Tiền trả lại bệnh nhân' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'thuchi', @level2type=N'COLUMN',@level2name=N'tientrabn'
END
		</s>
            ' As in the other methods, {GO} splits this script into a column batch and a
            ' description batch.
            Script = x.Value
            arrScript = Script.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each item In arrScript
                Dim tmp = item.Trim(" "c).Trim(vbLf).Trim(vbCr)
                If String.IsNullOrEmpty(tmp) Then
                    Continue For
                End If
                ' Positions 0 and 1 keep the column changes ahead of the descriptions that name
                ' those columns.
                sqlItem = New SQL(Table, lst.Count, "") With {.Content = tmp}
                lst.Add(sqlItem)
            Next
        End If

        ' Returns two items, or an empty array when FlgIgnoreUpdateGiap is set.
        Return JsonSerializeObject(lst.ToArray())
    End Function

    ''' <summary>
    ''' Update cot tienbndua, tientrabn : 6.3.0.0
    ''' </summary>
    Public Function Schema_a_huythuchi_add_tienbndua_tientrabn_6_3_0_0() As String
        ' The huythuchi counterpart of the thuchi money-column method.
        Dim lst As New List(Of SQL)
        Dim sqlItem As SQL = Nothing
        Dim Table As String = ""
        Dim Script As String = ""
        Dim arrScript() As String = Nothing


        'tao cot tienbndua va tientrabn
        Table = "huythuchi"

        '-----------------------------------------------------------
        If Not FlgIgnoreUpdateGiap Then
            ' The types and description texts repeat the thuchi version, so tienbndua and
            ' tientrabn are DECIMAL(18,5) NULL in both tables.
            Dim x As XElement = <s>
DECLARE @cmdcol NVARCHAR(MAX), @defval NVARCHAR(MAX)
DECLARE @colid INT = NULL

-- Thêm cột tienbndua và tientrabn vào bảng huythuchi
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'huythuchi' AND LOWER(COLUMN_NAME) = 'tienbndua')
	ALTER TABLE huythuchi ADD [tienbndua] DECIMAL(18,5) NULL
ELSE
BEGIN
	ALTER TABLE huythuchi ALTER COLUMN [tienbndua] DECIMAL(18,5) NULL
END

IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'huythuchi' AND LOWER(COLUMN_NAME) = 'tientrabn')
	ALTER TABLE huythuchi ADD [tientrabn] DECIMAL(18,5) NULL
ELSE
BEGIN
	ALTER TABLE huythuchi ALTER COLUMN [tientrabn] DECIMAL(18,5) NULL
END

{GO}
-- Tạo ExptendedProperties
DECLARE @exval NVARCHAR(MAX) = ''

SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'huythuchi', N'COLUMN', N'tienbndua'))
IF @exval IS NULL OR @exval &lt;&gt; N'Tiền bệnh nhân đưa'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'huythuchi', N'COLUMN', N'tienbndua'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Tiền bệnh nhân đưa' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'huythuchi', @level2type=N'COLUMN',@level2name=N'tienbndua'
END

SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'huythuchi', N'COLUMN', N'tientrabn'))
IF @exval IS NULL OR @exval &lt;&gt; N'Tiền trả lại bệnh nhân'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'huythuchi', N'COLUMN', N'tientrabn'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Tiền trả lại bệnh nhân' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'huythuchi', @level2type=N'COLUMN',@level2name=N'tientrabn'
END
		</s>
            ' The {GO} split gives the same two-batch shape as the thuchi version.
            Script = x.Value
            arrScript = Script.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each item In arrScript
                Dim tmp = item.Trim(" "c).Trim(vbLf).Trim(vbCr)
                If String.IsNullOrEmpty(tmp) Then
                    Continue For
                End If
                sqlItem = New SQL(Table, lst.Count, "") With {.Content = tmp}
                lst.Add(sqlItem)
            Next
        End If

        ' Returns the serialized list of huythuchi batches.
        Return JsonSerializeObject(lst.ToArray())
    End Function

    ''' <summary>
    ''' Del Trigger trg_dc_thuchict trên bảng thuchict - 6.3.0.0
    ''' </summary>
    Public Function Schema_a_thuchict_del_trg_dc_thuchict_6_3_0_0() As String
        ' This method has no column work, only a single guarded statement.
        Dim lst As New List(Of SQL)
        Dim sqlItem As SQL = Nothing
        Dim Table As String = ""
        Dim Script As String = ""
        Dim arrScript() As String = Nothing

        ' Table only labels the SQL item; the statement finds the trigger by name, not through
        ' this table.
        Table = "thuchict"

        '-----------------------------------------------------------
        If Not FlgIgnoreUpdateGiap Then
            ' The OBJECT_ID test makes the drop do nothing when dbo.trg_dc_thuchict is absent, so
            ' a repeated run raises no error.
            Dim x As XElement = <s>
-- Xóa Trigger trg_dc_thuchict trên bảng thuchict nếu tồn tại
IF (OBJECT_ID(N'[dbo].[trg_dc_thuchict]') IS NOT NULL)
BEGIN
      DROP TRIGGER [dbo].trg_dc_thuchict
END
</s>
            ' The script has no {GO} marker, so the split returns the whole text as one piece.
            Script = x.Value
            arrScript = Script.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each item In arrScript
                Dim tmp = item.Trim(" "c).Trim(vbLf).Trim(vbCr)
                If String.IsNullOrEmpty(tmp) Then
                    Continue For
                End If
                ' The single item gets position 0.
                sqlItem = New SQL(Table, lst.Count, "") With {.Content = tmp}
                lst.Add(sqlItem)
            Next
        End If

        ' Returns an array of one item, or an empty array when the flag is set.
        Return JsonSerializeObject(lst.ToArray())
    End Function

    ''' <summary>
    ''' Add index IX_thuchi_maquyentc_sohdthue on thuchi - 6.3.0.0
    ''' </summary>
    Public Function Schema_a_thuchi_add_ix_thuchi_maquyentc_sohdthue_6_3_0_0() As String
        ' Same local layout as the other methods, used here for a single index statement.
        Dim lst As New List(Of SQL)
        Dim sqlItem As SQL = Nothing
        Dim Table As String = ""
        Dim Script As String = ""
        Dim arrScript() As String = Nothing

        Table = "thuchi"

        '-----------------------------------------------------------
        If Not FlgIgnoreUpdateGiap Then
            ' The index is created only when thuchi has no index with this name. An existing index
            ' of that name is left as it is, even if its columns differ. With maquyentc as the
            ' leading key, the index serves lookups on maquyentc alone or on maquyentc with
            ' sohdthue.
            Dim x As XElement = <s>
-- Tạo Index IX_thuchi_maquyentc_sohdthue
IF (SELECT object_id FROM sys.indexes WHERE object_id = OBJECT_ID('thuchi') AND name = 'IX_thuchi_maquyentc_sohdthue') IS NULL
	CREATE NONCLUSTERED INDEX [IX_thuchi_maquyentc_sohdthue] ON [dbo].[thuchi] ([maquyentc] ASC, [sohdthue] ASC) ON [Primary]
</s>
            ' As with the trigger script, there is no {GO}, so Script yields one piece.
            Script = x.Value
            arrScript = Script.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
            For Each item In arrScript
                Dim tmp = item.Trim(" "c).Trim(vbLf).Trim(vbCr)
                If String.IsNullOrEmpty(tmp) Then
                    Continue For
                End If
                ' The item is labelled "thuchi" at position 0.
                sqlItem = New SQL(Table, lst.Count, "") With {.Content = tmp}
                lst.Add(sqlItem)
            Next
        End If

        ' Returns one CREATE INDEX batch, or an empty array when FlgIgnoreUpdateGiap is set.
        Return JsonSerializeObject(lst.ToArray())
    End Function


#End Region

#Region "6.2.0.0"

#End Region

#End Region


End Class

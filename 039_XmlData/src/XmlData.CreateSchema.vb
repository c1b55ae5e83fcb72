' Produces SQL Server update scripts for a set of tables, columns, two triggers and one stored
' procedure. A typical function holds its T-SQL in a VB XML literal and reads the literal's text.
' It cuts that text at each {GO} marker and wraps every non-empty piece in a LrSystemCore.SQL
' object tagged with a table name and the piece's position, then serializes the list. Four
' functions build no SQL and pass a table name and version string to
' ModStructure.GetTableUpdateData instead. The two trigger functions call
' XmlDataHelper.VerifyRegistration before anything else. The class has no fields, and each call
' builds a fresh list, so one call never affects another.
Imports CommonComponents.ModGlobal
Imports LrSystemCore
Imports LrSystemCore.ModSolvoNix
''' <summary>
''' Each public function builds the update script for one table, trigger or procedure. It returns
''' the script as a JSON array of SQL batches in the order they appear. Most changes sit behind an
''' existence or value test, so a rerun does not repeat them; the two triggers are rewritten on
''' every run. When ModStructure.FlgIgnoreUpdatePrirenor is set, a function returns an empty array
''' and no SQL is built.
''' </summary>
Public Class CreateSchema

    ''' <summary>
    ''' Yields a single batch that creates the spupdatecotylexml procedure only when sys.objects has
    ''' no procedure of that name. An existing procedure is left exactly as it is, so a later change
    ''' to the body in this literal does not reach a database that already has it.
    ''' </summary>
    Public Function Schema_a_Add_spupdatecotylexml_6_3_0_0() As String
        ' Collects the batches in the order they occur in the literal; its Count also gives the
        ' position handed to each new SQL object.
        Dim lst As New List(Of LrSystemCore.SQL)
        Dim objSQL As LrSystemCore.SQL = Nothing
        Dim curVersion As String = ""
        Dim arrSplit() As String = Nothing
        ' Every SQL object built below carries this name as its first constructor argument.
        Dim tablename As String = "spupdatecotylexml"
        Dim cmdContent As String = ""
        Dim xelCmd As XElement
        ' Returns before the XML literal is even evaluated, so a skipped update builds no SQL text
        ' at all.
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return JsonSerializeObject(lst.ToArray)
        ' CREATE PROCEDURE has to be the first statement of a batch, so the body is held in @sql
        ' and run through EXEC, which lets it sit inside the IF NOT EXISTS test. Inside @sql every
        ' single quote is doubled, as in ''tempdb..'', because the whole body is itself a string
        ' literal. The procedure checks OBJECT_ID('tempdb..' + @tbdataname) and raises a severity
        ' 16 error when the named temporary table is absent.
        xelCmd = <s>
IF NOT EXISTS (SELECT * FROM sys.objects WHERE type = 'P' AND name = 'spupdatecotylexml')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = '
/****** Object:  StoredProcedure [dbo].[spupdatecotylexml]    Script Date: 05/03/2021 16:59:16 ******/
-- =============================================
-- Author:		Tran Minh Khoa
-- Create date: 05/03/2021
-- Description:	Cập nhật lại giá trị của trường cotyle trên các chi phí xuất XML
--	*** Lưu ý: Proc này dùng để sử lại cột cotyle để xuất XML dựa trên dữ liệu của đơn vị, khi cần sửa thì sửa trực tiếp trên Proc này
-- =============================================
CREATE PROCEDURE [dbo].[spupdatecotylexml]
	@tbdataname NVARCHAR(MAX)							-- Tên bảng # chứa dữ liệu
	
	-- Các cột dữ liệu có thể sử dụng:
	--	+ mathanhtoanct		: mathanhtoanct của chi phí
	--	+ mahh				: mahh của chi phí
	--	+ ladichvu			: 0: Chi phí là thuốc; 1: Chi phí là dịch vụ
	--	+ tyle				: Tỷ lệ thanh toán của chi phí
	--	+ tyletren100pt		: 0: Tỷ lệ tính theo mức hưởng; 1: Tỷ lệ tính trên 100%
	--	+ manhombh			: manhombh lấy từ dmdichvu và dmthuocvattu
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;
	
	-- Kiểm tra bảng dữ liệu tồn tại
	IF OBJECT_ID(''tempdb..'' + @tbdataname) IS NULL
	BEGIN
		DECLARE @err NVARCHAR(MAX) = N''Bảng dữ liệu '' + @tbdataname + N'' không tồn tại.''
		RAISERROR (@err, 16, 1)
	END

    -- Cập nhật lại giá trị của cột cotyle
END
'
	EXEC (@sql)
END
		</s>
        ' Value joins the text of the literal and turns the &lt; and &gt; escapes back into < and
        ' >. A bare < inside the literal would not parse as XML, so comparisons in the SQL must
        ' stay written with those escapes.
        curVersion = xelCmd.Value
        ' The text is cut at every {GO} marker, and each piece becomes its own SQL object.
        ' RemoveEmptyEntries drops only zero-length pieces, such as one between two adjacent
        ' markers. This literal has no marker, so the whole script is one piece.
        arrSplit = curVersion.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each cmd In arrSplit
            ' Each Trim removes only its own character from both ends, and only in this order. For
            ' example, the piece " \n" loses the space, then the line feed, and becomes empty. A
            ' piece that ends in tabs after its last line feed keeps those tabs and the line feed
            ' before them.
            cmdContent = cmd.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
            ' Only a piece that the three trims reduce to nothing is skipped. A piece holding
            ' nothing but a SQL comment is still kept as a batch.
            If String.IsNullOrEmpty(cmdContent) Then Continue For
            ' lst.Count, read before the Add, is the zero-based position of this batch. The first
            ' kept piece gets 0 and the next gets 1, so positions stay consecutive even when an
            ' empty piece was skipped.
            objSQL = New SQL(tablename, lst.Count, "")
            objSQL.Content = cmdContent
            lst.Add(objSQL)
        Next
        ' With the flag clear this list always has at least one entry here, because the literal is
        ' never empty.
        Return JsonSerializeObject(lst.ToArray)
    End Function

    ''' <summary>
    ''' Yields one batch that removes two thietlaphethong rows keyed by mathietlap.
    ''' </summary>
    Public Function Schema_a_ThietLap_del_iXmlNgayGiuongNgayYL0000NgayKe_6_3_0_0() As String
        Dim lst As New List(Of LrSystemCore.SQL)
        Dim objSQL As LrSystemCore.SQL = Nothing
        Dim curVersion As String = ""
        Dim arrSplit() As String = Nothing
        Dim tablename As String = "thietlaphethong"
        Dim cmdContent As String = ""
        Dim xelCmd As XElement
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return JsonSerializeObject(lst.ToArray)
        ' Each DELETE is guarded by its own EXISTS test, so a second run finds no rows and changes
        ' nothing. With no {GO} marker, both statements travel in a single batch.
        xelCmd = <s>
-- Xóa thiết lập iXmlNgayGiuongNgayYL0000NgayKe nếu tồn tại
IF EXISTS(SELECT TOP 1 1 FROM thietlaphethong WHERE mathietlap = 'iXmlNgayGiuongNgayYL0000NgayKe')
    DELETE FROM thietlaphethong WHERE mathietlap = 'iXmlNgayGiuongNgayYL0000NgayKe'

-- Xóa thiết lập iXmlNgayGiuongNgayKq2359NgayKe nếu tồn tại
IF EXISTS(SELECT TOP 1 1 FROM thietlaphethong WHERE mathietlap = 'iXmlNgayGiuongNgayKq2359NgayKe')
    DELETE FROM thietlaphethong WHERE mathietlap = 'iXmlNgayGiuongNgayKq2359NgayKe'
                   </s>
        curVersion = xelCmd.Value
        arrSplit = curVersion.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each cmd In arrSplit
            cmdContent = cmd.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
            If String.IsNullOrEmpty(cmdContent) Then Continue For
            objSQL = New SQL(tablename, lst.Count, "")
            objSQL.Content = cmdContent
            lst.Add(objSQL)
        Next
        Return JsonSerializeObject(lst.ToArray)
    End Function

    ''' <summary>
    ''' Ensures dmdantoc.maxml exists as a nullable NVARCHAR(50) and carries a fixed MS_Description
    ''' text.
    ''' </summary>
    Public Function Schema_dmdantoc_add_maxml_6_3_0_0() As String
        Dim lst As New List(Of LrSystemCore.SQL)
        Dim objSQL As LrSystemCore.SQL = Nothing
        Dim curVersion As String = ""
        Dim arrSplit() As String = Nothing
        Dim tablename As String = "dmdantoc"
        Dim cmdContent As String = ""
        Dim xelCmd As XElement
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return JsonSerializeObject(lst.ToArray)
        ' UPPER on both names makes the catalog lookup match whatever case the names were stored
        ' in. On an existing column the ALTER COLUMN reasserts the type, and it fails if stored
        ' values are longer than 50 characters. The description test needs its own IS NULL check,
        ' because NULL compared with a string is not true. With no description, @exval is NULL,
        ' nothing is dropped, and one is added. With a different text, the old one is dropped
        ' first, since sp_addextendedproperty will not add a property that already exists.
        xelCmd = <s>
-- Thêm cột maxml vào bảng dmdantoc
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE UPPER(TABLE_NAME) = 'DMDANTOC' AND UPPER(COLUMN_NAME) = 'MAXML')
	ALTER TABLE dmdantoc ADD [maxml] NVARCHAR(50) NULL
ELSE
BEGIN
	
	ALTER TABLE dmdantoc ALTER COLUMN [maxml] NVARCHAR(50) NULL
END

DECLARE @exval NVARCHAR(MAX) = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'dmdantoc', N'COLUMN', N'maxml'))
IF @exval IS NULL OR @exval &lt;&gt; N'Mã để xuất XML'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'dmdantoc', N'COLUMN', N'maxml'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Mã để xuất XML' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'dmdantoc', @level2type=N'COLUMN',@level2name=N'maxml'
END
		</s>
        curVersion = xelCmd.Value
        arrSplit = curVersion.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each cmd In arrSplit
            cmdContent = cmd.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
            If String.IsNullOrEmpty(cmdContent) Then Continue For
            objSQL = New SQL(tablename, lst.Count, "")
            objSQL.Content = cmdContent
            lst.Add(objSQL)
        Next
        Return JsonSerializeObject(lst.ToArray)
    End Function

    ''' <summary>
    ''' Yields one batch that adds dmkk.phongkhamkhuvuc only when the column is missing.
    ''' </summary>
    Public Function Schema_dmkk_add_phongkhamkhuvuc_6_3_0_0() As String
        Dim lst As New List(Of LrSystemCore.SQL)
        Dim objSQL As LrSystemCore.SQL = Nothing
        Dim curVersion As String = ""
        Dim arrSplit() As String = Nothing
        Dim tablename As String = "dmkk"
        Dim cmdContent As String = ""
        Dim xelCmd As XElement
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return JsonSerializeObject(lst.ToArray)
        ' Adding a NOT NULL column with a default fills every existing row with 0. With no ELSE
        ' branch, a column that already exists is left untouched, whatever its type or default.
        xelCmd = <s>
-- Thêm cột phongkhamkhuvuc vào bảng dmkk
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE UPPER(TABLE_NAME) = 'DMKK' AND UPPER(COLUMN_NAME) = 'PHONGKHAMKHUVUC')
	ALTER TABLE dmkk ADD [phongkhamkhuvuc] BIT NOT NULL DEFAULT((0))
		</s>
        curVersion = xelCmd.Value
        arrSplit = curVersion.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each cmd In arrSplit
            cmdContent = cmd.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
            If String.IsNullOrEmpty(cmdContent) Then Continue For
            objSQL = New SQL(tablename, lst.Count, "")
            objSQL.Content = cmdContent
            lst.Add(objSQL)
        Next
        Return JsonSerializeObject(lst.ToArray)
    End Function

    ''' <summary>
    ''' Same shape as the dmkk change, applied to dmthuocvattu.thuocgayte.
    ''' </summary>
    Public Function Schema_dmthuocvattu_add_thuocgayte_6_3_0_0() As String
        Dim lst As New List(Of LrSystemCore.SQL)
        Dim objSQL As LrSystemCore.SQL = Nothing
        Dim curVersion As String = ""
        Dim arrSplit() As String = Nothing
        Dim tablename As String = "dmthuocvattu"
        Dim cmdContent As String = ""
        Dim xelCmd As XElement
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return JsonSerializeObject(lst.ToArray)
        ' Existing rows receive 0 through the default. An existing column of that name is not
        ' altered.
        xelCmd = <s>
-- Thêm cột thuocgayte vào bảng dmthuocvattu
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE UPPER(TABLE_NAME) = 'DMTHUOCVATTU' AND UPPER(COLUMN_NAME) = 'THUOCGAYTE')
	ALTER TABLE dmthuocvattu ADD [thuocgayte] BIT NOT NULL DEFAULT((0))
		</s>
        curVersion = xelCmd.Value
        arrSplit = curVersion.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each cmd In arrSplit
            cmdContent = cmd.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
            If String.IsNullOrEmpty(cmdContent) Then Continue For
            objSQL = New SQL(tablename, lst.Count, "")
            objSQL.Content = cmdContent
            lst.Add(objSQL)
        Next
        Return JsonSerializeObject(lst.ToArray)
    End Function

    ''' <summary>
    ''' Creates dmnhombh5937, keeps its primary key on manhom5937 and seeds default rows. The script
    ''' is split into six batches.
    ''' </summary>
    Public Function Schema_create_dmnhombh5937_6_3_0_0() As String
        Dim lst As New List(Of LrSystemCore.SQL)
        Dim objSQL As LrSystemCore.SQL = Nothing
        Dim curVersion As String = ""
        Dim arrSplit() As String = Nothing
        ' All six batches produced by this function carry this table name.
        Dim tablename As String = "dmnhombh5937"
        Dim cmdContent As String = ""
        Dim xelCmd As XElement
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return JsonSerializeObject(lst.ToArray)
        ' The key batch joins the table's key columns, lowercased and ordered by name, into one
        ' string, and only constraints whose names start with PK are counted. A key on manhom5937
        ' alone gives 'manhom5937', and nothing changes. A key on (tennhom, manhom5937) gives
        ' 'manhom5937, tennhom', so the key is dropped by name and re-added. The seed batch
        ' inserts 14 fixed rows, but only when the table is empty, so rows already present are
        ' never topped up or corrected.
        xelCmd = <s>
/****** Object:  Table [dbo].[dmnhombh5937] Script Date: 31/03/2022 16:16:07 ******/

-- Sinh lệnh tạo bảng
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_TYPE='BASE TABLE' AND TABLE_NAME='dmnhombh5937')
BEGIN
	CREATE TABLE [dbo].[dmnhombh5937]
	(
		  [manhom5937] INT NOT NULL
		, [tennhom] NVARCHAR(50) NOT NULL
		, [ghichu] NVARCHAR(MAX) NULL
		, CONSTRAINT [PK_dmnhombh5937] PRIMARY KEY ([manhom5937] ASC)
	)
END
{GO}  
-- Sinh lệnh Set PrimaryKey
DECLARE @prCol NVARCHAR(MAX) = '', @prName NVARCHAR(MAX) = '', @sqlPr NVARCHAR(MAX) = ''
SELECT @prCol = ISNULL((
	STUFF((
		SELECT ', ' + LOWER(COLUMN_NAME)
		FROM INFORMATION_SCHEMA.KEY_COLUMN_USAGE
		WHERE TABLE_NAME = 'dmnhombh5937' AND CONSTRAINT_NAME LIKE 'PK%'
		ORDER BY COLUMN_NAME
		FOR XML PATH('')
	), 1, 2, '')), '')
IF @prCol &lt;&gt; 'manhom5937'
BEGIN
	SET @prName = (SELECT kc.[name] FROM sys.key_constraints AS kc WHERE kc.parent_object_id = OBJECT_ID('dmnhombh5937'))
	SET @sqlPr = 'ALTER TABLE dmnhombh5937 DROP CONSTRAINT ' + @prName
	EXEC (@sqlPr)
	ALTER TABLE dmnhombh5937 ADD CONSTRAINT PK_dmnhombh5937 PRIMARY KEY (manhom5937)
END
{GO} 
-- Sinh lệnh tạo ForeinKey
{GO} 
-- Sinh lệnh tạo Index
{GO} 
-- Sinh lệnh tạo ExtendProperties
DECLARE @exval NVARCHAR(MAX) = ''
{GO}
-- Tạo dữ liệu mặc định cho bảng dmnhombh5937
IF NOT EXISTS (SELECT TOP 1 1 FROM dmnhombh5937)
BEGIN
	INSERT [dbo].[dmnhombh5937] ([manhom5937], [tennhom], [ghichu]) VALUES (1, N'Xét nghiệm', NULL)
	INSERT [dbo].[dmnhombh5937] ([manhom5937], [tennhom], [ghichu]) VALUES (2, N'Chẩn đoán hình ảnh', NULL)
	INSERT [dbo].[dmnhombh5937] ([manhom5937], [tennhom], [ghichu]) VALUES (3, N'Thăm dò chức năng', NULL)
	INSERT [dbo].[dmnhombh5937] ([manhom5937], [tennhom], [ghichu]) VALUES (4, N'Thuốc', NULL)
	INSERT [dbo].[dmnhombh5937] ([manhom5937], [tennhom], [ghichu]) VALUES (7, N'Máu', NULL)
	INSERT [dbo].[dmnhombh5937] ([manhom5937], [tennhom], [ghichu]) VALUES (8, N'Phẫu thuật', NULL)
	INSERT [dbo].[dmnhombh5937] ([manhom5937], [tennhom], [ghichu]) VALUES (10, N'Vật tư y tế', NULL)
	INSERT [dbo].[dmnhombh5937] ([manhom5937], [tennhom], [ghichu]) VALUES (12, N'Vận chuyển', NULL)
	INSERT [dbo].[dmnhombh5937] ([manhom5937], [tennhom], [ghichu]) VALUES (13, N'Khám bệnh', NULL)
	INSERT [dbo].[dmnhombh5937] ([manhom5937], [tennhom], [ghichu]) VALUES (14, N'Ngày giường', NULL)
	INSERT [dbo].[dmnhombh5937] ([manhom5937], [tennhom], [ghichu]) VALUES (15, N'Ngày giường bệnh điều trị nội trú', NULL)
	INSERT [dbo].[dmnhombh5937] ([manhom5937], [tennhom], [ghichu]) VALUES (16, N'Ngày giường lưu', NULL)
	INSERT [dbo].[dmnhombh5937] ([manhom5937], [tennhom], [ghichu]) VALUES (17, N'Chế phẩm máu', NULL)
	INSERT [dbo].[dmnhombh5937] ([manhom5937], [tennhom], [ghichu]) VALUES (18, N'Thủ thuật', NULL)
END
		</s>
        curVersion = xelCmd.Value
        ' The split yields six pieces: create table, key, two pieces holding only a comment, the
        ' DECLARE @exval piece, and the seed rows. Each piece keeps text after its trims, so none
        ' is skipped.
        arrSplit = curVersion.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each cmd In arrSplit
            cmdContent = cmd.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
            If String.IsNullOrEmpty(cmdContent) Then Continue For
            ' Here the positions run from 0 for the CREATE TABLE piece to 5 for the seed piece.
            objSQL = New SQL(tablename, lst.Count, "")
            objSQL.Content = cmdContent
            lst.Add(objSQL)
        Next
        Return JsonSerializeObject(lst.ToArray)
    End Function

    ''' <summary>
    ''' Ensures dmdichvu.manhom5937 is a nullable INT with a fixed MS_Description text.
    ''' </summary>
    Public Function Schema_dmdichvu_add_manhom5937_6_3_0_0() As String
        Dim lst As New List(Of LrSystemCore.SQL)
        Dim objSQL As LrSystemCore.SQL = Nothing
        Dim curVersion As String = ""
        Dim arrSplit() As String = Nothing
        Dim tablename As String = "dmdichvu"
        Dim cmdContent As String = ""
        Dim xelCmd As XElement
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return JsonSerializeObject(lst.ToArray)
        ' An existing column is altered to INT NULL, which converts stored values and fails if any
        ' of them cannot become INT. The description is rewritten only when it is missing or
        ' differs from the text given here.
        xelCmd = <s>
-- Thêm cột manhom5937 vào bảng dmdichvu
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'dmdichvu' AND LOWER(COLUMN_NAME) = 'manhom5937')
	ALTER TABLE dmdichvu ADD [manhom5937] INT NULL
ELSE
BEGIN
	
	ALTER TABLE dmdichvu ALTER COLUMN [manhom5937] INT NULL
END

DECLARE @exval NVARCHAR(MAX) = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'dmdichvu', N'COLUMN', N'manhom5937'))
IF @exval IS NULL OR @exval &lt;&gt; N'Mã nhóm theo CV 5937'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'dmdichvu', N'COLUMN', N'manhom5937'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Mã nhóm theo CV 5937' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'dmdichvu', @level2type=N'COLUMN',@level2name=N'manhom5937'
END
		</s>
        curVersion = xelCmd.Value
        arrSplit = curVersion.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each cmd In arrSplit
            cmdContent = cmd.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
            If String.IsNullOrEmpty(cmdContent) Then Continue For
            objSQL = New SQL(tablename, lst.Count, "")
            objSQL.Content = cmdContent
            lst.Add(objSQL)
        Next
        Return JsonSerializeObject(lst.ToArray)
    End Function

    ''' <summary>
    ''' The same column and description change as for dmdichvu, applied to dmthuocvattu.
    ''' </summary>
    Public Function Schema_dmthuocvattu_add_manhom5937_6_3_0_0() As String
        Dim lst As New List(Of LrSystemCore.SQL)
        Dim objSQL As LrSystemCore.SQL = Nothing
        Dim curVersion As String = ""
        Dim arrSplit() As String = Nothing
        Dim tablename As String = "dmthuocvattu"
        Dim cmdContent As String = ""
        Dim xelCmd As XElement
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return JsonSerializeObject(lst.ToArray)
        ' Differs from the dmdichvu script only in the table name, so the two must be kept in step
        ' by hand when either one changes.
        xelCmd = <s>
-- Thêm cột manhom5937 vào bảng dmthuocvattu
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'dmthuocvattu' AND LOWER(COLUMN_NAME) = 'manhom5937')
	ALTER TABLE dmthuocvattu ADD [manhom5937] INT NULL
ELSE
BEGIN
	
	ALTER TABLE dmthuocvattu ALTER COLUMN [manhom5937] INT NULL
END

DECLARE @exval NVARCHAR(MAX) = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'dmthuocvattu', N'COLUMN', N'manhom5937'))
IF @exval IS NULL OR @exval &lt;&gt; N'Mã nhóm theo CV 5937'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'dmthuocvattu', N'COLUMN', N'manhom5937'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Mã nhóm theo CV 5937' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'dmthuocvattu', @level2type=N'COLUMN',@level2name=N'manhom5937'
END
		</s>
        curVersion = xelCmd.Value
        arrSplit = curVersion.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each cmd In arrSplit
            cmdContent = cmd.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
            If String.IsNullOrEmpty(cmdContent) Then Continue For
            objSQL = New SQL(tablename, lst.Count, "")
            objSQL.Content = cmdContent
            lst.Add(objSQL)
        Next
        Return JsonSerializeObject(lst.ToArray)
    End Function

    ''' <summary>
    ''' Ensures dmdichvu.ngayylclsxml is a nullable INT and sets its MS_Description text.
    ''' </summary>
    Public Function Schema_dmdichvu_add_ngayylclsxml_6_3_0_0() As String
        Dim lst As New List(Of LrSystemCore.SQL)
        Dim objSQL As LrSystemCore.SQL = Nothing
        Dim curVersion As String = ""
        Dim arrSplit() As String = Nothing
        Dim tablename As String = "dmdichvu"
        Dim cmdContent As String = ""
        Dim xelCmd As XElement
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return JsonSerializeObject(lst.ToArray)
        ' The description is compared as a whole string, so any edit to the text here, even a
        ' single character, makes the next run drop the stored property and add the new one.
        xelCmd = <s>
-- Thêm cột ngayylclsxml vào bảng dmdichvu
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'dmdichvu' AND LOWER(COLUMN_NAME) = 'ngayylclsxml')
	ALTER TABLE dmdichvu ADD [ngayylclsxml] INT NULL
ELSE
BEGIN
	ALTER TABLE dmdichvu ALTER COLUMN [ngayylclsxml] INT NULL
END

DECLARE @exval NVARCHAR(MAX) = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'dmdichvu', N'COLUMN', N'ngayylclsxml'))
IF @exval IS NULL OR @exval &lt;&gt; N'Loại ngày để lấy NGAY_YL để xuất XML đối với dịch vụ CLS (1: Ngày chỉ định; 2: Ngày nhận bệnh phẩm, ngày bắt đầu làm; 3: Lấy ngày thực hiện (ngayth))'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'dmdichvu', N'COLUMN', N'ngayylclsxml'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Loại ngày để lấy NGAY_YL để xuất XML đối với dịch vụ CLS (1: Ngày chỉ định; 2: Ngày nhận bệnh phẩm, ngày bắt đầu làm; 3: Lấy ngày thực hiện (ngayth))' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'dmdichvu', @level2type=N'COLUMN',@level2name=N'ngayylclsxml'
END
		</s>
        curVersion = xelCmd.Value
        arrSplit = curVersion.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each cmd In arrSplit
            cmdContent = cmd.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
            If String.IsNullOrEmpty(cmdContent) Then Continue For
            objSQL = New SQL(tablename, lst.Count, "")
            objSQL.Content = cmdContent
            lst.Add(objSQL)
        Next
        Return JsonSerializeObject(lst.ToArray)
    End Function

    ''' <summary>
    ''' Ensures dmptnhomthuchien.khongdayxml is BIT NOT NULL with a default of 0.
    ''' </summary>
    Public Function Schema_a_dmptnhomthuchien_add_khongdayxml_6_3_0_0() As String
        Dim lst As New List(Of LrSystemCore.SQL)
        Dim objSQL As LrSystemCore.SQL = Nothing
        Dim curVersion As String = ""
        Dim arrSplit() As String = Nothing
        Dim tablename As String = "dmptnhomthuchien"
        Dim cmdContent As String = ""
        Dim xelCmd As XElement
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return JsonSerializeObject(lst.ToArray)
        ' For an existing column the script reads the name and definition of its default
        ' constraint. @cmdcol starts as '' and stays '' when no default exists, so the IS NOT NULL
        ' test passes. The ISNULL on @defval gives '', which differs from '((0))'. In that case
        ' nothing is dropped, NULLs become 0 and DF_dmptnhomthuchien_khongdayxml is added. A
        ' default of ((1)) is dropped by name and replaced. A default already equal to ((0)) skips
        ' the block. The final ALTER to NOT NULL succeeds only while the column holds no NULLs.
        xelCmd = <s>
-- Thêm cột khongdayxml vào bảng dmptnhomthuchien
DECLARE @cmdcol NVARCHAR(MAX) = '', @colid INT = NULL, @defval NVARCHAR(MAX) = NULL

IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'dmptnhomthuchien' AND LOWER(COLUMN_NAME) = 'khongdayxml')
	ALTER TABLE dmptnhomthuchien ADD [khongdayxml] BIT NOT NULL DEFAULT((0))
ELSE
BEGIN
	SET @colid = (SELECT column_id FROM sys.columns WHERE OBJECT_ID = OBJECT_ID('dmptnhomthuchien') AND NAME = 'khongdayxml')
	SELECT @cmdcol = d.name
		, @defval = d.definition
	FROM sys.columns AS c
		JOIN sys.default_constraints AS d ON d.parent_object_id = c.[object_id] AND d.parent_column_id = c.column_id
	WHERE c.name = 'khongdayxml' AND c.[object_id] = OBJECT_ID('dmptnhomthuchien')
	IF @cmdcol IS NOT NULL AND ISNULL(@defval, '') &lt;&gt; '((0))'
	BEGIN
		IF ISNULL(@cmdcol, '') &lt;&gt; ''
		BEGIN
			SET @cmdcol = 'ALTER TABLE dmptnhomthuchien DROP CONSTRAINT ' + @cmdcol
			EXEC (@cmdcol)
		END
		SET @cmdcol = 'UPDATE dmptnhomthuchien SET khongdayxml = ''0'' WHERE khongdayxml IS NULL'
		EXEC (@cmdcol)
		ALTER TABLE dmptnhomthuchien ADD CONSTRAINT DF_dmptnhomthuchien_khongdayxml DEFAULT ((0)) FOR [khongdayxml]
	END
	ALTER TABLE dmptnhomthuchien ALTER COLUMN [khongdayxml] BIT NOT NULL
END
</s>
        curVersion = xelCmd.Value
        arrSplit = curVersion.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each cmd In arrSplit
            cmdContent = cmd.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
            If String.IsNullOrEmpty(cmdContent) Then Continue For
            objSQL = New SQL(tablename, lst.Count, "")
            objSQL.Content = cmdContent
            lst.Add(objSQL)
        Next
        Return JsonSerializeObject(lst.ToArray)
    End Function

    ''' <summary>
    ''' Applies the same default and NOT NULL repair to dmptthuchien.khongdayxml.
    ''' </summary>
    Public Function Schema_a_dmptthuchien_add_khongdayxml_6_3_0_0() As String
        Dim lst As New List(Of LrSystemCore.SQL)
        Dim objSQL As LrSystemCore.SQL = Nothing
        Dim curVersion As String = ""
        Dim arrSplit() As String = Nothing
        Dim tablename As String = "dmptthuchien"
        Dim cmdContent As String = ""
        Dim xelCmd As XElement
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return JsonSerializeObject(lst.ToArray)
        ' The constraint added here is named DF_dmptthuchien_khongdayxml. Dropping the old default
        ' first frees that name when the old constraint already used it.
        xelCmd = <s>
-- Thêm cột khongdayxml vào bảng dmptthuchien
DECLARE @cmdcol NVARCHAR(MAX) = '', @colid INT = NULL, @defval NVARCHAR(MAX) = NULL

IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'dmptthuchien' AND LOWER(COLUMN_NAME) = 'khongdayxml')
	ALTER TABLE dmptthuchien ADD [khongdayxml] BIT NOT NULL DEFAULT((0))
ELSE
BEGIN
	
	SET @colid = (SELECT column_id FROM sys.columns WHERE OBJECT_ID = OBJECT_ID('dmptthuchien') AND NAME = 'khongdayxml')
	SELECT @cmdcol = d.name
		, @defval = d.definition
	FROM sys.columns AS c
		JOIN sys.default_constraints AS d ON d.parent_object_id = c.[object_id] AND d.parent_column_id = c.column_id
	WHERE c.name = 'khongdayxml' AND c.[object_id] = OBJECT_ID('dmptthuchien')
	IF @cmdcol IS NOT NULL AND ISNULL(@defval, '') &lt;&gt; '((0))'
	BEGIN
		IF ISNULL(@cmdcol, '') &lt;&gt; ''
		BEGIN
			SET @cmdcol = 'ALTER TABLE dmptthuchien DROP CONSTRAINT ' + @cmdcol
			EXEC (@cmdcol)
		END
		SET @cmdcol = 'UPDATE dmptthuchien SET khongdayxml = ''0'' WHERE khongdayxml IS NULL'
		EXEC (@cmdcol)
		ALTER TABLE dmptthuchien ADD CONSTRAINT DF_dmptthuchien_khongdayxml DEFAULT ((0)) FOR [khongdayxml]
	END
	ALTER TABLE dmptthuchien ALTER COLUMN [khongdayxml] BIT NOT NULL
END
</s>
        curVersion = xelCmd.Value
        arrSplit = curVersion.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each cmd In arrSplit
            cmdContent = cmd.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
            If String.IsNullOrEmpty(cmdContent) Then Continue For
            objSQL = New SQL(tablename, lst.Count, "")
            objSQL.Content = cmdContent
            lst.Add(objSQL)
        Next
        Return JsonSerializeObject(lst.ToArray)
    End Function

    ''' <summary>
    ''' Ensures dmnhanvien has a maBHXH column typed NVARCHAR(50).
    ''' </summary>
    Public Function Schema_a_dmnhanvien_add_maBHXH_6_3_0_0() As String
        Dim lst As New List(Of LrSystemCore.SQL)
        Dim objSQL As LrSystemCore.SQL = Nothing
        Dim curVersion As String = ""
        Dim arrSplit() As String = Nothing
        Dim tablename As String = "dmnhanvien"
        Dim cmdContent As String = ""
        Dim xelCmd As XElement
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return JsonSerializeObject(lst.ToArray)
        ' Neither ADD nor ALTER states NULL or NOT NULL, so nullability follows the session's
        ' default settings. Shrinking an existing wider column to 50 characters fails if any
        ' stored value is longer.
        xelCmd = <s>
-- Thêm cột maBHXH vào bảng dmnhanvien
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'dmnhanvien' AND LOWER(COLUMN_NAME) = 'mabhxh')
	ALTER TABLE dmnhanvien ADD [maBHXH] NVARCHAR(50)
ELSE
BEGIN
	ALTER TABLE dmnhanvien ALTER COLUMN [maBHXH] NVARCHAR(50)
END
</s>
        curVersion = xelCmd.Value
        arrSplit = curVersion.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each cmd In arrSplit
            cmdContent = cmd.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
            If String.IsNullOrEmpty(cmdContent) Then Continue For
            objSQL = New SQL(tablename, lst.Count, "")
            objSQL.Content = cmdContent
            lst.Add(objSQL)
        Next
        Return JsonSerializeObject(lst.ToArray)
    End Function

    ''' <summary>
    ''' Yields one batch that adds thanhtoan.loidan.
    ''' </summary>
    Public Function Schema_a_thanhtoan_add_loidan_6_3_0_0() As String
        Dim lst As New List(Of LrSystemCore.SQL)
        Dim objSQL As LrSystemCore.SQL = Nothing
        Dim curVersion As String = ""
        Dim arrSplit() As String = Nothing
        Dim tablename As String = "thanhtoan"
        Dim cmdContent As String = ""
        Dim xelCmd As XElement
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return JsonSerializeObject(lst.ToArray)
        ' COL_LENGTH returns NULL when the column does not exist, which makes it a one-line
        ' existence test. An existing loidan column keeps its current type.
        xelCmd = <s>
-- Thêm cột loidan vào bảng thanhtoan
IF COL_LENGTH('thanhtoan', 'loidan') IS NULL ALTER TABLE thanhtoan ADD loidan NVARCHAR(500);
</s>
        curVersion = xelCmd.Value
        arrSplit = curVersion.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each cmd In arrSplit
            cmdContent = cmd.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
            If String.IsNullOrEmpty(cmdContent) Then Continue For
            objSQL = New SQL(tablename, lst.Count, "")
            objSQL.Content = cmdContent
            lst.Add(objSQL)
        Next
        Return JsonSerializeObject(lst.ToArray)
    End Function

    ''' <summary>
    ''' Ensures dmdoituong.khongcheckin130 is BIT NOT NULL with a default of 0.
    ''' </summary>
    Public Function Schema_a_dmdoituong_add_khongcheckin130_6_3_0_0() As String
        Dim lst As New List(Of LrSystemCore.SQL)
        Dim objSQL As LrSystemCore.SQL = Nothing
        Dim curVersion As String = ""
        Dim arrSplit() As String = Nothing
        Dim tablename As String = "dmdoituong"
        Dim cmdContent As String = ""
        Dim xelCmd As XElement
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return JsonSerializeObject(lst.ToArray)
        ' Follows the same steps as the khongdayxml repair. A missing default is added, a default
        ' other than ((0)) is replaced after NULLs are set to 0, and the column ends as NOT NULL.
        xelCmd = <s>
-- Thêm cột khongcheckin130 vào bảng dmdoituong
DECLARE @cmdcol NVARCHAR(MAX) = '', @colid INT = NULL, @defval NVARCHAR(MAX) = NULL
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'dmdoituong' AND LOWER(COLUMN_NAME) = 'khongcheckin130')
	ALTER TABLE dmdoituong ADD [khongcheckin130] BIT NOT NULL DEFAULT((0))
ELSE
BEGIN
	
	SET @colid = (SELECT column_id FROM sys.columns WHERE OBJECT_ID = OBJECT_ID('dmdoituong') AND NAME = 'khongcheckin130')
	SELECT @cmdcol = d.name
		, @defval = d.definition
	FROM sys.columns AS c
		JOIN sys.default_constraints AS d ON d.parent_object_id = c.[object_id] AND d.parent_column_id = c.column_id
	WHERE c.name = 'khongcheckin130' AND c.[object_id] = OBJECT_ID('dmdoituong')
	IF @cmdcol IS NOT NULL AND ISNULL(@defval, '') &lt;&gt; '((0))'
	BEGIN
		IF ISNULL(@cmdcol, '') &lt;&gt; ''
		BEGIN
			SET @cmdcol = 'ALTER TABLE dmdoituong DROP CONSTRAINT ' + @cmdcol
			EXEC (@cmdcol)
		END
		SET @cmdcol = 'UPDATE dmdoituong SET khongcheckin130 = ''0'' WHERE khongcheckin130 IS NULL'
		EXEC (@cmdcol)
		ALTER TABLE dmdoituong ADD CONSTRAINT DF_dmdoituong_khongcheckin130 DEFAULT ((0)) FOR [khongcheckin130]
	END
	ALTER TABLE dmdoituong ALTER COLUMN [khongcheckin130] BIT NOT NULL
END
</s>
        curVersion = xelCmd.Value
        arrSplit = curVersion.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each cmd In arrSplit
            cmdContent = cmd.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
            If String.IsNullOrEmpty(cmdContent) Then Continue For
            objSQL = New SQL(tablename, lst.Count, "")
            objSQL.Content = cmdContent
            lst.Add(objSQL)
        Next
        Return JsonSerializeObject(lst.ToArray)
    End Function

    ''' <summary>
    ''' Creates dbhistory or brings its existing columns and primary key into line, producing six
    ''' batches.
    ''' </summary>
    Public Function Schema_a_add_tbdbchange_6_3_0_0() As String
        Dim lst As New List(Of LrSystemCore.SQL)
        Dim objSQL As LrSystemCore.SQL = Nothing
        Dim curVersion As String = ""
        Dim arrSplit() As String = Nothing
        ' The tag matches the table this script creates.
        Dim tablename As String = "dbhistory"
        Dim cmdContent As String = ""
        Dim xelCmd As XElement
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return JsonSerializeObject(lst.ToArray)
        ' Each column is added if missing and otherwise altered to the listed type and NOT NULL.
        ' Adding a NOT NULL column with no default succeeds only while the table has no rows, and
        ' the ALTER fails on existing NULLs. The key test wraps each name in brackets, so a key on
        ' id alone gives '[id]' and is left alone. Any other key is dropped by name and replaced
        ' with PK_dbhistory on [id].
        xelCmd = <s>
-- Tạo bảng dbhistory
/****** Object:  Table [dbo].[dbhistory] Script Date: 24/04/2025 09:49:28 ******/

-- Sinh lệnh tạo bảng
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_TYPE='BASE TABLE' AND TABLE_NAME='dbhistory')
BEGIN
	CREATE TABLE [dbo].[dbhistory]
	(
		  [id] NVARCHAR(50) NOT NULL
		, [ngay] DATETIME NOT NULL
		, [tendulieu] NVARCHAR(500) NOT NULL
		, [servername] NVARCHAR(500) NOT NULL
		, [madonvi] NVARCHAR(50) NOT NULL
		, [tendonvi] NVARCHAR(500) NOT NULL
		, [data] NVARCHAR(MAX) NOT NULL
		, [code] NVARCHAR(50) NOT NULL
		, CONSTRAINT [PK_dbhistory] PRIMARY KEY ([id] ASC)
	)
END
{GO} 
-- Sinh lệnh Alter Column
DECLARE @cmdcol NVARCHAR(MAX) = '', @colid INT = NULL, @defval NVARCHAR(MAX) = NULL

IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'dbhistory' AND LOWER(COLUMN_NAME) = 'id')
	ALTER TABLE dbhistory ADD [id] NVARCHAR(50) NOT NULL
ELSE
BEGIN
	
	ALTER TABLE dbhistory ALTER COLUMN [id] NVARCHAR(50) NOT NULL
END

IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'dbhistory' AND LOWER(COLUMN_NAME) = 'ngay')
	ALTER TABLE dbhistory ADD [ngay] DATETIME NOT NULL
ELSE
BEGIN
	
	ALTER TABLE dbhistory ALTER COLUMN [ngay] DATETIME NOT NULL
END

IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'dbhistory' AND LOWER(COLUMN_NAME) = 'tendulieu')
	ALTER TABLE dbhistory ADD [tendulieu] NVARCHAR(500) NOT NULL
ELSE
BEGIN
	
	ALTER TABLE dbhistory ALTER COLUMN [tendulieu] NVARCHAR(500) NOT NULL
END

IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'dbhistory' AND LOWER(COLUMN_NAME) = 'servername')
	ALTER TABLE dbhistory ADD [servername] NVARCHAR(500) NOT NULL
ELSE
BEGIN
	
	ALTER TABLE dbhistory ALTER COLUMN [servername] NVARCHAR(500) NOT NULL
END

IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'dbhistory' AND LOWER(COLUMN_NAME) = 'madonvi')
	ALTER TABLE dbhistory ADD [madonvi] NVARCHAR(50) NOT NULL
ELSE
BEGIN
	
	ALTER TABLE dbhistory ALTER COLUMN [madonvi] NVARCHAR(50) NOT NULL
END

IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'dbhistory' AND LOWER(COLUMN_NAME) = 'tendonvi')
	ALTER TABLE dbhistory ADD [tendonvi] NVARCHAR(500) NOT NULL
ELSE
BEGIN
	
	ALTER TABLE dbhistory ALTER COLUMN [tendonvi] NVARCHAR(500) NOT NULL
END

IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'dbhistory' AND LOWER(COLUMN_NAME) = 'data')
	ALTER TABLE dbhistory ADD [data] NVARCHAR(MAX) NOT NULL
ELSE
BEGIN
	
	ALTER TABLE dbhistory ALTER COLUMN [data] NVARCHAR(MAX) NOT NULL
END

IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'dbhistory' AND LOWER(COLUMN_NAME) = 'code')
	ALTER TABLE dbhistory ADD [code] NVARCHAR(50) NOT NULL
ELSE
BEGIN
	
	ALTER TABLE dbhistory ALTER COLUMN [code] NVARCHAR(50) NOT NULL
END
{GO} 
-- Sinh lệnh Set PrimaryKey
DECLARE @prCol NVARCHAR(MAX) = '', @prName NVARCHAR(MAX) = '', @sqlPr NVARCHAR(MAX) = ''
SELECT @prCol = ISNULL((
	STUFF((
		SELECT ', ' + '[' + LOWER(COLUMN_NAME) + ']'
		FROM INFORMATION_SCHEMA.KEY_COLUMN_USAGE
		WHERE TABLE_NAME = 'dbhistory' AND CONSTRAINT_NAME LIKE 'PK%'
		ORDER BY COLUMN_NAME
		FOR XML PATH('')
	), 1, 2, '')), '')
IF @prCol &lt;&gt; '[id]'
BEGIN
	SET @prName = (SELECT kc.[name] FROM sys.key_constraints AS kc WHERE kc.parent_object_id = OBJECT_ID('dbhistory'))
	SET @sqlPr = 'ALTER TABLE dbhistory DROP CONSTRAINT ' + @prName
	EXEC (@sqlPr)
	ALTER TABLE dbhistory ADD CONSTRAINT PK_dbhistory PRIMARY KEY ([id])
END
{GO} 
-- Sinh lệnh tạo ForeinKey
{GO} 
-- Sinh lệnh tạo Index
{GO} 
-- Sinh lệnh tạo ExtendProperties
DECLARE @exval NVARCHAR(MAX) = ''
</s>
        curVersion = xelCmd.Value
        ' Splits into create, column, key and ExtendProperties pieces, plus two pieces holding
        ' only a comment, giving positions 0 to 5.
        arrSplit = curVersion.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each cmd In arrSplit
            cmdContent = cmd.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
            If String.IsNullOrEmpty(cmdContent) Then Continue For
            objSQL = New SQL(tablename, lst.Count, "")
            objSQL.Content = cmdContent
            lst.Add(objSQL)
        Next
        Return JsonSerializeObject(lst.ToArray)
    End Function

    Public Function Schema_tlcpngoaibhxuatxml_6_3_0_0() As String
        ' {} is an empty Object array, so a skipped update serializes the same empty array as the
        ' list-based functions do.
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return JsonSerializeObject({})
        Return ModStructure.GetTableUpdateData("tlcpngoaibhxuatxml", "6.3.0.0")
    End Function

    ''' <summary>
    ''' Delegates in the same way for xml130chocheckin. Unlike the trigger functions, it runs no
    ''' registration check.
    ''' </summary>
    Public Function Schema_N_119_xml130chocheckin_6_3_0_0() As String
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return JsonSerializeObject({})
        Return ModStructure.GetTableUpdateData("xml130chocheckin", "6.3.0.0")
    End Function

    ''' <summary>
    ''' Delegates in the same way for xml130dacheckin.
    ''' </summary>
    Public Function Schema_N_120_xml130dacheckin_6_3_0_0() As String
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return JsonSerializeObject({})
        Return ModStructure.GetTableUpdateData("xml130dacheckin", "6.3.0.0")
    End Function

    ''' <summary>
    ''' Delegates in the same way for dangkyxml130.
    ''' </summary>
    Public Function Schema_N_121_dangkyxml130_6_3_0_0() As String
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return JsonSerializeObject({})
        Return ModStructure.GetTableUpdateData("dangkyxml130", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Seeds the column-layout rows in cauhinhcotdanhmuc for tlcpngoaibhxuatxml.
    ''' </summary>
    Public Function Schema_z_001_cauhinhcotdanhmuc_add_tlcpngoaibhxuatxml_6_3_0_0() As String
        Dim lst As New List(Of LrSystemCore.SQL)
        Dim objSQL As LrSystemCore.SQL = Nothing
        Dim curVersion As String = ""
        Dim arrSplit() As String = Nothing
        Dim tablename As String = "cauhinhcotdanhmuc"
        Dim cmdContent As String = ""
        Dim xelCmd As XElement
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return JsonSerializeObject(lst.ToArray)
        ' The guard is all or nothing: if even one row for tlcpngoaibhxuatxml exists, none of the
        ' 13 inserts run, so a missing column row is not added later. mdisplayindex runs from 1 to
        ' 12, plus 99 for ghichu, independent of the insert order. Only matl sets mreadonly,
        ' midentity and mnotnull to 1.
        xelCmd = <s>
-- Thêm dữ liệu cauhinhcotdanhmuc cho bảng tlcpngoaibhxuatxml
IF NOT EXISTS (SELECT TOP 1 1 FROM cauhinhcotdanhmuc WHERE tablename = 'tlcpngoaibhxuatxml')
BEGIN
	INSERT [dbo].[cauhinhcotdanhmuc] ([tablename], [columnname], [mwidth], [mheadertext], [mvisible], [mdisplayindex], [mtextalign], [mfont], [mreadonly], [mdatasource], [mdisplaymember], [mvaluemember], [mtooltiptext], [midentity], [mautoresizemode], [mnotnull], [mupdatesource], [mupdatefield], [mfillcolumn], [mnhapfont], [mnhapmau], [mfrozen], [mkieunhap], [ct], [storedsinhma], [mformatstring]) VALUES (N'tlcpngoaibhxuatxml', N'dangdieutri', CAST(100 AS Decimal(18, 0)), N'Dạng điều trị', 1, 3, NULL, NULL, NULL, NULL, NULL, NULL, N'dangdieutri cách nhau bằng dấu phẩy (NULL lấy tất cả dạng diều trị)', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL)
	INSERT [dbo].[cauhinhcotdanhmuc] ([tablename], [columnname], [mwidth], [mheadertext], [mvisible], [mdisplayindex], [mtextalign], [mfont], [mreadonly], [mdatasource], [mdisplaymember], [mvaluemember], [mtooltiptext], [midentity], [mautoresizemode], [mnotnull], [mupdatesource], [mupdatefield], [mfillcolumn], [mnhapfont], [mnhapmau], [mfrozen], [mkieunhap], [ct], [storedsinhma], [mformatstring]) VALUES (N'tlcpngoaibhxuatxml', N'ghichu', CAST(150 AS Decimal(18, 0)), N'Ghi chú', 1, 99, NULL, NULL, NULL, NULL, NULL, NULL, N'Nội dung ghi chú', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL)
	INSERT [dbo].[cauhinhcotdanhmuc] ([tablename], [columnname], [mwidth], [mheadertext], [mvisible], [mdisplayindex], [mtextalign], [mfont], [mreadonly], [mdatasource], [mdisplaymember], [mvaluemember], [mtooltiptext], [midentity], [mautoresizemode], [mnotnull], [mupdatesource], [mupdatefield], [mfillcolumn], [mnhapfont], [mnhapmau], [mfrozen], [mkieunhap], [ct], [storedsinhma], [mformatstring]) VALUES (N'tlcpngoaibhxuatxml', N'madoituong', CAST(100 AS Decimal(18, 0)), N'Đối tượng', 1, 2, NULL, NULL, NULL, NULL, NULL, NULL, N'madoituong cách nhau bằng dấu phẩy (NULL lấy tất cả đối tượng)', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL)
	INSERT [dbo].[cauhinhcotdanhmuc] ([tablename], [columnname], [mwidth], [mheadertext], [mvisible], [mdisplayindex], [mtextalign], [mfont], [mreadonly], [mdatasource], [mdisplaymember], [mvaluemember], [mtooltiptext], [midentity], [mautoresizemode], [mnotnull], [mupdatesource], [mupdatefield], [mfillcolumn], [mnhapfont], [mnhapmau], [mfrozen], [mkieunhap], [ct], [storedsinhma], [mformatstring]) VALUES (N'tlcpngoaibhxuatxml', N'mahhdichvu', CAST(150 AS Decimal(18, 0)), N'Dịch vụ', 1, 11, NULL, NULL, NULL, NULL, NULL, NULL, N'mahh của dịch vụ cách nhau bằng dấu phẩy (NULL lấy tất cả dịch vụ)', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL)
	INSERT [dbo].[cauhinhcotdanhmuc] ([tablename], [columnname], [mwidth], [mheadertext], [mvisible], [mdisplayindex], [mtextalign], [mfont], [mreadonly], [mdatasource], [mdisplaymember], [mvaluemember], [mtooltiptext], [midentity], [mautoresizemode], [mnotnull], [mupdatesource], [mupdatefield], [mfillcolumn], [mnhapfont], [mnhapmau], [mfrozen], [mkieunhap], [ct], [storedsinhma], [mformatstring]) VALUES (N'tlcpngoaibhxuatxml', N'mahhdichvuexec', CAST(150 AS Decimal(18, 0)), N'Dịch vụ loại trừ', 1, 12, NULL, NULL, NULL, NULL, NULL, NULL, N'mahh của dịch vụ không lấy cách nhau bằng dấu phẩy (NULL không loại trừ dịch vụ nào)', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL)
	INSERT [dbo].[cauhinhcotdanhmuc] ([tablename], [columnname], [mwidth], [mheadertext], [mvisible], [mdisplayindex], [mtextalign], [mfont], [mreadonly], [mdatasource], [mdisplaymember], [mvaluemember], [mtooltiptext], [midentity], [mautoresizemode], [mnotnull], [mupdatesource], [mupdatefield], [mfillcolumn], [mnhapfont], [mnhapmau], [mfrozen], [mkieunhap], [ct], [storedsinhma], [mformatstring]) VALUES (N'tlcpngoaibhxuatxml', N'mahhthuoc', CAST(100 AS Decimal(18, 0)), N'Thuốc', 1, 9, NULL, NULL, NULL, NULL, NULL, NULL, N'mahh của thuốc cách nhau bằng dấu  phẩy (NULL lấy tất cả thuốc)', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL)
	INSERT [dbo].[cauhinhcotdanhmuc] ([tablename], [columnname], [mwidth], [mheadertext], [mvisible], [mdisplayindex], [mtextalign], [mfont], [mreadonly], [mdatasource], [mdisplaymember], [mvaluemember], [mtooltiptext], [midentity], [mautoresizemode], [mnotnull], [mupdatesource], [mupdatefield], [mfillcolumn], [mnhapfont], [mnhapmau], [mfrozen], [mkieunhap], [ct], [storedsinhma], [mformatstring]) VALUES (N'tlcpngoaibhxuatxml', N'mahhthuocexc', CAST(150 AS Decimal(18, 0)), N'Thuốc loại trừ', 1, 10, NULL, NULL, NULL, NULL, NULL, NULL, N'mahh của thuốc không lấy cách nhau bằng dấu phẩy (NULL không loại trừ thuốc nào)', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL)
	INSERT [dbo].[cauhinhcotdanhmuc] ([tablename], [columnname], [mwidth], [mheadertext], [mvisible], [mdisplayindex], [mtextalign], [mfont], [mreadonly], [mdatasource], [mdisplaymember], [mvaluemember], [mtooltiptext], [midentity], [mautoresizemode], [mnotnull], [mupdatesource], [mupdatefield], [mfillcolumn], [mnhapfont], [mnhapmau], [mfrozen], [mkieunhap], [ct], [storedsinhma], [mformatstring]) VALUES (N'tlcpngoaibhxuatxml', N'makhoan', CAST(100 AS Decimal(18, 0)), N'Khoản', 1, 5, NULL, NULL, NULL, NULL, NULL, NULL, N'makhoan của khoản thanh toán cách nhau bằng dấu phẩy (NULL lấy tất cả khoản)', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL)
	INSERT [dbo].[cauhinhcotdanhmuc] ([tablename], [columnname], [mwidth], [mheadertext], [mvisible], [mdisplayindex], [mtextalign], [mfont], [mreadonly], [mdatasource], [mdisplaymember], [mvaluemember], [mtooltiptext], [midentity], [mautoresizemode], [mnotnull], [mupdatesource], [mupdatefield], [mfillcolumn], [mnhapfont], [mnhapmau], [mfrozen], [mkieunhap], [ct], [storedsinhma], [mformatstring]) VALUES (N'tlcpngoaibhxuatxml', N'makhoanexc', CAST(150 AS Decimal(18, 0)), N'Khoản loại trừ', 1, 6, NULL, NULL, NULL, NULL, NULL, NULL, N'makhoan của khoản loại trừ cách nhau bằn dấu phẩy (NULL không loại trừ khoản nào)', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL)
	INSERT [dbo].[cauhinhcotdanhmuc] ([tablename], [columnname], [mwidth], [mheadertext], [mvisible], [mdisplayindex], [mtextalign], [mfont], [mreadonly], [mdatasource], [mdisplaymember], [mvaluemember], [mtooltiptext], [midentity], [mautoresizemode], [mnotnull], [mupdatesource], [mupdatefield], [mfillcolumn], [mnhapfont], [mnhapmau], [mfrozen], [mkieunhap], [ct], [storedsinhma], [mformatstring]) VALUES (N'tlcpngoaibhxuatxml', N'maloaidichvu', CAST(100 AS Decimal(18, 0)), N'Loại dịch vụ', 1, 7, NULL, NULL, NULL, NULL, NULL, NULL, N'maloaidichvu của loại dịch vụ cách nhau bằng dấu phẩy (NULL lấy tất cả)', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL)
	INSERT [dbo].[cauhinhcotdanhmuc] ([tablename], [columnname], [mwidth], [mheadertext], [mvisible], [mdisplayindex], [mtextalign], [mfont], [mreadonly], [mdatasource], [mdisplaymember], [mvaluemember], [mtooltiptext], [midentity], [mautoresizemode], [mnotnull], [mupdatesource], [mupdatefield], [mfillcolumn], [mnhapfont], [mnhapmau], [mfrozen], [mkieunhap], [ct], [storedsinhma], [mformatstring]) VALUES (N'tlcpngoaibhxuatxml', N'maloaidichvuexc', CAST(150 AS Decimal(18, 0)), N'Loại dịch vụ loại trừ', 1, 8, NULL, NULL, NULL, NULL, NULL, NULL, N'maloaidichvu của loại dịch vụ loại trừ cách nhau bằng dấu phẩy (NULL không loại trừ loại dịch vụ nào)', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL)
	INSERT [dbo].[cauhinhcotdanhmuc] ([tablename], [columnname], [mwidth], [mheadertext], [mvisible], [mdisplayindex], [mtextalign], [mfont], [mreadonly], [mdatasource], [mdisplaymember], [mvaluemember], [mtooltiptext], [midentity], [mautoresizemode], [mnotnull], [mupdatesource], [mupdatefield], [mfillcolumn], [mnhapfont], [mnhapmau], [mfrozen], [mkieunhap], [ct], [storedsinhma], [mformatstring]) VALUES (N'tlcpngoaibhxuatxml', N'maloaik', CAST(100 AS Decimal(18, 0)), N'Loại khoản', 1, 4, NULL, NULL, NULL, NULL, NULL, NULL, N'maloaik của loại khoản cách nhau bằng dấu phẩy (NULL lấy tất cả loại khoản)', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL)
	INSERT [dbo].[cauhinhcotdanhmuc] ([tablename], [columnname], [mwidth], [mheadertext], [mvisible], [mdisplayindex], [mtextalign], [mfont], [mreadonly], [mdatasource], [mdisplaymember], [mvaluemember], [mtooltiptext], [midentity], [mautoresizemode], [mnotnull], [mupdatesource], [mupdatefield], [mfillcolumn], [mnhapfont], [mnhapmau], [mfrozen], [mkieunhap], [ct], [storedsinhma], [mformatstring]) VALUES (N'tlcpngoaibhxuatxml', N'matl', CAST(85 AS Decimal(18, 0)), N'Mã', 1, 1, NULL, NULL, 1, NULL, NULL, NULL, N'Mã của bản ghi thiết lập', 1, NULL, 1, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL)
END
		</s>
        curVersion = xelCmd.Value
        arrSplit = curVersion.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each cmd In arrSplit
            cmdContent = cmd.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
            If String.IsNullOrEmpty(cmdContent) Then Continue For
            objSQL = New SQL(tablename, lst.Count, "")
            objSQL.Content = cmdContent
            lst.Add(objSQL)
        Next
        Return JsonSerializeObject(lst.ToArray)
    End Function
    ''' <summary>
    ''' Installs or rewrites the AFTER INSERT trigger checkinxml130dk on dangky.
    ''' </summary>
    Public Function Schema_z_002_trigger_add_checkinxml130dk_6_3_0_0() As String
        Dim flgActiveLic As Boolean = False
        Dim flgStandAlone As Boolean = False
        Dim lst As New List(Of LrSystemCore.SQL)
        Dim errLic As String = ""
        ' When registration cannot be verified this returns an empty string, not a serialized
        ' empty list. This check runs before the FlgIgnoreUpdatePrirenor test, so a failed check
        ' decides the result even when updates are to be skipped.
        If Not XmlDataHelper.VerifyRegistration(flgActiveLic, flgStandAlone, errLic) Then Return ""
        Dim objSQL As LrSystemCore.SQL = Nothing
        Dim curVersion As String = ""
        Dim arrSplit() As String = Nothing
        ' The tag is the trigger's name rather than the table it is attached to.
        Dim tablename As String = "checkinxml130dk"
        Dim cmdContent As String = ""
        Dim xelCmd As XElement
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return JsonSerializeObject(lst.ToArray)
        ' The body is stored as ALTER TRIGGER. When sys.triggers has no row of that name, REPLACE
        ' turns it into CREATE TRIGGER, so one script serves both cases. A local fast-forward
        ' cursor walks every row in INSERTED, so a multi-row insert calls spcheckinxml130 once per
        ' makcb, with @noicheckin 1 and a NULL @ngaycheckin.
        xelCmd = <s>
-- Thêm Trigger checkinxml130dk vào bảng dangky
DECLARE @sql NVARCHAR(MAX) = '
/****** Object:  Trigger [dbo].[checkinxml130dk]    Script Date: 20/06/2023 10:32:48 ******/
-- =============================================
-- Author:		Tran Minh Khoa
-- Create date: 20/06/2023
-- Description:	CheckIn XML 130
-- =============================================
ALTER TRIGGER [dbo].[checkinxml130dk]
   ON [dbo].[dangky] 
   AFTER INSERT
AS 
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;
	
	-- Nạp thông tin liên quan
	DECLARE @makcb NVARCHAR(15)
	DECLARE curCheckin CURSOR LOCAL FAST_FORWARD FOR
	SELECT b1.makcb
	FROM INSERTED AS b1 WITH (NOLOCK)
	OPEN curCheckin
	FETCH NEXT FROM curCheckin INTO @makcb
	WHILE @@FETCH_STATUS = 0
	BEGIN
    -- Gọi Proc CheckIn XML 130
    EXEC spcheckinxml130
    	@makcb = @makcb,
    	@noicheckin = 1,
    	@ngaycheckin = null
		FETCH NEXT FROM curCheckin INTO @makcb
	END
	CLOSE curCheckin
	DEALLOCATE curCheckin
END
'
IF NOT EXISTS (SELECT 1 FROM sys.triggers WHERE [name] = 'checkinxml130dk')
BEGIN
    SET @sql = REPLACE(@sql, 'ALTER TRIGGER', 'CREATE TRIGGER')
END
EXEC(@sql)
</s>
        curVersion = xelCmd.Value
        arrSplit = curVersion.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each cmd In arrSplit
            cmdContent = cmd.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
            If String.IsNullOrEmpty(cmdContent) Then Continue For
            objSQL = New SQL(tablename, lst.Count, "")
            objSQL.Content = cmdContent
            lst.Add(objSQL)
        Next
        Return JsonSerializeObject(lst.ToArray)
    End Function
    ''' <summary>
    ''' Installs or rewrites checkinxml130kb on khambenh, in the same way as the dangky trigger.
    ''' </summary>
    Public Function Schema_z_002_trigger_add_checkinxml130kb_6_3_0_0() As String
        Dim flgActiveLic As Boolean = False
        Dim flgStandAlone As Boolean = False
        Dim lst As New List(Of LrSystemCore.SQL)
        Dim errLic As String = ""
        ' The same registration gate as the dangky trigger: a failed check returns an empty string
        ' before the skip flag is read.
        If Not XmlDataHelper.VerifyRegistration(flgActiveLic, flgStandAlone, errLic) Then Return ""
        Dim objSQL As LrSystemCore.SQL = Nothing
        Dim curVersion As String = ""
        Dim arrSplit() As String = Nothing
        Dim tablename As String = "checkinxml130kb"
        Dim cmdContent As String = ""
        Dim xelCmd As XElement
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return JsonSerializeObject(lst.ToArray)
        ' Differs from the dangky trigger only in its table and in passing @noicheckin = 2, so
        ' spcheckinxml130 receives a different value depending on which table got the insert.
        xelCmd = <s>
-- Thêm Trigger checkinxml130kb vào bảng dangky
DECLARE @sql NVARCHAR(MAX) = '
/****** Object:  Trigger [dbo].[checkinxml130kb]    Script Date: 20/06/2023 10:40:59 ******/
-- =============================================
-- Author:		Tran Minh Khoa
-- Create date: 20/06/2023
-- Description:	CheckIn XML 130
-- =============================================
ALTER TRIGGER [dbo].[checkinxml130kb]
   ON [dbo].[khambenh]
   AFTER INSERT
AS 
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;
	
	-- Nạp thông tin liên quan
	DECLARE @makcb NVARCHAR(15)
	DECLARE curCheckin CURSOR LOCAL FAST_FORWARD FOR
	SELECT b1.makcb
	FROM INSERTED AS b1 WITH (NOLOCK)
	OPEN curCheckin
	FETCH NEXT FROM curCheckin INTO @makcb
	WHILE @@FETCH_STATUS = 0
	BEGIN
    -- Gọi Proc CheckIn XML 130
    EXEC spcheckinxml130
    	@makcb = @makcb,
    	@noicheckin = 2,
    	@ngaycheckin = null
		FETCH NEXT FROM curCheckin INTO @makcb
	END
	CLOSE curCheckin
	DEALLOCATE curCheckin
END
'
IF NOT EXISTS (SELECT 1 FROM sys.triggers WHERE [name] = 'checkinxml130kb')
BEGIN
    SET @sql = REPLACE(@sql, 'ALTER TRIGGER', 'CREATE TRIGGER')
END
EXEC(@sql)
</s>
        curVersion = xelCmd.Value
        arrSplit = curVersion.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each cmd In arrSplit
            cmdContent = cmd.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
            If String.IsNullOrEmpty(cmdContent) Then Continue For
            objSQL = New SQL(tablename, lst.Count, "")
            objSQL.Content = cmdContent
            lst.Add(objSQL)
        Next
        Return JsonSerializeObject(lst.ToArray)
    End Function
    ''' <summary>
    ''' Yields one batch that adds dieutrihiv.malydochuyenphacdo as a nullable int when COL_LENGTH
    ''' reports it missing.
    ''' </summary>
    Public Function Schema_z_003_dieutrihiv_add_malydochuyenphacdo_6_3_0_0() As String
        Dim lst As New List(Of LrSystemCore.SQL)
        Dim objSQL As LrSystemCore.SQL = Nothing
        Dim curVersion As String = ""
        Dim arrSplit() As String = Nothing
        Dim tablename As String = "cauhinhcotdanhmuc"
        Dim cmdContent As String = ""
        Dim xelCmd As XElement
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return JsonSerializeObject(lst.ToArray)
        ' An existing column of that name is left as it is. Nothing here changes its type.
        xelCmd = <s>
-- Thêm dữ liệu malydochuyenphacdo cho bảng dieutrihiv
IF COL_LENGTH('dieutrihiv', 'malydochuyenphacdo') IS NULL ALTER TABLE dieutrihiv ADD malydochuyenphacdo int;
		</s>
        curVersion = xelCmd.Value
        arrSplit = curVersion.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each cmd In arrSplit
            cmdContent = cmd.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
            If String.IsNullOrEmpty(cmdContent) Then Continue For
            objSQL = New SQL(tablename, lst.Count, "")
            objSQL.Content = cmdContent
            lst.Add(objSQL)
        Next
        Return JsonSerializeObject(lst.ToArray)
    End Function
    ''' <summary>
    ''' Ensures thanhtoanct.cachdung is a nullable NVARCHAR(MAX).
    ''' </summary>
    Public Function Schema_z_004_thanhtoanct_add_cachdung_6_3_0_0() As String
        Dim lst As New List(Of LrSystemCore.SQL)
        Dim objSQL As LrSystemCore.SQL = Nothing
        Dim curVersion As String = ""
        Dim arrSplit() As String = Nothing
        Dim tablename As String = "thanhtoanct"
        Dim cmdContent As String = ""
        Dim xelCmd As XElement
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return JsonSerializeObject(lst.ToArray)
        ' Widening an existing column to NVARCHAR(MAX) keeps its values. Only a column of an
        ' incompatible type would make the ALTER fail.
        xelCmd = <s>
-- Thêm dữ liệu cachdung cho bảng thanhtoanct
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'thanhtoanct' AND LOWER(COLUMN_NAME) = 'cachdung')
	ALTER TABLE thanhtoanct ADD [cachdung] NVARCHAR(MAX) NULL
ELSE
BEGIN
	ALTER TABLE thanhtoanct ALTER COLUMN [cachdung] NVARCHAR(MAX) NULL
END
		</s>
        curVersion = xelCmd.Value
        arrSplit = curVersion.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each cmd In arrSplit
            cmdContent = cmd.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
            If String.IsNullOrEmpty(cmdContent) Then Continue For
            objSQL = New SQL(tablename, lst.Count, "")
            objSQL.Content = cmdContent
            lst.Add(objSQL)
        Next
        Return JsonSerializeObject(lst.ToArray)
    End Function
    ''' <summary>
    ''' Adds thanhtoanct.ngayketquaxml as a DATETIME column only when it is missing.
    ''' </summary>
    Public Function Schema_z_005_thanhtoanct_add_ngayketquaxml_6_3_0_0() As String
        Dim lst As New List(Of LrSystemCore.SQL)
        Dim objSQL As LrSystemCore.SQL = Nothing
        Dim curVersion As String = ""
        Dim arrSplit() As String = Nothing
        Dim tablename As String = "thanhtoanct"
        Dim cmdContent As String = ""
        Dim xelCmd As XElement
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return JsonSerializeObject(lst.ToArray)
        ' With no ELSE branch, an existing column keeps whatever type it already has.
        xelCmd = <s>
-- Thêm dữ liệu ngayketquaxml cho bảng thanhtoanct
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'thanhtoanct' AND LOWER(COLUMN_NAME) = 'ngayketquaxml')
BEGIN
	ALTER TABLE thanhtoanct ADD ngayketquaxml DATETIME
END
		</s>
        curVersion = xelCmd.Value
        arrSplit = curVersion.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each cmd In arrSplit
            cmdContent = cmd.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
            If String.IsNullOrEmpty(cmdContent) Then Continue For
            objSQL = New SQL(tablename, lst.Count, "")
            objSQL.Content = cmdContent
            lst.Add(objSQL)
        Next
        Return JsonSerializeObject(lst.ToArray)
    End Function
    ''' <summary>
    ''' Adds dmchiso.khongdaybhyt as BIT NOT NULL DEFAULT 0 when COL_LENGTH reports it missing.
    ''' </summary>
    Public Function Schema_z_006_dmchiso_add_khongdaybhyt_6_3_0_0() As String
        Dim lst As New List(Of LrSystemCore.SQL)
        Dim objSQL As LrSystemCore.SQL = Nothing
        Dim curVersion As String = ""
        Dim arrSplit() As String = Nothing
        Dim tablename As String = "dmchiso"
        Dim cmdContent As String = ""
        Dim xelCmd As XElement
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return JsonSerializeObject(lst.ToArray)
        ' The default constraint is unnamed, so SQL Server generates its name, and existing rows
        ' are filled with 0.
        xelCmd = <s>
-- Thêm cột khongdaybhyt vào bảng dmchiso
IF COL_LENGTH('dmchiso','khongdaybhyt') IS NULL
BEGIN
    ALTER TABLE dbo.dmchiso ADD khongdaybhyt BIT NOT NULL DEFAULT 0
END
		</s>
        curVersion = xelCmd.Value
        arrSplit = curVersion.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each cmd In arrSplit
            cmdContent = cmd.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
            If String.IsNullOrEmpty(cmdContent) Then Continue For
            objSQL = New SQL(tablename, lst.Count, "")
            objSQL.Content = cmdContent
            lst.Add(objSQL)
        Next
        Return JsonSerializeObject(lst.ToArray)
    End Function
    ''' <summary>
    ''' Ensures two thanhtoanrv columns, canxuatlaixml and ngaycuoiclskqsautt, in one batch.
    ''' </summary>
    Public Function Schema_z_thanhtoanrv_add_canxuatlaixml_6_3_0_0() As String
        Dim lst As New List(Of LrSystemCore.SQL)
        Dim objSQL As LrSystemCore.SQL = Nothing
        Dim curVersion As String = ""
        Dim arrSplit() As String = Nothing
        Dim tablename As String = "thanhtoanrv"
        Dim cmdContent As String = ""
        Dim xelCmd As XElement
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return JsonSerializeObject(lst.ToArray)
        ' canxuatlaixml goes through the default and NOT NULL repair, ending with
        ' DF_thanhtoanrv_canxuatlaixml when the old default differed. ngaycuoiclskqsautt is added
        ' or altered to a nullable DATETIME. Because both sit in one batch, an error in the first
        ' part stops the second.
        xelCmd = <s>
-- Thêm cột canxuatlaixml vào bảng thanhtoanrv
DECLARE @cmdcol NVARCHAR(MAX) = '', @colid INT = NULL, @defval NVARCHAR(MAX) = NULL
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'thanhtoanrv' AND LOWER(COLUMN_NAME) = 'canxuatlaixml')
	ALTER TABLE thanhtoanrv ADD [canxuatlaixml] BIT NOT NULL DEFAULT((0))
ELSE
BEGIN
	SET @colid = (SELECT column_id FROM sys.columns WHERE OBJECT_ID = OBJECT_ID('thanhtoanrv') AND NAME = 'canxuatlaixml')
	SELECT @cmdcol = d.name
		, @defval = d.definition
	FROM sys.columns AS c
		JOIN sys.default_constraints AS d ON d.parent_object_id = c.[object_id] AND d.parent_column_id = c.column_id
	WHERE c.name = 'canxuatlaixml' AND c.[object_id] = OBJECT_ID('thanhtoanrv')
	IF @cmdcol IS NOT NULL AND ISNULL(@defval, '') &lt;&gt; '((0))'
	BEGIN
		IF ISNULL(@cmdcol, '') &lt;&gt; ''
		BEGIN
			SET @cmdcol = 'ALTER TABLE thanhtoanrv DROP CONSTRAINT ' + @cmdcol
			EXEC (@cmdcol)
		END
		SET @cmdcol = 'UPDATE thanhtoanrv SET canxuatlaixml = ''0'' WHERE canxuatlaixml IS NULL'
		EXEC (@cmdcol)
		ALTER TABLE thanhtoanrv ADD CONSTRAINT DF_thanhtoanrv_canxuatlaixml DEFAULT ((0)) FOR [canxuatlaixml]
	END
	ALTER TABLE thanhtoanrv ALTER COLUMN [canxuatlaixml] BIT NOT NULL
END

IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'thanhtoanrv' AND LOWER(COLUMN_NAME) = 'ngaycuoiclskqsautt')
	ALTER TABLE thanhtoanrv ADD [ngaycuoiclskqsautt] DATETIME NULL
ELSE
BEGIN
	ALTER TABLE thanhtoanrv ALTER COLUMN [ngaycuoiclskqsautt] DATETIME NULL
END
</s>
        curVersion = xelCmd.Value
        arrSplit = curVersion.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each cmd In arrSplit
            cmdContent = cmd.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
            If String.IsNullOrEmpty(cmdContent) Then Continue For
            objSQL = New SQL(tablename, lst.Count, "")
            objSQL.Content = cmdContent
            lst.Add(objSQL)
        Next
        Return JsonSerializeObject(lst.ToArray)
    End Function
    ''' <summary>
    ''' Ensures two columns on dmttthuocvattutheongay: hamluong and maduongdung.
    ''' </summary>
    Public Function Schema_z_dmttthuocvattutheongay_add_hamluong_6_3_0_0() As String
        Dim lst As New List(Of LrSystemCore.SQL)
        Dim objSQL As LrSystemCore.SQL = Nothing
        Dim curVersion As String = ""
        Dim arrSplit() As String = Nothing
        Dim tablename As String = "dmttthuocvattutheongay"
        Dim cmdContent As String = ""
        Dim xelCmd As XElement
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return JsonSerializeObject(lst.ToArray)
        ' hamluong is set to NVARCHAR(4000) NULL, which fails on an existing wider column if any
        ' value exceeds 4000 characters. maduongdung becomes INT NULL, which fails if stored
        ' values cannot convert.
        xelCmd = <s>
-- Thêm cột hamluong và maduongdung vào dmttthuocvattutheongay
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'dmttthuocvattutheongay' AND LOWER(COLUMN_NAME) = 'hamluong')
	ALTER TABLE dmttthuocvattutheongay ADD [hamluong] NVARCHAR(4000) NULL
ELSE
BEGIN
	ALTER TABLE dmttthuocvattutheongay ALTER COLUMN [hamluong] NVARCHAR(4000) NULL
END

IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'dmttthuocvattutheongay' AND LOWER(COLUMN_NAME) = 'maduongdung')
	ALTER TABLE dmttthuocvattutheongay ADD [maduongdung] INT NULL
ELSE
BEGIN
	ALTER TABLE dmttthuocvattutheongay ALTER COLUMN [maduongdung] INT NULL
END
</s>
        curVersion = xelCmd.Value
        arrSplit = curVersion.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each cmd In arrSplit
            cmdContent = cmd.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
            If String.IsNullOrEmpty(cmdContent) Then Continue For
            objSQL = New SQL(tablename, lst.Count, "")
            objSQL.Content = cmdContent
            lst.Add(objSQL)
        Next
        ' Returns a single batch, tagged dmttthuocvattutheongay at position 0.
        Return JsonSerializeObject(lst.ToArray)
    End Function
End Class

Imports LrSystemCore

Partial Public Class CreateSchema
#Region "N"

#Region "benhnhan"

#End Region

#End Region

#Region "CTQ"

#End Region

#Region "A"
    ''' <summary>
    ''' The literal holds one {GO} marker, and both sides of it hold statements. The result is
    ''' therefore two SQL entries: "0" for the column batch and "1" for the description batch.
    ''' </summary>
    Public Function Schema_a_dmhinhthuctt_add_sdnguontien_6_3_0_0() As String
        Dim Sqls As New List(Of SQL)
        Dim Sql As SQL = Nothing
        Dim Content = ""
        Dim Sqlpars() As String = Nothing
        Dim TableName As String = "dmhinhthuctt"

        ' When the flag is set no script is built and the caller gets the JSON of an empty array,
        ' so the column is left as it is.
        If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({})
        ' The script is an XML literal, and x.Value returns its text with entities decoded, so the
        ' &lt;&gt; written here reaches SQL Server as <>. The first batch can be rerun. It adds
        ' the BIT column only when it is missing. Otherwise it replaces a default whose stored
        ' definition is not ((0)), fills NULLs with 0, and then forces NOT NULL. ALTER COLUMN to
        ' NOT NULL fails while any row holds NULL. A column with no default constraint at all
        ' also enters the inner block, so its NULLs are filled and the default is added.
        Dim x As XElement = <s>
DECLARE @cmdcol NVARCHAR(MAX), @defval NVARCHAR(MAX)
DECLARE @colid INT = NULL

-- Thêm cột sdnguontien vào bảng dmhinhthuctt
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'dmhinhthuctt' AND LOWER(COLUMN_NAME) = 'sdnguontien')
	ALTER TABLE dmhinhthuctt ADD [sdnguontien] BIT NOT NULL DEFAULT((0))
ELSE
BEGIN
	
	SET @colid = (SELECT column_id FROM sys.columns WHERE OBJECT_ID = OBJECT_ID('dmhinhthuctt') AND NAME = 'sdnguontien')
	SELECT @cmdcol = d.name
		, @defval = d.definition
	FROM sys.columns AS c
		JOIN sys.default_constraints AS d ON d.parent_object_id = c.[object_id] AND d.parent_column_id = c.column_id
	WHERE c.name = 'sdnguontien' AND c.[object_id] = OBJECT_ID('dmhinhthuctt')
	IF ISNULL(@defval, '') &lt;&gt; '((0))'
	BEGIN
		IF ISNULL(@cmdcol, '') &lt;&gt; ''
		BEGIN
			SET @cmdcol = 'ALTER TABLE dmhinhthuctt DROP CONSTRAINT ' + @cmdcol
			EXEC (@cmdcol)
		END
		SET @cmdcol = 'UPDATE dmhinhthuctt SET sdnguontien = ''0'' WHERE sdnguontien IS NULL'
		EXEC (@cmdcol)
		ALTER TABLE dmhinhthuctt ADD CONSTRAINT DF_dmhinhthuctt_sdnguontien DEFAULT ((0)) FOR [sdnguontien]
	END
	ALTER TABLE dmhinhthuctt ALTER COLUMN [sdnguontien] BIT NOT NULL
END

{GO}
-- Tạo ExptendedProperties
DECLARE @exval NVARCHAR(MAX) = ''

SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'dmhinhthuctt', N'COLUMN', N'sdnguontien'))
IF @exval IS NULL OR @exval &lt;&gt; N'Cho phép nhập nguồn tiền'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'dmhinhthuctt', N'COLUMN', N'sdnguontien'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Cho phép nhập nguồn tiền' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'dmhinhthuctt', @level2type=N'COLUMN',@level2name=N'sdnguontien'
END
</s>
        Content = x.Value
        ' RemoveEmptyEntries drops only zero-length pieces, such as when {GO} sits at the very
        ' start or end. Pieces holding only line breaks get past it and are caught by the trim and
        ' check below.
        Sqlpars = Content.Split({"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        '// Tách và kiểm tra lần lượt trước khi thêm vào danh sách
        For Each s In Sqlpars
            ' Each Trim call strips only its own character from both ends, one call after another.
            ' A leading LF left after the space trim is removed by the next call, but a piece made
            ' of LF, space, LF still ends as a single space and is kept.
            Dim s1 As String = s.Trim({" "c}).Trim({CChar(vbLf)}).Trim({CChar(vbCr)})
            If String.IsNullOrEmpty(s1) Then Continue For
            ' The second argument is the list count before this Add, so batches are numbered "0",
            ' "1" and so on in script order. Skipped pieces take no number.
            Sql = New SQL(TableName, CStr(Sqls.Count), "")
            Sql.Content = s1
            Sqls.Add(Sql)
        Next
        ' ToArray hands the serializer an SQL array, the same shape the dangkygoi methods return.
        Return JsonSerializeObject(Sqls.ToArray)
    End Function

    ''' <summary>
    ''' Follows the same steps as the dmhinhthuctt method, for the BIT column khongxuathddt of
    ''' dmquyentc. The column is added NOT NULL with default 0 when missing; otherwise its default
    ''' is made ((0)), NULLs become 0 and NOT NULL is enforced, and a second batch sets its
    ''' MS_Description.
    ''' </summary>
    Public Function Schema_a_dmquyentc_add_khongxuathddt_6_3_0_0() As String
        Dim Sqls As New List(Of SQL)
        Dim Sql As SQL = Nothing
        Dim Content = ""
        Dim Sqlpars() As String = Nothing
        Dim TableName As String = "dmquyentc"

        If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({})
        ' The UPDATE runs through EXEC because a direct UPDATE naming khongxuathddt would stop the
        ' whole batch from compiling on a table that does not have that column yet, even though
        ' that branch would not run.
        Dim x As XElement = <s>
DECLARE @cmdcol NVARCHAR(MAX), @defval NVARCHAR(MAX)
DECLARE @colid INT = NULL

-- Thêm cột khongxuathddt vào bảng dmquyentc
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'dmquyentc' AND LOWER(COLUMN_NAME) = 'khongxuathddt')
	ALTER TABLE dmquyentc ADD [khongxuathddt] BIT NOT NULL DEFAULT((0))
ELSE
BEGIN
	
	SET @colid = (SELECT column_id FROM sys.columns WHERE OBJECT_ID = OBJECT_ID('dmquyentc') AND NAME = 'khongxuathddt')
	SELECT @cmdcol = d.name
		, @defval = d.definition
	FROM sys.columns AS c
		JOIN sys.default_constraints AS d ON d.parent_object_id = c.[object_id] AND d.parent_column_id = c.column_id
	WHERE c.name = 'khongxuathddt' AND c.[object_id] = OBJECT_ID('dmquyentc')
	IF ISNULL(@defval, '') &lt;&gt; '((0))'
	BEGIN
		IF ISNULL(@cmdcol, '') &lt;&gt; ''
		BEGIN
			SET @cmdcol = 'ALTER TABLE dmquyentc DROP CONSTRAINT ' + @cmdcol
			EXEC (@cmdcol)
		END
		SET @cmdcol = 'UPDATE dmquyentc SET khongxuathddt = ''0'' WHERE khongxuathddt IS NULL'
		EXEC (@cmdcol)
		ALTER TABLE dmquyentc ADD CONSTRAINT DF_dmquyentc_khongxuathddt DEFAULT ((0)) FOR [khongxuathddt]
	END
	ALTER TABLE dmquyentc ALTER COLUMN [khongxuathddt] BIT NOT NULL
END

{GO}
-- Tạo ExptendedProperties
DECLARE @exval NVARCHAR(MAX) = ''

SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'dmquyentc', N'COLUMN', N'khongxuathddt'))
IF @exval IS NULL OR @exval &lt;&gt; N'Không xuất HDDT (Quyển không xuất HDDT)'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'dmquyentc', N'COLUMN', N'khongxuathddt'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Không xuất HDDT (Quyển không xuất HDDT)' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'dmquyentc', @level2type=N'COLUMN',@level2name=N'khongxuathddt'
END
</s>
        Content = x.Value
        Sqlpars = Content.Split({"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        '// Tách và kiểm tra lần lượt trước khi thêm vào danh sách
        For Each s In Sqlpars
            Dim s1 As String = s.Trim({" "c}).Trim({CChar(vbLf)}).Trim({CChar(vbCr)})
            If String.IsNullOrEmpty(s1) Then Continue For
            Sql = New SQL(TableName, CStr(Sqls.Count), "")
            Sql.Content = s1
            Sqls.Add(Sql)
        Next
        Return JsonSerializeObject(Sqls.ToArray)
    End Function

    ''' <summary>
    ''' For thuchi, tiengiftcard is added as a nullable DECIMAL(18,5) when absent. When it is
    ''' present, ALTER COLUMN runs on every call and sets that type and nullability again, which
    ''' fails if a stored value does not fit.
    ''' </summary>
    Public Function Schema_a_thuchi_add_tiengiftcard_6_3_0_0() As String
        Dim Sqls As New List(Of SQL)
        Dim Sql As SQL = Nothing
        Dim Content = ""
        Dim Sqlpars() As String = Nothing
        Dim TableName As String = "tiengiftcard"

        If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({})
        ' The second batch reads the column's MS_Description. When it is missing or differs from
        ' the text here, any old one is dropped and the new one is added, so a rerun with the same
        ' text changes nothing.
        Dim x As XElement = <s>
DECLARE @cmdcol NVARCHAR(MAX), @defval NVARCHAR(MAX)
DECLARE @colid INT = NULL

-- Thêm cột tiengiftcard vào bảng thuchi
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'thuchi' AND LOWER(COLUMN_NAME) = 'tiengiftcard')
	ALTER TABLE thuchi ADD [tiengiftcard] DECIMAL(18,5) NULL
ELSE
BEGIN
	ALTER TABLE thuchi ALTER COLUMN [tiengiftcard] DECIMAL(18,5) NULL
END

{GO}
-- Tạo ExptendedProperties
DECLARE @exval NVARCHAR(MAX) = ''

SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'thuchi', N'COLUMN', N'tiengiftcard'))
IF @exval IS NULL OR @exval &lt;&gt; N'Tiền Gift Card được trừ trên phiếu'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'thuchi', N'COLUMN', N'tiengiftcard'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Tiền Gift Card được trừ trên phiếu' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'thuchi', @level2type=N'COLUMN',@level2name=N'tiengiftcard'
END
</s>
        Content = x.Value
        Sqlpars = Content.Split({"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        '// Tách và kiểm tra lần lượt trước khi thêm vào danh sách
        For Each s In Sqlpars
            Dim s1 As String = s.Trim({" "c}).Trim({CChar(vbLf)}).Trim({CChar(vbCr)})
            If String.IsNullOrEmpty(s1) Then Continue For
            Sql = New SQL(TableName, CStr(Sqls.Count), "")
            Sql.Content = s1
            Sqls.Add(Sql)
        Next
        Return JsonSerializeObject(Sqls.ToArray)
    End Function

    ''' <summary>
    ''' Does the same for huythuchi, with the same column type and description text, so tiengiftcard
    ''' has the same definition in both tables.
    ''' </summary>
    Public Function Schema_a_huythuchi_add_tiengiftcard_6_3_0_0() As String
        Dim Sqls As New List(Of SQL)
        Dim Sql As SQL = Nothing
        Dim Content = ""
        Dim Sqlpars() As String = Nothing
        Dim TableName As String = "tiengiftcard"

        If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({})
        Dim x As XElement = <s>
DECLARE @cmdcol NVARCHAR(MAX), @defval NVARCHAR(MAX)
DECLARE @colid INT = NULL

-- Thêm cột tiengiftcard vào bảng huythuchi
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'huythuchi' AND LOWER(COLUMN_NAME) = 'tiengiftcard')
	ALTER TABLE huythuchi ADD [tiengiftcard] DECIMAL(18,5) NULL
ELSE
BEGIN
	ALTER TABLE huythuchi ALTER COLUMN [tiengiftcard] DECIMAL(18,5) NULL
END

{GO}
-- Tạo ExptendedProperties
DECLARE @exval NVARCHAR(MAX) = ''

SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'huythuchi', N'COLUMN', N'tiengiftcard'))
IF @exval IS NULL OR @exval &lt;&gt; N'Tiền Gift Card được trừ trên phiếu'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'huythuchi', N'COLUMN', N'tiengiftcard'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Tiền Gift Card được trừ trên phiếu' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'huythuchi', @level2type=N'COLUMN',@level2name=N'tiengiftcard'
END
</s>
        Content = x.Value
        Sqlpars = Content.Split({"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        '// Tách và kiểm tra lần lượt trước khi thêm vào danh sách
        For Each s In Sqlpars
            Dim s1 As String = s.Trim({" "c}).Trim({CChar(vbLf)}).Trim({CChar(vbCr)})
            If String.IsNullOrEmpty(s1) Then Continue For
            Sql = New SQL(TableName, CStr(Sqls.Count), "")
            Sql.Content = s1
            Sqls.Add(Sql)
        Next
        Return JsonSerializeObject(Sqls.ToArray)
    End Function
#End Region

#Region "Đăng ký gói"
    ''' <summary>
    ''' Tạo bảng dangkygoi
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Schema01_dangkygoi() As String
        ' This method does not check FlgIgnoreUpdateGiap. ReDim Preserve on Nothing yields a
        ' one-element array, so Sqls.Length - 1 is 0 and the entry is numbered CStr(1) = "1",
        ' unlike the zero-based numbering of the {GO}-split methods.
        Dim Sqls() As SQL = Nothing
        ReDim Preserve Sqls(0)
        ' CREATE TABLE runs only when OBJECT_ID finds no table named dangkygoi. A rerun is
        ' therefore a no-op, and an existing table is not changed to match these columns.
        Sqls(Sqls.Length - 1) = New SQL("dangkygoi", CStr(Sqls.Length), "") With {.Content = <SQL>If Object_ID(N'dangkygoi',N'Table') Is Null
    Begin
        CREATE TABLE [dbo].[dangkygoi](
          [madangky] [nvarchar](20) NOT NULL,
          [nguoitao] [int] NOT NULL,
          [ngaytao] [datetime] NOT NULL,
          [hoten] [nvarchar](250) NOT NULL,
          [maphai] [int] NOT NULL,
          [ngaysinh] [datetime] NOT NULL,
          [socmnd] [nvarchar](50) NULL,
          [dienthoai] [nvarchar](55) NULL,
          [sonha] [nvarchar](50) NULL,
          [thonpho] [nvarchar](200) NULL,
          [mapx] [int] NULL,
          [maqh] [int] NULL,
          [matt] [int] NULL,
          [magoi] [int] NOT NULL,
          [ngaydukienkham] [datetime] NOT NULL,
          [ghichu] [nvarchar](max) NULL,
            CONSTRAINT [PK_dangkygoi] PRIMARY KEY NONCLUSTERED ([madangky] ASC) ON [PRIMARY]
        )
    End</SQL>.Value}
        ' The array is serialized directly; its single element is the whole script.
        Return JsonSerializeObject(Sqls)
    End Function

    ''' <summary>
    ''' Tạo bảng dangkygoict
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Schema02_dangkygoict() As String
        Dim Sqls() As SQL = Nothing
        ReDim Preserve Sqls(0)
        ' The foreign key needs dangkygoi and its primary key on madangky to exist already,
        ' otherwise CREATE TABLE fails. Schema01_dangkygoi's script must therefore have run first.
        Sqls(Sqls.Length - 1) = New SQL("dangkygoict", CStr(Sqls.Length), "") With {.Content = <SQL>If Object_ID(N'dangkygoict',N'Table') Is Null
    Begin
        CREATE TABLE [dbo].[dangkygoict](
          [madangkyct] [int] NOT NULL,
          [madangky] [nvarchar](20) NOT NULL,
          [makcb] [nvarchar](15) NOT NULL,
          CONSTRAINT [PK_dangkygoict] PRIMARY KEY NONCLUSTERED([madangkyct] ASC) ON [PRIMARY],
            CONSTRAINT [FK_dangkygoict_madangky] Foreign Key(madangky) References dangkygoi(madangky)
        )
    End</SQL>.Value}
        Return JsonSerializeObject(Sqls)
    End Function

    ''' <summary>
    ''' Thêm cột madangky vào bảng dangky
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Schema03_dangky() As String
        Dim Sqls() As SQL = Nothing
        ReDim Preserve Sqls(0)
        ' Numbered by the literal 1 rather than from the array length; with a one-element array
        ' both give "1".
        Sqls(Sqls.Length - 1) = New SQL("dangky", CStr(1), "")
        With Sqls(Sqls.Length - 1)
            ' COL_LENGTH returns NULL when the column is missing, so the column and its foreign
            ' key are added together, once. If madangky already exists without the key, neither is
            ' added. The key is added through EXEC so that statement is compiled only after the
            ' ADD has run, and it needs dangkygoi to exist.
            .Content = <SQL>
IF COL_LENGTH('dangky', 'madangky') IS NULL
BEGIN
    ALTER TABLE dangky ADD madangky [nvarchar](20);
    EXEC(N'ALTER TABLE dangky ADD CONSTRAINT [FK_dangky_madangky] Foreign Key(madangky) References dangkygoi(madangky)');
END
</SQL>.Value
        End With
        Return JsonSerializeObject(Sqls)
    End Function
#End Region

#Region "Danh mục"

#End Region

#Region "Thu chi"

#End Region

#Region "Cập nhật dữ liệu"
    ''' <summary>
    ''' Cập nhật dữ liệu bảng dmnoidungtc
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Schema_N_102_dmnoidungtc_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({}) Else Return ModStructure.GetTableUpdateData("dmnoidungtc", "6.3.0.0")
    End Function

    ''' <summary>
    ''' Cập nhật dữ liệu bảng dmnguontien
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Schema_N_049_dmnguontien_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({}) Else Return ModStructure.GetTableUpdateData("dmnguontien", "6.3.0.0")
    End Function

    ''' <summary>
    ''' Cập nhật dữ liệu bảng dmnganhang
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Schema_N_056_dmnganhang_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({}) Else Return ModStructure.GetTableUpdateData("dmnganhang", "6.3.0.0")
    End Function

    ''' <summary>
    ''' Cập nhật dữ liệu bảng dmcoquan
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Schema_N_057_dmcoquan_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({}) Else Return ModStructure.GetTableUpdateData("dmcoquan", "6.3.0.0")
    End Function

    ''' <summary>
    ''' Cập nhật dữ liệu bảng dmhangthegiftcard
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Schema_N_175_dmhangthegiftcard_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({}) Else Return ModStructure.GetTableUpdateData("dmhangthegiftcard", "6.3.0.0")
    End Function

    ''' <summary>
    ''' Cập nhật dữ liệu bảng dmtrangthaigiftcard
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Schema_N_176_dmtrangthaigiftcard_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({}) Else Return ModStructure.GetTableUpdateData("dmtrangthaigiftcard", "6.3.0.0")
    End Function

    ''' <summary>
    ''' Cập nhật dữ liệu bảng thuchiduyethuy
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Schema_thuchiduyethuy_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({}) Else Return ModStructure.GetTableUpdateData("thuchiduyethuy", "6.3.0.0")
    End Function

    ''' <summary>
    ''' Cập nhật dữ liệu bảng thuchiduyetdahuy
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Schema_N_093_thuchiduyetdahuy_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({}) Else Return ModStructure.GetTableUpdateData("thuchiduyetdahuy", "6.3.0.0")
    End Function

    ''' <summary>
    ''' Cập nhật dữ liệu bảng thuchitamthu_cl
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Schema_N_113_thuchitamthu_cl_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({}) Else Return ModStructure.GetTableUpdateData("thuchitamthu_cl", "6.3.0.0")
    End Function

    ''' <summary>
    ''' Cập nhật dữ liệu bảng thuchinguontien
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Schema_N_115_thuchinguontien_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({}) Else Return ModStructure.GetTableUpdateData("thuchinguontien", "6.3.0.0")
    End Function

    ''' <summary>
    ''' Cập nhật dữ liệu bảng huythuchinguontien
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Schema_N_116_huythuchinguontien_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({}) Else Return ModStructure.GetTableUpdateData("huythuchinguontien", "6.3.0.0")
    End Function

    ''' <summary>
    ''' Cập nhật dữ liệu bảng anthuchict
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Schema_N_145_anthuchict_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({}) Else Return ModStructure.GetTableUpdateData("anthuchict", "6.3.0.0")
    End Function

    ''' <summary>
    ''' Cập nhật dữ liệu bảng thuchivoucher
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Schema_N_118_thuchivoucher_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({}) Else Return ModStructure.GetTableUpdateData("thuchivoucher", "6.3.0.0")
    End Function

    ''' <summary>
    ''' Cập nhật dữ liệu bảng huythuchivoucher
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Schema_N_119_huythuchivoucher_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({}) Else Return ModStructure.GetTableUpdateData("huythuchivoucher", "6.3.0.0")
    End Function

    ''' <summary>
    ''' Cập nhật dữ liệu bảng thuchidc
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Schema_N_120_thuchidc_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({}) Else Return ModStructure.GetTableUpdateData("thuchidc", "6.3.0.0")
    End Function

    ''' <summary>
    ''' Cập nhật dữ liệu bảng huythuchidc
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Schema_N_121_huythuchidc_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({}) Else Return ModStructure.GetTableUpdateData("huythuchidc", "6.3.0.0")
    End Function

    ''' <summary>
    ''' Cập nhật dữ liệu bảng anthuchidc
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Schema_N_122_anthuchidc_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({}) Else Return ModStructure.GetTableUpdateData("anthuchidc", "6.3.0.0")
    End Function

    ''' <summary>
    ''' Cập nhật dữ liệu bảng khoaca
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Schema_N_104_khoaca_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({}) Else Return ModStructure.GetTableUpdateData("khoaca", "6.3.0.0")
    End Function

    ''' <summary>
    ''' Cập nhật dữ liệu bảng chottonquy
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Schema_N_124_chottonquy_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({}) Else Return ModStructure.GetTableUpdateData("chottonquy", "6.3.0.0")
    End Function

    ''' <summary>
    ''' Cập nhật dữ liệu bảng giftcard
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Schema_N_177_giftcard_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({}) Else Return ModStructure.GetTableUpdateData("giftcard", "6.3.0.0")
    End Function

    ''' <summary>
    ''' Cập nhật dữ liệu bảng thuchigiftcard
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Schema_N_126_thuchigiftcard_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({}) Else Return ModStructure.GetTableUpdateData("thuchigiftcard", "6.3.0.0")
    End Function

    ''' <summary>
    ''' Cập nhật dữ liệu bảng huythuchigiftcard
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Schema_N_127_huythuchigiftcard_6_3_0_0() As String
        If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({}) Else Return ModStructure.GetTableUpdateData("huythuchigiftcard", "6.3.0.0")
    End Function
#End Region


#Region "Thêm khóa ngoại"
    ''' <summary>
    ''' Thêm khóa ngoại cho bảng thuchi
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Schema_z_thuchi_add_FK_thuchi_dmnganhang_6_3_0_0() As String
        Dim Sqls As New List(Of SQL)
        Dim Sql As SQL = Nothing
        Dim Content = ""
        Dim Sqlpars() As String = Nothing
        Dim TableName As String = "thuchi"

        ' As in the column methods, the flag makes this return an empty JSON array without
        ' touching thuchi.
        If FlgIgnoreUpdateGiap Then Return JsonSerializeObject({})
        ' OBJECT_ID looks the constraint up by name, so the key is added at most once. WITH CHECK
        ' validates existing rows, so the ADD fails if any non-null thuchi.manganhang has no match
        ' in dmnganhang(manganhang). CHECK CONSTRAINT then leaves the key enabled.
        Dim x As XElement = <s>
-- Thêm FK_thuchi_dmnganhang vào bảng thuchi
IF OBJECT_ID('[FK_thuchi_dmnganhang]') IS NULL
BEGIN
	ALTER TABLE [dbo].[thuchi] WITH CHECK ADD CONSTRAINT [FK_thuchi_dmnganhang] FOREIGN KEY([manganhang]) REFERENCES [dbo].[dmnganhang] ([manganhang])
	ALTER TABLE [dbo].[thuchi] CHECK CONSTRAINT [FK_thuchi_dmnganhang]
END
		</s>
        Content = x.Value
        ' This script has no {GO}, so the split yields one piece and a single SQL entry numbered
        ' "0" is returned.
        Sqlpars = Content.Split({"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        '// Tách và kiểm tra lần lượt trước khi thêm vào danh sách
        For Each s In Sqlpars
            Dim s1 As String = s.Trim({" "c}).Trim({CChar(vbLf)}).Trim({CChar(vbCr)})
            If String.IsNullOrEmpty(s1) Then Continue For
            Sql = New SQL(TableName, CStr(Sqls.Count), "")
            Sql.Content = s1
            Sqls.Add(Sql)
        Next
        Return JsonSerializeObject(Sqls.ToArray)
    End Function
#End Region

End Class

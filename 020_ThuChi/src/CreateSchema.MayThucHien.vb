' Builds T-SQL upgrade scripts for the thuchi and huythuchi tables and for two stored procedures,
' one method per change, each returning a JSON string. Every method writes its script as one
' string literal, splits it at {GO} markers and turns each non-empty piece into a SQL item tagged
' with a module name and its position. When FlgIgnoreUpdatePrirenor is set, no script is built and
' an empty array is serialized instead. The scripts check the catalog before changing it, so a
' rerun adds nothing twice. The thuchi foreign key step needs the maythuchien table to exist
' already.
Imports LrSystemCore
Imports LrSystemCore.ModSolvoNix

Partial Public Class CreateSchema
	''' <summary>
	''' Produces two batches for thuchi: the first adds or resets the maythuchien column and links
	''' it to maythuchien.id, and the second sets its description. Unlike the huythuchi variant, the
	''' column type is reset only while the foreign key is absent, because SQL Server will not alter
	''' a column that a foreign key uses.
	''' </summary>
	Function Schema_a_thuchi_add_maythuchien_6_3_0_0() As String
		Dim lst As List(Of SQL) = New List(Of SQL)
		Dim sqlItem As SQL = Nothing

		Dim blockname As String : blockname = ""
		Dim Batchs() As String : Batchs = Nothing
		Dim schemaMod As String : schemaMod = "thuchi"
		' When set, the method skips its script and the list stays empty, so the returned JSON
		' holds an empty array.
		If FlgIgnoreUpdatePrirenor Then
			' Bỏ qua update tạo dữ liệu kiểm tra
		Else
			Dim xe = New XElement("s")
			' LOWER on both names makes the existence test independent of the database collation.
			' An existing column without the foreign key is reset to INT NULL, which fails if
			' stored values can't convert.
			' The foreign key is added only when no object with its name exists. WITH CHECK
			' validates existing rows, so any maythuchien value with no matching maythuchien.id
			' makes the step fail. The description is dropped and re-added only when it is missing
			' or differs, so a rerun with the same text changes nothing.
			xe.Add("
DECLARE @cmdcol NVARCHAR(MAX), @defval NVARCHAR(MAX)
DECLARE @colid INT = NULL

-- Thêm cột maythuchien vào bảng thuchi
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'thuchi' AND LOWER(COLUMN_NAME) = 'maythuchien')
	ALTER TABLE thuchi ADD [maythuchien] INT NULL
ELSE
BEGIN
	
	IF OBJECT_ID('[FK_thuchi_maythuchien]') IS NULL
		ALTER TABLE thuchi ALTER COLUMN [maythuchien] INT NULL
END

IF OBJECT_ID('[FK_thuchi_maythuchien]') IS NULL
BEGIN
	ALTER TABLE [dbo].[thuchi] WITH CHECK ADD CONSTRAINT [FK_thuchi_maythuchien] FOREIGN KEY([maythuchien]) REFERENCES [dbo].[maythuchien] ([id])
	ALTER TABLE [dbo].[thuchi] CHECK CONSTRAINT [FK_thuchi_maythuchien]
END

{GO}
-- Tạo ExptendedProperties
DECLARE @exval NVARCHAR(MAX) = ''
SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'thuchi', N'COLUMN', N'maythuchien'))
IF @exval IS NULL OR @exval <> N'ID của máy thực hiện tạo phiếu'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'thuchi', N'COLUMN', N'maythuchien'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'ID của máy thực hiện tạo phiếu' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'thuchi', @level2type=N'COLUMN',@level2name=N'maythuchien'
END
")
			' Value returns the added text as written, so the {GO} markers are still there for the
			' split below.
			blockname = xe.Value
			' {GO} is a marker for this split, not a T-SQL keyword; this script yields two pieces.
			' RemoveEmptyEntries drops any empty piece, such as one from a marker at the very
			' start or from two adjacent markers.
			Batchs = blockname.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
			For Each s As String In Batchs
				' Each Trim strips only its one character from both ends, applied once in this
				' order, so a piece made only of spaces and line breaks ends up empty and is
				' skipped; tabs are not stripped.
				s = s.Trim(" "c).Trim(vbLf).Trim(vbCr)
				If String.IsNullOrEmpty(s) Then
				Else
					' lst.Count is read before Add, so positions follow script order from zero:
					' here the column batch gets 0 and the description batch 1.
					sqlItem = New SQL(schemaMod, lst.Count, "")
					sqlItem.Content = s
					lst.Add(sqlItem)
				End If
			Next
		End If

		' The result is whatever JsonSerializeObject returns for the array; with the flag set the
		' array has no items.
		Return LrSystemCore.ModSolvoNix.JsonSerializeObject(lst.ToArray)
	End Function
	''' <summary>
	''' Same two-batch shape as the thuchi version, but no foreign key is created and an existing
	''' column is altered to INT NULL on every run, which fails if stored values can't convert.
	''' </summary>
	Function Schema_a_huythuchi_add_maythuchien_6_3_0_0() As String
		Dim lst As List(Of SQL) = New List(Of SQL)
		Dim sqlItem As SQL = Nothing

		Dim blockname As String : blockname = ""
		Dim Batchs() As String : Batchs = Nothing
		Dim schemaMod As String : schemaMod = "huythuchi"
		If FlgIgnoreUpdatePrirenor Then
			' Bỏ qua update tạo dữ liệu kiểm tra
		Else
			Dim xe = New XElement("s")
			xe.Add("
DECLARE @cmdcol NVARCHAR(MAX), @defval NVARCHAR(MAX)
DECLARE @colid INT = NULL

-- Thêm cột maythuchien vào bảng huythuchi
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'huythuchi' AND LOWER(COLUMN_NAME) = 'maythuchien')
	ALTER TABLE huythuchi ADD [maythuchien] INT NULL
ELSE
BEGIN
	
	ALTER TABLE huythuchi ALTER COLUMN [maythuchien] INT NULL
END

{GO}
-- Tạo ExptendedProperties
DECLARE @exval NVARCHAR(MAX) = ''
SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'huythuchi', N'COLUMN', N'maythuchien'))
IF @exval IS NULL OR @exval <> N'ID của máy thực hiện tạo phiếu'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'huythuchi', N'COLUMN', N'maythuchien'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'ID của máy thực hiện tạo phiếu' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'huythuchi', @level2type=N'COLUMN',@level2name=N'maythuchien'
END
")
			blockname = xe.Value
			Batchs = blockname.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
			For Each s As String In Batchs
				s = s.Trim(" "c).Trim(vbLf).Trim(vbCr)
				If String.IsNullOrEmpty(s) Then
				Else
					' Positions restart at 0 in each method, because each one builds its own list.
					sqlItem = New SQL(schemaMod, lst.Count, "")
					sqlItem.Content = s
					lst.Add(sqlItem)
				End If
			Next
		End If

		Return LrSystemCore.ModSolvoNix.JsonSerializeObject(lst.ToArray)
	End Function

	Function Schema_a_proc_add_spsettienthuchimacdinhbn_dv_6_3_0_0() As String
		Dim lst As List(Of SQL) = New List(Of SQL)
		Dim sqlItem As SQL = Nothing

		Dim blockname As String : blockname = ""
		Dim Batchs() As String : Batchs = Nothing
		Dim schemaMod As String : schemaMod = "spsettienthuchimacdinhbn_dv"
		If FlgIgnoreUpdatePrirenor Then
			' Bỏ qua update tạo dữ liệu kiểm tra
		Else
			Dim xe = New XElement("s")
			' Inside the N'...' literal every single quote must be written twice; the body has
			' none now, and an unescaped one would end the string early and break the whole batch.
			xe.Add("
-- Tạo Proc spsettienthuchimacdinhbn_dv nếu chưa tồn tại
IF NOT EXISTS(SELECT TOP 1 1 FROM sys.objects WHERE NAME = 'spsettienthuchimacdinhbn_dv')
BEGIN
    DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spsettienthuchimacdinhbn_dv]    Script Date: 31/10/2022 14:00:00 ******/
-- =============================================
-- Author:		Trần Minh Khoa
-- Create date: 31/10/2022
-- Description:	Cập nhật lại các loại tiền mặc định cho bệnh nhân khi lập phiếu chi
-- *** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE [dbo].[spsettienthuchimacdinhbn_dv]
	@makcb NVARCHAR(15)				-- Mã KCB của bệnh nhân
	, @mathuchi INT = NULL			-- Id thu chi của phiếu chi tham gia
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;
	
	-- Thực thi các câu lệnh để cập nhật lại các loại tiền mặc định trên bảng #tienmacdinh
	
END
'
    EXEC (@sql)
END
		")
			blockname = xe.Value
			Batchs = blockname.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
			For Each s As String In Batchs
				s = s.Trim(" "c).Trim(vbLf).Trim(vbCr)
				If String.IsNullOrEmpty(s) Then
				Else
					sqlItem = New SQL(schemaMod, lst.Count, "")
					sqlItem.Content = s
					lst.Add(sqlItem)
				End If
			Next
		End If

		Return LrSystemCore.ModSolvoNix.JsonSerializeObject(lst.ToArray)
	End Function

	Function Schema_a_proc_add_spsetmacdinhthuchibn_dv_6_3_0_0() As String
		Dim lst As List(Of SQL) = New List(Of SQL)
		Dim sqlItem As SQL = Nothing

		Dim blockname As String : blockname = ""
		Dim Batchs() As String : Batchs = Nothing
		Dim schemaMod As String : schemaMod = "spsetmacdinhthuchibn_dv"
		If FlgIgnoreUpdatePrirenor Then
			' Bỏ qua update tạo dữ liệu kiểm tra
		Else
			Dim xe = New XElement("s")
			xe.Add("
-- Tạo Proc spsetmacdinhthuchibn_dv nếu chưa tồn tại
IF NOT EXISTS(SELECT TOP 1 1 FROM sys.objects WHERE NAME = 'spsetmacdinhthuchibn_dv')
BEGIN
    DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spsetmacdinhthuchibn_dv]    Script Date: 08/09/2023 08:00:00 ******/
-- =============================================
-- Author:		Trần Minh Khoa
-- Create date: 08/09/2023
-- Description:	Cập nhật lại dữ liệu mặc định thu chi theo bệnh nhân
--	*** Proc tạo trên dữ liệu đơn vị, sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE [dbo].[spsetmacdinhthuchibn_dv]
	@makcb NVARCHAR(15)						-- makcb của bệnh nhân
	, @maloaitc INT = NULL					-- maloaitc của bệnh nhân
	, @sauthanhtoan BIT = NULL				-- Trạng thái sauthanhtoan của phiếu (NULL không quan tâm đến sauthanhtoan)
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;
	
	-- Cập nhật lại dữ liệu mặc định thu chi trên bảng #tmpmacdinhtcbn
	
END
'
    EXEC (@sql)
END
		")
			blockname = xe.Value
			Batchs = blockname.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
			For Each s As String In Batchs
				s = s.Trim(" "c).Trim(vbLf).Trim(vbCr)
				If String.IsNullOrEmpty(s) Then
				Else
					sqlItem = New SQL(schemaMod, lst.Count, "")
					sqlItem.Content = s
					lst.Add(sqlItem)
				End If
			Next
		End If

		Return LrSystemCore.ModSolvoNix.JsonSerializeObject(lst.ToArray)
	End Function
	''' <summary>
	''' Adds daky as NVARCHAR(500) NULL only when it is missing; an existing column is never
	''' altered, so its type and length stay as they are. The name test here has no LOWER, so
	''' whether differently cased names match depends on the database collation.
	''' </summary>
	Function Schema_a_thuchi_add_daky_6_3_0_0() As String
		Dim lst As List(Of SQL) = New List(Of SQL)
		Dim sqlItem As SQL = Nothing

		Dim blockname As String : blockname = ""
		Dim Batchs() As String : Batchs = Nothing
		Dim schemaMod As String : schemaMod = "thuchi"
		If FlgIgnoreUpdatePrirenor Then
			' Bỏ qua update tạo dữ liệu kiểm tra
		Else
			Dim xe = New XElement("s")
			' The second batch sets the column description using the same compare-then-replace
			' steps as the other column methods.
			xe.Add("
DECLARE @cmdcol NVARCHAR(MAX), @defval NVARCHAR(MAX)
DECLARE @colid INT = NULL

-- Thêm cột daky vào bảng thuchi
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'thuchi' AND COLUMN_NAME = 'daky')
	ALTER TABLE thuchi ADD [daky] NVARCHAR(500) NULL

{GO}
-- Tạo ExptendedProperties
DECLARE @exval NVARCHAR(MAX) = ''
SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'thuchi', N'COLUMN', N'daky'))
IF @exval IS NULL OR @exval <> N'Nội dung ký số trên phiếu'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'thuchi', N'COLUMN', N'daky'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Nội dung ký số trên phiếu' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'thuchi', @level2type=N'COLUMN',@level2name=N'daky'
END
		")
			blockname = xe.Value
			Batchs = blockname.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
			For Each s As String In Batchs
				s = s.Trim(" "c).Trim(vbLf).Trim(vbCr)
				If String.IsNullOrEmpty(s) Then
				Else
					sqlItem = New SQL(schemaMod, lst.Count, "")
					sqlItem.Content = s
					lst.Add(sqlItem)
				End If
			Next
		End If

		Return LrSystemCore.ModSolvoNix.JsonSerializeObject(lst.ToArray)
	End Function
	''' <summary>
	''' Mirror of the thuchi daky method for huythuchi, with the same add-only rule and the same
	''' description text.
	''' </summary>
	Function Schema_a_huythuchi_add_daky_6_3_0_0() As String
		Dim lst As List(Of SQL) = New List(Of SQL)
		Dim sqlItem As SQL = Nothing

		Dim blockname As String : blockname = ""
		Dim Batchs() As String : Batchs = Nothing
		Dim schemaMod As String : schemaMod = "huythuchi"
		If FlgIgnoreUpdatePrirenor Then
			' Bỏ qua update tạo dữ liệu kiểm tra
		Else
			Dim xe = New XElement("s")
			xe.Add("
DECLARE @cmdcol NVARCHAR(MAX), @defval NVARCHAR(MAX)
DECLARE @colid INT = NULL

-- Thêm cột daky vào bảng huythuchi
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'huythuchi' AND COLUMN_NAME = 'daky')
	ALTER TABLE huythuchi ADD [daky] NVARCHAR(500) NULL

{GO}
-- Tạo ExptendedProperties
DECLARE @exval NVARCHAR(MAX) = ''
SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'huythuchi', N'COLUMN', N'daky'))
IF @exval IS NULL OR @exval <> N'Nội dung ký số trên phiếu'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'huythuchi', N'COLUMN', N'daky'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Nội dung ký số trên phiếu' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'huythuchi', @level2type=N'COLUMN',@level2name=N'daky'
END
		")
			blockname = xe.Value
			Batchs = blockname.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
			For Each s As String In Batchs
				s = s.Trim(" "c).Trim(vbLf).Trim(vbCr)
				If String.IsNullOrEmpty(s) Then
				Else
					sqlItem = New SQL(schemaMod, lst.Count, "")
					sqlItem.Content = s
					lst.Add(sqlItem)
				End If
			Next
		End If

		Return LrSystemCore.ModSolvoNix.JsonSerializeObject(lst.ToArray)
	End Function
	''' <summary>
	''' Adds tongtienchitiet as DECIMAL(18,5) NULL, or alters an existing column to that type on
	''' every run. DECIMAL(18,5) keeps 5 digits after the point and 13 before it, so a stored value
	''' such as 12345678901234.5, which has 14 integer digits, makes the ALTER fail with an
	''' overflow.
	''' </summary>
	Function Schema_a_thuchi_add_tongtienchitiet_6_3_0_0() As String
		Dim lst As List(Of SQL) = New List(Of SQL)
		Dim sqlItem As SQL = Nothing

		Dim blockname As String : blockname = ""
		Dim Batchs() As String : Batchs = Nothing
		Dim schemaMod As String : schemaMod = "thuchi"
		If FlgIgnoreUpdatePrirenor Then
			' Bỏ qua update tạo dữ liệu kiểm tra
		Else
			Dim xe = New XElement("s")
			xe.Add("
DECLARE @cmdcol NVARCHAR(MAX), @defval NVARCHAR(MAX)
DECLARE @colid INT = NULL

-- Thêm cột tongtienchitiet vào bảng thuchi
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'thuchi' AND LOWER(COLUMN_NAME) = 'tongtienchitiet')
	ALTER TABLE thuchi ADD [tongtienchitiet] DECIMAL(18,5) NULL
ELSE
BEGIN
	ALTER TABLE thuchi ALTER COLUMN [tongtienchitiet] DECIMAL(18,5) NULL
END

{GO}
-- Tạo ExptendedProperties
DECLARE @exval NVARCHAR(MAX) = ''
SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'thuchi', N'COLUMN', N'tongtienchitiet'))
IF @exval IS NULL OR @exval <> N'Tổng tiền trên chi tiết phiếu'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'thuchi', N'COLUMN', N'tongtienchitiet'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Tổng tiền trên chi tiết phiếu' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'thuchi', @level2type=N'COLUMN',@level2name=N'tongtienchitiet'
END
		")
			blockname = xe.Value
			Batchs = blockname.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
			For Each s As String In Batchs
				s = s.Trim(" "c).Trim(vbLf).Trim(vbCr)
				If String.IsNullOrEmpty(s) Then
				Else
					sqlItem = New SQL(schemaMod, lst.Count, "")
					sqlItem.Content = s
					lst.Add(sqlItem)
				End If
			Next
		End If

		Return LrSystemCore.ModSolvoNix.JsonSerializeObject(lst.ToArray)
	End Function
	''' <summary>
	''' Same as the thuchi version, applied to huythuchi with the same type and description.
	''' </summary>
	Function Schema_a_huythuchi_add_tongtienchitiet_6_3_0_0() As String
		Dim lst As List(Of SQL) = New List(Of SQL)
		Dim sqlItem As SQL = Nothing

		Dim blockname As String : blockname = ""
		Dim Batchs() As String : Batchs = Nothing
		Dim schemaMod As String : schemaMod = "huythuchi"
		If FlgIgnoreUpdatePrirenor Then
			' Bỏ qua update tạo dữ liệu kiểm tra
		Else
			Dim xe = New XElement("s")
			xe.Add("
DECLARE @cmdcol NVARCHAR(MAX), @defval NVARCHAR(MAX)
DECLARE @colid INT = NULL

-- Thêm cột tongtienchitiet vào bảng huythuchi
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'huythuchi' AND LOWER(COLUMN_NAME) = 'tongtienchitiet')
	ALTER TABLE huythuchi ADD [tongtienchitiet] DECIMAL(18,5) NULL
ELSE
BEGIN
	ALTER TABLE huythuchi ALTER COLUMN [tongtienchitiet] DECIMAL(18,5) NULL
END

{GO}
-- Tạo ExptendedProperties
DECLARE @exval NVARCHAR(MAX) = ''
SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'huythuchi', N'COLUMN', N'tongtienchitiet'))
IF @exval IS NULL OR @exval <> N'Tổng tiền trên chi tiết phiếu'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'huythuchi', N'COLUMN', N'tongtienchitiet'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Tổng tiền trên chi tiết phiếu' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'huythuchi', @level2type=N'COLUMN',@level2name=N'tongtienchitiet'
END
		")
			blockname = xe.Value
			Batchs = blockname.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
			For Each s As String In Batchs
				s = s.Trim(" "c).Trim(vbLf).Trim(vbCr)
				If String.IsNullOrEmpty(s) Then
				Else
					sqlItem = New SQL(schemaMod, lst.Count, "")
					sqlItem.Content = s
					lst.Add(sqlItem)
				End If
			Next
		End If

		Return LrSystemCore.ModSolvoNix.JsonSerializeObject(lst.ToArray)
	End Function
	''' <summary>
	''' Makes thusangtamthu a BIT NOT NULL flag that defaults to 0, then sets its description in a
	''' second batch at position 1.
	''' </summary>
	Function Schema_a_thuchi_add_thusangtamthu_6_3_0_0() As String
		Dim lst As List(Of SQL) = New List(Of SQL)
		Dim sqlItem As SQL = Nothing

		Dim blockname As String : blockname = ""
		Dim Batchs() As String : Batchs = Nothing
		Dim schemaMod As String : schemaMod = "thuchi"
		If FlgIgnoreUpdatePrirenor Then
			' Bỏ qua update tạo dữ liệu kiểm tra
		Else
			' When the existing column has no default at all, @cmdcol stays NULL, so no default is
			' added; only a default whose text differs, such as '((1))', is swapped. The
			' constraint name is known only at run time, so the DROP is built as a string and run
			' through EXEC. In the UPDATE string, ''0'' becomes '0', which SQL Server converts to
			' BIT 0.
			Dim xe = New XElement("s")
			' Adding the column as NOT NULL DEFAULT((0)) fills every existing row with 0. If the
			' column already exists, a default constraint whose text is not exactly '((0))' is
			' dropped and DF_thuchi_thusangtamthu is added, and NULL rows are set to 0. The final
			' ALTER COLUMN to NOT NULL fails while any row still holds NULL.
			xe.Add("
DECLARE @cmdcol NVARCHAR(MAX), @defval NVARCHAR(MAX)
DECLARE @colid INT = NULL

-- Thêm cột thusangtamthu vào bảng thuchi
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'thuchi' AND LOWER(COLUMN_NAME) = 'thusangtamthu')
	ALTER TABLE thuchi ADD [thusangtamthu] BIT NOT NULL DEFAULT((0))
ELSE
BEGIN
	SET @colid = (SELECT column_id FROM sys.columns WHERE OBJECT_ID = OBJECT_ID('thuchi') AND NAME = 'thusangtamthu')
	SELECT @cmdcol = d.name
		, @defval = d.definition
	FROM sys.columns AS c
		JOIN sys.default_constraints AS d ON d.parent_object_id = c.[object_id] AND d.parent_column_id = c.column_id
	WHERE c.name = 'thusangtamthu' AND c.[object_id] = OBJECT_ID('thuchi')
	IF @cmdcol IS NOT NULL AND ISNULL(@defval, '') <> '((0))'
	BEGIN
		SET @cmdcol = 'ALTER TABLE thuchi DROP CONSTRAINT ' + @cmdcol
		EXEC (@cmdcol)
		ALTER TABLE thuchi ADD CONSTRAINT DF_thuchi_thusangtamthu DEFAULT ((0)) FOR [thusangtamthu]
	END
	SET @cmdcol = 'UPDATE thuchi SET thusangtamthu = ''0'' WHERE thusangtamthu IS NULL'
	EXEC (@cmdcol)
	ALTER TABLE thuchi ALTER COLUMN [thusangtamthu] BIT NOT NULL
END

{GO}
-- Tạo ExptendedProperties
DECLARE @exval NVARCHAR(MAX) = ''
SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'thuchi', N'COLUMN', N'thusangtamthu'))
IF @exval IS NULL OR @exval <> N'Phiếu được chuyển từ thu sang tạm thu'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'thuchi', N'COLUMN', N'thusangtamthu'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Phiếu được chuyển từ thu sang tạm thu' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'thuchi', @level2type=N'COLUMN',@level2name=N'thusangtamthu'
END
		")
			' This split yields two pieces, the column batch at position 0 and the description
			' batch at position 1, as in the other column methods.
			blockname = xe.Value
			Batchs = blockname.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
			For Each s As String In Batchs
				s = s.Trim(" "c).Trim(vbLf).Trim(vbCr)
				If String.IsNullOrEmpty(s) Then
				Else
					sqlItem = New SQL(schemaMod, lst.Count, "")
					sqlItem.Content = s
					lst.Add(sqlItem)
				End If
			Next
		End If

		Return LrSystemCore.ModSolvoNix.JsonSerializeObject(lst.ToArray)
	End Function
End Class

' Builds SQL Server schema-upgrade scripts, one public function per target table. Each function
' returns a JSON string made by JsonSerializeObject over a one-element SQL array. Every script is
' guarded so it can be rerun: column additions check COL_LENGTH, setting rows check for an
' existing mathietlap, and table creation checks INFORMATION_SCHEMA.TABLES in the dbo schema. The
' functions share no state. The ALTER scripts assume dmmaycls and dmdichvu already exist, because
' COL_LENGTH also returns NULL for a missing table, and the ALTER would then run against it.
Imports LrSystemCore

Public Class CreateSchema

    ''' <summary>
    ''' Returns a JSON array holding one SQL entry for dmmaycls that adds three columns, each only
    ''' where it is absent.
    ''' </summary>
    Public Function Schema_dmmaycls() As String
        Dim arrSql As SQL()
        ' ReDim Preserve on an unassigned array allocates one slot with upper bound 0. So
        ' arrSql.Length is 1 when the entry is built below, and the entry lands at index 0.
        ReDim Preserve arrSql(0)
#Region "Schema_dmmaycls"
        ' Each ALTER has its own COL_LENGTH test, so a database that already has some of these
        ' columns gets only the missing ones. dongthoi is NOT NULL, and its DEFAULT(1) is what
        ' lets the ADD succeed on a table that already has rows: existing rows are filled with 1.
        arrSql(arrSql.Length - 1) = New SQL("dmmaycls", arrSql.Length, "") With {.Content = <SQL>
IF COL_LENGTH('dmmaycls', 'ghichu') IS NULL ALTER TABLE dmmaycls ADD ghichu NVARCHAR(MAX) NULL;
IF COL_LENGTH('dmmaycls', 'dongthoi') IS NULL ALTER TABLE dmmaycls ADD dongthoi INT NOT NULL DEFAULT(1);
IF COL_LENGTH('dmmaycls', 'makk') IS NULL ALTER TABLE dmmaycls ADD makk INT NULL;
</SQL>.Value}
#End Region
        Return arrSql.JsonSerializeObject()
    End Function

    Public Function Schema_dmdichvu() As String
        Dim arrSql As SQL()
        ReDim Preserve arrSql(0)
#Region "Schema_dmdichvu"
        ' Uses the same per-column guard as dmmaycls. The BIT and INT columns declared NOT NULL
        ' carry DEFAULT(0), so existing service rows receive 0 and the ADD does not fail on a
        ' populated table. The columns declared NULL leave existing rows at NULL.
        arrSql(arrSql.Length - 1) = New SQL("dmdichvu", arrSql.Length, "") With {.Content = <SQL>
IF COL_LENGTH('dmdichvu', 'khongcanhtmo') IS NULL ALTER TABLE dmdichvu ADD khongcanhtmo BIT NOT NULL DEFAULT(0);
IF COL_LENGTH('dmdichvu', 'thoigianlamktv') IS NULL ALTER TABLE dmdichvu ADD thoigianlamktv INT;
IF COL_LENGTH('dmdichvu', 'mahinhthucpt') IS NULL ALTER TABLE dmdichvu ADD mahinhthucpt INT NULL;
IF COL_LENGTH('dmdichvu', 'maphanloai') IS NULL ALTER TABLE dmdichvu ADD maphanloai INT NULL;
IF COL_LENGTH('dmdichvu', 'maphuongphappt') IS NULL ALTER TABLE dmdichvu ADD maphuongphappt INT NULL;
IF COL_LENGTH('dmdichvu', 'maphuongphaptd') IS NULL ALTER TABLE dmdichvu ADD maphuongphaptd INT NULL;
IF COL_LENGTH('dmdichvu', 'chonmaylam') IS NULL ALTER TABLE dmdichvu ADD chonmaylam BIT NOT NULL DEFAULT(0);
IF COL_LENGTH('dmdichvu', 'IsYHCT_PHCN') IS NULL ALTER TABLE dmdichvu ADD IsYHCT_PHCN BIT NOT NULL DEFAULT(0);
IF COL_LENGTH('dmdichvu', 'sophutdinhmuclam') IS NULL ALTER TABLE dmdichvu ADD sophutdinhmuclam INT NOT NULL DEFAULT(0);</SQL>.Value}
#End Region
        Return arrSql.JsonSerializeObject()
    End Function

    ''' <summary>
    ''' Seeds three configuration rows in thietlaphethong, one per mathietlap key.
    ''' </summary>
    Public Function Schema_thietlaphethong() As String
        Dim arrSql As SQL()
        ReDim Preserve arrSql(0)
#Region "Schema_thietlaphethong"
        ' Each INSERT runs only when its mathietlap is not yet present, so a rerun never
        ' overwrites a giatri that has since been changed. The seeded giatri values are the string
        ' literals N'1', N'0' and N'1', and all three rows are inserted with an = 0.
        arrSql(arrSql.Length - 1) = New SQL("thietlaphethong", arrSql.Length, "") With {.Content = <SQL>
IF NOT EXISTS (SELECT *	FROM dbo.thietlaphethong WHERE mathietlap = N'_bHoanTatMoKhiChonThuongQuyThuThuat')
INSERT INTO dbo.thietlaphethong (mathietlap, tenthietlap, mota, giatri, an, nhom)
VALUES (N'_bHoanTatMoKhiChonThuongQuyThuThuat', 
        N'Trong form Làm thủ thuật, tự động tick hoàn tất mổ sau khi chọn thường quy?', 
		N'0: không tự động tick, 1: tự động tick', N'1', 0, N'Thủ thuật');

IF NOT EXISTS(SELECT * FROM dbo.thietlaphethong	WHERE mathietlap = N'bHienPhongLamThuThuatTheoQuyen')
INSERT INTO dbo.thietlaphethong (mathietlap, tenthietlap, mota, giatri, an, nhom)
VALUES (N'bHienPhongLamThuThuatTheoQuyen', 
        N'Chỉ hiện những phòng làm thủ thuật nhân viên hiện tại được phân quyền', 
        N'1: sử dụng, 0: không sử dụng', N'0', 0, N'Thủ thuật');

IF NOT EXISTS (SELECT * FROM dbo.thietlaphethong WHERE mathietlap = N'iCanhBaoDoDaiTrinhTuPTTTTheo4210')
INSERT INTO dbo.thietlaphethong (mathietlap, tenthietlap, mota, giatri, an, nhom)
VALUES (N'iCanhBaoDoDaiTrinhTuPTTTTheo4210', 
        N'Cảnh báo khi nhập trình tự pttt vượt quá độ dài quy định (1024 ký tự theo Bảng 5 - QĐ 4210)', 
		N'0: không sử dụng, 1: cảnh báo, 2: cấm', N'1', 0, N'Phẫu thuật');
</SQL>.Value}
#End Region
        Return arrSql.JsonSerializeObject()
    End Function

    ''' <summary>
    ''' Creates the mapping table between mahh and InstrumentID. From here on, each function emits
    ''' one CREATE TABLE guarded by an INFORMATION_SCHEMA.TABLES lookup, so an existing table is
    ''' left untouched even if its columns differ from the script.
    ''' </summary>
    Public Function Schema_dmmaytheodichvupttt() As String
        Dim arrSql As SQL()
#Region "Schema_dmmaytheodichvupttt"
        ReDim Preserve arrSql(0)
        ' The index argument is the literal 1 rather than arrSql.Length, which is also 1 at this
        ' point. The composite key (mahh, InstrumentID) lets one machine link to many services and
        ' one service to many machines, but each pair only once. With IGNORE_DUP_KEY = OFF, a
        ' repeated pair raises an error instead of being silently dropped.
        arrSql(arrSql.Length - 1) = New SQL("dmmaytheodichvupttt", 1, "") With {.Content =
<SQL>IF NOT EXISTS (
    SELECT *
    FROM   INFORMATION_SCHEMA.TABLES
    WHERE  TABLE_SCHEMA       = 'dbo'
            AND TABLE_NAME     = 'dmmaytheodichvupttt'
)
BEGIN
CREATE TABLE [dbo].[dmmaytheodichvupttt](
	[mahh] [INT] NOT NULL,
	[InstrumentID] [NVARCHAR](50) NOT NULL,
 CONSTRAINT [PK_dmmaytheodichvupttt] PRIMARY KEY CLUSTERED 
(
	[mahh] ASC, [InstrumentID] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
END</SQL>.Value}
#End Region
        Return arrSql.JsonSerializeObject
    End Function
    Public Function Schema_dmmaytheokhoapttt() As String
        Dim arrSql As SQL()
#Region "Schema_dmmaytheokhoapttt"
        ReDim Preserve arrSql(0)
        ' Adds makk to the key, so the same service and machine pair can appear once for each makk
        ' value.
        arrSql(arrSql.Length - 1) = New SQL("dmmaytheokhoapttt", 1, "") With {.Content =
<SQL>IF NOT EXISTS (
    SELECT *
    FROM   INFORMATION_SCHEMA.TABLES
    WHERE  TABLE_SCHEMA       = 'dbo'
            AND TABLE_NAME     = 'dmmaytheokhoapttt'
)
BEGIN
CREATE TABLE [dbo].[dmmaytheokhoapttt](
	[mahh] [INT] NOT NULL,
	[InstrumentID] [NVARCHAR](50) NOT NULL,
	[makk] [INT] NOT NULL,
 CONSTRAINT [PK_dmmaytheokhoapttt] PRIMARY KEY CLUSTERED 
(
	[mahh] ASC, [InstrumentID] ASC, [makk] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
END</SQL>.Value}
#End Region
        Return arrSql.JsonSerializeObject
    End Function

    Public Function Schema_dmmaytheophongpttt() As String
        Dim arrSql As SQL()
#Region "Schema_dmmaytheophongpttt"
        ReDim Preserve arrSql(0)
        ' The key extends further with maphong, so a row is unique per service, machine, makk and
        ' maphong combination. For example, (5, 'M1', 2, 7) and (5, 'M1', 2, 8) can coexist, but a
        ' second (5, 'M1', 2, 7) is rejected.
        arrSql(arrSql.Length - 1) = New SQL("dmmaytheophongpttt", 1, "") With {.Content =
<SQL>IF NOT EXISTS (
    SELECT *
    FROM   INFORMATION_SCHEMA.TABLES
    WHERE  TABLE_SCHEMA       = 'dbo'
            AND TABLE_NAME     = 'dmmaytheophongpttt'
)
BEGIN
CREATE TABLE [dbo].[dmmaytheophongpttt](
	[mahh] [INT] NOT NULL,
	[InstrumentID] [NVARCHAR](50) NOT NULL,
	[makk] [INT] NOT NULL,
	[maphong] [INT] NOT NULL,
 CONSTRAINT [PK_dmmaytheophongpttt] PRIMARY KEY CLUSTERED 
(
	[mahh] ASC, [InstrumentID] ASC, [makk] ASC, [maphong] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
END</SQL>.Value}
#End Region
        Return arrSql.JsonSerializeObject
    End Function

    Public Function Schema_dmkhoaphongmaypttt() As String
        Dim arrSql As SQL()
#Region "Schema_dmkhoaphongmaypttt"
        ReDim Preserve arrSql(0)
        ' Because the BIT column phong is part of the key, one ma value can hold two rows per
        ' InstrumentID: one with phong = 0 and one with phong = 1.
        arrSql(arrSql.Length - 1) = New SQL("dmkhoaphongmaypttt", 1, "") With {.Content =
<SQL>IF NOT EXISTS (
    SELECT *
    FROM   INFORMATION_SCHEMA.TABLES
    WHERE  TABLE_SCHEMA       = 'dbo'
            AND TABLE_NAME     = 'dmkhoaphongmaypttt'
)
BEGIN
CREATE TABLE [dbo].[dmkhoaphongmaypttt](
	[ma] [INT] NOT NULL,
	[phong] [BIT] NOT NULL,
	[InstrumentID] [NVARCHAR](50) NOT NULL,
 CONSTRAINT [PK_dmkhoaphongmaypttt] PRIMARY KEY CLUSTERED 
(
	[ma] ASC, [phong] ASC, [InstrumentID] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
END</SQL>.Value}
#End Region
        Return arrSql.JsonSerializeObject
    End Function

    Public Function Schema_dmkhoaphongmaydichvupttt() As String
        Dim arrSql As SQL()
#Region "Schema_dmkhoaphongmaydichvupttt"
        ReDim Preserve arrSql(0)
        ' Uses the same key as dmkhoaphongmaypttt plus mahh, narrowing each ma, phong and machine
        ' link down to individual services.
        arrSql(arrSql.Length - 1) = New SQL("dmkhoaphongmaydichvupttt", 1, "") With {.Content =
<SQL>IF NOT EXISTS (
    SELECT *
    FROM   INFORMATION_SCHEMA.TABLES
    WHERE  TABLE_SCHEMA       = 'dbo'
            AND TABLE_NAME     = 'dmkhoaphongmaydichvupttt'
)
BEGIN
CREATE TABLE [dbo].[dmkhoaphongmaydichvupttt](
	[ma] [INT] NOT NULL,
	[phong] [BIT] NOT NULL,
	[InstrumentID] [NVARCHAR](50) NOT NULL,
	[mahh] [INT] NOT NULL,
 CONSTRAINT [PK_dmkhoaphongmaydichvupttt] PRIMARY KEY CLUSTERED 
(
	[ma] ASC, [phong] ASC, [InstrumentID] ASC, [mahh] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
END</SQL>.Value}
#End Region
        Return arrSql.JsonSerializeObject
    End Function

    Public Function Schema_dmkenhtheomay() As String
        Dim arrSql As SQL()
#Region "Schema_dmkenhtheomay"
        ReDim Preserve arrSql(0)
        ' The key (InstrumentID, makenh) numbers channels per machine, so makenh 1 may repeat
        ' across different machines. dongthoi defaults to 1, the same default used for the
        ' dongthoi column added to dmmaycls.
        arrSql(arrSql.Length - 1) = New SQL("dmkenhtheomay", 1, "") With {.Content =
<SQL>IF NOT EXISTS (
    SELECT *
    FROM   INFORMATION_SCHEMA.TABLES
    WHERE  TABLE_SCHEMA       = 'dbo'
            AND TABLE_NAME     = 'dmkenhtheomay'
)
BEGIN
CREATE TABLE [dbo].[dmkenhtheomay](
	[InstrumentID] [NVARCHAR](50) NOT NULL,
	[makenh] [INT] NOT NULL,
	[tenkenh] [NVARCHAR](500) NOT NULL,
	[dongthoi] [INT] NOT NULL DEFAULT(1),
 CONSTRAINT [PK_dmkenhtheomay] PRIMARY KEY CLUSTERED 
(
	[InstrumentID] ASC, [makenh] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
END</SQL>.Value}
#End Region
        Return arrSql.JsonSerializeObject
    End Function

    Public Function Schema_dmdichvutheokenh() As String
        Dim arrSql As SQL()
#Region "Schema_dmdichvutheokenh"
        ReDim Preserve arrSql(0)
        ' Links services to a machine channel. The row's (InstrumentID, makenh) pair has the same
        ' shape as the dmkenhtheomay key, though no foreign key in this script enforces the match.
        arrSql(arrSql.Length - 1) = New SQL("dmdichvutheokenh", 1, "") With {.Content =
<SQL>IF NOT EXISTS (
    SELECT *
    FROM   INFORMATION_SCHEMA.TABLES
    WHERE  TABLE_SCHEMA       = 'dbo'
            AND TABLE_NAME     = 'dmdichvutheokenh'
)
BEGIN
CREATE TABLE [dbo].[dmdichvutheokenh](
	[InstrumentID] [NVARCHAR](50) NOT NULL,
	[makenh] [INT] NOT NULL,
	[mahh] [INT] NOT NULL,
 CONSTRAINT [PK_dmdichvutheokenh] PRIMARY KEY CLUSTERED 
(
	[InstrumentID] ASC, [makenh] ASC, [mahh] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
END</SQL>.Value}
#End Region
        Return arrSql.JsonSerializeObject
    End Function

    Public Function Schema_duongdanluocdo() As String
        Dim arrSql As SQL()
#Region "Schema_duongdanluocdo"
        ReDim Preserve arrSql(0)
        ' duongdanluocdo is NVARCHAR(MAX) NULL, so a row can exist with only its (id, maphauthuat)
        ' key and no path value.
        arrSql(arrSql.Length - 1) = New SQL("duongdanluocdo", 1, "") With {.Content =
<SQL>IF NOT EXISTS (
    SELECT *
    FROM   INFORMATION_SCHEMA.TABLES
    WHERE  TABLE_SCHEMA       = 'dbo'
            AND TABLE_NAME     = 'duongdanluocdo'
)
BEGIN
CREATE TABLE [dbo].[duongdanluocdo](
	[id] [INT] NOT NULL,
	[maphauthuat] [INT] NOT NULL,
	[duongdanluocdo] [NVARCHAR](MAX) NULL,
 CONSTRAINT [PK_duongdanluocdo] PRIMARY KEY CLUSTERED 
(
	[id] ASC, [maphauthuat] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
END</SQL>.Value}
#End Region
        Return arrSql.JsonSerializeObject
    End Function

End Class

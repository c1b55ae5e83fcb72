' Builds T-SQL scripts for SQL Server and hands each one back as JSON. The scripts create a main
' record table, a second table keyed on the same column, and a set of small lookup tables, and two
' further scripts add or widen columns of the main table. Every method is standalone and follows
' one pattern: it makes a one-element SQL array, stores the script text in that element's Content,
' and returns JsonSerializeObject of the array. The creation scripts do nothing when a table of
' that name already exists, so rerunning them is harmless. Changes to an existing table come only
' from the two column scripts, which need the main table to exist first.
Imports LrSystemCore

''' <summary>
''' Holds no fields or shared state, so the methods can be called in any order. The only ordering
''' rule applies when the returned scripts are executed: dangky_sucoykhoa must exist before either
''' column script runs.
''' </summary>
Public Class CreateSchema
    ''' <summary>
    ''' Returns the creation script for the main record table. Its masuco key is also the key of the
    ''' table built by Schema_dangky_phantichsuco.
    ''' </summary>
    Function Schema_dangky_sucoykhoa_6_2_1_1() As String
        Dim objSQL() As SQL
        ' ReDim Preserve on an array that is still Nothing allocates one slot at index 0, so
        ' Length - 1 is 0 on the next line. Repeating ReDim Preserve objSQL(n) with a larger n
        ' would append more scripts to the same JSON result.
        ReDim Preserve objSQL(0)
        ' Here the first constructor argument is the table name. The other two arguments are
        ' passed as fixed values in every method of this class.
        objSQL(objSQL.Length - 1) = New SQL("dangky_sucoykhoa", 1, "")
        With objSQL(objSQL.Length - 1)
            ' The XElement only holds text. Add with a string appends a text node, and Value
            ' returns that text unchanged, so Content equals the literal below. That includes its
            ' leading line break and indentation, and any < or & stays as written because escaping
            ' happens only when XML is serialized.
            Dim xmlSQL As XElement = New XElement("SQL")
            ' The IF guards only the single CREATE TABLE that follows it. masuco is int NOT NULL
            ' without IDENTITY, so every insert must supply it. Because IGNORE_DUP_KEY is OFF, a
            ' repeated masuco raises a key violation instead of being silently dropped. The
            ' smalldatetime columns keep minute precision, so 10:15:40 is stored as 10:16. Under
            ' default ANSI_WARNINGS, a 16-character sosuco is rejected by nvarchar(15).
            xmlSQL.Add("
if not exists(select name from sys.tables where name='dangky_sucoykhoa')
CREATE TABLE [dbo].[dangky_sucoykhoa](
	[masuco] [int] NOT NULL,
	[sosuco] [nvarchar](15) NULL,
	[ngay] [smalldatetime] NULL,
	[mahinhthuc] [int] NULL,
	[makcb] [nvarchar](15) NULL,
	[hoten] [nvarchar](250) NULL,
	[maphong] [int] NULL,
	[madoituongsc] [int] NULL,
	[ngaysinh] [smalldatetime] NULL,
	[sobenhan] [nvarchar](50) NULL,
	[maphai] [int] NULL,
	[madonnguyen] [int] NULL,
	[tensuco] [nvarchar](250) NULL,
	[ngaysuco] [smalldatetime] NULL,
	[maphongnoi] [int] NULL,
	[vitricuthe] [nvarchar](250) NULL,
	[mota] [nvarchar](500) NULL,
	[giaiphapdexuat] [nvarchar](500) NULL,
	[xulybandau] [nvarchar](500) NULL,
	[thongbaobacsy] [nvarchar](10) NULL,
	[thongbaonguoinha] [nvarchar](10) NULL,
	[ghinhan] [nvarchar](10) NULL,
	[thongbaonguoibenh] [nvarchar](10) NULL,
	[phanloaibandau] [nvarchar](10) NULL,
	[danhgiabandau] [nvarchar](10) NULL,
	[manguoibaocao] [int] NULL,
	[hotennguoibaocao] [nvarchar](150) NULL,
	[dienthoainguoibaocao] [nvarchar](150) NULL,
	[emailnguoibaocao] [nvarchar](150) NULL,
	[chungkien1] [nvarchar](150) NULL,
	[chungkien2] [nvarchar](150) NULL,
 CONSTRAINT [PK_dangky_sucoykhoa] PRIMARY KEY CLUSTERED 
(
	[masuco] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
        ")
            .Content = xmlSQL.Value
        End With
        ' Callers receive a JSON array holding one entry, even though only one script is produced.
        Return JsonSerializeObject(objSQL)
    End Function
    ''' <summary>
    ''' Returns the script for a second table whose primary key is also masuco, so it can hold at
    ''' most one row per masuco value. The script declares no FOREIGN KEY, so the database itself
    ''' does not require a matching row in dangky_sucoykhoa.
    ''' </summary>
    Function Schema_dangky_phantichsuco_6_2_1_1() As String
        Dim objSQL() As SQL
        ReDim Preserve objSQL(0)
        objSQL(objSQL.Length - 1) = New SQL("dangky_phantichsuco", 1, "")
        With objSQL(objSQL.Length - 1)
            Dim xmlSQL As XElement = New XElement("SQL")
            ' Here ngay is datetime rather than the smalldatetime used in the main table, so
            ' seconds and milliseconds are kept. tt_NC0 and duyet are bit columns that accept only
            ' 0, 1 or NULL, while tt_NC1 to tt_NC3 hold text of up to 50 characters.
            xmlSQL.Add("
if not exists(select name from sys.tables where name='dangky_phantichsuco')
CREATE TABLE [dbo].[dangky_phantichsuco](
	[masuco] [int] NOT NULL,
	[ngay] [datetime] NULL,
	[mota] [nvarchar](500) NULL,
	[kythuat] [nvarchar](50) NULL,
	[nhiemkhuan] [nvarchar](50) NULL,
	[thuoc] [nvarchar](50) NULL,
	[mau] [nvarchar](50) NULL,
	[thietbiyte] [nvarchar](50) NULL,
	[hanhvi] [nvarchar](50) NULL,
	[tainan] [nvarchar](50) NULL,
	[hatang] [nvarchar](50) NULL,
	[nguonluc] [nvarchar](50) NULL,
	[tailieu] [nvarchar](50) NULL,
	[ptkhac] [nvarchar](50) NULL,
	[machuyenvien] [int] NULL,
	[ylenh] [nvarchar](500) NULL,
	[nnnnhanvien] [nvarchar](50) NULL,
	[nnnnguoibenh] [nvarchar](50) NULL,
	[nnnmoitruong] [nvarchar](50) NULL,
	[nnntochuc] [nvarchar](50) NULL,
	[nnnbenngoai] [nvarchar](50) NULL,
	[nnnkhac] [nvarchar](50) NULL,
	[khacphucsuco] [nvarchar](500) NULL,
	[dexuat] [nvarchar](500) NULL,
	[chuyengiadanhgia] [nvarchar](500) NULL,
	[cgthaoluan] [nvarchar](50) NULL,
	[phuhop] [nvarchar](50) NULL,
	[khuyencao] [nvarchar](500) NULL,
	[tt_NC0] bit NULL,
	[tt_NC1] [nvarchar](50) NULL,
	[tt_NC2] [nvarchar](50) NULL,
	[tt_NC3] [nvarchar](50) NULL,
	[tttochuc] [nvarchar](50) NULL,
	[malanhdao] [int] NULL,
	[duyet] [bit] NULL,
 CONSTRAINT [PK_dangky_phantichsuco] PRIMARY KEY CLUSTERED 
(
	[masuco] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
        ")
            ' The same XElement round trip as in the first method, so Content is the literal text.
            .Content = xmlSQL.Value
        End With
        Return JsonSerializeObject(objSQL)
    End Function
    ''' <summary>
    ''' Returns the first of a run of lookup-table scripts that share one shape: an int NOT NULL
    ''' primary key with no IDENTITY and a nullable nvarchar(50) name. The methods from here through
    ''' Schema_dmyeutobenngoai_scyk_6_2_1_1 differ only in the table and column names.
    ''' </summary>
    Function Schema_dmkythuat_scyk_6_2_1_1() As String
        Dim objSQL() As SQL
        ReDim Preserve objSQL(0)
        objSQL(objSQL.Length - 1) = New SQL("dmkythuat_scyk", 1, "")
        With objSQL(objSQL.Length - 1)
            Dim xmlSQL As XElement = New XElement("SQL")
            ' Names longer than 50 characters are rejected on insert. A row with a NULL name is
            ' allowed, because only the key is NOT NULL.
            xmlSQL.Add("
if not exists(select name from sys.tables where name='dmkythuat_scyk')
CREATE TABLE [dbo].[dmkythuat_scyk](
	[makythuat] [int] NOT NULL,
	[tenkythuat] [nvarchar](50) NULL,
 CONSTRAINT [PK_dmkythuat_scyk] PRIMARY KEY CLUSTERED 
(
	[makythuat] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
        ")
            .Content = xmlSQL.Value
        End With
        Return JsonSerializeObject(objSQL)
    End Function
    ''' <summary>
    ''' A lookup table of the same shape: the key is supplied by the caller, and a duplicate key
    ''' raises an error.
    ''' </summary>
    Function Schema_dmnhiemkhuan_scyk_6_2_1_1() As String
        Dim objSQL() As SQL
        ReDim Preserve objSQL(0)
        objSQL(objSQL.Length - 1) = New SQL("dmnhiemkhuan_scyk", 1, "")
        With objSQL(objSQL.Length - 1)
            Dim xmlSQL As XElement = New XElement("SQL")
            xmlSQL.Add("
if not exists(select name from sys.tables where name='dmnhiemkhuan_scyk')
CREATE TABLE [dbo].[dmnhiemkhuan_scyk](
	[manhiemkhuan] [int] NOT NULL,
	[tennhiemkhuan] [nvarchar](50) NULL,
 CONSTRAINT [PK_dmnhiemkhuan_scyk] PRIMARY KEY CLUSTERED 
(
	[manhiemkhuan] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
        ")
            .Content = xmlSQL.Value
        End With
        Return JsonSerializeObject(objSQL)
    End Function
    ''' <summary>
    ''' A lookup table of the same shape. sys.tables is matched by name only, so the check passes
    ''' over creation whenever any table named dmthuoc_scyk is already present.
    ''' </summary>
    Function Schema_dmthuoc_scyk_6_2_1_1() As String
        Dim objSQL() As SQL
        ReDim Preserve objSQL(0)
        objSQL(objSQL.Length - 1) = New SQL("dmthuoc_scyk", 1, "")
        With objSQL(objSQL.Length - 1)
            Dim xmlSQL As XElement = New XElement("SQL")
            xmlSQL.Add("
if not exists(select name from sys.tables where name='dmthuoc_scyk')
CREATE TABLE [dbo].[dmthuoc_scyk](
	[mathuoc] [int] NOT NULL,
	[tenthuoc] [nvarchar](50) NULL,
 CONSTRAINT [PK_dmthuoc_scyk] PRIMARY KEY CLUSTERED 
(
	[mathuoc] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
        ")
            .Content = xmlSQL.Value
        End With
        Return JsonSerializeObject(objSQL)
    End Function
    ''' <summary>
    ''' A lookup table of the same shape. Rerunning the script after rows are inserted leaves those
    ''' rows untouched, since the IF skips the whole CREATE.
    ''' </summary>
    Function Schema_dmmau_scyk_6_2_1_1() As String
        Dim objSQL() As SQL
        ReDim Preserve objSQL(0)
        objSQL(objSQL.Length - 1) = New SQL("dmmau_scyk", 1, "")
        With objSQL(objSQL.Length - 1)
            Dim xmlSQL As XElement = New XElement("SQL")
            xmlSQL.Add("
if not exists(select name from sys.tables where name='dmmau_scyk')
CREATE TABLE [dbo].[dmmau_scyk](
	[mamau] [int] NOT NULL,
	[tenmau] [nvarchar](50) NULL,
 CONSTRAINT [PK_dmmau_scyk] PRIMARY KEY CLUSTERED 
(
	[mamau] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
        ")
            .Content = xmlSQL.Value
        End With
        Return JsonSerializeObject(objSQL)
    End Function
    ''' <summary>
    ''' A lookup table of the same shape, clustered on mathietbiyte, so rows are stored in key
    ''' order.
    ''' </summary>
    Function Schema_dmthietbiyte_scyk_6_2_1_1() As String
        Dim objSQL() As SQL
        ReDim Preserve objSQL(0)
        objSQL(objSQL.Length - 1) = New SQL("dmthietbiyte_scyk", 1, "")
        With objSQL(objSQL.Length - 1)
            Dim xmlSQL As XElement = New XElement("SQL")
            xmlSQL.Add("
if not exists(select name from sys.tables where name='dmthietbiyte_scyk')
CREATE TABLE [dbo].[dmthietbiyte_scyk](
	[mathietbiyte] [int] NOT NULL,
	[tenthietbiyte] [nvarchar](50) NULL,
 CONSTRAINT [PK_dmthietbiyte_scyk] PRIMARY KEY CLUSTERED 
(
	[mathietbiyte] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
        ")
            .Content = xmlSQL.Value
        End With
        Return JsonSerializeObject(objSQL)
    End Function
    ''' <summary>
    ''' A lookup table of the same shape, with mahanhvi as its key.
    ''' </summary>
    Function Schema_dmhanhvi_scyk_6_2_1_1() As String
        Dim objSQL() As SQL
        ReDim Preserve objSQL(0)
        objSQL(objSQL.Length - 1) = New SQL("dmhanhvi_scyk", 1, "")
        With objSQL(objSQL.Length - 1)
            Dim xmlSQL As XElement = New XElement("SQL")
            xmlSQL.Add("
if not exists(select name from sys.tables where name='dmhanhvi_scyk')
CREATE TABLE [dbo].[dmhanhvi_scyk](
	[mahanhvi] [int] NOT NULL,
	[tenhanhvi] [nvarchar](50) NULL,
 CONSTRAINT [PK_dmhanhvi_scyk] PRIMARY KEY CLUSTERED 
(
	[mahanhvi] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
        ")
            .Content = xmlSQL.Value
        End With
        Return JsonSerializeObject(objSQL)
    End Function
    ''' <summary>
    ''' A lookup table of the same shape, with matainan as its key.
    ''' </summary>
    Function Schema_dmtainan_scyk_6_2_1_1() As String
        Dim objSQL() As SQL
        ReDim Preserve objSQL(0)
        objSQL(objSQL.Length - 1) = New SQL("dmtainan_scyk", 1, "")
        With objSQL(objSQL.Length - 1)
            Dim xmlSQL As XElement = New XElement("SQL")
            xmlSQL.Add("
if not exists(select name from sys.tables where name='dmtainan_scyk')
CREATE TABLE [dbo].[dmtainan_scyk](
	[matainan] [int] NOT NULL,
	[tentainan] [nvarchar](50) NULL,
 CONSTRAINT [PK_dmtainan_scyk] PRIMARY KEY CLUSTERED 
(
	[matainan] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
        ")
            .Content = xmlSQL.Value
        End With
        Return JsonSerializeObject(objSQL)
    End Function
    ''' <summary>
    ''' A lookup table of the same shape, with mahatang as its key.
    ''' </summary>
    Function Schema_dmhatang_scyk_6_2_1_1() As String
        Dim objSQL() As SQL
        ReDim Preserve objSQL(0)
        objSQL(objSQL.Length - 1) = New SQL("dmhatang_scyk", 1, "")
        With objSQL(objSQL.Length - 1)
            Dim xmlSQL As XElement = New XElement("SQL")
            xmlSQL.Add("
if not exists(select name from sys.tables where name='dmhatang_scyk')
CREATE TABLE [dbo].[dmhatang_scyk](
	[mahatang] [int] NOT NULL,
	[tenhatang] [nvarchar](50) NULL,
 CONSTRAINT [PK_dmhatang_scyk] PRIMARY KEY CLUSTERED 
(
	[mahatang] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
        ")
            .Content = xmlSQL.Value
        End With
        Return JsonSerializeObject(objSQL)
    End Function
    ''' <summary>
    ''' A lookup table of the same shape, with manguonluc as its key.
    ''' </summary>
    Function Schema_dmnguonluc_scyk_6_2_1_1() As String
        Dim objSQL() As SQL
        ReDim Preserve objSQL(0)
        objSQL(objSQL.Length - 1) = New SQL("dmnguonluc_scyk", 1, "")
        With objSQL(objSQL.Length - 1)
            Dim xmlSQL As XElement = New XElement("SQL")
            xmlSQL.Add("
if not exists(select name from sys.tables where name='dmnguonluc_scyk')
CREATE TABLE [dbo].[dmnguonluc_scyk](
	[manguonluc] [int] NOT NULL,
	[tennguonluc] [nvarchar](50) NULL,
 CONSTRAINT [PK_dmnguonluc_scyk] PRIMARY KEY CLUSTERED 
(
	[manguonluc] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
        ")
            .Content = xmlSQL.Value
        End With
        Return JsonSerializeObject(objSQL)
    End Function
    ''' <summary>
    ''' A lookup table of the same shape, with matailieu as its key.
    ''' </summary>
    Function Schema_dmtailieu_scyk_6_2_1_1() As String
        Dim objSQL() As SQL
        ReDim Preserve objSQL(0)
        objSQL(objSQL.Length - 1) = New SQL("dmtailieu_scyk", 1, "")
        With objSQL(objSQL.Length - 1)
            Dim xmlSQL As XElement = New XElement("SQL")
            xmlSQL.Add("
if not exists(select name from sys.tables where name='dmtailieu_scyk')
CREATE TABLE [dbo].[dmtailieu_scyk](
	[matailieu] [int] NOT NULL,
	[tentailieu] [nvarchar](50) NULL,
 CONSTRAINT [PK_dmtailieu_scyk] PRIMARY KEY CLUSTERED 
(
	[matailieu] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
        ")
            .Content = xmlSQL.Value
        End With
        Return JsonSerializeObject(objSQL)
    End Function
    ''' <summary>
    ''' A lookup table of the same shape. If an earlier run created dmnhanvien_scyk with different
    ''' columns, this script does not alter it.
    ''' </summary>
    Function Schema_dmnhanvien_scyk_6_2_1_1() As String
        Dim objSQL() As SQL
        ReDim Preserve objSQL(0)
        objSQL(objSQL.Length - 1) = New SQL("dmnhanvien_scyk", 1, "")
        With objSQL(objSQL.Length - 1)
            Dim xmlSQL As XElement = New XElement("SQL")
            xmlSQL.Add("
if not exists(select name from sys.tables where name='dmnhanvien_scyk')
CREATE TABLE [dbo].[dmnhanvien_scyk](
	[manhanvien] [int] NOT NULL,
	[tennhanvien] [nvarchar](50) NULL,
 CONSTRAINT [PK_dmnhanvien_scyk] PRIMARY KEY CLUSTERED 
(
	[manhanvien] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
        ")
            .Content = xmlSQL.Value
        End With
        Return JsonSerializeObject(objSQL)
    End Function
    ''' <summary>
    ''' A lookup table of the same shape, with manguoibenh as its key.
    ''' </summary>
    Function Schema_dmnguoibenh_scyk_6_2_1_1() As String
        Dim objSQL() As SQL
        ReDim Preserve objSQL(0)
        objSQL(objSQL.Length - 1) = New SQL("dmnguoibenh_scyk", 1, "")
        With objSQL(objSQL.Length - 1)
            Dim xmlSQL As XElement = New XElement("SQL")
            xmlSQL.Add("
if not exists(select name from sys.tables where name='dmnguoibenh_scyk')
CREATE TABLE [dbo].[dmnguoibenh_scyk](
	[manguoibenh] [int] NOT NULL,
	[tennguoibenh] [nvarchar](50) NULL,
 CONSTRAINT [PK_dmnguoibenh_scyk] PRIMARY KEY CLUSTERED 
(
	[manguoibenh] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
        ")
            .Content = xmlSQL.Value
        End With
        Return JsonSerializeObject(objSQL)
    End Function
    ''' <summary>
    ''' A lookup table of the same shape, with mamoitruong as its key.
    ''' </summary>
    Function Schema_dmmoitruong_scyk_6_2_1_1() As String
        Dim objSQL() As SQL
        ReDim Preserve objSQL(0)
        objSQL(objSQL.Length - 1) = New SQL("dmmoitruong_scyk", 1, "")
        With objSQL(objSQL.Length - 1)
            Dim xmlSQL As XElement = New XElement("SQL")
            xmlSQL.Add("
if not exists(select name from sys.tables where name='dmmoitruong_scyk')
CREATE TABLE [dbo].[dmmoitruong_scyk](
	[mamoitruong] [int] NOT NULL,
	[tenmoitruong] [nvarchar](50) NULL,
 CONSTRAINT [PK_dmmoitruong_scyk] PRIMARY KEY CLUSTERED 
(
	[mamoitruong] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
        ")
            .Content = xmlSQL.Value
        End With
        Return JsonSerializeObject(objSQL)
    End Function
    ''' <summary>
    ''' A lookup table of the same shape, with matochuc as its key.
    ''' </summary>
    Function Schema_dmtochuc_scyk_6_2_1_1() As String
        Dim objSQL() As SQL
        ReDim Preserve objSQL(0)
        objSQL(objSQL.Length - 1) = New SQL("dmtochuc_scyk", 1, "")
        With objSQL(objSQL.Length - 1)
            Dim xmlSQL As XElement = New XElement("SQL")
            xmlSQL.Add("
if not exists(select name from sys.tables where name='dmtochuc_scyk')
CREATE TABLE [dbo].[dmtochuc_scyk](
	[matochuc] [int] NOT NULL,
	[tentochuc] [nvarchar](50) NULL,
 CONSTRAINT [PK_dmtochuc_scyk] PRIMARY KEY CLUSTERED 
(
	[matochuc] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
        ")
            .Content = xmlSQL.Value
        End With
        Return JsonSerializeObject(objSQL)
    End Function
    ''' <summary>
    ''' The last lookup in the run with a 50-character name column.
    ''' </summary>
    Function Schema_dmyeutobenngoai_scyk_6_2_1_1() As String
        Dim objSQL() As SQL
        ReDim Preserve objSQL(0)
        objSQL(objSQL.Length - 1) = New SQL("dmyeutobenngoai_scyk", 1, "")
        With objSQL(objSQL.Length - 1)
            Dim xmlSQL As XElement = New XElement("SQL")
            xmlSQL.Add("
if not exists(select name from sys.tables where name='dmyeutobenngoai_scyk')
CREATE TABLE [dbo].[dmyeutobenngoai_scyk](
	[mayeutobenngoai] [int] NOT NULL,
	[tenyeutobenngoai] [nvarchar](50) NULL,
 CONSTRAINT [PK_dmyeutobenngoai_scyk] PRIMARY KEY CLUSTERED 
(
	[mayeutobenngoai] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
        ")
            .Content = xmlSQL.Value
        End With
        Return JsonSerializeObject(objSQL)
    End Function
    ''' <summary>
    ''' The same two-column lookup pattern, but the name column allows 250 characters instead of 50.
    ''' </summary>
    Function Schema_dmvitrisuco() As String
        Dim objSQL() As SQL
        ReDim Preserve objSQL(0)
        objSQL(objSQL.Length - 1) = New SQL("dmvitrisuco", 1, "")
        With objSQL(objSQL.Length - 1)
            Dim xmlSQL As XElement = New XElement("SQL")
            xmlSQL.Add("
if not exists(select name from sys.tables where name='dmvitrisuco')
CREATE TABLE [dbo].[dmvitrisuco](
	[mavt] [int] NOT NULL,
	[tenvt] [nvarchar](250) NULL,
 CONSTRAINT [PK_dmvitrisuco] PRIMARY KEY CLUSTERED 
(
	[mavt] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
        ")
            .Content = xmlSQL.Value
        End With
        Return JsonSerializeObject(objSQL)
    End Function
    ''' <summary>
    ''' Returns the script that adds the MAX-length columns and widens sobenhan and mota on an
    ''' existing dangky_sucoykhoa. The rules for when each statement runs are in the comment below.
    ''' </summary>
    Function Schema_sucoyk_add() As String
        Dim objSQL() As SQL
        ReDim Preserve objSQL(0)
        ' Unlike Schema_sucoyk_add2, this entry reuses the main table's name as its first
        ' constructor argument.
        objSQL(objSQL.Length - 1) = New SQL("dangky_sucoykhoa", 1, "")
        With objSQL(objSQL.Length - 1)
            Dim xmlSQL As XElement = New XElement("SQL")
            ' COL_LENGTH returns NULL when the column is absent, so each ADD runs only on a
            ' database that lacks that column, and a rerun changes nothing. COL_LENGTH also
            ' returns NULL when the table itself is absent, so this script must run after
            ' dangky_sucoykhoa is created, or the ALTER fails. In sys.columns, max_length counts
            ' bytes and nvarchar stores two bytes per character, so 100 means nvarchar(50). The
            ' sobenhan block runs whenever the stored width is not 100 bytes, and the mota block
            ' runs whenever mota is not yet nvarchar(max), which max_length reports as -1.
            xmlSQL.Add("
    IF COL_LENGTH('dangky_sucoykhoa', 'nguoibckhac') IS NULL ALTER TABLE dangky_sucoykhoa ADD nguoibckhac Nvarchar(MAX);
    IF COL_LENGTH('dangky_sucoykhoa', 'makkbaocao') IS NULL ALTER TABLE dangky_sucoykhoa ADD makkbaocao int;
    IF COL_LENGTH('dangky_sucoykhoa', 'nguyennhangoc') IS NULL ALTER TABLE dangky_sucoykhoa ADD nguyennhangoc Nvarchar(MAX);
    IF COL_LENGTH('dangky_sucoykhoa', 'giaiphaptranhlaplai') IS NULL ALTER TABLE dangky_sucoykhoa ADD giaiphaptranhlaplai Nvarchar(MAX);
   IF NOT EXISTS (SELECT TOP 1 1 FROM sys.columns b1 WHERE b1.name = 'sobenhan' AND b1.object_id = OBJECT_ID('dangky_sucoykhoa')  AND b1.max_length =100)
	BEGIN 
		ALTER TABLE dbo.dangky_sucoykhoa ALTER COLUMN sobenhan NVARCHAR(50)
	END
   	IF NOT EXISTS (SELECT TOP 1 1 FROM sys.columns b1 WHERE b1.name = 'mota' AND b1.object_id = OBJECT_ID('dangky_sucoykhoa')  AND b1.max_length =-1)
	BEGIN 
		ALTER TABLE dbo.dangky_sucoykhoa ALTER COLUMN mota NVARCHAR(max)
	END
")
            ' All six guarded statements end up in one Content string, so they are sent together
            ' as one batch.
            .Content = xmlSQL.Value
        End With
        Return JsonSerializeObject(objSQL)
    End Function
    ''' <summary>
    ''' Returns the script for a lookup table with a 500-character name column and two extra
    ''' nullable columns, an int sapxep and a bit jaldetro. Like the other lookups, its idscyk key
    ''' has no IDENTITY, so callers supply it.
    ''' </summary>
    Function Schema_dmtensucoyk() As String
        Dim objSQL() As SQL
        ReDim Preserve objSQL(0)
        objSQL(objSQL.Length - 1) = New SQL("dmtensucoyk", 1, "")
        With objSQL(objSQL.Length - 1)
            Dim xmlSQL As XElement = New XElement("SQL")
            ' Because sapxep is nullable, rows may exist without a value there, and the script
            ' itself defines no ordering.
            xmlSQL.Add("
if not exists(select name from sys.tables where name='dmtensucoyk')
CREATE TABLE [dbo].[dmtensucoyk](
	[idscyk] [int] NOT NULL,
	[tensucoyk] [nvarchar](500) NULL,
	[jaldetro] [bit] NULL,
	[sapxep] [int] NULL,
 CONSTRAINT [PK_dmtensucoyk] PRIMARY KEY CLUSTERED 
(
	[idscyk] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
        ")
            .Content = xmlSQL.Value
        End With
        Return JsonSerializeObject(objSQL)
    End Function
    ''' <summary>
    ''' Returns a one-statement script that adds maloaiscyk to dangky_sucoykhoa. Its first
    ''' constructor argument is sucoyk_add2 rather than a table name.
    ''' </summary>
    Function Schema_sucoyk_add2() As String
        Dim objSQL() As SQL
        ReDim Preserve objSQL(0)
        objSQL(objSQL.Length - 1) = New SQL("sucoyk_add2", 1, "")
        With objSQL(objSQL.Length - 1)
            Dim xmlSQL As XElement = New XElement("SQL")
            ' This follows the same COL_LENGTH guard and the same ordering rule as
            ' Schema_sucoyk_add. Adding a nullable int with no default leaves every existing row
            ' with NULL in the new column.
            xmlSQL.Add("
    IF COL_LENGTH('dangky_sucoykhoa', 'maloaiscyk') IS NULL alter table dangky_sucoykhoa add maloaiscyk int;
  
")
            .Content = xmlSQL.Value
        End With
        Return JsonSerializeObject(objSQL)
    End Function
    ''' <summary>
    ''' Returns the script for a lookup table keyed on maloaiscyk, the same column name that
    ''' Schema_sucoyk_add2 adds to the main table. No FOREIGN KEY ties the two together.
    ''' </summary>
    Function Schema_dmloaisuco() As String
        Dim objSQL() As SQL
        ReDim Preserve objSQL(0)
        objSQL(objSQL.Length - 1) = New SQL("dmloaisuco", 1, "")
        With objSQL(objSQL.Length - 1)
            Dim xmlSQL As XElement = New XElement("SQL")
            ' The name column is nvarchar(max), and TEXTIMAGE_ON places that large-value data on
            ' the PRIMARY filegroup along with the rows. SQL Server accepts TEXTIMAGE_ON only when
            ' the table has such a column, so removing the max column would also mean removing
            ' this clause.
            xmlSQL.Add("
if not exists(select name from sys.tables where name='dmloaisuco')
CREATE TABLE [dbo].[dmloaisuco](
	[maloaiscyk] [int] NOT NULL,
	[tenloaiscyk] [nvarchar](max) NULL,
	[sapxep] [int] NULL,
	[jaldetro] [bit] NULL,
 CONSTRAINT [PK_dmloaisuco] PRIMARY KEY CLUSTERED 
(
	[maloaiscyk] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]
        ")
            ' As in the other methods, Content receives the literal script through the XElement
            ' text round trip.
            .Content = xmlSQL.Value
        End With
        ' The returned JSON again holds a single script entry.
        Return JsonSerializeObject(objSQL)
    End Function
End Class

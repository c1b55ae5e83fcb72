' Builds SQL Server schema scripts, one public function per table, and each returns a JSON array
' holding a single SQL command object. The T-SQL in each command checks INFORMATION_SCHEMA,
' sys.columns or COL_LENGTH before each CREATE, ADD or ALTER, so a script that runs again skips
' work already done. The functions share no state, so they can be called in any order. Only the
' order in which their scripts are executed matters, because the theodoicns script alters
' theodoicnschamsoc. One script is read from a project resource instead of being written inline.
Imports LrSystemCore.ModSolvoNix
Imports LrSystemCore

Public Class CreateSchema
    ''' <summary>
    ''' There is no CREATE TABLE for theodoicns here, so every statement assumes the table already
    ''' exists. Each one either adds a missing column or converts a column whose type or nullability
    ''' differs from the wanted one.
    ''' </summary>
    Public Function Schema_theodoicns() As String
        ' cmds starts as Nothing. ReDim Preserve (0) gives it exactly one slot at index 0, and
        ' Preserve has nothing to keep yet. The same pattern repeats in every function below.
        Dim cmds() As SQL
        ReDim Preserve cmds(0)
        ' The first argument matches the table the script targets. The second is a literal 1 here,
        ' the same value the later functions pass as cmds.Length.
        Dim cmd As New SQL("theodoicns", 1)
        ' Inside the XML literal, < and > must be written as &lt; and &gt;. .Value returns the
        ' plain text, so the database receives <>. ALTER COLUMN without NOT NULL leaves the column
        ' nullable. DECIMAL(5, 2) holds values up to 999.99, so an existing cannang of 1000 or
        ' more makes that ALTER fail. In the daky block, spdelcoldefault must stay ahead of ALTER
        ' COLUMN, because SQL Server rejects a type change on a column that a default constraint
        ' depends on. The UPDATE runs only in that conversion branch, where every daky value came
        ' from the old non-text type. The last two statements change theodoicnschamsoc. COL_LENGTH
        ' also returns NULL when the table itself is missing, so Schema_theodoicnschamsoc has to
        ' run before this script.
        cmd.Content = <SQL>
IF EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.[COLUMNS] WHERE TABLE_NAME = 'theodoicns' AND COLUMN_NAME = 'cannang' AND (IS_NULLABLE = 'NO' OR DATA_TYPE &lt;&gt; 'decimal'))
BEGIN
	ALTER TABLE theodoicns ALTER COLUMN cannang DECIMAL(5, 2);
END
IF EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.[COLUMNS] WHERE TABLE_NAME = 'theodoicns' AND COLUMN_NAME = 'mach' AND DATA_TYPE &lt;&gt; 'nvarchar')
BEGIN
	ALTER TABLE theodoicns ALTER COLUMN mach NVARCHAR(50);
END
IF COL_LENGTH('theodoicns', 'bohuyetap') IS NULL ALTER TABLE theodoicns ADD bohuyetap NVARCHAR(500);
IF COL_LENGTH('theodoicns', 'ghichu') IS NULL ALTER TABLE theodoicns ADD ghichu NVARCHAR(500);
IF EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.[COLUMNS] WHERE TABLE_NAME = 'theodoicns' AND COLUMN_NAME = 'nhiptho' AND DATA_TYPE &lt;&gt; 'nvarchar')
BEGIN
	ALTER TABLE theodoicns ALTER COLUMN nhiptho NVARCHAR(50);
END
IF COL_LENGTH('theodoicns', 'makhambenh') IS NULL ALTER TABLE theodoicns ADD makhambenh BIGINT NULL;
IF COL_LENGTH('theodoicns', 'madieutri') IS NULL ALTER TABLE theodoicns ADD madieutri BIGINT NULL;
IF COL_LENGTH('theodoicns', 'c6') IS NULL ALTER TABLE theodoicns ADD c6 NVARCHAR(500);
IF COL_LENGTH('theodoicns', 'c7') IS NULL ALTER TABLE theodoicns ADD c7 NVARCHAR(500);
IF COL_LENGTH('theodoicns', 'c8') IS NULL ALTER TABLE theodoicns ADD c8 NVARCHAR(500);
IF COL_LENGTH('theodoicns', 'c9') IS NULL ALTER TABLE theodoicns ADD c9 NVARCHAR(500);
IF COL_LENGTH('theodoicns', 'c10') IS NULL ALTER TABLE theodoicns ADD c10 NVARCHAR(500);
IF COL_LENGTH('theodoicns', 'c11') IS NULL ALTER TABLE theodoicns ADD c11 NVARCHAR(500);
IF COL_LENGTH('theodoicns', 'c12') IS NULL ALTER TABLE theodoicns ADD c12 NVARCHAR(500);
IF COL_LENGTH('theodoicns', 'c13') IS NULL ALTER TABLE theodoicns ADD c13 NVARCHAR(500);
IF COL_LENGTH('theodoicns', 'c14') IS NULL ALTER TABLE theodoicns ADD c14 NVARCHAR(500);
IF COL_LENGTH('theodoicns', 'c15') IS NULL ALTER TABLE theodoicns ADD c15 NVARCHAR(500);
IF COL_LENGTH('theodoicns', 'c16') IS NULL ALTER TABLE theodoicns ADD c16 NVARCHAR(500);
IF COL_LENGTH('theodoicns', 'c17') IS NULL ALTER TABLE theodoicns ADD c17 NVARCHAR(500);
IF COL_LENGTH('theodoicns', 'c18') IS NULL ALTER TABLE theodoicns ADD c18 NVARCHAR(500);
IF COL_LENGTH('theodoicns', 'c19') IS NULL ALTER TABLE theodoicns ADD c19 NVARCHAR(500);
IF COL_LENGTH('theodoicns', 'madieutridn') IS NULL ALTER TABLE theodoicns ADD madieutridn INT;
IF COL_LENGTH('theodoicns', 'chieucao') IS NULL ALTER TABLE theodoicns ADD chieucao DECIMAL(5, 2);
IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.[COLUMNS] WHERE TABLE_NAME = 'theodoicns' AND COLUMN_NAME = 'nhietdo' AND UPPER(DATA_TYPE) = 'DECIMAL') 
BEGIN
	ALTER TABLE theodoicns ALTER COLUMN nhietdo NVARCHAR(50);
END
IF COL_LENGTH('theodoicns', 'spo2') IS NULL ALTER TABLE theodoicns ADD spo2 DECIMAL(5, 2);
IF COL_LENGTH('theodoicns', 'maailam') IS NULL ALTER TABLE theodoicns ADD maailam INT;
IF EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.[COLUMNS] WHERE TABLE_NAME = 'theodoicns' AND COLUMN_NAME = 'daky' AND DATA_TYPE &lt;&gt; 'nvarchar')
BEGIN
    EXEC spdelcoldefault @tbname = N'theodoicns', @colname = N'daky', @dbname = null;
	ALTER TABLE theodoicns ALTER COLUMN daky NVARCHAR(MAX);
    UPDATE theodoicns SET daky = NULL WHERE daky = 0;
END
If Not Exists(Select Top 1 1 From sys.columns Where Object_ID = Object_ID('theodoicns') And name ='mauin') 
BEGIN 
	ALTER Table theodoicns Add mauin INT
END
IF COL_LENGTH('theodoicnschamsoc', 'tuvan') IS NULL ALTER TABLE theodoicnschamsoc ADD tuvan NVARCHAR(50);
IF COL_LENGTH('theodoicnschamsoc', 'phancap') IS NULL ALTER TABLE theodoicnschamsoc ADD phancap NVARCHAR(50);
</SQL>.Value
        ' cmds.Length - 1 is 0, the only slot, so the array holds just this command.
        cmds(cmds.Length - 1) = cmd
        ' The caller receives JSON text of a one-element array rather than the raw T-SQL, so the
        ' script reaches the database only through whatever consumes this JSON.
        Return JsonSerializeObject(cmds)
    End Function

    ''' <summary>
    ''' Creates the note table keyed by maghichu alone, so each maghichu value can appear only once
    ''' across all makcb values. It then adds nhandinh.
    ''' </summary>
    Public Function Schema_theodoicnsghichu() As String
        Dim cmds() As SQL
        ReDim Preserve cmds(0)
        Dim cmd As New SQL("theodoicnsghichu", 1)
        ' The nhandinh ADD sits after END rather than inside CREATE TABLE, so it runs both for a
        ' table just created and for one created earlier without that column. It is added as
        ' nullable, so existing rows get NULL. New columns should follow the same pattern.
        cmd.Content = <SQL>
IF NOT EXISTS (
       SELECT *
       FROM   INFORMATION_SCHEMA.TABLES
       WHERE  TABLE_SCHEMA       = 'dbo'
              AND TABLE_NAME     = 'theodoicnsghichu'
   )
BEGIN
    CREATE TABLE [dbo].[theodoicnsghichu](
	    [ct] [int] NULL,
	    [makcb] [nvarchar](15) NOT NULL,
	    [maghichu] [int] NOT NULL,
	    [tenghichu] [nvarchar](50) NOT NULL,
     CONSTRAINT [PK_theodoicnsghichu] PRIMARY KEY CLUSTERED 
    (
	    [maghichu] ASC
    )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
    ) ON [PRIMARY]
END
IF COL_LENGTH('theodoicnsghichu', 'nhandinh') IS NULL ALTER TABLE theodoicnsghichu ADD nhandinh BIT;
</SQL>.Value
        cmds(cmds.Length - 1) = cmd
        Return JsonSerializeObject(cmds)
    End Function

    ''' <summary>
    ''' Creates the care table keyed by matheodoi. The six bit flags are NOT NULL with named
    ''' defaults of 0, so an INSERT that omits them stores false instead of failing.
    ''' </summary>
    Public Function Schema_theodoicnschamsoc() As String
        Dim cmds() As SQL
        ReDim Preserve cmds(0)
        Dim cmd As New SQL("theodoicnschamsoc", 1)
        ' Adding a NOT NULL column fails on a table that already has rows unless a default is
        ' given, and DEFAULT('') fills those rows with an empty string. This default constraint
        ' gets a system-generated name, unlike the named ones inside CREATE TABLE.
        cmd.Content = <SQL>
IF NOT EXISTS (
       SELECT *
       FROM   INFORMATION_SCHEMA.TABLES
       WHERE  TABLE_SCHEMA       = 'dbo'
              AND TABLE_NAME     = 'theodoicnschamsoc'
   )
BEGIN
    CREATE TABLE [dbo].[theodoicnschamsoc](
	    [ct] [int] NULL,
	    [makcb] [nvarchar](15) NOT NULL,
	    [matheodoi] [int] NOT NULL,
	    [ythuc] [nvarchar](50) NULL,
	    [chedoan] [nvarchar](50) NULL,
	    [thuongquy] [bit] NOT NULL CONSTRAINT [DF_theodoicnschamsoc_thuongquy] DEFAULT ((0)),
	    [bosung] [bit] NOT NULL CONSTRAINT [DF_theodoicnschamsoc_bosung] DEFAULT ((0)),
	    [xetnghiem] [bit] NOT NULL CONSTRAINT [DF_theodoicnschamsoc_xetnghiem] DEFAULT ((0)),
	    [noiquy] [bit] NOT NULL CONSTRAINT [DF_theodoicnschamsoc_noiquy] DEFAULT ((0)),
	    [vesinh] [bit] NOT NULL CONSTRAINT [DF_theodoicnschamsoc_vesinh] DEFAULT ((0)),
	    [giaoduc] [bit] NOT NULL CONSTRAINT [DF_theodoicnschamsoc_giaoduc]  DEFAULT ((0)),
     CONSTRAINT [PK_theodoicnschamsoc] PRIMARY KEY CLUSTERED 
    (
	    [matheodoi] ASC
    )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
    ) ON [PRIMARY]
END
IF COL_LENGTH('theodoicnschamsoc', 'niemmac') IS NULL ALTER TABLE theodoicnschamsoc ADD niemmac NVARCHAR(50) NOT NULL DEFAULT('');
</SQL>.Value
        cmds(cmds.Length - 1) = cmd
        Return JsonSerializeObject(cmds)
    End Function

    ''' <summary>
    ''' The key is the pair (matheodoi, maghichu), so each combination appears at most once. No
    ''' foreign key ties maghichu to theodoicnsghichu.
    ''' </summary>
    Public Function Schema_theodoicnstheodoi() As String
        Dim cmds() As SQL
        ReDim Preserve cmds(0)
        Dim cmd As New SQL("theodoicnstheodoi", 1)
        ' The id column is added as IDENTITY but stays outside the primary key, and SQL Server
        ' numbers existing rows when the column is added. A table allows only one IDENTITY column,
        ' and the COL_LENGTH guard keeps a rerun from trying to add a second one.
        cmd.Content = <SQL>
IF NOT EXISTS (
       SELECT *
       FROM   INFORMATION_SCHEMA.TABLES
       WHERE  TABLE_SCHEMA       = 'dbo'
              AND TABLE_NAME     = 'theodoicnstheodoi'
   )
BEGIN
    CREATE TABLE [dbo].[theodoicnstheodoi](
	    [ct] [int] NULL,
	    [makcb] [nvarchar](15) NOT NULL,
	    [matheodoi] [int] NOT NULL,
	    [maghichu] [int] NOT NULL,
	    [ghichu] [nvarchar](50) NOT NULL,
     CONSTRAINT [PK_theodoicnstheodoi] PRIMARY KEY CLUSTERED 
    (
	    [matheodoi] ASC,
	    [maghichu] ASC
    )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
    ) ON [PRIMARY]
END
IF COL_LENGTH('theodoicnstheodoi', 'makhambenh') IS NULL ALTER TABLE theodoicnstheodoi ADD makhambenh BIGINT NULL;
IF COL_LENGTH('theodoicnstheodoi', 'madieutri') IS NULL ALTER TABLE theodoicnstheodoi ADD madieutri BIGINT NULL;
IF COL_LENGTH('theodoicnstheodoi', 'id') IS NULL ALTER TABLE theodoicnstheodoi ADD id INT IDENTITY;
</SQL>.Value
        cmds(cmds.Length - 1) = cmd
        Return JsonSerializeObject(cmds)
    End Function
    ''' <summary>
    ''' Keyed by makcb alone, so this table keeps at most one row per makcb, with paired v and r
    ''' columns for the same measurements. Its weight and height columns use DECIMAL(18, 2), which
    ''' is wider than the DECIMAL(5, 2) used in theodoicns.
    ''' </summary>
    Public Function Schema_csstvaora() As String
        Dim cmds() As SQL
        ReDim Preserve cmds(0)
        ' After ReDim Preserve cmds(0), cmds.Length is 1, so this passes the same value as the
        ' literal 1 in the earlier functions.
        Dim cmd As New SQL("csstvaora", cmds.Length)
        ' No column checks follow the CREATE block, so editing the column list here affects only
        ' databases where csstvaora does not exist yet. Existing tables would need a guarded ALTER
        ' like those in Schema_theodoicns.
        cmd.Content = <SQL>
IF NOT EXISTS (
       SELECT *
       FROM   INFORMATION_SCHEMA.TABLES
       WHERE  TABLE_SCHEMA       = 'dbo'
              AND TABLE_NAME     = 'csstvaora'
   )
BEGIN
    CREATE TABLE [dbo].[csstvaora](
	    [makcb] [nvarchar](15) NOT NULL,
	    [vmach] [nvarchar](50) NULL,
	    [vnhietdo] [nvarchar](50) NULL,
	    [vhuyetap] [nvarchar](50) NULL,
	    [vcannang] [decimal](18, 2) NULL,
	    [vchieucao] [decimal](18, 2) NULL,
	    [vnhiptho] [nvarchar](50) NULL,
	    [rmach] [nvarchar](50) NULL,
	    [rnhietdo] [nvarchar](50) NULL,
	    [rhuyetap] [nvarchar](50) NULL,
	    [rcannang] [decimal](18, 2) NULL,
	    [rchieucao] [decimal](18, 2) NULL,
	    [rnhiptho] [nvarchar](50) NULL,
     CONSTRAINT [PK_csstvaora] PRIMARY KEY CLUSTERED 
    (
	    [makcb] ASC
    )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
    ) ON [PRIMARY]
END
</SQL>.Value
        cmds(cmds.Length - 1) = cmd
        Return JsonSerializeObject(cmds)
    End Function
    ''' <summary>
    ''' Keyed by (matheodoi, makhaibaohd). Here makhambenh and madieutri are created directly as
    ''' nullable BIGINT, matching the columns that theodoicns and theodoicnstheodoi gain through
    ''' ALTER.
    ''' </summary>
    Public Function Schema_theodoicnshanhdong() As String
        Dim cmds() As SQL
        ReDim Preserve cmds(0)
        Dim cmd As New SQL("theodoicnshanhdong", cmds.Length)
        ' No foreign key is declared, so the schema does not enforce that makhaibaohd exists in
        ' theodoicnskhaibaohd. The create scripts for these two tables can run in either order.
        cmd.Content = <SQL>
IF NOT EXISTS (
       SELECT *
       FROM   INFORMATION_SCHEMA.TABLES
       WHERE  TABLE_SCHEMA       = 'dbo'
              AND TABLE_NAME     = 'theodoicnshanhdong'
   )
BEGIN
    CREATE TABLE [dbo].[theodoicnshanhdong](
	[ct] [INT] NULL,
	[makcb] [NVARCHAR](15) NOT NULL,
	[matheodoi] [INT] NOT NULL,
	[makhaibaohd] [INT] NOT NULL,
	[makhambenh] [BIGINT] NULL,
	[madieutri] [BIGINT] NULL,
	[hanhdong] [NVARCHAR](50) NULL,
 CONSTRAINT [PK_theodoicnshanhdong] PRIMARY KEY CLUSTERED 
(
	[matheodoi] ASC,
	[makhaibaohd] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
END
</SQL>.Value
        cmds(cmds.Length - 1) = cmd
        Return JsonSerializeObject(cmds)
    End Function

    ''' <summary>
    ''' Creates the table keyed by makhaibaohd alone, the same column that forms the second half of
    ''' the theodoicnshanhdong key.
    ''' </summary>
    Public Function Schema_theodoicnskhaibaohd() As String
        Dim cmds() As SQL
        ReDim Preserve cmds(0)
        Dim cmd As New SQL("theodoicnskhaibaohd", cmds.Length)
        cmd.Content = <SQL>
IF NOT EXISTS (
       SELECT *
       FROM   INFORMATION_SCHEMA.TABLES
       WHERE  TABLE_SCHEMA       = 'dbo'
              AND TABLE_NAME     = 'theodoicnskhaibaohd'
   )
BEGIN
    CREATE TABLE [dbo].[theodoicnskhaibaohd](
	[ct] [INT] NULL,
	[makcb] [NVARCHAR](15) NOT NULL,
	[makhaibaohd] [INT] NOT NULL,
	[tenkhaibaohd] [NVARCHAR](500) NULL,
 CONSTRAINT [PK_theodoicnskhaibaohd] PRIMARY KEY CLUSTERED 
(
	[makhaibaohd] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
END
</SQL>.Value
        cmds(cmds.Length - 1) = cmd
        Return JsonSerializeObject(cmds)
    End Function
    ''' <summary>
    ''' Unlike the other functions, this one does not write its script inline. Content comes from
    ''' the project resource Schema, so schema changes for this table are made in that resource.
    ''' </summary>
    Public Function Schema_chucnangsong() As String
        Dim cmds() As SQL
        ReDim Preserve cmds(0)
        cmds(cmds.Length - 1) = New SQL("chucnangsong", 1)
        ' Content is set through the array slot after the object is stored there. This works
        ' whether SQL is a class or a structure, because an array element is a variable.
        cmds(cmds.Length - 1).Content = My.Resources.Schema
        Return JsonSerializeObject(cmds)
    End Function
End Class

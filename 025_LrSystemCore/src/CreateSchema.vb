''' <summary>
''' Each function builds a one-element array of LrSystemCore.SQL and returns it serialized by
''' ModSolvoNix.JsonSerializeObject. The scripts check for a table, column or row before creating
''' it, so a batch can run again without failing on objects it already made. The DROP and UPDATE
''' steps are the exceptions and are noted where they occur.
''' </summary>
Public Class CreateSchema
  ''' <summary>
  ''' Adds hoichan to dmduongdung as a NOT NULL bit. SQL Server fills every existing row with the
  ''' default 0 when the column is added, so no backfill step is needed. dmduongdung must already
  ''' exist, because COL_LENGTH also returns NULL for a missing table, and the ALTER would then
  ''' fail.
  ''' </summary>
  Public Function Schema_dmduongdung() As String
    ' The array starts as Nothing. ReDim Preserve on a Nothing array is allowed and just allocates
    ' it, so nothing is copied.
    Dim lc__1 As LrSystemCore.SQL() = Nothing
    ' An upper bound of 0 gives a length of 1. Below, lc__1.Length - 1 is therefore index 0, and
    ' lc__1.Length passes 1 as the second constructor argument.
    ReDim Preserve lc__1(0)
    ' The first argument is the same string as the table the SQL touches. The second gets the
    ' array length, which is 1 here; Schema_thanhtoan, Schema_dmgoict and Schema_thanhtoanct pass
    ' that same 1 as a literal. The SQL text goes in through Content, not the constructor.
    lc__1(lc__1.Length - 1) = New LrSystemCore.SQL("dmduongdung", lc__1.Length, "") With {
        .Content = <SQL>IF COL_LENGTH('dmduongdung', 'hoichan') IS NULL ALTER TABLE dmduongdung ADD hoichan Bit NOT NULL DEFAULT(0);</SQL>.Value
    }
    ' The caller gets the serialized text, not the SQL object, so any change to Content must
    ' happen before this line.
    Return ModSolvoNix.JsonSerializeObject(lc__1)
  End Function
  ''' <summary>
  ''' Adds cbdv24hchualam to dmloaidichvu as a NOT NULL bit with default 0, so existing rows read 0
  ''' afterwards. On a second run COL_LENGTH is no longer NULL and the ALTER is skipped.
  ''' </summary>
  Public Function Schema_dmloaidichvu() As String
    Dim lc__2 As LrSystemCore.SQL() = Nothing
    ReDim Preserve lc__2(0)
    lc__2(lc__2.Length - 1) = New LrSystemCore.SQL("dmloaidichvu", lc__2.Length, "") With {.Content = <SQL>IF COL_LENGTH('dmloaidichvu', 'cbdv24hchualam') IS NULL ALTER TABLE dmloaidichvu ADD cbdv24hchualam Bit NOT NULL DEFAULT(0);</SQL>.Value}
    Return ModSolvoNix.JsonSerializeObject(lc__2)
  End Function
  ''' <summary>
  ''' mauphieu is a nullable nvarchar(450) with no default, so existing dmhoatchat rows get NULL.
  ''' Schema_dmdichvu adds a column of the same name and type to dmdichvu.
  ''' </summary>
  Public Function Schema_dmhoatchat() As String
    Dim lc__3 As LrSystemCore.SQL() = Nothing
    ReDim Preserve lc__3(0)
    lc__3(lc__3.Length - 1) = New LrSystemCore.SQL("dmhoatchat", lc__3.Length, "") With {.Content = <SQL>IF COL_LENGTH('dmhoatchat', 'mauphieu') IS NULL ALTER TABLE dmhoatchat ADD mauphieu nvarchar(450) NULL;</SQL>.Value}
    Return ModSolvoNix.JsonSerializeObject(lc__3)
  End Function
  ''' <summary>
  ''' Adds four columns to dmdichvu, then attaches four extended properties to mavitrimd. The
  ''' property blocks come after the ALTER in the same batch. Their sys.columns lookup runs at
  ''' execution time, so it finds mavitrimd even on the run that creates it. Each property is tested
  ''' on its own, so if only some exist, only the missing ones are added. The guards are needed
  ''' because sp_addextendedproperty raises an error for a property that already exists.
  ''' </summary>
  Public Function Schema_dmdichvu() As String
    Dim lc__4 As LrSystemCore.SQL() = Nothing
    ReDim Preserve lc__4(0)
    ' dieuchinhcoxacnhan is Decimal(18,5): up to 13 digits before the point and 5 after, with
    ' existing rows set to 0. mavitrimd is a nullable INT with no default, so existing rows start
    ' NULL. SourceColumn stores the text of a SELECT on dmvitrilaymau, and ma and ten store the
    ' strings mavitri and tenvitri. This script only writes those strings and reads none of them.
    lc__4(lc__4.Length - 1) = New LrSystemCore.SQL("dmdichvu", lc__4.Length, "") With {.Content = _
    <SQL>IF COL_LENGTH('dmdichvu', 'dieuchinhcoxacnhan') IS NULL ALTER TABLE dmdichvu ADD dieuchinhcoxacnhan Decimal(18,5) NOT NULL DEFAULT(0);
IF COL_LENGTH('dmdichvu', 'mauphieu') IS NULL ALTER TABLE dmdichvu ADD mauphieu nvarchar(450) NULL;
IF COL_LENGTH('dmdichvu', 'chibattrunggiobatdau') IS NULL ALTER TABLE dmdichvu ADD chibattrunggiobatdau Bit NOT NULL DEFAULT(0);
IF COL_LENGTH('dmdichvu','mavitrimd') IS NULL
BEGIN
    ALTER TABLE dbo.dmdichvu 
	ADD mavitrimd INT
END

--------------------------------- Thêm Description-----------------------------------
IF NOT EXISTS ( SELECT  NULL
                FROM    sys.extended_properties
                WHERE   [major_id] = OBJECT_ID('dmdichvu')
                        AND [name] = N'MS_Description'
                        AND [minor_id] = ( SELECT   [column_id]
                                           FROM     sys.columns
                                           WHERE    [name] = 'mavitrimd'
                                                    AND [object_id] = OBJECT_ID('dmdichvu')
                                         ) )
    BEGIN
        EXEC sys.sp_addextendedproperty @name = N'MS_Description',
            @value = N'Vị trí mẫu BP'
            , @level0type = N'SCHEMA', @level0name = N'dbo',
            @level1type = N'TABLE', @level1name = N'dmdichvu'
            , @level2type = N'COLUMN', @level2name = N'mavitrimd';
    END;
--------------------------------- Thêm SourceColumn-----------------------------------
IF NOT EXISTS ( SELECT  NULL
                FROM    sys.extended_properties
                WHERE   [major_id] = OBJECT_ID('dmdichvu')
                        AND [name] = N'SourceColumn'
                        AND [minor_id] = ( SELECT   [column_id]
                                           FROM     sys.columns
                                           WHERE    [name] = 'mavitrimd'
                                                    AND [object_id] = OBJECT_ID('dmdichvu')
                                         ) )
    BEGIN
        EXEC sys.sp_addextendedproperty @name = N'SourceColumn',
            @value = N'Select * From dmvitrilaymau'
            , @level0type = N'SCHEMA', @level0name = N'dbo',
            @level1type = N'TABLE', @level1name = N'dmdichvu' 
            , @level2type = N'COLUMN', @level2name = N'mavitrimd';
    END;
--------------------------------- Thêm ma-----------------------------------
IF NOT EXISTS ( SELECT  NULL
                FROM    sys.extended_properties
                WHERE   [major_id] = OBJECT_ID('dmdichvu')
                        AND [name] = N'ma'
                        AND [minor_id] = ( SELECT   [column_id]
                                           FROM     sys.columns
                                           WHERE    [name] = 'mavitrimd'
                                                    AND [object_id] = OBJECT_ID('dmdichvu')
                                         ) )
    BEGIN
        EXEC sys.sp_addextendedproperty @name = N'ma',
            @value = N'mavitri'
            , @level0type = N'SCHEMA', @level0name = N'dbo',
            @level1type = N'TABLE', @level1name = N'dmdichvu' 
            , @level2type = N'COLUMN', @level2name = N'mavitrimd';
    END;
--------------------------------- Thêm ten-----------------------------------
IF NOT EXISTS ( SELECT  NULL
                FROM    sys.extended_properties
                WHERE   [major_id] = OBJECT_ID('dmdichvu')
                        AND [name] = N'ten'
                        AND [minor_id] = ( SELECT   [column_id]
                                           FROM     sys.columns
                                           WHERE    [name] = 'mavitrimd'
                                                    AND [object_id] = OBJECT_ID('dmdichvu')
                                         ) )
    BEGIN
        EXEC sys.sp_addextendedproperty @name = N'ten',
            @value = N'tenvitri'
            , @level0type = N'SCHEMA', @level0name = N'dbo',
            @level1type = N'TABLE', @level1name = N'dmdichvu' 
            , @level2type = N'COLUMN', @level2name = N'mavitrimd';
    END;</SQL>.Value}
    Return ModSolvoNix.JsonSerializeObject(lc__4)
  End Function
  ''' <summary>
  ''' Adds five columns to dmthuocvattu. batbuochoichan is also backfilled, but only on the run that
  ''' creates it, because the UPDATEs sit in the same BEGIN block as its ALTER. They run through
  ''' Exec with a string for the compile-time reason given in Schema_thanhtoan. The backfill reads
  ''' dmhoatchat.hoichan and the table thuochoatchat, so both must exist when this script runs.
  ''' </summary>
  Public Function Schema_dmthuocvattu() As String
    Dim lc__5 As LrSystemCore.SQL() = Nothing
    ReDim Preserve lc__5(0)
    ' The first UPDATE copies hoichan = 1 from dmhoatchat, matched on mahoatchat. The second
    ' matches through thuochoatchat by mahh and only touches rows the first left at 0, because of
    ' the b1.batbuochoichan=0 join condition. Its value IsNull(NullIf(b3.hoichan,0),b2.hoichan)
    ' uses dmhoatchat's flag when it is nonzero, otherwise thuochoatchat's. Example: b3.hoichan 0
    ' and b2.hoichan 1 gives NULL from NullIf, then 1 from IsNull, so the row becomes 1. Both 0
    ' gives 0, which the =1 join condition filters out.
    lc__5(lc__5.Length - 1) = New LrSystemCore.SQL("dmthuocvattu", lc__5.Length, "") With {.Content = <SQL>IF COL_LENGTH('dmthuocvattu', 'kele') IS NULL ALTER TABLE dmthuocvattu ADD kele Bit NOT NULL DEFAULT(0);
IF COL_LENGTH('dmthuocvattu', 'songaydungtoida') IS NULL ALTER TABLE dmthuocvattu ADD songaydungtoida Int NOT NULL DEFAULT(0);
IF COL_LENGTH('dmthuocvattu', 'khongcamsongaydungtoida') IS NULL ALTER TABLE dmthuocvattu ADD khongcamsongaydungtoida Bit NOT NULL DEFAULT(0);
IF COL_LENGTH('dmthuocvattu', 'lieudungtoithieu') IS NULL ALTER TABLE dmthuocvattu ADD lieudungtoithieu Int NOT NULL DEFAULT(0);
IF COL_LENGTH('dmthuocvattu', 'batbuochoichan') IS NULL
BEGIN
    ALTER TABLE dmthuocvattu ADD batbuochoichan BIT NOT NULL DEFAULT(0);
	Exec(N'Update b1 Set batbuochoichan=b2.hoichan
From dmthuocvattu b1(Nolock)
Inner Join dmhoatchat b2(Nolock) On b1.mahoatchat=b2.mahoatchat And b1.batbuochoichan=0 And b2.hoichan=1;
Update b1 Set batbuochoichan=IsNull(NullIf(b3.hoichan,0),b2.hoichan)
From dmthuocvattu b1(Nolock)
Inner Join thuochoatchat b2(Nolock) On b1.mahh=b2.mahh And b1.batbuochoichan=0 Inner Join dmhoatchat b3(Nolock) On b2.mahoatchat=b3.mahoatchat And IsNull(NullIf(b3.hoichan,0),b2.hoichan)=1')
END;</SQL>.Value}
    Return ModSolvoNix.JsonSerializeObject(lc__5)
  End Function
  ''' <summary>
  ''' Creates tbl_khoayl only when INFORMATION_SCHEMA.TABLES lists no dbo table of that name. An
  ''' existing table is left as it is even if its columns differ. mathanhtoan is the clustered
  ''' primary key, so each mathanhtoan has at most one row. All three columns are NOT NULL without
  ''' defaults, so every insert must supply them.
  ''' </summary>
  Public Function Schema_tbl_khoayl() As String
    Dim lc__6 As LrSystemCore.SQL() = Nothing
    ReDim Preserve lc__6(0)
    lc__6(lc__6.Length - 1) = New LrSystemCore.SQL("tbl_khoayl", lc__6.Length, "") With {.Content = <SQL>
IF NOT EXISTS (
       SELECT *
       FROM   INFORMATION_SCHEMA.TABLES
       WHERE  TABLE_SCHEMA       = 'dbo'
              AND TABLE_NAME     = 'tbl_khoayl'
   )
BEGIN
    CREATE TABLE [dbo].[tbl_khoayl](
	    [mathanhtoan] [bigint] NOT NULL,
	    [ngay] [datetime] NOT NULL,
	    [sophut] [int] NOT NULL,
     CONSTRAINT [PK_tbl_khoayl] PRIMARY KEY CLUSTERED 
    (
	    [mathanhtoan] ASC
    )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
    ) ON [PRIMARY]
END
</SQL>.Value}
    Return ModSolvoNix.JsonSerializeObject(lc__6)
  End Function
  Public Function Schema_thanhtoan() As String
    ' A literal 1 is passed where most other functions pass the array length; after the ReDim both
    ' are 1.
    Dim lc__7 As LrSystemCore.SQL() = Nothing
    ReDim Preserve lc__7(0)
    ' The SQL sits in an XML literal, so &lt; and &gt; stand for < and >; .Value hands on the
    ' decoded text. dakhoa is updated through EXEC because the column does not exist when the
    ' batch is compiled, and a direct UPDATE naming it would fail. Only on the run that adds
    ' dakhoa, rows whose ngay is more than 480 minutes (8 hours) old get 1. A row from 9 hours ago
    ' gets 1; one from 7 hours ago keeps the default 0. Whenever daky is not nvarchar,
    ' spdelcoldefault runs before the type change, since SQL Server refuses ALTER COLUMN while a
    ' default is bound. The old 0 values then become NULL. On a new database daky is therefore
    ' added as BIT and converted in the same run. The DROP COLUMN lines run only while those
    ' columns are present.
    lc__7(lc__7.Length - 1) = New LrSystemCore.SQL("thanhtoan", 1, "") With {.Content = <SQL>
DECLARE @sql NVARCHAR(MAX) = '';
IF COL_LENGTH('thanhtoan', 'saudieutri') IS NULL ALTER TABLE thanhtoan ADD saudieutri BIT NOT NULL DEFAULT(0);
IF COL_LENGTH('thanhtoan', 'mattlq') IS NULL ALTER TABLE thanhtoan ADD mattlq BIGINT;
IF NOT COL_LENGTH('thanhtoan', 'khonggopquarimex') IS NULL ALTER TABLE thanhtoan DROP COLUMN khonggopquarimex;
IF COL_LENGTH('thanhtoan', 'khonginquarimex') IS NULL ALTER TABLE thanhtoan ADD khonginquarimex BIT;
IF COL_LENGTH('thanhtoan', 'khongintodieutri') IS NULL ALTER TABLE thanhtoan ADD khongintodieutri BIT;
IF COL_LENGTH('thanhtoan', 'manvp') IS NULL ALTER TABLE thanhtoan ADD manvp INT;
IF COL_LENGTH('thanhtoan', 'mantv') IS NULL ALTER TABLE thanhtoan ADD mantv INT;
IF COL_LENGTH('thanhtoan', 'songaydungdon') IS NULL ALTER TABLE thanhtoan ADD songaydungdon INT NOT NULL DEFAULT(1);
IF COL_LENGTH('thanhtoan', 'magoi') IS NULL ALTER TABLE thanhtoan ADD magoi INT;
IF COL_LENGTH('thanhtoan', 'daky') IS NULL ALTER TABLE thanhtoan ADD daky BIT NOT NULL DEFAULT(0);
IF COL_LENGTH('thanhtoan', 'sothang') IS NULL ALTER TABLE thanhtoan ADD sothang INT;
IF COL_LENGTH('thanhtoan', 'thangso') IS NULL ALTER TABLE thanhtoan ADD thangso NVARCHAR(250);
IF COL_LENGTH('thanhtoan', 'tnthang') IS NULL ALTER TABLE thanhtoan ADD tnthang DATETIME;
IF COL_LENGTH('thanhtoan', 'dnthang') IS NULL ALTER TABLE thanhtoan ADD dnthang DATETIME;
IF COL_LENGTH('thanhtoan', 'loidan') IS NULL ALTER TABLE thanhtoan ADD loidan NVARCHAR(500);
IF COL_LENGTH('thanhtoan', 'madieutridn') IS NULL ALTER TABLE thanhtoan ADD madieutridn INT;
IF NOT COL_LENGTH('thanhtoan', 'matiepnhandn') IS NULL ALTER TABLE thanhtoan DROP COLUMN matiepnhandn;
IF COL_LENGTH('thanhtoan', 'trucduoc') IS NULL ALTER TABLE thanhtoan ADD trucduoc BIT NOT NULL DEFAULT(0);
IF COL_LENGTH('thanhtoan', 'manvdd') IS NULL ALTER TABLE thanhtoan ADD manvdd INT;
IF COL_LENGTH('thanhtoan', 'maailam') IS NULL ALTER TABLE thanhtoan ADD maailam INT;
IF COL_LENGTH('thanhtoan', 'iscon') IS NULL ALTER TABLE thanhtoan ADD iscon BIT NOT NULL DEFAULT(0);
IF COL_LENGTH('thanhtoan', 'idcon') IS NULL ALTER TABLE thanhtoan ADD idcon INT;
IF COL_LENGTH('thanhtoan', 'dakhoa') IS NULL
BEGIN
    ALTER TABLE thanhtoan ADD dakhoa BIT NOT NULL DEFAULT(0);
    SET @sql = N'UPDATE thanhtoan SET dakhoa = 1 WHERE ngay &lt; DATEADD(MINUTE, -480, GETDATE());'; EXEC (@sql);
END
IF EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.[COLUMNS] WHERE TABLE_NAME = 'thanhtoan' AND COLUMN_NAME = 'daky' AND DATA_TYPE &lt;&gt; 'nvarchar')
BEGIN
    EXEC spdelcoldefault @tbname = N'thanhtoan', @colname = N'daky', @dbname = null;
	ALTER TABLE thanhtoan ALTER COLUMN daky NVARCHAR(MAX);
    SET @sql = N'UPDATE thanhtoan SET daky = NULL WHERE daky = 0;'; EXEC (@sql);
END

IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.[COLUMNS] WHERE TABLE_NAME = 'thanhtoan' AND COLUMN_NAME = 'daky' AND DATA_TYPE = 'bit') 
BEGIN
	DECLARE @DF NVARCHAR(MAX) = '';
	SELECT @DF = d.name
	FROM   sys.all_columns c
		   INNER JOIN sys.tables t
				ON  t.object_id = c.object_id
		   INNER JOIN sys.schemas s
				ON  s.schema_id = t.schema_id
		   INNER JOIN sys.default_constraints d
				ON  d.object_id = c.default_object_id
	WHERE  s.name = 'dbo'
		   AND t.name = 'thanhtoan'
		   AND c.name = 'daky';
	
	BEGIN TRANSACTION
	BEGIN TRY
		SET @sql = 'ALTER TABLE thanhtoan DROP CONSTRAINT ' + @DF; EXEC (@sql);
		ALTER TABLE thanhtoan ALTER COLUMN daky INT NOT NULL;
		ALTER TABLE thanhtoan ADD CONSTRAINT DF_thanhtoan_daky DEFAULT 0 FOR daky;
		COMMIT;
	END TRY
	BEGIN CATCH
		ROLLBACK;
		RETURN;
	END CATCH
END
IF COL_LENGTH('thanhtoan', 'ngaythyl') IS NULL ALTER TABLE thanhtoan ADD ngaythyl DATETIME;</SQL>.Value}
    ' The whole script travels as a single Content string. It has to run as one batch, because
    ' DECLARE @sql and the IF/BEGIN blocks depend on one another.
    Return ModSolvoNix.JsonSerializeObject(lc__7)
  End Function
  ''' <summary>
  ''' Creates quarimexylenh if it is absent. mathanhtoan is the leading key column, so the clustered
  ''' index keeps all rows of one mathanhtoan together. A lookup by mathanhtoan alone can therefore
  ''' seek on the key.
  ''' </summary>
  Public Function Schema_quarimexylenh() As String
    Dim lc__8 As LrSystemCore.SQL() = Nothing
    ReDim Preserve lc__8(0)
    ' One row per (mathanhtoan, maquarimex); inserting the same pair twice fails on the key.
    ' ngoaivien defaults to 0.
    lc__8(lc__8.Length - 1) = New LrSystemCore.SQL("quarimexylenh", lc__8.Length, "") With {.Content = <SQL>
IF NOT EXISTS (
       SELECT *
       FROM   INFORMATION_SCHEMA.TABLES
       WHERE  TABLE_SCHEMA       = 'dbo'
              AND TABLE_NAME     = 'quarimexylenh'
   )
BEGIN
    CREATE TABLE [dbo].[quarimexylenh](
	    [maquarimex] [int] NOT NULL,
	    [mathanhtoan] [bigint] NOT NULL,
	    [ngoaivien] [int] NOT NULL CONSTRAINT [DF_quarimexylenh_ngoaivien] DEFAULT ((0)),
     CONSTRAINT [PK_quarimexylenh] PRIMARY KEY CLUSTERED 
    (
	    [mathanhtoan] ASC,
	    [maquarimex] ASC
    )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
    ) ON [PRIMARY]
END</SQL>.Value}
    Return ModSolvoNix.JsonSerializeObject(lc__8)
  End Function
  ''' <summary>
  ''' Adds mavitri to dmgoict as a nullable INT, so existing rows read NULL. The literal 1 equals
  ''' lc__9.Length after the ReDim.
  ''' </summary>
  Public Function Schema_dmgoict() As String
    Dim lc__9 As LrSystemCore.SQL() = Nothing
    ReDim Preserve lc__9(0)
    lc__9(lc__9.Length - 1) = New LrSystemCore.SQL("dmgoict", 1, "") With {.Content = <SQL>IF COL_LENGTH('dmgoict', 'mavitri') IS NULL ALTER TABLE dmgoict ADD mavitri INT;</SQL>.Value}
    Return ModSolvoNix.JsonSerializeObject(lc__9)
  End Function
  ''' <summary>
  ''' Adds thirteen columns to thanhtoanct, each in its own guarded ALTER. The script therefore
  ''' picks up wherever an earlier run stopped, and a new column is added by appending one more such
  ''' line. khoa, lagiday, thocdtvttaiphat and vattutaisudung are NOT NULL with default 0, so
  ''' existing rows get 0. The other nine are nullable without a default and start NULL.
  ''' </summary>
  Public Function Schema_thanhtoanct() As String
    Dim lc__10 As LrSystemCore.SQL() = Nothing
    ReDim Preserve lc__10(0)
    lc__10(lc__10.Length - 1) = New LrSystemCore.SQL("thanhtoanct", 1, "") With {.Content = <SQL>
IF COL_LENGTH('thanhtoanct', 'khoa') IS NULL ALTER TABLE thanhtoanct ADD khoa BIT NOT NULL DEFAULT(0);
IF COL_LENGTH('thanhtoanct', 'lagiday') IS NULL ALTER TABLE thanhtoanct ADD lagiday INT NOT NULL DEFAULT(0);
IF COL_LENGTH('thanhtoanct', 'lydokedon') IS NULL ALTER TABLE thanhtoanct ADD lydokedon NVARCHAR(MAX);
IF COL_LENGTH('thanhtoanct', 'maloaimau') IS NULL ALTER TABLE thanhtoanct ADD maloaimau INT;
IF COL_LENGTH('thanhtoanct', 'mavitri') IS NULL ALTER TABLE thanhtoanct ADD mavitri INT;
IF COL_LENGTH('thanhtoanct', 'makhuvuccls') IS NULL ALTER TABLE thanhtoanct ADD makhuvuccls INT;
IF COL_LENGTH('thanhtoanct', 'magop') IS NULL ALTER TABLE thanhtoanct ADD magop INT;
IF COL_LENGTH('thanhtoanct', 'thocdtvttaiphat') IS NULL ALTER TABLE thanhtoanct ADD thocdtvttaiphat BIT NOT NULL DEFAULT(0);
IF COL_LENGTH('thanhtoanct', 'vattutaisudung') IS NULL ALTER TABLE thanhtoanct ADD vattutaisudung BIT NOT NULL DEFAULT(0);
IF COL_LENGTH('thanhtoanct', 'maduongdung') IS NULL ALTER TABLE thanhtoanct ADD maduongdung INT;
IF COL_LENGTH('thanhtoanct', 'cachdung') IS NULL ALTER TABLE thanhtoanct ADD cachdung NVARCHAR(MAX);
IF COL_LENGTH('thanhtoanct', 'ghichudongy') IS NULL ALTER TABLE thanhtoanct ADD ghichudongy NVARCHAR(MAX);
IF COL_LENGTH('thanhtoanct', 'ngayketquaxml') IS NULL ALTER TABLE thanhtoanct ADD ngayketquaxml DATETIME;</SQL>.Value}
    Return ModSolvoNix.JsonSerializeObject(lc__10)
  End Function
  ''' <summary>
  ''' Creates chitietbuoidung keyed by mathanhtoanct alone, so each mathanhtoanct has at most one
  ''' row. sang, trua, chieu and toi are decimal(18,5), each paired with an nvarchar(500) column of
  ''' the same name plus gc. Every column except the key is nullable.
  ''' </summary>
  Public Function Schema_chitietbuoidung() As String
    Dim lc__11 As LrSystemCore.SQL() = Nothing
    ReDim Preserve lc__11(0)
    ' The nine MS_Description properties are added inside the CREATE TABLE block, so they are
    ' written only on the run that creates the table. Later runs skip the block, so the properties
    ' are never added twice, which would fail. A table that already existed without them does not
    ' get them from this script.
    lc__11(lc__11.Length - 1) = New LrSystemCore.SQL("chitietbuoidung", lc__11.Length, "") With {.Content = <SQL>
IF NOT EXISTS (
       SELECT *
       FROM   INFORMATION_SCHEMA.TABLES
       WHERE  TABLE_SCHEMA       = 'dbo'
              AND TABLE_NAME     = 'chitietbuoidung'
   )
BEGIN
    CREATE TABLE [dbo].[chitietbuoidung](
	    [mathanhtoanct] [bigint] NOT NULL,
	    [sang] [decimal](18, 5) NULL,
	    [sanggc] [nvarchar](500) NULL,
	    [trua] [decimal](18, 5) NULL,
	    [truagc] [nvarchar](500) NULL,
	    [chieu] [decimal](18, 5) NULL,
	    [chieugc] [nvarchar](500) NULL,
	    [toi] [decimal](18, 5) NULL,
	    [toigc] [nvarchar](500) NULL,
     CONSTRAINT [PK_chitietbuoidung] PRIMARY KEY CLUSTERED 
    (
	    [mathanhtoanct] ASC
    )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
    ) ON [PRIMARY]
    EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Mã chi tiết cần chia nhỏ' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'chitietbuoidung', @level2type=N'COLUMN',@level2name=N'mathanhtoanct';
    EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Buổi sáng' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'chitietbuoidung', @level2type=N'COLUMN',@level2name=N'sang';
    EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Cách dùng buổi sáng' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'chitietbuoidung', @level2type=N'COLUMN',@level2name=N'sanggc';
    EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Buổi trưa' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'chitietbuoidung', @level2type=N'COLUMN',@level2name=N'trua';
    EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Cách dùng buổi trưa' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'chitietbuoidung', @level2type=N'COLUMN',@level2name=N'truagc';
    EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Buổi chiều' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'chitietbuoidung', @level2type=N'COLUMN',@level2name=N'chieu';
    EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Cách dùng buổi chiều' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'chitietbuoidung', @level2type=N'COLUMN',@level2name=N'chieugc';
    EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Buổi tối' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'chitietbuoidung', @level2type=N'COLUMN',@level2name=N'toi';
    EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Cách dùng buổi tối' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'chitietbuoidung', @level2type=N'COLUMN',@level2name=N'toigc';
END</SQL>.Value}
    Return ModSolvoNix.JsonSerializeObject(lc__11)
  End Function
  ''' <summary>
  ''' Creates chitietlieudung with the key (mathanhtoanct, giosudung), with giosudung as
  ''' nvarchar(5). Five nullable columns are then added outside the BEGIN block, so they reach both
  ''' a new table and one that already existed. Schema_chitietlieudungzzz later changes giosudung's
  ''' type, so nvarchar(5) is only the starting state on a new database.
  ''' </summary>
  Public Function Schema_chitietlieudung() As String
    Dim lc__12 As LrSystemCore.SQL() = Nothing
    ReDim Preserve lc__12(0)
    ' On a new database this script must run before Schema_chitietlieudungzzz. If zzz runs first,
    ' it finds no nvarchar giosudung and does nothing. The column then stays nvarchar(5) until zzz
    ' runs again.
    lc__12(lc__12.Length - 1) = New LrSystemCore.SQL("chitietlieudung", lc__12.Length, "") With {.Content = <SQL>
IF NOT EXISTS (
       SELECT *
       FROM   INFORMATION_SCHEMA.TABLES
       WHERE  TABLE_SCHEMA       = 'dbo'
              AND TABLE_NAME     = 'chitietlieudung'
   )
BEGIN
    CREATE TABLE [dbo].[chitietlieudung](
	    [mathanhtoanct] [bigint] NOT NULL,
	    [giosudung] [nvarchar](5) NOT NULL,
	    [soluong] [decimal](18, 5) NOT NULL,
     CONSTRAINT [PK_chitietlieudung] PRIMARY KEY CLUSTERED 
    (
	    [mathanhtoanct] ASC,
	    [giosudung] ASC
    )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
    ) ON [PRIMARY]
END
IF COL_LENGTH('chitietlieudung', 'soluongst') IS NULL ALTER TABLE chitietlieudung ADD soluongst DECIMAL(18, 5);
IF COL_LENGTH('chitietlieudung', 'ghichu') IS NULL ALTER TABLE chitietlieudung ADD ghichu NVARCHAR(500);
IF COL_LENGTH('chitietlieudung', 'soluongqd') IS NULL ALTER TABLE chitietlieudung ADD soluongqd DECIMAL(18, 5);
IF COL_LENGTH('chitietlieudung', 'magop') IS NULL ALTER TABLE chitietlieudung ADD magop INT;
IF COL_LENGTH('chitietlieudung', 'dvtqd') IS NULL ALTER TABLE chitietlieudung ADD dvtqd NVARCHAR(50);
</SQL>.Value}
    Return ModSolvoNix.JsonSerializeObject(lc__12)
  End Function
  ''' <summary>
  ''' Converts chitietlieudung.giosudung from a bare time text to SMALLDATETIME by prefixing each
  ''' row's date from thanhtoan.ngay, reached through thanhtoanct. It acts only while giosudung is
  ''' still nvarchar, so after one successful run the check fails and the script does nothing. The
  ''' primary key is looked up and dropped first because giosudung is one of its columns and cannot
  ''' be altered while the key exists. Afterwards the key is re-created under the fixed name
  ''' PK_chitietlieudung.
  ''' </summary>
  Public Function Schema_chitietlieudungzzz() As String
    Dim lc__13 As LrSystemCore.SQL() = Nothing
    ' Example: CONVERT style 103 gives dd/mm/yyyy, which is 10 characters. Adding a space and a
    ' giosudung such as '08:30' gives 16 characters, which is why the column is widened to
    ' nvarchar(20) before the UPDATE. SET DATEFORMAT dmy makes the final ALTER read that text day
    ' first. A row with no matching thanhtoanct or thanhtoan keeps the bare '08:30', which
    ' converts as a time on SQL Server's base date.
    ReDim Preserve lc__13(0)
    ' Any error rolls back the whole transaction, including the dropped key, and RETURN ends the
    ' batch. The column stays nvarchar, so the next run tries again. One such error occurs when
    ' two rows of the same mathanhtoanct have texts that map to the same minute, such as '8:30'
    ' and '08:30'; they collide when the key is re-added.
    lc__13(lc__13.Length - 1) = New LrSystemCore.SQL("chitietlieudungzzz", lc__13.Length, "") With {.Content = <SQL>
SET DATEFORMAT dmy;
IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.[COLUMNS] WHERE TABLE_NAME = 'chitietlieudung' AND COLUMN_NAME = 'giosudung' AND DATA_TYPE = 'nvarchar') 
BEGIN
	DECLARE @PK NVARCHAR(MAX) = '';
	SELECT @PK = OBJECT_NAME(OBJECT_ID)
	FROM   sys.objects
	WHERE  OBJECT_NAME(parent_object_id) = 'chitietlieudung'
		   AND type_desc = 'PRIMARY_KEY_CONSTRAINT';

	BEGIN TRANSACTION
	BEGIN TRY
		DECLARE @sql NVARCHAR(MAX) = 'ALTER TABLE chitietlieudung DROP CONSTRAINT ' + @PK; EXEC (@sql);
		ALTER TABLE chitietlieudung ALTER COLUMN giosudung NVARCHAR(20);
		UPDATE ld
		SET    giosudung = CONVERT(NVARCHAR, ph.ngay, 103) + ' ' + ld.giosudung
		FROM   chitietlieudung ld
		       INNER JOIN thanhtoanct ct
		            ON  ct.mathanhtoanct = ld.mathanhtoanct
		       INNER JOIN thanhtoan ph
		            ON  ph.mathanhtoan = ct.mathanhtoan;
		ALTER TABLE chitietlieudung ALTER COLUMN giosudung SMALLDATETIME NOT NULL;
		SET @sql = 'ALTER TABLE chitietlieudung ADD CONSTRAINT PK_chitietlieudung PRIMARY KEY(mathanhtoanct, giosudung)'; EXEC (@sql);
		COMMIT;
	END TRY
	BEGIN CATCH
		ROLLBACK;
		RETURN;
	END CATCH
END
</SQL>.Value}
    Return ModSolvoNix.JsonSerializeObject(lc__13)
  End Function
  ''' <summary>
  ''' Creates benhanbatthuong with one row per makcb and four bit flags, each with its own named
  ''' default 0. An insert that gives only makcb stores all four flags as 0. Because the defaults
  ''' are named, they can be dropped by a known name, unlike the system-named defaults that the ADD
  ''' ... DEFAULT(0) lines elsewhere produce.
  ''' </summary>
  Public Function Schema_benhanbatthuong() As String
    Dim lc__14 As LrSystemCore.SQL() = Nothing
    ReDim Preserve lc__14(0)
    lc__14(lc__14.Length - 1) = New LrSystemCore.SQL("benhanbatthuong", lc__14.Length, "") With {.Content = <SQL>
IF NOT EXISTS (
       SELECT *
       FROM   INFORMATION_SCHEMA.TABLES
       WHERE  TABLE_SCHEMA       = 'dbo'
              AND TABLE_NAME     = 'benhanbatthuong'
   )
BEGIN
    CREATE TABLE [dbo].[benhanbatthuong](
	    [makcb] [nvarchar](15) NOT NULL,
	    [chandoan] [bit] NOT NULL CONSTRAINT [DF_benhanbatthuong_chandoan] DEFAULT ((0)),
	    [dieutri] [bit] NOT NULL CONSTRAINT [DF_benhanbatthuong_dieutri] DEFAULT ((0)),
	    [tuongtac] [bit] NOT NULL CONSTRAINT [DF_benhanbatthuong_tuongtac] DEFAULT ((0)),
	    [lieuluong] [bit] NOT NULL CONSTRAINT [DF_benhanbatthuong_lieuluong] DEFAULT ((0)),
     CONSTRAINT [PK_benhanbatthuong] PRIMARY KEY CLUSTERED 
    (
	    [makcb] ASC
    )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
    ) ON [PRIMARY]
END
</SQL>.Value}
    Return ModSolvoNix.JsonSerializeObject(lc__14)
  End Function
  ''' <summary>
  ''' The key (makcb, mabenh, madkkhac) allows many rows per makcb but only one per mabenh and
  ''' madkkhac pair. ghichu is NOT NULL but has a named default, so an insert that omits it still
  ''' succeeds.
  ''' </summary>
  Public Function Schema_batthuongkhac() As String
    Dim lc__15 As LrSystemCore.SQL() = Nothing
    ReDim Preserve lc__15(0)
    lc__15(lc__15.Length - 1) = New LrSystemCore.SQL("batthuongkhac", lc__15.Length, "") With {.Content = <SQL>
IF NOT EXISTS (
       SELECT *
       FROM   INFORMATION_SCHEMA.TABLES
       WHERE  TABLE_SCHEMA       = 'dbo'
              AND TABLE_NAME     = 'batthuongkhac'
   )
BEGIN
    CREATE TABLE [dbo].[batthuongkhac](
	    [makcb] [nvarchar](15) NOT NULL,
	    [mabenh] [nvarchar](10) NOT NULL,
	    [madkkhac] [int] NOT NULL,
	    [ghichu] [nvarchar](500) NOT NULL CONSTRAINT [DF_batthuongkhac_ghichu]  DEFAULT (''),
     CONSTRAINT [PK_batthuongkhac] PRIMARY KEY CLUSTERED 
    (
	    [makcb] ASC,
	    [mabenh] ASC,
	    [madkkhac] ASC
    )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
    ) ON [PRIMARY]
END
</SQL>.Value}
    Return ModSolvoNix.JsonSerializeObject(lc__15)
  End Function
  ''' <summary>
  ''' This script changes data rather than schema. The UPDATE has no guard, but it only matches rows
  ''' still keyed bGopYLenhTheoQuariMex_; after the first rename it matches nothing, so a rerun
  ''' changes nothing. spchkegfr is dropped whenever it exists, and this script does not re-create
  ''' it. The two INSERTs are each guarded by an existence check on their key.
  ''' </summary>
  Public Function Schema_thietlap() As String
    Dim lc__16 As LrSystemCore.SQL() = Nothing
    ReDim Preserve lc__16(0)
    ' The setting iNgayKeTieuHaoPTTT is inserted with giatri N'2', one of the codes 0 to 5 listed
    ' in its mota, and with an = 0. An existing row with that mathietlap is left untouched, so a
    ' value changed later is not reset.
    lc__16(lc__16.Length - 1) = New LrSystemCore.SQL("thietlap", lc__16.Length, "") With {.Content = <SQL>
UPDATE thietlaphethong SET mathietlap = 'iGopYLenhTheoQuariMex_' WHERE mathietlap = 'bGopYLenhTheoQuariMex_';
IF NOT EXISTS (SELECT 1 FROM dmthietlapdoituong WHERE mathietlap = 36) INSERT INTO dmthietlapdoituong (mathietlap, tenthietlap) VALUES (36, N'Bác sỹ có chứng chỉ hành nghề mới được kê y lệnh');
IF OBJECT_ID('spchkegfr') IS NOT NULL DROP PROCEDURE spchkegfr;

IF NOT EXISTS (SELECT * FROM dbo.thietlaphethong WHERE mathietlap = N'iNgayKeTieuHaoPTTT')
INSERT INTO dbo.thietlaphethong (mathietlap, tenthietlap, mota, giatri, an, nhom)
VALUES (N'iNgayKeTieuHaoPTTT', 
        N'Tự động lấy ngày giờ lập phiếu khi kê tiêu hao pttt theo dịch vụ', 
		N'0: hiện tại (mặc định), 1: ngày chỉ định, 2: ngày duyệt mổ, 3: ngày bắt đầu mổ, 4: ngày kết thúc mổ, 5: ngày chỉ định thực hiện', 
		N'2', 0, N'Điều trị');
</SQL>.Value}
    Return ModSolvoNix.JsonSerializeObject(lc__16)
  End Function
  ''' <summary>
  ''' The key (makcb, ngayapdung) lets one makcb hold several giaidoanbenh values, one per
  ''' ngayapdung. Since ngayapdung is datetime, two entries for the same makcb must differ in their
  ''' full date and time value, not only in the date.
  ''' </summary>
  Public Function Schema_giaidoanbenh() As String
    Dim lc__17 As LrSystemCore.SQL() = Nothing
    ReDim Preserve lc__17(0)
    lc__17(lc__17.Length - 1) = New LrSystemCore.SQL("giaidoanbenh", lc__17.Length, "") With {.Content = <SQL>
IF NOT EXISTS (
       SELECT *
       FROM   INFORMATION_SCHEMA.TABLES
       WHERE  TABLE_SCHEMA       = 'dbo'
              AND TABLE_NAME     = 'giaidoanbenh'
   )
BEGIN
    CREATE TABLE [dbo].[giaidoanbenh](
	    [makcb] [nvarchar](15) NOT NULL,
	    [ngayapdung] [datetime] NOT NULL,
	    [giaidoanbenh] [nvarchar](MAX) NOT NULL CONSTRAINT [DF_giaidoanbenh_giaidoanbenh]  DEFAULT (''),
     CONSTRAINT [PK_giaidoanbenh] PRIMARY KEY CLUSTERED 
    (
	    [makcb] ASC,
	    [ngayapdung] ASC
    )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
    ) ON [PRIMARY]
END
</SQL>.Value}
    Return ModSolvoNix.JsonSerializeObject(lc__17)
  End Function
  ''' <summary>
  ''' Tests for the table with Object_ID rather than INFORMATION_SCHEMA.TABLES. It creates the table
  ''' without the WITH options and ON [PRIMARY] used by the other CREATE TABLE scripts. ma, an
  ''' nvarchar(128), is the clustered key; ten and id are nullable.
  ''' </summary>
  Public Function Schema_phieukhammau() As String
    Dim lc__18 As LrSystemCore.SQL() = Nothing
    ReDim Preserve lc__18(0)
    lc__18(lc__18.Length - 1) = New LrSystemCore.SQL("phieukhammau", lc__18.Length, "") With {.Content = _
         <SQL>If Object_ID(N'phieukhammau',N'Table') Is Null
    Begin
        CREATE TABLE [dbo].[phieukhammau](
	        [ma] [nvarchar](128) NOT NULL,
	        [ten] [nvarchar](500) NULL,
	        [id] [int] NULL,
             CONSTRAINT [PK_phieukhammau] PRIMARY KEY CLUSTERED 
            (
	            [ma] ASC
            )
        )
    End</SQL>.Value}
    Return ModSolvoNix.JsonSerializeObject(lc__18)
  End Function
  ''' <summary>
  ''' Creates ADR with one row per mathanhtoanct. Every other column is nullable, so a row can be
  ''' inserted with only the key and filled in by later updates.
  ''' </summary>
  Public Function Schema_ADR() As String
    Dim lc__19 As LrSystemCore.SQL() = Nothing
    ReDim Preserve lc__19(0)
    lc__19(lc__19.Length - 1) = New LrSystemCore.SQL("ADR", lc__19.Length, "") With {.Content = <SQL>
IF NOT EXISTS (
       SELECT *
       FROM   INFORMATION_SCHEMA.TABLES
       WHERE  TABLE_SCHEMA       = 'dbo'
              AND TABLE_NAME     = 'ADR'
   )
BEGIN
    CREATE TABLE [dbo].[ADR](
	    [mathanhtoanct] [bigint] NOT NULL,
	    [ngayxuathienphanung] [datetime] NULL,
	    [phanungxuathiensaubaolau] [nvarchar](max) NULL,
	    [motabieuhienadr] [nvarchar](max) NULL,
	    [cacxetnghiemlienquan] [nvarchar](max) NULL,
	    [tieusu] [nvarchar](max) NULL,
	    [cachxutriphanung] [nvarchar](max) NULL,
	    [mucdonghiemtrong] [nvarchar](max) NULL,
	    [ketquasaukhixutri] [nvarchar](max) NULL,
	    [ngaybatdau] [datetime] NULL,
	    [ngayketthuc] [datetime] NULL,
	    [lydodungthuoc] [nvarchar](max) NULL,
	    [saukhingunggiamlieudung] [nvarchar](max) NULL,
	    [taisudungthuoc] [nvarchar](max) NULL,
     CONSTRAINT [PK_ADR] PRIMARY KEY CLUSTERED 
    (
	    [mathanhtoanct] ASC
    )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
    ) ON [PRIMARY]
END
</SQL>.Value}
    Return ModSolvoNix.JsonSerializeObject(lc__19)
  End Function
  ''' <summary>
  ''' The key (mathanhtoanct, mahh) lets one mathanhtoanct list several mahh values, but never the
  ''' same mahh twice.
  ''' </summary>
  Public Function Schema_ADRct() As String
    Dim lc__20 As LrSystemCore.SQL() = Nothing
    ReDim Preserve lc__20(0)
    lc__20(lc__20.Length - 1) = New LrSystemCore.SQL("ADRct", lc__20.Length, "") With {.Content = <SQL>
IF NOT EXISTS (
       SELECT *
       FROM   INFORMATION_SCHEMA.TABLES
       WHERE  TABLE_SCHEMA       = 'dbo'
              AND TABLE_NAME     = 'ADRct'
   )
BEGIN
    CREATE TABLE [dbo].[ADRct](
	    [mathanhtoanct] [bigint] NOT NULL,
	    [mahh] [int] NOT NULL,
     CONSTRAINT [PK_ADRct] PRIMARY KEY CLUSTERED 
    (
	    [mathanhtoanct] ASC,
	    [mahh] ASC
    )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
    ) ON [PRIMARY]
END
</SQL>.Value}
    Return ModSolvoNix.JsonSerializeObject(lc__20)
  End Function
  ''' <summary>
  ''' id is an IDENTITY starting at 1 with step 1, so inserts leave it out. Its key is NONCLUSTERED
  ''' and no clustered index is declared, so the table is stored as a heap. ngay, loai, noidungtb
  ''' and dongy are added after the END, so a table created by an earlier run gets them too. dongy
  ''' is NOT NULL with default 0; the other three are nullable.
  ''' </summary>
  Public Function Schema_egfr_lydoke() As String
    Dim lc__21 As LrSystemCore.SQL() = Nothing
    ReDim Preserve lc__21(0)
    lc__21(lc__21.Length - 1) = New LrSystemCore.SQL("egfr_lydoke", lc__21.Length, "") With {.Content = <SQL>IF NOT EXISTS (
       SELECT *
       FROM   INFORMATION_SCHEMA.TABLES
       WHERE  TABLE_SCHEMA       = 'dbo'
              AND TABLE_NAME     = 'egfr_lydoke'
   )
BEGIN
    CREATE TABLE [dbo].[egfr_lydoke]
    (
	    id Int IDENTITY(1,1) NOT NULL,
	    makcb [nvarchar](15) NULL,
	    mathanhtoan Int NULL,
	    mathanhtoanct Int NULL,
	    mahh Int NULL,
	    manv Int NULL,
	    lydo [nvarchar](Max) NULL,
		CONSTRAINT [PK_egfr_lydoke] PRIMARY KEY NONCLUSTERED (id ASC) WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
	)
END;
IF COL_LENGTH('egfr_lydoke', 'ngay') IS NULL ALTER TABLE egfr_lydoke ADD ngay Datetime;
IF COL_LENGTH('egfr_lydoke', 'loai') IS NULL ALTER TABLE egfr_lydoke ADD loai NVARCHAR(50);
IF COL_LENGTH('egfr_lydoke', 'noidungtb') IS NULL ALTER TABLE egfr_lydoke ADD noidungtb NVARCHAR(MAX);
IF COL_LENGTH('egfr_lydoke', 'dongy') IS NULL ALTER TABLE egfr_lydoke ADD dongy Bit NOT NULL DEFAULT(0);</SQL>.Value}
    Return ModSolvoNix.JsonSerializeObject(lc__21)
  End Function
End Class

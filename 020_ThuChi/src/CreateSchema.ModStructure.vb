' Builds lists of SQL statements for schema and data updates and returns each list serialized as
' JSON. The CreateSchema functions each hold one fixed T-SQL script, while the Get*UpdateData
' functions read the script from an XML resource chosen by object type, object name and version.
' Both paths cut the text at each "{GO}" marker, trim the pieces, drop empty ones and wrap each
' piece in an SQL object numbered by its position. The module flag FlgIgnoreUpdatePrirenor makes
' the CreateSchema functions return an empty list. Parsed resource documents are cached in
' _dicXDocRes, so each resource key is parsed once per process.
Imports LrSystemCore
Imports LrSystemCore.ModSolvoNix
Imports System.Reflection
Imports System.Resources
Imports System.Globalization
Imports System.Xml
Partial Public Class CreateSchema

#Region "Code tu dong"
    Public Function Schema_z_kyso_mauphieuct_add_53_6_3_0_0() As String
        Dim lst As New List(Of SQL), newSql As SQL = Nothing
        ' TABLE is the name given to every SQL entry this function builds. Zcontent receives the
        ' script text before it is split.
        Const TABLE As String = "kyso_mauphieuct" : Dim Zcontent As String = "" : Dim stSqlSplit_GO As String() = Nothing
        Const CREATE_TABLE = _
            "
-- Chèn bản ghi thiết lập PhieuThu vào bảng kyso_mauphieuct
IF NOT EXISTS (SELECT TOP 1 1 FROM kyso_mauphieuct WHERE idphieu = 53)
BEGIN
	DECLARE @idphieuct INT
	EXEC sinhmasql
		@TableName = 'kyso_mauphieuct',
		@ColumnName = 'idphieuct',
		@Ext = '',
		@Where = '',
		@Format = '',
		@Ext1 = '',
		@GiaTri = @idphieuct OUT

	INSERT INTO kyso_mauphieuct
	(
		idphieuct,
		idphieu,
		vitri,
		machucvu,
		thutuky,
		cotky,
		cotkygc,
		kyso,
		kieuky,
		trinhky,
		mavai
	)
	VALUES
	(
		@idphieuct,
		53,
		1,
		NULL,
		1,
		'manv',
		'Kế toán',
		1,
		NULL,
		NULL,
		1
	)
END
		"
        ' With the flag set, the list is still empty here, so the caller receives a serialized
        ' array with no statements in it.
        If FlgIgnoreUpdatePrirenor Then
            Return JsonSerializeObject(lst.ToArray())
        End If

        ' Adding the string to an XElement makes it one text node, and Value reads that same text
        ' back into Zcontent.
        Dim xDocFunc = New XElement("s")
        xDocFunc.Add(CREATE_TABLE)
        Zcontent = xDocFunc.Value
        ' This script contains no "{GO}" marker, so Split returns it whole and the list ends with
        ' one entry. RemoveEmptyEntries drops the empty strings that adjacent markers would
        ' otherwise leave.
        stSqlSplit_GO = Zcontent.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

        Dim stSqlCmd As String = ""
        For Each stGo In stSqlSplit_GO
            ' Each Trim strips only its own character from both ends, and the three run in order.
            ' For example, a piece "\r\n" loses the trailing \n to the second Trim and the lone \r
            ' to the third, becomes empty and is skipped.
            stSqlCmd = stGo.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
            If String.IsNullOrEmpty(stSqlCmd) Then
                Continue For
            End If
            ' lst.Count is read before Add, so the entries receive positions 0, 1, 2 in the order
            ' their pieces appear in the script.
            newSql = New SQL(TABLE, lst.Count, "")
            newSql.Content = stSqlCmd
            lst.Add(newSql)
        Next
        Return JsonSerializeObject(lst.ToArray())
    End Function

    ''' <summary>
    ''' This matches the idphieu 53 function except that it checks for and inserts idphieu 54. The
    ''' existence check is per idphieu, so 53, 54 and 55 are each added independently of the others.
    ''' </summary>
    Public Function Schema_z_kyso_mauphieuct_add_54_6_3_0_0() As String
        Dim lst As New List(Of SQL), newSql As SQL = Nothing
        Const TABLE As String = "kyso_mauphieuct" : Dim Zcontent As String = "" : Dim stSqlSplit_GO As String() = Nothing
        Const CREATE_TABLE = _
            "
-- Chèn bản ghi thiết lập PhieuChi vào bảng kyso_mauphieuct
IF NOT EXISTS (SELECT TOP 1 1 FROM kyso_mauphieuct WHERE idphieu = 54)
BEGIN
	DECLARE @idphieuct INT
	EXEC sinhmasql
		@TableName = 'kyso_mauphieuct',
		@ColumnName = 'idphieuct',
		@Ext = '',
		@Where = '',
		@Format = '',
		@Ext1 = '',
		@GiaTri = @idphieuct OUT

	INSERT INTO kyso_mauphieuct
	(
		idphieuct,
		idphieu,
		vitri,
		machucvu,
		thutuky,
		cotky,
		cotkygc,
		kyso,
		kieuky,
		trinhky,
		mavai
	)
	VALUES
	(
		@idphieuct,
		54,
		1,
		NULL,
		1,
		'manv',
		'Kế toán',
		1,
		NULL,
		NULL,
		1
	)
END
		"
        If FlgIgnoreUpdatePrirenor Then
            Return JsonSerializeObject(lst.ToArray())
        End If

        Dim xDocFunc = New XElement("s")
        xDocFunc.Add(CREATE_TABLE)
        Zcontent = xDocFunc.Value
        stSqlSplit_GO = Zcontent.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

        Dim stSqlCmd As String = ""
        For Each stGo In stSqlSplit_GO
            stSqlCmd = stGo.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
            If String.IsNullOrEmpty(stSqlCmd) Then
                Continue For
            End If
            newSql = New SQL(TABLE, lst.Count, "")
            newSql.Content = stSqlCmd
            lst.Add(newSql)
        Next
        Return JsonSerializeObject(lst.ToArray())
    End Function

    ''' <summary>
    ''' This matches the idphieu 53 function, with 55 used both in the existence check and in the
    ''' inserted row.
    ''' </summary>
    Public Function Schema_z_kyso_mauphieuct_add_55_6_3_0_0() As String
        Dim lst As New List(Of SQL), newSql As SQL = Nothing
        Const TABLE As String = "kyso_mauphieuct" : Dim Zcontent As String = "" : Dim stSqlSplit_GO As String() = Nothing
        Const CREATE_TABLE = _
            "
-- Chèn bản ghi thiết lập PhieuTamUng vào bảng kyso_mauphieuct
IF NOT EXISTS (SELECT TOP 1 1 FROM kyso_mauphieuct WHERE idphieu = 55)
BEGIN
	DECLARE @idphieuct INT
	EXEC sinhmasql
		@TableName = 'kyso_mauphieuct',
		@ColumnName = 'idphieuct',
		@Ext = '',
		@Where = '',
		@Format = '',
		@Ext1 = '',
		@GiaTri = @idphieuct OUT

	INSERT INTO kyso_mauphieuct
	(
		idphieuct,
		idphieu,
		vitri,
		machucvu,
		thutuky,
		cotky,
		cotkygc,
		kyso,
		kieuky,
		trinhky,
		mavai
	)
	VALUES
	(
		@idphieuct,
		55,
		1,
		NULL,
		1,
		'manv',
		'Kế toán',
		1,
		NULL,
		NULL,
		1
	)
END
		"
        If FlgIgnoreUpdatePrirenor Then
            Return JsonSerializeObject(lst.ToArray())
        End If

        Dim xDocFunc = New XElement("s")
        xDocFunc.Add(CREATE_TABLE)
        Zcontent = xDocFunc.Value
        stSqlSplit_GO = Zcontent.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

        Dim stSqlCmd As String = ""
        For Each stGo In stSqlSplit_GO
            stSqlCmd = stGo.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
            If String.IsNullOrEmpty(stSqlCmd) Then
                Continue For
            End If
            newSql = New SQL(TABLE, lst.Count, "")
            newSql.Content = stSqlCmd
            lst.Add(newSql)
        Next
        Return JsonSerializeObject(lst.ToArray())
    End Function

    ''' <summary>
    ''' Adds tienmat as BIT NOT NULL DEFAULT 0 when the column is missing. When the column exists
    ''' with a default other than ((0)), the default is replaced by DF_dmnguontien_tienmat. In
    ''' either case, NULLs are set to 0 before ALTER COLUMN ... NOT NULL, because that statement
    ''' fails while any NULL remains. The column description is dropped and re-added only when it
    ''' differs from the expected text.
    ''' </summary>
    Public Function Schema_z_dmnguontien_add_tienmat_6_3_0_0() As String
        Dim lst As New List(Of SQL), newSql As SQL = Nothing
        Const TABLE As String = "dmnguontien" : Dim Zcontent As String = "" : Dim stSqlSplit_GO As String() = Nothing
        ' If the column exists but has no default constraint, the join finds nothing and @cmdcol
        ' stays NULL, so no default is added; only the NULL fill and the NOT NULL change run. On
        ' repeat runs the UPDATE matches no rows once no NULL remains.
        Const CREATE_TABLE = _
            "
-- Thêm cột tienmat vào bảng dmnguontien
DECLARE @cmdcol NVARCHAR(MAX) = NULL, @colid INT = NULL, @defval NVARCHAR(MAX) = NULL
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'dmnguontien' AND LOWER(COLUMN_NAME) = 'tienmat')
	ALTER TABLE dmnguontien ADD [tienmat] BIT NOT NULL DEFAULT((0))
ELSE
BEGIN
	
	SET @colid = (SELECT column_id FROM sys.columns WHERE OBJECT_ID = OBJECT_ID('dmnguontien') AND NAME = 'tienmat')
	SELECT @cmdcol = d.name
		, @defval = d.definition
	FROM sys.columns AS c
		JOIN sys.default_constraints AS d ON d.parent_object_id = c.[object_id] AND d.parent_column_id = c.column_id
	WHERE c.name = 'tienmat' AND c.[object_id] = OBJECT_ID('dmnguontien')
	IF @cmdcol IS NOT NULL AND ISNULL(@defval, '') <> '((0))'
	BEGIN
		SET @cmdcol = 'ALTER TABLE dmnguontien DROP CONSTRAINT ' + @cmdcol
		EXEC (@cmdcol)
		ALTER TABLE dmnguontien ADD CONSTRAINT DF_dmnguontien_tienmat DEFAULT ((0)) FOR [tienmat]
	END
	SET @cmdcol = 'UPDATE dmnguontien SET tienmat = ''0'' WHERE tienmat IS NULL'
	EXEC (@cmdcol)
	ALTER TABLE dmnguontien ALTER COLUMN [tienmat] BIT NOT NULL
END

-- Sinh lệnh tạo ExtendProperties
DECLARE @exval NVARCHAR(MAX) = ''

SET @exval = (SELECT TOP 1 CONVERT(NVARCHAR(4000), value) FROM  ::fn_listextendedproperty ('MS_Description', 'user', 'dbo', 'TABLE', 'dmnguontien', N'COLUMN', N'tienmat'))
IF @exval IS NULL OR @exval <> N'Tiền mặt'
BEGIN
	IF @exval IS NOT NULL EXEC sp_dropextendedproperty 'MS_Description', 'user', 'dbo', 'TABLE', 'dmnguontien', N'COLUMN', N'tienmat'
	EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'Tiền mặt' , @level0type=N'SCHEMA',@level0name=N'dbo', @level1type=N'TABLE',@level1name=N'dmnguontien', @level2type=N'COLUMN',@level2name=N'tienmat'
END
"
        If FlgIgnoreUpdatePrirenor Then
            Return JsonSerializeObject(lst.ToArray())
        End If

        Dim xDocFunc = New XElement("s")
        xDocFunc.Add(CREATE_TABLE)
        Zcontent = xDocFunc.Value
        ' The column change and the description change sit in one text with no "{GO}", so both end
        ' up in the same SQL entry.
        stSqlSplit_GO = Zcontent.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

        Dim stSqlCmd As String = ""
        For Each stGo In stSqlSplit_GO
            stSqlCmd = stGo.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
            If String.IsNullOrEmpty(stSqlCmd) Then
                Continue For
            End If
            newSql = New SQL(TABLE, lst.Count, "")
            newSql.Content = stSqlCmd
            lst.Add(newSql)
        Next
        Return JsonSerializeObject(lst.ToArray())
    End Function

    ''' <summary>
    ''' The existence check only decides whether the UPDATE runs. Once any row matches, RTRIM is
    ''' applied to every row of dmnoidungtc. DATALENGTH counts trailing spaces, so a row
    ''' matches when it ends in trailing blanks.
    ''' </summary>
    Public Function Schema_z_dmnoidungtc_trim_nchar_6_3_0_0() As String
        Dim lst As New List(Of SQL), newSql As SQL = Nothing
        Const TABLE As String = "dmnoidungtc" : Dim Zcontent As String = "" : Dim stSqlSplit_GO As String() = Nothing
        ' DATALENGTH of a NULL is NULL, so the comparison fails for NULL rows and they never
        ' trigger the UPDATE. RTRIM also leaves NULL values as NULL when the UPDATE runs.
        Const CREATE_TABLE = _
            "
-- Trim các kí tự trắng ở cuối của dmnoidungtc
IF EXISTS(SELECT TOP 1 1 FROM dmnoidungtc WHERE DATALENGTH(noidungtc) > DATALENGTH(RTRIM(noidungtc)))
BEGIN
    UPDATE b1
    SET b1.noidungtc = RTRIM(b1.noidungtc)
    FROM dmnoidungtc AS b1
END
"
        If FlgIgnoreUpdatePrirenor Then
            Return JsonSerializeObject(lst.ToArray())
        End If

        Dim xDocFunc = New XElement("s")
        xDocFunc.Add(CREATE_TABLE)
        Zcontent = xDocFunc.Value
        stSqlSplit_GO = Zcontent.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

        Dim stSqlCmd As String = ""
        For Each stGo In stSqlSplit_GO
            stSqlCmd = stGo.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
            If String.IsNullOrEmpty(stSqlCmd) Then
                Continue For
            End If
            newSql = New SQL(TABLE, lst.Count, "")
            newSql.Content = stSqlCmd
            lst.Add(newSql)
        Next
        Return JsonSerializeObject(lst.ToArray())
    End Function

    ''' <summary>
    ''' Each default source from -1 to -11 is inserted only when its manguontien is missing, so
    ''' existing rows keep their names and flags. Each trailing UPDATE sets sapxep to the value
    ''' named in that UPDATE whenever it differs. For example, a fresh -4 (2) and -5 (1)
    ''' keep their order, while a fresh -2 (7) and -9 (5) end at 5 and 3. Row -1 always ends at 999, and
    ''' -10 and -11 have no UPDATE, so they keep 13 and 14.
    ''' </summary>
    Public Function Schema_z_dmnguontien_initdata_6_3_0_0() As String
        Dim lst As New List(Of SQL), newSql As SQL = Nothing
        Const TABLE As String = "dmnguontien" : Dim Zcontent As String = "" : Dim stSqlSplit_GO As String() = Nothing
        ' The INSERTs name the tienmat column, so the tienmat script must already have run on this
        ' database, or they fail. An UPDATE skips a row whose sapxep is NULL, because a comparison
        ' with NULL is not true. A fresh table ends as -5:1, -4:2, -9:3, -3:4, -2:5, -8:10, -6:11,
        ' -7:12, -10:13, -11:14, -1:999.
        Const CREATE_TABLE = _
            "
-- Khởi tạo dữ liệu cho bảng dmnguontien
IF NOT EXISTS (SELECT TOP 1 1 FROM dmnguontien WHERE manguontien = -1)
BEGIN
	INSERT INTO dmnguontien (manguontien, tennguontien, ghichu, tienmat, sapxep)
	VALUES (-1, N'Thực thu', N'(Mặc định của phần mềm)', 1, 8)
END

IF NOT EXISTS (SELECT TOP 1 1 FROM dmnguontien WHERE manguontien = -2)
BEGIN
	INSERT INTO dmnguontien (manguontien, tennguontien, ghichu, tienmat, sapxep)
	VALUES (-2, N'Đối trừ lệch tiền thu', N'(Mặc định của phần mềm)', 1, 7)
END

IF NOT EXISTS (SELECT TOP 1 1 FROM dmnguontien WHERE manguontien = -3)
BEGIN
	INSERT INTO dmnguontien (manguontien, tennguontien, ghichu, tienmat, sapxep)
	VALUES (-3, N'Đối trừ tiền chi', N'(Mặc định của phần mềm)', 1, 6)
END

IF NOT EXISTS (SELECT TOP 1 1 FROM dmnguontien WHERE manguontien = -4)
BEGIN
	INSERT INTO dmnguontien (manguontien, tennguontien, ghichu, tienmat, sapxep)
	VALUES (-4, N'Đối trừ tạm thu', N'(Mặc định của phần mềm)', 1, 2)
END

IF NOT EXISTS (SELECT TOP 1 1 FROM dmnguontien WHERE manguontien = -5)
BEGIN
	INSERT INTO dmnguontien (manguontien, tennguontien, ghichu, tienmat, sapxep)
	VALUES (-5, N'Tổng tiền chi tiết phiếu', N'(Mặc định của phần mềm)', 1, 1)
END

IF NOT EXISTS (SELECT TOP 1 1 FROM dmnguontien WHERE manguontien = -6)
BEGIN
	INSERT INTO dmnguontien (manguontien, tennguontien, ghichu, tienmat, sapxep)
	VALUES (-6, N'Trừ tích điểm', N'(Mặc định của phần mềm)', 0, 3)
END

IF NOT EXISTS (SELECT TOP 1 1 FROM dmnguontien WHERE manguontien = -7)
BEGIN
	INSERT INTO dmnguontien (manguontien, tennguontien, ghichu, tienmat, sapxep)
	VALUES (-7, N'Trừ khuyến mại', N'(Mặc định của phần mềm)', 0, 4)
END

IF NOT EXISTS (SELECT TOP 1 1 FROM dmnguontien WHERE manguontien = -8)
BEGIN
	INSERT INTO dmnguontien (manguontien, tennguontien, ghichu, tienmat, sapxep)
	VALUES (-8, N'Voucher', N'(Mặc định của phần mềm)', 0, 5)
END

IF NOT EXISTS (SELECT TOP 1 1 FROM dmnguontien WHERE manguontien = -9)
BEGIN
	INSERT INTO dmnguontien (manguontien, tennguontien, ghichu, tienmat, sapxep)
	VALUES (-9, N'Voucher KM trước TT', N'(Mặc định của phần mềm)', 0, 5)
END

IF NOT EXISTS (SELECT TOP 1 1 FROM dmnguontien WHERE manguontien = -10)
BEGIN
	INSERT INTO dmnguontien (manguontien, tennguontien, ghichu, tienmat, sapxep)
	VALUES (-10, N'Trừ tiền gói', N'(Mặc định của phần mềm)', 0, 13)
END

IF NOT EXISTS (SELECT TOP 1 1 FROM dmnguontien WHERE manguontien = -11)
BEGIN
	INSERT INTO dmnguontien (manguontien, tennguontien, ghichu, tienmat, sapxep)
	VALUES (-11, N'Gift Card', N'(Mặc định của phần mềm)', 0, 14)
END

UPDATE dmnguontien SET sapxep = 999 WHERE manguontien = -1 AND sapxep <> 999
UPDATE dmnguontien SET sapxep = 5 WHERE manguontien = -2 AND sapxep <> 5
UPDATE dmnguontien SET sapxep = 4 WHERE manguontien = -3 AND sapxep <> 4
UPDATE dmnguontien SET sapxep = 2 WHERE manguontien = -4 AND sapxep <> 2
UPDATE dmnguontien SET sapxep = 1 WHERE manguontien = -5 AND sapxep <> 1
UPDATE dmnguontien SET sapxep = 11 WHERE manguontien = -6 AND sapxep <> 11
UPDATE dmnguontien SET sapxep = 12 WHERE manguontien = -7 AND sapxep <> 12
UPDATE dmnguontien SET sapxep = 10 WHERE manguontien = -8 AND sapxep <> 10
UPDATE dmnguontien SET sapxep = 3 WHERE manguontien = -9 AND sapxep <> 3
"
        If FlgIgnoreUpdatePrirenor Then
            Return JsonSerializeObject(lst.ToArray())
        End If

        Dim xDocFunc = New XElement("s")
        xDocFunc.Add(CREATE_TABLE)
        Zcontent = xDocFunc.Value
        ' No "{GO}" appears here either, so the eleven inserts and nine updates form a single
        ' entry.
        stSqlSplit_GO = Zcontent.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

        Dim stSqlCmd As String = ""
        For Each stGo In stSqlSplit_GO
            stSqlCmd = stGo.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
            If String.IsNullOrEmpty(stSqlCmd) Then
                Continue For
            End If
            newSql = New SQL(TABLE, lst.Count, "")
            newSql.Content = stSqlCmd
            lst.Add(newSql)
        Next
        Return JsonSerializeObject(lst.ToArray())
    End Function

#End Region


End Class

Module ModStructure
    ''' <summary>
    ''' This cache is keyed by resource key, for example "UpdateData_Prirenor_Table". The shown code
    ''' only adds to it, so a document parsed once is reused for every later lookup with the same
    ''' key.
    ''' </summary>
    Public _dicXDocRes As New Dictionary(Of String, XmlDocument)
    ''' <summary>
    ''' The flag starts as False, so the CreateSchema functions return their statements until some
    ''' caller sets it.
    ''' </summary>
    Private _FlgIgnoreUpdatePrirenor As Boolean = False
    Public Property FlgIgnoreUpdatePrirenor() As Boolean
        Get
            Return _FlgIgnoreUpdatePrirenor
        End Get
        Set(value As Boolean)
            _FlgIgnoreUpdatePrirenor = value
        End Set
    End Property
    ''' <summary>The name the other pieces of CreateSchema use for FlgIgnoreUpdatePrirenor (the same flag).</summary>
    Public Property FlgIgnoreUpdateGiap As Boolean
        Get
            Return FlgIgnoreUpdatePrirenor
        End Get
        Set(value As Boolean)
            FlgIgnoreUpdatePrirenor = value
        End Set
    End Property

    ''' <summary>
    ''' This scans the resource set for the one entry whose key matches objType, parses or reuses
    ''' its XML, and then walks its version nodes and the object nodes under them. The result is the
    ''' text of the "data" child of the first object whose name attribute equals objname, inside the
    ''' version whose name equals version. Otherwise it returns "".
    ''' </summary>
    Public Function GetResUpdateData(objname As String, objType As UpdateDataTypes, version As String) As String
        version = version.Replace("_", ".")

        Dim stResponse As String = "" : Dim stVersionName As String = "" : Dim stObjectName As String = ""
        Dim stAutoAddFields As String() = Nothing : Dim stRemoveFields As String() = Nothing
        Dim stCurrentTable As String = "" : Dim rsResSet As ResourceSet = Nothing
        ' Passing True for createIfNotExists and tryParents lets the resource set be loaded for
        ' the current UI culture or, failing that, for a parent culture.
        rsResSet = My.Resources.ResStructure.ResourceManager.GetResourceSet(CultureInfo.CurrentUICulture, True, True)

        Dim stKeyDicObject As String = ""
        ' Any value outside the three enum members leaves the key as "", so no resource entry
        ' matches and the function returns "".
        If objType = UpdateDataTypes.Table Then
            stKeyDicObject = "UpdateData_Prirenor_Table"
        ElseIf objType = UpdateDataTypes.Procedure Then
            stKeyDicObject = "UpdateData_Prirenor_Proc"
        ElseIf objType = UpdateDataTypes.Function Then
            stKeyDicObject = "UpdateData_Prirenor_Func"
        End If

        For Each obj As DictionaryEntry In rsResSet
            If obj.Key.ToString = stKeyDicObject Then
                Dim objValue = obj.Value
                Dim xDocFunc As XmlDocument = Nothing
                ' The ContainsKey check keeps Add from throwing on a key that is already cached.
                If _dicXDocRes.ContainsKey(stKeyDicObject) Then
                    xDocFunc = _dicXDocRes(stKeyDicObject)
                Else
                    xDocFunc = New XmlDocument
                    xDocFunc.LoadXml(objValue)
                    _dicXDocRes.Add(stKeyDicObject, xDocFunc)
                End If
                ' ChildNodes(1) is taken as the root, so the text needs one node before the root
                ' element, such as an XML declaration. Without one, the count is 1 and the lookup
                ' ends with "".
                If xDocFunc.ChildNodes.Count < 2 Then
                    Exit For
                End If

                Dim root = xDocFunc.ChildNodes(1)
                stVersionName = "" : stObjectName = ""

                ' The first assignment to stVersionName is overwritten by the name attribute on
                ' the next line.
                For Each version2 As XmlNode In root.ChildNodes
                    stVersionName = version2.Name
                    Try
                        stVersionName = version2.Attributes("name").InnerText
                        ' The comparison is ordinal and exact, so the version string must match
                        ' character for character.
                        If stVersionName = version Then

                            For Each table As XmlNode In version2.ChildNodes
                                stObjectName = table.Attributes("name").InnerText
                                If stObjectName = objname Then
                                    ' The first object node with a matching name wins, and any
                                    ' later duplicate in the same version is never read.
                                    stResponse = table.SelectSingleNode("data").InnerText
                                    Return stResponse
                                End If
                            Next

                        End If
                    Catch ex As Exception
                        ' A child with no name attribute, or a matching object with no "data"
                        ' child, throws here. That ends the scan of every remaining version, and
                        ' "" is returned.
                        Exit For
                    End Try
                Next
                ' Only the first resource entry with the wanted key is examined.
                Exit For
            End If
        Next

        ' stResponse is still "" here, because every match returned earlier.
        Return stResponse
    End Function

    ''' <summary>
    ''' This splits the resource text for a table the same way CreateSchema does, naming each entry
    ''' objname. An empty resource yields an empty array, so the result holds no statements.
    ''' </summary>
    Public Function GetTableUpdateData(objname As String, version As String) As String
        Dim lst As New List(Of SQL), newSql As SQL = Nothing : Dim Zcontent As String = ""
        Dim stSqlSplit_GO As String() = Nothing
        Zcontent = GetResUpdateData(objname, UpdateDataTypes.Table, version)
        stSqlSplit_GO = Zcontent.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        Dim stSqlCmd As String = ""
        For Each stGo In stSqlSplit_GO
            stSqlCmd = stGo.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
            If String.IsNullOrEmpty(stSqlCmd) Then
                Continue For
            End If
            newSql = New SQL(objname, lst.Count, "")
            newSql.Content = stSqlCmd
            lst.Add(newSql)
        Next
        Return JsonSerializeObject(lst.ToArray())
    End Function

    ''' <summary>
    ''' The entry from CreateProcedure always goes first, at position 0, so the pieces from the
    ''' resource start at 1. The returned array has at least one element even when the resource has
    ''' no text.
    ''' </summary>
    Public Function GetProcUpdateData(objname As String, version As String) As String
        Dim lst As New List(Of SQL), newSql As SQL = Nothing : Dim Zcontent As String = ""
        Dim stSqlSplit_GO As String() = Nothing
        newSql = CreateProcedure(objname, lst.Count)
        lst.Add(newSql)
        Zcontent = GetResUpdateData(objname, UpdateDataTypes.Procedure, version)
        stSqlSplit_GO = Zcontent.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        Dim stSqlCmd As String = ""
        For Each stGo In stSqlSplit_GO
            stSqlCmd = stGo.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
            If String.IsNullOrEmpty(stSqlCmd) Then
                Continue For
            End If
            newSql = New SQL(objname, lst.Count, "")
            newSql.Content = stSqlCmd
            lst.Add(newSql)
        Next
        Return JsonSerializeObject(lst.ToArray())
    End Function

    ''' <summary>
    ''' This follows GetProcUpdateData, except that DropFunction supplies the entry at position 0
    ''' and the resource is looked up under the function key.
    ''' </summary>
    Public Function GetFuncUpdateData(objname As String, version As String) As String
        Dim lst As New List(Of SQL), newSql As SQL = Nothing : Dim Zcontent As String = ""
        Dim stSqlSplit_GO As String() = Nothing
        newSql = DropFunction(objname, lst.Count)
        lst.Add(newSql)
        Zcontent = GetResUpdateData(objname, UpdateDataTypes.Function, version)
        stSqlSplit_GO = Zcontent.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        Dim stSqlCmd As String = ""
        For Each stGo In stSqlSplit_GO
            stSqlCmd = stGo.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
            If String.IsNullOrEmpty(stSqlCmd) Then
                Continue For
            End If
            newSql = New SQL(objname, lst.Count, "")
            newSql.Content = stSqlCmd
            lst.Add(newSql)
        Next
        Return JsonSerializeObject(lst.ToArray())
    End Function

    ''' <summary>
    ''' These values select the resource key in GetResUpdateData. Function is bracketed because it
    ''' is a Visual Basic keyword.
    ''' </summary>
    Public Enum UpdateDataTypes
        Table = 1
        Procedure = 2
        [Function] = 3
    End Enum
End Module

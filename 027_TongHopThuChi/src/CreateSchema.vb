' Produces install scripts that register a signing template for locking cash shifts. One method
' writes the template row in kyso_mauphieu with idphieu 70, and the other writes its signer detail
' row in kyso_mauphieuct, keyed to that same 70. Each method builds its T-SQL as one text block
' and splits it on {GO} markers. It wraps each non-empty chunk in a SQL object tagged with the
' table name and a running index, then returns the list serialized as JSON. When
' ModStructure.FlgIgnoreUpdatePrirenor is set, both methods return an empty JSON array before any
' SQL is built.
Imports LrHelperCore
Imports LrSystemCore

Public Class CreateSchema

#Region "Create Schema"

    ''' <summary>
    ''' Builds the install script for the KhoaCaThuChi signing template. With
    ''' FlgIgnoreUpdatePrirenor set it returns an empty JSON array.
    ''' </summary>
    Public Function Schema_a_kyso_mauphieu_add_KhoaCaThuChi_6_3_0_0() As String
        Dim arrScripts = New List(Of LrSystemCore.SQL)()
        Dim objScript As SQL = Nothing
        Dim tblName As String
        Dim strLastKey As String = ""
        Dim arrSQLScripts() As String = Nothing
        tblName = "kyso_mauphieu"

#Region "Tạo bảng và bổ sung cấu trúc"
        If ModStructure.FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(arrScripts.ToArray())
        End If
#End Region

#Region "Bổ sung dữ liệu vào bảng"
        Dim elSQLs As New XElement("s")
        ' The script can be rerun. A KhoaCaThuChi row whose tenbang is null or empty is deleted
        ' and inserted again, while a row that already has a tenbang is left as it is. Its spget,
        ' spky and spXML values name procedures that CreateStore installs.
        elSQLs.Add("
-- Chèn bản ghi thiết lập KhoaCaThuChi vào bảng kyso_mauphieu
IF EXISTS (SELECT TOP 1 1 FROM kyso_mauphieu WHERE maphieu = 'KhoaCaThuChi' AND ISNULL(tenbang, '') = '')
    DELETE FROM kyso_mauphieu WHERE maphieu = 'KhoaCaThuChi'
IF NOT EXISTS (SELECT TOP 1 1 FROM kyso_mauphieu WHERE maphieu = 'KhoaCaThuChi')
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
		70,
		'KhoaCaThuChi',
		N'Khóa ca thu chi',
		1,
		NULL,
		0,
		'khoaca',
		NULL,
		'spgetkysokhoacathuchi',
		'spupdkysokhoacathuchi',
		'spgetkysokhoacathuchiXML',
		'makhoaca|8',
		'manv',
		NULL,
		NULL,
		0
	)
END
		")
        strLastKey = elSQLs.Value
        ' The text holds no {GO} marker, so the split yields one chunk and therefore one SQL
        ' object.
        arrSQLScripts = strLastKey.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

        For Each str1 As String In arrSQLScripts
            ' Trims spaces, then line feeds, then carriage returns from both ends, in that order.
            str1 = str1.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
            If String.IsNullOrEmpty(str1) Then Continue For 'Bỏ qua các dòng trống.
            ' arrScripts.Count is read before the Add, so chunks are numbered 0, 1, 2 and so on in
            ' split order.
            objScript = New SQL(tblName, arrScripts.Count, "")
            objScript.Content = str1
            arrScripts.Add(objScript)
        Next
#End Region

        Return ModSolvoNix.JsonSerializeObject(arrScripts.ToArray())
    End Function

    Public Function Schema_a_kyso_mauphieuct_add_70_6_3_0_0() As String
        Dim arrScripts = New List(Of LrSystemCore.SQL)()
        Dim objScript As SQL = Nothing
        Dim tblName As String
        Dim strLastKey As String = ""
        Dim arrSQLScripts() As String = Nothing
        tblName = "kyso_mauphieuct"

#Region "Tạo bảng và bổ sung cấu trúc"
        If ModStructure.FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(arrScripts.ToArray())
        End If
#End Region

#Region "Bổ sung dữ liệu vào bảng"
        Dim elSQLs As New XElement("s")
        ' The guard checks for any detail row with idphieu = 70, so a rerun adds nothing once
        ' template 70 has a detail row. The new idphieuct comes from the @GiaTri output of
        ' sinhmasql.
        elSQLs.Add("
-- Chèn bản ghi thiết lập KhoaCaThuChi vào bảng kyso_mauphieuct
IF NOT EXISTS (SELECT TOP 1 1 FROM kyso_mauphieuct WHERE idphieu = 70)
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
		70,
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
		")
        strLastKey = elSQLs.Value
        arrSQLScripts = strLastKey.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

        For Each str1 As String In arrSQLScripts
            str1 = str1.Trim(" "c).Trim(ControlChars.Lf).Trim(ControlChars.Cr)
            If String.IsNullOrEmpty(str1) Then Continue For 'Bỏ qua các dòng trống.
            objScript = New SQL(tblName, arrScripts.Count, "")
            objScript.Content = str1
            arrScripts.Add(objScript)
        Next
#End Region

        Return ModSolvoNix.JsonSerializeObject(arrScripts.ToArray())
    End Function

#End Region

End Class

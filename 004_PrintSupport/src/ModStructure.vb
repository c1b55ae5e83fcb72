' Looks up versioned SQL update scripts for tables, procedures and functions in an XML resource
' string, then turns them into JSON arrays of LrSystemCore.SQL objects. GetResUpdateData finds the
' resource for the object type and parses it into the shared _dicXDocRes cache the first time. It
' then returns the data text for a given version and object name. The three Get…UpdateData
' functions split that text on {GO} markers into ordered SQL entries. The procedure and function
' variants also put an entry built by ModChung ahead of the script pieces.
Imports LrSystemCore

Module ModStructure
    ''' <summary>
    ''' Chooses which resource entry GetResUpdateData reads: Table maps to the _Table name,
    ''' Procedure to _Proc and [Function] to _Func.
    ''' </summary>
    Public Enum UpdateDataTypes As Integer
        Table = 1
        Procedure = 2
        [Function] = 3
    End Enum

    ''' <summary>
    ''' Holds parsed XML documents keyed by resource name. Each resource is parsed at most once, and
    ''' later calls reuse the same XmlDocument for as long as the module lives.
    ''' </summary>
    Public _dicXDocRes As New Dictionary(Of String, Xml.XmlDocument)

    Private _FlgIgnoreUpdatePrirenor As Boolean = False

    Public Property FlgIgnoreUpdatePrirenor() As Boolean
        Get
            Return _FlgIgnoreUpdatePrirenor
        End Get
        Set(ByVal value As Boolean)
            _FlgIgnoreUpdatePrirenor = value
        End Set
    End Property

    Public Function GetResUpdateData(ByVal objname As String, ByVal objType As UpdateDataTypes, ByVal version As String) As String
        ' Resource version names use dots, so an underscore form such as 2_1_0 is compared as
        ' 2.1.0.
        version = version.Replace("_", ".")
        Dim _ret As String = ""
        Dim _keyRes As String = ""
        Dim _valueRes As String = ""
        Dim _ver As String() = Nothing
        Dim _objNames As String() = Nothing
        Dim _resultSearchByVer As String = ""
        _resultSearchByVer = ""
        ' Requests the resource set for the current UI culture, creating it if needed and falling
        ' back to parent cultures. The loop below then scans its entries for the chosen name.
        Dim _rs = My.Resources.ResStructure.ResourceManager.GetResourceSet(Globalization.CultureInfo.CurrentUICulture, True, True)
        Dim _resName = ""
        If objType = UpdateDataTypes.Table Then
            _resName = "UpdateData_Prirenor_Table"
        ElseIf objType = UpdateDataTypes.Procedure Then
            _resName = "UpdateData_Prirenor_Proc"
        ElseIf objType = UpdateDataTypes.[Function] Then
            _resName = "UpdateData_Prirenor_Func"
        End If
        For Each item As DictionaryEntry In _rs
            _keyRes = item.Key
            If _keyRes.ToString() = _resName Then
                Dim _v = item.Value
                Dim _xD As System.Xml.XmlDocument = Nothing
                If _dicXDocRes.ContainsKey(_resName) = True Then
                    _xD = _dicXDocRes(_resName)
                Else
                    'Load Xml
                    _xD = New Xml.XmlDocument
                    _xD.LoadXml(_v)
                    _dicXDocRes.Add(_resName, _xD)
                End If
                ' Item(1) is the second top-level node, which is the root element when the XML
                ' starts with a declaration. A document with fewer than two top-level nodes gives
                ' an empty result.
                If _xD.ChildNodes.Count < 2 Then Exit For
                Dim _bigNode = _xD.ChildNodes.Item(1)
                Dim _verNum As String = ""
                Dim _objName As String = ""
                For Each bigNode In _bigNode.ChildNodes
                    Dim _node As Xml.XmlNode = bigNode
                    Dim _nodeCls As Xml.XmlNode
                    _verNum = _node.Name
                    Dim _cmpVer As String
                    ' Any exception here, such as a node with no name attribute, skips that node,
                    ' and later versions are still checked.
                    Try
                        ' Version nodes are matched by their name attribute, not by their element
                        ' name. If an object child has no name attribute, it throws and the
                        ' remaining children of that version are skipped.
                        _cmpVer = _node.Attributes("name").InnerText
                        If _cmpVer = version Then
                            For Each childNode In _node.ChildNodes
                                _nodeCls = childNode
                                _objName = _nodeCls.Attributes("name").InnerText
                                If _objName = objname Then

                                    ' The first child whose name matches wins, and the text of its
                                    ' data child is returned at once. Any later duplicate under
                                    ' the same version is never read.
                                    _resultSearchByVer = _nodeCls.SelectSingleNode("data").InnerText
                                    Return _resultSearchByVer
                                End If
                            Next
                        End If
                    Catch ex As Exception
                        Continue For
                    End Try
                Next
                ' Only the first resource entry with the wanted key is examined. If nothing
                ' matches, the function returns an empty string.
                Exit For
            End If
        Next

        Return _resultSearchByVer
    End Function
    Public Function GetTableUpdateData(ByVal objname As String, ByVal version As String) As String
        Dim _sql As LrSystemCore.SQL = Nothing
        Dim _exportData As New List(Of LrSystemCore.SQL)()
        Dim _ret = ""
        Dim _objNames As String() = Nothing
        _ret = GetResUpdateData(objname, UpdateDataTypes.Table, version)
        ' {{GO}} is an escaped marker. It is swapped for a placeholder so the split does not cut
        ' inside it, then restored as a literal {GO} in each piece. For example, A{GO}B {{GO}} C
        ' becomes two pieces: A, and B {GO} C.
        _ret = _ret.Replace("{{GO}}", "{valgo}")
        _objNames = _ret.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each _objname1 As String In _objNames
            _objname1 = _objname1.Trim(New Char() {" "c}).Trim(New Char() {vbLf}).Trim(New Char() {vbCr}).Replace("{valgo}", "{GO}")
            ' A piece left empty after trimming, such as one between two adjacent markers, adds no
            ' entry, so the indexes stay consecutive.
            If String.IsNullOrEmpty(_objname1) Then Continue For
            ' The index is the current list count, so entries are numbered 0, 1, 2 in script
            ' order. When the script is empty, the result is an empty JSON array.
            _sql = New LrSystemCore.SQL(objname, _exportData.Count)
            _sql.Content = _objname1
            _exportData.Add(_sql)
        Next
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(_exportData.ToArray())
    End Function

    Public Function GetProcUpdateData(ByVal objname As String, ByVal version As String) As String
        Dim _sql As LrSystemCore.SQL = Nothing
        Dim _exportData As New List(Of LrSystemCore.SQL)()
        Dim _ret = ""
        Dim _objNames As String() = Nothing
        ' The CreateProcedure entry always takes index 0, so script pieces start at 1. The array
        ' is never empty, even when no script is found.
        _sql = LrSystemCore.ModChung.CreateProcedure(objname, _exportData.Count)
        _exportData.Add(_sql)
        _ret = GetResUpdateData(objname, UpdateDataTypes.Procedure, version)
        _ret = _ret.Replace("{{GO}}", "{valgo}")
        _objNames = _ret.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each _objname1 As String In _objNames
            _objname1 = _objname1.Trim(New Char() {" "c}).Trim(New Char() {vbLf}).Trim(New Char() {vbCr}).Replace("{valgo}", "{GO}")
            If String.IsNullOrEmpty(_objname1) Then Continue For
            _sql = New LrSystemCore.SQL(objname, _exportData.Count)
            _sql.Content = _objname1
            _exportData.Add(_sql)
        Next
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(_exportData.ToArray())
    End Function

    Public Function GetFuncUpdateData(ByVal objname As String, ByVal version As String) As String
        Dim _sql As LrSystemCore.SQL = Nothing
        Dim _exportData As New List(Of LrSystemCore.SQL)()
        Dim _ret = ""
        Dim _objNames As String() = Nothing
        ' As in GetProcUpdateData, the DropFunction entry takes index 0, ahead of the script
        ' pieces, so the array always has at least one entry.
        _sql = LrSystemCore.ModChung.DropFunction(objname, _exportData.Count)
        _exportData.Add(_sql)
        _ret = GetResUpdateData(objname, UpdateDataTypes.[Function], version)

        _ret = _ret.Replace("{{GO}}", "{valgo}")
        _objNames = _ret.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each _objname1 As String In _objNames
            _objname1 = _objname1.Trim(New Char() {" "c}).Trim(New Char() {vbLf}).Trim(New Char() {vbCr}).Replace("{valgo}", "{GO}")
            If String.IsNullOrEmpty(_objname1) Then Continue For
            _sql = New LrSystemCore.SQL(objname, _exportData.Count)
            _sql.Content = _objname1
            _exportData.Add(_sql)
        Next
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(_exportData.ToArray())
    End Function
End Module

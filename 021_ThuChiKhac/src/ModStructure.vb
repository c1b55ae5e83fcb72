' Looks up versioned SQL update scripts stored as XML in the ResStructure resources and returns
' them as JSON arrays of SQL entries. GetResUpdateData chooses the table, procedure or function
' resource, parses it once into _dicXDocRes, and returns the data text for a given version and
' object name. The three Get*UpdateData functions split that text on {GO} markers into numbered
' entries. The procedure and function variants first put a ModChung-built entry at index 0. The
' module also holds a boolean flag exposed as FlgIgnoreUpdateGiap.
Imports System.Xml
Imports LrSystemCore

Module ModStructure
    ''' <summary>
    ''' Backing field for FlgIgnoreUpdateGiap; the property only reads and writes it.
    ''' </summary>
    Private _FlgIgnoreUpdatePrirenor As Boolean = False

    Public Property FlgIgnoreUpdateGiap() As Boolean
        Get
            Return _FlgIgnoreUpdatePrirenor
        End Get
        Set(ByVal Value As Boolean)
            _FlgIgnoreUpdatePrirenor = Value
        End Set
    End Property

    ''' <summary>
    ''' Parsed XML per resource name, filled on first lookup and never cleared, so each resource is
    ''' parsed at most once while the process runs.
    ''' </summary>
    Public _dicXDocRes As New Dictionary(Of String, System.Xml.XmlDocument)

    Enum UpdateDataTypes
        Table = 1
        Procedure = 2
        [Function] = 3
    End Enum
    ''' <summary>
    ''' Returns the data text of the first object node whose name equals objname, under the first
    ''' version node whose name equals the version. If nothing matches, it returns "". The version
    ''' is converted first, so "2_1_0" is looked up as "2.1.0".
    ''' </summary>
    Public Function GetResUpdateData(ByVal objname As String, ByVal objType As UpdateDataTypes, ByVal version As String) As String
        version = version.Replace("_", ".")
        Dim sReturn As String = ""
        Dim sResName As String = ""
        Dim sContentXML As String = ""
        Dim arrTemp As String() = Nothing
        Dim arrLines As String() = Nothing
        Dim sKey As String = ""

        arrTemp = Nothing
        arrLines = Nothing

        sKey = ""

        Dim resourceSet As System.Resources.ResourceSet
        ' The arguments ask for the resource set to be created if needed and allow fallback to
        ' parent cultures.
        resourceSet = My.Resources.ResStructure.ResourceManager.GetResourceSet(System.Globalization.CultureInfo.CurrentUICulture, True, True)
        Dim resrouceName As String = ""

        If objType = UpdateDataTypes.Table Then
            resrouceName = "UpdateData_Prirenor_Table"
        ElseIf objType = UpdateDataTypes.Procedure Then
            resrouceName = "UpdateData_Prirenor_Proc"
        ElseIf objType = UpdateDataTypes.Function Then
            resrouceName = "UpdateData_Prirenor_Func"
        End If

        For Each iResource As System.Collections.DictionaryEntry In resourceSet
            Dim item As DictionaryEntry = iResource
            Dim key As Object = item.Key
            If key.ToString = resrouceName Then
                Dim content As Object = item.Value
                Dim xdoc As XmlDocument = Nothing
                If _dicXDocRes.ContainsKey(resrouceName) Then
                    xdoc = _dicXDocRes(resrouceName)
                Else
                    xdoc = New XmlDocument
                    ' The parse happens before caching, so if LoadXml throws, nothing is stored
                    ' and the next call parses again.
                    xdoc.LoadXml(content)
                    _dicXDocRes.Add(resrouceName, xdoc)
                End If
                ' Version nodes are read from the document's second top-level node, such as the
                ' element after an XML declaration. With fewer than two nodes, the lookup gives
                ' "".
                If xdoc.ChildNodes.Count < 2 Then
                    Exit For
                End If
                Dim node As XmlNode = xdoc.ChildNodes(1)
                Dim n As String = ""
                Dim v As String = ""
                For Each numnode As XmlNode In node.ChildNodes
                    n = numnode.Name
                    ' If any node lacks a name attribute or a data child, the exception skips that
                    ' node, and later versions are still checked.
                    Try
                        n = numnode.Attributes("name").InnerText
                        ' The return happens on the first hit, so later duplicate versions or
                        ' object names are ignored.
                        If n = version Then
                            For Each objnode As XmlNode In numnode.ChildNodes
                                v = objnode.Attributes("name").InnerText
                                If v = objname Then
                                    sReturn = objnode.SelectSingleNode("data").InnerText
                                    Return sReturn
                                End If
                            Next
                        End If
                    Catch ex As Exception
                        Continue For
                    End Try
                Next
                ' Only the first resource whose key matches is examined.
                Exit For
            End If
        Next
        Return sReturn
    End Function
    Public Function GetTableUpdateData(ByVal objname As String, ByVal version As String) As String

        Dim lst As New List(Of LrSystemCore.SQL)
        Dim myobj As LrSystemCore.SQL = Nothing
        Dim arrUpdateData As String()

        Dim myUpdateData As String = ""

        myUpdateData = GetResUpdateData(objname, UpdateDataTypes.Table, version)

        arrUpdateData = Nothing
        ' The literal "{GO}" separates statements. An empty lookup result yields no pieces, so the
        ' table JSON is an empty array.
        arrUpdateData = myUpdateData.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

        Dim myContent As String
        For Each data As String In arrUpdateData
            ' Each Trim strips only its own character from both ends, one pass each in this order.
            ' A piece of just CR LF becomes CR after the LF trim and "" after the CR trim, so it
            ' is skipped.
            myContent = data.Trim(" "c).Trim(vbLf).Trim(vbCr)
            If String.IsNullOrEmpty(myContent) Then
                Continue For
            End If
            ' Each entry is named after the object and numbered by its list position as a string:
            ' "0", "1" and so on.
            myobj = New SQL(objname, CStr(lst.Count), "")
            myobj.Content = myContent
            lst.Add(myobj)
        Next
        Return ModSolvoNix.JsonSerializeObject(lst.ToArray)
    End Function

    Public Function GetProcUpdateData(ByVal objname As String, ByVal version As String) As String

        Dim lst As New List(Of LrSystemCore.SQL)
        Dim myobj As LrSystemCore.SQL = Nothing
        Dim arrUpdateData As String()

        Dim myUpdateData As String = ""

        ' The ModChung entry goes in at index 0, so script pieces are numbered from "1". An empty
        ' lookup still returns a one-entry array.
        myobj = ModChung.CreateProcedure(objname, lst.Count)
        lst.Add(myobj)
        myUpdateData = GetResUpdateData(objname, UpdateDataTypes.Procedure, version)

        arrUpdateData = Nothing
        arrUpdateData = myUpdateData.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

        Dim myContent As String
        For Each data As String In arrUpdateData
            myContent = data.Trim(" "c).Trim(vbLf).Trim(vbCr)
            If String.IsNullOrEmpty(myContent) Then
                Continue For
            End If
            myobj = New SQL(objname, CStr(lst.Count), "")
            myobj.Content = myContent
            lst.Add(myobj)
        Next
        Return ModSolvoNix.JsonSerializeObject(lst.ToArray)
    End Function

    Public Function GetFuncUpdateData(ByVal objname As String, ByVal version As String) As String

        Dim lst As New List(Of LrSystemCore.SQL)
        Dim myobj As LrSystemCore.SQL = Nothing
        Dim arrUpdateData As String()

        Dim myUpdateData As String = ""

        ' As in GetProcUpdateData, the ModChung.DropFunction entry precedes the script pieces.
        myobj = ModChung.DropFunction(objname, lst.Count)
        lst.Add(myobj)
        myUpdateData = GetResUpdateData(objname, UpdateDataTypes.Function, version)

        arrUpdateData = Nothing
        arrUpdateData = myUpdateData.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

        Dim myContent As String
        For Each data As String In arrUpdateData
            myContent = data.Trim(" "c).Trim(vbLf).Trim(vbCr)
            If String.IsNullOrEmpty(myContent) Then
                Continue For
            End If
            myobj = New SQL(objname, CStr(lst.Count), "")
            myobj.Content = myContent
            lst.Add(myobj)
        Next
        Return ModSolvoNix.JsonSerializeObject(lst.ToArray)
    End Function
End Module

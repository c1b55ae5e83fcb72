' Looks up versioned SQL update scripts held as XML resources and returns them as serialized
' arrays of SQL items. GetResUpdateData picks a resource key from the object type, parses that
' resource once into the shared _dicXDocRes cache, then finds the version node and the item node
' whose names match. The three Get…UpdateData functions split the found text on "{GO}" and number
' each piece by its position in the list. The procedure and function variants put a
' CreateProcedure or DropFunction item first.
Imports System.Xml
Imports LrSystemCore
Imports LrConnectData.Common
Imports CommonComponents

Module ModStructure

  ''' <summary>
  ''' Keyed by resource key, so each resource is parsed once and the same XmlDocument is reused by
  ''' every later call in the process.
  ''' </summary>
  Public _dicXDocRes As Dictionary(Of String, XmlDocument) = New Dictionary(Of String, XmlDocument)
  Private _FlgIgnoreUpdateGiap As Boolean = False

  Public Property FlgIgnoreUpdatePrirenor As Boolean
    Get
      Return _FlgIgnoreUpdateGiap
    End Get
    Set(value As Boolean)
      _FlgIgnoreUpdateGiap = value
    End Set
  End Property

  Public Enum UpdateDataTypes As Integer
    Table = 1
    Procedure = 2
    [Function] = 3
  End Enum

  Public Function GetResUpdateData(ByVal objname As String, ByVal objType As UpdateDataTypes, ByVal version As String) As String
    ' Lets callers pass "1_2_3"; it becomes "1.2.3" to compare with the version node's name
    ' attribute.
    version = version.Replace("_", ".")
    Dim resultData As String = ""
    Dim lnk As String = ""
    Dim subName As String = ""
    Dim spliter() As String = Nothing
    Dim spliter2() As String = Nothing
    Dim objver As String = ""

    Dim resSet As System.Resources.ResourceSet = My.Resources.ResStructure.ResourceManager.GetResourceSet(System.Globalization.CultureInfo.CurrentUICulture, True, True)
    Dim resKey As String = ""

    ' A value outside the three enum members leaves resKey empty, no entry matches, and "" is
    ' returned.
    If objType = UpdateDataTypes.Table Then
      resKey = "UpdateData_Giap_Table"
    ElseIf objType = UpdateDataTypes.Procedure Then
      resKey = "UpdateData_Giap_Proc"
    ElseIf objType = UpdateDataTypes.Function Then
      resKey = "UpdateData_Giap_Func"
    End If

    For Each entry As DictionaryEntry In resSet
      Dim curKey As Object = entry.Key
      If curKey.ToString = resKey Then
        Dim curObj As Object = entry.Value

        Dim xDoc As XmlDocument = Nothing
        If _dicXDocRes.ContainsKey(resKey) Then
          xDoc = _dicXDocRes.Item(resKey)
        Else
          xDoc = New XmlDocument
          xDoc.LoadXml(CType(curObj, String))
          _dicXDocRes.Add(resKey, xDoc)
        End If

        ' The root is read as the second top-level node, normally the one after the XML
        ' declaration, so fewer than two nodes means no data.
        If xDoc.ChildNodes.Count < 2 Then Return resultData

        Dim objRootNode As XmlNode = xDoc.ChildNodes(1)
        Dim versionNodeName As String = ""
        Dim objNodeName As String = ""

        For Each versionnode As XmlNode In objRootNode.ChildNodes
          versionNodeName = versionnode.Name
          ' A node lacking "name", or an item lacking "data", throws here; the catch skips that
          ' node, and later versions are still checked.
          Try
            versionNodeName = versionnode.Attributes("name").InnerText
            If versionNodeName = version Then

              For Each itemnode As XmlNode In versionnode.ChildNodes
                objNodeName = itemnode.Attributes("name").InnerText

                If objNodeName = objname Then
                  resultData = itemnode.SelectSingleNode("data").InnerText
                  ' Only the first matching item in the matching version is used.
                  Return resultData
                End If
              Next

            End If
          Catch ex As Exception
            Continue For
          End Try
        Next

        ' Once the matching resource entry is processed without a hit, the remaining entries are
        ' not scanned.
        Exit For
      End If
    Next

    Return resultData
  End Function

#Region "Get update data"

  Public Function GetTableUpdateData(ByVal objname As String, ByVal version As String) As String
    Dim nData As New List(Of SQL)
    Dim nItem As SQL = Nothing
    Dim sData As String = ""
    Dim spliter() As String = Nothing
    sData = GetResUpdateData(objname, UpdateDataTypes.Table, version)

    ' A piece such as "B\r\n" loses "\n" and then "\r", leaving "B". Pieces that end up empty are
    ' skipped, so the item ids stay contiguous.
    spliter = sData.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
    For Each s As String In spliter
      s = s.Trim(" ").Trim(vbLf).Trim(vbCr)
      If String.IsNullOrEmpty(s) Then Continue For
      ' Each id is the current list count, so items are numbered 0, 1, 2 in script order. An empty
      ' lookup yields an empty array.
      nItem = New SQL(objname, CStr(nData.Count), "")
      nItem.Content = s
      nData.Add(nItem)
    Next

    Return JsonSerializeObject(nData.ToArray)
  End Function

  Public Function GetProcUpdateData(ByVal objname As String, ByVal version As String) As String
    Dim nData As New List(Of SQL)
    Dim nItem As SQL = Nothing
    Dim sData As String = ""
    Dim spliter() As String = Nothing

    ' The procedure item takes id 0, so the script pieces start at 1.
    nItem = CreateProcedure(objname, nData.Count)
    nData.Add(nItem)

    sData = GetResUpdateData(objname, UpdateDataTypes.Procedure, version)

    spliter = sData.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
    For Each s As String In spliter
      s = s.Trim(" ").Trim(vbLf).Trim(vbCr)
      If String.IsNullOrEmpty(s) Then Continue For
      nItem = New SQL(objname, CStr(nData.Count), "")
      nItem.Content = s
      nData.Add(nItem)
    Next

    Return JsonSerializeObject(nData.ToArray)
  End Function

  Public Function GetFuncUpdateData(ByVal objname As String, ByVal version As String) As String
    Dim nData As New List(Of SQL)
    Dim nItem As SQL = Nothing
    Dim sData As String = ""
    Dim spliter() As String = Nothing

    ' The drop item takes id 0 and comes before the scripts that follow it.
    nItem = DropFunction(objname, nData.Count)
    nData.Add(nItem)

    sData = GetResUpdateData(objname, UpdateDataTypes.Function, version)

    spliter = sData.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
    For Each s As String In spliter
      s = s.Trim(" ").Trim(vbLf).Trim(vbCr)
      If String.IsNullOrEmpty(s) Then Continue For
      nItem = New SQL(objname, CStr(nData.Count), "")
      nItem.Content = s
      nData.Add(nItem)
    Next

    Return JsonSerializeObject(nData.ToArray)
  End Function

#End Region

End Module

' Holds the flag that CreateSchema checks and the lookup that turns embedded XML resources into
' lists of SQL pieces. GetResUpdateData picks a resource entry by object type and parses it once
' into _dicXDocRes. It then finds the version node and the object node by their name attributes
' and returns the object's data text. The three Get*UpdateData functions split that text on {GO}
' into numbered SQL objects and serialize them; the procedure and function variants first put one
' entry at index 0.
Imports LrSystemCore

Module ModStructure
   ''' <summary>
   ''' Holds parsed documents keyed by tag name. Nothing here removes an entry, so each tag's XML is
   ''' parsed on first use and reused by every later call.
   ''' </summary>
   Public _dicXDocRes As New Dictionary(Of String, Xml.XmlDocument)
   ''' <summary>
   ''' Chooses the resource key that GetResUpdateData reads: UpdateData_Prirenor_Table, _Proc or
   ''' _Func.
   ''' </summary>
   Public Enum UpdateDataTypes
      Table = 1
      Procedure = 2
      [Function] = 3
   End Enum

   ''' <summary>
   ''' Every function in CreateSchema checks this first; True makes it return an empty array.
   ''' </summary>
   Private _FlgIgnoreUpdatePrirenor As Boolean = False
   Public Property FlgIgnoreUpdatePrirenor As Boolean
      Get
         Return _FlgIgnoreUpdatePrirenor
      End Get
      Set(value As Boolean)
         _FlgIgnoreUpdatePrirenor = value
      End Set
   End Property


   Public Function GetResUpdateData(objname As String, objType As UpdateDataTypes, version As String) As String
      version = version.Replace("_", ".")
      Dim strData As String = ""
      Dim strVersionName As String = ""
      Dim _s As String = ""
      Dim _arrTestSub() As String = Nothing
      Dim _arrXresPath() As String = Nothing
      _s = ""

      '-----------------------------------
      Dim curResourceSet As System.Resources.ResourceSet
      ' The two True arguments create the set if needed and fall back to parent cultures, so
      ' neutral resources are found under any UI culture.
      curResourceSet = My.Resources.ResStructure.ResourceManager.GetResourceSet(System.Globalization.CultureInfo.CurrentUICulture, True, True)
      Dim strTagname As String = ""
      If (objType = UpdateDataTypes.Table) Then
         strTagname = "UpdateData_Prirenor_Table"
      ElseIf (objType = UpdateDataTypes.Procedure) Then
         strTagname = "UpdateData_Prirenor_Proc"
      ElseIf (objType = UpdateDataTypes.Function) Then
         strTagname = "UpdateData_Prirenor_Func"
      End If

      For Each resEntry As DictionaryEntry In curResourceSet
         If (resEntry.Key.ToString() = strTagname) Then
            Dim _resName As Object = resEntry.Value
            Dim _xDocRoot As Xml.XmlDocument = Nothing
            If (_dicXDocRes.ContainsKey(strTagname)) Then
               _xDocRoot = _dicXDocRes(strTagname)
            Else
               _xDocRoot = New Xml.XmlDocument()
               _xDocRoot.LoadXml(CStr(_resName))
               _dicXDocRes.Add(strTagname, _xDocRoot)
            End If
            ' The second top-level node is taken as the root, so the document needs one node, such
            ' as an XML declaration, before it.
            If (_xDocRoot.ChildNodes.Count < 2) Then
               Return _s
            End If
            Dim table_vers As Xml.XmlNode = _xDocRoot.ChildNodes.Item(1)
            Dim _cur_name As String = ""
            Dim _cur_name_tb_pr As String = ""
            For Each _curVerResNode As Xml.XmlNode In table_vers.ChildNodes
               _cur_name = _curVerResNode.Name
               ' A child without a name attribute, such as an XML comment, or an object node
               ' without a data child, throws here; that node is skipped and later ones are read.
               Try
                  _cur_name = _curVerResNode.Attributes("name").InnerText
                  If (_cur_name = version) Then
                     For Each _curObjNode As Xml.XmlNode In _curVerResNode.ChildNodes
                        _cur_name_tb_pr = _curObjNode.Attributes("name").InnerText
                        If (_cur_name_tb_pr = objname) Then
                           strData = _curObjNode.SelectSingleNode("data").InnerText
                           ' Leaves both loops on the first match, so a repeated version or object
                           ' name later in the document is ignored.
                           GoTo _pass_curResourceSet
                        End If
                     Next
                  End If
               Catch ex As Exception
                  Continue For
               End Try
            Next
            Exit For
         End If
      Next

_pass_curResourceSet:
      Return strData
   End Function

   Public Function GetTableUpdateData(objname As String, version As String) As String
      Dim listSQL As New List(Of SQL)
      Dim objSql As SQL = Nothing
      Dim strContent As String = ""
      Dim arrContent() As String = Nothing

      '-----------------------------------
      strContent = GetResUpdateData(objname, UpdateDataTypes.Table, version)
      ' An empty lookup result splits into no entries, so a missing resource yields an empty
      ' array.
      arrContent = strContent.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

      '-------------------------------
      For Each s As String In arrContent
         s = s.Trim(" "c).Trim(vbLf.ToCharArray).Trim(vbCr.ToCharArray)
         If (String.IsNullOrEmpty(s)) Then
            Continue For
         End If
         objSql = New SQL(objname, listSQL.Count, "")
         objSql.Content = s
         listSQL.Add(objSql)
      Next
      Return JsonSerializeObject(listSQL.ToArray)
   End Function

   Public Function GetProcUpdateData(objname As String, version As String) As String
      Dim listSQL As New List(Of SQL)
      Dim objSql As SQL = Nothing
      Dim strContent As String = ""
      Dim arrContent() As String = Nothing

      '-----------------------------------
      objSql = CreateProcedure(objname, listSQL.Count)
      listSQL.Add(objSql)

      strContent = GetResUpdateData(objname, UpdateDataTypes.Procedure, version)
      arrContent = strContent.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

      '-------------------------------
      For Each s As String In arrContent
         s = s.Trim(" "c).Trim(vbLf.ToCharArray).Trim(vbCr.ToCharArray)
         If (String.IsNullOrEmpty(s)) Then
            Continue For
         End If
         objSql = New SQL(objname, listSQL.Count, "")
         objSql.Content = s
         listSQL.Add(objSql)
      Next
      Return JsonSerializeObject(listSQL.ToArray)
   End Function

   Public Function GetFuncUpdateData(objname As String, version As String) As String
      Dim listSQL As New List(Of SQL)
      Dim objSql As SQL = Nothing
      Dim strContent As String = ""
      Dim arrContent() As String = Nothing

      '-----------------------------------
      objSql = DropFunction(objname, listSQL.Count)
      listSQL.Add(objSql)

      strContent = GetResUpdateData(objname, UpdateDataTypes.Function, version)
      arrContent = strContent.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

      '-------------------------------
      For Each s As String In arrContent
         s = s.Trim(" "c).Trim(vbLf.ToCharArray).Trim(vbCr.ToCharArray)
         If (String.IsNullOrEmpty(s)) Then
            Continue For
         End If
         objSql = New SQL(objname, listSQL.Count, "")
         objSql.Content = s
         listSQL.Add(objSql)
      Next
      Return JsonSerializeObject(listSQL.ToArray)
   End Function
End Module

''' <summary>
''' Looks up SQL update scripts stored as XML in resources, by object kind, version and object name,
''' and returns them as JSON arrays of LrSystemCore.SQL statements. GetResUpdateData picks a
''' resource key from the kind, parses that XML once and keeps it in _dicXDocRes, then searches the
''' version nodes for the requested object and returns its data text. The three Get*UpdateData
''' functions call it, split the text on "{GO}", drop blank pieces, number the rest by list position
''' and serialize the list. The procedure and function variants first add one statement built by
''' ModChung, so their script pieces start at index 1.
''' </summary>
Module ModStructure
    Public _dicXDocRes As New Dictionary(Of String, Xml.XmlDocument)

    Private _FlgIgnoreUpdateGiap As Boolean = False
    Enum UpdateDataTypes
        Table = 1
        Procedure = 2
        [Function] = 3
    End Enum
    ''' <summary>
    ''' bo qua update bang must_Storage.Chi dung trong truong hop khong can thiet luu data vao bang must_storage
    ''' </summary>
    ''' <value>True false</value>
    ''' <returns>True false</returns>
    Public Property FlgIgnoreUpdateGiap() As Boolean
        Get
            Return _FlgIgnoreUpdateGiap
        End Get
        Set(ByVal DataValue As Boolean)
            _FlgIgnoreUpdateGiap = DataValue
        End Set
    End Property

    Public Function GetResUpdateData(ByVal objname As String, ByVal objType As UpdateDataTypes, ByVal version As String) As String
        ' Underscores become dots, so "4_21" becomes "4.21" and can match a version node's name
        ' attribute.
        version = version.Replace("_", ".")
        Dim data As String = ""
        Dim msg As String = ""
        Dim sql As String = ""
        Dim line As String()
        Dim lines As String() = Nothing
        Dim r As String() = Nothing

        sql = ""
        ' Uses the current UI culture's set; the True arguments load it if needed and fall back to
        ' parent cultures.
        Dim rs As Resources.ResourceSet = My.Resources.ResStructure.ResourceManager.GetResourceSet(Globalization.CultureInfo.CurrentUICulture, True, True)
        Dim kv As String = ""
        ' Any objType outside the three cases leaves kv empty, so no resource key matches and the
        ' function returns an empty string.
        If objType = UpdateDataTypes.Table Then
            kv = "UpdateData_Giap_Table"
        ElseIf objType = UpdateDataTypes.Procedure Then
            kv = "UpdateData_Giap_Proc"
        ElseIf objType = UpdateDataTypes.Function Then
            kv = "UpdateData_Giap_Func"
        End If
        ' Only the first entry whose key equals kv is processed, because the loop exits at the end
        ' of the match branch.
        For Each dc As DictionaryEntry In rs
            If dc.Key.ToString = kv Then
                Dim val = dc.Value
                Dim xd As Xml.XmlDocument = Nothing
                ' The cache lives for the whole process, so each resource is parsed at most once
                ' per key and later calls reuse that document.
                If _dicXDocRes.ContainsKey(kv) Then 'chi doc file xml de tranh nang

                    xd = _dicXDocRes.Item(kv)
                Else
                    xd = New Xml.XmlDocument()
                    xd.LoadXml(val)
                    _dicXDocRes.Add(kv, xd)  'bo vao Dic de lan sau dung
                End If
                ' The second top-level node holds the version nodes; a document with fewer than
                ' two top-level nodes gives an empty result.
                If xd.ChildNodes.Count < 2 Then Exit For 'theo cau truc node 1 la version: <xml><version>4.21</version><4_21>...</4_21></xml>
                Dim xmlNodeVer As Xml.XmlNode = xd.ChildNodes(1)
                Dim nodename As String = ""
                Dim ncname As String = ""
                For Each node As Xml.XmlNode In xmlNodeVer.ChildNodes
                    nodename = node.Name 'la dang node_x_xx_xx
                    Try
                        ' A node without a name attribute throws here, and the catch skips that
                        ' node, so later versions are still checked.
                        nodename = node.Attributes.Item("name").InnerText
                        If nodename = version Then
                            With node
                                For Each nc As Xml.XmlNode In node.ChildNodes
                                    ' A child without a name attribute throws, and the outer catch
                                    ' then skips the remaining children of that version node.
                                    ncname = nc.Attributes.Item("name").InnerText

                                    If ncname = objname Then
                                        ' The first child named objname wins; a missing data
                                        ' element throws and is caught like a missing name.
                                        data = nc.SelectSingleNode("data").InnerText
                                        Return data
                                    End If
                                Next
                            End With
                        End If
                    Catch ex As Exception
                        Continue For
                    End Try
                Next

                Exit For
            End If
        Next
        ' Reached with an empty string when no version node and child both match.
        Return data
    End Function
    Public Function GetTableUpdateData(ByVal objname As String, ByVal version As String) As String
        Dim lst As New List(Of LrSystemCore.SQL)
        Dim sq1 As LrSystemCore.SQL = Nothing
        Dim msg As String = ""
        Dim lines As String() = Nothing
        Msg = getResUpdateData(objname, UpdateDataTypes.Table, version)
        ' RemoveEmptyEntries drops the empty pieces made by adjacent or trailing "{GO}"
        ' separators.
        lines = msg.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

        For Each l As String In lines
            ' Trims spaces, then LF, then CR from both ends, so a piece that is only "\r\n"
            ' becomes empty and is skipped; tabs are not trimmed.
            l = l.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
            If String.IsNullOrEmpty(l) Then
                Continue For
            Else
                ' The id is the current list count, so pieces are numbered 0, 1, 2 in script
                ' order.
                sq1 = New LrSystemCore.SQL(objname, CStr(lst.Count), "")
                sq1.Content = l
                lst.Add(sq1)
            End If
        Next
        ' When no script is found the result is an empty JSON array.
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(lst.ToArray())
    End Function

    Public Function GetProcUpdateData(ByVal objname As String, ByVal version As String) As String
        Dim lst As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim msg As String = ""
        Dim lines As String() = Nothing

        ' This statement takes index 0, ahead of the script pieces.
        sql = LrSystemCore.ModChung.CreateProcedure(objname, lst.Count)
        lst.Add(sql)
        Msg = getResUpdateData(objname, UpdateDataTypes.Procedure, version)
        lines = msg.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

        For Each l As String In lines
            l = l.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
            If String.IsNullOrEmpty(l) Then
                Continue For
            Else
                sql = New LrSystemCore.SQL(objname, CStr(lst.Count), "")
                sql.Content = l
                lst.Add(sql)
            End If
        Next
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(lst.ToArray())
    End Function

    Public Function GetFuncUpdateData(ByVal objname As String, ByVal version As String) As String
        Dim lst As New List(Of LrSystemCore.SQL)
        Dim sql As LrSystemCore.SQL = Nothing
        Dim msg As String = ""
        Dim lines As String() = Nothing

        ' The drop statement takes index 0, so it comes before the function's script pieces.
        sql = LrSystemCore.ModChung.DropFunction(objname, lst.Count)
        lst.Add(sql)
        Msg = getResUpdateData(objname, UpdateDataTypes.Function, version)
        lines = msg.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

        For Each l As String In lines
            l = l.Trim(" "c).Trim(Chr(10)).Trim(Chr(13))
            If String.IsNullOrEmpty(l) Then
                Continue For
            Else
                sql = New LrSystemCore.SQL(objname, CStr(lst.Count), "")
                sql.Content = l
                lst.Add(sql)
            End If
        Next
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject(lst.ToArray())
    End Function

End Module

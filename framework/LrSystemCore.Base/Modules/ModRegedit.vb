Imports Microsoft.Win32

Namespace LrSystemCore
    ''' <summary>
    ''' Per-user settings of the screens: section/key/value under HKEY_CURRENT_USER\Software\LrSystem30
    ''' (under Mono the registry is kept in ~/.mono/registry).
    ''' </summary>
    Public Module ModRegedit
        ''' <summary>
        ''' Every method here builds its key path from RegRoot, so setting it at run time moves all
        ''' later reads and writes to another key, and values under the old one are no longer found.
        ''' </summary>
        Public Property RegRoot As String = "Software\LrSystem30"

        ''' <summary>The stored value of section/key, or defaultValue when there is none.</summary>
        Public Function GetRegedit(ByVal section As String, ByVal key As String, Optional ByVal defaultValue As Object = "") As Object
            Try
                ' OpenSubKey opens the section read-only and gives Nothing when it does not exist;
                ' that Nothing becomes defaultValue instead of an error.
                Using k = Registry.CurrentUser.OpenSubKey(RegRoot & "\" & section)
                    Dim v = If(k Is Nothing, Nothing, k.GetValue(key))
                    ' Values written by SetRegedit are strings, so they come back as String
                    ' whatever the type of defaultValue.
                    Return If(v, defaultValue)
                End Using
            Catch ex As Exception
                Return defaultValue
            End Try
        End Function

        ''' <summary>All stored values (columns section, key, value) that the filter selects, e.g. "WHERE [section] = 'X'".</summary>
        Public Function GetRegedit(ByVal filter As String) As DataTable
            Dim tb As New DataTable("regedit")
            tb.Columns.Add("section", GetType(String)) : tb.Columns.Add("key", GetType(String)) : tb.Columns.Add("value", GetType(String))
            Try
                Using root = Registry.CurrentUser.OpenSubKey(RegRoot)
                    If root IsNot Nothing Then
                        For Each s In root.GetSubKeyNames()
                            Using k = root.OpenSubKey(s)
                                ' Only values sitting directly in each section key are listed.
                                ' Deeper subkeys and values on RegRoot itself never reach the
                                ' table.
                                For Each n In k.GetValueNames()
                                    tb.Rows.Add(s, n, If(k.GetValue(n), "").ToString())
                                Next
                            End Using
                        Next
                    End If
                End Using
            Catch ex As Exception
            End Try
            Dim f = If(filter, "").Trim()
            ' The filter may be written SQL style: the leading WHERE is dropped because
            ' DataTable.Select takes only the condition, so "WHERE [section] = 'X'" becomes
            ' "[section] = 'X'".
            If f.StartsWith("WHERE", StringComparison.OrdinalIgnoreCase) Then f = f.Substring(5).Trim()
            If f = "" Then Return tb
            Dim res = tb.Clone()
            ' This line is outside the Try, so a filter expression that Select cannot parse throws
            ' to the caller.
            For Each r In tb.Select(f)
                res.ImportRow(r)
            Next
            Return res
        End Function

        ''' <summary>The value of key in a table from GetRegedit(filter), or defaultValue.</summary>
        Public Function GetRegedit(ByVal rows As DataTable, ByVal key As String, Optional ByVal defaultValue As Object = "") As Object
            If rows Is Nothing Then Return defaultValue
            ' Keys match without regard to case and the section column is not looked at, so when
            ' several sections hold the same key, the first row in table order wins.
            Dim r = rows.AsEnumerable().FirstOrDefault(Function(x) String.Equals(x("key").ToString(), key, StringComparison.OrdinalIgnoreCase))
            Return If(r Is Nothing, defaultValue, r("value"))
        End Function

        Public Sub SetRegedit(ByVal section As String, ByVal key As String, ByVal value As Object)
            Using k = Registry.CurrentUser.CreateSubKey(RegRoot & "\" & section)
                ' Nothing and DBNull are stored as empty text and everything else as its ToString,
                ' so a later read returns text, not the original type.
                k.SetValue(key, If(value Is Nothing OrElse TypeOf value Is DBNull, "", value.ToString()))
            End Using
        End Sub

        Public Sub DelRegedit(ByVal section As String, ByVal key As String)
            Using k = Registry.CurrentUser.OpenSubKey(RegRoot & "\" & section, True)
                ' Passing False means a missing value does not throw, and a missing section is
                ' skipped, so repeating a delete does nothing.
                If k IsNot Nothing Then k.DeleteValue(key, False)
            End Using
        End Sub
    End Module
End Namespace

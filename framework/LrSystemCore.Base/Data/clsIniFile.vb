Imports System.IO
Imports System.Text

Namespace LrSystemCore

    ''' <summary>
    ''' The program's settings file: an INI file of [section] blocks of key=value lines (UTF-8). The connection is
    ''' read from the section "Establish Connection"; the screens keep their own choices under their names.
    ''' </summary>
    Public Class clsIniFile
        Public Const MucKetNoi As String = "Establish Connection"
        Public ReadOnly Property FileName As String

        Public Sub New(ByVal fileName As String)
            Me.FileName = fileName
        End Sub

        ''' <summary>The value of key in section, or defaultValue when it has none. fileName reads another file.</summary>
        Public Function ReadString(ByVal key As String, Optional ByVal defaultValue As String = "", Optional ByVal section As String = MucKetNoi,
                                   Optional ByVal fileName As String = Nothing) As String
            SyncLock Me
                Dim dong = DocDong(If(String.IsNullOrEmpty(fileName), Me.FileName, fileName))
                Dim i = TimKhoa(dong, section, key)
                Return If(i < 0, defaultValue, dong(i).Substring(dong(i).IndexOf("="c) + 1).Trim())
            End SyncLock
        End Function

        ''' <summary>Sets key in section (added when missing): mIni_.WriteString(key, section) = value.</summary>
        Public WriteOnly Property WriteString(ByVal key As String, Optional ByVal section As String = MucKetNoi, Optional ByVal fileName As String = Nothing) As String
            Set(ByVal value As String)
                SyncLock Me
                    Dim tep = If(String.IsNullOrEmpty(fileName), Me.FileName, fileName)
                    Dim dong = DocDong(tep)
                    Dim moi = key & "=" & If(value, "")
                    Dim i = TimKhoa(dong, section, key)
                    If i >= 0 Then
                        dong(i) = moi
                    Else
                        Dim dau = dong.FindIndex(Function(s) LaMuc(s, section))
                        If dau < 0 Then
                            dong.Add("[" & section & "]")
                            dong.Add(moi)
                        Else
                            Dim cuoi = dau + 1
                            While cuoi < dong.Count AndAlso Not dong(cuoi).TrimStart().StartsWith("[")
                                cuoi += 1
                            End While
                            dong.Insert(cuoi, moi)
                        End If
                    End If
                    File.WriteAllLines(tep, dong, New UTF8Encoding(False))
                End SyncLock
            End Set
        End Property

        Private Shared Function DocDong(ByVal tep As String) As List(Of String)
            Return If(File.Exists(tep), File.ReadAllLines(tep, Encoding.UTF8).ToList(), New List(Of String))
        End Function

        Private Shared Function LaMuc(ByVal dong As String, ByVal section As String) As Boolean
            Dim s = dong.Trim()
            Return s.StartsWith("[") AndAlso s.EndsWith("]") AndAlso String.Equals(s.Substring(1, s.Length - 2).Trim(), section, StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>The line index of key in section, or -1.</summary>
        Private Shared Function TimKhoa(ByVal dong As List(Of String), ByVal section As String, ByVal key As String) As Integer
            Dim trongMuc = False
            For i = 0 To dong.Count - 1
                Dim s = dong(i).Trim()
                If s.StartsWith("[") Then
                    trongMuc = LaMuc(s, section)
                ElseIf trongMuc AndAlso s.Contains("=") AndAlso String.Equals(s.Substring(0, s.IndexOf("="c)).Trim(), key, StringComparison.OrdinalIgnoreCase) Then
                    Return i
                End If
            Next
            Return -1
        End Function
    End Class

    Partial Public Module ModSystem
        ''' <summary>The program's settings file (LrSystem30.ini beside the program, or the one KhoiTaoKetNoi was given).</summary>
        Public mIni_ As New clsIniFile(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LrSystem30.ini"))

        ''' <summary>
        ''' Encodes a value a screen keeps in the settings file: the UTF-8 bytes XOR the key (String.Format(khoa, ten)),
        ''' in Base64. GiaiMa with the same ten and khoa gives the value back.
        ''' </summary>
        Public Function MaHoa(ByVal giaTri As String, ByVal ten As String, ByVal khoa As String, Optional ByVal tuyChon As Object = Nothing) As String
            Return Convert.ToBase64String(Tron(Encoding.UTF8.GetBytes(If(giaTri, "")), ten, khoa))
        End Function

        ''' <summary>The value MaHoa encoded; a text that isn't such an encoding comes back as it is.</summary>
        Public Function GiaiMa(ByVal giaTri As String, ByVal ten As String, ByVal khoa As String, Optional ByVal tuyChon As Object = Nothing) As String
            Try
                Return Encoding.UTF8.GetString(Tron(Convert.FromBase64String(If(giaTri, "")), ten, khoa))
            Catch ex As FormatException
                Return giaTri
            End Try
        End Function

        Private Function Tron(ByVal b() As Byte, ByVal ten As String, ByVal khoa As String) As Byte()
            Dim k = Encoding.UTF8.GetBytes(String.Format(If(khoa, ""), ten))
            If k.Length = 0 Then Return b
            Return b.Select(Function(x, i) CByte(x Xor k(i Mod k.Length))).ToArray()
        End Function
    End Module

End Namespace

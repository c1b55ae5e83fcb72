' Stand-in for VelvaZa.dll, the host of the input forms (Form Input) that templates can be designed with and
' filled through. Not available here: no template has an input form, and the designer/manager open nothing.
Imports CommonInput

Public Class VelvaZaHelper
    Public Shared Sub InitVelvaZa()
    End Sub

    ''' <summary>No template has an input form here.</summary>
    Public Shared Function CheckCoTlFormInput(idMauIn As Integer, idLoaiMauIn As Integer, ByRef msg As String) As Boolean
        msg = ""
        Return False
    End Function

    Public Shared Function ShowInputDesigner(info As ShowInputDesignerInfo, owner As IWin32Window) As DialogResult
        Return DialogResult.Cancel
    End Function
    Public Shared Function ShowInputDesigner(keyInput As String, idForm As Integer, idMauIn As Integer, idLoaiMauIn As Integer, params As Dictionary(Of String, Object), images As Dictionary(Of String, Image),
                                             smartObjectNames As Dictionary(Of String, String), keyData As String, subKeyData As String, owner As IWin32Window) As DialogResult
        Return DialogResult.Cancel
    End Function
    Public Shared Function ShowInputManager(info As ShowInputManagerInfo, owner As IWin32Window) As DialogResult
        Return DialogResult.Cancel
    End Function
    Public Shared Function ShowInputManager(keyInput As String, idForm As Integer, idMauIn As Integer, idLoaiMauIn As Integer, params As Dictionary(Of String, Object), images As Dictionary(Of String, Image),
                                            smartObjectNames As Dictionary(Of String, String), keyData As String, subKeyData As String, owner As IWin32Window) As DialogResult
        Return DialogResult.Cancel
    End Function
End Class

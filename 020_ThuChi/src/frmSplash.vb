''' <summary>
''' The "working" window shown (modeless, on top of its owner) while a long job runs: ShowSplashForm opens it with a
''' text, SetContent changes the text between steps, CloseSplashForm closes it.
''' </summary>
Public Class frmSplash
    Inherits Form

    Private Shared _current As frmSplash
    Protected lblContent As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
        Size = New Size(360, 110)
        Controls.Add(lblContent)
    End Sub

    Public Shared Function ShowSplashForm(ByVal content As String, ByVal title As String, ByVal owner As IWin32Window) As frmSplash
        CloseSplashForm()
        _current = New frmSplash With {.Text = title}
        _current.SetContent(content)
        _current.Show(owner)
        Application.DoEvents()
        Return _current
    End Function

    Public Sub SetContent(ByVal content As String)
        lblContent.Text = content
        lblContent.Refresh()
    End Sub

    Public Shared Sub CloseSplashForm()
        If _current Is Nothing Then Return
        _current.Close()
        _current.Dispose()
        _current = Nothing
    End Sub
End Class

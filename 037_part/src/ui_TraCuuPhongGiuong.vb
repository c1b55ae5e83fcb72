Imports LrSystemCore

''' <summary>Look-up of the rooms and beds (btnTraCuu): the bed catalog (spgetdmgiuong), read only, for the patient's assignment.</summary>
Public Class ui_TraCuuPhongGiuong
    Inherits System.Windows.Forms.Form

    Private ReadOnly _sMaKcb As String
    Private ReadOnly _bChiXem As Boolean
    ''' <summary>
    ''' Read-only and docked to fill the form, so the grid is the whole view and offers no blank row
    ''' for new entries.
    ''' </summary>
    Friend WithEvents dgvGiuong As New DataGridView With {.Name = "dgvGiuong", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}

    ''' <summary>
    ''' Builds the window in code; CenterParent places it over the owner passed to ShowDialog.
    ''' </summary>
    Public Sub New(ByVal sMaKcb As String, ByVal bChiXem As Boolean)
        _sMaKcb = sMaKcb
        _bChiXem = bChiXem
        Name = "ui_TraCuuPhongGiuong"
        Size = New Size(800, 500)
        StartPosition = FormStartPosition.CenterParent
        Controls.Add(dgvGiuong)
    End Sub

    ''' <summary>
    ''' Loads the bed catalog each time the form opens; any error text returned through msg is shown
    ''' after the grid is bound.
    ''' </summary>
    Private Sub ui_TraCuuPhongGiuong_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim msg As String = ""
        dgvGiuong.DataSource = duLieuLamViec_.LayBangDL("Exec spgetdmgiuong", msg, False)
        If msg <> "" Then ModMsgBox.MsgBox(msg)
    End Sub
End Class

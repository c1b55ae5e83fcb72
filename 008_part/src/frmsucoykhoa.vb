Imports LrSystemCore

''' <summary>Setup of the incident lists (btnCaidat): one editable grid per list table that btnCaidat creates; Lưu writes them back.</summary>
Public Class frmsucoykhoa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each name is both the table read and written and the tab caption, so tabs appear and saves
    ''' run in this order.
    ''' </summary>
    Private ReadOnly _tables As String() = {"dmvitrisuco", "dmloaisuco", "dmnhomsuco", "dmnguyennhansuco"}
    Private ReadOnly _data As New Dictionary(Of String, DataTable)
    Friend WithEvents tabDanhMuc As New TabControl With {.Dock = DockStyle.Fill}
    Friend WithEvents btnLuu As New Button With {.Text = "Lưu", .Dock = DockStyle.Bottom}

    Public Sub New()
        Name = "frmsucoykhoa"
        Size = New Size(700, 450)
        Controls.Add(tabDanhMuc)
        ' Adding the filled tab control first lets the bottom-docked button take its strip before
        ' the tabs fill the rest.
        Controls.Add(btnLuu)
    End Sub

    Private Sub frmsucoykhoa_Load(sender As Object, e As EventArgs) Handles Me.Load
        For Each t In _tables
            Dim msg As String = ""
            ' Any load error text in msg is dropped, and a table stored as Nothing is skipped when
            ' saving.
            _data(t) = duLieuLamViec_.LayBangTheoTen(t, msg)
            Dim tab As New TabPage(t)
            tab.Controls.Add(New DataGridView With {.Dock = DockStyle.Fill, .DataSource = _data(t)})
            tabDanhMuc.TabPages.Add(tab)
        Next
    End Sub

    Private Sub btnLuu_Click(sender As Object, e As EventArgs) Handles btnLuu.Click
        ' Ends an edit still open in the focused grid so its value reaches the DataTable before
        ' the write.
        Validate()
        For Each t In _tables
            If _data(t) IsNot Nothing Then duLieuLamViec_.CNDatatable(_data(t), t)
        Next
    End Sub
End Class

''' <summary>
''' The disease stages of the patient (table giaidoanbenh: one text per makcb and ngayapdung), opened from the
''' sheet's disposition menu: the list is edited in place and Lưu writes it back.
''' </summary>
Public Class frmGiaiDoanBenh
    Inherits Form

    ''' <summary>
    ''' This is set once in the constructor, and both the load filter and the default for new rows
    ''' use it.
    ''' </summary>
    Private ReadOnly sMaKcb_ As String
    ''' <summary>
    ''' This stays Nothing until Load succeeds, which is why btnLuu_Click checks it before saving.
    ''' </summary>
    Private oDt_ As DataTable
    Private ReadOnly dgvGiaiDoan As New DataGridView With {.Name = "dgvGiaiDoan", .Dock = DockStyle.Fill, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
    Private ReadOnly pnNutBam As New Panel With {.Name = "pnNutBam", .Dock = DockStyle.Bottom, .Height = 34}
    Private WithEvents btnLuu As New Button With {.Name = "btnLuu", .Text = "Lưu (F2)", .Dock = DockStyle.Right, .Width = 90, .Image = My.Resources.Luu, .TextImageRelation = TextImageRelation.ImageBeforeText}
    Private WithEvents btnThoat As New Button With {.Name = "btnThoat", .Text = "&Thoát (Esc)", .Dock = DockStyle.Right, .Width = 100, .Image = My.Resources.Thoat, .TextImageRelation = TextImageRelation.ImageBeforeText}

    Public Sub New(ByVal sMaKcb As String)
        sMaKcb_ = sMaKcb
        Text = "Giai đoạn bệnh"
        Name = "frmGiaiDoanBenh"
        Size = New Size(640, 400)
        StartPosition = FormStartPosition.CenterParent
        pnNutBam.Controls.AddRange(New Control() {btnLuu, btnThoat})
        ' The Fill grid is added before the Bottom panel. WinForms docks the later-added control
        ' first, so the panel claims the bottom strip and the grid fills what is left.
        Controls.Add(dgvGiaiDoan)
        Controls.Add(pnNutBam)
        ' With this setting, pressing Esc clicks btnThoat.
        CancelButton = btnThoat
    End Sub

    Private Sub frmGiaiDoanBenh_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim sLoi As String = ""
        ' Single quotes in the code are doubled for the filter, so A'B becomes 'A''B'.
        oDt_ = ModConnectData.duLieuLamViec_.LayBangTheoTen("giaidoanbenh", sLoi, "makcb = '" & sMaKcb_.Replace("'", "''") & "'", False, True, "", "ngayapdung")
        If oDt_ Is Nothing OrElse sLoi <> "" Then
            ThongBao.Hien(51002, sLoi)
            ' Lưu stays disabled after a failed load, so nothing can be written back from a table
            ' that was never read.
            btnLuu.Enabled = False
            Return
        End If
        ' New rows typed into the grid take this makcb without the user entering it.
        If oDt_.Columns.Contains("makcb") Then oDt_.Columns("makcb").DefaultValue = sMaKcb_
        dgvGiaiDoan.DataSource = oDt_
        If dgvGiaiDoan.Columns.Contains("makcb") Then dgvGiaiDoan.Columns("makcb").Visible = False
    End Sub

    Private Sub btnLuu_Click(sender As Object, e As EventArgs) Handles btnLuu.Click
        If oDt_ Is Nothing Then Return
        ' This commits the cell still being edited, so its value is in oDt_ before the write.
        dgvGiaiDoan.EndEdit()
        Dim sLoi As String = ""
        ' Success needs both a True return and an empty sLoi. Setting DialogResult then closes the
        ' modally shown dialog with OK.
        If ModConnectData.duLieuLamViec_.CNDatatable(oDt_, "giaidoanbenh", sLoi) AndAlso sLoi = "" Then
            DialogResult = DialogResult.OK
        Else
            ThongBao.Hien(51002, sLoi)
        End If
    End Sub

    Private Sub btnThoat_Click(sender As Object, e As EventArgs) Handles btnThoat.Click
        Close()
    End Sub
End Class

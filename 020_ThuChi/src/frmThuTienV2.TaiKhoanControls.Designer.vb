Partial Class frmThuTienV2
    Inherits System.Windows.Forms.Form


    Friend WithEvents txtHtThToan As LrSystemCore.ExTextComboBox
    Friend WithEvents fpnLyDoTK As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtLyDoTK As LrSystemCore.ExTextComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNoiDung As LrSystemCore.ExTextComboBox

    Private WithEvents fpnFixedChkCp As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents chkSauThanhToan As LrSystemCore.LrCheckBox
    Friend WithEvents chkGomDcTong As LrSystemCore.LrCheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtTienBangSo As LrSystemCore.ExTextComboBox
    Friend WithEvents lblSoTien As System.Windows.Forms.Label
    Friend WithEvents lblTienBangChu As System.Windows.Forms.Label
    Friend WithEvents txtTienBnDua As System.Windows.Forms.TextBox
    Friend WithEvents lblTienBnDua As System.Windows.Forms.Label
    Friend WithEvents txtTienTraLai As System.Windows.Forms.TextBox
    Friend WithEvents lblTienTraLai As System.Windows.Forms.Label
    Friend WithEvents fpnTkNoTkCo As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblTkNo As System.Windows.Forms.Label
    Friend WithEvents txtTkNo As System.Windows.Forms.TextBox
    Friend WithEvents lblTkCo As System.Windows.Forms.Label
    Friend WithEvents txtTkCo As System.Windows.Forms.TextBox
    Friend WithEvents fpnTenDV As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblTenDV As System.Windows.Forms.Label
    Friend WithEvents txtTenDV As System.Windows.Forms.TextBox
    Friend WithEvents lblMaSoThue As System.Windows.Forms.Label
    Friend WithEvents txtMaSoThue As System.Windows.Forms.TextBox
    Friend WithEvents lblSoTaiKhoan As System.Windows.Forms.Label
    Friend WithEvents txtSoTaiKhoan As System.Windows.Forms.TextBox
    Friend WithEvents fpnChuTK As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtChuTaiKhoan As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtChiNhanh As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtNganHang As LrSystemCore.ExTextComboBox
    Friend WithEvents fpnDiaChiDV As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblDiaChiDV As System.Windows.Forms.Label
    Friend WithEvents txtDiaChiDV As LrSystemCore.ExTextComboBox


    Friend WithEvents dtgNguonTien As System.Windows.Forms.DataGridView
    Friend WithEvents expCheck As LrSystemCore.GridMultiCheckProvider
    Friend WithEvents DataGridViewTextBoxColumn27 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn28 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmsAction As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuChonTatCa As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBoChonTatCa As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDaoNguocChon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuChonTatCaTienBN As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChonTatCaChenh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChonTatCaDC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuChonTatCaThuoBH As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChonTatCaNgoaiBH As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuChonTatCaBNPt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChonTatCaTruBNPt As System.Windows.Forms.ToolStripMenuItem
End Class

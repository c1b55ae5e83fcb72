Partial Class frmTongHopThuChi
    Inherits System.Windows.Forms.Form

    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents fpnButons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnThoat As LrSystemCore.SplitButton
    Friend WithEvents btnRefresh As LrSystemCore.ExPanelSplitButton
    Friend WithEvents btnInPhieu As LrHelperCore.BtnPrint
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents spContent As System.Windows.Forms.SplitContainer
    Friend WithEvents fpnTuNgayDenNgay As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents fpnLine As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents stpDieuKien As LrSystemCore.SplitTableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTuNgay As System.Windows.Forms.Label
    Friend WithEvents uctTuNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents lblDenNgay As System.Windows.Forms.Label
    Friend WithEvents uctDenNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents fpnTim As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents grsTimChiTiet As LrSystemCore.GridSearch
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lblDanhSachPhieu As System.Windows.Forms.Label
    Friend WithEvents grgDsPhieu As LrSystemCore.GridGrouper
    Friend WithEvents mtsDoiTuong As LrSystemCore.MultiSelect
    Friend WithEvents mtsLyDoTK As LrSystemCore.MultiSelect
    Friend WithEvents mtsNhanVien As LrSystemCore.MultiSelect
    Friend WithEvents cmsDsPhieu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuGopNhom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKhongNhom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNhomNhanVien As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNhomKhoa As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNhomNgayLapNhanVien As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNhomNgayLap As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExcel As LrSystemCore.SplitButton

    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtgDsPhieu As System.Windows.Forms.DataGridView
    Friend WithEvents fpnSoTien As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblTongUng As System.Windows.Forms.Label
    Friend WithEvents lblTongThu As System.Windows.Forms.Label
    Friend WithEvents lblTongChi As System.Windows.Forms.Label
    Friend WithEvents lblNopQuy As System.Windows.Forms.Label
    Friend WithEvents txtTongUng As System.Windows.Forms.TextBox
    Friend WithEvents txtNopQuy As System.Windows.Forms.TextBox
    Friend WithEvents txtTongChi As System.Windows.Forms.TextBox
    Friend WithEvents txtTongThu As System.Windows.Forms.TextBox
End Class

Partial Class frmThuTienV2
    Inherits System.Windows.Forms.Form


    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents fpnButons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnInCLS As LrHelperCore.BtnPrint
    Friend WithEvents btnInPhieu As LrHelperCore.BtnPrint
    Friend WithEvents btnInHoaDon As LrHelperCore.BtnPrint
    Friend WithEvents btnInChiPhi As LrHelperCore.BtnPrint
    Friend WithEvents btnThoat As LrSystemCore.SplitButton
    Friend WithEvents btnThanhToan As LrHelperCore.BtnThanhToan
    Friend WithEvents btnGuiDuyetHuy As LrSystemCore.SplitButton
    Friend WithEvents btnLuu As LrSystemCore.ExPanelSplitButton
    Friend WithEvents chkMacDinh As System.Windows.Forms.CheckBox
    Friend WithEvents cbxTuDongIn As System.Windows.Forms.ComboBox
    Friend WithEvents chkTuDongXuatHD As System.Windows.Forms.CheckBox
    Friend WithEvents chkTdTachPhieu As System.Windows.Forms.CheckBox
    Friend WithEvents chkTuDongIn As System.Windows.Forms.CheckBox
    Friend WithEvents btnXoa As LrSystemCore.SplitButton
    Friend WithEvents btnSua As LrSystemCore.SplitButton
    Friend WithEvents btnThem As LrSystemCore.SplitButton
    Friend WithEvents pnlTimPhieu As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblTimPhieu As System.Windows.Forms.Label
    Friend WithEvents grsTimPhieu As LrSystemCore.GridSearch
    Friend WithEvents btnLoc As System.Windows.Forms.Button
    Friend WithEvents btnKhoaSo As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnTinhLaiTien As System.Windows.Forms.Button
    Friend WithEvents pnlLine1Header As System.Windows.Forms.Panel
    Friend WithEvents pnlThongTin As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents txtTongTien As System.Windows.Forms.TextBox
    Friend WithEvents lblTongTienNv As System.Windows.Forms.Label
    Friend WithEvents txtTongPhieu As System.Windows.Forms.TextBox
    Friend WithEvents lblTongPhieu As System.Windows.Forms.Label
    Friend WithEvents txtTenNhanVien As System.Windows.Forms.TextBox
    Friend WithEvents lblNhanVien As System.Windows.Forms.Label
    Friend WithEvents uctHanhChinh As LrHelperCore.uc_HanhChinh_TT
    Friend WithEvents pnlLine2Header As System.Windows.Forms.Panel
    Friend WithEvents btnChonTongCP As LrSystemCore.SplitButton
    Friend WithEvents fpnView As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents rbbLapPhieu As System.Windows.Forms.RadioButton
    Friend WithEvents rbbXemPhieu As System.Windows.Forms.RadioButton
    Friend WithEvents fpnTienBN As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents txtTienPhaiNop As System.Windows.Forms.TextBox
    Friend WithEvents lbPhaiNopThem As System.Windows.Forms.Label
    Friend WithEvents txtTienDaNop As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTongPhaiNop As System.Windows.Forms.TextBox
    Friend WithEvents lbBnPhaiNop As System.Windows.Forms.Label
    Friend WithEvents txtTongChiPhi As System.Windows.Forms.TextBox
    Friend WithEvents lblTongChiPhi As System.Windows.Forms.Label
    Friend WithEvents spcWrapper As System.Windows.Forms.SplitContainer
    Friend WithEvents dtgDsPhieu As System.Windows.Forms.DataGridView
    Friend WithEvents dtcSoPhieu As System.Windows.Forms.DataGridViewTextBoxColumn
End Class

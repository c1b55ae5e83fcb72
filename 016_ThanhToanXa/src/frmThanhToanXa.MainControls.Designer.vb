Partial Class frmThanhToanXa
    Inherits System.Windows.Forms.Form

    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents fpnButons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnThoat As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents btnLuu As LrSystemCore.ExPanelSplitButton
    Friend WithEvents btnXoa As System.Windows.Forms.Button
    Friend WithEvents btnSua As System.Windows.Forms.Button
    Friend WithEvents btnThem As System.Windows.Forms.Button
    Friend WithEvents btnInPhieu As LrHelperCore.BtnPrint
    Friend WithEvents pnlLine1Header As System.Windows.Forms.Panel
    Friend WithEvents fpnView As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents rbbLapPhieu As System.Windows.Forms.RadioButton
    Friend WithEvents rbbXemPhieu As System.Windows.Forms.RadioButton
    Friend WithEvents spcContent As System.Windows.Forms.SplitContainer
    Friend WithEvents dtgChiTiet As System.Windows.Forms.DataGridView
    Friend WithEvents dtgDsPhieu As System.Windows.Forms.DataGridView
    Friend WithEvents pnlTimPhieu As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblTimPhieu As System.Windows.Forms.Label
    Friend WithEvents grsTimPhieu As LrSystemCore.GridSearch
    Friend WithEvents fpnTuNgayDenNgay As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblTuNgay As System.Windows.Forms.Label
    Friend WithEvents uctTuNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents lblDenNgay As System.Windows.Forms.Label
    Friend WithEvents uctDenNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents rbbXemTongHop As System.Windows.Forms.RadioButton
    Friend WithEvents pnlDortalorPhieu As System.Windows.Forms.Panel
    Friend WithEvents lblSoPhieu As System.Windows.Forms.Label
    Friend WithEvents txtSoPhieu As LrSystemCore.ExTextComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents uctNgayLap As LrSystemCore.uc_NgayGio
    Friend WithEvents pnlLocTim As System.Windows.Forms.Panel
    Friend WithEvents fpnSoPhieu As System.Windows.Forms.FlowLayoutPanel

    Friend WithEvents lblAiLam As System.Windows.Forms.LinkLabel
    Friend WithEvents grsTimChiTiet As LrSystemCore.GridSearch
    Friend WithEvents lblTimChiPhi As System.Windows.Forms.Label
    Friend WithEvents lblChiTietPhieu As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtTuyenDuoi As LrSystemCore.ExTextComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtNhomThe As LrSystemCore.ExTextComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDangDieuTri As LrSystemCore.ExTextComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDoiTuong As LrSystemCore.ExTextComboBox
    Friend WithEvents txtNguoiThanhToan As LrSystemCore.ExTextComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
End Class

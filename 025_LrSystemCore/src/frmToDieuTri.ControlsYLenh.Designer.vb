Partial Class frmToDieuTri
    Inherits System.Windows.Forms.Form

    Friend WithEvents ucHC As LrHelperCore.uc_HanhChinh
    Friend WithEvents pnTieuDe As System.Windows.Forms.Panel
    Friend WithEvents lblTrangThai As LrSystemCore.uc_DenLed
    Friend WithEvents lblAiLam As LrSystemCore.LrLinkLabel
    Friend WithEvents lblTieuDe As System.Windows.Forms.Label
    Friend WithEvents pnNutBam As System.Windows.Forms.Panel
    Friend WithEvents btnThem As System.Windows.Forms.Button
    Friend WithEvents btnLuu As System.Windows.Forms.Button
    Friend WithEvents btnXoa As System.Windows.Forms.Button
    Friend WithEvents btnSua As System.Windows.Forms.Button
    Friend WithEvents btnThoat As System.Windows.Forms.Button
    Friend WithEvents pnDortalor As System.Windows.Forms.Panel
    Friend WithEvents pnChiTiet As System.Windows.Forms.Panel
    Friend WithEvents pnYLenh As System.Windows.Forms.Panel
    Friend WithEvents dgvYLenh As LrSystemCore.LrDataGridView
    Friend WithEvents oGridGrouper As LrSystemCore.GridGrouper
    Friend WithEvents lblSoPhieu As System.Windows.Forms.Label
    Friend WithEvents cboSoPhieu As LrSystemCore.LrComboBox
    Friend WithEvents txtMaNV As LrSystemCore.LrTextBox
    Friend WithEvents lblMaNV As LrSystemCore.uc_DauNhac
    Friend WithEvents txtNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents lblNgay As LrSystemCore.uc_DauNhac
    Friend WithEvents chkNgoaiGio As LrSystemCore.LrCheckBox
    Friend WithEvents btnSaoChep As LrSystemCore.ExPanelSplitButton
    Friend WithEvents oToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents chkBoSung As LrSystemCore.LrCheckBox
    Friend WithEvents chkYLCapCuu As LrSystemCore.LrCheckBox
    Friend WithEvents txtYLCapCuu As LrSystemCore.uc_NhapNhieuDong
    Friend WithEvents btnNVTuTruc As System.Windows.Forms.Button
    Friend WithEvents lblDemPhieu As System.Windows.Forms.Label
    Friend WithEvents lblYLKhac As LrSystemCore.uc_DauNhac
    Friend WithEvents txtYLKhac As LrSystemCore.uc_NhapNhieuDong
    Friend WithEvents lblKeNut As System.Windows.Forms.Label
    Friend WithEvents pnBoSung As System.Windows.Forms.Panel
    Friend WithEvents btnNVChuyenKhoan As System.Windows.Forms.Button
    Friend WithEvents chkKeDichVu As System.Windows.Forms.RadioButton
    Friend WithEvents chkKeThuoc As System.Windows.Forms.RadioButton
    Private WithEvents ptbXoaChiTiet As System.Windows.Forms.PictureBox
    Friend WithEvents pnKieuKe As System.Windows.Forms.Panel
    Private WithEvents ptbChuyenMo As System.Windows.Forms.PictureBox
    Private WithEvents ptbToTrinh As System.Windows.Forms.PictureBox
    Friend WithEvents lblTuTruc As LrSystemCore.uc_DauNhac
    Friend WithEvents cboTuTruc As LrSystemCore.LrComboBox
End Class

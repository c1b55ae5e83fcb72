Imports LrEnums
Imports LrComponents
Imports LrHelperCore
Imports LrSystemCore

Partial Class frmPhieuTheoDoiLM
    Inherits System.Windows.Forms.Form

    Friend WithEvents ucHC As uc_HanhChinh
    Friend WithEvents pnNoiDung As System.Windows.Forms.Panel
    Friend WithEvents pnHienThi As System.Windows.Forms.Panel
    Friend WithEvents pnTheoDoi As System.Windows.Forms.Panel
    Friend WithEvents dgvDS As LrDataGridView
    Friend WithEvents pnTieuDe As System.Windows.Forms.Panel
    Friend WithEvents lblDenNgay As System.Windows.Forms.Label
    Friend WithEvents txtDenNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents lblTuNgay As System.Windows.Forms.Label
    Friend WithEvents txtTuNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents lblAiLam As LrLinkLabel
    Friend WithEvents pnNhapLieu As System.Windows.Forms.Panel
    Friend WithEvents lblTrangThai As uc_DenLed
    Friend WithEvents tabNhapLieu As System.Windows.Forms.TabControl
    Friend WithEvents tpChiSo As System.Windows.Forms.TabPage
    Private WithEvents ptbKySo As System.Windows.Forms.PictureBox
    Friend WithEvents lblNhietDo As uc_DauNhac
    Friend WithEvents txtNhietDoT As LrTextNumeric
    Friend WithEvents lblMach As uc_DauNhac
    Friend WithEvents tpTheoDoi As System.Windows.Forms.TabPage
    Friend WithEvents txtMangLoc As System.Windows.Forms.TextBox
    Friend WithEvents lblMangLoc As uc_DauNhac
    Friend WithEvents txtMaDdTh As LrSystemCore.LrTextBox
    Friend WithEvents lblMaDdTh As uc_DauNhac
    Private WithEvents lblKeNgang1 As System.Windows.Forms.Label
    Friend WithEvents lblHuyetAp As uc_DauNhac
    Private WithEvents lblKeDoc As System.Windows.Forms.Label
    Friend WithEvents pnNutBam As System.Windows.Forms.Panel
    Friend WithEvents btnSaoChep As LrSystemCore.ExPanelSplitButton
    Friend WithEvents lblSCGio As System.Windows.Forms.Label
    Friend WithEvents txtSCGio As uc_NgayGio
    Friend WithEvents lblSCSoNgay As System.Windows.Forms.Label
    Friend WithEvents txtSCSoNgay As LrSystemCore.LrTextNumeric
    Friend WithEvents btnSCSaoChep As System.Windows.Forms.Button
    Friend WithEvents dgvSCNgay As System.Windows.Forms.DataGridView
    Friend WithEvents dgvcSCChon As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dgvcSCThu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcSCNgay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtSCDenNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents txtSCTuNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents lblSCDenNgay As System.Windows.Forms.Label
    Friend WithEvents lblSCTuNgay As System.Windows.Forms.Label
    Friend WithEvents lblTieuDe As System.Windows.Forms.Label
    Friend WithEvents btnTaiLai As System.Windows.Forms.Button
    Friend WithEvents lblTrang As System.Windows.Forms.Label
    Friend WithEvents btnSau As System.Windows.Forms.Button
    Friend WithEvents btnTruoc As System.Windows.Forms.Button
    Friend WithEvents btnThietLap As LrSystemCore.ExPanelSplitButton
    Friend WithEvents txtTLDuyTri As System.Windows.Forms.TextBox
    Friend WithEvents txtTLTanCong As System.Windows.Forms.TextBox
    Friend WithEvents txtTLHeparin As System.Windows.Forms.TextBox
    Friend WithEvents txtTLDichLoc As System.Windows.Forms.TextBox
    Friend WithEvents txtTLMangLoc As System.Windows.Forms.TextBox
    Friend WithEvents lblTLDuyTri As System.Windows.Forms.Label
    Friend WithEvents lblTLTanCong As System.Windows.Forms.Label
    Friend WithEvents lblTLHeparin As System.Windows.Forms.Label
    Friend WithEvents pnThietLap1 As System.Windows.Forms.Panel
End Class

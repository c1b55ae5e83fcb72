Partial Class frmPhieuTheoDoiCNS
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkIPInTatCaTrang As LrSystemCore.LrCheckBox
    Friend WithEvents chkTLTenC4 As LrSystemCore.LrCheckBox
    Friend WithEvents chkTLTenC5 As LrSystemCore.LrCheckBox
    Friend WithEvents txtTLTenC4 As System.Windows.Forms.TextBox
    Friend WithEvents txtTLTenC5 As System.Windows.Forms.TextBox
    Friend WithEvents pnTieuDe As System.Windows.Forms.Panel
    Friend WithEvents lblDenNgay As System.Windows.Forms.Label
    Friend WithEvents txtDenNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents lblTuNgay As System.Windows.Forms.Label
    Friend WithEvents txtTuNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents oToolTip As System.Windows.Forms.ToolTip

    Friend WithEvents btnSaoChep As LrSystemCore.ExPanelSplitButton
    Friend WithEvents btnSCSaoChep As System.Windows.Forms.Button
    Friend WithEvents dgvSCNgay As System.Windows.Forms.DataGridView
    Friend WithEvents txtSCDenNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents txtSCTuNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents lblSCDenNgay As System.Windows.Forms.Label
    Friend WithEvents lblSCTuNgay As System.Windows.Forms.Label
    Friend WithEvents dgvcSCChon As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dgvcSCThu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcSCNgay As System.Windows.Forms.DataGridViewTextBoxColumn

    Friend WithEvents txtBoHuyetAp As System.Windows.Forms.TextBox
    Friend WithEvents lblBoHuyetAp As LrSystemCore.uc_DauNhac
    Friend WithEvents lblTLCaoDong As System.Windows.Forms.Label
    Friend WithEvents txtTLCaoDong As LrSystemCore.LrTextNumeric
    Friend WithEvents lblTLCoChu As System.Windows.Forms.Label
    Friend WithEvents txtTLCoChu As LrSystemCore.LrTextNumeric
    Friend WithEvents btnTLLuu As System.Windows.Forms.Button
    Friend WithEvents lblTLCachTren As System.Windows.Forms.Label
    Friend WithEvents txtTLCachTren As LrSystemCore.LrTextNumeric
    Friend WithEvents cboTLMauMach As System.Windows.Forms.ComboBox
    Friend WithEvents lblTLMauMach As System.Windows.Forms.Label
    Friend WithEvents btnLayChiSo As System.Windows.Forms.Button
    Friend WithEvents chkIPInGopMau As LrSystemCore.LrCheckBox
    Friend WithEvents chkTLCanDuoi As LrSystemCore.LrCheckBox
    Friend WithEvents chkTLNgatMach As LrSystemCore.LrCheckBox
    Friend WithEvents tabNhapLieu As System.Windows.Forms.TabControl
    Friend WithEvents tpChiSo As System.Windows.Forms.TabPage
    Friend WithEvents tpChamSoc As System.Windows.Forms.TabPage
    Friend WithEvents txtYThuc As System.Windows.Forms.TextBox
    Friend WithEvents lblYThucDV As System.Windows.Forms.Label
    Friend WithEvents lblYThuc As LrSystemCore.uc_DauNhac
    Friend WithEvents chkGiaoDuc As LrSystemCore.LrCheckBox
    Friend WithEvents chkNoiQuy As LrSystemCore.LrCheckBox
    Friend WithEvents txtCheDoAn As System.Windows.Forms.TextBox
    Friend WithEvents lblCheDoAn As LrSystemCore.uc_DauNhac
    Friend WithEvents chkVeSinh As LrSystemCore.LrCheckBox
    Friend WithEvents chkXetNghiem As LrSystemCore.LrCheckBox
    Friend WithEvents chkBoSung As LrSystemCore.LrCheckBox
    Friend WithEvents chkThuongQuy As LrSystemCore.LrCheckBox
    Friend WithEvents tpTheoDoi As System.Windows.Forms.TabPage
End Class

Partial Class frmPhieuTheoDoiCNS
    Inherits System.Windows.Forms.Form


    Friend WithEvents chkTLHienNgayHTMT As LrSystemCore.LrCheckBox
    Friend WithEvents chkTLInDamCS1 As LrSystemCore.LrCheckBox
    Friend WithEvents txtTLTenThucHienCD As System.Windows.Forms.TextBox
    Friend WithEvents txtTLTenThucHienCLS As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtTLTenThucHienTV As System.Windows.Forms.TextBox
    Friend WithEvents txtTLTenThucHienCS As System.Windows.Forms.TextBox
    Friend WithEvents btnLayQU As System.Windows.Forms.Button
    Friend WithEvents txtcanthiepdd2 As System.Windows.Forms.TextBox
    Friend WithEvents Uc_DauNhac6 As LrSystemCore.uc_DauNhac
    Friend WithEvents txtcanthiepdd1 As System.Windows.Forms.TextBox
    Friend WithEvents Uc_DauNhac7 As LrSystemCore.uc_DauNhac
    Friend WithEvents chkTLDDMoRong2 As LrSystemCore.LrCheckBox
    Friend WithEvents chkTLDDMoRong1 As LrSystemCore.LrCheckBox
    Friend WithEvents txtTLTenCDMoRong2 As System.Windows.Forms.TextBox
    Friend WithEvents txtTLTenCDMoRong1 As System.Windows.Forms.TextBox
    Friend WithEvents chkTLMauCS1CSDangBang As LrSystemCore.LrCheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cboTLMauNhietDo As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cboTLMauHA As System.Windows.Forms.ComboBox
    Friend WithEvents cboTLMauSPO2 As System.Windows.Forms.ComboBox
    Friend WithEvents chkTLAnTabQuyUoc As LrSystemCore.LrCheckBox
    Friend WithEvents chkTLAnTabKBGC As LrSystemCore.LrCheckBox
    Friend WithEvents pnAnQY4 As System.Windows.Forms.Panel
    Friend WithEvents lableCaoCD As System.Windows.Forms.Label
    Friend WithEvents txtTLCaoDongCD As LrSystemCore.LrTextNumeric
    Friend WithEvents chkTLAnQuyUoc As LrSystemCore.LrCheckBox
    Friend WithEvents chkTLInCDTrangIn As LrSystemCore.LrCheckBox
    Friend WithEvents chkTLHienNhomBGCS1 As LrSystemCore.LrCheckBox
    Friend WithEvents chkTLHienCanThiepDDCS1 As LrSystemCore.LrCheckBox
    Friend WithEvents chkHienNhapTruXuat As LrSystemCore.LrCheckBox
    Friend WithEvents chkHienHoTenDD As LrSystemCore.LrCheckBox
    Friend WithEvents chkTLAnMaQuyUoc As LrSystemCore.LrCheckBox
End Class

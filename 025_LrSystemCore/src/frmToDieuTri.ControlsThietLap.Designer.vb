Partial Class frmToDieuTri
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtNhanhToi As System.Windows.Forms.TextBox
    Friend WithEvents lblNhanhToi As System.Windows.Forms.Label
    Friend WithEvents pnNhanhSang As System.Windows.Forms.Panel
    Friend WithEvents pnNhanhTrua As System.Windows.Forms.Panel
    Friend WithEvents pnNhanhChieu As System.Windows.Forms.Panel
    Friend WithEvents pnNhanhThemSua As System.Windows.Forms.Panel
    Friend WithEvents pnNhanhToi As System.Windows.Forms.Panel
    Friend WithEvents btnInChiPhi As LrHelperCore.BtnPrint
    Friend WithEvents lblSauDieuTriSoNgay As LrSystemCore.uc_DauNhac
    Friend WithEvents txtSauDieuTriSoNgay As LrSystemCore.LrTextNumeric
    Friend WithEvents chkFocus As LrSystemCore.LrCheckBox
    Private WithEvents ptbChonLoHan As System.Windows.Forms.PictureBox
    Friend WithEvents chkCachDungChung As LrSystemCore.LrCheckBox
    Private WithEvents ptbLieuDung As System.Windows.Forms.PictureBox
    Friend WithEvents btnNVThongTinKhamKhac As System.Windows.Forms.Button
    Private WithEvents ptbThuocADR As System.Windows.Forms.PictureBox
    Friend WithEvents chkKhoaChiDinh As LrSystemCore.LrCheckBox
    Private WithEvents ptbThongTinThuoc As System.Windows.Forms.PictureBox
    Friend WithEvents btnNVThongTinNguoiNha As System.Windows.Forms.Button
    Friend WithEvents btnNVSuDungThuoc As System.Windows.Forms.Button
    Private WithEvents ptbChuyenNoiLam As System.Windows.Forms.PictureBox
    Private WithEvents ptbThuocTuongTac As System.Windows.Forms.PictureBox
    Private WithEvents ptbKySo As System.Windows.Forms.PictureBox
    Friend WithEvents btnThietLap As LrSystemCore.ExPanelSplitButton
    Friend WithEvents chkTLTimHoatChatDongThoi As LrSystemCore.LrCheckBox
    Friend WithEvents btnXepLichVLTL As System.Windows.Forms.Button
    Friend WithEvents pnMaNVGop As System.Windows.Forms.Panel
    Friend WithEvents pnMaDD As System.Windows.Forms.Panel
    Friend WithEvents lblMaDD As LrSystemCore.uc_DauNhac
    Friend WithEvents txtMaDD As LrSystemCore.LrTextBox
    Private WithEvents ptbNghichDao As System.Windows.Forms.PictureBox
    Friend WithEvents btnNVChonKhoaSua As System.Windows.Forms.Button
    Private WithEvents ptbChonMauBP As System.Windows.Forms.PictureBox
    Private WithEvents ptbChonViTriLayMauBP As System.Windows.Forms.PictureBox
    Friend WithEvents btnXTChuyenDonEvrofen As System.Windows.Forms.Button
    Friend WithEvents btnXTTiepNhanVaoDonEvrofen As System.Windows.Forms.Button
    Friend WithEvents chkTLNgayTDDTTheoNgayYL As LrSystemCore.LrCheckBox
    Friend WithEvents cboTLNguonThuoc As System.Windows.Forms.ComboBox
    Friend WithEvents lblTLNguonThuoc As System.Windows.Forms.Label
    Friend WithEvents chkTLTyLeThuocTheoBenh As LrSystemCore.LrCheckBox
    Friend WithEvents chkTLBacSyTheoKhoa As LrSystemCore.LrCheckBox
    Friend WithEvents btnNVSuaThe As System.Windows.Forms.Button
    Friend WithEvents lblSoThang As LrSystemCore.uc_DauNhac
    Friend WithEvents txtSoThang As LrSystemCore.LrTextNumeric
    Friend WithEvents chkSCCN As LrSystemCore.LrCheckBox
    Friend WithEvents chkSCT7 As LrSystemCore.LrCheckBox
    Friend WithEvents btnPhieuThuPhanUngThuoc As System.Windows.Forms.Button

End Class

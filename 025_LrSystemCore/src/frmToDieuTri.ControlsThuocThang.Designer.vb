Imports LrDllSupport.Common
Imports LrEnums.enuToDieuTri
Imports LrHelperCore
Imports LrHelperCore.DanhMucHelper
Imports LrHelpersRaVien
Imports LrQuyen
Imports LrSystemCore.ExControls
Imports LrSystemCore.LrExFormCore

Partial Class frmToDieuTri
    Inherits Form

    Private WithEvents ptbQuariMexSuDung As PictureBox
    Friend WithEvents btnXTDoThiLuc As Button
    Friend WithEvents chkIsCon As LrCheckBox
    Friend WithEvents btnPhieuTheoDoiLM As Button
    Friend WithEvents cboQuariMex As LrComboBox
    Private WithEvents ptbGopGhiChu As PictureBox
    Friend WithEvents txtNhanhMaKhoan As LrTextBox
    Friend WithEvents lblNhanhMaKhoan As Label
    Friend WithEvents chkCoDuongDung As LrCheckBox
    Friend WithEvents btnNVXuatGoiDinhMuc As Button
    Friend WithEvents btnNVXuatGoiDichVuPD As Button
    Friend WithEvents btnNVXuatGoiThuocPD As Button
    Friend WithEvents btnNVKhoaMoYLenh As Button
    Private WithEvents ptbDieuChinhPhuThu As PictureBox
    Friend WithEvents chkSaoChepAnhLuocDo As LrCheckBox
    Friend WithEvents pnThuocThang As Panel
    Friend WithEvents lblthangso As Label
    Friend WithEvents txtthangso As TextBox
    Friend WithEvents lbltnthang As Label
    Friend WithEvents txttnthang As uc_NgayGio
    Friend WithEvents lbldnthang As Label
    Friend WithEvents txtdnthang As uc_NgayGio
    Friend WithEvents btnTLDichVuBoQuaGC As Button
    Friend WithEvents cbomadieutri As ComboBox
    Friend WithEvents ptbThuocDieuTriVetThuongTaiPhat As PictureBox
    Friend WithEvents btnXTGiaiDoanBenh As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblKhoaChiDinh As Label
    Friend WithEvents txtloidan As TextBox
    Friend WithEvents lblLoiDanBacSy As Label
    Friend WithEvents chkKhongYLKhac As LrCheckBox
    Friend WithEvents cmnKeThuocKemTheo As ContextMenuStrip
    Friend WithEvents mnuThuocKemTheoNoi As ToolStripMenuItem
    Friend WithEvents mnuThuocKemTheoNgoai As ToolStripMenuItem
    Friend WithEvents chkTrongNgay As LrCheckBox
    Friend WithEvents txtSCSoPhut As LrTextNumeric
    Friend WithEvents btnPhieuTheoDoiHT As Button
    Friend WithEvents cboQuariMexSC As LrComboBox
    Friend WithEvents btnNVXuatGoiDieuChinh As Button
    Private WithEvents ptbChonQuariMex As PictureBox
    Friend WithEvents btnPhieuLinh As Button
    Friend WithEvents btnInPhieuLinh As BtnPrint
    Friend WithEvents dgvInPL As LrDataGridView
    Friend WithEvents btnThietLapPL As Button
    Friend WithEvents chkPLInSoThang As LrCheckBox
    Friend WithEvents chkPLInKhiDuyet As LrCheckBox
    Friend WithEvents btnKedon As Button
    Friend WithEvents txtsongay As LrTextNumeric
    Friend WithEvents btnInTongHop As BtnPrint
End Class

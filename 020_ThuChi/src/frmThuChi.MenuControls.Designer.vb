Partial Class frmThuChi
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
    Friend WithEvents mnuChonTatCaChenh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChonTatCaDC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuChonTatCaThuoBH As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChonTatCaNgoaiBH As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuNhomHienTai As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChonTatCaGrp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBoChonTatCaGrp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDaoNguocChonGrp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuChonTatCaTienBNGrp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChonTatCaChenhGrp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChonTatCaTienDCGrp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuChonTatCaThuocBHGrp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChonTatCaNgoaiBHGrp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGopNhom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKhongNhom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTheoKhoan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTheoPhieu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTheoNgay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dtgCpChuaThu As System.Windows.Forms.DataGridView
    Friend WithEvents pnlDortalorPhieu As System.Windows.Forms.Panel
    Friend WithEvents pnlTien As System.Windows.Forms.Panel
    Friend WithEvents txtTienBangSo As LrSystemCore.ExTextComboBox
    Friend WithEvents lblSoTien As System.Windows.Forms.Label
    Private WithEvents fpnChkCp As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents chkSauThanhToan As LrSystemCore.LrCheckBox
    Friend WithEvents chkGomDcTong As LrSystemCore.LrCheckBox
    Friend WithEvents fpnLine1Cp As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblSoPhieu As System.Windows.Forms.Label
    Friend WithEvents txtSoPhieu As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtQuyen As LrSystemCore.ExTextComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtSoHoaDon As System.Windows.Forms.TextBox
    Friend WithEvents fpnLine2Cp As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblNgayLap As System.Windows.Forms.Label
    Friend WithEvents uctNgayLap As LrSystemCore.uc_NgayGio
    Friend WithEvents chkNgoaiGio As LrSystemCore.LrCheckBox
    Friend WithEvents fpnLine3Cp As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblKhoa As System.Windows.Forms.Label
    Friend WithEvents txtKhoa As LrSystemCore.ExTextComboBox
    Friend WithEvents lblPhong As System.Windows.Forms.Label
    Friend WithEvents txtPhong As LrSystemCore.ExTextComboBox
    Friend WithEvents fpnLine4Cp As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblDangTC As System.Windows.Forms.Label
    Friend WithEvents txtDangTC As LrSystemCore.ExTextComboBox
    Friend WithEvents lblHinhThucTT As System.Windows.Forms.Label
#End Region
End Class

Imports LrSystemCore

Partial Class frmTraLaiThuocVatTu
    Inherits System.Windows.Forms.Form

    Friend WithEvents dtgDaDuyet As System.Windows.Forms.DataGridView
    Friend WithEvents grgDSChuaDuyet As GridGrouper
    Friend WithEvents txtKhoaTraLai As LrTextBox
    Friend WithEvents grgDSDaDuyet As GridGrouper
    Friend WithEvents txtDenNgay As uc_NgayGio
    Friend WithEvents txtTuNgay As uc_NgayGio
    Friend WithEvents grsDSPhieu As GridSearch
    Friend WithEvents ucdatengayduyet As uc_NgayGio
    Friend WithEvents btnHuyDuyet As System.Windows.Forms.Button
    Friend WithEvents labngayduyet As System.Windows.Forms.Label
    Friend WithEvents btnDuyetTraLai As System.Windows.Forms.Button
    Friend WithEvents btnxoadongs As System.Windows.Forms.PictureBox
    Friend WithEvents ttInfo As System.Windows.Forms.ToolTip
    Friend WithEvents chkSuaDongThoiThem As System.Windows.Forms.CheckBox
    Friend WithEvents txtNguoiNhan As LrTextBox
    Friend WithEvents lblTongTien As Label
    Friend WithEvents chkInNgayKhiDuyet As CheckBox
    Friend WithEvents lblTitleAiKham As Label
    Friend WithEvents mnuTuyChonTraLai As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuTraHetNhomDangChon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents grschitiet As GridSearch
    Friend WithEvents matralai As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sophieu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ngay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents alydo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents extbtnLocDS As ExPanelSplitButton
    Friend WithEvents panbtnduyet1 As System.Windows.Forms.Panel
    Friend WithEvents panbtn2 As System.Windows.Forms.Panel
    Friend WithEvents panbtn1 As System.Windows.Forms.Panel
    Friend WithEvents pancuongphieu As System.Windows.Forms.Panel
    Friend WithEvents pantralaictbottom As System.Windows.Forms.Panel
    Friend WithEvents picKySo As PictureBox
    Friend WithEvents bmakcb As DataGridViewTextBoxColumn
    Friend WithEvents bmatralai As DataGridViewTextBoxColumn
    Friend WithEvents bsophieu As DataGridViewTextBoxColumn
    Friend WithEvents bngay As DataGridViewTextBoxColumn
    Friend WithEvents atenkk As DataGridViewTextBoxColumn
    Friend WithEvents lydo As DataGridViewTextBoxColumn
    Friend WithEvents hoten As DataGridViewTextBoxColumn
    Friend WithEvents cmakcb As DataGridViewTextBoxColumn
    Friend WithEvents cmatralai As DataGridViewTextBoxColumn
    Friend WithEvents csophieu As DataGridViewTextBoxColumn
    Friend WithEvents cngay As DataGridViewTextBoxColumn
    Friend WithEvents ctenkk As DataGridViewTextBoxColumn
    Friend WithEvents ghichuduyet As DataGridViewTextBoxColumn
    Friend WithEvents ngayduyet As DataGridViewTextBoxColumn
    Friend WithEvents ahoten As DataGridViewTextBoxColumn
    Friend WithEvents btnsetup As CommonComponents.ExPanelSplitButton
    Friend WithEvents lblsualoimatkhoa As LinkLabel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents palky As Panel
    Friend WithEvents rdodaky As RadioButton
End Class

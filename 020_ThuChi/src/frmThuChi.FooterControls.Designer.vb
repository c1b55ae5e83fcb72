Imports LrHelperCore
Partial Class frmThuChi
    Inherits System.Windows.Forms.Form


    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents fpnButons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnThoat As LrSystemCore.SplitButton
    Friend WithEvents btnXoa As LrSystemCore.SplitButton
    Friend WithEvents btnLuu As LrSystemCore.ExPanelSplitButton
    Friend WithEvents btnSua As LrSystemCore.SplitButton
    Friend WithEvents pnlLine2Header As System.Windows.Forms.Panel
    Friend WithEvents lblTongChiPhi As System.Windows.Forms.Label
    Friend WithEvents txtTongChiPhi As System.Windows.Forms.TextBox
    Friend WithEvents fpnTienBN As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents txtTienDaNop As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTienPhaiNop As System.Windows.Forms.TextBox
    Friend WithEvents lbPhaiNopThem As System.Windows.Forms.Label
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grgDsPhieu As LrSystemCore.GridGrouper
    Friend WithEvents grgChiTiet As LrSystemCore.GridGrouper
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pnlLine1Header As System.Windows.Forms.Panel
    Friend WithEvents pnlThongTin As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblTongPhieu As System.Windows.Forms.Label
    Friend WithEvents txtTongPhieu As System.Windows.Forms.TextBox
    Friend WithEvents lblTongTienNv As System.Windows.Forms.Label
    Friend WithEvents txtTongTien As System.Windows.Forms.TextBox
    Friend WithEvents btnThem As LrSystemCore.SplitButton
    Friend WithEvents btnInPhieu As LrHelperCore.BtnPrint
    Friend WithEvents btnInChiPhi As LrHelperCore.BtnPrint
    Friend WithEvents btnInHoaDon As LrHelperCore.BtnPrint
    Friend WithEvents fpnView As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents rbbLapPhieu As System.Windows.Forms.RadioButton
    Friend WithEvents rbbXemPhieu As System.Windows.Forms.RadioButton
    Friend WithEvents rbbXemCpChuaThu As System.Windows.Forms.RadioButton
    Friend WithEvents mtvContent As LrSystemCore.MultiView
    Friend WithEvents mtpPhieuThu As LrSystemCore.MultiPanePage
    Friend WithEvents dtgDsPhieu As System.Windows.Forms.DataGridView
    Friend WithEvents mtpChiPhi As LrSystemCore.MultiPanePage
    Friend WithEvents lblNhanVien As System.Windows.Forms.Label
    Friend WithEvents txtTenNhanVien As System.Windows.Forms.TextBox
    Friend WithEvents pnlTimPhieu As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblTimPhieu As System.Windows.Forms.Label
    Friend WithEvents grsTimPhieu As LrSystemCore.GridSearch
    Friend WithEvents btnLoc As System.Windows.Forms.Button
    Friend WithEvents txtTongPhaiNop As System.Windows.Forms.TextBox
    Friend WithEvents lbBnPhaiNop As System.Windows.Forms.Label
    Friend WithEvents cmsAction As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuChonTatCa As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBoChonTatCa As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDaoNguocChon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuChonTatCaTienBN As System.Windows.Forms.ToolStripMenuItem

End Class

Partial Class frmThanhToan
    Inherits System.Windows.Forms.Form

    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents fpnButons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnThoat As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents fpnThanhToan As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblAiThanhToan As System.Windows.Forms.LinkLabel
    Friend WithEvents uctHanhChinh As LrHelperCore.uc_HanhChinh_TT
    Friend WithEvents uctHanhChinhkp As LrHelperCore.uc_HanhChinh
    Friend WithEvents dtgChiPhi As System.Windows.Forms.DataGridView
    Friend WithEvents fpnTienBN As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pnlHanhChinh As System.Windows.Forms.Panel
    Friend WithEvents uctNgayTt As LrSystemCore.uc_NgayGio
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents fpnExButton As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnLoc As System.Windows.Forms.Button
    Friend WithEvents btnSuaThe As System.Windows.Forms.Button
    Friend WithEvents fpnExButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnShowMore As System.Windows.Forms.Button
    Friend WithEvents btnSuaNgayTT As System.Windows.Forms.Button
    Friend WithEvents pnlLine As System.Windows.Forms.Panel
    Friend WithEvents lblChiPhiPhatSinh As System.Windows.Forms.Label
    Friend WithEvents fpnSoPhieu As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents grsTimChiTiet As LrSystemCore.GridSearch
    Friend WithEvents lblTimChiPhi As System.Windows.Forms.Label
    Friend WithEvents btnThanhToan As LrHelperCore.BtnThanhToan
    Friend WithEvents btnInChiPhi As LrHelperCore.BtnPrint
    Friend WithEvents btnKhoaSo As System.Windows.Forms.Button
    Friend WithEvents txtSoPhieu As LrSystemCore.ExTextComboBox
    Friend WithEvents lblSoPhieu As System.Windows.Forms.Label
    Friend WithEvents grgChiPhi As LrSystemCore.GridGrouper
    Friend WithEvents pnlKiemTra As System.Windows.Forms.Panel
    Friend WithEvents btnKiemTra As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents uctNgayRv As LrSystemCore.uc_NgayGio
    Friend WithEvents fpnLine1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlBlankLine1 As System.Windows.Forms.Panel
    Friend WithEvents fpnTienTru As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents fpnTamThu As System.Windows.Forms.FlowLayoutPanel

End Class

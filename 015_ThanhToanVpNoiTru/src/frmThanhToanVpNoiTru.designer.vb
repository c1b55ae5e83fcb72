<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmThanhToanVpNoiTru
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents fpnButons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnThoat As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents btnChay As LrSystemCore.ExPanelSplitButton
    Friend WithEvents dtgDanhSachBN As System.Windows.Forms.DataGridView
    Friend WithEvents grgNhom As LrSystemCore.GridGrouper
    Friend WithEvents expCheck As LrSystemCore.GridMultiCheckProvider
    Friend WithEvents btnNap As System.Windows.Forms.Button
    Friend WithEvents fpnExButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents grsTimChiTiet As LrSystemCore.GridSearch
    Friend WithEvents lblTim As System.Windows.Forms.Label
    Friend WithEvents btnExcel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents mtsKhoa As LrSystemCore.MultiSelect
    Friend WithEvents cbxDanhSach As LrSystemCore.ExTextComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents uctTuNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents uctDenNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents fpnNap As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents lblAiLam As System.Windows.Forms.LinkLabel
    Friend WithEvents btnXoaCLS As System.Windows.Forms.Button
    Friend WithEvents btnDuyetLamCLS As LrSystemCore.ExPanelSplitButton
    Friend WithEvents chkTdKetThucKB As System.Windows.Forms.CheckBox
    Friend WithEvents pnlKetThucKb As System.Windows.Forms.Panel
    Friend WithEvents rbbNgayRvNgayDk As System.Windows.Forms.RadioButton
    Friend WithEvents rbbNgayRvHienTai As System.Windows.Forms.RadioButton
    Friend WithEvents rbbNgayRvNhap As System.Windows.Forms.RadioButton
    Friend WithEvents uctNgayKtKham As LrSystemCore.uc_NgayGio
    Friend WithEvents chkSuaNgayTt As System.Windows.Forms.CheckBox
    Friend WithEvents pnlSuaNgayTt As System.Windows.Forms.Panel
    Friend WithEvents uctNgayTt As LrSystemCore.uc_NgayGio
    Friend WithEvents rbbNgayTtNhap As System.Windows.Forms.RadioButton
    Friend WithEvents rbbNgayTtTheoNgayRv As System.Windows.Forms.RadioButton
    Friend WithEvents cmsAction As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuChonTatCa As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBoChonTatCa As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDaKetThucKB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChuaKetThucKB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uctNgayDkGioRv As LrSystemCore.uc_NgayGio
    Friend WithEvents chkSuaNgayDuyetCLS As System.Windows.Forms.CheckBox
    Friend WithEvents uctGioDuyetCLS As LrSystemCore.uc_NgayGio
    Friend WithEvents uctNgayDuyetCLS As LrSystemCore.uc_NgayGio
    Friend WithEvents rbbDuyetTheoNgayDk As System.Windows.Forms.RadioButton
    Friend WithEvents rbbNgayDuyetNhap As System.Windows.Forms.RadioButton
    Friend WithEvents chkSuaNvDuyetCLS As System.Windows.Forms.CheckBox
    Friend WithEvents pnlNgayDuyetCLS As System.Windows.Forms.Panel
    Friend WithEvents pnlNvDuyetCLS As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtNhanVien As LrSystemCore.ExTextComboBox
    Friend WithEvents chkBatBuocKham As System.Windows.Forms.CheckBox
    Friend WithEvents btnXoaBenhNhan As System.Windows.Forms.Button
    Friend WithEvents fpnInfo As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblSoLuong As System.Windows.Forms.Label
    Friend WithEvents fpnExecState As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblDuKien As System.Windows.Forms.Label
    Friend WithEvents lblDaQua As System.Windows.Forms.Label
    Friend WithEvents lblBatDau As System.Windows.Forms.Label
    Friend WithEvents lblHoanThanh As System.Windows.Forms.Label
    Friend WithEvents mtsTrangThai As LrSystemCore.MultiSelect
    Friend WithEvents lblTrangThai As System.Windows.Forms.Label
    Friend WithEvents rbbNgayRvNgayBnMax As System.Windows.Forms.RadioButton
    Friend WithEvents mtsPhong As LrSystemCore.MultiSelect
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents mtsDoiTuong As LrSystemCore.MultiSelect
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents dtcChon As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dtcMaKCB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcHoTen As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcNgaySinh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcNgayDK As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcDoiTuong As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTongChiPhi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcDaRaVien As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dtcNgayRV As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcKhoaRv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcDaNhapVien As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dtcDaThuHet As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dtcDaXongCLS As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dtcXongPTTT As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dtcTrangThai As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcPhongCoCLSChuaLam As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcXemCLS As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents pnlNap As System.Windows.Forms.Panel
    Friend WithEvents lblMore As System.Windows.Forms.LinkLabel
    Friend WithEvents mtsNoiLamViec As LrSystemCore.MultiSelect
    Friend WithEvents lblNoiLamViec As System.Windows.Forms.Label
    Friend WithEvents rtxtMaKCB As System.Windows.Forms.RichTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label

    Private oGrReadOnlyBkColor As System.Drawing.Color
    Private oGrReadOnlySelColor As System.Drawing.Color
    Private oGrActivedBkColor As System.Drawing.Color
    Private oGrActivedSelColor As System.Drawing.Color
    Protected Friend _flgIgnore As Boolean
    Protected Friend _flgShowMore As Boolean
    Protected Friend _bgDoWork As System.ComponentModel.BackgroundWorker
    Protected Friend _tbDmKhoa As System.Data.DataTable
    Protected Friend _tbDmNhanVien As System.Data.DataTable
    Protected Friend _lblBorderRight As System.Windows.Forms.Control
    Protected Friend _AccessFlag As LrHelperCore.AccessFlags
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTongHopThuChiKhac
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnInPhieu As LrHelperCore.BtnPrint
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents spContent As System.Windows.Forms.SplitContainer
    Friend WithEvents fpnTuNgayDenNgay As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents fpnLine As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents stpDieuKien As LrSystemCore.SplitTableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTuNgay As System.Windows.Forms.Label
    Friend WithEvents uctTuNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents lblDenNgay As System.Windows.Forms.Label
    Friend WithEvents uctDenNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents fpnTim As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents grsTimChiTiet As LrSystemCore.GridSearch
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents grgDsPhieu As LrSystemCore.GridGrouper
    Friend WithEvents mtsLyDoTK As LrSystemCore.MultiSelect
    Friend WithEvents mtsNhanVien As LrSystemCore.MultiSelect
    Friend WithEvents fpnLoaiPhieu As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents cmsGopNhom As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuGopNhom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKhongNhom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNhomNhanVien As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNhomNgayLap As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExcel As System.Windows.Forms.Button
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
    Friend WithEvents dtgDsPhieu As System.Windows.Forms.DataGridView
    Friend WithEvents fpnSoTien As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblThuNhaThuoc As System.Windows.Forms.Label
    Friend WithEvents lblTongThu As System.Windows.Forms.Label
    Friend WithEvents lblChiKhac As System.Windows.Forms.Label
    Friend WithEvents lblNopQuy As System.Windows.Forms.Label
    Friend WithEvents txtThuNhaThuoc As System.Windows.Forms.TextBox
    Friend WithEvents txtNopQuy As System.Windows.Forms.TextBox
    Friend WithEvents txtChiKhac As System.Windows.Forms.TextBox
    Friend WithEvents txtThuKhac As System.Windows.Forms.TextBox
    Friend WithEvents pnlTimPhieu As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnKhoaSo As System.Windows.Forms.Button
    Friend WithEvents object_c335b2d8_c7dc_4cd0_b449_5bd5809bc6fe As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents object_2ece482c_9923_428f_b83b_3014bb53fee3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_2912fcb6_9e9a_4e8b_a7a9_ad40ef3effe5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mtsQuyen As LrSystemCore.MultiSelect
    Friend WithEvents object_09441499_1f77_4fda_9076_c768f506a9c2 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents object_ab374190_7bcc_45b0_b23a_248d2ffda2b1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_5ae10d0a_be4b_47d3_8979_a5531071f19b As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_77781069_e15b_4eb8_b42c_0f24245c85e8 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents object_ffba23c2_3e82_47dc_ba30_9256074d389a As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_640dfe26_3a30_4013_8b1d_74cce6ff3313 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fpnHinhThucTT As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblHinhThucTT As System.Windows.Forms.Label
    Friend WithEvents mtsHinhThucTT As LrSystemCore.MultiSelect
    Friend WithEvents fpnNgoaiGio As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblNgoaiGio As System.Windows.Forms.Label
    Friend WithEvents mtsNgoaiGio As LrSystemCore.MultiSelect
    Friend WithEvents object_659e4e30_084d_4ca7_8071_2611a9d6407a As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents object_92e359a2_a606_41a3_be30_65b9f9e5bbd2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_1147c923_baae_49fe_8d83_fd4779311fb7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_cf311ae6_4b4c_4795_8091_ad28856dfbfb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fpnMore As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents object_588b535b_8748_44a4_ae64_3ffa74db5155 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents object_c94ae59c_a237_4249_8bba_a1ee774ec262 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_8008f5e7_1de7_43b4_b2b9_0ee6b1780fa3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_84b0b3d6_a942_412d_8592_51a8f2542f20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblMore As System.Windows.Forms.LinkLabel
    Friend WithEvents object_14020193_cef0_4ff4_989b_44284b39b91a As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents object_90fcb2be_9b7c_4c1e_aeb5_20fa85688613 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_a52ad112_44f9_4538_baa6_9a0f2c09e367 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_2e0a5a47_c585_4993_b9a7_737ae43b56c3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn2 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_6119ea7e_5fa0_4e97_8c7a_67f6e7786a9a As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents object_6c9dbe2e_9376_4520_a487_28485f569de5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_1205306e_00ac_43f2_9769_bc5418c659dc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_8575cb92_dbd1_4d4f_97eb_cd8e8dcd5e63 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblLoaiPhieu As System.Windows.Forms.Label
    Friend WithEvents mtsLoaiPhieu As LrSystemCore.MultiSelect
    Friend WithEvents txtThuBanHang As System.Windows.Forms.TextBox
    Friend WithEvents lblThuBanHang As System.Windows.Forms.Label
    Friend WithEvents txtChiNhaThuoc As System.Windows.Forms.TextBox
    Friend WithEvents lblChiNhaThuoc As System.Windows.Forms.Label
    Friend WithEvents mtvView As LrSystemCore.MultiView
    Friend WithEvents mtpTongHopTC As LrSystemCore.MultiPanePage
    Friend WithEvents pnlChonView As System.Windows.Forms.Panel
    Friend WithEvents rbbDanhSachKhoaCa As System.Windows.Forms.RadioButton
    Friend WithEvents rbbTongHopTC As System.Windows.Forms.RadioButton
    Friend WithEvents MultiPanePage1 As LrSystemCore.MultiPanePage
    Friend WithEvents mtpDanhSachKhoaCa As LrSystemCore.MultiPanePage
    Friend WithEvents btnKhoaCa As LrSystemCore.SplitButton
    Friend WithEvents fpnLineKh As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblTuNgayKh As System.Windows.Forms.Label
    Friend WithEvents uctTuNgayKh As LrSystemCore.uc_NgayGio
    Friend WithEvents lblDenNgayKh As System.Windows.Forms.Label
    Friend WithEvents uctDenNgayKh As LrSystemCore.uc_NgayGio
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblNhanVienKh As System.Windows.Forms.Label
    Friend WithEvents mtsNhanVienKh As LrSystemCore.MultiSelect
    Friend WithEvents dtgDsCaDaKhoa As System.Windows.Forms.DataGridView
    Friend WithEvents expCheck As LrSystemCore.GridMultiCheckProvider
    Friend WithEvents fpnKhoaCa As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblKhoaCa As System.Windows.Forms.Label
    Friend WithEvents mtsKhoaCa As LrSystemCore.MultiSelect
    Friend WithEvents txtTamThuNhaThuoc As System.Windows.Forms.TextBox
    Friend WithEvents lblTamThuNhaThuoc As System.Windows.Forms.Label
    Friend WithEvents fpnSoTienEx As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnNopQuyOptions As LrSystemCore.SplitButton
    Friend WithEvents cmsNopQuy As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuTienNopQuy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTienDoanhThu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dtcNhanVienKh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcCaDaKhoa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcKySo As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents dtcChon As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dtcSoTT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcMaKCB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcKhachHang As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcNgayLap As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcSoPhieu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcSoHoaDon As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcThuNhaThuoc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcThuKhac As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTienThuKTM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTienThuTM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcChiKhac As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcThuBanHang As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcChiNhaThuoc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTamThuNhaThuoc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcNguoiLap As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcLyDoThongKe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcGhiChu As System.Windows.Forms.DataGridViewTextBoxColumn

#Region "Declare"

    Protected _oTuNgay As Date
    Protected _oDenNgay As Date
    Protected _lblDsBorderRight, _lblDsBorderRightKh As Control

#End Region

End Class

Partial Class frmTraTonVeKho
    Inherits System.Windows.Forms.Form

    Friend WithEvents panDS As System.Windows.Forms.Panel
    Friend WithEvents panDSPhieu As System.Windows.Forms.Panel
    Friend WithEvents grsDanhSach As LrSystemCore.GridSearch
    Friend WithEvents dgvDSPhieu As System.Windows.Forms.DataGridView
    Friend WithEvents panngay As System.Windows.Forms.Panel
    Friend WithEvents ucdateTuNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents ucdateDenNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents labDSDenNgay As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnLamTuoiDS As System.Windows.Forms.Button
    Friend WithEvents labDSNgay As System.Windows.Forms.Label
    Friend WithEvents pan_BTNChung As System.Windows.Forms.Panel
    Friend WithEvents pan_btn As System.Windows.Forms.Panel
    Friend WithEvents btnDuyetCap As System.Windows.Forms.Button
    Friend WithEvents btnInDonThuoc As LrHelperCore.BtnPrint
    Friend WithEvents btnThoat As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnTaoPhieu As System.Windows.Forms.Button
    Friend WithEvents panmain As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dgvChiTietDonThuoc As System.Windows.Forms.DataGridView
    Friend WithEvents dgvDSDonThuoc As System.Windows.Forms.DataGridView
    Friend WithEvents labTDChanBenh As System.Windows.Forms.Label
    Friend WithEvents expchonphieu As LrSystemCore.GridMultiCheckProvider
    Friend WithEvents grgDSDonThuoc As LrSystemCore.GridGrouper
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ucmultikhoxuat As LrSystemCore.uc_ChonNhieuGiaTri
    Friend WithEvents labDtrDSPhieu As System.Windows.Forms.Label
    Friend WithEvents DataGridViewTextBoxColumn18 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn19 As DataGridViewTextBoxColumn
    Friend WithEvents dgvcChiTietmahh As DataGridViewTextBoxColumn
    Friend WithEvents dgvcChiTietmaview As DataGridViewTextBoxColumn
    Friend WithEvents dgvcChiTiettenhh As DataGridViewTextBoxColumn
    Friend WithEvents dgvcChiTiettendonvitinh As DataGridViewTextBoxColumn
    Friend WithEvents dgvcChiTietsoluong As DataGridViewTextBoxColumn
    Friend WithEvents dgvcChiTietdongia As DataGridViewTextBoxColumn
    Friend WithEvents dgvcChiTietthanhtien As DataGridViewTextBoxColumn
    Friend WithEvents dgvcChiTietmakk As DataGridViewTextBoxColumn
    Friend WithEvents dgvcChiTiettenkk As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn20 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn21 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn22 As DataGridViewTextBoxColumn
    Friend WithEvents ttThongTin As ToolTip
    Friend WithEvents panTongTien As Panel
    Friend WithEvents labTongLuong As Label
    Friend WithEvents labTongLuongct As Label
    Friend WithEvents labVachNgan1 As Label
    Friend WithEvents labTongTien As Label
    Friend WithEvents labTongTienct As Label
    Friend WithEvents dgvcDonThuocchon As DataGridViewCheckBoxColumn

    ''' <summary>
    ''' Builds the screen: the slip list (dates, stores, refresh) on the left; the prescriptions of the selected
    ''' or new return above its merged lines on the right; the buttons at the bottom.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ttThongTin = New ToolTip(Me.components)
        Me.expchonphieu = New LrSystemCore.GridMultiCheckProvider(Me.components)
        Me.grgDSDonThuoc = New LrSystemCore.GridGrouper(Me.components)
        Me.panDS = New Panel With {.Dock = DockStyle.Left, .Width = 360}
        Me.panngay = New Panel With {.Dock = DockStyle.Top, .Height = 88}
        Me.labDSNgay = New Label With {.Text = "Từ ngày", .Location = New Point(4, 8), .AutoSize = True}
        Me.ucdateTuNgay = New LrSystemCore.uc_NgayGio With {.Location = New Point(64, 4), .Width = 130}
        Me.labDSDenNgay = New Label With {.Text = "Đến ngày", .Location = New Point(4, 36), .AutoSize = True}
        Me.ucdateDenNgay = New LrSystemCore.uc_NgayGio With {.Location = New Point(64, 32), .Width = 130}
        Me.Label1 = New Label With {.Text = "Kho", .Location = New Point(4, 64), .AutoSize = True}
        Me.ucmultikhoxuat = New LrSystemCore.uc_ChonNhieuGiaTri With {.Location = New Point(64, 60), .Width = 200}
        Me.btnLamTuoiDS = New Button With {.Text = "Làm tươi", .Location = New Point(272, 58), .Width = 80}
        Me.panngay.Controls.AddRange(New Control() {Me.labDSNgay, Me.ucdateTuNgay, Me.labDSDenNgay, Me.ucdateDenNgay, Me.Label1, Me.ucmultikhoxuat, Me.btnLamTuoiDS})
        Me.grsDanhSach = New LrSystemCore.GridSearch With {.Dock = DockStyle.Top}
        Me.labDtrDSPhieu = New Label With {.Text = "Danh sách phiếu trả", .Dock = DockStyle.Top, .Height = 20}
        Me.panDSPhieu = New Panel With {.Dock = DockStyle.Fill}
        Me.dgvDSPhieu = NewGrid()
        Me.dgvcDSmatratonvekho = Cot("matratonvekho", "Mã", False)
        Me.dgvcDSsophieu = Cot("sophieu", "Số phiếu")
        Me.dgvcSDPngay = Cot("ngay", "Ngày")
        Me.dgvcSDPngay.DefaultCellStyle.Format = "dd/MM/yyyy HH:mm"
        Me.dgvcDSmakk = Cot("makk", "Mã kho", False)
        Me.dgvcDStenkknhap = Cot("tenkknhap", "Kho nhập")
        Me.dgvcDSghichu = Cot("ghichu", "Ghi chú")
        Me.dgvcDSmanxnhap = Cot("manxnhap", "Mã phiếu nhập", False)
        Me.dgvDSPhieu.Columns.AddRange(New DataGridViewColumn() {Me.dgvcDSmatratonvekho, Me.dgvcDSsophieu, Me.dgvcSDPngay, Me.dgvcDSmakk, Me.dgvcDStenkknhap, Me.dgvcDSghichu, Me.dgvcDSmanxnhap})
        Me.grsDanhSach.DataGridView = Me.dgvDSPhieu
        Me.panDSPhieu.Controls.Add(Me.dgvDSPhieu)
        Me.panDS.Controls.AddRange(New Control() {Me.panDSPhieu, Me.labDtrDSPhieu, Me.grsDanhSach, Me.panngay})

        Me.panmain = New Panel With {.Dock = DockStyle.Fill}
        Me.Label2 = New Label With {.Text = "Đơn thuốc", .Dock = DockStyle.Top, .Height = 20}
        Me.dgvDSDonThuoc = NewGrid()
        Me.dgvDSDonThuoc.Dock = DockStyle.Top
        Me.dgvDSDonThuoc.Height = 220
        Me.dgvDSDonThuoc.ReadOnly = False
        Me.dgvcDonThuocchon = New DataGridViewCheckBoxColumn With {.Name = "dgvcDonThuocchon", .DataPropertyName = "chon", .HeaderText = "", .Width = 30}
        Me.dgvcDonThuocmadonthuofc = Cot("madonthuoc", "Mã đơn", False)
        Me.dgvcDonThuocsophieu = Cot("sophieu", "Số phiếu")
        Me.dgvcDonThuocngay = Cot("ngay", "Ngày")
        Me.dgvcDonThuocKhoaKe = Cot("tenkhoa", "Khoa kê")
        Me.dgvcDonThuocphongkham = Cot("tenphong", "Phòng khám")
        Me.dgvcDonThuocnhanvien = Cot("tennv", "Nhân viên")
        Me.dgvcDonThuocngayduyet = Cot("ngayduyet", "Ngày duyệt")
        Me.dgvDSDonThuoc.Columns.AddRange(New DataGridViewColumn() {Me.dgvcDonThuocchon, Me.dgvcDonThuocmadonthuofc, Me.dgvcDonThuocsophieu, Me.dgvcDonThuocngay, Me.dgvcDonThuocKhoaKe, Me.dgvcDonThuocphongkham, Me.dgvcDonThuocnhanvien, Me.dgvcDonThuocngayduyet})
        Me.Label3 = New Label With {.Text = "Chi tiết", .Dock = DockStyle.Top, .Height = 20}
        Me.dgvChiTietDonThuoc = NewGrid()
        Me.dgvcChiTietmahh = Cot("mahh", "Mã hàng", False)
        Me.dgvcChiTietmaview = Cot("maview", "Mã số")
        Me.dgvcChiTiettenhh = Cot("tenhh", "Tên thuốc, vật tư")
        Me.dgvcChiTiettendonvitinh = Cot("tendonvitinh", "ĐVT")
        Me.dgvcChiTietsoluong = Cot("soluong", "Số lượng")
        Me.dgvcChiTietdongia = Cot("dongia", "Đơn giá")
        Me.dgvcChiTietthanhtien = Cot("thanhtien", "Thành tiền")
        Me.dgvcChiTietmakk = Cot("makk", "Mã kho", False)
        Me.dgvcChiTiettenkk = Cot("tenkk", "Kho")
        Me.dgvChiTietDonThuoc.Columns.AddRange(New DataGridViewColumn() {Me.dgvcChiTietmahh, Me.dgvcChiTietmaview, Me.dgvcChiTiettenhh, Me.dgvcChiTiettendonvitinh, Me.dgvcChiTietsoluong, Me.dgvcChiTietdongia, Me.dgvcChiTietthanhtien, Me.dgvcChiTietmakk, Me.dgvcChiTiettenkk})
        Me.panTongTien = New Panel With {.Dock = DockStyle.Bottom, .Height = 24}
        Me.labTongLuong = New Label With {.Text = "Tổng lượng:", .Location = New Point(4, 4), .AutoSize = True}
        Me.labTongLuongct = New Label With {.Text = "0", .Location = New Point(90, 4), .AutoSize = True}
        Me.labVachNgan1 = New Label With {.Text = "|", .Location = New Point(200, 4), .AutoSize = True}
        Me.labTongTien = New Label With {.Text = "Tổng tiền:", .Location = New Point(220, 4), .AutoSize = True}
        Me.labTongTienct = New Label With {.Text = "0", .Location = New Point(300, 4), .AutoSize = True}
        Me.panTongTien.Controls.AddRange(New Control() {Me.labTongLuong, Me.labTongLuongct, Me.labVachNgan1, Me.labTongTien, Me.labTongTienct})
        Me.panmain.Controls.AddRange(New Control() {Me.dgvChiTietDonThuoc, Me.panTongTien, Me.Label3, Me.dgvDSDonThuoc, Me.Label2})

        Me.pan_BTNChung = New Panel With {.Dock = DockStyle.Bottom, .Height = 40}
        Me.ucledInfo = New LrSystemCore.uc_DenLed With {.Location = New Point(8, 10), .Visible = False}
        Me.pan_btn = New FlowLayoutPanel With {.Dock = DockStyle.Right, .Width = 460, .FlowDirection = FlowDirection.RightToLeft}
        Me.btnThoat = New Button With {.Text = "Thoát (Esc)", .Width = 100, .Height = 32}
        Me.btnInDonThuoc = New LrHelperCore.BtnPrint With {.Text = "&In phiếu", .Width = 100, .Height = 32}
        Me.btnDuyetCap = New Button With {.Text = "Duyệt", .Width = 100, .Height = 32}
        Me.btnTaoPhieu = New Button With {.Text = "Tạo phiếu", .Width = 100, .Height = 32}
        Me.pan_btn.Controls.AddRange(New Control() {Me.btnThoat, Me.btnInDonThuoc, Me.btnDuyetCap, Me.btnTaoPhieu})
        Me.pan_BTNChung.Controls.AddRange(New Control() {Me.pan_btn, Me.ucledInfo})

        Me.ClientSize = New Size(1100, 640)
        Me.Controls.AddRange(New Control() {Me.panmain, Me.panDS, Me.pan_BTNChung})
        Me.Name = "frmTraTonVeKho"
        Me.Text = "Trả tồn về kho"
        Me.KeyPreview = True
    End Sub

    Private Shared Function NewGrid() As DataGridView
        Return New DataGridView With {.Dock = DockStyle.Fill, .AutoGenerateColumns = False, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
                                      .ReadOnly = True, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .RowHeadersWidth = 24}
    End Function

    Private Shared Function Cot(ByVal field As String, ByVal header As String, Optional ByVal visible As Boolean = True) As DataGridViewTextBoxColumn
        Return New DataGridViewTextBoxColumn With {.Name = "dgvc" & field, .DataPropertyName = field, .HeaderText = header, .Visible = visible, .ReadOnly = True}
    End Function
End Class

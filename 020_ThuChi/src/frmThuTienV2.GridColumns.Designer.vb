Partial Class frmThuTienV2
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim DataGridViewCellStyle65 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle66 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle67 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle68 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle69 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle70 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle71 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle72 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle73 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle74 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle75 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle76 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle77 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle78 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle79 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle80 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle81 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle82 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle83 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle84 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle85 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle86 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle87 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle88 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle89 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle90 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle91 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle92 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle93 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle94 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle95 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle96 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle97 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle98 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle99 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle100 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle101 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Visible = False
        Me.DataGridViewTextBoxColumn6.Width = 85
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "tennvhuy"
        Me.DataGridViewTextBoxColumn7.HeaderText = "Người hủy"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.ToolTipText = "Người xóa phiếu"
        Me.DataGridViewTextBoxColumn7.Visible = False
        Me.DataGridViewTextBoxColumn8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "tienbn"
        DataGridViewCellStyle65.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle65.Format = "N1"
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle65
        Me.DataGridViewTextBoxColumn8.FillWeight = 75.0!
        Me.DataGridViewTextBoxColumn8.HeaderText = "Tiền B.N"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn8.ToolTipText = "Tiền bệnh nhân chi trả"
        Me.DataGridViewTextBoxColumn9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "tiench"
        DataGridViewCellStyle66.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle66.Format = "N1"
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle66
        Me.DataGridViewTextBoxColumn9.FillWeight = 75.0!
        Me.DataGridViewTextBoxColumn9.HeaderText = "T. chênh"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn9.ToolTipText = "Tiền chênh"
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "tiendc"
        DataGridViewCellStyle67.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle67.Format = "N1"
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle67
        Me.DataGridViewTextBoxColumn10.FillWeight = 75.0!
        Me.DataGridViewTextBoxColumn10.HeaderText = "Đ. chỉnh"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ToolTipText = "Tiền bệnh nhân chi trả"
        Me.DataGridViewTextBoxColumn10.Width = 75
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "congtien"
        DataGridViewCellStyle68.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle68
        Me.DataGridViewTextBoxColumn11.FillWeight = 75.0!
        Me.DataGridViewTextBoxColumn11.HeaderText = "Cộng tiền"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ToolTipText = "Tiền B.N + Tiền chênh + Điều chỉnh"
        Me.DataGridViewTextBoxColumn11.Width = 75
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "tienchi"
        DataGridViewCellStyle69.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle69
        Me.DataGridViewTextBoxColumn12.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn12.HeaderText = "Số tiền chi"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ToolTipText = "Số tiền chi trên chi phí"
        Me.DataGridViewTextBoxColumn12.Width = 85
        Me.DataGridViewTextBoxColumn13.DataPropertyName = "tiendathu"
        DataGridViewCellStyle70.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle70
        Me.DataGridViewTextBoxColumn13.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn13.HeaderText = "Tiền Đ.Thu"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ToolTipText = "Tiền đã thu trước đó"
        Me.DataGridViewTextBoxColumn13.Width = 85
        Me.DataGridViewTextBoxColumn14.DataPropertyName = "tiendachi"
        DataGridViewCellStyle71.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle71
        Me.DataGridViewTextBoxColumn14.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn14.HeaderText = "Tiền Đ.Chi"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ToolTipText = "Tiền đã chi trước đó"
        Me.DataGridViewTextBoxColumn14.Visible = False
        Me.DataGridViewTextBoxColumn14.Width = 85
        Me.DataGridViewTextBoxColumn15.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn15.DataPropertyName = "tenhh"
        DataGridViewCellStyle72.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle72
        Me.DataGridViewTextBoxColumn15.FillWeight = 285.0!
        Me.DataGridViewTextBoxColumn15.HeaderText = "Tên chi phí"
        Me.DataGridViewTextBoxColumn15.MinimumWidth = 250
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.ToolTipText = "Tên chi phí"
        Me.DataGridViewTextBoxColumn15.Visible = False
        Me.DataGridViewTextBoxColumn16.DataPropertyName = "sophieu"
        DataGridViewCellStyle73.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle73
        Me.DataGridViewTextBoxColumn16.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn16.HeaderText = "Số phiếu"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.ToolTipText = "Số phiếu"
        Me.DataGridViewTextBoxColumn16.Visible = False
        Me.DataGridViewTextBoxColumn16.Width = 85
        Me.DataGridViewTextBoxColumn17.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn17.DataPropertyName = "ngay"
        DataGridViewCellStyle74.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn17.DefaultCellStyle = DataGridViewCellStyle74
        Me.DataGridViewTextBoxColumn17.FillWeight = 55.0!
        Me.DataGridViewTextBoxColumn17.HeaderText = "Ng.Lập"
        Me.DataGridViewTextBoxColumn17.MinimumWidth = 250
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.ToolTipText = "Ngày lập phiếu"
        Me.DataGridViewTextBoxColumn18.DataPropertyName = "tenkhoan"
        Me.DataGridViewTextBoxColumn18.FillWeight = 65.0!
        Me.DataGridViewTextBoxColumn18.HeaderText = "Khoản"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.ToolTipText = "Khoản thanh toán"
        Me.DataGridViewTextBoxColumn18.Width = 65
        Me.DataGridViewTextBoxColumn19.DataPropertyName = "maview"
        DataGridViewCellStyle75.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn19.DefaultCellStyle = DataGridViewCellStyle75
        Me.DataGridViewTextBoxColumn19.FillWeight = 45.0!
        Me.DataGridViewTextBoxColumn19.HeaderText = "Mã"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.ToolTipText = "Mã khoản"
        Me.DataGridViewTextBoxColumn19.Width = 45
        Me.DataGridViewTextBoxColumn20.DataPropertyName = "donvitinh"
        DataGridViewCellStyle76.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.DataGridViewTextBoxColumn20.DefaultCellStyle = DataGridViewCellStyle76
        Me.DataGridViewTextBoxColumn20.FillWeight = 50.0!
        Me.DataGridViewTextBoxColumn20.HeaderText = "Đ.V.T"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.ToolTipText = "Đơn vị tính"
        Me.DataGridViewTextBoxColumn20.Width = 50
        Me.DataGridViewTextBoxColumn21.DataPropertyName = "soluong"
        DataGridViewCellStyle77.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle77.Format = "N1"
        Me.DataGridViewTextBoxColumn21.DefaultCellStyle = DataGridViewCellStyle77
        Me.DataGridViewTextBoxColumn21.FillWeight = 50.0!
        Me.DataGridViewTextBoxColumn21.HeaderText = "S.L"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.ToolTipText = "Số lượng"
        Me.DataGridViewTextBoxColumn21.Width = 50
        Me.DataGridViewTextBoxColumn22.DataPropertyName = "dongia"
        DataGridViewCellStyle78.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle78.Format = "N1"
        Me.DataGridViewTextBoxColumn22.DefaultCellStyle = DataGridViewCellStyle78
        Me.DataGridViewTextBoxColumn22.FillWeight = 80.0!
        Me.DataGridViewTextBoxColumn22.HeaderText = "Đơn giá"
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.ToolTipText = "Đơn giá"
        Me.DataGridViewTextBoxColumn22.Width = 80
        Me.DataGridViewTextBoxColumn23.DataPropertyName = "thanhtien"
        DataGridViewCellStyle79.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle79.Format = "N1"
        Me.DataGridViewTextBoxColumn23.DefaultCellStyle = DataGridViewCellStyle79
        Me.DataGridViewTextBoxColumn23.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn23.HeaderText = "Thành tiền"
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.ToolTipText = "Thành tiền"
        Me.DataGridViewTextBoxColumn23.Width = 85
        Me.DataGridViewTextBoxColumn24.DataPropertyName = "tyle"
        DataGridViewCellStyle80.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle80.Format = "N0"
        Me.DataGridViewTextBoxColumn24.DefaultCellStyle = DataGridViewCellStyle80
        Me.DataGridViewTextBoxColumn24.FillWeight = 40.0!
        Me.DataGridViewTextBoxColumn24.HeaderText = "T.lệ"
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.ToolTipText = "Đơn giá"
        Me.DataGridViewTextBoxColumn24.Width = 40
        Me.DataGridViewTextBoxColumn25.DataPropertyName = "tienbh"
        DataGridViewCellStyle81.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle81.Format = "N1"
        Me.DataGridViewTextBoxColumn25.DefaultCellStyle = DataGridViewCellStyle81
        Me.DataGridViewTextBoxColumn25.FillWeight = 80.0!
        Me.DataGridViewTextBoxColumn25.HeaderText = "Tiền B.H"
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.ToolTipText = "Tiền bảo hiểm chi trả"
        Me.DataGridViewTextBoxColumn25.Width = 80
        Me.DataGridViewTextBoxColumn26.DataPropertyName = "ptthue"
        DataGridViewCellStyle82.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle82.Format = "N0"
        Me.DataGridViewTextBoxColumn26.DefaultCellStyle = DataGridViewCellStyle82
        Me.DataGridViewTextBoxColumn26.FillWeight = 45.0!
        Me.DataGridViewTextBoxColumn26.HeaderText = "Thuế"
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        Me.DataGridViewTextBoxColumn26.ToolTipText = "Phần trăm thuế"
        Me.DataGridViewTextBoxColumn26.Width = 45
        Me.DataGridViewTextBoxColumn27.DataPropertyName = "tienbh"
        DataGridViewCellStyle83.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle83.Format = "N1"
        Me.DataGridViewTextBoxColumn27.DefaultCellStyle = DataGridViewCellStyle83
        Me.DataGridViewTextBoxColumn27.FillWeight = 80.0!
        Me.DataGridViewTextBoxColumn27.HeaderText = "Tiền B.H"
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        Me.DataGridViewTextBoxColumn27.ToolTipText = "Tiền bảo hiểm chi trả"
        Me.DataGridViewTextBoxColumn27.Width = 80
        Me.DataGridViewTextBoxColumn28.DataPropertyName = "ptthue"
        Me.DataGridViewTextBoxColumn28.FillWeight = 45.0!
        Me.DataGridViewTextBoxColumn28.HeaderText = "Thuế"
        Me.DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        Me.DataGridViewTextBoxColumn28.ToolTipText = "Phần trăm thuế"
        Me.DataGridViewTextBoxColumn28.Width = 45
        Me.dtcSoPhieu.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dtcSoPhieu.DataPropertyName = "sophieu"
        Me.dtcSoPhieu.HeaderText = "Số phiếu"
        Me.dtcSoPhieu.MinimumWidth = 85
        Me.dtcSoPhieu.Name = "dtcSoPhieu"
        Me.dtcSoPhieu.ReadOnly = True
        Me.dtcSoPhieu.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcSoPhieu.Width = 85
        Me.dtcNgayLap.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dtcNgayLap.DataPropertyName = "ngay"
        DataGridViewCellStyle84.Format = "dd/MM/yyyy HH:mm"
        Me.dtcNgayLap.DefaultCellStyle = DataGridViewCellStyle84
        Me.dtcNgayLap.FillWeight = 85.0!
        Me.dtcNgayLap.HeaderText = "Ngày lập"
        Me.dtcNgayLap.Name = "dtcNgayLap"
        Me.dtcNgayLap.ReadOnly = True
        Me.dtcNgayLap.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcNgayLap.Width = 85
        Me.dtcSoHoaDonDs.DataPropertyName = "sohoadon"
        Me.dtcSoHoaDonDs.HeaderText = "Số H.Đơn"
        Me.dtcSoHoaDonDs.Name = "dtcSoHoaDonDs"
        Me.dtcSoHoaDonDs.ReadOnly = True
        Me.dtcSotien.DataPropertyName = "sotien"
        DataGridViewCellStyle85.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle85.Format = "N2"
        Me.dtcSotien.DefaultCellStyle = DataGridViewCellStyle85
        Me.dtcSotien.FillWeight = 85.0!
        Me.dtcSotien.HeaderText = "Số tiền"
        Me.dtcSotien.Name = "dtcSotien"
        Me.dtcSotien.ReadOnly = True
        Me.dtcSotien.ToolTipText = "Tiền trên phiếu"
        Me.dtcSotien.Width = 85
        Me.dtcNguoiLap.DataPropertyName = "tennv"
        Me.dtcNguoiLap.HeaderText = "Người lập"
        Me.dtcNguoiLap.Name = "dtcNguoiLap"
        Me.dtcNguoiLap.ReadOnly = True
        Me.dtcNguoiLap.ToolTipText = "Người lập phiếu"
        Me.dtcNgayHuy.DataPropertyName = "ngayhuy"
        DataGridViewCellStyle86.Format = "dd/MM/yyyy HH:mm"
        Me.dtcNgayHuy.DefaultCellStyle = DataGridViewCellStyle86
        Me.dtcNgayHuy.FillWeight = 85.0!
        Me.dtcNgayHuy.HeaderText = "Ngày hủy"
        Me.dtcNgayHuy.Name = "dtcNgayHuy"
        Me.dtcNgayHuy.ReadOnly = True
        Me.dtcNgayHuy.Visible = False
        Me.dtcNgayHuy.Width = 85
        Me.dtcNguoiHuy.DataPropertyName = "tennvhuy"
        Me.dtcNguoiHuy.HeaderText = "Người hủy"
        Me.dtcNguoiHuy.Name = "dtcNguoiHuy"
        Me.dtcNguoiHuy.ReadOnly = True
        Me.dtcNguoiHuy.ToolTipText = "Người xóa phiếu"
        Me.dtcNguoiHuy.Visible = False
        Me.dtcTenNguon.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dtcTenNguon.DataPropertyName = "tennguontien"
        Me.dtcTenNguon.HeaderText = "Nguồn tiền"
        Me.dtcTenNguon.Name = "dtcTenNguon"
        Me.dtcTenNguon.ReadOnly = True
        Me.dtcTenNguon.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcTienTheoNguon.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dtcTienTheoNguon.DataPropertyName = "sotien"
        DataGridViewCellStyle87.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTienTheoNguon.DefaultCellStyle = DataGridViewCellStyle87
        Me.dtcTienTheoNguon.HeaderText = "Số tiền"
        Me.dtcTienTheoNguon.Name = "dtcTienTheoNguon"
        Me.dtcTienTheoNguon.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcTienBN.DataPropertyName = "tienbn"
        DataGridViewCellStyle88.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle88.Format = "N1"
        Me.dtcTienBN.DefaultCellStyle = DataGridViewCellStyle88
        Me.dtcTienBN.FillWeight = 75.0!
        Me.dtcTienBN.HeaderText = "Tiền B.N"
        Me.dtcTienBN.Name = "dtcTienBN"
        Me.dtcTienBN.ReadOnly = True
        Me.dtcTienBN.ToolTipText = "Tiền bệnh nhân chi trả"
        Me.dtcTienBN.Width = 75
        Me.dtcTienCh.DataPropertyName = "tiench"
        DataGridViewCellStyle89.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle89.Format = "N1"
        Me.dtcTienCh.DefaultCellStyle = DataGridViewCellStyle89
        Me.dtcTienCh.FillWeight = 75.0!
        Me.dtcTienCh.HeaderText = "T. chênh"
        Me.dtcTienCh.Name = "dtcTienCh"
        Me.dtcTienCh.ReadOnly = True
        Me.dtcTienCh.ToolTipText = "Tiền chênh"
        Me.dtcTienCh.Width = 75
        Me.dtcTienDC.DataPropertyName = "tiendc"
        DataGridViewCellStyle90.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle90.Format = "N1"
        Me.dtcTienDC.DefaultCellStyle = DataGridViewCellStyle90
        Me.dtcTienDC.FillWeight = 75.0!
        Me.dtcTienDC.HeaderText = "Đ. chỉnh"
        Me.dtcTienDC.Name = "dtcTienDC"
        Me.dtcTienDC.ReadOnly = True
        Me.dtcTienDC.Width = 75
        Me.dtcCongTien.DataPropertyName = "congtien"
        DataGridViewCellStyle91.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcCongTien.DefaultCellStyle = DataGridViewCellStyle91
        Me.dtcCongTien.FillWeight = 75.0!
        Me.dtcCongTien.HeaderText = "Cộng tiền"
        Me.dtcCongTien.Name = "dtcCongTien"
        Me.dtcCongTien.ReadOnly = True
        Me.dtcCongTien.ToolTipText = "Tiền B.N + Tiền chênh + Điều chỉnh"
        Me.dtcCongTien.Width = 75
        Me.dtcTienChi.DataPropertyName = "tienchi"
        DataGridViewCellStyle92.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTienChi.DefaultCellStyle = DataGridViewCellStyle92
        Me.dtcTienChi.FillWeight = 85.0!
        Me.dtcTienChi.HeaderText = "Số tiền chi"
        Me.dtcTienChi.Name = "dtcTienChi"
        Me.dtcTienChi.ReadOnly = True
        Me.dtcTienChi.ToolTipText = "Số tiền chi trên chi phí"
        Me.dtcTienChi.Visible = False
        Me.dtcTienChi.Width = 85
        Me.dtcTienDaThu.DataPropertyName = "tiendathu"
        DataGridViewCellStyle93.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTienDaThu.DefaultCellStyle = DataGridViewCellStyle93
        Me.dtcTienDaThu.FillWeight = 85.0!
        Me.dtcTienDaThu.HeaderText = "Tiền Đ.Thu"
        Me.dtcTienDaThu.Name = "dtcTienDaThu"
        Me.dtcTienDaThu.ReadOnly = True
        Me.dtcTienDaThu.ToolTipText = "Tiền đã thu trước đó"
        Me.dtcTienDaThu.Visible = False
        Me.dtcTienDaThu.Width = 85
        Me.dtcTienDaChi.DataPropertyName = "tiendachi"
        DataGridViewCellStyle94.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTienDaChi.DefaultCellStyle = DataGridViewCellStyle94
        Me.dtcTienDaChi.FillWeight = 85.0!
        Me.dtcTienDaChi.HeaderText = "Tiền Đ.Chi"
        Me.dtcTienDaChi.Name = "dtcTienDaChi"
        Me.dtcTienDaChi.ReadOnly = True
        Me.dtcTienDaChi.ToolTipText = "Tiền đã chi trước đó"
        Me.dtcTienDaChi.Visible = False
        Me.dtcTienDaChi.Width = 85
        Me.dtcTenHH.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dtcTenHH.DataPropertyName = "tenhh"
        Me.dtcTenHH.FillWeight = 285.0!
        Me.dtcTenHH.HeaderText = "Tên chi phí"
        Me.dtcTenHH.MinimumWidth = 250
        Me.dtcTenHH.Name = "dtcTenHH"
        Me.dtcTenHH.ReadOnly = True
        Me.dtcTenHH.ToolTipText = "Tên chi phí"
        Me.dtcSoPhieuCt.DataPropertyName = "sophieu"
        Me.dtcSoPhieuCt.FillWeight = 85.0!
        Me.dtcSoPhieuCt.HeaderText = "Số phiếu"
        Me.dtcSoPhieuCt.Name = "dtcSoPhieuCt"
        Me.dtcSoPhieuCt.ReadOnly = True
        Me.dtcSoPhieuCt.ToolTipText = "Số phiếu"
        Me.dtcSoPhieuCt.Width = 85
        Me.ClNgayLapCt.DataPropertyName = "ngay"
        DataGridViewCellStyle95.Format = "dd/MM/yyyy HH:mm"
        Me.ClNgayLapCt.DefaultCellStyle = DataGridViewCellStyle95
        Me.ClNgayLapCt.FillWeight = 55.0!
        Me.ClNgayLapCt.HeaderText = "Ng.Lập"
        Me.ClNgayLapCt.Name = "ClNgayLapCt"
        Me.ClNgayLapCt.ReadOnly = True
        Me.ClNgayLapCt.ToolTipText = "Ngày lập phiếu"
        Me.ClNgayLapCt.Width = 55
        Me.dtcKhoan.DataPropertyName = "tenkhoan"
        Me.dtcKhoan.FillWeight = 65.0!
        Me.dtcKhoan.HeaderText = "Khoản"
        Me.dtcKhoan.Name = "dtcKhoan"
        Me.dtcKhoan.ReadOnly = True
        Me.dtcKhoan.ToolTipText = "Khoản thanh toán"
        Me.dtcKhoan.Width = 65
        Me.dtcMaHH.DataPropertyName = "maview"
        Me.dtcMaHH.FillWeight = 45.0!
        Me.dtcMaHH.HeaderText = "Mã"
        Me.dtcMaHH.Name = "dtcMaHH"
        Me.dtcMaHH.ReadOnly = True
        Me.dtcMaHH.ToolTipText = "Mã khoản"
        Me.dtcMaHH.Width = 45
        Me.dtcDonViTinh.DataPropertyName = "donvitinh"
        DataGridViewCellStyle96.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.dtcDonViTinh.DefaultCellStyle = DataGridViewCellStyle96
        Me.dtcDonViTinh.FillWeight = 50.0!
        Me.dtcDonViTinh.HeaderText = "Đ.V.T"
        Me.dtcDonViTinh.Name = "dtcDonViTinh"
        Me.dtcDonViTinh.ReadOnly = True
        Me.dtcDonViTinh.ToolTipText = "Đơn vị tính"
        Me.dtcDonViTinh.Width = 50
        Me.dtcSoLuong.DataPropertyName = "soluong"
        DataGridViewCellStyle97.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle97.Format = "N1"
        Me.dtcSoLuong.DefaultCellStyle = DataGridViewCellStyle97
        Me.dtcSoLuong.FillWeight = 50.0!
        Me.dtcSoLuong.HeaderText = "S.L"
        Me.dtcSoLuong.Name = "dtcSoLuong"
        Me.dtcSoLuong.ReadOnly = True
        Me.dtcSoLuong.ToolTipText = "Số lượng"
        Me.dtcSoLuong.Width = 50
        Me.dtcDonGia.DataPropertyName = "dongia"
        DataGridViewCellStyle98.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle98.Format = "N1"
        Me.dtcDonGia.DefaultCellStyle = DataGridViewCellStyle98
        Me.dtcDonGia.FillWeight = 80.0!
        Me.dtcDonGia.HeaderText = "Đơn giá"
        Me.dtcDonGia.Name = "dtcDonGia"
        Me.dtcDonGia.ReadOnly = True
        Me.dtcDonGia.ToolTipText = "Đơn giá"
        Me.dtcDonGia.Width = 80
        Me.dtcThanhTien.DataPropertyName = "thanhtien"
        DataGridViewCellStyle99.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle99.Format = "N1"
        Me.dtcThanhTien.DefaultCellStyle = DataGridViewCellStyle99
        Me.dtcThanhTien.FillWeight = 85.0!
        Me.dtcThanhTien.HeaderText = "Thành tiền"
        Me.dtcThanhTien.Name = "dtcThanhTien"
        Me.dtcThanhTien.ReadOnly = True
        Me.dtcThanhTien.ToolTipText = "Thành tiền"
        Me.dtcThanhTien.Width = 85
        Me.dtcTyLe.DataPropertyName = "tyle"
        DataGridViewCellStyle100.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle100.Format = "N0"
        Me.dtcTyLe.DefaultCellStyle = DataGridViewCellStyle100
        Me.dtcTyLe.FillWeight = 40.0!
        Me.dtcTyLe.HeaderText = "T.lệ"
        Me.dtcTyLe.Name = "dtcTyLe"
        Me.dtcTyLe.ReadOnly = True
        Me.dtcTyLe.Width = 40
        Me.dtcTienBH.DataPropertyName = "tienbh"
        DataGridViewCellStyle101.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle101.Format = "N1"
        Me.dtcTienBH.DefaultCellStyle = DataGridViewCellStyle101
        Me.dtcTienBH.FillWeight = 80.0!
        Me.dtcTienBH.HeaderText = "Tiền B.H"
        Me.dtcTienBH.Name = "dtcTienBH"
        Me.dtcTienBH.ReadOnly = True
        Me.dtcTienBH.ToolTipText = "Tiền bảo hiểm chi trả"
        Me.dtcTienBH.Width = 80
        Me.dtcThue.DataPropertyName = "ptthue"
        Me.dtcThue.FillWeight = 45.0!
        Me.dtcThue.HeaderText = "Thuế"
        Me.dtcThue.Name = "dtcThue"
        Me.dtcThue.ReadOnly = True
        Me.dtcThue.ToolTipText = "Phần trăm thuế"
        Me.dtcThue.Width = 45
        Me.docViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.docViewer.DrawBorder.Bottom = False
        Me.docViewer.DrawBorder.Top = False
        Me.docViewer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.docViewer.Location = New System.Drawing.Point(0, 0)
        Me.docViewer.Margin = New System.Windows.Forms.Padding(4)
        Me.docViewer.Name = "docViewer"
        Me.docViewer.Size = New System.Drawing.Size(96, 68)
        Me.docViewer.TabIndex = 0
        Me.pageLayout.AutoSize = True
        Me.pageLayout.DocumentViewer = Me.docViewer
        Me.pageLayout.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pageLayout.Location = New System.Drawing.Point(3, 0)
        Me.pageLayout.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pageLayout.Name = "pageLayout"
        Me.pageLayout.Size = New System.Drawing.Size(110, 30)
        Me.pageLayout.TabIndex = 0
        Me.pageNavigation.AutoSize = True
        Me.pageNavigation.DocumentViewer = Me.docViewer
        Me.pageNavigation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pageNavigation.Location = New System.Drawing.Point(126, 0)
        Me.pageNavigation.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pageNavigation.Name = "pageNavigation"
        Me.pageNavigation.Size = New System.Drawing.Size(205, 30)
        Me.pageNavigation.TabIndex = 1
        Me.grgNguonTien.AutoSummary = False
        Me.grgNguonTien.DataGridView = Me.dtgNguonTien
        Me.grgNguonTien.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.grgNguonTien.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgNguonTien.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1584, 681)
        Me.Controls.Add(Me.spcWrapper)
        Me.Controls.Add(Me.pnlLine2Header)
        Me.Controls.Add(Me.pnlLine1Header)
        Me.Controls.Add(Me.pnlFooter)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmThuTienV2"
        Me.Text = "Thu tiền"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.btnInPhieu.ExPanel.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelCheck.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelCheck.PerformLayout()
        Me.btnInPhieu.FlowPanelSettings.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelSettings.PerformLayout()
        Me.btnInPhieu.PanelFooter.ResumeLayout(False)
        Me.btnInPhieu.PanelOptions.ResumeLayout(False)
        Me.btnInPhieu.PanelOptions.PerformLayout()
        Me.btnInPhieu.ResumeLayout(False)
        Me.btnInCLS.ExPanel.ResumeLayout(False)
        Me.btnInCLS.FlowPanelCheck.ResumeLayout(False)
        Me.btnInCLS.FlowPanelCheck.PerformLayout()
        Me.btnInCLS.FlowPanelSettings.ResumeLayout(False)
        Me.btnInCLS.FlowPanelSettings.PerformLayout()
        Me.btnInCLS.PanelFooter.ResumeLayout(False)
        Me.btnInCLS.PanelOptions.ResumeLayout(False)
        Me.btnInCLS.PanelOptions.PerformLayout()
        Me.btnInCLS.ResumeLayout(False)
        Me.btnInHoaDon.ExPanel.ResumeLayout(False)
        Me.btnInHoaDon.FlowPanelCheck.ResumeLayout(False)
        Me.btnInHoaDon.FlowPanelCheck.PerformLayout()
        Me.btnInHoaDon.FlowPanelSettings.ResumeLayout(False)
        Me.btnInHoaDon.FlowPanelSettings.PerformLayout()
        Me.btnInHoaDon.PanelFooter.ResumeLayout(False)
        Me.btnInHoaDon.PanelOptions.ResumeLayout(False)
        Me.btnInHoaDon.PanelOptions.PerformLayout()
        Me.btnInHoaDon.ResumeLayout(False)
        Me.btnInChiPhi.ExPanel.ResumeLayout(False)
        Me.btnInChiPhi.FlowPanelCheck.ResumeLayout(False)
        Me.btnInChiPhi.FlowPanelCheck.PerformLayout()
        Me.btnInChiPhi.FlowPanelSettings.ResumeLayout(False)
        Me.btnInChiPhi.FlowPanelSettings.PerformLayout()
        Me.btnInChiPhi.PanelFooter.ResumeLayout(False)
        Me.btnInChiPhi.PanelOptions.ResumeLayout(False)
        Me.btnInChiPhi.PanelOptions.PerformLayout()
        Me.btnInChiPhi.ResumeLayout(False)
        Me.btnThanhToan.ResumeLayout(False)
        Me.btnLuu.ExPanel.ResumeLayout(False)
        Me.btnLuu.ExPanel.PerformLayout()
        Me.btnLuu.ResumeLayout(False)
        Me.cmsTongChiPhi.ResumeLayout(False)
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
        Me.fpnButons.ResumeLayout(False)
        Me.pnlTimPhieu.ResumeLayout(False)
        Me.pnlTimPhieu.PerformLayout()
        Me.pnlLine1Header.ResumeLayout(False)
        Me.pnlLine1Header.PerformLayout()
        Me.pnlThongTin.ResumeLayout(False)
        Me.pnlThongTin.PerformLayout()
        Me.pnlLine2Header.ResumeLayout(False)
        Me.pnlLine2Header.PerformLayout()
        Me.cmsHeader.ResumeLayout(False)
        Me.fpnView.ResumeLayout(False)
        Me.fpnView.PerformLayout()
        Me.fpnTienBN.ResumeLayout(False)
        Me.fpnTienBN.PerformLayout()
        Me.spcWrapper.Panel1.ResumeLayout(False)
        Me.spcWrapper.Panel2.ResumeLayout(False)
        CType(Me.spcWrapper, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcWrapper.ResumeLayout(False)
        CType(Me.dtgDsPhieu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcContent.Panel1.ResumeLayout(False)
        Me.spcContent.Panel2.ResumeLayout(False)
        CType(Me.spcContent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcContent.ResumeLayout(False)
        Me.pnlDortalorPhieu.ResumeLayout(False)
        Me.pnlDortalorPhieu.PerformLayout()
        Me.pnlSubLine.ResumeLayout(False)
        Me.pnlSubLine.PerformLayout()
        Me.fpnExBtnCpLeft.ResumeLayout(False)
        Me.fpnExBtnCpRight.ResumeLayout(False)
        Me.fpnDortalorPhieu.ResumeLayout(False)
        Me.fpnDortalorPhieu.PerformLayout()
        Me.fpnLine1Cp.ResumeLayout(False)
        Me.fpnLine1Cp.PerformLayout()
        Me.fpnLine2Cp.ResumeLayout(False)
        Me.fpnLine2Cp.PerformLayout()
        Me.fpnSTT.ResumeLayout(False)
        Me.fpnSTT.PerformLayout()
        Me.fpnLine3Cp.ResumeLayout(False)
        Me.fpnLine3Cp.PerformLayout()
        Me.fpnLine4Cp.ResumeLayout(False)
        Me.fpnLine4Cp.PerformLayout()
        Me.fpnTkNoTkCo.ResumeLayout(False)
        Me.fpnTkNoTkCo.PerformLayout()
        Me.fpnTenDV.ResumeLayout(False)
        Me.fpnTenDV.PerformLayout()
        Me.fpnChuTK.ResumeLayout(False)
        Me.fpnChuTK.PerformLayout()
        Me.fpnDiaChiDV.ResumeLayout(False)
        Me.fpnDiaChiDV.PerformLayout()
        Me.fpnLyDoTK.ResumeLayout(False)
        Me.fpnLyDoTK.PerformLayout()
        Me.fpnFixedChkCp.ResumeLayout(False)
        Me.fpnFixedChkCp.PerformLayout()
        CType(Me.dtgNguonTien, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.spcChiTiet.Panel1.ResumeLayout(False)
        Me.spcChiTiet.Panel2.ResumeLayout(False)
        CType(Me.spcChiTiet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcChiTiet.ResumeLayout(False)
        CType(Me.dtgChiTiet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsAction.ResumeLayout(False)
        Me.pnlLocTim.ResumeLayout(False)
        Me.pnlLocTim.PerformLayout()
        Me.fpnTim.ResumeLayout(False)
        Me.fpnTim.PerformLayout()
        Me.pnlNavigation.ResumeLayout(False)
        Me.pnlNavigation.PerformLayout()
        Me.fpnPageNavigation.ResumeLayout(False)
        Me.fpnPageNavigation.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class

Imports LrSystemCore

Partial Public Class frmThanhToan
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmThanhToan))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        mnuTongCpBHYT.Name = "mnuTongCpBHYT"
        mnuTongCpBHYT.Size = New System.Drawing.Size(502, 22)
        mnuTongCpBHYT.Text = "Tổng chi phí BH (Tổng chi phí BHYT)"
        btnChonBN100.DropDownMenu = cmsBN100
        btnChonBN100.FlatAppearance.BorderSize = 0
        btnChonBN100.ImageAlign = ContentAlignment.MiddleLeft
        btnChonBN100.Location = New System.Drawing.Point(652, 538)
        btnChonBN100.Margin = New System.Windows.Forms.Padding(0)
        btnChonBN100.Name = "btnChonBN100"
        btnChonBN100.Size = New System.Drawing.Size(20, 20)
        btnChonBN100.SplitButtonFill = True
        btnChonBN100.SplitImage = CType(resources.GetObject("btnChonBN100.SplitImage"), System.Drawing.Image)
        btnChonBN100.TabIndex = 30
        btnChonBN100.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        cmsBN100.Items.AddRange(New System.Windows.Forms.ToolStripItem() {mnuBN100, mnuBN100Chenh})
        cmsBN100.Name = "cmsBN100"
        cmsBN100.Size = New System.Drawing.Size(191, 48)
        mnuBN100.Checked = True
        mnuBN100.CheckState = System.Windows.Forms.CheckState.Checked
        mnuBN100.Name = "mnuBN100"
        mnuBN100.Size = New System.Drawing.Size(190, 22)
        mnuBN100.Text = "BN100%"
        mnuBN100Chenh.Name = "mnuBN100Chenh"
        mnuBN100Chenh.Size = New System.Drawing.Size(190, 22)
        mnuBN100Chenh.Text = "BN100% + Tiền chênh"
        timNhapNhay.Interval = 300
        DataGridViewTextBoxColumn1.DataPropertyName = "maview"
        DataGridViewTextBoxColumn1.FillWeight = 55.0!
        DataGridViewTextBoxColumn1.HeaderText = "Mã"
        DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        DataGridViewTextBoxColumn1.ReadOnly = True
        DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn1.ToolTipText = "Mã khoản"
        DataGridViewTextBoxColumn1.Width = 55
        DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewTextBoxColumn2.DataPropertyName = "tenhh"
        DataGridViewTextBoxColumn2.FillWeight = 285.0!
        DataGridViewTextBoxColumn2.HeaderText = "Tên chi phí"
        DataGridViewTextBoxColumn2.MinimumWidth = 50
        DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        DataGridViewTextBoxColumn2.ReadOnly = True
        DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn2.ToolTipText = "Tên chi phí"
        DataGridViewTextBoxColumn2.Visible = False
        DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewTextBoxColumn3.DataPropertyName = "sophieu"
        DataGridViewTextBoxColumn3.FillWeight = 85.0!
        DataGridViewTextBoxColumn3.HeaderText = "Số phiếu"
        DataGridViewTextBoxColumn3.MinimumWidth = 200
        DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        DataGridViewTextBoxColumn3.ReadOnly = True
        DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn3.ToolTipText = "Số phiếu"
        DataGridViewTextBoxColumn4.DataPropertyName = "ngay"
        DataGridViewCellStyle1.Format = "dd/MM/yyyy HH:mm"
        DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle1
        DataGridViewTextBoxColumn4.FillWeight = 55.0!
        DataGridViewTextBoxColumn4.HeaderText = "Ng.Lập"
        DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        DataGridViewTextBoxColumn4.ReadOnly = True
        DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn4.ToolTipText = "Ngày lập phiếu"
        DataGridViewTextBoxColumn4.Width = 55
        DataGridViewTextBoxColumn5.DataPropertyName = "tenkhoan"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Format = "N1"
        DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle2
        DataGridViewTextBoxColumn5.FillWeight = 65.0!
        DataGridViewTextBoxColumn5.HeaderText = "Khoản"
        DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        DataGridViewTextBoxColumn5.ReadOnly = True
        DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn5.ToolTipText = "Khoản thanh toán"
        DataGridViewTextBoxColumn5.Width = 65
        DataGridViewTextBoxColumn6.DataPropertyName = "donvitinh"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle3
        DataGridViewTextBoxColumn6.FillWeight = 45.0!
        DataGridViewTextBoxColumn6.HeaderText = "Đ.V.T"
        DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        DataGridViewTextBoxColumn6.ReadOnly = True
        DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn6.ToolTipText = "Đơn vị tính"
        DataGridViewTextBoxColumn6.Width = 45
        DataGridViewTextBoxColumn7.DataPropertyName = "soluong"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "N1"
        DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle4
        DataGridViewTextBoxColumn7.FillWeight = 35.0!
        DataGridViewTextBoxColumn7.HeaderText = "S.L"
        DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        DataGridViewTextBoxColumn7.ReadOnly = True
        DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn7.ToolTipText = "Số lượng"
        DataGridViewTextBoxColumn7.Width = 35
        DataGridViewTextBoxColumn8.DataPropertyName = "dongia"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N1"
        DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle5
        DataGridViewTextBoxColumn8.FillWeight = 80.0!
        DataGridViewTextBoxColumn8.HeaderText = "Đơn giá"
        DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        DataGridViewTextBoxColumn8.ReadOnly = True
        DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn8.ToolTipText = "Đơn giá"
        DataGridViewTextBoxColumn8.Width = 80
        DataGridViewTextBoxColumn9.DataPropertyName = "tyle"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N0"
        DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle6
        DataGridViewTextBoxColumn9.FillWeight = 35.0!
        DataGridViewTextBoxColumn9.HeaderText = "T.lệ"
        DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        DataGridViewTextBoxColumn9.ReadOnly = True
        DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn9.ToolTipText = "Đơn giá BHYT"
        DataGridViewTextBoxColumn9.Width = 35
        DataGridViewTextBoxColumn10.DataPropertyName = "thanhtien"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "N1"
        DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle7
        DataGridViewTextBoxColumn10.FillWeight = 85.0!
        DataGridViewTextBoxColumn10.HeaderText = "Thành tiền"
        DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        DataGridViewTextBoxColumn10.ReadOnly = True
        DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn10.ToolTipText = "Thành tiền"
        DataGridViewTextBoxColumn10.Width = 85
        DataGridViewTextBoxColumn11.DataPropertyName = "tienbh"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "N1"
        DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle8
        DataGridViewTextBoxColumn11.FillWeight = 80.0!
        DataGridViewTextBoxColumn11.HeaderText = "Tiền B.H"
        DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        DataGridViewTextBoxColumn11.ReadOnly = True
        DataGridViewTextBoxColumn11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn11.ToolTipText = "Tiền bảo hiểm chi trả"
        DataGridViewTextBoxColumn11.Width = 80
        DataGridViewTextBoxColumn12.DataPropertyName = "tienbn"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "N1"
        DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle9
        DataGridViewTextBoxColumn12.FillWeight = 75.0!
        DataGridViewTextBoxColumn12.HeaderText = "Tiền B.N"
        DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        DataGridViewTextBoxColumn12.ReadOnly = True
        DataGridViewTextBoxColumn12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn12.ToolTipText = "Tiền bệnh nhân chi trả"
        DataGridViewTextBoxColumn12.Width = 75
        DataGridViewTextBoxColumn13.DataPropertyName = "tiench"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "N1"
        DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle10
        DataGridViewTextBoxColumn13.FillWeight = 75.0!
        DataGridViewTextBoxColumn13.HeaderText = "T. chênh"
        DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        DataGridViewTextBoxColumn13.ReadOnly = True
        DataGridViewTextBoxColumn13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn13.ToolTipText = "Tiền chênh"
        DataGridViewTextBoxColumn13.Width = 75
        DataGridViewTextBoxColumn14.DataPropertyName = "tiendc"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.Format = "N1"
        DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle11
        DataGridViewTextBoxColumn14.FillWeight = 75.0!
        DataGridViewTextBoxColumn14.HeaderText = "Đ. chỉnh"
        DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        DataGridViewTextBoxColumn14.ReadOnly = True
        DataGridViewTextBoxColumn14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn14.ToolTipText = "Tiền chênh"
        DataGridViewTextBoxColumn14.Width = 75
        DataGridViewTextBoxColumn15.DataPropertyName = "tiendc"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.Format = "N1"
        DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle12
        DataGridViewTextBoxColumn15.FillWeight = 75.0!
        DataGridViewTextBoxColumn15.HeaderText = "Đ. chỉnh"
        DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        DataGridViewTextBoxColumn15.ReadOnly = True
        DataGridViewTextBoxColumn15.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn15.ToolTipText = "Tiền chênh"
        DataGridViewTextBoxColumn15.Width = 75
        DataGridViewTextBoxColumn16.DataPropertyName = "tiendc"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Format = "N1"
        DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle13
        DataGridViewTextBoxColumn16.FillWeight = 75.0!
        DataGridViewTextBoxColumn16.HeaderText = "Đ. chỉnh"
        DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        DataGridViewTextBoxColumn16.ReadOnly = True
        DataGridViewTextBoxColumn16.ToolTipText = "Tiền chênh"
        DataGridViewTextBoxColumn16.Width = 75
        DataGridViewTextBoxColumn17.DataPropertyName = "tiendc"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle14.Format = "N1"
        DataGridViewTextBoxColumn17.DefaultCellStyle = DataGridViewCellStyle14
        DataGridViewTextBoxColumn17.FillWeight = 65.0!
        DataGridViewTextBoxColumn17.HeaderText = "Đ.Chỉnh"
        DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        DataGridViewTextBoxColumn17.ReadOnly = True
        DataGridViewTextBoxColumn17.ToolTipText = "Tiền chênh"
        DataGridViewTextBoxColumn17.Width = 65
        DataGridViewTextBoxColumn18.DataPropertyName = "tiendc"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle15.Format = "N1"
        DataGridViewTextBoxColumn18.DefaultCellStyle = DataGridViewCellStyle15
        DataGridViewTextBoxColumn18.FillWeight = 65.0!
        DataGridViewTextBoxColumn18.HeaderText = "Đ.Chỉnh"
        DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        DataGridViewTextBoxColumn18.ReadOnly = True
        DataGridViewTextBoxColumn18.ToolTipText = "Đơn vị tính"
        DataGridViewTextBoxColumn18.Width = 65
        DataGridViewTextBoxColumn19.DataPropertyName = "tenkk"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewTextBoxColumn19.DefaultCellStyle = DataGridViewCellStyle16
        DataGridViewTextBoxColumn19.FillWeight = 65.0!
        DataGridViewTextBoxColumn19.HeaderText = "Khoa kê"
        DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        DataGridViewTextBoxColumn19.ReadOnly = True
        DataGridViewTextBoxColumn19.ToolTipText = "Khoa lập phiếu"
        DataGridViewTextBoxColumn19.Width = 65
        DataGridViewTextBoxColumn20.DataPropertyName = "donvitinh"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewTextBoxColumn20.DefaultCellStyle = DataGridViewCellStyle17
        DataGridViewTextBoxColumn20.FillWeight = 40.0!
        DataGridViewTextBoxColumn20.HeaderText = "ĐVT"
        DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        DataGridViewTextBoxColumn20.ReadOnly = True
        DataGridViewTextBoxColumn20.ToolTipText = "Đơn vị tính"
        DataGridViewTextBoxColumn20.Width = 40
        DataGridViewTextBoxColumn21.DataPropertyName = "donvitinh"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewTextBoxColumn21.DefaultCellStyle = DataGridViewCellStyle18
        DataGridViewTextBoxColumn21.FillWeight = 40.0!
        DataGridViewTextBoxColumn21.HeaderText = "ĐVT"
        DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        DataGridViewTextBoxColumn21.ToolTipText = "Đơn vị tính"
        DataGridViewTextBoxColumn21.Width = 40
        DataGridViewTextBoxColumn22.DataPropertyName = "donvitinh"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewTextBoxColumn22.DefaultCellStyle = DataGridViewCellStyle19
        DataGridViewTextBoxColumn22.FillWeight = 40.0!
        DataGridViewTextBoxColumn22.HeaderText = "ĐVT"
        DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        DataGridViewTextBoxColumn22.ToolTipText = "Đơn vị tính"
        DataGridViewTextBoxColumn22.Width = 40
        chkDuyetCapDon.AutoSize = True
        chkDuyetCapDon.Location = New System.Drawing.Point(5, 183)
        chkDuyetCapDon.Name = "chkDuyetCapDon"
        chkDuyetCapDon.Size = New System.Drawing.Size(223, 20)
        chkDuyetCapDon.TabIndex = 1
        chkDuyetCapDon.Text = "Duyệt cấp đơn sau khi thanh toán"
        chkDuyetCapDon.UseVisualStyleBackColor = True
        dtcMaHH.DataPropertyName = "maview"
        dtcMaHH.FillWeight = 55.0!
        dtcMaHH.HeaderText = "Mã"
        dtcMaHH.Name = "dtcMaHH"
        dtcMaHH.ReadOnly = True
        dtcMaHH.ToolTipText = "Mã khoản"
        dtcMaHH.Width = 55
        dtcMaBHYT.DataPropertyName = "mabhyt"
        dtcMaBHYT.FillWeight = 65.0!
        dtcMaBHYT.HeaderText = "Mã BH"
        dtcMaBHYT.Name = "dtcMaBHYT"
        dtcMaBHYT.ReadOnly = True
        dtcMaBHYT.ToolTipText = "Mã BHYT"
        dtcMaBHYT.Visible = False
        dtcMaBHYT.Width = 65
        dtcTenHH.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        dtcTenHH.DataPropertyName = "tenhh"
        dtcTenHH.FillWeight = 200.0!
        dtcTenHH.HeaderText = "Tên chi phí"
        dtcTenHH.MinimumWidth = 200
        dtcTenHH.Name = "dtcTenHH"
        dtcTenHH.ReadOnly = True
        dtcTenHH.ToolTipText = "Tên chi phí"
        dtcSoPhieu.DataPropertyName = "sophieu"
        dtcSoPhieu.FillWeight = 85.0!
        dtcSoPhieu.HeaderText = "Số phiếu"
        dtcSoPhieu.Name = "dtcSoPhieu"
        dtcSoPhieu.ReadOnly = True
        dtcSoPhieu.ToolTipText = "Số phiếu"
        dtcSoPhieu.Width = 85
        dtcNgayLap.DataPropertyName = "ngay"
        DataGridViewCellStyle20.Format = "dd/MM/yyyy HH:mm"
        dtcNgayLap.DefaultCellStyle = DataGridViewCellStyle20
        dtcNgayLap.FillWeight = 55.0!
        dtcNgayLap.HeaderText = "Ng.Lập"
        dtcNgayLap.Name = "dtcNgayLap"
        dtcNgayLap.ReadOnly = True
        dtcNgayLap.ToolTipText = "Ngày lập phiếu"
        dtcNgayLap.Width = 55
        dtcKhoan.DataPropertyName = "tenkhoan"
        dtcKhoan.FillWeight = 65.0!
        dtcKhoan.HeaderText = "Khoản"
        dtcKhoan.Name = "dtcKhoan"
        dtcKhoan.ReadOnly = True
        dtcKhoan.ToolTipText = "Khoản thanh toán"
        dtcKhoan.Width = 65
        dtcSoLuong.DataPropertyName = "soluong"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle21.Format = "N1"
        dtcSoLuong.DefaultCellStyle = DataGridViewCellStyle21
        dtcSoLuong.FillWeight = 45.0!
        dtcSoLuong.HeaderText = "S.L"
        dtcSoLuong.Name = "dtcSoLuong"
        dtcSoLuong.ReadOnly = True
        dtcSoLuong.ToolTipText = "Số lượng"
        dtcSoLuong.Width = 45
        dtcDonGia.DataPropertyName = "dongia"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle22.Format = "N1"
        dtcDonGia.DefaultCellStyle = DataGridViewCellStyle22
        dtcDonGia.FillWeight = 80.0!
        dtcDonGia.HeaderText = "Đơn giá"
        dtcDonGia.Name = "dtcDonGia"
        dtcDonGia.ReadOnly = True
        dtcDonGia.ToolTipText = "Đơn giá"
        dtcDonGia.Width = 80
        dtcDonGiaBHYT.DataPropertyName = "dongiabhyt"
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        dtcDonGiaBHYT.DefaultCellStyle = DataGridViewCellStyle23
        dtcDonGiaBHYT.FillWeight = 75.0!
        dtcDonGiaBHYT.HeaderText = "Đ.Giá BH"
        dtcDonGiaBHYT.Name = "dtcDonGiaBHYT"
        dtcDonGiaBHYT.ReadOnly = True
        dtcDonGiaBHYT.ToolTipText = "Đơn giá BHYT"
        dtcDonGiaBHYT.Width = 75
        dtcTyLe.DataPropertyName = "tyle"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle24.Format = "N0"
        dtcTyLe.DefaultCellStyle = DataGridViewCellStyle24
        dtcTyLe.FillWeight = 40.0!
        dtcTyLe.HeaderText = "T.lệ"
        dtcTyLe.Name = "dtcTyLe"
        dtcTyLe.ReadOnly = True
        dtcTyLe.Width = 40
        dtnTren100pt.DataPropertyName = "tyletren100pt"
        dtnTren100pt.FillWeight = 30.0!
        dtnTren100pt.HeaderText = "/%"
        dtnTren100pt.Name = "dtnTren100pt"
        dtnTren100pt.ReadOnly = True
        dtnTren100pt.ToolTipText = "Tỷ lệ thanh toán tính trên 100% (Không quan tâm phần trăm hưởng của thẻ BHYT)"
        dtnTren100pt.Width = 30
        dtcThanhTienBH.DataPropertyName = "thanhtienbh"
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle25.Format = "N1"
        dtcThanhTienBH.DefaultCellStyle = DataGridViewCellStyle25
        dtcThanhTienBH.FillWeight = 90.0!
        dtcThanhTienBH.HeaderText = "Th.Tiền BH"
        dtcThanhTienBH.Name = "dtcThanhTienBH"
        dtcThanhTienBH.ReadOnly = True
        dtcThanhTienBH.ToolTipText = "Thành tiền BHYT"
        dtcThanhTienBH.Width = 90
        dtcSoLuongxDonGia.DataPropertyName = "soluongxdongia"
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        dtcSoLuongxDonGia.DefaultCellStyle = DataGridViewCellStyle26
        dtcSoLuongxDonGia.FillWeight = 90.0!
        dtcSoLuongxDonGia.HeaderText = "Thành tiền"
        dtcSoLuongxDonGia.Name = "dtcSoLuongxDonGia"
        dtcSoLuongxDonGia.ReadOnly = True
        dtcSoLuongxDonGia.ToolTipText = "Thành tiền = Số lượng x Đơn giá"
        dtcSoLuongxDonGia.Width = 90
        dtcThanhTienVP.DataPropertyName = "thanhtienvp"
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle27.Format = "N2"
        dtcThanhTienVP.DefaultCellStyle = DataGridViewCellStyle27
        dtcThanhTienVP.FillWeight = 90.0!
        dtcThanhTienVP.HeaderText = "Th.Tiền VP"
        dtcThanhTienVP.Name = "dtcThanhTienVP"
        dtcThanhTienVP.ReadOnly = True
        dtcThanhTienVP.ToolTipText = "Thành tiền VP = Thành tiền + Tiền chênh DM + Tiền phụ thu"
        dtcThanhTienVP.Width = 90
        dtcTienBH.DataPropertyName = "tienbh"
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle28.Format = "N1"
        dtcTienBH.DefaultCellStyle = DataGridViewCellStyle28
        dtcTienBH.FillWeight = 80.0!
        dtcTienBH.HeaderText = "Tiền B.H"
        dtcTienBH.Name = "dtcTienBH"
        dtcTienBH.ReadOnly = True
        dtcTienBH.ToolTipText = "Tiền bảo hiểm chi trả"
        dtcTienBH.Width = 80
        dtcTienBN.DataPropertyName = "tienbn"
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle29.Format = "N1"
        dtcTienBN.DefaultCellStyle = DataGridViewCellStyle29
        dtcTienBN.FillWeight = 75.0!
        dtcTienBN.HeaderText = "Tiền B.N"
        dtcTienBN.Name = "dtcTienBN"
        dtcTienBN.ReadOnly = True
        dtcTienBN.ToolTipText = "Tiền bệnh nhân chi trả"
        dtcTienBN.Width = 75
        dtcTienNK.DataPropertyName = "tiennk"
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle30.Format = "N2"
        dtcTienNK.DefaultCellStyle = DataGridViewCellStyle30
        dtcTienNK.FillWeight = 75.0!
        dtcTienNK.HeaderText = "Tiền NK"
        dtcTienNK.Name = "dtcTienNK"
        dtcTienNK.ReadOnly = True
        dtcTienNK.ToolTipText = "Nguồn chi trả khác"
        dtcTienNK.Width = 75
        dtcTienCh.DataPropertyName = "tiench"
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle31.Format = "N1"
        dtcTienCh.DefaultCellStyle = DataGridViewCellStyle31
        dtcTienCh.FillWeight = 70.0!
        dtcTienCh.HeaderText = "T.Chênh"
        dtcTienCh.Name = "dtcTienCh"
        dtcTienCh.ReadOnly = True
        dtcTienCh.ToolTipText = "Tiền chênh"
        dtcTienCh.Width = 70
        dtcTienDC.DataPropertyName = "tiendc"
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle32.Format = "N1"
        dtcTienDC.DefaultCellStyle = DataGridViewCellStyle32
        dtcTienDC.FillWeight = 65.0!
        dtcTienDC.HeaderText = "Đ.Chỉnh"
        dtcTienDC.Name = "dtcTienDC"
        dtcTienDC.ReadOnly = True
        dtcTienDC.ToolTipText = "Tiền điều chỉnh = Tiền phụ thu - Tiền khuyến mại + Tiền điều chỉnh người dùng nh" &
                                "ập"
        dtcTienDC.Width = 65
        dtcTienPT.DataPropertyName = "tiendcphuthu"
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        dtcTienPT.DefaultCellStyle = DataGridViewCellStyle33
        dtcTienPT.FillWeight = 65.0!
        dtcTienPT.HeaderText = "P.Thu"
        dtcTienPT.Name = "dtcTienPT"
        dtcTienPT.ReadOnly = True
        dtcTienPT.ToolTipText = "Tiền phụ thu"
        dtcTienPT.Width = 65
        dtcTienKM.DataPropertyName = "tiendckhuyenmaiabs"
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        dtcTienKM.DefaultCellStyle = DataGridViewCellStyle34
        dtcTienKM.FillWeight = 65.0!
        dtcTienKM.HeaderText = "K.Mại"
        dtcTienKM.Name = "dtcTienKM"
        dtcTienKM.ReadOnly = True
        dtcTienKM.ToolTipText = "Tiền khuyến mại"
        dtcTienKM.Width = 65
        dtcKhoa.DataPropertyName = "tenkk"
        dtcKhoa.FillWeight = 65.0!
        dtcKhoa.HeaderText = "Khoa kê"
        dtcKhoa.Name = "dtcKhoa"
        dtcKhoa.ReadOnly = True
        dtcKhoa.ToolTipText = "Khoa lập phiếu"
        dtcKhoa.Width = 65
        dtcBacSy.DataPropertyName = "tenbacsy"
        dtcBacSy.FillWeight = 75.0!
        dtcBacSy.HeaderText = "Người kê"
        dtcBacSy.Name = "dtcBacSy"
        dtcBacSy.ReadOnly = True
        dtcBacSy.ToolTipText = "Người lập phiếu"
        dtcBacSy.Width = 75
        dtcDonViTinh.DataPropertyName = "donvitinh"
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        dtcDonViTinh.DefaultCellStyle = DataGridViewCellStyle35
        dtcDonViTinh.FillWeight = 40.0!
        dtcDonViTinh.HeaderText = "ĐVT"
        dtcDonViTinh.Name = "dtcDonViTinh"
        dtcDonViTinh.ReadOnly = True
        dtcDonViTinh.ToolTipText = "Đơn vị tính"
        dtcDonViTinh.Width = 40
        dtcDaThu.DataPropertyName = "dathu"
        dtcDaThu.FillWeight = 30.0!
        dtcDaThu.HeaderText = "ĐT"
        dtcDaThu.Name = "dtcDaThu"
        dtcDaThu.ReadOnly = True
        dtcDaThu.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        dtcDaThu.ToolTipText = "Chi phí đã phát sinh tiền thu"
        dtcDaThu.Width = 30
        dtcCongNo.DataPropertyName = "congno"
        dtcCongNo.FillWeight = 30.0!
        dtcCongNo.HeaderText = "CN"
        dtcCongNo.Name = "dtcCongNo"
        dtcCongNo.ReadOnly = True
        dtcCongNo.ToolTipText = "Công nợ"
        dtcCongNo.Width = 30
        AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        ClientSize = New System.Drawing.Size(1484, 681)
        Controls.Add(btnChonBN100)
        Controls.Add(btnChonTongST)
        Controls.Add(btnChonTongCP)
        Controls.Add(dtgChiPhi)
        Controls.Add(pnlLine)
        Controls.Add(pnlHanhChinh)
        Controls.Add(fpnTienBN)
        Controls.Add(pnlHeader)
        Controls.Add(pnlFooter)
        Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Margin = New System.Windows.Forms.Padding(4)
        Name = "frmThanhToan"
        Text = "Thanh toán"
        pnlFooter.ResumeLayout(False)
        pnlFooter.PerformLayout()
        fpnButons.ResumeLayout(False)
        btnInCLS.ExPanel.ResumeLayout(False)
        btnInCLS.FlowPanelCheck.ResumeLayout(False)
        btnInCLS.FlowPanelCheck.PerformLayout()
        btnInCLS.FlowPanelSettings.ResumeLayout(False)
        btnInCLS.FlowPanelSettings.PerformLayout()
        btnInCLS.PanelFooter.ResumeLayout(False)
        btnInCLS.PanelOptions.ResumeLayout(False)
        btnInCLS.PanelOptions.PerformLayout()
        btnInCLS.ResumeLayout(False)
        btnInTDDT.ExPanel.ResumeLayout(False)
        btnInTDDT.FlowPanelCheck.ResumeLayout(False)
        btnInTDDT.FlowPanelCheck.PerformLayout()
        btnInTDDT.FlowPanelSettings.ResumeLayout(False)
        btnInTDDT.FlowPanelSettings.PerformLayout()
        btnInTDDT.PanelFooter.ResumeLayout(False)
        btnInTDDT.PanelOptions.ResumeLayout(False)
        btnInTDDT.PanelOptions.PerformLayout()
        btnInTDDT.ResumeLayout(False)
        btnInChiPhi.ExPanel.ResumeLayout(False)
        btnInChiPhi.FlowPanelCheck.ResumeLayout(False)
        btnInChiPhi.FlowPanelCheck.PerformLayout()
        btnInChiPhi.FlowPanelSettings.ResumeLayout(False)
        btnInChiPhi.FlowPanelSettings.PerformLayout()
        btnInChiPhi.PanelFooter.ResumeLayout(False)
        btnInChiPhi.PanelOptions.ResumeLayout(False)
        btnInChiPhi.PanelOptions.PerformLayout()
        btnInChiPhi.ResumeLayout(False)
        btnInPhoi.ExPanel.ResumeLayout(False)
        btnInPhoi.ExPanel.PerformLayout()
        btnInPhoi.FlowPanelCheck.ResumeLayout(False)
        btnInPhoi.FlowPanelCheck.PerformLayout()
        btnInPhoi.FlowPanelSettings.ResumeLayout(False)
        btnInPhoi.FlowPanelSettings.PerformLayout()
        btnInPhoi.PanelFooter.ResumeLayout(False)
        btnInPhoi.PanelOptions.ResumeLayout(False)
        btnInPhoi.PanelOptions.PerformLayout()
        btnInPhoi.ResumeLayout(False)
        btnThanhToan.ExPanel.ResumeLayout(False)
        btnThanhToan.ExPanel.PerformLayout()
        btnThanhToan.ResumeLayout(False)
        cmsTongChiPhi.ResumeLayout(False)
        fpnExButton.ResumeLayout(False)
        fpnExButton.PerformLayout()
        btnXuTri.ExPanel.ResumeLayout(False)
        btnXuTri.ExPanel.PerformLayout()
        btnXuTri.ResumeLayout(False)
        fpnXuTri.ResumeLayout(False)
        fpnButtonBlock0.ResumeLayout(False)
        fpnButtonBlock1.ResumeLayout(False)
        fpnButtonBlock2.ResumeLayout(False)
        fpnButtonBlock3.ResumeLayout(False)
        fpnButtonBlock4.ResumeLayout(False)
        pnlHeader.ResumeLayout(False)
        pnlHeader.PerformLayout()
        fpnExButtons.ResumeLayout(False)
        fpnThanhToan.ResumeLayout(False)
        fpnThanhToan.PerformLayout()
        CType(dtgChiPhi, System.ComponentModel.ISupportInitialize).EndInit()
        cmsAction.ResumeLayout(False)
        fpnTienBN.ResumeLayout(False)
        fpnTienBN.PerformLayout()
        fpnLine1.ResumeLayout(False)
        fpnLine1.PerformLayout()
        pnlBlankLine1.ResumeLayout(False)
        pnlBlankLine1.PerformLayout()
        fpnDieuChinh.ResumeLayout(False)
        fpnDieuChinh.PerformLayout()
        fpnTongChiPhi.ResumeLayout(False)
        fpnTongChiPhi.PerformLayout()
        fpnTienTru.ResumeLayout(False)
        fpnTienTru.PerformLayout()
        fpnTamThu.ResumeLayout(False)
        fpnTamThu.PerformLayout()
        fpnLine2.ResumeLayout(False)
        pnlBlankLine2.ResumeLayout(False)
        pnlBlankLine2.PerformLayout()
        fpnTienChenh.ResumeLayout(False)
        fpnTienChenh.PerformLayout()
        fpnTienSauTru.ResumeLayout(False)
        fpnTienSauTru.PerformLayout()
        fpnTienBN100.ResumeLayout(False)
        fpnTienBN100.PerformLayout()
        fpnTienthu.ResumeLayout(False)
        fpnTienthu.PerformLayout()
        fpnLine3.ResumeLayout(False)
        fpnLine3.PerformLayout()
        fpnTienGhiHD.ResumeLayout(False)
        fpnTienGhiHD.PerformLayout()
        fpnTienNopThem.ResumeLayout(False)
        fpnTienNopThem.PerformLayout()
        fpnTienBHPt.ResumeLayout(False)
        fpnTienBHPt.PerformLayout()
        fpnTienBH100.ResumeLayout(False)
        fpnTienBH100.PerformLayout()
        fpnTienChi.ResumeLayout(False)
        fpnTienChi.PerformLayout()
        fpnLine4.ResumeLayout(False)
        pnlXuatHoaDon.ResumeLayout(False)
        pnlXuatHoaDon.PerformLayout()
        fpnBottom.ResumeLayout(False)
        fpnThuChiSauTT.ResumeLayout(False)
        fpnThuChiSauTT.PerformLayout()
        fpnTienBNPt.ResumeLayout(False)
        fpnTienBNPt.PerformLayout()
        fpnCong123.ResumeLayout(False)
        fpnCong123.PerformLayout()
        pnlBlankLine4.ResumeLayout(False)
        pnlBlankLine4.PerformLayout()
        fpnExLine.ResumeLayout(False)
        pnlExLineBlock0.ResumeLayout(False)
        pnlExLineBlock0.PerformLayout()
        fpnExLineBlock1.ResumeLayout(False)
        fpnExLineBlock1.PerformLayout()
        fpnExLineBlock2.ResumeLayout(False)
        fpnExLineBlock2.PerformLayout()
        fpnExLineBlock3.ResumeLayout(False)
        fpnExLineBlock3.PerformLayout()
        fpnExLineBlock4.ResumeLayout(False)
        fpnExLineBlock4.PerformLayout()
        pnlHanhChinh.ResumeLayout(False)
        pnlKiemTra.ResumeLayout(False)
        pnlKiemTra.PerformLayout()
        pnlLine.ResumeLayout(False)
        pnlLine.PerformLayout()
        fpnDuyetDon.ResumeLayout(False)
        fpnKySo.ResumeLayout(False)
        fpnSoPhieu.ResumeLayout(False)
        fpnSoPhieu.PerformLayout()
        cmsTongSauTru.ResumeLayout(False)
        cmsBN100.ResumeLayout(False)
        ResumeLayout(False)
        PerformLayout()

    End Sub

End Class

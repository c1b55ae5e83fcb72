' Shows a list of advance-payment requests in a grid, filtered by a date range, a date kind, and
' the mtsKhoa and mtsDoiTuong selections, and raises RecordSelected or RecordMultiSelected with
' the chosen madenghitamung values. ReLoad drives DoGetData, which fills the two pick lists and
' calls the stored procedure; it hands the result to SrcDanhSach, which rebinds the grid while
' keeping its display state. The shared flag _bFlgIgnore stops change handlers from starting
' nested reloads while the constructor or ReLoad is setting controls. AdjustInterface hides or
' shows columns and shortens labels as the width changes. When the owner form is an MDI child, its
' Activated and Deactivate events show or hide this form through Opacity.
Imports LrConnectData
Imports LrHelperCore
Imports LrHelpers
Imports LrSystemCore
Imports System.ComponentModel

<DefaultEvent("RecordSelected")> _
Partial Public Class frmDsDeNghiTamUng
#Region "Private variables"
    ''' <summary>
    ''' Suppression flag checked by SizeChanged, the date, combo and selection change handlers and
    ''' the two date setters; while True they do nothing, so filling controls in code cannot start
    ''' another reload.
    ''' </summary>
    Protected Friend _bFlgIgnore As Boolean = False
    ''' <summary>
    ''' Row count shown in lblSoLuong: the whole table after a rebind, or the filtered count after
    ''' InitFilter.
    ''' </summary>
    Protected Friend _iCntBenhNhan As Integer = 0
    Protected Friend _tbDmKhoa As DataTable = Nothing
    Protected Friend _tbDmDoiTuong As DataTable = Nothing
    Protected Friend _tbDsKiemTra As DataTable = Nothing
    ''' <summary>
    ''' Form that holds the owner control, set by Show and ShowDialog; WithEvents lets its Activated
    ''' and Deactivate events drive the auto-hide.
    ''' </summary>
    Protected Friend WithEvents _frmOwner As Form = Nothing
    ''' <summary>
    ''' Backing field for MultiSelect; it controls whether the chon column and the "chon" menu items
    ''' are shown.
    ''' </summary>
    Protected Friend _MultiSelect As Boolean = False
#End Region

#Region "Private functions"
    ''' <summary>
    ''' Bit flags that pick what DoGetData loads; DanhMuc is 1 and DanhSachDeNghi takes the next
    ''' value, 2.
    ''' </summary>
    Protected Friend Enum Datas
        DanhMuc = 1
        DanhSachDeNghi
        ''' <summary>
        ''' 1 Or 2 = 3, so TatCa carries both bits and DoGetData runs both of its blocks.
        ''' </summary>
        TatCa = DanhMuc Or DanhSachDeNghi
    End Enum
    ''' <summary>
    ''' Nạp dữ liệu
    ''' </summary>
    ''' <param name="data"></param>
    ''' <param name="show"></param>
    ''' <param name="msg"></param>
    Private Sub DoGetData(Optional ByVal data As Datas = Datas.TatCa, Optional ByVal show As Boolean = True, Optional ByRef msg As String = "")
        ' Only the call that switched the cursor to wait restores it at Thoat, so a nested call
        ' leaves the outer wait cursor alone.
        Dim bWaitCursor As Boolean = ModPrirenorSys.IsWaitCursor
        If Not bWaitCursor Then
            ModPrirenorSys.SetCursor(Cursors.WaitCursor)
        End If
        msg = ""
        ' Pick-list block; a load error jumps to Thoat and skips the request list, but the cursor
        ' is still restored.
        If ModEnumUlt.IsSetBitOf(Datas.DanhMuc, data) Then
            'Khoa
            _tbDmKhoa = duLieuLamViec_.LayBangTheoTen(TbNames.dmkk, msg, "maloaikk = " & ModEnumUlt.IntVal(LrHelperCore.MaLoaiKKs.PhongKham), False, True, "", "")
            If Not ModPrirenorSys.IsNullOrEmpty(msg) Then : msg = "Lỗi khi nạp danh mục khoa: " & msg : GoTo Thoat
            End If
            'Hiển thị khoa
            Dim sKhoa As String = Me.mtsKhoa.SelectedString
            ' Rebinding clears the selection, so the previous SelectedString is saved first and
            ' set again on the copy; if none of it remains, everything is selected so the filter
            ' never ends up empty.
            Me.mtsKhoa.DataSource = _tbDmKhoa.Copy
            Me.mtsKhoa.SelectedString = sKhoa
            If Me.mtsKhoa.IsUnSelectedAll Then : Me.mtsKhoa.SelectAll()
            End If
            'Đối tượng
            _tbDmDoiTuong = duLieuLamViec_.LayBangTheoTen(TbNames.dmdoituong, msg, "", False, True, "", "")
            If Not ModPrirenorSys.IsNullOrEmpty(msg) Then : msg = "Lỗi khi nạp danh mục đối tượng: " & msg : GoTo Thoat
            End If
            'Hiển thị đối tượng
            Dim sDoiTuong As String = Me.mtsDoiTuong.SelectedString
            Me.mtsDoiTuong.DataSource = _tbDmDoiTuong.Copy
            Me.mtsDoiTuong.SelectedString = sDoiTuong
            If Me.mtsDoiTuong.IsUnSelectedAll Then : Me.mtsDoiTuong.SelectAll()
            End If
        End If
        If ModEnumUlt.IsSetBitOf(Datas.DanhSachDeNghi, data) Then
            ' A missing date (MinValue) falls back to the current time, and the range is widened
            ' to the start of the first day and the end of the last day so the whole of both days
            ' is included.
            Dim dTuNgay As Date = Me.uctTuNgay.Value
            If dTuNgay = Date.MinValue Then : dTuNgay = ModSoldarenHel.Now(Nothing)
            End If
            dTuNgay = ModPrirenorSys.BeginOfDay(dTuNgay, False)
            Dim dDenNgay As Date = Me.uctDenNgay.Value
            If dDenNgay = Date.MinValue Then : dDenNgay = ModSoldarenHel.Now(Nothing)
            End If
            dDenNgay = ModPrirenorSys.EndOfDay(dDenNgay, False)
            ' loaingay is SelectedIndex + 1, so the constructor's index 1 sends 2. When all or no
            ' items are ticked in a pick list, DBNull is sent in place of a list of codes.
            Dim tb As DataTable = duLieuLamViec_.StoredToDatatable("spgetdsdenghitamung", msg, _
                                                                    "tungay", SqlDbType.DateTime, dTuNgay, _
                                                                    "denngay", SqlDbType.DateTime, dDenNgay, _
                                                                    "loaingay", SqlDbType.Int, Me.cbxLoaiNgay.SelectedIndex + 1, _
                                                                    "makk", SqlDbType.NVarChar, If(Me.mtsKhoa.IsSelectedAll OrElse Me.mtsKhoa.IsUnSelectedAll, DBNull.Value, Me.mtsKhoa.SelectedString), _
                                                                    "madoituong", SqlDbType.NVarChar, If(Me.mtsDoiTuong.IsSelectedAll OrElse Me.mtsDoiTuong.IsUnSelectedAll, DBNull.Value, Me.mtsDoiTuong.SelectedString))
            If Not ModPrirenorSys.IsNullOrEmpty(msg) Then : msg = "Lỗi khi nạp danh sách đề nghị tạm ứng: " & msg : GoTo Thoat
            End If
            ' Adds the Boolean chon column, default False, that holds the multi-select ticks read
            ' by btnChon_Click and ChonTatCa.
            If tb IsNot Nothing Then
                Dim col As New DataColumn("chon", GetType(Boolean))
                col.DefaultValue = False
                tb.Columns.Add(col)
            End If
            ' Even a Nothing result is assigned, which clears the grid and sets the count to 0.
            Me.SrcDanhSach = tb
        End If
' Jump target for every error path, so the cursor reset runs however the load ends.
Thoat:
        If Not bWaitCursor Then
            ModPrirenorSys.SetCursor(Cursors.Default)
        End If
    End Sub
    ''' <summary>Khởi tạo giao diện</summary>
    Private Sub InitInterface()
        ' Safe to call more than once: ReLoad, Load and the MultiSelect setter all call it to show
        ' the chon column and the "chon" menu items only in multi-select mode and to set the
        ' amount format, e.g. iDinhDangThanhTien_ = 2 gives "N2".
        Me.dtcChon.Visible = Me.MultiSelect
        Me.cbxLoaiNgay.Visible = True
        Me.lblTuNgay.Margin = New Padding(3, 5, 0, 0)
        Me.lblDenNgay.Margin = New Padding(0, 5, 0, 0)

        'Nhóm chon
        Me.cmsOptions.Items.Cast(Of ToolStripItem).ToList.ForEach(Sub(item) If item.AccessibleName = "chon" Then item.Visible = Me.MultiSelect)
        'Định dạng hiển thị số tiền
        Me.dtcSoTien.DefaultCellStyle.Format = "N" & iDinhDangThanhTien_
    End Sub
    ''' <summary>Điều chỉnh giao diện cho phù hợp với kích thước</summary>
    Private Sub AdjustInterface()
        'Nội trú
        If Me.Width > 350 AndAlso Not Me.dtcNoiTru.Visible Then
            ' Each rule changes a control only when its state differs from the target; at exactly
            ' 350 neither branch runs and the column keeps its state.
            Me.dtcNoiTru.Visible = True
        ElseIf Me.Width < 350 AndAlso Me.dtcNoiTru.Visible Then
            Me.dtcNoiTru.Visible = False
        End If
        ' Below 400 the total label is hidden and the search box narrows to 115 with a shorter
        ' watermark; above 400 both return.
        If Me.Width < 400 AndAlso Me.lblTongSo.Visible Then
            Me.lblTongSo.Visible = False
            Me.grsTimChiTiet.Width = 115
            Me.grsTimChiTiet.WatermarkText = "Tìm BN..."
        ElseIf Me.Width > 400 AndAlso Not Me.lblTongSo.Visible Then
            Me.lblTongSo.Visible = True
            Me.grsTimChiTiet.Width = 135
            Me.grsTimChiTiet.WatermarkText = "Tìm bệnh nhân..."
        End If
        If Me.Width > 425 AndAlso Me.lblTongSo.Text <> "Tổng số:" Then
            Me.lblTongSo.Text = "Tổng số:"
        ElseIf Me.Width < 425 AndAlso Me.lblTongSo.Text <> "Tổng:" Then
            Me.lblTongSo.Text = "Tổng:"
        End If
        If Me.Width > 465 AndAlso Me.lblTuNgay.Text <> "&Từ ngày" Then
            Me.lblTuNgay.Text = "&Từ ngày"
            Me.lblDenNgay.Text = "Đế&n ngày"
        ElseIf Me.Width < 465 AndAlso Me.lblTuNgay.Text <> "&Từ" Then
            Me.lblTuNgay.Text = "&Từ"
            Me.lblDenNgay.Text = "Đế&n"
        End If
        ' cbxLoaiNgay takes three widths: 100 up to 385, 125 up to 500, then 150.
        If Me.Width <= 385 AndAlso cbxLoaiNgay.Width <> 100 Then
            Me.cbxLoaiNgay.Width = 100
        ElseIf Me.Width > 385 AndAlso Me.Width <= 500 AndAlso cbxLoaiNgay.Width <> 125 Then
            Me.cbxLoaiNgay.Width = 125
        ElseIf Me.Width > 500 AndAlso cbxLoaiNgay.Width <> 150 Then
            cbxLoaiNgay.Width = 150
        End If
        If Me.Width <= 515 AndAlso uctTuNgay.Width <> 87 Then
            Me.uctTuNgay.Width = 87
            Me.uctDenNgay.Width = 87
        ElseIf Me.Width > 515 AndAlso uctTuNgay.Width <> 95 Then
            Me.uctTuNgay.Width = 95
            Me.uctDenNgay.Width = 95
        End If
        'Cột số tiền
        If Me.Width < 400 AndAlso Me.dtcSoTien.Visible Then
            ' Order matters: the later column rules add the widths of columns already judged
            ' visible here, so dtcSoTien must be decided first.
            Me.dtcSoTien.Visible = False
        ElseIf Me.Width >= 400 AndAlso Not Me.dtcSoTien.Visible Then
            Me.dtcSoTien.Visible = True
        End If
        'Cột ngày đề nghị
        If Me.Width < (400 + If(Me.dtcSoTien.Visible, Me.dtcSoTien.Width, 0)) AndAlso Me.dtcNgayDeNghi.Visible Then
            ' Example: if dtcSoTien is visible and 100 wide, dtcNgayDeNghi needs Width >= 500; at
            ' 499 it is hidden.
            Me.dtcNgayDeNghi.Visible = False
        ElseIf Me.Width >= (400 + If(Me.dtcSoTien.Visible, Me.dtcSoTien.Width, 0)) AndAlso Not Me.dtcNgayDeNghi.Visible Then
            Me.dtcNgayDeNghi.Visible = True
        End If
        'Cột ngày đăng ký
        If Me.Width > (400 + If(Me.dtcSoTien.Visible, Me.dtcSoTien.Width, 0) + If(Me.dtcNgayDeNghi.Visible, Me.dtcNgayDeNghi.Width, 0)) AndAlso Not Me.dtcNgayDK.Visible Then
            ' Continuing the example with dtcNgayDeNghi at 85, dtcNgayDK shows only above 585. The
            ' date widths are set further down, so this check uses the widths from the previous
            ' pass.
            Me.dtcNgayDK.Visible = True
        ElseIf Me.Width < (400 + If(Me.dtcSoTien.Visible, Me.dtcSoTien.Width, 0) + If(Me.dtcNgayDeNghi.Visible, Me.dtcNgayDeNghi.Width, 0)) AndAlso Me.dtcNgayDK.Visible Then
            Me.dtcNgayDK.Visible = False
        End If
        'Độ rộng cột ngày
        If Me.Width <= 650 AndAlso Me.dtcNgayDeNghi.Width <> 85 Then
            ' Both date columns always get the same width: 85 up to 650, 110 above.
            ModPrirenorSys.SetPropertySameValue("Width", 85, Me.dtcNgayDeNghi, Me.dtcNgayDK)
        ElseIf Me.Width > 650 AndAlso Me.dtcNgayDeNghi.Width <> 110 Then
            ModPrirenorSys.SetPropertySameValue("Width", 110, Me.dtcNgayDeNghi, Me.dtcNgayDK)
        End If

        'Cột mã BN
        If Me.Width <= 725 AndAlso Me.dtcMaBN.Visible Then
            ' dtcMaBN depends only on width: shown above 725.
            Me.dtcMaBN.Visible = False
        ElseIf Me.Width > 725 AndAlso Not Me.dtcMaBN.Visible Then
            Me.dtcMaBN.Visible = True
        End If
        'Cột khoa
        If Me.Width <= (785 + If(Me.dtcSoTien.Visible, Me.dtcSoTien.Width, 0) + If(Me.dtcNgayDeNghi.Visible, Me.dtcNgayDeNghi.Width, 0)) AndAlso Me.dtcKhoa.Visible Then
            ' dtcKhoa uses a base of 785 plus the visible amount and request-date widths;
            ' dtcDoiTuong below also adds dtcKhoa's width, so it is hidden before dtcKhoa as the
            ' form narrows.
            Me.dtcKhoa.Visible = False
        ElseIf Me.Width > (785 + If(Me.dtcSoTien.Visible, Me.dtcSoTien.Width, 0) + If(Me.dtcNgayDeNghi.Visible, Me.dtcNgayDeNghi.Width, 0)) AndAlso Not Me.dtcKhoa.Visible Then
            Me.dtcKhoa.Visible = True
        End If
        'Cột đối tượng
        If Me.Width <= (785 + If(Me.dtcSoTien.Visible, Me.dtcSoTien.Width, 0) + If(Me.dtcKhoa.Visible, Me.dtcKhoa.Width, 0) + If(Me.dtcNgayDeNghi.Visible, Me.dtcNgayDeNghi.Width, 0)) AndAlso Me.dtcDoiTuong.Visible Then
            Me.dtcDoiTuong.Visible = False
        ElseIf Me.Width > (785 + If(Me.dtcSoTien.Visible, Me.dtcSoTien.Width, 0) + If(Me.dtcKhoa.Visible, Me.dtcKhoa.Width, 0) + If(Me.dtcNgayDeNghi.Visible, Me.dtcNgayDeNghi.Width, 0)) AndAlso Not Me.dtcDoiTuong.Visible Then
            Me.dtcDoiTuong.Visible = True
        End If

        'Căn chỉnh vị trí
        If Me.mtsKhoa.Width <> (Me.uctDenNgay.Right - Me.mtsKhoa.Left) Then
            ' Stretches mtsKhoa to end where uctDenNgay ends, and mtsDoiTuong follows so both pick
            ' lists line up.
            Me.mtsKhoa.Width = (Me.uctDenNgay.Right - Me.mtsKhoa.Left)
        End If
        If Me.mtsDoiTuong.Width <> Me.mtsKhoa.Width Then
            Me.mtsDoiTuong.Width = Me.mtsKhoa.Width
        End If
        If Me.fpnNgay.Height < (Me.fpnLine1.Height + Me.fpnLine2.Height) Then
            Me.fpnNgay.Height = 1
        End If
    End Sub
    ''' <summary>Cho phép thông báo lỗi có thể thực hiện reset một số cờ nếu cần</summary>
    ''' <param name="text">Nội dung thông báo</param>
    ''' <param name="resetIgnoreFlag">Reset cờ Ignore nếu cần</param>
    Private Sub ErrorMessage(ByVal text As String, Optional ByVal title As String = "", Optional ByVal resetIgnoreFlag As Boolean = True, Optional ByVal resetCursor As Boolean = True)
        ' Resets the cursor first so the message box is not shown under a wait cursor.
        If resetCursor Then : Me.Cursor = Cursors.Default
        End If
        ModMsgBox.MsgBox(text, title, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
        ' By default clears _bFlgIgnore after the message, whatever value it had before.
        If resetIgnoreFlag Then : _bFlgIgnore = False
        End If
    End Sub
    ''' <summary>Thiết lập thuộc tính chọn cho tất cả bản ghi</summary>
    ''' <param name="chon">True: Chọn, False: Bỏ chọn</param>
    Private Sub ChonTatCa(Optional ByVal chon As Boolean = True, Optional ByVal gr As GridGroup = Nothing)
        ' With a group, only that group's rows are changed; without one, every row of the table
        ' is.
        For Each r As DataRow In CType(If(gr Is Nothing, Me.SrcDanhSach.Rows, gr.TableRows), IEnumerable)
            ' Group header rows live in the same table but are not requests, so they are never
            ' ticked.
            If Not Me.grgGropNhom.IsGroupHeader(r) Then
                r.Item("chon") = chon
            End If
        Next
        ' Refreshes the header checkbox of dtcChon to match the new ticks.
        Me.UpdateChkState()
    End Sub
    ''' <summary>Cập nhật trạng thái của checkbox theo trạng thái chọn của danh sách</summary>
    Private Sub UpdateChkState()
        Me.expCheck.UpdateCheckState(dtcChon)
    End Sub
#End Region

#Region "Public properties"
    ''' <summary>
    ''' True: Cho phép chọn nhiều mã KCB; False: Chỉ cho phép chọn một mã KCB
    ''' </summary>
    <System.ComponentModel.DefaultValue(False), _
     Description("True: Cho phép chọn nhiều mã KCB; False: Chỉ cho phép chọn một mã KCB")> _
    Public Property MultiSelect() As Boolean
        Get
            Return _MultiSelect
        End Get
        Set(ByVal value As Boolean)
            ' Switching mode re-lays out the chon controls and clears every tick, so no selection
            ' made in the other mode is carried over.
            _MultiSelect = value
            Me.InitInterface()
            If Me.SrcDanhSach IsNot Nothing Then
                Me.SrcDanhSach.Rows.Cast(Of DataRow).ToList.ForEach(Sub(r) If Not Me.grgGropNhom.IsGroupHeader(r) Then r("chon") = False)
            End If
            ' Keeps the grid's own row multi-select in step with the property.
            Me.dtgContent.MultiSelect = Me.MultiSelect
        End Set
    End Property
    ''' <summary>Từ ngày</summary>
    Public Property TuNgay() As Date
        Get
            Return CType(ModPrirenorSys.IsNullOrEmpty(Me.uctTuNgay.Value, Nothing), Date)
        End Get
        Set(ByVal value As Date)
            Me.uctTuNgay.Value = value
            ' Reloads only the request list, and only at run time when no reload or setup is
            ' already in progress.
            If Not ModPrirenorCom.ChkDesignMode AndAlso Not _bFlgIgnore Then
                Me.ReLoad(Datas.DanhSachDeNghi)
            End If
        End Set
    End Property
    ''' <summary>Đến ngày</summary>
    Public Property DenNgay() As Date
        Get
            Return CType(ModPrirenorSys.IsNullOrEmpty(Me.uctDenNgay.Value, Nothing), Date)
        End Get
        Set(ByVal value As Date)
            Me.uctDenNgay.Value = value
            If Not ModPrirenorCom.ChkDesignMode AndAlso Not _bFlgIgnore Then
                Me.ReLoad(Datas.DanhSachDeNghi)
            End If
        End Set
    End Property
    ''' <summary>Cho phép ẩn hiện nếu form là MDI child và form đang ẩn thì tự động hiện, và ngược lại</summary>
    Public Property AutoHide() As Boolean
        Get
            Return Me._AutoHide
        End Get
        Set(ByVal value As Boolean)
            Me._AutoHide = value
        End Set
    End Property
    ''' <summary>
    ''' Default True; read by the owner's Activated and Deactivate handlers.
    ''' </summary>
    Public Property _AutoHide() As Boolean = True
#End Region

#Region "Others properties"
    ''' <summary>Nạp DataTable vào Grid</summary>
    Protected Friend Property SrcDanhSach() As DataTable
        Get
            Return CType(Me.dtgContent.DataSource, DataTable)
        End Get
        Set(ByVal value As DataTable)
            ' Counts rows before binding so the label shows the unfiltered total.
            Me._iCntBenhNhan = If(value Is Nothing, 0, value.Rows.Count)
            ' Captures the grid's display state before rebinding and applies it again afterwards,
            ' so replacing the data does not reset the view.
            Dim gdi As GridDisplayInfo = GridDisplayInfo.GetDisplayInfo(Me.dtgContent)
            Me.dtgContent.DataSource = value
            gdi.SetDisplayInfo(Me.dtgContent)
            ' Reapplies the pick-list filter through the change handler; inside ReLoad the ignore
            ' flag is set, so it does nothing there, and the stored procedure has already received
            ' the same selections.
            Me.mtsKhoa_SelectedValueChanged(Nothing, Nothing)
            Me.lblSoLuong.Text = CStr(If(Me.SrcDanhSach Is Nothing, "0", Me._iCntBenhNhan))
            Me.expCheck.UpdateCheckState(Me.dtcChon)
        End Set
    End Property
    ''' <summary>Trả về đối tượng DataView gán cho DataSource của Grid</summary>
    Protected Friend ReadOnly Property DefaultView() As DataView
        Get
            ' Nothing when no table is bound; InitFilter checks for this before setting a filter.
            Return If(Me.SrcDanhSach Is Nothing, Nothing, Me.SrcDanhSach.DefaultView)
        End Get
    End Property
#End Region

#Region "Event Handler"
    ''' <summary>Event này xảy ra khi người dùng chọn 1 bản ghi đề nghị tạm ứng</summary>
    ''' <param name="sender">Đối tượng gửi event</param>
    ''' <param name="maDeNghiTamUng">Đề nghị tạm ứng được chọn</param>
    <Description("Event này xảy ra khi người dùng chọn 1 bản ghi đề nghị tạm ứng"), _
     Category("frmDsDeNghiTamUng")> _
    Public Event RecordSelected(ByVal sender As Object, ByVal maDeNghiTamUng As Integer)
    ''' <summary>Event này xảy ra người dùng chọn nhiều bản ghi đề nghị tạm ứng</summary>
    ''' <param name="sender">Đối tượng gửi event</param>
    ''' <param name="maDeNghiTamUngs">Danh sách các đề nghị tạm ứng được chọn</param>
    <Description("Event này xảy ra người dùng chọn nhiều bản ghi đề nghị tạm ứng"), _
     Category("frmDsDeNghiTamUng")> _
    Public Event RecordMultiSelected(ByVal sender As Object, ByVal maDeNghiTamUngs() As Integer)
    ''' <summary>Xử lý các phím tắt, đây là phần header của hàm Mặc định ProcessCmdKey của form sẽ gọi hàm này, xử lý và trả trị</summary>
    ''' <param name="msg"></param>
    ''' <param name="keyData"></param>
    ''' <returns></returns>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Every command key goes through DoProcessCmdKey, which callers can also call directly.
        Return Me.DoProcessCmdKey(msg, keyData)
    End Function
    ''' <summary>Event xảy ra trước khi đối tượng xử lý CmdKey</summary>
    <Category("frmDsDeNghiTamUng"), _
     Description("Event xảy ra trước khi đối tượng xử lý CmdKey")> _
    Public Event PreProcessCmdKey As EventHandler(Of ProcessCmdKeyEventArgs)
#End Region

#Region "Public functions"
    ''' <summary>
    ''' Nạp dữ liệu
    ''' </summary>
    Public Sub ReLoad()
        ' Full reload of the pick lists and the request list; errors are shown and no result is
        ' returned.
        Me.ReLoad(Datas.TatCa)
    End Sub
    ''' <summary>
    ''' Hiển thị cửa sổ
    ''' </summary>
    ''' <param name="owner">Cửa sổ ông chủ</param>
    Public Overloads Sub Show(ByVal owner As System.Windows.Forms.IWin32Window)
        ' owner must be a Control, or the cast throws; its form is kept so the auto-hide handlers
        ' follow that form.
        Me._frmOwner = CType(owner, Control).FindForm
        MyBase.Show(owner)
    End Sub
    ''' <summary>
    ''' Hiển thị cửa sổ
    ''' </summary>
    ''' <param name="owner">Cửa sổ ông chủ</param>
    Public Overloads Function ShowDialog(ByVal owner As System.Windows.Forms.IWin32Window) As Object
        ' Same owner capture as Show, then returns the dialog result as Object.
        Me._frmOwner = CType(owner, Control).FindForm
        Return MyBase.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Xử lý các phím tắt
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="keyData"></param>
    ''' <returns></returns>
    Public Function DoProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Subscribers to PreProcessCmdKey see each key first and can stop all further handling by
        ' setting Handled.
        Dim e As New ProcessCmdKeyEventArgs(msg, keyData, False)
        RaiseEvent PreProcessCmdKey(Me, e)
        If e.Handled Then : Return True
        End If

        'Tìm active control
        Dim ctl As Object = Me.ActiveControl
        ' Walks down nested containers through their ActiveControl property, so ctl is the focused
        ' leaf control.
        While ctl IsNot Nothing AndAlso ctl.GetType.GetProperty("ActiveControl") IsNot Nothing
            ctl = ctl.ActiveControl
        End While
        ' Ctrl+Shift+R reloads everything.
        If keyData = (Keys.R Or Keys.Shift Or Keys.Control) Then
            Me.ReLoad()
            Return True
        ElseIf keyData = Keys.F11 Then
            ' F11 opens the translation dialog and applies the result with CuaSo.Dich only when it
            ' returns OK.
            Using frm As New frmDichThuat(Me, "")
                If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    CuaSo.Dich(Me, "")
                End If
            End Using
            Return True
        ElseIf ctl Is Me.grsTimChiTiet Then
            'Chặn phía trên và phía dưới chạy vào grid
            If {Keys.Up, Keys.Down, Keys.PageUp, Keys.PageDown}.Contains(keyData) OrElse _
                (keyData = Keys.Left AndAlso Me.grsTimChiTiet.SelectionLength = 0 AndAlso Me.grsTimChiTiet.SelectionStart = 0) OrElse _
                (keyData = Keys.Right AndAlso Me.grsTimChiTiet.SelectionLength = 0 AndAlso Me.grsTimChiTiet.SelectionStart = Me.grsTimChiTiet.Text.Length) Then
                ' While the search box has focus, Up, Down, PageUp and PageDown are passed to the
                ' grid's non-public OnKeyDown through reflection, so the rows can be moved through
                ' while typing. Left and Right are passed only when the caret sits at the start or
                ' end with nothing selected; otherwise they still move the caret.
                Dim miKeyDown = GetType(DataGridView).GetMethod("OnKeyDown", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                If miKeyDown IsNot Nothing Then
                    miKeyDown.Invoke(Me.dtgContent, New Object() {New KeyEventArgs(keyData)})
                    Return True
                End If
            End If
        End If
        ' The function keys press the matching buttons, so each has a single code path.
        If keyData = Keys.F2 Then
            Me.btnChon.PerformClick()
            Return True
        ElseIf keyData = Keys.F5 Then
            Me.btnRefresh.PerformClick()
            Return True
        ElseIf keyData = Keys.F6 Then
            Me.btnExcel.PerformClick()
            Return True
        ElseIf keyData = Keys.Escape Then
            Me.Close()
            Return True
        ElseIf keyData = (Keys.F Or Keys.Control) Then
            ModPrirenorSys.FocusAndSelectAll(Me.grsTimChiTiet)
            Return True
        ElseIf ctl Is Me.grsTimChiTiet AndAlso keyData = Keys.Enter Then
            ' Enter in the search box opens the current row as if it were double-clicked; with no
            ' current cell the key goes on to the default handling.
            If Me.dtgContent.CurrentCell IsNot Nothing Then
                Me.dtgContent_CellDoubleClick(Me.dtgContent, New DataGridViewCellEventArgs(Me.dtgContent.CurrentCell.ColumnIndex, Me.dtgContent.CurrentCell.RowIndex))
                Return True
            End If
        End If
        ' Keys not used above go to DiChuyenConTro, then to the base form.
        If ModDiChuyenConTro.DiChuyenConTro(keyData, ctl, False, Nothing, Nothing, Nothing, False, True) Then : Return True
        Else : Return MyBase.ProcessCmdKey(msg, keyData)
        End If
    End Function
#End Region

#Region "Private constructors"
    ''' <summary>
    ''' Nạp dữ liệu
    ''' </summary>
    Protected Friend Function ReLoad(ByVal data As Datas) As Boolean
        ' Keeps the caller's flag; only a call that found it False sets it and clears it again, so
        ' nested reloads do not end an outer suppression early.
        Dim bFlgIgnore As Boolean = _bFlgIgnore
        If Not bFlgIgnore Then
            _bFlgIgnore = True
        End If
        Dim sErr As String = ""
        ' Runs with the flag set, so rebinding the pick lists and the grid does not fire a second
        ' reload through the change handlers.
        Me.DoGetData(data, True, sErr)
        If Not bFlgIgnore Then
            _bFlgIgnore = False
        End If
        ' Errors are shown only after the flag is restored, since ErrorMessage changes it by
        ' default.
        If Not ModPrirenorSys.IsNullOrEmpty(sErr) Then : Me.ErrorMessage(sErr)
        End If
        ' Reapplies the chon visibility and amount format after the grid is rebound.
        Me.InitInterface()
        Return ModPrirenorSys.IsNullOrEmpty(sErr)
    End Function
    ''' <summary>Khởi tạo bộ lọc dữ liệu</summary>
    Protected Friend Sub InitFilter()
        ' Builds a RowFilter only for visible pick lists that have a partial selection; all or
        ' none selected adds no condition.
        If Me.DefaultView IsNot Nothing Then
            Dim s As String = ""
            If Me.mtsKhoa.Visible Then
                ' Example: if mtsKhoa.SelectedString is "1,3" and all of mtsDoiTuong is selected,
                ' the filter is "makk IN (1,3)"; with both partial, the two parts are joined by "
                ' AND ".
                s &= If(Me.mtsKhoa.IsSelectedAll OrElse Me.mtsKhoa.IsUnSelectedAll, "", (If(ModPrirenorSys.IsNullOrEmpty(s), "", " AND ")) & "makk IN (" & Me.mtsKhoa.SelectedString & ")")
            End If
            If Me.mtsDoiTuong.Visible Then
                s &= If(Me.mtsDoiTuong.IsSelectedAll OrElse Me.mtsDoiTuong.IsUnSelectedAll, "", (If(ModPrirenorSys.IsNullOrEmpty(s), "", " AND ")) & "madoituong IN (" & Me.mtsDoiTuong.SelectedString & ")")
            End If
            ' Filtering DefaultView is what the grid shows, since the table is bound directly.
            Me.DefaultView.RowFilter = s
            ' The count is taken from a separate view with the same filter and written to
            ' lblSoLuong.
            Dim dv As DataView = If(Me.SrcDanhSach Is Nothing, Nothing, New DataView(Me.SrcDanhSach))
            If dv IsNot Nothing Then
                dv.RowFilter = s
                Me._iCntBenhNhan = dv.Count
                Me.lblSoLuong.Text = CStr(Me._iCntBenhNhan)
            End If
        End If
    End Sub
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Khởi tạo
    ''' </summary>
    Public Sub New()
        ' Set before InitializeComponent so the SizeChanged, date and combo handlers ignore the
        ' setup below; the first data load happens in Shown.
        _bFlgIgnore = True
        InitializeComponent()
        ' Set while the flag is True, so AdjustInterface is not run here.
        Me.Size = New Size(565, 650)

        dongboluoi(dtgContent)
        ModPrirenorSys.SetColumnsReadOnly(Me.dtgContent, True)
        ' Starts with row multi-select on; the MultiSelect setter later makes it match the
        ' property.
        Me.dtgContent.MultiSelect = True

        Dim bFlgIgnore As Boolean = _bFlgIgnore
        If Not bFlgIgnore Then
            _bFlgIgnore = True
        End If
        Me.lblSoLuong.Text = "0"
        Dim dt As Date = ModSoldarenHel.Now(Nothing)
        ' Default range is the last seven days up to now; the setters do not reload because the
        ' flag is still True.
        Me.TuNgay = dt.AddDays(-7)
        Me.DenNgay = dt
        ' Index 1 makes DoGetData send loaingay = 2.
        Me.cbxLoaiNgay.SelectedIndex = 1
        If Not bFlgIgnore Then
            _bFlgIgnore = False
        End If
        Me.expCheck.SetMultiCheckEnabled(Me.dtcChon, True, True)
        ' Change handlers are live from here on.
        _bFlgIgnore = False
    End Sub
#End Region

#Region "Form Event Handler"

    Private Sub frmDsDeNghiTamUng_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Applies the chon visibility before the first paint.
        Me.InitInterface()
        Me.dtgContent.Refresh()
        ' Translation runs only at run time, under a wait cursor that is switched back only if
        ' this handler switched it on.
        If Not ModPrirenorCom.ChkDesignMode() Then
            Dim bWaitcurrorr As Boolean = ModPrirenorSys.IsWaitCursor
            If Not bWaitcurrorr Then
                ModPrirenorSys.SetCursor(Cursors.WaitCursor)
            End If
            CuaSo.Dich(Me, "")
            If Not bWaitcurrorr Then
                ModPrirenorSys.SetCursor(Nothing)
            End If
        End If
    End Sub

    Private Sub frmDsDeNghiTamUng_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.Refresh()
        Dim sErr As String = ""
        Me.btnChon.Focus()
        ' Lays out for the current width before the first load, then ReLoad fills the pick lists
        ' and the list.
        Me.AdjustInterface()
        Me.ReLoad()
        ModPrirenorSys.SetCursor(Nothing)
    End Sub

    Private Sub frmDsDeNghiTamUng_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Skips layout while setup or a reload is in progress.
        If _bFlgIgnore Then : Exit Sub
        End If
        Me.AdjustInterface()
    End Sub

    Private Sub btnThoat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnThoat.Click
        Me.Close()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Me.ReLoad()
    End Sub

    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        ' Exports the grid as shown to DsDeNghiTamUng.xlsx.
        ModPrirenorHel.XuatExcel(Me.dtgContent, "DsDeNghiTamUng.xlsx", True, "Xuất Excel")
    End Sub

    Private Sub btnChon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChon.Click
        Dim msg As String = ""
        If Me.MultiSelect Then
            ' Collects madenghitamung from every ticked content row, skipping group headers; with
            ' no table the list is Nothing and gets the same message as an empty list.
            Dim lst() As Integer = If(Me.SrcDanhSach Is Nothing, Nothing, Me.SrcDanhSach.Rows.Cast(Of DataRow).Where(Function(r) Not Me.grgGropNhom.IsGroupHeader(r) AndAlso ModPrirenorSys.IsNullOrEmpty(r("chon"), False)).Select(Function(r) CInt(r("madenghitamung"))).ToArray)
            If lst Is Nothing OrElse lst.Count = 0 Then
                msg = "Không có phiếu đề nghị tạm thu nào được chọn."
            Else
                ' The form is minimized before the event is raised, so the handler's own windows
                ' are not covered by this list.
                Me.WindowState = FormWindowState.Minimized
                RaiseEvent RecordMultiSelected(Me, lst)
            End If
        Else
            ' The grid shows DefaultView, so the current row index is looked up in that view, not
            ' in the table.
            Dim dr As DataRow = If(Me.dtgContent.CurrentCell Is Nothing, Nothing, Me.SrcDanhSach.DefaultView.Item(Me.dtgContent.CurrentCell.RowIndex).Row)
            If dr Is Nothing OrElse Me.grgGropNhom.IsGroupHeader(dr) Then
                msg = "Không có phiếu đề nghị tạm thu nào được chọn."
            Else
                Me.WindowState = FormWindowState.Minimized
                RaiseEvent RecordSelected(Me, CInt(dr("madenghitamung")))
            End If
        End If
        If Not ModPrirenorSys.IsNullOrEmpty(msg) Then : Me.ErrorMessage(msg)
        End If
    End Sub

    Private Sub dtgContent_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgContent.CellDoubleClick
        ' Ignored during a reload and on group header rows; RowIndex -1, the column header, is
        ' ignored below.
        If _bFlgIgnore OrElse Me.grgGropNhom.IsGroupHeader(e.RowIndex) Then : Exit Sub
        End If
        If e.RowIndex >= 0 Then
            Dim dr As DataRow = Me.SrcDanhSach.DefaultView.Item(e.RowIndex).Row
            If dr Is Nothing Then : Exit Sub
            End If
            ' Double-click always selects a single request, even in multi-select mode.
            Me.WindowState = FormWindowState.Minimized
            RaiseEvent RecordSelected(Me, CInt(dr("madenghitamung")))
        End If
    End Sub

    Private Sub ChonTatCaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChọnTấtCảToolStripMenuItem.Click, BỏChọnTấtCảToolStripMenuItem.Click, ĐảoNgượcChọnToolStripMenuItem.Click
        If Me.SrcDanhSach Is Nothing Then : Exit Sub
        End If
        ' Select all and clear all go through ChonTatCa, which also refreshes the header checkbox.
        If sender Is ChọnTấtCảToolStripMenuItem Then
            Me.ChonTatCa(True)
        ElseIf sender Is BỏChọnTấtCảToolStripMenuItem Then
            Me.ChonTatCa(False)
        ElseIf sender Is ĐảoNgượcChọnToolStripMenuItem Then
            ' Inverts each content row's tick; a DBNull tick counts as False, so it becomes True.
            Me.SrcDanhSach.Rows.Cast(Of DataRow).ToList.ForEach(Sub(r) If Not Me.grgGropNhom.IsGroupHeader(r) Then r.Item("chon") = Not ModPrirenorSys.IsDBNull(r.Item("chon"), False))
        End If
    End Sub

    Private Sub ChonTrongNhomoolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChọnTấtCảToolStripMenuItem1.Click, BỏChọnTấtCảToolStripMenuItem1.Click
        ' Finds the group that holds the current row; with no current cell or no group, nothing
        ' changes.
        Dim gr As GridGroup = If(Me.dtgContent.CurrentCell Is Nothing, Nothing, Me.grgGropNhom.GetGroupByGridRow(Me.dtgContent.CurrentCell.RowIndex, False))
        If gr Is Nothing Then : Exit Sub
        End If
        If sender Is ChọnTấtCảToolStripMenuItem1 Then
            Me.ChonTatCa(True, gr)
        ElseIf sender Is BỏChọnTấtCảToolStripMenuItem1 Then
            Me.ChonTatCa(False, gr)
        End If
    End Sub

    Private Sub GopNhomToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles KhôngGộpNhómToolStripMenuItem.Click, TheoNgàythanhToánToolStripMenuItem.Click, TheoKhoaToolStripMenuItem.Click, TheoNgàyĐăngKýToolStripMenuItem.Click, TheoDạngĐiềuTrịToolStripMenuItem.Click
        ' Unchecks every grouping option so only the one clicked ends up checked.
        Me.NhómTheoToolStripMenuItem.DropDownItems.Cast(Of ToolStripMenuItem).ToList.ForEach(Sub(item) item.Checked = False)
        If sender Is Me.KhôngGộpNhómToolStripMenuItem Then
            Me.grgGropNhom.GroupOn = ""
        ElseIf sender Is Me.TheoNgàyĐăngKýToolStripMenuItem Then
            Me.grgGropNhom.GroupOn = "ngaydkgr"
            Me.grgGropNhom.DisplayOn = "txtngaydk"
        ElseIf sender Is Me.TheoKhoaToolStripMenuItem Then
            Me.grgGropNhom.GroupOn = "makk"
            Me.grgGropNhom.DisplayOn = "tenkk"
        ElseIf sender Is Me.TheoNgàythanhToánToolStripMenuItem Then
            Me.grgGropNhom.GroupOn = "ngayttgr"
            Me.grgGropNhom.DisplayOn = "txtngaytt"
        ElseIf sender Is Me.TheoDạngĐiềuTrịToolStripMenuItem Then
            ' Grouping by noitru sets no DisplayOn; the header text comes from
            ' grgGropNhom_GroupDisplayedTextNeeded.
            Me.grgGropNhom.GroupOn = "noitru"
        End If
        ' Late-bound on sender; every sender here is a ToolStripMenuItem.
        sender.Checked = True
    End Sub

    Private Sub cmsOptions_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsOptions.Opening
        ' The current-group submenu works only when the list is grouped and a row is current,
        ' since its handler needs a group from the current cell.
        Me.NhómhiệnTạiToolStripMenuItem.Enabled = Me.grgGropNhom.IsGrouped AndAlso Me.dtgContent.CurrentCell IsNot Nothing
    End Sub
    'Kích hoạt hoặc ẩn cửa sổ thì ẩn hoặc hiện theo
    Private Sub _frmOwner_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles _frmOwner.Activated
        ' Shows this form again when the owner, an MDI child, is activated; it acts only when
        ' AutoHide is on, the form is visible and Opacity is 0.
        If Me.IsDisposed OrElse Not Me.AutoHide OrElse Not Me._frmOwner.IsMdiChild OrElse Not Me.Visible OrElse Me.Opacity <> 0 Then : Exit Sub
        End If
        Me.Opacity = 1
    End Sub
    Private Sub _frmOwner_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles _frmOwner.Deactivate
        ' Matching hide when the owner is deactivated; it acts only from Opacity 1, so the form is
        ' never hidden twice.
        If Me.IsDisposed OrElse Not Me.AutoHide OrElse Not Me._frmOwner.IsMdiChild OrElse Not Me.Visible OrElse Me.Opacity <> 1 Then : Exit Sub
        End If
        Me.Opacity = 0
    End Sub

    Private Sub uctTuNgay_Validating(sender As Object, e As CancelEventArgs) Handles uctTuNgay.Validating, uctDenNgay.Validating
        ' An empty date is replaced with the current time, so neither date is left blank after the
        ' user leaves the field.
        If sender.Value = Nothing Then
            sender.Value = ModSoldarenHel.Now(Nothing)
        End If
    End Sub
    Private Sub uctNgay_ValueChanged(sender As Object, e As System.EventArgs) Handles uctTuNgay.ValueChanged, uctDenNgay.ValueChanged
        ' A date change by the user reloads everything, including the pick lists; changes made
        ' during setup or a reload, or to an empty value, are ignored.
        If _bFlgIgnore OrElse sender.Value = Nothing Then : Exit Sub
        End If
        Me.ReLoad()
    End Sub

    Private Sub grgGropNhom_GroupDisplayedTextNeeded(ByVal sender As Object, ByVal e As LrSystemCore.GridGroupTextNeededEventArgs) Handles grgGropNhom.GroupDisplayedTextNeeded
        If Me.grgGropNhom.GroupOn = "noitru" Then
            ' noitru = 1 gives "Nội trú" and any other value "Ngoại trú"; when grouping by
            ' ngayttgr, an empty text becomes "Chưa thanh toán".
            e.Text = If(e.GridGroup.HeaderRow("noitru") = 1, "Nội trú", "Ngoại trú")
        ElseIf Me.grgGropNhom.GroupOn = "ngayttgr" AndAlso e.Text = "" Then
            e.Text = "Chưa thanh toán"
        End If
    End Sub

    Private Sub cbxLoaiNgay_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxLoaiNgay.SelectedIndexChanged
        ' The date-kind change reloads unless setup or a reload is in progress.
        If _bFlgIgnore Then : Exit Sub
        End If
        Me.ReLoad()
    End Sub


    Private Sub fpnNgay_SizeChanged(sender As Object, e As EventArgs) Handles fpnNgay.SizeChanged
        ' Fits both line panels to the panel's inner width; e.g. width 300 with padding 3 and 3
        ' and margins 3 and 3 gives 288.
        Dim nw As Integer = Me.fpnNgay.Width - Me.fpnNgay.Padding.Left - Me.fpnNgay.Padding.Right - Me.fpnLine1.Margin.Left - Me.fpnLine2.Margin.Right
        If Me.fpnLine1.Width <> nw Then
            Me.fpnLine1.Width = nw
            Me.fpnLine2.Width = Me.fpnLine1.Width
        End If
    End Sub

    Private Sub mtsKhoa_Validated(sender As Object, e As EventArgs) Handles mtsKhoa.Validated, mtsDoiTuong.Validated
        ' Leaving a pick list with nothing ticked selects all, which DoGetData and InitFilter
        ' treat the same as no filter.
        If sender.IsUnSelectedAll Then
            sender.SelectAll()
        End If
    End Sub

    Private Sub mtsKhoa_SelectedValueChanged(sender As Object, e As EventArgs) Handles mtsKhoa.SelectedValueChanged, mtsDoiTuong.SelectedValueChanged
        ' Outside setup and reloads, a change to either pick list only filters the loaded rows in
        ' the grid and does not query again.
        If _bFlgIgnore Then
        Else
            Me.InitFilter()
        End If
    End Sub

    Private Sub expCheck_RowCanCheckNeeded(sender As Object, e As DataRowActivedEventAgrs) Handles expCheck.RowCanCheckNeeded
        If e.Column Is Me.dtcChon Then
            ' Only content rows can be ticked in dtcChon, so group headers never get a tick from
            ' the grid's checkbox control.
            e.Actived = Me.grgGropNhom.IsContentRow(e.DataRow)
        End If
    End Sub
#End Region
End Class

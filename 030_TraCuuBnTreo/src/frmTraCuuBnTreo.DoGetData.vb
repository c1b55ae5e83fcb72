' Drives a search-and-delete screen for patient records, called "treo" here. Patients are filtered
' by department, room, category, card and status lists, and the matches are listed in a tickable
' grid. ReLoad is the single entry point for loading: it calls DoGetData, which refills the filter
' lists, the patient grid, or both, according to the Datas flags. It then reports any error and
' re-applies the interface for the current AccessFlag. Deleting ticked rows runs on a
' BackgroundWorker. During the run SetAccessFlag switches the form to Exe, which locks the filters
' and buttons and turns Esc into a stop key, and it restores ViewMode when the worker completes.
Imports VB = Microsoft.VisualBasic
Imports System
Imports LrSystemCore

Imports LrHelpers.LrXl.XlHelper
Imports LrHelpers.LrXl.XlCommon
Partial Public Class frmTraCuuBnTreo
    Inherits System.Windows.Forms.Form

#Region "Define objects"

    ''' <summary>
    ''' Only the form (or its assembly) can change the mode; callers should use SetAccessFlag so the
    ''' interface is re-applied after the change.
    ''' </summary>
    Public Property AccessFlag As LrHelperCore.AccessFlags
        Get
            Return _AccessFlag
        End Get
        Protected Friend Set(value As LrHelperCore.AccessFlags)
            _AccessFlag = value
        End Set
    End Property


    ''' <summary>
    ''' True whenever no background delete is running; InitInterface reads this to enable or lock
    ''' the screen.
    ''' </summary>
    Public ReadOnly Property IsViewMode As Boolean
        Get
            Return _AccessFlag = LrHelperCore.AccessFlags.ViewMode
        End Get
    End Property

    Public ReadOnly Property QuyenCS As String
        Get
            Return LrSystemCore.Quyens.CsTraCuuBNTreo
        End Get
    End Property

#End Region



    ''' <summary>
    ''' Any table bound here gets Boolean "chon" (tick) and "loi" (error) columns defaulting to
    ''' False if it lacks them, so the grid and the delete routine can always rely on them.
    ''' </summary>
    Private Property SrcDanhSachBN() As DataTable
        Get
            Return dtgDanhSachBN.DataSource
        End Get
        Set(value As DataTable)
            If value IsNot Nothing Then
                Dim dc As DataColumn = Nothing
                If Not value.Columns.Contains("chon") Then
                    dc = New DataColumn("chon", GetType(Boolean))
                    dc.DefaultValue = False
                    value.Columns.Add(dc)
                End If
                If Not value.Columns.Contains("loi") Then
                    dc = New DataColumn("loi", GetType(Boolean))
                    dc.DefaultValue = False
                    value.Columns.Add(dc)
                End If
            End If

            dtgDanhSachBN.DataSource = value
            ' The label height is reset on every rebind, including when the grid is cleared with
            ' Nothing.
            If _lblDsBorderRight IsNot Nothing Then
                _lblDsBorderRight.Height = 1
            End If

            ' Nothing counts as zero, e.g. clearing the grid shows "Tổng số: 0".
            Dim _iRowCount As Integer = If(value Is Nothing, 0, value.Rows.Count)
            lblSoLuong.Text = "Tổng số: " & _iRowCount

        End Set
    End Property

    Private ReadOnly Property DefaultViewDS As DataView
        Get
            ' Returns the grid table's DefaultView so printing follows the same sort and filter as
            ' the grid.
            Return If(SrcDanhSachBN Is Nothing, Nothing, SrcDanhSachBN.DefaultView)
        End Get
    End Property

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        Return DoProcessCmdKey(msg, keyData)
    End Function


    Public Sub ReLoad()
        Me.ReLoad(Datas.TatCa)
    End Sub

    ''' <summary>
    ''' Returning True marks the key as consumed; anything not handled here falls through to the
    ''' base form handling.
    ''' </summary>
    Protected Overridable Function DoProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        Dim _cControl As Object = Me.ActiveControl
        ' Nested containers expose their own ActiveControl, so this loop descends to the innermost
        ' focused control, which the helper calls below need.
        Do While _cControl IsNot Nothing AndAlso _cControl.GetType.GetProperty("ActiveControl") IsNot Nothing
            _cControl = _cControl.ActiveControl
        Loop

        ' Ctrl+Shift+R reloads both the filter lists and the patient list, while F5 (via btnNap)
        ' reloads only the patient list.
        If keyData = (Keys.R Or Keys.Shift Or Keys.Control) Then
            ReLoad()
            Return True
        End If

        Select Case keyData
            Case Keys.F5
                btnNap.PerformClick()
                Return True

            Case Keys.F9
                CType(btnInPhieu, LrSystemCore.ExPanelSplitButton).PerformClick()
                Return True
            Case Keys.Escape
                btnThoat.PerformClick()
                Return True

            Case Else

                ' The helpers get the key before the base class does; the first one that returns
                ' True ends the handling.
                If LrSystemCore.ModKeyEvent.NhapSo(False, False, True, keyData, _cControl, New Object() {txtSoNgayTreo}) Then _
                    Return True

                '16/05/14
                If LrSystemCore.ModDiChuyenConTro.DiChuyenConTro(keyData, _cControl, False) Then _
                    Return True
        End Select
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' Errors come back through msg rather than as exceptions, and the first failing lookup jumps
    ''' to KetThuc, which also skips the patient list. The wait cursor is set and cleared only if it
    ''' was not already showing, so nested calls from ReLoad leave the caller's cursor alone.
    ''' </summary>
    Private Sub DoGetData(Optional data As Datas = Datas.TatCa, Optional show As Boolean = True, Optional ByRef msg As String = "")
        Dim _bCur_IsWaitCursor As Boolean = IsWaitCursor()
        If Not _bCur_IsWaitCursor Then SetCursor(Cursors.WaitCursor)
        msg = ""

        If IsSetBitOf(Datas.DanhMuc, data) Then

            Dim ds As DataTable = Nothing
            Dim dr As DataRow = Nothing
            Dim sVal As String = Nothing
            ds = duLieuLamViec_.LayBangTheoTen(LrHelperCore.TbNames.DmKhoaKho, msg, "maloaikk = " & IntVal(LrHelperCore.MaLoaiKKs.Khoa), False, True, "", "")
            If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục khoa: " & msg
                GoTo KetThuc
            End If
            ' Each list keeps its selection across a reload: the selected string is saved, the
            ' source is replaced by a copy of the fetched table, and the selection is restored. If
            ' nothing is left selected, everything is selected.
            sVal = mtsKhoa.SelectedString
            mtsKhoa.DataSource = ds.Copy
            mtsKhoa.SelectedString = sVal
            If mtsKhoa.IsUnSelectedAll Then mtsKhoa.SelectAll()

            ds = duLieuLamViec_.StoredToDatatable("spgetdmphong", msg)
            If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục phòng: " & msg
                GoTo KetThuc
            End If
            sVal = mtsPhong.SelectedString
            mtsPhong.DataSource = ds.Copy
            mtsPhong.SelectedString = sVal
            If mtsPhong.IsUnSelectedAll Then mtsPhong.SelectAll()

            ds = duLieuLamViec_.LayBangTheoTen(LrHelperCore.TbNames.DmDoiTuong, msg, "", False, True, "", "")
            If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục đối tượng: " & msg
                GoTo KetThuc
            End If
            sVal = mtsDoiTuong.SelectedString
            mtsDoiTuong.DataSource = ds.Copy
            mtsDoiTuong.SelectedString = sVal
            If mtsDoiTuong.IsUnSelectedAll Then mtsDoiTuong.SelectAll()

            ds = duLieuLamViec_.LayBangTheoTen(LrHelperCore.TbNames.DmDangDieuTri, msg, "", False, True, "", "")
            If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục dạng điều trị: " & msg
                GoTo KetThuc
            End If
            sVal = mtsDangDT.SelectedString
            mtsDangDT.DataSource = ds.Copy
            mtsDangDT.SelectedString = sVal
            If mtsDangDT.IsUnSelectedAll Then mtsDangDT.SelectAll()

            ds = duLieuLamViec_.LayBangTheoTen(LrHelperCore.TbNames.DmNoiCapThe, msg, "", False, True, "", "")
            If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục nơi cấp thẻ: " & msg
                GoTo KetThuc
            End If
            sVal = mtsNoiCapThe.SelectedString
            mtsNoiCapThe.DataSource = ds.Copy
            ' The card-issuer and card lists are not forced to select all; an empty selection
            ' there simply sends no filter.
            mtsNoiCapThe.SelectedString = sVal

            ds = duLieuLamViec_.LayBangTheoTen(LrHelperCore.TbNames.DmThe, msg, "", False, True, "", "")
            If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục thẻ: " & msg
                GoTo KetThuc
            End If
            sVal = mtsMaThe.SelectedString
            mtsMaThe.DataSource = ds.Copy
            mtsMaThe.SelectedString = sVal

            ' The cost and examined lists are built locally as two-row tables (1 = not yet, 2 =
            ' done) with the same val/txt columns the other lists use.
            sVal = mtsCoChiPhi.SelectedString
            ds = New DataTable
            ds.Columns.Add(New DataColumn("val", GetType(Integer)))
            ds.Columns.Add(New DataColumn("txt", GetType(String)))

            dr = ds.NewRow
            dr("val") = 1
            dr("txt") = "Chưa phát sinh chi phí"
            ds.Rows.Add(dr)

            dr = ds.NewRow
            dr("val") = 2
            dr("txt") = "Đã phát sinh chi phí"
            ds.Rows.Add(dr)

            mtsCoChiPhi.DataSource = ds
            mtsCoChiPhi.SelectedString = sVal
            If mtsCoChiPhi.IsUnSelectedAll Then mtsCoChiPhi.SelectAll()

            sVal = mtsDaKham.SelectedString
            ds = New DataTable
            ds.Columns.Add(New DataColumn("val", GetType(Integer)))
            ds.Columns.Add(New DataColumn("txt", GetType(String)))

            dr = ds.NewRow
            dr("val") = 1
            dr("txt") = "Chưa khám"
            ds.Rows.Add(dr)

            dr = ds.NewRow
            dr("val") = 2
            dr("txt") = "Đã khám"
            ds.Rows.Add(dr)

            mtsDaKham.DataSource = ds
            mtsDaKham.SelectedString = sVal
            If mtsDaKham.IsUnSelectedAll Then mtsDaKham.SelectAll()

            ' The selection is read before the fetch because the data source is replaced only
            ' after a successful load; on error the list keeps its old items.
            sVal = mtsKhoanCoCP.SelectedString
            ds = duLieuLamViec_.LayBangTheoTen(LrHelperCore.TbNames.DmKhoan, msg, "", False, True, "", "")
            If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục khoản: " & msg
                GoTo KetThuc
            End If

            mtsKhoanCoCP.DataSource = ds
            mtsKhoanCoCP.SelectedString = sVal

            ds = LrSystemCore.ExEnum(Of LrHelperCore.TrangThaiXmls).ToDataTable()
            ' The enum table's columns are renamed to val/txt so this list binds like the
            ' hand-built ones.
            ds.Columns("intval").ColumnName = "val"
            ds.Columns("description").ColumnName = "txt"

            mtsXML.DataSource = ds


            ds = LrSystemCore.ExEnum(Of TrangThaiBNs).ToDataTable()
            mtsTrangThaiBN.DataSource = ds

        End If


        If IsSetBitOf(Datas.DanhSachBenhNhan, data) Then
            Dim _dtm As DataTable
            ' An empty box keeps the default of 5 days, because OrElse skips TryParse. For
            ' example, "" gives 5, "7" gives 7, and "abc" sets the error message and skips the
            ' query.
            Dim _iSoNgayTreo As Integer = 5
            If Not ( _
            LrSystemCore.ModPrirenorSys.IsNullOrEmpty(txtSoNgayTreo.Text) OrElse _
            Integer.TryParse(txtSoNgayTreo.Text, _iSoNgayTreo)) Then
                msg = "Số ngày treo bạn nhập không phải là số hoặc không hợp lệ."
            Else
                ' For the first filters, selecting all or none sends DBNull instead of a list of
                ' every code. The later filters send their selection only when the list is visible
                ' and partly selected, so hiding a list also drops its filter.
                _dtm = LrSystemCore.ModConnectData.duLieuLamViec_.StoredToDatatable("spgetdsbenhnhantreo", msg, _
                        "madoituong", SqlDbType.NVarChar, _
                        If(mtsDoiTuong.IsUnSelectedAll OrElse mtsDoiTuong.IsSelectedAll, _
                            DBNull.Value, mtsDoiTuong.SelectedString), _
                        "dangdieutri", SqlDbType.NVarChar, _
                        If(mtsDangDT.IsUnSelectedAll OrElse mtsDangDT.IsSelectedAll, _
                            DBNull.Value, mtsDangDT.SelectedString), _
                        "makk", SqlDbType.NVarChar, _
                        If(mtsKhoa.IsUnSelectedAll OrElse mtsKhoa.IsSelectedAll, _
                            DBNull.Value, mtsKhoa.SelectedString), _
                        "maphong", SqlDbType.NVarChar, _
                        If(mtsPhong.IsUnSelectedAll OrElse mtsPhong.IsSelectedAll, _
                            DBNull.Value, mtsPhong.SelectedString), _
                        "manoicapthe", SqlDbType.NVarChar, _
                        If(mtsNoiCapThe.Visible = False OrElse mtsNoiCapThe.IsUnSelectedAll, DBNull.Value, _
                            If(mtsNoiCapThe.IsSelectedAll, DBNull.Value, mtsNoiCapThe.SelectedString)), _
                        "mathe", SqlDbType.NVarChar, _
                        If(mtsMaThe.Visible AndAlso mtsMaThe.IsIntermediateSelect, mtsMaThe.SelectedString, DBNull.Value), _
                        "trangthaixml", SqlDbType.NVarChar, _
                        If(mtsXML.Visible AndAlso mtsXML.IsIntermediateSelect, mtsXML.SelectedString, DBNull.Value), _
                        "cochiphi", SqlDbType.NVarChar, _
                        If(mtsCoChiPhi.Visible AndAlso mtsCoChiPhi.IsIntermediateSelect, mtsCoChiPhi.SelectedString, DBNull.Value), _
                        "dakham", SqlDbType.NVarChar, _
                        If(mtsDaKham.Visible AndAlso mtsDaKham.IsIntermediateSelect, mtsDaKham.SelectedString, DBNull.Value), _
                        "cpchithuockhoan", SqlDbType.NVarChar, _
                        If(mtsKhoanCoCP.Visible AndAlso mtsKhoanCoCP.IsIntermediateSelect, mtsKhoanCoCP.SelectedString, DBNull.Value), _
                        "trangthaibn", SqlDbType.NVarChar, _
                        If(mtsTrangThaiBN.Visible AndAlso mtsTrangThaiBN.IsIntermediateSelect, mtsTrangThaiBN.SelectedString, DBNull.Value), _
                        "@songaytreo", SqlDbType.Int, _iSoNgayTreo)

                If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi nạp danh sách bệnh nhân: " & msg
                Else
                    ' The working columns are added before binding so the delete routine can write
                    ' each row's result into "trangthai" and "loi".
                    Dim dc As DataColumn = Nothing
                    If Not _dtm.Columns.Contains("chon") Then
                        dc = New DataColumn("chon", GetType(Boolean))
                        dc.DefaultValue = False
                        _dtm.Columns.Add(dc)
                    End If
                    If Not _dtm.Columns.Contains("loi") Then
                        dc = New DataColumn("loi", GetType(Boolean))
                        _dtm.Columns.Add(dc)
                    End If

                    If Not _dtm.Columns.Contains("trangthai") Then
                        dc = New DataColumn("trangthai", GetType(String))
                        _dtm.Columns.Add(dc)
                    End If


                    SrcDanhSachBN = _dtm


                End If
            End If

        End If

' Every exit path, including the GoTo jumps on lookup errors, passes here to restore the cursor.
KetThuc:
        If Not _bCur_IsWaitCursor Then SetCursor(Cursors.Default)
    End Sub

#Region "Init interface"
    ''' <summary>
    ''' Re-applied after each mode change and reload. In ViewMode the filters are editable and the
    ''' action buttons enabled; in Exe they are locked, the stop panel shows, and the exit button
    ''' becomes a stop button.
    ''' </summary>
    Private Sub InitInterface()

        SetReadOnly(Not IsViewMode, False, True, lblTim, grsTimChiTiet)

        SetEnabled(IsViewMode, False, btnNap, btnXoaBenhNhan, btnExcel, btnInPhieu)

        btnThoat.Text = If(IsViewMode, _
                           "     &Thoát (Esc)", _
                           "     &Dừng (Esc)")
        ToolTip.SetToolTip(btnThoat, If(IsViewMode, _
                           "Thoát (Esc)" & vbNewLine & "Đóng cửa sổ.", _
                           "Dừng (Esc)" & vbNewLine & "Dừng tiến trình đang chạy."))

        btnThoat.Image = If(IsViewMode, My.Resources.Thoat, My.Resources.Huy)

        fpnExecState.Visible = Not IsViewMode


        ' A nonzero hide-zero setting uses optional "#" decimals, otherwise "N" with fixed
        ' decimals. With 2 decimals, 1234.5 shows as "1,234.5" under "###,###,##0.##" but as
        ' "1,234.50" under "N2".
        SetPropertySameValue("Format", _
                     If(iAnSo0VoNghiaTienTrenCacCs <> 0, _
                        "###,###,##0." & "".PadLeft(iDinhDangThanhTien_, "#"c), _
                        "N" & iDinhDangThanhTien_), _
             dtcTongChiPhi.DefaultCellStyle, _
             dtcTienPhaiNop.DefaultCellStyle, dtcTienDaNop.DefaultCellStyle, dtcTienThieu.DefaultCellStyle)

    End Sub

    ''' <summary>
    ''' The flag must be set before InitInterface, since that method reads IsViewMode to lay out the
    ''' screen.
    ''' </summary>
    Protected Friend Sub SetAccessFlag(Optional val As LrHelperCore.AccessFlags = LrHelperCore.AccessFlags.ViewMode)
        AccessFlag = val


        InitInterface()
    End Sub

    ''' <summary>
    ''' Shows a modal error box. Unless told otherwise, it also restores the cursor and clears
    ''' _bFlgIgnore.
    ''' </summary>
    Private Sub ErrorMessage(ByVal text As String, _
                             Optional ByVal title As String = "", _
                             Optional ByVal resetIgnoreFlag As Boolean = True, _
                             Optional ByVal resetCursor As Boolean = True)
        If resetCursor Then Me.Cursor = Cursors.Default
        LrSystemCore.ModMsgBox.MsgBox(text, title, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
        If resetIgnoreFlag Then _bFlgIgnore = False
    End Sub

#End Region


    ''' <summary>
    ''' Group header rows of grgNhom cannot be ticked or deleted; the delete routine and the tick
    ''' check both go through this method.
    ''' </summary>
    Protected Friend Overridable Function ChkCoTheThaoTac(row As DataRow) As Boolean
        Return Not grgNhom.IsGroupHeader(row)
    End Function

    ''' <summary>
    ''' Raises _bFlgIgnore for the duration of the load and clears it only if this call raised it.
    ''' For the same reason, ErrorMessage resets it only in that case, so an outer caller's flag is
    ''' left intact.
    ''' </summary>
    Protected Friend Function ReLoad(data As Datas) As Boolean
        Dim _bCur_IsWaitCursor As Boolean = IsWaitCursor()
        If Not _bCur_IsWaitCursor Then SetCursor(Cursors.WaitCursor)

        Dim _bFlgIg As Boolean = _bFlgIgnore
        If Not _bFlgIg Then _bFlgIgnore = True

        Dim smsg As String = ""
        DoGetData(data, True, smsg)

        If Not _bFlgIg Then _bFlgIgnore = False

        If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(smsg) Then ErrorMessage(smsg, "", Not _bFlgIg, True)

        ' The interface is re-applied even after an error, so the screen always matches the
        ' current AccessFlag.
        InitInterface()
        If Not _bCur_IsWaitCursor Then SetCursor(Nothing)

        ' True means the load finished with no error message.
        Return LrSystemCore.ModPrirenorSys.IsNullOrEmpty(smsg)
    End Function

#Region "Khởi tạo - sự kiện"
    ''' <summary>
    ''' Bit flags, so TatCa (3) asks DoGetData for both the lookup lists (1) and the patient list
    ''' (2).
    ''' </summary>
    <Flags()> Protected Friend Enum Datas
        DanhMuc = 1
        DanhSachBenhNhan = 2
        TatCa = DanhMuc Or DanhSachBenhNhan
    End Enum

    ''' <summary>
    ''' The trangthaibn filter of spgetdsbenhnhantreo, numbered like the other two-way filters of the
    ''' screen (1 = not yet, 2 = done).
    ''' </summary>
    Protected Friend Enum TrangThaiBNs
        <System.ComponentModel.Description("Chưa đăng ký ra viện")> ChuaRaVien = 1
        <System.ComponentModel.Description("Đã đăng ký ra viện")> DaRaVien = 2
    End Enum

    ''' <summary>
    ''' The form starts in ViewMode, with tick-multiple enabled on the chon column.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        expCheck.SetMultiCheckEnabled(dtcChon, True)
        SetAccessFlag(LrHelperCore.AccessFlags.ViewMode)
    End Sub

    ''' <summary>
    ''' The first full load happens when the form is shown, not in the constructor.
    ''' </summary>
    Private Sub frmTraCuuBnTreo_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ReLoad()
    End Sub

    Private Sub btnNap_Click(sender As Object, e As EventArgs) Handles btnNap.Click
        ReLoad(Datas.DanhSachBenhNhan)
    End Sub

    Private Sub btnThoat_Click(sender As Object, e As EventArgs) Handles btnThoat.Click
        ' While a delete runs, Esc or this button only requests cancellation. The worker checks it
        ' between rows, so the row in progress still finishes.
        If IsViewMode Then Close() Else _bgDoWork.CancelAsync()
    End Sub

    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        ' The export file name is taken from the form's caption.
        LrHelperCore.ModPrirenorHel.XuatExcel(dtgDanhSachBN, Text & ".xlsx")
    End Sub

    Private Sub btnInPhieu_PrintParamNeeded(sender As Object, e As LrHelperCore.PrintParamNeededEventArgs) Handles btnInPhieu.PrintParamNeeded
        Dim ds As New DataSet()
        ' With no list loaded, the print receives an empty DataSet; otherwise it gets a snapshot
        ' table of the current view.
        If SrcDanhSachBN IsNot Nothing Then ds.Tables.Add(DefaultViewDS.ToTable())
        e.InDuLieuTuDataSet = True
        e.DsNoiDung = ds
    End Sub

    Private Sub lblMore_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblMore.LinkClicked
        ' Both extra filter panels follow fpnLine3's visibility, so they always toggle together.
        Dim hien As Boolean = Not fpnLine3.Visible
        SetPropertySameValue("Visible", hien, fpnLine3, fpnLine5)
        lblMore.Text = If(hien, "Rút gọn", "Nhiều hơn")
    End Sub

    Private Sub expCheck_RowCanCheckNeeded(sender As Object, e As DataRowActivedEventAgrs) Handles expCheck.RowCanCheckNeeded
        ' Defers to ChkCoTheThaoTac so group header rows cannot be ticked.
        e.Actived = ChkCoTheThaoTac(e.DataRow)
    End Sub

    ''' <summary>
    ''' Deletes the ticked patients one by one (spdelbenhnhantreo) on _bgDoWork; each row gets its
    ''' error in trangthai/loi, the footer shows the progress and Esc stops the run.
    ''' </summary>
    Private Sub btnXoaBenhNhan_Click(sender As Object, e As EventArgs) Handles btnXoaBenhNhan.Click
        ' The ticked rows are captured as an array up front. Later changes to ticks or filters do
        ' not affect a run in progress, and the array index doubles as the progress value.
        If SrcDanhSachBN Is Nothing Then Return
        Dim rows = SrcDanhSachBN.Select("chon = True").Where(Function(r) ChkCoTheThaoTac(r)).ToArray()
        If rows.Length = 0 Then Return
        Dim batDau As Date = Date.Now, soLoi As Integer = 0
        lblBatDau.Text = "Bắt đầu: " & batDau.ToString("HH:mm:ss")
        ' A new worker is created on every click, so its handlers capture this run's rows, start
        ' time and error count.
        _bgDoWork = New System.ComponentModel.BackgroundWorker With {.WorkerReportsProgress = True, .WorkerSupportsCancellation = True}
        AddHandler _bgDoWork.DoWork, Sub(s, ev)
                                         ' The worker thread works through a clone of
                                         ' duLieuLamViec_ instead of the form's own instance.
                                         Dim db = duLieuLamViec_.Clone()
                                         For i As Integer = 0 To rows.Length - 1
                                             If _bgDoWork.CancellationPending Then Exit For
                                             Dim loi As String = ""
                                             db.StoredExec("spdelbenhnhantreo", loi, "makcb", SqlDbType.NVarChar, rows(i)("makcb"))
                                             ' The progress value carries the row index, not a
                                             ' percentage, and the error text (empty when the
                                             ' delete succeeded) rides in UserState.
                                             _bgDoWork.ReportProgress(i, loi)
                                         Next
                                     End Sub
        AddHandler _bgDoWork.ProgressChanged, Sub(s, ev)
                                                  ' ProgressChanged is raised on the thread that
                                                  ' started the worker, here the UI thread, so the
                                                  ' rows and labels can be updated directly.
                                                  Dim loi As String = CStr(ev.UserState)
                                                  rows(ev.ProgressPercentage)("loi") = Not String.IsNullOrEmpty(loi)
                                                  rows(ev.ProgressPercentage)("trangthai") = loi
                                                  If Not String.IsNullOrEmpty(loi) Then soLoi += 1
                                                  ' Shows done/total, then succeeded/failed. For
                                                  ' example, the 4th of 10 rows with one error so far
                                                  ' gives "4/10 - 3/1".
                                                  lblHoanThanh.Text = (ev.ProgressPercentage + 1) & "/" & rows.Length & " - " & (ev.ProgressPercentage + 1 - soLoi) & "/" & soLoi
                                                  lblDaQua.Text = "→ " & (Date.Now - batDau).ToString("hh\:mm\:ss") & " ←"
                                              End Sub
        ' Completion, whether finished or cancelled, returns to ViewMode and unlocks the screen.
        AddHandler _bgDoWork.RunWorkerCompleted, Sub(s, ev) SetAccessFlag(LrHelperCore.AccessFlags.ViewMode)
        ' The screen is locked before the worker starts, so no second run or reload can begin
        ' while it works.
        SetAccessFlag(LrHelperCore.AccessFlags.Exe)
        _bgDoWork.RunWorkerAsync()
    End Sub
#End Region

End Class

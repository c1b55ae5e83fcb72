' Runs one chosen batch action (paying again, deleting unapproved outpatient orders, insured
' payment after discharge, or re-creating the XML 130 check-in) over the patients ticked in a
' grid, one patient at a time. DoGetData fills the filter lists and loads the patient table.
' btnChay_Click takes the ticked rows into dsBnDuyet, then starts RunAllAction on one
' BackgroundWorker and ShowProgress on another. The two threads share _chiSo, the counters and
' ngayHienTai, and RunAllAction writes each row's loi and trangthai columns. ChayXong re-enables
' the form and reports the totals. Closing the form, or pressing Esc during a run, requests
' cancellation, and RunAllAction then calls RejectChanges on every selected row.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Threading
Imports System.Xml.Linq
Imports LrSystemCore
Imports LrHelperCore

Partial Public Class frmToolThanhToan
    Inherits Form

    ''' <summary>
    ''' Các loại hành động áp xuống
    ''' </summary>
    Protected Friend Enum Actions
        ''' <summary>
        ''' Each DisplayedText becomes KyHieu in the constructor and is spliced into row statuses,
        ''' log lines and the final message box.
        ''' </summary>
        <DisplayedText("thanh toán lại")>
        ChayThanhToanLai = 1
        <DisplayedText("xóa đơn ngoại trú chưa duyệt")>
        XoaDonNgoaiTruChuaDuyet = 2
        <DisplayedText("thanh toán BHYT đã ra viện")>
        ThanhToanBHYTDaRaVien = 3
        <DisplayedText("tạo lại Checkin XML 130")>
        TaoLaiCheckin130 = 4
    End Enum

    ''' <summary>
    ''' Bit flags tested by IsSetBitOf in DoGetData; TatCa is 3, so it loads both the filter lists
    ''' and the patient list.
    ''' </summary>
    Protected Friend Enum Datas
        DanhMuc = 1
        DanhSachBenhNhan = 2
        TatCa = 3
        ''' <summary>
        ''' Equals DanhSachBenhNhan (2), so it selects only the patient list and leaves the filter
        ''' lists untouched.
        ''' </summary>
        TatCaTruDanhMuc = DanhSachBenhNhan
    End Enum

    ''' <summary>
    ''' The constructor casts a LoaiSuDungs to Actions by number, so both enums must keep matching
    ''' values.
    ''' </summary>
    Public Enum LoaiSuDungs
        ChayThanhToanLai = 1
        XoaDonNgoaiTruChuaDuyet = 2
        ThanhToanBHYTDaRaVien = 3
        TaoLaiCheckin130 = 4
    End Enum

    ''' <summary>
    ''' Action run for every patient; fixed in the constructor.
    ''' </summary>
    Private NoiDungThucHien As Actions
    ''' <summary>
    ''' Displayed text of that action, used in statuses, log lines and messages.
    ''' </summary>
    Private KyHieu As String
    ''' <summary>
    ''' Failure and success counts of the current run; reset in btnChay_Click, read by ShowProgress
    ''' and ChayXong.
    ''' </summary>
    Private _thatBai As Integer
    Private _thanhCong As Integer
    ''' <summary>
    ''' Culture of the UI thread, captured in btnChay_Click and applied to both worker threads.
    ''' </summary>
    Private _cultureInfo As CultureInfo
    ''' <summary>
    ''' Loop index of RunAllAction, kept as a field so the progress thread and ChayXong can read how
    ''' far the run got.
    ''' </summary>
    Private _chiSo As Integer
    ''' <summary>
    ''' Error text of the current patient; written by the called routines or the Catch block and
    ''' cleared after each row.
    ''' </summary>
    Private _loi As String
    Private curRow As DataRow
    Private dsBnDuyet As DataRow()
    ''' <summary>
    ''' Start time of the run; also the payment date when rbbNgayRvHienTai is chosen.
    ''' </summary>
    Private ngayHienTai As DateTime

    ''' <summary>
    ''' Runs on its own BackgroundWorker beside RunAllAction and refreshes the progress labels once
    ''' a second until the work thread stops or the form begins closing.
    ''' </summary>
    Private Sub ShowProgress(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Dim flgCheck As Boolean = Control.CheckForIllegalCrossThreadCalls
        ' The labels are written from this worker thread, so the cross-thread check is switched
        ' off here and its earlier value restored after the loop.
        Control.CheckForIllegalCrossThreadCalls = False
        Thread.CurrentThread.CurrentCulture = _cultureInfo
        Thread.CurrentThread.CurrentUICulture = _cultureInfo
        Do While _bgDoWork IsNot Nothing AndAlso _bgDoWork.IsBusy
            If AccessFlag = AccessFlags.Closing Then Exit Do
            Dim daQua As TimeSpan = DateTime.Now - ngayHienTai
            ' Average speed divides elapsed time by the processed count _chiSo + 1; for example
            ' 12000 ms with _chiSo = 2 gives 4000 ms per patient.
            Dim tongMs As Integer = CInt(daQua.TotalMilliseconds)
            lblHoanThanh.Text = (_chiSo + 1) & "/" & dsBnDuyet.Count & " - " & _thanhCong & "/" & _thatBai & " - " & ModGiapSys.Round(CDec(tongMs / (_chiSo + 1)), 1) & "ms/bn"
            ToolTip.SetToolTip(lblHoanThanh, "Đã xong: " & _chiSo & "/Tổng số: " & dsBnDuyet.Count & " - Thành công: " & _thanhCong & "/Thất bại: " & _thatBai & " - Tốc độ trung bình: " & ModGiapSys.Round(CDec(tongMs / (_chiSo + 1)), 1) & "ms/bn")
            ' Splits elapsed milliseconds into hours, minutes and seconds: 3725000 ms gives 1, 2
            ' and 5, shown as 01:02:05.
            Dim gio As Integer = tongMs \ 3600000
            Dim phut As Integer = (tongMs Mod 3600000) \ 60000
            Dim giay As Integer = (tongMs Mod 60000) \ 1000
            lblDaQua.Text = String.Format("→ {0} ←", gio.ToString().PadLeft(2, "0"c) & ":" & phut.ToString().PadLeft(2, "0"c) & ":" & giay.ToString().PadLeft(2, "0"c))
            ' Estimated finish is now plus the average multiplied by the remaining count Count -
            ' _chiSo - 1; with 10 patients, _chiSo = 2 and a 4000 ms average that adds 28000 ms.
            lblDuKien.Text = "Dự kiến: " & DateTime.Now.AddMilliseconds(tongMs / (_chiSo + 1) * (dsBnDuyet.Count - _chiSo - 1)).ToString("HH:mm:ss")
            Application.DoEvents()
            Thread.Sleep(1000)
        Loop
        Control.CheckForIllegalCrossThreadCalls = flgCheck
    End Sub

    ''' <summary>
    ''' DoWork handler of _bgDoWork: applies NoiDungThucHien to each row of dsBnDuyet in order,
    ''' marks each row's outcome, counts successes and failures, and checks for cancellation after
    ''' every patient.
    ''' </summary>
    Private Sub RunAllAction(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Thread.CurrentThread.CurrentCulture = _cultureInfo
        Thread.CurrentThread.CurrentUICulture = _cultureInfo
        Control.CheckForIllegalCrossThreadCalls = False
        ' All database calls in the loop go through tmpAi, a Clone of duLieuLamViec_, rather than
        ' through the form's own object.
        Dim tmpAi As ConnectData = duLieuLamViec_.Clone()

        ' The field _chiSo is the loop variable; after a full run it ends at dsBnDuyet.Count,
        ' which ChayXong caps with Math.Min.
        For _chiSo = 0 To dsBnDuyet.Count - 1
            curRow = dsBnDuyet(_chiSo)

            _bgDoWork.ReportProgress(0)

            ' The status is set before the call so the grid shows which patient is running.
            curRow("trangthai") = $"Đang chạy {KyHieu}..."
            Try
                If NoiDungThucHien = Actions.ChayThanhToanLai Then
                    ' Payment date: Nothing unless chkSuaNgayTt is ticked, and CDate turns Nothing
                    ' into the default Date. Otherwise it is the discharge date, the run's start
                    ' time or the typed date, depending on the checked radio button. A DBNull
                    ' ngayrv makes CDate throw, and the Catch then marks the row failed.
                    Dim nn As DateTime = CDate(If(chkSuaNgayTt.Checked, If(rbbNgayTtTheoNgayRv.Checked, curRow("ngayrv"), If(rbbNgayRvHienTai.Checked, ngayHienTai, If(rbbNgayTtNhap.Checked, uctNgayTt.Value, Nothing))), Nothing))
                    Dim ds2 As DataTable = Nothing
                    Call ClsThanhToan.ThanhToanBNdb(tmpAi, curRow("makcb"), nn, Nothing, ThanhToanOptions.SoChayLapTrinh + ThanhToanOptions.SuaChiPhiKhongLuuVet, _loi, ds2)
                    ' The interpolation inserts the literal text {makcb} and {tienbn} as
                    ' placeholders; the next line puts the code in braces, so code 123 gives
                    ' "{123} Chạy thanh toán lại cho bệnh nhân {123} thành công (...)".
                    Dim strSend As String = $"{ "{makcb}"} Chạy {KyHieu} cho bệnh nhân {"{makcb}"} {If(IsNullOrEmpty(_loi), $"thành công ({ "{tienbn}"}).", $"thất bại. Lỗi: {_loi}")}"
                    strSend = strSend.Replace("{makcb}", "{" & curRow("makcb") & "}")
                    If IsNullOrEmpty(_loi) Then
                        ' Totals come from the first row of ds2, so this runs only on success;
                        ' XElement.Value joins the labels and the eight amounts into one plain
                        ' string.
                        strSend = strSend.Replace(
                            "{tienbn}",
                            New XElement(XName.Get("s"), "Tổng chi phí: ", ds2.Rows(0)("tongchiphi"), "; Tổng tiền trừ: ", ds2.Rows(0)("tongtientru"),
                                         "; Tổng tiền BN: ", ds2.Rows(0)("tongtienbntt"), "; Tổng tiền BH: ", ds2.Rows(0)("tongtienbhtt"),
                                         "; Tổng tiền BN100%: ", ds2.Rows(0)("tongtienbn100"), "; Tổng tiền BH100%: ", ds2.Rows(0)("tongtienbh100"),
                                         "; Tổng tiền chênh: ", ds2.Rows(0)("tongtienchenh"), "; Tổng điều chỉnh: ", ds2.Rows(0)("tongdieuchinh")).Value)
                    End If
                    '' Thực hiện lưu vết
                    Call ModQuavoVia.LuuVetNguoiDungDb(tmpAi, DuLieuLV.ThanhToan, "", BtnThanhToan.GetKeyLuuVet(curRow("makcb")), 0,
                             strSend)
                ElseIf NoiDungThucHien = Actions.XoaDonNgoaiTruChuaDuyet Then
                    ' Deletes through stored procedure spxoadonngoaitruchuaduyet, whose update
                    ' data CreateStore supplies; its error message lands in _loi, which decides
                    ' the logged outcome.
                    Dim ds = tmpAi.StoredToDataset("spxoadonngoaitruchuaduyet", _loi,
                                           "makcb", SqlDbType.NVarChar, curRow("makcb"),
                                           "ailam", SqlDbType.NVarChar, ModHieuHel.AiLam)
                    Dim ds2 As DataTable = Nothing
                    Dim tienCtThuGiam As Decimal = 0, strGoi As String = ""
                    ' The second returned table, when present, holds tiengiam amounts that are
                    ' summed; 10000 and 5000 give 15000. A DBNull tiengiam makes CDec throw and
                    ' fails the row.
                    If ds IsNot Nothing AndAlso ds.Tables.Count >= 2 Then
                        tienCtThuGiam = ds.Tables(1).AsEnumerable().Sum(Function(dR As DataRow) CDec(dR("tiengiam")))
                    End If
                    ' Recomputes the patient's totals into ds2; its message goes to strGoi, not
                    ' _loi, so it does not change the row's outcome.
                    Call ClsThanhToan.TinhTienBNdb(tmpAi, curRow("makcb"), TinhTienBNOptions.KhongTriGia, strGoi, ds2)
                    Dim strSend As String = $"{ "{makcb}"} Chạy {KyHieu} cho bệnh nhân {"{makcb}"} {If(IsNullOrEmpty(_loi), $"thành công ({ "{tienbn}"}).{vbCrLf}Tổng tiền giảm trên chi tiết thu: { "{tienctthugiam}"}", $"thất bại. Lỗi: {_loi}")}"
                    strSend = strSend.Replace("{makcb}", "{" & curRow("makcb") & "}")
                    If IsNullOrEmpty(_loi) Then
                        strSend = strSend.Replace(
                            "{tienbn}",
                            New XElement(XName.Get("s"), "Tổng chi phí: ", ds2.Rows(0)("tongchiphi"), "; Tổng tiền trừ: ", ds2.Rows(0)("tongtientru"),
                                         "; Tổng tiền BN: ", ds2.Rows(0)("tongtienbntt"), "; Tổng tiền BH: ", ds2.Rows(0)("tongtienbhtt"),
                                         "; Tổng tiền BN100%: ", ds2.Rows(0)("tongtienbn100"), "; Tổng tiền BH100%: ", ds2.Rows(0)("tongtienbh100"),
                                         "; Tổng tiền chênh: ", ds2.Rows(0)("tongtienchenh"), "; Tổng điều chỉnh: ", ds2.Rows(0)("tongdieuchinh")).Value)
                        ' The Decimal sum is turned into text with the worker thread's culture,
                        ' which was set to _cultureInfo.
                        strSend = strSend.Replace("{tienctthugiam}", tienCtThuGiam)
                    End If
                    ' Unlike the other actions, this one is logged under the form's own key
                    ' KeyLuuVet instead of the per-patient key from BtnThanhToan.GetKeyLuuVet.
                    Call ModQuavoVia.LuuVetNguoiDungDb(tmpAi, DuLieuLV.ThanhToan, "", KeyLuuVet, 0,
                             strSend)
                ElseIf NoiDungThucHien = Actions.ThanhToanBHYTDaRaVien Then
                    Dim nn As DateTime = CDate(If(chkSuaNgayTt.Checked, If(rbbNgayTtTheoNgayRv.Checked, curRow("ngayrv"), If(rbbNgayRvHienTai.Checked, ngayHienTai, If(rbbNgayTtNhap.Checked, uctNgayTt.Value, Nothing))), Nothing))
                    Dim ds2 As DataTable = Nothing
                    ' Same flow as the ChayThanhToanLai branch, but called with only
                    ' ThanhToanOptions.ChiDanhCho_SpThanhToanBN.
                    Call ClsThanhToan.ThanhToanBNdb(tmpAi, curRow("makcb"), nn, Nothing, ThanhToanOptions.ChiDanhCho_SpThanhToanBN, _loi, ds2)
                    Dim strSend As String = $"{ "{makcb}"} Chạy {KyHieu} cho bệnh nhân {"{makcb}"} {If(IsNullOrEmpty(_loi), $"thành công ({ "{tienbn}"}).", $"thất bại. Lỗi: {_loi}")}"
                    strSend = strSend.Replace("{makcb}", "{" & curRow("makcb") & "}")
                    If IsNullOrEmpty(_loi) Then
                        strSend = strSend.Replace(
                            "{tienbn}",
                            New XElement(XName.Get("s"), "Tổng chi phí: ", ds2.Rows(0)("tongchiphi"), "; Tổng tiền trừ: ", ds2.Rows(0)("tongtientru"),
                                         "; Tổng tiền BN: ", ds2.Rows(0)("tongtienbntt"), "; Tổng tiền BH: ", ds2.Rows(0)("tongtienbhtt"),
                                         "; Tổng tiền BN100%: ", ds2.Rows(0)("tongtienbn100"), "; Tổng tiền BH100%: ", ds2.Rows(0)("tongtienbh100"),
                                         "; Tổng tiền chênh: ", ds2.Rows(0)("tongtienchenh"), "; Tổng điều chỉnh: ", ds2.Rows(0)("tongdieuchinh")).Value)
                    End If
                    '' Thực hiện lưu vết
                    Call ModQuavoVia.LuuVetNguoiDungDb(tmpAi, DuLieuLV.ThanhToan, "", BtnThanhToan.GetKeyLuuVet(curRow("makcb")), 0,
                             strSend)

                ElseIf NoiDungThucHien = Actions.TaoLaiCheckin130 Then
                    ' Re-runs the check-in with manual and redo flags set, at
                    ' ModThietLap.noiCheckInXml130; no totals come back, so the log line carries
                    ' only the outcome.
                    Call tmpAi.StoredExec("spcheckinxml130", _loi,
                                          "makcb", SqlDbType.NVarChar, curRow("makcb"),
                                          "noicheckin", SqlDbType.Int, ModThietLap.noiCheckInXml130,
                                          "checkinthucong", SqlDbType.Bit, True,
                                          "checkinlai", SqlDbType.Bit, True)
                    '' Thực hiện lưu vết
                    Dim strSend As String = $"{ "{makcb}"} Chạy {KyHieu} cho bệnh nhân {"{makcb}"} {If(IsNullOrEmpty(_loi), "thành công.", $"thất bại. Lỗi: {_loi}")}"
                    strSend = strSend.Replace("{makcb}", "{" & curRow("makcb") & "}")

                    Call ModQuavoVia.LuuVetNguoiDungDb(tmpAi, DuLieuLV.ThanhToan, "", BtnThanhToan.GetKeyLuuVet(curRow("makcb")), 0,
                             strSend)

                End If
            Catch ex As Exception
                ' Any exception becomes the row's error text, so one failing patient does not stop
                ' the batch.
                _loi = ex.ToString()
            End Try
            ' loi and trangthai are columns that DoGetData adds to the table; the counters are
            ' updated from loi.
            curRow("loi") = Not IsNullOrEmpty(_loi)
            If Not curRow("loi") Then _thanhCong += 1
            If curRow("loi") Then _thatBai += 1
            curRow("trangthai") = IsNullOrEmpty(_loi, $"Chạy {KyHieu} thành công", "Lỗi: " & _loi)
            ' _loi is shared across rows, so it must be cleared here or the next patient would
            ' inherit this failure.
            _loi = ""
            _bgDoWork.ReportProgress(1)
            'Exit the For loop if cancel button is clicked.
            If CType(sender, BackgroundWorker).CancellationPending Then
                ' On cancel, RejectChanges returns every selected row, processed ones included, to
                ' its last accepted values before leaving; the counters keep their values.
                dsBnDuyet.ToList().ForEach(Sub(dR) dR.RejectChanges())
                Exit Sub
            End If
        Next
    End Sub

#Region "Khởi tạo - nạp dữ liệu - sự kiện"
    ''' <summary>
    ''' Run state: Exe during a run, Enabled after it, Closing once the form starts closing, which
    ''' ends the ShowProgress loop.
    ''' </summary>
    Public Property AccessFlag As AccessFlags
        Get
            Return _AccessFlag
        End Get
        Protected Friend Set(value As AccessFlags)
            _AccessFlag = value
        End Set
    End Property

    ''' <summary>
    ''' The form's own log key: passed to the log viewer and used when logging deleted outpatient
    ''' orders.
    ''' </summary>
    Public ReadOnly Property KeyLuuVet As String
        Get
            Return "frmToolThanhToan"
        End Get
    End Property

    ''' <summary>The tool opens for one of its usages; its action is the Actions member of the same value.</summary>
    Public Sub New(Optional loaiSuDung As LoaiSuDungs = LoaiSuDungs.ChayThanhToanLai)
        InitializeComponent()
        ' LoaiSuDungs and Actions share numbers, so TaoLaiCheckin130 (4) casts to
        ' Actions.TaoLaiCheckin130 and KyHieu becomes "tạo lại Checkin XML 130".
        _LoaiSuDung = loaiSuDung
        NoiDungThucHien = CType(loaiSuDung, Actions)
        KyHieu = ModEnumUlt.DisplayedText(NoiDungThucHien)
        ' Index 1 selects NgayRaVien in the date-type array that DoGetData builds.
        cbxLoaiNgay.SelectedIndex = 1
        expCheck.SetMultiCheckEnabled(dtcChon, True)
    End Sub

    ''' <summary>
    ''' Only the filter lists load when the form is shown; patients load on btnNap or F5.
    ''' </summary>
    Private Sub frmToolThanhToan_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim msg As String = ""
        DoGetData(Datas.DanhMuc, msg)
        If Not IsNullOrEmpty(msg) Then ModMsgBox.MsgBox(msg, "", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
    End Sub

    Private Sub frmToolThanhToan_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Requests cancellation of a running batch; RunAllAction sees it only after it finishes
        ' the current patient.
        If _bgDoWork IsNot Nothing AndAlso _bgDoWork.IsBusy Then _bgDoWork.CancelAsync()
        AccessFlag = AccessFlags.Closing
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        ' Shortcuts: F5 load, F8 clear codes, F10 Excel, F12 run, Esc exit; a handled key returns
        ' True so it goes no further.
        Dim btn As Button = If(keyData = Keys.F5, btnNap, If(keyData = Keys.F8, btnXoa, If(keyData = Keys.F10, btnExcel, If(keyData = Keys.F12, CType(btnChay, Button), If(keyData = Keys.Escape, btnThoat, Nothing)))))
        If btn Is Nothing Then Return MyBase.ProcessCmdKey(msg, keyData)
        btn.PerformClick()
        Return True
    End Function

    ''' <summary>
    ''' DanhMuc fills the filters (keeping what was chosen); DanhSachBenhNhan loads the patients: the
    ''' codes typed in rtxtMaKCB, or those of the chosen filters (ClsThanhToan.LayDanhSachBNdb).
    ''' </summary>
    Private Sub DoGetData(data As Datas, ByRef msg As String)
        msg = ""
        If IsSetBitOf(Datas.DanhMuc, data) Then
            ' Each entry holds a filter control, a catalogue table name and a row filter; the room
            ' list has no table name and is read from spgetdmphong.
            Dim dsDm As Object()() = {New Object() {mtsKhoa, TbNames.DmKhoaKho, "maloaikk = " & IntVal(MaLoaiKKs.Khoa)},
                        New Object() {mtsDoiTuong, TbNames.DmDoiTuong, ""}, New Object() {mtsDangDT, TbNames.DmDangDieuTri, ""},
                        New Object() {mtsNoiCapThe, TbNames.DmNoiCapThe, ""}, New Object() {mtsMaThe, TbNames.DmThe, ""}, New Object() {mtsPhong, Nothing, ""}}
            For Each dm In dsDm
                Dim tb As DataTable = If(dm(1) Is Nothing, duLieuLamViec_.StoredToDatatable("spgetdmphong", msg),
                                         duLieuLamViec_.LayBangTheoTen(dm(1), msg, dm(2), False, True, "", ""))
                ' Stops at the first catalogue that fails and leaves the remaining filters as they
                ' were.
                If Not IsNullOrEmpty(msg) Then Return
                Dim mts As LrSystemCore.MultiSelect = dm(0)
                ' The selection is saved before rebinding and put back afterwards, so reloading
                ' keeps what the user had chosen.
                Dim sVal As String = mts.SelectedString
                mts.DataSource = tb
                mts.SelectedString = sVal
            Next
            ' Payment-status choices come from the GetDsBnThanhToans enum; its columns are renamed
            ' to val and text for the control.
            Dim tbTt As DataTable = LrSystemCore.ExEnum(Of ThanhToanCore.GetDsBnThanhToans).ToDataTable()
            tbTt.Columns("intval").ColumnName = "val"
            tbTt.Columns("displayedtext").ColumnName = "text"
            mtsThanhToan.DataSource = tbTt
        End If

        If IsSetBitOf(Datas.DanhSachBenhNhan, data) Then
            Dim tb As DataTable
            If rbbTheoMaKCB.Checked Then
                ' Codes may be separated by commas, dots, semicolons, spaces, line breaks or tabs;
                ' "A1; A2" on one line and "A3" on the next become "A1,A2,A3".
                Dim maKCBs As String = String.Join(",", rtxtMaKCB.Text.Split({","c, "."c, ";"c, " "c, ChrW(13), ChrW(10), ChrW(9)}, StringSplitOptions.RemoveEmptyEntries))
                tb = ClsThanhToan.LayDanhSachBNdb(duLieuLamViec_, Nothing, Nothing, ThanhToanCore.GetDsBnLoaiNgays.NgayDangKy, msg, maKCBExc:=maKCBs)
            Else
                Dim loaiNgays = {ThanhToanCore.GetDsBnLoaiNgays.NgayDangKy, ThanhToanCore.GetDsBnLoaiNgays.NgayRaVien, ThanhToanCore.GetDsBnLoaiNgays.NgayThanhToan}
                ' A filter's selection is passed only when IsIntermediateSelect is true; otherwise
                ' an empty string is passed.
                Dim chon = Function(mts As LrSystemCore.MultiSelect) If(mts.IsIntermediateSelect, mts.SelectedString, "")
                ' Math.Max turns index -1 (nothing chosen) into 0, which is NgayDangKy.
                tb = ClsThanhToan.LayDanhSachBNdb(duLieuLamViec_, uctTuNgay.Value, uctDenNgay.Value, loaiNgays(Math.Max(0, cbxLoaiNgay.SelectedIndex)), msg,
                                                  chon(mtsKhoa), chon(mtsPhong),
                                                  thanhToan:=If(mtsThanhToan.IsIntermediateSelect, CType(CInt(mtsThanhToan.SelectedValue(0)), ThanhToanCore.GetDsBnThanhToans), ThanhToanCore.GetDsBnThanhToans.TatCa),
                                                  maDoiTuongs:=chon(mtsDoiTuong), dangDieuTris:=chon(mtsDangDT), maNoiCapThe:=chon(mtsNoiCapThe), maThe:=chon(mtsMaThe))
            End If
            If Not IsNullOrEmpty(msg) Then Return
            ' Adds chon (default False), loi and trangthai when missing; btnChay_Click selects on
            ' chon and RunAllAction writes loi and trangthai.
            For Each c In {New DataColumn("chon", GetType(Boolean)) With {.DefaultValue = False}, New DataColumn("loi", GetType(Boolean)), New DataColumn("trangthai", GetType(String))}
                If Not tb.Columns.Contains(c.ColumnName) Then tb.Columns.Add(c)
            Next
            dtgDanhSachBN.DataSource = tb
            lblSoLuong.Text = "Tổng số: " & tb.Rows.Count
            ' Every loaded patient starts ticked.
            expCheck.CheckAll(dtcChon, True)
        End If
    End Sub

    Private Sub rbbTheoMaKCB_CheckedChanged(sender As Object, e As EventArgs) Handles rbbTheoMaKCB.CheckedChanged, rbbTheoDieuKien.CheckedChanged
        mtvMode.SelectedPage = If(rbbTheoMaKCB.Checked, mtpNapTheoMaKCB, mtpNapTheoDs)
    End Sub

    Private Sub chkSuaNgayTt_CheckedChanged(sender As Object, e As EventArgs) Handles chkSuaNgayTt.CheckedChanged
        pnlSuaNgayTt.Enabled = chkSuaNgayTt.Checked
    End Sub

    Private Sub btnNap_Click(sender As Object, e As EventArgs) Handles btnNap.Click
        Dim msg As String = ""
        DoGetData(Datas.DanhSachBenhNhan, msg)
        If Not IsNullOrEmpty(msg) Then ModMsgBox.MsgBox(msg, "", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
    End Sub

    Private Sub btnXoa_Click(sender As Object, e As EventArgs) Handles btnXoa.Click
        rtxtMaKCB.Clear()
    End Sub

    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        ModPrirenorHel.XuatExcel(dtgDanhSachBN, Text & ".xlsx")
    End Sub

    Private Sub btnThoat_Click(sender As Object, e As EventArgs) Handles btnThoat.Click
        ' Esc or the exit button first cancels a running batch; only when the form is idle does it
        ' close.
        If _bgDoWork IsNot Nothing AndAlso _bgDoWork.IsBusy Then _bgDoWork.CancelAsync() Else Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim fr As New frmLuuVetNguoiDung()
        fr.TenMenu_ = KeyLuuVet
        fr.ShowDialog(Me)
        fr.Dispose()
    End Sub

    ''' <summary>Runs the action on the ticked patients: RunAllAction on _bgDoWork, ShowProgress beside it.</summary>
    Private Sub btnChay_Click(sender As Object, e As EventArgs) Handles btnChay.Click
        Dim tb = TryCast(dtgDanhSachBN.DataSource, DataTable)
        If tb Is Nothing Then Return
        ' Only rows ticked in the chon column are processed; nothing happens when none are ticked.
        dsBnDuyet = tb.Select("chon = True")
        If dsBnDuyet.Length = 0 Then Return
        ' Captured so RunAllAction and ShowProgress can set the same culture on their own threads.
        _cultureInfo = Thread.CurrentThread.CurrentCulture
        ' Counters, error text and start time are reset for each run.
        _thanhCong = 0 : _thatBai = 0 : _loi = "" : ngayHienTai = Date.Now
        lblBatDau.Text = "Bắt đầu: " & ngayHienTai.ToString("HH:mm:ss")
        AccessFlag = AccessFlags.Exe
        SetEnabled(False, False, btnNap, btnChay, btnXoa, btnExcel, pnlHeader)
        _bgDoWork = New BackgroundWorker With {.WorkerReportsProgress = True, .WorkerSupportsCancellation = True}
        AddHandler _bgDoWork.DoWork, AddressOf RunAllAction
        AddHandler _bgDoWork.RunWorkerCompleted, AddressOf ChayXong
        ' The progress worker starts after RunWorkerAsync, so _bgDoWork.IsBusy is already true
        ' when ShowProgress first checks its loop condition.
        _bgDoWork.RunWorkerAsync()
        ' The progress worker has no completion handler; it ends when its loop sees _bgDoWork idle
        ' or the form closing.
        Dim bgTienDo As New BackgroundWorker()
        AddHandler bgTienDo.DoWork, AddressOf ShowProgress
        bgTienDo.RunWorkerAsync()
    End Sub

    Private Sub ChayXong(sender As Object, e As RunWorkerCompletedEventArgs)
        ' The worker can finish after the form has closed and been disposed.
        If IsDisposed Then Return
        AccessFlag = AccessFlags.Enabled
        SetEnabled(True, False, btnNap, btnChay, btnXoa, btnExcel, pnlHeader)
        ' Math.Min caps the count: 5 rows finished normally leave _chiSo at 5, shown as 5/5.
        lblHoanThanh.Text = Math.Min(_chiSo + 1, dsBnDuyet.Length) & "/" & dsBnDuyet.Length & " - " & _thanhCong & "/" & _thatBai
        ModMsgBox.MsgBox("Chạy " & KyHieu & " thành công: " & _thanhCong & " thất bại: " & _thatBai & "!!!", "", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing, 0)
    End Sub
#End Region

End Class

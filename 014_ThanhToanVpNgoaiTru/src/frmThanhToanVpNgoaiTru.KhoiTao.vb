' Lists outpatients with unpaid charges for a date range and the chosen departments, rooms and
' payer groups, then runs a batch action (payment, approving or deleting pending tests, deleting
' patients) on the ticked rows. ReLoad wraps DoGetData with a wait cursor and the _flgIgnore flag,
' then InitInterface enables or disables controls by AccessFlag. Chay hands the ticked rows to a
' TienTrinhChay on a BackgroundWorker and switches AccessFlag to Exe, which locks the buttons;
' _flgExecuting makes a further Chay call return at once. The auto-run interval, its time windows
' and the auto-run switch are read from the ini section ConfigSection in the constructor and
' written back when changed. timCounter counts the interval down and then reloads the list and
' starts a payment run.
Imports LrSystemCore.DateTimeHelper
Imports LrSystemCore.PageDataControl
Imports LrSystemCore.Utility
Imports LrSystemCore.ModSystem
Imports LrHelperCore.AccessFlags
Imports LrHelperCore.ControlHelper
Imports System.Runtime.InteropServices
Imports System.Threading
Imports LrSystemCore
Imports LrHelperCore
Imports LrThietLapCore
Imports LrThietLapCore.LrThietLapUtility
Imports LrHelpersCore
Imports LrHelpersThanhToanCore
Imports LrThietLapCore.LrThietLapProvider
Imports LrSystemCore.CacheObject
Imports System.ComponentModel

Partial Public Class frmThanhToanVpNgoaiTru
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The setter only stores the value; SetAccessFlag also refreshes the controls through
    ''' InitInterface.
    ''' </summary>
    Public Property AccessFlag As LrHelperCore.AccessFlags
        Get
            Return _AccessFlag
        End Get
        Protected Friend Set(value As LrHelperCore.AccessFlags)
            _AccessFlag = value
        End Set
    End Property

    Public ReadOnly Property IsViewMode As Boolean
        Get
            ' True only for the exact View value, so Exe makes it False and shows fpnExecState.
            Return _AccessFlag = LrHelperCore.AccessFlags.View
        End Get
    End Property

    Public ReadOnly Property KeyLuuVet As String
        Get
            Return "frmThanhToanVpNgoaiTru"
        End Get
    End Property

    Public ReadOnly Property QuyenCS As String
        Get
            Return LrSystemCore.Quyens.CsThanhToanVpNgTru
        End Get
    End Property

    Public ReadOnly Property mIni As LrSystemCore.clsIniFile
        Get
            Return ModSystem.mIni_
        End Get
    End Property

    Private Property SrcDanhSachBN As DataTable
        Get
            ' Reads the grid's binding, so this is Nothing until a table has been assigned.
            Return dtgDanhSachBN.DataSource
        End Get
        Set(value As DataTable)
            If Not value Is Nothing Then
                Dim oCol As DataColumn = Nothing
                ' Adds the Boolean columns "chon" and "loi" with default False when missing: Chay
                ' selects rows by "chon = True", and CellFormatting paints rows red when "loi" is
                ' True.
                If Not value.Columns.Contains("chon") Then
                    oCol = New DataColumn("chon", GetType(Boolean))
                    oCol.DefaultValue = False
                    value.Columns.Add(oCol)
                End If
                If Not value.Columns.Contains("loi") Then
                    oCol = New DataColumn("loi", GetType(Boolean))
                    oCol.DefaultValue = False
                    value.Columns.Add(oCol)
                End If
            End If
            ' Counts every row of the table, not only the rows the view's filter shows; Nothing
            ' gives "Tổng số: 0".
            lblSoLuong.Text = "Tổng số: " & If(value Is Nothing, 0, value.Rows.Count)
            dtgDanhSachBN.DataSource = value
            If SrcDanhSachBN IsNot Nothing Then
                ''show column
                Dim mC As DataGridViewColumn
                For Each mC In dtgDanhSachBN.Columns
                    ' The tick column and dtcXemCLS keep their visibility; every other column is
                    ' shown exactly when the new table has a column named by its DataPropertyName.
                    If (mC Is dtcChon OrElse mC Is dtcXemCLS) Then Continue For
                    If mC.Visible AndAlso Not SrcDanhSachBN.Columns.Contains(mC.DataPropertyName) Then
                        mC.Visible = False
                    ElseIf Not mC.Visible AndAlso SrcDanhSachBN.Columns.Contains(mC.DataPropertyName) Then
                        mC.Visible = True
                    End If
                Next
            End If
            ' Runs after every assignment, Nothing included, so each freshly loaded list starts
            ' fully ticked.
            expCheck.CheckAll(dtcChon, True)
        End Set
    End Property

    Private ReadOnly Property DefaultViewDS As DataView
        Get
            ' The view carries the grid's current sort and filter; the row selections and
            ' CellFormatting index it.
            Return If(SrcDanhSachBN Is Nothing, Nothing, SrcDanhSachBN.DefaultView)
        End Get
    End Property

    Protected ReadOnly Property ConfigSection As String
        Get
            Return "ThanhToanVpNgoaiTru"
        End Get
    End Property

#Region "Khởi tạo - nạp dữ liệu - chạy"
    Protected Friend NotInheritable Class ProcNames
        Public Const spgetclschualam As String = "spgetclschualam"
        Public Const spxoachiphibn As String = "spxoachiphibn"
        Public Const spdelbenhnhantreo As String = "spdelbenhnhantreo"
    End Class

    ''' <summary>The auto-run interval, kept in the ini file (KeyMinis.TgTuDongChay).</summary>
    Protected Property TimeAuto As TimeSpan
        Get
            Return _timeAuto
        End Get
        Set(value As TimeSpan)
            _timeAuto = value
            ' Saved as TimeSpan.ToString, for example "00:30:00", which the constructor parses
            ' back.
            mIni.WriteString(KeyMinis.TgTuDongChay, ConfigSection, Nothing) = value.ToString()
        End Set
    End Property

    Public Sub New()
        ' Raised while the controls are prepared and lowered before chkTuDongChay is set, so that
        ' assignment is the only one here made with the flag off.
        _flgIgnore = True
        InitializeComponent()
        expCheck.SetMultiCheckEnabled(dtcChon, True)
        ' A one-pixel label in the grid's line colour, docked on the grid's right edge, drawing
        ' its right border.
        _lblBorderRight = New Label With {.Width = 1, .Dock = DockStyle.Right, .BackColor = dtgDanhSachBN.GridColor, .Parent = dtgDanhSachBN}
        cbxDanhSach.SelectedIndex = 0
        uctTuNgay.Value = Date.Today
        ' The default range covers today from 00:00:00 to 23:59:59.
        uctDenNgay.Value = Date.Today.AddDays(1).AddSeconds(-1)
        ' Falls back to the designer text of txtGioTD when the ini value is missing or unparsable;
        ' if that fails too, TryParse leaves _timeAuto at TimeSpan.Zero.
        If Not TimeSpan.TryParse(mIni.ReadString(KeyMinis.TgTuDongChay, txtGioTD.Text, ConfigSection), _timeAuto) Then TimeSpan.TryParse(txtGioTD.Text, _timeAuto)
        ' Shows the normalised form, for example "0:30" becomes "00:30:00".
        txtGioTD.Text = _timeAuto.ToString()
        _tbKhungGio = New DataTable("khunggio")
        _tbKhungGio.Columns.Add("tugio", GetType(TimeSpan))
        _tbKhungGio.Columns.Add("dengio", GetType(TimeSpan))
        _flgDangDocKhungGio = True
        ' Windows are kept as "from-to" pairs joined by ";", for example
        ' "07:00:00-11:30:00;13:00:00-16:30:00"; entries without exactly one "-" or with an
        ' unparsable time are dropped.
        For Each kg In mIni.ReadString(KeyMinis.KhungGioTuDongChay, "", ConfigSection).Split({";"c}, StringSplitOptions.RemoveEmptyEntries)
            Dim g = kg.Split("-"c)
            Dim tu, den As TimeSpan
            If g.Length = 2 AndAlso TimeSpan.TryParse(g(0), tu) AndAlso TimeSpan.TryParse(g(1), den) Then _tbKhungGio.Rows.Add(tu, den)
        Next
        _flgDangDocKhungGio = False
        ' Any valid window turns on the window check in timCounter_Tick and shows the "configured"
        ' label.
        _flgDaThietLapKhungGio = _tbKhungGio.Rows.Count > 0
        lblDaCauHinh.Visible = _flgDaThietLapKhungGio
        _flgIgnore = False
        ' Auto-run is on only when the stored text equals Boolean.TrueString exactly.
        chkTuDongChay.Checked = mIni.ReadString(KeyMinis.TuDongChay, "", ConfigSection) = Boolean.TrueString
        SetAccessFlag(AccessFlags.View)
    End Sub

    Private Sub frmThanhToanVpNgoaiTru_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' On first show only the pick lists are loaded; the patient list waits for btnNap, F5 or
        ' the timer.
        ReLoad(Datas.DanhMuc)
    End Sub

    Public Sub ReLoad()
        btnNap.PerformClick()
    End Sub

    ''' <summary>True when loading reported no error; the error is shown.</summary>
    Protected Friend Function ReLoad(data As Datas) As Boolean
        ' The cursor is only changed and restored when no wait cursor was already set, so a
        ' caller's wait cursor survives.
        Dim bWait As Boolean = IsWaitCursor()
        If Not bWait Then SetCursor(Cursors.WaitCursor)
        ' The previous flag value is restored afterwards, so events raised while lists are
        ' refilled are ignored and the caller's state is kept.
        Dim flg As Boolean = _flgIgnore
        _flgIgnore = True
        Dim msg As String = ""
        DoGetData(data, msg)
        _flgIgnore = flg
        ' ErrorMessage also resets the cursor and lowers _flgIgnore.
        If Not IsNullOrEmpty(msg) Then ErrorMessage(msg)
        ' Runs even after an error, so the buttons follow the current AccessFlag.
        InitInterface()
        If Not bWait Then SetCursor(Nothing)
        ' timCounter_Tick starts a payment run only when this returns True.
        Return IsNullOrEmpty(msg)
    End Function

    ''' <summary>
    ''' DanhMuc fills the department, room, payer and staff lists (keeping what was chosen);
    ''' DanhSachBenhNhan loads the unpaid patients of the chosen filters, or only the codes typed in
    ''' rtxtMaKCB (ClsThanhToan.LayDanhSachBNdb). TatCa (0) loads both.
    ''' </summary>
    Private Sub DoGetData(data As Datas, ByRef msg As String)
        msg = ""
        If data = Datas.TatCa OrElse IsSetBitOf(Datas.DanhMuc, data) Then
            ' Each entry holds the control, the table name and a filter; the room entry has no
            ' table name and is filled from spgetdmphong instead.
            Dim dsDm As Object()() = {New Object() {mtsKhoa, TbNames.DmKhoaKho, "maloaikk = " & IntVal(MaLoaiKKs.Khoa)},
                                      New Object() {mtsDoiTuong, TbNames.DmDoiTuong, ""}, New Object() {mtsPhong, Nothing, ""}}
            For Each dm In dsDm
                Dim tb As DataTable = If(dm(1) Is Nothing, duLieuLamViec_.StoredToDatatable("spgetdmphong", msg),
                                         duLieuLamViec_.LayBangTheoTen(dm(1), msg, dm(2), False, True, "", ""))
                ' Stops at the first error; lists already refilled keep their new data and msg
                ' carries the text back to ReLoad.
                If Not IsNullOrEmpty(msg) Then Return
                Dim mts As LrSystemCore.MultiSelect = dm(0)
                ' The earlier choice is reapplied to the new data; when none of it remains,
                ' everything is selected.
                Dim sVal As String = mts.SelectedString
                mts.DataSource = tb
                mts.SelectedString = sVal
                If mts.IsUnSelectedAll Then mts.SelectAll()
                If mts Is mtsKhoa Then _tbDmKhoa = tb
            Next
            _tbDmNhanVien = duLieuLamViec_.LayBangTheoTen(TbNames.DmNhanVien, msg, "", False, True, "", "")
            If Not IsNullOrEmpty(msg) Then Return
            txtNhanVien.DataSource = _tbDmNhanVien
        End If
        If data = Datas.TatCa OrElse IsSetBitOf(Datas.DanhSachBenhNhan, data) Then
            ' Only a partial choice sends codes; with all or none selected the filter is passed as
            ' "".
            Dim chon = Function(mts As LrSystemCore.MultiSelect) If(mts.IsIntermediateSelect, mts.SelectedString, "")
            ' Splits the typed codes on comma, semicolon, space, CR, LF and tab and rejoins them
            ' with commas, for example "A1; A2" plus a new line and "A3" gives "A1,A2,A3".
            Dim maKCBs As String = String.Join(",", rtxtMaKCB.Text.Split({","c, ";"c, " "c, ChrW(13), ChrW(10), ChrW(9)}, StringSplitOptions.RemoveEmptyEntries))
            Dim tb As DataTable = ClsThanhToan.LayDanhSachBNdb(duLieuLamViec_, uctTuNgay.Value, uctDenNgay.Value, ThanhToanCore.GetDsBnLoaiNgays.NgayDangKy, msg,
                                                               chon(mtsKhoa), chon(mtsPhong), thanhToan:=ThanhToanCore.GetDsBnThanhToans.ChuaThanhToan,
                                                               maDoiTuongs:=chon(mtsDoiTuong), maKCBExc:=maKCBs)
            If Not IsNullOrEmpty(msg) Then Return
            ' Added before binding so the status column exists even when the query does not return
            ' it.
            If Not tb.Columns.Contains("trangthai") Then tb.Columns.Add("trangthai", GetType(String))
            SrcDanhSachBN = tb
        End If
    End Sub

    Private Sub InitInterface()
        Dim dangChay As Boolean = AccessFlag = AccessFlags.Exe
        ' During a run the header, the action buttons and the auto-run panel are disabled; Esc
        ' still reaches btnThoat to stop the run.
        SetEnabled(Not dangChay, False, pnlHeader, btnNap, btnChay, btnDuyetLamCLS, btnXoaCLS, btnXoaBenhNhan, btnExcel, fpnTlTuDong)
        fpnExecState.Visible = Not IsViewMode
    End Sub

    Protected Friend Sub SetAccessFlag(Optional val As AccessFlags = AccessFlags.View)
        AccessFlag = val
        InitInterface()
    End Sub

    Private Sub ErrorMessage(ByVal text As String, Optional ByVal title As String = "", Optional ByVal resetIgnoreFlag As Boolean = True, Optional ByVal resetCursor As Boolean = True)
        If resetCursor Then Cursor = Cursors.Default
        ModMsgBox.MsgBox(text, title, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
        If resetIgnoreFlag Then _flgIgnore = False
    End Sub

    Protected Friend Overridable Function ChkCoTheThaoTac(row As DataRow) As Boolean
        ' Group header rows of grgNhom are never processed; derived forms may narrow this further.
        Return Not grgNhom.IsGroupHeader(row)
    End Function

    ''' <summary>Ticks (or clears) the given rows, or every row shown when rows is Nothing.</summary>
    Protected Friend Sub ChonTatCa(value As Boolean, rows As IEnumerable(Of DataRow))
        If DefaultViewDS Is Nothing Then Return
        ' With rows Nothing, only the rows visible through the view's current filter are changed.
        expCheck.CheckRows(If(rows, DefaultViewDS.Cast(Of DataRowView).Select(Function(v) v.Row)), dtcChon, value)
    End Sub

    ''' <summary>As ChonTatCa, on the patients whose visit is finished (darv).</summary>
    Protected Friend Sub ChonTatCaDaRaVien(value As Boolean, rows As IEnumerable(Of DataRow))
        If DefaultViewDS Is Nothing Then Return
        ' A null darv counts as False, so such patients belong to ChonTatCaChuaRaVien.
        ChonTatCa(value, If(rows, DefaultViewDS.Cast(Of DataRowView).Select(Function(v) v.Row)).Where(Function(r) CBool(ModGiapSys.IsDBNull(r("darv"), False))))
    End Sub

    ''' <summary>As ChonTatCa, on the patients whose visit is not finished.</summary>
    Protected Friend Sub ChonTatCaChuaRaVien(value As Boolean, rows As IEnumerable(Of DataRow))
        If DefaultViewDS Is Nothing Then Return
        ChonTatCa(value, If(rows, DefaultViewDS.Cast(Of DataRowView).Select(Function(v) v.Row)).Where(Function(r) Not CBool(ModGiapSys.IsDBNull(r("darv"), False))))
    End Sub

    ''' <summary>Runs thaoTac on the ticked patients: TienTrinhChay on _bgDoWork, its progress loop beside it.</summary>
    Protected Friend Sub Chay(thaoTac As Actions, Optional apDungTuyChonKham As Boolean = False)
        ' Returns silently while a run is active or no list is loaded.
        If _flgExecuting OrElse SrcDanhSachBN Is Nothing Then Return
        ' Only ticked rows that pass ChkCoTheThaoTac are handed over; with none the call ends
        ' without changing state.
        Dim ds = SrcDanhSachBN.Select("chon = True").Where(Function(r) ChkCoTheThaoTac(r)).ToArray()
        If ds.Length = 0 Then Return
        ' The UI thread's culture is passed along for use in the run.
        Dim tt As New TienTrinhChay With {.ThaoTac = thaoTac, .TenThaoTac = ModEnumUlt.DisplayedText(thaoTac), .ApDungTuyChonKham = apDungTuyChonKham,
                                          .Culture = Threading.Thread.CurrentThread.CurrentCulture, .DsBn = ds, .TgBatDau = Date.Now, .StrErr = "", .Frm = Me}
        ' The flag and the Exe state are set before the workers start.
        _flgExecuting = True
        lblBatDau.Text = "Bắt đầu: " & tt.TgBatDau.ToString("HH:mm:ss")
        SetAccessFlag(AccessFlags.Exe)
        ' Kept in a field so btnThoat can cancel it; the progress worker is local and is not
        ' cancelled here.
        _bgDoWork = New BackgroundWorker With {.WorkerReportsProgress = True, .WorkerSupportsCancellation = True}
        AddHandler _bgDoWork.DoWork, AddressOf tt.ChayDsBenhNhan
        AddHandler _bgDoWork.RunWorkerCompleted, AddressOf tt.ChayHoanThanh
        _bgDoWork.RunWorkerAsync()
        Dim bgTienDo As New BackgroundWorker()
        AddHandler bgTienDo.DoWork, AddressOf tt.HienThiTienDo
        bgTienDo.RunWorkerAsync()
    End Sub

    ''' <summary>The buttons' shortcuts: F5 load, F10 Excel, F12 run, Esc exit/stop.</summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        Dim btn As Button = If(keyData = Keys.F5, btnNap, If(keyData = Keys.F10, btnExcel, If(keyData = Keys.F12, CType(btnChay, Button), If(keyData = Keys.Escape, btnThoat, Nothing))))
        ' Any other key keeps the default handling.
        If btn Is Nothing Then Return MyBase.ProcessCmdKey(msg, keyData)
        btn.PerformClick()
        Return True
    End Function

    Private Sub btnNap_Click(sender As Object, e As EventArgs) Handles btnNap.Click
        ReLoad(Datas.DanhSachBenhNhan)
    End Sub

    Private Sub btnChay_Click(sender As Object, e As EventArgs) Handles btnChay.Click
        Chay(Actions.ThanhToanVpNgoaiTru, True)
    End Sub

    Private Sub btnDuyetLamCLS_Click(sender As Object, e As EventArgs) Handles btnDuyetLamCLS.Click
        Chay(Actions.DuyetCLSChuaLam)
    End Sub

    Private Sub btnXoaCLS_Click(sender As Object, e As EventArgs) Handles btnXoaCLS.Click
        Chay(Actions.XoaCLSChuaLam)
    End Sub

    Private Sub btnXoaBenhNhan_Click(sender As Object, e As EventArgs) Handles btnXoaBenhNhan.Click
        Chay(Actions.XoaBenhNhan)
    End Sub

    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        ' The file name comes from the form's caption.
        ModPrirenorHel.XuatExcel(dtgDanhSachBN, Text & ".xlsx")
    End Sub

    Private Sub btnThoat_Click(sender As Object, e As EventArgs) Handles btnThoat.Click
        ' While a run is busy this only requests cancellation; otherwise the form closes.
        If _bgDoWork IsNot Nothing AndAlso _bgDoWork.IsBusy Then _bgDoWork.CancelAsync() Else Close()
    End Sub

    ''' <summary>The dialog edits a copy; on OK the windows replace the kept ones and are saved.</summary>
    Private Sub btnThietLapKhungGio_Click(sender As Object, e As EventArgs) Handles btnThietLapKhungGio.Click
        ' The dialog works on a copy, so Cancel leaves the kept windows and the ini untouched.
        Dim tb As DataTable = _tbKhungGio.Copy()
        If New frmThietLapKhungGio(tb).ShowDialog(Me) <> DialogResult.OK Then Return
        _tbKhungGio = tb
        _flgDaThietLapKhungGio = tb.Rows.Count > 0
        lblDaCauHinh.Visible = _flgDaThietLapKhungGio
        ' Written in the same "from-to;..." form the constructor reads; an empty table stores an
        ' empty value and leaves the window check off.
        mIni.WriteString(KeyMinis.KhungGioTuDongChay, ConfigSection, Nothing) = String.Join(";", tb.AsEnumerable().Select(Function(r) r("tugio").ToString() & "-" & r("dengio").ToString()))
    End Sub

    Private Sub dtgDanhSachBN_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dtgDanhSachBN.CellFormatting
        ' Skips header cells (index -1) and indices beyond the view.
        If e.RowIndex < 0 OrElse DefaultViewDS Is Nothing OrElse e.RowIndex >= DefaultViewDS.Count Then Return
        If CBool(ModGiapSys.IsDBNull(DefaultViewDS(e.RowIndex).Row("loi"), False)) Then e.CellStyle.ForeColor = Color.Red
    End Sub

    ''' <summary>
    ''' Counts TimeAuto down; at zero, inside a set time window (or when none is set), it reloads the
    ''' list and pays every patient it can (the same run as btnChay), then starts the count again.
    ''' </summary>
    Private Sub timCounter_Tick(sender As Object, e As EventArgs) Handles timCounter.Tick
        ' Each tick subtracts the timer interval; with a 1000 ms interval and TimeAuto 00:30:00
        ' the label counts down from 00:29:59.
        _tsCount = _tsCount.Subtract(TimeSpan.FromMilliseconds(timCounter.Interval))
        If _tsCount > TimeSpan.Zero Then
            lblTuDong.Text = "Tự động chạy xuất thanh toán viện phí ngoại trú sau " & _tsCount.ToString("hh\:mm\:ss")
            Return
        End If
        ' The count restarts before the checks, so a skipped slot waits a full interval.
        _tsCount = TimeAuto
        Dim kg As New KhungGio With {.Gio = Date.Now.TimeOfDay}
        ' Skips while a run is active, and when windows are set but the current time falls in none
        ' of them.
        If _flgExecuting OrElse (_flgDaThietLapKhungGio AndAlso Not _tbKhungGio.AsEnumerable().Any(AddressOf kg.TrongKhungGio)) Then Return
        ' The payment run starts only when the reload reported no error.
        If ReLoad(Datas.DanhSachBenhNhan) Then Chay(Actions.ThanhToanVpNgoaiTru, True)
    End Sub
#End Region

End Class

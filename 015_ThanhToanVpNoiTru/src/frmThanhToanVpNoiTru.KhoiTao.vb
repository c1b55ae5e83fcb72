Imports LrHelperCore.Applied
Imports LrSystemCore.Applied
Imports LrSystemCore
Imports LrHelperCore
Imports System.ComponentModel
Imports LrHelperCore.List
Imports LrHelperCore.Text
Imports LrHelperCore.Control
Imports LrHelperCore.Form
Imports LrSecond.MsgBox
Imports LrHelperCore.Obj
Imports LrSystemCore.Msg
Imports LrSystemCore.Obj
Imports LrSystemCore.Lib
Imports LrConnectData.ExtExec
Imports LrSystemCore.Ingredient
Imports LrSystemCore.Lib.Common
Imports LrHelperCore.File
Imports LrSystemCore.My.Resources

Partial Public Class frmThanhToanVpNoiTru
    Inherits System.Windows.Forms.Form

#Region "props -methods"

    ''' <summary>
    ''' Holds the form's run state. The setter only stores the value, so code that needs the buttons
    ''' and panels to follow must go through SetAccessFlag, which also calls InitInterface. View
    ''' means idle and Exe means a batch is running. BgDoWork._bgRunWorkerCompleted sets Flag1,
    ''' which both ends the progress loop and leaves the form out of View.
    ''' </summary>
    Public Property AccessFlag As AccessFlags
        Get
            Return _AccessFlag
        End Get
        Protected Friend Set(ByVal value As AccessFlags)
            _AccessFlag = value
        End Set
    End Property

    ''' <summary>
    ''' Only View counts, so after a run finishes (Flag1) the form is not in view mode and
    ''' fpnExecState stays visible with the last run's figures.
    ''' </summary>
    Public ReadOnly Property IsViewMode As Boolean
        Get
            Return _AccessFlag = AccessFlags.View
        End Get
    End Property

    ''' <summary>
    ''' Fixed key that lblAiLam_LinkClicked hands to frmLuuVetNguoiDung, so the log viewer opens on
    ''' this screen's entries.
    ''' </summary>
    Public ReadOnly Property KeyLuuVet As String
        Get
            Return "frmThanhToanVpNgoaiTru"
        End Get
    End Property

    Public ReadOnly Property QuyenCS As String
        Get
            Return Quyens.CsThanhToanVpNgTru
        End Get
    End Property

    ''' <summary>
    ''' The table is not kept in a field: the getter reads the grid's DataSource each time, so
    ''' whatever is bound to dtgDanhSachBN is the source for Chay, ChonTatCa and the grid handlers.
    ''' </summary>
    Private Property SrcDanhSachBN As DataTable
        Get
            Return dtgDanhSachBN.DataSource
        End Get
        Set(ByVal value As DataTable)
            ' Tables without the "chon" and "loi" Boolean columns get them, defaulting to False,
            ' so the tick column can bind to any loaded table. The Contains checks stop a second
            ' assignment of the same table from adding a duplicate column, which
            ' DataColumnCollection would reject.
            If Not value Is Nothing Then
                Dim oCol As DataColumn = Nothing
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

            ' A Nothing table counts as 0 rows, so clearing the grid shows "Tổng số: 0".
            lblSoLuong.Text = "Tổng số: " & If(value Is Nothing, 0, value.Rows.Count)
            ' Binding happens after the two columns are added, so the grid and the tick column
            ' already see "chon" and "loi" when the rows appear.
            dtgDanhSachBN.DataSource = value
            ' Grid columns whose DataPropertyName is missing from the new table are hidden, and
            ' those present are shown again. The tick and view-tests button columns are skipped,
            ' so their visibility is left as it is.
            If Not SrcDanhSachBN Is Nothing Then
                For Each clm As DataGridViewColumn In dtgDanhSachBN.Columns
                    If clm Is dtcChon OrElse clm Is dtcXemCLS Then Continue For
                    If clm.Visible AndAlso Not SrcDanhSachBN.Columns.Contains(clm.DataPropertyName) Then
                        clm.Visible = False
                    ElseIf Not clm.Visible AndAlso SrcDanhSachBN.Columns.Contains(clm.DataPropertyName) Then
                        clm.Visible = True
                    End If
                Next
            End If
            ' This runs after binding, so it acts on the rows just loaded.
            expCheck.CheckAll(dtcChon, True)
        End Set
    End Property

    Private ReadOnly Property DefaultViewDS As DataView
        Get
            ' This is Nothing while no table is bound, so callers must check before filtering or
            ' sorting.
            Return If(SrcDanhSachBN Is Nothing, Nothing, SrcDanhSachBN.DefaultView)
        End Get
    End Property

    ''' <summary>
    ''' ProcessCmdKey runs before the focused control gets the key, so these shortcuts work wherever
    ''' focus is. It hands off to the overridable DoProcessCmdKey so a derived form can change the
    ''' key mapping.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Return DoProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' Ctrl+Shift+R lands here. While AccessFlag is Exe a warning is shown first, and ErrorMessage
    ''' with its defaults also resets the cursor and clears _flgIgnore before the click.
    ''' </summary>
    Public Sub ReLoad()
        If AccessFlag = AccessFlags.Exe Then
            ErrorMessage("Đang có tiến trình thực thi chưa hoàn thành!!.", "", True, True)
        End If
        ' Reload always goes through the btnNap click, the same path as F5.
        btnNap.PerformClick()
    End Sub


    Protected Friend Overridable Function DoProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' Goes down through nested containers, meaning any object exposing an ActiveControl
        ' property, to the innermost focused control. Field navigation needs that control. The
        ' walk stops when ActiveControl is Nothing or the property does not exist.
        Dim ctr As Object = ActiveControl
        While Not ctr Is Nothing AndAlso Not ctr.GetType().GetProperty("ActiveControl") Is Nothing
            ctr = ctr.ActiveControl
        End While
        ' keyData carries the modifiers, so only Ctrl+Shift+R matches. Plain R or Ctrl+R fall
        ' through.
        If keyData = (Keys.Shift Or Keys.Control Or Keys.R) Then 'Reload
            ReLoad()
            Return True
        ElseIf keyData = Keys.F11 Then 'Dịch ngữ
            ' The dialog is given this form so that, after OK, CuaSo.Dich re-applies the
            ' translation to the open screen.
            Dim dlg As New frmDichThuat(Me, "")
            ' The screen is re-translated only when the dialog closes with OK.
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                CuaSo.Dich(Me, "")
            End If
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' by hand.
            dlg.Dispose()
            Return True
        ElseIf keyData = Keys.Escape Then
            btnThoat.PerformClick()
            Return True
        ElseIf keyData = Keys.F5 Then 'Nạp dữ liệu
            btnNap.PerformClick()
            Return True
        Else
            ' Other keys go to field navigation first. Keys it does not take go to the base
            ' handler, so standard shortcuts still work.
            Dim r As Boolean = False
            If ModDiChuyenConTro.DiChuyenConTro(keyData, ctr, False, Nothing, Nothing, Nothing, r, True) Then
                Return True
            Else
                Return MyBase.ProcessCmdKey(msg, keyData)
            End If
        End If
    End Function

#End Region

#Region "Khởi tạo - nạp dữ liệu - chạy"
    ''' <summary>
    ''' Stored procedure names shared by the worker loop and the grid's "..." column, so both query
    ''' the same pending-service list by name.
    ''' </summary>
    Protected Friend NotInheritable Class ProcNames
        Public Const spgetclschualam As String = "spgetclschualam"
        Public Const spxoachiphibn As String = "spxoachiphibn"
        Public Const spdelbenhnhantreo As String = "spdelbenhnhantreo"
    End Class

    ''' <summary>
    ''' _flgIgnore is True while the designer code and the initial values run, so handlers that test
    ''' it, such as grsTimChiTiet_SearchingEnd, do nothing during setup. The date range covers today
    ''' from 00:00:00 to 23:59:59: adding one day and taking away one second gives the last second
    ''' of today. SetAccessFlag(View) comes last so InitInterface enables the buttons and hides
    ''' fpnExecState.
    ''' </summary>
    Public Sub New()
        _flgIgnore = True
        InitializeComponent()
        expCheck.SetMultiCheckEnabled(dtcChon, True)
        ' A 1-pixel label docked to the grid's right edge and coloured like the grid lines, so the
        ' grid's right border is drawn.
        _lblBorderRight = New Label With {.Width = 1, .Dock = DockStyle.Right, .BackColor = dtgDanhSachBN.GridColor, .Parent = dtgDanhSachBN}
        ' Index 0 is neither 1 nor 2, so cbxDanhSach_SelectedValueChanged leaves lblTrangThai and
        ' mtsTrangThai enabled.
        cbxDanhSach.SelectedIndex = 0
        uctTuNgay.Value = Date.Today
        uctDenNgay.Value = Date.Today.AddDays(1).AddSeconds(-1)
        _flgIgnore = False
        SetAccessFlag(AccessFlags.View)
    End Sub

    ''' <summary>
    ''' Only the lists are loaded when the form first appears; the patient list waits for btnNap or
    ''' F5.
    ''' </summary>
    Private Sub frmThanhToanVpNoiTru_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ReLoad(Datas.DanhMuc)
    End Sub

    ''' <summary>True when loading reported no error; the error is shown.</summary>
    Protected Friend Function ReLoad(data As Datas) As Boolean
        ' The wait cursor is set and cleared only if it was not already on, so a caller that set
        ' it keeps it. _flgIgnore is saved and restored rather than set to False, so a call made
        ' during an outer load keeps the outer state. InitInterface runs even after an error. The
        ' result is True only when msg stayed empty.
        Dim bWait As Boolean = IsWaitCursor()
        If Not bWait Then SetCursor(Cursors.WaitCursor)
        Dim flg As Boolean = _flgIgnore
        _flgIgnore = True
        Dim msg As String = ""
        DoGetData(data, msg)
        _flgIgnore = flg
        If Not IsNullOrEmpty(msg) Then ErrorMessage(msg)
        InitInterface()
        If Not bWait Then SetCursor(Nothing)
        Return IsNullOrEmpty(msg)
    End Function

    ''' <summary>
    ''' DanhMuc fills the department, room, payer and staff lists (keeping what was chosen);
    ''' DanhSachBenhNhan loads the unpaid patients of the chosen filters, or only the codes typed in
    ''' rtxtMaKCB (ClsThanhToan.LayDanhSachBNdb). TatCa (0) loads both.
    ''' </summary>
    Private Sub DoGetData(data As Datas, ByRef msg As String)
        ' TatCa is 0, so it is tested by equality; that way both branches run for it.
        msg = ""
        If data = Datas.TatCa OrElse IsSetBitOf(Datas.DanhMuc, data) Then
            ' Each entry is control, table name and filter. mtsPhong has no table name, so it is
            ' filled from spgetdmphong; khoa is limited to rows whose maloaikk matches the Khoa
            ' type.
            Dim dsDm As Object()() = {New Object() {mtsKhoa, TbNames.DmKhoaKho, "maloaikk = " & IntVal(MaLoaiKKs.Khoa)},
                                      New Object() {mtsDoiTuong, TbNames.DmDoiTuong, ""}, New Object() {mtsPhong, Nothing, ""}}
            For Each dm In dsDm
                Dim tb As DataTable = If(dm(1) Is Nothing, duLieuLamViec_.StoredToDatatable("spgetdmphong", msg),
                                         duLieuLamViec_.LayBangTheoTen(dm(1), msg, dm(2), False, True, "", ""))
                ' The first error returns at once through the ByRef msg, leaving the later lists
                ' and the staff list unchanged.
                If Not IsNullOrEmpty(msg) Then Return
                Dim mts As LrSystemCore.MultiSelect = dm(0)
                ' The old selection is read before the new DataSource replaces the items and
                ' written back after, so a reload keeps what was chosen. If none of it survives,
                ' or on first load, everything is selected.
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
            ' A list that is wholly selected or wholly cleared passes "" instead of its codes;
            ' only a partial selection passes the chosen codes. With all 5 khoa ticked, "" is
            ' sent, not five codes.
            Dim chon = Function(mts As LrSystemCore.MultiSelect) If(mts.IsIntermediateSelect, mts.SelectedString, "")
            ' Codes may be separated by comma, semicolon, space, CR, LF or tab; empty pieces are
            ' dropped and the rest joined with commas. "KCB01; KCB02" plus a new line and "KCB03"
            ' becomes "KCB01,KCB02,KCB03". An empty box gives "".
            Dim maKCBs As String = String.Join(",", rtxtMaKCB.Text.Split({","c, ";"c, " "c, ChrW(13), ChrW(10), ChrW(9)}, StringSplitOptions.RemoveEmptyEntries))
            Dim tb As DataTable = ClsThanhToan.LayDanhSachBNdb(duLieuLamViec_, uctTuNgay.Value, uctDenNgay.Value, ThanhToanCore.GetDsBnLoaiNgays.NgayDangKy, msg,
                                                               chon(mtsKhoa), chon(mtsPhong), thanhToan:=ThanhToanCore.GetDsBnThanhToans.ChuaThanhToan,
                                                               maDoiTuongs:=chon(mtsDoiTuong), maKCBExc:=maKCBs)
            If Not IsNullOrEmpty(msg) Then Return
            ' The worker writes each row's status into "trangthai", so the column must exist
            ' before a run starts.
            If Not tb.Columns.Contains("trangthai") Then tb.Columns.Add("trangthai", GetType(String))
            SrcDanhSachBN = tb
        End If
    End Sub

    ''' <summary>
    ''' While a batch runs, the filter header and every action, reload and export button are
    ''' disabled, so a second run or a reload cannot start underneath the worker.
    ''' </summary>
    Private Sub InitInterface()
        Dim dangChay As Boolean = AccessFlag = AccessFlags.Exe
        SetEnabled(Not dangChay, False, pnlHeader, btnNap, btnChay, btnDuyetLamCLS, btnXoaCLS, btnXoaBenhNhan, btnExcel)
        fpnExecState.Visible = Not IsViewMode
    End Sub

    ''' <summary>
    ''' Setting the flag and refreshing the interface together keeps the enabled state in step with
    ''' the flag.
    ''' </summary>
    Protected Friend Sub SetAccessFlag(Optional val As AccessFlags = AccessFlags.View)
        AccessFlag = val
        InitInterface()
    End Sub

    ''' <summary>
    ''' resetCursor sets the form's own Cursor back to Default; resetIgnoreFlag clears _flgIgnore,
    ''' which affects handlers that test it after the message.
    ''' </summary>
    Private Sub ErrorMessage(ByVal text As String, Optional ByVal title As String = "", Optional ByVal resetIgnoreFlag As Boolean = True, Optional ByVal resetCursor As Boolean = True)
        If resetCursor Then Cursor = Cursors.Default
        ModMsgBox.MsgBox(text, title, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
        If resetIgnoreFlag Then _flgIgnore = False
    End Sub

    ''' <summary>Group header rows are never valid targets for row actions.</summary>
    Protected Friend Overridable Function ChkCoTheThaoTac(row As DataRow) As Boolean
        Return Not grgNhom.IsGroupHeader(row)
    End Function

    ''' <summary>Ticks (or clears) the given rows, or every row shown when rows is Nothing; darv picks the finished (True) or unfinished (False) visits only.</summary>
    Protected Friend Sub ChonTatCa(value As Boolean, rows As IEnumerable(Of DataRow), Optional darv As Boolean? = Nothing)
        ' With no table bound there is nothing to tick.
        If DefaultViewDS Is Nothing Then Return
        ' When rows is Nothing the default view is used, so only rows that pass the current filter
        ' and sort are touched.
        Dim ds = If(rows, DefaultViewDS.Cast(Of DataRowView).Select(Function(v) v.Row))
        ' A DBNull "darv" counts as False, so such rows fall into the unfinished group.
        If darv.HasValue Then ds = ds.Where(Function(r) CBool(ModPrirenorSys.IsDBNull(r("darv"), False)) = darv.Value)
        expCheck.CheckRows(ds, dtcChon, value)
    End Sub

    ''' <summary>Runs hanhDong on the ticked patients: BgDoWork on _bgDoWork, its progress loop beside it.</summary>
    Protected Friend Sub Chay(hanhDong As Actions)
        ' A second run is refused while the worker is busy. Nothing ticked, or only group headers
        ' ticked, returns silently.
        If (_bgDoWork IsNot Nothing AndAlso _bgDoWork.IsBusy) OrElse SrcDanhSachBN Is Nothing Then Return
        Dim ds = SrcDanhSachBN.Select("chon = True").Where(Function(r) ChkCoTheThaoTac(r)).ToArray()
        If ds.Length = 0 Then Return
        ' The UI thread's culture is captured here for the worker and progress threads. TenTacVu
        ' comes from the action's DisplayedText attribute, so ThanhToanVpNoiTru gives "thanh toán
        ' viện phí nội trú". The same start time drives both the progress loop and the final
        ' figures.
        Dim bg As New BgDoWork With {.frm = Me, .HanhDong = hanhDong, .TenTacVu = ModEnumUlt.DisplayedText(hanhDong), .ThongBaoLoi = "",
                                     .VanHoa = Threading.Thread.CurrentThread.CurrentCulture, .DanhSachDong = ds, .ThoiGianBatDau = Date.Now}
        lblBatDau.Text = "Bắt đầu: " & bg.ThoiGianBatDau.ToString("HH:mm:ss")
        ' The flag switches to Exe before either worker starts, so the buttons are already
        ' disabled when the first row runs.
        SetAccessFlag(AccessFlags.Exe)
        ' A new worker and a new BgDoWork are made per run, so the counters start from zero.
        ' ReportProgress throws InvalidOperationException unless WorkerReportsProgress is True,
        ' and CancelAsync from btnThoat needs WorkerSupportsCancellation.
        _bgDoWork = New ComponentModel.BackgroundWorker With {.WorkerReportsProgress = True, .WorkerSupportsCancellation = True}
        AddHandler _bgDoWork.DoWork, AddressOf bg._bgDoWork
        AddHandler _bgDoWork.RunWorkerCompleted, AddressOf bg._bgRunWorkerCompleted
        _bgDoWork.RunWorkerAsync()
        ' RunWorkerAsync sets IsBusy before it returns, so when this second worker's loop first
        ' tests _bgDoWork.IsBusy it sees True.
        Dim bgTienDo As New ComponentModel.BackgroundWorker()
        AddHandler bgTienDo.DoWork, AddressOf bg._bgProgressChanged
        bgTienDo.RunWorkerAsync()
    End Sub

    Private Sub btnNap_Click(sender As Object, e As EventArgs) Handles btnNap.Click
        ReLoad(Datas.DanhSachBenhNhan)
    End Sub

    Private Sub btnChay_Click(sender As Object, e As EventArgs) Handles btnChay.Click, btnDuyetLamCLS.Click, btnXoaCLS.Click, btnXoaBenhNhan.Click
        ' Four buttons share one handler; any sender other than the three named ones, such as
        ' btnChay, runs the settlement action.
        Chay(If(sender Is btnDuyetLamCLS, Actions.DuyetCLSChuaLam, If(sender Is btnXoaCLS, Actions.XoaCLSChuaLam, If(sender Is btnXoaBenhNhan, Actions.XoaBenhNhan, Actions.ThanhToanVpNoiTru))))
    End Sub

    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        ' The grid is exported with the form caption as file name, so the "trangthai" results of a
        ' run can be saved.
        ModPrirenorHel.XuatExcel(dtgDanhSachBN, Text & ".xlsx")
    End Sub

    Private Sub btnThoat_Click(sender As Object, e As EventArgs) Handles btnThoat.Click
        ' While a run is active, Escape or btnThoat only asks the worker to stop; it stops after
        ' the current row, and a later press closes the form.
        If _bgDoWork IsNot Nothing AndAlso _bgDoWork.IsBusy Then _bgDoWork.CancelAsync() Else Close()
    End Sub

    Private Sub mnuMenuItem_Click(sender As Object, e As EventArgs) Handles mnuChonTatCa.Click, mnuBoChonTatCa.Click, mnuChuaKetThucKB.Click, mnuDaKetThucKB.Click
        ' Only mnuBoChonTatCa clears ticks. mnuDaKetThucKB limits the change to rows with darv
        ' True, mnuChuaKetThucKB to rows with darv False, and mnuChonTatCa passes no filter.
        ChonTatCa(sender IsNot mnuBoChonTatCa, Nothing, If(sender Is mnuDaKetThucKB, True, If(sender Is mnuChuaKetThucKB, False, CType(Nothing, Boolean?))))
    End Sub

    Private Sub dtgDanhSachBN_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dtgDanhSachBN.CellFormatting
        ' The index is checked against the view count, because the grid can ask for a row the
        ' bound view does not have, for example while rebinding.
        If e.RowIndex < 0 OrElse DefaultViewDS Is Nothing OrElse e.RowIndex >= DefaultViewDS.Count Then Return
        ' Rows the worker marked with "loi" are drawn in red; DBNull counts as no error.
        If CBool(ModPrirenorSys.IsDBNull(DefaultViewDS(e.RowIndex).Row("loi"), False)) Then e.CellStyle.ForeColor = Color.Red
    End Sub

    ''' <summary>The "..." column lists the patient's lab/imaging orders not yet done.</summary>
    Private Sub dtgDanhSachBN_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dtgDanhSachBN.CellContentClick
        If e.RowIndex < 0 OrElse e.ColumnIndex <> dtcXemCLS.Index Then Return
        Dim r = DefaultViewDS(e.RowIndex).Row
        If r Is Nothing OrElse grgNhom.IsGroupHeader(r) Then Return
        Dim sLoi As String = ""
        ' The lookup runs on the UI thread with duLieuLamViec_ itself, not a clone, and is made
        ' each time the button is clicked.
        Dim dt = duLieuLamViec_.StoredToDatatable(ProcNames.spgetclschualam, sLoi, "makcb", SqlDbType.NVarChar, r("makcb"))
        If Not IsNullOrEmpty(sLoi) Then
            sLoi = "Lỗi khi nạp dữ liệu CLS chưa làm: " & sLoi
        ElseIf dt.Rows.Count > 0 Then
            ' Each pending service goes on its own line prefixed "    + ". The list is shown
            ' through ErrorMessage; only an empty list gets the information icon.
            sLoi = "Bệnh nhân có các dịch vụ CLS sau chưa làm:" & vbCrLf & StrJoin(dt.AsEnumerable.Select(Function(r1) ClsThanhToan.GetTenChiPhi(r1, True, False)).ToArray(), vbCrLf, "    + ", "")
        End If
        If Not IsNullOrEmpty(sLoi) Then
            ErrorMessage(sLoi)
        Else
            ModMsgBox.MsgBox("Bệnh nhân không còn dịch vụ CLS nào chưa làm.", "", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing, 0)
        End If
    End Sub

    Private Sub dtgDanhSachBN_CellToolTipTextNeeded(sender As Object, e As DataGridViewCellToolTipTextNeededEventArgs) Handles dtgDanhSachBN.CellToolTipTextNeeded
        If e.RowIndex < 0 Then Return
        If e.ColumnIndex = dtcXemCLS.Index Then
            e.ToolTipText = "Xem danh sách các dịch vụ CLS của bệnh nhân chưa làm"
        ElseIf Not grgNhom.IsGroupHeader(e.RowIndex) Then
            Dim r = DefaultViewDS(e.RowIndex).Row
            If e.ColumnIndex = dtcDaRaVien.Index Then
                ' A non-null ngayrv is taken to mean the visit has been closed, and that time is
                ' shown.
                e.ToolTipText = If(Not IsDBNull(r("ngayrv")), "Bệnh nhân đã kết thúc khám bệnh vào " & CDate(r("ngayrv")).ToString("dd/MM/yyyy HH:mm:ss"), "Bênh nhân chưa kết thúc khám bệnh")
            ElseIf e.ColumnIndex = dtcDaThuHet.Index Then
                e.ToolTipText = If(ModPrirenorSys.IsDBNull(r("dathuhet"), False), "Bênh nhân đã thu hết chi phí", "Bênh nhân chưa thu hết chi phí")
            ElseIf e.ColumnIndex = dtcDaXongCLS.Index Then
                e.ToolTipText = If(ModPrirenorSys.IsDBNull(r("daxongcls"), False), "Bệnh nhân đã làm xong tất cả chỉ định CLS", "Bênh nhân đang còn chỉ định CLS chưa làm")
            End If
        End If
    End Sub

    Private Sub expCheck_RowCanCheckNeeded(sender As Object, e As DataRowActivedEventAgrs) Handles expCheck.RowCanCheckNeeded
        ' The same test as Chay, so group header rows can neither be ticked nor run.
        e.Actived = ChkCoTheThaoTac(e.DataRow)
    End Sub

    ''' <summary>The grouper ignores source changes while ticks change (one row or a batch).</summary>
    Private Sub expCheck_CheckChanging(sender As Object, e As EventArgs) Handles expCheck.RowCheckChanging, expCheck.CheckProcessBegining
        grgNhom.IgnoreSourceChanging = True
    End Sub

    Private Sub expCheck_CheckChanged(sender As Object, e As EventArgs) Handles expCheck.RowCheckChanged, expCheck.CheckProcessEnd
        grgNhom.IgnoreSourceChanging = False
    End Sub

    Private Sub grgNhom_GroupDisplayedTextNeeded(sender As Object, e As GridGroupTextNeededEventArgs) Handles grgNhom.GroupDisplayedTextNeeded
        ' Texts are replaced only when grouping on "makkrv": a null khoa code gives "Khoa không
        ' tồn tại", and a group with empty text is labelled as unpaid patients.
        If grgNhom.GroupOn <> "makkrv" Then Return
        If IsDBNull(e.GridGroup.FirstContentRow("makkrv")) Then
            e.Text = "Khoa không tồn tại"
        ElseIf IsNullOrEmpty(e.Text) Then
            e.Text = "Bệnh nhân chưa thanh toán"
        End If
    End Sub

    Private Sub fpnExButtons_Paint(sender As Object, e As PaintEventArgs) Handles fpnExButtons.Paint
        ' Only the left edge has width 1, so a single silver vertical line is drawn from y 8 to y
        ' 28 as a separator.
        ControlPaint.DrawBorder(e.Graphics, New Rectangle(0, 8, 5, 20), Color.Silver, 1, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid)
    End Sub

    Private Sub mtsKhoa_PopupClosed(sender As Object, e As EventArgs) Handles mtsKhoa.PopupClosed
        ' Closing the popup with no khoa ticked selects all, so the khoa filter is never left
        ' empty.
        If mtsKhoa.IsUnSelectedAll Then mtsKhoa.SelectAll()
    End Sub

    Private Sub lblAiLam_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblAiLam.LinkClicked
        Dim fr As New frmLuuVetNguoiDung()
        fr.TenMenu_ = KeyLuuVet
        fr.ShowDialog(Me)
    End Sub

    Private Sub chkSuaNgay_CheckedChanged(sender As Object, e As EventArgs) Handles chkSuaNgayTt.CheckedChanged, chkSuaNgayDuyetCLS.CheckedChanged, chkSuaNvDuyetCLS.CheckedChanged
        ' One handler for three check boxes, so any change brings all three panels back in step
        ' with their boxes.
        pnlSuaNgayTt.Enabled = chkSuaNgayTt.Checked
        pnlNgayDuyetCLS.Enabled = chkSuaNgayDuyetCLS.Checked
        pnlNvDuyetCLS.Enabled = chkSuaNvDuyetCLS.Checked
    End Sub

    Private Sub rbbNgay_CheckedChanged(sender As Object, e As EventArgs) Handles rbbNgayTtNhap.CheckedChanged, rbbNgayTtNhap.EnabledChanged,
        rbbDuyetTheoNgayDk.CheckedChanged, rbbNgayDuyetNhap.CheckedChanged, pnlNgayDuyetCLS.EnabledChanged
        ' A date or time box is enabled only when its panel is enabled and the matching radio
        ' button is on. The panel's EnabledChanged is wired too, so clearing the check box also
        ' disables the box inside.
        uctNgayTt.Enabled = pnlSuaNgayTt.Enabled AndAlso rbbNgayTtNhap.Checked
        uctGioDuyetCLS.Enabled = pnlNgayDuyetCLS.Enabled AndAlso rbbDuyetTheoNgayDk.Checked
        uctNgayDuyetCLS.Enabled = pnlNgayDuyetCLS.Enabled AndAlso rbbNgayDuyetNhap.Checked
    End Sub

    Private Sub uctNgay_Validated(sender As Object, e As EventArgs) Handles uctNgayTt.Validated, uctNgayDuyetCLS.Validated
        ' sender is used late-bound; an emptied box is set to Nothing, so the worker reads Nothing
        ' rather than an empty value.
        If IsNullOrEmpty(sender.Value) Then sender.Value = Nothing
    End Sub

    Private Sub grsTimChiTiet_SearchingEnd(sender As Object, e As EventArgs) Handles grsTimChiTiet.SearchingEnd
        If _flgIgnore Then Return
        ' Skipped during load, when _flgIgnore is True.
        _lblBorderRight.Height = 1
    End Sub

    ''' <summary>Focus leaves the date box (so it validates) before the popup closes, then comes back.</summary>
    Private Sub btnChay_PopupClosing(sender As Object, e As CancelEventArgs) Handles btnChay.PopupClosing, btnDuyetLamCLS.PopupClosing
        ' Only the date box that holds focus is moved, to the check box for its own popup and
        ' back.
        For Each uct In {uctNgayTt, uctNgayDuyetCLS}
            If uct.ContainsFocus Then
                CType(If(sender Is btnChay, chkSuaNgayTt, chkSuaNgayDuyetCLS), Control).Focus()
                uct.Focus()
            End If
        Next
    End Sub

    Private Sub cbxDanhSach_SelectedValueChanged(sender As Object, e As EventArgs) Handles cbxDanhSach.SelectedValueChanged
        ' The status filter is disabled when list choice 1 or 2 is selected, and enabled for any
        ' other.
        SetPropertySameValue("Enabled", cbxDanhSach.SelectedIndex <> 1 AndAlso cbxDanhSach.SelectedIndex <> 2, lblTrangThai, mtsTrangThai)
    End Sub
#End Region

End Class

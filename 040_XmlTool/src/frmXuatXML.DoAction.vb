Imports System.ComponentModel
Imports LrSystemCore
Imports XmlTool.XMLHelper
Imports LrHelperCore

Partial Public Class frmXuatXML

    ''' <summary>What ReLoad reads: the catalogs of the filters, the patient list, or both.</summary>
    <Flags>
    Public Enum Datas
        ''' <summary>
        ''' Each value is its own bit, so TatCa is 3 and asks for both loads. DoGetData tests each
        ''' bit on its own and loads the catalogs before the patient list. BnDaPhanLoai and All only
        ''' alias existing values and add no bit.
        ''' </summary>
        DanhMuc = 1
        DanhSachBenhNhan = 2
        BnDaPhanLoai = DanhSachBenhNhan
        TatCa = DanhMuc Or DanhSachBenhNhan
        All = TatCa
    End Enum

    ''' <summary>The jobs run on the ticked patients.</summary>
    Public Enum Actions
        ''' <summary>
        ''' These are not flags. DoAction tests for XuatXML alone, so any other value takes the
        ''' delete path.
        ''' </summary>
        XuatXML = 1
        XoaXML = 2
    End Enum

    ''' <summary>Reads data; when show, a failure is shown.</summary>
    Public Overloads Sub ReLoad(ByVal data As Datas, Optional ByVal show As Boolean = True, Optional ByRef msg As String = "")
        ' msg is cleared first, so the caller sees only this call's error. DoGetData stops at the
        ' first failing step and leaves its message here.
        msg = ""
        ' The earlier value of _flgIgnore is put back afterwards rather than set to False. A
        ' ReLoad made while the flag is already raised therefore leaves it raised.
        Dim ignore = _flgIgnore
        _flgIgnore = True
        DoGetData(data, show, msg)
        _flgIgnore = ignore
        ' With show False, as the automatic run passes, nothing is shown and the caller gets the
        ' error in msg.
        If show AndAlso Not IsNullOrEmpty(msg) Then ErrorMessage(msg, "")
    End Sub

    ''' <summary>Only an administrator may load, export or delete.</summary>
    Protected Function IsAdmin() As Boolean
        ' timCounter_Tick checks this before every automatic run, so a non-administrator session
        ' never runs one.
        Return LrSystemCore.ModSystem.bTaiKhoanQuanTri_
    End Function

    ''' <summary>A patient can be exported unless its row carries a reason it can't (trangthai set when loaded).</summary>
    Protected Function ChkCoTheThaoTac(ByVal row As DataRow) As Boolean
        ' DBNull counts as empty. ghi in DoAction also writes trangthai, even on success. After an
        ' export a row holds the DaXuat description, so the "select all" menus skip it from then
        ' on.
        Return IsNullOrEmpty(ModGiapSys.IsDBNull(row("trangthai"), ""))
    End Function

    Protected Sub CapNhatSoBenhNhan()
        lblSoLuong.Text = "Tổng số: " & _slBenhNhan
    End Sub

    Protected Sub InitInterface()
        ' Each box is shown only for a facility code in its set. DoGetData checks the same sets
        ' before it sends excsql or dakiemphoi, so a box never affects the load for other
        ' facilities.
        chkBoChuaDuyetCap.Visible = _hasMaCsChuaDuyetCap.Contains(ModThietLap.sMaCoSoKCB)
        chkLoaiBnChuaKiemPhoi.Visible = _hasMaCsKCBKiemPhoi.Contains(ModThietLap.sMaCoSoKCB)
        ' DoGetData reads this box only when it is both visible and ticked.
        chkXuatXMLVienPhi.Visible = iCpXuatXMLChoBNVienPhi = 1
        txtSoBN.Text = _soBnTren1File.ToString()
        ' The countdown starts from the full interval. Each tick returns at once while
        ' chkTuDongChay is unticked.
        _tsCount = _TimeAuto
        timCounter.Start()
    End Sub

    ''' <summary>Stores the filters and switches of the screen in the settings file (read back by ReadConfigs).</summary>
    Protected Sub SaveConfigs()
        ' A Nothing value is written as "", and other values as their ToString, so booleans are
        ' stored as "True" or "False".
        Dim ghi = Sub(key As String, value As Object) IniFile.WriteString(key, CfgSection, Nothing) = If(value, "").ToString()
        ghi(CfgKeys.TuDongChay, chkTuDongChay.Checked)
        ghi(CfgKeys.TgTuDongChay, _TimeAuto)
        ghi(CfgKeys.LoaiNgayChon, cboLoaiNgay.SelectedValue)
        ghi(CfgKeys.KhoaChon, mtsKhoa.SelectedString)
        ghi(CfgKeys.DoiTuongChon, mtsDoiTuong.SelectedString)
        ghi(CfgKeys.DangDieuTriChon, mtsDangDT.SelectedString)
        ghi(CfgKeys.NoiCapTheChon, mtsNoiCapThe.SelectedString)
        ghi(CfgKeys.MaTheChon, mtsMaThe.SelectedString)
        ghi(CfgKeys.ThanhToanChon, mtsThanhToan.SelectedString)
        ghi(CfgKeys.LoaiXMLXuat, mtsLoaiXML.SelectedString)
        ghi(CfgKeys.CTXML2076Xuat, mtsChonCT2076.SelectedString)
        ghi(CfgKeys.XuatXMLVienPhi, chkXuatXMLVienPhi.Checked)
    End Sub

    ''' <summary>The time windows of the automatic run ("tugio-dengio;..." under KhungGioTuDongChay).</summary>
    Protected Sub DocThietLapKhungGio()
        _flgDangDocKhungGio = True
        _tbKhungGio = New DataTable("khunggio")
        _tbKhungGio.Columns.Add("tugio", GetType(TimeSpan))
        _tbKhungGio.Columns.Add("dengio", GetType(TimeSpan))
        Dim s = IniFile.ReadString(CfgKeys.KhungGioTuDongChay, "", CfgSection, Nothing)
        ' An empty ini value falls back to the My.Settings copy, which LuuThietLapKhungGio keeps
        ' in step with the ini.
        If IsNullOrEmpty(s) Then s = My.Settings.KhungGioTuDongChay
        ' For example, "07:00-11:30;13:00-17:00" gives two rows. An entry without exactly one
        ' dash, or with a half that does not parse (such as "08:00-"), is skipped without any
        ' message.
        For Each kg In If(s, "").Split({";"c}, StringSplitOptions.RemoveEmptyEntries)
            Dim g = kg.Split("-"c)
            Dim tu, den As TimeSpan
            If g.Length = 2 AndAlso TimeSpan.TryParse(g(0), tu) AndAlso TimeSpan.TryParse(g(1), den) Then _tbKhungGio.Rows.Add(tu, den)
        Next
        ' With no valid window the schedule counts as unset, and TrongKhungGio then allows any
        ' time of day.
        _flgDaThietLapKhungGio = _tbKhungGio.Rows.Count > 0
        lblDaCauHinh.Visible = _flgDaThietLapKhungGio
        _flgDangDocKhungGio = False
    End Sub

    Protected Sub LuuThietLapKhungGio()
        ' Each TimeSpan is written as "hh:mm:ss", for example "07:00:00-11:30:00".
        ' DocThietLapKhungGio parses that form back.
        Dim s = String.Join(";", _tbKhungGio.AsEnumerable().Select(Function(r) r("tugio").ToString() & "-" & r("dengio").ToString()))
        IniFile.WriteString(CfgKeys.KhungGioTuDongChay, CfgSection, Nothing) = s
        My.Settings.KhungGioTuDongChay = s
        My.Settings.Save()
    End Sub

    ''' <summary>True when no time window is set or now lies in one.</summary>
    Protected Function TrongKhungGio(ByVal gio As TimeSpan) As Boolean
        ' Both ends are included, so the window 07:00-11:30 still matches exactly 11:30:00. A row
        ' matches only when tugio <= gio <= dengio holds.
        Return Not _flgDaThietLapKhungGio OrElse _tbKhungGio.AsEnumerable().Any(Function(r) CType(r("tugio"), TimeSpan) <= gio AndAlso gio <= CType(r("dengio"), TimeSpan))
    End Function

    Private Sub System_ConfigChanged(sender As Object, e As EventArgs)
        KhoiTaoKySo()
    End Sub

    ''' <summary>The output folder of an XML type: its program setting, else a folder of that type under the chosen one.</summary>
    Protected Function ThuMucXml(ByVal loai As LoaiXmls) As String
        Dim s As String
        Select Case loai
            Case LoaiXmls.Xml4210 : s = My.Settings.XmlWritePath
            Case LoaiXmls.Xml2076 : s = My.Settings.XmlWritePath2076
            Case LoaiXmls.Xml97 : s = My.Settings.XmlWritePath97
            Case LoaiXmls.Xml130CheckIn : s = My.Settings.XmlWritePath130CheckIn
            Case Else : s = XmlPath
        End Select
        ' For example, Xml2076 with an empty XmlWritePath2076 and XmlPath "D:\Xml" gives
        ' "D:\Xml\Xml2076". The types in Case Else use XmlPath itself when it is set.
        Return If(IsNullOrEmpty(s), IO.Path.Combine(If(XmlPath, ""), loai.ToString()), s)
    End Function

    Private Shared Function MoTa(ByVal value As [Enum]) As String
        ' The text comes from the DescriptionAttribute on the enum field. With no attribute, the
        ' member name is used.
        Dim a = value.GetType().GetField(value.ToString()).GetCustomAttributes(GetType(DescriptionAttribute), False).Cast(Of DescriptionAttribute).FirstOrDefault()
        Return If(a Is Nothing, value.ToString(), a.Description)
    End Function

    ''' <summary>
    ''' Runs the job on the ticked patients, N patients a file (XuatXML: each chosen XML type; XoaXML: each patient), in
    ''' the background worker when chayNen; each row gets its result in trangthai (loi on failure).
    ''' </summary>
    Protected Friend Sub DoAction(ByVal action As Actions, ByRef msg As String, Optional ByVal chayNen As Boolean = True, Optional ByVal show As Boolean = True)
        msg = ""
        ' A DBNull in chon counts as unticked.
        Dim rows = SrcDanhSachBN.AsEnumerable().Where(Function(r) CBool(ModGiapSys.IsDBNull(r("chon"), False))).ToList()
        ' The selection is a comma list of integers. For example, "1, 4" gives the two LoaiXmls
        ' with those values.
        Dim loais = mtsLoaiXML.SelectedString.Split({","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(s) CType(CInt(s.Trim()), LoaiXmls)).ToList()
        ' It returns with msg empty and nothing changed when nothing is ticked, or when an export
        ' has no XML type chosen.
        If rows.Count = 0 OrElse (action = Actions.XuatXML AndAlso loais.Count = 0) Then Return
        ' Several patients go into one file only for an export with rbbNhieuBn1Xml checked. Max
        ' keeps a count of 0 from making zero-size groups. A delete always uses 1, since lam reads
        ' only nhom(0).
        Dim soBn = If(action = Actions.XuatXML AndAlso rbbNhieuBn1Xml.Checked, Math.Max(1, _soBnTren1File), 1)
        ' Codes are de-duplicated, so a patient shown on two rows is processed once. ghi then
        ' marks every row with that code.
        Dim makcbs = rows.Select(Function(r) r("makcb").ToString()).Distinct().ToList()
        ' The group count is a rounded-up division. For example, 7 codes with soBn 3 give (7+2)\3
        ' = 3 groups, of 3, 3 and 1 codes.
        Dim nhoms = Enumerable.Range(0, (makcbs.Count + soBn - 1) \ soBn).Select(Function(i) makcbs.Skip(i * soBn).Take(soBn).ToList()).ToList()
        ' The folders and the signing choice are read once, on this thread, before any group runs.
        ' Every group then uses the same values and the worker reads none of them.
        Dim thuMucs = [Enum].GetValues(GetType(LoaiXmls)).Cast(Of LoaiXmls).ToDictionary(Function(l) l, Function(l) ThuMucXml(l))
        Dim kySo = SuDungKySo
        Dim batDau = Date.Now
        ' xong counts finished patients for the progress label. Only ghi changes it.
        Dim xong = 0
        ' One group's job (no control touched, it may run in the worker); returns the group's error ("" when done).
        Dim lam = Function(nhom As List(Of String)) As String
                      Dim loi As String = ""
                      If action = Actions.XuatXML Then
                          ' The first type that fails ends the group, and the types after it are
                          ' not tried. The error is prefixed with the failing type's description.
                          For Each l In loais
                              If XmlFileHelper.XuatXML(l, nhom, thuMucs(l), kySo, loi) Is Nothing Then Return MoTa(l) & ": " & loi
                          Next
                      ElseIf Not XmlFileHelper.XoaXML(nhom(0), thuMucs.Values, loi) Then
                          Return loi
                      End If
                      Return ""
                  End Function
        ' Writes a group's result on its rows (on the screen's thread).
        Dim ghi = Sub(nhom As List(Of String), loi As String)
                      For Each r In rows.Where(Function(x) nhom.Contains(x("makcb").ToString()))
                          r("loi") = Not IsNullOrEmpty(loi)
                          ' On success, trangthai gets the DaXuat description for an export or
                          ' ChuaXuat for a delete. On failure it gets the error text.
                          r("trangthai") = If(IsNullOrEmpty(loi), MoTa(If(action = Actions.XuatXML, TrangThaiXmls.DaXuat, TrangThaiXmls.ChuaXuat)), loi)
                          ' The daxuatxml column is updated only when the table has it, and only
                          ' on success.
                          If IsNullOrEmpty(loi) AndAlso r.Table.Columns.Contains("daxuatxml") Then r("daxuatxml") = (action = Actions.XuatXML)
                      Next
                      xong += nhom.Count
                      ' Shows patients done out of distinct patients, for example "3/7".
                      lblHoanThanh.Text = xong & "/" & makcbs.Count
                  End Sub
        ' While _flgExecuting is set, timCounter_Tick returns at once, so the automatic run cannot
        ' start a second job or move its countdown.
        _flgExecuting = True
        AccessFlag = AccessFlags.Exe
        lblBatDau.Text = "Bắt đầu: " & batDau.ToString("HH:mm:ss")
        Dim ketThuc = Sub()
                          _flgExecuting = False
                          AccessFlag = AccessFlags.View
                          lblDaQua.Text = "→ " & (Date.Now - batDau).ToString("hh\:mm\:ss") & " ←"
                      End Sub
        ' In the foreground the groups run on the calling thread, and each result is written as
        ' soon as its group ends.
        If Not chayNen Then
            For Each nhom In nhoms
                ghi(nhom, lam(nhom))
            Next
            ketThuc()
            Return
        End If
        ' A new worker is made for each call. Cancellation is checked only between groups, so a
        ' group already started always finishes.
        _bgDoWork = New BackgroundWorker With {.WorkerReportsProgress = True, .WorkerSupportsCancellation = True}
        AddHandler _bgDoWork.DoWork, Sub(s, e)
                                         For Each nhom In nhoms
                                             If _bgDoWork.CancellationPending Then e.Cancel = True : Return
                                             ' ReportProgress carries the group and its error to
                                             ' ProgressChanged. ghi then writes the rows and
                                             ' labels from there instead of from the worker.
                                             _bgDoWork.ReportProgress(0, Tuple.Create(nhom, lam(nhom)))
                                         Next
                                     End Sub
        AddHandler _bgDoWork.ProgressChanged, Sub(s, e)
                                                  Dim kq = CType(e.UserState, Tuple(Of List(Of String), String))
                                                  ghi(kq.Item1, kq.Item2)
                                              End Sub
        ' RunWorkerCompleted is raised after cancellation or an error too, so the flags are always
        ' put back.
        AddHandler _bgDoWork.RunWorkerCompleted, Sub(s, e) ketThuc()
        ' DoAction returns as soon as the worker starts. In this mode msg stays empty, and errors
        ' appear only on the rows.
        _bgDoWork.RunWorkerAsync()
    End Sub

#Region "Events"
    Private Sub btnDanhSachBN_Click(sender As Object, e As EventArgs) Handles btnDanhSachBN.Click
        ' The filter window is reused until it is disposed. The handler is attached only when a
        ' window is made, so each pick adds exactly one line.
        If _frmLocBN Is Nothing OrElse _frmLocBN.IsDisposed Then
            _frmLocBN = New DanhSachBN.frmDanhSachBn("DsCsThuTien") With {.MultiSelect = True}
            AddHandler _frmLocBN.MaKCBSelected, Sub(s, a)
                                                    rbbXuatTheoMaKCB.Checked = True
                                                    ' One code is added per line. DoGetData splits the
                                                    ' list on vbLf, among other separators.
                                                    rtxtMaKCB.AppendText(If(rtxtMaKCB.TextLength = 0, "", vbLf) & a.MaKCB)
                                                End Sub
        End If
        If Not _frmLocBN.Visible Then _frmLocBN.Show(Me) Else _frmLocBN.Activate()
    End Sub

    Private Sub btnMoKhoaKhoaPhong_Click(sender As Object, e As EventArgs) Handles btnMoKhoaKhoaPhong.Click
        mtsKhoa.ReadOnly = False
    End Sub

    Private Sub expCheck_CheckStateChanged(sender As Object, e As EventArgs) Handles expCheck.CheckStateChanged
        CapNhatSoBenhNhan()
    End Sub

    ''' <summary>Draws the 1-pixel separators the panels' paddings leave.</summary>
    Private Sub Panel_Paint(sender As Object, e As PaintEventArgs) Handles pnlHeader.Paint, pnlFooter.Paint, pnlOptions.Paint, pnlTimKiem.Paint, fpnSearch.Paint
        Dim c = CType(sender, Control)
        Using p As New Pen(SystemColors.ControlDark)
            ' The bottom line is drawn at Height - 1 so it falls inside the control.
            If c.Padding.Top > 0 Then e.Graphics.DrawLine(p, 0, 0, c.Width, 0)
            If c.Padding.Bottom > 0 Then e.Graphics.DrawLine(p, 0, c.Height - 1, c.Width, c.Height - 1)
        End Using
    End Sub

    ''' <summary>Shows the output folder of each XML type.</summary>
    Private Sub lblLoaiXmlXuat_Click(sender As Object, e As EventArgs) Handles lblLoaiXmlXuat.Click
        ModMsgBox.MsgBox(String.Join(vbLf, [Enum].GetValues(GetType(LoaiXmls)).Cast(Of LoaiXmls).Select(Function(l) MoTa(l) & ": " & ThuMucXml(l))),
                         lblLoaiXmlXuat.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ChonDong(ByVal chon As Func(Of DataRow, Boolean))
        If SrcDanhSachBN Is Nothing Then Return
        For Each r As DataRow In SrcDanhSachBN.Rows
            r("chon") = chon(r)
        Next
        ' Puts the header check box back in step with the new values of the chon column.
        expCheck.UpdateCheckState(dtcChon)
        CapNhatSoBenhNhan()
    End Sub

    Private Sub mnuChonTatCa_Click(sender As Object, e As EventArgs) Handles mnuChonTatCa.Click
        ChonDong(Function(r) ChkCoTheThaoTac(r))
    End Sub

    Private Sub mnuChonTatCaDaTT_Click(sender As Object, e As EventArgs) Handles mnuChonTatCaDaTT.Click
        ' A DBNull dathu counts as unpaid, so such rows go to the unpaid choice, not this one.
        ChonDong(Function(r) ChkCoTheThaoTac(r) AndAlso CBool(ModGiapSys.IsDBNull(r("dathu"), False)))
    End Sub

    Private Sub mnuChonTatCaChuaTT_Click(sender As Object, e As EventArgs) Handles mnuChonTatCaChuaTT.Click
        ChonDong(Function(r) ChkCoTheThaoTac(r) AndAlso Not CBool(ModGiapSys.IsDBNull(r("dathu"), False)))
    End Sub

    Private Sub mnuBoChonTatCa_Click(sender As Object, e As EventArgs) Handles mnuBoChonTatCa.Click
        ChonDong(Function(r) False)
    End Sub

    Private Sub mnuResetThietLapCot_Click(sender As Object, e As EventArgs) Handles mnuResetThietLapCot.Click
        If _colBak IsNot Nothing Then _colBak.ResetColumns()
    End Sub

    ''' <summary>Shows why the current patient can't be exported (its trangthai).</summary>
    Private Sub mnuTaiSao_Click(sender As Object, e As EventArgs) Handles mnuTaiSao.Click
        If dtgDanhSachBN.CurrentRow Is Nothing OrElse dtgDanhSachBN.CurrentRow.DataBoundItem Is Nothing Then Return
        Dim r = CType(dtgDanhSachBN.CurrentRow.DataBoundItem, DataRowView).Row
        ' Shows nothing for a row that can still be exported.
        If Not ChkCoTheThaoTac(r) Then ErrorMessage(r("trangthai").ToString(), "")
    End Sub

    ''' <summary>The automatic run: counts down TimeAuto, then (inside a time window) loads the patients and exports them.</summary>
    Private Sub timCounter_Tick(sender As Object, e As EventArgs) Handles timCounter.Tick
        ' The countdown does not move while automatic running is off or a job is running.
        If Not chkTuDongChay.Checked OrElse _flgExecuting Then Return
        ' Each tick takes off one second. With TimeAuto 00:00:30, the run happens on the 30th
        ' tick.
        _tsCount = _tsCount - TimeSpan.FromSeconds(1)
        If _tsCount > TimeSpan.Zero Then
            lblTuDong.Text = "Tự động chạy xuất XML sau " & _tsCount.ToString()
            Return
        End If
        ' The countdown is reset before the window and administrator checks, so a skipped run
        ' waits a full interval again.
        _tsCount = _TimeAuto
        If Not TrongKhungGio(Date.Now.TimeOfDay) OrElse Not IsAdmin() Then Return
        Dim msg As String = ""
        ReLoad(Datas.DanhSachBenhNhan, False, msg)
        ' The export runs in the background with no message box.
        If IsNullOrEmpty(msg) AndAlso SrcDanhSachBN IsNot Nothing AndAlso SrcDanhSachBN.Rows.Count > 0 Then DoAction(Actions.XuatXML, msg, True, False)
        ' DoAction clears msg and never sets it in background mode, so only load errors reach this
        ' log.
        If Not IsNullOrEmpty(msg) Then SaveLogXml130(msg)
    End Sub

    Private Sub txtGioTD_Validating(sender As Object, e As CancelEventArgs) Handles txtGioTD.Validating
        Dim ts As TimeSpan
        If Not TimeSpan.TryParse(txtGioTD.Text, ts) Then
            txtGioTD.Text = _TimeAuto.ToString()
            Return
        End If
        ' For example, with a minimum of 60 seconds, "00:00:10" becomes 00:01:00.
        If ts.TotalSeconds < _thoiGianTdToiThieu Then ts = TimeSpan.FromSeconds(_thoiGianTdToiThieu)
        If ts <> _TimeAuto Then TimeAuto = ts Else txtGioTD.Text = ts.ToString()
        ' The countdown restarts from the new interval.
        _tsCount = ts
    End Sub

    Private Sub txtSoBN_Validating(sender As Object, e As CancelEventArgs) Handles txtSoBN.Validating
        Dim n As Integer
        ' Text that is not a number, or is 0 or less, keeps the old count, and the box is
        ' rewritten with it.
        If Integer.TryParse(txtSoBN.Text, n) AndAlso n > 0 Then _soBnTren1File = n
        txtSoBN.Text = _soBnTren1File.ToString()
    End Sub
#End Region

End Class

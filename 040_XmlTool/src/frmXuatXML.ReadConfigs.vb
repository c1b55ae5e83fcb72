' Runs the XML export window: button handlers load patients into the waiting list, start or cancel
' the background export or XML deletion, pick and open the output folder, and edit the time
' windows for automatic runs. The constructor sets default state, and Shown then restores grid
' columns, loads catalogues, sets a seven-day date range, reads the facility code setting and
' calls ReadConfigs and KhoiTaoKySo. Closing saves the column layout and the settings. State such
' as _bgDoWork, _flgExecuting, _tbKhungGio and _XmlPath is shared across handlers. Shown must run
' before closing, because closing uses the column backup that Shown creates.
Imports CommonComponents
Imports DanhSachBN
Imports LrComponents
Imports LrConnectData
Imports LrHelperCore
Imports LrHelpers
Imports LrHelpersThanhToan
Imports LrSystem
Imports LrSystemCore
Imports XMLHelper

Partial Public Class frmXuatXML
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closes at once in view mode. Otherwise it requires admin rights, and it cancels the
    ''' background worker only when that worker is busy and the stop has been confirmed.
    ''' </summary>
    Private Sub btnThoat_Click(sender As Object, e As EventArgs) Handles btnThoat.Click
        'Nếu cửa sổ đang trong trạng thái chỉ xem.
        If Me.IsViewMode Then
            Me.Close()
            Return
        End If

        'Dừng các xử lý đang chạy nếu có
        Dim sErr As String = ""
        Dim bWait As Boolean
        ' WaitCursor reports whether a wait cursor is already showing. This handler sets and
        ' resets the cursor only when it is not, so an outer caller's cursor is left alone.
        bWait = WaitCursor()
        If bWait = False Then SetCursor(Cursors.WaitCursor)
        'Chỉ có admin mới được sử dụng các chức năng
        If IsAdmin() = False Then
            sErr = "Bạn cần phải có quyền Admin để thực hiện chức năng này."
            ' Jumps to Finished so the cursor is restored and the error is shown.
            GoTo Finished
        End If

        Dim flgNeedConfirm As Boolean,
            flgRunning As Boolean


        flgRunning = _bgDoWork IsNot Nothing AndAlso _bgDoWork.IsBusy
        ' A Nothing sender marks a call made from code. Such a call counts as already confirmed
        ' and skips the dialog; a real click asks first, and only OK counts as confirmation.
        flgNeedConfirm = sender Is Nothing
        If flgNeedConfirm = False Then
            flgNeedConfirm = _
                ModMsgBox.MsgBox("Đang có tiến trình thực thi chưa hoàn thành." & vbLf &
                       "Bạn có chắc chắn muốn dừng tiến trình xuất XML?" & vbLf &
                       "    - Đồng ý: Dừng tiến trình." & vbLf &
                       "    - Hủy bỏ: Tiếp tục chạy tiến trình.", "", MessageBoxButtons.OKCancel,
                       MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, Nothing, 30) = DialogResult.OK
        End If

        If (flgRunning And flgNeedConfirm) Then
            ' CancelAsync only asks the worker to stop. _flgExecuting is cleared straight away so
            ' a new export can be started without waiting for the worker to finish.
            _bgDoWork.CancelAsync()
            _flgExecuting = False
            SetCursor(Nothing)
        End If

Finished:
        If bWait = False Then SetCursor(Nothing)
        If IsNullOrEmpty(sErr) = False Then ErrorMessage(sErr, "")
    End Sub

    ''' <summary>
    ''' Nạp bệnh nhân vào danh sách chờ xuất XML
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnNap_Click(sender As Object, e As EventArgs) Handles btnNap.Click
        Dim sErr As String = ""
        Dim bWait As Boolean
        bWait = WaitCursor()
        If bWait = False Then SetCursor(Cursors.WaitCursor)

        'Chỉ có admin mới được sử dụng các chức năng
        If IsAdmin() = False Then
            sErr = "Bạn cần phải có quyền Admin để thực hiện chức năng này."
            GoTo Finished
        End If

        ' ReLoad puts any error text into sErr, which is handled at Finished.
        ReLoad(sErr)

Finished:
        If bWait = False Then SetCursor(Nothing)
        If IsNullOrEmpty(sErr) = False Then
            ' Errors containing this text are written to the log and cleared instead of shown to
            ' the user.
            If sErr.Contains("Attempting to set a non-NULL") Then
                'Bỏ qua các lỗi nhỏ UI này
                LrSystemCore.ModSystem.SaveLog(sErr, "", "", True)
                sErr = ""
            Else
                ErrorMessage(sErr, "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Xóa danh sách chờ xuất XML
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnXoa_Click(sender As Object, e As EventArgs) Handles btnXoa.Click
        ' Only the text box of codes is cleared; the loaded grid source is not touched.
        rtxtMaKCB.Clear()
    End Sub

    ''' <summary>
    ''' Xuất XML
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnChay_Click(sender As Object, e As EventArgs) Handles btnChay.Click
        Dim sErr As String = ""
        Dim flgAdminRequestOK As Boolean = IsAdmin()
        'Chỉ có admin mới được sử dụng các chức năng
        If flgAdminRequestOK = False Then
            sErr = "Bạn không có quyền thao tác trên cửa sổ xuất XML."
            GoTo Finished
        End If

        ' This guard uses _flgExecuting, which btnThoat_Click clears when it cancels a run.
        If _flgExecuting Then
            ErrorMessage("Đang có tiến trình đang chạy.", "")
            Return
        End If

        If SrcDanhSachBN Is Nothing OrElse SrcDanhSachBN.Rows.Count = 0 Then
            ErrorMessage("Không có bệnh nhân nào được nạp vào danh sách chờ xuất XML.", "")
            Return
        End If

        ' In many-patients-per-file mode, a number still being typed in txtSoBN is validated by
        ' hand so it is applied before DoAction runs.
        If rbbNhieuBn1Xml.Checked AndAlso txtSoBN.ContainsFocus Then
            txtSoBN_Validating(Nothing, Nothing)
        End If

        DoAction(Actions.XuatXML, sErr, True, True)

Finished:
        If IsNullOrEmpty(sErr) = False Then ErrorMessage(sErr, "")
    End Sub


    Private Sub btnXoaXML_Click(sender As Object, e As EventArgs) Handles btnXoaXML.Click
        Dim sErr As String = ""
        Dim flgAdminRequestOK As Boolean = IsAdmin()
        'Chỉ có admin mới được sử dụng các chức năng
        If flgAdminRequestOK = False Then
            sErr = "Bạn không có quyền thao tác trên cửa sổ xuất XML."
            GoTo Finished
        End If

        ' Unlike export, this guard checks whether the worker is busy rather than _flgExecuting.
        If _bgDoWork IsNot Nothing AndAlso _bgDoWork.IsBusy Then
            ErrorMessage("Đang có tiến trình đang chạy.", "")
            Return
        End If

        If SrcDanhSachBN Is Nothing OrElse SrcDanhSachBN.Rows.Count = 0 Then
            ErrorMessage("Không có bệnh nhân nào được nạp vào danh sách chờ xóa XML.", "")
            Return
        End If

        DoAction(Actions.XoaXML, sErr, True, True)

Finished:
        If IsNullOrEmpty(sErr) = False Then ErrorMessage(sErr, "")
    End Sub

    ''' <summary>
    ''' Xuất Excel
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        XuatExcel(dtgDanhSachBN, "DsBenhNhanXuatXML.xlsx", True, "Xuất Excel")
    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        ' mở  cửa sổ chọn thư mục lưu XML
        Using dlg As FolderBrowserDialog = New FolderBrowserDialog()

            ' The dialog opens at the current path if it exists, and otherwise at the process's
            ' current directory.
            If System.IO.Directory.Exists(XmlPath) Then
                dlg.SelectedPath = XmlPath
            Else
                dlg.SelectedPath = System.IO.Directory.GetCurrentDirectory()
            End If

            If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                XmlPath = dlg.SelectedPath
                txtXmlPath.Text = Me.XmlPath

                'Lưu thiết lập vào cấu hình
                Configs.WriteConfig(CfgKeys.XmlWritePath, CfgSection, XmlPath)
                'Lưu cấu hình vào file để phục vụ việc cmd chạy từ service
                IniFile.WriteString(CfgKeys.XmlWritePath, CfgSection, Nothing) = XmlPath
            End If
        End Using
    End Sub

    Private Sub btnMoThuMuc_Click(sender As Object, e As EventArgs) Handles btnMoThuMuc.Click
        ' Checks the text shown in the box, not the XmlPath property.
        If System.IO.Directory.Exists(txtXmlPath.Text) = False Then
            ErrorMessage("Thư mục không tồn tại hoặc đã bị xóa.", "")
            Return
        End If

        Process.Start("explorer.exe", txtXmlPath.Text)
    End Sub

    Private Sub btnThietLapKhungGio_Click(sender As Object, e As EventArgs) Handles btnThietLapKhungGio.Click
        ' The dialog edits a copy, so _tbKhungGio changes only when the user confirms with OK.
        Dim tb As DataTable = _tbKhungGio.Copy()
        Using frm As frmThietLapKhungGio = New frmThietLapKhungGio(tb)

            If frm.ShowDialog(Me) = DialogResult.OK Then
                ' Stays raised while the rows are rebuilt and is lowered before
                ' LuuThietLapKhungGio saves them.
                _flgDangDocKhungGio = True
                _tbKhungGio.Rows.Clear()

                ' Rows are copied into the existing table rather than replacing it, so the same
                ' _tbKhungGio instance and its schema are kept.
                For Each r As DataRow In tb.Rows
                    Dim r1 As DataRow = _tbKhungGio.NewRow()
                    CopyDataTo(r, r1, Nothing, Nothing)
                    _tbKhungGio.Rows.Add(r1)
                Next

                ' The "configured" label and _flgDaThietLapKhungGio both follow whether any time
                ' window remains after editing.
                If _tbKhungGio.Rows.Count > 0 Then
                    Me.lblDaCauHinh.Visible = True
                    _flgDaThietLapKhungGio = True
                Else
                    Me.lblDaCauHinh.Visible = False
                    _flgDaThietLapKhungGio = False
                End If

                _flgDangDocKhungGio = False
                LuuThietLapKhungGio()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Restores the saved filters and settings. If the config section holds the TuDongChay key, the
    ''' dictionary format is read and the method returns early. Otherwise the INI keys are read one
    ''' by one. The output path comes from XmlConfigs in both cases.
    ''' </summary>
    Protected Overridable Sub ReadConfigs()
        'Read last config
        _XmlPath = XmlConfigs.XmlWritePath130
        txtXmlPath.Text = _XmlPath

        Dim oCfg = Configs.ReadConfigSection(CfgSection)
        ' The TuDongChay key marks the dictionary format; its presence decides which of the two
        ' reading paths runs.
        If oCfg.ContainsKey(CfgKeys.TuDongChay) Then
            'Trường hợp ghi config mới theo Dictionary
            'This mode support update specific config key with no effect others.
            Dim lastTuDongChay As Boolean = False
            Dim lastLoaiNgayChon As Integer = 0
            Dim sValue As String = ""
            Dim tsAuto As TimeSpan = _TimeAuto
            Dim MultiSelectReadConfigValue As Action(Of MultiSelect, String, Boolean)

            If oCfg.TryGetValue(CfgKeys.TgTuDongChay, tsAuto) Then
                'Must set _TimeAuto before set txtGioTD.Text, txtGioTD.Validating event depends on this value.
                If tsAuto.TotalSeconds < _thoiGianTdToiThieu Then tsAuto = New TimeSpan(0, 0, _thoiGianTdToiThieu)
                _TimeAuto = tsAuto
                txtGioTD.Text = _TimeAuto.ToString()
            End If

            DocThietLapKhungGio()

            ' All calls share the captured sValue. With allowEmpty True, a stored empty string
            ' clears the selection; with False, an empty value keeps the current selection.
            MultiSelectReadConfigValue = Sub(mts As MultiSelect, key As String, allowEmpty As Boolean)
                                             If oCfg.TryGetValue(key, sValue) Then
                                                 If allowEmpty OrElse Not IsNullOrEmpty(sValue) Then mts.SelectedString = sValue
                                             End If
                                         End Sub
            ' With no stored date type, the filter falls back to payment date.
            If oCfg.TryGetValue(CfgKeys.LoaiNgayChon, lastLoaiNgayChon) Then
                cboLoaiNgay.SelectedValue = lastLoaiNgayChon
            Else
                cboLoaiNgay.SelectedValue = IntVal(LoaiNgayLocBNs.NgayThanhToan)
            End If

            MultiSelectReadConfigValue(mtsKhoa, CfgKeys.KhoaChon, True)
            MultiSelectReadConfigValue(mtsDoiTuong, CfgKeys.DoiTuongChon, True)
            MultiSelectReadConfigValue(mtsDangDT, CfgKeys.DangDieuTriChon, True)
            MultiSelectReadConfigValue(mtsNoiCapThe, CfgKeys.NoiCapTheChon, True)
            MultiSelectReadConfigValue(mtsMaThe, CfgKeys.MaTheChon, True)
            MultiSelectReadConfigValue(mtsTuyenDangKy, CfgKeys.TuyenDangKyChon, True)
            MultiSelectReadConfigValue(mtsThanhToan, CfgKeys.ThanhToanChon, True)
            ' The XML type and 2076 choices pass False, so an empty stored value cannot wipe out
            ' their defaults.
            MultiSelectReadConfigValue(mtsLoaiXML, CfgKeys.LoaiXMLXuat, False)
            MultiSelectReadConfigValue(mtsChonCT2076, CfgKeys.CTXML2076Xuat, False)

            ' lastTuDongChay is reused here to hold the XuatXMLVienPhi value.
            If oCfg.TryGetValue(CfgKeys.XuatXMLVienPhi, lastTuDongChay) Then
                chkXuatXMLVienPhi.Checked = lastTuDongChay
            Else
                chkXuatXMLVienPhi.Checked = False
            End If

            'Không cho tự động chạy khi chưa đồng bộ đủ Tin tức & TTDungChung
            'Không cho tự động chạy khi muốn xuất XML3176 test
            'note KhongCnTtDaXuat là TT chưa đồng bộ đủ Tin tức & TTDungChung
            If XmlConfigs.XuatTestXML3176 OrElse XmlConfigs.KhongCnTtDaXuat Then
                chkTuDongChay.Checked = False
            Else
                If oCfg.TryGetValue(CfgKeys.TuDongChay, lastTuDongChay) Then
                    chkTuDongChay.Checked = lastTuDongChay
                Else
                    chkTuDongChay.Checked = False
                End If
            End If

            ' Keys read only below this point, such as legacy parsing of the interval, apply only
            ' to the INI format.
            Exit Sub
        End If


        Dim s As String = ""
        s = IniFile.ReadString(CfgKeys.TgTuDongChay, "", CfgSection, Nothing)
        ' TimeSpan.Parse throws on text it cannot parse. Unlike the dictionary path, this path
        ' does not clamp the interval to the minimum.
        If Not IsNullOrEmpty(s) Then _TimeAuto = TimeSpan.Parse(s)
        ' Comparing with Nothing tests for a zero TimeSpan; in that case the interval falls back
        ' to the application setting.
        If _TimeAuto = Nothing Then _TimeAuto = My.Settings.TgTuDongChay
        txtGioTD.Text = _TimeAuto.ToString

        DocThietLapKhungGio()

        'Không cho tự động chạy khi chưa đồng bộ đủ Tin tức & TTDungChung
        'Không cho tự động chạy khi muốn xuất XML3176 test
        'note KhongCnTtDaXuat là TT chưa đồng bộ đủ Tin tức & TTDungChung
        If Not XmlConfigs.XuatTestXML3176 AndAlso Not XmlConfigs.KhongCnTtDaXuat Then
            s = IniFile.ReadString(CfgKeys.TuDongChay, "", CfgSection, Nothing)
            If Not IsNullOrEmpty(s) Then
                ' Boolean.Parse throws on text other than True or False; empty text falls through
                ' to the application default below.
                _flgTuDongChay = Boolean.Parse(s)
                chkTuDongChay.Checked = _flgTuDongChay
            End If
            If IsNullOrEmpty(s) Then
                _flgTuDongChay = My.Settings.TuDongChay
                chkTuDongChay.Checked = _flgTuDongChay
            End If
        End If

        ' The INI path does not restore mtsTuyenDangKy; only the dictionary path does.
        s = IniFile.ReadString(CfgKeys.LoaiNgayChon, "", CfgSection, Nothing)
        If Not IsNullOrEmpty(s) Then cboLoaiNgay.SelectedValue = s

        s = IniFile.ReadString(CfgKeys.KhoaChon, "", CfgSection, Nothing)
        If Not IsNullOrEmpty(s) Then mtsKhoa.SelectedString = s

        s = IniFile.ReadString(CfgKeys.DoiTuongChon, "", CfgSection, Nothing)
        If Not IsNullOrEmpty(s) Then mtsDoiTuong.SelectedString = s

        s = IniFile.ReadString(CfgKeys.DangDieuTriChon, "", CfgSection, Nothing)
        If Not IsNullOrEmpty(s) Then mtsDangDT.SelectedString = s

        s = IniFile.ReadString(CfgKeys.NoiCapTheChon, "", CfgSection, Nothing)
        If _
            Not IsNullOrEmpty(s) Then mtsNoiCapThe.SelectedString = s

        s = IniFile.ReadString(CfgKeys.MaTheChon, "", CfgSection, Nothing)
        If Not IsNullOrEmpty(s) Then mtsMaThe.SelectedString = s

        s = IniFile.ReadString(CfgKeys.ThanhToanChon, "", CfgSection, Nothing)
        If Not IsNullOrEmpty(s) Then mtsThanhToan.SelectedString = s

        s = IniFile.ReadString(CfgKeys.LoaiXMLXuat, "", CfgSection, Nothing)
        If Not IsNullOrEmpty(s) Then mtsLoaiXML.SelectedString = s

        s = IniFile.ReadString(CfgKeys.CTXML2076Xuat, "", CfgSection, Nothing)
        If Not IsNullOrEmpty(s) Then mtsChonCT2076.SelectedString = s

        s = IniFile.ReadString(CfgKeys.XuatXMLVienPhi, "", CfgSection, Nothing)
        Dim b = False
        ' TryParse leaves the checkbox unchanged when the stored text is not a valid boolean.
        If Not IsNullOrEmpty(s) AndAlso Boolean.TryParse(s, b) Then
            chkXuatXMLVienPhi.Checked = b
        End If

    End Sub

    Protected Overridable Sub KhoiTaoKySo()
        Dim sErr As String = ""

        ' Keeps the current signing provider in _bakNhaCungCapKySo.
        _bakNhaCungCapKySo = XmlConfigs.NhaCungCapKySo

        If IsNullOrEmpty(sErr) = False Then ErrorMessage(sErr, "")
    End Sub

    ''' <summary>
    ''' Records the database, server and facility identity once in dbhistory, keyed by a hash of the
    ''' encrypted description. It returns without writing if that key already exists. Errors are
    ''' only logged, not shown.
    ''' </summary>
    Protected Overridable Sub LuuThongTinDB()
        Dim sErr As String = ""
        Dim sSql As String = ""
        Dim sCode As String = sMaCoSoKCB
        Dim sTenDonVi As String = sTenDonVi_

        ' For a demo unit name, the real name is taken from the getRegister row whose sName is
        ' "sTenDonVi_". The shared sTenDonVi_ is updated as well.
        If sTenDonVi_.ToLower() = "demo" Then
            Dim srcRight = Database.StoredToDatatable("getRegister", Nothing)
            If srcRight IsNot Nothing AndAlso srcRight.Rows.Count > 0 Then
                Dim rDonVi = srcRight.AsEnumerable().Where(Function(r1) r1("sName") = "sTenDonVi_").FirstOrDefault()
                If rDonVi IsNot Nothing Then
                    sTenDonVi = rDonVi("sValue").ToString()
                    sTenDonVi_ = sTenDonVi
                End If
            End If
        End If

        sSql = <s>
SELECT DB_NAME() dbname
	, @@SERVERNAME servername
</s>.Value

        Dim tbDB As DataTable = Database.LayBangDL(sSql, sErr, False)
        If IsNullOrEmpty(sErr) = False Then
            sErr = "Lỗi khi lấy thông tin DB: " & sErr
            GoTo Finished
        End If

        Dim ngay = Now
        Dim tenDuLieu As String = ""
        Dim tenServer As String = ""

        If tbDB.Rows.Count > 0 Then
            tenDuLieu = tbDB.Rows(0)("dbname").ToString()
            tenServer = tbDB.Rows(0)("servername").ToString()
        End If

        ' The JSON's dbname field carries the facility code; the actual database name goes only
        ' into the row's tendulieu column.
        sSql = <s>
{
    "dbname": "<%= JsonHelper.Escape(sCode) %>"
    , "servername": "<%= JsonHelper.Escape(tenServer) %>"
    , "madonvi": "<%= JsonHelper.Escape(sCode) %>"
    , "tendonvi": "<%= JsonHelper.Escape(sTenDonVi) %>"
}                                    
</s>.Value
        ' The id is the MD5 hash of the encrypted text and the code is its SHA1 hash, so both
        ' depend on the exact encrypted string.
        Dim s As String = StringCipher.Encrypt(sSql, "<ENCRYPTION_KEY>", False)
        Dim hashId = MD5Helper.GetHash(s)
        Dim hashCode = SHA1Helper.GetHash(s)

        Dim tb = Database.StoredToDatatable("spgettbchange", sErr,
                                      "id", SqlDbType.NVarChar, hashId)
        If IsNullOrEmpty(sErr) = False Then
            sErr = "Lỗi khi thực thi spgettbchange: " & sErr
            GoTo Finished
        End If

        ' An existing row with this id means the entry is already recorded, so nothing is written.
        If tb.Rows.Count > 0 Then
            GoTo Finished
        End If

        ' The new row uses the schema returned by spgettbchange, so that procedure must return the
        ' columns set below.
        Dim r = tb.NewRow()
        r("id") = hashId
        r("ngay") = ngay
        r("tendulieu") = tenDuLieu
        r("servername") = tenServer
        r("madonvi") = sCode
        r("tendonvi") = sTenDonVi
        r("data") = s
        r("code") = hashCode
        tb.Rows.Add(r)

        Database.CNDatatable(tb, "dbhistory", sErr, True)
        If IsNullOrEmpty(sErr) = False Then
            sErr = "Lỗi khi lưu thông tin DB: " & sErr
            GoTo Finished
        End If

Finished:
        If IsNullOrEmpty(sErr) = False Then Logs.SaveLog(sErr)
    End Sub

    ''' <summary>
    ''' Opens this window, or reuses the first open one, switches it to by-code mode and loads the
    ''' given codes. A window that is not in view mode is refused. The ByRef argument hands the
    ''' window back to the caller.
    ''' </summary>
    Public Shared Sub MoCuaSoChonMaKCBXuatLai(makcb As String, Optional ByRef frm As frmXuatXML = Nothing)
        If IsNullOrEmpty(makcb) Then
            Return
        End If

        Dim flgWaitCursor = WaitCursor()
        If flgWaitCursor = False Then SetCursor(Cursors.WaitCursor)

        frm = (From f In Application.OpenForms.OfType(Of frmXuatXML)() Select f).FirstOrDefault

        If frm IsNot Nothing Then
            If frm.IsViewMode = False Then
                ErrorMessage("Cửa sổ xuất XML đang trong tiến trình chạy xuất XML, bạn không thể thực hiện tác vụ này", "")
                GoTo Finished
            End If
        Else
            frm = New frmXuatXML()
            ' The first form in Application.OpenForms is used as the MDI parent, so it must be an
            ' MDI container.
            frm.MdiParent = Application.OpenForms(0)
            frm.Show()
        End If

        frm.Activate()
        frm.Refresh()

        If frm.rbbXuatTheoMaKCB.Checked = False Then
            frm.rbbXuatTheoMaKCB.Checked = True
        End If
        frm.rtxtMaKCB.Text = makcb
        ' PerformClick goes through btnNap_Click, so the admin check and ReLoad apply here too.
        If Not IsNullOrEmpty(makcb) Then frm.btnNap.PerformClick()

Finished:
        If flgWaitCursor = False Then SetCursor(Nothing)

    End Sub

    Protected Friend Sub SaveLogXml130(text As String)

        ' Writes to the separate log named "LogXml130".
        Logs.SaveLog(text, "", "LogXml130")

    End Sub

    ''' <summary>
    ''' Defaults are set before InitializeComponent, so designer-triggered events see initialised
    ''' fields.
    ''' </summary>
    Public Sub New()
        oGrReadOnlyBkColor = Color.FromArgb(230, 230, 230)
        oGrReadOnlySelColor = Color.FromArgb(215, 215, 215)
        oGrActivedBkColor = Color.FromArgb(240, 255, 245)
        oGrActivedSelColor = Color.FromArgb(208, 255, 238)
        ' Fixed sets of facility codes, stored in HashSets for lookup.
        _hasMaCsChuaDuyetCap = New HashSet(Of String)({"10003", "92002"})
        _hasMaCsKCBKiemPhoi = New HashSet(Of String)({"19014", "01025"})
        ' Minimum auto-run interval in seconds, applied by ReadConfigs to the dictionary-format
        ' value.
        _thoiGianTdToiThieu = 30
        _flgIgnore = False
        _flgCountEnd = False
        _flgExecuting = False
        _flgAutoScroll = False
        _flgDaThietLapKhungGio = False
        _flgDangDocKhungGio = False
        _flgTuDongChay = False
        _bgDoWork = Nothing
        _sMaCsKCB = ""
        _tsCount = Nothing
        _cntRenew = 0
        _tbKhungGio = Nothing
        _soBnTren1File = 20
        _slBenhNhan = 0
        _bakRowFilter = ""
        _bakNhaCungCapKySo = NhaCungCapKySos.USBToken
        _colBak = Nothing
        _frmLocBN = Nothing
        _AccessFlag = AccessFlags.View
        _XmlPath = Nothing
        _CfgSection = "XmlTool"
        ' Default auto-run interval, used until a saved value replaces it.
        _TimeAuto = TimeSpan.FromMinutes(15)

        ' Stays raised through designer setup and the default selections below, then is lowered at
        ' the end of the constructor.
        _flgIgnore = True
        InitializeComponent()

        AutoScroll = True
        Me.AutoScrollMinSize = New Size(975, 450)
        DongBoTextBox(New Control() {Me})
        DongBoLuoi(New DataGridView() {dtgDanhSachBN})
        dtgDanhSachBN.BorderStyle = BorderStyle.None
        dtgDanhSachBN.MultiSelect = True
        pnlHeader.Padding = New Padding(0, 0, 0, 1)
        pnlFooter.Padding = New Padding(0, 1, 0, 0)
        pnlTimKiem.Padding = New Padding(0, 1, 0, 1)
        SetTextMode(rtxtMaKCB, TextModes.PlainText)
        SetTextMode(rtxtTruRa, TextModes.PlainText)
        mtvMode.SelectedPage = mtpXuatTheoDs
        expCheck.SetMultiCheckEnabled(dtcChon, True, True)
        cboLoaiNgay.SelectedValue = IntVal(LoaiNgayLocBNs.NgayThanhToan)
        lblSoLuong.Text = "Tổng số: 0"
        AddHandler ModSystem.ConfigChanged, AddressOf System_ConfigChanged
        _flgIgnore = False

        uctTuNgay.Focus()
    End Sub

    Private Sub frmXuatXML_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' For this facility code, the department selector is narrowed from 559 to 534 and made
        ' read-only, which leaves room for the unlock button.
        If sMaCoSoKCB = "74028" Then
            btnMoKhoaKhoaPhong.Visible = True
            mtsKhoa.Width = 534
            mtsKhoa.ReadOnly = True
        Else
            btnMoKhoaKhoaPhong.Visible = False
            mtsKhoa.Width = 559
            mtsKhoa.ReadOnly = False
        End If
    End Sub

    Private Sub frmXuatXML_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Dim bWait As Boolean = WaitCursor()
        If bWait = False Then SetCursor(Cursors.WaitCursor)
        Me.Refresh()
        InitInterface()

        Dim sErr As String = ""
        ' Width and visibility of the grid columns are backed up before the saved layout is read
        ' and applied.
        _colBak = New GridColsBack(dtgDanhSachBN, GridColsBack.ColBackOptions.Width Or GridColsBack.ColBackOptions.Visible)
        _colBak.CfgSection = "GridColsBack_frmThuChi_dtgChiTiet"
        _colBak.BackupColumns()
        _colBak.ReadColumns()

        Dim ngay As DateTime
        Dim tb As DataTable

        If sTenFontChuTenBenhNhan_ <> "" Then
            Try
                ' The column's font, or the grid's if the column has none, supplies size and
                ' style. The font is replaced only when its name differs, and any font error
                ' leaves the current font as it is.
                Dim fontSize As Integer = CInt(If(dtcHoTen.DefaultCellStyle.Font Is Nothing, dtgDanhSachBN.Font.Size, dtcHoTen.DefaultCellStyle.Font.Size))
                Dim fontStyle As FontStyle = If(dtcHoTen.DefaultCellStyle.Font Is Nothing, dtgDanhSachBN.Font.Style, dtcHoTen.DefaultCellStyle.Font.Style)
                Dim fnt As Font = New Font(sTenFontChuTenBenhNhan_, fontSize, fontStyle)
                If dtcHoTen.DefaultCellStyle.Font Is Nothing OrElse dtcHoTen.DefaultCellStyle.Font.Name.ToLower() <> fnt.Name.ToLower() Then dtcHoTen.DefaultCellStyle.Font = fnt
            Catch ex As Exception
            End Try
        End If

        ' Catalogues are loaded before the default selections below; ReadConfigs may later
        ' overwrite those selections.
        ReLoad(Datas.DanhMuc)
        mtsThanhToan.SelectedString = "2"
        mtsXML.SelectedString = "1"

        ngay = Now
        ' For example, if it is now 10:15 on day D, the range runs from D-7 at 00:00:00 to D at
        ' 23:59:59.
        uctTuNgay.Value = ngay.AddDays(-7)
        uctTuNgay.Value = New DateTime(uctTuNgay.Value.Year, uctTuNgay.Value.Month, uctTuNgay.Value.Day, 0, 0, 0)
        uctDenNgay.Value = ngay
        uctDenNgay.Value = New DateTime(uctDenNgay.Value.Year, uctDenNgay.Value.Month, uctDenNgay.Value.Day, 23, 59, 59)

        tb = Database.LayBangTheoTen(TbNames.thietlaphethong, sErr, "mathietlap = 'sMaCoSoKCB'", False, True, "", "")
        ' If the system setting cannot be read, ReadConfigs and KhoiTaoKySo are skipped and the
        ' saved settings are not restored.
        If IsNullOrEmpty(sErr) = False OrElse tb Is Nothing Then
            sErr = "Lỗi khi nạp thiết lập hệ thống: " & IsNullOrEmpty(sErr, "Dữ liệu Nothing.")
        Else
            ' With no matching row, _sMaCsKCB stays an empty string.
            If tb.Rows.Count > 0 Then _sMaCsKCB = tb.Rows(0)("giatri").ToString()
            ReadConfigs()
            KhoiTaoKySo()
        End If

        rtxtMaKCB.Focus()
        If bWait = False Then SetCursor(Nothing)
        If IsNullOrEmpty(sErr) = False Then ErrorMessage(sErr, "")
    End Sub

    Private Sub frmXuatXML_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Uses the _colBak created in Shown.
        _colBak.SaveColumns()
        SaveConfigs()
    End Sub

    Private Sub frmXuatXML_SizeChanged(sender As Object, e As EventArgs) Handles MyBase.SizeChanged
        ' Each Not test avoids setting a width the box already has. A form exactly 1300 wide
        ' matches no branch; 1450 gives 350.
        If Me.Width < 1300 AndAlso Not (txtXmlPath.Width = 200) Then
            txtXmlPath.Width = 200
        ElseIf Me.Width > 1300 AndAlso Me.Width <= 1600 AndAlso Not (txtXmlPath.Width = 350) Then
            txtXmlPath.Width = 350
        ElseIf Me.Width > 1600 AndAlso Not (txtXmlPath.Width = 500) Then
            txtXmlPath.Width = 500
        End If
    End Sub
End Class

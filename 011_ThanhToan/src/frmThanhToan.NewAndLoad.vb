' Sets up the payment form: its mode flags, a message-box wrapper, small layout and filter
' helpers, console logging, loading the discharge-lock state, and static entry points that other
' code calls to open the form for a patient code (makcb). The entry points reuse the first open
' frmThanhToan found in Application.OpenForms, or create one and pass the code through
' ModSystem.sMakcbLink. TuDongDangKyLai reaches an outpatient helper assembly by reflection and
' caches the looked-up method in a shared field. The constructor and Load handler rearrange
' controls, partly through reflection on non-public members of the embedded user controls, and log
' their timings to the console.
Imports PublicMod = LrHelperCore.PublicMod
Imports ComponentMod = LrHelperCore.ComponentMod
Imports MsgBoxCode = LrHelperCore.MessageCodeTts
Imports Data = LrHelperCore.PublicMod.Data
Imports LrHelperCore
Imports LrHelpers
Imports LrHelperCore.LangExtention
Imports LrHelperCore.LangVariables
Imports LrHelperCore.ComponentMod

Imports LrSystem.UtCommon

Imports System.ComponentModel
Imports System.Reflection

Imports System.Drawing
Imports System.Windows.Forms

Imports LrSystemCore
Imports LrSystemCore.ModPrirenorSys
Imports LrSystemCore.ModPrirenorCom
Imports LrSystemCore.ModWinForm

Partial Public Class frmThanhToan
    Inherits System.Windows.Forms.Form

#Region "Declare variables"
    ''' <summary>
    ''' Raised for the whole of the constructor's control setup and lowered at its end; ShowMessage
    ''' lowers it again after each message unless told not to.
    ''' </summary>
    Protected Friend _flgIgnore As Boolean = False
    Protected Friend _flgCmdKey As Boolean = False
    Protected Friend _flgShown As Boolean = False
    ''' <summary>
    ''' Raised only around the Activate() calls in MoCuaSoNapBN and KeDichVuYeuCau, then lowered
    ''' straight away.
    ''' </summary>
    Protected Friend _flgIgnoreActive As Boolean = False
    Protected Friend _flgHienTatCaPhieu As Boolean = False
    Protected Friend _flgSdDuyetGiamDinh As Boolean = False

    ''' <summary>
    ''' Set only by NapTrangThaiXuTri from the loaded lock value; the same branch also switches the
    ''' lock button's image and text.
    ''' </summary>
    Protected _flgDaKhoaRV As Boolean = False

    Protected Friend _eKieuHanhChinh As KieuThongTinHCs = KieuThongTinHCs.RutGonCoKhoaPhong

    ''' <summary>
    ''' Row filter last built by InitFilter; an empty string leaves every row visible.
    ''' </summary>
    Protected Friend _sFilter As String = ""

    Protected Friend sMakcbBarcode_ As String = ""
    Protected Friend _eChonBN100 As ChonBN100s = ChonBN100s.BN100
    Protected Friend _eChonTongChiPhi As ChonTongChiPhis = ChonTongChiPhis.TongChiPhi
    Protected Friend _eChonTongSauTru As ChonTongSauTrus = ChonTongSauTrus.SauTru54

    Protected Friend _AccessFlag As LrHelperCore.AccessFlags = LrHelperCore.AccessFlags.View

    ''' <summary>
    ''' Shared by all instances: resolved on the first TuDongDangKyLai call and reused by every
    ''' later call.
    ''' </summary>
    Protected Shared _mInfoTuDongDangKyNhapVien As MethodInfo
#End Region

#Region "Declare controls"
#End Region

#Region "Define functions"
#Region "Customize message box"
    ''' <summary>
    ''' Shows the message through ThongBao.Hien (a Nothing params becomes an empty array), then
    ''' reads the MsgBoxIconAttribute on the matching enum member, with Asterisk as the default
    ''' icon. For question-icon messages, OK is returned as Yes and Cancel as No, so callers can
    ''' test Yes/No alone. For example, clicking Cancel on such a message returns No.
    ''' </summary>
    Private Function ShowMessage(ByVal code As MessageCodeTts, Optional ByVal params() As Object = Nothing, Optional ByVal resetIgnoreFlag As Boolean = True, Optional resetCursor As Boolean = True) As MsgBoxResult
        If resetCursor Then Cursor = Cursors.Default
        Dim result As MsgBoxResult = ThongBao.Hien(CInt(code), If(params Is Nothing, New Object() {}, params))
        If resetIgnoreFlag Then _flgIgnore = False
        ' The attribute is found by looking up the enum member by its name.
        Dim attrMember As MemberInfo = GetType(MessageCodeTts).GetMember(ModEnumUlt.Name(code)).FirstOrDefault()
        Dim icon As BieuTuong = BieuTuong.Asterisk
        Dim attr As Object = attrMember.GetCustomAttributes(GetType(LangAttribute.MsgBoxIconAttribute), False).FirstOrDefault()
        If attr IsNot Nothing Then icon = CType(attr, LrHelperCore.LangAttribute.MsgBoxIconAttribute).MsgBoxIcon
        ' A zero result is passed through unchanged.
        If CInt(result) <> 0 AndAlso icon.Equals(BieuTuong.Question) Then
            If result = MsgBoxResult.Ok Then
                result = MsgBoxResult.Yes
            ElseIf result = MsgBoxResult.Cancel Then
                result = MsgBoxResult.No
            End If
        End If
        Return result
    End Function
#End Region

#Region "UI functions"
    ''' <summary>
    ''' Keeps the spacer panels as wide as their flow panels: pnlBlankLine4 follows fpnTamThu, and
    ''' the others follow fpnTienGhiHD.
    ''' </summary>
    Private Sub SyncBlankWidth()
        pnlBlankLine1.Width = fpnTienGhiHD.Width
        pnlBlankLine2.Width = fpnTienGhiHD.Width
        pnlXuatHoaDon.Width = fpnTienGhiHD.Width
        pnlBlankLine4.Width = fpnTamThu.Width
        pnlExLineBlock0.Width = fpnTienGhiHD.Width
    End Sub

    Private Sub InitFilter()
        ' No selected slip gives an empty filter, which shows all rows. A selected value of 15
        ' gives "mathanhtoan = 15", with the value inserted unquoted. When DefaultViewCP is
        ' Nothing, only _sFilter is updated.
        _sFilter = If(IsNullOrEmpty(txtSoPhieu.SelectedValue), "", "mathanhtoan = " & txtSoPhieu.SelectedValue.ToString())
        If DefaultViewCP IsNot Nothing Then DefaultViewCP.RowFilter = _sFilter
    End Sub
#End Region

#Region "Write to console"
    ''' <summary>
    ''' Both logging overloads forward only when WriteConsoleSettings.FrmThanhToanEnabled is set.
    ''' </summary>
    Public Overloads Sub WriteConsole(ByVal text As String, Optional ByVal chkFrmConsole As Boolean = True)
        If WriteConsoleSettings.FrmThanhToanEnabled Then ModPrirenorCom.WriteConsole(text, chkFrmConsole)
    End Sub

    Protected Friend Overloads Sub WriteLineConsole(ByVal text As String, Optional ByVal chkFrmConsole As Boolean = True)
        If WriteConsoleSettings.FrmThanhToanEnabled Then ModPrirenorCom.WriteLineConsole(text, chkFrmConsole)
    End Sub
#End Region

#Region "Cập nhật nội dung cho label và font button"
    ''' <summary>
    ''' Called from the Load handler, which logs how long it takes.
    ''' </summary>
    Protected Friend Sub ReadLangPackage()
    End Sub
#End Region

    ''' <summary>
    ''' Focuses uctHanhChinh when it is visible; otherwise focuses the code box inside
    ''' uctHanhChinhkp and selects all its text.
    ''' </summary>
    Protected Friend Sub FocusMaKCB()
        If uctHanhChinh.Visible Then
            uctHanhChinh.SetFocus()
        Else
            FocusAndSelectAll(uctHanhChinhkp.txtMaKCB)
        End If
    End Sub

#Region "Nạp trạng thái khóa ra viện"

    ''' <summary>
    ''' Queries dangkyravien for the current MaKCB, doubling single quotes for the SQL literal (O'A
    ''' becomes 'O''A'). The cursor is changed and restored only if no wait cursor was already
    ''' showing, so a caller's wait cursor stays in place.
    ''' </summary>
    Protected Sub NapTrangThaiXuTri()
        Dim flgInit As Boolean = IsWaitCursor()
        If Not flgInit Then SetCursor(Cursors.WaitCursor)
        Dim errMsg As String = ""
        Dim tbKr As DataTable = DB.LayBangTheoTen(TbNames.dangkyravien, errMsg, "makcb = '" & Replace(MaKCB, "'", "''") & "'", False, True, "makcb, lock", "")
        ' On a query error, the message is replaced with a fixed text and the button keeps its
        ' current look. The error is shown only after the cursor is restored.
        If Not IsNullOrEmpty(errMsg) Then
            errMsg = "Lỗi khi nạp trạng thái khóa ra viện."
        Else
            ' Only the first row's lock value is used; no row at all counts as unlocked.
            If tbKr.Rows.Count > 0 AndAlso IsDBNull(tbKr.Rows(0).Item("lock"), False) Then
                _flgDaKhoaRV = True
                btnKhoaRaVien.Image = My.Resources.locklock
                btnKhoaRaVien.Text = "Mở khóa ra viện"
            Else
                _flgDaKhoaRV = False
                btnKhoaRaVien.Image = My.Resources.lock
                btnKhoaRaVien.Text = "Khóa ra viện"
            End If
        End If
        If Not flgInit Then SetCursor(Nothing)
        If Not IsNullOrEmpty(errMsg) Then ErrorMessage(errMsg, "", True, True)
    End Sub
#End Region

#Region "Xử lý từ ngoài"
    ''' <summary>
    ''' Joins "frmThanhToan" and the makcb through StrJoin with "~" and brace delimiters, so each
    ''' patient code gets its own key.
    ''' </summary>
    Public Shared Function GetKeyLuuVet(ByVal makcb As String) As String
        Return StrJoin({"frmThanhToan", makcb}, "~", "{", "}")
    End Function

    ''' <summary>
    ''' Returns at once for an empty code. An open form is activated and given the patient through
    ''' NapBenhNhan. Otherwise the code goes into ModSystem.sMakcbLink before a new form is opened,
    ''' and the form is looked up again so the ByRef frm returns the opened instance.
    ''' </summary>
    Public Shared Sub MoCuaSoNapBN(ByVal makcb As String, Optional ByRef frm As frmThanhToan = Nothing)
        If IsNullOrEmpty(makcb) Then Return
        Dim flgInit As Boolean = IsWaitCursor()
        If Not flgInit Then SetCursor(Cursors.WaitCursor)
        frm = Application.OpenForms.OfType(Of frmThanhToan)().FirstOrDefault()
        If frm IsNot Nothing Then
            frm._flgIgnoreActive = True
            frm.Activate()
            frm._flgIgnoreActive = False
            frm.NapBenhNhan(makcb)
        Else
            ModSystem.sMakcbLink = makcb
            Dim frm_ As New frmThanhToan
            ModOpenForm.OpenNewForm(frm_, Nothing, False, Nothing, Windows.Forms.DialogResult.Cancel, False, False)
            frm = Application.OpenForms.OfType(Of frmThanhToan)().FirstOrDefault()
        End If
        If Not flgInit Then SetCursor(Nothing)
    End Sub
#End Region

    ''' <summary>
    ''' Reuses or opens the form in the same way as MoCuaSoNapBN, but a new form is opened with
    ''' sMakcbLink cleared. When a code is given, the patient is reloaded only if it differs from
    ''' the current MaKCB, then the service-purchase button is clicked. With an empty code, the form
    ''' is still shown, followed by the Makcb_Trong message once the cursor is restored.
    ''' </summary>
    Public Shared Sub KeDichVuYeuCau(ByVal makcb As String)
        Dim flgInit As Boolean = IsWaitCursor()
        If Not flgInit Then SetCursor(Cursors.WaitCursor)
        Dim frm As frmThanhToan = (From frm_ In Application.OpenForms.OfType(Of frmThanhToan)() Select frm_).FirstOrDefault()
        If frm IsNot Nothing Then
            frm._flgIgnoreActive = True
            frm.Activate()
            frm._flgIgnoreActive = False
        Else
            ModSystem.sMakcbLink = Nothing
            Dim frm_ As New frmThanhToan
            ModOpenForm.OpenNewForm(frm_, Nothing, False, Nothing, Windows.Forms.DialogResult.Cancel, False, False)
            frm = Application.OpenForms.OfType(Of frmThanhToan)().FirstOrDefault()
            ' Copies whatever sMakcbLink holds once the new form is open.
            frm._MaKCB = ModSystem.sMakcbLink
        End If
        If Not IsNullOrEmpty(makcb) Then
            ModSystem.sMakcbLink = makcb
            If frm.MaKCB <> makcb Then frm.NapBenhNhan(makcb)
            frm.Refresh()
            frm.btnMuaDichVu.PerformClick()
        End If
        If Not flgInit Then SetCursor(Nothing)
        If IsNullOrEmpty(makcb) Then
            ThongBao.Hien(IntVal(MsgBoxCode.Makcb_Trong), New Object() {})
        End If
    End Sub

    ''' <summary>
    ''' On the first call, locates LrHelpersNgoaiTru.dll next to the entry assembly and throws if it
    ''' is absent. Later calls skip this and go straight to the cached MethodInfo.
    ''' </summary>
    Public Shared Function TuDongDangKyLai(ByVal makcb As String, ByRef msg As String, ByRef makcbNew As String) As Boolean
        If _mInfoTuDongDangKyNhapVien Is Nothing Then
            Dim strDir As String = IO.Path.GetDirectoryName(Assembly.GetEntryAssembly().Location)
            Dim strPath As String = IO.Path.Combine(strDir, "LrHelpersNgoaiTru.dll")
            If Not IO.File.Exists(strPath) Then
                Throw New Exception("Không tìm thấy file LrHelpersNgoaiTru.dll tại thư mục " & strDir & ", xin vui lòng kiểm tra lại.")
            End If
            ' An assembly already loaded under that simple name is reused, so it is not loaded a
            ' second time.
            Dim asmLinked As Assembly = AppDomain.CurrentDomain.GetAssemblies().Where(Function(asm As Assembly) asm.GetName().Name = "LrHelpersNgoaiTru").FirstOrDefault()
            If asmLinked Is Nothing Then
                ' Loading from a byte array leaves the file on disk unlocked.
                Dim dll() As Byte = IO.File.ReadAllBytes(strPath)
                If Not String.IsNullOrEmpty(strPath) Then asmLinked = Assembly.Load(dll)
            End If
            ' The type lookup ignores case and returns Nothing rather than throwing when the type
            ' is absent.
            Dim type As System.Type = asmLinked.[GetType]("LrHelperCore.ModNgoaiTru", False, True)
            _mInfoTuDongDangKyNhapVien = type.GetMethod("TuDongDangKyNhapVien", BindingFlags.Static Or BindingFlags.Public Or BindingFlags.Instance)
        End If

        ' The ByRef second argument comes back through this array, so params(1) must be read after
        ' Invoke.
        Dim params() As Object = New Object() {makcb, msg}
        Dim result As Boolean = CType(_mInfoTuDongDangKyNhapVien.Invoke(Nothing, params), Boolean)
        ' On success, params(1) holds the new code and msg is cleared; on failure, params(1) holds
        ' the message text.
        If result Then
            makcbNew = CStr(params(1))
            msg = ""
        Else
            msg = CStr(params(1))
        End If
        Return result
    End Function
#End Region
    ''' <summary>
    ''' Logs start and end timestamps with the elapsed milliseconds. _flgIgnore stays raised from
    ''' before InitializeComponent until all control adjustments below are done.
    ''' </summary>
    Public Sub New()
        _tStTime = System.DateTime.Now
        WriteLineConsole("==========================****==========================", True)
        WriteLineConsole(_tStTime.ToString() & ": Khởi động cửa sổ thu thanh toán", True)

        _tTm1Time = _tStTime
        WriteLineConsole(_tTm1Time.ToString() & ": Bắt đầu hàm New", True)

    'This call is required by the Windows Form Designer.
        _flgIgnore = True
        InitializeComponent()
    'Add any initialization after the InitializeComponent() call.
        Me.AutoScrollMinSize = New Size(1000, 250)
        Me.AutoScroll = True
        ' The grid is synchronised through both helpers before multi-select and border settings
        ' are applied.
        ModDongBoLuoi.DongBoLuoi(dtgChiPhi)
        clsUltPrirenor.SuaLoiDongBoLuoi(dtgChiPhi)
        dtgChiPhi.MultiSelect = True
        dtgChiPhi.BorderStyle = BorderStyle.None
        pnlHeader.Padding = New Padding(0, 0, 0, 1)
        fpnTienBN.Padding = New Padding(0, 1, 0, 1)
        pnlLine.Padding = New Padding(0, 1, 0, 0)

        uctHanhChinh.ReadOnly = False
        DongBoTextBox(Me)

        SetReadOnly(True, False, True, fpnTienBN)

        WipeText(True, True, fpnTienBN, txtSTT)

        uctHanhChinh.TrangThaiBNCanNap = LayTrangThaiBNOptions.MagicValuesFrmThanhToan
        SetPropertySameValue("ReadOnly", False, chkTuDuLieu)

        fpnXuTri.AutoSize = True
        btnKySoKhoaRV.Parent = btnKhoaRaVien
        btnKySoKhoaRV.Anchor = AnchorStyles.Right
        ' Nests the signing button inside the lock button, 5 px from its right edge and vertically
        ' centred. For example, a 120x30 host and a 20x20 child give x = 120-20-5 = 95 and y =
        ' (30-20)\2 = 5.
        btnKySoKhoaRV.Location = New Point(btnKhoaRaVien.Right - btnKySoKhoaRV.Width - 5, (btnKhoaRaVien.Height - btnKySoKhoaRV.Height) \ 2)
        txtSoPhieu.ColExtend.DefaultCellStyle.Format = "dd/MM/yyyy HH:mm"

        ' Each total selector button becomes a child of its label, docked to the label's right
        ' edge.
        btnChonTongCP.Parent = lblTongChiPhi
        btnChonTongCP.Dock = DockStyle.Right
        btnChonTongST.Parent = lblTienSauTru
        btnChonTongST.Dock = DockStyle.Right
        btnChonBN100.Parent = lblTienBN100
        btnChonBN100.Dock = DockStyle.Right

        ' Reaches the non-public pnKiemTra panel of uctHanhChinhkp and moves pnlKiemTra into it.
        ' Each step checks for Nothing, so a missing member only skips that part of the layout.
        Dim prInfo As PropertyInfo = uctHanhChinhkp.GetType().GetProperty("pnKiemTra", BindingFlags.Instance Or BindingFlags.NonPublic)
        If prInfo IsNot Nothing Then
            Dim pn As Panel = DirectCast(prInfo.GetValue(uctHanhChinhkp, Nothing), Panel)
            If pn IsNot Nothing Then
                pn.Padding = New Padding(1)
                pn.Width = 230
                pnlKiemTra.Parent = pn
                pnlKiemTra.Dock = DockStyle.Fill
                pnlKiemTra.BringToFront()
                prInfo = uctHanhChinhkp.GetType().GetProperty("pnDanhSach", BindingFlags.Instance Or BindingFlags.NonPublic)
                If prInfo IsNot Nothing Then
                    Dim pnDs As Panel = DirectCast(prInfo.GetValue(uctHanhChinhkp, Nothing), Panel)
                    If pnDs IsNot Nothing Then
                        pnDs.Padding = New Padding(0, 1, 0, 0)
                        ' The list panel is shortened to end where the check panel begins.
                        pnDs.Width = pn.Left - pnDs.Left
                    End If

                End If
            End If

        End If

        prInfo = uctHanhChinhkp.GetType().GetProperty("ptbThietLap", BindingFlags.Instance Or BindingFlags.NonPublic)
        If prInfo IsNot Nothing Then
            Dim ptbThietlap As PictureBox = DirectCast(prInfo.GetValue(uctHanhChinhkp, Nothing), PictureBox)
            If ptbThietlap IsNot Nothing Then
                ' Detaching the picture box from its parent removes it from the control's display.
                ptbThietlap.Parent = Nothing
            End If
        End If

        ' The phone-display property of uctHanhChinhkp is switched on only when the configured
        ' facility code equals "30003".
        If ModThietLap.sMaCoSoKCB = "30003" Then
            Dim prInfoHienDienThoai As PropertyInfo = GetType(uc_HanhChinh).GetProperty("LrHienDienThoai", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
            If prInfoHienDienThoai IsNot Nothing Then
                prInfoHienDienThoai.SetValue(uctHanhChinhkp, True, Nothing)
            End If
        End If

        ' DoubleBuffered is a protected Control property, so it can only be set from here through
        ' reflection.
        prInfo = uctHanhChinhkp.GetType().GetProperty("DoubleBuffered", BindingFlags.Instance Or BindingFlags.NonPublic)
        If prInfo IsNot Nothing Then prInfo.SetValue(uctHanhChinhkp, True, Nothing)

        btnThanhToan.StInfo = StInfo
        btnThanhToan.TuNapTrangThaiBN = False
        btnInPhoi.StInfo = StInfo

        ' Attaches ChkNgay and ChkGio to the Validating events of the date and time boxes inside
        ' uctNgayTt. The parsed value in nValue is not used here.
        Dim prInfoNgay As PropertyInfo = uctNgayTt.GetType().GetProperty("txtNgay", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        Dim prInfoGio As PropertyInfo = uctNgayTt.GetType().GetProperty("txtGio", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        If prInfoNgay IsNot Nothing AndAlso prInfoGio IsNot Nothing Then
            Dim txtNgay As TextBox = DirectCast(prInfoNgay.GetValue(uctNgayTt, Nothing), TextBox)
            Dim txtGio As TextBox = DirectCast(prInfoGio.GetValue(uctNgayTt, Nothing), TextBox)
            If txtNgay IsNot Nothing AndAlso txtGio IsNot Nothing Then
                If txtNgay IsNot Nothing Then
                    AddHandler txtNgay.Validating, Sub(sender As Object, e As CancelEventArgs)
                                                       Dim nValue As Integer
                                                       ChkNgay(txtNgay, nValue)
                                                   End Sub
                End If
                If txtGio IsNot Nothing Then
                    AddHandler txtGio.Validating, Sub(sender As Object, e As CancelEventArgs)
                                                      Dim nValue As Integer
                                                      ChkGio(txtGio, nValue)
                                                  End Sub
                End If
            End If
        End If
        _flgIgnore = False


        _tTm2Time = System.DateTime.Now
        ' The elapsed time is measured from the start of New to this point.
        WriteLineConsole(_tTm2Time.ToString() + ": Kết thúc hàm New" & " - Time: " & (_tTm2Time - _tTm1Time).TotalMilliseconds() & "ms", True)
    End Sub

    ''' <summary>
    ''' Hides fpnDuyetDon, then times ReadLangPackage and the design-mode branch separately. The
    ''' final log gives the total time since _tStTime was reset at the top of the handler.
    ''' </summary>
    Private Sub frmThanhToan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _tStTime = System.DateTime.Now
        WriteLineConsole(_tStTime.ToString & ": Bắt đầu hàm Load", True)
        fpnDuyetDon.Visible = False
        Dim flgInit As Boolean = IsWaitCursor()
        If Not flgInit Then SetCursor(Cursors.WaitCursor)
        _tTm1Time = System.DateTime.Now
        WriteLineConsole(_tTm1Time.ToString & ": Bắt đầu đọc gói ngôn ngữ", True)
        ReadLangPackage()
        _tTm2Time = System.DateTime.Now
        WriteLineConsole(_tTm2Time.ToString & ": Đọc xong gói ngôn ngữ - Time: " & (_tTm2Time - _tTm1Time).TotalMilliseconds() & "ms", True)
        If Not flgInit Then SetCursor(Nothing)

        ' Outside design mode, this branch logs a start and an end timestamp with the wait cursor
        ' shown between them.
        If Not ChkDesignMode() Then
            If Not flgInit Then SetCursor(Cursors.WaitCursor)
            _tTm1Time = System.DateTime.Now
            WriteLineConsole(_tTm1Time.ToString & ": Bắt đầu dịch cửa sổ", True)
            _tTm2Time = System.DateTime.Now
            WriteLineConsole(_tTm2Time.ToString & ": Dịch xong cửa sổ - Time: " & (_tTm2Time - _tTm1Time).TotalMilliseconds() & "ms", True)
            If Not flgInit Then SetCursor(Nothing)
        End If
        _tTm2Time = System.DateTime.Now
        WriteLineConsole(_tTm2Time.ToString & ": Kết thúc hàm Load - Time: " & (_tTm2Time - _tStTime).TotalMilliseconds() & "ms", True)
    End Sub


End Class

' Runs a form that creates and views other receipt and payment vouchers, such as pharmacy and
' maternity-package ones, with behaviour chosen by the voucher type passed to the constructor. The
' constructor and the Shown handler both set up the grids while _flgIgnore is raised, so that
' change handlers such as LocChiTiet_Changed do nothing until setup ends. Shown then reads the
' saved column layouts and configuration and loads data, and FormClosing writes them back. The
' shared functions open a voucher by number, or build a nearly transparent form of the right type
' so that a voucher can be collected or paid for a retail sale, a returned sale or a maternity
' package, and report any error through msg.
Imports CommonComponents
Imports LrSystemCore
Imports LrHelperCore
Imports System.IO
Imports HDDT6

Partial Public Class frmThuChiKhac
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parameterless form: defaults to the pharmacy receipt type.
    ''' </summary>
    Public Sub New()
        Me.New(MaLoaiTcKhacs.ThuNhaThuoc)
    End Sub

    Public Sub New(ByVal loaiTcKhac As MaLoaiTcKhacs)
        ' Raised for the whole setup, so events fired by SetMaLoaiTCKhac, cboSS.SelectFirstValue
        ' or InitChildControls are ignored by handlers that check it; it is cleared only at the
        ' end.
        _flgIgnore = True
        InitializeComponent()
        SetMaLoaiTCKhac(loaiTcKhac, False)
        ModDongBoLuoi.DongBoLuoi(dtgDsPhieu, dtgChiTiet, dtgChiTietTcKhac, dtgChiTietGoi)
        clsUltGiap.SuaLoiDongBoLuoi(dtgDsPhieu, dtgChiTiet, dtgChiTietTcKhac, dtgChiTietGoi)
        ModGiapCom.DongBoTextBox(Me)
        ' Parenting the delete-row button to the other-items grid places it inside that grid's
        ' client area, so it moves with the grid.
        btnXoaDong.Parent = dtgChiTietTcKhac
        dtgChiTiet.MultiSelect = True
        dtgDsPhieu.BorderStyle = BorderStyle.None
        dtgChiTiet.BorderStyle = BorderStyle.None
        dtgChiTietTcKhac.BorderStyle = BorderStyle.None
        dtgChiTietGoi.BorderStyle = BorderStyle.None
        dtgChiTietGoi.MultiSelect = True
        spcContent.Panel2.Padding = New Padding(0, 1, 0, 0)
        pnlFooter.Padding = New Padding(0, 1, 0, 0)
        pnlDortalorPhieu.Padding = New Padding(0, 0, 1, 0)
        ModGiapSys.WipeText(True, True, pnlDortalorPhieu, pnlThongTin)
        expCheck.SetMultiCheckEnabled(dtcChon, True, True)
        expCheck.SetMultiCheckEnabled(dtcChonGoi, True, False)
        cboSS.SelectFirstValue()
        InitChildControls()
        _flgIgnore = False
    End Sub

    ''' <summary>
    ''' Lets callers that hold only the stored integer code open the form; the value is cast to
    ''' MaLoaiTcKhacs without being checked.
    ''' </summary>
    Public Sub New(ByVal iMaLoaiTcKhac As Integer)
        Me.New(CType(iMaLoaiTcKhac, MaLoaiTcKhacs))
    End Sub

    Private Sub frmThuTienNhaThuoc_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
    End Sub

    Private Sub frmThuTienNhaThuoc_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Me.Refresh()
        ' Keeps the designer caption of the advance-payment label so later code can restore it.
        _txtDaTamThuDef = lblTamThuTruoc.Text
        ' The detail grid's layout is backed up, then the layout stored under CfgSection is read;
        ' FormClosing saves to the same section for pharmacy voucher types.
        _colBakCt = New GridColsBack(dtgChiTiet, CType(3, GridColsBack.ColBackOptions))
        _colBakCt.CfgSection = "GridColsBack_frmThuChiKhac_dtgChiTiet"
        _colBakCt.BackupColumns()
        _colBakCt.ReadColumns()
        _colBakCtGoi = New GridColsBack(dtgChiTietGoi, CType(3, GridColsBack.ColBackOptions))
        _colBakCtGoi.CfgSection = "GridColsBack_frmThuChiKhac_dtgChiTietGoi"
        _colBakCtGoi.BackupColumns()
        _colBakCtGoi.ReadColumns()

        ' The flag is raised only if it was not already set and is lowered only in that case, so
        ' an outer suppression stays in force; the date assignments below therefore do not trigger
        ' LocChiTiet_Changed reloads.
        Dim cignore As Boolean = _flgIgnore
        If Not cignore Then _flgIgnore = True
        Dim ngayHt As DateTime = ModLinhHel.Now(Nothing)
        dtpTuNgayNT.Value = ModGiapSys.BeginOfDay(ngayHt, False)
        dtpDenNgayNT.Value = ModGiapSys.EndOfDay(ngayHt, False)
        ' With a debugger attached, the voucher-list range starts seven days back instead of
        ' today, giving more rows to work with.
        uctNgayLpTuNgay.Value = If(Debugger.IsAttached, ModGiapSys.BeginOfDay(ngayHt.AddDays(-7), False), ModGiapSys.BeginOfDay(ngayHt, False))
        uctNgayLpDenNgay.Value = ModGiapSys.EndOfDay(ngayHt, False)
        dtpDenNgayNT.Value = ModGiapSys.EndOfDay(ngayHt, False)
        ' The maternity-package range always covers the last seven days up to the end of today.
        dtpTuNgayGoiTs.Value = ModGiapSys.BeginOfDay(ngayHt.AddDays(-7), False)
        dtpDenNgayGoiTs.Value = ModGiapSys.EndOfDay(ngayHt, False)
        ' Reference lists and configuration load while events are still suppressed; the full
        ' ReLoad runs after the flag is restored, and only then is _flgShown set.
        ReLoad(Datas.DanhMuc, True)
        LoadConfigs()
        If Not cignore Then _flgIgnore = False

        ReLoad()
        _flgShown = True
    End Sub

    Private Sub frmThuChiKhac_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        ' The companion money-source window is shown again (opacity 1) only when this MDI child is
        ' activated in the create or view mode; in other modes it stays hidden.
        If IsMdiChild AndAlso _frmNguonTien IsNot Nothing AndAlso _frmNguonTien.Visible AndAlso _frmNguonTien.Opacity <> 1 Then
            If _viewMode = Views.LapPhieu OrElse _viewMode = Views.XemPhieu Then _frmNguonTien.Opacity = 1
        End If
    End Sub

    Private Sub frmThuChiKhac_Deactivate(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Deactivate
        ' Hides the companion window by opacity rather than closing it, so its state survives
        ' while another MDI child is active.
        If IsMdiChild AndAlso _frmNguonTien IsNot Nothing AndAlso _frmNguonTien.Visible AndAlso _frmNguonTien.Opacity <> 0 Then _frmNguonTien.Opacity = 0
    End Sub

    Private Sub frmThuChiKhac_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only the grid used by the current voucher type has its layout saved: pharmacy types save
        ' the detail grid, and maternity-package types save the package grid.
        If Not e.Cancel Then
            Select Case MaLoaiTcKhac
                Case MaLoaiTcKhacs.ThuNhaThuoc, MaLoaiTcKhacs.ChiNhaThuoc
                    _colBakCt.SaveColumns()
                Case MaLoaiTcKhacs.ThuGoiThaiSan, MaLoaiTcKhacs.ChiGoiThaiSan
                    _colBakCtGoi.SaveColumns()
            End Select
            SaveConfigs()
        End If
    End Sub

    Private Sub frmThuTienNhaThuoc_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.SizeChanged
    End Sub

    Protected Sub HienThiTrangTtKhongTienMat()
        ' The flag is 1 only when the bank setting is on, a current voucher row exists and its
        ' table has the dattkhongtienmat column; VB turns the integer into True or False in the
        ' AndAlso below.
        Dim dattkhongtienmat As Integer = If(ModThietLap.bSdMBBank _
                                                AndAlso _rDortalorPhieu IsNot Nothing _
                                                AndAlso _rDortalorPhieu.Table.Columns.Contains("dattkhongtienmat"), _
                                            1, 0)
        ' The button is highlighted, and its tooltip shows keyttkhongtienmat, only when
        ' ModGiapSys.IsDBNull returns True for dattkhongtienmat; otherwise it gets a transparent
        ' background and the plain tooltip.
        If dattkhongtienmat AndAlso ModGiapSys.IsDBNull(_rDortalorPhieu.Item("dattkhongtienmat"), False) = True Then
            'tt k·h∆∞∆°ng ti·ªÅn m·∫∑t
            btnTtKhongTMat.BackColor = _ColorActived
            ToolTip.SetToolTip(btnTtKhongTMat, "Thanh toán không tiền mặt (Đã thanh toán - Key: " & _
                _rDortalorPhieu("keyttkhongtienmat").ToString & ")")
        Else
            btnTtKhongTMat.BackColor = Color.Transparent
            ToolTip.SetToolTip(btnTtKhongTMat, "Thanh toán không tiền mặt")
        End If
    End Sub

    Protected Sub AdjustFilter()
        If SrcChiTiet Is Nothing Then Exit Sub
        ' Builds a DataView filter from the comparison operator in cboSS and the threshold, e.g.
        ' ">=" with 50000 gives "sotien>= 50000"; nothing happens before the detail source exists.
        Dim strFilter As String = "sotien" & cboSS.Text & " " & _soTienLoc.ToString
        DefaultViewChiTiet.RowFilter = strFilter
    End Sub

    Private Sub SetTienBangSo(ByVal val As Decimal)
        Dim bMakcbCoModel As HashSet(Of String) = New HashSet(Of String)({"38748"})
        ' For that single facility code only, the amount is rounded up to the next thousand: 12345
        ' gives Floor(12.345)=12, the remainder 345 adds 1, so 13000; 12000 stays 12000.
        If bMakcbCoModel.Contains(sMaCoSoKCB) Then
            Dim inround As Decimal = Math.Floor(Decimal.Divide(val, 1000D))
            If val Mod 1000 <> 0 Then
                inround += 1
            End If
            val = inround * 1000
        End If
        ' A non-negative setting is passed as the number of decimals; a negative one is first
        ' applied through ModGiapSys.Round and the result is formatted with no decimals.
        If ModThietLap.iDinhDangTienTcKhac >= 0 Then
            txtTienBangSo.Text = ModHieuSys.FormatNumber(val, ModThietLap.iDinhDangTienTcKhac, 0, ModThietLap.iAnSo0VoNghiaTienTrenCacCs = 0)
        Else
            txtTienBangSo.Text = ModHieuSys.FormatNumber(ModGiapSys.Round(val, ModThietLap.iDinhDangTienTcKhac), 0, 0, ModThietLap.iAnSo0VoNghiaTienTrenCacCs = 0)
        End If

        If Not ModGiapSys.IsNullOrEmpty(txtTienBangSo.Text) Then
            ' The tooltip spells the amount out in words; any failure of DocSo is swallowed and
            ' the previous tooltip stays.
            Try
                ToolTip.SetToolTip(txtTienBangSo, ModDocSo.DocSo(txtTienBangSo.Text, True))
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Formats the advance amount with the same decimal and zero-hiding settings as SetTienBangSo,
    ''' but without the thousand rounding.
    ''' </summary>
    Private Sub SetSoTienTamThu(ByVal val As Double)
        If ModThietLap.iDinhDangTienTcKhac >= 0 Then
            txtTamThuTruoc.Text = ModHieuSys.FormatNumber(val, ModThietLap.iDinhDangTienTcKhac, 0, ModThietLap.iAnSo0VoNghiaTienTrenCacCs = 0)
        Else
            txtTamThuTruoc.Text = ModHieuSys.FormatNumber(ModGiapSys.Round(val, ModThietLap.iDinhDangTienTcKhac), 0, 0, ModThietLap.iAnSo0VoNghiaTienTrenCacCs = 0)
        End If

        If Not ModGiapSys.IsNullOrEmpty(txtTamThuTruoc.Text) Then
            Try
                ToolTip.SetToolTip(txtTamThuTruoc, ModDocSo.DocSo(txtTamThuTruoc.Text, True))
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub AdjustTuNgayDenNgayTS()
        ' The package date pickers are enabled only while the package code is empty, since a code
        ' selects the lines without them.
        ModGiapSys.SetPropertySameValue("Enabled", ModGiapSys.IsNullOrEmpty(txtMaGoi.Text), dtpTuNgayGoiTs, dtpDenNgayGoiTs)
    End Sub

    Private Sub AdjustTuNgayDenNgayNT()
        ' Likewise, the pharmacy date range is enabled only while the KCB code box is empty.
        ModGiapSys.SetPropertySameValue("Enabled", ModGiapSys.IsNullOrEmpty(txtMaKCB.Text), dtpTuNgayNT, dtpDenNgayNT)
    End Sub

    Private Sub txtMaGoi_TextChanged(sender As Object, e As EventArgs) Handles txtMaGoi.TextChanged
        AdjustTuNgayDenNgayTS()
    End Sub

    Private Sub txtMaKCB_TextChanged(sender As Object, e As EventArgs) Handles txtMaKCB.TextChanged
        AdjustTuNgayDenNgayNT()
    End Sub

    ''' <summary>The package code or date range, and the KCB code, filter the detail lines: they are read again.</summary>
    Private Sub LocChiTiet_Changed(sender As Object, e As EventArgs) Handles txtMaGoi.Validated, txtMaKCB.Validated, dtpTuNgayGoiTs.ValueChanged, dtpDenNgayGoiTs.ValueChanged
        ' Ignored during construction and the Shown setup, so date pickers set in code do not
        ' cause extra reloads.
        If _flgIgnore Then Return
        ReLoad(Datas.ChiTietPhieu, True)
    End Sub

    Private Sub UpdateChonGoiThaiSan(ByVal rtg As DataRow, ByVal chon As Boolean)
        ' Unticking a package line only clears its amount; the other lines are left alone.
        If Not CBool(rtg.Item("chon")) Then
            rtg.Item("sotien") = DBNull.Value
            Return
        End If

        Dim cignore As Boolean = _flgIgnore
        If Not cignore Then _flgIgnore = True

        ' Ticking one line unticks and clears every other line, so at most one package is chosen;
        ' the writes run with events suppressed so they do not re-enter this logic.
        For Each _rtg As DataRow In SrcChiTiet.Rows
            If _rtg Is rtg Then Continue For
            _rtg.Item("chon") = False
            _rtg.Item("sotien") = DBNull.Value
        Next

        If Not cignore Then _flgIgnore = False

        ' The header check box is refreshed after the bulk changes, because those were made while
        ' events were ignored.
        expCheck.UpdateCheckState(dtcChonGoi)
        ' For a package payment the amount defaults to cpconlai; for every other type it defaults
        ' to conlai.
        If MaLoaiTcKhac = MaLoaiTcKhacs.ChiGoiThaiSan Then
            rtg.Item("sotien") = rtg.Item("cpconlai")
        Else
            rtg.Item("sotien") = rtg.Item("conlai")
        End If
    End Sub

    Private Sub SaveActLog(ByVal text As String)
        ' The log folder sits beside the assembly; if the assembly has no location, the
        ' executable's folder is used, under Logs\ThuChiKhac.
        Dim dir As String = Me.GetType.Assembly.Location
        If Not ModGiapSys.IsNullOrEmpty(dir) Then
            dir = Path.GetDirectoryName(dir)
        Else
            dir = Path.GetDirectoryName(Application.ExecutablePath)
        End If
        dir = Path.Combine(dir, "Logs", "ThuChiKhac")

        Logs.SaveLog(text, "", dir)
    End Sub

#Region "HoaDon"
    Private Sub XuatHoaDonKhacPK()
        frmXuatHoaDon.XuatHoaDonKhacPK(SoPhieu, MaThuChi)
    End Sub

#End Region

#Region "Static"

    ''' <summary>
    ''' Builds the audit-trail key from a form name for the voucher type and the voucher id; other
    ''' receipts and other payments share the name "frmThuKhac", and types with no entry return just
    ''' "frmThuChiKhac" with no id.
    ''' </summary>
    Public Shared Function LayKeyLuuVetTc(ByVal idThuChi As Integer, ByVal loaiTcKhac As MaLoaiTcKhacs) As String
        Dim formName As String = ""
        If loaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc Then
            formName = "frmThuTienNhaThuoc"
        ElseIf loaiTcKhac = MaLoaiTcKhacs.ThuKhac Then
            formName = "frmThuKhac"
        ElseIf loaiTcKhac = MaLoaiTcKhacs.ChiKhac Then
            formName = "frmThuKhac"
        ElseIf loaiTcKhac = MaLoaiTcKhacs.ChiNhaThuoc Then
            formName = "frmChiNhaThuoc"
        ElseIf loaiTcKhac = MaLoaiTcKhacs.TamThuNhaThuoc Then
            formName = "frmTamThuNhaThuoc"
        Else
            Return "frmThuChiKhac"
        End If
        Return ModGiapSys.StrJoin(Of Object)(New Object() {formName, idThuChi}, "~", "{", "}")
    End Function

    ''' <summary>
    ''' Maps each voucher type to the key of its print template; ChiGoiThaiSan and any unlisted type
    ''' fall back to "InThuChiKhac".
    ''' </summary>
    Public Shared Function LayKeyMauIn(ByVal loaiTcKhac As MaLoaiTcKhacs) As String

        Select Case loaiTcKhac
            Case MaLoaiTcKhacs.ThuNhaThuoc : Return "InThuNhaThuoc"
            Case MaLoaiTcKhacs.ThuKhac : Return "InPhieuThuKhac"
            Case MaLoaiTcKhacs.ChiKhac : Return "InPhieuChiKhac"
            Case MaLoaiTcKhacs.ChiNhaThuoc : Return "InChiNhaThuoc"
            Case MaLoaiTcKhacs.TamThuNhaThuoc : Return "InTamThuNhaThuoc"
            Case MaLoaiTcKhacs.ThuGoiThaiSan : Return "InThuGoiThaiSan"
            Case Else : Return "InThuChiKhac"
        End Select

    End Function

    ''' <summary>
    ''' Does nothing for an empty number; otherwise the voucher is checked by stored procedure, and
    ''' an error or an empty result sets msg and jumps to Cleanup.
    ''' </summary>
    Public Shared Sub MoCuaSoNapPhieu(ByVal soPhieuCanMo As String, Optional ByRef frm As frmThuChiKhac = Nothing)
        If ModGiapSys.IsNullOrEmpty(soPhieuCanMo) Then Return

        Dim wait As Boolean = ModGiapSys.IsWaitCursor
        ' The wait cursor is set, and later reset, only if the caller had not already set it, so a
        ' caller's own wait cursor is left alone.
        If Not wait Then ModGiapSys.SetCursor(Cursors.WaitCursor)

        Dim msg As String = ""

        Dim datTable As DataTable = ModConnectData.duLieuLamViec_.StoredToDatatable(ProcNames.spchkphieuthuchikhac, msg, "sophieu", SqlDbType.NVarChar, soPhieuCanMo)
        If Not (ModGiapSys.IsNullOrEmpty(msg) AndAlso datTable IsNot Nothing) Then
            msg = "Lỗi khi kiểm tra phiếu: " & ModGiapSys.IsNullOrEmpty(msg, "Dự liệu Nothing.")
            GoTo Cleanup
        End If

        If datTable.Rows.Count = 0 Then
            msg = "Số phiếu [" & soPhieuCanMo & "] không tồn tại hoặc đã bị xóa."
            GoTo Cleanup
        End If

        Dim opnewf As EventHandler = Sub(wdow As Object, args As EventArgs)
                                     End Sub

        ' If a form already shows this voucher number, it is activated and reloaded by mathuchi
        ' instead of opening a second copy.
        frm = Application.OpenForms.OfType(Of frmThuChiKhac).Where(Function(_frm) CStrEx(_frm.SoPhieu) = soPhieuCanMo).FirstOrDefault
        If frm IsNot Nothing Then
            frm.Activate()
            frm.NapPhieu(CInt(datTable.Rows(0).Item("mathuchi")), msg)
        Else
            ' A new form is created with the type from maloaitckhac and opened, then looked up
            ' again by voucher number so that frm, passed ByRef, returns the open instance or
            ' Nothing.
            frm = New ThuChiKhac.frmThuChiKhac With {.MaLoaiTcKhac = CInt(datTable.Rows(0).Item("maloaitckhac"))}
            ModOpenForm.OpenNewForm(frm, Nothing, False, Nothing, DialogResult.Cancel, False, False)
            frm = Application.OpenForms.OfType(Of frmThuChiKhac).Where(Function(_frm) CStrEx(_frm.SoPhieu) = soPhieuCanMo).FirstOrDefault
            If frm IsNot Nothing Then AddHandler frm.Shown, opnewf
        End If

        If Not ModGiapSys.IsNullOrEmpty(msg) Then GoTo Cleanup

' Every path ends here: the cursor is restored first, then any message in msg is shown as an error
' box.
Cleanup:
        If Not wait Then ModGiapSys.SetCursor(Nothing)
        If Not ModGiapSys.IsNullOrEmpty(msg) Then ModMsgBox.MsgBox(msg, "", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing, 0)
    End Sub

    ''' <summary>
    ''' Loads the retail-sale row by its numeric id; a load error or a missing row sets msg and
    ''' returns False without opening a form.
    ''' </summary>
    Public Shared Function TuDongThuNhaThuoc(ByVal maBanLe As Long, Optional ByVal owner As IWin32Window = Nothing, Optional ByRef msg As String = "") As Boolean
        msg = ""
        Dim duLieuLamViec_ As ConnectData = LrSystemCore.ModConnectData.duLieuLamViec_
        Dim bantable As DataTable = duLieuLamViec_.LayBangTheoTen(TbNames.banle, msg, "mabanle = " & CStr(maBanLe), False, True, "", "")
        If Not ModGiapSys.IsNullOrEmpty(msg) Then
            msg = "Lỗi khi nạp dữ liệu bán lẻ: " & msg
            Return ModGiapSys.IsNullOrEmpty(msg)
        End If

        If bantable.Rows.Count = 0 Then
            msg = "Phiếu bán lẻ không tồn tại hoặc đã bị xóa."
            Return ModGiapSys.IsNullOrEmpty(msg)
        End If

        Dim banrow As DataRow = bantable.Rows.Item(0)

        Dim msgTuDong As String = ""
        Dim isShow As EventHandler = Sub(frmMinhThi, args)
                                     End Sub
        ' The form is made almost fully transparent (opacity 0.01) and centred, and its name
        ' carries the _TuDong suffix to mark an automatic run.
        Dim tuDongThuFrm As frmThuChiKhac = New frmThuChiKhac(MaLoaiTcKhacs.ThuNhaThuoc) With _
            {.StartPosition = FormStartPosition.CenterScreen, _
             .Opacity = 0.01}
        tuDongThuFrm.Name = "frmThuNhaThuoc_TuDong"
        AddHandler tuDongThuFrm.Shown, isShow
        ModOpenForm.OpenNewForm(tuDongThuFrm, Nothing, True, owner, DialogResult.Cancel, False, False)
        ' The result is read from the local message after OpenNewForm returns; True means no
        ' message was set.
        msg = msgTuDong
        Return ModGiapSys.IsNullOrEmpty(msg)
    End Function

    ''' <summary>
    ''' Same flow as TuDongThuNhaThuoc, but it looks up the returned-sale row by matralai and opens
    ''' a pharmacy payment form.
    ''' </summary>
    Public Shared Function ChiTraLaiNhaThuoc(ByVal matralai As Integer, Optional ByVal owner As IWin32Window = Nothing, Optional ByRef msg As String = "") As Boolean
        msg = ""
        Dim duLieuLamViec_ As ConnectData = LrSystemCore.ModConnectData.duLieuLamViec_
        Dim tralai As DataTable = duLieuLamViec_.LayBangTheoTen(TbNames.tralaibanle, msg, "matralai = " & CStr(matralai), False, True, "", "")
        If Not ModGiapSys.IsNullOrEmpty(msg) Then
            msg = "Lỗi khi nạp dữ liệu trả lại: " & msg
            Return ModGiapSys.IsNullOrEmpty(msg)
        End If

        If tralai.Rows.Count = 0 Then
            msg = "Phiếu trả lại không tồn tại hoặc đã bị xóa, xin vui lòng kiểm tra lại!!"
            Return ModGiapSys.IsNullOrEmpty(msg)
        End If

        Dim msgChi As String = ""
        Dim tralairow As DataRow = tralai.Rows.Item(0)
        Dim isShow As EventHandler = Sub(frmMinhThi, args)
                                     End Sub
        Dim chiTraLaiFrm As frmThuChiKhac = New frmThuChiKhac(MaLoaiTcKhacs.ChiNhaThuoc) _
            With {.StartPosition = FormStartPosition.CenterScreen, _
                  .Opacity = 0.01}
        chiTraLaiFrm.Name = "frmChiNhaThuoc_TuDong"
        AddHandler chiTraLaiFrm.Shown, isShow
        ModOpenForm.OpenNewForm(chiTraLaiFrm, Nothing, True, owner, DialogResult.Cancel, False, False)
        msg = msgChi
        Return ModGiapSys.IsNullOrEmpty(msg)
    End Function

    Public Shared Function ThuGoiThaiSan(ByVal maDangKy As String, ByVal owner As IWin32Window, ByRef msg As String) As Boolean
        msg = ""
        Dim _duLieuLamViec As ConnectData = ModConnectData.duLieuLamViec_
        ' Single quotes in the registration code are doubled inside the filter literal, and a
        ' Nothing code is treated as empty.
        Dim dt As DataTable = _duLieuLamViec.LayBangTheoTen(TbNames.dangkygoi, msg, "madangky = '" & If(maDangKy, "").Replace("'", "''") & "'", False, True, "", "")
        If Not ModGiapSys.IsNullOrEmpty(msg) Then
            msg = "Lỗi khi nạp dữ liệu gói thai sản: " & msg
            Return ModGiapSys.IsNullOrEmpty(msg)
        End If

        If dt.Rows.Count = 0 Then
            msg = "Gói thai sản không tồn tại hoặc đã bị xóa."
            Return ModGiapSys.IsNullOrEmpty(msg)
        End If

        Dim dkr As DataRow = dt.Rows.Item(0)
        Dim msgThu As String = ""
        ' Once shown, the package is loaded onto the new voucher (GoiThaiSanLoader), which then becomes visible.
        Dim isShow As EventHandler = Sub(frmMinhThi, args)
                                         ' Once shown, the form is handed to GoiThaiSanLoader with
                                         ' the package code and row; the loader's error text goes
                                         ' into the captured msgThu.
                                         Dim loader As New GoiThaiSanLoader With {.frm = CType(frmMinhThi, frmThuChiKhac), .maGoi = maDangKy, .rowGoi = dkr}
                                         loader.NapGoi()
                                         msgThu = loader.thongBaoLoi
                                     End Sub

        Dim frmMinhThu As frmThuChiKhac = New frmThuChiKhac(MaLoaiTcKhacs.ThuGoiThaiSan) With _
            {.StartPosition = FormStartPosition.CenterScreen, _
             .Opacity = 0.01}
        frmMinhThu.Name = "frmThuGoiThaiSan_TuDong"
        AddHandler frmMinhThu.Shown, isShow
        ModOpenForm.OpenNewForm(frmMinhThu, Nothing, True, owner, DialogResult.Cancel, False, False)
        ' msgThu is captured by the Shown handler, so this read sees whatever the loader reported
        ' by the time OpenNewForm returned; an empty value gives True.
        msg = msgThu
        Return ModGiapSys.IsNullOrEmpty(msg)
    End Function

    ''' <summary>
    ''' Mirrors ThuGoiThaiSan for the package payment type: same lookup and loader, with the
    ''' loader's error returned through msgChi.
    ''' </summary>
    Public Shared Function ChiGoiThaiSan(ByVal maDangKy As String, ByVal owner As IWin32Window, ByRef msg As String) As Boolean
        msg = ""
        Dim _duLieuLamViec As ConnectData = ModConnectData.duLieuLamViec_
        Dim dt As DataTable = _duLieuLamViec.LayBangTheoTen(TbNames.dangkygoi, msg, "madangky = '" & If(maDangKy, "").Replace("'", "''") & "'", False, True, "", "")
        If Not ModGiapSys.IsNullOrEmpty(msg) Then
            msg = "Lỗi khi nạp dữ liệu gói thai sản: " & msg
            Return ModGiapSys.IsNullOrEmpty(msg)
        End If

        If dt.Rows.Count = 0 Then
            msg = "Gói thai sản không tồn tại hoặc đã bị xóa."
            Return ModGiapSys.IsNullOrEmpty(msg)
        End If

        Dim dkr As DataRow = dt.Rows.Item(0)
        Dim msgChi As String = ""
        Dim isShow As EventHandler = Sub(frmMinhThi, args)
                                         Dim loader As New GoiThaiSanLoader With {.frm = CType(frmMinhThi, frmThuChiKhac), .maGoi = maDangKy, .rowGoi = dkr}
                                         loader.NapGoi()
                                         msgChi = loader.thongBaoLoi
                                     End Sub

        Dim frmMinhThu As frmThuChiKhac = New frmThuChiKhac(MaLoaiTcKhacs.ChiGoiThaiSan) With _
            {.StartPosition = FormStartPosition.CenterScreen, _
             .Opacity = 0.01}
        frmMinhThu.Name = "frmChiGoiThaiSan_TuDong"
        AddHandler frmMinhThu.Shown, isShow
        ModOpenForm.OpenNewForm(frmMinhThu, Nothing, True, owner, DialogResult.Cancel, False, False)
        msg = msgChi
        Return ModGiapSys.IsNullOrEmpty(msg)
    End Function
#End Region

End Class

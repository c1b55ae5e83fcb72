' Runs the life cycle and the add/edit buttons of the receipt and payment slip window. The
' constructor builds and styles the controls with _flgIgnore raised, so handlers that check it do
' nothing during setup. Shown then restores saved settings and grid layouts, loads the linked
' patient when none is loaded, and sets up the interface; it raises _flgShown last. Activated
' refreshes data only after that flag is set. FormClosing asks before discarding unsaved edits and
' writes the layouts back, and the Add and Edit buttons check permissions before calling the slip
' routines.
Imports LrEnums
Imports LrConnectData
Imports CommonComponents
Imports LrHelperCore
Imports LrHelpers
Imports LrSystemCore
Imports LrSystemEnums
Imports System.Xml.Serialization
Imports LrSystemCore.DocKySo_frmXemKq
Imports LrQuyenCore

Partial Public Class frmThuChi
    Inherits System.Windows.Forms.Form

#Region "Khai báo"

#Region "Colors"
    Private ReadOnly _GrReadOnlyBkColor As Color = Color.FromArgb(230, 230, 230)
    Private ReadOnly _GrReadOnlySelColor As Color = Color.FromArgb(215, 215, 215)
    ''' <summary>
    ''' New applies these two activated colours to the default cell style of every editable money
    ''' column, so those cells stand out in the otherwise read-only grids.
    ''' </summary>
    Private ReadOnly _GrActivedBkColor As Color = Color.FromArgb(240, 255, 245)
    Private ReadOnly _GrActivedSelColor As Color = Color.FromArgb(208, 255, 238)
#End Region

    '-----Enums-----------------------------------------------
    Private ReadOnly _TrangThaiBN As LayTrangThaiBNOptions = LayTrangThaiBNOptions.ChuaTtoanVàNgoaiTru
    ''' <summary>
    ''' Worked out once, when the form is built, from the facility code; it is true for that single
    ''' code only.
    ''' </summary>
    Private ReadOnly _flgNapPhHuy As Boolean = (sMaCoSoKCB = "01025")
    ''' <summary>
    ''' While True, handlers that test it, such as SizeChanged, return at once; New holds it for the
    ''' whole control setup and Shown raises it briefly around a radio-button change.
    ''' </summary>
    Protected _flgIgnore As Boolean = False
    Private _flgCmdKey As Boolean = False
    Private _flgIgnoreActive As Boolean = False
    Private _flgTuDong As Boolean = False
    Private _flgKhongTlTien As Boolean = False
    Private _flgKhongKtQuyen As Boolean = False
    Private _flgCoTlKKSd As Boolean = False
    Private _flgKhongNapLaiDlTruocLuu As Boolean = False
    ''' <summary>
    ''' Set at the end of Shown; until then Activated returns early, so an activation before the
    ''' form has loaded causes no data reload.
    ''' </summary>
    Private _flgShown As Boolean = False
    Private _flgTuDongIn As Boolean = False
    Private _flgKhongCNTien As Boolean = False
    Private _flgDaUpdateTongTien As Boolean = False
    Private _flgCpSuaNgay As Boolean = False
    Private _flgMoreInfo As Boolean = False
    ''' <summary>
    ''' Starts in slip-creation mode; Shown can switch it to the unpaid-costs view before the
    ''' interface is first set up.
    ''' </summary>
    Private _viewMode As Views = Views.LapPhieu
    Public _loaiPhieuTdSinh As Integer = 0
    Private _tbDsPhieu As DataTable = Nothing
    Private _rDortalorPhieu As DataRow = Nothing
    Private _tbVoucher As DataTable = Nothing
    Private _tbGiftCard As DataTable = Nothing
    Private _dsVoucher As DataSet = Nothing
    Private _tbChiTiet As DataTable
    Private _tbDieuChinhCt As DataTable
    Private _tbTienBN As DataTable = Nothing
    Private _rTienBN As DataRow = Nothing
    Private _frmNguonTienLocationChange As Boolean = False
    Private _frmChonGoiLocationChange As Boolean = False
    Private _frmNguonTienDefRect As Rectangle = Nothing
    Private _frmChonGoiDefRect As Rectangle = Nothing
    Private _tbMucHuong As DataTable = Nothing
    Private _tbMacDinhTc As DataTable
    Private _tbTienMacDinh As DataTable = Nothing
    Private _rDeNghiTamUng As DataRow = Nothing
    Private _tbTlTuDongTach As DataTable = Nothing
    Private _flgTatCaChiPhi As Boolean = True
    Private _maNVLapPhieu As Integer = Integer.MinValue
    Private _mtsLoaiChiPhiBkSel As String = ""
    Private _tbDeNghiTamUng As DataTable = Nothing
    Private _lstDortalorPhieu As New List(Of DataRow)
    Private _lblCtBorderRight As System.Windows.Forms.Control = Nothing
    Private _lblCpBorderRight As System.Windows.Forms.Label = Nothing
    Private _eLoaiTienTraLai As LoaiTienTraLais = LoaiTienTraLais.TinhTrenTienPhieu
    ''' <summary>
    ''' Shown replaces this default with the value saved in the config file and applies it through
    ''' the matching menu item.
    ''' </summary>
    Private _chonTongChiPhi As ChonTongChiPhis = ChonTongChiPhis.TongChiPhi
    ''' <summary>
    ''' Both column backups are created in Shown and saved in FormClosing.
    ''' </summary>
    Private _colBak As GridColsBack = Nothing
    Private _colBakDs As GridColsBack = Nothing
    Private _bakSpliterDistance As Integer = Integer.MinValue
    Private _dsMaThuChiTamThu As Integer() = Nothing
    Private _arIdVoucher() As Integer = Nothing
    Private _arMaGiftCard() As Integer = Nothing
    Private _arMaGiftCardBak() As Integer = Nothing
    ' Set by the automation entries (TuDong*) before the slip is made.
    Private _lydoTUDONG As String = ""
    Private _tinhLaiTien As Boolean = True
    Private flgCloseFromLuu As Boolean = False
    Private tbTienTuDong As DataTable = Nothing
    Private _tienMienGiam As Decimal = 0
    Private _aiLamRef As String = ""
    Private _noiDungTuDong As String = ""
    Private sMakcbBarcode_ As String = ""


    '-----Interfaces------------------------------------------

#Region "Thời gian - stopwatch"
#End Region

#Region "Properties"
    Private _AccessFlag As AccessFlags = AccessFlags.Normal

    Private _MaLoaiTc As MaLoaiTCs = MaLoaiTCs.PhieuThu

    Private _MaThuChi As Integer = Integer.MinValue

    Private _CfgSection As String = "frmThuChi"
#End Region

    Private _TienPhieu As Decimal = 0
    Private _TongTienChiTiet As Decimal = 0

#End Region

#Region "Sub New & Form Events"

    Public Sub New(maLoaiTc As MaLoaiTCs)
        MyBase.New()

        ' Start of the whole startup timing; Shown logs the total time measured from this value.
        _tStTime = Date.Now
        WriteLineConsole("==========================****==========================")
        WriteLineConsole(_tStTime.ToString() & ": Khởi động cửa sổ thu tiền")

        _tTm1Time = _tStTime
        WriteLineConsole(_tTm1Time.ToString() & ": Bắt đầu hàm New")

        ' Raised before InitializeComponent and lowered only at the end of New, so that layout and
        ' value changes made while building the form do not run the form's handlers.
        _flgIgnore = True

        InitializeComponent()

        ' Runs before the rest of the setup, so later code such as the initial page choice reads
        ' the slip type passed in.
        SetMaLoaiTC(maLoaiTc)
        pnlLine2Header.Padding = New Padding(0, 1, 0, 0)

        ' Makes every control on the form read-only first; the next lines then reopen only the
        ' controls that must stay editable.
        SetReadOnly(True, Nothing, , Me)
        SetReadOnly(, , , grsTimChiTiet, grsTimPhieu, grsCpChuaThu)

        mtsLoaiChiPhi.ReadOnly = False
        WipeText(True, False, Me)

        ' The detail grid is made editable as a whole, and SetColumnsReadOnly then narrows which
        ' of its columns can be edited.
        dtgChiTiet.ReadOnly = False
        SetColumnsReadOnly(dtgChiTiet)

        DongBoLuoi(dtgDsPhieu, dtgChiTiet, dtgCpChuaThu)
        clsUltPrirenor.SuaLoiDongBoLuoi(dtgDsPhieu, dtgChiTiet, dtgCpChuaThu)
        dtgDsPhieu.BorderStyle = BorderStyle.None
        dtgChiTiet.BorderStyle = BorderStyle.None
        pnlFooter.Padding = New Padding(0, 1, 0, 0)
        ModPrirenorSys.SetPropertySameValue("MultiSelect", True, dtgChiTiet, dtgCpChuaThu)

        DongBoTextBox(Me)

        uctHanhChinh.TrangThaiBNCanNap = LayTrangThaiBNOptions.Tat_Ca

        dtgCpChuaThu.BorderStyle = BorderStyle.None

        btnChonTongCP.Parent = lblTongChiPhi
        btnChonTongCP.Dock = DockStyle.Right

        expCheck.SetMultiCheckEnabled(dtcThuTienBN, True)
        expCheck.SetMultiCheckEnabled(dtcThuTienCh, True)
        expCheck.SetMultiCheckEnabled(dtcThuTienDC, True)
        expCheck.SetMultiCheckEnabled(dtcChiTien, True)
        expCheck.SetMultiCheckEnabled(dtcThuBNCTh, True)
        expCheck.SetMultiCheckEnabled(dtcThuChCTh, True)
        expCheck.SetMultiCheckEnabled(dtcThuDcCTh, True)

        cbxTuDongIn.SelectedIndex = 0

        ' Print templates with placeholders; {makcb} sits inside quotes because it is passed as
        ' text, while {mathuchi} is passed as a number.
        btnInPhieu.PhkSQLDefault = "EXEC spinthuchitdt @mathuchi = {mathuchi}"
        btnInHoaDon.PhkSQLDefault = "EXEC spinhoadon @mathuchi = {mathuchi}"
        btnInChiPhi.PhkSQLDefault = "EXEC spinchiphi @makcb = '{makcb}'"

        InitChildControls()

        ' Same test as in Shown: for a receipt, when the unpaid-cost loading setting is on, the
        ' window opens on the unpaid-costs page instead of the slip page.
        If (MaLoaiTc = MaLoaiTCs.PhieuThu AndAlso bMdNapCpChuaThuCsThuTien AndAlso _viewMode <> Views.XemCpChuaThu) Then
            rbbXemCpChuaThu.Checked = True
            mtvContent.SelectedPage = mtpChiPhi
        Else
            rbbLapPhieu.Checked = True
            mtvContent.SelectedPage = mtpPhieuThu
        End If

        spcContent.Panel1Collapsed = True

        SetPropertySameValue("BackColor", _GrActivedBkColor, dtcThuTienBN.DefaultCellStyle, dtcThuTienCh.DefaultCellStyle, dtcThuTienDC.DefaultCellStyle, _
                             dtcThuBNCTh.DefaultCellStyle, dtcThuChCTh.DefaultCellStyle, dtcThuDcCTh.DefaultCellStyle, dtcTienChi.DefaultCellStyle, dtcChiTien.DefaultCellStyle)
        SetPropertySameValue("SelectionBackColor", _GrActivedSelColor, dtcThuTienBN.DefaultCellStyle, dtcThuTienCh.DefaultCellStyle, dtcThuTienDC.DefaultCellStyle, _
                             dtcThuBNCTh.DefaultCellStyle, dtcThuChCTh.DefaultCellStyle, dtcThuDcCTh.DefaultCellStyle, dtcTienChi.DefaultCellStyle, dtcChiTien.DefaultCellStyle)

        txtPhong.CheckSourcePrimaryKey = False
        txtTienBangSo.ColDisplay.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ToolTip.SetToolTip(txtVoucher.ExPanel, "Nhập Voucher")
        ToolTip.SetToolTip(txtGiftCard.ExPanel, "Nhập Gift Card")
        ToolTip.SetToolTip(txtDungDiem.ExPanel, "Nhập số điểm")
        ToolTip.SetToolTip(txtPhieuTamThu.ExPanel, "Chọn phiếu tạm thu")

        Me.Width = 1200
        Me.Height = 720
        pnlNguonTien.Height = 127
        lblTienBangChu.Text = "(Không đồng)"

        _flgIgnore = False

        _tTm2Time = Date.Now
        WriteLineConsole(_tTm2Time.ToString() & ": Kết thúc hàm New - Time: " & CStr((_tTm2Time - _tTm1Time).TotalMilliseconds) & "ms")
    End Sub

    ''' <summary>
    ''' Casts the number to the enum, so calling it with the numeric value of MaLoaiTCs.PhieuThu
    ''' does the same as New(MaLoaiTCs.PhieuThu).
    ''' </summary>
    Public Sub New(iMaLoaiTc As Integer)
        Me.New(CType(iMaLoaiTc, MaLoaiTCs))
    End Sub

    Private Sub frmThuChi_Load(sender As Object, e As EventArgs) Handles Me.Load
        _tTm1Time = Date.Now
        WriteLineConsole(_tTm1Time.ToString() & ": Bắt đầu hàm Load")

        ' For this one facility code, the built-in header control is hidden and replaced by a new
        ' uc_HanhChinh with a 1-pixel silver line. Both are sent to the back one after the other,
        ' so the new control docks at the very top and the line sits just under it.
        If (sMaCoSoKCB = "38289") Then
            Dim cRpHeader As New Control() With {
                .Height = 1,
                .BackColor = Color.Silver,
                .Dock = DockStyle.Top
            }
            cRpHeader.Parent = Me
            cRpHeader.SendToBack()
            _ucHanhChinhRep = New uc_HanhChinh() With {
                .Dock = DockStyle.Top,
                .Parent = Me
            }
            _ucHanhChinhRep.SendToBack()

            uctHanhChinh.Visible = False
        End If

        _tTm2Time = Date.Now
        WriteLineConsole(_tTm2Time.ToString() & ": Kết thúc hàm Load - Time: " & CStr((_tTm2Time - _tTm1Time).TotalMilliseconds) & "ms")
    End Sub

    Private Sub frmThuChi_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' label hệ số
        lblHeSo.Text = "x " & FormatNumber(heSoQuyDoiTichDiem, -1, 0, False) & "đ"

        ' update label
        Refresh()

        _tTm1Time = Date.Now
        WriteLineConsole(_tTm1Time.ToString() & ": Bắt đầu hàm Shown")

        Dim s As String = ""

        ' Settings must be loaded before the saved values below are read.
        LoadConfigs()

        _colBak = New GridColsBack(dtgChiTiet, GridColsBack.ColBackOptions.Read_Save_Backup_Save) With {
            .CfgSection = "GridColsBack_frmThuChi_dtgChiTiet"
        }
        ' The current column layout is backed up before the saved layout is read over it.
        _colBak.BackupColumns()
        _colBak.ReadColumns()

        _colBakDs = New GridColsBack(dtgDsPhieu, GridColsBack.ColBackOptions.Read_Save_Backup_Save) With {
            .CfgSection = "GridColsBack_frmThuChi_dtgDsPhieu"
        }
        _colBakDs.BackupColumns()
        _colBakDs.ReadColumns()

        ' The key is the field's own name; an empty value falls back to the number of TongChiPhi.
        ' TryParse accepts names and numbers alike: "abc" fails and resets to TongChiPhi, while
        ' "99" parses to an undefined value and so falls through to the TongChiPhi menu item
        ' below.
        s = mIni_.ReadString(GetMemberName(Function() _chonTongChiPhi), "", Name)
        If s.IsNullOrEmpty() Then s = IntVal(ChonTongChiPhis.TongChiPhi)
        If Not [Enum].TryParse(Of ChonTongChiPhis)(s, _chonTongChiPhi) Then _chonTongChiPhi = ChonTongChiPhis.TongChiPhi

        If (_chonTongChiPhi = ChonTongChiPhis.TongSauTru) Then
            ' PerformClick runs the menu handler, so the chosen total mode is applied the same way
            ' as a click by the user.
            mnuChonTongSauTru.PerformClick()
        Else
            mnuChonTongChiPhi.PerformClick()
        End If

        ' The previous _flgIgnore value is kept, so that checking the radio button does not fire
        ' its own reload. The flag is lowered again only if this block raised it, and
        ' InitInterface loads the cost data in its place.
        If (MaLoaiTc = MaLoaiTCs.PhieuThu AndAlso bMdNapCpChuaThuCsThuTien AndAlso _viewMode <> Views.XemCpChuaThu) Then
            ' nạp dữ liệu phần chi phí sẽ thực hiện trong lệnh này
            Dim bLid = _flgIgnore
            If Not bLid Then _flgIgnore = True
            rbbXemCpChuaThu.Checked = True
            _viewMode = Views.XemCpChuaThu
            InitInterface()
            If Not bLid Then _flgIgnore = False

            Refresh()
        End If

        txtTenNhanVien.Text = sTenDangNhap_

        ' With no patient loaded yet, the window opens on the patient held in sMakcbLink.
        If (MaKCB.IsNullOrEmpty()) Then
            NapBenhNhan(sMakcbLink)
        End If

        InitInterface()

        uctHanhChinh.SetFocus()

        _tTm2Time = Date.Now
        WriteLineConsole(_tTm2Time.ToString() & ": Kết thúc hàm Shown - Time: " & CStr((_tTm2Time - _tTm1Time).TotalMilliseconds) & "ms")

        _tTm2Time = Date.Now
        WriteLineConsole(_tTm2Time.ToString() & ": Khởi động xong cửa sổ thu tiền - Time: " & CStr((_tTm2Time - _tStTime).TotalMilliseconds) & "ms")
        WriteLineConsole("==========================****==========================")

        ' From here on Activated may reload data.
        _flgShown = True

        Me.AutoScroll = True

        ' The handlers are called directly with Nothing arguments so the panels are laid out once
        ' for the final form size. InitInterface then runs again with that layout in place.
        pnlChiTiet_SizeChanged(Nothing, Nothing)
        pnlTien_LocationChanged(Nothing, Nothing)

        InitInterface()
    End Sub

    Private Sub frmThuChi_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Does nothing before Shown has finished, or while _flgIgnoreActive is set.
        If Not _flgShown OrElse _flgIgnoreActive Then Exit Sub

        Refresh()

        ' Deactivate hides the money-source window by setting its opacity to 0 while it stays
        ' Visible. Here it is shown again, but only in slip-creation and slip-view modes.
        If (IsMdiChild AndAlso Not _frmNguonTien Is Nothing AndAlso _frmNguonTien.Visible AndAlso _frmNguonTien.Opacity <> 1.0) Then
            If (_viewMode = Views.LapPhieu OrElse _viewMode = Views.XemPhieu) Then
                _frmNguonTien.Opacity = 1.0
            End If
        End If

        ' In view mode a change of linked patient reloads the whole patient. Otherwise the current
        ' slip's patient status is fetched again and the interface is refreshed, and any load
        ' error is shown.
        If (IsViewMode AndAlso MaKCB <> sMakcbLink) Then
            NapBenhNhan(sMakcbLink)
        Else
            Dim sLoi As String = ""
            DoGetData(MaKCB, MaThuChi, Datas.TrangThaiBN, True, sLoi)
            If (Not sLoi.IsNullOrEmpty) Then ErrorMessage(sLoi, "", True, True)

            InitInterface()
        End If
    End Sub

    Private Sub frmThuChi_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        If (IsMdiChild AndAlso Not _frmNguonTien Is Nothing AndAlso _frmNguonTien.Visible AndAlso _frmNguonTien.Opacity <> 0.0) Then _frmNguonTien.Opacity = 0.0
    End Sub

    Private Sub frmThuChi_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only editing mode asks for confirmation, and No is the default button. Any answer other
        ' than Yes cancels the close; otherwise the grid layouts and settings are saved.
        If (Not IsViewMode AndAlso MsgBox("Phiếu " & DisplayedText(MaLoaiTc) & " hiện tại chưa được lưu lại." & _
                                          vbCrLf & "Bạn có chắc chắn muốn hủy bỏ chỉnh sửa và thoát cửa sổ?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                          MessageBoxDefaultButton.Button2, Nothing, 30) <> Windows.Forms.DialogResult.Yes) Then
            e.Cancel = True
        Else
            _colBak.SaveColumns()
            _colBakDs.SaveColumns()
            SaveConfigs()
        End If
    End Sub


    Private Sub frmThuChi_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        If (_flgIgnore) Then Exit Sub
        AdjustInterface()
    End Sub

#End Region

    Private Sub btnThem_Click(sender As Object, e As EventArgs) Handles btnThem.Click
        ' With _flgKhongKtQuyen set, no check is made. An automated run with
        ' bKhongKtQuyenKhiTcTuDong set is also let through. In every other case both view and add
        ' rights on receipts are required, and the empty Then branch means "allowed".
        If (Not _flgKhongKtQuyen) Then
            If ((_flgTuDong AndAlso bKhongKtQuyenKhiTcTuDong) OrElse (Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.PhieuThu, QuyenCs, ChucNang.Xem) AndAlso _
                                                                     Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.PhieuThu, QuyenCs, ChucNang.Them))) Then
            Else
                Exit Sub
            End If
        End If

        Dim s As String = ""

        ' Under these two settings a new receipt first checks whether a paid patient still has
        ' refund money (tienchihu, where null counts as 0). Yes makes the refund payment slip
        ' automatically and carries on, No carries on, and Cancel stops.
        If (MaLoaiTc = MaLoaiTCs.PhieuThu AndAlso sdQtKhongChiHoanUng = 0 AndAlso thuSauTTCanhBaoChiHoanUng = 1) Then
            ReLoad(Datas.TrangThaiBN)
            If (StInfo.DaThanhToan) Then
                ReLoad(Datas.MacDinhTien)
                If (IsDBNull(_tbTienMacDinh.Rows(0)("tienchihu"), 0) <> 0) Then
                    Dim iRet = MsgBox("Bệnh nhân chưa chi hoàn ứng hoặc chi hoàn ứng chưa hết tiền." & vbCrLf & _
                                      "Bạn có muốn lập phiếu chi hoàn ứng cho bệnh nhân?" & vbCrLf & _
                                      "   + Có: Lập phiếu chi hoàn ứng rồi tiếp tục." & vbCrLf & _
                                      "   + Không: Không lập phiếu chi hoàn ứng và tiếp tục." & vbCrLf & _
                                      "   + Hủy bỏ: Hủy bỏ tác vụ.", Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, _
                                      MessageBoxDefaultButton.Button1, Nothing, 0)
                    If (iRet = Windows.Forms.DialogResult.Cancel) Then Exit Sub
                    If (iRet = Windows.Forms.DialogResult.Yes) Then TuDongChiHoanUng(MaKCB)
                End If
            End If
        End If

        If (MaLoaiTc = MaLoaiTCs.TamUng) Then
            ' Loads this patient's advance requests that have no slip yet (dataophieu = 0),
            ' ordered by ngaythang. Quotes in MaKCB are doubled so the value stays one SQL
            ' literal, and Nothing becomes empty.
            _tbDeNghiTamUng = DB.LayBangTheoTen(TbNames.denghitamung, s, "makcb = '" & If(MaKCB, "").Replace("'", "''") & "' AND dataophieu = 0",, True, , "ngaythang")

            If Not s.IsNullOrEmpty Then
                ' A load error jumps straight to the message, and no slip is made.
                s = "Lỗi khi nạp dữ liệu đề nghị tạm ứng: " & s : GoTo Xong
            End If
        End If

        ' When an open request exists, the slip is built from the first row of that ordered table
        ' instead of starting blank.
        If (MaLoaiTc = MaLoaiTCs.TamUng AndAlso _tbDeNghiTamUng.Rows.Count > 0) Then
            LapPhieuTuDeNghi(CInt(_tbDeNghiTamUng.Rows(0)("madenghitamung")), s)
        Else
            ' The first argument is True unless _flgKhongTlTien is set.
            ThemPhieu(Not _flgKhongTlTien, s)
        End If

Xong:
        ' Any "$$$$" marker is removed from the error text before it is shown.
        If Not s.IsNullOrEmpty() Then ErrorMessage(s.Replace("$$$$", ""))
    End Sub

    Private Sub btnSua_Click(sender As Object, e As EventArgs) Handles btnSua.Click
        If (Not _flgKhongKtQuyen) Then
            If ((_flgTuDong AndAlso bKhongKtQuyenKhiTcTuDong) OrElse (Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.PhieuThu, QuyenCs, ChucNang.Xem) AndAlso _
                                                                     Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.PhieuThu, QuyenCs, ChucNang.Sua))) Then
            Else
                Exit Sub
            End If

            ' Editing a slip made by another user needs an extra right; the slip's manv is
            ' compared with the current user, and a null manv counts as 0.
            If (iNguoiDungID_ <> IsDBNull(_rDortalorPhieu("manv"), 0) AndAlso Not Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.PhieuThu, Quyens.SuaPhThuChiNgKhacLap)) Then
                Exit Sub
            End If
        End If

        Dim s As String = ""

        ' SuaPhieu reports failure through s. Only when it succeeds is the money-source window
        ' switched to editing as well, and that call can also fill s.
        SuaPhieu(s)

        If Not s.IsNullOrEmpty() Then
        ElseIf Not _frmNguonTien Is Nothing Then
            _frmNguonTien.Sua(s)
        End If

        ' A result of exactly "$$$$" is shown to no one; any other non-empty text is reported.
        If (Not s.IsNullOrEmpty AndAlso s <> "$$$$") Then ErrorMessage(s)
    End Sub


End Class

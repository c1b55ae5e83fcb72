' Drives a dialog for picking treatment-sheet entries within a date range: examination progress
' entries in QuariMex mode, test results in CLS mode, and order sheets with their cost lines
' otherwise. The constructor stores the mode and record keys and reshapes the form. Load then
' restores checkbox defaults, grid layouts and saved choices. Only after that does it clear
' bDangNap_, which is what lets the event handlers start acting. Entering a row in dgvDS filters
' the detail table oDtCT_ to that row's mathanhtoan, and the tick column records the pick order in
' stt.
Imports LrSystemCore
Imports LrSystemCore.KieuChonPhieuDieuTri
Imports LrHelperCore

Partial Public Class frmPhieuDieuTriChon
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so the Handles clause of chkThietLap_CheckedChanged can bind to these
    ''' boxes.
    ''' </summary>
    Private WithEvents chkTatCaQuariMex As LrSystemCore.LrCheckBox
    Private WithEvents chkYLenhPhongKham As LrSystemCore.LrCheckBox
    Private WithEvents chkChiSoXNDonVi As LrSystemCore.LrCheckBox
    Private WithEvents chkTienLuongYL As LrSystemCore.LrCheckBox
    Private WithEvents chkTienLuongDB As LrSystemCore.LrCheckBox
    Private WithEvents chkGopTheoKhoan As LrSystemCore.LrCheckBox
    Private WithEvents chkChonTatCa As LrSystemCore.LrCheckBox
    Private WithEvents chkLayThoiGianLam As LrSystemCore.LrCheckBox

#Region "1. KHAI BÁO"

    ''' <summary>
    ''' Starts True and stays True until Load finishes, and is set True again around programmatic
    ''' checkbox changes; every handler in this form exits while it is set.
    ''' </summary>
    Private bDangNap_ As Boolean = True
    Private bChen_ As Boolean = False
    Private iKieuChon_ As KieuChonPhieuDieuTri = 0
    Private sMaKcb_ As String = ""
    Private sNoiDung_ As String = ""
    Private sChamSoc_ As String = ""
    ''' <summary>
    ''' Registry section under which Load reads the DM list settings.
    ''' </summary>
    Private Section As String = "PhieuDieuTri"
    Private sDMTanDuoc_ As String = ""
    Private sDMThuocThang_ As String = ""
    Private sDMChePham_ As String = ""
    Private sDMThuThuat_ As String = ""
    Private sDMDichVu_ As String = ""
    ''' <summary>
    ''' Each column spec starts with the bound field name followed by pipe-separated settings such
    ''' as H= header text, W= width and F= display format, with specs separated by semicolons. Only
    ''' the first of the three elements is filled. This array is used by dgvDS in QuariMex mode,
    ''' both at Load and when F12 edits the layout.
    ''' </summary>
    Private sDinhDangDB_() As String = {";chon|H=.|I=0|R|W=30|A=32;" _
                                        & "sophieu|H=Số phiếu|I=0|R|W=90|A=0;" _
                                        & "ngay|H=Ngày|I=0|F=dd/MM/yyyy HH:mm|R|W=110|A=64;" _
                                        & "quarimex|H=Diễn biến|I=0|R|W=FILL|A=0;" _
                                        & "stt|H=STT|I=1|W=40|A=64;", "", ""}
    ''' <summary>
    ''' List layout shared by dgvDS in every mode other than QuariMex.
    ''' </summary>
    Private sDinhDangYL_() As String = {";chon|H=.|I=0|W=31|A=32;" _
                                        & "sophieu|H=Số phiếu|I=0|R|W=90|A=32;" _
                                        & "ngay|H=Ngày|I=0|F=dd/MM/yyyy HH:mm|R|W=110|A=32;" _
                                        & "tennv|H=Bác sỹ điều trị|I=0|R|W=FILL|A=0;" _
                                        & "stt|H=STT|I=1|W=40|A=64;", "", ""}
    ''' <summary>
    ''' Detail layout for dgvCT in every mode except CLS.
    ''' </summary>
    Private sDinhDangCT_() As String = {";chon|H=C|I=0|W=28|A=32|T=Chọn;" _
                                        & "makk|H=Mã kho|I=0|R|W=60|A=32|T=Kho xuất;" _
                                        & "maview|H=Mã chi phí|I=0|R|W=100|A=0;" _
                                        & "tenhh|H=Tên chi phí|I=0|R|W=FILL|A=0;" _
                                        & "tendonvitinh|H=ĐVT|I=0|R|W=50|A=0|T=Đơn vị tính;" _
                                        & "soluong|H=SL|I=0|F=ML1|R|W=50|A=64|T=Số lượng;" _
                                        & "ghichu|H=Ghi chú|I=0|R|W=120|A=0;" _
                                        & "dongia|H=Đơn giá|I=0|F=ML0|R|W=90|A=64;" _
                                        & "tyle|H=TL|I=0|F=###|R|W=35|A=64|T=Tỷ lệ;" _
                                        & "thanhtien|H=Thành tiền|I=0|F=ML2|R|W=95|A=64;" _
                                        & "sophieulinh|H=Phiếu lĩnh|I=0|R|W=85|A=32;", "", ""}

    ''' <summary>
    ''' Detail layout for dgvCT in CLS mode, where rows are test indicators with their results.
    ''' </summary>
    Private sDinhDangCLS_() As String = {";chon|H=C|I=0|W=28|A=32|T=Chọn;" _
                                       & "macs|H=Mã chỉ số|I=0|R|W=80|A=0;" _
                                       & "tenchiso|H=Tên chỉ số|I=0|R|W=FILL|A=0;" _
                                       & "ketluan|H=Kết quả|I=0|R|W=200|A=0;" _
                                       & "dvt|H=ĐVT|I=0|R|W=60|A=0|T=Đơn vị tính;" _
                                       & "ghichu|H=Ghi chú|I=0|R|W=120|A=0;", "", ""}
    ''' <summary>
    ''' Layout for dgvTL, loaded in every mode.
    ''' </summary>
    Private sDinhDangTL_() As String = {";tieude|H=Tiêu đề|I=0|W=FILL|A=0;" _
                                        & "danhso|H=ĐS|I=0|W=30|A=32|T=Đánh số;" _
                                        & "noidauchitiet|H=Nối đầu|I=0|W=65|A=0|T=Nối đầu chi tiết;" _
                                        & "tachngaychitiet|H=Tách ngày|I=0|W=80|A=0|T=Tách ngày chi tiết;" _
                                        & "intieude|H=TĐ|I=0|W=30|A=32|T=In tiêu đề?;" _
                                        & "ghichuxuongdong|H=XD|I=0|W=30|A=32|T=Ghi chú xuống dòng?;" _
                                        & "khonginsoluong|H=SL|I=0|W=30|A=32|T=Không in số lượng?;" _
                                        & "sapxep|H=SX|I=1|W=30|A=64;", "", ""}
    <System.ComponentModel.Browsable(False)>
    Public ReadOnly Property Chen() As Boolean
        Get
            Return bChen_
        End Get
    End Property

    <System.ComponentModel.Browsable(False)>
    Public ReadOnly Property NoiDung() As String
        Get
            Return sNoiDung_
        End Get
    End Property
    <System.ComponentModel.Browsable(False)>
    Public ReadOnly Property ChamSoc() As String
        Get
            Return sChamSoc_
        End Get
    End Property
#End Region

#Region "2. PHÍM NÓNG * RIÊNG TỪNG FORM"

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' keyData includes Ctrl, Shift and Alt, so a modified F-key such as Alt+F4 matches no case
        ' and goes to base processing.
        Dim e As KeyEventArgs = New KeyEventArgs(CType(msg.WParam.ToInt32 Or CInt(ModifierKeys), Keys))
        ' keyData is compared whole, so each case matches only the exact key combination listed.
        Select Case keyData

            Case Keys.F3
                btnChen.PerformClick()
                Return True

            Case Keys.F4
                btnGhiDe.PerformClick()
                Return True

            Case Keys.F5
                btnTaiLai.PerformClick()
                Return True

            Case Keys.F11
                ' After the translation dialog returns OK, the form is retranslated and DatInMo is
                ' applied again, as at the end of Load.
                Using oDichThuat_ = New LrSystemCore.frmDichThuat(Me, "")
                    If oDichThuat_.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        LrSystemCore.CuaSo.Dich(Me, "")
                        DatInMo()
                    End If
                End Using
                Return True

            ' F12, with or without Ctrl, edits the layout of whichever grid has focus, picking the
            ' same spec array Load chose for the mode; "dgvc" is the column-name prefix, which is
            ' why the tick column is looked up as dgvcchon.
            Case Keys.F12, Keys.Control Or Keys.F12
                If ActiveControl Is dgvCT Then
                    ModHieuCom.CapNhatDinhDang(dgvCT, oDtCT_, String.Concat(Name, "_", dgvCT.Name), If(iKieuChon_ = KieuChonPhieuDieuTri.CLS, sDinhDangCLS_, sDinhDangCT_), 0UI, "dgvc", True)
                Else
                    ModHieuCom.CapNhatDinhDang(dgvDS, oDtPH_, String.Concat(Name, "_", dgvDS.Name), If(iKieuChon_ = KieuChonPhieuDieuTri.QuariMex, sDinhDangDB_, sDinhDangYL_), 0UI, "dgvc", True)
                End If
                Return True

            Case Keys.Escape
                btnThoat.PerformClick()
                Return True

        End Select

        ' Only unmodified keys reach the Enter and arrow handling, so combinations such as
        ' Shift+arrow keep their normal behaviour.
        If ModifierKeys = Keys.None Then
            ' Enter on a button falls through to base processing so the button still clicks; in
            ' the end-date box Enter loads the data, and in any other control it moves focus like
            ' Tab.
            If e.KeyCode = Keys.Return AndAlso Not TypeOf ActiveControl Is Button Then
                If ActiveControl Is txtDenNgay Then
                    NapDuLieu()
                ElseIf Not TypeOf ActiveControl Is Button Then
                    ProcessDialogKey(Keys.Tab)
                End If
                Return True
            End If

            ' In a TextBox, Right moves to the next control only when the caret sits at the end
            ' with nothing selected: for "abc" with the caret at 3 focus moves on, while at 1 the
            ' caret just steps to 2. A selection collapses to its end, and other controls always
            ' tab forward.
            If e.KeyCode = Keys.Right Then
                Dim oCtl_ As Object = ActiveControl
                ' The exact type is compared, so a class derived from TextBox takes the
                ' non-TextBox branch.
                If oCtl_.GetType Is GetType(TextBox) Then
                    If oCtl_.SelectionStart = oCtl_.Text.Length AndAlso oCtl_.SelectionLength = 0 Then
                        ProcessDialogKey(Keys.Tab)
                    ElseIf oCtl_.SelectionLength <> 0 Then
                        oCtl_.SelectionStart = oCtl_.SelectionStart + oCtl_.SelectionLength
                        oCtl_.SelectionLength = 0
                    Else
                        oCtl_.SelectionStart += 1
                    End If
                Else
                    ProcessDialogKey(Keys.Tab)
                End If
                Return True
            End If

            ' Mirrors the Right arrow: a caret at 0 moves focus backwards, and a selection
            ' collapses one place before its start, e.g. a selection starting at 4 leaves the
            ' caret at 3, never below 0.
            If e.KeyCode = Keys.Left Then
                Dim oCtl_ As Object = ActiveControl
                If oCtl_.GetType Is GetType(TextBox) Then
                    If oCtl_.SelectionStart = 0 AndAlso oCtl_.SelectionLength = 0 Then
                        ProcessDialogKey(Keys.Shift Or Keys.Tab)
                    ElseIf oCtl_.SelectionLength <> 0 Then
                        oCtl_.SelectionStart = Math.Max(0, oCtl_.SelectionStart - 1)
                        oCtl_.SelectionLength = 0
                    Else
                        oCtl_.SelectionStart = Math.Max(0, oCtl_.SelectionStart - 1)
                    End If
                Else
                    ProcessDialogKey(Keys.Shift Or Keys.Tab)
                End If
                Return True
            End If
        End If

        Return MyBase.ProcessCmdKey(msg, keyData)

    End Function

#End Region

#Region "3. FORM LOAD * KÍCH THƯỚC * CHUYỂN NGÔN NGỮ * DỮ LIỆU * NÚT BẤM"

    ''' <summary>
    ''' Takes the mode, the record keys and a reference date; it runs before Load, so the visibility
    ''' and size set here are in place when Load reads layouts.
    ''' </summary>
    Public Sub New(ByVal iKieuChon As KieuChonPhieuDieuTri, ByVal sMaKcb As String, ByVal iMaKhamBenh As Long, ByVal iMaDieuTri As Long, ByVal oNgay As Date)

        ' Thiết kế này được yêu cầu bởi Trình Thiết kế Windows Forms.
        InitializeComponent()

        iKieuChon_ = iKieuChon
        sMaKcb_ = sMaKcb
        iMaKhamBenh_ = iMaKhamBenh
        iMaDieuTri_ = iMaDieuTri
        oNgay_ = oNgay
        ' Appending the mode to Name gives each mode its own key for the grid layouts and for the
        ' saved service-type choice, both of which are built from Name.
        Name &= iKieuChon_
        Select Case iKieuChon_
            Case QuariMex
                ' QuariMex shows only the list, so the detail grid and service-type picker are
                ' hidden and the list fills the form.
                dgvCT.Visible = False
                ucLoaiDichVu.Visible = False
                pnDortalor.Dock = DockStyle.Fill
                ' With the detail grid hidden the form is shortened to this fixed height.
                Height = 462
                Text = "Lấy diễn biến khám bệnh"
            Case CLS
                Text = "Lấy kết quả cận lâm sàng"
        End Select

    End Sub

    Private Sub ui_phieudieutrichon_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' In the designer none of the data loading runs.
        If CheDoThietKe() Then Return
        Icon = PhienBan.IcoLogo(PhienBan.iDoiTac)
        ModChung.GetDefChecked(chkChiSoXNXuongDong, chkChiSoXNDonVi, chkChiSoSTXuongDong _
                               , chkInHamLuong, chkGopTheoKhoan, chkDonNgoaiVien, chkYLenhPhongKham _
                               , chkCLSNgoaiTru, chkTatCaQuariMex, chkTienLuongDB, chkLayThoiGianLam _
                               , chkTienLuongYL, chkChonTatCa)
        ModHieuCom.LayDinhDangLuoi(String.Concat(Name, "_", dgvTL.Name), sDinhDangTL_)

        ' Only QuariMex uses its own list layout; every other mode shares the order list layout.
        If iKieuChon_ = KieuChonPhieuDieuTri.QuariMex Then
            ModHieuCom.LayDinhDangLuoi(String.Concat(Name, "_", dgvDS.Name), sDinhDangDB_)
        Else
            ModHieuCom.LayDinhDangLuoi(String.Concat(Name, "_", dgvDS.Name), sDinhDangYL_)
            If iKieuChon_ = KieuChonPhieuDieuTri.CLS Then
                ModHieuCom.LayDinhDangLuoi(String.Concat(Name, "_", dgvCT.Name), sDinhDangCLS_)
                ' CLS detail rows are grouped first by makhoan, then by mahh.
                oGridGrouper.GroupOn = "makhoan,mahh"
            Else
                ModHieuCom.LayDinhDangLuoi(String.Concat(Name, "_", dgvCT.Name), sDinhDangCT_)
            End If

            sDMTanDuoc_ = ModRegedit.GetRegedit(Section, "DMTanDuoc", Nothing)
            sDMThuocThang_ = ModRegedit.GetRegedit(Section, "DMThuocThang", Nothing)
            sDMChePham_ = ModRegedit.GetRegedit(Section, "DMChePham", Nothing)
            sDMThuThuat_ = ModRegedit.GetRegedit(Section, "DMThuThuat", Nothing)
            sDMDichVu_ = ModRegedit.GetRegedit(Section, "DMDichVu", Nothing)

            Dim sLoi_ As String = ""
            ' Service types are fetched for a fixed list of type codes passed as one
            ' comma-separated parameter.
            Dim oDtLoaiDV_ = duLieuLamViec_.StoredToDatatable("spgetdmloaidichvu", sLoi_, "matldv", SqlDbType.NVarChar, "1,2,3,4,8,9,11,16,17")
            If oDtLoaiDV_ Is Nothing OrElse sLoi_ <> "" Then
                ThongBao.Hien(52453, sLoi_)
                ' Leaving here skips everything below, so bDangNap_ stays True and DatSuKien is
                ' never called.
                Exit Sub
            End If

            ucLoaiDichVu.LrBangNguon("chon", "maloaidichvu", "tenloaidichvu", "", "stt", -1) = oDtLoaiDV_
            ' Restores the comma-separated selection previously saved under this form's
            ' mode-specific name.
            ucLoaiDichVu.LrChonGiaTri(False, ",", False, True) = mIni_.ReadString(ucLoaiDichVu.Name, "", Me.Name, Nothing)

        End If

        ' An unset Date equals Date.MinValue, so a missing reference date falls back to the
        ' current date. Either way the range covers that whole day, from 00:00 to 23:59.
        If oNgay_ <> Nothing AndAlso IsDate(oNgay_) Then
            txtTuNgay.Text = oNgay_.ToString("dd/MM/yyyy 00:00")
            txtDenNgay.Text = oNgay_.ToString("dd/MM/yyyy 23:59")
        Else
            txtTuNgay.Text = ModLinhHel.Now(Nothing).ToString("dd/MM/yyyy 00:00")
            txtDenNgay.Text = ModLinhHel.Now(Nothing).ToString("dd/MM/yyyy 23:59")
        End If
        ActiveControl = txtTuNgay

        NapThietLap()

        ' Cleared only after the defaults are applied, so the CheckedChanged events raised while
        ' restoring them do not write those values back.
        bDangNap_ = False
        CuaSo.Dich(Me, "")
        DatSuKien()
        DatInMo()
        NutBam("113")

    End Sub

    ''' <summary>
    ''' Saves each setting checkbox as soon as the user changes it, and keeps chkTienLuongDB and
    ''' chkTienLuongYL from being ticked together.
    ''' </summary>
    Private Sub chkThietLap_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkChiSoXNXuongDong.CheckedChanged, chkChiSoSTXuongDong.CheckedChanged, chkInHamLuong.CheckedChanged _
                    , chkDonNgoaiVien.CheckedChanged, chkCLSNgoaiTru.CheckedChanged _
                    , chkTatCaQuariMex.CheckedChanged, chkYLenhPhongKham.CheckedChanged, chkChiSoXNDonVi.CheckedChanged _
                    , chkTienLuongYL.CheckedChanged, chkTienLuongDB.CheckedChanged, chkGopTheoKhoan.CheckedChanged _
                    , chkChonTatCa.CheckedChanged, chkLayThoiGianLam.CheckedChanged
        If bDangNap_ _
        Then Exit Sub

        ModChung.SetDefChecked(sender, "")

        ' Raising the flag stops the forced uncheck below from re-entering this handler. For that
        ' reason the unchecked partner's state is saved explicitly here.
        bDangNap_ = True
        If sender Is chkTienLuongDB Then
            If chkTienLuongDB.Checked _
                AndAlso chkTienLuongYL.Checked Then
                chkTienLuongYL.Checked = False
                ModChung.SetDefChecked(chkTienLuongYL, "")
            End If
        ElseIf sender Is chkTienLuongYL Then
            If chkTienLuongDB.Checked _
                AndAlso chkTienLuongYL.Checked Then
                chkTienLuongDB.Checked = False
                ModChung.SetDefChecked(chkTienLuongDB, "")
            End If
        End If
        bDangNap_ = False

    End Sub

    Private Sub chkTatCa_CheckedChanged(sender As Object, e As EventArgs) Handles chkTatCa.CheckedChanged
        If bDangNap_ _
        Then Exit Sub

        ' stt becomes the row position times chkTatCa.CheckedNumber: for three rows and a
        ' CheckedNumber of n this gives 0, n and 2n.
        Dim iDem = 0
        For Each oDrPH_ As DataRow In oDtPH_.Rows
            oDrPH_("chon") = chkTatCa.Checked
            oDrPH_("stt") = iDem * chkTatCa.CheckedNumber
            iDem += 1
        Next

    End Sub

    Private Sub dgvDS_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgvDS.CellPainting
        ' Comparing against the width cached in Tag makes the header checkbox move only when the
        ' row-header width changes, not on every paint.
        If (e.RowIndex <= sender.RowCount AndAlso e.ColumnIndex = -1) _
        AndAlso dgvDS.RowHeadersWidth <> chkTatCa.Tag Then
            chkTatCa.Tag = dgvDS.RowHeadersWidth

            chkTatCa.BringToFront()
            chkTatCa.Visible = True
            Dim oR_ = dgvDS.GetCellDisplayRectangle(0, -1, False)
            ' Centres the box over the top-left header cell: for a cell at x 0 and 40 wide, a
            ' 14-wide box is placed 13 pixels in.
            chkTatCa.Location = New Point(dgvDS.Location.X + oR_.Location.X + (oR_.Width - chkTatCa.Width) / 2, dgvDS.Location.Y + oR_.Location.Y + (oR_.Height - chkTatCa.Height) / 2)
        End If
    End Sub

    ''' <summary>
    ''' Handles both single and double clicks on a cell's content, and reacts only to the tick
    ''' column.
    ''' </summary>
    Private Sub dgvDS_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDS.CellContentDoubleClick, dgvDS.CellContentClick
        If bDangNap_ Then Exit Sub

        If e.RowIndex >= 0 AndAlso dgvDS.Columns.Contains("dgvcchon") _
        AndAlso e.ColumnIndex = dgvDS.Columns("dgvcchon").Index Then
            Dim oDr_ As DataRow = DirectCast(dgvDS.CurrentRow.DataBoundItem, DataRowView).Row
            oDr_("chon") = Not oDr_("chon")
            If Not oDr_("chon") Then
                oDr_("stt") = 0
            Else
                ' Unticked rows are reset to 0, so the new pick always follows the highest order
                ' so far: with existing stt values 0, 1 and 3 the new row gets 4.
                oDr_("stt") = oDtPH_.Compute("MAX(stt) + 1", "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the detail grid in step with the list row the user moves to.
    ''' </summary>
    Private Sub dgvDS_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDS.RowEnter

        ' QuariMex mode hides the detail grid, so nothing is filtered there.
        If (bDangNap_ OrElse iKieuChon_ = KieuChonPhieuDieuTri.QuariMex) _
        OrElse dgvDS.Rows.Item(e.RowIndex) Is Nothing _
        OrElse dgvDS.Rows(e.RowIndex).DataBoundItem Is Nothing Then Exit Sub

        Dim oDrPH_ As DataRow = DirectCast(dgvDS.Rows.Item(e.RowIndex).DataBoundItem, DataRowView).Row

        ' The detail view is narrowed to lines whose mathanhtoan equals the entered list row's
        ' value.
        oDtCT_.DefaultView.RowFilter = "mathanhtoan = " & oDrPH_("mathanhtoan").ToString
        ' The grouper is bound on the first row entry only; later entries just change the filter
        ' on the same table.
        If oGridGrouper.GroupingSource IsNot oDtCT_ Then oGridGrouper.DataSource = oDtCT_

    End Sub

#End Region

End Class

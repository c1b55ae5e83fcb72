' Sums the voucher rows in the list into on-screen totals and handles the form's setup, loading,
' closing and grid events. CongTien adds up each amount column over the content rows of
' SrcDsPhieu, formats the sums into the total boxes, then lets HienTienThu and HienTienNopQuy
' overwrite txtThuKhac and txtNopQuy according to the chosen views, and finally puts an
' amount-in-words tooltip on each box. _flgIgnore holds back size and selection handlers while the
' constructor builds the layout. _maKhoaCa tracks the selected row of dtgDsCaDaKhoa so the voucher
' list reloads only when that choice changes. _dicRowVsSignImg keeps each row's sign image between
' repaints.
Imports LrComponents
Imports LrQuyen
Imports LrSystemCore.ModPrirenorSys
Imports LrSystemCore.ModHopChatSys
Imports KhoaSo
Imports LrHelperCore.ModSoldarenHel
Imports LrSystemCore.ModDongBoLuoi
Imports LrSystemCore.ModMsgBox
Imports LrSystemCore.ModPrirenorCom
Imports LrSystemCore.Soldaren_ModPhanQuyen
Imports LrSystemCore.ModJalnolioSys
Imports LrSystemCore.ModThietLap
Imports LrSystemCore.ModConnectData
Imports LrSystemCore.ModSystem
Imports LrHelperCore.ModPrirenorHel
Imports LrQuyenCore
Imports LrSystemCore
Imports LrHelperCore
Imports LrHelperCore.ModWKySo
Imports LrHelpersKySo
Imports LrHelperCore.ThuChiKhacHelper
Partial Public Class frmTongHopThuChiKhac
    Inherits System.Windows.Forms.Form

#Region " Fields "

    ''' <summary>
    ''' Set True for the whole constructor so SizeChanged and dtgDsCaDaKhoa_SelectionChanged return
    ''' at once while controls are being created; New clears it as its last step.
    ''' </summary>
    Protected _flgIgnore As Boolean = False

    ''' <summary>
    ''' makhoaca of the row selected in dtgDsCaDaKhoa, or Integer.MinValue when none is selected;
    ''' dtgDsCaDaKhoa_SelectionChanged compares against it to decide whether to reload.
    ''' </summary>
    Protected _maKhoaCa As Integer = Integer.MinValue

    ''' <summary>
    ''' _viewTienThu picks which sum HienTienThu writes into txtThuKhac; _viewNopQuy picks which
    ''' HienTienNopQuy writes into txtNopQuy and also decides whether CongTien replaces _tienNopQuy.
    ''' </summary>
    Protected _viewTienThu As LoaiTienThus = LoaiTienThus.TienThu
    Protected _viewNopQuy As LoaiTienNopQuys = LoaiTienNopQuys.TienNopQuy

    ''' <summary>
    ''' Filled lazily in dtgDsCaDaKhoa_CellPainting, so KySoBitmap runs once per row rather than on
    ''' every repaint.
    ''' </summary>
    Protected Friend _dicRowVsSignImg As New Dictionary(Of DataRow, Image)

#End Region
    'Cộng tiền
    Protected _tienThu As Decimal = 0
    Protected _tienThuTM As Decimal = 0
    Protected _tienThuKTM As Decimal = 0
    Protected _thuNhaThuoc As Decimal = 0
    Protected _thuKhac As Decimal = 0
    Protected _chiKhac As Decimal = 0
    Protected _thuBanHang As Decimal = 0
    Protected _chiNhaThuoc As Decimal = 0
    Protected _tamThuNhaThuoc As Decimal = 0

    ''' <summary>
    ''' Unlike the other sums, CongTien does not reset _tienNopQuy to 0, so with no SrcDsPhieu it
    ''' keeps its previous value unless the DoanhThu rule below replaces it.
    ''' </summary>
    Protected _tienNopQuy As Decimal = 0
    Protected _tienDoanhThu As Decimal = 0
    ''' <summary>
    ''' Resets the sums, adds each column over the content rows, derives the revenue total, writes
    ''' the boxes and refreshes their tooltips; with an empty list every column sum is 0.
    ''' </summary>
    Protected Overridable Sub CongTien()
        _tienThu = 0
        _tienThuKTM = 0
        _tienThuTM = 0
        _thuNhaThuoc = 0
        _thuKhac = 0
        _chiKhac = 0
        _thuBanHang = 0
        _chiNhaThuoc = 0
        _tamThuNhaThuoc = 0
        If SrcDsPhieu IsNot Nothing Then
            ' Rows for which grgDsPhieu.IsContentRow is False are left out, so only voucher rows
            ' are summed.
            Dim arr As DataRow() = SrcDsPhieu.AsEnumerable().Where(AddressOf IsNotGroupHeader).ToArray()
            ' Each sum goes through GetTien, so a column the table lacks or a DBNull cell adds 0
            ' instead of failing.
            _tienThu = arr.Sum(AddressOf GetTienThu)
            _thuNhaThuoc = arr.Sum(AddressOf GetTienThuNhaThuoc)
            _thuKhac = arr.Sum(AddressOf GetTienThuKhac)
            _tienThuTM = arr.Sum(AddressOf GetThuTm)
            _tienThuKTM = arr.Sum(AddressOf GetThuKtm)
            _chiKhac = arr.Sum(AddressOf GetTienChiKhac)
            _thuBanHang = arr.Sum(AddressOf GetTienThuBanHang)
            _chiNhaThuoc = arr.Sum(AddressOf GetTienChiNhaThuoc)
            _tamThuNhaThuoc = arr.Sum(AddressOf GetTienTamThu)
            _tienNopQuy = arr.Sum(AddressOf GetTienNopQuy)
        End If
        ' Example: thuNhaThuoc 100, thuKhac 50, chiKhac 30, thuBanHang 20, chiNhaThuoc 10, tamThu
        ' 5 gives 100 + 50 - 30 + 20 - 10 + 5 = 135.
        _tienDoanhThu = _thuNhaThuoc + _thuKhac - _chiKhac + _thuBanHang - _chiNhaThuoc + _tamThuNhaThuoc
        ' When sdQtKhongChiHoanUng is 0 or the DoanhThu view is active, the tiennopquy column sum
        ' is dropped and _tienNopQuy takes the same formula, so in the example above it also
        ' becomes 135.
        If sdQtKhongChiHoanUng = 0 OrElse _viewNopQuy = LoaiTienNopQuys.DoanhThu Then _tienNopQuy = _thuNhaThuoc + _thuKhac - _chiKhac + _thuBanHang - _chiNhaThuoc + _tamThuNhaThuoc

        ' Each sum is rounded to iDinhDangTienThu places; Math.Max keeps the digit count at 0 or
        ' above when that setting is negative, and the last argument is True only when
        ' iAnSo0VoNghiaTienTrenCacCs is 0.
        txtThuNhaThuoc.Text = ModJalnolioSys.FormatNumber(ModPrirenorSys.Round(_thuNhaThuoc, iDinhDangTienThu), Math.Max(0, iDinhDangTienThu), 0, iAnSo0VoNghiaTienTrenCacCs = 0)
        txtThuKhac.Text = ModJalnolioSys.FormatNumber(ModPrirenorSys.Round(_thuKhac, iDinhDangTienThu), Math.Max(0, iDinhDangTienThu), 0, iAnSo0VoNghiaTienTrenCacCs = 0)
        txtChiKhac.Text = ModJalnolioSys.FormatNumber(ModPrirenorSys.Round(_chiKhac, iDinhDangTienThu), Math.Max(0, iDinhDangTienThu), 0, iAnSo0VoNghiaTienTrenCacCs = 0)
        txtThuBanHang.Text = ModJalnolioSys.FormatNumber(ModPrirenorSys.Round(_thuBanHang, iDinhDangTienThu), Math.Max(0, iDinhDangTienThu), 0, iAnSo0VoNghiaTienTrenCacCs = 0)
        txtChiNhaThuoc.Text = ModJalnolioSys.FormatNumber(ModPrirenorSys.Round(_chiNhaThuoc, iDinhDangTienThu), Math.Max(0, iDinhDangTienThu), 0, iAnSo0VoNghiaTienTrenCacCs = 0)
        txtTamThuNhaThuoc.Text = ModJalnolioSys.FormatNumber(ModPrirenorSys.Round(_tamThuNhaThuoc, iDinhDangTienThu), Math.Max(0, iDinhDangTienThu), 0, iAnSo0VoNghiaTienTrenCacCs = 0)
        ' Must run after the box assignments above, because HienTienThu overwrites txtThuKhac and
        ' HienTienNopQuy fills txtNopQuy, each always passing True as the last argument.
        HienTienThu()
        HienTienNopQuy()

        ' Tooltips are set only after every text is final, so the words read out match the figures
        ' shown in each TextBox under fpnSoTien.
        Dim lstC As Control() = ModPrirenorSys.GetAllChild(fpnSoTien, GetType(TextBox))
        lstC.Cast(Of TextBox)().ToList().ForEach(AddressOf ShowAmountInWords)
    End Sub
    ''' <summary>
    ''' An unlisted _viewTienThu value leaves txtThuKhac as CongTien wrote it; the tooltip is then
    ''' read from whatever text the box holds.
    ''' </summary>
    Protected Overridable Sub HienTienThu()
        Select Case _viewTienThu
            Case LoaiTienThus.TienThu
                txtThuKhac.Text = ModJalnolioSys.FormatNumber(ModPrirenorSys.Round(_thuKhac, iDinhDangTienThu), Math.Max(0, iDinhDangTienThu), 0, True)
            Case LoaiTienThus.TienThuTM
                txtThuKhac.Text = ModJalnolioSys.FormatNumber(ModPrirenorSys.Round(_tienThuTM, iDinhDangTienThu), Math.Max(0, iDinhDangTienThu), 0, True)
            Case LoaiTienThus.TienThuKTM
                txtThuKhac.Text = ModJalnolioSys.FormatNumber(ModPrirenorSys.Round(_tienThuKTM, iDinhDangTienThu), Math.Max(0, iDinhDangTienThu), 0, True)
        End Select
        ToolTip.SetToolTip(txtThuKhac, LrSystemCore.ModDocSo.DocSo(txtThuKhac.Text, True))
    End Sub
    ''' <summary>
    ''' Writes either the fund-deposit sum or the revenue total; this method sets no tooltip of its
    ''' own.
    ''' </summary>
    Protected Overridable Sub HienTienNopQuy()
        Select Case _viewNopQuy
            Case LoaiTienNopQuys.TienNopQuy
                txtNopQuy.Text = ModJalnolioSys.FormatNumber(ModPrirenorSys.Round(_tienNopQuy, iDinhDangTienThu), Math.Max(0, iDinhDangTienThu), 0, True)
            Case LoaiTienNopQuys.DoanhThu
                txtNopQuy.Text = ModJalnolioSys.FormatNumber(ModPrirenorSys.Round(_tienDoanhThu, iDinhDangTienThu), Math.Max(0, iDinhDangTienThu), 0, True)
        End Select
    End Sub

    ''' <summary>False for the group rows the grouper adds to the list.</summary>
    Private Function IsNotGroupHeader(ByVal r As DataRow) As Boolean
        Return grgDsPhieu.IsContentRow(r)
    End Function
    ''' <summary>True for a voucher whose "chon" box is not ticked.</summary>
    Private Shared Function IsRowUnselected(ByVal r As DataRow) As Boolean
        ' A DBNull "chon" cell counts as unselected, so btnKhoaCa_Click skips such rows.
        Return r.IsNull("chon") OrElse Not CBool(r("chon"))
    End Function
    ''' <summary>The amount in column col of the voucher row; an absent or empty cell counts 0.</summary>
    Private Shared Function GetTien(ByVal r As DataRow, ByVal col As String) As Decimal
        ' CDec converts the cell value to Decimal, so a cell holding a value that isn't numeric
        ' raises an exception here.
        Return If(r.Table.Columns.Contains(col) AndAlso Not r.IsNull(col), CDec(r(col)), 0D)
    End Function
    Private Shared Function GetTienThu(ByVal r As DataRow) As Decimal
        Return GetTien(r, "tienthu")
    End Function
    Private Shared Function GetTienThuNhaThuoc(ByVal r As DataRow) As Decimal
        Return GetTien(r, "tienthunhathuoc")
    End Function
    Private Shared Function GetTienThuKhac(ByVal r As DataRow) As Decimal
        Return GetTien(r, "tienthukhac")
    End Function
    Private Shared Function GetThuTm(ByVal r As DataRow) As Decimal
        Return GetTien(r, "thutm")
    End Function
    Private Shared Function GetThuKtm(ByVal r As DataRow) As Decimal
        Return GetTien(r, "thuktm")
    End Function
    Private Shared Function GetTienChiKhac(ByVal r As DataRow) As Decimal
        Return GetTien(r, "tienchikhac")
    End Function
    Private Shared Function GetTienThuBanHang(ByVal r As DataRow) As Decimal
        Return GetTien(r, "tienthubanhang")
    End Function
    Private Shared Function GetTienChiNhaThuoc(ByVal r As DataRow) As Decimal
        Return GetTien(r, "tienchinhathuoc")
    End Function
    Private Shared Function GetTienTamThu(ByVal r As DataRow) As Decimal
        Return GetTien(r, "tientamthu")
    End Function
    Private Shared Function GetTienNopQuy(ByVal r As DataRow) As Decimal
        Return GetTien(r, "tiennopquy")
    End Function
    ''' <summary>The amount of a total box, read out in words, as its tooltip.</summary>
    Private Sub ShowAmountInWords(ByVal txt As TextBox)
        ToolTip.SetToolTip(txt, LrSystemCore.ModDocSo.DocSo(txt.Text, True))
    End Sub

    ' ------------------
    ' | Form Lifecycle |
    ' ------------------
#Region " Form Lifecycle "

    ''' <summary>
    ''' Initialize Form
    ''' </summary>
    Public Sub New()

        ' Tắt đi event Index Change trước
        _flgIgnore = True

        ' Nạp thông tin khai báo GUI (Dành cho Designer).
        InitializeComponent()

        ' Sets up text boxes and pairs the two grids before their borders and selection mode are
        ' changed below.
        ModPrirenorCom.DongBoTextBox(Me)
        ModDongBoLuoi.DongBoLuoi(dtgDsPhieu, dtgDsCaDaKhoa)
        clsUltPrirenor.SuaLoiDongBoLuoi(dtgDsPhieu, dtgDsCaDaKhoa)
        With dtgDsPhieu
            .BorderStyle = BorderStyle.None
            .MultiSelect = True  'chon nhieu dong
        End With
        With dtgDsCaDaKhoa
            .BorderStyle = BorderStyle.None
        End With

        'set kích thước
        spContent.SplitterDistance = 330
        ' Depends on the SplitterDistance set just before: the search panel fills Panel1 apart
        ' from the width taken by fpnLoaiPhieu.
        pnlTimPhieu.Width = spContent.Panel1.Width - fpnLoaiPhieu.Width
        mtsQuyen.ExtendedColumnHeaderText = "Ký hiệu"

        ' Clears the total boxes so no figures show before the first CongTien.
        WipeText(txtThuKhac, txtChiKhac, txtThuNhaThuoc, txtNopQuy)
        AutoScrollMargin = New Size(750, 450)

        expCheck.SetMultiCheckEnabled(dtcChon, True, True)

        'Render lại các border
        Dim lblDsBorderLeft = New Control With {.Width = 1, .BackColor = Color.Silver, .Dock = DockStyle.Left}
        ' One-pixel silver controls docked to a grid's left and right edges draw its side borders;
        ' the right-hand ones are kept in fields, the left-hand ones are not.
        lblDsBorderLeft.Parent = dtgDsPhieu
        _lblDsBorderRight = New Control With {.Width = 1, .BackColor = Color.Silver, .Dock = DockStyle.Right}
        _lblDsBorderRight.Parent = dtgDsPhieu

        lblDsBorderLeft = New Control With {.Width = 1, .BackColor = Color.Silver, .Dock = DockStyle.Left}
        lblDsBorderLeft.Parent = dtgDsCaDaKhoa
        _lblDsBorderRightKh = New Control With {.Width = 1, .BackColor = Color.Silver, .Dock = DockStyle.Right}
        _lblDsBorderRightKh.Parent = dtgDsCaDaKhoa

        'Right Border
        Dim lblRightBorder = New Control With {.Width = 1, .BackColor = Color.Silver, .Dock = DockStyle.Right}
        ' The same one-pixel controls draw the right and bottom edges of the two tab pages.
        lblRightBorder.Parent = mtpTongHopTC
        'Bottom Border
        Dim lblBottomBorder = New Control With {.Height = 1, .BackColor = Color.Silver, .Dock = DockStyle.Bottom}
        lblBottomBorder.Parent = mtpTongHopTC
        lblBottomBorder = New Control With {.Height = 1, .BackColor = Color.Silver, .Dock = DockStyle.Bottom}
        lblBottomBorder.Parent = mtpDanhSachKhoaCa

        ' The first page is selected while _flgIgnore is still True, so any events this causes are
        ' ignored.
        If Not mtvView.SelectedPage Is mtpTongHopTC Then mtvView.SelectedPage = mtpTongHopTC

        ' Cho phép nhận sự kiện.
        _flgIgnore = False
    End Sub
#End Region

    Private Sub frmTongHopThuChiKhac_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub frmTongHopThuChiKhac_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Skips all loading when the form is opened in the designer.
        If ChkDesignMode() Then Exit Sub
        ' Paint first, then the saved views, then the data of the pickers' range.
        Refresh()
        LoadConfigs()
        ' The date range is captured only after LoadConfigs, so it reflects any values restored to
        ' the pickers.
        _oTuNgay = uctTuNgay.Value
        _oDenNgay = uctDenNgay.Value
        ReLoad(Datas.TatCa)
    End Sub

    ''' <summary>
    ''' Đóng Form: Lưu cấu hình.
    ''' </summary>
    Private Sub frmTongHopThuChiKhac_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Settings are saved only when no earlier handler has cancelled the close.
        If Not e.Cancel Then SaveConfigs()
    End Sub

    Private Sub frmTongHopThuChiKhac_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Skips layout changes raised while the constructor is still building controls.
        If _flgIgnore Then Exit Sub

        AdjustInterface()
    End Sub

    Private Sub btnThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThoat.Click
        Me.Close()
    End Sub

    Private Sub btnExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcel.Click
        XuatExcel(dtgDsPhieu, "TongHopThuChiKhac.xlsx", True, "Xuất Excel")
    End Sub

    Private Sub btnKhoaSo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKhoaSo.Click
        ' Admins get the combined flag set, others only ThuChiKhac; the second argument is
        ' ThuChiKhac only when Shift alone is held, since ModifierKeys is compared for equality,
        ' so Shift+Ctrl gives ThuChi.
        Dim frm = New frmKhoaSo(If(IsAdmin(), DsKhoaSos.Admin Or DsKhoaSos.ThuHo Or DsKhoaSos.ThuChi Or DsKhoaSos.ThuChiKhac Or DsKhoaSos.YLenh Or DsKhoaSos.VienPhi, DsKhoaSos.ThuChiKhac),
                                If(ModifierKeys = Keys.Shift, DsKhoaSos.ThuChiKhac, DsKhoaSos.ThuChi))
        DoShowDialogPopup(frm, sender, ShowPopupDirections.Bottom, 0, 0, False)
    End Sub
    Private Sub btnKhoaCa_Click(sender As Object, e As EventArgs) Handles btnKhoaCa.Click
        ' Locking when rbbTongHopTC is checked, otherwise the reverse action; this choice drives
        ' the permission check, the messages and whether a new row is created.
        Dim isLocking As Boolean = rbbTongHopTC.Checked

        ' View permission is needed on both QuyenCS and KhoaCaThuChiKhac, then add permission to
        ' lock or delete permission to unlock.
        If Not CheckQuyen(LoaiQuyen.KhoaSoThuChiKhac, QuyenCS, ChucNang.Xem, "", True, "", "", True) OrElse Not CheckQuyen(LoaiQuyen.KhoaSoThuChiKhac, Quyens.KhoaCaThuChiKhac, ChucNang.Xem, "", True, "", "", True) Then Exit Sub

        If Not CheckQuyen(LoaiQuyen.KhoaSoThuChiKhac, Quyens.KhoaCaThuChiKhac, If(isLocking, ChucNang.Them, ChucNang.Xoa), "", True, "", "", True) Then Exit Sub

        Dim strErr As String = ""
        Dim arrSelectedRows As DataRow() = SrcDsPhieu.AsEnumerable().Where(Function(r) Not IsRowUnselected(r)).ToArray()
        ' No ticked voucher: the message is set and control jumps straight to the single error
        ' exit.
        If arrSelectedRows.Count = 0 Then
            strErr = "Không có phiếu nào trên danh sách được chọn để " & If(isLocking, "khóa ca", "hủy khóa ca") & "."
            GoTo ThoatNhanh
        End If
        ' Answering No leaves strErr empty, so the handler ends without any message.
        If ModMsgBox.MsgBox("Bạn có chắc chắn muốn " & If(isLocking, "khóa ca", "hủy khóa ca") & " thu chi cho danh sách phiếu đang chọn (" & arrSelectedRows.Count & " phiếu)?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing, 0) = Windows.Forms.DialogResult.Yes Then
            Dim frmKhoaCa As frmKhoaCaThuChiKhac = Nothing, QuanLyKhoaCaRow As DataRow = Nothing
            If isLocking Then
                ' The "1 = 0" filter returns no rows, giving an empty table with the right columns
                ' to add the new row to.
                Dim quanLyKhoaCas = duLieuLamViec_.LayBangTheoTen(TbNames.khoacatckhac, strErr, "1 = 0", False, True, "", "")
                If Not IsNullOrEmpty(strErr) Then strErr = "Lỗi khi nạp dữ liệu bảng khoaca: " & strErr : GoTo ThoatNhanh
                QuanLyKhoaCaRow = quanLyKhoaCas.NewRow
                ' The new record gets a generated makhoaca, the current user and the current time,
                ' and is saved before the dialog opens; each failure sets strErr and jumps to the
                ' exit.
                QuanLyKhoaCaRow.Item("makhoaca") = fSinhMa(TbNames.khoacatckhac, "makhoaca", "", "", "", False, False, strErr, "")
                If Not IsNullOrEmpty(strErr) Then strErr = "Lỗi khi sinh mã trên Table " & TbNames.khoacatckhac & " - Column: makhoaca" : GoTo ThoatNhanh
                QuanLyKhoaCaRow.Item("manv") = iNguoiDungID_
                QuanLyKhoaCaRow.Item("ngay") = get_Now(Nothing)
                QuanLyKhoaCaRow.Item("ghichu") = DBNull.Value
                quanLyKhoaCas.Rows.Add(QuanLyKhoaCaRow)
                duLieuLamViec_.CNDatatable(quanLyKhoaCas, TbNames.khoacatckhac, strErr, True)
                If Not IsNullOrEmpty(strErr) Then strErr = "Lỗi khi tạo dữ liệu khoaca: " & strErr : GoTo ThoatNhanh
            End If
            ' When unlocking, QuanLyKhoaCaRow stays Nothing, so the dialog gets a title but no
            ' default values.
            frmKhoaCa = New frmKhoaCaThuChiKhac
            AddHandler frmKhoaCa.Shown, Sub()
                                            Dim frm = DirectCast(frmKhoaCa.ActiveControl, IFrmKhoaCa)
                                            ' If the dialog has no active control when shown, the
                                            ' handler does nothing.
                                            If frm Is Nothing Then Exit Sub
                                            frm.Title = "Khóa ca cho " & arrSelectedRows.Count & " phiếu Thu chi khác được chọn"
                                            If QuanLyKhoaCaRow IsNot Nothing Then
                                                frm.LoadDefaultValue(QuanLyKhoaCaRow)
                                            End If
                                        End Sub
            ' Both lists are reloaded only when the dialog closes with OK.
            If frmKhoaCa.ShowDialog() = Windows.Forms.DialogResult.OK Then ReLoad()
        End If

ThoatNhanh:
        ' Single exit for every failure path above; an empty strErr means success or a user
        ' cancel.
        If Not IsNullOrEmpty(strErr) Then ErrorMessage(strErr, "", True, True)
    End Sub

    Private Sub dtgDsPhieu_CellToolTipTextNeeded(sender As Object, e As DataGridViewCellToolTipTextNeededEventArgs) Handles dtgDsPhieu.CellToolTipTextNeeded
        ' Only these amount columns get an amount-in-words tooltip; RowIndex >= 0 skips the
        ' header, and a DBNull cell is read as an empty string.
        Dim docSoCols = New Integer() {dtcThuNhaThuoc.Index, dtcThuKhac.Index, dtcChiKhac.Index,
                                       dtcThuBanHang.Index, dtcChiNhaThuoc.Index, dtcTamThuNhaThuoc.Index}
        If docSoCols.Contains(e.ColumnIndex) AndAlso e.RowIndex >= 0 Then
            e.ToolTipText = LrSystemCore.ModDocSo.DocSo(CStr(LrSystemCore.ModPrirenorSys.IsDBNull(dtgDsPhieu.Rows(e.RowIndex).Cells(e.ColumnIndex).Value, "")), False)
        End If
    End Sub

    Private Sub dtgDsPhieu_CellMouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dtgDsPhieu.CellMouseDoubleClick
        ' A Ctrl double-click or a group row opens nothing; the key test is exact, so Ctrl with
        ' other modifiers still opens the voucher.
        If ModifierKeys = Keys.Control OrElse Not grgDsPhieu.IsContentRow(e.RowIndex) Then Exit Sub

        ' The grid row index is used directly on DfViewDsPhieu to get the voucher number.
        Dim strSoPhieu As String = DfViewDsPhieu.Item(e.RowIndex).Row.Item("sophieu")
        Dim frm As Object = Nothing
        Call LrHelperCore.ThuChiKhacHelper.MoCuaSoNapPhieu(strSoPhieu, frm)
    End Sub

    Private Sub dtgDsCaDaKhoa_SelectionChanged(sender As Object, e As EventArgs) Handles dtgDsCaDaKhoa.SelectionChanged
        If _flgIgnore Then Exit Sub

        ' A row with no current selection gives Nothing, which the checks below treat as clearing
        ' the choice.
        Dim newKhoaCa As DataRow = If(dtgDsCaDaKhoa.CurrentRow Is Nothing, Nothing, DirectCast(dtgDsCaDaKhoa.CurrentRow.DataBoundItem, DataRowView).Row)
        ' Reloads only on a real change: clearing a selection resets to MinValue, picking a
        ' different makhoaca stores it, and reselecting the same shift does nothing.
        If newKhoaCa Is Nothing AndAlso _maKhoaCa <> Integer.MinValue Then
            _maKhoaCa = Integer.MinValue
            ReLoad(Datas.DanhSachPhieu)
        ElseIf newKhoaCa IsNot Nothing AndAlso _maKhoaCa <> newKhoaCa.Item("makhoaca") Then
            _maKhoaCa = CType(newKhoaCa.Item("makhoaca"), Integer)
            ReLoad(Datas.DanhSachPhieu)
        End If
    End Sub

    Private Sub dtgDsCaDaKhoa_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dtgDsCaDaKhoa.CellPainting
        ' Custom painting is done only for data cells of the signing column; other cells paint as
        ' usual.
        If e.ColumnIndex <> dtcKySo.Index OrElse e.RowIndex < 0 Then Exit Sub

        With dtgDsCaDaKhoa
            'background
            Dim cellRect = .GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False)
            ' Background and content are drawn first so the sign image sits on top of them.
            e.PaintBackground(cellRect, True)
            'Content
            e.PaintContent(cellRect)
            'Sign
            Dim rowCt As DataRow = .Rows(e.RowIndex).DataBoundItem.Row
            Dim signImg As Image = My.Resources.Resources.DigitalSign
            ' On a cache miss the bitmap is built from the row's "daky" value and stored for later
            ' repaints.
            If Not _dicRowVsSignImg.TryGetValue(rowCt, signImg) Then
                signImg = KySoBitmap(rowCt.Item("daky").ToString)
                _dicRowVsSignImg.Add(rowCt, signImg)
            End If
            ' Centres a 14x14 image: for a cell at (100, 50) sized 40x22, X = 100 + 20 - 7 = 113
            ' and Y = 50 + 11 - 7 = 54.
            Dim cellContentRect = New Rectangle(cellRect.X + cellRect.Width \ 2 - 7, cellRect.Y + cellRect.Height \ 2 - 7, 14, 14)
            e.Graphics.DrawImage(signImg, cellContentRect)
            ' Marks the cell as painted so the grid does not draw its default content over the
            ' image.
            e.Handled = True
        End With
    End Sub

    Private Sub dtgDsCaDaKhoa_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dtgDsCaDaKhoa.CellContentClick
        ' Only clicks on the signing column of a data row start signing.
        If Not (e.RowIndex >= 0 AndAlso e.ColumnIndex = dtcKySo.Index) Then Exit Sub

        Dim strErr As String = ""

        Dim ctMauKySo = KySoMauPhieuTL(KySoPhieu.KhoaThuChiKhac)
        ' Without a signing template the handler shows an error and stops.
        If ctMauKySo Is Nothing Then strErr = "Không tìm thấy bản ghi thiết lập ký số." : GoTo ThoatNhanh
        Dim row As DataRow = dtgDsCaDaKhoa.Rows(e.RowIndex).DataBoundItem.Row
        Dim strXml As String = ""
        ' The key passed to the signer is the parameter name, its SQL type and this row's
        ' makhoaca.
        Dim makhoacas = New Object() {"makhoaca", SqlDbType.Int, row.Item("makhoaca")}
        Dim keyMauKySo = New KySoKey(ctMauKySo.Item("spky").ToString, makhoacas)
        Dim strErrDangKySo As String = ""
        ' After a successful signature, only the locked-shift list is reloaded so its sign column
        ' repaints.
        If KySoXML(KySoPhieu.KhoaThuChiKhac, row.Item("ngay"), keyMauKySo, strXml, True, strErrDangKySo) Then
            ReLoad(Datas.DanhSachCaDaKhoa)
        End If

ThoatNhanh:
        ' Only the missing-template error reaches ErrorMessage here.
        If Not IsNullOrEmpty(strErr) Then ErrorMessage(strErr, "", True, True)
    End Sub
End Class

' Builds and resizes the receipts-and-payments summary form and totals its vouchers. ReLoad
' fetches data and then calls InitInterface, which shows either combined or cash/non-cash columns
' depending on sdQtKhongChiHoanUng and applies one number format to every money column.
' AdjustInterface and AdjustSplitPanel1 switch between short and long label texts as the split
' panels change width. LoadConfigs restores the chosen income and fund views into _viewTienThu and
' _viewNopQuy, and CongTien, HienTienThu and HienTienNopQuy then display the matching totals.
' ReLoad and LoadConfigs raise _flgIgnore only when it is not already raised, and lower it only if
' they raised it.
Imports CommonPrint
Imports CommonComponents.Configs
Imports LrHelper
Imports LrHelperCore
Imports LrSystemCore.ModEnumUlt
Imports LrSystemCore
Imports LrSystemCore.ModDataError
Imports LrSystemCore.ModDataEPelrimex
Imports LrSystemCore.ModGiapSys
Imports LrSystemCore.ModLrDbConsts
Imports LrSystemCore.ModSui
Imports LrSystemCore.ModThietLap
Imports LrThietLap
Imports Color = System.Drawing.Color
Imports Control = System.Windows.Forms.Control
Imports Point = System.Drawing.Point
Imports Sys = LrSystemCore.ModHieuSys
Imports KhoaSo.CommonComponentsGlobal
Imports LrEnums.LrCommon

Partial Public Class frmTongHopThuChi
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Keeps the caller's _flgIgnore value so a nested call never clears an outer caller's flag.
    ''' ErrorMessage may reset the flag only when this call raised it. InitInterface runs last, even
    ''' after an error.
    ''' </summary>
    Protected Friend Overloads Sub ReLoad(data As Datas)
        Dim flg As Boolean = _flgIgnore
        If Not flg Then _flgIgnore = True
        Dim msg As String = EmptyString
        DoGetData(Nothing, data, True, msg)
        If Not flg Then _flgIgnore = False
        If Not IsNullOrEmpty(msg) Then ErrorMessage(msg, resetIgnoreFlag:=Not flg)
        InitInterface()
    End Sub

    Private Sub InitInterface()
        ' The shift-lock button and the view chooser only show when iSdKhoaCaThuChiTheoPhieu is
        ' exactly 1.
        btnKhoaCa.Visible = iSdKhoaCaThuChiTheoPhieu = 1
        pnlChonView.Visible = iSdKhoaCaThuChiTheoPhieu = 1
        ' With sdQtKhongChiHoanUng = 1, each combined amount column is hidden and replaced by its
        ' cash (TM) and non-cash (KTM) columns, and the invoice column and option buttons appear.
        ' Any other value shows the combined columns only. The two branches must stay exact
        ' mirrors.
        If sdQtKhongChiHoanUng = 1 Then
            btnNopQuyOptions.Visible = True
            dtcTienHoaDon.Visible = True
            btnTienThuOptions.Visible = True
            dtcTienThu.Visible = False
            dtcTienThuUng.Visible = True
            dtcTienThuKTM.Visible = True
            dtcTienThuTM.Visible = True
            dtcTienUng.Visible = False
            dtcTienUngKTM.Visible = True
            dtcTienUngTM.Visible = True
            dtcTienChi.Visible = False
            dtcTienChiTM.Visible = True
            dtcTienChiKTM.Visible = True
            dtcTienNopQuy.Visible = False
            dtcNopQuyTM.Visible = True
            dtcNopQuyKTM.Visible = True
        Else
            btnNopQuyOptions.Visible = False
            dtcTienHoaDon.Visible = False
            btnTienThuOptions.Visible = False
            dtcTienThu.Visible = True
            dtcTienThuUng.Visible = False
            dtcTienThuKTM.Visible = False
            dtcTienThuTM.Visible = False
            dtcTienUng.Visible = True
            dtcTienUngKTM.Visible = False
            dtcTienUngTM.Visible = False
            dtcTienChi.Visible = True
            dtcTienChiTM.Visible = False
            dtcTienChiKTM.Visible = False
            dtcTienNopQuy.Visible = True
            dtcNopQuyTM.Visible = False
            dtcNopQuyKTM.Visible = False
        End If

        ' With shift locking off the view chooser is hidden, so the summary page is forced as the
        ' visible page.
        If iSdKhoaCaThuChiTheoPhieu <> 1 AndAlso mtvView.SelectedPage IsNot mtpTongHopTC Then
            mtvView.SelectedPage = mtpTongHopTC
        End If
        fpnKhoaCa.Visible = iSdKhoaCaThuChiTheoPhieu = 1
        fpnKhoaCa.Refresh()
        ' Gan dinh dang so
        SetPropertySameValue("Format", If(iAnSo0VoNghiaTienTrenCacCs <> 0, "###,###,##0." & "".PadLeft(iDinhDangTienThu, "#"c), "N" & Math.Max(0, iDinhDangTienThu)),
                             dtcTienThu.DefaultCellStyle, dtcTienHoaDon.DefaultCellStyle, dtcTienChi.DefaultCellStyle, dtcTienUng.DefaultCellStyle,
                             dtcTienThuUng.DefaultCellStyle, dtcTienThuKTM.DefaultCellStyle, dtcTienThuTM.DefaultCellStyle, dtcTienNopQuy.DefaultCellStyle, dtcTienUngKTM.DefaultCellStyle,
                             dtcTienUngTM.DefaultCellStyle, dtcTienChiTM.DefaultCellStyle, dtcTienChiKTM.DefaultCellStyle, dtcNopQuyTM.DefaultCellStyle, dtcNopQuyKTM.DefaultCellStyle)
    End Sub

    ''' <summary>
    ''' Each branch also checks the current label text and visibility, so repeated resizes at the
    ''' same width do nothing. For example, at width 650 with "Ứng" already shown and the panel
    ''' visible, no branch runs.
    ''' </summary>
    Private Sub AdjustInterface()
        ' Adjust split Panel2
        If spContent.Panel2.Width < 615 AndAlso fpnSoTien.Visible Then
            fpnSoTien.Visible = False
        ElseIf (spContent.Panel2.Width >= 615 AndAlso spContent.Panel2.Width < 700 AndAlso (lblTongUng.Text <> "Ứng" OrElse Not fpnSoTien.Visible)) Then
            fpnSoTien.Visible = True
            lblTongUng.Text = "Ứng"
            If _viewTienThu = LoaiTienThus.TienHoaDon Then
                lblTongThu.Text = "Tiền HĐ"
            ElseIf _viewTienThu = LoaiTienThus.TienThu Then
                lblTongThu.Text = "Thu"
            Else
                ' Other views take the label from the checked menu item of cmsTienThu. When no
                ' item is checked, the old text is kept.
                Dim tsmi = (From i As ToolStripMenuItem In (From j As ToolStripItem In cmsTienThu.Items Where TypeOf j Is ToolStripMenuItem) Where i.Checked).FirstOrDefault
                ' If no menu item is checked, the income label keeps its current text.
                If tsmi IsNot Nothing Then
                    lblTongThu.Text = tsmi.Text
                End If
            End If
            lblTongChi.Text = "Chi"
        ElseIf (spContent.Panel2.Width >= 700 AndAlso (lblTongUng.Text <> "Tổng ứng" OrElse Not fpnSoTien.Visible)) Then
            fpnSoTien.Visible = True
            lblTongUng.Text = "Tổng ứng"
            If _viewTienThu = LoaiTienThus.TienHoaDon Then
                lblTongThu.Text = "Tiền HĐ"
            ElseIf _viewTienThu = LoaiTienThus.TienThu Then
                lblTongThu.Text = "Tổng thu"
            Else
                ' This lookup is the same as in the short-label branch. Here the label takes the
                ' checked item's Text, while LoadConfigs uses AccessibleDescription.
                Dim tsmi = (From i As ToolStripMenuItem In (From j As ToolStripItem In cmsTienThu.Items Where TypeOf j Is ToolStripMenuItem) Where i.Checked).FirstOrDefault
                If tsmi IsNot Nothing Then
                    lblTongThu.Text = tsmi.Text
                End If
            End If
            lblTongChi.Text = "Tổng chi"
        End If

        ' Adjust split Panel1
        AdjustSplitPanel1()
    End Sub

    Private Sub AdjustSplitPanel1()
        ' Date labels shorten below 395 pixels. The '&' marks the keyboard mnemonic, so it must
        ' stay in the same place in both texts.
        If spContent.Panel1.Width < 395 AndAlso lblTuNgay.Text <> "&Từ" Then
            lblTuNgay.Text = "&Từ"
            lblDenNgay.Text = "Đế&n"
            lblTuNgayKh.Text = "&Từ"
            lblDenNgayKh.Text = "Đế&n"
        ElseIf (spContent.Panel1.Width >= 395 AndAlso lblTuNgay.Text <> "&Từ ngày") Then
            lblTuNgay.Text = "&Từ ngày"
            lblDenNgay.Text = "Đế&n ngày"
            lblTuNgayKh.Text = "&Từ ngày"
            lblDenNgayKh.Text = "Đế&n ngày"
        End If
        ' Below 350 pixels the filter labels narrow to 65 pixels with abbreviated texts, otherwise
        ' they are 85 pixels with full texts. Comparing lblDangThuChi.Text keeps this from
        ' repeating on every resize.
        If spContent.Panel1.Width < 350 AndAlso lblDangThuChi.Text <> "&Dạng TC" Then
            SetPropertySameValue("Width", 65, lblDangThuChi, lblDangDieuTri, lblDoiTuong, lblNgoaiGio, lblHinhThucTT, lblKhoa, lblPhong, lblThanhToan, lblKhoaCa)
            SetPropertySameValue("Width", 65, lblNhanVienKh, lblMayThucHien)
            lblNgoaiGio.Text = "Ng.Giờ"
            lblDangThuChi.Text = "&Dạng TC"
            lblDangDieuTri.Text = "&Dạng ĐT"
            lblHinhThucTT.Text = "&H.T T.T"
            lblThanhToan.Text = "&Th.Toán"
            lblKhoaCa.Text = "&Khóa ca"
            lblMayThucHien.Text = "&Máy TH"
            lblNhanVienKh.Text = "&Nh.Viên"
        ElseIf spContent.Panel1.Width >= 350 AndAlso lblDangThuChi.Text <> "&Dạng thu chi" Then
            SetPropertySameValue("Width", 85, lblDangThuChi, lblDangDieuTri, lblDoiTuong, lblNgoaiGio, lblHinhThucTT, lblKhoa, lblPhong, lblThanhToan, lblKhoaCa)
            SetPropertySameValue("Width", 85, lblNhanVienKh, lblMayThucHien)
            lblDangThuChi.Text = "&Dạng thu chi"
            lblDangDieuTri.Text = "&Dạng điều trị"
            lblHinhThucTT.Text = "&Hình thức TT"
            lblThanhToan.Text = "&Thanh toán"
            lblKhoaCa.Text = "Đã &khóa ca"
            lblMayThucHien.Text = "&Máy T.Hiện"
            lblNhanVienKh.Text = "&Nhân viên"
        End If

        ' Scroll horizontal
        fpnTuNgayDenNgay.Width = spContent.Panel1.Width

        ' The base width runs from the left edge of the filter boxes to the right edge of the
        ' end-date control. From panel width 400 the boxes grow to fill the panel less a 10 pixel
        ' margin, capped at 500. For example, with mtsDoiTuong at x=90 and a base of 260, width
        ' 450 gives max(260, min(350, 500)) = 350.
        Dim newWidth As Integer = uctDenNgay.Location.X + uctDenNgay.Width - mtsDoiTuong.Location.X
        If spContent.Panel1.Width >= 400 Then
            newWidth = Math.Max(newWidth, Math.Min(spContent.Panel1.Width - mtsDoiTuong.Location.X - 10, 500))
        End If
        ' The width is only set when it differs, and mtsNhanVienKh is checked on its own.
        If mtsDoiTuong.Width <> newWidth Then SetPropertySameValue("Width", newWidth, mtsDoiTuong, mtsDangThuChi, mtsDangDieuTri, mtsNgoaiGio, mtsHinhThucTT, mtsKhoa, mtsPhong, mtsThanhToan, mtsKhoaCa, mtsMayThucHien)
        If mtsNhanVienKh.Width <> newWidth Then SetPropertySameValue("Width", newWidth, mtsNhanVienKh)
    End Sub

    ''' <summary>
    ''' The cursor is reset before the box is shown. The ignore flag is lowered afterwards unless
    ''' the caller asks to keep it.
    ''' </summary>
    Private Sub ErrorMessage(ByVal [text] As String, Optional ByVal title As String = "", Optional ByVal resetIgnoreFlag As Boolean = True, Optional ByVal resetCursor As Boolean = True)
        If resetCursor Then Cursor = Cursors.Default
        MsgBox([text], title, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        If resetIgnoreFlag Then Me._flgIgnore = False
    End Sub

    ''' <summary>
    ''' The two views are written as enum values, and LoadConfigs reads them back with CInt.
    ''' </summary>
    Protected Overridable Sub SaveConfigs()
        WriteConfig(CfgKeys.ChkTuDongNapLai, CfgSection, chkTuDongNapLai.Checked)
        WriteConfig(CfgKeys.ChkAnPhieu0Dong, CfgSection, chkAnPhieu0Dong.Checked)
        WriteConfig(CfgKeys.ChkThuSangTamThuLaThu, CfgSection, chkThuSangTamThuLaThu.Checked)
        WriteConfig(CfgKeys.ViewLoaiTienThu, CfgSection, _viewTienThu)
        WriteConfig(CfgKeys.ViewLoaiTienNopQuy, CfgSection, _viewNopQuy)
    End Sub

    Protected Overridable Sub LoadConfigs()

        ' Raises the ignore flag while the checkboxes and menu items change, restoring it only if
        ' this call raised it.
        Dim flg As Boolean = _flgIgnore
        If Not flg Then _flgIgnore = True
        chkTuDongNapLai.Checked = CBool(ReadConfig(CfgKeys.ChkTuDongNapLai, CfgSection, True))
        ' The default for hiding zero-line vouchers follows the sdQtKhongChiHoanUng = 1 setting.
        chkAnPhieu0Dong.Checked = CBool(ReadConfig(CfgKeys.ChkAnPhieu0Dong, CfgSection, sdQtKhongChiHoanUng = 1))
        chkThuSangTamThuLaThu.Checked = CBool(ReadConfig(CfgKeys.ChkThuSangTamThuLaThu, CfgSection, False))

        Dim lstItem = (From i As ToolStripMenuItem In (From j As ToolStripItem In cmsTienThu.Items Where TypeOf j Is ToolStripMenuItem)).ToArray
        ' All items are unchecked first, so at most the item matching the view ends up checked. If
        ' none match, none is checked and the label keeps its text.
        lstItem.ToList.ForEach(Sub(i) i.Checked = False)
        If sdQtKhongChiHoanUng = 1 Then
            ' The saved view is only honoured when sdQtKhongChiHoanUng = 1. Otherwise the plain
            ' income view is forced, since the split columns are hidden.
            _viewTienThu = CType(CInt(ReadConfig(CfgKeys.ViewLoaiTienThu, CfgSection, LoaiTienThus.TienThu)), LoaiTienThus)
        Else
            _viewTienThu = LoaiTienThus.TienThu
        End If
        For Each tsmi As ToolStripMenuItem In lstItem
            ' Menu items are matched by AccessibleName, which holds the enum's integer value as
            ' text. The item's AccessibleDescription becomes the label.
            If tsmi.AccessibleName = IntVal(_viewTienThu).ToString Then
                lblTongThu.Text = tsmi.AccessibleDescription
                tsmi.Checked = True
            End If
        Next

        lstItem = (From i As ToolStripMenuItem In (From j As ToolStripItem In cmsNopQuy.Items Where TypeOf j Is ToolStripMenuItem)).ToArray
        lstItem.ToList.ForEach(Sub(i) i.Checked = False)
        If sdQtKhongChiHoanUng = 1 Then
            _viewNopQuy = CType(CInt(ReadConfig(CfgKeys.ViewLoaiTienNopQuy, CfgSection, LoaiTienNopQuys.TienNopQuy)), LoaiTienNopQuys)
        Else
            _viewNopQuy = LoaiTienNopQuys.TienNopQuy
        End If
        For Each tsmi As ToolStripMenuItem In lstItem
            If tsmi.AccessibleName = IntVal(_viewNopQuy).ToString Then
                lblNopQuy.Text = tsmi.AccessibleDescription
                tsmi.Checked = True
            End If
        Next

        ' The grid's fund column is re-bound to the revenue field for the DoanhThu view. Its
        ' tooltip gives the formula, and UpdateContent below refreshes the grid after the change.
        If _viewNopQuy = LoaiTienNopQuys.DoanhThu Then
            dtcTienNopQuy.DataPropertyName = "tiendoanhthu"
            dtcTienNopQuy.ToolTipText = "Tiền nộp quỹ (Tiền ứng + Tiền thu - Tiền chi)"
        Else
            dtcTienNopQuy.DataPropertyName = "tiennopquy"
            dtcTienNopQuy.ToolTipText = "Tiền nộp quỹ (Tiền ứng + Tiền thu (TM) - Tiền chi)"
        End If
        grgDsPhieu.UpdateContent()
        If Not flg Then _flgIgnore = False
    End Sub

    ''' <summary>
    ''' Every total is zeroed first, so with no SrcDsPhieu the form shows zeros and a count of 0
    ''' rather than stale values.
    ''' </summary>
    Protected Overridable Sub CongTien()
        ' Reset
        Dim cntPhieu As Integer = 0
        _tienThu = 0
        _tienThuUng = 0
        _tienThuTM = 0
        _tienThuKTM = 0
        _tienHoaDon = 0
        _tienChi = 0
        _tienUng = 0
        _tienNopQuy = 0
        _tienNopQuyTM = 0
        _tienNopQuyKTM = 0
        _tienDoanhThu = 0

        If SrcDsPhieu IsNot Nothing Then
            Dim q As DataRow() = (From i As DataRow In SrcDsPhieu
                                  Select i).ToArray

            cntPhieu = q.Count
            ' Each total is the Decimal sum of one column over every row in SrcDsPhieu.
            _tienThu = Aggregate i In q Into Sum(i.Field(Of Decimal)(sotienthu))
            _tienThuUng = Aggregate i In q Into Sum(i.Field(Of Decimal)(sotienthuung))
            _tienThuTM = Aggregate i In q Into Sum(i.Field(Of Decimal)(sotienthutm))
            _tienThuKTM = Aggregate i In q Into Sum(i.Field(Of Decimal)(sotienthuktm))
            _tienHoaDon = Aggregate i In q Into Sum(i.Field(Of Decimal)(tienhoadon))
            _tienChi = Aggregate i In q Into Sum(i.Field(Of Decimal)(sotienchi))
            _tienUng = Aggregate i In q Into Sum(i.Field(Of Decimal)(sotienung))
            _tienNopQuy = Aggregate i In q Into Sum(i.Field(Of Decimal)(sotiennopquy))
            _tienNopQuyTM = Aggregate i In q Into Sum(i.Field(Of Decimal)(sotiennopquytm))
            _tienNopQuyKTM = Aggregate i In q Into Sum(i.Field(Of Decimal)(sotiennopquyktm))
        End If
        ' Revenue is always income plus advances minus payments. For example, 500 + 200 - 100 =
        ' 600.
        _tienDoanhThu = _tienThu + _tienUng - _tienChi
        ' The summed fund column is kept only when sdQtKhongChiHoanUng is non-zero and the view is
        ' not DoanhThu. In every other case the fund total uses the same revenue formula.
        If Not (sdQtKhongChiHoanUng <> 0 AndAlso _viewNopQuy <> LoaiTienNopQuys.DoanhThu) Then
            _tienNopQuy = _tienThu + _tienUng - _tienChi
        End If

        ' Both display methods depend on the totals just computed, so they must run after the
        ' sums.
        HienTienThu()
        HienTienNopQuy()

        ' Values are rounded to iDinhDangTienThu places, then formatted with that many digits,
        ' clamped to at least 0.
        txtTongChi.Text = FormatNumber(Round(_tienChi, iDinhDangTienThu), Math.Max(0, iDinhDangTienThu))
        txtTongUng.Text = FormatNumber(Round(_tienUng, iDinhDangTienThu), Math.Max(0, iDinhDangTienThu))

        lblSoLuongPhieu.Text = cntPhieu.ToString

        Dim ctls = CType(GetAllChild(fpnSoTien, GetType(TextBox)), Control())
        ' Every TextBox in the totals panel gets a tooltip from DocSo of its shown text. This
        ' includes txtNopQuy, which HienTienNopQuy does not set.
        ctls.Cast(Of TextBox).ToList.ForEach(Sub(ctl) ToolTip.SetToolTip(ctl, DocSo(ctl.Text, True)))
    End Sub

    Protected Overridable Sub HienTienThu()
        ' Only the total for the current income view is shown. A value outside these cases leaves
        ' the text unchanged, but its tooltip is still refreshed.
        Select Case _viewTienThu
            Case LoaiTienThus.TienHoaDon
                txtTongThu.Text = FormatNumber(Round(_tienHoaDon, iDinhDangTienThu), Math.Max(0, iDinhDangTienThu))
            Case LoaiTienThus.TienThu
                txtTongThu.Text = FormatNumber(Round(_tienThu, iDinhDangTienThu), Math.Max(0, iDinhDangTienThu))
            Case LoaiTienThus.TienThuUng
                txtTongThu.Text = FormatNumber(Round(_tienThuUng, iDinhDangTienThu), Math.Max(0, iDinhDangTienThu))
            Case LoaiTienThus.TienThuTM
                txtTongThu.Text = FormatNumber(Round(_tienThuTM, iDinhDangTienThu), Math.Max(0, iDinhDangTienThu))
            Case LoaiTienThus.TienThuKTM
                txtTongThu.Text = FormatNumber(Round(_tienThuKTM, iDinhDangTienThu), Math.Max(0, iDinhDangTienThu))
        End Select
        ToolTip.SetToolTip(txtTongThu, DocSo(txtTongThu.Text, True))
    End Sub

    Protected Overridable Sub HienTienNopQuy()
        ' The fund box shows the total for _viewNopQuy. Its tooltip is left to CongTien.
        Select Case _viewNopQuy
            Case LoaiTienNopQuys.TienNopQuy
                txtNopQuy.Text = FormatNumber(Round(_tienNopQuy, iDinhDangTienThu), Math.Max(0, iDinhDangTienThu))
            Case LoaiTienNopQuys.DoanhThu
                txtNopQuy.Text = FormatNumber(Round(_tienDoanhThu, iDinhDangTienThu), Math.Max(0, iDinhDangTienThu))
            Case LoaiTienNopQuys.TienNopQuyTM
                txtNopQuy.Text = FormatNumber(Round(_tienNopQuyTM, iDinhDangTienThu), Math.Max(0, iDinhDangTienThu))
            Case LoaiTienNopQuys.TienNopQuyKTM
                txtNopQuy.Text = FormatNumber(Round(_tienNopQuyKTM, iDinhDangTienThu), Math.Max(0, iDinhDangTienThu))
        End Select
    End Sub

    ''' <summary>
    ''' Shared, so it can load parameters without a form instance. tbData is always returned to the
    ''' caller. On an error message or a Nothing table, msg gets a prefix and the result is Nothing.
    ''' </summary>
    Public Shared Function GetDsProcParamsDb(db As ConnectData, procName As String, ByRef msg As String, ByRef tbData As DataTable) As SqlParam()
        tbData = db.StoredToDatatable(ProcNames.spgetallprocparams, msg, "procname", SqlDbType.NVarChar, procName)
        If Not IsNullOrEmpty(msg) OrElse tbData Is Nothing Then
            msg = "Lỗi khi nạp danh sách Param: " & IsNullOrEmpty(msg, "Dữ liệu Nothing.")
            Return Nothing
        Else
            ' Builds one SqlParam per returned row, in row order, from its name, its type cast to
            ' SqlDbType and its default value.
            Return (From i As DataRow In tbData.Rows
                    Select New SqlParam(i(ProcParamsColumns.paramName.ToString),
                                        CType(i(ProcParamsColumns.paramType.ToString), SqlDbType),
                                        i(ProcParamsColumns.defaultValue.ToString))).ToArray
        End If
    End Function

End Class

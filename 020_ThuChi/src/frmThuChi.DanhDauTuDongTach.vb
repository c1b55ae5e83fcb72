' Holds several helpers of the receipt/payment slip form that share its state. The main one
' matches detail rows against auto-split rules in _tbTlTuDongTach and returns, through a
' dictionary, which rows each rule claims. Others create, show or dock the funding-source sub-form
' _frmNguonTien and push amounts into it, decide whether a clicked row may be acted on, and set
' print messages, signature setup and invoice-number checks. They also keep the show-more and
' splitter state; LoadConfigs must run after the splitter has its size, because it ends in
' SetShowMoreInfo, which rebuilds the layout through InitInterface.
Imports System.ComponentModel
Imports LrSystemCore

Partial Public Class frmThuChi
    Inherits Form

#Region "khai báo"
#End Region

#Region "Khởi gán Form, DataSource"
    ''' <summary>
    ''' Each rule row in _tbTlTuDongTach is tested first against the patient, then against each
    ''' detail row. List-type rule fields hold codes wrapped in braces, and a value matches when
    ''' "{value}" occurs in them; for example, maloaik "{1}{3}" accepts a row with maloaik 3. An
    ''' empty rule field means no restriction. A matched row gets the rule row written into its
    ''' dachonch, dachondc and dachonbn columns. The rows each rule claims are stored in
    ''' dicChiTietPh against that rule. bFlgDaThuDcTong is ByRef so the total-adjustment line is
    ''' added at most once, even across calls.
    ''' </summary>
    Private Sub DanhDauTuDongTach(ByVal tbData As DataTable, ByVal chiTienChon As Boolean, ByVal thuTienDcTong As Boolean, ByRef dicChiTietPh As Dictionary(Of List(Of DataRow), DataRow), ByRef bFlgDaThuDcTong As Boolean)
        Dim rTu As DataRow
        Dim blnDaDanhDau As Boolean
        Dim mangChiTiet() As DataRow
        Dim maxTienGoi As Decimal
        Dim lstDaThuChi As List(Of DataRow)

        ' Without a split configuration the method changes nothing, and dicChiTietPh stays as
        ' passed in.
        If _tbTlTuDongTach Is Nothing Then
        Else
            'NẾU CÓ CẤU HÌNH THANH TOÁN TỰ ĐỘNG TÁCH
            'THÌ ĐÁNH DẤU DÒNG LỰA CHỌN VTTT, PTTT, ND VÀO CHI TIẾT HÓA ĐƠN

            ' Xử lý tự động
            TaoCotDanhDauTach(tbData)
            maxTienGoi = 0
            lstDaThuChi = Nothing
            ' The snapshot of non-deleted rows is taken once and shared by all rules. Because the
            ' marks are written into these same rows, a later rule sees columns that earlier rules
            ' already claimed and skips them.
            mangChiTiet = (From c In tbData Where c.RowState <> DataRowState.Deleted).ToArray()
            For Each rTu In _tbTlTuDongTach.Rows
                ' Patient-level filter: the whole rule is skipped when it lists object types or
                ' treatment forms and the current patient's value is not among them.
                If (Not IsNullOrEmpty(rTu("madoituong")) AndAlso Not rTu("madoituong").ToString.Contains("{" & StInfo.MaDoiTuong & "}")) OrElse
                     (Not IsNullOrEmpty(rTu("dangdieutri")) AndAlso Not rTu("dangdieutri").ToString.Contains("{" & StInfo.DangDieuTri & "}")) Then
                    GoTo nextkey
                End If
                ' The benefit code and registration line come from the first _tbMucHuong row only
                ' when its bncothe flag is true. Otherwise the braces are searched with nothing
                ' inside, so such a rule matches only if it lists that empty entry.
                If (Not IsNullOrEmpty(rTu("maquyenloi")) AndAlso Not rTu("maquyenloi").ToString.Contains("{" & If(_tbMucHuong.Rows.Count = 0 OrElse Not _tbMucHuong.Rows(0)("bncothe"), "", _tbMucHuong.Rows(0)("maquyenloi").ToString) & "}")) OrElse
                    (Not IsNullOrEmpty(rTu("matuyendangky")) AndAlso Not rTu("matuyendangky").ToString.Contains("{" & If(_tbMucHuong.Rows.Count = 0 OrElse Not _tbMucHuong.Rows(0)("bncothe"), "", _tbMucHuong.Rows(0)("matuyendangky").ToString) & "}")) Then
                    GoTo nextkey
                End If

                ' A fresh list per rule, so each rule's claimed rows end up under their own
                ' dictionary key.
                lstDaThuChi = New List(Of DataRow)
                For Each rCt In mangChiTiet
                    ' Start from a match; each check below can only clear the flag, and later
                    ' checks are skipped once it is false.
                    blnDaDanhDau = True

                    If blnDaDanhDau AndAlso Not IsNullOrEmpty(rTu("maloaik")) AndAlso Not rTu("maloaik").ToString.Contains("{" & rCt("maloaik").ToString & "}") Then blnDaDanhDau = False
                    If blnDaDanhDau AndAlso Not IsNullOrEmpty(rTu("makhoan")) AndAlso Not rTu("makhoan").ToString.Contains("{" & rCt("makhoan").ToString & "}") Then blnDaDanhDau = False
                    If blnDaDanhDau AndAlso Not IsNullOrEmpty(rTu("maloaidichvu")) AndAlso Not rTu("maloaidichvu").ToString.Contains("{" & rCt("maloaidichvu").ToString & "}") Then blnDaDanhDau = False
                    If blnDaDanhDau AndAlso Not IsNullOrEmpty(rTu("manv")) AndAlso Not rTu("manv").ToString.Contains("{" & rCt("manv").ToString & "}") Then blnDaDanhDau = False
                    If blnDaDanhDau AndAlso Not IsNullOrEmpty(rTu("makk")) AndAlso Not rTu("makk").ToString.Contains("{" & rCt("makk").ToString & "}") Then blnDaDanhDau = False
                    ' This field is compared with the department chosen in txtKhoa, not with the
                    ' detail row. With no selection, any rule that sets makkthu rejects every row.
                    If blnDaDanhDau AndAlso Not IsNullOrEmpty(rTu("makkthu")) AndAlso (txtKhoa.SelectedRow Is Nothing OrElse Not rTu("makkthu").ToString.Contains("{" & txtKhoa.SelectedValue.ToString & "}")) Then blnDaDanhDau = False
                    If blnDaDanhDau AndAlso Not IsNullOrEmpty(rTu("manhomtachphthu")) AndAlso Not rTu("manhomtachphthu").ToString.Contains("{" & rCt("manhomtachphthu").ToString & "}") Then blnDaDanhDau = False
                    ' In the rule, "{0}" stands for chkSauThanhToan unchecked and "{1}" for
                    ' checked; a rule may list both.
                    If blnDaDanhDau AndAlso Not IsNullOrEmpty(rTu("sauthanhtoan")) Then
                        If Not chkSauThanhToan.Checked AndAlso Not rTu("sauthanhtoan").ToString.Contains("{0}") Then
                            blnDaDanhDau = False
                        ElseIf chkSauThanhToan.Checked AndAlso Not rTu("sauthanhtoan").ToString.Contains("{1}") Then
                            blnDaDanhDau = False
                        End If
                    End If
                    If blnDaDanhDau Then
                        ' Service rows match only rules with no tax-rate list. Other rows must
                        ' have their tax rate, formatted to two decimals, in the list; a null rate
                        ' is first replaced by -999.
                        If CBool(rCt("ladichvu")) Then
                            blnDaDanhDau = IsNullOrEmpty(rTu("lstptthuetxt"))
                        ElseIf Not IsNullOrEmpty(rTu("lstptthuetxt")) AndAlso Not rTu("lstptthuetxt").ToString.Contains("{" & FormatNumber(IsDBNull(rCt("ptthue"), -999), 2, 0, True) & "}") Then
                            blnDaDanhDau = False
                        End If
                    End If

                    ' Rows failing any filter are neither marked nor collected.
                    If Not blnDaDanhDau Then Continue For

                    Dim daThuChi As Boolean = False
                    ' Each money column is claimed only if the row is selected for it (or
                    ' chiTienChon forces all), the amount is present, no earlier rule claimed it,
                    ' and the rule enables that column.
                    If (chiTienChon OrElse CBool(rCt("thuch"))) AndAlso
                       Not IsNullOrEmpty(rCt("tiench")) AndAlso IsDBNull(rCt("dachonch")) AndAlso rTu("tienchenh") Then
                        rCt("dachonch") = rTu
                        daThuChi = True
                    End If
                    If (chiTienChon OrElse CBool(rCt("thudc"))) AndAlso
                       Not IsNullOrEmpty(rCt("tiendc")) AndAlso IsDBNull(rCt("dachondc")) AndAlso rTu("tiendieuchinh") Then
                        rCt("dachondc") = rTu
                        daThuChi = True
                    End If
                    ' Patient share: for insured patients, exam-type rows (KCB) use the rule's
                    ' tienbn switch below and all other rows use tienbn100. For uninsured patients
                    ' every row uses tienbn100. The two conditions never both hold for one row.
                    If (chiTienChon OrElse CBool(rCt("thubn"))) AndAlso
                        Not IsNullOrEmpty(rCt("tienbn")) AndAlso
                            ((StInfo.DoiTuongBHYT AndAlso rCt("maloaik") <> IntVal(LrHelperCore.MaLoaiKs.KCB)) OrElse Not StInfo.DoiTuongBHYT) AndAlso
                        IsDBNull(rCt("dachonbn")) AndAlso rTu("tienbn100") Then
                        rCt("dachonbn") = rTu
                        daThuChi = True
                    End If
                    If (chiTienChon OrElse CBool(rCt("thubn"))) AndAlso
                        Not IsNullOrEmpty(rCt("tienbn")) AndAlso
                            (StInfo.DoiTuongBHYT AndAlso rCt("maloaik") = IntVal(LrHelperCore.MaLoaiKs.KCB)) AndAlso
                        IsDBNull(rCt("dachonbn")) AndAlso rTu("tienbn") Then
                        rCt("dachonbn") = rTu
                        daThuChi = True
                    End If

                    ' A row enters the rule's list only if at least one of its columns was claimed
                    ' by this rule.
                    If daThuChi Then
                        lstDaThuChi.Add(rCt)
                    End If
                Next

                ' The slip-level adjustment is attached to the first rule that enables it,
                ' provided the caller asked for it.
                If thuTienDcTong AndAlso rTu("tiendctong") AndAlso Not bFlgDaThuDcTong Then
                    'Thu tiền điều chỉnh tổng
                    maxTienGoi = lstDaThuChi.Sum(Function(r) r("tiendctong"))
                    ' The rule's matched rows' tiendctong plus the slip's tiendctong must not be
                    ' negative; for example -50,000 plus 30,000 gives -20,000, so no adjustment
                    ' line is added.
                    If maxTienGoi + _rDortalorPhieu("tiendctong") >= 0 Then
                        'NẾU CHI RA THÌ KO THU TIỀN ĐIỀU CHỈNH TỔNG THEO CẤU HÌNH
                        Dim rdctong As DataRow = tbData.NewRow
                        rdctong("tenhh") = "Tiền điều chỉnh tổng"
                        rdctong("tienbn") = _rDortalorPhieu("tiendctong")
                        rdctong("dachonbn") = rTu
                        lstDaThuChi.Add(rdctong)
                        bFlgDaThuDcTong = True
                    End If
                End If

                ' Rules that claimed nothing are left out of the dictionary. Each key is a new
                ' list object, so Add never meets a duplicate key.
                If lstDaThuChi.Count > 0 Then
                    dicChiTietPh.Add(lstDaThuChi, rTu)
                End If

' Jump target for rules rejected by the patient-level filters.
nextkey:
            Next

        End If
    End Sub

    ''' <summary>
    ''' The sub-form is created once and keeps the slip context copied at creation. With dialog true
    ''' it is shown as a popup, or toggled between minimized and normal if already visible. With
    ''' dialog false it is embedded in pnlNguonTien.
    ''' </summary>
    Private Sub KhoiTaoFrmNguonTien(ByVal dialog As Boolean, sender As Object)
        Dim blnFrmTaoMoi As Boolean = False
        If _frmNguonTien Is Nothing Then
            SetCursor(Cursors.WaitCursor)
            _frmNguonTien = New frmNguonTienThu
            _frmNguonTien.MaLoaiTC = MaLoaiTc
            _frmNguonTien.MaThuChi = MaThuChi
            _frmNguonTien.SoPhieu = SoPhieu
            _frmNguonTien.SauThanhToan = chkSauThanhToan.Checked
            _frmNguonTien.MaKCB = MaKCB
            _frmNguonTien.KeyLuuVet = KeyLuuVet
            _frmNguonTien.OwnerViewMode = IsViewMode
            ' _flgIgnore is raised around the TienPhieu assignment and restored only if this call
            ' raised it, so a caller that had already set it keeps it set.
            Dim flgIgnore As Boolean = _flgIgnore
            If Not flgIgnore Then
                _flgIgnore = True
            End If
            _frmNguonTien.TienPhieu = TienPhieu
            If Not flgIgnore Then
                _flgIgnore = False
            End If
            _frmNguonTien.TongTienChiTiet = TongTienChiTietDc
            blnFrmTaoMoi = True
        End If
        If dialog Then
            If Not _frmNguonTien.Visible Then
                Dim flgIgnore As Boolean = _flgIgnore
                If Not flgIgnore Then
                    _flgIgnore = True
                End If
                DoShowPopup(_frmNguonTien, sender, ShowPopupDirections.TopLeft, 0, 0, False)
                If Not flgIgnore Then
                    _flgIgnore = False
                End If
                ' The popup bounds are remembered right after showing, as the default rectangle.
                _frmNguonTienDefRect = _frmNguonTien.Bounds
            Else
                If _frmNguonTien.WindowState = FormWindowState.Minimized Then
                    _frmNguonTien.WindowState = FormWindowState.Normal
                Else
                    _frmNguonTien.WindowState = FormWindowState.Minimized
                End If
            End If
        Else
            _frmNguonTien.UsageMode = frmNguonTienThu.UsageModes.UserControl
            _frmNguonTien.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            _frmNguonTien.TopLevel = False
            _frmNguonTien.Dock = DockStyle.Fill
            _frmNguonTien.Parent = pnlNguonTien
            _frmNguonTien.Visible = True
        End If

        ' The sub-form is read-only in view mode or when the slip has a cancellation date.
        _frmNguonTien.ReadOnly = IsViewMode OrElse (Not IsViewMode AndAlso _rDortalorPhieu IsNot Nothing AndAlso Not IsDBNull(_rDortalorPhieu("ngayhuy")))

        'tự động cập nhật cơ số
        If MaLoaiTc = LrHelperCore.MaLoaiTCs.ThuTien AndAlso
            AccessFlag = LrHelperCore.AccessFlags.New_ AndAlso
            sdQtKhongChiHoanUng = 1 AndAlso blnFrmTaoMoi Then
            ' Runs only when the sub-form was just created, for a new receipt with the setting
            ' equal to 1. It reloads and prefills deductions from the first _tbTienMacDinh row, so
            ' that table must hold a row.
            _frmNguonTien.ReLoad()
            Dim drTm As DataRow = _tbTienMacDinh.Rows(0)
            Dim tienTamThuCl, tienVoucherKMCl As Decimal
            tienTamThuCl = IsDBNull(drTm("doitrutamthucl"), 0)
            ' Advance and voucher deductions are capped at the detail total; for example, an
            ' advance of 500,000 against a total of 300,000 becomes 300,000. The payout and
            ' surplus deductions below are not capped.
            If tienTamThuCl > TongTienChiTietDc Then
                tienTamThuCl = TongTienChiTietDc
            End If
            tienVoucherKMCl = IsDBNull(drTm("doitruvoucherkmcl"), 0)
            If tienVoucherKMCl > TongTienChiTietDc Then
                tienVoucherKMCl = TongTienChiTietDc
            End If
            _frmNguonTien.TienDoiTruTamThu = tienTamThuCl
            _frmNguonTien.TienDoiTruVoucherKM = tienVoucherKMCl
            _frmNguonTien.TienDoiTruTienChi = IsDBNull(drTm("doitrutienchicl"), 0)
            _frmNguonTien.TienDoiTruLechTienThu = IsDBNull(drTm("doitrulechtienthucl"), 0)
        End If

    End Sub

#End Region

#Region "Các hàm kiểm tra dữ liệu được click có cho phép thao tác không"
    ''' <summary>
    ''' The decision depends on which source table the row belongs to. Rows of any other table are
    ''' refused with a generic message.
    ''' </summary>
    Private Function ChkCoTheThaoTac(ByVal row As DataRow, ByRef msg As String) As Boolean
        If row.Table Is SrcChiTiet Then
            ' In edit mode, once the slip has been sent for an electronic invoice, detail rows can
            ' no longer be changed.
            If AccessFlag = LrHelperCore.AccessFlags.Edit AndAlso DaGuiLenThue Then
                msg = "Chi phí đã xuất HDDT."
                Return False
            End If

            If Not grgChiTiet.IsContentRow(row) Then
                msg = "Dòng không phải dòng chi phí."
                Return False
            End If

            Return True
        ElseIf row.Table Is SrcCpChuaThu Then
            If Not grgCpChuaThu.IsContentRow(row) Then
                msg = "Dòng không phải dòng chi phí."
                Return False
            End If

            Return True
        Else
            msg = "Lý do khác."
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same check when the caller does not need the reason.
    ''' </summary>
    Private Function ChkCoTheThaoTac(ByVal row As DataRow) As Boolean
        Return ChkCoTheThaoTac(row, Nothing)
    End Function

#End Region

#Region "Hàm cập nhật dữ liệu cho frmNguonTien"
    ''' <summary>
    ''' Cập nhật số tiền trừ chi phí tối đa
    ''' </summary>
    ''' <remarks>Trừ tiền chi phí tối đa</remarks>
    Private Sub UpdateTienTruCtGoiMax()
        ' Nothing to update until the sub-form exists.
        If _frmNguonTien Is Nothing Then Exit Sub

        Dim maxTienTruCt As Decimal = 0
        If SrcChiTiet IsNot Nothing Then
            ' Sums bhchitra over package rows with a nonzero bhchitra. It also includes
            ' non-package ordered services with insurance or bhchitra, but only for patients
            ' flagged outpatient-on-admission and only when maloaik is not 3.
            maxTienTruCt = SrcChiTiet.Where(Function(r) (r("bhchitra") <> 0 AndAlso r("isgoi")) Or (r("isdvchidinh") AndAlso (IsDBNull(r("baohiem"), 0) <> 0 OrElse r("bhchitra") <> 0) AndAlso StInfo.DoiTuongBHNgoaiTruKhiVaoVien AndAlso r("maloaik") <> 3 AndAlso Not r("isgoi"))).Sum(Function(r) r("bhchitra"))
        End If
        _frmNguonTien.TienTruCtGoiMax = maxTienTruCt
    End Sub
#End Region

#Region "Làm thông báo đến console để phục vụ cho các tình huống lỗi, do dữ liệu ko đc httt"
    ''' <summary>
    ''' Both logging methods write only when the form's console setting is enabled.
    ''' </summary>
    Public Sub WriteConsole(ByVal text As String, Optional ByVal chkFrmConsole As Boolean = True)
        If LrSystemCore.WriteConsoleSettings.FrmThuChiEnabled Then LrSystemCore.WriteLineConsole(text, chkFrmConsole)
    End Sub

    Protected Friend Sub WriteLineConsole(ByVal text As String, Optional ByVal chkFrmConsole As Boolean = True)
        If LrSystemCore.WriteConsoleSettings.FrmThuChiEnabled Then LrSystemCore.WriteLineConsole(text, chkFrmConsole)
    End Sub
#End Region

#Region "Thực hiện kiểm tra cho phép in trước hay in sau"
    Protected Overridable Sub CheckCpInRaGiay(ByVal lstClsPrint As LrHelperCore.PrintResultList)
        Dim strError As String = ""
        Dim dtData As DataTable

        ' The procedure returns one row with msg and alt columns; the code reads Rows(0) without
        ' checking the row count.
        dtData = DB.StoredToDatatable(ProcNames.spchkcpinthuchiragiay, strError, "makcb", SqlDbType.NVarChar, MaKCB, "mathuchi", SqlDbType.Int, MaThuChi)

        If Not IsNullOrEmpty(strError) Then
            strError = "Lỗi khi kiểm tra trạng thái cho phép in ra giấy: " + strError
        Else
            Dim strMsg, strAlt As String
            strMsg = dtData.Rows(0)("msg").ToString
            strAlt = dtData.Rows(0)("alt").ToString
            ' A non-empty msg goes onto every print item and its document, while alt is set only
            ' on documents.
            If Not IsNullOrEmpty(strMsg) Then
                For Each clsPrint In lstClsPrint
                    clsPrint.ClsPrint.Msg = strMsg
                    Dim doc As CommonPrint.PrtDocument = clsPrint.PrtDocument
                    If doc IsNot Nothing Then
                        PrintSupport.BtnPrintHelper.SetDocMsgText(doc, strMsg)
                    End If
                Next
            End If

            If Not IsNullOrEmpty(strAlt) Then
                For Each clsPrint In lstClsPrint
                    Dim doc As CommonPrint.PrtDocument = clsPrint.PrtDocument
                    If doc IsNot Nothing Then
                        PrintSupport.BtnPrintHelper.SetDocAlertText(doc, strAlt)
                    End If
                Next
            End If
        End If

        ' Errors are reported once, after any messages were applied.
        If Not IsNullOrEmpty(strError) Then
            ErrorMessage(strError, "", True, True)
        End If
    End Sub
#End Region

#Region "Thực hiện kiểm tra để sinh số hóa đơn khi thu tiền mặt"
    ''' <summary>
    ''' Returns False only when the bank setting and the generate-on-success setting are both on and
    ''' the payment method is cash or not chosen; any other case returns True.
    ''' </summary>
    Protected Overridable Function ChkSinhSoHD() As Boolean
        If Not bSdMBBank Then Return True
        If sinhSoHDKTMKhiTTOk = 0 Then Return True
        If Not (txtHtThToan.SelectedRow Is Nothing OrElse CBool(txtHtThToan.SelectedRow("tienmat"))) Then Return True

        Return False
    End Function
#End Region

#Region "Khởi tạo chữ ký, hiển thị tùy biến và lưu trữ trạng thái cấu hình"
#Region "Khởi tạo chữ ký cho thu chi"
    ''' <summary>
    ''' The signature key and the wording follow the slip type (receipt, payout or advance); any
    ''' other type throws.
    ''' </summary>
    Protected Overridable Sub InitSignaturePredef(ByVal e As LrHelperCore.PrintParamNeededEventArgs)
        Dim strLoai As String = ""
        Dim signaturePredefThuChi As PrintSupport.BVSTSignaturePredef = Nothing
        signaturePredefThuChi = New PrintSupport.BVSTSignaturePredef()
        Select Case MaLoaiTc
            Case LrHelperCore.MaLoaiTCs.ThuTien
                signaturePredefThuChi.SignatureKey = LrSystemCore.KySoPhieu.ThuTienThuNgan.Name
                strLoai = "thu"
            Case LrHelperCore.MaLoaiTCs.ChiTien
                signaturePredefThuChi.SignatureKey = LrSystemCore.KySoPhieu.ThuTienChiTien.Name
                strLoai = "chi"
            Case LrHelperCore.MaLoaiTCs.TamThu
                signaturePredefThuChi.SignatureKey = LrSystemCore.KySoPhieu.ThuTienTamThu.Name
                strLoai = "tạm thu"
            Case Else
                Throw New Exception("MaLoaiTC chưa được hỗ trợ.")
        End Select

        signaturePredefThuChi.SignatureName = "Thu ngân"
        signaturePredefThuChi.Description = "Chữ ký của người lập phiếu " & strLoai
        signaturePredefThuChi.KeyData = "{makcb}"
        signaturePredefThuChi.SubKeyData = "TC_{mathuchi}"
        signaturePredefThuChi.TableName = "thuchi"
        signaturePredefThuChi.ColumnMaNV = "manv"
        signaturePredefThuChi.ColumnDaKy = "daky"
        signaturePredefThuChi.SQLWhere = "mathuchi = {mathuchi}"
        signaturePredefThuChi.ProcNapDuLieuKy = "spgetkysothuchiXML"

        signaturePredefThuChi.DuLieuKy = PrintSupport.DuLieuKys.Xml_or_DataSet_List
        signaturePredefThuChi.AiDuocKy = PrintSupport.AiDuocKys.CanSign
        ' The entry name combines "ThuNgan" with the signature key.
        e.SignaturePredef.Add("ThuNgan (" & signaturePredefThuChi.SignatureKey & ")", signaturePredefThuChi)

    End Sub
#End Region

#Region "Thiết lập thông tin thêm"

    ''' <summary>
    ''' Thiết lập thông tin thêm
    ''' </summary>
    ''' <param name="showMore"></param>
    ''' <remarks></remarks>
    Protected Overridable Sub SetShowMoreInfo(ByVal showMore As Boolean)
        ' The flag is stored before InitInterface runs, so the rebuilt layout reflects the new
        ' state.
        _flgMoreInfo = showMore

        If _flgMoreInfo Then
            lblNhieuHon.Text = "Ẩn bớt"
            ToolTip.SetToolTip(lblNhieuHon, "Ẩn bớt các thông tin")
        Else
            lblNhieuHon.Text = "Nhiều hơn"
            ToolTip.SetToolTip(lblNhieuHon, "Hiển thị thêm thông tin")
        End If

        InitInterface()

    End Sub

#End Region

#Region "Lưu/Khôi phục cấu hình"

#Region "Lưu cấu hình"
    ''' <summary>
    ''' Persists the splitter position and the show-more flag that LoadConfigs reads back.
    ''' </summary>
    Private Sub SaveConfigs()
        CommonComponents.Configs.WriteConfig(CfgKeys.SpliterDistance, CfgSection, spcContent.SplitterDistance)
        CommonComponents.Configs.WriteConfig(CfgKeys.ShowMoreInfo, CfgSection, _flgMoreInfo)
    End Sub
#End Region

#Region "Khôi phục cấu hình"
    Private Sub LoadConfigs()
        ReadMIniData()
        ' The designer splitter position is kept as the default when nothing is saved.
        _bakSpliterDistance = spcContent.SplitterDistance

        Dim spliterDistance As Integer = CommonComponents.Configs.ReadConfig(CfgKeys.SpliterDistance, CfgSection, _bakSpliterDistance)
        ' A saved distance is applied only if it fits the current width; for example, width 1000
        ' with Panel2MinSize 200 and SplitterWidth 4 allows at most 796.
        If (spcContent.SplitterDistance <> spliterDistance AndAlso _
           (spliterDistance >= spcContent.Panel1MinSize AndAlso _
            spliterDistance <= (spcContent.Width - spcContent.Panel2MinSize - spcContent.SplitterWidth))) Then
            spcContent.SplitterDistance = spliterDistance
        End If

        ' Applying the saved flag also rebuilds the interface.
        Dim showMoreInfo As Boolean = CommonComponents.Configs.ReadConfig(CfgKeys.ShowMoreInfo, CfgSection, False)
        SetShowMoreInfo(showMoreInfo)

    End Sub
#End Region

#End Region
#End Region

    ''' <summary>
    ''' Thực hiện xuất hóa đơn theo phiếu khám
    ''' </summary>
    Protected Sub XuatHoaDonPK()
        ' The splash is closed in Finally so it disappears even if the export throws.
        frmSplash.ShowSplashForm("Đang xuất hóa đơn...", "Working", Nothing)
        Try
            frmXuatHoaDon.XuatHoaDonPK(MaKCB, MaThuChi)
        Finally
            frmSplash.CloseSplashForm()
        End Try
    End Sub

#Region "Constructors"
    ''' <summary>
    ''' Without arguments the form opens as a receipt slip.
    ''' </summary>
    Public Sub New()
        Me.New(LrHelperCore.MaLoaiTCs.ThuTien)
    End Sub
#End Region

End Class

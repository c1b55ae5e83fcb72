' Fills the fee form's lookup lists and keeps its money totals in step with the detail rows in
' SrcChiTiet. KhoiTaoDanhMuc loads each catalogue from a stored procedure, binds it to its combo
' box and picks a selection: the first row or a fixed default when inserting, or the voucher's
' saved code otherwise. The total, discount and amount-in-words helpers read the amount columns
' tienbn, tiench and tiendc and their flags thubn, thuch and thudc. Their output goes to
' TongTienChiTiet, the congtien column and the text boxes.
Imports LrSystemCore
Imports LrHelperCore

Partial Public Class frmThuChi
    Inherits System.Windows.Forms.Form

#Region "Phần biến cục bộ"

#End Region

    ''' <summary>
    ''' Only rows with thubn set count, but for a receipt all three amounts of such a row are added
    ''' whatever thuch and thudc say. Any other case, including a missing SrcChiTiet, leaves the
    ''' total at 0.
    ''' </summary>
    Private Sub UpdateTienChiTiet()

        Dim tong As Decimal = 0
        If MaLoaiTc = MaLoaiTCs.TienThu AndAlso SrcChiTiet IsNot Nothing Then
            'Tổng tiền nếu là phiếu thu
            tong = SrcChiTiet.AsEnumerable.Where(Function(r) r("thubn")).Sum(Function(r As DataRow) CDec(PelsaNia.IsDBNull(r("tienbn"), 0) _
                                               + PelsaNia.IsDBNull(r("tiench"), 0) + PelsaNia.IsDBNull(r("tiendc"), 0)))

        ElseIf MaLoaiTc = MaLoaiTCs.ChiTra AndAlso chkChiTraLai.Checked AndAlso SrcChiTiet IsNot Nothing Then
            'Tiền chi trả lại
            tong = SrcChiTiet.AsEnumerable.Where(Function(r) r("thubn")).Sum(Function(r As DataRow) CheckTienGiamTru(PelsaNia.IsDBNull(r("tienbn"), 0)))

        End If

        TongTienChiTiet = tong
    End Sub

    ''' <summary>
    ''' Each amount counts only when its own flag is set: tienbn 100 (flag on), tiench 50 (off) and
    ''' tiendc -10 (on) give 90.
    ''' </summary>
    Private Sub CongTongTien(ByVal row As DataRow)
        If MaLoaiTc = MaLoaiTCs.TienThu Then
            Dim thanhTien As Decimal = 0
            If CBool(row("thubn")) Then thanhTien += PelsaNia.IsDBNull(row("tienbn"), 0)
            If CBool(row("thuch")) Then thanhTien += PelsaNia.IsDBNull(row("tiench"), 0)
            If CBool(row("thudc")) Then thanhTien += PelsaNia.IsDBNull(row("tiendc"), 0)
            ' congtien is written only when it is null or different, so an unchanged row is not
            ' assigned again.
            If PelsaNia.IsDBNull(row("congtien")) OrElse row("congtien") <> thanhTien Then row("congtien") = thanhTien
        End If
    End Sub

    ''' <summary>The amount a refund line pays back (as it stands).</summary>
    Private Function CheckTienGiamTru(ByVal tien As Object) As Decimal
        Return CDec(tien)
    End Function

    ''' <summary>A cost row's whole amount with its adjustment: tienbn + tiench + tiendc (nulls count 0).</summary>
    Private Function PhieuThuFullDc(ByVal row As DataRow) As Decimal
        Return CDec(PelsaNia.IsDBNull(row("tienbn"), 0) + PelsaNia.IsDBNull(row("tiench"), 0) + PelsaNia.IsDBNull(row("tiendc"), 0))
    End Function

    Private Sub SetTienBangSo(ByVal val As Double)
        ' A non-negative setting is used as the number of decimal places; a negative one goes
        ' through PelsaNia.Round first.
        If ModThietLap.iDinhDangTienThu >= 0 Then
            txtTienBangSo.Text = ZalveVik.FormatNumber(val, ModThietLap.iDinhDangTienThu, , ModThietLap.iAnSo0VoNghiaTienTrenCacCs = 0)
        Else : txtTienBangSo.Text = ZalveVik.FormatNumber(PelsaNia.Round(val, ModThietLap.iDinhDangTienThu), , , ModThietLap.iAnSo0VoNghiaTienTrenCacCs = 0)
        End If
        ' The spoken-words tooltip is extra; any exception from DocSo is swallowed so the amount
        ' still shows.
        If Not PelsaNia.IsNullOrEmpty(txtTienBangSo.Text) Then
            Try : ToolTip.SetToolTip(txtTienBangSo, ModDocSo.DocSo(txtTienBangSo.Text, True))
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Works only for receipts. A view with no voucher loaded (MaThuChi = Integer.MinValue) just
    ''' clears the box.
    ''' </summary>
    Private Sub CongTienMienGiam()
        If MaLoaiTc <> MaLoaiTCs.TienThu Then Exit Sub

        If IsViewMode AndAlso MaThuChi = Integer.MinValue Then
            txtMienGiam.Text = ""

        Else
            _tienMienGiam = 0
            If SrcChiTiet IsNot Nothing Then
                ' In view mode, rows are chosen by thubn and a null tiendc counts 0. When editing,
                ' rows are chosen by thudc, and only if that column exists.
                If IsViewMode Then
                    _tienMienGiam = SrcChiTiet.AsEnumerable.Where(Function(r) r("thubn")).Select(Function(r As DataRow) CDec(PelsaNia.IsDBNull(r("tiendc"), 0))).Sum()
                ElseIf SrcChiTiet IsNot Nothing AndAlso SrcChiTiet.Columns.Contains("thudc") Then
                    _tienMienGiam = SrcChiTiet.AsEnumerable.Where(Function(r) r.Field(Of Boolean)("thudc")).Select(Function(r As DataRow) CDec(r("tiendc"))).Sum()
                End If

                ' With chkGomDcTong checked, the tienmiengiam amount of the _rTienBN row is added
                ' on top of the row discounts.
                If chkGomDcTong.Checked AndAlso _rTienBN IsNot Nothing Then
                    _tienMienGiam += PelsaNia.IsDBNull(_rTienBN("tienmiengiam"), 0)
                End If
            End If
            ' A setting of 2 rounds to 2 places and shows 2 decimals. A negative setting still
            ' goes to Round, but the decimals argument is clamped to 0.
            txtMienGiam.Text = ZalveVik.FormatNumber(PelsaNia.Round(_tienMienGiam, ModThietLap.iDinhDangTienThu), Math.Max(0, ModThietLap.iDinhDangTienThu), , ModThietLap.iAnSo0VoNghiaTienTrenCacCs = 0)
        End If

        If Not PelsaNia.IsNullOrEmpty(txtMienGiam.Text) Then
            Try : ToolTip.SetToolTip(txtMienGiam, ModDocSo.DocSo(txtMienGiam.Text, True))
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Function KhoiTaoDanhMuc(Optional ByRef msg As String = "") As Boolean

        ' _flgIgnore is raised while lists and selections are set, and lowered at the end only if
        ' this call raised it, so a caller that had already set it keeps it set.
        Dim flgBk As Boolean = _flgIgnore
        If Not flgBk Then _flgIgnore = True


        Dim dt As DataTable
        ' When inserting, val is CInt(Nothing) = 0. Otherwise it is the voucher's saved code, with
        ' 0 when that is null.
        Dim val As Integer = CInt(If(AccessFlag = AccessFlags.Insert, Nothing, PelsaNia.IsDBNull(_rDortalorPhieu("maquyentc"), Nothing)))

        ' The staff filter is sent only when the per-staff setting is on. On update the voucher's
        ' current maquyentc is also passed.
        dt = DB.StoredToDatatable(ProcNames.spgetdmquyentc, msg, _
                                  "maloaitc", SqlDbType.Int, MaLoaiTc, _
                                  "manv", SqlDbType.Int, If(ModThietLap.bSdQuyenTcTheoNv, ModSystem.iNguoiDungID_, DBNull.Value), _
                                  "maquyentc", SqlDbType.Int, If(AccessFlag = AccessFlags.Update, _rDortalorPhieu("maquyentc"), DBNull.Value) _
                                  )
        If Not PelsaNia.IsNullOrEmpty(msg) Then GoTo KetThuc

        txtQuyen.DataSource = dt

        If dt.Rows.Count > 0 Then _
            txtQuyen.SelectedValue = If(AccessFlag = AccessFlags.Insert, dt.Rows(0)("maquyentc"), val)

        'Thêm cột mã kế kết sử dụng
        Dim col As New DataColumn("txtmakksd", GetType(String))
        ' Adds a display column: makksd "1, 2,3" loses its spaces, then each comma becomes "}, {",
        ' giving "{1}, {2}, {3}". Rows with an empty makksd keep a null.
        dt.Columns.Add(col)

        For Each r As DataRow In dt.Rows
            If PelsaNia.IsNullOrEmpty(r("makksd")) Then Continue For
            r("txtmakksd") = "{" + r("makksd").ToString().Replace(" ", "").Replace(",", "}, {") + "}"
        Next
        ' _flgCoTlKKSd is true when at least one loaded row has a makksd.
        _flgCoTlKKSd = dt.AsEnumerable.Any(Function(r) Not PelsaNia.IsNullOrEmpty(r("makksd")))

        ' dt is reused for the department and room list of MaKCB. The earlier table stays bound to
        ' txtQuyen.
        dt = DB.StoredToDatatable(ProcNames.spgetkhoaphongbn, msg, _
                                  "makcb", SqlDbType.NVarChar, MaKCB, _
                                  "hientai", SqlDbType.Bit, False _
                                  )

        If Not PelsaNia.IsNullOrEmpty(msg) Then msg = "Lỗi khi nạp danh sách khoa phòng của bệnh nhân: " + msg : GoTo KetThuc


        ' ro is the first row flagged la_buong, or Nothing. Then ro?(...) yields Nothing and an
        ' insert selects 0.
        Dim ro As DataRow = dt.AsEnumerable.Where(Function(r) r("la_buong")).FirstOrDefault

        val = CInt(If(AccessFlag = AccessFlags.Insert, ro?("maphong"), PelsaNia.IsDBNull(_rDortalorPhieu("maphong"), Nothing)))
        ' Both combos take distinct rows from the same table: four columns for rooms, two for
        ' departments.
        txtPhong.DataSource = dt.DefaultView.ToTable(True, "makk", "tenkk", "maphong", "tenphong")
        txtPhong.SelectedValue = val

        val = CInt(If(AccessFlag = AccessFlags.Insert, ro?("makk"), PelsaNia.IsDBNull(_rDortalorPhieu("makk"), Nothing)))
        txtKhoa.DataSource = dt.DefaultView.ToTable(True, "makk", "tenkk")
        txtKhoa.SelectedValue = val

        'Dạng thu chi
        val = CInt(If(AccessFlag = AccessFlags.Insert, Nothing, PelsaNia.IsDBNull(_rDortalorPhieu("madangtc"), Nothing)))
        dt = DB.StoredToDatatable(ProcNames.spgetdmdangtc, msg)
        ' An empty catalogue is an error just like a failed call. The message falls back to the
        ' fixed text when msg is empty.
        If (PelsaNia.IsNullOrEmpty(msg) AndAlso dt.Rows.Count <> 0) = False Then _
            msg = "Lỗi khi nạp danh mục dạng thu chi: " & PelsaNia.IsNullOrEmpty(msg, "Danh mục dạng thu chi chưa được khai báo.") : GoTo KetThuc
        txtDangTC.DataSource = dt
        If dt.Rows.Count > 0 Then _
            txtDangTC.SelectedValue = If(AccessFlag = AccessFlags.Insert, StInfo.DangDieuTri, val)

        val = CInt(If(AccessFlag = AccessFlags.Insert, Nothing, PelsaNia.IsDBNull(_rDortalorPhieu("mahinhthuctt"), Nothing)))
        dt = DB.StoredToDatatable(ProcNames.spgetdmhinhthuctt, msg, "khonglayksd", SqlDbType.Bit, True, "mahinhthucttinc", SqlDbType.NVarChar, If(AccessFlag = AccessFlags.Update, _rDortalorPhieu("mahinhthuctt"), DBNull.Value))
        If (PelsaNia.IsNullOrEmpty(msg) AndAlso dt.Rows.Count <> 0) = False _
            Then msg = "Lỗi khi nạp danh mục hình thức thanh toán: " & PelsaNia.IsNullOrEmpty(msg, "Danh mục hình thức thanh toán chưa được khai báo.") : GoTo KetThuc
        txtHtThToan.DataSource = dt

        If dt.Rows.Count > 0 Then _
            txtHtThToan.SelectedValue = If(AccessFlag = AccessFlags.Insert, dt.Rows(0)("mahinhthuctt"), val)

        'Ngân hàng 
        If ModThietLap.sdChuTKChiNhanhNgHang = 1 Then
            val = CInt(If(AccessFlag = AccessFlags.Insert, Nothing, PelsaNia.IsDBNull(_rDortalorPhieu("manganhang"), Nothing)))
            dt = DB.StoredToDatatable(ProcNames.spgetdmnganhang, msg)
            If Not PelsaNia.IsNullOrEmpty(msg) Then msg = "Lỗi khi nạp danh mục ngân hàng: " + msg : GoTo KetThuc

            txtNganHang.DataSource = dt
            If dt.Rows.Count > 0 Then _
                txtNganHang.SelectedValue = If(AccessFlag = AccessFlags.Insert, 0, val)

        End If

        val = CInt(If(AccessFlag = AccessFlags.Insert, Nothing, PelsaNia.IsDBNull(_rDortalorPhieu("malydotc"), Nothing)))
        dt = DB.StoredToDatatable(ProcNames.spgetdmlydotc, msg, "maloaitc", SqlDbType.Int, IntVal(MaLoaiTc), _
                                  "malydotcinc", SqlDbType.NVarChar, If(AccessFlag = AccessFlags.Update, _rDortalorPhieu("malydotc"), DBNull.Value))
        If (PelsaNia.IsNullOrEmpty(msg) AndAlso dt.Rows.Count <> 0) = False _
            Then msg = "Lỗi khi nạp danh mục lý do thu chi: " & PelsaNia.IsNullOrEmpty(msg, "Danh mục lý do thu chi thống kê chưa được khai báo.") : GoTo KetThuc

        txtLyDoTK.DataSource = dt
        ' An automatic insert (_flgTuDong) leaves the reason unselected instead of taking the
        ' first row.
        If dt.Rows.Count > 0 Then _
            txtLyDoTK.SelectedValue = If(AccessFlag = AccessFlags.Insert, If(_flgTuDong, Nothing, dt.Rows(0)("malydotc")), val)

        'Nội dung thu chi
        dt = DB.StoredToDatatable(ProcNames.spgetdmnoidungtc, msg, "maloaitc", SqlDbType.Int, IntVal(MaLoaiTc))
        ' Unlike the lists above, an empty content list is accepted; only a failed call stops the
        ' load.
        If Not PelsaNia.IsNullOrEmpty(msg) Then msg = "Lỗi khi nạp danh mục nội dung thu chi: " + msg : GoTo KetThuc
        txtNoiDung.DataSource = dt

        'Nạp mặc định tiền chọn
        dt = DB.StoredToDatatable(ProcNames.spgetmacdinhtienchontc, msg, "maloaitc", SqlDbType.Int, IntVal(MaLoaiTc))
        ' A failure here is shown at once and msg is cleared, so the load carries on and can still
        ' report success.
        If Not PelsaNia.IsNullOrEmpty(msg) Then ErrorMessage("Lỗi khi nạp danh mục mặc định tiền chọn: " + msg, "", True, True) : msg = ""

        txtTienBangSo.DataSource = dt

' Both the normal path and every failed load reach this point, so AdjustFilterTxtQuyen runs and
' the flag is restored either way. The result is True only when msg is empty.
KetThuc:
        AdjustFilterTxtQuyen()

        If Not flgBk Then _flgIgnore = False
        Return PelsaNia.IsNullOrEmpty(msg)

    End Function

End Class

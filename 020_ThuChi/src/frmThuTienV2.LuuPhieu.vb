' Saves the receipt or payment voucher being edited on the form, and for TamThu may split it into
' several vouchers when automatic splitting applies. LuuPhieu first runs gate checks: form state,
' a pre-save stored procedure, user confirmations, locked costs and, for TamThu, a comparison of
' the on-screen cost lines against reloaded data. It then groups the detail rows in
' dicCTTachPhieu, one key per voucher to write. For each group it copies the template row, fills
' numbering, invoice number, amounts, detail rows and funding-source rows, and writes them through
' DB. Every exit jumps to KetThuc, which on error or cancel of a new record deletes each voucher
' already written, and otherwise makes the form read-only.
Imports LrSystemCore
Imports LrHelperCore

Partial Public Class frmThuTienV2
    Inherits Form

    ''' <summary>
    ''' Returns True only when nothing was cancelled and msg ends empty. msg carries the error text,
    ''' and cancel is set when the user declines a prompt. lstMaThuChiOut receives every mathuchi
    ''' recorded during the call, including those removed again at KetThuc after a failure. Every
    ''' failure path jumps to KetThuc rather than returning, so cleanup runs in one place.
    ''' </summary>
    Private Function LuuPhieu(ByRef msg As String, ByRef cancel As Boolean, ByRef lstMaThuChiOut As List(Of Integer)) As Boolean
        ' Captured once at the start; later new-record decisions use flgThemMoi, while some checks
        ' still read AccessFlag directly.
        Dim flgThemMoi As Boolean = AccessFlag = AccessFlags.NewRecord
        Dim chiTietAfterCheck As DataRow()
        Dim flgDaDoiSohd As Boolean
        Dim flgSuaSoHd As Boolean
        Dim flgSuaHu As Boolean
        Dim flgDaThuDu As Boolean
        Dim dicCTTachPhieu As Dictionary(Of List(Of DataRow), DataRow)
        Dim lstChiTietConLai As List(Of DataRow)
        Dim iMaLoaiPhieuChi As Integer
        ' tbMaThuChi keeps the template row's table for the whole call. _rDortalorPhieu is
        ' reassigned inside the save loop, so this reference is what each split voucher copies
        ' from and what KetThuc restores on failure.
        Dim tbMaThuChi As DataTable = _rDortalorPhieu.Table
        ' Collects the mathuchi of each voucher just before its header is written, so KetThuc
        ' knows which ones to delete if a later step fails.
        Dim lstThuChi As New List(Of Integer)
        Dim s As String = ""
        msg = ""
        ' Timestamped step markers go to the console in order through the method; the last marker
        ' printed shows where a save stopped.
        WriteLineConsole(Now.ToString("dd/MM/yyyy HH:mm") & ": Step 1 - 1")
        If Not KiemTraTrangThaiLuuPhieu(msg) Then GoTo KetThuc
        ' KiemTraTrangThaiLuuPhieu can leave the sentinel $$$$ in msg. Because msg is then
        ' non-empty, KetThuc treats it like an error and the call returns False without saving
        ' anything.
        If msg = "$$$$" Then GoTo KetThuc

        WriteLineConsole(Now.ToString("dd/MM/yyyy HH:mm") & ": Step 1 - 2")

        If MaLoaiTc = MaLoaiTCs.TamThu Then
            ' For TamThu the All and TienBN data are reloaded before validation; a failed reload
            ' stops the save with its own message.
            If Not ReLoad(Datas.All Or Datas.TienBN, False) Then msg = "Lỗi khi nạp lại dữ liệu." : GoTo KetThuc
        End If
        WriteLineConsole(Now.ToString("dd/MM/yyyy HH:mm") & ": Step 1 - 3")
        If Not ValidateData(msg) Then GoTo KetThuc
        ' iMaLoaiPhieuChi is only ever -1 in this method, so spchktruocluuthuchi and, for Chi
        ' vouchers, the maloaiphieuchi column both receive DBNull.
        iMaLoaiPhieuChi = -1
        Dim tbCheck As DataTable =
                DB.StoredToDatatable(ProcNames.spchktruocluuthuchi, msg, "makcb", SqlDbType.NVarChar, MaKCB, "maloaitc", SqlDbType.Int, ModEnumUlt.IntVal(MaLoaiTc),
                                     "maloaiphieuchi", SqlDbType.Int, If(iMaLoaiPhieuChi = -1, DBNull.Value, iMaLoaiPhieuChi),
                                     "sauthanhtoan", SqlDbType.Bit, _rDortalorPhieu("sauthanhtoan"), "ngay", SqlDbType.DateTime, _rDortalorPhieu("ngay"),
                                     "maquyentc", SqlDbType.Int, _rDortalorPhieu("maquyentc"), "mahinhthuctt", SqlDbType.Int, _rDortalorPhieu("mahinhthuctt"),
                                     "malydotc", SqlDbType.Int, _rDortalorPhieu("malydotc"),
                                     "suaphieu", SqlDbType.Bit, AccessFlag = AccessFlags.EditRecord)
        ' The check procedure must return at least one row. An error text, a Nothing table or zero
        ' rows all stop the save under the same message prefix.
        If Not ModGiapSys.IsNullOrEmpty(msg) OrElse tbCheck Is Nothing OrElse tbCheck.Rows.Count = 0 Then
            msg = "Lỗi khi thực thi Proc spchktruocluuthuchi: " & ModGiapSys.IsNullOrEmpty(msg, "Dữ liệu Nothing.")
            GoTo KetThuc
        End If
        ' A non-empty msg column in the first row is a hard block and its text becomes the error.
        ' The alt column checked next is only a warning, which the user may accept with Yes.
        If tbCheck.Rows(0)("msg").ToString() <> "" Then
            msg = tbCheck.Rows(0)("msg").ToString()
            GoTo KetThuc
        End If
        If tbCheck.Rows(0)("alt").ToString() <> "" Then
            Dim alt As String = tbCheck.Rows(0)("alt").ToString()
            If Not (ModGiapSys.IsNullOrEmpty(alt) OrElse ModMsgBox.MsgBox(alt, "", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation,
                                                                     MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes) Then
                ' No sets cancel before anything is written, and False is returned.
                cancel = True
                GoTo KetThuc
            End If
        End If
        ' With bbNhapNoiDungThuChi = 2 an empty noidungtc needs an explicit OK. Any other answer
        ' sets cancel with msg empty, so the call returns False without showing an error.
        If ModThietLap.bbNhapNoiDungThuChi = 2 AndAlso ModGiapSys.IsNullOrEmpty(_rDortalorPhieu("noidungtc")) Then
            Const msgstr As String = "Bạn chưa nhập nội dung thu chi." & vbNewLine &
                                     "Bạn có chắc chắn muốn để trống nội dung thu chi?"
            If ModMsgBox.MsgBox(msgstr, Text, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) <> Windows.Forms.DialogResult.OK Then
                cancel = True
                GoTo KetThuc
            End If
        End If

        WriteLineConsole(Now.ToString("dd/MM/yyyy HH:mm") & ": Step 1 - 4")
        'Ràng buộc bắt buộc phải lập phiếu thu trước phiếu chi
        If MaLoaiTc = MaLoaiTCs.Chi AndAlso ModThietLap.bBbCoTienThuMoiChoChi AndAlso Not _flgTuDong Then
            ' The sum of tongtamthu and tongthu in the first _tbTienBN row must be non-zero.
            ' Vouchers generated automatically (_flgTuDong) skip this rule.
            If _tbTienBN.Rows(0)("tongtamthu") + _tbTienBN.Rows(0)("tongthu") = 0 Then
                msg = "Thiết lập " & ModGiapSys.GetMemberName(Function() ModThietLap.bBbCoTienThuMoiChoChi) & " chỉ cho phép bạn lập phiếu chi cho bệnh nhân khi bệnh nhân đã có phiếu tạm thu, thu."
                GoTo KetThuc
            End If
        End If
        ' Editing an existing TamThu voucher is refused if spchkkhoachiphitc reports dakhoa in its
        ' first table. The second table lists cost lines, and only those with dakhoa set are named
        ' in the message, each as date: item name on its own line.
        If MaLoaiTc = MaLoaiTCs.TamThu AndAlso AccessFlag = AccessFlags.EditRecord Then
            Dim ds As DataSet = DB.StoredToDataset("spchkkhoachiphitc", msg, "mathuchi", SqlDbType.Int, MaThuChi)
            If ModGiapSys.IsNullOrEmpty(msg) = False OrElse ds Is Nothing Then
                msg = "Lỗi khi kiểm tra khóa chi phí: " & ModGiapSys.IsNullOrEmpty(msg, "Dữ liệu Nothing.")
                GoTo KetThuc
            End If
            If CBool(ds.Tables(0).Rows(0)("dakhoa")) Then
                msg = "Bệnh nhân có các chi phí sau (thuộc phiếu) đã được khóa chi phí, bạn không thể sửa phiếu thu: "
                Dim arrStr As String() = (From r In ds.Tables(1) Where CBool(r("dakhoa")) Select r("ngaythang").ToString & ": " & r("tenhh").ToString).ToArray
                msg = msg + ModGiapSys.StrJoin(arrStr, "", vbCrLf & "  + ")
                GoTo KetThuc
            End If
        End If

        'Kiểm tra chênh lệch thay đổi trên chi tiết
        chiTietAfterCheck = Nothing
        If MaLoaiTc = MaLoaiTCs.TamThu Then
            ' Where(True).ToArray takes a snapshot array of the current SrcChiTiet rows, so the
            ' loops below keep working on these rows even after SrcChiTiet is reassigned. Other
            ' voucher types carry no cost lines.
            chiTietAfterCheck = SrcChiTiet.AsEnumerable().Where(Function(r As DataRow) True).ToArray
        Else
            chiTietAfterCheck = New DataRow() {}
        End If
        ' Unless _flgKhongNapLaiDlTruocLuu is set, each on-screen TamThu line is matched to
        ' _tbChiTiet by mahh and ladichvu. A missing line, a changed soluongraw or soluong, or a
        ' changed amount in any portion the user ticked sets msg and stops at the first mismatch.
        ' Unticked portions may differ without blocking.
        If Not _flgKhongNapLaiDlTruocLuu AndAlso MaLoaiTc = MaLoaiTCs.TamThu Then
            For Each rPhieuThu In chiTietAfterCheck
                Dim rWhenExcuteSp = (From r In _tbChiTiet Where r("mahh") = rPhieuThu("mahh") AndAlso
                                                                 r("ladichvu") = rPhieuThu("ladichvu")).FirstOrDefault()
                If rWhenExcuteSp Is Nothing Then
                    msg = "Chi phí [" & rPhieuThu("tenhh").ToString() & "] (Số phiếu: " & rPhieuThu("sophieu").ToString & "; Ngày: " & CDate(rPhieuThu("ngay")).ToString("dd/MM/yyyy HH:mm") & ") không tồn tại hoặc đã được thu hết tiền, xin vui lòng kiểm tra lại."
                    Exit For
                End If
                If Not (rWhenExcuteSp("mahh").Equals(rPhieuThu("mahh")) AndAlso rWhenExcuteSp("ladichvu").Equals(rPhieuThu("ladichvu")) AndAlso rWhenExcuteSp("soluongraw").Equals(rPhieuThu("soluongraw")) AndAlso
                    rWhenExcuteSp("soluong").Equals(rPhieuThu("soluong"))) Then
                    msg = "Chi phí [" & rPhieuThu("tenhh").ToString() & "] (Số phiếu: " & rPhieuThu("sophieu").ToString & "; Ngày: " & CDate(rPhieuThu("ngay")).ToString("dd/MM/yyyy HH:mm") & ") đã bị sửa đổi, xin vui lòng kiểm tra lại."
                    Exit For
                End If

                ' AndAlso binds tighter than OrElse, so each tick flag (thubn, thuch, thudc)
                ' guards only the comparison of its own amount (tienbn, tiench, tiendc).
                If rPhieuThu("thubn") AndAlso (Not rWhenExcuteSp("tienbn").Equals(rPhieuThu("tienbn"))) OrElse
                   rPhieuThu("thuch") AndAlso (Not rWhenExcuteSp("tiench").Equals(rPhieuThu("tiench"))) OrElse
                   rPhieuThu("thudc") AndAlso (Not rWhenExcuteSp("tiendc").Equals(rPhieuThu("tiendc"))) Then
                    msg = "Tiền bệnh nhân phải nộp trên chi phí [" & rPhieuThu("tenhh").ToString() & "] (Số phiếu: " & rPhieuThu("sophieu").ToString & "; Ngày: " & CDate(rPhieuThu("ngay")).ToString("dd/MM/yyyy HH:mm") & ") đã thay đổi, xin vui lòng kiểm tra lại."
                    Exit For
                End If
            Next
            ' With the total-adjustment box ticked, tiendctong is fetched again, passing DBNull as
            ' mathuchi for a new voucher. If it differs from the template row, the row and the
            ' checkbox label are updated, the box is unticked when the new value is 0, and msg
            ' asks for a review, which sends control into the refresh branch below.
            If chkGomDcTong.Checked Then
                s = ""
                Dim dblTiendctongph As Double = CDbl(DB.StoredExecuteScalar("spgettiendctong", s, "makcb", SqlDbType.NVarChar, MaKCB,
                                                                           "mathuchi", SqlDbType.Int, If(AccessFlag = AccessFlags.NewRecord, DBNull.Value, MaThuChi),
                                                                           "maloaitc", SqlDbType.Int, ModEnumUlt.IntVal(MaLoaiTc)))
                If ModGiapSys.IsNullOrEmpty(s) = False Then
                    msg = "Lỗi khi nạp tiền điều chỉnh tổng: " & s
                    GoTo KetThuc
                End If
                If dblTiendctongph <> ModGiapSys.IsDBNull(_rDortalorPhieu("tiendctong"), 0) Then
                    _rDortalorPhieu("tiendctong") = dblTiendctongph
                    If dblTiendctongph = 0R Then
                        chkGomDcTong.Checked = False
                    End If
                    ' The label shows the amount only when it is non-zero, negated for Chi
                    ' vouchers and formatted with the configured money format.
                    chkGomDcTong.Text = "Bao gồm điều chỉnh tổng chi phí" & If(_rDortalorPhieu Is Nothing OrElse Not (ModGiapSys.IsDBNull(_rDortalorPhieu("tiendctong"), 0) <> 0), "", " (" & ModHieuSys.FormatNumber(_rDortalorPhieu("tiendctong") * If(MaLoaiTc = MaLoaiTCs.Chi, -1, 1), ModThietLap.iDinhDangThanhTien_, 0, ModThietLap.iAnSo0VoNghiaTienTrenCacCs = 0) & ")")
                    msg = "Tiền điều chỉnh tổng chi phí của bệnh nhân đã thay đổi, xin vui lòng kiểm tra lại."
                End If
            End If
            ' Any mismatch found above ends the save without writing. SrcChiTiet is replaced by
            ' _tbChiTiet, each portion the user had ticked is ticked again if it still has a
            ' non-zero amount, checkbox states and totals are recomputed, and msg is returned so
            ' the user can review the refreshed lines.
            If Not ModGiapSys.IsNullOrEmpty(msg) Then
                ' CopyToDataTable throws on an empty sequence, hence the Clone for zero rows.
                ' Either way dt keeps the user's tick flags after SrcChiTiet is swapped.
                Dim dt As DataTable = If(chiTietAfterCheck.Length = 0, SrcChiTiet.Clone(), chiTietAfterCheck.CopyToDataTable)
                _flgKhongCNTien = True
                SrcChiTiet = _tbChiTiet
                For Each r As DataRow In dt.Rows
                    Dim rPhieuTiench As DataRow = (From rTl In SrcChiTiet Where rTl("mahh").Equals(r("mahh")) AndAlso
                                                                               rTl("ladichvu").Equals(r("ladichvu"))).FirstOrDefault()
                    If rPhieuTiench IsNot Nothing Then
                        If r("thubn") AndAlso ModGiapSys.IsDBNull(rPhieuTiench("tienbn"), 0) <> 0 Then rPhieuTiench("thubn") = True
                        If r("thuch") AndAlso ModGiapSys.IsDBNull(rPhieuTiench("tiench"), 0) <> 0 Then rPhieuTiench("thuch") = True
                        If r("thudc") AndAlso ModGiapSys.IsDBNull(rPhieuTiench("tiendc"), 0) <> 0 Then rPhieuTiench("thudc") = True
                    End If
                Next
                UpdateChkState()

                _flgKhongCNTien = False
                ' In the after-payment case, when totals were not already updated and the settings
                ' match, TienPhieu is set straight from tongclpnop and written in words. In every
                ' other case UpdateTongTien recomputes the totals.
                If chkSauThanhToan.Checked AndAlso Not _flgDaUpdateTongTien AndAlso
                    (ModThietLap.sdQtKhongChiHoanUng = 1 OrElse
                    ModThietLap.iAnPhieuChiHUTrenTongHopTc = 0 OrElse ModThietLap.iAnPhieuChiHUTrenTongHopTc = 2) Then
                    TienPhieu = CDec(_tbTienBN.Rows(0)("tongclpnop"))
                    SetTienBangSo(Convert.ToDouble(TienPhieu))
                Else
                    UpdateTongTien(True)
                End If

                GoTo KetThuc
            End If
        End If

        flgDaThuDu = False
        If MaLoaiTc = MaLoaiTCs.TamThu Then
            ' The final = is a comparison, evaluated after all additions, so flgDaThuDu is True
            ' when collected money plus this voucher exactly equals tongpnop. tongtamthu counts
            ' only when sdQtKhongChiHoanUng is 0 and iAnPhieuChiHUTrenTongHopTc is neither 1 nor
            ' 2. Example: tongthu 200000, tongthusau 0, tongtamthu excluded and TienPhieu 800000
            ' against tongpnop 1000000 give True.
            flgDaThuDu = _tbTienBN.Rows(0)("tongthu") + _tbTienBN.Rows(0)("tongthusau") +
                If(ModThietLap.sdQtKhongChiHoanUng = 1 OrElse ModThietLap.iAnPhieuChiHUTrenTongHopTc = 1 OrElse ModThietLap.iAnPhieuChiHUTrenTongHopTc = 2, 0, _tbTienBN.Rows(0)("tongtamthu")) +
                TienPhieu = _tbTienBN.Rows(0)("tongpnop")
        End If
        flgSuaHu = False
        If MaLoaiTc = MaLoaiTCs.TamThu Then
            ' flgSuaHu decides whether automatic hoan ung runs after the loop. It needs the
            ' settings shown, a non-zero iTdChiHoanUng, the patient paid in full by this voucher,
            ' and a non-zero tongtamthu that differs from tonghoanung.
            flgSuaHu = ModThietLap.sdQtKhongChiHoanUng = 0 AndAlso
                (ModThietLap.iAnPhieuChiHUTrenTongHopTc = 1 OrElse ModThietLap.iAnPhieuChiHUTrenTongHopTc = 2) AndAlso
                ModThietLap.iTdChiHoanUng <> 0 AndAlso flgDaThuDu AndAlso
                _tbTienBN.Rows(0)("tongtamthu") <> 0 AndAlso _tbTienBN.Rows(0)("tongtamthu") <> _tbTienBN.Rows(0)("tonghoanung")
        End If

        'Tự động tách phiếu
        dicCTTachPhieu = New Dictionary(Of List(Of DataRow), DataRow)
        lstChiTietConLai = Nothing
        If MaLoaiTc = MaLoaiTCs.TamThu Then
            Dim tongTienConLai As Decimal = 0
            Dim flgDaGomDcTong As Boolean = False
            ' Automatic splitting runs only for new vouchers, when iTdTachPhieuThuTienBN = 2 or
            ' chkTdTachPhieu is ticked, and only if split rules are loaded. The code below reads
            ' each dicCTTachPhieu key as a list of SrcChiTiet rows for one voucher, with a rule
            ' row as its value. Each portion is tied to its voucher through the rule row stored in
            ' dachonbn, dachonch or dachondc.
            If flgThemMoi AndAlso (ModThietLap.iTdTachPhieuThuTienBN = 2 OrElse chkTdTachPhieu.Checked) AndAlso
                _tbTlTuDongTach IsNot Nothing AndAlso _tbTlTuDongTach.Rows.Count > 0 Then
                DanhDauTuDongTach(SrcChiTiet, True, chkGomDcTong.Checked, dicCTTachPhieu, flgDaGomDcTong)
            End If
            ' Lines with any portion whose dachon column is DBNull are left over after splitting.
            ' They go together into one extra voucher, which takes only their unassigned portions.
            lstChiTietConLai = chiTietAfterCheck.Where(Function(r As DataRow) ModGiapSys.IsDBNull(r("dachonbn")) OrElse
                                                                              ModGiapSys.IsDBNull(r("dachonch")) OrElse
                                                                              ModGiapSys.IsDBNull(r("dachondc"))).ToList()
            If lstChiTietConLai.Count > 0 OrElse (chkGomDcTong.Checked AndAlso Not flgDaGomDcTong) Then
                ' tongTienConLai sums only the ticked, unassigned portions. The adjustment becomes
                ' a pseudo line when tiendctong plus that sum is not negative; for example, a
                ' leftover of 120000 with tiendctong -50000 gives 70000, so the line is added. A
                ' negative leftover sum without that adjustment stops the save.
                tongTienConLai = lstChiTietConLai.Sum(Function(r As DataRow) If(CBool(r("thubn")) AndAlso ModGiapSys.IsDBNull(r("dachonbn")), CDec(ModGiapSys.IsDBNull(r("tienbn"), 0)), 0D) +
                                                                             If(CBool(r("thuch")) AndAlso ModGiapSys.IsDBNull(r("dachonch")), CDec(ModGiapSys.IsDBNull(r("tiench"), 0)), 0D) +
                                                                             If(CBool(r("thudc")) AndAlso ModGiapSys.IsDBNull(r("dachondc")), CDec(ModGiapSys.IsDBNull(r("tiendc"), 0)), 0D))
                If chkGomDcTong.Checked AndAlso Not flgDaGomDcTong AndAlso _rDortalorPhieu("tiendctong") + tongTienConLai >= 0 Then
                    ' The pseudo line is given no mathanhtoanct. The detail loop uses that to
                    ' recognise it and copies its tienbn into the voucher's tiendctong instead of
                    ' writing a detail row.
                    Dim rDcTong As DataRow = SrcChiTiet.NewRow()
                    rDcTong("tenhh") = "Tiền điều chỉnh tổng"
                    rDcTong("tienbn") = _rDortalorPhieu("tiendctong")
                    rDcTong("dachonbn") = Nothing
                    lstChiTietConLai.Add(rDcTong)
                    flgDaGomDcTong = True
                ElseIf tongTienConLai < 0 Then
                    msg = "Tổng tiền trên các chi tiết thu còn lại sau khi đã tách phiếu âm nên không thể lập được phiếu, xin vui lòng lập phiếu theo cách thủ công."
                    GoTo KetThuc
                End If
                ' The leftover group is keyed with Nothing as its rule row, so later code handles
                ' it as a voucher without a rule.
                If lstChiTietConLai.Count > 0 Then dicCTTachPhieu.Add(lstChiTietConLai, Nothing)
            End If
            ' If no group was produced, cpLapPhieuThuKhongChiTiet = 1 (or 2 when the patient has
            ' already paid) still adds one empty group, giving a voucher without detail rows.
            ' Otherwise no TamThu voucher is written at all.
            If MaLoaiTc = MaLoaiTCs.TamThu AndAlso dicCTTachPhieu.Count = 0 AndAlso
                (ModThietLap.cpLapPhieuThuKhongChiTiet = 1 OrElse (ModThietLap.cpLapPhieuThuKhongChiTiet = 2 AndAlso StInfo.DaThanhToan)) Then
                dicCTTachPhieu.Add(New List(Of DataRow), Nothing)
            End If
            ' If the adjustment still has no home, it joins the first group whose own portions
            ' plus tiendctong are not negative. The Is comparison with the group's rule row counts
            ' only the portions assigned to that voucher.
            If flgThemMoi AndAlso chkGomDcTong.Checked AndAlso Not flgDaGomDcTong Then
                For Each lstCt In dicCTTachPhieu.Keys
                    Dim rMauInTmp As DataRow = dicCTTachPhieu(lstCt)
                    tongTienConLai = lstCt.Sum(Function(r As DataRow) If(CBool(r("thubn")) AndAlso r("dachonbn") Is rMauInTmp, CDec(ModGiapSys.IsDBNull(r("tienbn"), 0)), 0D) +
                                                                      If(CBool(r("thuch")) AndAlso r("dachonch") Is rMauInTmp, CDec(ModGiapSys.IsDBNull(r("tiench"), 0)), 0D) +
                                                                      If(CBool(r("thudc")) AndAlso r("dachondc") Is rMauInTmp, CDec(ModGiapSys.IsDBNull(r("tiendc"), 0)), 0D))
                    If tongTienConLai + _rDortalorPhieu("tiendctong") >= 0 Then
                        Dim rDcTong As DataRow = SrcChiTiet.NewRow()
                        rDcTong("tenhh") = "Tiền điều chỉnh tổng"
                        rDcTong("tienbn") = _rDortalorPhieu("tiendctong")
                        rDcTong("dachonbn") = Nothing
                        lstCt.Add(rDcTong)
                        flgDaGomDcTong = True
                        Exit For
                    End If
                Next
            End If
            ' A ticked adjustment that fits no group stops a new save. Without this check the
            ' adjustment would be missing, because tiendctong is cleared on each new voucher and
            ' set back only from the pseudo line.
            If flgThemMoi AndAlso chkGomDcTong.Checked AndAlso Not flgDaGomDcTong Then
                msg = "Phần mềm không thể tìm được phiếu thu có thể ghép được tiền điều chỉnh tổng vào, xin vui lòng lập phiếu theo cách thủ công."
                GoTo KetThuc
            End If
        End If

        WriteLineConsole(Now.ToString("dd/MM/yyyy HH:mm") & ": Step 1 - 6")
        ' flgSuaSoHd is True when the typed invoice number differs from the stored one. For a
        ' modified row the Original version is compared, so in-memory edits to the row do not hide
        ' a change.
        flgSuaSoHd = txtSoHoaDon.Text <> If(_rDortalorPhieu.RowState = DataRowState.Modified, _rDortalorPhieu("sohoadon", DataRowVersion.Original).ToString(),
                                            _rDortalorPhieu("sohoadon").ToString())
        WriteLineConsole(Now.ToString("dd/MM/yyyy HH:mm") & ": Step 1 - 7")

        'Gom các phiếu tách có cùng mã gom
        If dicCTTachPhieu.Count > 0 AndAlso _tbTlTuDongTach IsNot Nothing AndAlso _tbTlTuDongTach.Columns.Contains("magom") Then
            Dim dicCTTachPhieuNew As New HashSet(Of KeyValuePair(Of List(Of DataRow), DataRow))
            Dim lstCTTachPhieuNew As New Dictionary(Of List(Of DataRow), DataRow)
            For Each pair In dicCTTachPhieu
                If dicCTTachPhieuNew.Contains(pair) Then Continue For
                If pair.Value Is Nothing OrElse ModGiapSys.IsDBNull(pair.Value("magom")) Then
                    lstCTTachPhieuNew.Add(pair.Key, pair.Value)
                    dicCTTachPhieuNew.Add(pair)
                    Continue For
                End If
                Dim iMagom As Integer = CInt(pair.Value("magom"))
                Dim ltmp = (From kv As KeyValuePair(Of List(Of DataRow), DataRow) In dicCTTachPhieu
                            Where kv.Value IsNot Nothing AndAlso Not ModGiapSys.IsDBNull(kv.Value("magom"))
                            Where CInt(kv.Value("magom")) = iMagom AndAlso Not dicCTTachPhieuNew.Contains(kv)).ToArray()
                Dim lstCtGom As New List(Of DataRow)
                For Each pair2 In ltmp
                    For Each rthuoc In pair2.Key
                        If rthuoc("dachonbn") Is pair2.Value Then
                            rthuoc("dachonbn") = pair.Value
                        End If
                        If rthuoc("dachonch") Is pair2.Value Then
                            rthuoc("dachonch") = pair.Value
                        End If
                        If rthuoc("dachondc") Is pair2.Value Then
                            rthuoc("dachondc") = pair.Value
                        End If
                    Next
                    lstCtGom.AddRange(pair2.Key)
                    dicCTTachPhieuNew.Add(pair2)
                Next
                lstCTTachPhieuNew.Add(lstCtGom, pair.Value)
            Next
            dicCTTachPhieu = lstCTTachPhieuNew
        End If

        ' Non-TamThu vouchers always get one empty group, so the save loop runs exactly once for
        ' them.
        If MaLoaiTc <> MaLoaiTCs.TamThu AndAlso dicCTTachPhieu.Count = 0 Then dicCTTachPhieu.Add(New List(Of DataRow), Nothing)

        Dim tbNguonTien As DataTable = Nothing
        'Xử lý thông tin đối trừ tạm thu
        If Not _rDoiTruTamThu Is Nothing Then
            If ModThietLap.sdQtKhongChiHoanUng = 1 AndAlso MaLoaiTc = MaLoaiTCs.TamThu AndAlso
                chkSauThanhToan.Checked Then
                ' The requested offset amount may not exceed doitrutamthucl from _tbTienMacDinh. A
                ' larger value stops the save before any voucher is written.
                Dim doiTruTamThuCL As Decimal = CDec(ModGiapSys.IsDBNull(_tbTienMacDinh.Rows(0)("doitrutamthucl"), 0))
                If ModGiapSys.IsNullOrEmpty(_rDoiTruTamThu("sotien"), 0) > doiTruTamThuCL Then
                    msg = "Tiền đối trừ tạm thu [" & CDec(ModGiapSys.IsNullOrEmpty(_rDoiTruTamThu("sotien"), 0)).ToString("N2") & "], không được phép lớn hơn số tiền tối đa còn lại có thể đối trừ [" & doiTruTamThuCL.ToString("N2") & "]."
                    GoTo KetThuc
                End If
            End If

            tbNguonTien = SrcNguonTien
        End If

        ' Taken once before the loop as the base for the ratio hs, which scales each split
        ' voucher's amount and funding sources.
        Dim tongTienPhieUChi As Decimal = TongTienChiTietDc
        ' Rebuilt to hold the header row of every voucher written in this call; the
        ' sequence-number step after the loop walks it.
        _lstDortalorPhieu.Clear()
        flgDaDoiSohd = False

        ' Each pass writes one voucher. It copies the template table, so every split voucher
        ' starts from the same header values. DataTable.Copy keeps RowState and original
        ' values, so an edited voucher is still written as an update, and
        ' DataRowVersion.Original stays readable. _rDortalorPhieu points at the newest copy, so
        ' after the loop every use of it refers to the last voucher.
        For Each rToThuChi In dicCTTachPhieu.Keys
            Dim tbDortalorPhieuTmp As DataTable = tbMaThuChi.Copy()
            _rDortalorPhieu = tbDortalorPhieuTmp.Rows(0)
            _lstDortalorPhieu.Add(_rDortalorPhieu)
            ' rMauIn is the group's rule row, or Nothing for a leftover or unsplit voucher. It
            ' supplies the print template, invoice book, reason and split code below.
            Dim rMauIn As DataRow = dicCTTachPhieu(rToThuChi)
            If flgThemMoi Then
                Dim chuoinam As String = CDate(_rDortalorPhieu("ngay")).ToString("yy")
                ' Each split voucher gets its own mathuchi from the generator, and an error text
                ' aborts through KetThuc.
                _rDortalorPhieu("mathuchi") = ModHeThong.fSinhMaDb(DB, TbNames.thuchi, "mathuchi", "", "", "", False, False, msg)
                If Not ModGiapSys.IsNullOrEmpty(msg) Then msg = "Lỗi khi sinh mathuchi: " & msg : GoTo KetThuc
                _rDortalorPhieu("makcb") = MaKCB
                ' A sophieu already set on the template is kept. Otherwise one is generated with
                ' prefix T for TamThu, C for Chi or U for other types, followed by the two-digit
                ' year of ngay. Numbering runs among vouchers whose ngay has the same two-digit
                ' year: style 112 gives yyyymmdd, whose third and fourth characters are yy.
                If ModGiapSys.IsDBNull(_rDortalorPhieu("sophieu")) Then _rDortalorPhieu("sophieu") = ModHeThong.fSinhMaDb(DB, TbNames.thuchi, "sophieu", If(MaLoaiTc = MaLoaiTCs.TamThu, "T", If(MaLoaiTc = MaLoaiTCs.Chi, "C", "U")) & chuoinam, "SUBSTRING(CONVERT(NVARCHAR, ngay, 112), 3, 2) = " & chuoinam, "000000", False, False, msg)
                ' A blank generated number counts as a failure even when no error text came back.
                If Not ModGiapSys.IsNullOrEmpty(msg) OrElse ModGiapSys.IsNullOrEmpty(_rDortalorPhieu("sophieu")) Then msg = ModGiapSys.IsNullOrEmpty(msg, "Không sinh được số phiếu.", "Lỗi khi sinh số phiếu: " & msg) : GoTo KetThuc
                If Not ModGiapSys.IsNullOrEmpty(msg) Then GoTo KetThuc
                _rDortalorPhieu("maloaitc") = ModEnumUlt.IntVal(MaLoaiTc)

                ' An explicit _maNVLapPhieu other than Integer.MinValue or 0 wins. Otherwise the
                ' current user id is used, or DBNull if there is none.
                If _maNVLapPhieu <> Integer.MinValue AndAlso _maNVLapPhieu <> 0 Then _rDortalorPhieu("manv") = _maNVLapPhieu Else _rDortalorPhieu("manv") = If(ModGiapSys.IsNullOrEmpty(ModSystem.iNguoiDungID_), DBNull.Value, ModSystem.iNguoiDungID_)
                ' ailam gets the actor text plus, in parentheses and joined by dashes, the reasons
                ' behind how this voucher was created, such as automatic splitting or generation
                ' at discharge payment.
                Dim sAiLam As String = ModHieuHel.AiLam()
                Dim arrList As New List(Of String)
                If MaLoaiTc = MaLoaiTCs.TamThu AndAlso ModThietLap.iTdTachPhieuThuTienBN = 2 Then
                    arrList.Add("Tự động tách phiếu (iTdTachPhieuThuTienBN = 2)")
                ElseIf Not rMauIn Is Nothing Then
                    arrList.Add("Tự động tách phiếu")
                ElseIf MaLoaiTc = MaLoaiTCs.TamThu AndAlso ModThietLap.iTdTachPhieuThuTienBN = 1 AndAlso Not chkTdTachPhieu.Checked Then
                    arrList.Add("Không tự động tách phiếu (iTdTachPhieuThuTienBN = 1 nhưng người dùng bỏ tích tự động tách)")
                End If
                If _flgTuDong Then
                    arrList.Add("Được sinh tự động khi thanh toán ra viện")
                End If

                If arrList.Count > 0 Then
                    sAiLam += vbNewLine & "(" & ModGiapSys.StrJoin(arrList.ToArray(), " - ") & ")"
                End If
                _rDortalorPhieu("ailam") = sAiLam
                If _rDortalorPhieu.Table.Columns.Contains("ct") Then
                    _rDortalorPhieu("ct") = Me.StInfo.NgayDangKy.ToString("yyMM")
                End If

                ' maythuchien is filled from spaddmaythuchien for the current machine name. A
                ' failure is only shown and leaves the column as it was; it does not stop the
                ' save.
                If _rDortalorPhieu.Table.Columns.Contains("maythuchien") Then
                    Dim ThisTextModified As String = ""
                    Dim tb = DB.StoredToDatatable(ProcNames.spaddmaythuchien, ThisTextModified,
                        "mayth", SqlDbType.NVarChar, ModSystem.sTenMayCon_)

                    If Not ModGiapSys.IsNullOrEmpty(ThisTextModified) Then
                        ThisTextModified = "Lỗi khi thêm máy thực hiện vào danh mục: " & ThisTextModified
                        ErrorMessage(ThisTextModified)
                    End If
                    If ModGiapSys.IsNullOrEmpty(ThisTextModified) AndAlso tb.Rows.Count > 0 Then
                        _rDortalorPhieu("maythuchien") = tb.Rows(0)("id")
                    End If
                End If
            End If

            ' Only Chi vouchers keep a payment type. For every other type the three Chi-only flags
            ' are set to False and maloaiphieuchi is cleared.
            If MaLoaiTc = MaLoaiTCs.Chi Then
                _rDortalorPhieu("maloaiphieuchi") = If(iMaLoaiPhieuChi = -1, DBNull.Value, iMaLoaiPhieuChi)
            Else
                _rDortalorPhieu("chihoanung") = False
                _rDortalorPhieu("chingoaivien") = False
                _rDortalorPhieu("hotrongheo") = False

                _rDortalorPhieu("maloaiphieuchi") = DBNull.Value
            End If

            ' Each optional header field is copied from the form only when its setting is on.
            ' Otherwise the value in the copied template row stays.
            If ModThietLap.bSdTkNoiTkCo Then
                _rDortalorPhieu("tkno") = txtTkNo.Text
                _rDortalorPhieu("tkco") = txtTkCo.Text
            End If

            If ModThietLap.bSdTenDvMaSoThueSoTK Then
                _rDortalorPhieu("tendonvi") = txtTenDV.Text
                _rDortalorPhieu("masothue") = txtMaSoThue.Text
                _rDortalorPhieu("sotaikhoan") = txtSoTaiKhoan.Text
            End If

            If ModThietLap.sdChuTKChiNhanhNgHang = 1 Then
                _rDortalorPhieu("chutaikhoan") = txtChuTaiKhoan.Text
                _rDortalorPhieu("chinhanh") = txtChiNhanh.Text
                _rDortalorPhieu("manganhang") = If(txtNganHang.SelectedRow Is Nothing, DBNull.Value, txtNganHang.SelectedValue)
            End If
            If ModThietLap.sdDiaChiDonViThuChi = 1 Then
                _rDortalorPhieu("diachidonvi") = txtDiaChiDV.Text
            End If
            If Not rMauIn Is Nothing Then _rDortalorPhieu("mauin") = rMauIn("mauin")
            ' tiendctong is cleared on every new voucher, and on edits when the box is unticked.
            ' The detail loop sets it back only on the voucher holding the pseudo adjustment line,
            ' so the adjustment is recorded once.
            If flgThemMoi OrElse Not chkGomDcTong.Checked Then
                _rDortalorPhieu("tiendctong") = DBNull.Value
            End If
            If flgThemMoi Then
                ' A rule with its own maquyentc puts this voucher on that invoice book.
                If rMauIn IsNot Nothing AndAlso Not ModGiapSys.IsDBNull(rMauIn("maquyentc")) Then
                    _rDortalorPhieu("maquyentc") = rMauIn("maquyentc")
                End If
                'Tự sinh lại hóa đơn
                If Not ModGiapSys.IsNullOrEmpty(txtSoHoaDon.Text) AndAlso Not flgDaDoiSohd AndAlso _rDortalorPhieu("maquyentc").Equals(tbMaThuChi.Rows(0)("maquyentc")) Then
                    _rDortalorPhieu("sohoadon") = txtSoHoaDon.Text
                    flgDaDoiSohd = True
                ElseIf ChkSinhSoHD() Then
                    _rDortalorPhieu("sohoadon") = ClsThanhToan.SinhSoHoaDonDb(DB, MaLoaiTc, MaLoaiTcKhacs.None,
                        CInt(_rDortalorPhieu("maquyentc")), ModSystem.iNguoiDungID_, "", msg)
                End If
                If Not ModGiapSys.IsNullOrEmpty(msg) Then msg = "Lỗi khi sinh số hóa đơn: " & msg : GoTo KetThuc
            End If

            WriteLineConsole(Now.ToString("dd/MM/yyyy HH:mm") & ": Step 1 - 8")

            ' A voucher without a rule row also takes an unused typed number here. This covers
            ' edits, where the block above is skipped.
            If rMauIn Is Nothing AndAlso Not flgDaDoiSohd AndAlso
               Not ModGiapSys.IsNullOrEmpty(txtSoHoaDon.Text) Then
                _rDortalorPhieu("sohoadon") = txtSoHoaDon.Text
            End If

            'Kiểm tra số hóa đơn có trùng nhau không
            If Not ModGiapSys.IsNullOrEmpty(_rDortalorPhieu("sohoadon")) AndAlso
                Not KiemTraSoHoaDon(CInt(ModGiapSys.IsDBNull(_rDortalorPhieu("maquyentc"), Integer.MinValue)), _rDortalorPhieu("sohoadon").ToString(), msg) Then GoTo KetThuc
            ' After KiemTraSoHoaDon, spchksohoadon looks for the same number on the same book and
            ' voucher type among undeleted vouchers. A hit is a clash for a new voucher, or for an
            ' edit when it belongs to another mathuchi.
            If Not ModGiapSys.IsNullOrEmpty(_rDortalorPhieu("sohoadon")) Then
                Dim tbCheckSoHd As DataTable = DB.StoredToDatatable(ProcNames.spchksohoadon, msg, "maquyentc", SqlDbType.Int, _rDortalorPhieu("maquyentc"),
                                                   "sohoadon", SqlDbType.NVarChar, _rDortalorPhieu("sohoadon"), "maloaitc", SqlDbType.Int, ModEnumUlt.IntVal(MaLoaiTc),
                                                   "maloaitckhac", SqlDbType.Int, DBNull.Value, "deleted", SqlDbType.Bit, False, "mathuchi", SqlDbType.Int, DBNull.Value)
                If Not (ModGiapSys.IsNullOrEmpty(msg) AndAlso tbCheckSoHd IsNot Nothing) Then
                    msg = "Lỗi khi kiểm tra sự tồn tại của số hóa đơn: " & ModGiapSys.IsNullOrEmpty(msg, "Dữ liệu Nothing.")
                    GoTo KetThuc
                End If
                If tbCheckSoHd.Rows.Count() > 0 AndAlso (AccessFlag = AccessFlags.NewRecord OrElse
                                                     AccessFlag = AccessFlags.EditRecord AndAlso
                                                     tbCheckSoHd.Rows(0)("mathuchi") <> MaThuChi) Then
                    msg = "Số hóa đơn [" + _rDortalorPhieu("sohoadon").ToString() +
                        "] trên quyển [" + tbCheckSoHd.Rows(0)("tenquyen").ToString() +
                        "] đã được lập trên hệ thống cho bệnh nhân [" + tbCheckSoHd.Rows(0)("makcb").ToString() +
                        "] số phiếu [" + tbCheckSoHd.Rows(0)("sophieu").ToString() + "]."
                    ' Yes generates a fresh number and checks it a second time. Cancel, which is
                    ' the default button, aborts with cancel set and msg cleared.
                    Select Case ModMsgBox.MsgBox(msg & vbNewLine & "Bạn có muốn sinh số hóa đơn mới cho phiếu " +
                                 ModEnumUlt.DisplayedText(MaLoaiTc) + " hiện tại?", "", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation,
                                                         MessageBoxDefaultButton.Button3)
                        Case Windows.Forms.DialogResult.Yes
                            _rDortalorPhieu("sohoadon") = ClsThanhToan.SinhSoHoaDonDb(DB, MaLoaiTc,
                                MaLoaiTcKhacs.None, CInt(_rDortalorPhieu("maquyentc")),
                                ModSystem.iNguoiDungID_, "", msg)
                            'Kiểm tra chặt lần 2
                            If Not KiemTraSoHoaDon(CInt(_rDortalorPhieu("maquyentc")), CStr(_rDortalorPhieu("sohoadon")), msg) Then GoTo KetThuc
                            ' The text box is updated only for the voucher without a rule row, the
                            ' one the typed number belongs to.
                            If rMauIn Is Nothing Then txtSoHoaDon.Text = _rDortalorPhieu("sohoadon").ToString()
                        Case Windows.Forms.DialogResult.Cancel
                            cancel = True
                            msg = ""
                            GoTo KetThuc
                    End Select
                End If
            End If
            WriteLineConsole(Now.ToString("dd/MM/yyyy HH:mm") & ": Step 1 - 9")
            ' A typed number clears the book's remembered generator state through
            ' spbonhosinhsohoadon. Otherwise the SinhMaTM counter for this book is raised to the
            ' used number when it is lower; for example, a counter of 120 with invoice 125 becomes
            ' 125, so the stored counter is not left below a number already on a voucher.
            If flgSuaSoHd Then
                DB.StoredExec("spbonhosinhsohoadon", msg, "maquyentc", SqlDbType.Int, _rDortalorPhieu("maquyentc"))
                If Not ModGiapSys.IsNullOrEmpty(msg) Then msg = "Lỗi khi bỏ nhớ sinh số hóa đơn: " & msg : GoTo KetThuc
            ElseIf Not ModGiapSys.IsNullOrEmpty(_rDortalorPhieu("sohoadon")) Then
                Dim sohd As Integer = CInt(_rDortalorPhieu("sohoadon"))
                Dim tbSinhma = DB.LayBangTheoTen(TbNames.SinhMaTM, msg, "TableName = 'thuchi' AND ColumnName = 'sohoadon' AND wh = 'maquyentc = " & _rDortalorPhieu("maquyentc") & "'")
                If Not ModGiapSys.IsNullOrEmpty(msg) OrElse tbSinhma Is Nothing Then msg = "Lỗi khi nạp bảng sinh mã: " & ModGiapSys.IsNullOrEmpty(msg, "Dữ liệu Nothing.") : GoTo KetThuc
                If tbSinhma.Rows.Count > 0 AndAlso tbSinhma.Rows(0)("value") < sohd Then 'kiểm tra số hóa đơn của quyển
                    tbSinhma.Rows(0)("value") = sohd
                    DB.CNDatatable(tbSinhma, TbNames.SinhMaTM, msg, True)
                    If Not ModGiapSys.IsNullOrEmpty(msg) Then msg = "Lỗi khi cập nhật lại dữ liệu bảng SinhMaTM: " + msg : GoTo KetThuc
                End If
            End If
            WriteLineConsole(Now.ToString("dd/MM/yyyy HH:mm") & ": Step 1 - 10")
            ' The patient's money summary goes into the info column. A failed lookup is only
            ' shown, and msg is cleared, so the save continues without info.
            Dim tbInfo As DataTable = ClsThanhToan.LayTienBNdb(DB, MaKCB, LayTienBNOptions.None, msg)
            If ModGiapSys.IsNullOrEmpty(msg) AndAlso Not tbInfo Is Nothing AndAlso tbInfo.Rows.Count > 0 Then
                Dim strInfo As String = <s>@bntongcphi = {bntongcphi}, @bntongcphivp = {bntongcphivp}, @bntongtung = {bntongtung}, @bntonghung = {bntonghung}, @bntongtienbh = {bntongtienbh}, @bntongtienbn = {bntongtienbn}, @bntongtiench = {bntongtiench}, @bntongtiendc = {bntongtiendc}, @bntongpnop = {bntongpnop}, @bntongdnop = {bntongdnop}</s>.Value
                ' Each figure is formatted, then dots are removed and commas become dots; for
                ' example, a formatted 1.234.567,5 becomes 1234567.5. Each brace placeholder in
                ' the template text is replaced once.
                strInfo = strInfo.Replace("{bntongcphi}", ModHieuSys.FormatNumber(tbInfo.Rows(0)("tong51"), ModThietLap.iDinhDangThanhTien_, 0, False).Replace(".", "").Replace(",", "."))
                strInfo = strInfo.Replace("{bntongcphivp}", ModHieuSys.FormatNumber(tbInfo.Rows(0)("tongcphivp"), ModThietLap.iDinhDangThanhTien_, 0, False).Replace(".", "").Replace(",", "."))

                strInfo = strInfo.Replace("{bntongtung}", ModHieuSys.FormatNumber(tbInfo.Rows(0)("tongtamthu"), ModThietLap.iDinhDangThanhTien_, 0, False).Replace(".", "").Replace(",", "."))
                strInfo = strInfo.Replace("{bntonghung}", ModHieuSys.FormatNumber(tbInfo.Rows(0)("tonghoanung"), ModThietLap.iDinhDangThanhTien_, 0, False).Replace(".", "").Replace(",", "."))

                strInfo = strInfo.Replace("{bntongtienbh}", ModHieuSys.FormatNumber(tbInfo.Rows(0)("tongtienbhtt"), ModThietLap.iDinhDangThanhTien_, 0, False).Replace(".", "").Replace(",", "."))
                strInfo = strInfo.Replace("{bntongtienbn}", ModHieuSys.FormatNumber(tbInfo.Rows(0)("tongtienbntt"), ModThietLap.iDinhDangThanhTien_, 0, False).Replace(".", "").Replace(",", "."))

                strInfo = strInfo.Replace("{bntongtiench}", ModHieuSys.FormatNumber(tbInfo.Rows(0)("tongtienchenh"), ModThietLap.iDinhDangThanhTien_, 0, False).Replace(".", "").Replace(",", "."))
                strInfo = strInfo.Replace("{bntongtiendc}", ModHieuSys.FormatNumber(tbInfo.Rows(0)("tongdieuchinh"), ModThietLap.iDinhDangThanhTien_, 0, False).Replace(".", "").Replace(",", "."))
                strInfo = strInfo.Replace("{bntongpnop}", ModHieuSys.FormatNumber(tbInfo.Rows(0)("tongpnop"), ModThietLap.iDinhDangThanhTien_, 0, False).Replace(".", "").Replace(",", "."))
                ' bntongdnop is tongthu plus tongthusau. When editing, the original sotien of this
                ' voucher is subtracted, so its old amount is left out.
                strInfo = strInfo.Replace("{bntongdnop}", ModHieuSys.FormatNumber(tbInfo.Rows(0)("tongthu") + tbInfo.Rows(0)("tongthusau") - (If(AccessFlag = AccessFlags.NewRecord, 0, _rDortalorPhieu("sotien", DataRowVersion.Original))), ModThietLap.iDinhDangThanhTien_, 0, False).Replace(".", "").Replace(",", "."))

                _rDortalorPhieu("info") = strInfo
            Else
                ErrorMessage("Lỗi khi nạp dữ liệu tiền của bệnh nhân: " & ModGiapSys.IsNullOrEmpty(msg, "Dữ liệu Nothing."))
                msg = ""
            End If
            WriteLineConsole(Now.ToString("dd/MM/yyyy HH:mm") & ": Step 1 - 11")
            ' New vouchers take malydotc and matdtach from the rule row when there is one.
            If flgThemMoi Then
                If Not rMauIn Is Nothing AndAlso Not ModGiapSys.IsNullOrEmpty(rMauIn("malydotc")) Then _rDortalorPhieu("malydotc") = rMauIn("malydotc")
                If Not rMauIn Is Nothing Then
                    _rDortalorPhieu("matdtach") = rMauIn("matdtach")
                End If
            End If

            Dim tbChiTietTc As DataTable = Nothing
            ' Detail rows are built only when the group has lines. The existing thuchict rows for
            ' this mathuchi are loaded and each gets thubn = 1 before defaults are applied and new
            ' rows are added.
            If rToThuChi.Count > 0 Then
                tbChiTietTc = DB.LayBangTheoTen(TbNames.thuchict, msg, "mathuchi = " & _rDortalorPhieu("mathuchi"))
                If Not ModGiapSys.IsNullOrEmpty(msg) Then msg = "Lỗi khi nạp dữ liệu bảng thuchict: " & msg : GoTo KetThuc
                Call (From r As DataRow In tbChiTietTc.Rows).ToList().ForEach(Sub(r) r("thubn") = 1)
                Dim flgCoMaKhoan As Boolean = tbChiTietTc.Columns.Contains("makhoan")
                ModHieuCom.LayGiaTriMacDinh(tbChiTietTc, TbNames.thuchict)

                Dim rChiTietTc As DataRow = Nothing

                For Each r As DataRow In rToThuChi
                    rMauIn = dicCTTachPhieu(rToThuChi)
                    If ModGiapSys.IsDBNull(r("mathanhtoanct")) Then
                        _rDortalorPhieu("tiendctong") = r("tienbn")
                    Else
                        ' capNhatDong adds one thuchict row linked to the current line's
                        ' mathanhtoanct, plus makhoan when that column exists. A line can produce
                        ' up to three rows, one each for the patient, hao phi and adjustment
                        ' portions, tagged through maloaictthu with the TamThu or ThanhToan kind.
                        Dim capNhatDong As Func(Of DataRow) = Function()
                                                                  Dim rtmp As DataRow = tbChiTietTc.NewRow()
                                                                  rtmp("mathuchi") = _rDortalorPhieu("mathuchi")
                                                                  rtmp("mathanhtoanct") = r("mathanhtoanct")
                                                                  If flgCoMaKhoan Then rtmp("makhoan") = r("makhoan")
                                                                  tbChiTietTc.Rows.Add(rtmp)
                                                                  Return rtmp
                                                              End Function
                        ' A portion belongs to this voucher when it is ticked and either the
                        ' voucher has no rule row and the portion is unassigned (DBNull), or the
                        ' portion's dachon column holds this very rule row.
                        If r("thubn") AndAlso ((rMauIn Is Nothing AndAlso ModGiapSys.IsDBNull(r("dachonbn"))) OrElse
                                (rMauIn IsNot Nothing AndAlso r("dachonbn") Is rMauIn)) Then
                            rChiTietTc = capNhatDong()
                            rChiTietTc("sotien") = r("tienbn")
                            rChiTietTc("maloaictthu") = If(MaLoaiTc = MaLoaiTCs.TamThu, MaLoaiCtThus.BenhNhanTamThu, MaLoaiCtThus.BenhNhanThanhToan)
                        End If
                        If r("thuch") AndAlso ((rMauIn Is Nothing AndAlso ModGiapSys.IsDBNull(r("dachonch"))) OrElse
                                (rMauIn IsNot Nothing AndAlso r("dachonch") Is rMauIn)) Then
                            rChiTietTc = capNhatDong()
                            rChiTietTc("sotien") = r("tiench")
                            rChiTietTc("maloaictthu") = If(MaLoaiTc = MaLoaiTCs.TamThu, MaLoaiCtThus.HaoPhiTamThu, MaLoaiCtThus.HaoPhiThanhToan)
                        End If
                        If r("thudc") AndAlso ((rMauIn Is Nothing AndAlso ModGiapSys.IsDBNull(r("dachondc"))) OrElse
                                (rMauIn IsNot Nothing AndAlso r("dachondc") Is rMauIn)) Then
                            rChiTietTc = capNhatDong()
                            rChiTietTc("sotien") = r("tiendc")
                            rChiTietTc("maloaictthu") = If(MaLoaiTc = MaLoaiTCs.TamThu, MaLoaiCtThus.DieuChinhTamThu, MaLoaiCtThus.DieuChinhThanhToan)
                        End If
                    End If
                Next
            End If
            WriteLineConsole(Now.ToString("dd/MM/yyyy HH:mm") & ": Step 1 - 12")
            ' cong and hs start as the full total and ratio 1. The funding-source rows use these
            ' values when amounts are not recomputed.
            Dim cong As Decimal = tongTienPhieUChi
            Dim hs As Decimal = 1
            ' Once the voucher has been sent to the tax system, amounts are not rewritten and
            ' detail rows are not saved.
            If Not DaGuiLenThue Then
                ' With several TamThu vouchers, each gets a share of TienPhieu in proportion to
                ' its detail total plus its rounded tiendctong, against the total taken before the
                ' loop. Example: details of 100000 out of 300000 give hs 1/3, so a TienPhieu of
                ' 300000 gives sotien 100000. Rows with hanhdong 3 are left out, and a zero base
                ' gives hs 0.
                If MaLoaiTc = MaLoaiTCs.TamThu AndAlso dicCTTachPhieu.Count <> 1 Then
                    _rDortalorPhieu("tongtienchitiet") = tbChiTietTc.AsEnumerable().Where(Function(r) r("hanhdong") <> 3).Sum(Function(r) CDec(r("sotien")))
                    cong = _rDortalorPhieu("tongtienchitiet") + ModGiapSys.Round(CDec(ModGiapSys.IsDBNull(_rDortalorPhieu("tiendctong"), 0)), 2)
                    hs = If(tongTienPhieUChi = 0, 0, cong / tongTienPhieUChi)
                    _rDortalorPhieu("sotien") = TienPhieu * hs
                Else
                    ' A single voucher takes the form totals unchanged.
                    _rDortalorPhieu("tongtienchitiet") = TongTienChiTiet
                    _rDortalorPhieu("sotien") = TienPhieu
                End If
            End If
            WriteLineConsole(Now.ToString("dd/MM/yyyy HH:mm") & ": Step 1 - 13")
            ' The id is recorded before the header write, so KetThuc also removes a voucher whose
            ' header was saved but whose later steps failed.
            lstThuChi.Add(CInt(_rDortalorPhieu("mathuchi")))
            'Lưu cuống phiếu
            DB.CNDatatable(_rDortalorPhieu.Table, TbNames.thuchi, msg, True)
            ' A failed header write is also logged to FrmThuChi.err, with the user's id, login
            ' name, full name and the row's values.
            If Not ModGiapSys.IsNullOrEmpty(msg) Then
                msg = "Lỗi khi lưu cuống phiếu: " + msg
                ModSystem.SaveLog(msg & vbCrLf & <s>
        Thông tin:
            iNguoiDungID_: <%= ModSystem.iNguoiDungID_ %>
            sTenDangNhap_: <%= ModSystem.sTenDangNhap_ %>
            sHoTenNguoiDung_: <%= ModSystem.sHoTenNguoiDung_ %>
        Dữ liệu:
        <%= ModGiapSys.ToValsString(_rDortalorPhieu, Nothing, False, False) %></s>.Value(), "FrmThuChi.err")
                GoTo KetThuc
            End If
            'Lưu chi tiết phiếu thu
            If Not DaGuiLenThue AndAlso Not tbChiTietTc Is Nothing Then
                DB.CNDatatable(tbChiTietTc, TbNames.thuchict, msg, True)
                If Not ModGiapSys.IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi lưu chi tiết phiếu: " & msg
                    GoTo KetThuc
                End If
            End If

            Dim iMaThuChi As Integer = CInt(_rDortalorPhieu("mathuchi"))
            Dim sSoPhieu As String = _rDortalorPhieu("sophieu").ToString()
            ' Funding-source rows are handled for TamThu when sdQtKhongChiHoanUng = 1, and
            ' whenever an offset table was taken from the form. Errors here are logged and shown
            ' but never abort the save.
            If (MaLoaiTc = MaLoaiTCs.TamThu AndAlso ModThietLap.sdQtKhongChiHoanUng = 1) OrElse tbNguonTien IsNot Nothing Then
                'Lưu dữ liệu bảng thuchinguontien
                Dim flgSdQtKhongChiHoanUng As Boolean = MaLoaiTc = MaLoaiTCs.TamThu AndAlso ModThietLap.sdQtKhongChiHoanUng = 1
                Dim tbTCNguonTien As DataTable = DB.LayBangTheoTen(TbNames.thuchinguontien, s, "mathuchi = " & iMaThuChi)
                If ModGiapSys.IsNullOrEmpty(s) Then
                    For i As Integer = 0 To tbTCNguonTien.Rows.Count - 1
                        Dim rNguonTienSrc As DataRow = Nothing
                        If Not tbNguonTien Is Nothing Then
                            rNguonTienSrc = (From rntsrc In tbNguonTien Where rntsrc("manguontien") = tbTCNguonTien.Rows(i)("manguontien")).FirstOrDefault()
                        End If

                        ' A saved row is deleted when the form's matching source, other than
                        ' MacDinh, now has a zero amount.
                        If rNguonTienSrc IsNot Nothing AndAlso
                            rNguonTienSrc("manguontien") <> ModEnumUlt.IntVal(NguonTiens.MacDinh) AndAlso ModGiapSys.IsDBNull(rNguonTienSrc("sotien"), 0) = 0 Then
                            tbTCNguonTien.Rows(i).Delete()
                        End If
                    Next

                    ' With no form table and the after-payment box ticked, up to three offset rows
                    ' are built from _tbTienMacDinh: DoiTruTamThu, DoiTruTienChi and
                    ' DoiTruLechTienThu. Each non-zero remainder is scaled by hs and capped at
                    ' cong; for example, 90000 with hs 0.5 gives 45000, cut to 30000 when cong is
                    ' 30000.
                    If flgSdQtKhongChiHoanUng AndAlso chkSauThanhToan.Checked AndAlso tbNguonTien Is Nothing Then
                        Dim drNguonTien As DataRow = _tbTienMacDinh.Rows(0)

                        Dim dataRow1 As DataRow = Nothing
                        If ModGiapSys.IsDBNull(drNguonTien("doitrutamthucl"), 0) <> 0 AndAlso cong <> 0 Then
                            dataRow1 = tbTCNguonTien.NewRow()
                            tbTCNguonTien.Rows.Add(dataRow1)
                            dataRow1("mathuchi") = iMaThuChi
                            dataRow1("manguontien") = ModEnumUlt.IntVal(NguonTiens.DoiTruTamThu)
                            dataRow1("sotien") = drNguonTien("doitrutamthucl") * hs
                            If dataRow1("sotien") > cong Then dataRow1("sotien") = cong
                        End If
                        If ModGiapSys.IsDBNull(drNguonTien("doitrutienchicl"), 0) <> 0 AndAlso cong <> 0 Then
                            dataRow1 = tbTCNguonTien.NewRow()
                            tbTCNguonTien.Rows.Add(dataRow1)
                            dataRow1("mathuchi") = iMaThuChi
                            dataRow1("manguontien") = ModEnumUlt.IntVal(NguonTiens.DoiTruTienChi)
                            dataRow1("sotien") = drNguonTien("doitrutienchicl") * hs

                            If dataRow1("sotien") > cong Then dataRow1("sotien") = cong

                        End If
                        If ModGiapSys.IsDBNull(drNguonTien("doitrulechtienthucl"), 0) <> 0 AndAlso cong <> 0 Then
                            dataRow1 = tbTCNguonTien.NewRow()
                            tbTCNguonTien.Rows.Add(dataRow1)
                            dataRow1("mathuchi") = iMaThuChi
                            dataRow1("manguontien") = ModEnumUlt.IntVal(NguonTiens.DoiTruLechTienThu)
                            dataRow1("sotien") = drNguonTien("doitrulechtienthucl") * hs
                            If dataRow1("sotien") > cong Then dataRow1("sotien") = cong
                        End If
                    ElseIf Not tbNguonTien Is Nothing Then
                        Dim rDrNt As DataRow = Nothing
                        For idx = 0 To tbNguonTien.Rows.Count - 1
                            rDrNt = tbNguonTien.Rows(idx)
                            Dim manguontien As Integer = CInt(ModGiapSys.IsDBNull(rDrNt("manguontien"), -999))
                            If manguontien = ModEnumUlt.IntVal(NguonTiens.MacDinh) Then Continue For
                            Dim rSave = (From r In tbTCNguonTien Where r("manguontien") = manguontien).FirstOrDefault()
                            If Not flgSdQtKhongChiHoanUng AndAlso manguontien < 0 Then
                                If rSave IsNot Nothing Then rSave.Delete()
                                Continue For
                            End If
                            If manguontien = ModEnumUlt.IntVal(NguonTiens.TongChiTiet) Then
                                Continue For
                            End If
                            If ModGiapSys.IsDBNull(rDrNt("sotien")) Then
                                Continue For
                            End If
                            If rSave IsNot Nothing Then
                                rSave("sotien") = rDrNt("sotien") * hs
                            Else
                                rSave = tbTCNguonTien.NewRow()
                                tbTCNguonTien.Rows.Add(rSave)
                                rSave("mathuchi") = iMaThuChi
                                rSave("manguontien") = rDrNt("manguontien")
                                rSave("sotien") = rDrNt("sotien") * hs
                            End If

                        Next
                    End If
                    ' Each row still present becomes one audit line. After the table is written,
                    ' the trace records either success or the error.
                    Dim infoBanDau As String = ModGiapSys.StrJoin((From r In tbTCNguonTien Where r.RowState <> DataRowState.Deleted Select nguon =
                                        New StrnguonTTc(ModEnumUlt.TenNguonTien(r("manguontien")), r("sotien"), ModGiapSys.IsDBNull(r("tensorekh"))).ToString()).ToArray, vbCrLf, "+ ")

                    infoBanDau = <s>{<%= MaKCB %>} Thiết lập nguồn tiền trên phiếu thu [<%= sSoPhieu %>]
        <%= infoBanDau %></s>.Value()

                    DB.CNDatatable(tbTCNguonTien, TbNames.thuchinguontien, s, True)
                    infoBanDau = infoBanDau & vbCrLf & If(ModGiapSys.IsNullOrEmpty(s), "thành công.", "thất bại. Lỗi: " & vbCrLf & s)
                    ModQuavoVia.LuuVetNguoiDung(DuLieuLV.KeKhaiLapNhat, infoBanDau, KeyLuuVet)
                    If Not ModGiapSys.IsNullOrEmpty(s) Then
                        s = "Lỗi khi lưu dữ liệu nguồn tiền: " + s
                    End If
                End If
                If Not ModGiapSys.IsNullOrEmpty(s) Then
                    s = "Lỗi khi lưu dữ liệu nguồn tiền: " + s
                    DB.LuuVetNguoiDungDb(DuLieuLV.KeKhaiLapNhat, "{" & MaKCB & "} " & s, KeyLuuVet)
                    ErrorMessage(s)
                End If
            End If
            s = ""
            'Thực hiện gọi sp sauluuthuchi
            DB.StoredExec("spgoisauluuthuchi", s, "mathuchi", SqlDbType.Int, _rDortalorPhieu("mathuchi"), "trangthai", SqlDbType.Int, If(AccessFlag = AccessFlags.NewRecord, 1, 2))
            If Not ModGiapSys.IsNullOrEmpty(s) Then
                s = "Lỗi khi gọi Proc spgoisauluuthuchi: " & s
                DB.LuuVetNguoiDungDb(DuLieuLV.KeKhaiLapNhat, "{" & MaKCB & "} " & s, KeyLuuVet)
                ErrorMessage(s)
            End If
            WriteLineConsole(Now.ToString("dd/MM/yyyy HH:mm") & ": Step 1 - 14")
            If flgThemMoi Then
                ' After a split save, _MaThuChi holds the last voucher written.
                _MaThuChi = CInt(_rDortalorPhieu("mathuchi"))
            End If
            WriteLineConsole(Now.ToString("dd/MM/yyyy HH:mm") & ": Step 1 - 15")
            Dim rNewChiTiet As List(Of DataRow) = Nothing
            If Not tbChiTietTc Is Nothing Then rNewChiTiet = (From r As DataRow In tbChiTietTc.Rows Where r("hanhdong") <> 3).ToList()
            ' The audit entry holds the header values between {cp} markers and each non-deleted
            ' detail row between {ct} markers, separated by {/#}. It also holds the reason list in
            ' parentheses and whether the save succeeded.
            Dim sLog As String = ModGiapSys.ToValsString(_rDortalorPhieu, Nothing, False, False)
            Dim sLogPhieu As String = If(rNewChiTiet Is Nothing, "", ModGiapSys.StrJoin((From r In rNewChiTiet.AsEnumerable() Select ModGiapSys.ToValsString(r)).ToArray, "{/#}" & vbNewLine))
            Dim arrList2 As New List(Of String)
            Dim subMsg As String = ""
            If MaLoaiTc = MaLoaiTCs.TamThu AndAlso ModThietLap.iTdTachPhieuThuTienBN = 2 Then
                arrList2.Add("Tự động tách phiếu (iTdTachPhieuThuTienBN = 2)")
            ElseIf MaLoaiTc = MaLoaiTCs.TamThu AndAlso AccessFlag = AccessFlags.NewRecord AndAlso Not rMauIn Is Nothing Then
                arrList2.Add("Tự động tách phiếu")
            ElseIf MaLoaiTc = MaLoaiTCs.TamThu AndAlso AccessFlag = AccessFlags.NewRecord AndAlso ModThietLap.iTdTachPhieuThuTienBN = 1 AndAlso Not chkTdTachPhieu.Checked Then
                arrList2.Add("Không tự động tách phiếu (iTdTachPhieuThuTienBN = 1 nhưng người dùng bỏ tích tự động tách)")
            End If
            If _flgTuDong Then
                arrList2.Add("Được sinh tự động khi thanh toán ra viện")
            End If
            If flgSuaSoHd Then
                arrList2.Add("Người dùng nhập số hóa đơn")
            End If
            If arrList2.Count > 0 Then subMsg = "(" & ModGiapSys.StrJoin(arrList2.ToArray(), " - ") & ")"

            Dim messsage As String = <s>
        {<%= MaKCB %>} <%= If(flgThemMoi, "Thêm", "Sửa") %> phiếu <%= ModEnumUlt.DisplayedText(MaLoaiTc) %> {<%= SoPhieu %>} của bệnh nhân {<%= MaKCB %>} ngày {<%= CDate(_rDortalorPhieu("ngay")).ToString("dd/MM/yyyy HH:mm") %>} số tiền {<%= _rDortalorPhieu("sotien") %>} <%= If(ModGiapSys.IsNullOrEmpty(msg), "thành công", "thất bại - Lỗi: " & msg) %>.
        <%= subMsg %>


        {cp}<%= sLog %>{/cp}
        {ct}
        <%= If(rNewChiTiet Is Nothing, "", sLogPhieu) %>
        {/ct}
                                     </s>.Value

            If _flgTuDong Then messsage = messsage + vbCrLf + "(Được sinh tự động khi thanh toán ra viện)"
            If AccessFlag = AccessFlags.EditRecord AndAlso DaGuiLenThue Then
                messsage = messsage + vbCrLf + "(Sửa sau khi đã gửi lên thuế)"
            End If

            ' The trace is written inside the loop, so a split save leaves one entry per voucher.
            DB.LuuVetNguoiDungDb(DuLieuLV.KeKhaiLapNhat, messsage, KeyLuuVet)
        Next
        WriteLineConsole(Now.ToString("dd/MM/yyyy HH:mm") & ": Step 1 - 17")
        ' Unless kieuMacDinhThuChi is 1, a new save stores the last voucher's reason, content,
        ' accounts and amount as defaults. The key is voucher type, patient group, treatment
        ' state, payment state, and the registration and benefit codes when bncothe is set. A
        ' missing defaults row is created, and a row with tlcung set is left alone. Errors are
        ' shown and cleared, never fatal.
        If flgThemMoi AndAlso ModThietLap.kieuMacDinhThuChi <> 1 Then
            Dim iMaLoaiTcr As Integer = CInt(MaLoaiTc)
            _tbMacDinhTc = DB.StoredToDatatable(ProcNames.spgetmacdinhthuchi, msg, "maloaitc", SqlDbType.Int, iMaLoaiTcr, "madoituong", SqlDbType.Int, StInfo.MaDoiTuong,
                                                          "dangdieutri", SqlDbType.Int, StInfo.DangDieuTri, "matuyedangky", SqlDbType.Int, If(_tbMucHuong.Rows.Count = 0 OrElse Not _tbMucHuong.Rows(0)("bncothe"), DBNull.Value, _tbMucHuong.Rows(0)("matuyendangky")),
                                                          "maquyenloi", SqlDbType.Int, If(_tbMucHuong.Rows.Count = 0 OrElse Not _tbMucHuong.Rows(0)("bncothe"), DBNull.Value, _tbMucHuong.Rows(0)("maquyenloi")), "sautt", SqlDbType.Bit, StInfo.DaThanhToan)
            If Not ModGiapSys.IsNullOrEmpty(msg) Then
                ErrorMessage("Lỗi khi nạp dữ liệu mặc đinh thu chi: " & msg)
                msg = ""
            Else
                Dim tcMacDinh As DataRow = Nothing
                If _tbMacDinhTc.Rows.Count = 0 Then
                    tcMacDinh = _tbMacDinhTc.NewRow()
                    _tbMacDinhTc.Rows.Add(tcMacDinh)
                    tcMacDinh("mamacdinh") = ModHeThong.fSinhMaDb(DB, TbNames.thuchimacdinh, "mamacdinh", "", "", "", False, False, "")
                    tcMacDinh("maloaitc") = iMaLoaiTcr
                    tcMacDinh("madoituong") = StInfo.MaDoiTuong
                    tcMacDinh("dangdieutri") = StInfo.DangDieuTri
                    tcMacDinh("matuyendangky") = If(_tbMucHuong.Rows.Count = 0 OrElse Not _tbMucHuong.Rows(0)("bncothe"), DBNull.Value, _tbMucHuong.Rows(0)("matuyendangky"))
                    tcMacDinh("maquyenloi") = If(_tbMucHuong.Rows.Count = 0 OrElse Not _tbMucHuong.Rows(0)("bncothe"), DBNull.Value, _tbMucHuong.Rows(0)("maquyenloi"))
                    tcMacDinh("sautt") = StInfo.DaThanhToan
                Else
                    tcMacDinh = _tbMacDinhTc.Rows(0)
                End If
                If Not CBool(ModGiapSys.IsDBNull(tcMacDinh("tlcung"), False)) Then
                    tcMacDinh("malydotc") = _rDortalorPhieu("malydotc")
                    tcMacDinh("noidungtc") = _rDortalorPhieu("noidungtc")
                    tcMacDinh("tkno") = _rDortalorPhieu("tkno")
                    tcMacDinh("tkco") = _rDortalorPhieu("tkco")
                    tcMacDinh("sotien") = _rDortalorPhieu("sotien")

                    DB.CNDatatable(_tbMacDinhTc, TbNames.thuchimacdinh, msg, True)
                    If Not ModGiapSys.IsNullOrEmpty(msg) Then
                        ErrorMessage("Lỗi khi lưu dữ liệu mặc đinh thu chi: " & msg)
                        msg = ""
                    End If
                End If
            End If
        End If
        WriteLineConsole(Now.ToString("dd/MM/yyyy HH:mm") & ": Step 1 - 18")
        If ModThietLap.sdQtKhongChiHoanUng = 0 AndAlso (ModThietLap.iAnPhieuChiHUTrenTongHopTc = 1 OrElse ModThietLap.iAnPhieuChiHUTrenTongHopTc = 2) AndAlso
            flgSuaHu Then
            ' Runs once after all vouchers, dated with the last voucher's ngay. A failure here
            ' goes to KetThuc, which for a new record deletes every voucher written in this call.
            frmThuChi.TuDongChiHoanUngDb(DB, MaKCB, CDate(_rDortalorPhieu("ngay")), Integer.MinValue, Nothing, msg, Me)
            If Not ModGiapSys.IsNullOrEmpty(msg) Then msg = "Lỗi khi tự động chi hoàn ứng: " & msg : GoTo KetThuc
        End If
        If ModThietLap.sdQtKhongChiHoanUng = 1 AndAlso ModThietLap.tdChiTraLaiKhiThuSauTt = 1 AndAlso
           MaLoaiTc = MaLoaiTCs.TamThu AndAlso flgThemMoi AndAlso StInfo.DaThanhToan Then
            ' For a new TamThu on an already-paid patient, with both settings on, refunds are
            ' generated automatically; a failure is handled like the step above.
            frmThuChi.TuDongChiTraLaiDb(DB, MaKCB, CDate(_rDortalorPhieu("ngay")), Integer.MinValue, Nothing, msg, Me)
            If Not ModGiapSys.IsNullOrEmpty(msg) Then msg = "Lỗi khi tự động chi trả lại: " & msg : GoTo KetThuc
        End If
        If flgThemMoi AndAlso ModThietLap.bSdSTTThuChi Then
            ' Sequence numbers are generated for each voucher in _lstDortalorPhieu. Errors are
            ' gathered into msg, written to the log file, traced and shown, then msg is cleared so
            ' they do not trigger the deletion at KetThuc.
            For Each cp In _lstDortalorPhieu
                s = ""
                DB.StoredExec("spsinhsttthuchi", s, "makcb", SqlDbType.NVarChar, MaKCB, "mathuchi", SqlDbType.Int, cp("mathuchi"))
                If Not ModGiapSys.IsNullOrEmpty(s) Then
                    msg = msg & vbCrLf & "Lỗi khi sinh STT cho số phiếu [" & cp("sophieu").ToString() & "]: " & s
                End If
            Next
            If Not ModGiapSys.IsNullOrEmpty(msg) Then
                ModSystem.SaveLog("{" & MaKCB & "} " & msg, "FrmThuChi.err")
                DB.LuuVetNguoiDungDb(DuLieuLV.KeKhaiLapNhat, "{" & MaKCB & "} " & msg, KeyLuuVet)
                ErrorMessage(msg)
                msg = ""
            End If
        End If
        s = ""
        ' Runs for the patient on every path that reaches this point; its error is only logged and
        ' shown.
        DB.StoredExec("spupdatetienbenhnhantmp", s, "makcb", SqlDbType.NVarChar, MaKCB)
        If Not ModGiapSys.IsNullOrEmpty(s) Then
            s = "Lỗi khi gọi Proc spupdatetienbenhnhantmp: " & s
            DB.LuuVetNguoiDungDb(DuLieuLV.KeKhaiLapNhat, "{" & MaKCB & "} " & s, KeyLuuVet)
            ErrorMessage(s)
        End If
        WriteLineConsole(Now.ToString("dd/MM/yyyy HH:mm") & ": Step 1 - 19")

' On failure or cancel of a new record, _rDortalorPhieu goes back to the template row. Every voucher
' already written in this call is then deleted, each success or failure being logged. Edited
' vouchers are not rolled back.
KetThuc:
        If Not ModGiapSys.IsNullOrEmpty(msg) OrElse cancel Then
            If AccessFlag = AccessFlags.NewRecord Then
                _rDortalorPhieu = tbMaThuChi.Rows(0)
                s = ""
                Dim traloi As String = ""
                For Each iMaThuChiHuy As Integer In lstThuChi
                    ' Each recorded id is passed to spdelthuchi along with the patient's MaKCB. A
                    ' failed deletion is traced and shown, and the loop goes on to the next id.
                    DB.StoredExec("spdelthuchi", s, "mathuchi", SqlDbType.Int, iMaThuChiHuy, "khongluu", SqlDbType.Bit, True, "chkmakcb", SqlDbType.NVarChar, MaKCB)
                    traloi = "Hủy phiếu " & ModEnumUlt.DisplayedText(MaLoaiTc) & " có mathuchi = " & iMaThuChiHuy & " của bệnh nhân [" & MaKCB & "] (do có lỗi phát sinh khi thêm mới) "
                    traloi = traloi + If(ModGiapSys.IsNullOrEmpty(s), "thành công.", "lỗi: " + s)
                    DB.LuuVetNguoiDungDb(DuLieuLV.KeKhaiLapNhat, traloi, KeyLuuVet)
                    If Not ModGiapSys.IsNullOrEmpty(s) Then ErrorMessage("Lỗi khi hủy phiếu " & ModEnumUlt.DisplayedText(MaLoaiTc) & " mathuchi = " & iMaThuChiHuy & ": " & s)
                Next
            End If
        Else
            If Not cancel Then
                ' On success the form becomes read-only. The last voucher's book, payment form,
                ' reason, content and accounts are compressed into the ini under MIniKey.
                SetAccessFlag(AccessFlags.ReadOnly)
                ModSystem.mIni_.WriteString("_DortalorPhieu", MIniKey) = ModGiapSys.Compress(ModGiapSys.ToValsString(_rDortalorPhieu, "maquyentc, mahinhthuctt, malydotc, noidungtc, tkno, tkco", False, True))
            End If
        End If
        ' lstMaThuChiOut always gets the recorded ids, even after a failure in which they were
        ' deleted.
        lstMaThuChiOut = lstThuChi
        Return Not cancel AndAlso ModGiapSys.IsNullOrEmpty(msg)
    End Function

End Class

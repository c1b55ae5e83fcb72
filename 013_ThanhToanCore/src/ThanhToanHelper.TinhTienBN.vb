' Recalculates and saves the charge lines for one visit code (maKCB), so it talks to the database
' and, for one error path, to the user through a message box. TinhTienBNdb loads the patient
' state, cost rows and optional setting tables, and prices the rows through TinhTienBH or through
' its own loop. It then applies surcharges through TinhTienChenh, writes back only rows whose
' tracked amounts changed, and refreshes or reads the discharge totals. Every step reports failure
' by filling the shared ByRef msg and leaving the Try block, so later steps run only while msg
' stays empty. Each step's elapsed time is written to the console using tgStart, which is reset
' before the next step.
Imports System.Windows.Forms
Imports CommonComponents
Imports CommonComponents.Logs

Partial Public Class ThanhToanHelper
    ''' <summary>
    ''' Returns True when msg is empty at the end, so a caller passing a non-empty msg gets False
    ''' even on success. options is a bit set of TinhTienBNOptions flags, and tbTienBN receives the
    ''' discharge payment table on success.
    ''' </summary>
    Public Shared Function TinhTienBNdb(ByVal db As IDatabaseAccess, ByVal maKCB As String, _
        Optional ByVal options As TinhTienBNOptions = TinhTienBNOptions.TinhLaiCtDaThu, _
        Optional ByRef msg As String = "", Optional ByRef tbTienBN As DataTable = Nothing) As Boolean
        ' Rounding precisions for unit price, quantity and amount come from the shared HisHelper
        ' settings and are used in every amount formula below.
        Dim DonGiaRoundDigits As Integer = HisHelper.iDinhDangGia_
        Dim SoLuongRoundDigits As Integer = HisHelper.iDinhDangSoLuong_
        Dim ThanhTienRoundDigits As Integer = HisHelper.iDinhDangThanhTien_
        Dim dtStart As DateTime
        Dim tgStart As DateTime
        Try
            ' An empty visit code does no work, and the result then depends only on the msg passed
            ' in.
            If IsNullOrEmpty(maKCB) Then Exit Try
            Dim tlt = (options And TinhTienBNOptions.TinhLaiChenhCpDaThu) <> 0
            ' When this setting is 1, both recalculation flags are forced on, so rows already
            ' collected are repriced along with their surcharges.
            If HisHelper.iCpChuyenKhoanChuyenGiaCpDaThu = 1 Then
                options = options Or TinhTienBNOptions.TinhLaiCtDaThu Or TinhTienBNOptions.TinhLaiChenhCpDaThu
            End If
            ' Repricing collected detail rows always implies recomputing surcharges on collected
            ' costs, so the second flag is added to match.
            If (options And TinhTienBNOptions.TinhLaiCtDaThu) <> 0 Then
                options = options Or TinhTienBNOptions.TinhLaiChenhCpDaThu
            End If
            dtStart = DateTime.Now
            WriteLineConsole(dtStart.ToString & ": " & "TinhTienBNdb >>", True)
            tgStart = DateTime.Now

            ' The flag test is negated, so the status check runs unless KhongKtCoTrangThai is set,
            ' and any message it returns stops the calculation.
            If Not (options And TinhTienBNOptions.KhongKtCoTrangThai) <> 0 Then
                KiemTraCoTrangThaiDb(db, maKCB, msg)
                If Not IsNullOrEmpty(msg) Then Exit Try
            End If

            Dim dt = DateTime.Now
            WriteLineConsole(dt.ToString & ": " & "Kiểm tra cờ trạng thái - Time: " & _
                             (dt - tgStart).TotalMilliseconds, True)
            tgStart = DateTime.Now

            '' '' ---------------------------------------------------------------
            Dim tt = LayTrangThaiBNdb(db, maKCB, LayTrangThaiBNOptions.NapKhiTinhTien, msg)
            If Not IsNullOrEmpty(msg) Then Exit Try
            dt = DateTime.Now
            WriteLineConsole(dt.ToString & ": " & "Nạp trạng thái của bệnh nhân - Time: " & _
                             (dt - tgStart).TotalMilliseconds, True)
            tgStart = DateTime.Now

            '' '' ---------------------------------------------------------------
            Dim chiphi = db.GetTableByProc(ProcNames.spgetchiphibntinhtien, msg, "makcb", SqlDbType.NVarChar, _
                maKCB, "updatesoluongst", SqlDbType.Bit, False)
            dt = DateTime.Now
            WriteLineConsole(dt.ToString & ": " & "Nạp chi phí của bệnh nhân - Time: " & _
                             (dt - tgStart).TotalMilliseconds, True)
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp dữ liệu chi phí của bệnh nhân: " & msg
                Exit Try
            End If
            tgStart = DateTime.Now

            '' '' ---------------------------------------------------------------
            ' Tiền chênh
            Dim tchenh As DataTable = Nothing
            ' Surcharge rows are loaded only when surcharge processing is not disabled, and the
            ' same flag guards their recalculation and save later, so tchenh is never used while
            ' Nothing.
            If Not (options And TinhTienBNOptions.KhongCnDlTienChenh) <> 0 Then

                tchenh = db.GetTableByProc(ProcNames.spgettienchenhbn, msg, "makcb", SqlDbType.NVarChar, maKCB)
                If Not IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi nạp dữ liệu tiền chênh của bệnh nhân: " & msg
                    Exit Try
                End If
            End If
            dt = DateTime.Now
            WriteLineConsole(dt.ToString & ": " & "Nạp dữ liệu tền chênh - Time: " & _
                             (dt - tgStart).TotalMilliseconds, True)
            tgStart = DateTime.Now

            '' '' ---------------------------------------------------------------
            ' Mức hưởng BHYT
            Dim muchuong As DataTable = Nothing
            ' Coverage levels are loaded only for insured patients, so muchuong stays Nothing
            ' otherwise and the pricing branch tests DoiTuongBHYT before touching it.
            If tt.DoiTuongBHYT Then
                muchuong = db.GetTableByProc(ProcNames.spgetmuchuongtheothe, msg, "makcb", SqlDbType.NVarChar, maKCB, _
                    "tongcptinhpt", SqlDbType.Decimal, -1, "tinhlai", SqlDbType.Bit, True)
                If Not IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi nạp dữ liệu mức hưởng BHYT của bệnh nhân: " & msg
                    Exit Try
                End If
            End If
            '' '' ---------------------------------------------------------------
            dt = DateTime.Now
            WriteLineConsole(dt.ToString & ": " & "Nạp dữ liệu mức hưởng BHYT của bệnh nhân - Time: " & _
                             (dt - tgStart).TotalMilliseconds, True)
            tgStart = DateTime.Now

            '' '' ---------------------------------------------------------------
            ' Kỹ thuật cao
            Dim ktc As DataTable = Nothing
            If tt.DoiTuongBHYT Then
                ' A setting value of 3 is sent to the procedure as 2, and any other value is
                ' passed unchanged.
                ktc = db.GetTableByProc(ProcNames.spgetgopnhomktc, msg, "makcb", SqlDbType.NVarChar, maKCB, _
                    "laycakhongktc", SqlDbType.Int, _
                             If(HisHelper.iChiInVtKtcVao10x = 3, 2, HisHelper.iChiInVtKtcVao10x), _
                             "chilayvattu", SqlDbType.Int, 1)
                If Not IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi nạp dữ liệu gộp nhóm kỹ thuật cao của bệnh nhân: " & msg
                    Exit Try
                End If
            End If
            '' '' ---------------------------------------------------------------
            dt = DateTime.Now
            WriteLineConsole(dt.ToString & ": " & "Nạp dữ liệu gộp nhóm kỹ thuật cao - Time: " & _
                             (dt - tgStart).TotalMilliseconds, True)

            '' '' ---------------------------------------------------------------
            'Tỷ lệ tiền khám viện phí
            Dim tltyletienkham As DataTable = Nothing
            ' With this setting on, an empty rate table is treated as a configuration error rather
            ' than a default, and the message names the setting.
            If HisHelper.bCpTinhTyLeTienKhamBnVp Then
                tltyletienkham = db.GetTableByProc(ProcNames.spgettltyletienkhamvpbn, msg, _
                                                   "makcb", SqlDbType.NVarChar, maKCB)
                If Not IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi nạp thiết lập tỷ lệ tiền khám cho bệnh nhân viện phí: " & msg
                    Exit Try
                End If
                ' This guarantees that the rate loop further down always finds at least one
                ' configured row whenever the setting is on.
                If tltyletienkham.Rows.Count = 0 Then
                    msg = "Danh mục thiết lập tỷ lệ tiền khám cho bệnh nhân viện phí chưa được khai báo (Thiết lập " & _
                        GetMemberName(Function() HisHelper.bCpTinhTyLeTienKhamBnVp) & _
                        " đang được bật)"
                    Exit Try
                End If
            End If
            '' '' ---------------------------------------------------------------
            ' TL Tính tiền Stent
            Dim tlStent As DataTable = Nothing
            If tt.DoiTuongBHYT Then
                tlStent = db.GetTableByProc(ProcNames.spgettltienstentbn, msg, "makcb", SqlDbType.NVarChar, maKCB)
                If Not IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi nạp thiết lập tính tiền Stent: " & msg
                    Exit Try
                End If
            End If
            '' '' ---------------------------------------------------------------
            '' '' ' Thiết lập nguồn chi trả khác
            Dim tlNguonChiTraKhac As DataTable = Nothing
            ' Other-payer settings are loaded only when that feature is enabled, and otherwise
            ' LayTlNguonChiTraKhac receives Nothing.
            If HisHelper.bSdNguonChiTraKhac Then
                tlNguonChiTraKhac = db.GetTableByProc(ProcNames.spgettlnguonchitrakhacbn, msg, _
                                                      "makcb", SqlDbType.NVarChar, maKCB)
                If Not IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi nạp thiết lập nguồn chi trả khác: " & msg
                    Exit Try
                End If
            End If
            '' '' ---------------------------------------------------------------

            ' Gộp bộ dụng cụ
            Dim gopbodungcu As DataTable = db.GetTableByProc(ProcNames.spgetdlgopbodungcubn, msg, _
                                                            "makcb", SqlDbType.NVarChar, maKCB)
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp dữ liệu gộp bộ dụng cụ: " & msg
                Exit Try
            End If

            '' '' ---------------------------------------------------------------
            tgStart = DateTime.Now
            ' Insured, non-free patients with at least one coverage row are priced by TinhTienBH,
            ' which returns an error text or an empty string. Every other patient is priced by the
            ' two loops in the Else branch.
            Dim tinhlaictdathu = (options And TinhTienBNOptions.TinhLaiCtDaThu) <> 0
            If tt.DoiTuongBHYT AndAlso Not tt.DoiTuongMienPhi AndAlso _
                    Not muchuong.Rows.Count <= 0 Then

                msg = TinhTienBH(chiphi, muchuong, ktc, tlStent, tlNguonChiTraKhac, tltyletienkham, gopbodungcu, tinhlaictdathu)

            Else
                ' The highest configured visit number (tylekhamLan) decides when a visit is past
                ' the configured range.
                If HisHelper.bCpTinhTyLeTienKhamBnVp AndAlso Not tt.DoiTuongMienPhi Then
                    Dim tylekhamLan As Integer = If(tltyletienkham Is Nothing OrElse tltyletienkham.Rows.Count = 0, 0, _
                                         tltyletienkham.AsEnumerable().Max(Function(r) r("lantienkham")))
                    Dim tylekhamLancp As Integer = 0
                    Dim drVp As DataRow = Nothing
                    '' Tính tiền khám theo tỷ lệ khai báo viện phí
                    For i As Integer = 0 To chiphi.Rows.Count - 1
                        Dim r As DataRow = chiphi.Rows(i)
                        r("lankhambh") = r("lantienkhambh")
                        r("lankhamvp") = r("lantienkhamvp")
                        ' Only exam rows get a visit-based rate. A row whose net quantity (soluong
                        ' minus soluongtl) is 0 gets rate 100 and is skipped.
                        If Not CBool(r("latienkham")) Then Continue For
                        Dim soluong = Round(CDec(r("soluong")), SoLuongRoundDigits) - Round(CDec(r("soluongtl")), SoLuongRoundDigits)
                        If soluong = 0 Then r("tyle") = 100 : Continue For

                        ' AndAlso binds tighter than OrElse, so collected rows are skipped unless
                        ' recalculation was requested, and all rows are skipped when no rates are
                        ' configured.
                        If r("dathu") AndAlso Not tinhlaictdathu OrElse _
                            tltyletienkham Is Nothing OrElse tltyletienkham.Rows.Count = 0 Then
                            Continue For
                        End If

                        ' Example: with rows for visits 1 and 2 and no -1 row, visit 2 uses its
                        ' own row's tyle, and visit 3 falls back to the tylegoc 100 row.
                        tylekhamLancp = r("lantienkham")
                        ' A row matching the visit number is looked up first, then a row with
                        ' lantienkham = -1. If none exists and
                        ' the visit number exceeds the highest configured one, the row with
                        ' tylegoc 100 is used. In every other case drVp stays Nothing and the rate
                        ' is 100.
                        drVp = tltyletienkham.AsEnumerable().Where(Function(rr) Not rr.IsNull("lantienkham") AndAlso _
                                                                     tylekhamLancp = CInt(rr("lantienkham"))).FirstOrDefault()
                        If drVp Is Nothing Then
                            drVp = tltyletienkham.AsEnumerable().Where(Function(rr) Not rr.IsNull("lantienkham") AndAlso _
                                                                     -1 = CInt(rr("lantienkham"))).FirstOrDefault()
                        End If
                        If drVp Is Nothing AndAlso tylekhamLancp > tylekhamLan Then

                            drVp = tltyletienkham.AsEnumerable().Where(Function(rr) Not rr.IsNull("tylegoc") AndAlso _
                                                                     100 = CDec(rr("tylegoc"))).FirstOrDefault()

                        End If
                        Dim tyle = CDec(If(drVp Is Nothing, 100, drVp("tyle")))
                        ' The rate is written only when it differs from the stored one, which is
                        ' read as -1 when null.
                        If IsDBNull(r("tyle"), -1) <> tyle Then r("tyle") = tyle
                    Next
                End If
                ' Prices every cost row for patients not handled by TinhTienBH, using the visit
                ' rate set above for exam rows.
                For i As Integer = 0 To chiphi.Rows.Count - 1
                    Dim r As DataRow = chiphi.Rows(i)
                    r("lankhambh") = r("lantienkhambh")
                    r("lankhamvp") = r("lantienkhamvp")
                    ' Unless the row is already collected and no recalculation was requested, the
                    ' insured unit price is cleared, because this branch prices without insurance.
                    If Not r("dathu") OrElse Not ((options And TinhTienBNOptions.TinhLaiCtDaThu) = 0) Then
                        r("dongiabhyt") = System.DBNull.Value
                    End If

                    ' soluongst is the net quantity after subtracting soluongtl, and the variable
                    ' soluong is then reused to hold the amount.
                    Dim soluong = Round(CDec(r("soluong")), SoLuongRoundDigits) - Round(CDec(r("soluongtl")), SoLuongRoundDigits)
                    If IsDBNull(r("soluongst"), Decimal.MinValue) <> soluong Then r("soluongst") = soluong
                    ' The net amount applies tyle only to service rows (ladichvu). Example: net
                    ' quantity 2, price 150000, tyle 30 gives 2*150000*30/100 = 90000.
                    soluong = Round(Round(CDec(r("soluongst")), SoLuongRoundDigits) * _
                            Round(CDec(r("dongia")), DonGiaRoundDigits) * _
                            If(CBool(r("ladichvu")), Round(CDec(r("tyle")), DonGiaRoundDigits), 100) / 100, ThanhTienRoundDigits)
                    If IsDBNull(r("thanhtienst"), Decimal.MinValue) <> soluong Then r("thanhtienst") = soluong
                    ' Insured amounts from an earlier insured calculation are cleared, and only
                    ' when they are not already null.
                    If Not IsDBNull(r("thanhtienbh")) Then r("thanhtienbh") = System.DBNull.Value
                    If Not IsDBNull(r("thanhtienbhst")) Then r("thanhtienbhst") = System.DBNull.Value

                    ' Collected rows keep their stored amounts unless recalculation of collected
                    ' rows was requested.
                    If Not r("dathu") OrElse Not ((options And TinhTienBNOptions.TinhLaiCtDaThu) = 0) Then
                        ' thanhtien uses the gross quantity soluong, not the net soluongst.
                        r("thanhtien") = Round(Round(CDec(r("soluong")), SoLuongRoundDigits) * _
                            Round(CDec(r("dongia")), DonGiaRoundDigits) * _
                            If(CBool(r("ladichvu")), Round(CDec(r("tyle")), DonGiaRoundDigits), 100) / 100, ThanhTienRoundDigits)
                        ' thanhtiennk always applies tyle, whatever ladichvu says, and is the base
                        ' that is split between the other payer and the patient.
                        Dim thanhtiennk = Round(Round(CDec(r("soluongst")), SoLuongRoundDigits) * _
                            Round(CDec(r("dongia")), DonGiaRoundDigits) * _
                            Round(CDec(r("tyle")), DonGiaRoundDigits) / 100, ThanhTienRoundDigits)

                        Dim drTlNguonKhac = LayTlNguonChiTraKhac(r, tlNguonChiTraKhac)
                        r("tienbh") = 0
                        ' The other payer covers nothing when no setting row matches, when the row
                        ' is of the free type, or when the patient is free and the row is not of
                        ' type BN100.
                        If drTlNguonKhac Is Nothing OrElse r("maloaik") = IntVal(MaLoaiKs.MienPhi) OrElse _
                            (tt.DoiTuongMienPhi AndAlso r("maloaik") <> IntVal(MaLoaiKs.BN100)) Then
                            r("tiennk") = 0
                            r("idtlnguonkhac") = DBNull.Value
                        Else
                            If Not IsDBNull(drTlNguonKhac("sotien")) Then
                                ' A fixed amount caps the payer's share. Example: thanhtiennk
                                ' 90000 with sotien 50000 gives 50000, while tyle 40 with no
                                ' sotien gives 36000.
                                r("tiennk") = Math.Min(thanhtiennk, drTlNguonKhac("sotien"))
                            Else
                                r("tiennk") = Round(CDec(thanhtiennk * IsDBNull(drTlNguonKhac("tyle"), 100) / 100), ThanhTienRoundDigits)
                            End If
                            r("idtlnguonkhac") = drTlNguonKhac("idtl")
                        End If
                        ' The patient pays the remainder, so 90000 - 36000 = 54000, or 0 under the
                        ' same free conditions used for the other payer.
                        r("tienbn") = If(r("maloaik") = IntVal(MaLoaiKs.MienPhi) OrElse (tt.DoiTuongMienPhi AndAlso r("maloaik") <> IntVal(MaLoaiKs.BN100)), 0, thanhtiennk - r("tiennk"))
                        r("tienbncct") = 0
                        r("pthuong") = 0
                    End If
                Next
            End If
            ' Catches the error text returned by TinhTienBH.
            If Not IsNullOrEmpty(msg) Then Exit Try
            dt = DateTime.Now
            WriteLineConsole(dt.ToString & ": " & "Tính tiền cho bệnh nhân - Time: " & _
                             (dt - tgStart).TotalMilliseconds, True)
            tgStart = DateTime.Now

            '' '' ---------------------------------------------------------------
            If Not (options And TinhTienBNOptions.KhongCnDlTienChenh) <> 0 Then
                Dim tlChenhOptions = ThanhToanCore.TlChenhOptions.MacDinh
                ' When the setting is non-zero and deletion of surcharge settings was not
                ' requested, the values 1, 2 and 3 map to not recalculating all, service or drug
                ' surcharges. Otherwise only the caller's KhongTinhLaiChenhDaCo flag can stop
                ' recalculation.
                If HisHelper.khongTlTienChenhDaCo AndAlso ((options And TinhTienBNOptions.XoaThietLapCoTienChenh) = 0) Then
                    If HisHelper.khongTlTienChenhDaCo = 1 Then
                        tlChenhOptions = TlChenhOptions.KhongTinhLaiChenh
                    ElseIf HisHelper.khongTlTienChenhDaCo = 2 Then
                        tlChenhOptions = TlChenhOptions.KhongTinhLaiChenhDichVu
                    ElseIf HisHelper.khongTlTienChenhDaCo = 3 Then
                        tlChenhOptions = TlChenhOptions.KhongTinhLaiChenhThuoc
                    End If
                Else
                    If (options And TinhTienBNOptions.KhongTinhLaiChenhDaCo) <> 0 Then
                        tlChenhOptions = TlChenhOptions.KhongTinhLaiChenh
                    End If
                End If
                ' Surcharges are computed after base pricing because they work on the amounts just
                ' written into chiphi. The last two arguments carry the delete-settings and
                ' recalculate-collected flags.
                msg = TinhTienChenh(db, maKCB, chiphi, tchenh, muchuong, tt, tlChenhOptions, _
                                    (options And TinhTienBNOptions.XoaThietLapCoTienChenh) <> 0, _
                                    (options And TinhTienBNOptions.TinhLaiChenhCpDaThu) <> 0)
                If Not IsNullOrEmpty(msg) Then Exit Try
            End If
            dt = DateTime.Now
            WriteLineConsole(dt.ToString & ": " & "Tính tiền chênh - Time: " & _
                             (dt - tgStart).TotalMilliseconds, True)
            tgStart = DateTime.Now
            '' '' ---------------------------------------------------------------

            For Each r As DataRow In chiphi.Rows
                ' Rows marked Modified whose tracked columns all equal their original values are
                ' reset by AcceptChanges, so UpdateTable skips them. A row with any changed column
                ' stays Modified and is saved.
                If r.RowState <> DataRowState.Modified Then Continue For
                If Not r("soluongst").Equals(r("soluongst", DataRowVersion.Original)) OrElse _
                    Not r("dongiabhyt").Equals(r("dongiabhyt", DataRowVersion.Original)) OrElse _
                    Not r("thanhtien").Equals(r("thanhtien", DataRowVersion.Original)) OrElse _
                    Not r("thanhtienst").Equals(r("thanhtienst", DataRowVersion.Original)) OrElse _
                    Not r("tienbh").Equals(r("tienbh", DataRowVersion.Original)) OrElse _
                    Not r("tienbn").Equals(r("tienbn", DataRowVersion.Original)) OrElse _
                    Not r("tienbncct").Equals(r("tienbncct", DataRowVersion.Original)) OrElse _
                    Not r("tiennk").Equals(r("tiennk", DataRowVersion.Original)) OrElse _
                    Not r("tienchenhdm").Equals(r("tienchenhdm", DataRowVersion.Original)) OrElse _
                    Not r("tyle").Equals(r("tyle", DataRowVersion.Original)) OrElse _
                    Not r("tyletren100pt").Equals(r("tyletren100pt", DataRowVersion.Original)) OrElse _
                    Not r("pthuong").Equals(r("pthuong", DataRowVersion.Original)) OrElse _
                    Not r("thanhtienbh").Equals(r("thanhtienbh", DataRowVersion.Original)) OrElse _
                            Not r("thanhtienbhst").Equals(r("thanhtienbhst", DataRowVersion.Original)) OrElse _
                            Not r("ktcvuottran").Equals(r("ktcvuottran", DataRowVersion.Original)) OrElse _
                            Not r("stentlanthu").Equals(r("stentlanthu", DataRowVersion.Original)) OrElse _
                            Not r("idtlnguonkhac").Equals(r("idtlnguonkhac", DataRowVersion.Original)) Then
                    Continue For
                End If
                r.AcceptChanges()
            Next
            ' Saves the remaining changed cost rows to thanhtoanct, and a failure is reported with
            ' a prefix.
            db.UpdateTable(chiphi, TbNames.thanhtoanct, msg)
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi cập nhật dữ liệu thanh toán chi tiết: " & msg
                Exit Try
            End If
            dt = DateTime.Now
            WriteLineConsole(dt.ToString & ": " & "Cập nhật dữ liệu chi tiết thanh toán - Time: " & _
                             (dt - tgStart).TotalMilliseconds, True)
            tgStart = DateTime.Now

            '' '' ---------------------------------------------------------------
            If Not (options And TinhTienBNOptions.KhongCnDlTienChenh) <> 0 Then
                ' Saves surcharge rows under the same flag that loaded and recalculated them.
                db.UpdateTable(tchenh, TbNames.chenhlech, msg)
                If Not IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi cập nhật dữ liệu tiền chênh: " & msg
                    Exit Try
                End If
            End If
            dt = DateTime.Now
            WriteLineConsole(dt.ToString & ": " & "Cập nhật dữ liệu tiền chênh - Time: " & _
                             (dt - tgStart).TotalMilliseconds, True)
            tgStart = DateTime.Now

            '' '' '' ---------------------------------------------------------------
            If Not (options And TinhTienBNOptions.KhongCnDlThanhToanRv) <> 0 Then
                tbTienBN = CapNhatDuLieuTienBNDb(db, maKCB, msg)
                If Not IsNullOrEmpty(msg) Then Exit Try
            Else
                tbTienBN = LayTienBNdb(db, maKCB, LayTienBNOptions.LayTuChiPhi, msg)
                If Not IsNullOrEmpty(msg) Then Exit Try
            End If
            dt = DateTime.Now
            WriteLineConsole(dt.ToString & ": " & "Cập nhật dữ liệu thanh toán ra viện - Time: " & _
                             (dt - tgStart).TotalMilliseconds, True)

            '' '' ---------------------------------------------------------------

            Dim output As String
            output = String.Empty
            ' Errors from the post-calculation procedure do not change msg or the result. They are
            ' logged to a file, recorded in the user trace, shown in a message box, and then
            ' cleared.
            db.ExecuteProc(ProcNames.spgoisautinhtien, output, "makcb", SqlDbType.NVarChar, maKCB)
            If Not IsNullOrEmpty(output) Then
                output = "Lỗi khi gọi Proc spgoisautinhtien: " & output
                SaveLog("{" & maKCB & "} " & output, "ClsThanhToan.err")
                HisHelper.LuuVetNguoiDungDb(db, DuLieuLV.ThanhToan, "{" & maKCB & "} " & output, "ClsThanhToan")
                HisHelper.MsgBox(output, "", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing, 0)
                output = String.Empty
            End If
        Finally
        End Try

        ' Total time is measured from dtStart, which is set only after the empty visit code check.
        Dim dtEnd = DateTime.Now
        WriteLineConsole(dtEnd.ToString & ": " & "TinhTienBNdb << Time: " & _
                         (dtEnd - dtStart).TotalMilliseconds, True)

        Return IsNullOrEmpty(msg)
    End Function

    '' '' ---------------------------------------------------------------
End Class

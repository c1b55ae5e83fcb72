' Moves the record identified by maKCB from its current madoituong to maDoiTuongDich and moves
' each of its charges to a payment makhoan that the target accepts. ChuyenDoiTuongBNdb checks and
' takes a per-machine status flag, runs a pre-check proc and optionally recalculates. It then
' loads the current state and the lookup tables and builds one ChuyenKhoanInfo per charge,
' prompting with frmChonKhoan wherever no automatic mapping applies. It writes a chuyendoituong
' row, hands the list to ChuyenKhoanTTdb, and only then saves dangky and dangkythebhyt. Every
' exit, success or failure, passes through the CoLoi label, which releases the flag and runs the
' follow-up recalculations.
Imports CommonComponents
Imports System.Data.SqlClient
Imports System.Windows.Forms

Partial Public Class ThanhToanHelper
#Region "Chuyển đối tượng bệnh nhân"
    ''' <summary>
    ''' Returns True only when the ByRef msg is empty at the end. maDoiTuongDich = Int32.MinValue
    ''' keeps the current madoituong, and an empty ngayChuyen becomes HisHelper.Now. maChuyenDT and
    ''' maChuyenKhoan receive the new chuyendoituong code and the code returned by ChuyenKhoanTTdb;
    ''' they keep Int32.MinValue when those steps are not reached.
    ''' </summary>
    Public Shared Function ChuyenDoiTuongBNdb( _
                           db As IDatabaseAccess, _
                           maKCB As String, _
                           maDoiTuongDich As Int32, _
                  Optional ByVal tbTtThe As DataTable = Nothing, _
                  Optional ngayChuyen As DateTime = Nothing, _
                  Optional options As ChuyenDoiTuongBNOptions = ChuyenDoiTuongBNOptions.MacDinh, _
                  Optional ByRef msg As String = "", _
                  Optional ByRef maChuyenDT As Int32 = Int32.MinValue, _
                  Optional ByRef maChuyenKhoan As Int32 = Int32.MinValue _
              ) As Boolean
        ' _tScTime is a shared class field; it is read again at the end to log the total elapsed
        ' time of this call.
        _tScTime = DateTime.Now
        WriteLineConsole("-----------***==>  ChuyenDoiTuong***-----------", True)
        WriteLineConsole(String.Concat(_tScTime.ToString(), ": Bắt đầu hàm chuyển đối tượng [MaKCB = ", maKCB, "]"), True)

        Dim tbLoi As String

        ' True unless options carries KhongKtCoTrangThai. When True, the flag is checked here, set
        ' and verified below, and released at CoLoi. ChuyenKhoanTTdb is later told to skip its own
        ' flag check because this method already holds the flag.
        Dim bCoCoCheKiemTraTrangThai = (options And ChuyenDoiTuongBNOptions.KhongKtCoTrangThai) = 0
        If bCoCoCheKiemTraTrangThai Then
            ' Any message put in msg by the flag check aborts the method; CoLoi still runs its
            ' release for this machine.
            KiemTraCoTrangThaiDb(db, maKCB, msg, Nothing)
            If Not msg.IsNullOrEmpty Then
                GoTo CoLoi
            End If
        End If

        ' The pre-check proc is asked for a result table (rettab = True) covering this record and
        ' the target only (chkall = False). The code reads row 0 and its msg and alert columns.
        Dim tbToanBoThoiGian_Loi = _
            db.GetTableByProc( _
                ProcNames.spchktruocchuyendt, _
                msg, _
                "makcb", SqlDbType.NVarChar, maKCB, _
                "madtdich", SqlDbType.Int, maDoiTuongDich, _
                "chkall", SqlDbType.Bit, False, _
                "rettab", SqlDbType.Bit, True _
            )
        ' A database error is kept apart from a rule failure: only this one gets the "error while
        ' pre-checking" prefix.
        If Not msg.IsNullOrEmpty Then
            msg = "Lỗi khi kiểm tra trước chuyển đổi tượng: " & msg
            GoTo CoLoi
        End If
        ' A non-empty msg column blocks the change outright, whereas the alert column below only
        ' asks the user for confirmation.
        msg = tbToanBoThoiGian_Loi.Rows(0)("msg").ToString
        If Not msg.IsNullOrEmpty Then
            GoTo CoLoi
        End If
        tbLoi = tbToanBoThoiGian_Loi.Rows(0)("alert").ToString
        If Not tbLoi.IsNullOrEmpty Then
            ' The dialog is modal, so this method must run on a UI thread whenever the proc
            ' returns an alert.
            If HisHelper.MsgBox(String.Concat(tbLoi, vbCrLf, "Bạn có chắc chắn muốn chuyển đối tượng?"), "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing, 0) <> DialogResult.Yes Then
                ' Any answer other than Yes stores a fixed non-empty marker in msg, so the method
                ' returns False without a descriptive message.
                msg = "$$$$"
                GoTo CoLoi
            End If
        End If

        If bCoCoCheKiemTraTrangThai Then
            Dim tNowBefChuyenDoiTuong = HisHelper.Now
            ' The flag is stamped with this machine's sIdMay_ and a window from now to 30 minutes
            ' later.
            DatCoTrangThaiDb( _
                db, _
                maKCB, _
                LoaiCoTrangThais.CoChuyenDoiTuong, _
                HisHelper.sIdMay_, _
                tNowBefChuyenDoiTuong, _
                tNowBefChuyenDoiTuong.AddMinutes(30), _
                msg _
            )
            If Not msg.IsNullOrEmpty Then
                GoTo CoLoi
            End If
        End If
        If bCoCoCheKiemTraTrangThai Then
            Dim rDkBefChuyenDoiTuong As DataRow = Nothing
            ' The flag row is read back to confirm ownership. If no row comes back, or its idmay
            ' differs from sIdMay_, the method aborts, since another machine may be working on the
            ' same record.
            KiemTraCoTrangThaiDb(db, maKCB, Nothing, rDkBefChuyenDoiTuong)
            If Not (rDkBefChuyenDoiTuong IsNot Nothing AndAlso Not rDkBefChuyenDoiTuong("idmay") <> HisHelper.sIdMay_) Then
                msg = "Không thể đặt được cờ trạng thái trên bệnh nhân."
                GoTo CoLoi
            End If
        End If

        ' Skipped when options carries KhongTinhLaiTienTruocCDT; otherwise the charges are
        ' recalculated so that the list loaded below reflects current amounts.
        If (options And ChuyenDoiTuongBNOptions.KhongTinhLaiTienTruocCDT) = 0 Then
            _tTc1Time = DateTime.Now
            TinhTienBNdb( _
                db, _
                maKCB, _
                TinhTienBNOptions.HoanTamUng _
                Or TinhTienBNOptions.XoaDuLieuTuThanhToan _
                Or TinhTienBNOptions.NhomCpCungKhoan, _
                msg, _
                Nothing _
            )
            _tTc2Time = DateTime.Now
            WriteLineConsole(String.Concat(_tTc2Time.ToString(), ": Tính tiền trước chuyển đối tượng - Time: ", CStr((_tTc2Time - _tTc1Time).TotalMilliseconds), "ms"), True)
            If Not msg.IsNullOrEmpty Then
                GoTo CoLoi
            End If
        End If

        '-------------------------------------------------------
        Dim dtCu = LayTrangThaiBNdb( _
                                db, _
                                maKCB, _
                                LayTrangThaiBNOptions.NapKhiChuyenDoiTuong, _
                                msg _
                            )
        If Not msg.IsNullOrEmpty Then
            GoTo CoLoi
        End If
        ' The Int32.MinValue sentinel means "keep the current target", which turns the call into a
        ' re-mapping within the same madoituong.
        If maDoiTuongDich = Int32.MinValue Then
            maDoiTuongDich = dtCu.MaDoiTuong
        End If

        If ngayChuyen.IsNullOrEmpty Then
            ngayChuyen = HisHelper.Now
        End If

        ' A record with DaChotThanhToan set is never changed.
        If dtCu.DaChotThanhToan Then
            msg = "Bệnh nhân [" & maKCB & "] đã chốt thanh toán, bạn không thể chuyển đối tượng."
            GoTo CoLoi
        End If
        ' A registered discharge blocks the change unless MoKhoaTamThoi is True.
        If dtCu.MoKhoaTamThoi = False AndAlso dtCu.DangKyRaVien = True Then
            msg = "Bệnh nhân [" & maKCB & "] đã đăng ký ra viện (kết thúc khám bệnh), bạn không thể chuyển đối tượng."
            GoTo CoLoi
        End If

        Dim bLaBhytTruoc As Boolean = dtCu.DoiTuongBHYT
        ' spchkdoituongcothe decides whether the target is a BHYT one; together with
        ' dtCu.DoiTuongBHYT this gives the direction of the change.
        Dim bLaBhytSau As Boolean = _
            db.ExecuteScalarProc( _
                ProcNames.spchkdoituongcothe, _
                msg, _
                "madoituong", SqlDbType.Int, maDoiTuongDich _
            )
        If Not msg.IsNullOrEmpty Then
            GoTo CoLoi
        End If
        ' At most one of the two direction flags is True. When both sides have the same BHYT
        ' status, both are False and only the allowed-khoan check in the loop can re-map charges.
        Dim bChuyenSangQuanThuong = bLaBhytTruoc AndAlso _
                Not bLaBhytSau
        Dim bChuyenTuQuanThuongSangBhyt = Not bLaBhytTruoc AndAlso _
                    bLaBhytSau

        Dim tbDmKhoanNhom As DataTable = db.GetTableByProc( _
                                ProcNames.spgetdmkhoannhom, _
                                msg, _
                                "stuff", SqlDbType.Bit, True _
                            )
        If Not msg.IsNullOrEmpty Then
            GoTo CoLoi
        End If
        Dim tbDmKhoanSd As DataTable = db.GetTableByProc( _
                                ProcNames.spgetdmkhoansd, _
                                msg, _
                                "stuff", SqlDbType.Bit, True _
                            )
        If Not msg.IsNullOrEmpty Then
            GoTo CoLoi
        End If
        Dim tbThietLapDoiTuong As DataTable = db.GetTableByProc( _
                                ProcNames.spgetthietlapdoituong, _
                                msg, _
                                "stuff", SqlDbType.Bit, True _
                            )
        If Not msg.IsNullOrEmpty Then
            GoTo CoLoi
        End If
        ' The target's display name is used only in messages; it is Nothing when tbDmKhoanSd has
        ' no row for maDoiTuongDich.
        Dim sTenDoiTuongDich As String = tbDmKhoanSd _
                                .Rows _
                                .Cast(Of DataRow)() _
                                .Where(Function(__rDtDt) __rDtDt("madoituong") = maDoiTuongDich) _
                                .Select(Function(__rDtDt) __rDtDt("tendoituong").ToString()) _
                                .FirstOrDefault()

        ' Index of tbDmKhoanNhom by makhoan; when makhoan repeats, the first row wins because
        ' later duplicates are skipped.
        Dim dicDmKhoanNhomMaKhoanRow As New Dictionary(Of String, DataRow)
        For Each __row As DataRow In tbDmKhoanNhom.Rows
            If Not dicDmKhoanNhomMaKhoanRow.ContainsKey(__row("makhoan")) Then
                dicDmKhoanNhomMaKhoanRow.Add(__row("makhoan"), __row)
            End If
        Next
        ' Returns the tenkhoan of the first matching tbDmKhoanNhom row, or Nothing when the code
        ' is unknown; used in messages only.
        Dim conv_ma_kh_to_ten_kh As Func(Of Int32, String) = _
                Function(__maKhoan) tbDmKhoanNhom.Rows.Cast(Of DataRow)() _
                                        .Where(Function(__rR) __rR("makhoan") = __maKhoan) _
                                        .Select(Function(__rR) __rR("tenkhoan").ToString()) _
                                        .FirstOrDefault()

        Dim tbPtttTonChuaThucHien As DataTable = Nothing
        Dim bCpVpCoTienChenh = False

        ' Only for a change from BHYT to non-BHYT. spchkdathuchenh returns two tables: table 0
        ' holds a single value, copied into the local bCpVpCoTienChenh, and table 1 lists charges,
        ' kept for the chenhlech update near the end.
        If bLaBhytTruoc AndAlso Not bLaBhytSau Then
            Dim dsDaThucHien As DataSet = _
                db.GetDataSetByProc( _
                    ProcNames.spchkdathuchenh, _
                    msg, _
                    "makcb", SqlDbType.NVarChar, maKCB _
                )
            If Not msg.IsNullOrEmpty Then
                msg = "Lỗi khi kiểm tra chi phí đã thu tiền chênh: " & msg
                GoTo CoLoi
            End If
            tbPtttTonChuaThucHien = dsDaThucHien.Tables(1)
            bCpVpCoTienChenh = dsDaThucHien.Tables(0).Rows(0)(0)

            ' The decision reads the HisHelper.bCpVpCoTienChenh setting. When that setting is
            ' False and table 1 has rows, the change is refused and the message lists every
            ' tenchiphi joined with "  + ".
            If Not HisHelper.bCpVpCoTienChenh AndAlso (dsDaThucHien.Tables(1).Rows.Count > 0) Then
                msg = "Bệnh nhân có các chi phí sau đã được thu tiền chênh: "
                msg &= vbCrLf & StrJoin(tbPtttTonChuaThucHien.AsEnumerable().Select(Function(__rCt) __rCt("tenchiphi").ToString()).ToArray(), "  + ", "", "")
                msg &= vbCrLf & "Thiết lập [" & GetMemberName(Function() HisHelper.bCpVpCoTienChenh) _
                       & "] không cho phép bạn chuyển từ đối tượng [" & dtCu.TenDoiTuong _
                       & "] sang đối tượng [" & sTenDoiTuongDich _
                       & "] khi đã thu tiền chênh."
                GoTo CoLoi
            End If
        End If

        ' One row per charge, loaded for the target (noisudung 2). The loop below relies on its
        ' makhoan, dathu, chibn100, dtcamsudung, maloaik, ladichvu, madieutri, maloaidichvu,
        ' mathanhtoanct and soluongst columns.
        Dim tbChiPhiCu = db.GetTableByProc( _
                                    ProcNames.spgetchiphibntinhtien, _
                                    msg, _
                                    "makcb", SqlDbType.NVarChar, maKCB, _
                                    "noisudung", SqlDbType.Int, 2, _
                                    "madoituongdich", SqlDbType.Int, maDoiTuongDich _
                            )
        If Not msg.IsNullOrEmpty Then
            msg = "Lỗi khi nạp chi phí của bệnh nhân: " & msg
            GoTo CoLoi
        End If

        ' The chuoikhoan strings list the makhoan codes the target accepts, each wrapped in
        ' parentheses. Membership is a substring test on "(" & code & ")": with "(3)(12)", 12
        ' matches but 1 and 2 do not.
        Dim sChuoiKhoanNgoaiTru As String = tbDmKhoanSd _
                                        .Rows _
                                        .Cast(Of DataRow)() _
                                        .Where(Function(__rRv) __rRv("madoituong") = maDoiTuongDich) _
                                        .Select(Function(__rRv) __rRv("chuoikhoanngoaitru").ToString()) _
                                        .FirstOrDefault()
        Dim sChuoiKhoanNoiTru As String = tbDmKhoanSd _
                                        .Rows _
                                        .Cast(Of DataRow)() _
                                        .Where(Function(__rRv) __rRv("madoituong") = maDoiTuongDich) _
                                        .Select(Function(__rRv) __rRv("chuoikhoannoitru").ToString()) _
                                        .FirstOrDefault()

        ' Candidate rows for the khoan dialog. A charge with madieutri set is offered the noitru
        ' list; any other charge is offered the ngoaitru list.
        Dim arRowMdNgoaiTru As DataRow() = tbDmKhoanNhom.AsEnumerable() _
                                            .Where(Function(__rR) sChuoiKhoanNgoaiTru.Contains("(" & __rR("makhoan") & ")")) _
                                            .ToArray()
        Dim arRowMdNoiTru As DataRow() = tbDmKhoanNhom.AsEnumerable() _
                                            .Where(Function(__rR) sChuoiKhoanNoiTru.Contains("(" & __rR("makhoan") & ")")) _
                                            .ToArray()

        ' All three arrays exclude charges already in a BN100-type khoan, because those need no
        ' BN100 re-mapping.
        Dim arRowCpDaThu = tbChiPhiCu.Rows.Cast(Of DataRow)() _
                                .Where(Function(__rR) __rR("dathu") AndAlso __rR("maloaik") <> IntVal(MaLoaiKs.BN100)) _
                                .ToArray()
        Dim arRowCpChiBn100 = tbChiPhiCu.Rows.Cast(Of DataRow)() _
                                .Where(Function(__rR) __rR("chibn100") AndAlso __rR("maloaik") <> IntVal(MaLoaiKs.BN100)) _
                                .ToArray()
        Dim arRowCpCamSuDung = tbChiPhiCu.Rows.Cast(Of DataRow)() _
                                .Where(Function(__rR) ModSystem.IsDBNull(__rR("dtcamsudung"), False) AndAlso __rR("maloaik") <> IntVal(MaLoaiKs.BN100)) _
                                .ToArray()

        Dim arRowBn100Items As DataRow() = Nothing

        ' Only for a change from non-BHYT to BHYT with at least one paid, BN100-only or
        ' cam-su-dung charge. Every loop branch that shows arRowBn100Items needs one of these
        ' charge types and that direction, so whenever those branches run this array is
        ' non-Nothing and non-empty.
        If (arRowCpDaThu.Count > 0 OrElse arRowCpChiBn100.Count > 0 OrElse arRowCpCamSuDung.Count > 0) AndAlso
                    Not bLaBhytTruoc AndAlso bLaBhytSau Then
            arRowBn100Items = tbDmKhoanNhom.Rows.Cast(Of DataRow)() _
                                    .Where(Function(__rR) __rR("maloaik") = IntVal(MaLoaiKs.BN100)) _
                                    .ToArray()
            If arRowBn100Items.Count = 0 Then
                msg = "Không có khoản BN100 nào được thiết lập cho đối tượng [" _
                      + sTenDoiTuongDich + "]"
                GoTo CoLoi
            End If
        End If

        ' Single quotes in maKCB are doubled because the key is embedded directly in the filter
        ' text.
        Dim tbDk = db.GetTableByName(TbNames.dangky, "makcb = '" + Replace(maKCB, "'", "''") + "'", msg)
        If Not msg.IsNullOrEmpty Then
            msg = "Lỗi khi nạp dữ liệu đăng ký của bệnh nhân: " + msg
            GoTo CoLoi
        End If
        Dim tbDkTheBh As DataTable = db.GetTableByName(TbNames.dangkythebhyt, "makcb = '" + Replace(maKCB, "'", "''") + "'", msg)
        If Not msg.IsNullOrEmpty Then
            msg = "Lỗi khi nạp dữ liệu thẻ BHYT của bệnh nhân: " + msg
            GoTo CoLoi
        End If

        '----------
        ' Cập nhật tabel chuyen doi tuong
        Dim tbCddt = db.GetTableByName(TbNames.chuyendoituong, "machuyendt = " + CStr(Int32.MinValue), msg)
        If Not msg.IsNullOrEmpty Then
            msg = "Lỗi khi nạp dữ liệu chuyển đối tượng của bệnh nhân: " + msg
            GoTo CoLoi
        End If
        Dim rCddt = tbCddt.NewRow()
        tbCddt.Rows.Add(rCddt)
        ' A fresh machuyendt is generated before the row is saved; generation errors abort before
        ' anything is written.
        rCddt("machuyendt") = HisHelper.fSinhMaDb(db, TbNames.chuyendoituong, "machuyendt", "", "", "", False, False, msg, "")
        If Not msg.IsNullOrEmpty Then
            msg = "Lỗi khi sinh mã trên cột machuyendt: " + msg
            GoTo CoLoi
        End If
        rCddt("makcb") = maKCB
        rCddt("ngay") = ngayChuyen
        rCddt("madttruoc") = dtCu.MaDoiTuong
        rCddt("madtsau") = maDoiTuongDich
        ' The cards before the change are the sothe of every current card row joined with "#" (for
        ' example two cards give "A#B"). The column is left DBNull when IsSetBitOf reports
        ' NhapTheBHYTTruoc in options.
        rCddt("thebhyttruoc") = If(Not IsSetBitOf(ChuyenDoiTuongBNOptions.NhapTheBHYTTruoc, options), _
                                   StrJoin( _
                                        tbDkTheBh.Rows.Cast(Of DataRow)() _
                                                .Select(Function(__rR) __rR("sothe").ToString()) _
                                                .ToArray(), _
                                        "#", _
                                        "", _
                                        "" _
                                   ), _
                                   DBNull.Value _
                              )
        ' When iNguoiDungID_ is empty, manv is stored as DBNull.
        rCddt("manv") = HisHelper.iNguoiDungID_.IsNullOrEmpty(DBNull.Value)
        rCddt("ailam") = HisHelper.AiLam()
        If tbCddt.Columns.Contains("ct") Then
            ' Written only when the table has a ct column: the registration date as a two-digit
            ' year followed by a two-digit month.
            rCddt("ct") = dtCu.NgayDangKy.ToString("yyMM")
        End If
        ' First save, so the chuyendoituong row exists before the khoan transfer. It is either
        ' completed with machuyenkhoan or deleted, depending on how ChuyenKhoanTTdb ends.
        db.UpdateTable(tbCddt, TbNames.chuyendoituong, msg)
        If Not msg.IsNullOrEmpty Then
            msg = "Lỗi khi lưu cuống phiếu chuyển đối tượng lần 1: " & msg
            GoTo CoLoi
        End If
        ' The caller receives the code as soon as the first save succeeds, even if a later step
        ' fails and deletes the row.
        maChuyenDT = rCddt("machuyendt")
        '----------

        '----------
        ' Cập nhật DANGKY và DANGKYTHEBHYT
        tbDk.Rows(0)("madoituong") = maDoiTuongDich
        ' Moving to a BHYT target appends the caller's card rows from tbTtThe to the existing
        ' ones. Moving to a non-BHYT target marks every existing card hieuluc = False instead of
        ' deleting it.
        If bLaBhytSau Then
            If tbTtThe IsNot Nothing Then
                tbTtThe.Rows.Cast(Of DataRow).ToList().ForEach(Sub(__rThe) tbDkTheBh.ImportRow(__rThe))
            End If
        Else
            tbDkTheBh.Rows.Cast(Of DataRow).ToList().ForEach(Sub(__rR) __rR("hieuluc") = False)
        End If
        ' Unlike thebhyttruoc, this joins only cards with hieuluc = True, so it is an empty string
        ' after a change to a non-BHYT target. The second UpdateTable saves it.
        rCddt("thebhytsau") = StrJoin( _
                       tbDkTheBh.Rows.Cast(Of DataRow)() _
                               .Where(Function(__rR) __rR("hieuluc") = True) _
                               .Select(Function(__rR) __rR("sothe").ToString()) _
                               .ToArray(), _
                       "#", _
                       "", _
                       "" _
                  )

        '-------------------------------------------------------
        ' Thiết lập dữ liệu chuyển khoản
        Dim lstChuyenKhoanMangPhieu As New List(Of ChuyenKhoanInfo) ' mathanhtoanct - makhoan
        ' iMaKhoanMoi is overwritten for every charge. sMaDieuKhoanCu holds the old khoan's
        ' madieukhoan for the check after the branches.
        Dim iMaKhoanMoi = Int32.MinValue
        Dim sMaDieuKhoanCu = ""
        ' Choices remembered for the rest of this call when the user ticks NhoLuaChon.
        ' Int32.MinValue means nothing is remembered yet, and ladichvu charges and other charges
        ' keep separate choices.
        Dim iMuonChuyenSangDvDaThu As Int32 = Int32.MinValue
        Dim iMuonChuyenSangVpDaThu As Int32 = Int32.MinValue
        Dim iMuonChuyenSangDvChiBn100 As Int32 = Int32.MinValue
        Dim iMuonChuyenSangVpChiBn100 As Int32 = Int32.MinValue
        Dim iMuonChuyenSangDvCamSd As Int32 = Int32.MinValue
        Dim iMuonChuyenSangVpCamSd As Int32 = Int32.MinValue
        ' Remembered choices for the allowed-khoan prompt are keyed by the charge's original
        ' makhoan, because there the answer depends on the source khoan.
        Dim dicMuonChuyenSangBvDvTheoKhoan As New Dictionary(Of Int32, Int32)
        Dim dicMuonChuyenSangBvVpTheoKhoan As New Dictionary(Of Int32, Int32)
        ' Created lazily, shared by all four prompts and disposed at CoLoi.
        Dim formChonKhoan As frmChonKhoan = Nothing
        '-------------------------------------------------------
        Dim rDmKhoanNhomKhoanCu As DataRow = Nothing
        ' For each charge, iMaKhoanMoi starts as its current makhoan. The first matching branch
        ' may replace it; when no branch matches, the charge keeps its khoan.
        For Each rCp As DataRow In tbChiPhiCu.Rows
            iMaKhoanMoi = rCp("makhoan")
            ' TryGetValue resets rDmKhoanNhomKhoanCu to Nothing when no entry matches, so a row
            ' from the previous charge is never reused.
            dicDmKhoanNhomMaKhoanRow.TryGetValue(iMaKhoanMoi, rDmKhoanNhomKhoanCu)

            ' When iChuyenDtGiuEvrofenKhoanCpDaThu = 0, paid charges skip this mapping and the next
            ' one. When moving into BHYT they fall through to the BN100 prompt instead. With any
            ' other setting value, paid charges are mapped like the rest.
            If rDmKhoanNhomKhoanCu IsNot Nothing AndAlso bChuyenSangQuanThuong AndAlso
                    Not ModSystem.IsDBNull(rDmKhoanNhomKhoanCu("makhoanbhvp")) AndAlso
                    Not (rCp("dathu") AndAlso HisHelper.iChuyenDtGiuEvrofenKhoanCpDaThu = 0) Then
                ' From BHYT to non-BHYT, the charge goes to the khoan named in makhoanbhvp of its
                ' current tbDmKhoanNhom row.
                iMaKhoanMoi = rDmKhoanNhomKhoanCu("makhoanbhvp")
            ElseIf rDmKhoanNhomKhoanCu IsNot Nothing AndAlso bChuyenTuQuanThuongSangBhyt AndAlso
                    Not ModSystem.IsDBNull(rDmKhoanNhomKhoanCu("makhoanvpbh")) AndAlso
                    Not (rCp("dathu") AndAlso HisHelper.iChuyenDtGiuEvrofenKhoanCpDaThu = 0) Then
                ' From non-BHYT to BHYT, the mirror column makhoanvpbh is used.
                iMaKhoanMoi = rDmKhoanNhomKhoanCu("makhoanvpbh")
            ElseIf bChuyenTuQuanThuongSangBhyt AndAlso rCp("dathu") AndAlso
                    rCp("maloaik") <> IntVal(MaLoaiKs.BN100) AndAlso
                    HisHelper.iChuyenDtGiuEvrofenKhoanCpDaThu = 0 Then
                ' A remembered choice for this kind of charge is reused without showing the dialog
                ' again.
                If rCp("ladichvu") AndAlso Not iMuonChuyenSangDvDaThu = Int32.MinValue Then
                    iMaKhoanMoi = iMuonChuyenSangDvDaThu
                ElseIf Not CBool(rCp("ladichvu")) AndAlso iMuonChuyenSangVpDaThu <> Int32.MinValue Then
                    iMaKhoanMoi = iMuonChuyenSangVpDaThu
                Else
                    If formChonKhoan Is Nothing Then
                        formChonKhoan = New frmChonKhoan() With {
                            .BatBuocChon = True
                        }
                    End If
                    ' A new copy of the BN100 rows is bound on each display because the form is
                    ' reused across prompts.
                    formChonKhoan.DataSource = arRowBn100Items.CopyToDataTable()
                    formChonKhoan.TenChiPhi = GetTenChiPhi(rCp, False, False)
                    formChonKhoan.LoaiChiPhi = If(CBool(rCp("ladichvu")), "dịch vụ đã thu chi", "thuốc vật tư đã thu chi")
                    formChonKhoan.NoiDung = "Chi phí {0} đã phát sinh tiền thu." & _
                                            vbCrLf & _
                                            "Vui lòng chọn một khoản BN100% để chuyển sang!"
                    formChonKhoan.NhoLuaChon = False
                    ' Cancelling the dialog ends the whole operation. Nothing saved yet except the
                    ' first chuyendoituong row, which stays in place because the jump skips the
                    ' code that deletes it.
                    Dim result = formChonKhoan.ShowDialog()
                    If result = DialogResult.OK Then
                        iMaKhoanMoi = formChonKhoan.MaKhoanChon
                        ' NhoLuaChon is reset to False before each display, so a choice is
                        ' remembered only when the user ticks it this time.
                        If formChonKhoan.NhoLuaChon Then
                            If CBool(rCp("ladichvu")) Then
                                iMuonChuyenSangDvDaThu = formChonKhoan.MaKhoanChon
                            Else
                                iMuonChuyenSangVpDaThu = formChonKhoan.MaKhoanChon
                            End If
                        End If
                    Else
                        msg = "Không có khoản BN100% nào được chọn để chuyển chi phí " + formChonKhoan.TenChiPhi + " sang."
                        GoTo CoLoi
                    End If
                End If
            ElseIf bChuyenTuQuanThuongSangBhyt AndAlso rCp("chibn100") AndAlso
                    rCp("maloaik") <> IntVal(MaLoaiKs.BN100) Then
                ' Kiem tra cac chi phi khong duoc tu mua.
                If rCp("ladichvu") AndAlso Not iMuonChuyenSangDvChiBn100 = Int32.MinValue Then
                    iMaKhoanMoi = iMuonChuyenSangDvChiBn100
                ElseIf Not CBool(rCp("ladichvu")) AndAlso iMuonChuyenSangVpChiBn100 <> Int32.MinValue Then
                    iMaKhoanMoi = iMuonChuyenSangVpChiBn100
                Else
                    If formChonKhoan Is Nothing Then
                        formChonKhoan = New frmChonKhoan() With {
                            .BatBuocChon = True
                        }
                    End If
                    formChonKhoan.DataSource = arRowBn100Items.CopyToDataTable()
                    formChonKhoan.TenChiPhi = GetTenChiPhi(rCp, False, False)
                    formChonKhoan.LoaiChiPhi = If(CBool(rCp("ladichvu")), "dịch vụ chỉ BN100%", "thuốc vật tư chỉ BN100%")
                    formChonKhoan.NoiDung = "Chi phí {0} được thiết lập chỉ BN100%." & _
                                            vbCrLf & _
                                            "Vui lòng chọn một khoản BN100% để chuyển sang!"
                    formChonKhoan.NhoLuaChon = False
                    Dim result = formChonKhoan.ShowDialog()
                    If result = DialogResult.OK Then
                        iMaKhoanMoi = formChonKhoan.MaKhoanChon
                        If formChonKhoan.NhoLuaChon Then
                            If CBool(rCp("ladichvu")) Then
                                iMuonChuyenSangDvChiBn100 = formChonKhoan.MaKhoanChon
                            Else
                                iMuonChuyenSangVpChiBn100 = formChonKhoan.MaKhoanChon
                            End If
                        End If
                    Else
                        msg = "Không có khoản BN100% nào được chọn để chuyển chi phí " + formChonKhoan.TenChiPhi + " sang."
                        GoTo CoLoi
                    End If
                End If
            ElseIf (Not ModSystem.IsDBNull(rCp("madieutri")) AndAlso
                        Not sChuoiKhoanNoiTru.Contains("(" & rCp("makhoan") & ")")) OrElse
                    (ModSystem.IsDBNull(rCp("madieutri")) AndAlso
                        Not sChuoiKhoanNgoaiTru.Contains("(" & rCp("makhoan") & ")")) Then
                If rCp("ladichvu") AndAlso dicMuonChuyenSangBvDvTheoKhoan.ContainsKey(rCp("makhoan")) Then
                    iMaKhoanMoi = dicMuonChuyenSangBvDvTheoKhoan(rCp("makhoan"))
                ElseIf Not CBool(rCp("ladichvu")) AndAlso
                        dicMuonChuyenSangBvVpTheoKhoan.ContainsKey(rCp("makhoan")) Then
                    iMaKhoanMoi = dicMuonChuyenSangBvVpTheoKhoan(rCp("makhoan"))
                Else
                    ' tenKhoan is Nothing when makhoan has no tbDmKhoanNhom row, and the message
                    ' then shows empty brackets.
                    Dim tenKhoan = conv_ma_kh_to_ten_kh(rCp("makhoan"))

                    If formChonKhoan Is Nothing Then
                        formChonKhoan = New frmChonKhoan() With {
                            .BatBuocChon = True
                        }
                    End If
                    formChonKhoan.NoiDung = _
                            "Khoản thanh toán [" + tenKhoan + "] của chi phí {0} không được thiết lập cho đối tượng [" + sTenDoiTuongDich + "]." & _
                                vbCrLf & _
                                "Vui lòng chọn một khoản để chuyển sang!"
                    ' DataSource is Nothing when the target has no candidate khoan for that form;
                    ' BatBuocChon still asks for a choice.
                    formChonKhoan.DataSource = If( _
                                                Not ModSystem.IsDBNull(rCp("madieutri")), _
                                                (If( _
                                                    arRowMdNoiTru Is Nothing OrElse arRowMdNoiTru.Count = 0, _
                                                    Nothing, _
                                                    arRowMdNoiTru.CopyToDataTable() _
                                                 )), _
                                                (If( _
                                                    arRowMdNgoaiTru Is Nothing OrElse arRowMdNgoaiTru.Count = 0, _
                                                    Nothing, _
                                                    arRowMdNgoaiTru.CopyToDataTable() _
                                                 )) _
                                            )
                    formChonKhoan.TenChiPhi = GetTenChiPhi(rCp, False, False)
                    formChonKhoan.LoaiChiPhi = If(CBool(rCp("ladichvu")), "dịch vụ", "thuốc vật tư") + " thuộc khoản"
                    formChonKhoan.NhoLuaChon = False
                    Dim result = formChonKhoan.ShowDialog()
                    If result = DialogResult.OK Then
                        iMaKhoanMoi = formChonKhoan.MaKhoanChon
                        If formChonKhoan.NhoLuaChon Then
                            If CBool(rCp("ladichvu")) Then
                                ' Add cannot meet a duplicate key, because this branch runs only
                                ' when ContainsKey returned False for this makhoan.
                                dicMuonChuyenSangBvDvTheoKhoan.Add( _
                                                rCp("makhoan"), _
                                                formChonKhoan.MaKhoanChon _
                                            )
                            Else
                                dicMuonChuyenSangBvVpTheoKhoan.Add( _
                                                 rCp("makhoan"), _
                                                 formChonKhoan.MaKhoanChon _
                                             )
                            End If
                        End If
                    Else
                        msg = "Chi phí [" + formChonKhoan.TenChiPhi _
                              + "] thuộc khoản thanh toán [" + conv_ma_kh_to_ten_kh(rCp("makhoan")) _
                              + "] không được thiết lập cho đối tượng [" + sTenDoiTuongDich _
                              + "] ở dạng điều trị [Ngoại trú] nhưng không có khoản nào được chọn để chuyển sang."
                        GoTo CoLoi
                    End If
                End If
            ElseIf bChuyenTuQuanThuongSangBhyt AndAlso
                    ModSystem.IsDBNull(rCp("dtcamsudung"), False) AndAlso
                    rCp("maloaik") <> IntVal(MaLoaiKs.BN100) Then
                ' Chuyen chi phi bi cam su dung cho BHYT vao khoan BN100 khi chuyen tu quan thuong sang BHYT.
                If rCp("ladichvu") AndAlso Not iMuonChuyenSangDvCamSd = Int32.MinValue Then
                    iMaKhoanMoi = iMuonChuyenSangDvCamSd
                ElseIf Not CBool(rCp("ladichvu")) AndAlso iMuonChuyenSangVpCamSd <> Int32.MinValue Then
                    iMaKhoanMoi = iMuonChuyenSangVpCamSd
                Else
                    If formChonKhoan Is Nothing Then
                        formChonKhoan = New frmChonKhoan() With {
                            .BatBuocChon = True
                        }
                    End If
                    formChonKhoan.DataSource = arRowBn100Items.CopyToDataTable()
                    formChonKhoan.TenChiPhi = GetTenChiPhi(rCp, False, False)
                    formChonKhoan.LoaiChiPhi = If(CBool(rCp("ladichvu")), "dịch vụ cấm BHYT sử dụng", "thuốc vật tư cấm BHYT sử dụng")
                    formChonKhoan.NoiDung = "Chi phí {0} bị cấm sử dụng cho đối tượng BHYT." & _
                                            vbCrLf & _
                                            "Vui lòng chọn một khoản BN100% để chuyển sang!"
                    formChonKhoan.NhoLuaChon = False
                    Dim result = formChonKhoan.ShowDialog()
                    If result = DialogResult.OK Then
                        iMaKhoanMoi = formChonKhoan.MaKhoanChon
                        If formChonKhoan.NhoLuaChon Then
                            If CBool(rCp("ladichvu")) Then
                                iMuonChuyenSangDvCamSd = formChonKhoan.MaKhoanChon
                            Else
                                iMuonChuyenSangVpCamSd = formChonKhoan.MaKhoanChon
                            End If
                        End If
                    Else
                        msg = "Không có khoản BN100% nào được chọn để chuyển chi phí " + formChonKhoan.TenChiPhi + " sang."
                        GoTo CoLoi
                    End If
                End If
            End If
            ' madieukhoan of the charge's original khoan, in the same parenthesised form as the
            ' chuoikhoan strings; Nothing when the khoan is unknown.
            sMaDieuKhoanCu = tbDmKhoanNhom.Rows.Cast(Of DataRow)() _
                                        .Where(Function(__rR) __rR("makhoan") = rCp("makhoan")) _
                                        .Select(Function(__rR) __rR("madieukhoan").ToString()) _
                                        .FirstOrDefault()

            ' A khoan change is accepted only when the charge's maloaidichvu appears in the old
            ' khoan's madieukhoan. With "(1)(4)", type 4 passes and type 2 aborts. A missing
            ' madieukhoan counts as "", so any change then aborts.
            If (iMaKhoanMoi <> rCp("makhoan")) AndAlso
                    Not If(sMaDieuKhoanCu, "").Contains("(" & rCp("maloaidichvu") & ")") Then
                ' Khong nhan dang duoc ma dieu khoan cua nhom dich vu thay doi.

                Dim sTenKhoanDangChon As String = tbDmKhoanNhom.Rows.Cast(Of DataRow) _
                                                .Where(Function(__rR) __rR("makhoan") = rCp("makhoan")) _
                                                .Select(Function(__rR) __rR("tenkhoan")) _
                                                .FirstOrDefault()
                Dim sTenKhoanMuonChon As String = tbDmKhoanNhom.Rows.Cast(Of DataRow) _
                                                .Where(Function(__rR) __rR("makhoan") = iMaKhoanMoi AndAlso rCp IsNot Nothing) _
                                                .Select(Function(__rR) __rR("tenkhoan")) _
                                                .FirstOrDefault()
                msg = "Chi phí [" + GetTenChiPhi(rCp, False, False) _
                      + "] thuộc khoản [" + sTenKhoanDangChon _
                      + "] không thể chuyển sang khoản [" + sTenKhoanMuonChon _
                      + "] do không được thiết lập chung khoản nhóm."
                GoTo CoLoi
            Else
                ' Every charge is added, including unchanged ones, with its mathanhtoanct, the
                ' chosen khoan and soluongst.
                lstChuyenKhoanMangPhieu.Add( _
                    New ChuyenKhoanInfo( _
                        rCp("mathanhtoanct"), _
                        iMaKhoanMoi, _
                        rCp("soluongst") _
                    ) _
                )
            End If
        Next
        '-------------------------------------------------------
        '-------------------------------------------------------
        ' Thiết lập bộ dataset để tránh phải gọi các bảng riêng lẻ trong hàm chuyển khoản
        Dim dsHoTro As New DataSet
        ' The tables are copied and renamed after the procs they came from, so ChuyenKhoanTTdb
        ' receives them as one DataSet.
        Dim dtHoTro As DataTable
        dtHoTro = tbDmKhoanNhom.Copy()
        dtHoTro.TableName = "spgetdmkhoannhom"
        dsHoTro.Tables.Add(dtHoTro)
        dtHoTro = tbDmKhoanSd.Copy()
        dtHoTro.TableName = "spgetdmkhoansd"
        dsHoTro.Tables.Add(dtHoTro)
        dtHoTro = tbChiPhiCu.Copy()
        dtHoTro.TableName = "spgetchiphibntinhtien"
        dsHoTro.Tables.Add(dtHoTro)
        ' Chuyển khoản mang phiếu chỉ định
        Dim chtOptions As ChuyenKhoanOptions = ChuyenKhoanOptions.KhongTinhLaiTienTruocCK _
                                        Or ChuyenKhoanOptions.KhongTinhLaiTienSauCK _
                                        Or ChuyenKhoanOptions.CpChuyenChiPhiDaThu _
                                        Or ChuyenKhoanOptions.KhongKtCoTrangThai _
                                        Or ChuyenKhoanOptions.CpChuyenKhoanSauRv
        ChuyenKhoanTTdb( _
            db, _
            maKCB, _
            lstChuyenKhoanMangPhieu.ToArray(), _
            maDoiTuongDich, _
            ngayChuyen, _
            dsHoTro, _
            chtOptions, _
            msg, _
            maChuyenKhoan _
        )
        ' If the transfer fails, the chuyendoituong row is deleted. A failure of that delete goes
        ' to msgli and is shown only in UI usage mode, so msg keeps the transfer error.
        If Not msg.IsNullOrEmpty Then
            Dim msgli = ""
            rCddt.Delete()
            db.UpdateTable(tbCddt, TbNames.chuyendoituong, msgli)
            If Not msgli.IsNullOrEmpty Then
                msgli = "Lỗi khi lưu dữ liệu chuyendoitong: " & msgli
                If ThanhToanConfigs.UsageMode = ThanhToanConfigs.UsageModes.UI Then
                    HisHelper.MsgBox(msgli, "", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing, 0)
                End If
            End If
            GoTo CoLoi
        End If
        ' Stores the transfer code, or DBNull when ChuyenKhoanTTdb left the sentinel.
        rCddt("machuyenkhoan") = If(maChuyenKhoan <> Int32.MinValue, CObj(maChuyenKhoan), DBNull.Value)
        db.UpdateTable(tbCddt, TbNames.chuyendoituong, msg)
        ' A failure of this second save is logged and shown as a warning and msg is cleared, so
        ' the method still goes on to save dangky and the cards.
        If Not msg.IsNullOrEmpty Then
            msg = "Lỗi khi lưu cuống phiếu chuyển đối tượng lần 2: " & msg
        End If
        If Not msg.IsNullOrEmpty Then
            WriteLineConsole(msg, True)
            Logs.SaveLog(msg, GetCurrentDeclaringType() & ".err")
            HisHelper.MsgBox(msg, "", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, Nothing, 0)
            msg = ""
        End If
        '----------

        db.UpdateTable(tbDk, TbNames.dangky, msg)
        If Not msg.IsNullOrEmpty Then
            msg = "Lỗi khi lưu dữ liệu đăng ký của bệnh nhân: " + msg
            GoTo CoLoi
        End If

        db.UpdateTable(tbDkTheBh, TbNames.dangkythebhyt, msg)
        If Not msg.IsNullOrEmpty Then
            msg = "Lỗi khi lưu dữ liệu thẻ BHYT của bệnh nhân: " + msg
            GoTo CoLoi
        End If

        ' From BHYT to non-BHYT with the setting on and listed charges: each chenhlech row whose
        ' makcb and stt match a listed charge gets conno set to its httoan. The values are
        ' compared as strings.
        If bLaBhytTruoc AndAlso Not bLaBhytSau AndAlso
                HisHelper.bCpVpCoTienChenh AndAlso tbPtttTonChuaThucHien.Rows.Count > 0 Then
            Dim tbClCu As DataTable = db.GetTableByName(TbNames.chenhlech, "makcb = '" & Replace(maKCB, "'", "''") & "'", msg)
            If Not msg.IsNullOrEmpty Then
                msg = "Lỗi khi nạp dữ liệu tiền chênh: " & msg
                WriteLineConsole(msg, True)
                Logs.SaveLog(msg, GetCurrentDeclaringType() & ".err")
                GoTo CoLoi
            End If

            ' Cập nhật lại tiền chênh đã thu, nếu BN chuyển từ BHYT sang quán thường
            For Each rPtttTonChuaTh As DataRow In tbPtttTonChuaThucHien.Rows
                tbClCu.AsEnumerable() _
                    .Where(Function(__rR) __rR("makcb") = CStr(rPtttTonChuaTh("makcb")) AndAlso
                                __rR("stt") = CStr(rPtttTonChuaTh("stt"))) _
                    .ToList() _
                    .ForEach(Sub(__rR) __rR("conno") = __rR("httoan"))

            Next
            db.UpdateTable(tbClCu, TbNames.chenhlech, msg)
            If Not msg.IsNullOrEmpty Then
                msg = "Lỗi khi cập nhật tất cả tiền chênh đã thu của bệnh nhân về 0: " & msg
                WriteLineConsole(msg, True)
                Logs.SaveLog(msg, GetCurrentDeclaringType() & ".err")
                GoTo CoLoi
            End If
        End If

        ' The post-change proc receives the original madoituong, because dtCu still holds the
        ' state from before the change.
        db.ExecuteProc( _
                ProcNames.spgoisauchuyendoituong, _
                msg, _
                "makcb", SqlDbType.NVarChar, maKCB, _
                "madoituonggoc", SqlDbType.Int, dtCu.MaDoiTuong _
            )
        If Not msg.IsNullOrEmpty Then
            msg = "Lỗi khi thực thi Proc spgoisauchuyendoituong: " & msg
            GoTo CoLoi
        End If

' Reached both by fall-through after success and by every GoTo. Cleanup errors go to
' msgCoTrangThai so they never change the return value.
CoLoi:
        Dim msgCoTrangThai = ""
        If formChonKhoan IsNot Nothing Then
            formChonKhoan.Dispose()
        End If
        If bCoCoCheKiemTraTrangThai Then
            ' The flag is released for this machine on every path that took the check, even when
            ' setting it failed earlier.
            XoaCoTrangThaiDb(db, maKCB, LoaiCoTrangThais.CoChuyenDoiTuong, HisHelper.sIdMay_, msgCoTrangThai)
            If Not msgCoTrangThai.IsNullOrEmpty Then
                WriteLineConsole(msgCoTrangThai, True)
                Logs.SaveLog(msgCoTrangThai, GetCurrentDeclaringType() & ".err")
                HisHelper.MsgBox(msgCoTrangThai, "", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, Nothing, 0)
            End If
        End If

        ' The recalculation after the change runs unless KhongTinhLaiTienSauCDT is set, including
        ' after a failed or cancelled change. TinhLaiChenhCpDaThu is added only when the setting
        ' iCpChuyenKhoanChuyenGiaCpDaThu equals 1.
        If (options And ChuyenDoiTuongBNOptions.KhongTinhLaiTienSauCDT) = 0 Then
            _tTc1Time = DateTime.Now
            Dim tinhTienBnOptions = ThanhToanCore.TinhTienBNOptions.HoanTamUng _
                                Or ThanhToanCore.TinhTienBNOptions.XoaDuLieuTuThanhToan _
                                Or ThanhToanCore.TinhTienBNOptions.NhomCpCungKhoan
            If HisHelper.iCpChuyenKhoanChuyenGiaCpDaThu = 1 Then
                tinhTienBnOptions = tinhTienBnOptions Or TinhTienBNOptions.TinhLaiChenhCpDaThu
            End If
            TinhTienBNdb( _
                db, _
                maKCB, _
                tinhTienBnOptions, _
                msgCoTrangThai, _
                Nothing _
            )
            _tTc2Time = DateTime.Now
            If Not msgCoTrangThai.IsNullOrEmpty Then
                WriteLineConsole(msgCoTrangThai, True)
                Logs.SaveLog(msgCoTrangThai, GetCurrentDeclaringType() & ".err")
                HisHelper.MsgBox(msgCoTrangThai, "", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, Nothing, 0)
            End If
            WriteLineConsole(String.Concat(_tTc2Time.ToString(), ": Tính lại sau chuyển đối tượng xong - Time: ", CStr((_tTc2Time - _tTc1Time).TotalMilliseconds), "ms"), True)
            ' The amounts after the transfer are saved only when ChuyenKhoanTTdb produced a code.
            If maChuyenKhoan <> Int32.MinValue Then
                _tTc1Time = DateTime.Now
                LuuTienSauCkDb(db, maKCB, maChuyenKhoan, msgCoTrangThai)
                _tTc2Time = DateTime.Now
                If Not msgCoTrangThai.IsNullOrEmpty Then
                    WriteLineConsole(msgCoTrangThai, True)
                    Logs.SaveLog(msgCoTrangThai, GetCurrentDeclaringType() & ".err")
                    HisHelper.MsgBox(msgCoTrangThai, "", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, Nothing, 0)
                End If
                WriteLineConsole(String.Concat(_tTc2Time.ToString(), ": Cập nhật lại tiền sau chuyển cho chi tiết chuyển khoản - Time: ", CStr((_tTc2Time - _tTc1Time).TotalMilliseconds), "ms"), True)
            End If
        End If

        ' Runs only when HisHelper.sMaCoSoKCB equals one fixed value and the change goes from
        ' non-BHYT to BHYT. It does not depend on whether earlier steps failed, and its errors are
        ' only shown, never returned.
        If HisHelper.sMaCoSoKCB = "40542" _
                AndAlso Not bLaBhytTruoc AndAlso
                bLaBhytSau Then
            ' Nếu BN chuyển từ VP sang BHYT thì chuyển lại toàn bộ thu khác trước tiếp thân thành tạm thu.
            msgCoTrangThai = ""
            Dim ttCddt As String = HisHelper.AiLam()
            ' The ailam text passed to the proc is the current AiLam value plus a note that the
            ' action was automatic during the change.
            ttCddt &= vbCrLf & "(Tự động khi chuyển đối tượng)"
            db.ExecuteProc( _
                ProcNames.spchuyenthutruocttbnsangtamthu, _
                msgCoTrangThai, _
                "makcb", SqlDbType.NVarChar, maKCB, _
                "ailam", SqlDbType.NVarChar, ttCddt _
            )
            If Not msgCoTrangThai.IsNullOrEmpty Then
                msgCoTrangThai = "Lỗi khi chuyển phiếu thu sang tạm thu: " & msgCoTrangThai
                HisHelper.MsgBox(msgCoTrangThai, "", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing, 0)
            End If
        End If

        _tTc2Time = DateTime.Now
        WriteLineConsole(_tTc2Time.ToString() & ": Kết thúc hàm chuyển đối tượng [MaKCB = " & maKCB & "] - Time: " & CStr((_tTc2Time - _tScTime).TotalMilliseconds) & "ms", True)
        WriteLineConsole("-----------***<==  ChuyenDoiTuong***-----------", True)
        ' Only msg decides the result. Errors from cleanup, the second chuyendoituong save and the
        ' steps after CoLoi are reported but do not make the call fail.
        Return msg.IsNullOrEmpty()
    End Function
#End Region

End Class

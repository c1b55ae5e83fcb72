Imports System.Runtime.InteropServices
Imports CommonComponents
Imports System.Windows.Forms
Imports ThanhToanCore.ThanhToanOptions
Imports ThanhToanCore.LayTrangThaiBNOptions
Imports System.Data.SqlDbType
Imports ThanhToanCore.TinhTienBNOptions
Imports ThanhToanCore.TinhChiPhiBNOptions
Imports ThanhToanCore.KiemTraNgayTTOptions
Imports System.Linq
Imports ThanhToanCore.TinhAvPaidOptions

Partial Public Class ThanhToanHelper

#Region "Thanh toán bệnh nhân"


    ''' <summary>
    ''' Thực hiện quá trình thanh toán viện phí ngoại trú hoặc nội trú cho bệnh nhân tương ứng với mã điều trị
    ''' </summary>
    ''' <param name="db">Đối tượng truy xuất CSDL</param>
    ''' <param name="maKCB">Mã bệnh nhân (mã điều trị)</param>
    ''' <param name="ngaytt">Ngày thanh toán viện phí, mặc định là Now</param>
    ''' <param name="ngayrv">Ngày đăng ký ra viện (ngày kết thúc đợt điều trị) nếu bệnh nhân chưa đăng ký ra viện, 
    ''' hoặc ngày khai báo lại ngày ra viện cho bệnh nhân, mặc định là Now</param>
    ''' <param name="options">Các tùy chọn khác</param>
    ''' <param name="msg">Thông báo lỗi nếu có trong quá trình thực hiện</param>
    ''' <param name="tbTienBN">Bảng dữ liệu cần lưu lại kết quả tính tiền bệnh nhân, mặc định là Nothing (không lưu lại)</param>
    ''' <returns>Kết quả thanh toán: thành công hoặc thất bại</returns>
    Public Shared Function ThanhToanBNdb(db As IDatabaseAccess, maKCB As String, _
                                         Optional ngaytt As Date = Nothing, Optional ngayrv As Date = Nothing, _
                                         Optional options As ThanhToanOptions = ThanhToanOptions.MacDinh, _
                                         Optional ByRef msg As String = "", Optional ByRef tbTienBN As DataTable = Nothing) As Boolean
        Dim oldiDinhDangGia_ = HisHelper.iDinhDangGia_
        Dim oldiDinhDangSoLuong_ = HisHelper.iDinhDangSoLuong_
        Dim oldiDinhDangThanhTien_ = HisHelper.iDinhDangThanhTien_
        ' The status check runs first so that a blocked patient is rejected before any procedure
        ' writes to the database.
        KiemTraCoTrangThaiDb(db, maKCB, msg) '2015-01-28: Bổ sung kiểm tra bệnh nhân có trông thai
        If Not IsNullOrEmpty(msg) Then Return False

        Dim now = HisHelper.Now
        ' Defaults apply only to a first settlement. A rerun keeps an empty date so the existing
        ' settlement date in thanhtoanrv is not replaced.
        If IsNullOrEmpty(ngaytt) AndAlso (options And ThanhToanOptions.ThanhToanLai) = 0 Then ngaytt = now
        If IsNullOrEmpty(ngayrv) AndAlso (options And ThanhToanOptions.ThanhToanLai) = 0 Then ngayrv = now

        Dim dkLayTrangThaiBN = LayTrangThaiBNOptions.DaThanhToan _
                Or LayTrangThaiBNOptions.DaChotThanhToan _
                Or LayTrangThaiBNOptions.DoiTuongBenhNhan _
                Or LayTrangThaiBNOptions.DangKyRaVien _
                Or LayTrangThaiBNOptions.DangDieuTri _
                Or LayTrangThaiBNOptions.NgayDangKy _
                Or LayTrangThaiBNOptions.CapCuu _
                Or LayTrangThaiBNOptions.MoKhoaTamThoi _
                Or LayTrangThaiBNOptions.DaXuatXML
        Dim trangThaiBN = New TrangThaiBN(maKCB, dkLayTrangThaiBN, db)

        ' The order of these checks matters. A rerun requires an existing settlement, outpatient
        ' billing requires none, and a rerun of a paid patient is still refused once the
        ' settlement has been locked.
        If (options And ThanhToanOptions.ThanhToanLai) AndAlso Not trangThaiBN.DaThanhToan Then
            msg = "Không thể chạy thanh toán lại cho bệnh nhân chưa thanh toán."
            Return False
        ElseIf (options And ThanhToanOptions.ThanhToanVpNgTru) AndAlso trangThaiBN.DaThanhToan Then
            msg = "Không thể chạy thanh toán viện phí ngoại trú cho bệnh nhân đã thanh toán."
            Return False
        ElseIf trangThaiBN.DaThanhToan Then
            If IsSetBitOf(ThanhToanOptions.ThanhToanLai, options) Then
                If trangThaiBN.DaChotThanhToan Then
                    msg = "Bệnh nhân đã được khóa sổ thanh toán."
                    Return False
                End If
            Else
                msg = "Bệnh nhân đã thanh toán ra viện."
                Return False
            End If
        End If

        'Cập nhật số lượng sắp tạm ứng cho các dịch vụ
        db.ExecuteProc(ProcNames.spupdatesoluongst, msg, _
                       "makcb", SqlDbType.NVarChar, maKCB)
        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi cập nhật soluongst: " & msg
            Return False
        End If

        'Tự động xóa phẫu thuật thủ thuật chưa chuyển thanh toán
        If (options And ThanhToanOptions.ThanhToanVpNgTru) AndAlso _
            (options And ThanhToanOptions.TuDongXoaPhThuatChuaChuyenTT) Then

            ' Unsent procedures are deleted only for outpatient billing when auto-deletion is
            ' requested. This happens before the pre-settlement checks, so they do not count
            ' against the patient.
            db.ExecuteProc(ProcNames.spdelphauthuatchuachuyentt, msg, _
                           "makcb", SqlDbType.NVarChar, maKCB)
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi xóa phẫu thuật thủ thuật chưa chuyển thanh toán: " & msg
                Return False
            End If
        End If

        'Kiểm tra trước thanh toán
        If (options And ThanhToanOptions.KhongKTrTruocThToan) = 0 AndAlso _
            (options And ThanhToanOptions.ThanhToanLai) = 0 Then

            KiemTraTruocTTdb(db, maKCB, True, KiemTraTruocTTOptions.MacDinh, msg, "")
            If Not IsNullOrEmpty(msg) Then Return False
        End If


        'Kiểm tra ngày thanh toán
        If (options And ThanhToanOptions.KhongKtNgayTt) = 0 AndAlso _
            (options And ThanhToanOptions.ThanhToanLai) = 0 Then

            KiemTraNgayTTdb(db, maKCB, ngaytt, True, KiemTraNgayTTOptions.MacDinh, msg)
            If Not IsNullOrEmpty(msg) Then Return False
        End If


        'Lấy thông tin khoa phòng bệnh nhân
        Dim tbkp As DataTable = Nothing
        If (options And ThanhToanOptions.ThanhToanLai) = 0 Then
            tbkp = LayKhoaPhongBNDb(db, maKCB, True, msg)
            If Not IsNullOrEmpty(msg) Then Return False
        End If

        'Kiểm tra đã thu hết tiền của các viện phí chỉ định chưa?
        If (options And ThanhToanOptions.KhongKTrTruocThToan) = 0 AndAlso _
            (options And ThanhToanOptions.ThanhToanLai) = 0 AndAlso _
            (HisHelper.bBbThuHetBnVpTruocTt = 1 OrElse (HisHelper.bBbThuHetBnVpTruocTt = 2 AndAlso Not trangThaiBN.CapCuu)) AndAlso _
            (options And ThanhToanOptions.KhongKTraVpNgTruChuaThuHetTien) = 0 AndAlso _
            Not trangThaiBN.DoiTuongBHYT AndAlso Not trangThaiBN.NoiTru Then

            ' bBbThuHetBnVpTruocTt = 1 always enforces this check. A value of 2 enforces it except
            ' for emergency patients. Insured and inpatient patients are always exempt.
            Dim tbChuaThuHet = db.GetTableByProc(ProcNames.spchkthuhettien, msg, _
                                                 "makcb", SqlDbType.NVarChar, maKCB, _
                                                 "chibn100", SqlDbType.Bit, False)
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi kiểm tra chi phí chưa thu hết tiền: " & msg
                Return False
            End If

            ' Each returned row blocks settlement, and its noidung is listed on its own line in
            ' the message.
            If tbChuaThuHet.Rows.Count > 0 Then
                msg = "Bệnh nhân có các chi phí sau chưa thu hết tiền: "
                msg &= StrJoin(tbChuaThuHet.Rows.Cast(Of DataRow)().[Select](Function(r) CStr(r("noidung"))).ToArray(), vbNewLine & "  + ", "", "")
                Return False
            End If
        End If

        'Kiểm tra chi hoàn ứng (chỉ với DB của QT cũ)
        If (options And ThanhToanOptions.KhongKTrTruocThToan) = 0 AndAlso _
            (options And ThanhToanOptions.ThanhToanLai) = 0 AndAlso _
            HisHelper.bBbChiHoanUngTruocTt AndAlso _
            HisHelper.sdQtKhongChiHoanUng = 0 AndAlso _
            HisHelper.iAnPhieuChiHUTrenTongHopTc = 0 Then

            Dim sochuahu = CDec(db.ExecuteScalarProc(ProcNames.spchkchihoanung, msg, _
                                                     "makcb", SqlDbType.NVarChar, maKCB))
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi kiểm tra chi hoàn ứng: " & msg
                Return False
            ElseIf sochuahu <> 0 Then
                ' Any nonzero balance blocks settlement, whether positive or negative. The amount
                ' shown is rounded with the money format saved on entry.
                msg = "Bệnh nhân chưa được chi hoàn ứng hết số tiền đã ứng (Số tiền còn lại: " & _
                       CStr(ModSystem.Round(sochuahu, oldiDinhDangThanhTien_)) & ")"
                Return False
            End If
        End If

        'Đăng ký ra viện
        If Not trangThaiBN.DangKyRaVien AndAlso (options And ThanhToanOptions.ThanhToanVpNgTru) AndAlso _
            (options And ThanhToanOptions.TuDongKetThucKB) Then

            HisHelper.TuDongTaoKetThucKhamBenhDb(db, maKCB, ngayrv, msg, IsSetBitOf(ThanhToanOptions.KhongKTraVpNgTruChuaKham, options), -1)
            If Not IsNullOrEmpty(msg) Then Return False
            ' Only the discharge flag is re-read after auto-registration, so the check that
            ' follows sees the newly created record instead of the status loaded earlier.
            trangThaiBN.RefreshData(LayTrangThaiBNOptions.DangKyRaVien, msg)
            If Not IsNullOrEmpty(msg) Then Return False
        End If
        If (options And ThanhToanOptions.ThanhToanLai) = 0 AndAlso Not trangThaiBN.DangKyRaVien Then
            msg = "Bệnh nhân chưa đăng ký ra viện (kết thúc khám bệnh)."
            Return False
        End If

        'Tính lại tiền (nếu chưa thanh toán)
        If (options And ThanhToanOptions.KhongTinhLaiTien) = 0 Then
            ' TinhLaiCtDaThu is always passed. The TinhLaiTienCtDaThu option only adds
            ' TinhLaiChenhCpDaThu on top of it.
            Dim tinhAvoptions = TinhTienBNOptions.TinhLaiCtDaThu
            If ModEnumUlt.IsSetBitOf(ThanhToanOptions.TinhLaiTienCtDaThu, options) Then
                tinhAvoptions = tinhAvoptions Or _
                                TinhTienBNOptions.TinhLaiCtDaThu Or _
                                TinhTienBNOptions.TinhLaiChenhCpDaThu
            End If
            TinhTienBNdb(db, maKCB, tinhAvoptions, msg, tbTienBN)
            If Not IsNullOrEmpty(msg) Then Return False
        ElseIf (options And ThanhToanOptions.KhongNapDlTienBN) = 0 Then
            'Load dữ liệu tiền bệnh nhân
            tbTienBN = LayTienBNdb(db, maKCB, LayTienBNOptions.MacDinh, msg)
            If Not IsNullOrEmpty(msg) Then Return False
        End If

        ' Single quotes in the code are doubled because it is concatenated into the filter text.
        ' Only the first matching row is used after this.
        Dim tbTTRV = db.GetTableByName(TbNames.thanhtoanrv, "makcb = '" & Replace(maKCB, "'", "''") & "'", msg)
        If Not IsNullOrEmpty(msg) OrElse tbTTRV.Rows.Count = 0 Then
            msg = "Lỗi khi nạp dữ liệu thanh toán ra viện: " & IsNullOrEmpty(msg, "Không tìm thấy bản ghi thanh toán ra viện của bệnh nhân.")
            Return False
        End If
        Dim rTTRV = tbTTRV.Rows(0)

        If Not IsSetBitOf(ThanhToanOptions.ThanhToanLai, options) Then
            ' tbkp is loaded only when ThanhToanLai is off, under the same condition as this
            ' block, so a settlement rerun never reaches tbkp while it is still Nothing.
            rTTRV("makk") = tbkp.Rows(0)("makk")
            rTTRV("maphong") = tbkp.Rows(0)("maphong")

            rTTRV("manv") = HisHelper.iNguoiDungID_

            'Cập nhật trường actor name (ailam)
            'luuAiLamThanToanRvTheo: 0 - Luôn luôn, 1 - Chỉ lần TT đầu tiên, điều trị không được chuyển khoa, còn 2 - Chỉ lần TT đầu và ghi rõ chuyển khoa, TT điều trị chuyển khoa 
            If (HisHelper.luuAiLamThanToanRvTheo = 0 OrElse IsDBNull(rTTRV("ailam"))) Then
                ' With luuAiLamThanToanRvTheo = 0 the actor is overwritten on every settlement.
                ' Any other value keeps the first recorded actor.
                rTTRV("ailam") = HisHelper.AiLam()
            End If
        End If
        If Not IsSetBitOf(ThanhToanOptions.ThanhToanLai, options) Then

            If HisHelper.bSdSTTThanhToan AndAlso (Not IsDBNull(rTTRV("stt"))) Then
                If HisHelper.iSinhLaiSTTThanhToan = 1 AndAlso (Not IsDBNull(rTTRV("ngaytt"))) Then
                    Dim dtTT = CDate(rTTRV("ngaytt"))
                    ' Only the calendar day is compared, not the time. A number issued at 08:00 on
                    ' one day is kept for a rerun at 17:00 the same day, but cleared if the day
                    ' differs, so spsinhsttthanhtoan can issue a new one.
                    If dtTT.Year <> ngaytt.Year OrElse dtTT.Month <> ngaytt.Month OrElse dtTT.Day <> ngaytt.Day Then
                        rTTRV("stt") = DBNull.Value
                    End If
                ElseIf HisHelper.iSinhLaiSTTThanhToan = 2 Then
                    ' In mode 2 the sequence number is cleared on every first settlement, whatever
                    ' the date.
                    rTTRV("stt") = DBNull.Value
                End If
            End If
            rTTRV("ngaytt") = ngaytt

        ElseIf ngaytt <> Nothing Then
            ' On a rerun the dates are not defaulted to now, so the stored settlement date is
            ' overwritten only when the caller passes one explicitly.
            rTTRV("ngaytt") = ngaytt
        End If

        rTTRV("datt") = True
        ' The record is locked unless both bSdKhoaThanhToan is on and iKhongTdKhoaThanhToan is
        ' nonzero. Only that combination leaves the settlement open after saving.
        If (HisHelper.bSdKhoaThanhToan AndAlso HisHelper.iKhongTdKhoaThanhToan <> 0) = False Then
            rTTRV("lock") = True
        End If

        db.UpdateTable(tbTTRV, TbNames.thanhtoanrv, msg)
        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi cập nhật dữ liệu thanh toán ra viện: " & msg
            Return False
        End If

        'Sinh stt thanh toán nếu được cho phép
        Dim allMsg As String = ""
        ' From here on the settlement record is already saved with datt set, so errors from the
        ' follow-up procedures are only logged, traced and shown. allMsg is cleared and the
        ' function still returns True, leaving the settlement in place.
        If HisHelper.bSdSTTThanhToan Then
            db.ExecuteProc(ProcNames.spsinhsttthanhtoan, allMsg, _
                           "makcb", SqlDbType.NVarChar, maKCB)
            If Not IsNullOrEmpty(allMsg) Then
                allMsg = "Lỗi khi sinh STT thanh toán: " & allMsg
                Logs.SaveLog("{" & maKCB & "} " & allMsg, "ClsThanhToan.err")
                HisHelper.LuuVetNguoiDungDb(db, DuLieuLV.ThanhToan, "{" & maKCB & "} " & allMsg, "ClsThanhToan")
                HisHelper.MsgBox(allMsg, "", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
                allMsg = ""
            End If
        End If

        ' allMsg is reset so that a number-generation error, already reported, is not mistaken for
        ' a failure of spgoisauthanhtoan.
        allMsg = ""
        db.ExecuteProc(ProcNames.spgoisauthanhtoan, allMsg, _
                       "makcb", SqlDbType.NVarChar, maKCB)
        If Not IsNullOrEmpty(allMsg) Then
            allMsg = "Lỗi khi gọi Proc spgoisauthanhtoan: " & allMsg
            Logs.SaveLog("{" & maKCB & "} " & allMsg, "ClsThanhToan.err")
            HisHelper.LuuVetNguoiDungDb(db, DuLieuLV.ThanhToan, "{" & maKCB & "} " & allMsg, "ClsThanhToan")
            HisHelper.MsgBox(allMsg, "", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
            allMsg = ""
        End If

        Return True
    End Function

    Public Shared Function ThanhToanBN(maKCB As String, Optional ngaytt As Date = Nothing, Optional ngayrv As Date = Nothing, _
                                       Optional options As ThanhToanOptions = ThanhToanOptions.MacDinh, Optional ByRef msg As String = "", _
                                       Optional ByRef tbData As DataTable = Nothing) As Boolean
        ' This uses the shared DB connection. The result and ByRef outputs are the same as
        ' ThanhToanBNdb.
        Return ThanhToanBNdb(DB, maKCB, ngaytt, ngayrv, options, msg, tbData)
    End Function

#End Region

#Region "Hủy thanh toán bệnh nhân"
    ''' <summary>
    ''' Thực hiện quá trình hủy thanh toán của bệnh nhân 
    ''' </summary>
    ''' <param name="db">Đối tượng truy xuất CSDL</param>
    ''' <param name="maKCB">Mã bệnh nhân (mã điều trị)</param>
    ''' <param name="options">Các tùy chọn khác</param>
    ''' <param name="msg">Thông báo lỗi nếu có trong quá trình thực hiện</param>
    ''' <returns>Kết quả thực hiện: thành công hoặc thất bại</returns>
    Public Shared Function HuyThanhToanBNDb(db As IDatabaseAccess, maKCB As String, Optional options As HuyThanhToanOptions = HuyThanhToanOptions.MacDinh, _
                                            Optional ByRef msg As String = "", _
                                            Optional maLyDoHuyTt As Integer = Integer.MinValue) As Boolean
        ' Cancellation is refused whenever DatabaseHIS is non-empty, before any patient-specific
        ' check runs.
        If HisHelper.DatabaseHIS <> "" Then
            msg = "Bệnh nhân đã chuyển hóa đơn, bạn không thể hủy thanh toán." : Return False
        End If

        KiemTraCoTrangThaiDb(db, maKCB, msg)
        If Not IsNullOrEmpty(msg) Then Return False

        If Not IsSetBitOf(HuyThanhToanOptions.KhongKiemTraTruocHuyTT, options) Then
            Dim huyoptions = KiemTraTruocHuyTTOptions.MacDinh
            If IsSetBitOf(HuyThanhToanOptions.TuDongMoKhoaThanhToan, options) Then
                huyoptions = huyoptions Or KiemTraTruocHuyTTOptions.KhongKtKhoaThanhToan
            End If
            If IsSetBitOf(HuyThanhToanOptions.KhongKiemTraDonThuoc, options) Then
                huyoptions = huyoptions Or KiemTraTruocHuyTTOptions.KhongKtDonThuoc
            End If
            If IsSetBitOf(HuyThanhToanOptions.KhongKiemTraThuChi, options) Then
                huyoptions = huyoptions Or KiemTraTruocHuyTTOptions.KhongKtThuChi
            End If
            If IsSetBitOf(HuyThanhToanOptions.KhongKtXML, options) Then
                huyoptions = huyoptions Or KiemTraTruocHuyTTOptions.KhongKtXML
            End If

            KiemTraTruocHuyTTdb(db, maKCB, True, huyoptions, msg)
            If Not IsNullOrEmpty(msg) Then Return False
        End If

        Dim tbTTRV = db.GetTableByName(TbNames.thanhtoanrv, "makcb = '" & Replace(maKCB, "'", "''") & "'", msg)
        If Not IsNullOrEmpty(msg) OrElse tbTTRV.Rows.Count = 0 Then
            msg = "Lỗi khi nạp dữ liệu thanh toán ra viện: " & IsNullOrEmpty(msg, "Không tìm thấy bản ghi thanh toán ra viện của bệnh nhân.")
            Return False
        End If
        Dim rTTRV = tbTTRV.Rows(0)

        rTTRV("datt") = False
        rTTRV("lock") = False
        ' Integer.MinValue means no reason was supplied and is stored as NULL. The same mapping is
        ' repeated for the follow-up procedure below.
        rTTRV("malydohuytt") = If(maLyDoHuyTt = Integer.MinValue, DBNull.Value, CType(maLyDoHuyTt, Object))
        db.UpdateTable(tbTTRV, TbNames.thanhtoanrv, msg)
        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi cập nhật dữ liệu thanh toán ra viện: " & msg
            Return False
        End If

        Dim ngaylam = Date.Now
        Dim ailam = HisHelper.AiLam()

        ' A failure to reset the XML export state does not stop the cancellation. It is shown,
        ' then msg is cleared so the recalculation step below does not treat it as its own error.
        db.ExecuteProc(ProcNames.sphuyxuatxml, msg, "makcb", SqlDbType.NVarChar, maKCB, _
                       "ngayhuyxuat", SqlDbType.DateTime, ngaylam, "ailam", SqlDbType.NVarChar, ailam)
        If Not IsNullOrEmpty(msg) Then
            HisHelper.MsgBox("Lỗi khi hủy bỏ trạng thái đã xuất XML: " & msg, "", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
            msg = ""
        End If

        If (options And HuyThanhToanOptions.KhongTinhLaiTien) = 0 Then
            ' Charges are recalculated after datt is cleared, so the calculation runs against an
            ' unsettled record.
            TinhTienBNdb(db, maKCB, TinhTienBNOptions.Kh_TinhLaiTienTTRV, msg, Nothing)
            If Not IsNullOrEmpty(msg) Then Return False
        End If

        Dim allMsg As String = ""
        db.ExecuteProc("spgoisauhuythanhtoan", allMsg, _
                       "makcb", SqlDbType.NVarChar, maKCB, _
                       "manv", SqlDbType.Int, HisHelper.iNguoiDungID_, _
                       "malydohuytt", SqlDbType.Int, If(maLyDoHuyTt = Integer.MinValue, CType(DBNull.Value, Object), CType(maLyDoHuyTt, Object)), _
                       "ailam", SqlDbType.NVarChar, HisHelper.AiLam())
        If Not IsNullOrEmpty(allMsg) Then
            allMsg = "Lỗi khi gọi Proc spgoisauhuythanhtoan: " & allMsg
            Logs.SaveLog("{" & maKCB & "} " & allMsg, "ClsThanhToan.err")
            HisHelper.LuuVetNguoiDungDb(db, DuLieuLV.ThanhToan, "{" & maKCB & "} " & allMsg, "ClsThanhToan")
            HisHelper.MsgBox(allMsg, "", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
            allMsg = ""
        End If
        Return True
    End Function

    Public Shared Function HuyThanhToanBN(maKCB As String, Optional options As HuyThanhToanOptions = HuyThanhToanOptions.MacDinh, _
                                           Optional ByRef msg As String = "", _
                                           Optional maLyDoHuyTt As Integer = Integer.MinValue) As Boolean
        Return HuyThanhToanBNDb(DB, maKCB, options, msg, maLyDoHuyTt)
    End Function


#End Region

    ''' <summary>
    ''' Tính ra ngày thanh toán mặc định
    ''' </summary>
    ''' <param name="db">Đối tượng truy xuất CSDL</param>
    ''' <param name="maKCB">Mã bệnh nhân (mã điều trị)</param>
    ''' <param name="msg">Thông báo lỗi nếu có trong quá trình thực hiện</param>
    ''' <returns>Ngày thanh toán mặc định</returns>
    Public Shared Function LayNgayTtMacDinhDb(db As IDatabaseAccess, maKCB As String, Optional ByRef msg As String = "") As Date
        Dim ngaytt = CDate(db.ExecuteScalarProc(ProcNames.spgetngayttmacdinh, msg, _
                                                   "makcb", SqlDbType.NVarChar, maKCB))
        ' Seconds and milliseconds are dropped. For example, 10:25:47.300 becomes 10:25:00.
        ngaytt = New Date(ngaytt.Year, ngaytt.Month, ngaytt.Day, ngaytt.Hour, ngaytt.Minute, 0)
        Return ngaytt
    End Function
    ''' <summary>
    ''' Tính ra ngày thanh toán mặc định
    ''' </summary>
    ''' <param name="maKCB">Mã bệnh nhân (mã điều trị)</param>
    ''' <param name="msg">Thông báo lỗi nếu có trong quá trình thực hiện</param>
    ''' <returns>Ngày thanh toán mặc định</returns>
    Public Shared Function LayNgayTtMacDinh(maKCB As String, Optional ByRef msg As String = "") As Date
        Return LayNgayTtMacDinhDb(DB, maKCB, msg)
    End Function

End Class

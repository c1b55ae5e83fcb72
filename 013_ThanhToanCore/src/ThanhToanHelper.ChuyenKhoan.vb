' Moves a patient's selected payment-detail rows (arInfos) into a target khoan and, optionally, a
' different target doi tuong, and records the move as one chuyenkhoan slip with chuyenkhoanct
' detail rows. ChuyenKhoanTTdb first validates the patient and may place a CoChuyenKhoan status
' flag owned by this machine. It loads the catalogs, reusing tables from dsDataLoaded when given,
' and loads the patient's cost rows into dschiphis. It then hands all of this to one
' XuLyChuyenKhoan instance, whose methods are called per info row and edit dschiphis, ctDsChuyen
' and ctDsChuyenKhoan. Saving, an optional restore on failure, the post-transfer procedure,
' recalculation and flag removal follow in a fixed order. Timing uses the shared fields _tScTime,
' _tTc1Time and _tTc2Time.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports CommonComponents
Imports CommonComponents.ModEnumUlt

Partial Public Class ThanhToanHelper

#Region "Chuyen khoan"

    ''' <summary>
    ''' Passing Integer.MinValue for maDoiTuongDich keeps the patient's current doi tuong. msg
    ''' carries the first error text, and the function returns True only when msg is empty at the
    ''' end. maChuyenKhoan receives the generated slip id once the slip header is about to be saved.
    ''' options is a bit set of ChuyenKhoanOptions; most flags turn off one phase.
    ''' </summary>
    Public Shared Function ChuyenKhoanTTdb( _
            db As IDatabaseAccess, _
            maKCB As String, _
            arInfos() As ChuyenKhoanInfo, _
            Optional maDoiTuongDich As Integer = Integer.MinValue, _
            Optional ngayChuyen As Date = Nothing, _
            Optional dsDataLoaded As DataSet = Nothing, _
            Optional options As ChuyenKhoanOptions = ChuyenKhoanOptions.MacDinh, _
            Optional ByRef msg As String = "", _
            Optional ByRef maChuyenKhoan As Integer = 0) As Boolean

        ' A null or empty list returns True at once, so no flag is placed, nothing is recalculated
        ' and msg is left as the caller passed it.
        If arInfos Is Nothing OrElse arInfos.Count() = 0 Then Return True

        ' The three format settings are read once here and travel into XuLyChuyenKhoan, so every
        ' row of one call uses the same formats.
        Dim dinhDangGia_ = HisHelper.iDinhDangGia_
        Dim dinhDangSoLuong_ = HisHelper.iDinhDangSoLuong_
        Dim dinhDangThanhTien_ = HisHelper.iDinhDangThanhTien_

        ' _tScTime marks the start of the whole call and is used for the total time at the end.
        ' _tTc1Time and _tTc2Time are reused as the start/stop pair of each phase.
        _tScTime = Date.Now
        WriteLineConsole("-----------***==>  ChuyenKhoan***-----------", True)
        WriteLineConsole(_tScTime.ToString() & ": Bắt đầu hàm chuyển khoản thanh toán [MaKCB = " & maKCB & "]", True)

        Dim coChuyenDoiTuong As Boolean

        ' Every error path jumps to thoat_ham, which still runs the post-transfer recalculation
        ' and flag removal unless options switch them off.
        If IsNullOrEmpty(maKCB) Then
            msg = "Không có bệnh nhân nào được chọn để chuyển khoản."
            GoTo thoat_ham
        End If

        ' Unless KhongKtCoTrangThai is set, any text that KiemTraCoTrangThaiDb puts in msg stops
        ' the call before anything is changed.
        If (options And ChuyenKhoanOptions.KhongKtCoTrangThai) = 0 Then
            KiemTraCoTrangThaiDb(db, maKCB, msg)
            If Not IsNullOrEmpty(msg) Then GoTo thoat_ham
        End If

        _tTc1Time = Date.Now()

        'Nap trang thai hanh chinh cua benh nhan
        Dim [option] = LayTrangThaiBNOptions.DaThanhToan _
            Or LayTrangThaiBNOptions.DaChotThanhToan _
            Or LayTrangThaiBNOptions.DaThuChiSauThanhToan _
            Or LayTrangThaiBNOptions.DoiTuongBenhNhan _
            Or LayTrangThaiBNOptions.DangKyRaVien _
            Or LayTrangThaiBNOptions.NgayDangKy _
            Or LayTrangThaiBNOptions.MoKhoaTamThoi _
            Or LayTrangThaiBNOptions.DaXuatXML
        ' Only the parts requested in [option] are loaded. The checks below read DaChotThanhToan,
        ' DaThanhToan, DangKyRaVien, MaDoiTuong, DaThuChiSauTT, DoiTuongBHYT and NgayDangKy from
        ' _inf.
        Dim _inf = LayTrangThaiBNdb(db, maKCB, [option], msg)
        If Not IsNullOrEmpty(msg) Then GoTo thoat_ham
        ' The Integer.MinValue sentinel becomes the current doi tuong. coChuyenDoiTuong is then
        ' False, which enables both the pre-transfer check and the per-row department check.
        If maDoiTuongDich = Integer.MinValue Then
            maDoiTuongDich = _inf.MaDoiTuong
        End If
        If IsNullOrEmpty(ngayChuyen) Then ngayChuyen = HisHelper.Now
        ' The rejections are tried in order: closed payment, then paid, then registered discharge.
        ' The last one can be lifted by the CpChuyenKhoanSauRv bit; the first two cannot.
        If _inf.DaChotThanhToan Then
            msg = "Bệnh nhân [" & maKCB & "] đã chốt thanh toán, bạn không thể chuyển khoản."
            GoTo thoat_ham
        End If
        If _inf.DaThanhToan Then
            msg = "Bệnh nhân [" & maKCB & "] đã thanh toán ra viện, bạn không thể chuyển khoản."
            GoTo thoat_ham
        End If
        If _inf.DangKyRaVien AndAlso Not IsSetBitOf(ChuyenKhoanOptions.CpChuyenKhoanSauRv, options) Then
            msg = "Bệnh nhân [" & maKCB & "] đã đăng ký ra viện ra viện, bạn không thể chuyển khoản."
            GoTo thoat_ham
        End If
        ' coChuyenDoiTuong is True only when the target differs from the patient's current doi
        ' tuong.
        coChuyenDoiTuong = (maDoiTuongDich <> _inf.MaDoiTuong)
        _tTc2Time = Date.Now()
        WriteLineConsole(_tTc2Time.ToString() & ": Nạp xong trạng thái của bệnh nhân - Time: " & (_tTc2Time - _tTc1Time).TotalMilliseconds & "ms", True)

        'Khoi tao Ds chuyen khoan
        Dim coTheBHYT As Boolean
        ' The card flag starts from the patient's own. When the doi tuong changes, it is read from
        ' column cothe of the first row of spchkdoituongcothe, so that procedure must return at
        ' least one row.
        coTheBHYT = _inf.DoiTuongBHYT
        If maDoiTuongDich <> _inf.MaDoiTuong Then
            Dim dtCoThe = db.GetTableByProc(ProcNames.spchkdoituongcothe, msg, "madoituong", SqlDbType.Int, maDoiTuongDich)
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi kiểm tra đối tượng đích có thẻ: " & msg
                GoTo thoat_ham
            End If
            coTheBHYT = dtCoThe.Rows(0)("cothe")
        End If
        ' This rejection applies only when sMaCoSoKCB equals the code compared here. The message
        ' ending depends on whether the target equals the current doi tuong.
        If HisHelper.sMaCoSoKCB = "49004" AndAlso _inf.DaThuChiSauTT Then
            msg = "Bệnh nhân đã có phiếu thu chi sau thanh toán, bạn không thể " & _
                If(maDoiTuongDich = Integer.MinValue OrElse maDoiTuongDich = _inf.MaDoiTuong, _
                "chuyển khoản.", " chuyển đối tương.")
            GoTo thoat_ham
        End If

        Dim coDonThuoc = False
        ' coDonThuoc is filled only for the code compared here; it is True when any donthuoc row
        ' exists for maKCB. Single quotes in maKCB are doubled before the value goes into the
        ' filter text.
        If HisHelper.sMaCoSoKCB = "40542" Then
            Dim dtDonThuoc = db.GetTableByName(TbNames.donthuoc, "makcb = '" & maKCB.Replace("'", "''") & "'", "", "madonthuoc, sophieu, ngay", msg)
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi kiểm tra đơn thuốc: " & msg
                GoTo thoat_ham
            End If
            coDonThuoc = (dtDonThuoc.Rows.Count > 0)
        End If
        ' The pre-check runs only for a same-doi-tuong transfer. Its first row holds msg (any text
        ' stops the call) and alert (any text asks the user). Declining sets msg to a fixed marker
        ' so the function returns False.
        If maDoiTuongDich = _inf.MaDoiTuong Then
            Dim dtKiemTra = db.GetTableByProc(ProcNames.spchktruocchuyenkhoan, msg, _
                                       "makcb", SqlDbType.NVarChar, maKCB, _
                                       "chkall", SqlDbType.Bit, False, _
                                       "rettab", SqlDbType.Bit, True)
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi kiểm tra trước chuyển khoản: " & msg
                GoTo thoat_ham
            End If
            msg = dtKiemTra.Rows(0)("msg").ToString()
            If Not IsNullOrEmpty(msg) Then GoTo thoat_ham

            Dim alert = dtKiemTra.Rows(0)("alert").ToString()
            If Not IsNullOrEmpty(alert) Then
                If HisHelper.MsgBox(alert & vbCrLf & "Bạn có chắc chắn muốn chuyển khoản?", "", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing, 0) <> DialogResult.Yes Then
                    msg = "$$$$" 'Ky tu dac biet
                    GoTo thoat_ham
                End If
            End If
        End If
        ' The flag is tagged with this machine's sIdMay_ and is valid from now for 30 minutes.
        If (options And ChuyenKhoanOptions.KhongKtCoTrangThai) = 0 Then
            Dim ngay = HisHelper.Now
            DatCoTrangThaiDb(db, maKCB, LoaiCoTrangThais.CoChuyenKhoan, HisHelper.sIdMay_, ngay, ngay.AddMinutes(30), msg)
            If Not IsNullOrEmpty(msg) Then GoTo thoat_ham
        End If
        ' Re-reading the flag confirms that this machine holds it. A missing row, or an idmay from
        ' another machine, stops the call before any cost row is touched.
        If (options And ChuyenKhoanOptions.KhongKtCoTrangThai) = 0 Then
            Dim inf As DataRow = Nothing
            KiemTraCoTrangThaiDb(db, maKCB, Nothing, inf)
            If inf Is Nothing OrElse inf("idmay") <> HisHelper.sIdMay_ Then
                msg = "Không thể đặt được cờ trạng thái trên bệnh nhân."
                GoTo thoat_ham
            End If
        End If
        ' The nested recalculation gets KhongKiemTraTruocCK and KhongKtCoTrangThai, so it neither
        ' repeats the checks above nor touches the flag this call already holds.
        ' CpChuyenKhoanSauRv is added when iCpChuyenKhoanChuyenGiaCpDaThu is 1. It runs before the
        ' cost rows are loaded from the database.
        If (options And ChuyenKhoanOptions.KhongTinhLaiTienTruocCK) = 0 Then
            _tTc1Time = Date.Now
            Dim opts = ChuyenKhoanOptions.KhongKiemTraTruocCK _
                Or ChuyenKhoanOptions.KhongKtCoTrangThai
            If HisHelper.iCpChuyenKhoanChuyenGiaCpDaThu = 1 Then
                opts = opts Or ChuyenKhoanOptions.CpChuyenKhoanSauRv
            End If
            TinhTienBNdb(db, maKCB, opts, msg, Nothing)
            _tTc2Time = Date.Now
            WriteLineConsole(_tTc2Time.ToString & ": Tính tiền trước chuyển khoản xong - Time: " & (_tTc2Time - _tTc1Time).TotalMilliseconds & "ms", True)
            If Not IsNullOrEmpty(msg) Then GoTo thoat_ham
        End If
        _tTc1Time = Date.Now
        ' These are the selected MaThanhToanCt values in input order. Duplicates stay in the
        ' array; the HashSet below keeps each value once.
        Dim danhSachMa = (From info In arInfos.ToList Select info.MaThanhToanCt).ToArray
        Dim ctDsChuyen As DataTable = Nothing
        Dim ctChuyens As DataRow() = Nothing        'Cac ban ghi chuyen khoan //Moi thanh toan ct co the tach thanh 1 hoac 2 dong
        Dim ctCons As DataRow() = Nothing           'Cac ban ghi da duoc chuyen (1)
        Dim ctChuyensDen As DataRow() = Nothing     'Cac ban ghi duoc chuyen den (2)
        Dim ctMis As DataRow() = Nothing            'Cac ban ghi khong chi phi (3)
        Dim arMaHhs As Integer() = Nothing          'Ma hang hoa can kiem tra gia o spgetdmgiadichvu (de trong neu khong can)
        Dim arMaKhoans As Integer() = Nothing       'Cac ma khoan se chuyen
        ' This starts with the selected pelrimex. Every row later changed, deleted or re-linked is
        ' added to it, and the whole set goes to spgoisauchuyenkhoan. The HashSet keeps each id
        ' once.
        Dim danhSachMaDuocHayThuHoi = New HashSet(Of Long)(danhSachMa)
        _tTc2Time = Date.Now
        WriteLineConsole(_tTc2Time.ToString & ": Khởi tạo xong trạng thái - Time: " & (_tTc2Time - _tTc1Time).TotalMilliseconds & "ms", True)

        'Nap Dm khoan
        _tTc1Time = Date.Now
        ' dmkhoan is always read from the database, unlike the catalogs below, which may come from
        ' dsDataLoaded.
        Dim dmkhoan As DataTable = db.GetTableByName(TbNames.dmkhoan, msg)
        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi nạp danh mục khoản: " & msg
            GoTo thoat_ham
        End If

        'Nap Dm khoan nhom
        Dim dmkhoannhom As DataTable = Nothing
        ' dsDataLoaded is looked up by procedure name. A matching table is used as is, and the
        ' database is queried only when it is absent. dmkhoansd, dmdoituonggia and dschiphis
        ' follow the same pattern.
        If dsDataLoaded IsNot Nothing AndAlso dsDataLoaded.Tables.Contains(ProcNames.spgetdmkhoannhom) Then
            dmkhoannhom = dsDataLoaded.Tables(ProcNames.spgetdmkhoannhom)
        End If
        If dmkhoannhom Is Nothing Then
            dmkhoannhom = db.GetTableByProc(ProcNames.spgetdmkhoannhom, msg, "stuff", SqlDbType.Bit, True)
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục khoản nhóm: " & msg
                GoTo thoat_ham
            End If
        End If

        ' The map is keyed by makhoan. The first row seen for a makhoan wins and later duplicates
        ' are ignored.
        Dim Dic_MaKhoanNhom = New Dictionary(Of String, DataRow)
        For Each row As DataRow In dmkhoannhom.Rows
            If Not Dic_MaKhoanNhom.ContainsKey(row("makhoan")) Then
                Dic_MaKhoanNhom.Add(row("makhoan"), row)
            End If
        Next
        Dim dmkhoansd As DataTable = Nothing
        If dsDataLoaded IsNot Nothing AndAlso dsDataLoaded.Tables.Contains(ProcNames.spgetdmkhoansd) Then
            dmkhoansd = dsDataLoaded.Tables(ProcNames.spgetdmkhoansd)
        End If
        If dmkhoansd Is Nothing Then
            dmkhoansd = db.GetTableByProc(ProcNames.spgetdmkhoansd, msg, "stuff", SqlDbType.Bit, True)
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục khoản sử dụng: " & msg
                GoTo thoat_ham
            End If
        End If

        'Nap Dm doi tuong lay gia
        Dim dmdoituonggia As DataTable = Nothing
        If dsDataLoaded IsNot Nothing AndAlso dsDataLoaded.Tables.Contains(ProcNames.spgetdmkhoandtgia) Then
            dmdoituonggia = dsDataLoaded.Tables(ProcNames.spgetdmkhoandtgia)
        End If
        If dmdoituonggia Is Nothing Then
            ' A freshly loaded table covers only the target doi tuong. The loop still filters on
            ' madoituong, so a preloaded table holding more doi tuong also works.
            dmdoituonggia = db.GetTableByProc(ProcNames.spgetdmkhoandtgia, msg, _
                                          "madoituong", SqlDbType.Int, maDoiTuongDich)
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục đối tượng lấy giá theo khoản: " & msg
                GoTo thoat_ham
            End If
        End If

        'Lay danh sach loai benh cam chung cua benh nhan
        Dim dsBenhBnIp As DataTable = Nothing
        ' The patient's disease list is loaded only when the warning setting is non-zero;
        ' otherwise dsBenhBnIp stays Nothing inside XuLyChuyenKhoan.
        If HisHelper.iCanhBaoKeThuocCamBenh_ <> 0 Then
            dsBenhBnIp = db.GetTableByProc(ProcNames.spgetbenhbnip, msg, "makcb", SqlDbType.NVarChar, maKCB, "loaibenh", SqlDbType.Int, 0)
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp dữ liệu bệnh của bệnh nhân: " & msg
                GoTo thoat_ham
            End If
        End If
        _tTc2Time = Date.Now()
        WriteLineConsole(_tTc2Time.ToString & ": Nạp xong các danh mục liên quan - Time: " & (_tTc2Time - _tTc1Time).TotalMilliseconds & "ms", True)

        'Kiiem tra doi tuong dich hop le
        _tTc1Time = Date.Now                                                     'Thoi gian muc bat dau bo qua
        ' The target must appear in at least one dmkhoansd row. Each madoituong value is parsed as
        ' an Integer for the comparison.
        If dmkhoansd.AsEnumerable().Where(Function(row) Integer.Parse(row("madoituong")) = maDoiTuongDich).FirstOrDefault() Is Nothing Then
            msg = "Mã đối tượng đích [" & maDoiTuongDich & "] không hợp lệ."
            GoTo thoat_ham
        End If
        _tTc2Time = Date.Now()
        WriteLineConsole(_tTc2Time.ToString() & ": Kiểm tra xong tính hợp lệ của đối tượng - Time: " & (_tTc2Time - _tTc1Time).TotalMilliseconds & "ms", True)

        Dim thayDoiNguonDvtq As Boolean
        thayDoiNguonDvtq = False
        ' thayDoiNguonDvtq becomes True when any thietlapdoituong row exists for the target with
        ' the mathietlap value used in the filter.
        Dim dt As DataTable = db.GetTableByName(TbNames.thietlapdoituong, "madoituong = " & maDoiTuongDich & " AND mathietlap = 7", msg)
        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi nạp dữ liệu thietlapdoituong: " & msg
            GoTo thoat_ham
        Else
            thayDoiNguonDvtq = dt.Rows.Count > 0
        End If

        'Nap noi dung cu
        _tTc1Time = Date.Now()
        Dim dschiphis As DataTable = Nothing
        If dsDataLoaded IsNot Nothing AndAlso dsDataLoaded.Tables.Contains(ProcNames.spgetchiphibntinhtien) Then
            dschiphis = dsDataLoaded.Tables(ProcNames.spgetchiphibntinhtien)
        End If
        If dschiphis Is Nothing Then
            dschiphis = db.GetTableByProc(ProcNames.spgetchiphibntinhtien, msg, _
                "makcb", SqlDbType.NVarChar, maKCB, _
                "noisudung", SqlDbType.Int, 2)
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp dữ liệu chi phí của bệnh nhân: " & msg
                GoTo thoat_ham
            End If
        End If
        ' trangthai is added to dschiphis with the integer value of DataRowState.Unchanged (2) as
        ' its default, so every loaded row starts with that value.
        Dim tmpCol As New DataColumn("trangthai", GetType(Integer))
        tmpCol.DefaultValue = IntVal(DataRowState.Unchanged)
        dschiphis.Columns.Add(tmpCol)
        ' Rows qualify when nvcochungchinghe is False and the quantity is non-zero; soluongst is
        ' used, or soluong when soluongst is null. ctDsChuyen holds copies of those rows, or an
        ' empty clone with the same columns when none qualify. Edits to ctDsChuyen therefore stay
        ' separate from dschiphis.
        Dim dtChkGia = (From ct As DataRow In dschiphis.Rows Where ct("nvcochungchinghe") = False AndAlso ModSystem.IsDBNull(ct("soluongst"), ct("soluong")) <> 0).ToArray()
        ctDsChuyen = If(dtChkGia.Count = 0, dschiphis.Clone(), dtChkGia.CopyToDataTable)
        '===THEM CAC COT RIENG CHUYEN KHOAN===
        tmpCol = New DataColumn("makhoanchuyen", GetType(Integer))
        ctDsChuyen.Columns.Add(tmpCol)
        tmpCol = New DataColumn("soluongchuyen", GetType(Decimal))
        ctDsChuyen.Columns.Add(tmpCol)
        tmpCol = New DataColumn("giunguyenkho", GetType(Boolean))
        ctDsChuyen.Columns.Add(tmpCol)

        ' ctChuyens holds the rows that were not selected. Of the three subsets taken from it,
        ' only the count of ctChuyensDen (rows that have mathanhtoanchuyen) is read later; it
        ' decides whether CapNhatThanhToanCt and the relink block run.
        ctChuyens = (From ct As DataRow In dschiphis.Rows Where Not danhSachMa.Contains(CLng(ct("mathanhtoanct")))).ToArray()
        ctCons = (From ct As DataRow In ctChuyens Where ct.IsNull("mathanhtoanchuyen") AndAlso ct("soluongst") <> 0).ToArray()
        ctChuyensDen = (From ct As DataRow In ctChuyens Where Not ct.IsNull("mathanhtoanchuyen")).ToArray()
        ctMis = (From ct As DataRow In ctChuyens Where ct("soluongst") = 0).ToArray()
        ' These are distinct pelrimex taken from the unselected rows only. Null or empty values are
        ' left out.
        arMaKhoans = (From ct As DataRow In ctChuyens Where Not IsNullOrEmpty(ct("makhoanno")) Select CInt(ct("makhoanno"))).Distinct().ToArray()
        ' An empty result means the price list below is not loaded, and dtGiaDichVu stays Nothing.
        arMaHhs = (From ct As DataRow In ctChuyens Where Not IsNullOrEmpty(ct("mahhs")) Select CInt(ct("mahhs"))).Distinct().ToArray()
        _tTc2Time = Date.Now()
        WriteLineConsole(_tTc2Time.ToString() & ": Nạp xong chi tiết thanh toán - Time: " & (_tTc2Time - _tTc1Time).TotalMilliseconds & "ms", True)


        ' An empty setting gives Date.MinValue. Any other value is converted with CDate under the
        ' current culture.
        Dim ngayMaxGiaCu As Date = If(IsNullOrEmpty(HisHelper.sNgayMaxGiaCu_), Date.MinValue, CDate(HisHelper.sNgayMaxGiaCu_))


        'Nap Dm_Gia thuoc vay tu 
        Dim dtGiaDichVu As DataTable = Nothing
        ' The service price list is loaded only when there are goods pelrimex, passed as one
        ' comma-joined string.
        If arMaHhs.Count > 0 Then
            ' madoituong and ngayke are sent as database nulls; only the mahhs list narrows the
            ' result.
            dtGiaDichVu = db.GetTableByProc(ProcNames.spgetdmgiadichvu, msg, _
                                   "madoituong", SqlDbType.Int, DBNull.Value, _
                                   "ngayke", SqlDbType.DateTime, DBNull.Value, _
                                   "mahhs", SqlDbType.NVarChar, StrJoin(arMaHhs, ",", "", ""))
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục dịch vụ: " & msg
                GoTo thoat_ham
            End If
        End If
        Dim dt_BaoHiem As DataTable = Nothing

        ' The ICD lists are loaded only when the warning setting is on and ctDsChuyen has rows.
        ' The query uses every distinct mahh in ctDsChuyen, joined with ", ".
        If HisHelper.iCanhBaoKeThuocCamBenh_ <> 0 AndAlso ctDsChuyen.Rows.Count > 0 Then
            'Lay danh sach thuoc vat tu tu so sanh voi MaICD cua benh nhan
            Dim arMaHhBh = (From tt In ctDsChuyen.AsEnumerable() Select CInt(tt.Item("mahh"))).Distinct().ToArray()
            Dim arMahh As String = StrJoin((From m In arMaHhBh Select CStr(m)).ToArray(), ", ", "", "")
            dt_BaoHiem = db.GetTableByProc(ProcNames.spgetdmthuocvatumaicd, msg, "mahh", SqlDbType.NVarChar, arMahh)
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục thuốc vật tư: " & msg
                GoTo thoat_ham
            End If
            ' The key lets rows be found by mahh, so the result must hold each mahh only once.
            dt_BaoHiem.PrimaryKey = {dt_BaoHiem.Columns("mahh")}
            For Each _row As DataRow In dt_BaoHiem.Rows
                ' Example: "A01 /B02;C03" loses its spaces, has "/" turned into ";", and then has
                ' each ";" replaced by "}, {", which gives "{A01}, {B02}, {C03}". An empty value
                ' stays empty. maicdcam is rewritten the same way.
                _row("maicd") = If(_row("maicd").ToString() = "", "", "{" & _row("maicd").ToString().Replace(" ", "").Replace("/", ";").Replace(";", "}, {") & "}")
                _row("maicdcam") = If(_row("maicdcam").ToString() = "", "", "{" & _row("maicdcam").ToString().Replace(" ", "").Replace("/", ";").Replace(";", "}, {") & "}")
            Next
        End If

        'Nap Dm thiet lap dich vu ma co the khong duoc huong chuyen khoan thanh toan
        Dim dtDuocSd As DataTable = db.GetTableByProc(ProcNames.spgetdmdichvutlsudung, msg)
        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi nạp danh mục thiết lập dịch vụ: " & msg
            GoTo thoat_ham
        End If
        ' Each key is madoituong and mahh joined by "-"; madoituong 3 with mahh 120 gives "3-120".
        ' The first row per key wins, and the value is thietlap as text.
        Dim dic_DsThietLapDichVu = New Dictionary(Of String, String)
        Dim madoituong_mahh As String = ""
        For Each row As DataRow In dtDuocSd.Rows
            madoituong_mahh = String.Concat(row("madoituong").ToString(), "-", row("mahh").ToString())
            If Not dic_DsThietLapDichVu.ContainsKey(madoituong_mahh) Then
                dic_DsThietLapDichVu.Add(madoituong_mahh, row("thietlap").ToString())
            End If
        Next

        'Khoi tao cuon chuyen khoan
        _tTc1Time = Date.Now()
        ' Filtering on Integer.MinValue is meant to return an empty table that still has the
        ' chuyenkhoan columns. One new row, bill, is added to it as the slip header and filled
        ' after the loop.
        Dim dtmp = db.GetTableByName(TbNames.chuyenkhoan, "machuyenkhoan = " & Integer.MinValue, msg)
        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi nạp cuống phiếu chuyển khoản: " & msg
            GoTo thoat_ham
        End If
        Dim bill = dtmp.NewRow()
        dtmp.Rows.Add(bill)
        _tTc2Time = Date.Now()
        WriteLineConsole(_tTc2Time.ToString & ": Khởi tạo xong cuống phiếu chuyển khoản - Time: " & (_tTc2Time - _tTc1Time).TotalMilliseconds & "ms", True)

        'Tao ds thanh toan chi tiet
        _tTc1Time = Date.Now()
        ' This empty table with the chuyenkhoanct columns is handed to the XuLyChuyenKhoan
        ' instance, which holds it while the rows are processed.
        Dim ctDsChuyenKhoan As DataTable = db.GetTableByName(TbNames.chuyenkhoanct, "machuyenkhoan = " & Integer.MinValue, msg)
        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi nạp chi tiết phiếu chuyển khoản: " & msg
            GoTo thoat_ham
        End If
        _tTc2Time = Date.Now()
        WriteLineConsole(_tTc2Time.ToString & ": Khởi tạo xong chi tiết chuyển khoản - Time: " & (_tTc2Time - _tTc1Time).TotalMilliseconds & "ms", True)

        ' The delegates below are the methods of XuLyChuyenKhoan over this call's tables and
        ' settings.
        Dim xuLyCk As New XuLyChuyenKhoan With {.thayDoiNguonDvtq = thayDoiNguonDvtq, .db = db, .Dic_MaKhoanNhom = Dic_MaKhoanNhom, .dic_DsThietLapDichVu = dic_DsThietLapDichVu, .dinhDangGia_ = dinhDangGia_, .dinhDangSoLuong_ = dinhDangSoLuong_,
            .coDonThuoc = coDonThuoc, .coTheBHYT = coTheBHYT, .danhSachMa = danhSachMa, .maDoiTuongDich = maDoiTuongDich, .ngayMaxGiaCu = ngayMaxGiaCu, .options = options, .bill = bill, ._inf = _inf,
            .dsBenhBnIp = dsBenhBnIp, .dschiphis = dschiphis, .ctDsChuyen = ctDsChuyen, .ctDsChuyenKhoan = ctDsChuyenKhoan, .dtGiaDichVu = dtGiaDichVu, .dmkhoan = dmkhoan, .dmkhoansd = dmkhoansd, .dt_BaoHiem = dt_BaoHiem}
        ' These name lookups are kept as locals for the loop's messages and are also set back on
        ' xuLyCk for its own methods. chiTietTenKhoan and getTenKhoanByInfo are bound to the same
        ' method.
        Dim tenKhoan As Func(Of Integer, String) = AddressOf xuLyCk.GetTenKhoan
        Dim getTenKhoanByInfo As Func(Of DataRow, String) = AddressOf xuLyCk.GetTenKhoanByInfo
        Dim chiTietTenKhoan As Func(Of DataRow, String) = AddressOf xuLyCk.GetTenKhoanByInfo
        Dim tenDoiTuongLayGia As Func(Of Integer, String) = AddressOf xuLyCk.GetTenDoiTuongLayGia
        xuLyCk.chiTietTenKhoan = chiTietTenKhoan : xuLyCk.tenDoiTuongLayGia = tenDoiTuongLayGia : xuLyCk.tenKhoan = tenKhoan

        _tTc1Time = Date.Now()
        ' Despite its name, layChiTietTenKhoan is bound to KiemTraChuyenKhoan. In the loop, a
        ' non-empty return from it is treated as an error message.
        Dim layChiTietTenKhoan As Func(Of DataRow, Integer, Decimal, Integer, String) = AddressOf xuLyCk.KiemTraChuyenKhoan
        Dim themChiTietMoi As Func(Of DataRow, Boolean, Boolean, DataRow) = AddressOf xuLyCk.ThemChiTietMoi
        Dim chiTietDoi As Func(Of DataRow, Integer, Decimal, Integer, String) = AddressOf xuLyCk.ChiTietDoi
        Dim chiTietDoiFlex As Func(Of DataRow, Integer, Decimal, Integer, String) = AddressOf xuLyCk.ChiTietDoiFlex
        Dim chiTietDoiFlexGiuKho As Func(Of DataRow, Integer, Decimal, Integer, Boolean, String) = AddressOf xuLyCk.ChiTietDoiFlexGiuKho
        _tTc2Time = Date.Now()
        WriteLineConsole(_tTc2Time.ToString & ": Khai báo xong Action - Time: " & (_tTc2Time - _tTc1Time).TotalMilliseconds & "ms", True)

        ' quyenChuyenNgoaiKhoa is tri-state: -1 means not checked yet, 1 means allowed, 0 means
        ' denied. The permission is queried at most once per call, the first time a row from
        ' another department is met. maKhoaNguoiDung_ stays Integer.MinValue when the user has no
        ' dmnhanvien row or a null makk.
        Dim quyenChuyenNgoaiKhoa = -1
        Dim maKhoaNguoiDung_ As Integer = Integer.MinValue
        dt = db.GetTableByName(TbNames.dmnhanvien, "manv = " & HisHelper.iNguoiDungID_, "", "manv, makk", msg)
        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi lấy ra khoa phòng của người dùng: " & msg
            GoTo thoat_ham
        Else
            If dt.Rows.Count > 0 Then
                maKhoaNguoiDung_ = CInt(ModSystem.IsDBNull(dt.Rows(0)("makk"), Integer.MinValue))
            End If
        End If

        'Chay chuyen khoan
        _tTc1Time = Date.Now()
        Dim ctChuyen As DataRow = Nothing
        Dim dtlg1 As DataRow = Nothing
        Dim dtlg2 As DataRow = Nothing
        ' Nothing entries are skipped. Each remaining info goes through find, permission check,
        ' price-category lookup, validation and then one of three change methods.
        For Each info In arInfos
            If info Is Nothing Then Continue For

            '=== Lay ra chi tiet chuyen khoan
            ctChuyen = dschiphis.AsEnumerable().Where(Function(ct) ct("mathanhtoanct") = info.MaThanhToanCt).FirstOrDefault()
            If ctChuyen Is Nothing Then
                If (options And ChuyenKhoanOptions.BoQuaCacChiTienLoi) Then Continue For
                msg = "Chi tiết thanh toán [MaThanhToanCt = " & info.MaThanhToanCt & _
                    "] không tồn tại hoặc đã bị xóa trong chi phí của bệnh nhân [" & maKCB & "]."
                GoTo thoat_ham
            End If
            ' -1 means the whole remaining soluongst. The value is written back into the caller's
            ' info object.
            If info.SoLuongChuyen = -1 Then
                info.SoLuongChuyen = CDec(ctChuyen("soluongst"))
            End If
            ' This department check runs only when the doi tuong does not change. A null makkke
            ' compares as Integer.MinValue, so a null-department row matches a user whose makk is
            ' also missing.
            If Not coChuyenDoiTuong AndAlso ModSystem.IsDBNull(ctChuyen("makkke"), Integer.MinValue) <> maKhoaNguoiDung_ Then
                If quyenChuyenNgoaiKhoa = -1 Then
                    If HisHelper.CheckQuyen(LoaiQuyen.QuyenNghiepVuThanhToan, Quyens.CpChuyenKhoanKhacKhoa, ChucNang.ChoPhep, "", False, "", "", True) Then
                        quyenChuyenNgoaiKhoa = 1
                    Else
                        quyenChuyenNgoaiKhoa = 0
                    End If
                End If
                If quyenChuyenNgoaiKhoa = 0 Then
                    Dim txtKkKeChiPhi As String = ""
                    ' A separate message variable keeps msg empty until the permission message is
                    ' built.
                    Dim dtTemp = db.GetTableByName(TbNames.dmkk, "makk = " & ModSystem.IsDBNull(ctChuyen("makkke"), Integer.MinValue), txtKkKeChiPhi)
                    If Not IsNullOrEmpty(txtKkKeChiPhi) Then
                        msg = "Lỗi khi nạp dữ liệu bảng dmkk: " & txtKkKeChiPhi
                        GoTo thoat_ham
                    End If
                    msg = "Chi phí " & GetTenChiPhi(ctChuyen, False, False) & " được kê bởi khoa [" & _
                          If(dtTemp.Rows.Count = 0, "Không xác định", dtTemp.Rows(0)("tenkk")) & "] (makk = " & ModSystem.IsDBNull(ctChuyen("makkke"), "NULL") & _
                          "), bạn không có quyền chuyển khoản khác khoa."
                    GoTo thoat_ham
                End If
            End If

            'Lay ra danh muc khoan, doi tuong lay gia cua khoan
            dtlg1 = (From r As DataRow In dmdoituonggia.Rows Where maDoiTuongDich = r("madoituong") AndAlso info.MaKhoanDich = r("makhoan")).FirstOrDefault()
            dtlg2 = If(dtlg1, (From r As DataRow In dmdoituonggia.Rows Where maDoiTuongDich = r("madoituong") AndAlso r("makhoan") = -1).FirstOrDefault())
            If dtlg2 Is Nothing Then
                If (options And ChuyenKhoanOptions.BoQuaCacChiTienLoi) Then Continue For
                msg = "Không tìm thấy đối tượng lấy giá cho khoản [" & info.MaKhoanDich & "] của đối tượng [" & tenDoiTuongLayGia(maDoiTuongDich) & "]."
                GoTo thoat_ham
            End If


            ' With BoQuaCacChiTienLoi set, a failed check clears msg and skips only this info;
            ' without it the call stops.
            msg = layChiTietTenKhoan(ctChuyen, info.MaKhoanDich, info.SoLuongChuyen, dtlg2("madoituonggia"))
            If Not IsNullOrEmpty(msg) Then
                If Not (options And ChuyenKhoanOptions.BoQuaCacChiTienLoi) = 0 Then
                    msg = ""
                    Continue For
                Else
                    GoTo thoat_ham
                End If
            End If

            'Xu ly chi tiet cu hay chi tach 1 dong
            If dtlg2("bbchungchinghe") AndAlso Not ctChuyen("nvcochungchinghe") _
                    AndAlso ModSystem.IsDBNull(ctChuyen("soluongst"), ctChuyen("soluong")) <> 0 Then
                msg = "Chi phí " & GetTenChiPhi(ctChuyen, False, False) & " không thể chuyển sang khoản [" & tenKhoan(info.MaKhoanDich) & "] của đối tượng giá [" & tenDoiTuongLayGia(maDoiTuongDich) & "] do người lập phiếu không có chứng chỉ hành nghề."
                GoTo thoat_ham
            End If
            ' The change method is chosen per row: chiphicu rows go to chiTietDoi, and ladichvu
            ' rows go to chiTietDoiFlex. Any other row is handled through an unselected ctDsChuyen
            ' row that is already in the target khoan and has mathanhtoanchuyen. When no such row
            ' exists, nothing is changed and msg stays empty from the check.
            If ctChuyen("chiphicu") Then
                msg = chiTietDoi(ctChuyen, info.MaKhoanDich, info.SoLuongChuyen, dtlg2("madoituonggia"))
            ElseIf ctChuyen("ladichvu") Then
                msg = chiTietDoiFlex(ctChuyen, info.MaKhoanDich, info.SoLuongChuyen, dtlg2("madoituonggia"))
            Else
                Dim ctDen = (From ctTmp In ctDsChuyen.AsEnumerable Where _
                    (ctTmp.Item("makhoanno") = info.MaKhoanDich) AndAlso _
                    (Not ctTmp.IsNull("mathanhtoanchuyen")) AndAlso _
                    (Not danhSachMa.Contains(CLng(ctTmp("mathanhtoanct")))) _
                    ).FirstOrDefault
                If ctDen IsNot Nothing Then msg = chiTietDoiFlexGiuKho(ctDen, info.MaKhoanDich, info.SoLuongChuyen, dtlg2("madoituonggia"), If(dtlg1 Is Nothing, False, dtlg1("giunguyenkho")))
            End If

            ' The same error rule as the check above applies: skip this info when
            ' BoQuaCacChiTienLoi is set, otherwise stop.
            If Not IsNullOrEmpty(msg) Then
                If Not (options And ChuyenKhoanOptions.BoQuaCacChiTienLoi) = 0 Then
                    msg = ""
                    Continue For
                Else
                    GoTo thoat_ham
                End If
            End If
        Next
        _tTc2Time = Date.Now()
        WriteLineConsole(_tTc2Time.ToString & ": Tạo xong dữ liệu chuyển khoản - Time: " & (_tTc2Time - _tTc1Time).TotalMilliseconds & "ms", True)


        'Cap nhat cuon chuyen khoan
        _tTc1Time = Date.Now()
        ' The slip id is requested only after the loop, so a run that stops inside the loop never
        ' requests one.
        bill("machuyenkhoan") = HisHelper.fSinhMaDb(db, TbNames.chuyenkhoan, _
                                      "machuyenkhoan", "", "", "", False, False, msg, "")
        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi sinh mã trên côt machuyenkhoan: " & msg
            GoTo thoat_ham
        End If

        bill("makcb") = maKCB
        bill("ngay") = HisHelper.Now
        bill("manv") = IsNullOrEmpty(HisHelper.iNguoiDungID_, DBNull.Value)
        ' ailam gets a note on a second line only when the doi tuong changes.
        bill("ailam") = HisHelper.AiLam() & If(maDoiTuongDich = _inf.MaDoiTuong, "", vbCrLf & _
            "(Được gọi tự động khi chuyển đối tượng)")

        ' The optional ct column takes NgayDangKy as a two-digit year followed by a two-digit
        ' month.
        If dtmp.Columns.Contains("ct") Then
            bill("ct") = _inf.NgayDangKy.ToString("yyMM")
        End If
        _tTc2Time = Date.Now()
        WriteLineConsole(_tTc2Time.ToString & ": Cập nhật xong dữ liệu - Time: " & (_tTc2Time - _tTc1Time).TotalMilliseconds & "ms", True)


        'Dung chung bang
        Dim dtUpdate = dschiphis.GetChanges()
        If dtUpdate IsNot Nothing Then
            Dim ctNew As DataRow, ctOrg As DataRow
            For Each ctNew In dtUpdate.Rows
                ctOrg = themChiTietMoi(ctNew, True, False)
                ctOrg("machuyenkhoan") = bill("machuyenkhoan")
                ctOrg("machuyenkhoanct") = HisHelper.fSinhMaDb(db, TbNames.chuyenkhoanct, _
                                      "machuyenkhoanct", "", "", "", False, False, msg, "")
                If Not IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi sinh mã trên cột machuyenkhoanct: " & msg
                    GoTo thoat_ham
                End If
            Next
            ' Deleted rows must be read through DataRowVersion.Original because their current
            ' values cannot be read. Every changed mathanhtoanct is added to the set for
            ' spgoisauchuyenkhoan.
            For Each ctCon As DataRow In dtUpdate.Rows
                If ctCon.RowState = DataRowState.Deleted Then
                    If Not danhSachMaDuocHayThuHoi.Contains(ctCon("mathanhtoanct", DataRowVersion.Original)) Then
                        danhSachMaDuocHayThuHoi.Add(ctCon("mathanhtoanct", DataRowVersion.Original))
                    End If
                Else
                    If Not danhSachMaDuocHayThuHoi.Contains(ctCon("mathanhtoanct")) Then
                        danhSachMaDuocHayThuHoi.Add(ctCon("mathanhtoanct"))
                    End If
                End If
            Next
        End If
        ' Changed ctDsChuyen rows get slip and detail ids the same way, but their ids are not
        ' added to the set.
        dtUpdate = ctDsChuyen.GetChanges()
        If dtUpdate IsNot Nothing Then
            Dim ctNew As DataRow, ctOrg As DataRow
            For Each ctNew In dtUpdate.Rows
                ctOrg = themChiTietMoi(ctNew, True, False)
                ctOrg("machuyenkhoan") = bill("machuyenkhoan")
                ctOrg("machuyenkhoanct") = HisHelper.fSinhMaDb(db, TbNames.chuyenkhoanct, _
                                      "machuyenkhoanct", "", "", "", False, False, msg, "")
                If Not IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi sinh mã trên cột mathanhtoanct: " & msg
                    GoTo thoat_ham
                End If
            Next
        End If

        'Luu ctdschuyen
        _tTc1Time = Date.Now()
        ' maChuyenKhoan is set before the header is saved, so the caller receives the id even when
        ' a save below fails.
        maChuyenKhoan = bill("machuyenkhoan")
        db.UpdateTable(dtmp, TbNames.chuyenkhoan, msg)
        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi lưu dữ liệu chuyenkhoan: " & msg
            GoTo thoat_ham
        End If
        db.UpdateTable(ctDsChuyenKhoan, TbNames.chuyenkhoanct, msg)
        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi lưu dữ liệu chuyenkhoanct: " & msg
            GoTo thoat_ham
        End If
        ' CapNhatThanhToanCt runs only when unselected rows with mathanhtoanchuyen exist. Its
        ' error is given a prefix but does not jump, so control falls into the restore branch.
        If ctChuyensDen.Count() > 0 Then
            HisHelper.CapNhatThanhToanCt(ctDsChuyen, maDoiTuongDich, msg)
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi chuyển khoản thuốc, vật tư: " & msg
            End If
        End If
        ' This failure branch is reached only when CapNhatThanhToanCt failed. Errors from saving
        ' the slip header or detail rows jump straight to thoat_ham and skip this restore. The
        ' restore reloads the patient's payment rows from the database and makes them match the
        ' in-memory dschiphis. Rows absent in memory are deleted, soluong and makhoan are
        ' overwritten where they differ, and missing rows are copied back in. msg_NorberaHoiCt is
        ' kept separate so that the original error stays in msg and restore errors are appended
        ' after it.
        If Not IsNullOrEmpty(msg) Then
            'Neu bi loi thi norbera hoi lai
            Dim msg_NorberaHoiCt As String = ""
            dtChkGia = dschiphis.AsEnumerable().Where(AddressOf xuLyCk.ThuocDanhSachMa).ToArray()
            Dim dsctChuyensDung = If(dtChkGia.Count() = 0, dschiphis.Clone(), dtChkGia.CopyToDataTable)
            Dim dsctChuyensSai = db.GetTableByProc(ProcNames.spgetchiphibntinhtien, msg_NorberaHoiCt, "makcb", SqlDbType.NVarChar, maKCB)
            If Not IsNullOrEmpty(msg_NorberaHoiCt) Then
                msg_NorberaHoiCt = "Lỗi khi nạp dữ liệu khôi phục chi tiết thanh toán: " & msg_NorberaHoiCt
                msg &= vbCrLf & msg_NorberaHoiCt
            Else
                dtChkGia = dsctChuyensSai.AsEnumerable().Where(AddressOf xuLyCk.ThuocDanhSachMa).ToArray()
                dsctChuyensSai = If(dtChkGia.Count() = 0, dsctChuyensSai.Clone(), dtChkGia.CopyToDataTable)
                Dim ctDs As DataRow = Nothing
                ' Example: if memory holds ids {10, 11} and the database holds {10, 12}, then 12
                ' is deleted, 10 gets soluong and makhoan copied when they differ, and 11 is
                ' added.
                For ctSai As Integer = 0 To dsctChuyensSai.Rows.Count - 1
                    Dim rowSai As DataRow = dsctChuyensSai.Rows(ctSai)
                    Dim maCtSai As Integer = CInt(rowSai("mathanhtoanct"))
                    ctDs = dsctChuyensDung.AsEnumerable().Where(Function(r) r("mathanhtoanct") = maCtSai).FirstOrDefault
                    If ctDs Is Nothing Then
                        dsctChuyensSai.Rows(ctSai).Delete()
                    End If
                Next
                ' After the first pass every row that is not deleted has a match in
                ' dsctChuyensDung, so ctDs is never Nothing here. Deleted rows are skipped because
                ' their fields cannot be read.
                For ctSai As Integer = 0 To dsctChuyensSai.Rows.Count - 1
                    Dim rowSai As DataRow = dsctChuyensSai.Rows(ctSai)
                    If rowSai.RowState = DataRowState.Deleted Then Continue For
                    Dim maCtSai As Integer = CInt(rowSai("mathanhtoanct"))
                    ctDs = dsctChuyensDung.AsEnumerable().Where(Function(r) r("mathanhtoanct") = maCtSai).FirstOrDefault
                    If ctDs("soluong") <> rowSai("soluong") OrElse ctDs("makhoan") <> rowSai("makhoan") Then
                        rowSai("soluong") = ctDs("soluong")
                        rowSai("makhoan") = ctDs("makhoan")
                    End If
                Next
                ' Ids are compared as Integer through CInt. Rows are added only for ids that the
                ' database reload does not contain.
                For ctDung As Integer = 0 To dsctChuyensDung.Rows.Count - 1
                    Dim rowDung As DataRow = dsctChuyensDung.Rows(ctDung)
                    If rowDung.RowState = DataRowState.Deleted Then Continue For
                    Dim maCtDung As Integer = CInt(rowDung("mathanhtoanct"))
                    ctDs = dsctChuyensSai.AsEnumerable().Where(Function(r) r("mathanhtoanct") = maCtDung).FirstOrDefault
                    If ctDs Is Nothing Then
                        Dim ctSuaDung As DataRow
                        ctSuaDung = dsctChuyensSai.NewRow
                        dsctChuyensSai.Rows.Add(ctSuaDung)
                        CopyDataTo(rowDung, ctSuaDung, Nothing, Nothing)
                    End If
                Next
                ' A restore error is appended after a line break, so the original failure stays
                ' first in msg.
                db.UpdateTable(dsctChuyensSai, TbNames.thanhtoanct, msg_NorberaHoiCt)
                If Not IsNullOrEmpty(msg_NorberaHoiCt) Then
                    msg_NorberaHoiCt = "Lỗi khi lưu dữ liệu khôi phục chi tiết thanh toán thuốc: " & msg_NorberaHoiCt
                    msg &= vbCrLf & msg_NorberaHoiCt
                End If
            End If
        Else
            ' On success dschiphis is saved to thanhtoanct first. Rows still marked Deleted then
            ' drive the clean-up of related data through XoaDuLieuLienQuanCtdb.
            db.UpdateTable(dschiphis, TbNames.thanhtoanct, msg)
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi lưu dữ liệu chi tiết thanh toán: " & msg
                GoTo thoat_ham
            End If
            Dim arRProc = (From row In dschiphis Where row.RowState = DataRowState.Deleted).ToArray()
            Dim dt_Rproc = If(arRProc.Count() = 0, Nothing, arRProc.CopyToDataTable)
            If dt_Rproc IsNot Nothing AndAlso dt_Rproc.Rows.Count > 0 Then
                Dim arMaChiTiets = (From _row In dt_Rproc Select CLng(_row("mathanhtoanct"))).ToArray()
                ' Pelrimex of the deleted rows are joined with ", " for the cleanup call.
                XoaDuLieuLienQuanCtdb(db, maKCB, StrJoin(arMaChiTiets, ", ", "", ""), False, msg)
                If Not IsNullOrEmpty(msg) Then
                    GoTo thoat_ham
                End If
                ' RejectChanges puts each copied row back to its last accepted values before
                ' dt_Rproc is saved to thanhtoanct.
                dt_Rproc.AsEnumerable().ToList.ForEach(Sub(_rowCtTt) _rowCtTt.RejectChanges())
                db.UpdateTable(dt_Rproc, TbNames.thanhtoanct, msg)
                If Not IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi xóa chi tiết thanh toán: " & msg
                End If
            End If

            _tTc2Time = Date.Now()
            WriteLineConsole(_tTc2Time.ToString & ": Cập nhật xong dữ liệu - Time: " & (_tTc2Time - _tTc1Time).TotalMilliseconds & "ms", True)

            'Luu bang ctDsChuyenKhoan
            If ctChuyensDen.Count() > 0 Then
                ' The relink block runs only when there were unselected rows with
                ' mathanhtoanchuyen. It reloads this slip's saved detail rows and points xuLyCk at
                ' the reloaded table, so its methods see the saved rows.
                dtChkGia = (From ct In dschiphis Where ct.RowState = DataRowState.Deleted AndAlso (ct.Item("mathanhtoanchuyen") IsNot Nothing)).ToArray
                Dim dsRllback = If(dtChkGia.Count() = 0, dschiphis.Clone, dtChkGia.CopyToDataTable)
                ctDsChuyenKhoan = db.GetTableByName(TbNames.chuyenkhoanct, "machuyenkhoan = " & maChuyenKhoan, msg)
                xuLyCk.ctDsChuyenKhoan = ctDsChuyenKhoan
                If Not IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi nạp dữ liệu chuyenkhoanct sau chuyển khoản: " & msg
                    GoTo thoat_ham
                End If

                ' The payment rows are reloaded and given the same trangthai column with the
                ' Unchanged default; rows whose trangthai is 1 are then left out.
                Dim dsRllbackDtmp = db.GetTableByProc(ProcNames.spgetchiphibntinhtien, msg, "makcb", SqlDbType.NVarChar, maKCB)
                tmpCol = New DataColumn("trangthai", GetType(Integer))
                tmpCol.DefaultValue = IntVal(DataRowState.Unchanged)
                dsRllbackDtmp.Columns.Add(tmpCol)
                If Not IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi nạp dữ liệu khôi phục chi tiết thanh toán: " & msg
                    GoTo thoat_ham
                End If

                dtChkGia = (From ct In dsRllbackDtmp Where ct("trangthai") <> 1).ToArray()
                dsRllbackDtmp = If(dtChkGia.Count() = 0, dsRllbackDtmp.Clone(), dtChkGia.CopyToDataTable)
                Dim ctTmp As DataRow = Nothing
                ' Three passes follow. Deleted rows missing from the reload are recorded, then
                ' reloaded rows that are not among the deleted rows, then deleted rows that still
                ' exist. Each pass reuses a matching chuyenkhoanct id and deletes the old detail
                ' row, or generates a new id when there is none. Each touched id is added to the
                ' set.
                For ctRo As Integer = 0 To dsRllback.Rows.Count - 1
                    Dim ctEachRll As DataRow = dsRllback.Rows(ctRo)
                    Dim maCtRll As Integer = CInt(ctEachRll("mathanhtoanct"))
                    ctTmp = (From r As DataRow In dsRllbackDtmp.Rows Where r("mathanhtoanct") = maCtRll).FirstOrDefault()
                    Dim ctDen As DataRow = ctDsChuyenKhoan.AsEnumerable().Where(Function(r) r.Item("mathanhtoanct") = maCtRll).FirstOrDefault()
                    If ctTmp Is Nothing Then
                        If Not danhSachMaDuocHayThuHoi.Contains(ctEachRll("mathanhtoanct")) Then
                            danhSachMaDuocHayThuHoi.Add(ctEachRll("mathanhtoanct"))
                        End If
                        Dim ctCon As DataRow = themChiTietMoi(ctEachRll, False, False)
                        ctCon("machuyenkhoan") = bill("machuyenkhoan")
                        If ctDen IsNot Nothing Then
                            ctCon("machuyenkhoanct") = ctDen.Item("machuyenkhoanct")
                            ctDen.Delete()
                        Else
                            ctCon("machuyenkhoanct") = HisHelper.fSinhMaDb(db, TbNames.chuyenkhoanct, "machuyenkhoanct", "", "", "", False, False, msg, "")
                            If Not IsNullOrEmpty(msg) Then
                                msg = "Lỗi khi sinh mã trên cột machuyenkhoanct: " & msg
                                GoTo thoat_ham
                            End If
                        End If
                    End If
                Next
                For ctRo As Integer = 0 To dsRllbackDtmp.Rows.Count - 1
                    Dim ctEachRll As DataRow = dsRllbackDtmp.Rows(ctRo)
                    Dim maCtRll As Integer = CInt(ctEachRll("mathanhtoanct"))
                    ctTmp = dsRllback.AsEnumerable().Where(Function(r) r.Item("mathanhtoanct") = maCtRll).FirstOrDefault()
                    ' This pass looks up the existing detail row by mathanhtoanchuyen instead of
                    ' mathanhtoanct, and calls themChiTietMoi with True as its third argument.
                    Dim ctDen As DataRow = ctDsChuyenKhoan.AsEnumerable().Where(Function(r) r.Item("mathanhtoanchuyen") = maCtRll).FirstOrDefault()
                    If ctTmp Is Nothing Then
                        If Not danhSachMaDuocHayThuHoi.Contains(ctEachRll("mathanhtoanct")) Then
                            danhSachMaDuocHayThuHoi.Add(ctEachRll("mathanhtoanct"))
                        End If
                        Dim ctCon As DataRow = themChiTietMoi(ctEachRll, False, True)
                        ctCon("machuyenkhoan") = bill("machuyenkhoan")
                        If ctDen IsNot Nothing Then
                            ctCon("machuyenkhoanct") = ctDen.Item("machuyenkhoanct")
                            ctDen.Delete()
                        Else
                            ctCon("machuyenkhoanct") = HisHelper.fSinhMaDb(db, TbNames.chuyenkhoanct, "machuyenkhoanct", "", "", "", False, False, msg, "")
                            If Not IsNullOrEmpty(msg) Then
                                msg = "Lỗi khi sinh mã trên cột machuyenkhoan: " & msg
                                GoTo thoat_ham
                            End If
                        End If
                    End If
                Next
                ctTmp = Nothing
                For ctRo As Integer = 0 To dsRllback.Rows.Count - 1
                    Dim ctEachRll As DataRow = dsRllback.Rows(ctRo)
                    ctTmp = dsRllbackDtmp.AsEnumerable().Where(Function(r) r.Item("mathanhtoanct") = ctEachRll.Item("mathanhtoanct")).FirstOrDefault
                    Dim ctDen As DataRow = ctDsChuyenKhoan.AsEnumerable().Where(Function(r) r.Item("mathanhtoanct") = ctEachRll.Item("mathanhtoanct")).FirstOrDefault
                    If ctTmp IsNot Nothing Then
                        If Not danhSachMaDuocHayThuHoi.Contains(ctEachRll("mathanhtoanct")) Then
                            danhSachMaDuocHayThuHoi.Add(ctEachRll("mathanhtoanct"))
                        End If
                        Dim ctCon As DataRow = themChiTietMoi(ctEachRll, False, False)
                        ctCon("machuyenkhoan") = bill("machuyenkhoan")
                        If ctDen IsNot Nothing Then
                            ctCon("machuyenkhoanct") = ctDen.Item("machuyenkhoanct")
                            ctDen.Delete()
                        Else
                            ctCon("machuyenkhoanct") = HisHelper.fSinhMaDb(db, TbNames.chuyenkhoanct, "machuyenkhoanct", "", "", "", False, False, msg, "")
                            If Not IsNullOrEmpty(msg) Then
                                msg = "Lỗi khi sinh mã trên cột machuyenkhoanct: " & msg
                                GoTo thoat_ham
                            End If
                        End If
                    End If
                Next

                ' One save writes both the deleted old detail rows and the new rows that took over
                ' their ids.
                db.UpdateTable(ctDsChuyenKhoan, TbNames.chuyenkhoanct, msg)
                If Not IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi cập nhật lại dữ liệu chuyển khoản chi tiết: " & msg
                    GoTo thoat_ham
                End If
            End If

            'Goi cac thu tuc sau chuyen khoan
            If danhSachMaDuocHayThuHoi.Count > 0 Then
                Dim msgcdd = ""
                Dim strctNoi As String = StrJoin(danhSachMaDuocHayThuHoi.ToArray(), ", ", "", "")
                db.ExecuteProc(ProcNames.spgoisauchuyenkhoan, msgcdd, _
                        "makcb", SqlDbType.NVarChar, maKCB, _
                        "mathanhtoanct", SqlDbType.NVarChar, strctNoi, _
                        "chuyendoituong", SqlDbType.Bit, maDoiTuongDich <> _inf.MaDoiTuong)
                If Not IsNullOrEmpty(msgcdd) Then
                    msgcdd = "Lỗi khi thực thi Proc spgoisauchuyenkhoan: " & msgcdd
                    HisHelper.MsgBox(msgcdd, "", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
                End If
            End If
        End If
' Every path reaches this label, including early errors, unless arInfos was empty. The
' recalculation uses the same option bits as the one before the transfer, and its errors are
' logged and shown but do not change msg.
thoat_ham:
        If Not (options And ChuyenKhoanOptions.KhongTinhLaiTienSauCK) = 0 Then GoTo thoat_ham1

        Dim msg2 As String = ""
        _tTc1Time = Date.Now()
        Dim opts2 = ChuyenKhoanOptions.KhongKiemTraTruocCK _
            Or ChuyenKhoanOptions.KhongKtCoTrangThai
        If HisHelper.iCpChuyenKhoanChuyenGiaCpDaThu = 1 Then
            opts2 = opts2 Or ChuyenKhoanOptions.CpChuyenKhoanSauRv
        End If
        TinhTienBNdb(db, maKCB, opts2, msg2, Nothing)
        _tTc2Time = Date.Now()
        WriteLineConsole(_tTc2Time.ToString & ": Tính lại tiền sau chuyển khoản - Time: " & (_tTc2Time - _tTc1Time).TotalMilliseconds & "ms", True)
        If Not IsNullOrEmpty(msg2) Then
            Logs.SaveLog(msg2, GetCurrentDeclaringType() & ".err")
            HisHelper.MsgBox(msg2, "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing, 0)
        End If

        Dim msg3 As String = ""
        ' Post-transfer amounts are saved for the slip only when the transfer succeeded. Their
        ' errors are logged and shown without affecting the result.
        If IsNullOrEmpty(msg) AndAlso (options And ChuyenKhoanOptions.KhongTinhLaiTienSauCK) = 0 Then
            _tTc1Time = Date.Now()
            LuuTienSauCkDb(db, maKCB, maChuyenKhoan, msg3)
            _tTc2Time = Date.Now()
            WriteLineConsole(_tTc2Time.ToString & ": Cập nhật lại tiền sau chuyển cho chi tiết chuyển khoản - Time: " & (_tTc2Time - _tTc1Time).TotalMilliseconds & "ms", True)
            If Not IsNullOrEmpty(msg3) Then
                Logs.SaveLog(msg3, GetCurrentDeclaringType() & ".err")
                HisHelper.MsgBox(msg3, "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing, 0)
            End If
        End If

' The flag is removed unless KhongKtCoTrangThai is set; this happens even when an error came
' before the flag was placed. The separate msg1 keeps a removal error out of the return value.
thoat_ham1:
        If (options And ChuyenKhoanOptions.KhongKtCoTrangThai) = 0 Then
            Dim msg1 As String = ""
            XoaCoTrangThaiDb(db, maKCB, LoaiCoTrangThais.CoChuyenKhoan, HisHelper.sIdMay_, msg1)
            If Not IsNullOrEmpty(msg1) Then
                Logs.SaveLog(msg1, GetCurrentDeclaringType() & ".err")
                HisHelper.MsgBox(msg1, "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing, 0)
            End If
        End If

        _tTc2Time = Date.Now
        WriteLineConsole(_tTc2Time.ToString & ": Kết thúc hàm chuyển khoản thanh toán [MaKCB = " & maKCB & "] - Time: " & ( _
                    _tTc2Time - _tScTime).TotalMilliseconds & "ms", True)
        WriteLineConsole("-----------***<==  ChuyenKhoan***-----------", True)

        ' True only when msg is empty. A declined confirmation leaves the fixed marker in msg and
        ' returns False.
        Return IsNullOrEmpty(msg)
    End Function
#End Region

End Class

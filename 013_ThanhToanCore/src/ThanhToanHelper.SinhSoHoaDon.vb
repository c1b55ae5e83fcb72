' Keeps payment records in step with patient cost data, checks and cancels XML export status,
' generates invoice numbers and checks whether payment slips or detail lines have already been
' collected. Each operation has a Db form that takes an IDatabaseAccess and a short wrapper that
' passes the shared DB. Errors come back through the ByRef msg argument, and a non-empty msg after
' a call means it failed. Cancelling an XML export always runs the pre-check first, and for one
' facility code that pre-check also runs the different-day permission check.
Imports CommonComponents
Imports CommonComponents.ModSystem
Imports ThanhToanCore.DanhMucHelper

Partial Public Class ThanhToanHelper

#Region "Các phương thức chưa improve được"

    ''' <summary>
    ''' Loads the patient's cost totals and copies them into the single thanhtoanrv row for makcb,
    ''' creating that row with defaults when none exists, then saves it. Returns the cost table on
    ''' success and Nothing on any failure, with msg set.
    ''' </summary>
    Public Shared Function CapNhatDuLieuTienBNDb(ByVal db As IDatabaseAccess, ByVal makcb As String, Optional ByRef msg As String = "") As DataTable
        ' An empty makcb returns Nothing without touching msg, so msg alone does not show this
        ' case.
        If IsNullOrEmpty(makcb) Then Return Nothing
        ' Lấy dữ liệu các chi phí (tiền) của bệnh nhân
        Dim tbTienBN As DataTable = LayTienBNdb(db, makcb, LayTienBNOptions.LayTuChiPhi, msg) ' Bảng chứa dữ liệu chi phí gốc
        ' The cost table is only read once msg is known to be empty.
        If Not IsNullOrEmpty(msg) Then Return Nothing
        If tbTienBN.Rows.Count = 0 Then
            msg = String.Format("Lỗi khi nạp dữ liệu TienBH: DataRow Nothing.")
            Return Nothing
        End If
        ' Cập nhật dữ liệu (tiền) chi phí vào bảng thanhtoanrv
        Dim tb As DataTable = db.GetTableByName(TbNames.thanhtoanrv, String.Format("makcb='{0}'", makcb.Replace("'", "''")), msg) ' Bảng thanhtoanrv mới nhất
        If Not IsNullOrEmpty(msg) Then
            msg = String.Format("Lỗi khi nạp dữ liệu [{0}]: {1}", TbNames.thanhtoanrv, msg)
            Return Nothing
        End If
        Dim r1 As DataRow = Nothing ' Dòng sẽ được cập nhật trong tb
        ' The new row is added to tb before its defaults are set, so the later UpdateTable inserts
        ' it; when rows exist, only the first one is updated.
        If tb.Rows.Count = 0 Then
            r1 = tb.NewRow
            tb.Rows.Add(r1)
            ' Thiết lập các giá trị mặc định
            SetDefaultDataRow(r1, TbNames.thanhtoanrv, msg)
            If Not IsNullOrEmpty(msg) Then
                msg = String.Format("Lỗi khi thiết lập các giá trị mặc định: {0}", msg)
                ' Exit Function in a Function returns Nothing, the same result as the other
                ' failure paths.
                Exit Function
            End If
        Else
            r1 = tb.Rows(0)
        End If
        ' Only the first row of the cost table is used as the source.
        Dim r2 As DataRow = tbTienBN.Rows(0)
        ' Gán giá trị
        r1("ptthe") = r2("ptthe")
        r1("pttheoql") = r2("pttheoql")
        r1("pthuong") = r2("pthuong")
        r1("makcb") = makcb
        Dim cs() As String = r1.Table.Columns.Cast(Of DataColumn).Select(Function(x) x.ColumnName).ToArray
        ' Tạo bảng ánh xạ
        Dim hs As New HashSet(Of String)(cs)
        Dim col As DataColumn
        For Each col In r2.Table.Columns
            ' Chỉ cập nhật các cột tiền (Decimal) có trong bảng thanhtoanrv
            If Not (hs.Contains(col.ColumnName) AndAlso GetType(Decimal).IsAssignableFrom(col.DataType)) Then Continue For
            r1(col.ColumnName) = r2(col.ColumnName)
        Next
        ' ct is filled from the registration-date status only when the target table has that
        ' column.
        If tb.Columns.Contains("ct") Then
            Dim tt As New TrangThaiBN(makcb, LayTrangThaiBNOptions.NgayDangKy, db)
            r1("ct") = tt.DataRow("ct")
        End If
        ' One UpdateTable call saves either the inserted row or the updated one.
        db.UpdateTable(tb, TbNames.thanhtoanrv, msg)
        If Not IsNullOrEmpty(msg) Then
            msg = String.Format("Lỗi khi cập nhật dữ liệu thanh toán ra viện: {0}", msg)
            Exit Function
        End If
        ' msg is empty here, so the cost table is returned.
        Return If(Not IsNullOrEmpty(msg), Nothing, tbTienBN)
    End Function

    Public Shared Function CapNhatDuLieuTienBN(ByVal makcb As String, Optional ByRef msg As String = "") As DataTable
        Return CapNhatDuLieuTienBNDb(DB, makcb, msg)
    End Function

    ''' <summary>
    ''' Clears msg, then runs the pre-cancel procedure with the current user ID. A non-empty msg
    ''' column in its first row is taken as the refusal text. Returns True only when every check
    ''' passes.
    ''' </summary>
    Public Shared Function KiemTraTruocHuyXMLDb(ByVal db As IDatabaseAccess, ByVal makcb As String, ByRef msg As String) As Boolean
        msg = ""
        Dim tb As DataTable = db.GetTableByProc(ProcNames.spchktruochuyxuatxml, msg,
                                    "makcb", SqlDbType.NVarChar, makcb, "nguoidungid", SqlDbType.Int, HisHelper.iNguoiDungID_)
        If Not IsNullOrEmpty(msg) Then
            msg = String.Format("Lỗi khi kiểm tra trước hủy trạng thái XML: {0}", msg)
            Return False
        End If
        If tb.Rows.Count > 0 AndAlso Not IsNullOrEmpty(tb.Rows(0)("msg")) Then
            msg = tb.Rows(0)("msg").ToString
            Return False
        End If
        ' Only for this facility code does the pre-check also require the different-day
        ' permission.
        If HisHelper.sMaCoSoKCB = "64287" Then
            If Not KiemTraHuyXMLKhacNgayDb(db, makcb, msg) Then Return False
        End If

        Return True
    End Function

    Public Shared Function KiemTraTruocHuyXML(ByVal makcb As String, ByRef msg As String) As Boolean
        Return KiemTraTruocHuyXMLDb(DB, makcb, msg)
    End Function

    ''' <summary>
    ''' The Boolean result of the pre-check is not read. Every False path in it sets msg, so testing
    ''' msg gives the same outcome. On success it stamps the current time and user and runs the
    ''' cancel procedure.
    ''' </summary>
    Public Shared Function HuyXuatXMLDb(ByVal db As IDatabaseAccess, ByVal makcb As String, ByRef msg As String) As Boolean
        KiemTraTruocHuyXMLDb(db, makcb, msg)
        If Not IsNullOrEmpty(msg) Then Return False
        Dim ngayhuyxuat As DateTime = DateTime.Now
        Dim ailam As String = HisHelper.AiLam()
        db.ExecuteProc(ProcNames.sphuyxuatxml, msg,
                       "makcb", SqlDbType.NVarChar, makcb,
                       "ngayhuyxuat", SqlDbType.DateTime, ngayhuyxuat,
                       "ailam", SqlDbType.NVarChar, ailam)
        Return IsNullOrEmpty(msg)
    End Function

    Public Shared Function HuyXuatXML(ByVal makcb As String, ByRef msg As String) As Boolean
        Return HuyXuatXMLDb(DB, makcb, msg)
    End Function

    ''' <summary>
    ''' Requires a thanhtoanrv row with ngayxuatxml set. When the export was not on the current day,
    ''' the user also needs the permission for cancelling on a different day.
    ''' </summary>
    Protected Shared Function KiemTraHuyXMLKhacNgayDb(ByVal db As IDatabaseAccess, ByVal makcb As String, ByRef msg As String) As Boolean
        Dim tb As DataTable = db.GetTableByName(TbNames.thanhtoanrv, String.Format("makcb = '{0}'", If(makcb, "").Replace("'", "''")), msg)
        If Not IsNullOrEmpty(msg) Then
            msg = String.Format("Lỗi khi nạp dữ liệu [{0}]: {1}", TbNames.thanhtoanrv, msg)
            Return False
        End If
        If tb.Rows.Count = 0 OrElse IsDBNull(tb.Rows(0)("ngayxuatxml")) Then
            msg = String.Format("Bệnh nhân chưa xuất XML hoặc đã được hủy trạng thái xuất XML trước đó.")
            Return False
        End If
        ' The export time and the current time are both passed through BeginOfDay before
        ' comparing. When they differ, a cancellation goes through only if the user holds the
        ' permission.
        If BeginOfDay(CDate(tb.Rows(0)("ngayxuatxml")), False) <> BeginOfDay(Now, False) Then
            ' Kiểm tra quyền hủy xml khác ngày
            If Not HisHelper.CheckQuyen(LoaiQuyen.QuyenNghiepVuThanhToan, Quyens.CpHuyXuatXMLKhacNgay, ChucNang.ChoPhep, "", False, "", "", True) Then
                msg = String.Format("Bạn không có quyền hủy xuất XML cho bệnh nhân thanh toán khác ngày hiện tại.")
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Sinh số hóa đơn
    ''' </summary>
    ''' <param name="maLoaiTc">Mã loại thu chi hiện tại</param>
    ''' <param name="maLoaiTcKhac">Mã loại thu chi khác của số hóa đơn</param>
    ''' <param name="idQuyen">Mã quyển thu chi (nếu có)</param>
    ''' <param name="maNV">Mã nhân viên (nếu có)</param>
    ''' <param name="noiThem">Nối thêm vào số hóa đơn được sinh ra</param>
    Public Shared Function SinhSoHoaDonDb(ByVal db As IDatabaseAccess, ByVal maLoaiTc As MaLoaiTCs, ByVal maLoaiTcKhac As MaLoaiTcKhacs,
                                          ByVal idQuyen As Integer, ByVal maNV As Integer,
                                          Optional ByVal noiThem As String = "", Optional ByRef msg As String = "") As String
        ' Builds the next invoice number in thuchi.sohoadon, using the numbering mode set by the
        ' HisHelper.iKieuSinhSoHoaDon setting.
        msg = ""
        Dim sql As String
        Dim return_value As String = Nothing
        Dim iKieuSinhSoHoaDon As KieuSinhSoHoaDons = Nothing
        ' The setting is parsed through its string form, and an unparsable value throws instead of
        ' setting msg. A number that is not a defined member still parses and falls to Case Else.
        If Not [Enum].TryParse(CStr(HisHelper.iKieuSinhSoHoaDon), iKieuSinhSoHoaDon) Then
            Throw New Exception(String.Format("Giá trị của thiết lập {0} không hợp lệ.", GetMemberName(Function() HisHelper.iKieuSinhSoHoaDon)))
        End If
        ' A non-zero maLoaiTcKhac takes priority over maLoaiTc, e.g. maLoaiTcKhac = 3 gives the
        ' filter "maloaitckhac = 3".
        sql = If(maLoaiTcKhac <> 0, String.Format("maloaitckhac = {0}", CInt(maLoaiTcKhac)), String.Format("maloaitc = {0}", CInt(maLoaiTc)))
        Select Case iKieuSinhSoHoaDon
            ' Increments within rows matching the type filter, with noiThem as the prefix.
            Case KieuSinhSoHoaDons.SinhTangDan
                ' Số hóa đơn không theo loại thu chi
                return_value = HisHelper.fSinhMaDb(db, TbNames.thuchi, "sohoadon", noiThem, sql, HisHelper.sDinhDangSoHoaDon, False, False, "", "")
            ' Delegates to the stored procedure keyed by idQuyen. The type filter and noiThem are
            ' not used, and msg carries any procedure error.
            Case KieuSinhSoHoaDons.SinhTheoQuyen
                ' Số do trường có cấp (Phân quyền theo user)
                return_value = db.ExecuteScalarProc(ProcNames.spsinhsohoadon, msg, "maquyentc", SqlDbType.Int, idQuyen, "rettab", SqlDbType.Bit, 1)
            Case KieuSinhSoHoaDons.TheoNamVaNhanVien
                ' Số hóa đơn theo loại thu chi
                Dim sqlNguoiDung As String = String.Format("{0} AND manv = {1}", sql, If(maNV = Integer.MinValue, HisHelper.iNguoiDungID_, maNV))
                return_value = HisHelper.fSinhMaDb(db, TbNames.thuchi, "sohoadon", String.Format("{0}{1}{2}", noiThem, Now.ToString("yy"), If(maNV = Integer.MinValue, HisHelper.iNguoiDungID_, maNV)), sqlNguoiDung, HisHelper.sDinhDangSoHoaDon, False, False, "", "")
            Case Else
                ' Mặc định sinh số hóa đơn theo kiểu TheoLoaiThuChi_nam, sinh số theo năm
                Dim thoiDiemSinhSo As DateTime = HisHelper.Now
                ' Style 112 formats ngay as yyyymmdd, and characters 3–4 give the two-digit year.
                ' Numbering therefore restarts each year under the prefix noiThem + yy.
                return_value = HisHelper.fSinhMaDb(db, TbNames.thuchi, "sohoadon", String.Format("{0}{1}", noiThem, thoiDiemSinhSo.ToString("yy")), String.Format("{0} AND SUBSTRING(CONVERT(NVARCHAR, ngay, 112), 3, 2) = '{1}'", sql, thoiDiemSinhSo.ToString("yy")), HisHelper.sDinhDangSoHoaDon, False, False, "", "")
        End Select

        Return return_value
    End Function

    ''' <summary>
    ''' Sinh số hóa đơn
    ''' </summary>
    ''' <param name="maLoaiTc">Mã loại thu chi hiện tại</param>
    ''' <param name="maLoaiTcKhac">Mã loại thu chi khác của số hóa đơn</param>
    ''' <param name="noiThem">Nối thêm vào số hóa đơn được sinh ra</param>
    Public Shared Function SinhSoHoaDon(ByVal maLoaiTc As MaLoaiTCs, ByVal maLoaiTcKhac As MaLoaiTcKhacs,
                                        ByVal idQuyen As Integer, ByVal maNV As Integer,
                                        Optional ByVal noiThem As String = "", Optional ByRef msg As String = "") As String
        Return SinhSoHoaDonDb(DB, maLoaiTc, maLoaiTcKhac, idQuyen, maNV, noiThem, msg)
    End Function

    Public Shared Function SinhSoHoaDonDb(ByVal db As IDatabaseAccess, ByVal maLoaiTc As MaLoaiTCs, ByVal maLoaiTcKhac As MaLoaiTcKhacs, Optional ByRef msg As String = "") As String
        ' The short form passes Integer.MinValue as idQuyen and the current user as maNV, with no
        ' suffix.
        Return SinhSoHoaDonDb(db, maLoaiTc, maLoaiTcKhac, Integer.MinValue, HisHelper.iNguoiDungID_, "", msg)
    End Function

    Public Shared Function SinhSoHoaDon(ByVal maLoaiTc As MaLoaiTCs, ByVal maLoaiTcKhac As MaLoaiTcKhacs, Optional ByRef msg As String = "") As String
        Return SinhSoHoaDonDb(DB, maLoaiTc, maLoaiTcKhac, msg)
    End Function

    Public Shared Function KiemTraPhieuDaThuChiDb(ByVal db As IDatabaseAccess, ByVal maThanhToan As Integer, Optional ByRef msg As String = "") As Boolean
        ' The procedure's scalar is returned as the Boolean. On error msg gets a prefix, but the
        ' value is still returned.
        Dim rs As Boolean = db.ExecuteScalarProc(ProcNames.spchkphieudathuchi, msg, "mathanhtoan", SqlDbType.Int, maThanhToan)
        If Not IsNullOrEmpty(msg) Then
            msg = String.Format("Lỗi khi kiểm tra phiếu đã thu chi: {0}", msg)
        End If
        Return rs
    End Function

    Public Shared Function KiemTraPhieuDaThuChi(ByVal maThanhToan As Integer, Optional ByRef msg As String = "") As Boolean
        Return KiemTraPhieuDaThuChiDb(DB, maThanhToan, msg)
    End Function

    ''' <summary>
    ''' Expects two result sets. The first row of the first set holds the dathuchi flag, and the
    ''' second set is handed back through tbData.
    ''' </summary>
    Public Shared Function KiemTraChiTietDaThuChiDb(ByVal db As IDatabaseAccess, ByVal maThanhToanCt As String, Optional ByRef msg As String = "", Optional ByRef tbData As DataTable = Nothing) As Boolean
        Dim ds As DataSet = db.GetDataSetByProc(ProcNames.spchkchitietdathuchi, msg, "mathanhtoanct", SqlDbType.NVarChar, maThanhToanCt)
        If Not IsNullOrEmpty(msg) Then
            msg = String.Format("Lỗi khi kiểm tra chi tiết đã thu chi: {0}", msg)
            Return False
        End If
        ' A missing DataSet, fewer than two tables or an empty first table counts as a failure
        ' with its own message.
        If ds Is Nothing OrElse ds.Tables.Count < 2 OrElse ds.Tables(0).Rows.Count = 0 Then
            msg = String.Format("Lỗi khi kiểm tra chi tiết đã thu chi: không có dữ liệu trả về.")
            Return False
        End If
        tbData = ds.Tables(1)
        ' The result comes from dathuchi through IsDBNull, with False as the fallback value passed
        ' in.
        Return IsDBNull(ds.Tables(0).Rows(0)("dathuchi"), False)
    End Function

    Public Shared Function KiemTraChiTietDaThuChi(ByVal maThanhToanCt As String, Optional ByRef msg As String = "", Optional ByRef tbData As DataTable = Nothing) As Boolean
        Return KiemTraChiTietDaThuChiDb(DB, maThanhToanCt, msg, tbData)
    End Function

    ''' <summary>
    ''' For each detail row of the transfer, finds the current cost line with the same
    ''' mathanhtoanct. It writes that line's item code, price, quantities, amounts and patient and
    ''' insurance shares into the *sau columns, then saves all the rows.
    ''' </summary>
    Public Shared Function LuuTienSauCkDb(ByVal db As IDatabaseAccess, ByVal maKCB As String, ByVal maChuyenKhoan As Integer, Optional ByRef msg As String = "") As Boolean
        Dim tb As DataTable = db.GetTableByProc(ProcNames.spgetchiphibntinhtien, msg, "makcb", SqlDbType.NVarChar, maKCB)
        If Not IsNullOrEmpty(msg) Then
            msg = String.Format("Lỗi khi nạp dữ liệu chi phí bệnh nhân: {0}", msg)
            Return False
        End If
        Dim tbChuyenKhoanCt As DataTable = db.GetTableByName(TbNames.chuyenkhoanct, String.Format("machuyenkhoan = {0}", maChuyenKhoan), msg)
        If Not IsNullOrEmpty(msg) Then
            msg = String.Format("Lỗi khi nạp dữ liệu [{0}]: {1}", TbNames.chuyenkhoanct, msg)
            Return False
        End If
        For Each r As DataRow In tbChuyenKhoanCt.Rows
            Dim r2 As DataRow = Nothing
            If Not IsDBNull(r("mathanhtoanct")) Then
                ' Only the first cost line with a matching mathanhtoanct is used.
                r2 = tb.Rows.Cast(Of DataRow).ToList.Where(Function(x) x("mathanhtoanct") = r("mathanhtoanct")).FirstOrDefault
            End If
            ' With no match, or a null mathanhtoanct, every *sau column is cleared to DBNull, so
            ' earlier values are not kept.
            r("makhoansau") = If(r2 Is Nothing, DBNull.Value, r2("makhoan"))
            r("dongiasau") = If(r2 Is Nothing, DBNull.Value, r2("dongia"))
            r("soluongsau") = If(r2 Is Nothing, DBNull.Value, r2("soluong"))
            r("soluongstsau") = If(r2 Is Nothing, DBNull.Value, r2("soluongst"))
            r("thanhtiensau") = If(r2 Is Nothing, DBNull.Value, r2("thanhtien"))
            r("thanhtienstsau") = If(r2 Is Nothing, DBNull.Value, r2("thanhtienst"))
            r("tienbnsau") = If(r2 Is Nothing, DBNull.Value, r2("tienbn"))
            r("tienbhsau") = If(r2 Is Nothing, DBNull.Value, r2("tienbh"))
        Next
        db.UpdateTable(tbChuyenKhoanCt, TbNames.chuyenkhoanct, msg)
        If Not IsNullOrEmpty(msg) Then
            msg = String.Format("Lỗi khi cập nhật dữ liệu chuyển khoản chi tiết: {0}", msg)
        End If
        ' Success means the save left msg empty.
        Return IsNullOrEmpty(msg)
    End Function

    Public Shared Function LuuTienSauCk(ByVal maKCB As String, ByVal maChuyenKhoan As Integer, Optional ByRef msg As String = "") As Boolean
        Return LuuTienSauCkDb(DB, maKCB, maChuyenKhoan, msg)
    End Function
#End Region

End Class

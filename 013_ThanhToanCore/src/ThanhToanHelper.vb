' Wraps the stored procedures for one patient visit, keyed by maKCB: loading departments, status
' and charges, checking, setting and clearing status flags, deleting related payment data, and
' formatting charge names. Each data method has a "db" form that takes an explicit IDatabaseAccess
' and a short form that uses the shared DB property. Errors come back through a ByRef msg string
' with a Vietnamese context prefix, so callers test msg or the Boolean result. Status flags mark a
' patient as busy: DatCoTrangThai writes a flag, KiemTraCoTrangThai reports open flags,
' XoaCoTrangThai removes them, and the delete methods stop while any flag is open.
Imports CommonComponents
Imports CommonComponents.ModSystem

Partial Public Class ThanhToanHelper
#Region "Properties"
    ''' <summary>
    ''' Starts False, so WriteConsole and WriteConsoleLine do nothing unless this is turned on.
    ''' </summary>
    Protected Shared _flgWriteConsole As Boolean = False
    Protected Friend Shared _tStTime As Date = Nothing
    Protected Friend Shared _tTm1Time As Date = Nothing
    Protected Friend Shared _tTm2Time As Date = Nothing
    Protected Friend Shared _tScTime As Date = Nothing
    Protected Friend Shared _tTc1Time As Date = Nothing
    Protected Friend Shared _tTc2Time As Date = Nothing
    ''' <summary>
    ''' Shared by every caller in the process; Nothing means the configured default connection is
    ''' used.
    ''' </summary>
    Protected Shared _DB As IDatabaseAccess = Nothing
    ''' <summary>
    ''' Setting this to Nothing restores the fallback to ThanhToanConfigs.DbHelper, so an override
    ''' can be undone without keeping the old helper.
    ''' </summary>
    Public Shared Property DB() As IDatabaseAccess
        Get
            If _DB Is Nothing Then
                Return ThanhToanConfigs.DbHelper
            Else
                Return _DB
            End If
        End Get
        Set(ByVal value As IDatabaseAccess)
            _DB = value
        End Set
    End Property
#End Region


#Region "Write to console"
    Private Shared Sub WriteConsole(ByVal text As String)
        If Not _flgWriteConsole Then Exit Sub
        Console.Write(text)
    End Sub

    Private Shared Sub WriteConsoleLine(ByVal text As String)
        If Not _flgWriteConsole Then Exit Sub
        Console.WriteLine(text)
    End Sub
#End Region

#Region "Lay khoa phong cua benh nhan"
    ''' <summary>
    ''' On a procedure error, the raw message and the current stack trace go to the ClsThanhToan.err
    ''' log, and the caller gets the message with a context prefix. The table is returned either
    ''' way, so callers must check msg before trusting dt.
    ''' </summary>
    Public Shared Function LayKhoaPhongBNDb(ByVal db As IDatabaseAccess, ByVal maKCB As String, ByVal chiHienTai As Boolean, ByRef msg As String) As DataTable
        Dim dt As DataTable = Nothing
        dt = db.GetTableByProc(ProcNames.spgetkhoaphongbn, msg _
, "makcb", SqlDbType.NVarChar, maKCB _
, "hientai", SqlDbType.Bit, chiHienTai)
        If IsNullOrEmpty(msg) = False Then
            Dim st As New StackTrace()
            Logs.SaveLog("Lỗi khi nạp dữ liệu khoa phòng của bệnh nhân: " & msg & vbNewLine & st.ToString(), "ClsThanhToan.err")
            msg = "Lỗi khi nạp dữ liệu khoa phòng của bệnh nhân: " & msg
        End If
        Return dt
    End Function

    Public Shared Function LayKhoaPhongBN(ByVal maKCB As String, ByVal chiHienTai As Boolean, ByRef msg As String) As DataTable
        Return LayKhoaPhongBNDb(DB, maKCB, chiHienTai, msg)
    End Function

    ''' <summary>
    ''' Same as the three-argument overload with chiHienTai set to False.
    ''' </summary>
    Public Shared Function LayKhoaPhongBN(ByVal maKCB As String, ByRef msg As String) As DataTable
        Return LayKhoaPhongBNDb(DB, maKCB, False, msg)
    End Function
#End Region

#Region "Lay trang thai benh nhan"
    ''' <summary>
    ''' Always returns a TrangThaiBN, built on the first row or on Nothing when there is no data, so
    ''' callers must read msg to tell "no patient" from a real status. The datas options are sent as
    ''' a BigInt through CLng.
    ''' </summary>
    Public Shared Function LayTrangThaiBNdb(ByVal db As IDatabaseAccess, ByVal maKCB As String, ByVal datas As LayTrangThaiBNOptions, ByRef msg As String, ByRef row As DataRow) As TrangThaiBN
        Dim dt As DataTable = Nothing
        dt = db.GetTableByProc(ProcNames.spgettrangthaibn, msg _
 , "makcb", SqlDbType.NVarChar, maKCB _
 , "datas", SqlDbType.BigInt, CLng(datas) _
 )
        ' Covers both a reported error and a Nothing table; the second argument to IsNullOrEmpty
        ' supplies the "Dữ liệu Nothing." text when the procedure left msg empty.
        If IsNullOrEmpty(msg) = False OrElse dt Is Nothing Then msg = "Lỗi khi nạp trạng thái của bệnh nhân: " & IsNullOrEmpty(msg, "Dữ liệu Nothing.")
        If dt IsNot Nothing Then
            ' The not-found text replaces msg. An empty maKCB with zero rows is not treated as an
            ' error, and row stays untouched.
            If dt.Rows.Count = 0 AndAlso IsNullOrEmpty(maKCB) = False Then
                msg = "Không tìm thấy bệnh nhân có makcb [" & maKCB & "] trên hệ thống."
            Else
                If dt.Rows.Count > 0 Then row = dt.Rows(0)
            End If
        End If
        ' The row handed to TrangThaiBN is the same first row assigned to row above, paired with
        ' the db used for the query.
        Return New TrangThaiBN(If(dt IsNot Nothing AndAlso dt.Rows.Count > 0, dt.Rows(0), Nothing), db)
    End Function

    Public Shared Function LayTrangThaiBNdb(ByVal db As IDatabaseAccess, ByVal maKCB As String, ByVal datas As LayTrangThaiBNOptions, ByRef msg As String) As TrangThaiBN
        ' Passing Nothing for the ByRef row discards the found row.
        Return LayTrangThaiBNdb(db, maKCB, datas, msg, Nothing)
    End Function

    Public Shared Function LayTrangThaiBN(ByVal maKCB As String, ByVal datas As LayTrangThaiBNOptions, ByRef msg As String, ByRef row As DataRow) As TrangThaiBN
        Return LayTrangThaiBNdb(DB, maKCB, datas, msg, row)
    End Function

    Public Shared Function LayTrangThaiBN(ByVal maKCB As String, ByVal datas As LayTrangThaiBNOptions, ByRef msg As String) As TrangThaiBN
        Return LayTrangThaiBNdb(DB, maKCB, datas, msg, Nothing)
    End Function
#End Region

#Region "Lay chi phi cua benh nhan"
    ''' <summary>
    ''' Each filter goes through IsNullOrEmpty with DBNull.Value as the replacement. An omitted
    ''' Integer arrives as 0 and an omitted Date as Date.MinValue. Unlike the department lookup,
    ''' errors are only prefixed and are not logged.
    ''' </summary>
    Public Shared Function LayChiPhiBNdb(ByVal db As IDatabaseAccess, ByVal maKCB As String, Optional ByVal tuNgay As Date = Nothing, Optional ByVal denNgay As Date = Nothing, Optional ByVal maKhoan As Integer = Nothing, Optional ByVal maKK As Integer = Nothing, Optional ByVal maPhong As Integer = Nothing, Optional ByVal maThanhToan As Integer = Nothing, Optional ByVal laySoLuong0 As Boolean = False, Optional ByVal noiHamLuongVaoTenHH As Boolean = False, Optional ByRef msg As String = "") As DataTable
        Dim dt As DataTable = Nothing
        dt = db.GetTableByProc(ProcNames.spgetchiphibn, msg _
, "makcb", SqlDbType.NVarChar, maKCB _
, "tungay", SqlDbType.DateTime, IsNullOrEmpty(tuNgay, DBNull.Value) _
, "denngay", SqlDbType.DateTime, IsNullOrEmpty(denNgay, DBNull.Value) _
, "makhoan", SqlDbType.Int, IsNullOrEmpty(maKhoan, DBNull.Value) _
, "makk", SqlDbType.Int, IsNullOrEmpty(maKK, DBNull.Value) _
, "maphong", SqlDbType.Int, IsNullOrEmpty(maPhong, DBNull.Value) _
, "mathanhtoan", SqlDbType.Int, IsNullOrEmpty(maThanhToan, DBNull.Value) _
, "laysoluong0", SqlDbType.Bit, laySoLuong0 _
, "noihamluongvaotenhh", SqlDbType.Bit, noiHamLuongVaoTenHH _
)
        If IsNullOrEmpty(msg) = False Then msg = "Lỗi khi nạp chi phí của bệnh nhân: " & msg
        Return dt
    End Function

    Public Shared Function LayChiPhiBN(ByVal maKCB As String, Optional ByVal tuNgay As Date = Nothing, Optional ByVal denNgay As Date = Nothing, Optional ByVal maKhoan As Integer = Nothing, Optional ByVal maKK As Integer = Nothing, Optional ByVal maPhong As Integer = Nothing, Optional ByVal maThanhToan As Integer = Nothing, Optional ByVal laySoLuong0 As Boolean = False, Optional ByVal noiHamLuongVaoTenHH As Boolean = False, Optional ByRef msg As String = "") As DataTable
        Return LayChiPhiBNdb(DB, maKCB, tuNgay, denNgay, maKhoan, maKK, maPhong, maThanhToan, laySoLuong0, noiHamLuongVaoTenHH, msg)
    End Function
#End Region

#Region "Set and delete cờ trạng thái"
    ''' <summary>
    ''' Returns True only when no flag exists and the query succeeded. For each open flag, msg gains
    ''' a block with the task type, who started it (decoded from the info column), and the start
    ''' time. rInfo receives the first flag row. Example: two open flags give two blocks followed by
    ''' the closing request to wait, and the result is False.
    ''' </summary>
    Public Shared Function KiemTraCoTrangThaiDb(ByVal db As IDatabaseAccess, ByVal maKCB As String, ByRef msg As String, ByRef rInfo As DataRow) As Boolean
        msg = ""
        Dim dt As DataTable = db.GetTableByProc(ProcNames.spgetcotrangthai, msg, "makcb", SqlDbType.NVarChar, maKCB)
        If IsNullOrEmpty(msg) = False Then
            msg = "Lỗi khi kiểm tra cờ trạng thái thanh toán: " & msg
        Else
            If dt.Rows.Count > 0 Then
                rInfo = dt.Rows(0)
                For Each r As DataRow In dt.Rows
                    msg &= vbLf & "Bệnh nhân [" & maKCB & "] đang được thực hiện tác vụ [" & ModEnumUlt.DisplayedText(CType(CInt(r("maloaico")), LoaiCoTrangThais)) & "]." & vbLf & HisHelper.LayAiLam(r("info").ToString) & vbLf & "Thời điểm bắt đầu: " & CDate(r("ngaybd")).ToString("dd/MM/yyyy HH:mm:ss")
                Next
                msg &= vbNewLine & "Xin vui lòng đợi tác vụ hoàn thành trước khi hiện thao tác trên bệnh nhân!!!"
            End If
        End If
        ' Trim removes the leading vbLf, so a blank message counts as success.
        Return IsNullOrEmpty(msg.Trim) = True
    End Function

    Public Shared Function KiemTraCoTrangThaiDb(ByVal db As IDatabaseAccess, ByVal maKCB As String, ByRef msg As String) As Boolean
        Return KiemTraCoTrangThaiDb(db, maKCB, msg, Nothing)
    End Function

    Public Shared Function KiemTraCoTrangThai(ByVal maKCB As String, ByRef msg As String) As Boolean
        Return KiemTraCoTrangThaiDb(DB, maKCB, msg, Nothing)
    End Function

    ''' <summary>
    ''' When idMay or ngayBD is omitted, the current machine id and HisHelper.Now are used. The info
    ''' column is filled from HisHelper.AiLam(), which is the text KiemTraCoTrangThaiDb later reads
    ''' back through LayAiLam. An empty ngayKT is sent as DBNull.
    ''' </summary>
    Public Shared Function DatCoTrangThaiDb(ByVal db As IDatabaseAccess, ByVal maKCB As String, ByVal maLoaiCo As LoaiCoTrangThais, Optional ByVal idMay As String = Nothing, Optional ByVal ngayBD As Date = Nothing, Optional ByVal ngayKT As Date = Nothing, Optional ByRef msg As String = "") As Boolean
        msg = ""
        If IsNullOrEmpty(idMay) Then idMay = HisHelper.sIdMay_
        If IsNullOrEmpty(ngayBD) Then ngayBD = HisHelper.Now
        db.ExecuteProc("spsetcotrangthai", msg _
   , "makcb", SqlDbType.NVarChar, maKCB _
   , "maloaico", SqlDbType.Int, CInt(maLoaiCo) _
   , "idmay", SqlDbType.NVarChar, idMay _
   , "ngaybd", SqlDbType.DateTime, ngayBD _
   , "ngaykt", SqlDbType.DateTime, IsNullOrEmpty(ngayKT, DBNull.Value) _
   , "info", SqlDbType.NVarChar, HisHelper.AiLam())
        If IsNullOrEmpty(msg) = False Then msg = "Lỗi khi đặt cờ trạng thái: " & msg
        Return IsNullOrEmpty(msg) = True
    End Function

    ''' <summary>
    ''' Returns the Boolean as text, "True" or "False", not the error message; msg still carries the
    ''' error.
    ''' </summary>
    Public Shared Function DatCoTrangThai(ByVal maKCB As String, ByVal maLoaiCo As LoaiCoTrangThais, Optional ByVal idMay As String = Nothing, Optional ByVal ngayBD As Date = Nothing, Optional ByVal ngayKT As Date = Nothing, Optional ByRef msg As String = "") As String
        Return CStr(DatCoTrangThaiDb(DB, maKCB, maLoaiCo, idMay, ngayBD, ngayKT, msg))
    End Function

    ''' <summary>
    ''' Unlike DatCoTrangThaiDb, an omitted idMay is not replaced with the current machine; it is
    ''' sent as DBNull.
    ''' </summary>
    Public Shared Function XoaCoTrangThaiDb(ByVal db As IDatabaseAccess, ByVal maKCB As String, ByVal maLoaiCo As LoaiCoTrangThais, Optional ByVal idMay As String = Nothing, Optional ByRef msg As String = "") As Boolean
        msg = ""
        db.ExecuteProc("spdelcotrangthai", msg _
  , "makcb", SqlDbType.NVarChar, maKCB _
  , "maloaico", SqlDbType.Int, CInt(maLoaiCo) _
  , "idmay", SqlDbType.NVarChar, IsNullOrEmpty(idMay, DBNull.Value))
        If IsNullOrEmpty(msg) = False Then msg = "Lỗi khi gỡ bỏ cờ trạng thái: " & msg
        Return IsNullOrEmpty(msg) = True
    End Function

    Public Shared Function XoaCoTrangThai(ByVal maKCB As String, ByVal maLoaiCo As LoaiCoTrangThais, Optional ByVal idMay As String = Nothing, Optional ByRef msg As String = "") As Boolean
        Return XoaCoTrangThaiDb(DB, maKCB, maLoaiCo, idMay, msg)
    End Function
#End Region

#Region "Xoa du lieu lien quan"
    ''' <summary>
    ''' A flag check runs first. If any flag is open or the check fails, Exit Function returns the
    ''' Boolean default False and msg holds the flag description, so no data is deleted.
    ''' maThanhToans is sent as one NVarChar value.
    ''' </summary>
    Public Shared Function XoaDuLieuLienQuanPhdb(ByVal db As IDatabaseAccess, ByVal maKCB As String, ByVal maThanhToans As String, Optional ByRef msg As String = "") As Boolean
        msg = ""
        KiemTraCoTrangThaiDb(db, maKCB, msg)
        If IsNullOrEmpty(msg) = False Then
            Exit Function
        Else
            db.ExecuteProc(ProcNames.spdeldulieuttlqph, msg _
                , "mathanhtoans", SqlDbType.NVarChar, maThanhToans)
            If IsNullOrEmpty(msg) = False Then
                msg = "Lỗi khi xóa dữ liệu thanh toán liên quan phiếu: " & msg
                Exit Function
            End If
        End If
        Return IsNullOrEmpty(msg) = True
    End Function

    Public Shared Function XoaDuLieuLienQuanPh(ByVal maKCB As String, ByVal maThanhToans As String, Optional ByRef msg As String = "") As Boolean
        Return XoaDuLieuLienQuanPhdb(DB, maKCB, maThanhToans, msg)
    End Function

    ''' <summary>
    ''' kiemTraTrangThai lets a caller that has already checked, or holds its own flag, skip the
    ''' busy check. On an early exit the result is False and msg explains why.
    ''' </summary>
    Public Shared Function XoaDuLieuLienQuanCtdb(ByVal db As IDatabaseAccess, ByVal maKCB As String, ByVal maThanhToanCts As String, Optional ByVal kiemTraTrangThai As Boolean = True, Optional ByRef msg As String = "") As Boolean
        msg = ""
        If kiemTraTrangThai Then
            KiemTraCoTrangThaiDb(db, maKCB, msg)
            If IsNullOrEmpty(msg) = False Then Exit Function
        End If
        db.ExecuteProc(ProcNames.spdeldulieuttlqct, msg _
  , "mathanhtoancts", SqlDbType.NVarChar, maThanhToanCts)
        If IsNullOrEmpty(msg) = False Then msg = "Lỗi khi xóa dữ liệu thanh toán liên quan chi tiết: " & msg
        Return IsNullOrEmpty(msg) = True
    End Function

    ''' <summary>
    ''' Always runs the busy-flag check before deleting.
    ''' </summary>
    Public Shared Function XoaDuLieuLienQuanCt(ByVal maKCB As String, ByVal maThanhToanCts As String, Optional ByRef msg As String = "") As Boolean
        Return XoaDuLieuLienQuanCtdb(DB, maKCB, maThanhToanCts, True, msg)
    End Function
#End Region

#Region "Lay ten hh"
    ''' <summary>
    ''' Rows whose mahh is DBNull return just the tenhh text. When mahh is set, ngay must convert
    ''' with CDate, or the call throws.
    ''' </summary>
    Public Shared Function GetTenChiPhi(ByVal rChiPhi As DataRow, Optional ByVal full As Boolean = False, Optional ByVal original As Boolean = False) As String
        ' Original is read only for rows that have one. A newly added row has none, so its Current
        ' version is used.
        Dim rv As DataRowVersion = If(original = True AndAlso rChiPhi.HasVersion(DataRowVersion.Original), DataRowVersion.Original, DataRowVersion.Current)
        Dim tenHH As String = rChiPhi("tenhh", rv).ToString
        ' Details are appended only when mahh is not DBNull, giving "tenhh (MaView: …; Số phiếu:
        ' …; Ngày: dd/MM/yyyy)". The internal pelrimex are added only when full is True and
        ' bTaiKhoanPhanMem_ is set.
        Return tenHH & If(CBool(ModSystem.IsDBNull(rChiPhi("mahh", rv))) = False, " (MaView: " & rChiPhi("maview", rv).ToString & "; Số phiếu: " & rChiPhi("sophieu", rv).ToString & "; Ngày: " & CDate(rChiPhi("ngay", rv)).ToString("dd/MM/yyyy") & ")" & If(HisHelper.bTaiKhoanPhanMem_ AndAlso full = True, " (mathanhtoanct = " & rChiPhi("mathanhtoanct", rv).ToString & "; mahh = " & rChiPhi("mahh", rv).ToString & ")", ""), "")
    End Function
#End Region

#Region "Kiem tra quyen Tc"
    ''' <summary>
    ''' Always uses the shared DB connection. The procedure's scalar result is converted with CBool,
    ''' and any error text is left in msg.
    ''' </summary>
    Public Shared Function KiemTraQuyenTcDaDung(ByVal maQuyenTc As Integer, Optional ByRef msg As String = "") As Boolean
        Return CBool(DB.ExecuteScalarProc("spchkquyetcdadung", msg, "maquyentc", SqlDbType.Int, maQuyenTc))
    End Function
#End Region

End Class

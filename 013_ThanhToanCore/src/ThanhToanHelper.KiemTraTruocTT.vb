' Checks a patient visit before payment or before cancelling payment, validates a payment date,
' and computes or reads the visit's charges. Most operations come as a db variant taking an
' IDatabaseAccess plus a wrapper that passes the shared DB. Failures travel through the ByRef msg
' string: an empty msg means success, and a function returns True or a table only when msg ends
' empty. The check chains run in a fixed order and stop at the first step that sets msg. Some
' steps apply only when HisHelper.sMaCoSoKCB equals particular facility codes.
Imports CommonComponents

Partial Public Class ThanhToanHelper

#Region "TinhTienBN"

    ''' <summary>
    ''' Delegates to TinhTienBNdb using the shared DB. Any error text comes back in msg, and the
    ''' computed table, if any, comes back in tbTienBN.
    ''' </summary>
    Public Shared Function TinhTienBN(ByVal maKCB As String, Optional ByVal options As TinhTienBNOptions = TinhTienBNOptions.TinhLaiCtDaThu, Optional ByRef msg As String = "", Optional ByRef tbTienBN As DataTable = Nothing) As Boolean
        Return TinhTienBNdb(DB, maKCB, options, msg, tbTienBN)
    End Function

#End Region

#Region "LayTienBN"

    ''' <summary>
    ''' Optionally recalculates the visit's charges, then reads them. If recalculation hands back a
    ''' table, that table is returned and the stored-procedure read is skipped. If either step sets
    ''' msg, Nothing is returned.
    ''' </summary>
    Public Shared Function LayTienBNdb(ByVal db As IDatabaseAccess, ByVal maKCB As String, Optional ByVal options As LayTienBNOptions = LayTienBNOptions.MacDinh, Optional ByRef msg As String = "") As DataTable

        Dim tb As DataTable = Nothing
        Try
            ' Recalculation needs both a non-empty maKCB and the TinhLaiTien bit. Otherwise the
            ' function goes straight to the read.
            If Not IsNullOrEmpty(maKCB) AndAlso IsSetBitOf(LayTienBNOptions.TinhLaiTien, options) Then
                Dim trangThai As TrangThaiBN = New TrangThaiBN("", LayTrangThaiBNOptions.DaThanhToan, db)
                ' Only visits not yet settled are recalculated, so settled charges stay as stored. A status that
                ' does not load comes back in msg (the loading constructor would throw it).
                If trangThai.SetMaKCB(maKCB, LayTrangThaiBNOptions.DaThanhToan, msg) AndAlso Not trangThai.DaThanhToan Then
                    ' TinhTienBNdb fills tb by reference. A non-Nothing tb here is what makes the
                    ' read below be skipped.
                    TinhTienBNdb(db, maKCB, TinhTienBNOptions.TinhLaiCtDaThu, msg, tb)
                End If
            End If
            ' The read runs only when no earlier step failed and no table exists yet. The
            ' laytudulieu parameter is True exactly when the LayTuChiPhi bit is set.
            If IsNullOrEmpty(msg) AndAlso tb Is Nothing Then
                tb = db.GetTableByProc(ProcNames.spgettienbenhnhan, msg, _
                                      "makcb", SqlDbType.NVarChar, maKCB, _
                                      "laytudulieu", SqlDbType.Bit, IsSetBitOf(LayTienBNOptions.LayTuChiPhi, options))
            End If

        Catch ex As Exception
            ' Records whether the caller passed the shared DB, then lets the exception reach the
            ' caller.
            Logs.SaveLog("db is ThanhToanHelper.DB: " & (db Is ThanhToanHelper.DB) & vbCrLf & ex.ToString, "ClsThanhToan.err")
            Throw ex
        End Try

        ' A table produced alongside a non-empty msg is discarded, so callers must check msg
        ' rather than only test for Nothing.
        Return If(IsNullOrEmpty(msg), tb, Nothing)

    End Function

    Public Shared Function LayTienBN(ByVal maKCB As String, Optional ByVal options As LayTienBNOptions = LayTienBNOptions.MacDinh, Optional ByRef msg As String = "") As DataTable
        Return LayTienBNdb(DB, maKCB, options, msg)
    End Function

#End Region

#Region "KiemTraTruocTT"

    ''' <summary>
    ''' Runs the pre-payment checks in order: the stored-procedure check, the KiemTraTraDoChua
    ''' check, then facility-specific checks. It returns at the first failure. msg and alert are
    ''' cleared first, so leftover caller text is never read as a failure. Elapsed time for each
    ''' step is printed to the console.
    ''' </summary>
    Public Shared Function KiemTraTruocTTdb(ByVal db As IDatabaseAccess, ByVal maKCB As String, ByVal chkAll As Boolean, ByVal options As KiemTraTruocTTOptions, ByRef msg As String, ByRef alert As String) As Boolean
        msg = ""
        alert = ""
        Dim timer As Stopwatch = New Stopwatch()
        timer.Start()

        ' chkthanhtoan is True only when the KiemTraKhiThanhToan bit is set. The procedure's
        ' verdict comes back as msg and alert columns in the result row.
        Dim tbTmp As DataTable = db.GetTableByProc(ProcNames.spchktruocthanhtoan, msg, _
                                                   "makcb", SqlDbType.NVarChar, maKCB, _
                                                   "chkall", SqlDbType.Bit, chkAll, _
                                                   "msg", SqlDbType.NVarChar, DBNull.Value, _
                                                   "chkthanhtoan", SqlDbType.Bit, (options And KiemTraTruocTTOptions.KiemTraKhiThanhToan) <> 0)

        ' A non-empty msg at this point is a database error, not a business rule, so it gets a
        ' distinct prefix.
        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi kiểm tra trước thanh toán: " & IsNullOrEmpty(msg, "Dữ liệu Nothing.")
            Return False
        End If


        ' Only the first result row is read. alert is handed back to the caller whether or not msg
        ' blocks payment.
        msg = IsDBNull(tbTmp.Rows(0)("msg"), "")
        alert = IsDBNull(tbTmp.Rows(0)("alert"), "")

        If Not IsNullOrEmpty(msg) Then
            Return False
        End If

        timer.Stop()
        Console.WriteLine("Step 1 - " & timer.ElapsedMilliseconds.ToString("N0") & " ms")
        timer.Restart()

        ' Setting the KhongKiemTraTraDo bit skips this check. KiemTraTraDoChua reports its failure
        ' through msg.
        If (options And KiemTraTruocTTOptions.KhongKiemTraTraDo) = 0 Then
            HisHelper.KiemTraTraDoChua(maKCB, msg)
            If Not IsNullOrEmpty(msg) Then
                Return False
            End If
        End If


        timer.Stop()
        Console.WriteLine("Step 2 - " & timer.ElapsedMilliseconds.ToString("N0") & " ms")
        timer.Restart()

        'Làm tạm kiểm tra kí số.
        Dim ccs As New HashSet(Of String)(New String() {"19666", "40607"})
        ' Applies only to the listed facility codes. Payment is blocked unless the patient is
        ' registered for discharge or HisHelper.DaKyTheoBenhNhan reports the signatures as
        ' complete.
        If ccs.Contains(HisHelper.sMaCoSoKCB) Then
            Dim trangThai As TrangThaiBN = New TrangThaiBN(maKCB, LayTrangThaiBNOptions.CsThanhToan, db)
            ' Only the check itself sits inside the Try. An exception from the TrangThaiBN
            ' constructor above reaches the caller instead of becoming msg.
            Try
                'check đủ chữ kí chưa
                If Not trangThai.DangKyRaVien AndAlso Not HisHelper.DaKyTheoBenhNhan(maKCB) Then
                    'chưa đảm bảo đủ chữ kí
                    msg = "Bệnh nhân chưa kí số đủ theo yêu cầu."
                    Return False
                End If
            Catch ex As Exception
                msg = "Lỗi khi kiểm tra kí số: " & ex.ToString()
                Return False
            End Try
        End If

        timer.Stop()
        Console.WriteLine("Step 3 - " & timer.ElapsedMilliseconds.ToString("N0") & " ms")
        timer.Restart()

        ' For this facility code the extra check runs only when paying, that is, when
        ' KiemTraKhiThanhToan is set. KiemSoatTienPhongYC returns False and fills msg on failure.
        If HisHelper.sMaCoSoKCB = "25329" Then
            If IsSetBitOf(KiemTraTruocTTOptions.KiemTraKhiThanhToan, options) Then
                'kiểm tra giường yêu cầu và thu thêm
                Try
                    If Not HisHelper.KiemSoatTienPhongYC(maKCB, msg) Then Return False
                Catch ex As Exception
                    msg = "Lỗi khi kiểm tra giường yêu cầu: " & ex.ToString()
                    Return False
                End Try
            End If
        End If

        timer.Stop()
        Console.WriteLine("Step 4 - " & timer.ElapsedMilliseconds.ToString("N0") & " ms")
        timer.Restart()

        If HisHelper.sMaCoSoKCB = "10062" Then
            '///////////////////////////////Kiem tra ki vân tay trên bảng kê
            Dim tbKyso As DataTable = db.GetTableByProc(ProcNames.spipgetthongtinkyso, msg, _
                                            "makcb", SqlDbType.NVarChar, maKCB)
            ' A read error is reported with its own prefix so it is not confused with a missing
            ' fingerprint.
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi kiểm tra kí vân tay: " & msg
                Return False
            End If

            ' Fails only when a row exists and its vantaybn is DBNull. If no row comes back, this
            ' check passes.
            If tbKyso.Rows.Count > 0 AndAlso IsDBNull(tbKyso.Rows(0)("vantaybn")) Then
                msg = "Bệnh nhân chưa kí vân tay trên bảng kê."
                Return False
            End If
        End If

        timer.Stop()
        Console.WriteLine("Step 5 - " & timer.ElapsedMilliseconds.ToString("N0") & " ms")
        timer.Restart()

        Return IsNullOrEmpty(msg)

    End Function

    ''' <summary>
    ''' Overload for callers that do not need alert; the alert text is discarded.
    ''' </summary>
    Public Shared Function KiemTraTruocTTdb(ByVal db As IDatabaseAccess, ByVal maKCB As String, Optional ByVal chkAll As Boolean = True, Optional ByVal options As KiemTraTruocTTOptions = KiemTraTruocTTOptions.MacDinh, Optional ByRef msg As String = "") As Boolean

        Dim dummy As String = ""
        Return KiemTraTruocTTdb(db, maKCB, chkAll, options, msg, dummy)

    End Function

    Public Shared Function KiemTraTruocTT(ByVal maKCB As String, ByVal chkAll As Boolean, ByVal options As KiemTraTruocTTOptions, ByRef msg As String, ByRef alert As String) As Boolean
        Return KiemTraTruocTTdb(DB, maKCB, chkAll, options, msg, alert)
    End Function

    ''' <summary>
    ''' Uses the shared DB and discards alert.
    ''' </summary>
    Public Shared Function KiemTraTruocTT(ByVal maKCB As String, Optional ByVal chkAll As Boolean = True, Optional ByVal options As KiemTraTruocTTOptions = KiemTraTruocTTOptions.MacDinh, Optional ByRef msg As String = "") As Boolean
        Dim dummy As String = ""
        Return KiemTraTruocTTdb(DB, maKCB, chkAll, options, msg, dummy)
    End Function

#End Region

#Region "KiemTraTruocHuyTT"

    ''' <summary>
    ''' Each kt flag is the inverse of its Khong option bit, so the default options enable every
    ''' check. ktkyso depends on HisHelper.khongKtKySoKhiHuyTt. A value of 2 enables the check only
    ''' when the current user is an administrator. A value of 0 disables it. Any other value, such
    ''' as 1, gives Not False and so enables it.
    ''' </summary>
    Public Shared Function KiemTraTruocHuyTTdb(ByVal db As IDatabaseAccess, ByVal maKCB As String, Optional ByVal chkAll As Boolean = True, Optional ByVal options As KiemTraTruocHuyTTOptions = KiemTraTruocHuyTTOptions.MacDinh, Optional ByRef msg As String = "") As Boolean
        msg = ""

        Dim tbTmp As DataTable = db.GetTableByProc(ProcNames.spchktruochuythanhtoan, msg, _
                                                   "makcb", SqlDbType.NVarChar, maKCB, _
                                                   "chkall", SqlDbType.Bit, chkAll, _
                                                   "ktkhoatt", SqlDbType.Bit, Not IsSetBitOf(KiemTraTruocHuyTTOptions.KhongKtKhoaThanhToan, options), _
                                                   "ktdonthuoc", SqlDbType.Bit, Not IsSetBitOf(KiemTraTruocHuyTTOptions.KhongKtDonThuoc, options), _
                                                   "ktthuchi", SqlDbType.Bit, Not IsSetBitOf(KiemTraTruocHuyTTOptions.KhongKtThuChi, options), _
                                                   "ktxml", SqlDbType.Bit, Not IsSetBitOf(KiemTraTruocHuyTTOptions.KhongKtXML, options), _
                                                   "ktkyso", SqlDbType.Bit, If(HisHelper.khongKtKySoKhiHuyTt = 2, HisHelper.IsAdmin(), Not (HisHelper.khongKtKySoKhiHuyTt = 0)), _
                                                   "msg", SqlDbType.NVarChar, DBNull.Value)


        ' Here msg is a database error from the call, not the procedure's verdict.
        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi kiểm tra trước hủy thanh toán: " & IsNullOrEmpty(msg, "Dữ liệu Nothing.")
            Return False
        End If

        msg = IsDBNull(tbTmp.Rows(0)("msg"), "")

        ' The same-day rule for this facility code runs only when the procedure found no problem,
        ' so an earlier message is never overwritten.
        If HisHelper.sMaCoSoKCB = "64287" AndAlso IsNullOrEmpty(msg) Then
            If Not KiemTraHuyTTKhacNgayDb(db, maKCB, msg) Then
                Return False
            End If
        End If

        Return IsNullOrEmpty(msg)

    End Function

    ''' <summary>
    ''' Checks that the visit has a discharge payment record whose datt is True. The first
    ''' thanhtoanrv row for makcb is loaded, with single quotes in makcb doubled for the filter
    ''' string. If the payment falls on a different calendar day from today, the user also needs the
    ''' CpHuyThanhToanKhacNgay permission. For example, a payment at 23:00 yesterday cancelled at
    ''' 08:00 today gives different BeginOfDay values, so the permission is required.
    ''' </summary>
    Protected Shared Function KiemTraHuyTTKhacNgayDb(ByVal db As IDatabaseAccess, ByVal makcb As String, ByRef msg As String) As Boolean
        Dim tbRV As DataTable = db.GetTableByName(TbNames.thanhtoanrv, "makcb = '" & Replace(makcb, "'", "''") & "'", msg)

        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi nạp dữ liệu [" & TbNames.thanhtoanrv & "]: " & msg
        ElseIf tbRV.Rows.Count = 0 OrElse Not CBool(IsDBNull(tbRV.Rows(0)("datt"), False)) Then
            msg = "Bệnh nhân chưa thanh toán ra viện hoặc đã hủy thanh toán ra viện trước đó."
        ElseIf BeginOfDay(CDate(tbRV.Rows(0)("ngaytt")), False) <> BeginOfDay(Now, False) AndAlso Not HisHelper.CheckQuyen(LoaiQuyen.QuyenNghiepVuThanhToan, Quyens.CpHuyThanhToanKhacNgay, ChucNang.ChoPhep, "", False, "", "", True) Then
            msg = "Bạn không có quyền hủy thanh toán ra viện cho bệnh nhân thanh toán khác ngày hiện tại."
        End If

        Return IsNullOrEmpty(msg)

    End Function

    Public Shared Function KiemTraTruocHuyTT(ByVal maKCB As String, Optional ByVal chkAll As Boolean = True, Optional ByVal options As KiemTraTruocHuyTTOptions = KiemTraTruocHuyTTOptions.MacDinh, Optional ByRef msg As String = "") As Boolean
        Return KiemTraTruocHuyTTdb(DB, maKCB, chkAll, options, msg)
    End Function

#End Region

#Region "KiemTraNgayTT"
    ''' <summary>
    ''' The stored procedure signals an invalid date by returning error text in msg. chkAll and
    ''' options are accepted but are not passed to the procedure.
    ''' </summary>
    Public Shared Function KiemTraNgayTTdb(ByVal db As IDatabaseAccess, ByVal maKCB As String, ByVal ngay As Date, Optional ByVal chkAll As Boolean = True, Optional ByVal options As KiemTraNgayTTOptions = KiemTraNgayTTOptions.MacDinh, Optional ByRef msg As String = "") As Boolean
        msg = ""
        db.ExecuteProc(ProcNames.spchkngaytt, msg, _
            "makcb", SqlDbType.NVarChar, maKCB, _
            "ngay", SqlDbType.DateTime, ngay)

        If Not IsNullOrEmpty(msg) Then
            ' Strips the procedure-name prefix from the error, then prepends the rejected date in
            ' dd/MM/yyyy HH:mm form.
            msg = msg.Replace(ProcNames.spchkngaytt & ":" & vbCrLf, "")
            msg = "- Ngày thanh toán (" & ngay.ToString("dd/MM/yyyy HH:mm") & ") không hợp lệ:" & vbCrLf & msg
        Else

        End If

        Return IsNullOrEmpty(msg)
    End Function

    ''' <summary>
    ''' Always passes chkAll as True to the db variant.
    ''' </summary>
    Public Shared Function KiemTraNgayTT(ByVal maKCB As String, ByVal ngay As Date, Optional ByVal options As KiemTraNgayTTOptions = KiemTraNgayTTOptions.MacDinh, Optional ByRef msg As String = "") As Boolean
        Return KiemTraNgayTTdb(DB, maKCB, ngay, True, options, msg)
    End Function
#End Region

End Class

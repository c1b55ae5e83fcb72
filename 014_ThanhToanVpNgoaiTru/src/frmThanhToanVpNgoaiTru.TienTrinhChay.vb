' Runs one chosen batch action over a list of patient rows on a BackgroundWorker and writes each
' row's status and error flag back into that DataRow. ChayDsBenhNhan is the DoWork handler: for
' each row it reloads the patient's state, performs the action picked by ThaoTac (payment,
' approving or deleting pending CLS services, or deleting the patient), writes an audit entry and
' counts successes and failures. HienThiTienDo, also a DoWork handler, polls the shared counters
' once a second to refresh the progress labels, and ChayHoanThanh writes the final summary when
' the work completes. All three read the public fields DsBn, CurrentIdx, SoThanhCong, SoLoi and
' TgBatDau, which must be set before the workers start. KhungGio tests whether a time falls inside
' a row's tugio–dengio range.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Threading
Imports LrHelperCore
Imports LrHelperCore.LrHelpersThanhToan.ClsThanhToanBase
Imports LrSystemCore
Imports LrSystemCore.ModGiapSys
Imports LrSystemCore.ModSystem

Partial Public Class frmThanhToanVpNgoaiTru
    Inherits System.Windows.Forms.Form

#Region "Chạy danh sách bệnh nhân"

    Partial Friend Class TienTrinhChay
        ''' <summary>
        ''' Picks which branch of the per-row loop runs; TenThaoTac only feeds the status and audit
        ''' text.
        ''' </summary>
        Public ThaoTac As frmThanhToanVpNgoaiTru.Actions
        Public TenThaoTac As String
        ''' <summary>
        ''' Both counters change only at FinalAction, once per row, and are read from other threads
        ''' by the progress and completion handlers.
        ''' </summary>
        Public SoLoi As Integer
        Public SoThanhCong As Integer
        Public ApDungTuyChonKham As Boolean
        Public Culture As CultureInfo
        ''' <summary>
        ''' This is the For loop variable itself, so other handlers see the row in progress; after a
        ''' full run it ends at DsBn.Count, and after a cancel it stays at the cancelled row.
        ''' </summary>
        Public CurrentIdx As Integer
        ''' <summary>
        ''' Holds the current row's error, checked after each call that receives it and cleared at
        ''' the end of every row so one row's error never carries into the next.
        ''' </summary>
        Public StrErr As String
        Public DrBn As DataRow
        Public DsBn As DataRow()
        ''' <summary>
        ''' Start time: it is the default payment and discharge date and the base for all
        ''' elapsed-time figures.
        ''' </summary>
        Public TgBatDau As Date
        ''' <summary>
        ''' When True, the completion handler leaves the cursor as it is.
        ''' </summary>
        Public GiuConTro As Boolean
        Public Frm As frmThanhToanVpNgoaiTru

        Public Sub ChayDsBenhNhan(obj As Object, ee As DoWorkEventArgs)
            ' Setting the culture here makes CDate and number formatting on this worker thread
            ' match the form's culture.
            Thread.CurrentThread.CurrentCulture = Culture
            Thread.CurrentThread.CurrentUICulture = Culture

            Dim db As ConnectData = duLieuLamViec_.Clone()
            ' One connection and one TrangThaiBN are reused for every row; SetMaKCB reloads the
            ' state for each patient code.
            Dim trangThaiBn As New TrangThaiBN("", LayTrangThaiBNOptions.All, Nothing) With {.DB = db}

            For CurrentIdx = 0 To DsBn.Count - 1
                DrBn = DsBn(CurrentIdx)
                ' Progress is reported twice per row: 0 before the work and 1 after the row's
                ' result is written.
                Frm._bgDoWork.ReportProgress(0)

                DrBn("trangthai") = "Đang chạy " & TenThaoTac & "..."

                trangThaiBn.SetMaKCB(DrBn("makcb"), LayTrangThaiBNOptions.NoSetSoBA, StrErr)

                ' A row whose state fails to load, or whose patient is already paid, skips the
                ' action but still reaches FinalAction and counts as a failure.
                If Not IsNullOrEmpty(StrErr) Then
                    DrBn("loi") = True
                ElseIf trangThaiBn.DaThanhToan Then
                    DrBn("loi") = True
                    StrErr = "Bệnh nhân đã thanh toán ra viện."
                Else
                    Try
                        If ThaoTac = Actions.ThanhToanVpNgoaiTru Then
                            Dim dtKetQua As DataTable = Nothing

                            ' The discharge date comes from the selected radio button. Example:
                            ' registration at 08:15 with 16:30 entered gives that registration day
                            ' at 16:30:00.
                            Dim ngayRv As Date = Nothing
                            If Frm.rbbNgayRvHienTai.Checked Then
                                ngayRv = TgBatDau
                            ElseIf Frm.rbbNgayRvNgayDk.Checked Then
                                ngayRv = CDate(DrBn("ngaydk"))
                                ngayRv = New Date(ngayRv.Year, ngayRv.Month, ngayRv.Day, Frm.uctNgayDkGioRv.Value.Hour, Frm.uctNgayDkGioRv.Value.Minute, 0)
                            ElseIf Frm.rbbNgayRvNgayBnMax.Checked Then
                                If Not ModGiapSys.IsDBNull(DrBn("ngaybnmax")) Then
                                    ngayRv = CDate(DrBn("ngaybnmax"))
                                Else
                                    ' This error skips the payment below, although the payment
                                    ' date is still computed.
                                    StrErr = "Bệnh nhân chưa có chi phí phát sinh."
                                End If
                            ElseIf Frm.rbbNgayRvNhap.Checked Then
                                ngayRv = Frm.uctNgayKtKham.Value
                            End If

                            ' With the override on and "by discharge" selected, the row's ngayrv
                            ' is used, falling back to ngayRv when it is null; with the override
                            ' off, the batch start time is used.
                            Dim ngayTt As Date = Nothing
                            If Frm.chkSuaNgayTt.Checked AndAlso Frm.rbbNgayTtTheoNgayRv.Checked Then
                                ngayTt = CDate(ModGiapSys.IsDBNull(DrBn("ngayrv"), ngayRv))
                            ElseIf Not Frm.chkSuaNgayTt.Checked Then
                                ngayTt = TgBatDau
                            ElseIf Frm.rbbNgayTtNhap.Checked Then
                                ngayTt = Frm.uctNgayTt.Value
                            End If

                            If IsNullOrEmpty(StrErr) Then
                                ' Flags are combined with Or; the examination options are added
                                ' only when ApDungTuyChonKham is set.
                                Dim tuyChon As ThanhToanOptions = ThanhToanOptions.ThanhToanNgoaiTru
                                If ApDungTuyChonKham Then
                                    If Frm.chkTdKetThucKB.Checked Then tuyChon = tuyChon Or ThanhToanOptions.KetThucKhamBenh
                                    If Not Frm.chkBatBuocKham.Checked Then tuyChon = tuyChon Or ThanhToanOptions.KhongBatBuocKham
                                End If

                                ThanhToanBNdb(db, DrBn("makcb"), ngayTt, ngayRv, tuyChon, StrErr, dtKetQua)

                                ' Both {makcb} placeholders become the code wrapped in braces; for
                                ' example, code A1 gives "{A1} Chạy … cho bệnh nhân {A1} …".
                                Dim strThongBaoLuuVet As String = "{makcb} Chạy " & TenThaoTac & " cho bệnh nhân {makcb} " & If(IsNullOrEmpty(StrErr), "thành công ({tienbn}).", "thất bại. Lỗi: " & StrErr)
                                strThongBaoLuuVet = strThongBaoLuuVet.Replace("{makcb}", "{" & DrBn("makcb") & "}")
                                If IsNullOrEmpty(StrErr) Then
                                    ' The totals are read from the first row of dtKetQua and only
                                    ' on success.
                                    strThongBaoLuuVet = strThongBaoLuuVet.Replace("{tienbn}", <s>Tổng chi phí: <%= dtKetQua.Rows(0)("tongchiphi") %>; Tổng tiền trừ: <%= dtKetQua.Rows(0)("tongtientru") %>; Tổng tiền BN: <%= dtKetQua.Rows(0)("tongtienbntt") %>; Tổng tiền BH: <%= dtKetQua.Rows(0)("tongtienbhtt") %>; Tổng tiền BN100%: <%= dtKetQua.Rows(0)("tongtienbn100") %>; Tổng tiền BH100%: <%= dtKetQua.Rows(0)("tongtienbh100") %>; Tổng tiền chênh: <%= dtKetQua.Rows(0)("tongtienchenh") %>; Tổng điều chỉnh: <%= dtKetQua.Rows(0)("tongdieuchinh") %></s>.Value)
                                End If

                                ' Lưu vết
                                LuuVetNguoiDungDb(db, DuLieuLV.KhamChuaBenh, "", BtnThanhToan.GetKeyLuuVet(DrBn("makcb")), , strThongBaoLuuVet)
                            End If

                        ElseIf ThaoTac = Actions.DuyetCLSChuaLam Then
                            ' Costs are recalculated before the pending services are listed, so
                            ' the list reflects current charges.
                            If Not trangThaiBn.DaThanhToan Then ' Nếu đã ra viện rồi thì thôi
                                TinhTienBNdb(db, DrBn("makcb"), , StrErr)
                                If Not IsNullOrEmpty(StrErr) Then
                                    StrErr = "Lỗi khi tính tiền cho bệnh nhân: " & StrErr

                                    GoTo FinalAction
                                End If
                            End If

                            ' Fetches the patient's pending CLS services; an empty result is
                            ' treated below as a failure.
                            Dim dtDvCH As DataTable = db.StoredToDatatable(ProcNames.spgetclschualam, StrErr, "makcb", SqlDbType.NVarChar, DrBn("makcb"))
                            If Not IsNullOrEmpty(StrErr) Then
                                StrErr = "Lỗi khi lấy danh sách dịch vụ chưa làm: " & StrErr

                                GoTo FinalAction
                            End If

                            If dtDvCH.Rows.Count > 0 Then
                                ' The date stays Nothing unless the date override is checked:
                                ' then it is the registration date or the date entered. Nothing
                                ' (also an empty entered date) falls back to db.Now below.
                                Dim ngayDuyet As Date = If(Not Frm.chkSuaNgayDuyetCLS.Checked, Nothing, If(Frm.rbbDuyetTheoNgayDk.Checked, DrBn("ngaydk"), Frm.uctNgayDuyetCLS.Value))
                                ' The approver is the logged-in user unless the override is
                                ' checked, in which case it is the selected employee.
                                Dim nvDuyet As Integer = If(Not Frm.chkSuaNvDuyetCLS.Checked, iNguoiDungID_, Frm.txtNhanVien.SelectedValue)

                                ' For "by registration date", only the day is kept and the time is
                                ' replaced by the entered hour and minute.
                                If Frm.chkSuaNgayDuyetCLS.Checked AndAlso Frm.rbbDuyetTheoNgayDk.Checked _
                                    Then ngayDuyet = New Date(ngayDuyet.Year, ngayDuyet.Month, ngayDuyet.Day, Frm.uctGioDuyetCLS.Value.Hour, Frm.uctGioDuyetCLS.Value.Minute, 0)

                                If ngayDuyet = Nothing Then ngayDuyet = db.Now

                                ' DuyetLamTatCa returns its error as a string; the same employee
                                ' is passed for both staff arguments.
                                StrErr = DuyetLamTatCa(DrBn("makcb"), nvDuyet, nvDuyet, ngayDuyet, True)

                                Dim strThongBaoLuuVet As String = "{makcb} Chạy " & TenThaoTac & " cho bệnh nhân {makcb} " & If(IsNullOrEmpty(StrErr), ", các dịch vụ:" & vbCrLf & "{dichvucls}" & vbCrLf & "thành công.", "thất bại. Lỗi: " & StrErr)
                                strThongBaoLuuVet = strThongBaoLuuVet.Replace("{makcb}", "{" & DrBn("makcb") & "}")
                                ' The audit text lists the mathanhtoancts codes of all approved
                                ' services, joined with ", ".
                                If IsNullOrEmpty(StrErr) Then _
                                    strThongBaoLuuVet = strThongBaoLuuVet.Replace("{dichvucls}", StrJoin(dtDvCH.AsEnumerable.Select(Function(r) r("mathanhtoancts")).ToArray, ", ", "", ""))

                                ' Lưu vết
                                LuuVetNguoiDungDb(db, DuLieuLV.KhamChuaBenh, "", BtnThanhToan.GetKeyLuuVet(DrBn("makcb")), , strThongBaoLuuVet)
                            End If

                            If IsNullOrEmpty(StrErr) AndAlso dtDvCH.Rows.Count = 0 Then
                                StrErr = "Không có dịch vụ CLS nào chưa làm để duyệt làm."
                            End If

                            If Not IsNullOrEmpty(StrErr) Then _
                                GoTo FinalAction

                        ElseIf ThaoTac = Actions.XoaCLSChuaLam Then
                            If Not trangThaiBn.DaThanhToan Then ' Nếu đã ra viện rồi thì thôi
                                TinhTienBNdb(db, DrBn("makcb"), , StrErr)
                                If Not IsNullOrEmpty(StrErr) Then
                                    StrErr = "Lỗi khi tính tiền cho bệnh nhân: " & StrErr

                                    GoTo FinalAction
                                End If
                            End If

                            Dim dtDvCH As DataTable = db.StoredToDatatable(ProcNames.spgetclschualam, StrErr, "makcb", SqlDbType.NVarChar, DrBn("makcb"))
                            If Not IsNullOrEmpty(StrErr) Then
                                StrErr = "Lỗi khi lấy danh sách dịch vụ chưa làm: " & StrErr

                                GoTo FinalAction
                            End If

                            If dtDvCH.Rows.Count > 0 Then
                                ' All pending services are deleted in one call that takes their
                                ' codes joined into one ", "-separated string.
                                db.StoredExec(ProcNames.spxoachiphibn, StrErr, "mathanhtoancts", SqlDbType.NVarChar, StrJoin(dtDvCH.AsEnumerable.Select(Function(r) r("mathanhtoancts")).ToArray, ", ", "", ""))

                                Dim strThongBaoLuuVet As String = "{makcb} Chạy " & TenThaoTac & " cho bệnh nhân {makcb} " & If(IsNullOrEmpty(StrErr), ", các dịch vụ:" & vbCrLf & "{dichvucls}" & vbCrLf & "thành công.", "thất bại. Lỗi: " & StrErr)
                                strThongBaoLuuVet = strThongBaoLuuVet.Replace("{makcb}", "{" & DrBn("makcb") & "}")
                                If IsNullOrEmpty(StrErr) Then _
                                    strThongBaoLuuVet = strThongBaoLuuVet.Replace("{dichvucls}", StrJoin(dtDvCH.AsEnumerable.Select(Function(r) r("mathanhtoancts")).ToArray, ", ", "", ""))

                                ' Lưu vết
                                LuuVetNguoiDungDb(db, DuLieuLV.KhamChuaBenh, "", BtnThanhToan.GetKeyLuuVet(DrBn("makcb")), , strThongBaoLuuVet)
                            End If

                            If IsNullOrEmpty(StrErr) AndAlso dtDvCH.Rows.Count = 0 Then
                                StrErr = "Không có dịch vụ CLS nào chưa làm để xóa."
                            End If

                            If Not IsNullOrEmpty(StrErr) Then _
                                GoTo FinalAction

                        ElseIf ThaoTac = Actions.XoaBenhNhan Then
                            ' Deletes the patient through spdelbenhnhantreo with chivpngoaitru set
                            ' to True.
                            db.StoredExec(ProcNames.spdelbenhnhantreo, StrErr, "makcb", SqlDbType.NVarChar, DrBn("makcb"), "chivpngoaitru", SqlDbType.Bit, True)

                            Dim strThongBaoLuuVet As String = "{makcb} Chạy " & TenThaoTac & " cho bệnh nhân {makcb} " & If(IsNullOrEmpty(StrErr), "thành công.", "thất bại. Lỗi: " & StrErr)
                            strThongBaoLuuVet = strThongBaoLuuVet.Replace("{makcb}", "{" & DrBn("makcb") & "}")

                            ' Lưu vết
                            LuuVetNguoiDungDb(db, DuLieuLV.KhamChuaBenh, "", BtnThanhToan.GetKeyLuuVet(DrBn("makcb")), , strThongBaoLuuVet)
                        End If

                    Catch ex As Exception
                        ' An exception is logged to a file and recorded as this row's error; the
                        ' loop then moves on to the next row.
                        SaveLog("Lỗi khi chạy thanh toán viện phí ngoại trú cho bệnh nhân " & DrBn("makcb") & ": " & ex.ToString, "ThanhToanVpNgoaiTru.err", "", True)
                        StrErr = ex.ToString
                    End Try
                End If

' Every row ends here, either by falling through or by GoTo, so the counters and status are
' updated exactly once per row.
FinalAction:
                If IsNullOrEmpty(StrErr) Then
                    DrBn("loi") = False

                    SoThanhCong += 1
                Else
                    DrBn("loi") = True

                    SoLoi += 1
                End If

                ' Because loi was just set True for a failure, every failure message gets the
                ' "Lỗi: " prefix.
                DrBn("trangthai") = IsNullOrEmpty(StrErr, "Chạy " & TenThaoTac & " thành công", If(CBool(ModGiapSys.IsDBNull(DrBn("loi"), False)), "Lỗi: ", "") & StrErr)

                StrErr = ""
                Frm._bgDoWork.ReportProgress(1)

                ' Cancellation is checked only between rows; on cancel every row in DsBn is
                ' deleted, processed ones included, and the worker returns.
                If CType(obj, BackgroundWorker).CancellationPending Then
                    DsBn.ToList.ForEach(Sub(r) r.Delete())
                    Return
                End If
            Next
        End Sub

        ''' <summary>
        ''' Completion handler; it does nothing if the form is already disposed.
        ''' </summary>
        Public Sub ChayHoanThanh(obj As Object, ee As RunWorkerCompletedEventArgs)
            If Frm.IsDisposed Then
            Else
                Frm._flgExecuting = False

                Dim thoiGian As TimeSpan = Date.Now - TgBatDau
                Dim tongMs As Integer = CInt(thoiGian.TotalMilliseconds)

                ' Math.Min caps the done count, because CurrentIdx ends at DsBn.Count. Example: 50
                ' rows in 12000 ms show "50/50" and 240 ms/bn. With an empty list, Math.Max keeps
                ' the divisor at 1.
                Frm.lblHoanThanh.Text = Math.Min(CurrentIdx + 1, DsBn.Count) & "/" & DsBn.Count & " - " & SoThanhCong & "/" & SoLoi & " - " & Round(CDec(tongMs / Math.Max(Math.Min(CurrentIdx + 1, DsBn.Count), 1)), 1) & "ms/bn"
                ' The tooltip shows the uncapped CurrentIdx as the done count.
                Frm.ToolTip.SetToolTip(Frm.lblHoanThanh, "Đã xong: " & CurrentIdx & "/Tổng số: " & DsBn.Count & " - Thành công: " & SoThanhCong & "/Thất bại: " & SoLoi & " - Tốc độ trung bình: " & Round(CDec(tongMs / Math.Max(Math.Min(CurrentIdx + 1, DsBn.Count), 1)), 1) & "ms/bn")

                ' Setting Enabled also ends HienThiTienDo's polling loop, which exits on this
                ' flag.
                Frm.SetAccessFlag(AccessFlags.Enabled)
                If Not GiuConTro Then SetCursor(Nothing)

                ModMsgBox.MsgBox("Chạy " & TenThaoTac & " thành công: " & SoThanhCong & " thất bại: " & SoLoi & "!!!", "", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing, 0)
            End If
        End Sub

        ''' <summary>
        ''' Cross-thread checks are switched off while this loop runs; the labels are written on the UI thread. The
        ''' previous setting is restored when the loop ends.
        ''' </summary>
        Public Sub HienThiTienDo(obj As Object, ee As DoWorkEventArgs)
            Dim checkCrossThread As Boolean = Control.CheckForIllegalCrossThreadCalls
            Control.CheckForIllegalCrossThreadCalls = False

            Thread.CurrentThread.CurrentCulture = Culture
            Thread.CurrentThread.CurrentUICulture = Culture

            ' Polling continues while the worker is busy and stops as soon as the form's access
            ' flag returns to Enabled.
            Do While Frm._bgDoWork IsNot Nothing AndAlso Frm._bgDoWork.IsBusy
                If Frm.AccessFlag = AccessFlags.Enabled Then Exit Do

                Dim thoiGian As TimeSpan = Date.Now - TgBatDau
                Dim tongMs As Integer = CInt(thoiGian.TotalMilliseconds)

                Frm.Invoke(New MethodInvoker(Sub()
                    ' The divisor CurrentIdx + 1 is at least 1 while running. Example: 6000 ms at
                    ' CurrentIdx 2 gives 2000 ms/bn.
                    Frm.lblHoanThanh.Text = (CurrentIdx + 1) & "/" & DsBn.Count & " - " & SoThanhCong & "/" & SoLoi & " - " & Round(CDec(tongMs / (CurrentIdx + 1)), 1) & "ms/bn"
                    Frm.ToolTip.SetToolTip(Frm.lblHoanThanh, "Đã xong: " & CurrentIdx & "/Tổng số: " & DsBn.Count & " - Thành công: " & SoThanhCong & "/Thất bại: " & SoLoi & " - Tốc độ trung bình: " & Round(CDec(tongMs / (CurrentIdx + 1)), 1) & "ms/bn")

                    ' Formats elapsed time as hh:mm:ss with integer division; 3725000 ms gives
                    ' 01:02:05.
                    Frm.lblDaQua.Text = String.Format("→ {0} ←", (tongMs \ 3600000).ToString.PadLeft(2, "0"c) & ":" & ((tongMs Mod 3600000) \ 60000).ToString.PadLeft(2, "0"c) & ":" & ((tongMs Mod 60000) \ 1000).ToString.PadLeft(2, "0"c))
                    ' Estimated finish is now plus the average time per row times the rows left.
                    ' Example: 2000 ms average, 10 rows and CurrentIdx 2 leave 7 rows, which adds
                    ' 14000 ms.
                    Frm.lblDuKien.Text = "Dự kiến: " & Date.Now.AddMilliseconds(tongMs / (CurrentIdx + 1) * (DsBn.Count - CurrentIdx - 1)).ToString("HH:mm:ss")

                    Application.DoEvents()
                End Sub))
                ' The labels refresh about once a second.
                Thread.Sleep(1000)
            Loop

            Control.CheckForIllegalCrossThreadCalls = checkCrossThread
        End Sub
    End Class

#End Region

#Region "Khung giờ"

    ''' <summary>
    ''' Holds one time of day to test against time-range rows.
    ''' </summary>
    Friend Class KhungGio
        Public Gio As TimeSpan

        Public Function TrongKhungGio(r As DataRow) As Boolean
            ' Both ends are inclusive: Gio 08:00 is inside a range from 07:00 to 08:00.
            Return Gio >= CType(r("tugio"), TimeSpan) AndAlso Gio <= CType(r("dengio"), TimeSpan)
        End Function
    End Class

#End Region

End Class

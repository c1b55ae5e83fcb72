' Runs one bulk outpatient billing action over a list of patient rows on a BackgroundWorker and
' reports progress to the form. `BgDoWork` holds the state that its three handlers share.
' `_bgDoWork` runs on the worker thread and processes each row in turn: it writes status and error
' flags back into the row, updates the counters and the `ChiSo` index, and writes an audit record.
' `_bgProgressChanged` polls those same fields about once a second to refresh the elapsed, average
' and estimated-finish labels. `_bgRunWorkerCompleted` writes the final figures and sets
' `AccessFlags.Flag1`, which is the signal that ends the polling loop.
Imports System.ComponentModel
Imports System.Threading
Imports LrSystemCore

Imports LrControlCore
Imports LrHelperCore

Partial Public Class frmThanhToanVpNoiTru
    Inherits System.Windows.Forms.Form

#Region "Khai báo hằng - biến"
#Region "Kiểu"
    ''' <summary>
    ''' Kiểu dữ liệu
    ''' </summary>
    ''' <remarks></remarks>
    Protected Friend Enum Datas
        DanhMuc = 1
        DanhSachBenhNhan = 2
        TatCa = 0
    End Enum

    ''' <summary>
    ''' Lựa chọn sửa ngày trả viện theo tiêu chuẩn ngày kết thúc điều trị của KBS
    ''' </summary>
    ''' <remarks></remarks>
    Protected Friend Enum SuaNgayRvTdKetThucKbs
        ''' <summary>
        ''' Only the first member has an explicit value, so the following members take 2, 3 and 4 in
        ''' order.
        ''' </summary>
        NgayHienTai = 1
        NgayDangKy
        NgayBnMax
        TheoNgayNhapVao
    End Enum

    ''' <summary>
    ''' Lựa chọn tính ngày khi thanh toán viện phí ngoại trú
    ''' </summary>
    ''' <remarks></remarks>
    Protected Friend Enum SuaNgayTtThanhToanRvs
        ''' <summary>
        ''' Starts at 1, so `LayTheoNgayKetThucKb` is 2 and `LayTheoNgayNhap` is 3.
        ''' </summary>
        NgayHienTai = 1
        LayTheoNgayKetThucKb
        LayTheoNgayNhap
    End Enum

    ''' <summary>
    ''' Lựa chọn chạy
    ''' </summary>
    ''' <remarks></remarks>
    Protected Friend Enum Actions
        ''' <summary>
        ''' The values are distinct powers of two, but the worker compares `HanhDong` by equality,
        ''' so each run performs exactly one of these actions. The `DisplayedText` attribute gives
        ''' the user-facing name of each action.
        ''' </summary>
        <DisplayedText("thanh toán viện phí nội trú")> ThanhToanVpNoiTru = 1
        <DisplayedText("duyệt làm CLS")> DuyetCLSChuaLam = 2
        <DisplayedText("xóa CLS chưa làm")> XoaCLSChuaLam = 4
        <DisplayedText("xóa bệnh nhân viện phí ngoại trú chưa thu chi, chưa làm CLS")> XoaBenhNhan = 8
    End Enum

#End Region

#End Region


#Region "Class"
    ''' <summary>
    ''' Chạy tác vụ
    ''' </summary>
    ''' <remarks></remarks>
    Partial Friend Class BgDoWork
        ''' <summary>
        ''' Dữ liệu
        ''' </summary>
        ''' <remarks></remarks>
        Public frm As frmThanhToanVpNoiTru

        ''' <summary>
        ''' Cách tiến hành: RunWorkerAsync
        ''' </summary>
        ''' <remarks></remarks>
        Public HanhDong As Actions

        ''' <summary>
        ''' Tên tác vụ
        ''' </summary>
        ''' <remarks></remarks>
        Public TenTacVu As String

        ''' <summary>
        ''' Số bệnh nhân lỗi
        ''' </summary>
        ''' <remarks></remarks>
        Public SoLoi As Integer

        ''' <summary>
        ''' Số bệnh nhân thành công
        ''' </summary>
        ''' <remarks></remarks>
        Public SoThanhCong As Integer

        ''' <summary>
        ''' Văn hóa
        ''' </summary>
        ''' <remarks></remarks>
        Public VanHoa As Globalization.CultureInfo

        ''' <summary>
        ''' Index bệnh nhân
        ''' </summary>
        ''' <remarks></remarks>
        Public ChiSo As Integer

        ''' <summary>
        ''' Thông báo lỗi
        ''' </summary>
        ''' <remarks></remarks>
        Public ThongBaoLoi As String

        ''' <summary>
        ''' Dòng bệnh nhân đang chạy
        ''' </summary>
        ''' <remarks></remarks>
        Public DongHienTai As DataRow

        ''' <summary>
        ''' Danh sách bệnh nhân cần chạy
        ''' </summary>
        ''' <remarks></remarks>
        Public DanhSachDong As DataRow()

        ''' <summary>
        ''' Thời điểm bắt đầu chạy
        ''' </summary>
        ''' <remarks></remarks>
        Public ThoiGianBatDau As Date

        ''' <summary>
        ''' Giữ nguyên con trỏ khi chạy xong
        ''' </summary>
        ''' <remarks></remarks>
        Public GiuConTro As Boolean

        ''' <summary>
        ''' Chạy tác vụ
        ''' </summary>
        ''' <param name="obj"></param>
        ''' <param name="ee"></param>
        ''' <remarks></remarks>
        Public Sub _bgDoWork(ByVal obj As Object, ByVal ee As System.ComponentModel.DoWorkEventArgs)
            ' The worker thread is given the culture held in `VanHoa`, so that numbers and dates
            ' it formats match the UI thread.
            Thread.CurrentThread.CurrentCulture = VanHoa
            Thread.CurrentThread.CurrentUICulture = VanHoa

            ' Every database call in this run uses the object returned by `Clone`, passed as `db`,
            ' except `DuyetLamTatCa`, which takes no database argument.
            Dim db = duLieuLamViec_.Clone

            ' `bn` and `tinhtrang_` refer to the same object, so after each `SetMaKCB` call,
            ' `tinhtrang_.DaThanhToan` describes the current row's patient.
            Dim bn As New LrHelperCore.TrangThaiBN("", LayTrangThaiBNOptions.TatCa, Nothing)
            bn.DB = db
            Dim tinhtrang_ = bn

            'Lặp
            For ChiSo = 0 To DanhSachDong.Count - 1
                ' The loop counter is the shared field `ChiSo`, so the progress loop and the
                ' completion handler read the live position. After a normal finish it ends at
                ' `DanhSachDong.Count`; after `Exit For` it stays on the last row processed.
                DongHienTai = DanhSachDong(ChiSo)

                'Báo đang thực hiện công việc
                frm._bgDoWork.ReportProgress(0)
                ' `ReportProgress(0)` has already been raised for this row; the status text lets
                ' the grid show which row is in progress.
                DongHienTai("trangthai") = "Đang chạy " & TenTacVu & "..."

                'Lấy trạng thái bệnh nhân
                bn.SetMaKCB(DongHienTai.Item("makcb"), LayTrangThaiBNOptions.All, ThongBaoLoi)

                'Báo lỗi nếu có
                If Not IsNullOrEmpty(ThongBaoLoi) Then
                    ' `SetMaKCB` writes its failure into `ThongBaoLoi`, so that message becomes
                    ' the row's status and no action runs for this patient.
                    DongHienTai("loi") = True

                    'Check
                ElseIf tinhtrang_.DaThanhToan Then
                    ' Already-paid patients are skipped and counted as errors. As a result, every
                    ' branch below runs only when `DaThanhToan` is false.
                    DongHienTai("loi") = True
                    ThongBaoLoi = "Bệnh nhân đã thanh toán ra viện."

                Else
                    ' Any exception from an action is caught below, so one failing patient does
                    ' not stop the loop. `Exit Try` leaves the block with `ThongBaoLoi` already
                    ' set.
                    Try
                        'Nếu là thanh toán viện phí nội trú
                        If HanhDong = Actions.ThanhToanVpNoiTru Then
                            Dim dtTemp As DataTable = Nothing

                            'Ngày rv
                            Dim _ngayRv As Date = Nothing
                            ' With chkSuaNgayTt unchecked, _ngayRv stays Nothing and ThanhToanBNdb
                            ' takes the current time.
                            If frm.chkSuaNgayTt.Checked AndAlso frm.rbbNgayTtTheoNgayRv.Checked Then
                                ' The discharge date comes from the row's `ngayrv` column or from
                                ' `uctNgayTt`, depending on which radio button is checked.
                                _ngayRv = DongHienTai("ngayrv")
                            ElseIf frm.chkSuaNgayTt.Checked AndAlso frm.rbbNgayTtNhap.Checked Then
                                _ngayRv = frm.uctNgayTt.Value
                            End If

                            'Hậu kiểm: Nếu kiểm tra và có lỗi thì ko chạy nữa
                            If IsNullOrEmpty(ThongBaoLoi) Then
                                Dim tuyChonThanhToan As ThanhToanOptions = ThanhToanOptions.Mac_ReadOnlyThanhToanVpngt

                                ' `dtTemp` receives the payment totals, and `ThongBaoLoi` receives
                                ' any failure.
                                LrHelperCore.LrHelpersThanhToan.ClsThanhToanBase.ThanhToanBNdb(db, DongHienTai.Item("makcb"), _ngayRv, Nothing, tuyChonThanhToan, ThongBaoLoi, dtTemp)

                                ' `{{makcb}}` produces a literal `{makcb}`, which the next line
                                ' replaces with the code in braces. For example, code `A1` with
                                ' task `X` yields `{A1} Chạy X cho bệnh nhân {A1} thành công
                                ' ({tienbn}).`.
                                Dim _ketqua = $"{{makcb}} Chạy {TenTacVu} cho bệnh nhân {{makcb}} {If(IsNullOrEmpty(ThongBaoLoi), "thành công ({tienbn}).", "thất bại. Lỗi: " & ThongBaoLoi)}"
                                _ketqua = _ketqua.Replace("{makcb}", "{" & DongHienTai("makcb") & "}")

                                'Nếu là thành công thì ghi số tiền
                                If IsNullOrEmpty(ThongBaoLoi) Then
                                    ' On success, row 0 of `dtTemp` is read for the eight total
                                    ' columns. If that row or a column is absent, the exception
                                    ' goes to the `Catch` and the patient is marked as an error.
                                    _ketqua = _ketqua.Replace("{tienbn}", <s><%= "Tổng chi phí: " %><%= dtTemp.Rows(0)("tongchiphi") %><%= "; Tổng tiền trừ: " %><%= dtTemp.Rows(0)("tongtientru") %><%= "; Tổng tiền BN: " %><%= dtTemp.Rows(0)("tongtienbntt") %><%= "; Tổng tiền BH: " %><%= dtTemp.Rows(0)("tongtienbhtt") %><%= "; Tổng tiền BN100%: " %><%= dtTemp.Rows(0)("tongtienbn100") %><%= "; Tổng tiền BH100%: " %><%= dtTemp.Rows(0)("tongtienbh100") %><%= "; Tổng tiền chênh: " %><%= dtTemp.Rows(0)("tongtienchenh") %><%= "; Tổng điều chỉnh: " %><%= dtTemp.Rows(0)("tongdieuchinh") %></s>.Value)
                                End If

                                'Lưu vết
                                LrHelperCore.ModQuavoVia.LuuVetNguoiDungDb(db, LrSystemCore.DuLieuLV.ThanhToanVpngt, "", BtnThanhToan.GetKeyLuuVet(DongHienTai.Item("makcb")), 0, _ketqua)
                            End If

                            'Nếu là duyệt làm tất cả cls chưa làm
                        ElseIf HanhDong = Actions.DuyetCLSChuaLam Then
                            'Tính tiền
                            If Not tinhtrang_.DaThanhToan Then
                                ' Costs are recalculated with `TinhNgoaiTruChuaLam` before the
                                ' pending CLS services are read. Because `DaThanhToan` is false
                                ' here, this call runs for every row that reaches this branch.
                                LrHelperCore.LrHelpersThanhToan.ClsThanhToanBase.TinhTienBNdb(db, DongHienTai.Item("makcb"), TinhTienBNOptions.TinhNgoaiTruChuaLam, ThongBaoLoi, Nothing)
                                If Not IsNullOrEmpty(ThongBaoLoi) Then
                                    ThongBaoLoi = "Lỗi khi tính tiền cho bệnh nhân: " & ThongBaoLoi
                                    Exit Try
                                End If
                            End If

                            'Lấy ds chưa làm
                            Dim dtClschualam = db.StoredToDatatable(ProcNames.spgetclschualam, ThongBaoLoi,
                                                                  New Object() {"makcb", SqlDbType.NVarChar, DongHienTai("makcb")})
                            If Not IsNullOrEmpty(ThongBaoLoi) Then
                                ThongBaoLoi = "Lỗi khi lấy danh sách dịch vụ chưa làm: " & ThongBaoLoi
                                Exit Try
                            End If

                            ' Performer, date and audit record are only computed when
                            ' `spgetclschualam` returned pending services.
                            If dtClschualam.Rows.Count > 0 Then
                                Dim iNguoiThucHienDv As Integer
                                Dim dNgayThucHienDv As Date
                                ' With `chkSuaNvDuyetCLS` unchecked, the current user
                                ' `iNguoiDungID_` is recorded as performer; otherwise the staff
                                ' member picked in `txtNhanVien` is used.
                                iNguoiThucHienDv = If(Not frm.chkSuaNvDuyetCLS.Checked, iNguoiDungID_, frm.txtNhanVien.SelectedValue)
                                dNgayThucHienDv = Nothing

                                If frm.chkSuaNgayDuyetCLS.Checked AndAlso frm.rbbDuyetTheoNgayDk.Checked Then
                                    ' Takes the registration day and replaces its time with the
                                    ' hour and minute of `uctGioDuyetCLS`, with seconds set to
                                    ' zero; picking 08:30 gives that day at 08:30:00. If neither
                                    ' option is checked, the date stays `Nothing`.
                                    dNgayThucHienDv = CDate(DongHienTai("ngaydk"))
                                    dNgayThucHienDv = New Date(dNgayThucHienDv.Year, dNgayThucHienDv.Month, dNgayThucHienDv.Day, frm.uctGioDuyetCLS.Value.Hour, frm.uctGioDuyetCLS.Value.Minute, 0)
                                ElseIf frm.chkSuaNgayDuyetCLS.Checked AndAlso frm.rbbNgayDuyetNhap.Checked Then
                                    dNgayThucHienDv = frm.uctNgayDuyetCLS.Value
                                End If

                                'Do
                                ThongBaoLoi = LrHelperCore.ModCLS.DuyetLamTatCa(DongHienTai.Item("makcb"), iNguoiThucHienDv, iNguoiThucHienDv, dNgayThucHienDv, True)

                                Dim _ketqua = $"{{makcb}} Chạy {TenTacVu} cho bệnh nhân {{makcb}} {If(IsNullOrEmpty(ThongBaoLoi), ", các dịch vụ:" & vbCrLf & "{dichvucls}" & vbCrLf & "thành công.", "thất bại. Lỗi: " & ThongBaoLoi)}"
                                _ketqua = _ketqua.Replace("{makcb}", "{" & DongHienTai("makcb") & "}")

                                ' On success the placeholder is filled with the pending service
                                ' codes, so the service list is written into the log text.
                                If IsNullOrEmpty(ThongBaoLoi) Then _ketqua = _ketqua.Replace("{dichvucls}", StrJoin(dtClschualam.AsEnumerable.Select(Function(o) o.Item("mathanhtoancts")).ToArray, ", ", "", ""))

                                'Lưu vết
                                LrHelperCore.ModQuavoVia.LuuVetNguoiDungDb(db, LrSystemCore.DuLieuLV.ThanhToanVpngt, "", BtnThanhToan.GetKeyLuuVet(DongHienTai.Item("makcb")), 0, _ketqua)
                            End If

                            ' Having nothing to approve counts as a failure, so the row is flagged
                            ' as an error and the message becomes its status.
                            If IsNullOrEmpty(ThongBaoLoi) AndAlso dtClschualam.Rows.Count = 0 Then ThongBaoLoi = "Không có dịch vụ CLS nào chưa làm để duyệt làm."
                            If Not IsNullOrEmpty(ThongBaoLoi) Then Exit Try

                            'Nếu là xóa clschualam
                        ElseIf HanhDong = Actions.XoaCLSChuaLam Then
                            'Tính tiền
                            If Not tinhtrang_.DaThanhToan Then
                                LrHelperCore.LrHelpersThanhToan.ClsThanhToanBase.TinhTienBNdb(db, DongHienTai.Item("makcb"), TinhTienBNOptions.TinhNgoaiTruChuaLam, ThongBaoLoi, Nothing)
                                If Not IsNullOrEmpty(ThongBaoLoi) Then
                                    ThongBaoLoi = "Lỗi khi tính tiền cho bệnh nhân: " & ThongBaoLoi
                                    Exit Try
                                End If
                            End If

                            'Lấy ds chưa làm
                            Dim dtClschualam = db.StoredToDatatable(ProcNames.spgetclschualam, ThongBaoLoi,
                                                                  New Object() {"makcb", SqlDbType.NVarChar, DongHienTai("makcb")})
                            If Not IsNullOrEmpty(ThongBaoLoi) Then
                                ThongBaoLoi = "Lỗi khi lấy danh sách dịch vụ chưa làm: " & ThongBaoLoi
                                Exit Try
                            End If

                            ' All pending service codes are joined with ", " and passed to
                            ' `spxoachiphibn` as one NVarChar parameter, in a single call per
                            ' patient.
                            If dtClschualam.Rows.Count > 0 Then
                                'Do
                                db.StoredExec(ProcNames.spxoachiphibn, ThongBaoLoi,
                                              New Object() {"mathanhtoancts", SqlDbType.NVarChar, StrJoin(dtClschualam.AsEnumerable.Select(Function(o) o.Item("mathanhtoancts")).ToArray, ", ", "", "")})

                                ' Same message format as the approve branch; on success,
                                ' `{dichvucls}` is replaced with the same joined codes that were
                                ' deleted.
                                Dim _ketqua = $"{{makcb}} Chạy {TenTacVu} cho bệnh nhân {{makcb}} {If(IsNullOrEmpty(ThongBaoLoi), ", các dịch vụ:" & vbCrLf & "{dichvucls}" & vbCrLf & "thành công.", "thất bại. Lỗi: " & ThongBaoLoi)}"
                                _ketqua = _ketqua.Replace("{makcb}", "{" & DongHienTai("makcb") & "}")

                                If IsNullOrEmpty(ThongBaoLoi) Then _ketqua = _ketqua.Replace("{dichvucls}", StrJoin(dtClschualam.AsEnumerable.Select(Function(o) o.Item("mathanhtoancts")).ToArray, ", ", "", ""))

                                'Lưu vết
                                LrHelperCore.ModQuavoVia.LuuVetNguoiDungDb(db, LrSystemCore.DuLieuLV.ThanhToanVpngt, "", BtnThanhToan.GetKeyLuuVet(DongHienTai.Item("makcb")), 0, _ketqua)
                            End If

                            ' An empty pending list is reported as an error row, not as a success.
                            If IsNullOrEmpty(ThongBaoLoi) AndAlso dtClschualam.Rows.Count = 0 Then ThongBaoLoi = "Không có dịch vụ CLS nào chưa làm để xóa."

                            'Nếu là xóa bệnh nhân treo viện phí ngoại trú
                        ElseIf HanhDong = Actions.XoaBenhNhan Then
                            'Do
                            db.StoredExec(ProcNames.spdelbenhnhantreo, ThongBaoLoi,
                                          New Object() {"makcb", SqlDbType.NVarChar, DongHienTai("makcb"), "chivpngoaitru", SqlDbType.Bit, True})

                            ' `spdelbenhnhantreo` runs with `chivpngoaitru` set to True. The audit
                            ' record below is written whether it succeeded or failed.
                            Dim _ketqua = $"{{makcb}} Chạy {TenTacVu} cho bệnh nhân {{makcb}} {If(IsNullOrEmpty(ThongBaoLoi), "thành công.", "thất bại. Lỗi: " & ThongBaoLoi)}"
                            _ketqua = _ketqua.Replace("{makcb}", "{" & DongHienTai("makcb") & "}")

                            'Lưu vết
                            LrHelperCore.ModQuavoVia.LuuVetNguoiDungDb(db, LrSystemCore.DuLieuLV.ThanhToanVpngt, "", BtnThanhToan.GetKeyLuuVet(DongHienTai.Item("makcb")), 0, _ketqua)

                        End If
                    Catch ex As Exception
                        ' The full exception is appended to `ThanhToanVpNgoaiTru.err`. The whole
                        ' `ex.ToString` text also becomes the row's status message.
                        SaveLog("Lỗi khi chạy thanh toán viện phí ngoại trú cho bệnh nhân " & DongHienTai("makcb") & ": " & ex.ToString, "ThanhToanVpNgoaiTru.err", "", True)
                        ThongBaoLoi = ex.ToString
                    End Try

                    'Coi như gán
                    DongHienTai("loi") = Not IsNullOrEmpty(ThongBaoLoi)
                End If

                'Đếm số thành công, thất bại
                If Not DongHienTai("loi") Then SoThanhCong += 1
                ' Every row sets `loi` on one of the three paths above, so each row adds to
                ' exactly one of the two counters.
                If DongHienTai("loi") Then SoLoi += 1

                'Trạng thái
                DongHienTai("trangthai") = IsNullOrEmpty(ThongBaoLoi,
                                                $"Chạy {TenTacVu} thành công",
                                                $"{If(ModPrirenorSys.IsDBNull(DongHienTai("loi"), False), "Lỗi: ", "")}{ThongBaoLoi}")
                ' Clearing the message is required, because every check in the next iteration
                ' treats a non-empty `ThongBaoLoi` as a failure of that row.
                ThongBaoLoi = ""
                frm._bgDoWork.ReportProgress(1)

                'Nếu cần thì dừng tác vụ
                If CType(obj, BackgroundWorker).CancellationPending Then
                    ' Cancellation is checked only after a row has finished, so the current
                    ' patient is always completed before the loop exits.
                    DanhSachDong.ToList.ForEach(Sub(o)
                                                End Sub)
                    Exit For

                End If
            Next
        End Sub

        ''' <summary>
        ''' Chạy xong
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub _bgRunWorkerCompleted(ByVal obj As Object, ByVal ee As System.ComponentModel.RunWorkerCompletedEventArgs)
            ' Nothing is written if the form was closed while the worker was running.
            If Not frm.IsDisposed Then
                Dim _daQua = DateTime.Now - ThoiGianBatDau
                Dim _daQuaMs As Integer = CInt(_daQua.TotalMilliseconds)

                ' `Math.Min` caps the done count at the list size, since `ChiSo` equals `Count`
                ' after a full run. For example, with 10 rows a full run shows 10/10, and a run
                ' cancelled at index 3 shows 4/10. `Math.Max(1, ...)` prevents division by zero
                ' when the list is empty.
                frm.lblHoanThanh.Text = Math.Min(ChiSo + 1, DanhSachDong.Count) & "/" & DanhSachDong.Count & " - " & SoThanhCong & "/" & SoLoi & " - " & Round(CDec(_daQuaMs / Math.Max(1, Math.Min(ChiSo + 1, DanhSachDong.Count))), 1) & "ms/bn"
                frm.ToolTip.SetToolTip(frm.lblHoanThanh, "Đã xong: " & ChiSo & "/Tổng số: " & DanhSachDong.Count & " - Thành công: " & SoThanhCong & "/Thất bại: " & SoLoi & " - Tốc độ trung bình: " & Round(CDec(_daQuaMs / Math.Max(1, Math.Min(ChiSo + 1, DanhSachDong.Count))), 1) & "ms/bn")
                ' `Flag1` is the value `_bgProgressChanged` checks to leave its polling loop.
                frm.SetAccessFlag(AccessFlags.Flag1)

                ' `GiuConTro` leaves the current cursor in place; otherwise the cursor is reset
                ' with `SetCursor(Nothing)`.
                If Not GiuConTro Then SetCursor(Nothing)

                ModMsgBox.MsgBox("Chạy " & TenTacVu & " thành công: " & SoThanhCong & " thất bại: " & SoLoi & "!!!", "", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing, 0)
            End If
        End Sub

        ''' <summary>
        ''' Hiển thị tiến trình
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub _bgProgressChanged(ByVal obj As Object, ByVal ee As System.ComponentModel.DoWorkEventArgs)
            ' Cross-thread checks are switched off while this loop runs and restored on exit; the
            ' labels are written on the UI thread.
            Dim _checkCrossThread = Control.CheckForIllegalCrossThreadCalls
            Control.CheckForIllegalCrossThreadCalls = False

            ' The same culture as the worker thread is used, so averages and times are formatted
            ' consistently.
            Thread.CurrentThread.CurrentCulture = VanHoa
            Thread.CurrentThread.CurrentUICulture = VanHoa

            ' The loop stops when the worker is no longer busy or when the completion handler has
            ' set `Flag1`.
            Do While frm._bgDoWork IsNot Nothing AndAlso frm._bgDoWork.IsBusy
                If frm.AccessFlag = AccessFlags.Flag1 Then Exit Do

                Dim _daQua = DateTime.Now - ThoiGianBatDau
                Dim _daQuaMs As Integer = CInt(_daQua.TotalMilliseconds)

                'Cập nhật mỗi giây
                frm.Invoke(New MethodInvoker(Sub()
                    ' Averages divide elapsed time by `ChiSo + 1`, counting the row in progress as
                    ' done.
                    frm.lblHoanThanh.Text = (ChiSo + 1) & "/" & DanhSachDong.Count & " - " & SoThanhCong & "/" & SoLoi & " - " & Round(CDec(_daQuaMs / (ChiSo + 1)), 1) & "ms/bn"
                    frm.ToolTip.SetToolTip(frm.lblHoanThanh, "Đã xong: " & ChiSo & "/Tổng số: " & DanhSachDong.Count & " - Thành công: " & SoThanhCong & "/Thất bại: " & SoLoi & " - Tốc độ trung bình: " & Round(CDec(_daQuaMs / (ChiSo + 1)), 1) & "ms/bn")
                    ' Splits elapsed milliseconds into hours, minutes and seconds. For example,
                    ' 3,725,000 ms gives 1, 2 and 5, shown as `→ 01:02:05 ←`.
                    frm.lblDaQua.Text = String.Format("→ {0} ←", (_daQuaMs \ 3600000).ToString.PadLeft(2, "0"c) & ":" &
                                                                  ((_daQuaMs Mod 3600000) \ 60000).ToString.PadLeft(2, "0"c) & ":" &
                                                                  ((_daQuaMs Mod 60000) \ 1000).ToString.PadLeft(2, "0"c))
                    ' Estimated finish is now plus the average time per row multiplied by the rows
                    ' left. For example, 20,000 ms elapsed at `ChiSo` 3 of 10 gives 5,000 ms × 6
                    ' rows, which is 30 seconds from now.
                    frm.lblDuKien.Text = "Dự kiến: " & DateTime.Now.AddMilliseconds(_daQuaMs / (ChiSo + 1) * (DanhSachDong.Count - ChiSo - 1)).ToString("HH:mm:ss")

                    System.Windows.Forms.Application.DoEvents()
                End Sub))
                ' The one-second pause sets the refresh rate and also limits how often the
                ' worker's fields are read.
                System.Threading.Thread.Sleep(1000)
            Loop

            Control.CheckForIllegalCrossThreadCalls = _checkCrossThread
        End Sub
    End Class
#End Region

End Class

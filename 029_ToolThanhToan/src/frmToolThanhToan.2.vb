Imports System.ComponentModel
Imports System.Globalization
Imports System.Threading
Imports System.Xml.Linq
Imports LrSystemCore
Imports LrHelperCore

Partial Public Class frmToolThanhToan
    Inherits Form

    ''' <summary>
    ''' Các loại hành động áp xuống
    ''' </summary>
    Protected Friend Enum Actions
        <DisplayedText("thanh toán lại")>
        ChayThanhToanLai = 1
        <DisplayedText("xóa đơn ngoại trú chưa duyệt")>
        XoaDonNgoaiTruChuaDuyet = 2
        <DisplayedText("thanh toán BHYT đã ra viện")>
        ThanhToanBHYTDaRaVien = 3
        <DisplayedText("tạo lại Checkin XML 130")>
        TaoLaiCheckin130 = 4
    End Enum

    Protected Friend Enum Datas
        DanhMuc = 1
        DanhSachBenhNhan = 2
        TatCa = 3
        ''' <summary>
        ''' Equals 2, which is TatCa (3) without DanhMuc (1).
        ''' </summary>
        TatCaTruDanhMuc = DanhSachBenhNhan
    End Enum

    ''' <summary>
    ''' The values match Actions one for one.
    ''' </summary>
    Public Enum LoaiSuDungs
        ChayThanhToanLai = 1
        XoaDonNgoaiTruChuaDuyet = 2
        ThanhToanBHYTDaRaVien = 3
        TaoLaiCheckin130 = 4
    End Enum

    Private NoiDungThucHien As Actions
    Private KyHieu As String
    Private _thatBai As Integer
    Private _thanhCong As Integer
    Private _cultureInfo As CultureInfo
    Private _chiSo As Integer
    Private _loi As String
    Private curRow As DataRow
    Private dsBnDuyet As DataRow()
    ''' <summary>
    ''' Start of the run. Elapsed time and the estimate count from it, and the current-date option
    ''' uses it as the payment date.
    ''' </summary>
    Private ngayHienTai As DateTime

    Private Sub ShowProgress(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Dim flgCheck As Boolean = Control.CheckForIllegalCrossThreadCalls
        Control.CheckForIllegalCrossThreadCalls = False
        Thread.CurrentThread.CurrentCulture = _cultureInfo
        Thread.CurrentThread.CurrentUICulture = _cultureInfo
        ' Refreshes once a second until the worker stops or the form starts closing; the
        ' cross-thread check is then restored.
        Do While _bgDoWork IsNot Nothing AndAlso _bgDoWork.IsBusy
            If AccessFlag = AccessFlags.Closing Then Exit Do
            Dim daQua As TimeSpan = DateTime.Now - ngayHienTai
            Dim tongMs As Integer = CInt(daQua.TotalMilliseconds)
            ' Rate is elapsed ms over visits reached. For example, 12000 ms with _chiSo = 3 gives
            ' 3000 ms/bn.
            lblHoanThanh.Text = (_chiSo + 1) & "/" & dsBnDuyet.Count & " - " & _thanhCong & "/" & _thatBai & " - " & ModGiapSys.Round(CDec(tongMs / (_chiSo + 1)), 1) & "ms/bn"
            ToolTip.SetToolTip(lblHoanThanh, "Đã xong: " & _chiSo & "/Tổng số: " & dsBnDuyet.Count & " - Thành công: " & _thanhCong & "/Thất bại: " & _thatBai & " - Tốc độ trung bình: " & ModGiapSys.Round(CDec(tongMs / (_chiSo + 1)), 1) & "ms/bn")
            ' For example, 3725000 ms gives 1 h, 2 min and 5 s, shown as 01:02:05.
            Dim gio As Integer = tongMs \ 3600000
            Dim phut As Integer = (tongMs Mod 3600000) \ 60000
            Dim giay As Integer = (tongMs Mod 60000) \ 1000
            lblDaQua.Text = String.Format("→ {0} ←", gio.ToString().PadLeft(2, "0"c) & ":" & phut.ToString().PadLeft(2, "0"c) & ":" & giay.ToString().PadLeft(2, "0"c))
            ' For example, with 10 visits and _chiSo = 3, 6 remain × 3000 ms, so the finish is now
            ' + 18 s.
            lblDuKien.Text = "Dự kiến: " & DateTime.Now.AddMilliseconds(tongMs / (_chiSo + 1) * (dsBnDuyet.Count - _chiSo - 1)).ToString("HH:mm:ss")
            Application.DoEvents()
            Thread.Sleep(1000)
        Loop
        Control.CheckForIllegalCrossThreadCalls = flgCheck
    End Sub

    Private Sub RunAllAction(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Thread.CurrentThread.CurrentCulture = _cultureInfo
        Thread.CurrentThread.CurrentUICulture = _cultureInfo
        Control.CheckForIllegalCrossThreadCalls = False
        Dim tmpAi As ConnectData = duLieuLamViec_.Clone()

        ' _chiSo is a field, not a local, so ShowProgress can read the current index while this
        ' loop runs.
        For _chiSo = 0 To dsBnDuyet.Count - 1
            curRow = dsBnDuyet(_chiSo)

            _bgDoWork.ReportProgress(0)

            curRow("trangthai") = $"Đang chạy {KyHieu}..."
            Try
                If NoiDungThucHien = Actions.ChayThanhToanLai Then
                    ' With chkSuaNgayTt unchecked, or no date option chosen, nn becomes the
                    ' default Date (DateTime.MinValue).
                    Dim nn As DateTime = CDate(If(chkSuaNgayTt.Checked, If(rbbNgayTtTheoNgayRv.Checked, curRow("ngayrv"), If(rbbNgayRvHienTai.Checked, ngayHienTai, If(rbbNgayTtNhap.Checked, uctNgayTt.Value, Nothing))), Nothing))
                    Dim ds2 As DataTable = Nothing
                    Call ClsThanhToan.ThanhToanBNdb(tmpAi, curRow("makcb"), nn, Nothing, ThanhToanOptions.SoChayLapTrinh + ThanhToanOptions.SuaChiPhiKhongLuuVet, _loi, ds2)
                    ' The {makcb} and {tienbn} placeholders are literal text here and are filled
                    ' in by the Replace calls below.
                    Dim strSend As String = $"{ "{makcb}"} Chạy {KyHieu} cho bệnh nhân {"{makcb}"} {If(IsNullOrEmpty(_loi), $"thành công ({ "{tienbn}"}).", $"thất bại. Lỗi: {_loi}")}"
                    ' For a makcb of A01 the message starts "{A01} Chạy ...", with the code kept
                    ' in braces.
                    strSend = strSend.Replace("{makcb}", "{" & curRow("makcb") & "}")
                    If IsNullOrEmpty(_loi) Then
                        ' XElement.Value joins all the parts into one string. This needs ds2 to
                        ' hold at least one row whenever _loi is empty.
                        strSend = strSend.Replace(
                            "{tienbn}",
                            New XElement(XName.Get("s"), "Tổng chi phí: ", ds2.Rows(0)("tongchiphi"), "; Tổng tiền trừ: ", ds2.Rows(0)("tongtientru"),
                                         "; Tổng tiền BN: ", ds2.Rows(0)("tongtienbntt"), "; Tổng tiền BH: ", ds2.Rows(0)("tongtienbhtt"),
                                         "; Tổng tiền BN100%: ", ds2.Rows(0)("tongtienbn100"), "; Tổng tiền BH100%: ", ds2.Rows(0)("tongtienbh100"),
                                         "; Tổng tiền chênh: ", ds2.Rows(0)("tongtienchenh"), "; Tổng điều chỉnh: ", ds2.Rows(0)("tongdieuchinh")).Value)
                    End If
                    '' Thực hiện lưu vết
                    Call ModQuavoVia.LuuVetNguoiDungDb(tmpAi, DuLieuLV.ThanhToan, "", BtnThanhToan.GetKeyLuuVet(curRow("makcb")), 0,
                             strSend)
                ElseIf NoiDungThucHien = Actions.XoaDonNgoaiTruChuaDuyet Then
                    Dim ds = tmpAi.StoredToDataset("spxoadonngoaitruchuaduyet", _loi,
                                           "makcb", SqlDbType.NVarChar, curRow("makcb"),
                                           "ailam", SqlDbType.NVarChar, ModHieuHel.AiLam)
                    Dim ds2 As DataTable = Nothing
                    Dim tienCtThuGiam As Decimal = 0, strGoi As String = ""
                    If ds IsNot Nothing AndAlso ds.Tables.Count >= 2 Then
                        ' The sum needs a second result table; without one it stays 0. A DBNull
                        ' tiengiam makes CDec throw, and the Catch records that as a failure.
                        tienCtThuGiam = ds.Tables(1).AsEnumerable().Sum(Function(dR As DataRow) CDec(dR("tiengiam")))
                    End If
                    ' This call reports into strGoi, not _loi, so success or failure reflects only
                    ' the delete procedure.
                    Call ClsThanhToan.TinhTienBNdb(tmpAi, curRow("makcb"), TinhTienBNOptions.KhongTriGia, strGoi, ds2)
                    Dim strSend As String = $"{ "{makcb}"} Chạy {KyHieu} cho bệnh nhân {"{makcb}"} {If(IsNullOrEmpty(_loi), $"thành công ({ "{tienbn}"}).{vbCrLf}Tổng tiền giảm trên chi tiết thu: { "{tienctthugiam}"}", $"thất bại. Lỗi: {_loi}")}"
                    strSend = strSend.Replace("{makcb}", "{" & curRow("makcb") & "}")
                    If IsNullOrEmpty(_loi) Then
                        strSend = strSend.Replace(
                            "{tienbn}",
                            New XElement(XName.Get("s"), "Tổng chi phí: ", ds2.Rows(0)("tongchiphi"), "; Tổng tiền trừ: ", ds2.Rows(0)("tongtientru"),
                                         "; Tổng tiền BN: ", ds2.Rows(0)("tongtienbntt"), "; Tổng tiền BH: ", ds2.Rows(0)("tongtienbhtt"),
                                         "; Tổng tiền BN100%: ", ds2.Rows(0)("tongtienbn100"), "; Tổng tiền BH100%: ", ds2.Rows(0)("tongtienbh100"),
                                         "; Tổng tiền chênh: ", ds2.Rows(0)("tongtienchenh"), "; Tổng điều chỉnh: ", ds2.Rows(0)("tongdieuchinh")).Value)
                        ' The Decimal is turned into text using the thread culture, which is
                        ' _cultureInfo.
                        strSend = strSend.Replace("{tienctthugiam}", tienCtThuGiam)
                    End If
                    ' Logged under KeyLuuVet, not the per-visit key that the other actions use.
                    Call ModQuavoVia.LuuVetNguoiDungDb(tmpAi, DuLieuLV.ThanhToan, "", KeyLuuVet, 0,
                             strSend)
                ElseIf NoiDungThucHien = Actions.ThanhToanBHYTDaRaVien Then
                    Dim nn As DateTime = CDate(If(chkSuaNgayTt.Checked, If(rbbNgayTtTheoNgayRv.Checked, curRow("ngayrv"), If(rbbNgayRvHienTai.Checked, ngayHienTai, If(rbbNgayTtNhap.Checked, uctNgayTt.Value, Nothing))), Nothing))
                    Dim ds2 As DataTable = Nothing
                    Call ClsThanhToan.ThanhToanBNdb(tmpAi, curRow("makcb"), nn, Nothing, ThanhToanOptions.ChiDanhCho_SpThanhToanBN, _loi, ds2)
                    Dim strSend As String = $"{ "{makcb}"} Chạy {KyHieu} cho bệnh nhân {"{makcb}"} {If(IsNullOrEmpty(_loi), $"thành công ({ "{tienbn}"}).", $"thất bại. Lỗi: {_loi}")}"
                    strSend = strSend.Replace("{makcb}", "{" & curRow("makcb") & "}")
                    If IsNullOrEmpty(_loi) Then
                        strSend = strSend.Replace(
                            "{tienbn}",
                            New XElement(XName.Get("s"), "Tổng chi phí: ", ds2.Rows(0)("tongchiphi"), "; Tổng tiền trừ: ", ds2.Rows(0)("tongtientru"),
                                         "; Tổng tiền BN: ", ds2.Rows(0)("tongtienbntt"), "; Tổng tiền BH: ", ds2.Rows(0)("tongtienbhtt"),
                                         "; Tổng tiền BN100%: ", ds2.Rows(0)("tongtienbn100"), "; Tổng tiền BH100%: ", ds2.Rows(0)("tongtienbh100"),
                                         "; Tổng tiền chênh: ", ds2.Rows(0)("tongtienchenh"), "; Tổng điều chỉnh: ", ds2.Rows(0)("tongdieuchinh")).Value)
                    End If
                    '' Thực hiện lưu vết
                    Call ModQuavoVia.LuuVetNguoiDungDb(tmpAi, DuLieuLV.ThanhToan, "", BtnThanhToan.GetKeyLuuVet(curRow("makcb")), 0,
                             strSend)

                ElseIf NoiDungThucHien = Actions.TaoLaiCheckin130 Then
                    Call tmpAi.StoredExec("spcheckinxml130", _loi,
                                          "makcb", SqlDbType.NVarChar, curRow("makcb"),
                                          "noicheckin", SqlDbType.Int, ModThietLap.noiCheckInXml130,
                                          "checkinthucong", SqlDbType.Bit, True,
                                          "checkinlai", SqlDbType.Bit, True)
                    '' Thực hiện lưu vết
                    Dim strSend As String = $"{ "{makcb}"} Chạy {KyHieu} cho bệnh nhân {"{makcb}"} {If(IsNullOrEmpty(_loi), $"thành công ({ "{tienbn}"}).", $"thất bại. Lỗi: {_loi}")}"
                    strSend = strSend.Replace("{makcb}", "{" & curRow("makcb") & "}")

                    Call ModQuavoVia.LuuVetNguoiDungDb(tmpAi, DuLieuLV.ThanhToan, "", BtnThanhToan.GetKeyLuuVet(curRow("makcb")), 0,
                             strSend)

                End If
            Catch ex As Exception
                _loi = ex.ToString()
            End Try
            ' Each visit raises exactly one of _thanhCong and _thatBai.
            curRow("loi") = Not IsNullOrEmpty(_loi)
            If Not curRow("loi") Then _thanhCong += 1
            If curRow("loi") Then _thatBai += 1
            curRow("trangthai") = IsNullOrEmpty(_loi, $"Chạy {KyHieu} thành công", "Lỗi: " & _loi)
            ' _loi is shared by every action and receives errors by reference, so it is cleared
            ' here or the next visit would inherit this failure.
            _loi = ""
            _bgDoWork.ReportProgress(1)
            'Exit the For loop if cancel button is clicked.
            If CType(sender, BackgroundWorker).CancellationPending Then
                ' RejectChanges reverts only the in-memory status and loi values on all selected
                ' rows; it does not touch the database. Cancel is seen only after the current
                ' visit finishes.
                dsBnDuyet.ToList().ForEach(Sub(dR) dR.RejectChanges())
                Exit Sub
            End If
        Next
    End Sub

End Class

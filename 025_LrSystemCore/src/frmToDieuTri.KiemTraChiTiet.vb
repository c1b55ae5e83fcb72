' Gates edits to order detail lines on a treatment form and builds the data used to copy orders
' across days. KiemTraChiTiet runs a series of database checks and returns True only when the
' action may go ahead. First come facility-specific blocks and an anesthesia-chart block, then a
' stored procedure whose returned code drives a prompt. LayNgaySaoChep fills oDtSCNgay_ with one
' row per target day and binds it to dgvSCNgay. LayChiTietSaoChep fills oDtSCChiTiet_ from grouped
' grid rows and binds it to dgvSCDanhSach. The checkbox handler saves its state and then rebuilds
' the day list.
Imports LrSystemCore.ColGrNames

Imports LrHelperCore.ModSoldarenHel
Imports LrHelperCore.ModJalnolioHel
Imports LrSystemCore.ModKhaiBaoHel
Imports LrEnums.XuatNhapEnum
Imports LrEnums.DaiDuongEnum
Imports LrEnums.FormSaoChep
Imports LrSystemCore.LrFormControls
Imports LrEnums.LoaiTTCTEnum
Imports LrEnums.TinhChatNoiTruEnum

Partial Public Class frmToDieuTri
    Inherits System.Windows.Forms.Form

#Region "Kiểm tra chỉ định đã giao nhận bệnh phẩm"
    ''' <summary>
    ''' A zero iMaThanhToanCT means the checks cover every service line of the current payment
    ''' (oDrDortalor_("mathanhtoan")) rather than one line. Each early Exit Function leaves the
    ''' Boolean result at its default of False.
    ''' </summary>
    Private Function KiemTraChiTiet(Optional iMaThanhToanCT As Long = 0, Optional iMaHH As Integer = 0, Optional iThaoTac As Integer = 1, Optional dSoLuong As Decimal = 0) As Boolean
        Dim bHuyBo As Boolean = False
        ' A quantity of -1 marks a cancel action: bHuyBo is set and the quantity is reset to 0
        ' before it goes to the procedure.
        If dSoLuong = -1 Then
            bHuyBo = True
            dSoLuong = 0
        End If
        Dim sMsg As String = ""
        Dim oDt As Object()
        Dim bTraVe As Boolean = False
        Cursor = Cursors.WaitCursor
        Dim oDtLamView As DataTable = Nothing
        ' Both the list and the facility code are wrapped in commas, so only an exact code
        ' matches, not a substring. This block runs only for iThaoTac = 2.
        If ",92127,".Contains(String.Format(",{0},", ModThietLap.sMaCoSoKCB)) AndAlso iThaoTac = 2 Then
            ' For a Long, <> Nothing means nonzero. A nonzero value checks that single line; zero
            ' checks any line of the payment with ladichvu=1.
            If iMaThanhToanCT <> Nothing Then
                oDtLamView = duLieuLamViec_.LayBangDL($"Select Top 1 1 From pacsdagui Where mathanhtoanct={iMaThanhToanCT}")
            Else
                oDtLamView = duLieuLamViec_.LayBangDL($"Select Top 1 1 From pacsdagui Where mathanhtoanct=Any(Select mathanhtoanct From thanhtoanct Where mathanhtoan={oDrDortalor_("mathanhtoan")} And ladichvu=1)")
            End If
            ' Any returned row blocks the action. The cursor is reset here because Exit Function
            ' skips the reset further down.
            If oDtLamView.Rows.Count > 0 Then
                Cursor = Cursors.Default
                MsgBox("Chỉ định đã được gửi Pacs, bạn không thể tiếp tục thực hiện thao tác này.", vbExclamation, $"Thông báo")
                Exit Function
            End If
        End If
        ' Same pattern for another facility code and any positive iThaoTac. It blocks when a
        ' handover row has trangthai 1 or 2.
        If ",01939,".Contains(String.Format(",{0},", ModThietLap.sMaCoSoKCB)) AndAlso iThaoTac > 0 Then
            If iMaThanhToanCT <> Nothing Then
                oDtLamView = duLieuLamViec_.LayBangDL($"Select Top 1 1 From giaonhanbenhphamv2 Where trangthai In(1,2) And mathanhtoanct={iMaThanhToanCT}")
            Else
                oDtLamView = duLieuLamViec_.LayBangDL($"Select Top 1 1 From giaonhanbenhphamv2 Where trangthai In(1,2) And mathanhtoanct=Any(Select mathanhtoanct From thanhtoanct Where mathanhtoan={oDrDortalor_("mathanhtoan")} And ladichvu=1)")
            End If
            If oDtLamView.Rows.Count > 0 Then
                Cursor = Cursors.Default
                MsgBox("Chỉ định đã được giao, nhận bệnh phẩm. Bạn không thể tiếp tục thực hiện thao tác này.", vbExclamation, $"Thông báo")
                Exit Function
            End If
        End If

        ' Applies to every facility: an anesthesia chart note linked through the surgery record
        ' blocks the action, matched by line or by payment.
        If iMaThanhToanCT <> Nothing Then
            oDtLamView = duLieuLamViec_.LayBangDL("Select Top 1 1 From bieudogayme_note b1(Nolock) Inner Join phauthuat b2(Nolock) On b1.maphauthuat=b2.maphauthuat Where b2.mathanhtoanct=" & IsNullOrEmpty(iMaThanhToanCT, 0))
        Else
            oDtLamView = duLieuLamViec_.LayBangDL("Select Top 1 1 From bieudogayme_note b1(Nolock) Inner Join phauthuat b2(Nolock) On b1.maphauthuat=b2.maphauthuat Where b2.mathanhtoan=" & IsNullOrEmpty(oDrDortalor_("mathanhtoan"), 0))
        End If
        If oDtLamView.Rows.Count > 0 Then
            Cursor = Cursors.Default
            MsgBox("Chỉ định đđã làm biểu đồ gây mê. Bạn không thể tiếp tục thực hiện thao tác này.", vbExclamation, $"Thông báo")
            Exit Function
        End If

        ' Category passed as "thuoc": Dich store gives 2, Duoc store gives 0 when chkKeThuoc is
        ' checked and 1 otherwise, and any other store gives 3.
        Dim iLoai As Integer = 3
        If iLoaiKhoXuat_ = LoaiKhoXuat.Dich Then
            iLoai = 2
        ElseIf iLoaiKhoXuat_ = LoaiKhoXuat.Duoc Then
            iLoai = IIf(chkKeThuoc.Checked, 0, 1)
        End If
        ' The size list declares the five output parameters. The returned array holds them in
        ' order: oDt(0) is a message code, oDt(1) to oDt(3) are message arguments, and oDt(4) is a
        ' flag. Any execution error text comes back in sMsg.
        oDt = duLieuLamViec_.StoredExecReturn("spchkttchitiet", sMsg, {"thongbao1", "8", "thongbao2", "4000", "thongbao3", "4000", "thongbao4", "4000", "thongbao5", "8"},
                                              "thaotac", SqlDbType.Int, iThaoTac, "thuoc", SqlDbType.Int, iLoai, "makcb", SqlDbType.NVarChar, LrMaKcb, "mathanhtoan", SqlDbType.Int, oDrDortalor_("mathanhtoan"),
                                              "mathanhtoanct", SqlDbType.BigInt, ValNull(iMaThanhToanCT), "mahh", SqlDbType.Int, ValNull(iMaHH), "soluong", SqlDbType.Decimal, ValNull(dSoLuong),
                                              "thongbao1", SqlDbType.Int, 0, "thongbao2", SqlDbType.NVarChar, "", "thongbao3", SqlDbType.NVarChar, "", "thongbao4", SqlDbType.NVarChar, "", "thongbao5", SqlDbType.Int, 0)
        Cursor = Cursors.Default
        ' An error text is shown under message 51002, and the result stays False.
        If sMsg <> "" Then
            ThongBao.Hien(51002, sMsg)
        Else
            ' In cancel mode these two codes are accepted with no prompt.
            If bHuyBo AndAlso (oDt(0) = 52234 OrElse oDt(0) = 52235) Then
                bTraVe = True
            Else
                ' Code 0 skips the dialog because of AndAlso and falls to the Else branch, which
                ' returns True. A nonzero code shows the message, and choosing Cancel leaves the
                ' result False.
                If oDt(0) <> 0 AndAlso ThongBao.Hien(oDt(0), oDt(1), oDt(2), oDt(3)) = Windows.Forms.DialogResult.Cancel Then
                    Select Case ModThietLap.sMaCoSoKCB
                        Case "31035"
                            If (oDt(0) = 51057 OrElse oDt(0) = 51058) AndAlso oDt(4) <> 0 Then
                                ' Logs the cancelled warning with an empty reason and dongy=1. Set
                                ' Dateformat dmy makes the server read the dd/MM/yyyy date
                                ' day-first, and single quotes in the message text are doubled.
                                modReport.ThucThiSQL($"Set Dateformat dmy Insert Into egfr_lydoke(makcb,mathanhtoan,mathanhtoanct,mahh,manv,lydo,ngay,loai,noidungtb,dongy)" &
                                                     $"Values(N'{LrMaKcb}',{IsNullOrEmpty(oDrDortalor_("mathanhtoan"), 0)},{IsNullOrEmpty(iMaThanhToanCT, 0)},{IsNullOrEmpty(iMaHH, 0)},{ModSystem.iNguoiDungID_},N'',N'{Now().ToString("dd/MM/yyyy HH:mm")}',N'fnchkegfr',N'{Replace(ThongBao.NoiDung(oDt(0), {oDt(1), oDt(2), oDt(3)}), "'", "''")}',{1})")

                            End If
                    End Select
                Else
                    Select Case ModThietLap.sMaCoSoKCB
                        Case "31035"
                            If (oDt(0) = 51057 OrElse oDt(0) = 51058) AndAlso oDt(4) <> 0 Then
                                Dim sLyDo As String = ""

                                ' Repeats until a non-blank reason is typed. InputBox returns an
                                ' empty string on Cancel, so the user cannot skip this step.
                                Do
                                    sLyDo = InputBox("Mời bạn nhập lý do Đồng ý", "Lý do khi bấm Đồng ý", "")
                                Loop While sLyDo.Trim.Length = 0

                                ' Logs the accepted warning with the typed reason and dongy=0.
                                modReport.ThucThiSQL($"Set Dateformat dmy Insert Into egfr_lydoke(makcb,mathanhtoan,mathanhtoanct,mahh,manv,lydo,ngay,loai,noidungtb,dongy)" &
                                                     $"Values(N'{LrMaKcb}',{IsNullOrEmpty(oDrDortalor_("mathanhtoan"), 0)},{IsNullOrEmpty(iMaThanhToanCT, 0)},{IsNullOrEmpty(iMaHH, 0)},{ModSystem.iNguoiDungID_},N'{sLyDo.Replace("'", "''")}',N'{Now().ToString("dd/MM/yyyy HH:mm")}',N'fnchkegfr',N'{Replace(ThongBao.NoiDung(oDt(0), {oDt(1), oDt(2), oDt(3)}), "'", "''")}',{0})")
                            End If
                    End Select
                    ' Reached when the code is 0 or the user did not cancel.
                    bTraVe = True
                End If
            End If
        End If
        Return bTraVe
    End Function
#End Region

#Region "Lấy danh sách ngày để sao chép"
    ''' <summary>
    ''' Rebuilds oDtSCNgay_ on each call in one of two modes: repeated copies of a single day, or a
    ''' date range.
    ''' </summary>
    Private Sub LayNgaySaoChep()
        oDtSCNgay_ = New DataTable
        oDtSCNgay_.Columns.Add("chon", GetType(Boolean))
        oDtSCNgay_.Columns.Add("thu", GetType(String))
        oDtSCNgay_.Columns.Add("ngayyl", GetType(String))
        oDtSCNgay_.Columns.Add("ngayth", GetType(String))
        oDtSCNgay_.Columns.Add("ngoaigio", GetType(Integer))
        ' Same-day mode creates iDem rows that all carry txtNgay's date and are preselected. For
        ' example, 3 gives three identical rows. A count of 0 or less gives an empty table.
        If chkTrongNgay.Visible AndAlso chkTrongNgay.Checked = True Then
            chkSCT7.Enabled = False
            Dim iNgay As Date = txtNgay.Value
            Dim iDem As Integer = ModLocBien.LocBien(txtSCSoNgay.Text, Kieu.SoEvrofen)
            For i As Integer = 1 To iDem
                Dim r As DataRow = oDtSCNgay_.NewRow
                r("chon") = True
                r("thu") = LayTenThu(iNgay.DayOfWeek)
                r("ngayyl") = iNgay.ToString("dd/MM/yyyy")
                r("ngayth") = iNgay.ToString("dd/MM/yyyy")
                r("ngoaigio") = 0
                oDtSCNgay_.Rows.Add(r)
            Next
        Else
            chkSCT7.Enabled = True
            Dim iNgay As Date = txtSCTuNgay.Value
            ' DateDiff counts whole days and the loop includes both ends, so a range from the 1st
            ' to the 3rd gives 2 and produces 3 rows. An end date before the start date gives no
            ' rows.
            Dim iDem As Integer = DateDiff(Microsoft.VisualBasic.DateInterval.Day, txtSCTuNgay.Value, txtSCDenNgay.Value)

            For i = 0 To iDem
                Dim r As DataRow = oDtSCNgay_.NewRow
                Dim iNgayThucHien As Date = iNgay.AddDays(i)
                ' Saturdays and Sundays start selected only if their checkboxes are ticked;
                ' weekdays always start selected.
                Select Case iNgayThucHien.DayOfWeek
                    Case DayOfWeek.Saturday
                        r("chon") = chkSCT7.Checked
                    Case DayOfWeek.Sunday
                        r("chon") = chkSCCN.Checked
                    Case Else
                        r("chon") = True
                End Select
                r("thu") = LayTenThu(iNgayThucHien.DayOfWeek)
                ' When chkngayylenh is ticked, every row shares one order date: txtNgay if
                ' chktheongayyl is ticked, otherwise the range start date. When it is not ticked,
                ' the order date equals each row's own date.
                If chkngayylenh.Checked = True Then
                    If chktheongayyl.Checked = True Then
                        r("ngayyl") = txtNgay.Value.ToString("dd/MM/yyyy")
                    Else
                        r("ngayyl") = iNgay.ToString("dd/MM/yyyy")
                    End If
                Else
                    r("ngayyl") = iNgayThucHien.ToString("dd/MM/yyyy")
                End If

                r("ngayth") = iNgayThucHien.ToString("dd/MM/yyyy")
                r("ngoaigio") = 0
                oDtSCNgay_.Rows.Add(r)
            Next
        End If
        ' The range controls follow chkSCT7, so they are disabled in same-day mode.
        chkSCCN.Enabled = chkSCT7.Enabled
        txtSCTuNgay.Enabled = chkSCT7.Enabled
        txtSCDenNgay.Enabled = chkSCT7.Enabled
        dgvSCNgay.AutoGenerateColumns = False
        dgvSCNgay.DataSource = oDtSCNgay_
        dgvSCNgay.BringToFront()
    End Sub
    Private Sub chkngayylenh_CheckedChanged(sender As Object, e As EventArgs) Handles chkngayylenh.CheckedChanged, chktheongayyl.CheckedChanged
        ' Saves the checkbox state under the control's name. Because VB's True is -1, negating it
        ' stores 1 for checked and 0 for unchecked. The day list is then rebuilt with the new
        ' setting.
        ModSystem.mIni_.WriteString(sender.Name, Me.Name, Nothing) = -sender.Checked
        LayNgaySaoChep()
    End Sub

#End Region

#Region "Lấy chi tiết sao chép"
    ''' <summary>
    ''' Builds the list of order lines offered for copying, with a "chon" column the user ticks.
    ''' </summary>
    Private Sub LayChiTietSaoChep()
        oDtSCChiTiet_ = Nothing
        ' Keeps only grouped rows whose group type is 2 and whose bold value is 0.
        Dim drChiTiet = oGridGrouper.GroupingSource.Select(ColGrNames.GroupType & " = " & 2 & " AND bold = 0")
        ' CopyToDataTable throws on an empty array, so Clone supplies an empty table with the same
        ' schema.
        If drChiTiet.Length = 0 Then
            oDtSCChiTiet_ = oGridGrouper.GroupingSource.Clone
        Else
            oDtSCChiTiet_ = drChiTiet.CopyToDataTable
        End If

        Dim sArr = {"mienphi", "boquatamung", "maloaik", "makk", "tenkk", "mathanhtoanct", "mathanhtoan", "stt", "mahh", "maview", "tenhh", "tendonvitinh", "dongia", "soluong", "tyle", "thanhtien", "tienchenhdm",
                    "ghichu", "cachdung"}
        ' Service mode adds the thekhongthuchenh and matldv columns. ToTable needs every listed
        ' column to exist in the source table.
        If chkKeDichVu.Checked Then
            sArr = {"mienphi", "boquatamung", "maloaik", "makk", "tenkk", "mathanhtoanct", "mathanhtoan", "stt", "mahh", "maview", "tenhh", "tendonvitinh", "dongia", "soluong", "tyle", "thanhtien", "tienchenhdm",
                    "thekhongthuchenh", "ghichu", "cachdung", "matldv"}
        End If
        oDtSCChiTiet_ = oDtSCChiTiet_.DefaultView.ToTable(False, sArr)
        ' The "chon" column defaults to False, so every line starts unselected.
        If oDtSCChiTiet_ IsNot Nothing AndAlso Not oDtSCChiTiet_.Columns.Contains("chon") Then
            Dim dcChon As DataColumn = New DataColumn("chon", GetType(Boolean))
            dcChon.DefaultValue = False
            oDtSCChiTiet_.Columns.Add(dcChon)
        End If
        ' Marks all rows Unchanged, so later row states reflect only edits made in the grid.
        oDtSCChiTiet_.AcceptChanges()
        ' Applies the stored layout sDDSaoChep_ to the grid before binding the table.
        DinhDangLuoi(dgvSCDanhSach, oDtSCChiTiet_, sDDSaoChep_)
        dgvSCDanhSach.DataSource = oDtSCChiTiet_
    End Sub

#End Region


End Class

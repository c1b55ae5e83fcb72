' Selected slips in the grid are summarized into summary slips, and the summary-slip list is
' loaded for the unapproved and approved tabs. The summarize handler runs a fixed chain of checks,
' and each failure shows a message and exits before anything is written. Only after the user
' confirms does it call sptonghoptralai, write one trail entry per created summary, reload the
' slip list and switch tabs. The two load methods share form state: both fill dtTongPhieuTra, bind
' it to dtgDaTHDSPhieu, set up the checkbox column oDgvc only once, and clear dtPhieuTraLaiTH and
' dtChiTietPhieuTongHop when the list comes back empty.
Imports LrSystemCore
Imports LrHelperCore
Imports LrSystemCore.ModThongTinBaoCao
Imports System.Media

Partial Public Class frmTongHopTraLai
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The checks run in a fixed order (flag, permission, unit permissions, summarizing person,
    ''' selection, attendance, same month, future date, date rule, over-returned patients), and the
    ''' first failure shows its message and exits with nothing written.
    ''' </summary>
    Private Sub btnTongHop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTongHop.Click
        ' When KiemTraTraLaiThuoc equals 1, summarizing is blocked before any permission or
        ' selection is looked at.
        If KiemTraTraLaiThuoc = 1 Then
            ThongBao.Hien(90524)
            Exit Sub
        End If
        If Not Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.tra_lai_thuoc_vat_tu, Quyens.Tong_TongHopTraLai, ChucNang.QUYEN_HAN, "", True) Then Exit Sub

        Dim strmatralai As String = ""
        Dim sDongy As String = ""
        Dim dt1 As DataTable = GetDatatableFromDataSource(dtgPhieuTraLai)
        ' Selected slips are the rows of the grid's data source whose chon column equals 1.
        Dim DrPhieuTraLai() As DataRow = dt1.Select("chon = 1")
        ' The selected ids are joined with commas, so selected rows with matralai 5 and 9 give
        ' "5,9". With no selection the result is an empty string, which is rejected further down.
        strmatralai = String.Join(",", (From p As DataRow In DrPhieuTraLai Select p.Item("matralai")).ToArray)
        Dim strmakcb As String = ""
        sDongy = ""
        ' The distinct patient codes come from DefaultView.ToTable(True, "makcb"), so rows with
        ' makcb A, A, B give "A,B". The length test is needed because CopyToDataTable throws on an
        ' empty row array.
        strmakcb = If(DrPhieuTraLai.Length = 0, "", String.Join(",", (From p In DataTableExtensions.CopyToDataTable(DrPhieuTraLai).DefaultView.ToTable(True, "makcb").Rows Select p("makcb")).ToArray))
        Dim sError As String = ""
        Dim sLoi As String = ""
        ' The units of the selected slips are fetched. Each non-empty unit is checked with
        ' CheckQuyen passing False as its last argument, and failures are collected into sLoi so
        ' that one message lists every slip the user may not summarize.
        Dim dt As DataTable = duLieuLamViec_.StoredToDatatable("gettralaidonnguyen", sError, New Object() {"madonnguyen", SqlDbType.NVarChar, strmatralai})
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
            For Each dr As DataRow In dt.Rows
                If Not IsDBNull(dr("madonnguyen")) AndAlso dr("madonnguyen").ToString.Length > 0 Then
                    If Not Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.quyen_don_evrofen, dr("madonnguyen"), ChucNang.QUYEN_HAN, "", False) Then
                        sLoi &= vbCrLf & " Số phiếu:" & dr("sophieu") & " ngày: " & CDate(dr("ngay")).ToString("dd/MM/yyyy HH:mm")
                    End If
                End If
            Next
        End If
        If sLoi.Length > 0 Then
            ThongBao.Hien(90303, "Bạn không có quyền tổng hợp khoa, kho, đơn nguyên" & sLoi)
            Exit Sub
        End If
        ' Both the text and the Tag are required. The Tag holds the id sent as nguoitonghop, so a
        ' typed name with no Tag set is rejected the same way as an empty box.
        If txtNguoiTongHop.Text = "" Then
            txtNguoiTongHop.Focus()
            ThongBao.Hien(90525)
            Exit Sub
        Else
            If txtNguoiTongHop.Tag Is Nothing OrElse txtNguoiTongHop.Tag.ToString = "" Then
                txtNguoiTongHop.Focus()
                ThongBao.Hien(90525)
                Exit Sub
            End If
        End If

        If strmatralai Is Nothing Then
            ThongBao.Hien(90752)
            Exit Sub
        ElseIf strmatralai.Length = 0 Then
            ThongBao.Hien(90526)
            Exit Sub
        ElseIf CheckChamCong(txtNguoiTongHop.Tag, txtNgayTongHop.Value) = False Then
            MsgBox("Nhân viên " & "<" & txtNguoiTongHop.Text & ">" & " không đi làm trong ngày " & "<" & txtNgayTongHop.Text & ">", MsgBoxStyle.Critical, "Thông báo")
            Exit Sub
        End If
        ' When _bTraLaiThuocVatTuTrongThang is set, checktonghopcungngay receives only the month
        ' number of the summary date. Any row it returns is listed by slip number and date, and
        ' summarizing stops.
        If _bTraLaiThuocVatTuTrongThang Then
            Dim iError As String = "", M As String
            Dim dtt As DataTable = duLieuLamViec_.StoredToDatatable("checktonghopcungngay", iError, "matralai", SqlDbType.NVarChar, strmatralai, "thang", SqlDbType.Int, txtNgayTongHop.Value.Month)
            If dtt IsNot Nothing AndAlso dtt.Rows.Count > 0 Then
                M = ""
                For Each s In dtt.Rows
                    M &= IIf(M = "", "", vbCrLf) & " Số phiếu:" & s("sophieu") & " ngày:" & CDate(s("ngay")).ToString("dd/MM/yyyy HH:mm")
                Next
                ThongBao.Hien(90817, M)
                Exit Sub
            End If
        End If
        ' A summary date later than the current time is refused.
        If txtNgayTongHop.Value > Now Then
            ThongBao.Hien(90527)
            Exit Sub
        End If
        ' kiemTraNgayTongHop returns True to abort and does its own messaging, so the handler
        ' simply exits.
        If kiemTraNgayTongHop(strmatralai, txtNgayTongHop.Value) Then
            Exit Sub
        End If
        'Lấy danh sách bệnh nhân trả > kê
        Dim Cnt As System.Data.DataTable = duLieuLamViec_.StoredToDatatable("SpCheckTraQuaSoLuong", sError, "makcb", SqlDbType.NVarChar, strmakcb)

        Dim dsMAKCB As String()
        ' If any patient has returned more than was prescribed, their codes are shown as a warning
        ' and the handler ends with no confirmation prompt and no summary created.
        If Not IsNothing(Cnt) AndAlso Cnt.Rows.Count > 0 Then
            dsMAKCB = (From r As DataRow In Cnt.Rows Select r("makcb")).Cast(Of String).ToArray
            MsgBox("Bệnh nhân sau có số lượng trả > lượng kê!" & vbCrLf & "Mã KCB:" & Join(dsMAKCB, ","), MsgBoxStyle.Exclamation, "Thông báo")
        Else
            ' Summarizing proceeds only on an explicit Yes.
            If MessageBox.Show(ThongBao.NoiDung(90528), "Yes/no", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                If bTongHopTheoDieuKien > 0 Then
                Else
                    'tổng hợp nhiều phiếu trả lại thành 1 phiếu
                    If bTachTheoKho = True Then
                    ElseIf bTachLoaiDichVu = True Then
                    ElseIf bTachLoaiDichVuThietLap = True Then
                    End If
                End If

                ' The grouping flags and the note are passed straight through. The result is read
                ' as follows: Nothing means the call failed, one table means an error row, and
                ' otherwise table 1 lists the summaries that were created.
                Dim dsTralaiTonghop As DataSet = duLieuLamViec_.StoredToDataset("[sptonghoptralai]",
                                                                              sError,
                                                                              "matralai", SqlDbType.NVarChar, strmatralai,
                                                                              "ngaylap", SqlDbType.DateTime, txtNgayTongHop.Value,
                                                                              "nguoitonghop", SqlDbType.Int, txtNguoiTongHop.Tag,
                                                                              "bTongHopTheoDieuKien", SqlDbType.Int, bTongHopTheoDieuKien,
                                                                              "bTachTheoKho", SqlDbType.Bit, bTachTheoKho,
                                                                              "bTachLoaiDichVu", SqlDbType.Bit, bTachLoaiDichVu,
                                                                              "bTachLoaiDichVuThietLap", SqlDbType.Bit, bTachLoaiDichVuThietLap,
                                                                              "bTraLaiNoThuocVatTu", SqlDbType.Bit, bTraLaiNoThuocVatTu,
                                                                              "sGhichu", SqlDbType.NVarChar, txtghichu.Text
                                                                              )

                ' On call failure the text collected in sError is shown.
                If IsNothing(dsTralaiTonghop) Then
                    ThongBao.Hien(71400, sError)
                    Exit Sub
                ElseIf (dsTralaiTonghop.Tables.Count = 1) Then
                    Dim oDr As DataRow = dsTralaiTonghop.Tables(0).Rows(0)
                    ThongBao.Hien(oDr("maloi"), oDr("noidung"))
                    Exit Sub
                End If
                Dim str As String
                ' One user-trail entry is written for each created summary, including its list of
                ' detail pelrimex.
                For Each dr As DataRow In dsTralaiTonghop.Tables(1).Rows
                    ' Each entry records the summary id, number, creation time to the minute,
                    ' summarizer and the dsmatralaict list in {…} blocks separated by line feeds.
                    str = "" & vbLf & "Tổng hợp trả lại phiếu:" & vbLf _
                        & "matralaith = {" & dr("matralaith") & "}," & vbLf _
                        & "sophieu = {" & dr("sophieu") & "}," & vbLf _
                        & "ngaylap = {" & CDate(dr("ngaylap")).ToString("dd/MM/yyyy HH:mm") & "}," & vbLf _
                        & "nguoitonghop = {" & dr("nguoitonghop").ToString & "}," & vbLf _
                        & "matralaict = {" & dr("dsmatralaict") & "}" & vbLf


                    LuuVetNguoiDung(DuLieuLV.ThemMoi, str, "Tổng hợp trả lại")
                Next

                ThongBao.Hien(90529)
                ' The slip list is reloaded for the selected department. If no rows remain, the
                ' detail table is cleared so it does not keep showing items from slips that are
                ' gone.
                loadPhieuTraLai(cbbKhoa.SelectedValue)
                If dtgPhieuTraLai.Rows.Count = 0 Then
                    If dtthuocVatTu IsNot Nothing Then
                        dtthuocVatTu.Clear()
                    End If
                End If
                ' The view switches to the summarized tab so the user sees the result.
                TabTongHop.SelectedTab = TabPageDaTongHop
            End If
        End If

    End Sub
    Private Sub btnThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThoat.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Loads the summaries with daduyet False for a department, where DBNull means all departments,
    ''' filtered by the date range, the signing state and the stores chosen in multichonkho.
    ''' </summary>
    Private Sub loadTongHopChuaDuyet(ByVal makk As Object)
        Dim dr As DataRow
        Dim dt As DataTable
        Dim So_makk_xuatkho As String = ""
        If DuocDuyet Then
            ' Only when DuocDuyet and bTachTheoKho are set for a non-admin user are the stores
            ' they may use collected. The list begins with a comma, for example ",3,7"; in every
            ' other case makkquyen is sent as an empty string.
            If bTachTheoKho And Not IsAdmin() Then
                dt = duLieuLamViec_.StoredToDatatable("spgetdmkktheoquyen", msg, "inguoidungid", SqlDbType.Int, IIf(IsAdmin(), DBNull.Value, iMaNguoiDung_), "maloaikk", SqlDbType.NVarChar, "1")
                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                    For Each dr In dt.Rows
                        So_makk_xuatkho = So_makk_xuatkho & "," & dr("makk")
                    Next
                End If
            End If
        End If
        ' An empty multichonkho selection is sent as DBNull. trangthaiky is 1 for unsigned, 2 for
        ' signed and 0 when neither radio is checked.
        dtTongPhieuTra = duLieuLamViec_.StoredToDatatable("[spgettralaith]", msg, "makk", SqlDbType.Int, makk,
                                                  "makkquyen", SqlDbType.NVarChar, So_makk_xuatkho,
                                                  "makkxuat", SqlDbType.NVarChar, IIf(multichonkho.SelectedString <> "", multichonkho.SelectedString, DBNull.Value),
                                                  "daduyet", SqlDbType.Bit, False,
                                                  "tungay", SqlDbType.DateTime, txtTuNgay.Value,
                                                  "denngay", SqlDbType.DateTime, txtDenNgay.Value,
                                                  "trangthaiky", SqlDbType.Int, IIf(rdochuaky.Checked, 1, IIf(rdodaky.Checked, 2, 0)))
        Me.dtgDaTHDSPhieu.AutoGenerateColumns = False
        ' Columns are built only once, from sDinhDangdtgDaTHDSPhieu_ with the "dgvc" prefix. The
        ' oDgvc test also keeps the multi-check wiring from being attached twice.
        If Me.dtgDaTHDSPhieu.ColumnCount = 0 OrElse IsNothing(Me.dtgDaTHDSPhieu.Columns.Item("dgvcmatralaith")) Then
            If IsNothing(oDgvc) Then
                DinhDangLuoi(Me.dtgDaTHDSPhieu, dtTongPhieuTra, sDinhDangdtgDaTHDSPhieu_, 0UI, "dgvc", False, False, False)
                If Not IsNothing(Me.dtgDaTHDSPhieu.Columns("dgvcbchon")) Then
                    oDgvc = Me.dtgDaTHDSPhieu.Columns("dgvcbchon")
                    GridMultiTongPhieuTra.SetMultiCheckEnabled(oDgvc, True, True)
                End If
            End If
        End If
        If dtTongPhieuTra IsNot Nothing AndAlso dtTongPhieuTra.Rows.Count > 0 Then
            For Each dtr As DataRow In dtTongPhieuTra.Rows
                ' Summaries whose creation time matches the summary date box to the minute are
                ' pre-ticked, so ones just created come up selected. For example, 14:05:30 and
                ' 14:05:10 both format to 14:05 and match.
                If CDate(dtr("ngaylap")).ToString("dd/MM/yyyy HH:mm") = txtNgayTongHop.Value.ToString("dd/MM/yyyy HH:mm") Then
                    dtr("bchon") = True
                End If
            Next
        End If
        ' The current summary row is dropped before rebinding, so a row from the old table is not
        ' reused.
        oDrPhieuTH = Nothing
        Me.dtgDaTHDSPhieu.DataSource = dtTongPhieuTra
        Me.dtgDaTHDSPhieu.Columns("dgvcngayduyet").Visible = False
        ' The store-name column is shown only when all departments are listed, because otherwise
        ' every row shares the same one.
        If makk Is DBNull.Value Then
            Me.dtgDaTHDSPhieu.Columns("dgvctenkk").Visible = True
        Else
            Me.dtgDaTHDSPhieu.Columns("dgvctenkk").Visible = False
        End If
        ' An empty result clears the dependent slip and detail tables so they do not keep data
        ' from the previous list.
        If dtTongPhieuTra IsNot Nothing AndAlso dtTongPhieuTra.DefaultView.Count = 0 Then
            If dtPhieuTraLaiTH IsNot Nothing Then dtPhieuTraLaiTH.Clear()
            If dtChiTietPhieuTongHop IsNot Nothing Then dtChiTietPhieuTongHop.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Same loading steps as the unapproved list, except that daduyet is True, the approval-date
    ''' column is shown and no rows are pre-ticked.
    ''' </summary>
    Private Sub loadTongHopdaDuyet(ByVal makk As Object)
        Dim dr As DataRow
        Dim dt As DataTable
        Dim So_makk_xuatkho As String = ""
        If DuocDuyet Then
            If bTachTheoKho And Not IsAdmin() Then
                dt = duLieuLamViec_.StoredToDatatable("spgetdmkktheoquyen", msg, "inguoidungid", SqlDbType.Int, IIf(IsAdmin(), DBNull.Value, iMaNguoiDung_), "maloaikk", SqlDbType.NVarChar, "1")
                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                    For Each dr In dt.Rows
                        So_makk_xuatkho = So_makk_xuatkho & "," & dr("makk")
                    Next
                End If
            End If
        End If
        dtTongPhieuTra = duLieuLamViec_.StoredToDatatable("[spgettralaith]", msg, "makk", SqlDbType.Int, makk,
                                                  "makkxuat", SqlDbType.NVarChar, IIf(multichonkho.SelectedString <> "", multichonkho.SelectedString, DBNull.Value),
                                                  "makkquyen", SqlDbType.NVarChar, So_makk_xuatkho,
                                                  "daduyet", SqlDbType.Bit, True,
                                                  "tungay", SqlDbType.DateTime, txtTuNgay.Value,
                                                  "denngay", SqlDbType.DateTime, txtDenNgay.Value,
                                                  "trangthaiky", SqlDbType.Int, IIf(rdochuaky.Checked, 1, IIf(rdodaky.Checked, 2, 0)))
        Me.dtgDaTHDSPhieu.AutoGenerateColumns = False
        If Me.dtgDaTHDSPhieu.ColumnCount = 0 OrElse IsNothing(Me.dtgDaTHDSPhieu.Columns.Item("dgvcmatralaith")) Then
            If IsNothing(oDgvc) Then
                DinhDangLuoi(Me.dtgDaTHDSPhieu, dtTongPhieuTra, sDinhDangdtgDaTHDSPhieu_, 0UI, "dgvc", False, False, False)
                If Not IsNothing(Me.dtgDaTHDSPhieu.Columns("dgvcbchon")) Then
                    oDgvc = Me.dtgDaTHDSPhieu.Columns("dgvcbchon")
                    GridMultiTongPhieuTra.SetMultiCheckEnabled(oDgvc, True, True)
                End If
            End If
        End If
        oDrPhieuTH = Nothing
        Me.dtgDaTHDSPhieu.DataSource = dtTongPhieuTra
        ' The approval date is meaningful only for approved summaries, so this list shows the
        ' column the unapproved list hides.
        Me.dtgDaTHDSPhieu.Columns("dgvcngayduyet").Visible = True
        If makk Is DBNull.Value Then
            Me.dtgDaTHDSPhieu.Columns("dgvctenkk").Visible = True
        Else
            Me.dtgDaTHDSPhieu.Columns("dgvctenkk").Visible = False
        End If
        If dtTongPhieuTra IsNot Nothing AndAlso dtTongPhieuTra.DefaultView.Count = 0 Then
            If dtPhieuTraLaiTH IsNot Nothing Then dtPhieuTraLaiTH.Clear()
            If dtChiTietPhieuTongHop IsNot Nothing Then dtChiTietPhieuTongHop.Clear()
        End If
    End Sub
End Class

' Loads, edits and saves an automatic bed-fee calculation for one visit (sMaKcb_), and keeps the
' form's own calculation settings. NapTinhToan fills the shared tables oDtXP_, oDtCP_ and oDtTN_
' from one stored procedure and binds them to the grids. btnLuu_Click later reads oDtCP_ back,
' flattens it into "[@]"-separated text records and sends them to spinstiengiuongtudong. Time
' ranges and flags go to the registry through NapThietLap and btnLuuThietLap_Click, while the
' setup grid dgvTL tracks added or edited rows with bThemTL_ and bSuaTL_ between its dirty-state,
' validating and validated events.
Imports System.Text.RegularExpressions
Imports LrSystemCore
Imports LrHelperCore
Imports System.Data.SqlClient

Partial Public Class frmTinhGiuongTuDong
    Inherits System.Windows.Forms.Form

    Private Sub btnLuu_Click(sender As Object, e As EventArgs) Handles btnLuu.Click
        ' When TrangThai reports True for this visit, the save stops before any data is built.
        If TrangThai(sMaKcb_, 0, False, True) Then
            Return
        End If

        ' Each dgvKhoa column holds one treatment record in its row-0 cell, and header records are
        ' built from these, so an empty grid leaves nothing to save.
        If dgvKhoa.ColumnCount = 0 Then
            ThongBao.Hien(53010)
            Return
        End If

        Me.Cursor = Cursors.WaitCursor

        Dim sPhieu As String = ""
        Dim sChiTiet As String = ""
        Dim sMaXep As String = ""

        ' The work is done on a copy because dgvCP is bound to oDtCP_, and setting RowFilter on
        ' the original's DefaultView would change what the grid shows.
        Dim oDtTemp = oDtCP_.Copy
        oDtTemp.DefaultView.RowFilter = "ngay <> ''"

        ' The distinct ToTable keeps one row per (mathanhtoan, ngay) pair. For example, three cost
        ' lines of treatment 5 on days A, A and B give two header records.
        oDtTemp = oDtTemp.DefaultView.ToTable("ngaylapphieu", True, "mathanhtoan", "ngay")

        For iC = 0 To dgvKhoa.ColumnCount - 1
            Dim oCer = CType(dgvKhoa(iC, 0), DataGridViewLrTextBoxCell)
            Dim oRow = oCer.LrBanGhiMR
            ' The filter value is concatenated without quotes, so madieutri is compared as a
            ' number against mathanhtoan.
            Dim aRowK As DataRow() = oDtTemp.Select("mathanhtoan = " & oRow("madieutri"))
            For Each oRowK In aRowK
                ' Each header record is prefixed with "[@]", and its fields are comma-separated in
                ' a fixed order: makcb, quoted day, manv, madieutri, makk, maphong.
                sPhieu &= "[@]"
                sPhieu &= oRow("makcb").ToString & ","
                sPhieu &= "'" & oRowK("ngay").ToString & "',"
                sPhieu &= oRow("manv") & ","
                sPhieu &= oRow("madieutri") & ","
                sPhieu &= oRow("makk") & ","
                sPhieu &= oRow("maphong")
            Next
        Next
        If sPhieu <> "" Then
            ' Only the first separator is removed, so "[@]a[@]b" becomes "a[@]b".
            sPhieu = sPhieu.Substring("[@]".Length)
        End If
        ' Only real item lines are sent. Group headers, the grouper's new-row placeholder and rows
        ' with bold set are skipped; bold rows are also the ones hidden by the grid filter.
        Dim aRow As DataRow() = oDtCP_.Select(ColGrNames.IsGroupHeader & " = 0 AND " & ColGrNames.IsNewRow & " = 0 AND bold = 0")
        For Each oRow As DataRow In aRow
            sChiTiet &= "[@]"
            sChiTiet &= oRow("mathanhtoan").ToString & ","
            sChiTiet &= oRow("mahh").ToString & ","
            ' Text values are wrapped as N'...' with embedded single quotes doubled, so the
            ' receiving procedure can use them as SQL string literals.
            sChiTiet &= "N'" & oRow("tenhh").ToString.Replace("'", "''") & "',"
            sChiTiet &= oRow("makhoan").ToString & ","
            sChiTiet &= oRow("stt").ToString & ","
            ' A decimal comma is turned into a point, so "12,5" is sent as "12.5" whatever the
            ' client culture is.
            sChiTiet &= oRow("dongia").ToString.Replace(",", ".") & ","
            sChiTiet &= oRow("soluong").ToString.Replace(",", ".") & ","
            sChiTiet &= oRow("thanhtien").ToString.Replace(",", ".") & ","
            sChiTiet &= oRow("tyle").ToString.Replace(",", ".") & ","
            ' A VB Boolean True converts to -1, so multiplying by -1 sends 1 for True and 0 for
            ' False.
            sChiTiet &= oRow("ladichvu") * -1 & ","
            sChiTiet &= oRow("phuthu") * -1 & ","
            sChiTiet &= oRow("maxep") & ","
            sChiTiet &= "N'" & oRow("ghichu").ToString.Replace("'", "''") & "',"
            sChiTiet &= "'" & oRow("ngay").ToString & "'"
            ' Arrangement codes are gathered as ",a,b". The leading comma is dropped when the IN
            ' list is built below.
            If oRow("maxep").ToString <> "" Then
                sMaXep &= "," & oRow("maxep")
            End If
        Next
        If sChiTiet <> "" Then
            sChiTiet = sChiTiet.Substring("[@]".Length)
        End If

        ' When there are no detail lines at all, a message is shown and the wait cursor is reset
        ' before returning.
        If sChiTiet = "" Then
            ThongBao.Hien(53011)
            Me.Cursor = Cursors.Default
            Return
        End If

        If sMaXep <> "" Then
            ' The maxep list goes into the IN clause without quotes, which matches the numeric
            ' maxep codes.
            Dim aRowM As DataRow() = oDtXP_.Select("maxep IN (" & sMaXep.Substring(1) & ")")
            If aRowM.Length <> 0 Then
                Dim sChiThiInLai As String = ""
                For Each oRowM In aRowM
                    ' Only arrangements whose datinh flag is set are listed in the warning, each
                    ' on its own line as "[code] room-bed (from-to)".
                    If ValBoolean(oRowM!datinh) Then
                        sChiThiInLai &= vbCrLf & "[" & oRowM!maxep & "] "
                        sChiThiInLai &= oRowM!tenphong.ToString & "-" & oRowM!sogiuong.ToString
                        sChiThiInLai &= " (" & CDate(oRowM!tungay).ToString("dd/MM/yyyy HH:mm") & "-"
                        sChiThiInLai &= CDate(oRowM!denngay).ToString("dd/MM/yyyy HH:mm") & ")"
                    End If
                Next
                ' Because of AndAlso, the confirmation appears only when at least one entry was
                ' listed, and choosing Cancel aborts the save.
                If sChiThiInLai <> "" AndAlso ThongBao.Hien(53062, sChiThiInLai.Substring(1)) = MsgBoxResult.Cancel Then
                    Me.Cursor = Cursors.Default
                    Return
                End If
            End If
        End If

        Dim sLoi As String = ""
        ' The string array pairs the two output parameter names with their sizes. aTin is then
        ' read as the numeric code at index 0 and the message text at index 1.
        Dim aTin As Object() = duLieuLamViec_.StoredExecReturn("spinstiengiuongtudong", sLoi,
            New String() {"thongbao1", "8", "thongbao2", "4000"},
            "makcb", SqlDbType.NVarChar, sMaKcb_,
            "phieu", SqlDbType.NVarChar, sPhieu,
            "chitiet", SqlDbType.NVarChar, sChiTiet,
            "ailam", SqlDbType.NVarChar, AiLam(),
            "thongbao1", SqlDbType.Int, 0,
            "thongbao2", SqlDbType.NVarChar, ""
            )

        ' A non-empty sLoi means the call itself failed; in that case the output values are not
        ' examined.
        If sLoi <> "" Then
            ThongBao.Hien(51002, sLoi)
        Else
            ' A non-zero returned code is shown as a message number, with the returned text as its
            ' argument.
            If aTin(0) <> 0 Then
                ThongBao.Hien(aTin(0), aTin(1))
            Else
                ' The returned text can contain the tokens [{56004}] and [{56005}], which are
                ' replaced by the texts of those message numbers before it is shown.
                aTin(1) = aTin(1).ToString().Replace("[{56004}]", ThongBao.NoiDung(56004))
                aTin(1) = aTin(1).ToString().Replace("[{56005}]", ThongBao.NoiDung(56005))

                If aTin(1).ToString <> "" Then
                    ThongBao.Hien(aTin(1).ToString)
                End If
                ThongBao.Hien(51003)
                ' Setting DialogResult closes the form when it is shown as a dialog, telling the
                ' caller the save succeeded.
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        End If

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnThoat_Click(sender As Object, e As EventArgs) Handles btnThoat.Click
        ' When Huy returns True, the form stays open.
        If Huy() Then Return
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnLuuThietLap_Click(sender As Object, e As EventArgs) Handles btnLuuThietLap.Click
        ' Only an administrator may change these shared settings.
        If IsAdmin() = False Then
            ThongBao.Hien(51009)
            Return
        End If

        ' Each time range is stored as "from|to", the same format NapThietLap splits on "|".
        SetRegedit("DanhMucPhongGiuong", "BuoiSang", txtBuoiSangTu.Text & "|" & txtBuoiSangDen.Text)
        SetRegedit("DanhMucPhongGiuong", "BuoiChieu", txtBuoiChieuTu.Text & "|" & txtBuoiChieuDen.Text)
        SetRegedit("DanhMucPhongGiuong", "TachTheoNgay", chkTachTheoNgay.CheckedNumber)
        SetRegedit("DanhMucPhongGiuong", "KhongThemChiPhi", chkKhongThemChiPhi.CheckedNumber)

        Dim sLoi As String = ""
        ' The setup grid's data table is written back through CNDLServer, with this query
        ' describing the target table.
        If duLieuLamViec_.CNDLServer(dgvTL.DataSource, "select * from thietlaptiengiuongtudong", sLoi) = False Then
            ThongBao.Hien(51032, sLoi)
            Return
        End If

        ThongBao.Hien(51035)
    End Sub

    Private Sub chkKhongThemChiPhi_CheckedChanged(sender As Object, e As EventArgs) Handles chkKhongThemChiPhi.CheckedChanged
        ' When checked, the form goes read-only: the date picker is hidden, the panel narrows from
        ' 250 to 120, new cost rows are blocked, and the day and surcharge columns are shown.
        cboNgayLapPhieu.Visible = Not chkKhongThemChiPhi.Checked
        pnCongPhieu.Width = If(chkKhongThemChiPhi.Checked, 120, 250)
        dgvCP.ReadOnly = chkKhongThemChiPhi.Checked
        oGridGrouper.AllowUserToAddRows = Not chkKhongThemChiPhi.Checked

        If dgvCP.Columns.Contains("dgvcngay") Then
            dgvCP.Columns("dgvcngay").Visible = chkKhongThemChiPhi.Checked
        End If
        If dgvCP.Columns.Contains("dgvcphuthu") Then
            dgvCP.Columns("dgvcphuthu").Visible = chkKhongThemChiPhi.Checked
        End If

        ' The date picker's handler is re-run so that whatever depends on its value follows the
        ' new mode.
        cboNgayLapPhieu_ValueChanged(cboNgayLapPhieu, New LrComboBoxValueChangedEventArgs(LrComboBoxChangedType.Selected))
    End Sub

    Private Sub dgvTL_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgvTL.CellEnter
        ' CheDoThietKe returning True makes the handler skip all of its cell setup.
        If CheDoThietKe() Then Return
        If TypeOf dgvTL(e.ColumnIndex, e.RowIndex) Is DataGridViewLrTextBoxCell = False Then
            Return
        End If

        Dim oLrCell As DataGridViewLrTextBoxCell = dgvTL(e.ColumnIndex, e.RowIndex)
        ' Only the maview and tenhh cells get a lookup filter; entering any other cell changes
        ' nothing.
        Select Case oLrCell.OwningColumn.Name
            Case "dgvcmaview"
            Case "dgvctenhh"
            Case Else
                Return
        End Select

        If dgvTL.Rows(e.RowIndex).DataBoundItem Is Nothing Then
            ' The filter "1 = 2" matches no row, so the lookup list stays empty on a row not yet
            ' bound to data.
            oLrCell.LrDieuKienLoc = "1 = 2"
        Else
            Dim oRow As DataRow = CType(dgvTL.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
            ' Rows with mathietlap 0 or 1 are fixed, so their item cells cannot be edited.
            oLrCell.ReadOnly = (oRow!mathietlap <= 1)

            If dgvTL.Columns.Contains("dgvcmakhoan") AndAlso oRow!makhoan.ToString <> "" Then
                ' makhoan lists are matched with surrounding commas. For example, makhoan 3
                ' matches ",1,3,5," but not ",13,".
                oLrCell.LrDieuKienLoc = "makhoan LIKE '%," & oRow!makhoan.ToString & ",%'"
            Else
                oLrCell.LrDieuKienLoc = "1 = 2"
            End If
        End If
    End Sub

    Private Sub dgvTL_UserAddedRow(sender As Object, e As DataGridViewRowEventArgs) Handles dgvTL.UserAddedRow
        ' The flag marks the current row as new, so later dirty changes are not counted as edits
        ' until RowValidated resets it.
        bThemTL_ = True
        Dim oDong = CType(dgvTL.CurrentRow.DataBoundItem, DataRowView).Row
        ' New setup rows get MAX(mathietlap) + 1. Compute returns DBNull on an empty table, so
        ' numbering then starts at 2, keeping pelrimex 0 and 1 for the fixed rows that are read-only.
        oDong("mathietlap") = oDtTL_.Compute("MAX(mathietlap) + 1", "")

        If IsDBNull(oDong("mathietlap")) Then
            oDong("mathietlap") = 2
        End If
    End Sub

    Private Sub dgvTL_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dgvTL.CurrentCellDirtyStateChanged
        ' Changes are counted as edits only on existing rows, not on a row just added.
        If bThemTL_ = False Then
            bSuaTL_ = True
        End If
    End Sub

    Private Sub dgvTL_RowValidating(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dgvTL.RowValidating
        ' Rows the user neither added nor changed are not validated.
        If (bThemTL_ OrElse bSuaTL_) = False Then Return
        If dgvTL.CurrentRow Is Nothing Then Return
        If dgvTL.CurrentRow.DataBoundItem Is Nothing Then Return

        Dim oDong = CType(dgvTL.CurrentRow.DataBoundItem, DataRowView).Row
        ' Fixed rows never keep an item, so their item fields are cleared and the row is accepted.
        If oDong!mathietlap <= 1 Then
            oDong!mahh = DBNull.Value
            oDong!maview = DBNull.Value
            oDong!tenhh = DBNull.Value
            Return
        End If
        ' Cancel is set first, so that an early return after a failed required-field check keeps
        ' the user on the row.
        e.Cancel = True

        If ChuaNhapOLuoi(dgvTL, e.RowIndex, "makhoan", 51040, , "dgvc") Then Return
        If ChuaNhapOLuoi(dgvTL, e.RowIndex, "mahh", 51040, , "dgvc") Then Return

        e.Cancel = False
    End Sub

    Private Sub dgvTL_RowValidated(sender As Object, e As DataGridViewCellEventArgs) Handles dgvTL.RowValidated
        ' Both flags are reset once a row is accepted, so the next row starts unmarked.
        bThemTL_ = False
        bSuaTL_ = False
    End Sub

    Private Sub btnThietLap_Click(sender As Object, e As EventArgs) Handles btnThietLap.Click
        ' The "no added costs" option is shown only when bTaiKhoanPhanMem_ is set.
        chkKhongThemChiPhi.Visible = bTaiKhoanPhanMem_

        pnThietLap.BringToFront()
        pnThietLap.Visible = Not pnThietLap.Visible
    End Sub

    Private Sub NutBam(Optional sThietLap As String = "1113")
        ' Exactly four characters, each from 0 to 4, are required. The regex removes every allowed
        ' digit, so "1113" leaves nothing, while "1153" leaves "5" and the layout is ignored.
        If sThietLap.Length <> 4 OrElse Regex.Replace(sThietLap, "(0|1|2|3|4)", String.Empty) <> "" Then
            Return
        End If

        Dim iLeft As Integer = 0
        Dim iTop As Integer = btnThoat.Location.Y
        Dim iCao As Integer = 3

        ' The characters are read from right to left, one per button: Thoat, Luu, TinhToan,
        ' TaiLai. The same position variables are passed to each call in that order.
        DinhViNutBam(sThietLap.Chars(3), btnThoat, iLeft, iTop, iCao)
        DinhViNutBam(sThietLap.Chars(2), btnLuu, iLeft, iTop, iCao)
        DinhViNutBam(sThietLap.Chars(1), btnTinhToan, iLeft, iTop, iCao)
        DinhViNutBam(sThietLap.Chars(0), btnTaiLai, iLeft, iTop, iCao)
    End Sub

    Private Sub NapThietLap()
        ' Without stored values, the morning defaults to 00:00-10:59, the afternoon to
        ' 11:00-23:59, splitting by day is on and "no added costs" is off.
        Dim sBuoiSang As String = CStr(GetRegedit("DanhMucPhongGiuong", "BuoiSang", "00:00|10:59"))
        Dim sBuoiChieu As String = CStr(GetRegedit("DanhMucPhongGiuong", "BuoiChieu", "11:00|23:59"))
        chkTachTheoNgay.Checked = CBool(GetRegedit("DanhMucPhongGiuong", "TachTheoNgay", 1))
        chkKhongThemChiPhi.Checked = CBool(GetRegedit("DanhMucPhongGiuong", "KhongThemChiPhi", 0))

        Dim aBuoiSang() As String = sBuoiSang.Split("|"c)
        Dim aBuoiChieu() As String = sBuoiChieu.Split("|"c)

        txtBuoiSangTu.Text = aBuoiSang(0)
        txtBuoiSangDen.Text = aBuoiSang(1)
        txtBuoiChieuTu.Text = aBuoiChieu(0)
        txtBuoiChieuDen.Text = aBuoiChieu(1)

        Dim sLoi As String = ""
        ' The setup rows depend on the visit and on the discharge date currently in txtNgayRaVien.
        oDtTL_ = duLieuLamViec_.StoredToDatatable("spgetthietlaptiengiuongtudong", sLoi,
                                                  "makcb", SqlDbType.NVarChar, sMaKcb_,
                                                  "ngaylp", SqlDbType.SmallDateTime, txtNgayRaVien.Value
                                                  )
        If oDtTL_ Is Nothing OrElse sLoi <> "" Then
            ThongBao.Hien(51031, sLoi)
            Return
        End If

        DinhDangLuoi(dgvTL, oDtTL_, sDinhDangTL_)
        dgvTL.DataSource = oDtTL_
        dgvTL.AllowUserToAddRows = True
    End Sub

    Private Function LayBenhNhan() As DataRow
        Dim sLoi As String = ""
        Dim sDSMaK As String = ""
        Dim sDSMaT As String = ""
        ' The characters # and $ are stripped before the code is parsed.
        Dim sMaKCB As String = txtMaKCB.Text.Replace("#", "").Replace("$", "")

        Dim sMaK As String
        ' A code of ten or more characters is used as is. A shorter one is expanded into candidate
        ' codes, each a two-digit year followed by eight zero-padded digits.
        If sMaKCB.Length >= 10 Then
            sDSMaK = "," & sMaKCB
            sDSMaT &= sMaKCB
        Else
            ' With the current year YY, input "123" gives the candidates YY00000123 and, on the
            ' next step, the previous year's code.
            sMaK = Now.ToString("yy") & Strings.Right(New String("0"c, 8) & sMaKCB, 8)
            sDSMaK &= "," & sMaK
            sDSMaT &= If(sDSMaT <> "", " " & _HOAC_ & " ", "") & sMaK

            sMaK = (CDbl(Now.ToString("yy")) - 1).ToString("00") & Strings.Right(New String("0"c, 8) & sMaKCB, 8)
            sDSMaK &= "," & sMaK
            sDSMaT &= If(sDSMaT <> "", " " & _HOAC_ & " ", "") & sMaK

            ' The first two characters are also tried as the year, so "123" gives the extra
            ' candidate 1200000003.
            If sMaKCB.Length > 2 AndAlso sMaKCB.Length <= 10 Then
                sMaK = sMaKCB.Substring(0, 2) & Strings.Right(New String("0"c, 8) & sMaKCB.Substring(2), 8)
                sDSMaK &= "," & sMaK
                sDSMaT &= If(sDSMaT <> "", " " & _HOAC_ & " ", "") & sMaK
            End If
        End If
        ' sDSMaK is sent as a comma-separated list, while sDSMaT joins the same candidates with
        ' _HOAC_ for the not-found message.
        If sDSMaK <> "" Then sDSMaK = sDSMaK.Substring(1)

        Dim oDT As DataTable = duLieuLamViec_.StoredToDatatable("spgettthanhchinh", sLoi, "makcb", SqlDbType.NVarChar, sDSMaK)

        If oDT Is Nothing OrElse sLoi <> "" Then
            ThongBao.Hien(52011)
            Return Nothing
        End If

        If oDT.Rows.Count = 0 Then
            ThongBao.Hien(52012, sDSMaT)
            Return Nothing
        End If

        ' When several candidates match, only the first returned row is used.
        Return oDT.Rows(0)
    End Function

    Private Sub NapTinhToan()
        Dim sLoi As String = ""

        Me.Cursor = Cursors.WaitCursor

        ' kieuke follows the checkbox: TinhNgayKhuyenLuu when no costs are to be added,
        ' TinhNgayLuu otherwise.
        Dim oDS As DataSet = duLieuLamViec_.StoredToDataset("spcaltiengiuongtudong", sLoi,
                                                            "makcb", SqlDbType.NVarChar, sMaKcb_,
                                                            "ngayravien", SqlDbType.SmallDateTime, txtNgayRaVien.Value,
                                                            "kieuke", SqlDbType.Int, If(chkKhongThemChiPhi.Checked, KeYLenh.TinhNgayKhuyenLuu, KeYLenh.TinhNgayLuu)
                                                            )
        If oDS Is Nothing OrElse sLoi <> "" Then
            ThongBao.Hien(51002, sLoi)
            Me.Cursor = Cursors.Default
            Return
        End If

        ' The result tables are taken by position: 0 arrangements, 1 and 2 single-value day
        ' counts, 3 cost lines, 4 oDtTN_.
        oDtXP_ = oDS.Tables(0)
        For Each oRow As DataRow In oDtXP_.Rows
            ' Every arrangement starts selected or unselected according to chkTatCa.
            oRow!chon = chkTatCa.Checked
        Next

        txtSoNgayBN.LrGiaTri = ThayTheRong(oDS.Tables(1)(0)(0), True)
        txtSoNgayTN.LrGiaTri = ThayTheRong(oDS.Tables(2)(0)(0), True)
        oDtCP_ = oDS.Tables(3)

        ' Only "ngay" is tested; the four working columns are added together when it is missing.
        If oDtCP_.Columns.Contains("ngay") = False Then
            oDtCP_.Columns.Add("ngay", GetType(String))
            oDtCP_.Columns.Add("ngaysx", GetType(Date))
            oDtCP_.Columns.Add("maxep", GetType(Int64))
            oDtCP_.Columns.Add("phuthu", GetType(Boolean))
        End If

        ' These defaults give new grid rows phuthu and bold False, tyle 100 and soluong 1, so a
        ' new row passes both the view filter and the save filter.
        oDtCP_.Columns("phuthu").DefaultValue = False

        oDtCP_.Columns("bold").DefaultValue = False
        oDtCP_.Columns("tyle").DefaultValue = 100
        oDtCP_.Columns("soluong").DefaultValue = 1

        oDtCP_.DefaultView.RowFilter = "bold = 0"

        oDtTN_ = oDS.Tables(4)

        DinhDangLuoi(dgvXP, oDtXP_, sDinhDangXP_)
        dgvXP.DataSource = oDtXP_
        dgvCP.DataSource = oDtCP_

        ' Rows are ordered by thutu, then with bold rows first within it, then by stt.
        oGridGrouper.Sort = "thutu,bold DESC,stt"
        oGridGrouper.AllowUserToAddRows = Not chkKhongThemChiPhi.Checked
        dgvCP.ReadOnly = chkKhongThemChiPhi.Checked
        DinhDangLuoi(dgvCP, oDtCP_, sDinhDangCP_)
        ' The mode handler runs after formatting so that the column visibility and read-only state
        ' match the checkbox.
        chkKhongThemChiPhi_CheckedChanged(chkKhongThemChiPhi, New EventArgs)

        ' TaoDieuTri runs only after oDtCP_ and oDtXP_ have been reloaded and bound.
        TaoDieuTri()

        Me.Cursor = Cursors.Default
    End Sub
End Class

' A form that copies the checked rows of a list to a chosen set of days and times by calling the
' stored procedure spsaocheppttt. Load reads the list with spgetthuthuatsaochep and fills the
' filter combo. Choosing a filter date sets the from/to range, and that range rebuilds the day
' table (oDtNgay_); the repeat count rebuilds the time table (oDtGio_). The save button checks all
' three tables, permission, status and each day×time pair, then sends comma-joined keys, days and
' times in one call. The bDangNap_ flag keeps the change handlers silent until Load has restored
' the saved settings.
Imports LrHelperCore

Public Class frmSaoChepThuThuat
    ''' <summary>
    ''' Stays True until Load has restored the layout, checkbox defaults and translation, so
    ''' handlers fired by that restoring do not write settings back or rebuild tables.
    ''' </summary>
    Private bDangNap_ As Boolean = True
    Private sMaKcb_ As String = ""
    Private iMaKk_ As Integer = 0
    Private iMaDieuTri_ As Long = 0
    Private iMaLyDo_ As Integer = 0
    Private bCoThe_ As Boolean = False
    ''' <summary>
    ''' Checkable list rows, generated day rows and time rows respectively; a save needs all three
    ''' to be filled.
    ''' </summary>
    Private oDt_, oDtNgay_, oDtGio_ As DataTable
    ''' <summary>
    ''' Only entry 0 is used, for the dgvDS columns chon, maview and tendichvu; both layout helpers
    ''' are passed index 0.
    ''' </summary>
    Private sDinhDang_() As String = {";chon|H=Chọn|I=0|W=45|A=32;" & _
                                     "maview|H=Mã|I=0|R|W=100|A=0;" & _
                                     "tendichvu|H=Tên phẫu thuật thủ thuật|I=0|R|W=FILL|A=0;", _
                                     "", ""}

    ''' <summary>
    ''' Keeps the identifiers that the load query, the permission check and the per-slot validation
    ''' in btnLuu_Click need later.
    ''' </summary>
    Public Sub New(ByVal sMaKcb As String, ByVal iMaKk As Integer, ByVal iMaDieuTri As Long, ByVal iMaLyDo As Integer, ByVal bCoThe As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        sMaKcb_ = sMaKcb
        iMaKk_ = iMaKk
        iMaDieuTri_ = iMaDieuTri
        iMaLyDo_ = iMaLyDo
        bCoThe_ = bCoThe
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' F11, F12 and Escape are handled with any modifier; Enter and the arrow keys are remapped
    ''' only when no modifier is held.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim code As Keys = (CType(CInt(msg.WParam), Keys) And Keys.KeyCode)

        Select Case code
            Case Keys.F11
                ' Cấu hình dịch
                Dim frm As New frmDichThuat(CType(Me, Form), "")
                If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Call CuaSo.Dich(Me, "")
                End If

                frm.Dispose()
                Return True

            Case Keys.F12
                CapNhatDinhDang(dgvDS, oDt_, Name & "_" & dgvDS.Name, sDinhDang_, 0, "dgvc", True)

                Return True

            Case Keys.Escape
                btnThoat.PerformClick()

                Return True

        End Select

        If Control.ModifierKeys = Keys.None Then
            Select Case code
                Case Keys.Enter
                    ' A focused button is excluded so Enter still clicks it instead of moving
                    ' focus.
                    If Not TypeOf ActiveControl Is Button Then
                        ProcessDialogKey(Keys.Tab)
                        Return True
                    End If

                Case Keys.Right
                    Dim oNext As Object = ActiveControl

                    ' The type test is exact, so a TextBox subclass other than LrTextBox falls to
                    ' the else branch and simply tabs away.
                    If oNext.GetType Is GetType(TextBox) OrElse oNext.GetType Is GetType(LrTextBox) Then
                        ' Nếu con trỏ ở vị trí cuối cùng thì chuyển sang tab sau đó
                        If oNext.SelectionStart = oNext.Text.Length AndAlso oNext.SelectionLength = 0 Then
                            ProcessDialogKey(Keys.Tab)
                        ElseIf oNext.SelectionLength <> 0 Then
                            'Nếu bôi đen và nhấn phím mũi tên phải thì tắt vùng bôi đen và di chuyển con trỏ qua sau vùng bôi đen
                            oNext.SelectionStart += oNext.SelectionLength
                            oNext.SelectionLength = 0
                        Else
                            oNext.SelectionStart += 1
                        End If
                    Else
                        'Nếu không phải TextBox thì chuyển sang tab sau đó
                        ProcessDialogKey(Keys.Tab)
                    End If

                    Return True

                Case Keys.Left
                    Dim oNext As Object = ActiveControl

                    If oNext.GetType Is GetType(TextBox) OrElse oNext.GetType Is GetType(LrTextBox) Then
                        ' Nếu con trỏ ở vị trí đầu tiên thì chuyển sang tab trước đó
                        If oNext.SelectionStart = 0 AndAlso oNext.SelectionLength = 0 Then
                            ProcessDialogKey(Keys.Shift Or Keys.Tab)
                        ElseIf oNext.SelectionLength <> 0 Then
                            'Nếu bôi đen và nhấn phím mũi tên trái thì tắt vùng bôi đen và di chuyển con trỏ về trước vùng bôi đen
                            oNext.SelectionStart = Math.Max(0, oNext.SelectionStart - 1)
                            oNext.SelectionLength = 0
                        Else
                            oNext.SelectionStart = Math.Max(0, oNext.SelectionStart - 1)
                        End If
                    Else
                        'Nếu không phải TextBox thì chuyển sang tab trước đó
                        ProcessDialogKey(Keys.Shift Or Keys.Tab)
                    End If

                    Return True

            End Select
        End If

        ' Any key not consumed above is offered to ModKeyEvent.NhapGio for the dgvcGio column
        ' before normal processing.
        If ModKeyEvent.NhapGio(keyData, ActiveControl, False, "dgvcGio") Then Return True

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub frmSaoChepThuThuat_Load(sender As Object, e As EventArgs) Handles Me.Load
        If CheDoThietKe() Then Exit Sub
        Call LayDinhDangLuoi(Name & "_" & dgvDS.Name, sDinhDang_)
        Call GetDefChecked(chkSaoChepToTrinh, chkLayGioGoc, chkSaoChepAnhLuocDo)
        Call CuaSo.Dich(Me, "")
        Call NutBam()

        ' Cleared before the list is loaded because NapThuThuat calls the filter handler directly,
        ' and that handler would exit at once while loading.
        bDangNap_ = False
        txtSoNgay.Text = mIni.ReadString(txtSoNgay.Name, iSoNgaySaoChep_, Name, Nothing)
        ' A stored day count is kept only if it is numeric and no larger than iSoNgaySaoChep_;
        ' with a limit of 30, a stored 45 becomes 30.
        If Not (IsNumeric(txtSoNgay.Text) AndAlso Val(txtSoNgay.Text) <= iSoNgaySaoChep_) Then txtSoNgay.Text = iSoNgaySaoChep_
        Call LayGioSaoChep()
        Call NapThuThuat()

    End Sub

    Private Sub chk_CheckedChanged(sender As Object, e As EventArgs) Handles chkSaoChepToTrinh.CheckedChanged, chkLayGioGoc.CheckedChanged, chkSaoChepAnhLuocDo.CheckedChanged
        If bDangNap_ Then Exit Sub
        ' Runs only after load, so the default values applied in Load are not saved again.
        Call SetDefChecked(sender, "")
    End Sub

    ''' <summary>
    ''' Also handles chkLocNgay, so turning the filter off clears the row filter without touching
    ''' the date range.
    ''' </summary>
    Private Sub cboLocNgay_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboLocNgay.SelectionChangeCommitted, chkLocNgay.CheckedChanged
        If bDangNap_ OrElse oDt_ Is Nothing Then Exit Sub
        ' Discards checkbox changes that were not accepted, so checks made by hand are lost when
        ' the filter changes; header toggles call AcceptChanges and survive.
        oDt_.RejectChanges()

        If chkLocNgay.Checked AndAlso cboLocNgay.SelectedValue IsNot Nothing Then
            ' The range starts the day after the filter date and ends txtSoNgay days after it; a
            ' count of 3 gives filter+1 to filter+3, and setting these rebuilds the day table.
            txtTuNgay.Text = DateAdd(DateInterval.Day, 1, CDate(cboLocNgay.SelectedValue))
            If IsNumeric(txtSoNgay.Text) Then txtDenNgay.Value = DateAdd(DateInterval.Day, CInt(txtSoNgay.Text), CDate(cboLocNgay.SelectedValue))

            oDt_.DefaultView.RowFilter = "ngayloc = '" & cboLocNgay.SelectedValue & "'"
        Else
            oDt_.DefaultView.RowFilter = ""
        End If
    End Sub

    Private Sub txtSoLan_ValueChanged(sender As Object, e As EventArgs) Handles txtSoLan.ValueChanged
        If bDangNap_ Then Exit Sub

        ' Forces a minimum of one time row.
        If Not IsNumeric(txtSoLan.Text) OrElse txtSoLan.Text = 0 Then txtSoLan.Text = 1

        ' Rebuilds the time table, so every time already typed resets to 00:00.
        Call LayGioSaoChep()
    End Sub

    Private Sub txtSoNgay_Validated(sender As Object, e As EventArgs) Handles txtSoNgay.Validated
        If bDangNap_ OrElse cboLocNgay.SelectedValue Is Nothing Then Exit Sub

        If IsNumeric(txtSoNgay.Text) Then
            ' Only a value below the limit is written back, so a count equal to the limit is not
            ' stored.
            If Val(txtSoNgay.Text) < iSoNgaySaoChep_ Then mIni.WriteString(txtSoNgay.Name, Name, Nothing) = Val(txtSoNgay.Text)
        End If

        If IsNumeric(txtSoNgay.Text) AndAlso txtTuNgay.Text <> "" AndAlso txtDenNgay.Text <> "" Then
            txtDenNgay.Value = DateAdd(DateInterval.Day, CInt(txtSoNgay.Text), CDate(cboLocNgay.SelectedValue))
        End If

        ' Called directly so the day list is rebuilt even when the end date did not change and no
        ' ValueChanged fired.
        Call SCNgay_ValueChanged(Nothing, Nothing)
    End Sub

    Private Sub txtTuNgay_Validated(sender As Object, e As EventArgs) Handles txtTuNgay.Validated
        ' Skips while loading or when either date is empty.
        If Not (Not bDangNap_ AndAlso txtTuNgay.Value <> Nothing) OrElse txtDenNgay.Value = Nothing Then Exit Sub

        Dim dNgay As Date = txtTuNgay.Value
        If dNgay > txtDenNgay.Value Then
            ' A start on day 1 stretches the end to the last day of that month; in a 30-day month
            ' DaysInMonth-1 adds 29 days, giving day 30. Any other start simply moves the end to
            ' the start.
            If dNgay.ToString("dd") = "01" Then
                txtDenNgay.Value = DateAdd(DateInterval.Day, DateTime.DaysInMonth(dNgay.Year, dNgay.Month) - 1, dNgay)
            Else
                txtDenNgay.Value = dNgay
            End If
        End If
    End Sub

    Private Sub txtDenNgay_Validated(sender As Object, e As EventArgs) Handles txtDenNgay.Validated
        If Not (Not bDangNap_ AndAlso txtTuNgay.Value <> Nothing) OrElse txtDenNgay.Value = Nothing Then Exit Sub

        Dim dNgay As Date = txtDenNgay.Value
        If dNgay < txtTuNgay.Value Then
            ' The two-digit day text is compared with the month length by numeric conversion, so
            ' an end on the month's last day pulls the start back to day 1; otherwise the start
            ' moves to the end.
            If dNgay.ToString("dd") = DateTime.DaysInMonth(dNgay.Year, dNgay.Month) Then
                txtTuNgay.Value = New Date(dNgay.Year, dNgay.Month, 1)
            Else
                txtTuNgay.Value = dNgay
            End If
        End If
    End Sub

    Private Sub SCNgay_ValueChanged(sender As Object, e As EventArgs) Handles txtTuNgay.ValueChanged, txtDenNgay.ValueChanged
        If bDangNap_ Then Exit Sub

        If txtTuNgay.Value = Nothing OrElse txtDenNgay.Value = Nothing Then
            ' Clears the day table rather than discarding it, so any grid bound to it stays bound.
            If oDtNgay_ IsNot Nothing Then oDtNgay_.Clear()
        Else
            Call LayNgaySaoChep()
        End If
    End Sub

    Private Sub dgvSCGio_RowValidating(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dgvSCGio.RowValidating
        Dim oCellNhap As DataGridViewCell = dgvSCGio(e.ColumnIndex, e.RowIndex)

        ' A DBNull cell gives an empty string and is filled with 00:00.
        If oCellNhap.Value.ToString = "" Then
            oCellNhap.Value = "00:00"
        ElseIf Not IsDate(LrHelperCore.Now(Nothing).ToString("dd/MM/yyyy " & oCellNhap.Value.ToString)) Then
            Call ThongBao.Hien(51026, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            e.Cancel = True
        End If
    End Sub

    Private Sub btnLuu_Click(sender As Object, e As EventArgs) Handles btnLuu.Click
        ' DataTable.Select ignores the DefaultView filter, so checked rows hidden by the date
        ' filter count and are sent as well.
        If oDt_ Is Nothing OrElse oDt_.Select("chon = 1").Count = 0 Then
            ThongBao.Hien(52395, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            Exit Sub
        ElseIf oDtNgay_ Is Nothing OrElse oDtNgay_.Select("chon = 1").Count = 0 Then
            ThongBao.Hien(52265, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            Exit Sub
        ElseIf oDtGio_ Is Nothing OrElse oDtGio_.Rows.Count = 0 Then
            ThongBao.Hien(52298, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            Exit Sub
        End If

        Dim oRowsChiDinh As DataRow() = oDtNgay_.Select("chon = 1")
        Dim oRowsGio As DataRow() = oDtGio_.Select("1 = 1")

        Me.Cursor = Cursors.WaitCursor

        If Not CheckQuyen(LoaiQuyen.NoiTru, "ToDieuTri", ChucNang.Sua, "", True, CStr(iMaKk_), "", True) Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Any non-zero status aborts; each early exit restores the cursor that was set to wait
        ' above.
        If TrangThai(sMaKcb_, 0, False, True, 0, Nothing) <> 0 Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If ThongBao.HienLap(52267, iSoLanHoiThaoTac_) = MsgBoxResult.Cancel Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Every checked day is paired with every time row, and one failed check aborts the whole
        ' save before anything is written.
        For Each oRow As DataRow In oRowsChiDinh
            For Each oRowGio As DataRow In oRowsGio
                If Not KiemTraDortalorDuLieu(Me, sMaKcb_, CDate(oRow("ngay") & " " & oRowGio("gio")), 0, iMaDieuTri_, 0, 0, iMaLyDo_, 0, bCoThe_, False, False, True, Nothing) Then
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            Next
        Next

        Dim sMaThanhToan As String = ""
        Dim sMaThanhToanCT As String = ""

        For Each oRow As DataRow In oDt_.Select("chon = 1")
            ' Appending a comma before the search stops partial matches; with ",5,7" the test
            ' looks for ",7," in ",5,7," and skips a second 7. The detail keys are added without
            ' this check.
            If Not (sMaThanhToan & ",").Contains("," & oRow("mathanhtoan").ToString & ",") Then sMaThanhToan &= "," & oRow("mathanhtoan").ToString
            sMaThanhToanCT &= "," & oRow("mathanhtoanct").ToString
        Next

        ' Drops the leading comma left by the loop.
        If sMaThanhToan <> "" Then sMaThanhToan = sMaThanhToan.Substring(1)
        If sMaThanhToanCT <> "" Then sMaThanhToanCT = sMaThanhToanCT.Substring(1)

        Dim sAiLam = AiLam()
        Dim sThongBao As String = ""
        Dim oKetQua() As Object

        ' The returned array is read as a numeric code at index 0 and a text at index 1, which are
        ' the two output parameters listed here.
        oKetQua = duLieuLamViec_.StoredExecReturn("spsaocheppttt", sThongBao, New String() {"thongbao1", "8", "thongbao2", "4000"},
                                                                New Object() {"mathanhtoan", SqlDbType.NVarChar, sMaThanhToan,
                                                                              "mathanhtoanct", SqlDbType.NVarChar, sMaThanhToanCT,
                                                                              "ngaysc", SqlDbType.NVarChar, LayChuoiGiaTri(oRowsChiDinh, New String() {"ngay"}, "", ",", ";", True),
                                                                              "giosc", SqlDbType.NVarChar, LayChuoiGiaTri(oRowsGio, New String() {"gio"}, "", ",", ";", True),
                                                                              "ailam", SqlDbType.NVarChar, sAiLam,
                                                                              "maailam", SqlDbType.Int, iNguoiDungID_,
                                                                              "saocheptotrinh", SqlDbType.Bit, chkSaoChepToTrinh.Checked,
                                                                              "saochepanhluocdo", SqlDbType.Bit, chkSaoChepAnhLuocDo.Checked,
                                                                              "laygiogoc", SqlDbType.Bit, chkLayGioGoc.Checked,
                                                                              "manv", SqlDbType.NVarChar, iNguoiDungID_,
                                                                              "thongbao1", SqlDbType.Int, 0,
                                                                              "thongbao2", SqlDbType.NVarChar, ""})

        Me.Cursor = Cursors.Default

        ' A call-level error keeps the form open after showing the text.
        If sThongBao <> "" Then
            Call ThongBao.Hien(52289, sThongBao)
            Exit Sub
        End If

        ' Replaces the message-number placeholders in the returned text with the message texts.
        oKetQua(1) = oKetQua(1).ToString.Replace("[{56003}]", ThongBao.NoiDung(56003))
        oKetQua(1) = oKetQua(1).ToString.Replace("[{56004}]", ThongBao.NoiDung(56004))

        If oKetQua(0) <> 0 Then
            ThongBao.Hien(oKetQua(0), oKetQua(1))
        Else
            If oKetQua(1).ToString <> "" Then Call ThongBao.Hien(52271, oKetQua(1).ToString)
            Call ThongBao.Hien(51003, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            ' Success is reported to the caller through DialogResult; on a non-zero code the form
            ' stays open.
            DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub btnThoat_Click(sender As Object, e As EventArgs) Handles btnThoat.Click
        Call Close()
    End Sub

    Private Sub NutBam(Optional sThietLap As String = "13")
        ' The setting must be exactly two characters, each from 0 to 4; otherwise the buttons are
        ' left where they are.
        If sThietLap.Length <> 2 OrElse System.Text.RegularExpressions.Regex.Replace(sThietLap, "(0|1|2|3|4)", String.Empty) <> "" Then Exit Sub
        Dim iX = 0, iY = btnThoat.Location.Y, iSpacing = 3
        ' The second character places btnThoat and the first places btnLuu, both starting at x 0
        ' on the exit button's row.
        Call DinhViNutBam(sThietLap(1), btnThoat, iX, iY, iSpacing, True)
        Call DinhViNutBam(sThietLap(0), btnLuu, iX, iY, iSpacing, True)
    End Sub

    Private Sub NapThuThuat()
        Dim sThongBao As String = ""
        Dim data = duLieuLamViec_.StoredToDataset("spgetthuthuatsaochep", sThongBao, New Object() {"makcb", SqlDbType.NVarChar, sMaKcb_,
                                                                                                "madieutri", SqlDbType.NVarChar, iMaDieuTri_})

        ' On failure oDt_ stays Nothing, so the filter handler exits early and a save reports that
        ' nothing is checked.
        If data Is Nothing OrElse sThongBao <> "" Then
            Call ThongBao.Hien(51002, sThongBao)
            Exit Sub
        End If

        oDt_ = data.Tables(0)

        Call DinhDangLuoi(dgvDS, oDt_, sDinhDang_, 0, "dgvc", False, False, False)
        dgvDS.DataSource = oDt_.DefaultView

        cboLocNgay.DisplayMember = "ngayloc"
        cboLocNgay.ValueMember = "ngayloc"
        ' Table 1 supplies the filter dates; its ngayloc values are also the strings matched by
        ' the row filter.
        cboLocNgay.DataSource = data.Tables(1)
        If data.Tables(1).Rows.Count <> 0 Then cboLocNgay.SelectedIndex = 0
        ' Setting SelectedIndex in code does not raise SelectionChangeCommitted, so the handler is
        ' called explicitly to apply the first date.
        Call cboLocNgay_SelectionChangeCommitted(cboLocNgay, New EventArgs)
    End Sub

    Private Sub LayNgaySaoChep()
        oDtNgay_ = New DataTable
        oDtNgay_.Columns.Add("chon", GetType(Boolean))
        oDtNgay_.Columns.Add("thu", GetType(String))
        oDtNgay_.Columns.Add("ngay", GetType(String))

        Dim dNgay As Date = txtTuNgay.Value

        ' The loop includes both ends: from day 11 to day 13 DateDiff is 2, giving rows 0 to 2,
        ' three days. An end before the start gives no rows.
        For i As Integer = 0 To CInt(DateDiff(DateInterval.Day, txtTuNgay.Value, txtDenNgay.Value)) Step 1
            Dim oRow = oDtNgay_.NewRow

            ' Every generated day starts checked, and each rebuild discards earlier unchecks.
            oRow("chon") = True
            oRow("thu") = LayTenThu(dNgay.AddDays(i).DayOfWeek)
            oRow("ngay") = dNgay.AddDays(i).ToString("dd/MM/yyyy")
            oDtNgay_.Rows.Add(oRow)
        Next

        dgvSCNgay.DataSource = oDtNgay_
    End Sub

    Private Sub LayGioSaoChep()
        oDtGio_ = New DataTable
        oDtGio_.Columns.Add("gio", GetType(String))

        Dim dNgay As Date = txtTuNgay.Value

        ' txtSoLan is converted to a number by late binding; a count of 3 gives three 00:00 rows.
        For i As Integer = 0 To CInt(txtSoLan.Text - 1) Step 1
            Dim oRow = oDtGio_.NewRow

            oRow("gio") = "00:00"
            oDtGio_.Rows.Add(oRow)
        Next

        dgvSCGio.DataSource = oDtGio_
    End Sub

    Private Sub dgvDS_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvDS.ColumnHeaderMouseClick
        ' AllowUserToAddRows is a Boolean and True negates to 1, so the guard skips a grid whose
        ' only row is the new-row placeholder. It also skips an empty grid.
        If (Not IsNothing(dgvDS.DataSource) AndAlso dgvDS.RowCount <> -dgvDS.AllowUserToAddRows) AndAlso e.ColumnIndex = dgvDS.Columns("dgvcchon").Index Then
            ' Adding True subtracts one, excluding the placeholder: six rows with adding on loop
            ' from 0 to 4.
            For i As Integer = 0 To dgvDS.RowCount - 1 + dgvDS.AllowUserToAddRows
                Dim oCurrRow_ = GetCurrentRow(dgvDS, i)

                ' Each visible row is inverted rather than all set alike, so mixed selections flip
                ' row by row.
                oCurrRow_("chon") = Not oCurrRow_("chon")
                ' Accepting each change lets the toggle survive the RejectChanges call made when
                ' the date filter changes.
                oCurrRow_.AcceptChanges()
            Next
        End If
    End Sub
End Class

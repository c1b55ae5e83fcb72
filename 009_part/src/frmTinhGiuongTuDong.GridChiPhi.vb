Imports LrSystemCore.ModSystem
Imports LrSystemCore.ModThietLap
Imports LrSystemCore.ModHieuSys
Imports LrSystemCore.ModHieuCom
Imports LrSystemCore.ThongBao
Imports LrSystemCore.ModuleConst
Imports LrSystemCore.Const
Imports Microsoft.VisualBasic.Conversion
Imports LrSystemCore.ColGrNames

Partial Public Class frmTinhGiuongTuDong
    Inherits System.Windows.Forms.Form

#Region "Global"
    ''' <summary>
    ''' Cached fonts for dgvKhoa. oFontGoc_ is the cell font the other two were built from.
    ''' oFontDam_ and oFontThuong_ are its bold and regular forms, reused on every format call.
    ''' </summary>
    Private oFontGoc_ As Font
    Private oFontDam_ As Font
    Private oFontThuong_ As Font
#End Region

    ''' <summary>
    ''' Shows the current dgvKhoa cell in bold and every other cell in regular weight. The two
    ''' derived fonts are rebuilt only when the incoming cell font differs from the one they were
    ''' made from.
    ''' </summary>
    Private Sub dgvKhoa_CellFormatting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvKhoa.CellFormatting
        ' The old derived fonts are disposed before they are replaced, so each font change leaves
        ' one live pair and no leaked handles.
        If oFontGoc_ Is Nothing OrElse Not oFontGoc_.Equals(e.CellStyle.Font) Then
            If oFontDam_ IsNot Nothing Then oFontDam_.Dispose()
            If oFontThuong_ IsNot Nothing Then oFontThuong_.Dispose()
            oFontGoc_ = e.CellStyle.Font
            oFontDam_ = New Font(oFontGoc_, FontStyle.Bold)
            oFontThuong_ = New Font(oFontGoc_, FontStyle.Regular)
        End If
        ' Compares cell identity, so only the cell that holds focus gets the bold font.
        If dgvKhoa.CurrentCell Is dgvKhoa.Item(e.ColumnIndex, e.RowIndex) Then
            e.CellStyle.Font = oFontDam_
        Else
            e.CellStyle.Font = oFontThuong_
        End If
    End Sub
    Private Sub dgvKhoa_CellMouseEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvKhoa.CellMouseEnter
        ' A negative index means a header cell. Headers keep the cursor unchanged.
        If e.ColumnIndex < 0 OrElse e.RowIndex < 0 Then Exit Sub
        dgvKhoa.Cursor = Cursors.Hand
    End Sub
    Private Sub dgvKhoa_CellMouseLeave(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvKhoa.CellMouseLeave
        If e.ColumnIndex < 0 OrElse e.RowIndex < 0 Then Exit Sub
        dgvKhoa.Cursor = Cursors.Default
    End Sub
    Private Sub oGridGrouper_GroupDisplayedTextNeeded(ByVal sender As Object, ByVal e As LrSystemCore.GridGroupTextNeededEventArgs) Handles oGridGrouper.GroupDisplayedTextNeeded
        ' Takes the caption from the group's first child row as makhoan-tenkhoan, for example
        ' 12-Giường. This assumes every group has at least one child row.
        e.Text = e.GridGroup.ChildRows(0)("makhoan").ToString() & "-" & e.GridGroup.ChildRows(0)("tenkhoan").ToString()
    End Sub
    ''' <summary>
    ''' Before a cell edit begins, sets the lookup filter, key and parameters on the grid's text box
    ''' cells. It does nothing in design mode, while data loads, or on a row outside any group.
    ''' </summary>
    Private Sub dgvCP_CellEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCP.CellEnter
        If Not (Not CheDoThietKe() AndAlso Not bDangNap_) OrElse oGridGrouper.GetGroupByGridRow(e.RowIndex, False) Is Nothing Then
            Exit Sub
        End If

        If oGridGrouper.IsGroupHeader(e.RowIndex) Then Exit Sub
        ' dr is the group's first content row. It supplies the group-wide values: price group,
        ' makhoan, maloaidichvu and maloaik.
        Dim dr As DataRow = oGridGrouper.GetGroupByGridRow(e.RowIndex, False).FirstContentRow
        Dim drCT As DataRow = DirectCast(dgvCP.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
        Dim sDkLoc As String = ""
        If TypeOf dgvCP(e.ColumnIndex, e.RowIndex) Is LrSystemCore.DataGridViewLrTextBoxCell Then
            Dim cell As LrSystemCore.DataGridViewLrTextBoxCell = DirectCast(dgvCP(e.ColumnIndex, e.RowIndex), LrSystemCore.DataGridViewLrTextBoxCell)
            Select Case cell.OwningColumn.Name
                Case "dgvcghichu"
                    Dim sDk As String = ""

                    ' In catalogue mode, notes are filtered by item code. An empty mahh leaves the
                    ' filter blank.
                    If bGhiChuDichVuTheoDM_ Then
                        sDk = If(drCT.Item("mahh").ToString() = "", "", "mahh = " & drCT.Item("mahh").ToString()) 'Lọc theo mã hàng hóa
                    Else
                        ' Outside catalogue mode, a non-admin sees only their own notes,
                        ' optionally limited to places 0 and 1, with shared notes added by OR. For
                        ' example, user 5 with both settings gets "(manv = 5 AND manoisudung IN
                        ' (0,1)) OR dungchung = 1". Admins get no filter.
                        If Not IsAdmin() Then
                            sDk = "(manv = " & iNguoiDungID_
                            If bGoTatTheoNoiSuDung_ Then
                                sDk &= " AND manoisudung IN (" & 0 & "," & 1 & "))"
                            Else
                                sDk &= ")"
                            End If

                            If bGoTatDungChung_ Then
                                sDk &= If(sDk <> "", " OR ", "") & "dungchung = 1"
                            End If
                        End If
                    End If

                    ' CInt(True) is -1 in VB, so the key is "021" in catalogue mode and "020"
                    ' otherwise.
                    cell.LrKhoaBoSung = "02" & -1 * CInt(bGhiChuDichVuTheoDM_) 'TH1 và co cau hinh=> Theo mã hàng, TH2 va khong co cấu hinh: theo nguoi dung
                    cell.LrDieuKienLoc = sDk 'Điều kiện lọc liệt kê (dòng bổ sung)
                Case Else
                    ' The service lookup needs the department record selected in dgvKhoa.
                    If oKP_ Is Nothing Then Exit Sub
                    ' The patient row is found by primary key sMaKcb_.
                    Dim drBN As DataRow = oDtBN_.Rows.Find(sMaKcb_)
                    Dim sCauLenhTS As String = ""
                    ' Builds the parameter text for the lookup: the group's price object, the
                    ' registration route (NULL when empty), and the registration and discharge
                    ' dates in dd/MM/yyyy.
                    sCauLenhTS = "" & _
                    <SQL>
    @madoituong = <%= dr("madoituonggia").ToString() %>,
    @matuyendangky = <%= If(drBN("matuyendangky").ToString() = "", "NULL", drBN("matuyendangky").ToString()) %>,
    @ngaydk = '<%= CDate(drBN("ngaydk")).ToString("dd/MM/yyyy") %>',
    @ngaylp = '<%= txtNgayRaVien.Value.ToString("dd/MM/yyyy") %>'
                    </SQL>.Value

                    ' These list columns hold codes between slashes, so makhoan 3 matches "/1/3/"
                    ' but not "/13/". Each condition accepts a service that is either unrestricted
                    ' or lists this group, department or room.
                    sDkLoc &= "" & <s>(khoansudung IS NULL OR khoansudung LIKE '%/<%= dr("makhoan").ToString() %>/%')</s>.Value
                    sDkLoc &= "" & <s> AND (dichvutheokhoa = '' OR dichvutheokhoa LIKE '%/<%= oKP_("makk") %>/%')</s>.Value
                    sDkLoc &= "" & <s> AND (dichvutheophong = '' OR dichvutheophong LIKE '%/<%= oKP_("maphong") %>/%')</s>.Value
                    ' -999 keeps the IN list from being empty when the group has no service types.
                    sDkLoc &= "" & <s> AND maloaidichvu IN (<%= If(dr("maloaidichvu").ToString() = "", "-999", dr("maloaidichvu").ToString()) %>)</s>.Value
                    sDkLoc &= "" & <s> AND (thietlapdichvu = '' OR thietlapdichvu NOT LIKE '%/<%= 1 %>/%')</s>.Value

                    ' Zero-priced services are hidden unless the patient row allows them.
                    If Not drBN("kegia0") Then
                        sDkLoc &= "" & <s> AND dongia &lt;&gt; 0</s>.Value
                    End If
                    ' A maloaik 2 group lists only bn100 services. Otherwise, a patient with cothe
                    ' set cannot pick chibn100 services.
                    If dr("maloaik") = 2 Then
                        sDkLoc &= "" & <s> AND bn100 = 1</s>.Value
                    ElseIf ValBoolean(drBN("cothe")) Then
                        sDkLoc &= "" & <s> AND chibn100 = 0</s>.Value
                    End If

                    cell.LrDieuKienLoc = sDkLoc
                    ' The key joins the price group and the route code, so it changes whenever
                    ' either value changes.
                    cell.LrKhoaBoSung = dr("madoituonggia").ToString() & drBN("matuyendangky").ToString()
                    cell.LrCauLenhThamSo = sCauLenhTS
            End Select
        End If

        ' Quantity is locked on rows whose noithuchien flag is true.
        If dgvCP(e.ColumnIndex, e.RowIndex).OwningColumn.Name = "dgvcsoluong" Then
            dgvCP(e.ColumnIndex, e.RowIndex).ReadOnly = ValBoolean(drCT("noithuchien"))
        End If
    End Sub
    Private Sub dgvCP_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCP.CellClick
        If CheDoThietKe() OrElse e.RowIndex = -1 OrElse e.ColumnIndex = -1 Then Exit Sub
        ' Group headers and the new-row placeholder are not charge rows, so clicks on them are
        ' ignored.
        If oGridGrouper.IsGroupHeader(e.RowIndex) OrElse oGridGrouper.IsNewRow(e.RowIndex) Then Exit Sub

        If dgvCP.Columns(e.ColumnIndex).Name = "dgvcphuthu" Then
            Dim drCT As DataRow = DirectCast(dgvCP.CurrentRow.DataBoundItem, DataRowView).Row
            ' Clicking the surcharge column flips the row's phuthu flag in place, with no edit
            ' mode.
            drCT("phuthu") = Not drCT("phuthu")
        End If
    End Sub
    ''' <summary>
    ''' A row the user adds inside a group takes the selected treatment, the chosen date and the
    ''' group's ordering fields, and then marks the screen as adding.
    ''' </summary>
    Private Sub oGridGrouper_UserAddedRow(ByVal sender As System.Object, ByVal e As LrSystemCore.GroupUserAddRowEventArgs) Handles oGridGrouper.UserAddedRow
        If Not (Not CheDoThietKe() AndAlso Not bDangNap_) OrElse dgvCP.RowCount = 0 Then Exit Sub

        ' Remembers the column the user was in when the row was added.
        dgvCP.LrCotQuayLai = dgvCP.CurrentCell.ColumnIndex
        Dim drCT As DataRow = DirectCast(dgvCP.CurrentRow.DataBoundItem, DataRowView).Row
        drCT("mathanhtoan") = oKP_("madieutri")
        drCT("ngay") = cboNgayLapPhieu.SelectedValue
        drCT("thutu") = oGridGrouper.GetGroupByGridRow(e.Row.Index, False).FirstContentRow("thutu")
        drCT("makhoan") = oGridGrouper.GetGroupByGridRow(e.Row.Index, False).FirstContentRow("makhoan")
        drCT("maloaik") = oGridGrouper.GetGroupByGridRow(e.Row.Index, False).FirstContentRow("maloaik")
        drCT("stt") = LayThuTuKe(2000, 1, 1)
        drCT("ladichvu") = 1
        bThem_ = True
    End Sub
    Private Sub dgvCP_CurrentCellDirtyStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvCP.CurrentCellDirtyStateChanged
        ' The edit flag is raised only when no add is in progress, so an add takes precedence over
        ' an edit.
        If Not (Not CheDoThietKe() AndAlso Not bDangNap_ AndAlso Not bThem_) OrElse dgvCP.RowCount = 0 Then Exit Sub
        bSua_ = True
    End Sub
    Private Sub dgvCP_CellValidated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCP.CellValidated
        ' Recalculates only while adding or editing, and never on the placeholder row.
        If CheDoThietKe() OrElse Not bThem_ AndAlso Not bSua_ OrElse oGridGrouper.IsNewRow(e.RowIndex) Then Exit Sub
        If Not dgvCP.Columns.Contains("dgvcsoluong") OrElse Not dgvCP.Columns.Contains("dgvcdongia") OrElse Not dgvCP.Columns.Contains("dgvcthanhtien") OrElse Not dgvCP.Columns.Contains("dgvctyle") Then Exit Sub

        Select Case dgvCP.Columns(e.ColumnIndex).Name
            Case "dgvcsoluong", "dgvcdongia", "dgvctyle"
                With dgvCP.Rows(e.RowIndex)
                    ' The amount is quantity × price × rate / 100, with blanks read as 0. For
                    ' example, 2 × 150000 × 80 / 100 = 240000.
                    .Cells("dgvcthanhtien").Value = ThayTheRong(.Cells("dgvcsoluong").Value, True) * ThayTheRong(.Cells("dgvcdongia").Value, True) * ThayTheRong(.Cells("dgvctyle").Value, True) / 100
                End With
            Case Else
        End Select
    End Sub
    ''' <summary>
    ''' The row is cancelled first and released only after every check passes. Any early exit after
    ''' that point keeps the user on the row.
    ''' </summary>
    Private Sub dgvCP_RowValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvCP.RowValidating
        If CheDoThietKe() OrElse bDangNap_ Then Exit Sub
        If Not bThem_ AndAlso Not bSua_ Then Exit Sub
        If oGridGrouper.IsNewRow(e.RowIndex) Then Exit Sub

        ' The grid reports the row as already valid, so no checks are needed.
        If dgvCP.LrRoiDongHopLe Then
            Exit Sub
        End If
        e.Cancel = True

        Dim sMaCot As String = ""
        ' Each required field is checked in turn. A missing value stops here with the row still
        ' blocked.
        If ChuaNhapOLuoi(dgvCP, e.RowIndex, "tenhh", 51040, "", "dgvc", True) Then Exit Sub
        If ChuaNhapOLuoi(dgvCP, e.RowIndex, "maview", 51040, "", "dgvc", True) Then Exit Sub
        If ChuaNhapOLuoi(dgvCP, e.RowIndex, "soluong", 51040, 0, "dgvc", True) Then Exit Sub
        sMaCot = "dgvcsoluong"
        If dgvCP.Columns.Contains(sMaCot) Then
            ' A negative quantity shows a message and moves focus back to the quantity cell.
            If ThayTheRong(dgvCP.Item(sMaCot, e.RowIndex).Value, True) < 0 Then
                Hien(52243, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                dgvCP.CurrentCell = dgvCP.Item(sMaCot, e.RowIndex)
                Exit Sub
            End If
        End If

        ' Looks for the same item among other content rows. While adding, any saved row counts.
        ' While editing, any row other than this one counts.
        Dim oDT As DataTable = oGridGrouper.GroupingSource.DefaultView.ToTable()
        Dim dr As DataRow = DirectCast(dgvCP.CurrentRow.DataBoundItem, DataRowView).Row
        Dim sDK As String = "" & <f>grIsGroupHeader = 0 AND grIsNewRow = <%= 0 %> AND bold = 0</f>.Value
        sDK &= "" & <f> AND  mahh = '<%= dr("mahh").ToString() %>'</f>.Value
        If bThem_ Then
            sDK &= "" & <f> AND NOT mathanhtoanct IS NULL</f>.Value
        Else
            sDK &= "" & <f> AND mathanhtoanct &lt;&gt; '<%= dr("mathanhtoanct").ToString() %>'</f>.Value
        End If
        ' A duplicate blocks the row only when the row's noithuchien flag is true.
        If oDT.Select(sDK).Length <> 0 Then
            sMaCot = "dgvctenhh"
            If dr("noithuchien") Then
                Hien(52245, dr("mahh").ToString() & "-" & dr("tenhh").ToString())
                dgvCP.CurrentCell = dgvCP(sMaCot, e.RowIndex)
                Exit Sub
            End If
        End If

        e.Cancel = False
    End Sub
    ''' <summary>
    ''' After a row is committed, recomputes its group header total and the slip total for the
    ''' selected treatment and date.
    ''' </summary>
    Private Sub dgvCP_RowValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCP.RowValidated
        If Not (Not bDangNap_ AndAlso dgvCP.CurrentRow IsNot Nothing) OrElse dgvCP.CurrentRow.DataBoundItem Is Nothing Then Exit Sub
        If Not bThem_ AndAlso Not bSua_ Then Exit Sub
        ' When no date is chosen, this placeholder is used, so the date filters match no stored
        ' date.
        Dim sNgayLap As String = "99/99/9999 99:99"
        If cboNgayLapPhieu.SelectedValue IsNot Nothing Then
            sNgayLap = cboNgayLapPhieu.SelectedValue
        End If

        oGridGrouper.IgnoreSourceChanging = True
        Dim sFilter As String = "" & _
            "mathanhtoan = {0} AND thutumakhoan = {1} AND " & _
            IsGroupHeader & " = 0 AND ngay = '{2}'"
        Dim sFilter1 As String = "" & _
            "mathanhtoan = {0} AND " & _
            IsGroupHeader & " = 0 AND ngay = '{1}'"
        Dim drThem As DataRow = DirectCast(dgvCP.CurrentRow.DataBoundItem, DataRowView).Row
        ' The group header is found by thutumakhoan. Its amount is the sum of the non-header rows
        ' of that group.
        Dim drA() As DataRow = oDtCP_.Select(IsGroupHeader & " = 1 AND thutumakhoan = " & drThem("thutumakhoan"))
        If drA.Length <> 0 Then
            drA(0)("thanhtien") = oDtCP_.Compute("SUM(thanhtien)", String.Format(sFilter, oKP_("madieutri"), drThem("thutumakhoan"), sNgayLap))
        End If
        oGridGrouper.IgnoreSourceChanging = False
        ' The slip total is formatted with iDinhDangThanhTien_ decimal places.
        txtCongPhieu.Text = FormatNumber(oDtCP_.Compute("SUM(thanhtien)", String.Format(sFilter1, oKP_("madieutri"), sNgayLap)), iDinhDangThanhTien_, 0, False)
    End Sub
    Private Sub btnTaiLai_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTaiLai.Click
        ' Reloading needs a visit code and a valid discharge date.
        If sMaKcb_ = "" OrElse Not txtNgayRaVien.HopLe(True) Then Exit Sub

        Me.Cursor = Cursors.WaitCursor

        ' bDangNap_ mutes the grid handlers while settings and calculations reload.
        bDangNap_ = True
        NapThietLap()
        NapTinhToan()
        bDangNap_ = False

        Me.Cursor = Cursors.Default
    End Sub
    Private Sub btnTinhToan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTinhToan.Click
        Me.Cursor = Cursors.WaitCursor

        ' Rebuilds the department columns and the generated bed charges.
        TaoDieuTri()

        Me.Cursor = Cursors.Default
    End Sub

End Class

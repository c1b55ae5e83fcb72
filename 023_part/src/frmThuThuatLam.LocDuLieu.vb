' Handles cancelling an edit, checking the dgvThucHien grid before saving, and searching or
' filtering the dgvBN grid. LayCotLoc fills cboLocTim with the visible dgvBN columns and then
' calls LocDuLieu again with the earlier search. LocDuLieu either filters the table view or steps
' through matches, and ViTriTrenLuoi maps each match to a grid row. The shared bDangNap_ flag
' makes LocDuLieu return at once while controls are being loaded, so each path that sets it must
' clear it again. On close, the combo selections are written to mIni_ under the form's name.
Imports LrSystemCore

Partial Public Class frmThuThuatLam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Leaves add/edit mode by clearing both flags and re-enabling the controls. It then shows the
    ''' first row of oDtPT_, or nothing when that table is null or empty.
    ''' </summary>
    Private Sub Huy()
        bThem_ = False
        bSua_ = False
        lblTrangThai.Dung()
        TrangThaiDieuKhien(True)
        ' RejectChanges drops rows added since the last AcceptChanges and restores edited rows, so
        ' unsaved edits in oDtTT_ are lost.
        oDtTT_.RejectChanges()
        If oDtPT_ Is Nothing OrElse oDtPT_.Rows.Count = 0 Then
            HienThongTin(Nothing)
        Else
            HienThongTin(oDtPT_.Rows(0))
        End If
    End Sub

    ''' <summary>
    ''' Copies every grid row with a non-empty mathuchien into a temporary table. It returns False
    ''' after showing a message: for a duplicate code when bHoanTat is False, or for a missing
    ''' required entry when bHoanTat is True.
    ''' </summary>
    Private Function KiemSoatNTH(Optional bHoanTat As Boolean = False) As Boolean
        Dim tNTH_ As New DataTable
        tNTH_.Columns.Add("batbuoc", GetType(Boolean))
        tNTH_.Columns.Add("mathuchien", GetType(Integer))
        For Each dr_ As DataGridViewRow In dgvThucHien.Rows
            If dr_.Cells("dgvcmathuchien").Value.ToString = "" Then Continue For
            tNTH_.Rows.Add(dr_.Cells("dgvcbatbuoc").Value, dr_.Cells("dgvcmathuchien").Value)
        Next

        ' CurrentRow must exist and be bound to a DataRowView, or this cast fails.
        Dim rSel_ As DataRow = CType(dgvThucHien.CurrentRow.DataBoundItem, DataRowView).Row
        If Not bHoanTat Then
            Dim sWhere_ As String = "mathuchien = " & rSel_("mathuchien").ToString
            ' The count includes the selected row itself. For example, two rows with code 7 give
            ' 2, which passes both the add test (>1) and the edit test (>=2).
            Dim sameCount_ = tNTH_.Select(sWhere_).Length 'kiem tra 2 dong trung, ko phu thuoc bat buoc
            If ValBoolean(rSel_("camtrung")) AndAlso
                ((bThem_ AndAlso sameCount_ > 1) OrElse (bSua_ AndAlso sameCount_ >= 2)) Then 'Vi truoc khi them dong do da add -> bang count +1
                ThongBao.Hien(53128, New Object() {rSel_("mathuchien").ToString & "-" & rSel_("tenthuchien").ToString})
                Me.Cursor = Me.DefaultCursor
                Return False
            End If
        Else
            ' A null batbuoc counts as required here, so a row with no flag satisfies the check.
            Dim sWhere_ As String = "IsNull(batbuoc, 1) = 1"
            'Kiem tra cac nthien bat buoc chua dc gan
            If tNTH_.Select(sWhere_).Length = 0 Then 'Ko them dc nthien bat buoc nao
                ' Runs only when no required row is in the grid; the first catalog entry that is
                ' required and has thuthuat = 1 is named in the message.
                Dim oThuThuat_ = LayDuLieuTienIch(New String() {"dmptthuchien"}, "spgetdmptthuchien", "", "", True, "", Nothing)
                If oThuThuat_ IsNot Nothing AndAlso oThuThuat_.DuLieu IsNot Nothing Then
                    sWhere_ += " AND thuthuat = 1"
                    Dim arrTemp = oThuThuat_.DuLieu.Select(sWhere_)
                    If arrTemp.Length <> 0 Then
                        ThongBao.Hien(53129, New Object() {arrTemp(0)("mathuchien").ToString & "-" & arrTemp(0)("tenthuchien").ToString})
                        Me.Cursor = Me.DefaultCursor
                        Return False
                    End If
                End If
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Unlike KiemSoatNTH, this lists every required catalog entry with thuthuat = 1 that is
    ''' missing from the grid. The missing entries go on separate lines of one message.
    ''' </summary>
    Private Function checkNTH() As Boolean
        Dim tNTH_ As New DataTable 'table nhieu id thuc hien bo sung : va chi xet nhung muc bat buoc do =1 
        tNTH_.Columns.Add("mathuchien", GetType(Integer))

        For Each dr_ As DataGridViewRow In dgvThucHien.Rows
            If dr_.Cells("dgvcmathuchien").Value.ToString = "" Then Continue For
            tNTH_.Rows.Add(dr_.Cells("dgvcmathuchien").Value)
        Next

        'Lay tat ca nthien bat buoc
        Dim dt_ = duLieuLamViec_.LayBangDL("Select mathuchien, tenthuchien From dmptthuchien Where batbuoc = 1 And thuthuat = 1", "", False)
        Dim ten_ = ""
        For Each dr_ As DataRow In dt_.Rows
            ' The temporary column is Integer, so the filter compares codes as numbers.
            Dim rSel_ = tNTH_.Select(" mathuchien = " & dr_("mathuchien").ToString) 'mới tao
            If rSel_.Length = 0 Then ten_ += vbCrLf & dr_("mathuchien").ToString & "-" & dr_("tenthuchien").ToString
        Next

        If ten_.Length > 0 Then
            ThongBao.Hien(53129, New Object() {ten_})
            Me.Cursor = Me.DefaultCursor
            Return False
        End If
        Return True
    End Function

    Private Function LayThietLapHeThong(mathietlap As String) As Object
        ' Single quotes are doubled so the key can sit inside a quoted filter literal.
        Dim sMa_ As String = "'" & Replace(mathietlap, "'", "''") & "'"
        Dim sLoi_ As String = ""
        Dim dt_ As DataTable = duLieuLamViec_.LayBangTheoTen("thietlaphethong", "", "mathietlap = " & sMa_, False, True, "", "")
        If sLoi_ <> "" Then
            Return "ERR!"
        ElseIf dt_ Is Nothing OrElse dt_.Rows.Count <> 1 Then
            Return "NA!"
        Else
            Return dt_.Rows(0)("giatri")
        End If
    End Function

    Private Sub LayCotLoc()
        Dim sValue_ = txtLocTim.Text
        Dim index = cboLocTim.SelectedIndex
        Dim dt_ As New DataTable
        dt_.Columns.Add("ma", GetType(System.String))
        dt_.Columns.Add("ten", GetType(System.String))
        For Each oCol_ As DataGridViewColumn In dgvBN.Columns
            If Not oCol_.Visible Then Continue For
            Dim dr_ = dt_.NewRow
            dr_("ma") = oCol_.DataPropertyName
            dr_("ten") = oCol_.HeaderText
            dt_.Rows.Add(dr_)
        Next
        dt_.AcceptChanges()
        ' While this flag is set, the DataSource and text changes below cannot trigger filtering
        ' in LocDuLieu.
        bDangNap_ = True
        cboLocTim.DisplayMember = "ten"
        cboLocTim.ValueMember = "ma"
        cboLocTim.DataSource = dt_
        txtLocTim.Text = ""
        GetDefChecked(cboLocTim)
        bDangNap_ = False
        If chkLocTim.Checked Then
            ' Clearing the search text leaves the old RowFilter in place, so filter mode removes
            ' it here.
            If Not oDtBN_ Is Nothing AndAlso oDtBN_.DefaultView.RowFilter <> "" Then oDtBN_.DefaultView.RowFilter = ""
        End If

        ' The earlier search is restored only if its index still exists and its text was not
        ' empty. For example, index 3 with three items is dropped.
        If index < 0 OrElse index >= cboLocTim.Items.Count OrElse sValue_ = "" Then Return
        cboLocTim.SelectedIndex = index
        txtLocTim.Text = sValue_
        LocDuLieu()
    End Sub

    ''' <summary>
    ''' Filter mode hides non-matching rows and selects the first row. Find mode keeps every row and
    ''' moves to the next match. For example, with three matches, repeated searches select matches
    ''' 0, 1, 2 and then 0 again.
    ''' </summary>
    Private Sub LocDuLieu()
        If bDangNap_ OrElse oDtBN_ Is Nothing Then Return
        ' SelectedValue must name a column of oDtBN_, otherwise nothing happens.
        If Not oDtBN_.Columns.Contains(cboLocTim.SelectedValue) Then Return
        bDangNap_ = True
        Dim iViTri_ = 0
        Dim sWhere_ = ""
        ' The value is converted to text and wrapped in % on both sides, so it matches anywhere in
        ' the cell; quotes are doubled.
        If txtLocTim.Text.Trim <> "" Then sWhere_ = String.Format("Convert({0}, System.String) Like '%{1}%'", cboLocTim.SelectedValue, Replace(txtLocTim.Text, "'", "''"))
        Dim oCol_ = dgvBN.Columns.GetFirstColumn(DataGridViewElementStates.Visible)
        If chkLocTim.Checked Then
            oDtBN_.DefaultView.RowFilter = sWhere_
            If oDtBN_.DefaultView.Count = 0 Then
            Else
                dgvBN.CurrentCell = dgvBN(oCol_.Index, iViTri_)
            End If
        Else
            oDtBN_.DefaultView.RowFilter = ""
            ' The flag is cleared before this early return, otherwise every later search would be
            ' ignored.
            If sWhere_.Trim = "" Then bDangNap_ = False : Return
            Dim oRows = oDtBN_.Select(sWhere_)
            If oRows.Length = 0 Then
                If dgvBN.Rows.Count > 0 Then dgvBN.CurrentCell = dgvBN(oCol_.Index, 0)
            Else
                ' The Tag stores "column|text". The same key means the user is repeating the last
                ' search, so the index advances; a new key resets it to 0.
                If Not String.IsNullOrEmpty(txtLocTim.Tag) AndAlso txtLocTim.Tag = cboLocTim.SelectedValue & "|" & txtLocTim.Text Then
                    iDong_ += 1
                Else
                    iDong_ = 0
                    txtLocTim.Tag = cboLocTim.SelectedValue & "|" & txtLocTim.Text
                End If
                If iDong_ >= oRows.Length Then iDong_ = 0
                ' The matching row is looked up among the grid rows, so the grid sort order is respected.
                iViTri_ = ViTriTrenLuoi(oRows(iDong_))
                dgvBN.CurrentCell = dgvBN(oCol_.Index, iViTri_)
            End If
        End If
        bDangNap_ = False
        ' The row-enter handler is called directly with the chosen row so the details follow the
        ' selection. In filter mode iViTri_ stays 0.
        dgvBN_RowEnter(dgvBN, New DataGridViewCellEventArgs(0, iViTri_))
    End Sub

    ''' <summary>
    ''' Finds the grid row bound to this exact DataRow by reference. If no grid row holds it, the
    ''' row's position in the table is returned instead.
    ''' </summary>
    Private Function ViTriTrenLuoi(oRow_ As DataRow) As Integer
        For Each oDong_ As DataGridViewRow In dgvBN.Rows
            Dim oDrv_ = TryCast(oDong_.DataBoundItem, DataRowView)
            If oDrv_ IsNot Nothing AndAlso oDrv_.Row Is oRow_ Then Return oDong_.Index
        Next
        Return oDtBN_.Rows.IndexOf(oRow_)
    End Function

    Private Sub cbomakk_SelectedValueChanged(sender As Object, e As System.EventArgs) Handles cbomakk.SelectedValueChanged
        If cbomakk.IsUnSelectedAll Then
            cbomaphong.RowFilter = ""
        Else
            ' The selected makk values go into the IN list exactly as SelectedString gives them.
            cbomaphong.RowFilter = "makk IN (" & cbomakk.SelectedString & ")"
        End If
    End Sub

    Private Sub frmThuThuatLam_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        mIni_.WriteString(cbomadoituong.Name, Me.Name, Nothing) = cbomadoituong.SelectedString
        mIni_.WriteString(cbodangdieutri.Name, Me.Name, Nothing) = cbodangdieutri.SelectedString
        mIni_.WriteString(cbomakk.Name, Me.Name, Nothing) = cbomakk.SelectedString
        mIni_.WriteString(cbomaphong.Name, Me.Name, Nothing) = cbomaphong.SelectedString
        mIni_.WriteString(cbomahh.Name, Me.Name, Nothing) = cbomahh.SelectedString
    End Sub

    ''' <summary>
    ''' Needs a selected room and a bound dgvTT grid, plus rights on the room's makk unless the user
    ''' is admin. Admins open frmMayPTTT with -1, and others open it with that makk. Afterwards the
    ''' distinct mahh values of the chosen rows are passed to LayMayThucHien.
    ''' </summary>
    Private Sub btnMayThucHien_Click(sender As System.Object, e As System.EventArgs) Handles btnMayThucHien.Click
        If IsNothing(cboPhongLam.SelectedItem) OrElse IsNothing(dgvTT.DataSource) Then
            ModMsgBox.MsgBox("Bạn chưa xác định phòng làm. Mời bạn vui lòng xác định phòng làm để tiếp tục.",
                          MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)
            cboPhongLam.Focus()
            Return
        End If
        If Not IsAdmin() AndAlso
            Not Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.NoiPhuThuocKhoaPhongLam, cboPhongLam.SelectedItem("makk"), ChucNang.Xem, "", True, "", "", True) Then
            ModMsgBox.MsgBox("Bạn không có quyền thao tác với khoa phòng làm " & cboPhongLam.Text.ToLower & ".", MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)
            Return
        End If
        Dim frmMPTTT As frmMayPTTT
        If Not IsAdmin() Then
            frmMPTTT = New frmMayPTTT(cboPhongLam.SelectedItem("makk"))
        Else
            frmMPTTT = New frmMayPTTT(-1)
        End If
        frmMPTTT.WindowState = FormWindowState.Maximized
        frmMPTTT.ShowDialog(Me)
        frmMPTTT.Dispose()
        Dim dtTT = GetDatatableFromDataSource(dgvTT.DataSource, "")
        Dim result = dtTT.Select("chon=1")

        Dim arrmahh As String = ""
        For Each dr In result
            ' Wrapping both sides in commas stops partial matches, such as 1 being found inside
            ' 12; an empty mahh is counted as 0.
            If ("," & arrmahh & ",").Contains("," & IsNullOrEmpty(dr("mahh").ToString, 0) & ",") Then Continue For
            arrmahh += (If(arrmahh.Length > 0, ",", "") & IsNullOrEmpty(dr("mahh").ToString, 0))
        Next

        LayMayThucHien(arrmahh, cboPhongLam.SelectedItem("makk").ToString, cboPhongLam.SelectedItem("maphong").ToString)
    End Sub

    Private Sub chkDaHoanTatMo_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkChuaHoanTatMo.CheckedChanged, chkDaHoanTatMo.CheckedChanged
        ' Unchecking one box checks the other, so one of the two stays checked.
        If Not sender.Checked Then
            chkChuaHoanTatMo.Checked = (sender Is chkDaHoanTatMo)
            chkDaHoanTatMo.Checked = (sender Is chkChuaHoanTatMo)
        End If
        If bDangNap_ Then Return
        LayDanhSach()
    End Sub

End Class

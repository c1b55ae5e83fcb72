' Handles editing in the order grid dgvYLenh: new rows take their group's fields, add and edit
' state is tracked, keystrokes and quantities are checked, the line total is recomputed, and value
' changes trigger an ingredient info window, rate lookups and an allergy check. UserAddedRow sets
' bThemCT_ and CurrentCellDirtyStateChanged sets bSuaCT_, and CellValidating, CellValidated and
' EditingControl_ValueChanging do nothing unless one of these flags is set. EditingControlShowing
' attaches the KeyPress and ValueChanging handlers to each editor as it appears. A quantity typed
' as "a/b" is divided, and both quantity cells are kept equal.
Imports LrEnums
Imports LrHelperCore.ModDorrolioHel
Imports LrHelpers
Imports LrPhieuKham
Imports LrHelpersNoiTru
Imports LrHelpersNgoaiTru
Imports LrHelpersKySo

Partial Public Class frmToDieuTri
    Inherits Form

    ''' <summary>
    ''' Copies thutu, makhoan and maloaik from the first content row of the group holding the new
    ''' grid row, so the row sorts and bills under that group. It does nothing in design mode, while
    ''' bDangNap_ is set, or when the grid is empty, and it sets bThemCT_ so that validation runs
    ''' for the row.
    ''' </summary>
    Private Sub oGridGrouper_UserAddedRow(ByVal sender As Object, ByVal e As LrSystemCore.GroupUserAddRowEventArgs) Handles oGridGrouper.UserAddedRow
        If Not (Not ModSystem.CheDoThietKe AndAlso Not bDangNap_) OrElse dgvYLenh.RowCount = 0 Then
            Exit Sub
        End If

        dgvYLenh.LrCotQuayLai = dgvYLenh.CurrentCell.ColumnIndex
        Dim drNew As DataRow = CType(dgvYLenh.CurrentRow.DataBoundItem, DataRowView).Row
        drNew("thutu") = oGridGrouper.GetGroupByGridRow(e.Row.Index, False).FirstContentRow("thutu")
        drNew("makhoan") = oGridGrouper.GetGroupByGridRow(e.Row.Index, False).FirstContentRow("makhoan")
        drNew("maloaik") = oGridGrouper.GetGroupByGridRow(e.Row.Index, False).FirstContentRow("maloaik")
        drNew("mathanhtoan") = cboSoPhieu.SelectedValue
        drNew("stt") = ModHieuSys.LayThuTuKe
        bThemCT_ = True
    End Sub

    Private Sub dgvYLenh_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvYLenh.CurrentCellDirtyStateChanged
        ' Unlike UserAddedRow, this also exits while bThemCT_ is set, so a row being added is not
        ' also flagged as edited.
        If Not (Not ModSystem.CheDoThietKe AndAlso Not bDangNap_ AndAlso Not bThemCT_) OrElse dgvYLenh.RowCount = 0 Then
            Exit Sub
        End If

        bSuaCT_ = True
    End Sub


    Private Sub dgvYLenh_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvYLenh.EditingControlShowing
        If ModSystem.CheDoThietKe OrElse chkKeDichVu.Checked Then Exit Sub

        ' The grid can reuse one editing control for different cells, so the handler is removed
        ' before it is added, which keeps a single subscription. Every other column removes it, so
        ' the key filter only applies to dgvcsoluongchia.
        If dgvYLenh.Columns(dgvYLenh.CurrentCell.ColumnIndex).Name = "dgvcsoluongchia" Then
            RemoveHandler dgvYLenh.EditingControl.KeyPress, AddressOf EditingControl_KeyPress
            AddHandler dgvYLenh.EditingControl.KeyPress, AddressOf EditingControl_KeyPress
        Else
            RemoveHandler dgvYLenh.EditingControl.KeyPress, AddressOf EditingControl_KeyPress
        End If
        e.Control.Name = dgvYLenh.Columns(dgvYLenh.CurrentCell.ColumnIndex).Name

        ' The cast to LrTextBox depends on DataGridViewLrTextBoxEditingControl deriving from it,
        ' and the same remove-then-add pattern keeps one ValueChanging subscription.
        If Not dgvYLenh.EditingControl Is Nothing AndAlso TypeOf dgvYLenh.EditingControl Is DataGridViewLrTextBoxEditingControl Then
            RemoveHandler CType(dgvYLenh.EditingControl, LrTextBox).ValueChanging, AddressOf EditingControl_ValueChanging
            AddHandler CType(dgvYLenh.EditingControl, LrTextBox).ValueChanging, AddressOf EditingControl_ValueChanging
        End If
    End Sub

    ''' <summary>
    ''' This also handles the three quick-entry text boxes, but the column test below still reads
    ''' the grid's current cell.
    ''' </summary>
    Private Sub EditingControl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNhanhChieu.KeyPress, txtNhanhTrua.KeyPress, txtNhanhSang.KeyPress
        If Not (Not ModSystem.CheDoThietKe AndAlso Not dgvYLenh.ReadOnly) OrElse chkKeDichVu.Checked Then Exit Sub
        If dgvYLenh.Columns(dgvYLenh.CurrentCell.ColumnIndex).Name = "dgvcsoluongchia" Then
            ' And binds tighter than Or, so a key is rejected if it is neither allowed nor
            ' Backspace, or if it is a comma and the text already has one. For example "a" is
            ' dropped and a second "," is dropped, but "/" can be typed more than once.
            If InStr("1234567890,/", e.KeyChar) = 0 And Not Asc(e.KeyChar) = Keys.Back Or e.KeyChar = "," And InStr(sender.Text, ",") > 0 Then
                e.KeyChar = Nothing
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs only while a row is being added or edited and an editor is open, and only for the two
    ''' quantity columns. Dividend quantity (dgvcsoluongchia) and quantity (dgvcsoluong) always end
    ''' up holding the same value.
    ''' </summary>
    Private Sub dgvYLenh_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvYLenh.CellValidating
        If ModSystem.CheDoThietKe OrElse (Not bThemCT_ AndAlso Not bSuaCT_) OrElse chkKeDichVu.Checked Then Exit Sub
        If dgvYLenh.EditingControl Is Nothing Then Exit Sub

        If dgvYLenh.Columns(dgvYLenh.CurrentCell.ColumnIndex).Name = "dgvcsoluongchia" Then
            With dgvYLenh.Rows(e.RowIndex)
                Dim sTS As String = dgvYLenh.EditingControl.Text
                ' A plain number is passed through LocBien into both cells, but only when the
                ' dgvcsoluong column exists.
                If IsNumeric(sTS) Then
                    If dgvYLenh.Columns.Contains("dgvcsoluong") Then
                        .Cells("dgvcsoluongchia").Value = LocBien(sTS, Kieu.SoLuong)
                        .Cells("dgvcsoluong").Value = .Cells("dgvcsoluongchia").Value
                    End If
                Else
                    ' RemoveEmptyEntries makes "/2" a single part, so it is rejected. "3/2" gives
                    ' 1.5, rounded to iDinhDangSoLuong_ places and shown in the editor, while the
                    ' cells get LocBien of the typed text and not dSl. "3/0" and "abc" cancel
                    ' validation with message 53029. In "1/2/3" only the first two parts are used.
                    Dim sChia() As String = sTS.Split(New String() {"/"}, StringSplitOptions.RemoveEmptyEntries)
                    If sChia.Length > 1 AndAlso IsNumeric(sChia(0)) AndAlso IsNumeric(sChia(1)) AndAlso CType(sChia(1), Decimal) <> 0 Then
                        Dim dSl As Decimal = Math.Round(CType(sChia(0), Decimal) / CType(sChia(1), Decimal), iDinhDangSoLuong_)
                        dgvYLenh.EditingControl.Text = dSl
                        .Cells("dgvcsoluongchia").Value = LocBien(sTS, Kieu.SoLuong)
                        .Cells("dgvcsoluong").Value = .Cells("dgvcsoluongchia").Value
                    Else
                        e.Cancel = True
                        ThongBao.Hien(53029)
                    End If
                End If
            End With
        ElseIf dgvYLenh.Columns(dgvYLenh.CurrentCell.ColumnIndex).Name = "dgvcsoluong" Then
            With dgvYLenh.Rows(e.RowIndex)
                Dim sSL As String = dgvYLenh.EditingControl.Text

                ' An empty or non-numeric quantity is not rejected; the editor and both cells are
                ' reset to 0.
                If sSL = "" OrElse Not IsNumeric(sSL) Then
                    dgvYLenh.EditingControl.Text = 0
                    .Cells("dgvcsoluongchia").Value = 0
                    .Cells("dgvcsoluong").Value = 0
                Else
                    .Cells("dgvcsoluongchia").Value = LocBien(sSL, Kieu.SoLuong)
                    .Cells("dgvcsoluong").Value = .Cells("dgvcsoluongchia").Value
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' After a quantity, price or rate cell changes, thanhtien is set to soluong × dongia × tyle /
    ''' 100. For example 2 × 15000 × 80 / 100 = 24000. New rows and grids missing any of these
    ''' columns are skipped.
    ''' </summary>
    Private Sub dgvYLenh_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvYLenh.CellValidated
        If ModSystem.CheDoThietKe OrElse (Not bThemCT_ AndAlso Not bSuaCT_) Then Exit Sub

        If oGridGrouper.IsNewRow(e.RowIndex) Then Exit Sub

        If dgvYLenh.Columns.Contains("dgvcsoluong") AndAlso dgvYLenh.Columns.Contains("dgvcdongia") AndAlso dgvYLenh.Columns.Contains("dgvcthanhtien") AndAlso dgvYLenh.Columns.Contains("dgvctyle") Then
            Dim sColName As String = dgvYLenh.Columns(e.ColumnIndex).Name
            If sColName <> "dgvcsoluongchia" AndAlso sColName <> "dgvcsoluong" AndAlso sColName <> "dgvcdongia" AndAlso sColName <> "dgvctyle" Then Exit Sub
            With dgvYLenh.Rows(e.RowIndex)
                .Cells("dgvcthanhtien").Value = ThayTheRong(.Cells("dgvcsoluong").Value) * ThayTheRong(.Cells("dgvcdongia").Value) * ThayTheRong(.Cells("dgvctyle").Value) / 100
            End With
        End If
    End Sub

    Private Sub dgvYLenh_ValueChanged(ByVal sender As Object, ByVal e As LrSystemCore.LrTextBoxValueChangedEventArgs) Handles dgvYLenh.ValueChanged
        Dim sTB As String = ""
        If e.BanGhi Is Nothing OrElse e.TenDieuKhien = "dgvcghichu" Then Exit Sub

        ' With iCanhBaoThongTinHoatChat_ on, the window needs a non-empty chidinh. When
        ' isCanhBaoHoatChatKeDonThuoc is set, hoichan must also be true.
        If iCanhBaoThongTinHoatChat_ AndAlso ((isCanhBaoHoatChatKeDonThuoc AndAlso e.BanGhi.Table.Columns.Contains("hoichan") AndAlso ValBoolean(e.BanGhi("hoichan")) AndAlso e.BanGhi.Table.Columns.Contains("chidinh") AndAlso e.BanGhi("chidinh").ToString.Trim <> "") OrElse (Not isCanhBaoHoatChatKeDonThuoc AndAlso e.BanGhi.Table.Columns.Contains("chidinh") AndAlso e.BanGhi("chidinh").ToString.Trim <> "")) Then
            Dim bRtf As Boolean = False
            ' Setting Rtf throws on text that is not RTF, so bRtf stays False and the indication
            ' is shown as plain red text.
            Try
                Using tmpRTB As New RichTextBox
                    tmpRTB.Rtf = e.BanGhi("chidinh").ToString
                    bRtf = True
                End Using
            Catch ex As Exception

            End Try
            Dim aBc() As Decimal = {500}
            ' Six controls stacked in rows 0 to 5 of column 0, with the text boxes as wide as
            ' aBc(0), which is 500.
            Dim frm As New LrHelperCore.frmDungCuaSo(1, 6, SizeType.Absolute, aBc, SizeType.AutoSize, Nothing, TableLayoutPanelCellBorderStyle.None, "03")
            frm.Name = "frmToDieuTriHoatChat"
            frm.Text = "Thông tin chỉ định hoạt chất"
            With frm
                .ThemDieuKhien("lbltenthuoc", KieuDieuKhien.NhanDan, 0, 0, New String() {"Text", "Top"}, New Object() {"Tên thuốc:", 5})
                .ThemDieuKhien("txttenthuoc", KieuDieuKhien.NhapLieu, 0, 1, New String() {"Width", "Text", "ReadOnly", "Anchor"}, New Object() {CInt(aBc(0)), e.BanGhi("tenhh"), True, AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right})
                .ThemDieuKhien("lblhoatchat", KieuDieuKhien.NhanDan, 0, 2, New String() {"Text", "Top"}, New Object() {"Hoạt chất:", 5})
                .ThemDieuKhien("txthoatchat", KieuDieuKhien.NhapLieu, 0, 3, New String() {"Width", "Text", "ReadOnly", "Anchor"}, New Object() {CInt(aBc(0)), e.BanGhi("tenhoatchat"), True, AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right})
                .ThemDieuKhien("lblchidinh", KieuDieuKhien.NhanDan, 0, 4, New String() {"Text", "Top"}, New Object() {"Chỉ định:", 5})
                If bRtf Then
                    .ThemDieuKhien("txtchidinh", KieuDieuKhien.NhapLoRo, 0, 5, New String() {"Width", "Height", "Rtf", "ReadOnly", "BackColor", "Anchor"}, New Object() {CInt(aBc(0)), 250, e.BanGhi("chidinh"), True, cColorEnter, AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right})
                Else
                    .ThemDieuKhien("txtchidinh", KieuDieuKhien.NhapLoRo, 0, 5, New String() {"Width", "Height", "Text", "ReadOnly", "BackColor", "ForeColor", "Anchor"}, New Object() {CInt(aBc(0)), 250, e.BanGhi("chidinh"), True, cColorEnter, Color.Red, AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right})
                End If
                .AcceptButton = .btnThoat
                ModOpenForm.OpenNewForm(frm, Nothing, True, Me)
            End With
        End If

        ' While adding with "after treatment" checked and a day count above 1, the quantity
        ' becomes that count. For example 5 sets soluong and soluongchia to 5, while 1 leaves them
        ' unchanged.
        With CType(dgvYLenh.CurrentRow.DataBoundItem, DataRowView).Row
            If bThemCT_ AndAlso chkSauDieuTri.Checked AndAlso IsNumeric(txtSauDieuTriSoNgay.Text) AndAlso CType(txtSauDieuTriSoNgay.Text, Decimal) > 1 Then
                .Item("soluong") = txtSauDieuTriSoNgay.LrGiaTri
                .Item("soluongchia") = .Item("soluong")
            End If
        End With

        ' Item type 2 is excluded. When ucHC.LrCoThe is set, the rate comes from the first cell of
        ' spgettylethuoctheobenh for this visit and item. A null result or an error text shows
        ' message 53109 and exits, which skips the note handling below.
        If chkKeThuoc.Checked AndAlso ucHC.LrCoThe AndAlso CType(CType(dgvYLenh.CurrentRow.DataBoundItem, DataRowView).Row("maloaik").ToString(), Double) <> 2 Then
            If chkTLTyLeThuocTheoBenh.Checked AndAlso Not e.BanGhi Is Nothing AndAlso e.BanGhi.Table.Columns.Contains("mahh") Then
                Dim dt As DataTable = duLieuLamViec_.StoredToDatatable("spgettylethuoctheobenh", sTB, _
                                                                        "makcb", SqlDbType.NVarChar, LrMaKcb, _
                                                                        "mahh", SqlDbType.Int, e.BanGhi("mahh"))
                If dt Is Nothing OrElse sTB <> "" Then
                    ThongBao.Hien(53109, sTB)
                    Exit Sub
                Else
                    With CType(dgvYLenh.CurrentRow.DataBoundItem, DataRowView).Row
                        .Item("tyle") = dt.Rows(0).Item(0)
                    End With
                End If
            End If
        ElseIf chkKeThuoc.Checked AndAlso Not ucHC.LrCoThe AndAlso IsNullOrEmpty(CType(dgvYLenh.CurrentRow.DataBoundItem, DataRowView).Row("tyle").ToString, 0) * 1 <> 100 Then
            CType(dgvYLenh.CurrentRow.DataBoundItem, DataRowView).Row("tyle") = 100
        End If

        ' Both sides are wrapped in commas so that codes match whole: ",12," is not found in
        ' ",112,5,". A match clears the row's ghichu cell and adds its column to LrCotBoQua.
        If e.BanGhi.Table.Columns.Contains("maloaidichvu") AndAlso String.Concat(",", sDVBoQuaGC_, ",").Contains(String.Concat(",", e.BanGhi("maloaidichvu").ToString, ",")) Then
            For Each col As DataGridViewColumn In dgvYLenh.Columns
                If col.DataPropertyName = "ghichu" Then
                    dgvYLenh(col.Index, dgvYLenh.CurrentRow.Index).Value = DBNull.Value
                    Dim sColBoQua As String = dgvYLenh.LrCotBoQua
                    If Not sColBoQua.Contains(col.Name) Then sColBoQua = String.Concat(sColBoQua, ";", col.Name, ";")
                    ' Splitting and rejoining drops empty entries, so "a;;b;" becomes "a;b".
                    dgvYLenh.LrCotBoQua = Join(sColBoQua.Split(New String() {";"}, StringSplitOptions.RemoveEmptyEntries), ";")
                    Exit For
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' Checks the patient's allergies against the active ingredient each time a value is about to
    ''' change. A database error is shown as it is. A match shows message 90592 with the first
    ''' matching ingredient and cancels the change.
    ''' </summary>
    Private Sub EditingControl_ValueChanging(ByVal sender As Object, ByVal e As LrSystemCore.LrTextBoxValueChangingEventArgs)
        If Not (bThemCT_ OrElse bSuaCT_) OrElse IsNothing(e.BanGhi) OrElse IsNothing(e.BanGhi.Table.Columns("tenhoatchat")) Then Exit Sub
        Dim sTB As String = ""
        Dim dtThuocDiUng As DataTable = duLieuLamViec_.StoredToDatatable("kiemTraThuocDiUng", sTB, _
                                                                          "mabn", SqlDbType.NVarChar, ucHC.LrMaBN, _
                                                                          "tenhoatchat", SqlDbType.NVarChar, e.BanGhi("tenhoatchat"))
        If sTB <> "" Then
            ThongBao.Hien(sTB)
        ElseIf dtThuocDiUng.Rows.Count > 0 Then
            ThongBao.Hien(90592, dtThuocDiUng.Rows(0)("tenhoatchat"))
            e.Cancel = True
            ' The text box's lookup grid is reached by reflection through the property
            ' "dgvLuoiTY_" and shown again so another item can be picked. If the property is not
            ' found, the change is only cancelled.
            Dim piLuoi As Reflection.PropertyInfo = GetType(LrTextBox).GetProperty("dgvLuoiTY_", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public)
            If piLuoi IsNot Nothing Then
                Dim pLuoi As LrLuoiTienIch = piLuoi.GetValue(sender, Nothing)
                pLuoi.HienThi(Me, sender)

            End If
        End If
    End Sub


End Class

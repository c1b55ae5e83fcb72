' Filters the stock table and exports or prints it for the catalog row selected in dgvDSKK. The
' bottom checkbox groups narrow dtbangton_ through its DefaultView RowFilter and Sort. Three of
' those groups (shelf-life boxes, "cam xuat" and "bo cam xuat") uncheck one another, with
' lanreNixChkFlag calls on bIgnoreFlag_ around the programmatic clears. Export and print first
' look up the selected makk in dtdmkk_ and run a permission check chosen by maloaikk. Export then
' writes the visible rows and columns of the summary or detail grid through ExcellToDS.
Imports LrHelperCore
Imports LrSystemCore

Partial Public Class frmTraCuuTon
    Inherits System.Windows.Forms.Form

#Region "Các biến super sub"

#End Region

#Region "Cac su kien cua cac panel nam o duoi cung"

    ''' <summary>
    ''' Builds a comma list from the number after "chkhandung_" in each checked box found one level
    ''' inside Panel5's child panels. Checking chkhandung_1 and chkhandung_6 gives "1,6" and the
    ''' filter "xemcanhan IN (1,6)".
    ''' </summary>
    Private Sub chkhandung_6_CheckedChanged(sender As Object, e As EventArgs) Handles chkhandung_0.CheckedChanged, chkhandung_1.CheckedChanged, chkhandung_3.CheckedChanged, chkhandung_6.CheckedChanged, chkhandung_7.CheckedChanged, chkhandung_8.CheckedChanged
        If bIgnoreFlag_ Then Exit Sub

        ' Every handler in this group checks bIgnoreFlag_ first, so the state set here decides
        ' whether the clears below re-enter them.
        Call lanreNixChkFlag(False, bIgnoreFlag_)

        ' Clearing the other boxes raises their own CheckedChanged; those handlers return early only
        ' while bIgnoreFlag_ is True.
        chkloccamxuat.Checked = False
        chklocbocamxuat.Checked = False

        Call lanreNixChkFlag(False, bIgnoreFlag_)

        Dim sHanDung As String = ""
        For Each ctl As Control In Panel5.Controls
            If TypeOf ctl Is Panel Then
                For Each sctl As Control In CType(ctl, Panel).Controls
                    If TypeOf sctl Is CheckBox Then
                        If CType(sctl, CheckBox).Checked Then
                            If sHanDung.Length > 0 Then sHanDung &= ","
                            sHanDung &= sctl.Name.ToString.Replace("chkhandung_", "")
                        End If
                    End If
                Next
            End If
        Next

        ' Assigning RowFilter replaces any filter set by the other groups. An empty list removes
        ' filtering entirely, and Sort is then left as it was.
        dtbangton_.DefaultView.RowFilter = If(sHanDung.Length > 0, "xemcanhan IN (" & sHanDung & ")", "")
        If sHanDung.Length > 0 Then dtbangton_.DefaultView.Sort = "xemcanhan ASC"
    End Sub

    ''' <summary>
    ''' Shows only rows barred from issue: camkhoxuat converted to 'True', or a non-empty value in
    ''' any of the three other "cam...xuat" columns.
    ''' </summary>
    Private Sub chkloccamxuat_CheckedChanged(sender As Object, e As EventArgs) Handles chkloccamxuat.CheckedChanged
        If bIgnoreFlag_ Then Exit Sub

        Call lanreNixChkFlag(False, bIgnoreFlag_)

        ' chkhandung_7 and chkhandung_8 are not cleared here, although the shelf-life handler
        ' listens to them.
        chkhandung_0.Checked = False
        chkhandung_1.Checked = False
        chkhandung_3.Checked = False
        chkhandung_6.Checked = False
        chklocbocamxuat.Checked = False

        Call lanreNixChkFlag(False, bIgnoreFlag_)

        Me.Cursor = Cursors.WaitCursor

        If chkloccamxuat.Checked Then
            dtbangton_.DefaultView.RowFilter = "CONVERT(camkhoxuat,System.String) = 'True' OR NOT CONVERT(camkhoaxuat,System.String) = '' OR NOT CONVERT(camphongxuat,System.String) = '' OR NOT CONVERT(camdonnguyenxuat,System.String) = ''"
            dtbangton_.DefaultView.Sort = "tenhh ASC"
        Else
            ' Unchecking removes every filter, because the other groups were cleared above.
            dtbangton_.DefaultView.RowFilter = ""
            dtbangton_.DefaultView.Sort = "tenhh ASC"
        End If

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Inverse of the filter above: camkhoxuat must convert to 'False' and the other three columns
    ''' must be null or empty.
    ''' </summary>
    Private Sub chklocbocamxuat_CheckedChanged(sender As Object, e As EventArgs) Handles chklocbocamxuat.CheckedChanged
        If bIgnoreFlag_ Then Exit Sub

        Call lanreNixChkFlag(False, bIgnoreFlag_)

        chkhandung_0.Checked = False
        chkhandung_1.Checked = False
        chkhandung_3.Checked = False
        chkhandung_6.Checked = False
        chkloccamxuat.Checked = False

        Call lanreNixChkFlag(False, bIgnoreFlag_)

        Me.Cursor = Cursors.WaitCursor

        If chklocbocamxuat.Checked Then
            dtbangton_.DefaultView.RowFilter = "CONVERT(camkhoxuat,System.String) = 'False' AND (camkhoaxuat IS NULL OR CONVERT(camkhoaxuat,System.String) = '') AND (camphongxuat IS NULL OR CONVERT(camphongxuat,System.String) = '') AND (camdonnguyenxuat IS NULL OR CONVERT(camdonnguyenxuat,System.String) = '')"
            dtbangton_.DefaultView.Sort = "tenhh ASC"
        Else
            dtbangton_.DefaultView.RowFilter = ""
            dtbangton_.DefaultView.Sort = "tenhh ASC"
        End If

        Me.Cursor = Cursors.Default
    End Sub

#End Region

#Region "Chuc nang"

    Private Sub btnToExcel_Click(sender As Object, e As EventArgs) Handles btnToExcel.Click
        ' Without a selected catalog row there is nothing to export, so the click is ignored.
        If IsNothing(dgvDSKK.CurrentRow) Then Exit Sub

        Dim sMaKK As Object

        sMaKK = dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value

        ' makk is concatenated unquoted, so the Select expression compares it as a number. If no
        ' dtdmkk_ row matches, the whole export is skipped silently.
        Dim rowsKK() As DataRow = dtdmkk_.Select("makk = " & sMaKK)

        If rowsKK.Length > 0 Then
            Dim iMaloaiKK As Object = rowsKK(0)("maloaikk")

            ' maloaikk 1, 3 or 4 requires Xem permission on this makk, and 2 or 5 requires Nhap.
            ' Any other type skips the permission check and goes straight to the dialog.
            Dim bCanCheckQuyen As Boolean = ((iMaloaiKK = 1 OrElse iMaloaiKK = 3) OrElse iMaloaiKK = 4)

            If bCanCheckQuyen Then
                If CheckQuyen(LoaiQuyen.Xem, sMaKK, ChucNang.XemChung, "", True, "", "", True) = False Then Exit Sub
            Else
                bCanCheckQuyen = (iMaloaiKK = 2 OrElse iMaloaiKK = 5)

                If bCanCheckQuyen Then
                    If CheckQuyen(LoaiQuyen.Nhap, sMaKK, ChucNang.XemChung, "", True, "", "", True) = False Then Exit Sub
                End If
            End If

            Dim fsave As SaveFileDialog = New SaveFileDialog
            ' The default name is "bangton_", the makk, "_", then day, month and two-digit year
            ' from ModSoldarenHel.Now.
            fsave.FileName = "bangton_" & dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value & "_" & ModSoldarenHel.Now(Nothing).ToString("ddMMyy")
            fsave.Filter = "Excel File|*.xls"
            If fsave.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim xemtodv As ExcellToDS = New ExcellToDS(fsave.FileName)

                Me.Cursor = Cursors.WaitCursor

                Dim dstonkho As New DataSet

                If chkxemtonghop.Checked Then
                    ' DefaultView.ToTable keeps the current RowFilter and Sort, so the file holds
                    ' only the rows the grid shows, in the same order.
                    Dim dttonkho As DataTable = CType(dgvTonKho.DataSource, DataTable).DefaultView.ToTable.Copy

                    Dim colsnotcheck() As DataColumn = {}
                    For Each dc As DataColumn In dttonkho.Columns
                        ' A name such as "12 - SL", whose text before the last " - " is numeric,
                        ' is kept as is. Any other name must match a visible grid column "dgvcTH"
                        ' & name; it is renamed to that header or otherwise queued for removal.
                        If dc.ColumnName.LastIndexOf(" - ") > 0 Then
                            If IsNumeric(Strings.Left(dc.ColumnName, dc.ColumnName.LastIndexOf(" - "))) Then
                                ' Khong lam gi ca
                            Else
                                If dgvTonKho.Columns.Contains("dgvcTH" & dc.ColumnName) AndAlso dgvTonKho.Columns("dgvcTH" & dc.ColumnName).Visible = True Then
                                    dc.ColumnName = dgvTonKho.Columns("dgvcTH" & dc.ColumnName).HeaderText
                                Else
                                    ' The array grows by one slot per rejected column, and the new
                                    ' slot is filled through UBound.
                                    ReDim Preserve colsnotcheck(colsnotcheck.Length)
                                    colsnotcheck(UBound(colsnotcheck)) = dc
                                End If
                            End If
                        Else
                            If dgvTonKho.Columns.Contains("dgvcTH" & dc.ColumnName) AndAlso dgvTonKho.Columns("dgvcTH" & dc.ColumnName).Visible = True Then
                                dc.ColumnName = dgvTonKho.Columns("dgvcTH" & dc.ColumnName).HeaderText
                            Else
                                ReDim Preserve colsnotcheck(colsnotcheck.Length)
                                colsnotcheck(UBound(colsnotcheck)) = dc
                            End If
                        End If
                    Next

                    ' Columns are removed only after the loop, because changing the Columns
                    ' collection during For Each would throw.
                    For Each cols As DataColumn In colsnotcheck
                        dttonkho.Columns.Remove(cols)
                    Next

                    dstonkho.Tables.Add(dttonkho)

                    xemtodv.DataSetToEX(dstonkho)
                Else
                    ' The detail grid uses the "dgvc" prefix. Every column lacking a visible
                    ' counterpart is dropped, with no numeric-name exception.
                    Dim dttonkho As DataTable = CType(dgvchitietton.DataSource, DataTable).DefaultView.ToTable.Copy
                    Dim colsnotcheck() As DataColumn = {}

                    For Each dc As DataColumn In dttonkho.Columns
                        If dgvchitietton.Columns.Contains("dgvc" & dc.ColumnName) AndAlso dgvchitietton.Columns("dgvc" & dc.ColumnName).Visible = True Then
                            dc.ColumnName = dgvchitietton.Columns("dgvc" & dc.ColumnName).HeaderText
                        Else
                            ReDim Preserve colsnotcheck(colsnotcheck.Length)
                            colsnotcheck(UBound(colsnotcheck)) = dc
                        End If
                    Next

                    For Each cols As DataColumn In colsnotcheck
                        dttonkho.Columns.Remove(cols)
                    Next

                    dstonkho.Tables.Add(dttonkho)

                    xemtodv.DataSetToEX(dstonkho)
                End If

                Me.Cursor = Cursors.Default

                ' Opens the written file with the application associated with .xls through the
                ' shell.
                Process.Start(fsave.FileName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Supplies report parameters before printing. Setting CancelAll at any guard stops the print.
    ''' </summary>
    Private Sub btnInBangTon_PrintParamNeeded(sender As Object, e As PrintParamNeededEventArgs) Handles btnInBangTon.PrintParamNeeded
        ' An empty or unbound catalog list cancels the print before any permission prompt.
        If IsNothing(dgvDSKK.DataSource) OrElse CType(dgvDSKK.DataSource, DataTable).Rows.Count = 0 Then
            e.CancelAll = True
            Exit Sub
        End If

        ' The general XuatTon permission is required first, and then the same per-type check used
        ' by the export.
        If Not CheckQuyen(LoaiQuyen.XuatTon, Quyens.DuocNhapXuat, ChucNang.NhapXuat, "", True, "", "", True) Then
            e.CancelAll = True
            Exit Sub
        End If

        Dim sMaKK As Object

        sMaKK = dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value

        Dim rowsKK() As DataRow = dtdmkk_.Select("makk = " & sMaKK)

        If rowsKK.Length > 0 Then
            Dim iMaloaiKK As Object = rowsKK(0)("maloaikk")

            Dim bCanCheckQuyen As Boolean = ((iMaloaiKK = 1 OrElse iMaloaiKK = 3) OrElse iMaloaiKK = 4)

            If bCanCheckQuyen Then
                If CheckQuyen(LoaiQuyen.Xem, sMaKK, ChucNang.XemChung, "", True, "", "", True) = False Then
                    e.CancelAll = True
                    Exit Sub
                End If
            Else
                bCanCheckQuyen = (iMaloaiKK = 2 OrElse iMaloaiKK = 5)

                If bCanCheckQuyen Then
                    If CheckQuyen(LoaiQuyen.Nhap, sMaKK, ChucNang.XemChung, "", True, "", "", True) = False Then
                        e.CancelAll = True
                        Exit Sub
                    End If
                End If
            End If

            ' makcb is added with Add, while the rest use TrySetValue with True.
            e.Params.Add("makcb", "-")

            e.Params.TrySetValue("makk", dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value, True)

            e.Params.TrySetValue("xemlohan", If(chkXemLoHan.Checked, 1, 0), True)

            e.Params.TrySetValue("dieukien", cbodieukien.SelectedIndex, True)

            e.Params.TrySetValue("madoituong", cbodoituonglaygia.SelectedValue, True)

            ' The price date is passed as text in dd/MM/yyyy form, not as a date value.
            e.Params.TrySetValue("ngayapdunggia", ModSoldarenHel.Now(Nothing).ToString("dd/MM/yyyy"), True)
            e.Params.TrySetValue("maloaidichvu", multiloaidichvu.SelectedString, True)
            e.Params.TrySetValue("manhomthuoc", multinhomthuoc.SelectedString, True)

            e.Params.TrySetValue("tachgiaxuat", chkintachgiaxuat.Checked, True)

            ' Only boxes 0, 1, 3 and 6 are read, in that fixed order; checking 0 and 6 gives
            ' "0,6". chkhandung_7 and chkhandung_8 affect the grid filter but not this parameter.
            Dim sHanDung As String = ""
            If chkhandung_0.Checked Then sHanDung &= "0"
            If chkhandung_1.Checked Then
                If Not String.IsNullOrEmpty(sHanDung) Then sHanDung &= ","
                sHanDung &= "1"
            End If
            If chkhandung_3.Checked Then
                If Not String.IsNullOrEmpty(sHanDung) Then sHanDung &= ","
                sHanDung &= "3"
            End If
            If chkhandung_6.Checked Then
                If Not String.IsNullOrEmpty(sHanDung) Then sHanDung &= ","
                sHanDung &= "6"
            End If

            ' scolchitietton and sIdMay_ are form fields passed through unchanged.
            e.Params.TrySetValue("dscot", scolchitietton, True)

            e.Params.TrySetValue("hsdtheothang", sHanDung, True)

            e.Params.TrySetValue("laynxt", False, True)
            e.Params.TrySetValue("idmay", sIdMay_, True)
        End If
    End Sub

    Private Sub chkthuoctyle_CheckedChanged(sender As Object, e As EventArgs) Handles chkthuoctyle.CheckedChanged
        ' The dtbangton_ Nothing check covers toggling before the table is loaded.
        If bIgnoreFlag_ OrElse IsNothing(dtbangton_) Then Exit Sub

        ' This replaces any filter from the other groups and leaves only rows whose tyle is set.
        dtbangton_.DefaultView.RowFilter = If(chkthuoctyle.Checked, "NOT tyle IS NULL", "")
    End Sub

    Private Sub chkdgvchitiettonmultiselect_CheckedChanged(sender As Object, e As EventArgs) Handles chkdgvtonkhomultiselect.CheckedChanged
        ' Although named for the detail grid, this handler is wired to chkdgvtonkhomultiselect,
        ' and it switches MultiSelect on dgvchitietton.
        dgvchitietton.MultiSelect = chkdgvtonkhomultiselect.Checked
    End Sub

#End Region

    Private Sub chkXemNXT_CheckedChanged(sender As Object, e As EventArgs) Handles chktracuuDLBaoCao.CheckedChanged, chkxemchitiet.CheckedChanged, chkLayhangSuDung.CheckedChanged, chknhomtheoloaidv.CheckedChanged, chklaycaton.CheckedChanged, chkXemNXT.CheckedChanged
        ' chktracuuDLBaoCao is stored in the registry only when an admin toggles it while holding
        ' Control. Every other box here goes through SetDefChecked with the form name.
        If New LrCheckBox() {chktracuuDLBaoCao}.Contains(CType(sender, LrCheckBox)) Then
            If IsAdmin() AndAlso Control.ModifierKeys = Keys.Control Then
                SetRegedit(Name, sender.name, sender.Checked)
            End If
        Else
            Call SetDefChecked(sender, Name)
        End If

        ' Every box in this handler except chkxemchitiet reloads the data by simulating a click on
        ' btnLamTuoi.
        If Not New LrCheckBox() {chkxemchitiet}.Contains(CType(sender, LrCheckBox)) Then
            btnLamTuoi.PerformClick()
        End If
    End Sub

End Class

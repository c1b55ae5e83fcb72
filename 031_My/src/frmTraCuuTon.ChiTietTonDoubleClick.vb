' Handles double-clicks on the stock-detail grid so a user can change, for one item in the
' selected warehouse, which doituong, dangdieutri, khoa, phong or donnguyen codes are banned (cấm)
' from issuing it. Each clickable column runs the same steps: open a WTanChon picker preloaded
' with the row's current code list, check the user's rights on the warehouse, and call that kind's
' stored procedure with the item, the warehouse, the code list and an optional lot, expiry and
' mattthau. On success it writes the new codes and their names back into the bound row and records
' a readable text through LuuVetNguoiDung and LuuVetKhoaThuoc. The branches share form state: the
' warehouse grid's current row, the lookup tables dtdmkk_, dtdmphong_ and dtdmdonnguyen_, the
' stock table dtbangton_, the data object duLieuLamViec_ and the error text sErrMsg_.
Imports LrSystemCore.ModSystem
Imports LrHelperCore
Imports LrSystemCore

Partial Public Class frmTraCuuTon
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' At most one of the five column branches below runs per double-click, because each compares
    ''' e.ColumnIndex with a different column's index. A branch whose column is not in the grid is
    ''' skipped, so clicks on other columns do nothing. Every early exit, whether after a cancelled
    ''' picker, a failed rights check or a procedure error, leaves the bound row as it was.
    ''' </summary>
    Private Sub dgvchitietton_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvchitietton.CellMouseDoubleClick
        ' Clicks on the header row report RowIndex -1, so they are ignored.
        If e.RowIndex > -1 Then
            Dim sOut As Object = Nothing
            ' The grid must be bound through a DataView or DataTable so that DataBoundItem is a
            ' DataRowView. The underlying DataRow is edited directly later, and those edits show
            ' through the binding.
            Dim oRowD As DataRow = CType(dgvchitietton.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
            Dim iMahh As Integer = CInt(oRowD("mahh"))
            ' The warehouse code comes from the current row of the warehouse list grid, not from
            ' the detail row, so dgvDSKK must have a current row when this runs.
            Dim iMakk As Integer = CInt(dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value)
            ' When lot viewing is off, losx and handung are passed as DBNull, so no lot is sent to
            ' the procedure. When it is on, the row's lot and expiry text are sent. These values
            ' also decide later whether the log text gets a lot line.
            Dim sLXDoc As Object = If(chkXemLoHan.Checked = False, DBNull.Value, oRowD("losx").ToString)
            Dim sHD As Object = If(chkXemLoHan.Checked = False, DBNull.Value, oRowD("handung").ToString)
            ' The current code lists are read before any branch so that the khoa, phong and
            ' donnguyen pickers open with the existing selection passed in through dsma.
            Dim sDsmakhoaxuat As String = oRowD("camkhoaxuat").ToString
            Dim sDsmaphong As String = oRowD("camphongxuat").ToString
            Dim sDsmadonnguyen As String = oRowD("camdonnguyenxuat").ToString
            ' doituong branch: the picker lists the rows of dmdoituong, queried again on each
            ' click. The same table is later used to turn the chosen codes back into names for the
            ' row.
            If Not IsNothing(dgvchitietton.Columns("dgvctendoituong")) AndAlso e.ColumnIndex = dgvchitietton.Columns("dgvctendoituong").Index Then
                Dim oTTDT As Object
                Dim sDsma As String = oRowD("camdoituongkho").ToString
                Dim dtdt As DataTable = duLieuLamViec_.LayBangDL("Select madoituong,tendoituong  From dmdoituong ", "", False)
                Me.Cursor = Cursors.WaitCursor
                ' Starts as Cancel so that nothing is checked or saved unless the picker reports
                ' OK.
                Dim dChon As DialogResult = Windows.Forms.DialogResult.Cancel
                Dim oFChon As New LrSystemCore.WTanChon
                ' DefaultView.ToTable gives the picker its own table, so nothing the picker does
                ' to it reaches dtdt.
                oFChon.dtChon = dtdt.DefaultView.ToTable
                oFChon.sdisplaym = "tendoituong"
                oFChon.svaluem = "madoituong"
                oFChon.dsma = sDsma
                ' dChon receives the picker's dialog result. The returned object is read
                ' late-bound for its dsma list after the picker closes, so the call relies on late
                ' binding being allowed.
                oTTDT = OpenNewFormWBase(oFChon, "TanChondoituong", "Chọn đối tượng cấm xuất", True, Me, dChon, False)
                Me.Cursor = Cursors.Default
                If dChon = Windows.Forms.DialogResult.OK Then
                    ' Despite its name, this holds the makk of the current warehouse. The rights
                    ' checks below are made against that warehouse.
                    Dim intdoituong As Object = dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value
                    ' The warehouse must be found in dtdmkk_ to learn its type. If no row matches,
                    ' the handler returns without calling the procedure.
                    Dim row() As DataRow = dtdmkk_.Select("makk = " & intdoituong)
                    If row.Length <= 0 Then Return
                    ' Kiem tra quyen ADD
                    Dim maloaikk As Object = row(0)("maloaikk")
                    ' The warehouse type decides which right is needed. maloaikk 1, 3 or 4 needs
                    ' ADD on the warehouse, and 2 or 5 needs MODIFY. Any other type skips this
                    ' check. For example, maloaikk = 5 makes this test False and the next one
                    ' True, so MODIFY is required.
                    Dim bCheckAdd As Boolean = maloaikk = 1 OrElse maloaikk = 3 OrElse maloaikk = 4
                    If bCheckAdd Then
                        If Not LrSystemCore.CheckQuyen(LoaiQuyen.ADD, intdoituong, ChucNang.APP_Visible, "", True, "", "", True) Then Return
                    Else
                        bCheckAdd = maloaikk = 2 OrElse maloaikk = 5
                        If bCheckAdd Then If Not LrSystemCore.CheckQuyen(LoaiQuyen.MODIFY, intdoituong, ChucNang.APP_Visible, "", True, "", "", True) Then Return
                    End If
                    ' When bKiemTraQuyenKhoaThuoc is set, the user also needs the KhoaThuoc right
                    ' DuocKhoaXuatThuoc. Failing any of these checks returns before the procedure
                    ' is called.
                    If bKiemTraQuyenKhoaThuoc AndAlso Not LrSystemCore.CheckQuyen(LoaiQuyen.KhoaThuoc, "DuocKhoaXuatThuoc", ChucNang.APP_Visible, "", True, "", "", True) Then Return
                    ' The picker's list is normalized by removing the space after each comma, so
                    ' "3, 7, 12" becomes "3,7,12". That exact string is sent to the procedure,
                    ' stored in the row and spliced into the IN filter below.
                    sDsma = oTTDT.dsma.Replace(", ", ",")
                    ' Output parameters are declared as name/size pairs. The code reads the result
                    ' by position: index 0 is a message that is empty on success, index 1 is shown
                    ' with it, index 2 is extra log text and index 3 becomes macam. mattthau is
                    ' sent as DBNull when dtbangton_ has no such column, so the row is only read
                    ' for it when the column exists.
                    sOut = duLieuLamViec_.StoredExecReturn("[spduoccamdoituongkho]", sErrMsg_, {"sOut", "4000", "oOut", "8", "sluuvet", "4000", "sma", "4000"}, {"mahh", SqlDbType.Int, iMahh, "makk", SqlDbType.Int, iMakk, "dsdoituong", SqlDbType.NVarChar, sDsma,
                                                                                                                                                                       "losx", SqlDbType.NVarChar, sLXDoc, "handung", SqlDbType.NVarChar, sHD,
                                                                                                                                                                       "sOut", SqlDbType.NVarChar, "", "oOut", SqlDbType.Int, 0,
                                                                                                                                                                       "mattthau", SqlDbType.BigInt, If(IsNothing(dtbangton_.Columns("mattthau")), DBNull.Value, oRowD("mattthau")), "sluuvet", SqlDbType.NVarChar, "", "sma", SqlDbType.NVarChar, ""})
                    ' A Nothing result means the call itself failed. Message 71400 is shown with
                    ' sErrMsg_, and the row is not touched.
                    If IsNothing(sOut) Then
                        LrSystemCore.ThongBao.Hien(71400, New Object() {sErrMsg_})
                        Exit Sub
                    Else
                        ' A non-empty first output is a refusal reported by the procedure. It is
                        ' shown and nothing local is updated.
                        If Not String.IsNullOrEmpty(sOut(0).ToString) Then
                            LrSystemCore.ThongBao.Hien(sOut(1), sOut(0))
                            Exit Sub
                        Else
                            ' The dictionary describes the saved ban for LuuVetKhoaThuoc. bangluu
                            ' names the ban kind's table, and madoituong holds the whole
                            ' normalized list rather than a single code.
                            Dim dicParam As New Dictionary(Of String, Object)
                            dicParam.Add("bangluu", "duoccamdoituongkho")
                            dicParam.Add("makk", iMakk)
                            dicParam.Add("madoituong", sDsma)
                            dicParam.Add("mahh", iMahh)
                            dicParam.Add("ngaykhoa", LrHelperCore.ModSoldarenHel.Now)
                            dicParam.Add("manvkhoa", iNguoiDungID_)
                            dicParam.Add("losx", sLXDoc)
                            dicParam.Add("handung", sHD)
                            ' The row is updated locally rather than reloaded. The new code list
                            ' is stored and the name column is rebuilt from dtdt. An empty
                            ' selection leaves the name column empty.
                            oRowD("camdoituongkho") = sDsma
                            oRowD("tendoituong") = ""
                            If Not String.IsNullOrEmpty(oRowD("camdoituongkho").ToString) Then
                                ' The codes are spliced into a DataTable filter expression, so
                                ' they must form a list that parser accepts. For example, "3,7"
                                ' gives madoituong IN (3,7), and the names of the matching rows
                                ' are joined with ", ".
                                For Each rw As DataRow In dtdt.Select("madoituong IN (" & oRowD("camdoituongkho") & ")")
                                    If Not String.IsNullOrEmpty(oRowD("tendoituong")) Then oRowD("tendoituong") &= ", "
                                    oRowD("tendoituong") &= rw("tendoituong")
                                Next
                            End If
                            ' AcceptChanges marks these local edits as unchanged, because the
                            ' procedure has already saved the ban.
                            oRowD.AcceptChanges()
                            Dim sChuoi As String = ""
                            ' The XML literal's Value is its inner text with the embedded values
                            ' substituted. It gives a line naming the codes, the item id, its
                            ' display code, name and unit, and the warehouse id and name. The text
                            ' keeps the line breaks that sit inside the pre element.
                            sChuoi = <pre>
Cấm đối tượng có madoituong {<%= sDsma %>} xuất hàng hóa {(<%= iMahh %>) <%= oRowD("maview") %> - <%= oRowD("tenhh") %> (<%= oRowD("tendonvitinh") %>)} từ kho {(<%= iMakk %>) <%= dgvDSKK.CurrentRow.Cells(dgvcDSKKtenkk.Name).Value %>}
</pre>.Value
                            ' The lot line appears only when lot viewing was on, since only then
                            ' are these values not DBNull.
                            If Not IsDBNull(sLXDoc) OrElse Not IsDBNull(sHD) Then
                                sChuoi &= vbCrLf & "losx-handung {" & sLXDoc & "} - {" & sHD & "}"
                            End If
                            ' mattthau is logged under the same column-present test that was used
                            ' when calling the procedure.
                            If Not IsNothing(dtbangton_.Columns("mattthau")) Then
                                sChuoi &= vbCrLf & "mattthau = {" & oRowD("mattthau") & "}"
                            End If
                            ' Any extra text the procedure returned in its third output is
                            ' appended.
                            If Not String.IsNullOrEmpty(sOut(2).ToString) Then
                                sChuoi += vbCrLf & sOut(2).ToString
                            End If
                            ' The same text goes to the user trace under the Cam_Thuoc category,
                            ' tagged with this screen's name.
                            LuuVetNguoiDung(LrSystemCore.DuLieuLV.Cam_Thuoc, sChuoi, "TraCuuTon", 0, "")
                            ' macam, from the fourth output, must be in the dictionary before
                            ' LuuVetKhoaThuoc receives it.
                            dicParam("macam") = sOut(3).ToString
                            LuuVetKhoaThuoc(sChuoi, "Cấm theo đối tượng", dicParam)
                        End If
                    End If
                End If
            End If
            ' dangdieutri branch: same flow as the doituong branch. Codes and names come from
            ' dmdangdieutri, queried on each click, and spduoccamdangdieutri takes the list as
            ' dsdangdieutri.
            If Not IsNothing(dgvchitietton.Columns("dgvctendangdieutri")) AndAlso e.ColumnIndex = dgvchitietton.Columns("dgvctendangdieutri").Index Then
                Dim oTTddt As Object
                Dim sDsma As String = oRowD("camdangdieutri").ToString
                Dim dtdt As DataTable = duLieuLamViec_.LayBangDL("Select dangdieutri,tendangdieutri  From dmdangdieutri ", "", False)
                Me.Cursor = Cursors.WaitCursor
                ' As before, the handler stays idle unless the picker sets the result to OK.
                Dim dChon As DialogResult = Windows.Forms.DialogResult.Cancel
                Dim oFChon As New LrSystemCore.WTanChon
                oFChon.dtChon = dtdt.DefaultView.ToTable
                oFChon.sdisplaym = "tendangdieutri"
                oFChon.svaluem = "dangdieutri"
                oFChon.dsma = sDsma
                ' The picker's dsma is read late-bound from the returned object once it closes.
                oTTddt = OpenNewFormWBase(oFChon, "TanChondangdieutri", "Chọn dạng điều cấm xuất", True, Me, dChon, False)
                Me.Cursor = Cursors.Default
                If dChon = Windows.Forms.DialogResult.OK Then
                    ' Holds the current warehouse's makk, which is the target of the rights
                    ' checks.
                    Dim intdangdieutri As Object = dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value
                    Dim row() As DataRow = dtdmkk_.Select("makk = " & intdangdieutri)
                    If row.Length <= 0 Then Return
                    ' Kiem tra quyen ADD
                    Dim maloaikk As Object = row(0)("maloaikk")
                    ' Same type-to-right rule: 1, 3 or 4 needs ADD, 2 or 5 needs MODIFY, and other
                    ' types need neither.
                    Dim bCheckAdd As Boolean = maloaikk = 1 OrElse maloaikk = 3 OrElse maloaikk = 4
                    If bCheckAdd Then
                        If Not LrSystemCore.CheckQuyen(LoaiQuyen.ADD, intdangdieutri, ChucNang.APP_Visible, "", True, "", "", True) Then Return
                    Else
                        bCheckAdd = maloaikk = 2 OrElse maloaikk = 5
                        If bCheckAdd Then If Not LrSystemCore.CheckQuyen(LoaiQuyen.MODIFY, intdangdieutri, ChucNang.APP_Visible, "", True, "", "", True) Then Return
                    End If
                    ' The extra KhoaThuoc right applies only when bKiemTraQuyenKhoaThuoc is set.
                    If bKiemTraQuyenKhoaThuoc AndAlso Not LrSystemCore.CheckQuyen(LoaiQuyen.KhoaThuoc, "DuocKhoaXuatThuoc", ChucNang.APP_Visible, "", True, "", "", True) Then Return
                    ' Normalized the same way, for example "2, 5" becomes "2,5", before it is
                    ' sent, stored and filtered on.
                    sDsma = oTTddt.dsma.Replace(", ", ",")
                    ' The parameter layout matches the doituong call; only the procedure and the
                    ' list parameter's name differ.
                    sOut = duLieuLamViec_.StoredExecReturn("[spduoccamdangdieutri]", sErrMsg_, {"sOut", "4000", "oOut", "8", "sluuvet", "4000", "sma", "4000"}, {"mahh", SqlDbType.Int, iMahh, "makk", SqlDbType.Int, iMakk, "dsdangdieutri", SqlDbType.NVarChar, sDsma,
                                                                                                                                                                               "losx", SqlDbType.NVarChar, sLXDoc, "handung", SqlDbType.NVarChar, sHD,
                                                                                                                                                                               "sOut", SqlDbType.NVarChar, "", "oOut", SqlDbType.Int, 0,
                                                                                                                                                                               "mattthau", SqlDbType.BigInt, If(IsNothing(dtbangton_.Columns("mattthau")), DBNull.Value, oRowD("mattthau")), "sluuvet", SqlDbType.NVarChar, "", "sma", SqlDbType.NVarChar, ""})
                    ' The call failed outright, so the error text is shown and the row is left
                    ' unchanged.
                    If IsNothing(sOut) Then
                        LrSystemCore.ThongBao.Hien(71400, New Object() {sErrMsg_})
                        Exit Sub
                    Else
                        ' The procedure refused the change, so its message is shown and nothing is
                        ' updated.
                        If Not String.IsNullOrEmpty(sOut(0).ToString) Then
                            LrSystemCore.ThongBao.Hien(sOut(1), sOut(0))
                            Exit Sub
                        Else
                            ' The dictionary's mahh is read from the row; it is the same value as
                            ' iMahh.
                            Dim dicParam As New Dictionary(Of String, Object)
                            dicParam.Add("bangluu", "duoccamdangdieutri")
                            dicParam.Add("makk", iMakk)
                            dicParam.Add("dangdieutri", sDsma)
                            dicParam.Add("mahh", oRowD("mahh"))
                            dicParam.Add("ngaykhoa", LrHelperCore.ModSoldarenHel.Now)
                            dicParam.Add("manvkhoa", iNguoiDungID_)
                            dicParam.Add("losx", sLXDoc)
                            dicParam.Add("handung", sHD)
                            ' The row's codes are replaced, and the names are rebuilt from the
                            ' dmdangdieutri rows whose dangdieutri is in the list.
                            oRowD("camdangdieutri") = sDsma
                            oRowD("tendangdieutri") = ""
                            If Not String.IsNullOrEmpty(oRowD("camdangdieutri").ToString) Then
                                ' With "2,5" the filter is dangdieutri IN (2,5), and each match's
                                ' name is appended after ", ".
                                For Each rw As DataRow In dtdt.Select("dangdieutri IN (" & oRowD("camdangdieutri") & ")")
                                    If Not String.IsNullOrEmpty(oRowD("tendangdieutri")) Then oRowD("tendangdieutri") &= ", "
                                    oRowD("tendangdieutri") &= rw("tendangdieutri")
                                Next
                            End If
                            ' Marks the local edits as unchanged, since the procedure has already
                            ' saved them.
                            oRowD.AcceptChanges()
                            Dim sChuoi As String = ""
                            ' The inner text of the literal becomes the first log line for this
                            ' ban.
                            sChuoi = <pre>
Cấm dạng điều trị có dangdieutri {<%= sDsma %>} xuất hàng hóa {(<%= iMahh %>) <%= oRowD("maview") %> - <%= oRowD("tenhh") %> (<%= oRowD("tendonvitinh") %>)} từ kho {(<%= iMakk %>) <%= dgvDSKK.CurrentRow.Cells(dgvcDSKKtenkk.Name).Value %>}
</pre>.Value
                            ' The lot line is added only when lot viewing supplied a lot or
                            ' expiry.
                            If Not IsDBNull(sLXDoc) OrElse Not IsDBNull(sHD) Then
                                sChuoi &= vbCrLf & "losx-handung {" & sLXDoc & "} - {" & sHD & "}"
                            End If
                            If Not IsNothing(dtbangton_.Columns("mattthau")) Then
                                sChuoi &= vbCrLf & "mattthau = {" & oRowD("mattthau") & "}"
                            End If
                            ' Any extra text the procedure returned is appended on its own line.
                            If Not String.IsNullOrEmpty(sOut(2).ToString) Then
                                sChuoi += vbCrLf & sOut(2).ToString
                            End If
                            ' In this branch macam is set before either log call. Only
                            ' LuuVetKhoaThuoc receives the dictionary.
                            dicParam("macam") = sOut(3).ToString
                            LuuVetNguoiDung(LrSystemCore.DuLieuLV.Cam_Thuoc, sChuoi, "TraCuuTon", 0, "")
                            LuuVetKhoaThuoc(sChuoi, "Cấm theo dạng điều trị", dicParam)
                        End If
                    End If
                End If
            End If
            ' khoa branch: the choices are the warehouses the user has rights to
            ' (dtdmkkTheoQuyen_), limited to maloaikk = 2. The names are later looked up in the
            ' full dtdmkk_.
            If Not IsNothing(dgvchitietton.Columns("dgvctenkhoacamkhoaxuat")) AndAlso e.ColumnIndex = dgvchitietton.Columns("dgvctenkhoacamkhoaxuat").Index Then
                ' The filter is set on a copy, so the shared table's DefaultView keeps its own
                ' filter.
                Dim dtkkTheoquyen As DataTable = dtdmkkTheoQuyen_.Copy
                Me.Cursor = Cursors.WaitCursor
                Dim dChon As DialogResult = Windows.Forms.DialogResult.Cancel
                Dim oFChon As New LrSystemCore.WTanChon
                dtkkTheoquyen.DefaultView.RowFilter = "maloaikk = 2"
                ' ToTable takes only the rows that pass the maloaikk = 2 filter.
                oFChon.dtChon = dtkkTheoquyen.DefaultView.ToTable
                oFChon.sdisplaym = "tenkk"
                oFChon.svaluem = "makk"
                oFChon.dsma = sDsmakhoaxuat
                ' The khoa picker opens with the row's existing camkhoaxuat list.
                Dim oTTK As Object = OpenNewFormWBase(oFChon, "TanChonKhoa", "Chọn khoa cấm xuất", True, Me, dChon, False)
                Me.Cursor = Cursors.Default
                If dChon = Windows.Forms.DialogResult.OK Then
                    ' This is the makk of the current warehouse, not a chosen khoa.
                    Dim intkhoa As Object = dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value
                    Dim row() As DataRow = dtdmkk_.Select("makk = " & intkhoa)
                    If row.Length <= 0 Then Return
                    ' Kiem tra quyen ADD
                    Dim maloaikk As Object = row(0)("maloaikk")
                    ' The same type-to-right rule as the other branches, checked on the current
                    ' warehouse.
                    Dim bCheckAdd As Boolean = maloaikk = 1 OrElse maloaikk = 3 OrElse maloaikk = 4
                    If bCheckAdd Then
                        If Not LrSystemCore.CheckQuyen(LoaiQuyen.ADD, intkhoa, ChucNang.APP_Visible, "", True, "", "", True) Then Return
                    Else
                        bCheckAdd = maloaikk = 2 OrElse maloaikk = 5
                        If bCheckAdd Then If Not LrSystemCore.CheckQuyen(LoaiQuyen.MODIFY, intkhoa, ChucNang.APP_Visible, "", True, "", "", True) Then Return
                    End If
                    If bKiemTraQuyenKhoaThuoc AndAlso Not LrSystemCore.CheckQuyen(LoaiQuyen.KhoaThuoc, "DuocKhoaXuatThuoc", ChucNang.APP_Visible, "", True, "", "", True) Then Return

                    ' The normalized list is kept in its own variable and used for the parameter,
                    ' the dictionary, the row and the log. sDsmakhoaxuat keeps the value it was
                    ' read with.
                    Dim ssdsmakhoaxuat As Object = oTTK.dsma.Replace(", ", ",")
                    ' spduoccamkhoaxuat takes the list as dsmakhoa; the other parameters match the
                    ' earlier calls.
                    sOut = duLieuLamViec_.StoredExecReturn("[spduoccamkhoaxuat]", sErrMsg_, {"sOut", "4000", "oOut", "8", "sluuvet", "4000", "sma", "4000"}, {"mahh", SqlDbType.Int, iMahh, "makk", SqlDbType.Int, iMakk, "dsmakhoa", SqlDbType.NVarChar, ssdsmakhoaxuat,
                                                                                                                                                                               "losx", SqlDbType.NVarChar, sLXDoc, "handung", SqlDbType.NVarChar, sHD,
                                                                                                                                                                               "sOut", SqlDbType.NVarChar, "", "oOut", SqlDbType.Int, 0,
                                                                                                                                                                               "mattthau", SqlDbType.BigInt, If(IsNothing(dtbangton_.Columns("mattthau")), DBNull.Value, oRowD("mattthau")), "sluuvet", SqlDbType.NVarChar, "", "sma", SqlDbType.NVarChar, ""})
                    ' The call failed outright, so message 71400 is shown and the row stays as it
                    ' was.
                    If IsNothing(sOut) Then
                        LrSystemCore.ThongBao.Hien(71400, New Object() {sErrMsg_})
                        Exit Sub
                    Else
                        ' The procedure's own message means the change was refused, so nothing
                        ' local is updated.
                        If Not String.IsNullOrEmpty(sOut(0).ToString) Then
                            LrSystemCore.ThongBao.Hien(sOut(1), sOut(0))
                            Exit Sub
                        Else
                            ' The dictionary stores the list under makhoa for the khoa log table.
                            Dim dcParam As New Dictionary(Of String, Object)
                            dcParam.Add("bangluu", "duoccamkhoaxuat")
                            dcParam.Add("makk", iMakk)
                            dcParam.Add("makhoa", ssdsmakhoaxuat)
                            dcParam.Add("mahh", iMahh)
                            dcParam.Add("ngaykhoa", LrHelperCore.ModSoldarenHel.Now)
                            dcParam.Add("manvkhoa", iNguoiDungID_)
                            dcParam.Add("losx", sLXDoc)
                            dcParam.Add("handung", sHD)
                            ' The row's codes are replaced, and the names are rebuilt from
                            ' dtdmkk_.
                            oRowD("camkhoaxuat") = ssdsmakhoaxuat
                            oRowD("tenkhoacamkhoaxuat") = ""
                            If Not String.IsNullOrEmpty(oRowD("camkhoaxuat").ToString) Then
                                ' Names come from dtdmkk_ rather than from the filtered picker
                                ' table, so each listed makk found there is named whatever its
                                ' type. For "4,9" the filter is makk IN (4,9).
                                For Each rw As DataRow In dtdmkk_.Select("makk IN (" & oRowD("camkhoaxuat") & ")")
                                    If Not String.IsNullOrEmpty(oRowD("tenkhoacamkhoaxuat")) Then oRowD("tenkhoacamkhoaxuat") &= ", "
                                    oRowD("tenkhoacamkhoaxuat") &= rw("tenkk")
                                Next
                            End If
                            ' Marks the local edits as unchanged once they are saved.
                            oRowD.AcceptChanges()
                            Dim sChuoi As String = ""
                            ' Builds the first log line, naming the chosen khoa codes, the item
                            ' and the warehouse.
                            sChuoi = <pre>
Cấm khoa có makk {<%= ssdsmakhoaxuat %>} xuất hàng hóa {(<%= iMahh %>) <%= oRowD("maview") %> - <%= oRowD("tenhh") %> (<%= oRowD("tendonvitinh") %>)} từ kho {(<%= iMakk %>) <%= dgvDSKK.CurrentRow.Cells(dgvcDSKKtenkk.Name).Value %>}
</pre>.Value
                            ' The lot line is added only when lot viewing supplied a lot or
                            ' expiry.
                            If Not IsDBNull(sLXDoc) OrElse Not IsDBNull(sHD) Then
                                sChuoi &= vbCrLf & "losx-handung {" & sLXDoc & "} - {" & sHD & "}"
                            End If
                            ' mattthau is logged only when dtbangton_ has that column.
                            If Not IsNothing(dtbangton_.Columns("mattthau")) Then
                                sChuoi &= vbCrLf & "mattthau = {" & oRowD("mattthau") & "}"
                            End If
                            If Not String.IsNullOrEmpty(sOut(2).ToString) Then
                                sChuoi += vbCrLf & sOut(2).ToString
                            End If
                            ' macam, from the fourth output, is added before LuuVetKhoaThuoc
                            ' receives the dictionary.
                            dcParam("macam") = sOut(3).ToString
                            LuuVetNguoiDung(LrSystemCore.DuLieuLV.Cam_Thuoc, sChuoi, "TraCuuTon", 0, "")
                            LuuVetKhoaThuoc(sChuoi, "Cấm theo khoa", dcParam)
                        End If
                    End If
                End If
            End If
            ' phong branch: choices and names both come from dtdmphong_. The list read at the top,
            ' sDsmaphong, preloads the picker.
            If Not IsNothing(dgvchitietton.Columns("dgvctenphongcamphongxuat")) AndAlso e.ColumnIndex = dgvchitietton.Columns("dgvctenphongcamphongxuat").Index Then
                Me.Cursor = Cursors.WaitCursor
                Dim dChon As DialogResult = Windows.Forms.DialogResult.Cancel
                Dim oFChon As New LrSystemCore.WTanChon
                ' ToTable copies the rows visible through dtdmphong_'s DefaultView, so any filter
                ' already set on that view also limits the choices.
                oFChon.dtChon = dtdmphong_.DefaultView.ToTable
                oFChon.sdisplaym = "tenphong"
                oFChon.svaluem = "maphong"
                oFChon.dsma = sDsmaphong
                ' dChon receives the result, and the picker's dsma is read late-bound afterward.
                Dim oTTP As Object = OpenNewFormWBase(oFChon, "TanChonPhong", "Chọn phòng cấm xuất", True, Me, dChon, False)
                Me.Cursor = Cursors.Default
                If dChon = Windows.Forms.DialogResult.OK Then
                    ' This is the makk of the current warehouse, which the rights checks use.
                    Dim intphong As Object = dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value
                    Dim row() As DataRow = dtdmkk_.Select("makk = " & intphong)
                    If row.Length <= 0 Then Return
                    ' Kiem tra quyen ADD
                    Dim maloaikk As Object = row(0)("maloaikk")
                    ' Warehouse types 1, 3 or 4 need ADD, 2 or 5 need MODIFY, and other types skip
                    ' this check.
                    Dim bCheckAdd As Boolean = maloaikk = 1 OrElse maloaikk = 3 OrElse maloaikk = 4
                    If bCheckAdd Then
                        If Not LrSystemCore.CheckQuyen(LoaiQuyen.ADD, intphong, ChucNang.APP_Visible, "", True, "", "", True) Then Return
                    Else
                        bCheckAdd = maloaikk = 2 OrElse maloaikk = 5
                        If bCheckAdd Then If Not LrSystemCore.CheckQuyen(LoaiQuyen.MODIFY, intphong, ChucNang.APP_Visible, "", True, "", "", True) Then Return
                    End If
                    ' The KhoaThuoc right DuocKhoaXuatThuoc is needed only when
                    ' bKiemTraQuyenKhoaThuoc is set.
                    If bKiemTraQuyenKhoaThuoc AndAlso Not LrSystemCore.CheckQuyen(LoaiQuyen.KhoaThuoc, "DuocKhoaXuatThuoc", ChucNang.APP_Visible, "", True, "", "", True) Then Return

                    ' Overwrites sDsmaphong, the value read at the top, with the new selection
                    ' after normalizing it, for example "1, 6" to "1,6".
                    sDsmaphong = oTTP.dsma.Replace(", ", ",")
                    ' spduoccamphongxuat takes the list as dsmaphong; the other parameters match
                    ' the earlier calls.
                    sOut = duLieuLamViec_.StoredExecReturn("[spduoccamphongxuat]", sErrMsg_, {"sOut", "4000", "oOut", "8", "sluuvet", "4000", "sma", "4000"}, {"mahh", SqlDbType.Int, iMahh, "makk", SqlDbType.Int, iMakk, "dsmaphong", SqlDbType.NVarChar, sDsmaphong,
                                                                                                                                                                   "losx", SqlDbType.NVarChar, sLXDoc, "handung", SqlDbType.NVarChar, sHD,
                                                                                                                                                                   "sOut", SqlDbType.NVarChar, "", "oOut", SqlDbType.Int, 0,
                                                                                                                                                                   "mattthau", SqlDbType.BigInt, If(IsNothing(dtbangton_.Columns("mattthau")), DBNull.Value, oRowD("mattthau")), "sluuvet", SqlDbType.NVarChar, "", "sma", SqlDbType.NVarChar, ""})
                    ' The call failed outright, so the error text is shown and the row stays as it
                    ' was.
                    If IsNothing(sOut) Then
                        LrSystemCore.ThongBao.Hien(71400, New Object() {sErrMsg_})
                        Exit Sub
                    Else
                        ' A refusal from the procedure is shown, and nothing is updated.
                        If Not String.IsNullOrEmpty(sOut(0).ToString) Then
                            LrSystemCore.ThongBao.Hien(sOut(1), sOut(0))
                            Exit Sub
                        Else
                            ' The dictionary stores the list under maphong for the phong log
                            ' table.
                            Dim dpParam As New Dictionary(Of String, Object)
                            dpParam.Add("bangluu", "duoccamphongxuat")
                            dpParam.Add("makk", iMakk)
                            dpParam.Add("maphong", sDsmaphong)
                            dpParam.Add("mahh", iMahh)
                            dpParam.Add("ngaykhoa", LrHelperCore.ModSoldarenHel.Now)
                            dpParam.Add("manvkhoa", iNguoiDungID_)
                            dpParam.Add("losx", sLXDoc)
                            dpParam.Add("handung", sHD)
                            ' The row's codes are replaced, and the names are rebuilt from
                            ' dtdmphong_.
                            oRowD("camphongxuat") = sDsmaphong
                            oRowD("tenphongcamphongxuat") = ""
                            If Not String.IsNullOrEmpty(oRowD("camphongxuat").ToString) Then
                                ' The filter reads the whole dtdmphong_ table, so names are found
                                ' even for rooms hidden from the picker by a view filter. For
                                ' "1,6" it is maphong IN (1,6).
                                For Each rw As DataRow In dtdmphong_.Select("maphong IN (" & oRowD("camphongxuat") & ")")
                                    If Not String.IsNullOrEmpty(oRowD("tenphongcamphongxuat")) Then oRowD("tenphongcamphongxuat") &= ", "
                                    oRowD("tenphongcamphongxuat") &= rw("tenphong")
                                Next
                            End If
                            ' Marks the local edits as unchanged after the save.
                            oRowD.AcceptChanges()
                            Dim sChuoi As String = ""
                            ' Builds the log line naming the phong codes, the item and the
                            ' warehouse.
                            sChuoi = <pre>
Cấm phòng có maphong {<%= sDsmaphong %>} xuất hàng hóa {(<%= iMahh %>) <%= oRowD("maview") %> - <%= oRowD("tenhh") %> (<%= oRowD("tendonvitinh") %>)} từ kho {(<%= iMakk %>) <%= dgvDSKK.CurrentRow.Cells(dgvcDSKKtenkk.Name).Value %>}
</pre>.Value
                            ' The lot line is added only when lot viewing supplied values.
                            If Not IsDBNull(sLXDoc) OrElse Not IsDBNull(sHD) Then
                                sChuoi &= vbCrLf & "losx-handung {" & sLXDoc & "} - {" & sHD & "}"
                            End If
                            If Not IsNothing(dtbangton_.Columns("mattthau")) Then
                                sChuoi &= vbCrLf & "mattthau = {" & oRowD("mattthau") & "}"
                            End If
                            ' Any extra text from the procedure's third output is appended.
                            If Not String.IsNullOrEmpty(sOut(2).ToString) Then
                                sChuoi += vbCrLf & sOut(2).ToString
                            End If
                            ' macam must be set before the dictionary is handed to
                            ' LuuVetKhoaThuoc.
                            dpParam("macam") = sOut(3).ToString
                            LuuVetNguoiDung(LrSystemCore.DuLieuLV.Cam_Thuoc, sChuoi, "TraCuuTon", 0, "")
                            LuuVetKhoaThuoc(sChuoi, "Cấm theo phòng", dpParam)

                        End If
                    End If
                End If
            End If
            ' donnguyen branch: same flow as the phong branch, using dtdmdonnguyen_ for both the
            ' choices and the names, and spduoccamdonnguyenxuat with dsmadonnguyen.
            If Not IsNothing(dgvchitietton.Columns("dgvctendonnguyencamdonnguyenxuat")) AndAlso e.ColumnIndex = dgvchitietton.Columns("dgvctendonnguyencamdonnguyenxuat").Index Then
                Me.Cursor = Cursors.WaitCursor
                Dim dChon As DialogResult = Windows.Forms.DialogResult.Cancel
                Dim oFChon As New LrSystemCore.WTanChon
                ' Only the rows visible through dtdmdonnguyen_'s DefaultView are offered.
                oFChon.dtChon = dtdmdonnguyen_.DefaultView.ToTable
                oFChon.sdisplaym = "tendonnguyen"
                oFChon.svaluem = "madonnguyen"
                oFChon.dsma = sDsmadonnguyen
                ' The picker opens with the row's existing camdonnguyenxuat list, and its dsma is
                ' read once it closes.
                Dim oTTDN As Object = OpenNewFormWBase(oFChon, "TanChonDonEvrofen", "Chọn đơn nguyên cấm xuất", True, Me, dChon, False)
                Me.Cursor = Cursors.Default
                If dChon = Windows.Forms.DialogResult.OK Then
                    ' This is the current warehouse's makk, used for the rights checks.
                    Dim intdonnguyen As Object = dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value
                    Dim row() As DataRow = dtdmkk_.Select("makk = " & intdonnguyen)
                    If row.Length <= 0 Then Return
                    ' Kiem tra quyen ADD
                    Dim maloaikk As Object = row(0)("maloaikk")
                    ' Warehouse types 1, 3 or 4 need ADD, 2 or 5 need MODIFY, and other types need
                    ' neither.
                    Dim bCheckAdd As Boolean = maloaikk = 1 OrElse maloaikk = 3 OrElse maloaikk = 4
                    If bCheckAdd Then
                        If Not LrSystemCore.CheckQuyen(LoaiQuyen.ADD, intdonnguyen, ChucNang.APP_Visible, "", True, "", "", True) Then Return
                    Else
                        bCheckAdd = maloaikk = 2 OrElse maloaikk = 5
                        If bCheckAdd Then If Not LrSystemCore.CheckQuyen(LoaiQuyen.MODIFY, intdonnguyen, ChucNang.APP_Visible, "", True, "", "", True) Then Return
                    End If
                    ' The extra KhoaThuoc right is required only when bKiemTraQuyenKhoaThuoc is
                    ' set.
                    If bKiemTraQuyenKhoaThuoc AndAlso Not LrSystemCore.CheckQuyen(LoaiQuyen.KhoaThuoc, "DuocKhoaXuatThuoc", ChucNang.APP_Visible, "", True, "", "", True) Then Return

                    ' Replaces the value read at the top with the normalized new selection.
                    sDsmadonnguyen = oTTDN.dsma.Replace(", ", ",")
                    sOut = duLieuLamViec_.StoredExecReturn("[spduoccamdonnguyenxuat]", sErrMsg_, {"sOut", "4000", "oOut", "8", "sluuvet", "4000", "sma", "4000"}, {"mahh", SqlDbType.Int, iMahh, "makk", SqlDbType.Int, iMakk, "dsmadonnguyen", SqlDbType.NVarChar, sDsmadonnguyen,
                                                                                                                                                                              "losx", SqlDbType.NVarChar, sLXDoc, "handung", SqlDbType.NVarChar, sHD,
                                                                                                                                                                              "sOut", SqlDbType.NVarChar, "", "oOut", SqlDbType.Int, 0,
                                                                                                                                                                              "mattthau", SqlDbType.BigInt, If(IsNothing(dtbangton_.Columns("mattthau")), DBNull.Value, oRowD("mattthau")), "sluuvet", SqlDbType.NVarChar, "", "sma", SqlDbType.NVarChar, ""})
                    ' The call failed outright, so message 71400 is shown and the row stays as it
                    ' was.
                    If IsNothing(sOut) Then
                        LrSystemCore.ThongBao.Hien(71400, New Object() {sErrMsg_})
                        Exit Sub
                    Else
                        ' A refusal from the procedure is shown, and nothing is updated.
                        If Not String.IsNullOrEmpty(sOut(0).ToString) Then
                            LrSystemCore.ThongBao.Hien(sOut(1), sOut(0))
                            Exit Sub
                        Else
                            ' The dictionary stores the list under madonnguyen for the donnguyen
                            ' log table.
                            Dim ddParam As New Dictionary(Of String, Object)
                            ddParam.Add("bangluu", "duoccamdonnguyenxuat")
                            ddParam.Add("makk", iMakk)
                            ddParam.Add("madonnguyen", sDsmadonnguyen)
                            ddParam.Add("mahh", iMahh)
                            ddParam.Add("ngaykhoa", LrHelperCore.ModSoldarenHel.Now)
                            ddParam.Add("manvkhoa", iNguoiDungID_)
                            ddParam.Add("losx", sLXDoc)
                            ddParam.Add("handung", sHD)
                            ' The row's codes are replaced, and the names are rebuilt from
                            ' dtdmdonnguyen_.
                            oRowD("camdonnguyenxuat") = sDsmadonnguyen
                            oRowD("tendonnguyencamdonnguyenxuat") = ""
                            If Not String.IsNullOrEmpty(oRowD("camdonnguyenxuat").ToString) Then
                                ' The list is spliced into madonnguyen IN (...), so it must be
                                ' comma-separated codes that the filter parser accepts.
                                For Each rw As DataRow In dtdmdonnguyen_.Select("madonnguyen IN (" & oRowD("camdonnguyenxuat") & ")")
                                    If Not String.IsNullOrEmpty(oRowD("tendonnguyencamdonnguyenxuat")) Then oRowD("tendonnguyencamdonnguyenxuat") &= ", "
                                    oRowD("tendonnguyencamdonnguyenxuat") &= rw("tendonnguyen")
                                Next
                            End If
                            ' Marks the local edits as unchanged after the save.
                            oRowD.AcceptChanges()
                            Dim sChuoi As String = ""
                            ' Builds the log line naming the donnguyen codes, the item and the
                            ' warehouse.
                            sChuoi = <pre>
Cấm đơn nguyên có madonnguyen {<%= sDsmadonnguyen %>} xuất hàng hóa {(<%= iMahh %>) <%= oRowD("maview") %> - <%= oRowD("tenhh") %> (<%= oRowD("tendonvitinh") %>)} từ kho {(<%= iMakk %>) <%= dgvDSKK.CurrentRow.Cells(dgvcDSKKtenkk.Name).Value %>}
</pre>.Value
                            ' The lot line is added only when lot viewing supplied a lot or
                            ' expiry.
                            If Not IsDBNull(sLXDoc) OrElse Not IsDBNull(sHD) Then
                                sChuoi &= vbCrLf & "losx-handung {" & sLXDoc & "} - {" & sHD & "}"
                            End If
                            If Not IsNothing(dtbangton_.Columns("mattthau")) Then
                                sChuoi &= vbCrLf & "mattthau = {" & oRowD("mattthau") & "}"
                            End If
                            ' Any extra text the procedure returned is appended.
                            If Not String.IsNullOrEmpty(sOut(2).ToString) Then
                                sChuoi += vbCrLf & sOut(2).ToString
                            End If
                            ' macam, from the fourth output, is added before the dictionary
                            ' reaches LuuVetKhoaThuoc.
                            ddParam("macam") = sOut(3).ToString
                            LuuVetNguoiDung(LrSystemCore.DuLieuLV.Cam_Thuoc, sChuoi, "TraCuuTon", 0, "")
                            LuuVetKhoaThuoc(sChuoi, "Cấm theo đơn nguyên", ddParam)

                        End If
                    End If
                End If
            End If
        End If
    End Sub

End Class

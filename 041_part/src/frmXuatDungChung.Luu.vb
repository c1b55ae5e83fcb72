' Saves a stock-issue slip and its detail lines from the form. For a new slip, the save handler
' builds a header row in dtDSPhieu_ and generates its manx and sophieu codes. It then writes that
' table to "duocnhapxuat", logs the action and highlights the new grid row; for an existing slip
' it only rechecks modTanchkKhoaSoDuoc on the stored date. Either path then sends detail rows one
' at a time to spduocxuatkhoctgopchitiet, logging each one, and finally returns the form to browse
' mode. The detail-grid handlers share bEditCT_ and bIgnoreFlag_ with the save: bIgnoreFlag_ stays
' True while the header row is being built.
Imports LrSystemCore
Imports LrHelperCore
Partial Public Class frmXuatDungChung
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any failed check returns early and leaves the form in edit mode; the buttons and flags are
    ''' reset only after every detail call succeeds.
    ''' </summary>
    Private Sub btnLuu_Click(sender As System.Object, e As System.EventArgs) Handles btnLuu.Click
        ' Does nothing unless the form is in edit mode.
        If bEdit_ = False Then Exit Sub
        ' The Tag holds the chosen slip type key; Nothing and DBNull both count as not chosen.
        If IsNothing(txtloaiphieu.Tag) OrElse IsDBNull(txtloaiphieu.Tag) Then
            ThongBao.Hien(71400, "Bạn chưa chọn loại phiếu!") : txtloaiphieu.Focus() : Exit Sub
        End If
        Dim bLuudc As Boolean
        Dim sNgay As Object
        Dim oDongMoi As Object
        Dim sErr As String = ""
        ' From here on, every early exit puts the cursor back to Default before returning.
        Me.Cursor = Cursors.WaitCursor

        ' New slip: the period check on the chosen date and warehouse runs first, so a False
        ' result aborts before any row exists.
        If bNew_ = True Then
            'check ngày xuất có bị chặn kỳ không
            If modTanchkKhoaSoDuoc(ucdateNgayPhieu.Value, txtkhoxuat.Tag, Nothing, Nothing, 0) = False Then Me.Cursor = Cursors.Default : Exit Sub
            sNgay = Nothing
            ' NewRow gives a detached row; it joins the table only at Rows.Add below, once the
            ' slip number is known.
            oDrDortalorPhieu_ = dtDSPhieu_.NewRow
            bIgnoreFlag_ = True
            ' The manx prefix is the two-digit year plus "0", so a date whose "yy" is 25 gives the
            ' prefix "250" with a five-digit pattern.
            oDrDortalorPhieu_("manx") = ModConnectData.fSinhMa("duocnhapxuat", "manx", ucdateNgayPhieu.Value.ToString("yy") & "0", "", "00000", False, False, "", "")
            oDrDortalorPhieu_("loai") = -1
            oDrDortalorPhieu_("danhap") = False
            oDrDortalorPhieu_("maloai") = txtloaiphieu.Tag
            oDrDortalorPhieu_("makk") = txtkhoxuat.Tag
            oDrDortalorPhieu_("tenkho") = txtkhoxuat.Text
            ' The same warehouse key and name fill three pairs: makk/tenkho, madvg/tendvg and
            ' mabpn/tenbpn.
            oDrDortalorPhieu_("madvg") = txtkhoxuat.Tag 'dvtu
            oDrDortalorPhieu_("tendvg") = txtkhoxuat.Text
            oDrDortalorPhieu_("mabpn") = txtkhoxuat.Tag 'bphan
            oDrDortalorPhieu_("tenbpn") = txtkhoxuat.Text
            oDrDortalorPhieu_("ailam") = ModHieuHel.AiLam()
            oDrDortalorPhieu_("ngay") = ucdateNgayPhieu.Value
            ' ct is the date as yyMM turned into an integer; March of a year with "yy" 25 gives
            ' 2503.
            oDrDortalorPhieu_("ct") = CInt(ucdateNgayPhieu.Value.ToString("yyMM"))
            oDrDortalorPhieu_("ghichu") = txtghichu.Text
            oDrDortalorPhieu_("manv") = iNguoiDungID_
            ' sNgay is reused: first it holds the matching slip-type rows, then their dauphieu
            ' value. The filter is built by string concatenation.
            sNgay = dtDmloaiphieu_.Select("maloai = " & If(IsNothing(txtloaiphieu.Tag), -1, txtloaiphieu.Tag))
            ' If no slip type matches, the save aborts with bIgnoreFlag_ cleared and nothing added
            ' to the table yet.
            If CType(sNgay, DataRow()).Length > 0 Then
                sNgay = CType(sNgay, DataRow()).CopyToDataTable.Rows(0)("dauphieu")
            Else
                sNgay = Nothing
                sErr = "Đầu phiếu chưa xác định!"
                bIgnoreFlag_ = False
                Me.Cursor = Cursors.Default
                ThongBao.Hien(71400, sErr)
                Exit Sub
            End If
            ' The sophieu prefix is dauphieu, or "XC" when dauphieu is Nothing or empty, followed
            ' by the two-digit year and a six-digit pattern; dauphieu "PX" with "yy" 25 gives
            ' "PX25".
            txtSoPhieu.Text = ModConnectData.fSinhMa("duocnhapxuat", "sophieu", If(Not (Not IsNothing(sNgay) AndAlso Not String.IsNullOrEmpty(sNgay.ToString)), "XC", sNgay) & ucdateNgayPhieu.Value.ToString("yy"), "", "000000", False, False, "", "")
            oDrDortalorPhieu_("sophieu") = txtSoPhieu.Text
            bIgnoreFlag_ = False
            ' The row is added only after sophieu is set, so the bound grid never shows it
            ' half-filled.
            dtDSPhieu_.Rows.Add(oDrDortalorPhieu_)
            ' The XML literal's Value yields its inner text with the embedded expressions filled
            ' in, which serves as the log message.
            sNoidungLuuVet_ = <pre>
Thêm phiếu {<%= txtloaiphieu.Text %>}:
manx {<%= oDrDortalorPhieu_("manx") %>},
sophieu {<%= txtSoPhieu.Text %>},
ngay {<%= ucdateNgayPhieu.Value.ToString("dd/MM/yyyy HH:mm") %>},
madvg {<%= txtkhoxuat.Tag %>},
Đơn vị giao 
mabpn {<%= txtkhoxuat.Tag %>},
Bộ phận nhận {<%= txtkhoxuat.Text %>},
makk {<%= txtkhoxuat.Tag %>},
Kho xuất {<%= txtkhoxuat.Text %>}
</pre>.Value
            ' On failure, RejectChanges removes the just-added row along with any other pending
            ' changes in dtDSPhieu_.
            bLuudc = ModConnectData.duLieuLamViec_.CNDatatable(dtDSPhieu_, "duocnhapxuat", sErr, True)
            If bLuudc = False Then
                Me.Cursor = Cursors.Default
                ThongBao.Hien(71400, sErr) : dtDSPhieu_.RejectChanges()
                Exit Sub
            End If
            ' The user log is written only after the header has been stored.
            ModQuavoVia.LuuVetNguoiDung(3, sNoidungLuuVet_, "NHAPXUAT", 0, "")
            If bNew_ Then
                ' The grid row bound to the new slip is coloured green and selected.
                ' A search filter may hide it; then nothing is marked.
                oDongMoi = dgvdsphieu.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(x) TypeOf x.DataBoundItem Is DataRowView AndAlso CType(x.DataBoundItem, DataRowView).Row Is oDrDortalorPhieu_)
                If oDongMoi IsNot Nothing Then
                    oDongMoi.DefaultCellStyle.ForeColor = Color.FromArgb(12, 152, 19)
                    dgvdsphieu.CurrentCell = oDongMoi.Cells("dgvcsophieu")
                End If
                ' bNew_ is cleared before the detail loop, so a save retried after a detail
                ' failure takes the existing-slip path and keeps the stored header.
                bNew_ = False
            End If
        Else
            'check ngày của phiếu có bị chặn kỳ không
            If modTanchkKhoaSoDuoc(oDrDortalorPhieu_("ngay"), oDrDortalorPhieu_("makk"), Nothing, Nothing, 0) = False Then Me.Cursor = Cursors.Default : Exit Sub
        End If


        ' When chklaytatca is checked, every detail row is sent; otherwise only added or modified
        ' rows are sent.
        If chklaytatca.Checked = True Then 'lay all
            For Each drWrite As DataRow In dtChiTiet_.Rows
                ' Rows with a non-numeric quantity or one of zero or less are skipped silently, so
                ' an empty cell or "0" sends nothing.
                If Not IsNumeric(drWrite("soluongxuat")) OrElse drWrite("soluongxuat") <= 0 Then Continue For
                ' The quantity is formatted with iDinhDangSoLuong_ before conversion, so the
                ' stored and logged values have the same precision.
                Dim soLuongXuat As Decimal = CDec(ModHieuSys.FormatNumber(drWrite("soluongxuat"), iDinhDangSoLuong_, 0, False))
                ' The triples give name, type and value. thanhtien is always 0, laydongia is True
                ' when dongia is DBNull, handung goes as dd/MM/yyyy text or empty, and ct goes as
                ' yyMM text.
                Dim obj As Object = ModConnectData.duLieuLamViec_.StoredExecReturn("[spduocxuatkhoctgopchitiet]", sErrMsg_, _
                    New String() {"sOut", "4000", "oOut", "8"}, _
                    New Object() {"manx", SqlDbType.Int, oDrDortalorPhieu_("manx"), _
                                  "ngay", SqlDbType.DateTime, oDrDortalorPhieu_("ngay"), _
                                  "mahh", SqlDbType.Int, drWrite("mahh"), _
                                  "dongia", SqlDbType.Decimal, drWrite("dongia"), _
                                  "soluong", SqlDbType.Decimal, soLuongXuat, _
                                  "thanhtien", SqlDbType.Decimal, 0D, _
                                  "losx", SqlDbType.NVarChar, If(Not IsDBNull(drWrite("losx")), drWrite("losx"), ""), _
                                  "handung", SqlDbType.NVarChar, If(IsDate(drWrite("handung")), CDate(drWrite("handung")).ToString("dd/MM/yyyy"), ""), _
                                  "ailam", SqlDbType.NVarChar, DBNull.Value, _
                                  "ailamcu", SqlDbType.NVarChar, DBNull.Value, _
                                  "ct", SqlDbType.Int, CDate(oDrDortalorPhieu_("ngay")).ToString("yyMM"), _
                                  "laydongia", SqlDbType.Bit, CBool(IsDBNull(drWrite("dongia"))), _
                                  "sOut", SqlDbType.NVarChar, "", _
                                  "oOut", SqlDbType.Int, 0, _
                                  "mattthau", SqlDbType.BigInt, drWrite("mattthau")})

                ' A Nothing result shows sErrMsg_; a non-empty first element shows the procedure's
                ' own message. Either one stops the loop, and rows already sent stay stored.
                If IsNothing(obj) Then
                    Me.Cursor = Cursors.Default
                    ThongBao.Hien(71400, sErrMsg_)
                    Exit Sub
                Else
                    If Not String.IsNullOrEmpty(obj(0).ToString) Then
                        Me.Cursor = Cursors.Default
                        ThongBao.Hien(71400, obj(0).ToString)
                        Exit Sub
                    End If
                End If

                ' Each row sent gets its own log entry, built the same way as the header entry.
                sNoidungLuuVet_ = <pre>
Chi tiết phiếu: {<%= oDrDortalorPhieu_("manx") %>} - {<%= oDrDortalorPhieu_("sophieu") %>}
ngay {<%= CDate(oDrDortalorPhieu_("ngay")).ToString("dd/MM/yyyy HH:mm") %>},
makk {<%= oDrDortalorPhieu_("makk") %>}:

mahh {<%= drWrite("mahh") %>},
dongia {<%= drWrite("dongia") %>},
soluong {<%= soLuongXuat %>},
losx {<%= If(Not IsDBNull(drWrite("losx")), drWrite("losx"), "") %>},
handung {<%= If(IsDate(drWrite("handung")), CDate(drWrite("handung")).ToString("dd/MM/yyyy"), "") %>},
laydongia {<%= CBool(IsDBNull(drWrite("dongia"))) %>},
mattthau {<%= drWrite("mattthau") %>}
</pre>.Value
                ' Logging happens after the procedure has accepted the row.
                ModQuavoVia.LuuVetNguoiDung(3, sNoidungLuuVet_, "NHAPXUAT", 0, "")
            Next
        Else
            'chỉ lưu các dòng đã thay đổi
            Dim oDtNotXuDung As DataTable = dtChiTiet_.GetChanges(DataRowState.Added Or DataRowState.Modified)
            ' GetChanges returns Nothing when no row is added or modified, and then no call is
            ' made; it works on a copy, so the row states in dtChiTiet_ stay unchanged.
            If Not IsNothing(oDtNotXuDung) Then
                For Each drWrite As DataRow In oDtNotXuDung.Rows
                    ' Same quantity filter and rounding as the send-all branch.
                    If Not IsNumeric(drWrite("soluongxuat")) OrElse drWrite("soluongxuat") <= 0 Then Continue For
                    Dim soLuongXuat As Decimal = CDec(ModHieuSys.FormatNumber(drWrite("soluongxuat"), iDinhDangSoLuong_, 0, False))
                    ' Same parameter set as the send-all branch.
                    Dim obj As Object = ModConnectData.duLieuLamViec_.StoredExecReturn("[spduocxuatkhoctgopchitiet]", sErrMsg_, _
                        New String() {"sOut", "4000", "oOut", "8"}, _
                        New Object() {"manx", SqlDbType.Int, oDrDortalorPhieu_("manx"), _
                                      "ngay", SqlDbType.DateTime, oDrDortalorPhieu_("ngay"), _
                                      "mahh", SqlDbType.Int, drWrite("mahh"), _
                                      "dongia", SqlDbType.Decimal, drWrite("dongia"), _
                                      "soluong", SqlDbType.Decimal, soLuongXuat, _
                                      "thanhtien", SqlDbType.Decimal, 0D, _
                                      "losx", SqlDbType.NVarChar, If(Not IsDBNull(drWrite("losx")), drWrite("losx"), ""), _
                                      "handung", SqlDbType.NVarChar, If(IsDate(drWrite("handung")), CDate(drWrite("handung")).ToString("dd/MM/yyyy"), ""), _
                                      "ailam", SqlDbType.NVarChar, DBNull.Value, _
                                      "ailamcu", SqlDbType.NVarChar, DBNull.Value, _
                                      "ct", SqlDbType.Int, CDate(oDrDortalorPhieu_("ngay")).ToString("yyMM"), _
                                      "laydongia", SqlDbType.Bit, CBool(IsDBNull(drWrite("dongia"))), _
                                      "sOut", SqlDbType.NVarChar, "", _
                                      "oOut", SqlDbType.Int, 0, _
                                      "mattthau", SqlDbType.BigInt, drWrite("mattthau")})

                    ' Same failure handling: stop at the first rejected row.
                    If IsNothing(obj) Then
                        Me.Cursor = Cursors.Default
                        ThongBao.Hien(71400, sErrMsg_)
                        Exit Sub
                    Else
                        If Not String.IsNullOrEmpty(obj(0).ToString) Then
                            Me.Cursor = Cursors.Default
                            ThongBao.Hien(71400, obj(0).ToString)
                            Exit Sub
                        End If
                    End If

                    sNoidungLuuVet_ = <pre>
Chi tiết phiếu: {<%= oDrDortalorPhieu_("manx") %>} - {<%= oDrDortalorPhieu_("sophieu") %>}
ngay {<%= CDate(oDrDortalorPhieu_("ngay")).ToString("dd/MM/yyyy HH:mm") %>},
makk {<%= oDrDortalorPhieu_("makk") %>}:

mahh {<%= drWrite("mahh") %>},
dongia {<%= drWrite("dongia") %>},
soluong {<%= soLuongXuat %>},
losx {<%= If(Not IsDBNull(drWrite("losx")), drWrite("losx"), "") %>},
handung {<%= If(IsDate(drWrite("handung")), CDate(drWrite("handung")).ToString("dd/MM/yyyy"), "") %>},
laydongia {<%= CBool(IsDBNull(drWrite("dongia"))) %>},
mattthau {<%= drWrite("mattthau") %>}
</pre>.Value
                    ' One log entry per changed row sent.
                    ModQuavoVia.LuuVetNguoiDung(3, sNoidungLuuVet_, "NHAPXUAT", 0, "")
                Next
            End If
        End If

        ' Reached only when every selected detail row was accepted.
        Me.Cursor = Cursors.Default
        labStatus.Visible = False
        ' ReDim with -1 leaves iRowChiTietSua as an empty array.
        ReDim iRowChiTietSua(-1)
        bEditCT_ = False
        bEdit_ = False
        btnThem.Enabled = True
        btnSua.Enabled = True
        btnXoa.Enabled = True
        btnLuu.Enabled = False
        txtloaiphieu.ReadOnly = True
        ucdateNgayPhieu.ReadOnly = True
        btnClose.Text = "Thoát (Esc)"
        ' The slip list becomes usable again, and focus returns to the slip grid.
        pandsphieu.Enabled = True
        Me.ActiveControl = dgvdsphieu
    End Sub
    ''' <summary>
    ''' Marking bEditCT_ as soon as a cell is dirty lets RowValidated know there is a detail edit.
    ''' </summary>
    Private Sub dgvchitiet_CurrentCellDirtyStateChanged(sender As System.Object, e As System.EventArgs) Handles dgvchitiet.CurrentCellDirtyStateChanged
        If dgvchitiet.IsCurrentCellDirty = True Then bEditCT_ = True
    End Sub
    Private Sub dgvchitiet_RowValidated(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvchitiet.RowValidated
        ' Ignored when no detail was edited, or while the save handler is building a header row.
        If bEditCT_ = False OrElse bIgnoreFlag_ Then Exit Sub
        If bCancelFlag_ Then
            'khởi bỏ dấu lỗi
            Dim bHasErrorSave As Boolean = False
            lanreNixChkFlag(bHasErrorSave, bIgnoreFlag_)
            ' RejectChanges reverts every pending detail row, not just the validated one, and
            ' EndEdit then closes the grid's edit.
            dtChiTiet_.RejectChanges()
            dgvchitiet.EndEdit()
            lanreNixChkFlag(bHasErrorSave, bIgnoreFlag_)
        End If
    End Sub
End Class

' Menu handlers on two linked grids: the store list (dgvDSKK) and the stock detail of the chosen
' store (dgvchitietton). They open the shared-issue window, open a stock detail window, block or
' unblock issuing an item from a store, and open the catalog price form. The form also totals
' stock value and formats the summary grid. The issue and block handlers run the same permission
' check by store type against dtdmkk_. The columns present in dtbangton_ decide whether mattthau
' and dongianhap are passed on and logged.
Imports LrHelperCore
Imports LrSystemCore

Partial Public Class frmTraCuuTon
    Inherits System.Windows.Forms.Form

#Region "Xuất dùng chung"
    Private Sub mnuItemXuatDungChung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim makk As Object

        ' The saved store list limits which stores may use shared issue. An empty value places no
        ' limit, because the check further down is skipped.
        Dim sKhoXuatDungChung As String = GetRegedit("frmXuatDungChung", "frmXuatDungChungKHOXUATDUNGCHUNG", "")

        'Kiểm tra nếu phải thay đổi kho xuất dùng chung
        If Control.ModifierKeys = Keys.Control Then
            ' A Nothing result means the load failed, so message 71400 shows the error text and
            ' nothing else runs.
            Dim dtloaiphieu As DataTable = duLieuLamViec_.StoredToDatatable("spgetdmloaiphieu", sErrMsg_, "loai", SqlDbType.Int, 1)
            If IsNothing(dtloaiphieu) Then
                ThongBao.Hien(71400, sErrMsg_)
                Exit Sub
            End If
            Dim f = New frmcaidatxuatdungchung()
            With f.cboloaiphieu
                .DataSource = dtloaiphieu
                .DisplayMember = "tenloai"
                .ValueMember = "maloai"
            End With
            With f.multichonkho
                ' The dialog is bound to a copy, so choices made in it never touch the form's own
                ' table of stores.
                .DataSource = dtdmkkTheoQuyen_.Copy
                .DisplayMember = "tenkk"
                .ValueMember = "makk"
                ' The saved form "/1/12/" becomes ",1,12," so the multi-select control can mark
                ' the stores that were chosen before.
                .SelectedString = sKhoXuatDungChung.Replace("/", ",")
            End With

            f.ShowDialog()

            If f.DialogResult = Windows.Forms.DialogResult.OK Then

                ' An empty slip type removes the registry key instead of saving an empty value.
                If Not IsNothing(f.cboloaiphieu.SelectedValue) AndAlso Not String.IsNullOrEmpty(f.cboloaiphieu.SelectedValue.ToString) Then
                    SetRegedit("frmXuatDungChung", "frmXuatDungChungLYDOXUATDUNGCHUNG", f.cboloaiphieu.SelectedValue.ToString)
                Else
                    DelRegedit("frmXuatDungChung", "frmXuatDungChungLYDOXUATDUNGCHUNG")
                End If

                If Not String.IsNullOrEmpty(f.multichonkho.SelectedString) Then
                    ' Both ends get a slash so the check below matches whole store pelrimex only. For
                    ' example, picking "1, 12" saves "/1/12/", and "/1/" does not match inside
                    ' "/12/".
                    sKhoXuatDungChung = "/" & f.multichonkho.SelectedString.Replace(",", "/").Replace(" ", "") & "/"
                    SetRegedit("frmXuatDungChung", "frmXuatDungChungKHOXUATDUNGCHUNG", sKhoXuatDungChung)
                Else
                    DelRegedit("frmXuatDungChung", "frmXuatDungChungKHOXUATDUNGCHUNG")
                    ' Clearing the local value lifts the store limit for this same click, not only
                    ' for later ones.
                    sKhoXuatDungChung = ""
                End If

            End If
        End If

        ' With no store selected, the handler does nothing, even after the settings dialog.
        If Not IsNothing(dgvDSKK.CurrentRow) Then
            Dim r As DataRow = CType(dgvDSKK.CurrentRow.DataBoundItem, DataRowView).Row
            makk = r("makk")

            ' The filter is built from makk as text. If no catalog row matches, the handler exits
            ' without a message.
            Dim theodkSoSanh = dtdmkk_.Select("makk = " & makk)

            If Not theodkSoSanh.Length > 0 Then Exit Sub

            Dim maloaikk = theodkSoSanh(0)("maloaikk")

            ' Store types 1, 3 and 4 need XemXuatKho and types 2 and 5 need XemXuatKhoNhanh. Any
            ' other type skips the permission check.
            Dim bCheckQuyenXemXuatKhoKho = maloaikk = 1 OrElse maloaikk = 3 OrElse maloaikk = 4

            If bCheckQuyenXemXuatKhoKho Then
                If Not CheckQuyen(LoaiQuyen.XemXuatKho, makk, ChucNang.KhongCo) Then Exit Sub
            Else
                Dim bCheckQuyenXemXuatKhoNhanh = maloaikk = 2 OrElse maloaikk = 5
                If bCheckQuyenXemXuatKhoNhanh Then
                    If Not CheckQuyen(LoaiQuyen.XemXuatKhoNhanh, makk, ChucNang.KhongCo) Then Exit Sub
                End If
            End If

            ' Example: with "/1/12/" saved, makk 12 gives "/12/", which is found, so the window
            ' opens. makk 2 gives "/2/", which is not found, so the message shows.
            If Not String.IsNullOrEmpty(sKhoXuatDungChung) AndAlso Not sKhoXuatDungChung.Contains("/" & makk.ToString & "/") Then
                ThongBao.Hien("<" & r("makk") & " - " & r("tenkk") & "> không được thiết lập sử dụng chức năng này!")
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor
            Dim MsgResult As DialogResult = Windows.Forms.DialogResult.Cancel
            Dim frm As WXuatDungChung = New WXuatDungChung()
            frm.makkxuat = makk
            ' The store id goes to the window through makkxuat before it opens. The cursor is
            ' reset only after this call returns.
            OpenNewFormWBase(frm, Dlls.DuocXuatDungChung.DllFormName, "Thông tin thuốc", True, Me, MsgResult, False)
            Me.Cursor = Cursors.Default
        End If
    End Sub

#End Region
#Region "XemTonKho"
    Private Sub mnuItemXemChiTietTonKho_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Both a store row and a stock row must be selected. The stock row supplies the item,
        ' batch and expiry.
        If Not IsNothing(dgvDSKK.CurrentRow) AndAlso Not IsNothing(dgvchitietton.CurrentRow) Then
            Dim r As DataRow = CType(dgvchitietton.CurrentRow.DataBoundItem, DataRowView).Row

            Me.Cursor = Cursors.WaitCursor
            Dim MsgResult As DialogResult = Windows.Forms.DialogResult.Cancel
            ' When chkXemLoHan is ticked, the window gets the row's batch and its expiry as
            ' dd/MM/yyyy, or "" if there is no expiry. When it is not ticked, both are DBNull.
            Dim w = New WXemChiTietTonKho() With {
                .makk = dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value,
                .losx = If(chkXemLoHan.Checked = False, DBNull.Value, r("losx")),
                .handung = If(chkXemLoHan.Checked = True, If(IsDBNull(r("handung")) = False, CDate(r("handung")).ToString("dd/MM/yyyy"), ""), DBNull.Value)
            }
            ' The tender id is passed only if the stock table has that column.
            If Not IsNothing(dtbangton_.Columns("mattthau")) Then
                w.mattthau = r("mattthau")
            End If

            w.mahh = CInt(r("mahh"))
            OpenNewFormWBase(w, "XemChiTietTon", "Xem chi tiết tồn", True, Me, MsgResult, False)
            Me.Cursor = Cursors.Default
        End If

    End Sub

#End Region

#Region "Mở/Cấm xuất kho theo mặt hàng"
    Private Sub mnuItemCamKhoXuatTheoGia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If IsNothing(dgvchitietton.CurrentRow) Then Exit Sub
        Dim makk = dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value

        Dim theodkSoSanh = dtdmkk_.Select("makk = " & makk)

        If Not theodkSoSanh.Length > 0 Then Exit Sub

        Dim maloaikk = theodkSoSanh(0)("maloaikk")

        Dim bCheckQuyenXemXuatKhoKho = maloaikk = 1 OrElse maloaikk = 3 OrElse maloaikk = 4

        If bCheckQuyenXemXuatKhoKho Then
            If Not CheckQuyen(LoaiQuyen.XemXuatKho, makk, ChucNang.KhongCo) Then Exit Sub
        Else
            Dim bCheckQuyenXemXuatKhoNhanh = maloaikk = 2 OrElse maloaikk = 5
            If bCheckQuyenXemXuatKhoNhanh Then
                If Not CheckQuyen(LoaiQuyen.XemXuatKhoNhanh, makk, ChucNang.KhongCo) Then Exit Sub
            End If
        End If

        ' The extra drug-lock permission is checked only when bKiemTraQuyenKhoaThuoc is set.
        If bKiemTraQuyenKhoaThuoc AndAlso Not CheckQuyen(LoaiQuyen.KhoaThuoc, "DuocKhoaXuatThuoc", ChucNang.KhongCo) Then Exit Sub

        Dim r As DataRow = CType(dgvchitietton.CurrentRow.DataBoundItem, DataRowView).Row
        Dim okXuly As Object = Nothing
        ' Collects the changed values for LuuVetKhoaThuoc at the end. macam is added there, after
        ' the procedure returns it.
        Dim dcondkThayDoi As New Dictionary(Of String, Object)

        sErrMsg_ = ""
        Me.Cursor = Cursors.WaitCursor
        'luu tham so
        dcondkThayDoi.Add("bangluu", "duoccamkhoxuat")
        dcondkThayDoi.Add("makk", dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value)
        dcondkThayDoi.Add("mahh", r("mahh"))


        ' A null or False camkhoxuat means the item is not blocked now, so this call blocks it and
        ' records the lock time and user. Otherwise it records the unlock time and user.
        If IsDBNull(r("camkhoxuat")) OrElse Not r("camkhoxuat") Then
            'cam xuat
            dcondkThayDoi.Add("ngaykhoa", Now)
            dcondkThayDoi.Add("manvkhoa", iNguoiDungID_)
        Else
            dcondkThayDoi.Add("ngaymokhoa", Now)
            dcondkThayDoi.Add("manvmokhoa", iNguoiDungID_)
        End If

        ' With the batch view on, batch and expiry are sent as text, with null as "". Without it,
        ' both are sent as DBNull.
        If chkXemLoHan.Checked Then
            dcondkThayDoi.Add("losx", r("losx").ToString())
            dcondkThayDoi.Add("handung", r("handung").ToString())
            ' camxuat is the opposite of the current flag. The first two items of the result are
            ' read below, as extra log text and as the block code.
            okXuly = duLieuLamViec_.StoredExecReturn("[spduoccamkhoxuat]", sErrMsg_, _
                                                New String() {"sluuvet", "4000",
                                                  "sma", "4000"},
                                                  "camxuat", SqlDbType.Bit, IsDBNull(r("camkhoxuat")) OrElse Not r("camkhoxuat"),
                                                  "mahh", SqlDbType.Int, r("mahh"),
                                                  "makk", SqlDbType.Int, dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value,
                                                  "losx", SqlDbType.NVarChar, If(IsDBNull(r("losx")), "", r("losx")),
                                                  "handung", SqlDbType.NVarChar, If(IsDBNull(r("handung")), "", r("handung")),
                                                  "mattthau", SqlDbType.BigInt, If(IsNothing(dtbangton_.Columns("mattthau")), DBNull.Value, r("mattthau")),
                                                  "dongianhap", SqlDbType.Decimal, If(IsNothing(dtbangton_.Columns("dongianhap")), DBNull.Value, r("dongianhap")),
                                                  "sluuvet", SqlDbType.NVarChar, "",
                                                  "sma", SqlDbType.NVarChar, "")
        Else
            dcondkThayDoi.Add("losx", "")
            dcondkThayDoi.Add("handung", "")
            okXuly = duLieuLamViec_.StoredExecReturn("[spduoccamkhoxuat]", sErrMsg_, _
                                                New String() {"sluuvet", "4000",
                                                  "sma", "4000"},
                                                  "camxuat", SqlDbType.Bit, IsDBNull(r("camkhoxuat")) OrElse Not r("camkhoxuat"),
                                                  "mahh", SqlDbType.Int, r("mahh"),
                                                  "makk", SqlDbType.Int, dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value,
                                                  "losx", SqlDbType.NVarChar, DBNull.Value,
                                                  "handung", SqlDbType.NVarChar, DBNull.Value,
                                                  "mattthau", SqlDbType.BigInt, If(IsNothing(dtbangton_.Columns("mattthau")), DBNull.Value, r("mattthau")),
                                                  "dongianhap", SqlDbType.Decimal, If(IsNothing(dtbangton_.Columns("dongianhap")), DBNull.Value, r("dongianhap")),
                                                  "sluuvet", SqlDbType.NVarChar, "",
                                                  "sma", SqlDbType.NVarChar, "")
        End If

        ' A Nothing result means the call failed. Message 71401 shows the error, and the row and
        ' its colour stay as they were.
        If IsNothing(okXuly) Then
            ThongBao.Hien(71401, sErrMsg_)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' The local flag is flipped to match the database. AcceptChanges keeps the row from
        ' staying marked Modified. Example: DBNull sends camxuat True, so the row becomes True and
        ' turns gray.
        r("camkhoxuat") = IsDBNull(r("camkhoxuat")) OrElse Not r("camkhoxuat")
        r.AcceptChanges()
        ' Blocked rows turn gray and unblocked rows turn black.
        dgvchitietton.CurrentRow.DefaultCellStyle.ForeColor = If(IsDBNull(r("camkhoxuat")) OrElse Not r("camkhoxuat"), Color.Black, Color.Gray)

        ' Value joins the text of all parts into one plain string. The XElement only assembles the
        ' log text; no XML is kept.
        Dim xmlScript As String = New XElement("pre",
                If(r("camkhoxuat"), "Cấm (theo đơn giá)", "Bỏ cấm (theo đơn giá)"),
                " kho xuất:",
                vbLf & "makk: (", dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value, ") - ", dgvDSKK.CurrentRow.Cells(dgvcDSKKtenkk.Name).Value,
                vbLf & "mahh: (", r("mahh"), ") ", r("maview"), " - ", r("tenhh"), " (", r("tendonvitinh"), ")",
                vbLf & "losx: ", r("losx").ToString(),
                vbLf & "handung: ", If(IsDBNull(r("handung")), "", CDate(r("handung")).ToString("dd/MM/yyyy")),
                vbLf & "dongianhap: {", If(IsNothing(dtbangton_.Columns("dongianhap")), DBNull.Value, r("dongianhap")), "}",
                vbLf
        ).Value

        ' The tender id is added to the log only when the stock table has that column.
        If Not IsNothing(dtbangton_.Columns("mattthau")) Then
            xmlScript &= vbNewLine & "mattthau = {" & r("mattthau") & "}"
        End If
        ' Any text the procedure returns in its first item is added to the log.
        If Not String.IsNullOrEmpty(okXuly(0).ToString) Then
            xmlScript &= vbNewLine & okXuly(0).ToString
        End If
        ' The second returned item is stored as macam, then both logs are written with the same
        ' text.
        dcondkThayDoi("macam") = okXuly(1).ToString()
        LuuVetNguoiDung(DuLieuLV.mobandudole_chitiet, xmlScript, "TraCuuTon")
        LuuVetKhoaThuoc(xmlScript, If(r("camkhoxuat"), "Cấm xuất", "Bỏ cấm xuất"), dcondkThayDoi)
        Me.Cursor = Cursors.Default

    End Sub

#End Region

#Region "Sửa giá xuất theo danh mục"

    Private Sub mnuItemSuaGiaXuatTheoDanhMuc_Click(sender As System.Object, e As System.EventArgs)
        ' The catalog-price setting is checked only when the clicked item has exactly this text.
        ' Other menu items using this handler skip the check.
        If DirectCast(sender, System.Windows.Forms.ToolStripMenuItem).Text = "&8 Sửa giá xuất thuốc theo danh mục" Then
            If Not bDuocSuDungGiaDanhMuc Then
                ThongBao.Hien("Chưa bật thiết lập sử dụng giá danh mục, không thể sử dụng chức năng này!")
                Exit Sub
            End If
        End If

        ' The permission check comes before the row check, so it runs even when no row is
        ' selected.
        If Not CheckQuyen(LoaiQuyen.KhoaThuoc, Quyens.DuocSuaGiaDanhMuc, ChucNang.KhongCo) Then Exit Sub

        Dim f As New frmKhaiBaoGiaDanhMuc
        ' If either grid has no current row, the form is never shown.
        If IsNothing(dgvDSKK.CurrentRow) OrElse IsNothing(dgvchitietton.CurrentRow) Then
            Exit Sub
        End If
        Dim r As DataRow = CType(dgvchitietton.CurrentRow.DataBoundItem, DataRowView).Row

        f.mahh = r("mahh")
        ' The dialog gets the item of the selected stock row and the customer type chosen in
        ' cbodoituonglaygia.
        f.madoituong = cbodoituonglaygia.SelectedValue
        f.ShowDialog()
        f.Form?.Dispose()
    End Sub

#End Region

    ''' <summary>
    ''' Adds stock times import price and stock times issue price for each row, passing each field
    ''' through ThayTheRong first. Example: tonkho 10, dongianhap 2.5 and dongia 3 add 25 and 30.
    ''' </summary>
    Public Sub tinhTongTien(ByVal _dtTraCuuTon As DataTable)
        Dim tongGiaTriNhap As Decimal = 0
        Dim tongGiaTriXuat As Decimal = 0
        For Each r As DataRow In _dtTraCuuTon.Rows
            tongGiaTriNhap += (ThayTheRong(r("tonkho")) * ThayTheRong(r("dongianhap")))
            tongGiaTriXuat += (ThayTheRong(r("tonkho")) * ThayTheRong(r("dongia")))
        Next

        ' Both totals are shown with FormatNumber defaults.
        txttongtiennhap.Text = FormatNumber(tongGiaTriNhap)
        txttongtienxuat.Text = FormatNumber(tongGiaTriXuat)
    End Sub

    Private Sub frmTraCuuTon_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A form name containing "_VPP" switches the form into its bVanPhongPham mode.
        If Me.Name.Contains("_VPP") Then bVanPhongPham = True

        DongBoLuoi(dgvDSKK, dgvchitietton, dgvTonKho)
        DanhSTTLuoi(dgvTonKho)
        ' The formatter is attached in code here, not through Handles. Columns are generated from
        ' the bound data.
        AddHandler dgvTonKho.CellFormatting, AddressOf Cell_Formatting
        dgvTonKho.AutoGenerateColumns = True
        ' The chkXemNXT option shows only when bSDLayNXTTraCuuTonKho_ is set.
        chkXemNXT.Visible = bSDLayNXTTraCuuTonKho_
        CuaSo.Dich(Me, "")
    End Sub


    ''' <summary>The summary grid's store columns ("makk - tenkk") and total stock show as quantities.</summary>
    Private Sub Cell_Formatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs)
        ' Header cells, nulls, strings and non-numeric values keep their default formatting.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse IsNothing(e.Value) OrElse IsDBNull(e.Value) OrElse TypeOf e.Value Is String OrElse Not IsNumeric(e.Value) Then Return
        Dim sCot As String = dgvTonKho.Columns(e.ColumnIndex).DataPropertyName
        ' Example: a column named "12 - Kho A" qualifies because "12" is numeric, and "tonkho"
        ' qualifies by name, but "dongia" does not.
        If sCot <> "tonkho" AndAlso Not (sCot.Contains(" - ") AndAlso IsNumeric(sCot.Substring(0, sCot.IndexOf(" - ")))) Then Return
        ' Decimal places come from iDinhDangSoLuong_. FormattingApplied stops the grid from
        ' formatting the value again.
        e.Value = FormatNumber(e.Value, iDinhDangSoLuong_, 0, False)
        e.FormattingApplied = True
    End Sub
End Class

' Handles saving, editing, deleting and approving slips for returning drug containers, and checks
' the returned quantities typed into the detail grid. A new slip is checked in btnLuu_Click and
' written with themtralaivothuoc, then each line with a returned quantity is written with
' settralaivothuocct under the new slip id. Two pieces of state are shared: matralaivothuocID, the
' slip on screen, and TrangThaiThemSua, which is 0 while adding, 1 after btnSua_Click opens
' editing and -1 after a save. Grid validation, department reloads and per-line saving all branch
' on TrangThaiThemSua. Every list selection sets the id and then calls loadTraLai_TraLaiVoThuocCT,
' which fills the header and the lines.
Imports LrSystemCore
Imports LrHelperCore.ModQuavoVia
Imports LrHelperCore.ModLinhHel
Imports LrSystemCore.ModConnectData
Imports LrSystemCore.ModHieuSys
Imports LrSystemCore.ModGiapSys
Imports LrSystemCore.ModSystem
Imports LrHelperCore.ModHieuHel

Partial Public Class frmTraVoThuoc
    Inherits System.Windows.Forms.Form

#Region "Lưu dữ liệu"
    Private Sub btnSua_Click(sender As System.Object, e As System.EventArgs) Handles btnSua.Click

        ' The permission check comes first, so a refused user never reaches the database.
        If CheckQuyen(10, Quyens.TraLaiVo, 4, "", True, "", "", True) = False Then Exit Sub
        msg = ""

        Dim dtlinh As DataTable
        ' checkDuyetTraLaivothuoc decides whether editing may open. A non-empty giatri in the
        ' first row blocks editing and is shown in message 90772. A Nothing table ends the method
        ' silently. Any other result opens editing.
        dtlinh = duLieuLamViec_.StoredToDatatable("checkDuyetTraLaivothuoc", msg, _
                "matralaivothuoc", SqlDbType.BigInt, matralaivothuocID)
        If dtlinh Is Nothing Then
            Return
        ElseIf dtlinh.Rows.Count > 0 AndAlso dtlinh.Rows(0)("giatri").ToString.Length > 0 Then
            ThongBao.Hien(90772, dtlinh.Rows(0)("giatri"))
        Else
            AnHien()
            ' State 1 switches RowValidating to its edit branch and makes RowValidated save each
            ' changed line at once. It also stops department changes from reloading the lines.
            Me.TrangThaiThemSua = 1
            SetReadOnlyCtrl(PanelPhieu, False)
            txtSoPhieu.ReadOnly = True
            txtNgayGio.Focus()
            ' The department is locked while editing because the lines loaded for the slip belong
            ' to the selected department.
            cbbKhoa.Enabled = False
        End If
    End Sub

    Private Sub cbbKhoa_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbbKhoa.SelectedIndexChanged
        ' Lines are reloaded only while adding, with slip id 0. A DBNull selection is ignored.
        If Not IsDBNull(cbbKhoa.SelectedValue) AndAlso Me.TrangThaiThemSua = 0 Then
            loadChiTiet(0, makcb, cbbKhoa.SelectedValue)
        End If
    End Sub
    ''' <summary>
    ''' Returns False and shows the slip number and approval time from the first row that
    ''' checkNgayDuyetPhieuLinh returns for this date, patient and item list. A Nothing or empty
    ''' table counts as passing.
    ''' </summary>
    Private Function checkNgayKeYLenh(ngay As DateTime, mahh As String)
        Dim dtNgay As DataTable
        dtNgay = duLieuLamViec_.StoredToDatatable("checkNgayDuyetPhieuLinh", msg,
                                                 "ngay", SqlDbType.DateTime, ngay,
                                                 "makcb", SqlDbType.NVarChar, makcb,
                                                 "mahh", SqlDbType.NVarChar, mahh)
        If Not dtNgay Is Nothing AndAlso dtNgay.Rows.Count > 0 Then
            ThongBao.Hien(90550, dtNgay.Rows(0)("sophieu") & " - " & CDate(dtNgay.Rows(0)("ngayduyet")).ToString("dd/MM/yyyy HH:mm"))
            Return False
        End If
        Return True
    End Function
    Private Sub btnLuu_Click(sender As System.Object, e As System.EventArgs) Handles btnLuu.Click
        ' Only the adding state saves here. Any other state falls through to the reload steps at
        ' the end, while edited lines were already saved one by one in RowValidated.
        If Me.TrangThaiThemSua = 0 Then
            'kiểm tra dữ liệu nhập
            'chưa chọn ngày
            If txtNgayGio.Text = "" Then
                txtNgayGio.Focus()
                Exit Sub
            End If
            ' Builds a comma-prefixed list of mahh for rows whose tralai is positive. For example,
            ' items 12 and 40 give ",12,40". The date check runs only when the list is not empty.
            Dim strThuoc As String = ""
            For Each ct As DataRow In CType(dtgChiTietTra.DataSource, DataTable).Rows
                If Not IsDBNull(ct("tralai")) AndAlso ct("tralai").ToString <> "" AndAlso ct("tralai") > 0 Then
                    strThuoc &= "," & ct("mahh")
                End If
            Next
            If strThuoc.Length > 0 Then
                If Not checkNgayKeYLenh(txtNgayGio.Value, strThuoc) Then Exit Sub
            End If
            'ngày nhập lớn hơn ngày KCB
            If txtNgayGio.Value <= Uc_HanhChinh.txtNgayDK.Value AndAlso txtNgayGio.Value <= Now() Then
                ThongBao.Hien(90544)
                txtNgayGio.Focus()
                Exit Sub
            End If
            If txtNgayGio.Value > Now() Then
                ThongBao.Hien(90545)
                txtNgayGio.Focus()
                Exit Sub
            End If
            'chưa chọn người trả
            If txtNguoiTra.Text = "" Then
                ThongBao.Hien(90546)
                txtNguoiTra.Focus()
                Exit Sub
            End If
            'chưa nhập lý do
            If txtLyDo.Text = "" Then
                ThongBao.Hien(90547)
                txtLyDo.Focus()
                Exit Sub
            End If
            ' A second pass requires at least one row with a positive tralai. Otherwise message
            ' 90558 is shown and nothing is written.
            Dim bcheckCoTralai As Boolean = False

            For Each ct As DataRow In CType(dtgChiTietTra.DataSource, DataTable).Rows
                If Not IsDBNull(ct("tralai")) AndAlso Not String.IsNullOrWhiteSpace(ct("tralai")) AndAlso ct("tralai") > 0 Then
                    bcheckCoTralai = True
                    Exit For
                End If
            Next
            If bcheckCoTralai = False Then
                ThongBao.Hien(90558)
                Exit Sub
            End If

            'bắt đầu lưu dữ liệu vào bảng tralaivothuoctonghop
            Dim ct_ok As Integer = getNgayDKCT(makcbID)
            'lưu thông tin trả lại vỏ thuốc
            Me.Cursor = Cursors.WaitCursor

            ' The slip number comes from fSinhMa with prefix "TV". The slip is stored unapproved
            ' (duyet 0), and an empty nguoinhan Tag is sent as DBNull. The output parameter comes
            ' back in ketqua(0), and a positive value is the new slip id.
            Dim ketqua As Object = duLieuLamViec_.StoredExecReturn("themtralaivothuoc", msg,
                                                         New String() {"output", "8"},
                                                        "matralaivothuoc", SqlDbType.Int, matralaivothuocID,
                                                        "sophieu", SqlDbType.NVarChar, fSinhMa("tralaivothuoc", "sophieu", "TV"),
                                                        "makcb", SqlDbType.NVarChar, makcb,
                                                        "ngay", SqlDbType.DateTime, txtNgayGio.Value,
                                                        "manv", SqlDbType.NVarChar, iNguoiDungID_,
                                                        "ailam", SqlDbType.NVarChar, AiLam(),
                                                        "nguoitra", SqlDbType.NVarChar, txtNguoiTra.Tag,
                                                        "nguoinhan", SqlDbType.NVarChar, If(txtNguoiNhan.Tag.ToString = "", DBNull.Value, txtNguoiNhan.Tag),
                                                        "duyet", SqlDbType.Bit, 0,
                                                        "lydo", SqlDbType.NVarChar, txtLyDo.Text,
                                                        "makk", SqlDbType.Int, cbbKhoa.SelectedValue,
                                                        "ct", SqlDbType.Int, ct_ok,
                                                        "output", SqlDbType.Int, 0)
            If Not ketqua Is Nothing AndAlso
                Not IsDBNull(ketqua(0)) AndAlso
                ketqua(0) > 0 Then

                ' The id is stored before the lines are written so that each settralaivothuocct
                ' call links its line to this slip.
                Me.matralaivothuocID = ketqua(0)
                'ghi vet
                LuuVetNguoiDung(DuLieuLV.Them, "Thêm trả lại vỏ thuốc matralaivothuocID =" & Me.matralaivothuocID, "Trả lại vỏ thuốc")
                ' Walks dtTraLaiCT, not the grid's DataSource. Rows with a blank tralai are
                ' skipped, and each written line gets matralaivothuocct 0.
                For Each ct As DataRow In dtTraLaiCT.Rows
                    Dim tralai = ct("tralai")
                    If ct("tralai").ToString <> "" Then
                        ''Lưu thông tin phiếu theo từng chi tiết trả lại vỏ thuốc
                        Dim kq As Object = duLieuLamViec_.StoredExecReturn("settralaivothuocct", msg,
                                                                 New String() {"output", "8"},
                                                                "matralaivothuocct", SqlDbType.Int, 0,
                                                                 "matralaivothuoc", SqlDbType.Int, Me.matralaivothuocID,
                                                                 "mathanhtoan", SqlDbType.Int, ct("mathanhtoan"),
                                                                 "mathanhtoanct", SqlDbType.BigInt, ct("mathanhtoanct"),
 "soluong", SqlDbType.Decimal, ct("tralai"),
 "sophieulinh", SqlDbType.NVarChar, ct("asophieulinh"),
 "ghichu", SqlDbType.NVarChar, ct("ghichu"),
 "makkxuat", SqlDbType.Int, ct("makkxuat"),
 "makk", SqlDbType.Int, ct("makk"),
 "mahh", SqlDbType.Int, ct("mahh"),
 "ct", SqlDbType.Int, ct_ok,
 "output", SqlDbType.Int, 0
                                                                 )
                        If Not kq Is Nothing AndAlso
                    Not IsDBNull(kq(0)) AndAlso
                    kq(0) > 0 Then

                        End If
                    End If
                Next
            End If
        Else

        End If
        ' These steps run after either branch, even when themtralaivothuoc returned no positive
        ' id. They reset the state to -1, reload the patient's slips and show the current row
        ' again.
        LuuHien()
        Me.TrangThaiThemSua = -1
        loadTraLaiVothuoc(makcb)
        loadLaiDuLieu()
        Me.Cursor = Cursors.Default
    End Sub

#End Region

#Region "Bắt sự kiện"
    Private Sub btnXoa_Click(sender As System.Object, e As System.EventArgs) Handles btnXoa.Click
        ' Deleting needs the permission check and the 90307 confirmation with the slip number.
        ' Cancel stops before the delete call.
        If CheckQuyen(10, Quyens.TraLaiVo, 5, "", True, "", "", True) = False Then Exit Sub
        If chkDuyet.Checked = True Then
            ThongBao.Hien(90551)
        End If
        If ThongBao.HienLap(90307, , "Mã phiếu:" & txtSoPhieu.Text) = MsgBoxResult.Cancel Then
            Exit Sub
        End If
        Dim delSuccess As Boolean
        ' A True result logs the delete and reloads the patient. A False result shows message
        ' 90302 with the returned msg appended.
        delSuccess = duLieuLamViec_.StoredExec("deletephieutralaivothuoc", msg,
                                   "matralaivothuoc", SqlDbType.Int, matralaivothuocID)

        If delSuccess Then
            LuuVetNguoiDung(DuLieuLV.Xoa, "Xóa Trả lại vỏ thuốc Mã phiếu =" & txtSoPhieu.Text & " makcb:" & makcbID, "Trả lại vỏ thuốc")
            ' After the id is cleared, the approval buttons, which require an id above 0, do
            ' nothing until another slip is chosen.
            matralaivothuocID = 0
            ThongBao.Hien(90559, txtSoPhieu.Text)
            msg = ""
            Uc_HanhChinh.NapBenhNhan(makcb, 0, 0)
        Else
            ThongBao.Hien(90302, "Phiếu đã có chi tiết tổng hợp " & txtSoPhieu.Text & vbCrLf + msg)
        End If
    End Sub
#End Region

#Region "Sự kiện datagridview"
    Private Sub dtgTraLai_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dtgTraLai.RowEnter
        ' The entered row's matralaivothuoc cell becomes the current slip, which is then loaded.
        matralaivothuocID = dtgTraLai.Rows(e.RowIndex).Cells(matralaivothuoc.Name).Value
        loadTraLai_TraLaiVoThuocCT()
    End Sub
    Private Sub loadTraLai_TraLaiVoThuocCT()
        Dim dtTralaivothuocstr As New DataTable
        ' When getDStralaivothuoc finds the slip, the header, department and that slip's lines are
        ' loaded. When it finds nothing, strAiLam takes the current user from AiLam() and the
        ' lines load with slip id 0.
        dtTralaivothuocstr = duLieuLamViec_.StoredToDatatable("getDStralaivothuoc", msg,
                                                  "matralaivothuoc", SqlDbType.Int, Me.matralaivothuocID)

        If Not dtTralaivothuocstr Is Nothing AndAlso dtTralaivothuocstr.Rows.Count > 0 Then
            With dtTralaivothuocstr.Rows(0)
                Me.txtSoPhieu.Text = .Item("sophieu")
                Me.txtNgayGio.Value = .Item("ngay")
                Me.txtNguoiTra.LrGiaTri = .Item("nguoitra")
                Me.txtNguoiNhan.LrGiaTri = .Item("nguoinhan").ToString
                Me.txtLyDo.Text = .Item("lydo").ToString
                Me.daDuyet = .Item("duyet").ToString
                Me.strAiLam = .Item("ailam")
                Me.chkDuyet.Checked = .Item("duyet")
                ' A DBNull makk selects -1.
                Me.cbbKhoa.SelectedValue = If(IsDBNull(.Item("makk")), -1, .Item("makk"))
                ' Reads SelectedValue back after assigning it, so the lines load for the
                ' department the combo actually accepted.
                loadChiTiet(Me.matralaivothuocID, makcb, cbbKhoa.SelectedValue)
                ' Approved slips cannot be edited or deleted from this form, so both buttons
                ' follow chkDuyet.
                If chkDuyet.Checked = True Then
                    btnSua.Enabled = False
                    btnXoa.Enabled = False
                Else
                    btnSua.Enabled = True
                    btnXoa.Enabled = True

                End If
            End With
        Else
            strAiLam = AiLam()
            loadChiTiet(0, makcb, cbbKhoa.SelectedValue)

        End If

    End Sub

    ''' <summary>
    ''' An empty handler stops the grid's default error dialog for cell values that fail to convert.
    ''' </summary>
    Private Sub dtgChiTietTra_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dtgChiTietTra.DataError
    End Sub
    Private Sub dtgChiTietTra_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dtgChiTietTra.CurrentCellDirtyStateChanged
        ' rowEdit marks that the user changed a cell, so RowValidating checks only touched rows.
        If dtgChiTietTra.IsCurrentCellDirty Then rowEdit = True
    End Sub
    Private Sub dtgChiTietTra_RowValidating(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dtgChiTietTra.RowValidating
        If rowEdit Then
            Dim r As DataRow
            ' The DataRow is taken through DefaultView so a sorted or filtered grid still maps to
            ' the right row. tralaiValue is the text as typed, which may not be committed yet.
            r = dtgChiTietTra.DataSource.DefaultView(dtgChiTietTra.CurrentRow.Index).Row
            Dim textCell As DataGridViewCell = dtgChiTietTra.Rows(e.RowIndex).Cells(tralai.Name)
            Dim tralaiValue = textCell.EditedFormattedValue

            If Me.TrangThaiThemSua = 0 Then 'them
                If tralaiValue <> "" Then
                    If Not IsDBNull(r("soluong")) Then
                        ' While adding, a quantity is accepted when tralai is positive and no more
                        ' than conlai plus datra, with a blank datra counted as 0. For example,
                        ' conlai 3 and datra 2 allow up to 5, so tralai 6 shows 90555 with 5.00.
                        ' When conlai is 0, message 90561 is shown instead. Setting e.Cancel keeps
                        ' focus in the row.
                        If r("tralai") > 0 AndAlso r("conlai") + If(r("datra").ToString = "", 0, r("datra")) >= r("tralai") Then
                        ElseIf r("conlai") = 0 Then
                            ThongBao.Hien(90561)
                            e.Cancel = True
                            Exit Sub
                        Else
                            ThongBao.Hien(90555, FormatNumber(r("conlai") + If(r("datra").ToString = "", 0, r("datra")), 2, 0))
                            e.Cancel = True

                            Exit Sub

                        End If
                    End If
                Else
                    ' Clearing the quantity detaches the row from the slip by setting
                    ' matralaivothuoc to DBNull.
                    r("matralaivothuoc") = DBNull.Value

                End If
            Else 'sua
                ' While editing, the original datra value picks the rule. DBNull means the line
                ' was not returned before, and only conlai limits tralai.
                Dim dr = dtgChiTietTra.DataSource.DefaultView(dtgChiTietTra.CurrentRow.Index).Row.Item(datra.Name, DataRowVersion.Original)
                If IsDBNull(dr) Then
                    If tralaiValue <> "" Then
                        If Not IsDBNull(r("soluong")) AndAlso Not IsDBNull(r("tralai")) AndAlso r("tralai").ToString <> "" Then
                            If r("tralai") > 0 AndAlso r("conlai") >= r("tralai") Then
                            ElseIf r("conlai") = 0 Then
                                ThongBao.Hien(90561)
                                e.Cancel = True
                                Exit Sub
                            Else
                                ThongBao.Hien(90555, r("conlai"))
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If
                    Else
                        ' A blank entry on a line not returned before clears tralai.
                        r("tralai") = DBNull.Value
                    End If
                Else
                    If tralaiValue <> "" Then
                        If Not IsDBNull(r("soluong")) AndAlso Not IsDBNull(r("tralai")) AndAlso r("tralai").ToString <> "" Then
                            ' For a line already returned, the old amount is swapped for the new
                            ' one: soluong must be at least tongtra minus datra plus tralai. With
                            ' soluong 10, tongtra 8 and datra 3, tralai 4 gives 9 and passes.
                            ' tralai 6 gives 11 and shows 90556.
                            If r("soluong") >= (If(IsDBNull(r("tongtra")), 0, r("tongtra")) - If(IsDBNull(r("datra").ToString), 0, r("datra")) + If(IsDBNull(r("tralai")), 0, r("tralai"))) Then

                            Else
                                ThongBao.Hien(90556)

                                e.Cancel = True
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If
            ' rowEdit is reset only when validation passes. A cancelled row keeps the flag and is
            ' checked again on the next attempt.
            rowEdit = False
        End If
    End Sub

#End Region

    ''' <summary>After a save: the slip shown again with its stored lines.</summary>
    Private Sub loadLaiDuLieu()
        ' With no current row, nothing is reloaded.
        If IsNothing(dtgTraLai.CurrentRow) Then Exit Sub
        matralaivothuocID = dtgTraLai.CurrentRow.Cells(matralaivothuoc.Name).Value
        loadTraLai_TraLaiVoThuocCT()
    End Sub

    ''' <summary>While a stored slip is edited, a changed line is saved at once (settralaivothuocct); a refused one goes back.</summary>
    Private Sub dtgChiTietTra_RowValidated(sender As Object, e As DataGridViewCellEventArgs) Handles dtgChiTietTra.RowValidated
        Dim drv As DataRowView = TryCast(dtgChiTietTra.Rows(e.RowIndex).DataBoundItem, DataRowView)
        ' Runs only in the editing state (1) and only for rows whose DataRow is Modified.
        If TrangThaiThemSua <> 1 OrElse drv Is Nothing OrElse drv.Row.RowState <> DataRowState.Modified Then Exit Sub
        Dim ct As DataRow = drv.Row
        ' A DBNull matralaict is sent as 0, and a blank tralai is sent as quantity 0. getNgayDKCT
        ' is called again for each line.
        Dim kq As Object = duLieuLamViec_.StoredExecReturn("settralaivothuocct", msg, New String() {"output", "8"},
                                                           "matralaivothuocct", SqlDbType.Int, If(IsDBNull(ct("matralaict")), 0, ct("matralaict")),
                                                           "matralaivothuoc", SqlDbType.Int, matralaivothuocID,
                                                           "mathanhtoan", SqlDbType.Int, ct("mathanhtoan"),
                                                           "mathanhtoanct", SqlDbType.BigInt, ct("mathanhtoanct"),
                                                           "soluong", SqlDbType.Decimal, If(ct("tralai").ToString = "", 0, ct("tralai")),
                                                           "sophieulinh", SqlDbType.NVarChar, ct("asophieulinh"),
                                                           "ghichu", SqlDbType.NVarChar, ct("ghichu"),
                                                           "makkxuat", SqlDbType.Int, ct("makkxuat"),
                                                           "makk", SqlDbType.Int, ct("makk"),
                                                           "mahh", SqlDbType.Int, ct("mahh"),
                                                           "ct", SqlDbType.Int, getNgayDKCT(makcbID),
                                                           "output", SqlDbType.Int, 0)
        ' A Nothing result undoes the row's edits with RejectChanges and shows message 71400 with
        ' msg.
        If IsNothing(kq) Then
            ct.RejectChanges()
            ThongBao.Hien(71400, msg)
            Exit Sub
        End If
        ' Storing the returned id and calling AcceptChanges makes the row Unchanged. Leaving the
        ' row again does not resend it, and the next edit of this row sends this id.
        ct("matralaict") = kq(0)
        ct.AcceptChanges()
    End Sub

    ''' <summary>The unapproved and approved container-return slips (tralaivothuoc.duyet) fill the approval lists.</summary>
    Private Sub loadDSDuyet()
        ' dangNapDuLieu stays True while the grids are rebound, so SelectionChanged events raised
        ' by the new DataSource are ignored.
        dangNapDuLieu = True
        dtChuaDuyet = duLieuLamViec_.LayBangThamSo("SELECT * FROM tralaivothuoc WHERE duyet = @duyet", msg, "duyet", SqlDbType.Bit, False)
        dtDaDuyet = duLieuLamViec_.LayBangThamSo("SELECT * FROM tralaivothuoc WHERE duyet = @duyet", msg, "duyet", SqlDbType.Bit, True)
        ' A failed query shows message 71400, but the grids are still bound to whatever came back.
        If IsNothing(dtChuaDuyet) OrElse IsNothing(dtDaDuyet) Then ThongBao.Hien(71400, msg)
        ' Turning off AutoGenerateColumns keeps only the designer columns, even though SELECT *
        ' returns every column.
        dtgChuaDuyet.AutoGenerateColumns = False
        dtgChuaDuyet.DataSource = dtChuaDuyet
        dtgDaDuyet.AutoGenerateColumns = False
        dtgDaDuyet.DataSource = dtDaDuyet
        dangNapDuLieu = False
    End Sub

    Private Sub frmTraVoThuoc_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        loadDSDuyet()
        ' Calling the tab handler directly sets the button visibility for the tab that opens
        ' first.
        tabTraLai_SelectedIndexChanged(tabTraLai, e)
    End Sub

    ''' <summary>The unapproved tab approves, the approved tab cancels approval.</summary>
    Private Sub tabTraLai_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabTraLai.SelectedIndexChanged
        ' Any tab other than TabPageChuaDuyet counts as the approved tab.
        isChuaDuyet = tabTraLai.SelectedTab Is TabPageChuaDuyet
        isDaDuyet = Not isChuaDuyet
        btnDuyetTraLai.Visible = isChuaDuyet
        btnHuyDuyet.Visible = isDaDuyet
    End Sub

    ''' <summary>Choosing a slip in an approval list loads its patient and shows the slip.</summary>
    Private Sub dtgChuaDuyet_SelectionChanged(sender As Object, e As EventArgs) Handles dtgChuaDuyet.SelectionChanged, dtgDaDuyet.SelectionChanged
        ' Both approval grids share this handler, and sender picks the grid.
        Dim dgv As DataGridView = If(sender Is dtgDaDuyet, dtgDaDuyet, dtgChuaDuyet)
        If dangNapDuLieu OrElse dgv.CurrentRow Is Nothing Then Exit Sub
        Dim drv As DataRowView = TryCast(dgv.CurrentRow.DataBoundItem, DataRowView)
        If drv Is Nothing OrElse IsDBNull(drv("matralaivothuoc")) Then Exit Sub
        ' The patient is loaded from the slip's makcb before the slip id is set and the slip is
        ' loaded.
        Uc_HanhChinh.NapBenhNhan(drv("makcb").ToString, 0, 0)
        matralaivothuocID = drv("matralaivothuoc")
        loadTraLai_TraLaiVoThuocCT()
    End Sub

    Private Sub btnDuyetTraLai_Click(sender As Object, e As EventArgs) Handles btnDuyetTraLai.Click
        ' Approving needs a slip with an id above 0 and the approval permission. An already
        ' approved slip shows 90757 instead.
        If matralaivothuocID <= 0 OrElse Not CheckQuyen(LoaiQuyen.LR_PhanHe_BaoCao, Quyens.DuocDuyetTongHopTraLaiVoThuoc, ChucNang.ThemMoi, "", True) Then Exit Sub
        If chkDuyet.Checked Then ThongBao.Hien(90757, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) : Exit Sub
        DuyetPhieu(True)
    End Sub

    Private Sub btnHuyDuyet_Click(sender As Object, e As EventArgs) Handles btnHuyDuyet.Click
        If matralaivothuocID <= 0 OrElse Not CheckQuyen(LoaiQuyen.LR_PhanHe_BaoCao, Quyens.HuyDuyetTongHopTraLaiVoThuoc, ChucNang.ThemMoi, "", True) Then Exit Sub
        ' Cancelling approval needs a slip that is approved. Otherwise message 90756 is shown.
        If Not chkDuyet.Checked Then ThongBao.Hien(90756, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) : Exit Sub
        DuyetPhieu(False)
    End Sub

    ''' <summary>Once confirmed (90318), the slip shown is approved or its approval cancelled (tralaivothuoc.duyet, ngayduyet, aiduyet) and the lists reload.</summary>
    Private Sub DuyetPhieu(ByVal duyet As Boolean)
        ' Cancel on the 90318 confirmation leaves the slip untouched.
        If ThongBao.HienLap(90318, iSoLanHoiThaoTac_, "") = MsgBoxResult.Cancel Then Exit Sub
        ' The slip row is read fresh, changed and written back with CNDatatable.
        Dim tb As DataTable = duLieuLamViec_.LayBangThamSo("SELECT * FROM tralaivothuoc WHERE matralaivothuoc = @ma", msg, "ma", SqlDbType.Int, matralaivothuocID)
        If IsNothing(tb) OrElse tb.Rows.Count = 0 Then ThongBao.Hien(71400, msg) : Exit Sub
        With tb.Rows(0)
            .Item("duyet") = duyet
            ' ngayduyet and aiduyet are set only if the table has them. Approving fills them, and
            ' cancelling sets them to DBNull.
            If tb.Columns.Contains("ngayduyet") Then .Item("ngayduyet") = If(duyet, CObj(ModLinhHel.Now(Nothing)), DBNull.Value)
            If tb.Columns.Contains("aiduyet") Then .Item("aiduyet") = If(duyet, CObj(iNguoiDungID_), DBNull.Value)
        End With
        If Not duLieuLamViec_.CNDatatable(tb, "tralaivothuoc", msg) Then ThongBao.Hien(71400, msg) : Exit Sub
        LuuVetNguoiDung(DuLieuLV.CapNhat, If(duyet, "Duyệt", "Hủy duyệt") & " trả lại vỏ thuốc Mã phiếu =" & txtSoPhieu.Text & " makcb:" & makcbID, "Trả lại vỏ thuốc")
        ' The lists reload before the slip, so chkDuyet and the edit and delete buttons reflect
        ' the new approval state.
        loadDSDuyet()
        loadTraLai_TraLaiVoThuocCT()
    End Sub

    Private Sub lblTitleAiKham_Click(sender As Object, e As EventArgs) Handles lblTitleAiKham.Click
        ' strAiLam comes from the stored slip's ailam, or from AiLam() when no slip was found.
        LrHelperCore.ModHieuHel.ShowAiLam(strAiLam)
    End Sub
End Class

' Event handlers for a return-slip form that delete, approve or unapprove, save and print the slip
' held in oDrDortalorPhieu_, and show who created it. Delete, print and approve share a gate: a
' function-level CheckQuyen, then a second check chosen by the maloaikk that dtDmkk_ gives for the
' slip's makk. Each changing action fills sNoidungLuuVet_ before the database call. It passes that
' text to LuuVetNguoiDung only after the call succeeds. Delete and approve work on the shared row
' and the dtDSPhieu_ and dtPhieuChiTiet_ tables, then refresh the list, detail panel and buttons.
Option Explicit On

Imports LrSystemCore
Imports LrHelperCore

Partial Public Class frmTraVoPhieuDuTru
    Inherits System.Windows.Forms.Form

    Private Sub btnXoa_Click(sender As System.Object, e As System.EventArgs) Handles btnXoa.Click
        ' While bIgnoreFlag_ is True the handler does nothing, so a click during one of the
        ' flagged list updates below is ignored.
        If bIgnoreFlag_ = True Then
            Exit Sub
        End If
        Dim bIgnoreFlag As Boolean = False
        If IsNothing(oDrDortalorPhieu_) Then
            ThongBao.Hien(70804)
            Exit Sub
        End If
        If CheckQuyen(LoaiQuyen.ChucNang, Quyens.DuocTraVo, ChucNang.Xoa) = False Then

            Exit Sub
        End If
        ' The filter string is built by concatenation, so makk must be a plain number. Only the
        ' first matching row's maloaikk is used: 1, 3 or 4 adds a KieuKho check, 2 or 5 adds a Kho
        ' check, and any other value adds no second check. For example, maloaikk 3 checks Xoa
        ' rights on KieuKho for the slip's makk.
        Dim i As DataRow() = dtDmkk_.Select("makk = " & oDrDortalorPhieu_.Item("makk"))
        If i.Length <= 0 Then
            Exit Sub
        End If

        Dim sOut
        Dim maloaikk As Object = i(0).Item("maloaikk")
        Dim bKiemTraQuyen As Boolean
        bKiemTraQuyen = (maloaikk = 1 OrElse maloaikk = 3 OrElse maloaikk = 4)
        If bKiemTraQuyen = True Then
            If CheckQuyen(LoaiQuyen.KieuKho, oDrDortalorPhieu_.Item("makk"), ChucNang.Xoa) = False Then
                Exit Sub
            End If
        Else
            bKiemTraQuyen = (maloaikk = 2 OrElse maloaikk = 5)
            If bKiemTraQuyen = True Then
                If CheckQuyen(LoaiQuyen.Kho, oDrDortalorPhieu_.Item("makk"), ChucNang.Xoa) = False Then
                    Exit Sub
                End If
            End If
        End If

        ' An approved slip cannot be deleted until it is unapproved; the message names its
        ' sophieu.
        If CBool(oDrDortalorPhieu_.Item("daduyet")) = True Then
            ThongBao.Hien(70809, oDrDortalorPhieu_.Item("sophieu"))
            Exit Sub
        End If

        ' When bDuocAiLamNguoiDoSua is on, a non-admin may delete only slips whose manv is their
        ' own user ID. Otherwise the creator is named from dtDmnhanvien_, or a generic message is
        ' shown when that employee is not listed.
        If IsAdmin() = False AndAlso bDuocAiLamNguoiDoSua = True Then
            If Not iNguoiDungID_ = oDrDortalorPhieu_.Item("manv") Then
                i = dtDmnhanvien_.Select("manv = " & oDrDortalorPhieu_.Item("manv"))
                If i.Length > 0 Then
                    ThongBao.Hien(70510, i(0).Item("manv") & " - " & i(0).Item("tennv"))
                Else
                    ThongBao.Hien(70512)
                End If
                Exit Sub
            End If
        End If
        ' Choosing Cancel in the confirmation stops the deletion before anything is written.
        If ThongBao.Hien(70800, oDrDortalorPhieu_.Item("sophieu")) = MsgBoxResult.Cancel Then
            Exit Sub
        End If
        'Xóa phiếu trả vỏ
        sNoidungLuuVet_ = _
       <pre>
Xóa phiếu trả vỏ:
matravo: {<%= oDrDortalorPhieu_.Item("matravo") %>}
sophieu: {<%= oDrDortalorPhieu_.Item("sophieu") %>}
</pre>.Value
        ' The object array lists name, SQL type and value triples: matravo as BigInt, then sOut as
        ' NVarChar and oOut as Int. The string array pairs sOut and oOut with 4000 and 8.
        sOut = duLieuLamViec_.StoredExecReturn("[spxoaduoctravo_2020]", sErrMsg_, New String() {"sOut", "4000", "oOut", "8"}, _
                                          New Object() {"matravo", SqlDbType.BigInt, oDrDortalorPhieu_.Item("matravo"), "sOut", SqlDbType.NVarChar, "", "oOut", SqlDbType.Int, 0})
        ' A Nothing result means the call itself failed, and sErrMsg_ carries the reason. A
        ' non-empty first element means the procedure refused and returned its own text. The local
        ' row is removed only when that text is empty.
        If IsNothing(sOut) Then
            ThongBao.Hien(71400, sErrMsg_)
            Exit Sub
        End If
        If sOut(0).ToString <> "" Then
            ThongBao.Hien(71400, sOut(0))
            Exit Sub
        End If

        ' The removal sits between two identical calls that pass the local flag and bIgnoreFlag_,
        ' the field checked on entry. Keep both calls paired around any change to dtDSPhieu_.
        lanreNixChkFlag(bIgnoreFlag, bIgnoreFlag_)
        dtDSPhieu_.Rows.Remove(oDrDortalorPhieu_)
        lanreNixChkFlag(bIgnoreFlag, bIgnoreFlag_)

        ' The audit entry is written only after the delete succeeded, using the text prepared
        ' before the call.
        LuuVetNguoiDung(DuLieuLV.DaSua, sNoidungLuuVet_, "DUOCTRAVO")
        ' With no slips left, the panel is cleared and the current row and detail rows are
        ' dropped. Otherwise RowEnter is raised again for the grid's current cell, so the panel
        ' loads whichever slip now holds that position.
        If dtDSPhieu_.Rows.Count = 0 Then
            Dim bFlag As Boolean = False
            lanreNixChkFlag(bFlag, bIgnoreFlag_)
            lanreNixClearTextControl(panDortalorPhieu)

            oDrDortalorPhieu_ = Nothing

            If IsNothing(dtPhieuChiTiet_) = False Then
                dtPhieuChiTiet_.Rows.Clear()
            End If


            oDrDortalorPhieu_ = Nothing
            lanreNixChkFlag(bFlag, bIgnoreFlag_)
        Else
            If IsNothing(dgvDSPhieu.CurrentCell) = False Then
                dgvDSPhieu_RowEnter(dgvDSPhieu, New DataGridViewCellEventArgs(dgvDSPhieu.CurrentCell.ColumnIndex, dgvDSPhieu.CurrentCell.RowIndex))
            End If
        End If

    End Sub

    Private Sub btnThoat_Click(sender As System.Object, e As System.EventArgs) Handles btnThoat.Click
        Dim sErr As String = ""

        ' The error text and return value of HuyThaotac are ignored here.
        Call HuyThaotac(sErr)

    End Sub

    Private Sub btnLuu_Click(sender As System.Object, e As System.EventArgs) Handles btnLuu.Click
        ' Moving focus to the button first makes the previously focused control run its validation
        ' and push its value before LuuDortalorPhieu reads the form.
        If Me.ActiveControl Is btnLuu = False Then
            Me.ActiveControl = btnLuu
        End If
        If LuuDortalorPhieu(sErrMsg_) = False Then
            Exit Sub
        End If
        sErrMsg_ = ""
        ' sErrMsg_ is cleared first, so any text present afterwards came from HuyThaotac. In that
        ' case focus goes to txtkhonhan and the form stays editable.
        If HuyThaotac(sErrMsg_) = True Then
            If sErrMsg_.Length > 0 Then
                txtkhonhan.Focus()
                Exit Sub
            End If
        End If

        ' After a clean save the slip panel and button panel turn read-only and the slip list
        ' becomes selectable again.
        lanreNixReadOnlyControl(True, panDortalorPhieu, txtSoPhieu)
        lanreNixReadOnlyControl(True, panbtn)
        btnLuu.Enabled = False
        panDSPhieu.Enabled = True
    End Sub

    Private Sub btnInPhieu_PrintParamNeeded(sender As Object, e As LrHelperCore.PrintParamNeededEventArgs) Handles btnInPhieu.PrintParamNeeded
        ' Printing is cancelled when no slip is selected, when it has no detail rows, or when any
        ' of the same rights checks used for delete fails, here for ChucNang.In.
        If IsNothing(oDrDortalorPhieu_) = True OrElse dtPhieuChiTiet_.Rows.Count = 0 Then
            e.CancelAll = True
            Exit Sub
        End If

        If CheckQuyen(LoaiQuyen.ChucNang, Quyens.DuocTraVo, ChucNang.In) = False Then
            e.CancelAll = True
            Exit Sub
        End If
        Dim i As DataRow() = dtDmkk_.Select("makk = " & oDrDortalorPhieu_.Item("makk"))
        If i.Length <= 0 Then
            e.CancelAll = True
            Exit Sub
        End If
        Dim maloaikk As Object = i(0).Item("maloaikk")
        Dim bKiemTraQuyen As Boolean
        bKiemTraQuyen = (maloaikk = 1 OrElse maloaikk = 3 OrElse maloaikk = 4)
        If bKiemTraQuyen = True Then
            If CheckQuyen(LoaiQuyen.KieuKho, oDrDortalorPhieu_.Item("makk"), ChucNang.In) = False Then
                e.CancelAll = True
                Exit Sub
            End If
        Else
            bKiemTraQuyen = (maloaikk = 2 OrElse maloaikk = 5)
            If bKiemTraQuyen = True Then
                If CheckQuyen(LoaiQuyen.Kho, oDrDortalorPhieu_.Item("makk"), ChucNang.In) = False Then
                    e.CancelAll = True
                    Exit Sub
                End If
            End If
        End If

        ' The report receives the slip's matravo and a fixed makcb of "-".
        e.Params.TrySetValue("matravo", oDrDortalorPhieu_.Item("matravo"), True)
        e.Params.Add("makcb", "-")


    End Sub


    Private Sub picInfo_Click(sender As System.Object, e As System.EventArgs) Handles picInfo.Click
        ' Nothing is shown when no slip is selected or its ailam is DBNull; otherwise LayAiLam
        ' formats it for the message.
        If IsNothing(oDrDortalorPhieu_) = True OrElse ModPrirenorSys.IsDBNull(oDrDortalorPhieu_.Item("ailam")) = True Then
            Exit Sub
        End If
        Call ThongBao.Hien(71613, LayAiLam(oDrDortalorPhieu_.Item("ailam")))
    End Sub

    Private Sub picChitietInfo_Click(sender As System.Object, e As System.EventArgs) Handles picChitietInfo.Click
        ' Works only outside edit mode and ignores the grid's new-row placeholder, which has no
        ' DataRowView behind it.
        If bEdit_ = False AndAlso IsNothing(dgvChiTietTheoDuTru.CurrentRow) = False Then
            If dgvChiTietTheoDuTru.CurrentRow.IsNewRow = True Then
                Exit Sub
            End If
            Dim dr_ As DataRow
            dr_ = CType(dgvChiTietTheoDuTru.CurrentRow.DataBoundItem, DataRowView).Row
            If ModPrirenorSys.IsDBNull(dr_.Item("ailam")) = True Then
                Exit Sub
            End If
            Call ThongBao.Hien(71613, LayAiLam(dr_.Item("ailam")))

        End If

    End Sub

    Private Sub btnDuyet_Click(sender As System.Object, e As System.EventArgs) Handles btnDuyet.Click
        ' Approval toggles only from view mode, so unsaved edits cannot be approved.
        If bEdit_ = True OrElse IsNothing(oDrDortalorPhieu_) = True Then
            Exit Sub
        End If
        If IsNothing(oDrDortalorPhieu_) OrElse IsNothing(dtPhieuChiTiet_) Then
            Exit Sub
        End If
        'KIỂM TRA QUYỀN
        If CheckQuyen(LoaiQuyen.ChucNang, Quyens.DuyetDuocTraVo, ChucNang.Sua) = False Then
            Exit Sub
        End If
        Dim i As DataRow() = dtDmkk_.Select("makk = " & oDrDortalorPhieu_.Item("makk"))
        If i.Length <= 0 Then
            Exit Sub
        End If
        Dim maloaikk As Object = i(0).Item("maloaikk")
        Dim bKiemTraQuyen As Boolean
        bKiemTraQuyen = (maloaikk = 1 OrElse maloaikk = 3 OrElse maloaikk = 4)
        If bKiemTraQuyen = True Then
            If CheckQuyen(LoaiQuyen.KieuKho, oDrDortalorPhieu_.Item("makk"), ChucNang.Sua) = False Then
                Exit Sub
            End If
        Else
            bKiemTraQuyen = (maloaikk = 2 OrElse maloaikk = 5)
            If bKiemTraQuyen = True Then
                If CheckQuyen(LoaiQuyen.Kho, oDrDortalorPhieu_.Item("makk"), ChucNang.Sua) = False Then
                    Exit Sub
                End If
            End If
        End If

        ' Only approving needs detail rows; an approved slip with no details can still be
        ' unapproved.
        If Not oDrDortalorPhieu_.Item("daduyet") AndAlso dtPhieuChiTiet_.Rows.Count = 0 Then
            ThongBao.Hien(71104)
            Exit Sub
        End If
        ' When bDuocAiLamNguoiDoSua is set and an approver, manvduyet, is recorded, a non-admin
        ' can change the approval only if they are that approver.
        If IsAdmin() = False AndAlso bDuocAiLamNguoiDoSua = True Then
            If ModPrirenorSys.IsDBNull(oDrDortalorPhieu_.Item("manvduyet")) = False AndAlso Not iNguoiDungID_ = oDrDortalorPhieu_.Item("manvduyet") Then
                i = dtDmnhanvien_.Select("manv = " & oDrDortalorPhieu_.Item("manvduyet"))
                If i.Length > 0 Then
                    ThongBao.Hien(70510, i(0).Item("manv") & " - " & i(0).Item("tennv"))
                Else
                    ThongBao.Hien(70512)
                End If
                Exit Sub
            End If
        End If
        'KIỂM TRA KHÓA SỔ
        If modTanchkKhoaSoDuoc(ucdatengayduyet.Value, txtkhoatra.Tag) = False Then
            ucdatengayduyet.Focus()
            Exit Sub
        End If


        If modTanchkKhoaSoDuoc(ucdatengayduyet.Value, txtkhonhan.Tag) = False Then
            ucdatengayduyet.Focus()
            Exit Sub
        End If


        ' These three values are kept so that a failed database update can restore them.
        Dim oNguoiNhanCu As Object = oDrDortalorPhieu_.Item("nguoinhan")
        Dim oNgayDuyetCu As Object = oDrDortalorPhieu_.Item("ngayduyet")
        Dim oManvDuyetCu As Object = oDrDortalorPhieu_.Item("manvduyet")
        If Not oDrDortalorPhieu_.Item("daduyet") Then
            If ThongBao.Hien(71102, oDrDortalorPhieu_.Item("sophieu")) = MsgBoxResult.Cancel Then
                Exit Sub
            End If

            'KIỂM TRA CÓ NHẬP NGÀY DUYỆT ?
            If ucdatengayduyet.Value < DuocdateMinValue_ Or ucdatengayduyet.Value > DuocdateMaxValue_ Then
                ThongBao.Hien(71607)
                ucdatengayduyet.Focus()
                Exit Sub
            End If

            If IsDate(ucdatengayduyet.Value) = False Then
                ThongBao.Hien(71403)
                Exit Sub
            End If

            'KIỂM TRA NGÀY DUYỆT CÓ LỚN HƠN NGÀY LẬP PHIẾU ?
            If CDate(oDrDortalorPhieu_.Item("ngay")) > ucdatengayduyet.Value Then
                ThongBao.Hien(71109, CDate(oDrDortalorPhieu_.Item("ngay")).ToString("dd/MM/yyyy HH:mm"), "Ngày lập")
                ucdatengayduyet.Focus()
                Exit Sub
            End If

            'CẬP NHẬT DỮ LIỆU
            oDrDortalorPhieu_.Item("daduyet") = True
            oDrDortalorPhieu_.Item("nguoinhan") = Me.txtnguoinhan.Text
            oDrDortalorPhieu_.Item("ngayduyet") = Me.ucdatengayduyet.Value
            oDrDortalorPhieu_.Item("manvduyet") = iNguoiDungID_

            '_________________LUU VET___________________
            sNoidungLuuVet_ = _
               <pre>
Duyệt phiếu trả vỏ:
matravo: {<%= oDrDortalorPhieu_.Item("matravo") %>}
sophieu: {<%= oDrDortalorPhieu_.Item("sophieu") %>}
</pre>.Value
            '_________________________________________


        Else

            If ThongBao.Hien(71103, oDrDortalorPhieu_.Item("sophieu")) = MsgBoxResult.Cancel Then
                Exit Sub
            End If
            ' Unapproving clears the receiver, approval date and approver. DBNull is used for the
            ' date and ID, and an empty string for the name.
            oDrDortalorPhieu_.Item("daduyet") = False
            oDrDortalorPhieu_.Item("nguoinhan") = ""
            oDrDortalorPhieu_.Item("ngayduyet") = DBNull.Value
            oDrDortalorPhieu_.Item("manvduyet") = DBNull.Value

            '_________________LUU VET___________________
            sNoidungLuuVet_ = _
               <pre>
Hủy duyệt phiếu trả vỏ:
matravo: {<%= oDrDortalorPhieu_.Item("matravo") %>}
sophieu: {<%= oDrDortalorPhieu_.Item("sophieu") %>}
</pre>.Value
            '_________________________________________
        End If
        Dim bRet As Boolean

        ' CNDatarow writes the modified row to the duoctravo table, and sErrMsg_ receives any
        ' failure text.
        bRet = duLieuLamViec_.CNDatarow(oDrDortalorPhieu_, "duoctravo", sErrMsg_)

        If IsNothing(bRet) = True OrElse bRet = False Then
            ThongBao.Hien(71400, sErrMsg_)
            ' This turns daduyet and the approval fields back to their values from before this click.
            oDrDortalorPhieu_.Item("daduyet") = Not oDrDortalorPhieu_.Item("daduyet")
            oDrDortalorPhieu_.Item("nguoinhan") = oNguoiNhanCu
            oDrDortalorPhieu_.Item("ngayduyet") = oNgayDuyetCu
            oDrDortalorPhieu_.Item("manvduyet") = oManvDuyetCu
        Else
            ' On success, message 71100 reports an approval and 71106 an unapproval. AcceptChanges
            ' then marks the row unchanged, so later updates see it as saved.
            LuuVetNguoiDung(DuLieuLV.DaSua, sNoidungLuuVet_, "DUOCTRAVO")
            Call ThongBao.Hien(If(CBool(oDrDortalorPhieu_.Item("daduyet")), 71100, 71106), oDrDortalorPhieu_.Item("sophieu"))
            oDrDortalorPhieu_.AcceptChanges()
            With btnDuyet
                ' Button text and icon follow the new state: Hủy duyệt for approved slips, Duyệt
                ' phiếu for the rest.
                .Text = If(CBool(oDrDortalorPhieu_.Item("daduyet")), "Hủy duyệt (F2)", "Duyệt phiếu (F2)")
                .Image = If(CBool(oDrDortalorPhieu_.Item("daduyet")), My.Resources.Huyduyet, My.Resources.Duyet)
            End With
        End If
    End Sub

    Private Sub dgvChiTietPhieu_CellValidating(sender As Object, e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvChiTietTheoDuTru.CellValidating
        If IsNothing(dgvChiTietTheoDuTru.CurrentCell) = False Then
            If IsNothing(dgvChiTietTheoDuTru.Columns("dgvcsoluong")) = True Then
                Exit Sub
            End If
            Dim iCol_ As Integer = dgvChiTietTheoDuTru.CurrentCell.ColumnIndex
            ' Only the dgvcsoluong column is checked, using the typed text before it is committed.
            ' Non-numeric text passes this handler. For example, with dgvcsoluongnhan at 10,
            ' typing 12 shows the message, and e.Cancel keeps the cursor in the cell.
            If iCol_ = dgvChiTietTheoDuTru.Columns("dgvcsoluong").Index Then
                If IsNumeric(dgvChiTietTheoDuTru.CurrentRow.Cells("dgvcsoluong").EditedFormattedValue) = True Then
                    If CDec(dgvChiTietTheoDuTru.CurrentRow.Cells("dgvcsoluong").EditedFormattedValue) > CDec(dgvChiTietTheoDuTru.CurrentRow.Cells("dgvcsoluongnhan").Value) Then
                        ThongBao.Hien(71400, dgvChiTietTheoDuTru.Columns("dgvcsoluong").HeaderText & " không được lớn hơn " & dgvChiTietTheoDuTru.Columns("dgvcsoluongnhan").HeaderText)
                        e.Cancel = True
                    End If
                End If
            End If
        End If
    End Sub


    Private Sub txtkhoatra_ReadOnlyChanged(sender As Object, e As System.EventArgs) Handles txtkhoatra.ReadOnlyChanged
        ' Skipped while bLoading_ is set, so the filter is not rebuilt during form setup.
        If bLoading_ = True Then
            Exit Sub
        End If
        ' Admins and a read-only box get no filter. Anyone else can pick only the makk values
        ' listed in dtDmkkkho_. For example, rows 2 and 7 give "makk IN (2,7)".
        If IsAdmin() = True Or txtkhoatra.ReadOnly = True Then
            txtkhoatra.LrDieuKienLoc = ""
        Else
            Dim makks As Object() = (From dr In dtDmkkkho_.Rows Select CType(dr, DataRow)).Select(Function(dr) dr.Item("makk")).ToArray()
            Dim dieukienloc As String = ""
            If makks.Length > 0 Then
                dieukienloc = Join(makks, ",")
            Else
                ' With no rows, "-1" is used so the expression stays valid instead of becoming
                ' "makk IN ()".
                dieukienloc = "-1"
            End If
            txtkhoatra.LrDieuKienLoc = "makk IN (" & dieukienloc & ")"
        End If
    End Sub

End Class

' Handles Edit, Save and Delete for the selected stock-issue slip in oDrDortalorPhieu_. Edit and
' Delete run the same ordered chain of guards, and any failed guard leaves the form unchanged. The
' guards are selection, slip form, rights, warehouse type, received state, period lock, creator
' ownership, digital-signature state and slip lock. Edit then puts the form into edit mode, sets
' bEdit_ and reloads the detail grid. Save writes through LuuDortalorPhieu and restores read-only
' mode. Delete asks for confirmation, calls a stored procedure, drops the row from dtDSPhieu_ and
' logs the action.
Imports LrSystemCore
Imports LrHelperCore
Partial Public Class frmXuatKho
    Inherits System.Windows.Forms.Form

#Region "Sự kiện"
    Private Sub btnSua_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSua.Click
        ' bIgnoreFlag_ or bDangTimTheoPhieu_ being set makes the click do nothing, so programmatic
        ' loads and slip searches cannot start an edit.
        If bIgnoreFlag_ OrElse bDangTimTheoPhieu_ Then
            Exit Sub
        End If

        ' With no slip selected, a message is shown and nothing else runs.
        If IsNothing(oDrDortalorPhieu_) Then
            Call ThongBao.Hien(70501, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            Exit Sub
        End If

        ' Only slips whose madangphieu is 0 pass this check; any other value shows a message and
        ' stops.
        If (Not oDrDortalorPhieu_("madangphieu") = 0) Then
            Call ThongBao.Hien(71604, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            Exit Sub
        End If

        ' bTachQuyenXuat chooses between the issue-specific right and the general import/export
        ' right; the same split is used in btnXoa_Click with ChucNang.Xoa.
        If bTachQuyenXuat Then
            If Not CheckQuyen(LoaiQuyen.NhapXuat, Quyens.DuocNhapXuatPhieuXuat, ChucNang.Sua, "", True, "", "", True) Then
                Exit Sub
            End If
        Else
            If Not CheckQuyen(LoaiQuyen.NhapXuat, Quyens.DuocNhapXuat, ChucNang.Sua, "", True, "", "", True) Then
                Exit Sub
            End If
        End If

        'Kiểm tra loại kho
        Dim rowKho As DataRow() = dtDmkk_.Select("makk = " & txtKhoNhap.Tag)
        If (rowKho.Length > 0) Then
            ' Types 1, 3 and 4 need the group warehouse right, and types 2 and 5 need the other
            ' warehouse right. Any other maloaikk passes with no warehouse check.
            If (rowKho(0)("maloaikk") = 1 OrElse rowKho(0)("maloaikk") = 3) OrElse rowKho(0)("maloaikk") = 4 Then
                If Not CheckQuyen(LoaiQuyen.Kho_Nhom, txtKhoNhap.Tag, ChucNang.Xem, "", True, "", "", True) Then Exit Sub
            ElseIf rowKho(0)("maloaikk") = 2 OrElse rowKho(0)("maloaikk") = 5 Then
                If Not CheckQuyen(LoaiQuyen.Kho_Du_Tru_Lanh_Dao, txtKhoNhap.Tag, ChucNang.Xem, "", True, "", "", True) Then Exit Sub
            End If
        Else
            Exit Sub
        End If

        ' Kiểm tra phiếu đã nhập hay chưa
        If CBool(oDrDortalorPhieu_("danhap")) Then
            If Not CheckQuyen(LoaiQuyen.NhapXuat, Quyens.DuocNhapXuatSuaDuyet, ChucNang.Xem, "", False, "", "", True) Then
                Call ThongBao.Hien(70508, oDrDortalorPhieu_("sophieu"))
                Exit Sub
            End If
        End If

        ' Kiểm tra khóa sổ
        Dim dNgay As Date = oDrDortalorPhieu_("ngay")
        Dim sMakk As String = oDrDortalorPhieu_("makk")
        Dim oNgayKhoaso As Object = Nothing
        Dim iMakhoaso As Integer = 0

        ' modTanchkKhoaSoDuoc checks the slip date and warehouse against the period lock; a False
        ' result ends the edit.
        If Not modTanchkKhoaSoDuoc(dNgay, sMakk, Nothing, oNgayKhoaso, iMakhoaso) Then Exit Sub

        'Admin sửa được hết cmr
        If (Not IsAdmin()) Then
            ' Kiểm tra xem được sửa phiếu của nguoiwf khác tạo không
            If bDuocAiLamNguoiDoSua Then
                If (Not iNguoiDungID_ = oDrDortalorPhieu_("manv")) Then
                    Dim row1 As DataRow() = dtDmnhanvien_.Select("manv = " & oDrDortalorPhieu_("manv"))
                    If row1.Length > 0 Then
                        Call ThongBao.Hien(70510, row1(0).Item("manv") & " - " & row1(0).Item("tennv"))
                    Else
                        Call ThongBao.Hien(70512, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                    End If

                    Exit Sub
                End If
            End If
        End If

        ' With digital signing on, the procedure is called with bduyet False and bsuaxoa True. A
        ' Nothing result is a call failure. A non-empty first output means the slip is blocked,
        ' and the second output is used as the message code.
        If (Not iSuDungKySo_ = 0) Then
            Dim dHSlieu As Object = DuLieuLamViec_.StoredExecReturn("[spchkkysoduocnhapxuat]", sErrMsg_,
                                                                    New String() {"sOut", "4000", "oOut", "8"},
                                                                    New Object() {"manx", SqlDbType.Int, oDrDortalorPhieu_("manx"), "bduyet", SqlDbType.Bit, False, "bsuaxoa", SqlDbType.Bit, True, "sOut", SqlDbType.NVarChar, "", "oOut", SqlDbType.Int, 0})
            If (IsNothing(dHSlieu)) Then
                Call ThongBao.Hien(71400, sErrMsg_)
                Exit Sub
            End If

            If (Not String.IsNullOrEmpty(dHSlieu(0).ToString())) Then
                Call ThongBao.Hien(dHSlieu(1), oDrDortalorPhieu_("sophieu"))
                Exit Sub
            End If
        End If

        ' CheckKhoaPhieu must pass before KhoaPhieu(True, ...) takes the slip for editing; if
        ' either returns False, the form stays read-only.
        Dim blDuocThem As Boolean = CheckKhoaPhieu(CInt(oDrDortalorPhieu_("manx")))
        If Not blDuocThem Then Exit Sub
        If Not KhoaPhieu(True, oDrDortalorPhieu_, "") Then Exit Sub

        ' Bật tắt Readonly của các txtr trong contain
        If dtPhieuChiTiet_.Rows.Count > 0 Then
            Call lanreNixReadOnlyControl(False, panDortalorPhieu, txtSoPhieu, txtloaiphieu, txtKhoNhap,
                                   ucdateNgayPhieu)
        Else
            Call lanreNixReadOnlyControl(False, panDortalorPhieu, txtSoPhieu, txtloaiphieu)
        End If

        Dim arr() As String

        ' These are the warehouses whose makktl is 20. In pharmacy mode only those may be picked,
        ' otherwise they are excluded. The unused flag applies to every choice, and the slip's own
        ' warehouse stays selectable while in use. For example, with arr {7,9} and makk 3 the filter is
        ' "khongsudung = 0 AND (makk = 3 OR (maloaikk IN (1,2,3,4,5) AND makk IN (7,9)))". An empty
        ' arr drops the makk IN part.
        Dim lstrstr As Object = dtDmkksd_.Rows.Cast(Of Object)().Select(Function(row) CType(row, DataRow)).Where(Function(row) row.Item("makktl") = 20).Select(Function(row) Convert.ToString(row("makk"))).ToArray()
        ' ToArray already yields a String array, so the CType only restores the type lost by
        ' declaring lstrstr As Object.
        arr = CType(lstrstr, String())
        If Not IsNothing(dtDmkksd_) Then
            If bNhaThuoc_ Then
                txtKhoNhap.LrDieuKienLoc = "khongsudung = 0 AND (makk = " & oDrDortalorPhieu_("makk") &
                                           " OR (maloaikk IN (1,2,3,4,5)" & If(arr.Length > 0,
                                            " AND makk IN (" & Join(arr, ",") & "))", ")") & ")"
            Else
                txtKhoNhap.LrDieuKienLoc = "khongsudung = 0 AND (makk = " & oDrDortalorPhieu_("makk") &
                                           " OR (maloaikk IN (1,2,3,4,5)" & If(arr.Length > 0,
                                                                               " AND NOT makk IN (" &
                                                                               Join(arr, ",") & "))", ")") & ")"
            End If
        End If

        ' The deliverer list is narrowed to the delivering unit only when signing is off or the
        ' slip type has no kyso flag. A numeric Tag of 12 gives "makk = 12"; a missing or
        ' non-numeric Tag clears the filter.
        If iSuDungKySo_ = 0 OrElse Not txtloaiphieu.LrBanGhi("kyso") Then
            txtnguoigiao.LrDieuKienLoc = If(Not IsNothing(txtDonViGiao.Tag) AndAlso
                                                    IsNumeric(txtDonViGiao.Tag),
                                                    "makk = " & txtDonViGiao.Tag, "")
        End If

        ' The same rule narrows the receiver list by txtBoPhanNhan.Tag.
        If iSuDungKySo_ = 0 OrElse Not txtloaiphieu.LrBanGhi("kyso") Then
            txtnguoinhan.LrDieuKienLoc = If(Not IsNothing(txtBoPhanNhan.Tag) AndAlso
                                                    IsNumeric(txtBoPhanNhan.Tag),
                                                    "makk = " & txtBoPhanNhan.Tag, "")
        End If

        ' Import from file is only turned on for slips not yet received.
        If Not oDrDortalorPhieu_("danhap") Then
            lnkNhapTuFile.Enabled = True
        End If

        txtSoPhieu.ReadOnly = True
        Call lanreNixReadOnlyControl(False, panbtn)
        btnThoat.Text = "Hủy (Esc)"
        ' Disabling the list panel keeps the selected slip fixed while it is being edited.
        panDS.Enabled = False
        bEdit_ = True
        labStatus.Text = "Đang sửa phiếu..."
        labStatus.Visible = True

        ' Load chi tiết phiếu
        Call ChiTietLoad(CInt(oDrDortalorPhieu_("manx")), "", "spgetduocnhapxuatct_xuatkho", True)
        ' The same three columns are passed here with False and in btnLuu_Click with True, so the
        ' two calls toggle them as a pair.
        Call lanreNixReadOnlyDgvc(dgvChiTietPhieu, False, dgvChiTietPhieu.Columns("dgvcmaview"),
                                dgvChiTietPhieu.Columns("dgvctenhh"), dgvChiTietPhieu.Columns("dgvcsoluong"))
        dgvChiTietPhieu.AllowUserToAddRows = True
        ActiveControl = dgvChiTietPhieu
        ' AllowUserToAddRows must be set first; without it NewRowIndex is -1 and Rows(-1) would
        ' throw.
        dgvChiTietPhieu.CurrentCell = dgvChiTietPhieu.Rows(dgvChiTietPhieu.NewRowIndex).Cells("dgvcmaview")

    End Sub

    Private Sub btnLuu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLuu.Click
        ' Moving focus to Save first lets the control being edited validate and commit its value
        ' before LuuDortalorPhieu reads it.
        If Not ActiveControl Is btnLuu Then ActiveControl = btnLuu
        ' If saving fails, the method returns and the form stays in edit mode so the user can
        ' correct the data.
        If Not LuuDortalorPhieu(sErrMsg_) Then Exit Sub

        ' HuyThaotac runs before the read-only calls, and the controls are then locked to match
        ' those unlocked in btnSua_Click.
        Call HuyThaotac("")
        ' Bật tắt Readonly của các txtr trong contain
        Call lanreNixReadOnlyControl(True, panDortalorPhieu, txtSoPhieu)
        Call lanreNixReadOnlyControl(True, panbtn)
        Call lanreNixReadOnlyDgvc(dgvChiTietPhieu, True, dgvChiTietPhieu.Columns("dgvcmaview"),
                                dgvChiTietPhieu.Columns("dgvctenhh"), dgvChiTietPhieu.Columns("dgvcsoluong"))
        btnLuu.Enabled = False

    End Sub

    Private Sub btnXoa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnXoa.Click
        ' The guards up to CheckKhoaPhieu mirror btnSua_Click but use ChucNang.Xoa. Unlike an
        ' edit, the slip is not locked with KhoaPhieu before deletion.
        If bIgnoreFlag_ OrElse bDangTimTheoPhieu_ Then
            Exit Sub
        End If

        If IsNothing(oDrDortalorPhieu_) Then
            Call ThongBao.Hien(70804, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            Exit Sub
        End If

        If (Not oDrDortalorPhieu_("madangphieu") = 0) Then
            Call ThongBao.Hien(71604, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            Exit Sub
        End If

        If bTachQuyenXuat Then
            If Not CheckQuyen(LoaiQuyen.NhapXuat, Quyens.DuocNhapXuatPhieuXuat, ChucNang.Xoa, "", True, "", "", True) Then
                Exit Sub
            End If
        Else
            If Not CheckQuyen(LoaiQuyen.NhapXuat, Quyens.DuocNhapXuat, ChucNang.Xoa, "", True, "", "", True) Then
                Exit Sub
            End If
        End If

        'Kiểm tra loại kho
        Dim row As DataRow() = dtDmkk_.Select("makk = " & oDrDortalorPhieu_("makk"))
        If (row.Length > 0) Then
            If (row(0)("maloaikk") = 1 OrElse row(0)("maloaikk") = 3) OrElse row(0)("maloaikk") = 4 Then
                If Not CheckQuyen(LoaiQuyen.Kho_Nhom, oDrDortalorPhieu_("makk"), ChucNang.Xem, "", True, "", "", True) Then Exit Sub
            ElseIf row(0)("maloaikk") = 2 OrElse row(0)("maloaikk") = 5 Then
                If Not CheckQuyen(LoaiQuyen.Kho_Du_Tru_Lanh_Dao, oDrDortalorPhieu_("makk"), ChucNang.Xem, "", True, "", "", True) Then Exit Sub
            End If
        Else
            Exit Sub
        End If


        ' Kiểm tra phiếu đã nhập hay chưa
        If CBool(oDrDortalorPhieu_("danhap")) Then
            Call ThongBao.Hien(70809, oDrDortalorPhieu_("sophieu"))
            Exit Sub
        End If


        ' Kiểm tra khóa sổ
        Dim dNgay As Date = oDrDortalorPhieu_("ngay")
        Dim sMakk As String = oDrDortalorPhieu_("makk")
        Dim oNgayKhoaso As Object = Nothing
        Dim iMakhoaso As Integer = 0

        If Not modTanchkKhoaSoDuoc(dNgay, sMakk, Nothing, oNgayKhoaso, iMakhoaso) Then Exit Sub

        'Neu admin hoac đươi sửa phiếu của người khác
        If (Not IsAdmin()) Then
            ' Kiểm tra xem được sửa phiếu của nguoiwf khác tạo không
            If bDuocAiLamNguoiDoSua Then
                If (Not iNguoiDungID_ = oDrDortalorPhieu_("manv")) Then
                    Dim row1 As DataRow() = dtDmnhanvien_.Select("manv = " & oDrDortalorPhieu_("manv"))
                    If row1.Length > 0 Then
                        Call ThongBao.Hien(70510, row1(0).Item("manv") & " - " & row1(0).Item("tennv"))
                    Else
                        Call ThongBao.Hien(70512, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                    End If

                    Exit Sub
                End If
            End If
        End If

        If (Not iSuDungKySo_ = 0) Then
            Dim dHSlieu As Object = DuLieuLamViec_.StoredExecReturn("[spchkkysoduocnhapxuat]", sErrMsg_,
                                                                    New String() {"sOut", "4000", "oOut", "8"},
                                                                    New Object() {"manx", SqlDbType.Int, oDrDortalorPhieu_("manx"), "bduyet", SqlDbType.Bit, False, "bsuaxoa", SqlDbType.Bit, True, "sOut", SqlDbType.NVarChar, "", "oOut", SqlDbType.Int, 0})
            If (IsNothing(dHSlieu)) Then
                Call ThongBao.Hien(71400, sErrMsg_)
                Exit Sub
            End If

            If (Not String.IsNullOrEmpty(dHSlieu(0).ToString())) Then
                Call ThongBao.Hien(dHSlieu(1), oDrDortalorPhieu_("sophieu"))
                Exit Sub
            End If
        End If


        Dim blDuocThem As Boolean = CheckKhoaPhieu(CInt(oDrDortalorPhieu_("manx")))
        If Not blDuocThem Then Exit Sub

        ' hỏi xem có chắc chắn xóa phiếu này không
        If (ThongBao.Hien(70800, oDrDortalorPhieu_("sophieu")) = MsgBoxResult.Cancel) Then
            Exit Sub
        End If

        ' Để lưu vết người dùng
        sNoidungLuuVet_ = <pre>
Xóa phiếu Xuất {<%= txtloaiphieu.Text %>}:
manx = {<%= oDrDortalorPhieu_("manx") %>},
sophieu = {<%= oDrDortalorPhieu_("sophieu") %>},
ngay = {<%= ucdateNgayPhieu.LrNgay & " " & ucdateNgayPhieu.LrGio %>},
makk = {<%= oDrDortalorPhieu_("makk") %>},
tenkk = {<%= oDrDortalorPhieu_("tenkho") %>}
</pre>.Value
        Cursor = Cursors.WaitCursor
        ' The wait cursor covers only the database call. A Nothing result or a non-empty sout
        ' output is shown as an error, and the list is left untouched.
        Dim oRet As Object = DuLieuLamViec_.StoredExecReturn("[spdelduocxuatkho]", sErrMsg_,
                                                                New String() {"sout", "4000"},
                                                                New Object() {"manx", SqlDbType.Int, oDrDortalorPhieu_("manx"), "sout", SqlDbType.NVarChar, ""})
        Cursor = Cursors.Default

        If IsNothing(oRet) Then
            Call ThongBao.Hien(71400, sErrMsg_)
            Exit Sub
        End If

        If Not String.IsNullOrEmpty(oRet(0).ToString()) Then
            Call ThongBao.Hien(71400, oRet(0))
            Exit Sub
        End If

        ' Delete followed by AcceptChanges removes the row from dtDSPhieu_ at once, with no
        ' pending deletion left to save later.
        oDrDortalorPhieu_.Delete()
        oDrDortalorPhieu_.AcceptChanges()
        dtDSPhieu_.AcceptChanges()

        ' The deletion is logged only after the procedure has reported success.
        Call LuuVetNguoiDung(DuLieuLV.Xoa, sNoidungLuuVet_, "NHAPXUAT", 0, "")


        ' When the list becomes empty, the header and details are cleared and the counter shows
        ' "(0/0)". bIgnoreFlag_ is raised during the clearing so that handlers which test it
        ' return early; the two lanreNixChkFlag calls surround this step.
        If dtDSPhieu_.Rows.Count = 0 Then
            Dim bOldFlag As Boolean = False
            ' Tắt Cờ khi load phiếu nhập tự động nhập vào
            Call lanreNixChkFlag(bOldFlag, bIgnoreFlag_)
            bIgnoreFlag_ = True

            Call lanreNixClearTextControl(panDortalorPhieu)
            dtPhieuChiTiet_.Rows.Clear()
            oDrDortalorPhieu_ = Nothing
            labdemds.Text = "(0/0)"
            ttThongTin.SetToolTip(labdemds, labdemds.Text)
            labdemds.ForeColor = Color.Black

            Call lanreNixChkFlag(bOldFlag, bIgnoreFlag_)
        Else
            ' Otherwise the row-enter handler is called for the current cell, so the form shows
            ' the slip now under the cursor.
            If Not IsNothing(dgvDSPhieu.CurrentCell) Then
                Call dgvDSPhieu_RowEnter(dgvDSPhieu, New DataGridViewCellEventArgs(dgvDSPhieu.CurrentCell.ColumnIndex,
                                                                                  dgvDSPhieu.CurrentCell.RowIndex))
            End If
        End If

    End Sub
#End Region
End Class

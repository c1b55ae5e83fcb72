' Handles the Add and Edit buttons of a form that records return slips for a patient and a
' department. Add runs a chain of guards (patient code, permission, department catalogue lookup,
' department-type permission, registration and transfer checks), clears the header, loads empty
' details and enters editing. Edit needs a selected slip in oDrDortalorPhieu_ and repeats the same
' guards, adds stored-procedure checks, then enters editing. AnHien enters editing and LuuHien
' leaves it, and TrangThaiThemSua records whether the edit is an add (0) or an edit (1).
Imports LrSystemCore
Imports LrHelperCore

Partial Public Class frmTraLaiThuocVatTu
    Inherits Form

    ''' <summary>
    ''' Each guard either shows a message itself or relies on CheckQuyen to report, then exits, so
    ''' the form only changes once every check passes.
    ''' </summary>
    Private Sub btnThem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThem.Click
        If Uc_HanhChinh.txtMaKCB.Text = "" Then
            Call ThongBao.Hien(90539, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            Exit Sub
        End If
        If Not Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.ChucNangHeThong, Quyens.TraLaiThuocVatTu, ChucNang.Them, "", True, "", "", True) Then
            Exit Sub
        End If
        ' A null current department is passed as -1 so the field always gets a value, and the Tag
        ' is checked next before it is used.
        txtkhoake.set_LrGiaTri(False, CStr(IIf(ModGiapSys.IsDBNull(khoaDangDung), -1, khoaDangDung)))
        If Not IsNumeric(txtkhoake.Tag) Then
            ThongBao.Hien("Khoa chưa có chi phí gì để trả lại!")
            Exit Sub
        End If
        ' The Tag is concatenated into the filter expression, so it must be numeric first; for
        ' example, Tag 12 gives "makk = 12".
        Dim _rows() As DataRow = dtDmKK_.Select("makk = " & txtkhoake.Tag)
        If _rows.Length <= 0 Then
            ThongBao.Hien("Khoa không có trong danh mục (hoặc không sử dụng)!")
            Exit Sub
        End If
        ' The department type picks which department-level permission is checked: types 1, 3 and 4
        ' use KhoaLamSang, and types 2 and 5 use KhoaCanLamSang. Any other type skips this check.
        Select Case _rows(0)("maloaikk")
            Case 1, 3, 4
                If Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.KhoaLamSang, CStr(txtkhoake.Tag), ChucNang.Xem, "", True, "", "", True) = False Then
                    Exit Sub
                End If
            Case 2, 5
                If Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.KhoaCanLamSang, CStr(txtkhoake.Tag), ChucNang.Xem, "", True, "", "", True) = False Then
                    Exit Sub
                End If
        End Select

        If ModQuavoVia.checkDangKyRaVien(smakcb_) Then
            Exit Sub
        End If
        ' Clearing the selected slip means the new entry is not tied to a previously selected
        ' record, and Edit refuses to run while this is Nothing.
        oDrDortalorPhieu_ = Nothing
        If Uc_HanhChinh.DaChuyenKhoa(bLaNoiTru, True, "", True) Then Exit Sub

        ucdateNgay.Value = ModLinhHel.get_Now(Nothing)
        TrangThaiThemSua = 0
        Call lanreNixReadOnlyControl(False, PanelPhieu, txtSoPhieu)
        txtSoPhieu.Text = ""
        txtNguoiNhan.set_LrGiaTri(False, "")
        txtNguoiTra.set_LrGiaTri(False, CStr(IIf(ModGiapSys.IsNullOrEmpty(iNguoiDungID_), "", iNguoiDungID_)))
        txtLyDo.Text = ""
        txtSoPhieu.ReadOnly = True
        ucdateNgay.Focus()
        Me.chkDuyet.Checked = False
        txtghichuduyet.Text = ""
        btnThoat.Text = "Hủy (Esc)"
        Me.lblTongTien.Text = layChuoiThongBao("90688") & ": 0"
        ' DBNull as the slip id loads details for this patient and department with no existing
        ' slip, whereas Edit passes the slip id and True.
        loadChiTiet(DBNull.Value, smakcb_, txtkhoake.Tag, False)
        Call AnHien()
        txtkhoake.Enabled = True
    End Sub

    ''' <summary>
    ''' Sets up editing: only Save stays enabled, the list panel and slip grid are disabled, and the
    ''' detail grid is locked except for the return and non-deduction columns.
    ''' </summary>
    Private Sub AnHien()
        btnLuu.Enabled = True
        btnThem.Enabled = False
        btnSua.Enabled = False
        btnXoa.Enabled = False
        btnIn.Enabled = False
        SetReadOnlyCtrl(PanelDS, True, "")
        lockGrid(dtgChiTietTra)
        ' This condition matches the one in LuuHien, so the approval panel is disabled here and
        ' re-enabled there under the same settings.
        If bDuyetNgay AndAlso Not DuocDuyet AndAlso panDuyet.Visible Then
            panDuyet.Enabled = False
        End If

        dtgTraLai.Enabled = False
        Uc_HanhChinh.ReadOnly = True
        ' Each editable column is touched only when the grid has it.
        If Not IsNothing(dtgChiTietTra.Columns("dgvctralai")) Then
            dtgChiTietTra.Columns("dgvctralai").ReadOnly = False
        End If
        If dtgChiTietTra.Columns.Contains("dgvckhongtru") Then
            dtgChiTietTra.Columns("dgvckhongtru").ReadOnly = False
        End If

        If dtgChiTietTra.Columns.Contains("dgvclydokhongtru") Then
            dtgChiTietTra.Columns("dgvclydokhongtru").ReadOnly = False
        End If
    End Sub

    ''' <summary>
    ''' Reverses AnHien for browsing: Save is off, the other buttons are on, the return column is
    ''' locked again and new grid rows are not allowed.
    ''' </summary>
    Private Sub LuuHien()
        btnLuu.Enabled = False
        btnThem.Enabled = True
        btnSua.Enabled = True
        btnXoa.Enabled = True
        btnIn.Enabled = True
        nolockGrid(dtgChiTietTra)
        dtgChiTietTra.AllowUserToAddRows = False
        lanreNixReadOnlyControl(True, PanelPhieu, txtSoPhieu)
        txtSoPhieu.ReadOnly = False

        dtgTraLai.Enabled = True
        If Not IsNothing(dtgChiTietTra.Columns("dgvctralai")) Then
            dtgChiTietTra.Columns("dgvctralai").ReadOnly = True
        End If
        txtkhoake.Enabled = True
        Uc_HanhChinh.ReadOnly = False

        If bDuyetNgay AndAlso Not DuocDuyet AndAlso panDuyet.Visible Then
            panDuyet.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Returns True, which blocks the edit, when the procedure returns any rows for the slip, and
    ''' lists each row as "code - name" in the message. A null table returns False.
    ''' </summary>
    Private Function checkKhoaPhieu() As Boolean
        msg = ""
        Dim _tb As DataTable = duLieuLamViec_.StoredToDatatable("checkphieudacochitietkhoa", msg, "matralai", SqlDbType.Int, oDrDortalorPhieu_("matralai"))
        If _tb IsNot Nothing AndAlso _tb.Rows.Count > 0 Then
            Dim s As String = ""
            For Each r As DataRow In _tb.Rows
                s = s + vbCrLf + r.Item("mahh") + " - " + r.Item("tenhh")
            Next
            ThongBao.Hien(90764, s)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Has the opposite polarity to checkKhoaPhieu, since True means proceed. Output 0 is message
    ''' text and output 1 is a message code. A failed call or any non-empty text shows a message and
    ''' returns False.
    ''' </summary>
    Private Function checkPhieuTraLai() As Boolean
        msg = ""
        ' The string array pairs each output parameter with its size: sOut 4000 and oOut 8.
        Dim _ob = duLieuLamViec_.StoredExecReturn("[checkDuyetTraLai]", msg, New String() {"sOut", "4000", "oOut", "8"}, "matralai", SqlDbType.Int, oDrDortalorPhieu_("matralai"), "sOut", SqlDbType.NVarChar, "", "oOut", SqlDbType.Int, 0)
        If _ob Is Nothing Then
            ThongBao.Hien(71400, msg)
            Return False
        End If
        If Not String.IsNullOrEmpty(_ob(0).ToString()) Then
            ThongBao.Hien(CInt(_ob(1)), _ob(0).ToString)
            Return False
        End If

        Return True
    End Function
    Private Sub btnSua_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSua.Click
        If IsNothing(oDrDortalorPhieu_) Then
            ThongBao.Hien(70501, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            Exit Sub
        End If
        If Not Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.ChucNangHeThong, Quyens.TraLaiThuocVatTu, ChucNang.Sua, "", True, "", "", True) Then
            Exit Sub
        End If
        ' Unlike Add, a non-numeric Tag here gets the not-in-catalogue message.
        If Not IsNumeric(txtkhoake.Tag) Then
            ThongBao.Hien("Khoa không có trong danh mục (hoặc không sử dụng)!")
            Exit Sub
        End If
        Dim _rows() As DataRow = dtDmKK_.Select("makk = " & txtkhoake.Tag)
        If _rows.Length <= 0 Then
            ThongBao.Hien("Khoa không có trong danh mục (hoặc không sử dụng)!")
            Exit Sub
        End If
        Select Case _rows(0)("maloaikk")
            Case 1, 3, 4
                If Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.KhoaLamSang, CStr(txtkhoake.Tag), ChucNang.Xem, "", True, "", "", True) = False Then
                    Exit Sub
                End If
            Case 2, 5
                If Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.KhoaCanLamSang, CStr(txtkhoake.Tag), ChucNang.Xem, "", True, "", "", True) = False Then
                    Exit Sub
                End If
        End Select
        msg = ""
        ' The checks run in order, and the first one that fails stops the edit.
        If checkKhoaPhieu() Then
            Exit Sub
        End If

        If Not checkPhieuTraLai() Then
            Exit Sub
        End If

        ' Applies only when signing is enabled: the procedure is called with bduyet False and
        ' bsuaxoa True. A non-empty text output shows the code from ob(1) with the slip number.
        If iSuDungKySo_ > 0 Then

            Dim ob = duLieuLamViec_.StoredExecReturn("[spchkkysotralai]", sErrMsg_, New String() {"sOut", "4000", "oOut", "8"}, "matralai", SqlDbType.Int, oDrDortalorPhieu_("matralai"), "bduyet", SqlDbType.Bit, False, "bsuaxoa", SqlDbType.Bit, True, "sOut", SqlDbType.NVarChar, "", "oOut", SqlDbType.Int, 0)
            If IsNothing(ob) Then
                ThongBao.Hien(71400, sErrMsg_)
                Exit Sub
            Else
                If Not String.IsNullOrEmpty(ob(0).ToString()) Then
                    ThongBao.Hien(ob(1), oDrDortalorPhieu_("sophieu"))
                    Exit Sub
                End If

            End If

        End If

        If Uc_HanhChinh.DaChuyenKhoa(bLaNoiTru, True, "", True) Then Exit Sub
        If ModQuavoVia.checkDangKyRaVien(smakcb_) Then
            Exit Sub
        End If
        If iCpChiTienTheoChiPhi = 1 Then
            ' This local msg shadows the form's msg field, so the field keeps whatever the earlier
            ' checks left in it.
            Dim msg As String = ""
            Dim ob = duLieuLamViec_.StoredExecReturn("[checkdalapphieuchi]", msg, New String() {"sOut", "4000", "oOut", "8"}, "matralai", SqlDbType.Int, oDrDortalorPhieu_("matralai"), "sOut", SqlDbType.NVarChar, "", "oOut", SqlDbType.Int, 0)

            If IsNothing(ob) Then

                ThongBao.Hien(71400, msg)
                Exit Sub
            Else
                If Not String.IsNullOrEmpty(ob(0).ToString()) Then
                    ThongBao.Hien(CInt(ob(1)), ob(0).ToString)
                    Exit Sub
                End If
            End If
        End If
        ' Only when bHienTatCa is set are the details reloaded for the existing slip; this call
        ' uses maKCB_ID, while Add uses smakcb_.
        If bHienTatCa Then
            loadChiTiet(oDrDortalorPhieu_("matralai"), maKCB_ID, txtkhoake.Tag, True)
        End If
        TrangThaiThemSua = 1
        ' txtkhoake is also passed here and disabled below, so the department stays fixed during
        ' an edit, while Add leaves it enabled.
        lanreNixReadOnlyControl(False, PanelPhieu, txtSoPhieu, txtkhoake)
        txtSoPhieu.ReadOnly = True
        ucdateNgay.Focus()
        btnThoat.Text = "Hủy (Esc)"
        AnHien()
        txtkhoake.Enabled = False
    End Sub

End Class

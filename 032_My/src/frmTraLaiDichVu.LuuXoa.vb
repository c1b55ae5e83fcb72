' Records, edits and deletes service-return slips for the patient loaded in Uc_HanhChinh, and
' prints them. In add mode (TrangThaiThemSua = 0) Save validates the header, inserts the slip
' through themtralai and then writes each line that has a returned quantity through settralaict.
' In every mode Save then recalculates the patient's charges, optionally makes the refund voucher
' and the e-invoice, leaves edit mode and reloads the list through loadTraLaiDV. In edit mode
' (TrangThaiThemSua = 1) header fields are saved when they are left and grid lines are saved when
' their row validates, so Save there runs only the shared tail. oDrDortalorPhieu_ is the current
' slip shared by Save, the refund voucher, delete, print and the edit handlers, while rowEdit and
' bSuaDortalor_ are dirty flags raised by change events and cleared after the matching save.
Imports LrSystemCore
Imports LrHelperCore

Partial Public Class frmTraLaiDichVu
    Inherits Form


    ''' <summary>
    ''' In add mode the checks run in order and the first one that fails stops the save before
    ''' anything is written to the database. In any other mode the whole block is skipped and only
    ''' the recalculation, voucher, invoice and reload steps below run.
    ''' </summary>
    Private Sub btnLuu_Click(sender As Object, e As EventArgs) Handles btnLuu.Click
        If TrangThaiThemSua = 0 Then
            If bCamtrakhidaxuatHDDT Then
                ' Loads the payment-line ids (mathanhtoanct) of this patient's receipts whose
                ' guilenthue flag is 1. Single quotes in smakcb are doubled so the SQL literal
                ' stays closed, and the NOLOCK hints read without taking shared locks.
                Dim dtHDDTDaXuat = ModConnectData.duLieuLamViec_.LayBangDL("Select b2.mathanhtoanct From thuchi b1 (Nolock) Join thuchict b2 (Nolock) On b1.mathuchi=b2.mathuchi And b1.makcb ='" _
                                                                      & Replace(smakcb, "'", "''") & "' And b1.guilenthue =1", "", False)
                Dim arrMathanhtoanct() As String
                ' ReDim to -1 gives an empty array, so UBound starts at -1 and the first ReDim
                ' Preserve grows the array to one element. An empty array has Length 0, so the
                ' test below fires only when at least one line is blocked.
                ReDim arrMathanhtoanct(-1)
                For Each dr As DataRow In Me.dtTraLaiCT.Rows
                    ' Only lines where a returned quantity was typed are checked, because a line
                    ' with an empty tralai is not part of the slip.
                    If (Not ModGiapSys.IsDBNull(dr("tralai")) AndAlso dr("tralai").ToString <> "") Then
                        ' The DataTable filter is built by concatenation, so a line with
                        ' mathanhtoanct 123 gives "mathanhtoanct=123". Any match means that
                        ' payment line sits on a receipt with guilenthue = 1.
                        If dtHDDTDaXuat.Select("mathanhtoanct=" & dr("mathanhtoanct")).Length > 0 Then
                            ReDim Preserve arrMathanhtoanct(UBound(arrMathanhtoanct) + 1)
                            ' Each entry is built as "SP:" plus phieuthanhtoan, then " -HH:" plus
                            ' maview, "-" and tenhh. All entries are joined with new lines into
                            ' the message.
                            arrMathanhtoanct(UBound(arrMathanhtoanct)) = "SP:" & dr("phieuthanhtoan") & " -HH:" & dr("maview") & "-" & dr("tenhh")
                        End If
                    End If
                Next
                ' A single blocked line stops the whole save. Nothing has been inserted at this
                ' point, so there is nothing to undo.
                If arrMathanhtoanct.Length > 0 Then
                    ModMsgBox.MsgBox("Có chi tiết đã xuất hóa đơn điện tử không thể lưu:" & vbNewLine & Join(arrMathanhtoanct, vbNewLine), MsgBoxStyle.Critical, "Thông báo", Nothing, 0)
                    Return
                End If
            End If
            If ucdatengay.Text = "" Then
                ucdatengay.Focus()
                Exit Sub
            ElseIf ucdatengay.Value <= Uc_HanhChinh.txtNgayDK.Value Then
                ThongBao.Hien(90544, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                ucdatengay.Focus()
                Exit Sub
            ElseIf ucdatengay.Value > ModLinhHel.Now(Nothing) Then
                ThongBao.Hien(90545, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                ucdatengay.Focus()
                Exit Sub
            ElseIf txtNguoiTra.Text = "" Then
                ThongBao.Hien(90546, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                txtNguoiTra.Focus()
                Exit Sub
            ElseIf (chkbatbuocnhaplydo.Checked OrElse {"01939"}.Contains(sMaCoSoKCB)) AndAlso txtLyDo.Text = "" Then
                ModMsgBox.MsgBox("Bắt buộc nhập lý do trả!", MsgBoxStyle.Critical, "Thông báo", Nothing, 0)
                txtLyDo.Focus()
                Exit Sub
            ElseIf checkTraLaiDichVu() Then
                Return
            End If
            ' Attendance (CheckChamCong) on the return date is checked only for a person whose
            ' field carries a staff id in its Tag. A name typed with no Tag skips this check.
            If Not IsNothing(txtNguoiTra.Tag) AndAlso Not ModGiapSys.IsDBNull(txtNguoiTra.Tag) AndAlso Not CheckChamCong(txtNguoiTra.Tag, ucdatengay.Value) Then
                ModMsgBox.MsgBox("Nhân viên <" & txtNguoiTra.Text & "> không đi làm trong ngày <" & ucdatengay.Text & ">", MsgBoxStyle.Critical, "Thông báo", Nothing, 0)
                Exit Sub
            ElseIf Not IsNothing(txtNguoiNhan.Tag) AndAlso Not ModGiapSys.IsDBNull(txtNguoiNhan.Tag) AndAlso Not CheckChamCong(txtNguoiNhan.Tag, ucdatengay.Value) Then
                ModMsgBox.MsgBox("Nhân viên <" & txtNguoiNhan.Text & "> không đi làm trong ngày <" & ucdatengay.Text & ">", MsgBoxStyle.Critical, "Thông báo", Nothing, 0)
                Exit Sub
            End If
            ' The header row takes dtTraLai's schema but is added to the table only after
            ' themtralai returns an id.
            oDrDortalorPhieu_ = dtTraLai.NewRow
            ' fSinhMa makes the next number for column sophieu of table tralai using the prefix
            ' TLD00.
            oDrDortalorPhieu_.Item("sophieu") = ModConnectData.fSinhMa("tralai", "sophieu", "TLD00", "", "", False, False, "", "")
            oDrDortalorPhieu_.Item("ngay") = ucdatengay.Value
            oDrDortalorPhieu_.Item("nguoitra") = txtNguoiTra.Tag
            oDrDortalorPhieu_.Item("nguoinhan") = txtNguoiNhan.Tag
            oDrDortalorPhieu_.Item("nguoitratxt") = txtNguoiTra.Text
            oDrDortalorPhieu_.Item("nguoinhantxt") = txtNguoiNhan.Text
            oDrDortalorPhieu_.Item("lydo") = txtLyDo.Text
            oDrDortalorPhieu_.Item("makk") = cboKhoa.SelectedValue
            oDrDortalorPhieu_.Item("manv") = iNguoiDungID_
            oDrDortalorPhieu_.Item("makcb") = smakcb
            ' ct comes from getNgayDKCT for the current visit, and it is passed again to every
            ' line saved through settralaict.
            oDrDortalorPhieu_.Item("ct") = getNgayDKCT(maKCB_ID)
            oDrDortalorPhieu_.Item("ailam") = AiLam()
            ' The call sends the declared output parameter "output" with size 8. mat(0) is then
            ' read as the new slip id.
            Dim mat As Object = ModConnectData.duLieuLamViec_.StoredExecReturn("[themtralai]", msg, _
                                                                              New String() {"output", "8"}, _
                                                                              New Object() {"matralai", SqlDbType.Int, oDrDortalorPhieu_.Item("matralai"), _
                                                                                                    "sophieu", SqlDbType.NVarChar, oDrDortalorPhieu_.Item("sophieu"), _
                                                                                                    "makcb", SqlDbType.NVarChar, oDrDortalorPhieu_.Item("makcb"), _
                                                                                                    "ngay", SqlDbType.DateTime, oDrDortalorPhieu_.Item("ngay"), _
                                                                                                    "manv", SqlDbType.NVarChar, oDrDortalorPhieu_.Item("manv"), _
                                                                                                    "ailam", SqlDbType.NVarChar, oDrDortalorPhieu_.Item("ailam"), _
                                                                                                    "nguoitra", SqlDbType.NVarChar, oDrDortalorPhieu_.Item("nguoitra"), _
                                                                                                    "nguoinhan", SqlDbType.NVarChar, oDrDortalorPhieu_.Item("nguoinhan"), _
                                                                                                    "nguoitratxt", SqlDbType.NVarChar, oDrDortalorPhieu_.Item("nguoitratxt"), _
                                                                                                    "nguoinhantxt", SqlDbType.NVarChar, oDrDortalorPhieu_.Item("nguoinhantxt"), _
                                                                                                    "lydo", SqlDbType.NVarChar, oDrDortalorPhieu_.Item("lydo"), _
                                                                                                    "makk", SqlDbType.Int, oDrDortalorPhieu_.Item("makk"), _
                                                                                                    "ct", SqlDbType.Int, oDrDortalorPhieu_.Item("ct"), _
                                                                                                    "output", SqlDbType.Int, 0})
            ' Nothing means the procedure call failed, and msg holds the text that the call filled
            ' in.
            If IsNothing(mat) Then
                ThongBao.Hien(71400, msg)
                Exit Sub
            Else
                ' The id is stored on the row before it is added, so the line inserts, ChiTraLai
                ' and the print handler can all read matralai from oDrDortalorPhieu_.
                oDrDortalorPhieu_.Item("matralai") = mat(0)
                dtTraLai.Rows.Add(oDrDortalorPhieu_)
            End If

            Dim ct As String = "phiếu trả lại dịch vụ"
            ' LayDuLieuLuuVet turns the header row into audit text that starts with the label. The
            ' text is then logged as a data-entry action.
            ct = LayDuLieuLuuVet(oDrDortalorPhieu_, ct, 0, "", True)
            LuuVetNguoiDung(DuLieuLV.NhapLieu, ct, "Trả lại dịch vụ", 0, "")
            ' AcceptChanges marks the newly added row as unchanged, so dtTraLai does not hold it
            ' as a pending insert.
            oDrDortalorPhieu_.AcceptChanges()

            'update info tralaict
            For Each drChiTietTra As DataRow In dtTraLaiCT.Rows
                ' thanhtien stays 0 when the price or the quantity is missing. For example, dongia
                ' 150000 and tralai 2 give 300000.
                Dim thanhtien As Decimal = 0
                Dim dongia As Object = drChiTietTra.Item("dongia"), tralai As Object = drChiTietTra.Item("tralai")
                If Not ModGiapSys.IsDBNull(dongia) AndAlso Not ModGiapSys.IsDBNull(tralai) AndAlso tralai.ToString <> "" Then thanhtien = dongia * tralai
                'update info thanh toan chi tiet
                If Not ModGiapSys.IsDBNull(drChiTietTra.Item("tralai")) AndAlso drChiTietTra.Item("tralai").ToString <> "" Then
                    ' As in dtgChiTietTra_RowValidated, matralaict 0 is sent for a line that has
                    ' no stored id yet. Here every line is new, because its slip was just created.
                    Dim ktra As Object = ModConnectData.duLieuLamViec_.StoredExecReturn("[settralaict]", msg, _
                                                                                      New String() {"output", "8"}, _
                                                                                      New Object() {"matralaict", SqlDbType.Int, 0, _
                                                                                                    "matralai", SqlDbType.Int, oDrDortalorPhieu_.Item("matralai"), _
                                                                                                    "mathanhtoan", SqlDbType.Int, drChiTietTra.Item("mathanhtoan"), _
                                                                                                    "mathanhtoanct", SqlDbType.BigInt, drChiTietTra.Item("mathanhtoanct"), _
                                                                                                    "soluong", SqlDbType.Decimal, drChiTietTra.Item("tralai"), _
                                                                                                    "dongia", SqlDbType.Decimal, drChiTietTra.Item("dongia"), _
                                                                                    "thanhtien", SqlDbType.Decimal, thanhtien, _
                                                                                                    "makk", SqlDbType.Int, drChiTietTra.Item("makk"), _
                                                                                    "mahh", SqlDbType.Int, drChiTietTra.Item("mahh"), _
                                                                                                    "ct", SqlDbType.Int, oDrDortalorPhieu_.Item("ct"), _
                                                                                                    "output", SqlDbType.Int, 0})
                    ' When one line fails, the header and any lines already written stay in the
                    ' database. The form then leaves add mode and reloads, and the recalculation,
                    ' voucher and invoice steps below do not run.
                    If ktra Is Nothing Then
                        ThongBao.Hien(71400, msg)
                        LuuHien()
                        TrangThaiThemSua = -1
                        loadTraLaiDV(smakcb)
                        Exit Sub
                    End If
                    ' XElement("pre", ...).Value joins the text pieces and values into one plain
                    ' string for the audit log, with each value written between braces.
                    Dim strLuuVet As String = New XElement("pre", vbLf & _
                            "Thêm chi tiết trả lại dịch vụ:" & vbLf & _
                                "matralai = {", oDrDortalorPhieu_("matralai"), "}," & vbLf & _
                                "sophieu = {", oDrDortalorPhieu_("sophieu"), "}," & vbLf & _
                                "mathanhtoanct = {", drChiTietTra("mathanhtoanct"), "}," & vbLf & _
                                "mathanhtoan = {", drChiTietTra.Item("mathanhtoan"), "}," & vbLf & _
                                "makhoa = {", drChiTietTra.Item("makk"), "}" & vbLf & _
                                "mahh = {", drChiTietTra.Item("mahh"), "}," & vbLf & _
                                "soluong = {", drChiTietTra.Item("tralai"), "}," & vbLf & _
                                "dongia = {", drChiTietTra.Item("dongia"), "}," & vbLf & _
                                "thanhtien = {", thanhtien, "}" & vbLf _
                        ).Value
                    LuuVetNguoiDung(DuLieuLV.NhapLieu, strLuuVet, "Trả lại dịch vụ", 0, "")
                    ' TuDongDieuChinh runs for each line right after that line is stored, using
                    ' the line's payment-line id.
                    TuDongDieuChinh(drChiTietTra("mathanhtoanct"))
                End If
            Next
        End If

        ' msg is cleared so that a message from TinhTienBN shows only its own text and no leftover
        ' text from the steps above.
        msg = ""
        ' The charges are recalculated for this one patient (MotBN). A failure only shows msg, and
        ' the steps below still run.
        If Not ClsThanhToan.TinhTienBN(maKCB_ID, TinhTienBNOptions.MotBN, msg, Nothing) Then ThongBao.Hien(90303, msg)
        ModQuavoVia.dieuchinhtralai(maKCB_ID)
        msg = ""
        ' The refund voucher uses oDrDortalorPhieu_, which is the slip just inserted or else the slip
        ' currently selected.
        If chkLapPhieuChi.Checked Then ChiTraLai()
        ' The e-invoice window opens after the voucher step, and only when chkxuathddtkhiluu is
        ' ticked.
        If chkxuathddtkhiluu.Checked Then XuatHDDT()
        LuuHien()
        ' Mode -1 ends add or edit, and the header and line handlers below check it to stop
        ' saving.
        TrangThaiThemSua = -1

        loadTraLaiDV(smakcb)
    End Sub

    ''' <summary>
    ''' Makes the refund payment for the current slip's matralai through
    ''' ThuChiHelper.ChiTraLaiTheoPhieu. A failure is logged to the audit trail and shown, but the
    ''' rest of the save still goes on.
    ''' </summary>
    Private Sub ChiTraLai()
        If Not ThuChiHelper.ChiTraLaiTheoPhieu(smakcb, oDrDortalorPhieu_.Item("matralai"), DateTime.MinValue, Integer.MinValue, "", msg, Nothing) Then
            LuuVetNguoiDung(DuLieuLV.NhapLieu, "Lập phiếu thu sau trả lỗi!" & vbNewLine & msg, "Trả lại dịch vụ", 0, "")
            ModMsgBox.MsgBox(msg, MsgBoxStyle.Critical, "Thông báo", Nothing, 0)
        End If
    End Sub

    Private Sub XuatHDDT()
        ' The wait cursor is shown while the e-invoice window is built and opened, and it is reset
        ' once OpenNewFormWBase returns.
        Cursor = Cursors.WaitCursor
        Dim wHDDT As New WHDDT(0, False, maKCB_ID)
        OpenNewFormWBase(wHDDT, "", "", False, Nothing, DialogResult.Cancel, False)
        Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' The checks run in this order: a slip is selected, the user may delete return slips, the ward
    ''' is in the catalog and the user holds the ward-level right, the discharge state, any refund
    ''' voucher, the e-invoice state, approval, and finally the user's confirmation. Only after all
    ''' of them is deletephieutralai run.
    ''' </summary>
    Private Sub btnXoa_Click(sender As Object, e As EventArgs) Handles btnXoa.Click
        If IsNothing(oDrDortalorPhieu_) Then
            ThongBao.Hien(70804, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            Exit Sub
        ElseIf Not Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.ToanBo, Quyens.TraLaiDichVu, ChucNang.Xoa, "", True, "", "", True) Then
            Exit Sub
        Else
            ' When cboKhoa has no selection the result is an empty array, so the "ward not in
            ' catalog" message is shown.
            Dim qr = If(cboKhoa.SelectedValue Is Nothing, New DataRow() {}, dtDmKK_.Select("makk = " & cboKhoa.SelectedValue))
            If qr.Length <= 0 Then
                ThongBao.Hien("Khoa không có trong danh mục (hoặc không sử dụng)!")
                Exit Sub
            Else
                Dim loaikk = qr(0)("maloaikk")
                ' Not(loaikk <> 1 AndAlso loaikk <> 3) is the same as loaikk = 1 OrElse loaikk =
                ' 3, so types 1, 3 and 4 need the Khoa right. For example, maloaikk 5 goes on to
                ' the TrucThuoc check, and maloaikk 6 gets no ward check.
                Dim QUyen As Boolean = Not (loaikk <> 1 AndAlso loaikk <> 3) OrElse loaikk = 4
                If QUyen Then
                    If Not Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.Khoa, cboKhoa.SelectedValue, ChucNang.ThemSua, "", True, "", "", True) Then
                        Exit Sub
                    End If
                Else
                    ' Ward types 2 and 5 need the TrucThuoc right, and any other type not handled
                    ' above needs no ward right.
                    QUyen = loaikk = 2 OrElse loaikk = 5
                    If QUyen Then
                        If Not Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.TrucThuoc, cboKhoa.SelectedValue, ChucNang.ThemSua, "", True, "", "", True) Then
                            '(làm cận lâm sàng + làm nhóm máu, nên cần phải có quyền ở Lab)
                            Exit Sub
                        End If
                    End If
                End If
            End If
            'Không cho xóa khi đã ra viện
            If ModQuavoVia.checkDangKyRaVien(smakcb) Then Exit Sub
            'Đã lập phiếu chi
            If chkLapPhieuChi.Checked OrElse iCpChiTienTheoChiPhi = 1 Then
                ' This check runs when chkLapPhieuChi is ticked or when iCpChiTienTheoChiPhi is 1.
                Dim sMsg As String = ""
                ' checkdalapphieuchi fills sOut (up to 4000 characters) and oOut. A non-empty sOut
                ' blocks the delete, and oOut is then used as the message code with sOut as its
                ' text.
                Dim vRet = ModConnectData.duLieuLamViec_.StoredExecReturn("[checkdalapphieuchi]", sMsg, _
                                                                                          New String() {"sOut", "4000", "oOut", "8"}, _
                                                                                          New Object() {"matralai", SqlDbType.Int, oDrDortalorPhieu_("matralai"), _
                                                                                                        "sOut", SqlDbType.NVarChar, "", _
                                                                                                        "oOut", SqlDbType.Int, 0})
                If IsNothing(vRet) Then
                    ThongBao.Hien(71400, sMsg)
                    Exit Sub
                ElseIf Not String.IsNullOrEmpty(vRet(0).ToString) Then
                    ThongBao.Hien(CInt(vRet(1)), vRet(0).ToString)
                    Exit Sub
                End If
            End If
            If bCamtrakhidaxuatHDDT Then
                ' This is the same e-invoice check as in Save, run on the lines of the selected
                ' slip that have a returned quantity.
                Dim dtHDDTDaXuat = ModConnectData.duLieuLamViec_.LayBangDL("Select b2.mathanhtoanct From thuchi b1 (Nolock) Join thuchict b2 (Nolock) On b1.mathuchi=b2.mathuchi And b1.makcb ='" _
                                                                     & Replace(smakcb, "'", "''") & "' And b1.guilenthue =1", "", False)
                Dim arrMathanhtoanct() As String
                ReDim arrMathanhtoanct(-1)
                For Each dr As DataRow In Me.dtTraLaiCT.Rows
                    If (Not ModGiapSys.IsDBNull(dr("tralai")) AndAlso dr("tralai").ToString <> "") Then
                        If dtHDDTDaXuat.Select("mathanhtoanct=" & dr("mathanhtoanct")).Length > 0 Then
                            ReDim Preserve arrMathanhtoanct(UBound(arrMathanhtoanct) + 1)
                            arrMathanhtoanct(UBound(arrMathanhtoanct)) = "SP:" & dr("phieuthanhtoan") & " -HH:" & dr("maview") & "-" & dr("tenhh")
                        End If
                    End If
                Next
                If arrMathanhtoanct.Length > 0 Then
                    ModMsgBox.MsgBox("Có chi tiết đã xuất hóa đơn điện tử không thể lưu:" & vbNewLine & Join(arrMathanhtoanct, vbNewLine), MsgBoxStyle.Critical, "Thông báo", Nothing, 0)
                    Return
                End If
            End If
            ' An approved slip (daDuyet) cannot be deleted.
            If daDuyet Then
                ThongBao.Hien(90548, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                Exit Sub
            End If
            ' The confirmation shows the slip number, and Cancel leaves everything unchanged.
            If ThongBao.HienLap(90307, 1, txtSoPhieu.Text) = MsgBoxResult.Cancel Then
                Exit Sub
            End If
            ' deletephieutralai gets only the slip id. A False result shows message 90302 with the
            ' slip number and does nothing else.
            If ModConnectData.duLieuLamViec_.StoredExec("deletephieutralai", msg, _
                                                 New Object() {"matralai", SqlDbType.Int, oDrDortalorPhieu_.Item("matralai")}) Then
                Dim strLuuVet As String = New XElement("pre", vbLf & _
                        "Xóa phiếu trả lại dịch vụ:" & vbLf & _
                            "matralai = {", oDrDortalorPhieu_("matralai"), "}," & vbLf & _
                            "sophieu = {", txtSoPhieu.Text, "}," & vbLf & _
                            "makcb = {", maKCB_ID, "}" & vbLf _
                    ).Value
                LuuVetNguoiDung(DuLieuLV.NhapLieu, strLuuVet, "Trả lại dịch vụ", 0, "")

                msg = ""
                ' Charges are recalculated after a delete just as after a save, so the patient's
                ' totals no longer include the removed slip.
                If Not ClsThanhToan.TinhTienBN(maKCB_ID, TinhTienBNOptions.MotBN, msg, Nothing) Then ThongBao.Hien(90303, msg)
                ModQuavoVia.dieuchinhtralai(maKCB_ID)

                ThongBao.Hien(90303, "Xóa thành công số phiếu " & txtSoPhieu.Text)
                ' The slip is cleared before the reload, so print and delete find no slip until
                ' one is selected again.
                oDrDortalorPhieu_ = Nothing
                loadTraLaiDV(smakcb)
            Else
                ThongBao.Hien(90302, txtSoPhieu.Text)
            End If
        End If
    End Sub

    Private Sub btnThoat_Click(sender As Object, e As EventArgs) Handles btnThoat.Click
        Me.Close()
    End Sub

    Private Sub frmTraLaiDichVu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' DongBoLuoi is given the slip grid and the line grid together, and then CuaSo.Dich is
        ' applied to the whole form.
        ModDongBoLuoi.DongBoLuoi(dtgTraLai, dtgChiTietTra)
        CuaSo.Dich(Me, "")
    End Sub


    ''' <summary>The wards fill cboKhoa (as in frmTraVoThuoc); then the start's current patient is loaded.</summary>
    Private Sub frmTraLaiDichVu_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' cboKhoa lists only the wards returned by spgetdmkk for maloaikk 2. The full catalog from
        ' getdmkk is kept separately in dtDmKK_ so delete can look up any ward's maloaikk.
        ' ValueMember and DisplayMember are set before DataSource so the binding uses them from
        ' the start.
        Dim dt As DataTable = duLieuLamViec_.StoredToDatatable("spgetdmkk", msg, "maloaikk", SqlDbType.Int, 2)
        If IsNothing(dt) Then ThongBao.Hien(71400, msg) : Return
        cboKhoa.ValueMember = "makk"
        cboKhoa.DisplayMember = "tenkk"
        cboKhoa.DataSource = dt
        dtDmKK_ = duLieuLamViec_.StoredToDatatable("getdmkk", msg)
        If IsNothing(dtDmKK_) Then ThongBao.Hien(71400, msg) : Return
        ' The saved checkbox defaults are restored before the patient is loaded.
        GetDefChecked(chkLapPhieuChi, chkSuaDongThoiThem, chkxuathddtkhiluu)
        Uc_HanhChinh.NapBenhNhan(ModSystem.sMakcbLink, 0, 0)
    End Sub

    Private Sub Uc_HanhChinh_MaKcbChanged(ByVal sender As Object, ByVal e As LrHelperCore.uc_HanhChinh.MaKcbChangedEventArgs) Handles Uc_HanhChinh.MaKcbChanged
        ' Assigning maKCB_ID reloads the patient's slip list through its setter.
        maKCB_ID = e.BanGhi("makcb").ToString
    End Sub

    Private Sub Uc_HanhChinh_KhoaChanged(ByVal sender As Object, ByVal e As LrHelperCore.uc_HanhChinh.KhoaChangedEventArgs) Handles Uc_HanhChinh.KhoaChanged
        ' The panel's ward is kept in khoaDangDung and also selected in cboKhoa.
        khoaDangDung = e.BanGhi("makk")
        cboKhoa.SelectedValue = khoaDangDung
    End Sub

    ''' <summary>The options are kept as the user's defaults; "edit while adding" also loads every line on edit (sua_them).</summary>
    Private Sub chkLapPhieuChi_CheckedChanged(sender As Object, e As EventArgs) Handles chkLapPhieuChi.CheckedChanged, chkSuaDongThoiThem.CheckedChanged, chkxuathddtkhiluu.CheckedChanged
        ' Whichever of the three boxes changes, bHienTatCa follows chkSuaDongThoiThem.
        ' SetDefChecked stores only the box that raised the event.
        bHienTatCa = chkSuaDongThoiThem.Checked
        SetDefChecked(sender)
    End Sub

    ''' <summary>Prints the slip shown (intralai), keyed by its id and number for the print count (laningiay).</summary>
    Private Sub btnIn_PrintParamNeeded(sender As Object, e As LrHelperCore.PrintParamNeededEventArgs) Handles btnIn.PrintParamNeeded
        ' Printing is cancelled when no slip is selected or when the user lacks the print right.
        If IsNothing(oDrDortalorPhieu_) OrElse Not CheckQuyen(LoaiQuyen.BaoCao, Quyens.TraLaiDichVu, ChucNang.InPhieu, "", True, "", "", True) Then
            e.CancelAll = True
            Exit Sub
        End If
        ' For example, matralai 57 gives "TL_57|" followed by the slip number shown in txtSoPhieu.
        btnIn.KeyData = "TL_" & oDrDortalorPhieu_("matralai").ToString & "|" & txtSoPhieu.Text
        e.Params.Clear()
        e.Params.TrySetValue("makcb", maKCB_ID, True)
        e.Params.TrySetValue("matralai", oDrDortalorPhieu_("matralai"), True)
    End Sub

    ''' <summary>A returned quantity must be a number from 0 up to what is left (conlai) plus this slip's share (datra).</summary>
    Private Sub dtgChiTietTra_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dtgChiTietTra.CellValidating
        ' Validation is skipped outside add or edit mode, for columns other than dgvctralai, and
        ' for an empty entry, which clears the quantity.
        If TrangThaiThemSua < 0 OrElse dtgChiTietTra.Columns(e.ColumnIndex).Name <> "dgvctralai" OrElse e.FormattedValue.ToString = "" Then Exit Sub
        Dim r As DataRowView = TryCast(dtgChiTietTra.Rows(e.RowIndex).DataBoundItem, DataRowView)
        If r Is Nothing Then Exit Sub
        ' ThayTheRong turns a null into 0 here. The limit is the quantity still open plus what
        ' this slip already returns, so conlai 3 and datra 2 allow up to 5: 5.5 is rejected and 0
        ' is accepted.
        Dim toiDa As Decimal = ThayTheRong(r("conlai"), True) + ThayTheRong(r("datra"), True)
        ' When the limit is 0 or less, any non-empty entry is rejected, including 0.
        If toiDa <= 0 Then
            ThongBao.Hien(90561)
            e.Cancel = True
        ElseIf Not IsNumeric(e.FormattedValue) OrElse CDec(e.FormattedValue) < 0 OrElse CDec(e.FormattedValue) > toiDa Then
            ThongBao.Hien(90555, FormatNumber(toiDa, 2, 0))
            e.Cancel = True
        End If
    End Sub

    Private Sub dtgChiTietTra_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dtgChiTietTra.CurrentCellDirtyStateChanged
        ' rowEdit marks that a cell in the row was actually edited, and RowValidated acts only
        ' when it is set.
        If dtgChiTietTra.IsCurrentCellDirty Then rowEdit = True
    End Sub

    ''' <summary>Keeps the grid from showing its own error dialog for a value it can't convert.</summary>
    Private Sub dtgChiTietTra_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dtgChiTietTra.DataError
    End Sub

    ''' <summary>
    ''' An edited line gets its totals again (tongtra, datra, conlai, thanhtien); while a stored slip is edited the
    ''' line is saved at once (settralaict), as frmTraLaiThuocVatTu does.
    ''' </summary>
    Private Sub dtgChiTietTra_RowValidated(sender As Object, e As DataGridViewCellEventArgs) Handles dtgChiTietTra.RowValidated
        ' A row that was only tabbed through is neither recomputed nor saved.
        If Not rowEdit Then Exit Sub
        Dim drv As DataRowView = TryCast(dtgChiTietTra.Rows(e.RowIndex).DataBoundItem, DataRowView)
        If drv Is Nothing Then Exit Sub
        Dim row As DataRow = drv.Row
        ' These locals hold the totals from before the edit, so the later assignments do not
        ' affect the arithmetic.
        Dim tralai As Decimal = ThayTheRong(row("tralai"), True), datra As Decimal = ThayTheRong(row("datra"), True), tongtra As Decimal = ThayTheRong(row("tongtra"), True)
        ' The line is saved at once only in edit mode with a slip selected. In add mode only the
        ' local totals change, and btnLuu writes the lines later.
        If TrangThaiThemSua = 1 AndAlso Not IsNothing(oDrDortalorPhieu_) Then
            Dim kq As Object = duLieuLamViec_.StoredExecReturn("[settralaict]", msg, New String() {"output", "8"},
                                                               New Object() {"matralaict", SqlDbType.Int, If(IsDBNull(row("matralaict")), 0, row("matralaict")),
                                                                             "matralai", SqlDbType.Int, oDrDortalorPhieu_("matralai"),
                                                                             "mathanhtoan", SqlDbType.Int, row("mathanhtoan"),
                                                                             "mathanhtoanct", SqlDbType.BigInt, row("mathanhtoanct"),
                                                                             "soluong", SqlDbType.Decimal, tralai,
                                                                             "dongia", SqlDbType.Decimal, row("dongia"),
                                                                             "thanhtien", SqlDbType.Decimal, tralai * ThayTheRong(row("dongia"), True),
                                                                             "makk", SqlDbType.Int, row("makk"),
                                                                             "mahh", SqlDbType.Int, row("mahh"),
                                                                             "ct", SqlDbType.Int, oDrDortalorPhieu_("ct"),
                                                                             "output", SqlDbType.Int, 0})
            If IsNothing(kq) Then
                ' RejectChanges puts back the row's last accepted values, undoing the typed
                ' quantity, and the totals are not recomputed.
                row.RejectChanges()
                ThongBao.Hien(71400, msg)
                Exit Sub
            End If
            ' The returned id is stored so that a later edit of the same row sends this id instead
            ' of 0.
            row("matralaict") = kq(0)
            TuDongDieuChinh(row("mathanhtoanct"))
        End If
        ' tongtra - datra removes this slip's old share before the new one is added. For example,
        ' soluong 10, tongtra 6, datra 2 and tralai 3 give tongtra 7 and conlai 3.
        row("conlai") = ThayTheRong(row("soluong"), True) - (tongtra - datra + tralai)
        row("tongtra") = tongtra - datra + tralai
        ' A cleared entry leaves datra as DBNull and tralai as 0, so with tongtra 6 and datra 2
        ' the new tongtra is 4.
        row("datra") = If(row("tralai").ToString = "", DBNull.Value, CObj(tralai))
        row("thanhtien") = tralai * ThayTheRong(row("dongia"), True)
        ' AcceptChanges makes these the row's accepted values, so a later RejectChanges returns to
        ' them.
        row.AcceptChanges()
        rowEdit = False
    End Sub

    ''' <summary>Leaving the slip header while adding or editing goes on to its lines.</summary>
    Private Sub pancuongphieu_Validated(sender As Object, e As EventArgs) Handles pancuongphieu.Validated
        If TrangThaiThemSua < 0 Then Exit Sub
        ' Focus moves to the line grid so that quantities can be entered next.
        dtgChiTietTra.Focus()
    End Sub

    ''' <summary>A header field changed while a stored slip is edited: it is saved when the field is left.</summary>
    Private Sub txtLyDo_TextChanged(sender As Object, e As EventArgs) Handles txtLyDo.TextChanged, txtNguoiNhan.TextChanged, txtNguoiTra.TextChanged, ucdatengay.ValueChanged
        ' bDangNap keeps values that are loaded into the fields from counting as user edits.
        If Not bDangNap AndAlso TrangThaiThemSua = 1 Then bSuaDortalor_ = True
    End Sub

    ''' <summary>
    ''' Leaving a changed header field of a stored slip saves the header (settralai), after the date (90545) and
    ''' returner (90546) checks; leaving the reason goes on to the lines.
    ''' </summary>
    Private Sub txtLyDo_Validated(sender As Object, e As EventArgs) Handles txtLyDo.Validated, txtNguoiNhan.Validated, txtNguoiTra.Validated, ucdatengay.Validated
        ' The header is saved only in edit mode, after a field changed, and with a slip selected.
        ' In add mode these fields are saved by btnLuu.
        If TrangThaiThemSua = 1 AndAlso bSuaDortalor_ AndAlso Not IsNothing(oDrDortalorPhieu_) Then
            If ucdatengay.Value > ModLinhHel.Now(Nothing) Then
                ThongBao.Hien(90545, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                ' A failed check keeps bSuaDortalor_ set, so leaving a field again tries the save
                ' again.
                Exit Sub
            ElseIf txtNguoiTra.Text = "" Then
                ThongBao.Hien(90546, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                Exit Sub
            End If
            ' settralai rewrites the whole header from the current fields. An empty receiver Tag
            ' is sent as DBNull, and daDuyet is sent as both duyet and ttduyet.
            If Not duLieuLamViec_.StoredExec("settralai", msg, New Object() {"matralai", SqlDbType.Int, oDrDortalorPhieu_("matralai"),
                                                                              "sophieu", SqlDbType.NVarChar, txtSoPhieu.Text,
                                                                              "makcb", SqlDbType.NVarChar, smakcb,
                                                                              "ngay", SqlDbType.DateTime, ucdatengay.Value,
                                                                              "manv", SqlDbType.NVarChar, iNguoiDungID_,
                                                                              "ailam", SqlDbType.NVarChar, AiLam(),
                                                                              "nguoitra", SqlDbType.NVarChar, txtNguoiTra.Tag,
                                                                              "nguoinhan", SqlDbType.NVarChar, If(ModGiapSys.IsNullOrEmpty(txtNguoiNhan.Tag), DBNull.Value, txtNguoiNhan.Tag),
                                                                              "duyet", SqlDbType.Bit, daDuyet,
                                                                              "lydo", SqlDbType.NVarChar, txtLyDo.Text,
                                                                              "ct", SqlDbType.Int, oDrDortalorPhieu_("ct"),
                                                                              "ttduyet", SqlDbType.Bit, daDuyet}) Then
                ThongBao.Hien(71400, msg)
                Exit Sub
            End If
            LuuVetNguoiDung(DuLieuLV.NhapLieu, LayDuLieuLuuVet(oDrDortalorPhieu_, "phiếu trả lại dịch vụ", 0, "", True), "Trả lại dịch vụ", 0, "")
            bSuaDortalor_ = False
        End If
        ' Focus moves only when the reason field is the one being left, and
        ' pancuongphieu_Validated does nothing in mode -1.
        If sender Is txtLyDo Then pancuongphieu_Validated(pancuongphieu, e)
    End Sub
End Class

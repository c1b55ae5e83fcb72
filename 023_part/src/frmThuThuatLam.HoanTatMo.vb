' Handles the buttons of frmThuThuatLam that act on the rows ticked in oDtTT_ (chon = 1) and on
' the first row of oDtPT_. btnThuongQuy opens a WPhauThuatChuyenMoChon dialog and, on OK, copies
' its chosen record, texts, dates, image and staff rows into the form's controls and oDtTH_.
' btnHoanTat and btnTraBenhNhan are two-state toggles whose state is kept in the button's Tag (0
' or DBNull is the first state, anything else the second). Each runs guard checks, calls the
' matching PT routine, then mirrors a successful result into the row, the button and the checkbox.
' btnTuTruc and btnYLenh open WToDieuTri, and btnTaiLai reloads the list.
Imports LrSystemCore
Imports LrHelperCore
Imports LrSystem30

Partial Public Class frmThuThuatLam
    Inherits System.Windows.Forms.Form

#Region "Hic, nhân viên yêu cầu làm ở đây luôn"

    Private Sub btnThuongQuy_Click(sender As Object, e As EventArgs) Handles btnThuongQuy.Click
        ' Acts only while bThem_ is set.
        If bThem_ = False Then Exit Sub
        Dim MaBenhNhan As String = sMaKcb_
        Dim LoaiDongY As Integer = 0
        Dim TuCHKPT As Boolean = False
        Dim TuMoDemSoPT As Boolean = True
        ' Any nonzero result from TrangThai stops here. In this handler it runs before the
        ' permission check, which is the reverse of the order used in btnHoanTat and
        ' btnTraBenhNhan.
        If TrangThai(MaBenhNhan, LoaiDongY, TuCHKPT, TuMoDemSoPT, 0, Nothing) <> 0 Then Exit Sub
        If Not CheckQuyen(LoaiQuyen.Mo, "DuyetMo", ChucNang.cnNhap, "", True, "", "", True) Then Exit Sub
        Dim dlr As DialogResult = Windows.Forms.DialogResult.Cancel
        Dim sMaJalnolioHangHoa As String = ""
        Dim sMaLoaiPTTT As String = ""
        Dim sMaThanhToanCT As String = ""
        ' Builds three comma lists from the ticked rows. sMaLoaiPTTT keeps every value, duplicates
        ' included. The mahh and mathanhtoanct lists drop duplicates by wrapping both the list and
        ' the value in commas, so "5" is not matched inside "15": ",15," does not contain ",5,".
        ' Ticked mahh values 5, 5 and 7 give "5,7".
        For Each drx As DataRow In oDtTT_.Select("chon = 1")
            sMaLoaiPTTT &= "," & drx("maloaipttt").ToString()
            If Not ("," & sMaJalnolioHangHoa & ",").Contains("," & IsNullOrEmpty(drx("mahh").ToString(), 0) & ",") Then
                sMaJalnolioHangHoa &= (If(sMaJalnolioHangHoa.Length > 0, ",", "")) & IsNullOrEmpty(drx("mahh").ToString(), 0)
            End If
            If Not ("," & sMaThanhToanCT & ",").Contains("," & IsNullOrEmpty(drx("mathanhtoanct").ToString(), 0) & ",") Then
                sMaThanhToanCT &= (If(sMaThanhToanCT.Length > 0, ",", "")) & IsNullOrEmpty(drx("mathanhtoanct").ToString(), 0)
            End If
        Next
        ' sMaJalnolioHangHoa is passed through IsNullOrEmpty with "0" before it reaches the
        ' dialog. sMaThanhToanCT gets no such step.
        sMaJalnolioHangHoa = IsNullOrEmpty(sMaJalnolioHangHoa, "0")
        ' Takes the smallest thoigianlamktv among the ticked rows and leaves zeros out, so an
        ' unset 0 never wins. When no row matches, Compute returns DBNull, and that value goes
        ' through ValNothing.
        Dim nThoiGianLamKTV As Integer = ValNothing(oDtTT_.Compute("MIN(thoigianlamktv)", "thoigianlamktv <> 0 AND chon = 1"))
        ' The loop puts a comma before every code, so the first one is cut off: ",3,3,4" becomes
        ' "3,3,4".
        If sMaLoaiPTTT <> "" Then sMaLoaiPTTT = sMaLoaiPTTT.Substring(1)
        ' The dialog starts with the current time as dd/MM/yyyy HH:mm and the makk and maphong of
        ' the room selected in cboPhongLam.
        Dim oWPhauThuatChuyenMoChon As New WPhauThuatChuyenMoChon(Now(Nothing).ToString("dd/MM/yyyy HH:mm"), True, cboPhongLam.SelectedItem("makk"), cboPhongLam.SelectedItem("maphong"), "", sMaLoaiPTTT, nThoiGianLamKTV)
        oWPhauThuatChuyenMoChon.WBaseToObject(Nothing)
        oWPhauThuatChuyenMoChon.mahhs = sMaJalnolioHangHoa
        oWPhauThuatChuyenMoChon.mathanhtoancts = sMaThanhToanCT
        Dim dlogs
        ' dlr starts as Cancel, so nothing below runs unless this call leaves it at OK. dlogs
        ' holds the returned form so that its cboMau can be read later.
        dlogs = OpenNewFormWBase(oWPhauThuatChuyenMoChon, "", "", True, Me, dlr, False)
        If dlr = DialogResult.OK Then
            'khai bao de mo
            Dim sKyTu1 As String = "'_bHoanTatMoKhiChonThuongQuyThuThuat'"
            ' If the thietlaphethong row for this key has a giatri that converts to a nonzero
            ' integer, chkHoanTatMo is ticked. This block never unticks it.
            Dim sTruyVan As String = "Select * From dbo.thietlaphethong Where mathietlap = " & sKyTu1
            Dim oDt As DataTable = duLieuLamViec_.LayBangDL(sTruyVan, "", False)
            If oDt IsNot Nothing Then
                If oDt.Rows.Count > 0 Then
                    If Convert.ToInt32(oDt.Rows(0)("giatri").ToString().Trim()) Then
                        chkHoanTatMo.Checked = True
                    End If
                End If
            End If
            'het khai bao de mo
            Dim dropThem As DataRow = oWPhauThuatChuyenMoChon.BanGhi
            ' With no chosen record the handler ends here, but the checkbox may already have been
            ' ticked above.
            If dropThem Is Nothing Then Exit Sub
            txtMaHinhThucPT.LrGiaTri(False) = dropThem("mahinhthucpt").ToString()
            txtmaphanloai.LrGiaTri(False) = dropThem("maphanloai").ToString()
            txtMaCalralixPhapPT.LrGiaTri(False) = dropThem("maphuongphappt").ToString()
            txtMaCalralixPhapTD.LrGiaTri(False) = dropThem("maphuongphaptd").ToString()
            txtMoTa.Text = oWPhauThuatChuyenMoChon.MoTa.ToString().Trim()
            txtQuariMex.Text = oWPhauThuatChuyenMoChon.QuariMex.ToString().Trim()
            txtHoiChan.Text = oWPhauThuatChuyenMoChon.HoiChan.ToString().Trim()
            txtGhiChu.Text = oWPhauThuatChuyenMoChon.GhiChu.ToString().Trim()
            ' An empty path clears both the image and the Tag. Otherwise the file is fetched
            ' through clsFileServer_, shown, and its path is kept in Tag.
            If dropThem("duongdanluocdo").ToString() = "" Then

                ptbLuocDo.Tag = ""
                ptbLuocDo.BackgroundImage = Nothing
            Else
                Dim brBuffer As Byte() = clsFileServer_.GetFile(dropThem("duongdanluocdo").ToString(), 0, -1)
                If brBuffer IsNot Nothing Then
                    Using ms = New IO.MemoryStream(brBuffer, 0, brBuffer.Length)
                        ms.Write(brBuffer, 0, brBuffer.Length)
                        ' The image is built from a second stream over the same buffer, not from
                        ' ms.
                        ptbLuocDo.BackgroundImage = Drawing.Image.FromStream(New IO.MemoryStream(brBuffer, 0, brBuffer.Length))
                        ptbLuocDo.Tag = dropThem("duongdanluocdo").ToString()
                        If Not IsNothing(bAnhLD) Then
                            ' The Anh0 entry in bAnhLD is replaced only when the key already
                            ' exists. No new entry is ever added here.
                            If bAnhLD.ContainsKey("Anh0") Then bAnhLD.Item("Anh0") = ImageToByteArray(ptbLuocDo.BackgroundImage)
                        End If
                    End Using
                End If
            End If
            txtNgayBatDauMo.Value = oWPhauThuatChuyenMoChon.NgayBatDau
            txtNgayKetThucMo.Value = oWPhauThuatChuyenMoChon.NgayKetThuc
            txtNgayKetThucTH.Value = oWPhauThuatChuyenMoChon.NgayKetThucTH
            cboInstrumentID.SelectedValue = oWPhauThuatChuyenMoChon.InstrumentID
            ' dlogs has no declared type, so the cboMau access is resolved at run time. The value
            ' is copied only when the dialog has a selection.
            If Not IsNothing(dlogs.cboMau.SelectedValue) Then
                cboMau.SelectedValue = dlogs.cboMau.SelectedValue
            End If

            Dim oTH_ As DataTable = oWPhauThuatChuyenMoChon.BangNTH
            If oTH_ IsNot Nothing Then
                For Each drNTH As DataRow In oTH_.Rows
                    ' Skips rows marked bold and rows with no manv.
                    If CBool(drNTH("bold")) OrElse drNTH("manv").ToString() = "" Then Continue For
                    Dim drNewTH As DataRow = oDtTH_.NewRow
                    ' Copies only the columns that both tables share. Columns that exist only in
                    ' oDtTH_ keep their defaults.
                    For Each c As DataColumn In oDtTH_.Columns
                        If oTH_.Columns.Contains(c.ColumnName) Then drNewTH(c.ColumnName) = drNTH(c.ColumnName)
                    Next
                    ' New rows are added after any existing rows rather than replacing them.
                    oDtTH_.Rows.Add(drNewTH)
                Next
                ' The grid is rebound so that the appended rows appear.
                oGridGrouper.DataSource = oDtTH_
            End If
        End If


    End Sub
#End Region
#Region "Kê toa PT trực tiếp"
    Private Sub btnTuTruc_Click(sender As Object, e As EventArgs) Handles btnTuTruc.Click
        ' Opens only when neither add nor edit mode is on and oDtPT_ has rows. Rows.Count is used
        ' as a Boolean, so any nonzero count passes. The first row always supplies the codes.
        If Not (bThem_ OrElse bSua_) AndAlso oDtPT_ IsNot Nothing AndAlso oDtPT_.Rows.Count Then
            Dim dr As DataRow = oDtPT_.Rows(0)
            Dim oDT As New WToDieuTri(sMaKcb_, ValNothing(dr("makhambenh")), ValNothing(dr("madieutri")), 1, True, _
                                      ValNothing(dr("mathanhtoanct")), True, ValNothing(dr("makhambenh")) = Nothing, KeYLenh.KeYLenh, 0, True, False)
            OpenNewFormWBase(oDT, "", "PHÒNG MỔ: Kê tủ trực", True, Me, Windows.Forms.DialogResult.Cancel, False)
        End If
    End Sub
    ''' <summary>
    ''' Works the same way as btnTuTruc, except that the fourth argument is 0 and the caption
    ''' differs.
    ''' </summary>
    Private Sub btnYLenh_Click(sender As Object, e As EventArgs) Handles btnYLenh.Click
        If Not (bThem_ OrElse bSua_) AndAlso oDtPT_ IsNot Nothing AndAlso oDtPT_.Rows.Count Then
            Dim dr As DataRow = oDtPT_.Rows(0)
            Dim oDT As New WToDieuTri(sMaKcb_, ValNothing(dr("makhambenh")), ValNothing(dr("madieutri")), 0, True, _
                                      ValNothing(dr("mathanhtoanct")), True, ValNothing(dr("makhambenh")) = Nothing, KeYLenh.KeYLenh, 0, True, False)
            OpenNewFormWBase(oDT, "", "PHÒNG MỔ: Kê tiêu hao", True, Me, Windows.Forms.DialogResult.Cancel, False)
        End If
    End Sub
#End Region
#Region "Hoàn tất mổ"
    Private Sub btnHoanTat_Click(sender As Object, e As EventArgs) Handles btnHoanTat.Click
        Cursor = Cursors.WaitCursor
        ' Every exit through GoTo Thoat restores the cursor. The single Exit Sub further down
        ' resets the cursor itself first.
        If bThem_ OrElse bSua_ OrElse dgvTT.RowCount = 0 Then GoTo Thoat
        ' The tick count is taken from a copy of the filtered view, so only visible rows count.
        ' Exactly one ticked row is required: none shows message 52752, more than one shows 52753.
        Dim dtTT = oDtTT_.DefaultView.ToTable
        Dim drArr As DataRow() = dtTT.Select("chon = 1")
        If drArr.Length = 0 Then
            ThongBao.Hien(52752, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            GoTo Thoat
        ElseIf drArr.Length <> 1 Then
            ThongBao.Hien(52753, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            GoTo Thoat
        End If
        If oDtPT_ Is Nothing OrElse oDtPT_.Rows.Count = 0 Then
            ThongBao.Hien(52756, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            GoTo Thoat
        End If
        ' The row's index in the view copy is used as the grid row index to move the current cell
        ' onto the ticked row.
        Dim nR As Integer = dtTT.Rows.IndexOf(drArr(0))
        If nR <> dgvTT.CurrentRow.Index Then dgvTT.CurrentCell = dgvTT(0, nR)
        ' ToTable rows are copies, so the handler selects again from oDtTT_ itself with the view
        ' filter plus chon = 1. This way the hoantatmo write below reaches the real row. For
        ' example, the filter "maphong = 3" becomes "maphong = 3 And chon = 1".
        Dim sRF = oDtTT_.DefaultView.RowFilter
        If sRF.Length > 0 Then
            sRF &= " And chon = 1"
        Else
            sRF = "chon = 1"
        End If
        drArr = oDtTT_.Select(sRF)

        If Not CheckQuyen(LoaiQuyen.Mo, "DuyetMo", ChucNang.cnNhap, "", True, "", "", True) Then GoTo Thoat
        Dim MaBenhNhan As String = sMaKcb_
        Dim LoaiDongY As Integer = 0
        Dim TuCHKPT As Boolean = False
        Dim TuMoDemSoPT As Boolean = True
        If TrangThai(MaBenhNhan, LoaiDongY, TuCHKPT, TuMoDemSoPT, 0, Nothing) <> 0 Then GoTo Thoat
        If IsDBNull(btnHoanTat.Tag) OrElse btnHoanTat.Tag = 0 Then 'chưa hoàn tất
            ' Completing requires both staff checks, KiemSoatNTH(True) and checkNTH, to pass. The
            ' undo path skips them.
            If Not KiemSoatNTH(True) OrElse checkNTH() = False Then
                GoTo Thoat
            End If
            ' On success the button switches to the undo label, Tag becomes 1, and the row and
            ' checkbox are set. If the call fails, nothing changes, but AcceptChanges and NutBam
            ' still run.
            If PTHoanTatMo(drArr(0)("makcb").ToString(), CLng(drArr(0)("maphauthuat")), sHoTen_, drArr(0)("sophieu").ToString() & "-" & drArr(0)("tendichvu").ToString(), "", True) Then
                btnHoanTat.Image = My.Resources.Huy
                btnHoanTat.Text = _HUYHOANTAT_
                btnHoanTat.Tag = 1
                drArr(0)("hoantatmo") = 1
                chkHoanTatMo.Checked = True
            End If
        Else 'đã hoàn tất
            ' Undoing requires three things: PTTrangThai with "100" must pass, the row must have
            ' no daky value, and DuocPhepLam on maailam must pass.
            If Not PTTrangThai(drArr(0)("makcb").ToString(), ValNothing(drArr(0)("maphauthuat")), "100") Then GoTo Thoat
            If IsDBNull(drArr(0)("daky"), "").ToString() <> "" Then
                ThongBao.Hien(ThongBao.NoiDung(53093) & vbNewLine & "Hãy hủy ký trước!")
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            If Not DuocPhepLam(ValNothing(drArr(0)("maailam")), "", True, "") Then GoTo Thoat
            If PTHuyHoanTatMo(drArr(0)("makcb").ToString(), CLng(drArr(0)("maphauthuat")), sHoTen_, drArr(0)("sophieu").ToString() & "-" & drArr(0)("tendichvu").ToString(), "", True) Then
                btnHoanTat.Image = My.Resources.Ok
                btnHoanTat.Text = _HOANTATMO_
                btnHoanTat.Tag = 0
                drArr(0)("hoantatmo") = 0
                chkHoanTatMo.Checked = False
            End If
        End If
        ' AcceptChanges stops the local flag change from counting as a pending row edit. NutBam is
        ' then called with the same code used after btnTraBenhNhan.
        drArr(0).AcceptChanges()
        NutBam(10121113)
Thoat:
        Cursor = Cursors.Default
    End Sub
#End Region

#Region "Trả bệnh nhân"
    Private Sub btnTraBenhNhan_Click(sender As Object, e As EventArgs) Handles btnTraBenhNhan.Click
        Cursor = Cursors.WaitCursor
        ' Uses the same selection, filter and guard sequence as btnHoanTat, but has no staff
        ' checks, no signature check and no DuocPhepLam check. The toggle is on datra.
        If bThem_ OrElse bSua_ OrElse dgvTT.RowCount = 0 Then GoTo Thoat
        Dim dtTT = oDtTT_.DefaultView.ToTable
        Dim drArr As DataRow() = dtTT.Select("chon = 1")
        If drArr.Length = 0 Then
            ThongBao.Hien(52752, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            GoTo Thoat
        ElseIf drArr.Length <> 1 Then
            ThongBao.Hien(52753, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            GoTo Thoat
        End If
        If oDtPT_ Is Nothing OrElse oDtPT_.Rows.Count = 0 Then
            ThongBao.Hien(52756, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            GoTo Thoat
        End If
        Dim nR As Integer = dtTT.Rows.IndexOf(drArr(0))
        If nR <> dgvTT.CurrentRow.Index Then dgvTT.CurrentCell = dgvTT(0, nR)
        Dim sRF = oDtTT_.DefaultView.RowFilter
        If sRF.Length > 0 Then
            sRF &= " And chon = 1"
        Else
            sRF = "chon = 1"
        End If
        drArr = oDtTT_.Select(sRF)
        If Not CheckQuyen(LoaiQuyen.Mo, "DuyetMo", ChucNang.cnNhap, "", True, "", "", True) Then GoTo Thoat

        Dim MaBenhNhan As String = sMaKcb_
        Dim LoaiDongY As Integer = 0
        Dim TuCHKPT As Boolean = False
        Dim TuMoDemSoPT As Boolean = True
        If TrangThai(MaBenhNhan, LoaiDongY, TuCHKPT, TuMoDemSoPT, 0, Nothing) <> 0 Then GoTo Thoat

        ' Tag 0 or DBNull means PTTraBN runs. Any other value runs PTHuyTraBN. The button and row
        ' change only when the call succeeds.
        If IsDBNull(btnTraBenhNhan.Tag) OrElse btnTraBenhNhan.Tag = 0 Then
            If PTTraBN(drArr(0)("makcb").ToString(), CLng(drArr(0)("maphauthuat")), sHoTen_, "", True) Then
                btnTraBenhNhan.Image = My.Resources.Huy
                btnTraBenhNhan.Text = _HUYTRABENHNHAN_
                btnTraBenhNhan.Tag = 1
                drArr(0)("datra") = 1
            End If
        Else
            If PTHuyTraBN(drArr(0)("makcb").ToString(), CLng(drArr(0)("maphauthuat")), sHoTen_, "", True) Then
                btnTraBenhNhan.Image = My.Resources.Ok
                btnTraBenhNhan.Text = _TRABENHNHAN_
                btnTraBenhNhan.Tag = 0
                drArr(0)("datra") = 0
            End If
        End If
        drArr(0).AcceptChanges()
        NutBam(10121113)
Thoat:
        Cursor = Cursors.Default
    End Sub

#End Region

    Private Sub btnTaiLai_Click(sender As Object, e As EventArgs) Handles btnTaiLai.Click
        ' Rebuilds the list through LayDanhSach.
        LayDanhSach()
    End Sub
End Class

' Saves a new return slip of medicines and supplies for the visit in smakcb_, then brings the
' billing figures up to date. The save button's handler runs a chain of checks on the form and
' stops at the first one that fails. It then stores the slip header through one stored procedure
' and reads back its generated key. Each returned line is stored through a second procedure that
' takes that key. Afterwards it runs an over-return check, recalculates the charges, reloads the
' return list and can hand the slip to the approve button's handler.
#Region "Imports"

Imports System.Xml.Serialization
Imports LrCommon30
Imports LrSystemCore
Imports LrHelperCore
Imports CommonComponents

#End Region 'Imports

Partial Public Class frmTraLaiThuocVatTu
    Inherits System.Windows.Forms.Form

#Region "Khai báo Module"

#End Region

#Region "Sự kiện click - Checked ON/OFF ..."

    ''' <summary>
    ''' The checks and inserts run only when TrangThaiThemSua is 0. In any other state the handler
    ''' goes straight to the over-return check, the recalculation and the reload at the end. Every
    ''' exit taken before the header is stored leaves the database untouched.
    ''' </summary>
    Private Sub btnLuu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLuu.Click

        ' When DaChuyenKhoa returns True the handler stops before any check or write.
        If (Uc_HanhChinh.DaChuyenKhoa(bLaNoiTru, True, "", True)) Then
            Exit Sub
        End If
        ' This flag is set only when a detail line fails to store, and it then blocks the
        ' automatic approval at the end.
        Dim bLoiChiTiet As Boolean = False

        If (TrangThaiThemSua = 0) Then

            ' With this setting on, the whole save is blocked if any line marked for return has a
            ' payment detail that already belongs to a receipt with guilenthue = 1.
            If (ModThietLap.bCamtrakhidaxuatHDDT) Then
                ' Single quotes in the visit code are doubled so the value stays inside the SQL
                ' string literal. The result holds the detail keys that the lookup below matches
                ' against.
                Dim dtMCT As DataTable = duLieuLamViec_.LayBangDL("Select b2.mathanhtoanct From thuchi b1 (Nolock) Join thuchict b2 (Nolock) On b1.mathuchi=b2.mathuchi And b1.makcb ='" & Replace(smakcb_, "'", "''") & "' And b1.guilenthue =1", "", False)

                Dim arrPhieuDaXuat() As String = New String() {}
                For Each drCTTra As DataRow In dtTraLaiCT.Rows
                    If Not IsDBNull(drCTTra("tralai")) AndAlso drCTTra("tralai").ToString <> "" Then
                        ' The filter is built by concatenation, for example "mathanhtoanct=4512",
                        ' so the key is compared as a bare value without quotes.
                        If dtMCT.Select("mathanhtoanct=" & drCTTra("mathanhtoanct")).Length > 0 Then
                            ReDim Preserve arrPhieuDaXuat(UBound(arrPhieuDaXuat) + 1)
                            arrPhieuDaXuat(UBound(arrPhieuDaXuat)) = "SP:" & drCTTra("phieuthanhtoan") & " -HH:" & drCTTra("maview") & "-" & drCTTra("tenhh")
                        End If
                    End If
                Next

                ' All blocked lines are listed in one message before the exit, one per line, each
                ' showing its slip, item code and item name.
                If arrPhieuDaXuat.Length > 0 Then
                    MsgBox("Có chi tiết đã xuất hóa đơn điện tử không thể lưu:" & vbCrLf & Join(arrPhieuDaXuat, vbCrLf), MsgBoxStyle.Critical, "Thông báo", Nothing, 0)
                    Exit Sub
                End If
            End If

            ' For the single facility code in this list, the reason box must be filled in.
            If {"01939"}.Contains(ModThietLap.sMaCoSoKCB) Then
                If txtLyDo.Text = "" Then
                    txtLyDo.Focus()
                    MsgBox("Ghi chú không được để trống!", MsgBoxStyle.Critical, "Thông báo", Nothing, 0)
                    Exit Sub
                End If
            End If

            ' An empty date exits silently and moves focus to the date box. A date later than the
            ' current time, or an empty returner name, shows a numbered message instead.
            If (ucdateNgay.Text = "") Then
                ucdateNgay.Focus()
                Exit Sub
            ElseIf ucdateNgay.Value > Now Then
                ThongBao.Hien(90545, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                ucdateNgay.Focus()
                Exit Sub
            ElseIf (txtNguoiTra.Text = "") Then
                ThongBao.Hien(90546, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                txtNguoiTra.Focus()
                Exit Sub
            End If
            'Lấy danh sách hàng hóa cần trả
            'Lấy những hàng có đánh dấu trả
            Dim arrRow() As DataRow = dtTraLaiCT.Select("ISNULL(datra,0) > 0")
            ' The filter treats a null datra as 0, so only rows with a positive returned quantity
            ' are counted here. The insert loop further down picks rows by a non-empty tralai
            ' value instead.
            If arrRow.Length = 0 Then
                ThongBao.Hien(90558, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                Exit Sub
            End If

            ' These are distinct lists. The detail pelrimex go to the ordering-date check, and the
            ' store pelrimex are counted. For example, stores 3, 3 and 5 give {3, 5}, which has length
            ' 2.
            Dim arrCTLinh() As String = New String() {}
            Dim arrKKXuat() As Int32 = New Integer() {}
            For Each drTra As DataRow In arrRow
                ' Each key is added only once, in the order it is first seen, so duplicates across
                ' rows collapse.
                If Not arrCTLinh.Contains(drTra("mathanhtoanct")) Then
                    ReDim Preserve arrCTLinh(UBound(arrCTLinh) + 1)
                    arrCTLinh(UBound(arrCTLinh)) = drTra("mathanhtoanct")
                End If
                If Not arrKKXuat.Contains(drTra("makkxuat")) Then
                    ReDim Preserve arrKKXuat(UBound(arrKKXuat) + 1)
                    arrKKXuat(UBound(arrKKXuat)) = drTra("makkxuat")
                End If
            Next

            ' With the checkbox ticked, lines drawn from two or more distinct source stores are
            ' refused.
            If chkCamHon2Kho.Checked Then
                If arrKKXuat.Length > 1 Then
                    MsgBox("Chỉ được trả lại cùng kho!", MsgBoxStyle.Critical, "Thông báo", Nothing, 0)
                    Exit Sub
                End If
            End If

            ' The joined pelrimex look like "101,102". This check shows its own message when it fails.
            If Not checkNgayKeYLenh(ucdateNgay.Value, Join(arrCTLinh, ",")) Then
                Exit Sub
            End If

            ' The returner's ID is taken from the text box's Tag, while its displayed text is used
            ' only in the message.
            If Not CheckChamCong(txtNguoiTra.Tag, ucdateNgay.Value) Then
                MsgBox("Nhân viên <" & txtNguoiTra.Text & "> không đi làm trong ngày <" & ucdateNgay.Text & ">", MsgBoxStyle.Critical, "Thông báo", Nothing, 0)
                Exit Sub
            End If

            ' This value is computed once and written to the header and to every detail line.
            Dim ngayct As Integer = getNgayDKCT(maKCB_ID)

            ' The row is created from dtTraLai but added to it only after the database insert
            ' succeeds, so a failed insert leaves the table as it was.
            oDrDortalorPhieu_ = dtTraLai.NewRow
            ' The slip number comes from fSinhMa for column sophieu of table tralai, with "TL00"
            ' as the prefix argument.
            oDrDortalorPhieu_("sophieu") = fSinhMa("tralai", "sophieu", "TL00", "", "", False, False, "", "")
            oDrDortalorPhieu_("ngay") = ucdateNgay.Value
            oDrDortalorPhieu_("makcb") = smakcb_
            oDrDortalorPhieu_("manv") = iNguoiDungID_
            oDrDortalorPhieu_("nguoitra") = txtNguoiTra.Tag
            ' An empty receiver Tag is stored as a database null rather than as an empty string.
            oDrDortalorPhieu_("nguoinhan") = If(txtNguoiNhan.Tag.ToString = "", DBNull.Value, txtNguoiNhan.Tag)
            oDrDortalorPhieu_("duyet") = False
            oDrDortalorPhieu_("lydo") = txtLyDo.Text
            oDrDortalorPhieu_("ttduyet") = False
            oDrDortalorPhieu_("makk") = txtkhoake.Tag
            oDrDortalorPhieu_("ct") = ngayct

            ' The wait cursor stays on until the end of the handler. The header failure path below
            ' restores it itself before it exits.
            Me.Cursor = Cursors.WaitCursor

            ' The header is inserted with an Int output parameter. A Nothing result means the call
            ' failed; otherwise the first returned value becomes matralai, the key that every
            ' detail line is linked to.
            Dim obj As Object = duLieuLamViec_.StoredExecReturn("[themtralai]", msg, {"output", "8"},
                                               "sophieu", SqlDbType.NVarChar, oDrDortalorPhieu_("sophieu"),
                                               "makcb", SqlDbType.NVarChar, oDrDortalorPhieu_("makcb"),
                                               "ngay", SqlDbType.DateTime, oDrDortalorPhieu_("ngay"),
                                               "manv", SqlDbType.NVarChar, oDrDortalorPhieu_("manv"),
                                               "ailam", SqlDbType.NVarChar, AiLam(), "nguoitra", SqlDbType.NVarChar, oDrDortalorPhieu_("nguoitra"),
                                               "nguoinhan", SqlDbType.NVarChar, oDrDortalorPhieu_("nguoinhan"), "duyet", SqlDbType.Bit, oDrDortalorPhieu_("duyet"),
                                              "lydo", SqlDbType.NVarChar, oDrDortalorPhieu_("lydo"),
                                               "ttduyet", SqlDbType.Bit, oDrDortalorPhieu_("ttduyet"),
                                               "makk", SqlDbType.Int, oDrDortalorPhieu_("makk"),
                                               "ct", SqlDbType.Int, oDrDortalorPhieu_("ct"),
                                               "output", SqlDbType.Int, 0
                                               )
            If IsNothing(obj) Then
                ThongBao.Hien(71400, msg)
                Me.Cursor = Cursors.Default
                Exit Sub
            Else
                oDrDortalorPhieu_("matralai") = obj(0)
            End If

            dtTraLai.Rows.Add(oDrDortalorPhieu_)

            Dim slog As String = "phiếu trả lại"
            slog = LayDuLieuLuuVet(oDrDortalorPhieu_, slog, Nothing, "", True)
            LuuVetNguoiDung(DuLieuLV.Them, slog, " ", 0L, "")
            ' Marks the added row as unchanged, so it no longer counts as a pending insert in
            ' dtTraLai.
            oDrDortalorPhieu_.AcceptChanges()

            For Each dr As DataRow In dtTraLaiCT.Rows
                ' The amount is dongia times tralai. It stays 0 when either value is null or
                ' tralai is empty; for example, 12000 and 2.5 give 30000.
                Dim thanhtien As Decimal = 0
                Dim dg = dr("dongia")
                Dim st = dr("tralai")
                If (Not IsDBNull(dg)) AndAlso (Not IsDBNull(st)) AndAlso (st.ToString <> "") Then
                    thanhtien = dg * st
                End If

                '-------Cố tình thừa
                If (dr("tralai").ToString <> "") Then

                    ' matralaict is passed as 0. Unlike the header, this call sends maKCB_ID as
                    ' the visit code and ngayct as the date code.
                    obj = duLieuLamViec_.StoredExecReturn("settralaict", msg, {"output", "8"},
                                                            "matralaict", SqlDbType.Int, 0,
                                                            "matralai", SqlDbType.Int, oDrDortalorPhieu_("matralai"),
                                                             "mathanhtoan", SqlDbType.Int, dr("mathanhtoan"),
                                                            "mathanhtoanct", SqlDbType.BigInt, dr("mathanhtoanct"),
                                                               "soluong", SqlDbType.Decimal, dr("tralai"),
                                                              "dongia", SqlDbType.Decimal, dr("dongia"),
                                                               "thanhtien", SqlDbType.Decimal, thanhtien,
                                                               "sophieulinh", SqlDbType.NVarChar, dr("asophieulinh"),
                                                               "makkxuat", SqlDbType.Int, dr("makkxuat"),
                                                               "makk", SqlDbType.Int, dr("makk"),
                                                               "mahh", SqlDbType.Int, dr("mahh"),
                                                               "ct", SqlDbType.Int, ngayct,
                                                               "makcb", SqlDbType.NVarChar, maKCB_ID,
                                                               "madonnguyen", SqlDbType.Int, dr("madonnguyen"),
                                                                "khongtru", SqlDbType.Bit, dr("khongtru"),
                                                                 "lydokhongtru", SqlDbType.NVarChar, dr("lydokhongtru"),
                                                               "output", SqlDbType.Int, 0
                                                               )

                    ' If a line fails, the slip and any lines already stored stay saved. The
                    ' remaining lines are not sent, and the recalculation below still runs.
                    If IsNothing(obj) Then
                        ThongBao.Hien(71400, msg)
                        Me.Cursor = Cursors.Default
                        bLoiChiTiet = True
                        Exit For
                    Else
                        ' The element serves only to join its parts. Its Value returns them as one
                        ' plain-text string with line feeds, with each field's value between
                        ' braces.
                        Dim Message = New XElement("pre", ControlChars.Lf + "Thêm chi tiết trả lại dịch vụ:" + _
                                                   ControlChars.Lf + "matralai = {" + ControlChars.Lf, _
                                                   oDrDortalorPhieu_("matralai"), "},", ControlChars.Lf, _
                                                   "sophieu = {" + ControlChars.Lf, _
                                                   oDrDortalorPhieu_("sophieu"), "},", ControlChars.Lf, _
                                                   "mathanhtoanct = {" + ControlChars.Lf, _
                                                   dr("mathanhtoanct"), "},", ControlChars.Lf, _
                                                   "mathanhtoan = {" + ControlChars.Lf, _
                                                   dr("mathanhtoan"), "},", ControlChars.Lf, _
                                                   "makhoa = {" + ControlChars.Lf, _
                                                   dr("makk"), "}", ControlChars.Lf, _
                                                   "mahh = {" + ControlChars.Lf, _
                                                   dr("mahh"), "},", ControlChars.Lf, _
                                                   "soluong = {" + ControlChars.Lf, _
                                                   dr("tralai"), "},", ControlChars.Lf, _
                                                   "dongia = {" + ControlChars.Lf, _
                                                   dr("dongia"), "},", ControlChars.Lf, _
                                                   "thanhtien = {" + ControlChars.Lf, _
                                                   thanhtien, "}" + ControlChars.Lf + ControlChars.Lf).Value
                        sLog = Message
                        LuuVetNguoiDung(DuLieuLV.Them, sLog, "Trả lại dịch vụ", 0L, "")

                    End If
                End If

            Next
        End If

        ' This check runs on every save, whether or not a slip was inserted. Any rows it returns
        ' only trigger a warning listing their makcb values, and the save carries on.
        Dim dtKiemTra As DataTable = duLieuLamViec_.StoredToDatatable("SpCheckTraQuaSoLuong",
                                                msg,
                                                "makcb", SqlDbType.NVarChar, maKCB_ID)

        If Not IsNothing(dtKiemTra) AndAlso dtKiemTra.Rows.Count > 0 Then
            Dim arrBenhNhan() As String = (From r As DataRow In dtKiemTra.Rows
                                           Select r("makcb")).Cast(Of String).ToArray
            MsgBox("Bệnh nhân sau có số lượng trả > lượng kê!" & vbCrLf & "Mã KCB:" & Join(arrBenhNhan, ","), MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)
        End If

        ' msg is cleared so that the recalculation's message is not mixed with text left over from
        ' the earlier calls.
        msg = ""
        ' If the recalculation fails, message 90303 is shown, but the adjustment and reload below
        ' still run.
        If Not ClsThanhToan.TinhTienBN(maKCB_ID, TinhTienBNOptions.Cap_nhat_gia_tri_cac_dong_chi_phi, msg, Nothing) Then
            ThongBao.Hien(90303, msg)
        End If

        ' The adjustment, display refresh and state reset run in this order. The state is set to
        ' eChuaCo before the list for smakcb_ is reloaded.
        dieuchinhtralai(maKCB_ID)
        LuuHien()
        TrangThaiThemSua = enumTrangThai.eChuaCo
        loadTraLai(smakcb_)

        If bDuyetNgay AndAlso Not bLoiChiTiet Then
            ' Approval goes through the button's own handler, so its checks still apply. A slip
            ' whose lines were not all stored is not approved.
            btnDuyetTraLai.PerformClick()
        End If

        ' This restores the cursor on every path that reaches the end, including after a failed
        ' detail line.
        Me.Cursor = Cursors.Default


    End Sub

#End Region 'Sự kiện click - Checked ON/OFF ...


#Region "Load"


#End Region

#Region "IN"


#End Region

End Class

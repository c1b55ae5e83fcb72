' Saves one room-and-bed assignment for the current treatment record, held in oDr_ and identified
' by sMaKcb_ and iMaDieuTri_, after a chain of checks. The form fields are validated first, then
' pause overlaps, permissions and record status. When the form is neither adding nor editing, only
' the pause fields are stored. Otherwise the bed-occupancy rules and up to three server-side check
' procedures run before one insert or update procedure, chosen from bThem_ and bSytaNix_, writes
' the assignment. On success the method writes an audit entry, clears the add and edit flags and
' can reload the list.
Imports LrControlSys.ModControl
Imports LrDllSysCore.My.Resources
Imports LrPhieuKhamCore
Imports LrSystemCore
Imports LrSystemCore.ControlLrSys
Imports LrSystemCore.ModJalnolioSys
Imports LrSystemCore.ModMsgBox
Imports LrSystemCore.ModConnectData
Imports LrPhieuKhamCore.ModPhieuKhamGV
Imports LrSystemCore.Soldaren_ModPhanQuyen
Imports LrPhieuKhamCore.ModThuThuat
Imports LrHelperCore.ModGioHel
Imports LrHelperCore.ModThuThatHel
Imports LrHelperCore.ModQuavoVia
Imports LrHelperCore.ModJalnolioHel
Imports LrHelperCore.ModSoldarenHel

Partial Public Class frmXepPhongGiuong
    Inherits Form

    ''' <summary>
    ''' Returns True only when a save succeeds. Each failed check shows its message and returns
    ''' False. bNapLai applies only to the full-save path, and bSaoChep is passed only to
    ''' chkxepphonggiuong.
    ''' </summary>
    Private Function Luu(Optional bNapLai As Boolean = True, Optional bSaoChep As Boolean = False) As Boolean

        ' A DBNull Tag means nothing is selected in that lookup box. Department, room and bed are
        ' checked in this order, so only the first missing one is reported.
        If IsDBNull(txtMaKk2.Tag) Then
            DuaRaThongBao(Me, txtMaKk2, ThongBao.NoiDung(52840))
            Return False
        End If

        If IsDBNull(txtMaPhong2.Tag) Then
            DuaRaThongBao(Me, txtMaPhong2, ThongBao.NoiDung(52103))
            Return False
        End If

        If IsDBNull(txtMaGiuong2.Tag) Then
            DuaRaThongBao(Me, txtMaGiuong2, ThongBao.NoiDung(52104))
            Return False
        End If

        ' Exit Function here returns False, the default value of the Boolean result.
        If txtTuNgay.HopLe(True) = False Then Exit Function
        If txtDenNgay.HopLe(True) = False Then Exit Function

        ' The end date is optional. When it is given it must be strictly later than the start, so
        ' equal values are rejected too.
        If txtDenNgay.Text <> "" Then
            If txtTuNgay.Value >= txtDenNgay.Value Then
                DuaRaThongBao(Me, txtDenNgay, ThongBao.NoiDung(52135))
                Return False
            End If
        End If

        ' An open-ended stay is checked against pauses up to the current time. If that time is
        ' still before the start, the range collapses to the start alone. For example, a start of
        ' 08:00 with an empty end and a current time of 07:30 gives an end of 08:00.
        If bDungDieuTri Then
            Dim sDenNgay = txtDenNgay.Text
            If Not IsDate(sDenNgay) Then sDenNgay = Now.ToString("dd/MM/yyyy HH:mm")

            If CDate(sDenNgay) < CDate(txtTuNgay.Text) Then
                sDenNgay = txtTuNgay.Text
            End If
            ' The four Between tests catch any overlap between the stay and a stored pause: either
            ' stay endpoint falls inside a pause, or a pause endpoint falls inside the stay. Set
            ' Dateformat dmy makes the text dates parse as day/month.
            Dim Sql = _
<Sql>Set Dateformat dmy
SELECT * FROM dungdieutri b1 Where b1.makcb=N'{0}' And b1.maxep !={3} And (
(N'{1}' Between b1.tungay And b1.denngay)
Or(N'{2}' Between b1.tungay And b1.denngay)
Or(b1.tungay Between N'{1}' And N'{2}')
Or(b1.denngay Between N'{1}' And N'{2}')
)</Sql>
            ' For a new row maxep is DBNull, so 0 is used in its place to exclude the row's own
            ' pauses. Single quotes in sMaKcb_ are doubled before it is put into the SQL text.
            Dim dt = duLieuLamViec_.LayBangDL(String.Format(Sql.Value, Replace(sMaKcb_, "'", "''"), txtTuNgay.Text, sDenNgay, If(IsDBNull(oDr_("maxep")), 0, oDr_("maxep"))))
            ' Any overlap lists the start and end of each pause found and blocks the save.
            If Not IsNothing(dt) AndAlso dt.Rows.Count > 0 Then
                Dim sMsg = "Bệnh nhân đang có các khoảng dừng điều trị sau:"
                For Each dr As DataRow In dt.Rows
                    sMsg += vbCrLf & String.Format("Dừng từ ngày: {0: dd/MM/yyyy HH:mm} đến ngày {1: dd/MM/yyyy HH:mm}", dr("tungay"), dr("denngay"))
                Next
                sMsg += vbCrLf & "Bạn vui lòng không xếp bệnh nhân nằm giường điều trị trong các khoảng này."

                MsgBox(sMsg, MsgBoxStyle.Exclamation, "Thông báo")
                Return False
            End If
        End If

        If IsDBNull(txtMaNv.Tag) Then
            DuaRaThongBao(Me, txtMaNv, ThongBao.NoiDung(52105))
            Return False
        End If

        ' A rate item is required only in sytanix mode or when iCamKeYLenhChuaKeGiuong_ is
        ' nonzero. Even then it applies only if the record has a registration with dangdieutri=1.
        If IsDBNull(txtMaHh.Tag) Then
            If (bSytaNix_ OrElse iCamKeYLenhChuaKeGiuong_ <> 0) Then
                Dim Sql = _
<Sql>Set Dateformat dmy
SELECT Top 1 1 FROM dangky b1 Where b1.makcb=N'{0}' And b1.dangdieutri=1</Sql>
                If duLieuLamViec_.LayBangDL(String.Format(Sql.Value, Replace(sMaKcb_, "'", "''"))).Rows.Count > 0 Then
                    DuaRaThongBao(Me, txtMaHh, ThongBao.NoiDung(53007)) ' Bắt buộc chọn hạng hàng
                    Return False
                End If
            End If
        End If

        ' Moving the patient to a department different from txtMaKk1 asks for confirmation. Cancel
        ' puts the cursor back on the new department box.
        If Not IsDBNull(txtMaKk1.Tag) AndAlso txtMaKk1.Tag <> txtMaKk2.Tag Then
            If ThongBao.Hien(52143, txtMaKk2.Text) = MsgBoxResult.Cancel Then
                ActiveControl = txtMaKk2
                txtMaKk2.SelectAll()
                Return False
            End If
        End If
        ' The pause dates are validated only when the pause feature is on and the box is ticked.
        ' The pause end is optional, but when present it must be later than the pause start.
        If bDungDieuTri AndAlso chkDungDieuTri.Checked AndAlso Not txtDungTuNgay.HopLe(True) Then
            Return False
        End If
        If bDungDieuTri AndAlso chkDungDieuTri.Checked AndAlso Not txtDungDenNgay.HopLe(True) Then
            Return False
        End If
        If bDungDieuTri AndAlso chkDungDieuTri.Checked AndAlso IsDate(txtDungDenNgay.Text) AndAlso txtDungTuNgay.Value >= txtDungDenNgay.Value Then
            DuaRaThongBao(Me, txtDungDenNgay, ThongBao.NoiDung(52135))
            Return False
        End If
        ' From here on, every early return resets the cursor to the default.
        Cursor = Cursors.WaitCursor

        ' Both the add right and the edit right are required in either mode, each checked against
        ' the chosen department.
        If Not CheckQuyen(LoaiQuyen.PhanHeKCB, "XepPhongGiuong", ChucNang.Them, , , txtMaKk2.Tag.ToString()) _
            OrElse Not CheckQuyen(LoaiQuyen.PhanHeKCB, "XepPhongGiuong", ChucNang.Sua, , , txtMaKk2.Tag.ToString()) Then
            Cursor = Cursors.Default
            Return False
        End If
        If TrangThai(sMaKcb_) Then
            Cursor = Cursors.Default
            Return False
        End If

        Dim sLoi As String
        sLoi = ""
        ' AiLam is read once so that the row, the audit entry and the procedure all get the same
        ' value.
        Dim sAiLam As String = AiLam()

        ' When the form is neither adding nor editing, only the pause fields are saved. The method
        ' then returns True once they are saved, without the checks, log or warnings below.
        If bThem_ Or DangSua() Then
            ' For the one listed facility code, the bed rules apply only if a dangky row exists
            ' with con null or 0. For every other code they always apply.
            Dim bChuaKeGiuong As Boolean = If(",31031,".Contains(String.Format(",{0},", sMaCoSoKCB)), duLieuLamViec_.LayBangDL("Select makcb From dangky Where makcb=N'" & Replace(sMaKcb_, "'", "''") & "' And IsNull(con,0)=0").Rows.Count > 0, True)
            If bChuaKeGiuong Then
                ' Occupancy control runs only when adding. The bed list is reloaded from
                ' spgetdmgiuong to get current dangnam counts, and the chosen bed is then selected
                ' again by its saved id.
                If bThem_ AndAlso (bSX_KiemSoatXepGiuong OrElse ",38100,38240,52001,".Contains(String.Format(",{0},", sMaCoSoKCB))) Then
                    Dim iMaGiuong = txtMaGiuong2.Tag
                    txtMaGiuong2.LrDuLieu = duLieuLamViec_.LayBangDL("Exec spgetdmgiuong")
                    txtMaGiuong2.LrGiaTri = iMaGiuong.ToString()
                    If txtMaGiuong2.LrBanGhi IsNot Nothing AndAlso Not String.IsNullOrEmpty(txtMaGiuong2.LrBanGhi("dangnam").ToString()) Then
                        ' A bed that already has 3 or more occupants is refused.
                        If txtMaGiuong2.LrBanGhi("dangnam") >= 3 Then
                            MsgBox("Đơn vị bạn không cho phép xếp tiếp vào giường đã có " & txtMaGiuong2.LrBanGhi("dangnam") & " bệnh nhân nằm")
                            Cursor = Cursors.Default
                            FocusAndSelectAll(txtMaGiuong2)
                            Return False
                        End If
                        ' Reflection reaches the dgvLuoiTY_ grid of LrTextBox and calls TimDuLieu
                        ' to move it to the chosen bed. This step is skipped when the property is
                        ' not found.
                        Dim LuoiTY_ = GetType(LrTextBox).GetProperty("dgvLuoiTY_", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public)
                        If LuoiTY_ IsNot Nothing Then
                            Dim tmp As LrLuoiTienIch = LuoiTY_.GetValue(txtMaGiuong2, Nothing)
                            tmp.TimDuLieu(iMaGiuong, True)
                        End If
                        ' Picks the beds with fewer occupants, sorted by dangnam ascending, so the
                        ' first row is the least occupied. For example, if the chosen bed has 2
                        ' occupants and the list has beds with 0 and 1, the message names an empty
                        ' bed.
                        Dim drGiuong As DataRow() = txtMaGiuong2.LrDuLieu.DefaultView.ToTable().Select(("dangnam<" & txtMaGiuong2.LrBanGhi("dangnam")), "dangnam")
                        If drGiuong.Length > 0 Then
                            MsgBox("Bạn không thể chọn giường đang có " & txtMaGiuong2.LrBanGhi("dangnam") & " bệnh nhân nằm trong khi đang còn giường " & If(drGiuong(0)("dangnam") = 0, "trống", " có " & drGiuong(0)("dangnam") & " bệnh nhân nằm"))
                            Cursor = Cursors.Default
                            FocusAndSelectAll(txtMaGiuong2)
                            Return False
                        End If
                    End If
                    'Kiểm tra xem có giường trống ko
                    If ",10006,38240,".Contains(String.Format(",{0},", sMaCoSoKCB)) AndAlso txtMaGiuong2.Text.Length > 0 AndAlso (txtMaGiuong2.Text.ToUpper()(0) = "T" OrElse txtMaGiuong2.Text.ToUpper()(0) = "C") Then
                        Dim drGiuongAlert As DataRow() = New DataRow() {}
                        If drGiuongAlert.Length = 0 AndAlso txtMaGiuong2.Text.ToUpper()(0) = "C" Then
                            drGiuongAlert = txtMaGiuong2.LrDuLieu.DefaultView.ToTable().Select(("dangnam=0 And ((sogiuong Like 'H*') Or (sogiuong Like 'T*'))"), "sogiuong")
                        Else
                            drGiuongAlert = txtMaGiuong2.LrDuLieu.DefaultView.ToTable().Select(("dangnam=0 And sogiuong Like 'H*'"))
                        End If
                        If drGiuongAlert.Length > 0 Then
                            Dim AletSoGiuong As String = ""
                            For Each dr As DataRow In drGiuongAlert
                                AletSoGiuong &= If(AletSoGiuong.Length > 0, ", ", "") & dr("sogiuong").ToString()
                            Next
                            MsgBox("Bạn không thể chọn giường " & CStr(txtMaGiuong2.Text.ToUpper()(0)) & " trong khi còn có các giường trống sau: " & AletSoGiuong, MsgBoxStyle.Exclamation, "Thông báo")
                            Cursor = Cursors.Default
                            FocusAndSelectAll(txtMaGiuong2)
                            Return False
                        End If
                    End If
                End If
            End If

            ' AcceptChanges must come before SetAdded, because DataRow.SetAdded works only on an
            ' unchanged row. The new row then reads as Added for the audit entry below.
            oDr_("ailam") = sAiLam
            If bThem_ Then
                oDr_.AcceptChanges()
                oDr_.SetAdded()
            End If

        Else

            ' The error text comes back in sLoi. An empty sLoi means the pause fields were stored.
            duLieuLamViec_.StoredExec( _
                "spinsupddeldungdieutri", _
                sLoi, _
                "maxep", SqlDbType.Int, oDr_("maxep"), _
                "makcb", SqlDbType.NVarChar, sMaKcb_, _
                "dungdieutri", SqlDbType.Bit, chkDungDieuTri.CheckedNumber, _
                "dungtungay", SqlDbType.SmallDateTime, ValNull(txtDungTuNgay.Value), _
                "dungdenngay", SqlDbType.SmallDateTime, ValNull(txtDungDenNgay.Value), _
                "lydodung", SqlDbType.NVarChar, txtLyDoDung.Text _
                )
            Cursor = Cursors.Default
            If sLoi <> "" Then
                ThongBao.Hien(52149, sLoi)
                Return False
            End If
            ' This path always reloads the list and ignores bNapLai.
            bThem_ = False
            bSua_ = False
            lblTrangThai.Dung()
            TrangThaiDieuKhien(True)
            LayXepPhongGiuong()
            Return True
        End If

        ' Outside sytanix mode, chkxepphonggiuong returns a message code and two texts. Code 52144
        ' only asks for confirmation, and Cancel aborts. Any other nonzero code blocks the save,
        ' while 0 lets it continue.
        If bSytaNix_ = False Then
            Dim objMsgResult1() = duLieuLamViec_.StoredExecReturn( _
                    "chkxepphonggiuong", _
                    sLoi, _
                    New String() {"thongbao1", "8", "thongbao2", "4000", "thongbao3", "4000"}, _
                    "makcb", SqlDbType.NVarChar, sMaKcb_, _
                    "madieutri", SqlDbType.BigInt, iMaDieuTri_, _
                    "maxep", SqlDbType.Int, oDr_("maxep"), _
                    "makk", SqlDbType.Int, txtMaKk2.Tag, _
                "madieutridn", SqlDbType.Int, ValNull(iMaDieuTriDN_), _
                "maphong", SqlDbType.Int, txtMaPhong2.Tag, _
                "magiuong", SqlDbType.Int, txtMaGiuong2.Tag, _
                    "ngaychuyen", SqlDbType.SmallDateTime, txtTuNgay.Value, _
                "bsaochep", SqlDbType.Bit, bSaoChep, _
                "thongbao1", SqlDbType.Int, 0, "thongbao2", SqlDbType.NVarChar, "", "thongbao3", SqlDbType.NVarChar, "")

            If sLoi <> "" Then
                ThongBao.Hien(52149, sLoi)
                Cursor = Cursors.Default
                Return False
            End If

            If objMsgResult1(0) = 52144 AndAlso ThongBao.Hien(objMsgResult1(0)) = MsgBoxResult.Cancel Then
                Cursor = Cursors.Default
                Return False
            ElseIf objMsgResult1(0) <> 0 AndAlso objMsgResult1(0) <> 52144 Then
                ThongBao.Hien(objMsgResult1(0), objMsgResult1(1), objMsgResult1(2))
                Cursor = Cursors.Default
                Return False
            End If
        End If

        ' Uses the same facility rule as the earlier bed checks and queries dangky again. It runs
        ' whether the form is adding or editing.
        Dim bKiemSoatGiuong As Boolean = If(",31031,".Contains(String.Format(",{0},", sMaCoSoKCB)), duLieuLamViec_.LayBangDL("Select makcb From dangky Where makcb=N'" & Replace(sMaKcb_, "'", "''") & "' And IsNull(con,0)=0").Rows.Count > 0, True)
        If bKiemSoatGiuong Then
            ' Code 52147 lets the user continue or cancel, and 52148 blocks the save. Any other
            ' code passes.
            Dim objMsgResult3() = duLieuLamViec_.StoredExecReturn( _
       "spchkkiemsoatxepgiuong", _
       sLoi, _
       New String() {"thongbao1", "8", "thongbao2", "8", "thongbao3", "4000"}, _
                "magiuong", SqlDbType.Int, txtMaGiuong2.Tag, _
        "madieutri", SqlDbType.BigInt, iMaDieuTri_, _
        "ngaychuyen", SqlDbType.SmallDateTime, txtTuNgay.Value, _
       "thongbao1", SqlDbType.Int, 0, "thongbao2", SqlDbType.Int, 0, "thongbao3", SqlDbType.NVarChar, "")
            If sLoi <> "" Then
                ThongBao.Hien(52149, sLoi)
                Cursor = Cursors.Default
                Return False
            End If

            If objMsgResult3(0) = 52147 Then
                If ThongBao.Hien(objMsgResult3(0), objMsgResult3(1), objMsgResult3(2)) = Windows.Forms.DialogResult.Cancel Then
                    Cursor = Cursors.Default
                    Return False
                End If
            ElseIf objMsgResult3(0) = 52148 Then
                ThongBao.Hien(objMsgResult3(0), objMsgResult3(1), objMsgResult3(2))
                Cursor = Cursors.Default
                Return False
            End If
        End If

        ' This check runs in every mode. Code 53106 can be confirmed, and 53107 blocks the save.
        Dim objMsgResult2() = duLieuLamViec_.StoredExecReturn( _
             "spchkkiemsoatxepgiuonggt", _
             sLoi, _
             New String() {"thongbao1", "8", "thongbao2", "4000"}, _
             "makcb", SqlDbType.NVarChar, sMaKcb_, _
             "magiuong", SqlDbType.Int, txtMaGiuong2.Tag, _
             "madieutri", SqlDbType.BigInt, iMaDieuTri_, _
             "ngaychuyen", SqlDbType.SmallDateTime, txtTuNgay.Value, _
             "thongbao1", SqlDbType.Int, 0, "thongbao2", SqlDbType.NVarChar, "")
        If sLoi <> "" Then
            ThongBao.Hien(52149, sLoi)
            Cursor = Cursors.Default
            Return False
        End If

        If objMsgResult2(0) = 53106 Then
            If ThongBao.Hien(objMsgResult2(0), objMsgResult2(1)) = Windows.Forms.DialogResult.Cancel Then
                Cursor = Cursors.Default
                Return False
            End If
        ElseIf objMsgResult2(0) = 53107 Then
            ThongBao.Hien(objMsgResult2(0), objMsgResult2(1))
            Cursor = Cursors.Default
            Return False
        End If

        Dim objMsgResult As Object()
        ' Four procedures are possible: insert or update, each in a sytanix or a normal form. The
        ' sytanix form sends masytanix and has no price, surcharge or pause fields.
        If bSytaNix_ Then
            objMsgResult = duLieuLamViec_.StoredExecReturn( _
                If(bThem_, "spinsxepphonggiuongsytanix", "spupdxepphonggiuongsytanix"), _
                sLoi, _
                New String() {"thongbao1", "8", "thongbao2", "4000"}, _
                "ct", SqlDbType.Int, lblMaKcb.Tag, _
                "maxep", SqlDbType.Int, oDr_("maxep"), _
                "makk", SqlDbType.Int, txtMaKk2.Tag, _
                "maphong", SqlDbType.Int, txtMaPhong2.Tag, _
                "magiuong", SqlDbType.Int, txtMaGiuong2.Tag, _
                "makcb", SqlDbType.NVarChar, sMaKcb_, _
                "madieutri", SqlDbType.BigInt, iMaDieuTri_, _
                "masytanix", SqlDbType.Int, iMaSytaNix_, _
                "mahh", SqlDbType.Int, txtMaHh.Tag, _
                "theogio", SqlDbType.Bit, chkTheoGio.CheckedNumber, _
                "tungay", SqlDbType.SmallDateTime, txtTuNgay.Value, _
                "denngay", SqlDbType.SmallDateTime, ValNull(txtDenNgay.Value), _
                "manv", SqlDbType.NVarChar, txtMaNv.Tag, _
                "lydo", SqlDbType.NVarChar, txtLyDo.Text, _
                "ailam", SqlDbType.NVarChar, sAiLam, _
                "thongbao1", SqlDbType.Int, 0, "thongbao2", SqlDbType.NVarChar, "")
        Else
            ' The price is the selected rate item's dongia, passed through ThayTheRong before
            ' CDec. It stays 0 when no item record is loaded.
            Dim dDonGia As Decimal = 0
            If txtMaHh.LrBanGhi IsNot Nothing Then _
            dDonGia = CDec(ThayTheRong(txtMaHh.LrBanGhi("dongia"), True))
            objMsgResult = duLieuLamViec_.StoredExecReturn( _
                    If(bThem_, "spinsxepphonggiuong", "spupdxepphonggiuong"), _
                    sLoi, _
                    New String() {"thongbao1", "8", "thongbao2", "4000"}, _
                    "ct", SqlDbType.Int, lblMaKcb.Tag, _
                    "maxep", SqlDbType.Int, oDr_("maxep"), _
                    "makk", SqlDbType.Int, txtMaKk2.Tag, _
               "madonnguyen", SqlDbType.Int, txtMaDonEvrofen2.Tag, _
                    "maphong", SqlDbType.Int, txtMaPhong2.Tag, _
                    "magiuong", SqlDbType.Int, txtMaGiuong2.Tag, _
                    "makcb", SqlDbType.NVarChar, sMaKcb_, _
                    "madieutri", SqlDbType.BigInt, iMaDieuTri_, _
                "madieutridn", SqlDbType.Int, ValNull(iMaDieuTriDN_), _
                    "mahh", SqlDbType.Int, txtMaHh.Tag, _
                "dongia", SqlDbType.Decimal, dDonGia, _
                "phuthu", SqlDbType.Bit, chkPhuThu.CheckedNumber, _
                "theogio", SqlDbType.Bit, chkTheoGio.CheckedNumber, _
                "tungay", SqlDbType.SmallDateTime, txtTuNgay.Value, _
                "denngay", SqlDbType.SmallDateTime, ValNull(txtDenNgay.Value), _
                "manv", SqlDbType.NVarChar, txtMaNv.Tag, _
                "lydo", SqlDbType.NVarChar, txtLyDo.Text, _
                    "ailam", SqlDbType.NVarChar, sAiLam, _
                "tiepnhan", SqlDbType.Bit, oDr_("tiepnhan"), _
                "thongbao1", SqlDbType.Int, 0, "thongbao2", SqlDbType.NVarChar, "", _
                "dungdieutri", SqlDbType.Bit, chkDungDieuTri.CheckedNumber, _
                "dungtungay", SqlDbType.SmallDateTime, ValNull(txtDungTuNgay.Value), _
                "dungdenngay", SqlDbType.SmallDateTime, ValNull(txtDungDenNgay.Value), _
                    "lydodung", SqlDbType.NVarChar, txtLyDoDung.Text _
                )
        End If

        Cursor = Cursors.Default

        ' A transport error in sLoi is reported before the procedure's own message code, and
        ' either one fails the save.
        If sLoi <> "" Then
            ThongBao.Hien(52149, sLoi)
            Return False
        ElseIf objMsgResult(0) <> 0 Then
            ThongBao.Hien(objMsgResult(0), objMsgResult(1))
            Return False
        End If

        ' The audit entry must be built before bThem_ is cleared, because bThem_ decides whether
        ' it is logged as Added or Modified. Only the listed columns are included.
        Dim sNoiDungLuuVet = LayDuLieuLuuVet(oDr_,
                                  "xếp phòng giường" & If(bSytaNix_, " thân nhân", ""),
                                  If(bThem_, DataRowState.Added, DataRowState.Modified),
                                  "maxep,makk,madonnguyen,maphong,magiuong,makcb,madieutri,madieutridn,tungay,denngay,manv,lydo,ailam")
        LuuVetNguoiDung(DuLieuLV.LuuVetCoDuLieu, sNoiDungLuuVet, Name)

        bThem_ = False
        bSua_ = False
        lblTrangThai.Dung()

        TrangThaiDieuKhien(True)
        ' With bNapLai False the list is not reloaded. bThayDoi_ still records that data changed.
        If bNapLai Then LayXepPhongGiuong()
        bThayDoi_ = True
        ' For the listed code, a duplicate-bed-in-a-day check runs after the save. A non-empty msg
        ' is shown only as a warning, and the method still returns True.
        If ("," & sMaCoSoKCB & ",").Contains(",19666,") Then
            Dim dt = duLieuLamViec_.LayBangDL("Set Dateformat dmy; Exec spchkketrunggiuongtrongngay @makcb=N'" & Replace(sMaKcb_, "'", "''") & "',@ngay=N'" & txtTuNgay.Value & "',@mahh=" & If(Not IsNumeric(txtMaHh.Tag), "NULL", "N'" & txtMaHh.Tag & "'"))
            If Not IsNothing(dt) AndAlso dt.Rows.Count > 0 AndAlso dt.Rows(0)("msg").ToString().Length > 0 Then
                MsgBox(dt.Rows(0)("msg").ToString(), MsgBoxStyle.Exclamation, "Thông báo")
            End If
        End If
        Return True
    End Function

End Class

' Validates a row of the order grid dgvYLenh before focus may leave it, checking the drug or
' service line being added or edited and keeping the user on the row through e.Cancel when any
' check fails. Once the early skips are passed, e.Cancel is set to True, and it is cleared only at
' the very end, so every Exit Sub in between rejects the row. Checks run in a fixed order: cell
' contents and quantity, insurance and permission rules, and duplicates come first; then drug or
' service checks chosen by chkKeThuoc; then shared deposit, lot and stock checks. Many checks are
' found by reflection through method name and parameter count, with the overload and arguments
' switched on ModThietLap.sMaCoSoKCB. For some codes, the reason text that a check returns is kept
' in sLyDoKeDon and saved through Save_egfr_lydoke.
Imports LrHelperCore

Partial Public Class frmToDieuTri
    Inherits Form

    ''' <summary>
    ''' The result is carried only by e.Cancel. Rows skipped by the first guards keep the default
    ''' False and pass unchecked: design mode, bDangNap_, neither adding nor editing, the grouper's
    ''' new row, or LrRoiDongHopLe True.
    ''' </summary>
    Private Sub dgvYLenh_RowValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvYLenh.RowValidating
        ' Cleared on every call so that a reason left by a previous row never carries over. The
        ' reflective checks below may fill it again.
        sLyDoKeDon = ""
        If ModSystem.CheDoThietKe OrElse bDangNap_ Then Exit Sub
        If Not bThemCT_ AndAlso Not bSuaCT_ Then Exit Sub
        If oGridGrouper.IsNewRow(e.RowIndex) Then Exit Sub
        If dgvYLenh.LrRoiDongHopLe Then Exit Sub
        ' This is the DataRow bound to the grid's current row, and most checks read its columns by
        ' name.
        Dim oDr As DataRow = CType(dgvYLenh.CurrentRow.DataBoundItem, DataRowView).Row
        ' From here on the row is rejected by default. Every Exit Sub below leaves e.Cancel True,
        ' and only the final assignment at the end of the accepted path sets it back to False.
        e.Cancel = True
        Dim sTenO As String = ""
        ' A non-empty daky value on oDrDortalor_ blocks the row with message 53093 before any cell
        ' contents are examined.
        If oDrDortalor_("daky").ToString <> "" Then
            ThongBao.Hien(53093, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            Exit Sub
        End If
        ' tenhh and maview must both be filled. A True result from ChuaNhapOLuoi rejects the row,
        ' and Not bKeNhanh_ is passed as its last argument.
        If ModHieuCom.ChuaNhapOLuoi(dgvYLenh, e.RowIndex, "tenhh", 51040, "", "dgvc", Not bKeNhanh_) Then Exit Sub
        If ModHieuCom.ChuaNhapOLuoi(dgvYLenh, e.RowIndex, "maview", 51040, "", "dgvc", Not bKeNhanh_) Then Exit Sub

        'Kiểm tra kê trùng dịch vụ
        If chkKeDichVu.Checked Then
            ' Applies to services only. A True result from KeTrungDichVuTrongNhom rejects the row.
            ' A visinh item is also refused when any line in oDtChiTiet_ already has sendlab = 1.
            If LrHelperCore.ModNoiTruHel.KeTrungDichVuTrongNhom(LrMaKcb, oDrDortalor_("ngay"), oDrDortalor_("mathanhtoan"), oDr("mahh"), ValNothing(oDr("mathanhtoanct"))) Then Exit Sub
            If ValBoolean(oDr("visinh")) AndAlso oDtChiTiet_.Select("sendlab = 1").Length <> 0 Then
                ThongBao.Hien(53105, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                Exit Sub
            End If
        End If

        'Kiểm tra số lượng
        If (ModThietLap.iCamKeYLenhVoiSoLuongLa0 = 3 OrElse
            (chkKeDichVu.Checked AndAlso ModThietLap.iCamKeYLenhVoiSoLuongLa0 = 2) OrElse
            (chkKeThuoc.Checked AndAlso ModThietLap.iCamKeYLenhVoiSoLuongLa0 = 1)) Then
            ' Reached when iCamKeYLenhVoiSoLuongLa0 is 3 (both modes), 2 with chkKeDichVu checked,
            ' or 1 with chkKeThuoc checked. For example, a setting of 2 while ordering drugs skips
            ' this quantity requirement.
            If ChuaNhapOLuoi(dgvYLenh, e.RowIndex, "soluong", 51040, 0, "dgvc", Not bKeNhanh_) Then Exit Sub
        End If

        'Kiểm tra số lượng phải >= 0
        sTenO = "dgvcsoluong"
        ' The quantity rules run only if the grid has this column. A negative value rejects the
        ' row and moves focus to the quantity cell.
        If dgvYLenh.Columns.Contains(sTenO) Then
            If ModHieuSys.ThayTheRong(dgvYLenh.Item(sTenO, e.RowIndex).Value, True) < 0 Then
                ThongBao.Hien(52243, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                dgvYLenh.CurrentCell = dgvYLenh.Item(sTenO, e.RowIndex)
                Exit Sub
            ElseIf chkKeThuoc.Checked AndAlso ModThietLap.iCamKeQuaSoLuongTrongDM <> 0 _
                    AndAlso oDr("soluongke").ToString <> "" AndAlso oDr("soluong") > oDr("soluongke") Then
                ' A setting of 1 asks for confirmation and rejects only on Cancel. A setting of 2
                ' always rejects. Any other non-zero value, or OK under 1, continues. Example:
                ' soluongke 10, soluong 12, setting 1, and the user presses OK, so the row goes on
                ' to the next checks.
                If ModThietLap.iCamKeQuaSoLuongTrongDM = 1 AndAlso
                    ThongBao.Hien(53110, oDr("soluongke")) = MsgBoxResult.Cancel Then
                    dgvYLenh.CurrentCell = dgvYLenh.Item(sTenO, e.RowIndex)
                    Exit Sub
                ElseIf ModThietLap.iCamKeQuaSoLuongTrongDM = 2 Then
                    dgvYLenh.CurrentCell = dgvYLenh.Item(sTenO, e.RowIndex)
                    ThongBao.Hien(53111, oDr("soluongke"))
                    Exit Sub
                End If
            End If
        End If

        Dim sMsgErr As String = ""
        ' FirstContentRow of the group that holds this grid row supplies the group-level columns
        ' used from here on: batbuocghichu, maloaik, thuoc, phauthuat, boquatamung and mienphi.
        Dim oDrView As DataRow = oGridGrouper.GetGroupByGridRow(e.RowIndex, False).FirstContentRow
        ' When the group requires a note, an empty ghichu cell rejects the row.
        If CBool(oDrView("batbuocghichu")) AndAlso ChuaNhapOLuoi(dgvYLenh, e.RowIndex, "ghichu", 51040, "", "dgvc", Not bKeNhanh_) Then Exit Sub
        ' Odd values of iCamKeCLSSauNgayGioHienTai_ (1, 3, ...) enable this rule. If a noithuchien
        ' service is ordered on an oDrDortalor_ date later than now, only message 53016 is shown.
        ' The whole Else block is then skipped, so the row stays rejected.
        If ModThietLap.iCamKeCLSSauNgayGioHienTai_ Mod 2 = 1 AndAlso chkKeDichVu.Checked AndAlso ValBoolean(oDr("noithuchien")) AndAlso CDate(oDrDortalor_("ngay")) > LrHelperCore.ModLinhHel.Now(Nothing) Then
            ThongBao.Hien(53016, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
        Else
            ' When bCanhBaoThuocTyLe_ is on, a drug whose tyle is not 100 triggers a warning.
            ' Cancel rejects the row, and any other answer continues.
            If chkKeThuoc.Checked AndAlso ModThietLap.bCanhBaoThuocTyLe_ AndAlso oDr("tyle") <> 100 _
               AndAlso ThongBao.Hien(53015, oDr("maview") & "-" & oDr("tenhh"), oDr("tyle")) = MsgBoxResult.Cancel Then Exit Sub

            ' Codes are wrapped in commas on both sides so that only whole entries match:
            ' ",10055," is found in ",10055,56012," but ",1005," is not. An empty mabhyt is
            ' refused when ucHC.LrCoThe is True and maloaik is 1 or 3. This applies to every drug,
            ' but to services only under CamKeDVKhongCoMaBHYT or the listed codes.
            If (chkKeThuoc.Checked OrElse (chkKeDichVu.Checked AndAlso (ModThietLap.CamKeDVKhongCoMaBHYT OrElse
                    ",10055,56012,".Contains($",{ModThietLap.sMaCoSoKCB},")))) AndAlso
                ucHC.LrCoThe AndAlso oDr("mabhyt").ToString = "" AndAlso (oDrView("maloaik").ToString = "1" OrElse oDrView("maloaik").ToString = "3") Then
                ThongBao.Hien(53123, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                Exit Sub
            End If

            ' Applies to drugs with a non-zero LrMaCTPT whose group maloaik is neither 2 nor 4.
            ' The query finds the line whose mathanhtoanct equals LrMaCTPT and returns its khoan
            ' name when that khoan has maloaik 2.
            If chkKeThuoc.Checked AndAlso $",01939,".Contains($",{ModThietLap.sMaCoSoKCB},") AndAlso
                LrMaCTPT <> 0 AndAlso oDrView("maloaik").ToString <> "2" AndAlso oDrView("maloaik").ToString <> "4" Then
                'Kiểm tra kê thuốc - Vật tư đi kèm vào khoản BHYT
                Dim oDtKhoan As DataTable = duLieuLamViec_.LayBangDL($"Set Dateformat dmy
Select Top 1 b3.tenkhoan
From thanhtoan b1(Nolock)
Inner Join thanhtoanct b2(Nolock) On b1.mathanhtoan=b2.mathanhtoan
Inner Join dmkhoan b3(Nolock) On b2.makhoan=b3.makhoan And b3.maloaik=2
Where b2.mathanhtoanct={LrMaCTPT}", "", False)
                ' Any returned row means that line sits in such a khoan, so the accompanying item
                ' is refused. A Nothing or empty table lets the row through.
                If Not IsNothing(oDtKhoan) AndAlso oDtKhoan.Rows.Count > 0 Then
                    ModMsgBox.MsgBox($"Dịch vụ đang kê ở {oDtKhoan.Rows(0)("tenkhoan").ToString}. Bạn không thể kê Thuốc - Vật tư đi kèm vào khoản bảo hiểm thanh toán!",
                                     MsgBoxStyle.Critical, "Thông báo", Nothing, 0)
                    Exit Sub
                End If
            End If

            ' When bKeThuocVatTuTheoQuyen_ is on, a drug is refused if its makhoan is not one of
            ' the comma-separated makhoangop entries or if bquyenloaidichvu is false. Example:
            ' with makhoangop "3,5", makhoan "5" passes because ",3,5," contains ",5,", while
            ' makhoan "4" fails.
            If ModThietLap.bKeThuocVatTuTheoQuyen_ AndAlso chkKeThuoc.Checked AndAlso
                (Not $",{oDr("makhoangop").ToString},".Contains($",{oDr("makhoan").ToString},") OrElse
                (Not ValBoolean(oDr("bquyenloaidichvu")))) Then
                ThongBao.Hien(53209, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                Exit Sub
            End If

            ' Looks for another content row with the same mahh that is not a group header, not the
            ' new row, and has bold = 0. When adding, any such row that already has a
            ' mathanhtoanct counts. When editing, every row except the one carrying this row's own
            ' mathanhtoanct counts.
            If oGridGrouper.GroupingSource.DefaultView.ToTable.Select($"{ColGrNames.IsGroupHeader} = 0 AND {ColGrNames.IsNewRow} = {0} AND bold = 0 AND  mahh = '{oDr("mahh").ToString}'" & If(bThemCT_, " AND NOT mathanhtoanct IS NULL", $" AND mathanhtoanct <> '{oDr("mathanhtoanct").ToString}'")).Length <> 0 Then
                Dim oDlg As MsgBoxResult
                ' A match shows message 52244. Cancel rejects the row with focus on the name cell,
                ' and any other answer continues.
                sTenO = "dgvctenhh" : oDlg = ThongBao.Hien(52244, oDr("mahh").ToString & "-" & oDr("tenhh").ToString)
                If oDlg = MsgBoxResult.Cancel Then
                    dgvYLenh.CurrentCell = dgvYLenh.Item(sTenO, e.RowIndex)
                    Exit Sub
                End If
            End If

            ' The diagnosis check is chosen by mode: CheckBenhTheoThuoc for drugs,
            ' CheckBenhTheoDichVu for services. A False result restores the default cursor and
            ' rejects the row.
            If chkKeThuoc.Checked Then
                ModGiapSys.SetCursor(Cursors.WaitCursor)
                If Not ModDorrolioHel.CheckBenhTheoThuoc(oDr, 0, LrMaDieuTri, LrMaKcb, ucHC.txtNgayDK.Value) Then
                    ModGiapSys.SetCursor(Cursors.Default)
                    Exit Sub
                End If
            Else
                ModGiapSys.SetCursor(Cursors.WaitCursor)
                If Not ModDorrolioHel.CheckBenhTheoDichVu(oDr, 0, LrMaDieuTri, LrMaKcb, ucHC.txtNgayDK.Value) Then
                    ModGiapSys.SetCursor(Cursors.Default)
                    Exit Sub
                End If
            End If
            ' Age in months comes from the patient record and defaults to 0. When chkIsCon is
            ' checked and the selected child has a non-empty thangtuoi, that value replaces it.
            Dim iThangTuoi As Decimal = ModGiapSys.IsNullOrEmpty(ucHC.LrBN("thangtuoi"), 0)
            If chkIsCon.Checked Then
                Dim drCon As DataRow = cboidcon.SelectedItem
                If Not IsNothing(drCon) AndAlso drCon("thangtuoi").ToString.Length > 0 Then
                    iThangTuoi = ModGiapSys.IsNullOrEmpty(drCon("thangtuoi"), 0)
                End If
            End If
            Dim iCanNang As Decimal = 0
            ' Weight is fetched only when tuoisudung contains the "{1}" placeholder, using the
            ' largest cannang stored in quarimex for this makcb. Otherwise it stays 0. The pair
            ' {iThangTuoi, iCanNang} is what the age checks receive.
            If oDr("tuoisudung").ToString.Contains("{1}") Then iCanNang = ModGiapSys.IsNullOrEmpty(duLieuLamViec_.LayBangDL($"Select Max(b1.cannang) From quarimex b1 Where b1.makcb=N'{Replace(LrMaKcb, "'", "''")}'", "", False).Rows(0)(0), 0)
            ' A DBNull lydokedon becomes an empty string because the value is passed into
            ' reflective checks and later read with ToString.
            If ModGiapSys.IsDBNull(oDr("lydokedon")) Then oDr("lydokedon") = ""
            Dim oType As Type = Nothing
            Dim oPars() As Object = Nothing
            ' bYLenh stays False and is passed to the checks whose signatures include it.
            Dim bYLenh As Boolean = False
            Dim oMethod As System.Reflection.MethodInfo = Nothing

            'Kiểm tra kê theo tuổi
            If chkKeThuoc.Checked Then
                'Kiểm tra thuốc, vật tư theo độ tuổi của bệnh nhân
                oType = GetType(LrHelperCore.ModHieuHel)
                ' Overloads are picked by exact name and parameter count. If no signature matches,
                ' oMethod is Nothing and the age check is skipped. The 31035 variant also passes
                ' the row's lydokedon as its middle argument.
                Select Case ModThietLap.sMaCoSoKCB
                    Case "31035"
                        oMethod = oType.GetMethods.Where(Function(p) p.Name = "KeThuocTheoTuois" AndAlso p.GetParameters.Count = 3).Select(Function(p) p).OrderByDescending(Function(p) p.GetParameters.Count).FirstOrDefault
                        oPars = {oDr("tuoisudung").ToString, oDr("lydokedon"), New Decimal() {iThangTuoi, iCanNang}}
                    Case Else
                        oMethod = oType.GetMethods.Where(Function(p) p.Name = "KeThuocTheoTuois" AndAlso p.GetParameters.Count = 2).Select(Function(p) p).OrderByDescending(Function(p) p.GetParameters.Count).FirstOrDefault
                        oPars = {oDr("tuoisudung").ToString, New Decimal() {iThangTuoi, iCanNang}}
                End Select

                If Not oMethod Is Nothing Then
                    ' A False result here means the age rule failed, and the row is rejected. For
                    ' 31035 the reason is read from oPars(1) in both outcomes. If that parameter
                    ' is ByRef, MethodInfo.Invoke writes the callee's value back into the array,
                    ' which is how the reason reaches Save_egfr_lydoke.
                    If Not CBool(oMethod.Invoke(Nothing, oPars)) Then
                        Select Case ModThietLap.sMaCoSoKCB
                            Case "31035"
                                sLyDoKeDon = oPars(1)
                                ' The last argument names the check so that saved reasons can be
                                ' told apart. Missing ids are sent as 0.
                                Save_egfr_lydoke(sLyDoKeDon, LrMaKcb, ModGiapSys.IsNullOrEmpty(oDrDortalor_("mathanhtoan"), 0), ModGiapSys.IsNullOrEmpty(oDr("mathanhtoanct"), 0), ModGiapSys.IsNullOrEmpty(oDr("mahh"), 0), "KeThuocTheoTuois")
                        End Select
                        Exit Sub
                    Else
                        Select Case ModThietLap.sMaCoSoKCB
                            Case "31035"
                                sLyDoKeDon = oPars(1)
                                Save_egfr_lydoke(sLyDoKeDon, LrMaKcb, ModGiapSys.IsNullOrEmpty(oDrDortalor_("mathanhtoan"), 0), ModGiapSys.IsNullOrEmpty(oDr("mathanhtoanct"), 0), ModGiapSys.IsNullOrEmpty(oDr("mahh"), 0), "KeThuocTheoTuois")
                        End Select
                    End If
                End If

                'Kiểm tra kế thừa bệnh
                oType = GetType(LrHelperCore.ModNoiTruHel)
                Select Case ModThietLap.sMaCoSoKCB
                    Case "01018"
                        ' The 12-argument 01018 variant also receives makcb, mahh, the staff id
                        ' from txtMaNV.Tag, the user id, mathanhtoan and makk. Other codes get
                        ' only maloaik, maicd, the patient flags, the display name and bYLenh.
                        oMethod = oType.GetMethods.Where(Function(p) p.Name = "KeThuocTheoBenh" AndAlso p.GetParameters.Count = 12).Select(Function(p) p).OrderByDescending(Function(p) p.GetParameters.Count).FirstOrDefault
                        oPars = {LrMaKcb, oDr("mahh"), CInt(txtMaNV.Tag), ModSystem.iNguoiDungID_, CInt(ModHieuSys.ValNothing(oDr("mathanhtoan"))), oDrDortalor_("makk"), oDrView("maloaik"), oDr("maicd").ToString,
                            ucHC.LrCoThe, ucHC.LrChanBenhDu, oDr("maview").ToString & "-" & oDr("tenhh").ToString, bYLenh}
                    Case Else
                        oMethod = oType.GetMethods.Where(Function(p) p.Name = "KeThuocTheoBenh" AndAlso p.GetParameters.Count = 6).Select(Function(p) p).OrderByDescending(Function(p) p.GetParameters.Count).FirstOrDefault
                        oPars = {oDrView("maloaik"), oDr("maicd").ToString,
                            ucHC.LrCoThe, ucHC.LrChanBenhDu, oDr("maview").ToString & "-" & oDr("tenhh").ToString, bYLenh}
                End Select
                ' A missing overload skips the check. Otherwise a False result rejects the row.
                If Not oMethod Is Nothing AndAlso Not CBool(oMethod.Invoke(Nothing, oPars)) Then
                    Exit Sub
                End If

                'Kiểm tra kê trùng cấm bệnh
                Select Case ModThietLap.sMaCoSoKCB
                    ' The forbidden-diagnosis check reuses oType, which is still ModNoiTruHel. The
                    ' 31035 variant passes lydokedon at index 6, and that value is read back into
                    ' sLyDoKeDon after the call.
                    Case "31035"
                        oMethod = oType.GetMethods.Where(Function(p) p.Name = "KeThuocTheoCamBenh" AndAlso p.GetParameters.Count = 7).Select(Function(p) p).OrderByDescending(Function(p) p.GetParameters.Count).FirstOrDefault
                        oPars = {oDrView("maloaik"), oDr("maicdcam").ToString, oDr("maicdcanhbao").ToString,
                        ucHC.LrCoThe, ucHC.LrChanBenhDu, oDr("maview").ToString & "-" & oDr("tenhh").ToString, oDr("lydokedon")}
                    Case "01018"
                        oMethod = oType.GetMethods.Where(Function(p) p.Name = "KeThuocTheoCamBenh" AndAlso p.GetParameters.Count = 12).Select(Function(p) p).OrderByDescending(Function(p) p.GetParameters.Count).FirstOrDefault
                        oPars = {LrMaKcb, oDr("mahh"), CInt(txtMaNV.Tag), ModSystem.iNguoiDungID_, CInt(ModHieuSys.ValNothing(oDr("mathanhtoan"))), oDrDortalor_("makk"), oDrView("maloaik"), oDr("maicdcam").ToString, oDr("maicdcanhbao").ToString,
                            ucHC.LrCoThe, ucHC.LrChanBenhDu, oDr("maview").ToString & "-" & oDr("tenhh").ToString}
                    Case Else
                        oMethod = oType.GetMethods.Where(Function(p) p.Name = "KeThuocTheoCamBenh" AndAlso p.GetParameters.Count = 6).Select(Function(p) p).OrderByDescending(Function(p) p.GetParameters.Count).FirstOrDefault
                        oPars = {oDrView("maloaik"), oDr("maicdcam").ToString, oDr("maicdcanhbao").ToString,
                        ucHC.LrCoThe, ucHC.LrChanBenhDu, oDr("maview").ToString & "-" & oDr("tenhh").ToString}
                End Select
                If Not oMethod Is Nothing Then
                    ' A False result rejects the row. For 31035 the reason at index 6 is saved in
                    ' either outcome, tagged KeThuocTheoCamBenh.
                    If Not CBool(oMethod.Invoke(Nothing, oPars)) Then
                        Select Case ModThietLap.sMaCoSoKCB
                            Case "31035"
                                sLyDoKeDon = oPars(6)
                                Save_egfr_lydoke(sLyDoKeDon, LrMaKcb, ModGiapSys.IsNullOrEmpty(oDrDortalor_("mathanhtoan"), 0), ModGiapSys.IsNullOrEmpty(oDr("mathanhtoanct"), 0), ModGiapSys.IsNullOrEmpty(oDr("mahh"), 0), "KeThuocTheoCamBenh")
                        End Select
                        Exit Sub
                    Else
                        Select Case ModThietLap.sMaCoSoKCB
                            Case "31035"
                                sLyDoKeDon = oPars(6)
                                Save_egfr_lydoke(sLyDoKeDon, LrMaKcb, ModGiapSys.IsNullOrEmpty(oDrDortalor_("mathanhtoan"), 0), ModGiapSys.IsNullOrEmpty(oDr("mathanhtoanct"), 0), ModGiapSys.IsNullOrEmpty(oDr("mahh"), 0), "KeThuocTheoCamBenh")
                        End Select
                    End If
                End If

                'Kiểm tra thuốc ngoài phác đồ
                If LrHelperCore.ModRaVien.CanhBaoThuocNgoaiPhacDo(LrMaKcb, oDr("mahh"), txtNgay.Value, cboSoPhieu.SelectedValue) Then Exit Sub

                'Kiểm tra thuốc, vật tư không được phép kê lẻ
                Dim oDt As DataTable = Nothing
                ' A kele value of 0 or DBNull forbids fractional quantities. The test runs only
                ' when the item row is found.
                oDt = duLieuLamViec_.LayBangDL($"Select kele From dmthuocvattu Where mahh={oDr("mahh")}", "", False)
                If Not IsNothing(oDt) AndAlso oDt.Rows.Count > 0 AndAlso
                    (ModGiapSys.IsDBNull(oDt.Rows(0)("kele")) OrElse oDt.Rows(0)("kele") = 0) Then
                    ' Mod 1 keeps only the fractional part. A quantity of 1.5 gives 0.5 and is
                    ' rejected, while 2 gives 0 and passes.
                    If CDec(oDr("soluong")) Mod 1 <> 0 Then
                        ThongBao.Hien("Khai báo danh mục không cho phép kê lẻ thuốc, vật tư này")
                        Exit Sub
                    End If
                End If

                ''Kiểm tra thuốc, vật tư vượt quá số lượng ngày ( Khai báo danh mục) (Loại BHYT = 3)
                If LrHelperCore.ModLinhHel.IsBHYT(LrMaKcb) AndAlso oDrView("maloaik").ToString = "3" Then
                    ' Runs only for insured records (IsBHYT) in a maloaik 3 group, and only when
                    ' songaydungtoida is set and positive.
                    oDt = duLieuLamViec_.LayBangDL($"Select songaydungtoida,khongcamsongaydungtoida From dmthuocvattu Where mahh={oDr("mahh")}", "", False)
                    If Not IsNothing(oDt) AndAlso oDt.Rows.Count > 0 AndAlso
                        Not ModGiapSys.IsDBNull(oDt.Rows(0)("songaydungtoida")) AndAlso oDt.Rows(0)("songaydungtoida") > 0 Then
                        Dim oSoNgaySdToiDa As Integer = CInt(oDt.Rows(0)("songaydungtoida"))
                        ' Counts the distinct calendar days on which this mahh was already ordered
                        ' in maloaik 3 khoan for this makcb, excluding the current line. Days are
                        ' formatted as dd/MM/yyyy, so several lines on one day count once. A new
                        ' line with no mathanhtoanct is compared against 0.
                        Dim iSoNgayDaKe As Integer = duLieuLamViec_.LayBangDL($"Set Dateformat dmy
Select Count(Distinct Format(b1.ngaythyl,N'dd/MM/yyyy'))
From thanhtoan b1(Nolock)
Inner Join thanhtoanct b2(Nolock) On b1.mathanhtoan=b2.mathanhtoan And b2.ladichvu=0
Inner Join dmkhoan b3(Nolock) On b2.makhoan=b3.makhoan
Where b1.makcb=N'{Replace(LrMaKcb, "'", "''")}' And b2.mathanhtoanct{"<>" & If(ModGiapSys.IsDBNull(oDr("mathanhtoanct")), 0, oDr("mathanhtoanct"))} And b2.mahh={oDr("mahh")} And b3.maloaik=3", "", False).Rows(0)(0)
                        ' Example: with a limit of 5 and 5 days already ordered, 5 >= 5 shows the
                        ' message. The row is rejected only when khongcamsongaydungtoida is not
                        ' true; otherwise the message is just a warning.
                        If iSoNgayDaKe >= oSoNgaySdToiDa Then
                            ThongBao.Hien($"Đã kê đủ số ngày ({oSoNgaySdToiDa} ngày) khai báo trong danh mục. Bạn không thể tiếp tục kê vào khoản này")
                            If Not ValBoolean(oDt.Rows(0)("khongcamsongaydungtoida")) Then Exit Sub
                        End If
                    End If
                End If

                'Cảnh báo liều dùng tối thiểu
                Select Case ModThietLap.sMaCoSoKCB
                    ' For 01935, a quantity below lieudungtoithieu only warns, and validation
                    ' continues either way.
                    Case "01935"
                        oDt = duLieuLamViec_.LayBangDL($"Select b1.lieudungtoithieu,b2.tendonvitinh From dmthuocvattu b1(Nolock) Inner Join dmdonvitinh b2(Nolock) On b1.madonvitinh=b2.madonvitinh Where b1.mahh={oDr("mahh")}", "", False)
                        If Not IsNothing(oDt) AndAlso oDt.Rows.Count > 0 AndAlso
                            Not ModGiapSys.IsDBNull(oDt.Rows(0)("lieudungtoithieu")) AndAlso oDt.Rows(0)("lieudungtoithieu") > 0 Then
                            Dim iLieuDungToiThieu As Integer = CInt(oDt.Rows(0)("lieudungtoithieu"))
                            If oDr("soluong") < iLieuDungToiThieu Then
                                ThongBao.Hien($"Bạn đang kê thuốc nhỏ hơn liều dùng tối thiểu là {iLieuDungToiThieu} " & oDt.Rows(0)("tendonvitinh") & "/lần")
                            End If
                        End If
                End Select
            Else
                'Kiểm tra dịch vụ theo độ tuổi của bệnh nhân
                oType = GetType(LrHelperCore.ModHieuHel)
                ' The service age check mirrors the drug version. The overload is chosen by code
                ' and parameter count, a False result rejects the row, and 31035 saves the reason
                ' from oPars(1) tagged KeDichVuTheoTuois.
                Select Case ModThietLap.sMaCoSoKCB
                    Case "31035"
                        oMethod = oType.GetMethods.Where(Function(p) p.Name = "KeDichVuTheoTuois" AndAlso p.GetParameters.Count = 3).Select(Function(p) p).OrderByDescending(Function(p) p.GetParameters.Count).FirstOrDefault
                        oPars = {oDr("tuoisudung").ToString, oDr("lydokedon"), New Decimal() {iThangTuoi, iCanNang}}
                    Case Else
                        oMethod = oType.GetMethods.Where(Function(p) p.Name = "KeDichVuTheoTuois" AndAlso p.GetParameters.Count = 2).Select(Function(p) p).OrderByDescending(Function(p) p.GetParameters.Count).FirstOrDefault
                        oPars = {oDr("tuoisudung").ToString, New Decimal() {iThangTuoi, iCanNang}}
                End Select
                If Not oMethod Is Nothing Then
                    If Not CBool(oMethod.Invoke(Nothing, oPars)) Then
                        Select Case ModThietLap.sMaCoSoKCB
                            Case "31035"
                                sLyDoKeDon = oPars(1)
                                Save_egfr_lydoke(sLyDoKeDon, LrMaKcb, ModGiapSys.IsNullOrEmpty(oDrDortalor_("mathanhtoan"), 0), ModGiapSys.IsNullOrEmpty(oDr("mathanhtoanct"), 0), ModGiapSys.IsNullOrEmpty(oDr("mahh"), 0), "KeDichVuTheoTuois")
                        End Select
                        Exit Sub
                    Else
                        Select Case ModThietLap.sMaCoSoKCB
                            Case "31035"
                                sLyDoKeDon = oPars(1)
                                Save_egfr_lydoke(sLyDoKeDon, LrMaKcb, ModGiapSys.IsNullOrEmpty(oDrDortalor_("mathanhtoan"), 0), ModGiapSys.IsNullOrEmpty(oDr("mathanhtoanct"), 0), ModGiapSys.IsNullOrEmpty(oDr("mahh"), 0), "KeDichVuTheoTuois")
                        End Select
                    End If
                End If

                'Kiểm tra mẫu bệnh phẩm
                If Not bDangChon_ AndAlso ValBoolean(oDr("batbuocmaubp")) AndAlso Not ChonMauBenhPham(oDr) Then Exit Sub

                'Kiểm tra vị trí lấy mẫu bệnh phẩm
                If Not bDangChon_ AndAlso ValBoolean(oDr("batbuocvitrilaymau")) AndAlso Not ChonViTriLayMauBenhPham(oDr) Then Exit Sub

                'Cảnh báo chi phí giường ghép
                Dim iTyLe As Decimal = CDec(LocBien(dgvYLenh.Item("dgvctyle", e.RowIndex).EditedFormattedValue, Kieu.UInt, LocBien(oDr("tyle"), Kieu.UInt, 100, "", False), "", False))
                ' iTyLe, computed just before this check, takes the edited text of the tyle cell
                ' as an unsigned number. It falls back to the row's tyle and then to 100, so an
                ' uncommitted edit is what gets checked. Only rows with matldv 7 are sent to
                ' spchkgiuongghep.
                If ModThietLap.bCanhBaoChiPhiGiuongGhep_ AndAlso oDr("matldv").ToString = "7" Then
                    Dim oRet() As Object = duLieuLamViec_.StoredExecReturn("spchkgiuongghep",
                                        sMsgErr,
                                        {"thongbao1", "8", "thongbao2", "4000", "tylecanke", "5"},
                                        {"makcb", SqlDbType.NVarChar, LrMaKcb,
                                                     "ngay", SqlDbType.SmallDateTime, txtNgay.Value,
                                                     "tyle", SqlDbType.Decimal, iTyLe,
                                                     "thongbao1", SqlDbType.Int, 0,
                                                     "thongbao2", SqlDbType.NVarChar, "",
                                                     "tylecanke", SqlDbType.Decimal, iTyLe})
                    ' A procedure error rejects the row with message 53121. A non-zero first
                    ' returned value is shown as a message code with iTyLe and the second value.
                    ' The third value is then written into the tyle cell, and the row is rejected
                    ' so the user sees the adjusted ratio.
                    If sMsgErr <> "" Then
                        ThongBao.Hien(53121, sMsgErr)
                        Exit Sub
                    ElseIf oRet(0) <> 0 Then
                        ThongBao.Hien(CInt(oRet(0)), iTyLe, oRet(1))
                        dgvYLenh.CurrentCell = dgvYLenh.Item("dgvctyle", e.RowIndex)
                        If Not IsNothing(dgvYLenh.CurrentCell) Then dgvYLenh.CurrentCell.Value = CDec(oRet(2))
                        Exit Sub
                    End If
                End If

                'Cảnh báo chi phí giường số lượng > 1
                If ModThietLap.bCanhBaoCamChiPhiGiuongHon1_ > 0 AndAlso oDr("matldv").ToString = "7" AndAlso
                    oDr("soluong") > 1 Then
                    ' A bCanhBaoCamChiPhiGiuongHon1_ value of 1 turns this warning into a
                    ' rejection. Larger values only warn.
                    ThongBao.Hien("Chú ý: Bạn đang kê ngày giường với số lượng lớn hơn 1")
                    If ModThietLap.bCanhBaoCamChiPhiGiuongHon1_ = 1 Then Exit Sub
                End If

                'Kiểm tra số lượng giường khoa
                If $",31006,".Contains($",{ModThietLap.sMaCoSoKCB},") AndAlso oDr("matldv").ToString = "7" AndAlso
                    oDr("soluong") > 0 Then
                    ' Runs only for 31006 bed lines with a positive quantity. The procedure's
                    ' tables supply slgiuong and sldake for the oDrDortalor_ date and makk.
                    Dim oDs As DataSet = duLieuLamViec_.StoredToDataset("spgetsogiuongdake", sMsgErr,
                                        {"ngay", SqlDbType.DateTime, oDrDortalor_("ngay"), "makk", SqlDbType.Int, oDrDortalor_("makk")})
                    If Not IsNothing(oDs) AndAlso oDs.Tables.Count > 0 AndAlso oDs.Tables(0).Rows.Count > 0 Then
                        ' Example: slgiuong 20, sldake 19 and soluong 2 give 21 > 20, so the row
                        ' is rejected after the message.
                        If oDs.Tables(1).Rows(0)("sldake") + oDr("soluong") > oDs.Tables(0).Rows(0)("slgiuong") Then
                            ThongBao.Hien($"Bạn đang kê số lượng giường vượt quá số lượng giường khai báo trong danh mục khoa.{vbNewLine}Số lượng khao báo theo khoa: " & ModHieuSys.FormatNumber(oDs.Tables(0).Rows(0)("slgiuong"), -1, 0, False) & $"{vbNewLine}Số lượng đã kê cho khoa: " & ModHieuSys.FormatNumber(oDs.Tables(1).Rows(0)("sldake"), -1, 0, False))
                            Exit Sub
                        End If
                    End If
                End If
            End If

            ' Any non-zero status from TrangThai for this makcb and object type rejects the row.
            If LrHelperCore.ModHieuHel.TrangThai(LrMaKcb, CInt(ucHC.LrMaDoiTuong), False, True, 0, Nothing) <> 0 Then Exit Sub

            ' Mode 0 is passed when adding and 1 when editing, with ids and quantity converted
            ' through ValNothing. A False result rejects the row.
            If Not KiemTraChiTiet(CType(ModHieuSys.ValNothing(oDr("mathanhtoanct")), Long), CInt(ModHieuSys.ValNothing(oDr("mahh"))), If(bThemCT_, 0, 1), CDec(ModHieuSys.ValNothing(oDr("soluong")))) Then Exit Sub

            ' In the drug branch, a True result from YLenhDaTongHop for iMaThanhToan_ rejects the
            ' row before the active-ingredient, interaction and overdose checks.
            If chkKeThuoc.Checked Then
                'Kiểm tra nếu phiếu yêu lĩnh đã tổng hợp kê thuốc nội trú thì thông báo không cho tiếp tục kê thêm thuốc
                If LrHelperCore.ModNoiTruHel.YLenhDaTongHop(CLng(iMaThanhToan_)) Then Exit Sub

                '** Kê trùng khi kê cùng ngày và cùng hoạt chất
                If ValBoolean(oDrView("thuoc")) Then
                    oType = GetType(LrHelperCore.ModNoiTruHel)
                    ' All KeTrungHoatChat overloads are gathered, and the one with the most
                    ' parameters is used. The four-argument array is replaced by a five-argument
                    ' one, adding the cboSoPhieu sheet, only when that overload has five
                    ' parameters. The date is txtNgayTHYL or txtNgay, depending on
                    ' bCanhBaoKeTrungHoatChatTheoNgayTHYL.
                    Dim oMethodList As Generic.List(Of System.Reflection.MethodInfo) = oType.GetMethods.Where(Function(p) p.Name = "KeTrungHoatChat").ToList
                    oMethod = oMethodList.Select(Function(p) p).OrderByDescending(Function(p) p.GetParameters.Count).FirstOrDefault
                    If Not IsNothing(oMethod) Then
                        oPars = {LrMaKcb, If(ModThietLap.bCanhBaoKeTrungHoatChatTheoNgayTHYL, txtNgayTHYL.Value, txtNgay.Value), oDr("mahh"), ValNothing(oDr("mathanhtoanct"))}
                        Select Case oMethod.GetParameters.Count
                            Case 5
                                oPars = {LrMaKcb, If(ModThietLap.bCanhBaoKeTrungHoatChatTheoNgayTHYL, txtNgayTHYL.Value, txtNgay.Value), oDr("mahh"), ValNothing(oDr("mathanhtoanct")), ValNothing(cboSoPhieu.SelectedValue)}
                        End Select
                        ' A True result here rejects the row.
                        If CBool(oMethod.Invoke(Nothing, oPars)) Then Exit Sub
                    End If
                    ' Seeded from the row so that the interaction check starts from any reason
                    ' already recorded there.
                    sLyDoKeDon = oDr("lydokedon").ToString

                    'Kiểm tra tương tác thuốc
                    oType = GetType(LrHelperCore.ModHieuHel)
                    ' The 01018 variant places sLyDoKeDon at index 11, and the other variant
                    ' places it at index 4. These are the indexes read back after the call.
                    Select Case ModThietLap.sMaCoSoKCB
                        Case "01018"
                            oMethod = oType.GetMethods.Where(Function(p) p.Name = "KiemTraTuongTacThuoc" AndAlso p.GetParameters.Count = 13).Select(Function(p) p).OrderByDescending(Function(p) p.GetParameters.Count).FirstOrDefault
                            oPars = {LrMaKcb, txtNgay.Value, oDr("mahh"), ValNothing(oDr("mathanhtoanct")), ValNothing(oDr("mathanhtoan")), cboSoPhieu.Text, txtNgay.Value, txtNgayTHYL.Value, ValNothing(oDrDortalor_("makk")), ValNothing(oDrDortalor_("maphong")), ValNothing(oDrDortalor_("manv")), sLyDoKeDon, bYLenh}
                        Case Else
                            oMethod = oType.GetMethods.Where(Function(p) p.Name = "KiemTraTuongTacThuoc" AndAlso p.GetParameters.Count = 6).Select(Function(p) p).OrderByDescending(Function(p) p.GetParameters.Count).FirstOrDefault
                            oPars = {LrMaKcb, txtNgay.Value, oDr("mahh"), CInt(ValNothing(oDr("mathanhtoanct"))), sLyDoKeDon, bYLenh}
                    End Select
                    If Not oMethod Is Nothing Then
                        ' Unlike the age checks, a True result here rejects the row. In both
                        ' outcomes and for every code, the reason read back is saved, tagged
                        ' KiemTraTuongTacThuoc.
                        If CBool(oMethod.Invoke(Nothing, oPars)) Then
                            Select Case ModThietLap.sMaCoSoKCB
                                Case "01018"
                                    sLyDoKeDon = oPars(11)
                                Case Else
                                    sLyDoKeDon = oPars(4)
                            End Select
                            Save_egfr_lydoke(sLyDoKeDon, LrMaKcb, ModGiapSys.IsNullOrEmpty(oDrDortalor_("mathanhtoan"), 0), ModGiapSys.IsNullOrEmpty(oDr("mathanhtoanct"), 0), ModGiapSys.IsNullOrEmpty(oDr("mahh"), 0), "KiemTraTuongTacThuoc")
                            Exit Sub
                        Else
                            Select Case ModThietLap.sMaCoSoKCB
                                Case "01018"
                                    sLyDoKeDon = oPars(11)
                                Case Else
                                    sLyDoKeDon = oPars(4)
                            End Select
                            Save_egfr_lydoke(sLyDoKeDon, LrMaKcb, ModGiapSys.IsNullOrEmpty(oDrDortalor_("mathanhtoan"), 0), ModGiapSys.IsNullOrEmpty(oDr("mathanhtoanct"), 0), ModGiapSys.IsNullOrEmpty(oDr("mahh"), 0), "KiemTraTuongTacThuoc")
                        End If
                    End If

                    'Kiểm tra quá liều
                    oType = GetType(LrHelperCore.ModNoiTruHel)
                    ' The overdose check passes lieudungtoida and soluong, and a True result
                    ' rejects the row. Only 31035 passes lydokedon at index 6 and saves it
                    ' afterwards.
                    Select Case ModThietLap.sMaCoSoKCB
                        Case "31035"
                            oMethod = oType.GetMethods.Where(Function(p) p.Name = "KiemTraQuaLieuThuoc" AndAlso p.GetParameters.Count = 7).Select(Function(p) p).OrderByDescending(Function(p) p.GetParameters.Count).FirstOrDefault
                            oPars = {LrMaKcb, txtNgay.Value, oDr("mahh"), ValNothing(oDr("mathanhtoanct")), oDr("lieudungtoida"), oDr("soluong"), oDr("lydokedon")}
                        Case Else
                            oMethod = oType.GetMethods.Where(Function(p) p.Name = "KiemTraQuaLieuThuoc" AndAlso p.GetParameters.Count = 6).Select(Function(p) p).OrderByDescending(Function(p) p.GetParameters.Count).FirstOrDefault
                            oPars = {LrMaKcb, txtNgay.Value, oDr("mahh"), ValNothing(oDr("mathanhtoanct")), oDr("lieudungtoida"), oDr("soluong")}
                    End Select
                    If Not oMethod Is Nothing Then
                        If CBool(oMethod.Invoke(Nothing, oPars)) Then
                            Select Case ModThietLap.sMaCoSoKCB
                                Case "31035"
                                    sLyDoKeDon = oPars(6)
                                    Save_egfr_lydoke(sLyDoKeDon, LrMaKcb, ModGiapSys.IsNullOrEmpty(oDrDortalor_("mathanhtoan"), 0), ModGiapSys.IsNullOrEmpty(oDr("mathanhtoanct"), 0), ModGiapSys.IsNullOrEmpty(oDr("mahh"), 0), "KiemTraQuaLieuThuoc")
                            End Select
                            Exit Sub
                        Else
                            Select Case ModThietLap.sMaCoSoKCB
                                Case "31035"
                                    sLyDoKeDon = oPars(6)
                                    Save_egfr_lydoke(sLyDoKeDon, LrMaKcb, ModGiapSys.IsNullOrEmpty(oDrDortalor_("mathanhtoan"), 0), ModGiapSys.IsNullOrEmpty(oDr("mathanhtoanct"), 0), ModGiapSys.IsNullOrEmpty(oDr("mahh"), 0), "KiemTraQuaLieuThuoc")
                            End Select
                        End If
                    End If
                End If

                ' When the setting is on and the item has congdung, an information form for this
                ' mahh opens. Its result does not affect validation.
                If ModThietLap.bCanhBaoThongTinThuoc_ AndAlso ValBoolean(oDr("congdung")) Then
                    Dim oWd As New WDMTTThuoc() With {.mahh = oDr("mahh")}
                    OpenNewFormWBase(oWd, "", "", True, Me, DialogResult.Cancel, False)
                End If
            Else
                'Kiểm tra dịch vụ đã kê hay chưa
                If (bPhongMo_ OrElse bKhoaPT_) AndAlso bThemCT_ AndAlso ModThietLap.iChuyenMoKhiChiDinh_ <> 0 AndAlso
                    (ValBoolean(oDrView("phauthuat")) OrElse ValBoolean(oDr("phauthuat"))) AndAlso Not ChuyenMoKhiChiDinh(CInt(oDr("mahh"))) Then
                    ' Under bPhongMo_ or bKhoaPT_ with iChuyenMoKhiChiDinh_ on, adding a phauthuat
                    ' item rejects the row when ChuyenMoKhiChiDinh returns False. In every other
                    ' case, the duplicate-service procedure runs instead.
                    Exit Sub
                Else
                    ' The procedure receives makcb, the sheet selected in cboSoPhieu, this line's
                    ' ids and mahh. Its first returned value is used as a message code, with 0
                    ' meaning nothing to report.
                    Dim oRet() As Object = duLieuLamViec_.StoredExecReturn("spchktttrungdichvu",
                                             sMsgErr,
                                             {"thongbao1", "8", "thongbao2", "4000"},
                                             {"makcb", SqlDbType.NVarChar, LrMaKcb,
                                                          "mathanhtoan", SqlDbType.Int, cboSoPhieu.SelectedValue,
                                                          "mathanhtoanct", SqlDbType.Int, oDr("mathanhtoanct"),
                                                          "mahh", SqlDbType.Int, oDr("mahh"),
                                                          "thongbao1", SqlDbType.Int, 0,
                                                          "thongbao2", SqlDbType.NVarChar, ""})
                    If sMsgErr <> "" Then
                        ThongBao.Hien(51002, sMsgErr)
                        Exit Sub
                    ElseIf ModThietLap.bCanhBaoKeTrungDichVu_ <> 0 AndAlso oRet(0) <> 0 Then
                        ' With bCanhBaoKeTrungDichVu_ on and a non-zero code, focus moves to the
                        ' name cell and the message is shown. Cancel rejects the row. Code 53069
                        ' rejects whatever the answer, while other codes continue on OK.
                        sTenO = "dgvctenhh" : If dgvYLenh.Columns.Contains(sTenO) Then dgvYLenh.CurrentCell = dgvYLenh.Item(sTenO, e.RowIndex)
                        Dim oDlg As MsgBoxResult = ThongBao.Hien(CInt(oRet(0)), oDr("mahh").ToString & "-" & oDr("tenhh").ToString, oRet(1))
                        If oDlg = MsgBoxResult.Cancel Then
                            Exit Sub
                        ElseIf oRet(0) = 53069 Then
                            Exit Sub
                        End If
                    End If
                End If

                ' A True result from KiemTraPhieuDaKhopCode for this sheet rejects the service
                ' row.
                If LrHelperCore.ModDorrolioHel.KiemTraPhieuDaKhopCode(iMaThanhToan_, True) Then Exit Sub
            End If

            Dim iSoNgayKeTiep As Integer = 0
            Dim sError As String = ""
            Dim dNgayTH As Date = Nothing
            ' This check is shared by both modes: False from SoNgayKeTiep for this item and date
            ' rejects the row.
            If Not LrHelperCore.ModNoiTruHel.SoNgayKeTiep(LrMaKcb, oDr("mahh"), txtNgay.Value, chkKeThuoc.Checked, sError, dNgayTH, iSoNgayKeTiep, True) Then Exit Sub
            ' The price difference is checked against the deposit. For services it drops to 0 when
            ' the combined txtThe1 and txtThe2 text appears between commas in thekhongthuchenh.
            ' For example, card text "B2" matches ",A1,B2,".
            Dim dTienChenhDM As Double = CDbl(ValNothing(oDr("tienchenhdm")))
            If chkKeDichVu.Checked AndAlso oDr("thekhongthuchenh").ToString.Contains($",{ucHC.txtThe1.Text}{ucHC.txtThe2.Text},") Then
                dTienChenhDM = 0
            End If

            ' The deposit check runs only when iCanhBaoHetTienTamUng_ is 2 or 4. It is skipped
            ' when the group is mienphi or lists the card text between slashes in boquatamung. A
            ' False result from ConTienTamUng, given thanhtien, the difference and whether maloaik
            ' is 2, rejects the row with focus on the name cell.
            If ((ModThietLap.iCanhBaoHetTienTamUng_ = 2 OrElse ModThietLap.iCanhBaoHetTienTamUng_ = 4) AndAlso
                                    Not oDrView("boquatamung").ToString.Contains($"/{ucHC.txtThe1.Text}{ucHC.txtThe2.Text}/") AndAlso
                                    Not ValBoolean(oDrView("mienphi")) AndAlso
                                    Not ConTienTamUng(CDbl(oDr("thanhtien")), dTienChenhDM, (oDrView("maloaik") = 2), False)) Then
                sTenO = "dgvctenhh" : If dgvYLenh.Columns.Contains(sTenO) Then dgvYLenh.CurrentCell = dgvYLenh.Item(sTenO, e.RowIndex)
                Exit Sub
            Else
                ' DaChamCong is looked up by name and invoked with the staff id and date when the
                ' staff id is present. A False result rejects the row, and a missing method skips
                ' the check.
                If (ModThietLap.bKiemSoatDaChamCong OrElse ",38240,".Contains($",{ModThietLap.sMaCoSoKCB},")) AndAlso Not ModGiapSys.IsDBNull(txtMaNV.Tag) Then
                    oType = GetType(LrHelperCore.ModNoiTruHel)
                    oMethod = oType.GetMethod("DaChamCong", System.Reflection.BindingFlags.Static Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public)
                    If Not oMethod Is Nothing Then
                        If Not CBool(oMethod.Invoke(Nothing, New Object() {txtMaNV.Tag, txtNgay.Value})) Then Exit Sub
                    End If
                End If

                ' Lot selection for the row happens before the stock procedure, which receives the
                ' row's mattthau.
                ChonLoHan(oDr, False)
                ' For 19014 drugs, a False result from modTanchkKhoaSoDuoc for the date and the
                ' row's makk rejects the row.
                If chkKeThuoc.Checked AndAlso ",19014,".Contains($",{ModThietLap.sMaCoSoKCB},") AndAlso
                    Not LrHelperCore.LanreNixHel.modTanchkKhoaSoDuoc(txtNgay.Value, oDr("makk"), Nothing, Nothing, 0) Then
                    Exit Sub
                Else
                    If chkKeThuoc.Checked Then
                        sTenO = "dgvcsoluong" : If dgvYLenh.Columns.Contains(sTenO) Then
                            ' The drug stock procedure receives the oDrDortalor_ makk, the line
                            ' ids, mahh, the row's makk, the quantity being ordered, whether the
                            ' line is new, and whether iLoaiKhoXuat_ is LoaiKhoXuat.KhoTuTruc.
                            Dim oRet() As Object = duLieuLamViec_.StoredExecReturn("spchktttonke",
                                                   sMsgErr,
                                                   {"thongbao1", "8", "thongbao2", "16"},
                                                   {"makk", SqlDbType.Int, oDrDortalor_("makk"),
                                                        "mathanhtoan", SqlDbType.Int, oDr("mathanhtoan"),
                                                        "mathanhtoanct", SqlDbType.BigInt, oDr("mathanhtoanct"),
                                                        "mahh", SqlDbType.Int, oDr("mahh"),
                                                        "makkx", SqlDbType.Int, oDr("makk"),
                                                        "dangke", SqlDbType.Decimal, ModHieuSys.ThayTheRong(oDr("soluong"), True),
                                                        "themmoi", SqlDbType.Bit, bThemCT_,
                                                        "tutruc", SqlDbType.Bit, iLoaiKhoXuat_ = LoaiKhoXuat.KhoTuTruc,
                                                        "mattthau", SqlDbType.BigInt, oDr("mattthau"),
                                                        "thongbao1", SqlDbType.Int, 0,
                                                        "thongbao2", SqlDbType.Decimal, 0})
                            ' A procedure error rejects the row with message 52248 and focus on
                            ' the name cell.
                            If sMsgErr <> "" Then
                                sTenO = "dgvctenhh" : If dgvYLenh.Columns.Contains(sTenO) Then dgvYLenh.CurrentCell = dgvYLenh.Item(sTenO, e.RowIndex)
                                ThongBao.Hien(52248, sMsgErr)
                                Exit Sub
                            ElseIf oRet(0) <> 0 Then
                                ' A non-zero first value is shown as a message code with the
                                ' second value formatted by iDinhDangSoLuong_. The row is then
                                ' rejected with focus on the quantity cell.
                                If dgvYLenh.Columns.Contains(sTenO) Then dgvYLenh.CurrentCell = dgvYLenh.Item(sTenO, e.RowIndex)
                                ThongBao.Hien(oRet(0), ModHieuSys.FormatNumber(oRet(1), ModThietLap.iDinhDangSoLuong_, 0, False))
                                Exit Sub
                            End If
                        End If
                    End If

                    ' This is the only place a row is accepted. Drugs and services both reach it
                    ' once every check above has passed or been skipped.
                    e.Cancel = False
                End If
            End If
        End If
    End Sub

End Class

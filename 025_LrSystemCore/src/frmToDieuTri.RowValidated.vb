' Saves a committed row of the order grid (dgvYLenh) to the database and runs the follow-up work
' for it. A new row first gets its keys filled in. Lot-tracked stock rows go through
' CapNhatThanhToanCTXuatKho, which can split one row into several lot rows. Other rows are
' inserted or updated directly, followed by a package price adjustment, imaging order sending and
' an optional automatic surgery transfer. After saving, the handler refreshes the slip total and
' may offer attached forms. For some site codes it also requires a consultation record, and
' declining that prompt deletes the saved detail again. Every path past the entry guard ends at
' KetThucSuKien, which clears bThemCT_/bSuaCT_ and restores the cursor.
Imports CareSchemaConnector
Imports LrHelperCore

Partial Public Class frmToDieuTri
    Inherits Form

    Private Sub dgvYLenh_RowValidated(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvYLenh.RowValidated
        Dim oDriChiTiet As DataRow
        Dim sSQL As String
        Dim sLuuVet As String
        Dim sTen As String
        Dim sError As String
        Dim iMaLoi As Integer
        Dim dtLoHan As DataTable
        Dim liColIndex As Integer
        ' Skips design mode, reloads (bDangNap_, which this handler also sets while adding lot
        ' rows), rows with no add or edit in progress, and the grid's new-row placeholder.
        If CheDoThietKe() OrElse bDangNap_ OrElse (Not bThemCT_ AndAlso Not bSuaCT_) OrElse oGridGrouper.IsNewRow(e.RowIndex) Then Exit Sub

        ' Doubles apostrophes so the encounter code can sit inside N'...' literals in the SQL
        ' below; a Nothing code becomes an empty string.
        Dim sMaKcbSql As String = If(LrMaKcb, "").Replace("'", "''")
        ' The row is taken from the grid's current row, not from e.RowIndex; the lot split and the
        ' grouping lookup below still use e.RowIndex.
        oDriChiTiet = CType(dgvYLenh.CurrentRow.DataBoundItem, DataRowView).Row
        ' Suffix added to the audit label when quick-entry mode is on.
        sTen = If(bKeNhanh_, " siêu nhanh", "")

        If bThemCT_ Then
            ' A new detail gets the header code from ucHC, the slip key from the combo and a
            ' freshly generated mathanhtoanct before it is saved.
            oDriChiTiet("ct") = ucHC.LrCT
            oDriChiTiet("mathanhtoan") = cboSoPhieu.SelectedValue
            oDriChiTiet("mathanhtoanct") = fSinhMa("thanhtoanct", "mathanhtoanct", , , , , , sError, )

            oDriChiTiet("ladichvu") = chkKeDichVu.Checked ' 1/0
            If chkSauDieuTri.Checked Then
                liColIndex = dgvYLenh.Columns("dgvctyle").Index
                ' Runs the cell-validated logic for the dgvctyle column on this row, so that
                ' handler's work on this row is done before the row is saved.
                dgvYLenh_CellValidated(dgvYLenh, New DataGridViewCellEventArgs(liColIndex, e.RowIndex))
            End If
        End If
        oDriChiTiet("ailam") = AiLam()
        oDriChiTiet("lydokedon") = sLyDoKeDon
        ' Audit snapshot of the row before saving; the lot branch takes a new snapshot per
        ' resulting row instead.
        sLuuVet = LayDuLieuLuuVet(oDriChiTiet, "chi tiết y lệnh" & sTen & " {makcb}={" & LrMaKcb & "}", 0, sCotLuuVet_, True)

        sError = ""
        iMaLoi = 0
        Me.Cursor = Cursors.WaitCursor
        ' Lot path when the store type is Vattutheolohan, or when the type is LoHanNhapKho or the
        ' row has chonlohan set and losx is non-empty. Example: another store type with chonlohan
        ' true but losx "" takes the direct insert/update branch.
        If iLoaiKhoXuat_ = LoaiKhoXuat.Vattutheolohan OrElse ((iLoaiKhoXuat_ = LoaiKhoXuat.LoHanNhapKho OrElse ValBoolean(oDriChiTiet("chonlohan"))) AndAlso oDriChiTiet("losx").ToString <> "") Then ' phần mềm bản Full "Có kiểm tra lô hạn VÀ Có chọn lô hạn" trong Tồn kho
            dtLoHan = New DataTable
            ' On success dtLoHan receives one row per allocated lot; on failure sError and iMaLoi
            ' describe why.
            If CapNhatThanhToanCTXuatKho(oDriChiTiet, txtNgay.Value, dtLoHan, sError, iMaLoi, False) Then ' True: có lô hạn phù hợp
                ' Prevents the rows added below from re-entering this handler through the guard.
                bDangNap_ = True
                ' Them record moi
                Dim objParentDriAdd As DataRow = oGridGrouper.GetGroupByGridRow(e.RowIndex, False).FirstContentRow
                Dim dtTableParent1 As DataTable = oGridGrouper.GroupingSource
                Dim oDriDetailNew As DataRow
                ' The first lot reuses the edited row and each further lot becomes a new row.
                ' Example: three lots leave the original row holding lot 0, with two new rows
                ' added for lots 1 and 2.
                For i As Integer = 0 To dtLoHan.Rows.Count - 1
                    oDriDetailNew = oDriChiTiet
                    If i <> 0 Then
                        oDriDetailNew = dtTableParent1.NewRow
                    End If
                    oDriDetailNew("thutu") = objParentDriAdd("thutu")
                    oDriDetailNew("maloaik") = objParentDriAdd("maloaik")

                    ' Only columns present in both tables are copied, so lot fields overwrite the
                    ' matching detail fields and everything else keeps its value.
                    For Each objColumn As DataColumn In dtTableParent1.Columns
                        If dtLoHan.Columns.Contains(objColumn.ColumnName) Then
                            oDriDetailNew(objColumn.ColumnName) = dtLoHan.Rows(i)(objColumn.ColumnName)
                        End If
                    Next
                    If i <> 0 Then
                        dtTableParent1.Rows.Add(oDriDetailNew)
                    End If

                    sLuuVet = LayDuLieuLuuVet(oDriDetailNew, "chi tiết y lệnh" & sTen & " {makcb}={" & LrMaKcb & "}", 0, sCotLuuVet_, True)
                    LuuVetNguoiDung(DuLieuLV.UPDATE, sLuuVet, Me.Name)
                    ' Marks each row unchanged, since the database write already happened inside
                    ' CapNhatThanhToanCTXuatKho.
                    oDriDetailNew.AcceptChanges()
                Next
                bDangNap_ = False
            Else ' false: có lô hạn > bán trong ngày
                ' Reverts the edit, then shows iMaLoi when positive, otherwise 52221 when adding
                ' or 52222 when editing.
                oDriChiTiet.RejectChanges()
                ThongBao.Hien(If(iMaLoi > 0, iMaLoi, If(bThem_, 52221, 52222)), sError)
                GoTo KetThucSuKien
            End If
        Else
            ' Cập nhật chi tiết đơn cũ/Them moi  TT CT
            Dim bDungChuanHoaVietThuoc As Boolean
            bDungChuanHoaVietThuoc = False
            ' Only site code 56013 checks whether the item carries the leadership-approval flag;
            ' the result only raises a warning.
            Select Case sMaCoSoKCB
                Case "56013"
                    bDungChuanHoaVietThuoc = duLieuLamViec_.LayBangDL($"Select Top 1 1 From dmthuocvattu b1 Where b1.mahh={oDriChiTiet("mahh").ToString} And b1.duyetlanhdao=1") _
                            .Rows.Count > 0
            End Select
            If bDungChuanHoaVietThuoc Then
                MsgBox("Bạn đang kê thuốc Thuốc yêu cầu duyệt lãnh đạo", MsgBoxStyle.Exclamation, "Thông báo")
            End If


            If bThemCT_ Then
                ' A failed insert or update skips all follow-up work.
                If Not InsThanhToanCT(oDriChiTiet) Then GoTo KetThucSuKien
            Else
                If Not UpdThanhToanCT(oDriChiTiet) Then GoTo KetThucSuKien
            End If

            ' Yields the encounter's package id or 0; a nonzero Integer counts as True in the If
            ' below.
            Dim liDichVuTheoGoi As Integer = IsNullOrEmpty(oDrDortalor_("magoi").ToString, 0)
            If liDichVuTheoGoi Then
                sError = ""
                ' Recomputes package pricing for the encounter; an error here is only shown and
                ' does not stop the save.
                duLieuLamViec_.ThucThiSQL($"Exec spdieuchinhgiagoi @magoi={liDichVuTheoGoi},@makcb=N'{sMaKcbSql}'", sError)
                If sError.Length > 0 Then
                    MsgBox("Chương trình gặp lỗi trong lúc thực hiện điều chỉnh bệnh nhân theo gói." & vbCrLf & "Lỗi: " & sError, MsgBoxStyle.Critical, "Thông báo")
                End If
            End If

            ' Service rows are sent to the PACS via Order only when newly added and the connection
            ' type is CareSchema.
            If chkKeDichVu.Checked Then
                'khi thêm mới thì mới gửi, sửa, xóa thì tạm ngưng (bỏ qua)
                If bThemCT_ Then
                    If iKieuKetNoiPacs_ = PacsConfigKey.CareSchema Then
                        Order(oDriChiTiet("mathanhtoanct"))
                    End If
                End If

                'Kết nối Inext
                If LrSystemCore.ModThietLap.sUrlInext.Trim.Length > 0 Then
                    Dim pacsInext As New LrHelperCore.PacsInext(LrSystemCore.ModThietLap.sUrlInext & "/baseR4/Bundle", "POST")
                    pacsInext.GuiChiDinhPacs(oDriChiTiet("mathanhtoanct"))
                End If

            End If
            ' Logs the snapshot taken before saving.
            LuuVetNguoiDung(DuLieuLV.UPDATE, sLuuVet, Me.Name)

            ' Automatic surgery transfer needs an operating-room or surgery-department context, a
            ' surgical service row, a new detail and iChuyenMoKhiChiDinh_ nonzero.
            If (bPhongMo_ OrElse bKhoaPT_) AndAlso ValBoolean(oDriChiTiet("ladichvu")) AndAlso ValBoolean(oDriChiTiet("phauthuat")) AndAlso bThemCT_ AndAlso iChuyenMoKhiChiDinh_ <> 0 Then
                ' Kiểm tra quyền "Chuyển phòng mổ" khi thêm
                If CheckQuyen(LoaiQuyen.CNangConTrong_, "ChuyenPhongMo", ChucNang.DoiVoi_) = False Then
                    ' Without the transfer permission, the rest of the post-save work is skipped,
                    ' including the slip total refresh.
                    GoTo KetThucSuKien
                End If

                ' Kiểm tra nếu mà trùng lịch khi hoàn tất mổ thì xác nhận hỏi chặn luôn
                If bPTHoanTatMo_ AndAlso PTKiemTraTrungGio(ucHC.LrMaKCB, oDriChiTiet("mathanhtoanct"), oPTNgayBatDau_, oPTNgayKetThucMo_, oPTNgayKetThucTH_, sPTNguoiThucHien) Then
                    ' A schedule conflict for a completed surgery also ends processing here.
                    GoTo KetThucSuKien
                End If

                ' Thêm dưới csdl
                Dim sMaPhauThuat As String
                ' Generates the new surgery key, passing a six-zero string as the fifth argument.
                sMaPhauThuat = fSinhMa("phauthuat", "maphauthuat", , , New String("0"c, 6))
                If PTChuyenMoKhiThemMoi(oDriChiTiet("ct"), ucHC.LrMaKCB, sMaPhauThuat, oDriChiTiet("dauphieu").ToString & sMaPhauThuat, LrMaKhamBenh, LrMaDieuTri,
                                         txtNgay.Value, oDriChiTiet("mathanhtoan"), oDriChiTiet("mathanhtoanct"), oDrDortalor_("makk"), iPTMaKkm_, iPTMaPhong_, oDriChiTiet("mahh"),
                                         bPTTaiKhoa_, txtNgay.Value, oPTNgayBatDau_, oPTNgayKetThucMo_, iPTMaHinhThucPT_, iPTMaCalralixPhapPT_, iPTMaCalralixPhapTD_,
                                         oDriChiTiet("tyle"), iPTThuongQuy, sPTNguoiThucHien, 0, False, True, sError) Then
                    ' Update thêm xuống grid
                    oDriChiTiet("makk") = iPTMaKkm_
                    ' Copies the transfer result into the grid row so it matches the database
                    ' without a reload.
                    oDriChiTiet("tenkk") = sPTTenKkm_
                    oDriChiTiet("chuyenmo") = True
                    oDriChiTiet("duyetmo") = bPTTaiKhoa_
                    oDriChiTiet("taikhoa") = bPTTaiKhoa_
                    oDriChiTiet("hoantatmo") = bPTHoanTatMo_
                    ' The icon reflects the most advanced state: completed, then approved, then
                    ' awaiting approval, then the plain surgery image.
                    If ValBoolean(oDriChiTiet("hoantatmo")) Then
                        ptbChuyenMo.BackgroundImage = My.Resources.Ok
                    ElseIf ValBoolean(oDriChiTiet("duyetmo")) Then
                        ptbChuyenMo.BackgroundImage = My.Resources.Duyet
                    ElseIf ValBoolean(oDriChiTiet("chuyenmo")) Then
                        ptbChuyenMo.BackgroundImage = My.Resources.ChoDuyet
                    Else
                        ptbChuyenMo.BackgroundImage = My.Resources.PhauThuat
                    End If
                    ' The row now mirrors the database, so its pending changes are accepted.
                    oDriChiTiet.AcceptChanges()
                End If
            End If

            ' Post-save processing runs only on the direct insert/update path, not after a lot
            ' split.
            XuLySauLuuCT(oDriChiTiet)
        End If

        ' Reloads payment data in warning modes 2 and 4 or recalculation mode 2; the delete path
        ' below calls it with False instead.
        If ModThietLap.iCanhBaoHetTienTamUng_ = 2 OrElse ModThietLap.iCanhBaoHetTienTamUng_ = 4 OrElse iTinhLaiTien_ = 2 Then BGNapThanhToan(True)
        ' Sums thanhtien over non-header rows only, so group header rows are not counted in the
        ' slip total.
        txtCPCongPhieu.Text = FormatNumber(oGridGrouper.GroupingSource.Compute("SUM(thanhtien)", ColGrNames.IsGroupHeader & " = 0"), ModThietLap.iDinhDangThanhTien_, 0, False)

        ' Clears the add/edit flags before opening the ADR report, so the entry guard skips any
        ' row validation raised while that form opens.
        If ValBoolean(oDriChiTiet("thuocADR")) AndAlso ThongBao.Hien(53074, MsgBoxStyle.OkOnly) = MsgBoxResult.Ok Then
            bThemCT_ = False : bSuaCT_ = False
            Dim frm As New frmViewPhieuKham() With {.Name = "PhanUngCoSeltaroCuaThuocADR", .Text = "Báo cáo phản ứng có hại của thuốc",
                                                ._defaultSQL = "select 1"}
            frm.AddParamPK("Makcb", LrMaKcb)
            OpenNewForm(frm, , False)
        End If

        ' dtLoHan is reused from here on as a general query result.
        dtLoHan = Nothing
        ' Looks up active ingredients of the item, either direct or listed in thuochoatchat, that
        ' have an attached form template.
        If chkKeThuoc.Checked Then
            ' Add the phiếu theo không yêu cầu trong toa thuốc
            sSQL = "Select b1.mahoatchat,b1.mauphieu,(Select tenmauphieu From dmmaugiaytokemtheo s1(Nolock) Where s1.mauphieu=b1.mauphieu)tenmauphieu " _
                & $"From dmhoatchat b1(Nolock) Where b1.mauphieu Is Not Null And b1.mauphieu<>N'' And mahoatchat=Any(Select s1.mahoatchat From dmthuocvattu s1(Nolock) Where s1.mahh={oDriChiTiet("mahh").ToString} Union All " _
                & $"Select s1.mahoatchat From thuochoatchat s1(Nolock) Where s1.mahh={oDriChiTiet("mahh").ToString})"
            dtLoHan = LayBangDL(sSQL)
            ' Only the first matching template is considered.
            If Not IsNothing(dtLoHan) AndAlso dtLoHan.Rows.Count > 0 AndAlso dtLoHan.Rows(0)("mauphieu").ToString.Length > 0 Then
                ' Đã tồn tại phiếu đính kèm theo bệnh nhân mà hoạt chất muốn thêm ?
                Dim dtExists As DataTable
                ' Checks whether the patient already has this template with the filter
                ' mahoatchat|<code>; the form opens only when none exists.
                sSQL = "Select Top 1 1 From gtkt_danhsachphieutheobn where mauphieu=N'" & dtLoHan.Rows(0)("mauphieu").ToString.Replace("'", "''") & "' and makcb=N'" & sMaKcbSql & "' " _
                    & "And dieukienloc=N'mahoatchat|" & dtLoHan.Rows(0)("mahoatchat").ToString.Replace("'", "''") & "'"
                dtExists = LayBangDL(sSQL)
                If Not IsNothing(dtExists) AndAlso dtExists.Rows.Count = 0 Then
                    Dim frm As Form = Nothing
                    Dim item As New WGiayToKemTheo With {
                                            .mauphieu = dtLoHan.Rows(0)("mauphieu").ToString,
                                            .sMakcbIn = LrMaKcb,
                                            .sDieuKienLoc = $"mahoatchat|{dtLoHan.Rows(0)("mahoatchat").ToString()}"
                                            }
                    If item IsNot Nothing Then
                        ' WBaseToObject builds the actual form from the template description.
                        frm = item.WBaseToObject(frm)
                        frm.Text = dtLoHan.Rows(0)("tenmauphieu").ToString()
                        frm.Name = "frm" & item.mauphieu
                        OpenNewForm(frm, , True)
                    End If
                End If
            End If
        End If

        ' Template with {0} = mahh. Items listed in thuochoatchat need consultation when an
        ' ingredient's hoichan is 1, with a 0 or null dmhoatchat flag falling back to the
        ' thuochoatchat flag. Other items use their own ingredient's flag. Example: b3.hoichan 0
        ' and b2.hoichan 1 gives 1, so the item matches.
        sSQL = "Set Dateformat dmy
                If Exists(Select Top 1 1 From thuochoatchat b1 Where b1.mahh={0})
                	Select Top 1 1 From dmthuocvattu b1(Nolock) Inner Join thuochoatchat b2(Nolock) On b1.mahh={0} And b1.mahh=b2.mahh Inner Join dmhoatchat b3(Nolock) On b2.mahoatchat=b3.mahoatchat And IsNull(NullIf(b3.hoichan,0),b2.hoichan)=1
                Else
                	Select Top 1 1 From dmthuocvattu b1(Nolock) Inner Join dmhoatchat b2(Nolock) On b1.mahh={0} And b1.mahoatchat=b2.mahoatchat And b2.hoichan=1"

        Dim sSQLkiemtracokeothuoc As String = sSQL

        ' Delimited matching makes only the exact code count: "1939" becomes ",1939,", which is
        ' not found. For this site, new rows also require a route of administration flagged for
        ' consultation.
        If bThemCT_ AndAlso ",01939,".Contains($",{sMaCoSoKCB},") Then
            sSQL = "Set Dateformat dmy
                If Exists(Select Top 1 1 From thuochoatchat b1 Where b1.mahh={0})
                	Select Top 1 1 From dmthuocvattu b1(Nolock) Inner Join thuochoatchat b2(Nolock) On b1.mahh={0} And b1.mahh=b2.mahh Inner Join dmhoatchat b3(Nolock) On b2.mahoatchat=b3.mahoatchat And IsNull(NullIf(b3.hoichan,0),b2.hoichan)=1 Inner Join dmduongdung b4(Nolock) On b1.maduongdung=b4.maduongdung And b4.hoichan=1
                Else
                	Select Top 1 1 From dmthuocvattu b1(Nolock) Inner Join dmhoatchat b2(Nolock) On b1.mahh={0} And b1.mahoatchat=b2.mahoatchat And b2.hoichan=1 Inner Join dmduongdung b3(Nolock) On b1.maduongdung=b3.maduongdung And b3.hoichan=1"

            sSQLkiemtracokeothuoc = sSQL
        End If

        ' Tự sinh hội chẩn
        ' Dán theo mẫu [Tự động sinh biên bản hội chẩn] tại [Khám chữa bệnh]
        Dim bCheckHoiChanTuDong As Boolean = False
        ' Automatic consultation applies only to new details at these two site codes.
        If bThemCT_ AndAlso ",01939,14001,".Contains($",{sMaCoSoKCB},") Then
            If chkKeDichVu.Checked Then
                bCheckHoiChanTuDong = duLieuLamViec_.LayBangDL($"Set Dateformat dmy
                Select Top 1 1 From dmdichvu b1(Nolock) Where b1.mahh={oDriChiTiet("mahh").ToString} And b1.batbuochoichan=1").Rows.Count > 0
            End If

            ' The drug check runs only when the service check found nothing.
            If Not bCheckHoiChanTuDong AndAlso chkKeThuoc.Checked Then bCheckHoiChanTuDong = duLieuLamViec_.LayBangDL(String.Format(sSQLkiemtracokeothuoc, oDriChiTiet("mahh").ToString)).Rows.Count > 0
        End If

        If bCheckHoiChanTuDong Then
            ' Yes: keep opening the consultation form until a matching record exists. No: remove
            ' the detail just saved.
            If MsgBox("Làm biên bản hội chẩn?", vbQuestion + vbYesNo, "Thông báo") = vbYes Then
                If chkKeThuoc.Checked Then
                    sSQL = "Set Dateformat dmy
                If Exists(Select Top 1 1 From thuochoatchat b1 Where b1.mahh={1})
                	Select Top 1 1
                	From hoichan b1(Nolock)
                	Inner Join thanhtoan b2(Nolock) On b1.makcb=N'{0}' And b1.loai=1 And b1.mathanhtoan=b2.mathanhtoan
                	Inner Join thanhtoanct b3(Nolock) On b2.mathanhtoan=b3.mathanhtoan And b3.ladichvu=0
                	Inner Join thuochoatchat b4(Nolock) On b3.mahh=b4.mahh
                	Inner Join dmhoatchat b5(Nolock) On b4.mahoatchat=b5.mahoatchat And IsNull(NullIf(b4.hoichan,0),b5.hoichan)=1
                    Where b3.mahh={1}
                Else
                	Select Top 1 1
                	From hoichan b1(Nolock)
                	Inner Join thanhtoan b2(Nolock) On b1.makcb=N'{0}' And b1.loai=1 And b1.mathanhtoan=b2.mathanhtoan
                	Inner Join thanhtoanct b3(Nolock) On b2.mathanhtoan=b3.mathanhtoan And b3.ladichvu=0
                	Inner Join dmthuocvattu b4(Nolock) On b3.mahh=b4.mahh
                	Inner Join dmhoatchat b5(Nolock) On b4.mahoatchat=b5.mahoatchat And b5.hoichan=1
                    Where b3.mahh={1}"
                    ' {0} is the escaped encounter code and {1} the item. The query looks for a
                    ' type-1 consultation linked to a drug detail of this item.
                    sSQL = String.Format(sSQL, sMaKcbSql, oDriChiTiet("mahh").ToString)
                    ' This site also requires the route-of-administration flag, matching the
                    ' stricter check used above.
                    If ",01939,".Contains($",{sMaCoSoKCB},") Then
                        sSQL = "Set Dateformat dmy
                        If Exists(Select Top 1 1 From thuochoatchat b1 Where b1.mahh={1})
                	        Select Top 1 1
                	        From hoichan b1(Nolock)
                	        Inner Join thanhtoan b2(Nolock) On b1.makcb=N'{0}' And b1.loai=1 And b1.mathanhtoan=b2.mathanhtoan
                	        Inner Join thanhtoanct b3(Nolock) On b2.mathanhtoan=b3.mathanhtoan And b3.ladichvu=0
                	        Inner Join thuochoatchat b4(Nolock) On b3.mahh=b4.mahh
                	        Inner Join dmhoatchat b5(Nolock) On b4.mahoatchat=b5.mahoatchat And IsNull(NullIf(b4.hoichan,0),b5.hoichan)=1
                	        Inner Join dmthuocvattu b6(Nolock) On b3.mahh=b6.mahh
                            Inner Join dmduongdung b7(Nolock) On b6.maduongdung=b7.maduongdung And b7.hoichan=1
                        Else
                	        Select Top 1 1
                	        From hoichan b1(Nolock)
                	        Inner Join thanhtoan b2(Nolock) On b1.makcb=N'{0}' And b1.loai=1 And b1.mathanhtoan=b2.mathanhtoan
                	        Inner Join thanhtoanct b3(Nolock) On b2.mathanhtoan=b3.mathanhtoan And b3.ladichvu=0
                	        Inner Join dmthuocvattu b4(Nolock) On b3.mahh=b4.mahh
                	        Inner Join dmhoatchat b5(Nolock) On b4.mahoatchat=b5.mahoatchat And b5.hoichan=1
                            Inner Join dmduongdung b6(Nolock) On b4.maduongdung=b6.maduongdung And b6.hoichan=1"
                        sSQL = String.Format(sSQL, sMaKcbSql, oDriChiTiet("mahh").ToString)
                    End If

                    ' The existence check is repeated after each form opening, so the loop ends
                    ' only once a qualifying consultation is saved.
                    Do While duLieuLamViec_.LayBangDL(sSQL).Rows.Count = 0
                        OpenNewFormWBase(New WHoiChan(LrMaKcb, LrMaDieuTri, HoiChan.ChiDintheoToa, cboSoPhieu.SelectedValue), "", "", True, Me)
                    Loop

                Else
                    ' Service variant: looks for a type-4 consultation tied to a service detail
                    ' whose item has batbuochoichan set.
                    Do While duLieuLamViec_.LayBangDL($"Set Dateformat dmy
                Select Top 1 1
                From hoichan b1(Nolock)
                Inner Join thanhtoan b2(Nolock) On b1.makcb=N'{sMaKcbSql}' And b1.loai=4 And b1.mathanhtoan=b2.mathanhtoan
                Inner Join thanhtoanct b3(Nolock) On b2.mathanhtoan=b3.mathanhtoan And b3.ladichvu=1
                Inner Join dmdichvu b4(Nolock) On b3.mahh=b4.mahh And b4.batbuochoichan=1
                Where b3.mahh={oDriChiTiet("mahh").ToString}").Rows.Count = 0
                        OpenNewFormWBase(New WHoiChan(LrMaKcb, LrMaDieuTri, HoiChan.Khongthoigiantaohochan, cboSoPhieu.SelectedValue), "", "", True, Me)
                    Loop
                End If
            Else
                sError = ""
                iMaLoi = 0
                ' Declining deletes related data first; on failure message 51002 is shown and the
                ' row is kept.
                If Not ClsThanhToan.XoaDuLieuLienQuanCt(LrMaKcb, oDriChiTiet("mathanhtoanct"), sError) Then
                    ThongBao.Hien(51002, sError)
                    GoTo KetThucSuKien
                End If

                ' Same lot condition as the save path, so lot rows are reversed through the stock
                ' routine.
                If iLoaiKhoXuat_ = LoaiKhoXuat.Vattutheolohan OrElse ((iLoaiKhoXuat_ = LoaiKhoXuat.LoHanNhapKho OrElse ValBoolean(oDriChiTiet("chonlohan"))) AndAlso oDriChiTiet("losx").ToString <> "") Then ' phần mềm bản Full "Có kiểm tra lô hạn VÀ Có chọn lô hạn" trong Tồn kho
                    ' Delete detaches a row still in Added state; that row then has nothing to
                    ' reverse, and the stock call below is skipped.
                    oDriChiTiet.Delete()

                    sLuuVet = LayDuLieuLuuVet(oDriChiTiet, "chi tiết y lệnh {makcb}={" & LrMaKcb & "}", 0, sCotLuuVet_, True)
                    If oDriChiTiet.RowState <> DataRowState.Detached Then ' Có khi không xóa được 
                        If CapNhatThanhToanCTXuatKho(oDriChiTiet, txtNgay.Value, Nothing, sError, iMaLoi, False) Then
                            LuuVetNguoiDung(DuLieuLV.UPDATE, sLuuVet, Me.Name)
                        Else
                            ' RejectChanges restores the deleted row after the stock reversal
                            ' fails.
                            oDriChiTiet.RejectChanges()
                            ThongBao.Hien(If(iMaLoi > 0, iMaLoi, If(bThem_, 52221, 52222)), sError)
                            GoTo KetThucSuKien
                        End If
                    End If
                Else
                    ' The package id is read before deletion, for the price adjustment afterwards.
                    Dim liMaGoi As Integer = IsNullOrEmpty(oDrDortalor_("magoi").ToString, 0)

                    ' Output parameters thongbao1 and thongbao2 are named with their sizes.
                    ' objRets(0) and objRets(1) are read below as the message code and text. mahh
                    ' is passed only for service rows and DBNull otherwise.
                    Dim objRets() As Object =
                     duLieuLamViec_.StoredExecReturn("spdelthanhtoanct",
                            sError,
                            New String() {"thongbao1", "8", "thongbao2", "4000"},
                            New Object() {
                            "makcb",
                            SqlDbType.NVarChar,
                            LrMaKcb,
                            "mathanhtoanct",
                            SqlDbType.BigInt,
                            oDriChiTiet("mathanhtoanct"),
                            "mathanhtoan",
                            SqlDbType.Int,
                            oDriChiTiet("mathanhtoan"),
                            "mahh",
                            SqlDbType.Int,
                            If(ValBoolean(oDriChiTiet("ladichvu")), oDriChiTiet("mahh"), DBNull.Value),
                            "thongbao1",
                            SqlDbType.Int,
                            0,
                            "thongbao2",
                            SqlDbType.NVarChar,
                            ""})

                    ' A SQL error shows 52223. A nonzero thongbao1 is shown as a message code with
                    ' thongbao2 as its text, and the row is kept.
                    If sError <> "" Then
                        ThongBao.Hien(52223, sError)
                        GoTo KetThucSuKien
                    ElseIf objRets(0) <> 0 Then
                        ' 05/02/2018 - Hiển thị thông báo cho người dùng biết
                        ThongBao.Hien(objRets(0), objRets(1))
                        GoTo KetThucSuKien
                    Else
                        If liMaGoi Then
                            sError = ""
                            duLieuLamViec_.ThucThiSQL($"Exec spdieuchinhgiagoi @magoi={liMaGoi},@makcb=N'{sMaKcbSql}'", sError)
                            If sError.Length > 0 Then
                                MsgBox("Chương trình gặp lỗi trong lúc thực hiện điều chỉnh bệnh nhân theo gói." & vbCrLf & "Lỗi: " & sError, MsgBoxStyle.Critical, "Thông báo")
                            End If
                        End If
                        'Kết nối Inext
                        If LrSystemCore.ModThietLap.sUrlInext.Trim.Length > 0 Then
                            ' {0} in the URL is the slot for the detail id removed from Inext.
                            Dim pacsInext As New LrHelperCore.PacsInext(LrSystemCore.ModThietLap.sUrlInext & "/baseR4/Bundle/{0}", "DELETE")
                            pacsInext.XoaChiDinhPacs(oDriChiTiet("mathanhtoanct"))
                        End If
                        bThayDoi_ = True
                        ' Delete plus AcceptChanges below removes the row from the table, as the
                        ' database delete already succeeded.
                        oDriChiTiet.Delete()

                        sLuuVet = LayDuLieuLuuVet(oDriChiTiet, "chi tiết y lệnh {makcb}={" & LrMaKcb & "}", 0, sCotLuuVet_, True)
                        LuuVetNguoiDung(DuLieuLV.UPDATE, sLuuVet, Me.Name)
                        oDriChiTiet.AcceptChanges()
                    End If
                End If
                ' Refreshes payment data and leaves, skipping the later warnings because the row
                ' no longer exists.
                If ModThietLap.iCanhBaoHetTienTamUng_ = 2 OrElse ModThietLap.iCanhBaoHetTienTamUng_ = 4 OrElse iTinhLaiTien_ = 2 Then BGNapThanhToan(False)
                GoTo KetThucSuKien
            End If
        End If

        ' LrMaCTPT counts as True when nonzero, i.e. the slip is linked to a parent detail.
        If chkKeThuoc.Checked AndAlso ",01939,".Contains($",{sMaCoSoKCB},") AndAlso LrMaCTPT Then
            ' [Kê thuốc] Kiểm tra thêm tiền phiếu kê theo và tiền ở chi tiết đứng
            If dTienDVTVTGoc = -1 Then
                sSQL = $"Select IsNull(b1.thanhtienst,b1.thanhtien)thanhtien From thanhtoanct b1 Where b1.mathanhtoanct={LrMaCTPT}"
                dtLoHan = LayBangDL(sSQL)
                If Not IsNothing(dtLoHan) AndAlso dtLoHan.Rows.Count > 0 Then
                    dTienDVTVTGoc = ValNothing(dtLoHan.Rows(0)("thanhtien"))
                End If
            End If

            ' Nếu có tiền
            Dim dTongTienPhieu As Decimal
            dTongTienPhieu = 0
            ' Reads back the total formatted above; non-numeric text leaves 0, which never
            ' triggers the warning.
            If IsNumeric(txtCPCongPhieu.Text) Then dTongTienPhieu = txtCPCongPhieu.Text
            If dTongTienPhieu > dTienDVTVTGoc Then
                MsgBox("Tổng tiền phiếu kê theo <" & FormatNumber(dTongTienPhieu) & "> đang lớn hơn tiền của chi tiết đứng kê <" & FormatNumber(dTienDVTVTGoc) & ">")
            End If
        End If

        ' Columns("ngayketquaxml") is Nothing when the column is absent, so the date check runs
        ' only for tables that have it and for service type "7".
        If chkKeDichVu.Checked AndAlso oDriChiTiet("matldv").ToString = "7" AndAlso Not IsNothing(oDriChiTiet.Table.Columns("ngayketquaxml")) Then
            If IsDate(oDriChiTiet("ngayketquaxml")) AndAlso oDriChiTiet("ngayketquaxml") < txtNgayTHYL.Value Then
                MsgBox("Ngày kết quả XML <" & CDate(oDriChiTiet("ngayketquaxml")).ToString("dd/MM/yyyy HH:mm") & "> đang nhỏ hơn Ngày CĐTH <" &
                       txtNgayTHYL.Value.ToString("dd/MM/yyyy HH:mm") & ">", MsgBoxStyle.Exclamation, "Thông báo")
            End If
        End If
' Single exit point: clears the add/edit flags so the next validation passes the guard only after
' a new edit starts.
KetThucSuKien:
        bThemCT_ = False : bSuaCT_ = False
        Me.Cursor = Cursors.Default
    End Sub
End Class

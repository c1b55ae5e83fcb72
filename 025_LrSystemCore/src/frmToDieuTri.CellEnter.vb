' Reconfigures the order grid each time a cell gains focus. It first resolves the entered row and
' the first content row of its group through oGridGrouper. From those two rows and form settings
' it sets which toolbar picture boxes are visible, picks the surgery icon, and adjusts the grid's
' skipped-column list. For note and item lookup cells it builds filter text, SQL parameter text
' and composite keys, taking the drug branch when chkKeThuoc is checked and the service branch
' otherwise. Last, unless the grid is read-only, it locks cells for rows that already carry a
' sophieulinh value.
Imports LrComponentsCore
Imports LrComponentsCore.GlobalControl
Imports LrHelperCore.ModHieuHel
Imports LrHelperCore.ModLinhHel
Imports LrPrint.DocHeThongDocumentsCore
Imports LrSystemCore.ModGiapSys
Imports LrSystemCore.ModHieuSys
Imports LrSystemCore.ModThietLap

Partial Public Class frmToDieuTri
    Inherits System.Windows.Forms.Form

#Region "8 Biến"
#End Region
#Region "Sự kiện Hệ thống"
    Private Sub dgvYLenh_CellEnter(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvYLenh.CellEnter
        ' Nothing runs in design mode or while bDangNap_ is set, so bound data being reloaded does
        ' not trigger the lookup setup below.
        If Not CheDoThietKe() AndAlso Not bDangNap_ Then
            ' Rows with no group, and group header rows, have no order data behind them, so the
            ' handler stops before reading any columns.
            If oGridGrouper.GetGroupByGridRow(e.RowIndex, False) Is Nothing Then
                Exit Sub
            ElseIf oGridGrouper.IsGroupHeader(e.RowIndex) Then
                Exit Sub
            End If

            ' dr holds group-level flags taken from the group's first content row, and drGrid is
            ' the row behind the entered cell. Several checks below accept a flag from either row.
            Dim dr As DataRow = oGridGrouper.GetGroupByGridRow(e.RowIndex, False).FirstContentRow
            Dim drGrid = DirectCast(dgvYLenh.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
            lblAiLam.Tag = drGrid("ailam")

            ' The same surgery test, true when either row has phauthuat set, also drives ptbChiPhi
            ' and, in service mode, ptbChuyenMo.
            ptbToTrinh.Visible = ValBoolean(dr("phauthuat")) OrElse ValBoolean(drGrid("phauthuat"))
            ptbDieuChinhPhuThu.Visible = (bDieuChinhCoXacNhan OrElse bDieuChinhLechGiaTheoDoiTuong <> 0) AndAlso chkKeDichVu.Checked


            ptbChiPhi.Visible = ValBoolean(dr("phauthuat")) OrElse ValBoolean(drGrid("phauthuat"))
            ptbLieuDung.Visible = ValBoolean(dr("thuoc"))
            ptbThuocTuongTac.Visible = drGrid("lydokedon").ToString() <> ""
            ' Wrapping both sides in commas makes Contains an exact-code match. For example,
            ' ",48002," contains ",48002," but not ",4800,".
            ptbThuocADR.Visible = ValBoolean(drGrid("thuocADR")) OrElse ((chkKeThuoc.Checked AndAlso ",48002,".Contains(String.Format(",{0},", sMaCoSoKCB))))

            If chkKeDichVu.Checked Then

                ptbChuyenMo.Visible = ValBoolean(dr("phauthuat")) OrElse ValBoolean(drGrid("phauthuat"))
                ' This scans the whole bound table rather than the current row, so the cancel icon
                ' shows whenever any surgery row is flagged chuyenmo and the site code matches.
                ptbHuyChuyenMo.Visible = Not IsNothing(dgvYLenh.DataSource) AndAlso DirectCast(dgvYLenh.DataSource, Data.DataTable).Select("phauthuat=1 And chuyenmo=1").Length > 0 AndAlso ",34020,".Contains(String.Format(",{0},", sMaCoSoKCB))
                ptbChonMauBP.Visible = ValBoolean(drGrid("batbuocmaubp"))
                ptbChonViTriLayMauBP.Visible = ValBoolean(drGrid("batbuocvitrilaymau"))
                HienDieuKhien()
            End If

            ' The tests run in priority order: completed surgery beats approved, approved beats
            ' sent-for-approval, and the plain surgery icon covers rows with none of those flags.
            If Not oGridGrouper.IsGroupHeader(e.RowIndex) AndAlso Not oGridGrouper.IsNewRow(e.RowIndex) AndAlso ptbChuyenMo.Visible Then
                If ValBoolean(drGrid("hoantatmo")) Then
                    ptbChuyenMo.BackgroundImage = My.Resources.Ok
                ElseIf ValBoolean(drGrid("duyetmo")) Then
                    ptbChuyenMo.BackgroundImage = My.Resources.Duyet
                ElseIf ValBoolean(drGrid("chuyenmo")) Then
                    ptbChuyenMo.BackgroundImage = My.Resources.ChoDuyet
                Else
                    ptbChuyenMo.BackgroundImage = My.Resources.PhauThuat
                End If
            End If
            Dim sTenCotGhiChu As String = "dgvcghichu"
            ' The note column is added to or removed from LrCotBoQua depending on the group's
            ' boquaghichu flag.
            If dgvYLenh.Columns.Contains(sTenCotGhiChu) Then
                Dim sCotBoQua = dgvYLenh.LrCotBoQua
                If ValBoolean(dr("boquaghichu")) Then
                    ' Contains is a substring test, so the name is appended only once. For
                    ' example, "a" becomes "a;dgvcghichu;", and the Join below turns that into
                    ' "a;dgvcghichu".
                    If Not sCotBoQua.Contains(sTenCotGhiChu) Then sCotBoQua += ";" + sTenCotGhiChu + ";"
                Else
                    ' Replace leaves its separators behind. For example, "a;dgvcghichu;b" becomes
                    ' "a;;b", and the split with RemoveEmptyEntries plus Join below collapses it
                    ' to "a;b".
                    sCotBoQua = sCotBoQua.Replace(sTenCotGhiChu, "")
                End If
                dgvYLenh.LrCotBoQua = Join(sCotBoQua.Split({";"}, StringSplitOptions.RemoveEmptyEntries), ";")
            End If

            Dim sDKCauLenhThamSo As String = ""

            ' Only DataGridViewLrTextBoxCell cells receive lookup configuration, and other cell
            ' types skip straight to the read-only rules.
            If TypeOf (dgvYLenh(e.ColumnIndex, e.RowIndex)) Is DataGridViewLrTextBoxCell Then
                Dim cel = DirectCast(dgvYLenh(e.ColumnIndex, e.RowIndex), DataGridViewLrTextBoxCell)
                Select Case cel.OwningColumn.Name
                    Case "dgvcghichu"
                        Dim sDKLoc As String = ""
                        ' With catalogue-based service notes, the filter narrows to the row's
                        ' mahh, and an empty mahh leaves the filter empty.
                        If chkKeDichVu.Checked AndAlso bGhiChuDichVuTheoDM_ Then

                            If drGrid("mahh").ToString = "" Then
                                sDKLoc = ""
                            Else
                                sDKLoc = "mahh = " & drGrid("mahh").ToString()
                            End If
                        Else
                            ' Admins get no filter. Other users are limited to their own entries.
                            ' For example, user 5 with bGoTatTheoNoiSuDung_ gives "(manv = 5 AND
                            ' manoisudung IN (0,1))", and bGoTatDungChung_ then appends " OR
                            ' dungchung = 1".
                            If Not IsAdmin() Then
                                sDKLoc = "(manv = " & iNguoiDungID_
                                If bGoTatTheoNoiSuDung_ Then
                                    sDKLoc += " AND manoisudung IN (" & 0 & "," & 1 & "))"
                                Else
                                    sDKLoc &= ")"
                                End If
                                If bGoTatDungChung_ Then
                                    sDKLoc &= If(sDKLoc = "", "", " OR ") & "dungchung = 1"
                                End If

                            End If
                        End If
                        ' In VB, CInt(True) is -1, so negating it gives "021" when
                        ' bGhiChuDichVuTheoDM_ is true and "020" when it is false.
                        cel.LrKhoaBoSung = "02" & (-CInt(bGhiChuDichVuTheoDM_))
                        cel.LrDieuKienLoc = sDKLoc
                    Case "dgvcmabhyt", "dgvcmaview", "dgvctenhh"
                        Dim sCLenhThamSo = ""

                        ' The literal text NULL is interpolated into the SQL parameter text when
                        ' the staff record is missing or has no machuyenmon.
                        Dim sMaCNThucHien = "NULL"
                        If Not IsNothing(txtMaNV.LrBanGhi) AndAlso Not IsDBNull(txtMaNV.LrBanGhi("machuyenmon")) Then
                            sMaCNThucHien = txtMaNV.LrBanGhi("machuyenmon").ToString

                        End If

                        If chkKeThuoc.Checked Then
                            ' The store comes from cboTuTruc for KhoLe and KhoKhac stores, going
                            ' through IsNullOrEmpty with 0. Any other store type uses iMaKk_.
                            Dim sMaKk As String = If((iLoaiKhoXuat_ = LoaiKhoXuat.KhoLe OrElse iLoaiKhoXuat_ = LoaiKhoXuat.KhoKhac), IsNullOrEmpty(cboTuTruc.SelectedValue, 0), iMaKk_)
                            Dim iDaiLy = 1
                            ' The value becomes 3 for DTNT with ucHC.chkDTNT checked, 1 for DTNT
                            ' unchecked, and 2 for every other department type.
                            If iKhoaDieuTri_ = KhoaDieuTri.DTNT Then
                                iDaiLy = If(ucHC.chkDTNT.Checked, 3, 1)
                            Else
                                iDaiLy = 2
                            End If
                            Dim sNgayApDung = txtNgay.Value.ToString("dd/MM/yyyy HH:mm")
                            Dim sDMDonEvrofen = If(Not ucHC.LrBanGhi Is Nothing AndAlso Not ucHC.LrBanGhi("madonnguyen").ToString = "", ucHC.LrBanGhi("madonnguyen").ToString, "NULL")
                            ' These lines form the parameter list for the item lookup. The flag
                            ' values are converted the same way as above, so bNgoaiGio_ becomes 1
                            ' or 0.
                            sCLenhThamSo = <SQL>
                                                @makk = <%= sMaKk %>,
                                                @makhoan = <%= dr("makhoan").ToString() %>,
                                                @maloaidichvu = NULL,
                                                @madoituong = <%= ucHC.LrMaDoiTuong %>,
                                                @machuyenmon = <%= sMaCNThucHien %>,
                                                @madangdieutri = <%= iDaiLy %>,
                                                @ngayapdung = '<%= sNgayApDung %>',
                                                @ngoaigio = <%= CInt(bNgoaiGio_) * -1 %>,
                                                @madonnguyen = <%= sDMDonEvrofen %>,
                                                @iMaNguoiDung_ = <%= If(bKeThuocVatTuTheoQuyen_, iMaNguoiDung_, "NULL") %>
                                           </SQL>

                            ' An item qualifies if it has no restriction or if its slash-delimited
                            ' khoansudung list holds the makhoan alone or in the form
                            ' madoituong_makhoan. For example, makhoan 3 and object 1 produce the
                            ' patterns '%/3/%' and '%/1_3/%'.
                            sDKCauLenhThamSo &= <s>(khoansudung IS NULL OR khoansudung LIKE '%/<%= dr("makhoan").ToString() %>/%' OR khoansudung LIKE '%/<%= ucHC.LrMaDoiTuong.ToString() %>_<%= dr("makhoan").ToString() %>/%')</s>.Value
                            'Hóa chất
                            If dr("maloaik") = LoaiKhoan.hc Then
                                sDKCauLenhThamSo &= <s> AND bn100 = 1</s>.Value
                            Else
                                If (ucHC.LrCoThe OrElse "/19133/".Contains("/" & sMaCoSoKCB & "/")) Then
                                    sDKCauLenhThamSo &= <s> AND chibn100 = 0</s>.Value
                                End If
                            End If


                            ' A specific drug source is selected whenever SelectedValue is not -1.
                            ' Single quotes in its text are doubled so the SQL literal stays
                            ' intact.
                            If cboTLNguonThuoc.SelectedValue <> -1 Then
                                sDKCauLenhThamSo &= <s> AND tennguonthuoc = '<%= cboTLNguonThuoc.Text.Replace("'", "''") %>'</s>.Value
                            End If
                            If chkTLTimHoatChatDongThoi.Checked Then
                                cel.LrCotTimKiemPr = ""
                            End If
                            cel.LrDieuKienLoc = sDKCauLenhThamSo

                            ' The key joins every value that shapes this lookup with underscores.
                            ' Note that bNgoaiGio_ is concatenated directly here, so it appears as
                            ' True or False, unlike the 1 or 0 used in the parameters.
                            cel.LrKhoaBoSung = sMaKk & "_" & CInt(bPhongMo_) * -1 & "_" & CInt(iLoaiKhoXuat_) & "_" & dr("makhoan").ToString() & "_" & dr("madoituonggia").ToString() & "_" & iDaiLy & "_" & bNgoaiGio_ & "_" & sDMDonEvrofen
                            ' Adding the order date makes the key differ from one day to the next
                            ' whenever expired goods are excluded.
                            If bBoHangHetHan Then
                                cel.LrKhoaBoSung &= "_" & txtNgay.Value.ToString("ddMMyyyy")
                            End If
                            If iLoaiKhoXuat_ = LoaiKhoXuat.KhoLe Then
                                cel.LrKhoaBoSung &= "_" & cboTuTruc.SelectedValue
                            End If

                            ' The price parameters use madoituonggia from the group row, while
                            ' @madoituong in the main parameter list uses ucHC.LrMaDoiTuong.
                            cel.LrPhuThamSoBoSung = <s>@ngayapdung = '<%= sNgayApDung %>', @madoituong = <%= dr("madoituonggia").ToString() %>, @noisudung = <%= 2 %></s>
                        Else
                            ' The pricing date obtained here appears only in the key built below,
                            ' not in the SQL parameters.
                            Dim dNgayApDung As Date = CDate(LayNgayLayGia(CInt(dr("madoituonggia").ToString()), ucHC.LrBN("ngaydk"), txtNgay.Value))

                            sCLenhThamSo = <par>
                                                @madoituong = <%= dr("madoituonggia").ToString() %>,
                                                @machuyenmon = <%= sMaCNThucHien %>,
                                                @matuyendangky = <%= If(ucHC.LrBN("matuyendangky").ToString() = "", "NULL", ucHC.LrBN("matuyendangky").ToString()) %>,
                                                @ngaydk = '<%= CDate(ucHC.LrBN("ngaydk")).ToString("dd/MM/yyyy") %>',
                                                @ngaylp = '<%= txtNgay.Value.ToString("dd/MM/yyyy") %>'
                                           </par>
                            ' The service filter starts with the same khoansudung test as the drug
                            ' branch. Each following restriction (ward, room, specialty, ordering
                            ' doctor, sex) passes when its list is empty or contains the
                            ' slash-wrapped value.
                            sDKCauLenhThamSo &= <s>(khoansudung IS NULL OR khoansudung LIKE '%/<%= dr("makhoan").ToString() %>/%' OR khoansudung LIKE '%/<%= ucHC.LrMaDoiTuong.ToString() %>_<%= dr("makhoan").ToString() %>/%')</s>.Value
                            sDKCauLenhThamSo &= <s> AND (dichvutheokhoa = '' OR dichvutheokhoa LIKE '%/<%= ucHC.LrBanGhi("makk") %>/%')</s>.Value
                            sDKCauLenhThamSo &= <s> AND (dichvutheophong = '' OR dichvutheophong LIKE '%/<%= ucHC.LrBanGhi("maphong") %>/%')</s>.Value
                            sDKCauLenhThamSo &= <s> AND (dichvutheochuyenkhoa = '' OR dichvutheochuyenkhoa LIKE '%/<%= ucHC.LrBanGhi("machuyenkhoa") %>/%')</s>.Value
                            sDKCauLenhThamSo &= <s> AND (dichvutheobacsichidinh = '' OR dichvutheobacsichidinh LIKE '%/<%= txtMaNV.Tag %>/%')</s>.Value
                            sDKCauLenhThamSo &= <s> AND (dichvutheogioitinh = '' OR dichvutheogioitinh LIKE '%/<%= ucHC.LrBN("maphai").ToString() %>/%')</s>.Value
                            ' An empty maloaidichvu is replaced by -999 so that the IN list is
                            ' never empty and the clause remains valid SQL.
                            sDKCauLenhThamSo &= <s> AND maloaidichvu IN (<%= If(dr("maloaidichvu").ToString() = "", -999, dr("maloaidichvu").ToString()) %>)</s>.Value
                            ' Inpatient mode excludes items whose thietlapdichvu contains /1/, and
                            ' any other mode excludes items containing /2/.
                            sDKCauLenhThamSo &= <s> AND (thietlapdichvu = '' OR thietlapdichvu NOT LIKE '%/<%= If(LrNoiTru, 1, 2) %>/%')</s>.Value

                            ' The XML literal's &lt;&gt; yields "<>". Zero-price items are hidden
                            ' unless the patient allows them; at site 48002 with insurance only
                            ' the mien payment type keeps them.
                            If Not ucHC.LrKeGia0 Then
                                sDKCauLenhThamSo &= <s> AND dongia &lt;&gt; 0</s>.Value
                            Else
                                If (",48002,".Contains(String.Format(",{0},", sMaCoSoKCB))) Then
                                    If LrHelperCore.ModLinhHel.IsBHYT(LrMaKcb) Then
                                        If dr("maloaik") <> LoaiKhoan.mien Then
                                            sDKCauLenhThamSo &= <s> AND dongia &lt;&gt; 0</s>.Value
                                        End If
                                    End If
                                End If
                            End If

                            'Hóa chất
                            If dr("maloaik") = LoaiKhoan.hc Then
                                sDKCauLenhThamSo &= <s> AND bn100 = 1</s>.Value
                            Else
                                If (ucHC.LrCoThe OrElse "/19133/".Contains("/" & sMaCoSoKCB & "/")) Then
                                    sDKCauLenhThamSo &= <s> AND chibn100 = 0</s>.Value
                                End If
                            End If

                            cel.LrDieuKienLoc = sDKCauLenhThamSo


                            ' The service key combines the price object, matuyendangky and the
                            ' pricing date as ddMMyyyy. For example, 2, 1 and 5 March 2024 give
                            ' "2_1_05032024".
                            cel.LrKhoaBoSung = String.Format("{0}_{1}_{2}", dr("madoituonggia").ToString(), ucHC.LrBN("matuyendangky"), dNgayApDung.ToString("ddMMyyyy"))
                            Dim sNgayApDung = txtNgay.Value.ToString("dd/MM/yyyy HH:mm")
                            ' The cache parameter and cache key carry the order time down to the
                            ' minute, unlike the day-level key above.
                            cel.LrCacheCauLenhThamSo = <s>@ngaylp = '<%= sNgayApDung %>'</s>.Value

                            cel.LrCacheKhoaBoSung = txtNgay.Value.ToString("ddMMyyyyHHmm")
                        End If

                        ' Both branches reach this assignment, so the drug SQL or the service
                        ' parameters, whichever was built, are what the cell receives.
                        cel.LrCauLenhThamSo = sCLenhThamSo

                    Case "dgvcmaloaimau", "dgvctenloaimau"
                    Case "dgvcmavitri", "dgvctenvitri"
                    Case "dgvcmakhuvuccls", "dgvctenkhuvuccls"
                End Select
            End If

            ' A read-only grid keeps its per-cell locks unchanged.
            If dgvYLenh.ReadOnly Then
                Exit Sub
            End If
            ' Rows that already have a sophieulinh value lock whichever cell is entered.
            ' Otherwise, in service mode, the quantity cell is locked only for rows with
            ' noithuchien set and suasl not set.
            If drGrid("sophieulinh").ToString() <> "" Then
                dgvYLenh(e.ColumnIndex, e.RowIndex).ReadOnly = True
            ElseIf chkKeDichVu.Checked AndAlso dgvYLenh(e.ColumnIndex, e.RowIndex).OwningColumn.Name = "dgvcsoluong" Then
                dgvYLenh(e.ColumnIndex, e.RowIndex).ReadOnly = ValBoolean(drGrid("noithuchien")) AndAlso Not ValBoolean(drGrid("suasl"))
            End If
        End If
    End Sub
#End Region

End Class

' Approves a return of leftover stock to the warehouse, or cancels one that already exists. In new
' mode it snapshots the working detail table and asks a dialog for approval data. It then builds
' the return header, its lines, one receipt per distinct warehouse code, link rows and
' payment-detail links in empty schema tables, and saves all six tables with CNDataset. Next it
' runs an approval procedure for each receipt and only then writes the log texts. Any failure
' after the save jumps to KetThuc, which cancels the return and its receipts. In existing mode the
' same cancel procedure runs on the selected slip after permission, period-lock and confirmation
' checks.
Imports LrSystemCore, LrHelperCore

Partial Public Class frmTraTonVeKho
    Inherits System.Windows.Forms.Form

#Region "sao pass duyet nhập"
    ''' <summary>
    ''' bNew_ chooses the path: True builds and approves a new return, False cancels the slip held
    ''' in oDrDortalorPhieu_.
    ''' </summary>
    Private Sub btnDuyetCap_Click(sender As Object, e As EventArgs) Handles btnDuyetCap.Click
        ' This permission gate comes before both paths, so a refusal leaves all data untouched.
        If Not Linh_ModPhanQuyen.CheckQuyen(11, Quyens.DuocDuyetTraTonVeKho, 1, "", True, "", "", True) Then Exit Sub

        If bNew_ Then
            If IsNothing(dtPhieuChiTiet_) Then Exit Sub
            ' DataView.ToTable copies only the rows visible through DefaultView, so any filter or
            ' sort on dtPhieuChiTiet_ decides what gets returned.
            dtPhieuChiTietGop_ = dtPhieuChiTiet_.DefaultView.ToTable()
            If dtPhieuChiTietGop_.Rows.Count = 0 Then
                ThongBao.Hien(71400, "Không có Thuốc/Vật tư nào để nhập.")
                Exit Sub
            End If

            Dim r As DataRow = Nothing
            Dim c As DataRow = Nothing
            Dim k As DataRow = Nothing
            Dim tt As DataRow = Nothing
            Dim ttct As DataRow = Nothing
            Dim oObject As Object = Nothing
            Dim sDortalorPhieu() As String = {}
            ' Holds the distinct makk values of the snapshot. One receipt is created per row, in
            ' this row order, and the multi-receipt lookup below relies on that order.
            Dim dtMaKk As DataTable = dtPhieuChiTietGop_.DefaultView.ToTable(True, "makk")

            Me.Cursor = Cursors.WaitCursor
            Dim oDialogResult As DialogResult = DialogResult.Cancel
            Dim wDuyetTraTonVeKho As New LrSystemCore.WDuyetTraTonVeKho
            ' Opens the approval dialog modally. The returned object is late-bound, and its
            ' members ngayDuyet, makk, soPhieu, maloai, madvg, mabpn and the people and place
            ' fields are read below. Any result other than OK skips the whole build, so nothing is
            ' saved.
            Dim oDrDortalorDuLieu As Object = OpenNewFormWBase(wDuyetTraTonVeKho, Dlls.DuocDuyetTraTonVeKho.DllFormName,
                                                            "Duyệt trả tồn về kho", True, Me, oDialogResult, False)
            Me.Cursor = Cursors.Default
            If oDialogResult = Windows.Forms.DialogResult.OK Then
                Me.Cursor = Cursors.WaitCursor

                ' The approval date formatted as "yyMM" and converted to a number goes into the ct
                ' column of every row. For example, year digits 25 and month 07 give 2507.
                Dim nNgayCt As Integer = CDate(oDrDortalorDuLieu.ngayDuyet).ToString("yyMM")

                ' Each TOP 0 query returns an empty table that carries its table's schema, so
                ' NewRow gives correctly typed rows. The order of the selects fixes the Tables(0)
                ' to Tables(5) indexes below and must match the table-name list passed to
                ' CNDataset.
                Dim xCau As String = <pre>
SELECT TOP 0 * FROM duoctratonvekho
SELECT TOP 0 * FROM duoctratonvekhoct
SELECT TOP 0 * FROM duocnhapxuat
SELECT TOP 0 * FROM duocnhapxuatct
SELECT TOP 0 * FROM duoctratonvekho_duocnhapxuat
SELECT TOP 0 * FROM duoctratonvekho_thanhtoanct
</pre>.Value
                ' A Nothing result means the read failed, and sErrMsg_ holds the reason.
                Dim dsKhung As DataSet = duLieuLamViec_.LayDataset(xCau, sErrMsg_)
                If IsNothing(dsKhung) Then
                    ThongBao.Hien(71400, sErrMsg_)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                Dim dt As DataTable = dsKhung.Tables(0)
                Dim dtct As DataTable = dsKhung.Tables(1)
                Dim dtpx As DataTable = dsKhung.Tables(2)
                Dim dtpxct As DataTable = dsKhung.Tables(3)
                Dim dttkpx As DataTable = dsKhung.Tables(4)
                Dim dtth As DataTable = dsKhung.Tables(5)

                r = dt.NewRow
                ' Both header keys come from fSinhMa, with the approval date's two-digit year
                ' passed as the third argument.
                r("matratonvekho") = fSinhMa("duoctratonvekho", "matratonvekho", CDate(oDrDortalorDuLieu.ngayDuyet).ToString("yy"), "", "000000", False, False, "", "")
                r("sophieu") = fSinhMa("duoctratonvekho", "sophieu", CDate(oDrDortalorDuLieu.ngayDuyet).ToString("yy"), "", "00000000", False, False, "", "")
                r("ngay") = oDrDortalorDuLieu.ngayDuyet
                r("makk") = oDrDortalorDuLieu.makk
                ' The user id goes in when one is set; otherwise the column gets DBNull.
                r("manv") = If(Not IsNothing(iNguoiDungID_), iNguoiDungID_, DBNull.Value)
                r("ailam") = AiLam()
                r("ct") = nNgayCt
                dt.Rows.Add(r)
                ' sDortalorPhieu starts empty, so UBound is -1 and the first ReDim makes one slot
                ' at index 0. Each built row appends one log text, and the texts are written only
                ' after every approval succeeds.
                ReDim Preserve sDortalorPhieu(UBound(sDortalorPhieu) + 1)

                sDortalorPhieu(UBound(sDortalorPhieu)) = <pre>
Thêm phiếu {Trả tồn về kho}:
matratonvekho {<%= r("matratonvekho") %>},
sophieu {<%= r("sophieu") %>},
ngay {<%= If(IsDate(r("ngay")), CDate(r("ngay")).ToString("dd/MM/yyyy HH:mm"), "") %>},
makk {<%= r("makk") %>},
manv {<%= r("manv") %>}
</pre>.Value

                ' Return lines come from the grid's data source, read late-bound, not from
                ' dtPhieuChiTietGop_. The approved quantity starts equal to the requested
                ' quantity.
                For Each drDs As Object In dgvChiTietDonThuoc.DataSource
                    ttct = dtct.NewRow
                    ttct("matratonvekhoct") = fSinhMa("duoctratonvekhoct", "matratonvekhoct", "", "", "", False, False, "", "")
                    ttct("matratonvekho") = r("matratonvekho")
                    ttct("mahh") = drDs.mahh
                    ttct("makk") = drDs.makk
                    ttct("soluong") = drDs.soluong
                    ttct("soluongduyet") = drDs.soluong
                    ttct("ct") = nNgayCt
                    dtct.Rows.Add(ttct)
                Next

                'phiếu nhập xuất
                For Each drKk As DataRow In dtMaKk.Rows
                    k = dtpx.NewRow
                    ' The receipt key gets the two-digit year plus "0" as its third argument. The
                    ' slip number uses the dialog's soPhieu when it is given, and otherwise "NK"
                    ' followed by the year.
                    k("manx") = fSinhMa("duocnhapxuat", "manx", CDate(oDrDortalorDuLieu.ngayDuyet).ToString("yy") & "0", "", "00000", False, False, "", "")
                    k("sophieu") = fSinhMa("duocnhapxuat", "sophieu", If(String.IsNullOrEmpty(oDrDortalorDuLieu.soPhieu), "NK" & CDate(oDrDortalorDuLieu.ngayDuyet).ToString("yy"), oDrDortalorDuLieu.soPhieu), "", "000000", False, False, "", "")
                    k("maloai") = oDrDortalorDuLieu.maloai
                    k("loai") = 1

                    ' danhap starts False, and the approval loop sets it True for each receipt
                    ' just before calling the approval procedure.
                    k("danhap") = False
                    k("ngay") = CDate(oDrDortalorDuLieu.ngayDuyet)
                    ' When the dialog gives no numeric madvg, each receipt takes its own warehouse
                    ' code. The multi-receipt branch finds receipts by their position in dtMaKk,
                    ' so receipts are added in that order.
                    k("madvg") = If(IsNumeric(oDrDortalorDuLieu.madvg), oDrDortalorDuLieu.madvg, drKk("makk"))
                    k("mabpn") = If(IsNumeric(oDrDortalorDuLieu.mabpn), oDrDortalorDuLieu.mabpn, drKk("makk"))
                    k("nguoigiao") = oDrDortalorDuLieu.nguoiGiao
                    k("nguoinhan") = oDrDortalorDuLieu.nguoiNhan
                    k("diadiem") = oDrDortalorDuLieu.diaDiem
                    k("ghichu") = oDrDortalorDuLieu.ghiChu
                    ' The receipt's makk always comes from the dialog, while madvg and mabpn may
                    ' fall back to this row's warehouse code.
                    k("makk") = oDrDortalorDuLieu.makk
                    k("manv") = If(Not IsNothing(iNguoiDungID_), iNguoiDungID_, DBNull.Value)
                    ' The approver is recorded as the same user who created the receipt.
                    k("manvduyetphieu") = k("manv")
                    k("ailam") = AiLam()
                    k("madangphieu") = 3
                    k("ct") = nNgayCt
                    dtpx.Rows.Add(k)

                    ' One link row per receipt ties the receipt to the return header.
                    tt = dttkpx.NewRow
                    tt("matratonvekho") = r("matratonvekho")
                    tt("manx") = k("manx")
                    tt("ct") = nNgayCt
                    dttkpx.Rows.Add(tt)

                    ReDim Preserve sDortalorPhieu(UBound(sDortalorPhieu) + 1)

                    sDortalorPhieu(UBound(sDortalorPhieu)) = <pre>
Thêm phiếu {Trả tồn về kho}:
manx {<%= k("manx") %>},
matratonvekho = {<%= r("matratonvekho") %>},
sophieu {<%= k("sophieu") %>},
ngay {<%= If(IsDate(k("ngay")), CDate(k("ngay")).ToString("dd/MM/yyyy HH:mm"), "") %>},
madvg {<%= k("madvg") %>},
mabpn {<%= k("mabpn") %>},
makk {<%= k("makk") %>}
</pre>.Value
                Next

                ' The comma-joined receipt keys, such as "501,502" for two receipts, are read only
                ' by the cancel call at KetThuc. The keys already exist here because fSinhMa
                ' assigned them as the rows were built.
                Dim sdsmanx As String = Join(dtpx.Rows.Cast(Of Object).Select(Function(x) x("manx")).ToArray, ",")

                'thêm phiếu xuất chi tiết
                Dim lstThuoc = (From dr In dtPhieuChiTietGop_
                                Group By mahh = dr("mahh"), maview = dr("maview"), tenhh = dr("tenhh"), tendonvitinh = dr("tendonvitinh"),
                                     makk = dr("makk"), dongia = dr("dongia"), malohandung = dr("malohandung") Into g = Group
                                Select mahh, maview, tenhh, tendonvitinh, makk, dongia, malohandung,
                                       soluong = g.Sum(Function(xxx) CDec(xxx("soluong")))).ToList

                ' With a single receipt every line goes to it without a lookup. dtMaKk always has
                ' at least one row because the snapshot is non-empty, so one of these two branches
                ' always runs.
                If dtpx.Rows.Count = 1 Then
                    Dim manx As Object = dtpx.Rows(0)("manx")
                    Dim sophieu As Object = dtpx.Rows(0)("sophieu")
                    For Each drXuat In lstThuoc
                        c = dtpxct.NewRow
                        c("manxct") = fSinhMa("duocnhapxuatct", "manxct", "", "", "", False, False, "", "")
                        c("manx") = manx
                        c("mahh") = drXuat.mahh
                        c("dongia") = drXuat.dongia
                        c("soluong") = drXuat.soluong
                        ' Amount is quantity times price, for example 5 × 12000 = 60000. The same
                        ' figure fills the tax and export amount columns.
                        c("thanhtien") = CDec(drXuat.soluong * drXuat.dongia)
                        c("dongiathue") = drXuat.dongia
                        c("thanhtienthue") = CDec(drXuat.soluong * drXuat.dongia)
                        c("dongiaxuat") = drXuat.dongia
                        c("thanhtienxuat") = CDec(drXuat.soluong * drXuat.dongia)
                        c("ailam") = AiLam()
                        c("malohandung") = drXuat.malohandung
                        c("ct") = nNgayCt
                        dtpxct.Rows.Add(c)

                        ReDim Preserve sDortalorPhieu(UBound(sDortalorPhieu) + 1)

                        sDortalorPhieu(UBound(sDortalorPhieu)) = <pre>
Thêm chi tiết phiếu Trả tồn về kho:
maxn {<%= manx %>},
sophieu {<%= sophieu %>},
manxct {<%= c("manxct") %>},
mahh {<%= c("mahh") %>},
maview {<%= drXuat.maview %>},
tenhh {<%= drXuat.tenhh %>},
tendonvitinh {<%= drXuat.tendonvitinh %>},
sodangky {<%= "" %>},
malohandung {<%= c("malohandung") %>},
soluong {<%= c("soluong") %>},
dongia {<%= c("dongia") %>}
</pre>.Value
                    Next
                ElseIf dtpx.Rows.Count > 1 Then
                    For Each drXuat In lstThuoc
                        c = dtpxct.NewRow
                        ' Finds the receipt created for the line's warehouse. Receipts were added in
                        ' the same order as the rows of dtMaKk.
                        Dim drPhieu() As DataRow = {dtpx.Rows(dtMaKk.Rows.IndexOf(dtMaKk.AsEnumerable().First(Function(x) Object.Equals(x("makk"), drXuat.makk))))}
                        Dim manx As Object = drPhieu(0)("manx")
                        Dim sophieu As Object = drPhieu(0)("sophieu")
                        c("manxct") = fSinhMa("duocnhapxuatct", "manxct", "", "", "", False, False, "", "")
                        c("manx") = manx
                        c("mahh") = drXuat.mahh
                        c("dongia") = drXuat.dongia
                        c("soluong") = drXuat.soluong
                        c("thanhtien") = CDec(drXuat.soluong * drXuat.dongia)
                        c("dongiathue") = drXuat.dongia
                        c("thanhtienthue") = CDec(drXuat.soluong * drXuat.dongia)
                        c("dongiaxuat") = drXuat.dongia
                        c("thanhtienxuat") = CDec(drXuat.soluong * drXuat.dongia)
                        c("ailam") = AiLam()
                        c("malohandung") = drXuat.malohandung
                        c("ct") = nNgayCt
                        dtpxct.Rows.Add(c)

                        ReDim Preserve sDortalorPhieu(UBound(sDortalorPhieu) + 1)

                        sDortalorPhieu(UBound(sDortalorPhieu)) = <pre>
Thêm chi tiết phiếu Trả tồn về kho:
maxn {<%= manx %>},
sophieu {<%= sophieu %>},
manxct {<%= c("manxct") %>},
mahh {<%= c("mahh") %>},
maview {<%= drXuat.maview %>},
tenhh {<%= drXuat.tenhh %>},
tendonvitinh {<%= drXuat.tendonvitinh %>},
sodangky {<%= "" %>},
malohandung {<%= c("malohandung") %>},
soluong {<%= c("soluong") %>},
dongia {<%= c("dongia") %>}
</pre>.Value
                    Next
                End If

                ' Changing RowFilter alters dtPhieuChiTiet_'s view for every later ToTable call.
                ' The filter keeps only the selected prescriptions, or clears itself when
                ' dsmadonthuocchon is empty, and each remaining row links one mathanhtoanct to the
                ' return.
                dtPhieuChiTiet_.DefaultView.RowFilter = If(dsmadonthuocchon.Length = 0, "", "madonthuoc IN (" & dsmadonthuocchon & ")")
                Dim dtDelete As DataTable = dtPhieuChiTiet_.DefaultView.ToTable
                Dim mtdt As DataRow

                For Each dr As DataRow In dtDelete.Rows
                    mtdt = dtth.NewRow
                    mtdt("mathanhtoanct") = dr("mathanhtoanct")
                    mtdt("matratonvekho") = r("matratonvekho")
                    mtdt("ct") = nNgayCt
                    dtth.Rows.Add(mtdt)
                Next

                ' Saves the six tables in one call, with the names in the same order as
                ' dsKhung.Tables. A result of Nothing or False leads to the cancel at KetThuc.
                oObject = duLieuLamViec_.CNDataset(dsKhung, {"duoctratonvekho", "duoctratonvekhoct", "duocnhapxuat", "duocnhapxuatct", "duoctratonvekho_duocnhapxuat", "duoctratonvekho_thanhtoanct"}, sErrMsg_)

                If IsNothing(oObject) OrElse Not oObject Then
                    ThongBao.Hien(71400, sErrMsg_)
                    GoTo KetThuc
                End If
                ' Tables(2) is dtpx, the receipts just saved. For each receipt the approval
                ' procedure returns a message in its 4000-character output, and a non-empty
                ' message counts as failure.
                For Each drdt As DataRow In dsKhung.Tables(2).Rows
                    drdt("danhap") = True
                    oObject = duLieuLamViec_.StoredExecReturn("[spduyetnhapduocnhapxuat]", sErrMsg_,
                                                              {"sout", 4000},
                                                              {"manx", SqlDbType.Int, drdt("manx"),
                                                               "danhap", SqlDbType.Bit, drdt("danhap"),
                                                               "sout", SqlDbType.NVarChar, "",
                                                               "manvduyetphieu", SqlDbType.Int, iNguoiDungID_})
                    If IsNothing(oObject) Then
                        ThongBao.Hien(71400, sErrMsg_)
                        ' Restores the in-memory flag to False before the cancel; the stored row
                        ' is left to the cancel procedure.
                        drdt("danhap") = Not drdt("danhap")
                        GoTo KetThuc
                    Else
                        If Not String.IsNullOrEmpty(oObject(0)) Then
                            ThongBao.Hien(71400, oObject(0))
                            drdt("danhap") = Not drdt("danhap")
                            GoTo KetThuc
                        End If
                    End If
                Next

                ' Reached only after every receipt is approved, so the log records complete work
                ' only.
                For Each sUpdate As String In sDortalorPhieu
                    LuuVetNguoiDung(DuLieuLV.NhapXuat, sUpdate, "NHAPXUAT", 0, "")
                Next

                panDS.Enabled = True
                ucledInfo.Visible = False
                ucledInfo.Dung()

                ' Reloads the slip list by calling the refresh handler directly with Nothing
                ' arguments.
                btnLamTuoiDS_Click(Nothing, Nothing)

                ' Leaves new mode, so the next click on this button cancels the selected slip
                ' instead.
                bNew_ = False
                Me.Cursor = Cursors.Default
                Exit Sub

' Reached only on a failed save or approval. It cancels the new return and every receipt listed in
' sdsmanx, and gets back a message in sOut and a code in oOut.
KetThuc:
                oObject = duLieuLamViec_.StoredExecReturn("[sphuyphieunhaptraton]", sErrMsg_,
                                                           {"sOut", 4000, "oOut", 8},
                                                           {"matratonvekho", SqlDbType.BigInt, r("matratonvekho"),
                                                            "dsmanx", SqlDbType.NVarChar, sdsmanx,
                                                            "sOut", SqlDbType.NVarChar, "",
                                                            "oOut", SqlDbType.Int, 0,
                                                            "manv", SqlDbType.Int, iNguoiDungID_})

                If IsNothing(oObject) Then
                    ThongBao.Hien(71400, sErrMsg_)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                ' A message appears only when the text is non-empty and the code is non-zero;
                ' otherwise the cursor is simply restored.
                If Not String.IsNullOrEmpty(oObject(0)) And CInt(oObject(1)) <> 0 Then
                    ThongBao.Hien(oObject(1), oObject(0))
                    Me.Cursor = Cursors.Default
                Else
                    Me.Cursor = Cursors.Default
                End If
            End If

        Else
            ' Existing mode needs a selected slip and then checks permission for the slip's
            ' warehouse. It also runs modTanchkKhoaSoDuoc on the slip's date and warehouse, and a
            ' False result stops the cancel.
            If IsNothing(oDrDortalorPhieu_) Then Exit Sub
            If Not Linh_ModPhanQuyen.CheckQuyen(4, oDrDortalorPhieu_("makk"), 1, "", True, "", "", True) Then Exit Sub
            If Not LanreNixHel.modTanchkKhoaSoDuoc(oDrDortalorPhieu_("ngay"), oDrDortalorPhieu_("makk"), True, Nothing, 0) Then Exit Sub

            ' Asks for confirmation with the slip number, and Cancel ends the handler.
            If ThongBao.HienLap(71103, iSoLanHoiThaoTac_, oDrDortalorPhieu_("sophieu")) = MsgBoxResult.Cancel Then Exit Sub

            Me.Cursor = Cursors.WaitCursor
            ' Uses the same cancel procedure as KetThuc, but with the receipt key list stored on
            ' the slip row.
            Dim oObject As Object = duLieuLamViec_.StoredExecReturn("[sphuyphieunhaptraton]", sErrMsg_,
                                                          {"sOut", 4000, "oOut", 8},
                                                           {"matratonvekho", SqlDbType.BigInt, oDrDortalorPhieu_("matratonvekho"),
                                                           "dsmanx", SqlDbType.NVarChar, oDrDortalorPhieu_("dsmanx"),
                                                           "sOut", SqlDbType.NVarChar, "",
                                                           "oOut", SqlDbType.Int, 0,
                                                           "manv", SqlDbType.Int, iNguoiDungID_})
            Me.Cursor = Cursors.Default

            If IsNothing(oObject) Then
                ThongBao.Hien(71400, sErrMsg_)
                Exit Sub
            End If
            ' A non-empty message with a non-zero code reports failure. Any other outcome counts
            ' as success: the slip row is removed from dtDSPhieu_.
            If Not String.IsNullOrEmpty(oObject(0).ToString) And CInt(oObject(1)) <> 0 Then
                ThongBao.Hien(oObject(1), oObject(0))
            Else
                ThongBao.Hien(70805, oDrDortalorPhieu_("sophieu"))
                dtDSPhieu_.Rows.Remove(oDrDortalorPhieu_)
                ' When no slips remain, the totals and detail grids are emptied. Because
                ' dtPhieuChiTiet_ was just cleared, the grouped list here is empty, so the detail
                ' grid ends up bound to an empty list.
                If CType(dgvDSPhieu.DataSource, DataTable).Rows.Count = 0 Then
                    oDrDortalorPhieu_ = Nothing
                    labTongLuongct.Text = 0
                    labTongTienct.Text = 0
                    If Not IsNothing(dgvDSDonThuoc.DataSource) Then
                        dgvDSDonThuoc.DataSource.Clear()
                    End If
                    If Not IsNothing(dtPhieuChiTiet_) Then
                        dtPhieuChiTiet_.Clear()

                        dtPhieuChiTietGop_ = dtPhieuChiTiet_.DefaultView.ToTable()

                        Dim lstThuoc = (From dr In dtPhieuChiTietGop_
                               Group By mahh = dr("mahh"), maview = dr("maview"), tenhh = dr("tenhh"), tendonvitinh = dr("tendonvitinh"),
                                    makk = dr("makk"), tenkk = dr("tenkk"), dongia = dr("dongia") Into g = Group
                               Order By tenhh, maview
                               Select mahh, maview, tenhh, tendonvitinh, makk, tenkk, dongia,
                                      soluong = g.Sum(Function(xxx) CDec(xxx("soluong"))),
                                      thanhtien = g.Sum(Function(xxx) CDec(xxx("thanhtien")))).ToList

                        dgvChiTietDonThuoc.DataSource = lstThuoc
                    End If
                End If
            End If
        End If

    End Sub

#End Region


End Class

' Lets the user review and approve summary return slips for medicines and supplies. Entering a row
' in the summary-slip grid stores that row in oDrPhieuTH and calls loadView. loadView refreshes
' the signature image, the receiver, either the detail grid or the per-slip grid, and an
' aggregated item grid. The approve button validates the row and then calls the approval
' procedure. On success it logs the action, prints if asked, and reloads the pending list.
' checkKhoaSoDuocTh is one of the checks that can block approval.
Imports System.Windows.Forms
Imports LrSystemCore
Imports LrHelperCore
Imports LrSystemCore.ModPrirenorSys
Imports LrSystemCore.ModJalnolioSys
Imports LrHelperCore.ModWKySo
Imports LrHelperCore.ModQuavoVia
Imports LrHelperCore.ModSoldarenHel
Imports LrHelperCore.ModJalnolioHel
Imports LrSystemCore.ModThietLap
Imports System.Linq
Imports LrSystemCore.Soldaren_ModPhanQuyen


Partial Public Class frmTongHopTraLai
    Inherits System.Windows.Forms.Form

#Region "KhaiBao"

#End Region
    ''' <summary>
    ''' Depends on oDrPhieuTH, which the summary-grid RowEnter handler sets. When it is Nothing, the
    ''' method returns before touching any grid, so the previous contents stay on screen.
    ''' </summary>
    Private Sub loadView()
        If IsNothing(oDrPhieuTH) Then Return


        ' Cho phép hiển thị loại ký khác nhau
        If Not IsNothing(oDrPhieuTH("daky")) Then
            ' duocDuyet_ decides which marker in daky counts as signed. For example, with
            ' duocDuyet_ false and daky containing "|nguoitonghop|", the signed image
            ' KySoBitmap("1") is shown.
            If duocDuyet_ Then
                If (oDrPhieuTH("daky").ToString.Contains("|nguoinhan|")) Then
                    picKySo.Image = KySoBitmap("1")
                Else
                    picKySo.Image = KySoBitmap("")
                End If
            Else
                If (oDrPhieuTH("daky").ToString.Contains("|nguoitonghop|")) Then
                    picKySo.Image = KySoBitmap("1")
                Else
                    picKySo.Image = KySoBitmap("")
                End If
            End If

        End If

        ' If nguoinhan is not numeric, for example DBNull, the receiver defaults to the current
        ' user's id.
        txtNguoiNhan.LrGiaTri() = If(IsNumeric(oDrPhieuTH("nguoinhan")), oDrPhieuTH("nguoinhan"), iNguoiDungID_)
        ' When checked, the whole summary's detail lines (tonghop = True) go straight into the
        ' detail grid. Otherwise the individual return slips are listed, and their detail loads in
        ' dtgPhieuTraLaiTH_RowEnter.
        If chkHienMinhChiTiet.Checked Then
            dtChiTietPhieuTongHop = duLieuLamViec_.StoredToDatatable("[spgettralaict]", msg,
                                         "matralaith", SqlDbType.Int, oDrPhieuTH("matralaith"),
                                         "tonghop", SqlDbType.Bit, True)
            If IsNothing(dtChiTietPhieuTongHop) Then
                ThongBao.Hien(71400, msg)
                Return
            End If
            dtgChiTietThuocTH.AutoGenerateColumns = False
            dtgChiTietThuocTH.DataSource = dtChiTietPhieuTongHop
            DinhDangLuoi(dtgChiTietThuocTH, dtChiTietPhieuTongHop, sDinhDangCTPhieu_)
            ' When there are no rows, the total is left blank instead of formatting the DBNull
            ' that SUM gives for an empty table.
            If dtChiTietPhieuTongHop IsNot Nothing AndAlso dtChiTietPhieuTongHop.Rows.Count > 0 Then
                txtTongTienTH.Text = FormatNumber(dtChiTietPhieuTongHop.Compute("SUM(thanhtien)", ""), , , )
            Else
                txtTongTienTH.Text = ""
            End If
        Else
            dtPhieuTraLaiTH = duLieuLamViec_.StoredToDatatable("[spgettralaitralaith]", msg,
                                        "matralaith", SqlDbType.Int, oDrPhieuTH("matralaith"))
            If IsNothing(dtPhieuTraLaiTH) Then
                ThongBao.Hien(71400, msg)
                Return
            End If
            dtgDaTHPhieuTraLai.AutoGenerateColumns = False
            dtgDaTHPhieuTraLai.DataSource = dtPhieuTraLaiTH
        End If

        ' The summary detail is fetched again whichever mode is active, because the aggregated
        ' grid always needs it.
        Dim dtChiTietTH As DataTable = duLieuLamViec_.StoredToDatatable("[spgettralaict]", msg,
                                         "matralaith", SqlDbType.Int, oDrPhieuTH("matralaith"),
                                         "tonghop", SqlDbType.Bit, True)
        If IsNothing(dtChiTietTH) Then
            ThongBao.Hien(71400, msg)
            Return
        End If
        Dim dtChiTietTH_copy As DataTable = dtChiTietTH.Copy()
        ' ToTable with these nine columns followed by Clone gives an empty table with exactly
        ' these columns in this order. It serves as the schema for the grouped rows added below.
        dtTongHop = dtChiTietTH_copy.DefaultView.ToTable(True, {"maview", "tenhh", "tendonvitinh", "dongia", "soluong", "thanhtien", "losx", "handung", "sapxep"}).Clone

        ' Groups on every listed column except soluong and thanhtien, and sums those two. For
        ' example, two lines with the same item, price, lot and expiry, with quantities 2 and 3
        ' and amounts 20 and 30, become one row of 5 and 50. A different lot gives a separate row.
        Dim chitiet = From dr In dtChiTietTH_copy.Rows Group dr By dr!maview, dr!tenhh, dr!tendonvitinh, dr!dongia, dr!losx, dr!handung, dr!sapxep Into g = Group Order By tenhh
                      Select maview, tenhh, tendonvitinh, dongia, losx, handung, sapxep, soluong = g.Sum(Function(drCT) drCT!soluong), thanhtien = g.Sum(Function(drCT) drCT!thanhtien)

        For Each oDong In chitiet.ToList
            ' Values are added by position, so their order must match the column list used to
            ' build dtTongHop.
            dtTongHop.Rows.Add(oDong.maview, oDong.tenhh, oDong.tendonvitinh, oDong.dongia, oDong.soluong, oDong.thanhtien, oDong.losx, oDong.handung, oDong.sapxep)
        Next
        ' Re-sorts by sapxep and then tenhh, which overrides the query's ordering by tenhh alone.
        ' ToTable then turns the sorted view into a new table bound to the grid.
        dtTongHop.DefaultView.Sort = "sapxep,tenhh"
        dtTongHop = dtTongHop.DefaultView.ToTable
        DinhDangLuoi(dtgTH, dtTongHop, sDinhDangTH_)
        dtgTH.DataSource = dtTongHop
    End Sub

    Private Sub dtgTongPhieuTra_RowEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgDaTHDSPhieu.RowEnter
        ' Sets the shared row that loadView and the approve button both read.
        oDrPhieuTH = CType(dtgDaTHDSPhieu.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
        ' When the approval date should follow the summary date and the grid is not showing
        ' approved slips, the date box takes the slip's ngaylap.
        If chkngayduyetlangayth.Checked AndAlso chkDaDuyet.Checked = False Then
            txtNgayDuyet.Value = oDrPhieuTH("ngaylap")
        End If
        Me.loadView()
    End Sub

    Private Sub dtgPhieuTraLaiTH_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgDaTHPhieuTraLai.RowEnter
        ' In detailed mode the detail grid already holds the whole summary, so a per-slip load
        ' would overwrite it.
        If chkHienMinhChiTiet.Checked Then Return
        Dim matralai1 As Integer = CInt(dtgDaTHPhieuTraLai.Rows(e.RowIndex).Cells(amatralai.Name).Value)
        ' Loads the detail of the single slip in the entered row within the current summary,
        ' without the tonghop flag.
        dtChiTietPhieuTongHop = duLieuLamViec_.StoredToDatatable("[spgettralaict]", msg,
                                     "matralai", SqlDbType.Int, matralai1,
                                                              "matralaith", SqlDbType.NVarChar, oDrPhieuTH("matralaith"))
        If IsNothing(dtChiTietPhieuTongHop) Then
            ThongBao.Hien(71400, msg)
            Return
        End If
        dtgChiTietThuocTH.AutoGenerateColumns = False
        dtgChiTietThuocTH.DataSource = dtChiTietPhieuTongHop
        DinhDangLuoi(dtgChiTietThuocTH, dtChiTietPhieuTongHop, sDinhDangCTPhieu_)
        If dtChiTietPhieuTongHop IsNot Nothing AndAlso dtChiTietPhieuTongHop.Rows.Count > 0 Then
            ' Same total logic as in loadView, applied to the selected slip's lines.
            txtTongTienTH.Text = FormatNumber(dtChiTietPhieuTongHop.Compute("SUM(thanhtien)", ""), , , )
        Else
            txtTongTienTH.Text = ""
        End If
    End Sub

    Private Sub btnDuyetThuocVatTu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDuyetThuocVatTu.Click
        If IsNothing(oDrPhieuTH) Then Return
        ' The signing and approval permission is checked before any other validation.
        If Not CheckQuyen(LoaiQuyen.ChuKy, Quyens.DuocDuyetTongHopTraLai, ChucNang.DuyetPhieu, "", True) Then Return
        If chkngayduyetlangayth.Checked Then
            txtNgayDuyet.Value = oDrPhieuTH("ngaylap")
        End If
        ' The approval date must not be before the creation date and must not be in the future.
        ' When digital signing is configured (iSuDungKySo_ > 0), txtNguoiNhan.Tag must hold a
        ' numeric receiver id.
        If txtNgayDuyet.Value < oDrPhieuTH("ngaylap") Then
            ThongBao.Hien(90531)
            Return
        ElseIf txtNgayDuyet.Value > Now Then
            ThongBao.Hien(90532)
            Return
        ElseIf iSuDungKySo_ > 0 AndAlso Not IsNumeric(txtNguoiNhan.Tag) Then
            ThongBao.Hien("Bắt buộc phải chọn người nhận khi có thiết lập sử dụng ký số!")
            FocusAndSelectAll(txtNguoiNhan)
            Return
        End If


        ' 0 means no reason was chosen and is sent to the procedure as DBNull.
        Dim maloai As Integer = 0
        If chkchonldkhiduyettra.Checked Then
            Dim dtLyDo As DataTable = duLieuLamViec_.LayBangDL("SELECT * FROM dmloaiphieu WHERE loai = 3")
            If dtLyDo.Rows.Count > 0 Then
                maloai = CInt(LrSystemCore.Soldaren_ModMakeInputBox.InputBox("Chọn lý do cho phiếu:", "Trả lại", 0, -1, -1, LrSystemCore.FMstyle.fmMenu, True, dtLyDo, "tenloai", "maloai", "Đồng ý", "Bỏ qua"
                                                                          ))
            End If
        End If
        ' With per-store approval enabled, every issuing store (makkxuat) of the summary must pass
        ' the DuyetKho permission. An empty or failed store lookup also stops approval, with no
        ' message here.
        If _BatQuyenDuyetTheoKho Then
            Dim tbltralaithdm As DataTable = duLieuLamViec_.StoredToDatatable("getKhoaKhoTraLaiThuoc", msg, "matralaith", SqlDbType.Int, oDrPhieuTH("matralaith"))
            If tbltralaithdm IsNot Nothing AndAlso tbltralaithdm.Rows.Count > 0 Then
                For Each row As DataRow In tbltralaithdm.Rows
                    If Not CheckQuyen(LoaiQuyen.DuyetKho, row("makkxuat"), ChucNang.DuyetPhieu, "", True) Then
                        Return
                    End If
                Next
            Else
                Return
            End If

        End If

        ' The discharge-registration check is skipped only when KiemTraTraLaiThuoc is 3.
        If KiemTraTraLaiThuoc <> 3 Then
            If checkDangKyRaVien(makcb) Then
                Return
            End If
        End If

        If checkKhoaSoDuocTh(oDrPhieuTH("matralaith")) Then
            Return
        End If
        ' The month and the year are compared. For example, created 31/01 and approved 01/02 is
        ' rejected.
        If _bTraLaiThuocVatTuTrongThang AndAlso (CDate(oDrPhieuTH("ngaylap")).Month <> txtNgayDuyet.Value.Month OrElse CDate(oDrPhieuTH("ngaylap")).Year <> txtNgayDuyet.Value.Year) Then
            ThongBao.Hien(90818, CDate(oDrPhieuTH("ngaylap")).ToString("dd/MM/yyyy HH:mm"))
            Return
        End If
        ' Cancel on the confirmation dialog stops the approval.
        If ThongBao.HienLap(90318, ThongBaoPhim.PhimTuChon, oDrPhieuTH("sophieu")) = MsgBoxResult.Cancel Then Return


        ' sout is an output parameter sized 8000 whose text comes back as lResult(0). Nothing
        ' means the call failed, non-empty text is a rejection message from the procedure, and
        ' empty text means success.
        Dim lResult = duLieuLamViec_.StoredExecReturn("[spduocduyettralaith]", msg,
                                      New String() {"sout", "8000"},
                                      "matralaith", SqlDbType.Int, oDrPhieuTH("matralaith"),
                                      "ngayduyet", SqlDbType.DateTime, txtNgayDuyet.Value,
                                      "manvduyet", SqlDbType.Int, iNguoiDungID_,
                                      "sout", SqlDbType.NVarChar, "",
                                      "nguoinhan", SqlDbType.Int, txtNguoiNhan.Tag,
                                     "aiduyet", SqlDbType.NVarChar, AiLam(), "maloai", SqlDbType.Int, IIf(maloai = 0, DBNull.Value, maloai))
        If lResult Is Nothing Then
            ThongBao.Hien(71400, msg)
        ElseIf Not String.IsNullOrEmpty(lResult(0).ToString) Then
            ThongBao.Hien(71115, lResult(0).ToString)
        Else
            Dim luutXML As String = ""
            ' The audit text is built from an XML literal; .Value returns its inner text with the
            ' embedded values filled in.
            luutXML = <pre>
Duyệt phiếu tổng hợp trả lại:
matralaith = {<%= oDrPhieuTH("matralaith") %>},
sophieu = {<%= oDrPhieuTH("sophieu") %>},
ngayduyet = {<%= txtNgayDuyet.Value.ToString("dd/MM/yyyy") %>},
nguoinhan = {<%= txtNguoiNhan.Tag.ToString %>}
</pre>.Value
            LuuVetNguoiDung(DuLieuLV.ThuocVatTu, luutXML, "Duyệt phiếu tổng hợp trả lại")
            ThongBao.Hien(71100, oDrPhieuTH("sophieu"))
            If chkInNgayKhiDuyet.Checked Then
                ' dsmatralaith holds this slip's id only while the print click runs, so the print
                ' handler targets it; it is then reset to empty.
                dsmatralaith = oDrPhieuTH("matralaith").ToString
                btnIn.PerformClick()
                dsmatralaith = ""
            End If
            If chkDuyetInPhieu.Checked Then
                dsmatralaith = oDrPhieuTH("matralaith").ToString
                btnInPhieuDaDuyetTongHopAll.PerformClick()
                dsmatralaith = ""
            End If

            ' After reloading, an empty pending list fires no RowEnter, so the dependent tables
            ' and the total are cleared by hand.
            loadTongHopChuaDuyet(cbbKhoa.SelectedValue)

            If dtgDaTHDSPhieu.Rows.Count = 0 Then
                If dtgDaTHPhieuTraLai.Rows.Count > 0 Then
                    dtPhieuTraLaiTH.Clear()
                End If
                If dtChiTietPhieuTongHop IsNot Nothing Then
                    dtChiTietPhieuTongHop.Clear()
                End If
                If dtTongHop IsNot Nothing Then
                    dtTongHop.Clear()
                End If
                txtTongTienTH.Text = ""

            End If

        End If
    End Sub

    ''' <summary>
    ''' Returns True and shows the messages, joined by newlines from the noidung column, when the
    ''' lock-check procedure returns any rows. A Nothing or empty result returns False, so a failed
    ''' call does not block approval; strErr is not read.
    ''' </summary>
    Private Function checkKhoaSoDuocTh(ByVal matralaith As Integer)
        Dim strErr As String = ""
        Dim tblthongbao As DataTable = duLieuLamViec_.StoredToDatatable("checkKhoaSoDuocth", strErr,
                                                     "matralaith", SqlDbType.Int, matralaith, "ngayduyet", SqlDbType.DateTime, If(IsDBNull(txtNgayDuyet.Value), DBNull.Value, txtNgayDuyet.Value))
        If tblthongbao IsNot Nothing AndAlso tblthongbao.Rows.Count > 0 Then
            Dim ndtb As String = ""
            For Each row As DataRow In tblthongbao.Rows
                ndtb &= If(ndtb.Length = 0, "", vbNewLine) & row("noidung").ToString()
            Next
            ThongBao.Hien(90814, ndtb)
            Return True
        End If
        Return False
    End Function

End Class

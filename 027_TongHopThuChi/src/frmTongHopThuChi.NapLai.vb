' Handles the events of the receipts and payments summary form. It builds report parameters from
' the filter selectors, draws thin panel borders, and turns date, filter, view and menu changes
' into ReLoad calls. Each ReLoad call gets a Datas flag set naming the lists to refresh. Most data
' handlers return early while _flgIgnore is set. The cached dates _tuNgay and _denNgay are shared
' by the date handlers and the print parameters. chkTuDongNapLai decides whether a change reloads
' the ticket list or only the dependent lookup lists.
Imports LrHelperCore
Imports LrEnums
Imports LrConnectCore
Imports LrSystemCore
Imports LrThietLapCore
Imports LrSystemCore.Soldaren_ModMakeInputBox
Imports System.Net.Mail
Imports LrSystem
Imports System.Drawing.Drawing2D
Imports System.Globalization.Calendar
Imports LrEnums.Bao_hiem

Partial Public Class frmTongHopThuChi
    Inherits System.Windows.Forms.Form

#Region "Goi phieu"

    ''' <summary>
    ''' A filter with every item selected is sent as DBNull, and for some filters so is a filter
    ''' with nothing selected, so the report applies no condition for it.
    ''' </summary>
    Private Sub btnInPhieu_PrintParamNeeded(ByVal sender As System.Object, ByVal e As LrHelperCore.PrintParamNeededEventArgs) Handles btnInPhieu.PrintParamNeeded
        e.Params.TrySetValue("tungay", _tuNgay, True)
        e.Params.TrySetValue("denngay", _denNgay, True)
        ' Only a partial selection is converted with CBool into a Boolean after-hours flag; all or
        ' none sends DBNull.
        e.Params.TrySetValue("ngoaigio", If(mtsNgoaiGio.IsSelectedAll OrElse mtsNgoaiGio.IsUnSelectedAll, DBNull.Value, CBool(mtsNgoaiGio.SelectedString)), True)
        e.Params.TrySetValue("maloaitc", If(mtsLoaiPhieu.IsSelectedAll, DBNull.Value, mtsLoaiPhieu.SelectedString), True)
        e.Params.TrySetValue("maquyentc", If(mtsQuyen.IsSelectedAll OrElse mtsQuyen.IsUnSelectedAll, DBNull.Value, mtsQuyen.SelectedString), True)
        ' The type and reason filters are passed as their raw selected strings, even when
        ' everything is selected.
        e.Params.TrySetValue("madangtc", mtsDangThuChi.SelectedString, True)
        ' A user barred from viewing other people's summaries always gets their own user id here,
        ' whatever the employee selector shows.
        e.Params.TrySetValue("manv", If(_camXemThTcCuaNguoiKhac, _
            iNguoiDungID_.ToString, mtsNhanVien.SelectedString), True)
        e.Params.TrySetValue("malydotc", mtsLyDoTK.SelectedString, True)
        e.Params.TrySetValue("madoituong", If(mtsDoiTuong.IsSelectedAll, DBNull.Value, mtsDoiTuong.SelectedString), True)
        e.Params.TrySetValue("dangdieutri", If(mtsDangDieuTri.IsSelectedAll, DBNull.Value, mtsDangDieuTri.SelectedString), True)
        e.Params.TrySetValue("mahinhthuctt", If(mtsHinhThucTT.IsSelectedAll, DBNull.Value, mtsHinhThucTT.SelectedString), True)
        ' The optional filters count only while their panel is visible, so collapsing them with
        ' lblMore drops those conditions even if a selection remains.
        e.Params.TrySetValue("makk", If(fpnKhoa.Visible AndAlso Not mtsKhoa.IsSelectedAll, mtsKhoa.SelectedString, DBNull.Value), True)
        e.Params.TrySetValue("maphong", If(fpnPhong.Visible AndAlso Not mtsPhong.IsSelectedAll, mtsPhong.SelectedString, DBNull.Value), True)
        e.Params.TrySetValue("thanhtoan", If(fpnThanhToan.Visible AndAlso Not mtsThanhToan.IsSelectedAll, mtsThanhToan.SelectedString, DBNull.Value), True)
        e.Params.TrySetValue("maythuchien", If(fpnMayThucHien.Visible AndAlso Not mtsMayThucHien.IsSelectedAll, mtsMayThucHien.SelectedString, DBNull.Value), True)
        ' The shift-lock filter checks the selector's own visibility rather than a panel's.
        e.Params.TrySetValue("dakhoaca", If(mtsKhoaCa.Visible AndAlso Not mtsKhoaCa.IsSelectedAll, mtsKhoaCa.SelectedString, DBNull.Value), True)

        ' True only when sdQtKhongChiHoanUng is 0 and iAnPhieuChiHUTrenTongHopTc is 1; for
        ' example, values of 0 and 1 give True, and 1 and 1 give False.
        e.Params.TrySetValue("anphieuchihung", sdQtKhongChiHoanUng = 0 AndAlso iAnPhieuChiHUTrenTongHopTc = 1, True)
        e.Params.TrySetValue("anphieu0dong", chkAnPhieu0Dong.Checked, True)
        e.Params.TrySetValue("thusangtamthulathu", chkThuSangTamThuLaThu.Checked, True)

        ' The grouping column is sent twice, as sttgroupby here and as gopnhom below.
        e.Params.TrySetValue("sttgroupby", grgDsPhieu.GroupOn, True)
        e.Params.TrySetValue("sttorderby", grgDsPhieu.Sort, True)

        e.Params.TrySetValue("gopnhom", grgDsPhieu.GroupOn, True)
    End Sub

#End Region

#Region "Hien thi"
    Private Sub fpnLine_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles fpnLine.Paint, fpnLineKh.Paint
        If pnlChonView.Visible Then
            ' DrawBorder takes the left, top, right and bottom edges in that order, so this draws
            ' only the top edge. It adds the right edge only while the shift-lock list view is
            ' chosen.
            ControlPaint.DrawBorder(e.Graphics, _
                sender.ClientRectangle, _
                Color.Silver, 0, _
                ButtonBorderStyle.Solid, _
                Color.Silver, 1, _
                ButtonBorderStyle.Solid, _
                Color.Silver, If(rbbDanhSachKhoaCa.Checked, 1, 0), _
                ButtonBorderStyle.Solid, _
                Color.Silver, 0, _
                ButtonBorderStyle.Solid)
        End If
    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        ' Draws a 1-pixel silver line on the left edge only.
        ControlPaint.DrawBorder(e.Graphics, sender.ClientRectangle, Color.Silver, 1, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid)
    End Sub

#Region "Nap lai"
    Private Sub mtsLoaiPhieu_SelectedValueChanged(sender As System.Object, e As System.EventArgs) Handles mtsLoaiPhieu.SelectedValueChanged
        If _flgIgnore Then Exit Sub

        ' Quyen must be reloaded for the new type before SelectAll runs, so that the whole new
        ' list is selected. The lists that depend on quyen are reloaded only after that.
        InitInterface()

        ReLoad(Datas.DanhSachQuyenTc)
        mtsQuyen.SelectAll()
        ReLoad(Datas.DanhSachDangTc Or Datas.DanhSachNhanVien Or Datas.DanhSachPhieu)
    End Sub

    Private Sub dtgDsPhieu_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgDsPhieu.SizeChanged
    End Sub

    Private Sub uctNgay_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uctTuNgay.ValueChanged, uctDenNgay.ValueChanged
        If _flgIgnore Then Exit Sub

        If sender Is uctTuNgay Then
            ' Comparing with the cached date skips the reload when the control reports an
            ' unchanged value. Without auto reload, only the quyen and employee lookups follow the
            ' new range.
            If Not sender.Value.Equals(_tuNgay) Then
                _tuNgay = sender.Value
                If chkTuDongNapLai.Checked Then
                    ReLoad()
                Else
                    ReLoad(Datas.DanhSachQuyenTc Or Datas.DanhSachNhanVien)
                End If
            End If

        ElseIf sender Is uctDenNgay Then
            If Not sender.Value.Equals(_denNgay) Then
                _denNgay = sender.Value
                If chkTuDongNapLai.Checked Then
                    ReLoad()
                Else
                    ReLoad(Datas.DanhSachQuyenTc Or Datas.DanhSachNhanVien)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' These range controls have no cached value, so every change triggers a reload.
    ''' </summary>
    Private Sub uctTuNgayKh_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uctTuNgayKh.ValueChanged, uctDenNgayKh.ValueChanged
        If _flgIgnore Then Exit Sub

        If chkTuDongNapLai.Checked Then
            ReLoad()
        Else
            ReLoad(Datas.DanhSachQuyenTc Or Datas.DanhSachNhanVien)
        End If
    End Sub

    Private Sub uctNgay_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles uctTuNgay.Validated, uctDenNgay.Validated
        If _flgIgnore Then Exit Sub

        Dim ngay As Date = sender.Value
        ' An empty date falls back to now minus Ngay_ days for either end. With Ngay_ = 7, the
        ' emptied bound becomes one week before now, and the cache is updated before the control.
        If IsNullOrEmpty(ngay) Then
            If sender Is uctTuNgay Then
                ngay = Now.AddDays(-Ngay_)
                _tuNgay = ngay
            ElseIf sender Is uctDenNgay Then
                ngay = Now.AddDays(-Ngay_)
                _denNgay = ngay
            End If
            sender.Value = ngay
        End If

        ' Runs the change handler whenever the cache and the control disagree, so a value that was
        ' never processed by ValueChanged still updates the cache and reloads.
        If (sender Is uctTuNgay AndAlso _tuNgay <> uctTuNgay.Value) OrElse (sender Is uctDenNgay AndAlso _denNgay <> uctDenNgay.Value) Then
            uctNgay_ValueChanged(sender, New System.EventArgs)
        End If
    End Sub

    Private Sub grgDsPhieu_GroupDisplayedTextNeeded(ByVal sender As System.Object, ByVal e As LrSystemCore.GridGroupTextNeededEventArgs) Handles grgDsPhieu.GroupDisplayedTextNeeded
    End Sub

    Private Sub mtsChon_SelectedValueChanged(sender As System.Object, e As System.EventArgs) Handles mtsDoiTuong.SelectedValueChanged, mtsLyDoTK.SelectedValueChanged, mtsNhanVien.SelectedValueChanged, mtsDangThuChi.SelectedValueChanged, mtsQuyen.SelectedValueChanged, mtsHinhThucTT.SelectedValueChanged, mtsNgoaiGio.SelectedValueChanged, mtsKhoa.SelectedValueChanged, mtsPhong.SelectedValueChanged, mtsThanhToan.SelectedValueChanged, mtsKhoaCa.SelectedValueChanged, mtsDangDieuTri.SelectedValueChanged, mtsMayThucHien.SelectedValueChanged
        If _flgIgnore Then Exit Sub

        If chkTuDongNapLai.Checked Then
            ' The employee list depends on the object, type and quyen filters, so only those
            ' senders add DanhSachNhanVien. Any other sender ORs in 0, leaving just DanhSachPhieu;
            ' a change in mtsKhoa, for example, reloads only the ticket list.
            ReLoad(If(sender Is mtsDoiTuong OrElse sender Is mtsDangThuChi Or sender Is mtsQuyen, Datas.DanhSachNhanVien, 0) Or Datas.DanhSachPhieu)
        Else
            ' Without auto reload, filters other than these three change nothing until a manual
            ' reload.
            If sender Is mtsDoiTuong OrElse sender Is mtsDangThuChi Or sender Is mtsQuyen Then
                ReLoad(Datas.DanhSachNhanVien)
            End If
        End If
    End Sub

#End Region

    Private Sub fpnSoTien_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles fpnSoTien.Paint
        ' Draws the left, top and bottom edges and leaves the right edge open.
        ControlPaint.DrawBorder(e.Graphics, sender.ClientRectangle, Color.Silver, 1, ButtonBorderStyle.Solid, Color.Silver, 1, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 1, ButtonBorderStyle.Solid)
    End Sub

    Private Sub txtSoTien_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTongUng.TextChanged, txtNopQuy.TextChanged, txtTongChi.TextChanged, txtTongThu.TextChanged
        ' The tooltip shows the amount in words via DocSo, refreshed on every text change.
        ToolTip.SetToolTip(sender, DocSo(sender.Text, True))
    End Sub

    Private Sub spContent_Panel1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles spContent.SizeChanged
        AdjustSplitPanel1()
    End Sub

    Private Sub lblMore_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblMore.LinkClicked
        ' The current visibility of fpnKhoa stands for the state of the whole group of optional
        ' filters, and each click flips every panel in the group.
        If fpnKhoa.Visible Then
            SetPropertySameValue("Visible", False, _
                                 fpnDangDieuTri, _
                                 fpnKhoa, fpnPhong, fpnThanhToan, fpnMayThucHien)
            lblMore.Text = "Nhiều hơn"
            ToolTip.SetToolTip(lblMore, "Hiện tất cả điều kiện chọn")
        Else
            SetPropertySameValue("Visible", True, _
                                 fpnDangDieuTri, _
                                 fpnKhoa, fpnPhong, fpnThanhToan, fpnMayThucHien)
            lblMore.Text = "Rút gọn"
            ToolTip.SetToolTip(lblMore, "Chỉ hiện các điều kiện thường dùng")
        End If
    End Sub

    Private Sub grsTimChiTiet_SearchingEnd(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grsTimChiTiet.SearchingEnd
        If _flgIgnore Then Exit Sub

        ' Resets the border label to 1 pixel after a search, if that label has been created.
        If _lblDsBorderRight IsNot Nothing Then
            _lblDsBorderRight.Height = 1
        End If
    End Sub

    Private Sub expCheck_RowCanCheckNeeded(ByVal sender As System.Object, ByVal e As LrSystemCore.DataRowActivedEventAgrs) Handles expCheck.RowCanCheckNeeded
        ' Only content rows can be ticked, never grouping rows.
        e.Actived = grgDsPhieu.IsContentRow(e.DataRow)
    End Sub

    ''' <summary>
    ''' Actions when changing view
    ''' </summary>
    Private Sub rbbView_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbbTongHopTC.CheckedChanged, rbbDanhSachKhoaCa.CheckedChanged
        If _flgIgnore Then Exit Sub

        ' The page check means the interface switch and reload run only when the view actually
        ' changes. The shift-lock list hides the type filter and turns btnKhoaCa into an undo
        ' action.
        If rbbDanhSachKhoaCa.Checked _
            AndAlso mtvView.SelectedPage IsNot mtpDanhSachKhoaCa Then
            'Su ly giao dien

            'Hien thi danh sach tat ca cac phieu
            mtvView.SelectedPage = mtpDanhSachKhoaCa

            SetPropertySameValue("Visible", False, lblLoaiPhieu, mtsLoaiPhieu)
            ' Refresh repaints at once, so the page shows before the reload runs.
            mtpDanhSachKhoaCa.Refresh()

            btnKhoaCa.Text = "&Hủy Kh.Ca"
            btnKhoaCa.Image = My.Resources.HuyKhoaSo
            ToolTip.SetToolTip(btnKhoaCa, "Hủy khóa ca (theo phiếu)" & vbCrLf & _
                               "Hủy hhóa ca (theo phiếu) cho danh sách các phiếu đang được chọn trên danh sách")

            btnKhoaCa.Refresh()

            'Nap du lieu
            ReLoad()

        ElseIf rbbTongHopTC.Checked AndAlso mtvView.SelectedPage IsNot mtpTongHopTC Then
            'Su ly giao dien

            'Hien thi danh sach tong hop cac lan chi cua cac quyen
            mtvView.SelectedPage = mtpTongHopTC

            ' The summary view restores the type filter and the normal lock action of btnKhoaCa.
            SetPropertySameValue("Visible", True, lblLoaiPhieu, mtsLoaiPhieu)
            mtpTongHopTC.Refresh()

            btnKhoaCa.Text = "&Khóa ca"
            btnKhoaCa.Image = My.Resources.KhoaSo
            ToolTip.SetToolTip(btnKhoaCa, "Khóa ca (theo phiếu)" & vbCrLf & _
                               "Khóa ca (theo phiếu) cho danh sách các phiếu đang được chọn trên danh sách")

            btnKhoaCa.Refresh()

            'Nap du lieu
            ReLoad()
        End If
    End Sub

    Private Sub chkAnPhieu0Dong_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAnPhieu0Dong.CheckedChanged
        If _flgIgnore Then Exit Sub

        ReLoad(Datas.DanhSachPhieu)
    End Sub

    Private Sub chkThuSangTamThuLaThu_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkThuSangTamThuLaThu.CheckedChanged
        If _flgIgnore Then Exit Sub

        ReLoad(Datas.DanhSachPhieu)
    End Sub

    Private Sub lblDanhSachPhieu_Click(sender As System.Object, e As System.EventArgs) Handles lblDanhSachPhieu.Click
        ' A Ctrl click (with no other modifier) in the summary view opens a chooser for the stored
        ' procedure that loads the ticket list.
        If rbbTongHopTC.Checked AndAlso ModifierKeys = Keys.Control Then
            Dim err_ As String = ""
            ' The XML literal holds multi-line SQL, and CStr returns its text. The query lists the
            ' module names in the database that start with spgetdsphieuthuchi.
            Dim xlnh As XElement = <s>
Select Object_name(object_id) ten
From sys.sql_modules
Where Object_name(object_id) Like 'spgetdsphieuthuchi%'
</s>
            Dim lstProc As DataTable = DB.LayBangDL(CStr(xlnh), err_, False)

            If Not IsNullOrEmpty(err_) Then
                err_ = "Lỗi khi nạp danh sách Proc: " & err_
            Else

                ' The setting key and the default value are both the standard procedure name, so
                ' an unset key falls back to it.
                Dim sKeyProc As String = ProcNames.spgetdsphieuthuchi
                Dim sProcMacDinh As String = ProcNames.spgetdsphieuthuchi

                Dim sProcChon As String = CStr(InputBox("Chọn Proc nạp danh sách phiếu thu chi.", "Thiết lập Proc", GetRegedit(CfgSection, sKeyProc, sProcMacDinh), -1, -1, Nothing, True, lstProc, "ten", "ten", "Đồng ý", "Bỏ qua", Nothing, Nothing, False, "", False, True, 340, False))

                ' An empty result from the dialog leaves the saved choice unchanged and does not
                ' reload.
                If IsNullOrEmpty(sProcChon) Then
                Else
                    ' The choice is saved under CfgSection, and only the ticket list is reloaded
                    ' to apply it.
                    SetRegedit(CfgSection, sKeyProc, sProcChon)
                    ReLoad(Datas.DanhSachPhieu)
                End If
            End If

            ' Only a failure to load the procedure list gets here with an error text.
            If Not IsNullOrEmpty(err_) Then ErrorMessage(err_, "", True, True)
        End If
    End Sub

#Region "Xu ly menu in"
    Private Sub mnuTienThu_Click(sender As System.Object, e As System.EventArgs) _
        Handles mnuTienHoaDon.Click, _
        mnuTienThu.Click, mnuTienThuTM.Click, mnuTienThuKTM.Click, mnuTienThuUng.Click

        If _flgIgnore Then Exit Sub

        ' Each menu item carries its display code in AccessibleName as an integer and its label
        ' text in AccessibleDescription.
        _viewTienThu = CInt(DirectCast(sender, ToolStripMenuItem).AccessibleName)
        lblTongThu.Text = DirectCast(sender, ToolStripMenuItem).AccessibleDescription

        ' Filtering by ToolStripMenuItem skips separators and other item types. All matching items
        ' are then unchecked and the sender is checked, so the menu acts as a single choice.
        Dim itms() As ToolStripMenuItem = _
            (From itm As ToolStripItem In cmsTienThu.Items _
             Where GetType(ToolStripMenuItem).IsAssignableFrom(itm.GetType)).Cast(Of ToolStripMenuItem).ToArray

        itms.ToList.ForEach(Sub(itm As ToolStripMenuItem) itm.Checked = False)
        sender.Checked = True

        HienTienThu()
    End Sub

    Private Sub mnuTienNopQuy_Click(sender As System.Object, e As System.EventArgs) _
        Handles mnuTienNopQuy.Click, _
            mnuNopQuyTM.Click, mnuNopQuyKTM.Click, mnuTienDoanhThu.Click

        If _flgIgnore Then Exit Sub

        ' The same pattern as the receipts menu: the code and label come from the clicked item,
        ' and that item becomes the only checked one.
        _viewNopQuy = CInt(DirectCast(sender, ToolStripMenuItem).AccessibleName)
        lblNopQuy.Text = DirectCast(sender, ToolStripMenuItem).AccessibleDescription

        Dim itms() As ToolStripMenuItem = _
            (From itm As ToolStripItem In cmsNopQuy.Items _
             Where GetType(ToolStripMenuItem).IsAssignableFrom(itm.GetType)).Cast(Of ToolStripMenuItem).ToArray

        itms.ToList.ForEach(Sub(itm As ToolStripMenuItem) itm.Checked = False)
        sender.Checked = True

        ' The revenue view binds the column to tiendoanhthu, which counts all receipts. Every
        ' other view binds to tiennopquy, which counts only cash receipts.
        If _viewNopQuy = LoaiTienNopQuys.DoanhThu Then
            dtcTienNopQuy.DataPropertyName = "tiendoanhthu"
            dtcTienNopQuy.ToolTipText = "Tiền nộp quỹ (Tiền ứng + Tiền thu - Tiền chi)"
        Else
            dtcTienNopQuy.DataPropertyName = "tiennopquy"
            dtcTienNopQuy.ToolTipText = "Tiền nộp quỹ (Tiền ứng + Tiền thu (TM) - Tiền chi)"
        End If

        ' UpdateContent redraws the grid so the rebound column shows its new data before the total
        ' is recomputed.
        grgDsPhieu.UpdateContent()

        HienTienNopQuy()
    End Sub

#End Region

#End Region

End Class

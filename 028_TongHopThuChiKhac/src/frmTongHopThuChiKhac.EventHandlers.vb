' Handles user input on a form with two views, a summary list and a list of closed shifts, and
' turns each change into a reload of chosen data sets. Most handlers return at once while
' _flgIgnore is set, so code that changes controls programmatically can raise that flag to
' suppress reloads. Reloads are requested through ReLoad with values from the Datas enum, which
' are powers of two combined with Or to name the lists to fetch. The summary view's dates are
' cached in _oTuNgay and _oDenNgay, and the print handler sends those fields instead of reading
' the pickers.
Imports LrHelperCore
Imports LrSystemCore
Imports LrSystemCore.ModPrirenorSys
Imports LrSystemCore.ModDocSo

Partial Public Class frmTongHopThuChiKhac
    Inherits System.Windows.Forms.Form

#Region "Fields"

    ''' <summary>
    ''' Each key's default text equals its own property name; the properties are Shared and
    ''' settable, so a change is seen by every instance of the form.
    ''' </summary>
    Public Class CfgKeys
        Public Shared Property ViewLoaiTienThu As String = "ViewLoaiTienThu"
        Public Shared Property ViewLoaiTienNopQuy As String = "ViewLoaiTienNopQuy"
    End Class

    ''' <summary>
    ''' Numbering starts at 1, so TienThuTM is 2 and TienThuKTM is 3; zero is not a member.
    ''' </summary>
    Protected Enum LoaiTienThus
        TienThu = 1
        TienThuTM
        TienThuKTM
    End Enum

    ''' <summary>
    ''' Values here are produced at runtime by converting a menu item's AccessibleName with CType,
    ''' so that text must convert to a number; VB does not range-check enums, so a number other than
    ''' 1 or 2 is accepted without error.
    ''' </summary>
    Protected Enum LoaiTienNopQuys
        TienNopQuy = 1
        DoanhThu = 2
    End Enum

#End Region

#Region "Properties"

#End Region

#Region "Events handlers"
    ''' <summary>
    ''' Fills the report parameters from whichever view is active: the closed-shift view reads its
    ''' own pickers and _maKhoaCa, while the summary view uses the cached dates and its multi-select
    ''' filters. Both branches send the grid's GroupOn as sttgroupby and gopnhom and its Sort as
    ''' sttorderby.
    ''' </summary>
    Private Sub btnInPhieu_PrintParamNeeded(ByVal sender As Object, ByVal e As PrintParamNeededEventArgs) Handles btnInPhieu.PrintParamNeeded
        If rbbDanhSachKhoaCa.Checked Then
            ' An empty picker is sent as DBNull rather than as an empty date.
            e.Params.TrySetValue("tungay", If(IsNullOrEmpty(uctTuNgayKh.Value), DBNull.Value, uctTuNgayKh.Value), True)
            e.Params.TrySetValue("denngay", If(IsNullOrEmpty(uctDenNgayKh.Value), DBNull.Value, uctDenNgayKh.Value), True)
            e.Params.TrySetValue("manv", mtsNhanVienKh.SelectedString, True)
            e.Params.TrySetValue("makhoaca", _maKhoaCa, True)

            e.Params.TrySetValue("sttgroupby", grgDsPhieu.GroupOn, True)
            e.Params.TrySetValue("sttorderby", grgDsPhieu.Sort, True)
            e.Params.TrySetValue("gopnhom", grgDsPhieu.GroupOn, True)

        Else

            e.Params.TrySetValue("tungay", _oTuNgay, True)
            e.Params.TrySetValue("denngay", _oDenNgay, True)
            ' Selecting none or all sends DBNull. Any other selection is converted with CBool, so
            ' the selected string must be a single value that CBool accepts.
            e.Params.TrySetValue("ngoaigio", If(mtsNgoaiGio.IsUnSelectedAll OrElse mtsNgoaiGio.IsSelectedAll, DBNull.Value, CBool(mtsNgoaiGio.SelectedString)), True)

            ' Only an empty selection becomes DBNull here; selecting every item still sends the
            ' full string. By contrast, maquyentc below treats both all and none as DBNull.
            e.Params.TrySetValue("maloaitckhac", If(mtsLoaiPhieu.IsUnSelectedAll, DBNull.Value, mtsLoaiPhieu.SelectedString), True)
            e.Params.TrySetValue("maquyentc", If(mtsQuyen.IsSelectedAll OrElse mtsQuyen.IsUnSelectedAll, DBNull.Value, mtsQuyen.SelectedString), True)
            e.Params.TrySetValue("manv", mtsNhanVien.SelectedString, True)
            e.Params.TrySetValue("malydotckhac", mtsLyDoTK.SelectedString, True)
            e.Params.TrySetValue("mahinhthuctt", mtsHinhThucTT.SelectedString, True)
            ' Sends DBNull when the filter is hidden, has nothing selected or has everything
            ' selected; only a partial selection on a visible control is sent as text.
            e.Params.TrySetValue("dakhoaca", If(mtsKhoaCa.Visible AndAlso Not mtsKhoaCa.IsUnSelectedAll, If(mtsKhoaCa.IsSelectedAll, DBNull.Value, mtsKhoaCa.SelectedString), DBNull.Value), True)

            e.Params.TrySetValue("sttgroupby", grgDsPhieu.GroupOn, True)
            e.Params.TrySetValue("sttorderby", grgDsPhieu.Sort, True)
            e.Params.TrySetValue("gopnhom", grgDsPhieu.GroupOn, True)

            e.Params.TrySetValue("gopnhom", grgDsPhieu.GroupOn, True)
        End If

    End Sub

    ''' <summary>
    ''' Shared by both line panels. Per DrawBorder's order of left, top, right and bottom, it draws
    ''' a 1-pixel top edge, adds a right edge only in the closed-shift view, and draws nothing while
    ''' pnlChonView is hidden.
    ''' </summary>
    Private Sub fpnLine_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles fpnLine.Paint, fpnLineKh.Paint
        If pnlChonView.Visible Then
            ControlPaint.DrawBorder(e.Graphics,
                                    sender.ClientRectangle,
                                    Color.Silver,
                                    0, ButtonBorderStyle.Solid,
                                    Color.Silver,
                                    1, ButtonBorderStyle.Solid,
                                    Color.Silver,
                                    If(rbbDanhSachKhoaCa.Checked, 1, 0), ButtonBorderStyle.Solid,
                                    Color.Silver,
                                    0, ButtonBorderStyle.Solid)


        End If

    End Sub

    Private Sub dtgDsPhieu_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dtgDsPhieu.SizeChanged
    End Sub
#Region "User Controls"

    ''' <summary>
    ''' Copies the new value into the matching cached field and reloads TatCaTongHopTC, which is 2
    ''' Or 4 Or 8 = 14: employees, slips and books, but not DanhMuc.
    ''' </summary>
    Private Sub uctNgay_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uctTuNgay.ValueChanged, uctDenNgay.ValueChanged
        If _flgIgnore Then
            Exit Sub
        End If

        If sender Is uctTuNgay Then
            _oTuNgay = sender.Value
        ElseIf sender Is uctDenNgay Then
            _oDenNgay = sender.Value
        End If

        ReLoad(Datas.TatCaTongHopTC)
    End Sub

    ''' <summary>
    ''' An emptied start picker is refilled with the current time minus 7 days, and an emptied end
    ''' picker with the current time.
    ''' </summary>
    Private Sub uctNgay_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles uctTuNgay.Validated, uctDenNgay.Validated
        If _flgIgnore Then
            Exit Sub
        End If

        Dim oNgay As Date = sender.Value

        If IsNullOrEmpty(oNgay) Then
            If sender Is uctTuNgay Then
                oNgay = ModSoldarenHel.Now.AddDays(-7)
                _oTuNgay = oNgay
            ElseIf sender Is uctDenNgay Then
                oNgay = ModSoldarenHel.Now
                _oDenNgay = oNgay
            End If
            sender.Value = oNgay
        End If

        ' Calls the change handler directly whenever the cached field disagrees with the picker,
        ' so the field is synced and data reloaded. After a refill the field already holds the new
        ' value, so that case does not trigger a second reload from here.
        If (sender Is uctTuNgay AndAlso _oTuNgay <> uctTuNgay.Value) OrElse (sender Is uctDenNgay AndAlso _oDenNgay <> uctDenNgay.Value) Then
            uctNgay_ValueChanged(sender, New EventArgs())
        End If
    End Sub

#End Region

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' Reloads only the slip list (4), leaving employees and books as they are.
        ReLoad(Datas.DanhSachPhieu)
    End Sub

#Region "Menus"

    ''' <summary>
    ''' Raises _flgIgnore while it unchecks every item, checks the sender and changes the grid
    ''' grouping, so guarded handlers skip work. It lowers the flag before making one slip reload at
    ''' the end.
    ''' </summary>
    Private Sub GopNhomToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuKhongNhom.Click, mnuNhomNhanVien.Click, mnuNhomNgayLap.Click
        If _flgIgnore Then
            Exit Sub
        End If

        _flgIgnore = True
        mnuGopNhom.DropDownItems.Cast(Of ToolStripMenuItem)().ToList().ForEach(Sub(o) o.Checked = False)

        If sender Is mnuKhongNhom Then
            ' An empty GroupOn removes grouping; DisplayOn keeps whatever the previous choice set.
            grgDsPhieu.GroupOn = ""
            mnuKhongNhom.Checked = True
        ElseIf sender Is mnuNhomNhanVien Then
            grgDsPhieu.GroupOn = "manv"
            grgDsPhieu.DisplayOn = "tennv"
            mnuNhomNhanVien.Checked = True

        ElseIf sender Is mnuNhomNgayLap Then
            grgDsPhieu.GroupOn = "ngaygr"
            grgDsPhieu.DisplayOn = "txtngay"
            mnuNhomNgayLap.Checked = True

        End If
        _flgIgnore = False
        ReLoad(Datas.DanhSachPhieu)
    End Sub

#End Region

    Private Sub grgDsPhieu_GroupDisplayedTextNeeded(ByVal sender As Object, ByVal e As GridGroupTextNeededEventArgs) Handles grgDsPhieu.GroupDisplayedTextNeeded

    End Sub

#Region "Multi Selects"
    ''' <summary>
    ''' A change in mtsQuyen reloads employees and slips (2 Or 4 = 6), since the employee list
    ''' follows the chosen book. Every other filter reloads slips only, because If returns 0 and 0
    ''' Or 4 = 4.
    ''' </summary>
    Private Sub mtsChon_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles mtsLyDoTK.SelectedValueChanged, mtsNhanVien.SelectedValueChanged, mtsQuyen.SelectedValueChanged, _
                                                                                    mtsHinhThucTT.SelectedValueChanged, _
                                                                                    mtsNgoaiGio.SelectedValueChanged, _
                                                                                    mtsLoaiPhieu.SelectedValueChanged, _
                                                                                    mtsKhoaCa.SelectedValueChanged
        If _flgIgnore Then
            Exit Sub
        End If

        ReLoad(If(sender Is mtsQuyen, Datas.DanhSachNhanVien, 0) Or Datas.DanhSachPhieu)
    End Sub

#End Region

#Region "Paination color"
    ''' <summary>
    ''' Draws left, right and bottom edges, leaving the top open.
    ''' </summary>
    Private Sub fpnSoTien_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles fpnSoTien.Paint
        ControlPaint.DrawBorder(e.Graphics,
                                sender.ClientRectangle,
                                 Color.Silver,
                                 1, ButtonBorderStyle.Solid,
                                 Color.Silver,
                                 0, ButtonBorderStyle.Solid,
                                 Color.Silver,
                                 1, ButtonBorderStyle.Solid,
                                 Color.Silver,
                                 1, ButtonBorderStyle.Solid)
    End Sub

    ''' <summary>
    ''' Draws left, top and right edges, leaving the bottom open.
    ''' </summary>
    Private Sub fpnSoTienEx_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles fpnSoTienEx.Paint
        ControlPaint.DrawBorder(e.Graphics,
                                sender.ClientRectangle,
                                 Color.Silver,
                                 1, ButtonBorderStyle.Solid,
                                 Color.Silver,
                                 1, ButtonBorderStyle.Solid,
                                 Color.Silver,
                                 1, ButtonBorderStyle.Solid,
                                 Color.Silver,
                                 0, ButtonBorderStyle.Solid)
    End Sub
#End Region

    Private Sub txtSoTien_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtChiNhaThuoc.TextChanged,
                                                                                            txtChiKhac.TextChanged,
                                                                                            txtThuBanHang.TextChanged,
                                                                                            txtThuNhaThuoc.TextChanged,
                                                                                            txtThuKhac.TextChanged,
                                                                                            txtNopQuy.TextChanged
        ' The tooltip is rebuilt on every keystroke from DocSo applied to the current text, so it
        ' always matches what is typed.
        ToolTip.SetToolTip(sender, DocSo(sender.Text, True))
    End Sub

    ''' <summary>
    ''' Fires on the size change of the whole splitter, not only its first panel.
    ''' </summary>
    Private Sub spContent_Panel1_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles spContent.SizeChanged
        AdjustSplitPanel1()
    End Sub

    Private Sub lblMore_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblMore.LinkClicked
    End Sub

    Private Sub grsTimChiTiet_SearchingEnd(ByVal sender As Object, ByVal e As EventArgs) Handles grsTimChiTiet.SearchingEnd
        If _flgIgnore Then
            Exit Sub
        End If

        ' The field is checked for Nothing because it may not have been created yet; when present,
        ' it is shrunk to 1 pixel once a search finishes.
        If _lblDsBorderRight IsNot Nothing Then
            _lblDsBorderRight.Height = 1
        End If

    End Sub

    ''' <summary>
    ''' Both radio buttons raise this event when one is checked, because the other is unchecked.
    ''' Comparing against SelectedPage makes only the newly checked view run its branch once. The
    ''' branch swaps the page, shows or hides the slip-type filter, switches btnKhoaCa between
    ''' cancelling and closing shifts, and reloads.
    ''' </summary>
    Private Sub rbbView_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbbDanhSachKhoaCa.CheckedChanged, rbbTongHopTC.CheckedChanged
        If _flgIgnore Then
            Exit Sub
        End If

        If rbbDanhSachKhoaCa.Checked AndAlso Not mtvView.SelectedPage Is mtpDanhSachKhoaCa Then
            mtvView.SelectedPage = mtpDanhSachKhoaCa
            SetPropertySameValue("Visible", False, lblLoaiPhieu, mtsLoaiPhieu)
            mtpDanhSachKhoaCa.Refresh()

            btnKhoaCa.Text = "&Hủy Kh.Ca"
            btnKhoaCa.Image = My.Resources.HuyKhoaSo
            ToolTip.SetToolTip(btnKhoaCa, "Hủy khóa ca (theo phiếu)" & vbCrLf & "Hủy hhóa ca (theo phiếu) cho danh sách các phiếu đang được chọn trên danh sách")
            btnKhoaCa.Refresh()

            ReLoad()

        ElseIf rbbTongHopTC.Checked AndAlso Not mtvView.SelectedPage Is mtpTongHopTC Then
            mtvView.SelectedPage = mtpTongHopTC
            SetPropertySameValue("Visible", True, lblLoaiPhieu, mtsLoaiPhieu)
            mtpTongHopTC.Refresh()

            btnKhoaCa.Text = "&Khóa ca"
            btnKhoaCa.Image = My.Resources.KhoaSo
            ToolTip.SetToolTip(btnKhoaCa, "Khóa ca (theo phiếu)" & vbCrLf & "Khóa ca (theo phiếu) cho danh sách các phiếu đang được chọn trên danh sách")
            btnKhoaCa.Refresh()

            ReLoad()
        End If

    End Sub

    ''' <summary>
    ''' These pickers are not cached; the print handler reads them directly, so a reload is all that
    ''' is needed.
    ''' </summary>
    Private Sub uctTuNgayKh_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uctTuNgayKh.ValueChanged, uctDenNgayKh.ValueChanged
        If _flgIgnore Then
            Exit Sub
        End If

        ReLoad()
    End Sub

    Private Sub mnuTienNopQuy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuTienDoanhThu.Click, mnuTienNopQuy.Click
        If _flgIgnore Then
            Exit Sub
        End If

        ' AccessibleName carries the numeric enum value and AccessibleDescription carries the
        ' label text, so both must be set on each menu item.
        _viewNopQuy = CType(CType(sender, ToolStripMenuItem).AccessibleName, LoaiTienNopQuys)
        lblNopQuy.Text = CType(sender, ToolStripMenuItem).AccessibleDescription

        ' Filters to ToolStripMenuItem before casting so separators or other item types in the
        ' menu are skipped, then unchecks the rest to leave a single checked choice.
        Dim itms() As ToolStripMenuItem = cmsNopQuy.Items.Cast(Of ToolStripItem)().Where(Function(itm) GetType(ToolStripMenuItem).IsAssignableFrom(itm.GetType())).Cast(Of ToolStripMenuItem)().ToArray()
        itms.ToList().ForEach(Sub(itm) itm.Checked = False)

        sender.Checked = True

        HienTienNopQuy()
    End Sub

#End Region


#Region "Methods"

    ''' <summary>
    ''' Members are powers of two so they combine with Or without overlap. TatCa is 4 Or 2 Or 8 Or 1
    ''' = 15 and excludes DanhSachCaDaKhoa (16); TatCaCaDaKhoa is 4 Or 16 = 20.
    ''' </summary>
    Protected Friend Enum Datas
        'Lấy danh sách thu tiền khác
        TatCa = DanhSachPhieu Or
                        DanhSachNhanVien Or
                        DanhSachQuyenTc Or
                        DanhMuc

        DanhMuc = 1

        DanhSachNhanVien = 2

        DanhSachPhieu = 4

        DanhSachQuyenTc = 8

        DanhSachCaDaKhoa = 16

        TatCaTongHopTC = DanhSachNhanVien Or
                    DanhSachPhieu Or
                    DanhSachQuyenTc

        TatCaCaDaKhoa = DanhSachPhieu Or
                    DanhSachCaDaKhoa

        ''' <summary>
        ''' Has the same value as TatCaTongHopTC, 14, so either name requests the same reload.
        ''' </summary>
        TatCaTruDanhMuc = DanhSachNhanVien Or
                    DanhSachPhieu Or
                    DanhSachQuyenTc
    End Enum

#End Region

End Class

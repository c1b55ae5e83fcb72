' Runs a Windows Forms screen for recording injury reports against patient visits. Load sets the
' filter dates, department list and combo boxes. Shown then fills the visit grid, and selecting a
' grid row loads that visit through NapBenhNhan. The iBooleRow flag stops grid selection events
' from reloading a patient while the grid or the record is being refreshed. maKcbID and
' taiNanThuongTichID identify the current visit and saved report, and they drive delete, signing
' and refresh through findData and loadDataKCB.
Imports System.Reflection
Imports LrSystemCore
Imports LrHelperCore
Imports LrSystem

Partial Public Class frmTaiNanThuongTich
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returning True consumes the key. Enter, Up and Down move focus through DiChuyenConTro and
    ''' select the text of the newly focused text or date box. When focus does not move, the key
    ''' continues to the date and time helpers below. Right and Left have empty cases, so they go
    ''' straight to those helpers and the base handler.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim ct As Object = GetActiveControl(Me)
        Dim bTiepTucAn As Boolean = False
        Select Case keyData
            Case Keys.Enter
                If DiChuyenConTro(keyData, Me.ActiveControl, False, Nothing, Nothing, Nothing, bTiepTucAn, True) Then


                    If TypeOf Me.ActiveControl Is TextBox OrElse TypeOf Me.ActiveControl Is LrTextBox OrElse TypeOf Me.ActiveControl Is uc_NgayGio Then
                        CObj(Me.ActiveControl).SelectAll()
                    End If
                    Return True
                End If
            Case Keys.Right
            Case Keys.Left
            Case Keys.Up
                If DiChuyenConTro(keyData, Me.ActiveControl, False, Nothing, Nothing, Nothing, bTiepTucAn, True) Then
                    If TypeOf Me.ActiveControl Is TextBox OrElse TypeOf Me.ActiveControl Is LrTextBox OrElse TypeOf Me.ActiveControl Is uc_NgayGio Then
                        CObj(Me.ActiveControl).SelectAll()
                    End If
                    Return True
                End If
                Exit Select
            Case Keys.Down
                If DiChuyenConTro(keyData, Me.ActiveControl, False, Nothing, Nothing, Nothing, bTiepTucAn, True) Then
                    If TypeOf Me.ActiveControl Is TextBox OrElse TypeOf Me.ActiveControl Is LrTextBox OrElse TypeOf Me.ActiveControl Is uc_NgayGio Then
                        CObj(Me.ActiveControl).SelectAll()
                    End If
                    Return True
                End If
                Exit Select
            ' While bEsc is set and the form is adding or editing (IsBoolThemSuaXoa > 0), Escape
            ' discards the edit by reloading the record with iBooleRow cleared, then re-enables
            ' the grid. With bEsc unset it closes the form.
            Case Keys.Escape
                If bEsc Then
                    If IsBoolThemSuaXoa > 0 Then
                        iBooleRow = False
                        findData(maKcbID)
                        iBooleRow = True
                        bEsc = False
                        dtgKCB.Enabled = True
                    End If
                Else
                    Me.Close()
                    Return False
                End If

            Case Keys.F1
            Case Keys.F2
                ' F2, F3, F4 and F8 run save, add, edit and delete. F5 jumps to the visit-code box
                ' in the admin control.
                btnLuu.PerformClick()
            Case Keys.F3
                btnThem_Click()
            Case Keys.F4
                btnSua_Click()
            Case Keys.F5
                Me.ActiveControl = Uc_HanhChinhTaiNanThuongTich.txtMaKCB
                Uc_HanhChinhTaiNanThuongTich.txtMaKCB.Focus()
                Uc_HanhChinhTaiNanThuongTich.txtMaKCB.SelectAll()
            Case Keys.F6
            Case Keys.F7
            Case Keys.F8
                btnXoa.PerformClick()
            Case Keys.F9
            Case Keys.F10
            Case Keys.F11
                ' F11 opens the translation dialog and, on OK, reapplies translated captions to
                ' this form.
                Using ogioitinh As New LrSystemCore.frmDichThuat(Me, "")
                    If ogioitinh.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then CuaSo.Dich(Me, "")
                End Using
                Return True
            Case Keys.F12
            Case Else
        End Select
        ' Keys not consumed above reach the date-entry helper for txtNgayCap and the time-entry
        ' helper for txtNgayGioTN before base processing.
        If NhapNgay(keyData, Me.ActiveControl, {txtNgayCap.Name, txtNgayCap.Name}) Then Return True
        If NhapGio(keyData, Me.ActiveControl, True, {txtNgayGioTN.Name}) Then Return True
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub btnThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThoat.Click
        Me.Close()
    End Sub

    Private Sub frmTaiNanThuongTich_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The department filter falls back to 0, the "Tất cả" row, when nothing is selected.
        ' iBooleRow is set only after the grid and any linked visit (sMakcbLink) are loaded, so
        ' selection changes fired while the grid fills are ignored.
        loadDataKCB(CInt(If(cbxKhoa.SelectedValue, 0)), txtTuNgay.Value, txtDenNgay.Value)
        If sMakcbLink <> "" Then NapBenhNhan(sMakcbLink)
        iBooleRow = True
    End Sub

    Private Sub dtgKCB_SelectionChanged(sender As Object, e As EventArgs) Handles dtgKCB.SelectionChanged
        ' The makcb cell of the current row identifies the visit to load.
        If Not iBooleRow OrElse dtgKCB.CurrentRow Is Nothing Then Exit Sub
        NapBenhNhan(dtgKCB.CurrentRow.Cells(makcb.Name).Value.ToString())
    End Sub

    ''' <summary>Deletes the saved report (settainan Delete); a signed report can't be deleted.</summary>
    Private Sub btnXoa_Click(sender As Object, e As EventArgs) Handles btnXoa.Click
        ' A report ID of 0 means nothing is saved yet, so there is nothing to delete. The
        ' permission check runs before any data is fetched. A non-empty "daky" column in the first
        ' row marks a signed report, and signed reports are refused.
        If taiNanThuongTichID = 0 Then Exit Sub
        If Not Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.KhoaCls, Quyens.TaiNanThuongTich, ChucNang.Xoa, "", True, "", "", True) Then Exit Sub
        Dim dTaiNan = LayThongTinTaiNan()
        If dTaiNan IsNot Nothing AndAlso dTaiNan.Rows.Count > 0 AndAlso dTaiNan.Rows(0)("daky").ToString() <> "" Then
            ThongBao.Hien(90303, "Tai nạn thương tích đã được ký số. Không thể sửa, xóa")
            Return
        End If
        Dim sErr As String = ""
        ' The procedure is keyed on both the report id and the visit code. On success the deletion
        ' is logged, and then the record and the grid are refreshed so the row disappears. On
        ' failure the procedure's error text is shown.
        If duLieuLamViec_.StoredExec("settainan", sErr, "id", SqlDbType.Int, taiNanThuongTichID, "makcb", SqlDbType.NVarChar, maKcbID, "StatementType", SqlDbType.NVarChar, "Delete") Then
            Call LuuVetNguoiDung(DuLieuLV.Xoa, "Xóa tai nạn thương tích taiNanID=" & taiNanThuongTichID & " Makcb: " & maKcbID, "Tai nạn thương tích")
            findData(maKcbID)
            loadDataKCB(CInt(If(cbxKhoa.SelectedValue, 0)), txtTuNgay.Value, txtDenNgay.Value)
        Else
            ThongBao.Hien(90634, sErr)
        End If
    End Sub

    Private Sub btnChonDM_Click(sender As Object, e As EventArgs) Handles btnChonDM.Click
        ' Chọn sự cố: the accident is picked from txtTaiNan's catalog (getdmtainan).
        ActiveControl = txtTaiNan
        ' Moving focus to txtTaiNan lets the user choose the accident from that box's own catalog
        ' lookup.
        FocusAndSelectAll(txtTaiNan)
    End Sub

    Private Sub picKySo_Click(sender As Object, e As EventArgs) Handles picKySo.Click
        ' Signs the report directly, as opposed to btnTrinhKy, which submits it for signing.
        KySoTaiNan(False)
    End Sub

    Private Sub btnTrinhKy_Click(sender As Object, e As EventArgs) Handles btnTrinhKy.Click
        KySoTaiNan(True)
    End Sub

    ''' <summary>Signs (or submits for signing) the saved report.</summary>
    Private Sub KySoTaiNan(ByVal trinhKy As Boolean)
        ' Does nothing when no saved report row exists. The signing key is built from the first
        ' row. After success, findData reloads the record so the signed state shows; otherwise the
        ' signing error is displayed.
        Dim dTaiNan = LayThongTinTaiNan()
        If dTaiNan Is Nothing OrElse dTaiNan.Rows.Count = 0 Then Exit Sub
        Dim sNoiDung As String = "", sLoi As String = ""
        If ModWKySo.KySoXML(KySoPhieu.PHIEUTAINANTHUONGTICH, maKcbID, ModWKySo.KySoKeyKhoiTao(dTaiNan.Rows(0), KySoPhieu.PHIEUTAINANTHUONGTICH), sNoiDung, trinhKy, sLoi) Then
            findData(maKcbID)
        Else
            ModMsgBox.MsgBox(sLoi)
        End If
    End Sub

    Private Sub lblTitleAiKham_Click(sender As Object, e As EventArgs) Handles lblTitleAiKham.Click
        ' Shows the strAiLam value.
        ModJalnolioHel.ShowAiLam(strAiLam)
    End Sub

    ''' <summary>
    ''' Save starts disabled and is expected to be enabled by the add or edit paths.
    ''' </summary>
    Private Sub LoadDataForm(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        loadDKLoc()
        Label32.ForeColor = cColorTextTitle
        Label33.ForeColor = cColorTextTitle
        lblKhoa.ForeColor = cColorTextTitle
        Panel3.BackColor = cColorTitle
        DongBoLuoi(New DataGridView() {dtgKCB})

        getDoTuong()
        txthuongxutri.DataSource = duLieuLamViec_.LayBangDL("Select * From dmhuongxutritainan", "", False)

        LabelTBLoi.Dung()
        lblTrangThai.Dung()
        btnLuu.Enabled = False
        ' Each uc_NhapNhieuDong in Panel2 gets a double-click editor. Reflection reaches
        ' frmViewText's txtTextView so the popup copies the source box's ReadOnly state. Edited
        ' text is written back only when the source box is editable and enabled.
        For Each oControl In Panel2.Controls
            If TypeOf oControl Is uc_NhapNhieuDong Then
                Dim uc As uc_NhapNhieuDong = oControl
                Dim oOb As PropertyInfo = Nothing
                AddHandler uc.txtGiaTri.DoubleClick, Sub(obj, evx)
                                                         Cursor = Cursors.WaitCursor
                                                         Dim fDlg As New LrSystemCore.frmViewText
                                                         oOb = GetType(LrSystemCore.frmViewText).GetProperty("txtTextView", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
                                                         If oOb IsNot Nothing Then
                                                             Dim oExTexBox As Object = oOb.GetValue(fDlg, Nothing)
                                                             DirectCast(oExTexBox, TextBox).ReadOnly = DirectCast(obj, TextBox).ReadOnly
                                                         End If
                                                         fDlg.TextView = obj.Text
                                                         fDlg.KhongGoTat = False
                                                         ' The concatenation yields the string "0,7".
                                                         fDlg.NhomGoTat = 0 & "," & 7
                                                         If fDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                                                             If Not DirectCast(obj, TextBox).ReadOnly AndAlso DirectCast(obj, TextBox).Enabled Then
                                                                 obj.Text = fDlg.TextView
                                                             End If
                                                         End If
                                                         ' The dialog is disposed explicitly after each
                                                         ' double-click and the cursor is restored.
                                                         fDlg.Dispose()
                                                         Cursor = Cursors.Default
                                                     End Sub


            End If
        Next

        '### Cap nhat tu dien
        CuaSo.Dich(Me, "")
    End Sub

    Private Sub loadDKLoc()
        Dim dNow As DateTime = Now
        ' The default range runs from midnight yesterday to 23:59:59 today. The AddSeconds(-1)
        ' keeps the end inside today instead of at the next midnight.
        txtTuNgay.Value = dNow.Date.AddDays(-1)
        txtDenNgay.Value = dNow.Date.AddDays(+1).AddSeconds(-1)
        ' The department list starts with value 0, "Tất cả", followed by departments whose
        ' maloaikk is 2.
        LoadCombobox("makk", "tenkk", "select 0 makk, N'Tất cả' tenkk union all select makk,tenkk from dmkk where maloaikk =2", cbxKhoa)
    End Sub

    ''' <summary>
    ''' Unlocks every report input for add or edit. Field values are left as they are; only ReadOnly
    ''' and Enabled change.
    ''' </summary>
    Private Sub loadThemSua()
        txtHoChieu.ReadOnly = False
        txtNgayCap.ReadOnly = False
        txtNoiCap.ReadOnly = False
        txtNgayGioTN.ReadOnly = False
        txtTaiNan.ReadOnly = False
        txtDiaDiemTaiNan.ReadOnly = False
        txtNoiXayRaTaiNan.ReadOnly = False
        txtlydovv.ReadOnly = False
        txtEvrofenNhanTaiNan.ReadOnly = False
        txtDieuTriBanDau.ReadOnly = False
        txtBoPhanThuongTich.ReadOnly = False
        txtXuLySauTaiNan.ReadOnly = False
        txtTinhTrangBenhNhan.ReadOnly = False
        chkMuBaoHien.Enabled = True
        cbxDoiTuongTaiNan.Enabled = True
        cbxPhanLoaiTaiNan.Enabled = True
        chkCoSuDungRuouBia.Enabled = True
        chkDaXacNhanCoQuanCongAn.Enabled = True
    End Sub

    Private Sub getDoTuong()
        ' Both combos get a leading placeholder row whose value is the text '0', so "not chosen"
        ' is stored as "0" rather than left empty.
        LoadCombobox("madoituongtn", "tendoituongtn", _
                     "select N'0' madoituongtn,N'-- Không chon --' tendoituongtn union all select madoituongtn,tendoituongtn from dmdoituongtn ", _
                     cbxDoiTuongTaiNan)
        LoadCombobox("maphanloai", "tenphanloai", _
                     "select N'0' maphanloai,N'-- Không chon --' tenphanloai union all select maphanloai,tenphanloai from dmphanloai ", _
                     cbxPhanLoaiTaiNan)
    End Sub

    ''' <summary>
    ''' ValueMember and DisplayMember are set before DataSource, so binding uses those columns from
    ''' the start. Query is run exactly as given.
    ''' </summary>
    Private Sub LoadCombobox(ByVal Value As String, ByVal Menber As String, ByVal Query As String, ByVal combo As System.Windows.Forms.ComboBox)
        combo.ValueMember = Value
        combo.DisplayMember = Menber
        combo.DataSource = duLieuLamViec_.LayBangDL(Query, "", False)
    End Sub
End Class

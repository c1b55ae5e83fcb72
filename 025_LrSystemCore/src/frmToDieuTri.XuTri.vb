' Handles the treatment form's disposition, care-sheet, bed and stock-issue menu buttons by
' opening child windows through OpenNewFormWBase or OpenNewForm. Each window gets the current
' encounter keys (LrMaKcb, LrMaKhamBenh, LrMaDieuTri and, for some, iMaKk_). Modal windows hand
' their DialogResult back through a local variable. Only an OK result makes this form reload its
' orders (LayYLenh(True)), the patient header (ucHC.NapBenhNhan) or its activation state. The two
' issue handlers can first run duplicate-time stored-procedure checks: iKiemSoatKeYLenhTrungGio
' picks which checks run and iCamKeYLenhTrungGio picks which warnings block. Most handlers show
' the wait cursor while a child window is open.
Imports System.Data.SqlClient
Imports System.Reflection
Imports <xmlns:ns="http://schemas.microsoft.com/SQLServer/reporting/2010/01/reportdefinition">
Imports LrHelpers
Imports LrHelperCore
Imports LrHelpers.LrHelpersNoiTru
Imports LrComponents
Imports LrData
Imports LrEnums
Imports LrSystem
Imports LrSystemCore.ModOpenForm
Imports LrSystemCore.WBase


Partial Public Class frmToDieuTri
    Inherits System.Windows.Forms.Form

#Region " Khai báo biến "

#End Region



#Region " Xử trí bệnh nhân "
    Private Sub btnXTTiepNhanVaoKhoa_Click(sender As Object, e As EventArgs) Handles btnXTTiepNhanVaoKhoa.Click
        Me.Cursor = Cursors.WaitCursor
        OpenNewFormWBase(New WTiepNhanVaoKhoa(LrMaKcb, iMaKk_, LrMaDieuTri, "", ""))
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnXTTiepNhanVaoDonEvrofen_Click(sender As Object, e As EventArgs) Handles btnXTTiepNhanVaoDonEvrofen.Click
        Me.Cursor = Cursors.WaitCursor
        Dim oW As New WTiepNhanVaoDonEvrofen(LrMaKcb, iMaKk_, LrMaDieuTri, 0, "")
        Dim dlr As DialogResult = Windows.Forms.DialogResult.Cancel
        ' dlr is read after the call, so OpenNewFormWBase writes the child's result into it; it
        ' stays Cancel unless the window reports otherwise.
        OpenNewFormWBase(oW, , , True, Me, dlr)
        ' Only an OK result reloads the header control, using the same three encounter keys.
        If dlr = Windows.Forms.DialogResult.OK Then
            ucHC.NapBenhNhan(LrMaKcb, LrMaKhamBenh, LrMaDieuTri)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnXTQuariMexBenh_Click(sender As Object, e As EventArgs) Handles btnXTQuariMexBenh.Click
        Me.Cursor = Cursors.WaitCursor
        ' The date passed is the order-execution date when bTDTTheoNgayTHYL is set, otherwise the
        ' order date. The staff id is taken from txtMaNV.Tag through LocBien.
        OpenNewFormWBase(New WQuariMexBenh(LrMaKcb, LrMaKhamBenh, LrMaDieuTri, If(bTDTTheoNgayTHYL, txtNgayTHYL.Value, txtNgay.Value), CInt(LocBien(txtMaNV.Tag, Kieu.Mot))), , , True, Me)

        ' The disease-progress list is only reloaded when iGopYLenhTheoQuariMex_ is above 2. It is
        ' loaded from scratch if the widget was never created.
        If iGopYLenhTheoQuariMex_ > 2 Then
            If oQuariMexSuDung_ Is Nothing Then
                LayQuariMex()
            Else
                ' Reflection looks up the widget's non-public instance handler ptbTaiLai_Click.
                ' New Object(1) is a two-element array of Nothing, matching the sender and e
                ' parameters. If no such method is found, neither the widget nor the combo is
                ' refreshed.
                Dim myMethodInfo As MethodInfo = CType(oQuariMexSuDung_, Object).GetType().GetMethod("ptbTaiLai_Click", BindingFlags.NonPublic Or BindingFlags.Instance)
                If Not myMethodInfo Is Nothing Then
                    myMethodInfo.Invoke(oQuariMexSuDung_, New Object(1) {})
                    ' bDangNap_ stays True only while the combo is rebound. DisplayMember and
                    ' ValueMember are set before DataSource, so the list binds with the sophieu
                    ' and maquarimex columns already chosen.
                    bDangNap_ = True
                    cboQuariMex.DisplayMember = "sophieu"
                    cboQuariMex.ValueMember = "maquarimex"
                    cboQuariMex.DataSource = oQuariMexSuDung_.LrDuLieu
                    bDangNap_ = False
                End If
            End If
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnXTGiaiDoanBenh_Click(sender As Object, e As EventArgs) Handles btnXTGiaiDoanBenh.Click
        Dim Frm As New frmGiaiDoanBenh(LrMaKcb)
        ' The form is shown modally and disposed explicitly, because ShowDialog leaves the form
        ' undisposed after it closes.
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    Private Sub btnXTChuyenKhoa_Click(sender As Object, e As EventArgs) Handles btnXTChuyenKhoa.Click
        ' The transfer, referral, discharge and room-move actions return silently while a record
        ' is being added or edited. The issue handlers below show message 51042 instead.
        If bThem_ OrElse bSua_ Then Return
        Me.Cursor = Cursors.WaitCursor
        OpenNewFormWBase(New WDangKyChuyenKhoa(LrMaKcb, LrMaDieuTri), , , True, Me)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnXTChuyenDonEvrofen_Click(sender As Object, e As EventArgs) Handles btnXTChuyenDonEvrofen.Click
        If bThem_ OrElse bSua_ Then Return
        Me.Cursor = Cursors.WaitCursor
        ' Unlike the department transfer above, this window also receives iMaDieuTriDN_.
        OpenNewFormWBase(New WDangKyChuyenDonEvrofen(LrMaKcb, LrMaDieuTri, iMaDieuTriDN_), , , True, Me)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnXTChuyenVien_Click(sender As Object, e As EventArgs) Handles btnXTChuyenVien.Click
        If bThem_ OrElse bSua_ Then Return
        Me.Cursor = Cursors.WaitCursor
        OpenNewFormWBase(New WChuyenTuyenBenhNhan(LrMaKcb), , , True, Me)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnXTRaVien_Click(sender As Object, e As EventArgs) Handles btnXTRaVien.Click
        If bThem_ OrElse bSua_ Then Return
        Me.Cursor = Cursors.WaitCursor
        OpenNewFormWBase(New WRaVien(LrMaKcb), , , True, Me)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnXTNhoKham_Click(sender As Object, e As EventArgs) Handles btnXTNhoKham.Click
        If bThem_ OrElse bSua_ Then Return
        Me.Cursor = Cursors.WaitCursor
        ' WChuyenPhong receives its encounter keys through properties rather than through its
        ' constructor.
        Dim oW As New WChuyenPhong()
        oW.MaKCB = LrMaKcb
        oW.MaDieuTri = LrMaDieuTri
        OpenNewFormWBase(oW, , , True, Me)
        Me.Cursor = Cursors.Default
    End Sub

#End Region

#Region " Phiếu điều trị "

    Private Sub btnPhieuDieuTri_Click(sender As Object, e As EventArgs) Handles btnPhieuDieuTri.Click
        ' The btnXuTri dropdown is closed before the sheet window opens.
        btnXuTri.HidePopup()

        Me.Cursor = Cursors.WaitCursor
        OpenNewFormWBase(New WPhieuDieuTri(LrMaKcb, LrMaKhamBenh, LrMaDieuTri))
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnXepLichVLTL_Click(sender As Object, e As EventArgs) Handles btnXepLichVLTL.Click
        btnXuTri.HidePopup()

        Me.Cursor = Cursors.WaitCursor
        ' The physiotherapy schedule is keyed only by the current payment id iMaThanhToan_, not by
        ' the encounter keys.
        OpenNewFormWBase(New WLichVatLyTriLieu(iMaThanhToan_))
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnPhieuChamSoc_Click(sender As Object, e As EventArgs) Handles btnPhieuChamSoc.Click
        btnXuTri.HidePopup()

        Me.Cursor = Cursors.WaitCursor
        OpenNewFormWBase(New WPhieuChamSoc(LrMaKcb, 0, LrMaDieuTri))
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnPhieuTheoDoiCNS_Click(sender As Object, e As EventArgs) Handles btnPhieuTheoDoiCNS.Click
        btnXuTri.HidePopup()

        Me.Cursor = Cursors.WaitCursor
        OpenNewFormWBase(New WPhieuTheoDoiCNS(LrMaKcb, 0, 0))
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnPhieuTheoDoiTD_Click(sender As Object, e As EventArgs) Handles btnPhieuTheoDoiTD.Click
        btnXuTri.HidePopup()

        Me.Cursor = Cursors.WaitCursor
        OpenNewFormWBase(New WPhieuTheoDoiTD(LrMaKcb, 0, 0))
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnPhieuTheoDoiHT_Click(sender As Object, e As EventArgs) Handles btnPhieuTheoDoiHT.Click
        btnXuTri.HidePopup()

        Me.Cursor = Cursors.WaitCursor
        OpenNewFormWBase(New WPhieuTheoDoiHT(LrMaKcb, 0, 0))
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnPhieuTheoDoiTM_Click(sender As Object, e As EventArgs) Handles btnPhieuTheoDoiTM.Click
        btnXuTri.HidePopup()

        Me.Cursor = Cursors.WaitCursor
        OpenNewFormWBase(New WPhieuTheoDoiTM(LrMaKcb))
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnPhieuTheoDoiLM_Click(sender As Object, e As EventArgs) Handles btnPhieuTheoDoiLM.Click
        btnXuTri.HidePopup()

        Me.Cursor = Cursors.WaitCursor
        OpenNewFormWBase(New WPhieuTheoDoiLM(LrMaKcb, 0, 0))
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnTheoDoiLM02_Click(sender As Object, e As EventArgs) Handles btnTheoDoiLM02.Click
        btnXuTri.HidePopup()

        Me.Cursor = Cursors.WaitCursor
        OpenNewFormWBase(New WPhieuTheoDoiLocMau(LrMaKcb, 0, 0))
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnPhieuThuPhanUngThuoc_Click(sender As Object, e As EventArgs) Handles btnPhieuThuPhanUngThuoc.Click
        btnXuTri.HidePopup()

        Me.Cursor = Cursors.WaitCursor
        OpenNewFormWBase(New WPhieuThuPhanUngThuoc(LrMaKcb, LrMaKhamBenh, LrMaDieuTri))
        Me.Cursor = Cursors.Default
    End Sub

#End Region

#Region " Xếp giường "

    Private Sub btnChuyenPhongGiuong_Click(sender As Object, e As EventArgs) Handles btnChuyenPhongGiuong.Click
        If bThem_ OrElse bSua_ Then Return
        btnXuTri.HidePopup()

        Me.Cursor = Cursors.WaitCursor
        Dim dlr As DialogResult = Windows.Forms.DialogResult.Cancel
        ' The returned window is kept in w so that its LrCoChiPhi flag can be read after it
        ' closes.
        Dim w = OpenNewFormWBase(New WXepPhongGiuong(ucHC.LrCT, LrMaKcb, LrMaDieuTri, , , iMaKk_.ToString, "", ""), , , True, Me, dlr)
        Me.Cursor = Cursors.Default

        If dlr = Windows.Forms.DialogResult.OK Then
            ' On OK, both payment fields are reset and OnActivated is raised directly, so the form
            ' reruns its activation handling. The Return then skips the LrCoChiPhi check below.
            iMaThanhToan_ = 0
            iMaThanhToanCu_ = -24445678
            OnActivated(New EventArgs)
            Return
        End If

        ' When the result is not OK, orders are still reloaded if the window reports LrCoChiPhi.
        If w.LrCoChiPhi Then
            LayYLenh(True)
        End If
    End Sub

    Private Sub btnTinhGiuongTuDong_Click(sender As Object, e As EventArgs) Handles btnTinhGiuongTuDong.Click
        btnXuTri.HidePopup()
        Me.Cursor = Cursors.WaitCursor
        Dim dlr As DialogResult = Windows.Forms.DialogResult.Cancel
        OpenNewFormWBase(New WTinhGiuongTuDong(LrMaKcb), , , True, Me, dlr)
        If dlr = Windows.Forms.DialogResult.OK Then
            LayYLenh(True)
        End If
        ' Here the cursor is restored only after the optional order reload.
        Me.Cursor = Cursors.Default
    End Sub

#End Region

#Region " Xuất tủ trực "

    Private Sub btnNVTuTruc_Click(sender As Object, e As EventArgs) Handles btnNVTuTruc.Click
        If bThem_ OrElse bSua_ Then
            ThongBao.Hien(51042)
            Return
        End If

        ' The issue stops when DaChuyenKhoa(LrNoiTru, True) reports True.
        If ucHC.DaChuyenKhoa(LrNoiTru, True) Then Exit Sub

        ' For iKiemSoatKeYLenhTrungGio, 1 runs the drug check, 2 the service check and 3 both, and
        ' each check also needs its checkbox. For example, a value of 3 with only chkKeDichVu
        ' checked runs only spchkkedichvutrunggio.
        If (iKiemSoatKeYLenhTrungGio = 1 OrElse iKiemSoatKeYLenhTrungGio = 3) AndAlso chkKeThuoc.Checked Then
            ' Single quotes in the encounter code are doubled. The date is passed as text under
            ' Set Dateformat dmy. The staff id falls back to 0 when txtMaNV.Tag is not numeric.
            Dim sSql As String = String.Format("Set Dateformat dmy Exec spchkkethuoctrunggio @makcb=N'{0}',@ngay=N'{1}',@manv={2}", Replace(ucHC.LrMaKCB, "'", "''"), txtNgay.Value, If(IsNumeric(txtMaNV.Tag), txtMaNV.Tag, 0))
            Dim dt As DataTable = duLieuLamViec_.LayBangDL(sSql)
            ' A non-empty msg in the first row is always shown. iCamKeYLenhTrungGio uses the same
            ' 1/2/3 coding to decide whether that warning blocks. For example, iKiemSoat 3 with
            ' iCam 1 stops on a drug warning but only warns on a service one.
            If Not IsNothing(dt) AndAlso dt.Rows.Count > 0 AndAlso dt.Rows(0)("msg").ToString.Length > 0 Then
                MsgBox(dt.Rows(0)("msg").ToString(), vbExclamation, "Thông báo")
                If iCamKeYLenhTrungGio = 1 OrElse iCamKeYLenhTrungGio = 3 Then
                    Exit Sub
                End If
            End If
        End If

        If (iKiemSoatKeYLenhTrungGio = 2 OrElse iKiemSoatKeYLenhTrungGio = 3) AndAlso chkKeDichVu.Checked Then
            Dim sSql As String = String.Format("Set Dateformat dmy Exec spchkkedichvutrunggio @makcb=N'{0}',@ngay=N'{1}',@manv={2}", Replace(ucHC.LrMaKCB, "'", "''"), txtNgay.Value, If(IsNumeric(txtMaNV.Tag), txtMaNV.Tag, 0))
            Dim dt As DataTable = duLieuLamViec_.LayBangDL(sSql)
            If Not IsNothing(dt) AndAlso dt.Rows.Count > 0 AndAlso dt.Rows(0)("msg").ToString.Length > 0 Then
                MsgBox(dt.Rows(0)("msg").ToString(), vbExclamation, "Thông báo")
                If iCamKeYLenhTrungGio = 2 OrElse iCamKeYLenhTrungGio = 3 Then
                    Exit Sub
                End If
            End If
        End If

        ' The surgery detail id comes from the selected cboPhauThuat row's mathanhtoanct, or from
        ' LrMaCTPT when nothing is selected.
        Dim iMaCTPT As Long = If(cboPhauThuat.SelectedItem Is Nothing, LrMaCTPT, cboPhauThuat.SelectedItem("mathanhtoanct"))
        Me.Cursor = Cursors.WaitCursor
        ' The cabinet issue opens a second frmToDieuTri with the same encounter keys. Its Text and
        ' Name get a PM part in operating-room mode and always end in TR.
        Dim Frm As New frmToDieuTri(LrMaKcb, LrMaKhamBenh, LrMaDieuTri, 1, bPhongMo_, iMaCTPT, LrTieuHao, True, iKieuKe_, 0, True, False)
        Frm.Text = If(bPhongMo_, "PHÒNG MỔ: ", "") & "Xuất tủ trực"
        Frm.Name = "frmToDieuTri" & If(bPhongMo_, "PM", "") & "TR"
        Dim dlr As DialogResult = Windows.Forms.DialogResult.Cancel
        OpenNewForm(Frm, , True, Me, dlr)
        ' Orders are reloaded only when the nested form closes with OK.
        If dlr = Windows.Forms.DialogResult.OK Then
            LayYLenh(True)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ' Every package-issue button (drugs, services, consumables, protocol and price-adjusted packages) opens the package dialog.
    Private Sub btnNVXuatGoiThuoc_Click(sender As Object, e As EventArgs) Handles btnNVXuatGoiThuoc.Click, btnNVXuatGoiDichVu.Click, btnNVXuatGoiDinhMuc.Click, btnNVXuatGoiThuocPD.Click, btnNVXuatGoiDichVuPD.Click, btnNVXuatGoiDieuChinh.Click, btnNVXuatGoiDieuChinhGia.Click
        If bThem_ OrElse bSua_ Then
            ThongBao.Hien(51042)
            Return
        End If

        If ucHC.DaChuyenKhoa(LrNoiTru, True) Then Exit Sub
        ' iMaTTTuTruc stays 0 unless the stock source is the old or new cabinet.
        Dim iMaTTTuTruc As Integer = 0
        Dim iMaCTPT As Long = LrMaCTPT
        ' In operating-room mode, the department view combined with all treating departments is
        ' refused (52386). Consumable mode needs a selected surgery and uses its id. Otherwise a
        ' surgery department must be selected, though its value is not used here.
        If bPhongMo_ Then
            If ucHC.LrKhoaHienThi = KhoaHienThi.Khoa AndAlso iKhoaDieuTri_ = KhoaDieuTri.TatCa Then
                ThongBao.Hien(52386)
                Return
            End If
            If LrTieuHao Then
                If cboPhauThuat.SelectedItem Is Nothing Then
                    ThongBao.Hien(52338)
                    Return
                End If
                iMaCTPT = cboPhauThuat.SelectedItem("mathanhtoanct")
            Else
                If cboKhoaPhauThuat.SelectedItem Is Nothing Then
                    ThongBao.Hien(52327)
                    Return
                End If
            End If
        End If

        ' For cabinet sources, a cabinet must be chosen, and the Xuat right is checked against
        ' that cabinet's id.
        If iLoaiKhoXuat_ = LoaiKhoXuat.KhoCu OrElse iLoaiKhoXuat_ = LoaiKhoXuat.KhoMoi Then
            If cboTuTruc.SelectedValue Is Nothing Then
                ThongBao.Hien(52290)
                Return
            End If

            iMaTTTuTruc = CInt(cboTuTruc.SelectedValue)
            If Not CoQuyen(ChucNang.Xuat, CStr(iMaTTTuTruc)) Then Return
        End If

        If (iKiemSoatKeYLenhTrungGio = 1 OrElse iKiemSoatKeYLenhTrungGio = 3) AndAlso chkKeThuoc.Checked Then
            Dim sSql As String = String.Format("Set Dateformat dmy Exec spchkkethuoctrunggio @makcb=N'{0}',@ngay=N'{1}',@manv={2}", Replace(ucHC.LrMaKCB, "'", "''"), txtNgay.Value, If(IsNumeric(txtMaNV.Tag), txtMaNV.Tag, 0))
            Dim dt As DataTable = duLieuLamViec_.LayBangDL(sSql)
            If Not IsNothing(dt) AndAlso dt.Rows.Count > 0 AndAlso dt.Rows(0)("msg").ToString.Length > 0 Then
                MsgBox(dt.Rows(0)("msg").ToString(), vbExclamation, "Thông báo")
                If iCamKeYLenhTrungGio = 1 OrElse iCamKeYLenhTrungGio = 3 Then
                    Exit Sub
                End If
            End If
        End If

        If (iKiemSoatKeYLenhTrungGio = 2 OrElse iKiemSoatKeYLenhTrungGio = 3) AndAlso chkKeDichVu.Checked Then
            Dim sSql As String = String.Format("Set Dateformat dmy Exec spchkkedichvutrunggio @makcb=N'{0}',@ngay=N'{1}',@manv={2}", Replace(ucHC.LrMaKCB, "'", "''"), txtNgay.Value, If(IsNumeric(txtMaNV.Tag), txtMaNV.Tag, 0))
            Dim dt As DataTable = duLieuLamViec_.LayBangDL(sSql)
            If Not IsNothing(dt) AndAlso dt.Rows.Count > 0 AndAlso dt.Rows(0)("msg").ToString.Length > 0 Then
                MsgBox(dt.Rows(0)("msg").ToString(), vbExclamation, "Thông báo")
                If iCamKeYLenhTrungGio = 2 OrElse iCamKeYLenhTrungGio = 3 Then
                    Exit Sub
                End If
            End If
        End If

        Me.Cursor = Cursors.WaitCursor
        ' A second Xuat right check with an empty id runs after the duplicate checks. If it is
        ' denied, the cursor is restored before returning.
        If Not CoQuyen(ChucNang.Xuat, "") Then
            Me.Cursor = Cursors.Default
            Return
        End If

        Dim dlr As DialogResult = Windows.Forms.DialogResult.Cancel
        ' The patient category is NgoaiTruTheoCT when chkDTNT is checked. Otherwise it is NgoaiTru
        ' when LrMaKhamBenh is 0, else NoiTru. The Boolean argument is True only for the
        ' old-cabinet source.
        Dim oW As New WDMXuatGoi(False, LoaiGoi.KhongKe, If(ucHC.chkDTNT.Checked, DoiTuongKhoan.NgoaiTruTheoCT, If(LrMaKhamBenh = 0, DoiTuongKhoan.NgoaiTru, DoiTuongKhoan.NoiTru)), ucHC.LrCT, LrMaKcb, LrMaKhamBenh, LrMaDieuTri, iMaDieuTriDN_, ValNull(iMaKk_), iMaPhong_, bPhongMo_, iMaCTPT, iLoaiKhoXuat_ = LoaiKhoXuat.KhoCu, iMaTTTuTruc, 0, ucHC.LrCoThe) With {.LrKeChungChi = ucHC.LrKeChungChi}
        ' Wrapping the code in commas makes this a whole-code match. For example, "36044" gives
        ' ",36044," and matches, while "3604" gives ",3604," and does not. The branch also needs a
        ' non-zero LrMaCTPT.
        If ",36044,".Contains(String.Format(",{0},", sMaCoSoKCB)) AndAlso LrMaCTPT <> 0 Then
            Dim xSql As XElement = <Sql>Set Dateformat dmy
Select b1.ngaythyl
From thanhtoan b1(Nolock)
Inner Join thanhtoanct b2(Nolock) On b1.mathanhtoan=b2.mathanhtoan
Where b2.mathanhtoanct={0}</Sql>
            ' The query reads ngaythyl from the payment header that owns the surgery detail
            ' LrMaCTPT.
            Dim dt As DataTable = duLieuLamViec_.LayBangDL(String.Format(xSql.Value, LrMaCTPT))
            If Not IsNothing(dt) AndAlso dt.Rows.Count > 0 Then
                Dim oW1 As Object = Nothing
                ' WBaseToObject yields a late-bound object. Its NgayYL and NgayTHYL are both set
                ' from the first row's ngaythyl, and it is shown modally, with the result stored
                ' in dlr.
                oW1 = oW.WBaseToObject(oW1)
                oW1.NgayYL = dt.Rows(0)(0)
                oW1.NgayTHYL = oW1.NgayYL
                dlr = oW1.ShowDialog(Me)
            Else
                ' When no payment row is found, the package window opens the normal way.
                OpenNewFormWBase(oW, , , True, Me, dlr)
            End If
        Else
            OpenNewFormWBase(oW, , , True, Me, dlr)
        End If

        ' Whichever path opened the package window, orders reload only on OK.
        If dlr = Windows.Forms.DialogResult.OK Then
            LayYLenh(True)
        End If
        Me.Cursor = Cursors.Default
    End Sub

#End Region

End Class


Partial Public Class frmThanhToan
    Inherits System.Windows.Forms.Form

#Region "Enums, fields"
    ''' <summary>The data parts DoGetData loads (bits). MienGiam is the second pass of NapBenhNhan: everything.</summary>
    <Flags()> Protected Friend Enum Datas
        TrangThaiBN = 1
        ThongTinHC = 1 << 1
        DuLieuThanhToan = 1 << 2
        DsKhoaBN = 1 << 3
        DsPhieu = 1 << 4
        ChiPhiBN = 1 << 5
        TienBN = 1 << 6
        PtThePtHuong = 1 << 7
        XnNgheoDanToc = 1 << 8
        XnPhuNuNgheo = 1 << 9
        TatCa = (1 << 10) - 1
        MienGiam = TatCa
    End Enum

    ''' <summary>What the "Tổng chi phí" box shows (cmsTongChiPhi).</summary>
    Protected Friend Enum ChonTongChiPhis
        TongChiPhi
        TongChiPhiChenh
        TongChiPhiChenhDC
    End Enum

    ''' <summary>What the "Tổng sau trừ" box shows (cmsTongSauTru).</summary>
    Protected Friend Enum ChonTongSauTrus
        SauTru54
        SauTru51
        TongChiPhiBH
    End Enum

    ''' <summary>What the "BN 100%" box shows (cmsBN100).</summary>
    Protected Friend Enum ChonBN100s
        BN100
        BN100Chenh
    End Enum

    ''' <summary>Default payment date of an unpaid patient (iMacDinhNgayTtTheo).</summary>
    Protected Friend Enum MacDinhNgayTtTheo
        NgayRv = 1
        NgayHienTai = 2
    End Enum

    Protected Friend NotInheritable Class ProcNames
        Public Const spchkcheckinxml130 As String = "spchkcheckinxml130"
        Public Const spchkdakysothanhtoanrv As String = "spchkdakysothanhtoanrv"
        Public Const spchkdakysokhoaravien As String = "spchkdakysokhoaravien"
    End Class

    Protected Friend Shared _ColorActived As Color = Color.FromArgb(194, 213, 242)
    Protected Friend ReadOnly _TrangThaiBN As LayTrangThaiBNOptions = LayTrangThaiBNOptions.MagicValuesFrmThanhToan
#End Region

#Region "Gaps"
    Private Function KySoBitmap(Optional ByVal daKy As String = "") As Bitmap
        Return ModWKySo.KySoBitmap(daKy)
    End Function

    ''' <summary>A typed date (d/M/yyyy) is written back as dd/MM/yyyy; n is yyyyMMdd, 0 when the text is no date.</summary>
    Protected Friend Shared Function ChkNgay(ByVal txt As TextBox, ByRef n As Integer) As Boolean
        Dim d As Date
        n = 0
        If Not Date.TryParseExact(txt.Text.Trim(), {"d/M/yyyy", "d/M/yy", "ddMMyyyy"}, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then Return False
        txt.Text = d.ToString("dd/MM/yyyy")
        n = CInt(d.ToString("yyyyMMdd"))
        Return True
    End Function

    ''' <summary>A typed time (H:m, Hmm) is written back as HH:mm; n is the minutes of the day, -1 when the text is no time.</summary>
    Protected Friend Shared Function ChkGio(ByVal txt As TextBox, ByRef n As Integer) As Boolean
        Dim d As Date
        n = -1
        If Not Date.TryParseExact(txt.Text.Trim(), {"H:m", "HH:mm", "Hmm", "HHmm"}, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then Return False
        txt.Text = d.ToString("HH:mm")
        n = d.Hour * 60 + d.Minute
        Return True
    End Function

    Private Sub ErrorMessage(ByVal text As String, Optional ByVal title As String = "", Optional ByVal resetIgnoreFlag As Boolean = True, Optional ByVal resetCursor As Boolean = True)
        If resetCursor Then Me.Cursor = Cursors.Default
        ModMsgBox.MsgBox(text, title, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
        If resetIgnoreFlag Then _flgIgnore = False
    End Sub

    ''' <summary>Buttons that need a patient; those that change the bill also need the patient open for changes (AccessFlag).</summary>
    Private Sub InitInterface()
        Dim coBN As Boolean = Not IsNullOrEmpty(MaKCB)
        Dim sua As Boolean = coBN AndAlso AccessFlag <> AccessFlags.AnTatCaLinhKien
        SetPropertySameValue("Enabled", coBN, btnInPhoi, btnInChiPhi, btnXemLuuVet, btnKiemTra, btnGoiBenhNhan, btnThanhToan, btnXml, btnKhoaRaVien)
        SetPropertySameValue("Enabled", sua, btnTinhLaiTien, btnTinhLaiChenh, btnThietLapChenh, btnDcTongCp, btnThuTien, btnTamUng, btnChiTien,
                             btnXuTriThuTien, btnXuTriTamUng, btnXuTriChiTien, btnDangKyLai)
        ' The buttons share the header's status object (one for every patient it loads).
        btnThanhToan.StInfo = StInfo : btnInPhoi.StInfo = StInfo
        ' The loaded patient is the program's current one (Activated follows a change made elsewhere).
        If coBN Then ModSystem.sMakcbLink = MaKCB
        SyncBlankWidth()
    End Sub
#End Region

#Region "Form"
    Private Sub frmThanhToan_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.Refresh()
        If IsNullOrEmpty(MaKCB) Then NapBenhNhan(ModSystem.sMakcbLink)
        NapTrangThaiXuTri()
        FocusMaKCB()
        _flgShown = True
    End Sub

    ''' <summary>Back on the window: another screen's patient (sMakcbLink) is loaded; the same patient gets its status refreshed.</summary>
    Private Sub frmThanhToan_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If Not _flgShown OrElse _flgIgnoreActive Then Return
        If Not IsNullOrEmpty(ModSystem.sMakcbLink) AndAlso MaKCB <> ModSystem.sMakcbLink Then
            NapBenhNhan(ModSystem.sMakcbLink)
        ElseIf Not IsNullOrEmpty(MaKCB) Then
            ReLoad(Datas.TrangThaiBN)
        End If
    End Sub

    Private Sub btnThoat_Click(sender As Object, e As EventArgs) Handles btnThoat.Click
        Me.Close()
    End Sub

    Private Sub btnLoc_Click(sender As Object, e As EventArgs) Handles btnLoc.Click, btnLocDsBenhNhan.Click
        If _frmLocBN Is Nothing OrElse _frmLocBN.IsDisposed Then
            _frmLocBN = New DanhSachBN.frmDanhSachBn("DsCsThuTien") With {.MultiSelect = False}
            AddHandler _frmLocBN.MaKCBSelected, Sub(s, a) NapBenhNhan(a.MaKCB)
        End If
        If Not _frmLocBN.Visible Then _frmLocBN.Show(Me) Else _frmLocBN.Activate()
    End Sub

    Private Sub btnShowMore_Click(sender As Object, e As EventArgs) Handles btnShowMore.Click
        uctHanhChinh.Visible = Not uctHanhChinh.Visible
        uctHanhChinhkp.Visible = Not uctHanhChinh.Visible
        ReLoad(Datas.ThongTinHC)
    End Sub

    Private Sub btnXemLuuVet_Click(sender As Object, e As EventArgs) Handles btnXemLuuVet.Click
        Using f As New frmLuuVetNguoiDung() With {.TenMenu_ = KeyLuuVet}
            f.ShowDialog(Me)
        End Using
    End Sub
#End Region

#Region "Tính tiền, thanh toán"
    ''' <summary>Runs one billing job of the library for the patient, shows its message and reloads.</summary>
    Private Sub ChayTacVu(ByVal tacVu As Func(Of String, String, Boolean))
        If IsNullOrEmpty(MaKCB) Then Exit Sub
        Dim msg As String = ""
        SetCursor(Cursors.WaitCursor)
        tacVu(MaKCB, msg)
        SetCursor(Nothing)
        ReLoad()
        If Not IsNullOrEmpty(msg) Then ErrorMessage(msg)
    End Sub

    Private Sub btnTinhLaiTien_Click(sender As Object, e As EventArgs) Handles btnTinhLaiTien.Click
        ChayTacVu(Function(ma, msg) ClsThanhToan.TinhTienBN(ma, TinhTienBNOptions.TinhLaiTien, msg))
    End Sub

    Private Sub btnTinhLaiChenh_Click(sender As Object, e As EventArgs) Handles btnTinhLaiChenh.Click
        ChayTacVu(Function(ma, msg) ClsThanhToan.TinhTienBN(ma, TinhTienBNOptions.TinhLai_XoaThietLapChenh, msg))
    End Sub

    Private Sub btnThanhToanLai_Click(sender As Object, e As EventArgs) Handles btnThanhToanLai.Click
        ChayTacVu(Function(ma, msg) ClsThanhToan.ThanhToanBN(ma, btnThanhToan.NgayTT, btnThanhToan.NgayRV, ThanhToanCore.ThanhToanOptions.ThanhToanLai, msg))
    End Sub

    ''' <summary>A settlement (or its cancellation) made by the Pay button: the screen shows the new state.</summary>
    Private Sub btnThanhToan_StateChanged(sender As Object, e As EventArgs) Handles btnThanhToan.StateChanged
        ReLoad()
    End Sub

    ''' <summary>The patient's fingerprint on the bill (form 77 of the visit, as DoGetData checks it); a second press removes it.</summary>
    Private Sub btnKyVanTayBN_Click(sender As Object, e As EventArgs) Handles btnKyVanTayBN.Click
        If IsNullOrEmpty(MaKCB) Then Exit Sub
        If ModKiemSoat.DaKyVanTay(CStr(77), MaKCB, MaKCB) Then
            PrintSupport.DynKyVanTayHelper.HuyKyVanTay(MaKCB, MaKCB, CStr(77))
        Else
            PrintSupport.DynKyVanTayHelper.KyVanTay(MaKCB, MaKCB, CStr(77))
        End If
        ReLoad(Datas.TrangThaiBN)
    End Sub

    Private Sub btnKiemTra_Click(sender As Object, e As EventArgs) Handles btnKiemTra.Click
        If IsNullOrEmpty(MaKCB) Then Return
        Dim msg As String = ""
        SetCursor(Cursors.WaitCursor)
        Dim ok As Boolean = ClsThanhToan.KiemTraTruocTT(MaKCB, True, ThanhToanCore.KiemTraTruocTTOptions.MacDinh, msg)
        SetCursor(Nothing)
        If ok Then ShowMessage(MessageCodeTts._00021, New Object() {}) Else ShowMessage(MessageCodeTts._00006, New Object() {msg})
    End Sub

    ''' <summary>Cancels the "đã xuất XML" state of the patient (checks first).</summary>
    Private Sub btnXml_Click(sender As Object, e As EventArgs) Handles btnXml.Click
        If IsNullOrEmpty(MaKCB) OrElse Not StInfo.DaXuatXML Then Exit Sub
        ChayTacVu(Function(ma, msg) ClsThanhToan.KiemTraTruocHuyXML(ma, msg) AndAlso ClsThanhToan.HuyXuatXML(ma, msg))
    End Sub

    ''' <summary>Price-difference settings of the patient's charges (017); with Shift held the settings are deleted and recalculated.</summary>
    Private Sub btnThietLapChenh_Click(sender As Object, e As EventArgs) Handles btnThietLapChenh.Click
        If ModifierKeys = Keys.Shift Then
            btnTinhLaiChenh.PerformClick()
            Exit Sub
        End If
        ModSystem.sMakcbLink = MaKCB
        Using f As New ThietLapChenh.frmThietLapChenh()
            If f.ShowDialog(Me) = DialogResult.Yes Then ReLoad()
        End Using
    End Sub

    ''' <summary>Adjusts the total (020's frmDieuChinhTong); with Shift held the total is adjusted to zero.</summary>
    Private Sub btnDcTongCp_Click(sender As Object, e As EventArgs) Handles btnDcTongCp.Click
        If IsNullOrEmpty(MaKCB) Then Exit Sub
        If ModifierKeys = Keys.Shift Then
            ChayTacVu(Function(ma, msg) DieuChinhTong.frmDieuChinhTong.DieuChinhVe0(ma, True, msg))
            Exit Sub
        End If
        ModSystem.sMakcbLink = MaKCB
        Using f As New DieuChinhTong.frmDieuChinhTong()
            If f.ShowDialog(Me) = DialogResult.Yes Then ReLoad()
        End Using
    End Sub

    ''' <summary>The cashier screen (020) for the patient: receipt, advance or payment slip.</summary>
    Private Sub btnThuChi_Click(sender As Object, e As EventArgs) Handles btnThuTien.Click, btnXuTriThuTien.Click, btnTamUng.Click, btnXuTriTamUng.Click, btnChiTien.Click, btnXuTriChiTien.Click
        If IsNullOrEmpty(MaKCB) Then Exit Sub
        ModSystem.sMakcbLink = MaKCB
        Dim loai As MaLoaiTCs = If(sender Is btnThuTien OrElse sender Is btnXuTriThuTien, MaLoaiTCs.Thu, If(sender Is btnTamUng OrElse sender Is btnXuTriTamUng, MaLoaiTCs.Tam_ung, MaLoaiTCs.Chi))
        Using f As New ThuChi.frmThuChi(loai)
            f.ShowDialog(Me)
        End Using
        ReLoad()
    End Sub

    ''' <summary>The e-invoice window (020) for the patient's charges.</summary>
    Private Sub btnHoaDonDT_Click(sender As Object, e As EventArgs) Handles btnHoaDonDT.Click
        If IsNullOrEmpty(MaKCB) Then Exit Sub
        Dim f As New ThuChi.frmXuatHoaDon() With {.NoiGoiCS = HDDTHelper.NoiGoiCSHDs.ChiPhi, .MaKCBDef = MaKCB, .MaKCB = MaKCB, .StartPosition = FormStartPosition.CenterScreen}
        f.Show(Me)
    End Sub

    ''' <summary>The bank's cashless payment (ThanhToanKhongTienMat.dll) of what the patient still owes, or of the refund.</summary>
    Private Sub btnMBBank_Click(sender As Object, e As EventArgs) Handles btnMBBank.Click
        If IsNullOrEmpty(MaKCB) Then Exit Sub
        Dim f As Form = New WThanhToanKhongThienMat(MaKCB, btnThanhToan.STT, _rTienBN IsNot Nothing AndAlso CDec(IsNull(_rTienBN("tiennopthem"), 0)) < 0).TaoForm()
        If f Is Nothing Then Exit Sub
        f.ShowDialog(Me)
        ReLoad(Datas.TienBN)
    End Sub

    Private Sub btnKhoaSo_Click(sender As Object, e As EventArgs) Handles btnKhoaSo.Click
        Using f As New KhoaSo.frmKhoaSo(If(IsAdmin(), KhoaSo.DsKhoaSos.ThuChi Or KhoaSo.DsKhoaSos.TamUng, KhoaSo.DsKhoaSos.ThuChi), KhoaSo.DsKhoaSos.ThuChi)
            If f.ShowDialog(Me) = DialogResult.Yes Then ReLoad(Datas.TrangThaiBN)
        End Using
    End Sub

    ''' <summary>Locks / unlocks the discharge record (dangkyravien.lock).</summary>
    Private Sub btnKhoaRaVien_Click(sender As Object, e As EventArgs) Handles btnKhoaRaVien.Click
        If IsNullOrEmpty(MaKCB) Then Exit Sub
        Dim msg As String = ""
        Dim tb As DataTable = DB.LayBangTheoTen(TbNames.dangkyravien, msg, "makcb = '" & Replace(MaKCB, "'", "''") & "'")
        If IsNullOrEmpty(msg) AndAlso tb.Rows.Count > 0 Then
            tb.Rows(0)("lock") = Not _flgDaKhoaRV
            DB.CNDatatable(tb, TbNames.dangkyravien, msg, True)
            LuuVetNguoiDung(DuLieuLV.ChinhSua, "{" & MaKCB & "} " & btnKhoaRaVien.Text & " " & If(IsNullOrEmpty(msg), "thành công.", "lỗi: " & msg), KeyLuuVet, 0, "")
        End If
        NapTrangThaiXuTri()
        If Not IsNullOrEmpty(msg) Then ErrorMessage(msg)
    End Sub

    Private Sub btnGoiBenhNhan_Click(sender As Object, e As EventArgs) Handles btnGoiBenhNhan.Click
        Try
            DynGoiBenhNhanHelper.GoiVaHienThiSoRieng(MaKCB)
        Catch ex As Exception
            SetCursor(Nothing)
            ErrorMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>Registers the patient again (LrHelpersNgoaiTru.dll, by reflection) and opens the advance slip of the new visit.</summary>
    Private Sub btnDangKyLai_Click(sender As Object, e As EventArgs) Handles btnDangKyLai.Click
        If IsNullOrEmpty(MaKCB) Then Exit Sub
        Dim msg As String = "", maKCBMoi As String = ""
        Try
            If Not TuDongDangKyLai(MaKCB, msg, maKCBMoi) AndAlso IsNullOrEmpty(msg) Then msg = "-"
        Catch ex As Exception
            msg = ex.Message
        End Try
        If Not IsNullOrEmpty(msg) Then
            ErrorMessage(msg)
            Exit Sub
        End If
        NapBenhNhan(maKCBMoi)
        btnTamUng.PerformClick()
    End Sub
#End Region

#Region "Grid menus"
    Private Sub mnuNhom_Click(sender As Object, e As EventArgs) Handles mnuKhongNhom.Click, mnuNhomKhoan.Click, mnuNhomNgayLap.Click, mnuNhomSoPhieu.Click, mnuNhomSoPhieuKhoan.Click, mnuNhomLoaiDichVu.Click
        For Each m In {mnuKhongNhom, mnuNhomKhoan, mnuNhomNgayLap, mnuNhomSoPhieu, mnuNhomSoPhieuKhoan, mnuNhomLoaiDichVu}
            m.Checked = m Is sender
        Next
        grgChiPhi.DisplayOn = If(sender Is mnuNhomKhoan, "tenkhoan", If(sender Is mnuNhomLoaiDichVu, "tenloaidichvu", If(sender Is mnuNhomNgayLap, "ngaygr", "sophieu")))
        grgChiPhi.GroupOn = If(sender Is mnuKhongNhom, "", If(sender Is mnuNhomSoPhieuKhoan, "ngaymathanhtoan, makhoan", If(sender Is mnuNhomLoaiDichVu, "maloaidichvu", If(sender Is mnuNhomSoPhieu, "ngaymathanhtoan", CType(sender, ToolStripItem).AccessibleName))))
    End Sub

    Private Sub mnuResetDoRongCot_Click(sender As Object, e As EventArgs) Handles mnuResetDoRongCot.Click
        If _gridColBakCp IsNot Nothing Then _gridColBakCp.ResetColumns()
    End Sub

    Private Sub mnuTongChiPhi_Click(sender As Object, e As EventArgs) Handles mnuTongChiPhi.Click, mnuTongVienPhi.Click, mnuTongVpCoDc.Click
        For Each m In {mnuTongChiPhi, mnuTongVienPhi, mnuTongVpCoDc}
            m.Checked = m Is sender
        Next
        _eChonTongChiPhi = If(sender Is mnuTongVienPhi, ChonTongChiPhis.TongChiPhiChenh, If(sender Is mnuTongVpCoDc, ChonTongChiPhis.TongChiPhiChenhDC, ChonTongChiPhis.TongChiPhi))
        txtTongChiPhi.AccessibleName = If(sender Is mnuTongVienPhi, "tongcphivp", "tongchiphi")
        ReLoad(Datas.TienBN)
    End Sub

    Private Sub mnuTong54_Click(sender As Object, e As EventArgs) Handles mnuTong54.Click, mnuTong51.Click, mnuTongCpBHYT.Click
        For Each m In {mnuTong54, mnuTong51, mnuTongCpBHYT}
            m.Checked = m Is sender
        Next
        _eChonTongSauTru = If(sender Is mnuTong51, ChonTongSauTrus.SauTru51, If(sender Is mnuTongCpBHYT, ChonTongSauTrus.TongChiPhiBH, ChonTongSauTrus.SauTru54))
        txtTienSauTru54.AccessibleName = If(sender Is mnuTong51, "tong51", If(sender Is mnuTongCpBHYT, "tongcphibh", "tong54"))
        ReLoad(Datas.TienBN)
    End Sub

    Private Sub mnuBN100_Click(sender As Object, e As EventArgs) Handles mnuBN100.Click, mnuBN100Chenh.Click
        mnuBN100.Checked = sender Is mnuBN100
        mnuBN100Chenh.Checked = sender Is mnuBN100Chenh
        _eChonBN100 = If(sender Is mnuBN100Chenh, ChonBN100s.BN100Chenh, ChonBN100s.BN100)
        ReLoad(Datas.TienBN)
    End Sub

    ''' <summary>The surcharge setting of the current charge is shown checked.</summary>
    Private Sub cmsAction_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsAction.Opening
        Dim r As DataRow = If(dtgChiPhi.CurrentRow Is Nothing OrElse grgChiPhi.IsGroupHeader(dtgChiPhi.CurrentRow), Nothing, CType(dtgChiPhi.CurrentRow.DataBoundItem, DataRowView).Row)
        mnuTlCoPhuThu.Enabled = r IsNot Nothing AndAlso r.Table.Columns.Contains("tlcophuthu")
        If Not mnuTlCoPhuThu.Enabled Then Exit Sub
        mnuCoPhuThu.Checked = r("tlcophuthu").Equals(True)
        mnuKhongCoPhuThu.Checked = r("tlcophuthu").Equals(False)
        mnuPhuThuTheoDM.Checked = r("tlcophuthu") Is DBNull.Value
    End Sub

    ''' <summary>Sets the surcharge of the current charge (thanhtoanct.tlcophuthu: có / không / theo danh mục) and recalculates the bill.</summary>
    Private Sub mnuTlPhuThu_Click(sender As Object, e As EventArgs) Handles mnuCoPhuThu.Click, mnuKhongCoPhuThu.Click, mnuPhuThuTheoDM.Click
        If dtgChiPhi.CurrentRow Is Nothing OrElse IsNullOrEmpty(MaKCB) Then Exit Sub
        Dim r As DataRow = CType(dtgChiPhi.CurrentRow.DataBoundItem, DataRowView).Row
        Dim msg As String = ""
        Dim tb As DataTable = DB.StoredToDatatable("spgetchiphibntinhtien", msg, "makcb", SqlDbType.NVarChar, MaKCB, "mathanhtoanct", SqlDbType.BigInt, r("mathanhtoanct"))
        If IsNullOrEmpty(msg) AndAlso tb.Rows.Count > 0 Then
            tb.Rows(0)("tlcophuthu") = If(sender Is mnuCoPhuThu, CObj(True), If(sender Is mnuKhongCoPhuThu, CObj(False), DBNull.Value))
            DB.CNDatatable(tb, TbNames.ThanhToanCt, msg, True)
            LuuVetNguoiDung(DuLieuLV.ChinhSua, "{" & MaKCB & "} Sửa thiết lập tiền phụ thu trên chi phí [" & r("tenhh").ToString() & "] thành [" & CType(sender, ToolStripItem).Text & "]" & If(IsNullOrEmpty(msg), " thành công.", " thất bại. Lỗi: " & msg), KeyLuuVet, 0, "")
            If IsNullOrEmpty(msg) Then ClsThanhToan.TinhTienBN(MaKCB, TinhTienBNOptions.TinhLaiTien, msg)
        End If
        ReLoad()
        If Not IsNullOrEmpty(msg) Then ErrorMessage(msg)
    End Sub

    ''' <summary>The service prices of the current charge (036).</summary>
    Private Sub mnuXemGiaDV_Click(sender As Object, e As EventArgs) Handles mnuXemGiaDV.Click
        If _frmXemGia Is Nothing OrElse _frmXemGia.IsDisposed Then _frmXemGia = New XemGiaDichVu.frmXemGiaDichVu()
        If Not _frmXemGia.Visible Then _frmXemGia.Show(Me) Else _frmXemGia.Activate()
    End Sub
#End Region

End Class

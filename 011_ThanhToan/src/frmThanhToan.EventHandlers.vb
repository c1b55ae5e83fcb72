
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
    Private Delegate Function TacVu(ByVal ma As String, ByRef msg As String) As Boolean

    ''' <summary>Runs one billing job of the library for the patient, shows its message (ByRef, so the job's message reaches it) and reloads.</summary>
    Private Sub ChayTacVu(ByVal tacVu As TacVu)
        If IsNullOrEmpty(MaKCB) Then Exit Sub
        Dim msg As String = ""
        SetCursor(Cursors.WaitCursor)
        tacVu(MaKCB, msg)
        SetCursor(Nothing)
        ReLoad()
        If Not IsNullOrEmpty(msg) Then ErrorMessage(msg)
    End Sub

    Private Sub btnTinhLaiTien_Click(sender As Object, e As EventArgs) Handles btnTinhLaiTien.Click
        ChayTacVu(Function(ma As String, ByRef msg As String) ClsThanhToan.TinhTienBN(ma, TinhTienBNOptions.TinhLaiTien, msg))
    End Sub

    Private Sub btnTinhLaiChenh_Click(sender As Object, e As EventArgs) Handles btnTinhLaiChenh.Click
        ChayTacVu(Function(ma As String, ByRef msg As String) ClsThanhToan.TinhTienBN(ma, TinhTienBNOptions.TinhLai_XoaThietLapChenh, msg))
    End Sub

    Private Sub btnThanhToanLai_Click(sender As Object, e As EventArgs) Handles btnThanhToanLai.Click
        ChayTacVu(Function(ma As String, ByRef msg As String) ClsThanhToan.ThanhToanBN(ma, btnThanhToan.NgayTT, btnThanhToan.NgayRV, ThanhToanCore.ThanhToanOptions.ThanhToanLai, msg))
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
        ChayTacVu(Function(ma As String, ByRef msg As String) ClsThanhToan.KiemTraTruocHuyXML(ma, msg) AndAlso ClsThanhToan.HuyXuatXML(ma, msg))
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
            ChayTacVu(Function(ma As String, ByRef msg As String) DieuChinhTong.frmDieuChinhTong.DieuChinhVe0(ma, True, msg))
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

#Region "Xử trí"
    ''' <summary>The charges ticked in the grid (the current one when none is), group headers left out.</summary>
    Private Function ChiPhiDangChon() As List(Of DataRow)
        Dim rows As IEnumerable(Of DataGridViewRow) = dtgChiPhi.SelectedRows.Cast(Of DataGridViewRow)()
        If Not rows.Any() AndAlso dtgChiPhi.CurrentRow IsNot Nothing Then rows = {dtgChiPhi.CurrentRow}
        Return rows.Where(Function(g) Not grgChiPhi.IsGroupHeader(g) AndAlso TypeOf g.DataBoundItem Is DataRowView).Select(Function(g) CType(g.DataBoundItem, DataRowView).Row).ToList()
    End Function

    ''' <summary>The charges of account kind BN100 among those chosen (all chosen where the list has no maloaik).</summary>
    Private Function ThuocBN100DangChon() As List(Of DataRow)
        Return ChiPhiDangChon().Where(Function(r) Not r.Table.Columns.Contains("maloaik") OrElse CInt(IsNull(r("maloaik"), 0)) = CInt(ThanhToanCore.MaLoaiKs.BN100)).ToList()
    End Function

    ''' <summary>
    ''' A screen of the hospital program that stands in no part (frm + the name the status options LayTrangThaiBNOptions.Cs*
    ''' give it, or the button's own name): it takes the patient from sMakcbLink like 017 and 020's screens; where its class
    ''' is in no assembly here nothing opens.
    ''' </summary>
    Private Sub MoCuaSoBN(ByVal tenForm As String)
        If IsNullOrEmpty(MaKCB) Then Exit Sub
        ModSystem.sMakcbLink = MaKCB
        Dim f As Form = New WBase(tenForm).TaoForm()
        If f Is Nothing Then Exit Sub
        Using f
            If f.ShowDialog(Me) = DialogResult.Yes Then ReLoad()
        End Using
    End Sub

    Private Sub btnCuaSoBN_Click(sender As Object, e As EventArgs) Handles btnBH100.Click, btnNgheo.Click, btnDanToc.Click, btnPhuNu.Click, btnDieuChinh.Click, btnXuTriDieuDinh.Click,
            btnSuaThangQT.Click, btnXacNhanTronVien.Click, btnXacNhanTtGoi.Click, btnMuaDichVu.Click, btnXuTriMuaDichVu.Click, btnCheckCongBH.Click, btnChupAnhLuu.Click,
            btnGiamDinh.Click, btnDonThuoc.Click, btnNgoaiDS.Click, btnQuyetToan.Click, btnSuaThe.Click, btnKtHangNgay.Click, btnChonXuatXml.Click
        Select Case True
            Case sender Is btnBH100 : MoCuaSoBN("frmXacNhanBH100")
            Case sender Is btnNgheo, sender Is btnDanToc, sender Is btnPhuNu : MoCuaSoBN("frmXacNhanNgheoDt")
            Case sender Is btnDieuChinh, sender Is btnXuTriDieuDinh : MoCuaSoBN("frmDieuChinh")
            Case sender Is btnSuaThangQT : MoCuaSoBN("frmSuaThangQT")
            Case sender Is btnXacNhanTronVien : MoCuaSoBN("frmXacNhanTronVien")
            Case sender Is btnXacNhanTtGoi : MoCuaSoBN("frmGoiDichVuBN")
            ' The service ordering screen (025 names it frmKeDichVu); KeDichVuYeuCau opens it through this button.
            Case sender Is btnMuaDichVu, sender Is btnXuTriMuaDichVu : MoCuaSoBN("frmKeDichVu")
            Case Else : MoCuaSoBN("frm" & CType(sender, Control).Name.Substring(3))
        End Select
    End Sub

    ''' <summary>Manual Checkin XML 130 of a BHYT patient (spcheckinxml130, as 029 runs it); the code names no procedure that cancels a check-in.</summary>
    Private Sub btnCheckin130_Click(sender As Object, e As EventArgs) Handles btnCheckin130.Click
        If IsNullOrEmpty(MaKCB) OrElse Not StInfo.DoiTuongBHYT OrElse btnCheckin130.BackColor = _ColorActived Then Exit Sub
        ChayTacVu(Function(ma As String, ByRef msg As String) DB.StoredExec("spcheckinxml130", msg, "makcb", SqlDbType.NVarChar, ma, "noicheckin", SqlDbType.Int, ModThietLap.noiCheckInXml130,
                                                  "checkinthucong", SqlDbType.Bit, True, "checkinlai", SqlDbType.Bit, False))
    End Sub

    ''' <summary>Ends the visit (the discharge registration the library's host makes when it settles) at the discharge date shown.</summary>
    Private Sub btnKetThuKham_Click(sender As Object, e As EventArgs) Handles btnKetThuKham.Click
        ChayTacVu(Function(ma As String, ByRef msg As String) ThanhToanCore.ThanhToanConfigs.HisHelper.TuDongTaoKetThucKhamBenhDb(DB, ma, If(uctNgayRv.Value = Date.MinValue, DB.Now(), uctNgayRv.Value), msg))
    End Sub

    ''' <summary>Settles the paid patient again at the payment date typed (checked first), as btnThanhToanLai does at the kept one.</summary>
    Private Sub btnSuaNgayTT_Click(sender As Object, e As EventArgs) Handles btnSuaNgayTT.Click
        ChayTacVu(Function(ma As String, ByRef msg As String) ClsThanhToan.KiemTraNgayTT(ma, uctNgayTt.Value, ThanhToanCore.KiemTraNgayTTOptions.MacDinh, msg) AndAlso
                      ClsThanhToan.ThanhToanBN(ma, uctNgayTt.Value, uctNgayRv.Value, ThanhToanCore.ThanhToanOptions.ThanhToanLai, msg))
    End Sub

    ''' <summary>Approves the patient's lab/imaging orders not yet done (spgetclschualam, DuyetLamTatCa), as 014 does per patient.</summary>
    Private Sub btnDuyetLamCLS_Click(sender As Object, e As EventArgs) Handles btnDuyetLamCLS.Click
        ChayTacVu(Function(ma As String, ByRef msg As String)
                      Dim tb As DataTable = DB.StoredToDatatable("spgetclschualam", msg, "makcb", SqlDbType.NVarChar, ma)
                      If Not IsNullOrEmpty(msg) Then Return False
                      msg = If(tb.Rows.Count = 0, "Không có dịch vụ CLS nào chưa làm để duyệt làm.", ModCLS.DuyetLamTatCa(ma, ModSystem.iNguoiDungID_, ModSystem.iNguoiDungID_, DB.Now(), True))
                      Return IsNullOrEmpty(msg)
                  End Function)
    End Sub

    ''' <summary>Marks the chosen charges as debt (thanhtoanct.congno), or unmarks them when the first is marked.</summary>
    Private Sub btnCongNo_Click(sender As Object, e As EventArgs) Handles btnCongNo.Click, btnXuTriCongNo.Click
        Dim ds = ChiPhiDangChon()
        If IsNullOrEmpty(MaKCB) OrElse ds.Count = 0 Then Exit Sub
        Dim congNo As Boolean = Not CBool(IsNull(ds(0)("congno"), False))
        ChayTacVu(Function(ma As String, ByRef msg As String) SuaChiPhi(ma, ds, "congno", congNo, msg))
    End Sub

    ''' <summary>Writes one column of the charges' thanhtoanct rows (spgetchiphibntinhtien, as the surcharge menu does); False with msg at the first failure.</summary>
    Private Function SuaChiPhi(ByVal ma As String, ByVal ds As List(Of DataRow), ByVal cot As String, ByVal giaTri As Object, ByRef msg As String) As Boolean
        For Each r In ds
            Dim tb As DataTable = DB.StoredToDatatable("spgetchiphibntinhtien", msg, "makcb", SqlDbType.NVarChar, ma, "mathanhtoanct", SqlDbType.BigInt, r("mathanhtoanct"))
            If Not IsNullOrEmpty(msg) Then Return False
            If tb.Rows.Count = 0 Then Continue For
            tb.Rows(0)(cot) = giaTri
            DB.CNDatatable(tb, TbNames.ThanhToanCt, msg, True)
            LuuVetNguoiDung(DuLieuLV.ChinhSua, "{" & ma & "} Sửa [" & cot & "] = [" & giaTri.ToString() & "] trên chi phí [" & r("tenhh").ToString() & "]" & If(IsNullOrEmpty(msg), " thành công.", " thất bại. Lỗi: " & msg), KeyLuuVet, 0, "")
            If Not IsNullOrEmpty(msg) Then Return False
        Next
        Return True
    End Function

    ''' <summary>The quantity of the current BN100 drug, typed, and the bill recalculated.</summary>
    Private Sub mnuSuaThuocBN100_Click(sender As Object, e As EventArgs) Handles mnuSuaThuocBN100.Click
        Dim ds = ThuocBN100DangChon().Take(1).ToList()
        If IsNullOrEmpty(MaKCB) OrElse ds.Count = 0 Then Exit Sub
        Dim sl As Decimal
        Using f As New frmNhapGiaTri(mnuSuaThuocBN100.Text, NhapGiaTri.So, ds(0)("tenhh").ToString(), ds(0)("soluong"))
            If f.ShowDialog(Me) <> DialogResult.OK OrElse Not Decimal.TryParse(CStr(f.GiaTri), sl) Then Exit Sub
        End Using
        ChayTacVu(Function(ma As String, ByRef msg As String) SuaChiPhi(ma, ds, "soluong", sl, msg) AndAlso ClsThanhToan.TinhTienBN(ma, TinhTienBNOptions.TinhLaiTien, msg))
    End Sub

    ''' <summary>Deletes the chosen BN100 drugs (spxoachiphibn, as 014 deletes charges) and recalculates the bill.</summary>
    Private Sub mnuXoaThuocBN100_Click(sender As Object, e As EventArgs) Handles mnuXoaThuocBN100.Click
        Dim ds = ThuocBN100DangChon()
        If IsNullOrEmpty(MaKCB) OrElse ds.Count = 0 Then Exit Sub
        ChayTacVu(Function(ma As String, ByRef msg As String) DB.StoredExec("spxoachiphibn", msg, "mathanhtoancts", SqlDbType.NVarChar, String.Join(", ", ds.Select(Function(r) r("mathanhtoanct").ToString()))) AndAlso
                      IsNullOrEmpty(msg) AndAlso ClsThanhToan.TinhTienBN(ma, TinhTienBNOptions.TinhLaiTien, msg))
    End Sub

    ''' <summary>Moves the chosen charges to an account picked from their allowed ones (getkhoantheohh), as 019's menu does.</summary>
    Private Sub mnuKhoanDeChuyen_Click(sender As Object, e As EventArgs) Handles mnuKhoanDeChuyen.Click
        Dim ds = ChiPhiDangChon()
        If IsNullOrEmpty(MaKCB) OrElse ds.Count = 0 Then Exit Sub
        Dim ma As String = String.Join(", ", ds.Select(Function(r) r("mathanhtoanct").ToString()))
        Dim msg As String = ""
        Dim dtKhoan As DataTable = DB.StoredToDatatable("getkhoantheohh", msg, "mathanhtoanct", SqlDbType.NVarChar, ma, "LayCa", SqlDbType.Bit, 1)
        If dtKhoan Is Nothing OrElse Not IsNullOrEmpty(msg) Then
            ThongBao.Hien(51002, msg)
            Exit Sub
        End If
        Using f As New frmNhapGiaTri("Chọn khoản cần chuyển", NhapGiaTri.MotBang, "Chọn khoản:", Nothing, dtKhoan, "makhoan,tenkhoan",
                                     "makhoan|H=Mã|W=80|A=32;tenkhoan|H=Tên|W=FILL;", New Size(400, 250), False, True, Me.Name & "ChuyenKhoanThanhToan")
            If f.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            If ClsThanhToan.ChuyenKhoanTT(MaKCB, ma, CInt(f.GiaTri("makhoan")), ThanhToanCore.ChuyenKhoanOptions.MacDinh, msg) Then ThongBao.Hien(51003) Else ThongBao.Hien(55055, msg)
        End Using
        ReLoad()
    End Sub

    ''' <summary>Who entered the current charge (its ailam).</summary>
    Private Sub mnuAiKeChiPhi_Click(sender As Object, e As EventArgs) Handles mnuAiKeChiPhi.Click
        Dim ds = ChiPhiDangChon()
        If ds.Count > 0 AndAlso ds(0).Table.Columns.Contains("ailam") Then ShowAiLam(ds(0)("ailam").ToString())
    End Sub

    ''' <summary>Who made the slip of the current charge (the slip's ailam in the slip list).</summary>
    Private Sub mnuAiLapPhieu_Click(sender As Object, e As EventArgs) Handles mnuAiLapPhieu.Click
        Dim ds = ChiPhiDangChon()
        If ds.Count = 0 OrElse _tbDsPhieu Is Nothing OrElse Not _tbDsPhieu.Columns.Contains("ailam") Then Exit Sub
        Dim ph = _tbDsPhieu.AsEnumerable().FirstOrDefault(Function(r) r("mathanhtoan").ToString() = ds(0)("mathanhtoan").ToString())
        If ph IsNot Nothing Then ShowAiLam(ph("ailam").ToString())
    End Sub

    ''' <summary>The store that issued the current charge (its tenkho).</summary>
    Private Sub mnuKhoXuat_Click(sender As Object, e As EventArgs) Handles mnuKhoXuat.Click
        Dim ds = ChiPhiDangChon()
        If ds.Count > 0 AndAlso ds(0).Table.Columns.Contains("tenkho") Then ModMsgBox.MsgBox(ds(0)("tenkho").ToString())
    End Sub

    ''' <summary>The prices of the current charge's service for the patient's payer (036); the bill is recalculated after.</summary>
    Private Sub mnuDoiGiaDichVu_Click(sender As Object, e As EventArgs) Handles mnuDoiGiaDichVu.Click
        Dim ds = ChiPhiDangChon()
        If IsNullOrEmpty(MaKCB) OrElse ds.Count = 0 OrElse Not ds(0).Table.Columns.Contains("mahh") Then Exit Sub
        Using f As New XemGiaDichVu.frmXemGiaDichVu(CInt(ds(0)("mahh")), StInfo.MaDoiTuong)
            f.ShowDialog(Me)
        End Using
        btnTinhLaiTien.PerformClick()
    End Sub

    ''' <summary>The accountant signs the statement (signing form KySoPhieu.ThanhToan, as 020 signs its slips); with Ctrl held, who signed.</summary>
    Private Sub btnKySoNV_Click(sender As Object, e As EventArgs) Handles btnKySoNV.Click
        If IsNullOrEmpty(MaKCB) Then Exit Sub
        Dim cr As DataRow = ModWKySo.KySoMauPhieuTL(KySoPhieu.ThanhToan)
        If cr Is Nothing Then
            ErrorMessage("Không tìm thấy bản ghi thiết lập ký số.")
            Exit Sub
        End If
        Dim key As New KySoKey(cr("spky").ToString(), New Object() {"makcb", SqlDbType.NVarChar, MaKCB})
        Dim noiDung As String = "", sLoi As String = ""
        If ModifierKeys = Keys.Control Then
            ModWKySo.KySoAiLam(KySoPhieu.ThanhToan, key, noiDung)
        ElseIf ModWKySo.KySoXML(KySoPhieu.ThanhToan, MaKCB, key, noiDung, False, sLoi) Then
            ReLoad(Datas.TrangThaiBN)
        ElseIf Not IsNullOrEmpty(sLoi) Then
            ErrorMessage(sLoi)
        End If
    End Sub

    ''' <summary>Who signed the discharge lock (spchkdakysokhoaravien); the signing forms (KySoPhieu) have none for it.</summary>
    Private Sub btnKySoKhoaRV_Click(sender As Object, e As EventArgs) Handles btnKySoKhoaRV.Click
        If IsNullOrEmpty(MaKCB) Then Exit Sub
        Dim msg As String = ""
        Dim tb As DataTable = DB.StoredToDatatable(ProcNames.spchkdakysokhoaravien, msg, "makcb", SqlDbType.NVarChar, MaKCB)
        If Not IsNullOrEmpty(msg) Then
            ErrorMessage(msg)
        ElseIf tb.Rows.Count > 0 Then
            ModWKySo.KySoAiLam(Nothing, Nothing, tb.Rows(0)("txtdaky").ToString())
        End If
    End Sub
#End Region

End Class

' Switches the voucher form into edit mode for an existing voucher and reloads what the editor
' needs. One function runs a fixed sequence: an edit-permission check, an optional e-invoice
' warning, a patient total recalculation, a voucher data load with event handling suppressed,
' combo box filling, then coverage and default lookups. Each step reports failure through msg and
' jumps to OutFunc, where flags are cleared and a failed load sends the form back to the Init
' access state. The result is True only when msg is still empty at the end.
Imports LrSystemCore
Imports LrHelperCore

Partial Public Class frmThuChi
    Inherits System.Windows.Forms.Form

#Region "properties"
#End Region

#Region "Sua phieu"
    Private Function SuaPhieu(Optional ByRef msg As String = "") As Boolean
        ' Remembering whether a wait cursor was already showing lets the cleanup leave the
        ' caller's cursor alone.
        Dim flg_busy As Boolean = IsWaitCursor()
        If Not flg_busy Then SetCursor(Cursors.WaitCursor)
        _tbDeNghiTamUng = Nothing
        _flgKhongCNTien = True
        msg = ""

        'check neu sua phieu da gui len thue hoa don
        If Not KiemTraTrangThaiSuaPhieu(msg) Then GoTo OutFunc
        ' This sentinel value still leaves msg non-empty, so this exit returns False and resets
        ' the access flag like any other failure.
        If msg = "$$$$" Then GoTo OutFunc

        'neu phieu da xuat hoa don roi thi chi cho phep sua thong tin phieu
        Dim mg As String
        Dim xms As New XElement("s")
        xms.Add("*** LƯU Ý:" & vbLf & "    + Phiếu này đã được xuất hóa đơn điện tử." & vbLf &
                "    + Bạn đang dùng quyền [" & GetMemberName(Of String)(Function() Quyens.SuaDortalorPhThuChiDaGuiLenThue) & "] để sửa phiếu." & vbLf &
                "    + Bạn không thể sửa số tiền trên phiếu và chi tiết phiếu.")
        ' XElement.Value returns the added text, so mg holds the warning, which is shown only when
        ' DaGuiLenThue is set.
        mg = xms.Value
        If DaGuiLenThue Then MsgBox(mg, "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing, 0)
        SetAccessFlag(AccessFlags.Sua)

        'lay ra thong tin nguoi benh
        If Not StInfo.DaThanhToan Then Call ClsThanhToan.TinhTienBNdb(DB, MaKCB, TinhTienBNOptions.DaThu, msg, Nothing)
        If Not IsNullOrEmpty(msg) Then GoTo OutFunc
        If Not NapThietLapTachPhieu(msg) Then GoTo OutFunc

        Dim flg_ignore_original = _flgIgnore
        If Not flg_ignore_original Then _flgIgnore = True
        'lay ra thong tin phieu hien tai
        DoGetData(MaKCB, MaThuChi, Datas.LayThongTinPhieuThuChi, True, msg)
        If AccessFlag = AccessFlags.Sua Then
            txtSoHoaDon.Text = _rDortalorPhieu("sohoadon").ToString
            ' The deduction caps for the funds form are read from the first row of _tbTienMacDinh,
            ' so that table must have at least one row here.
            If sdQtKhongChiHoanUng = 1 AndAlso MaLoaiTc = MaLoaiTCs.Thu AndAlso Not _frmNguonTien Is Nothing Then
                _frmNguonTien.TienDoiTruTamThuMax = IsDBNull(_tbTienMacDinh.Rows(0)("doitrutamthucl"), 0)
                _frmNguonTien.TruTienGoiMax = IsDBNull(_tbTienMacDinh.Rows(0)("tiengoicl"), 0)
                _frmNguonTien.TienDoiTruVoucherKMMax = IsDBNull(_tbTienMacDinh.Rows(0)("doitruvoucherkmcl"), 0)
            End If
        End If
        If Not flg_ignore_original Then _flgIgnore = False
        If Not IsNullOrEmpty(msg) Then GoTo OutFunc

        'khoi tao du lieu
        If Not KhoiTaoDanhMuc(msg) Then GoTo OutFunc
        txtQuyen.SelectedValue = _rDortalorPhieu("maquyentc")
        txtKhoa.SelectedValue = _rDortalorPhieu("makk")
        txtPhong.SelectedValue = _rDortalorPhieu("maphong")
        txtDangTC.SelectedValue = _rDortalorPhieu("madangtc")
        txtHtThToan.SelectedValue = _rDortalorPhieu("mahinhthuctt")
        txtLyDoTK.SelectedValue = _rDortalorPhieu("malydotc")
        TienPhieu = _rDortalorPhieu("sotien")
        SetTienBangSo(TienPhieu)

        UpdateTienChiTiet()

        Dim h = Now
        _tbMucHuong = DB.StoredToDatatable(ProcNames.spgetmuchuongbn, msg, "makcb", SqlDbType.NVarChar, MaKCB, "ngay", SqlDbType.DateTime, h)
        If Not IsNullOrEmpty(msg) Then GoTo OutFunc
        If kieuMacDinhThuChi <> 1 Then
            _tbMacDinhTc = DB.StoredToDatatable(ProcNames.spgetmacdinhthuchi, msg,
                                            "maloaitc", SqlDbType.Int, If((Not _flgTuDong OrElse _loaiPhieuTdSinh <> 1), MaLoaiTc, 11),
                                            "madoituong", SqlDbType.Int, StInfo.MaDoiTuong,
                                            "dangdieutri", SqlDbType.Int, StInfo.DangDieuTri,
                                            "matuyedangky", SqlDbType.Int, If((_tbMucHuong.Rows.Count = 0) OrElse Not _tbMucHuong.Rows(0)("bncothe"), DBNull.Value, _tbMucHuong.Rows(0)("matuyendangky")),
                                            "maquyenloi", SqlDbType.Int, If((_tbMucHuong.Rows.Count = 0) OrElse Not _tbMucHuong.Rows(0)("bncothe"), DBNull.Value, _tbMucHuong.Rows(0)("maquyenloi")),
                                            "sautt", SqlDbType.Bit, StInfo.DaThanhToan)

        Else
            _tbMacDinhTc = Nothing
        End If
        If Not IsNullOrEmpty(msg) Then GoTo OutFunc

        'set focus
        txtLyDoTK.Focus()
OutFunc:
        ' These flags are cleared on success and on failure, since every error path ends here.
        _flgDaUpdateTongTien = False
        _flgKhongCNTien = False
        If Not IsNullOrEmpty(msg) Then SetAccessFlag(AccessFlags.Init)
        If Not flg_busy Then SetCursor(Nothing)
        Return IsNullOrEmpty(msg)
    End Function
#End Region
End Class

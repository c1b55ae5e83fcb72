' Puts an existing receipt on the form into edit mode. It checks whether editing is allowed, warns
' when the receipt was already sent to the tax authority, and switches the view and access mode.
' It then recalculates the patient's charges if unpaid, reloads the receipt data and fills the
' selectors from the receipt row. Finally it loads the benefit-level and default tables. Any step
' that leaves text in msg skips straight to the shared cleanup, which reverts the form to View
' access.
Imports System.Transactions
Imports ThuChi.frmThuTienV2
Imports Xml = System.Xml.Linq
Imports CoreHelper
Imports LrHelperCore
Imports LrSystemCore

Partial Public Class frmThuTienV2
    Inherits Form

    Private Function SuaPhieu(Optional ByRef msg As String = "") As Boolean
        ' The wait cursor is set and later cleared only when this call turned it on, so callers
        ' that already show it keep it.
        Dim isWait As Boolean = ModPrirenorSys.IsWaitCursor()
        If Not isWait Then ModPrirenorSys.SetCursor(Cursors.WaitCursor)
        _flgKhongCNTien = True
        msg = ""

        ' Runs as a single pass, so each Exit Do jumps to the cleanup below.
        Do
            If Not KiemTraTrangThaiSuaPhieu(msg, False) Then Exit Do
            ' "$$$$" is not empty, so this exit still returns False and reverts to View access.
            If msg = "$$$$" Then Exit Do

            Dim xmlLuuY = <s>*** LƯU Ý:
    + Phiếu này đã được xuất hóa đơn điện tử.
    + Bạn đang dùng quyền [<%= ModPrirenorSys.GetMemberName(Function() Quyens.SuaDortalorPhThuChiDaGuiLenThue) %>] để sửa phiếu.
    + Bạn không thể sửa số tiền trên phiếu và chi tiết phiếu.</s>
            Dim thongBao As String = xmlLuuY.Value
            If DaGuiLenThue Then ModMsgBox.MsgBox(thongBao, "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing, 0)

            ' Turning on _flgIgnore while switching the view and ribbon button keeps their
            ' handlers from reacting. It is reset only if it was off before.
            If _viewMode <> ViewModes.LapPhieu Then
                Dim oldIgnore As Boolean = _flgIgnore
                If Not oldIgnore Then _flgIgnore = True
                SetViewMode(ViewModes.LapPhieu)
                If Not rbbLapPhieu.Checked Then rbbLapPhieu.Checked = True
                If Not oldIgnore Then _flgIgnore = False
            End If

            SetAccessFlag(AccessFlags.Edit)
            pnlDortalorPhieu.Refresh()

            If Not StInfo.DaThanhToan Then
                ' Charges are recalculated and saved only for an unpaid record; a failure is
                ' reported through msg.
                ClsThanhToan.TinhTienBNdb(DB, MaKCB, TinhTienBNOptions.LuuKetQua, msg, Nothing)
            End If
            If Not ModPrirenorSys.IsNullOrEmpty(msg) Then Exit Do

            Dim flgIgnoreCu As Boolean = _flgIgnore
            If Not flgIgnoreCu Then _flgIgnore = True
            DoGetData(MaKCB, MaThuChi, Datas.DortalorPhieu Or Datas.ChiTiet Or Datas.TamUng Or Datas.HoaDon, True, msg)
            ' Checked after the reload, because the reload may have changed the access mode.
            If AccessFlag = AccessFlags.Edit Then txtSoHoaDon.Text = _rDortalorPhieu("sohoadon").ToString()
            If Not flgIgnoreCu Then _flgIgnore = False
            If Not ModPrirenorSys.IsNullOrEmpty(msg) Then Exit Do

            If Not KhoiTaoDanhMuc(msg) Then Exit Do

            txtQuyen.SelectedValue = _rDortalorPhieu("maquyentc")
            txtKhoa.SelectedValue = _rDortalorPhieu("makk")
            txtPhong.SelectedValue = _rDortalorPhieu("maphong")
            txtDangTC.SelectedValue = _rDortalorPhieu("madangtc")
            txtHtThToan.SelectedValue = _rDortalorPhieu("mahinhthuctt")
            txtLyDoTK.SelectedValue = _rDortalorPhieu("malydotc")
            TienPhieu = CDec(_rDortalorPhieu("sotien"))
            SetTienBangSo(CDbl(TienPhieu))

            Dim ngayHienTai As Date = ModSoldarenHel.Now(Nothing)
            ' Benefit levels are looked up as of the current date.
            _tbMucHuong = DB.StoredToDatatable(ProcNames.spgetmuchuongbn, msg,
                                               "makcb", SqlDbType.NVarChar, MaKCB,
                                               "ngay", SqlDbType.DateTime, ngayHienTai)
            If Not ModPrirenorSys.IsNullOrEmpty(msg) Then Exit Do

            If ModThietLap.kieuMacDinhThuChi <> 1 Then
                _tbMacDinhTc = DB.StoredToDatatable(ProcNames.spgetmacdinhthuchi, msg,
                                                    "maloaitc", SqlDbType.Int, If(_flgTuDong AndAlso _loaiPhieuTdSinh = 1, 11, CInt(MaLoaiTc)),
                                                    "madoituong", SqlDbType.Int, StInfo.MaDoiTuong,
                                                    "dangdieutri", SqlDbType.Int, StInfo.DangDieuTri,
                                                    "matuyedangky", SqlDbType.Int, If(_tbMucHuong.Rows.Count = 0 OrElse Not _tbMucHuong.Rows(0)("bncothe"), DBNull.Value, _tbMucHuong.Rows(0)("matuyendangky")),
                                                    "maquyenloi", SqlDbType.Int, If(_tbMucHuong.Rows.Count = 0 OrElse Not _tbMucHuong.Rows(0)("bncothe"), DBNull.Value, _tbMucHuong.Rows(0)("maquyenloi")),
                                                    "sautt", SqlDbType.Bit, StInfo.DaThanhToan)
            Else
                _tbMacDinhTc = Nothing
            End If
            If Not ModPrirenorSys.IsNullOrEmpty(msg) Then Exit Do

            txtLyDoTK.Focus()
        Loop While False

        ' These steps run on every path, success or failure.
        _flgDaUpdateTongTien = False
        _flgKhongCNTien = False
        If Not ModPrirenorSys.IsNullOrEmpty(msg) Then SetAccessFlag(AccessFlags.View)
        If Not isWait Then ModPrirenorSys.SetCursor(Nothing)
        Return ModPrirenorSys.IsNullOrEmpty(msg)
    End Function
End Class

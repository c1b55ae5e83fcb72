' Drives the on-screen state of frmThuTienV2. ReLoad fetches a voucher through DoGetData with
' _flgIgnore raised, reports any error, and then calls InitInterface. InitInterface recomputes
' which buttons, panels, grid columns and text boxes are enabled, visible or read-only, using
' IsViewMode, ThaoTacPhieu, MaKCB, MaThuChi, MaLoaiTc, _viewMode and ModThietLap settings.
' SetViewMode collapses split-container panels for the LapPhieu or XemPhieu layout and stores the
' mode in _viewMode, which InitInterface reads, so it has to run before the interface is
' refreshed. The signing and non-cash status methods restyle buttons from columns of the current
' row _rDortalorPhieu, and InitChildControls draws one-pixel borders.
Imports CommonComponents.ContentHelper
Imports CommonPrint
Imports LrComponents
Imports LrConnectData
Imports LrEnums
Imports LrHelperCore
Imports LrHelpers
Imports LrPhieuKham
Imports LrQuyen
Imports LrSystem
Imports LrSystemCore
Imports LrThietLap
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Linq

Partial Public Class frmThuTienV2
    Inherits Form

#Region "Protected Controls & Variables"
    ''' <summary>
    ''' Saves the incoming _flgIgnore and raises it only if it was clear, so handlers that test the
    ''' flag stay quiet during the load. A nested call that finds the flag already raised leaves it
    ''' for the outer caller to clear. Returns True only when err is still empty after the load.
    ''' InitInterface runs in both cases, so the controls match whatever state the load left.
    ''' </summary>
    Protected Friend Function ReLoad(data As frmThuTienV2.Datas, Optional show As Boolean = True) As Boolean
        Dim rIgnore As Boolean = _flgIgnore
        If rIgnore = False Then _flgIgnore = True
        Dim err = ""
        ' err is read only after this call, and a non-empty value is the sole failure signal
        ' ReLoad checks.
        DoGetData(MaKCB, MaThuChi, data, show, err)
        ' The flag is restored before any message box opens, so the form reacts normally once the
        ' user dismisses it.
        If rIgnore = False Then _flgIgnore = False
        ' ErrorMessage clears _flgIgnore only when this call raised it. Any "$$$$" marker is
        ' removed from the text before display.
        If ModPrirenorSys.IsNullOrEmpty(err) = False Then ErrorMessage(err.Replace("$$$$", ""), "", rIgnore = False)
        InitInterface()
        Return ModPrirenorSys.IsNullOrEmpty(err)
    End Function

    ''' <summary>
    ''' Overwrites the enabled, visible, read-only and format state of the controls from the current
    ''' state and settings, so it can be re-run after any change. MaThuChi equal to Integer.MinValue
    ''' disables the voucher actions: edit, delete, print, reassign and signing. An empty MaKCB
    ''' disables actions that need one.
    ''' </summary>
    Private Sub InitInterface()
        btnThem.Enabled = IsViewMode AndAlso Not ModPrirenorSys.IsNullOrEmpty(MaKCB)
        ' Edit needs all four conditions. For example, with ThaoTacPhieu True, a MaKCB present and
        ' view mode on, but MaThuChi = Integer.MinValue, the button stays disabled.
        btnSua.Enabled = (ThaoTacPhieu _
                    AndAlso Not ModPrirenorSys.IsNullOrEmpty(MaKCB) _
                    AndAlso IsViewMode AndAlso MaThuChi <> Integer.MinValue)

        ' Save is the mirror of Edit and is enabled only outside view mode.
        btnLuu.Enabled = (ThaoTacPhieu AndAlso (Not IsViewMode))
        btnXoa.Enabled = (ThaoTacPhieu AndAlso (Not ModPrirenorSys.IsNullOrEmpty(MaKCB)) _
                          AndAlso IsViewMode AndAlso MaThuChi <> Integer.MinValue)
        btnInChiPhi.Enabled = IsViewMode AndAlso Not ModPrirenorSys.IsNullOrEmpty(MaKCB)
        btnInHoaDon.Enabled = (ThaoTacPhieu AndAlso IsViewMode AndAlso MaThuChi <> Integer.MinValue)
        btnInPhieu.Enabled = (ThaoTacPhieu AndAlso IsViewMode AndAlso MaThuChi <> Integer.MinValue)
        btnThanhToan.Enabled = (IsViewMode AndAlso Not ModPrirenorSys.IsNullOrEmpty(MaKCB))
        btnThoat.Enabled = True

        ' Only PhieuThu shows the recalculation button and its label. For other types it is
        ' hidden, whatever Enabled is set to below.
        btnTinhLaiTien.Visible = (MaLoaiTc = MaLoaiTCs.PhieuThu)
        Label10.Visible = btnTinhLaiTien.Visible
        btnTinhLaiTien.Enabled = IsViewMode AndAlso Not ModPrirenorSys.IsNullOrEmpty(MaKCB)
        btnDoiNhanVien.Enabled = ThaoTacPhieu AndAlso MaThuChi <> Integer.MinValue


        ' When iSuDungKySo_ is zero, the signing controls are hidden and their Enabled state is
        ' left as it was.
        If ModThietLap.iSuDungKySo_ <> 0 Then
            btnKySo.Visible = True
            btnVanTay.Visible = True
            Label3.Visible = True
            btnKySo.Enabled = IsViewMode AndAlso MaThuChi <> Integer.MinValue
            btnVanTay.Enabled = IsViewMode AndAlso MaThuChi <> Integer.MinValue
        Else
            btnKySo.Visible = False
            btnVanTay.Visible = False
            Label3.Visible = False
        End If


        ' The amount caption switches only when all three hold: setting sdQtKhongChiHoanUng is 1,
        ' the type is PhieuThu, and chkSauThanhToan is ticked.
        If ModThietLap.sdQtKhongChiHoanUng = 1 AndAlso MaLoaiTc = MaLoaiTCs.PhieuThu AndAlso Me.chkSauThanhToan.Checked Then
            Me.lblSoTien.Text = "Thực thu"
        Else
            Me.lblSoTien.Text = "Sô tiền"
        End If
        fpnView.Enabled = IsViewMode

        ModPrirenorSys.SetPropertySameValue("Visible", ModThietLap.bSdSTTThuChi, _
                                fpnSTT)

        ModPrirenorSys.SetPropertySameValue("Visible", (_viewMode = ViewModes.XemPhieu), _
                               lblTimPhieu, grsTimPhieu)

        ' Each optional info panel needs both its setting and _flgMoreInfo. Visible is assigned
        ' only when the value would actually change.
        If ModThietLap.bSdTkNoiTkCo AndAlso _flgMoreInfo Then
            If Not fpnTkNoTkCo.Visible Then fpnTkNoTkCo.Visible = True
        Else
            If fpnTkNoTkCo.Visible Then fpnTkNoTkCo.Visible = False
        End If
        If ModThietLap.bSdTenDvMaSoThueSoTK AndAlso _flgMoreInfo Then
            If Not fpnTenDV.Visible Then fpnTenDV.Visible = True
        Else
            If fpnTenDV.Visible Then fpnTenDV.Visible = False
        End If
        If ModThietLap.sdChuTKChiNhanhNgHang = 1 AndAlso _flgMoreInfo Then
            If Not fpnChuTK.Visible Then fpnChuTK.Visible = True
        Else
            If fpnChuTK.Visible Then fpnChuTK.Visible = False
        End If
        If ModThietLap.sdDiaChiDonViThuChi = 1 AndAlso _flgMoreInfo Then
            If Not fpnDiaChiDV.Visible Then fpnDiaChiDV.Visible = True
        Else
            If fpnDiaChiDV.Visible Then fpnDiaChiDV.Visible = False
        End If

        dtgNguonTien.Visible = True

        dtgDsPhieu.Enabled = IsViewMode

        ' A HoanUng voucher whose SoPhieu starts with "T", opened without ReadOnly access, shows
        ' the detail grid with its filter panel. It hides the cost-type filter and the payment and
        ' spending columns.
        If (AccessFlag <> AccessFlags.ReadOnly AndAlso MaLoaiTc = MaLoaiTCs.HoanUng AndAlso Me.SoPhieu Like "T*") Then
            pnlLocTim.Visible = True
            lblLoaiChiPhi.Visible = False
            mtsLoaiChiPhi.Visible = False
            chkNhoMayCon.Visible = False
            dtgChiTiet.ColumnHeadersDefaultCellStyle.ForeColor = System.Drawing.SystemColors.ControlText
            ModPrirenorSys.SetPropertySameValue("Visible", False, _
                                    dtcThuTienBN, dtcThuTienCh, dtcThuTienDC, _
                                    dtcTienChi, dtcTienDaThu, dtcTienDaChi)

            dtgChiTiet.Visible = True
        Else
            ' For PhieuThu, the detail grid and its filter are shown, and the cost-type filter and
            ' chkNhoMayCon appear only in the LapPhieu layout.
            If MaLoaiTc = MaLoaiTCs.PhieuThu Then
                dtgChiTiet.Visible = True
                pnlLocTim.Visible = True
                dtgChiTiet.ColumnHeadersDefaultCellStyle.ForeColor = System.Drawing.SystemColors.ControlText
                If MaLoaiTc = MaLoaiTCs.PhieuThu Then
                    ModPrirenorSys.SetPropertySameValue("Visible", (Me._viewMode = ViewModes.LapPhieu), _
                                            chkNhoMayCon, mtsLoaiChiPhi, lblLoaiChiPhi)

                    ModPrirenorSys.SetPropertySameValue("Visible", False, _
                                            chkHienTatCaCp, lblSperator)
                Else
                    ModPrirenorSys.SetPropertySameValue("Visible", False, _
                                           chkNhoMayCon, mtsLoaiChiPhi, lblLoaiChiPhi)

                    ModPrirenorSys.SetPropertySameValue("Visible", (_viewMode = ViewModes.LapPhieu), _
                                            lblSperator)
                End If
                grsTimChiTiet.BackColor = System.Drawing.Color.White
            Else
                ' For any other type the detail grid and filter panel are hidden, and the header
                ' and search colours are greyed.
                dtgChiTiet.Visible = False
                pnlLocTim.Visible = False
                dtgChiTiet.ColumnHeadersDefaultCellStyle.ForeColor = System.Drawing.Color.Silver
                grsTimChiTiet.BackColor = System.Drawing.SystemColors.Control
            End If
        End If
        fpnTim.Refresh()

        ' Chooses the amount columns by type. Amount columns are always shown, and the entry
        ' columns (dtcThuTien*) only outside view mode. dtcTienCh needs StInfo.MaKCB plus either a
        ' non-BHYT patient or bCpVpCoTienChenh. dtcThue also needs iTdTachPhieuThuTienBN = 1.
        If MaLoaiTc = MaLoaiTCs.PhieuThu Then
            dtcTienBN.Visible = True
            dtcTienCh.Visible = (Not ModPrirenorSys.IsNullOrEmpty(StInfo.MaKCB) AndAlso (StInfo.DoiTuongBHYT = False Or ModThietLap.bCpVpCoTienChenh) = True) AndAlso (Not ModPrirenorSys.IsNullOrEmpty(StInfo.MaKCB) AndAlso (StInfo.DoiTuongBHYT = False Or ModThietLap.bCpVpCoTienChenh) = True)
            dtcTienDC.Visible = True
            dtcThuTienBN.Visible = Not IsViewMode
            dtcThuTienCh.Visible = dtcTienCh.Visible AndAlso Not IsViewMode
            dtcThuTienDC.Visible = Not IsViewMode
            dtcThue.Visible = ((MaLoaiTc = MaLoaiTCs.PhieuThu) AndAlso (Not IsViewMode) AndAlso ModThietLap.iTdTachPhieuThuTienBN = 1)
            dtcCongTien.Visible = True
            ModPrirenorSys.SetPropertySameValue("Visible", False, _
                                   dtcTienChi, dtcChiTien)

        ElseIf MaLoaiTc = MaLoaiTCs.PhieuChi Then
            ' In edit mode dtcTienChi takes the active background colours, which mark it as the
            ' column to type into.
            dtcTienChi.Visible = True
            If IsViewMode Then
                dtcTienChi.DefaultCellStyle.BackColor = System.Drawing.Color.White
                dtcTienChi.DefaultCellStyle.SelectionBackColor = cSelectBackColor_
            Else
                dtcTienChi.DefaultCellStyle.BackColor = _GrActivedBkColor
                dtcTienChi.DefaultCellStyle.SelectionBackColor = _GrActivedSelColor
            End If
            ModPrirenorSys.SetPropertySameValue("Visible", (Not IsViewMode), _
                                   dtcChiTien, dtcTienDaThu, dtcTienDaChi)
            ModPrirenorSys.SetPropertySameValue("Visible", False, _
                                  dtcTienBN, dtcTienCh, dtcTienDC)
            ModPrirenorSys.SetPropertySameValue("Visible", False, _
                                  dtcTienCh, dtcThuTienBN, dtcThuTienCh, dtcThuTienDC, dtcThue, dtcCongTien)

        End If

        ' In view mode every text input becomes read-only, and in edit mode every one becomes
        ' editable.
        ModPrirenorSys.SetPropertySameValue("ReadOnly", IsViewMode, _
                                txtQuyen, txtHtThToan, txtLyDoTK, txtNoiDung, _
                                txtKhoa, txtPhong, txtDangTC, txtTkNo, txtTkCo, _
                                txtTenDV, txtDiaChiDV, txtMaSoThue, _
                                txtSoTaiKhoan, txtChuTaiKhoan, txtChiNhanh, txtNganHang)
        ' The date and after-hours box are editable only in edit mode and only when _flgCpSuaNgay
        ' is True.
        ModPrirenorSys.SetPropertySameValue("ReadOnly", (IsViewMode OrElse _flgCpSuaNgay = False), uctNgayLap, chkNgoaiGio)

        ' This facility-code check runs after the line above and forces the date read-only even in
        ' edit mode.
        If ModThietLap.sMaCoSoKCB = "38748" Then
            uctNgayLap.ReadOnly = True
        End If

        ' Outside view mode the exit button acts as Cancel, and its caption, image and tooltip
        ' switch together.
        btnThoat.Text = If(IsViewMode, "Thoát (&Esc)", "&Hủy (Esc)")
        btnThoat.Image = If(IsViewMode, My.Resources.Resources.Thoat, _
                            My.Resources.Resources.Huy)
        ToolTip.SetToolTip(btnThoat, If(IsViewMode, "Đóng cửa sổ.", "Hủy chỉnh sửa."))

        ' Runs after the type-specific blocks and overrides them for these three columns. For
        ' example, PhieuThu in XemPhieu and view mode hides them, but in LapPhieu they stay
        ' visible even in view mode.
        ModPrirenorSys.SetPropertySameValue("Visible", (_viewMode = ViewModes.LapPhieu OrElse Not IsViewMode), _
                               dtcThuTienBN, dtcThuTienCh, dtcThuTienDC)

        ' Menu items tagged with AccessibleName "chon" follow the same visibility rule and are
        ' enabled only while SrcChiTiet is set.
        For Each iTem As ToolStripItem In cmsAction.Items
            If iTem.AccessibleName = "chon" Then
                iTem.Visible = Not IsViewMode OrElse _viewMode = ViewModes.LapPhieu
                iTem.Enabled = (SrcChiTiet IsNot Nothing)
            End If
        Next


        ' With iAnSo0VoNghiaTienTrenCacCs on, the decimals use optional '#' digits, so trailing
        ' zeros disappear. For example, with iDinhDangGia_ = 2 the pattern "###,###,##0.##" shows
        ' 12.5 as "12.5" and 12 as "12", where "N2" would show "12.50" and "12.00".
        ModPrirenorSys.SetPropertySameValue("Format", (If(ModThietLap.iAnSo0VoNghiaTienTrenCacCs, "###,###,##0." & "".PadLeft(ModThietLap.iDinhDangGia_, "#"c), "N" & ModThietLap.iDinhDangGia_)), _
                               dtcDonGia.DefaultCellStyle)

        ModPrirenorSys.SetPropertySameValue("Format", (If(ModThietLap.iAnSo0VoNghiaTienTrenCacCs, "###,###,##0." & "".PadLeft(ModThietLap.iDinhDangSoLuong_, "#"c), "N" & ModThietLap.iDinhDangSoLuong_)), _
                               dtcSoLuong.DefaultCellStyle)
        ' All money columns share the iDinhDangThanhTien_ precision under the same rule.
        ModPrirenorSys.SetPropertySameValue("Format", (If(ModThietLap.iAnSo0VoNghiaTienTrenCacCs, "###,###,##0." & "".PadLeft(ModThietLap.iDinhDangThanhTien_, "#"c), "N" & ModThietLap.iDinhDangThanhTien_)), _
                               dtcThanhTien.DefaultCellStyle, dtcTienBH.DefaultCellStyle, _
                               dtcTienBN.DefaultCellStyle, dtcTienCh.DefaultCellStyle, _
                               dtcTienDC.DefaultCellStyle, _
                               dtcSotien.DefaultCellStyle, _
                               dtcCongTien.DefaultCellStyle, _
                               dtcTienChi.DefaultCellStyle, dtcTienDaThu.DefaultCellStyle, dtcTienDaChi.DefaultCellStyle, _
                               dtcTienTheoNguon.DefaultCellStyle)
    End Sub

    ''' <summary>
    ''' Resets the cursor before the modal box, so a wait cursor doesn't stay up behind it.
    ''' _flgIgnore is cleared after the box closes unless the caller passes False.
    ''' </summary>
    Private Sub ErrorMessage(text As String, Optional title As String = "",
             Optional resetIgnoreFlag As Boolean = True,
             Optional resetCursor As Boolean = True)
        If resetCursor Then Me.Cursor = Cursors.Default
        ModMsgBox.MsgBox(text, title, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
        If resetIgnoreFlag Then _flgIgnore = False
    End Sub


    ''' <summary>
    ''' Does nothing unless signing is enabled and a current row exists. The signing image changes
    ''' only if the row's table has a "daky" column. Otherwise the previous image stays.
    ''' </summary>
    Protected Sub HienThiTrangThaiKySo()
        If ModThietLap.iSuDungKySo_ <> 0 AndAlso _rDortalorPhieu IsNot Nothing Then
            If _rDortalorPhieu.Table.Columns.Contains("daky") Then
                If ModPrirenorSys.IsNullOrEmpty(MaKCB) OrElse _rDortalorPhieu Is Nothing Then
                    btnKySo.Image = ModWKySo.KySoBitmap("")
                Else
                    btnKySo.Image = ModWKySo.KySoBitmap(_rDortalorPhieu("daky").ToString())
                End If
            End If
            ' Any MaLoaiTc outside the three cases leaves loaiKy at the enum's zero value, which
            ' is what CInt passes on.
            Dim loaiKy As KySoPhieu = Nothing
            Select Case MaLoaiTc
                Case MaLoaiTCs.PhieuThu
                    loaiKy = KySoPhieu.PhieuThu1
                Case MaLoaiTCs.PhieuChi
                    loaiKy = KySoPhieu.PhieuThu2
                Case MaLoaiTCs.HoanUng
                    loaiKy = KySoPhieu.PhieuThu3
            End Select
            ' The key joins the two ids with an underscore. For example, MaKCB "A1" and MaThuChi
            ' 15 give "A1_15".
            Dim maPhieu As String = MaKCB & "_" & MaThuChi
            ' OrElse skips the DaKyVanTay lookup when MaKCB is empty and shows the unsigned
            ' fingerprint directly.
            If ModPrirenorSys.IsNullOrEmpty(MaKCB) OrElse ModKiemSoat.DaKyVanTay(CInt(loaiKy), maPhieu, MaKCB) = False Then
                btnVanTay.BackColor = SystemColors.Control
                btnVanTay.Image = My.Resources.Fingerprint
            Else
                btnVanTay.BackColor = _ColorActived
                btnVanTay.Image = My.Resources.FingerprintLock
            End If
        End If
    End Sub
    ''' <summary>
    ''' The button is highlighted only when the first setting is on, the row has a dattkhongtienmat
    ''' column, and IsDBNull on that value returns True. The tooltip then shows the row's
    ''' keyttkhongtienmat.
    ''' </summary>
    Protected Sub HienThiTrangTtKhongTienMat()
        If ModThietLap.bSdMBBank AndAlso _rDortalorPhieu IsNot Nothing AndAlso _rDortalorPhieu.Table.Columns.Contains("dattkhongtienmat") AndAlso ModPrirenorSys.IsDBNull(_rDortalorPhieu("dattkhongtienmat"), False) Then
            btnTtKhongTMat.BackColor = _ColorActived
            ToolTip.SetToolTip(btnTtKhongTMat, String.Concat("Thanh toán không tiền mặt (Đã thanh toán - Key: ", _rDortalorPhieu("keyttkhongtienmat").ToString(), ")"))
        Else
            btnTtKhongTMat.BackColor = Color.Transparent
            ToolTip.SetToolTip(btnTtKhongTMat, "Thanh toán không tiền mặt")
        End If
    End Sub
    ''' <summary>
    ''' Each thin docked control draws a one-pixel silver line along its edge. dtgNguonTien gets all
    ''' four sides, the other two grids get no bottom line, and pnlDortalorPhieu gets only a top
    ''' line.
    ''' </summary>
    Private Sub InitChildControls()
        Dim ctl = New Control With {.Width = 1, .BackColor = System.Drawing.Color.Silver, .Dock = DockStyle.Left}
        ctl.Parent = dtgChiTiet
        ctl = New Control With {.Width = 1, .BackColor = System.Drawing.Color.Silver, .Dock = DockStyle.Right}
        ctl.Parent = dtgChiTiet
        ctl = New Control With {.Height = 1, .BackColor = System.Drawing.Color.Silver, .Dock = DockStyle.Top}
        ctl.Parent = dtgChiTiet

        ctl = New Control With {.Width = 1, .BackColor = System.Drawing.Color.Silver, .Dock = DockStyle.Left}
        ctl.Parent = dtgDsPhieu
        ctl = New Control With {.Width = 1, .BackColor = Color.Silver, .Dock = DockStyle.Right}
        ctl.Parent = dtgDsPhieu
        ctl = New Control With {.Height = 1, .BackColor = Color.Silver, .Dock = DockStyle.Top}
        ctl.Parent = dtgDsPhieu

        ctl = New Control With {.Width = 1, .BackColor = System.Drawing.Color.Silver, .Dock = DockStyle.Left}
        ctl.Parent = dtgNguonTien
        ctl = New Control With {.Width = 1, .BackColor = System.Drawing.Color.Silver, .Dock = DockStyle.Right}
        ctl.Parent = dtgNguonTien
        ctl = New Control With {.Height = 1, .BackColor = Color.Silver, .Dock = DockStyle.Top}
        ctl.Parent = dtgNguonTien
        ctl = New Control With {.Height = 1, .BackColor = Color.Silver, .Dock = DockStyle.Bottom}
        ctl.Parent = dtgNguonTien

        ctl = New Control With {.Height = 1, .BackColor = Color.Silver, .Dock = DockStyle.Top}
        ctl.Parent = pnlDortalorPhieu

        'Split ContainerControl
        ctl = New Control With {.Width = 1, .BackColor = Color.Silver, .Dock = DockStyle.Left}
        ctl.Parent = spcContent.Panel2
        ' Docking is laid out from the back of the z-order. The top line is sent to the back, so
        ' it spans the full width, and the left line, brought to the front, runs below it.
        ctl.BringToFront()
        ctl = New Control With {.Height = 1, .BackColor = Color.Silver, .Dock = DockStyle.Top}
        ctl.Parent = spcContent.Panel2
        ctl.SendToBack()
    End Sub

    ''' <summary>
    ''' Saves docViewer.HoldSizeChangedInit, sets it to False while panels collapse, and then puts
    ''' the saved value back. LapPhieu hides the list panel and both detail panes. XemPhieu shows
    ''' the list and either the print pane (MauIn) or the grid pane.
    ''' </summary>
    Private Overloads Sub SetViewMode(viewMode As ViewModes)
        Dim rHolding = docViewer.HoldSizeChangedInit
        docViewer.HoldSizeChangedInit = False
        Select Case viewMode
            Case ViewModes.LapPhieu
                spcWrapper.Panel1Collapsed = True
                spcContent.Panel1Collapsed = False
                spcChiTiet.Panel1Collapsed = True
                spcChiTiet.Panel2Collapsed = True
            Case ViewModes.XemPhieu
                spcWrapper.Panel1Collapsed = False
                spcContent.Panel1Collapsed = False
                If _kieuChiTietPhieu = KieuChiTiets.MauIn Then
                    spcChiTiet.Panel1Collapsed = True
                    spcChiTiet.Panel2Collapsed = False
                Else
                    spcChiTiet.Panel2Collapsed = True
                    spcChiTiet.Panel1Collapsed = False
                End If
        End Select
        docViewer.HoldSizeChangedInit = rHolding
        spcChiTiet.Refresh()
        spcWrapper.Refresh()
        ' The mode is stored even for values that change no layout. InitInterface reads _viewMode,
        ' so it reflects the new mode only if it runs after this call.
        _viewMode = viewMode
    End Sub
#End Region

End Class

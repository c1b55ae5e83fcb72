' Event handlers for the receipts and payments form cover four areas: turning a chosen cost
' package into a new or current receipt, switching between the three views, deciding which
' detail-grid check boxes may be ticked, and keeping totals in step with those ticks. Most
' handlers return at once while _flgIgnore is set, so programmatic updates do not cascade into
' reloads or recalculations. IsViewMode and MaLoaiTc decide each branch. In view mode, work goes
' through the database and a new slip. In edit mode, it acts on the rows already loaded in
' SrcChiTiet. Collection slips and payment requests follow different check and amount rules.
Imports System.Linq

Imports LrComponents
Imports LrConnectData
Imports LrSystemCore
Imports LrPhieuKham
Imports HDDT6
Imports LrHelperCore

Imports ThuChi.frmThuChi.STCT_Cols
Imports ThuChi.frmThuChi.STCT_Alias

Partial Public Class frmThuChi

#Region "Hạch toán chi phí..."

#Region "Chọn gói chi phí"

    ''' <summary>
    ''' Selects the costs of a chosen package for collection. In view mode, it first checks rights,
    ''' refreshes the patient's charges and reloads the unpaid costs, then opens a new slip. In edit
    ''' mode, it only checks the rows already on the slip. In both modes, selection happens only if
    ''' at least one package row has a nonzero patient, insurer or difference amount.
    ''' </summary>
    Private Sub _frmChonGoiDeThu_ChonGoiChiPhi(sender As Object, e As frmChonGoiDeThu.ChonGoiChiPhiEventArgs) _
    Handles _frmChonGoiDeThu.ChonGoiChiPhi
        Dim dsMaTtCt As Long() = e.DanhSachThanhToanCt.Select(Function(drCt As DataRow) CLng(drCt("mathanhtoanct"))).ToArray
        ' The set gives per-row lookup and drops duplicate pelrimex. The original array, duplicates
        ' included, is what gets applied.
        Dim hsMaTtCt As New HashSet(Of Long)(dsMaTtCt)
        Dim flgCoChiPhi As Boolean
        Dim flgWaitCursor As Boolean
        Dim msg As String
        Dim tbChiPhi As DataTable

        ' Permission test parses as (auto mode AndAlso the skip-check setting) OrElse (add right
        ' AndAlso edit right), because AndAlso binds tighter than OrElse.
        If IsViewMode Then
            ' The cursor is restored only by this handler when it set the wait cursor itself.
            ' Every exit path below does the same.
            flgWaitCursor = IsWaitCursor()
            If Not flgWaitCursor Then SetCursor(Cursors.WaitCursor)
            If Not _flgKhongKtQuyen Then
                If Not (_flgTuDong AndAlso LrSystemCore.ModThietLap.bKhongKtQuyenKhiTcTuDong OrElse _
                        Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.ThuChi, QuyenCs, ChucNang.Them, "", True, "", "", True) AndAlso _
                        Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.ThuChi, QuyenCs, ChucNang.Sua, "", True, "", "", True)) Then
                    If Not flgWaitCursor Then SetCursor(Nothing)
                    Return
                End If
            End If

            msg = ""
            ' Charges are recomputed and saved before the unpaid list is read, so the list
            ' reflects current amounts. Any error text stops the rest.
            If Not StInfo.DaThanhToan AndAlso MaLoaiTc = MaLoaiTCs.ThuTien Then
                ClsThanhToan.TinhTienBNdb(DB, MaKCB, TinhTienBNOptions.CapNhatDb, msg, Nothing)
            End If

            If IsNullOrEmpty(msg) Then
                ' sautt is true only when a patient code exists and the visit is already settled.
                tbChiPhi = DB.StoredToDatatable(ProcNames.spgetchiphichuathu, msg, _
                                                "makcb", SqlDbType.NVarChar, MaKCB, _
                                                "mathuchi", SqlDbType.Int, DBNull.Value, _
                                                "sautt", SqlDbType.Bit, Not IsNullOrEmpty(MaKCB) AndAlso StInfo.DaThanhToan)
                If Not IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi nạp danh sách các chi phí chưa thu tiền: " & msg
                Else
                    flgCoChiPhi = False
                    For Each dr As DataRow In tbChiPhi.Rows
                        If hsMaTtCt.Contains(CLng(dr("mathanhtoanct"))) Then
                            If IsDBNull(dr("tienbn"), 0) <> 0 OrElse IsDBNull(dr("tiench"), 0) <> 0 OrElse IsDBNull(dr("tiendc"), 0) <> 0 Then
                                flgCoChiPhi = True
                                Exit For
                            End If
                        End If
                    Next
                    ' _flgKhongTlTien is raised only around the click that starts a new slip. The
                    ' package rows are applied only if that click really switched the form into
                    ' add mode.
                    If flgCoChiPhi Then
                        _flgKhongTlTien = True
                        btnThem.PerformClick()
                        _flgKhongTlTien = False
                        If AccessFlag = AccessFlags.Them Then ChonThuTheoDsThanhToanCt(dsMaTtCt, True)
                    Else
                        msg = "Tất cả chi phí thuộc gói bạn chọn đã được thu hết tiền hoặc hiện tại không còn chi phí nào có thể thu tiền."
                    End If
                End If
            End If

            If Not flgWaitCursor Then SetCursor(Nothing)
            If Not IsNullOrEmpty(msg) Then ErrorMessage(msg, "", True, True)
        Else
            flgCoChiPhi = False
            ' Edit mode skips the database and only considers rows that ChkCoTheThaoTac allows, so
            ' locked rows cannot make the package look collectable.
            For Each dr As DataRow In SrcChiTiet.Rows
                If ChkCoTheThaoTac(dr) Then
                    If hsMaTtCt.Contains(CLng(dr("mathanhtoanct"))) Then
                        If IsDBNull(dr("tienbn"), 0) <> 0 OrElse IsDBNull(dr("tiench"), 0) <> 0 OrElse IsDBNull(dr("tiendc"), 0) <> 0 Then
                            flgCoChiPhi = True
                            Exit For
                        End If
                    End If
                End If
            Next
            If flgCoChiPhi Then
                ChonThuTheoDsThanhToanCt(dsMaTtCt, True)
            Else
                ErrorMessage("Tất cả chi phí thuộc gói bạn chọn đã được thu hết tiền hoặc hiện tại không còn chi phí nào có thể thu tiền.", "", True, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clearing the reference and the moved flag makes the next opening of the package picker start
    ''' from a fresh form and default placement.
    ''' </summary>
    Private Sub _frmChonGoiDeThu_FormClosed(sender As Object, e As FormClosedEventArgs) _
    Handles _frmChonGoiDeThu.FormClosed
        _frmChonGoiDeThu = Nothing
        _frmChonGoiLocationChange = False
    End Sub

    ''' <summary>
    ''' A move counts as user-made only outside programmatic updates, in the normal window state,
    ''' and when the bounds differ from the default rectangle. Minimize, maximize and resets back to
    ''' the default are ignored.
    ''' </summary>
    Private Sub _frmChonGoiDeThu_LocationChanged(sender As Object, e As EventArgs) _
    Handles _frmChonGoiDeThu.LocationChanged
        If _flgIgnore OrElse _frmChonGoiDeThu.WindowState <> FormWindowState.Normal OrElse _
           _frmChonGoiDeThu.Bounds = _frmChonGoiDefRect Then Return
        _frmChonGoiLocationChange = True
    End Sub

#End Region

#End Region

#Region "Vẽ viền cho pnlHeader và pnlFooter"

    ''' <summary>
    ''' DrawBorder takes left, top, right, bottom in that order. Widths 0,1,0,0 draw only a 1-pixel
    ''' silver top line. The next two handlers draw the same line.
    ''' </summary>
    Private Sub pnlHeader_Paint(sender As Object, e As PaintEventArgs) _
    Handles pnlLine2Header.Paint
        ControlPaint.DrawBorder(e.Graphics, _
                                sender.ClientRectangle, _
                                Color.Silver, 0, ButtonBorderStyle.Solid, _
                                Color.Silver, 1, ButtonBorderStyle.Solid, _
                                Color.Silver, 0, ButtonBorderStyle.Solid, _
                                Color.Silver, 0, ButtonBorderStyle.Solid)
    End Sub

    Private Sub pnlFooter_Paint(sender As Object, e As PaintEventArgs) _
    Handles pnlFooter.Paint
        ControlPaint.DrawBorder(e.Graphics, _
                                sender.ClientRectangle, _
                                Color.Silver, 0, ButtonBorderStyle.Solid, _
                                Color.Silver, 1, ButtonBorderStyle.Solid, _
                                Color.Silver, 0, ButtonBorderStyle.Solid, _
                                Color.Silver, 0, ButtonBorderStyle.Solid)
    End Sub

    Private Sub spcContent_Paint(sender As Object, e As PaintEventArgs) _
    Handles spcContent.Paint
        ControlPaint.DrawBorder(e.Graphics, _
                                sender.ClientRectangle, _
                                Color.Silver, 0, ButtonBorderStyle.Solid, _
                                Color.Silver, 1, ButtonBorderStyle.Solid, _
                                Color.Silver, 0, ButtonBorderStyle.Solid, _
                                Color.Silver, 0, ButtonBorderStyle.Solid)
    End Sub

#End Region

#Region "Chọn bệnh nhân thoát/thay đổi"

    ''' <summary>
    ''' Both patient selectors feed NapBenhNhan, so a code change from either control reloads the
    ''' same patient.
    ''' </summary>
    Private Sub _ucHanhChinhRep_MaKcbChanged(sender As Object, e As uc_HanhChinh.MaKcbChangedEventArgs) _
    Handles _ucHanhChinhRep.MaKcbChanged
        If _flgIgnore Then Return
        NapBenhNhan(_ucHanhChinhRep.LrMaKCB)
    End Sub

    Private Sub ucHanhChinh_MaKCBChanged(sender As Object, e As EventArgs) _
    Handles uctHanhChinh.MaKCBChanged
        If _flgIgnore Then Return
        NapBenhNhan(uctHanhChinh.MaKCB)
    End Sub

    ''' <summary>
    ''' A radio switch raises CheckedChanged on both the old and the new button. Comparing against
    ''' _viewMode makes the view rebuild and reload only once. The unpaid-costs view hides the
    ''' funding-source form through opacity, and the other views restore it.
    ''' </summary>
    Private Sub rbbView_CheckedChanged(sender As Object, e As EventArgs) _
    Handles rbbLapPhieu.CheckedChanged, _
            rbbXemPhieu.CheckedChanged, _
            rbbXemCpChuaThu.CheckedChanged
        If _flgIgnore Then Return
        If rbbLapPhieu.Checked AndAlso _viewMode <> Views.LapPhieu Then
            _viewMode = Views.LapPhieu
            InitInterface()
            If _frmNguonTien IsNot Nothing AndAlso _frmNguonTien.Opacity <> 1D Then
                _frmNguonTien.Opacity = 1D
            End If
            ' Each view reloads only the data groups it needs, combined as bit flags.
            ReLoad(Datas.MoKhoaPhieuHddt Or Datas.BaoBenhNhanCoNo Or Datas.DsThanhToan Or Datas.KhoaPhieu)
        ElseIf rbbXemPhieu.Checked AndAlso _viewMode <> Views.XemPhieu Then
            _viewMode = Views.XemPhieu
            InitInterface()
            If _frmNguonTien IsNot Nothing AndAlso _frmNguonTien.Opacity <> 1D Then
                _frmNguonTien.Opacity = 1D
            End If
            ReLoad(Datas.DsThanhToan Or Datas.DsThuTienDanhMucDoanhThu Or Datas.BaoBenhNhanCoNo Or Datas.MoKhoaPhieuHddt Or Datas.KhoaPhieu Or Datas.ThuTienPhanTuyen)
        ElseIf rbbXemCpChuaThu.Checked AndAlso _viewMode <> Views.XemCpChuaThu Then
            _viewMode = Views.XemCpChuaThu
            If _frmNguonTien IsNot Nothing AndAlso _frmNguonTien.Opacity <> 0D Then
                _frmNguonTien.Opacity = 0D
            End If
            InitInterface()
            ReLoad(Datas.ChiPhiChuaThu)
        End If
    End Sub

#End Region

#Region "Chuẩn bị cho việc in, hiển thị..."

    Private Sub pnlDortalorPhieu_SizeChanged(sender As Object, e As EventArgs) Handles pnlDortalorPhieu.SizeChanged
        ' Passing False repaints the panel without its child controls, so its own painting follows
        ' the new size.
        pnlDortalorPhieu.Invalidate(False)
    End Sub

#End Region

#Region "Hiển thị tiền number thành chữ khi người dùng thay đổi tiền number"

    ''' <summary>
    ''' Mirrors the amount-in-words label into its tooltip, so long text cut off by the label can
    ''' still be read in full.
    ''' </summary>
    Private Sub lblTienBangChu_TextChanged(sender As Object, e As EventArgs)
        ToolTip.SetToolTip(lblTienBangChu, lblTienBangChu.Text)
    End Sub

    Private Sub lblSoPhieu_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles lblSoPhieu.MouseDoubleClick
        ' Requires exactly Ctrl, with no other modifier, in view mode. Only then does it copy the
        ' slip row's values as text.
        If IsViewMode AndAlso ModifierKeys = Keys.Control Then
            If _rDortalorPhieu IsNot Nothing Then Clipboard.SetText(_rDortalorPhieu.ToValsString)
        End If
    End Sub
#End Region

#Region "grgChiTiet"

    ''' <summary>
    ''' After a tick changes on a collection slip, voucher data is rebuilt from _dsVoucher and its
    ''' amount recalculated, because the covered costs may have changed. Totals are then refreshed
    ''' for whichever grid raised the change.
    ''' </summary>
    Private Sub expMouseChk_CheckStateChanged(sender As Object, column As DataGridViewCheckBoxColumn) _
    Handles expCheck.CheckStateChanged
        If _flgIgnore Then Return
        Dim msg As String

        If MaLoaiTc = MaLoaiTCs.ThuTien Then

            If txtVoucher.Visible Then
                'Xóa chetiet trước khi Clear
                _rDortalorPhieu("idvoucher") = DBNull.Value
                _rDortalorPhieu("mavoucher") = DBNull.Value
                _tbVoucher.Clear()
                txtVoucher.Text = ""
                If _dsVoucher IsNot Nothing Then
                    ' Voucher codes are joined with commas into the text box before
                    ' TinhTienVoucher recomputes the discount.
                    txtVoucher.Text = Join((From dr As DataRow In CType(_dsVoucher.Tables(0).Rows, IEnumerable _
                    ).Cast(Of Object) Select dr("masovoucher")).ToArray, ",")
                    msg = ""
                    Call TinhTienVoucher(msg, True)
                ElseIf _frmNguonTien IsNot Nothing Then
                    _frmNguonTien.TienVoucher = 0
                End If
            End If

            If column.DataGridView Is dtgChiTiet Then
                If Not IsViewMode Then UpdateTongTien()
            ElseIf column.DataGridView Is dtgCpChuaThu Then
                grgCpChuaThu.UpdateContent()
            End If
        ElseIf MaLoaiTc = MaLoaiTCs.ĐềNghịThanhToán AndAlso column.DataGridView Is dtgChiTiet Then
            If Not IsViewMode Then UpdateTongTien()
        End If
    End Sub

    ''' <summary>
    ''' Decides per cell whether a tick box is active. Group headers are never active, and neither
    ''' is any other grid. On collection slips already sent to tax, detail ticks are also blocked.
    ''' </summary>
    Private Sub expMouseChk_RowCanCheckNeeded(sender As Object, e As DataRowActivedEventAgrs) _
    Handles expCheck.RowCanCheckNeeded
        Dim dr As DataRow
        If e.DataGridView Is dtgChiTiet Then
            dr = e.DataRow
            If MaLoaiTc = MaLoaiTCs.ThuTien Then
                e.Actived = True
                If grgChiTiet.IsGroupHeader(e.DataRow) OrElse DaGuiLenThue Then
                    e.Actived = False
                ElseIf e.Column Is dtcThuTienCh Then
                    'Kiểm tra nếu là chi phí
                    If IsDBNull(dr("tiench"), 0) = 0 Then e.Actived = False
                ElseIf e.Column Is dtcThuTienDC Then
                    ' The difference column stays tickable at zero amount when cotiendc is true.
                    If IsDBNull(dr("tiendc"), 0) = 0 AndAlso Not CType(IsDBNull(dr("cotiendc"), False), Boolean) Then
                        e.Actived = False
                    End If
                ElseIf e.Column Is dtcThuTienBN Then
                    ' This reduces to: block when tienbn is 0 and (setting is 0, or setting is not
                    ' 1 and chkSauThanhToan is off, or dathubn is true). For example, with setting
                    ' 2, the box unchecked and tienbn 0, the tick is blocked. With the same values
                    ' but the box checked and dathubn false, it stays active. A nonzero tienbn is
                    ' never blocked here.
                    If Not (Not (LrSystemCore.ModThietLap.iCpThuChiPhi0Dong = 0 OrElse _
                                 LrSystemCore.ModThietLap.iCpThuChiPhi0Dong <> 1 AndAlso Not chkSauThanhToan.Checked OrElse _
                                 CType(IsDBNull(e.DataRow("dathubn"), False), Boolean)) _
                            OrElse IsDBNull(dr("tienbn"), 0) <> 0) Then
                        e.Actived = False
                    End If
                End If
            ElseIf MaLoaiTc = MaLoaiTCs.ĐềNghịThanhToán Then
                e.Actived = True
                If grgChiTiet.IsGroupHeader(e.DataRow) Then
                    e.Actived = False
                ElseIf Not chkHienTatCaCp.Checked AndAlso IsDBNull(e.DataRow("tienchicl"), 0) = 0 Then
                    e.Actived = False
                End If
            End If
        ElseIf e.DataGridView Is dtgCpChuaThu Then
            e.Actived = True
            If grgCpChuaThu.IsGroupHeader(e.DataRow) Then
                e.Actived = False
            ElseIf e.Column Is dtcThuChCTh Then
                ' Not binds looser than <>, so the tick is blocked exactly when the referenced
                ' amount is 0. The patient rule matches the detail grid, but there is no tax-sent
                ' check.
                If Not IsDBNull(e.DataRow(dtcTienChCTh.DataPropertyName), 0) <> 0 Then
                    e.Actived = False
                End If
            ElseIf e.Column Is dtcThuDcCTh Then
                If Not IsDBNull(e.DataRow(dtcTienDcCTh.DataPropertyName), 0) <> 0 Then
                    e.Actived = False
                End If
            ElseIf e.Column Is dtcThuBNCTh Then
                If Not (Not (LrSystemCore.ModThietLap.iCpThuChiPhi0Dong = 0 OrElse _
                             LrSystemCore.ModThietLap.iCpThuChiPhi0Dong <> 1 AndAlso Not chkSauThanhToan.Checked OrElse _
                             CType(IsDBNull(e.DataRow("dathubn"), False), Boolean)) _
                        OrElse IsDBNull(e.DataRow(dtcTienBnCTh.DataPropertyName), 0) <> 0) Then
                    e.Actived = False
                End If
            End If
        Else
            e.Actived = False
        End If
    End Sub

    ''' <summary>
    ''' On collection slips, each tick adds to the running totals. In the detail grid, this happens
    ''' only while editing. On payment requests, ticking fills tienchi and unticking clears it.
    ''' </summary>
    Private Sub expCheck_RowCheckChanged(sender As Object, e As RowCheckChangeEventArgs) _
    Handles expCheck.RowCheckChanged
        If _flgIgnore Then Return
        If MaLoaiTc = MaLoaiTCs.ThuTien Then
            If grgChiTiet.IsContentRow(e.DataRow) Then
                If Not IsViewMode Then
                    CongTongTien(e.DataRow)
                End If
            ElseIf grgCpChuaThu.IsContentRow(e.DataRow) Then
                CongTongTien(e.DataRow)
            End If
        ElseIf MaLoaiTc = MaLoaiTCs.ĐềNghịThanhToán Then
            If grgChiTiet.IsContentRow(e.DataRow) Then
                Dim flgBad As Boolean
                ' When chitien is true, tienchi takes the remaining refund if one exists,
                ' otherwise the remaining spend.
                flgBad = IsDBNull(e.DataRow("chitien"), False)
                If flgBad Then
                    If Not IsDBNull(e.DataRow("tientralaicl")) Then
                        e.DataRow("tienchi") = e.DataRow("tientralaicl")
                    ElseIf Not IsDBNull(e.DataRow("tienchicl")) Then
                        e.DataRow("tienchi") = e.DataRow("tienchicl")
                    End If
                Else
                    If Not IsDBNull(e.DataRow("tienchi")) Then
                        e.DataRow("tienchi") = DBNull.Value
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub expCheck_CheckProcessBegining(sender As Object, e As System.ComponentModel.CancelEventArgs) _
    Handles expCheck.CheckProcessBegining
        ' Suppresses per-row source-change handling during a bulk tick, so the grid is not rebuilt
        ' once per row.
        grgChiTiet.IgnoreSourceChanging = True
    End Sub

    Private Sub expCheck_CheckProcessEnd(sender As Object, e As EventArgs) Handles expCheck.CheckProcessEnd
        ' Content is refreshed once, before handling is turned back on, so the bulk change does
        ' not trigger a second refresh.
        grgChiTiet.UpdateContent()
        grgChiTiet.IgnoreSourceChanging = False
    End Sub


#Region "chkGomDcTong"

    Private Sub chkGomDcTong_CheckedChanged(sender As Object, e As EventArgs) Handles chkGomDcTong.CheckedChanged
        ' Nothing happens while tiendctong is null, because the branches below read it.
        If _flgIgnore OrElse IsViewMode OrElse IsDBNull(_rDortalorPhieu("tiendctong")) Then Return
        If MaLoaiTc = MaLoaiTCs.ThuTien Then
            UpdateTongTien()
        ElseIf MaLoaiTc = MaLoaiTCs.ĐềNghịThanhToán AndAlso dtgChiTiet.Visible Then
            UpdateTongTien()
        Else
            ' When no grid totals apply, checking fills an empty slip amount with the absolute
            ' total difference. Unchecking clears it only if the amount still equals that value.
            ' For example, a tiendctong of -150000 gives 150000. If the user changed the amount to
            ' 120000, unchecking keeps it.
            If sender.Checked AndAlso TienPhieu = 0 Then
                TienPhieu = Math.Abs(_rDortalorPhieu("tiendctong"))
                SetTienBangSo(TienPhieu)
            ElseIf Not sender.Checked AndAlso TienPhieu = Math.Abs(_rDortalorPhieu("tiendctong")) Then
                TienPhieu = 0
                SetTienBangSo(TienPhieu)
            End If
        End If
    End Sub
#End Region

#End Region

End Class

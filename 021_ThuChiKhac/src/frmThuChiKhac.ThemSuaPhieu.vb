' Decides whether the current voucher may be edited, deleted or saved, and switches the form into
' insertion or update mode. KiemTraTrangThaiSuaPhieu reloads the voucher status and checks local
' flags and stored-procedure results. SuaPhieu runs it before entering Updating mode, and
' KiemTraTrangThaiLuuPhieu repeats the server check at save time. ThemPhieu enters Insertion mode,
' resets filters, reloads lists and restores the last-used selections. Every method reports
' through the ByRef msg: an empty string means success, and any text makes it return False. A
' failed add or edit puts the form back in Navigation mode.
#Region " Option & Imports "
Option Explicit On
Imports LrSystemCore
Imports LrPhieuKham
Imports LrHelperCore
Imports LrQuyenHel
Imports HIS
Imports LrThietLapHel
Imports LrSystemBase
Imports LrPhieuKham.HoaDonDienTu

Imports LrSystem
#End Region
Partial Public Class frmThuChiKhac
    Inherits System.Windows.Forms.Form

#Region " Variables & Properties "

#End Region

#Region " Edit-Add-Del "
    ''' <summary>
    ''' The checks run only when msg arrives empty. A caller that passes text gets False at once,
    ''' which is why SuaPhieu clears msg first.
    ''' </summary>
    Private Function KiemTraTrangThaiSuaPhieu(Optional ByRef msg As String = "", Optional ByVal xoaPhieu As Boolean = False) As Boolean
        Dim sAction = If(xoaPhieu, "xóa", "sửa")
        Dim isDuyetHuy As Boolean
        ' Status flags are reloaded first, so the checks below read the current state and not
        ' values cached when the voucher was opened.
        If Not ReLoad(Datas.TrangThaiPhieu, True) Then
            'Có tồn tại lỗi
            If ModPrirenorSys.IsNullOrEmpty(msg) Then msg = "Lỗi khi tải lại trạng thái phiếu."
        Else
            If ModPrirenorSys.IsNullOrEmpty(msg) Then
                Dim ds As DataSet
                'Nếu thiết lập bắt buộc phải duyệt trước khi sửa phiếu thu
                isDuyetHuy = sdChucNangDuyetHuyThuChiKhac = 2 OrElse (sdChucNangDuyetHuyThuChiKhac = 1 AndAlso MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc)

                ' The first matching branch wins, so DaKhoaSo outranks the approval, ca-lock and
                ' tax checks.
                If DaKhoaSo Then
                    msg = "Phiếu đã được khóa sổ thu chi (khóa ca thu chi)."
                    InitInterface()
                ElseIf Not xoaPhieu AndAlso isDuyetHuy AndAlso sdChucNangDuyetSuaThuChiKhac = 0 AndAlso DaDuyetHuy Then
                    msg = "Phiếu đã được duyệt hủy."
                    InitInterface()
                ElseIf Not xoaPhieu AndAlso isDuyetHuy AndAlso sdChucNangDuyetSuaThuChiKhac = 0 AndAlso DaGuiDuyetHuy Then
                    msg = "Phiếu đã được gửi duyệt hủy."
                    InitInterface()
                ElseIf (xoaPhieu OrElse sdChucNangDuyetSuaThuChiKhac = 1) AndAlso isDuyetHuy AndAlso Not DaDuyetHuy Then
                    msg = "Phiếu chưa được duyệt " & If(xoaPhieu, "hủy", "sửa") & ", bạn không thể " & If(xoaPhieu, "hủy", "sửa") & "."
                    InitInterface()
                ElseIf DaKhoaCaPhieu Then
                    msg = "Phiếu đã được khóa ca (Theo phiếu)."
                    InitInterface()
                ElseIf DaGuiLenThue Then
                    msg = "Phiếu đã được gửi lên thuế."
                    InitInterface()
                End If

                If ModPrirenorSys.IsNullOrEmpty(msg) AndAlso MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc Then
                    ' For pharmacy receipts, the server reports in table 0 whether any linked
                    ' retail sale has returns. Table 1 lists the affected sale codes (mahdtbl).
                    ds = DB.StoredToDataset(ProcNames.spchkbanledatralai, msg, "mathuchi", SqlDbType.Int, MaThuChi, "rettab", SqlDbType.Bit, True)
                    If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                        msg = "Lỗi khi kiểm tra trả lại: " & msg
                    ElseIf CBool(ds.Tables(0).Rows(0)("datralai")) Then
                        ' The returned sale codes are joined one per line and placed after the
                        ' refusal text.
                        msg = ModPrirenorSys.StrJoin(ds.Tables(1).AsEnumerable.Select(Function(x) x("mahdtbl").ToString).ToArray, vbNewLine, "  + ", "")
                        msg = "Các phiếu bán lẻ sau đã phát sinh trả lại, bạn không thể " & sAction & " phiếu thu: " & vbNewLine & msg
                    ElseIf bAiBanLeNguoiDoThu Then
                        'Kiểm tra có đang sửa chi tiết của người khác không
                        Dim drbls() As DataRow = If(SrcChiTiet Is Nothing, Nothing, SrcChiTiet.AsEnumerable.Where(Function(x) Not ModPrirenorSys.In_(DB.CInt(x("manv")), iNguoiDungID_, -1)).ToArray)
                        If drbls IsNot Nothing AndAlso drbls.Count > 0 Then
                            msg = "Thiết lập [" & ModPrirenorSys.GetMemberName(Function() bAiBanLeNguoiDoThu) & "] không cho phép bạn lập " & sAction & " phiếu thu trên phiếu bán lẻ do người khác lập."
                            ' Appends one line per foreign row, giving its sale code and creator
                            ' name.
                            msg &= ModPrirenorSys.StrJoin((From dr In drbls.ToList Select "" & " - " & " Phiếu số " & dr("mahdtbl").ToString & " do " & dr("tennv").ToString & " lập").ToArray, "", vbNewLine & "  - ", "")
                        End If
                    End If
                End If

                If ModPrirenorSys.IsNullOrEmpty(msg) Then
                    ' The final server check returns a blocking msg column and a separate alert
                    ' column. The alert is only a warning the user may accept.
                    Dim dt = DB.StoredToDatatable(ProcNames.spchksuaphieuthuchikhac, msg, "mathuchi", SqlDbType.Int, MaThuChi, "xoaphieu", SqlDbType.Bit, xoaPhieu)
                    If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                        msg = "Lỗi khi kiểm tra trạng thái: " & msg
                    Else
                        msg = dt.Rows(0)("msg").ToString
                        If ModPrirenorSys.IsNullOrEmpty(msg) Then
                            Dim s = dt.Rows(0)("alert").ToString
                            If Not ModPrirenorSys.IsNullOrEmpty(s) Then
                                ' Any answer other than Yes puts a non-empty marker in msg, so the
                                ' function returns False without a server error.
                                If ModMsgBox.MsgBox(s & vbNewLine & "Bạn có chắc chắn muốn tiếp tục?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing, 0) <> DialogResult.Yes Then msg = "$$$$"
                            End If
                        End If
                    End If
                End If
            End If
        End If
        Return ModPrirenorSys.IsNullOrEmpty(msg)
    End Function

    Private Function KiemTraTrangThaiLuuPhieu(Optional ByRef msg As String = "") As Boolean
        Dim isLapMoi As Boolean = (Me.AccessFlag = AccessFlags.Insertion)
        ' The server status check runs only in Updating mode. In Insertion mode the result depends
        ' only on the msg passed in.
        If (Me.AccessFlag = AccessFlags.Updating) Then
            Dim dt = DB.StoredToDatatable(ProcNames.spchksuaphieuthuchikhac, msg, "mathuchi", SqlDbType.Int, MaThuChi, "xoaphieu", SqlDbType.Bit, False)
            If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                msg = "Lỗi khi kiểm tra trạng thái: " + msg
            Else
                msg = dt.Rows(0)("msg").ToString
            End If
        End If
        'Nếu sửa phiếu
        If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
        ElseIf (Me.AccessFlag = AccessFlags.Updating) Then
            'Với phiếu thu thuốc bán lẻ, xử lý khi phiếu bán lẻ có trả lại thì không cho sửa phiếu thu
            If (Me.MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc) Then
                ' Same returned-goods check as in KiemTraTrangThaiSuaPhieu, but without the rule
                ' about other users' retail sales.
                Dim ds As DataSet = DB.StoredToDataset(ProcNames.spchkbanledatralai, msg, "mathuchi", SqlDbType.Int, MaThuChi, "rettab", SqlDbType.Bit, True)
                If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi kiểm tra trả lại: " & msg
                ElseIf CBool(ds.Tables(0).Rows(0)("datralai")) Then
                    msg = ModPrirenorSys.StrJoin(ds.Tables(1).AsEnumerable.Select(Function(x) x("mahdtbl").ToString).ToArray, vbNewLine, "  + ", "")
                    msg = "Các phiếu bán lẻ sau đã phát sinh trả lại, bạn không thể sửa phiếu thu: " & vbNewLine & msg
                Else
                End If
            Else
            End If
        Else
        End If
        Return ModPrirenorSys.IsNullOrEmpty(msg)
    End Function

    Private Function ThemPhieu(Optional ByRef msg As String = "") As Boolean
        ' Remembers whether a wait cursor was already shown, so it is reset at the end only when
        ' this method set it.
        Dim flgBusy As Boolean = ModPrirenorSys.IsWaitCursor()
        If Not flgBusy Then ModPrirenorSys.SetCursor(Cursors.WaitCursor)
        ' Records when and by whom the add action started.
        _timeBeginAct = DateTime.Now
        _manvBeginAct = iNguoiDungID_
        msg = ""

        Dim drPxs As DataRow() = Nothing
        ' In the XemCpChuaThu view, the rows ticked before the switch are kept so they can be
        ' re-ticked after the reload. An empty selection becomes Nothing and is treated as no
        ' selection.
        If Me._viewMode = Views.XemCpChuaThu Then
            drPxs = SrcChiTiet.AsEnumerable.Where(Function(x) x("chon")).ToArray
        End If
        If drPxs IsNot Nothing AndAlso drPxs.Count = 0 Then drPxs = Nothing

        If Not Me.rbbLapPhieu.Checked Then Me.rbbLapPhieu.Checked = True
        SetAccessFlag(AccessFlags.Insertion)
        pnlDortalorPhieu.Refresh()

        Dim tNow = ModSoldarenHel.Now
        Select Case Me.MaLoaiTcKhac
            Case MaLoaiTcKhacs.ThuNgoaiVienPhi, MaLoaiTcKhacs.ThuNhaThuoc
                ' Saved default dates win, and a missing side falls back to today. Example: only
                ' _defTuNgay set gives _defTuNgay to the end of today. With ticked rows and no
                ' defaults, the dates stay unchanged.
                If _defTuNgay <> Nothing OrElse _defDenNgay <> Nothing Then
                    Me.dtpTuNgayNT.Value = If(_defTuNgay <> Nothing, _defTuNgay, tNow.BeginOfDay)
                    Me.dtpDenNgayNT.Value = If(_defDenNgay <> Nothing, _defDenNgay, tNow.EndOfDay)
                ElseIf drPxs Is Nothing Then
                    Me.dtpTuNgayNT.Value = tNow.BeginOfDay
                    Me.dtpDenNgayNT.Value = tNow.EndOfDay
                End If
            Case MaLoaiTcKhacs.PhieuNhapKho, MaLoaiTcKhacs.PhieuXuatKho
                ' Warehouse vouchers list the last seven days. Example: now on the 10th gives the
                ' start of the 3rd to the end of the 10th.
                Me.dtpTuNgayGoiTs.Value = tNow.AddDays(-7).BeginOfDay
                Me.dtpDenNgayGoiTs.Value = tNow.EndOfDay
        End Select
        Select Case MaLoaiTcKhac
            Case MaLoaiTcKhacs.ThuNgoaiVienPhi, MaLoaiTcKhacs.ThuNhaThuoc
                ' The preset patient code is used once and is cleared at the end of the method.
                Me.txtMaKCB.Text = Me._makcbThemPhieu
            Case Else
                Me.txtMaKCB.Text = ""
        End Select
        Me.txtMaGoi.Text = ""

        ' _flgIgnore is raised during the reload and lowered only if this method raised it, so an
        ' outer setter keeps it set.
        Dim flg As Boolean = _flgIgnore
        If Not flg Then _flgIgnore = True
        DoGetData(-1, Datas.NhomTt Or Datas.DanhMucTks, True, msg)
        If Not flg Then _flgIgnore = False
        ' The steps stop at the first failure: the data load, then KhoiTaoDanhMuc, then the
        ' default selections.
        If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
        ElseIf Not KhoiTaoDanhMuc(msg) Then
        Else
            Me.uctNgayLap.Value = tNow
            Me.chkNgoaiGio.Checked = NgoaiGio(tNow)
            ' The config holds the last voucher's header as a serialized table. Its first row
            ' supplies the book, reason and payment method, and each falls back to the first list
            ' item when its value is absent.
            Dim sCP As String = CStr(CommonComponents.Configs.ReadConfig(CfgKeys.ValDortalorPhieu, Me.CfgSection, ""))
            If Not ModPrirenorSys.IsNullOrEmpty(sCP) Then
                Dim dt = sCP.ToDataTable
                Dim dr0 = dt.Rows(0)
                Dim dra As DataRow = Nothing
                If Me.txtQuyen.Visible Then
                    Me.txtQuyen.SelectedValue = dr0("maquyentc")
                    If Me.txtQuyen.SelectedRow Is Nothing Then Me.txtQuyen.SelectFirstValue()
                End If
                dra = Me.txtLyDoTK.DataSource.AsEnumerable.Where(Function(x) x("malydotckhac") = dr0("malydotckhac")).FirstOrDefault
                ' When _flgTuDong is set, the matched row is assigned even if it is Nothing, which
                ' leaves the reason unselected instead of falling back.
                If Me._flgTuDong OrElse dra IsNot Nothing Then
                    Me.txtLyDoTK.SelectedRow = dra
                Else
                    Me.txtLyDoTK.SelectedValue = dr0("malydotckhac")
                    If Me.txtLyDoTK.SelectedValue Is Nothing OrElse Me.txtLyDoTK.SelectedValue.Equals(DBNull.Value) Then Me.txtLyDoTK.SelectFirstValue()
                End If
                dra = Me.txtHtThToan.DataSource.AsEnumerable.Where(Function(x) x("mahinhthuctt") = dr0("mahinhthuctt")).FirstOrDefault
                If Me._flgTuDong OrElse dra IsNot Nothing Then
                    Me.txtHtThToan.SelectedRow = dra
                Else
                    Me.txtHtThToan.SelectedValue = dr0("mahinhthuctt")
                    If Me.txtHtThToan.SelectedRow Is Nothing Then Me.txtHtThToan.SelectFirstValue()
                End If
            ElseIf AccessFlag = AccessFlags.Insertion Then
                ' Without saved config the preferred reason is malydotckhac = 1. Otherwise the ini
                ' value stored under the form name is used, defaulting to "0", and then the first
                ' item.
                Dim dra = Me.txtLyDoTK.DataSource.AsEnumerable.Where(Function(x) x("malydotckhac") = 1).FirstOrDefault

                If Me._flgTuDong OrElse dra IsNot Nothing Then
                    Me.txtLyDoTK.SelectedRow = dra
                Else
                    Dim id As Integer = CInt(ModSystem.mIni_.ReadString("malydotckhac", "0", Me.Name, Nothing))
                    Me.txtLyDoTK.SelectedValue = id
                    If Me.txtLyDoTK.SelectedValue Is Nothing OrElse Me.txtLyDoTK.SelectedValue.Equals(DBNull.Value) Then Me.txtLyDoTK.SelectFirstValue()
                End If
            End If
            If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
            ElseIf MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc Then
                dtgChiTiet.Focus()
            Else
                Me.txtTienBangSo.Focus() : Me.txtTienBangSo.SelectAll()
            End If
            If ModPrirenorSys.IsNullOrEmpty(msg) AndAlso drPxs IsNot Nothing Then
                ' Ticked rows are found again in the reloaded detail by the pair mapx and loaipx,
                ' and rows no longer present are skipped.
                For Each drPx In drPxs
                    Dim drpx0 = drPx
                    Dim dr = SrcChiTiet.AsEnumerable.Where(Function(x) x("mapx") = drpx0("mapx") AndAlso x("loaipx") = drpx0("loaipx")).FirstOrDefault
                    If dr IsNot Nothing Then
                        dr("chon") = True
                    End If
                Next
                ' After re-ticking, the header checkbox and totals are recomputed. The two
                ' pharmacy types also refresh the voucher header.
                expCheck.UpdateCheckState(Me.dtcChon)
                UpdateTongTien()
                If MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc OrElse
                MaLoaiTcKhac = MaLoaiTcKhacs.ChiNhaThuoc Then
                    UpdateDortalorPhieu()
                End If
            End If
        End If

        Me._makcbThemPhieu = ""
        ' Any failure puts the form back in Navigation mode so it is not left half in insert mode.
        If Not ModPrirenorSys.IsNullOrEmpty(msg) Then SetAccessFlag(AccessFlags.Navigation)
        If Not flgBusy Then ModPrirenorSys.SetCursor(Nothing)
        Return ModPrirenorSys.IsNullOrEmpty(msg)
    End Function

    Private Function SuaPhieu(Optional ByRef msg As String = "") As Boolean
        Dim drChitiet As DataRow
        Dim flg As Boolean
        Dim dt1 As DateTime
        Dim dt2 As DateTime
        _timeBeginAct = DateTime.Now
        _manvBeginAct = iNguoiDungID_
        msg = ""


        ' Nothing changes unless every status check passes.
        If Not KiemTraTrangThaiSuaPhieu(msg) Then
        Else
            SetAccessFlag(AccessFlags.Updating)
            pnlDortalorPhieu.Refresh()

            Select Case MaLoaiTcKhac
                Case MaLoaiTcKhacs.ThuNhaThuoc
                    Dim tNow = ModSoldarenHel.Now
                    ' The filter spans the earliest to the latest ngaybanle of the detail rows.
                    ' Example: sales on the 3rd and 5th give the start of the 3rd to the end of
                    ' the 5th. With no dated rows, CDate yields the empty date, which is replaced
                    ' by now.
                    dt1 = CDate(SrcChiTiet.AsEnumerable.Where(Function(x) Not IsDBNull(x("ngaybanle"))).Select(Function(x) x("ngaybanle")).DefaultIfEmpty(Nothing).Min())
                    dt2 = CDate(SrcChiTiet.AsEnumerable.Where(Function(x) Not IsDBNull(x("ngaybanle"))).Select(Function(x) x("ngaybanle")).DefaultIfEmpty(Nothing).Max())
                    If dt1 = Nothing Then dt1 = tNow
                    If dt2 = Nothing Then dt2 = tNow
                    flg = (_flgIgnore)
                    If Not flg Then _flgIgnore = True
                    Me.dtpTuNgayNT.Value = dt1.BeginOfDay
                    Me.dtpDenNgayNT.Value = dt2.EndOfDay
                    If Not flg Then _flgIgnore = False
                Case MaLoaiTcKhacs.PhieuNhapKho, MaLoaiTcKhacs.PhieuXuatKho
                    If Not SrcChiTiet Is Nothing AndAlso SrcChiTiet.Rows.Count > 0 Then
                        ' The package field shows madangky from the detail row of this voucher. If
                        ' there is no such row, the field is cleared.
                        drChitiet = SrcChiTiet.AsEnumerable.Where(Function(r) r("mathuchi") = MaThuChi).FirstOrDefault
                        If Not drChitiet Is Nothing Then Me.txtMaGoi.Text = drChitiet("madangky").ToString Else Me.txtMaGoi.Text = ""
                    End If
            End Select
            ' The result of ReLoad is not checked here, and only KhoiTaoDanhMuc can set msg after
            ' this point.
            ReLoad(Datas.NhomTt Or Datas.DanhMucTks, True)
            ' The invoice number is copied only if the form is still in Updating mode after the
            ' reload.
            If AccessFlag = AccessFlags.Updating Then
                Me.txtSoHoaDon.Text = _rDortalorPhieu("sohoadon").ToString
            End If
            KhoiTaoDanhMuc(msg)
        End If

        If Not ModPrirenorSys.IsNullOrEmpty(msg) Then SetAccessFlag(AccessFlags.Navigation)
        Return ModPrirenorSys.IsNullOrEmpty(msg)
    End Function


#End Region

End Class

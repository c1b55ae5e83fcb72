' Handles the Save and Delete buttons of the voucher form. Save first checks permissions and shows
' a splash progress form. It then calls LuuPhieu and reloads the voucher through DoGetData. After
' that it can export e-invoices for each entry in _lstDortalorPhieu, restore the cash boxes,
' print, and call a stored procedure for certain facility codes. Delete reloads the voucher status
' and checks permissions and edit state. It asks for confirmation and a reason, calls spdelthuchi,
' then writes an audit trail. Both handlers jump to a Contn cleanup label on error, and the value
' "$$$$" in sInfoSave marks a stop that shows no error message.
Imports LrSystemCore
Imports LrHelperCore

Partial Public Class frmThuTienV2
    Inherits Form

#Region "KeyPress"
    Private Sub btnLuu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLuu.Click
        ' Permission checks are skipped when _flgKhongKtQuyen is set. Otherwise the user needs the
        ' use right on QuyenCs plus the add right (Insert mode) or the edit right (other modes).
        ' An automatic run (_flgTuDong) with bKhongKtQuyenKhiTcTuDong set is exempt.
        If Not _flgKhongKtQuyen Then
            If Not ((_flgTuDong AndAlso bKhongKtQuyenKhiTcTuDong) _
                    OrElse (CheckQuyen(LoaiQuyen.Quyen, QuyenCs, ChucNang.IsDung, "", True, "", "", True) AndAlso CheckQuyen(LoaiQuyen.Quyen, QuyenCs, If(AccessFlag = AccessFlags.Insert, ChucNang.IsThem, ChucNang.IsSua), "", True, "", "", True))) Then Return

            ' In Update mode, a voucher whose manv differs from the current user needs the extra
            ' SuaPhThuChiNgKhacLap right; a null manv is read as 0.
            If AccessFlag = AccessFlags.Update AndAlso iNguoiDungID_ <> IsDBNull(_rDortalorPhieu("manv"), 0) AndAlso Not CheckQuyen(LoaiQuyen.Quyen, Quyens.SuaPhThuChiNgKhacLap, ChucNang.IsDung, "", True, "", "", True) Then Return
        End If

        Dim frmCircleProgress As frmSplash = frmSplash.ShowSplashForm("Đang khởi tạo tiến trình....", "Lưu phiếu thu chi", Me.Owner)

        Dim sInfoSave$
        ' flgNew is True only in Update mode and later decides the cash restore and the trangthai
        ' sent to spUpdateBanThanhToan. The entered and change amounts are captured now because
        ' the reload below rewrites those boxes. flgSetCursor makes this handler reset only a wait
        ' cursor it set itself.
        Dim flgNew As Boolean = AccessFlag = AccessFlags.Update, sTienBnDua$ = txtTienBnDua.Text, sTienTraLai$ = txtTienTraLai.Text, flgSetCursor As Boolean = Not IsWaitCursor
        If flgSetCursor Then SetCursor(Cursors.WaitCursor)

        sInfoSave = ""

        WriteLineConsole(Date.Now.ToString("dd/MM/yyyy HH:mm") & ": Step 1", True)

        frmCircleProgress.SetContent("Đang lưu phiếu...")

        Dim flgChamChung As Boolean = False, lstBanThanhToan As List(Of Integer) = Nothing
        ' LuuPhieu reports errors through sInfoSave and can set flgChamChung and lstBanThanhToan;
        ' an error or flgChamChung skips straight to cleanup.
        LuuPhieu(sInfoSave, flgChamChung, lstBanThanhToan)

        If flgChamChung OrElse Not IsNullOrEmpty(sInfoSave) Then GoTo Contn

        Dim flgIg As Boolean = _flgIgnore

        WriteLineConsole(Date.Now.ToString("dd/MM/yyyy HH:mm") & ": Step 2", True)

        frmCircleProgress.SetContent("Đang nạp lại phiếu...")

        ' _flgIgnore is raised around the reload so control handlers do not react to programmatic
        ' changes; the prior value is kept so a caller's setting is not cleared.
        If Not flgIg Then _flgIgnore = True
        Dim fltDatas As Datas = Datas.ThuChiHienTai _
                                Or Datas.ChiTiet _
                                Or Datas.VienPhi _
                                Or Datas.VienPhiDinhXuatChiTiet
        ' In voucher-viewing mode the voucher list is reloaded as well.
        If _viewMode = ViewModes.XemPhieu Then fltDatas = fltDatas Or Datas.DanhSachPhieu
        ' Reloads by the saved voucher's mathuchi; a null value becomes Integer.MinValue.
        DoGetData(MaKCB, IsDBNull(_rDortalorPhieu("mathuchi"), Integer.MinValue), fltDatas, True, sInfoSave)
        If Not flgIg Then _flgIgnore = False

        If Not IsNullOrEmpty(sInfoSave) Then GoTo Contn
        FocusAndSelectAll(txtTienBnDua)


        WriteLineConsole(Date.Now.ToString("dd/MM/yyyy HH:mm") & ": Step 3", True)

        If MaLoaiTc = MaLoaiTCs.Thu AndAlso chkTuDongXuatHD.Checked Then
            frmCircleProgress.SetContent("Đang xuất hóa đơn...")

            Dim flgLoadTenBN As Boolean = True
            ' For this facility code, flgLoadTenBN depends on the HoaDonDienTu right; for every
            ' other code it stays True.
            If sMaCoSoKCB = "19666" Then
                flgLoadTenBN = CheckQuyen(LoaiQuyen.Quyen, "HoaDonDienTu", ChucNang.IsDung, "", True, "", "", True)
            End If

            ' Both branches run the same export, but under a debugger it runs without the Try, so
            ' exceptions break into the debugger instead of being shown as a message.
            If Debugger.IsAttached Then
                ' Export runs when flgLoadTenBN is set and iKhongTuDongXuatHoaDonThue is 0. It
                ' also runs when that setting is 1, StInfo.DoiTuongBHYT is True, and either
                ' DangDieuTri or DungTuyen is True.
                If (flgLoadTenBN AndAlso iKhongTuDongXuatHoaDonThue = 0) _
                    OrElse (iKhongTuDongXuatHoaDonThue = 1 AndAlso StInfo.DoiTuongBHYT AndAlso (StInfo.DangDieuTri OrElse StInfo.DungTuyen)) _
                Then
                    Dim sw As New Stopwatch
                    sw.Start()
                    Dim tempForm As New frmXuatHoaDon(True)
                    tempForm.MaKCB = MaKCB
                    ' One invoice export per entry in _lstDortalorPhieu.
                    For i As Integer = 0 To _lstDortalorPhieu.Count - 1
                        tempForm.XuatHDDTTuDong(_lstDortalorPhieu(i).Item("mathuchi"))
                    Next

                    ' Appends one line per automatic export run to TuDongXuatHoaDon.log, with the
                    ' stopwatch's elapsed milliseconds.
                    SaveLog(Date.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Tự động xuất hóa đơn makcb = '" & MaKCB & "' - Time: " & sw.ElapsedMilliseconds & "s", "TuDongXuatHoaDon.log", "", True)
                    WriteLineConsole(Date.Now.ToString("dd/MM/yyyy HH:mm") & ": Step 3.1", True)
                End If
            Else
                Try
                    If (flgLoadTenBN AndAlso iKhongTuDongXuatHoaDonThue = 0) _
                           OrElse (iKhongTuDongXuatHoaDonThue = 1 AndAlso StInfo.DoiTuongBHYT AndAlso (StInfo.DangDieuTri OrElse StInfo.DungTuyen)) Then
                        Dim sw As New Stopwatch
                        sw.Start()
                        Dim tempForm As New frmXuatHoaDon(True)
                        tempForm.MaKCB = MaKCB
                        For i As Integer = 0 To _lstDortalorPhieu.Count - 1
                            tempForm.XuatHDDTTuDong(_lstDortalorPhieu(i).Item("mathuchi"))
                        Next

                        SaveLog(Date.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Tự động xuất hóa đơn makcb = '" & MaKCB & "' - Time: " & sw.ElapsedMilliseconds & "s", "TuDongXuatHoaDon.log", "", True)
                        WriteLineConsole(Date.Now.ToString("dd/MM/yyyy HH:mm") & ": Step 3.1", True)
                    End If
                Catch ex As Exception
                    ' The splash is made invisible through Opacity while the error dialog is up,
                    ' then restored so the save continues with the next steps.
                    frmCircleProgress.Opacity = 0
                    ErrorMessage("Lỗi khi xuất hóa đơn điện tử: " & ex.ToString, "", False, False)
                    frmCircleProgress.Opacity = 1
                End Try
            End If


        End If

        WriteLineConsole(Date.Now.ToString("dd/MM/yyyy HH:mm") & ": Step 4", True)

        ' When flgNew is False and exactly one voucher was processed, the cash-given and change
        ' boxes get back the values captured before saving. _flgIgnore keeps their change handlers
        ' quiet.
        If Not flgNew AndAlso _lstDortalorPhieu IsNot Nothing AndAlso _lstDortalorPhieu.Count = 1 Then
            frmCircleProgress.SetContent("Đang khôi phục ô tiền bệnh nhân trả lại...")

            Dim flgIn As Boolean = _flgIgnore
            If Not flgIn Then _flgIgnore = True
            txtTienBnDua.Text = sTienBnDua
            txtTienTraLai.Text = sTienTraLai
            If Not flgIn Then _flgIgnore = False
        End If

        ' For this facility code, digital signing is triggered by clicking btnKySo.
        If sMaCoSoKCB = "89338" Then btnKySo.PerformClick()

        ' _flgTuDongIn is True only during the print click, so print handlers can tell automatic
        ' printing from manual. Index 1 prints costs, 2 prints the invoice, and any other index,
        ' including -1, prints the voucher.
        If chkTuDongIn.Checked Then
            frmCircleProgress.SetContent("Đang in phiếu...")

            _flgTuDongIn = True
            If cbxTuDongIn.SelectedIndex = 1 Then
                btnInChiPhi.PerformClick()
            ElseIf cbxTuDongIn.SelectedIndex = 2 Then
                btnInHoaDon.PerformClick()
            Else
                btnInPhieu.PerformClick()
            End If
            _flgTuDongIn = False
        End If

        WriteLineConsole(Date.Now.ToString("dd/MM/yyyy HH:mm") & ": Step 5", True)

        If sMaCoSoKCB = "31031" Then
            frmCircleProgress.SetContent("Đang thực thi Proc spUpdateBanThanhToan...")

            Dim errAllUpdateBanTT$ = "", errTmp$ = ""
            ' Each id is sent with trangthai 1 when flgNew is True and 0 otherwise. Errors are
            ' collected one per line and shown once after the loop, so two failing ids give a
            ' two-line message.
            For Each id As Integer In lstBanThanhToan
                duLieuLamViec_.StoredExec("spUpdateBanThanhToan",
                                          errTmp,
                                          "mathuchi", SqlDbType.Int, id,
                                          "trangthai", SqlDbType.Int, If(flgNew, 1, 0)
                                          )
                If Not IsNullOrEmpty(errTmp) Then
                    errAllUpdateBanTT &= If(errAllUpdateBanTT = "", "", vbNewLine) & errTmp
                End If
            Next
            If Not IsNullOrEmpty(errAllUpdateBanTT) Then
                frmCircleProgress.Opacity = 0
                ErrorMessage("Lỗi khi gọi Proc spUpdateBanThanhToan: " & errAllUpdateBanTT, "", True, True)
                frmCircleProgress.Opacity = 1
            End If
        End If

        WriteLineConsole(Date.Now.ToString("dd/MM/yyyy HH:mm") & ": Step 6", True)

' Cleanup runs on every path: the splash closes and _lstDortalorPhieu is emptied so the next save
' starts from an empty list.
Contn:
        frmSplash.CloseSplashForm()
        _lstDortalorPhieu.Clear()

        If flgSetCursor Then SetCursor(Nothing)

        If Not IsNullOrEmpty(sInfoSave) Then
            If sInfoSave <> "$$$$" Then ErrorMessage(sInfoSave, "", True, True)
        Else
            ' On success an automatic run closes the form, except for a Thu voucher when
            ' bLuuLuonKhiTdThuChi is 3, which stays open.
            If _flgTuDong AndAlso (MaLoaiTc <> MaLoaiTCs.Thu OrElse bLuuLuonKhiTdThuChi <> 3) Then
                Me.Close()
            End If
        End If

    End Sub

    Private Sub btnXoa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnXoa.Click
        ' Reloading the voucher status first makes the checks below use current data; if it fails
        ' the handler exits before any cleanup.
        If Not ReLoad(Datas.TrangThaiPhieu, True) Then Exit Sub

        Dim flgKtQuyen As Boolean = False, flgDatTruocKhongTienMat As Boolean = False
        ' With bSdMBBank set and a voucher flagged dattkhongtienmat whose tienmat is False, the
        ' CpXoaThuChiKTMChuaTT right can replace the edit right below. A null tienmat counts as
        ' True and does not qualify.
        If bSdMBBank AndAlso _rDortalorPhieu IsNot Nothing AndAlso Not CBool(IsDBNull(_rDortalorPhieu("tienmat"), True)) AndAlso Not IsDBNull(_rDortalorPhieu("dattkhongtienmat"), False) Then
            flgKtQuyen = CheckQuyen(LoaiQuyen.Quyen, Quyens.CpXoaThuChiKTMChuaTT, ChucNang.IsDung, "", False, "", "", True)
            flgDatTruocKhongTienMat = True
        End If

        If Not _flgKhongKtQuyen Then
            If Not ((CheckQuyen(LoaiQuyen.Quyen, QuyenCs, ChucNang.IsDung, "", True, "", "", True) AndAlso (flgKtQuyen OrElse CheckQuyen(LoaiQuyen.Quyen, QuyenCs, ChucNang.IsChinhSua, "", True, "", "", True)))) Then Return

            ' Deleting a voucher created by another user needs SuaPhThuChiNgKhacLap, whatever the
            ' access mode.
            If iNguoiDungID_ <> IsDBNull(_rDortalorPhieu("manv"), 0) AndAlso Not CheckQuyen(LoaiQuyen.Quyen, Quyens.SuaPhThuChiNgKhacLap, ChucNang.IsDung, "", True, "", "", True) Then Return
        End If

        Dim sInfoSave$ = ""
        ' A False result or the "$$$$" marker stops the delete; at Contn the marker is not shown
        ' as an error.
        If Not KiemTraTrangThaiSuaPhieu(sInfoSave, True) Then GoTo Contn
        If sInfoSave = "$$$$" Then GoTo Contn

        ' When iDaLamCLSCamXoaPhieuThu is nonzero, any row returned by spchklamclsxoaphieuthu
        ' blocks deletion. The message lists each row's tengd on its own line, prefixed with "  +
        ' ".
        If iDaLamCLSCamXoaPhieuThu <> 0 Then
            Dim tbChk As DataTable = DB.StoredToDatatable(ProcNames.spchklamclsxoaphieuthu, _
                                                    sInfoSave, _
                                "mathuchi", SqlDbType.Int, MaThuChi _
                                        )
            If Not IsNullOrEmpty(sInfoSave) Then
                sInfoSave = "Lỗi khi kiểm tra dịch vụ đã làm CLS: " & sInfoSave
                GoTo Contn
            End If

            If tbChk.Rows.Count > 0 Then
                sInfoSave = StrJoin(tbChk.AsEnumerable().Select(Function(r) r("tengd")).ToArray(), vbNewLine, "  + ", "")
                sInfoSave = "Thiết lập [" & GetMemberName(Function() iDaLamCLSCamXoaPhieuThu) & "] không cho phép bạn xóa phiếu thu khi đã có dịch vụ làm CLS:" & vbNewLine & sInfoSave
                GoTo Contn
            End If
        End If

        ' Cancel is the default button; anything but OK jumps to cleanup without deleting.
        If MsgBox("Bạn có chắc chắn muốn xóa phiếu?", "", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, Nothing, 0) <> DialogResult.OK Then GoTo Contn

        ' A failure loading the reason list is shown but does not stop the delete: sInfoSave is
        ' cleared and sLyDo stays empty.
        Dim sLyDo$ = "", tCbLyDo As DataTable = DB.LayBangTheoTen(TbNames.dmlydohuytc, sInfoSave, "", False, True, "", "")
        If Not IsNullOrEmpty(sInfoSave) Then
            ErrorMessage("Lỗi khi nạp danh mục lý do hủy thu chi: " & sInfoSave, "", True, True)
            sInfoSave = ""
        End If
        If tCbLyDo IsNot Nothing AndAlso tCbLyDo.Rows.Count > 0 Then
            sLyDo = InputBox("Chọn lý do thống kê", "Hủy thu chi", "", -1, -1, FMstyle.ComboBox, True, tCbLyDo, "tenlydohuytc", "malydohuytc", _
                             "Đồng ý", "Bỏ qua", Nothing, Nothing, False, "", False, True, 340, False)
        End If

        ' An empty reason is sent as DBNull, otherwise the selected malydohuytc value. The
        ' procedure's error, if any, lands in sInfoSave and feeds the audit text below.
        DB.StoredExec("spdelthuchi", _
                      sInfoSave, _
                      "mathuchi", SqlDbType.Int, MaThuChi, _
                      "manvhuy", SqlDbType.Int, iNguoiDungID_, _
                      "ngayhuy", SqlDbType.DateTime, Now, _
                      "malydohuytc", SqlDbType.Int, If(sLyDo = "", DBNull.Value, sLyDo), _
                      "lydohuy", SqlDbType.NVarChar, DBNull.Value, _
                      "aihuy", SqlDbType.NVarChar, AiLam()
                      )

        Dim lstDatas As List(Of DataRow) = Nothing
        If SrcChiTiet IsNot Nothing Then
            ' This voucher's detail rows are read from the grid's DataSource when it is grouped,
            ' otherwise from SrcChiTiet, then serialised for the audit log.
            lstDatas = (From r As DataRow In If(grgChiTiet.IsGrouped, grgChiTiet.DataSource, SrcChiTiet).Rows Select r).Where(Function(r) mVal("mathuchi", r) = MaThuChi).ToList()
        End If
        Dim sInfoAllInPhieu As String = ToValsString(_rDortalorPhieu, Nothing, False, False), sInfoAllInChiTiet As String = ""
        If lstDatas IsNot Nothing Then sInfoAllInChiTiet = StrJoin(lstDatas.Select(Function(r) ToValsString(r, Nothing, False, False)).ToArray(), "{/#}" & vbNewLine, "", "")

        ' The audit text records success or the error, the voucher row inside {cp} tags, and the
        ' detail rows inside {ct} tags separated by {/#}. The If(False, Compress(...), ...) always
        ' keeps the uncompressed text.
        Dim s1 As String = <s>
{<%= MaKCB %>} Xóa phiếu <%= DisplayedText(MaLoaiTc) %> {<%= SoPhieu %>} của bệnh nhân {<%= MaKCB %>} ngày {<%= CDate(_rDortalorPhieu("ngay")).ToString("dd/MM/yyyy HH:mm") %>} số tiền {<%= _rDortalorPhieu("sotien") %>} <%= If(IsNullOrEmpty(sInfoSave), "thành công", "thất bại - Lỗi: " & sInfoSave) %>.
{cp}<%= If(False, Compress(sInfoAllInPhieu), sInfoAllInPhieu) %>{/cp}
{ct}
<%= If(lstDatas Is Nothing, "", If(False, Compress(sInfoAllInChiTiet), sInfoAllInChiTiet)) %>
{/ct}
<%= If(DaGuiLenThue, "(Xóa khi hóa đơn đã được gửi lên thuế)", "") %></s>.Value

        LuuVetNguoiDungDb(DB, DuLieuLV.Thu_Chi, s1, KeyLuuVet, , "")

        Dim err$ = ""
        ' Patient money totals are refreshed whether or not the delete succeeded; this call's
        ' error is shown at once and leaves sInfoSave unchanged.
        DB.StoredExec("spupdatetienbenhnhantmp", err, "makcb", SqlDbType.NVarChar, MaKCB)
        If Not IsNullOrEmpty(err) Then ErrorMessage("Lỗi khi gọi Proc spupdatetienbenhnhantmp: " & err, "", True, True)

        If Not IsNullOrEmpty(sInfoSave) Then
            sInfoSave = "Lỗi khi xóa phiếu " & DisplayedText(MaLoaiTc) & ": " & sInfoSave
        Else
            MsgBox("Xóa thành công!", "", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing, 0)
            ' On success the form switches to Delete mode, sets _MaThuChi to Integer.MinValue and
            ' reloads, so the deleted voucher is no longer bound.
            SetAccessFlag(AccessFlags.Delete)
            _MaThuChi = Integer.MinValue
            ReLoad()
        End If

Contn:
        ' InitInterface runs on every path that gets past the status reload, including cancelled
        ' and failed deletes.
        InitInterface()
        If Not IsNullOrEmpty(sInfoSave) AndAlso sInfoSave <> "$$$$" Then
            ErrorMessage(sInfoSave, "", True, True)
        End If
    End Sub
#End Region

End Class

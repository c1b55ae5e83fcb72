' Runs the toolbar actions of the receipt and payment voucher form: deleting the current voucher,
' sending or withdrawing a cancel-approval request, leaving edit mode, and opening the patient
' list, the shift-closing dialog, the advance-request list and the total-adjustment dialog. Delete
' and the cancel-approval toggle follow the same path: reload the voucher state, check rights, ask
' for confirmation, write through a stored procedure or a table save, log to the user audit trail,
' then reload. Each handler gathers errors in one string and shows it once at the end. The list
' popups are kept in a field or found among open forms, so a repeat click restores or minimizes
' the same window.
Imports DataRow = System.Data.DataRow
Imports DataTable = System.Data.DataTable
Imports CommonComponents
Imports LrHelperCore
Imports LrSystemCore
Imports KhoaSo

Partial Public Class frmThuChi
    Inherits System.Windows.Forms.Form


#Region "Khai bao bien"

#End Region


#Region "btn"
#Region "Xóa"
    ''' <summary>
    ''' Deletes the current voucher. It stops if the status reload fails. It then goes through the
    ''' rights checks, KiemTraTrangThaiSuaPhieu, the optional CLS block, confirmation and the reason
    ''' prompt before calling spdelthuchi. After the delete it logs, recalculates gift cards and
    ''' refreshes the patient's temporary advance totals. On success the form returns to an empty
    ''' new-data state.
    ''' </summary>
    Private Sub btnXoa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXoa.Click
        If ReLoad(Datas.TrangThaiPhieu) = False Then Exit Sub

        Dim flgCanXoaChuaTT As Boolean = False, flgChuaTT As Boolean

        If bSdMBBank AndAlso _rDortalorPhieu IsNot Nothing Then
            ' A voucher counts as non-cash and not yet settled when tienmat is false and
            ' dattkhongtienmat is false, read with the defaults True and False.
            flgChuaTT = Not CBool(IsDBNull(_rDortalorPhieu!tienmat, True)) AndAlso Not IsDBNull(_rDortalorPhieu!dattkhongtienmat, False)
            If flgChuaTT Then
                ' This result only widens the delete check below. For such a voucher, holding
                ' CpXoaThuChiKTMChuaTT replaces the ordinary delete right on QuyenCs.
                flgCanXoaChuaTT = CheckQuyen(LoaiQuyen.QuyenChucNang, Quyens.CpXoaThuChiKTMChuaTT, ChucNang.Xem, "", False, "", "", True)

                flgChuaTT = True
            End If
        End If

        If Not _flgKhongKtQuyen Then
            ' OrElse short-circuits, so the delete right on QuyenCs is only asked for when the
            ' special unsettled non-cash right did not already allow the delete.
            If Not CheckQuyen(LoaiQuyen.QuyenChucNang, QuyenCs, ChucNang.Xem, "", True, "", "", True) OrElse Not (flgCanXoaChuaTT OrElse CheckQuyen(LoaiQuyen.QuyenChucNang, QuyenCs, ChucNang.Xoa, "", True, "", "", True)) Then Exit Sub
            ' A voucher recorded by another employee (manv differs from the current user) also
            ' requires SuaPhThuChiNgKhacLap.
            If iNguoiDungID_ <> IsDBNull(_rDortalorPhieu!manv, 0) AndAlso Not CheckQuyen(LoaiQuyen.QuyenChucNang, Quyens.SuaPhThuChiNgKhacLap, ChucNang.Xem, "", True, "", "", True) Then Exit Sub
        End If

        ' Take a separate copy of the gift-card pelrimex before the delete. The recalculation below
        ' runs from this copy, not from whatever the reload leaves in _arMaGiftCard.
        Dim arMaGiftCard = _arMaGiftCard.ToArray

        Dim sError As String = ""

        ' The marker value "$$$$" returned in sError means stop quietly. The final message check
        ' skips it, so no error is shown.
        If KiemTraTrangThaiSuaPhieu(sError, True) Then
            If sError = "$$$$" Then
                'bỏ qua
            Else
                Dim flgCamXoa As Boolean = False
#Region "kiểm tra xem bệnh nhân có dịch vụ đã làm CLS hay không."
                ' Runs only when the setting is non-zero. Each returned row names a service that
                ' blocks the delete. Their first columns are joined one per line into the message,
                ' and the confirmation is skipped.
                If iDaLamCLSCamXoaPhieuThu <> 0 Then
                    Dim tbl = DB.StoredToDatatable(ProcNames.spchklamclsxoaphieuthu, sError, "mathuchi", SqlDbType.Int, MaThuChi)
                    If Not IsNullOrEmpty(sError) Then
                        sError = "Lỗi khi kiểm tra dịch vụ đã làm CLS: " & sError
                        flgCamXoa = True
                    ElseIf tbl.Rows.Count > 0 Then
                        sError = tbl.AsEnumerable.Select(Function(r) r(0)).ToArray.StrJoin(vbCrLf, "  + ", "")
                        sError = "Thiết lập [" & GetMemberName(Function() iDaLamCLSCamXoaPhieuThu) & "] không cho phép bạn xóa phiếu thu khi đã có dịch vụ làm CLS:" & vbCrLf & sError
                        flgCamXoa = True
                    End If
                End If
#End Region
                ' Button2 (Cancel) is the default, so pressing Enter does not delete.
                If Not flgCamXoa AndAlso MsgBox("Bạn có chắc chắn muốn xóa phiếu?", "", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, Nothing, 0) = DialogResult.OK Then
                    Dim ii As Integer = 0
                    Dim sLyDo As String = ""

                    ' If the reason catalog fails to load, the error is only shown. sError is
                    ' cleared so it is not later taken as a delete failure, and the delete goes on
                    ' without a reason prompt.
                    Dim DtLyDoXoaThuChi = DB.LayBangTheoTen(TbNames.dmlydohuytc, sError, "", False, True, "", "")
                    If Not IsNullOrEmpty(sError) Then
                        ErrorMessage("Lỗi khi nạp danh mục lý do hủy thu chi: " & sError, "", True, True)
                        sError = ""
                    End If
                    Dim flgHuyXoa As Boolean = False
                    ' The prompt preselects the first reason in the catalog. Cancelling it sets
                    ' flgHuyXoa, which abandons the delete. On OK, ii receives the chosen reason
                    ' id and sLyDo the typed text.
                    If DtLyDoXoaThuChi IsNot Nothing AndAlso DtLyDoXoaThuChi.Rows.Count > 0 Then
                        Dim iLyDo As Integer = CInt(DtLyDoXoaThuChi.AsEnumerable.Select(Function(r) r("malydohuytc")).FirstOrDefault)
                        If Not InputHelper.InputComboBoxText(DtLyDoXoaThuChi, "malydohuytc", "tenlydohuytc", ExTextComboBox.DropDownStyles.ComboList, iLyDo, "Chọn lý do thống kê", "Hủy thu chi", "", "Nội dung hủy", Me, ii, sLyDo) Then
                            flgHuyXoa = True
                        End If
                    End If

                    If Not flgHuyXoa Then
                        Dim sAudit As String
                        ' If no reason was chosen, ii stays 0 and malydohuytc is sent as DBNull.
                        DB.StoredExec(ProcNames.spdelthuchi, sError, "mathuchi", SqlDbType.Int, MaThuChi, "manvhuy", SqlDbType.Int, iNguoiDungID_,
                                      "ngayhuy", SqlDbType.DateTime, Now(Nothing), "malydohuytc", SqlDbType.Int, If(ii = 0, DBNull.Value, CType(ii, Object)),
                                      "lydohuy", SqlDbType.NVarChar, sLyDo, "aihuy", SqlDbType.NVarChar, AiLam())

                        ' Collects the detail rows with a non-zero madvg. When the grid is grouped
                        ' they come from its data source, otherwise from SrcChiTiet. The result is
                        ' Nothing when there is no detail source.
                        Dim llsDVGuis = If(SrcChiTiet Is Nothing, Nothing, If(grgChiTiet.IsGrouped, grgChiTiet.DataSource, SrcChiTiet).Rows.Cast(Of DataRow).Where(Function(r) Not IsDBNull(r!madvg, 0)).ToList)

                        ' The header snapshot comes from the row still held in memory, so it is
                        ' available after the database row is gone.
                        sAudit = _rDortalorPhieu.ToValsString(Nothing, False, False)
                        Dim sAuditChiTiet = If(llsDVGuis Is Nothing, "", llsDVGuis.AsEnumerable.Select(Function(r) r.ToValsString).ToArray.StrJoin("{/#}" & vbCrLf, "", ""))

                        ' The log text is built whether or not the delete succeeded and records
                        ' the outcome. The header goes inside {cp}. The detail rows go inside
                        ' {ct}, separated by "{/#}" and a line break. A note is added when the
                        ' invoice had already been sent to tax.
                        Dim sNhatKy As String = <s>
{<%= MaKCB %>} Xóa phiếu <%= MaLoaiTc.DisplayedText %> {<%= SoPhieu %>} của bệnh nhân {<%= MaKCB %>} ngày {<%= CDate(_rDortalorPhieu!ngay).ToString("dd/MM/yyyy HH:mm") %>} số tiền {<%= _rDortalorPhieu!sotien %>} <%= If(IsNullOrEmpty(sError), "thành công", "thất bại - Lỗi: " & sError) %>.
{cp}<%= sAudit %>{/cp}
{ct}
<%= If(llsDVGuis Is Nothing, "", sAuditChiTiet) %>
{/ct}
<%= If(DaGuiLenThue, "(Xóa khi hóa đơn đã được gửi lên thuế)", "") %></s>

                        ' Logged before sError is inspected, so failed deletes are recorded too.
                        DB.LuuVetNguoiDungDb(DuLieuLV.ThuChi, sNhatKy, KeyLuuVet, 0, "")

                        'Kiểm tra Giftcard:
                        Dim sErrGC As String = ""
                        ' The recalculation runs whenever the user did not cancel, even if
                        ' spdelthuchi reported an error. Its errors go to their own string and log
                        ' entry, so sError is not changed.
                        If arMaGiftCard IsNot Nothing AndAlso arMaGiftCard.Count > 0 Then
                            ' All pelrimex go in one comma-separated string, e.g. 12 and 15 become "12,
                            ' 15".
                            Dim sMaGiftCard As String = arMaGiftCard.Select(Function(i) CStr(i)).ToArray.StrJoin(", ", "", "")
                            DB.StoredExec(ProcNames.sptinhtiengiftcard, sErrGC, "magiftcard", SqlDbType.NVarChar, sMaGiftCard)
                            If Not IsNullOrEmpty(sErrGC) Then
                                sErrGC = "Lỗi khi tính lại tiền trên Gift Card: " & sErrGC
                                DB.LuuVetNguoiDungDb(DuLieuLV.ThuChi, "{" & MaKCB & "} " & sErrGC, KeyLuuVet, 0, "")

                                ErrorMessage(sErrGC, "", True, True)
                            End If
                        End If


                        'Update lại tạm ứng bn sau khi trừ đi tm tạm được
                        DB.StoredExec(ProcNames.spupdatetienbenhnhantmp, sErrGC, "makcb", SqlDbType.NVarChar, MaKCB)
                        ' Failures here are shown immediately and leave sError unchanged.
                        If Not IsNullOrEmpty(sErrGC) Then ErrorMessage("Lỗi khi gọi Proc " & ProcNames.spupdatetienbenhnhantmp & ": " & sErrGC, "", True, True)

                        ' Integer.MinValue marks "no voucher", so the reload that follows shows an
                        ' empty form.
                        If IsNullOrEmpty(sError) Then
                            SetAccessFlag(LrHelperCore.AccessFlags.NewData)
                            _MaThuChi = Integer.MinValue

                            ReLoad()
                        Else
                            sError = "Lỗi khi xóa phiếu " & MaLoaiTc.DisplayedText & ": " & sError
                        End If
                    End If
                End If
            End If
        End If

        ' Runs on every path that reaches this point, including refused rights, CLS blocks and a
        ' declined confirmation.
        InitInterface()

        If Not IsNullOrEmpty(sError) AndAlso sError <> "$$$$" Then ErrorMessage(sError, "", True, True)
    End Sub
#End Region

#Region "GuiDuyetHuy"
    ''' <summary>
    ''' Toggles the cancel-approval request. If none is pending it adds a row to thuchiduyethuy; if
    ''' one is pending it deletes that row. The state seen before the reload is compared with the
    ''' reloaded state so the toggle cannot run in the wrong direction.
    ''' </summary>
    Private Sub btnGuiDuyetHuy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGuiDuyetHuy.Click

        If Not _flgKhongKtQuyen AndAlso Not CheckQuyen(LoaiQuyen.QuyenChucNang, Quyens.CpGuiDuyetHuyThuChi, ChucNang.Xem, "", True, "", "", True) Then Exit Sub

        Dim sError As String = ""
        ' Captured before the reload so a change made elsewhere in the meantime can be detected.
        Dim flgDaGuiDuyetHuyL = DaGuiDuyetHuy

        If Not ReLoad(Datas.TrangThaiPhieu, True) Then
            Exit Sub
        End If

        If DaKhoaCaPhieu Then
            sError = "Phiếu đã được khóa ca."
        ElseIf DaKhoaCaPhieu Then
            sError = "Phiếu đã được khóa ca."
        ElseIf DaKhoaPhieu Then
            sError = "Phiếu đã được khóa sổ."
        ElseIf DaGuiDuyetHuy AndAlso Not flgDaGuiDuyetHuyL Then
            sError = "Phiếu đã được gửi duyệt hủy vào " & CDate(_rDortalorPhieu!ngayguiduyethuy).ToString("dd/MM/yyyy HH:mm") & "." & vbCrLf & _
                "Xin vui lòng kiểm tra lại!"
        ElseIf Not DaGuiDuyetHuy AndAlso flgDaGuiDuyetHuyL Then
            sError = "Phiếu đã được hủy gửi duyệt hủy." & vbCrLf & "Xin vui lòng kiểm tra lại!"
        ElseIf DaDuyetHuy Then
            sError = "Phiếu đã được duyệt hủy vào " & CDate(_rDortalorPhieu!ngayduyethuy).ToString("dd/MM/yyyy HH:mm") & "." & vbCrLf & _
                "Xin vui lòng kiểm tra lại!"
        End If

        If IsNullOrEmpty(sError) Then
            If Not _flgKhongKtQuyen Then
                ' Sending needs the Sua right on CpGuiDuyetHuyThuChi; withdrawing (below) needs
                ' the Xoa right.
                If Not DaGuiDuyetHuy Then
                    If Not CheckQuyen(LoaiQuyen.QuyenChucNang, Quyens.CpGuiDuyetHuyThuChi, ChucNang.Sua, "", True, "", "", True) Then Exit Sub
                End If

                If DaGuiDuyetHuy Then
                    If Not CheckQuyen(LoaiQuyen.QuyenChucNang, Quyens.CpGuiDuyetHuyThuChi, ChucNang.Xoa, "", True, "", "", True) Then Exit Sub
                End If
            End If

            Dim sConfirm = ""
            Dim sLogText = ""

            If DaGuiDuyetHuy Then
                sConfirm = "Bạn có chắc chắn muốn hủy gửi duyệt hủy cho phiếu [" & SoPhieu & "]?"
                sLogText = "{" & MaKCB & "} Hủy gửi duyệt hủy cho phiếu [" & SoPhieu & "] (mathuchi = " & MaThuChi & ")"
            Else
                sConfirm = "Bạn có chắc chắn muốn gửi duyệt hủy cho phiếu [" & SoPhieu & "]?"
                sLogText = "{" & MaKCB & "} Gửi duyệt hủy cho phiếu [" & SoPhieu & "] (mathuchi = " & MaThuChi & ")"
            End If

            If MsgBox(sConfirm, "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing, 0) = DialogResult.Yes Then
                Dim dtTCGDH As DataTable

                ' Loads the approval rows for this voucher only. Withdrawing expects a row and
                ' marks the first one deleted. Sending expects none and adds a row stamped with
                ' the sender, the time and AiLam().
                dtTCGDH = DB.LayBangTheoTen("thuchiduyethuy", sError, "mathuchi = " & MaThuChi, False, True, "", "")
                If Not IsNullOrEmpty(sError) Then
                    sError = "Lỗi khi nạp dữ liệu bảng thuchiduyethuy: " & sError
                Else
                    If DaGuiDuyetHuy Then

                        If dtTCGDH.Rows.Count = 0 Then
                            sError = "Phiếu đã được gửi duyệt hủy trước trước đó, xin vui lòng kiểm tra lại."
                        Else
                            dtTCGDH.Rows(0).Delete()
                        End If
                    Else

                        If dtTCGDH.Rows.Count > 0 Then
                            sError = "Đã tồn tại dòng dữ liệu trong bảng thuchihuyduyet (Lỗi dữ liệu)."
                        Else
                            Dim rTCGDH As DataRow

                            rTCGDH = dtTCGDH.NewRow

                            rTCGDH!mathuchi = MaThuChi

                            rTCGDH!manvguiduyethuy = iNguoiDungID_
                            rTCGDH!ngayguiduyethuy = Now(Nothing)
                            rTCGDH!aiguiduyethuy = AiLam()

                            dtTCGDH.Rows.Add(rTCGDH)
                        End If
                    End If

                    If IsNullOrEmpty(sError) Then
                        ' Saving the table applies the pending add or delete. The audit log line
                        ' then gets the outcome appended.
                        DB.CNDatatable(dtTCGDH, "thuchiduyethuy", sError, True)

                        sLogText &= If(IsNullOrEmpty(sError), " thành công.", " thất bại. Lỗi: " & vbCrLf & sError)

                        'Lưu vết người dùng:
                        DB.LuuVetNguoiDungDb(DuLieuLV.ThuChi, sLogText, KeyLuuVet, 0, "")

                        If Not IsNullOrEmpty(sError) Then
                            sError = "Lỗi khi lưu dữ liệu: " & sError
                        Else
                            ' DaGuiDuyetHuy is read before the reload on the next line, so the
                            ' message still names the action just performed.
                            MsgBox(If(DaGuiDuyetHuy, "Hủy gửi duyệt hủy", "Gửi duyệt hủy") & " thành công.", "", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing, 0)

                            ReLoad(Datas.TrangThaiPhieu)
                        End If
                    End If
                End If
            End If
        End If

        If Not IsNullOrEmpty(sError) Then
            ErrorMessage(sError, "", True, True)
        End If

    End Sub

#End Region

    ''' <summary>
    ''' In view mode it just closes. Otherwise it drops the edit: a voucher being added has its id
    ''' cleared so the reload comes back empty. Focus then returns to the voucher number. In
    ''' _flgTuDong mode the form closes afterwards.
    ''' </summary>
    Private Sub btnThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThoat.Click
        If IsViewMode Then
            Me.Close()
            Exit Sub
        End If

        If (AccessFlag = LrHelperCore.AccessFlags.AddNew) Then

            _MaThuChi = Integer.MinValue
        End If

        SetAccessFlag(LrHelperCore.AccessFlags.NewData)
        ReLoad()
        txtSoPhieu.Focus()
        txtSoPhieu.SelectAll()

        If _flgTuDong Then
            Me.Close()
        End If
    End Sub
#End Region

#Region "Filter bien nhan"

    ''' <summary>
    ''' The patient list is built once and kept in _frmLocBN until it closes. Thu vouchers use the
    ''' "DsCsThuTien" list. Tam_ung uses ChuaThuTien for both the viewable and the default set, and
    ''' other types use Thuoc_Dv.
    ''' </summary>
    Private Sub btnLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoc.Click
        If _frmLocBN Is Nothing Then
            SetCursor(Cursors.WaitCursor)

            If MaLoaiTc = MaLoaiTCs.Thu Then
                _frmLocBN = New DanhSachBN.frmDanhSachBn("DsCsThuTien") With {.MultiSelect = False, .Text = "Danh sách bệnh nhân", .Icon = My.Resources.IcoDsBenhNhan}
            Else
                Dim dsdangxem = If(MaLoaiTc = MaLoaiTCs.Thu, DanhSachBNs.Source_All Or DanhSachBNs.ChuaThuTienBH Or DanhSachBNs.ChuaThuTienTM, If(MaLoaiTc = MaLoaiTCs.Tam_ung, DanhSachBNs.ChuaThuTien, DanhSachBNs.Thuoc_Dv))
                Dim dsdefault = If(MaLoaiTc = MaLoaiTCs.Thu, DanhSachBNs.ChuaThuTienBH, If(MaLoaiTc = MaLoaiTCs.Tam_ung, DanhSachBNs.ChuaThuTien, DanhSachBNs.Thuoc_Dv))
                _frmLocBN = New DanhSachBN.frmDanhSachBn(dsdangxem, dsdefault)
            End If

            AddHandler _frmLocBN.FormClosed, AddressOf frmLocBN_OnClose
            AddHandler _frmLocBN.Shown, AddressOf frmLocBN_OnShown
            AddHandler _frmLocBN.MaKCBSelected, AddressOf frmLocBN_MaKCBSelected
        End If

        ' Made fully opaque before it is shown or toggled.
        If _frmLocBN.Opacity <> 1 Then
            _frmLocBN.Opacity = 1
        End If

        ' A hidden list opens as a popup under the clicked button. A visible one switches between
        ' minimized and normal on each click.
        If Not _frmLocBN.Visible Then
            DoShowPopup(_frmLocBN, sender, LrSystemCore.ShowPopupDirections.Bottom, 0, 0, False)
        Else
            If _frmLocBN.WindowState = FormWindowState.Minimized Then
                _frmLocBN.WindowState = FormWindowState.Normal
            Else
                _frmLocBN.WindowState = FormWindowState.Minimized
            End If
        End If
    End Sub

#End Region

#Region "Menu Khóa ca"
    ''' <summary>
    ''' Admins may close any ledger; others only Thu_Chi. Holding Shift preselects Thu_Chi,
    ''' otherwise Tam_ung. After a Yes result the voucher status is reloaded and the interface
    ''' refreshed.
    ''' </summary>
    Private Sub btnKhoaSo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKhoaSo.Click
        Dim fm As New frmKhoaSo(If(IsAdmin(), DsKhoaSos.All, DsKhoaSos.Thu_Chi), If(ModifierKeys = Keys.Shift, DsKhoaSos.Thu_Chi, DsKhoaSos.Tam_ung))

        If DoShowDialogPopup(fm, btnKhoaSo, LrSystemCore.ShowPopupDirections.Bottom, 0, 0, False) = DialogResult.Yes Then
            Dim sError As String = ""

            DoGetData(MaKCB, MaThuChi, Datas.TrangThaiPhieu, True, sError)

            If Not IsNullOrEmpty(sError) Then ErrorMessage(sError, "", True, True)

            InitInterface()

        End If
    End Sub

    Private Sub btnDeNghi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeNghi.Click
        ' Only one request list exists: an already open one is reused. Its Tag points back to this
        ' form, and btnDeNghi.Tag holds it until it closes.
        Dim fm = CType(System.Windows.Forms.Application.OpenForms.Cast(Of Form).Where(Function(f) TypeOf f Is frmDsDeNghiTamUng).FirstOrDefault, frmDsDeNghiTamUng)
        If fm Is Nothing Then
            fm = New frmDsDeNghiTamUng() With {.Tag = Me}
            btnDeNghi.Tag = fm

            AddHandler fm.FormClosed, AddressOf btnDeNghi_FormClosed
            AddHandler fm.PreProcessCmdKey, AddressOf btnDeNghi_PreProcessCmdKey
            AddHandler fm.RecordSelected, AddressOf btnDeNghi_RecordSelected

        End If
        If fm.Opacity <> 1 Then
            fm.Opacity = 1
        End If
        If Not fm.Visible Then
            DoShowPopup(fm, sender, LrSystemCore.ShowPopupDirections.Bottom, 0, 0, False)
        Else
            If fm.WindowState = FormWindowState.Minimized Then
                fm.WindowState = FormWindowState.Normal
            Else
                fm.WindowState = FormWindowState.Minimized
            End If
        End If
    End Sub

    Private Sub btnDieuChinhTong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDieuChinhTong.Click
        Dim fm As New DieuChinhTong.frmDieuChinhTong
        If DoShowDialogPopup(fm, sender, LrSystemCore.ShowPopupDirections.Bottom, 0, 0, False) = DialogResult.Yes Then
            Dim sError As String = ""

            Dim _flgIgnoreTmp = _flgIgnore
            If Not _flgIgnoreTmp Then _flgIgnore = True
            ' _flgIgnore is forced on during the reload and reset only if it was off before, so a
            ' value set by an outer caller survives.
            DoGetData(MaKCB, MaThuChi, Datas.DuLieuTienBN, True, sError)
            If Not _flgIgnoreTmp Then _flgIgnore = False

            If Not IsNullOrEmpty(sError) Then ErrorMessage(sError, "", True, True)
        End If
    End Sub
#End Region

#Region "Cửa sổ lọc bệnh nhân, đề nghị tạm ứng"
    Private Sub frmLocBN_OnShown(sender As Object, e As EventArgs)
        ' btnLoc_Click set the wait cursor before building the list.
        SetCursor(Nothing)
    End Sub

    Private Sub frmLocBN_OnClose(sender As Object, e As FormClosedEventArgs)
        ' A closed list is not reused; the next click builds a new one.
        _frmLocBN = Nothing
    End Sub

    Private Sub frmLocBN_MaKCBSelected(sender As Object, e As DanhSachBN.MaKCBSelectedEventArgs)
        ' Picking a patient in the list loads that patient into the form.
        NapBenhNhan(e.MaKCB)
    End Sub

    Private Sub btnDeNghi_FormClosed(sender As Object, e As FormClosedEventArgs)
        btnDeNghi.Tag = Nothing
    End Sub

    Private Sub btnDeNghi_PreProcessCmdKey(sender As Object, e As ProcessCmdKeyEventArgs)
        ' The cashier's shortcut keys also work while the request list has the focus.
        e.Handled = DoProcessCmdKey(e.Msg, e.KeyData)
    End Sub

    Private Sub btnDeNghi_RecordSelected(sender As Object, maDeNghiTamUng As Integer)
        Dim msg As String = ""
        ' Choosing a request builds a voucher from it; any message it returns is shown as an
        ' error.
        LapPhieuTuDeNghi(maDeNghiTamUng, msg)
        If Not IsNullOrEmpty(msg) Then ErrorMessage(msg, "", True, True)
    End Sub
#End Region

End Class

' Prepares and validates the receipt form. For settlement receipts it loads the auto-split
' settings into the cost-type picker, it checks an invoice number against its book's range, and it
' decides whether an existing receipt may still be edited or deleted. Each function reports
' problems through the ByRef msg and returns True only when msg ends empty; every early Exit
' Function returns False. The edit/delete check refreshes the receipt status flags and the patient
' status (StInfo), then runs local and server-side checks in a fixed order and stops at the first
' failure.
Imports LrSystemCore
Imports LrSystemCore.ModPrirenorSys
Imports LrSystemCore.ModChonDanhSach
Imports ThuChi.ModThuChiDefines
Imports LrHelperCore
Imports LrHelperCore.ClsThanhToan
Imports LrHelperCore.ModPrirenorHel
Imports LrSystemCore.ModStringUlt

Partial Public Class frmThuTienV2
    Inherits Form

    ''' <summary>
    ''' Runs only for settlement receipts (ThuThanhToan). It replaces _tbTlTuDongTach with the
    ''' parsed split settings, sorted by thutu, and rebinds mtsLoaiChiPhi. For any other receipt
    ''' type it clears _tbTlTuDongTach and returns True, as long as msg came in empty.
    ''' </summary>
    Private Function NapThietLapTachPhieu(Optional ByRef msg As String = "") As Boolean
        If (MaLoaiTc = LrHelperCore.MaLoaiTCs.ThuThanhToan) Then
            ' Starts the picker's source from the LoaiChiPhiThus enum, keeping only the value and
            ' text columns. tltdtach is added as an Object column so a whole split-setting DataRow
            ' can ride along with each picker item.
            Dim tbLoaiChiPhi As DataTable = ExEnum(Of LrHelperCore.LoaiChiPhiThus).ToDataTable().DefaultView.ToTable("tbLoaiChiPhi", False, "intval", "displayedtext")
            Dim colTlTdTach As New DataColumn("tltdtach", GetType([Object]))
            Dim r As DataRow
            tbLoaiChiPhi.Columns.Add(colTlTdTach)

            ' A database failure is detected only through msg becoming non-empty, not through the
            ' returned table.
            _tbTlTuDongTach = DB.LayBangTheoTen(TbNames.tltachphieuthu, msg, "", False, True, "", "")
            If (Not IsNullOrEmpty(msg)) Then
                msg = "Lỗi khi nạp thiết lập tự động tách phiếu: " & msg
                Exit Function
            End If

            Dim colLstPtThue As New DataColumn("lstptthue", GetType(List(Of Decimal)))
            _tbTlTuDongTach.Columns.Add(colLstPtThue)

            Dim colLstPtThueTxt As New DataColumn("lstptthuetxt", GetType(String))
            _tbTlTuDongTach.Columns.Add(colLstPtThueTxt)

            'Phân tích phần trăm thuế 
            Try
                ' Any bad value in a row throws, including a tax percent that CDec cannot convert.
                ' The catch below turns that into msg and returns False, so one bad row rejects
                ' the whole setting.
                For Each r In _tbTlTuDongTach.Rows
                    Dim stPtThue As String
                    Dim lstPtThue As List(Of Decimal)

                    stPtThue = r("ptthue").ToString()
                    stPtThue = stPtThue.Replace(" ", "")

                    ' Spaces are removed first, then the text is split on ';' and empty pieces are
                    ' dropped. For example, "5; 10;" gives the list {5, 10}, and an empty ptthue
                    ' gives an empty list.
                    lstPtThue = (From x In stPtThue.Split(";"c).ToList() Where x IsNot "" Select CDec(x)).ToList()

                    r("lstptthue") = lstPtThue

                    r("lstptthuetxt") = If(lstPtThue.Count = 0, "",
                                           StrJoin((From x In lstPtThue
                                           Select CObj(x)).ToArray(), "; ", "{", "}"))

                    ' Each comma-separated code list is rewritten as a braced list, apparently for
                    ' matching against braced keys. For example, "1, 2" becomes "1,2" and then
                    ' "{1}, {2}"; a single "7" becomes "{7}". Empty or null fields are left
                    ' unchanged.
                    If (Not IsNullOrEmpty(r("madoituong"))) Then r("madoituong") = "{" & r("madoituong").ToString().Replace(" ", "").Replace(",", "}, {") & "}"
                    If (Not IsNullOrEmpty(r("dangdieutri"))) Then r("dangdieutri") = "{" & r("dangdieutri").ToString().Replace(" ", "").Replace(",", "}, {") & "}"
                    If (Not IsNullOrEmpty(r("maquyenloi"))) Then r("maquyenloi") = "{" & r("maquyenloi").ToString().Replace(" ", "").Replace(",", "}, {") & "}"

                    If (Not IsNullOrEmpty(r("matuyendangky"))) Then r("matuyendangky") = "{" & r("matuyendangky").ToString().Replace(" ", "").Replace(",", "}, {") & "}"
                    If (Not IsNullOrEmpty(r("maloaik"))) Then r("maloaik") = "{" & r("maloaik").ToString().Replace(" ", "").Replace(",", "}, {") & "}"
                    If (Not IsNullOrEmpty(r("makhoan"))) Then r("makhoan") = "{" & r("makhoan").ToString().Replace(" ", "").Replace(",", "}, {") & "}"
                    If (Not IsNullOrEmpty(r("maloaidichvu"))) Then r("maloaidichvu") = "{" & r("maloaidichvu").ToString().Replace(" ", "").Replace(",", "}, {") & "}"

                    If (Not IsNullOrEmpty(r("manhomtachphthu"))) Then r("manhomtachphthu") = "{" & r("manhomtachphthu").ToString().Replace(" ", "").Replace(",", "}, {") & "}"

                    If (Not IsNullOrEmpty(r("sauthanhtoan"))) Then r("sauthanhtoan") = "{" & r("sauthanhtoan").ToString().Replace(" ", "").Replace(",", "}, {") & "}"

                    If (Not IsNullOrEmpty(r("manv"))) Then r("manv") = "{" & r("manv").ToString().Replace(" ", "").Replace(",", "}, {") & "}"

                    ' A row with no thutu gets 999, so it sorts after rows that have an explicit
                    ' order.
                    If (IsDBNull(r("thutu"))) Then r("thutu") = 999
                Next
            Catch ex As Exception
                msg = "Lỗi khi đọc dữ liệu thiết lập tự động tách phiếu: " & ex.ToString()
                Exit Function
            End Try

            _tbTlTuDongTach.DefaultView.Sort = "thutu"
            ' ToTable copies the view in its sorted order, so later loops see the rows in thutu
            ' order. The field now points to the new table.
            _tbTlTuDongTach = _tbTlTuDongTach.DefaultView.ToTable()

            If (bCpNapCpThuTheoTlTach AndAlso _tbTlTuDongTach IsNot Nothing AndAlso _tbTlTuDongTach.Rows.Count > 0) Then
                'Có cấu hình chi phí thu tự động theo thiết lập tách phiếu
                Dim rx As DataRow = Nothing
                For Each r In _tbTlTuDongTach.Rows
                    rx = tbLoaiChiPhi.NewRow()
                    tbLoaiChiPhi.Rows.Add(rx)
                    ' Adds an offset of 100 to split-setting ids so they can sit in the same list
                    ' as the enum values. For example, matdtach 3 appears as 103.
                    rx("intval") = 100 + r("matdtach")
                    rx("displayedtext") = r("tentdtach")
                    rx("tltdtach") = r
                Next

                rx = tbLoaiChiPhi.NewRow()
                tbLoaiChiPhi.Rows.Add(rx)
                ' A catch-all entry for costs no split setting claims. Its tltdtach is left empty
                ' to mark it.
                rx("intval") = 999
                rx("displayedtext") = "Chi phí còn lại không tách phiếu"
                rx("tltdtach") = Nothing
            End If

            'Load list chi phí

            Dim flgFirstTime As Boolean = (mtsLoaiChiPhi.DataSource Is Nothing)
            ' The current selection is saved before rebinding, because setting DataSource can
            ' reset it.
            Dim lstLoaiChiPhi As String = mtsLoaiChiPhi.SelectedString
            Dim flgIgnoreOld As Boolean = _flgIgnore
            ' _flgIgnore is raised while the list is rebound. It is lowered again only if it was
            ' not already set on entry, so an outer caller's suppression survives.
            If (Not flgIgnoreOld) Then _flgIgnore = True
            mtsLoaiChiPhi.DataSource = tbLoaiChiPhi
            ' With chkNhoMayCon checked, the selection is restored: from the ini key on the first
            ' bind, otherwise from the selection saved just before the rebind. With it unchecked,
            ' the selection is cleared.
            If (chkNhoMayCon.Checked) Then
                If (flgFirstTime) Then
                    mtsLoaiChiPhi.SelectedString = mIni_.ReadString(KeyMiniCfgs.LoaiChiPhiThu, "", MIniKey, Nothing)
                Else
                    mtsLoaiChiPhi.SelectedString = lstLoaiChiPhi
                End If
            Else
                mtsLoaiChiPhi.SelectedString = ""
            End If
            If (Not flgIgnoreOld) Then _flgIgnore = False
        Else
            _tbTlTuDongTach = Nothing
        End If

        Return IsNullOrEmpty(msg)

    End Function

    ''' <summary>
    ''' Integer.MinValue marks "no book given". In that case the book comes from txtQuyen, and a
    ''' number may be generated when txtSoHoaDon is empty. If an explicit book is passed with no
    ''' number, the textbox text is used and nothing is generated.
    ''' </summary>
    Private Function KiemTraSoHoaDon(Optional maquyentc As Integer = Integer.MinValue,
                                     Optional sohoadon As String = Nothing,
                                     Optional ByRef msg As String = "") As Boolean

        Dim flgCheckSoQuyen As Boolean = (maquyentc = Integer.MinValue)

        If (maquyentc = Integer.MinValue) Then maquyentc = CInt(txtQuyen.SelectedValue)
        If (IsNullOrEmpty(sohoadon)) Then sohoadon = txtSoHoaDon.Text
        'Kiểm tra hóa đơn
        If flgCheckSoQuyen AndAlso IsNullOrEmpty(txtSoHoaDon.Text) Then
            ' The generated number comes from the receipt's own book in _rDortalorPhieu.
            txtSoHoaDon.Text = ClsThanhToan.SinhSoHoaDonDb(DB, MaLoaiTc, 0, CInt(_rDortalorPhieu("maquyentc")), ModSystem.iNguoiDungID_, "", msg)
            ' A failed generation leaves msg set and returns False before any range check.
            If (Not IsNullOrEmpty(msg)) Then Exit Function
            sohoadon = txtSoHoaDon.Text
        End If
        'Kiểm tra phạm vi quyển thu
        Dim tbDmQuyenTc As DataTable = DB.LayBangTheoTen(TbNames.dmquyentc, msg, "", False, True, "", "")
        If (Not IsNullOrEmpty(msg) OrElse tbDmQuyenTc Is Nothing) Then
            msg = "Lỗi khi nạp danh mục quyển thu chi: " & IsNullOrEmpty(msg, "Dữ liệu Nothing.")
            Exit Function
        End If

        ' A missing book row means the selected book no longer exists in dmquyentc, so validation
        ' stops there.
        Dim rQuyenTC As DataRow = (From x In tbDmQuyenTc.AsEnumerable() Where x(ColNames.maquyentc) = maquyentc).FirstOrDefault()

        If (rQuyenTC Is Nothing) Then
            msg = "Quyển " & DisplayedText(MaLoaiTc) & " không tồn tại hoặc đã bị xóa."
            Exit Function
        End If

        Dim soHDD As Integer = -1
        ' The number must parse as an integer within [somin, somax], with both ends allowed. For
        ' example, with somin 1 and somax 50, "50" passes, while "51" and "12a" fail and focus
        ' moves back to the textbox.
        If Not Integer.TryParse(sohoadon, soHDD) OrElse soHDD < rQuyenTC("somin") OrElse soHDD > rQuyenTC("somax") Then
            msg = "Số hóa đơn trên quyển " & DisplayedText(MaLoaiTc) & " [" & rQuyenTC("tenquyen").ToString() & "] phải là số nguyên có giá trị nằm trong khoảng [" & rQuyenTC("somin").ToString() & "; " & rQuyenTC("somax").ToString() & "]."
            FocusAndSelectAll(txtSoHoaDon)
            Exit Function
        End If

        Return IsNullOrEmpty(msg)

    End Function

    ''' <summary>
    ''' Checks run in order and stop at the first failure. The order is: local status flags, patient
    ''' status, the system lock date, cost locks, the per-receipt shift lock, and finally the server
    ''' check, which may ask the user to confirm. xoaPhieu switches the rules and the wording from
    ''' editing to deleting.
    ''' </summary>
    Private Function KiemTraTrangThaiSuaPhieu(Optional ByRef msg As String = "", Optional xoaPhieu As Boolean = False) As Boolean
        Dim rStatus As DataRow = Nothing
        ' When KiemTraCoTrangThaiDb returns False, no further status checks run. The result is
        ' True unless that call itself set msg.
        If ClsThanhToan.KiemTraCoTrangThaiDb(DB, MaKCB, msg, rStatus) = False Then Return IsNullOrEmpty(msg)
        Dim strAct As String = If(xoaPhieu, "xóa", "sửa")

        ' Reloads the receipt status flags (DaThanhToanMB, DaKhoaSo, DaDuyetHuy and the others) so
        ' the checks below use current data.
        DoGetData(MaKCB, MaThuChi, Datas.TrangThaiPhieu, True, msg)
        If (Not IsNullOrEmpty(msg)) Then Exit Function

        ' The cancel-approval workflow applies to every receipt type when the setting is 2, and
        ' only to settlement receipts when it is 1.
        Dim coDuyetHuyThuChi As Boolean = (ModThietLap.sdChucNangDuyetHuyThuChi = 2 OrElse (ModThietLap.sdChucNangDuyetHuyThuChi = 1 AndAlso MaLoaiTc = LrHelperCore.MaLoaiTCs.ThuThanhToan))
        If DaThanhToanMB Then
            msg = "Phiếu đã được thanh toán không tiền mặt"
            InitInterface()
        ElseIf DaKhoaSo Then
            msg = "Phiếu đã được khóa sổ thu chi (khóa ca thu chi)."
            InitInterface()
        ElseIf (Not xoaPhieu AndAlso coDuyetHuyThuChi AndAlso ModThietLap.sdChucNangDuyetSuaThuChi = 0 AndAlso DaDuyetHuy) Then
            msg = "Phiếu đã được duyệt hủy."
            InitInterface()
        ElseIf (Not xoaPhieu AndAlso coDuyetHuyThuChi AndAlso ModThietLap.sdChucNangDuyetSuaThuChi = 0 AndAlso DaGuiDuyetHuy) Then
            msg = "Phiếu đã được gửi duyệt hủy."
            InitInterface()
        ElseIf (xoaPhieu OrElse ModThietLap.sdChucNangDuyetSuaThuChi = 1) AndAlso (coDuyetHuyThuChi AndAlso Not DaDuyetHuy) Then
            msg = "Phiếu chưa được duyệt " & If(xoaPhieu, "hủy", "sửa") & " bạn không thể " & If(xoaPhieu, "hủy", "sửa") & "."
            InitInterface()
        ElseIf DaGuiLenThue AndAlso (xoaPhieu OrElse Not _flgKhongKtQuyen AndAlso Not CheckQuyen(LoaiQuyen.BaoCao, Quyens.SuaDortalorPhThuChiDaGuiLenThue, ChucNang.TAMTHU, "", False, "", "", True)) Then
            msg = "Phiếu đã được gửi lên thuế."
            InitInterface()
        ElseIf Not IsDBNull(_rDortalorPhieu("ngayhuy")) Then
            msg = "Phiếu đã xóa, bạn không thể thực hiện thao tác này."
            InitInterface()
        End If
        If Not IsNullOrEmpty(msg) Then Exit Function

        ' Refreshes StInfo so the discharge and payment checks below use the patient's current
        ' state.
        StInfo.RefreshData(LayTrangThaiBNOptions.dm Or _
                         LayTrangThaiBNOptions.capnhat, msg)

        If Not IsNullOrEmpty(msg) Then Exit Function

        '4. kiểm tra cho sửa thì kiểm tra trạng thái của bệnh nhân
        If MaLoaiTc = LrHelperCore.MaLoaiTCs.ThuTamThu AndAlso iCpTamThuSauRaVien = 0 AndAlso StInfo.DangKyRaVien Then
            msg = "Thiết lập " & GetMemberName(Function() iCpTamThuSauRaVien) & " không cho phép bạn " & strAct & " phiếu tạm thu cho bệnh nhân đã đăng ký ra viện (Kết thúc khám bệnh)."
        ElseIf (chkSauThanhToan.Checked <> StInfo.DaThanhToan) Then
            msg = "Bệnh nhân " & If(StInfo.DaThanhToan, "đã", "chưa") & " thanh toán ra viện, bạn không thể " & strAct & " phiếu " & DisplayedText(MaLoaiTc) & " lập " & If(chkSauThanhToan.Checked, "sau", "trước") & " thanh toán."
        End If
        If Not IsNullOrEmpty(msg) Then Exit Function

        'Kiểm tra nếu ngày khóa thì chỉ cho thu từ ngày đó trở lên
        If ModPrirenorHel.KiemTraKhoaHeThong(CDate(_rDortalorPhieu("ngay"))) Then
            Dim dtSvNow As Date = ModSoldarenHel.Now(Nothing)
            ' The month shown is the one before the server's current month. A server month of 3
            ' shows 2 of the same year, and month 1 shows 12 of the previous year.
            msg = "Thiết lập " & GetMemberName(Function() iNgayKhoaHeThong) & " đã khóa hệ thống, bạn không thể " & strAct & " phiếu được lập từ " & dtSvNow.AddMonths(-1).Month & "/" & dtSvNow.AddMonths(-1).Year & " trở về trước."
            Exit Function
        End If

        'Kiểm tra khóa dịch vụ
        If MaLoaiTc = LrHelperCore.MaLoaiTCs.ThuThanhToan Then
            Dim tbChiPhi As DataSet = DB.StoredToDataset("spchkkhoachiphitc", msg, "mathuchi", SqlDbType.Int, MaThuChi)
            If (Not IsNullOrEmpty(msg) OrElse tbChiPhi Is Nothing) Then
                msg = "Lỗi khi kiểm tra khóa chi phí: " & IsNullOrEmpty(msg, "Dữ liệu Nothing.")
                Exit Function
            End If

            ' The procedure returns a flag in the first row of table 0, and table 1 lists the
            ' locked costs. Each locked cost is added to msg as code, name and description on its
            ' own line.
            If CBool(tbChiPhi.Tables(0).Rows(0)("dakhoa")) Then
                'Đã khóa dịch vụ, tìm lý do trả về

                msg = "Bệnh nhân có các chi phí sau (thuộc phiếu) đã được khóa chi phí, bạn không thể " & strAct & " phiếu thu: "

                Dim rLyDo() As String = (From x As DataRow In tbChiPhi.Tables(1).AsEnumerable() Where True Select JoinStrings(CStr(x("mact")), " >> ", CStr(x("tenchiphi")), " >>>> ", CStr(x("diengiai")))).ToArray()
                msg &= StrJoin(rLyDo, "", vbNewLine & "  + ", "")

                Exit Function

            End If
        End If

        If iSdKhoaCaThuChiTheoPhieu = 1 Then
            Dim tbPhieu As DataTable = DB.StoredToDatatable(ProcNames.spchkkhoacatheophieu, msg, "mathuchi", SqlDbType.Int, MaThuChi)
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi kiểm tra trạng thái khóa ca (theo phiếu): " & msg
                Exit Function
            ElseIf Not IsNullOrEmpty(tbPhieu.Rows(0)("makhoaca")) Then
                ' The shift-lock id is copied into _rDortalorPhieu, so the form's row reflects the
                ' lock found on the server.
                _rDortalorPhieu("makhoaca") = tbPhieu.Rows(0)("makhoaca")
                msg = "Phiếu đã được khóa ca (theo phiếu) bởi nhân viên [" & tbPhieu.Rows(0)("tennv").ToString() & "] ngày " & CDate(tbPhieu.Rows(0)("ngay")).ToString("dd/MM/yyyy HH:mm")
                Exit Function
            End If
        End If

        Dim tbResult As DataTable = DB.StoredToDatatable(ProcNames.spchksuaphieuthuchi, msg, "mathuchi", SqlDbType.Int, MaThuChi, "xoaphieu", SqlDbType.Bit, xoaPhieu)

        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi kiểm tra trạng thái: " & msg
            Exit Function
        End If

        ' The server's final verdict: a non-empty msg column blocks the action as it is.
        msg = tbResult.Rows(0)("msg").ToString()
        If Not IsNullOrEmpty(msg) Then Exit Function

        Dim alertMsg As String = tbResult.Rows(0)("alert").ToString()
        If Not IsNullOrEmpty(alertMsg) Then
            ' A non-empty alert only warns the user. Answering anything but Yes sets msg to a
            ' fixed marker instead of error text, so the function returns False without a real
            ' error message.
            If ModMsgBox.MsgBox(alertMsg & vbNewLine & "Bạn có chắc chắn muốn tiếp tục?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing, 0) <> DialogResult.Yes Then
                msg = "$$$$"
                Exit Function
            End If
        End If

        Return IsNullOrEmpty(msg)
    End Function
End Class

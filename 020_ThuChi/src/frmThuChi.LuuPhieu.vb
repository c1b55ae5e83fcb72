' Saves the receipt (Thu), payment (Chi) or other voucher edited on frmThuChi for the patient
' record MaKCB, possibly as several vouchers. LuuPhieu reloads defaults, runs local checks,
' spchktruocluuthuchi, user prompts and a staleness check on the selected cost rows. It then
' builds dchoitructiep, which maps each future voucher's cost rows to the split rule row behind
' it, and merges entries that share a magom. Each entry is saved from a fresh copy of the header
' template: numbers, header, details, adjustments and money sources. Later steps store defaults,
' run automatic refunds and STT numbering, and refresh patient totals; every failure jumps to
' Kethuc.
Imports LrSystemCore
Imports LrHelperCore
Imports LrEnumsCore
Imports CommonComponents.IniFileVB
Imports LrComponents
Imports DanhSachBN

Partial Public Class frmThuChi
    Inherits System.Windows.Forms.Form

#Region "Kiểm tra trạng thái"
    ''' <summary>
    ''' Saves the voucher on the form, possibly split into several vouchers. It returns True only
    ''' when cancel is False and msg is empty. cancel is set when the user declines a prompt.
    ''' lstMaThuChiOut always receives the pelrimex written during this call, even when it fails.
    ''' </summary>
    Private Function LuuPhieu(ByRef msg As String, ByRef cancel As Boolean, ByRef lstMaThuChiOut As List(Of Integer)) As Boolean
        ' Captured once at the start, because the success path switches the form to
        ' AccessFlags.Read only at the very end. Every voucher in the save loop therefore sees the
        ' same insert-or-update decision.
        Dim flgThemMoi = (AccessFlag = AccessFlags.Insert)
        ' Set just before the save loop by comparing txtSoHoaDon with the stored sohoadon. It
        ' decides whether the invoice-number generator for the book is reset or only advanced, and
        ' it adds a note to the audit entry.
        Dim flgSuaDoiSoHD As Boolean
        Dim flgChiHoanUngTuDong As Boolean = False
        ' Keeps the table that holds the form's edited header row. Each voucher in the loop starts
        ' from dt.Copy().Rows(0), so the form values act as a template for every voucher. On a
        ' failed insert, Kethuc points _rDortalorPhieu back at dt.Rows(0).
        Dim dt As DataTable = _rDortalorPhieu.Table ' lưu lại cấu trúc table

        ' Receives each voucher's mathuchi before its header is written. This lets the rollback at
        ' Kethuc also delete a voucher whose header save failed part way.
        Dim lstMaThuChi As New List(Of Integer)
        Dim thongBao As String = ""
        ' msg is ByRef and most steps decide success by testing it for emptiness, so it must start
        ' empty.
        msg = ""
        WriteLineConsole($"{Date.Now.ToString("dd/MM/yyyy HH:mm")}: Step 1 - 1", True)
        ' A False result leaves the reason in msg. The sentinel "$$$$" also stops the save and
        ' stays in msg, so the function returns False without writing anything; on insert
        ' lstMaThuChi is still empty, so nothing is deleted.
        If Not KiemTraTrangThaiLuuPhieu(msg) Then GoTo Kethuc
        ' Không lưu do cha đã lưu
        If msg = "$$$$" Then GoTo Kethuc

        WriteLineConsole($"{Date.Now.ToString("dd/MM/yyyy HH:mm")}: Step 1 - 2", True)
        ' Refreshes the amounts held by the form before they are checked. Receipts reload
        ' MacDinhThu. Payments reload MacDinhChi only when per-cost payment (iCpChiTienTheoChiPhi
        ' = 1) is used for a refund whose dtcChiTien grid is visible; every other payment reloads
        ' MacDinhTien.
        If MaLoaiTc = MaLoaiTCs.Thu Then
            If Not ReLoad(Datas.MacDinhThu, False) Then msg = "Lỗi khi nạp lại dữ liệu." : GoTo Kethuc
        ElseIf MaLoaiTc = MaLoaiTCs.Chi Then
            If ModThietLap.iCpChiTienTheoChiPhi = 1 AndAlso chkChiTraLai.Checked AndAlso dtcChiTien.Visible Then
                If Not ReLoad(Datas.MacDinhChi, False) Then msg = "Lỗi khi nạp lại dữ liệu." : GoTo Kethuc
            Else
                If Not ReLoad(Datas.MacDinhTien) Then msg = "Lỗi khi nạp lại dữ liệu." : GoTo Kethuc
            End If
        End If

        WriteLineConsole($"{Date.Now.ToString("dd/MM/yyyy HH:mm")}: Step 1 - 3", True)
        ' Kiểm tra nhập liệu
        If Not ValidateData(msg) Then GoTo Kethuc

        ' -1 means no special payment type and is stored as DBNull, both in the check call and in
        ' the header. The checkboxes are tested in a fixed order, so if several are ticked the
        ' first one in the chain wins.
        Dim maloaiphieuchi As Integer = -1
        If MaLoaiTc = MaLoaiTCs.Chi Then
            If chkChiTienCom.Checked Then
                maloaiphieuchi = ModEnumUlt.IntVal(MaLoaiPhieuChis.ChiTienCom)
            ElseIf chkChiTraLai.Checked Then
                maloaiphieuchi = ModEnumUlt.IntVal(MaLoaiPhieuChis.TraLai)
            ElseIf chkChiNgoaiVien.Checked Then
                maloaiphieuchi = ModEnumUlt.IntVal(MaLoaiPhieuChis.NgoaiVien)
            ElseIf chkChiHoTroNgheo.Checked Then
                maloaiphieuchi = ModEnumUlt.IntVal(MaLoaiPhieuChis.HoTroNgheo)
            ElseIf chkChiHoanUng.Checked Then
                maloaiphieuchi = ModEnumUlt.IntVal(MaLoaiPhieuChis.HoanUng)
            Else
                maloaiphieuchi = -1
            End If
        End If

        ' Server-side pre-save check. The first row's msg column carries a blocking error and its
        ' alt column carries a warning that the user must confirm. A non-empty msg, a Nothing
        ' table or a table with no rows all abort the save.
        Dim tbKiemTra As DataTable = DB.StoredToDatatable(ProcNames.spchktruocluuthuchi, msg,
                             "makcb", SqlDbType.NVarChar, MaKCB,
                             "maloaitc", SqlDbType.Int, ModEnumUlt.IntVal(MaLoaiTc),
                             "maloaiphieuchi", SqlDbType.Int, If(maloaiphieuchi = -1, DBNull.Value, maloaiphieuchi),
                             "sauthanhtoan", SqlDbType.Bit, _rDortalorPhieu("sauthanhtoan"),
                             "ngay", SqlDbType.DateTime, _rDortalorPhieu("ngay"),
                             "maquyentc", SqlDbType.Int, _rDortalorPhieu("maquyentc"),
                             "mahinhthuctt", SqlDbType.Int, _rDortalorPhieu("mahinhthuctt"),
                             "malydotc", SqlDbType.Int, _rDortalorPhieu("malydotc"),
                             "suaphieu", SqlDbType.Bit, AccessFlag = AccessFlags.Update)
        If Not ModPrirenorSys.IsNullOrEmpty(msg) OrElse tbKiemTra Is Nothing OrElse tbKiemTra.Rows.Count = 0 Then
            msg = "Lỗi khi thực thi Proc spchktruocluuthuchi: " & ModPrirenorSys.IsNullOrEmpty(msg, "Dữ liệu Nothing.")
            GoTo Kethuc
        ElseIf tbKiemTra.Rows(0)("msg").ToString() <> "" Then
            msg = tbKiemTra.Rows(0)("msg").ToString()
            GoTo Kethuc
        End If

        ' For a warning in alt, answering anything but Yes sets cancel. The save then stops
        ' without an error message, and an insert rolls back nothing because no voucher has been
        ' written yet.
        If tbKiemTra.Rows(0)("alt").ToString() <> "" Then
            Dim thongbao1 As String = tbKiemTra.Rows(0)("alt").ToString()
            If Not (ModPrirenorSys.IsNullOrEmpty(thongbao1) OrElse
                    ModMsgBox.MsgBox(thongbao1, "", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing, 0) = DialogResult.Yes) Then
                cancel = True
                GoTo Kethuc
            End If
        End If

        ' With bbNhapNoiDungThuChi = 2, an empty noidungtc does not block the save. The user must
        ' confirm it with OK, and any other answer cancels.
        If ModThietLap.bbNhapNoiDungThuChi = 2 AndAlso ModPrirenorSys.IsNullOrEmpty(_rDortalorPhieu("noidungtc")) Then
            Dim ns As String = "Bạn chưa nhập nội dung thu chi." & vbCrLf & "Bạn có chắc chắn muốn để trống nội dung thu chi?"
            If ModMsgBox.MsgBox(ns, Me.Text, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing, 0) <> DialogResult.OK Then
                cancel = True
                GoTo Kethuc
            End If
        End If

        WriteLineConsole($"{Date.Now.ToString("dd/MM/yyyy HH:mm")}: Step 1 - 4", True)

        ' Under bBbCoTienThuMoiChoChi, a manual payment voucher needs some earlier money from the
        ' patient. Example: tongtamthu 0 and tongthu 0 give a sum of 0, so the save is refused.
        ' Automatic saves and the HoTroNgheo and NgoaiVien types skip this rule.
        If MaLoaiTc = MaLoaiTCs.Chi AndAlso bBbCoTienThuMoiChoChi AndAlso Not _flgTuDong AndAlso
                 Not chkChiHoTroNgheo.Checked AndAlso Not chkChiNgoaiVien.Checked Then
            If _tbTienBN.Rows(0)("tongtamthu") + _tbTienBN.Rows(0)("tongthu") = 0 Then
                msg = $"Thiết lập {ModPrirenorSys.GetMemberName(Function() bBbCoTienThuMoiChoChi)} chỉ cho phép bạn lập phiếu chi cho bệnh nhân khi bệnh nhân đã có phiếu tạm thu, thu."
                GoTo Kethuc
            End If
        End If

        ' bCamChiTraLaiQuaTien caps what may be paid out. An advance refund (HoanUng) is compared
        ' with tienchihu. A per-cost refund is checked row by row. Any other payment is compared
        ' with tienchicl. Example: tienchicl 150000 and TienPhieu 200000 give the error.
        If MaLoaiTc = MaLoaiTCs.Chi AndAlso Not _flgTuDong AndAlso
            bCamChiTraLaiQuaTien AndAlso Not chkChiHoTroNgheo.Checked AndAlso Not chkChiNgoaiVien.Checked Then
            ' A DBNull tienchihu counts as 0, so any positive amount fails this check. The limit
            ' is rounded with iDinhDangTienThu before the comparison.
            If chkChiHoanUng.Checked AndAlso TienPhieu > ModPrirenorSys.Round(CDec(ModPrirenorSys.IsDBNull(_tbTienMacDinh.Rows(0)("tienchihu"), 0)), iDinhDangTienThu) Then
                msg = $"Thiết lập {ModPrirenorSys.GetMemberName(Function() bCamChiTraLaiQuaTien)} không cho phép bạn lập phiếu chi hoàn ứng với số tiền {ModHieuSys.FormatNumber(TienPhieu, iDinhDangTienThu, 0, False)} vượt quá số tiền có thể chi hoàn ứng cho bệnh nhân {ModHieuSys.FormatNumber(ModPrirenorSys.IsDBNull(_tbTienMacDinh.Rows(0)("tienchihu"), 0), iDinhDangTienThu, 0, False)}."
                GoTo Kethuc
            End If
            If chkChiTraLai.Checked AndAlso iCpChiTienTheoChiPhi = 1 Then
                ' Each ticked content row must satisfy tienchi <= tiendathu, with DBNull read as
                ' 0. The first row that breaks this ends the save, and its cost name, voucher
                ' number, date and ids appear in the message.
                For Each rowCt As DataRow In SrcChiTiet.Rows
                    If grgChiTiet.IsContentRow(rowCt) AndAlso CBool(ModPrirenorSys.IsDBNull(rowCt("chitien"), False)) AndAlso
                        ModPrirenorSys.IsDBNull(rowCt("tienchi"), 0) > ModPrirenorSys.IsDBNull(rowCt("tiendathu"), 0) Then
                        msg = $"Bạn không thể chi trả lại trên chi phí {rowCt("tenhh")} (Số phiếu: {rowCt("sophieu").ToString()}; Ngày: {CDate(rowCt("ngay")).ToString("dd/MM/yyyy")}; mahh: {rowCt("mahh").ToString()}; maview: {rowCt("maview").ToString()}) với số tiền {ModHieuSys.FormatNumber(rowCt("tienchi"), iDinhDangTienThu, 0, False)} lớn hơn số tiền đã thu trên chi phí {ModHieuSys.FormatNumber(rowCt("tiendathu"), iDinhDangTienThu, 0, False)}"
                        GoTo Kethuc
                    End If
                Next
            Else
                If Not chkChiHoanUng.Checked AndAlso TienPhieu > ModPrirenorSys.Round(CDec(ModPrirenorSys.IsDBNull(_tbTienMacDinh.Rows(0)("tienchicl"), 0)), iDinhDangTienThu) Then
                    msg = $"Thiết lập {ModPrirenorSys.GetMemberName(Function() bCamChiTraLaiQuaTien)} không cho phép bạn lập phiếu chi với số tiền {ModHieuSys.FormatNumber(TienPhieu, iDinhDangThanhTien_, 0, False)} vượt quá số tiền có thể trả lại cho bệnh nhân {ModHieuSys.FormatNumber(ModPrirenorSys.IsDBNull(_tbTienMacDinh.Rows(0)("tienchicl"), 0), iDinhDangTienThu, 0, False)}."
                    GoTo Kethuc
                End If
            End If
        End If

        ' Editing an existing receipt is refused when spchkkhoachiphitc reports that costs on it
        ' are locked. Tables(0) holds the overall dakhoa flag. Tables(1) lists each cost, and only
        ' the locked ones are named in the message.
        If MaLoaiTc = MaLoaiTCs.Thu AndAlso AccessFlag = AccessFlags.Update Then
            Dim dsdata = DB.StoredToDataset("spchkkhoachiphitc", msg,
                                             "mathuchi", SqlDbType.Int, MaThuChi)
            If Not (ModPrirenorSys.IsNullOrEmpty(msg) AndAlso dsdata IsNot Nothing) Then
                msg = "Lỗi khi kiểm tra khóa chi phí: " & ModPrirenorSys.IsNullOrEmpty(msg, "Dữ liệu Nothing.")
                GoTo Kethuc
            End If

            If dsdata.Tables(0).Rows(0)("dakhoa") Then
                msg = "Bệnh nhân có các chi phí sau (thuộc phiếu) đã được khóa chi phí, bạn không thể sửa phiếu thu: "
                Dim cpDaKhoa = (From rowKhoa In dsdata.Tables(1)
                                Where CBool(ModPrirenorSys.IsDBNull(rowKhoa("dakhoa"), 0))
                                Select ModPrirenorSys.StrJoin(Of String)({rowKhoa("tenhh").ToString(), rowKhoa("ngay").ToString()}, " - ", "", "")).ToArray
                msg &= ModPrirenorSys.StrJoin(Of String)(cpDaKhoa, "", vbCrLf & "  + ", "")
                GoTo Kethuc
            End If
        End If

        ' DaChon holds the ticked content rows of the grid that fits the voucher type. Other
        ' payment kinds get an empty array, so they carry no cost details from the grid.
        Dim DaChon() As DataRow = Nothing
        If MaLoaiTc = MaLoaiTCs.Thu Then
            DaChon = (From rowChon In SrcChiTiet Where grdThu.IsContentRow(rowChon) AndAlso CBool(ModPrirenorSys.IsDBNull(rowChon("chitien"), False))).ToArray
        ElseIf MaLoaiTc = MaLoaiTCs.Chi AndAlso iCpChiTienTheoChiPhi <> 0 AndAlso chkChiTraLai.Checked Then
            DaChon = (From rowChon In SrcChiTiet Where grgChiTiet.IsContentRow(rowChon) AndAlso CBool(ModPrirenorSys.IsDBNull(rowChon("chitien"), False))).ToArray
        Else
            DaChon = New DataRow() {}
        End If

        ' Unless reloading is turned off by _flgKhongNapLaiDlTruocLuu, each ticked row is matched
        ' against the freshly loaded _tbChiTiet. The loop stops at the first row that is missing,
        ' whose item or quantity differs, or whose ticked amount changed.
        If Not _flgKhongNapLaiDlTruocLuu AndAlso MaLoaiTc = MaLoaiTCs.Thu Then
            ' Kiểm tra nếu dữ liệu được tìm thấy trong database thì thông báo đã thanh toán ở quầy.
            For Each rowDaChon In DaChon
                ' Tìm dòng trong bảng chi tiết để kiểm tra đã được thanh toán chưa
                Dim erow = (From trow In _tbChiTiet Where trow.Equals(rowDaChon)).FirstOrDefault
                If erow Is Nothing Then
                    msg = $"Chi phí [{rowDaChon("tenhh").ToString()}] (Số phiếu: {rowDaChon("sophieu").ToString()}; Ngày: {CDate(rowDaChon("ngay")).ToString("dd/MM/yyyy HH:mm")}) không tồn tại hoặc đã được thu hết tiền, xin vui lòng kiểm tra lại."
                    Exit For
                End If
                If Not (erow("mahh").Equals(rowDaChon("mahh")) AndAlso erow("ladichvu").Equals(rowDaChon("ladichvu"))) OrElse
                    Not erow("soluongraw").Equals(rowDaChon("soluongraw")) OrElse
                    Not erow("soluong").Equals(rowDaChon("soluong")) Then
                    msg = $"Chi phí [{rowDaChon("tenhh").ToString()}] (Số phiếu: {rowDaChon("sophieu").ToString()}; Ngày: {CDate(rowDaChon("ngay")).ToString("dd/MM/yyyy HH:mm")}) đã bị sửa đổi, xin vui lòng kiểm tra lại."
                    Exit For
                End If
                ' AndAlso binds tighter than OrElse, so each amount is compared only when its own
                ' part (thubn, thuch, thudc) is ticked. Example: thubn False with a changed tienbn
                ' does not trigger the message.
                If CBool(rowDaChon("thubn")) AndAlso Not erow("tienbn").Equals(rowDaChon("tienbn")) OrElse
                    CBool(rowDaChon("thuch")) AndAlso Not erow("tiench").Equals(rowDaChon("tiench")) OrElse
                    CBool(rowDaChon("thudc")) AndAlso Not erow("tiendc").Equals(rowDaChon("tiendc")) Then
                    msg = $"Tiền bệnh nhân phải nộp trên chi phí [{rowDaChon("tenhh").ToString()}] (Số phiếu: {rowDaChon("sophieu").ToString()}; Ngày: {CDate(rowDaChon("ngay")).ToString("dd/MM/yyyy HH:mm")}) đã thay đổi, xin vui lòng kiểm tra lại."
                    Exit For
                End If
            Next

            ' The total adjustment is read again from spgettiendctong; on insert mathuchi is
            ' passed as DBNull. If it differs from the header, the header and the checkbox caption
            ' are updated. A zero value unticks the box, and msg is set so the user sees the new
            ' figure before saving again.
            If chkGomDcTong.Checked Then
                thongBao = ""
                ' Cập nhật số tiền điều chỉnh tổng mới nhất
                Dim tiendctong As Double = DB.StoredExecuteScalar("spgettiendctong", thongBao,
                                                        "makcb", SqlDbType.NVarChar, MaKCB,
                                                        "mathuchi", SqlDbType.Int, If(AccessFlag = AccessFlags.Insert, DBNull.Value, MaThuChi),
                                                        "maloaitc", SqlDbType.Int, ModEnumUlt.IntVal(MaLoaiTc))
                If Not ModPrirenorSys.IsNullOrEmpty(thongBao) Then
                    msg = "Lỗi khi nạp tiền điều chỉnh tổng: " & thongBao
                    GoTo Kethuc
                ElseIf tiendctong <> ModPrirenorSys.IsDBNull(_rDortalorPhieu("tiendctong"), 0) Then
                    _rDortalorPhieu("tiendctong") = tiendctong
                    If tiendctong = 0 Then
                        chkGomDcTong.Checked = False
                    End If
                    ' A payment shows the adjustment with its sign flipped. The figure is added to
                    ' the caption only when it is non-zero.
                    chkGomDcTong.Text = "Bao gồm điều chỉnh tổng chi phí" & If(_rDortalorPhieu IsNot Nothing AndAlso ModPrirenorSys.IsDBNull(_rDortalorPhieu("tiendctong"), 0) <> 0, " (" & ModHieuSys.FormatNumber(_rDortalorPhieu("tiendctong") * If(MaLoaiTc = MaLoaiTCs.Chi, -1, 1), iDinhDangThanhTien_, 0, iAnSo0VoNghiaTienTrenCacCs = 0) & ")", "")
                    msg = "Tiền điều chỉnh tổng chi phí của bệnh nhân đã thay đổi, xin vui lòng kiểm tra lại."
                End If
            End If

            ' When any staleness message was produced, the grid is rebuilt from _tbChiTiet. The
            ' ticked rows are copied into tb2 first, because SrcChiTiet is replaced next. A part
            ' is ticked again only if its fresh amount is non-zero.
            If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                Dim tb2 = If(DaChon.Length > 0, DaChon.CopyToDataTable(), SrcChiTiet.Clone())
                _flgKhongCNTien = True
                SrcChiTiet = _tbChiTiet
                For Each rowCu As DataRow In tb2.Rows
                    ' Tìm dòng tương ứng trong SrcChiTiet.
                    Dim erow As DataRow = (From trow In SrcChiTiet Where trow.Equals(rowCu)).FirstOrDefault
                    If erow IsNot Nothing Then
                        If CBool(rowCu("thubn")) AndAlso ModPrirenorSys.IsDBNull(erow("tienbn"), 0) <> 0 Then
                            erow("thubn") = True
                        End If
                        If CBool(rowCu("thuch")) AndAlso ModPrirenorSys.IsDBNull(erow("tiench"), 0) <> 0 Then
                            erow("thuch") = True
                        End If
                        If CBool(rowCu("thudc")) AndAlso ModPrirenorSys.IsDBNull(erow("tiendc"), 0) <> 0 Then
                            erow("thudc") = True
                        End If
                        CongTongTien(erow)
                    End If
                Next
                UpdateChkState()
                _flgKhongCNTien = False
                ' After payment, when the total is not already updated and the settings take one
                ' of the listed values, the voucher amount becomes tongclpnop; otherwise
                ' UpdateTongTien(True) recomputes it. msg is still set, so the save ends at
                ' Kethuc.
                If chkSauThanhToan.Checked AndAlso Not _flgDaUpdateTongTien AndAlso
                    (ModThietLap.sdQtKhongChiHoanUng = 1 OrElse ModThietLap.iAnPhieuChiHUTrenTongHopTc = 0 OrElse
                      ModThietLap.iAnPhieuChiHUTrenTongHopTc = 2) Then
                    TienPhieu = _tbTienBN.Rows(0)("tongclpnop")
                    SetTienBangSo(TienPhieu)
                Else
                    UpdateTongTien(True)
                End If
                GoTo Kethuc
            End If
        End If

        ' True when this receipt makes the patient's paid total reach tongpnop. Example: tongthu
        ' 200, tongthusau 0, an included tongtamthu of 100 and TienPhieu 200 give 500, which
        ' equals tongpnop 500. tongtamthu is left out when sdQtKhongChiHoanUng = 1 or
        ' iAnPhieuChiHUTrenTongHopTc is 1 or 2.
        Dim tatToanPhieu As Boolean = False
        If MaLoaiTc = MaLoaiTCs.Thu Then
            tatToanPhieu = _tbTienBN.Rows(0)("tongthu") + _tbTienBN.Rows(0)("tongthusau") _
                            + If(ModThietLap.sdQtKhongChiHoanUng = 1 OrElse ModThietLap.iAnPhieuChiHUTrenTongHopTc = 1 OrElse ModThietLap.iAnPhieuChiHUTrenTongHopTc = 2, 0, _tbTienBN.Rows(0)("tongtamthu")) + TienPhieu =
                            _tbTienBN.Rows(0)("tongpnop")
        End If

        flgChiHoanUngTuDong = False
        If MaLoaiTc = MaLoaiTCs.Thu Then
            ' Decides whether an advance refund is issued after the loop. Every listed condition
            ' must hold: the settings, iTdChiHoanUng non-zero, a settling receipt, and advances
            ' that are non-zero and not yet fully refunded. Example: tongtamthu 300 and
            ' tonghoanung 0 qualify.
            flgChiHoanUngTuDong = ModThietLap.sdQtKhongChiHoanUng = 0 AndAlso (ModThietLap.iAnPhieuChiHUTrenTongHopTc = 1 OrElse ModThietLap.iAnPhieuChiHUTrenTongHopTc = 2) AndAlso
                ModThietLap.iTdChiHoanUng <> 0 AndAlso tatToanPhieu AndAlso
                _tbTienBN.Rows(0)("tongtamthu") <> 0 AndAlso _tbTienBN.Rows(0)("tongtamthu") <> _tbTienBN.Rows(0)("tonghoanung")
        End If

        ' Each key list becomes exactly one saved voucher. The value is the split rule row behind
        ' that voucher, or Nothing for the voucher that holds whatever no rule claimed. The keys
        ' are list references, so two lists with equal contents are still two vouchers.
        Dim dchoitructiep As New Dictionary(Of List(Of DataRow), DataRow) ' Danh sách các phiếu sẽ lập và dòng tách phiếu tương ứng
        Dim SrcSplit As List(Of DataRow) = Nothing
        If MaLoaiTc = MaLoaiTCs.Thu Then
            Dim tienConLaiCuoiCung As Decimal = 0
            Dim flgCoTienGomDcTong = False
            Dim flgCoDcTachAm = False
            ' Automatic splitting runs only on insert, only when iTdTachPhieuThuTienBN = 2 or the
            ' box is ticked, and only when split rules exist. DanhDauTuDongTach receives
            ' SrcChiTiet, the dictionary and flgCoTienGomDcTong. flgCoDcTachAm is then set, which
            ' makes a negative remainder an error further down.
            If flgThemMoi AndAlso (iTdTachPhieuThuTienBN = 2 OrElse chkTdTachPhieu.Checked) AndAlso
                 _tbTlTuDongTach IsNot Nothing AndAlso _tbTlTuDongTach.Rows.Count > 0 Then
                DanhDauTuDongTach(SrcChiTiet, True, chkGomDcTong.Checked, dchoitructiep, flgCoTienGomDcTong)
                flgCoDcTachAm = True
            End If
            ' Rows with no money in any part are dropped. The remainder voucher still lists every
            ' other ticked row, but it later writes only the parts whose dachon column is DBNull,
            ' so parts claimed by a split rule are not written twice.
            SrcSplit = (From drow In DaChon Where drow("tienbn") <> 0 OrElse drow("tiench") <> 0 OrElse drow("tiendc") <> 0).ToList
            ' Phiếu chứa phần tiền còn lại sau khi tách
            If SrcSplit.Count > 0 OrElse chkGomDcTong.Checked AndAlso Not flgCoTienGomDcTong Then
                tienConLaiCuoiCung = SrcSplit.Sum(AddressOf PhieuThuFullDc)
                ' The total adjustment joins the remainder voucher as a detached row holding
                ' tiendctong in tienbn, but only if the sum stays non-negative. Example: remainder
                ' 1000 and tiendctong -300 give 700, so it is added; with -1500 the sum is -500
                ' and the row is not added.
                If chkGomDcTong.Checked AndAlso Not flgCoTienGomDcTong AndAlso _rDortalorPhieu("tiendctong") + tienConLaiCuoiCung >= 0 Then
                    ' NewRow is never added to SrcChiTiet, and its mathanhtoanct stays DBNull.
                    ' That is how the detail-building step tells this row apart and copies its
                    ' amount into the header's tiendctong instead of creating a detail.
                    Dim dRow As DataRow = SrcChiTiet.NewRow
                    dRow("tenhh") = "Tiền điều chỉnh tổng"
                    dRow("tienbn") = _rDortalorPhieu("tiendctong")
                    dRow("dachonbn") = Nothing
                    SrcSplit.Add(dRow)
                    ' Gán cờ tồn tại phiếu chứa điều chỉnh tổng.
                    flgCoTienGomDcTong = True
                ElseIf tienConLaiCuoiCung < 0 AndAlso flgCoDcTachAm Then
                    ' Nếu tiền còn lại sau tách xuất hiện số âm thì báo lỗi.
                    msg = "Tổng tiền trên các chi tiết thu còn lại sau khi đã tách phiếu âm nên không thể lập được phiếu, xin vui lòng lập phiếu theo cách thủ công."
                    GoTo Kethuc
                End If
                If SrcSplit.Count > 0 Then
                    dchoitructiep.Add(SrcSplit, Nothing)
                End If
            End If
            ' With no voucher planned, a receipt without details is still allowed. This holds when
            ' cpLapPhieuThuKhongChiTiet = 1, or when it is 2 and the patient has already paid. The
            ' empty list gives a header-only voucher.
            If MaLoaiTc = MaLoaiTCs.Thu AndAlso dchoitructiep.Count = 0 AndAlso (ModThietLap.cpLapPhieuThuKhongChiTiet = 1 OrElse
                 (ModThietLap.cpLapPhieuThuKhongChiTiet = 2 AndAlso StInfo.DaThanhToan)) Then
                dchoitructiep.Add(New List(Of DataRow), Nothing)
            End If

            ' If the adjustment is still unplaced, it goes into the first voucher whose tienbn sum
            ' plus tiendctong is not negative. Example: vouchers of 200 and 800 with tiendctong
            ' -500 give -300 for the first and 300 for the second, so the second one takes it.
            If flgThemMoi AndAlso chkGomDcTong.Checked AndAlso Not flgCoTienGomDcTong Then
                For Each dsDong In dchoitructiep.Keys
                    tienConLaiCuoiCung = dsDong.Sum(Function(grow As DataRow) grow("tienbn"))
                    ' Nếu tồn tại phiếu đủ lớn để gom cùng tiền điều chỉnh tổng thì gom vào.
                    If tienConLaiCuoiCung + _rDortalorPhieu("tiendctong") >= 0 Then
                        Dim dRow As DataRow = SrcChiTiet.NewRow
                        dRow("tenhh") = "Tiền điều chỉnh tổng"
                        dRow("tienbn") = _rDortalorPhieu("tiendctong")
                        dRow("dachonbn") = Nothing
                        dsDong.Add(dRow)
                        ' Gán cờ tồn tại phiếu chứa điều chỉnh tổng.
                        flgCoTienGomDcTong = True
                        Exit For
                    End If
                Next
            End If
            ' On insert with the box ticked, an adjustment that fits in no voucher stops the save.
            If flgThemMoi AndAlso chkGomDcTong.Checked AndAlso Not flgCoTienGomDcTong Then
                msg = "Phần mềm không thể tìm được phiếu thu có thể ghép được tiền điều chỉnh tổng vào, xin vui lòng lập phiếu theo cách thủ công."
                GoTo Kethuc
            End If
        End If

        WriteLineConsole($"{Date.Now.ToString("dd/MM/yyyy HH:mm")}: Step 1 - 6", True)
        ' Cờ cho biết người dùng đã sửa lại số hóa đơn
        flgSuaDoiSoHD = txtSoHoaDon.Text <> If(_rDortalorPhieu.RowState = DataRowState.Modified,
                                 _rDortalorPhieu("sohoadon", DataRowVersion.Original).ToString,
                                 _rDortalorPhieu("sohoadon").ToString)

        ' A per-cost refund becomes a single voucher holding the ticked rows.
        If MaLoaiTc = MaLoaiTCs.Chi AndAlso iCpChiTienTheoChiPhi = 1 AndAlso chkChiTraLai.Checked Then
            dchoitructiep.Add(DaChon.ToList, Nothing)
        ElseIf MaLoaiTc = MaLoaiTCs.Chi AndAlso chkSauThanhToan.Checked AndAlso Not chkChiHoanUng.Checked AndAlso _tbTienBN.Rows(0)("tongclpnop") < 0 Then
            Dim dsChiPhi = DB.StoredToDataset(ProcNames.spgetchiphichuathu, msg,
                                              "makcb", SqlDbType.NVarChar, MaKCB,
                                              "mathuchi", SqlDbType.Int, DBNull.Value,
                                              "sautt", SqlDbType.Bit, True,
                                              "napptthue", SqlDbType.Bit, False,
                                              "loaichiphi", SqlDbType.Int, DBNull.Value)
            If Not (ModPrirenorSys.IsNullOrEmpty(msg) AndAlso dsChiPhi IsNot Nothing) Then
                msg = "Lỗi khi nạp danh sách chi phí chưa thu: " & ModPrirenorSys.IsNullOrEmpty(msg, "Dữ liệu Nothing")
                GoTo Kethuc
            End If
            Dim tbChiPhi As DataTable = dsChiPhi.Tables(0)
            _tbDieuChinhCt = dsChiPhi.Tables(1)
            If tbChiPhi.Rows.Count > 0 Then
                ' The three dachon columns are added with no value. The detail-building step
                ' treats DBNull as "not claimed by a split rule", so these rows are written in
                ' full by a voucher that has no split row.
                Dim col = New DataColumn("dachonbn", GetType(DataRow))
                tbChiPhi.Columns.Add(col)
                col = New DataColumn("dachonch", GetType(DataRow))
                tbChiPhi.Columns.Add(col)
                col = New DataColumn("dachondc", GetType(DataRow))
                tbChiPhi.Columns.Add(col)
                Dim lstChiPhi As New List(Of DataRow)
                For Each rowCp As DataRow In tbChiPhi.Rows
                    If ModPrirenorSys.IsDBNull(rowCp("tiench"), 0) <> 0 Then rowCp("thuch") = True
                    If ModPrirenorSys.IsDBNull(rowCp("tiendc"), 0) <> 0 Then rowCp("thudc") = True
                    If ModPrirenorSys.IsDBNull(rowCp("tienbn"), 0) <> 0 Then rowCp("thubn") = True
                    lstChiPhi.Add(rowCp)
                Next
                dchoitructiep.Add(lstChiPhi, Nothing)
            End If
        End If

        WriteLineConsole($"{Date.Now.ToString("dd/MM/yyyy HH:mm")}: Step 1 - 7", True)
        ' Gom các phiếu đã tách có cùng mã gom
        If dchoitructiep.Count > 0 AndAlso _tbTlTuDongTach IsNot Nothing AndAlso _tbTlTuDongTach.Columns.Contains("magom") Then
            Dim daXuLy As New HashSet(Of KeyValuePair(Of List(Of DataRow), DataRow))
            Dim dcGom As New Dictionary(Of List(Of DataRow), DataRow)
            For Each kvPhieu In dchoitructiep
                If Not daXuLy.Contains(kvPhieu) Then
                    If kvPhieu.Value Is Nothing OrElse ModPrirenorSys.IsDBNull(kvPhieu.Value("magom")) Then
                        dcGom.Add(kvPhieu.Key, kvPhieu.Value)
                        daXuLy.Add(kvPhieu)
                    Else
                        Dim maGom As Integer = CInt(kvPhieu.Value("magom"))
                        ' The query does not exclude kvPhieu, because kvPhieu is not yet in
                        ' daXuLy. The surviving entry's own rows are therefore part of lstGom.
                        Dim cacPhieuGom = (From kvGom As KeyValuePair(Of List(Of DataRow), DataRow) In dchoitructiep
                                           Where kvGom.Value IsNot Nothing AndAlso Not ModPrirenorSys.IsDBNull(kvGom.Value("magom"))
                                           Where Not daXuLy.Contains(kvGom) AndAlso CInt(kvGom.Value("magom")) = maGom).ToArray
                        Dim lstGom As New List(Of DataRow)
                        For Each kvGom In cacPhieuGom
                            For Each drGom In kvGom.Key
                                If drGom("dachonbn") Is kvGom.Value Then drGom("dachonbn") = kvPhieu.Value
                                If drGom("dachonch") Is kvGom.Value Then drGom("dachonch") = kvPhieu.Value
                                If drGom("dachondc") Is kvGom.Value Then drGom("dachondc") = kvPhieu.Value
                            Next
                            lstGom.AddRange(kvGom.Key)
                            daXuLy.Add(kvGom)
                        Next
                        dcGom.Add(lstGom, kvPhieu.Value)
                    End If
                End If
            Next
            ' Entries with no split row or no magom pass through unchanged. The merged map then
            ' replaces the old one.
            dchoitructiep = dcGom
        End If

        ' Types other than Thu always produce at least one voucher, even with no cost rows, so an
        ' advance or a plain payment still gets a header.
        If MaLoaiTc <> MaLoaiTCs.Thu AndAlso dchoitructiep.Count = 0 Then
            Dim lstRong As New List(Of DataRow)
            dchoitructiep.Add(lstRong, Nothing)
        End If

        Dim dtNguonTien As DataTable = Nothing
        If _frmNguonTien IsNot Nothing Then
            ' For an after-payment receipt when sdQtKhongChiHoanUng = 1, each offset entered on
            ' the money-source form (advance, package, voucher or promotion) must not exceed its
            ' remaining maximum.
            If ModThietLap.sdQtKhongChiHoanUng = 1 AndAlso MaLoaiTc = MaLoaiTCs.Thu AndAlso chkSauThanhToan.Checked Then
                If _frmNguonTien.TienDoiTruTamThu > _frmNguonTien.TienDoiTruTamThuMax Then
                    msg = "Tiền đối trừ tạm thu [" & _frmNguonTien.TienDoiTruTamThu.ToString("N2") & "], không được phép lớn hơn số tiền tối đa còn lại có thể đối trừ [" & _frmNguonTien.TienDoiTruTamThuMax.ToString("N2") & "]."
                    GoTo Kethuc
                End If
                If _frmNguonTien.TruTienGoi > _frmNguonTien.TruTienGoiMax Then
                    msg = "Số tiền trừ tiền gói [" & _frmNguonTien.TruTienGoi.ToString("N2") & "], không được phép lớn hơn số tiền tối đa còn lại của gói [" & _frmNguonTien.TruTienGoiMax.ToString("N2") & "]."
                    GoTo Kethuc
                End If
                If _frmNguonTien.TienDoiTruVoucherKM > _frmNguonTien.TienDoiTruVoucherKMMax Then
                    msg = "Tiền đối trừ Voucher / Khuyến mại [" & _frmNguonTien.TienDoiTruVoucherKM.ToString("N2") & "], không được phép lớn hơn số tiền tối đa còn lại có thể đối trừ [" & _frmNguonTien.TienDoiTruVoucherKMMax.ToString("N2") & "]."
                    GoTo Kethuc
                End If
            End If
            dtNguonTien = _frmNguonTien.SrcData
        End If
        ' Taken once before the loop. It is the denominator that turns each split voucher's detail
        ' total into a share of the whole amount.
        Dim tongtienchitietdc As Decimal = TongTienChiTietDc

        Dim DieuChinhChiTiet As Dictionary(Of Long, DataRow()) = Nothing
        If _tbDieuChinhCt IsNot Nothing Then
            ' Groups the adjustment rows by mathanhtoanct, so each cost's adjustments can be found
            ' with one lookup while its details are built.
            DieuChinhChiTiet = _tbDieuChinhCt.AsEnumerable.GroupBy(Function(grow) CLng(grow("mathanhtoanct"))).ToDictionary(Function(nhom) nhom.Key, Function(nhom) nhom.ToArray)
        End If

        ' Collects every header row saved by this call; STT numbering after the loop walks this
        ' list.
        _lstDortalorPhieu.Clear()

        Dim flgAllwMachoHddtTrongPhieuThu = False ' Đã dùng số hóa đơn trên giao diện cho một phiếu
        For Each keyRows In dchoitructiep.Keys
            ' Tạo mới cuống phiếu và đưa giá trị cũ vào (giữ nguyên cấu trúc cũ)
            _rDortalorPhieu = dt.Copy().Rows(0)
            _lstDortalorPhieu.Add(_rDortalorPhieu)

            Dim rowTachPhieu As DataRow = dchoitructiep(keyRows)

            ' Only inserts get new identifiers. Every copy comes from dt and not from the previous
            ' voucher, so each split voucher gets its own mathuchi and, when sophieu is empty, its
            ' own sophieu.
            If flgThemMoi Then
                Dim sCreateDay As String = CDate(_rDortalorPhieu("ngay")).ToString("yy") ' Dùng để phát sinh số phiếu
                _rDortalorPhieu("mathuchi") = fSinhMaDb(DB, TbNames.thuchi, "mathuchi", "", "", "", False, False, msg, "")
                If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi sinh mathuchi: " & msg
                    GoTo Kethuc
                End If
                _rDortalorPhieu("makcb") = MaKCB
                ' sinh số phiếu của phiếu này
                If ModPrirenorSys.IsDBNull(_rDortalorPhieu("sophieu")) Then
                    ' The prefix is T, C or U followed by the two-digit year of ngay. The where
                    ' clause uses style 112 (yyyymmdd), characters 3-4, so the sequence only
                    ' counts vouchers from the same year. Numbers are padded to six digits.
                    _rDortalorPhieu("sophieu") = fSinhMaDb(DB, TbNames.thuchi, "sophieu",
                                                       If(MaLoaiTc = MaLoaiTCs.Thu, "T", If(MaLoaiTc = MaLoaiTCs.Chi, "C", "U")) & sCreateDay,
                                                       "SUBSTRING(CONVERT(NVARCHAR, ngay, 112), 3, 2) = " & sCreateDay, "000000", False, False, msg, "")
                End If

                'Kiểm tra phương pháp sinh số phiếu có thành công
                If Not (ModPrirenorSys.IsNullOrEmpty(msg) AndAlso Not ModPrirenorSys.IsNullOrEmpty(_rDortalorPhieu("sophieu"))) Then
                    msg = ModPrirenorSys.IsNullOrEmpty(msg, "Không sinh được số phiếu.", "Lỗi khi sinh số phiếu: " & msg)
                    GoTo Kethuc
                End If

                If Not ModPrirenorSys.IsNullOrEmpty(msg) Then GoTo Kethuc

                _rDortalorPhieu("maloaitc") = ModEnumUlt.IntVal(MaLoaiTc)

                ' An explicitly set creator wins; Integer.MinValue and 0 both mean "not set".
                ' Otherwise the logged-in user is stored, or DBNull when there is none.
                If _maNVLapPhieu <> Integer.MinValue AndAlso _maNVLapPhieu <> 0 Then
                    _rDortalorPhieu("manv") = _maNVLapPhieu
                Else
                    _rDortalorPhieu("manv") = If(ModPrirenorSys.IsNullOrEmpty(iNguoiDungID_), DBNull.Value, iNguoiDungID_)
                End If

                ' The creation stamp is extended with the reasons in brackets, joined by " - ".
                ' These reasons are the split mode, _aiLamRef, or the automatic-origin text.
                Dim AiLam = ModHieuHel.AiLam
                Dim AiLamMorec = New List(Of String)
                ' Kiểm tra trường hợp chọn tách phiếu.
                If MaLoaiTc = MaLoaiTCs.Thu AndAlso iTdTachPhieuThuTienBN = 2 Then
                    AiLamMorec.Add("Tự động tách phiếu (iTdTachPhieuThuTienBN = 2)")
                ElseIf rowTachPhieu IsNot Nothing Then
                    AiLamMorec.Add("Tự động tách phiếu")
                    ' Trường hợp có tách phiếu, nhưng người dùng bỏ chức năng tự động tách phiếu.
                ElseIf MaLoaiTc = MaLoaiTCs.Thu AndAlso iTdTachPhieuThuTienBN = 1 AndAlso Not chkTdTachPhieu.Checked Then
                    AiLamMorec.Add("Không tự động tách phiếu (iTdTachPhieuThuTienBN = 1 nhưng người dùng bỏ tích tự động tách)")
                End If
                If Not ModPrirenorSys.IsNullOrEmpty(_aiLamRef) Then
                    AiLamMorec.Add(_aiLamRef)
                ElseIf _flgTuDong Then
                    If Not ModPrirenorSys.IsNullOrEmpty(_noiDungTuDong) Then
                        AiLamMorec.Add(_noiDungTuDong)
                    Else
                        AiLamMorec.Add("Được tạo tự động từ các cửa sổ")
                    End If
                End If
                If AiLamMorec.Count > 0 Then AiLam = AiLam & vbCrLf & "(" & ModPrirenorSys.StrJoin(Of String)(AiLamMorec.ToArray, " - ", "", "") & ")"
                _rDortalorPhieu("ailam") = AiLam
                If _rDortalorPhieu.Table.Columns.Contains("ct") Then
                    _rDortalorPhieu("ct") = StInfo.DataRow("ct")
                End If

                ' spaddmaythuchien registers the machine name and returns its id. A failure is
                ' shown but does not stop the save; it only leaves maythuchien unset.
                If _rDortalorPhieu.Table.Columns.Contains("maythuchien") Then
                    Dim sNumNL1 = ""
                    Dim mayth1 = DB.StoredToDatatable(ProcNames.spaddmaythuchien, sNumNL1,
                                                    "mayth", SqlDbType.NVarChar, sTenMayCon_) ' Lấy tên máy thực hiện

                    If Not ModPrirenorSys.IsNullOrEmpty(sNumNL1) Then
                        sNumNL1 = "Lỗi khi thêm máy thực hiện vào danh mục: " & sNumNL1
                        ErrorMessage(sNumNL1, "", True, True)
                    End If

                    If ModPrirenorSys.IsNullOrEmpty(sNumNL1) AndAlso mayth1.Rows.Count > 0 Then
                        _rDortalorPhieu("maythuchien") = mayth1.Rows(0)("id")
                    End If
                End If
            End If

            ' Payment flags come from the checkboxes. Every other type clears them, so a copied
            ' template never carries payment flags onto a receipt.
            If MaLoaiTc = MaLoaiTCs.Chi Then
                ' Lưu các lựa chọn loại phiếu chi
                _rDortalorPhieu("chihoanung") = chkChiHoanUng.Checked
                _rDortalorPhieu("chingoaivien") = chkChiNgoaiVien.Checked
                _rDortalorPhieu("hotrongheo") = chkChiHoTroNgheo.Checked
                _rDortalorPhieu("maloaiphieuchi") = If(maloaiphieuchi = -1, DBNull.Value, maloaiphieuchi)
            Else
                _rDortalorPhieu("chihoanung") = False
                _rDortalorPhieu("chingoaivien") = False
                _rDortalorPhieu("hotrongheo") = False
                _rDortalorPhieu("maloaiphieuchi") = DBNull.Value
            End If

            'Chỉ lưu TK nợ, TK có khi có thiết lập sử dụng
            If bSdTkNoiTkCo Then
                _rDortalorPhieu("tkno") = txtTkNo.Text
                _rDortalorPhieu("tkco") = txtTkCo.Text
            End If

            If bSdTenDvMaSoThueSoTK Then
                _rDortalorPhieu("tendonvi") = txtTenDV.Text
                _rDortalorPhieu("masothue") = txtMaSoThue.Text
                _rDortalorPhieu("sotaikhoan") = txtSoTaiKhoan.Text
            End If

            If sdChuTKChiNhanhNgHang = 1 Then
                _rDortalorPhieu("chutaikhoan") = txtChuTaiKhoan.Text
                _rDortalorPhieu("chinhanh") = txtChiNhanh.Text
                _rDortalorPhieu("manganhang") = If(txtNganHang.SelectedRow Is Nothing, DBNull.Value, txtNganHang.SelectedValue)
            End If

            If sdDiaChiDonViThuChi = 1 Then _rDortalorPhieu("diachidonvi") = txtDiaChiDV.Text

            ' A split rule may choose the print template for its voucher.
            If rowTachPhieu IsNot Nothing Then _rDortalorPhieu("mauin") = rowTachPhieu("mauin")

            ' Nếu là thêm mới hoặc không gom điều chỉnh tổng thì reset số tiền.
            If flgThemMoi OrElse Not chkGomDcTong.Checked Then
                _rDortalorPhieu("tiendctong") = DBNull.Value
            End If

            If flgThemMoi Then
                ' A split rule may move its voucher to another book (maquyentc).
                If rowTachPhieu IsNot Nothing AndAlso Not ModPrirenorSys.IsDBNull(rowTachPhieu("maquyentc")) Then
                    _rDortalorPhieu("maquyentc") = rowTachPhieu("maquyentc")
                End If
                ' The typed invoice number is used at most once per call. It goes to the first
                ' voucher still on the template's book, and flgAllwMachoHddtTrongPhieuThu blocks
                ' reuse. The other vouchers get a generated number when ChkSinhSoHD() allows.
                If Not ModPrirenorSys.IsNullOrEmpty(txtSoHoaDon.Text) AndAlso Not flgAllwMachoHddtTrongPhieuThu AndAlso _rDortalorPhieu("maquyentc").Equals(dt.Rows(0)("maquyentc")) Then
                    _rDortalorPhieu("sohoadon") = txtSoHoaDon.Text
                    flgAllwMachoHddtTrongPhieuThu = True
                ElseIf ChkSinhSoHD() Then
                    _rDortalorPhieu("sohoadon") = ClsThanhToan.SinhSoHoaDonDb(DB, MaLoaiTc, 0, _rDortalorPhieu("maquyentc"), iNguoiDungID_, "", msg)
                End If
                If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi sinh số hóa đơn: " & msg
                    GoTo Kethuc
                End If
            End If
            WriteLineConsole($"{Date.Now.ToString("dd/MM/yyyy HH:mm")}: Step 1 - 8", True)
            ' A voucher with no split row (for example an update) takes the typed number unless it
            ' has already been used.
            If rowTachPhieu Is Nothing AndAlso Not flgAllwMachoHddtTrongPhieuThu AndAlso Not ModPrirenorSys.IsNullOrEmpty(txtSoHoaDon.Text) Then
                _rDortalorPhieu("sohoadon") = txtSoHoaDon.Text
            End If

            ' The empty Then branch lets the save go on when there is no number or when
            ' KiemTraSoHoaDon accepts it. A rejected number aborts, and msg keeps the reason.
            If ModPrirenorSys.IsNullOrEmpty(_rDortalorPhieu("sohoadon")) OrElse
                KiemTraSoHoaDon(CInt(ModPrirenorSys.IsDBNull(_rDortalorPhieu("maquyentc"), Integer.MinValue)), _rDortalorPhieu("sohoadon").ToString, msg) Then
            Else
                GoTo Kethuc
            End If

            ' Kiểm tra sự tồn tại của số hóa đơn
            If Not ModPrirenorSys.IsNullOrEmpty(_rDortalorPhieu("sohoadon")) Then
                Dim tbSoHoaDon As DataTable = DB.StoredToDatatable(ProcNames.spchksohoadon, msg,
                                          "maquyentc", SqlDbType.Int, _rDortalorPhieu("maquyentc"),
                                          "sohoadon", SqlDbType.NVarChar, _rDortalorPhieu("sohoadon"),
                                          "maloaitc", SqlDbType.Int, ModEnumUlt.IntVal(MaLoaiTc),
                                          "maloaitckhac", SqlDbType.Int, DBNull.Value,
                                          "deleted", SqlDbType.Bit, False,
                                          "mathuchi", SqlDbType.Int, DBNull.Value)
                If Not (ModPrirenorSys.IsNullOrEmpty(msg) AndAlso tbSoHoaDon IsNot Nothing) Then
                    msg = "Lỗi khi kiểm tra sự tồn tại của số hóa đơn: " & ModPrirenorSys.IsNullOrEmpty(msg, "Dữ liệu Nothing.")
                    GoTo Kethuc
                End If
                ' A number already used on the same book conflicts on insert, or on update when it
                ' belongs to another mathuchi. The message is put in msg and the user is asked.
                ' The default answer is Cancel, which sets cancel and clears msg.
                If tbSoHoaDon.Rows.Count > 0 AndAlso (AccessFlag = AccessFlags.Insert OrElse
                    (AccessFlag = AccessFlags.Update AndAlso tbSoHoaDon.Rows(0)("mathuchi") <> MaThuChi)) Then
                    msg = "Số hóa đơn [" & _rDortalorPhieu("sohoadon").ToString() & "] trên quyển [" & tbSoHoaDon.Rows(0)("tenquyen").ToString() &
                          "] đã được lập trên hệ thống cho bệnh nhân [" & tbSoHoaDon.Rows(0)("makcb").ToString() & "] số phiếu [" & tbSoHoaDon.Rows(0)("sophieu").ToString() & "]."
                    Dim kqHoi = ModMsgBox.MsgBox(msg & vbCrLf & "Bạn có muốn sinh số hóa đơn mới cho phiếu " & ModEnumUlt.DisplayedText(MaLoaiTc) & " hiện tại?", "",
                                                 MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button3, Nothing, 0)
                    ' Yes generates a new number and checks it again. Only a voucher with no split
                    ' row copies the new number back into txtSoHoaDon.
                    If kqHoi = DialogResult.Yes Then
                        _rDortalorPhieu("sohoadon") = ClsThanhToan.SinhSoHoaDonDb(DB, MaLoaiTc, 0, _rDortalorPhieu("maquyentc"), iNguoiDungID_, "", msg)
                        If Not KiemTraSoHoaDon(CInt(_rDortalorPhieu("maquyentc")), CStr(_rDortalorPhieu("sohoadon")), msg) Then GoTo Kethuc
                        If rowTachPhieu Is Nothing Then txtSoHoaDon.Text = _rDortalorPhieu("sohoadon").ToString()
                    ElseIf kqHoi = DialogResult.Cancel Then
                        cancel = True
                        msg = ""
                        GoTo Kethuc
                    End If
                End If
            End If

            WriteLineConsole($"{Date.Now.ToString("dd/MM/yyyy HH:mm")}: Step 1 - 9", True)
            ' A hand-edited number resets the book's generator through spbonhosinhsohoadon.
            ' Otherwise the SinhMaTM counter for this book is only raised. Example: counter 120
            ' and voucher 125 set it to 125; voucher 110 leaves it at 120. CInt needs a numeric
            ' sohoadon.
            If flgSuaDoiSoHD Then
                DB.StoredExec("spbonhosinhsohoadon", msg,
                             "maquyentc", SqlDbType.Int, _rDortalorPhieu("maquyentc"))
                If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi bỏ nhớ sinh số hóa đơn: " & msg
                    GoTo Kethuc
                End If
            ElseIf Not ModPrirenorSys.IsNullOrEmpty(_rDortalorPhieu("sohoadon")) Then
                Dim sohoadon As Integer = CInt(_rDortalorPhieu("sohoadon"))
                Dim tabSinhMaTM = DB.LayBangTheoTen(TbNames.SinhMaTM, msg, "TableName = 'thuchi' AND ColumnName = 'sohoadon' AND wh = 'maquyentc = " & _rDortalorPhieu("maquyentc") & "'", False, True, "", "")
                If Not (ModPrirenorSys.IsNullOrEmpty(msg) AndAlso tabSinhMaTM IsNot Nothing) Then
                    msg = "Lỗi khi nạp bảng sinh mã: " & ModPrirenorSys.IsNullOrEmpty(msg, "Dữ liệu Nothing.")
                    GoTo Kethuc
                End If
                If tabSinhMaTM.Rows.Count > 0 AndAlso tabSinhMaTM.Rows(0)("value") < sohoadon Then
                    tabSinhMaTM.Rows(0)("value") = sohoadon
                    DB.CNDatatable(tabSinhMaTM, TbNames.SinhMaTM, msg, True)
                    If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                        msg = "Lỗi khi cập nhật lại dữ liệu bảng SinhMaTM: " & msg
                        GoTo Kethuc
                    End If
                End If
            End If

            WriteLineConsole($"{Date.Now.ToString("dd/MM/yyyy HH:mm")}: Step 1 - 10", True)
            ' Lưu info vào cuống phiếu
            Dim tbTienBNMoi = ClsThanhToan.LayTienBNdb(DB, MaKCB, Nothing, msg)
            If ModPrirenorSys.IsNullOrEmpty(msg) AndAlso tbTienBNMoi IsNot Nothing AndAlso tbTienBNMoi.Rows.Count > 0 Then
                Dim str As String = <s>@bntongcphi = {bntongcphi}, @bntongcphivp = {bntongcphivp}, @bntongtung = {bntongtung}, @bntonghung = {bntonghung}, @bntongtienbh = {bntongtienbh}, @bntongtienbn = {bntongtienbn}, @bntongtiench = {bntongtiench}, @bntongtiendc = {bntongtiendc}, @bntongpnop = {bntongpnop}, @bntongdnop = {bntongdnop}</s>
                str =
                    str.Replace("{bntongcphi}", ModHieuSys.FormatNumber(tbTienBNMoi.Rows(0)("tong51"), iDinhDangThanhTien_, 0, False).Replace(".", "").Replace(",", ".")). _
                        Replace("{bntongcphivp}", ModHieuSys.FormatNumber(tbTienBNMoi.Rows(0)("tongcphivp"), iDinhDangThanhTien_, 0, False).Replace(".", "").Replace(",", ".")). _
                        Replace("{bntongtung}", ModHieuSys.FormatNumber(tbTienBNMoi.Rows(0)("tongtamthu"), iDinhDangThanhTien_, 0, False).Replace(".", "").Replace(",", ".")). _
                        Replace("{bntonghung}", ModHieuSys.FormatNumber(tbTienBNMoi.Rows(0)("tonghoanung"), iDinhDangThanhTien_, 0, False).Replace(".", "").Replace(",", ".")). _
                        Replace("{bntongtienbh}", ModHieuSys.FormatNumber(tbTienBNMoi.Rows(0)("tongtienbhtt"), iDinhDangThanhTien_, 0, False).Replace(".", "").Replace(",", ".")). _
                        Replace("{bntongtienbn}", ModHieuSys.FormatNumber(tbTienBNMoi.Rows(0)("tongtienbntt"), iDinhDangThanhTien_, 0, False).Replace(".", "").Replace(",", ".")). _
                        Replace("{bntongtiench}", ModHieuSys.FormatNumber(tbTienBNMoi.Rows(0)("tongtienchenh"), iDinhDangThanhTien_, 0, False).Replace(".", "").Replace(",", ".")). _
                        Replace("{bntongtiendc}", ModHieuSys.FormatNumber(tbTienBNMoi.Rows(0)("tongdieuchinh"), iDinhDangThanhTien_, 0, False).Replace(".", "").Replace(",", ".")). _
                        Replace("{bntongpnop}", ModHieuSys.FormatNumber(tbTienBNMoi.Rows(0)("tongpnop"), iDinhDangThanhTien_, 0, False).Replace(".", "").Replace(",", ".")). _
                        Replace("{bntongdnop}", ModHieuSys.FormatNumber(tbTienBNMoi.Rows(0)("tongthu") + tbTienBNMoi.Rows(0)("tongthusau") -
                                                             If(AccessFlag = AccessFlags.Insert, 0, _rDortalorPhieu("sotien", DataRowVersion.Original)), iDinhDangThanhTien_, 0, False).Replace(".", "").Replace(",", "."))
                _rDortalorPhieu("info") = str
            Else
                ' A failure to read the totals is only shown; msg is cleared so the save goes on
                ' without info.
                ErrorMessage("Lỗi khi nạp dữ liệu tiền của bệnh nhân: " & ModPrirenorSys.IsNullOrEmpty(msg, "Dữ liệu Nothing."), "", True, True)
                msg = ""
            End If
            WriteLineConsole($"{Date.Now.ToString("dd/MM/yyyy HH:mm")}: Step 1 - 11", True)
            ' Lấy lý do thu chi và mã tách phiếu theo phiếu tách
            If flgThemMoi Then
                If rowTachPhieu IsNot Nothing AndAlso Not ModPrirenorSys.IsNullOrEmpty(rowTachPhieu("malydotc")) Then
                    _rDortalorPhieu("malydotc") = rowTachPhieu("malydotc")
                End If

                If rowTachPhieu IsNot Nothing Then
                    _rDortalorPhieu("matdtach") = rowTachPhieu("matdtach")
                End If
            End If

            'Lưu chi tiết phiếu thu chi
            Dim tbChiTietPhieu As DataTable = Nothing
            Dim tbChiTietDc As DataTable = Nothing
            ' Details are rebuilt only for vouchers that have cost rows. The existing thuchict and
            ' thuchidc rows are all marked deleted, so saving replaces them instead of merging.
            If keyRows.Count > 0 Then
                ' Nạp dữ liệu bảng chi tiết
                tbChiTietPhieu = DB.LayBangTheoTen(TbNames.thuchict, msg, "mathuchi = " & _rDortalorPhieu("mathuchi"), False, True, "", "")
                If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi nạp dữ liệu bảng " & TbNames.thuchict & ": " & msg
                    GoTo Kethuc
                End If
                tbChiTietPhieu.Rows.Cast(Of DataRow).ToList.ForEach(Sub(drCu) drCu.Delete())
                Dim coCotMaKhoan As Boolean = tbChiTietPhieu.Columns.Contains("makhoan")
                ' Nạp dữ liệu bảng chi tiết điều chỉnh
                tbChiTietDc = DB.LayBangTheoTen(TbNames.thuchidc, msg, "mathuchi = " & _rDortalorPhieu("mathuchi"), False, True, "", "")
                If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi nạp dữ liệu bảng " & TbNames.thuchidc & ": " & msg
                    GoTo Kethuc
                End If
                For Each drDc In tbChiTietDc.AsEnumerable.ToArray
                    drDc.Delete()
                Next
                ModHieuCom.LayGiaTriMacDinh(tbChiTietPhieu, TbNames.thuchict)

                ' Applies only when sMaCoSoKCB has this exact value. A per-cost refund is then
                ' refused if spchkctdaxuathddt returns any of the refunded mathanhtoanct values,
                ' meaning an electronic invoice was already issued for it.
                If sMaCoSoKCB = "92127" Then
                    If MaLoaiTc = MaLoaiTCs.Chi AndAlso iCpChiTienTheoChiPhi = 1 AndAlso chkChiTraLai.Checked Then
                        ' Không cho chi trả lại chi phí đã xuất hóa đơn điện tử
                        Dim dsMaThanhToanCt As String = ModPrirenorSys.StrJoin(Of String)((From drTT In keyRows Select maTT = drTT("mathanhtoanct").ToString()).ToArray, ", ", "", "")
                        Dim tbDaXuat As DataTable = DB.StoredToDatatable("spchkctdaxuathddt", msg,
                                                                         "mathanhtoanct", SqlDbType.NVarChar, dsMaThanhToanCt)
                        Dim lstMaDaXuat = (From drXuat In tbDaXuat
                                           Where Not Convert.IsDBNull(drXuat("value"))
                                           Select CLng(drXuat("value"))).ToArray
                        Dim maDaXuat = New HashSet(Of Long)(lstMaDaXuat)
                        Dim rchph = (From drTT In keyRows Where maDaXuat.Contains(CLng(drTT("mathanhtoanct")))).ToArray
                        If rchph.Count > 0 Then
                            Dim chph As DataRow = rchph(0)
                            msg = "Chi phí [" & chph("tenhh").ToString() & "] (Số phiếu: " & chph("sophieu").ToString() & "; Ngày: " & CDate(chph("ngay")).ToString("dd/MM/yyyy HH:mm") & ") đã xuất HDDT, bạn không thể trả lại."
                            GoTo Kethuc
                        End If
                    End If
                End If

                ' Links each new detail row to its adjustment rows, so both can get the same
                ' mathuchict once ids are generated.
                Dim mapchicode As New Dictionary(Of DataRow, List(Of DataRow))
                Dim newRow As DataRow = Nothing
                Dim drcphys As List(Of DataRow) = Nothing
                For Each tbrows As DataRow In keyRows
                    ' Only the detached adjustment row lacks mathanhtoanct. Its amount goes into
                    ' the header's tiendctong and it creates no detail row.
                    If ModPrirenorSys.IsDBNull(tbrows("mathanhtoanct")) Then
                        _rDortalorPhieu("tiendctong") = tbrows("tienbn")
                    Else
                        ' Tạo dòng chi tiết thu chi cho chi phí
                        Dim taoDongChiTiet As Func(Of DataRow) =
                            Function()
                                Dim drMoi As DataRow = tbChiTietPhieu.NewRow()
                                drMoi("mathuchi") = _rDortalorPhieu("mathuchi")
                                drMoi("mathanhtoanct") = tbrows("mathanhtoanct") ' Lưu mathanhtoanct để tìm lại chi phí.
                                If coCotMaKhoan AndAlso tbrows.Table.Columns.Contains("makhoan") Then drMoi("makhoan") = tbrows("makhoan")
                                tbChiTietPhieu.Rows.Add(drMoi)
                                Return drMoi
                            End Function

                        ' A per-cost refund writes one detail per ticked row, with tienchi as the
                        ' amount.
                        If MaLoaiTc = MaLoaiTCs.Chi AndAlso iCpChiTienTheoChiPhi = 1 AndAlso chkChiTraLai.Checked Then
                            If CBool(tbrows("chitien")) Then
                                newRow = taoDongChiTiet()
                                newRow("sotien") = tbrows("tienchi")
                                newRow("maloaictthu") = MaLoaiCtThus.ChiTienBN
                            End If
                        Else
                            'THU BN
                            If CBool(tbrows("thubn")) AndAlso ((rowTachPhieu Is Nothing AndAlso ModPrirenorSys.IsDBNull(tbrows("dachonbn"))) OrElse
                                                               (rowTachPhieu IsNot Nothing AndAlso tbrows("dachonbn") Is rowTachPhieu)) Then
                                newRow = taoDongChiTiet()
                                newRow("sotien") = tbrows("tienbn")
                                newRow("maloaictthu") = If(MaLoaiTc = MaLoaiTCs.Thu, MaLoaiCtThus.TienBN, MaLoaiCtThus.ChiTienBN)
                            End If

                            'TIỀN CHÊNH
                            If CBool(tbrows("thuch")) AndAlso ((rowTachPhieu Is Nothing AndAlso ModPrirenorSys.IsDBNull(tbrows("dachonch"))) OrElse
                                                               (rowTachPhieu IsNot Nothing AndAlso tbrows("dachonch") Is rowTachPhieu)) Then
                                newRow = taoDongChiTiet()
                                newRow("sotien") = tbrows("tiench")
                                newRow("maloaictthu") = If(MaLoaiTc = MaLoaiTCs.Thu, MaLoaiCtThus.TienChenh, MaLoaiCtThus.ChiTienChenh)
                            End If

                            'ĐIỀU CHỈNH
                            If CBool(tbrows("thudc")) AndAlso ((rowTachPhieu Is Nothing AndAlso ModPrirenorSys.IsDBNull(tbrows("dachondc"))) OrElse
                                                               (rowTachPhieu IsNot Nothing AndAlso tbrows("dachondc") Is rowTachPhieu)) Then
                                newRow = taoDongChiTiet()
                                newRow("sotien") = tbrows("tiendc")
                                newRow("maloaictthu") = If(MaLoaiTc = MaLoaiTCs.Thu, MaLoaiCtThus.DieuChinh, MaLoaiCtThus.ChiDieuChinh)
                                Dim drDieuChinhs As DataRow() = Nothing

                                ' Thêm các dòng điều chỉnh chi phí cho phiếu
                                If DieuChinhChiTiet.TryGetValue(CLng(tbrows("mathanhtoanct")), drDieuChinhs) Then
                                    Dim newDcRow As DataRow = Nothing
                                    For Each dcrow In drDieuChinhs
                                        newDcRow = tbChiTietDc.NewRow
                                        newDcRow("mathuchi") = newRow("mathuchi")
                                        newDcRow("madieuchinh") = dcrow("madieuchinh")
                                        tbChiTietDc.Rows.Add(newDcRow)
                                        If Not mapchicode.TryGetValue(newRow, drcphys) Then
                                            drcphys = New List(Of DataRow)
                                            mapchicode.Add(newRow, drcphys)
                                        End If
                                        drcphys.Add(newDcRow)
                                    Next
                                End If
                            End If
                        End If
                    End If
                Next

                ' Sinh mathuchict cho các dòng chi tiết mới
                Dim rchtlaichia As DataRow() = (From drCtMoi In tbChiTietPhieu
                                                Where drCtMoi.RowState <> DataRowState.Deleted
                                                Where Convert.IsDBNull(drCtMoi("mathuchict"))).ToArray

                Dim count As Integer = rchtlaichia.Count
                If count > 0 Then
                    ' spsinhmagop reserves a block of count + 2 ids and returns its start.
                    ' Example: three new rows and a returned 1000 give 1000, 1001 and 1002. Each
                    ' detail's adjustment rows take the same id as their detail.
                    Dim xval As XElement = <s>
DECLARE @val NVARCHAR(MAX) = ''
EXEC spsinhmagop
	@TableName = 'thuchict',
	@ColumnName = 'mathuchict',
	@Ext = '',
	@Where = '',
	@Format = '',
	@Ext1 = '',
	@Step = <%= count + 2 %>,
	@GiaTri = @val OUT
SELECT @val mathuchict
</s>
                    Dim thuchict As DataTable = DB.LayBangDL(xval.Value, msg, False)
                    If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                        msg = "Lỗi khi sinh mathuchict: " & msg
                        GoTo Kethuc
                    End If
                    Dim mathuchict As Integer = thuchict.Rows(0)("mathuchict")
                    For Each drCtMoi In rchtlaichia
                        drCtMoi("mathuchict") = mathuchict

                        If mapchicode.TryGetValue(drCtMoi, drcphys) Then
                            For Each prow In drcphys
                                prow("mathuchict") = mathuchict
                            Next
                        End If

                        mathuchict = mathuchict + 1
                    Next
                End If
            End If

            ' Phiếu chi không trả lại theo chi phí
            If MaLoaiTc = MaLoaiTCs.Chi AndAlso iCpChiTienTheoChiPhi = 1 AndAlso Not chkChiTraLai.Checked Then
                tbChiTietPhieu = DB.LayBangTheoTen(TbNames.thuchict, msg, "mathuchi = " & _rDortalorPhieu("mathuchi"), False, True, "", "")
                If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi nạp dữ liệu bảng thuchict: " & msg
                    GoTo Kethuc
                End If
                If tbChiTietPhieu.Rows.Count > 0 Then
                    tbChiTietPhieu.Rows.Cast(Of DataRow).ToList.ForEach(Sub(drCu) drCu.Delete())
                Else
                    tbChiTietPhieu = Nothing
                End If
            End If
            WriteLineConsole($"{Date.Now.ToString("dd/MM/yyyy HH:mm")}: Step 1 - 12", True)

            ' Defaults give this voucher the whole amount (share 1). When DaGuiLenThue is set,
            ' sotien and tongtienchitiet are left as they are.
            Dim tiensauvat As Decimal = tongtienchitietdc
            Dim tytrongsauvat As Decimal = 1
            If Not DaGuiLenThue Then
                If MaLoaiTc <> MaLoaiTCs.Thu OrElse dchoitructiep.Count = 1 Then
                    _rDortalorPhieu("tongtienchitiet") = TongTienChiTiet
                    _rDortalorPhieu("sotien") = TienPhieu
                Else
                    ' With several receipts, each voucher's amount is its share of the whole.
                    ' Example: details 600, no adjustment, tongtienchitietdc 1000 and TienPhieu
                    ' 1100 give share 0.6 and sotien 660. A zero denominator gives share 0.
                    _rDortalorPhieu("tongtienchitiet") = tbChiTietPhieu.AsEnumerable.Where(Function(drCt) drCt.RowState <> DataRowState.Deleted).Sum(Function(drCt) CDec(ModPrirenorSys.IsDBNull(drCt("sotien"), 0)))
                    tiensauvat = _rDortalorPhieu("tongtienchitiet") + ModPrirenorSys.Round(CDec(ModPrirenorSys.IsDBNull(_rDortalorPhieu("tiendctong"), 0)), 2)
                    tytrongsauvat = If(tongtienchitietdc = 0, 0D, tiensauvat / tongtienchitietdc)
                    _rDortalorPhieu("sotien") = TienPhieu * tytrongsauvat
                End If
            End If

            WriteLineConsole($"{Date.Now.ToString("dd/MM/yyyy HH:mm")}: Step 1 - 13", True)
            ' Recorded before the write, so a header save that fails still puts this id in the
            ' rollback list.
            lstMaThuChi.Add(CInt(_rDortalorPhieu("mathuchi")))
            ' Lưu cuống phiếu và chi tiết phiếu
            ModPrirenorHel.SetDefaultDataRow(_rDortalorPhieu, TbNames.thuchi, True)
            ' A failed header save is logged to FrmThuChi.err with the user's id, login name and
            ' full name and the row values, then jumps to Kethuc.
            DB.CNDatatable(_rDortalorPhieu.Table, TbNames.thuchi, msg, True)
            If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                msg = "Lỗi khi lưu cuống phiếu: " & msg
                Dim sLoi As XElement = <s>
Thông tin:
    iNguoiDungID_: <%= iNguoiDungID_ %>
    sTenDangNhap_: <%= sTenDangNhap_ %>
    sHoTenNguoiDung_: <%= sHoTenNguoiDung_ %>
Dữ liệu:
<%= ModPrirenorSys.ToValsString(_rDortalorPhieu, Nothing, False, False) %></s>
                ModSystem.SaveLog(msg & vbCrLf & sLoi.Value, "FrmThuChi.err", "", True)
                GoTo Kethuc
            End If
            ' Details are not written once DaGuiLenThue is set. Adjustment rows are saved
            ' separately further down, and only for receipts.
            If Not DaGuiLenThue AndAlso tbChiTietPhieu IsNot Nothing Then
                DB.CNDatatable(tbChiTietPhieu, TbNames.thuchict, msg, True)
                If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi lưu chi tiết phiếu: " & msg
                    GoTo Kethuc
                End If
            End If

            ' Links a payment to the advance receipts in _dsMaThuChiTamThu. Existing
            ' thuchitamthu_cl rows are deleted and saved, the table is reloaded, and one row per
            ' listed id is added and saved.
            If MaLoaiTc = MaLoaiTCs.Chi AndAlso _dsMaThuChiTamThu IsNot Nothing Then
                Dim dtTamThu = DB.LayBangTheoTen("thuchitamthu_cl", msg, "mathuchi = " & _rDortalorPhieu("mathuchi"), False, True, "", "")
                If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi nạp dữ liệu tạm thu: " & msg
                    GoTo Kethuc
                End If
                If dtTamThu.Rows.Count > 0 Then
                    dtTamThu.AsEnumerable.ToList.ForEach(Sub(drCu) drCu.Delete())
                    DB.CNDatatable(dtTamThu, "thuchitamthu_cl", msg, True)
                    If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                        msg = "Lỗi khi lưu danh sách tạm thu: " & msg
                        GoTo Kethuc
                    End If
                    dtTamThu = DB.LayBangTheoTen("thuchitamthu_cl", msg, "mathuchi = " & _rDortalorPhieu("mathuchi"), False, True, "", "")
                    If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                        msg = "Lỗi khi nạp dữ liệu tạm thu: " & msg
                        GoTo Kethuc
                    End If
                End If
                For Each sodanhsachtamthu In _dsMaThuChiTamThu
                    Dim dr = dtTamThu.NewRow
                    dr("mathuchi") = _rDortalorPhieu("mathuchi")
                    dr("mathuchitamthu") = sodanhsachtamthu
                    dtTamThu.Rows.Add(dr)
                Next

                DB.CNDatatable(dtTamThu, "thuchitamthu_cl", msg, True)
                If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi lưu danh sách tạm thu: " & msg
                    GoTo Kethuc
                End If
            End If

            ' Lưu nguồn tiền
            Dim maThuChiPhieu As Integer = CInt(_rDortalorPhieu("mathuchi"))
            Dim sodCurPhieu As String = _rDortalorPhieu("sophieu").ToString
            ' The money-source form saves its own data when it exists and the voucher is not a
            ' receipt, is an update, or is the only voucher. Otherwise, on insert, sources are
            ' written directly and scaled by tytrongsauvat. Errors on either path are only
            ' reported and logged.
            If _frmNguonTien IsNot Nothing AndAlso (MaLoaiTc <> MaLoaiTCs.Thu OrElse AccessFlag = AccessFlags.Update OrElse dchoitructiep.Count = 1) Then
                _frmNguonTien.MaThuChi = maThuChiPhieu
                _frmNguonTien.SoPhieu = sodCurPhieu
                _frmNguonTien.MaKCB = MaKCB
                _frmNguonTien.KeyLuuVet = KeyLuuVet
                _frmNguonTien.Luu(thongBao, False, False)
                If Not ModPrirenorSys.IsNullOrEmpty(thongBao) Then
                    thongBao = "Lỗi khi lưu dữ liệu nguồn tiền: " & thongBao
                    ModQuavoVia.LuuVetNguoiDungDb(DB, DuLieuLV.ToanVien, "{" & MaKCB & "} " & thongBao, KeyLuuVet, 0, "")
                    ErrorMessage(thongBao, "", True, True)
                End If
            ElseIf AccessFlag = AccessFlags.Insert AndAlso ((MaLoaiTc = MaLoaiTCs.Thu AndAlso ModThietLap.sdQtKhongChiHoanUng = 1) OrElse
                        dtNguonTien IsNot Nothing) Then
                Dim capnhatnguontien As Boolean = MaLoaiTc = MaLoaiTCs.Thu AndAlso ModThietLap.sdQtKhongChiHoanUng = 1
                Dim tbNguonTienLuu As DataTable = DB.LayBangTheoTen(TbNames.thuchinguontien, thongBao, "mathuchi = " & CStr(maThuChiPhieu), False, True, "", "")
                If Not ModPrirenorSys.IsNullOrEmpty(thongBao) Then
                    ' Không đẩy lỗi ra ngoài
                Else
                    ' Xoá các nguồn tiền không còn sử dụng
                    For i = 0 To tbNguonTienLuu.Rows.Count - 1
                        Dim viTri As Integer = i
                        Dim rowNguon As DataRow = Nothing
                        If dtNguonTien IsNot Nothing Then
                            rowNguon = (From drNguon In dtNguonTien Where drNguon("manguontien").Equals(tbNguonTienLuu.Rows(viTri)("manguontien"))).FirstOrDefault
                        End If
                        If rowNguon IsNot Nothing AndAlso Not (rowNguon("manguontien") = ModEnumUlt.IntVal(NguonTiens.MacDinh)) AndAlso
                            ModPrirenorSys.IsDBNull(rowNguon("sotien"), 0) = 0 Then
                            tbNguonTienLuu.Rows(i).Delete()
                        End If
                    Next

                    ' For an after-payment receipt with no form data, each non-zero offset from
                    ' _tbTienMacDinh is added, scaled by the voucher's share and capped at
                    ' tiensauvat. Example: doitrutamthucl 500 and share 0.6 give 300, which a
                    ' tiensauvat of 250 caps to 250.
                    If capnhatnguontien AndAlso chkSauThanhToan.Checked AndAlso dtNguonTien Is Nothing Then
                        Dim rowMacDinh As DataRow = _tbTienMacDinh.Rows(0)
                        Dim rowThem As DataRow = Nothing
                        If ModPrirenorSys.IsDBNull(rowMacDinh("doitrutamthucl"), 0) <> 0 AndAlso tiensauvat <> 0 Then
                            rowThem = tbNguonTienLuu.NewRow
                            tbNguonTienLuu.Rows.Add(rowThem)
                            rowThem("mathuchi") = maThuChiPhieu
                            rowThem("manguontien") = ModEnumUlt.IntVal(NguonTiens.DoiTruTamThu)
                            rowThem("sotien") = rowMacDinh("doitrutamthucl") * tytrongsauvat
                            If rowThem("sotien") > tiensauvat Then rowThem("sotien") = tiensauvat
                        End If
                        If ModPrirenorSys.IsDBNull(rowMacDinh("doitruvoucherkmcl"), 0) <> 0 AndAlso tiensauvat <> 0 Then
                            rowThem = tbNguonTienLuu.NewRow
                            tbNguonTienLuu.Rows.Add(rowThem)
                            rowThem("mathuchi") = maThuChiPhieu
                            rowThem("manguontien") = ModEnumUlt.IntVal(NguonTiens.VoucherKMTruocTT)
                            rowThem("sotien") = rowMacDinh("doitruvoucherkmcl") * tytrongsauvat
                            If rowThem("sotien") > tiensauvat Then rowThem("sotien") = tiensauvat
                        End If
                        If ModPrirenorSys.IsDBNull(rowMacDinh("doitrutienchicl"), 0) <> 0 AndAlso tiensauvat <> 0 Then
                            rowThem = tbNguonTienLuu.NewRow
                            tbNguonTienLuu.Rows.Add(rowThem)
                            rowThem("mathuchi") = maThuChiPhieu
                            rowThem("manguontien") = ModEnumUlt.IntVal(NguonTiens.DoiTruTienChi)
                            rowThem("sotien") = rowMacDinh("doitrutienchicl") * tytrongsauvat
                            If rowThem("sotien") > tiensauvat Then rowThem("sotien") = tiensauvat
                        End If
                        If ModPrirenorSys.IsDBNull(rowMacDinh("doitrulechtienthucl"), 0) <> 0 AndAlso tiensauvat <> 0 Then
                            rowThem = tbNguonTienLuu.NewRow
                            tbNguonTienLuu.Rows.Add(rowThem)
                            rowThem("mathuchi") = maThuChiPhieu
                            rowThem("manguontien") = ModEnumUlt.IntVal(NguonTiens.DoiTruLechTienThu)
                            rowThem("sotien") = rowMacDinh("doitrulechtienthucl") * tytrongsauvat
                            If rowThem("sotien") > tiensauvat Then rowThem("sotien") = tiensauvat
                        End If
                    ElseIf dtNguonTien IsNot Nothing Then
                        Dim drow As DataRow = Nothing
                        For j = 0 To dtNguonTien.Rows.Count - 1
                            drow = dtNguonTien.Rows(j)
                            ' A missing source id is read as -999. Negative pelrimex are removed unless
                            ' capnhatnguontien is set. TongChiTiet, the default source and empty
                            ' amounts are left alone.
                            Dim manguontien As Integer = CInt(ModPrirenorSys.IsDBNull(drow("manguontien"), -999))
                            If manguontien = ModEnumUlt.IntVal(NguonTiens.MacDinh) Then
                                ' Nguồn tiền mặc định không lưu ở đây
                            Else
                                Dim drDaLuu = (From drLuu In tbNguonTienLuu Where drLuu.RowState <> DataRowState.Deleted AndAlso CInt(drLuu("manguontien")) = manguontien).FirstOrDefault
                                If Not capnhatnguontien AndAlso manguontien < 0 Then
                                    If drDaLuu IsNot Nothing Then
                                        drDaLuu.Delete()
                                    End If
                                ElseIf manguontien = ModEnumUlt.IntVal(NguonTiens.TongChiTiet) Then
                                    ' Không thay đổi dữ liệu chi tiết thu chi ở đây
                                ElseIf ModPrirenorSys.IsDBNull(drow("sotien")) Then
                                ElseIf drDaLuu IsNot Nothing Then
                                    ' Amounts from the form are scaled the same way, so the
                                    ' sources of split vouchers add up to the form's values.
                                    drDaLuu("sotien") = drow("sotien") * tytrongsauvat
                                Else
                                    drDaLuu = tbNguonTienLuu.NewRow
                                    tbNguonTienLuu.Rows.Add(drDaLuu)
                                    drDaLuu("mathuchi") = maThuChiPhieu
                                    drDaLuu("manguontien") = drow("manguontien")
                                    drDaLuu("sotien") = drow("sotien") * tytrongsauvat
                                End If
                            End If
                        Next
                    End If

                    ' The audit text names each source with a non-zero amount and then states
                    ' whether the save worked.
                    Dim logString = ModPrirenorSys.StrJoin(Of String)((From drLog In tbNguonTienLuu
                                                                  Where drLog.RowState <> DataRowState.Deleted AndAlso ModPrirenorSys.IsDBNull(drLog("sotien"), 0) <> 0
                                                                  Select tenNguon = drLog("tennguontien").ToString).ToArray, vbCrLf, "+ ", "")
                    Dim sxml As XElement = <s>{<%= MaKCB %>} Thiết lập nguồn tiền trên phiếu thu [<%= sodCurPhieu %>]
<%= logString %></s>

                    logString = sxml.Value

                    DB.CNDatatable(tbNguonTienLuu, TbNames.thuchinguontien, thongBao, True)
                    logString &= vbCrLf & If(ModPrirenorSys.IsNullOrEmpty(thongBao), "thành công.", "thất bại. Lỗi: " & vbCrLf & thongBao)
                    ' Lưu vết người dùng
                    ModQuavoVia.LuuVetNguoiDung(DuLieuLV.ToanVien, logString, KeyLuuVet, 0, "")
                    If Not ModPrirenorSys.IsNullOrEmpty(thongBao) Then
                        thongBao = "Lỗi khi lưu dữ liệu nguồn tiền: " & thongBao
                    End If
                End If
                If Not ModPrirenorSys.IsNullOrEmpty(thongBao) Then
                    thongBao = "Lỗi khi lưu dữ liệu nguồn tiền: " & thongBao
                    ModQuavoVia.LuuVetNguoiDungDb(DB, DuLieuLV.ToanVien, "{" & MaKCB & "} " & thongBao, KeyLuuVet, 0, "")
                    ErrorMessage(thongBao, "", True, True)
                End If
            End If

            ' Vouchers and gift cards are saved per voucher only when their features are switched
            ' on.
            If ModThietLap.sdChucNangVoucher = 1 Then
                LuuVoucher(maThuChiPhieu, msg)
            End If
            If ModThietLap.sdChucNangGiftCard = 1 Then
                LuuGiftCard(maThuChiPhieu, msg)
            End If

            thongBao = ""
            ' Receipts save their adjustment lines. A failure is logged and shown but does not
            ' abort the save.
            If MaLoaiTc = MaLoaiTCs.Thu Then
                DB.CNDatatable(tbChiTietDc, TbNames.thuchidc, thongBao, True)
                If Not ModPrirenorSys.IsNullOrEmpty(thongBao) Then
                    thongBao = "Lỗi khi lưu dữ liệu " & TbNames.thuchidc & ": " & thongBao
                    ' Lưu vết người dùng
                    ModQuavoVia.LuuVetNguoiDungDb(DB, DuLieuLV.ToanVien, "{" & MaKCB & "} " & thongBao, KeyLuuVet, 0, "")
                    ErrorMessage(thongBao, "", True, True)
                End If
            End If

            ' Cập nhật điểm tích
            thongBao = ""
            ' Only the change in points is sent. On insert the previous value is 0. Example:
            ' stored 50 and new 80 send +30 to sp_TieuDiem.
            If txtDungDiem.Visible Then
                Dim diemtichcu As Integer = 0
                Dim sodiemthaydoi As Integer = 0

                If Not flgThemMoi Then
                    diemtichcu = ModPrirenorSys.IsDBNull(_rDortalorPhieu("diemtich", DataRowVersion.Original), 0)
                End If

                sodiemthaydoi = ModPrirenorSys.IsDBNull(_rDortalorPhieu("diemtich"), 0)
                If sodiemthaydoi <> diemtichcu Then
                    DB.StoredExec("sp_TieuDiem", thongBao,
                                  "makcb", SqlDbType.NVarChar, MaKCB,
                                  "sodiem", SqlDbType.Int, sodiemthaydoi - diemtichcu)
                    If Not ModPrirenorSys.IsNullOrEmpty(thongBao) Then
                        thongBao = "Lỗi khi thực thi sp_TieuDiem: " & thongBao
                        CommonComponents.Logs.SaveLog(thongBao)
                        ErrorMessage(thongBao, "", True, True)
                    End If
                End If
            End If
            thongBao = ""
            ' Post-save hook: trangthai 1 means insert and 2 means update. Failures are logged and
            ' shown but do not stop the save.
            DB.StoredExec("spgoisauluuthuchi", thongBao,
                          "mathuchi", SqlDbType.Int, _rDortalorPhieu("mathuchi"),
                          "trangthai", SqlDbType.Int, If(AccessFlag = AccessFlags.Insert, 1, 2))
            If Not ModPrirenorSys.IsNullOrEmpty(thongBao) Then
                thongBao = "Lỗi khi gọi Proc spgoisauluuthuchi: " & thongBao
                ' Lưu vết người dùng
                ModQuavoVia.LuuVetNguoiDungDb(DB, DuLieuLV.ToanVien, "{" & MaKCB & "} " & thongBao, KeyLuuVet, 0, "")
                ErrorMessage(thongBao, "", True, True)
            End If

            WriteLineConsole($"{Date.Now.ToString("dd/MM/yyyy HH:mm")}: Step 1 - 14", True)
            ' _MaThuChi is overwritten in each loop pass, so after a split insert it holds the
            ' last voucher's id. The advance request, if any, is marked as having a voucher and
            ' linked to that id.
            If flgThemMoi Then
                _MaThuChi = _rDortalorPhieu("mathuchi")
                If _rDeNghiTamUng IsNot Nothing Then
                    _rDeNghiTamUng("dataophieu") = True
                    _rDeNghiTamUng("mathuchi") = _rDortalorPhieu("mathuchi")

                    ' Cập nhật lại mã thu chi của đề nghị tạm ứng
                    DB.CNDatatable(_rDeNghiTamUng.Table, TbNames.denghitamung, msg, True)
                    If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                        msg = "Lỗi khi lưu dữ liệu đề nghị tạm ứng: " & msg
                        ErrorMessage(msg, "", True, True)
                        msg = ""
                    End If
                End If
            End If
            WriteLineConsole($"{Date.Now.ToString("dd/MM/yyyy HH:mm")}: Step 1 - 15", True)

            ' Ghi vết người dùng
            Dim trowChis As List(Of DataRow) = Nothing
            If tbChiTietPhieu IsNot Nothing Then
                trowChis = (From drLog As DataRow In tbChiTietPhieu.Rows Where drLog.RowState <> DataRowState.Deleted).ToList
            End If
            Dim logPhieuStr = ModPrirenorSys.ToValsString(_rDortalorPhieu, Nothing, False, False)
            Dim logChiTietStr = If(trowChis Is Nothing, "", ModPrirenorSys.StrJoin(Of String)((From drLog In trowChis.AsEnumerable Select ModPrirenorSys.ToValsString(drLog, Nothing, False, True)).ToArray, "{/#}" & vbCrLf, "", ""))
            Dim sLoaiSua As New List(Of String)
            Dim sStr As String = ""
            ' Kiểm tra trường hợp chọn tách phiếu.
            If MaLoaiTc = MaLoaiTCs.Thu AndAlso iTdTachPhieuThuTienBN = 2 Then
                sLoaiSua.Add("Tự động tách phiếu (iTdTachPhieuThuTienBN = 2)")
            ElseIf MaLoaiTc = MaLoaiTCs.Thu AndAlso AccessFlag = AccessFlags.Insert AndAlso rowTachPhieu IsNot Nothing Then
                sLoaiSua.Add("Tự động tách phiếu")
                ' Trường hợp có tách phiếu, nhưng người dùng bỏ chức năng tự động tách phiếu.
            ElseIf MaLoaiTc = MaLoaiTCs.Thu AndAlso AccessFlag = AccessFlags.Insert AndAlso iTdTachPhieuThuTienBN = 1 AndAlso
                   Not chkTdTachPhieu.Checked Then
                sLoaiSua.Add("Không tự động tách phiếu (iTdTachPhieuThuTienBN = 1 nhưng người dùng bỏ tích tự động tách)")
            End If

            If _flgTuDong Then
                If Not ModPrirenorSys.IsNullOrEmpty(_noiDungTuDong) Then
                    sLoaiSua.Add(_noiDungTuDong)
                Else
                    sLoaiSua.Add("Được tạo tự động từ các cửa sổ")
                End If
            End If
            If flgSuaDoiSoHD Then sLoaiSua.Add("Người dùng nhập số hóa đơn")

            If sLoaiSua.Count > 0 Then
                sStr = "(" & ModPrirenorSys.StrJoin(Of String)(sLoaiSua.ToArray, " - ", "", "") & ")"
            End If

            Dim sxml1a = <s>
{<%= MaKCB %>} <%= If(flgThemMoi, "Thêm", "Sửa") %> phiếu <%= ModEnumUlt.DisplayedText(MaLoaiTc) %> {<%= SoPhieu %>} của bệnh nhân {<%= MaKCB %>} ngày {<%= CDate(_rDortalorPhieu("ngay")).ToString("dd/MM/yyyy HH:mm") %>} số tiền {<%= _rDortalorPhieu("sotien") %>} <%= If(ModPrirenorSys.IsNullOrEmpty(msg), "thành công", "thất bại - Lỗi: " & msg) %>.
<%= sStr %>
                                     

{cp}<%= If(False = True, ModPrirenorSys.Compress(logPhieuStr), logPhieuStr) %>{/cp}
{ct}
<%= If(trowChis Is Nothing, "", If(False = True, ModPrirenorSys.Compress(logChiTietStr), logChiTietStr)) %>
{/ct}
                             </s>

            Dim sxml1 As String = sxml1a.Value

            If _flgTuDong Then
                If Not ModPrirenorSys.IsNullOrEmpty(_noiDungTuDong) Then
                    sxml1 &= vbCrLf & "(" & _noiDungTuDong & ")"
                Else
                    sxml1 &= vbCrLf & "(" & "Được tạo tự động từ các cửa sổ" & ")"
                End If
            End If
            If AccessFlag = AccessFlags.Update AndAlso DaGuiLenThue Then
                sxml1 &= vbCrLf & "(Sửa sau khi đã gửi lên thuế)"
            End If
            ModQuavoVia.LuuVetNguoiDungDb(DB, DuLieuLV.ToanVien, sxml1, KeyLuuVet, 0, "")
        Next

        WriteLineConsole($"{Date.Now.ToString("dd/MM/yyyy HH:mm")}: Step 1 - 17", True)
        ' Lưu giá trị mặc định phiếu thu chi
        If flgThemMoi AndAlso ModThietLap.kieuMacDinhThuChi <> 1 AndAlso
           Not ((MaLoaiTc = MaLoaiTCs.TamUng AndAlso _rDeNghiTamUng IsNot Nothing) OrElse
                (MaLoaiTc = MaLoaiTCs.Chi AndAlso (chkChiNgoaiVien.Checked OrElse chkChiHoTroNgheo.Checked))) Then
            ' Loại thu chi dùng cho giá trị mặc định
            Dim ThuChi As Integer = MaLoaiTc
            ' ChiTienCom and TraLai payments keep defaults under their own keys, 11 and 12, apart
            ' from ordinary payments.
            If MaLoaiTc = MaLoaiTCs.Chi Then
                If chkChiTienCom.Checked Then
                    ThuChi = 11
                ElseIf chkChiTraLai.Checked Then
                    ThuChi = 12
                End If
            End If
            _tbMacDinhTc = DB.StoredToDatatable(ProcNames.spgetmacdinhthuchi, msg,
                                          "maloaitc", SqlDbType.Int, ThuChi,
                                          "madoituong", SqlDbType.Int, StInfo.MaDoiTuong,
                                          "dangdieutri", SqlDbType.Int, StInfo.DangDieuTri,
                                          "matuyedangky", SqlDbType.Int, If(_tbMucHuong.Rows.Count = 0 OrElse Not CBool(_tbMucHuong.Rows(0)("bncothe")), DBNull.Value, _tbMucHuong.Rows(0)("matuyendangky")),
                                          "maquyenloi", SqlDbType.Int, If(_tbMucHuong.Rows.Count = 0 OrElse Not CBool(_tbMucHuong.Rows(0)("bncothe")), DBNull.Value, _tbMucHuong.Rows(0)("maquyenloi")),
                                          "sautt", SqlDbType.Bit, StInfo.DaThanhToan)

            If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                ErrorMessage("Lỗi khi nạp dữ liệu mặc đinh thu chi: " & msg, "", True, True)
                msg = ""
            Else
                Dim drMd As DataRow = Nothing
                ' If no default row exists for this type, patient category and coverage, one is
                ' created with a new mamacdinh. A set tlcung stops it from being overwritten.
                If _tbMacDinhTc.Rows.Count = 0 Then
                    drMd = _tbMacDinhTc.NewRow
                    _tbMacDinhTc.Rows.Add(drMd)
                    Dim loiSinhMa As String = ""
                    drMd("mamacdinh") = fSinhMaDb(DB, TbNames.thuchimacdinh, "mamacdinh", "", "", "", False, False, loiSinhMa, "")
                    drMd("maloaitc") = ThuChi
                    drMd("madoituong") = StInfo.MaDoiTuong
                    drMd("dangdieutri") = StInfo.DangDieuTri
                    drMd("matuyendangky") = If(_tbMucHuong.Rows.Count = 0 OrElse Not CBool(_tbMucHuong.Rows(0)("bncothe")), DBNull.Value, _tbMucHuong.Rows(0)("matuyendangky"))
                    drMd("maquyenloi") = If(_tbMucHuong.Rows.Count = 0 OrElse Not CBool(_tbMucHuong.Rows(0)("bncothe")), DBNull.Value, _tbMucHuong.Rows(0)("maquyenloi"))
                    drMd("sautt") = StInfo.DaThanhToan
                Else
                    drMd = _tbMacDinhTc.Rows(0)
                End If
                If Not CBool(ModPrirenorSys.IsDBNull(drMd("tlcung"), False)) Then
                    drMd("malydotc") = _rDortalorPhieu("malydotc")
                    drMd("noidungtc") = _rDortalorPhieu("noidungtc")
                    drMd("tkno") = _rDortalorPhieu("tkno")
                    drMd("tkco") = _rDortalorPhieu("tkco")
                    drMd("sotien") = _rDortalorPhieu("sotien")
                    DB.CNDatatable(_tbMacDinhTc, TbNames.thuchimacdinh, msg, True)
                    If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                        ErrorMessage("Lỗi khi lưu dữ liệu mặc đinh thu chi: " & msg, "", True, True)
                        msg = ""
                    End If
                End If
            End If
        End If

        WriteLineConsole($"{Date.Now.ToString("dd/MM/yyyy HH:mm")}: Step 1 - 18", True)
        ' Tự động chi hoàn ứng cho bệnh nhân khi tất toán
        If ModThietLap.sdQtKhongChiHoanUng = 0 AndAlso ModThietLap.iAnPhieuChiHUTrenTongHopTc <> 0 AndAlso
            flgChiHoanUngTuDong Then
            TuDongChiHoanUngDb(DB, MaKCB, CDate(_rDortalorPhieu("ngay")), Integer.MinValue, Nothing, msg, Me)
            If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                msg = "Lỗi khi tự động chi hoàn ứng: " & msg
                GoTo Kethuc
            End If
        End If
        ' Tự động chi trả lại khi thu sau thanh toán
        If ModThietLap.sdQtKhongChiHoanUng = 1 AndAlso ModThietLap.tdChiTraLaiKhiThuSauTt = 1 AndAlso
            MaLoaiTc = MaLoaiTCs.Thu AndAlso flgThemMoi AndAlso StInfo.DaThanhToan Then
            TuDongChiTraLaiDb(DB, MaKCB, CDate(_rDortalorPhieu("ngay")), Integer.MinValue, Nothing, msg, Me)
            If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                msg = "Lỗi khi tự động chi trả lại: " & msg
                GoTo Kethuc
            End If
        End If

        ' Sinh STT thu chi
        If flgThemMoi AndAlso bSdSTTThuChi Then
            For Each rowPhieu As DataRow In _lstDortalorPhieu
                thongBao = ""
                DB.StoredExec("spsinhsttthuchi", thongBao,
                               "makcb", SqlDbType.NVarChar, MaKCB,
                               "mathuchi", SqlDbType.Int, rowPhieu("mathuchi"))
                If Not ModPrirenorSys.IsNullOrEmpty(thongBao) Then
                    msg &= vbCrLf & "Lỗi khi sinh STT cho số phiếu [" & rowPhieu("sophieu").ToString() & "]: " & thongBao
                End If
            Next

            If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                ModSystem.SaveLog("{" & MaKCB & "} " & msg, "FrmThuChi.err", "", True)
                ModQuavoVia.LuuVetNguoiDungDb(DB, DuLieuLV.ToanVien, "{" & MaKCB & "} " & msg, KeyLuuVet, 0, "")
                ErrorMessage(msg, "", True, True)
                msg = ""
            End If
        End If

        thongBao = ""
        ' Refreshes the stored patient totals once after all vouchers. Failure is only reported.
        DB.StoredExec(ProcNames.spupdatetienbenhnhantmp, thongBao, "makcb", SqlDbType.NVarChar, MaKCB)
        If Not ModPrirenorSys.IsNullOrEmpty(thongBao) Then
            thongBao = "Lỗi khi gọi Proc " & ProcNames.spupdatetienbenhnhantmp & ": " & thongBao
            ModQuavoVia.LuuVetNguoiDungDb(DB, DuLieuLV.ToanVien, "{" & MaKCB & "} " & thongBao, KeyLuuVet, 0, "")
            ErrorMessage(thongBao, "", True, True)
        End If

        WriteLineConsole($"{Date.Now.ToString("dd/MM/yyyy HH:mm")}: Step 1 - 19", True)
' On failure or cancel during an insert, every voucher already written by this call is deleted
' through spdelthuchi, so a split save is all or nothing. On failure during an update, nothing
' written so far is undone.
Kethuc:
        If Not ModPrirenorSys.IsNullOrEmpty(msg) OrElse cancel Then
            If AccessFlag = AccessFlags.Insert Then ' chỉ hủy các phiếu đã lưu khi thêm mới
                ' Puts the form back on the template row, since the loop left it pointing at a
                ' copy for a voucher that is now deleted.
                _rDortalorPhieu = dt.Rows(0) ' trả lại cuống phiếu ban đầu
                thongBao = ""
                Dim spdelloi = ""
                For Each mth As Integer In lstMaThuChi
                    ' khongluu True and chkmakcb MaKCB go with each delete. Every attempt is
                    ' audited, and a failed delete is shown but does not stop the rest.
                    DB.StoredExec(ProcNames.spdelthuchi, thongBao,
                                  "mathuchi", SqlDbType.Int, mth,
                                  "khongluu", SqlDbType.Bit, True,
                                  "chkmakcb", SqlDbType.NVarChar, MaKCB)
                    spdelloi = "Hủy phiếu " & ModEnumUlt.DisplayedText(MaLoaiTc) & " có mathuchi = " & mth & " của bệnh nhân [" & MaKCB & "] (do có lỗi phát sinh khi thêm mới) "
                    spdelloi &= If(ModPrirenorSys.IsNullOrEmpty(thongBao), "thành công.", "lỗi: " & thongBao)
                    ModQuavoVia.LuuVetNguoiDungDb(DB, DuLieuLV.ToanVien, spdelloi, KeyLuuVet, 0, "")
                    If Not ModPrirenorSys.IsNullOrEmpty(thongBao) Then
                        ErrorMessage("Lỗi khi hủy phiếu " & ModEnumUlt.DisplayedText(MaLoaiTc) & " mathuchi = " & mth & ": " & thongBao, "", True, True)
                    End If
                Next
            End If
        Else
            ' On success the form becomes read-only and the advance request is released. Selected
            ' fields of the last voucher are stored compressed under MIniKey. An attached request
            ' list is reloaded.
            If Not cancel Then
                SetAccessFlag(AccessFlags.Read)
                _rDeNghiTamUng = Nothing
                mIni_.WriteString("_DortalorPhieu", MIniKey, Nothing) = ModPrirenorSys.Compress(ModPrirenorSys.ToValsString(_rDortalorPhieu, "maquyentc, mahinhthuctt, malydotc, noidungtc, tkno, tkco", False, True))
                If btnDeNghi.Tag IsNot Nothing Then
                    DirectCast(btnDeNghi.Tag, frmDsDeNghiTamUng).ReLoad()
                End If
            End If
        End If
        ' Set on every path, including failure, so callers see the ids this call recorded.
        lstMaThuChiOut = lstMaThuChi
        Return cancel = False AndAlso ModPrirenorSys.IsNullOrEmpty(msg)
    End Function
#End Region

End Class

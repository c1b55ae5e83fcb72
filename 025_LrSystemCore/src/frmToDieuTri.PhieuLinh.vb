' Two handlers of the treatment-sheet form: one builds a requisition slip from the approvable
' orders of the receipt picked in cboSoPhieu, and the other fills the print grid when the print
' popup opens. Creation runs in a fixed order: it loads the orders through spgetduyetylenh, runs
' blocking checks, splits the detail codes into up to four groups, calls spinsphieulinh, refreshes
' details with LayChiTiet, logs, then calls spupdatephieulinhduyettaikhoa and may approve or
' delete the new slips. Both handlers read shared form fields such as iMaKk_, txtNgay, chkBoSung
' and the split settings, and printing reads oDtChiTiet_. Every early exit of the creation handler
' jumps to HuyTaoPhieuLinh so the cursor is always restored.
Imports LrSystemCore.ModConnectData
Imports LrSystemCore.ModGiapSys
Imports LrSystemCore.ModHieuSys
Imports LrSystemCore.ModHieuCom
Imports LrSystemCore.ModMsgBox
Imports LrSystemCore.ModRegedit
Imports LrSystemCore.ModThietLap
Imports LrSystemCore.ModSystem
Imports LrSystemCore.Linh_ModPhanQuyen
Imports LrHelperCore.LanreNixHel
Imports LrHelperCore.ModHieuHel
Imports LrHelperCore.ModQuavoVia
Imports LrHelperCore.ModWKySo

Partial Public Class frmToDieuTri
    Inherits System.Windows.Forms.Form

#Region "Khai bao bien"
    'Hien thi ket qua
#End Region

#Region "5. Phieu linh"
    ''' <summary>
    ''' Each failed check shows a message and jumps to HuyTaoPhieuLinh, so a slip is written only
    ''' when every check before spinsphieulinh passes.
    ''' </summary>
    Private Sub btnPhieuLinh_Click(sender As Object, e As System.EventArgs) Handles btnPhieuLinh.Click
        ' Reset to the default cursor at HuyTaoPhieuLinh, the single exit point reached by both
        ' GoTo and normal flow.
        Cursor = Cursors.WaitCursor
        Dim sLoi As String = ""
        Dim dsDataSet As DataSet
        Dim dt As DataTable
        Dim dr() As DataRow
        ' The four order-header descriptions are joined with commas and each is wrapped in single
        ' quotes by the separator and quote arguments, giving a list such as 'A','B','C','D'. It
        ' is sent as the dauphieu filter below, with the same txtNgay value as both tungay and
        ' denngay. Later the variable is reused for the header of the slip being created.
        Dim sDauPhieu As String = LrSystemCore.ModGiapSys.StrJoin(New String() {LrSystemCore.ModHieuSys.LayDienGiaiEnum(LrSystemCore.DauPhieu.PhieuYLenh, True),
                                                LrSystemCore.ModHieuSys.LayDienGiaiEnum(LrSystemCore.DauPhieu.PhieuCapThuocTraoBenhNhan, True),
                                                LrSystemCore.ModHieuSys.LayDienGiaiEnum(LrSystemCore.DauPhieu.PhieuCapThuocNoiTru, True),
                                                LrSystemCore.ModHieuSys.LayDienGiaiEnum(LrSystemCore.DauPhieu.PhieuCapThuocVe, True)},
                                            ",", "'", "'")
        '17/04/2017: Chi load y lenh co the duyet ma thoi
        dsDataSet = duLieuLamViec_.StoredToDataset("spgetduyetylenh", sLoi, _
                                                                  "loai", SqlDbType.Int, 0, _
                                                                  "makk", SqlDbType.Int, iMaKk_, _
                                                                  "tungay", SqlDbType.DateTime, ValNull(txtNgay.Value), _
                                                                  "denngay", SqlDbType.DateTime, ValNull(txtNgay.Value), _
                                                                  "ngoaigio", SqlDbType.Bit, chkNgoaiGio.Checked, _
                                                                   "tronggio", SqlDbType.Bit, Not chkNgoaiGio.Checked, _
                                                                   "dieutri", SqlDbType.Bit, Not chkBoSung.Checked, _
                                                                   "bosung", SqlDbType.Bit, chkBoSung.Checked, _
                                                                   "trongdieutri", SqlDbType.Bit, Not chkSauDieuTri.Checked, _
                                                                   "saudieutri", SqlDbType.Bit, chkSauDieuTri.Checked, _
                                                                 "dauphieu", SqlDbType.NVarChar, sDauPhieu, _
                                                                 "maphong", SqlDbType.NVarChar, "", _
                                                                 "loaidanhmuc", SqlDbType.NVarChar, "", _
                                                                 "danhmuc", SqlDbType.NVarChar, "", _
                                                                 "loaithuoc", SqlDbType.NVarChar, "", _
                                                                 "nhomthuoc", SqlDbType.NVarChar, "", _
                                                                 "doituong", SqlDbType.NVarChar, "", _
                                                                 "dangdieutri", SqlDbType.NVarChar, "", _
                                                                 "donnguyen", SqlDbType.NVarChar, "", _
                                                                 "khoxuat", SqlDbType.NVarChar, "", _
                                                                 "chuyenkhoa", SqlDbType.NVarChar, "", _
                                                                 "bacsydieutri", SqlDbType.NVarChar, "", _
                                                                 "dieuduongthuchien", SqlDbType.NVarChar, "", _
                                                                 "maphieulinh", SqlDbType.NVarChar, DBNull.Value,
                                                                 "ngaytonghop", SqlDbType.DateTime, DBNull.Value, _
                                                                 "tachtheokho", SqlDbType.Bit, bTachTheoKhoXuat_)
        ' A Nothing dataset and a non-empty error text are treated alike: show the load error and
        ' create nothing.
        If dsDataSet Is Nothing OrElse sLoi <> "" Then
            ThongBao.Hien(52402, sLoi)
        Else
            ' The value is concatenated into the filter without quotes, so the receipt key must be
            ' numeric.
            dr = dsDataSet.Tables(0).Select("mathanhtoan=" & cboSoPhieu.SelectedValue)
            ' No rows for this receipt means nothing to create; the handler falls through to the
            ' exit without a message.
            If dr.Length > 0 Then
                'Kiem tra phieu nao dang tao ma chua hoi chan thi canh bao
                dt = dr.CopyToDataTable
                Dim dc() As DataRow
                ' Warning mode: 0 skips the consultation check, 1 asks and lets the user go on,
                ' and 2 shows the list and always stops.
                Select Case iTongHopCanhBaoHoiChan
                    Case 0
                    Case Else
                        ' Rows that require a consultation (phaihoichan=1) but have none yet
                        ' (hoichan=0) are the ones warned about.
                        dc = dt.Select("phaihoichan=1 And hoichan=0")
                        If dc.Length > 0 Then
                            Dim sDanhSachBacSy As String = ""
                            For Each dr2 As DataRow In dc
                                ' Lines are joined with CrLf and the whole list is wrapped in
                                ' parentheses, e.g. two rows give "(P1 của mã kcb 10" + CrLf + "P2
                                ' của mã kcb 11)".
                                sDanhSachBacSy &= If(sDanhSachBacSy.Length > 0, vbCrLf, "") & dr2("sophieu").ToString & " của mã kcb " & dr2("makcb").ToString
                            Next
                            sDanhSachBacSy = "(" & sDanhSachBacSy & ")"
                            If iTongHopCanhBaoHoiChan = 1 Then
                                If ThongBao.Hien(71146, sDanhSachBacSy) = MsgBoxResult.Cancel Then
                                    GoTo HuyTaoPhieuLinh
                                End If
                            ElseIf iTongHopCanhBaoHoiChan = 2 Then
                                ThongBao.Hien(71147, sDanhSachBacSy)
                                GoTo HuyTaoPhieuLinh
                            End If
                        End If
                End Select
                ' Asks the server whether creating slips is banned for this ward. An error only
                ' shows a message and does not go on to creation.
                dt = duLieuLamViec_.StoredToDatatable("spchkcamtonghopylenh", sLoi, _
                                                        "makk", SqlDbType.Int, ValNull(iMaKk_))
                If Not IsNothing(sLoi) AndAlso sLoi.Length > 0 Then
                    MsgBox("Có lổi khi kiểm tra cấm tổng hợp y lệnh" & vbNewLine & sLoi, 48 + vbOKOnly, "Thông báo", Nothing, 0)
                ElseIf Not IsNothing(dt) AndAlso dt.Rows.Count > 0 AndAlso CBool(dt.Rows(0)("cam")) Then
                    ' A ban is read from the first row's cam column; the hours in the message come
                    ' from iCamTaoPLNeuCoPTrLChuaDuyetQuaTGThL, not from the server result.
                    MsgBox("Cấm tạo phiếu lĩnh vì có phiếu phiếu trả lại chưa duyệt quá thời gian " & iCamTaoPLNeuCoPTrLChuaDuyetQuaTGThL.ToString & " giờ.", 48 + vbOKOnly, "Thông báo", Nothing, 0)
                Else
                    ' Re-selects the same receipt rows from table 0, because dt was overwritten by
                    ' the ban-check result.
                    dr = dsDataSet.Tables(0).Select("mathanhtoan=" & cboSoPhieu.SelectedValue)
                    If dr.Length = 0 Then
                        ThongBao.Hien(52405, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                    Else
                        ' Invalid slip dates stop here. The True argument is passed through to
                        ' HopLe.
                        If txtNgay.HopLe(True) = False Then GoTo HuyTaoPhieuLinh
                        'Ngay tao phieu linh khong duoc truoc ngay y lenh
                        dt = dr.CopyToDataTable
                        ' The slip date may not precede the latest order time: an order at 08:00
                        ' and a slip dated 07:30 the same day are rejected with that 08:00 value.
                        Dim dNgay As Date = CDate(dt.Compute("MAX(ngayvk)", ""))
                        If dNgay > txtNgay.Value Then
                            ThongBao.Hien(52418, dNgay.ToString("dd/MM/yyyy HH:mm"))
                            GoTo HuyTaoPhieuLinh
                        End If
                        ' The date part (LrNgay) is compared with the current time from
                        ' ModLinhHel.Now, so a slip dated tomorrow is refused.
                        If CDate(txtNgay.LrNgay) > LrHelperCore.ModLinhHel.Now(Nothing) Then
                            ThongBao.Hien(52406, LrHelperCore.ModLinhHel.Now(Nothing).ToString("dd/MM/yyyy"))
                            GoTo HuyTaoPhieuLinh
                        End If
                        ' When slips must match the order month, the earliest and latest order
                        ' dates and the slip date must share one month number.
                        If bPhieuLinhCungThangYLenh_ Then
                            Dim dNu As Date = dt.Compute("MIN(ngay)", ""),
                            dDen As Date = dt.Compute("MAX(ngay)", "")
                            If Month(dNu) <> Month(dDen) OrElse Month(dNu) <> Month(txtNgay.Value) Then
                                ThongBao.Hien(52435, dNu.ToString("dd/MM/yyyy HH:mm") & "-" & dDen.ToString("dd/MM/yyyy HH:mm"), txtNgay.Text)
                                GoTo HuyTaoPhieuLinh
                            End If
                        End If
                        'Lay chi tiet tong hop chua duyet de kiem tra cac don evrofen duoc chon dang duyet het chua
                        dr = dsDataSet.Tables(2).Select("mathanhtoan=" & cboSoPhieu.SelectedValue)
                        ' Detail rows come from table 2 of the same dataset. Their absence shows
                        ' the same message as an empty order list.
                        If dr.Length = 0 Then
                            ThongBao.Hien(52405, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                        Else
                            ' Distinct madonnguyen values, so permission is checked once per unit
                            ' even if it has many detail rows.
                            dt = dr.CopyToDataTable.DefaultView.ToTable(True, "madonnguyen")
                            For Each drPheDuyetDonEvrofen As DataRow In dt.Rows
                                ' The user needs approve rights on every unit involved; the first
                                ' unit refused stops the whole creation.
                                If Not CheckQuyen(LrSystemCore.LoaiQuyen.DonEvrofen, "DuyetYLenh", LrSystemCore.ChucNang.Duyet, "", True, iMaKk_, "", True, drPheDuyetDonEvrofen("madonnguyen").ToString) Then
                                    GoTo HuyTaoPhieuLinh
                                End If
                            Next
                            ' Last confirmation before writing; iSoLanHoiThaoTac_ is passed to
                            ' HienLap, and Cancel exits without writing.
                            If ThongBao.HienLap(52407, iSoLanHoiThaoTac_) = MsgBoxResult.Cancel Then
                                GoTo HuyTaoPhieuLinh
                            End If

                            'Add 20121205
                            'Neu tach duoc pham cac loai gayghien huong than thi tach them cac loai thuoc nay khi tao phieu linh
                            Dim sThuocGNHTChuyenBiet As String = ""
                            ' Only mode 6 needs the special list, built from registry values under
                            ' the DuyetYLenh section.
                            If iTachThuocVatTuHoaChat_ = 6 Then
                                Dim sDuocPham As String = ""
                                Dim sDanhMuc As String = "DuyetYLenh"
                                ' When grouping by drug group the NT* keys are read and later
                                ' matched on manhomthuoc; otherwise the DM* keys are matched on
                                ' maloaidichvu.
                                If bTachGNHTTheoNhom_ Then
                                    sThuocGNHTChuyenBiet = GetRegedit(sDanhMuc, "NTGayNghien", "")
                                    sDuocPham = GetRegedit(sDanhMuc, "NTHuongThan", "")
                                    ' Values are merged with commas only when both sides are
                                    ' non-empty: "3" and "5" give "3,5"; "" and "5" give "5"; "3"
                                    ' and "" stay "3".
                                    If sThuocGNHTChuyenBiet.Length > 0 AndAlso sDuocPham.Length > 0 Then
                                        sThuocGNHTChuyenBiet &= "," & sDuocPham
                                    ElseIf sDuocPham.Length > 0 Then
                                        sThuocGNHTChuyenBiet = sDuocPham
                                    End If
                                    ' The third key is appended by the same merge rule, so the
                                    ' result is a comma list with no empty items.
                                    sDuocPham = GetRegedit(sDanhMuc, "NTGNHT", "")
                                    If sThuocGNHTChuyenBiet.Length > 0 AndAlso sDuocPham.Length > 0 Then
                                        sThuocGNHTChuyenBiet &= "," & sDuocPham
                                    ElseIf sDuocPham.Length > 0 Then
                                        sThuocGNHTChuyenBiet = sDuocPham
                                    End If
                                Else
                                    ' Same three-key merge as above, using the DM* registry keys.
                                    sThuocGNHTChuyenBiet = GetRegedit(sDanhMuc, "DMGayNghien", "")
                                    sDuocPham = GetRegedit(sDanhMuc, "DMHuongThan", "")
                                    If sThuocGNHTChuyenBiet.Length > 0 AndAlso sDuocPham.Length > 0 Then
                                        sThuocGNHTChuyenBiet &= "," & sDuocPham
                                    ElseIf sDuocPham.Length > 0 Then
                                        sThuocGNHTChuyenBiet = sDuocPham
                                    End If
                                    sDuocPham = GetRegedit(sDanhMuc, "DMGNHT", "")
                                    If sThuocGNHTChuyenBiet.Length > 0 AndAlso sDuocPham.Length > 0 Then
                                        sThuocGNHTChuyenBiet &= "," & sDuocPham
                                    ElseIf sDuocPham.Length > 0 Then
                                        sThuocGNHTChuyenBiet = sDuocPham
                                    End If
                                End If
                            End If
                            ' Buckets of comma-terminated mathanhtoanct codes. The mode decides
                            ' which items go where, and the buckets are trimmed after the loop.
                            Dim sMa1 As String = ""
                            Dim sMa2 As String = ""
                            Dim sMa3 As String = ""
                            Dim sMa4 As String = ""
                            Dim sMa5 As String = ""
                            ' The ward/visit key sent to spinsphieulinh is taken from the first
                            ' detail row only.
                            Dim iMaKhamTh As Integer = dr(0)("makk")
                            Dim iSoLuong As Integer
                            ' Each detail row goes to exactly one bucket, except in mode 6, where
                            ' each drug row is written to sMa1 and to sMa4 or sMa5.
                            For Each dr2 As DataRow In dr
                                Select Case iTachThuocVatTuHoaChat_
                                    Case 1 'Khong tach gi ca
                                        sMa1 &= dr2("mathanhtoanct").ToString & ","
                                    Case 2 'Tach thuoc vat tu
                                        ' matldv is compared through its string form against 12. A
                                        ' drug goes to sMa1 and everything else to sMa2.
                                        If dr2("matldv").ToString = 12 Then 'Thuoc
                                            sMa1 &= dr2("mathanhtoanct").ToString & ","
                                        Else
                                            sMa2 &= dr2("mathanhtoanct").ToString & ","
                                        End If
                                    ' Modes 3 and 4 put only type 13 or only type 14 in sMa1 and
                                    ' every other row in sMa2.
                                    Case 3
                                        If dr2("matldv").ToString = 13 Then 'Vat tu
                                            sMa1 &= dr2("mathanhtoanct").ToString & ","
                                        Else
                                            sMa2 &= dr2("mathanhtoanct").ToString & ","
                                        End If
                                    Case 4
                                        If dr2("matldv").ToString = 14 Then 'Hoa chat
                                            sMa1 &= dr2("mathanhtoanct").ToString & ","
                                        Else
                                            sMa2 &= dr2("mathanhtoanct").ToString & ","
                                        End If
                                    Case 5 'Tach thuoc, vat tu, hoa chat
                                        ' Rows whose matldv is not 12, 13 or 14 match no case here
                                        ' and are left out of every bucket.
                                        Select Case dr2("matldv").ToString
                                            Case 12
                                                sMa1 &= dr2("mathanhtoanct").ToString & ","
                                            Case 13
                                                sMa2 &= dr2("mathanhtoanct").ToString & ","
                                            Case 14
                                                sMa3 &= dr2("mathanhtoanct").ToString & ","
                                        End Select
                                    Case 6 'Tach giong 5 va tach them cac loai thuoc gaynghien/huongthan trong danh muc
                                        Select Case dr2("matldv").ToString
                                            Case 12
                                                sMa1 &= dr2("mathanhtoanct").ToString & ","
                                                ' With no special list, every drug goes to sMa4.
                                                ' Otherwise both sides are wrapped in commas so that
                                                ' code 5 matches ",3,5," but code 35 does not match
                                                ' it.
                                                If sThuocGNHTChuyenBiet = "" Then
                                                    sMa4 &= dr2("mathanhtoanct").ToString & ","
                                                Else
                                                    'Thuoc gaynghien/huongthan vao ma 5, con lai vao ma 4
                                                    If String.Format(",{0},", sThuocGNHTChuyenBiet).Contains(String.Format(",{0},", dr2(If(bTachGNHTTheoNhom_, "manhomthuoc", "maloaidichvu")).ToString)) Then
                                                        ' Special-list drugs get their own group, sent as
                                                        ' the ma4 parameter.
                                                        sMa5 &= dr2("mathanhtoanct").ToString & ","
                                                    Else
                                                        sMa4 &= dr2("mathanhtoanct").ToString & ","
                                                    End If
                                                End If
                                            Case 13 'VT
                                                sMa2 &= dr2("mathanhtoanct").ToString & ","
                                            Case 14 'HC
                                                sMa3 &= dr2("mathanhtoanct").ToString & ","
                                        End Select
                                End Select
                            Next
                            ' Drop the trailing comma left by the loop, e.g. "7,8," becomes "7,8".
                            ' Empty buckets stay empty.
                            If sMa1 <> "" Then sMa1 = sMa1.Substring(0, sMa1.Length - 1)
                            If sMa2 <> "" Then sMa2 = sMa2.Substring(0, sMa2.Length - 1)
                            If sMa3 <> "" Then sMa3 = sMa3.Substring(0, sMa3.Length - 1)
                            If sMa4 <> "" Then sMa4 = sMa4.Substring(0, sMa4.Length - 1)
                            If sMa5 <> "" Then sMa5 = sMa5.Substring(0, sMa5.Length - 1)
                            ' In modes other than 6, sMa4 mirrors sMa1 and sMa5 is cleared, so
                            ' sMa4 is always what is sent as ma1.
                            If iTachThuocVatTuHoaChat_ <> 6 Then
                                sMa5 = ""
                                sMa4 = sMa1
                            End If
                            ' Counts the non-empty groups sent. Mode 5 with drugs and supplies
                            ' only gives 2. sMa1 is not counted because sMa4 already carries its
                            ' content or its drug split.
                            iSoLuong = If(sMa4 = "", 0, 1) + If(sMa2 = "", 0, 1) + If(sMa3 = "", 0, 1) + If(sMa5 = "", 0, 1)
                            Dim sAiLam As String = AiLam()
                            ' The slip header is the supplementary one only when the split setting
                            ' is on and the supplementary box is ticked.
                            sDauPhieu = LayDienGiaiEnum(LrSystemCore.DauPhieu.PhieuLinh, True)
                            If bTachThuocDieuTriBoSung_ AndAlso chkBoSung.Checked Then sDauPhieu = LayDienGiaiEnum(LrSystemCore.DauPhieu.PhieuLinhBoSung, True)
                            sLoi = ""
                            ' The string array gives output sizes for the five thongbao
                            ' parameters, and the result array keeps that order. Bucket sMa4 is
                            ' sent as ma1 and sMa5 as ma4.
                            Dim oDulieu As Object() = ModConnectData.duLieuLamViec_.StoredExecReturn("spinsphieulinh", sLoi, _
                                                        New String() {"thongbao1", "8", _
                                                                        "thongbao2", "4000", _
                                                                        "thongbao3", "4000", _
                                                                        "thongbao4", "4000", _
                                                                        "thongbao5", "4000"}, _
                                                      "makk", SqlDbType.Int, iMaKhamTh, _
                                                      "dauphieu", SqlDbType.NVarChar, sDauPhieu, _
                                                      "ngay", SqlDbType.DateTime, txtNgay.Value, _
                                                      "manv", SqlDbType.Int, iNguoiDungID_, _
                                                      "manvlinh", SqlDbType.Int, iNguoiDungID_, _
                                                      "ghichu", SqlDbType.NVarChar, "Tạo phiếu lĩnh ở tờ điều trị", _
                                                      "ailam", SqlDbType.NVarChar, sAiLam, _
                                                      "ma1", SqlDbType.NVarChar, sMa4, _
                                                      "ma2", SqlDbType.NVarChar, sMa2, _
                                                      "ma3", SqlDbType.NVarChar, sMa3, _
                                                      "ma4", SqlDbType.NVarChar, sMa5, _
                                                      "soluong", SqlDbType.Int, iSoLuong,
                                                      "tachtheokho", SqlDbType.Bit, bTachTheoKhoXuat_,
                                                      "songaytonghop", SqlDbType.Int, iSoNgayTongHop_,
                                                      "sogiotralaichuaduyet", SqlDbType.Int, iSoGioTraLaiChuaDuyetCamTongHop_,
                                                      "thongbao1", SqlDbType.Int, 0,
                                                      "thongbao2", SqlDbType.NVarChar, "",
                                                      "thongbao3", SqlDbType.NVarChar, "",
                                                      "thongbao4", SqlDbType.NVarChar, "",
                                                      "thongbao5", SqlDbType.NVarChar, "")
                            ' A call error leaves oDulieu unread.
                            If sLoi <> "" Then
                                ThongBao.Hien(52409, sLoi)
                            Else
                                ' A non-zero first output is a message code whose arguments are
                                ' the next three outputs, and no follow-up steps run. Zero means
                                ' success, and the fifth output holds the new slip number.
                                If oDulieu(0) <> 0 Then
                                    ThongBao.Hien(oDulieu(0), oDulieu(1), oDulieu(2), oDulieu(3))
                                Else
                                    'Lay du lieu chi tiet de ghi log cac truong mathanhtoanct
                                    LayChiTiet()
                                    ' LayChiTiet runs before logging so the form's detail data
                                    ' reflects the new slip; the log text starts with that slip
                                    ' number, the ward and the date text.
                                    Dim sNoiDungLog As String = "Cửa sổ tờ điều trị tổng hợp phiếu lĩnh " & oDulieu(4) & " (" & ValNull(iMaKk_).ToString & "-" & txtNgay.Text & "): "
                                    ' The log lists sMa1 to sMa3. In mode 6 sMa1 holds all drug
                                    ' codes, so the drug split between sMa4 and sMa5 is not
                                    ' logged.
                                    sNoiDungLog &= vbCrLf & "{mathanhtoanct}={" & Join(New String() {sMa1, sMa2, sMa3}, ",") & "};"
                                    ' CInt(True) is -1 in VB, so multiplying by -1 logs 1 for True
                                    ' and 0 for False.
                                    sNoiDungLog &= vbCrLf & "{tachtheokho}={" & CInt(bTachTheoKhoXuat_) * -1 & "}; {tachtheoloai}={" & iTachThuocVatTuHoaChat_ & "};"
                                    sNoiDungLog &= vbCrLf & "{ailam}={" & sAiLam & "};"
                                    LuuVetNguoiDung(LrSystemCore.DuLieuLV.CHAY_LENH, sNoiDungLog, Name, 0, "")
                                    ' The output array is sized for sOut, oOut, maphieulinh and
                                    ' duyettaikhoa, so oKetQua(2) is the replacement slip code and
                                    ' oKetQua(3) the ward-approval flag.
                                    Dim oKetQua As Object = ModConnectData.duLieuLamViec_.StoredExecReturn("spupdatephieulinhduyettaikhoa", sLoi, _
                                                                                                                     New String() {"sOut", "4000", "oOut", "8", "maphieulinh", "4000", "duyettaikhoa", "8"}, _
                                                                                                                     "sophieu", SqlDbType.NVarChar, oDulieu(4), _
                                                                                                                     "sOut", SqlDbType.NVarChar, "", _
                                                                                                                     "oOut", SqlDbType.Int, 0, _
                                                                                                                     "maphieulinh", SqlDbType.NVarChar, "", _
                                                                                                                     "duyettaikho", SqlDbType.Bit, False, _
                                                                                                                     "duyettaikhoa", SqlDbType.Bit, False)
                                    ' An update error is only reported; the slip created above is
                                    ' kept.
                                    If Not IsNothing(sLoi) AndAlso sLoi.Length > 0 Then
                                        MsgBox("Có lổi khi cập nhật phiếu lĩnh duyệt tại khoa" & vbNewLine & sLoi, 48 + vbOKOnly, "Thông báo", Nothing, 0)
                                    ElseIf Not IsNothing(oKetQua) AndAlso Not String.IsNullOrEmpty(oKetQua(2).ToString) Then
                                        Dim sPhieuLinhKhoaThayThe As String = CStr(oKetQua(2))
                                        ' Approval is attempted only when the server reports ward
                                        ' approval for the replacement slip.
                                        If CBool(oKetQua(3)) Then
                                            Dim ilygiatriloi As Integer = 0
                                            Dim sDsMaPhieuLinh As String = ""
                                            ' On failure the approval routine returns a message
                                            ' code in ilygiatriloi and a comma list of slip keys
                                            ' in sDsMaPhieuLinh, and those slips are deleted one
                                            ' by one.
                                            If Not duocDuyetPhieuLinh(sPhieuLinhKhoaThayThe, True, Nothing, "", True, False, sLoi, ilygiatriloi, False, sDsMaPhieuLinh) Then
                                                ThongBao.Hien(ilygiatriloi, sLoi)
                                                'Xoa cac phieu linh vua tao
                                                For Each sMaPhieuLinh2 As String In sDsMaPhieuLinh.Split(",")
                                                    ' Each key is trimmed and sent as an Int parameter.
                                                    ' A failed delete does not stop the loop over the
                                                    ' remaining keys.
                                                    oDulieu = ModConnectData.duLieuLamViec_.StoredExecReturn("spdelphieulinh", sLoi, _
                                                                New String() {"thongbao1", "8", _
                                                                                "thongbao2", "4000"}, _
                                                                 "maphieulinh", SqlDbType.Int, sMaPhieuLinh2.Trim, _
                                                                 "ma", SqlDbType.NVarChar, "", _
                                                                 "ailam", SqlDbType.NVarChar, sAiLam, _
                                                                 "thongbao1", SqlDbType.Int, 0, _
                                                                 "thongbao2", SqlDbType.NVarChar, "")
                                                    ' A Nothing result means the call itself failed and
                                                    ' shows sLoi. A returned non-empty second output is
                                                    ' shown as the server's message with its code.
                                                    If IsNothing(oDulieu) Then ThongBao.Hien(71400, sLoi)
                                                    If Not IsNothing(oDulieu) AndAlso Not String.IsNullOrEmpty(oDulieu(1).ToString) Then
                                                        ThongBao.Hien(oDulieu(0), oDulieu(1))
                                                    End If
                                                Next
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
' Common exit for normal completion and every GoTo, so the wait cursor never stays on.
HuyTaoPhieuLinh:
        Cursor = Cursors.Default
    End Sub
#End Region

    ''' <summary>
    ''' Loads the slips of this ward for the chosen date and shows them, restricted to one slip when
    ''' the detail table names one.
    ''' </summary>
    Private Sub btnInPhieuLinh_PopupOpened(sender As Object, e As System.EventArgs) Handles btnInPhieuLinh.PopupOpened
        ' DBNull sends no header filter. When the supplementary split is on, the header follows
        ' the supplementary check box.
        Dim oDauPhieu As Object = DBNull.Value
        If bTachThuocDieuTriBoSung_ Then oDauPhieu = If(chkBoSung.Checked = False, LayDienGiaiEnum(LrSystemCore.DauPhieu.PhieuLinh, True), LayDienGiaiEnum(LrSystemCore.DauPhieu.PhieuLinhBoSung, True))
        Dim sLoi As String = ""
        ' Any detail row already approved into a slip switches the query to approved slips only
        ' (daduyet=1).
        Dim dr As DataRow() = oDtChiTiet_.Select("maphieulinh Is Not Null And daduyetpl=1")
        Dim dt As DataTable = duLieuLamViec_.StoredToDatatable("spgetphieulinh", sLoi, _
                                "makk", SqlDbType.Int, iMaKk_, _
                                "tungay", SqlDbType.DateTime, ValNull(txtNgay.Value), _
                                "denngay", SqlDbType.DateTime, ValNull(txtNgay.Value), _
                                "daduyet", SqlDbType.Bit, If(dr.Length > 0, 1, 0), _
                                "dauphieu", SqlDbType.NVarChar, oDauPhieu, _
                                "donnguyen", SqlDbType.NVarChar, "")
        ' On a load error the grid is left unchanged.
        If dt Is Nothing OrElse sLoi <> "" Then
            ThongBao.Hien(52404, sLoi)
        Else
            ' With no approved slip, fall back to any detail row that has a slip key.
            If dr.Length = 0 Then dr = oDtChiTiet_.Select("maphieulinh Is Not Null")
            If dr.Length > 0 Then
                ' Only the first matching row's slip is shown; ToTable materialises the filtered
                ' view as a new table.
                dt.DefaultView.RowFilter = "maphieulinh=" & dr(0)("maphieulinh").ToString
                dt = dt.DefaultView.ToTable
            End If
            ' Adds the signing state for requisition slips to the table before it is formatted.
            KySoTrangThai(dt, LrSystemCore.KySoPhieu.PhieuLinh, False)
            'Dua du lieu vao grid
            DinhDangLuoi(dgvInPL, dt, sDinhDang_, 0UI, "dgvc", False, False, False)
            ' The grid is bound to a copy, so later changes to dt do not reach the displayed rows.
            dgvInPL.DataSource = dt.Copy
        End If
    End Sub
End Class

' Loads one visit code into the payment form, one section at a time, and the Datas bit flags in
' the data argument choose which sections run. The status section runs first: it fills StInfo and
' btnThanhToan, and the later sections read StInfo.MaKCB, DaThanhToan and DoiTuongBHYT from them,
' so those sections rely on status being loaded in the same call or an earlier one. The department
' and room section builds combo lists whose 0 and -1 values the receipt and cost sections turn
' into query filters. Any failed query sets msg and jumps to KetThuc, which skips every later
' section, including the final update of _MaKCB.
Imports System.Runtime.InteropServices

Imports LrEnums.ThanhToan
Imports LrHelperCore
Imports LrHelperCore.ModDorrolioHel
Imports LrHelperCore.LrHelpersThanhToan.ClsThanhToanBase
Imports LrSystemCore.ModHieuSys
Imports LrSystemCore.ModGiapSys
Imports LrSystemCore.ModThietLap
Imports LrSystemCore.ModCoreTypes
Imports LrSystemCore.ModConnectData
Imports LrSystemCore.ModConnectDataEnum
Imports LrSystemCore.ModSystem
Imports LrSystemCore.ModDocSo
Imports LrSystemCore.ModControl
Imports LrSystemCore.ModStringUlt
Imports LrSystemCore.ModEnumUlt
Imports LrSystemCore.ModMathUlt
Imports LrSystemCore.ModGiapCom
Imports LrSystemCore.ModWordUlt
Imports LrReportApp
Imports LrHelperCore.LrHelpersKySo
Imports LrHelperCore.LrHelpers
Imports LrSystemCore.ModAppAct
Imports CommonComponents.frmChonChiPhi.ChiPhiTypes

Imports CommonComponents.Ham
Imports LrHelperCore.ModKiemSoat
Imports LrHelperCore.ModWKySo

Partial Public Class frmThanhToan
    Inherits Form

    ''' <summary>
    ''' msg is passed back to the caller. It is empty after a full load, or holds a prefixed error
    ''' text from the section that stopped the load. Each set bit in data turns on one block below,
    ''' and the blocks run in a fixed order whatever bits are set.
    ''' </summary>
    Private Sub DoGetData(maKCBNap As String, Optional data As Datas = Datas.TatCa, Optional show As Boolean = True, Optional ByRef msg As String = "")
        ' The wait cursor is turned off at KetThuc only when this call turned it on, so a caller
        ' that already shows the wait cursor keeps it after a nested call returns.
        Dim wasWaitCursor = IsWaitCursor()
        If Not wasWaitCursor Then SetCursor(Cursors.WaitCursor)
        ' Every section tests msg after its query, so a stale error text from the caller would
        ' abort the load at the first check.
        msg = ""
        If (data And Datas.TrangThaiBN) <> 0 Then
            ' The status refresh is skipped when the administrative control is visible and
            ' administrative data is also requested. In that case StInfo keeps its previous
            ' content and maKCBNap is not replaced by StInfo.MaKCB.
            If Not uctHanhChinh.Visible OrElse (data And Datas.ThongTinHC) = 0 Then
                Dim trangThaiOptions = _TrangThaiBN
                ' The assessment option is added to the _TrangThaiBN options only while the
                ' setting is on. _flgSdDuyetGiamDinh records which setting this load used, and the
                ' button colouring below depends on it.
                If bSuDungDuyetGiamDinh Then trangThaiOptions = trangThaiOptions Or LayTrangThaiBNOptions.CanGiamDinh
                _flgSdDuyetGiamDinh = bSuDungDuyetGiamDinh
                StInfo.SetMaKCB(maKCBNap, trangThaiOptions, msg)
                If Not IsNullOrEmpty(msg) Then GoTo KetThuc
                ' From here on every query and the final _MaKCB use the code as StInfo holds it.
                ' The access rule below hides all components when the code is empty, or when
                ' discharge is registered and the user is not admin, payment is closed, or the
                ' temporary unlock is off. For example, an admin with discharge registered,
                ' DaChotThanhToan False and MoKhoaTamThoi True gets HienTatCaLinhKien.
                maKCBNap = StInfo.MaKCB
                If (_flgSdDuyetGiamDinh) Then
                    If Not IsNullOrEmpty(maKCBNap) AndAlso StInfo.DuyetGiamDinh Then
                        btnGiamDinh.BackColor = _ColorActived
                        ToolTip.SetToolTip(btnGiamDinh, "Bệnh nhân đã được giám định." & vbNewLine & _
                                            "Bấm vào đây để mở cửa sổ giám định BHYT.")
                    Else
                        ' Color.Empty lets the button fall back to its default colour, matching
                        ' how the other status buttons are reset below.
                        btnGiamDinh.BackColor = Color.Empty
                        ToolTip.SetToolTip(btnGiamDinh, "Bệnh nhân chưa được giám định." & vbNewLine & _
                                            "Bấm vào đây để mở cửa sổ giám định BHYT.")
                    End If
                End If

                'xác định trạng thái truy cập
                AccessFlag = If(IsNullOrEmpty(maKCBNap) OrElse (StInfo.DangKyRaVien AndAlso (Not IsAdmin() OrElse StInfo.DaChotThanhToan OrElse (StInfo.MoKhoaTamThoi = False))),
                                AccessFlags.AnTatCaLinhKien,
                                AccessFlags.HienTatCaLinhKien)
            End If

            ' Runs for every status load, even when the StInfo refresh above was skipped. The
            ' payment-data section later reads NgayRV, NgayTT and STT from btnThanhToan.
            btnThanhToan.NapBenhNhan(maKCBNap)

            ' The approved-prescription check runs only when sMaCoSoKCB equals the one code held
            ' in this set, and every other facility leaves btnDonThuoc untouched.
            Dim maCoSoCoDoiGieoKetQua As New HashSet(Of String)({"33070"})            'mã cs cs có đối GieoKetQua
            'Đối với cơ sở cs cs có đối GieoKetQua thì check màu đơn các đơn đã duyệt
            If maCoSoCoDoiGieoKetQua.Contains(sMaCoSoKCB) Then
                Dim dst As DataSet
                ' This query goes through duLieuLamViec_ instead of DB. The code reads
                ' codondaduyet from the first row of the first table, so it expects the procedure
                ' to return a row.
                dst = duLieuLamViec_.StoredToDataset("spchkdonthuocdaduyet", msg, New Object() {"makcb", SqlDbType.NVarChar, maKCBNap})
                If Not IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi nạp trạng thái đơnt thuốc đã duyệt: " & msg
                    GoTo KetThuc
                End If
                If (Not IsNullOrEmpty(StInfo.MaKCB)) AndAlso CBool(dst.Tables(0).Rows(0)("codondaduyet")) Then
                    btnDonThuoc.BackColor = _ColorActived
                    ToolTip.SetToolTip(btnDonThuoc, "Bệnh nhân có đơn thuốc đã được duyệt.")
                Else
                    btnDonThuoc.BackColor = If((Not IsNullOrEmpty(StInfo.MaKCB)) AndAlso CBool(dst.Tables(0).Rows(0)("codondaduyet")), _ColorActived, Color.Empty)

                    ToolTip.SetToolTip(btnDonThuoc, "Bệnh nhân không có đơn thuốc nào đã duyệt.")
                End If
            End If

            ' Each status button is coloured only while StInfo holds a code, so loading an empty
            ' code resets all of them to Color.Empty. btnBenhNhanXa is also hidden unless the
            ' patient is flagged BnTuyenDuoi.
            btnBH100.BackColor = If(Not IsNullOrEmpty(StInfo.MaKCB) AndAlso StInfo.XacNhanBHYT100, _ColorActived, Color.Empty)
            btnXml.BackColor = If(Not IsNullOrEmpty(StInfo.MaKCB) AndAlso StInfo.DaXuatXML, _ColorActived, Color.Empty)
            btnChonXuatXml.BackColor = If(Not IsNullOrEmpty(StInfo.MaKCB) AndAlso (Not IsNullOrEmpty(StInfo.NgayDeXuatXML)), _ColorActived, Color.Empty)
            btnBenhNhanXa.BackColor = If(Not IsNullOrEmpty(StInfo.MaKCB) AndAlso StInfo.BnTuyenDuoi, _ColorActived, Color.Empty)
            btnBenhNhanXa.Visible = Not (IsNullOrEmpty(StInfo.MaKCB)) AndAlso StInfo.BnTuyenDuoi
            ' The confirmation tooltip adds the NgayXnBHYT100 date formatted as day/month/year
            ' hour:minute. Otherwise the button keeps its plain action text.
            If Not IsNullOrEmpty(StInfo.MaKCB) AndAlso StInfo.XacNhanBHYT100 Then ToolTip.SetToolTip(btnBH100, "Bệnh nhân đã được xác nhận BHYT chi trả 100% vào ngày " & StInfo.NgayXnBHYT100.ToString("dd/MM/yyyy HH:mm") & ".") _
            Else ToolTip.SetToolTip(btnBH100, "Xác nhận BHYT chi trả 100%")
            If Not IsNullOrEmpty(StInfo.MaKCB) AndAlso StInfo.DaXuatXML Then
                ToolTip.SetToolTip(btnXml, "Bệnh nhân đã được xuất XML vào ngày " & StInfo.NgayXuatXML.ToString("dd/MM/yyyy HH:mm") & vbNewLine & _
                        "Bấm vào đây để hủy bỏ trạng thái đã xuất XML cho bệnh nhân.")
            Else
                ToolTip.SetToolTip(btnXml, "Bệnh nhân chưa được xuất XML.")
            End If

            If Not IsNullOrEmpty(StInfo.MaKCB) AndAlso Not IsNullOrEmpty(StInfo.NgayDeXuatXML) Then
                ToolTip.SetToolTip(btnChonXuatXml, "Bệnh nhân đã được đánh dấu để xuất XML vào ngày " & StInfo.NgayDeXuatXML.ToString("dd/MM/yyyy HH:mm"))
            Else
                ToolTip.SetToolTip(btnChonXuatXml, "Bệnh nhân chưa được đánh dấu để xuất XML" & vbNewLine &
                   "Bấm vào đây để đánh dấu đưa bệnh nhân vào hàng đợi xuất XML")
            End If

            ' The XML 130 check-in query runs only for BHYT patients with a code. Any other case
            ' clears both the colour and the tooltip.
            If IsNullOrEmpty(maKCBNap) OrElse Not StInfo.DoiTuongBHYT Then
                btnCheckin130.BackColor = Color.Empty
                ToolTip.SetToolTip(btnCheckin130, "")
            Else
                Dim tbchkcheckin130xml = DB.StoredToDatatable(ProcNames.spchkcheckinxml130, msg, New Object() {"makcb", SqlDbType.NVarChar, maKCBNap})
                If Not IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi kiểm tra trạng thái Checkin XML 130: " & msg
                    GoTo KetThuc
                End If

                ' The button is active while the patient is either queued (chocheckin) or already
                ' checked in (dacheckin). dacheckin decides the tooltip, and only that case reads
                ' ngaycheckin, so a queued patient's date is not read.
                With tbchkcheckin130xml.Rows(0)
                    If CBool(.Item("chocheckin")) OrElse CBool(.Item("dacheckin")) Then
                        btnCheckin130.BackColor = _ColorActived

                        If CBool(.Item("dacheckin")) Then
                            ToolTip.SetToolTip(btnCheckin130, "Bệnh nhân đã được Checkin XML 130 vào " _
                                                & CDate(.Item("ngaycheckin")).ToString("dd/MM/yyyy HH:mm") & _
                                                vbNewLine & "Bấm vào đây để hủy trạng thái Checkin XML 130.")
                        Else
                            ToolTip.SetToolTip(btnCheckin130, "Bệnh nhân đang trong hàng đợi chờ Checkin" &
                                                vbNewLine & "Bấm vào đây để hủy trạng thái chờ Checkin XML 130.")
                        End If
                    Else
                        btnCheckin130.BackColor = Color.Empty
                        ToolTip.SetToolTip(btnCheckin130, "Bệnh nhân chưa được Checkin XML 130" & _
                                           vbNewLine & "Bấm vào đây để Checkin thủ công cho bệnh nhân.")
                    End If
                End With
            End If

            ' The signing buttons are refreshed only when iSuDungKySo_ is set. With an empty code
            ' they get the default KySoBitmap image and the control colour.
            If iSuDungKySo_ Then
                If IsNullOrEmpty(maKCBNap) Then
                    btnKySoNV.Image = KySoBitmap()
                    btnKySoNV.BackColor = SystemColors.Control
                Else
                    Dim tbDaKySo = DB.StoredToDatatable(ProcNames.spchkdakysothanhtoanrv, msg, New Object() {"makcb", SqlDbType.NVarChar, maKCBNap})
                    If Not IsNullOrEmpty(msg) Then
                        msg = "Lỗi khi kiểm tra trạng thái kí số bảng kê: " & msg
                        GoTo KetThuc
                    End If
                    ' KySoBitmap receives the txtdaky text, or "" when the procedure returns no
                    ' row. The active colour needs both a row and a non-empty txtdaky.
                    btnKySoNV.Image = KySoBitmap(If(tbDaKySo.Rows.Count > 0, tbDaKySo.Rows(0)("txtdaky").ToString(), ""))
                    If tbDaKySo.Rows.Count > 0 AndAlso Not IsNullOrEmpty(tbDaKySo.Rows(0)("txtdaky").ToString()) Then
                        btnKySoNV.BackColor = _ColorActived
                    Else
                        btnKySoNV.BackColor = SystemColors.Control
                    End If
                End If

                Dim maVt = maKCBNap

                ' The fingerprint button shows the lock image and the active colour only when a
                ' code is loaded and DaKyVanTay returns True. Otherwise it shows the plain
                ' fingerprint image.
                If IsNullOrEmpty(maKCBNap) OrElse Not DaKyVanTay(CStr(77), maVt, maKCBNap) Then
                    btnKyVanTayBN.BackColor = SystemColors.Control
                    btnKyVanTayBN.Image = My.Resources.Fingerprint
                Else
                    btnKyVanTayBN.BackColor = _ColorActived
                    btnKyVanTayBN.Image = My.Resources.FingerprintLock
                End If
            End If

            ' Repeats the signing pattern above for the discharge-department signature, with its
            ' own procedure and error prefix.
            If iSuDungKySo_ Then
                If IsNullOrEmpty(maKCBNap) Then
                    btnKySoKhoaRV.Image = KySoBitmap()
                    btnKySoKhoaRV.BackColor = SystemColors.Control
                Else
                    Dim tbDaKySo = DB.StoredToDatatable(ProcNames.spchkdakysokhoaravien, msg, New Object() {"makcb", SqlDbType.NVarChar, maKCBNap})
                    If Not IsNullOrEmpty(msg) Then
                        msg = "Lỗi khi kiểm tra trạng thái kí số khóa ra viện: " & msg
                        GoTo KetThuc
                    End If
                    btnKySoKhoaRV.Image = KySoBitmap(If(tbDaKySo.Rows.Count > 0, tbDaKySo.Rows(0)("txtdaky").ToString(), ""))
                    If tbDaKySo.Rows.Count > 0 AndAlso Not IsNullOrEmpty(tbDaKySo.Rows(0)("txtdaky").ToString()) Then
                        btnKySoKhoaRV.BackColor = _ColorActived
                    Else
                        btnKySoKhoaRV.BackColor = SystemColors.Control
                    End If
                End If
            End If
        End If
        If (data And Datas.ThongTinHC) <> 0 Then
            If uctHanhChinh.Visible Then
                ' A failed load of a patient code ends the method with msg set.
                If Not uctHanhChinh.NapBenhNhan(maKCBNap) Then
                    ' With an empty code a failed NapBenhNhan still stops the load, but msg stays
                    ' empty, so the caller sees no error.
                    If Not IsNullOrEmpty(maKCBNap) Then msg = "Lỗi khi nạp thông tin hành chính của bệnh nhân"
                    GoTo KetThuc
                End If
            End If
            ' The second administrative control either clears itself for an empty code or loads
            ' the code. In the RutGonCoKhoaPhong layout it loads only the treating departments for
            ' a code written into txtMaKCB.
            If uctHanhChinhkp.Visible Then
                Try
                    If IsNullOrEmpty(maKCBNap) Then
                        uctHanhChinhkp.XoaBenhNhan()
                    Else
                        If _eKieuHanhChinh = KieuThongTinHCs.RutGonCoKhoaPhong Then
                            ' The original ReadOnly state of txtMaKCB is saved in a and put back
                            ' after the text is set, so the box's editability after the load is
                            ' unchanged.
                            Dim a = uctHanhChinhkp.txtMaKCB.ReadOnly
                            uctHanhChinhkp.txtMaKCB.ReadOnly = True
                            uctHanhChinhkp.txtMaKCB.Text = maKCBNap
                            uctHanhChinhkp.txtMaKCB.ReadOnly = a
                            uctHanhChinhkp.NapKhoaDieuTri()
                        Else
                            uctHanhChinhkp.NapBenhNhan(maKCBNap)
                        End If
                    End If
                Catch ex As Exception
                    ' Any exception from the control becomes msg with the full exception text, and
                    ' the load stops like a failed query.
                    msg = "Lỗi khi nạp thông tin hành chính của bệnh nhân: " & ex.ToString
                    GoTo KetThuc
                End Try
            Else
                ' When the control is hidden, its code box still receives the code, so its text
                ' stays in step with the loaded visit.
                uctHanhChinhkp.txtMaKCB.Text = maKCBNap
            End If
        End If
        If (data And Datas.DuLieuThanhToan) <> 0 Then
            ' The discharge date always comes from btnThanhToan. A paid visit shows its payment
            ' date. An unpaid one uses the iMacDinhNgayTtTheo setting: the discharge date,
            ' btnThanhToan.NgayTT, or Date.MinValue for any other value. With no code in StInfo,
            ' uctNgayTt keeps its old value.
            uctNgayRv.Value = btnThanhToan.NgayRV
            If (Not IsNullOrEmpty(StInfo.MaKCB)) AndAlso StInfo.DaThanhToan Then
                uctNgayTt.Value = btnThanhToan.NgayTT
            ElseIf (Not IsNullOrEmpty(StInfo.MaKCB)) AndAlso Not StInfo.DaThanhToan Then
                If iMacDinhNgayTtTheo = CInt(MacDinhNgayTtTheo.NgayRv) Then
                    uctNgayTt.Value = btnThanhToan.NgayRV
                ElseIf iMacDinhNgayTtTheo = CInt(MacDinhNgayTtTheo.NgayHienTai) Then
                    uctNgayTt.Value = btnThanhToan.NgayTT
                Else
                    uctNgayTt.Value = Date.MinValue
                End If
            End If
            ' The serial number is shown only for a paid visit and is blanked otherwise.
            txtSTT.Text = If(Not IsNullOrEmpty(btnThanhToan.StInfo.MaKCB) AndAlso btnThanhToan.StInfo.DaThanhToan, btnThanhToan.STT, "")
        End If
        If (data And Datas.DsKhoaBN) <> 0 Then
            '=======================Load sách khoa phòng ra viện================
            Dim maKCBTam = maKCBNap
            ' LayKhoaPhongBN returns the department and room rows for the visit. The department
            ' list keeps distinct makk/tenkk pairs and adds a hien column that defaults to True.
            Dim tb As DataTable = LayKhoaPhongBN(maKCBTam, False, msg)
            If Not IsNullOrEmpty(msg) Then GoTo KetThuc

            Dim tb2 = tb.DefaultView.ToTable(True, "makk", "tenkk")
            Dim col = New DataColumn("hien", GetType(Boolean))
            col.DefaultValue = True
            tb2.Columns.Add(col)

            ' Two sentinel rows are added: makk 0 at the top means every department, and -1 at the
            ' bottom means the department from uctHanhChinhkp. The receipt and cost queries below
            ' decode these two values.
            Dim dr = tb2.NewRow
            dr("makk") = 0
            dr("tenkk") = "Tất cả khoa"
            tb2.Rows.InsertAt(dr, 0)
            dr = tb2.NewRow
            dr("makk") = -1
            dr("tenkk") = "Lấy khoa đang chọn"
            tb2.Rows.InsertAt(dr, tb2.Rows.Count)
            ' The previous selection is kept when the same code is reloaded, or when -1 was
            ' selected; otherwise the list falls back to 0. For example, department 5 selected for
            ' visit A becomes 0 when loading visit B, while -1 survives the change.
            Dim ptmp = CInt(If(IsNullOrEmpty(txtKhoa.SelectedValue) OrElse (maKCBNap <> MaKCB AndAlso txtKhoa.SelectedValue <> -1), 0, txtKhoa.SelectedValue))
            txtKhoa.DataSource = tb2
            txtKhoa.SelectedValue = ptmp

            ' When the saved value is not in the new list, SelectedValue comes back empty and is
            ' forced to 0, so the later sections always read a number.
            If IsNullOrEmpty(txtKhoa.SelectedValue) Then txtKhoa.SelectedValue = 0

            ' The room list is distinct over department and room columns, with sentinel rows 0 and
            ' -1 set in both the department and room fields, and keeps the same selection rule.
            tb2 = tb.DefaultView.ToTable(True, "makk", "tenkk", "maphong", "tenphong")
            col = New DataColumn("hien", GetType(Boolean))
            col.DefaultValue = True
            tb2.Columns.Add(col)

            dr = tb2.NewRow
            dr("makk") = 0
            dr("tenkk") = "Tất cả phòng"
            dr("maphong") = 0
            dr("tenphong") = "Tất cả phòng"
            tb2.Rows.InsertAt(dr, 0)

            dr = tb2.NewRow
            dr("makk") = -1
            dr("tenkk") = "Lấy phòng đang chọn"
            dr("maphong") = -1
            dr("tenphong") = "Lấy phòng đang chọn"
            tb2.Rows.InsertAt(dr, tb2.Rows.Count)

            ptmp = CInt(If(IsNullOrEmpty(txtPhong.SelectedValue) OrElse (maKCBNap <> MaKCB AndAlso txtPhong.SelectedValue <> -1), 0, txtPhong.SelectedValue))
            txtPhong.DataSource = tb2
            txtPhong.SelectedValue = ptmp

            If IsNullOrEmpty(txtPhong.SelectedValue) Then txtPhong.SelectedValue = 0
        End If
        If (data And Datas.DsPhieu) <> 0 Then
            ' Department filter for the receipt list: 0 sends DBNull, -1 sends makk from the
            ' uctHanhChinhkp record when that control is visible and has a record (DBNull
            ' otherwise), and any other value is sent as is.
            Dim khoaPhongDuocChon = CInt(IsNullOrEmpty(txtKhoa.SelectedValue, 0))
            _tbDsPhieu = DB.StoredToDatatable("spgetdsphieuthanhtoan", msg, New Object() {"makcb", SqlDbType.NVarChar, maKCBNap,
                                        "makk", SqlDbType.Int, If(khoaPhongDuocChon = 0, DBNull.Value,
                                                                   If(khoaPhongDuocChon = -1, If(uctHanhChinhkp.Visible AndAlso uctHanhChinhkp.LrBanGhi IsNot Nothing, uctHanhChinhkp.LrBanGhi("makk"), DBNull.Value), khoaPhongDuocChon)
                                        )})
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh sách phiếu thanh toán: " & msg
                GoTo KetThuc
            End If

            ' A mathanhtoan 0 row is added at the top, so 0 means every receipt, matching how the
            ' cost query turns 0 into DBNull.
            Dim drx = _tbDsPhieu.NewRow
            drx("mathanhtoan") = 0
            drx("sophieu") = "Xem tất cả"
            drx("txtsophieu") = "Xem tất cả"
            _tbDsPhieu.Rows.InsertAt(drx, 0)

            Dim ptmp = CInt(IsNullOrEmpty(txtSoPhieu.SelectedValue, 0))

            txtSoPhieu.DataSource = _tbDsPhieu

            ' When a different code is loaded and either not every receipt is shown or a receipt
            ' was picked, the last row with mathanhtoan above 0 is selected. Int32.MinValue, used
            ' when there is none, matches no row, so SelectedValue ends empty and the check below
            ' sets it to 0.
            If MaKCB <> maKCBNap AndAlso (Not _flgHienTatCaPhieu OrElse ptmp > 0) Then
                If Not _tbDsPhieu Is Nothing Then
                    Dim rPhieu = _tbDsPhieu.AsEnumerable.Where(Function(r) r("mathanhtoan") > 0).LastOrDefault
                    txtSoPhieu.SelectedValue = If(rPhieu Is Nothing, Int32.MinValue, rPhieu("mathanhToan"))
                End If
            Else
                txtSoPhieu.SelectedValue = ptmp
            End If

            ' The bMdNapTatCaCpLenCsThanhToan setting always forces the every-receipt selection,
            ' whatever was chosen above.
            If bMdNapTatCaCpLenCsThanhToan OrElse IsNullOrEmpty(txtSoPhieu.SelectedValue) Then
                txtSoPhieu.SelectedValue = 0
            End If

        End If
        If (data And Datas.ChiPhiBN) <> 0 Then
            ' The cost query reads the current selections. 0 sends "" for department and room, -1
            ' sends the uctHanhChinhkp record fields when a record exists (with no visibility
            ' check here), and receipt 0 sends DBNull. The three settings are passed as bit
            ' parameters.
            Dim makhoaPhongDuocChon = CInt(IsNullOrEmpty(txtKhoa.SelectedValue, 0))
            Dim maphongDuocChon = CInt(IsNullOrEmpty(txtPhong.SelectedValue, 0))
            Dim ptmp = CInt(IsNullOrEmpty(txtSoPhieu.SelectedValue, 0))
            Dim tbChiPhi = DB.StoredToDatatable("spgetchiphibn", msg, New Object() {"makcb", SqlDbType.NVarChar, maKCBNap,
                                                                             "makk", SqlDbType.NVarChar, If(makhoaPhongDuocChon = 0, "", If(makhoaPhongDuocChon = -1 AndAlso uctHanhChinhkp.LrBanGhi IsNot Nothing, uctHanhChinhkp.LrBanGhi("makk"), makhoaPhongDuocChon)),
                                                                             "maphong", SqlDbType.NVarChar, If(maphongDuocChon = 0, "", If(maphongDuocChon = -1 AndAlso uctHanhChinhkp.LrBanGhi IsNot Nothing, uctHanhChinhkp.LrBanGhi("maphong"), maphongDuocChon)),
                                                                             "mathanhtoan", SqlDbType.NVarChar, If(ptmp = 0, DBNull.Value, ptmp),
                                                                             "laysoluong0", SqlDbType.Bit, Not bAnCpSoLuong0TrenCsThanhToan,
                                                                             "noihamluongvaotenhh", SqlDbType.Bit, iThanhToanNoiHamLuongVaoTenHH,
                                                                             "noihoatchatvaotenhh", SqlDbType.Bit, iThanhToanNoiHoatChatVaoTenHH
                                        })
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp chi phí của bệnh nhân: " & msg
                GoTo KetThuc
            End If
            If tbChiPhi Is Nothing = False Then
                ' ngaymathanhtoan is a text key of ten digits from ngaygr (yyMMddHHmm) followed by
                ' the receipt number. For example, receipt 12 gives those ten digits then "12", so
                ' rows sort by time and then by receipt.
                Dim col = New DataColumn("ngaymathanhtoan", GetType(String))
                tbChiPhi.Columns.Add(col)
                tbChiPhi.Rows.Cast(Of DataRow).ToList.ForEach(Sub(r) r("ngaymathanhtoan") = CDate(r("ngaygr")).ToString("yyMMddHHmm") & r("mathanhtoan").ToString())
            End If
            ' SrcChiPhi is assigned even when the query returned Nothing.
            SrcChiPhi = tbChiPhi
        End If

        If (data And Datas.TienBN) <> 0 Then
            If IsNullOrEmpty(maKCBNap) Then
                _rTienBN = Nothing
                ' With no code the amount row is cleared and WipeText empties the amount panel, so
                ' every later use of _rTienBN sees Nothing.
                WipeText(True, True, fpnTienBN)
            Else
                Dim tbKetQua = DB.StoredToDatatable("spgettienbenhnhan", msg, New Object() {"makcb", SqlDbType.NVarChar, maKCBNap,
                                                                                       "laytudulieu", SqlDbType.Bit, chkTuDuLieu.Checked,
                                                                                       "csthanhtoan", SqlDbType.Bit, True
                                           })
                ' A Nothing table counts as an error, and "Dữ liệu Nothing" is used as the text
                ' when msg is empty.
                If Not IsNullOrEmpty(msg) OrElse tbKetQua Is Nothing Then
                    msg = "Lỗi khi nạp dữ liệu tiền bệnh nhân: " & IsNullOrEmpty(msg, "Dữ liệu Nothing")
                    GoTo KetThuc
                End If

                ' An empty result gives a Nothing row. BindingPullData then fills the amount panel
                ' from that row.
                _rTienBN = If(tbKetQua.Rows.Count = 0, Nothing, tbKetQua.Rows(0))
                tbKetQua.Columns.Cast(Of DataColumn).ToList.ForEach(Sub(c)

                                                                    End Sub)
                BindingPullData(fpnTienBN, _rTienBN)
            End If

            If _eChonBN100 = ChonBN100s.BN100Chenh Then
                ' In FormatNumber, iDinhDangThanhTien_ sets the decimals, 0 turns off the leading
                ' zero so 0.5 shows as .5, and the comparison result picks parentheses for
                ' negatives. The BN100Chenh choice adds tongtienchenh to tongtienbn100.
                txtTienBN100.Text = If(_rTienBN Is Nothing, "", FormatNumber(_rTienBN("tongtienbn100") + _rTienBN("tongtienchenh"), iDinhDangThanhTien_, 0, iAnSo0VoNghiaTienTrenCacCs = 0))
            Else
                txtTienBN100.Text = If(_rTienBN Is Nothing, "", FormatNumber(_rTienBN("tongtienbn100"), iDinhDangThanhTien_, 0, iAnSo0VoNghiaTienTrenCacCs = 0))
            End If

            'Cấu hình thông tin từng đối tượng
            If _eChonTongChiPhi = ChonTongChiPhis.TongChiPhiChenh Then
                txtTongChiPhi.Text = If(_rTienBN Is Nothing, "", FormatNumber(_rTienBN(txtTongChiPhi.AccessibleName), iDinhDangThanhTien_, 0, iAnSo0VoNghiaTienTrenCacCs = 0))
            ElseIf _eChonTongChiPhi = ChonTongChiPhis.TongChiPhiChenhDC Then
                ' The adjusted total is the sum of tongcphivp and tongdieuchinh; the other choices
                ' read the column named in the box's AccessibleName.
                txtTongChiPhi.Text = If(_rTienBN Is Nothing, "", FormatNumber(_rTienBN("tongcphivp") + _rTienBN("tongdieuchinh"), iDinhDangThanhTien_, 0, iAnSo0VoNghiaTienTrenCacCs = 0))
            Else
                txtTongChiPhi.Text = If(_rTienBN Is Nothing, "", FormatNumber(_rTienBN(txtTongChiPhi.AccessibleName), iDinhDangThanhTien_, 0, iAnSo0VoNghiaTienTrenCacCs = 0))
            End If
            ' In every branch the after-deduction box reads the column named in its own
            ' AccessibleName.
            If _eChonTongSauTru = ChonTongSauTrus.SauTru51 Then
                txtTienSauTru54.Text = If(_rTienBN Is Nothing, "", FormatNumber(_rTienBN(txtTienSauTru54.AccessibleName), iDinhDangThanhTien_, 0, iAnSo0VoNghiaTienTrenCacCs = 0))
            ElseIf _eChonTongSauTru = ChonTongSauTrus.TongChiPhiBH Then
                txtTienSauTru54.Text = If(_rTienBN Is Nothing, "", FormatNumber(_rTienBN(txtTienSauTru54.AccessibleName), iDinhDangThanhTien_, 0, iAnSo0VoNghiaTienTrenCacCs = 0))
            Else
                txtTienSauTru54.Text = If(_rTienBN Is Nothing, "", FormatNumber(_rTienBN(txtTienSauTru54.AccessibleName), iDinhDangThanhTien_, 0, iAnSo0VoNghiaTienTrenCacCs = 0))
            End If

            'Với 1 số đối tượng đặc thù đặt kiểu TT
            Dim tienNopThemSrc As Decimal = If(_rTienBN Is Nothing, 0, _rTienBN("tiennopthem"))
            ' The box shows the absolute value, and the sign picks the label. Zero or more means
            ' the patient pays more, shown in red; below zero means a refund, shown in blue. For
            ' example, -50000 shows 50,000 in blue. With no row the amount counts as 0, so the
            ' label turns red while the box text is left as it was.
            If Not _rTienBN Is Nothing Then txtBNNopThem.Text = FormatNumber(Math.Abs(tienNopThemSrc), iDinhDangThanhTien_, 0, iAnSo0VoNghiaTienTrenCacCs = 0)
            If tienNopThemSrc >= 0 Then
                lblBnNopThem.Text = "BN nộp thêm"
                ToolTip.SetToolTip(lblBnNopThem, "Tổng số tiền bệnh nhân phải nộp thêm")
                lblBnNopThem.ForeColor = Color.Red
                txtBNNopThem.ForeColor = Color.Red
            Else
                lblBnNopThem.Text = "Trả lại BN"
                ToolTip.SetToolTip(lblBnNopThem, "Tổng số tiền bệnh nhân được trả lại")
                lblBnNopThem.ForeColor = Color.Blue
                txtBNNopThem.ForeColor = Color.Blue
            End If

            Dim tienGhiHoaDonSrc As Decimal = If(_rTienBN Is Nothing, 0, _rTienBN("tienghihd"))
            If Not _rTienBN Is Nothing Then txtTienGhiHD.Text = FormatNumber(tienGhiHoaDonSrc, iDinhDangThanhTien_, 0, iAnSo0VoNghiaTienTrenCacCs = 0)
            ' With bHienTienCsThanhToanTheo30 set, a negative invoice amount on a paid visit
            ' relabels the box as a refund in blue. Without that setting, any negative amount
            ' turns blue but keeps the invoice label.
            If bHienTienCsThanhToanTheo30 Then
                'csThanhToanHienTienTheo30= true thì hiển thị màu của như Csnotthanhtoan-hienbn30
                If Not IsNullOrEmpty(StInfo.MaKCB) AndAlso StInfo.DaThanhToan AndAlso tienGhiHoaDonSrc < 0 Then
                    lblTienGhiHD.Text = "Trả lại BN"
                    ToolTip.SetToolTip(lblTienGhiHD, "Tiền trả lại bệnh nhân")
                    lblTienGhiHD.ForeColor = Color.Blue
                    txtTienGhiHD.ForeColor = Color.Blue
                Else
                    lblTienGhiHD.Text = "Tiền ghi H.Đ"
                    ToolTip.SetToolTip(lblTienGhiHD, "Tiền ghi hóa đơn")
                    lblTienGhiHD.ForeColor = Color.Red
                    txtTienGhiHD.ForeColor = Color.Red
                End If
            Else
                If Not IsNullOrEmpty(StInfo.MaKCB) AndAlso tienGhiHoaDonSrc < 0 Then
                    lblTienGhiHD.Text = "Tiền ghi H.Đ"
                    ToolTip.SetToolTip(lblTienGhiHD, "Tiền ghi hóa đơn")
                    lblTienGhiHD.ForeColor = Color.Blue
                    txtTienGhiHD.ForeColor = Color.Blue
                Else
                    lblTienGhiHD.Text = "Tiền ghi H.Đ"
                    ToolTip.SetToolTip(lblTienGhiHD, "Tiền ghi hóa đơn")
                    lblTienGhiHD.ForeColor = Color.Red
                    txtTienGhiHD.ForeColor = Color.Red
                End If
            End If
        End If

        If (data And Datas.TienBN) <> 0 Then
            ' The extended amounts load only when this setting is 1. Each of the five extext slots
            ' is shown only when its value column exists. The text and tooltip columns are
            ' optional, and a DBNull value shows as 0.
            If iCsThanhToanHienCacOTienTheoDV = 1 Then
                Dim tbDataTienBn = DB.StoredToDatatable("spgettienbenhnhanex", msg, New Object() {"makcb", SqlDbType.NVarChar, maKCBNap})
                If IsNullOrEmpty(msg) AndAlso Not tbDataTienBn Is Nothing AndAlso tbDataTienBn.Rows.Count > 0 Then
                    Dim rData As DataRow = tbDataTienBn.Rows(0)
                    If tbDataTienBn.Columns.Contains("extext0value") Then
                        lblExText0.Visible = True : TxtExTextFirst.Visible = True
                        TxtExTextFirst.Text = FormatNumber(IsDBNull(rData("extext0value"), 0), iDinhDangThanhTien_, 0, iAnSo0VoNghiaTienTrenCacCs = 0)
                        If tbDataTienBn.Columns.Contains("extext0text") Then lblExText0.Text = rData("extext0text").ToString() Else lblExText0.Text = ""
                        If tbDataTienBn.Columns.Contains("extext0tooltip") Then ToolTip.SetToolTip(lblExText0, rData("extext0tooltip").ToString()) Else ToolTip.SetToolTip(lblExText0, "")
                    Else
                        lblExText0.Visible = False : TxtExTextFirst.Visible = False
                    End If

                    If tbDataTienBn.Columns.Contains("extext1value") Then
                        lblExText1.Visible = True : TxtExTextSecond.Visible = True
                        TxtExTextSecond.Text = FormatNumber(IsDBNull(rData("extext1value"), 0), iDinhDangThanhTien_, 0, iAnSo0VoNghiaTienTrenCacCs = 0)
                        If tbDataTienBn.Columns.Contains("extext1text") Then lblExText1.Text = rData("extext1text").ToString() Else lblExText1.Text = ""
                        If tbDataTienBn.Columns.Contains("extext1tooltip") Then ToolTip.SetToolTip(lblExText1, rData("extext1tooltip").ToString()) Else ToolTip.SetToolTip(lblExText1, "")
                    Else
                        lblExText1.Visible = False : TxtExTextSecond.Visible = False
                    End If

                    If tbDataTienBn.Columns.Contains("extext2value") Then
                        lblExText2.Visible = True : TxtExTextThird.Visible = True
                        TxtExTextThird.Text = FormatNumber(IsDBNull(rData("extext2value"), 0), iDinhDangThanhTien_, 0, iAnSo0VoNghiaTienTrenCacCs = 0)
                        If tbDataTienBn.Columns.Contains("extext2text") Then lblExText2.Text = rData("extext2text").ToString() Else lblExText2.Text = ""
                        If tbDataTienBn.Columns.Contains("extext2tooltip") Then ToolTip.SetToolTip(lblExText2, rData("extext2tooltip").ToString()) Else ToolTip.SetToolTip(lblExText2, "")
                    Else
                        lblExText2.Visible = False : TxtExTextThird.Visible = False
                    End If

                    If tbDataTienBn.Columns.Contains("extext3value") Then
                        lblExText3.Visible = True : TxtExTextFourth.Visible = True
                        TxtExTextFourth.Text = FormatNumber(IsDBNull(rData("extext3value"), 0), iDinhDangThanhTien_, 0, iAnSo0VoNghiaTienTrenCacCs = 0)
                        If tbDataTienBn.Columns.Contains("extext3text") Then lblExText3.Text = rData("extext3text").ToString() Else lblExText3.Text = ""
                        If tbDataTienBn.Columns.Contains("extext3tooltip") Then ToolTip.SetToolTip(lblExText3, rData("extext3tooltip").ToString()) Else ToolTip.SetToolTip(lblExText3, "")
                    Else
                        lblExText3.Visible = False : TxtExTextFourth.Visible = False
                    End If

                    If tbDataTienBn.Columns.Contains("extext4value") Then
                        lblExText4.Visible = True : TxtExTextFifth.Visible = True
                        TxtExTextFifth.Text = FormatNumber(IsDBNull(rData("extext4value"), 0), iDinhDangThanhTien_, 0, iAnSo0VoNghiaTienTrenCacCs = 0)
                        If tbDataTienBn.Columns.Contains("extext4text") Then lblExText4.Text = rData("extext4text").ToString() Else lblExText4.Text = ""
                        If tbDataTienBn.Columns.Contains("extext4tooltip") Then ToolTip.SetToolTip(lblExText4, rData("extext4tooltip").ToString()) Else ToolTip.SetToolTip(lblExText4, "")
                    Else
                        lblExText4.Visible = False : TxtExTextFifth.Visible = False
                    End If
                    ' The extended line is shown only when the query returned at least one row.
                    fpnExLine.Visible = True
                Else
                    fpnExLine.Visible = False
                    ' An error here is shown at once and msg is cleared, so the load continues to
                    ' the later sections instead of stopping.
                    If Not IsNullOrEmpty(msg) Then
                        ErrorMessage("Lỗi khi nạp dữ liệu các loại tiền mở rộng: " & msg)
                        msg = ""
                    End If
                End If
            Else
                fpnExLine.Visible = False
            End If
        End If

        If (data And Datas.TienBN) <> 0 Then
            ' Runs after every amount box has its final text, so each TextBox in the panel gets a
            ' tooltip with DocSo applied to its current text.
            Dim rCts = GetAllChild(fpnTienBN, GetType(TextBox))
            rCts.Cast(Of TextBox).ToList.ForEach(Sub(c)
                                                     ToolTip.SetToolTip(c, DocSo(c.Text))
                                                 End Sub)

            Dim nhayOTienNopThem As Boolean
            'Tổng tiền thực hiện sau thanh toán của bệnh nhân = 0 và >< với 0
            nhayOTienNopThem = iCsThToanNhayOTienNopThem = 1 AndAlso
                        Not (_rTienBN Is Nothing) AndAlso
                        _rTienBN("tiennopthem") <> 0 AndAlso
                        _rTienBN("tongthuchisautt") = 0

            ' The amount box blinks when the setting is 1, a row exists, tiennopthem is non-zero
            ' and tongthuchisautt is zero. Stopping resets the back colour only if the timer was
            ' running, and Start is called only when it is not already running.
            If Not nhayOTienNopThem Then
                If timNhapNhay.Enabled Then
                    timNhapNhay.Stop()
                    txtBNNopThem.BackColor = cColorLeave
                End If
            Else
                If Not timNhapNhay.Enabled Then timNhapNhay.Start()
            End If
        End If

        If (data And Datas.PtThePtHuong) <> 0 Then
            ' Non-BHYT or empty loads show 0 for both percentages. Otherwise spgetmuchuongbn runs
            ' with a DBNull date, and ptthe and pthuong from the first row are shown with no
            ' decimals, or 0 when no row is returned.
            If IsNullOrEmpty(maKCBNap) OrElse Not StInfo.DoiTuongBHYT Then
                txtPtThe.Text = "0"
                txtPtHuong.Text = "0"
            Else
                Dim ketQuaHienTai = DB.StoredToDatatable("spgetmuchuongbn", msg,
                                                       New Object() {"makcb", SqlDbType.NVarChar, maKCBNap,
                                                                     "ngay", SqlDbType.DateTime, DBNull.Value})
                If Not IsNullOrEmpty(msg) OrElse ketQuaHienTai Is Nothing Then
                    msg = "Lỗi khi nạp dữ liệu tiền bệnh nhân: " & IsNullOrEmpty(msg, "Dữ liệu Nothing")
                    GoTo KetThuc
                End If
                txtPtThe.Text = FormatNumber(If(ketQuaHienTai.Rows.Count = 0, 0, ketQuaHienTai.Rows(0)("ptthe")), 0)
                txtPtHuong.Text = FormatNumber(If(ketQuaHienTai.Rows.Count = 0, 0, ketQuaHienTai.Rows(0)("pthuong")), 0)
            End If
        End If

        ' This block runs when either feature is on and its own bit is requested. It reads the
        ' first row, colours btnPhuNu only when that feature is on, and uses the same ngay column
        ' in all three tooltips.
        If (bSdQuyHoTroNgheo AndAlso IsSetBitOf(Datas.XnNgheoDanToc, data)) Or
        (bSdXnPhuNuNgheo AndAlso IsSetBitOf(Datas.XnPhuNuNgheo, data)) Then
            Dim dta = DB.StoredToDatatable("spgettrangthaingheodt", msg, New Object() {"makcb", SqlDbType.NVarChar, maKCBNap})
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp trạng thái xác nhận nghèo, dân tộc: " & msg
                GoTo KetThuc
            End If
            btnNgheo.BackColor = If(CBool(dta.Rows(0)("daxnngheo")), _ColorActived, Color.Empty)
            btnDanToc.BackColor = If(CBool(dta.Rows(0)("daxndantoc")), _ColorActived, Color.Empty)
            If bSdXnPhuNuNgheo Then btnPhuNu.BackColor = If(CBool(dta.Rows(0)("daxnphunu")), _ColorActived, Color.Empty)
            ToolTip.SetToolTip(btnNgheo, "Xác nhận nghèo" & If(CBool(dta.Rows(0)("daxnngheo")), "" & vbNewLine & "Bệnh nhân đã được xác nhận nghèo từ ngày [" & CDate(dta.Rows(0)("ngay")).ToString("dd/MM/yyyy HH:mm") & "].", ""))
            ToolTip.SetToolTip(btnDanToc, "Xác nhận dân tộc" & If(CBool(dta.Rows(0)("daxndantoc")), "" & vbNewLine & "Bệnh nhân đã được xác nhận nghèo dân tộc từ ngày [" & CDate(dta.Rows(0)("ngay")).ToString("dd/MM/yyyy HH:mm") & "].", ""))
            If bSdXnPhuNuNgheo Then ToolTip.SetToolTip(btnPhuNu, "Xác nhận phụ nữ nghèo sinh con tại bệnh viện" & If(CBool(dta.Rows(0)("daxnphunu")), "" & vbNewLine & "Bệnh nhân đã được xác nhận phụ nữ nghèo sinh con tại bệnh viện từ ngày [" & CDate(dta.Rows(0)("ngay")).ToString("dd/MM/yyyy HH:mm") & "].", ""))
        End If
        ' Reached only when no section stopped the load, so an aborted load leaves btnInPhoi and
        ' _MaKCB on the previous code.
        btnInPhoi.MaKCB = maKCBNap
        _MaKCB = maKCBNap

KetThuc:
        ' Both a full load and every GoTo end here, and the cursor is reset only if this call set
        ' the wait cursor.
        If Not wasWaitCursor Then SetCursor(Cursors.Default)

    End Sub

End Class

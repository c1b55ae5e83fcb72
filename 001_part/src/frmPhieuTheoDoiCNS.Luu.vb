' Validates and saves one vital-signs tracking sheet from the form, then redraws its chart. It
' also loads the routine-entry list for cboThuongQuy and places delete icons over grid header
' cells. Luu checks in a fixed order: patient ids, staff, date and time window, required readings,
' rights, after-discharge editing and timekeeping. It then copies the controls into a row of
' oDtDS_, and only a changed row goes to the stored procedures. HienDieuKhien returns at once
' while Luu holds bDangNap_ set around adding a row. A successful save clears bThem_ and bSua_,
' which returns the form to view mode.
Imports LrEnums
Imports LrHelpers
Imports LrQuyen
Imports LrSystem
Imports LrSystem.ModConvert
Imports LrSystem.ModGiapSys
Imports LrSystem.ModMsgBox
Imports LrSystem.ModShow
Imports LrSystem.ModSongNgu
Imports LrSystem.ModHieuSys
Imports LrSystem.ModHieuSys2
Imports LrSystem.ModThietLap
Imports System.Drawing.Imaging
Imports LrThietLap
Imports LrHelpersNoiTru
Imports LrSystem.ModConnectData
Imports LrHelpersRaVien
Imports LrHelperCore
Imports LrEnumsCore
Imports LrSystemCore
Imports LrSystemCore.ModBASharing
Imports LrSystemCore.Linh_ModPhanQuyen
Imports LrHelpersKySo
Imports LrSystemCore.ModHieuSys

Partial Public Class frmPhieuTheoDoiCNS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True at once when neither adding nor editing. Any failed check returns False with
    ''' the mode flags untouched, so the user can correct the form and save again.
    ''' </summary>
    Private Function Luu() As Boolean
        If (bThem_ = False And bSua_ = False) Then Return True

        Dim oRow As DataRow, sTenNV As String, bNew As Boolean, iOldPage As Integer

        ' In per-department mode a sheet needs at least one of the exam id and the treatment id.
        ' When a new sheet fails here, its record under iMaTheoDoi_ is removed through
        ' spdeltheodoicns before returning.
        If (ModThietLap.bPhieuTheoDoiTheoKhoa_) Then
            If LrSystemCore.ModHieuSys.ValNull(LrMaKhamBenh).ToString() = "" AndAlso LrSystemCore.ModHieuSys.ValNull(LrMaDieuTri).ToString() = "" Then
                MsgBox("Lỗi nạp thông tin điều trị của bệnh nhân. Vui lòng thoát cửa sổ vào lại!", _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                If bThem_ Then
                    duLieuLamViec_.StoredExecReturn("spdeltheodoicns", "", {"thongbao1", "8", "thongbao2", "4000"}, "matheodoi", SqlDbType.Int, iMaTheoDoi_, "thongbao1", SqlDbType.Int, 0, "thongbao2", SqlDbType.NVarChar, "")
                End If
                Return False
            End If
        End If

        ' A blank staff code fails at once. Every path through Case Else ends in its own Return.
        Select Case txtMaNV.Text.Trim()
            Case ""
                DuaRaThongBao(Me, txtMaNV, LrSystemCore.ThongBao.NoiDung(51004, LrSystemCore.ModHieuSys.LayNhan(lblMaNV)))
                Return False
            Case Else
                If Not txtNgay.HopLe(True) Then Return False
                ' The second argument is True when there is no treatment id, that is when
                ' LrMaDieuTri is 0.
                If Not ucHC.NgayHopLe(txtNgay.Value, LrMaDieuTri = 0L, True, LrSystemCore.ModThietLap.bPhieuTheoDoiTheoKhoa_) Then Return False

                ' Applies only to new sheets with a positive limit. With a 24-hour limit and a
                ' sheet time of 08:00, the deadline is 08:00 the next day. Saving at 08:01 gives a
                ' difference of 1 minute and is refused, while saving at exactly 08:00 passes.
                If iSoGioCamNhapToBenhAn > 0 AndAlso bThem_ Then
                    If DateDiff(DateInterval.Minute, DateAdd(DateInterval.Hour, iSoGioCamNhapToBenhAn, txtNgay.Value), Now) > 0 Then Dim sThongBao As String = "Ngày lập phiếu đã quá thời gian cho phép làm. Cấm làm sau " & iSoGioCamNhapToBenhAn & " giờ so với hiện tại" : MsgBox(sThongBao, _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Return False
                End If

                ' When readings are required, blood pressure (either field) is skipped only for
                ' the one facility code in the first list. Pulse, then temperature, are skipped
                ' for the two codes in the second list. The code is wrapped in commas so it can
                ' only match a whole list entry, for example ",4618," never matches inside
                ' ",46185,".
                If Me.chkTLBatBuocNhapChiSo.Checked Then
                    If ",46185,".Contains(String.Format(",{0},", ModThietLap.sMaCoSoKCB)) Then

                    ElseIf Me.txtHuyetAp.Text.Trim = "" AndAlso Me.txtBoHuyetAp.Text.Trim = "" Then
                        DuaRaThongBao(Me, txtHuyetAp, noiDung:=LrSystemCore.ThongBao.NoiDung(51004, LrSystemCore.ModHieuSys.LayNhan(lblHuyetAp)))
                        Return False
                    End If

                    If ",02240,46185,".Contains(String.Format(",{0},", ModThietLap.sMaCoSoKCB)) Then

                    ElseIf txtMach.Text.Trim() = "" Then
                        DuaRaThongBao(Me, txtMach, LrSystemCore.ThongBao.NoiDung(51004, LrSystemCore.ModHieuSys.LayNhan(lblMach)))
                        Return False
                    ElseIf txtNhietDo.Text.Trim() = "" Then
                        DuaRaThongBao(Me, txtNhietDo, LrSystemCore.ThongBao.NoiDung(51004, LrSystemCore.ModHieuSys.LayNhan(lblNhietDo)))
                        Return False
                    End If
                End If

                ' For this facility with no weight entered, existing sheets for the same stay
                ' (makcb) are counted. A count of zero means this is the first sheet, and weight
                ' becomes mandatory.
                If {"02240"}.Contains(ModThietLap.sMaCoSoKCB) AndAlso ModGiapSys.IsDBNull(ModHieuSys.ValNull(txtCanNang.LrGiaTri)) Then
                    Dim oDT As DataTable = duLieuLamViec_.LayBangDL("Select Count(1) tong From theodoicns Where makcb = '" & Replace(LrMaKcb, "'", "''") & "'", "")
                    If oDT.Rows(0)("tong") = 0 Then
                        MsgBox("Bắt buộc nhập cân nặng ở phiếu chức năng sống đầu tiên !", MsgBoxStyle.Exclamation, "Thông báo")
                        FocusAndSelectAll(txtCanNang)
                        Return False
                    End If
                End If

                Cursor = Cursors.WaitCursor

                ' Both add and edit rights for department sMaKK_ are required, whichever mode is
                ' active. From the wait cursor onward, every early return resets the cursor first.
                If Not CheckQuyen(LoaiQuyen.TheoKhoa, sTenQuyen_, ChucNang.Them, sMaKK:=sMaKK_) OrElse Not CheckQuyen(LoaiQuyen.TheoKhoa, sTenQuyen_, ChucNang.Sua, sMaKK:=sMaKK_) Then Cursor = Cursors.Default : Return False

                ' Sửa thông tin sau ra viện
                If Not SuaToBenhAnSauRaVien(LrMaKcb, txtNgay.Value, ValBoolean(ucHC.LrBN("daluutru")), Me.Name, sMaKK_, {ChucNang.Them, ChucNang.Sua}) Then Cursor = Cursors.Default : Return False

                ' Kiểm tra đã chấm công
                If ",31031,38240,".Contains(String.Format(",{0},", ModThietLap.sMaCoSoKCB)) OrElse bKiemSoatDaChamCong Then
                    ' DaChamCong is looked up by reflection and invoked with no target object,
                    ' passing the staff id and the sheet date. If the method is not found the
                    ' check is skipped, and a False result blocks the save.
                    Dim oClass As Type

                    oClass = GetType(ModNoiTruHel)
                    Dim oM As System.Reflection.MethodInfo = oClass.GetMethod("DaChamCong", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Static Or System.Reflection.BindingFlags.Public)
                    If oM IsNot Nothing Then
                        If Not oM.Invoke(Nothing, {CInt(txtMaNV.Tag), txtNgay.Value}) Then Cursor = Cursors.Default : Return False
                    End If
                End If

                ' A new sheet gets a fresh row carrying the chart id, iMaTheoDoi_ and the creator.
                ' An edit takes the existing row by matheodoi and fills the creator only if it is
                ' blank.
                If bThem_ Then
                    bDangNap_ = True
                    oRow = oDtDS_.NewRow()
                    oRow("ct") = ucHC.LrCT
                    oRow("matheodoi") = iMaTheoDoi_
                    oRow("maailam") = iNguoiDungID_
                    oDtDS_.Rows.Add(oRow)
                    bDangNap_ = False
                Else
                    oRow = oDtDS_.Select("matheodoi = " & iMaTheoDoi_)(0)
                    If oRow("maailam").ToString() = "" Then oRow("maailam") = iNguoiDungID_
                End If

                ' The staff name comes from the staff box's own data. This expects a row matching
                ' the code in txtMaNV.Tag.
                sTenNV = txtMaNV.LrDuLieu.Select("manv = " & txtMaNV.Tag)(0)("tennv").ToString()

                GanGiaTri(oRow, "makhambenh", ValNull(LrMaKhamBenh))
                GanGiaTri(oRow, "madieutri", ValNull(LrMaDieuTri))
                GanGiaTri(oRow, "madieutridn", ValNull(LrMaDieuTriDN))
                GanGiaTri(oRow, "manv", CInt(txtMaNV.Tag))
                GanGiaTri(oRow, "tennv", sTenNV)
                GanGiaTri(oRow, "ngay", txtNgay.Value)
                GanGiaTri(oRow, "gio", txtNgay.LrGio)
                GanGiaTri(oRow, "huyetap", txtHuyetAp.Text)
                GanGiaTri(oRow, "mach", txtMach.Text)
                GanGiaTri(oRow, "nhietdo", txtNhietDo.Text)
                ' An SpO2 of 0 is stored as DBNull, so 0 is treated as not entered.
                GanGiaTri(oRow, "spo2", If(txtSPO2.LrGiaTri = 0, DBNull.Value, txtSPO2.LrGiaTri))
                GanGiaTri(oRow, "cannang", ValNull(txtCanNang.LrGiaTri))
                GanGiaTri(oRow, "chieucao", ValNull(txtChieuCao.LrGiaTri))
                GanGiaTri(oRow, "nhiptho", ModNoiTruHel.BoSoKhongThua(txtNhipTho.Text))
                GanGiaTri(oRow, "c4", txtC4.Text)
                GanGiaTri(oRow, "c5", txtC5.Text)
                GanGiaTri(oRow, "c6", txtC6.Text)
                GanGiaTri(oRow, "c7", txtC7.Text)
                GanGiaTri(oRow, "c8", txtC8.Text)
                GanGiaTri(oRow, "c9", txtC9.Text)
                GanGiaTri(oRow, "c10", txtC10.Text)
                GanGiaTri(oRow, "c11", txtC11.Text)
                GanGiaTri(oRow, "c12", txtC12.Text)
                GanGiaTri(oRow, "c13", txtC13.Text)
                GanGiaTri(oRow, "c14", txtC14.Text)
                GanGiaTri(oRow, "c15", txtC15.Text)
                GanGiaTri(oRow, "c16", txtC16.Text)
                GanGiaTri(oRow, "c17", txtC17.Text)
                GanGiaTri(oRow, "c18", txtC18.Text)
                GanGiaTri(oRow, "c19", txtC19.Text)
                GanGiaTri(oRow, "bohuyetap", txtBoHuyetAp.Text)
                GanGiaTri(oRow, "ythuc", txtYThuc.Text)
                GanGiaTri(oRow, "niemmac", txtNiemMac.Text)
                GanGiaTri(oRow, "chedoan", txtCheDoAn.Text)
                GanGiaTri(oRow, "tuvan", txtTuVan.Text)
                GanGiaTri(oRow, "phancap", txtPhanCap.Text)
                GanGiaTri(oRow, "maphancap", txtPhanCap.Tag)
                GanGiaTri(oRow, "nhandinh", txtnhandinh.Text)
                GanGiaTri(oRow, "thuchiencls", txtthuchiencls.Text)
                GanGiaTri(oRow, "thuchienthuoc", txtthuchienthuoc.Text)
                GanGiaTri(oRow, "tuvangdsk", txttuvangdsk.Text)
                GanGiaTri(oRow, "bangiao", txtbangiao.Text)
                GanGiaTri(oRow, "canthiepdd1", txtcanthiepdd1.Text)
                GanGiaTri(oRow, "canthiepdd2", txtcanthiepdd2.Text)
                GanGiaTri(oRow, "chamsocdieuduong", txtchamsocdieuduong.Text)
                GanGiaTri(oRow, "xoaytro", txtxoaytro.Text)

                GanGiaTri(oRow, "thuongquy", chkThuongQuy.Checked)
                GanGiaTri(oRow, "bosung", chkBoSung.Checked)
                GanGiaTri(oRow, "xetnghiem", chkXetNghiem.Checked)
                GanGiaTri(oRow, "noiquy", chkNoiQuy.Checked)
                GanGiaTri(oRow, "vesinh", chkVeSinh.Checked)
                GanGiaTri(oRow, "giaoduc", chkGiaoDuc.Checked)

                GanGiaTri(oRow, "ghichu", txtGhiChu.Text)
                GanGiaTri(oRow, "mauin", ValNull(cboTLMauIn.SelectedValue))

                ' Added or Modified rows are written; an edit that leaves the row Unchanged skips
                ' the database call, audit and reload. Either way the form still leaves edit mode
                ' and redraws below.
                bNew = oRow.RowState <> DataRowState.Unchanged
                If bNew Then
                    oRow("ailam") = AiLam()

                    ' Lưu vết trước
                    Dim sDuLieuLuuVet As String = LayDuLieuLuuVet(oRow, "theo dõi chức năng sống", CType(0, DataRowState))
                    Dim sErr As String = "", o As Object() = duLieuLamViec_.StoredCNDatarowWithOut(oRow, If(bThem_, "spinstheodoicns", "spupdtheodoicns"), {"thongbao1", "8", "thongbao2", "4000"}, sErr)

                    Cursor = Cursors.Default

                    If sErr <> "" Then ThongBao.Hien(If(bThem_, 52521, 52522), sErr) : Return False

                    If o(0) <> 0 Then ThongBao.Hien(o(0), o(1)) : Return False

                    ' On a new sheet the tracking table oDtTD_ is pushed to theodoicnstheodoi. A
                    ' failure is only reported and does not make Luu return False.
                    If bThem_ AndAlso Not duLieuLamViec_.CNDLServer(oDtTD_.DefaultView.ToTable(), "Select * from theodoicnstheodoi", sErr) Then
                        ThongBao.Hien(53056, sErr)
                    End If

                    ' Ghi lưu vết
                    LuuVetNguoiDung(DuLieuLV.ThaoTac, sDuLieuLuuVet, Me.Name)

                    NapLaiThongTinThem()
                End If

                bThem_ = False
                bSua_ = False

                lblTrangThai.Dung()
                NutBam("1112113")
                TrangThaiDieuKhien(True)

                ' After a real write the list is reloaded and repositioned on the saved matheodoi.
                If bNew Then
                    LayTheoDoi()
                    SapXepNguon(oRow("matheodoi"))
                End If

                ' If the edited column lies past the first page, drawing starts at the page that
                ' holds it. The position counts from 1, so with 7 columns per page and position
                ' 16, the start is 7 * ((16 - 1) \ 7) = 14, and position 14 still starts at 7.
                iOldPage = GetSoCot(CInt(cboTLMauIn.SelectedValue))
                ' A position of -1, or one inside the first page, draws from column 0.
                If iViTriDangSua <> -1 AndAlso iViTriDangSua > iOldPage Then
                    iBatDau_ = iOldPage * ((iViTriDangSua - 1) \ iOldPage)
                    oBitmap_ = VeBieuDo(iBatDau_, oDtDS_, oDtTD_, True)
                Else
                    oBitmap_ = VeBieuDo(0, oDtDS_, oDtTD_, True)
                End If

                ' Clears the routine selection so the next sheet starts without a chosen template.
                cboThuongQuy.SelectedIndex(LrComboBoxChangedType.Code) = -1

                Cursor = Cursors.Default

                Return True
        End Select

        Return False
    End Function

    ''' <summary>
    ''' Loads routine vital-sign templates with the staff name. The left join keeps templates with
    ''' no matching staff, leaving their tennv empty.
    ''' </summary>
    Private Sub LayThuongQuy()
        Dim sErr As String = ""
        Dim sSQL As String = <sql>
                                SELECT b1.*, b2.tennv
                                FROM cnsthuongquy b1
	                                LEFT JOIN dbo.dmnhanvien b2 ON b2.manv = b1.manv
                            </sql>.Value

        Me.oDtTQ_ = duLieuLamViec_.LayBangDL(sSQL, sErr)

        ' On a load error the message is shown and the combo is left unbound.
        If Me.oDtTQ_ Is Nothing OrElse sErr <> "" Then
            ThongBao.Hien(52303, sErr)
            Exit Sub
        End If
        cboThuongQuy.DisplayMember = "tencns"
        cboThuongQuy.ValueMember = "macns"
        ' A numeric department code shows shared templates plus those of that department;
        ' otherwise only shared ones are shown.
        oDtTQ_.DefaultView.RowFilter = If(IsNumeric(sMaKK_), "dungchung = 1 OR makk = " & sMaKK_, "dungchung = 1")
        cboThuongQuy.DataSource = oDtTQ_.DefaultView
        cboThuongQuy.SelectedIndex(LrComboBoxChangedType.Code) = -1
    End Sub

    ''' <summary>
    ''' Places each delete icon inside the right edge of the named column's header cell (row index
    ''' -1), 2 px from the edge and centred vertically plus 1 px. For a header at X 300, width 120
    ''' and height 24, with a 16 by 16 icon, X = 300 + 120 - 16 - 2 = 402 and Y = r.Y + 4 + 1.
    ''' </summary>
    Private Sub HienDieuKhien()
        If bDangNap_ Then Exit Sub

        ' Vị trí nút xóa chức năng sống khác
        If dgvGC.Columns.Contains("dgvctenghichu") Then
            Dim oColumn As DataGridViewColumn = dgvGC.Columns("dgvctenghichu")
            Dim r As Rectangle = dgvGC.GetCellDisplayRectangle(oColumn.Index, -1, False)

            ptbXoaGC.Location = New Point(r.Location.X + oColumn.Width - Me.ptbXoaGC.Width - 2, r.Location.Y + (r.Height - Me.ptbXoaGC.Height) / 2 + 1)
        End If

        ' Vị trí nút xóa theo dõi khác
        If dgvTD.Columns.Contains("dgvctenghichu") Then
            Dim oColumn As DataGridViewColumn = dgvTD.Columns("dgvctenghichu")
            Dim r As Rectangle = dgvTD.GetCellDisplayRectangle(oColumn.Index, -1, False)

            ' Unlike the dgvGC icon, this X also adds the grid's own left position, giving a
            ' position in the grid's parent coordinates.
            ptbXoaTD.Location = New Point(dgvTD.Location.X + r.Location.X + oColumn.Width - Me.ptbXoaTD.Width - 2, r.Location.Y + (r.Height - Me.ptbXoaTD.Height) / 2 + 1)
        End If

        ' Vị trí nút xóa khai báo hành động
        If dgvKhaiBaoHD.Columns.Contains("dgvctenkhaibaohd") Then
            Dim oColumn As DataGridViewColumn = dgvKhaiBaoHD.Columns("dgvctenkhaibaohd")
            Dim r As Rectangle = dgvKhaiBaoHD.GetCellDisplayRectangle(oColumn.Index, -1, False)

            ptbXoaKBHD.Location = New Point(r.Location.X + oColumn.Width - Me.ptbXoaKBHD.Width - 2, r.Location.Y + (r.Height - Me.ptbXoaKBHD.Height) / 2 + 1)
        End If

        ' Vị trí nút xóa khai báo hành động khác
        If dgvHD.Columns.Contains("dgvctenkhaibaohd") Then
            Dim oColumn As DataGridViewColumn = dgvHD.Columns("dgvctenkhaibaohd")
            Dim r As Rectangle = dgvHD.GetCellDisplayRectangle(oColumn.Index, -1, False)

            ' As for dgvTD, the grid's own left position is added here, unlike the dgvKhaiBaoHD
            ' icon.
            ptbXoaHD.Location = New Point(dgvHD.Location.X + r.Location.X + oColumn.Width - Me.ptbXoaHD.Width - 2, r.Location.Y + (r.Height - Me.ptbXoaHD.Height) / 2 + 1)
        End If
    End Sub

End Class

#Region "Imports"
Option Explicit On
Imports System.Linq
Imports System.Reflection
Imports LrSystemCore
Imports LrHelperCore
Imports LrHelperNoiTruCore
Imports System.Data.SqlClient
Imports CommonComponents
Imports LrComponents


#End Region


Partial Public Class frmThuThuatLam
    Inherits Form

#Region "Hàm lưu dữ liệu"
    ''' <summary>
    ''' Checks the procedure form and saves it, returning True only when every check passes and the
    ''' save path runs to its end. There are two paths. When chkDaLam is checked, the one existing
    ''' record in row 0 of oDtPT_ is edited and sent to spupdphauthuat. Otherwise each selected
    ''' (chon = 1) service in oDtTT_ gets a new record through one spinsthuthuatlam call, with
    ''' times, diagnoses and performers packed into delimited strings. Both paths write the diagram
    ''' images held in bAnhLD, whose slots Anh0, Anh1 and so on are filled by the diagram buttons,
    ''' to files and list them in tblAnhLD for the duongdanluocdo table. Every failed check jumps to
    ''' KetThuc, which restores the cursor and returns False.
    ''' </summary>
    Private Function Luu() As Boolean
        Me.Cursor = Cursors.WaitCursor
        Dim bResult As Boolean = False
        ' The save is blocked while the surgical form or the surgical method lookup has no Tag.
        ' Message 51004 names the missing field using the text of its label.
        If ModPrirenorSys.IsDBNull(txtMaHinhThucPT.Tag) Then
            ModJalnolioCom.DuaRaThongBao(Me, txtMaHinhThucPT, ThongBao.NoiDung(51004, ModJalnolioSys.LayNhan(lblMaHinhThucPT)))
            GoTo KetThuc
        End If
        If ModPrirenorSys.IsDBNull(txtMaCalralixPhapPT.Tag) Then
            ModJalnolioCom.DuaRaThongBao(Me, txtMaCalralixPhapPT, ThongBao.NoiDung(51004, ModJalnolioSys.LayNhan(lblMaCalralixPhapPT)))
            GoTo KetThuc
        End If

        ' txtMaCalralixPhapTD is required unless sMaCoSoKCB is 68440. Wrapping both sides in
        ' commas makes the match exact, so a code such as 684 does not match ",68440,".
        If ",68440,".Contains(String.Format(",{0},", ModThietLap.sMaCoSoKCB)) = False Then
            If ModPrirenorSys.IsDBNull(txtMaCalralixPhapTD.Tag) Then
                ModJalnolioCom.DuaRaThongBao(Me, txtMaCalralixPhapTD, ThongBao.NoiDung(51004, ModJalnolioSys.LayNhan(lblMaCalralixPhapTD)))
                GoTo KetThuc
            End If
        End If

        ' If any of the three date boxes fails HopLe(True), the save stops here with no further
        ' message from this method.
        If txtNgayBatDauMo.HopLe(True) = False OrElse txtNgayKetThucMo.HopLe(True) = False Then
            GoTo KetThuc
        End If
        If txtNgayKetThucTH.HopLe(True) = False Then
            GoTo KetThuc
        End If

        ' When sMaCoSoKCB is 38011, the start must come strictly before both end times, so a start
        ' of 08:00 with an end of 08:00 is rejected. At other sites an equal start and end passes,
        ' and only a later start is rejected.
        If ",38011,".Contains(String.Format(",{0},", ModThietLap.sMaCoSoKCB)) Then
            If txtNgayBatDauMo.Value >= txtNgayKetThucMo.Value Then
                ModJalnolioCom.DuaRaThongBao(Me, txtNgayBatDauMo, "Ngày giờ bắt đầu mổ không được lớn hơn hoặc bằng ngày giờ kết thúc thực hiện/mổ!")
                GoTo KetThuc
            End If
            If txtNgayBatDauMo.Value >= txtNgayKetThucTH.Value Then
                ModJalnolioCom.DuaRaThongBao(Me, txtNgayBatDauMo, "Ngày giờ bắt đầu mổ không được lớn hơn hoặc bằng ngày giờ kết thúc thực hiện/mổ!")
                GoTo KetThuc
            End If
        Else
            If txtNgayBatDauMo.Value > txtNgayKetThucMo.Value Then
                ModJalnolioCom.DuaRaThongBao(Me, txtNgayBatDauMo, ThongBao.NoiDung(52358))
                GoTo KetThuc
            End If
            If txtNgayBatDauMo.Value > txtNgayKetThucTH.Value Then
                ModJalnolioCom.DuaRaThongBao(Me, txtNgayBatDauMo, ThongBao.NoiDung(52358))
                GoTo KetThuc
            End If
        End If

        ' At every site, the end of performance (ngayketthucth) may not be later than the end of
        ' surgery (ngayketthucmo).
        If txtNgayKetThucTH.Value > txtNgayKetThucMo.Value Then
            ModJalnolioCom.DuaRaThongBao(Me, txtNgayKetThucTH, ThongBao.NoiDung(53153))
            GoTo KetThuc
        End If
        Dim r As DataRow = Nothing

        ' When no machine is chosen, each selected service is looked up in dmdichvu. The first one
        ' whose chonmaylam is 1 stops the save and moves focus to the machine box.
        If IsNothing(cboInstrumentID.SelectedValue) Then
            Dim rows As DataRow() = oDtTT_.Select("chon = 1")
            For Each r In rows
                If rows.Length > 0 AndAlso duLieuLamViec_.LayBangDL("Select Top 1 1 From dmdichvu Where mahh=" + r("mahh").ToString() + " And chonmaylam=1").Rows.Count > 0 Then
                    ThongBao.Hien("Chưa chọn máy thực hiện. Mời bạn vui lòng chọn máy thực hiện vào để tiếp tục!")
                    cboInstrumentID.Focus()
                    GoTo KetThuc
                End If
            Next
        End If
        ' The machine clash check runs only when a machine is chosen and both surgery boxes hold
        ' real dates.
        If Not IsNothing(cboInstrumentID.SelectedValue) AndAlso IsDate(txtNgayBatDauMo.Text) AndAlso IsDate(txtNgayKetThucMo.Text) Then
            ' PTKiemTraTrungMay is found on ModPTHel by reflection. If no such method exists, the
            ' clash check is skipped without a message.
            Dim oMi = GetType(ModPTHel).GetMethods(BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public).
                Where(Function(m) m.Name = "PTKiemTraTrungMay").FirstOrDefault()
            ' Builds a comma list of the distinct mahh values of the ticked rows in dgvTT, which
            ' is passed to the clash check.
            Dim dataTbl As DataTable = GetDatatableFromDataSource(dgvTT.DataSource, "")
            Dim drs As DataRow() = dataTbl.Select("chon=1")
            Dim smahh As String = ""
            For Each r In drs
                ' The commas around both sides make the membership test exact. For example, ticked
                ' rows with mahh 12, 15 and 12 give "12,15".
                If ("," & smahh & ",").Contains("," & CType(IsNullOrEmpty(r("mahh").ToString(), 0), String) & ",") = False Then
                    smahh += If(smahh.Length > 0, ",", "") + CType(IsNullOrEmpty(r("mahh").ToString, 0), String)
                End If
            Next
            Dim objects As Object() = New Object() {sMaKcb_, iMaPhauThuat_, txtNgayBatDauMo.Value, txtNgayKetThucMo.Value, txtNgayKetThucTH.Value, cboInstrumentID.SelectedValue, smahh}
            If Not oMi Is Nothing Then
                ' A True result means a clash was found, and the save stops.
                Dim bResult1 As Boolean = CType(oMi.Invoke(Nothing, objects), Boolean)
                If bResult1 Then
                    GoTo KetThuc
                End If
            End If
        End If

        ' The attendance check runs when bKiemSoatDaChamCong is set or when sMaCoSoKCB is 31031,
        ' 38140 or 38240.
        If (bKiemSoatDaChamCong OrElse ",31031,38140,38240,".Contains(String.Concat(",", ModThietLap.sMaCoSoKCB, ","))) Then
            Dim mtype As Type = GetType(ModNoiTruHel)
            ' DaChamCong is looked up on ModNoiTruHel by reflection. If it is missing, the
            ' attendance check is skipped.
            Dim mti As Reflection.MethodInfo = mtype.GetMethod("DaChamCong", BindingFlags.Public Or BindingFlags.Static Or BindingFlags.Instance)
            If Not mti Is Nothing Then
                ' Each performer row that has a mathuchien is checked by its manv against the
                ' surgery start time. The first False result stops the save.
                For Each r In CType(dgvThucHien.DataSource, DataTable).Select("NOT mathuchien IS NULL")
                    If CType(mti.Invoke(Nothing, New Object() {CType(r("manv"), Integer), txtNgayBatDauMo.Value}), Boolean) = False Then
                        GoTo KetThuc
                    End If
                Next
            End If
        End If
        ' A surgery marked complete must pass both KiemSoatNTH(True) and checkNTH before it can be
        ' saved.
        If chkHoanTatMo.Checked AndAlso KiemSoatNTH(True) = False Then
            GoTo KetThuc
        End If
        If (chkHoanTatMo.Checked AndAlso checkNTH() = False) Then
            GoTo KetThuc
        End If
        ' The pre-op diagnosis list must have at least one row when it is loaded. If its grid is
        ' editable, the current cell moves to the last row so the user can type one in.
        If Not oDtTM_ Is Nothing AndAlso oDtTM_.Rows.Count = 0 Then
            ModJalnolioCom.DuaRaThongBao(Me, dgvCDTruocMo, ThongBao.NoiDung(52356))
            If dgvCDTruocMo.ReadOnly = False Then
                dgvCDTruocMo.CurrentCell = dgvCDTruocMo(0, dgvCDTruocMo.RowCount - 1)
            End If
            GoTo KetThuc
        Else
            ' The post-op diagnosis list has the same rule. Both lists are also packed and sent in
            ' the new-record path below.
            If Not oDtSM_ Is Nothing AndAlso oDtSM_.Rows.Count = 0 Then
                ModJalnolioCom.DuaRaThongBao(Me, dgvCDSauMo, ThongBao.NoiDung(52357))
                If dgvCDSauMo.ReadOnly = False Then
                    dgvCDSauMo.CurrentCell = dgvCDSauMo(0, dgvCDSauMo.RowCount - 1)
                End If
                GoTo KetThuc
            End If
            ' When bBatBuocNhapNguoiThucHienPTTT_ is set, at least one performer row must have
            ' bold = 0 and a manv. Bold rows are also left out when performers are packed for the
            ' insert.
            Dim bKiem = bBatBuocNhapNguoiThucHienPTTT_
            If bKiem AndAlso Not oGridGrouper.DataSource Is Nothing AndAlso oGridGrouper.DataSource.Select("bold = 0 AND NOT manv IS NULL").Length = 0 Then
                tabThucHien.SelectedTab = tpThucHien
                ModJalnolioCom.DuaRaThongBao(Me, dgvThucHien, ThongBao.NoiDung(52379))
                If dgvThucHien.ReadOnly = False Then
                    dgvThucHien.CurrentCell = dgvThucHien(0, dgvThucHien.RowCount - 1)
                End If
                GoTo KetThuc
            End If

            ' A trimmed description longer than 1024 characters is checked against the setting
            ' iCanhBaoDoDaiTrinhTuPTTTTheo4210. A value of 1 only shows a warning and the save
            ' goes on. A value of 2 blocks the save and selects the box. Any other value, an empty
            ' value or a non-numeric value ignores the length.
            If txtMoTa.Text.Trim().Length > 1024 Then
                Dim sv = LayThietLapHeThong("iCanhBaoDoDaiTrinhTuPTTTTheo4210").ToString()
                If Not String.IsNullOrEmpty(sv) AndAlso IsNumeric(sv) Then
                    Dim iv = Convert.ToInt32(sv)
                    If (iv = 1) Then
                        Call ThongBao.Hien(94005, "1024", "iCanhBaoDoDaiTrinhTuPTTTTheo4210")
                    End If
                    If iv = 2 Then
                        ModJalnolioCom.DuaRaThongBao(Me, txtMoTa, ThongBao.NoiDung(94005, "1024", "iCanhBaoDoDaiTrinhTuPTTTTheo4210"))
                        tabThucHien.SelectedTab = tpThucHien
                        txtMoTa.Select()
                        GoTo KetThuc
                    End If
                End If
            End If

            ' When bBatBuoc130_ is set, txtQuariMex must not be blank. The message names its tab,
            ' and that tab is brought to the front.
            If bBatBuoc130_ AndAlso txtQuariMex.Text.Trim() = "" Then
                tabThucHien.SelectedTab = tbQuariMex
                ModJalnolioCom.DuaRaThongBao(Me, txtQuariMex, ThongBao.NoiDung(51004, tbQuariMex.Text))

                GoTo KetThuc
            End If

            ' The user needs both the add and the edit button permission on PhauThuatToTrinh,
            ' whichever save path follows.
            If Not (LrSystemCore.CheckQuyen(LrSystemCore.LoaiQuyen.NutBam, "PhauThuatToTrinh", LrSystemCore.ChucNang.Them, "", True, "", "", True) AndAlso LrSystemCore.CheckQuyen(LrSystemCore.LoaiQuyen.NutBam, "PhauThuatToTrinh", LrSystemCore.ChucNang.Sua, "", True, "", "", True)) Then
                GoTo KetThuc
            End If


            ' Any nonzero TrangThai for this patient stops the save, and this method shows no
            ' message for it.
            If LrHelperCore.ModJalnolioHel.TrangThai(sMaKcb_, 0, False) <> 0 Then
                GoTo KetThuc
            End If

            ' sCT, sMaKcb_ and the template index are copied here. The print-template rows written
            ' at the end then use the values from the start of this call, even after HienThongTin
            ' has refreshed the form.
            Dim sCT_ = sCT
            Dim sMaKcb = sMaKcb_
            Dim iVTMau As Integer = cboMau.SelectedIndex(LrComboBoxChangedType.Code)

            ' Nothing gives Date its default value. Comparing a date box against it tells whether
            ' the box holds a real value before the duration check.
            Dim dThoiGianBatDauTonThat As Date = Nothing
            ' iSTTAnh numbers the image files and bCoAnhLD marks that a filled slot has been seen.
            ' In the new-record path both are reset for each service.
            Dim iSTTAnh As Integer = 0
            Dim bCoAnhLD As Boolean = False, sAnhLD As String = "", bXoaAnhLD As Boolean = False
            ' This is the edit path for a procedure already marked as done, and it works only on
            ' the record in row 0 of oDtPT_.
            If chkDaLam.Checked Then
                Dim rowPT As DataRow = oDtPT_.Rows(0)
                If txtNgayBatDauMo.Value <> dThoiGianBatDauTonThat AndAlso txtNgayKetThucMo.Value <> dThoiGianBatDauTonThat Then
                    ' A result of 2 from CheckThoiGianLam for the record's mahh and the surgery
                    ' times blocks the save and selects the end box. Any other result passes.
                    If LrHelperCore.ModNoiTruHel.CheckThoiGianLam(rowPT("mahh"), txtNgayBatDauMo.Value, txtNgayKetThucMo.Value) = 2 Then
                        txtNgayKetThucMo.Select()

                        GoTo KetThuc
                    End If
                End If
                ' At sites other than 38011, the form fields are always copied into the row. At
                ' 38011 they are copied only when bTaiKhoanPhanMem_ is True or the user lacks the
                ' QChiSuaQuariMexThuThuatLam view permission. Otherwise only maailam and quarimex
                ' below are written.
                If Not (bTaiKhoanPhanMem_ = False AndAlso ",38011,".Contains(String.Format(",{0},", ModThietLap.sMaCoSoKCB))) OrElse (",38011,".Contains(String.Format(",{0},", ModThietLap.sMaCoSoKCB)) AndAlso LrSystemCore.CheckQuyen(LrSystemCore.LoaiQuyen.NutBam, Quyens.QChiSuaQuariMexThuThuatLam, LrSystemCore.ChucNang.Xem, "", False, "", "", True) = False) Then
                    ModJalnolioSys.GanGiaTri(rowPT, "mahinhthucpt", txtMaHinhThucPT.Tag)
                    ModJalnolioSys.GanGiaTri(rowPT, "maphanloai", txtmaphanloai.Tag)
                    ModJalnolioSys.GanGiaTri(rowPT, "maphuongphappt", txtMaCalralixPhapPT.Tag)
                    ModJalnolioSys.GanGiaTri(rowPT, "maphuongphaptd", txtMaCalralixPhapTD.Tag)
                    ' LayChanDoanPhauThuat(True) fills the pre-op diagnosis column and
                    ' LayChanDoanPhauThuat(False) fills the post-op one.
                    ModJalnolioSys.GanGiaTri(rowPT, "chandoantruocmo", ModJalnolioSys.ValNull(LayChanDoanPhauThuat(True)))
                    ModJalnolioSys.GanGiaTri(rowPT, "chandoansaumo", ModJalnolioSys.ValNull(LayChanDoanPhauThuat(False)))
                    ModJalnolioSys.GanGiaTri(rowPT, "ngaybatdaumo", txtNgayBatDauMo.Value)
                    ModJalnolioSys.GanGiaTri(rowPT, "ngayketthucmo", txtNgayKetThucMo.Value)
                    ModJalnolioSys.GanGiaTri(rowPT, "ngayketthucth", txtNgayKetThucTH.Value)
                    ModJalnolioSys.GanGiaTri(rowPT, "danluu", txtDanLuu.Text.Trim())
                    ModJalnolioSys.GanGiaTri(rowPT, "bac", txtBac.Text.Trim())
                    ModJalnolioSys.GanGiaTri(rowPT, "ngayrutdanluu", ModJalnolioSys.ValNull(txtNgayRutDanLuu.Value))
                    ModJalnolioSys.GanGiaTri(rowPT, "ngaycatchi", ModJalnolioSys.ValNull(txtNgayCatChi.Value))
                    ModJalnolioSys.GanGiaTri(rowPT, "mota", txtMoTa.Text.Trim())
                    ModJalnolioSys.GanGiaTri(rowPT, "hoichan", txtHoiChan.Text.Trim())
                    ModJalnolioSys.GanGiaTri(rowPT, "ghichu", txtGhiChu.Text.Trim())
                    ModJalnolioSys.GanGiaTri(rowPT, "khongtinhphucap", cboKhongTinhPhuCap.SelectedValue)
                    ModJalnolioSys.GanGiaTri(rowPT, "InstrumentID", ModJalnolioSys.ValNull(cboInstrumentID.SelectedValue))
                    ModJalnolioSys.GanGiaTri(rowPT, "hoantatmo", chkHoanTatMo.Checked)
                    ModJalnolioSys.GanGiaTri(rowPT, "nguoiky", txtNguoiKy.Tag)
                    ' The (1=0) filter loads the duongdanluocdo columns with no rows, so tblAnhLD
                    ' holds only the rows built below.
                    tblAnhLD = duLieuLamViec_.LayBangDL("Select * From duongdanluocdo b1 Where (1=0)")
                    ' This flag makes the old path rows of this surgery be deleted after the
                    ' update succeeds, and tblAnhLD's rows are then written in their place.
                    bXoaAnhLD = True
                    ' There is one file per slot under AnhLuocDo\<ct>. Slot 0 is
                    ' TT<mathanhtoanct>.bmp and slot n is TT<mathanhtoanct>_n.bmp. For example, ct
                    ' 7, mathanhtoanct 123 and three slots give TT123.bmp, TT123_1.bmp and
                    ' TT123_2.bmp.
                    For i As Integer = 0 To bAnhLD.Count - 1
                        'Đường dẫn ảnh phải tương ứng với mã BA * thanhtoan.ct
                        sAnhLD = sDuongDanAnhBenhNhan_ & "\AnhLuocDo\" & rowPT("ct").ToString() & "\TT" & rowPT("mathanhtoanct").ToString() & If(iSTTAnh = 0, "", "_" & iSTTAnh.ToString()) & ".bmp"
                        ' An empty slot removes any file at its path through a server shell
                        ' command. The path's double quotes are stripped and its apostrophes
                        ' doubled to fit inside the SQL string.
                        If IsNothing(bAnhLD("Anh" & i.ToString())) Then
                            duLieuLamViec_.ThucThiSQL("Exec xp_cmdshell 'del """ & sAnhLD.Replace("""", "").Replace("'", "''") & """'")
                        Else
                            ' A filled slot's bytes, as set by the diagram buttons, are written to
                            ' the path through clsFileServer_.
                            clsFileServer_.SetFile(sAnhLD, bAnhLD("Anh" & i.ToString()))
                            ' The first filled slot's path becomes the record's duongdanluocdo.
                            ' With slots that are empty, filled and filled, the record gets
                            ' TT123_1.bmp.
                            If bCoAnhLD = False Then
                                bCoAnhLD = True
                                ModJalnolioSys.GanGiaTri(rowPT, "duongdanluocdo", sAnhLD)
                            End If
                        End If
                        ' A path row is added for every slot, filled or empty, so the number of
                        ' rows in duongdanluocdo always equals the slot count.
                        r = tblAnhLD.NewRow()
                        r("id") = iSTTAnh
                        r("maphauthuat") = rowPT("maphauthuat")
                        r("duongdanluocdo") = sAnhLD
                        tblAnhLD.Rows.Add(r)
                        iSTTAnh += 1
                    Next
                    ' When no slot holds an image, the record's duongdanluocdo is cleared to
                    ' DBNull.
                    If bCoAnhLD = False Then
                        ModJalnolioSys.GanGiaTri(rowPT, "duongdanluocdo", DBNull.Value)
                    End If
                End If
                ' maailam and quarimex are written in every case on this path, including the 38011
                ' case that skips the other fields.
                ModJalnolioSys.GanGiaTri(rowPT, "maailam", iNguoiDungID_)
                ModJalnolioSys.GanGiaTri(rowPT, "quarimex", txtQuariMex.Text.Trim())

                ' Only a changed row is sent. An unchanged row skips the server call, the image
                ' rows and the trail, but still reaches AcceptChanges and NutBam below.
                If rowPT.RowState <> DataRowState.Unchanged Then
                    ' For a surgery marked complete, a time clash found by PTKiemTraTrungGio for
                    ' this patient and surgery id stops the save.
                    If chkHoanTatMo.Checked = True AndAlso ModPTHel.PTKiemTraTrungGio(sMaKcb_, CType(rowPT("maphauthuat"), Long)) Then
                        GoTo KetThuc
                    End If
                    rowPT("ailam") = ModJalnolioHel.AiLam()
                    ' The trail is built from the listed columns before the row is sent.
                    Dim sLuuVet As String = ModJalnolioSys.LayDuLieuLuuVet(rowPT, "tờ trình phẫu thuật, thủ thuật", , "makcb,maphauthuat,mathanhtoan,mathanhtoanct,mahinhthucpt,maphanloai,maphuongphappt,maphuongphaptd,maloaitaibien,manguyennhantaibien,mathoidiem,chandoantruocmo,chandoansaumo,ngaybatdaumo,ngayketthucmo,danluu,bac,ngayrutdanluu,ngaycatchi,mota,quarimex,hoichan,ghichu,tyle,ailam")
                    Dim ssMsg = ""
                    ' spupdphauthuat gets the row together with the named output parameters.
                    ' objs(0) holds a message code and objs(1) its text.
                    Dim objs = CType(duLieuLamViec_.StoredCNDatarowWithOut(rowPT, "spupdphauthuat", New String(3) {"thongbao1", "8", "thongbao2", "4000"}, ssMsg), Object())
                    ' Add and edit modes are cleared as soon as the call returns, before its
                    ' result is checked, so a rejected update also leaves both modes off.
                    bThem_ = False
                    bSua_ = False

                    ' A non-empty ssMsg reports a failed call. A nonzero objs(0) is a refusal from
                    ' the procedure, shown with its own code.
                    If ssMsg <> "" Then
                        ThongBao.Hien(52359, ssMsg)
                        GoTo KetThuc
                    Else
                        If objs(0) <> 0 Then
                            ThongBao.Hien(objs(0), objs(1))
                            GoTo KetThuc
                        End If
                        ' Old path rows are deleted, and the new slot rows are inserted, only
                        ' after the server has accepted the update.
                        If bXoaAnhLD Then duLieuLamViec_.ThucThiSQL("Delete b1 From duongdanluocdo b1 Where b1.maphauthuat=" & rowPT("maphauthuat"))
                        duLieuLamViec_.CNDatatable(tblAnhLD, "duongdanluocdo")
                        LuuVetNguoiDung(DuLieuLV.ThuThuatLamngay, sLuuVet, Name)
                        lblAiLam.Tag = rowPT("ailam")
                    End If
                End If
                ' Changes in oDtTT_ are accepted, so the grid no longer shows them as pending.
                oDtTT_.AcceptChanges()
                NutBam("10121114")
            Else
                ' This is the new-record path. It works on a copy of oDtTT_ with its changes
                ' accepted, so the real rows stay as they are until the end. The selected services
                ' are taken in ascending mathanhtoanct order, and the id matching below relies on
                ' that order.
                Dim oTemp As DataTable = oDtTT_.Copy()
                Dim ii As Integer
                oTemp.AcceptChanges()
                oDrs_ = oTemp.Select("chon = 1", "mathanhtoanct ASC")
                Dim sMaTT = "", sCTDTMo = "", sCTDTSauMo = "", sGrider = "", sMsg = "", sDsMaTT = ""
                ' dtNgayQuariMex groups services by their start time so that the completion clash
                ' check runs once per group.
                Dim dtNgayQuariMex As New DataTable()
                dtNgayQuariMex.Columns.Add("mathanhtoanct", GetType(String))
                dtNgayQuariMex.Columns.Add("ngaybatdaumo", GetType(Date))
                dtNgayQuariMex.Columns.Add("ngayketthucmo", GetType(Date))
                dtNgayQuariMex.Columns.Add("ngayketthucth", GetType(Date))

                ' tblAnhLD is loaded with the duongdanluocdo columns and no rows, and it gathers
                ' the slot rows of every selected service.
                tblAnhLD = duLieuLamViec_.LayBangDL("Select * From duongdanluocdo b1 Where (1=0)")
                ' This list collects the surgery ids that selected services already have. Their
                ' old path rows are deleted only after the insert succeeds.
                Dim lXoaAnhLD As New List(Of Object)

                For Each rTT As DataRow In oDrs_
                    ' At site 52021, each service must pass KiemTraTienXN. A result of 0 is an
                    ' error, 2 means the patient has too little money, and 3 shows sMsg. Any other
                    ' result passes.
                    If ",52021,".Contains(String.Format(",{0},", ModThietLap.sMaCoSoKCB)) Then
                        Select Case ModCLS.KiemTraTienXN(sMaKcb_.ToString(), rTT("mathanhtoanct"), sMsg)
                            Case 0
                                ModMsgBox.MsgBox("Có lỗi trong quá trình kiểm tra tiền!" & vbNewLine & sMsg, "Thông báo lỗi", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, Nothing, 0)
                                GoTo KetThuc
                            Case 2
                                ModMsgBox.MsgBox("Bệnh nhân không đủ tiền thực hiện dịch vụ này." + vbNewLine + " vui lòng thu hoặc tạm thu" + vbNewLine, "Thông báo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing, 0)
                                GoTo KetThuc
                            Case 3
                                ModMsgBox.MsgBox(sMsg, MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)
                                GoTo KetThuc
                        End Select
                    End If
                    ' The image numbering and the first-image flag restart for each service, so
                    ' each service's files begin with TT<mathanhtoanct>.bmp.
                    iSTTAnh = 0 : bCoAnhLD = False
                    ' The duration rule from the edit path is applied to each service's own mahh,
                    ' using the times in the boxes.
                    If txtNgayBatDauMo.Value <> dThoiGianBatDauTonThat AndAlso txtNgayKetThucMo.Value <> dThoiGianBatDauTonThat Then
                        If LrHelperCore.ModNoiTruHel.CheckThoiGianLam(rTT("mahh"), txtNgayBatDauMo.Value, txtNgayKetThucMo.Value) = 2 Then
                            txtNgayKetThucMo.Select()

                            GoTo KetThuc
                        End If
                    End If

                    If ModPrirenorSys.IsDBNull(rTT("maphauthuat")) = False Then
                        'Lấy các đường dẫn ảnh phẫu thuật cần remove ra (xóa sau khi lưu thành công)
                        lXoaAnhLD.Add(rTT("maphauthuat"))
                    End If

                    ' The same slot loop as in the edit path, writing or removing one file per
                    ' slot for this service.
                    For i As Integer = 0 To bAnhLD.Count - 1
                        'Đường dẫn ảnh phải tương ứng với mã BA * thanhtoan.ct
                        sAnhLD = sDuongDanAnhBenhNhan_ & "\AnhLuocDo\" & rTT("ct").ToString() & "\TT" & rTT("mathanhtoanct").ToString() & If(iSTTAnh = 0, "", "_" & iSTTAnh.ToString()) & ".bmp"
                        If IsNothing(bAnhLD("Anh" & i.ToString())) Then
                            duLieuLamViec_.ThucThiSQL("Exec xp_cmdshell 'del """ & sAnhLD.Replace("""", "").Replace("'", "''") & """'")
                        Else
                            clsFileServer_.SetFile(sAnhLD, bAnhLD("Anh" & i.ToString()))
                            If bCoAnhLD = False Then
                                bCoAnhLD = True
                                ModJalnolioSys.GanGiaTri(rTT, "duongdanluocdo", sAnhLD)
                            End If
                        End If
                        r = tblAnhLD.NewRow()
                        r("id") = iSTTAnh
                        ' The new surgery id is not known until the insert returns, so the
                        ' service's mathanhtoanct stands in this column and is swapped for the new
                        ' id after the call.
                        r("maphauthuat") = rTT("mathanhtoanct")
                        r("duongdanluocdo") = sAnhLD
                        tblAnhLD.Rows.Add(r)
                        iSTTAnh += 1
                    Next
                    If bCoAnhLD = False Then
                        ModJalnolioSys.GanGiaTri(rTT, "duongdanluocdo", DBNull.Value)
                    End If

                    ' Each service starts from the text of the three time boxes, and the text is
                    ' adjusted below.
                    Dim dNgayBatDauMo = txtNgayBatDauMo.Text()
                    Dim dNgayKetThucMo = txtNgayKetThucMo.Text()
                    Dim dNgayKetThucTH = txtNgayKetThucTH.Text()

                    ' If any box text is not a date, each time is built from the service's
                    ' ngaythyl day plus the box's LrGio time. For example, an LrGio of 09:15 gives
                    ' 09:15 on the day of ngaythyl.
                    If IsDate(dNgayBatDauMo) = False OrElse IsDate(dNgayKetThucMo) = False OrElse IsDate(dNgayKetThucTH) = False Then
                        dNgayBatDauMo = CType(rTT("ngaythyl"), DateTime).ToString("dd/MM/yyyy") & " " & txtNgayBatDauMo.LrGio
                        dNgayKetThucMo = CType(rTT("ngaythyl"), DateTime).ToString("dd/MM/yyyy") & " " & txtNgayKetThucMo.LrGio
                        dNgayKetThucTH = CType(rTT("ngaythyl"), DateTime).ToString("dd/MM/yyyy") & " " & txtNgayKetThucTH.LrGio
                    Else
                        ' With more than one service, each one starts on its own ngaythyl day at
                        ' the start box's time, and both end times keep the box offsets. Boxes of
                        ' 08:00, 09:30 and 09:00 give each service a start at 08:00, an end 90
                        ' minutes later and a finish 60 minutes later. A single service keeps the
                        ' box text unchanged.
                        If oDrs_.Length > 1 AndAlso IsDate(dNgayBatDauMo) AndAlso IsDate(dNgayKetThucMo) AndAlso IsDate(dNgayKetThucTH) Then
                            dNgayBatDauMo = CType(rTT("ngaythyl"), DateTime).ToString("dd/MM/yyyy") & " " & txtNgayBatDauMo.LrGio
                            dNgayKetThucMo = CType(dNgayBatDauMo, DateTime).AddMinutes(DateDiff(DateInterval.Minute, txtNgayBatDauMo.Value, txtNgayKetThucMo.Value)).ToString("dd/MM/yyyy HH:mm")
                            dNgayKetThucTH = CType(dNgayBatDauMo, DateTime).AddMinutes(DateDiff(DateInterval.Minute, txtNgayBatDauMo.Value, txtNgayKetThucTH.Value)).ToString("dd/MM/yyyy HH:mm")
                        End If
                    End If

                    ' When chkTLLayThoiGianKhaiBao is checked, a nonzero thoigianlam in minutes
                    ' sets the end of surgery to the start time on the ngaythyl day plus those
                    ' minutes, so 08:00 with 45 gives 08:45. thoigianlamktv sets the end of
                    ' performance in the same way. These values replace the ones set above.
                    If chkTLLayThoiGianKhaiBao.Checked Then
                        If (ModJalnolioSys.ValNothing(rTT("thoigianlam")) <> 0) Then
                            dNgayKetThucMo = DateAdd(DateInterval.Minute, CType(rTT("thoigianlam"), Double), CType(CType(rTT("ngaythyl"), DateTime).ToString("dd/MM/yyyy") & " " & txtNgayBatDauMo.LrGio, DateTime))
                        End If
                        If (ModJalnolioSys.ValNothing(rTT("thoigianlamktv")) <> 0) Then
                            dNgayKetThucTH = DateAdd(DateInterval.Minute, CType(rTT("thoigianlamktv"), Double), CType(CType(rTT("ngaythyl"), DateTime).ToString("dd/MM/yyyy") & " " & txtNgayBatDauMo.LrGio, DateTime))
                        End If
                    End If

                    ' Each service adds "?mathanhtoanct|'path'|maphauthuat or
                    ' NULL|'start'|'end'|'finish'", and the leading "?" is dropped later. The path
                    ' is sAnhLD as it stands after the slot loop, which is the path built for the
                    ' last slot.
                    sMaTT += "?" & rTT("mathanhtoanct").ToString() & "|" & "'" & sAnhLD & "'" & "|"
                    sMaTT += If(rTT("maphauthuat").ToString() = "", "NULL", rTT("maphauthuat").ToString()) & "|"
                    sMaTT += "'" & dNgayBatDauMo & "'|" & "'" & dNgayKetThucMo & "'|" & "'" & dNgayKetThucTH & "'"
                    ' sDsMaTT is a plain comma list of the services, used at the end to find the
                    ' records just created.
                    sDsMaTT &= If(sDsMaTT.Length > 0, ",", "") & rTT("mathanhtoanct").ToString()

                    ' Services whose start text is the same share one group row whose list grows
                    ' as ",101,102". The leading comma is cut off when the group is checked.
                    Dim drs = dtNgayQuariMex.Select("ngaybatdaumo = '" & dNgayBatDauMo & "'")
                    If drs.Length = 0 Then
                        dtNgayQuariMex.Rows.Add(",{mathanhtoanct}".Replace("{mathanhtoanct}", rTT("mathanhtoanct").ToString()), dNgayBatDauMo, dNgayKetThucMo, dNgayKetThucTH)
                    Else
                        drs(0)("mathanhtoanct") = drs(0)("mathanhtoanct") & ",{mathanhtoanct}".Replace("{mathanhtoanct}", rTT("mathanhtoanct").ToString())
                    End If
                    dtNgayQuariMex.AcceptChanges()
                Next

                ' Drops the "?" that comes before the first service.
                If sMaTT <> "" Then sMaTT = sMaTT.Substring(1)
                ii = 1

                ' Each pre-op diagnosis is packed as "$benhchinh|mabenh|tenbenh|diengiai|order",
                ' where benhchinh is 1 or 0 and order counts from 1. The leading "$" is cut off
                ' below.
                For Each r In oDtTM_.Rows
                    sCTDTMo += "$" & If(ModJalnolioSys.ValBoolean(r("benhchinh")), 1, 0) & "|"
                    sCTDTMo += r("mabenh").ToString() & "|"
                    sCTDTMo += r("tenbenh").ToString() & "|"
                    sCTDTMo += r("diengiai").ToString() & "|"
                    sCTDTMo += CType(ii, String)
                    ii += 1
                Next
                If sCTDTMo <> "" Then
                    sCTDTMo = sCTDTMo.Substring(1)
                End If
                ' The post-op diagnoses use the same layout with the order restarting at 1.
                ii = 1
                For Each r In oDtSM_.Rows
                    sCTDTSauMo += "$" & If(ModJalnolioSys.ValBoolean(r("benhchinh")), 1, 0) & "|"
                    sCTDTSauMo += r("mabenh").ToString() & "|"
                    sCTDTSauMo += r("tenbenh").ToString() & "|"
                    sCTDTSauMo += r("diengiai").ToString() & "|"
                    sCTDTSauMo += CType(ii, String)
                    ii += 1
                Next
                If sCTDTSauMo <> "" Then
                    sCTDTSauMo = sCTDTSauMo.Substring(1)
                End If

                ' Each performer is packed as
                ' ";manv|manhomthuchien|mathuchien|order|tyle|NULL|maailam". This is the layout
                ' used by the copy in btnThucHien_Click, except that the sixth field is always
                ' NULL here.
                ii = 1
                For Each r In oGridGrouper.DataSource.Rows
                    ' Bold rows and rows with no manv are skipped and do not use up an order
                    ' number.
                    If CType(r("bold"), Boolean) OrElse r("manv").ToString() = "" Then
                        Continue For
                    End If
                    sGrider += ";" & r("manv").ToString() & "|"
                    sGrider += r("manhomthuchien").ToString() & "|"
                    sGrider += r("mathuchien").ToString() & "|"
                    sGrider += CType(ii, String) & "|"
                    ' A tyle shown as "1.234,5" is sent as "1234.5".
                    sGrider += r("tyle").ToString().Replace(".", "").Replace(",", ".") & "|NULL|"
                    sGrider += If(r("maailam").ToString() = "", "NULL", r("maailam").ToString())
                    ii += 1
                Next
                If sGrider <> "" Then sGrider = sGrider.Substring(1)

                ' For a surgery marked complete, each start-time group is checked for clashes with
                ' its service list and the packed performers. The first clash stops the save.
                If chkHoanTatMo.Checked = True Then
                    For Each r In dtNgayQuariMex.Rows
                        If ModPTHel.PTKiemTraTrungGio(sMaKcb_, r("mathanhtoanct").ToString().Substring(1), r("ngaybatdaumo"), r("ngayketthucmo"), r("ngayketthucth"), sGrider) Then
                            GoTo KetThuc
                        End If
                    Next
                End If

                ' When the template combo is shown, a template must be resolvable before anything
                ' is inserted. The index captured at the start is put back first.
                If cboMau.Visible Then
                    If iVTMau >= 0 AndAlso iVTMau < cboMau.Items.Count Then
                        cboMau.SelectedIndex(LrComboBoxChangedType.Code) = iVTMau
                    End If

                    ' If that index is out of range or gives no value, the value saved for this
                    ' form and combo by GetRegedit is used instead.
                    If Not (iVTMau >= 0 AndAlso iVTMau < cboMau.Items.Count AndAlso Not IsNothing(cboMau.SelectedValue)) OrElse cboMau.SelectedValue = "" Then
                        cboMau.SelectedValue = GetRegedit(Name, cboMau.Name)
                        iVTMau = cboMau.SelectedIndex(LrComboBoxChangedType.Code)
                    End If

                    ' If there is still no template, the save stops and focus moves to the combo.
                    If iVTMau < 0 Then
                        ModMsgBox.MsgBox("Chưa xác định được mẫu View bệnh án. Mời bạn vui lòng xác định mẫu View bệnh án trước khi thực hiện chức năng này.", MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)
                        cboMau.Focus()
                        GoTo KetThuc
                    End If
                End If
                Dim ssMsg = ""
                Dim o As Object() = Nothing

                ' One stored procedure call creates the records for every service in sMaTT,
                ' sharing the form fields. The department and room come from the selected item of
                ' cboPhongLam.
                o = CType(duLieuLamViec_.StoredExecReturn("spinsthuthuatlam", ssMsg,
                                                        New String() {"thongbao1", "8", "thongbao2", "4000", "thongbao3", "4000"},
                                                        "makcb", SqlDbType.NVarChar, sMaKcb_,
                                                        "mathanhtoanct", SqlDbType.NVarChar, sMaTT,
                                                        "makkm", SqlDbType.Int, cboPhongLam.SelectedItem("makk"),
                                                        "maphong", SqlDbType.Int, cboPhongLam.SelectedItem("maphong"),
                                                        "mahinhthucpt", SqlDbType.Int, txtMaHinhThucPT.Tag,
                                                        "maphanloai", SqlDbType.Int, txtmaphanloai.Tag,
                                                        "maphuongphappt", SqlDbType.Int, txtMaCalralixPhapPT.Tag,
                                                        "maphuongphaptd", SqlDbType.Int, txtMaCalralixPhapTD.Tag,
                                                        "danluu", SqlDbType.NVarChar, txtDanLuu.Text.Trim(),
                                                        "bac", SqlDbType.NVarChar, txtBac.Text.Trim(),
                                                        "ngayrutdanluu", SqlDbType.DateTime, ModJalnolioSys.ValNull(txtNgayRutDanLuu.Value),
                                                        "ngaycatchi", SqlDbType.DateTime, ModJalnolioSys.ValNull(txtNgayCatChi.Value),
                                                        "mota", SqlDbType.NVarChar, txtMoTa.Text.Trim(),
                                                        "quarimex", SqlDbType.NVarChar, txtQuariMex.Text.Trim(),
                                                        "hoichan", SqlDbType.NVarChar, txtHoiChan.Text.Trim(),
                                                        "ghichu", SqlDbType.NVarChar, txtGhiChu.Text.Trim(),
                                                        "khongtinhphucap", SqlDbType.Int, cboKhongTinhPhuCap.SelectedValue,
                                                        "InstrumentID", SqlDbType.NVarChar, ModJalnolioSys.ValNull(cboInstrumentID.SelectedValue),
                                                        "hoantatmo", SqlDbType.Bit, chkHoanTatMo.Checked,
                                                        "ailam", SqlDbType.NVarChar, ModJalnolioHel.AiLam(),
                                                        "maailam", SqlDbType.NVarChar, iNguoiDungID_,
                                                        "chandoantruocmo", SqlDbType.NVarChar, sCTDTMo,
                                                        "chandoansaumo", SqlDbType.NVarChar, sCTDTSauMo,
                                                        "nguoithuchien", SqlDbType.NVarChar, sGrider,
                                                        "nguoiky", SqlDbType.Int, txtNguoiKy.Tag,
                                                        "thongbao1", SqlDbType.Int, 0,
                                                        "thongbao2", SqlDbType.NVarChar, "",
                                                        "thongbao3", SqlDbType.NVarChar, ""), Object())

                ' A non-empty ssMsg reports a failed call, and message 52757 shows it.
                If ssMsg <> "" Then
                    ThongBao.Hien(52757, ssMsg)
                    GoTo KetThuc
                End If

                ' A nonzero o(0) is a refusal code shown with o(1). On success, o(2) holds the new
                ' surgery ids separated by commas.
                If o(0) <> 0 Then
                    ThongBao.Hien(o(0), o(1))
                    GoTo KetThuc
                End If
                ' The old path rows of services that already had a surgery are removed only now,
                ' after the insert has succeeded.
                lXoaAnhLD.ForEach(Sub(m) duLieuLamViec_.ThucThiSQL("Delete b1 From duongdanluocdo b1 Where b1.maphauthuat=" & m))
                Dim drs_() As DataRow = Nothing
                Dim aMaPhauThuatMoi As String() = o(2).ToString().Split(CType(",", Char))
                Dim drs__() As DataRow = tblAnhLD.DefaultView.ToTable(True, "maphauthuat").Select("", "maphauthuat")
                ' The rows of every service are picked before any is given its new id, so a new id
                ' equal to another service's old key picks no rows twice.
                Dim lDrs = drs__.Select(Function(d) tblAnhLD.Select("maphauthuat=" & d("maphauthuat").ToString())).ToArray()
                For i As Integer = 0 To drs__.Length - 1
                    drs_ = lDrs(i)
                    For j As Integer = 0 To drs_.Length - 1
                        drs_(j)("maphauthuat") = aMaPhauThuatMoi(i)
                    Next
                Next
                ' The slot rows, now carrying the new surgery ids, are inserted into
                ' duongdanluocdo.
                duLieuLamViec_.CNDatatable(tblAnhLD, "duongdanluocdo")
                ' The saved services are deleted from oDtTT_ and accepted below, so they leave the
                ' list of services still to be done.
                Dim rows As DataRow() = oDtTT_.Select("chon = 1")
                For Each r In rows
                    r.Delete()
                Next

                Dim sLuuVet As String = <MSG><%= If(bThem_, "Thêm mới", "Sửa") %> làm thủ thuật:
{makcb} = {<%= sMaKcb_ %>}, {mathanhtoanct} = {<%= sMaTT %>}, {makkm} = {<%= cboPhongLam.SelectedItem("makk") %>}, {maphong} = {<%= cboPhongLam.SelectedItem("maphong") %>}, {ngaybatdaumo} = {<%= txtNgayBatDauMo.Value %>},
{ngayketthucmo} = {<%= txtNgayKetThucMo.Value %>}, {ngayketthucth} = {<%= txtNgayKetThucTH.Value %>}, {mahinhthucpt} = {<%= txtMaHinhThucPT.Tag %>}, {maphanloai} = {<%= txtmaphanloai.Tag %>}, {maphuongphappt} = {<%= txtMaCalralixPhapPT.Tag %>}, {maphuongphaptd} = {<%= txtMaCalralixPhapTD.Tag %>}, {danluu} = {<%= txtDanLuu.Text.Trim() %>},
{bac} = {<%= txtBac.Text.Trim() %>}, {ngayrutdanluu} = {<%= ModJalnolioSys.ValNull(txtNgayRutDanLuu.Value) %>}, {ngaycatchi} = {<%= ModJalnolioSys.ValNull(txtNgayCatChi.Value) %>}, {mota} = {<%= txtMoTa.Text.Trim() %>}, {khongtinhphucap} = {<%= cboKhongTinhPhuCap.SelectedValue %>},
{hoantatmo} = {<%= chkHoanTatMo.Checked %>}, {ailam} = {<%= ModJalnolioHel.AiLam() %>}, {maailam} = {<%= iNguoiDungID_ %>}, {chandoantruocmo} = {<%= sCTDTMo %>}, {chandoansaumo} = {<%= sCTDTSauMo %>}, {nguoithuchien} = {<%= sGrider %>}, {quarimex} = {<%= txtQuariMex.Text.Trim() %>}, {hoichan} = {<%= txtHoiChan.Text.Trim() %>}, {ghichu} = {<%= txtGhiChu.Text.Trim() %>}</MSG>.Value

                LuuVetNguoiDung(DuLieuLV.ThuThuatLamngay, sLuuVet, Name)
                oDtTT_.AcceptChanges()

                ' When no service is left for this patient, the patient's row is removed from
                ' dgvBN.
                If oDtTT_.Rows.Count = 0 AndAlso Not IsNothing(dgvBN.CurrentRow) Then
                    dgvBN.Rows.Remove(dgvBN.CurrentRow)
                End If
                bThem_ = False
                bSua_ = False
                HienThongTin()
                NutBam("11020103")

                ' sMaPhauThuat_ gets the whole comma list of new ids before printing, so the print
                ' covers every record this save created.
                If chkIPInToTrinhSauKhiLam.Checked Then
                    sMaPhauThuat_ = o(2).ToString()
                    btnInPhieu.PerformPrint()
                End If
                ' Phan nay lam cac bien ban sau khi luu dieu tri thanh cong.
                If cboMau.Visible Then
                    ' The template is resolved again with the same rules as before the insert,
                    ' because HienThongTin has run in between.
                    If iVTMau >= 0 AndAlso iVTMau < cboMau.Items.Count Then
                        cboMau.SelectedIndex(LrComboBoxChangedType.Code) = iVTMau
                    End If

                    If Not (iVTMau >= 0 AndAlso iVTMau < cboMau.Items.Count AndAlso Not IsNothing(cboMau.SelectedValue)) OrElse cboMau.SelectedValue = "" Then
                        cboMau.SelectedValue = GetRegedit(Name, cboMau.Name)
                        iVTMau = cboMau.SelectedIndex(LrComboBoxChangedType.Code)
                    End If

                    If iVTMau < 0 Then
                        ModMsgBox.MsgBox("Chưa xác định được mẫu View bệnh án. Mời bạn vui lòng xác định mẫu View bệnh án trước khi thực hiện chức năng này.", MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)
                        cboMau.Focus()
                        GoTo KetThuc
                    End If
                    ' The records just created are found again by their mathanhtoanct values
                    ' through sDsMaTT.
                    sMaTT = sDsMaTT
                    Dim dtTemp = duLieuLamViec_.LayBangDL(<Sql>Select maphauthuat From phauthuat b1(Nolock) Where b1.mathanhtoanct In({0})</Sql>.Value.Replace("{0}", sMaTT))

                    ' Each new record gets a print-template row keyed
                    ' "InToTrinhPhauThuat_<maphauthuat>" in tblMauInBA.
                    For Each r In dtTemp.Rows
                        Dim rowView As DataRow = cboMau.Items(iVTMau).Row()
                        Dim sKey As String = "InToTrinhPhauThuat_" & r("maphauthuat").ToString()
                        Dim rows__ As DataRow() = tblMauInBA.Select("maloaimauin=" & rowView("maloaimauin") & " And idmauin=" & rowView("idmauin") & " And keymauin='" & sKey & "'")
                        r = Nothing
                        ' When the chosen template has no row with this key, rows with the key
                        ' under other templates are deleted and a fresh row is added. Otherwise
                        ' the existing row is reused.
                        If rows__.Length = 0 Then
                            rows__ = tblMauInBA.Select("keymauin='" & sKey & "'")
                            For Each row As DataRow In rows__
                                row.Delete()
                            Next
                            r = tblMauInBA.NewRow()
                            r("keymauin") = sKey
                            r("maloaimauin") = rowView("maloaimauin")
                            r("idmauin") = rowView("idmauin")
                            tblMauInBA.Rows.Add(r)
                        Else
                            r = rows__(0)
                        End If
                        r("ct") = sCT_
                        r("makcb") = sMaKcb
                        r("maloaimauin") = rowView("maloaimauin")
                        r("idmauin") = rowView("idmauin")
                        r("keymauin") = sKey

                        ' tblMauInBA is saved for the patient once per record. On success the
                        ' combo is set to "InToTrinhPhauThuat-<maloaimauin>-<idmauin>", so
                        ' template 3 with id 12 gives "InToTrinhPhauThuat-3-12".
                        If modReport.CnDLServer(tblMauInBA, "Select * From thongtinmauinbenhan Where makcb=N'" & Replace(sMaKcb_, "'", "''") & "'", modReport.DL.DuLieuLamViec, "") Then
                            cboMau.SelectedValue = String.Format("InToTrinhPhauThuat-{0}-{1}", rowView("maloaimauin").ToString(), rowView("idmauin").ToString())
                        End If
                    Next
                End If
            End If
            ' Reached only when both paths fall through without a jump. It restores the controls
            ' and the status label and marks the save as successful.
            TrangThaiDieuKhien(True)
            lblTrangThai.Dung()
            bResult = True
        End If

' Every failed check lands here with bResult still False, and the cursor is always put back.
KetThuc:
        Me.Cursor = Cursors.Default
        Return bResult
    End Function

#End Region

End Class

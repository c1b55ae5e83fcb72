' Loads and lays out the procedure-performing form: it positions the toolbar buttons from an
' eight-digit layout string, switches which controls are editable, fills the lookup combos,
' fetches the worklist and, for a chosen procedure, its record, pre- and post-op diagnoses and
' performing staff. Loaders store their results in shared form fields such as oDtBN_, oDtTT_,
' oDtPT_, oDtTM_, oDtSM_ and oDtTH_, which the grids bind to and later steps read; for example
' NutBam reads oDtPT_ and XuLyNguoiKy reads oDtTH_. The bDangNap_ flag is raised while controls
' are reconfigured or data is bound, so that LayDanhSach and HienDieuKhien return early; loaders
' that set it clear it again before returning. When a call returns an error string, a numbered
' message is shown through ThongBao and the method stops.
Imports System.Data.SqlDbType
Imports System.Math
Imports System.Text.RegularExpressions
Imports LrDllSupport
Imports LrEnums
Imports LrHelperCore
Imports LrHelpers
Imports LrHelpersKso
Imports LrHelpersNoiTru
Imports LrPhieuKhamCore
Imports LrQuyenCore
Imports LrSystemCore

Partial Public Class frmThuThuatLam
    Inherits Form

#Region "button"
    ''' <summary>
    ''' Each of the eight characters is a layout code for one toolbar button, passed to DinhViNutBam
    ''' together with the shared running position iX/iY, which is updated by reference from button
    ''' to button.
    ''' </summary>
    Private Sub NutBam(Optional ByVal sThietLap As String = "11020103")

        ' The layout is ignored unless it has exactly eight characters drawn only from 0–4. For
        ' example, "11020103" becomes empty once those digits are removed and is accepted, but
        ' "11020105" leaves "5" and nothing is moved.
        If sThietLap.Length <> 8 OrElse Regex.Replace(sThietLap, "(0|1|2|3|4)", String.Empty) <> "" Then Return
        Dim iX As Integer = 0, iY As Integer = btnThoat.Location.Y, iDoRong As Integer = 3
        ' The characters are consumed from last to first, so character 7 places btnThoat and
        ' character 0 places btnTaiLai.
        DinhViNutBam(sThietLap(7), btnThoat, iX, iY, iDoRong)
        DinhViNutBam(sThietLap(6), btnInPhieu, iX, iY, iDoRong)
        DinhViNutBam(sThietLap(5), btnInDS, iX, iY, iDoRong)
        DinhViNutBam(sThietLap(4), btnXoa, iX, iY, iDoRong)
        DinhViNutBam(sThietLap(3), btnLuu, iX, iY, iDoRong)
        DinhViNutBam(sThietLap(2), btnSua, iX, iY, iDoRong)
        DinhViNutBam(sThietLap(1), btnThem, iX, iY, iDoRong)
        DinhViNutBam(sThietLap(0), btnTaiLai, iX, iY, iDoRong)
        ' A second group of buttons starts from a fresh horizontal position and uses the same iY.
        iX = 5
        DinhViNutBam("1", btnThuPhong, iX, iY, iDoRong, False)
        DinhViNutBam("1", btnThietLap, iX, iY, iDoRong, False)

        ' A checked box converts to -1 in VB, so multiplying by -1 gives code 1 when checked and 0
        ' when unchecked.
        DinhViNutBam(chkChuaLam.Checked * -1, btnThuongQuy, iX, iY, iDoRong, False)
        DinhViNutBam(chkDaLam.Checked * -1, btnTuTruc, iX, iY, iDoRong, False)
        DinhViNutBam(chkDaLam.Checked * -1, btnYLenh, iX, iY, iDoRong, False)

        Dim sValue As String = "1"
        ' The finish and return-patient buttons get code 1 only when a procedure record is loaded
        ' in oDtPT_ and has at least one row.
        If oDtPT_ Is Nothing OrElse oDtPT_.Rows.Count = 0 Then sValue = "0"
        ' These two buttons are laid out from btnHoanTat's own position, not from the toolbar's
        ' running position.
        iX = btnHoanTat.Location.X : iY = btnHoanTat.Location.Y
        DinhViNutBam(sValue, btnHoanTat, iX, iY, iDoRong, False)
        DinhViNutBam(sValue, btnTraBenhNhan, iX, iY, iDoRong, False)


    End Sub
#End Region
#Region "Nap du lieu"
    ''' <summary>
    ''' The list side and the detail side are switched in opposite directions. With bChiDoc True,
    ''' the detail fields become read-only, while the room combo, the worklist grid and the search
    ''' filters stay usable; False reverses this.
    ''' </summary>
    Private Sub TrangThaiDieuKhien(Optional ByVal bChiDoc As Boolean = True)
        bDangNap_ = True
        ' The commas make this an exact match on facility 38011. For an editing user there with
        ' this permission, only txtQuariMex becomes editable and every other control is left
        ' unchanged.
        If Not bTaiKhoanPhanMem_ AndAlso ",38011,".Contains(String.Format(",{0},", sMaCoSoKcb)) AndAlso Not bChiDoc AndAlso CheckQuyen(LoaiQuyen.buttrongnutbam, Quyens.QChiSuaQuariMexThuThuatLam, ChucNang.chuaphanquyen) Then
            txtQuariMex.ReadOnly = bChiDoc
        Else


            cboMau.ReadOnly = bChiDoc

            cboPhongLam.ReadOnly = Not bChiDoc

            chkChuaLam.Enabled = bChiDoc
            chkDaLam.Enabled = bChiDoc
            dgvTT.ReadOnly = Not bChiDoc

            chkLocTim.ReadOnly = Not bChiDoc : cboLocTim.ReadOnly = Not bChiDoc : txtLocTim.ReadOnly = Not bChiDoc
            DinhDangLuoi(dgvTT, oDtTT_, sDinhDangTT_)

            txtMaHinhThucPT.ReadOnly = bChiDoc
            txtmaphanloai.ReadOnly = bChiDoc
            txtMaCalralixPhapPT.ReadOnly = bChiDoc
            txtMaCalralixPhapTD.ReadOnly = bChiDoc

            cboKhongTinhPhuCap.ReadOnly = bChiDoc
            cboInstrumentID.ReadOnly = bChiDoc
            chkHoanTatMo.ReadOnly = bChiDoc
            txtDanLuu.ReadOnly = bChiDoc : txtBac.ReadOnly = bChiDoc : txtNgayRutDanLuu.ReadOnly = bChiDoc : txtNgayCatChi.ReadOnly = bChiDoc
            txtNgayBatDauMo.ReadOnly = bChiDoc : txtNgayKetThucMo.ReadOnly = bChiDoc : txtNgayKetThucTH.ReadOnly = bChiDoc

            cboMoTa.ReadOnly = bChiDoc
            txtMoTa.ReadOnly = bChiDoc
            txtQuariMex.ReadOnly = bChiDoc
            txtHoiChan.ReadOnly = bChiDoc : txtGhiChu.ReadOnly = bChiDoc


            dgvThucHien.ReadOnly = bChiDoc
            oGridGrouper.AllowUserToAddRows = Not bChiDoc
            DinhDangLuoi(dgvThucHien, oDtTH_, sDinhDangTH_)


            dgvCDTruocMo.AllowUserToAddRows = Not bChiDoc
            dgvCDTruocMo.ReadOnly = bChiDoc
            dgvCDSauMo.AllowUserToAddRows = Not bChiDoc
            dgvCDSauMo.ReadOnly = bChiDoc


        End If
        ' The flag is cleared before HienDieuKhien is called, because HienDieuKhien exits at once
        ' while bDangNap_ is set.
        bDangNap_ = False

        HienDieuKhien()
    End Sub
    ''' <summary>
    ''' Keeps the ptbXoaNTH picture box over the right end of the header of the dgvctennv column;
    ''' nothing moves if that column is absent.
    ''' </summary>
    Private Sub HienDieuKhien()
        If bDangNap_ Then Exit Sub
        If dgvThucHien.Columns.Contains("dgvctennv") Then
            Dim oCol As DataGridViewColumn = dgvThucHien.Columns("dgvctennv")
            ' Row index -1 asks for the column header cell's rectangle.
            Dim oRec As Rectangle = dgvThucHien.GetCellDisplayRectangle(oCol.Index, -1, False)
            ' For a header at X=100, column width 150, a picture 16 wide and header height 30,
            ' this gives X = 100+150-16-2 = 232 and Y = top + (30-16)/2 + 5 = top + 12.
            ptbXoaNTH.Location = New Point(oRec.Location.X + oCol.Width - ptbXoaNTH.Width - 2, oRec.Location.Y + ((oRec.Height - ptbXoaNTH.Height) / 2) + 5)
        End If


    End Sub
    ''' <summary>
    ''' Does nothing while the template combo is hidden.
    ''' </summary>
    Private Sub LoadMau()
        If Not cboMau.Visible Then Exit Sub
        Dim oDt As DataTable = btnInPhieu.GetDsMauIn()
        oDt = oDt.DefaultView.ToTable(False, "keymauin", "tenmauinorg", "maloaimauin", "idmauin", "sudung")
        oDt.AsEnumerable.ToList.ForEach(Sub(r)
                                            ' The flag is inverted before being bound as LrCotJaldetro.
                                            r("sudung") = Not ValBoolean(r("sudung"))
                                            ' The key combines three columns: key "A", type 2 and
                                            ' id 15 become "A-2-15".
                                            r("keymauin") = r("keymauin").ToString & "-" & r("maloaimauin").ToString & "-" & r("idmauin").ToString
                                        End Sub)
        ' When choosing a print template is not mandatory, an empty row is added so the user can
        ' select no template.
        If Not bBatBuocChonMauInToTrinh Then
            Dim oRow As DataRow = oDt.NewRow
            oRow("keymauin") = "" : oRow("tenmauinorg") = "" : oRow("maloaimauin") = 0
            oRow("idmauin") = 0
            oDt.Rows.Add(oRow)
        End If
        ' AcceptChanges makes the edited and added rows unchanged before binding.
        oDt.AcceptChanges()

        cboMau.DataSource = oDt
        cboMau.LrCotJaldetro = "sudung"
    End Sub
    Private Sub LayPhongLam()
        Dim sLoi As String = ""
        Dim oDtTmp, oDt As DataTable
        oDtTmp = duLieuLamViec_.LayBangTheoTen("thietlaphethong", , "mathietlap = N'bHienPhongLamThuThuatTheoQuyen'")
        ' When a debugger is attached and the software account is in use, the room list is never
        ' filtered by permission.
        If Debugger.IsAttached AndAlso bTaiKhoanPhanMem_ Then
            oDt = duLieuLamViec_.StoredToDatatable("spgetphonglamthuthuat", sLoi)
        ElseIf oDtTmp IsNot Nothing AndAlso oDtTmp.Rows.Count = 1 AndAlso ValBoolean(oDtTmp.Rows(0)("giatri")) Then
            oDt = duLieuLamViec_.StoredToDatatable("spgetphonglamthuthuattheoquyen", sLoi, "nguoidungid", Int, iMaNguoiDung_)
        Else
            oDt = duLieuLamViec_.StoredToDatatable("spgetphonglamthuthuat", sLoi)
        End If

        ' On failure the method returns before any of the filter combos below are bound.
        If oDt Is Nothing OrElse sLoi <> "" Then ThongBao.Hien(52750, sLoi) : Exit Sub
        cboPhongLam.DisplayMember = "tenphong" : cboPhongLam.ValueMember = "maphong" : cboPhongLam.DataSource = oDt


        cbomadoituong.DisplayMember = "tendoituong" : cbomadoituong.ValueMember = "madoituong"
        cbomadoituong.DataSource = duLieuLamViec_.LayBangDL("Select b1.madoituong,b1.tendoituong From dmdoituong b1 Order By b1.madoituong")

        cbodangdieutri.DisplayMember = "tendangdieutri" : cbodangdieutri.ValueMember = "dangdieutri"
        cbodangdieutri.DataSource = duLieuLamViec_.LayBangDL("Select b1.dangdieutri,b1.tendangdieutri From dmdangdieutri b1 Order By b1.dangdieutri")

        cbomakk.DisplayMember = "tenkk" : cbomakk.ValueMember = "makk"
        ' The department and room filters list only entries that occur in thanhtoan; the service
        ' filter shows "maview - tendichvu (mahh)".
        cbomakk.DataSource = duLieuLamViec_.LayBangDL("Select b1.makk,b1.tenkk From dmkk b1 Where Exists(Select Top 1 1 From thanhtoan Where makk=b1.makk)")

        cbomaphong.DisplayMember = "tenphong" : cbomaphong.ValueMember = "maphong"
        cbomaphong.DataSource = duLieuLamViec_.LayBangDL("Select b1.makk,b1.maphong,b1.tenphong From dmphong b1 Where Exists(Select Top 1 1 From thanhtoan Where maphong=b1.maphong)")

        cbomahh.DisplayMember = "tendichvu" : cbomahh.ValueMember = "mahh"
        cbomahh.DataSource = duLieuLamViec_.LayBangDL("Select b1.mahh,(b1.maview+N' - '+b1.tendichvu+N' ('+LTrim(b1.mahh)+N')')tendichvu From dmdichvu b1")

    End Sub
    ''' <summary>
    ''' Reloads the worklist. Tables 0, 1 and 2 of spgetthuthuatlam become the patient list, the
    ''' procedure list and the diagnoses.
    ''' </summary>
    Private Sub LayDanhSach()
        If bDangNap_ Then Exit Sub
        ' The not-yet-performed list needs a room to be selected; otherwise no query is made.
        If chkChuaLam.Checked AndAlso IsDBNull(ValNull(cboPhongLam.SelectedValue)) Then Exit Sub
        bDangNap_ = True
        Me.Cursor = Cursors.WaitCursor
        Dim sLoi As String = ""
        ' hoantatmo is sent as NULL, meaning no filter, when the pending box is checked or both
        ' completion boxes are checked. Otherwise it is the state of chkDaHoanTatMo: only "done"
        ' checked sends True, while only "not done" checked, or neither box checked, sends False.
        Dim oDs As DataSet = duLieuLamViec_.StoredToDataset("spgetthuthuatlam", sLoi,
                                                            "tungay", SmallDateTime, txtTuNgay.Value, "denngay", SmallDateTime, txtDenNgay.Value,
                                                            "maphong", Int, ValNull(cboPhongLam.SelectedValue), "tuoitu", Int, txtTuoiTu.LrGiaTri, "tuoiden", Int, txtTuoiDen.LrGiaTri,
                                                            "chualam", Bit, chkChuaLam.Checked, "madoituong", NVarChar, cbomadoituong.SelectedString, "dangdieutri", NVarChar, cbodangdieutri.SelectedString,
                                                            "makkke", NVarChar, cbomakk.SelectedString, "maphongke", NVarChar, cbomaphong.SelectedString, "mahh", NVarChar, cbomahh.SelectedString,
                                                                      "hoantatmo", Bit, If(chkChuaLam.Checked OrElse (chkChuaHoanTatMo.Checked AndAlso chkDaHoanTatMo.Checked), DBNull.Value,
                                                                                           chkDaHoanTatMo.Checked))


        Me.Cursor = Cursors.Default
        ' The flag is reset on the error path too, or later LayDanhSach and HienDieuKhien calls
        ' would keep returning early.
        If oDs Is Nothing OrElse sLoi <> "" Then bDangNap_ = False : ThongBao.Hien(52751, sLoi) : Exit Sub
        ' oDtTT_ is a schema-only clone of the procedure list, so dgvTT starts out empty with the
        ' same columns.
        oDtBN_ = oDs.Tables(0) : oDtDS_ = oDs.Tables(1) : oDtTT_ = oDtDS_.Clone : oDtCD_ = oDs.Tables(2)
        DinhDangLuoi(dgvBN, oDtBN_, sDinhDangBN_) : DinhDangLuoi(dgvTT, oDtTT_, sDinhDangTT_)

        dgvTT.DataSource = oDtTT_.DefaultView
        LayCotLoc()
        DanhSachGoiHD(oDtBN_, oDtTT_)
        bDangNap_ = False
        ' The patient grid is bound after bDangNap_ is cleared, so the flag does not block
        ' anything this binding triggers.
        dgvBN.DataSource = oDtBN_

    End Sub
    ''' <summary>
    ''' Loads one procedure record into oDtPT_ for display; the visit and treatment keys are sent as
    ''' NULL, so only makcb, daduyetmo and maphauthuat select the row.
    ''' </summary>
    Private Sub NapThuThuat(ByVal iMaPhauThuat As Long, Optional ByVal bdaduyetmo As Boolean = True)
        Dim sLoi As String = ""

        oDtPT_ = duLieuLamViec_.StoredToDatatable("spgetphauthuat", sLoi,
                                                       "makcb", NVarChar, sMaKcb_, "makhambenh", BigInt, DBNull.Value, "madieutri", BigInt, DBNull.Value,
                                                            "daduyetmo", Bit, bdaduyetmo, "maphauthuat", BigInt, iMaPhauThuat)

        ' The display is cleared before the error check, so old data never stays on screen after a
        ' failed or empty load.
        HienThongTin(Nothing)
        If oDtPT_ Is Nothing OrElse sLoi <> "" Then ThongBao.Hien(52376, sLoi) : Exit Sub

        ' Id 0 stands for a new procedure: the fields stay cleared and no "not found" message is
        ' shown.
        If iMaPhauThuat = 0 Then Exit Sub
        If oDtPT_.Rows.Count = 0 Then ThongBao.Hien(52756, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) : Exit Sub

        HienThongTin(oDtPT_.Rows(0))


    End Sub
    ''' <summary>
    ''' Fills the pre-op grid (type 7) and then the post-op grid (type 8) in the same way.
    ''' </summary>
    Private Sub NapChanDoan(ByVal iMaPhauThuat As Long)
        Dim sLoi As String = ""
        ' For id 0 with a table already loaded, Clone keeps the columns and drops the rows without
        ' a database call.
        If iMaPhauThuat = 0 AndAlso oDtTM_ IsNot Nothing Then
            oDtTM_ = oDtTM_.Clone
        Else
            oDtTM_ = duLieuLamViec_.StoredToDatatable("spgetchandoan", sLoi, "makcb", NVarChar, sMaKcb_, "loai", Int, 7,
                                                      "ma", BigInt, ValNull(iMaPhauThuat))  'Chẩn đoán trước mổ : 7, sau mổ 8
            ' A pre-op failure returns before the post-op grid is reloaded, which then keeps its
            ' previous data.
            If oDtTM_ Is Nothing OrElse sLoi <> "" Then ThongBao.Hien(52366, sLoi) : Exit Sub
            ' On the first load with id 0, the query result is used only for its schema.
            If iMaPhauThuat = 0 Then oDtTM_ = oDtTM_.Clone
        End If

        DinhDangLuoi(dgvCDTruocMo, oDtTM_, sDinhDangTM_)
        dgvCDTruocMo.DataSource = oDtTM_ : dgvCDTruocMo.GiaTriMacDinh(oDtTM_, "chandoan")

        If iMaPhauThuat = 0 AndAlso oDtSM_ IsNot Nothing Then
            oDtSM_ = oDtSM_.Clone
        Else
            oDtSM_ = duLieuLamViec_.StoredToDatatable("spgetchandoan", sLoi, "makcb", NVarChar, sMaKcb_, "loai", Int, 8,
                                                      "ma", BigInt, ValNull(iMaPhauThuat)) 'Chẩn đoán trước mổ : 7, sau mổ 8
            If oDtSM_ Is Nothing OrElse sLoi <> "" Then ThongBao.Hien(52367, sLoi) : Exit Sub
            If iMaPhauThuat = 0 Then oDtSM_ = oDtSM_.Clone
        End If

        DinhDangLuoi(dgvCDSauMo, oDtSM_, sDinhDangSM_)
        dgvCDSauMo.DataSource = oDtSM_ : dgvCDSauMo.GiaTriMacDinh(oDtSM_, "chandoan")
    End Sub
    Private Sub NapThucHien(ByVal iMaPhauThuat As Long)
        Dim sLoi As String = ""


        Me.Cursor = Cursors.WaitCursor
        ' Loads the staff who performed the procedure; dgvThucHien is fed through oGridGrouper
        ' rather than bound directly.
        oDtTH_ = duLieuLamViec_.StoredToDatatable("spgetphauthuatthuchien", sLoi, "maphauthuat", BigInt, ValNull(iMaPhauThuat))

        Me.Cursor = Cursors.Default
        If oDtTH_ Is Nothing OrElse sLoi <> "" Then ThongBao.Hien(52304, sLoi) : Exit Sub
        ' With no performers, a message is shown and the grid is still bound to the empty
        ' table.
        If oDtTH_.Rows.Count = 0 Then ThongBao.Hien(52394, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
        bDangNap_ = True
        ' Defaults for rows added by the user: not bold, sort order 0 and a 100 percent share.
        oDtTH_.Columns("bold").DefaultValue = False : oDtTH_.Columns("sapxep").DefaultValue = 0 : oDtTH_.Columns("tyle").DefaultValue = 100
        ' Only rows with bold = 0 are shown, though the loop below still reads every row of the
        ' table.
        oDtTH_.DefaultView.RowFilter = "bold = 0"
        DinhDangLuoi(dgvThucHien, oDtTH_, sDinhDangTH_)
        oGridGrouper.DataSource = oDtTH_


        Dim sTmp As String = ""
        ' Builds a distinct list of staff codes; wrapping both sides in commas stops code 1 from
        ' matching inside 12.
        For Each odr As DataRow In oDtTH_.Rows
            If ("," & sTmp & ",").Contains("," & odr("manv").ToString & ",") Then Continue For
            sTmp &= "," & odr("manv").ToString
        Next
        ' Rows with manv 3, 7 and 3 give ",3,7" and then "manv In (3,7)"; with no rows the filter
        ' stays empty, so signer choices are not restricted.
        If sTmp <> "" Then sTmp = "manv In (" & sTmp.Substring(1) & ")"
        txtNguoiKy.LrDieuKienLoc = sTmp
        bDangNap_ = False
        HienDieuKhien()
    End Sub
    Private Sub NapMoTa()
        Dim sLoi As String = ""
        ' The three billing/allowance options are built from a "/"-separated list with the columns
        ' chon, ma and ten.
        Dim oDt As DataTable = TaoBangNguon("Tính phụ cấp, báo cáo/Tính báo cáo, không tính phụ cấp/Không tính báo cáo, phụ cấp", "chon/ma/ten", "/")
        cboKhongTinhPhuCap.ValueMember = "ma" : cboKhongTinhPhuCap.DisplayMember = "ten" : cboKhongTinhPhuCap.DataSource = oDt.Copy
        cboKhongTinhPhuCap.SelectedValue = 0


        ' Software and admin accounts pass NULL for manv, which removes the staff filter; other
        ' users pass their own user id.
        oDt = duLieuLamViec_.StoredToDatatable("spgetphauthuatmota", sLoi, "manv", Int, If(bTaiKhoanPhanMem_ OrElse bTaiKhoanQuanTri_, DBNull.Value, iNguoiDungID_))
        If oDt Is Nothing OrElse sLoi <> "" Then ThongBao.Hien(52371, sLoi) : Exit Sub
        cboMoTa.DisplayMember = "tenmota" : cboMoTa.ValueMember = "mamota" : cboMoTa.DataSource = oDt
        ' No description template is preselected after binding.
        cboMoTa.SelectedIndex = -1
    End Sub
    ''' <summary>
    ''' Rebuilds the signer filter from the current performer rows in oDtTH_, using the same rule as
    ''' NapThucHien, and then reapplies the signer stored in Tag.
    ''' </summary>
    Private Sub XuLyNguoiKy()
        Me.Cursor = Cursors.WaitCursor
        Dim sTmp As String = ""

        For Each odr As DataRow In oDtTH_.Rows
            If ("," & sTmp & ",").Contains("," & odr("manv").ToString & ",") Then Continue For
            sTmp &= "," & odr("manv").ToString
        Next
        If sTmp <> "" Then sTmp = "manv In (" & sTmp.Substring(1) & ")"


        ' This condition is taken before the filter is reapplied: a signer was set and the form is
        ' not in edit mode.
        Dim bThayDoiDieuKien As Boolean = txtNguoiKy.Tag.ToString <> "" AndAlso Not bSua_
        txtNguoiKy.LrDieuKienLoc = sTmp
        txtNguoiKy.LrGiaTri(False) = txtNguoiKy.Tag.ToString

        ' The stored signer is cleared only when Tag was non-empty before the filter and value
        ' were reapplied and is empty afterwards.
        If bThayDoiDieuKien AndAlso txtNguoiKy.Tag.ToString = "" Then
            Dim sLoi As String = ""
            ' The output parameters return a numeric code (size 8) and a text message (size 4000);
            ' a non-zero code is shown as a message with that text.
            Dim oTmp() As Object = duLieuLamViec_.StoredExecReturn("spupdphauthuatnguoiky", sLoi, {"thongbao1", "8", "thongbao2", "4000"},
                                              "maphauthuat", BigInt, iMaPhauThuat_, "thongbao1", Int, 0, "thongbao2", NVarChar, "")
            If sLoi <> "" Then
                ThongBao.Hien(51002, sLoi)
            ElseIf oTmp(0) <> 0 Then
                ThongBao.Hien(oTmp(0), oTmp(1))
            End If

        End If

        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Writes one row per patient to HDTT.xml in the application folder, schema included,
    ''' overwriting any earlier file. With no patients, the existing file is left untouched.
    ''' </summary>
    Private Sub DanhSachGoiHD(ByVal dtBN As DataTable, ByVal dtCT As DataTable)
        If Not dtBN Is Nothing AndAlso dtBN.Rows.Count > 0 Then

            Dim oDt As New DataTable
            oDt.Columns.Add("ID")
            oDt.Columns.Add("STT")
            oDt.Columns.Add("HOTEN")
            oDt.Columns.Add("NGAY")
            oDt.Columns.Add("MAKCB")
            oDt.Columns.Add("TUOI")
            oDt.Columns.Add("CC")
            Dim odr As DataRow
            Dim srow As DataRow()
            Dim dr As Integer = 0
            For i As Integer = 0 To dtBN.Rows.Count - 1
                srow = dtCT.Select("makcb='" & dtBN.Rows(i)("makcb").ToString() & "' ")

                dr = dr + 1
                odr = oDt.NewRow
                oDt.Rows.Add(odr)
                ' ID is a new GUID in "N" format (32 hex digits, no hyphens), STT numbers the
                ' patients from 1 in list order, and CC starts at 0.
                odr.Item("ID") = Guid.NewGuid.ToString("N")
                odr.Item("STT") = i + 1
                odr.Item("MAKCB") = dtBN.Rows(i)("makcb").ToString()
                odr.Item("HOTEN") = dtBN.Rows(i)("hoten").ToString()
                odr.Item("TUOI") = dtBN.Rows(i)("tuoi").ToString()
                odr.Item("CC") = 0

            Next
            oDt.TableName = "HDTT"
            Dim strFileName As String = My.Application.Info.DirectoryPath & "\HDTT.xml"
            oDt.WriteXml(strFileName, XmlWriteMode.WriteSchema)


        End If

    End Sub
    ''' <summary>
    ''' Loads the machines for a service, department and room into the instrument combo.
    ''' </summary>
    Private Sub LayMayThucHien(ByVal smahh As String, ByVal smakk As String, ByVal smaphong As String)
        ' Each argument goes through IsNullOrEmpty with "0" as the fallback value.
        smahh = IsNullOrEmpty(smahh, "0")
        smakk = IsNullOrEmpty(smakk, "0")
        smaphong = IsNullOrEmpty(smaphong, "0")
        ' The values are put straight into SQL text, so single quotes are doubled: O'Neil becomes
        ' O''Neil and stays inside the literal.
        Dim oDt As DataTable = duLieuLamViec_.LayBangDL(String.Format(<Sql>Set Dateformat dmy Exec spgetmaylampttt @mahh=N'{0}',@makk=N'{1}',@maphong=N'{2}'</Sql>.Value, smahh.Replace("'", "''"), smakk.Replace("'", "''"), smaphong.Replace("'", "''")))
        Dim drow As DataRow
        drow = oDt.NewRow
        drow("InstrumentID") = ""
        drow("tenmay") = ""
        ' jaldetro 0 keeps the blank top row visible under the filter, so the user can clear the
        ' machine.
        drow("jaldetro") = 0
        oDt.Rows.InsertAt(drow, 0)
        ' AcceptChanges after InsertAt keeps the blank row at the top and leaves no pending
        ' changes.
        oDt.AcceptChanges()
        cboInstrumentID.DataSource = oDt
        ' Only machines whose jaldetro is 0 are listed.
        cboInstrumentID.RowFilter = "jaldetro=0"
    End Sub

#End Region
#Region "Su kien"


#End Region

End Class

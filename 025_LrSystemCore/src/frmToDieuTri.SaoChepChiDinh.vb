Imports LrHelperCore

Partial Public Class frmToDieuTri
    Inherits System.Windows.Forms.Form

#Region " Form functions and Events "

#Region " sao chép chỉ định"
    ''' <summary>
    ''' Runs in stages: guard checks that leave silently or with a message, a confirmed copy inside
    ''' Case 0, then a reload of the orders when at least one copy call succeeded. Any Exit Select
    ''' jumps straight to the reload step at the end. Exit Sub before the wait cursor is set needs
    ''' no cursor reset. Later Exit Sub paths reset the cursor themselves.
    ''' </summary>
    Private Sub btnSCSaoChep_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSCSaoChep.Click
        ' Becomes True only after a spsaochepylenh call returns no error and a zero code, so
        ' LayYLenh runs only when something was actually copied.
        Dim bCo1YLenh As Boolean = False
        ' With no current treatment code, the method exits without any message.
        If ucHC.LrMaKCB = "" Then Exit Sub
        If ucHC.LrBanGhi Is Nothing Then ThongBao.Hien(52840) : Exit Sub
        ' The form's inpatient or outpatient mode must match the ward type; each mismatch has its
        ' own message.
        If LrNoiTru AndAlso iKhoaDieuTri_ <> KhoaDieuTri.NoiTru Then ThongBao.Hien(52004) : Exit Sub
        If Not LrNoiTru AndAlso iKhoaDieuTri_ <> KhoaDieuTri.NgoaiTru Then ThongBao.Hien(52005) : Exit Sub
        ' While an add or edit is in progress, copying is refused silently so unsaved edits are
        ' not overwritten by the reload.
        If bThem_ OrElse bSua_ Then Exit Sub

        ' A True result stops the copy; this method shows no message of its own here.
        If ucHC.DaChuyenKhoa(LrNoiTru, True, , True) Then Exit Sub

        ' There are two timing modes. With chkTrongNgay unchecked, fixed order and execution times
        ' are needed. With it checked, minute offsets are needed and the order offset may not
        ' exceed the execution offset: 5 and 10 pass, 15 and 10 are rejected.
        If chkTrongNgay.Checked = False Then

            ' A time box that fails HopLe takes the main form's time before the IsDate checks, so
            ' those checks fail only when the replacement is not a valid time either.
            If Not txtSCGio.HopLe(False) Then txtSCGio.Text = txtNgay.LrGio
            If Not txtSCGioTHYL.HopLe(False) Then txtSCGioTHYL.Text = txtNgayTHYL.LrGio
            If Not IsDate(txtSCGio.Text) Then ThongBao.Hien("Giờ YL không đúng kiểu dữ liệu giờ") : FocusAndSelectAll(txtSCGio) : Exit Sub
            If Not IsDate(txtSCGioTHYL.Text) Then ThongBao.Hien("Giờ CĐTH không đúng kiểu dữ liệu giờ") : FocusAndSelectAll(txtSCGioTHYL) : Exit Sub

        Else
            If Not IsNumeric(txtSCSoPhut.Text) Then ThongBao.Hien("Phút YL không đúng kiểu dữ liệu số") : FocusAndSelectAll(txtSCSoPhut) : Exit Sub
            If Not IsNumeric(txtSCSoPhutTHYL.Text) Then ThongBao.Hien("Phút CĐTH không đúng kiểu dữ liệu số") : FocusAndSelectAll(txtSCSoPhutTHYL) : Exit Sub
            If CInt(txtSCSoPhut.Text) > CInt(txtSCSoPhutTHYL.Text) Then ThongBao.Hien("Phút YL không được lớn hơn Phút CĐTH") : FocusAndSelectAll(txtSCSoPhutTHYL) : Exit Sub
        End If

        ' With no slip selected there is nothing to copy, so the method exits silently.
        If cboSoPhieu.SelectedItem Is Nothing Then Exit Sub
        Dim drSC As DataRow = cboSoPhieu.SelectedItem
        ' Needs sophieu to have at least four characters; its first two letters pick the slip
        ' family and all four go to @dauphieu.
        Dim sDauPhieu As String = CStr(drSC("sophieu")).Substring(0, 4)
        ' The allowed two-letter prefixes depend on the store type and the operating-room flag;
        ' message 52263 lists the allowed descriptions joined with ", ".
        If iLoaiKhoXuat_ = LoaiKhoXuat.DuocPham Then
            If sDauPhieu.Substring(0, 2) <> LayDienGiaiEnum(DauPhieu.PCH) Then ThongBao.Hien(52263, LayDienGiaiEnum(DauPhieu.PCH)) : Exit Sub
        Else
            If bPhongMo_ Then
                If sDauPhieu.Substring(0, 2) <> LayDienGiaiEnum(DauPhieu.NPM) AndAlso sDauPhieu.Substring(0, 2) <> LayDienGiaiEnum(DauPhieu.HP) AndAlso sDauPhieu.Substring(0, 2) <> LayDienGiaiEnum(DauPhieu.PMO) Then ThongBao.Hien(52263, Join({LayDienGiaiEnum(DauPhieu.NPM), LayDienGiaiEnum(DauPhieu.HP), LayDienGiaiEnum(DauPhieu.PMO)}, ", ")) : Exit Sub
            Else
                If sDauPhieu.Substring(0, 2) <> LayDienGiaiEnum(DauPhieu.VTI) AndAlso sDauPhieu.Substring(0, 2) <> LayDienGiaiEnum(DauPhieu.BTI) AndAlso sDauPhieu.Substring(0, 2) <> LayDienGiaiEnum(DauPhieu.BC) AndAlso sDauPhieu.Substring(0, 2) <> LayDienGiaiEnum(DauPhieu.PCH) Then ThongBao.Hien(52263, Join({LayDienGiaiEnum(DauPhieu.VTI), LayDienGiaiEnum(DauPhieu.BTI), LayDienGiaiEnum(DauPhieu.BC), LayDienGiaiEnum(DauPhieu.PCH)}, ", ")) : Exit Sub
                ' A "TR" prefix is sent as "YT" and keeps its last two characters, so "TR05"
                ' becomes "YT05".
                If sDauPhieu.Substring(0, 2) = "TR" Then sDauPhieu = "YT" & sDauPhieu.Substring(2, 2)
            End If
        End If

        ' Wrapping the facility code in commas and searching a comma-delimited list matches whole
        ' codes only. Unless the facility is listed, a slip with a non-empty mactpt is refused.
        If Not ",31006,".Contains(String.Format(",{0},", ModThietLap.sMaCoSoKCB)) AndAlso drSC("mactpt").ToString <> "" Then ThongBao.Hien(52264) : Exit Sub
        Dim iMactpt As Integer = ValNothing(drSC("mactpt"))
        ' oDtSCNgay_ holds the candidate target days, and the rows with chon = 1 are the days to
        ' copy to; at least one is required.
        If oDtSCNgay_ Is Nothing OrElse oDtSCNgay_.Select("chon = 1").Count = 0 Then ThongBao.Hien(52265) : Exit Sub

        ' The first and last selected rows are treated as the ends of the range, so these checks
        ' rely on the rows being in ngayth order.
        Dim drChon As DataRow() = oDtSCNgay_.Select("chon = 1")
        ' The limit N = iSoNgaySaoChep_ applies to drug copies, and for the listed facilities to
        ' every copy.
        If (chkKeThuoc.Checked) OrElse ",42013,92002,".Contains(String.Format(",{0},", ModThietLap.sMaCoSoKCB)) Then
            ' Three checks on calendar-day differences. With N = 3 and today the 10th, the first
            ' day must be on or before the 13th and the last on or before the 14th. The inclusive
            ' span must be at most 3, so the 11th–13th passes (2 + 1 = 3) and the 11th–14th is
            ' refused (4).
            If DateDiff(DateInterval.Day, ModLinhHel.Now, CDate(drChon(0)("ngayth"))) > ModThietLap.iSoNgaySaoChep_ Then ThongBao.Hien(52266, ModThietLap.iSoNgaySaoChep_) : Exit Sub
            If DateDiff(DateInterval.Day, ModLinhHel.Now, CDate(drChon(drChon.Length - 1)("ngayth"))) > ModThietLap.iSoNgaySaoChep_ + 1 Then ThongBao.Hien(52266, ModThietLap.iSoNgaySaoChep_) : Exit Sub
            If DateDiff(DateInterval.Day, CDate(drChon(0)("ngayth")), CDate(drChon(drChon.Length - 1)("ngayth"))) + 1 > ModThietLap.iSoNgaySaoChep_ Then ThongBao.Hien(52266, ModThietLap.iSoNgaySaoChep_) : Exit Sub
        End If

        ' An odd setting value turns this rule on. When services are copied and the grid has any
        ' row with noithuchien = 1, every selected day dated after now is refused.
        If ModThietLap.iCamKeCLSSauNgayGioHienTai_ Mod 2 = 1 AndAlso chkKeDichVu.Checked AndAlso oGridGrouper.DataSource.Select("noithuchien = 1").Length <> 0 Then
            For Each drSaoChep As DataRow In drChon
                If CDate(drSaoChep("ngayth")) > ModLinhHel.Now Then ThongBao.Hien(53016) : Exit Sub
            Next
        End If

        ' From here the cursor is reset at the end of the method, or on each Exit Sub below.
        Cursor = Cursors.WaitCursor

        If Not CoQuyen(ChucNang.ToDieuTri_KeToaThuoc) Then Cursor = Cursors.Default : Exit Sub
        ' Only status 0 goes on to the copy. Any other status falls through to the end with
        ' bCo1YLenh False, so nothing is reloaded.
        Select Case ModHieuHel.TrangThai(LrMaKcb, ucHC.LrMaDoiTuong)
            Case 0
                ' A Cancel from the confirmation prompt skips the whole copy.
                If ThongBao.HienLap(52267, ModThietLap.iSoLanHoiThaoTac_) = MsgBoxResult.Cancel Then Exit Select

                ' The in-day mode applies only while the checkbox is both visible and checked;
                ' otherwise the fixed SC times are used.
                Dim bTrongNgay As Boolean = chkTrongNgay.Visible AndAlso chkTrongNgay.Checked
                Dim sGio As String = txtSCGio.Text
                Dim sGioTHYL As String = txtSCGioTHYL.Text
                ' In in-day mode the base times come from the main form, and per-day offsets are
                ' added to them below.
                If bTrongNgay Then sGio = txtNgay.LrGio : sGioTHYL = txtNgayTHYL.LrGio

                Dim iMaNV As Integer = txtMaNV.Tag
                ' When the setting is on and the logged-in user has one of the specialties in
                ' sCMBacSy_, that user replaces the doctor in txtMaNV.
                If ModThietLap.bBacSyKhamLaTenDangNhap_ AndAlso ModReport.LayBangDL(String.Concat("SELECT 1 FROM dmnhanvien WHERE manv=", ModSystem.iNguoiDungID_, " AND machuyenmon IN (", sCMBacSy_, ")")).Rows.Count > 0 Then iMaNV = ModSystem.iNguoiDungID_

                Dim sMaHH As String = ""
                ' If no detail row is ticked, every detail row is used for the checks and totals
                ' below.
                Dim drAr As DataRow() = oDtSCChiTiet_.Select("chon = 1")
                If drAr.Length = 0 Then drAr = oDtSCChiTiet_.Select("1 = 1")
                For Each dr As DataRow In drAr
                    If Not chkKeDichVu.Checked Then
                        ' For drug copies only, sMaHH collects distinct product codes. Comma
                        ' wrapping prevents partial matches, so rows 12, 15, 12 give "12,15".
                        If Not String.Format(",{0},", sMaHH).Contains(String.Format(",{0},", dr!mahh)) Then sMaHH &= If(sMaHH.Length > 0, ",", "") & dr!mahh
                    End If
                Next

                ' Shared error output for the stored-procedure helpers. A non-empty value after a
                ' call means that call failed.
                Dim sError As String = ""
                ' This first pass only validates every selected day and writes each day's
                ' ngoaigio. Any failure ends the Select before anything is copied.
                For Each drNgay As DataRow In drChon
                    ' Offsets build up from day to day. With base 08:00 and offset 5, the days get
                    ' 08:05, 08:10 and so on. Only HH:mm is kept, so 23:58 plus 5 becomes 00:03 on
                    ' the same date.
                    If bTrongNgay Then
                        Dim tgD = CDate(sGio)
                        tgD = tgD.AddMinutes(txtSCSoPhut.Text)
                        sGio = tgD.ToString("HH:mm")
                        tgD = CDate(sGioTHYL)
                        tgD = tgD.AddMinutes(txtSCSoPhutTHYL.Text)
                        sGioTHYL = tgD.ToString("HH:mm")
                    End If
                    ''Giờ chỉ định phải nhỏ hơn giờ thực hiện y lệnh
                    If CDate(drNgay("ngayyl") & " " & sGio) > CDate(drNgay("ngayth") & " " & sGioTHYL) Then _
                        ThongBao.Hien("Ngày YL " & drNgay("ngayyl") & " " & sGio & " không được lớn hơn Ngày CĐTH " & drNgay("ngayth") & " " & sGioTHYL) : FocusAndSelectAll(txtSCGioTHYL) : Exit Select

                    ''kiem tra da cham cong khi sao chep
                    If ModThietLap.bKiemSoatDaChamCong OrElse ",38240,".Contains(String.Format(",{0},", ModThietLap.sMaCoSoKCB)) Then
                        ' DaChamCong is looked up by reflection on ModNoiTruHel, so the check is
                        ' skipped when no such method exists; a False result stops the copy.
                        Dim t As Type = GetType(ModNoiTruHel)
                        Dim m As System.Reflection.MethodInfo = t.GetMethod("DaChamCong")
                        If Not m Is Nothing Then
                            If Not CBool(m.Invoke(Nothing, {iMaNV, CDate(drNgay("ngayyl") & " " & sGio)})) Then Exit Select
                        End If
                    End If

                    ''kiem tra y lenh trung gio
                    If (ModThietLap.iKiemSoatKeYLenhTrungGio = 1 OrElse ModThietLap.iKiemSoatKeYLenhTrungGio = 3) AndAlso chkKeThuoc.Checked Then
                        ' The check runs for setting values 1 or 3 when drugs are copied. The date
                        ' is sent as text under Set Dateformat dmy, so the client's date text must
                        ' read day first. The returned msg is always shown, but it blocks only
                        ' when iCamKeYLenhTrungGio is 1 or 3.
                        With ModConnectData.duLieuLamViec_
                            Dim sSql As String = "Set Dateformat dmy " _
                                      & "Exec spchkkethuoctrunggio @makcb=N'" & ucHC.LrMaKCB.Replace("'", "''") & "'" _
                                      & ",@ngay=N'" & (CDate(drNgay("ngayyl") & " " & sGio)) & "'" _
                                      & ",@manv=" & iMaNV
                            Dim dt As DataTable = .LayBangDL(sSql)
                            If Not IsNothing(dt) AndAlso dt.Rows.Count > 0 Then
                                If dt.Rows(0)("msg").ToString.Length > 0 Then MsgBox(dt.Rows(0)("msg").ToString, MsgBoxStyle.Exclamation, "Thông báo") : If (ModThietLap.iCamKeYLenhTrungGio = 1 OrElse ModThietLap.iCamKeYLenhTrungGio = 3) Then Exit Select
                            End If
                        End With
                    End If

                    ''kiem tra y lenh trung gio
                    If (ModThietLap.iKiemSoatKeYLenhTrungGio = 2 OrElse ModThietLap.iKiemSoatKeYLenhTrungGio = 3) AndAlso chkKeDichVu.Checked Then
                        ' The services counterpart of the check above uses values 2 or 3 for both
                        ' the check and the block.
                        With ModConnectData.duLieuLamViec_
                            Dim sSql As String = "Set Dateformat dmy " _
                                      & "Exec spchkkedichvutrunggio @makcb=N'" & ucHC.LrMaKCB.Replace("'", "''") & "'" _
                                      & ",@ngay=N'" & (CDate(drNgay("ngayyl") & " " & sGio)) & "'" _
                                      & ",@manv=" & iMaNV
                            Dim dt As DataTable = .LayBangDL(sSql)
                            If Not IsNothing(dt) AndAlso dt.Rows.Count > 0 Then
                                If dt.Rows(0)("msg").ToString.Length > 0 Then MsgBox(dt.Rows(0)("msg").ToString, MsgBoxStyle.Exclamation, "Thông báo") : If (ModThietLap.iCamKeYLenhTrungGio = 2 OrElse ModThietLap.iCamKeYLenhTrungGio = 3) Then Exit Select
                            End If
                        End With
                    End If
                    ''Kiem tra canh bao chi phi giuong ghep
                    If (chkSCToTrinh.Checked OrElse ModThietLap.bCanhBaoChiPhiGiuongGhep_) AndAlso Not IsNothing(oDtSCChiTiet_.Columns("matldv")) Then
                        For Each dr As DataRow In drAr
                            ''SC Tờ trình
                            ''kiem tra trung lich phau thuat
                            If chkSCToTrinh.Checked AndAlso (dr("matldv").ToString = "8" Or dr("matldv").ToString = "9") Then
                                ' The XElement only holds the SQL text. Its Value with {0}
                                ' replaced by mathanhtoanct gives two result sets: table 0 holds
                                ' the surgery times and table 1 the staff.
                                Dim xSql As New XElement("Sql")
                                xSql.Add("Select b1.makcb,b1.mathanhtoanct,b1.ngaybatdaumo,b1.ngayketthucmo,b1.ngayketthucth From phauthuat b1 Where b1.mathanhtoanct={0} And b1.ngaybatdaumo Is Not Null And b1.ngayketthucmo Is Not Null" & vbLf & "Select b1.manv,b1.manhomthuchien,b1.mathuchien,b1.tyle,b1.maailam From phauthuatthuchien b1 Inner Join phauthuat b2 On b1.maphauthuat=b2.maphauthuat Where b2.mathanhtoanct={0} And b1.manv Is Not Null")
                                Dim sSql As String = String.Format(xSql.Value, dr("mathanhtoanct").ToString)
                                Dim ds As DataSet = ModReport.LayDLServer(sSql)
                                If Not IsNothing(ds) AndAlso ds.Tables(0).Rows.Count > 0 Then

                                    ' Staff are packed as ";"-separated records of the form
                                    ' manv|manhomthuchien|mathuchien|order|tyle|NULL|maailam. tyle
                                    ' "1.234,5" becomes "1234.5", and an empty maailam becomes
                                    ' NULL.
                                    Dim stt As Integer = 1
                                    Dim sConChuyenMon As String = ""
                                    For Each drCM As DataRow In ds.Tables(1).Rows
                                        sConChuyenMon &= ";" & drCM("manv").ToString & "|"
                                        sConChuyenMon &= drCM("manhomthuchien").ToString & "|"
                                        sConChuyenMon &= drCM("mathuchien").ToString & "|"
                                        sConChuyenMon &= stt & "|"
                                        sConChuyenMon &= drCM("tyle").ToString.Replace(".", "").Replace(",", ".") & "|NULL|"
                                        sConChuyenMon &= If(drCM("maailam").ToString = "", "NULL", drCM("maailam").ToString)
                                        stt += 1
                                    Next
                                    ' Drops the leading ";" left by the first record.
                                    If sConChuyenMon <> "" Then sConChuyenMon = sConChuyenMon.Substring(1)
                                    ' A missing execution end takes the surgery end, so the CDate
                                    ' calls below get a value.
                                    If ModGiapSys.IsDBNull(ds.Tables(0).Rows(0)("ngayketthucth")) Then ds.Tables(0).Rows(0)("ngayketthucth") = ds.Tables(0).Rows(0)("ngayketthucmo")

                                    Dim dBDPT As Date, dKTMo As Date, dKTTH As Date
                                    ' Keeps the clock times and moves the dates onto the target
                                    ' day, keeping the original day gaps. A surgery from 10/01
                                    ' 22:00 to 11/01 01:00 copied to 15/01 becomes 15/01 22:00 to
                                    ' 16/01 01:00.
                                    If ModThietLap.bPPTT_KHUNGGIO OrElse ",24012,31006,33030,38733,".Contains(String.Format("{0}", ModThietLap.sMaCoSoKCB)) Then
                                        dBDPT = CDate(drNgay("ngayth") & CDate(ds.Tables(0).Rows(0)("ngaybatdaumo")).ToString(" HH:mm"))
                                        dKTMo = CDate(CDate(drNgay("ngayth")).AddDays(DateDiff(DateInterval.Day, CDate(ds.Tables(0).Rows(0)("ngaybatdaumo")), CDate(ds.Tables(0).Rows(0)("ngayketthucmo")))) & CDate(ds.Tables(0).Rows(0)("ngayketthucmo")).ToString(" HH:mm"))
                                        dKTTH = CDate(CDate(drNgay("ngayth")).AddDays(DateDiff(DateInterval.Day, CDate(ds.Tables(0).Rows(0)("ngaybatdaumo")), CDate(ds.Tables(0).Rows(0)("ngayketthucth")))) & CDate(ds.Tables(0).Rows(0)("ngayketthucth")).ToString(" HH:mm"))
                                    Else
                                        ' Otherwise all three times move by the minutes between
                                        ' the form date and the target execution time. From 10/01
                                        ' 08:00 to 12/01 09:00 that is 2940 minutes.
                                        Dim iCLMo As Integer = DateDiff(DateInterval.Minute, txtNgay.Value, CDate(drNgay("ngayth") & " " & sGioTHYL))
                                        dBDPT = CDate(ds.Tables(0).Rows(0)("ngaybatdaumo")).AddMinutes(iCLMo)
                                        dKTMo = CDate(ds.Tables(0).Rows(0)("ngayketthucmo")).AddMinutes(iCLMo)
                                        dKTTH = CDate(ds.Tables(0).Rows(0)("ngayketthucth")).AddMinutes(iCLMo)
                                    End If

                                    ' A True result from the clash check stops the whole copy.
                                    If ModPTHel.PTKiemTraTrungGio(ds.Tables(0).Rows(0)("makcb").ToString, ds.Tables(0).Rows(0)("mathanhtoanct").ToString, dBDPT, dKTMo, dKTTH, sConChuyenMon) Then Exit Select
                                End If
                            End If
                            ' For matldv 7, the row's tyle (default 100) is checked by
                            ' spchkgiuongghep on each copied day.
                            If (ModThietLap.bCanhBaoChiPhiGiuongGhep_ AndAlso (dr("matldv").ToString = "7")) Then
                                Dim iTyLe As Decimal = CDec(LocBien(dr("tyle"), Kieu.TienTe, 100))
                                Dim obGiuongGhep As Object() = duLieuLamViec_.StoredExecReturn("spchkgiuongghep", sError,
                                            {"thongbao1", "8",
                                            "thongbao2", "4000",
                                            "tylecanke", "5"},
                                            "makcb", SqlDbType.NVarChar, ucHC.LrMaKCB,
                                            "ngay", SqlDbType.SmallDateTime, CDate(drNgay("ngayyl") & " " & sGio),
                                            "tyle", SqlDbType.Decimal, iTyLe,
                                            "thongbao1", SqlDbType.Int, 0,
                                            "thongbao2", SqlDbType.NVarChar, "",
                                            "tylecanke", SqlDbType.Decimal, iTyLe)
                                ' A call error shows 53121, resets the cursor and leaves before
                                ' any copy.
                                If sError <> "" Then ThongBao.Hien(53121, sError) : Cursor = Cursors.Default : Exit Sub
                                ' The results are read by position: a non-zero index 0 is shown as
                                ' a message code, with the tyle and index 1, and the copy stops.
                                If obGiuongGhep(0) <> 0 Then ThongBao.Hien(CInt(obGiuongGhep(0)), iTyLe, obGiuongGhep(1)) : Exit Select
                            End If
                            ''End Kiem tra canh bao chi phi giuong ghep
                        Next
                    End If
                    ' -bThem_ passes 1 for True and 0 for False, because a VB True is -1. A False
                    ' result stops the copy.
                    If ModToDieuTri.KiemTraDortalorDuLieu(Me, LrMaKcb, CDate(drNgay("ngayyl") & " " & sGio), CDate(drNgay("ngayth") & " " & sGioTHYL), iMaNV, LrMaKhamBenh, CLng(cbomadieutri.SelectedValue), iMaDieuTriDN_, 0, CLng(ucHC.LrBanGhi("malydo")), 0, ucHC.LrCoThe, chkKeThuoc.Checked, If(chkBoSung.Checked = False AndAlso ModThietLap.bTongHopYLenhHangNgay1Lan_, True, False), chkKhoaChiDinh.Checked, txtNgay, -bThem_) Then

                        If iLoaiKhoXuat_ = LoaiKhoXuat.DuocPham Then
                            ' For drug stores, a locked stock period on the execution date stops
                            ' the copy.
                            If Not LanreNixHel.modTanchkKhoaSoDuoc(CDate(drNgay("ngayth") & " " & sGioTHYL), cboTuTruc.SelectedValue, LrMaKhamBenh = 0) Then Exit Select
                        End If

                        ' The ngoaigio value written here is read again when sNgaySC is built for
                        ' each copy call.
                        drNgay("ngoaigio") = ModDorrolioHel.NgoaiGio(CDate(drNgay("ngayth") & " " & sGioTHYL)) * -1
                    Else
                        Exit Select
                    End If
                Next

                ' Second pass over the detail rows. It adds up the cost totals for the
                ' advance-payment check and collects the rows whose quantity, note or usage text
                ' was edited.
                Dim sStbd As String = ""
                Dim iDTTong As Double = 0, iDTChenh As Double = 0
                For Each drCTTT As DataRow In drAr
                    Dim iTyLe As Double = 1.0
                    ' Free rows, and rows whose boquatamung lists the patient's card as
                    ' "/card1card2/", are left out of the totals.
                    If ModThietLap.iCanhBaoHetTienTamUng_ <> 0 AndAlso Not ValBoolean(drCTTT!mienphi) AndAlso Not drCTTT!boquatamung.ToString.Contains(String.Concat("/", ucHC.txtThe1.Text, ucHC.txtThe2.Text, "/")) Then
                        Dim DTChenh As Double = CDbl(ValNothing(drCTTT!tienchenhdm))
                        If chkKeDichVu.Checked AndAlso drCTTT!thekhongthuchenh.ToString.Contains(String.Concat(",", ucHC.txtThe1.Text, ucHC.txtThe2.Text, ",")) Then DTChenh = 0
                        iDTChenh += DTChenh

                        ' Rows with maloaik other than 2 are scaled by txtCPTong.Tag percent. With
                        ' Tag 80 and thanhtien 100000, 80000 is added.
                        If drCTTT!maloaik <> 2 Then iTyLe = txtCPTong.Tag / 100
                        iDTTong += ValNothing(drCTTT!thanhtien) * iTyLe
                    End If
                    ' Comparing with DataRowVersion.Original needs each row to have an original
                    ' version. Rows with none of the three fields changed are skipped.
                    If drCTTT!soluong.ToString = drCTTT("soluong", DataRowVersion.Original).ToString AndAlso drCTTT!ghichu.ToString = drCTTT("ghichu", DataRowVersion.Original).ToString AndAlso drCTTT!cachdung.ToString = drCTTT("cachdung", DataRowVersion.Original).ToString Then Continue For
                    ' Each edited row becomes a VALUES tuple: "1.234,5" is sent as 1234.5 and
                    ' single quotes are doubled.
                    sStbd &= If(sStbd.Length > 0, ",", "") & "(Convert(bigint," & drCTTT!mathanhtoanct.ToString & "),Convert(decimal(18,5)," & drCTTT!soluong.ToString.Replace(".", "").Replace(",", ".") & "),Convert(nvarchar(500),N'" & drCTTT!ghichu.ToString.Replace("'", "''") & "'),Convert(nvarchar(500),N'" & drCTTT!cachdung.ToString.Replace("'", "''") & "'))"
                Next
                ' The tuples are wrapped into a SELECT with named columns, which is sent as
                ' @SlGchNew.
                If sStbd.Length > 0 Then sStbd = "SELECT b1.mathanhtoanct,b1.soluong,b1.ghichu,b1.cachdung FROM (VALUES" & sStbd & ")b1(mathanhtoanct,soluong,ghichu,cachdung)"

                ' The totals are per day, so they are multiplied by the number of days: 80000 over
                ' 3 days is checked as 240000.
                If ModThietLap.iCanhBaoHetTienTamUng_ <> 0 AndAlso Not ConTienTamUng(iDTTong * drChon.Length, iDTChenh * drChon.Length, True) Then Exit Select

                ' Uses only ticked rows, unlike drAr. With none ticked, stcts stays empty.
                Dim stcts As String = ""
                For Each dr As DataRow In oDtSCChiTiet_.Select("chon = 1")
                    stcts &= ", " & dr("mathanhtoanct").ToString
                Next
                ' ", 1, 2" becomes " 1, 2"; the same list feeds the specialty check, the IN clause
                ' and @mathanhtoanct.
                If stcts <> "" Then stcts = stcts.Substring(1)

                'kiem tra chuyen mon bac sy
                Dim dtCM As DataTable = duLieuLamViec_.StoredToDatatable("spchkchuyenmonsaochep", sError,
                                        "manv", SqlDbType.Int, ValNull(iMaNV),
                                        "mathanhtoan", SqlDbType.BigInt, ValNull(drSC!mathanhtoan),
                                        "mathanhtoancts", SqlDbType.NVarChar, stcts)
                If sError <> "" Then MsgBox("Có lỗi khi kiểm tra chuyên môn sao chép." & vbCrLf & sError, MsgBoxStyle.Exclamation, "Thông báo") : Cursor.Current = Cursors.Default : Exit Select

                If Not IsNothing(dtCM) AndAlso dtCM.Rows.Count > 0 Then
                    ' A non-empty loaidichvu lists service types the doctor's specialty may not
                    ' order, and the copy stops.
                    If dtCM.Rows(0)("loaidichvu").ToString <> "" Then MsgBox("Chuyên môn của nhân viên không được kê các loại dịch vụ sau: " & vbCrLf & dtCM.Rows(0)("loaidichvu").ToString, MsgBoxStyle.Exclamation, "Thông báo") : Cursor.Current = Cursors.Default : Exit Select
                End If

                ''Kiem tra truoc khi sao chep
                If chkSCToTrinh.Checked AndAlso ",24012,31006,38733,".Contains(String.Format(",{0},", ModThietLap.sMaCoSoKCB)) Then
                    ' Both times are pinned to one fixed date so only the clock times are
                    ' compared. Any surgery on this slip, narrowed to the ticked rows when there
                    ' are any, that starts before the SC execution time blocks the copy.
                    With ModConnectData.duLieuLamViec_
                        Dim xSql As New XElement("Sql")
                        xSql.Add("Select Top 1 1 From phauthuat b1 Where b1.mathanhtoan={0}{1} And Convert(Datetime,N'08/10/1983 '+Convert(nVarChar(5),b1.ngaybatdaumo,14))<Convert(Datetime,N'08/10/1983 {2}')")
                        Dim sGioMo As String = txtSCGioTHYL.Text
                        If Not IsDate(sGioMo) Then ThongBao.Hien("Giờ CĐTH không đúng kiểu dữ liệu giờ") : FocusAndSelectAll(txtSCGioTHYL) : Exit Select
                        ' Style 14 in SQL Server gives hh:mi:ss:mmm, and nvarchar(5) keeps
                        ' "HH:mm", so the time here is formatted to match.
                        sGioMo = CDate(sGioMo).ToString("HH:mm")
                        Dim sSql As String = String.Format(xSql.Value, drSC!mathanhtoan.ToString, If(stcts.Length > 0, " And b1.mathanhtoanct In(" & stcts & ")", ""), sGioMo)
                        Dim dt2 As DataTable = .LayBangDL(sSql)
                        If dt2.Rows.Count > 0 Then MsgBox("Ngày giờ chỉ định đang lớn hơn ngày giờ kết thúc mổ. Bạn không thể thực hiện sao chép!", MsgBoxStyle.Exclamation, "Thông báo") : Exit Select
                    End With
                End If
                ''End Kiem tra truoc khi sao chep

                'Chep den ngay chi dinh
                sError = ""
                Dim sTrongNgay As String = ModHieuHel.AiLam()
                bCo1YLenh = False
                Dim sMsgThuoc As String = "", sMsgHetTon As String = ""
                ' j + 1 is the number of copy calls. In in-day mode, or when bBoHangHetHan is set,
                ' there is one call per day. Otherwise a single call carries every day.
                Dim j As Integer = If(ModThietLap.bBoHangHetHan, drChon.Length - 1, 0)
                ' The times are reset because the validation pass advanced them. The copy calls
                ' then repeat the same times: base 08:00 plus 5 gives 08:05, 08:10, 08:15.
                If bTrongNgay Then
                    sGio = txtNgay.LrGio : sGioTHYL = txtNgayTHYL.LrGio : j = drChon.Length - 1
                Else
                    sGio = txtSCGio.Text : sGioTHYL = txtSCGioTHYL.Text
                End If
                'kiem tra so ngay dung toi da
                If IsBHYT(LrMaKcb) AndAlso sMaHH.Length > 0 Then
                    With ModConnectData.duLieuLamViec_
                        Dim sSql As String = "Select mahh,songaydungtoida,khongcamsongaydungtoida From dmthuocvattu Where mahh In (" & sMaHH & ")"
                        Dim dtThuoc As DataTable = .LayBangDL(sSql)
                        If Not IsNothing(dtThuoc) AndAlso dtThuoc.Rows.Count > 0 Then
                            Dim iSoNgayCongDonThuoc As Integer
                            Dim dtSoNgay As DataTable = Nothing
                            Dim drChiDinh As DataRow() = Nothing
                            For Each drThuoc As DataRow In dtThuoc.Rows
                                If Not ModGiapSys.IsDBNull(drThuoc("songaydungtoida")) AndAlso drThuoc("songaydungtoida") > 0 Then
                                    iSoNgayCongDonThuoc = drThuoc("songaydungtoida")
                                    With ModConnectData.duLieuLamViec_
                                        sSql = "Set Dateformat dmy" & vbLf _
                                            & "Select Count(Distinct Format(b1.ngaythyl, N'dd/MM/yyyy'))" & vbLf _
                                            & "From thanhtoan b1(Nolock)" & vbLf _
                                            & "Inner Join thanhtoanct b2(Nolock) On b1.mathanhtoan=b2.mathanhtoan And b2.ladichvu=0" & vbLf _
                                            & "Inner Join dmkhoan b3(Nolock) On b2.makhoan=b3.makhoan" & vbLf _
                                            & "Where b1.makcb = N'{0}' And b2.mahh={1} And b3.maloaik=3"
                                        sSql = String.Format(sSql, LrMaKcb.Replace("'", "''"), drThuoc("mahh"))
                                        dtSoNgay = .LayBangDL(sSql)
                                        ' With a maximum of 7, 5 days used and 3 being copied, 5 +
                                        ' 3 = 8 > 7, so the message is shown. The copy stops
                                        ' unless khongcamsongaydungtoida allows it.
                                        If dtSoNgay.Rows(0)(0) + drChon.Length > iSoNgayCongDonThuoc Then
                                            drChiDinh = oDtSCChiTiet_.Select("mahh=" & drThuoc("mahh").ToString)
                                            ThongBao.Hien("Thuốc <" & drChiDinh(0)("maview") & " - " & drChiDinh(0)("tenhh") & " - " & drChiDinh(0)("mahh") & "> bệnh nhân đã dùng " & dtSoNgay.Rows(0)(0) & " ngày, theo khai báo trong danh mục thì chỉ được dùng " & iSoNgayCongDonThuoc & " ngày cho bệnh nhân. Bạn không thể sao chép thuốc này cho bệnh nhân dùng thêm " & drChon.Length & " ngày nữa")
                                            If Not ModHieuSys.ValBoolean(drThuoc("khongcamsongaydungtoida")) Then Cursor = Cursors.Default : Exit Sub
                                        End If
                                    End With
                                End If
                            Next
                        End If
                    End With
                End If
                ' Each pass sends either one day (the 'ngayyl',ngoaigio,'ngayth' form) or, in the
                ' else branch, all days packed by LayChuoiGiaTri.
                For i As Integer = 0 To j
                    Dim sNgaySC As String = ""
                    If ModThietLap.bBoHangHetHan OrElse bTrongNgay Then
                        'dich cach nhau 1 phut
                        If bTrongNgay Then
                            Dim tgD = CDate(sGio)
                            tgD = tgD.AddMinutes(txtSCSoPhut.Text)
                            sGio = tgD.ToString("HH:mm")
                            tgD = CDate(sGioTHYL)
                            tgD = tgD.AddMinutes(txtSCSoPhutTHYL.Text)
                            sGioTHYL = tgD.ToString("HH:mm")
                        End If
                        sNgaySC = "'" & drChon(i)("ngayyl").ToString & "'," & drChon(i)("ngoaigio").ToString & ",'" & drChon(i)("ngayth").ToString & "'"
                    Else
                        'khong dich chuyen
                        sNgaySC = ModNoiTruHel.LayChuoiGiaTri(drChon, {"ngayyl", "ngoaigio", "ngayth"})
                    End If

                    ' @songay always carries the full number of days, even when one day is sent
                    ' per call. The results are read by position: 0 a message code, 1 and 2 texts,
                    ' 3 used only with the code.
                    Dim rSaoChep As Object() = duLieuLamViec_.StoredExecReturn("spsaochepylenh", sError,
                    {"thongbao", "8",
                    "thuoccam", "4000",
                    "hetton", "4000",
                    "toithieu", "4000"},
                    "mathanhtoan", SqlDbType.Int, drSC("mathanhtoan"),
                    "mathanhtoanct", SqlDbType.NVarChar, stcts,
                    "dauphieu", SqlDbType.NVarChar, sDauPhieu,
                    "songay", SqlDbType.Int, drChon.Length,
                    "ngaysc", SqlDbType.NVarChar, sNgaySC,
                    "giosc", SqlDbType.NVarChar, sGio,
                    "giothylsc", SqlDbType.NVarChar, sGioTHYL,
                    "ailam", SqlDbType.NVarChar, sTrongNgay.Replace("'", "''"),
                    "maailam", SqlDbType.Int, ModSystem.iNguoiDungID_,
                    "thuoc", SqlDbType.Bit, chkKeThuoc.Checked,
                    "dinhdangluong", SqlDbType.Int, ModThietLap.iDinhDangSoLuong_,
                    "saocheptotrinh", SqlDbType.Bit, chkSCToTrinh.Checked,
                    "khongsaocheptieuhao", SqlDbType.Bit, chkKhongSCTieuHao.Checked,
                    "saochepanhluocdo", SqlDbType.Bit, chkSaoChepAnhLuocDo.Checked,
                    "bosung", SqlDbType.Bit, chkSCBoSung.Checked,
                    "manv", SqlDbType.NVarChar, ModSystem.iNguoiDungID_,
                    "ngoaigio", SqlDbType.Bit, bNgoaiGio_,
                    "madonnguyen", SqlDbType.Int, ucHC.LrBanGhi("madonnguyen"),
                    "thongbao", SqlDbType.Int, 0,
                    "thuoccam", SqlDbType.NVarChar, "",
                    "hetton", SqlDbType.NVarChar, "",
                    "toithieu", SqlDbType.NVarChar, "",
                    "SlGchNew", SqlDbType.NVarChar, sStbd,
                    "madieutri", SqlDbType.BigInt, cbomadieutri.SelectedValue,
                    "KhongYLKhac", SqlDbType.Bit, chkKhongYLKhac.Checked,
                    "maquarimex", SqlDbType.Int, If(cboQuariMexSC.Enabled AndAlso Not cboQuariMexSC.SelectedValue = -1, cboQuariMexSC.SelectedValue, DBNull.Value),
                    "mactpt", SqlDbType.BigInt, ValNull(iMactpt))
                    ' An error or a non-zero code stops the remaining days, but days already
                    ' copied stay. bCo1YLenh may then be True, so the orders are still reloaded.
                    If sError <> "" Then
                        ThongBao.Hien(52289, sError) : Exit Select
                    Else
                        ' Placeholders [{56000}] to [{56005}] in the returned text are replaced
                        ' with the matching ThongBao texts.
                        rSaoChep(1) = rSaoChep(1).ToString.Replace("[{56000}]", ThongBao.NoiDung(56000))
                        rSaoChep(1) = rSaoChep(1).ToString.Replace("[{56001}]", ThongBao.NoiDung(56001))
                        rSaoChep(1) = rSaoChep(1).ToString.Replace("[{56002}]", ThongBao.NoiDung(56002))
                        rSaoChep(1) = rSaoChep(1).ToString.Replace("[{56003}]", ThongBao.NoiDung(56003))
                        rSaoChep(1) = rSaoChep(1).ToString.Replace("[{56004}]", ThongBao.NoiDung(56004))
                        rSaoChep(1) = rSaoChep(1).ToString.Replace("[{56005}]", ThongBao.NoiDung(56005))
                        If rSaoChep(0) <> 0 Then ThongBao.Hien(rSaoChep(0), rSaoChep(1), rSaoChep(2), rSaoChep(3)) : Exit Select
                        ' The texts from each call are gathered and shown once after the loop.
                        If rSaoChep(1).ToString <> "" Then sMsgHetTon &= rSaoChep(1) & vbCrLf
                        If rSaoChep(2).ToString <> "" Then sMsgThuoc &= rSaoChep(2) & vbCrLf
                        bCo1YLenh = True
                    End If
                Next
                If sMsgHetTon <> "" Then ThongBao.Hien(52271, sMsgHetTon)
                ' The gathered drug text is formatted with _KE_ and _TON_ as its {0} and {1}
                ' arguments.
                If sMsgThuoc <> "" Then ThongBao.Hien(52272, String.Format(sMsgThuoc, _KE_, _TON_))
                ' The completion message and the popup close are reached only when no day was
                ' stopped.
                ThongBao.Hien(51003)
                btnSaoChep.HidePopup()
        End Select

        ' Reloads the orders once, even when a later day stopped the copy part-way.
        If bCo1YLenh Then LayYLenh(True)
        Cursor = Cursors.Default
    End Sub
#End Region

#End Region

End Class

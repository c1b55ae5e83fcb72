' Validates and saves the header row of a medical order slip for the form, working on the shared
' row oDrDortalor_ in oDtDortalor_ and the add/edit flags bThem_ and bSua_. LuuDortalor runs its
' checks in a fixed order: form fields first, then database look-ups, then settings that apply
' only to some facilities. Any failed check returns False and moves focus to the field concerned.
' Once every check passes, it fills the row, runs the module-level data, permission, status and
' payment checks, and then inserts or updates the row through InsThanhToan or UpdThanhToan.
' ChuoiSql doubles quotes in values that are built into SQL text.
Imports System.Data.SqlClient
Imports System.Linq
Imports System.Runtime.InteropServices
Imports LrClass
Imports LrComponents
Imports LrDllSupport
Imports LrEnums
Imports LrHelperCore
Imports LrHelpers
Imports CommonComponents
Imports LrThietLap

Partial Public Class frmToDieuTri
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when there is nothing to save, when an edited row ends up with no changes, or
    ''' when the write succeeds. Returns False as soon as any check or write fails. On a failure
    ''' some fields may already have been written to the row.
    ''' </summary>
    Private Function LuuDortalor() As Boolean
        ' Outside add or edit mode there is nothing to save, so True lets the caller continue.
        If Not (bThem_ OrElse bSua_) Then Return True
        If Not txtNgay.HopLe(True) Then Return False
        If Not txtNgayTHYL.HopLe(True) Then Return False
        ' Both dates must be valid before they are compared. Equal values pass. A slip at 08:00
        ' with execution at 07:30 is rejected.
        If txtNgay.Value > txtNgayTHYL.Value Then
            ThongBao.Hien("Ngày thực hiện y lệnh phải lớn hơn hoặc bằng ngày lập phiếu y lệnh")
            Return False
        End If
        ' Applies only when editing an existing slip with services that already has a payment key.
        ' The slip date must not be later than the surgery start date recorded in phauthuat for
        ' that key.
        If Not bThem_ AndAlso chkKeDichVu.Checked AndAlso Not IsNothing(oDrDortalor_) AndAlso Not IsDBNull(oDrDortalor_("mathanhtoan")) Then
            Dim dt = duLieuLamViec_.LayBangDL("Select b1.ngaybatdaumo From phauthuat b1(Nolock) Where b1.mathanhtoan=" & oDrDortalor_("mathanhtoan").ToString)
            If Not IsNothing(dt) AndAlso dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)("ngaybatdaumo")) AndAlso txtNgay.Value > dt.Rows(0)("ngaybatdaumo") Then
                ThongBao.Hien("Ngày YL phải nhỏ hơn hoặc bằng ngày bắt đầu mổ")
                Return False
            End If
        End If

        ' Looks for any stop-treatment interval in dungdieutri that contains the slip date. An
        ' interval with no end date counts as running up to the server's current time. Set
        ' Dateformat dmy makes the server read txtNgay.Text as day/month/year.
        If bDungDieuTri Then
            'Kiểm tra xem hiện tại bệnh nhân có đang bị dừng điều trị ko.
            Dim sSql = String.Format(<Sql>Set Dateformat dmy
SELECT * FROM dungdieutri b1 Where b1.makcb=N'{0}' And N'{1}' Between b1.tungay And IsNull(b1.denngay,GetDate())</Sql>.Value, ChuoiSql(ucHC.LrMaKCB), ChuoiSql(txtNgay.Text))
            Dim dtKetQua = duLieuLamViec_.LayBangDL(sSql)

            If Not IsNothing(dtKetQua) AndAlso dtKetQua.Rows.Count > 0 Then

                Dim sThongBao = "Bệnh nhân đang dừng điều trị ở các khoảng sau:"
                ' Lists every matching interval, one per line. An open interval prints an empty
                ' end date.
                For Each drKetQua As DataRow In dtKetQua.Rows
                    sThongBao += vbCrLf & String.Format("Dừng từ ngày: {0: dd/MM/yyyy HH:mm} đến ngày {1: dd/MM/yyyy HH:mm}", drKetQua("tungay"), drKetQua("denngay"))
                Next
                sThongBao += vbCrLf & "Bạn vui lòng không kê y lệnh cho bệnh nhân ở các khoảng này."

                MsgBox(sThongBao, MsgBoxStyle.Exclamation, "Thông báo")
                Me.ActiveControl = txtNgay
                txtNgay.Select()
                txtNgay.SelectAll()
                Return False
            End If
        End If

        ' An ordering employee is always required.
        If txtMaNV.Text.Trim = "" Then
            DuaRaThongBao(Me, txtMaNV, ThongBao.NoiDung(52105))
            Return False
        End If

        ' Wrapping both the list and the code in commas makes this an exact match. Code 2426 gives
        ' ",2426,", which is not found inside ",24262,", so only the listed facility must also
        ' enter a nurse.
        If ",24262,".Contains(String.Format(",{0},", sMaCoSoKCB)) Then
            If txtMaDD.Text.Trim = "" Then
                DuaRaThongBao(Me, txtMaDD, ThongBao.NoiDung(52105))
                Return False
            End If
        End If

        ' The certificate check applies only when the patient control requires it
        ' (ucHC.LrKeChungChi).
        If ucHC.LrKeChungChi Then
            Dim bCoChungChiNghe As Boolean = ValBoolean(txtMaNV.LrBanGhi("chungchinghe"))
            'Kiểm tra ngày kê dịch vụ có thuộc ngày đăng ký làm việc không
            If bCoChungChiNghe AndAlso bKiemSoatCCHNTheoNgayNhapTrongHoSoNhanSu_ Then
                Dim dtChungChiNghe = duLieuLamViec_.LayBangDL("Set Dateformat dmy Exec spGet_NgayDangKy_CCHN @manv=" & CInt(txtMaNV.Tag))
                If Not IsNothing(dtChungChiNghe) AndAlso dtChungChiNghe.Rows.Count > 0 Then
                    bCoChungChiNghe = False
                    For Each dr As DataRow In dtChungChiNghe.Rows
                        ' A row missing either bound stops the whole save, even if another row
                        ' would have matched.
                        If Not IsDate(dr("tuNgayDKLV")) OrElse Not IsDate(dr("denNgayDKLV")) Then
                            MsgBox("Bạn chưa nhập ngày bắt đầu hoặc ngày kết thúc theo chứng chỉ nghề cho nhân viên trong hồ sơ nhân sự.", MsgBoxStyle.Exclamation, "Thông báo")
                            Me.ActiveControl = txtMaNV
                            txtMaNV.Select()
                            txtMaNV.SelectAll()
                            Return False
                        End If
                        If txtNgay.Value >= dr("tuNgayDKLV") AndAlso txtNgay.Value <= dr("denNgayDKLV") Then
                            bCoChungChiNghe = True
                        End If
                    Next
                End If
            End If

            If Not bCoChungChiNghe Then
                ThongBao.Hien(53401, txtMaNV.LrBanGhi("tennv").ToString)
                Me.ActiveControl = txtMaNV
                txtMaNV.Select()
                txtMaNV.SelectAll()
                Return False
            End If
        End If

        'Kiểm tra đây có phải là đối tượng nghỉ việc
        If Not duLieuLamViec_.LayBangDL("Select Top 1 1 From dmnhanvien b1 Where b1.manv=" & CInt(txtMaNV.Tag) & " And b1.nghiviec=1").Rows.Count = 0 Then
            ' Reached when dmnhanvien marks the employee as resigned. Such an employee can never
            ' be saved on a slip.
            ThongBao.Hien("Nhân viên " & txtMaNV.LrBanGhi("manv").ToString & " - " & txtMaNV.LrBanGhi("tennv").ToString & " đã nghỉ việc. Không thể tiếp tục thực hiện lưu nhân viên này!")
            Me.ActiveControl = txtMaNV
            txtMaNV.Select()
            txtMaNV.SelectAll()
            Return False
        End If

        ' Applies when the grouping setting is above 2. Warning mode 1 asks for confirmation and
        ' stops only on Cancel. Mode 2 shows its message and stops the save every time.
        If iGopYLenhTheoQuariMex_ > 2 Then
            If iCanhBaoQuariMexYLenh_ = 1 Then
                If ThongBao.Hien(53190, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) = MsgBoxResult.Cancel Then
                    Me.ActiveControl = cboQuariMex
                    cboQuariMex.Select()
                    Return False
                End If
            ElseIf iCanhBaoQuariMexYLenh_ = 2 Then
                ThongBao.Hien(53191, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                Me.ActiveControl = cboQuariMex
                cboQuariMex.Select()
                Return False
            End If
            ' If the chosen entry has a start date, the reference date must not be earlier than
            ' it. The reference is the execution date for one listed facility and the slip date
            ' for all others.
            If Not cboQuariMex.SelectedItem Is Nothing AndAlso cboQuariMex.SelectedItem("ngay").ToString <> "" Then
                Dim dBat_DauKeDieuTri = If(",38281,".Contains(String.Format(",{0},", sMaCoSoKCB)), txtNgayTHYL.Value, txtNgay.Value)
                If dBat_DauKeDieuTri < CDate(cboQuariMex.SelectedItem("ngay")) Then
                    ThongBao.Hien(53197, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                    Me.ActiveControl = cboQuariMex
                    cboQuariMex.Select()
                    Return False
                End If
            End If
        End If

        'Kiểm soát kê thuốc trùng giờ
        If iKiemSoatKeYLenhTrungGio = 1 OrElse iKiemSoatKeYLenhTrungGio = 3 Then
            ' Setting value 1 checks drugs, 2 checks services and 3 checks both.
            ' iCamKeYLenhTrungGio uses the same scale to decide whether a warning also blocks the
            ' save.
            If chkKeThuoc.Checked Then
                Dim dtThuoc = duLieuLamViec_.LayBangDL("Set Dateformat dmy Exec spchkkethuoctrunggio @makcb=N'" & ChuoiSql(ucHC.LrMaKCB) & "',@ngay=N'" & ChuoiSql(txtNgay.Value) & "',@manv=" & CInt(txtMaNV.Tag))
                ' The stored procedure reports a clash through a non-empty msg column in its first
                ' row.
                If Not IsNothing(dtThuoc) AndAlso dtThuoc.Rows.Count > 0 AndAlso dtThuoc.Rows(0)("msg").ToString.Length > 0 Then
                    MsgBox(dtThuoc.Rows(0)("msg").ToString, MsgBoxStyle.Exclamation, "Thông báo")
                    If iCamKeYLenhTrungGio = 1 OrElse iCamKeYLenhTrungGio = 3 Then
                        Me.ActiveControl = txtNgay
                        FocusAndSelectAll(txtNgay)
                        Return False
                    End If
                End If
            End If
        End If
        'Kiểm soát kê dịch vụ trùng giờ
        If iKiemSoatKeYLenhTrungGio = 2 OrElse iKiemSoatKeYLenhTrungGio = 3 Then
            ' Same pattern as the drug check above, applied to service orders.
            If chkKeDichVu.Checked Then
                Dim dt = duLieuLamViec_.LayBangDL("Set Dateformat dmy Exec spchkkedichvutrunggio @makcb=N'" & ChuoiSql(ucHC.LrMaKCB) & "',@ngay=N'" & ChuoiSql(txtNgay.Value) & "',@manv=" & CInt(txtMaNV.Tag))
                If Not IsNothing(dt) AndAlso dt.Rows.Count > 0 AndAlso dt.Rows(0)("msg").ToString.Length > 0 Then
                    MsgBox(dt.Rows(0)("msg").ToString, MsgBoxStyle.Exclamation, "Thông báo")
                    If iCamKeYLenhTrungGio = 2 OrElse iCamKeYLenhTrungGio = 3 Then
                        Me.ActiveControl = txtNgay
                        FocusAndSelectAll(txtNgay)
                        Return False
                    End If
                End If
            End If
        End If

        ' For one listed facility, finds consultations held at exactly the execution minute in
        ' which this employee took any role: chair, secretary, proposer or one of ten members.
        If ",31291,".Contains(String.Format(",{0},", sMaCoSoKCB)) Then
            Dim sSql = String.Format(<Sql>Set Dateformat dmy Select (b2.makcb+N' - '+b2.hoten+N' (Hội chẩn - Ngày '+Format(b1.ngay,N'dd/MM/yyyy HH:mm')+N')'+IsNull(N' - '+l1.tenkk,N''))hoten
From hoichan b1(Nolock)
Inner Join dangky b2(Nolock) On b1.makcb=b2.makcb
Left Join dmkk l1(Nolock) On b1.makk=l1.makk
Where b1.ngay=N'{0: dd/MM/yyyy HH:mm}' And ((b1.chutoa=N'{1}')
Or (b1.thuky=N'{1}')
Or (b1.dexuat=N'{1}')
Or (b1.manvtv01=N'{1}')
Or (b1.manvtv02=N'{1}')
Or (b1.manvtv03=N'{1}')
Or (b1.manvtv04=N'{1}')
Or (b1.manvtv05=N'{1}')
Or (b1.manvtv06=N'{1}')
Or (b1.manvtv07=N'{1}')
Or (b1.manvtv08=N'{1}')
Or (b1.manvtv09=N'{1}')
Or (b1.manvtv10=N'{1}'))</Sql>.Value, txtNgayTHYL.Value, ChuoiSql(txtMaNV.Tag))
            Dim dt = duLieuLamViec_.LayBangDL(sSql)
            If Not IsNothing(dt) Then
                Dim sTen = ""
                ' Each clash is added on its own line. An empty result leaves sTen empty, so no
                ' prompt appears.
                For Each dr As DataRow In dt.Rows : sTen &= vbCrLf & dr("hoten").ToString : Next
                If sTen.Length > 0 Then
                    If MsgBox(String.Format("Thời gian CĐTH {0:HH:mm dd/MM/yyyy} bị trùng thời gian hội chẩn.{1}{2}Bạn có muốn tiếp tục không?", txtNgayTHYL.Value, sTen, vbCrLf), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Thông báo") = MsgBoxResult.No Then
                        FocusAndSelectAll(txtNgayTHYL)
                        Me.Cursor = Cursors.Default
                        Return False
                    End If
                End If
            End If
        End If

        ' Unless stock comes from the main warehouse, a ward cabinet must be selected.
        If iLoaiKhoXuat_ <> LoaiKhoXuat.TuKho AndAlso cboTuTruc.SelectedValue Is Nothing Then
            ThongBao.Hien(52290, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            FocusAndSelectAll(cboTuTruc)
            Return False
        End If

        If iLoaiKhoXuat_ = LoaiKhoXuat.TuTruc Then
            ' Checks the pharmacy period lock for the cabinet on the slip date. The last argument
            ' is True when there is no outpatient code.
            If Not LanreNixHel.modTanchkKhoaSoDuoc(txtNgay.Value, cboTuTruc.SelectedValue, LrMaKhamBenh = Nothing) Then
                Return False
            End If
        End If

        ' Odd values of the setting (1, 3, …) forbid future-dated slips, but only when the grid
        ' holds rows with noithuchien = 1.
        If iCamKeCLSSauNgayGioHienTai_ Mod 2 = 1 Then
            If chkKeDichVu.Checked Then
                Dim drs = oGridGrouper.DataSource.Select("noithuchien = 1")
                If drs.Length <> 0 Then
                    If txtNgay.Value > Now Then
                        ThongBao.Hien(53016, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                        Return False
                    End If
                End If
            End If
        End If

        ' A setting of 1 to 24 acts as an hour-of-day cutoff for slips dated after now. The server
        ' works out the hours elapsed since midnight as a decimal. At 14:30:00 this is 52200 s /
        ' 3600 = 14.5, which exceeds a setting of 14, so the slip is rejected.
        If iKeYLenhDenGioChoNhungNgaySau_ >= 1 AndAlso iKeYLenhDenGioChoNhungNgaySau_ <= 24 AndAlso (CDate(txtNgay.LrNgay) > Now) Then
            Dim dtTemp = duLieuLamViec_.LayBangDL("Select Convert(Decimal(18,5),DateDiff(Second,Convert(Datetime,Convert(nVarChar(10),GetDate(),103)+N' 00:00:00'),Convert(Datetime,Convert(nVarChar(10),GetDate(),103)+N' '+Convert(nVarChar(8),GetDate(),14)))/Convert(Decimal(18,5),60)/Convert(Decimal(18,5),60))")
            If dtTemp.Rows(0)(0) > iKeYLenhDenGioChoNhungNgaySau_ Then
                ThongBao.Hien(53230, iKeYLenhDenGioChoNhungNgaySau_)
                Me.ActiveControl = txtNgay
                Return False
            End If
        End If

        If ",38748,".Contains(String.Format(",{0},", sMaCoSoKCB)) Then
            ' Converting to a date string and back drops the time, so only whole days count. With
            ' today as day D, a drug slip on D+2 passes and one on D+3 fails.
            If chkKeThuoc.Checked AndAlso CDate(txtNgay.Value.ToString("dd/MM/yyyy")) > CDate(Now.ToString("dd/MM/yyyy")).AddDays(2) Then
                ThongBao.Hien("Kiểm soát ngày kê thuốc theo thông tư. Cấm kê quá 2 ngày so với ngày hiện tại.")
                Return False
            End If
        End If

        ' A value of -1 turns this check off. Otherwise the limit is today minus the value in days,
        ' compared on whole dates. With 3 the limit is today minus 3 days; with 0 it is today.
        ' Any order date before the limit is rejected.
        If iCamKeYlenhLuiNgay > -1 AndAlso CDate(txtNgay.Value.ToString("dd/MM/yyyy")) < CDate(Now.ToString("dd/MM/yyyy")).AddDays(0 - iCamKeYlenhLuiNgay) Then
            ThongBao.Hien(If(iCamKeYlenhLuiNgay = 0, "Cấm kê lùi ngày", "Cấm kê lùi về trước quá " & iCamKeYlenhLuiNgay & " ngày so với ngày hiện tại."))
            Return False
        End If

        ' The room defaults to iMaPhong_. For operating-room consumables it comes from the
        ' selected surgery unless that is locked. A missing selection yields Nothing, which
        ' becomes 0 as an Integer. For inpatients, ucHC finds the room for the date and writes it
        ' into ma_phong, and a False result stops the save.
        Dim ma_phong As Integer = iMaPhong_
        If bPhongMo_ AndAlso LrTieuHao Then
            If Not bKhoaKe_TieuHao Then
                ma_phong = If(cboPhauThuat.SelectedItem Is Nothing, Nothing, cboPhauThuat.SelectedItem("maphong"))
            End If
        ElseIf LrNoiTru Then
            If Not ucHC.LayPhongBenh(LrMaDieuTri, txtNgay.Value, ma_phong) Then
                Return False
            End If
        End If

        ' Runs when the attendance setting is on or for one listed facility. An employee with no
        ' attendance on the slip date blocks the save.
        If (bKiemSoatDaChamCong OrElse ",38240,".Contains(String.Format(",{0},", sMaCoSoKCB))) AndAlso Not IsDBNull(txtMaNV.Tag) AndAlso Not DaChamCong(txtMaNV.Tag, txtNgay.Value) Then
            FocusAndSelectAll(txtMaNV)
            Return False
        End If
        If chkIsCon.Checked AndAlso ",52017,".Contains(String.Format(",{0},", sMaCoSoKCB)) Then
            ' Only offers to clear the child-order flag. The save continues whichever answer is
            ' given.
            If MsgBox("Phiếu đang xác nhận là <Y lệnh của con>. Bạn có muốn bỏ xác nhận này đi không?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Thông báo") = MsgBoxResult.Yes Then
                chkIsCon.Checked = False
            End If
        End If

        If bThem_ Then
            ' A new row gets a freshly generated payment key, the patient code and the current
            ' user before it is added to the table.
            oDrDortalor_ = oDtDortalor_.NewRow
            oDrDortalor_("ct") = ucHC.LrCT
            oDrDortalor_("mathanhtoan") = fSinhMa("thanhtoan", "mathanhtoan", , , , , , , )
            oDrDortalor_("makcb") = LrMaKcb
            oDrDortalor_("maailam") = iNguoiDungID_

            Dim sKyTu As String
            ' The slip-number prefix comes from DauPhieu. It depends on whether stock is from the
            ' cabinet or the warehouse, whether this is an operating room, and whether drugs are
            ' prescribed.
            If iLoaiKhoXuat_ = LoaiKhoXuat.TuTruc Then
                sKyTu = LayDienGiaiEnum(DauPhieu.TuTruc3)
            Else
                If bPhongMo_ Then
                    sKyTu = If(chkKeThuoc.Checked, LayDienGiaiEnum(If(iLoaiKhoXuat_ = LoaiKhoXuat.TuKho, DauPhieu.MoKeThuocTKho, DauPhieu.MoKeThuocTrucTiep)), LayDienGiaiEnum(DauPhieu.MoYLenh))
                Else
                    sKyTu = If(chkKeThuoc.Checked, LayDienGiaiEnum(If(iLoaiKhoXuat_ = LoaiKhoXuat.TuKho, DauPhieu.NoiTruKeThuocTKho, DauPhieu.NoiTruKeThuocTT)), LayDienGiaiEnum(DauPhieu.YLenhTheoDoiChamSoc))
                End If
            End If
            ' At least one of the outpatient or inpatient codes must be present. This check runs
            ' after the key has been generated and before the row is added to the table.
            If ValNull(LrMaKhamBenh).ToString = "" AndAlso ValNull(LrMaDieuTri).ToString = "" Then
                ThongBao.Hien(51053, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                Return False
            End If
            ' The slip number is the prefix plus the two-digit year of the slip date, followed by
            ' a counter padded to six zeros.
            oDrDortalor_("sophieu") = fSinhMa("thanhtoan", "sophieu", sKyTu & txtNgay.Value.ToString("yy"), , New String("0"c, 6))
            oDrDortalor_("makhambenh") = ValNull(LrMaKhamBenh)
            oDrDortalor_("madieutri") = ValNull(LrMaDieuTri)
            oDrDortalor_("madieutridn") = ValNull(iMaDieuTriDN_)
            oDrDortalor_("makk") = ValNull(iMaKk_)
            oDrDortalor_("maphong") = ValNull(ma_phong)
            oDrDortalor_("trucduoc") = bNgoaiGio_
            If bPhongMo_ AndAlso LrTieuHao Then
                ' A surgery slip is linked to the selected surgery detail. Otherwise the slip uses
                ' LrMaCTPT when that value is set.
                oDrDortalor_("mactpt") = cboPhauThuat.SelectedItem("mathanhtoanct")
            ElseIf LrMaCTPT <> Nothing Then
                oDrDortalor_("mactpt") = LrMaCTPT
            End If
            ' Adding the row sets its state to Added, so the RowState test below never skips a new
            ' slip.
            oDtDortalor_.Rows.Add(oDrDortalor_)
        Else
            ' When editing, the slip time cannot change once ketquacls holds results for this
            ' payment key.
            If CDate(oDrDortalor_("ngay")) <> txtNgay.Value Then
                Dim dt = duLieuLamViec_.LayBangDL(String.Format("Select Top 1 1 From ketquacls Where mathanhtoan={0}", oDrDortalor_("mathanhtoan")))
                If Not IsNothing(dt) AndAlso dt.Rows.Count > 0 Then
                    ThongBao.Hien("Phiếu đã khớp barcode hoặc đã lập kết quả bạn không thể thay đổi ngày giờ lập phiếu." & vbCrLf & "Nếu bạn muốn thay đổi ngày giờ lập phiếu vui lòng hủy lập kết quả và hủy khớp barcode nếu có trước khi thực hiện.")
                    Me.ActiveControl = txtNgay
                    txtNgay.Select()
                    txtNgay.SelectAll()
                    Return False
                End If
            End If
        End If

        ' These writes apply to both new and edited rows. The RowState test that follows depends
        ' on them.
        GanGiaTri(oDrDortalor_, "maailam", iNguoiDungID_)
        GanGiaTri(oDrDortalor_, "ngay", txtNgay.Value)
        GanGiaTri(oDrDortalor_, "ngay1", txtNgay.Text)
        GanGiaTri(oDrDortalor_, "ngaythyl", ValNull(ValDate(txtNgayTHYL.Value)))
        GanGiaTri(oDrDortalor_, "manv", CInt(txtMaNV.Tag))
        GanGiaTri(oDrDortalor_, "manvp", txtMaNVP.Tag)
        GanGiaTri(oDrDortalor_, "mantv", txtMaNTV.Tag)
        GanGiaTri(oDrDortalor_, "manvdd", txtMaDD.Tag)
        GanGiaTri(oDrDortalor_, "maphong", ValNull(ma_phong))
        GanGiaTri(oDrDortalor_, "ngoaigio", chkNgoaiGio.Checked)
        ' The drug-only flags are stored as False whenever drugs are not being prescribed.
        GanGiaTri(oDrDortalor_, "bosung", chkKeThuoc.Checked AndAlso chkBoSung.Checked)
        GanGiaTri(oDrDortalor_, "goithaisan", chkKeThuoc.Checked AndAlso chkgoithaisan.Checked)
        GanGiaTri(oDrDortalor_, "saudieutri", chkKeThuoc.Checked AndAlso chkSauDieuTri.Checked)
        GanGiaTri(oDrDortalor_, "songaydungdon", txtSauDieuTriSoNgay.LrGiaTri)
        GanGiaTri(oDrDortalor_, "sothang", txtSoThang.LrGiaTri)
        GanGiaTri(oDrDortalor_, "thangso", txtthangso.Text)
        ' An empty month date is stored as DBNull instead of a default date.
        GanGiaTri(oDrDortalor_, "tnthang", If(txttnthang.Value = Nothing, DBNull.Value, txttnthang.Value))
        GanGiaTri(oDrDortalor_, "dnthang", If(txtdnthang.Value = Nothing, DBNull.Value, txtdnthang.Value))
        GanGiaTri(oDrDortalor_, "loidan", txtloidan.Text)
        GanGiaTri(oDrDortalor_, "khonginquarimex", chkKhongInQuariMex.Checked)
        GanGiaTri(oDrDortalor_, "khongintodieutri", chkKhongInToDieuTri.Checked)
        ' The value -1 in the combo means no selection and is stored as DBNull.
        GanGiaTri(oDrDortalor_, "maquarimex", If(cboQuariMex.SelectedValue = -1, DBNull.Value, cboQuariMex.SelectedValue))
        GanGiaTri(oDrDortalor_, "iscon", chkIsCon.Checked)
        GanGiaTri(oDrDortalor_, "idcon", ValNull(cboidcon.SelectedValue))
        GanGiaTri(oDrDortalor_, "capcuu", chkYLCapCuu.Checked)
        GanGiaTri(oDrDortalor_, "ylenhcapcuu", txtYLCapCuu.Text)
        GanGiaTri(oDrDortalor_, "ylenhkhac", txtYLKhac.Text)

        ' An edited row still Unchanged after the writes needs no database work, so the method
        ' returns True.
        If oDrDortalor_.RowState = DataRowState.Unchanged Then Return True
        Me.Cursor = Cursors.WaitCursor

        ' Stays 0 when there is no operating room or no surgery is selected.
        Dim maphauthuat As Long = 0
        If bPhongMo_ AndAlso Not IsNothing(cboPhauThuat.SelectedItem) Then
            maphauthuat = cboPhauThuat.SelectedItem("maphauthuat")
        End If
        ' -CShort(bThem_) turns the add flag into 1 or 0, because the VB True converts to -1 and
        ' the minus sign makes it 1. Adding passes 1 and editing passes 0.
        If Not ModToDieuTri.KiemTraDortalorDuLieu(Me, LrMaKcb, txtNgay.Value, txtNgayTHYL.Value, txtMaNV.Tag, LrMaKhamBenh, LrMaDieuTri,
                iMaDieuTriDN_, iMaThanhToan_, ucHC.LrBanGhi("malydo"), maphauthuat,
                ucHC.LrCoThe, chkKeThuoc.Checked, Not chkBoSung.Checked AndAlso bTongHopYLenhHangNgay1Lan_, chkKhoaChiDinh.Checked,
                txtNgay, -CShort(bThem_)) Then
            Me.Cursor = Cursors.Default
            Return False
        End If
        ' Permission is checked only after validation, against the add or edit right that matches
        ' the current mode.
        If (bThem_ AndAlso Not CoQuyen(ChucNang.Them)) OrElse (bSua_ AndAlso Not CoQuyen(ChucNang.Sua)) Then
            Me.Cursor = Cursors.Default
            Me.ActiveControl = txtMaNV
            Return False
        End If
        ' Any non-zero status for the patient's record stops the save.
        If ModHieuHel.TrangThai(LrMaKcb, ucHC.LrMaDoiTuong, False, True) <> 0 Then
            Me.Cursor = Cursors.Default
            Return False
        End If

        ' The advance-payment warning is skipped once bDaCanhBaoTT_ is True, and only settings 1
        ' and 3 enable it.
        If Not bDaCanhBaoTT_ AndAlso (iCanhBaoHetTienTamUng_ = 1 OrElse iCanhBaoHetTienTamUng_ = 3) AndAlso Not ConTienTamUng(0, 0, False, bDaCanhBaoTT_) Then
            Me.Cursor = Cursors.Default
            Return False
        End If

        ' Settings 2 and 4 disable the ceiling check. A new slip passes its total from
        ' txtCPCongPhieu, and an edit passes 0.
        If Not bDaCanhBaoVT_ AndAlso iCanhBaoVuotTran_ <> 2 AndAlso iCanhBaoVuotTran_ <> 4 AndAlso VuotTranThanhToan(If(bThem_, txtCPCongPhieu.Text, 0), bDaCanhBaoVT_) Then
            Me.Cursor = Cursors.Default
            Return False
        End If
        ' iMaThanhToan_ and iMaThanhToanCu_ take the row's key for the rest of the form. The audit
        ' snapshot is read before the insert or update.
        If oDrDortalor_.RowState <> DataRowState.Unchanged Then
            oDrDortalor_("ailam") = AiLam()
            iMaThanhToan_ = oDrDortalor_("mathanhtoan")
            iMaThanhToanCu_ = iMaThanhToan_

            Dim sCuNoi = LayDuLieuLuuVet(oDrDortalor_, "cuống phiếu y lệnh {makcb}={" & LrMaKcb & "};{mathanhtoan}={" & iMaThanhToan_ & "};{sophieu}={" & oDrDortalor_("sophieu").ToString & "}", 0, "", True)
            If bThem_ Then
                If Not InsThanhToan(oDrDortalor_) Then
                    Me.Cursor = Cursors.Default
                    Return False
                End If
            Else
                If Not UpdThanhToan(oDrDortalor_) Then
                    Me.Cursor = Cursors.Default
                    Return False
                End If
            End If

            ' When a PACS address is configured, the slip's orders are posted to its
            ' /baseR4/Bundle endpoint after the database write.
            If sUrlInext.Trim.Length > 0 Then
                Dim obj_inext = New PacsInext(sUrlInext & "/baseR4/Bundle", "POST")
                obj_inext.GuiChiDinhPacsTheoPhieu(CInt(oDrDortalor_("mathanhtoan")))
            End If
            ' The audit entry is logged with DuLieuLV.Them in both add and edit mode.
            LuuVetNguoiDung(DuLieuLV.Them, sCuNoi, Me.Name)
            SapXepNguon()
        End If
        ' Reloads the QuariMex list and keeps its current visibility.
        If Not oQuariMexSuDung_ Is Nothing Then
            LayQuariMex(oQuariMexSuDung_.Visible)
        End If

        Me.Cursor = Cursors.Default
        ' Tells the rest of the form that data changed during this session.
        bThayDoi_ = True
        Return True
    End Function

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal: a'b becomes
    ''' a''b. Convert.ToString turns Nothing into an empty string.
    ''' </summary>
    Private Shared Function ChuoiSql(ByVal oGiaTri As Object) As String
        Return Convert.ToString(oGiaTri).Replace("'", "''")
    End Function

End Class

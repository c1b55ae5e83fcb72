' Shows one store's issue slips for a chosen month, along with the lines of the selected slip. On
' Shown, the form decides whether the duocxuatdungchung right is enforced, loads lookups and saved
' defaults, fills the month and year pickers, and then loads the list through DSPhieuLoad.
' Entering a list row makes it oDrDortalorPhieu_, the slip that every other handler works on, and
' loads that slip's lines into dtChiTiet_ as read-only. btnThem and btnSua set bEdit_, lock the
' list panel and unlock the quantity column; while bEdit_ is set, refresh, slip delete and header
' edits are refused. Header edits are written back through LuuDongPhieu, and deletes run stored
' procedures and are then logged with LuuVetNguoiDung.
Imports LrSystemCore
Imports LrSystemCore.ModJalnolioSys
Imports LrHelperCore.ModSoldarenHel
Imports LrHelperCore.ModQuavoVia
Imports LrHelperCore.LanreNixHel
Imports LrSystemCore.ModSystem
Imports LrSystemCore.CuaSo
Imports LrSystemCore.ModPrirenorSys

Partial Public Class frmXuatDungChung
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False only when the query itself yields Nothing; an empty month still returns True
    ''' after the header and lines are cleared. _msg is never assigned.
    ''' </summary>
    Public Function DSPhieuLoad(Optional ByRef _msg As String = "") As Boolean
        ' The range covers the whole chosen month, built day first. For month 2 and year 2024,
        ' tungay is 01/02/2024 00:00, and denngay is 01/02/2024 plus one month minus one day,
        ' which is 29/02/2024 23:59. The slip type comes from txtloaiphieu.Tag and the store from
        ' txtkhoxuat.Tag.
        dtDSPhieu_ = duLieuLamViec_.StoredToDatatable("[spgetduocnhapxuat]", _
            sErrMsg_, _
            "manx", SqlDbType.Int, DBNull.Value, _
            "loai", SqlDbType.Int, -1, _
            "maloai", SqlDbType.Int, txtloaiphieu.Tag, _
            "tungay", SqlDbType.DateTime, CDate("01/" & cbothang.SelectedValue & "/" & cbonam.SelectedValue & " 00:00"), _
            "denngay", SqlDbType.DateTime, CDate(CDate("01/" & _cbothang.SelectedValue & "/" & cbonam.SelectedValue).AddMonths(1).AddDays(-1).ToString("dd/MM/yyyy") & " 23:59"), _
            "danhap", SqlDbType.Bit, DBNull.Value, _
            "dsmakk", SqlDbType.NVarChar, txtkhoxuat.Tag.ToString)

        If IsNothing(dtDSPhieu_) Then
            Return False
        End If

        ' With auto-generation off, binding dtDSPhieu_ adds no columns of its own to the grid.
        dgvdsphieu.AutoGenerateColumns = False

        DinhDangLuoi(dgvdsphieu, dtDSPhieu_, sDinhDangDSPhieu_)

        dgvdsphieu.DataSource = dtDSPhieu_

        ' With no slips, nothing is entered in the grid, so RowEnter never clears the previous
        ' slip. The header, the lines and the total are reset here instead, wrapped in the same
        ' lanreNixChkFlag pair that the Shown handler uses around its setup.
        If dtDSPhieu_.Rows.Count = 0 Then
            Dim bOldFlag As Boolean = False
            lanreNixChkFlag(bOldFlag, bIgnoreFlag_)
            oDrDortalorPhieu_ = Nothing
            lanreNixClearTextControl(panDortalorPhieu, txtloaiphieu, txtkhoxuat)

            ' dtChiTiet_ stays Nothing until a slip has been entered or an edit has started.
            If Not IsNothing(dtChiTiet_) Then
                dtChiTiet_.Rows.Clear()
            End If
            labtongtienxuat.Text = "Tổng tiền: 0"

            lanreNixChkFlag(bOldFlag, bIgnoreFlag_)
        End If

        Me.ActiveControl = dgvdsphieu

        Return True
    End Function

    ''' <summary>
    ''' Deletes the current line of the current slip, both in the database and in dtChiTiet_. The
    ''' checks run in this order: line-delete right, the store-type right, the period lock, and the
    ''' slip's owner. Only after all of them pass is the user asked to confirm.
    ''' </summary>
    Public Sub XoaDong()
        If IsNothing(dgvchitiet.CurrentRow) OrElse dgvchitiet.CurrentRow.IsNewRow Then
            Return
        End If

        '20170927
        If Not CheckQuyen(LoaiQuyen.DuocNhapXuatChiTiet, _
            Quyens.DuocNhapXuatChiTiet, _
            ChucNang.Xoa) Then
            Return
        End If

        Dim drs() As DataRow
        ' Finds the store's type from its makk in dtdmkk_. If the store is not in the list,
        ' nothing is deleted.
        drs = dtdmkk_.Select("makk = " & oDrDortalorPhieu_("makk"))
        If drs.Length = 0 Then
            ThongBao.Hien(71400, "Không xác định được loại khoa kho!")
            Return
        End If
        Dim maloaikk As Object = drs(0)("maloaikk")

        ' Types 1, 3 and 4 need the receive-goods view right on this store, and types 2 and 5 need
        ' the issue-goods view right. Any other type skips this check.
        If maloaikk = 1 OrElse maloaikk = 3 OrElse maloaikk = 4 Then
            If Not CheckQuyen(LoaiQuyen.DuocNhapHangHoa, _
                oDrDortalorPhieu_("makk"), ChucNang.Xem) Then
                Return
            End If
        ElseIf maloaikk = 2 OrElse maloaikk = 5 Then
            If Not CheckQuyen(LoaiQuyen.DuocXuatHangHoa, _
                oDrDortalorPhieu_("makk"), ChucNang.Xem) Then
                Return
            End If
        End If
        '20170927

        If Not modTanchkKhoaSoDuoc(oDrDortalorPhieu_("ngay"), oDrDortalorPhieu_("makk"), Nothing, Nothing, 0) Then
            ' Stops when modTanchkKhoaSoDuoc rejects the slip's date for the slip's store.
            Return
        End If

        '20170918
        If Not bEdit_ _
            AndAlso Not IsAdmin() _
            AndAlso bDuocAiLamNguoiDoSua Then

            ' Outside edit mode, for non-admins, and when bDuocAiLamNguoiDoSua is set, only the
            ' user recorded in manv may delete. A slip with a null manv is open to anyone. If the
            ' owner is found in dtDmnhanvien_, the owner's code and name are shown.
            If Not IsDBNull(oDrDortalorPhieu_("manv")) _
                AndAlso Not iNguoiDungID_ = oDrDortalorPhieu_("manv") Then

                drs = dtDmnhanvien_.Select("manv = " & oDrDortalorPhieu_("manv"))
                If drs.Length > 0 Then
                    ThongBao.Hien(70510, _
                                    drs(0)("manv") & " - " & drs(0)("tennv"))
                Else
                    ThongBao.Hien(70512, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                End If
                Return
            End If
        End If

        ' Reaches the DataRow behind the grid row, so that the changes made below act on
        ' dtChiTiet_ itself.
        Dim odr As DataRow = CType(dgvchitiet.CurrentRow.DataBoundItem, DataRowView).Row
        If IsNothing(odr) Then
            Return
        End If

        If ThongBao.Hien(70802, odr("maview") & " - " & odr("tenhh") & " (" & odr("tendonvitinh") & ")") = MsgBoxResult.Cancel Then
            Return
        End If

        ' The audit text is captured before the call, while the line's values are still present in
        ' odr.
        sNoidungLuuVet_ = <pre>
Xóa chi tiết phiếu {<%= txtloaiphieu.Text %>}:
maxn {<%= oDrDortalorPhieu_("manx") %>},
sophieu {<%= txtSoPhieu.Text %>},
mahh {<%= odr("mahh") %>},
maview {<%= odr("maview") %>},
tenhh {<%= odr("tenhh") %>},
tendonvitinh {<%= odr("tendonvitinh") %>},
losx {<%= odr("losx") %>},
handung {<%= odr("handung") %>},
soluong {<%= odr("soluongxuat") %>},
dongia {<%= odr("dongia") %>}
</pre>.Value

        ' The names "sOut"/"4000" and "oOut"/"8" mark the output parameters and their sizes. The
        ' procedure's reply comes back in oOut: element 0 is a message text, and element 1 is the
        ' message code.
        Dim oOut As Object = duLieuLamViec_.StoredExecReturn("[spdelchitietxuatkhohanghoa]", _
                                                             sErrMsg_, _
            New String() {"sOut", "4000", "oOut", "8"}, _
            "manx", SqlDbType.Int, oDrDortalorPhieu_("manx"), _
            "mahh", SqlDbType.Int, odr("mahh"), _
            "dongia", SqlDbType.Decimal, odr("dongia"), _
            "soluong", SqlDbType.Decimal, odr("soluongxuat"), _
            "losx", SqlDbType.NVarChar, odr("losx").ToString, _
            "handung", SqlDbType.NVarChar, _
                If(Not String.IsNullOrEmpty(odr("handung").ToString), CDate(odr("handung")).ToString("dd/MM/yyyy"), ""), _
            "ailam", SqlDbType.NVarChar, DBNull.Value, _
            "sOut", SqlDbType.NVarChar, "", _
            "oOut", SqlDbType.Int, 0)

        ' Nothing means the call itself failed, and the details are in sErrMsg_.
        If IsNothing(oOut) Then
            ThongBao.Hien(71400, sErrMsg_)
            Return
        End If

        ' A non-empty sOut means the procedure refused the delete, so the local row is kept
        ' unchanged.
        If oOut(0).ToString.Length > 0 Then
            ThongBao.Hien(oOut(1), oOut(0))
        Else
            'NGhiajn noif dung lieu vewt ngay xuaatj o dayday
            LuuVetNguoiDung(DuLieuLV.DuocXuat, _
                sNoidungLuuVet_, "NHAPXUAT")

            ' While editing, the table holds the store's available lines, so the row stays listed
            ' with no quantity. Outside editing, the row belongs to the saved slip and is removed.
            If bEdit_ Then
                odr("soluongxuat") = DBNull.Value
            Else
                odr.Delete()
            End If

            ' AcceptChanges removes a deleted row for good and commits a nulled quantity, so
            ' neither one is left as a pending change in dtChiTiet_.
            odr.AcceptChanges()
        End If
    End Sub

    Private Sub frmCapDoGiaTheoPhieuNhap_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DongBoLuoi(dgvdsphieu, dgvchitiet)
        Dich(Me)
    End Sub

    Private Sub frmCapDoGiaTheoPhieuNhap_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Lists users who hold any function under the duocxuatdungchung right. The right is
        ' enforced on this form only when at least one such user exists.
        Dim dt As DataTable = duLieuLamViec_.LayBangDL(<mSql>Exec usp_DropSessionLocalTempTables
Select quyenid Into #quyen From quyen b1 (nolock) Where maquyen ='duocxuatdungchung'
Select b1.quyenid,b1.nguoidungid,b1.chucnangid Into #quyennguoidung From quyennguoidung b1 (Nolock) Where quyenid In (Select quyenid From #quyen)
Select b1.nguoidungid From #quyennguoidung b1 Join chucnangtheoquyen b2 (Nolock) On b1.chucnangid=b2.chucnangid 
Exec usp_DropSessionLocalTempTables</mSql>.Value, "")
        If dt.Rows.Count > 0 Then
            bapdungquyen = True
        End If

        ' When the right applies and the user lacks view access, the form closes before any data
        ' is loaded.
        If bapdungquyen Then
            If Not CheckQuyen(LoaiQuyen.duocxuatdungchung, _
                Quyens.duocxuatdungchung, _
                ChucNang.Xem) Then

                Me.Close()
                Return
            End If
        End If

        ' This call and the one before btnLamTuoiDS_Click bracket the whole setup, in the same way
        ' the empty-list branch of DSPhieuLoad does.
        Dim bOldFlag As Boolean = False '20161110
        lanreNixChkFlag(bOldFlag, bIgnoreFlag_)

        If Not dmLoad() Then
            ' Close is queued through BeginInvoke, so it runs after this Shown handler has
            ' returned.
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
            Return
        End If

        ' The default slip type comes from the registry. A missing or non-numeric value closes the
        ' form, because DSPhieuLoad filters by this type.
        omaloai = GetRegedit("frmXuatDungChung", "frmXuatDungChungLYDOXUATDUNGCHUNG") '20150819
        If IsNothing(omaloai) OrElse Not IsNumeric(omaloai) Then
            ThongBao.Hien(71400, "Chưa chọn lý do thống kê mặc định!")
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
            Return
        End If

        LayDinhDangLuoi(Me.Name & "_" & dgvdsphieu.Name, sDinhDangDSPhieu_)
        LayDinhDangLuoi(Me.Name & "_" & dgvchitiet.Name, sDinhDangChiTiet_)

        ' The values run from 1 to 12, and the current month is preselected.
        With cbothang
            Dim dt2 As New DataTable
            dt2.Columns.Add("value", GetType(Integer))
            dt2.Columns.Add("display", GetType(String))
            For i As Integer = 1 To 12
                dt2.Rows.Add(i, "Tháng " & CStr(i))
            Next
            .DisplayMember = "display"
            .ValueMember = "value"
            .DataSource = dt2
            .SelectedValue = Now.ToString("MM")
        End With

        With cbonam
            Dim dt2 As New DataTable
            dt2.Columns.Add("value", GetType(Integer))
            dt2.Columns.Add("display", GetType(String))
            ' The year list starts at 2017 and ends at the current year, so it grows by one entry
            ' each new year.
            For i As Integer = 2017 To Now.Year
                dt2.Rows.Add(i, "Năm " & CStr(i))
            Next
            .DisplayMember = "display"
            .ValueMember = "value"
            .DataSource = dt2
            .SelectedValue = Now.ToString("yyyy")
        End With


        ' Only admins can change "take all", which is passed as laytatca when lines are loaded for
        ' editing.
        chklaytatca.ReadOnly = Not IsAdmin()


        txtkhoxuat.LrGiaTri = imakk_

        With multiloaidichvu
            .DisplayMember = "tenloaidichvu"
            .ValueMember = "maloaidichvu"
            ' The list is bound to a copy, so that selections on this form do not act on the
            ' shared dtdmloaidichvu_.
            .DataSource = dtdmloaidichvu_.Copy
        End With
        multiloaidichvu.SelectedString = mIni_.ReadString("frmXuatDungChung" & multiloaidichvu.Name, "", Me.Name)


        If IsNumeric(omaloai) Then
            txtloaiphieu.LrGiaTri = omaloai
        End If

        ' The registry value defaults to False when it has not been saved.
        chklaytatca.Checked = CType(GetRegedit("frmXuatDungChung", "frmXuatDungChungLayTatCa", False), Boolean)

        lanreNixChkFlag(bOldFlag, bIgnoreFlag_)
        ' The list is loaded last, because DSPhieuLoad reads the month, the year, the slip type
        ' and the store that are set above.
        btnLamTuoiDS_Click(Nothing, Nothing)
    End Sub

    Private Sub dgvdsphieu_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvdsphieu.RowEnter
        ' Nothing happens while bIgnoreFlag_ is set or a new slip is being entered, so the detail
        ' grid is not overwritten by a list row during those times.
        If bIgnoreFlag_ OrElse bNew_ Then
            Return
        End If

        ' Every handler that acts on "the current slip" uses this row.
        oDrDortalorPhieu_ = CType(dgvdsphieu.Rows.Item(e.RowIndex).DataBoundItem, DataRowView).Row

        txtSoPhieu.Text = oDrDortalorPhieu_("sophieu")
        ucdateNgayPhieu.Value = oDrDortalorPhieu_("ngay")
        txtloaiphieu.LrGiaTri = oDrDortalorPhieu_("maloai")
        txtghichu.Text = oDrDortalorPhieu_("ghichu").ToString

        ' sua = False asks for the slip's own lines only, for viewing.
        dtChiTiet_ = duLieuLamViec_.StoredToDatatable("[spgetxuatdungchung]", sErrMsg_, _
            "manx", SqlDbType.Int, oDrDortalorPhieu_("manx"), _
            "sua", SqlDbType.Bit, False)

        If IsNothing(dtChiTiet_) Then
            ThongBao.Hien(71400, sErrMsg_)
        End If

        DinhDangLuoi(dgvchitiet, dtChiTiet_, sDinhDangChiTiet_)
        dgvchitiet.DataSource = dtChiTiet_
        ' Lines are read-only in view mode. btnSua and btnThem open this column for editing.
        dgvchitiet.Columns("dgvcsoluongxuat").ReadOnly = True


        ' Sums quantity × price and skips lines with no quantity. For example, 3 × 1500 plus 2 ×
        ' 250 gives a total of 5000.
        Dim tongtien As Decimal = 0
        If Not IsNothing(dtChiTiet_) Then
            For Each drow As DataRow In dtChiTiet_.Rows
                If IsDBNull(drow("soluongxuat")) Then
                    Continue For
                End If
                tongtien += CDec(ThayTheRong(drow("soluongxuat"), True)) * CDec(ThayTheRong(drow("dongia"), True))

            Next
        End If
        labtongtienxuat.Text = "Tổng tiền: " & FormatNumber(tongtien, iDinhDangThanhTien_)

        labStatus.Visible = False
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        HuyThaotac()
    End Sub

    Private Sub btnSua_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSua.Click
        ' Edits the current slip's lines. Nothing happens unless a slip has been entered in the
        ' list.
        If IsNothing(oDrDortalorPhieu_) Then
            Return
        End If

        '20170929
        If bapdungquyen Then
            If Not CheckQuyen(LoaiQuyen.duocxuatdungchung, _
                Quyens.duocxuatdungchung, _
                ChucNang.Sua) Then
                Return
            End If
        End If
        '20170929

        labStatus.Visible = True
        labStatus.Text = _DANGSUA_

        ' Unlike the view load, this call passes the slip date, the store and laytatca, so the
        ' lines offered for editing can go beyond the slip's own lines.
        dtChiTiet_ = duLieuLamViec_.StoredToDatatable("[spgetxuatdungchung]", sErrMsg_, _
            "manx", SqlDbType.Int, oDrDortalorPhieu_("manx"), _
            "ngay", SqlDbType.DateTime, ucdateNgayPhieu.Value, _
            "makk", SqlDbType.Int, imakk_, _
            "laytatca", SqlDbType.Bit, chklaytatca.Checked)


        DinhDangLuoi(dgvchitiet, dtChiTiet_, sDinhDangChiTiet_)
        dgvchitiet.DataSource = dtChiTiet_

        bEdit_ = True
        btnThem.Enabled = False
        btnSua.Enabled = False
        btnLuu.Enabled = True
        btnXoa.Enabled = False
        labStatus.Visible = True
        labStatus.Text = "Sửa phiếu..."
        ' Disabling the list panel keeps the current slip fixed until the edit ends.
        pandsphieu.Enabled = False

        dgvchitiet.Columns("dgvcsoluongxuat").ReadOnly = False

        btnClose.Text = "Hủy (Esc)"
    End Sub

    Private Sub btnLamTuoiDS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLamTuoiDS.Click
        ' Refreshing is blocked while editing, because DSPhieuLoad would replace dtDSPhieu_
        ' underneath the open edit.
        If bEdit_ Then Return
        DSPhieuLoad()
    End Sub

    Private Sub labxoadong_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles labxoadong.Click
        XoaDong()
    End Sub

    ''' <summary>A new slip: the store's lines are loaded as for editing; btnLuu numbers and saves it.</summary>
    Private Sub btnThem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnThem.Click
        ' bNew_ makes RowEnter ignore the list while the new slip is being entered.
        If bEdit_ OrElse IsNothing(dtDSPhieu_) Then Return
        If bapdungquyen AndAlso Not CheckQuyen(LoaiQuyen.duocxuatdungchung, Quyens.duocxuatdungchung, ChucNang.Them) Then Return
        bNew_ = True
        oDrDortalorPhieu_ = Nothing
        txtSoPhieu.Text = ""
        ucdateNgayPhieu.Value = Now
        ucdateNgayPhieu.ReadOnly = False
        txtloaiphieu.ReadOnly = False
        ' A null manx asks for the store's lines without linking them to any slip.
        dtChiTiet_ = duLieuLamViec_.StoredToDatatable("[spgetxuatdungchung]", sErrMsg_, _
            "manx", SqlDbType.Int, DBNull.Value, _
            "ngay", SqlDbType.DateTime, ucdateNgayPhieu.Value, _
            "makk", SqlDbType.Int, imakk_, _
            "laytatca", SqlDbType.Bit, chklaytatca.Checked)
        ' If loading fails, bNew_ is cleared again, so RowEnter works as before.
        If IsNothing(dtChiTiet_) Then ThongBao.Hien(71400, sErrMsg_) : bNew_ = False : Return
        DinhDangLuoi(dgvchitiet, dtChiTiet_, sDinhDangChiTiet_)
        dgvchitiet.DataSource = dtChiTiet_
        dgvchitiet.Columns("dgvcsoluongxuat").ReadOnly = False
        bEdit_ = True
        btnThem.Enabled = False
        btnSua.Enabled = False
        btnLuu.Enabled = True
        btnXoa.Enabled = False
        labStatus.Visible = True
        labStatus.Text = "Thêm phiếu mới..."
        pandsphieu.Enabled = False
        btnClose.Text = "Hủy (Esc)"
    End Sub

    Private Sub btnXoa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnXoa.Click
        ' Deletes the whole current slip. This is refused while editing, and it needs the Xoa
        ' right (where enforced), an open period, and confirmation.
        If bEdit_ OrElse IsNothing(oDrDortalorPhieu_) Then Return
        If bapdungquyen AndAlso Not CheckQuyen(LoaiQuyen.duocxuatdungchung, Quyens.duocxuatdungchung, ChucNang.Xoa) Then Return
        If Not modTanchkKhoaSoDuoc(oDrDortalorPhieu_("ngay"), oDrDortalorPhieu_("makk"), Nothing, Nothing, 0) Then Return
        If ThongBao.Hien(70800, oDrDortalorPhieu_("sophieu")) = MsgBoxResult.Cancel Then Return
        sNoidungLuuVet_ = "Xóa phiếu " & txtloaiphieu.Text & ": manx {" & oDrDortalorPhieu_("manx") & "}, sophieu {" & oDrDortalorPhieu_("sophieu") & "}"
        ' sout carries the procedure's refusal text, and a non-empty value leaves the list
        ' unchanged.
        Dim oRet As Object = duLieuLamViec_.StoredExecReturn("[spdelduocxuatkho]", sErrMsg_, New String() {"sout", "4000"}, _
            New Object() {"manx", SqlDbType.Int, oDrDortalorPhieu_("manx"), "sout", SqlDbType.NVarChar, ""})
        If IsNothing(oRet) Then ThongBao.Hien(71400, sErrMsg_) : Return
        If Not String.IsNullOrEmpty(oRet(0).ToString) Then ThongBao.Hien(71400, oRet(0)) : Return
        ' After Delete, AcceptChanges drops the row from dtDSPhieu_, so a later LuuDongPhieu,
        ' which passes the whole table, does not carry it as a pending change.
        oDrDortalorPhieu_.Delete()
        dtDSPhieu_.AcceptChanges()
        LuuVetNguoiDung(DuLieuLV.Xoa, sNoidungLuuVet_, "NHAPXUAT")
        ' If the last slip is removed, the list is reloaded, and its empty branch clears the
        ' header and the lines.
        If dtDSPhieu_.Rows.Count = 0 Then DSPhieuLoad()
    End Sub

    ''' <summary>The first click opens the slip date for editing; the second saves it to the slip (duocnhapxuat).</summary>
    Private Sub btnSuaNgay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSuaNgay.Click
        If bEdit_ OrElse IsNothing(oDrDortalorPhieu_) Then Return
        ' A read-only date means this is the first click. The lock is checked against the slip's
        ' current date before editing is allowed.
        If ucdateNgayPhieu.ReadOnly Then
            If bapdungquyen AndAlso Not CheckQuyen(LoaiQuyen.duocxuatdungchung, Quyens.duocxuatdungchung, ChucNang.Sua) Then Return
            If Not modTanchkKhoaSoDuoc(oDrDortalorPhieu_("ngay"), oDrDortalorPhieu_("makk"), Nothing, Nothing, 0) Then Return
            ucdateNgayPhieu.ReadOnly = False
            Me.ActiveControl = ucdateNgayPhieu
            Return
        End If
        ucdateNgayPhieu.ReadOnly = True
        ' On the second click, the new date must also pass the lock check. If it fails, the
        ' control goes back to the stored date and nothing is saved.
        If Not modTanchkKhoaSoDuoc(ucdateNgayPhieu.Value, oDrDortalorPhieu_("makk"), Nothing, Nothing, 0) Then ucdateNgayPhieu.Value = oDrDortalorPhieu_("ngay") : Return
        oDrDortalorPhieu_("ngay") = ucdateNgayPhieu.Value
        ' ct keeps the year and month of the date. For 15/03/2024 it becomes "2403", which is
        ' 2403.
        oDrDortalorPhieu_("ct") = CInt(ucdateNgayPhieu.Value.ToString("yyMM"))
        LuuDongPhieu("ngay {" & ucdateNgayPhieu.Value.ToString("dd/MM/yyyy HH:mm") & "}")
    End Sub

    ''' <summary>The first click opens the note for editing; the second saves it to the slip (duocnhapxuat).</summary>
    Private Sub btnSuaGhiChu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSuaGhiChu.Click
        If bEdit_ OrElse IsNothing(oDrDortalorPhieu_) Then Return
        ' Same two-click pattern as the date, but without a period-lock check.
        If txtghichu.ReadOnly Then
            If bapdungquyen AndAlso Not CheckQuyen(LoaiQuyen.duocxuatdungchung, Quyens.duocxuatdungchung, ChucNang.Sua) Then Return
            txtghichu.ReadOnly = False
            Me.ActiveControl = txtghichu
            Return
        End If
        txtghichu.ReadOnly = True
        oDrDortalorPhieu_("ghichu") = txtghichu.Text
        LuuDongPhieu("ghichu {" & txtghichu.Text & "}")
    End Sub

    ''' <summary>Writes the changed slip row back (duocnhapxuat); on failure the row is reverted.</summary>
    Private Sub LuuDongPhieu(ByVal sNoiDung As String)
        Dim sErr As String = ""
        ' The whole dtDSPhieu_ is written to duocnhapxuat, including the ngay or ghichu value that
        ' was just set on oDrDortalorPhieu_.
        If Not duLieuLamViec_.CNDatatable(dtDSPhieu_, "duocnhapxuat", sErr, True) Then
            ThongBao.Hien(71400, sErr)
            ' RejectChanges undoes every pending change in the list, and then both header controls
            ' are refreshed from the reverted row.
            dtDSPhieu_.RejectChanges()
            txtghichu.Text = oDrDortalorPhieu_("ghichu").ToString
            ucdateNgayPhieu.Value = oDrDortalorPhieu_("ngay")
            Return
        End If
        LuuVetNguoiDung(DuLieuLV.DaSua, "Sửa phiếu " & oDrDortalorPhieu_("sophieu") & ": " & sNoiDung, "NHAPXUAT")
    End Sub
End Class

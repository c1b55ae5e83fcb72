' Lets the user link order rows to a record of one patient's treatment. The upper grid lists the
' patient's QuariMex records and the lower grid lists candidate orders for the selected record,
' each with a "chon" check box. On Load, ucHC loads the patient and then ucHC_KhoaChanged is
' called by hand; it sets the visit ids and calls LayQuariMex, which binds the records and enters
' the first row, and that loads the orders through LayYLenh. bDangNap_ mutes row events while
' grids are rebound, and iMaQuariMexChon_ holds the selected record for Save and Delete.
Imports System.Text.RegularExpressions
Imports LrHelperCore

Public Class frmChonQuariMex

    ''' <summary>
    ''' Keys go first to the patient header control ucHC, then to a uc_NhapNhieuDong that is
    ''' attached through the Tag of the focused TextBox, and only then to the form's own shortcuts,
    ''' so those controls can consume a key before it reaches a button.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        If ucHC.ControlProcessCmdKey(msg, keyData) Then
            Return True
        End If

        If TypeOf Me.ActiveControl Is TextBox AndAlso Me.ActiveControl.Tag IsNot Nothing AndAlso TypeOf Me.ActiveControl.Tag Is uc_NhapNhieuDong Then
            Dim ctrl As uc_NhapNhieuDong = Me.ActiveControl.Tag
            If ctrl.ControlProcessCmdKey(msg, keyData) Then
                Return True
            End If
        End If

        ' keyData includes Ctrl, Shift and Alt, so a modified function key such as Alt+F4 matches
        ' no case and goes to base processing.
        Select Case keyData
            Case Keys.F2
                btnLuu.PerformClick()
                Return True
            Case Keys.F4
                btnSua.PerformClick()
                Return True
            Case Keys.F8
                btnXoa.PerformClick()
                Return True
            Case Keys.F12, Keys.Control Or Keys.F12
                ' F12 is consumed even when no grid has focus. For either grid, CapNhatDinhDang
                ' gets the grid, its bound table, the key form name + "_" + grid name and the
                ' grid's format array, which is the same key Load reads the layout from.
                If TypeOf Me.ActiveControl Is DataGridView Then
                    If Me.ActiveControl.Name = dgvQuariMex.Name Then
                        CapNhatDinhDang(dgvQuariMex, oDt_, Me.Name & "_" & dgvQuariMex.Name, sDinhDang_, 0UI, "dgvc", True)
                    End If
                    If Me.ActiveControl.Name = dgvYLenh.Name Then
                        CapNhatDinhDang(dgvYLenh, oDtYL_, Me.Name & "_" & dgvYLenh.Name, sDinhDangYLenh_, 0UI, "dgvc", True)
                    End If
                End If
                Return True
            Case Keys.Escape
                ' Focus moves to the button first, so the control being left runs its Leave and
                ' validation events before Huy or Close runs.
                btnThoat.Focus()
                btnThoat.PerformClick()
                Return True

        End Select

        Return MyBase.ProcessCmdKey(msg, keyData)

    End Function

    ''' <summary>
    ''' This flag starts True, so RowEnter and KhoaChanged events raised while the form is built and
    ''' the patient loads are ignored until Load clears it.
    ''' </summary>
    Private bDangNap_ As Boolean = True
    Private bThem_ As Boolean = False
    Private bSua_ As Boolean = False
    Private bToiGian_ As Boolean = False, bThongBao_ As Boolean = True
    ''' <summary>
    ''' Id of the record whose orders are shown. 0 means no record is selected, and Save and Delete
    ''' refuse to run in that case.
    ''' </summary>
    Private iMaQuariMexChon_ As Integer = 0
    Private sMaThanhToanChon_ As String = ""

    Private sTenQuyen_ As String = "QuariMexBenh"

    Private sMaKcb_ As String = ""
    Private iKhoaDieuTri_ As KhoaDieuTri = CType(0, KhoaDieuTri)
    Private iMaKhamBenh_ As Long = 0, iMaDieuTri_ As Long = 0, iMaDieuTriDN_ As Long = 0
    Private sMaDonEvrofen_ As String = "", sMaKk_ As String = ""

    Private oDt_ As DataTable, oDtYL_ As DataTable
    ''' <summary>
    ''' Each ";"-separated entry starts with a data field name and is followed by "|"-separated
    ''' settings, with H= as the header text. Grid columns get the "dgvc" prefix passed to
    ''' DinhDangLuoi, so the field "chon" becomes the column "dgvcchon" that btnSua_Click unlocks.
    ''' </summary>
    Private sDinhDang_() As String = {";ngay|H=Ngày|I=0|F=dd/MM/yyyy HH:mm|W=110|A=32;tennv|H=Bác sỹ điều trị|I=0|R|W=FILL|A=0;sophieu|H=Số phiếu|I=0|W=100|A=32;", "", ""}
    Private sDinhDangYLenh_() As String = {";chon|H=Chọn|I=0|R|W=40|A=32;ngay|H=Ngày|I=0|F=dd/MM/yyyy HH:mm|R|W=120|A=32;tennv|H=Bác sỹ điều trị|I=0|R|W=FILL|A=0;sophieu|H=Số phiếu|I=0|R|W=100|A=32;sophieuquarimex|H=Diễn biến|I=0|R|W=100|A=0;", "", ""}

    ''' <summary>
    ''' The date and staff arguments are accepted here but are not passed to the three-argument
    ''' constructor.
    ''' </summary>
    Public Sub New(Optional ByVal sMaKcb As String = "", Optional ByVal iMaKhamBenh As Long = 0, Optional ByVal iMaDieuTri As Long = 0, Optional ByVal oNgay As Date = Nothing, Optional iMaNV As Integer = 0)
        Me.New(sMaKcb, iMaKhamBenh, iMaDieuTri)
    End Sub

    Public Sub New(Optional ByVal sMaKcb As String = "", Optional ByVal iMaKhamBenh As Long = 0, Optional ByVal iMaDieuTri As Long = 0)

        InitializeComponent()

        sMaKcb_ = sMaKcb
        iMaKhamBenh_ = iMaKhamBenh
        iMaDieuTri_ = iMaDieuTri

    End Sub

    Private Sub frmQuariMexBenh_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        If ModSystem.CheDoThietKe() = True Then Return

        Me.Icon = PhienBan.IcoLogo(PhienBan.iDoiTac)
        pnTieuDe.BackColor = ModColor.cColorTitle_
        lblTieuDe.ForeColor = ModColor.cColorTextTitle_

        ModHieuCom.LayDinhDangLuoi(Me.Name & "_" & dgvQuariMex.Name, sDinhDang_)
        ModHieuCom.LayDinhDangLuoi(Me.Name & "_" & dgvYLenh.Name, sDinhDangYLenh_)

        CuaSo.Dich(Me, "")

        ' Any KhoaChanged raised while the patient loads is dropped because bDangNap_ is still
        ' True. The handler is then called once, explicitly, with the loaded record.
        ucHC.NapBenhNhan(sMaKcb_, iMaKhamBenh_, iMaDieuTri_)

        bDangNap_ = False

        ucHC_KhoaChanged(ucHC, New uc_HanhChinh.KhoaChangedEventArgs With {.BanGhi = ucHC.LrBanGhi})

    End Sub

    Private Sub frmQuariMexBenh_Shown(sender As System.Object, e As System.EventArgs) Handles MyBase.Shown
        If bToiGian_ Then
            bThongBao_ = False
            btnSua.PerformClick()
            bThongBao_ = True
        End If
    End Sub

    Private Sub ucHC_KhoaChanged(sender As Object, e As uc_HanhChinh.KhoaChangedEventArgs) Handles ucHC.KhoaChanged

        If bDangNap_ OrElse e.BanGhi Is Nothing Then Return

        ' The "khoa" value decides which id is filled. For example, khoa = Noi with ma = 123 gives
        ' iMaDieuTri_ = 123 and iMaKhamBenh_ = 0 (Nothing for a Long). The madieutridn id is read
        ' only when that column exists.
        iKhoaDieuTri_ = e.BanGhi("khoa")
        iMaKhamBenh_ = If(e.BanGhi("khoa") = KhoaDieuTri.Ngoai, e.BanGhi("ma"), Nothing)
        iMaDieuTri_ = If(e.BanGhi("khoa") = KhoaDieuTri.Noi, e.BanGhi("ma"), Nothing)
        iMaDieuTriDN_ = If(e.BanGhi.Table.Columns.Contains("madieutridn"), ValNothing(e.BanGhi("madieutridn")), Nothing)
        sMaDonEvrofen_ = e.BanGhi("madonnguyen").ToString
        sMaKk_ = e.BanGhi("makk").ToString

        LayQuariMex()

    End Sub

    Private Sub btnSua_Click(sender As System.Object, e As System.EventArgs) Handles btnSua.Click

        ' Only the check-box column is made editable. The other order columns keep their R flag
        ' from sDinhDangYLenh_.
        With dgvYLenh
            Dim idx = .Columns("dgvcchon").Index
            .Columns(idx).ReadOnly = False
        End With

        bSua_ = True
        NutBam("22124")

    End Sub

    Private Sub btnLuu_Click(sender As System.Object, e As System.EventArgs) Handles btnLuu.Click

        Dim sThongBao As String = ""
        Dim sSoPhieuKy As String = ""
        Dim bSoPhieuKy As Boolean = False

        If iMaQuariMexChon_ = 0 Then

            ModMsgBox.MsgBox("Vui lòng chọn diễn biến cần thao tác !", _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing, 0)

            Return

        End If

        ' top 0 gives an empty table with the quarimexylenh columns, to collect the rows to
        ' insert.
        Dim oDtDL As DataTable = LrSystemCore.ModConnectData.duLieuLamViec_.LayBangDL("Select top 0 * From quarimexylenh", "", False)
        Dim oDtYL As DataTable = LrSystemCore.ModConnectData.duLieuLamViec_.LayBangDL("Select * From quarimexylenh where maquarimex = " & iMaQuariMexChon_, "", False)
        Dim sMaThanhToan As String = ""

        ' *************************************** KIỂM TRA VÀ XỬ LÝ DỮ LIỆU ***************************************************************
        Dim ovTemp = New DataView(dgvYLenh.DataSource)
        ' The rows are copied out of the grid's current source, so the checks below see the user's
        ' unsaved tick marks.
        Dim oDtTemp = ovTemp.ToTable

        'Kiểm tra những y lệnh đã tồn tại trong diễn biến và đã ký chưa ?
        ' Nếu tồn tại trong diễn biến và không được chọn tức là xóa và đã ký thì báo lỗi
        For Each drYL In oDtYL.Rows

            ' An existing link whose payment is no longer ticked is a removal. If thanhtoan marks
            ' that payment as signed (daky is not empty), its sophieu is collected to block the
            ' save.
            Dim drTT() As DataRow = oDtTemp.Select("chon = 1 and mathanhtoan = " & drYL("mathanhtoan"))

            If drTT.Length = 0 Then

                Dim dtTT As DataTable = LrSystemCore.ModConnectData.duLieuLamViec_.LayBangDL("Select daky, sophieu from thanhtoan where mathanhtoan = " & drYL("mathanhtoan"), "", False)

                If dtTT.Rows(0)("daky").ToString <> "" Then

                    sSoPhieuKy &= dtTT.Rows(0)("sophieu") & ", "

                    bSoPhieuKy = True

                End If

            End If
        Next

        ' Each code is wrapped in commas so that only a whole entry matches. For example, code
        ' 3801 becomes ",3801,", which does not match ",38011,". For a listed code, the
        ' signed-order checks are skipped.
        If Not ",38011,".Contains(String.Format(",{0},", ModThietLap.sMaCoSoKCB)) Then
            If bSoPhieuKy Then
                ModMsgBox.MsgBox("Y lệnh sau đã được ký không thể hủy chọn : " & sSoPhieuKy, _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing, 0)
                Return
            End If
        End If

        bSoPhieuKy = False

        sSoPhieuKy = ""

        'Kiểm tra y lệnh mới đã được ký chưa?
        For Each drYL As DataRow In oDtTemp.Rows

            ' Every ticked row becomes a new link row, whether or not it was linked before. Only
            ' ticked rows that are not already linked are checked for a signature.
            If CBool(drYL("chon")) Then

                Dim drTT() As DataRow = oDtYL.Select("mathanhtoan = " & drYL("mathanhtoan"))

                If drTT.Length = 0 Then

                    Dim dtTT As DataTable = LrSystemCore.ModConnectData.duLieuLamViec_.LayBangDL("Select daky from thanhtoan where mathanhtoan = " & drYL("mathanhtoan"), "", False)

                    If dtTT.Rows(0)("daky").ToString <> "" Then

                        sSoPhieuKy &= drYL("sophieu") & ", "

                        bSoPhieuKy = True

                    End If

                End If

                Dim odrDL As DataRow = oDtDL.NewRow

                odrDL("maquarimex") = iMaQuariMexChon_
                odrDL("mathanhtoan") = drYL("mathanhtoan")

                odrDL("ngoaivien") = 0

                oDtDL.Rows.Add(odrDL)

                sMaThanhToan &= "," & drYL("mathanhtoan")

            End If

        Next

        If Not ",38011,".Contains(String.Format(",{0},", ModThietLap.sMaCoSoKCB)) Then
            If bSoPhieuKy Then
                ModMsgBox.MsgBox("Y lệnh sau đã được ký không thể thêm : " & sSoPhieuKy, _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing, 0)
                Return
            End If
        End If

        ' *************************************** CẬP NHẬT DỮ LIỆU VÀO USE ***************************************************************

        If sMaThanhToan <> "" Then

            ' The string drops its leading comma. For example, ",11,12" becomes "11,12" for the IN
            ' list.
            sMaThanhToan = sMaThanhToan.Substring(1)

            ' Each ticked payment is removed from every record first, so after the insert a
            ' payment stays linked only to this record.
            ModConnectData.duLieuLamViec_.ThucThiSQL("Delete quarimexylenh where mathanhtoan IN ( " & sMaThanhToan & ")", "")

        End If

        ' All of this record's old links are cleared, and oDtDL then inserts the full ticked set.
        ' Example: record 5 linked to payments 10 and 11, with 11 and 12 ticked, ends with only
        ' 5-11 and 5-12. If nothing is ticked, the record is left with no links.
        ModConnectData.duLieuLamViec_.LayBangDL("Delete quarimexylenh where maquarimex = " & iMaQuariMexChon_, "", False)

        If LrSystemCore.ModConnectData.duLieuLamViec_.CNDatatable(oDtDL, "quarimexylenh", sThongBao, True) Then

            bSua_ = False

            ' bSua_ is already False, so re-entering the current row reloads the orders from the
            ' database without triggering Huy.
            dgvQuariMex_RowEnter(dgvQuariMex, New DataGridViewCellEventArgs(0, dgvQuariMex.CurrentRow.Index))

            NutBam("11213")

            ModQuavoVia.LuuVetNguoiDung(LrSystemCore.DuLieuLV.diLuuYLyenhQuarimex, "Lưu y lệnh theo mã diễn biến : " & iMaQuariMexChon_ & " mã thanh toán : " & sMaThanhToan, " ", 0L, "")

        End If

    End Sub

    Private Sub btnXoa_Click(sender As System.Object, e As System.EventArgs) Handles btnXoa.Click

        If iMaQuariMexChon_ = 0 Then

            ModMsgBox.MsgBox("Vui lòng chọn diễn biến cần thao tác !", _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing, 0)

            Return

        End If

        If ModMsgBox.MsgBox("Bạn chắc chắn xóa thông tin y lệnh của diễn biến đang chọn ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Thông báo", Nothing, 0) = MsgBoxResult.Yes Then

            ' Every link of the selected record is removed. The record itself stays, and the order
            ' list is then reloaded empty of ticks.
            ModConnectData.duLieuLamViec_.LayBangDL("Delete quarimexylenh where maquarimex = " & iMaQuariMexChon_, "", False)

            dgvQuariMex_RowEnter(dgvQuariMex, New DataGridViewCellEventArgs(0, dgvQuariMex.CurrentRow.Index))

            ModQuavoVia.LuuVetNguoiDung(LrSystemCore.DuLieuLV.diLuuYLyenhQuarimex, "Xóa thông tin y lệnh của mã diễn biến : " & iMaQuariMexChon_, " ", 0L, "")

        End If

    End Sub

    Private Sub btnThoat_Click(sender As System.Object, e As System.EventArgs) Handles btnThoat.Click

        ' In edit mode, the first Escape or Exit only cancels the edit. A second press closes the
        ' form.
        If bThem_ OrElse bSua_ Then
            Huy()
        Else
            Me.Close()
        End If

    End Sub

    Private Sub LayQuariMex()

        Dim sThongBao As String = ""

        oDt_ = ModConnectData.duLieuLamViec_.StoredToDatatable("spgetquarimex", sThongBao, _
                                                            "madieutri", SqlDbType.BigInt, ValNull(iMaDieuTri_), _
                                                            "makhambenh", SqlDbType.BigInt, ValNull(iMaKhamBenh_), _
                                                            "madieutridn", SqlDbType.BigInt, ValNull(iMaDieuTriDN_))

        ' A null table or any message text stops the method, and the grids keep their previous
        ' contents.
        If oDt_ Is Nothing OrElse sThongBao <> "" Then
            ThongBao.Hien(52560, sThongBao)
            Return
        End If


        ' bDangNap_ stays True while the grid is formatted and rebound, so the RowEnter events
        ' this raises are ignored. The first row is then entered explicitly, once, if the table
        ' has any rows.
        bDangNap_ = True

        ModHieuCom.DinhDangLuoi(dgvQuariMex, oDt_, sDinhDang_, 0UI, "dgvc", False, False, False)
        dgvQuariMex.DataSource = oDt_

        bDangNap_ = False

        If oDt_.Rows.Count > 0 Then

            dgvQuariMex_RowEnter(dgvQuariMex, New DataGridViewCellEventArgs(0, 0))

        End If

    End Sub

    Private Sub dgvQuariMex_RowEnter(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvQuariMex.RowEnter

        If e.RowIndex < 0 OrElse bDangNap_ Then Return

        Dim oDr As DataRow = GetCurrentRow(dgvQuariMex, e.RowIndex)

        If oDr IsNot Nothing Then

            ' Moving to a different record during an edit cancels it first. Huy clears bSua_
            ' before it re-enters a row, so that nested RowEnter does not call Huy again.
            If CInt(oDr("maquarimex")) <> iMaQuariMexChon_ AndAlso bSua_ Then
                Huy()
            End If

            iMaQuariMexChon_ = oDr("maquarimex")

            LayYLenh(oDr)

        End If

    End Sub

    Private Sub LayYLenh(ByVal oDr As DataRow)

        Dim sThongBao As String = ""

        ' The orders offered depend on the record's date and id, along with whichever visit ids
        ' KhoaChanged set.
        oDtYL_ = ModConnectData.duLieuLamViec_.StoredToDatatable("spgetylenhsauquarimex", sThongBao, _
                                                            "ngay", SqlDbType.DateTime, oDr("ngay"), _
                                                            "maquarimex", SqlDbType.BigInt, oDr("maquarimex"), _
                                                            "madieutri", SqlDbType.BigInt, ValNull(iMaDieuTri_), _
                                                            "makhambenh", SqlDbType.BigInt, ValNull(iMaKhamBenh_), _
                                                            "madieutridn", SqlDbType.BigInt, ValNull(iMaDieuTriDN_))

        If oDtYL_ Is Nothing OrElse sThongBao <> "" Then
            ThongBao.Hien(52560, sThongBao)
            Return
        End If

        ' Binding the order grid with bDangNap_ set keeps the upper grid's RowEnter handler from
        ' acting while the rebind happens.
        bDangNap_ = True

        ModHieuCom.DinhDangLuoi(dgvYLenh, oDtYL_, sDinhDangYLenh_, 0UI, "dgvc", False, False, False)
        dgvYLenh.DataSource = oDtYL_

        bDangNap_ = False

    End Sub

    Private Sub NutBam(Optional ByVal sThietLap As String = "12223")

        ' The layout string must be exactly five characters, each from 0 to 4. Otherwise no button
        ' moves.
        If sThietLap.Length <> 5 OrElse Regex.Replace(sThietLap, "(0|1|2|3|4)", String.Empty) <> "" Then Return

        Dim iPhai As Integer = 0
        Dim iCao As Integer = btnThoat.Location.Y, iDeltaX As Integer = 3

        ' Characters 4 to 1 go to Thoat, Xoa, Luu and Sua in that order, using the same iPhai,
        ' iCao and iDeltaX variables. Character 0 is not used here. Example: "22124" gives Thoat
        ' '4', Xoa '2', Luu '1' and Sua '2'.
        ModHieuCom.DinhViNutBam(sThietLap(4), btnThoat, iPhai, iCao, iDeltaX, True)
        ModHieuCom.DinhViNutBam(sThietLap(3), btnXoa, iPhai, iCao, iDeltaX, True)

        ModHieuCom.DinhViNutBam(sThietLap(2), btnLuu, iPhai, iCao, iDeltaX, True)
        ModHieuCom.DinhViNutBam(sThietLap(1), btnSua, iPhai, iCao, iDeltaX, True)

    End Sub

    Private Sub Huy()

        bThem_ = False
        bSua_ = False

        ' With no records there is nothing to reload, so only the button layout is reset.
        If dgvQuariMex.RowCount = 0 Then

            NutBam("12223")

        Else

            ' Re-entering the current row rebinds the orders from the database, which discards
            ' unsaved tick marks and relocks the check-box column through the grid format.
            dgvQuariMex_RowEnter(dgvQuariMex, New DataGridViewCellEventArgs(0, dgvQuariMex.CurrentRow.Index))

            NutBam("11213")

        End If

    End Sub

End Class

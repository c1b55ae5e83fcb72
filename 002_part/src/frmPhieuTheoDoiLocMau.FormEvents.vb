' Event handlers for a form that lists the theodoilocmau records of the current patient codes,
' shows the selected record in pnNoiDung and its theodoilocmauct detail rows in dtgTheoDoi, and
' lets the user add, edit, save and delete records. _iMaLocMau is the key every handler works on,
' and 0 means no record is selected. ThemSuaXoa holds the mode: 0 browsing, 1 adding, 2 editing.
' dgvDS_RowEnter refuses to refill the panel while the mode is nonzero, and Huy or a successful
' save sets it back to 0. The ucHC events replace the patient codes and reload the list, and
' NutBam lays out the buttons to fit each state.
Option Explicit On
Imports LrSystemCore
Imports LrHelperCore
Imports System.Text.RegularExpressions

Partial Public Class frmPhieuTheoDoiLocMau
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sent to the gettheodoilocmau procedure and written into makcb on save. The ucHC events
    ''' replace it.
    ''' </summary>
    <ComponentModel.Category("PRIRATEC Properties"),
   ComponentModel.Description("Mã khám chữa bệnh của bệnh nhân đang thao tác."),
   ComponentModel.Browsable(False)> Public Property LrMaKcb As String = ""

    ''' <summary>
    ''' Only one of this and LrMaDieuTri gets the record's code in ucHC_KhoaChanged. The other is
    ''' set to Nothing, which makes a Long 0.
    ''' </summary>
    <ComponentModel.Category("PRIRATEC Properties"),
    ComponentModel.Description("Mã khám bệnh của bệnh nhân đang thao tác."),
    ComponentModel.Browsable(False)> Public Property LrMaKhamBenh As Long = 0
    <ComponentModel.Category("PRIRATEC Properties"),
    ComponentModel.Description("Mã điều trị của bệnh nhân đang thao tác."),
    ComponentModel.Browsable(False)> Public Property LrMaDieuTri As Long = 0

    ''' <summary>
    ''' Only ucHC_KhoaChanged sets this, and only LoadDanhSach reads it. Saving does not write it.
    ''' </summary>
    <ComponentModel.Category("PRIRATEC Properties"),
    ComponentModel.Description("Mã đơn nguyên điều trị của bệnh nhân đang thao tác."),
    ComponentModel.Browsable(False)> Public Property LrMaDieuTriDN As Long = 0


    ''' <summary>
    ''' Key of the record shown in the panel. 0 means none, and edit, save and delete all stop on
    ''' it.
    ''' </summary>
    Private _iMaLocMau As Integer = 0
    ''' <summary>
    ''' Mode flag: 1 after Thêm, 2 after Sửa, 0 after a save or a cancel.
    ''' </summary>
    Private ThemSuaXoa As Integer = 0
    ''' <summary>
    ''' While true, the button, row and ucHC handlers here skip their work.
    ''' </summary>
    Private bDangNap As Boolean = False
    Private sMsg As String = ""
    ''' <summary>
    ''' InitializeComponent runs first so the controls exist. The optional defaults leave the codes
    ''' empty or 0 until ucHC events supply them.
    ''' </summary>
    Sub New(Optional ByVal sMaKcb As String = "", Optional ByVal iMaKhamBenh As Long = 0, Optional ByVal iMaDieuTri As Long = 0)
        Me.InitializeComponent()
        LrMaKcb = sMaKcb
        LrMaKhamBenh = iMaKhamBenh
        LrMaDieuTri = iMaDieuTri
    End Sub

    ''' <summary>
    ''' Layout for dgvDS. The first element holds semicolon-separated column entries, each naming a
    ''' field of the list result with its caption after H= and its width after W=. It is passed to
    ''' LayDinhDangLuoi on load, to DinhDangLuoi after each list reload and to CapNhatDinhDang on
    ''' F12.
    ''' </summary>
    Private sDinhDang_() As String = {";" &
       "ngaybatdau|H=Ngày bắt đầu|I=0|R|W=150|A=0;" &
       "ngayketthuc|H=Ngày kết thúc|I=0|R|W=150|A=0;" &
       "capcuu|H=Cấp cứu|I=0|R|W=80|A=32;" &
       "chieucao|H=Chiều cao|I=0|R|W=80|A=0;" &
       "cankho|H=Cân khô|I=0|R|W=80|A=0;" &
       "cantruocloc|H=Cân trước lọc|I=0|R|W=100|A=0;" &
       "cansauloc|H=Cân sau lọc|I=0|R|W=100|A=0;" &
       "dichloc|H=Dịch lọc|I=0|R|W=100|A=0;" &
       "qualoc|H=Quả lọc|I=0|R|W=100|A=0;" &
       "dientich|H=Diện tích|I=0|R|W=100|A=0;" &
       "lansudungthu|H=Lần SD|I=0|R|W=80|A=0;" &
       "avf|H=AVF|I=0|W=80|A=32;" &
       "catheter|H=Catheter|I=0|W=80|A=32;" &
       "cokim|H=Cỡ kim|I=0|R|W=80|A=0;" &
       "luuluongmay|H=Lưu lượng máy|I=0|R|W=100|A=0;" &
       "luuluongdich|H=Lưu lượng dịch|I=0|R|W=100|A=0;" &
       "luongsieuloc|H=Lượng siêu lọc|I=0|R|W=100|A=0;" &
       "nhiedodich|H=Nhiệt độ dịch|I=0|R|W=100|A=0;" &
       "heparin|H=Heparin|I=0|R|W=100|A=32;" &
       "cdkhac|H=Khác|I=0|R|W=100|A=32;" &
       "noidungcdkhac|H=Nội dung khác|I=0|R|W=150|A=0;" &
       "bolus|H=Bolus|I=0|R|W=100|A=0;" &
       "duytri|H=Duy trì|I=0|R|W=100|A=0;" &
       "tongcd|H=Tổng|I=0|R|W=100|A=0;" &
       "qualoccd|H=Quả lọc|I=0|R|W=100|A=0;", "", ""}
    ''' <summary>
    ''' Permission name passed to every CheckQuyen call on this form.
    ''' </summary>
    Private sTenQuyen_ As String = "PhieuTheoDoiLocMau"


    ''' <summary>
    ''' F2, F3, F4 and F8 press the buttons through PerformClick, so each shortcut passes the same
    ''' mode and permission checks as a click. F5 is swallowed, and F6 to F11 fall through to the
    ''' handling below.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal KeyData As System.Windows.Forms.Keys) As Boolean
        Dim dgv As DataGridView = Nothing
        Dim oTxt = LrSystemCore.ModLinhCom.GetActiveControl(Me)
        Select Case KeyData
            Case Keys.F2
                btnLuu.PerformClick()
                Return True
            Case Keys.F3
                btnThem.PerformClick()
                Return True
            Case Keys.F4
                btnSua.PerformClick()
                Return True
            Case Keys.F8
                btnXoa.PerformClick()
                Return True
            Case Keys.F5
                Return True

            Case Keys.F12
                ' F12 applies only when dgvDS is the active control. It does not return, so the
                ' key still reaches the date and cursor handling below.
                If oTxt.Name = dgvDS.Name Then ModHieuCom.CapNhatDinhDang(dgvDS, oDtDs_, Me.Name & "_" & dgvDS.Name, sDinhDang_, 0, "dgvc", True)

            Case Keys.Escape
                ' While a dtgTheoDoi cell has been edited, Escape rolls back the detail table's
                ' changes instead of cancelling the add or edit mode.
                If bDangSuaLuoi Then
                    Try
                        ' The ?. skips the rollback when the grid has no DataTable bound, and any
                        ' exception is ignored.
                        DirectCast(dtgTheoDoi.DataSource, DataTable)?.RejectChanges()
                    Catch ex As Exception

                    End Try
                    Try
                        dtgTheoDoi.EndEdit()
                    Catch ex As Exception

                    End Try

                    Return True
                End If

                ' Escape is always consumed. It cancels only when a mode is active.
                If ThemSuaXoa <> 0 Then
                    Huy()
                End If
                Return True
            Case Keys.F6
            Case Keys.F7
            Case Keys.F9
            Case Keys.F10
            Case Keys.F11

        End Select

        ' Other keys try date and time entry for the control named ngay first, then cursor
        ' movement, and only then the base handling.
        If ModKeyEvent.NhapNgayGio(KeyData, oTxt, True, ngay.Name) Then
            Return True
        End If

        If ModDiChuyenConTro.DiChuyenConTro(KeyData, oTxt) Then Return True
        Return MyBase.ProcessCmdKey(msg, KeyData)
    End Function

    Private Sub dgvDS_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDS.CellContentClick

    End Sub

    Private Sub frmPhieuTheoDoiLocMau_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Restores the saved column layout keyed by form and grid name, then reads NoiThucHien
        ' from the registry with the current value as the default.
        ModHieuCom.LayDinhDangLuoi(Me.Name & "_" & dgvDS.Name, sDinhDang_)
        sNoiThucHien = ModRegedit.GetRegedit(Me.Name, "NoiThucHien", sNoiThucHien)
        DatDieuKienLoc()
    End Sub

    Private Sub btnThem_Click(sender As Object, e As EventArgs) Handles btnThem.Click
        If bDangNap Then Exit Sub
        ' Adding needs the add right for the department in sMaKK_.
        If Not Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.All_DieuTriNoiTru, sTenQuyen_, ChucNang.Themmoi, "", True, sMaKK_, "", True) Then Exit Sub
        ThemSuaXoa = 1
        modEvvaliaHel.sClearText(pnNoiDung)
        NutBam("2221224")
        SetTrangThaiDieuKhien(False)
        ' Reserves a new malocmau before anything is saved. Loading details for it binds
        ' dtgTheoDoi to that key while the panel stays empty and editable.
        _iMaLocMau = ModConnectData.fSinhMa("theodoilocmau", "malocmau")
        LoadTheoDoi(_iMaLocMau)

    End Sub

    Private Sub btnSua_Click(sender As Object, e As EventArgs) Handles btnSua.Click
        ' Editing needs a record already selected, so _iMaLocMau must be nonzero.
        If bDangNap OrElse _iMaLocMau = 0 Then Exit Sub
        If Not Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.All_DieuTriNoiTru, sTenQuyen_, ChucNang.Sua, "", True, sMaKK_, "", True) Then Exit Sub
        SetTrangThaiDieuKhien(False)
        NutBam("2221224")
        ThemSuaXoa = 2
    End Sub

    Private Sub btnLuu_Click(sender As Object, e As EventArgs) Handles btnLuu.Click
        ' Saving needs both the add and the edit right, whatever the current mode.
        If Not (Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.All_DieuTriNoiTru, sTenQuyen_, ChucNang.Themmoi, "", True, sMaKK_, "", True) AndAlso Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.All_DieuTriNoiTru, sTenQuyen_, ChucNang.Sua, "", True, sMaKK_, "", True)) Then
            Cursor = Cursors.Default
            Exit Sub
        End If
        If bDangNap OrElse _iMaLocMau = 0 Then Exit Sub
        sMsg = ""
        ' The staff code is required. Message 51004 is filled with the caption of lblMaDdTh.
        If txtmanv.Text.Trim = "" Then
            ModHieuCom.DuaRaThongBao(Me, txtmanv, ThongBao.NoiDung(51004, ModHieuSys.LayNhan(lblMaDdTh)))
        Else


            With duLieuLamViec_
                ' In add mode no row exists for the key, so one is created and stamped with ailam
                ' and ngay, the date as text in dd/MM/yyyy HH:mm form. An existing row keeps its
                ' original stamp. The key and the patient codes are rewritten on every save.
                Dim dtDs As DataTable = .LayBangDL("Select * From theodoilocmau Where malocmau = " & _iMaLocMau)
                If dtDs.Rows.Count = 0 Then
                    dtDs.Rows.Add(dtDs.NewRow)
                    dtDs.Rows(0)("ailam") = LrHelperCore.ModHieuHel.AiLam
                    dtDs.Rows(0)("ngay") = LrHelperCore.ModLinhHel.Now.ToString("dd/MM/yyyy HH:mm")
                End If
                dtDs.Rows(0)("malocmau") = _iMaLocMau
                dtDs.Rows(0)("makcb") = LrMaKcb
                dtDs.Rows(0)("makhambenh") = ModHieuSys.ValNull(LrMaKhamBenh)
                dtDs.Rows(0)("madieutri") = ModHieuSys.ValNull(LrMaDieuTri)
                If sMaKK_ <> "" Then dtDs.Rows(0)("makk") = CInt(sMaKK_)

                ' Copies the panel's field values into the row before it is sent.
                modEvvaliaHel.sGetText(dtDs.Rows(0), True, pnNoiDung)

                ' Writes dtDs back to theodoilocmau. On failure the message is shown and the mode
                ' stays unchanged, so the user can correct the fields and save again.
                If Not duLieuLamViec_.CNDLServer(dtDs, "Select * From theodoilocmau", sMsg) Then
                    ModMsgBox.MsgBox(sMsg, _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing, 0)
                Else
                    ModMsgBox.MsgBox("Thực hiện thành công", _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing, 0)
                    ModHieuSys.LayDuLieuLuuVet(dtDs.Rows(0))
                    LrHelperCore.ModQuavoVia.LuuVetNguoiDung(DuLieuLV.PhauThuat, "Lưu thông tin theodoilocmau : " & _iMaLocMau & " -> " & ModHieuSys.LayDuLieuLuuVet(dtDs.Rows(0)), " ")
                    ' Back to browse mode with the list reloaded. This handler sends only the
                    ' theodoilocmau row, not the dtgTheoDoi rows.
                    ThemSuaXoa = 0
                    NutBam("1112113")
                    LoadDanhSach()

                    SetTrangThaiDieuKhien(True)
                End If

            End With
        End If
    End Sub

    Private Sub btnXoa_Click(sender As Object, e As EventArgs) Handles btnXoa.Click
        If bDangNap Then Exit Sub
        If _iMaLocMau = 0 OrElse bDangNap Then Exit Sub
        If Not Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.All_DieuTriNoiTru, sTenQuyen_, ChucNang.Xoa, "", True, sMaKK_, "", True) Then Exit Sub

        ' Deletion goes ahead only when TrangThai returns 0 for the current LrMaKcb.
        If TrangThai(LrMaKcb, 0, , True) <> 0 Then Exit Sub
        If ModMsgBox.MsgBox("Bạn chắc chắn xóa thông tin lọc máu đang chọn ?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Thông báo") = MsgBoxResult.Yes Then
            ' Only the theodoilocmau row with this key is deleted here, and the deletion is
            ' logged.
            duLieuLamViec_.ThucThiSQL("Delete theodoilocmau where malocmau = " & _iMaLocMau, "")
            LrHelperCore.ModQuavoVia.LuuVetNguoiDung(DuLieuLV.PhauThuat, "Xóa thông tin theo dõi lọc máu : " & _iMaLocMau, " ")
            LoadDanhSach()

            If dgvDS.CurrentRow Is Nothing Then
                _iMaLocMau = 0
                modEvvaliaHel.sClearText(pnNoiDung)
                LoadTheoDoi(_iMaLocMau)
                ' No row is left, so the form shows the empty state with the "1122213" button
                ' layout.
                NutBam("1122213")
            Else
                dgvDS.CurrentRow.Selected = True
                ' The list is reloaded first. The form is refilled from the row now selected
                ' in dgvDS.
                dgvDS_RowEnter(dgvDS, New DataGridViewCellEventArgs(0, dgvDS.CurrentRow.Index))
            End If
        End If

    End Sub

    Private Sub btnThoat_Click(sender As Object, e As EventArgs) Handles btnThoat.Click
        If bDangNap Then Exit Sub
        ' Thoát cancels an active add or edit first. Only a second press closes the form.
        If ThemSuaXoa <> 0 Then Huy() Else Me.Close()
    End Sub
    ''' <summary>
    ''' The code must be exactly seven digits from 0 to 4, or nothing changes. The regex removes
    ''' every allowed digit, so any leftover character rejects the code. Characters 6 down to 1 go
    ''' to btnThoat, btnInPhieu, btnXoa, btnLuu, btnSua and btnThem, and character 0 is not used.
    ''' For "1112113", btnThoat gets '3', btnLuu gets '2' and the other four get '1'.
    ''' </summary>
    Private Sub NutBam(Optional ByVal sThietLap As String = "1122223")
        If sThietLap.Length <> 7 OrElse System.Text.RegularExpressions.Regex.Replace(sThietLap, "(0|1|2|3|4)", String.Empty) <> "" Then Exit Sub
        Dim iLeft As Integer = 0
        Dim iTop As Integer = btnThoat.Location.Y
        Dim iW_Space As Integer = 3
        ModHieuCom.DinhViNutBam(sThietLap(6), btnThoat, iLeft, iTop, iW_Space, True)
        ModHieuCom.DinhViNutBam(sThietLap(5), btnInPhieu, iLeft, iTop, iW_Space, True)
        ModHieuCom.DinhViNutBam(sThietLap(4), btnXoa, iLeft, iTop, iW_Space, True)
        ModHieuCom.DinhViNutBam(sThietLap(3), btnLuu, iLeft, iTop, iW_Space, True)
        ModHieuCom.DinhViNutBam(sThietLap(2), btnSua, iLeft, iTop, iW_Space, True)
        ModHieuCom.DinhViNutBam(sThietLap(1), btnThem, iLeft, iTop, iW_Space, True)
    End Sub

    ''' <summary>
    ''' Detail rows come back in ngay order. AutoGenerateColumns is off, so only the grid's own
    ''' columns show. Key 0 is queried too, which clears the grid.
    ''' </summary>
    Private Sub LoadTheoDoi(ByVal malocmau As Integer)
        With duLieuLamViec_
            Dim dt As DataTable = .LayBangDL("Select * From theodoilocmauct Where malocmau = " & malocmau & " order by ngay asc")
            dtgTheoDoi.AutoGenerateColumns = False

            dtgTheoDoi.DataSource = dt
        End With
    End Sub
    ''' <summary>
    ''' The result is kept in oDtDs_ so that F12 can update the layout against the same table. The
    ''' layout is applied after binding.
    ''' </summary>
    Private Sub LoadDanhSach()
        oDtDs_ = duLieuLamViec_.StoredToDatatable("gettheodoilocmau", sMsg, "makcb", SqlDbType.NVarChar, LrMaKcb,
                                                  "makhambenh", SqlDbType.BigInt, ModHieuSys.ValNull(LrMaKhamBenh),
                                                  "madieutri", SqlDbType.BigInt, ModHieuSys.ValNull(LrMaDieuTri),
                                                  "madieutridn", SqlDbType.BigInt, ModHieuSys.ValNull(LrMaDieuTriDN))
        dgvDS.DataSource = oDtDs_
        ModHieuCom.DinhDangLuoi(dgvDS, oDtDs_, sDinhDang_)
    End Sub

    Private Sub dgvDS_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDS.RowEnter
        ' Skips negative indexes, loading, and any active mode, so moving in the list cannot
        ' overwrite unsaved input in the panel.
        If e.RowIndex < 0 OrElse bDangNap OrElse ThemSuaXoa <> 0 Then Exit Sub
        Dim dr As DataRow
        dr = ModDongBoLuoi.GetCurrentRow(dgvDS, e.RowIndex)
        If dr IsNot Nothing Then
            ' Fills the panel from the row, reloads its details and returns to read-only browsing.
            _iMaLocMau = dr.Item("malocmau")
            modEvvaliaHel.sSetText(dr, True, pnNoiDung)
            LoadTheoDoi(_iMaLocMau)
            SetTrangThaiDieuKhien(True)
            NutBam("1112113")
        Else
            _iMaLocMau = 0
            modEvvaliaHel.sClearText(pnNoiDung)
            SetTrangThaiDieuKhien(True)
            LoadTheoDoi(_iMaLocMau)
            NutBam("1122213")
        End If

    End Sub

    Private Sub ucHC_MaKcbChanged(sender As Object, e As uc_HanhChinh.MaKcbChangedEventArgs) Handles ucHC.MaKcbChanged
        ' The code is stored even while loading. Only the list reload is skipped.
        LrMaKcb = e.BanGhi("makcb").ToString
        If bDangNap Then Exit Sub
        LoadDanhSach()
    End Sub

    Private Sub ucHC_KhoaChanged(sender As Object, e As uc_HanhChinh.KhoaChangedEventArgs) Handles ucHC.KhoaChanged
        LrMaKcb = ucHC.LrMaKCB
        ' The khoa value picks which code receives ma. With khoa = KhoaNoiTru, LrMaDieuTri gets ma
        ' and LrMaKhamBenh becomes 0.
        LrMaKhamBenh = If(e.BanGhi("khoa") = KhoaDieuTri.KhoaKham, e.BanGhi("ma"), Nothing)
        LrMaDieuTri = If(e.BanGhi("khoa") = KhoaDieuTri.KhoaNoiTru, e.BanGhi("ma"), Nothing)
        LrMaDieuTriDN = ModHieuSys.ValNothing(e.BanGhi("madieutridn"))
        ' Used by every permission check and written into makk on save.
        sMaKK_ = e.BanGhi("makk").ToString
        If bDangNap Then Exit Sub
        LoadDanhSach()
    End Sub

    Private Sub SetTrangThaiDieuKhien(ByVal bReadOnly As Boolean)
        If bReadOnly Then
            ModGiapSys.SetReadOnly(pnNoiDung, True)
            dtgTheoDoi.ReadOnly = True
        Else
            ' When editable, the detail grid also accepts new rows.
            ModGiapSys.SetReadOnly(pnNoiDung, False, True)
            dtgTheoDoi.ReadOnly = False
            dtgTheoDoi.AllowUserToAddRows = True
        End If

    End Sub
    ''' <summary>
    ''' ThemSuaXoa is reset before dgvDS_RowEnter is called; otherwise that handler would exit at
    ''' once. The panel is then refilled from the current list row, which discards unsaved input.
    ''' </summary>
    Private Sub Huy()
        SetTrangThaiDieuKhien(True)
        ThemSuaXoa = 0
        If dgvDS.CurrentRow Is Nothing Then
            _iMaLocMau = 0
            modEvvaliaHel.sClearText(pnNoiDung)
            LoadTheoDoi(_iMaLocMau)
            NutBam("1122213")
        Else
            dgvDS.CurrentRow.Selected = True
            dgvDS_RowEnter(dgvDS, New DataGridViewCellEventArgs(0, dgvDS.CurrentRow.Index))
        End If
    End Sub
    ''' <summary>
    ''' Read from the registry on load under this form's name.
    ''' </summary>
    Private sNoiThucHien As String = ""
    Private sMaKK_ As String = ""
    ''' <summary>
    ''' Set by the first dirty cell in dtgTheoDoi. From then on, Escape rolls back the detail table
    ''' instead of cancelling the mode.
    ''' </summary>
    Private bDangSuaLuoi As Boolean = False
    Private Sub dtgTheoDoi_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dtgTheoDoi.CurrentCellDirtyStateChanged
        bDangSuaLuoi = True
    End Sub
End Class

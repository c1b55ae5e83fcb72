' A Windows form that lists, adds, edits, copies and deletes rows of cnschandoandieuduong for one
' makcb, optionally narrowed by the exam, treatment and madieutridn ids the caller sets before
' showing it. Load puts the panel in read-only mode, lays out the buttons, formats the grid, loads
' the list and wires text shortcuts, the staff filter read from the registry and the template
' list. bThemSua holds the mode (0 view, 1 add, 2 edit), machandoan_ holds the current row id, and
' bDangNap makes RowEnter ignore events while the grid is being rebound. The save button, F2 and
' copy all go through LuuPhieu, which inserts or updates depending on whether a row with
' machandoan_ already exists.
Imports LrHelperCore
Imports LrPhieuKham
Imports LrSystemCore
Imports LrEnums
Imports LrHelpersKySo
Imports System.Text.RegularExpressions

Partial Public Class frmChanDoanDieuDuong
    Public sMakcb As String = ""
    ''' <summary>
    ''' LoadDanhSach writes each id as SQL null when IsNullOrEmpty reports it empty; LuuPhieu stores
    ''' each id through ValNull.
    ''' </summary>
    Public iMaKhamBenh As Long = 0, iMaDieuTri As Long = 0, iMaDieuTriDN As Long = 0
    '----
    Public sMaKK_ As String = ""

    ''' <summary>
    ''' bThemSua is 1 after Add, 2 after Edit and 0 otherwise; the checkbox, template and RowEnter
    ''' handlers all do nothing in mode 0 or outside the mode they expect.
    ''' </summary>
    Private bThemSua As Integer = 0, machandoan_ As Integer = 0, bDangNap As Boolean = False
    Private oDtDs As DataTable = Nothing
    Private oDtTQ_ As DataTable
    ''' <summary>
    ''' Grid layout spec shared by LayDinhDangLuoi, DinhDangLuoi and CapNhatDinhDang; its first
    ''' entry defines the tenchandoan, ngay and tennv columns.
    ''' </summary>
    Private sDinhDang_ As String() = {";tenchandoan|H=Chẩn đoán|I=0|R|W=200|A=0;ngay|H=Ngày|I=0|R|W=100|S|A=64;tennv|H=Nhân viên|I=0|R|W=150|A=0;",
       "", ""}
    ''' <summary>
    ''' Comma-separated machuyenmon codes, stored in the registry under this form's name and key
    ''' DieuDuong, that become an IN filter on txtMaNV.
    ''' </summary>
    Private sCMDieuDuong_ As String = ""
    ''' <summary>
    ''' Set only by copy, to the id that was selected before a new id is generated.
    ''' </summary>
    Private machandoancu_ As Integer = 0
    ''' <summary>
    ''' F2 saves through the Save button and F12 over the grid updates the stored grid layout. Any
    ''' other key goes to DiChuyenConTro first and only reaches the base handler if that returns
    ''' False.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal KeyData As System.Windows.Forms.Keys) As Boolean
        Dim oGrid As DataGridView = Nothing, oControl = GetActiveControl(Me)
        Select Case KeyData
            Case Keys.F2 : btnLuu.PerformClick() : Return True
            Case Keys.F5
            Case Keys.F12
                If oControl.Name = dtgDanhSach.Name Then ModHieuCom.CapNhatDinhDang(dtgDanhSach, oDtDs, Me.Name & "_" & dtgDanhSach.Name, sDinhDang_)
        End Select
        If DiChuyenConTro(KeyData, oControl) Then Return True
        Return MyBase.ProcessCmdKey(msg, KeyData)
    End Function

    Private Sub frmChanDoanDieuDuong_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        '----
        TrangThai(True)
        ModEvvaliaHel.sClearText(pnNoiDung)
        NutBam("12223")
        ' The stored grid layout is read before LoadDanhSach so that the first binding already
        ' uses it.
        LayDinhDangLuoi(Me.Name & "_" & dtgDanhSach.Name, sDinhDang_)
        LoadDanhSach()
        LayGoTat()
        ' The current empty value is the default, so with no registry entry the staff list stays
        ' unfiltered.
        sCMDieuDuong_ = CStr(GetRegedit(Me.Name, "DieuDuong", sCMDieuDuong_))
        DatDieuKienLoc()
        '----
        LayThuongQuy()
    End Sub
    '==========

    Private Sub btnThem_Click(sender As System.Object, e As System.EventArgs) Handles btnThem.Click
        ' The id is generated now, so no row with that id exists when LuuPhieu runs and the save
        ' becomes an insert.
        If KiemTraDaSoatHSBA() Then Exit Sub
        bThemSua = 1
        ModEvvaliaHel.sClearText(pnNoiDung)
        ' bThemSua is set before TrangThai, so the template combo becomes editable.
        TrangThai(False)
        machandoan_ = fSinhMa("cnschandoandieuduong", "machandoan")
        txtngay.Text = Now.ToString("dd/MM/yyyy HH:mm")
        NutBam("22124")
    End Sub
    Private Sub btnSua_Click(sender As System.Object, e As System.EventArgs) Handles btnSua.Click
        If KiemTraDaSoatHSBA() Then Exit Sub
        ' For an Integer, Nothing equals 0, so editing needs a row to be selected.
        If machandoan_ = Nothing Then Exit Sub
        bThemSua = 2
        TrangThai(False)
        NutBam("22124")
    End Sub
    Private Sub btnLuu_Click(sender As System.Object, e As System.EventArgs) Handles btnLuu.Click
        LuuPhieu()
    End Sub
    Private Sub btnXoa_Click(sender As System.Object, e As System.EventArgs) Handles btnXoa.Click
        If KiemTraDaSoatHSBA() Then Exit Sub
        If MsgBox("Bạn chắc chắn xóa thông tin chẩn đoán đang chọn ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Thông báo") = MsgBoxResult.Yes Then
            Dim sLoi As String = ""
            ' The delete uses only the id, and on success the list reloads; bThemSua is reset
            ' whether or not the user confirmed.
            duLieuLamViec_.ThucThiSQL("Delete cnschandoandieuduong where machandoan = " & machandoan_, sLoi)
            If sLoi <> "" Then
                MsgBox(sLoi, _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                '----
                LuuVetNguoiDung(DuLieuLV.Them, "Xóa thông tin chẩn đoán ĐD : " & machandoan_ & " của bệnh nhân " & sMakcb)
                LoadDanhSach()
            End If
        End If
        bThemSua = 0
    End Sub
    Private Sub btnThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThoat.Click
        ' In view mode the button closes the form; in add or edit mode it cancels instead.
        If bThemSua = 0 Then Me.Close() Else Huy()
    End Sub
    '----------
    Public Sub Huy()
        bDangNap = True
        ' bThemSua has to be 0 before the RowEnter call below, or the handler ignores the row.
        bThemSua = 0
        bDangNap = False
        ' Cancelling reloads the selected row into the panel, which discards unsaved edits.
        dtgDanhSach_RowEnter(dtgDanhSach, New DataGridViewCellEventArgs(0, If(dtgDanhSach.CurrentRow Is Nothing, 0, dtgDanhSach.CurrentRow.Index)))
    End Sub
    ''' <summary>
    ''' Skipped while the grid is being rebound and in add or edit mode, so typed input is never
    ''' overwritten. A row found at the index fills the panel and makes it read-only; no row clears
    ''' the panel and resets machandoan_ to 0.
    ''' </summary>
    Private Sub dtgDanhSach_RowEnter(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgDanhSach.RowEnter
        Dim orow As DataRow = Nothing
        If e.RowIndex >= 0 AndAlso Not bDangNap AndAlso bThemSua = 0 Then
            orow = GetCurrentRow(dtgDanhSach, e.RowIndex)
            If orow IsNot Nothing Then
                machandoan_ = CInt(orow("machandoan"))
                sSetText(orow, True, pnNoiDung)
                NutBam("11213")
                TrangThai(True)
            Else
                machandoan_ = 0
                ModEvvaliaHel.sClearText(pnNoiDung)
                TrangThai(True)
                NutBam("12223")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Takes a five-digit code of the digits 0 to 4, one digit per button. The buttons are passed
    ''' from Thoat back to Them, then btnSaoChep always with "1", and every call shares the same
    ''' iTamLeft, iTamTop and iTamView variables.
    ''' </summary>
    Private Sub NutBam(Optional ByVal sThietLap As String = "11223")
        '11223 : Thêm - Sửa - Lưu - Xóa - Thoát
        If sThietLap.Length <> 5 OrElse Regex.Replace(sThietLap, "(0|1|2|3|4)", String.Empty) <> "" Then Exit Sub
        Dim iTamLeft As Integer = 0, iTamTop As Integer = btnThoat.Location.Y, iTamView As Integer = 3
        DinhViNutBam(sThietLap(4), btnThoat, iTamLeft, iTamTop, iTamView)
        DinhViNutBam(sThietLap(3), btnXoa, iTamLeft, iTamTop, iTamView)
        DinhViNutBam(sThietLap(2), btnLuu, iTamLeft, iTamTop, iTamView)
        DinhViNutBam(sThietLap(1), btnSua, iTamLeft, iTamTop, iTamView)
        DinhViNutBam(sThietLap(0), btnThem, iTamLeft, iTamTop, iTamView)
        DinhViNutBam("1", btnSaoChep, iTamLeft, iTamTop, iTamView)
    End Sub
    Public Sub LoadDanhSach()
        ' Changing DataSource raises RowEnter; bDangNap keeps those events from loading the panel
        ' halfway through the bind.
        bDangNap = True
        Dim sSQL As String = "", sLoi As String = ""
        ' Rows belong to this makcb. When both visit pelrimex are empty, every row shows. Rows with
        ' neither id always show. Otherwise a row must match the exam id or the treatment id.
        ' madieutridn filters the same way.
        sSQL = (<sql>
                                Select b1.*, tennv
                                From cnschandoandieuduong b1 (Nolock)
                                    Join dmnhanvien b2 On b2.manv = b1.manv
                                Where makcb = '<%= Replace(sMakcb, "'", "''") %>'
                                    AND ((<%= If(IsNullOrEmpty(iMaKhamBenh), "null", iMaKhamBenh) %> IS NULL AND <%= If(IsNullOrEmpty(iMaDieuTri), "null", iMaDieuTri) %> IS NULL)
                                     OR (b1.makhambenh IS NULL AND b1.madieutri IS NULL)
                                     OR (NOT <%= If(IsNullOrEmpty(iMaKhamBenh), "null", iMaKhamBenh) %> IS NULL AND b1.makhambenh = <%= If(IsNullOrEmpty(iMaKhamBenh), "null", iMaKhamBenh) %>)
                                     OR (NOT <%= If(IsNullOrEmpty(iMaDieuTri), "null", iMaDieuTri) %> IS NULL AND b1.madieutri = <%= If(IsNullOrEmpty(iMaDieuTri), "null", iMaDieuTri) %>))
	                               AND (<%= If(IsNullOrEmpty(iMaDieuTriDN), "null", iMaDieuTriDN) %> IS NULL OR b1.madieutridn IS NULL OR b1.madieutridn = <%= If(IsNullOrEmpty(iMaDieuTriDN), "null", iMaDieuTriDN) %>)
                                Order By b1.ngay
                            </sql>).Value
        oDtDs = duLieuLamViec_.LayBangDL(sSQL, sLoi)
        ' bDangNap is cleared before exiting so later row changes still load the panel.
        If sLoi <> "" Then MsgBox(sLoi, _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : bDangNap = False : Exit Sub
        ModHieuCom.DinhDangLuoi(dtgDanhSach, oDtDs, sDinhDang_)
        dtgDanhSach.DataSource = oDtDs
        bDangNap = False
        ' Selects the row with the current id again after a reload. Example: if id 57 is at table
        ' index 3, RowEnter gets 3; if there is no match, index 0 is used when the table has rows.
        Dim oRows() As DataRow = oDtDs.Select("machandoan = " & machandoan_)
        If oRows.Length > 0 Then
            Dim k As Integer = oDtDs.Rows.IndexOf(oRows(0))
            If k > 0 Then
                dtgDanhSach_RowEnter(dtgDanhSach, New DataGridViewCellEventArgs(0, k))
            Else
                dtgDanhSach_RowEnter(dtgDanhSach, New DataGridViewCellEventArgs(0, 0))
            End If
        Else
            If oDtDs IsNot Nothing AndAlso oDtDs.Rows.Count > 0 Then
                dtgDanhSach_RowEnter(dtgDanhSach, New DataGridViewCellEventArgs(0, 0))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each goal's text and date boxes for goals 2 to 4 are editable only while that goal's sd
    ''' checkbox is checked and the form is not read-only. The template combo is editable only in
    ''' add mode, so bThemSua must already be set when this runs.
    ''' </summary>
    Private Sub TrangThai(ByVal bReadOnly As Boolean)
        SetReadOnly(pnNoiDung, bReadOnly)
        chkhtmuctieu1.Enabled = Not bReadOnly
        ' Example: unchecked gives ReadOnly True in either mode; checked with bReadOnly False
        ' gives ReadOnly False.
        txtmuctieu2.ReadOnly = Not chksdmuctieu2.Checked OrElse (chksdmuctieu2.Checked AndAlso bReadOnly)
        txtngayhtmuctieu2.ReadOnly = Not chksdmuctieu2.Checked OrElse (chksdmuctieu2.Checked AndAlso bReadOnly)
        chkhtmuctieu2.Enabled = chksdmuctieu2.Checked AndAlso (chksdmuctieu2.Checked AndAlso Not bReadOnly)
        txtmuctieu3.ReadOnly = Not chksdmuctieu3.Checked OrElse (chksdmuctieu3.Checked AndAlso bReadOnly)
        txtngayhtmuctieu3.ReadOnly = Not chksdmuctieu3.Checked OrElse (chksdmuctieu3.Checked AndAlso bReadOnly)
        chkhtmuctieu3.Enabled = chksdmuctieu3.Checked AndAlso (chksdmuctieu3.Checked AndAlso Not bReadOnly)
        txtmuctieu4.ReadOnly = Not chksdmuctieu4.Checked OrElse (chksdmuctieu4.Checked AndAlso bReadOnly)
        txtngayhtmuctieu4.ReadOnly = Not chksdmuctieu4.Checked OrElse (chksdmuctieu4.Checked AndAlso bReadOnly)
        chkhtmuctieu4.Enabled = chksdmuctieu4.Checked AndAlso (chksdmuctieu4.Checked AndAlso Not bReadOnly)
        chksdmuctieu2.Enabled = Not bReadOnly
        chksdmuctieu3.Enabled = Not bReadOnly
        chksdmuctieu4.Enabled = Not bReadOnly
        cboThuongQuy.ReadOnly = Not bThemSua = 1
    End Sub

    Private Sub chksdmuctieu2_CheckedChanged(sender As Object, e As EventArgs) Handles chksdmuctieu2.CheckedChanged
        ' Returns in view mode, so loading a row that changes the checkbox does not alter control
        ' states; TrangThai handles those.
        If bThemSua = 0 Then Exit Sub
        txtmuctieu2.ReadOnly = Not chksdmuctieu2.Checked
        chkhtmuctieu2.Enabled = chksdmuctieu2.Checked
    End Sub
    Private Sub chksdmuctieu3_CheckedChanged(sender As Object, e As EventArgs) Handles chksdmuctieu3.CheckedChanged
        If bThemSua = 0 Then Exit Sub
        txtmuctieu3.ReadOnly = Not chksdmuctieu3.Checked
        chkhtmuctieu3.Enabled = chksdmuctieu3.Checked
    End Sub
    Private Sub chksdmuctieu4_CheckedChanged(sender As Object, e As EventArgs) Handles chksdmuctieu4.CheckedChanged
        If bThemSua = 0 Then Exit Sub
        txtmuctieu4.ReadOnly = Not chksdmuctieu4.Checked
        chkhtmuctieu4.Enabled = chksdmuctieu4.Checked
    End Sub
    ''' <summary>
    ''' Loads one shortcut table from spgetdmgotat, passing DBNull instead of the user id for
    ''' admins, and gives it to all five text boxes with tengotat as the key column and tendaydu as
    ''' the name column. On failure it shows a message and no box gets shortcuts.
    ''' </summary>
    Private Sub LayGoTat()
        Dim sLoi As String = "", oDtdm As DataTable = duLieuLamViec_.StoredToDatatable("spgetdmgotat", sLoi, _
                            "manv", SqlDbType.NVarChar, If(IsAdmin(), DBNull.Value, iNguoiDungID_), _
                            "manoisudung", SqlDbType.Int, NoiSuDungGoTat.PhieuChanDoanDieuDuong)
        If oDtdm Is Nothing OrElse sLoi <> "" Then ThongBao.Hien(52800, sLoi) : Exit Sub
        'Chẩn đoán
        txttenchandoan.LrGoTatDt = oDtdm
        txttenchandoan.LrGoTatCotKhoa = "tengotat"
        txttenchandoan.LrGoTatCotTen = "tendaydu"
        'Mục tiêu 1
        txtmuctieu1.LrGoTatDt = oDtdm
        txtmuctieu1.LrGoTatCotKhoa = "tengotat"
        txtmuctieu1.LrGoTatCotTen = "tendaydu"
        'Mục tiêu 2
        txtmuctieu2.LrGoTatDt = oDtdm
        txtmuctieu2.LrGoTatCotKhoa = "tengotat"
        txtmuctieu2.LrGoTatCotTen = "tendaydu"
        'Mục tiêu 3
        txtmuctieu3.LrGoTatDt = oDtdm
        txtmuctieu3.LrGoTatCotKhoa = "tengotat"
        txtmuctieu3.LrGoTatCotTen = "tendaydu"
        'Mục tiêu 4
        txtmuctieu4.LrGoTatDt = oDtdm
        txtmuctieu4.LrGoTatCotKhoa = "tengotat"
        txtmuctieu4.LrGoTatCotTen = "tendaydu"
    End Sub
    Private Sub DatDieuKienLoc()
        ' Example: "3,7" produces the filter "machuyenmon IN (3,7)"; an empty value clears both
        ' the filter and the extra key.
        If sCMDieuDuong_ <> "" Then
            txtMaNV.LrKhoaBoSung = sCMDieuDuong_
            txtMaNV.LrDieuKienLoc = "machuyenmon IN (" & sCMDieuDuong_ & ")"
        Else
            txtMaNV.LrKhoaBoSung = ""
            txtMaNV.LrDieuKienLoc = ""
        End If
    End Sub

    Private Sub chkhtmuctieu1_CheckedChanged(sender As Object, e As EventArgs) Handles chkhtmuctieu1.CheckedChanged
        ' Only in add or edit mode: checking stamps the current time and unchecking clears it, so
        ' loading a row keeps the stored dates.
        If bThemSua = 0 Then Exit Sub
        If chkhtmuctieu1.Checked Then
            txtngayhtmuctieu1.Text = Now.ToString("dd/MM/yyyy HH:mm")
        Else
            txtngayhtmuctieu1.Text = ""
        End If
    End Sub
    Private Sub chkhtmuctieu2_CheckedChanged(sender As Object, e As EventArgs) Handles chkhtmuctieu2.CheckedChanged
        If bThemSua = 0 Then Exit Sub
        If chkhtmuctieu2.Checked Then
            txtngayhtmuctieu2.Text = Now.ToString("dd/MM/yyyy HH:mm")
        Else
            txtngayhtmuctieu2.Text = ""
        End If
    End Sub
    Private Sub chkhtmuctieu3_CheckedChanged(sender As Object, e As EventArgs) Handles chkhtmuctieu3.CheckedChanged
        If bThemSua = 0 Then Exit Sub
        If chkhtmuctieu3.Checked Then
            txtngayhtmuctieu3.Text = Now.ToString("dd/MM/yyyy HH:mm")
        Else
            txtngayhtmuctieu3.Text = ""
        End If
    End Sub
    Private Sub chkhtmuctieu4_CheckedChanged(sender As Object, e As EventArgs) Handles chkhtmuctieu4.CheckedChanged
        If bThemSua = 0 Then Exit Sub
        If chkhtmuctieu4.Checked Then
            txtngayhtmuctieu4.Text = Now.ToString("dd/MM/yyyy HH:mm")
        Else
            txtngayhtmuctieu4.Text = ""
        End If
    End Sub
    Private Sub lblDieuDuong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDieuDuong.Click
        ' Admins only, and only with Ctrl held: picking specialties from a checked list saves the
        ' choice to the registry and applies the staff filter at once.
        If Not IsAdmin() Then ThongBao.Hien(51009) : Return
        If Control.ModifierKeys = Keys.Control Then
            Dim sLoi As String = "", oDt As DataTable = duLieuLamViec_.StoredToDatatable("spgetdmchuyenmon", sLoi)
            If oDt Is Nothing OrElse sLoi <> "" Then ThongBao.Hien(52511, sLoi) : Return
            Dim oFrm As New frmNhapGiaTri("Thiết lập chuyên môn", NhapGiaTri.CheckedListbox, "Chọn:", sCMDieuDuong_, oDt, "machuyenmon,tenchuyenmon,chon", "", Nothing, False, True, Me.Name & sender.Name, "●", True)
            If oFrm.ShowDialog() = Windows.Forms.DialogResult.OK Then sCMDieuDuong_ = oFrm.GiaTri.ToString() : SetRegedit(Me.Name, "DieuDuong", sCMDieuDuong_) : DatDieuKienLoc()
        End If
    End Sub
    Private Sub btnSaoChep_Click(sender As Object, e As EventArgs) Handles btnSaoChep.Click
        ' Copies the panel as it is into a new row, blocked after discharge registration or by the
        ' HSBA check. A new id, the current time and the current user replace the old values, so
        ' LuuPhieu inserts instead of updating; add mode is not needed.
        If New TrangThaiBN(sMakcb).DangKyRaVien Then MsgBox("Bệnh nhân đã đăng ký ra viện !", _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Exit Sub
        If KiemTraDaSoatHSBA() Then Exit Sub
        If MessageBox.Show("Bạn có muốn sao chép chẩn đoán đang chọn ? ", "Sao chép phiếu", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then Exit Sub
        machandoancu_ = machandoan_
        machandoan_ = fSinhMa("cnschandoandieuduong", "machandoan")
        txtngay.Text = Now.ToString("dd/MM/yyyy HH:mm")
        txtMaNV.LrGiaTri(False) = iNguoiDungID_
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        LuuPhieu()
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
    Public Sub LuuPhieu()
        ' An id of 0 means no row is selected or created, so nothing is saved.
        If machandoan_ = 0 Then Exit Sub
        If txttenchandoan.Text.Trim = "" Then MsgBox("Không được để trống " & LayNhan(lblChanDoan).ToUpper, MsgBoxStyle.Exclamation, "Thông báo") : Exit Sub
        If txtMaNV.Text.Trim = "" Then MsgBox("Không được để trống " & LayNhan(lblDieuDuong).ToUpper, MsgBoxStyle.Exclamation, "Thông báo") : Exit Sub
        ' The HopLe check on txtngay runs after both empty-field checks.
        If Not txtngay.HopLe(True) Then Exit Sub
        Dim oDt As DataTable, sSQLDataTable As String, sLoi As String = ""
        oDt = duLieuLamViec_.LayBangDL("Select * From cnschandoandieuduong Where machandoan = " & machandoan_, sLoi)
        If oDt Is Nothing OrElse sLoi <> "" Then MsgBox(sLoi, _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Exit Sub
        ' With no stored row the save becomes an insert; ailam is set only there, so an edit keeps
        ' its stored value.
        If oDt.Rows.Count = 0 Then
            oDt.Rows.Add(oDt.NewRow())
            oDt.Rows(0).Item("ailam") = AiLam()
        End If
        ' The visit pelrimex are rewritten on every save from the values the caller passed in.
        oDt.Rows(0).Item("madieutri") = ValNull(iMaDieuTri)
        oDt.Rows(0).Item("madieutridn") = ValNull(iMaDieuTriDN)
        oDt.Rows(0).Item("makhambenh") = ValNull(iMaKhamBenh)
        oDt.Rows(0).Item("machandoan") = machandoan_
        oDt.Rows(0).Item("makcb") = sMakcb
        ' Panel fields are copied over the row after the ids are set.
        sGetText(oDt.Rows(0), True, pnNoiDung)
        ' The audit text is built from the row before it is written.
        sSQLDataTable = LayDuLieuLuuVet(oDt.Rows(0), "Chẩn đoán điều dưỡng", Nothing)
        If Not duLieuLamViec_.CNDatatable(oDt, "cnschandoandieuduong", sLoi) Then MsgBox(sLoi, _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Exit Sub
        ' Clearing the template selection lets the next add start without a template.
        cboThuongQuy.SelectedIndex = -1
        MsgBox("Thực hiện thành công", _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        LuuVetNguoiDung(DuLieuLV.Them, sSQLDataTable, Me.Name)
        '----
        bThemSua = 0
        NutBam("11214")
        LoadDanhSach()
        TrangThai(True)
        bThemSua = 0
    End Sub
    Private Sub LayThuongQuy()
        Dim sLoi As String = ""
        Dim sSQL As String = (<sql>
                                SELECT b1.*, b2.tennv
                                FROM cnschandoanthuongquy b1 (Nolock)
	                                LEFT JOIN dbo.dmnhanvien b2 ON b2.manv = b1.manv
                            </sql>).Value
        ' Loads every template; the row filter below narrows what the combo shows.
        oDtTQ_ = duLieuLamViec_.LayBangDL(sSQL)
        If oDtTQ_ Is Nothing OrElse sLoi <> "" Then ThongBao.Hien(52303, sLoi) : Exit Sub
        cboThuongQuy.DisplayMember = "tenmau"
        cboThuongQuy.ValueMember = "machandoantq"
        ' Example: sMaKK_ "12" gives "dungchung = 1 OR makk = 12"; a non-numeric or empty value
        ' shows only shared templates, which keeps text out of the filter expression.
        oDtTQ_.DefaultView.RowFilter = If(IsNumeric(sMaKK_), "dungchung = 1 OR makk = " & sMaKK_, "dungchung = 1")
        cboThuongQuy.DataSource = oDtTQ_.DefaultView
        cboThuongQuy.SelectedIndex = -1
    End Sub

    Private Sub cboThuongQuy_ValueChanged(sender As Object, e As LrSystemCore.LrComboBoxValueChangedEventArgs) Handles cboThuongQuy.ValueChanged
        ' A picked template fills the panel only in add mode and never during a reload.
        If bDangNap OrElse cboThuongQuy.ReadOnly OrElse Not bThemSua = 1 Then Exit Sub
        Dim orow As DataRow = cboThuongQuy.SelectedItem
        If orow IsNot Nothing Then sSetText(orow, True, pnNoiDung)
    End Sub
    Private Sub ptbThuongQuy_Click(sender As Object, e As EventArgs) Handles ptbThuongQuy.Click
        ' Requires permission to add templates before the template editor opens; the template list
        ' is reloaded afterwards so changes appear in the combo.
        If Not CheckQuyen(LoaiQuyen.Linh, "QuyenKhaiBaoChanDoanDDThuongQuy", ChucNang.Them, , True, , , True) Then Exit Sub
        Dim oFrm As New frmCDDDThuongQuy
        oFrm.sMaKk_ = sMaKK_
        OpenNewForm(oFrm, , True)
        '----Nạp lại thường quy
        LayThuongQuy()
    End Sub

    ''' <summary>
    ''' Returns True, after showing a message, when changes must be blocked: a query error, a PDF
    ''' already exported in dangkyravien, or a confirmed PhieuCNS entry for this makcb and keymau.
    ''' RETURN after the first match makes the batch yield exactly one row, with ma set to 0 or 1.
    ''' </summary>
    Private Function KiemTraDaSoatHSBA() As Boolean
        Dim sSQL As String = "", sLoi As String = ""
        sSQL = <sql>
                                IF EXISTS (SELECT TOP 1 1 FROM dbo.dangkyravien d1 WHERE d1.xuatpdf = 1 AND d1.makcb = '<%= Replace(sMakcb, "'", "''") %>')
                                BEGIN
                                    SELECT N'Bệnh nhân đã xuất pdf.Vui lòng kiểm tra lại' thongbao, 1 ma
	                                RETURN
                                END
                                IF EXISTS (SELECT TOP 1 1 FROM dbo.thongtinmaubenhanjson d1 WHERE d1.xacnhan = 1 AND d1.ham = 'PhieuCNS' AND d1.makcb = '<%= Replace(sMakcb, "'", "''") %>' AND keymau = '<%= Replace(sMaKK_, "'", "''") %>')
                                BEGIN
                                    SELECT N'Khoa đã soát HSBA phiếu CNS.Vui lòng kiểm tra lại' thongbao, 1 ma
	                                RETURN
                                END
                                SELECT N'' thongbao, 0 ma
                            </sql>.Value()
        Dim oDt As DataTable = duLieuLamViec_.LayBangDL(sSQL, sLoi)
        If sLoi <> "" Then
            MsgBox(sLoi, _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return True
        ElseIf oDt.Rows(0)("ma") = 1 Then
            MsgBox(oDt.Rows(0)("thongbao").ToString, _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return True
        Else
            Return False
        End If
    End Function

End Class

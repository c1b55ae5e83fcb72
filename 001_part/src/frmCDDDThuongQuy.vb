' Maintains the diagnosis templates stored in cnschandoanthuongquy for the department chosen in
' cboKhoa, plus rows marked dungchung. Load fills the department combo, then calls LoadDanhSach,
' which queries the rows, binds the grid and replays dtgDanhSach_RowEnter so the panel shows the
' selected record and machandoan_ holds its id. Add, edit, save, delete and cancel all work from
' machandoan_ and the mode flag bThemSua, and LuuPhieu writes the panel back through sGetText.
' bDangNap is raised while the list is rebuilt so that row and combo events do not reload or
' overwrite the panel partway through.
Imports LrSystemCore
Imports LrHelperCore
Imports System.Xml.Linq

Public Class frmCDDDThuongQuy
    ''' <summary>
    ''' Department to preselect on load; when left empty, the first department in the combo is
    ''' selected instead.
    ''' </summary>
    Public sMaKk_ As String = ""
    ''' <summary>
    ''' bThemSua is the mode: 0 viewing, 1 adding, 2 editing. machandoan_ is the id of the record
    ''' shown or being created, and 0 means none, which blocks saving and editing.
    ''' </summary>
    Dim bThemSua As Integer = 0, machandoan_ As Integer = 0
    ''' <summary>
    ''' bDangNap marks a list reload in progress so RowEnter and the combo handler ignore their
    ''' events; oDtDs is the table currently bound to the grid.
    ''' </summary>
    Dim bDangNap As Boolean = False, oDtDs As DataTable = Nothing
    ''' <summary>
    ''' Column layout for the grid, replaced on load by the layout saved under the form and grid
    ''' name and updated through F12.
    ''' </summary>
    Dim sDinhDang_ As String() = {";tenchandoan|H=Chẩn đoán|I=0|R|W=200|A=0;" & _
                                "ngay|H=Ngày|I=0|R|W=100|S|A=64;" & _
                                "tennv|H=Nhân viên|I=0|R|W=150|A=0;", "", ""}
    Dim machandoancu_ As Integer = 0
    ''' <summary>
    ''' F2 saves by clicking btnLuu; F12 on the grid updates that grid's column layout. Every key,
    ''' including F5 which has no action of its own, then goes to DiChuyenConTro for cursor movement
    ''' before reaching the base handler.
    ''' </summary>
    Protected Overloads Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal KeyData As Keys) As Boolean
        Dim dtgDanhSach_ As DataGridView = Nothing
        Dim oControlActive As Object
        oControlActive = GetActiveControl(Me)
        Select Case KeyData
            Case Keys.F2
                btnLuu.PerformClick()
                Return True
            Case Keys.F5
            Case Keys.F12
                If oControlActive.Name = dtgDanhSach.Name Then CapNhatDinhDang(dtgDanhSach, oDtDs, Name & "_" & dtgDanhSach.Name, sDinhDang_, 0, "dgvc")
        End Select
        If DiChuyenConTro(KeyData, oControlActive, False, Nothing, Nothing, Nothing, False) Then Return True
        Return MyBase.ProcessCmdKey(msg, KeyData)
    End Function
    Private Sub frmChanDoanDieuDuong_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starts read-only with an empty panel and the same button pattern RowEnter uses when no
        ' row is found.
        TrangThai(True)
        sClearText(pnNoiDung)
        NutBam("12223")
        LayDinhDangLuoi(Name & "_" & dtgDanhSach.Name, sDinhDang_)
        Dim sError As String = ""
        ' If the department query fails, the handler exits early, so neither the list nor the text
        ' shortcuts are loaded.
        Dim dt As DataTable = duLieuLamViec_.StoredToDatatable("spgetdmkksd", sError, "maloaikk", SqlDbType.NVarChar, "2", "thietlap", SqlDbType.NVarChar, "18,19")
        If dt Is Nothing OrElse sError <> "" Then
            ThongBao.Hien(52852, sError)
            Exit Sub
        End If
        cboKhoa.ValueMember = "makk"
        cboKhoa.DisplayMember = "tenkk"
        cboKhoa.DataSource = dt
        ' SelectedIndex 0 relies on the procedure returning at least one department.
        If sMaKk_ = "" Then
            cboKhoa.SelectedIndex = 0
        Else
            cboKhoa.SelectedValue = sMaKk_
        End If

        LoadDanhSach()
        LayGoTat()
    End Sub
    Private Sub btnThem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThem.Click
        If cboKhoa.SelectedValue Is Nothing Then
            MsgBox("Chưa chọn khoa khai báo", _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Permission is checked against the chosen department, which is also the department
        ' LuuPhieu stamps on the new row.
        If Not CheckQuyen(10, "QuyenKhaiBaoChanDoanDDThuongQuy", 1, "", , cboKhoa.SelectedValue) Then Exit Sub
        bThemSua = 1
        sClearText(pnNoiDung)
        TrangThai(False)
        ' The id is generated before saving, so LuuPhieu finds no existing row with it and inserts
        ' one.
        machandoan_ = fSinhMa("cnschandoanthuongquy", "machandoantq")
        NutBam("22124")
    End Sub
    Private Sub btnSua_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSua.Click
        If dtgDanhSach.CurrentRow Is Nothing OrElse dtgDanhSach.CurrentRow.DataBoundItem Is Nothing Then Exit Sub
        Dim sError As String = "", oRow As DataRow = CType(dtgDanhSach.CurrentRow.DataBoundItem, System.Data.DataRowView).Row
        ' For this facility code, only the row's creator (manv) or an admin may edit; for others
        ' the permission check below is the only gate.
        If {"31168"}.Contains(sMaCoSoKCB) AndAlso oRow("manv") <> iNguoiDungID_ AndAlso Not IsAdmin() Then
            MsgBox("Bạn không phải người tạo phiếu này, không thể sửa!", vbExclamation, "Thông báo")
            Exit Sub
        End If
        If Not CheckQuyen(10, "QuyenKhaiBaoChanDoanDDThuongQuy", 1, "", , oRow("makk")) Then Exit Sub
        bThemSua = 2
        ' machandoan_ comes from RowEnter for the current row; when it is 0 the panel is not
        ' unlocked.
        If machandoan_ = 0 Then Exit Sub
        TrangThai(False)
        NutBam("22124")
    End Sub
    Private Sub btnLuu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLuu.Click
        LuuPhieu()
    End Sub
    Private Sub btnXoa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXoa.Click
        If dtgDanhSach.CurrentRow Is Nothing OrElse dtgDanhSach.CurrentRow.DataBoundItem Is Nothing Then Exit Sub
        Dim sError As String = "", oRow As DataRow = CType(dtgDanhSach.CurrentRow.DataBoundItem, System.Data.DataRowView).Row
        If {"31168"}.Contains(sMaCoSoKCB) AndAlso oRow("manv") <> iNguoiDungID_ AndAlso Not IsAdmin() Then
            MsgBox("Bạn không phải người tạo phiếu này, không thể xóa!", vbExclamation, "Thông báo")
            Exit Sub
        End If
        If Not CheckQuyen(10, "QuyenKhaiBaoChanDoanDDThuongQuy", 1, "", , oRow("makk")) Then Exit Sub
        If MsgBox("Bạn chắc chắn xóa thông tin chẩn đoán đang chọn ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Thông báo") = MsgBoxResult.Yes Then

            ' Deletes by machandoan_, the id RowEnter took from the current row, not by an id read
            ' from oRow.
            duLieuLamViec_.ThucThiSQL("Delete cnschandoanthuongquy where machandoantq = " & machandoan_, sError)
            If sError <> "" Then
                MsgBox(sError, _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                LuuVetNguoiDung(2, "Xóa thông tin chẩn đoán ĐD thường quy : " & machandoan_, " ", 0)

                ' The reload no longer finds the deleted id, so it falls back to the first row, if
                ' any.
                LoadDanhSach()
            End If
        End If
        ' Runs whether or not the user confirmed the deletion.
        bThemSua = 0
    End Sub
    Private Sub btnThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThoat.Click
        ' While adding or editing, Thoat acts as cancel and the form stays open.
        If bThemSua <> 0 Then
            Call Huy()
            Exit Sub
        End If
        Me.Close()
    End Sub
    Public Sub Huy()
        bDangNap = True

        bThemSua = 0
        bDangNap = False
        ' With the mode back at 0, replaying RowEnter on the current row reloads its stored values
        ' into the panel, discarding edits, and restores the view buttons; with no current row,
        ' index 0 is used.
        dtgDanhSach_RowEnter(dtgDanhSach, New DataGridViewCellEventArgs(0, If(dtgDanhSach.CurrentRow Is Nothing, 0, dtgDanhSach.CurrentRow.Index)))
    End Sub
    Private Sub dtgDanhSach_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgDanhSach.RowEnter
        ' Ignored during reloads and while adding or editing, so moving through the grid never
        ' overwrites unsaved input.
        If e.RowIndex < 0 OrElse bDangNap OrElse bThemSua <> 0 Then Exit Sub

        Dim r As DataRow = GetCurrentRow(dtgDanhSach, e.RowIndex)
        If Not r Is Nothing Then
            machandoan_ = r("machandoantq")
            sSetText(r, True, pnNoiDung)
            NutBam("11213")
            TrangThai(True)
        Else
            machandoan_ = 0
            sClearText(pnNoiDung)
            TrangThai(True)
            NutBam("12223")
        End If
    End Sub
    ''' <summary>
    ''' Each of the five digits 0 to 4 goes to one button: position 0 btnThem, 1 btnSua, 2 btnLuu, 3
    ''' btnXoa, 4 btnThoat. Any other length or character leaves the buttons unchanged. Across the
    ''' patterns used here, 1 marks the buttons for the current state; for example, 22124 in edit
    ''' mode gives 1 only to btnLuu.
    ''' </summary>
    Private Sub NutBam(Optional ByVal sThietLap As String = "11223")
        If sThietLap.Length <> 5 OrElse System.Text.RegularExpressions.Regex.Replace(sThietLap, "(0|1|2|3|4)", String.Empty) <> "" Then Exit Sub
        ' Buttons are placed from btnThoat back to btnThem, starting on btnThoat's row, with the
        ' same position variables passed to each DinhViNutBam call.
        Dim posX_ As Integer = 0, posY_ = btnThoat.Location.Y, angC_ = 3
        DinhViNutBam(sThietLap(4), btnThoat, posX_, posY_, angC_)
        DinhViNutBam(sThietLap(3), btnXoa, posX_, posY_, angC_)
        DinhViNutBam(sThietLap(2), btnLuu, posX_, posY_, angC_)
        DinhViNutBam(sThietLap(1), btnSua, posX_, posY_, angC_)
        DinhViNutBam(sThietLap(0), btnThem, posX_, posY_, angC_)
    End Sub
    Public Sub LoadDanhSach()
        bDangNap = True
        Dim sError As String = "", sSQL As String
        Dim oRow_() As DataRow = Nothing
        ' Value joins the text added to the XElement, so the pieces form one SQL string.
        Dim sSQL2 As New XElement("sql")
        sSQL2.Add("
                                Select b1.*, tennv
                                From cnschandoanthuongquy b1 (Nolock)
                                    Join dmnhanvien b2 On b2.manv = b1.manv
                               WHERE ")
        ' With department value V as ValNull writes it, the filter reads "b1.makk =V OR dungchung
        ' = 1 OR b1.makk = V", which gives that department's rows plus shared rows. When the value
        ' is DBNull, only "dungchung = 1 OR b1.makk = Null" remains.
        sSQL2.Add(IIf(IsDBNull(cboKhoa.SelectedValue), "  ", "b1.makk =" & ValNull(cboKhoa.SelectedValue) & " OR "))
        sSQL2.Add(" dungchung = 1 OR b1.makk = ")
        sSQL2.Add(IIf(IsDBNull(cboKhoa.SelectedValue), " Null ", ValNull(cboKhoa.SelectedValue)))
        sSQL = sSQL2.Value

        oDtDs = duLieuLamViec_.LayBangDL(sSQL, sError)
        If sError <> "" Then
            MsgBox(sError, _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            bDangNap = False
            Exit Sub
        End If

        DinhDangLuoi(dtgDanhSach, oDtDs, sDinhDang_)
        dtgDanhSach.DataSource = oDtDs
        ' Cleared before reselection so the RowEnter calls below are not ignored.
        bDangNap = False
        ' Reselects the record shown before the reload, for example after saving, and otherwise
        ' falls back to the first row. The position used is the row's index in oDtDs.
        oRow_ = oDtDs.Select("machandoantq = " & machandoan_)
        If oRow_.Length > 0 Then
            Dim nViTri As Integer = oDtDs.Rows.IndexOf(oRow_(0))
            If nViTri > 0 Then
                dtgDanhSach_RowEnter(dtgDanhSach, New DataGridViewCellEventArgs(0, nViTri))
            Else
                dtgDanhSach_RowEnter(dtgDanhSach, New DataGridViewCellEventArgs(0, 0))
            End If
        Else
            ' An empty result enters no row.
            If Not oDtDs Is Nothing AndAlso oDtDs.Rows.Count > 0 Then
                dtgDanhSach_RowEnter(dtgDanhSach, New DataGridViewCellEventArgs(0, 0))
            End If
        End If
    End Sub
    Private Sub TrangThai(ByVal bReadOnly As Boolean)
        SetReadOnly(pnNoiDung, bReadOnly)
        ' And binds tighter than OrElse, so each box is read-only when its checkbox is unchecked
        ' or the panel is read-only. For example, checked while editing gives False, and the box
        ' can be typed in.
        txtmuctieu2.ReadOnly = Not chksdmuctieu2.Checked OrElse chksdmuctieu2.Checked AndAlso bReadOnly
        txtmuctieu3.ReadOnly = Not chksdmuctieu3.Checked OrElse chksdmuctieu3.Checked AndAlso bReadOnly
        txtmuctieu4.ReadOnly = Not chksdmuctieu4.Checked OrElse chksdmuctieu4.Checked AndAlso bReadOnly
        chksdmuctieu2.Enabled = Not bReadOnly
        chksdmuctieu3.Enabled = Not bReadOnly
        chksdmuctieu4.Enabled = Not bReadOnly
    End Sub
    Private Sub chksdmuctieu2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chksdmuctieu2.CheckedChanged
        ' Reacts only while adding or editing; while viewing, the boxes stay read-only whatever
        ' the check state.
        If bThemSua = 0 Then Exit Sub
        txtmuctieu2.ReadOnly = Not chksdmuctieu2.Checked
    End Sub
    Private Sub chksdmuctieu3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chksdmuctieu3.CheckedChanged
        If bThemSua = 0 Then Exit Sub
        txtmuctieu3.ReadOnly = Not chksdmuctieu3.Checked
    End Sub
    Private Sub chksdmuctieu4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chksdmuctieu4.CheckedChanged
        If bThemSua = 0 Then Exit Sub
        txtmuctieu4.ReadOnly = Not chksdmuctieu4.Checked
    End Sub
    Private Sub LayGoTat()
        Dim sError As String = ""
        ' Admins pass DBNull for manv instead of their own id, and shortcuts are requested for the
        ' nurse-diagnosis usage place.
        Dim dt As DataTable = duLieuLamViec_.StoredToDatatable("spgetdmgotat", sError, "manv", SqlDbType.NVarChar, If(IsAdmin(), DBNull.Value, CObj(iNguoiDungID_)), "manoisudung", SqlDbType.Int, NoiSuDungGoTat.ChanDoanDieuDuong)
        If dt Is Nothing OrElse sError <> "" Then
            ThongBao.Hien(52800, sError)
            Exit Sub
        End If
        ' All five text boxes share one shortcut table, keyed by tengotat and expanding to
        ' tendaydu.
        txttenchandoan.LrGoTatDt = dt
        txttenchandoan.LrGoTatCotKhoa = "tengotat"
        txttenchandoan.LrGoTatCotTen = "tendaydu"
        txtmuctieu1.LrGoTatDt = dt
        txtmuctieu1.LrGoTatCotKhoa = "tengotat"
        txtmuctieu1.LrGoTatCotTen = "tendaydu"

        txtmuctieu2.LrGoTatDt = dt
        txtmuctieu2.LrGoTatCotKhoa = "tengotat"
        txtmuctieu2.LrGoTatCotTen = "tendaydu"
        txtmuctieu3.LrGoTatDt = dt
        txtmuctieu3.LrGoTatCotKhoa = "tengotat"
        txtmuctieu3.LrGoTatCotTen = "tendaydu"
        txtmuctieu4.LrGoTatDt = dt
        txtmuctieu4.LrGoTatCotKhoa = "tengotat"
        txtmuctieu4.LrGoTatCotTen = "tendaydu"
    End Sub
    Public Sub LuuPhieu()
        ' 0 means that neither btnThem nor a selected row supplied an id.
        If machandoan_ = 0 Then Exit Sub
        If txttenmau.Text.Trim = "" Then MsgBox("Không được để trống Tên Mẫu", vbExclamation, "Thông báo") : Exit Sub
        If txttenchandoan.Text.Trim = "" Then MsgBox("Không được để trống " & LayNhan(lblChanDoan).ToUpper, vbExclamation, "Thông báo") : Exit Sub
        Dim sError As String = ""
        ' Looks the record up by id: an existing row means update, and none means insert.
        Dim dt As DataTable = duLieuLamViec_.LayBangDL("Select * From cnschandoanthuongquy Where machandoantq = " & machandoan_, sError), sLuuVet As String
        If dt Is Nothing OrElse sError <> "" Then MsgBox(sError, _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Exit Sub
        ' Creator and department are set only on insert, so editing keeps the original owner and
        ' department.
        If dt.Rows.Count = 0 Then
            dt.Rows.Add(dt.NewRow)
            dt.Rows(0)("manv") = iNguoiDungID_
            dt.Rows(0)("makk") = cboKhoa.SelectedValue
        End If
        dt.Rows(0)("machandoantq") = machandoan_
        ' Copies the panel's control values into the row.
        sGetText(dt.Rows(0), True, pnNoiDung)
        ' The audit text is built from the row before the row is written.
        sLuuVet = LayDuLieuLuuVet(dt.Rows(0), "Chẩn đoán điều dưỡng thường quy")

        If Not duLieuLamViec_.CNDatatable(dt, "cnschandoanthuongquy", sError) Then MsgBox(sError, _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Exit Sub

        MsgBox("Thực hiện thành công", _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        LuuVetNguoiDung(2, sLuuVet, Name)

        bThemSua = 0
        ' The reload that follows re-enters the saved row, which replaces these buttons with the
        ' view pattern 11213.
        NutBam("11214")
        LoadDanhSach()
        TrangThai(True)
        bThemSua = 0
    End Sub

    Private Sub cboKhoa_ValueChanged(ByVal sender As Object, ByVal e As LrSystemCore.LrComboBoxValueChangedEventArgs) Handles cboKhoa.ValueChanged
        ' Skips in designer mode, during a reload and when nothing is selected; otherwise a
        ' department change reloads the list.
        If Not (Not CheDoThietKe() AndAlso Not bDangNap) OrElse cboKhoa.SelectedValue Is Nothing Then Exit Sub
        LoadDanhSach()
    End Sub

End Class

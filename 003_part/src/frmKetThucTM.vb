' Fills a dialog from one DataRow and a transfusion start time, then lets the user save or clear
' the end-of-transfusion fields. Both actions first check the signature flag in thongtinchomau and
' then pass through GhiKetThuc. GhiKetThuc writes into the caller's row only after the stored
' procedure reports success. ProcessCmdKey turns F2, F11 and Escape into button actions, and turns
' Enter and the arrow keys into focus moves. On load, staff-code filters are read from the
' registry and applied to the two lookup boxes before their stored codes are assigned.
Imports LrSystemCore.ModConnectData
Imports LrSystemCore.ModMsgBox
Imports LrSystemCore.ModSongNgu
Imports LrSystemCore.ThongBao
Imports LrSystemCore.ModHieuSys
Imports LrSystemCore.ModHieuCom
Imports LrSystemCore.ModGiapSys
Imports LrSystemCore.ModThietLap
Imports LrSystemCore.ModRegedit
Imports LrSystemCore.ModSystem
Imports LrSystemCore.CuaSo
Imports LrSystemCore
Imports LrHelperCore
Imports System.ComponentModel
Imports System.Drawing
Imports System.Data
Imports System.Windows.Forms
Imports System.Math
''' <summary>
''' Dialog that ends a transfusion for one row of LrBanGhi. Save and Clear both go through
''' spupdketthugalbemexmau and change the row only after the database accepts the change.
''' </summary>
Public Class frmKetThucTM
#Region "Thành phần dùng chung"
    ''' <summary>Đang nạp lên form.</summary>
    Private bDangNap_ As Boolean = True
#End Region
    ''' <summary>Ngày truyền.</summary>
    Private oNgayTruyen_ As Date = Nothing
    ''' <summary>Mã chuyên môn bác sỹ.</summary>
    Private sCMBacSy_ As String = "1"
    ''' <summary>Mã chuyên môn điều dưỡng.</summary>
    Private sCMDieuDuong_ As String = "8"
    ''' <summary>
    ''' Khởi tạo: [bản ghi, ngày truyền]
    ''' </summary>
    ''' <param name="oDr">Dữ liệu.</param>
    ''' <param name="oNgayTruyen">Ngày truyền.</param>
    ''' <remarks>[bản ghi, ngày truyền]</remarks>
    Public Sub New(ByVal oDr As DataRow, ByVal oNgayTruyen As Date)
        InitializeComponent()
        ' The same DataRow object is kept, so values GhiKetThuc writes into it are visible to
        ' whoever passed it in.
        Me.LrBanGhi = oDr
        ' Lower bound for the end time: btnLuu_Click rejects any end time earlier than this.
        oNgayTruyen_ = oNgayTruyen
    End Sub
    ''' <summary>
    ''' Bản ghi chứa thông tin dự trù máu.
    ''' </summary>
    <Category("PRIRATEC Properties"), _
    Description("Bản ghi chứa thông tin dự trù máu."), _
    Browsable(False)> _
    Public Property LrBanGhi() As DataRow = Nothing
    ''' <summary>Bắt nút tắt trong form.</summary>
    ''' <param name="msg">Thông điệp.</param>
    ''' <param name="keyData">Dữ liệu nút bấm.</param>
    ''' <returns>True: tương tác ngoài; False: xử lý thêm</returns>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
#Region "Chuyển phím cho ô nhập nhiều dòng"
        ' A TextBox whose Tag holds a uc_NhapNhieuDong gets the key first. If it handles the key,
        ' the form does nothing more, so Enter and the arrows inside it are not turned into focus
        ' moves.
        If TypeOf Me.ActiveControl Is TextBox AndAlso TypeOf Me.ActiveControl.Tag Is uc_NhapNhieuDong Then
            Dim oTb As uc_NhapNhieuDong = Me.ActiveControl.Tag
            If oTb.ControlProcessCmdKey(msg, keyData) Then Return True
        End If
#End Region
        ' The key is read from msg.WParam with the modifier bits masked off, so Shift+F2 or
        ' Ctrl+Escape trigger the same actions as the bare keys.
        Select Case CType(msg.WParam.ToInt32, Keys) And Not Keys.Modifiers
            Case Keys.F2 'LƯU
                ' PerformClick goes through btnLuu_Click, so the keyboard save runs the same
                ' validation as a mouse click.
                btnLuu.PerformClick()
                Return True
            Case Keys.F11 'Dịch
                Dim oDich As New frmDichThuat(Me, "")
                ' Translations are reapplied to this form only when the translation dialog returns
                ' OK.
                If oDich.ShowDialog(Me) = DialogResult.OK Then Dich(Me, "")
                oDich.Dispose()
                Return True
            Case Keys.Escape 'HỦY
                btnHuy.PerformClick()
                Return True
        End Select
        ' Enter and arrow navigation apply only when no modifier key is physically held, because
        ' Control.ModifierKeys reads the live keyboard state.
        If Control.ModifierKeys = Keys.None Then
            ' Enter on a button is left to the base handler so the button still clicks; on any
            ' other control Enter acts as Tab.
            If (CType(msg.WParam.ToInt32, Keys) And Not Keys.Modifiers) = Keys.Return And Not TypeOf (Me.ActiveControl) Is Button Then
                Me.ProcessDialogKey(Keys.Tab)
                Return True
            ElseIf (CType(msg.WParam.ToInt32, Keys) And Not Keys.Modifiers) = Keys.Right Then
                With CObj(Me.ActiveControl)
                    ' The exact type comparison means a TextBox subclass other than LrTextBox
                    ' takes the else branch and just moves focus. Members are reached late-bound
                    ' through CObj.
                    If .GetType Is GetType(TextBox) OrElse .GetType Is GetType(LrTextBox) Then
                        ' Right arrow at the end of the text with nothing selected moves to the
                        ' next control. With a selection, the caret goes to the selection's end.
                        If .SelectionStart = .Text.Length AndAlso .SelectionLength = 0 Then
                            Me.ProcessDialogKey(Keys.Tab)
                        ElseIf .SelectionLength <> 0 Then
                            .SelectionStart = .SelectionStart + .SelectionLength
                            .SelectionLength = 0
                        Else
                            ' Example: in "abc" with the caret at 1, the caret moves to 2.
                            ' Returning True stops the base handler from moving it a second time.
                            .SelectionStart += 1
                        End If
                    Else
                        Me.ProcessDialogKey(Keys.Tab)
                    End If
                End With
                Return True
            ElseIf (CType(msg.WParam.ToInt32, Keys) And Not Keys.Modifiers) = Keys.Left Then
                With CObj(Me.ActiveControl)
                    If .GetType Is GetType(TextBox) OrElse .GetType Is GetType(LrTextBox) Then
                        ' Left with the caret at position 0 and nothing selected moves to the
                        ' previous control via Shift+Tab.
                        If .SelectionStart = 0 AndAlso .SelectionLength = 0 Then
                            Me.ProcessDialogKey(Keys.Tab Or Keys.Shift)
                        ElseIf .SelectionLength <> 0 Then
                            .SelectionStart = Math.Max(0, .SelectionStart - 1)
                            .SelectionLength = 0
                        Else
                            .SelectionStart = Math.Max(0, .SelectionStart - 1)
                        End If
                    Else
                        Me.ProcessDialogKey(Keys.Tab Or Keys.Shift)
                    End If
                End With
                Return True
            End If
        End If
        ' Keys not handled above, and any key pressed with a modifier held, keep the default
        ' processing.
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
    Private Sub frmKetThucTM_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
#Region "Đoạn đầu form"
        ' In the designer, the form skips loading data, the icon and translations.
        If CheDoThietKe() Then Exit Sub
        Icon = PhienBan.IcoLogo(PhienBan.iDoiTac) 'Cập nhật Ico cho form theo phiên bản.
        'Dịch ngôn ngữ
        Dich(Me, "")
#End Region
#Region "Các đoạn lệnh add thêm"
        NutBam()
#End Region
        ' Without a row, the form opens empty with its buttons placed; Save and Clear check for
        ' the row again and show message 52547.
        If Me.LrBanGhi Is Nothing Then Exit Sub
        ' Registry values replace the field defaults only when present, and they go straight into
        ' the IN filters built by DieuKienLoc.
        sCMBacSy_ = GetRegedit("MaChuyenMon", "BacSy", sCMBacSy_)
        sCMDieuDuong_ = GetRegedit("MaChuyenMon", "DieuDuongTD", sCMDieuDuong_)
        ' The filters are set before txtMaBSKT and txtMaDDKT receive their codes below.
        DieuKienLoc()
        txtSoPhieu.Text = LrBanGhi("sophieu").ToString
        txtLoaiChePham.Text = LrBanGhi("loaichepham").ToString
        txtHanDung.Text = CDate(LrBanGhi("handung")).ToString("dd/MM/yyyy")
        txtTenNguoiCho.Text = LrBanGhi("tennguoicho").ToString
        ' An empty end time falls back to Now(Nothing); a stored value is shown as is.
        txtNgayKT.Value = If(IsDBNull(LrBanGhi("ngaykt")), Now(Nothing), LrBanGhi("ngaykt"))
        txtMaBSKT.LrGiaTri(False) = LrBanGhi("mabskt").ToString
        txtMaDDKT.LrGiaTri(False) = LrBanGhi("maddkt").ToString
        txtSoLuongYC.Text = LrBanGhi("soluongyc").ToString
        txtSoLuongTT.Text = LrBanGhi("soluongtt").ToString
        txtNhanXet.Text = LrBanGhi("nhanxet").ToString
    End Sub
    Private Sub btnXoa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXoa.Click
        ' Clearing needs a row to find the record by madutru and iddonvimau.
        If Me.LrBanGhi Is Nothing Then ThongBao.Hien(52547, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) : Exit Sub
#Region "Kiểm tra trạng thái ký số"
        Dim sLoi As String = ""
        ' The signature row is looked up by the record's madutru and iddonvimau. A non-empty daky
        ' on the first returned row blocks the action.
        With duLieuLamViec_.LayBangDL("Select * from thongtinchomau where madutru = " & LrBanGhi("madutru") & " And iddonvimau = " & LrBanGhi("iddonvimau"), sLoi, False)
            If sLoi <> "" Then MsgBox(sLoi, _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing, 0) : Exit Sub
#End Region
            ' When no signature row matches, the handler exits with no message and the form stays
            ' open.
            If .Rows.Count = 0 Then Exit Sub
            If .Rows(0)("daky").ToString <> "" Then
                MsgBox("Đã ký số không thể xóa!", _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing, 0)
                Exit Sub
            End If
            ' Clearing sends DBNull for every field.
            GhiKetThuc(DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value)
        End With
    End Sub
    Private Sub btnLuu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLuu.Click
        If Me.LrBanGhi Is Nothing Then ThongBao.Hien(52547, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) : Exit Sub
        ' A DBNull Tag is treated as no doctor chosen; the message names the field by its label.
        If IsDBNull(txtMaBSKT.Tag) Then
            DuaRaThongBao(Me, txtMaBSKT, ThongBao.NoiDung(51004, LayNhan(lblMaBSKT)))
            Exit Sub
        End If
        If IsDBNull(txtMaDDKT.Tag) Then
            DuaRaThongBao(Me, txtMaDDKT, ThongBao.NoiDung(51004, LayNhan(lblMaDDKT)))
            Exit Sub
        End If
        ' Quantities must be non-blank and not zero. Only these two conditions are checked here.
        If txtSoLuongYC.Text.Trim = "" OrElse CDbl(txtSoLuongYC.Text) = 0 Then
            DuaRaThongBao(Me, txtSoLuongYC, ThongBao.NoiDung(51004, LayNhan(lblSoLuongYC)))
            Exit Sub
        End If
        If txtSoLuongTT.Text.Trim = "" OrElse CDbl(txtSoLuongTT.Text) = 0 Then
            DuaRaThongBao(Me, txtSoLuongTT, ThongBao.NoiDung(51004, LayNhan(lblSoLuongTT)))
            Exit Sub
        End If
        ' Example: with a start time of 08:00 and an end time of 07:30 on the same day, save is
        ' refused and message 53097 shows the start time.
        If txtNgayKT.Value < oNgayTruyen_ Then
            DuaRaThongBao(Me, txtNgayKT, ThongBao.NoiDung(53097, oNgayTruyen_.ToString("dd/MM/yyyy HH:mm")))
            Exit Sub
        End If
#Region "Kiểm tra chấm công"
        ' The attendance check runs only when the configured facility code is in the comma list.
        ' Wrapping both sides in commas forces a whole-code match: a code of 3103 becomes
        ' ",3103,", which is not found.
        If ",31031,".Contains(String.Format(",{0},", ModThietLap.sMaCoSoKCB)) Then
            ' DaChamCong is found by reflection. If ModNoiTruHel has no public method of that
            ' name, the check is skipped and saving goes on.
            Dim oCalralixThuc As System.Reflection.MethodInfo = GetType(ModNoiTruHel).GetMethod("DaChamCong", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Static Or System.Reflection.BindingFlags.Public)
            If oCalralixThuc IsNot Nothing Then
                ' A False result stops the save with no message from this form.
                If Not CBool(oCalralixThuc.Invoke(Nothing, New Object() {txtMaBSKT.Tag, txtNgayKT.Value})) Then Exit Sub
            End If
        End If
        ' The same attendance check is made for the nurse code against the same end time.
        If ",31031,".Contains(String.Format(",{0},", ModThietLap.sMaCoSoKCB)) Then
            Dim oCalralixThuc As System.Reflection.MethodInfo = GetType(ModNoiTruHel).GetMethod("DaChamCong", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Static Or System.Reflection.BindingFlags.Public)
            If oCalralixThuc IsNot Nothing Then
                If Not CBool(oCalralixThuc.Invoke(Nothing, New Object() {txtMaDDKT.Tag, txtNgayKT.Value})) Then Exit Sub
            End If
        End If
#End Region
#Region "Kiểm tra trạng thái ký số"
        Dim sLoi As String = ""
        ' The signature check is repeated here, right before writing, with the same exits as in
        ' clearing.
        With duLieuLamViec_.LayBangDL("Select * from thongtinchomau where madutru = " & LrBanGhi("madutru") & " And iddonvimau = " & LrBanGhi("iddonvimau"), sLoi, False)
            If sLoi <> "" Then MsgBox(sLoi, _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing, 0) : Exit Sub
#End Region
            If .Rows.Count = 0 Then Exit Sub
            If .Rows(0)("daky").ToString <> "" Then
                MsgBox("Đã ký số không thể thao tác!", _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing, 0)
                Exit Sub
            End If
            ' The codes come from the lookup boxes' Tag values. The quantities and remark are
            ' passed as the raw text of their boxes.
            GhiKetThuc(txtNgayKT.Value, txtMaBSKT.Tag, txtMaDDKT.Tag, txtSoLuongYC.Text, txtSoLuongTT.Text, txtNhanXet.Text)
        End With
    End Sub
    ''' <summary>
    ''' Writes the end of the transfusion through spupdketthugalbemexmau. thongbao1 (size 8) and
    ''' thongbao2 (size 4000) come back as a code and its text, read as oKetQua(0) and oKetQua(1).
    ''' The record takes the values only when the code is 0, so the caller's row matches the
    ''' database, and the caller sees DialogResult.OK.
    ''' </summary>
    Private Sub GhiKetThuc(ngaykt As Object, mabskt As Object, maddkt As Object, soluongyc As Object, soluongtt As Object, nhanxet As Object)
        Dim sLoi As String = ""
        ' The string array names the two output parameters with their sizes. The 0 and "" given
        ' for thongbao1 and thongbao2 are initial values for those outputs.
        Dim oKetQua As Object() = duLieuLamViec_.StoredExecReturn("spupdketthugalbemexmau", sLoi, _
                                                      New String() {"thongbao1", "8", "thongbao2", "4000"}, _
                                                      "madutru", SqlDbType.Int, LrBanGhi("madutru"), _
                                                      "iddonvimau", SqlDbType.Int, LrBanGhi("iddonvimau"), _
                                                      "ngaykt", SqlDbType.SmallDateTime, ngaykt, _
                                                      "mabskt", SqlDbType.Int, mabskt, _
                                                      "maddkt", SqlDbType.Int, maddkt, _
                                                      "soluongyc", SqlDbType.Decimal, soluongyc, _
                                                      "soluongtt", SqlDbType.Decimal, soluongtt, _
                                                      "nhanxet", SqlDbType.NVarChar, nhanxet, _
                                                      "thongbao1", SqlDbType.Int, 0, _
                                                      "thongbao2", SqlDbType.NVarChar, "")
        ' A non-empty sLoi is a failure of the call itself: message 52548 is shown, and the row
        ' and form are left unchanged.
        If sLoi <> "" Then
            ThongBao.Hien(52548, sLoi)
            Exit Sub
        End If
        ' A non-zero code from the procedure is shown with its own text, and nothing is written to
        ' the row.
        If oKetQua(0) <> 0 Then
            ThongBao.Hien(oKetQua(0), oKetQua(1))
            Exit Sub
        End If
        LrBanGhi("ngaykt") = ngaykt
        LrBanGhi("mabskt") = mabskt
        LrBanGhi("maddkt") = maddkt
        LrBanGhi("soluongyc") = soluongyc
        LrBanGhi("soluongtt") = soluongtt
        LrBanGhi("nhanxet") = nhanxet
        ' Setting DialogResult on a modal dialog ends ShowDialog with OK, which tells the caller
        ' the row was updated.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub btnHuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHuy.Click
        ' Cancel closes without touching the row, so the caller sees DialogResult.Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#Region "Nút bấm"
    ''' <summary>
    ''' Định vị nút bấm.
    ''' </summary>
    ''' <param name="sThietLap">Thiết lập bên trái khoảng trống và bên phải.</param>
    Private Sub NutBam(Optional ByVal sThietLap As String = "13")
        ' The setting must be exactly two characters, each from 0 to 4. "13" passes; "15" or "1"
        ' exits without moving any button.
        If sThietLap.Length <> 2 OrElse System.Text.RegularExpressions.Regex.Replace(sThietLap, "(0|1|2|3|4)", String.Empty) <> "" Then Exit Sub
        Dim iX As Int32 = 0
        Dim iY As Integer = btnHuy.Location.Y
        Dim iCachNut As Integer = 3
        ' btnHuy is placed from the second character and btnLuu from the first. Both start from
        ' btnHuy's current Y with a gap of 3.
        DinhViNutBam(sThietLap(1), btnHuy, iX, iY, iCachNut, True)
        DinhViNutBam(sThietLap(0), btnLuu, iX, iY, iCachNut, True)
    End Sub
#End Region
    ''' <summary>Điều kiện lọc.</summary>
    Private Sub DieuKienLoc()
        ' The registry value is put into the IN list unchanged; for example, "1,2" gives
        ' "machuyenmon IN (1,2)".
        txtMaBSKT.LrKhoaBoSung = sCMBacSy_
        txtMaBSKT.LrDieuKienLoc = "machuyenmon IN (" & sCMBacSy_ & ")"

        txtMaDDKT.LrKhoaBoSung = sCMDieuDuong_
        ' The nurse lookup is filtered the same way, using its own registry code.
        txtMaDDKT.LrDieuKienLoc = "machuyenmon IN (" & sCMDieuDuong_ & ")"
    End Sub
End Class

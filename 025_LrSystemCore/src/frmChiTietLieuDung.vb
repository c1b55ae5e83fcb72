#Region "Imports"

Imports System.Text.RegularExpressions
Imports LrHelperCore

#End Region

''' <summary>
''' Dialog for one drug line: the grid holds the timed doses, and the panel below holds the daily
''' amounts and usage note.
''' </summary>
Public Class frmChiTietLieuDung

#Region "Khai báo biến dữ liệu / DIC / Property"

    ''' <summary>
    ''' Starts True so that events raised while the designer controls are built and data is loaded
    ''' are ignored. Load clears it at the end.
    ''' </summary>
    Private bDangNap_ As Boolean = True
    Private bThem_ As Boolean = False
    Private bSua_ As Boolean = False
    Private sTenQuyen_ As String = "ChiTietLieuDung"
    Private sMaKcb_ As String = ""
    Private iMaThanhToan_ As Long = 0
    Private iMaThanhToanCT_ As Long = 0
    Private sDonViTinh_ As String = ""
    Private sDuongDung_ As String = ""
    Private sNgay_ As String = ""
    ''' <summary>
    ''' Stays Nothing when loading fails. The grid then has no data and no new-row placeholder.
    ''' </summary>
    Private oDt_ As DataTable

    '- Thiết lập định dạng lưới
    Private sDinhDang_() As String = {";giosudung|H=Giờ sử dụng|I=6|F=dd/MM/yyyy HH:mm|D|W=110|A=32;" & _
                               "soluong|H=SL|I=9|F=ML1|W=50|A=64|T=Số lượng;" & _
                               "soluongqd|H=SLQĐ|I=9|F=ML1|W=50|A=64|T=Số lượng quy đổi;" & _
                               "dvtqd|H=ĐVTQĐ|W=60|A=64|T=Đơn vị tính quy đổi;" & _
                               "ghichu|H=Ghi chú|I=0|W=FILL|A=0;", "", ""}

    ''' <summary>
    ''' Thay đổi so với lúc mở
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ThayDoi() As Boolean

#End Region

#Region "Các hàm tùy biến"

    ''' <summary>
    ''' Khai báo hàm xử lý nhấn tổ hợp phím
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="keyData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        '- Kiểm tra nhấn phím đặc biệt
        Select Case CType(msg.WParam.ToInt32() And 65535, Keys)

            '- F2: Lưu
            Case Keys.F2

                btnLuu.PerformClick()

                Return True

                '- F8: Xóa
            Case Keys.F8

                btnXoa.PerformClick()

                Return True

                '- F11: Dịch thuật
            Case Keys.F11

                '- Hộp thoại dịch thuật
                Dim oDichThuat = New LrSystemCore.frmDichThuat(Me, "")

                If oDichThuat.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then


                    '- Dịch
                    LrSystemCore.CuaSo.Dich(Me, "")

                End If

                oDichThuat.Dispose()
                Return True

                '- F12: Thiết lập định dạng lưới
            Case Keys.F12

                '- Chỉnh định dạng
                LrSystemCore.ModJalnolioCom.CapNhatDinhDang(dgvLieuDung, oDt_, Me.Name & "_" & dgvLieuDung.Name, sDinhDang_, 0UI, "dgvc", True)

                Return True

                '- Nhấn ESCAPE
            Case Keys.Escape

                ' Escape while a row is being added or edited rolls back that row instead of
                ' closing. A second Escape closes the dialog.
                If bThem_ OrElse bSua_ Then

                    '-----------------------------
                    bDangNap_ = True

                    bThem_ = False
                    bSua_ = False

                    '- Lấy dòng chọn
                    Dim oDr = CType(dgvLieuDung.CurrentRow.DataBoundItem, DataRowView).Row

                    ' CancelEdit drops the editor text, and RejectChanges restores the row's last
                    ' accepted values.
                    dgvLieuDung.CancelEdit()
                    oDr.RejectChanges()

                    bDangNap_ = False
                    '-----------------------------

                Else

                    '- Đóng cửa sổ
                    Me.Close()

                End If

                Return True

                '- Lui tìm
            Case Keys.F9

                '- Tiến tìm
            Case Keys.F10

        End Select

        '- Tổ hợp phím cơ bản
        If ModifierKeys = Keys.None Then

            '- Enter chuyển ô
            If CType(msg.WParam.ToInt32() And 65535, Keys) = Keys.Enter Then

                ' Enter acts as Tab everywhere except on buttons, so Enter on a button still
                ' clicks it.
                If Not TypeOf Me.ActiveControl Is Button Then

                    Me.ProcessDialogKey(Keys.Tab)

                    '- Các Keys đã giải quyết
                    Return True

                End If

            End If

            '- Cách xử lý mũi tên trong textbox
            If CType(msg.WParam.ToInt32() And 65535, Keys) = Keys.Right AndAlso Not dgvLieuDung.ContainsFocus Then

                With CType(Me.ActiveControl, Object)

                    ' The exact type is compared, so a subclass other than LrTextBox is treated as
                    ' a non-text control and focus moves on straight away.
                    If .GetType() Is GetType(System.Windows.Forms.TextBox) OrElse .GetType() Is GetType(LrTextBox) _
                    Then

                        ' At the end of the text with nothing selected, Right moves to the next
                        ' control; otherwise it only moves the caret.
                        If .SelectionStart = .Text.Length AndAlso .SelectionLength = 0 _
                        Then

                            '- Đưa đến ô tiếp theo
                            Me.ProcessDialogKey(Keys.Tab)

                        ElseIf .SelectionLength <> 0 Then

                            ' Example: a selection starting at 2 with length 3 puts the caret at
                            ' 5, the selection end.
                            .SelectionStart = .SelectionStart + .SelectionLength
                            .SelectionLength = 0

                        Else

                            .SelectionStart += 1

                        End If

                    Else

                        '- Trường hợp không phải ô nhập liệu thì chuyển ô luôn
                        Me.ProcessDialogKey(Keys.Tab)

                    End If

                End With

                Return True

            ElseIf CType(msg.WParam.ToInt32() And 65535, Keys) = Keys.Left AndAlso Not dgvLieuDung.ContainsFocus Then

                With CType(Me.ActiveControl, Object)

                    If .GetType() Is GetType(System.Windows.Forms.TextBox) OrElse _
                        .GetType() Is GetType(LrTextBox) Then

                        ' At the start of the text with nothing selected, Left moves to the
                        ' previous control.
                        If .SelectionStart = 0 AndAlso .SelectionLength = 0 Then

                            '- Đưa đến ô trước đó
                            Me.ProcessDialogKey(Keys.Shift Or Keys.Tab)

                        ElseIf .SelectionLength <> 0 Then

                            ' A selection collapses to one place left of its start, never below 0.
                            .SelectionStart = Math.Max(0, .SelectionStart - 1)
                            .SelectionLength = 0

                        Else

                            .SelectionStart = Math.Max(0, .SelectionStart - 1)

                        End If

                    Else

                        '- Trường hợp không phải ô nhập liệu thì chuyển ô luôn
                        Me.ProcessDialogKey(Keys.Shift Or Keys.Tab)

                    End If

                End With

                Return True

            End If

        End If

        Return MyBase.ProcessCmdKey(msg, keyData)

    End Function

#End Region

#Region "Khởi tạo"

    ''' <summary>
    ''' Chia liều - khởi tạo
    ''' </summary>
    ''' <param name="sMaKcb"></param>
    ''' <param name="oNgay"></param>
    ''' <param name="iMaThanhToan"></param>
    ''' <param name="iMaThanhToanCT"></param>
    ''' <param name="sDonViTinh"></param>
    ''' <param name="sDuongDung"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal sMaKcb As String, ByVal oNgay As Date, ByVal iMaThanhToan As Long, ByVal iMaThanhToanCT As Long, Optional ByVal sDonViTinh As String = "", Optional ByVal sDuongDung As String = "")

        '- Thiết lập các control trên form
        InitializeComponent()

        '-
        sMaKcb_ = sMaKcb

        '-
        If oNgay = Nothing Then

            ' A Date parameter left unset equals Nothing, and then today's date is used.
            sNgay_ = LrHelperCore.ModSoldarenHel.Now(Nothing).ToString("dd/MM/yyyy")

        Else

            sNgay_ = oNgay.ToString("dd/MM/yyyy")

        End If

        '-
        iMaThanhToan_ = iMaThanhToan
        iMaThanhToanCT_ = iMaThanhToanCT
        ' Pads the unit and route with a space so TaoGhiChu can join them directly. Example: unit
        ' "viên" becomes " viên", giving "Sáng: 2 viên".
        sDonViTinh_ = If(sDonViTinh = "", "", " " & sDonViTinh)
        ' Example: route "Uống" becomes "Uống ", so the note reads "Uống Sáng: 1 viên, Tối: 1
        ' viên".
        sDuongDung_ = If(sDuongDung = "", "", sDuongDung & " ")

    End Sub

    ''' <summary>
    ''' Khởi tạo giao diện
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmChiTietLieuDung_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles Me.Load

        '- Kiểm tra chế độ thiết kế
        If ModSystem.CheDoThietKe() Then

            Exit Sub

        End If

        '- Thiết lập Icon cho Form
        Me.Icon = LrSystemCore.PhienBan.IcoLogo(PhienBan.iDoiTac)

        '-
        NutBam("13")

        '- Lấy thiết lập định dạng trên lưới
        LrSystemCore.ModJalnolioCom.LayDinhDangLuoi(Me.Name & "_" & dgvLieuDung.Name, sDinhDang_)

        '- Lấy thiết lập mặc định lưu trên chk
        LrSystemCore.ModChung.GetDefChecked(chkTLDuongDung, chkTLBoQuaCachDung)

        '-
        txtSangGC.TabStop = Not chkTLBoQuaCachDung.Checked
        ' When chkTLBoQuaCachDung is checked, the note boxes are skipped by Tab and Enter but can
        ' still be clicked.
        txtTruaGC.TabStop = Not chkTLBoQuaCachDung.Checked
        txtChieuGC.TabStop = Not chkTLBoQuaCachDung.Checked
        txtToiGC.TabStop = Not chkTLBoQuaCachDung.Checked

        '- Nạp dữ liệu
        NapDuLieu()

        '- Tình trạng nạp giao diện
        bDangNap_ = False

    End Sub

    ''' <summary>
    ''' Sau khi đã hiện form mới thực hiện các quy thức như bên dưới, nếu không gọi .select form lên trên là các control bên dưới tác dụng vào nó
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmChiTietLieuDung_Shown(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles Me.Shown

        '- Chọn các cột được thiết lập mặc định được phép nhìn thấy
        dgvLieuDung.ChonCotMacDinh()

    End Sub

#End Region

#Region "Các hàm xử lý giao diện"

    ''' <summary>
    ''' Stores the new checkbox state as the default for next time, then rebuilds the note, since
    ''' both boxes affect its text.
    ''' </summary>
    Private Sub chk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles chkTLDuongDung.CheckedChanged, chkTLBoQuaCachDung.CheckedChanged

        '- Kiểm tra chế độ thiết kế, kiểm tra đang nạp
        If ModSystem.CheDoThietKe() OrElse bDangNap_ Then

            Exit Sub

        End If

        '- Thiết lập default
        LrSystemCore.ModChung.SetDefChecked(sender, "")

        '-
        If sender Is chkTLBoQuaCachDung Then

            txtSangGC.TabStop = Not chkTLBoQuaCachDung.Checked
            txtTruaGC.TabStop = Not chkTLBoQuaCachDung.Checked
            txtChieuGC.TabStop = Not chkTLBoQuaCachDung.Checked
            txtToiGC.TabStop = Not chkTLBoQuaCachDung.Checked

        End If

        '-
        TaoGhiChu()

    End Sub

    ''' <summary>
    ''' Locks or unlocks each cell as it is entered, based on the bound row.
    ''' </summary>
    Private Sub dgvLieuDung_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvLieuDung.CellEnter

        '- Kiểm tra chế độ thiết kế, kiểm tra đang nạp
        If ModSystem.CheDoThietKe() OrElse bDangNap_ Then

            Exit Sub

        End If

        '- Kiểm tra chỉ số dòng cột đáp ứng
        If Not (e.RowIndex >= 0 AndAlso e.RowIndex < dgvLieuDung.Rows.Count AndAlso e.ColumnIndex >= 0 AndAlso e.ColumnIndex < dgvLieuDung.Columns.Count) Then

            Exit Sub

        End If

        '- Kiểm tra DataBoundItem tồn tại
        If dgvLieuDung.Rows(e.RowIndex).DataBoundItem Is Nothing Then

            Exit Sub

        End If

        '-
        Dim drLieuDung = CType(dgvLieuDung.Rows(e.RowIndex).DataBoundItem, DataRowView).Row

        '- Khóa ô khi đã có soluongst, trừ cột ghi chú
        If drLieuDung.Table.Columns.Contains("soluongst") AndAlso drLieuDung("soluongst").ToString <> "" AndAlso dgvLieuDung.Columns(e.ColumnIndex).Name <> "dgvcghichu" Then
            ' Rows that already have soluongst are locked except for the note column. ReadOnly is
            ' reset on every cell entry because it is set per cell.
            dgvLieuDung(e.ColumnIndex, e.RowIndex).ReadOnly = True
        Else
            dgvLieuDung(e.ColumnIndex, e.RowIndex).ReadOnly = False
        End If

    End Sub

    Private Sub dgvLieuDung_UserAddedRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) _
    Handles dgvLieuDung.UserAddedRow

        '- Kiểm tra chế độ thiết kế, kiểm tra đang nạp
        If ModSystem.CheDoThietKe() OrElse bDangNap_ Then

            Exit Sub

        End If

        '- 
        bThem_ = True

        '-
        Dim sNgayGio = sNgay_ & " "

        ' Runs right after the placeholder row becomes a real row, so CurrentRow is the new row.
        Dim drLieuDung = CType(dgvLieuDung.CurrentRow.DataBoundItem, DataRowView).Row

        '- Column giờ sử dụng
        If dgvLieuDung.CurrentCell.OwningColumn.Name = "dgvcgiosudung" Then

            '-
            sNgayGio &= dgvLieuDung(dgvLieuDung.CurrentCell.ColumnIndex, dgvLieuDung.CurrentCell.RowIndex).EditedFormattedValue
            ' When the user starts typing in the time column, the editor is prefilled with the
            ' prescription date. The typed text follows it, and the caret moves to the end.
            dgvLieuDung.EditingControl.Text = sNgayGio
            CType(dgvLieuDung.EditingControl, Object).SelectionStart = sNgayGio.Length

        Else

            '-
            sNgayGio &= LrHelperCore.ModSoldarenHel.Now(Nothing).ToString("HH:mm")
            ' When the row is started from another column, the time defaults to the prescription
            ' date plus the current clock time.
            drLieuDung("giosudung") = sNgayGio

        End If

    End Sub

    ''' <summary>
    ''' Any cell change marks the row as edited, so RowValidating and RowValidated will check and
    ''' save it.
    ''' </summary>
    Private Sub dgvLieuDung_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles dgvLieuDung.CurrentCellDirtyStateChanged

        '- Kiểm tra chế độ thiết kế, kiểm tra đang nạp
        If ModSystem.CheDoThietKe() OrElse bDangNap_ OrElse dgvLieuDung.Rows.Count = 0 Then

            Exit Sub

        End If

        '- 
        bSua_ = True

    End Sub

    ''' <summary>
    ''' Blocks leaving a row while its time or amount is missing or its time is already used.
    ''' </summary>
    Private Sub dgvLieuDung_RowValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvLieuDung.RowValidating

        '- Kiểm tra chế độ thiết kế, kiểm tra đang nạp
        If Not ModSystem.CheDoThietKe() AndAlso Not bDangNap_ AndAlso (bThem_ OrElse bSua_) AndAlso dgvLieuDung.CurrentRow IsNot Nothing AndAlso dgvLieuDung.CurrentRow.DataBoundItem IsNot Nothing Then

            '- Kiểm tra dòng mới
            If dgvLieuDung.CurrentRow.IsNewRow Then

                Exit Sub

            End If

            '-
            e.Cancel = True

            '- 51040 - Giờ sử dụng
            Dim drLieuDung = CType(dgvLieuDung.CurrentRow.DataBoundItem, DataRowView).Row
            ' Cancel was set just above, so every Exit Sub below keeps the user on the row. It is
            ' cleared only at the end, once all checks pass.
            If LrSystemCore.ModJalnolioCom.ChuaNhapOLuoi(dgvLieuDung, e.RowIndex, "giosudung", 51040, "", "dgvc", True) Then

                Exit Sub

            End If

            '- 51040 - Số lượng
            If LrSystemCore.ModJalnolioCom.ChuaNhapOLuoi(dgvLieuDung, e.RowIndex, "soluong", 51040, 0, "dgvc", True) Then

                Exit Sub

            End If

            '-
            Dim sDieuKien As String = "giosudung = '" & drLieuDung("giosudung") & "'"
            ' The row being checked is left out of the matches, so any other row with the same
            ' time means a duplicate.
            Dim aTim = oDt_.Select(sDieuKien)
            Dim iTim = aTim.Length - If(Array.IndexOf(aTim, drLieuDung) >= 0, 1, 0)
            If iTim > 0 Then

                '- 52901 - Bạn phải chọn giờ sử dụng khác vì ô giờ sử dụng đã được sử dụng
                LrSystemCore.ThongBao.Hien(52901, drLieuDung("giosudung"))

                '- Quay lại ô đã nhập để nhập tiếp
                If dgvLieuDung(dgvLieuDung.LrCotQuayLai, e.RowIndex).Visible Then

                    dgvLieuDung.CurrentCell = dgvLieuDung(dgvLieuDung.LrCotQuayLai, e.RowIndex)

                End If

                Exit Sub

            End If

            '-
            e.Cancel = False

        End If

    End Sub

    ''' <summary>
    ''' Saves the validated row through the insert or update procedure. Any failure rolls the row
    ''' back.
    ''' </summary>
    Private Sub dgvLieuDung_RowValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvLieuDung.RowValidated

        '- Kiểm tra chế độ thiết kế, kiểm tra đang nạp
        If Not ModSystem.CheDoThietKe() AndAlso Not bDangNap_ AndAlso (bThem_ OrElse bSua_) AndAlso dgvLieuDung.CurrentRow IsNot Nothing AndAlso dgvLieuDung.CurrentRow.DataBoundItem IsNot Nothing Then

            '- Kiểm tra dòng mới
            If dgvLieuDung.CurrentRow.IsNewRow Then

                Exit Sub

            End If

            '- Lấy dòng chọn
            Dim drLieuDung = CType(dgvLieuDung.CurrentRow.DataBoundItem, DataRowView).Row

            Me.Cursor = Cursors.WaitCursor

            '- Kiểm tra quyền thêm/sửa
            If Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.ThucHien, sTenQuyen_, ChucNang.ThemSua, "", True, "", "", True) Then

                '-----------------------------
                If LrHelperCore.ModJalnolioHel.TrangThai(sMaKcb_, 0, False, True, 0, Nothing) <> 0 Then

                    '- Nạp lại giao diện cũ
                    bDangNap_ = True

                    ' When the record is no longer in the DungThuoc status, the edit is thrown
                    ' away without saving. bDangNap_ is set around this so the rollback does not
                    ' re-enter the grid handlers.
                    dgvLieuDung.CancelEdit()
                    drLieuDung.RejectChanges()

                    bThem_ = False
                    bSua_ = False

                    '- Tình trạng nạp giao diện
                    bDangNap_ = False
                    '-----------------------------

                Else

                    '-
                    Dim ddGioSuDung As Date = ModJalnolioSys.ValNothing(drLieuDung("giosudung"))
                    ' On update the server needs the time the row had before editing to find it,
                    ' so the Original version is sent as giosudungcu. On insert there is no
                    ' original, so the new time is sent twice.
                    If Not bThem_ Then
                        ' This relies on the AcceptChanges done after loading and after each save,
                        ' so Original holds the last saved time.
                        ddGioSuDung = ModJalnolioSys.ValNothing(drLieuDung("giosudung", DataRowVersion.Original))
                    End If
                    Dim sLoi As String = ""
                    ' The first list names the output parameters and their sizes. oResult(0), (1)
                    ' and (2) hold thongbao1..3 in that order, and a non-zero thongbao1 is a
                    ' message code to show.
                    Dim oResult As Object() = ModConnectData.duLieuLamViec_.StoredExecReturn(If(bThem_, "spinschitietlieudung", "spupdchitietlieudung"), sLoi, {"thongbao1", "8", "thongbao2", "4000", "thongbao3", "4000"}, {"mathanhtoan", SqlDbType.BigInt, iMaThanhToan_, _
                                                                                                                          "mathanhtoanct", SqlDbType.BigInt, drLieuDung("mathanhtoanct"), _
                                                                                                                          "giosudung", SqlDbType.SmallDateTime, drLieuDung("giosudung"), _
                                                                                                                          "giosudungcu", SqlDbType.SmallDateTime, ModJalnolioSys.ValNull(ddGioSuDung), _
                                                                                                                          "soluong", SqlDbType.Decimal, drLieuDung("soluong"), _
                                                                                                                          "soluongqd", SqlDbType.Decimal, drLieuDung("soluongqd"), _
                                                                                                                          "dvtqd", SqlDbType.NVarChar, drLieuDung("dvtqd"), _
                                                                                                                          "ghichu", SqlDbType.NVarChar, drLieuDung("ghichu"), _
                                                                                                                          "thongbao1", SqlDbType.Int, 0, _
                                                                                                                          "thongbao2", SqlDbType.NVarChar, "", _
                                                                                                                          "thongbao3", SqlDbType.NVarChar, ""})

                    '- Có lỗi hệ thống
                    If sLoi <> "" Then

                        '- 52902 - Lỗi cập nhật dữ liệu: [1]
                        LrSystemCore.ThongBao.Hien(52902, sLoi)

                        '- Reject
                        drLieuDung.RejectChanges()

                    ElseIf oResult(0) <> 0 Then

                        '- Thông báo
                        LrSystemCore.ThongBao.Hien(oResult(0), oResult(1), oResult(2))

                        '- Reject
                        drLieuDung.RejectChanges()

                    Else

                        '- Lưu vết người dùng
                        Dim sLuuVet As String = LrSystemCore.ModJalnolioSys.LayDuLieuLuuVet(drLieuDung, Me.Text.ToLower, 0, "", True)
                        ' The audit text is read before accepting, because AcceptChanges makes the
                        ' original values equal to the current ones.
                        drLieuDung.AcceptChanges()

                        '-
                        LrHelperCore.ModQuavoVia.LuuVetNguoiDung(DuLieuLV.SuaDuLieu, sLuuVet, Me.Name, 0, "")


                        '- Thay đổi
                        ThayDoi = True

                    End If

                End If

            Else

                '- Nạp lại giao diện cũ
                bDangNap_ = True

                dgvLieuDung.CancelEdit()
                drLieuDung.RejectChanges()

                bDangNap_ = False

            End If

            '-
            bThem_ = False
            ' Flags are cleared on every path, including denied permission, so the next row change
            ' does not validate and save again.
            bSua_ = False

            Me.Cursor = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' Chỉ cho nhập số
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TXT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles txtSang.KeyPress, txtTrua.KeyPress, txtChieu.KeyPress, txtToi.KeyPress

        '- Kiểm tra chế độ thiết kế
        If ModSystem.CheDoThietKe() Then

            Exit Sub

        End If

        '- Kiểm tra ký tự nhập vào trong tập ký tự số | Phím Del | Chỉ được 1 dấu phẩy
        If InStr("1234567890,/", e.KeyChar) = 0 And Not Asc(e.KeyChar) = 8 _
        Or (e.KeyChar = "," And InStr(sender.Text, ",") > 0) Then

            '- Hủy cho nhập ký tự không phải phím số hoặc dấu phẩy hoặc phím chức năng
            e.KeyChar = ""
            ' And binds before Or here. A key is dropped when it is neither in the set nor
            ' Backspace (8), or when it is a second comma. The slash allows fractions such as
            ' "1/2".
            e.Handled = True

        End If

    End Sub

    ''' <summary>
    ''' Sau khi nhập liệu
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TXT_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles txtSang.Validating, txtTrua.Validating, txtChieu.Validating, txtToi.Validating
        Dim oText As String = sender.Text

        ' Non-numeric text is accepted only as a fraction "a/b". Empty text is always accepted.
        If Not IsNumeric(oText) Then
            Dim aso = oText.Split(New String() {"/"}, StringSplitOptions.RemoveEmptyEntries)
            If aso.Length > 1 Then
                ' A zero denominator is rejected like any other bad input.
                If IsNumeric(aso(0)) AndAlso IsNumeric(aso(1)) AndAlso CDec(aso(1)) <> 0 Then
                    ' Example: "1/3" with iDinhDangSoLuong_ = 2 becomes 0.33.
                    Dim ketqua = Math.Round(CDec(aso(0)) / CDec(aso(1)), ModThietLap.iDinhDangSoLuong_)
                    sender.Text = ketqua
                Else
                    ' Validation is cancelled, so focus stays in the box until the text is fixed
                    ' or cleared.
                    If sender.Text <> "" Then
                        e.Cancel = True
                        '- Thông báo 53029
                        LrSystemCore.ThongBao.Hien(53029, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                    End If
                End If
            Else
                If sender.Text <> "" Then
                    e.Cancel = True
                    '- Thông báo 53029
                    LrSystemCore.ThongBao.Hien(53029, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                End If
            End If

        End If


    End Sub


    ''' <summary>
    ''' The note is rebuilt after every amount or note box is left, so txtGhiChu always matches the
    ''' boxes.
    ''' </summary>
    Private Sub TXT_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txtSang.Validated, txtTrua.Validated, txtChieu.Validated, txtToi.Validated, _
            txtSangGC.Validated, txtTruaGC.Validated, txtChieuGC.Validated, txtToiGC.Validated

        '- Tạo ghi chú
        TaoGhiChu()

    End Sub

    ''' <summary>
    ''' Saves the four daily amounts and the combined note for the whole drug line, separately from
    ''' the grid rows.
    ''' </summary>
    Private Sub btnLuu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLuu.Click

        '- Kiểm tra đã nhập buổi dùng
        '-----------------------------------------------
        If txtSang.Text.Trim = "" AndAlso txtTrua.Text.Trim = "" AndAlso txtChieu.Text.Trim = "" AndAlso txtToi.Text.Trim = "" Then

            ' With no amounts entered, Save does nothing: no message is shown and the dialog stays
            ' open.
            Exit Sub

        End If


        '- Ghi xuống csdl
        '-----------------------------------------------
        Dim sLoi As String = ""
        ' Empty or zero amounts and empty notes are sent as NULL. The combined note is always
        ' sent, even when empty.
        Dim oResult As Object() = ModConnectData.duLieuLamViec_.StoredExecReturn("spupdchitietbuoidung", sLoi, {"thongbao1", "8", "thongbao2", "4000"}, {"mathanhtoan", SqlDbType.BigInt, iMaThanhToan_, _
                                                                                                                              "mathanhtoanct", SqlDbType.BigInt, iMaThanhToanCT_, _
                                                                                                                              "sang", SqlDbType.Decimal, If(txtSang.Text <> "" AndAlso txtSang.Text <> 0, txtSang.Text, DBNull.Value), _
                                                                                                                              "sanggc", SqlDbType.NVarChar, If(txtSangGC.Text <> "", txtSangGC.Text, DBNull.Value), _
                                                                                                                              "trua", SqlDbType.Decimal, If(txtTrua.Text <> "" AndAlso txtTrua.Text <> 0, txtTrua.Text, DBNull.Value), _
                                                                                                                              "truagc", SqlDbType.NVarChar, If(txtTruaGC.Text <> "", txtTruaGC.Text, DBNull.Value), _
                                                                                                                              "chieu", SqlDbType.Decimal, If(txtChieu.Text <> "" AndAlso txtChieu.Text <> 0, txtChieu.Text, DBNull.Value), _
                                                                                                                              "chieugc", SqlDbType.NVarChar, If(txtChieuGC.Text <> "", txtChieuGC.Text, DBNull.Value), _
                                                                                                                              "toi", SqlDbType.Decimal, If(txtToi.Text <> "" AndAlso txtToi.Text <> 0, txtToi.Text, DBNull.Value), _
                                                                                                                              "toigc", SqlDbType.NVarChar, If(txtToiGC.Text <> "", txtToiGC.Text, DBNull.Value), _
                                                                                                                              "ghichu", SqlDbType.NVarChar, txtGhiChu.Text, _
                                                                                                                              "thongbao1", SqlDbType.Int, 0, _
                                                                                                                              "thongbao2", SqlDbType.NVarChar, ""})

        '- Có lỗi hệ thống
        If sLoi <> "" Then

            '- 51002 - Lỗi ghi dữ liệu: [1]
            LrSystemCore.ThongBao.Hien(51002, sLoi)

            Exit Sub

        End If

        '- Thông báo
        If oResult(0) <> 0 Then

            LrSystemCore.ThongBao.Hien(oResult(0), oResult(1))

            ' On a server message or error the dialog stays open. It only closes through
            ' DialogResult after a clean save.
            Exit Sub

        End If

        '- Đóng cửa sổ với kết quả OK
        DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    ''' <summary>
    ''' Deletes the selected dose on the server first. The grid row is removed only when that
    ''' succeeds.
    ''' </summary>
    Private Sub btnXoa_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles btnXoa.Click

        '- Kiểm tra lưới chọn đáp ứng
        If dgvLieuDung.CurrentRow Is Nothing OrElse dgvLieuDung.CurrentRow.DataBoundItem Is Nothing Then

            Exit Sub

        End If

        '- Kiểm tra quyền xóa
        If Not Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.ThucHien, sTenQuyen_, ChucNang.Xoa, "", True, "", "", True) Then

            Exit Sub

        End If

        '- Lấy dòng chọn
        Dim drLieuDung = CType(dgvLieuDung.CurrentRow.DataBoundItem, DataRowView).Row

        '- Đã nhập kết quả phía dưới
        If drLieuDung.Table.Columns.Contains("soluongst") AndAlso drLieuDung("soluongst").ToString <> "" Then
            '- Thông báo 53148
            LrSystemCore.ThongBao.Hien(53148, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            ' Same rule as the CellEnter lock: a row with soluongst cannot be deleted.
            Exit Sub
        End If

        '- 52903 - Bạn có muốn xóa bỏ lần dùng thuốc này [1] không?
        If LrSystemCore.ThongBao.HienLap(52903, LrSystemCore.ModThietLap.iSoLanHoiKhiXoa_, drLieuDung("giosudung").ToString) = MsgBoxResult.Cancel Then

            Exit Sub

        End If

        '- Chuỗi dữ liệu lưu vết người dùng
        Dim sLuuVet As String = LrSystemCore.ModJalnolioSys.LayDuLieuLuuVet(drLieuDung, Me.Text.ToLower, DataRowState.Deleted, "", True)

        '-----------------------------
        Me.Cursor = Cursors.WaitCursor

        '- Thực thi lưu csdl
        Dim sLoi As String = ""
        ' The server deletes by drug line and time, which is why RowValidating keeps the time
        ' unique within one drug line.
        Dim oResult As Object() = ModConnectData.duLieuLamViec_.StoredExecReturn("spdelchitietlieudung", sLoi, {"thongbao1", "8", "thongbao2", "4000"}, {"mathanhtoanct", SqlDbType.BigInt, drLieuDung("mathanhtoanct"), _
                                                                                                                            "giosudung", SqlDbType.SmallDateTime, drLieuDung("giosudung"), _
                                                                                                                            "thongbao1", SqlDbType.Int, 0, _
                                                                                                                            "thongbao2", SqlDbType.NVarChar, ""})

        '- Có lỗi hệ thống
        If sLoi <> "" Then

            '- 52904 - Lỗi xóa dữ liệu: [1]
            LrSystemCore.ThongBao.Hien(52904, sLoi)

            '- Reject
            drLieuDung.RejectChanges()

        ElseIf oResult(0) <> 0 Then

            '- Thông báo
            LrSystemCore.ThongBao.Hien(oResult(0), oResult(1))

            '- Reject
            drLieuDung.RejectChanges()

        Else

            '- Xóa
            drLieuDung.Delete()

            '- Lưu vết
            LrHelperCore.ModQuavoVia.LuuVetNguoiDung(DuLieuLV.XoaDuLieu, sLuuVet, Me.Name, 0, "")

            '- Thay đổi
            ThayDoi = True

        End If

        '-----------------------------
        Me.Cursor = Cursors.Default

    End Sub

#End Region

#Region "Các hàm riêng"
    Private Sub btnThoat_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles btnThoat.Click


        ' Same behaviour as Escape: the first press rolls back a pending row edit, the next one
        ' closes.
        If bThem_ OrElse bSua_ Then

            '-----------------------------
            bDangNap_ = True

            bThem_ = False
            bSua_ = False

            '- Lấy dòng chọn
            Dim drLieuDung = CType(dgvLieuDung.CurrentRow.DataBoundItem, DataRowView).Row

            ' bDangNap_ is set around this so the rollback events are ignored.
            dgvLieuDung.CancelEdit()
            drLieuDung.RejectChanges()

            bDangNap_ = False
            '-----------------------------

        Else

            '- Đóng cửa sổ
            Me.Close()

        End If

    End Sub
    ''' <summary>
    ''' Chuẩn bị giao diện nút bấm khi mở màn hình lên 
    ''' </summary>
    ''' <param name="sThietLap"></param>
    ''' <remarks></remarks>
    Private Sub NutBam(Optional ByVal sThietLap As String = "13")

        '- Kiểm tra thông số nhập vào: Phải có độ dài 2 giá trị, mỗi giá trị chỉ là số từ 0 đến 4, không ký tự đặc biệt
        '-----------------------------------------------
        If sThietLap.Length <> 2 OrElse Regex.Replace(sThietLap, "(0|1|2|3|4)", String.Empty) <> "" Then

            ' Exactly two characters, each from 0 to 4, are accepted. Any other input leaves the
            ' buttons where the designer put them.
            Exit Sub

        End If

        '- Đặt thiết lập cho các nút bấm
        '-----------------------------------------------
        Dim iLaiTrai As Integer = 0
        Dim iDoCao As Integer = btnThoat.Location.Y
        Dim iLaiCao As Integer = 3

        '- Chuẩn bị giao diện
        LrSystemCore.ModJalnolioCom.DinhViNutBam(sThietLap(1), btnThoat, iLaiTrai, iDoCao, iLaiCao, True)
        ' The first character goes to btnXoa and the second to btnThoat.
        LrSystemCore.ModJalnolioCom.DinhViNutBam(sThietLap(0), btnXoa, iLaiTrai, iDoCao, iLaiCao, True)
    End Sub


    ''' <summary>
    ''' Builds the usage note from the non-zero amounts in morning, noon, afternoon and evening
    ''' order.
    ''' </summary>
    Private Sub TaoGhiChu()

        ' An amount of zero counts as not given and is left out of the note, the same way Save
        ' sends it as NULL.
        Dim iSang As Integer = If(txtSang.Text.Trim = "" OrElse txtSang.Text = 0, 0, 1)
        Dim iTrua As Integer = If(txtTrua.Text.Trim = "" OrElse txtTrua.Text = 0, 0, 1)
        Dim iChieu As Integer = If(txtChieu.Text.Trim = "" OrElse txtChieu.Text = 0, 0, 1)
        Dim iToi As Integer = If(txtToi.Text.Trim = "" OrElse txtToi.Text = 0, 0, 1)

        '-
        Dim sGhiChu As String = ""

        If iSang = 1 Then
            sGhiChu &= ", " & lblSang.Text & " " & String.Format("{0:#####0.##}", txtSang.Text) & sDonViTinh_ & If(txtSangGC.Text.Trim = "", "", " " & txtSangGC.Text)
        End If
        If iTrua = 1 Then
            sGhiChu &= ", " & lblTrua.Text & " " & String.Format("{0:#####0.##}", txtTrua.Text) & sDonViTinh_ & If(txtTruaGC.Text.Trim = "", "", " " & txtTruaGC.Text)
        End If
        If iChieu = 1 Then
            sGhiChu &= ", " & lblChieu.Text & " " & String.Format("{0:#####0.##}", txtChieu.Text) & sDonViTinh_ & If(txtChieuGC.Text.Trim = "", "", " " & txtChieuGC.Text)
        End If
        If iToi = 1 Then
            sGhiChu &= ", " & lblToi.Text & " " & String.Format("{0:#####0.##}", txtToi.Text) & sDonViTinh_ & If(txtToiGC.Text.Trim = "", "", " " & txtToiGC.Text)
        End If

        ' Each part was added with a leading ", ". This drops the first one.
        If sGhiChu <> "" Then sGhiChu = sGhiChu.Substring(2)

        ' The route is only put in front when there is at least one amount, so an empty note stays
        ' empty.
        If chkTLDuongDung.Checked AndAlso sGhiChu <> "" Then
            sGhiChu = sDuongDung_ + sGhiChu
        End If

        '-
        txtGhiChu.Text = sGhiChu

    End Sub

    ''' <summary>
    ''' Loads the dose rows for iMaThanhToanCT_ into the grid, and the daily amounts, if any, into
    ''' the boxes.
    ''' </summary>
    Private Sub NapDuLieu()

        '-----------------------------
        Me.Cursor = Cursors.WaitCursor

        '- Nạp dữ liệu từ csdl
        Dim sLoi As String = ""
        Dim oDs = ModConnectData.duLieuLamViec_.StoredToDataset("spgetchitietlieudung", sLoi, {"mathanhtoanct", SqlDbType.BigInt, iMaThanhToanCT_})

        '- Có lỗi hệ thống
        If oDs Is Nothing OrElse sLoi <> "" Then

            '- 52900 - Lỗi nạp dữ liệu: [1]
            LrSystemCore.ThongBao.Hien(52900, sLoi)

        Else

            '- Nạp lưới
            oDt_ = oDs.Tables(0)
            ' Marks the loaded rows Unchanged, so later edits have an Original version to read
            ' from.
            oDt_.AcceptChanges()

            '- Gán trước khóa ngoại mathanhtoanct
            oDt_.Columns("mathanhtoanct").DefaultValue = iMaThanhToanCT_

            '- Thiết lập lưới
            LrSystemCore.ModJalnolioCom.DinhDangLuoi(dgvLieuDung, oDt_, sDinhDang_, 0UI, "dgvc", False, False, False)

            '-
            dgvLieuDung.DataSource = oDt_
            ' Adding is turned on only after binding. The designer leaves it off, so no
            ' placeholder row exists before data is loaded.
            dgvLieuDung.AllowUserToAddRows = True

            '-------------------------------
            If oDs.Tables.Count > 1 AndAlso oDs.Tables(1).Rows.Count <> 0 Then

                ' The second table, if present, holds the morning, noon, afternoon and evening
                ' amounts. Without it those boxes stay empty.
                Dim drBuoiDung = oDs.Tables(1).Rows(0)

                '-
                txtSang.Text = LrSystemCore.ModJalnolioSys.FormatNumber(drBuoiDung("sang").ToString, LrSystemCore.ModThietLap.iDinhDangSoLuong_, 0, False)
                txtSangGC.Text = drBuoiDung("sanggc").ToString
                '-
                txtTrua.Text = LrSystemCore.ModJalnolioSys.FormatNumber(drBuoiDung("trua").ToString, LrSystemCore.ModThietLap.iDinhDangSoLuong_, 0, False)
                txtTruaGC.Text = drBuoiDung("truagc").ToString
                '-
                txtChieu.Text = LrSystemCore.ModJalnolioSys.FormatNumber(drBuoiDung("chieu").ToString, LrSystemCore.ModThietLap.iDinhDangSoLuong_, 0, False)
                txtChieuGC.Text = drBuoiDung("chieugc").ToString
                '-
                txtToi.Text = LrSystemCore.ModJalnolioSys.FormatNumber(drBuoiDung("toi").ToString, LrSystemCore.ModThietLap.iDinhDangSoLuong_, 0, False)
                txtToiGC.Text = drBuoiDung("toigc").ToString

                '-
                TaoGhiChu()

            End If

        End If

        '-----------------------------
        Me.Cursor = Cursors.Default

    End Sub

#End Region
End Class

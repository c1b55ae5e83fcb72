' Shows the detail rows of one payment in a grid and lets the user give checked rows a shared
' "magop" value or clear it. The constructor flag chooses which stored procedure loads the rows.
' On load the grid layout is read, the buttons are placed and the rows are fetched into oDt_,
' which the grid is bound to. Clicking the chon cell of a group header row checks or unchecks
' every row in that group. Save (F2) and delete (F8) both go through XuLyGop, which sends the
' checked mathanhtoanct ids to spupdthanhtoanctmagop and, on success, writes the result back into
' oDt_.
Imports System.Text.RegularExpressions

Public Class frmGopGhiChu
    Private iMaThanhToan_ As Long = 0, sStoreName_ As String = "spgetthanhtoanctthuoc"
    ''' <summary>
    ''' The first entry describes the grid columns: entries are split by ";" and fields by "|". The
    ''' load, fill and F12 steps all read this same array.
    ''' </summary>
    Private oDt_ As DataTable, sDinhDang_() As String = {";chon|H=C|I=0|W=28|A=32|T=Chọn;maview|H=Mã|I=0|R|W=130|A=0;tenhh|H=Tên|I=0|R|W=FILL|A=0;tendonvitinh|H=ĐVT|I=0|R|W=50|A=0|T=Đơn vị tính;soluong|H=SL|I=0|F=ML1|R|W=50|A=64|T=Số lượng;ghichu|H=Cách dùng|I=0|R|W=150|A=0;", "", "", ""}
    Public Property LrThayDoi As Boolean = False
    Public Sub New(ByVal iMaThanhToan As Long, ByVal bThuoc As Boolean)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        iMaThanhToan_ = iMaThanhToan
        If bThuoc = False Then ' Dịch vụ
            sStoreName_ = "spgetthanhtoanctdichvu"
        End If
    End Sub
    ''' <summary>
    ''' A TextBox whose Tag holds a uc_NhapNhieuDong gets the first chance to consume the key,
    ''' before any of the form's own shortcuts run.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        If TypeOf Me.ActiveControl Is TextBox Then
            If Me.ActiveControl.Tag IsNot Nothing AndAlso TypeOf Me.ActiveControl.Tag Is uc_NhapNhieuDong Then
                Dim oCtrlND As uc_NhapNhieuDong = DirectCast(Me.ActiveControl.Tag, uc_NhapNhieuDong)
                If oCtrlND.ControlProcessCmdKey(msg, keyData) Then
                    Return True
                End If
            End If
        End If
        ' Masking with Keys.KeyCode keeps only the key-code bits, so the comparisons below match
        ' on the key alone.
        Dim iThaoTac As Integer = (msg.WParam.ToInt32 And Keys.KeyCode)
        If msg.Msg = WM_KEYDOWN Then
            ' Enter moves focus like Tab, except on buttons, where Enter still clicks.
            If iThaoTac = Keys.Enter AndAlso Not TypeOf Me.ActiveControl Is Button Then
                Me.ProcessDialogKey(Keys.Tab)
                Return True
            End If
            Select Case iThaoTac
                Case Keys.F2
                    btnLuu.PerformClick()
                    Return True
                Case Keys.F8
                    btnXoa.PerformClick()
                    Return True
                Case Keys.Escape
                    Me.Close()
                    Return True
            End Select

            If iThaoTac = Keys.F12 Then
                ' Saves the grid layout under the same form-and-grid key that the load step reads.
                CapNhatDinhDang(dgvYLenh, oDt_, Me.Name & "_" & dgvYLenh.Name, sDinhDang_, 0UI, "dgvc", True)
                Return True
            End If

            ' Arrow keys are remapped only when no modifier is held, so Shift+arrow selection is
            ' left to the control.
            If Control.ModifierKeys = Keys.None Then
                If iThaoTac = Keys.Right Then
                    Dim ctl As Object = Me.ActiveControl
                    ' The exact type test means a control derived from TextBox, other than
                    ' LrTextBox, takes the else branch and always tabs. ctl is Object, so the
                    ' selection members are resolved by late binding.
                    If ctl.GetType() Is GetType(TextBox) OrElse ctl.GetType() Is GetType(LrTextBox) Then
                        ' For example, with text "abc" and the caret at 3 with nothing selected,
                        ' Right moves focus to the next control.
                        If ctl.SelectionStart = ctl.Text.Length AndAlso ctl.SelectionLength = 0 Then
                            Me.ProcessDialogKey(Keys.Tab)
                        ElseIf ctl.SelectionLength <> 0 Then ' bôi đen
                            ctl.SelectionStart = ctl.SelectionStart + ctl.SelectionLength ' bỏ bôi đen
                            ctl.SelectionLength = 0
                        Else 'Sang chữ tiếp theo
                            ctl.SelectionStart = ctl.SelectionStart + 1
                        End If
                    Else
                        Me.ProcessDialogKey(Keys.Tab)
                    End If
                    ' Every unmodified Right press is consumed here, so the control never handles
                    ' it itself.
                    Return True
                End If
                If iThaoTac = Keys.Left Then
                    Dim ctl As Object = Me.ActiveControl
                    If ctl.GetType() Is GetType(TextBox) OrElse ctl.GetType() Is GetType(LrTextBox) Then
                        ' With the caret at 0 and no selection, Left moves focus to the previous
                        ' control.
                        If ctl.SelectionStart = 0 AndAlso ctl.SelectionLength = 0 Then
                            Me.ProcessDialogKey(Keys.Shift + Keys.Tab)
                        ElseIf ctl.SelectionLength <> 0 Then ' bôi đen
                            ctl.SelectionStart = Math.Max(0, ctl.SelectionStart - 1)  ' bỏ bôi đen
                            ctl.SelectionLength = 0
                        Else 'Sang chữ trước
                            ctl.SelectionStart = Math.Max(0, ctl.SelectionStart - 1)
                        End If
                    Else
                        Me.ProcessDialogKey(Keys.Shift + Keys.Tab)
                    End If
                    Return True
                End If
            End If
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
    Private Sub frmGopGhiChu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' In design mode nothing is loaded.
        If CheDoThietKe() = True Then Exit Sub
        ' The layout must be read before NapDuLieu, which formats the grid from sDinhDang_.
        LayDinhDangLuoi(Me.Name & "_" & dgvYLenh.Name, sDinhDang_)
        CuaSo.Dich(Me, "")
        NutBam("113")
        NapDuLieu()
    End Sub

    Private Sub dgvYLenh_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvYLenh.CellDoubleClick, dgvYLenh.CellClick
        ' The bounds check drops clicks on header cells, whose row or column index is -1.
        If (e.ColumnIndex >= 0 AndAlso e.ColumnIndex < dgvYLenh.Columns.Count AndAlso e.RowIndex >= 0 AndAlso e.RowIndex < dgvYLenh.Rows.Count) Then
            If dgvYLenh.Columns(e.ColumnIndex).Name = "dgvcchon" Then
                Dim oRow As DataRow = DirectCast(dgvYLenh.CurrentRow.DataBoundItem, DataRowView).Row

                ' Only group header rows react here.
                If oGridGrouper.IsGroupHeader(oRow) Then
                    Dim iChon As Integer = -2
                    ' By default the group is the rows with no magop. A header that has a magop
                    ' instead selects the rows with that value.
                    Dim dt() As DataRow = oDt_.Select("magop IS NULL")
                    If oRow("magop").ToString() <> "" Then
                        dt = oDt_.Select("magop = " & oRow("magop"))
                    End If
                    For Each o As DataRow In dt
                        ' -2 means the new state is not yet decided. The first row's state picks
                        ' it for the whole group: if that row is unchecked, iChon becomes -1 and
                        ' every row is checked; otherwise iChon becomes 0 and every row is
                        ' cleared. If the group has no rows, iChon stays -2 and the header is
                        ' marked checked.
                        If iChon = -2 Then
                            iChon = If(ValBoolean(o("chon")) = False, -1, 0)
                        End If
                        o("chon") = iChon
                    Next
                    oRow("chon") = (iChon <> 0)
                End If
            End If
        End If
    End Sub

    Private Sub oGridGrouper_GroupDisplayedTextNeeded(sender As Object, e As GridGroupTextNeededEventArgs) Handles oGridGrouper.GroupDisplayedTextNeeded
        ' Rows without a magop are labelled "NULL", matching the null filter used when clicking
        ' their header.
        Dim sText As String = e.GridGroup.FirstContentRow("magop").ToString()

        e.Text = If(sText = "", "NULL", sText)
    End Sub

    Private Sub btnLuu_Click(sender As Object, e As EventArgs) Handles btnLuu.Click
        XuLyGop(False)
    End Sub

    Private Sub btnXoa_Click(sender As Object, e As EventArgs) Handles btnXoa.Click
        XuLyGop(True)
    End Sub

    Private Sub btnThoat_Click(sender As Object, e As EventArgs) Handles btnThoat.Click
        Me.Close()
    End Sub

#Region "Functions"
    Private Sub NutBam(Optional ByVal sThietLap As String = "113")
        ' The setting must be exactly three digits from 0 to 4, or no button is moved.
        If sThietLap.Length <> 3 OrElse Regex.Replace(sThietLap, "(0|1|2|3|4)", String.Empty) <> "" Then
            Exit Sub
        End If
        Dim iDau As Integer = 0
        Dim iY As Integer = btnThoat.Location.Y
        Dim iCach As Integer = 3
        ' Digits are applied from the right: the last to btnThoat, the middle to btnXoa and the
        ' first to btnLuu. All three share btnThoat's Y position and a spacing of 3.
        DinhViNutBam(sThietLap(2), btnThoat, iDau, iY, iCach, True)
        DinhViNutBam(sThietLap(1), btnXoa, iDau, iY, iCach, True)
        DinhViNutBam(sThietLap(0), btnLuu, iDau, iY, iCach, True)
    End Sub
    Private Sub NapDuLieu()
        Me.Cursor = Cursors.WaitCursor
        Dim sLoi As String = ""

        ' The payment id is passed as a bigint; any error text comes back in sLoi.
        oDt_ = duLieuLamViec_.StoredToDatatable(sStoreName_, sLoi, "mathanhtoan", SqlDbType.BigInt, iMaThanhToan_)
        If oDt_ Is Nothing OrElse sLoi <> "" Then
            ThongBao.Hien(51002, sLoi)
        Else
            ' XuLyGop's "chon = 1" filter and the layout both need this column, even when the
            ' procedure does not return it.
            If Not oDt_.Columns.Contains("chon") Then
                oDt_.Columns.Add("chon", GetType(Boolean))
            End If
            ' The grid is formatted before DataSource is set.
            DinhDangLuoi(dgvYLenh, oDt_, sDinhDang_, 0UI, "dgvc", False, False, False)

            dgvYLenh.DataSource = oDt_
        End If
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub XuLyGop(ByVal bXoa As Boolean)
        If oDt_ Is Nothing Then Exit Sub
        ' Checked rows are collected into a leading-comma list, for example ",15,22".
        Dim dt As DataRow() = oDt_.Select("chon = 1")
        If dt.Length = 0 Then Exit Sub

        Dim sMaThanhToanCt As String = "", iMaGop As Integer = 0
        For Each o As DataRow In dt
            ' Rows with an empty mathanhtoanct are left out of the list sent to the procedure.
            If o("mathanhtoanct").ToString() = "" Then Continue For
            sMaThanhToanCt &= "," & o("mathanhtoanct").ToString()
        Next

        ' Grouping needs at least two pelrimex, so a comma must remain after the leading one is
        ' stripped. Example: ",15,22" becomes "15,22" and is accepted, while ",15" is rejected.
        ' Clearing works with a single id.
        If sMaThanhToanCt = "" OrElse (Not bXoa AndAlso Not sMaThanhToanCt.Substring(1).Contains(",")) Then Exit Sub

        If bXoa = False Then
            ' Only grouping asks fSinhMa for a new code. Clearing leaves iMaGop at 0.
            iMaGop = fSinhMa("thanhtoanct", "magop", "", "", "", False, False, "", "")
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim sLoi As String = ""
        ' Sends the ids without the leading comma. thongbao1 and thongbao2 come back as the result
        ' code and message.
        Dim oKq() As Object = duLieuLamViec_.StoredExecReturn("spupdthanhtoanctmagop", sLoi, New String() {"thongbao1", "8", "thongbao2", "4000"}, _
                                                                   "mathanhtoanct", SqlDbType.NVarChar, sMaThanhToanCt.Substring(1), _
                                                                   "magop", SqlDbType.NVarChar, ValNull(iMaGop), _
                                                                   "thongbao1", SqlDbType.Int, 0, _
                                                                   "thongbao2", SqlDbType.NVarChar, "")
        If sLoi <> "" OrElse oKq Is Nothing Then
            ThongBao.Hien(51002, sLoi)
        ElseIf oKq(0) <> 0 Then
            ThongBao.Hien(oKq(0), oKq(1))
        Else
            ThongBao.Hien(51003, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            ' The in-memory rows are updated to match what was saved, and AcceptChanges keeps them
            ' from being marked as modified.
            For Each o As DataRow In dt
                o("chon") = 0
                o("magop") = ValNull(iMaGop)
            Next
            oDt_.AcceptChanges()
        End If
        Me.Cursor = Cursors.Default
    End Sub

#End Region
End Class

' Resolves negative stock for one item. Reload asks the database for four tables: the negative
' lines, the stock lines with remaining quantity, the order lines, and a skip list. Calculate then
' matches order quantities to other stock lines in memory and builds a list of moves. Approve
' sends each move back through stored procedures and asks the server to recompute stock. The three
' steps must run in that order. bDangNap_ blocks re-entry while any of them runs. The calculation
' edits the loaded tables directly, so the grids show the simulated result.
Imports System.Text.RegularExpressions
Imports LrSystemCore
Imports LrSystemCore.ModConnectData
Imports LrSystemCore.ModHieuCom
Imports LrSystemCore.ModSystem
Imports LrSystemCore.ModHieuSys
Imports LrSystemCore.PhienBan

Public Class frmXuLyAmTon
    ''' <summary>
    ''' loại bỏ small msg.WParam.ToInt32() l&lt;&lt;16>>16
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="keyData"></param>
    ''' <returns></returns>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        'Không tab, enter , mũi tên
        If TypeOf ActiveControl Is TextBox AndAlso TypeOf ActiveControl.Tag Is LrSystemCore.uc_NhapNhieuDong Then
            Dim oControl As LrSystemCore.uc_NhapNhieuDong = ActiveControl.Tag
            If oControl.ControlProcessCmdKey(msg, keyData) Then Return True
        End If

        ' Only the low 16 bits of WParam are kept, which is the virtual key code; Ctrl and Shift
        ' are read separately through ModifierKeys.
        Dim key As Keys = CType(msg.WParam.ToInt32() And 65535, System.Windows.Forms.Keys)
        ' 256 is the Windows WM_KEYDOWN message, so these rules act on key presses only.
        If msg.Msg = 256 Then
            ' Enter acts like Tab everywhere except on a button, so pressing Enter on a button
            ' still clicks it.
            If ((key = System.Windows.Forms.Keys.Enter AndAlso (Not TypeOf Me.ActiveControl Is Button))) Then
                MyBase.ProcessDialogKey(Keys.Tab)
                Return True
            End If
            Select Case key
                Case System.Windows.Forms.Keys.F2 : btnDuyet.PerformClick() : Return True
                Case System.Windows.Forms.Keys.F3 : btnTinhToan.PerformClick() : Return True
                Case System.Windows.Forms.Keys.F5 : btnTaiLai.PerformClick() : Return True
                Case System.Windows.Forms.Keys.F11
                    ' The dialog is disposed by Using. On OK, the same two calls Load makes are
                    ' repeated to reapply the form's texts and the button layout.
                    Using [oF] As New LrSystemCore.frmDichThuat(Me, "")
                        If [oF].ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                            LrSystemCore.CuaSo.Dich(Me, "")
                            NutBam("1113")
                        End If
                    End Using
                    Return True
                Case System.Windows.Forms.Keys.F12
                    ' Without Ctrl, F12 matches no rule here and falls through to the arrow checks
                    ' and then to the base handler.
                    If ModifierKeys = Keys.Control Then
                        Dim oDgv As LrSystemCore.LrDataGridView
                        Dim oDt As DataTable
                        Dim sDinhDang() As String
                        ' The grid is chosen by the focused control's name, and any other focused
                        ' control falls to the move grid. The save key Name_gridName is the same
                        ' one Load reads with LayDinhDangLuoi.
                        Select Case ActiveControl.Name
                            Case dgvAm.Name : oDgv = dgvAm : oDt = oDtAm_ : sDinhDang = sDinhDangAm_
                            Case dgvTon.Name : oDgv = dgvTon : oDt = oDtTon_ : sDinhDang = sDinhDangTon_
                            Case dgvDon.Name : oDgv = dgvDon : oDt = oDtDon_ : sDinhDang = sDinhDangDon_
                            Case Else : oDgv = dgvChuyen : oDt = oDtChuyen_ : sDinhDang = sDinhDangChuyen_
                        End Select
                        CapNhatDinhDang(oDgv, oDt, Name & "_" & oDgv.Name, sDinhDang, 0UI, "dgvc", True)
                        Return True
                    End If
                Case System.Windows.Forms.Keys.Escape : Close() : Return True
            End Select
            If ModifierKeys = Keys.None Then
                ' Right at the end of a text box, or on any other control, moves to the next
                ' control. Inside a text box it moves the caret. A selection is collapsed to its
                ' end.
                If key = Keys.Right Then
                    Dim ctr As Object = ActiveControl
                    ' The exact type is compared, so a control derived from TextBox that is not
                    ' LrTextBox takes the Else branch and moves focus. ctr is Object, so the
                    ' Selection properties are resolved at run time.
                    If ctr.GetType Is GetType(TextBox) OrElse ctr.GetType Is GetType(LrTextBox) Then
                        If ctr.SelectionStart = ctr.Text.Length AndAlso ctr.SelectionLength = 0 Then
                            MyBase.ProcessDialogKey(Keys.Tab)
                        ElseIf ctr.SelectionLength <> 0 Then
                            ctr.SelectionStart = ctr.SelectionStart + ctr.SelectionLength
                            ctr.SelectionLength = 0
                        Else
                            ctr.SelectionStart += 1
                        End If
                    Else
                        MyBase.ProcessDialogKey(Keys.Tab)
                    End If
                    Return True
                ElseIf key = Keys.Left Then
                    ' Left mirrors Right. At position 0 with no selection it moves to the previous
                    ' control (Shift+Tab). With a selection, the caret goes to one before the
                    ' selection start, and Math.Max keeps it from going below zero.
                    Dim ctr As Object = ActiveControl
                    If ctr.GetType Is GetType(TextBox) OrElse ctr.GetType Is GetType(LrTextBox) Then
                        If ctr.SelectionStart = 0 AndAlso ctr.SelectionLength = 0 Then
                            MyBase.ProcessDialogKey(Keys.Shift Or Keys.Tab)
                        ElseIf ctr.SelectionLength <> 0 Then
                            ctr.SelectionStart = Math.Max(0, ctr.SelectionStart - 1)
                            ctr.SelectionLength = 0
                        Else
                            ctr.SelectionStart = Math.Max(0, ctr.SelectionStart - 1)
                        End If
                    Else
                        MyBase.ProcessDialogKey(Keys.Shift Or Keys.Tab)
                    End If
                    Return True
                End If
            End If
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
    ''' <summary>
    ''' Starts True so that NapDanhSach, TinhToan and DuyetChuyen all exit while the form is still
    ''' loading. Each of them sets it for its own run and clears it at the end.
    ''' </summary>
    Private bDangNap_ As Boolean = True
    Private Sub frmXuLyAmTon_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' When CheDoThietKe() is true the rest of Load is skipped, and bDangNap_ stays True.
        If CheDoThietKe() Then Exit Sub
        Icon = IcoLogo(iDoiTac)
        ' Each grid's saved format is read under the key formName_gridName, with the matching
        ' sDinhDang array passed as the fourth default.
        LayDinhDangLuoi(Name & "_" & dgvAm.Name, sDinhDangAm_)
        LayDinhDangLuoi(Name & "_" & dgvTon.Name, sDinhDangTon_)
        LayDinhDangLuoi(Name & "_" & dgvDon.Name, sDinhDangDon_)
        LayDinhDangLuoi(Name & "_" & dgvChuyen.Name, sDinhDangChuyen_)
        LrSystemCore.CuaSo.Dich(Me, "")
        NutBam("1113")
        bDangNap_ = False
    End Sub

    Private Sub btnTaiLai_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTaiLai.Click
        NapDanhSach()
    End Sub
    Private Sub btnTinhToan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTinhToan.Click
        TinhToan()
    End Sub
    Private Sub btnDuyet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDuyet.Click
        DuyetChuyen()
    End Sub
    Private Sub btnThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThoat.Click
        Close()
    End Sub

    ''' <summary>
    ''' Thiết lập: độ rộng3;độ rộng2;độ rộng1;độ rộng0
    ''' </summary>
    ''' <param name="sThietLap"></param>
    ''' <remarks></remarks>
    Private Sub NutBam(Optional ByVal sThietLap As String = "1113")
        ' The setting must be exactly four characters, each one from 0 to 4. For example, "1113"
        ' passes and "1115" exits without moving any button.
        If sThietLap.Length <> 4 OrElse Regex.Replace(sThietLap, "(0|1|2|3|4)", String.Empty) <> "" Then Exit Sub
        Dim iNorbera As Integer = 0 : Dim iDong As Integer = btnThoat.Location.Y : Dim iKhoangCach As Integer = 3
        ' Buttons are placed from the right: btnThoat takes character 3, then btnDuyet,
        ' btnTinhToan and btnTaiLai take 2, 1 and 0. All start from btnThoat's current Y with a
        ' spacing of 3.
        DinhViNutBam(sThietLap(3), btnThoat, iNorbera, iDong, iKhoangCach, True)
        DinhViNutBam(sThietLap(2), btnDuyet, iNorbera, iDong, iKhoangCach, True)
        DinhViNutBam(sThietLap(1), btnTinhToan, iNorbera, iDong, iKhoangCach, True)
        DinhViNutBam(sThietLap(0), btnTaiLai, iNorbera, iDong, iKhoangCach, True)
    End Sub

    ''' <summary>
    ''' Item keys (makk, mahh) that the server should leave out of the negative list. It is refilled
    ''' from the fourth returned table on each successful reload.
    ''' </summary>
    Private oDtBoQua_ As DataTable
    Private oDtAm_, oDtTon_, oDtDon_, oDtChuyen_ As DataTable
    Private bDaTinh_ As Boolean

    Private Sub NapDanhSach()
        If bDangNap_ Then Exit Sub
        Cursor = Cursors.WaitCursor : bDangNap_ = True

        ' Ctrl+Reload adds the item currently shown first in the negative list to the skip list,
        ' so the reload moves on to the next item.
        If ModifierKeys = Keys.Control Then
            If oDtAm_ IsNot Nothing AndAlso oDtAm_.Rows.Count <> 0 Then
                oDtBoQua_.Rows.Add(oDtAm_.Rows(0)("makk"), oDtAm_.Rows(0)("mahh"))
                oDtBoQua_.AcceptChanges()
            End If
        End If

        'Chú ý thứ tự trường dữ liệu phải giống SP để ghi lưới
        Dim sLoi As String = ""
        Dim sBoQua As String = ""
        If oDtBoQua_ IsNot Nothing Then
            For Each drBoQua As DataRow In oDtBoQua_.Rows
                ' Builds a pair list such as "5|12,5|40" from rows (5,12) and (5,40); the leading
                ' comma is removed below. An empty skip list sends an empty string.
                sBoQua &= "," & drBoQua("makk").ToString & "|" & drBoQua("mahh").ToString
            Next
            If sBoQua <> "" Then sBoQua = sBoQua.Substring(1)
        End If

        ' The procedure's result must hold its tables in this order: negative lines, stock lines,
        ' order lines, skip list. The grids and TinhToan depend on that order.
        Dim oDs As DataSet = duLieuLamViec_.StoredToDataset("spgetamtonkho", sLoi, New Object() {"BoQua", SqlDbType.NVarChar, sBoQua})

        If sLoi <> "" OrElse oDs Is Nothing OrElse oDs.Tables.Count = 0 Then
            ThongBao.Hien(51002, sLoi)
        Else
            oDtAm_ = oDs.Tables(0)
            DinhDangLuoi(dgvAm, oDtAm_, sDinhDangAm_, 0UI, "dgvc", False, False, False)
            dgvAm.DataSource = oDtAm_

            'Chú ý thứ tự trường dữ liệu phải giống SP để ghi lưới
            oDtTon_ = oDs.Tables(1)
            DinhDangLuoi(dgvTon, oDtTon_, sDinhDangTon_, 0UI, "dgvc", False, False, False)
            dgvTon.DataSource = oDtTon_

            'Chú ý thứ tự trường dữ liệu phải giống SP để ghi lưới
            oDtDon_ = oDs.Tables(2)
            DinhDangLuoi(dgvDon, oDtDon_, sDinhDangDon_, 0UI, "dgvc", False, False, False)
            dgvDon.DataSource = oDtDon_

            'Chú ý thứ tự trường dữ liệu phải giống SP để ghi lưới
            oDtBoQua_ = oDs.Tables(3)

            ' A new, empty move table is made on each load and bDaTinh_ is cleared, so TinhToan
            ' can run again on fresh data.
            oDtChuyen_ = New DataTable() : bDaTinh_ = False

            ' The column order must match the order of the values in oDtChuyen_.Rows.Add inside
            ' TinhToan.
            oDtChuyen_.Columns.Add("id", GetType(Integer))
            oDtChuyen_.Columns.Add("ngay", GetType(DateTime))
            oDtChuyen_.Columns.Add("ma", GetType(Long))
            oDtChuyen_.Columns.Add("mact", GetType(Long))
            oDtChuyen_.Columns.Add("manxcttu", GetType(Long))
            oDtChuyen_.Columns.Add("ngayton", GetType(DateTime))
            oDtChuyen_.Columns.Add("manxctden", GetType(Long))
            oDtChuyen_.Columns.Add("soluongke", GetType(Decimal))
            oDtChuyen_.Columns.Add("soluongchuyen", GetType(Decimal))
            oDtChuyen_.Columns.Add("malohandungden", GetType(Long))
            oDtChuyen_.Columns.Add("mattthauden", GetType(Long))
            oDtChuyen_.Columns.Add("loai", GetType(Integer))

            DinhDangLuoi(dgvChuyen, oDtChuyen_, sDinhDangChuyen_, 0UI, "dgvc", False, False, False)
            dgvChuyen.DataSource = oDtChuyen_
        End If

        ' This also runs after an error, so the buttons are not left blocked.
        bDangNap_ = False : Cursor = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub TinhToan()
        ' The calculation changes the loaded stock and orders, so it runs once per load: until
        ' the lists are loaded again, pressing it again does nothing.
        If bDangNap_ OrElse oDtAm_ Is Nothing OrElse bDaTinh_ Then Exit Sub
        Cursor = Cursors.WaitCursor : bDangNap_ = True
        Dim id As Integer = 0
        ' Each negative line is handled until its quantity is covered. Label1 restarts the search
        ' after every single move, because each move changes tonkho and soluongc and so changes
        ' which rows match.
        For Each drAm As DataRow In oDtAm_.Rows
            Dim ngay As DateTime
            Dim drNhap(), drXuat(), drMY() As DataRow
            Dim soluongAm_, soluongNhap_, soluongMY As Decimal
            soluongAm_ = drAm("soluong")

            Dim bVong As Boolean = 0
Label1:
            Dim thutu As String = "ngay, soluong"
            If bVong Then thutu = "ngay, soluong"
            ' The earliest date that still has stock above zero. When no stock remains, the
            ' calculation jumps to Label8 and ends for all remaining negative lines.
            ngay = ValNothing(oDtTon_.Compute("MIN(ngay)", "tonkho > 0"))
            If ngay = Nothing Then GoTo Label8
            ' Picks the order lines approved on or after that date whose current stock date is
            ' earlier. Dates are compared to the minute, as strings in dd/MM/yyyy HH:mm form.
            drXuat = oDtDon_.Select("ngay >= '" & ngay.ToString("dd/MM/yyyy HH:mm") & "' AND ngayton < '" & ngay.ToString("dd/MM/yyyy HH:mm") & "'", thutu)
            'tìm tồn trước ngày đơn gần nhất
            For Each drX As DataRow In drXuat
                ' When the negative line is not earlier than that date, the order line that
                ' belongs to it (matched by mathanhtoanct) takes the place of the current one, so
                ' it is served first.
                If drAm("ngay") >= ngay Then
                    drMY = oDtDon_.Select("mact = " & drAm("mathanhtoanct"))
                    If drMY.Length <> 0 Then
                        drX = drMY(0)
                    End If
                End If
                ' This is the quantity the order still has to move. For example, soluong 10 and
                ' soluongc 4 leave 6, and an order already fully moved is skipped.
                soluongMY = drX("soluong") - drX("soluongc")

                If soluongMY <= 0 Then Continue For
                ' Candidate stock lines are dated no later than the order, newest first. The
                ' order's own current stock line is skipped below.
                drNhap = oDtTon_.Select("tonkho > 0 AND ngay <= '" & CDate(drX("ngay")).ToString("dd/MM/yyyy HH:mm") & "'", "ngay DESC")
                For Each drN As DataRow In drNhap
                    If drX("manxctnhap") = drN("manxct") Then Continue For
                    ' The move is the smaller of the line's stock and what the order still needs.
                    ' For example, stock 4 against a need of 6 moves 4.
                    If drN("tonkho") >= soluongMY Then
                        soluongNhap_ = soluongMY
                    Else
                        soluongNhap_ = drN("tonkho")
                    End If

                    id += 1
                    'id, ngay, ma, mact, manxcttu, ngayton, manxctden, soluongke, soluongchuyen, malohandungden, mattthauden, loai
                    oDtChuyen_.Rows.Add(id, drX("ngay"), drX("ma"), drX("mact"), drX("manxctnhap"), drN("ngay"), drN("manxct"), drX("soluong"), soluongNhap_, drN("malohandung"), drN("mattthau"), drX("loai"))
                    'Cập nhật vào phía nhập
                    drN("tonkho") -= soluongNhap_ : drN.AcceptChanges()
                    'Cập nhật vào phía bán
                    Dim drTon() As DataRow = oDtTon_.Select("manxct = " & drX("manxctnhap"))
                    If drTon.Length <> 0 Then
                        drTon(0)("tonkho") += soluongNhap_ : drTon(0).AcceptChanges()
                    End If
                    'Cập nhật qua đơn nữa
                    drX("soluongc") += soluongNhap_ : drX.AcceptChanges()

                    ' After any move the search restarts from Label1, except in two cases. If the
                    ' negative line is fully covered it goes to Label6 for the next negative line.
                    ' If its own order is now fully moved, it leaves this stock loop instead.
                    bVong = 1
                    If drX("mact") = drAm("mathanhtoanct") Then
                        soluongAm_ -= soluongNhap_
                        If soluongAm_ <= 0 Then GoTo Label6
                        If drX("soluong") = drX("soluongc") Then bVong = 0 : Exit For
                    End If
                    If bVong Then GoTo Label1
                Next

            Next
Label6:
        Next

Label8:
        bDaTinh_ = True : bDangNap_ = False : Cursor = Cursors.Default
    End Sub
    Private Sub DuyetChuyen()
        ' Nothing is sent unless TinhToan has produced at least one move.
        If bDangNap_ OrElse oDtChuyen_ Is Nothing OrElse oDtChuyen_.Rows.Count = 0 Then Exit Sub
        Cursor = Cursors.WaitCursor : bDangNap_ = True

        Dim ma_t As New DataTable()
        ma_t.Columns.Add("ma", GetType(Integer))

        Dim sLoi As String = ""
        'id, ngay, ma, mact, manxcttu, ngayton, manxctden, soluongke, soluongchuyen, malohandungden, mattthauden, loai
        For Each dr As DataRow In oDtChuyen_.Select("", "id")
            Dim dt As DataTable = duLieuLamViec_.StoredToDatatable("spupdamtonkho", sLoi, New Object() {"makk", SqlDbType.Int, oDtAm_.Rows(0)("makk"), _
                                                                                                         "mahh", SqlDbType.Int, oDtAm_.Rows(0)("mahh"), _
                                                                                                         "mact", SqlDbType.BigInt, dr("mact"), _
                                                                                                         "soluongchuyen", SqlDbType.Decimal, dr("soluongchuyen"), _
                                                                                                         "manxctden", SqlDbType.BigInt, dr("manxctden"), _
                                                                                                         "loai", SqlDbType.Int, dr("loai")})
            If sLoi <> "" OrElse dt Is Nothing Then ThongBao.Hien(51002, sLoi) : Exit For
            oDtChuyen_.Rows.Remove(dr)
            ' Collects the distinct ma values returned by the procedure; each ma is added only
            ' once.
            If ma_t.Select("ma = " & dt.Rows(0)("ma")).Length = 0 Then ma_t.Rows.Add(dt.Rows(0)("ma"))
        Next

        If ma_t.Rows.Count <> 0 Then
            Dim sMact As String = ""
            For Each drA As DataRow In ma_t.Rows
                sMact &= "," & drA("ma")
            Next : sMact = sMact.Substring(1)

            ' The collected ma values are joined, for example "7,9", into an IN list for the
            ' delete.
            If Not duLieuLamViec_.ThucThiSQL("DELETE duoccamkhoxuat WHERE ma IN (" & sMact & ")", sLoi) Then ThongBao.Hien(51002, sLoi)
        End If

        If ma_t.Rows.Count <> 0 Then
            ' Runs only if at least one move succeeded. The procedure returns its text in the
            ' output parameter sOut (4000 long), where a non-empty value is shown as an error and
            ' an empty one brings message 51003.
            Dim oRe As Object() = duLieuLamViec_.StoredExecReturn("spCapNhatTonKho", sLoi, New String() {"sOut", "4000"}, _
                                                New Object() {"makkcn", SqlDbType.Int, oDtAm_.Rows(0)("makk"), _
                                                              "mahhcn", SqlDbType.Int, oDtAm_.Rows(0)("mahh"), _
                                                              "sOut", SqlDbType.NVarChar, ""})
            If sLoi <> "" OrElse oRe Is Nothing Then
                ThongBao.Hien(51002, sLoi)
            ElseIf oRe(0) <> "" Then
                ThongBao.Hien(51002, oRe(0))
            Else
                ThongBao.Hien(51003, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            End If
        End If

        bDangNap_ = False : Cursor = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Column layout for the negative grid. Entries are separated by semicolons and each one starts
    ''' with a field name of the loaded table. The other three array elements are empty.
    ''' </summary>
    Private sDinhDangAm_ As String() = New String() {";ngay|H=Ngày duyệt|I=0|F=dd/MM/yyyy HH:mm|W=110|A=32;mathanhtoanct|H=Mã TTCT|I=0|W=80|A=64|T=Mã thanh toán CT;soluong|H=Số lượng|I=0|F=ML1|W=80|A=64;manxctnhap|H=Mã NX|I=0|W=80|A=64|T=Mã nhập xuất;malohandung|H=Mã lô hạn|I=0|W=80|A=64;mattthau|H=Mã TT thầu|I=0|W=90|A=64|T=Mã thông tin thầu;tonam|H=Tồn âm|I=0|F=ML1|W=80|A=64;makk|H=Mã KX|I=0|W=60|A=32|T=Mã kho xuất;tenkk|H=Tên kho xuất|I=0|W=200|A=0;mahh|H=Mã HH|I=0|W=60|A=32|T=Mã hàng hóa;tenhh|H=Tên hàng hóa|I=0|W=200|A=0;", "", "", ""}
    Private sDinhDangTon_ As String() = New String() {";ngay|H=Ngày tồn|I=0|F=dd/MM/yyyy HH:mm|W=110|A=32;danhap|H=Đã nhập|I=0|F=ML1|W=80|A=64;tonkho|H=Tồn kho|I=0|F=ML1|W=80|A=64;manxct|H=Mã NX|I=0|W=80|A=64|T=Mã nhập xuất;malohandung|H=Mã lô hạn|I=0|W=80|A=64;mattthau|H=Mã TT thầu|I=0|W=90|A=64|T=Mã thông tin thầu;", "", "", ""}
    Private sDinhDangDon_ As String() = New String() {";ngay|H=Ngày duyệt|I=0|F=dd/MM/yyyy HH:mm|W=110|A=32;mact|H=Mã TTCT|I=0|W=80|A=64|T=Mã thanh toán CT;soluong|H=Số lượng|I=0|F=ML1|W=80|A=64;manxctnhap|H=Mã NX|I=0|W=80|A=64|T=Mã nhập xuất;malohandung|H=Mã lô hạn|I=0|W=80|A=64;mattthau|H=Mã TT thầu|I=0|W=90|A=64|T=Mã thông tin thầu;ngayton|H=Ngày tồn|I=0|F=dd/MM/yyyy HH:mm|W=110|S|A=32;", "", "", ""}
    Private sDinhDangChuyen_ As String() = New String() {";id|H=STT|I=0|W=50|A=64;ngay|H=Ngày duyệt|I=0|F=dd/MM/yyyy HH:mm|W=110|A=32;mact|H=Mã TTCT|I=0|W=80|A=64|T=Mã thanh toán CT;manxcttu|H=Mã NX từ|I=0|W=80|A=64|T=Mã nhập xuất từ;ngayton|H=Ngày tồn|I=0|F=dd/MM/yyyy HH:mm|W=110|A=32;manxctden|H=Mã NX đến|I=0|W=80|A=64|T=Mã nhập xuất đến;soluongke|H=SL sau trả|I=0|F=ML1|W=80|A=64|T=Số lượng sau trả;soluongchuyen|H=SL chuyển|I=0|F=ML1|W=80|A=64|T=Số lượng chuyển;", "", "", ""}

    ''' <summary>
    ''' Shows where the selected move comes from and goes to. The source stock line turns yellow.
    ''' The target stock line and the order line turn turquoise and become current, and all other
    ''' rows are reset.
    ''' </summary>
    Private Sub dgvChuyen_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvChuyen.RowEnter
        If e.RowIndex >= 0 AndAlso e.RowIndex < dgvChuyen.Rows.Count AndAlso e.ColumnIndex >= 0 AndAlso e.ColumnIndex < dgvChuyen.Columns.Count Then
            Dim dr As DataRow = CType(dgvChuyen.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
            For Each drv As DataGridViewRow In dgvTon.Rows
                ' Grid columns are named "dgvc" plus the field name, the prefix passed to
                ' DinhDangLuoi. Cell values are compared as text against the move's ids.
                If drv.Cells("dgvcmanxct").Value = dr("manxcttu").ToString Then
                    drv.DefaultCellStyle.BackColor = Color.Yellow
                ElseIf drv.Cells("dgvcmanxct").Value = dr("manxctden").ToString Then
                    drv.DefaultCellStyle.BackColor = Color.Turquoise
                    dgvTon.CurrentCell = dgvTon("dgvcmanxct", drv.Cells("dgvcmanxct").RowIndex)
                Else
                    drv.DefaultCellStyle.BackColor = Nothing
                End If
            Next
            For Each drD As DataGridViewRow In dgvDon.Rows
                If drD.Cells("dgvcmact").Value = dr("mact").ToString Then
                    drD.DefaultCellStyle.BackColor = Color.Turquoise
                    dgvDon.CurrentCell = dgvDon("dgvcmact", drD.Cells("dgvcmact").RowIndex)
                Else
                    drD.DefaultCellStyle.BackColor = Nothing
                End If
            Next
            ' Selection is cleared after setting CurrentCell so the row colours are not hidden by
            ' the selection highlight.
            dgvTon.ClearSelection() : dgvDon.ClearSelection()
        End If
    End Sub

    Private Sub frmXuLyAmTon_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Keeps the stock grid at half the form's width. The Double result is rounded to even on
        ' conversion, so a width of 1001 gives 500.
        dgvTon.Width = Me.Width / 2
    End Sub
End Class

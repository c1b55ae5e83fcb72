' A WinForms dialog that lists the rows returned by the spgetchitietgiuong stored procedure for
' one giuong key and can run spfixgiuong for the chosen kk, phong and giuong keys. The constructor
' seeds the Tag values and starts a chain of ValueChanged handlers. That chain flows from txtMaKk
' to txtMaDonEvrofen, then txtMaPhong, then txtMaGiuong. Each step narrows the next lookup's
' filter and reapplies its value. On Load, NapDuLieu fills dgvDS, and btnTaiLai reloads it.
' btnSuaLoi (or F2) calls XuLyLoi, which shows the procedure's message but does not refresh the
' grid.
Imports LrSystemCore
Imports LrSystemCore.ModHieuSys
Imports LrSystemCore.ModHieuCom
Imports LrSystemCore.ModConnectData
Imports LrEnums.LrOperate
Imports LrSystemCore.CuaSo
Imports LrSystemCore.ThongBao
Imports System.Windows.Forms.Keys
Imports System.Data.SqlDbType

Public Class frmChiTietGiuongBenh

    ''' <summary>
    ''' Last table from NapDuLieu; it stays the grid's DataSource and is also handed to
    ''' CapNhatDinhDang on F12.
    ''' </summary>
    Private oDt_ As DataTable
    ''' <summary>
    ''' Grid column definitions: the first element has one semicolon-separated segment per column,
    ''' starting with the field name and followed by pipe-separated settings, including a date
    ''' format for the two date columns. The other two elements are empty.
    ''' </summary>
    Private sDinhDang_() As String = {";makcb|H=Mã KCB|I=0|R|W=80|A=32;" & _
                                        "hoten|H=Họ tên|I=0|R|W=200|A=0;" & _
                                        "tuoi|H=Tuổi|I=0|R|W=80|A=0;" & _
                                        "tungay|H=Từ ngày|I=0|F=dd/MM/yyyy HH:mm|R|W=110|A=32;" & _
                                        "denngay|H=Đến ngày|I=0|F=dd/MM/yyyy HH:mm|R|W=110|A=32;" & _
                                        "lydo|H=Lý do|I=0|R|W=FILL|A=0;" & _
                                        "tennv|H=Người làm|I=0|R|W=200|A=0;", _
                                        "", ""} 'Mạng để chứa định nghĩa cột của lưới

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Only the low 16 bits of WParam are kept, so the F2, F11, F12 and Escape cases below fire
        ' whatever modifier is held. The Return and arrow cases are further limited to no modifier
        ' by the check below.
        Dim keyCode As Windows.Forms.Keys = CType(msg.WParam.ToInt32() And &HFFFF, Windows.Forms.Keys)

        Select Case keyCode
            Case F2
                Me.btnSuaLoi.PerformClick()
                Return True
            Case F11  'DỊCH GIAO DIỆN
                ' After the dialog returns OK, Dich is applied to this form.
                Dim oFrm As New frmDichThuat(Me, "")
                If oFrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Dich(Me, "")
                End If
                oFrm.Dispose()
                Return True
            Case F12  'SẮP XẾP
                ' Passes the same key that Load gives LayDinhDangLuoi, so both calls work on one
                ' layout entry for dgvDS.
                CapNhatDinhDang(dgvDS, oDt_, Me.Name & "_" & dgvDS.Name, sDinhDang_, 0UI, "dgvc", True)
                Return True
            Case Escape  'Thoát
                Me.Close()
                Return True
        End Select

        If Windows.Forms.Control.ModifierKeys = Windows.Forms.Keys.None Then
            Select Case keyCode
                Case Windows.Forms.Keys.Return
                    ' On a Button, Return is not consumed and falls through to the base handler.
                    ' Elsewhere it moves focus like Tab.
                    If TypeOf (Me.ActiveControl) IsNot Button Then
                        Me.ProcessDialogKey(Windows.Forms.Keys.Tab)
                        Return True
                    End If
                Case Windows.Forms.Keys.Right
                    Dim txtTamDt As Object = Me.ActiveControl
                    ' The check uses an exact type match, so a control derived from TextBox other
                    ' than LrTextBox takes the Else branch and just tabs on. Members are
                    ' late-bound through Object.
                    If txtTamDt.GetType() Is GetType(TextBox) OrElse txtTamDt.GetType() Is GetType(LrTextBox) Then
                        ' Right tabs out only when the caret is at the end with nothing selected.
                        ' A selection collapses to its end; otherwise the caret moves one
                        ' character.
                        If txtTamDt.SelectionStart = txtTamDt.Text.Length AndAlso txtTamDt.SelectionLength = 0 Then
                            Me.ProcessDialogKey(Windows.Forms.Keys.Tab)
                        ElseIf txtTamDt.SelectionLength <> 0 Then
                            txtTamDt.SelectionStart = txtTamDt.SelectionStart + txtTamDt.SelectionLength
                            txtTamDt.SelectionLength = 0
                        Else
                            txtTamDt.SelectionStart = txtTamDt.SelectionStart + 1
                        End If
                    Else
                        Me.ProcessDialogKey(Windows.Forms.Keys.Tab)
                    End If
                    Return True
                Case Windows.Forms.Keys.Left
                    Dim txtTamDt As Object = Me.ActiveControl
                    If txtTamDt.GetType() Is GetType(TextBox) OrElse txtTamDt.GetType() Is GetType(LrTextBox) Then
                        ' The mirror of Right: at position 0 with no selection, Shift+Tab moves
                        ' focus back.
                        If txtTamDt.SelectionStart = 0 AndAlso txtTamDt.SelectionLength = 0 Then
                            Me.ProcessDialogKey(Windows.Forms.Keys.Tab + Windows.Forms.Keys.Shift)
                        ElseIf txtTamDt.SelectionLength <> 0 Then
                            txtTamDt.SelectionStart = Math.Max(0, txtTamDt.SelectionStart - 1)
                            txtTamDt.SelectionLength = 0
                        Else
                            txtTamDt.SelectionStart = Math.Max(0, txtTamDt.SelectionStart - 1)
                        End If
                    Else
                        Me.ProcessDialogKey(Windows.Forms.Keys.Tab + Windows.Forms.Keys.Shift)
                    End If
                    Return True
            End Select
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' The room and bed keys are parked in Tag before the kk value is set, because the cascade
    ''' reads them back from Tag.
    ''' </summary>
    Public Sub New(ByVal iMaKk As Integer, ByVal iMaPhong As Integer, ByVal iMaGiuong As Integer)
        MyBase.New()
        InitializeComponent()
        txtMaGiuong.Tag = ValNull(iMaGiuong)
        txtMaPhong.Tag = ValNull(iMaPhong)
        txtMaKk.LrGiaTri(False) = ValNull(iMaKk).ToString()
        ' Calls the handler directly so the kk, don, phong, giuong filter chain runs once during
        ' construction.
        txtMaKk_ValueChanged(txtMaKk, New LrTextBoxValueChangedEventArgs(txtMaKk.LrBanGhi, txtMaKk.LrGiaTriPhu, "", False))

    End Sub

    Private Sub frmChiTietGiuongBenh_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With no giuong key, neither the layout nor the data is loaded, and the grid stays empty.
        If txtMaGiuong.Tag.ToString = "" Then Return

        LayDinhDangLuoi(Me.Name & "_" & dgvDS.Name, sDinhDang_)
        NapDuLieu()

    End Sub

    Private Sub txtMaKk_ValueChanged(ByVal sender As Object, ByVal e As LrTextBoxValueChangedEventArgs) Handles txtMaKk.ValueChanged
        ' "1 = 2" is always false, so the lookup offers no rows until a kk key exists.
        If txtMaKk.Tag.ToString = "" Then
            txtMaDonEvrofen.LrDieuKienLoc = "1 = 2"
        Else
            txtMaDonEvrofen.LrDieuKienLoc = "makk = '" & txtMaKk.Tag & "'"
        End If
        ' Reapplies the current Tag under the new filter, then continues the chain to the room
        ' lookup.
        txtMaDonEvrofen.LrGiaTri(False) = txtMaDonEvrofen.Tag.ToString
        txtMaDonEvrofen_ValueChanged(txtMaDonEvrofen, New LrTextBoxValueChangedEventArgs(txtMaDonEvrofen.LrBanGhi, txtMaDonEvrofen.LrGiaTriPhu, "", False))
    End Sub

    Private Sub txtMaDonEvrofen_ValueChanged(ByVal sender As Object, ByVal e As LrTextBoxValueChangedEventArgs) Handles txtMaDonEvrofen.ValueChanged
        If txtMaKk.Tag.ToString = "" Then
            txtMaPhong.LrDieuKienLoc = "1 = 2"
        Else
            ' The room filter always needs kk. The madonnguyen condition is added only when a don
            ' key is set, so an empty don lists every room for that kk.
            txtMaPhong.LrDieuKienLoc = "makk = " & txtMaKk.Tag.ToString & _
                                        If(txtMaDonEvrofen.Tag.ToString = "", "", " AND madonnguyen = " & txtMaDonEvrofen.Tag.ToString)
        End If
        txtMaPhong.LrGiaTri(False) = txtMaPhong.Tag.ToString
        txtMaPhong_ValueChanged(txtMaPhong, New LrTextBoxValueChangedEventArgs(txtMaPhong.LrBanGhi, txtMaPhong.LrGiaTriPhu, "", False))

    End Sub

    Private Sub txtMaPhong_ValueChanged(ByVal sender As Object, ByVal e As LrTextBoxValueChangedEventArgs) Handles txtMaPhong.ValueChanged
        ' This step keys on whether the room lookup matched a record, not on its Tag.
        If e.BanGhi Is Nothing Then
            txtMaGiuong.LrDieuKienLoc = "1 = 2"
            txtMaGiuong.LrGiaTri(False) = ""
        Else
            ' The bed filter needs both the kk and room keys, quoted as text.
            txtMaGiuong.LrDieuKienLoc = "makk = '" & txtMaKk.Tag & "' AND maphong = '" & txtMaPhong.Tag & "'"
        End If
        txtMaGiuong.LrGiaTri(False) = txtMaGiuong.Tag.ToString

    End Sub

    Private Sub btnTaiLai_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTaiLai.Click
        'Kiểm tra biến đầu vào
        If txtMaGiuong.Tag.ToString = "" Then
            ' Message 51004 names the bed label. No reload is done without a bed key.
            DuaRaThongBao(Me, txtMaGiuong, NoiDung(51004, LayNhan(lblMaGiuong)))
            Return
        End If

        NapDuLieu()

    End Sub

    Private Sub btnSuaLoi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuaLoi.Click
        XuLyLoi()
    End Sub

    Private Sub btnThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThoat.Click
        Me.Close()

    End Sub

    Private Sub NapDuLieu()
        Me.Cursor = Cursors.WaitCursor
        Dim sLoi_ As String = ""
        ' Parameters are given as name, SqlDbType, value triples. Errors come back through sLoi_.
        oDt_ = duLieuLamViec_.StoredToDatatable("spgetchitietgiuong", sLoi_, _
                                                New Object() {"magiuong", SqlDbType.Int, txtMaGiuong.Tag})
        ' On failure, the error text is shown with message 51002 and the grid keeps its previous
        ' DataSource.
        If oDt_ Is Nothing OrElse sLoi_ <> "" Then
            Hien(51002, sLoi_)
        Else
            ' The format is applied before binding, so the columns follow sDinhDang_.
            DinhDangLuoi(dgvDS, oDt_, sDinhDang_, 0UI, "dgvc", False, False, False)
            dgvDS.DataSource = oDt_
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub XuLyLoi()
        Me.Cursor = Cursors.WaitCursor
        Dim sLoi_ As String = ""
        ' The first array names thongbao1 and thongbao2 with a value each. The result array is
        ' read as a code at index 0 and text at index 1. All three keys come from the Tags kept by
        ' the cascade.
        Dim _Array() As Object = duLieuLamViec_.StoredExecReturn("spfixgiuong", sLoi_,
            New String() {"thongbao1", "8", "thongbao2", "4000"},
            New Object() {"makk", SqlDbType.Int, txtMaKk.Tag,
                          "maphong", SqlDbType.Int, txtMaPhong.Tag,
                          "magiuong", SqlDbType.Int, txtMaGiuong.Tag,
                          "thongbao1", SqlDbType.Int, 0,
                          "thongbao2", SqlDbType.NVarChar, ""
                          })
        ' A transport error or a missing result takes precedence over the procedure's own code.
        If sLoi_ <> "" OrElse _Array Is Nothing Then
            Hien(51002, sLoi_)
        ElseIf _Array(0) <> 0 Then
            Hien(_Array(0), _Array(1))
        Else
            Hien(51003, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
        End If
        Me.Cursor = Cursors.Default
    End Sub

End Class

' Total adjustment of the current patient's bill (điều chỉnh tổng), opened from the cashier (020) and payment (011).
Imports LrSystemCore

Namespace Global.DieuChinhTong

    ''' <summary>
    ''' Lists the total adjustments of the current patient (ModSystem.sMakcbLink; rows of dieuchinh not tied to a charge,
    ''' mathanhtoanct NULL, and of no other kind, maloaidc NULL), lets the user add one (amount, note) and saves them;
    ''' the dialog then answers Yes. DieuChinhVe0 removes them, bringing the total adjustment back to 0.
    ''' </summary>
    Public Class frmDieuChinhTong
        Inherits Form

        Private Const SqlDieuChinhTong As String = "SELECT * FROM dieuchinh WHERE makcb = @makcb AND mathanhtoanct IS NULL AND maloaidc IS NULL"
        Public Property MaKCB As String = sMakcbLink
        Public Property DB As ConnectData = duLieuLamViec_
        Protected _tb As DataTable
        Protected txtSoTien As New NumericUpDown With {.Minimum = Decimal.MinValue, .Maximum = Decimal.MaxValue, .ThousandsSeparator = True, .Width = 140}
        Protected txtGhiChu As New TextBox With {.Width = 260}
        Protected WithEvents btnThem As New Button With {.Text = "Thêm", .AutoSize = True}
        Protected WithEvents btnLuu As New Button With {.Text = "Lưu", .AutoSize = True}
        Protected WithEvents btnThoat As New Button With {.Text = "Thoát", .AutoSize = True, .DialogResult = DialogResult.Cancel}
        Protected dtgDieuChinh As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False}

        Public Sub New()
            Text = "Điều chỉnh tổng"
            Size = New Size(640, 320)
            Dim fpn As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
            fpn.Controls.AddRange({txtSoTien, txtGhiChu, btnThem, btnLuu, btnThoat})
            Controls.Add(dtgDieuChinh)
            Controls.Add(fpn)
            CancelButton = btnThoat
        End Sub

        Private Shared Function NapBang(ByVal db As ConnectData, ByVal maKCB As String, ByRef msg As String) As DataTable
            Return db.LayBangThamSo(SqlDieuChinhTong, msg, "makcb", SqlDbType.NVarChar, maKCB)
        End Function

        ''' <summary>Removes the patient's total adjustments (written at once when luu, else only looked up: True when
        ''' there is any); False with msg on failure.</summary>
        Public Shared Function DieuChinhVe0(ByVal maKCB As String, ByVal luu As Boolean, ByRef msg As String) As Boolean
            Dim tb = NapBang(duLieuLamViec_, maKCB, msg)
            If tb Is Nothing Then Return False
            If tb.Rows.Count = 0 OrElse Not luu Then Return tb.Rows.Count > 0
            For Each r As DataRow In tb.Rows
                r.Delete()
            Next
            Return duLieuLamViec_.CNDatatable(tb, "dieuchinh", msg)
        End Function

        ''' <summary>Adds a total adjustment of soTien with ghiChu to the loaded rows (saved by Luu).</summary>
        Public Function Them(ByVal soTien As Decimal, ByVal ghiChu As String, ByRef msg As String) As Boolean
            If _tb Is Nothing Then _tb = NapBang(DB, MaKCB, msg)
            If _tb Is Nothing Then Return False
            Dim r = _tb.NewRow()
            If _tb.Columns.Contains("madieuchinh") Then
                r("madieuchinh") = fSinhMaDb(DB, "dieuchinh", "madieuchinh", "", "", "", False, False, msg, "")
                If Not String.IsNullOrEmpty(msg) Then Return False
            End If
            For Each kv In {New KeyValuePair(Of String, Object)("makcb", MaKCB), New KeyValuePair(Of String, Object)("ct", CInt(Date.Now.ToString("yyMM"))),
                            New KeyValuePair(Of String, Object)("ghichu", ghiChu), New KeyValuePair(Of String, Object)("sotien", soTien)}
                If _tb.Columns.Contains(kv.Key) Then r(kv.Key) = kv.Value
            Next
            _tb.Rows.Add(r)
            Return True
        End Function

        Public Function Luu(ByRef msg As String) As Boolean
            Return _tb IsNot Nothing AndAlso DB.CNDatatable(_tb, "dieuchinh", msg)
        End Function

        Private Sub frmDieuChinhTong_Shown(sender As Object, e As EventArgs) Handles Me.Shown
            Dim msg = ""
            _tb = NapBang(DB, MaKCB, msg)
            dtgDieuChinh.DataSource = _tb
            If Not String.IsNullOrEmpty(msg) Then ModMsgBox.MsgBox(msg, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Sub

        Private Sub btnThem_Click(sender As Object, e As EventArgs) Handles btnThem.Click
            Dim msg = ""
            If Not Them(txtSoTien.Value, txtGhiChu.Text, msg) Then ModMsgBox.MsgBox(msg, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Sub

        Private Sub btnLuu_Click(sender As Object, e As EventArgs) Handles btnLuu.Click
            Dim msg = ""
            If Luu(msg) Then
                DialogResult = DialogResult.Yes
            Else
                ModMsgBox.MsgBox(msg, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Sub
    End Class

End Namespace

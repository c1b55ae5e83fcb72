Imports System.ComponentModel

Namespace LrSystemCore

    Partial Public Class LrTextBoxValueChangedEventArgs
        Inherits EventArgs

        ''' <summary>The row chosen (Nothing when the box was cleared).</summary>
        Public Property BanGhi As DataRow
        ''' <summary>The secondary value read by LrPhuCauLenh for the row.</summary>
        Public Property GiaTriPhu As Object
        ''' <summary>The name of the control (or grid column) whose value changed.</summary>
        Public Property TenDieuKhien As String
        Public Property Cancel As Boolean

        Public Sub New(banGhi As DataRow, giaTriPhu As Object, Optional tenDieuKhien As String = "", Optional cancel As Boolean = False)
            Me.BanGhi = banGhi : Me.GiaTriPhu = giaTriPhu : Me.TenDieuKhien = tenDieuKhien : Me.Cancel = cancel
        End Sub
    End Class

    Public Class LrTextBoxValueChangingEventArgs
        Inherits CancelEventArgs

        ''' <summary>The row about to be chosen.</summary>
        Public Property BanGhi As DataRow
        Public Property TenDieuKhien As String

        Public Sub New(banGhi As DataRow, Optional tenDieuKhien As String = "")
            Me.BanGhi = banGhi : Me.TenDieuKhien = tenDieuKhien
        End Sub
    End Class

    ''' <summary>Declares LrTextBox.LrGiaTri (the chosen value, kept in Tag), so that LrTextBox can also
    ''' offer set_LrGiaTri by name.</summary>
    Public MustInherit Class LrTextBoxBase
        Inherits TextBox

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property LrGiaTri(Optional bPhatSuKien As Boolean = True) As Object
            Get
                Return Tag
            End Get
            Set(value As Object)
                GanGiaTri(bPhatSuKien, value)
            End Set
        End Property

        Protected MustOverride Sub GanGiaTri(bPhatSuKien As Boolean, value As Object)
    End Class

    ''' <summary>A catalog look-up box: the user types a code or a name, the box finds the row of its
    ''' source (LrDuLieu, or loaded by LrCauLenhNguon) whose search columns match, shows LrCotHienThi and
    ''' keeps LrCotGiaTri in Tag (= LrGiaTri) and the row in LrBanGhi.</summary>
    Public Class LrTextBox
        Inherits LrTextBoxBase

        ''' <summary>Runs a source command on the working database; Nothing when it can't be run.</summary>
        Private Shared Function ChayLenh(lenh As String) As DataTable
            If ModConnectData.duLieuLamViec_ Is Nothing Then Return Nothing
            Dim msg As String = ""
            Return ModConnectData.duLieuLamViec_.LayBangDL(lenh, msg)
        End Function

        Private _duLieu As DataTable
        Private _banGhi As DataRow
        Private _popup As PopupLuoi
        Private _hangLuoi As New List(Of DataRow)
        Private _dangGan As Boolean

        Public Event ValueChanged(sender As Object, e As LrTextBoxValueChangedEventArgs)
        Public Event ValueChanging(sender As Object, e As LrTextBoxValueChangingEventArgs)
        Public Event TamGiacMouseDown As EventHandler

#Region "Properties"
        Public Property LrCauLenhNguon As String = ""
        Public Property LrCauLenhThamSo As String = ""
        Public Property LrTenBang As String = ""
        Public Property LrCotGiaTri As String = ""
        Public Property LrCotHienThi As String = ""
        Public Property LrCotTimKiem As String = ""
        Public Property LrCotTimKiemEn As String = ""
        Public Property LrCotJaldetro As String = ""
        Public Property LrDieuKienLoc As String = ""
        Public Property LrDinhDangTieuDe As String = ""
        Public Property LrKichThuocLuoi As Size = New Size(260, 133)
        Public Property LrSoDongHienThi As Integer = 8
        Public Property LrHienTieuDe As Boolean
        Public Property LrMauOLuoi As Color = Color.White
        Public Property LrCuonChuot As Boolean
        Public Property LrMoiNhat As Boolean
        Public Property LrBatBuoc As Boolean
        ''' <summary>Text that matches no row is kept as typed (no value).</summary>
        Public Property LrNhapTuDo As Boolean
        Public Property LrXoDeChon As Boolean = True
        ''' <summary>Matches only from the start of the searched texts.</summary>
        Public Property LrTimDungTruoc As Boolean
        Public Property LrTimKhongDau As Boolean = True
        Public Property LrTuDinhKichThuoc As Boolean = True
        Public Property LrTuDongLaynguon As Boolean = True
        Public Property LrChuyenDieuKhien As Boolean = True
        Public Property LrKhoaBoSung As String = ""
        Public Property LrNhieuDieuKhien As Boolean
        Public Property LrTenDieuKhien As String = ""
        Public Property LrThongBao As String = ""
        ''' <summary>While True, value changes made by code raise no events (the form is loading).</summary>
        <Browsable(False)> Public Property LrDangNap As Boolean
        <Browsable(False)> Public Property LrDangSua As Boolean
        ''' <summary>In a grid: the row's columns filled from the chosen row (comma list) ...</summary>
        Public Property LrTenTruongDuLieu As String = ""
        ''' <summary>... and the chosen row's columns they take (same order; empty = the same names).</summary>
        Public Property LrTenTruongGoc As String = ""
        Public Property LrTenTruongDungLai As String = ""
        Public Property LrTenTruongBatDau As String = ""
        Public Property LrPhuCauLenh As String = ""
        Public Property LrPhuCotGiaTri As String = ""
        Public Property LrPhuCotHienThi As String = ""
        Public Property LrPhuCotThamSo As String = ""
        Public Property LrPhuThamSoBoSung As String = ""
        Public Property LrPhuTieuDe As String = ""

        ''' <summary>The secondary value of the chosen row (LrPhuCauLenh's LrPhuCotGiaTri).</summary>
        <Browsable(False)> Public ReadOnly Property LrGiaTriPhu As Object

        ''' <summary>The source rows; loaded from LrCauLenhNguon on first need when not given.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property LrDuLieu As DataTable
            Get
                If _duLieu Is Nothing AndAlso LrTuDongLaynguon AndAlso Not DesignMode Then NapNguon()
                Return _duLieu
            End Get
            Set(value As DataTable)
                _duLieu = value
            End Set
        End Property

        ''' <summary>The chosen row (Nothing when none).</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property LrBanGhi As DataRow
            Get
                Return _banGhi
            End Get
        End Property

        ''' <summary>Sets the chosen value (LrCotGiaTri, also kept in Tag): picks the row with that value;
        ''' bPhatSuKien False sets it without raising ValueChanged.</summary>
        Protected Overrides Sub GanGiaTri(bPhatSuKien As Boolean, value As Object)
            Dim r As DataRow = Nothing
            Dim co As Boolean = value IsNot Nothing AndAlso Not IsDBNull(value) AndAlso Convert.ToString(value) <> ""
            If co Then r = TimHang(Convert.ToString(value), LrCotGiaTri)
            If r Is Nothing AndAlso co Then
                ' A value not among the rows is kept as is (the rows may not be loaded).
                _banGhi = Nothing : Tag = value
                DatChu(If(LrCotGiaTri = LrCotHienThi OrElse LrCotHienThi = "", Convert.ToString(value), Text))
                Return
            End If
            Chon(r, bPhatSuKien AndAlso Not LrDangNap, False)
        End Sub

        ''' <summary>The setter of LrGiaTri, called by name in some forms.</summary>
        Public Shadows Sub set_LrGiaTri(Optional bPhatSuKien As Boolean = True, Optional value As Object = Nothing)
            GanGiaTri(bPhatSuKien, value)
        End Sub
#End Region

        Private Sub NapNguon()
            If String.IsNullOrEmpty(LrCauLenhNguon) Then Return
            Dim lenh As String = LrCauLenhNguon
            If lenh.Contains("{0}") Then
                lenh = lenh.Replace("{0}", LrCauLenhThamSo)
            Else
                If Not lenh.Contains(" ") Then lenh = "exec " & lenh
                If LrCauLenhThamSo <> "" Then lenh &= " " & LrCauLenhThamSo
            End If
            Try
                _duLieu = ChayLenh(lenh)
            Catch ex As Exception
                _duLieu = Nothing
            End Try
        End Sub

        Private Function CacHang() As IEnumerable(Of DataRow)
            Dim dt As DataTable = LrDuLieu
            If dt Is Nothing Then Return New DataRow() {}
            If String.IsNullOrEmpty(LrDieuKienLoc) Then Return dt.Rows.Cast(Of DataRow)().Where(Function(r) r.RowState <> DataRowState.Deleted)
            Try
                Return dt.Select(LrDieuKienLoc)
            Catch ex As Exception
                Return New DataRow() {}
            End Try
        End Function

        Private Shared Function Cot(r As DataRow, ten As String) As String
            If String.IsNullOrEmpty(ten) OrElse Not r.Table.Columns.Contains(ten) Then Return ""
            Return Convert.ToString(r(ten))
        End Function

        Private Function TimHang(giaTri As String, ten As String) As DataRow
            For Each r As DataRow In CacHang()
                If Cot(r, ten) = giaTri Then Return r
            Next
            Return Nothing
        End Function

        Private Function CotTim() As String()
            Dim s As String = If(LrCotTimKiem <> "", LrCotTimKiem, LrCotGiaTri & "," & LrCotHienThi)
            Return s.Split(","c).Select(Function(x) x.Trim()).Where(Function(x) x <> "").Distinct().ToArray()
        End Function

        ''' <summary>The rows matching a typed text: exact matches of a search column first, then those
        ''' starting with it, then (unless LrTimDungTruoc) those containing every typed word.</summary>
        Public Function LrTimKiem(text As String) As List(Of DataRow)
            Dim tim As String = If(text, "").Trim()
            Dim timKD As String = PopupLuoi.BoDau(tim)
            Dim kq As New List(Of KeyValuePair(Of Integer, DataRow))
            Dim i As Integer = 0
            For Each r As DataRow In CacHang()
                i += 1
                Dim hang As Integer = -1
                For Each c As String In CotTim()
                    Dim v As String = Cot(r, c)
                    Dim vKD As String = PopupLuoi.BoDau(v)
                    Dim t As String = If(LrTimKhongDau, timKD, tim.ToLowerInvariant())
                    Dim d As String = If(LrTimKhongDau, vKD, v.ToLowerInvariant())
                    Dim h As Integer = -1
                    If tim = "" Then
                        h = 2
                    ElseIf d = t Then
                        h = 0
                    ElseIf d.StartsWith(t) Then
                        h = 1
                    ElseIf Not LrTimDungTruoc AndAlso PopupLuoi.KhopTu(t, d, False) Then
                        h = 2
                    End If
                    If h >= 0 AndAlso (hang < 0 OrElse h < hang) Then hang = h
                Next
                If hang >= 0 Then kq.Add(New KeyValuePair(Of Integer, DataRow)(hang * 1000000 + i, r))
            Next
            Return kq.OrderBy(Function(p) p.Key).Select(Function(p) p.Value).ToList()
        End Function

        Private Sub DatChu(s As String)
            _dangGan = True
            Text = s
            _dangGan = False
        End Sub

        ''' <summary>Chooses a row: asks ValueChanging (which may cancel), shows the row, keeps its value
        ''' in Tag (DBNull.Value, as the designers store it, when no row) and raises ValueChanged.</summary>
        Private Function Chon(r As DataRow, bPhatSuKien As Boolean, bNguoiDung As Boolean) As Boolean
            If bPhatSuKien AndAlso r IsNot Nothing Then
                Dim ec As New LrTextBoxValueChangingEventArgs(r, Name)
                RaiseEvent ValueChanging(Me, ec)
                If ec.Cancel Then DatChu(If(_banGhi Is Nothing, "", Cot(_banGhi, LrCotHienThi))) : Return False
            End If
            Dim doi As Boolean = r IsNot _banGhi
            _banGhi = r
            Tag = If(r IsNot Nothing AndAlso LrCotGiaTri <> "" AndAlso r.Table.Columns.Contains(LrCotGiaTri), r(LrCotGiaTri), DBNull.Value)
            _LrGiaTriPhu = Nothing
            If r IsNot Nothing AndAlso LrPhuCauLenh <> "" Then DocGiaTriPhu(r)
            DatChu(If(r Is Nothing, "", If(LrCotHienThi <> "", Cot(r, LrCotHienThi), Cot(r, LrCotGiaTri))))
            If bPhatSuKien AndAlso (doi OrElse bNguoiDung) Then OnValueChanged(New LrTextBoxValueChangedEventArgs(r, LrGiaTriPhu, Name, False))
            Return True
        End Function

        Protected Overridable Sub OnValueChanged(e As LrTextBoxValueChangedEventArgs)
            RaiseEvent ValueChanged(Me, e)
        End Sub

        Private Sub DocGiaTriPhu(r As DataRow)
            Dim thamSo As Object() = LrPhuCotThamSo.Split(","c).Select(Function(c) CObj(Cot(r, c.Trim()))).ToList().Concat({CObj(LrPhuThamSoBoSung)}).ToArray()
            Try
                Dim dt As DataTable = ChayLenh(String.Format(LrPhuCauLenh, thamSo))
                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 AndAlso dt.Columns.Contains(LrPhuCotGiaTri) Then _LrGiaTriPhu = dt.Rows(0)(LrPhuCotGiaTri)
            Catch ex As Exception
                _LrGiaTriPhu = Nothing
            End Try
        End Sub

        ''' <summary>Commits the typed text: empty clears the value; otherwise the best matching row is
        ''' chosen (with LrNhapTuDo only an exact one); with no match the text stays when LrNhapTuDo, else the
        ''' former choice is shown again.</summary>
        Public Function LrChonTheoChu() As Boolean
            Dim s As String = Text.Trim()
            If _banGhi IsNot Nothing AndAlso s = Cot(_banGhi, LrCotHienThi) Then Return True
            If s = "" Then
                If _banGhi IsNot Nothing OrElse Not (Tag Is Nothing OrElse IsDBNull(Tag)) Then Chon(Nothing, Not LrDangNap, True)
                Return True
            End If
            Dim ds As List(Of DataRow) = LrTimKiem(s)
            ' Free input takes a row only when a search column holds exactly the text typed.
            If LrNhapTuDo Then ds = ds.Where(Function(r) CotTim().Any(Function(c) PopupLuoi.BoDau(Cot(r, c)) = PopupLuoi.BoDau(s))).ToList()
            If ds.Count > 0 Then Return Chon(ds(0), Not LrDangNap, True)
            If LrNhapTuDo Then
                If _banGhi IsNot Nothing Then _banGhi = Nothing : Tag = DBNull.Value
                Return True
            End If
            DatChu(If(_banGhi Is Nothing, "", Cot(_banGhi, LrCotHienThi)))
            Return False
        End Function

#Region "Drop-down"
        Private Sub HienLuoi(text As String)
            If Not IsHandleCreated OrElse [ReadOnly] Then Return
            Dim ds As List(Of DataRow) = LrTimKiem(text)
            If ds.Count = 0 Then AnLuoi() : Return
            If _popup Is Nothing Then
                _popup = New PopupLuoi()
                AddHandler _popup.Grid.CellMouseClick, Sub(s, e) If e.RowIndex >= 0 Then ChonTuLuoi()
            End If
            Dim bang As DataTable = ds(0).Table.Clone()
            For Each r As DataRow In ds
                bang.ImportRow(r)
            Next
            _popup.TaoCot(If(LrDinhDangTieuDe <> "", LrDinhDangTieuDe, LrCotGiaTri & "|W=60;" & LrCotHienThi & "|W=FILL"), bang)
            _popup.Grid.ColumnHeadersVisible = LrHienTieuDe
            _popup.Grid.DefaultCellStyle.BackColor = LrMauOLuoi
            _popup.Grid.DataSource = bang
            _hangLuoi = ds
            Dim cao As Integer = Math.Min(ds.Count, Math.Max(1, LrSoDongHienThi)) * _popup.Grid.RowTemplate.Height + If(LrHienTieuDe, 26, 4)
            _popup.HienDuoi(Me, Math.Max(Width, LrKichThuocLuoi.Width), If(LrTuDinhKichThuoc, cao, LrKichThuocLuoi.Height))
        End Sub

        ''' <summary>True while the drop-down list is open.</summary>
        Friend ReadOnly Property LuoiDangMo As Boolean
            Get
                Return _popup IsNot Nothing AndAlso _popup.Visible
            End Get
        End Property

        Private Sub AnLuoi()
            If _popup IsNot Nothing AndAlso _popup.Visible Then _popup.Hide()
        End Sub

        Private Sub ChonTuLuoi()
            If _popup Is Nothing OrElse _popup.Grid.CurrentRow Is Nothing Then Return
            Dim i As Integer = _popup.Grid.CurrentRow.Index
            AnLuoi()
            If i >= 0 AndAlso i < _hangLuoi.Count Then Chon(_hangLuoi(i), Not LrDangNap, True) : Focus() : SelectAll()
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            If Not _dangGan AndAlso Focused Then HienLuoi(Text)
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If Not [ReadOnly] Then
                Dim mo As Boolean = _popup IsNot Nothing AndAlso _popup.Visible
                Select Case e.KeyCode
                    Case Keys.F4
                        If mo Then AnLuoi() Else HienLuoi("")
                        e.Handled = True : Return
                    Case Keys.Down, Keys.Up
                        If mo AndAlso _popup.Grid.Rows.Count > 0 Then
                            Dim g As DataGridView = _popup.Grid
                            Dim i As Integer = If(g.CurrentRow Is Nothing, 0, g.CurrentRow.Index + If(e.KeyCode = Keys.Down, 1, -1))
                            g.CurrentCell = g.Rows(Math.Max(0, Math.Min(g.Rows.Count - 1, i))).Cells(g.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.Visible).Index)
                            e.Handled = True : Return
                        End If
                    Case Keys.Enter
                        If mo Then ChonTuLuoi() : e.Handled = True : e.SuppressKeyPress = True : Return
                        LrChonTheoChu()
                    Case Keys.Escape
                        If mo Then AnLuoi() : e.Handled = True : Return
                End Select
            End If
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnValidating(e As CancelEventArgs)
            AnLuoi()
            If Not [ReadOnly] Then LrChonTheoChu()
            MyBase.OnValidating(e)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            ' The small triangle drawn at the right edge opens the list.
            If e.X >= Width - 12 Then RaiseEvent TamGiacMouseDown(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso _popup IsNot Nothing Then _popup.Dispose() : _popup = Nothing
            MyBase.Dispose(disposing)
        End Sub
#End Region
    End Class

    ''' <summary>A search text box that shows a grey hint (LrHienInMo) while it is empty.</summary>
    Public Class LrTextBoxSearch
        Inherits TextBox

        Private ReadOnly _goiY As New Label With {.ForeColor = SystemColors.GrayText, .BackColor = Color.Transparent, .AutoSize = True, .Location = New Point(2, 1), .Cursor = Cursors.IBeam}

        Public Sub New()
            Controls.Add(_goiY)
            AddHandler _goiY.Click, Sub(s, e) Focus()
        End Sub

        Public Property LrHienInMo As String
            Get
                Return _goiY.Text
            End Get
            Set(value As String)
                _goiY.Text = value : CapNhatGoiY()
            End Set
        End Property

        Private Sub CapNhatGoiY()
            _goiY.Visible = Text = "" AndAlso Not Focused
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e) : CapNhatGoiY()
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e) : CapNhatGoiY()
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e) : CapNhatGoiY()
        End Sub
    End Class

End Namespace

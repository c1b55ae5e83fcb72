Imports System.Globalization

Namespace LrSystemCore

    ''' <summary>Date-time entry: a date box (dd/MM/yyyy) and a time box (HH:mm), shown per LrKieuNhap.
    ''' Value is Date; Date.MinValue stands for "empty".</summary>
    Public Class uc_NgayGio
        Inherits UserControl

        ''' <summary>
        ''' Date patterns that DocNgay tries in the invariant culture. The last three give only a
        ''' month and year, so the parsed date falls on the first of that month; for example,
        ''' "3/2024" becomes 01/03/2024.
        ''' </summary>
        Private Shared ReadOnly DangNgay As String() = {"dd/MM/yyyy", "d/M/yyyy", "dd/MM/yy", "d/M/yy", "ddMMyyyy", "ddMMyy", "dd-MM-yyyy", "d-M-yyyy", "yyyy-MM-dd", "MM/yyyy", "M/yyyy", "MMyyyy"}
        ''' <summary>
        ''' Time patterns for DocGio. "HHmm" lets "0830" mean 08:30, and "H" lets "8" mean 08:00.
        ''' </summary>
        Private Shared ReadOnly DangGio As String() = {"HH:mm", "H:mm", "HHmm", "Hmm", "HH", "H", "HH:mm:ss", "H:m"}
        ''' <summary>
        ''' HopLe paints the box in error with this colour and resets the other box to
        ''' SystemColors.Window.
        ''' </summary>
        Private Shared ReadOnly MauLoi As Color = Color.MistyRose

        Private WithEvents _txtNgay As New TextBox With {.MaxLength = 10}
        Private WithEvents _txtGio As New TextBox With {.MaxLength = 5}
        ''' <summary>
        ''' TabStop is False, so Tab moves straight from the date box to the time box.
        ''' </summary>
        Private WithEvents _btnChon As New Button With {.Text = "▼", .TabStop = False, .FlatStyle = FlatStyle.Flat}
        ''' <summary>
        ''' The mode decides which boxes are shown (see CoNgay and CoGio) and which format is used
        ''' when writing the date box.
        ''' </summary>
        Private _kieuNhap As KieuNhapNgay = KieuNhapNgay.NgayGio
        Private _hienChon As Boolean = True
        ''' <summary>
        ''' Value uses this date when the date box is hidden (time-only mode). It starts at today
        ''' and follows each non-empty Value that is set.
        ''' </summary>
        Private _ngayAn As Date = Date.Today
        ''' <summary>
        ''' The value last reported. BaoThayDoi compares against it, so ValueChanged fires only on a
        ''' real change.
        ''' </summary>
        Private _giaTriCu As Date = Date.MinValue
        ''' <summary>
        ''' This is True while Value or Text writes both boxes, so Hop_Validated neither reformats
        ''' nor validates half-written content.
        ''' </summary>
        Private _dangGan As Boolean

        Public Event ValueChanged As EventHandler

        Public Sub New()
            _btnChon.FlatAppearance.BorderSize = 0
            Controls.AddRange({_txtNgay, _txtGio, _btnChon})
            Size = New Size(150, 22)
        End Sub

        ''' <summary>The date box (callers reach it by reflection to hook its events).</summary>
        Friend ReadOnly Property txtNgay As TextBox
            Get
                Return _txtNgay
            End Get
        End Property

        Friend ReadOnly Property txtGio As TextBox
            Get
                Return _txtGio
            End Get
        End Property

        Public Property LrKieuNhap As KieuNhapNgay
            Get
                Return _kieuNhap
            End Get
            Set(value As KieuNhapNgay)
                ' PerformLayout re-runs OnLayout, so boxes are shown, hidden and resized for the
                ' new mode.
                _kieuNhap = value : PerformLayout()
            End Set
        End Property

        Public Property LrKieuBaoLoi As KieuBaoLoi = KieuBaoLoi.TextBox
        ''' <summary>When True an empty value is not valid (HopLe returns False).</summary>
        Public Property LrBatBuoc As Boolean
        ''' <summary>Time used when the time box is empty, e.g. "23:59" for an end-of-day bound.</summary>
        Public Property LrGioMacDinh As String = ""

        ''' <summary>Shows the button that opens a calendar.</summary>
        Public Property LrHienChon As Boolean
            Get
                Return _hienChon
            End Get
            Set(value As Boolean)
                _hienChon = value : PerformLayout()
            End Set
        End Property

        Public Property [ReadOnly] As Boolean
            Get
                Return _txtNgay.ReadOnly
            End Get
            Set(value As Boolean)
                ' The calendar button is disabled too, so the value cannot be changed through the
                ' drop-down either.
                _txtNgay.ReadOnly = value : _txtGio.ReadOnly = value : _btnChon.Enabled = Not value
            End Set
        End Property

        ''' <summary>A value the caller keeps to compare with later (set by callers, not by the control).</summary>
        Public Property ValueOld As Date = Date.MinValue

        Private ReadOnly Property CoNgay As Boolean
            Get
                ' Every mode except Gio has a date box, including ThangNam.
                Return _kieuNhap <> KieuNhapNgay.Gio
            End Get
        End Property

        Private ReadOnly Property CoGio As Boolean
            Get
                ' Only NgayGio and Gio have a time box. In the other modes any time is left out of
                ' Value.
                Return _kieuNhap = KieuNhapNgay.NgayGio OrElse _kieuNhap = KieuNhapNgay.Gio
            End Get
        End Property

        Private ReadOnly Property DinhDangNgay As String
            Get
                ' Month-year mode writes "MM/yyyy", and the "MM/yyyy" pattern in DangNgay reads it
                ' back as day 1.
                Return If(_kieuNhap = KieuNhapNgay.ThangNam, "MM/yyyy", "dd/MM/yyyy")
            End Get
        End Property

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim h As Integer = ClientSize.Height, x As Integer = 0
            Dim wNut As Integer = If(_hienChon AndAlso CoNgay, 18, 0)
            ' The time box is 46 px beside a date box, or the full width when it is alone. For
            ' example, at a width of 150 in NgayGio with the button shown, the date box is
            ' 150-46-18 = 86 px, the button spans 86 to 104, and the time box spans 104 to 150.
            Dim wGio As Integer = If(CoGio, If(CoNgay, 46, ClientSize.Width), 0)
            _txtNgay.Visible = CoNgay : _txtGio.Visible = CoGio : _btnChon.Visible = wNut > 0
            ' The date box takes the remaining width but never less than 20 px. x tracks the right
            ' edge where the next child starts.
            If CoNgay Then _txtNgay.SetBounds(0, 0, Math.Max(20, ClientSize.Width - wGio - wNut), h) : x = _txtNgay.Right
            ' The button height is capped at the date box height, because a single-line TextBox
            ' can be shorter than the client area.
            If wNut > 0 Then _btnChon.SetBounds(x, 0, wNut, Math.Min(h, _txtNgay.Height)) : x += wNut
            If CoGio Then _txtGio.SetBounds(If(CoNgay, x, 0), 0, wGio, h)
        End Sub

        Private Shared Function DocNgay(s As String, ByRef d As Date) As Boolean
            ' The text is trimmed, then every pattern is tried. The result is False when no
            ' pattern matches.
            Return Date.TryParseExact(s.Trim(), DangNgay, CultureInfo.InvariantCulture, DateTimeStyles.None, d)
        End Function

        Private Shared Function DocGio(s As String, ByRef t As TimeSpan) As Boolean
            Dim d As Date
            ' The text is parsed as a Date and only TimeOfDay is kept. t is assigned only on
            ' success, so callers keep their prior value otherwise.
            If Not Date.TryParseExact(s.Trim(), DangGio, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return False
            t = d.TimeOfDay : Return True
        End Function

        ''' <summary>The date shown, "dd/MM/yyyy" ("" when empty); setting it fills the date box.</summary>
        Public Property LrNgay As String
            Get
                ' This reads through Value, so invalid text gives "" rather than the raw box text.
                ' The format is always dd/MM/yyyy, even in month-year mode.
                Dim v As Date = Value
                Return If(v = Date.MinValue, "", v.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture))
            End Get
            Set(value As String)
                Dim d As Date
                ' The accepted patterns are tried first, then the current culture's general
                ' parsing. Text that neither can parse is written to the box unchanged.
                If DocNgay(If(value, ""), d) OrElse Date.TryParse(value, d) Then value = d.ToString(DinhDangNgay, CultureInfo.InvariantCulture)
                _txtNgay.Text = value
                BaoThayDoi()
            End Set
        End Property

        ''' <summary>The time shown, "HH:mm" ("" when empty); setting it fills the time box.</summary>
        Public Property LrGio As String
            Get
                Dim v As Date = Value
                Return If(v = Date.MinValue, "", v.ToString("HH:mm", CultureInfo.InvariantCulture))
            End Get
            Set(value As String)
                ' The time is written as given, with no normalising. Hop_Validated reformats it
                ' only when the user leaves the box.
                _txtGio.Text = value
                BaoThayDoi()
            End Set
        End Property

        ''' <summary>The date and time typed; Date.MinValue when empty or not a valid date.</summary>
        Public Property Value As Date
            Get
                ' This starts from the hidden date, which is replaced by the typed one whenever a
                ' date box is shown.
                Dim d As Date = _ngayAn.Date
                If CoNgay Then
                    ' An empty or unreadable date gives Date.MinValue (empty), whatever the time
                    ' box holds.
                    If _txtNgay.Text.Trim() = "" OrElse Not DocNgay(_txtNgay.Text, d) Then Return Date.MinValue
                End If
                Dim t As TimeSpan = TimeSpan.Zero
                If CoGio Then
                    ' An empty time makes the whole value empty in time-only mode. With a date, it
                    ' falls back to LrGioMacDinh, or to midnight if that is empty or unreadable.
                    ' For example, date "05/03/2024", time "" and LrGioMacDinh "23:59" give
                    ' 05/03/2024 23:59.
                    If _txtGio.Text.Trim() = "" Then
                        If Not CoNgay Then Return Date.MinValue
                        If LrGioMacDinh <> "" Then DocGio(LrGioMacDinh, t)
                    ElseIf Not DocGio(_txtGio.Text, t) Then
                        Return Date.MinValue
                    End If
                End If
                Return d.Date + t
            End Get
            Set(value As Date)
                _dangGan = True
                If value = Date.MinValue Then
                    ' An empty value clears both boxes, and _ngayAn keeps its previous date.
                    _txtNgay.Text = "" : _txtGio.Text = ""
                Else
                    _ngayAn = value.Date
                    ' Both boxes are written even when hidden, so the value survives a later
                    ' change of LrKieuNhap. In month-year mode the day is not written, so reading
                    ' back gives day 1.
                    _txtNgay.Text = value.ToString(DinhDangNgay, CultureInfo.InvariantCulture)
                    _txtGio.Text = value.ToString("HH:mm", CultureInfo.InvariantCulture)
                End If
                _dangGan = False
                BaoThayDoi()
            End Set
        End Property

        ''' <summary>The text typed ("dd/MM/yyyy HH:mm" per LrKieuNhap); setting it parses it into the boxes.</summary>
        <System.ComponentModel.Browsable(True)>
        Public Overrides Property Text As String
            Get
                ' In time-only mode this is the raw time text. With both boxes it is "date time",
                ' trimmed so that an empty time leaves just the date.
                If Not CoNgay Then Return _txtGio.Text
                Return If(CoGio, (_txtNgay.Text & " " & _txtGio.Text).Trim(), _txtNgay.Text)
            End Get
            Set(value As String)
                Dim s As String = If(value, "").Trim()
                _dangGan = True
                If Not CoNgay Then
                    _txtGio.Text = s
                Else
                    ' The text is split at the first space: "05/03/2024 08:30" gives date
                    ' "05/03/2024" and time "08:30". With no space, everything goes to the date
                    ' box and the time box is cleared. Nothing is parsed or reformatted here.
                    Dim p As Integer = s.IndexOf(" "c)
                    _txtNgay.Text = If(p < 0, s, s.Substring(0, p))
                    If CoGio Then _txtGio.Text = If(p < 0, "", s.Substring(p + 1).Trim())
                End If
                _dangGan = False
                BaoThayDoi()
            End Set
        End Property

        ''' <summary>True when the text is a valid date/time (or empty and not LrBatBuoc). A bad box is
        ''' coloured; with bThongBao the focus goes to it.</summary>
        Public Function HopLe(Optional bThongBao As Boolean = True) As Boolean
            Dim d As Date, t As TimeSpan
            Dim oLoi As TextBox = Nothing
            Dim bRongNgay As Boolean = _txtNgay.Text.Trim() = "", bRongGio As Boolean = _txtGio.Text.Trim() = ""
            ' The checks run in order and the first failure wins, so at most one box is coloured.
            ' The order is: unreadable date, unreadable time, one box empty while the other is
            ' filled, then a required value left empty.
            If CoNgay AndAlso Not bRongNgay AndAlso Not DocNgay(_txtNgay.Text, d) Then oLoi = _txtNgay
            If oLoi Is Nothing AndAlso CoGio AndAlso Not bRongGio AndAlso Not DocGio(_txtGio.Text, t) Then oLoi = _txtGio
            ' With both boxes, one filled and one empty is an error unless LrGioMacDinh is set.
            ' The empty box is the one marked.
            If oLoi Is Nothing AndAlso CoNgay AndAlso CoGio AndAlso bRongNgay <> bRongGio AndAlso LrGioMacDinh = "" Then oLoi = If(bRongNgay, _txtNgay, _txtGio)
            ' When LrBatBuoc is set, the date box must be filled if there is one; otherwise the
            ' time box must be.
            If oLoi Is Nothing AndAlso LrBatBuoc AndAlso ((CoNgay AndAlso bRongNgay) OrElse (Not CoNgay AndAlso bRongGio)) Then oLoi = If(CoNgay, _txtNgay, _txtGio)
            _txtNgay.BackColor = If(oLoi Is _txtNgay, MauLoi, SystemColors.Window)
            _txtGio.BackColor = If(oLoi Is _txtGio, MauLoi, SystemColors.Window)
            ' Focus moves only when bThongBao is set and the box can take focus. Hop_Validated
            ' passes False, so leaving a box never pulls the focus back.
            If oLoi IsNot Nothing AndAlso bThongBao AndAlso oLoi.CanFocus Then oLoi.Focus() : oLoi.SelectAll()
            Return oLoi Is Nothing
        End Function

        Public Sub SelectAll()
            ' The date box is used except in time-only mode.
            Dim o As TextBox = If(CoNgay, _txtNgay, _txtGio)
            If o.CanFocus Then o.Focus()
            o.SelectAll()
        End Sub

        Private Sub BaoThayDoi()
            ' The parsed Value is compared, not the text, so reformatting "1/2/24" to "01/02/2024"
            ' raises no event.
            Dim v As Date = Value
            If v = _giaTriCu Then Return
            _giaTriCu = v
            RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub Hop_Validated(sender As Object, e As EventArgs) Handles _txtNgay.Validated, _txtGio.Validated
            If _dangGan Then Return
            ' A typed short form ("1/2/24", "0830") is rewritten in full once it is valid.
            Dim d As Date, t As TimeSpan
            ' Only text that parses is rewritten. Unreadable text stays as typed, for HopLe to
            ' colour.
            If sender Is _txtNgay AndAlso DocNgay(_txtNgay.Text, d) Then _txtNgay.Text = d.ToString(DinhDangNgay, CultureInfo.InvariantCulture)
            ' The time is added to 01/01/0001 only so it can be formatted; for example, "0830"
            ' becomes "08:30".
            If sender Is _txtGio AndAlso DocGio(_txtGio.Text, t) Then _txtGio.Text = New Date(1, 1, 1).Add(t).ToString("HH:mm", CultureInfo.InvariantCulture)
            HopLe(False)
            BaoThayDoi()
        End Sub

        Private Sub Hop_KeyDown(sender As Object, e As KeyEventArgs) Handles _txtNgay.KeyDown, _txtGio.KeyDown
            ' Enter in the date box moves to the time box, and SuppressKeyPress stops the key from
            ' going further. This happens only when a time box exists.
            If e.KeyCode = Keys.Enter AndAlso sender Is _txtNgay AndAlso CoGio Then _txtGio.Focus() : _txtGio.SelectAll() : e.SuppressKeyPress = True
        End Sub

        Private Sub _btnChon_Click(sender As Object, e As EventArgs) Handles _btnChon.Click
            ' A new calendar and drop-down are built on each click.
            Dim lich As New MonthCalendar With {.MaxSelectionCount = 1}
            Dim v As Date = Value
            ' The calendar opens at the current value. An empty value leaves the calendar's own
            ' default date.
            If v <> Date.MinValue Then lich.SetDate(v)
            Dim host As New ToolStripControlHost(lich) With {.Margin = Padding.Empty, .Padding = Padding.Empty}
            Dim dd As New ToolStripDropDown With {.Padding = Padding.Empty}
            dd.Items.Add(host)
            AddHandler lich.DateSelected, Sub(s, ev)
                                              ' This keeps the time that was entered when the
                                              ' drop-down opened (v is captured then), or midnight
                                              ' if the value was empty.
                                              Dim gio As TimeSpan = If(v = Date.MinValue, TimeSpan.Zero, v.TimeOfDay)
                                              dd.Close()
                                              ' Writing through Value refills both boxes and
                                              ' raises ValueChanged if the value differs.
                                              Value = ev.Start.Date + gio
                                          End Sub
            ' The drop-down opens just below the control, at its left edge.
            dd.Show(Me, New Point(0, Height))
        End Sub
    End Class

End Namespace

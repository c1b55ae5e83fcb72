Imports System.Globalization
Imports System.Text

Namespace LrSystemCore

    ''' <summary>The drop-down window of the input controls: a borderless window holding a grid (or any
    ''' control), shown under its owner without taking the focus from it.</summary>
    Friend Class PopupLuoi
        Inherits Form

        Public ReadOnly Grid As DataGridView

        ''' <summary>True under Mono, whose DataGridViewTextBoxCell.InitializeEditingControl puts its own
        ''' text box in place of the cell's EditType control (so the input cells skip it there).</summary>
        Public Shared ReadOnly LaMono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing

        Public Sub New(Optional noiDung As Control = Nothing)
            FormBorderStyle = FormBorderStyle.None
            ShowInTaskbar = False
            StartPosition = FormStartPosition.Manual
            TopMost = True
            If noiDung Is Nothing Then
                Grid = New DataGridView With {.ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
                    .AllowUserToResizeRows = False, .RowHeadersVisible = False, .MultiSelect = False, .AutoGenerateColumns = False,
                    .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .BackgroundColor = SystemColors.Window,
                    .BorderStyle = BorderStyle.FixedSingle, .StandardTab = True}
                Grid.RowTemplate.Height = 20
                noiDung = Grid
            End If
            noiDung.Dock = DockStyle.Fill
            Controls.Add(noiDung)
        End Sub

        Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>Shows the window under (or above) the owner.</summary>
        Public Sub HienDuoi(owner As Control, rong As Integer, cao As Integer, Optional bLen As Boolean = False)
            Dim p As Point = owner.PointToScreen(New Point(0, If(bLen, -cao, owner.Height)))
            Bounds = New Rectangle(p, New Size(Math.Max(rong, 60), Math.Max(cao, 24)))
            If Not Visible Then
                Dim f As Form = owner.FindForm()
                If f IsNot Nothing Then Show(f) Else Show()
            End If
        End Sub

        ''' <summary>Text without Vietnamese accents, lower case (for searches that ignore accents).</summary>
        Public Shared Function BoDau(s As String) As String
            If String.IsNullOrEmpty(s) Then Return ""
            Dim sb As New StringBuilder()
            For Each c As Char In s.Normalize(NormalizationForm.FormD)
                If CharUnicodeInfo.GetUnicodeCategory(c) <> UnicodeCategory.NonSpacingMark Then sb.Append(c)
            Next
            Return sb.ToString().Normalize(NormalizationForm.FormC).Replace("đ"c, "d"c).Replace("Đ"c, "D"c).ToLowerInvariant()
        End Function

        ''' <summary>True when every word of the typed text is found in the target (start of a word only
        ''' when bDauTu).</summary>
        Public Shared Function KhopTu(tim As String, dich As String, bDauTu As Boolean) As Boolean
            For Each w As String In tim.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                If bDauTu Then
                    If Not (" " & dich).Contains(" " & w) Then Return False
                ElseIf Not dich.Contains(w) Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>Adds the grid's columns from a layout text "col|H=Header|W=30|A=64|V=0;col2|H=..|W=FILL"
        ''' (H header, W width or FILL, A alignment, V=0 hidden); columns missing from the table are skipped.</summary>
        Public Sub TaoCot(dinhDang As String, bang As DataTable)
            Grid.Columns.Clear()
            For Each muc As String In If(dinhDang, "").Split(";"c)
                Dim phan As String() = muc.Split("|"c)
                Dim ten As String = phan(0).Trim()
                If ten = "" OrElse bang Is Nothing OrElse Not bang.Columns.Contains(ten) Then Continue For
                Dim c As New DataGridViewTextBoxColumn With {.Name = ten, .DataPropertyName = ten, .HeaderText = ten}
                For Each tt As String In phan.Skip(1)
                    Dim kv As String() = tt.Split({"="c}, 2)
                    Dim v As String = If(kv.Length > 1, kv(1), "")
                    Select Case kv(0)
                        Case "H" : c.HeaderText = v
                        Case "W" : If v.ToUpperInvariant() = "FILL" Then c.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill Else If IsNumeric(v) Then c.Width = Math.Max(5, CInt(v))
                        Case "A" : If IsNumeric(v) Then c.DefaultCellStyle.Alignment = CType(CInt(v), DataGridViewContentAlignment)
                        Case "V" : c.Visible = (v <> "0")
                    End Select
                Next
                Grid.Columns.Add(c)
            Next
        End Sub

        ''' <summary>Builds a DataView over a data source (DataTable, DataView, DataSet's first table) with
        ''' a row filter and sort added; Nothing for other sources.</summary>
        Public Shared Function TaoView(nguon As Object, locThem As String, sapXep As String) As DataView
            Dim dt As DataTable = Nothing, loc As String = ""
            If TypeOf nguon Is DataTable Then
                dt = DirectCast(nguon, DataTable)
            ElseIf TypeOf nguon Is DataView Then
                dt = DirectCast(nguon, DataView).Table : loc = DirectCast(nguon, DataView).RowFilter
                If String.IsNullOrEmpty(sapXep) Then sapXep = DirectCast(nguon, DataView).Sort
            ElseIf TypeOf nguon Is DataSet AndAlso DirectCast(nguon, DataSet).Tables.Count > 0 Then
                dt = DirectCast(nguon, DataSet).Tables(0)
            End If
            If dt Is Nothing Then Return Nothing
            If Not String.IsNullOrEmpty(locThem) Then loc = If(loc = "", locThem, "(" & loc & ") AND (" & locThem & ")")
            Return New DataView(dt, loc, If(sapXep, ""), DataViewRowState.CurrentRows)
        End Function
    End Class

End Namespace

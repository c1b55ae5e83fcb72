Imports System.Globalization

Namespace LrSystemCore
    Public Module ModLocBien
        ''' <summary>
        ''' The value converted to the kind asked (numbers from text in the current culture); macDinh when it
        ''' does not convert or a positive kind (…Duong) gets a negative number. Chuoi gives trimmed text, with
        ''' single quotes doubled when sql is set.
        ''' </summary>
        Public Function LocBien(ByVal value As Object, Optional ByVal kieu As Kieu = Kieu.GiaTri, Optional ByVal macDinh As Object = Nothing, Optional ByVal dinhDang As String = "", Optional ByVal sql As Boolean = False) As Object
            Select Case kieu
                Case Kieu.GiaTri
                    Return If(ModPrirenorSys.IsDBNull(value), macDinh, value)
                Case Kieu.Chuoi, Kieu.Txt_So
                    Dim s = If(ModPrirenorSys.IsDBNull(value), If(macDinh, "").ToString(), value.ToString().Trim())
                    Return If(sql, s.Replace("'", "''"), s)
                Case Kieu.Bit
                    Return If(ModPrirenorSys.IsNullOrEmpty(value), If(macDinh, False), CObj(ModHieuSys.ValBoolean(value)))
                Case Else
                    Dim d As Decimal
                    If Not ModHieuSys.ToDecimal(value, d) Then Return If(macDinh, 0)
                    If d < 0 AndAlso kieu.ToString().EndsWith("Duong", StringComparison.OrdinalIgnoreCase) Then Return If(macDinh, 0)
                    Select Case kieu
                        Case Kieu.SO, Kieu.Mot, Kieu._1so, Kieu.kSo, Kieu.KieuSo, Kieu.UInt, Kieu.Min
                            Return CLng(Math.Round(d, MidpointRounding.AwayFromZero))
                        Case Else
                            Return CDbl(d)
                    End Select
            End Select
        End Function
    End Module

    Partial Public Module ModKeyEvent
        ''' <summary>
        ''' Keeps number fields to numbers: True (key swallowed) when the active control, or the grid's current
        ''' column, is one of the targets (controls, columns or their names) and the key is not a digit, an
        ''' editing key, the decimal separator (soThuc) or the minus sign (soAm).
        ''' </summary>
        Public Function NhapSo(ByVal keyData As Keys, ByVal ctrl As Object, ByVal chophepsua As Boolean, ByVal chophepxoa As Boolean, ByVal txts As Object) As Boolean
            Return NhapSo(chophepsua, False, chophepxoa, keyData, ctrl, txts)
        End Function

        Public Function NhapSo(ByVal soThuc As Boolean, ByVal soAm As Boolean, ByVal b3 As Boolean, ByVal keyData As Keys, ByVal ctl As Object, ByVal ParamArray targets() As Object) As Boolean
            If ctl Is Nothing OrElse targets Is Nothing Then Return False
            Dim flat = targets.SelectMany(Function(t) If(TypeOf t Is Object() , CType(t, Object()), New Object() {t})).ToArray()
            Dim names As New List(Of String)
            If TypeOf ctl Is Control Then names.Add(CType(ctl, Control).Name)
            Dim grid = If(TypeOf ctl Is DataGridView, CType(ctl, DataGridView), If(TypeOf ctl Is Control AndAlso TypeOf CType(ctl, Control).Parent Is DataGridView, CType(CType(ctl, Control).Parent, DataGridView), Nothing))
            If grid IsNot Nothing AndAlso grid.CurrentCell IsNot Nothing Then names.Add(grid.Columns(grid.CurrentCell.ColumnIndex).Name)
            Dim hit = flat.Any(Function(t) t IsNot Nothing AndAlso (t Is ctl OrElse names.Contains(If(TypeOf t Is String, CStr(t), If(TypeOf t Is Control, CType(t, Control).Name, If(TypeOf t Is DataGridViewColumn, CType(t, DataGridViewColumn).Name, Nothing))))))
            If Not hit OrElse (keyData And (Keys.Control Or Keys.Alt)) <> 0 Then Return False
            Dim k = keyData And Keys.KeyCode
            If (k >= Keys.D0 AndAlso k <= Keys.D9 AndAlso (keyData And Keys.Shift) = 0) OrElse (k >= Keys.NumPad0 AndAlso k <= Keys.NumPad9) Then Return False
            If {Keys.Back, Keys.Delete, Keys.Left, Keys.Right, Keys.Up, Keys.Down, Keys.Home, Keys.End, Keys.Tab, Keys.Enter, Keys.Escape, Keys.F1, Keys.F2, Keys.F3, Keys.F4, Keys.F5, Keys.F6, Keys.F7, Keys.F8, Keys.F9, Keys.F10, Keys.F11, Keys.F12, Keys.ShiftKey, Keys.ControlKey}.Contains(k) Then Return False
            If soThuc AndAlso (k = Keys.Decimal OrElse k = Keys.OemPeriod OrElse k = Keys.Oemcomma) Then Return False
            If soAm AndAlso (k = Keys.Subtract OrElse k = Keys.OemMinus) Then Return False
            Return True
        End Function
    End Module

    Partial Public Module ModDiChuyenConTro
        ''' <summary>
        ''' Enter moves on like Tab: in a grid to the next cell (next row after the last column), elsewhere to the
        ''' next control. Returns True when the key was handled.
        ''' </summary>
        Public Function DiChuyenConTro(ByVal keyData As Keys, ByVal ctl As Object, Optional ByVal b1 As Boolean = False, Optional ByVal col1 As String = Nothing,
                                       Optional ByVal col2 As String = Nothing, Optional ByVal col3 As String = Nothing, Optional ByVal b2 As Boolean = False, Optional ByVal b3 As Boolean = False) As Boolean
            If keyData <> Keys.Enter OrElse Not TypeOf ctl Is Control Then Return False
            Dim c = CType(ctl, Control)
            Dim grid = If(TypeOf c Is DataGridView, CType(c, DataGridView), If(TypeOf c.Parent Is DataGridView, CType(c.Parent, DataGridView), If(c.Parent IsNot Nothing AndAlso TypeOf c.Parent.Parent Is DataGridView, CType(c.Parent.Parent, DataGridView), Nothing)))
            If grid IsNot Nothing AndAlso grid.CurrentCell IsNot Nothing Then
                Dim cols = grid.Columns.Cast(Of DataGridViewColumn).Where(Function(x) x.Visible).OrderBy(Function(x) x.DisplayIndex).ToList()
                Dim i = cols.IndexOf(grid.Columns(grid.CurrentCell.ColumnIndex))
                Dim r = grid.CurrentCell.RowIndex
                If i < cols.Count - 1 Then
                    grid.CurrentCell = grid.Rows(r).Cells(cols(i + 1).Index)
                ElseIf r < grid.Rows.Count - 1 Then
                    grid.CurrentCell = grid.Rows(r + 1).Cells(cols(0).Index)
                Else
                    Return grid.FindForm() IsNot Nothing AndAlso grid.FindForm().SelectNextControl(grid, True, True, True, True)
                End If
                Return True
            End If
            Dim f = c.FindForm()
            Return f IsNot Nothing AndAlso f.SelectNextControl(c, True, True, True, True)
        End Function
    End Module

    Partial Public Module ModDongBoLuoi
        ''' <summary>Gives the grids the program's common behaviour: double-buffered drawing.</summary>
        Public Sub DongBoLuoi(ByVal ParamArray grids() As Object)
            For Each g In If(grids, New Object() {}).SelectMany(Function(t) If(TypeOf t Is Array, CType(t, IEnumerable).Cast(Of Object)(), New Object() {t}))
                If TypeOf g Is DataGridView Then GetType(Control).GetProperty("DoubleBuffered", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(g, True, Nothing)
            Next
        End Sub

    End Module

    ''' <summary>Grid helpers of the Giap/Prirenor screens: SuaLoiDongBoLuoi re-applies DongBoLuoi.</summary>
    Public NotInheritable Class clsUltGiap
        Private Sub New()
        End Sub
        Public Shared Sub SuaLoiDongBoLuoi(ByVal ParamArray grids() As Object)
            ModDongBoLuoi.DongBoLuoi(grids)
        End Sub
    End Class

    Public NotInheritable Class clsUltPrirenor
        Private Sub New()
        End Sub
        Public Shared Sub SuaLoiDongBoLuoi(ByVal ParamArray grids() As Object)
            ModDongBoLuoi.DongBoLuoi(grids)
        End Sub
    End Class

    Partial Public Module ModOpenForm
        ''' <summary>
        ''' Opens the form: as a dialog (result returned in ketQua) when dialog, else as an MDI child of mdiParent
        ''' or of the program's main form when that is an MDI container, else as a normal window.
        ''' </summary>
        Public Sub OpenNewForm(ByVal frm As Form, Optional ByVal mdiParent As Form = Nothing, Optional ByVal dialog As Boolean = False, Optional ByVal owner As IWin32Window = Nothing,
                               Optional ByRef ketQua As DialogResult = DialogResult.Cancel, Optional ByVal b1 As Boolean = False, Optional ByVal b2 As Boolean = False)
            If frm Is Nothing Then Return
            If dialog Then
                ketQua = If(owner Is Nothing, frm.ShowDialog(), frm.ShowDialog(owner))
                Return
            End If
            Dim main = If(mdiParent, If(Application.OpenForms.Count > 0, Application.OpenForms(0), Nothing))
            If main IsNot Nothing AndAlso main.IsMdiContainer AndAlso main IsNot frm Then frm.MdiParent = main
            frm.Show()
            frm.Activate()
        End Sub

        ''' <summary>Opens a window (a Form, named and titled when given) like OpenNewForm and returns it.</summary>
        Public Function OpenNewFormWBase(ByVal w As Object, Optional ByVal name As String = "", Optional ByVal title As String = "", Optional ByVal dialog As Boolean = False,
                                         Optional ByVal owner As IWin32Window = Nothing, Optional ByRef ketQua As DialogResult = DialogResult.Cancel, Optional ByVal b1 As Boolean = False) As Object
            Dim f = TryCast(w, Form)
            If f Is Nothing Then Return w
            If Not String.IsNullOrEmpty(name) Then f.Name = name
            If Not String.IsNullOrEmpty(title) Then f.Text = title
            OpenNewForm(f, Nothing, dialog, owner, ketQua)
            Return w
        End Function
    End Module

    ''' <summary>Form translation (bilingual screens). No language catalog exists, so the texts stay as designed.</summary>
    Public Module CuaSo
        Public Sub Dich(ByVal frm As Control, Optional ByVal ngonNgu As String = "")
        End Sub
    End Module
End Namespace

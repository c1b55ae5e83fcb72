Imports System.ComponentModel
Imports System.IO.Compression
Imports System.Runtime.CompilerServices

Namespace LrSystemCore
    Partial Public Module ModPrirenorSys
        ''' <summary>Start of the day of d (extension: tNow.BeginOfDay).</summary>
        <Extension()>
        Public Function BeginOfDay(ByVal d As Date, Optional ByVal keep As Boolean = False) As Date
            Return d.Date
        End Function

        ''' <summary>Last instant of the day of d.</summary>
        <Extension()>
        Public Function EndOfDay(ByVal d As Date, Optional ByVal keep As Boolean = False) As Date
            Return d.Date.AddDays(1).AddTicks(-1)
        End Function

        Public Function GetCursor() As Cursor
            Return Cursor.Current
        End Function

        ''' <summary>Text packed with GZip, as Base64 (for keeping long values in the INI file).</summary>
        Public Function Compress(ByVal text As String) As String
            Dim data = System.Text.Encoding.UTF8.GetBytes(If(text, ""))
            Using ms As New IO.MemoryStream()
                Using gz As New GZipStream(ms, CompressionMode.Compress)
                    gz.Write(data, 0, data.Length)
                End Using
                Return Convert.ToBase64String(ms.ToArray())
            End Using
        End Function

        ''' <summary>Every control under parent (all levels) of the type given.</summary>
        Public Function GetAllChild(ByVal parent As Control, ByVal type As Type) As Control()
            Dim res As New List(Of Control)
            If parent Is Nothing Then Return res.ToArray()
            For Each c As Control In parent.Controls
                If type Is Nothing OrElse type.IsInstanceOfType(c) Then res.Add(c)
                res.AddRange(GetAllChild(c, type))
            Next
            Return res.ToArray()
        End Function

        ''' <summary>Focuses the control and selects its whole text.</summary>
        Public Sub FocusAndSelectAll(ByVal ctl As Control)
            If ctl Is Nothing Then Return
            ctl.Focus()
            If TypeOf ctl Is TextBoxBase Then CType(ctl, TextBoxBase).SelectAll()
        End Sub

        ''' <summary>Sets ReadOnly on the columns given, or on every column of the grid when none is given.</summary>
        Public Sub SetColumnsReadOnly(ByVal grid As DataGridView, Optional ByVal value As Boolean = True, Optional ByVal cols As DataGridViewColumn() = Nothing)
            If grid Is Nothing Then Return
            For Each c In If(cols IsNot Nothing AndAlso cols.Length > 0, cols, grid.Columns.Cast(Of DataGridViewColumn).ToArray())
                If c IsNot Nothing Then c.ReadOnly = value
            Next
        End Sub

        Public Sub SetColumnsReadOnly(ByVal grid As DataGridView, ByVal value As Boolean, ByVal col As DataGridViewColumn, ByVal ParamArray more() As DataGridViewColumn)
            SetColumnsReadOnly(grid, value, New DataGridViewColumn() {col}.Concat(If(more, New DataGridViewColumn() {})).ToArray())
        End Sub
    End Module

    Partial Public Module ModHieuSys
        ''' <summary>0 for Nothing, DBNull and text that is no number; the number otherwise.</summary>
        Public Function ThayTheRong(ByVal value As Object, Optional ByVal b As Boolean = False) As Double
            Dim d As Decimal
            Return If(ToDecimal(value, d), CDbl(d), 0)
        End Function

        ''' <summary>Sets the row's column to value when the column exists and the value differs (no needless edits).</summary>
        Public Sub GanGiaTri(ByVal row As DataRow, ByVal column As String, ByVal value As Object)
            If row Is Nothing OrElse Not row.Table.Columns.Contains(column) Then Return
            Dim v = If(value, DBNull.Value)
            If Not Equals(row(column), v) Then row(column) = v
        End Sub

        Private _lastThuTu As Long

        ''' <summary>A growing order number: seconds since the base date (2000-01-01 by default), never repeated.</summary>
        Public Function LayThuTuKe(Optional ByVal nam As Integer = 2000, Optional ByVal thang As Integer = 1, Optional ByVal ngay As Integer = 1) As Long
            Dim n = CLng((Date.Now - New Date(nam, thang, ngay)).TotalSeconds)
            _lastThuTu = Math.Max(_lastThuTu + 1, n)
            Return _lastThuTu
        End Function

        ''' <summary>
        ''' A list table from text: the first column (chon) is a Boolean, the values fill the other columns in
        ''' turn. When their count does not fill whole rows (or motCot), each value is one row: its index in the
        ''' first of the other columns, the value in the last.
        ''' </summary>
        Public Function TaoBangNguon(ByVal values As String, ByVal columns As String, Optional ByVal separator As String = ",", Optional ByVal motCot As Boolean = False, Optional ByVal b2 As Boolean = False) As DataTable
            Dim cols = columns.Split({separator}, StringSplitOptions.None).Select(Function(c) c.Trim()).ToArray()
            Dim vals = If(values, "").Split({separator}, StringSplitOptions.None)
            Dim tb As New DataTable()
            tb.Columns.Add(cols(0), GetType(Boolean))
            For i = 1 To cols.Length - 1
                tb.Columns.Add(cols(i), GetType(String))
            Next
            Dim n = cols.Length - 1
            If n <= 0 Then Return tb
            If Not motCot AndAlso vals.Length Mod n = 0 Then
                For r = 0 To vals.Length \ n - 1
                    Dim row = tb.NewRow() : row(0) = False
                    For i = 0 To n - 1
                        row(i + 1) = vals(r * n + i).Trim()
                    Next
                    tb.Rows.Add(row)
                Next
            Else
                For r = 0 To vals.Length - 1
                    Dim row = tb.NewRow() : row(0) = False
                    row(1) = r.ToString() : row(n) = vals(r).Trim()
                    tb.Rows.Add(row)
                Next
            End If
            Return tb
        End Function
    End Module

    Partial Public Module ModHieuCom
        ''' <summary>The grid the control belongs to (the grid itself or the grid of its editing control); Nothing otherwise.</summary>
        Public Function LayDieuKhienLuoi(ByVal ctl As Control) As DataGridView
            While ctl IsNot Nothing
                If TypeOf ctl Is DataGridView Then Return CType(ctl, DataGridView)
                ctl = ctl.Parent
            End While
            Return Nothing
        End Function

        ''' <summary>Shows the message for a control and puts the focus on it.</summary>
        Public Sub DuaRaThongBao(ByVal frm As Control, ByVal ctl As Control, Optional ByVal noiDung As String = "")
            ModMsgBox.MsgBox(noiDung, ModMsgBox._THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            If ctl IsNot Nothing AndAlso ctl.CanFocus Then ModPrirenorSys.FocusAndSelectAll(ctl)
        End Sub

        ''' <summary>Applies a saved layout to a grid without binding data.</summary>
        Public Sub DinhDangLuoiMau(ByVal grid As DataGridView, ByVal sDinhDang As String, Optional ByVal prefix As String = "dgvc")
            DinhDangLuoi(grid, Nothing, {sDinhDang}, 0UI, prefix)
        End Sub
    End Module

    Partial Public Module ModDongBoLuoi
        ''' <summary>The DataRow shown in the grid row (the current row for -1); Nothing when there is none.</summary>
        Public Function GetCurrentRow(ByVal grid As DataGridView, Optional ByVal rowIndex As Integer = -1) As DataRow
            If grid Is Nothing Then Return Nothing
            If rowIndex < 0 Then rowIndex = If(grid.CurrentRow Is Nothing, -1, grid.CurrentRow.Index)
            If rowIndex < 0 OrElse rowIndex >= grid.Rows.Count Then Return Nothing
            Dim v = TryCast(grid.Rows(rowIndex).DataBoundItem, DataRowView)
            Return If(v Is Nothing, Nothing, v.Row)
        End Function
    End Module

    Partial Public Module ModKeyEvent
        ''' <summary>Like NhapSo for date fields: digits and the date separators / - . pass.</summary>
        Public Function NhapNgay(ByVal keyData As Keys, ByVal ctl As Object, ByVal ParamArray targets() As Object) As Boolean
            Return ChanKyTu(keyData, ctl, targets, {Keys.Divide, Keys.OemQuestion, Keys.OemMinus, Keys.Subtract, Keys.OemPeriod, Keys.Decimal})
        End Function

        ''' <summary>Like NhapSo for time fields: digits and : pass.</summary>
        Public Function NhapGio(ByVal keyData As Keys, ByVal ctl As Object, ByVal b As Boolean, ByVal ParamArray targets() As Object) As Boolean
            Return ChanKyTu(keyData, ctl, targets, {Keys.OemSemicolon, Keys.OemPeriod, Keys.Decimal})
        End Function

        ''' <summary>Like NhapSo for date-time fields: digits, date and time separators and space pass.</summary>
        Public Function NhapNgayGio(ByVal keyData As Keys, ByVal ctl As Object, Optional ByVal b As Boolean = False, Optional ByVal t1 As Object = Nothing,
                                    Optional ByVal t2 As Object = Nothing, Optional ByVal t3 As Object = Nothing, Optional ByVal t4 As Object = Nothing) As Boolean
            Return ChanKyTu(keyData, ctl, {t1, t2, t3, t4}, {Keys.Divide, Keys.OemQuestion, Keys.OemMinus, Keys.Subtract, Keys.OemPeriod, Keys.Decimal, Keys.OemSemicolon, Keys.Space})
        End Function

        Private Function ChanKyTu(ByVal keyData As Keys, ByVal ctl As Object, ByVal targets() As Object, ByVal allowed As Keys()) As Boolean
            If allowed.Contains(keyData And Keys.KeyCode) AndAlso (keyData And (Keys.Control Or Keys.Alt)) = 0 Then Return False
            Return NhapSo(False, False, False, keyData, ctl, targets)
        End Function
    End Module

    ''' <summary>Remembered choices of the screens: a control's value kept per form (ModRegedit section "MacDinh_" + form).</summary>
    Partial Public Module ModChung
        ''' <summary>Saves the value of the control (Checked, SelectedValue or Text) under its form's name or the section given.</summary>
        Public Sub SetDefChecked(ByVal sender As Object, Optional ByVal section As String = "")
            Dim c = TryCast(sender, Control)
            If c Is Nothing Then Return
            ModRegedit.SetRegedit(MucLuu(c, section), c.Name, GiaTri(c))
        End Sub

        ''' <summary>Restores the saved values of the controls given (arrays are walked); unsaved ones keep theirs.</summary>
        Public Sub GetDefChecked(ByVal ParamArray controls() As Object)
            For Each o In If(controls, New Object() {}).SelectMany(Function(t) If(TypeOf t Is Array, CType(t, IEnumerable).Cast(Of Object)(), New Object() {t}))
                Dim c = TryCast(o, Control)
                If c Is Nothing Then Continue For
                Dim v = ModRegedit.GetRegedit(MucLuu(c, ""), c.Name, Nothing)
                If v Is Nothing Then Continue For
                Try
                    Dim p = c.GetType().GetProperty("Checked")
                    If p IsNot Nothing AndAlso p.PropertyType Is GetType(Boolean) Then
                        p.SetValue(c, ModHieuSys.ValBoolean(v), Nothing)
                    ElseIf TypeOf c Is ListControl AndAlso CType(c, ListControl).ValueMember <> "" Then
                        CType(c, ListControl).SelectedValue = v
                    Else
                        c.Text = v.ToString()
                    End If
                Catch ex As Exception
                    ' A saved value the control no longer accepts is ignored.
                End Try
            Next
        End Sub

        Public Sub SetDefCheckedMH(ByVal sender As Object, Optional ByVal section As String = "")
            SetDefChecked(sender, section)
        End Sub

        Public Sub GetDefCheckedMH(ByVal ParamArray controls() As Object)
            GetDefChecked(controls)
        End Sub

        Private Function MucLuu(ByVal c As Control, ByVal section As String) As String
            Dim f = c.FindForm()
            Return "MacDinh_" & If(String.IsNullOrEmpty(section), If(f Is Nothing, "", f.Name), section)
        End Function

        Private Function GiaTri(ByVal c As Control) As Object
            Dim p = c.GetType().GetProperty("Checked")
            If p IsNot Nothing AndAlso p.PropertyType Is GetType(Boolean) Then Return If(CBool(p.GetValue(c, Nothing)), 1, 0)
            If TypeOf c Is ListControl AndAlso CType(c, ListControl).ValueMember <> "" Then Return CType(c, ListControl).SelectedValue
            Return c.Text
        End Function

        ''' <summary>The step that drops function funcName when it exists (the next step creates it anew).</summary>
        Public Function DropFunction(ByVal funcName As String, ByVal stt As Integer) As SQL
            Return New SQL(funcName, stt, String.Format("IF OBJECT_ID(N'{0}') IS NOT NULL DROP FUNCTION {0}", funcName))
        End Function
    End Module

    Partial Public Module ModEnumUlt
        ''' <summary>The member's name (also KySoPhieu.X.Name).</summary>
        <Extension()>
        Public Function Name(ByVal value As [Enum]) As String
            Return value.ToString()
        End Function

        ''' <summary>The member's Description (its name when it has none).</summary>
        Public Function Description(ByVal value As [Enum]) As String
            Return CStr(ModHieuSys.LayDienGiaiEnum(value))
        End Function
    End Module

    Partial Public Class ModGiapSys
        Public Shared Function GetAllChild(ByVal parent As Control, ByVal type As Type) As Control()
            Return ModPrirenorSys.GetAllChild(parent, type)
        End Function
        Public Shared Sub FocusAndSelectAll(ByVal ctl As Control)
            ModPrirenorSys.FocusAndSelectAll(ctl)
        End Sub
        Public Shared Function ToValsString(ByVal row As DataRow, Optional ByVal columns As Object = Nothing, Optional ByVal original As Boolean = False, Optional ByVal skipNull As Boolean = False) As String
            Return ModPrirenorSys.ToValsString(row, columns, original, skipNull)
        End Function
        Public Shared Function BeginOfDay(ByVal d As Date, Optional ByVal keep As Boolean = False) As Date
            Return ModPrirenorSys.BeginOfDay(d, keep)
        End Function
        Public Shared Function EndOfDay(ByVal d As Date, Optional ByVal keep As Boolean = False) As Date
            Return ModPrirenorSys.EndOfDay(d, keep)
        End Function
        Public Shared Sub WipeText(ByVal ParamArray items() As Object)
            ModPrirenorSys.WipeText(items)
        End Sub
        Public Shared Function GetMemberName(Of T)(ByVal expr As Linq.Expressions.Expression(Of Func(Of T))) As String
            Return ModPrirenorSys.GetMemberName(expr)
        End Function
        Public Shared Function Compress(ByVal text As String) As String
            Return ModPrirenorSys.Compress(text)
        End Function
    End Class

    Partial Public NotInheritable Class ModJalnolioSys
        Public Shared Function ValDate(ByVal value As Object) As Date
            Return ModHieuSys.ValDate(value)
        End Function
        Public Shared Function LayTenThu(ByVal thu As DayOfWeek) As String
            Return ModHieuSys.LayTenThu(thu)
        End Function
        Public Shared Sub GanGiaTri(ByVal row As DataRow, ByVal column As String, ByVal value As Object)
            ModHieuSys.GanGiaTri(row, column, value)
        End Sub
        Public Shared Function ValNothing(ByVal value As Object) As Object
            Return ModHieuSys.ValNothing(value)
        End Function
        Public Shared Function ValBoolean(ByVal value As Object) As Boolean
            Return ModHieuSys.ValBoolean(value)
        End Function
    End Class

    Partial Public NotInheritable Class ModJalnolioCom
        Public Shared Function LayDieuKhienLuoi(ByVal ctl As Control) As DataGridView
            Return ModHieuCom.LayDieuKhienLuoi(ctl)
        End Function
        Public Shared Sub DuaRaThongBao(ByVal frm As Control, ByVal ctl As Control, Optional ByVal noiDung As String = "")
            ModHieuCom.DuaRaThongBao(frm, ctl, noiDung)
        End Sub
        Public Shared Sub DinhDangLuoiMau(ByVal grid As DataGridView, ByVal sDinhDang As String, Optional ByVal prefix As String = "dgvc")
            ModHieuCom.DinhDangLuoiMau(grid, sDinhDang, prefix)
        End Sub
    End Class
End Namespace

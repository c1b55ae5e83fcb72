Namespace LrSystemCore
    ''' <summary>
    ''' Grid layouts. A layout is an array whose item 0 lists the columns: ";col|H=header|I=kind|W=width or
    ''' FILL|A=alignment|F=format|R|V=0|T=tooltip;..." (R read-only, V=0 hidden, I=1 check box). The columns
    ''' are named prefix + col and bound to col. A user's widths and order are kept by key (ModRegedit section
    ''' DinhDangLuoi). ModJalnolioCom forwards here.
    ''' </summary>
    Partial Public Module ModHieuCom
        Private Const Section As String = "DinhDangLuoi"

        ''' <summary>Replaces item 0 of the layout with the one saved under key, when there is one.</summary>
        Public Sub LayDinhDangLuoi(ByVal key As String, ByRef sDinhDang() As String)
            Dim saved = CStr(ModRegedit.GetRegedit(Section, key, ""))
            If saved = "" Then Return
            If sDinhDang Is Nothing OrElse sDinhDang.Length = 0 Then sDinhDang = {"", "", ""}
            sDinhDang(0) = saved
        End Sub

        ''' <summary>Builds the grid's columns from the layout (item 0) and binds the table when one is given.</summary>
        Public Sub DinhDangLuoi(ByVal grid As DataGridView, ByVal table As Object, ByVal sDinhDang() As String, Optional ByVal kieu As UInteger = 0UI,
                                Optional ByVal prefix As String = "dgvc", Optional ByVal b1 As Boolean = False, Optional ByVal b2 As Boolean = False, Optional ByVal b3 As Boolean = False)
            If grid Is Nothing Then Return
            Dim spec = If(sDinhDang IsNot Nothing AndAlso sDinhDang.Length > 0, sDinhDang(0), "")
            If Not String.IsNullOrEmpty(spec) Then
                grid.AutoGenerateColumns = False
                grid.Columns.Clear()
                For Each e In spec.Split(";"c).Where(Function(x) x.Trim() <> "")
                    grid.Columns.Add(TaoCot(e, prefix))
                Next
            End If
            If table IsNot Nothing Then grid.DataSource = table
        End Sub

        Private Function TaoCot(ByVal entry As String, ByVal prefix As String) As DataGridViewColumn
            Dim f = entry.Split("|"c)
            Dim opts = f.Skip(1).Select(Function(x) x.Split({"="c}, 2)).ToDictionary(Function(x) x(0).Trim().ToUpperInvariant(), Function(x) If(x.Length > 1, x(1), ""), StringComparer.Ordinal)
            Dim c As DataGridViewColumn = If(opts.ContainsKey("I") AndAlso opts("I") = "1", CType(New DataGridViewCheckBoxColumn(), DataGridViewColumn), New DataGridViewTextBoxColumn())
            c.Name = prefix & f(0).Trim()
            c.DataPropertyName = f(0).Trim()
            c.HeaderText = If(opts.ContainsKey("H"), opts("H"), f(0).Trim())
            c.ReadOnly = opts.ContainsKey("R")
            c.Visible = Not (opts.ContainsKey("V") AndAlso opts("V") = "0")
            If opts.ContainsKey("W") Then
                If opts("W").Trim().ToUpperInvariant() = "FILL" Then c.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill Else If Val(opts("W")) > 0 Then c.Width = CInt(Val(opts("W")))
            End If
            If opts.ContainsKey("A") AndAlso Val(opts("A")) > 0 Then c.DefaultCellStyle.Alignment = CType(CInt(Val(opts("A"))), DataGridViewContentAlignment)
            If opts.ContainsKey("F") Then c.DefaultCellStyle.Format = opts("F")
            If opts.ContainsKey("T") Then c.ToolTipText = opts("T")
            Return c
        End Function

        ''' <summary>Writes the grid's current column order and widths into item 0 of the layout and saves it under key.</summary>
        Public Sub CapNhatDinhDang(ByVal grid As DataGridView, ByVal table As Object, ByVal key As String, ByRef sDinhDang() As String,
                                   Optional ByVal kieu As UInteger = 0UI, Optional ByVal prefix As String = "dgvc", Optional ByVal b1 As Boolean = False)
            If grid Is Nothing Then Return
            If sDinhDang Is Nothing OrElse sDinhDang.Length = 0 Then sDinhDang = {"", "", ""}
            Dim cu = If(sDinhDang(0), "").Split(";"c).Where(Function(x) x.Trim() <> "").ToDictionary(Function(x) x.Split("|"c)(0).Trim(), Function(x) x, StringComparer.OrdinalIgnoreCase)
            Dim parts As New List(Of String)
            For Each c In grid.Columns.Cast(Of DataGridViewColumn).OrderBy(Function(x) x.DisplayIndex)
                Dim ten = If(c.DataPropertyName <> "", c.DataPropertyName, If(c.Name.StartsWith(prefix), c.Name.Substring(prefix.Length), c.Name))
                Dim old As String = Nothing
                Dim opts = If(cu.TryGetValue(ten, old), old.Split("|"c).Skip(1).Where(Function(x) Not x.StartsWith("W=") AndAlso Not x.StartsWith("H=")).ToList(), New List(Of String))
                parts.Add(ten & "|H=" & c.HeaderText & "|W=" & If(c.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill, "FILL", c.Width.ToString()) & String.Concat(opts.Select(Function(x) "|" & x)))
            Next
            sDinhDang(0) = ";" & String.Join(";", parts) & ";"
            ModRegedit.SetRegedit(Section, key, sDinhDang(0))
        End Sub

        ''' <summary>
        ''' True (and message ma shown with the column's header, the cell selected) when the cell of column
        ''' prefix+colName (or colName) in the row is empty or equals macDinh.
        ''' </summary>
        Public Function ChuaNhapOLuoi(ByVal grid As DataGridView, ByVal rowIndex As Integer, ByVal colName As String, ByVal ma As Integer,
                                      Optional ByVal macDinh As Object = "", Optional ByVal prefix As String = "dgvc", Optional ByVal thongBao As Boolean = True) As Boolean
            If grid Is Nothing OrElse rowIndex < 0 OrElse rowIndex >= grid.Rows.Count Then Return False
            Dim col = If(grid.Columns.Contains(prefix & colName), grid.Columns(prefix & colName), If(grid.Columns.Contains(colName), grid.Columns(colName), Nothing))
            If col Is Nothing Then Return False
            Dim v = grid.Rows(rowIndex).Cells(col.Index).Value
            If Not ModPrirenorSys.IsNullOrEmpty(v) AndAlso Not (macDinh IsNot Nothing AndAlso v.ToString() = macDinh.ToString() AndAlso macDinh.ToString() <> "") Then Return False
            If thongBao Then LrSystemCore.ThongBao.Hien(ma, col.HeaderText)
            If col.Visible Then grid.CurrentCell = grid.Rows(rowIndex).Cells(col.Index)
            Return True
        End Function

        ''' <summary>
        ''' Places a button of a button bar by its code: "0" hides it; any other code shows it at (x, y) and moves x
        ''' past it by spacing (leftwards when fromRight): "2" shows it disabled, "1" enabled, "3"/"4" (the exit
        ''' button: close / cancel the edit, which its own handler tells apart) enabled.
        ''' </summary>
        Public Sub DinhViNutBam(ByVal hien As Object, ByVal btn As Control, ByRef x As Integer, ByVal y As Integer, ByVal spacing As Integer, Optional ByVal fromRight As Boolean = False)
            If btn Is Nothing Then Return
            Dim ma As String = CStr(hien)
            btn.Visible = ma <> "0"
            If ma = "0" Then Return
            btn.Enabled = ma <> "2"
            If fromRight Then
                x -= btn.Width : btn.Location = New Point(x, y) : x -= spacing
            Else
                btn.Location = New Point(x, y) : x += btn.Width + spacing
            End If
        End Sub
    End Module

    Partial Public NotInheritable Class ModJalnolioCom
        Private Sub New()
        End Sub
        Public Shared Sub LayDinhDangLuoi(ByVal key As String, ByRef sDinhDang() As String)
            ModHieuCom.LayDinhDangLuoi(key, sDinhDang)
        End Sub
        Public Shared Sub DinhDangLuoi(ByVal grid As DataGridView, ByVal table As Object, ByVal sDinhDang() As String, Optional ByVal kieu As UInteger = 0UI,
                                       Optional ByVal prefix As String = "dgvc", Optional ByVal b1 As Boolean = False, Optional ByVal b2 As Boolean = False, Optional ByVal b3 As Boolean = False)
            ModHieuCom.DinhDangLuoi(grid, table, sDinhDang, kieu, prefix, b1, b2, b3)
        End Sub
        Public Shared Sub CapNhatDinhDang(ByVal grid As DataGridView, ByVal table As Object, ByVal key As String, ByRef sDinhDang() As String,
                                          Optional ByVal kieu As UInteger = 0UI, Optional ByVal prefix As String = "dgvc", Optional ByVal b1 As Boolean = False)
            ModHieuCom.CapNhatDinhDang(grid, table, key, sDinhDang, kieu, prefix, b1)
        End Sub
        Public Shared Function ChuaNhapOLuoi(ByVal grid As DataGridView, ByVal rowIndex As Integer, ByVal colName As String, ByVal ma As Integer,
                                             Optional ByVal macDinh As Object = "", Optional ByVal prefix As String = "dgvc", Optional ByVal thongBao As Boolean = True) As Boolean
            Return ModHieuCom.ChuaNhapOLuoi(grid, rowIndex, colName, ma, macDinh, prefix, thongBao)
        End Function
        Public Shared Sub DinhViNutBam(ByVal hien As Object, ByVal btn As Control, ByRef x As Integer, ByVal y As Integer, ByVal spacing As Integer, Optional ByVal fromRight As Boolean = False)
            ModHieuCom.DinhViNutBam(hien, btn, x, y, spacing, fromRight)
        End Sub
    End Class
End Namespace

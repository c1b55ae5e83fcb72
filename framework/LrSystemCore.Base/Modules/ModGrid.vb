Namespace LrSystemCore
    ''' <summary>
    ''' Grid layouts kept per screen: "column:width:displayindex:visible|..." stored by key (ModRegedit section
    ''' DinhDangLuoi). ModJalnolioCom forwards here.
    ''' </summary>
    Partial Public Module ModHieuCom
        Private Const Section As String = "DinhDangLuoi"

        ''' <summary>Reads the saved layout of key into sDinhDang (unchanged when none is saved).</summary>
        Public Sub LayDinhDangLuoi(ByVal key As String, ByRef sDinhDang As String)
            sDinhDang = CStr(ModRegedit.GetRegedit(Section, key, If(sDinhDang, "")))
        End Sub

        ''' <summary>Binds the table (when given) and applies the layout to the columns it names.</summary>
        Public Sub DinhDangLuoi(ByVal grid As DataGridView, ByVal table As Object, ByVal sDinhDang As String, Optional ByVal kieu As UInteger = 0UI,
                                Optional ByVal prefix As String = "dgvc", Optional ByVal b1 As Boolean = False, Optional ByVal b2 As Boolean = False, Optional ByVal b3 As Boolean = False)
            If grid Is Nothing Then Return
            If table IsNot Nothing Then grid.DataSource = table
            For Each part In If(sDinhDang, "").Split("|"c)
                Dim f = part.Split(":"c)
                If f.Length < 4 OrElse Not grid.Columns.Contains(f(0)) Then Continue For
                Dim c = grid.Columns(f(0))
                Dim w, i As Integer
                If Integer.TryParse(f(1), w) AndAlso w > 0 Then c.Width = w
                If Integer.TryParse(f(2), i) AndAlso i >= 0 AndAlso i < grid.Columns.Count Then c.DisplayIndex = i
                c.Visible = f(3) <> "0"
            Next
        End Sub

        ''' <summary>Saves the grid's current layout under key and returns it in sDinhDang.</summary>
        Public Sub CapNhatDinhDang(ByVal grid As DataGridView, ByVal table As Object, ByVal key As String, ByRef sDinhDang As String,
                                   Optional ByVal kieu As UInteger = 0UI, Optional ByVal prefix As String = "dgvc", Optional ByVal b1 As Boolean = False)
            If grid Is Nothing Then Return
            sDinhDang = String.Join("|", grid.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.Name & ":" & c.Width & ":" & c.DisplayIndex & ":" & If(c.Visible, "1", "0")))
            ModRegedit.SetRegedit(Section, key, sDinhDang)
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
        ''' Places a button of a button bar: hien "1" shows it at (x, y) and moves x past it by spacing (leftwards
        ''' when fromRight); any other value hides it.
        ''' </summary>
        Public Sub DinhViNutBam(ByVal hien As Object, ByVal btn As Control, ByRef x As Integer, ByVal y As Integer, ByVal spacing As Integer, Optional ByVal fromRight As Boolean = False)
            If btn Is Nothing Then Return
            btn.Visible = CStr(hien) = "1"
            If Not btn.Visible Then Return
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
        Public Shared Sub LayDinhDangLuoi(ByVal key As String, ByRef sDinhDang As String)
            ModHieuCom.LayDinhDangLuoi(key, sDinhDang)
        End Sub
        Public Shared Sub DinhDangLuoi(ByVal grid As DataGridView, ByVal table As Object, ByVal sDinhDang As String, Optional ByVal kieu As UInteger = 0UI,
                                       Optional ByVal prefix As String = "dgvc", Optional ByVal b1 As Boolean = False, Optional ByVal b2 As Boolean = False, Optional ByVal b3 As Boolean = False)
            ModHieuCom.DinhDangLuoi(grid, table, sDinhDang, kieu, prefix, b1, b2, b3)
        End Sub
        Public Shared Sub CapNhatDinhDang(ByVal grid As DataGridView, ByVal table As Object, ByVal key As String, ByRef sDinhDang As String,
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

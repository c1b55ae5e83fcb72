Namespace CommonComponents

    ''' <summary>
    ''' Keeps the user's layout of a grid's columns (width, visibility, order by ColBackOptions):
    ''' BackupColumns remembers the designed layout, ReadColumns applies the saved one, SaveColumns stores
    ''' the current one under CfgSection, ResetColumns goes back to the designed layout.
    ''' </summary>
    Public Class GridColsBack

        ''' <summary>
        ''' Flag values combine with Or; Read_Save_Backup_Save (1 Or 2 = 3) covers width and
        ''' visibility but not DisplayIndex (4).
        ''' </summary>
        <Flags>
        Public Enum ColBackOptions
            None = 0
            Width = 1
            Visible = 2
            Read_Save_Backup_Save = Width Or Visible
            DisplayIndex = 4
        End Enum

        Private ReadOnly _grid As DataGridView
        Private ReadOnly _options As ColBackOptions
        ''' <summary>
        ''' Stays Nothing until BackupColumns runs, and ResetColumns does nothing until then.
        ''' </summary>
        Private _backup As Dictionary(Of String, String)

        Public Property CfgSection As String

        Public Sub New(grid As DataGridView, options As ColBackOptions)
            _grid = grid : _options = options
            ' The default section joins the form name and the grid name, so grids with the same
            ' name on different forms keep separate layouts; a grid not yet on a form gets an
            ' empty form part, e.g. "GridColsBack__grid1".
            CfgSection = "GridColsBack_" & If(grid.FindForm()?.Name, "") & "_" & grid.Name
        End Sub

        Public Sub BackupColumns()
            ' Call this before ReadColumns, so that the backup holds the designed layout rather
            ' than the saved one.
            _backup = _grid.Columns.Cast(Of DataGridViewColumn).ToDictionary(Function(c) c.Name, Function(c) GridColsBackHelpers.ColumnText(c))
        End Sub

        Public Sub ReadColumns()
            For Each c As DataGridViewColumn In _grid.Columns
                ' A column with no saved entry reads as "", which ApplyText ignores, so that
                ' column keeps its current layout.
                GridColsBackHelpers.ApplyText(c, GridColsBackHelpers.ReadValue(CfgSection, c.Name), _options)
            Next
        End Sub

        Public Sub SaveColumns()
            For Each c As DataGridViewColumn In _grid.Columns
                ' All three parts are written whatever the options say; the options only filter
                ' what is applied back.
                GridColsBackHelpers.WriteValue(CfgSection, c.Name, GridColsBackHelpers.ColumnText(c))
            Next
        End Sub

        Public Sub ResetColumns()
            If _backup Is Nothing Then Return
            For Each c As DataGridViewColumn In _grid.Columns
                Dim s As String = Nothing
                If _backup.TryGetValue(c.Name, s) Then GridColsBackHelpers.ApplyText(c, s, _options)
            Next
            ' The designed layout is also stored, so the next ReadColumns gives the same result.
            SaveColumns()
        End Sub
    End Class

    ''' <summary>A column's layout as "width;visible;displayIndex", stored with the VB settings store.</summary>
    Public NotInheritable Class GridColsBackHelpers
        Private Sub New()
        End Sub
        Public Const AppName As String = "LrSystem30"

        Public Shared Function ColumnText(c As DataGridViewColumn) As String
            ' For example, width 120, visible, at position 2 gives "120;True;2"; Boolean.TryParse
            ' reads "True"/"False" back.
            Return c.Width & ";" & c.Visible & ";" & c.DisplayIndex
        End Function

        Public Shared Sub ApplyText(c As DataGridViewColumn, s As String, options As GridColsBack.ColBackOptions)
            If String.IsNullOrEmpty(s) Then Return
            Dim p = s.Split(";"c)
            If p.Length < 3 Then Return
            Dim w As Integer, v As Boolean, d As Integer
            ' A zero or negative width is skipped.
            If options.HasFlag(GridColsBack.ColBackOptions.Width) AndAlso Integer.TryParse(p(0), w) AndAlso w > 0 Then c.Width = w
            If options.HasFlag(GridColsBack.ColBackOptions.Visible) AndAlso Boolean.TryParse(p(1), v) Then c.Visible = v
            ' An index not below the grid's column count is skipped.
            If options.HasFlag(GridColsBack.ColBackOptions.DisplayIndex) AndAlso Integer.TryParse(p(2), d) AndAlso d < c.DataGridView.Columns.Count Then c.DisplayIndex = d
        End Sub

        Public Shared Function ReadValue(section As String, key As String) As String
            Try
                ' Returns "" when the key is absent, and also when the store throws.
                Return Interaction.GetSetting(AppName, section, key, "")
            Catch ex As Exception
                Return ""
            End Try
        End Function

        Public Shared Sub WriteValue(section As String, key As String, value As String)
            Try
                ' A failed write is ignored, so the layout is simply not kept.
                Interaction.SaveSetting(AppName, section, key, value)
            Catch ex As Exception
            End Try
        End Sub
    End Class

End Namespace

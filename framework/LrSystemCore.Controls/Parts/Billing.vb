' Framework members the billing screens (012) and the cashier (020) call that no other file holds.
Namespace LrSystemCore

    ''' <summary>A grid's scroll position and current cell, taken before its data is replaced and put back after.</summary>
    Public Class GridDisplayInfo
        Public Property FirstDisplayedRowIndex As Integer = -1
        Public Property CurrentRowIndex As Integer = -1
        Public Property CurrentColumnIndex As Integer = -1

        Public Sub New(ByVal grid As DataGridView)
            FirstDisplayedRowIndex = grid.FirstDisplayedScrollingRowIndex
            If grid.CurrentCell IsNot Nothing Then
                CurrentRowIndex = grid.CurrentCell.RowIndex
                CurrentColumnIndex = grid.CurrentCell.ColumnIndex
            End If
        End Sub

        Public Shared Function GetDisplayInfo(ByVal grid As DataGridView) As GridDisplayInfo
            Return New GridDisplayInfo(grid)
        End Function

        ''' <summary>Puts the position back as far as the grid's new rows allow.</summary>
        Public Sub SetDisplayInfo(ByVal grid As DataGridView)
            Dim n = grid.Rows.Count
            Try
                If CurrentRowIndex >= 0 AndAlso CurrentColumnIndex >= 0 AndAlso CurrentColumnIndex < grid.Columns.Count AndAlso n > 0 AndAlso grid.Columns(CurrentColumnIndex).Visible Then
                    grid.CurrentCell = grid.Rows(Math.Min(CurrentRowIndex, n - 1)).Cells(CurrentColumnIndex)
                End If
                If FirstDisplayedRowIndex >= 0 AndAlso n > 0 Then grid.FirstDisplayedScrollingRowIndex = Math.Min(FirstDisplayedRowIndex, n - 1)
            Catch ex As InvalidOperationException
                ' A row that cannot take the current cell (hidden, or the grid not shown yet) keeps the grid's own position.
            End Try
        End Sub
    End Class

End Namespace

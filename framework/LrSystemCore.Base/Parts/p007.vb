' Framework members that 007-010, 019, 026 and 037 (beds, incidents, injuries, orders, retail slips) need.
Namespace LrSystemCore
    Partial Public Module ModDiChuyenConTro
        ''' <summary>DiChuyenConTro where the caller names its grid with the columns left out (007: ..., False, , , dtgXepPhongGiuong).
        ''' Generic so that calls without a grid keep resolving to the plain form.</summary>
        Public Function DiChuyenConTro(Of T As DataGridView)(ByVal keyData As Keys, ByVal ctl As Object, ByVal b1 As Boolean, Optional ByVal col1 As String = Nothing,
                                                           Optional ByVal col2 As String = Nothing, Optional ByVal luoi As T = Nothing) As Boolean
            Return DiChuyenConTro(keyData, ctl, b1, col1, col2, CStr(Nothing))
        End Function
    End Module
End Namespace

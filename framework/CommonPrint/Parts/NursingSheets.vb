' Framework members the nursing, dialysis and transfusion sheets (001, 002, 003) call that no other file holds.
Namespace LrSystemCore
    Partial Public Module modReport
        ''' <summary>Writes the changed rows of tbl back to the table sql selects from (working database); False on error.</summary>
        Public Function CnDLServer(ByRef tbl As DataTable, sql As String) As Boolean
            Dim msg As String = ""
            Return ModConnectData.duLieuLamViec_.CNDLServer(tbl, sql, msg) AndAlso msg = ""
        End Function
    End Module
End Namespace

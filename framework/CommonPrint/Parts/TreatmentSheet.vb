' Framework members that 025 (treatment sheet) and 023 (procedures worklist) call on modReport.
Namespace LrSystemCore

    Partial Public Module modReport
        ''' <summary>The tables of sql on the working database (Nothing on error).</summary>
        Public Function LayDLServer(ByVal sql As String, Optional ByVal kieu As DL = DL.DuLieuLamViec, Optional ByRef msg As String = "") As DataSet
            If ModConnectData.duLieuLamViec_ Is Nothing Then Return Nothing
            Return ModConnectData.duLieuLamViec_.LayDataset(sql, msg)
        End Function

        ''' <summary>The rows of sql, the database and the error text left out when not wanted.</summary>
        Public Function LayBangDL(ByVal sql As String, Optional ByVal kieu As DL = DL.DuLieuLamViec, Optional ByRef msg As String = "", Optional ByVal bCo As Boolean = False) As DataTable
            Return LayBangDL(sql, kieu, msg)
        End Function
    End Module

End Namespace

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

        ''' <summary>
        ''' Writes the changes of tbl (rows added, edited, deleted) back to the table that sql selects from, as the
        ''' callers that leave the database out use it; sLoi gets the error text.
        ''' </summary>
        Public Function CnDLServer(ByRef tbl As DataTable, ByVal sql As String, Optional ByVal kieu As Object = Nothing, Optional ByVal sKhoa As String = "", Optional ByRef sLoi As String = "", Optional ByVal acceptChanges As Boolean = True) As Boolean
            If ModConnectData.duLieuLamViec_ Is Nothing OrElse tbl Is Nothing Then Return False
            Return ModConnectData.duLieuLamViec_.CNDLServer(tbl, sql, sLoi, acceptChanges) AndAlso String.IsNullOrEmpty(sLoi)
        End Function
    End Module

End Namespace

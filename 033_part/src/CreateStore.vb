' Packages the sphuyphieunhaptraton stored procedure as a JSON array of two SQL entries.
Imports LrSystemCore

Public Class CreateStore
    Public Function Store_sphuyphieunhaptraton() As String
        Dim arrSQL() As SQL
        ReDim Preserve arrSQL(0) : arrSQL(arrSQL.Length - 1) = CreateProcedure("sphuyphieunhaptraton", arrSQL.Length)
        ' The second entry, with index argument 2, holds the procedure script taken from
        ' resources.
        ReDim Preserve arrSQL(arrSQL.Length) : arrSQL(arrSQL.Length - 1) = New SQL("sphuyphieunhaptraton", arrSQL.Length, "") : arrSQL(arrSQL.Length - 1).Content = My.Resources.ResTan.sphuyphieunhaptraton
        Return JsonSerializeObject(arrSQL)
    End Function
End Class

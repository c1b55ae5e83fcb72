' Produces installation scripts for five stored procedures, each public function returning a
' JSON-serialized two-element SQL array. The first element comes from CreateProcedure for the
' procedure name. The second carries the procedure text read from My.Resources under the same
' name. The order within each array is fixed by the two ReDim steps.
Imports LrSystemCore

Public Class CreateStore

    Public Function Store_spgetmaylampttt() As String
        Dim arrSql As SQL()
#Region "spgetmaylampttt"
        ReDim Preserve arrSql(0)
        ' arrSql.Length is 1 here, so the CreateProcedure entry is given index 1 and stored at
        ' slot 0.
        arrSql(arrSql.Length - 1) = CreateProcedure("spgetmaylampttt", arrSql.Length)
        ' ReDim Preserve to upper bound arrSql.Length (1) grows the array to two slots while
        ' keeping the first entry. The resource entry is then written at slot 1 and passed
        ' arrSql.Length = 2 as its index.
        ReDim Preserve arrSql(arrSql.Length)
        arrSql(arrSql.Length - 1) = New SQL("spgetmaylampttt", arrSql.Length, "") With {.Content = My.Resources.spgetmaylampttt}
#End Region
        Return arrSql.JsonSerializeObject
    End Function
    Public Function Store_spgetphonglamthuthuat() As String
        Dim arrSql As SQL()
#Region "spgetphonglamthuthuat"
        ReDim Preserve arrSql(0)
        arrSql(arrSql.Length - 1) = CreateProcedure("spgetphonglamthuthuat", arrSql.Length)
        ReDim Preserve arrSql(arrSql.Length)
        arrSql(arrSql.Length - 1) = New SQL("spgetphonglamthuthuat", arrSql.Length, "") With {.Content = My.Resources.spgetphonglamthuthuat}
#End Region
        Return arrSql.JsonSerializeObject
    End Function
    Public Function Store_spgetthuthuatlam() As String
        Dim arrSql As SQL()
#Region "spgetthuthuatlam"
        ReDim Preserve arrSql(0)
        arrSql(arrSql.Length - 1) = CreateProcedure("spgetthuthuatlam", arrSql.Length)
        ReDim Preserve arrSql(arrSql.Length)
        arrSql(arrSql.Length - 1) = New SQL("spgetthuthuatlam", arrSql.Length, "") With {.Content = My.Resources.spgetthuthuatlam}
#End Region
        Return arrSql.JsonSerializeObject
    End Function
    Public Function Store_spinsthuthuatlam() As String
        Dim arrSql As SQL()
#Region "spinsthuthuatlam"
        ReDim Preserve arrSql(0)
        arrSql(arrSql.Length - 1) = CreateProcedure("spinsthuthuatlam", arrSql.Length)
        ReDim Preserve arrSql(arrSql.Length)
        arrSql(arrSql.Length - 1) = New SQL("spinsthuthuatlam", arrSql.Length, "") With {.Content = My.Resources.spinsthuthuatlam}
#End Region
        Return arrSql.JsonSerializeObject
    End Function
    Public Function Store_spgetphonglamthuthuattheoquyen() As String
        Dim arrSql As SQL()
#Region "spgetphonglamthuthuattheoquyen"
        ReDim Preserve arrSql(0)
        arrSql(arrSql.Length - 1) = CreateProcedure("spgetphonglamthuthuattheoquyen", arrSql.Length)
        ReDim Preserve arrSql(arrSql.Length)
        arrSql(arrSql.Length - 1) = New SQL("spgetphonglamthuthuattheoquyen", arrSql.Length, "") With {.Content = My.Resources.spgetphonglamthuthuattheoquyen}
#End Region
        Return arrSql.JsonSerializeObject
    End Function

End Class

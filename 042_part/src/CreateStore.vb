' Packages stored procedure scripts as JSON text. Each function builds the same two-entry array of
' SQL objects for one procedure name. The first entry comes from ModChung.CreateProcedure, and the
' second is a new SQL whose Content is the script text stored under that name in the ResTan
' resources. The array is passed to ModSolvoNix.JsonSerializeObject and the string is returned.
' The functions share no state, so they can be called in any order.
Imports LrSystemCore

Public Class CreateStore
    ''' <summary>
    ''' All eight functions follow this pattern, so any change to the numbering or order of entries
    ''' must be made in each one.
    ''' </summary>
    Function Store_spLayChiTietXuatMau() As String
        Dim lstSql() As SQL = Nothing
        ' An upper bound of 0 gives a one-element array, so Length is 1 and CreateProcedure
        ' receives 1 as the entry number.
        ReDim Preserve lstSql(0)
        lstSql(lstSql.Length - 1) = ModChung.CreateProcedure("spLayChiTietXuatMau", lstSql.Length)
        ' Length is 1 here, so the bound becomes 1 and the array grows to two slots, while
        ' Preserve keeps the entry in slot 0.
        ReDim Preserve lstSql(lstSql.Length)
        ' Length is now 2, so this entry is numbered "2", one past the CreateProcedure entry.
        lstSql(lstSql.Length - 1) = New SQL("spLayChiTietXuatMau", CStr(lstSql.Length), "")
        ' The resource property name must match the procedure name, so renaming a procedure means
        ' renaming its resource as well.
        lstSql(lstSql.Length - 1).Content = My.Resources.ResTan.spLayChiTietXuatMau
        Return ModSolvoNix.JsonSerializeObject(lstSql)
    End Function
    Function Store_spgettonxuatkho() As String
        Dim lstSql() As SQL = Nothing
        ReDim Preserve lstSql(0)
        lstSql(lstSql.Length - 1) = ModChung.CreateProcedure("spgettonxuatkho", lstSql.Length)
        ReDim Preserve lstSql(lstSql.Length)
        lstSql(lstSql.Length - 1) = New SQL("spgettonxuatkho", CStr(lstSql.Length), "")
        lstSql(lstSql.Length - 1).Content = My.Resources.ResTan.spgettonxuatkho
        Return ModSolvoNix.JsonSerializeObject(lstSql)
    End Function
    Function Store_spduocxuatkhoct() As String
        Dim lstSql() As SQL = Nothing
        ReDim Preserve lstSql(0)
        lstSql(lstSql.Length - 1) = ModChung.CreateProcedure("spduocxuatkhoct", lstSql.Length)
        ReDim Preserve lstSql(lstSql.Length)
        lstSql(lstSql.Length - 1) = New SQL("spduocxuatkhoct", CStr(lstSql.Length), "")
        lstSql(lstSql.Length - 1).Content = My.Resources.ResTan.spduocxuatkhoct
        Return ModSolvoNix.JsonSerializeObject(lstSql)
    End Function
    ''' <summary>
    ''' This name differs from the next function's only by the underscore, and each name reads its
    ''' own resource entry.
    ''' </summary>
    Function Store_spgetduocnhapxuatct_xuatkho() As String
        Dim lstSql() As SQL = Nothing
        ReDim Preserve lstSql(0)
        lstSql(lstSql.Length - 1) = ModChung.CreateProcedure("spgetduocnhapxuatct_xuatkho", lstSql.Length)
        ReDim Preserve lstSql(lstSql.Length)
        lstSql(lstSql.Length - 1) = New SQL("spgetduocnhapxuatct_xuatkho", CStr(lstSql.Length), "")
        lstSql(lstSql.Length - 1).Content = My.Resources.ResTan.spgetduocnhapxuatct_xuatkho
        Return ModSolvoNix.JsonSerializeObject(lstSql)
    End Function
    Function Store_spgetduocnhapxuatctxuatkho() As String
        Dim lstSql() As SQL = Nothing
        ReDim Preserve lstSql(0)
        lstSql(lstSql.Length - 1) = ModChung.CreateProcedure("spgetduocnhapxuatctxuatkho", lstSql.Length)
        ReDim Preserve lstSql(lstSql.Length)
        lstSql(lstSql.Length - 1) = New SQL("spgetduocnhapxuatctxuatkho", CStr(lstSql.Length), "")
        lstSql(lstSql.Length - 1).Content = My.Resources.ResTan.spgetduocnhapxuatctxuatkho
        Return ModSolvoNix.JsonSerializeObject(lstSql)
    End Function
    Function Store_spduocxuatkhocttutachchitiet() As String
        Dim lstSql() As SQL = Nothing
        ReDim Preserve lstSql(0)
        lstSql(lstSql.Length - 1) = ModChung.CreateProcedure("spduocxuatkhocttutachchitiet", lstSql.Length)
        ReDim Preserve lstSql(lstSql.Length)
        lstSql(lstSql.Length - 1) = New SQL("spduocxuatkhocttutachchitiet", CStr(lstSql.Length), "")
        lstSql(lstSql.Length - 1).Content = My.Resources.ResTan.spduocxuatkhocttutachchitiet
        Return ModSolvoNix.JsonSerializeObject(lstSql)
    End Function
    Function Store_spdelchitietxuatkhohanghoa() As String
        Dim lstSql() As SQL = Nothing
        ReDim Preserve lstSql(0)
        lstSql(lstSql.Length - 1) = ModChung.CreateProcedure("spdelchitietxuatkhohanghoa", lstSql.Length)
        ReDim Preserve lstSql(lstSql.Length)
        lstSql(lstSql.Length - 1) = New SQL("spdelchitietxuatkhohanghoa", CStr(lstSql.Length), "")
        lstSql(lstSql.Length - 1).Content = My.Resources.ResTan.spdelchitietxuatkhohanghoa
        Return ModSolvoNix.JsonSerializeObject(lstSql)
    End Function
    Function Store_spgetsltonthucquydoi() As String
        Dim lstSql() As SQL = Nothing
        ReDim Preserve lstSql(0)
        lstSql(lstSql.Length - 1) = ModChung.CreateProcedure("spgetsltonthucquydoi", lstSql.Length)
        ReDim Preserve lstSql(lstSql.Length)
        lstSql(lstSql.Length - 1) = New SQL("spgetsltonthucquydoi", CStr(lstSql.Length), "")
        lstSql(lstSql.Length - 1).Content = My.Resources.ResTan.spgetsltonthucquydoi
        ' The JSON array keeps slot order, so the CreateProcedure entry comes before the script
        ' entry.
        Return ModSolvoNix.JsonSerializeObject(lstSql)
    End Function
End Class

''' <summary>
''' The switch the procedure steps (CreateStore) read: while it is set they return no scripts.
''' </summary>
Module ModStructure
    Public Property FlgIgnoreUpdateGiap As Boolean = False

    ''' <summary>
    ''' The steps of procedure objname: the step that creates it when it is missing. Its script (at version) is the
    ''' hospital database's own and isn't here.
    ''' </summary>
    Public Function GetProcUpdateData(ByVal objname As String, ByVal version As String) As String
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject({LrSystemCore.ModChung.CreateProcedure(objname, 0)})
    End Function
End Module

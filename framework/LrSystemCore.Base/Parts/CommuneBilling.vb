' Framework members the commune billing screen (016) calls that no other file holds.
Namespace LrSystemCore
    Partial Public Module ModPrirenorSys
        ''' <summary>The first of values that is not empty (Nothing, DBNull or ""), else Nothing.</summary>
        Public Function Coalesce(ByVal ParamArray values() As Object) As Object
            Return values.FirstOrDefault(Function(v) Not IsNullOrEmpty(v))
        End Function
    End Module
End Namespace

' Framework members the billing screens (011, 012, 017, 018) call that no other file holds.
Namespace LrSystemCore

    Partial Public Module ModPrirenorSys
        ''' <summary>valueIfNull when value is Nothing or DBNull, otherwise convert(value).</summary>
        Public Function SmartConvert(Of T)(ByVal value As Object, ByVal valueIfNull As T, ByVal convert As Func(Of Object, T)) As T
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return valueIfNull
            Return convert(value)
        End Function

        ''' <summary>value converted to type (Convert.ChangeType).</summary>
        Public Function Do_CType(ByVal value As Object, ByVal type As Type) As Object
            Return Convert.ChangeType(value, type)
        End Function
    End Module

End Namespace

Namespace LrSystemCore

    Partial Public Module ModPrirenorSys
        ''' <summary>valueIfNull when value is Nothing or DBNull, otherwise value (SQL's ISNULL).</summary>
        Public Function IsNull(ByVal value As Object, ByVal valueIfNull As Object) As Object
            Return If(value Is Nothing OrElse TypeOf value Is DBNull, valueIfNull, value)
        End Function
    End Module

    Partial Public Module ModThietLap
        ''' <summary>Decimals the private-insurer amounts (012) are rounded up to.</summary>
        Public iTienBHTT As Integer = 0
    End Module

End Namespace

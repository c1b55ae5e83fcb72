Namespace LrHelperCore

    ''' <summary>
    ''' The billing library (ThanhToanCore.ThanhToanHelper, which logs to "ClsThanhToan.err") under
    ''' the name the program's screens call; every member is the library's own.
    ''' </summary>
    Public Class ClsThanhToan
        Inherits LrHelpersThanhToan.ClsThanhToanBase
    End Class

    Namespace LrHelpersThanhToan
        Public Class ClsThanhToanBase
            Inherits ThanhToanCore.ThanhToanHelper
        End Class
    End Namespace

End Namespace

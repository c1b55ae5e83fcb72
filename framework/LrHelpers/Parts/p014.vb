' Framework members the batch billing screens (014, 015, 029) call that no other file holds.
Imports LrSystemCore

Namespace LrHelperCore
    Partial Public Class BtnThanhToan
        ''' <summary>The audit key of a patient's payment: the one frmThanhToan keeps (frmThanhToan~makcb).</summary>
        Public Shared Function GetKeyLuuVet(ByVal makcb As String) As String
            Return ModPrirenorSys.StrJoin({"frmThanhToan", makcb}, "~", "{", "}")
        End Function
    End Class
End Namespace

' Framework members that 009 (bed charges) and 037 (bed assignment) need.
Imports LrSystemCore
Namespace LrHelperCore
    ''' <summary>Recalculation options the bed-charge screen names (it imports LrHelperCore.TinhTienBNOptions).</summary>
    Public Module ModTinhTienBNOptions
        ''' <summary>Recalculation after payment detail lines were written: a plain recalculation.</summary>
        Public Const OptThanhToanCT As TinhTienBNOptions = TinhTienBNOptions.MacDinh
    End Module

    ''' <summary>Patient helpers of the bed screens.</summary>
    Public NotInheritable Class ModLucHel
        Private Sub New()
        End Sub

        ''' <summary>True when the patient maKCB is an inpatient: a treatment record (dieutri) exists.</summary>
        Public Shared Function Isnoitru(ByVal maKCB As Object) As Boolean
            If ModConnectData.duLieuLamViec_ Is Nothing OrElse maKCB Is Nothing OrElse IsDBNull(maKCB) Then Return False
            Dim tb As DataTable = ModConnectData.duLieuLamViec_.LayBangTheoTenThamSo("dieutri", "", "makcb = @makcb", "makcb", SqlDbType.NVarChar, maKCB.ToString())
            Return tb IsNot Nothing AndAlso tb.Rows.Count > 0
        End Function
    End Class
End Namespace

' Framework members that 020 ThuChi calls.
Namespace LrHelperCore

    ''' <summary>The system-lock check under the name the older cashier screen calls.</summary>
    Public NotInheritable Class ModGiapHel
        Private Sub New()
        End Sub
        Public Shared Function KiemTraKhoaHeThong(ngay As Date) As Boolean
            Return ModPrirenorHel.KiemTraKhoaHeThong(ngay)
        End Function
    End Class

    Partial Public Class TrangThaiBN
        ''' <summary>An insurance outpatient object on entering hospital (column doituongbhngoaitrukhivaovien of the state row).</summary>
        Public ReadOnly Property DoiTuongBHNgoaiTruKhiVaoVien As Boolean
            Get
                Return DataRow IsNot Nothing AndAlso DataRow.Table.Columns.Contains("doituongbhngoaitrukhivaovien") AndAlso
                       CBool(LrSystemCore.ModPrirenorSys.IsDBNull(DataRow("doituongbhngoaitrukhivaovien"), False))
            End Get
        End Property
    End Class

End Namespace

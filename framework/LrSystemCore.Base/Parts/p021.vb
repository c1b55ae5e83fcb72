' Framework members that 027 TongHopThuChi / 028 TongHopThuChiKhac / 021 ThuChiKhac call and no other file declares.
Namespace LrSystemCore

    Partial Public Module ModPrirenorSys
        Public Const EmptyString As String = ""
    End Module

    ''' <summary>Plain enums compared with the integer settings (e.g. sdQtKhongChiHoanUng = BasicEnum.Bool.No).</summary>
    Public NotInheritable Class BasicEnum
        Private Sub New()
        End Sub
        Public Enum Bool As Integer
            No = 0
            Yes = 1
        End Enum
    End Class

End Namespace

Partial Public Class frmThuChiKhac
    Inherits Form

    ''' <summary>
    ''' Each key's string value equals its property name; every form instance shares them.
    ''' </summary>
    Protected Friend Class CfgKeys
        Public Shared Property ChkNhoMayCon As String = "ChkNhoMayCon"
        Public Shared Property LoaiPhieu As String = "LoaiPhieu"
        Public Shared Property MacDinhTlLuu As String = "MacDinhTlLuu"
        Public Shared Property TuDongInSauLuu As String = "TuDongInSauLuu"
        Public Shared Property TuDongXuatHoaDon As String = "TuDongXuatHoaDon"
        Public Shared Property TuDongTachPhieu As String = "TuDongTachPhieu"
        Public Shared Property ValDortalorPhieu As String = "ValDortalorPhieu"
    End Class

End Class

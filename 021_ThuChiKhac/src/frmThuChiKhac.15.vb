Partial Public Class frmThuChiKhac
    Inherits Form

    ''' <summary>
    ''' Shared key names start as Nothing until assigned, and every form instance shares them.
    ''' </summary>
    Protected Class CfgKeys
        Public Shared Property ChkNhoMayCon As String
        Public Shared Property LoaiPhieu As String
        Public Shared Property MacDinhTlLuu As String
        Public Shared Property TuDongInSauLuu As String
        Public Shared Property TuDongXuatHoaDon As String
        Public Shared Property TuDongTachPhieu As String
    End Class

End Class

''' <summary>
''' One charge line (mathanhtoanct) to move to account MaKhoanDich; SoLuongChuyen -1 moves the
''' whole remaining quantity.
''' </summary>
Public Class ChuyenKhoanInfo
    Public Property MaThanhToanCt As Long
    Public Property MaKhoanDich As Integer
    Public Property SoLuongChuyen As Decimal = -1
    ''' <summary>The same value as MaThanhToanCt.</summary>
    Public Property MaKhoanTT As Long
        Get
            Return MaThanhToanCt
        End Get
        Set(value As Long)
            MaThanhToanCt = value
        End Set
    End Property

    Public Sub New()
    End Sub
    Public Sub New(maThanhToanCt As Long, maKhoanDich As Integer, soLuongChuyen As Decimal)
        Me.MaThanhToanCt = maThanhToanCt
        Me.MaKhoanDich = maKhoanDich
        Me.SoLuongChuyen = soLuongChuyen
    End Sub
End Class

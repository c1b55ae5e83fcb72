''' <summary>
''' Shared, writable text names, each starting out equal to its property name; the private
''' constructor blocks instances.
''' </summary>
Friend Class Quyens
    Public Shared Property CpHuyThanhToanKhacNgay As String = "CpHuyThanhToanKhacNgay"
    Public Shared Property CpHuyXuatXMLKhacNgay As String = "CpHuyXuatXMLKhacNgay"
    Public Shared Property CpChuyenKhoanKhacKhoa As String = "CpChuyenKhoanKhacKhoa"

    Private Sub New()
    End Sub
End Class

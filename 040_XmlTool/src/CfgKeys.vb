''' <summary>
''' Supplies configuration key strings as shared, writable properties, each starting out equal to
''' its own member name, so code can refer to a key through a typed member rather than a repeated
''' literal. Because every member is Shared, assigning a new value changes it for all users in the
''' process. Members come in families: a base write path plus Copy1 to Copy3 and CheckIn variants,
''' then a read path, automatic-run timing, several selection settings and export options.
''' XmlWritePath13097 is a plain shared field rather than a property, so code that finds these keys
''' by reflecting over properties would not see it.
''' </summary>
Public Class CfgKeys

    Public Shared Property XmlWritePath As String = "XmlWritePath"
    Public Shared Property XmlWritePathCopy1 As String = "XmlWritePathCopy1"
    Public Shared Property XmlWritePathCopy2 As String = "XmlWritePathCopy2"
    Public Shared Property XmlWritePathCopy3 As String = "XmlWritePathCopy3"
    Public Shared Property Xml4210VienPhiPath As String = "Xml4210VienPhiPath"
    Public Shared Property XmlWritePath97 As String = "XmlWritePath97"
    Public Shared Property XmlWritePath97Copy1 As String = "XmlWritePath97Copy1"
    Public Shared Property XmlWritePath97Copy2 As String = "XmlWritePath97Copy2"
    Public Shared Property XmlWritePath97Copy3 As String = "XmlWritePath97Copy3"
    Public Shared Property XmlWritePath2076 As String = "XmlWritePath2076"
    Public Shared Property XmlWritePath207697 As String = "XmlWritePath207697"
    Public Shared Property XmlWritePath130 As String = "XmlWritePath130"
    Public Shared Property XmlWritePath130Copy1 As String = "XmlWritePath130Copy1"
    Public Shared Property XmlWritePath130Copy2 As String = "XmlWritePath130Copy2"
    Public Shared Property XmlWritePath130Copy3 As String = "XmlWritePath130Copy3"
    Public Shared Property XmlWritePath130CheckIn As String = "XmlWritePath130CheckIn"
    Public Shared XmlWritePath13097 As String = "XmlWritePath13097"
    Public Shared Property XmlWritePath13097Copy1 As String = "XmlWritePath13097Copy1"
    Public Shared Property XmlWritePath13097Copy2 As String = "XmlWritePath13097Copy2"
    Public Shared Property XmlWritePath13097Copy3 As String = "XmlWritePath13097Copy3"
    Public Shared Property XmlWritePath13097CheckIn As String = "XmlWritePath13097CheckIn"
    Public Shared Property XmlReadPath As String = "XmlReadPath"
    Public Shared Property TgTuDongChay As String = "TgTuDongChay"
    Public Shared Property TuDongChay As String = "TuDongChay"
    Public Shared Property KhungGioTuDongChay As String = "KhungGioTuDongChay"
    Public Shared Property ChoChonMaThe As String = "ChoChonMaThe"
    Public Shared Property KhoaChon As String = "KhoaChon"
    Public Shared Property DoiTuongChon As String = "DoiTuongChon"
    Public Shared Property DangDieuTriChon As String = "DangDieuTriChon"
    Public Shared Property NoiCapTheChon As String = "NoiCapTheChon"
    Public Shared Property MaTheChon As String = "MaTheChon"
    Public Shared Property TuyenDangKyChon As String = "TuyenDangKyChon"
    Public Shared Property LoaiNgayChon As String = "LoaiNgayChon"
    Public Shared Property ThanhToanChon As String = "ThanhToanChon"
    Public Shared Property LoaiXMLXuat As String = "LoaiXMLXuat"
    Public Shared Property CTXML2076Xuat As String = "CTXML2076Xuat"
    Public Shared Property XuatXMLVienPhi As String = "XuatXMLVienPhi"

End Class

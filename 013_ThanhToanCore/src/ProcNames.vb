''' <summary>
''' Holds a fixed set of text names as shared properties of a class that cannot be instantiated, so
''' other code in the same assembly reads each name through the class instead of repeating the
''' literal. Every property starts out holding a string identical to its own property name. Because
''' the properties are shared and writable, a value assigned anywhere is seen by every later reader
''' for the rest of the process.
''' </summary>
Friend Class ProcNames
    ''' <summary>
    ''' Each initializer runs once, when the class's shared state is first set up. Until something
    ''' assigns a new value, reading a property returns exactly the text of its name; this one
    ''' returns spgetdmkhoannhom.
    ''' </summary>
    Public Shared Property spgetdmkhoannhom As String = "spgetdmkhoannhom"
    Public Shared Property spgetdmkhoansd As String = "spgetdmkhoansd"
    Public Shared Property spchkdoituongcothe As String = "spchkdoituongcothe"
    Public Shared Property spgetchiphibntinhtien As String = "spgetchiphibntinhtien"
    Public Shared Property spchkdathuchenh As String = "spchkdathuchenh"
    Public Shared Property spchktruocchuyendt As String = "spchktruocchuyendt"
    Public Shared Property spgetthietlapdoituong As String = "spgetthietlapdoituong"
    Public Shared Property spgetkhoaphongbn As String = "spgetkhoaphongbn"
    Public Shared Property spgettrangthaibn As String = "spgettrangthaibn"
    Public Shared Property spgetchiphibn As String = "spgetchiphibn"
    Public Shared Property spgetcotrangthai As String = "spgetcotrangthai"
    Public Shared Property spgetdsbenhnhan As String = "spgetdsbenhnhan"
    Public Shared Property spgettienchenhbn As String = "spgettienchenhbn"
    Public Shared Property spgetmuchuongtheothe As String = "spgetmuchuongtheothe"
    Public Shared Property spgetgopnhomktc As String = "spgetgopnhomktc"
    Public Shared Property spgettltyletienkhamvpbn As String = "spgettltyletienkhamvpbn"
    Public Shared Property spgettltienstentbn As String = "spgettltienstentbn"
    Public Shared Property spgettlnguonchitrakhacbn As String = "spgettlnguonchitrakhacbn"
    Public Shared Property spgettienbenhnhan As String = "spgettienbenhnhan"
    Public Shared Property spchktruocthanhtoan As String = "spchktruocthanhtoan"
    Public Shared Property spchktruochuythanhtoan As String = "spchktruochuythanhtoan"
    Public Shared Property spchkthuhettien As String = "spchkthuhettien"
    Public Shared Property spchktruocchuyenkhoan As String = "spchktruocchuyenkhoan"
    Public Shared Property spgetdmkhoandtgia As String = "spgetdmkhoandtgia"
    ''' <summary>
    ''' Assignments are not checked, so whatever value is stored in one of these properties,
    ''' including Nothing, is what every later caller reading it receives.
    ''' </summary>
    Public Shared Property spgetbenhbnip As String = "spgetbenhbnip"
    Public Shared Property spgetdmgiadichvu As String = "spgetdmgiadichvu"
    Public Shared Property spgetdmthuocvatumaicd As String = "spgetdmthuocvatumaicd"
    Public Shared Property spgetdmdichvutlsudung As String = "spgetdmdichvutlsudung"
    Public Shared Property spchktruochuyxuatxml As String = "spchktruochuyxuatxml"
    Public Shared Property spdeldulieuttlqph As String = "spdeldulieuttlqph"
    Public Shared Property spdeldulieuttlqct As String = "spdeldulieuttlqct"
    Public Shared Property sphuyxuatxml As String = "sphuyxuatxml"
    Public Shared Property spsinhsohoadon As String = "spsinhsohoadon"
    Public Shared Property spgoisauthanhtoan As String = "spgoisauthanhtoan"
    Public Shared Property spsinhsttthanhtoan As String = "spsinhsttthanhtoan"
    Public Shared Property spgoisauchuyendoituong As String = "spgoisauchuyendoituong"
    Public Shared Property spchuyenthutruocttbnsangtamthu As String = "spchuyenthutruocttbnsangtamthu"
    Public Shared Property spchkchihoanung As String = "spchkchihoanung"
    Public Shared Property spgetallcols As String = "spgetallcols"
    Public Shared Property spgoisautinhtien As String = "spgoisautinhtien"
    Public Shared Property spchkngaytt As String = "spchkngaytt"
    Public Shared Property spupdatesoluongst As String = "spupdatesoluongst"
    Public Shared Property spdelphauthuatchuachuyentt As String = "spdelphauthuatchuachuyentt"
    Public Shared Property spgoisauchuyenkhoan As String = "spgoisauchuyenkhoan"
    Public Shared Property spgetngayttmacdinh As String = "spgetngayttmacdinh"
    Public Shared Property spchkphieudathuchi As String = "spchkphieudathuchi"
    Public Shared Property spchkchitietdathuchi As String = "spchkchitietdathuchi"
    Public Shared Property spipgetthongtinkyso As String = "spipgetthongtinkyso"
    ''' <summary>
    ''' A new entry follows the same pattern: a Public Shared String property whose initial value
    ''' equals its own name.
    ''' </summary>
    Public Shared Property spgetdlgopbodungcubn As String = "spgetdlgopbodungcubn"

    ''' <summary>
    ''' The private constructor leaves no way to create an instance from outside the class, so the
    ''' names are reached only through the class itself, as in ProcNames.spgetdsbenhnhan.
    ''' </summary>
    Private Sub New()
    End Sub
End Class

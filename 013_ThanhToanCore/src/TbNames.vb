''' <summary>
''' Holds shared, settable string properties that each default to their own name, giving other code
''' one place to read these names and letting any of them be reassigned at runtime.
''' </summary>
Friend Class TbNames
    Public Shared Property dmkhoan As String = "dmkhoan"
    Public Shared Property dmnhanvien As String = "dmnhanvien"
    Public Shared Property dmkk As String = "dmkk"
    Public Shared Property dangky As String = "dangky"
    Public Shared Property dangkythebhyt As String = "dangkythebhyt"
    Public Shared Property thanhtoanct As String = "thanhtoanct"
    Public Shared Property chenhlech As String = "chenhlech"
    Public Shared Property thanhtoanrv As String = "thanhtoanrv"
    Public Shared Property thuchi As String = "thuchi"
    Public Shared Property chuyenkhoan As String = "chuyenkhoan"
    Public Shared Property chuyenkhoanct As String = "chuyenkhoanct"
    Public Shared Property chuyendoituong As String = "chuyendoituong"
    Public Shared Property thietlapdoituong As String = "thietlapdoituong"
    Public Shared Property donthuoc As String = "donthuoc"
    Public Shared Property thietlapdichvu As String = "thietlapdichvu"
    Public Shared Property thietlaphethong As String = "thietlaphethong"

    ''' <summary>
    ''' The private constructor stops instances from being made, since every member is shared and
    ''' read through the class name.
    ''' </summary>
    Private Sub New()
    End Sub
End Class

''' <summary>
''' Column names of the kit allocation in TinhTienBH: the kit of a charge row and of a kit row.
''' </summary>
Friend Class CSColKey
    Public Shared Property NhomBoId As String = "NhomBoId"
End Class
Friend Class ThuocVtCtChung
    ''' <summary>
    ''' Shared and settable like the other name properties, so a reassignment affects every later
    ''' reader in the process.
    ''' </summary>
    Public Shared Property KeId As String = "KeId"
End Class

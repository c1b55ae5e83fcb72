''' <summary>
''' Keeps one shared, assembly-visible string per name, each set to text identical to its own
''' property identifier, so other code can refer to these names through members rather than repeated
''' literals. The auto-properties have setters, so any code in the assembly can replace a value at
''' run time. Because they are Shared, a replacement is seen by every later reader in the
''' application domain until it is set again.
''' </summary>
Friend Class ProcNames
    ''' <summary>
    ''' Initialisers run once, when the class is first used and before any read completes, so until
    ''' reassigned each read returns exactly the text shown.
    ''' </summary>
    Public Shared Property spgetdmquyentc As String = "spgetdmquyentc"
    Public Shared Property spgetdmhinhthuctt As String = "spgetdmhinhthuctt"
    ''' <summary>
    ''' Unlike most names here, this value and its property carry no sp prefix, and callers get the
    ''' text exactly as written.
    ''' </summary>
    Public Shared Property getdmlydotckhac As String = "getdmlydotckhac"
    Public Shared Property spgetdmnoidungtckhac As String = "spgetdmnoidungtckhac"
    Public Shared Property spaddnoidungtckhac As String = "spaddnoidungtckhac"
    Public Shared Property spgetdsphieuthuchikhac As String = "spgetdsphieuthuchikhac"
    Public Shared Property spgetdsbanlechuathu As String = "spgetdsbanlechuathu"
    Public Shared Property spgetcuongphieuthuchikhac As String = "spgetcuongphieuthuchikhac"
    Public Shared Property spgetchitiettckhac As String = "spgetchitiettckhac"
    Public Shared Property spgetchitietthuchibanle As String = "spgetchitietthuchibanle"
    Public Shared Property spgetchitietthuchibanletl As String = "spgetchitietthuchibanletl"
    Public Shared Property spgetthongtinthuchikhacnv As String = "spgetthongtinthuchikhacnv"
    Public Shared Property spgetdsphieubanletl As String = "spgetdsphieubanletl"
    Public Shared Property spchksuaphieuthuchikhac As String = "spchksuaphieuthuchikhac"
    Public Shared Property spchksohoadon As String = "spchksohoadon"
    Public Shared Property spchkphieuthuchikhac As String = "spchkphieuthuchikhac"
    Public Shared Property sptimphieuthubanle As String = "sptimphieuthubanle"
    Public Shared Property spchkthutienbanletl As String = "spchkthutienbanletl"
    Public Shared Property spgettthanhchinh As String = "spgettthanhchinh"
    Public Shared Property spgetnguontienthuchikhac As String = "spgetnguontienthuchikhac"
    Public Shared Property spgetdsphieubanhangchuathu As String = "spgetdsphieubanhangchuathu"
    Public Shared Property spgetchitietbanhang As String = "spgetchitietbanhang"
    Public Shared Property spgetchitietthuchigoi As String = "spgetchitietthuchigoi"
    Public Shared Property spgetdangkygoichuathu As String = "spgetdangkygoichuathu"
    Public Shared Property spdelthuchikhac As String = "spdelthuchikhac"
    Public Shared Property spdelthuchikhacct As String = "spdelthuchikhacct"
    Public Shared Property spbonhosinhsohoadon As String = "spbonhosinhsohoadon"
    Public Shared Property spgoisauluuthuchikhac As String = "spgoisauluuthuchikhac"
    Public Shared Property spsinhsttthuchikhac As String = "spsinhsttthuchikhac"
    Public Shared Property spgetdangkygoichuachi As String = "spgetdangkygoichuachi"
    Public Shared Property spchkbanledatralai As String = "spchkbanledatralai"

End Class

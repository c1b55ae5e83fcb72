''' <summary>
''' Holds a shared, assembly-wide list of name strings, each defaulting to its own identifier, so
''' other code in the assembly can use a property instead of a literal. The properties are Shared
''' and writable, so a reassignment affects every later reader.
''' </summary>
Friend Class TbNames

    Public Shared Property dmquyentc As String = "dmquyentc"
    Public Shared Property dmkk As String = "dmkk"
    Public Shared Property dmdoituong As String = "dmdoituong"
    Public Shared Property dmlydohuytc As String = "dmlydohuytc"
    Public Shared Property dmhinhthuctt As String = "dmhinhthuctt"
    ''' <summary>
    ''' SinhMaTM uses mixed case while its neighbours are all lower case. The value keeps that exact
    ''' casing, so treat it as case-sensitive text.
    ''' </summary>
    Public Shared Property SinhMaTM As String = "SinhMaTM"
    Public Shared Property thuchi As String = "thuchi"
    Public Shared Property thuchict As String = "thuchict"
    Public Shared Property thuchinguontien As String = "thuchinguontien"
    Public Shared Property thuchivoucher As String = "thuchivoucher"
    Public Shared Property thuchimacdinh As String = "thuchimacdinh"
    Public Shared Property tltachphieuthu As String = "tltachphieuthu"
    Public Shared Property denghitamung As String = "denghitamung"
    Public Shared Property voucherct As String = "voucherct"
    Public Shared Property thuchidc As String = "thuchidc"
    Public Shared Property thuchigiftcard As String = "thuchigiftcard"


End Class

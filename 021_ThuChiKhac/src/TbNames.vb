''' <summary>
''' Follows the same pattern for a second set of names: each Shared, settable property starts with a
''' string equal to its own identifier.
''' </summary>
Friend Class TbNames
    Public Shared Property dmdonvitinh As String = "dmdonvitinh"
    Public Shared Property dmkk As String = "dmkk"
    Public Shared Property dmlydohuytckhac As String = "dmlydohuytckhac"
    Public Shared Property thuchikhac As String = "thuchikhac"
    Public Shared Property thuchikhacct As String = "thuchikhacct"
    Public Shared Property tralaibanle As String = "tralaibanle"
    Public Shared Property thuchictbanletl As String = "thuchictbanletl"
    Public Shared Property thuchictbanle As String = "thuchictbanle"
    Public Shared Property thuchikhacduyethuy As String = "thuchikhacduyethuy"
    Public Shared Property tltachphieuthunhthuoc As String = "tltachphieuthunhthuoc"
    Public Shared Property dmquyentc As String = "dmquyentc"
    Public Shared Property SinhMaTM As String = "SinhMaTM"
    Public Shared Property banle As String = "banle"
    ''' <summary>
    ''' This property has no As clause, so it is typed Object rather than String; callers receive an
    ''' Object and must convert it where a String is required.
    ''' </summary>
    Public Shared Property thuchikhacnguontien = "thuchikhacnguontien"
    Public Shared Property thuchictgoi As String = "thuchictgoi"
    Public Shared Property dangkygoi As String = "dangkygoi"
End Class

''' <summary>
''' Holds one shared, assembly-wide list of name strings, so other code can refer to them through a
''' property instead of repeating string literals. Every property's default value is exactly its own
''' identifier. Each property is Shared and read-write, so the values live once per application
''' domain rather than per instance. No member has logic, and nothing here depends on the order in
''' which the properties are read.
''' </summary>
Friend Class ProcNames

    ''' <summary>
    ''' These are auto-implemented Shared properties, not Const or ReadOnly members. Any code in the
    ''' assembly can reassign one at runtime, and every later reader then sees the new text.
    ''' </summary>
    Public Shared Property spgetdmquyentc As String = "spgetdmquyentc"
    Public Shared Property spgetdmdangtc As String = "spgetdmdangtc"
    Public Shared Property spgetdmhinhthuctt As String = "spgetdmhinhthuctt"
    Public Shared Property spgetdmnganhang As String = "spgetdmnganhang"
    Public Shared Property spgetdmnoidungtc As String = "spgetdmnoidungtc"
    Public Shared Property spgetdmlydotc As String = "spgetdmlydotc"
    Public Shared Property spgetmacdinhtienchontc As String = "spgetmacdinhtienchontc"
    Public Shared Property spaddmaythuchien As String = "spaddmaythuchien"
    Public Shared Property spgetkhoaphongbn As String = "spgetkhoaphongbn"
    Public Shared Property spgettienbenhnhan As String = "spgettienbenhnhan"
    Public Shared Property spgetdsphieuthuchibn As String = "spgetdsphieuthuchibn"
    Public Shared Property spgetcuongphieuthuchi As String = "spgetcuongphieuthuchi"
    Public Shared Property spgetchitietthuchi As String = "spgetchitietthuchi"
    Public Shared Property spgettiendctong As String = "spgettiendctong"
    Public Shared Property spgetchiphichuathu As String = "spgetchiphichuathu"
    Public Shared Property spgetchiphichuachi As String = "spgetchiphichuachi"
    Public Shared Property spgetthongtinthuchinv As String = "spgetthongtinthuchinv"
    Public Shared Property spgettienthuchimacdinhbn As String = "spgettienthuchimacdinhbn"
    ''' <summary>
    ''' Renaming a property here does not rename its string value. Keep the two identical, as every
    ''' entry in this class currently is, or the name shown in code will no longer match the text
    ''' being sent.
    ''' </summary>
    Public Shared Property spchkkhoaso As String = "spchkkhoaso"
    Public Shared Property spchkkhoacatheophieu As String = "spchkkhoacatheophieu"
    Public Shared Property spchkthuchiduyethuy As String = "spchkthuchiduyethuy"
    Public Shared Property spchksuaphieuthuchi As String = "spchksuaphieuthuchi"
    Public Shared Property spgetmuchuongbn As String = "spgetmuchuongbn"
    Public Shared Property spgetmacdinhthuchi As String = "spgetmacdinhthuchi"
    Public Shared Property spgetmacdinhthuchibn As String = "spgetmacdinhthuchibn"
    Public Shared Property spchksohoadon As String = "spchksohoadon"
    Public Shared Property spchkphieuthuchi As String = "spchkphieuthuchi"
    Public Shared Property spchklamclsxoaphieuthu As String = "spchklamclsxoaphieuthu"
    Public Shared Property spchkcpinthuchiragiay As String = "spchkcpinthuchiragiay"
    Public Shared Property spchktruocluuthuchi As String = "spchktruocluuthuchi"
    Public Shared Property spchuyenthusangtamthu As String = "spchuyenthusangtamthu"
    Public Shared Property spchktruocthemthuchi As String = "spchktruocthemthuchi"
    Public Shared Property spupdatetienbenhnhantmp As String = "spupdatetienbenhnhantmp"
    Public Shared Property spdelthuchi As String = "spdelthuchi"
    Public Shared Property spgetthongtinqn As String = "spgetthongtinqn"

    ''' <summary>
    ''' The blank line only separates groups visually; these properties behave exactly like those
    ''' above.
    ''' </summary>
    Public Shared Property spchkmathegiftcard As String = "spchkmathegiftcard"
    Public Shared Property sptinhtiengiftcard As String = "sptinhtiengiftcard"
    Public Shared Property spgettientralaitc As String = "spgettientralaitc"
    Public Shared Property spgetdschuyenkhoanbn As String = "spgetdschuyenkhoanbn"
    Public Shared Property spgetdstralai As String = "spgetdstralai"
    Public Shared Property spgetdstralaiph As String = "spgetdstralaiph"

    ''' <summary>The kinds of automatic slip (passed to TaoPhieuTuDong).</summary>
    Public Shared Property thuphitamung As String = "thuphitamung"
    ''' <summary>
    ''' These names come in pairs of a value and a matching loai-prefixed value. Because they are
    ''' plain strings rather than an Enum, a misspelt or reassigned value is not caught when
    ''' compiling.
    ''' </summary>
    Public Shared Property loaitamung As String = "loaitamung"
    Public Shared Property chihoanungkh As String = "chihoanungkh"
    Public Shared Property loaichihoanung As String = "loaichihoanung"

End Class

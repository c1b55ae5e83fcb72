''' <summary>
''' Keeps a fixed set of names in one place, each a Shared String property whose initial value
''' matches its own member name; for example, TbNames.tblconfig starts as "tblconfig". Callers can
''' then refer to a member instead of repeating the literal. Every property is Shared and writable,
''' so assigning one changes the value every later reader in the process sees. Friend limits access
''' to this assembly.
''' </summary>
Friend Class TbNames
    Public Shared Property dmformcreate As String = "dmformcreate"
    Public Shared Property vitricontrol As String = "vitricontrol"
    Public Shared Property DKThem As String = "DKThem"
    Public Shared Property tblconfig As String = "tblconfig"
    Public Shared Property cauhinhbaocao_dmbaocao As String = "cauhinhbaocao_dmbaocao"
    Public Shared Property cauhinhbaocao_dieukien_baocao As String = "cauhinhbaocao_dieukien_baocao"
    Public Shared Property cauhinhbaocao_cottrenluoi As String = "cauhinhbaocao_cottrenluoi"
    Public Shared Property cauhinhbaocao_cotkhiin As String = "cauhinhbaocao_cotkhiin"
    Public Shared Property cauhinhbaocao_cell_tieude As String = "cauhinhbaocao_cell_tieude"
    Public Shared Property cauhinhbaocao_caccotnhom As String = "cauhinhbaocao_caccotnhom"
    Public Shared Property cauhinhbaocao_dmnhombaocao As String = "cauhinhbaocao_dmnhombaocao"
    Public Shared Property cauhinhbaocao_computebaocao As String = "cauhinhbaocao_computebaocao"
    Public Shared Property rptmodified As String = "rptmodified"
    Public Shared Property rptbaocaobogiatrichon As String = "rptbaocaobogiatrichon"
    Public Shared Property rptbaocaobogiatrichoncf As String = "rptbaocaobogiatrichoncf"
    Public Shared Property rptbaocaobogiatrichonct As String = "rptbaocaobogiatrichonct"
    Public Shared Property dmnhanvien As String = "dmnhanvien"
    Public Shared Property thietlapmacdinh As String = "thietlapmacdinh"
    Public Shared Property thietlapbtnprint As String = "thietlapbtnprint"
    Public Shared Property thietlapbtnprintmauin As String = "thietlapbtnprintmauin"

    ''' <summary>
    ''' The private, empty constructor stops code outside the class from creating instances, so
    ''' these members are only reached as TbNames.Member.
    ''' </summary>
    Private Sub New()
    End Sub
End Class

' Framework members that 007-010, 019, 026 and 037 (beds, incidents, injuries, orders, retail slips) need.
Namespace LrSystemCore
    Partial Public Module ModDiChuyenConTro
        ''' <summary>DiChuyenConTro where the caller names its grid with the columns left out (007: ..., False, , , dtgXepPhongGiuong).
        ''' Generic so that calls without a grid keep resolving to the plain form.</summary>
        Public Function DiChuyenConTro(Of T As DataGridView)(ByVal keyData As Keys, ByVal ctl As Object, ByVal b1 As Boolean, Optional ByVal col1 As String = Nothing,
                                                           Optional ByVal col2 As String = Nothing, Optional ByVal luoi As T = Nothing) As Boolean
            Return DiChuyenConTro(keyData, ctl, b1, col1, col2, CStr(Nothing))
        End Function
    End Module

    Partial Public NotInheritable Class ThongBao
        ''' <summary>Messages named by their key (010: vuilongkhambenhtruoc). The catalog with their texts is missing.</summary>
        Public Enum TB
            vuilongkhambenhtruoc = 1
        End Enum
    End Class

    Partial Public Module Soldaren_ModPhanQuyen
        ''' <summary>The permission group of the screens' access rights (019: lock/unlock costs).</summary>
        Public Const QuyenTruyCap As LoaiQuyen = LoaiQuyen.Quyen
    End Module

    ''' <summary>How a question is dressed (DangMess).</summary>
    Public Enum ThuongYeu
        Title
    End Enum

    Partial Public Class ModGiapSys
        ''' <summary>A question titled title, its heading tieuDe above text; maPhim and soLan are the message's key and repeat count.</summary>
        Public Shared Function DangMess(ByVal kieu As ThuongYeu, ByVal title As String, ByVal text As String, ByVal tieuDe As String, ByVal style As MsgBoxStyle,
                                        Optional ByVal maPhim As String = "", Optional ByVal soLan As Integer = 1) As MsgBoxResult
            Return ModMsgBox.MsgBox(tieuDe & vbCrLf & text, style, title)
        End Function
    End Class

    ''' <summary>Reasons of a department transfer (dieutri.malydo). The hospital's list of reasons is missing: only 0, the value
    ''' treatment rows start with, is known.</summary>
    Public Enum ChuyenKhoa
        Khong = 0
    End Enum

    Partial Public Module ModChung
        ''' <summary>The members of an enum as a pick list: ma (value), ten (Description, else the name), chon.</summary>
        Public Function LayBangTuEnum(ByVal kieu As Type) As DataTable
            Dim tb As New DataTable()
            tb.Columns.Add("ma", GetType(Integer)) : tb.Columns.Add("ten", GetType(String)) : tb.Columns.Add("chon", GetType(Boolean))
            For Each f In kieu.GetFields(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static)
                Dim d = CType(Attribute.GetCustomAttribute(f, GetType(ComponentModel.DescriptionAttribute)), ComponentModel.DescriptionAttribute)
                tb.Rows.Add(Convert.ToInt32(f.GetValue(Nothing)), If(d Is Nothing, f.Name, d.Description), False)
            Next
            Return tb
        End Function
    End Module

    Partial Public Module ModThietLap
        ''' <summary>Whether an injury report may still be saved once the patient's discharge is registered (010).</summary>
        Public SuaThongTinTaiNanSauThanhToan As Boolean = False
    End Module

    ''' <summary>Kinds of catalog item; Giuong is the bed service kind (matldv = 7).</summary>
    Public Enum enHangMuc
        Giuong = 7
    End Enum

    Partial Public Module ModChung
        ''' <summary>n in Roman numerals (headings of printed groups: I, II, III...).</summary>
        Public Function SoLaMa(ByVal n As Integer) As String
            Dim kq As String = ""
            For Each p In {New KeyValuePair(Of Integer, String)(1000, "M"), New KeyValuePair(Of Integer, String)(900, "CM"), New KeyValuePair(Of Integer, String)(500, "D"),
                           New KeyValuePair(Of Integer, String)(400, "CD"), New KeyValuePair(Of Integer, String)(100, "C"), New KeyValuePair(Of Integer, String)(90, "XC"),
                           New KeyValuePair(Of Integer, String)(50, "L"), New KeyValuePair(Of Integer, String)(40, "XL"), New KeyValuePair(Of Integer, String)(10, "X"),
                           New KeyValuePair(Of Integer, String)(9, "IX"), New KeyValuePair(Of Integer, String)(5, "V"), New KeyValuePair(Of Integer, String)(4, "IV"),
                           New KeyValuePair(Of Integer, String)(1, "I")}
                While n >= p.Key
                    kq &= p.Value : n -= p.Key
                End While
            Next
            Return kq
        End Function
    End Module

    Partial Public Module ModSongNguHieu
        Public Const _HOAC_ As String = "hoặc"
        Public Const _TIENLUONG_ As String = "Tiên lượng: "
    End Module

    ''' <summary>Where a catalog row is used (manoisudung); 009's older screen writes the same filter as IN (0, 1).</summary>
    Public Enum NoiSuDung
        KBBKKB = 0
        KBBCLS = 1
    End Enum

    ''' <summary>How an order line was entered (spchkttchitiet's thuoc); only TuChon is used and its number is not shown by the files.</summary>
    Public Enum KieuKe
        TuChon = 0
    End Enum

    ''' <summary>Windows edit-control helpers.</summary>
    Public NotInheritable Class Win32
        ''' <summary>The faded hint (cue banner) of an empty box: a Windows edit-control message (EM_SETCUEBANNER), which Mono's TextBox
        ''' doesn't have, so nothing is drawn here.</summary>
        Public Shared Sub HienInMo(ByVal ctl As Control, ByVal text As String)
        End Sub
    End Class
End Namespace

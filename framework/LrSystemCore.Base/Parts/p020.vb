' Framework members that 020 ThuChi's own missing forms (frmXuatHoaDon, frmDieuChinhHoaDon, KhoaSo.frmKhoaSo,
' DanhSachBN.frmDanhSachBn, DieuChinhTong.frmDieuChinhTong) and its callers need.
Namespace LrSystemCore

    Partial Public Class ConnectData
        ''' <summary>The rows of a SELECT text whose values come as (name, SqlDbType, value) parameter triples.</summary>
        Public Function LayBangThamSo(ByVal sql As String, ByRef msg As String, ByVal ParamArray params() As Object) As DataTable
            Return Chay(msg, Function(cn) DocBang(Lenh(cn, Nothing, sql, CommandType.Text, params)))
        End Function
    End Class

End Namespace

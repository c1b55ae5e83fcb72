Imports CommonComponents.Utility

Partial Public Class ThanhToanHelper

    ''' <summary>
    ''' Cơ chế mặc định chuyển khoản thu thanh toán nội/ngoại trú đến khoản mục bỏ qua.
    ''' </summary>
    ''' <param name="maThanhToanCts">Danh sách mã khoản thu cần chuyển cách nhau bởi 1 ký tự phân cách nào đó</param>
    ''' <param name="maKhoanDich">Mã khoản thu đích, tự đến thẳng đích nếu được chuyển, nếu không sẽ chuyển đến Khoản bỏ qua</param>
    Public Shared Function ChuyenKhoanTT(ByVal maKCB As String, ByVal maThanhToanCts As String, ByVal maKhoanDich As Integer _
                                         , Optional ByVal options As ChuyenKhoanOptions = ChuyenKhoanOptions.MacDinh _
                                         , Optional ByRef msg As String = "", Optional ByRef maChuyenKhoan As Integer = 0) As Boolean
        ' Uses the shared DB connection. Call ChuyenKhoanTTdb to use another connection.
        Return ChuyenKhoanTTdb(DB, maKCB, maThanhToanCts, maKhoanDich, options, msg, maChuyenKhoan)
    End Function

    Public Shared Function ChuyenKhoanTTdb(ByVal db As CommonComponents.IDatabaseAccess, ByVal maKCB As String, ByVal maThanhToanCts As String, ByVal maKhoanDich As Integer _
                                           , Optional ByVal options As ChuyenKhoanOptions = ChuyenKhoanOptions.MacDinh _
                                           , Optional ByRef msg As String = "", Optional ByRef maChuyenKhoan As Integer = 0) As Boolean
        ' Separators may repeat (e.g. ", "), and RemoveEmptyEntries drops the empty pieces, so
        ' "12, 15|15" gives 12, 15, 15. Duplicates are kept. Integer.Parse throws on a non-numeric
        ' or out-of-range code, so one bad code fails the whole call before any transfer starts.
        Dim arInfos As ChuyenKhoanInfo() = (From m As String In maThanhToanCts.Split(New String() {",", " ", "|", ";"}, StringSplitOptions.RemoveEmptyEntries).ToList
                                           Select New ChuyenKhoanInfo With {.MaKhoanTT = Integer.Parse(m), .MaKhoanDich = maKhoanDich}).ToArray
        ' Integer.MinValue matches the default for maDoiTuongDich in the list overload. Every item
        ' targets the same maKhoanDich.
        Return ChuyenKhoanTTdb(db, maKCB, arInfos, Integer.MinValue, Date.MinValue, Nothing, options, msg, maChuyenKhoan)
    End Function

    Public Shared Function ChuyenKhoanTT(ByVal maKCB As String, ByVal arInfos As ChuyenKhoanInfo(), Optional ByVal maDoiTuongDich As Integer = Integer.MinValue _
                                     , Optional ByVal options As ChuyenKhoanOptions = ChuyenKhoanOptions.MacDinh _
                                     , Optional ByRef msg As String = "", Optional ByRef maChuyenKhoan As Integer = 0) As Boolean
        Return ChuyenKhoanTTdb(DB, maKCB, arInfos, maDoiTuongDich, Date.MinValue, Nothing, options, msg, maChuyenKhoan)
    End Function

End Class

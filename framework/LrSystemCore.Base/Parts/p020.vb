' Framework members that 020 ThuChi's own missing forms (frmXuatHoaDon, frmDieuChinhHoaDon, KhoaSo.frmKhoaSo,
' DanhSachBN.frmDanhSachBn, DieuChinhTong.frmDieuChinhTong) and its callers need.
Namespace LrSystemCore

    Partial Public Class ConnectData
        ''' <summary>The rows of a SELECT text whose values come as (name, SqlDbType, value) parameter triples.</summary>
        Public Function LayBangThamSo(ByVal sql As String, ByRef msg As String, ByVal ParamArray params() As Object) As DataTable
            Return Chay(msg, Function(cn) DocBang(Lenh(cn, Nothing, sql, CommandType.Text, params)))
        End Function
    End Class

    ''' <summary>Prints the CLS orders of a receipt. Its screen (frmInChiDinhCLS) stands in no part, so nothing opens.</summary>
    Public Class WInChiDinhCLS
        Inherits WBase
        Public Sub New(ByVal maKCB As String, ByVal maThuChi As Integer)
            MyBase.New("frmInChiDinhCLS", maKCB, maThuChi)
        End Sub
    End Class

    ''' <summary>
    ''' Cashless payment (QR / MB Bank) of a slip. Its screen is the bank's own, in ThanhToanKhongTienMat.dll beside the
    ''' program (on this machine the billing stand-in stubs/ThanhToanKhongTienMat), loaded by file name when opened.
    ''' </summary>
    Public Class WThanhToanKhongThienMat
        Inherits WBase
        Public Sub New(ByVal ma As Object, ByVal soPhieu As String, ByVal laChi As Boolean, Optional ByVal khac As Boolean = False)
            MyBase.New("frmThanhToanKhongTienMat", ma, soPhieu, laChi, khac)
        End Sub
        Public Overrides Function TaoForm() As Form
            NapThanhToanKhongTienMat()
            Return MyBase.TaoForm()
        End Function

        ''' <summary>Loads ThanhToanKhongTienMat.dll from the program's folder (once), so its screens can be found by name.</summary>
        Public Shared Sub NapThanhToanKhongTienMat()
            If AppDomain.CurrentDomain.GetAssemblies().Any(Function(a) a.GetName().Name = "ThanhToanKhongTienMat") Then Return
            Dim f = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ThanhToanKhongTienMat.dll")
            If IO.File.Exists(f) Then Reflection.Assembly.LoadFrom(f)
        End Sub
    End Class

    ''' <summary>Cashless payment of a fee slip (chi hộ); the bank's screen, as WThanhToanKhongThienMat.</summary>
    Public Class WChiHoKhongThienMat
        Inherits WBase
        Public Sub New(ByVal ma As Object, ByVal soPhieu As String)
            MyBase.New("frmChiHoKhongTienMat", ma, soPhieu)
        End Sub
        Public Overrides Function TaoForm() As Form
            WThanhToanKhongThienMat.NapThanhToanKhongTienMat()
            Return MyBase.TaoForm()
        End Function
    End Class

    Partial Public Module ModOpenForm
        ''' <summary>Opens the screen of a wrapper as a dialog; its result goes to rd.</summary>
        Public Function OpenNewFormWBase(ByVal w As WBase, ByRef rd As DialogResult) As Object
            Return OpenNewFormWBase(w, "", "", True, Nothing, rd, False)
        End Function
    End Module

End Namespace

''' <summary>
''' The money-source window of a voucher: the cashier's one (ThuChi.frmNguonTienThu, part 020) opened on this screen's
''' voucher number and audit key; its voucher fields are reachable from the voucher screen.
''' </summary>
Public Class frmNguonTienThu
    Inherits ThuChi.frmNguonTienThu

    Public Sub New(ByVal mathuchi As Integer, ByVal soPhieu As String, ByVal keyLuuVet As String)
        MyBase.New(LrHelperCore.MaLoaiTCs.Thu, mathuchi, soPhieu, "", keyLuuVet)
    End Sub

    Public Shadows Property _MaThuChi As Integer
        Get
            Return MyBase._MaThuChi
        End Get
        Set(ByVal value As Integer)
            MyBase._MaThuChi = value
        End Set
    End Property
    Public Shadows Property _SoPhieu As String
        Get
            Return MyBase._SoPhieu
        End Get
        Set(ByVal value As String)
            MyBase._SoPhieu = value
        End Set
    End Property
    Public Shadows Property _KeyLuuVet As String
        Get
            Return MyBase._KeyLuuVet
        End Get
        Set(ByVal value As String)
            MyBase._KeyLuuVet = value
        End Set
    End Property
End Class

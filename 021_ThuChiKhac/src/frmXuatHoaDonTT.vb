''' <summary>The e-invoice window of the other receipts (setting hddtXuatHDChungTcTcKhac <> 1): the cashier's one (020) on this voucher.</summary>
Public Class frmXuatHoaDonTT
    Inherits ThuChi.frmXuatHoaDon

    Public Property SoPhieuDef As String
        Get
            Return SoPhieuTcKhacDef
        End Get
        Set(ByVal value As String)
            SoPhieuTcKhacDef = value
        End Set
    End Property
End Class

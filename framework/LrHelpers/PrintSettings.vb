Namespace LrHelperCore

    ''' <summary>
    ''' Print options placed in a BtnPrint's drop-down: NapThietLap reads them from the button's
    ''' KeyMIni, NapThamSo passes them to the print (as parameters of the button's next print).
    ''' </summary>
    Partial Public Class uc_TLInBase
        Inherits UserControl

        Public Property LrHienVien As String = ""
        Protected ThamSo As Object()

        Public Overridable Sub NapThietLap(btn As Object, ParamArray args As Object())
            ThamSo = args
        End Sub

        Public Overridable Sub NapThamSo(btn As Object, ParamArray args As Object())
            ThamSo = args
        End Sub

        Public Overridable Sub Chon()
            Focus()
        End Sub
    End Class

    Public Class uc_TLPhauThuatThuThuat
        Inherits uc_TLInBase
    End Class

    Public Class uc_TLSoTongHop
        Inherits uc_TLInBase
    End Class

    Public Class uc_TLCongKhai
        Inherits uc_TLInBase
    End Class

    Public Class uc_TLTraCuu
        Inherits uc_TLInBase
        Public Property LrMaKK As String = ""
    End Class

    Public Class uc_TLTheoDoiDieuTri
        Inherits uc_TLInBase
        Public txtTuNgay As New TextBox With {.Name = "txtTuNgay"}
        Public txtDenNgay As New TextBox With {.Name = "txtDenNgay"}
        Public Property LaThuoc As Boolean

        Public Sub New()
            Controls.Add(New FlowLayoutPanel With {.Dock = DockStyle.Fill})
            Controls(0).Controls.AddRange({txtTuNgay, txtDenNgay})
        End Sub

        Public Sub LenThuoc(laThuoc As Boolean)
            Me.LaThuoc = laThuoc
        End Sub
    End Class

    Public Class uc_TLToDieuTri
        Inherits uc_TLInBase

        ''' <summary>Prints the treatment sheets through the button (btn) with the given record keys.</summary>
        Public Sub InTDT(btn As Object, ParamArray args As Object())
            ThamSo = args
            If TypeOf btn Is BtnPrint Then DirectCast(btn, BtnPrint).PerformPrint()
        End Sub
    End Class

    ''' <summary>Electronic prescription sending (national e-prescription service) of one voucher.</summary>
    Public Class UCDonDienTu
        Inherits UserControl
        Public Property _iKieu As Integer
        Public Property _sBangUpdate As String = ""
        Public Property _sKeyGuiDonThuocDT As String = ""
        Public Property _sKeyLogin As String = ""
        Public Property _sSoPhieu As String = ""
    End Class

End Namespace

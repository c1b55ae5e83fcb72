' Stores four values on the form through properties that only read and write private fields, with
' no validation or change notification; the System.ComponentModel import supplies the attributes
' on them.
Imports System.ComponentModel

Partial Public Class frmPhieuTheoDoiLM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds Nothing until a caller assigns it, because a String field gets no other default.
    ''' </summary>
    Private _LrMaKcb As String
    ''' <summary>
    ''' Browsable(False) hides the property from the designer's property grid, so its value is set
    ''' from code.
    ''' </summary>
    <Category("PRIRATEC Properties"), Description("Mã khám chữa bệnh của bệnh nhân đang thao tác."), Browsable(False)> _
    Public Property LrMaKcb() As String
        Get
            Return _LrMaKcb
        End Get
        Set(ByVal value As String)
            _LrMaKcb = value
        End Set
    End Property

    ''' <summary>
    ''' A Long field starts at 0, so reading the property before any assignment returns 0.
    ''' </summary>
    Private _LrMaKhamBenh As Long
    <Category("PRIRATEC Properties"), Description("Mã khám bệnh của bệnh nhân đang thao tác."), Browsable(False)> _
    Public Property LrMaKhamBenh() As Long
        Get
            Return _LrMaKhamBenh
        End Get
        Set(value As Long)
            _LrMaKhamBenh = value
        End Set
    End Property

    Private _LrMaDieuTri As Long
    <Category("PRIRATEC Properties"), Description("Mã điều trị của bệnh nhân đang thao tác."), Browsable(False)> _
    Public Property LrMaDieuTri() As Long
        Get
            Return _LrMaDieuTri
        End Get
        Set(value As Long)
            _LrMaDieuTri = value
        End Set
    End Property

    Private _LrMaDieuTriDN As Long
    <Category("PRIRATEC Properties"), Description("Mã đơn nguyên điều trị của bệnh nhân đang thao tác."), Browsable(False)> _
    Public Property LrMaDieuTriDN() As Long
        Get
            Return _LrMaDieuTriDN
        End Get
        Set(value As Long)
            _LrMaDieuTriDN = value
        End Set
    End Property

End Class

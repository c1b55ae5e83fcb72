' Exposes oMaLoai as an object array kept in oMaLoai_, and declares a text box field whose events
' the form can handle.
Imports LrEnums.HelperEnums
Imports LrConnectData.ConnectData
Imports LrHelpers
Imports LrPhieuKham
Imports LrQuyen
Imports LrSystem
Imports LrThietLap
Imports LrSystemCore

Partial Public Class frmXuatKho
    Inherits System.Windows.Forms.Form

    Private WithEvents DgvFilterText As TextBox

    Public Property oMaLoai As Object
        Set(value As Object)
            ' Any non-null value that is not an object array throws InvalidCastException here;
            ' Nothing is stored as is.
            oMaLoai_ = CType(value, Object())
        End Set
        Get
            Return oMaLoai_
        End Get
    End Property
End Class

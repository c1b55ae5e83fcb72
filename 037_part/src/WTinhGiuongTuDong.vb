Imports LrSystemCore

''' <summary>Opens 009's automatic bed-charge screen for the patient.</summary>
Public Class WTinhGiuongTuDong
    Inherits WBase
    Private ReadOnly _sMaKcb As String

    Public Sub New(ByVal sMaKcb As String)
        MyBase.New("frmTinhGiuongTuDong", sMaKcb)
        ' Kept so TaoForm can pass the code to the new form.
        _sMaKcb = sMaKcb
    End Sub

    Public Overrides Function TaoForm() As Form
        ' Created only on the first call; later calls return the same Form.
        If Form Is Nothing Then Form = New frmTinhGiuongTuDong(_sMaKcb)
        Return Form
    End Function
End Class

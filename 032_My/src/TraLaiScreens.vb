' Screens the returns screens open that stand in no part (screens of the hospital program not here): their
' wrappers find no form, so nothing opens.
Imports LrSystemCore

''' <summary>The consolidated debts of returns (frmXemTongHopNo, not here).</summary>
Public Class frmXemTongHopNo
    Inherits WBase
    Public Sub New()
        MyBase.New("frmXemTongHopNo_")
    End Sub
    Public Function ShowDialog() As DialogResult
        Dim f = TaoForm()
        Return If(f Is Nothing, DialogResult.Cancel, f.ShowDialog())
    End Function
End Class

''' <summary>The e-invoice screen of a patient (frmHDDT, not here; the e-invoice service is a stand-in).</summary>
Public Class WHDDT
    Inherits WBase
    Public Sub New(ByVal loai As Integer, ByVal bTuDong As Boolean, ByVal makcb As String)
        MyBase.New("frmHDDT", loai, bTuDong, makcb)
    End Sub
End Class

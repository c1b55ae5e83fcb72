' Framework members that 031 (stock lookup) and 033 (return of ward stock) need.
Namespace LrSystemCore

    ''' <summary>The screens that wrappers open, by the name of their form.</summary>
    Public NotInheritable Class Dlls
        Public NotInheritable Class DuocDuyetTraTonVeKho
            Public Const DllFormName As String = "frmDuyetTraTonVeKho"
        End Class
        Public NotInheritable Class DuocXuatDungChung
            Public Const DllFormName As String = "frmXuatDungChung"
        End Class
    End Class

    ''' <summary>
    ''' The approval dialog of a ward-stock return (date, store, slip type, deliverer, receiver...). Its form
    ''' (frmDuyetTraTonVeKho) stands in no part, so nothing opens and the approval stops there.
    ''' </summary>
    Public Class WDuyetTraTonVeKho
        Inherits WBase
        Public Sub New()
            MyBase.New(Dlls.DuocDuyetTraTonVeKho.DllFormName)
        End Sub
    End Class

End Namespace

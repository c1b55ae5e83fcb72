''' <summary>The shift-lock dialog of the receipts/payments summary (btnKhoaCa): the common LrHelperCore one.</summary>
Public Class frmKhoaCaThuChi
    Inherits LrHelperCore.frmKhoaCa
End Class

''' <summary>The shift-lock dialog of the other receipts/payments summary (btnKhoaCa): the common LrHelperCore one.</summary>
Public Class frmKhoaCaThuChiKhac
    Inherits LrHelperCore.frmKhoaCa
End Class

Partial Public Class frmThanhToan
    Inherits System.Windows.Forms.Form

End Class

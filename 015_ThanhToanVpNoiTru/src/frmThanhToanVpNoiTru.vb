Imports LrSystemCore

Partial Public Class frmThanhToanVpNoiTru
    Inherits System.Windows.Forms.Form

End Class

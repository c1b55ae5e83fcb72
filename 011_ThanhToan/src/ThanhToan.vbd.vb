Partial Public Class frmThanhToan
    Inherits System.Windows.Forms.Form

#Region "Control's Declarations"

#End Region

End Class

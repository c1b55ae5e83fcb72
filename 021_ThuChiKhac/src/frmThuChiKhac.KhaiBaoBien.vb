Partial Public Class frmThuChiKhac
    Inherits System.Windows.Forms.Form

#Region "Khai bao bien"
#End Region

End Class

Partial Public Class frmXuatXML
    Inherits System.Windows.Forms.Form

End Class

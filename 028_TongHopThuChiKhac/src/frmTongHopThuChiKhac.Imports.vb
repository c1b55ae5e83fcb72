Imports LrEnums
Imports LrSystemCore

Partial Class frmTongHopThuChiKhac
    Inherits System.Windows.Forms.Form

End Class

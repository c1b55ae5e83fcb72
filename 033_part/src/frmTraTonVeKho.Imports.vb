#Region "Imports"
Imports LrComponents.ctlGridCol
Imports LrQuyen
#End Region

Public Partial Class frmTraTonVeKho
    Inherits Form

End Class

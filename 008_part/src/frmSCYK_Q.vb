<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSCYK
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region "Protected Internal Declarations"

#Region "Protected Flags"
#End Region

#Region "DataTables"
#End Region

#Region "DataRows"
#End Region

#Region "String Constants"
#End Region

#End Region

End Class

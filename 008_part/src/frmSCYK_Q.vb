<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSCYK
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region "Protected Internal Declarations"

#Region "Protected Flags"
#End Region

#Region "DataTables"
    Protected Friend _rTienBN As DataRow
    ''' <summary>
    ''' A String field starts as Nothing, which is distinct from a zero-length string, until it is
    ''' assigned.
    ''' </summary>
    Protected Friend _sFilter As String
    ''' <summary>
    ''' This one declaration creates two separate DataTable fields, and each starts as Nothing.
    ''' </summary>
    Protected Friend _tbDmKhoanNhom As DataTable
#End Region

#Region "DataRows"
#End Region

#Region "String Constants"
#End Region

#End Region

End Class

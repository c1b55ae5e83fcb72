' Declares part of a Windows Forms class whose form-level data tables, single data row and bitmap
' are fields shared by the rest of the class.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPhieuTheoDoiCNS
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Private oDtDS_ As DataTable
    Private oDtTD_ As DataTable
    Private oDtGC_ As DataTable
    Private oDtSaoChep_ As DataTable
    ''' <summary>
    ''' Holds one DataRow, unlike the table fields around it.
    ''' </summary>
    Private oDtTuoi As DataRow
    Private oDtKBHD_ As DataTable
    Private oDtHD_ As DataTable
    Private oDtC_ As DataTable
    Private oDtTQ_ As DataTable

    Private oBitmap_ As Bitmap

    Private oDtDSQU_ As DataTable
End Class

' Declares the controls and shared state of a Windows form, where WithEvents lets event handlers
' attach through Handles clauses, and protected fields keep a date range, grid hover colours,
' border controls and a connection available to subclasses.
Imports LrQuyen.clsQuyen
Imports LrConnectData.clsConnectData
Imports LrHelperCore.CommonConstants
Imports LrHelperCore.Constants
Imports LrSystemCore
Imports LrSystemCore.GlobalVars
Imports LrHelperCore.Messages
Imports LrHelperCore
Imports LrHelperCore.StringBox
Imports LrHelpersKySo
Imports CommonComponents

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTongHopThuChi
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents mnuNopQuyTM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNopQuyKTM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnChotTonQuy As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label

    ''' <summary>
    ''' Both fields are DateTime and stay at DateTime.MinValue until assigned.
    ''' </summary>
    Protected _tuNgay, _denNgay As DateTime

    ' Cai dat kieu backcolor hoac forcolor khi hover
    Protected _colBak As GridColsBack

    ' Label border grid right
    Protected _lblDsBorderRight As Control
    Protected _lblDsBorderRightKh As Control

    ''' <summary>
    ''' Protected Friend exposes the connection to subclasses and to all code in this assembly.
    ''' </summary>
    Protected Friend _DB As LrSystemCore.ConnectData
End Class

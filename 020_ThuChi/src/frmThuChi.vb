' Declares the form's WithEvents controls, a compile-time compression flag, and Protected Friend
' fields holding timestamps, a key string, a status object and a data connection.
Imports System.Windows.Forms
Imports LrSystemCore
Imports LrHelperCore
Imports System.Windows.Forms.Control

Imports psNumber = LrSystemCore.NumberSupport
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmThuChi
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  
    'Do not modify it using the code editor.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods declared with Handles bind to these controls' events; each field is
    ''' Nothing until a control is assigned to it.
    ''' </summary>
    Friend WithEvents btnDieuChinhHD As System.Windows.Forms.Button
    Friend WithEvents btnThayTheHD As System.Windows.Forms.Button
    Friend WithEvents fpnQuanNhan As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblCapBac As System.Windows.Forms.Label
    Friend WithEvents txtCapBac As System.Windows.Forms.TextBox
    Friend WithEvents lblDonVi As System.Windows.Forms.Label
    Friend WithEvents txtDonVi As System.Windows.Forms.TextBox
    Friend WithEvents fpnGiftCard As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblGiftCard As System.Windows.Forms.Label
    Friend WithEvents txtGiftCard As CommonComponents.ExButtonTextBox

#Region "Properties"
    ''' <summary>
    ''' Being a Const, this is fixed at compile time as False, so it cannot be switched at run time.
    ''' </summary>
    Protected Const _doCompress As Boolean = False

    'colors

#End Region

#Region "Forms & Moduls Call"

#End Region
#Region "Variables"
    ''' <summary>
    ''' Protected Friend lets derived classes and code in the same assembly read and set these six
    ''' times; each holds the default Date value until assigned.
    ''' </summary>
    Protected Friend _tStTime As Date
    Protected Friend _tTm1Time As Date
    Protected Friend _tTm2Time As Date
    Protected Friend _tScTime As Date
    Protected Friend _tTc1Time As Date
    Protected Friend _tTc2Time As Date

    ''' <summary>
    ''' A String field, so it is Nothing until assigned.
    ''' </summary>
    Protected Friend _MaKCB As String
    Protected Friend _StInfo As TrangThaiBN
    Protected Friend _DB As ConnectData

#End Region

End Class

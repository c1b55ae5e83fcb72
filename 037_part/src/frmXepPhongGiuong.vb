' Defines the declared controls, working state and constructor for a Windows Forms form that this
' partial class extends. The constructor takes the identifiers of the record being handled and
' copies them into private fields and into several controls, so the rest of the form can read them
' from either place. Dispose releases the designer component container before the base form is
' disposed.
Imports LrDllSupport
Imports System.Data.SqlClient
Imports LrQuyen
Imports LrSystemCore
Imports LrComponents
Imports LrHelpers
Imports System.Collections.Generic
Imports LrBilingual
Imports LrConnectData

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmXepPhongGiuong
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' When disposing is False (a finalizer call), only the base cleanup runs and the
            ' container is left alone.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtMaDonEvrofen2 As LrSystemCore.LrTextBox
    Friend WithEvents lblMaDonEvrofen1 As LrSystemCore.uc_DauNhac
    Friend WithEvents txtMaDonEvrofen1 As LrSystemCore.LrTextBox
    Friend WithEvents txtDungDenNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents txtDungTuNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents panDungDieuTri As System.Windows.Forms.Panel
    Friend WithEvents chkDungDieuTri As LrSystemCore.LrCheckBox
    Friend WithEvents lblDungDenNgay As LrSystemCore.uc_DauNhac
    Friend WithEvents lblLyDoDung As LrSystemCore.uc_DauNhac
    Friend WithEvents txtLyDoDung As System.Windows.Forms.TextBox
    Friend WithEvents lblDungTuNgay As LrSystemCore.uc_DauNhac
    Friend WithEvents btnInTheoDoi As System.Windows.Forms.Button
    Friend WithEvents btnSaoChep As LrSystemCore.ExPanelSplitButton
    Friend WithEvents lblSCSoNgay As System.Windows.Forms.Label
    Friend WithEvents txtSCSoNgay As LrSystemCore.LrTextNumeric
    Friend WithEvents btnSCSaoChep As System.Windows.Forms.Button
    Friend WithEvents txtSCDenNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents txtSCTuNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents lblSCDenNgay As System.Windows.Forms.Label
    Friend WithEvents lblSCTuNgay As System.Windows.Forms.Label
    Friend WithEvents btnTraCuu As System.Windows.Forms.Button

#Region "Var form"
    ''' <summary>
    ''' Loading starts as True, while the add, edit and changed flags start as False.
    ''' </summary>
    Dim bDangNap_ As Boolean = True
    Dim bThem_ As Boolean = False
    Dim bSua_ As Boolean = False
    Dim bThongBao_ As Boolean = True
    Dim bThayDoi_ As Boolean = False
    Dim bCoChiPhi_ As Boolean = False
    Dim bSytaNix_ As Boolean = False
    Dim iCT_ As Int32 = 0
    Dim sMaKcb_ As String = ""
    Dim iMaDieuTri_ As Long
    Dim iMaDonEvrofen_ As Long
    Dim iMaDieuTriDN_ As Long
    Dim iMaSytaNix_ As Int32
    Dim sMaKk_ As String = ""
    Dim sMaPhong_ As String = ""
    Dim sMaGiuong_ As String = ""
    Dim iMaXep_ As Integer
    Dim oDtBN_ As DataTable = Nothing
    Dim oDtDT_ As DataTable
    Dim oDtDN_ As DataTable
    Dim oDtPG_ As DataTable
    Dim oDr_ As DataRow
    ''' <summary>
    ''' Semicolon-separated layout for seven grid columns (tenkk through lydo), each with
    ''' pipe-separated settings: H= is header text, W= is width (FILL or a pixel count), and R
    ''' appears on every column. The tungay and denngay columns also carry F=dd/MM/yyyy HH:mm as a
    ''' date-time format.
    ''' </summary>
    Private sDinhDang_() As String = {";tenkk|H=Từ khoa|I=0|R|W=FILL|A=0;tendonnguyen|H=Đơn nguyên|I=0|R|W=150|A=0;tenphong|H=Từ phòng|I=0|R|W=120|A=0;sogiuong|H=Từ giường|I=0|R|W=80|A=0;tungay|H=Từ ngày|I=0|F=dd/MM/yyyy HH:mm|R|W=110|A=32;denngay|H=Đến ngày|I=0|F=dd/MM/yyyy HH:mm|R|W=110|A=32;lydo|H=Lý do|I=0|R|W=150|A=0;", "", ""}
#End Region

#Region "Khoi tao"
    ''' <summary>
    ''' The last three parameters default to empty strings when the caller omits them.
    ''' </summary>
    Public Sub New(ByVal iCT As Integer, ByVal sMaKcb As String, ByVal iMaDieuTri As Long, _
                   ByVal iMaTiepNhanDN As Long, ByVal iMaDonEvrofen As Long, _
                   Optional ByVal sMaKk As String = "", Optional ByVal sMaPhong As String = "", Optional ByVal sMaGiuong As String = "")
        InitializeComponent()
        ' InitializeComponent has to run before this line, because it creates the controls that
        ' receive values here.
        lblMaKcb.Tag = iCT
        txtMaKCB.Text = sMaKcb
        ' Tag holds the code passed in, separate from Text, which the user can edit.
        txtMaKCB.Tag = sMaKcb
        sMaKcb_ = sMaKcb
        iMaDieuTri_ = iMaDieuTri
        iMaDieuTriDN_ = iMaTiepNhanDN
        iMaDonEvrofen_ = iMaDonEvrofen
        sMaKk_ = sMaKk
        sMaPhong_ = sMaPhong
        sMaGiuong_ = sMaGiuong
    End Sub
#End Region

End Class

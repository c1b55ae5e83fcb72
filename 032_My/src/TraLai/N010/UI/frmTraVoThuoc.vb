' Declares a Windows Forms dialog whose constructor builds its controls through
' InitializeComponent. Its Dispose override releases the components container, if one was
' assigned, before disposing the base form. The remaining fields hold form-wide state: flags, a
' message string and an integer ID, all starting False, empty or zero, except the integer mode,
' which starts at -1.
#Region "Imports"
Imports LrDllSupport.N151.UIManager
Imports System.ComponentModel
Imports LrThietLap.N065.ACTION
Imports LrThietLap.N067.ENTITY
Imports TraLai.N010.ENTITY
Imports TraLai.N010.ACTION
Imports LrEnums.N999
Imports LrEnums.N998
Imports TraLai.N010.UI
Imports LrPhieuKham.N024.ENTITY
Imports LrPhieuKham.N024.ACTION
Imports CommonComponents.N494.Enums
Imports CommonComponents.N494.ACTION
#End Region
Namespace TraLai.N010.UI
    Partial Public Class frmTraVoThuoc
        Inherits System.Windows.Forms.Form

#Region "Khai báo"
        Dim components As IContainer
        Dim TrangThaiThemSua As Integer = -1
        Dim msg As String = ""
        Dim matralaivothuocID As Integer = 0

#End Region

        Dim daDuyet As Boolean = False
        Private InNgayKhiDuyet As Boolean = False
        Dim strAiLam As String = ""

        Public DuocDuyet As Boolean = False
        Private bDangNap As Boolean = True
        Private rowEdit As Boolean = False
        Private isChuaDuyet As Boolean = False
        Private isDaDuyet As Boolean = False

        Public Sub New()
            InitializeComponent()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                ' Components are released only on an explicit Dispose call. When disposing is
                ' False the call comes from finalization, where managed objects must not be
                ' touched. A Nothing container is skipped.
                If disposing AndAlso components IsNot Nothing Then
                    components.Dispose()
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

    End Class
End Namespace

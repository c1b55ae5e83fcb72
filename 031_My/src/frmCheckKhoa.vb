' Shows a grid of rows from the stored procedure spcheckCamTheoHang, queried with the two integer
' keys given to the constructor. If no table comes back, it reports message 71400 with the error
' text and closes itself.
Imports LrSystemCore
Imports System.Math


Public Class frmCheckKhoa

    ''' <summary>
    ''' Set only by the constructor and read when the form is shown.
    ''' </summary>
    Private imakk, imahh As Int32
    Public Sub New(ByVal _makk As Int32, ByVal _mahh As Int32)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        imakk = _makk
        imahh = _mahh
    End Sub
    Private Sub frmCheckKhoa_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    End Sub

    Private sErrMsg_ As String

    Private Sub frmCheckKhoa_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        'Gán thông tin
        dtg.AutoGenerateColumns = False
        sErrMsg_ = ""
        dtg.DataSource = duLieuLamViec_.StoredToDatatable("spcheckCamTheoHang", sErrMsg_, "makk", SqlDbType.Int, imakk, "mahh", SqlDbType.Int, imahh)
        If IsNothing(dtg.DataSource) Then
            ThongBao.Hien(71400, sErrMsg_)
            ' Posts Close to the message queue, so it runs after this Shown handler returns.
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
            Return
        Else
            Return
        End If
    End Sub
End Class

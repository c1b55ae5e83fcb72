Imports LrSystemCore

''' <summary>
''' The program's main window: an MDI container that reads the settings file, runs XmlData's structure and procedure steps and reads
''' the settings table before any screen opens (XmlTool.ini beside the program, section [Establish Connection]), then hosts the export screen frmXuatXML;
''' its menu opens the export screen and the signing setup (frmThietLapKySo).
''' </summary>
Public Class frmMain
    Inherits Form

    Public WithEvents mnuXuatXML As New ToolStripMenuItem("Xuất XML")
    Public WithEvents mnuThietLapKySo As New ToolStripMenuItem("Thiết lập ký số")

    Public Sub New()
        Globalization.CultureInfo.DefaultThreadCurrentCulture = New Globalization.CultureInfo("vi-VN")
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.DefaultThreadCurrentCulture
        ModConnectData.KhoiTaoKetNoi(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "XmlTool.ini"))
        ModChung.CapNhatCauTruc(New XmlData.CreateSchema())
        ModChung.CapNhatCauTruc(New XmlData.CreateStore())
        Dim msg As String = ""
        ModThietLap.NapThietLap(ModConnectData.duLieuLamViec_.LayBangTheoTen("thietlaphethong", msg))
        Text = "XmlTool"
        IsMdiContainer = True
        WindowState = FormWindowState.Maximized
        Dim mnu As New MenuStrip()
        mnu.Items.AddRange({mnuXuatXML, mnuThietLapKySo})
        MainMenuStrip = mnu
        Controls.Add(mnu)
    End Sub

    ''' <summary>Opens the export screen (the open one when there is one) as a child of this window.</summary>
    Public Function MoXuatXML() As frmXuatXML
        Dim frm = Application.OpenForms.OfType(Of frmXuatXML)().FirstOrDefault()
        If frm Is Nothing Then
            frm = New frmXuatXML() With {.MdiParent = Me, .WindowState = FormWindowState.Maximized}
            frm.Show()
        End If
        frm.Activate()
        Return frm
    End Function

    Private Sub frmMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        MoXuatXML()
    End Sub

    Private Sub mnuXuatXML_Click(sender As Object, e As EventArgs) Handles mnuXuatXML.Click
        MoXuatXML()
    End Sub

    Private Sub mnuThietLapKySo_Click(sender As Object, e As EventArgs) Handles mnuThietLapKySo.Click
        Using frm As New frmThietLapKySo()
            frm.ShowDialog(Me)
        End Using
    End Sub
End Class

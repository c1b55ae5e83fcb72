Imports LrSystemCore
Imports HDDTHelper

''' <summary>
''' Adjusts (DieuChinh) or replaces (ThayThe) the e-invoice already issued for a slip: shows the slip and its invoice
''' number, and the button sends the adjustment / replacement to the e-invoice service, whose new number is written
''' back to the slip.
''' </summary>
Public Class frmDieuChinhHoaDon
    Inherits Form

    Public Enum UsageModes
        DieuChinh = 1
        ThayThe = 2
        DieuChinhHD = 1
        ThayTheHD = 2
    End Enum

    Public ReadOnly Property UsageMode As UsageModes
    Public ReadOnly Property NoiSuDung As NoiSuDungs
    Public Property NoiGoiCS As NoiGoiCSHDs = NoiGoiCSHDs.ThuChi
    Public Property MaKCB As String = ""
    Public Property MaThuChiDef As Integer = Integer.MinValue
    Public Property MaThuChiKhacDef As Integer = Integer.MinValue
    Public Property SoPhieuTcKhacDef As String = ""
    Public Property DB As ConnectData = duLieuLamViec_

    Protected WithEvents dtgHoaDon As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}
    Protected WithEvents btnThucHien As New Button With {.AutoSize = True}
    Protected WithEvents btnThoat As New Button With {.Text = "Thoát", .AutoSize = True, .DialogResult = DialogResult.Cancel}

    Public Sub New(ByVal mode As UsageModes, ByVal noiSuDung As NoiSuDungs, Optional ByVal maKCB As String = "")
        Me.UsageMode = mode
        Me.NoiSuDung = noiSuDung
        Me.MaKCB = maKCB
        Text = If(mode = UsageModes.ThayThe, "Thay thế hóa đơn điện tử", "Điều chỉnh hóa đơn điện tử")
        btnThucHien.Text = If(mode = UsageModes.ThayThe, "Thay thế", "Điều chỉnh")
        Size = New Size(800, 300)
        Dim fpn As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True, .FlowDirection = FlowDirection.RightToLeft}
        fpn.Controls.AddRange({btnThoat, btnThucHien})
        Controls.Add(dtgHoaDon)
        Controls.Add(fpn)
        CancelButton = btnThoat
    End Sub

    Private ReadOnly Property TbName As String
        Get
            Return If(NoiSuDung = NoiSuDungs.ThuChiKhac, "thuchikhac", "thuchi")
        End Get
    End Property

    Private ReadOnly Property MaThuChi As Integer
        Get
            Return If(NoiSuDung = NoiSuDungs.ThuChiKhac, MaThuChiKhacDef, MaThuChiDef)
        End Get
    End Property

    ''' <summary>Loads the slip maThuChi and its invoice into the grid.</summary>
    Public Function NapHoaDonChiTien(ByVal maThuChi As Integer, ByVal baoLoi As Boolean) As Boolean
        Dim msg = ""
        dtgHoaDon.DataSource = DB.LayBangThamSo("SELECT * FROM " & TbName & " WHERE mathuchi = @mathuchi", msg, "mathuchi", SqlDbType.Int, maThuChi)
        If baoLoi AndAlso Not String.IsNullOrEmpty(msg) Then ModMsgBox.MsgBox(msg, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return String.IsNullOrEmpty(msg)
    End Function

    ''' <summary>Sends the adjustment / replacement of the slip's invoice; False with msg when the service or the slip refuses.</summary>
    Public Function ThucHien(ByRef msg As String) As Boolean
        Return ModHDDT.XuatHoaDon(DB, TbName, MaThuChi, If(UsageMode = UsageModes.ThayThe, "thaythe", "dieuchinh"), msg)
    End Function

    Private Sub frmDieuChinhHoaDon_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        NapHoaDonChiTien(MaThuChi, True)
    End Sub

    Private Sub btnThucHien_Click(sender As Object, e As EventArgs) Handles btnThucHien.Click
        Dim msg = ""
        If ThucHien(msg) Then
            NapHoaDonChiTien(MaThuChi, True)
            DialogResult = DialogResult.OK
        Else
            ModMsgBox.MsgBox(msg, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
End Class

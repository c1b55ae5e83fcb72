' Stand-in for ThanhToanKhongTienMat.dll, the bank's cashless / QR billing service (MB Bank, VietQR).
' There is no bank here: a QR is a plain picture carrying the slip number, and every slip answers UNPAID.
' Only a test's own call (DatDaThanhToan) may mark a slip paid; nothing in the program calls it.
Imports System.Drawing

Public Class getQRDong
    Public Const UNPAID As String = "UNPAID"
    Public Const PAID As String = "PAID"
    Private Shared ReadOnly _daThanhToan As New HashSet(Of String)

    ''' <summary>The picture the bank would return for the slip (here: the slip number drawn on white).</summary>
    Public Shared Function getQRNamA(sophieu As String, msg As String, manganhang As Integer) As Image
        Dim bmp As New Bitmap(300, 300)
        Using g = Graphics.FromImage(bmp), f As New Font(FontFamily.GenericMonospace, 14)
            g.Clear(Color.White)
            g.DrawRectangle(Pens.Black, 10, 10, 279, 279)
            g.DrawString("QR " & manganhang & vbCrLf & sophieu, f, Brushes.Black, 20, 130)
        End Using
        Return bmp
    End Function

    ''' <summary>The QR with the billing state of the slip: keys sophieu, manganhang, trangthai (UNPAID/PAID), qr.</summary>
    Public Shared Function getQRDong_New(sophieu As String, msg As String, manganhang As Integer) As Dictionary(Of String, Object)
        Return New Dictionary(Of String, Object) From {{"sophieu", sophieu}, {"manganhang", manganhang},
            {"trangthai", TrangThai(sophieu)}, {"qr", getQRNamA(sophieu, msg, manganhang)}}
    End Function

    ''' <summary>Billing state of a slip: UNPAID unless a test marked it paid.</summary>
    Public Shared Function TrangThai(sophieu As String) As String
        SyncLock _daThanhToan
            Return If(_daThanhToan.Contains(sophieu), PAID, UNPAID)
        End SyncLock
    End Function

    ''' <summary>For tests only: marks the slip paid, as the bank would after a transfer.</summary>
    Public Shared Sub DatDaThanhToan(sophieu As String)
        SyncLock _daThanhToan
            _daThanhToan.Add(sophieu)
        End SyncLock
    End Sub
End Class

Public Class QRKhongTienMat
    ''' <summary>The last slip whose QR was shown (read by tests).</summary>
    Public Shared Property SoPhieuDaHien As String

    ''' <summary>Shows the slip's QR in a window that does not block (the customer scans it; the state stays UNPAID).</summary>
    Public Shared Sub genAndShowQR(sophieutc As String)
        SoPhieuDaHien = sophieutc
        Dim frm As New System.Windows.Forms.Form With {.Text = "QR " & sophieutc & " - " & getQRDong.TrangThai(sophieutc),
            .ClientSize = New Size(300, 300), .ShowInTaskbar = False}
        frm.Controls.Add(New System.Windows.Forms.PictureBox With {.Dock = System.Windows.Forms.DockStyle.Fill,
            .Image = getQRDong.getQRNamA(sophieutc, "", 0)})
        frm.Show()
    End Sub
End Class

''' <summary>
''' The bank's cashless payment window of a slip (opened by LrSystemCore.WThanhToanKhongThienMat): shows the slip's QR
''' and its billing state; "Kiểm tra" asks the state again. It answers OK only once the slip is PAID (never, unless a
''' test marked it), else Cancel.
''' </summary>
Public Class frmThanhToanKhongTienMat
    Inherits System.Windows.Forms.Form
    Public ReadOnly Property SoPhieu As String
    Protected lblTrangThai As New System.Windows.Forms.Label With {.Dock = System.Windows.Forms.DockStyle.Bottom, .Height = 24}
    Protected WithEvents btnKiemTra As New System.Windows.Forms.Button With {.Text = "Kiểm tra", .Dock = System.Windows.Forms.DockStyle.Bottom}

    Public Sub New(ByVal ma As Object, ByVal soPhieu As String, ByVal laChi As Boolean, Optional ByVal khac As Boolean = False)
        Me.SoPhieu = soPhieu
        Text = "Thanh toán không tiền mặt - " & soPhieu
        ClientSize = New Size(300, 360)
        Controls.Add(New System.Windows.Forms.PictureBox With {.Dock = System.Windows.Forms.DockStyle.Fill, .Image = getQRDong.getQRNamA(soPhieu, "", 0)})
        Controls.Add(lblTrangThai)
        Controls.Add(btnKiemTra)
        KiemTra()
    End Sub

    ''' <summary>Asks the billing state; PAID closes the window with OK.</summary>
    Public Function KiemTra() As String
        Dim tt = getQRDong.TrangThai(SoPhieu)
        lblTrangThai.Text = tt
        If tt = getQRDong.PAID AndAlso Visible Then DialogResult = System.Windows.Forms.DialogResult.OK
        Return tt
    End Function

    Private Sub btnKiemTra_Click(sender As Object, e As EventArgs) Handles btnKiemTra.Click
        KiemTra()
    End Sub
End Class

''' <summary>The bank's cashless window of a fee slip (chi hộ), opened by LrSystemCore.WChiHoKhongThienMat.</summary>
Public Class frmChiHoKhongTienMat
    Inherits frmThanhToanKhongTienMat
    Public Sub New(ByVal ma As Object, ByVal soPhieu As String)
        MyBase.New(ma, soPhieu, True)
    End Sub
End Class

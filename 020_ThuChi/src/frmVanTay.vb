''' <summary>What frmVanTay does with the fingerprint.</summary>
Public Enum TrangThaiVanTay
    KySo = 1
    HuyKy = 2
End Enum

''' <summary>The result frmVanTay leaves in KetQuaKy.</summary>
Public Enum ReKyVanTay
    ChuaKy = 0
    KySoSuccess = 1
    KySoFail = 2
    HuyKySuccess = 3
    HuyKyFail = 4
End Enum

''' <summary>
''' Fingerprint signing of a slip: once shown it asks the fingerprint reader (LrKyVanTay.dll, through
''' PrintSupport.DynKyVanTayHelper) to sign (or unsign) the slip keyPhieu of form maPhieu, leaves the result in KetQuaKy
''' and closes.
''' </summary>
Public Class frmVanTay
    Inherits Form

    Public ReadOnly Property MaKCB As String
    Public ReadOnly Property MaPhieu As String
    Public ReadOnly Property KeyPhieu As String
    Public ReadOnly Property TrangThai As TrangThaiVanTay
    Public Property KetQuaKy As ReKyVanTay = ReKyVanTay.ChuaKy
    ''' <summary>The reader's error, when it could not be reached.</summary>
    Public Property Loi As String = ""

    Public Sub New(ByVal maKCB As String, ByVal maPhieu As String, ByVal keyPhieu As String, ByVal trangThai As TrangThaiVanTay)
        Me.MaKCB = maKCB : Me.MaPhieu = maPhieu : Me.KeyPhieu = keyPhieu : Me.TrangThai = trangThai
        Text = "Vân tay"
        StartPosition = FormStartPosition.CenterParent
        Size = New Size(300, 120)
    End Sub

    ''' <summary>Asks the reader; the result goes to KetQuaKy.</summary>
    Public Function ThucHien() As ReKyVanTay
        Try
            If TrangThai = TrangThaiVanTay.HuyKy Then
                KetQuaKy = If(PrintSupport.DynKyVanTayHelper.HuyKyVanTay(MaKCB, MaPhieu, KeyPhieu), ReKyVanTay.HuyKySuccess, ReKyVanTay.HuyKyFail)
            Else
                KetQuaKy = If(PrintSupport.DynKyVanTayHelper.KyVanTay(MaKCB, MaPhieu, KeyPhieu), ReKyVanTay.KySoSuccess, ReKyVanTay.KySoFail)
            End If
        Catch ex As Exception
            Loi = ex.Message
            KetQuaKy = If(TrangThai = TrangThaiVanTay.HuyKy, ReKyVanTay.HuyKyFail, ReKyVanTay.KySoFail)
        End Try
        Return KetQuaKy
    End Function

    Private Sub frmVanTay_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ThucHien()
        DialogResult = If(KetQuaKy = ReKyVanTay.KySoSuccess OrElse KetQuaKy = ReKyVanTay.HuyKySuccess, DialogResult.OK, DialogResult.Abort)
    End Sub
End Class

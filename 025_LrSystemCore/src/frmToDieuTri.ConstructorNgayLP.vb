' Builds the treatment form with the designer's controls, then stores every constructor argument
' in the form's fields and properties so later code can read the visit, treatment, warehouse type,
' billing and date settings.
Imports LrBilingual.ModBilingual
Imports LrHelpers
Imports LrHelpers.frmHelperDmcb
Imports LrHelpers.frmHelperDmcbNangCao

Imports LrHelpersKySo
Imports LrHelpersKySo.KySoEmr

Partial Public Class frmToDieuTri
    Inherits Form

    Private iLoaiKhoXuat_ As LoaiKhoXuat = LoaiKhoXuat.None ' Loại kho xuất

    ''' <summary>
    ''' sMaKcb must not be Nothing because it is trimmed; a blank or whitespace-only code falls back
    ''' to ModSystem.sMakcbLink.
    ''' </summary>
    Public Sub New(ByVal sMaKcb As String, _
                        ByVal iMaKhamBenh As Long, _
                        ByVal iMaDieuTri As Long, _
                        ByVal iLoaiKhoXuat As Integer, _
                        ByVal bPhongMo As Boolean, _
                        ByVal iMaCTPT As Long, _
                        ByVal bTieuHao As Boolean, _
                        ByVal bNoiTru As Boolean, _
                        ByVal iKieuKe As KeYLenh, _
                        ByVal iMaThanhToan As Long, _
                        ByVal bThuoc As Boolean, _
                        ByVal bNgoaiGio As Boolean, _
                        ByVal dNgayLP As DateTime)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.LrMaKcb = If(sMaKcb.Trim = "", ModSystem.sMakcbLink, sMaKcb)
        Me.LrMaKhamBenh = iMaKhamBenh
        Me.LrMaDieuTri = iMaDieuTri
        ' The Integer argument is converted to the LoaiKhoXuat enum here, replacing the None
        ' default.
        Me.iLoaiKhoXuat_ = iLoaiKhoXuat
        Me.bPhongMo_ = bPhongMo
        Me.LrMaCTPT = iMaCTPT
        Me.LrTieuHao = bTieuHao
        Me.LrNoiTru = bNoiTru
        Me.iKieuKe_ = iKieuKe
        Me.bNgoaiGio_ = bNgoaiGio
        Me.iMaThanhToan_ = iMaThanhToan
        Me.LrThuoc = bThuoc
        Me.LrNgayLP = dNgayLP
    End Sub

End Class

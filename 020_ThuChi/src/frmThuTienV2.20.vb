Imports LrEnums
Imports LrHelpers
Imports LrQuyen
Imports LrSystem30
Imports LrSystemCore
Imports LrThietLap
Imports LrHelpersKySo
Imports LrKyVanTay


Partial Public Class frmThuTienV2
    Inherits System.Windows.Forms.Form

    Public Enum ViewModes
        ''' <summary>
        ''' Mirrors Views, so values convert unchanged.
        ''' </summary>
        LapPhieu = Views.LapPhieu
        XemPhieu = Views.XemPhieu
    End Enum

#Region "Enumerator"
    Protected Friend Enum Views
        LapPhieu = 1 : XemPhieu = 2
    End Enum
    Protected Friend Enum KieuChiTiets
        MauIn = 1 : LuoiChiTiet = 2
    End Enum
    Protected Friend Enum ChonTongChiPhis
        TongChiPhi = 1 : TongSauTru = 2
    End Enum
    Protected Friend Enum Datas
        DanhMuc = 1
        ThongTinHC = 2
        DuLieuTienBN = 4
        ThongTinThuChi = 8
        DanhSachPhieu = 16
        DortalorPhieu = 32
        ChiTietPhieu = 64
        TrangThaiBN = 128
        TrangThaiPhieu = 256
        NguonTien = 512
        ChiPhiChuaThu = 1024
        ''' <summary>
        ''' Shares bit 512 with NguonTien, so both names select the same group.
        ''' </summary>
        MacDinhTien = 512
        ''' <summary>
        ''' Totals 2046 and leaves out DanhMuc (1), so catalogues load only when requested
        ''' separately.
        ''' </summary>
        TatCa = 2 Or 4 Or 8 Or 16 Or 32 Or 64 Or 128 Or 256 Or 512 Or 1024
        ''' <summary>
        ''' TatCa without DanhSachPhieu (16), giving 2030.
        ''' </summary>
        TatCaLapPhieu = 2 Or 4 Or 8 Or 32 Or 64 Or 128 Or 256 Or 512 Or 1024
        TatCaXemPhieu = TatCa
    End Enum

#End Region
End Class

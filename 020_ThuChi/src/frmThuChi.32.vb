Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports LrControls
Imports LrEnums.Enums.EnumPhieuThuChis
Imports LrEnums.Enums.EnumThietLaps
Imports LrKyVanTay
Imports LrSystem
Imports LrSystemCore.IO
Imports System.Runtime.InteropServices
Imports LrSystemCore

Partial Public Class frmThuChi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' MacDinh is 0, so an unset value reads as MacDinh.
    ''' </summary>
    Enum LuuLuons
        MacDinh
        Co
        Khong
    End Enum
    ''' <summary>
    ''' No member is 0, so an unassigned value matches no named option.
    ''' </summary>
    Protected Friend Enum LoaiTienTraLais
        TinhTrenTienPhieu = 1
        TinhTrenThucTeBnPhaiNop = 2
    End Enum
    ''' <summary>
    ''' Each member is a separate power of two, so members can be joined with Or and tested with
    ''' And. A new member needs the next free bit, 8192.
    ''' </summary>
    Protected Friend Enum Datas
        ThongTinHC = 1
        DuLieuTienBN = 2
        ThongTinThuChi = 4
        DanhSachPhieu = 8
        DortalorPhieu = 16
        KhoanChuaThu = 32
        ChiTietPhieu = 64
        TrangThaiBN = 128
        TrangThaiPhieu = 256
        MacDinhTien = 512
        ChiPhiChuaThu = 1024
        NguonTien = 2048
        GoiChiPhiDeThu = 4096

        ''' <summary>
        ''' TrangThaiPhieu (256) is left out of every combined set, so it reloads only when
        ''' requested on its own. TatCa = 8191 - 256 = 7935.
        ''' </summary>
        TatCa = Datas.ThongTinHC Or Datas.DuLieuTienBN Or _
                 Datas.ThongTinThuChi Or Datas.DanhSachPhieu Or _
                 Datas.DortalorPhieu Or Datas.KhoanChuaThu Or Datas.ChiTietPhieu Or _
                 Datas.TrangThaiBN Or Datas.MacDinhTien Or _
                 Datas.ChiPhiChuaThu Or Datas.NguonTien Or Datas.GoiChiPhiDeThu
        ''' <summary>
        ''' Unlike TatCa, this set omits DanhSachPhieu and ChiPhiChuaThu. TatCaXemCpChuaThu instead
        ''' omits DanhSachPhieu and ChiTietPhieu.
        ''' </summary>
        TatCaLapPhieu = Datas.ThongTinHC Or Datas.DuLieuTienBN Or _
                 Datas.ThongTinThuChi Or _
                 Datas.DortalorPhieu Or Datas.KhoanChuaThu Or Datas.ChiTietPhieu Or _
                 Datas.TrangThaiBN Or Datas.MacDinhTien Or _
                 Datas.NguonTien Or Datas.GoiChiPhiDeThu
        TatCaXemPhieu = Datas.ThongTinHC Or Datas.DuLieuTienBN Or _
                 Datas.ThongTinThuChi Or Datas.DanhSachPhieu Or _
                 Datas.DortalorPhieu Or Datas.KhoanChuaThu Or Datas.ChiTietPhieu Or _
                 Datas.TrangThaiBN Or Datas.MacDinhTien Or _
                 Datas.NguonTien Or Datas.GoiChiPhiDeThu
        TatCaXemCpChuaThu = Datas.ThongTinHC Or Datas.DuLieuTienBN Or _
                 Datas.ThongTinThuChi Or _
                 Datas.DortalorPhieu Or Datas.KhoanChuaThu Or _
                 Datas.TrangThaiBN Or Datas.MacDinhTien Or _
                 Datas.ChiPhiChuaThu Or Datas.NguonTien Or Datas.GoiChiPhiDeThu
    End Enum

    ''' <summary>
    ''' These are powers of two, like Datas, so views can be combined with Or.
    ''' </summary>
    Protected Friend Enum Views
        LapPhieu = 1
        XemPhieu = 2
        XemCpChuaThu = 4
    End Enum

    Protected Friend Enum SinhSoHds
        SinhKhiLuu = 0
        SinhSoHdKhiThem = 1
        SinhCaSeltaroKhiThem = 2
    End Enum

    Protected Friend Enum ChonTongChiPhis
        TongChiPhi = 1
        TongSauTru = 2
    End Enum

    Protected Enum MaDangTCs
        NgoaiTru = 0
        NoiTru = 1
        NgoaiTruDtNgoaiTru = 2
        NoiTruDtNgoaiTru = 3
    End Enum

End Class

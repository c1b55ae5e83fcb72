' Declares the nested enums, key classes and small properties that the rest of the frmThuChi
' partial form refers to. Datas is a bit set: its base members are separate powers of two, the
' TatCa members OR them into groups, and the later aliases map a named source to the flags it
' touches. AddParamKeys, KeyMiniCfgs and CfgKeys hold the string keys for parameter dictionaries
' and saved settings. grdThu and hasShowModal expose existing form state under other names.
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
    ''' MacDinh gets the implicit value 0, so an unset LuuLuons variable reads as MacDinh; Co and
    ''' Khong are 1 and 2.
    ''' </summary>
    Enum LuuLuons
        MacDinh
        Co
        Khong
    End Enum
    ''' <summary>
    ''' Numbering starts at 1, so a default value of 0 matches neither member.
    ''' </summary>
    Protected Friend Enum LoaiTienTraLais
        TinhTrenTienPhieu = 1
        TinhTrenThucTeBnPhaiNop = 2
    End Enum
    ''' <summary>
    ''' Each base value is its own bit, from 1 up to 4096, so groups combine with Or and a single
    ''' part is tested with And, for example (x And Datas.NguonTien) &lt;&gt; 0.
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
        ''' ORs every base flag except TrangThaiPhieu, giving 7935; all thirteen flags together
        ''' would be 8191.
        ''' </summary>
        TatCa = Datas.ThongTinHC Or Datas.DuLieuTienBN Or _
                 Datas.ThongTinThuChi Or Datas.DanhSachPhieu Or _
                 Datas.DortalorPhieu Or Datas.KhoanChuaThu Or Datas.ChiTietPhieu Or _
                 Datas.TrangThaiBN Or Datas.MacDinhTien Or _
                 Datas.ChiPhiChuaThu Or Datas.NguonTien Or Datas.GoiChiPhiDeThu
        ''' <summary>
        ''' TatCa minus DanhSachPhieu and ChiPhiChuaThu: 7935 - 8 - 1024 = 6903.
        ''' </summary>
        TatCaLapPhieu = Datas.ThongTinHC Or Datas.DuLieuTienBN Or _
                 Datas.ThongTinThuChi Or _
                 Datas.DortalorPhieu Or Datas.KhoanChuaThu Or Datas.ChiTietPhieu Or _
                 Datas.TrangThaiBN Or Datas.MacDinhTien Or _
                 Datas.NguonTien Or Datas.GoiChiPhiDeThu
        ''' <summary>
        ''' TatCa minus ChiPhiChuaThu only, giving 6911.
        ''' </summary>
        TatCaXemPhieu = Datas.ThongTinHC Or Datas.DuLieuTienBN Or _
                 Datas.ThongTinThuChi Or Datas.DanhSachPhieu Or _
                 Datas.DortalorPhieu Or Datas.KhoanChuaThu Or Datas.ChiTietPhieu Or _
                 Datas.TrangThaiBN Or Datas.MacDinhTien Or _
                 Datas.NguonTien Or Datas.GoiChiPhiDeThu
        ''' <summary>
        ''' TatCa minus DanhSachPhieu and ChiTietPhieu: 7935 - 8 - 64 = 7863.
        ''' </summary>
        TatCaXemCpChuaThu = Datas.ThongTinHC Or Datas.DuLieuTienBN Or _
                 Datas.ThongTinThuChi Or _
                 Datas.DortalorPhieu Or Datas.KhoanChuaThu Or _
                 Datas.TrangThaiBN Or Datas.MacDinhTien Or _
                 Datas.ChiPhiChuaThu Or Datas.NguonTien Or Datas.GoiChiPhiDeThu
        ''' <summary>The names the other pieces load under, each joined to the group it loads.</summary>
        MacDinhThu = MacDinhTien
        ''' <summary>
        ''' These aliases share numeric values with base members or groups, so Enum.ToString on such
        ''' a value may return any of the matching names.
        ''' </summary>
        MacDinhChi = MacDinhTien
        Active = TatCa
        treeMTC_face = TatCaLapPhieu
        ''' <summary>
        ''' 16 + 64 + 32 + 512 + 2048 = 2672.
        ''' </summary>
        uc_DeNghi_TamUng_KE = DortalorPhieu Or ChiTietPhieu Or KhoanChuaThu Or MacDinhTien Or NguonTien
        LayThongTinPhieuThuChi = DortalorPhieu Or ChiTietPhieu Or NguonTien
        ChiTietDichVu = DortalorPhieu
        KetQuaXN = DanhSachPhieu
        PhongBan = DortalorPhieu
        ThuocDVKT = ChiTietPhieu
        HSBA = ThongTinHC
        ChiTietDieuTri = DuLieuTienBN
        PhieuKham = TrangThaiBN
        ''' <summary>
        ''' 4 + 32 = 36.
        ''' </summary>
        PhieuDieuTri = ThongTinThuChi Or KhoanChuaThu
        ''' <summary>
        ''' 512 + 2048 + 4096 = 6656.
        ''' </summary>
        ChiDinhDichVu = MacDinhTien Or NguonTien Or GoiChiPhiDeThu
        DsThanhToan = TatCaLapPhieu
        MoKhoaPhieuHddt = DortalorPhieu
        BaoBenhNhanCoNo = DuLieuTienBN
        ''' <summary>
        ''' KhoaPhieu is the only alias that maps to TrangThaiPhieu, a bit that TatCa does not
        ''' include.
        ''' </summary>
        KhoaPhieu = TrangThaiPhieu
        DsThuTienDanhMucDoanhThu = DanhSachPhieu
        ThuTienPhanTuyen = DanhSachPhieu
        Khams = ThongTinHC
        ThuChi = DortalorPhieu
        ThuChiCt = ChiTietPhieu
        TongChi = DuLieuTienBN
    End Enum

    ''' <summary>Keys of the AddParams / dicParams dictionaries the automation calls pass in.</summary>
    Public Class AddParamKeys
        ''' <summary>
        ''' Each key's text matches its field name, and dictionary lookups depend on this exact
        ''' text.
        ''' </summary>
        Public Shared MaHinhThucTT As String = "MaHinhThucTT"
        Public Shared DsMaThanhToanCT As String = "DsMaThanhToanCT"
        Public Shared NoiDungTuDong As String = "NoiDungTuDong"
        Public Shared Alert As String = "Alert"
        Public Shared TinhLaiTien As String = "TinhLaiTien"
        Public Shared LuuLuon As String = "LuuLuon"
        Public Shared DoHide As String = "DoHide"
        Public Shared KhongKtQuyen As String = "KhongKtQuyen"
    End Class

    ''' <summary>Keys of the screen's saved options (as frmThuTienV2's).</summary>
    Protected Class KeyMiniCfgs
        ''' <summary>
        ''' The stored key is the string value, not the field name, as with MacDinh → "chkMacDinh";
        ''' changing a value means settings saved under the old key are no longer read.
        ''' </summary>
        Public Shared ChkTuDongIn As String = "chkTuDongIn"
        Public Shared CbxTuDongIn As String = "cbxTuDongIn"
        Public Shared TuDongXuatHdSauLuu As String = "tuDongXuatHdSauLuu"
        Public Shared MacDinh As String = "chkMacDinh"
        Public Shared ChkTdTachPhieu As String = "chkTdTachPhieu"
        Public Shared NhoLoaiChiPhi As String = "nhoLoaiChiPhi"
        Public Shared LoaiChiPhiThu As String = "loaiChiPhiThu"
    End Class

    ''' <summary>The receipt's cost grouper (grgChiTiet), under the name the save code reads.</summary>
    Private ReadOnly Property grdThu As GridGrouper
        Get
            ' Returns the same grgChiTiet instance, so changes made through grdThu affect that
            ' grouper directly.
            Return grgChiTiet
        End Get
    End Property

    Protected Class CfgKeys
        Public Shared Property ShowMoreInfo As String = "ShowMoreInfo"
        Public Shared Property SpliterDistance As String = "SpliterDistance"
    End Class

    ''' <summary>True while this window is shown as a modal dialog.</summary>
    Public ReadOnly Property hasShowModal As Boolean
        Get
            ' Form.Modal is True only when the form was opened with ShowDialog.
            Return Modal
        End Get
    End Property

    Protected Friend Enum Views
        ''' <summary>
        ''' Values 1, 2 and 4 are distinct bits, like the base members of Datas.
        ''' </summary>
        LapPhieu = 1
        XemPhieu = 2
        XemCpChuaThu = 4
    End Enum

    Protected Friend Enum SinhSoHds
        ''' <summary>
        ''' SinhKhiLuu is 0, so it is the value of an unset SinhSoHds.
        ''' </summary>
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

Namespace LrHelperCore

    ''' <summary>
    ''' The library's TinhTienBNOptions under the names the screens pass: each is a plain
    ''' recalculation (MacDinh) unless its name asks for one of the library's options.
    ''' </summary>
    Public Enum TinhTienBNOptions
        ''' <summary>
        ''' Each member takes the numeric value of a ThanhToanCore option, so converting it by value
        ''' gives back that library member.
        ''' </summary>
        MacDinh = ThanhToanCore.TinhTienBNOptions.MacDinh
        TinhLai_XoaThietLapChenh = ThanhToanCore.TinhTienBNOptions.XoaThietLapCoTienChenh
        DaThu = ThanhToanCore.TinhTienBNOptions.TinhLaiCtDaThu
        ''' <summary>
        ''' Every name from here to the end equals MacDinh, and VB allows duplicate values. ToString
        ''' on such a value may therefore give any name that shares it, and comparing two of these
        ''' names always gives equal.
        ''' </summary>
        CapNhatChiPhiThayDoi = MacDinh
        CapNhatDb = MacDinh
        Cap_nhat_gia_tri_cac_dong_chi_phi = MacDinh
        ExecAtLine = MacDinh
        GhiCapNhat = MacDinh
        KhongChay_LayDsChiPhiThayDoi = MacDinh
        KhongTriGia = MacDinh
        LuuKetQua = MacDinh
        MotBN = MacDinh
        NoReload = MacDinh
        ReTinhTien = MacDinh
        TinhHoaDon = MacDinh
        TinhLaiTien = MacDinh
        TinhNgoaiTruChuaLam = MacDinh
        Tt = MacDinh
        eChuyenKhoa = MacDinh
        notsoluong = MacDinh
    End Enum

    ''' <summary>
    ''' DisplayedText sets the label a list shows for each choice. KoKiemTra has no label, carries
    ''' Bindable(False), and maps to the library's TatCa.
    ''' </summary>
    Public Enum GetDsBnThanhToans
        <CommonComponents.DisplayedText("Bệnh nhân chưa thanh toán")>
        ChuaThanhToan = ThanhToanCore.GetDsBnThanhToans.ChuaThanhToan
        <CommonComponents.DisplayedText("Bệnh nhân đã thanh toán")>
        DaThanhToan = ThanhToanCore.GetDsBnThanhToans.DaThanhToan
        <System.ComponentModel.Bindable(False)>
        KoKiemTra = ThanhToanCore.GetDsBnThanhToans.TatCa
    End Enum

    ''' <summary>The library's ThanhToanOptions under the names the batch and tool screens pass.</summary>
    Public Enum ThanhToanOptions
        MacDinh = ThanhToanCore.ThanhToanOptions.MacDinh
        ThanhToanNgoaiTru = ThanhToanCore.ThanhToanOptions.ThanhToanVpNgTru
        KetThucKhamBenh = ThanhToanCore.ThanhToanOptions.TuDongKetThucKB
        KhongBatBuocKham = ThanhToanCore.ThanhToanOptions.KhongKTraVpNgTruChuaKham
        SoChayLapTrinh = ThanhToanCore.ThanhToanOptions.ThanhToanLai
        ''' <summary>
        ''' Only the first five names carry distinct library options. These last three equal
        ''' MacDinh, so passing them asks for no option.
        ''' </summary>
        SuaChiPhiKhongLuuVet = MacDinh
        Mac_ReadOnlyThanhToanVpngt = MacDinh
        ChiDanhCho_SpThanhToanBN = MacDinh
    End Enum

    ''' <summary>The library's LayTienBNOptions under the names the screens pass.</summary>
    Public Enum LayTienBNOptions
        MacDinh = ThanhToanCore.LayTienBNOptions.MacDinh
        None = MacDinh
        ChiTheoMaKCB = MacDinh
        TIENTHANHTOAN = MacDinh
        ''' <summary>
        ''' TINHLAI and its alias ChiTheoMaKCB_TinhLaiTien are the only names that carry the
        ''' library's TinhLaiTien. The other four names are MacDinh.
        ''' </summary>
        TINHLAI = ThanhToanCore.LayTienBNOptions.TinhLaiTien
        ChiTheoMaKCB_TinhLaiTien = TINHLAI
    End Enum

    ''' <summary>
    ''' With a single member, screens can only pass the library's MacDinh here.
    ''' </summary>
    Public Enum ChuyenKhoanOptions
        None = ThanhToanCore.ChuyenKhoanOptions.MacDinh
    End Enum

    ''' <summary>
    ''' Unlike most enums above, each of these three names maps to its own library member.
    ''' </summary>
    Public Enum KiemTraTruocTTOptions
        MacDinh = ThanhToanCore.KiemTraTruocTTOptions.MacDinh
        KhongKiemTraTraDo = ThanhToanCore.KiemTraTruocTTOptions.KhongKiemTraTraDo
        KiemTraKhiThanhToan = ThanhToanCore.KiemTraTruocTTOptions.KiemTraKhiThanhToan
    End Enum

End Namespace

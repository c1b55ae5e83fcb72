Imports LrSystemCore
Imports LrHelperCore

''' <summary>
''' The screens of the parts in the build: the form class and how the program creates it. A screen that takes a
''' patient code gets the current patient (ModSystem.sMakcbLink).
''' </summary>
Public Module ModManHinh
    ''' <summary>
    ''' Builds a new dictionary on every call, keyed by the form's Type, with each value a factory
    ''' that creates the form. frmMainNew.DanhSachManHinh calls it and re-keys the entries by the
    ''' simple class name, ignoring case. Two classes that share a name in different namespaces
    ''' therefore keep only the one listed later. Each factory reads ModSystem.sMakcbLink when it is
    ''' invoked, not when the dictionary is built. A screen opened after the current patient changes
    ''' gets the new code.
    ''' </summary>
    Public Function CacManHinh() As Dictionary(Of Type, Func(Of Form))
        ' The collection initializer calls Add for each pair, so listing the same Type twice
        ' throws ArgumentException on every call and no screen can be listed. Literal arguments
        ' such as -1, 0 or MaLoaiTCs.ThuTien are passed unchanged each time the screen opens. Some
        ' screens get the patient code through an object initializer (With {...}). Their
        ' constructor runs before that property is set, so only code that runs later, such as the
        ' form's Load handler, sees the value. Screens that take the code as a constructor
        ' argument have it from the start.
        Return New Dictionary(Of Type, Func(Of Form)) From {
            {GetType(frmPhieuTheoDoiCNS), Function() New frmPhieuTheoDoiCNS(ModSystem.sMakcbLink)},
            {GetType(frmPhieuTheoDoiLM), Function() New frmPhieuTheoDoiLM(ModSystem.sMakcbLink)},
            {GetType(frmPhieuTheoDoiLocMau), Function() New frmPhieuTheoDoiLocMau(ModSystem.sMakcbLink)},
            {GetType(frmPhieuTheoDoiTM), Function() New frmPhieuTheoDoiTM(ModSystem.sMakcbLink)},
            {GetType(frmSuaXepPhongGiuong), Function() New frmSuaXepPhongGiuong() With {.makcb_ID = ModSystem.sMakcbLink}},
            {GetType(frmSCYK), Function() New frmSCYK()},
            {GetType(frmDuyetSuCoMoi), Function() New frmDuyetSuCoMoi()},
            {GetType(frmTinhGiuongTuDong), Function() New frmTinhGiuongTuDong(ModSystem.sMakcbLink)},
            {GetType(frmTinhGiuongTuDongMoi), Function() New frmTinhGiuongTuDongMoi(ModSystem.sMakcbLink)},
            {GetType(frmXuLyAmTon), Function() New frmXuLyAmTon()},
            {GetType(frmTaiNanThuongTich), Function() New frmTaiNanThuongTich()},
            {GetType(ThanhToan.frmThanhToan), Function() New ThanhToan.frmThanhToan()},
            {GetType(ThanhToanBHYTTuNhan.frmThanhToanBHYTTuNhan), Function() New ThanhToanBHYTTuNhan.frmThanhToanBHYTTuNhan() With {.MaKCB = ModSystem.sMakcbLink}},
            {GetType(ThanhToanVpNgoaiTru.frmThanhToanVpNgoaiTru), Function() New ThanhToanVpNgoaiTru.frmThanhToanVpNgoaiTru()},
            {GetType(ThanhToanVpNoiTru.frmThanhToanVpNoiTru), Function() New ThanhToanVpNoiTru.frmThanhToanVpNoiTru()},
            {GetType(ThanhToanXa.frmThanhToanXa), Function() New ThanhToanXa.frmThanhToanXa()},
            {GetType(ThietLapChenh.frmThietLapChenh), Function() New ThietLapChenh.frmThietLapChenh()},
            {GetType(ThietLapPhuThu.frmThietLapPhuThu), Function() New ThietLapPhuThu.frmThietLapPhuThu()},
            {GetType(frmThongTinYLenh), Function() New frmThongTinYLenh(ModSystem.sMakcbLink)},
            {GetType(ThuChi.frmThuChi), Function() New ThuChi.frmThuChi(MaLoaiTCs.ThuTien)},
            {GetType(ThuChi.frmThuTienV2), Function() New ThuChi.frmThuTienV2()},
            {GetType(ThuChi.frmDsDeNghiTamUng), Function() New ThuChi.frmDsDeNghiTamUng()},
            {GetType(ThuChi.frmChonGoiDeThu), Function() New ThuChi.frmChonGoiDeThu(ModSystem.sMakcbLink)},
            {GetType(ThuChiKhac.frmThuChiKhac), Function() New ThuChiKhac.frmThuChiKhac()},
            {GetType(frmThuThuatLam), Function() New frmThuThuatLam()},
            {GetType(frmMayPTTT), Function() New frmMayPTTT(-1)},
            {GetType(frmQuanLyAnhLuocDo), Function() New frmQuanLyAnhLuocDo()},
            {GetType(frmToDieuTri), Function() New frmToDieuTri(ModSystem.sMakcbLink)},
            {GetType(frmDV24hChuaLam), Function() New frmDV24hChuaLam()},
            {GetType(frmThuocDieuTriVetThuongTaiPhat), Function() New frmThuocDieuTriVetThuongTaiPhat(ModSystem.sMakcbLink)},
            {GetType(ThuChiTheoDoan.frmNhapDuLieu), Function() New ThuChiTheoDoan.frmNhapDuLieu(CInt(MaLoaiTCs.Thu))},
            {GetType(frmTongHopBanLe), Function() New frmTongHopBanLe()},
            {GetType(TongHopThuChi.frmTongHopThuChi), Function() New TongHopThuChi.frmTongHopThuChi()},
            {GetType(TongHopThuChi.frmChotSoQuy), Function() New TongHopThuChi.frmChotSoQuy()},
            {GetType(TongHopThuChiKhac.frmTongHopThuChiKhac), Function() New TongHopThuChiKhac.frmTongHopThuChiKhac()},
            {GetType(ToolThanhToan.frmToolThanhToan), Function() New ToolThanhToan.frmToolThanhToan()},
            {GetType(TraCuuBnTreo.frmTraCuuBnTreo), Function() New TraCuuBnTreo.frmTraCuuBnTreo()},
            {GetType(frmTraCuuThucHien), Function() New frmTraCuuThucHien()},
            {GetType(frmThongTinBoSung), Function() New frmThongTinBoSung(0)},
            {GetType(frmDoicode), Function() New frmDoicode()},
            {GetType(frmDinhKemPDF), Function() New frmDinhKemPDF() With {.MaKCB = ModSystem.sMakcbLink}},
            {GetType(frmLocChayLai), Function() New frmLocChayLai()},
            {GetType(frmLapKQXetNghiemV2), Function() New frmLapKQXetNghiemV2()},
            {GetType(frmTraLaiThuocVatTu), Function() New frmTraLaiThuocVatTu()},
            {GetType(frmTongHopTraLai), Function() New frmTongHopTraLai()},
            {GetType(frmTraVoThuoc), Function() New frmTraVoThuoc()},
            {GetType(frmTraLaiDichVu), Function() New frmTraLaiDichVu()},
            {GetType(frmTongHopTraVo), Function() New frmTongHopTraVo()},
            {GetType(frmTraCuuTon), Function() New frmTraCuuTon()},
            {GetType(frmTraTonVeKho), Function() New frmTraTonVeKho()},
            {GetType(frmTraVoPhieuDuTru), Function() New frmTraVoPhieuDuTru()},
            {GetType(XemGiaDichVu.frmXemGiaDichVu), Function() New XemGiaDichVu.frmXemGiaDichVu()},
            {GetType(frmXepPhongGiuong), Function() New frmXepPhongGiuong(0, ModSystem.sMakcbLink, 0, 0, 0)},
            {GetType(frmXuatDungChung), Function() New frmXuatDungChung()},
            {GetType(frmXuatKho), Function() New frmXuatKho()}
        }
    End Function
End Module

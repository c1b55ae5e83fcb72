Namespace LrSystemCore

    ''' <summary>
    ''' The kind of work a user-trace entry (LuuVetNguoiDung) records. The first eleven keep the numbers of
    ''' ThanhToanCore.DuLieuLV; the others are the names the screens log under, numbered after them.
    ''' </summary>
    Public Enum DuLieuLV
        ''' <summary>
        ''' Every member has an explicit number, so reordering the members or inserting new ones
        ''' leaves the existing numbers unchanged. A new kind should take the next free number, 65.
        ''' </summary>
        NgoaiTru = 1
        NoiTru = 2
        Duoc = 3
        CanLamSang = 4
        ThanhToan = 5
        BaoCao = 6
        DanhMuc = 7
        HeThong = 8
        NhanSu = 9
        TaiSan = 10
        HSBA = 11
        ''' <summary>
        ''' Several kinds are close in meaning but are separate values, such as Xoa (14), XoaDuLieu
        ''' (45) and XoaDL (62), or ThuChi (31) and Thu_Chi (34). Code that compares kinds treats
        ''' each of them as different.
        ''' </summary>
        ThaoTac = 12
        Them = 13
        Xoa = 14
        Loi = 15
        PhauThuat = 16
        THUCTHI_XOA = 17
        Sua = 18
        ThemMoi = 19
        BenhNhan = 20
        ChinhSua = 21
        KhamChuaBenh = 22
        ThanhToanVpngt = 23
        NghiepVuGhi = 24
        ThanhToanXa = 25
        DuLieuCLS_CTmobs = 26
        ChinhSuaBN = 27
        Tiepnhan = 28
        Phieu = 29
        ToanVien = 30
        ThuChi = 31
        KeToan = 32
        KeKhaiLapNhat = 33
        Thu_Chi = 34
        ThayDoiDanhMuc = 35
        ThuChiTC = 36
        USR_SAVE = 37
        KHAM = 38
        ThuThuatLamngay = 39
        ''' <summary>
        ''' The brackets are not part of the name: ToString gives Delete and UPDATE, and
        ''' [Enum].Parse needs those exact texts.
        ''' </summary>
        [Delete] = 40
        CHAY_LENH = 41
        diLuuYLyenhQuarimex = 42
        [UPDATE] = 43
        SuaDuLieu = 44
        XoaDuLieu = 45
        ThayDoi = 46
        YLenh = 47
        ChotSoQuy = 48
        Cam_Thuoc = 49
        mobandudole_chitiet = 50
        GhiVetThaoTacNguoiDung = 51
        LamViec = 52
        NhapLieu = 53
        DaSua = 54
        CapNhat = 55
        ThuocVatTu = 56
        DbDieuTri = 57
        eDangKy = 58
        NhapXuat = 59
        LogFile_ = 60
        LuuVetCoDuLieu = 61
        XoaDL = 62
        DuocXuat = 63
        SeltaroChuc = 64
    End Enum

End Namespace

Namespace LrHelperCore

    ''' <summary>
    ''' Access state of a screen. The screens name the same state in many ways; every spelling they
    ''' use stands here joined to its value (aliases share one value).
    ''' </summary>
    Public Enum AccessFlags
        ' Xem (read only)
        View = 0
        ''' <summary>
        ''' Every name from View to AnTatCaLinhKien is 0 and compares equal to View; ToString on 0
        ''' may return any one of them, so store and compare the number, never the name text.
        ''' </summary>
        ViewOnly = 0
        ViewMode = 0
        [ReadOnly] = 0
        RedOnly = 0
        Read = 0
        Xem = 0
        XemPhieu = 0
        XemBenhNhan = 0
        XEM_MOI = 0
        HienThi = 0
        Normal = 0
        Free = 0
        Init = 0
        Navigation = 0
        acTimKiem = 0
        DuLieu = 0
        AnTatCaLinhKien = 0
        ' Thêm mới
        Add = 1
        ''' <summary>
        ''' Add through Opened all hold 1; Enum.Parse accepts any of these names and returns the
        ''' same value, e.g. "Themmoi" parses to Add.
        ''' </summary>
        AddNew = 1
        Insert = 1
        Insertion = 1
        InsertOrDelete = 1
        NewRecord = 1
        NewData = 1
        New_ = 1
        Create = 1
        Them = 1
        Themmoi = 1
        ThemPhieu = 1
        TaoLapPhieu = 1
        Opened = 1
        ' Sửa
        Edit = 2
        ''' <summary>
        ''' Edit through HienTatCaLinhKien all hold 2, so View, Add and Edit are the three lowest
        ''' values and state &lt;= AccessFlags.Edit is True only for them and their aliases.
        ''' </summary>
        EditOnly = 2
        EditMode = 2
        Editing = 2
        EditRecord = 2
        EditAccess = 2
        Update = 2
        Updating = 2
        Modify = 2
        ModifyRight = 2
        [Mod] = 2
        Sua = 2
        SuaBenhNhan = 2
        HienTatCaLinhKien = 2
        ' Trạng thái riêng
        AddSubDetail = 3
        ''' <summary>
        ''' From here each name has a value of its own, 3 to 14 without gaps. The values count up
        ''' and are not bits: Add Or Edit gives 3, which equals AddSubDetail, so hold one state at a
        ''' time.
        ''' </summary>
        ClonePhieu = 4
        Duplicate = 5
        Duyet = 6
        HoanTat = 7
        TraSau = 8
        Cuongphieu = 9
        Delete = 10
        Exe = 11
        Closing = 12
        Enabled = 13
        Flag1 = 14
    End Enum

    ''' <summary>
    ''' Loại phiếu thu chi: 1 thu, 2 chi, 3 tạm thu (ứng). Each spelling the screens use is an alias.
    ''' </summary>
    Public Enum MaLoaiTCs
        ''' <summary>
        ''' Only Thu, Chi and Ung carry a Description; every other name is Browsable(False) and
        ''' repeats 1, 2 or 3.
        ''' </summary>
        <System.ComponentModel.Description("Phiếu thu")> Thu = 1
        <System.ComponentModel.Browsable(False)> Thu_ = 1
        <System.ComponentModel.Browsable(False)> THU_TIEN = 1
        <System.ComponentModel.Browsable(False)> ThuTien = 1
        <System.ComponentModel.Browsable(False)> ThuTienDV = 1
        <System.ComponentModel.Browsable(False)> TienThu = 1
        <System.ComponentModel.Browsable(False)> IsThuTien = 1
        <System.ComponentModel.Browsable(False)> MaLoaiTCThu = 1
        <System.ComponentModel.Browsable(False)> mlThuDV = 1
        <System.ComponentModel.Browsable(False)> ThuVienPhi = 1
        <System.ComponentModel.Browsable(False)> ThuThanhToan = 1
        <System.ComponentModel.Browsable(False)> Thutientrongdot = 1
        <System.ComponentModel.Browsable(False)> Nopdatonghop = 1
        <System.ComponentModel.Browsable(False)> PhieuThu = 1
        <System.ComponentModel.Browsable(False)> PhieuThuCh = 1
        <System.ComponentModel.Browsable(False)> ThanhToan = 1
        <System.ComponentModel.Browsable(False)> ChoThanhToan = 1
        <System.ComponentModel.Browsable(False)> ThuChi = 1
        ''' <summary>
        ''' Chi and the names after it up to the Ung block are 2; HoanUng is 2 here but 1 in
        ''' MaLoaiPhieuChis, so a name does not carry its value across enums.
        ''' </summary>
        <System.ComponentModel.Description("Phiếu chi")> Chi = 2
        <System.ComponentModel.Browsable(False)> ChiTien = 2
        <System.ComponentModel.Browsable(False)> ChiTienDV = 2
        <System.ComponentModel.Browsable(False)> IsChiTien = 2
        <System.ComponentModel.Browsable(False)> MaLoaiTCChi = 2
        <System.ComponentModel.Browsable(False)> MaLoaiTCChiCLTH = 2
        <System.ComponentModel.Browsable(False)> ChiPhi = 2
        <System.ComponentModel.Browsable(False)> PhieuChi = 2
        <System.ComponentModel.Browsable(False)> HoanUng = 2
        <System.ComponentModel.Browsable(False)> Chi_HoanUng = 2
        <System.ComponentModel.Browsable(False)> mlHoanUng = 2
        <System.ComponentModel.Browsable(False)> ChiTra = 2
        <System.ComponentModel.Browsable(False)> ChiTraLai = 2
        <System.ComponentModel.Browsable(False)> ChiHo = 2
        <System.ComponentModel.Browsable(False)> ĐềNghịThanhToán = 2
        ''' <summary>
        ''' Ung and the names below it are 3, Chi_Trang and mlChiPhi included, so the value, not the
        ''' wording, decides the kind.
        ''' </summary>
        <System.ComponentModel.Description("Phiếu tạm thu")> Ung = 3
        <System.ComponentModel.Browsable(False)> TamThu = 3
        <System.ComponentModel.Browsable(False)> TamUng = 3
        <System.ComponentModel.Browsable(False)> Tam_ung = 3
        <System.ComponentModel.Browsable(False)> IsTamUng = 3
        <System.ComponentModel.Browsable(False)> MaLoaiTCTamThu = 3
        <System.ComponentModel.Browsable(False)> ThuTamUng = 3
        <System.ComponentModel.Browsable(False)> ThuTamThu = 3
        <System.ComponentModel.Browsable(False)> PhieuTamThu = 3
        <System.ComponentModel.Browsable(False)> ThuTruocVP = 3
        <System.ComponentModel.Browsable(False)> ThanhToanTamUng = 3
        <System.ComponentModel.Browsable(False)> Chi_Trang = 3
        <System.ComponentModel.Browsable(False)> mlChiPhi = 3
        <System.ComponentModel.Browsable(False)> Luu = 3
    End Enum

    ''' <summary>Loại phiếu thu chi khác (dmloaitckhac); KhongPhan/None: không phân loại.</summary>
    Public Enum MaLoaiTcKhacs
        ''' <summary>
        ''' KhongPhan and None share 0; 1 to 8 have one name each.
        ''' </summary>
        KhongPhan = 0
        None = 0
        ThuNhaThuoc = 1
        ThuKhac = 2
        ChiKhac = 3
        ThuBanHang = 4
        ChiNhaThuoc = 5
        TamThuNhaThuoc = 6
        ThuGoiThaiSan = 7
        ChiGoiThaiSan = 8
    End Enum

    ''' <summary>Loại khoa phòng (dmkk.maloaikk).</summary>
    Public Enum MaLoaiKKs
        ''' <summary>
        ''' No member is 0, so an unset MaLoaiKKs variable, which holds 0, equals none of them; the
        ''' same holds for LoaiChiPhiThus, MaLoaiPhieuChis and MaLoaiKs.
        ''' </summary>
        Khoa = 1
        PhongKham = 2
        TuyenDuoi = 3
    End Enum

    ''' <summary>Loại chi phí thu (the cashier's cost filter).</summary>
    Public Enum LoaiChiPhiThus
        <System.ComponentModel.Description("Nội trú")> NoiTru = 1
        <System.ComponentModel.Description("Dịch vụ")> DichVu = 2
        <System.ComponentModel.Description("Tạm ứng")> TamUng = 3
        <System.ComponentModel.Description("Thuốc")> Thuoc = 4
        <System.ComponentModel.Description("Vật liệu")> Vatlieu = 5
        <System.ComponentModel.Description("Giường")> Giuong = 6
        <System.ComponentModel.Description("Khám bệnh")> Khokb = 7
    End Enum

    ''' <summary>Loại phiếu chi (thuchi.maloaiphieuchi).</summary>
    Public Enum MaLoaiPhieuChis
        ''' <summary>
        ''' TraLai and ChiTraLaiTienBN share 2; ChiTienCom and ChiPhiCom share 3.
        ''' </summary>
        HoanUng = 1
        TraLai = 2
        ChiTraLaiTienBN = 2
        ChiTienCom = 3
        ChiPhiCom = 3
        NgoaiVien = 4
        HoTroNgheo = 5
    End Enum

    ''' <summary>Loại khoản (dmkhoan.maloaik).</summary>
    Public Enum MaLoaiKs
        BH100 = 1
        BN100 = 2
        CungChiTra = 3
        MienPhi = 4
        KCB = 5
    End Enum

    ''' <summary>Trạng thái xuất XML của bệnh nhân.</summary>
    Public Enum TrangThaiXmls
        ''' <summary>
        ''' ChuaXuat is 0, so a variable not yet set reads as ChuaXuat.
        ''' </summary>
        <System.ComponentModel.Description("Chưa xuất XML")> ChuaXuat = 0
        <System.ComponentModel.Description("Đã xuất XML")> DaXuat = 1
    End Enum

    ''' <summary>Message numbers of the billing screens (shown through ThongBao.Hien).</summary>
    Public Enum MessageCodeTts
        ''' <summary>
        ''' The values skip numbers: 3, 5 and 7 to 20 have no name, and meLoadData takes 0.
        ''' </summary>
        meLoadData = 0
        _00001 = 1
        _00002 = 2
        _00004 = 4
        _00006 = 6
        _00021 = 21
        meThanhToan_TD = 22
        Makcb_Trong = 23
    End Enum

    ''' <summary>How a print was started (PrePrintAllEventArgs.KeuIn).</summary>
    Public Enum KieuIns
        ''' <summary>
        ''' One name per value, 0 to 3; NutIn is what an unset KieuIns holds.
        ''' </summary>
        NutIn = 0
        MnuIns = 1
        FormMau = 2
        MoTuyChon = 3
    End Enum

    ''' <summary>
    ''' LangAttribute does not inherit Attribute and cannot be applied itself; it only holds the
    ''' nested attribute, written &lt;LangAttribute.MsgBoxIcon(n)&gt; since VB lets the Attribute
    ''' suffix drop.
    ''' </summary>
    Public Class LangAttribute
        ''' <summary>Icon of a message code (BieuTuong value).</summary>
        <AttributeUsage(AttributeTargets.Field)>
        Public Class MsgBoxIconAttribute
            Inherits Attribute
            ''' <summary>
            ''' Holds the number given to the constructor; AttributeUsage allows the attribute on
            ''' fields only, enum members included.
            ''' </summary>
            Public Property MsgBoxIcon As Integer
            Public Sub New(icon As Integer)
                MsgBoxIcon = icon
            End Sub
        End Class
    End Class

End Namespace

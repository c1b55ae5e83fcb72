Namespace LrHelperCore

    ''' <summary>
    ''' Table names of the hospital database used by the screens; each value is the table's name.
    ''' </summary>
    Public NotInheritable Class TbNames
        ''' <summary>
        ''' Each value is the lowercase table name as the data layer takes it. Because these are
        ''' Const values, VB copies them into every caller at compile time, so callers must be
        ''' rebuilt after a value changes.
        ''' </summary>
        Public Const ThanhToanXa As String = "thanhtoanxa"
        Public Const ThanhToanXaCt As String = "thanhtoanxact"
        ''' <summary>
        ''' This is the same name as the "thanhtoanct" literal that
        ''' ThanhToanHisSupport.CapNhatThanhToanCt uses to generate keys and to update rows.
        ''' </summary>
        Public Const ThanhToanCt As String = "thanhtoanct"
        Public Const ThanhToanRv As String = "thanhtoanrv"
        ''' <summary>
        ''' This is the same name as the "dangkyravien" table that TuDongTaoKetThucKhamBenhDb reads
        ''' by makcb and inserts a row into.
        ''' </summary>
        Public Const DangKyRaVien As String = "dangkyravien"
        Public Const DieuChinh As String = "dieuchinh"
        Public Const DmDoiTuong As String = "dmdoituong"
        Public Const DmThe As String = "dmthe"
        Public Const DmTheNhom As String = "dmthenhom"
        Public Const DmNoiCapThe As String = "dmnoicapthe"
        Public Const DmNoiDangKy As String = "dmnoidangky"
        Public Const DmTuyenDangKy As String = "dmtuyendangky"
        Public Const DmKhoan As String = "dmkhoan"
        Public Const DmKhoaKho As String = "dmkhoakho"
        Public Const DmDichVu As String = "dmdichvu"
        Public Const DmDangDieuTri As String = "dmdangdieutri"
        Public Const DmKK As String = "dmkk"
        Public Const DmLoaiDichVu As String = "dmloaidichvu"
        Public Const DmLyDoDc As String = "dmlydodc"
        Public Const DmNhanVien As String = "dmnhanvien"
        Public Const LanInGiay As String = "laningiay"
        Public Const ChotTonQuy As String = "chottonquy"
        Public Const DmHinhThucTT As String = "dmhinhthuctt"
        Public Const DmQuyenTC As String = "dmquyentc"
        Public Const KhoaCa As String = "khoaca"
        Public Const KhoaCaTcKhac As String = "khoacatckhac"
        Public Const MayThucHien As String = "maythuchien"
        Public Const DmLyDoTcKhac As String = "dmlydotckhac"

        ''' <summary>
        ''' The private constructor, together with NotInheritable, means the class is used only
        ''' through its shared constants.
        ''' </summary>
        Private Sub New()
        End Sub
    End Class

End Namespace

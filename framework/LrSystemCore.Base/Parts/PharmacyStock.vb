' Framework members that 031 (stock lookup) and 033 (return of ward stock) need.
Namespace LrSystemCore

    ''' <summary>The screens that wrappers open, by the name of their form.</summary>
    Public NotInheritable Class Dlls
        Public NotInheritable Class DuocDuyetTraTonVeKho
            Public Const DllFormName As String = "frmDuyetTraTonVeKho"
        End Class
        Public NotInheritable Class DuocXuatDungChung
            Public Const DllFormName As String = "frmXuatDungChung"
        End Class
    End Class

    ''' <summary>
    ''' The approval dialog of a ward-stock return (date, store, slip type, deliverer, receiver...). Its form
    ''' (frmDuyetTraTonVeKho) stands in no part, so nothing opens and the approval stops there.
    ''' </summary>
    Public Class WDuyetTraTonVeKho
        Inherits WBase
        Public Sub New()
            MyBase.New(Dlls.DuocDuyetTraTonVeKho.DllFormName)
        End Sub
    End Class

End Namespace

Namespace LrSystemCore
    Partial Public Module ModDongBoLuoi
        ''' <summary>Numbers the rows of grid (1, 2, 3...) in its row headers.</summary>
        Public Sub DanhSTTLuoi(ByVal grid As DataGridView)
            AddHandler grid.RowPostPaint, Sub(s As Object, e As DataGridViewRowPostPaintEventArgs)
                                              TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(), grid.RowHeadersDefaultCellStyle.Font,
                                                                    New Rectangle(e.RowBounds.Left, e.RowBounds.Top, grid.RowHeadersWidth, e.RowBounds.Height), grid.RowHeadersDefaultCellStyle.ForeColor,
                                                                    TextFormatFlags.VerticalCenter Or TextFormatFlags.Right)
                                          End Sub
        End Sub
    End Module
End Namespace

Namespace LrSystemCore
    Partial Public Module ModDiChuyenConTro
        ''' <summary>DiChuyenConTro where the caller passes its lookup grid: the grid's lookup takes Enter while it is shown.</summary>
        Public Function DiChuyenConTro(ByVal keyData As Keys, ByVal ctl As Object, ByVal b1 As Boolean, ByVal col1 As String,
                                       ByVal col2 As String, ByVal luoiTimKiem As Object, ByVal b2 As Boolean, ByVal b3 As Boolean) As Boolean
            If keyData = Keys.Enter AndAlso TypeOf luoiTimKiem Is DataGridView AndAlso CType(luoiTimKiem, DataGridView).Visible Then Return False
            Return DiChuyenConTro(keyData, ctl, b1, col1, col2, CStr(Nothing), b2, b3)
        End Function
    End Module
End Namespace

Namespace LrSystemCore
    Partial Public Class ConnectData
        ''' <summary>A second connection object with the working connection's settings (empty settings before there is one).</summary>
        Public Sub New()
            Me.New(If(ModConnectData.duLieuLamViec_?.ProviderName, ""), If(ModConnectData.duLieuLamViec_?.ConnectionString, ""), If(ModConnectData.duLieuLamViec_?.DataSource, ""))
        End Sub
    End Class

    Partial Public NotInheritable Class ThongBao
        ''' <summary>Messages the callers name instead of numbering. The catalog (with their numbers) is missing.</summary>
        Public Enum MsgID
            CapNhatThanhCong = 1
            CapNhatKhongThanhCong = 2
        End Enum
    End Class
End Namespace

Namespace LrSystemCore
    Partial Public Module ModThietLap
        ' Settings of the returns screens (032), named as their keys in thietlaphethong.
        Public bTachTheoKho As Boolean = False
        Public bTongHopTheoDieuKien As Integer = 0
        Public bTatThongBao As Boolean = False
        Public bTachLoaiDichVu As Boolean = False
        Public bTachLoaiDichVuThietLap As Boolean = False
        Public bTraLaiNoThuocVatTu As Boolean = False
        Public _bNgayDuyetLayNgayLapPhieu As Boolean = False
        Public bDuyetTraLai As Boolean = False
        Public bLayTrangThaiInRaGiay As Boolean = False
    End Module

    ''' <summary>
    ''' The state of a slip on a screen: none open (-1), or a stored slip open for editing, whose header is written
    ''' back when a changed field is left (1; adding is 0).
    ''' </summary>
    Public Enum enumTrangThai
        eChuaCo = -1
        eThemMoi = 1
    End Enum

    ''' <summary>How a question is asked (ThongBao.HienLap's count): PhimTuChon asks once, the user choosing the key.</summary>
    Public Enum ThongBaoPhim
        PhimTuChon = 1
    End Enum

    Public Module ModChamCong
        ''' <summary>
        ''' True when employee manv is at work on ngay. The attendance (chấm công) records are not kept by
        ''' these files, so every employee counts as at work.
        ''' </summary>
        Public Function CheckChamCong(ByVal manv As Object, ByVal ngay As Date) As Boolean
            Return True
        End Function
    End Module
End Namespace

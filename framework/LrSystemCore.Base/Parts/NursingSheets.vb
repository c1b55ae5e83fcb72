' Framework members the nursing, dialysis and transfusion sheets (001, 002, 003) call that no other file holds.
Namespace LrSystemCore
    ''' <summary>Where the vital-sign picker (009 frmChiSoSinhTonChon) takes its readings from.</summary>
    Public Enum NoiLayCSST
        BV = 0
        ChiSoSinhTon = 1
    End Enum
End Namespace

Namespace LrEnums
    Public Module LrTrangThaiPhieu
        ''' <summary>The patient's sheet state that TrangThai gives: 0, nothing (payment, discharge) closes it.</summary>
        Public Enum TrangThaiPhieu
            Binh_Thuong = 0
        End Enum
    End Module
End Namespace

Namespace LrSystemCore
    Partial Public Module ModMsgBox
        ' The dialysis chart's legend words (002 frmPhieuTheoDoiLM): title, description and its eight steps, footer note.
        Public Const _BCTTHEODOI_ As String = "Theo dõi"
        Public Const _BCTMOTA_ As String = "Mô tả"
        Public Const _BCTLMBUOC1_ As String = "Bước 1"
        Public Const _BCTLMBUOC2_ As String = "Bước 2"
        Public Const _BCTLMBUOC3_ As String = "Bước 3"
        Public Const _BCTLMBUOC4_ As String = "Bước 4"
        Public Const _BCTLMBUOC5_ As String = "Bước 5"
        Public Const _BCTLMBUOC6_ As String = "Bước 6"
        Public Const _BCTLMBUOC7_ As String = "Bước 7"
        Public Const _BCTLMBUOC8_ As String = "Bước 8"
        Public Const _BCTLMGHICHU_ As String = "Ghi chú"

        ''' <summary>Asks, while a row is being added or edited, whether to save it (Yes), drop it (No) or stay (Cancel).</summary>
        Public Function HoiKhiDangSua() As MsgBoxResult
            Return MsgBox(_SUA_ & "?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question)
        End Function
    End Module
End Namespace

Namespace LrEnums
    ''' <summary>The note groups (manhomtheodoi) of the vital-signs sheet's care rows; 0, 1, 12 and 13 are groups no chart row shows.</summary>
    Public Enum eGhiChuTheoDoi
        eBt_ToanThan = 2
        eBt_HoHap = 3
        eBt_TuanHoan = 4
        eBt_DinhDuong = 5
        eBt_GiacNgu = 6
        eBt_VeSinh = 7
        eBt_TinhThan = 8
        eBt_DungCuBV = 9
        eBt_GiaoDucSK = 10
        eKhac = 11
        eBatThuong = 14
    End Enum
End Namespace

Namespace LrSystemCore
    ''' <summary>Where a shortcut list (dmgotat.manoisudung) is used.</summary>
    Public Enum NoiSuDungGoTat
        ChanDoanDieuDuong = 1
        PhieuChanDoanDieuDuong = 2
    End Enum
End Namespace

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

Namespace Global.LrEnums
    ''' <summary>The cashier kinds the older screen opens frmThuChi with (MaLoaiTCs values).</summary>
    Friend Enum GlobalsThuChi
        THUNGAN = 1
    End Enum

    ''' <summary>The inpatient / outpatient kind of a charge (maloaik).</summary>
    Friend Enum MaLoaiKCB
        Noi = 1
        Ngoai = 2
        Kham = LrHelperCore.MaLoaiKs.KCB
    End Enum
End Namespace

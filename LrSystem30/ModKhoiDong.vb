Imports LrSystemCore

''' <summary>What the program does before any screen opens.</summary>
Public Module ModKhoiDong
    ''' <summary>
    ''' Reads the settings file (connection, user, facility), opens the working database, runs the parts' structure
    ''' steps and loads the settings table. Returns the data layer's message when the settings table could not be read ("" when it was).
    ''' </summary>
    Public Function KhoiDong(Optional ByVal duongDanIni As String = "") As String
        Dim msg As String = ""
        ' The screens read and write dates and numbers in the Vietnamese format (dd/MM/yyyy).
        Globalization.CultureInfo.DefaultThreadCurrentCulture = New Globalization.CultureInfo("vi-VN")
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.DefaultThreadCurrentCulture
        ModConnectData.KhoiTaoKetNoi(duongDanIni)
        CapNhatCauTrucCacPhan()
        ThanhToanCore.ThanhToanConfigs.DbHelper = ModConnectData.duLieuLamViec_
        ThanhToanCore.ThanhToanConfigs.HisHelper = New LrHelperCore.ThanhToanHisSupport()
        ModThietLap.NapThietLap(ModConnectData.duLieuLamViec_.LayBangTheoTen("thietlaphethong", msg))
        Return msg
    End Function

    ''' <summary>The structure classes (type, assembly) of the parts the program loads: each part's CreateSchema, then its CreateStore.</summary>
    Private ReadOnly CauTrucCacPhan As String() = {
        "CreateSchema, Part001", "CreateStore, Part001", "PrintSupport.CreateSchema, PrintSupport", "PrintSupport.CreateStore, PrintSupport",
        "CreateSchema, Part008", "CreateStore, Part008", "ThanhToan.CreateSchema, ThanhToan", "ThanhToan.CreateStore, ThanhToan",
        "ThuChi.CreateSchema, ThuChi", "ThuChi.CreateStore, ThuChi", "ThuChiKhac.CreateSchema, ThuChiKhac", "ThuChiKhac.CreateStore, ThuChiKhac",
        "CreateSchema, Part023", "CreateStore, Part023", "LrSystemCore.CreateSchema, LrSystemCore", "LrSystemCore.CreateStore, LrSystemCore",
        "TongHopThuChi.CreateSchema, TongHopThuChi", "TongHopThuChi.CreateStore, TongHopThuChi",
        "ToolThanhToan.CreateSchema, ToolThanhToan", "ToolThanhToan.CreateStore, ToolThanhToan", "CreateSchema, Part031", "CreateStore, Part031",
        "CreateSchema, Part032", "CreateStore, Part032", "CreateSchema, Part033", "CreateStore, Part033",
        "CreateSchema, Part038", "CreateStore, Part038", "CreateSchema, Part042", "CreateStore, Part042"}

    ''' <summary>
    ''' Runs the structure steps of the parts the program loads on the working database (ModChung.CapNhatCauTruc). A
    ''' failing step doesn't stop the start; gives the messages of the steps that failed.
    ''' </summary>
    Public Function CapNhatCauTrucCacPhan() As String
        Dim loi As String = ""
        For Each ten In CauTrucCacPhan
            Dim msg As String = ""
            ModChung.CapNhatCauTruc(Activator.CreateInstance(Type.GetType(ten, True)), msg)
            loi &= msg
        Next
        Return loi
    End Function
End Module

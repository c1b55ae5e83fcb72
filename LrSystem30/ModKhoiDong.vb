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

    ''' <summary>The CreateSchema classes (type, assembly) of the parts the program loads.</summary>
    Private ReadOnly CauTrucCacPhan As String() = {
        "CreateSchema, Part001", "PrintSupport.CreateSchema, PrintSupport", "CreateSchema, Part008", "ThanhToan.CreateSchema, ThanhToan",
        "ThuChi.CreateSchema, ThuChi", "ThuChiKhac.CreateSchema, ThuChiKhac", "CreateSchema, Part023", "LrSystemCore.CreateSchema, LrSystemCore",
        "TongHopThuChi.CreateSchema, TongHopThuChi", "ToolThanhToan.CreateSchema, ToolThanhToan", "CreateSchema, Part031",
        "CreateSchema, Part032", "CreateSchema, Part033", "CreateSchema, Part038", "CreateSchema, Part042"}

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

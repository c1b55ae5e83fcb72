Imports LrSystemCore

''' <summary>What the program does before any screen opens.</summary>
Public Module ModKhoiDong
    ''' <summary>
    ''' Reads the settings file (connection, user, facility), opens the working database and loads the settings
    ''' table. Returns the data layer's message when the settings table could not be read ("" when it was).
    ''' </summary>
    Public Function KhoiDong(Optional ByVal duongDanIni As String = "") As String
        Dim msg As String = ""
        ' The screens read and write dates and numbers in the Vietnamese format (dd/MM/yyyy).
        Globalization.CultureInfo.DefaultThreadCurrentCulture = New Globalization.CultureInfo("vi-VN")
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.DefaultThreadCurrentCulture
        ModConnectData.KhoiTaoKetNoi(duongDanIni)
        ThanhToanCore.ThanhToanConfigs.DbHelper = ModConnectData.duLieuLamViec_
        ThanhToanCore.ThanhToanConfigs.HisHelper = New LrHelperCore.ThanhToanHisSupport()
        ModThietLap.NapThietLap(ModConnectData.duLieuLamViec_.LayBangTheoTen("thietlaphethong", msg))
        Return msg
    End Function
End Module

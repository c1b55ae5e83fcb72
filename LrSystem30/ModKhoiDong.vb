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

    ''' <summary>The structure classes (type, assembly) of the parts the program loads; {0} is CreateSchema or CreateStore.</summary>
    Private ReadOnly CauTrucCacPhan As String() = {
        "{0}, Part001", "PrintSupport.{0}, PrintSupport", "{0}, Part008", "ThanhToan.{0}, ThanhToan", "ThuChi.{0}, ThuChi",
        "ThuChiKhac.{0}, ThuChiKhac", "{0}, Part023", "TlTyLeThuocVtKhacDm.{0}, TlTyLeThuocVtKhacDm",
        "LrSystemCore.{0}, LrSystemCore", "TongHopThuChi.{0}, TongHopThuChi",
        "ToolThanhToan.{0}, ToolThanhToan", "{0}, Part031", "{0}, Part032", "{0}, Part033", "{0}, Part038", "{0}, Part042"}

    ''' <summary>
    ''' Runs the structure steps of the parts the program loads on the working database (ModChung.CapNhatCauTruc): each
    ''' part's CreateSchema, then its CreateStore (a class the part lacks is passed over). A failing step doesn't stop the
    ''' start; gives the messages of the steps that failed.
    ''' </summary>
    Public Function CapNhatCauTrucCacPhan() As String
        Dim loi As String = ""
        For Each ten In CauTrucCacPhan
            For Each lop In {"CreateSchema", "CreateStore"}
                Dim msg As String = ""
                Dim lopCauTruc = Type.GetType(String.Format(ten, lop))
                If lopCauTruc Is Nothing Then Continue For
                ModChung.CapNhatCauTruc(Activator.CreateInstance(lopCauTruc), msg)
                loi &= msg
            Next
        Next
        Return loi
    End Function
End Module

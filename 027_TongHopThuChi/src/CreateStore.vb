' Hands the installer one stored procedure definition per method, all at version 6.3.0.0. Each
' method passes the procedure name and version to ModStructure.GetProcUpdateData and returns its
' string. Every method first checks ModStructure.FlgIgnoreUpdatePrirenor, and when it is set
' returns the JSON of an empty object array so nothing is installed.
Imports LrHelperCore

''' <summary>
''' Each method returns the JSON for one stored procedure at version 6.3.0.0. When
''' FlgIgnoreUpdatePrirenor is set it returns an empty JSON array instead, so nothing is installed.
''' </summary>
Public Class CreateStore

#Region "Data"

    Public Function Store_spgetdsphieuthuchi_6_3_0_0() As String
        ' The flag is checked on each call, so changing FlgIgnoreUpdatePrirenor between calls
        ' changes which procedures come back empty.
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {}) Else Return ModStructure.GetProcUpdateData("spgetdsphieuthuchi", "6.3.0.0")
    End Function
    Public Function Store_spgettonghopthuchi_6_3_0_0() As String
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {}) Else Return ModStructure.GetProcUpdateData("spgettonghopthuchi", "6.3.0.0")
    End Function
    ''' <summary>
    ''' The procedure name passed in is the method name with the Store_ prefix, the N_ number and
    ''' the version suffix removed.
    ''' </summary>
    Public Function Store_N_251_spgetdscathuchidakhoa_6_3_0_0() As String
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {}) Else Return ModStructure.GetProcUpdateData("spgetdscathuchidakhoa", "6.3.0.0")
    End Function
    Public Function Store_N_245_spgetdsphthuchidakhoaca_6_3_0_0() As String
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {}) Else Return ModStructure.GetProcUpdateData("spgetdsphthuchidakhoaca", "6.3.0.0")
    End Function
    Public Function Store_N_401_spintonghopthuchindg_6_3_0_0() As String
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {}) Else Return ModStructure.GetProcUpdateData("spintonghopthuchindg", "6.3.0.0")
    End Function
    ''' <summary>
    ''' This method and the next two supply spgetkysokhoacathuchi, spupdkysokhoacathuchi and
    ''' spgetkysokhoacathuchiXML. These are the procedures that the KhoaCaThuChi template row in
    ''' kyso_mauphieu names in spget, spky and spXML.
    ''' </summary>
    Public Function Store_N_468_spgetkysokhoacathuchi_6_3_0_0() As String
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {}) Else Return ModStructure.GetProcUpdateData("spgetkysokhoacathuchi", "6.3.0.0")
    End Function

    Public Function Store_N_469_spupdkysokhoacathuchi_6_3_0_0() As String
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {}) Else Return ModStructure.GetProcUpdateData("spupdkysokhoacathuchi", "6.3.0.0")
    End Function
    ''' <summary>
    ''' The name passed keeps its mixed case, matching the spXML value that CreateSchema writes.
    ''' </summary>
    Public Function Store_N_470_spgetkysokhoacathuchiXML_6_3_0_0() As String
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {}) Else Return ModStructure.GetProcUpdateData("spgetkysokhoacathuchiXML", "6.3.0.0")
    End Function

    Public Function Store_N_264_spgetdscolchottonquy_6_3_0_0() As String
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {}) Else Return ModStructure.GetProcUpdateData("spgetdscolchottonquy", "6.3.0.0")
    End Function

    Public Function Store_N_265_spgetdatachottonquy_6_3_0_0() As String
        If ModStructure.FlgIgnoreUpdatePrirenor Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {}) Else Return ModStructure.GetProcUpdateData("spgetdatachottonquy", "6.3.0.0")
    End Function

#End Region

End Class

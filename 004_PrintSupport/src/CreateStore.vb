Imports LrSystemCore

''' <summary>
''' Each public function returns one stored procedure's update script, selected by the name and
''' version it passes to GetProcUpdateData. All of them share one shape. When
''' FlgIgnoreUpdatePrirenor is set, they return a serialized empty array instead of a script.
''' Callers get a JSON string either way and must read an empty list as nothing to apply.
''' </summary>
Public Class CreateStore
#Region "Spgetallprocparams"
    'Xac dinh tham so cua cac stored trong database
    'TAG: N_001_SPGETALLPROCPARAMS_1_0_0_0
    Public Function Store_N_001_spgetallprocparams_1_0_0_0() As String
        ' The flag is read on every call, so switching updates off affects the next call without
        ' creating a new CreateStore.
        If FlgIgnoreUpdatePrirenor Then
            ' A new empty Object array is serialized here, so the result is an empty list rather
            ' than Nothing or an empty string.
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spgetallprocparams", "1.0.0.0")
    End Function
#End Region
#Region "Spgetallcols"
    'Lay thong tin cot cua bang ket qua cac stored
    'TAG: N_002_SPGETALLCOLS_1_0_0_0
    Public Function Store_N_002_spgetallcols_1_0_0_0() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spgetallcols", "1.0.0.0")
    End Function
#End Region
#Region "Spgetprocdefinition"
    'Lay noi dung cua store
    'TAG: N_003_SPGETPROCDEFINITION_1_0_0_0
    Public Function Store_N_003_spgetprocdefinition_1_0_0_0() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spgetprocdefinition", "1.0.0.0")
    End Function
#End Region
#Region "Spgetdsmauinprt"
    'Lay danh sach mau in
    'TAG: N_004_SPGETDSMAUINPRT_1_0_0_0
    Public Function Store_N_004_spgetdsmauinprt_1_0_0_0() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spgetdsmauinprt", "1.0.0.0")
    End Function
#End Region
#Region "Spdelmauinprt"
    'Xoa mau in
    'TAG: N_005_SPDELMAUINPRT_1_0_0_0
    Public Function Store_N_005_spdelmauinprt_1_0_0_0() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spdelmauinprt", "1.0.0.0")
    End Function
#End Region
#Region "Spgettlmauinprt"
    'Lay thong tin mau in
    'TAG: N_006_SPGETTLMAUINPRT_1_0_0_0
    Public Function Store_N_006_spgettlmauinprt_1_0_0_0() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spgettlmauinprt", "1.0.0.0")
    End Function
#End Region
#Region "Spexportmauinprt"
    'Xuat thong tin 1 mau in
    'TAG: N_007_SPEXPORTMAUINPRT_1_0_0_0
    Public Function Store_N_007_spexportmauinprt_1_0_0_0() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spexportmauinprt", "1.0.0.0")
    End Function
#End Region
#Region "Spgetinputrefdata"
    'Lay du lieu input template de in
    'TAG: N_008_SPGETINPUTREFDATA_1_0_0_0
    Public Function Store_N_008_spgetinputrefdata_1_0_0_0() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spgetinputrefdata", "1.0.0.0")
    End Function
#End Region

    'TAG: N_299_SPSELECTTACHBANG_1_0_0_0
    Public Function Store_N_299_spselecttachbang_1_0_0_0() As String
        ' Entries outside a region follow the same pattern. The N_ number in each TAG and method
        ' name differs per entry and need not be consecutive, as in 299 followed by 589.
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spselecttachbang", "1.0.0.0")
    End Function

    'TAG: N_589_SPCHKTRANGTHAICPKY_1_0_0_0
    Public Function Store_N_589_spchktrangthaicpky_1_0_0_0() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spchktrangthaicpky", "1.0.0.0")
    End Function

    'TAG: N_590_SPGETDLKYSODAKY_1_0_0_0
    Public Function Store_N_590_spgetdlkysodaky_1_0_0_0() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spgetdlkysodaky", "1.0.0.0")
    End Function

    'TAG: N_591_SPGETANHCHUKY_1_0_0_0
    Public Function Store_N_591_spgetanhchuky_1_0_0_0() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spgetanhchuky", "1.0.0.0")
    End Function

    'TAG: N_592_SPGETIDKYSO_1_0_0_0
    Public Function Store_N_592_spgetidkyso_1_0_0_0() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spgetidkyso", "1.0.0.0")
    End Function

    'TAG: N_593_SPGETDULIEUKYSO_1_0_0_0
    Public Function Store_N_593_spgetdulieukyso_1_0_0_0() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spgetdulieukyso", "1.0.0.0")
    End Function

    'TAG: N_594_SPSETDULIEUKYSO_1_0_0_0
    Public Function Store_N_594_spsetdulieukyso_1_0_0_0() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spsetdulieukyso", "1.0.0.0")
    End Function

    'TAG: N_595_SPDELDULIEUKYSO_1_0_0_0
    Public Function Store_N_595_spdeldulieukyso_1_0_0_0() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spdeldulieukyso", "1.0.0.0")
    End Function

    'TAG: N_596_SPGETDSCHUKYSOBN_1_0_0_0
    Public Function Store_N_596_spgetdschukysobn_1_0_0_0() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spgetdschukysobn", "1.0.0.0")
    End Function

    'TAG: N_597_SPGETDSCHUKYSONV_1_0_0_0
    Public Function Store_N_597_spgetdschukysonv_1_0_0_0() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spgetdschukysonv", "1.0.0.0")
    End Function

    'TAG: N_598_SPCHKCHUKYBATBUOCKYBN_1_0_0_0
    Public Function Store_N_598_spchkchukybatbuockybn_1_0_0_0() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spchkchukybatbuockybn", "1.0.0.0")
    End Function

    'TAG: N_662_SPCHKDAKYSO_1_0_0_0
    Public Function Store_N_662_spchkdakyso_1_0_0_0() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spchkdakyso", "1.0.0.0")
    End Function

    'TAG: N_663_SPGETNVSIGNDATA_1_0_0_0
    Public Function Store_N_663_spgetnvsigndata_1_0_0_0() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spgetnvsigndata", "1.0.0.0")
    End Function

    'TAG: N_666_SPGETDLKYVANTAY_1_0_0_0
    Public Function Store_N_666_spgetdlkyvantay_1_0_0_0() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spgetdlkyvantay", "1.0.0.0")
    End Function

    'TAG: N_667_SPCHKTRANGTHAICPKYVANTAY_1_0_0_0
    Public Function Store_N_667_spchktrangthaicpkyvantay_1_0_0_0() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spchktrangthaicpkyvantay", "1.0.0.0")
    End Function
End Class

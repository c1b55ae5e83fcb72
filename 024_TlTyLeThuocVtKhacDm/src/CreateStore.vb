Public Class CreateStore
    Public Function Store_N_001_spgettlcotdanhmuc_6_3_0_0() As String
        ' The flag is checked before GetProcUpdateData, so when it is set that call never runs and
        ' the result is a serialized empty Object array.
        If ModStructure.FlgIgnoreUpdateGiap Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
        ' The name and version passed here must match this function's name, because nothing else
        ' ties the function to its procedure.
        Return ModStructure.GetProcUpdateData("spgettlcotdanhmuc", "6.3.0.0")
    End Function

    Public Function Store_N_002_spgetdldanhmucchung_6_3_0_0() As String
        If ModStructure.FlgIgnoreUpdateGiap Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
        Return ModStructure.GetProcUpdateData("spgetdldanhmucchung", "6.3.0.0")
    End Function

    Public Function Store_N_003_spgettldieukienlocdanhmuc_6_3_0_0() As String
        If ModStructure.FlgIgnoreUpdateGiap Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
        Return ModStructure.GetProcUpdateData("spgettldieukienlocdanhmuc", "6.3.0.0")
    End Function

    Public Function Store_N_004_spresettlcotdanhmuc_6_3_0_0() As String
        If ModStructure.FlgIgnoreUpdateGiap Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
        Return ModStructure.GetProcUpdateData("spresettlcotdanhmuc", "6.3.0.0")
    End Function

    Public Function Store_N_005_spsetthutucotdanhmuc_6_3_0_0() As String
        If ModStructure.FlgIgnoreUpdateGiap Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
        Return ModStructure.GetProcUpdateData("spsetthutucotdanhmuc", "6.3.0.0")
    End Function

    Public Function Store_N_006_spsetthutudieukienloc_6_3_0_0() As String
        If ModStructure.FlgIgnoreUpdateGiap Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
        Return ModStructure.GetProcUpdateData("spsetthutudieukienloc", "6.3.0.0")
    End Function

    ''' <summary>
    ''' Like the numbered functions above, this one has no "N_" number in its name but keeps the
    ''' same flag check and version.
    ''' </summary>
    Public Function Store_spgettltylethuocvtkhacdm_6_3_0_0() As String
        If ModStructure.FlgIgnoreUpdateGiap Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
        Return ModStructure.GetProcUpdateData("spgettltylethuocvtkhacdm", "6.3.0.0")
    End Function

    Public Function Store_spdeltltylethuocvtkhacdm_6_3_0_0() As String
        If ModStructure.FlgIgnoreUpdateGiap Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
        Return ModStructure.GetProcUpdateData("spdeltltylethuocvtkhacdm", "6.3.0.0")
    End Function

    ''' <summary>
    ''' This last function follows the same pattern, passing its underscored procedure name exactly
    ''' as written.
    ''' </summary>
    Public Function Store_spget_tylethuocvtkhacdm_raw_6_3_0_0() As String
        If ModStructure.FlgIgnoreUpdateGiap Then Return LrSystemCore.ModSolvoNix.JsonSerializeObject(New Object() {})
        Return ModStructure.GetProcUpdateData("spget_tylethuocvtkhacdm_raw", "6.3.0.0")
    End Function

End Class

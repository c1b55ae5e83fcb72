''' <summary>What the vital-signs sheet's print takes: the patient, the chart pages (Tag = template) and the print options.</summary>
Friend Class parPhieuCNS
    Public sMaKcb As String = ""
    Public sSoBenhAn As String = ""
    Public iMaKhamBenh As Object
    Public iMaDieuTri As Object
    Public oNgayLayBenh As Date
    Public oAnhs As Bitmap()
    Public bInMaBenh As Boolean
    Public bInDienGiaiBenh As Boolean
    Public bInGopMau As Boolean
    Public sInDenSoTo As String = ""
    Public bHienBaoCao As Boolean = True
End Class

Friend Module ModInPhieuCNS
    ''' <summary>
    ''' Prints the vital-signs sheet through btn (its templates): the values of par as parameters, the chart pages as
    ''' images "bieudo0", "bieudo1", ...; shown first unless par.bHienBaoCao is False. objCA stays Nothing: the print is a document.
    ''' </summary>
    Public Sub InPhieuTheoDoiCNS(ByVal btn As BtnPrint, ByVal par As parPhieuCNS, ByRef objCA As clsPrint)
        Dim h As BtnPrint.PrintParamNeededEventHandler =
            Sub(s, e)
                e.Params.TrySetValue("makcb", par.sMaKcb, True)
                e.Params.TrySetValue("sobenhan", par.sSoBenhAn, True)
                e.Params.TrySetValue("makhambenh", par.iMaKhamBenh, True)
                e.Params.TrySetValue("madieutri", par.iMaDieuTri, True)
                e.Params.TrySetValue("ngay", par.oNgayLayBenh, True)
                e.Params.TrySetValue("inmabenh", par.bInMaBenh, True)
                e.Params.TrySetValue("indiengiaibenh", par.bInDienGiaiBenh, True)
                e.Params.TrySetValue("ingopmau", par.bInGopMau, True)
                e.Params.TrySetValue("indensoto", par.sInDenSoTo, True)
                For i As Integer = 0 To If(par.oAnhs, {}).Length - 1
                    e.Images("bieudo" & i) = par.oAnhs(i)
                Next
            End Sub
        AddHandler btn.PrintParamNeeded, h
        Dim bInLuon As Boolean = btn.InLuon
        Try
            btn.InLuon = Not par.bHienBaoCao
            btn.PerformPrint(KieuIns.FormMau)
        Finally
            btn.InLuon = bInLuon
            RemoveHandler btn.PrintParamNeeded, h
        End Try
        objCA = Nothing
    End Sub
End Module

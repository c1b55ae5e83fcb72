Imports LrHelperCore
Imports Xunit

''' <summary>
''' xUnit runs the tests of one collection one at a time. These tests need that because they share
''' duLieuLamViec_, ModMsgBox and other module state.
''' </summary>
<Collection("Controls")>
Public Class LrHelpersTests
    Shared Sub New()
        LrSystemCore.ModMsgBox.KhongHienHopThoai = True
    End Sub

    ''' <summary>A stand-in database with one registered patient (dangky + benhnhan) and one treatment record.</summary>
    Private Shared Sub KetNoi()
        ' The file name is unique for each call. The connection is set straight on the shared
        ' field instead of being returned.
        Dim tep = IO.Path.Combine(IO.Path.GetTempPath(), "lrh_" & Guid.NewGuid().ToString("N") & ".xml")
        Dim ds As New DataSet("StandIn")
        Dim dk = ds.Tables.Add("dangky")
        dk.Columns.Add("makcb") : dk.Columns.Add("mabn") : dk.Columns.Add("sobenhan") : dk.Columns.Add("mabhyt") : dk.Columns.Add("ngaydangky", GetType(Date))
        ' Registration is at 08:00 on 1 December 2026 and the dieutri row starts at 08:00 a day
        ' later. The date checks below depend on both times.
        dk.Rows.Add("2401000123", "BN01", "BA9", "DN4010123456789", New Date(2026, 12, 1, 8, 0, 0))
        Dim bn = ds.Tables.Add("benhnhan")
        bn.Columns.Add("mabn") : bn.Columns.Add("hoten")
        bn.Rows.Add("BN01", "Nguyễn Văn A")
        Dim dt = ds.Tables.Add("dieutri")
        dt.Columns.Add("makcb") : dt.Columns.Add("madieutri", GetType(Long)) : dt.Columns.Add("makk") : dt.Columns.Add("ngayvao", GetType(Date))
        dt.Rows.Add("2401000123", 7L, "K01", New Date(2026, 12, 2, 8, 0, 0))
        ds.WriteXml(tep, XmlWriteMode.WriteSchema)
        LrSystemCore.ModConnectData.duLieuLamViec_ = New LrSystemCore.ConnectData("SqlServerStandIn.StandInFactory, SqlServerStandIn", "Data Source=" & tep, "standin")
    End Sub

    <Fact>
    Public Sub ThanhToan_RefusedByTheDatabase_ShowsWhyAndKeepsTheState()
        KetNoi()
        ' The payment code takes its database and its helper from ThanhToanConfigs, so both are
        ' set before the button is built.
        ThanhToanCore.ThanhToanConfigs.DbHelper = LrSystemCore.ModConnectData.duLieuLamViec_
        ThanhToanCore.ThanhToanConfigs.HisHelper = New ThanhToanHisSupport()
        Dim btn As New BtnThanhToan With {.TuNapTrangThaiBN = False, .MaKCB = "2401000123"}
        Dim doi As Boolean = False
        AddHandler btn.StateChanged, Sub() doi = True
        ' Cleared first, so a non-empty message afterwards can only come from this click.
        LrSystemCore.ModMsgBox.ThongBaoCuoi = ""
        btn.PerformClick()
        ' The refused payment is reported through ThongBaoCuoi and leaves the state alone:
        ' StateChanged is not raised.
        Assert.False(doi)
        Assert.NotEqual("", LrSystemCore.ModMsgBox.ThongBaoCuoi)
    End Sub

    <Fact>
    Public Sub HanhChinh_LoadsThePatientOfAScannedCode()
        KetNoi()
        Dim uc As New uc_HanhChinh
        Dim doiMa As String = Nothing, khoa As DataRow = Nothing
        AddHandler uc.MaKcbChanged, Sub(s, e) doiMa = e.BanGhi("makcb").ToString()
        AddHandler uc.KhoaChanged, Sub(s, e) khoa = e.BanGhi
        ' Only the part before the first "|" is used as the code, and the name after it is
        ' ignored.
        Assert.True(uc.NapBenhNhan("2401000123|NGUYEN VAN A", 0, 0))
        Assert.Equal("2401000123", uc.LrMaKCB)
        Assert.Equal("2401000123", doiMa)
        ' hoten is reached through the registration's mabn BN01, and txtSoBA shows its sobenhan
        ' BA9.
        Assert.Equal("Nguyễn Văn A", uc.LrBN("hoten"))
        Assert.Equal("BA9", uc.txtSoBA.Text)
        Assert.True(uc.LrCoThe)
        ' KhoaChanged carries the dieutri row, whose madieutri is 7.
        Assert.Equal(7L, CLng(khoa("madieutri")))
        ' 09:00 on 1 December comes after registration but before the dieutri ngayvao of 08:00 on
        ' 2 December, so it is refused. 3 December passes.
        Assert.False(uc.NgayHopLe(New Date(2026, 12, 1, 9, 0, 0), False, False))
        Assert.True(uc.NgayHopLe(New Date(2026, 12, 3, 9, 0, 0), False, False))
        ' A failed load clears the previous patient: LrMaKCB becomes "" and LrBN becomes Nothing.
        Assert.False(uc.NapBenhNhan("9999", 0, 0))
        Assert.Equal("", uc.LrMaKCB)
        Assert.Null(uc.LrBN)
    End Sub

    <Fact>
    Public Sub BarcodeText_GivesPatientCode()
        ' Leading spaces are dropped, and everything from the first "|" on is cut off.
        Assert.Equal("2401000123", ModLinhHel.getMaKCBfromBarcode(" 2401000123|NGUYEN VAN A|01/01/1980"))
        Assert.Equal("2401000123", ModLinhHel.getMaKCBfromBarcode("2401000123"))
    End Sub

    <Fact>
    Public Sub ScannerKeys_AreSwallowedAndEnterGivesCode()
        Dim buf As String = ""
        Dim kq As New List(Of String)
        ' The keys are sent back to back, with no pause between calls.
        For Each k In {Keys.D2, Keys.D4, Keys.D0, Keys.D1, Keys.Enter}
            kq.Add(ModLinhHel.getMaKCBfromBarcode(k, buf))
        Next
        ' The first key gives "" because it cannot yet be told apart from typing. The fast digits
        ' after it give "-1", meaning swallowed. Enter returns the collected "2401" and empties
        ' the buffer.
        Assert.Equal({"", "-1", "-1", "-1", "2401"}, kq.ToArray())
        Assert.Equal("", buf)
    End Sub

    <Fact>
    Public Sub SlowKey_IsOrdinaryTyping()
        Dim buf As String = ""
        ModLinhHel.getMaKCBfromBarcode(Keys.D2, buf)
        ' A 120 ms gap between keys counts as typing, so every call, Enter included, gives "" and
        ' no code.
        Threading.Thread.Sleep(120)
        Assert.Equal("", ModLinhHel.getMaKCBfromBarcode(Keys.D4, buf))
        Threading.Thread.Sleep(120)
        Assert.Equal("", ModLinhHel.getMaKCBfromBarcode(Keys.Enter, buf))
    End Sub

    <Fact>
    Public Sub TrySetValue_KeepsExistingUnlessOverwrite()
        Dim p As New PrintParamDict
        Assert.True(p.TrySetValue("MaKCB", "1"))
        ' Keys ignore case, so "makcb" finds "MaKCB". Without overwrite the call returns False and
        ' keeps "1". With overwrite it replaces the value, which "MAKCB" then reads.
        Assert.False(p.TrySetValue("makcb", "2"))
        Assert.Equal("1", p("makcb"))
        Assert.True(p.TrySetValue("makcb", "3", True))
        Assert.Equal("3", p("MAKCB"))
    End Sub

    <Fact>
    Public Sub SetParams_CopiesRowColumnsWithPrefix()
        Dim tb As New DataTable
        tb.Columns.Add("mathuchi", GetType(Integer))
        Dim r = tb.Rows.Add(7)
        Dim p As New PrintParamDict
        ' Each column of the row is copied under the prefix plus its name, so mathuchi becomes
        ' tc_mathuchi with the Integer value 7.
        BtnPrint.SetParams(p, r, "tc_")
        Assert.Equal(7, p("tc_mathuchi"))
    End Sub

    Private Class BtnPrintGhiLai
        Inherits BtnPrint
        Public ThamSoDaIn As New List(Of PrintParamDict)
        ''' <summary>
        ''' Records each parameter set and returns a result carrying only the template id, so no
        ''' real document is built and prints can be counted.
        ''' </summary>
        Protected Overrides Function TaoBanIn(e As PrintParamNeededEventArgs) As PrintResult
            ThamSoDaIn.Add(e.Params)
            Return New PrintResult With {.IdMauIn = e.IdMauIn}
        End Function
    End Class

    ''' <summary>Template store with one template (idmauin 15, no cells) for the real document build.</summary>
    Private Class MauInGia
        Implements CommonComponents.IDatabaseAccess
        ''' <summary>
        ''' Every table gets an idmauin column, but only prtdmmauin gets a row (template 15), so
        ''' every other template table is empty.
        ''' </summary>
        Public Function GetTableByName(tableName As String, where As String, orderBy As String, cols As String, ByRef msg As String) As DataTable Implements CommonComponents.IDatabaseAccess.GetTableByName
            Dim tb As New DataTable(tableName)
            tb.Columns.Add("idmauin", GetType(Integer))
            If tableName = "prtdmmauin" Then
                tb.Columns.Add("keymauin") : tb.Columns.Add("tenmauin")
                tb.Rows.Add(15, "InThu", "Phiếu thử")
            End If
            Return tb
        End Function
        ''' <summary>
        ''' The remaining members report failure or return nothing, so any query or write outside
        ''' GetTableByName fails.
        ''' </summary>
        Public Function ExecuteQuery(sql As String, ByRef msg As String) As Boolean Implements CommonComponents.IDatabaseAccess.ExecuteQuery
            Return False
        End Function
        Public Function GetTableByQuery(sql As String, ByRef msg As String) As DataTable Implements CommonComponents.IDatabaseAccess.GetTableByQuery
            Return Nothing
        End Function
        Public Function UpdateTable(tb As DataTable, tableName As String, acceptChanges As Boolean, ByRef msg As String) As Boolean Implements CommonComponents.IDatabaseAccess.UpdateTable
            Return False
        End Function
        Public Function ExecuteProc(procName As String, ByRef msg As String, ParamArray params() As Object) As Boolean Implements CommonComponents.IDatabaseAccess.ExecuteProc
            Return False
        End Function
        Public Function GetDataSetByProc(procName As String, ByRef msg As String, ParamArray params() As Object) As DataSet Implements CommonComponents.IDatabaseAccess.GetDataSetByProc
            Return Nothing
        End Function
        Public Function GetTableByProc(procName As String, ByRef msg As String, ParamArray params() As Object) As DataTable Implements CommonComponents.IDatabaseAccess.GetTableByProc
            Return Nothing
        End Function
        Public Function ExecuteScalarProc(procName As String, ByRef msg As String, ParamArray params() As Object) As Object Implements CommonComponents.IDatabaseAccess.ExecuteScalarProc
            Return Nothing
        End Function
        Public Function GenerateCode(tableName As String, columnName As String, preFixed As String, postFixed As String, where As String, format As String, ByRef msg As String) As String Implements CommonComponents.IDatabaseAccess.GenerateCode
            Return ""
        End Function
    End Class

    <Fact>
    Public Sub ParamSetInPrintParamNeeded_IsInTheBuiltPrtDocument()
        ' The print code takes its template store from the shared PrintConfigs.DbHelper.
        CommonPrint.PrintConfigs.DbHelper = New MauInGia
        Dim btn As New BtnPrint
        Dim shown As PrintResultList = Nothing
        AddHandler btn.DefaultObjectNeeded, Sub(s As Object, ByRef e As DefaultObjectNeededEventArgs) e.ObjectList.Add(New PrintObject("15"))
        AddHandler btn.PrintParamNeeded, Sub(s, e)
                                             e.InDuLieuTuDataSet = True
                                             ' Written with overwrite, so the value holds even if
                                             ' the button already filled makcb.
                                             e.Params.TrySetValue("makcb", "2401000123", True)
                                         End Sub
        AddHandler btn.ReportShowing, Sub(s As Object, ByRef l As PrintResultList, ByRef c As Boolean)
                                          shown = l : c = True
                                      End Sub
        btn.PerformPrint()
        Assert.Single(shown)
        ' The value set in PrintParamNeeded reaches the Parameters of the built document.
        Assert.Equal("2401000123", shown(0).PrtDocument.Parameters("makcb"))
    End Sub

    <Fact>
    Public Sub CancelAllInPrintParamNeeded_StopsThePrint()
        Dim btn As New BtnPrintGhiLai
        Dim daHien As Boolean = False
        ' Two passes are requested. Cancelling on the second pass also drops the result of the
        ' first, so TaoBanIn ran once and ReportShowing never fires.
        AddHandler btn.PrePrintAll, Sub(s, e) e.SoLanIn = 2
        AddHandler btn.DefaultObjectNeeded, Sub(s As Object, ByRef e As DefaultObjectNeededEventArgs) e.ObjectList.Add(New PrintObject("15"))
        AddHandler btn.PrintParamNeeded, Sub(s, e) e.CancelAll = (e.LanIn = 2)
        AddHandler btn.ReportShowing, Sub(s As Object, ByRef l As PrintResultList, ByRef c As Boolean) daHien = True
        btn.PerformPrint()
        Assert.Single(btn.ThamSoDaIn)
        Assert.False(daHien)
    End Sub

    Private Class BtnInPhoiGhiLai
        Inherits BtnInPhoi
        Public LanCuoi As PrintParamNeededEventArgs
        ''' <summary>
        ''' Keeps the last argument set and builds nothing.
        ''' </summary>
        Protected Overrides Function TaoBanIn(e As PrintParamNeededEventArgs) As PrintResult
            LanCuoi = e
            Return Nothing
        End Function
    End Class

    <Fact>
    Public Sub BtnInPhoi_GivesItsPatientAndDischargeSignatures()
        Dim btn As New BtnInPhoiGhiLai With {.MaKCB = "2401000123", .BoQuaCacMauInLoi = True}
        AddHandler btn.DefaultObjectNeeded, Sub(s As Object, ByRef e As DefaultObjectNeededEventArgs) e.ObjectList.Add(New PrintObject("3"))
        btn.PerformPrint()
        ' BtnInPhoi copies its MaKCB into the makcb parameter and predefines the signature key
        ' checked next.
        Assert.Equal("2401000123", btn.LanCuoi.Params("makcb"))
        Assert.True(btn.LanCuoi.SignaturePredef.ContainsKey("NguoiLapBangKe (Ravien - manv)"))
    End Sub

    <Fact>
    Public Sub NgoaiGio_IsWeekendOrOutsideSevenToFive()
        ' 14 December 2026 is a Monday and 13 December a Sunday. 09:00 on the Monday is inside,
        ' 17:00 already counts as outside, and 09:00 on the Sunday is outside.
        Assert.False(ModDorrolioHel.NgoaiGio(New Date(2026, 12, 14, 9, 0, 0)))
        Assert.True(ModDorrolioHel.NgoaiGio(New Date(2026, 12, 14, 17, 0, 0)))
        Assert.True(ModDorrolioHel.NgoaiGio(New Date(2026, 12, 13, 9, 0, 0)))
    End Sub

    <Fact>
    Public Sub SetTextGetText_MoveRowThroughPrefixedControls()
        Dim tb As New DataTable
        tb.Columns.Add("ghichu") : tb.Columns.Add("daky", GetType(Boolean))
        Dim r = tb.Rows.Add("abc", True)
        Dim pn As New Panel
        Dim txt As New TextBox With {.Name = "txtghichu"}, chk As New CheckBox With {.Name = "chkdaky"}
        ' The text box sits in a nested panel, so controls are found below the top container. Each
        ' name is a type prefix plus a column name, such as txt and ghichu.
        pn.Controls.Add(New Panel With {.Name = "pnl"}) : pn.Controls(0).Controls.Add(txt) : pn.Controls.Add(chk)
        ModEvvaliaHel.sSetText(r, True, pn)
        Assert.Equal("abc", txt.Text) : Assert.True(chk.Checked)
        txt.Text = "xyz" : chk.Checked = False
        ' Reading back writes the text into the string column and the check state into the Boolean
        ' column.
        ModEvvaliaHel.sGetText(r, True, pn)
        Assert.Equal("xyz", r("ghichu")) : Assert.False(CBool(r("daky")))
    End Sub

    <Fact>
    Public Sub ProcParam_EnumeratesNameTypeValue()
        Dim p As New ProcParam(New SqlParam("makcb", SqlDbType.NVarChar, "x"), Nothing)
        ' The order is name, then SQL type, then value.
        Assert.Equal(New Object() {"makcb", SqlDbType.NVarChar, "x"}, p.ToArray())
        p.Value = Nothing
        ' A Nothing value comes out as DBNull.
        Assert.Equal(DBNull.Value, p.ToArray()(2))
    End Sub

    <Fact>
    Public Sub KySoKey_TakesTriplesInlineOrAsArray()
        ' The name, type and value may be given inline or as one Object array, and both forms give
        ' the same three-element ThamSo.
        Dim a As New KySoKey("sp", "mathuchi", SqlDbType.Int, 5)
        Dim b As New KySoKey("sp", New Object() {"mathuchi", SqlDbType.Int, 5})
        Assert.Equal(a.ThamSo, b.ThamSo)
        Assert.Equal(3, b.ThamSo.Length)
    End Sub

    <Fact>
    Public Sub KySoXML_WithoutSigningDevice_IsRefused()
        Dim loi As String = ""
        ' Without a signing device the call returns False and puts the reason in loi.
        Assert.False(ModWKySo.KySoXML(1, "2401000123", New KySoKey("sp"), "", False, loi))
        Assert.NotEqual("", loi)
    End Sub

    <Fact>
    Public Sub LayAnhChuKy_ReadsTheSignersOfDaky()
        ' One row per chuky element, holding its vaiky and manv attributes, with an AnhChuKy
        ' column on every row.
        Dim tb = ModSelteTroHel.LayAnhChuKy("<kyso><chuky vaiky='mabsdt' manv='5'/><chuky vaiky='manv' manv='7'/></kyso>")
        Assert.Equal(2, tb.Rows.Count)
        Assert.Equal("5", tb.Select("vaiky = 'mabsdt'")(0)("manv"))
        Assert.NotNull(tb.Rows(0)("AnhChuKy"))
        ' Text that is not XML gives Nothing rather than an exception.
        Assert.Null(ModSelteTroHel.LayAnhChuKy("not xml"))
    End Sub

    <Fact>
    Public Sub PacsInext_SettingPointsAtThisMachine()
        ' The setting ends without a slash, so adding the path gives exactly one separator.
        Dim p As New PacsInext(LrSystemCore.ModThietLap.sUrlInext & "/baseR4/Bundle", "POST")
        Assert.Equal("http://localhost:8768/baseR4/Bundle", p.Url)
    End Sub

    <Fact>
    Public Sub MaLoaiTCs_SpellingsShareTheirValue()
        ' Alternative names of a member share its value, so either spelling compares equal.
        Assert.Equal(MaLoaiTCs.Thu, MaLoaiTCs.PhieuThu)
        Assert.Equal(MaLoaiTCs.Chi, MaLoaiTCs.Chi_HoanUng)
        Assert.Equal(MaLoaiTCs.Ung, MaLoaiTCs.TamThu)
        Assert.Equal(AccessFlags.Add, AccessFlags.Insert)
        Assert.Equal(AccessFlags.Edit, AccessFlags.Update)
    End Sub

End Class

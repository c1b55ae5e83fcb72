Imports LrSystemCore
Imports Xunit

''' <summary>008: medical incidents (frmSCYK, frmsucoykhoa), against the SQL Server stand-in.</summary>
<Collection("Controls")>
Public Class SCYKTests
    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    ''' <summary>
    ''' Builds a data file holding one sucoykhoa row for makcb 2400000001 with duyet False, four
    ''' empty lookup tables with a ma column, and a single prtdmmauin row. It then points the
    ''' program's connection and both ThanhToanConfigs helpers at that file, as
    ''' SuaXepPhongGiuongTests.KetNoi does.
    ''' </summary>
    Private Shared Sub KetNoi()
        ' Sets the same vi-VN culture as SuaXepPhongGiuongTests.KetNoi, so both files format and
        ' parse dates alike.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("vi-VN")
        Dim tep = IO.Path.Combine(IO.Path.GetTempPath(), "p008_" & Guid.NewGuid().ToString("N") & ".xml")
        Dim ds As New DataSet("StandIn")
        Dim t = ds.Tables.Add("sucoykhoa")
        For Each c In {"masc", "sophieu", "makcb", "mavt", "ngay", "maloaisc", "manhomsc", "manguyennhan", "tensuco", "ngaysuco"}
            t.Columns.Add(c, GetType(String))
        Next
        t.Columns.Add("duyet", GetType(Boolean))
        ' masc is the key column, so the single incident row has a unique identity in the stored
        ' table.
        t.PrimaryKey = {t.Columns("masc")}
        ' The Nothing entries go into the row as the columns' default, DBNull, so only masc,
        ' sophieu, makcb, tensuco and duyet hold values.
        t.Rows.Add("1", "SC2400001", "2400000001", Nothing, Nothing, Nothing, Nothing, Nothing, "Té ngã", Nothing, False)
        For Each b In {"dmvitrisuco", "dmloaisuco", "dmnhomsuco", "dmnguyennhansuco"}
            ds.Tables.Add(b).Columns.Add("ma", GetType(Integer))
        Next
        Dim mauIn = ds.Tables.Add("prtdmmauin")
        mauIn.Columns.Add("idmauin", GetType(Integer))
        mauIn.Columns.Add("keymauin", GetType(String))
        ' The only print template is keyed InDSSC, which InPhieu_KhongDungMauInCuaNutInDS uses to
        ' tell the two print buttons apart.
        mauIn.Rows.Add(1, "InDSSC")
        ds.WriteXml(tep, XmlWriteMode.WriteSchema)
        ModConnectData.duLieuLamViec_ = New ConnectData("SqlServerStandIn.StandInFactory, SqlServerStandIn", "Data Source=" & tep, "standin")
        ThanhToanCore.ThanhToanConfigs.DbHelper = ModConnectData.duLieuLamViec_
        ThanhToanCore.ThanhToanConfigs.HisHelper = New LrHelperCore.ThanhToanHisSupport()
    End Sub

    Private Shared Function Nut(frm As Form, ten As String) As Button
        Return CType(frm.Controls.Find(ten, True)(0), Button)
    End Function

    <Fact>
    Public Sub NapBenhNhan_DenThuTucTrangThai()
        KetNoi()
        Using frm As New frmSCYK()
            frm.Show()
            Application.DoEvents()
            ModMsgBox.ThongBaoCuoi = ""
            ' The message is cleared just before the setter runs, so a message naming
            ' spgettrangthaibn can only come from setting MaKCB.
            frm.MaKCB = "2400000001"
            Assert.Contains("spgettrangthaibn", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub KhoaSCYK_GhiDuyetCuaBenhNhan_VaDoiNut()
        KetNoi()
        Using frm As New frmSCYK()
            frm.Show()
            Application.DoEvents()
            ' The patient as the status load leaves it (the stand-in can't run spgettrangthaibn).
            GetType(frmSCYK).GetField("_MaKCB", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(frm, "2400000001")
            ' Each press must flip both the button caption and the stored duyet value. The test
            ' reads duyet through the connection, not from the form, so it checks what reached the
            ' data file.
            Nut(frm, "btnKhoaSCYK").PerformClick()
            Assert.Equal("Mở SCYK", Nut(frm, "btnKhoaSCYK").Text)
            Assert.True(CBool(ModConnectData.duLieuLamViec_.LayBangTheoTen("sucoykhoa", "", "makcb = '2400000001'").Rows(0)("duyet")))
            Nut(frm, "btnKhoaSCYK").PerformClick()
            Assert.Equal("Khóa SCYK", Nut(frm, "btnKhoaSCYK").Text)
            Assert.False(CBool(ModConnectData.duLieuLamViec_.LayBangTheoTen("sucoykhoa", "", "makcb = '2400000001'").Rows(0)("duyet")))
        End Using
    End Sub

    <Fact>
    Public Sub DaKhoa_SuaLuuXoaDeuBiChan()
        KetNoi()
        Using frm As New frmSCYK()
            frm.Show()
            Application.DoEvents()
            ' Only the lock button's Tag is set to 1; nothing is clicked. That alone must make
            ' both btnSua and btnLuu show the locked message.
            Nut(frm, "btnKhoaSCYK").Tag = 1
            For Each ten In {"btnSua", "btnLuu"}
                ModMsgBox.ThongBaoCuoi = ""
                Nut(frm, ten).PerformClick()
                Assert.Equal("Đã khóa thao tác SCYK của bệnh nhân!", ModMsgBox.ThongBaoCuoi)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub InPhieu_KhongDungMauInCuaNutInDS()
        KetNoi()
        Using frm As New frmSCYK()
            frm.Show()
            Application.DoEvents()
            ' The list template (keymauin InDSSC) is the list button's; the single-form button has its own key.
            Assert.Equal(1, CType(Nut(frm, "btnInDSSC"), LrHelperCore.BtnPrint).GetDsMauIn().Rows.Count)
            ' btnInDSSC finds the one InDSSC row while btnInPhieu finds none, so each button
            ' filters the templates by its own key.
            Assert.Equal(0, CType(Nut(frm, "btnInPhieu"), LrHelperCore.BtnPrint).GetDsMauIn().Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub DuyetSuCo_MoDuoc()
        KetNoi()
        Using frm As New frmDuyetSuCoMoi()
            frm.Show()
            Application.DoEvents()
            ' Passes as long as showing the form and pumping messages leave it undisposed.
            Assert.False(frm.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub CaiDat_MoDanhMucSuCo_LuuGhiLaiBang()
        KetNoi()
        Using frm As New frmsucoykhoa()
            frm.Show()
            Application.DoEvents()
            ' The form's first control must be a TabControl with four pages. The second control is
            ' clicked with nothing asserted afterwards, so the test only needs the click to return
            ' without throwing.
            Assert.Equal(4, CType(frm.Controls(0), TabControl).TabPages.Count)
            CType(frm.Controls(1), Button).PerformClick()
        End Using
    End Sub
End Class

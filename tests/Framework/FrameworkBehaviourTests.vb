Imports LrSystemCore
Imports LrHelperCore
Imports Xunit

''' <summary>The framework behaviour the parts rely on: settings kinds, the stock-closing check, the paired ignore
''' flag, the look-up box's empty value, the patient header's rows and the billing header's status object.</summary>
<Collection("Controls")>
Public Class FrameworkBehaviourTests
    ''' <summary>
    ''' Runs once, before the first test of the class, so the ModMsgBox flag is already set whenever
    ''' a helper here reports a message.
    ''' </summary>
    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    ''' <summary>A stand-in database holding the given tables (name, then its columns), all columns text but the dates.</summary>
    Private Shared Function KetNoi(ParamArray bang()() As String) As ConnectData
        ' Each argument array is one table: element 0 is its name and the rest are its columns. A
        ' column is a date only when its name starts with the lowercase "ngay".
        Dim ds As New DataSet("StandIn")
        For Each b In bang
            Dim t = ds.Tables.Add(b(0))
            For Each c In b.Skip(1)
                t.Columns.Add(c, If(c.StartsWith("ngay"), GetType(Date), GetType(String)))
            Next
        Next
        ' MoDuLieu puts the data set behind the shared duLieuLamViec_, which Them and the code
        ' under test read. A call with no arrays leaves a connection with no tables at all.
        StandIn.MoDuLieu(ds, "fix")
        Return ModConnectData.duLieuLamViec_
    End Function

    ''' <summary>
    ''' Values go in the column order given to KetNoi, so KetNoi must run first. The row is added to
    ''' the fetched table and then written back through CNDatatable.
    ''' </summary>
    Private Shared Sub Them(ten As String, ParamArray giaTri() As Object)
        Dim tb = ModConnectData.duLieuLamViec_.LayBangTheoTen(ten, "", "")
        tb.Rows.Add(giaTri)
        ModConnectData.duLieuLamViec_.CNDatatable(tb, ten)
    End Sub

    <Fact>
    Public Sub ThietLap_SoKieuNguyen_GiuGiaTri()
        Dim tb As New DataTable()
        tb.Columns.Add("mathietlap") : tb.Columns.Add("giatri")
        tb.Rows.Add("bLuuLuonKhiTdThuChi", "3") : tb.Rows.Add("bBbThuHetBnVpTruocTt", "2")
        ' Both module fields are shared by every test in the collection, so Finally puts them back
        ' to 0 even when an assertion fails.
        Try
            ' Two rows give the count 2, and the texts "3" and "2" come out as the numbers 3 and
            ' 2.
            Assert.Equal(2, ModThietLap.NapThietLap(tb))
            Assert.Equal(3, ModThietLap.bLuuLuonKhiTdThuChi)
            Assert.Equal(2, ModThietLap.bBbThuHetBnVpTruocTt)
        Finally
            ModThietLap.bLuuLuonKhiTdThuChi = 0 : ModThietLap.bBbThuHetBnVpTruocTt = 0
        End Try
    End Sub

    <Fact>
    Public Sub KhoaSoDuoc_TrueKhiMo_FalseKhiKhoaHoacKhongCoDuLieu()
        KetNoi({"khoasoduoc", "makk", "ngaykhoa"})
        Them("khoasoduoc", "5", New Date(2024, 3, 31))
        ' Department 5 closes on 31 March 2024. 1 April lies after that and gives True, and
        ' department 6 has no row and also gives True. The closing day itself gives False.
        Assert.True(LanreNixHel.modTanchkKhoaSoDuoc(New Date(2024, 4, 1), "5", Nothing, Nothing, 0))
        Assert.True(LanreNixHel.modTanchkKhoaSoDuoc(New Date(2024, 3, 1), 6))
        Assert.False(LanreNixHel.modTanchkKhoaSoDuoc(New Date(2024, 3, 31), 5))
        ' A DBNull date or a Nothing department gives False rather than an exception.
        Assert.False(LanreNixHel.modTanchkKhoaSoDuoc(DBNull.Value, 5))
        Assert.False(LanreNixHel.modTanchkKhoaSoDuoc(Date.Today, Nothing))
        ' With no khoasoduoc table the answer is False, unlike department 6 above, which only
        ' lacked a row.
        KetNoi()
        Assert.False(LanreNixHel.modTanchkKhoaSoDuoc(Date.Today, 5))
    End Sub

    <Fact>
    Public Sub ChkFlag_CapGoiBatRoiTraLaiCo()
        Dim bLuu As Boolean = False, bCo As Boolean = False
        ' Calls come in pairs: the first sets bCo and the second clears it. The last pair toggles
        ' in the same way with a literal False as the first argument.
        LanreNixHel.lanreNixChkFlag(bLuu, bCo)
        Assert.True(bCo)
        LanreNixHel.lanreNixChkFlag(bLuu, bCo)
        Assert.False(bCo)
        LanreNixHel.lanreNixChkFlag(False, bCo)
        Assert.True(bCo)
        LanreNixHel.lanreNixChkFlag(False, bCo)
        Assert.False(bCo)
    End Sub

    <Fact>
    Public Sub LrTextBox_XoaGiaTri_TagLaDBNull_VaComboRongKhongLoi()
        Dim dt As New DataTable()
        dt.Columns.Add("makk", GetType(Integer)) : dt.Columns.Add("tenkk")
        dt.Rows.Add(1, "Khoa Nội")
        ' LrTuDongLaynguon is off, so the text is looked up in the given table: value 1 finds the
        ' row whose tenkk is shown.
        Dim t As New LrTextBox With {.LrCotGiaTri = "makk", .LrCotHienThi = "tenkk", .LrTuDongLaynguon = False, .LrDuLieu = dt}
        t.LrGiaTri = 1
        Assert.Equal("Khoa Nội", t.Text)
        ' With no argument the box is cleared. Because DBNull.ToString gives "", Tag.ToString can
        ' be read without a null check.
        t.set_LrGiaTri()
        Assert.Equal(DBNull.Value, t.Tag)
        Assert.Equal("", t.Text)
        Assert.Equal("", t.Tag.ToString())

        ' The combo box gets a parent form because WinForms binding uses the parent's
        ' BindingContext. Selecting index 0 of an empty source then leaves -1 rather than
        ' throwing.
        Using f As New Form With {.ShowInTaskbar = False}
            Dim c As New LrComboBox()
            f.Controls.Add(c)
            c.DataSource = New DataTable()
            c.SelectedIndex(LrComboBoxChangedType.ToanPhan) = 0
            Assert.Equal(-1, c.SelectedIndex)
        End Using
    End Sub

    <Fact>
    Public Sub HanhChinh_KhongBenhNhan_ChanBenhRong_KhongPhatMaKcbChanged_BanGhiCoKhoaMa()
        KetNoi({"dangky", "makcb", "mabn", "hoten"}, {"benhnhan", "mabn"}, {"chanbenh", "makcb", "maicd"},
               {"dieutri", "makcb", "madieutri", "makk"}, {"khambenh", "makcb", "makhambenh", "makk"})
        ' This registration has a khambenh row but no dieutri or benhnhan row, and the load still
        ' succeeds: khoa is KhamBenh and ma is the makhambenh 77.
        Them("dangky", "2400000001", "1", "Nguyễn Văn A")
        Them("khambenh", "2400000001", "77", "3")
        Using uc As New uc_HanhChinh()
            Dim soLan As Integer = 0
            AddHandler uc.MaKcbChanged, Sub(s, e) soLan += 1
            Assert.Equal(0, uc.LrChanBenh.Rows.Count)
            Assert.True(uc.NapBenhNhan("2400000001"))
            Assert.Equal(1, soLan)
            Assert.Equal(CInt(KhoaDieuTri.KhamBenh), CInt(uc.LrBanGhi("khoa")))
            Assert.Equal("77", uc.LrBanGhi("ma").ToString())
            uc.XoaBenhNhan()
            ' After XoaBenhNhan, an unknown code returns False without raising MaKcbChanged, so
            ' the count stays at 1.
            Assert.False(uc.NapBenhNhan("2499999999"))
            Assert.Equal(1, soLan)
            Assert.Equal(0, uc.LrChanBenh.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub HanhChinhTT_NapBenhNhan_GiuMotStInfo()
        KetNoi({"dangky", "makcb", "mabn", "hoten"})
        Using uc As New uc_HanhChinh_TT()
            ' The reference is taken before a failed load. The same StInfo object stays in place,
            ' so its holder sees MaKCB reset to "".
            Dim st = uc.StInfo
            uc.NapBenhNhan("2499999999")
            Assert.Same(st, uc.StInfo)
            Assert.Equal("", uc.StInfo.MaKCB)
        End Using
    End Sub
End Class

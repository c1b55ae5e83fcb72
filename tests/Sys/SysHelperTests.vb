Imports System.Globalization
Imports System.Threading
Imports Xunit
Imports LrSystemCore

Public Class SysHelperTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so this runs before every test. The flag is set
    ''' so that message calls inside the code under test return at once; the ThongBao test in
    ''' SysTests shows this. The vi-VN culture makes the comma the decimal mark and the dot the
    ''' group mark, and the expectations below depend on that.
    ''' </summary>
    Public Sub New()
        ModMsgBox.KhongHienHopThoai = True
        Thread.CurrentThread.CurrentCulture = New CultureInfo("vi-VN")
    End Sub

    <Fact>
    Public Sub LocBien_ConvertsOrFallsBack()
        ' Under vi-VN, "12,5" parses as 12.5. A value that is not a number returns the caller's
        ' default 40. For the positive kind, -3 is refused and the default 7 comes back.
        Assert.Equal(12.5, ModLocBien.LocBien("12,5", Kieu.SoThuc, 0))
        Assert.Equal(40, ModLocBien.LocBien("abc", Kieu.SoThuc, 40))
        Assert.Equal(7, ModLocBien.LocBien("-3", Kieu.SoDuong, 7))
        ' The string kind trims the outer spaces. With the last argument True, it doubles the
        ' single quote, so " O'Neil " becomes O''Neil.
        Assert.Equal("O''Neil", ModLocBien.LocBien(" O'Neil ", Kieu.Chuoi, "", "", True))
    End Sub

    <Fact>
    Public Sub TaoBangNguon_PairsOrOneValuePerRow()
        ' The source alternates code and label. Six values give three rows: 2/Tất cả, 0/Chưa thu
        ' and 1/Đã thu. Row 1 is therefore code "0".
        Dim tb = ModHieuSys.TaoBangNguon("2,Tất cả,0,Chưa thu,1,Đã thu", "chon,ma,ten")
        Assert.Equal(3, tb.Rows.Count)
        Assert.Equal("0", tb.Rows(1)("ma")) : Assert.Equal("Chưa thu", tb.Rows(1)("ten"))
        ' With True, each value becomes one row and its code is its position. The empty first
        ' value, "Bệnh nhân" and "Thân nhân" become codes 0, 1 and 2, so the third row's code is
        ' "2".
        Dim one = ModHieuSys.TaoBangNguon(",Bệnh nhân,Thân nhân", "chon,ma,ten", ",", True)
        Assert.Equal(3, one.Rows.Count)
        Assert.Equal("2", one.Rows(2)("ma")) : Assert.Equal("Thân nhân", one.Rows(2)("ten"))
    End Sub

    <Fact>
    Public Sub VietQR_EndsWithTheCrcOfThePayload_AndIsEmptyWithoutBank()
        ' Without a bank identifier the builder returns an empty string instead of a partial
        ' payload.
        ModThietLap.chuoiDinhDanhNganHangVietQR = ""
        Assert.Equal("", VietQRHelper.TaoQRVietQR(1000, "x"))
        ModThietLap.chuoiDinhDanhNganHangVietQR = "0010A000000727"
        Dim qr = VietQRHelper.TaoQRVietQR(150000, "KCB1 - PT01")
        Assert.StartsWith("000201010212", qr)
        ' The amount is stored as a tag-length-value field: tag 54, length 06, then the six digits
        ' 150000.
        Assert.Contains("5406150000", qr)
        ' The last four characters must be the checksum of everything before them, written as four
        ' uppercase hex digits.
        Assert.Equal(VietQRHelper.Crc16(qr.Substring(0, qr.Length - 4)).ToString("X4"), qr.Substring(qr.Length - 4))
        ' A fixed input pins the checksum routine by itself, apart from the QR builder.
        Assert.Equal(&H29B1, VietQRHelper.Crc16("123456789"))
        ' The bank setting is shared module state, so it is cleared to keep later tests from
        ' seeing it.
        ModThietLap.chuoiDinhDanhNganHangVietQR = ""
    End Sub

    <Fact>
    Public Sub GridLayout_BuildsColumnsAndKeepsTheUsersWidths()
        Dim tb As New DataTable() : tb.Columns.Add("ma") : tb.Columns.Add("ten")
        ' Element 0 lists columns between semicolons, each with |-separated options. The asserts
        ' expect R to make a column read-only and V=0 to hide it. The other two elements stay
        ' empty.
        Dim spec() As String = {";ma|H=Mã|I=0|R|W=80|A=32;ten|H=Tên|I=0|V=0|W=FILL;", "", ""}
        Using grid As New DataGridView()
            ' Each grid column is named with the "dgvc" prefix plus the data column name, which is
            ' how the lookups below find them.
            ModHieuCom.DinhDangLuoi(grid, tb, spec, 0UI, "dgvc")
            Assert.Equal(2, grid.Columns.Count)
            Assert.True(grid.Columns("dgvcma").ReadOnly)
            Assert.False(grid.Columns("dgvcten").Visible)
            ' This acts like a user resizing the column; CapNhatDinhDang is expected to save this
            ' width under the key.
            grid.Columns("dgvcma").Width = 123
            ' A unique key keeps runs from reading each other's saved layout; the entry is deleted
            ' at the end.
            Dim key = "SysTest_" & Guid.NewGuid().ToString("N")
            ModHieuCom.CapNhatDinhDang(grid, tb, key, spec)
            ' Loading into a spec that starts with W=1 shows that the saved layout replaces it.
            ' The header and the saved width 123 come back side by side.
            Dim loaded() As String = {";ma|W=1;", "", ""}
            ModHieuCom.LayDinhDangLuoi(key, loaded)
            Assert.Contains("ma|H=Mã|W=123", loaded(0))
            ModRegedit.DelRegedit("DinhDangLuoi", key)
        End Using
    End Sub

    <Fact>
    Public Sub DefChecked_RoundTripThroughTheSettingsStore()
        ' The form name becomes part of the section the default is saved under ("MacDinh_" plus
        ' the form name, as the cleanup shows). A random name keeps the test apart from others.
        Using f As New Form With {.Name = "SysTest_" & Guid.NewGuid().ToString("N")}
            Dim chk As New CheckBox With {.Name = "chkA", .Checked = True}
            f.Controls.Add(chk)
            ' Saves the current Checked value, True, as the default.
            ModChung.SetDefChecked(chk, "")
            chk.Checked = False
            ' Reads the saved default back, which restores True over the False set just before.
            ModChung.GetDefChecked(chk)
            Assert.True(chk.Checked)
            ModRegedit.DelRegedit("MacDinh_" & f.Name, "chkA")
        End Using
    End Sub

    <Fact>
    Public Sub LayDuLieuLuuVet_ListsChangedValues()
        Dim tb As New DataTable() : tb.Columns.Add("ma") : tb.Columns.Add("ten")
        ' AcceptChanges makes "a" the original value. After the next edit the row is Modified,
        ' with "a" as Original and "b" as Current.
        tb.Rows.Add("1", "a") : tb.AcceptChanges()
        tb.Rows(0)("ten") = "b"
        ' The log text is expected to start with "Sửa" and the label. It lists only changed
        ' columns as {column}={old->new}, so the unchanged ma is absent.
        Dim s = ModHieuSys.LayDuLieuLuuVet(tb.Rows(0), "phiếu")
        Assert.StartsWith("Sửa phiếu", s)
        Assert.Contains("{ten}={a->b}", s)
        Assert.DoesNotContain("{ma}", s)
    End Sub

    <Fact>
    Public Sub Configs_RoundTrip()
        ' A random section name keeps this entry apart from other runs.
        Dim sec = "SysTest_" & Guid.NewGuid().ToString("N")
        CommonComponents.Configs.WriteConfig("Khoa", sec, 5)
        ' CStr makes the check independent of the type the value is read back as.
        Assert.Equal("5", CStr(CommonComponents.Configs.ReadConfig("Khoa", sec, 0)))
        Assert.True(CommonComponents.Configs.ReadConfigSection(sec).ContainsKey("Khoa"))
        CommonComponents.Configs.RemoveConfigKey("Khoa", sec)
        ' Once the key is removed, the caller's default 0 comes back.
        Assert.Equal(0, CommonComponents.Configs.ReadConfig("Khoa", sec, 0))
    End Sub

    <Fact>
    Public Sub NhapSo_LetsOnlyNumberKeysIntoTheTargets()
        Using t As New TextBox With {.Name = "txtSo"}, o As New TextBox With {.Name = "txtKhac"}
            ' True marks a key that is kept out. A letter into the target box is kept out and a
            ' digit passes. The period is kept out unless the first flag is True. A key typed into
            ' a box that is not the target passes.
            Assert.True(ModKeyEvent.NhapSo(False, False, False, Keys.A, t, t))
            Assert.False(ModKeyEvent.NhapSo(False, False, False, Keys.D5, t, t))
            Assert.True(ModKeyEvent.NhapSo(False, False, False, Keys.OemPeriod, t, t))
            Assert.False(ModKeyEvent.NhapSo(True, False, False, Keys.OemPeriod, t, t))
            Assert.False(ModKeyEvent.NhapSo(False, False, False, Keys.A, o, t))
        End Using
    End Sub
End Class

Imports System.Globalization
Imports System.Threading
Imports Xunit
Imports LrSystemCore

Public Class SysTests
    ''' <summary>
    ''' Same per-test setup as SysHelperTests. Here vi-VN decides how "100.000" parses and which
    ''' marks FormatNumber uses.
    ''' </summary>
    Public Sub New()
        ModMsgBox.KhongHienHopThoai = True
        Thread.CurrentThread.CurrentCulture = New CultureInfo("vi-VN")
    End Sub

    <Theory>
    <InlineData(0, "Không")>
    <InlineData(15, "Mười lăm")>
    <InlineData(21, "Hai mươi mốt")>
    <InlineData(105, "Một trăm linh năm")>
    <InlineData(1005, "Một nghìn không trăm linh năm")>
    <InlineData(1250000, "Một triệu hai trăm năm mươi nghìn")>
    <InlineData(2000000000, "Hai tỷ")>
    Public Sub DocSo_ReadsAmountsInVietnamese(ByVal so As Long, ByVal chu As String)
        ' False leaves out the currency word. The cases cover the spoken forms the expected text
        ' shows: "mốt" for a final 1 after twenty, "linh" for a zero tens digit, and "không trăm"
        ' for an empty hundreds place inside a larger number.
        Assert.Equal(chu, ModDocSo.DocSo(so, False))
    End Sub

    <Fact>
    Public Sub DocSo_AddsCurrencyAndSign_AndIgnoresText()
        ' The string is parsed with the current culture, so "100.000" is one hundred thousand.
        ' This overload adds "đồng".
        Assert.Equal("Một trăm nghìn đồng", ModDocSo.DocSo("100.000"))
        Assert.Equal("Âm năm", ModDocSo.DocSo(-5, False))
        ' Text that is not a number gives an empty string, not an exception.
        Assert.Equal("", ModDocSo.DocSo("abc"))
    End Sub

    <Fact>
    Public Sub FormatNumber_GroupsRoundsAndTrims()
        ' With zero decimals, 1234567.5 rounds up to 1234568 and is grouped with dots as
        ' 1.234.568.
        Assert.Equal("1.234.568", ModHieuSys.FormatNumber(1234567.5, 0))
        Assert.Equal("1.234,50", ModHieuSys.FormatNumber(1234.5, 2))
        ' The last argument False trims trailing zeros, so 1.234,50 becomes 1.234,5.
        Assert.Equal("1.234,5", ModHieuSys.FormatNumber(1234.5, 2, 0, False))
        ' DBNull formats to an empty string.
        Assert.Equal("", ModHieuSys.FormatNumber(DBNull.Value, 2))
        ' With -1 as the decimal count, 0.25D is shown as 0,25.
        Assert.Equal("0,25", ModHieuSys.FormatNumber(0.25D, -1))
    End Sub

    <Fact>
    Public Sub Round_IsHalfAwayFromZero()
        ' 2.5 becomes 3 and -1.25 becomes -1.3. Halves move away from zero, unlike the to-even
        ' default of Math.Round.
        Assert.Equal(3D, ModPrirenorSys.Round(2.5D, 0))
        Assert.Equal(-1.3D, ModGiapSys.Round(-1.25D, 1))
    End Sub

    <Flags>
    Private Enum Bits
        A = 1
        B = 2
        C = 4
    End Enum

    <Fact>
    Public Sub IsSetBitOf_NeedsEveryBitOfTheFlag()
        ' A is set in A|C and B is not. A|B needs both bits, and A alone lacks B. A zero flag
        ' counts as not set.
        Assert.True(ModEnumUlt.IsSetBitOf(Bits.A, Bits.A Or Bits.C))
        Assert.False(ModEnumUlt.IsSetBitOf(Bits.B, Bits.A Or Bits.C))
        Assert.False(ModEnumUlt.IsSetBitOf(Bits.A Or Bits.B, Bits.A))
        Assert.False(ModEnumUlt.IsSetBitOf(0, 7))
        ' IntVal gives the enum's underlying number, 4 for C.
        Assert.Equal(4, Bits.C.IntVal())
    End Sub

    <Fact>
    Public Sub IsNullOrEmpty_TreatsDBNullAndBlankAsEmpty()
        ' Whitespace-only text counts as empty, the same as DBNull. The fallback overloads return
        ' "x" for Nothing and 5 for DBNull, and ValNull turns "" into DBNull.
        Assert.True(ModPrirenorSys.IsNullOrEmpty(DBNull.Value))
        Assert.True(ModPrirenorSys.IsNullOrEmpty("  "))
        Assert.Equal("x", ModPrirenorSys.IsNullOrEmpty(Nothing, "x"))
        Assert.Equal(5, ModGiapSys.IsDBNull(DBNull.Value, 5))
        Assert.Equal(DBNull.Value, ModHieuSys.ValNull(""))
    End Sub

    <Fact>
    Public Sub Regedit_RoundTrip()
        Dim section = "SysTest_" & Guid.NewGuid().ToString("N")
        ModRegedit.SetRegedit(section, "Khoa", 42)
        Assert.Equal("42", CStr(ModRegedit.GetRegedit(section, "Khoa", "0")))
        ' This overload takes a WHERE clause and returns the matching rows. The next call reads
        ' the key from those rows, not from the store.
        Dim rows = ModRegedit.GetRegedit("WHERE [section] = '" & section & "'")
        Assert.Equal("42", CStr(ModRegedit.GetRegedit(rows, "Khoa", "0")))
        ModRegedit.DelRegedit(section, "Khoa")
        ' After deletion, the caller's default comes back.
        Assert.Equal("mac dinh", CStr(ModRegedit.GetRegedit(section, "Khoa", "mac dinh")))
    End Sub

    <Fact>
    Public Sub NapThietLap_SetsKnownKeysAndKeepsDefaults()
        Dim tb As New DataTable()
        tb.Columns.Add("mathietlap") : tb.Columns.Add("giatri")
        ' The five rows hold three known codes with usable values, one known code whose value is
        ' not a number, and one unknown code.
        tb.Rows.Add("iDinhDangThanhTien_", "2")
        tb.Rows.Add("sMaCoSoKCB", "79001")
        tb.Rows.Add("bSdMBBank", "1")
        tb.Rows.Add("iSoLanHoiKhiXoa_", "khong phai so")
        tb.Rows.Add("khongCoThietLapNay", "1")
        Dim truoc = ModThietLap.iSoLanHoiKhiXoa_
        ' The return value counts the settings applied: 3. The unparsable value and the unknown
        ' code are skipped, and "1" sets the boolean True.
        Assert.Equal(3, ModThietLap.NapThietLap(tb))
        Assert.Equal(2, ModThietLap.iDinhDangThanhTien_)
        Assert.Equal("79001", ModThietLap.sMaCoSoKCB)
        Assert.True(ModThietLap.bSdMBBank)
        ' The unparsable value leaves the earlier setting as it was.
        Assert.Equal(truoc, ModThietLap.iSoLanHoiKhiXoa_)
    End Sub

    <Fact>
    Public Sub ThongBao_ShowsTheNumberWithTheCallersValues_WithoutBlocking()
        ' With dialogs off, Hien returns Ok. It records the message number, a colon and the
        ' caller's value in ThongBaoCuoi.
        Assert.Equal(MsgBoxResult.Ok, ThongBao.Hien(51004, "Mã khoa"))
        Assert.Equal("51004: Mã khoa", ModMsgBox.ThongBaoCuoi)
        Assert.Equal(MsgBoxResult.Ok, ThongBao.HienLap(52204, 2, "x"))
        ' A YesNo box whose default is Button2 returns No, its default button, without waiting.
        Assert.Equal(DialogResult.No, ModMsgBox.MsgBox("?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2))
    End Sub

    <Fact>
    Public Sub CheckQuyen_AdminOrListedRight()
        ' Both account flags are cleared so that only the rights table decides. They are shared
        ' state, which is why admin is turned back off at the end.
        ModSystem.bTaiKhoanQuanTri_ = False : ModSystem.bTaiKhoanPhanMem_ = False
        Dim tb As New DataTable()
        tb.Columns.Add("tenquyen") : tb.Columns.Add("chucnang", GetType(Integer))
        ' The rights table grants CsThuTien the Xem function only.
        tb.Rows.Add("CsThuTien", CInt(ChucNang.Xem))
        ModSystem.DanhSachQuyen_ = tb
        Assert.True(Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.Chung, "CsThuTien", ChucNang.Xem))
        ' Xoa is not in the table, so the check fails.
        Assert.False(Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.Chung, "CsThuTien", ChucNang.Xoa, "", True))
        ModSystem.bTaiKhoanQuanTri_ = True
        ' With the admin flag on, Xoa passes although it is not listed.
        Assert.True(Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.Chung, "CsThuTien", ChucNang.Xoa))
        ModSystem.bTaiKhoanQuanTri_ = False
    End Sub
End Class

Imports LrSystemCore
Imports Xunit

''' <summary>010: the injury report (frmTaiNanThuongTich): the save checks, against the SQL Server stand-in.</summary>
<Collection("Controls")>
Public Class TaiNanThuongTichTests
    ''' <summary>
    ''' Runs once before any test in the class, so every test here reads its messages from
    ''' ModMsgBox.ThongBaoCuoi.
    ''' </summary>
    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    ''' <summary>
    ''' Each array passed to SuaXepPhongGiuongTests.KetNoi starts with a table name followed by its
    ''' columns; the rows added below fill those columns in that order.
    ''' </summary>
    Private Shared Sub KetNoi()
        SuaXepPhongGiuongTests.KetNoi({"dangky", "makcb", "mabn", "hoten", "socmnd", "ngaycapcmnd", "noicapcmnd"}, {"benhnhan", "mabn"}, {"chanbenh", "id", "makcb", "maicd"},
                                      {"tainan", "id", "makcb", "makk", "ngay"}, {"dmkk", "makk", "tenkk", "maloaikk"}, {"dmhuongxutritainan", "ma"})
        ' Seeds the visit that the save test loads: makcb 2400000001, mabn 1, hoten Nguyễn Văn A,
        ' and empty ID-card fields.
        Dim tb = ModConnectData.duLieuLamViec_.LayBangTheoTen("dangky", "", "")
        tb.Rows.Add("2400000001", "1", "Nguyễn Văn A", "", "", "")
        ModConnectData.duLieuLamViec_.CNDatatable(tb, "dangky")
        ' Adds one diagnosis row (id 1, code S00) for the same visit code, so the visit has a
        ' linked diagnosis.
        tb = ModConnectData.duLieuLamViec_.LayBangTheoTen("chanbenh", "", "")
        tb.Rows.Add("1", "2400000001", "S00")
        ModConnectData.duLieuLamViec_.CNDatatable(tb, "chanbenh")
    End Sub

    ''' <summary>The date filter opens on yesterday to today whatever order the machine's culture gives day and month.</summary>
    <Fact>
    Public Sub Mo_LocTuHomQuaDenHomNay_MoiVanHoa()
        KetNoi()
        ' The current culture is saved so that the Finally block can restore it, because the other
        ' tests in the "Controls" collection run on the same thread.
        Dim vanHoa = Threading.Thread.CurrentThread.CurrentCulture
        ' en-US puts the month first, so "yesterday" would come out wrong if the form built its
        ' dates from day-first text.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Try
            Using frm As New frmTaiNanThuongTich()
                ' Opening the form through TruyenMauTests.Mo must return an empty result before
                ' its date boxes are checked.
                Assert.Empty(TruyenMauTests.Mo(frm))
                ' Only the date part is compared, so the time of day that uc_NgayGio holds does
                ' not matter.
                Assert.Equal(Today.AddDays(-1), CType(frm.Controls.Find("txtTuNgay", True)(0), uc_NgayGio).Value.Date)
                Assert.Equal(Today, CType(frm.Controls.Find("txtDenNgay", True)(0), uc_NgayGio).Value.Date)
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = vanHoa
        End Try
    End Sub

    ''' <summary>
    ''' Each click below corrects one fault, so the message moves on to the next check; this fixes
    ''' the order in which the save checks run.
    ''' </summary>
    <Fact>
    Public Sub Luu_KiemTraTungTruongTheoThuTu()
        KetNoi()
        Using frm As New frmTaiNanThuongTich()
            frm.Show()
            Application.DoEvents()
            ' The patient is loaded through the header control before the add key is sent, so the
            ' new report has a visit to belong to.
            CType(frm.Controls.Find("Uc_HanhChinhTaiNanThuongTich", True)(0), LrHelperCore.uc_HanhChinh).NapBenhNhan("2400000001")
            Dim luu = CType(frm.Controls.Find("btnLuu", True)(0), Button)
            ' F3 adds a report (the add right: an administrator here).
            ModSystem.bTaiKhoanQuanTri_ = True
            ' ProcessCmdKey is non-public, so it is invoked by reflection with an empty Message
            ' and F3. The admin flag is cleared right after so that it does not leak into other
            ' tests.
            GetType(frmTaiNanThuongTich).GetMethod("ProcessCmdKey", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, New Object() {New Message(), Keys.F3})
            ModSystem.bTaiKhoanQuanTri_ = False
            Assert.True(luu.Enabled)
            Dim ngay = CType(frm.Controls.Find("txtNgayGioTN", True)(0), uc_NgayGio)
            ' An empty date gives message 90631.
            ngay.Text = ""
            luu.PerformClick()
            Assert.Equal("90631", ModMsgBox.ThongBaoCuoi)
            ' A date one day ahead gives a message that begins with 90671; StartsWith allows the
            ' text that follows the code.
            ngay.Value = Now.AddDays(1)
            luu.PerformClick()
            Assert.StartsWith("90671", ModMsgBox.ThongBaoCuoi)
            ' An hour ago passes both date checks, so 90632 comes from a later check.
            ngay.Value = Now.AddHours(-1)
            luu.PerformClick()
            Assert.Equal("90632", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub
End Class

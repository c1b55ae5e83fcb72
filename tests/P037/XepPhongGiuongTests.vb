Imports LrSystemCore
Imports Xunit

''' <summary>037: assigning ward/room/bed (frmXepPhongGiuong), run to the SQL Server stand-in's refusal.</summary>
<Collection("Controls")>
Public Class XepPhongGiuongTests
    Shared Sub New()
        ' Set once for the class. Assertions read ModMsgBox.ThongBaoCuoi.
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    <Fact>
    Public Sub MoCuaSo_NapXepPhongGiuong_DenThuTuc()
        SuaXepPhongGiuongTests.KetNoi()
        ModMsgBox.ThongBaoCuoi = ""
        ' The link code matches the code passed to the form, and it is cleared afterwards so that
        ' later tests do not inherit it.
        ModSystem.sMakcbLink = "2400000001"
        Dim frm As New frmXepPhongGiuong(0, "2400000001", 0, 0, 0)
        Try
            frm.Show()
        Catch ex As Exception
        End Try
        ModSystem.sMakcbLink = ""
        Assert.Equal("52011", ModMsgBox.ThongBaoCuoi)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub TinhGiuongTuDong_MoManHinhCua009()
        SuaXepPhongGiuongTests.KetNoi()
        Dim w As New WTinhGiuongTuDong("2400000001")
        Using f = w.TaoForm()
            ' TaoForm hands back a frmTinhGiuongTuDong.
            Assert.IsType(Of frmTinhGiuongTuDong)(f)
        End Using
    End Sub

    <Fact>
    Public Sub SoLaMa_DoiSoSangChuLaMa()
        ' These cover plain digits and the subtractive pairs: 4 IV, 9 IX, 40 XL, and 1990 as M +
        ' CM + XC.
        Assert.Equal({"I", "IV", "IX", "XIV", "XL", "MCMXC"}, {1, 4, 9, 14, 40, 1990}.Select(Function(n) ModChung.SoLaMa(n)).ToArray())
    End Sub

    ''' <summary>The form on the stand-in, not shown (its load stops where the stand-in refuses).</summary>
    Private Shared Function MoForm() As frmXepPhongGiuong
        SuaXepPhongGiuongTests.KetNoi()
        ' The form is constructed without Show, so the tests work on it without going through its
        ' load.
        Return New frmXepPhongGiuong(0, "2400000001", 0, 0, 0)
    End Function

    Private Shared Function Goi(frm As Form, ten As String, ParamArray thamSo() As Object) As Object
        ' Arguments go through the ParamArray in the order the private method declares them. The
        ' method's return value is passed back as Object.
        Return GetType(frmXepPhongGiuong).GetMethod(ten, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, thamSo)
    End Function

    Private Shared Function Ctl(Of T As Control)(frm As Form, ten As String) As T
        ' Private control properties are cast to the control type the test expects.
        Return CType(GetType(frmXepPhongGiuong).GetProperty(ten, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm), T)
    End Function

    <Fact>
    Public Sub PhimTat_AltF4KhongSua_PhaiCoChonVeCuoiVungChon()
        Using frm = MoForm()
            Dim m = Message.Create(frm.Handle, &H104, New IntPtr(Keys.F4), IntPtr.Zero)
            ' ProcessCmdKey returns False for Alt+F4, so the key is not consumed and the form
            ' keeps its usual closing behaviour.
            Assert.False(CBool(Goi(frm, "ProcessCmdKey", m, Keys.Alt Or Keys.F4)))
            Dim txt = Ctl(Of TextBox)(frm, "txtMaKCB")
            ' The selection starts at 2 and is 3 characters long, so it ends at 5.
            frm.ActiveControl = txt : txt.Select(2, 3)
            m = Message.Create(frm.Handle, &H100, New IntPtr(Keys.Right), IntPtr.Zero)
            Goi(frm, "ProcessCmdKey", m, Keys.Right)
            ' Right moves the caret to the end of the selection, 2 + 3 = 5, instead of one step
            ' from its start.
            Assert.Equal(5, txt.SelectionStart)
        End Using
    End Sub

    <Fact>
    Public Sub SaoChep_MayThangTruocNgay_NgayCuoiDung()
        Using frm = MoForm()
            Dim vanHoa = Threading.Thread.CurrentThread.CurrentCulture
            ' The culture is fixed so that text and date handling inside the form does not depend
            ' on the machine. Finally restores it.
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
            Try
                Ctl(Of uc_NgayGio)(frm, "txtDenNgay").Value = #3/14/2024 10:30#
                Ctl(Of TextBox)(frm, "txtSCSoNgay").Text = "3"
                Goi(frm, "btnSaoChep_PopupOpened", frm, EventArgs.Empty)
                ' The end is txtDenNgay plus (n − 1) days, with the time kept. For 3 days from 14
                ' Mar 10:30, that gives 16 Mar 10:30.
                Assert.Equal(#3/16/2024 10:30#, Ctl(Of uc_NgayGio)(frm, "txtSCDenNgay").Value)
                Ctl(Of TextBox)(frm, "txtSCSoNgay").Text = "2"
                ' Validated recomputes the end from the new count: 2 days gives 14 + 1 = 15 Mar.
                Goi(frm, "txtSCSoNgay_Validated", frm, EventArgs.Empty)
                Assert.Equal(#3/15/2024 10:30#, Ctl(Of uc_NgayGio)(frm, "txtSCDenNgay").Value)
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = vanHoa
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LuuDungDieuTri_ThuTucLoi_KhongBaoDaLuu()
        Using frm = MoForm()
            For Each ten In {"txtMaKk1", "txtMaKk2", "txtMaPhong2", "txtMaGiuong2", "txtMaNv", "txtMaHh"}
                ' Every code box gets a tag, so Luu gets past its required-field checks.
                Ctl(Of Control)(frm, ten).Tag = "1"
            Next
            Ctl(Of uc_NgayGio)(frm, "txtTuNgay").Value = #3/14/2024 10:30#
            Dim t As New DataTable : t.Columns.Add("maxep", GetType(Integer)) : t.Columns.Add("ailam") : t.Columns.Add("tiepnhan")
            ' oDr_ is set to a row with maxep 1, so the save works on an existing assignment, not
            ' a new one.
            GetType(frmXepPhongGiuong).GetField("oDr_", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(frm, t.Rows.Add(1))
            ModMsgBox.ThongBaoCuoi = ""
            ' The administrator flag is on only around Luu and is switched off in Finally, even if
            ' the call throws.
            ModSystem.bTaiKhoanQuanTri_ = True
            Try
                ' Luu returns False when the procedure is refused.
                Assert.False(CBool(Goi(frm, "Luu", True, False)))
            Finally
                ModSystem.bTaiKhoanQuanTri_ = False
            End Try
            ' The last message is the 52149 failure, not a saved notice.
            Assert.StartsWith("52149", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub
End Class

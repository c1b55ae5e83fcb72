Imports LrSystemCore
Imports Xunit

''' <summary>033 frmTraTonVeKho (return of leftover ward stock), run against the SQL Server stand-in.</summary>
<Collection("Controls")>
Public Class TraTonVeKhoTests
    Implements IDisposable
    ''' <summary>
    ''' Private instance members only; Goi and Gan use these flags to reach the form's event
    ''' handlers and fields, which are not public.
    ''' </summary>
    Private Const Rieng As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    Shared Sub New()
        ' This is set once for the class, before any test runs. The tests then check the text
        ' recorded in ModMsgBox.ThongBaoCuoi rather than a message box.
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    ''' <summary>
    ''' Packs whatever tables are given into one DataSet and opens it under "p033". With no
    ''' arguments, the data set is empty. The last message is cleared so that each assertion sees
    ''' only this test's messages. The administrator flag is switched on here and switched back off
    ''' in Dispose.
    ''' </summary>
    Private Shared Sub KetNoi(ParamArray bang() As DataTable)
        Dim ds As New DataSet("StandIn")
        For Each t In bang
            ds.Tables.Add(t)
        Next
        StandIn.MoDuLieu(ds, "p033")
        ModMsgBox.ThongBaoCuoi = ""
        ModSystem.bTaiKhoanQuanTri_ = True
    End Sub

    Private Shared Sub Goi(f As Object, ten As String)
        ' Calls a handler the way a click would, with a Nothing sender and EventArgs.Empty. If the
        ' name is misspelt, GetMethod returns Nothing and the call throws.
        f.GetType().GetMethod(ten, Rieng).Invoke(f, {Nothing, EventArgs.Empty})
    End Sub

    Private Shared Sub Gan(f As Object, ten As String, giaTri As Object)
        ' Writes a private field directly, so a test can put the form into a state without going
        ' through its loading code.
        f.GetType().GetField(ten, Rieng).SetValue(f, giaTri)
    End Sub

    <Fact>
    Public Sub TaoPhieu_DenMayChuTuChoiThuTuc()
        KetNoi()
        Using f As New frmTraTonVeKho()
            Goi(f, "btnTaoPhieu_Click")
            ' The message must start with 71400 and name the procedure. That shows the click got
            ' as far as the server call.
            Assert.StartsWith("71400", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("spgettratonvekhochitiet", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub LamTuoiDanhSach_DenMayChuTuChoiThuTuc()
        KetNoi()
        Using f As New frmTraTonVeKho()
            Goi(f, "btnLamTuoiDS_Click")
            Assert.StartsWith("71400", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("spgettratonvekho", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub Duyet_KhongCoDong_BiChan_CoDong_DungOCuaSoDuyetKhongCo()
        KetNoi()
        Using f As New frmTraTonVeKho()
            Dim ct As New DataTable()
            ct.Columns.Add("makk", GetType(Integer))
            ' With bNew_ set and a details table that has its makk column but no rows, the button
            ' stops at the empty check with the "nothing to import" message.
            Gan(f, "bNew_", True)
            Gan(f, "dtPhieuChiTiet_", ct)
            Goi(f, "btnDuyetCap_Click")
            Assert.Contains("Không có Thuốc/Vật tư nào để nhập.", ModMsgBox.ThongBaoCuoi)
            ' Once the table has one row (makk 3), the empty check passes and the handler reports
            ' nothing.
            ct.Rows.Add(3)
            ModMsgBox.ThongBaoCuoi = ""
            Goi(f, "btnDuyetCap_Click")
            Assert.Equal("", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub HuyPhieu_KhoChuaKhoa_DenMayChuTuChoiThuTuc()
        Dim ks As New DataTable("khoasoduoc")
        ks.Columns.Add("makk", GetType(Integer)) : ks.Columns.Add("ngaykhoa", GetType(Date))
        ' Store 3 has a lock date a year before the slip's date (today), so the slip's date is not
        ' inside a locked period.
        ks.Rows.Add(3, Today.AddYears(-1))
        KetNoi(ks)
        Using f As New frmTraTonVeKho()
            Dim t As New DataTable()
            For Each c In {"matratonvekho", "makk", "sophieu", "dsmanx"}
                t.Columns.Add(c)
            Next
            t.Columns.Add("ngay", GetType(Date))
            ' bNew_ is left unset and an existing slip row is given, so the same button goes down
            ' the cancel path to sphuyphieunhaptraton.
            Gan(f, "oDrDortalorPhieu_", t.Rows.Add("12", "3", "TT001", "1,2", Today))
            Goi(f, "btnDuyetCap_Click")
            Assert.StartsWith("71400", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("sphuyphieunhaptraton", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    ''' <summary>Each test runs as the administrator; the next one starts as a plain user again.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ModSystem.bTaiKhoanQuanTri_ = False
    End Sub
End Class

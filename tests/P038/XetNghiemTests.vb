Imports LrSystemCore
Imports Xunit

''' <summary>038 (lab): the screens, the extra-info save, the barcode change and PDF checks, the case-count check and the
''' push notification, against the SQL Server stand-in and the notification stand-in (stubs/Notification).</summary>
<Collection("Controls")>
Public Class XetNghiemTests

    ''' <summary>
    ''' Runs once, before the first test of the class touches any form, so the flag is already set
    ''' when the first message is raised; each test then reads its outcome from
    ''' ModMsgBox.ThongBaoCuoi.
    ''' </summary>
    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    ''' <summary>
    ''' Opens the given DataSet, or an empty one when none is passed, as the working data under the
    ''' tag p038, then clears ThongBaoCuoi so an assertion sees only the messages raised by its own
    ''' test's steps.
    ''' </summary>
    Private Shared Sub KetNoi(Optional ds As DataSet = Nothing)
        If ds Is Nothing Then ds = New DataSet("StandIn")
        StandIn.MoDuLieu(ds, "p038")
        ModMsgBox.ThongBaoCuoi = ""
    End Sub

    ''' <summary>
    ''' Calls a non-public instance handler by name with Nothing as sender and EventArgs.Empty, the
    ''' argument shape of a Click handler; a name that matches no method makes GetMethod return
    ''' Nothing and the Invoke fail.
    ''' </summary>
    Private Shared Sub Goi(f As Object, ten As String)
        f.GetType().GetMethod(ten, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, EventArgs.Empty})
    End Sub

    ''' <summary>The expressions the program's list uses to create the screens.</summary>
    <Fact>
    Public Sub Screens_Open()
        KetNoi()
        For Each f As Form In {New frmThongTinBoSung(0), New frmDoicode(), New frmCanhBaoThoiGian() With {.dtcheck = New DataTable()},
                               New frmDinhKemPDF() With {.MaKCB = ModSystem.sMakcbLink}, New frmLocChayLai(), New frmLapKQXetNghiemV2()}
            ' Each form is shown and checked for Visible, then closed and disposed before the next
            ' one opens; DoEvents lets the window messages queued by Show run before Visible is
            ' read.
            f.Show() : Application.DoEvents()
            Assert.True(f.Visible, f.Name)
            f.Close() : f.Dispose()
        Next
    End Sub

    <Fact>
    Public Sub TraCuuThucHien_Load_HasNoCheckOfTheRefusedProcedure()
        KetNoi()
        Using f As New frmTraCuuThucHien()
            ' Record.Exception returns whatever LoadBN throws, or Nothing, instead of failing the
            ' test, so the type can be asserted.
            Dim ex = Record.Exception(Sub() f.LoadBN())
            Assert.IsType(Of NullReferenceException)(ex)
        End Using
    End Sub

    <Fact>
    Public Sub ThongTinBoSung_SavesTheReceiveDates()
        Dim ds As New DataSet("StandIn")
        Dim t = ds.Tables.Add("xnthongtinbosung")
        t.Columns.Add("mathanhtoanct", GetType(Long)) : t.Columns.Add("ngaynhanbp2", GetType(Date)) : t.Columns.Add("ngaynhanbp3", GetType(Date))
        ' mathanhtoanct is the key, so the row written for the form's argument 77 can be read back
        ' by that value.
        t.PrimaryKey = {t.Columns("mathanhtoanct")}
        KetNoi(ds)
        Using f As New frmThongTinBoSung(77)
            f.Show() : Application.DoEvents()
            ' The save handler runs directly, without a real click; its success message is the
            ' last one recorded.
            Goi(f, "btnLuu_Click")
            Assert.Equal("Lưu thông tin thành công!", ModMsgBox.ThongBaoCuoi)
        End Using
        ' Reads the table back from the working data, filtered on mathanhtoanct = 77; exactly one
        ' row shows the save wrote one record for that key.
        Dim r = ModConnectData.duLieuLamViec_.LayBangTheoTen("xnthongtinbosung", "", "mathanhtoanct = 77")
        Assert.Equal(1, r.Rows.Count)
    End Sub

    <Fact>
    Public Sub DoiCode_NeedsExactlyOneSample()
        KetNoi()
        Dim tb As New DataTable()
        tb.Columns.Add("chon", GetType(Boolean)) : tb.Columns.Add("barcode") : tb.Columns.Add("ten")
        ' Both rows have chon False, so no sample is ticked and the handler stops at its prompt
        ' before any barcode is changed.
        tb.Rows.Add(False, "B1", "Máu") : tb.Rows.Add(False, "B2", "Nước tiểu")
        Using f As New frmDoicode() With {.sMaTTCT = "5", .dtBarcode = tb}
            f.Show() : Application.DoEvents()
            Goi(f, "btnDoiBarcode_Click")
            Assert.Contains("Vui lòng chọn bệnh phẩm cần đổi", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub DinhKemPDF_NeedsThePdfFolder_AndListsThroughTheProcedure()
        KetNoi()
        Using f As New frmDinhKemPDF() With {.MaKCB = "BN1", .MaThanhToanCT = 9}
            f.Show() : Application.DoEvents()
            ' Showing the form loads its list, and the last message names usp_GetsPDF, the
            ' procedure the list goes through.
            Assert.Contains("usp_GetsPDF", ModMsgBox.ThongBaoCuoi)
            ' The setting is shared, so it is kept here and put back after the call; the empty
            ' path makes UploadFile stop at its message.
            Dim cu = ModThietLap.sDuongDanPDFBenhNhan_
            ModThietLap.sDuongDanPDFBenhNhan_ = ""
            ' UploadFile takes no parameters, hence Nothing for Invoke's argument array.
            f.GetType().GetMethod("UploadFile", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, Nothing)
            ModThietLap.sDuongDanPDFBenhNhan_ = cu
            Assert.Contains("Vui lòng thiết lập đường dẫn PDF trước", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub KiemTraSoCa_StopsWhenTheServiceKindCantBeRead()
        KetNoi()
        ' KiemTraSoCaBHYT is a public shared method on ModLuc, found by name through the assembly
        ' that holds frmDoicode and invoked with Nothing as the target.
        Dim m = GetType(frmDoicode).Assembly.GetType("ModLuc").GetMethod("KiemTraSoCaBHYT")
        ' With no data to read the service kind from, the check returns False, and its message
        ' names usp_CLS_GetKhoanLoai.
        Assert.False(CBool(m.Invoke(Nothing, {Nothing, Nothing, Nothing, Date.Now, 5L, "", "BN1"})))
        Assert.Contains("Có lỗi khi lấy danh mục khoản loại", ModMsgBox.ThongBaoCuoi)
        Assert.Contains("usp_CLS_GetKhoanLoai", ModMsgBox.ThongBaoCuoi)
    End Sub

    <Fact>
    Public Sub KiemTraNgayXuat_NoPaymentRows_Passes()
        Dim ds As New DataSet("StandIn")
        Dim t = ds.Tables.Add("thanhtoan")
        ' thanhtoan has its columns but no rows, so no payment for ids 1 and 2 can conflict with
        ' the date and the check returns True.
        t.Columns.Add("mathanhtoan", GetType(Long)) : t.Columns.Add("mactpt", GetType(Long))
        KetNoi(ds)
        Assert.True(clsValid.KiemTraNgayXuatTH("1, 2", Date.Now))
    End Sub

    <Fact>
    Public Sub SendNotification_DataFromTheProcedure_PostReachesTheEndpoint()
        KetNoi()
        Dim url = "http://localhost:18767/notification/"
        ' Starts the listener on local port 18767; Send first asks a procedure for the
        ' notification data, which fails here, so the post is then made directly.
        NotificationService.Start(url)
        SendNotification.Send(url, "BN1", "5")
        Assert.Contains("Có lỗi khi lấy dữ liệu gửi thông báo", ModMsgBox.ThongBaoCuoi)
        ' The count before the post is kept because the listener's list may already hold earlier
        ' requests; the new body lands at index truoc.
        Dim truoc = NotificationService.DaNhan.Count
        Dim ret = APINet40.Post(url, New Dictionary(Of String, Object) From {{"token", "t1"}, {"title", "Kết quả"}, {"body", "Đã có kết quả"}, {"data", "{}"}, {"username", "u"}})
        ' The endpoint answers {"success":true}, and the stored body carries the token as a JSON
        ' pair, so the dictionary was sent serialised.
        Assert.Equal("{""success"":true}", ret)
        Assert.Equal(truoc + 1, NotificationService.DaNhan.Count)
        Assert.Contains("""token"":""t1""", NotificationService.DaNhan(truoc))
    End Sub
End Class

Imports LrSystemCore
Imports Xunit

''' <summary>029 frmToolThanhToan (batch payment tool), against the SQL Server stand-in.</summary>
<Collection("Controls")>
Public Class ToolThanhToanTests
    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    ''' <summary>
    ''' DbHelper is read from duLieuLamViec_ only after MoDuLieu has run. Assigning it earlier would
    ''' hand the payment core whatever connection the previous test left there.
    ''' </summary>
    Private Shared Sub KetNoi()
        Dim ds As New DataSet("StandIn")
        StandIn.MoDuLieu(ds, "p029")
        ThanhToanCore.ThanhToanConfigs.DbHelper = ModConnectData.duLieuLamViec_
        ThanhToanCore.ThanhToanConfigs.HisHelper = New LrHelperCore.ThanhToanHisSupport()
        ModMsgBox.ThongBaoCuoi = ""
    End Sub

    ''' <summary>
    ''' Searches nested containers too and takes the first match by name. An unknown name fails with
    ''' an index error on the empty result.
    ''' </summary>
    Private Shared Function O(f As Form, ten As String) As Control
        Return f.Controls.Find(ten, True)(0)
    End Function

    ''' <summary>
    ''' Invokes a private handler declared on the form's own type, with a Nothing sender and
    ''' EventArgs.Empty. GetMethod on the derived type does not return private handlers of a base
    ''' class.
    ''' </summary>
    Private Shared Sub Goi(f As Form, ten As String)
        f.GetType().GetMethod(ten, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub Nap_TheoMaKCB_DenMayChuTuChoiThuTuc()
        KetNoi()
        Using f As New ToolThanhToan.frmToolThanhToan()
            CType(O(f, "rbbTheoMaKCB"), RadioButton).Checked = True
            ' The input mixes "; " and a line feed. The expected message lists "BN01,BN02,BN03",
            ' so the separators are turned into one comma list before the procedure call.
            O(f, "rtxtMaKCB").Text = "BN01; BN02" & vbLf & "BN03"
            Goi(f, "btnNap_Click")
            Assert.StartsWith("Lỗi khi nạp danh sách bệnh nhân: ", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("spgetdsbenhnhan", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("BN01,BN02,BN03", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    ''' <summary>
    ''' Each mode number is cast to frmToolThanhToan.LoaiSuDungs. Modes 1 and 3 both expect
    ''' spgetcotrangthai in the row status.
    ''' </summary>
    <Theory>
    <InlineData(1, "thanh toán lại", "spgetcotrangthai")>
    <InlineData(2, "xóa đơn ngoại trú chưa duyệt", "spxoadonngoaitruchuaduyet")>
    <InlineData(3, "thanh toán BHYT đã ra viện", "spgetcotrangthai")>
    <InlineData(4, "tạo lại Checkin XML 130", "spcheckinxml130")>
    Public Sub Chay_MoiThaoTac_DenMayChuTuChoiThuTuc(loai As Integer, tenThaoTac As String, thuTuc As String)
        KetNoi()
        Using f As New ToolThanhToan.frmToolThanhToan(CType(loai, ToolThanhToan.frmToolThanhToan.LoaiSuDungs))
            Dim tb As New DataTable()
            tb.Columns.Add("makcb", GetType(String)) : tb.Columns.Add("ngayrv", GetType(Date)) : tb.Columns.Add("chon", GetType(Boolean))
            tb.Columns.Add("loi", GetType(Boolean)) : tb.Columns.Add("trangthai", GetType(String))
            ' Only three values are given, so loi and trangthai start as DBNull. BN01 is chosen
            ' and BN02 is not.
            tb.Rows.Add("BN01", Nothing, True) : tb.Rows.Add("BN02", Nothing, False)
            CType(O(f, "dtgDanhSachBN"), DataGridView).DataSource = tb
            Goi(f, "btnChay_Click")
            ' The run finishes asynchronously. The loop waits for AccessFlag to return to Enabled,
            ' for at most 30 seconds, and pumps messages so completion work posted to the UI
            ' thread can run.
            Dim han = Date.Now.AddSeconds(30)
            Do While f.AccessFlag <> LrHelperCore.AccessFlags.Enabled AndAlso Date.Now < han
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Loop
            ' Exact text with 0 successes and 1 failure: only the one chosen row was attempted.
            Assert.Equal("Chạy " & tenThaoTac & " thành công: 0 thất bại: 1!!!", ModMsgBox.ThongBaoCuoi)
            Assert.True(CBool(tb.Rows(0)("loi")))
            Assert.StartsWith("Lỗi: ", CStr(tb.Rows(0)("trangthai")))
            Assert.Contains(thuTuc, CStr(tb.Rows(0)("trangthai")))
            ' The unchosen row is never touched, so its status stays DBNull.
            Assert.True(IsDBNull(tb.Rows(1)("trangthai")))
        End Using
    End Sub
End Class

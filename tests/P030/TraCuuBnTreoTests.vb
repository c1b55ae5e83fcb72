Imports LrSystemCore
Imports Xunit

''' <summary>030 frmTraCuuBnTreo (patients left unsettled), against the SQL Server stand-in.</summary>
<Collection("Controls")>
Public Class TraCuuBnTreoTests
    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    ''' <summary>
    ''' Subclass that reaches the protected ReLoad with Datas.DanhSachBenhNhan and looks up controls
    ''' by name. Nap returns ReLoad's Boolean result unchanged.
    ''' </summary>
    Private Class Form030
        Inherits TraCuuBnTreo.frmTraCuuBnTreo
        Public Function Nap() As Boolean
            Return ReLoad(Datas.DanhSachBenhNhan)
        End Function
        Public Function O(ten As String) As Control
            Return Controls.Find(ten, True)(0)
        End Function
    End Class

    Private Shared Sub KetNoi()
        Dim ds As New DataSet("StandIn")
        StandIn.MoDuLieu(ds, "p030")
        ModMsgBox.ThongBaoCuoi = ""
    End Sub

    <Fact>
    Public Sub Nap_DanhSachBnTreo_DenMayChuTuChoiThuTuc()
        KetNoi()
        Using f As New Form030()
            ' A valid day count, so the False result comes from the list procedure and not from
            ' input checking.
            f.O("txtSoNgayTreo").Text = "7"
            Assert.False(f.Nap())
            Assert.Contains("Lỗi khi nạp danh sách bệnh nhân: ", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("spgetdsbenhnhantreo", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    ''' <summary>
    ''' "abc" is not a number, and "99999999999" has 11 digits, which exceeds Int32's 2147483647.
    ''' Both must produce the same message and make Nap return False.
    ''' </summary>
    <Theory>
    <InlineData("abc")>
    <InlineData("99999999999")>
    Public Sub Nap_SoNgayTreoKhongHopLe_BaoLoi(soNgay As String)
        KetNoi()
        Using f As New Form030()
            f.O("txtSoNgayTreo").Text = soNgay
            Assert.False(f.Nap())
            Assert.Equal("Số ngày treo bạn nhập không phải là số hoặc không hợp lệ.", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub XoaBenhNhan_DenMayChuTuChoiThuTuc()
        KetNoi()
        Using f As New Form030()
            Dim tb As New DataTable()
            tb.Columns.Add("makcb", GetType(String)) : tb.Columns.Add("chon", GetType(Boolean))
            tb.Columns.Add("loi", GetType(Boolean)) : tb.Columns.Add("trangthai", GetType(String))
            tb.Rows.Add("BN01", True) : tb.Rows.Add("BN02", False)
            CType(f.O("dtgDanhSachBN"), DataGridView).DataSource = tb
            ' BaseType is needed because the handler is private to frmTraCuuBnTreo, and GetMethod
            ' on Form030 does not return private members of its base.
            f.GetType().BaseType.GetMethod("btnXoaBenhNhan_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, EventArgs.Empty})
            Dim han = Date.Now.AddSeconds(20)
            ' Deletion ends asynchronously. The loop polls IsViewMode for at most 20 seconds while
            ' pumping messages.
            Do While Not f.IsViewMode AndAlso Date.Now < han
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Loop
            Assert.True(f.IsViewMode)
            Assert.True(CBool(tb.Rows(0)("loi")))
            Assert.Contains("spdelbenhnhantreo", CStr(tb.Rows(0)("trangthai")))
            Assert.Contains("BN01", CStr(tb.Rows(0)("trangthai")))
            ' Only the chosen row BN01 gets an error status; BN02 stays DBNull.
            Assert.True(IsDBNull(tb.Rows(1)("trangthai")))
        End Using
    End Sub
End Class

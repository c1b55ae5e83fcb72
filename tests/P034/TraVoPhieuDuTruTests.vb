Imports LrSystemCore
Imports Xunit

''' <summary>034 frmTraVoPhieuDuTru (empty containers against requisitions), run against the SQL Server stand-in.</summary>
<Collection("Controls")>
Public Class TraVoPhieuDuTruTests

    Shared Sub New()
        ' Set once for the class. Assertions read ModMsgBox.ThongBaoCuoi instead of a shown
        ' dialog.
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    ''' <summary>
    ''' Same as in the other tests, but it leaves the administrator flag alone, so these tests run
    ''' as whatever user the flag already describes.
    ''' </summary>
    Private Shared Sub KetNoi(ParamArray bang() As DataTable)
        Dim ds As New DataSet("StandIn")
        For Each t In bang
            ds.Tables.Add(t)
        Next
        StandIn.MoDuLieu(ds, "p034")
        ModMsgBox.ThongBaoCuoi = ""
    End Sub

    Private Shared Sub Goi(f As Object, ten As String)
        f.GetType().GetMethod(ten, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, EventArgs.Empty})
    End Sub

    Private Shared Sub Gan(f As Object, ten As String, giaTri As Object)
        f.GetType().GetField(ten, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, giaTri)
    End Sub

    Private Shared Function C(f As Object, ten As String) As Object
        ' Reads a control exposed as a private property. The result is Object, so calls such as
        ' .Tag and .Value on it are late bound.
        Return f.GetType().GetProperty(ten, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
    End Function

    <Fact>
    Public Sub NapDanhMuc_DenMayChuTuChoiThuTuc()
        KetNoi()
        Using f As New frmTraVoPhieuDuTru()
            Assert.False(f.dmLoad())
            Assert.StartsWith("70000", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("getdmloaidichvu", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub LamTuoiDanhSach_CacKhoDuocQuyen_DenMayChuTuChoiThuTuc()
        KetNoi()
        Using f As New frmTraVoPhieuDuTru()
            Dim kho As New DataTable()
            kho.Columns.Add("makk", GetType(Integer))
            ' Two stores, 3 and 7, so the refresh has a list of stores to send.
            kho.Rows.Add(3) : kho.Rows.Add(7)
            Gan(f, "dtDmkkkho_", kho)
            Goi(f, "btnLoad_Click")
            Assert.StartsWith("71400", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("spgetduoctravo_2020", ModMsgBox.ThongBaoCuoi)
            ' "3,7" shows that the store codes reach the procedure joined by a comma, in row
            ' order.
            Assert.Contains("3,7", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub Sua_PhieuDaDuyet_BiChan70809()
        KetNoi()
        Using f As New frmTraVoPhieuDuTru()
            Dim t As New DataTable()
            t.Columns.Add("daduyet", GetType(Boolean)) : t.Columns.Add("sophieu", GetType(String))
            ' A slip that is already approved. Editing is refused with 70809, and the message
            ' includes the slip number.
            Gan(f, "oDrDortalorPhieu_", t.Rows.Add(True, "TV24000001"))
            Goi(f, "btnSua_Click")
            Assert.StartsWith("70809", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("TV24000001", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub Duyet_NguoiThuongPhieuChuaCoNguoiDuyet_LuuLoi_TraLaiTruongDuyet()
        Dim ks As New DataTable("khoasoduoc")
        ks.Columns.Add("makk", GetType(Integer)) : ks.Columns.Add("ngaykhoa", GetType(Date))
        ' The lock date is a year back, so yesterday's slip lies after it.
        ks.Rows.Add(3, Today.AddYears(-1))
        KetNoi(ks)
        Dim quyen As New DataTable() : quyen.Columns.Add("tenquyen") : quyen.Rows.Add(Quyens.DuyetDuocTraVo)
        ' This grants the DuyetDuocTraVo permission and turns on bDuocAiLamNguoiDoSua. The Finally
        ' block resets both, because the other tests in the "Controls" collection share this
        ' static state.
        ModSystem.DanhSachQuyen_ = quyen : ModThietLap.bDuocAiLamNguoiDoSua = True
        Try
            Using f As New frmTraVoPhieuDuTru()
                ' Store 3 is given store type 6 in the form's store catalogue.
                Dim kk As New DataTable() : kk.Columns.Add("makk", GetType(Integer)) : kk.Columns.Add("maloaikk", GetType(Integer)) : kk.Rows.Add(3, 6)
                Gan(f, "dtDmkk_", kk)
                ' One detail row (mahh 9), so the slip is not rejected as empty.
                Dim ct As New DataTable() : ct.Columns.Add("mahh") : ct.Rows.Add("9")
                Gan(f, "dtPhieuChiTiet_", ct)
                Dim t As New DataTable()
                For Each cot In {"matravo", "sophieu", "nguoinhan"}
                    t.Columns.Add(cot)
                Next
                t.Columns.Add("makk", GetType(Integer)) : t.Columns.Add("daduyet", GetType(Boolean)) : t.Columns.Add("manvduyet", GetType(Integer))
                t.Columns.Add("ngay", GetType(Date)) : t.Columns.Add("ngayduyet", GetType(Date))
                ' An unapproved slip dated yesterday, with no receiver, approver or approval date.
                Dim r = t.Rows.Add("5", "TV24000005", DBNull.Value, 3, False, DBNull.Value, Today.AddDays(-1), DBNull.Value)
                Gan(f, "oDrDortalorPhieu_", r)
                For Each ten In {"txtkhoatra", "txtkhonhan"}
                    ' Both the returning store and the receiving store are set to 3.
                    C(f, ten).Tag = 3
                Next
                C(f, "ucdatengayduyet").Value = Now
                Goi(f, "btnDuyet_Click")
                Assert.StartsWith("71400", ModMsgBox.ThongBaoCuoi)
                Assert.False(CBool(r("daduyet")))
                Assert.True(IsDBNull(r("manvduyet")) AndAlso IsDBNull(r("ngayduyet")))
            End Using
        Finally
            ModSystem.DanhSachQuyen_ = Nothing : ModThietLap.bDuocAiLamNguoiDoSua = False
        End Try
    End Sub
End Class

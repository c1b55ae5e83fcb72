Imports LrSystemCore
Imports ThanhToanBHYTTuNhan
Imports Xunit

''' <summary>012: the private-insurer amounts per charge, against the SQL Server stand-in.</summary>
<Collection("Controls")>
Public Class ThanhToanBHYTTuNhanTests
    ''' <summary>
    ''' Set once before any test in the class; the tests then read ModMsgBox.ThongBaoCuoi instead of
    ''' a shown dialog.
    ''' </summary>
    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    ''' <summary>Exposes the percent dialog's check.</summary>
    Private Class PhanTram
        Inherits frmDCPhanTram
        ''' <summary>
        ''' Writes the text into the dialog's own txtPhanTramDC box and then runs the protected
        ''' ValidateData, so the check sees exactly what a user would have typed.
        ''' </summary>
        Public Function KiemTra(text As String) As Boolean
            Controls.Find("txtPhanTramDC", True)(0).Text = text
            Return ValidateData()
        End Function
    End Class

    <Fact>
    Public Sub MoCuaSo_NapBenhNhan_DenChoMayChuTuChoiThuTuc()
        P017Ket()
        ModMsgBox.ThongBaoCuoi = ""
        ' The message is checked straight after construction, without Show: setting MaKCB in the
        ' initializer is already enough to reach the server's refused procedure.
        Using frm As New frmThanhToanBHYTTuNhan() With {.MaKCB = "BN01"}
            Assert.Contains("stored procedure sp", ModMsgBox.ThongBaoCuoi)
            ' No patient could be loaded: saving is not offered.
            Assert.False(frm.Controls.Find("btnLuu", True)(0).Enabled)
        End Using
    End Sub

    ''' <summary>Reloads one section of the screen for a visit code.</summary>
    Private Class Form012
        Inherits frmThanhToanBHYTTuNhan
        ''' <summary>
        ''' Sets the protected _MaKCB and reloads only the ThongTinHC section, returning ReLoad's
        ''' success flag.
        ''' </summary>
        Public Function NapHanhChinh(ma As String) As Boolean
            _MaKCB = ma
            Return ReLoad(Datas.ThongTinHC)
        End Function
    End Class

    <Fact>
    Public Sub NapHanhChinh_MaKhongNapDuoc_BaoLoi()
        P017Ket()
        Using frm As New Form012()
            ModMsgBox.ThongBaoCuoi = ""
            ' The stand-in has no registration for BN09: the header cannot load and that is reported.
            Assert.False(frm.NapHanhChinh("BN09"))
            ' A code with no row fails the load: ReLoad returns False and reports this fixed
            ' message.
            Assert.Equal("Lỗi khi nạp thông tin hành chính của bệnh nhân", ModMsgBox.ThongBaoCuoi)
            ' No patient code: nothing to load and nothing to report.
            ModMsgBox.ThongBaoCuoi = ""
            ' An empty code returns True and leaves the message empty, so an empty code is not
            ' treated as an error.
            Assert.True(frm.NapHanhChinh(""))
            Assert.Equal("", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    Private Shared Sub P017Ket()
        ThietLapChenhTests.KetNoi("p012")
    End Sub

    ''' <summary>
    ''' ceil rounds toward positive infinity at soLe decimals: 1234.01 becomes 1235, 1234 stays
    ''' 1234, -1234.5 becomes -1234, and 10.001 at 2 decimals becomes 10.01.
    ''' </summary>
    <Theory>
    <InlineData(1234.01, 0, 1235)>
    <InlineData(1234, 0, 1234)>
    <InlineData(-1234.5, 0, -1234)>
    <InlineData(10.001, 2, 10.01)>
    Public Sub Ceil_LamTronLenTheoSoLe(v As Decimal, soLe As Integer, kq As Decimal)
        Assert.Equal(kq, frmThanhToanBHYTTuNhan.ceil(v, soLe))
    End Sub

    <Fact>
    Public Sub TinhTienTuNhan_PhanTramCuaTongTien_LuuAm_VaXoaKhiTrong()
        ' The row holds only the columns that TinhTienTuNhan reads and writes, all starting as
        ' DBNull and unticked.
        Dim tb As New DataTable()
        For Each c In {"phantramdc", "phantramabs", "tientunhan", "tientunhanabs"}
            tb.Columns.Add(c, GetType(Decimal))
        Next
        tb.Columns.Add("chon", GetType(Boolean)) : tb.Columns.Add("malydodc", GetType(Integer)) : tb.Columns.Add("ghichu", GetType(String))
        Dim r = tb.Rows.Add(DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, False, DBNull.Value, DBNull.Value)
        ' 50% of 200000 is 100000. It is stored negative in tientunhan and positive in
        ' tientunhanabs, the percent goes to phantramabs, and the row gets ticked.
        frmThanhToanBHYTTuNhan.TinhTienTuNhan(r, 50D, 200000D)
        Assert.Equal(-100000D, CDec(r("tientunhan")))
        Assert.Equal(100000D, CDec(r("tientunhanabs")))
        Assert.Equal(50D, CDec(r("phantramabs")))
        Assert.True(CBool(r("chon")))
        ' An empty percent clears tientunhanabs back to DBNull and unticks the row, instead of
        ' storing 0.
        frmThanhToanBHYTTuNhan.TinhTienTuNhan(r, "", 200000D)
        Assert.True(IsDBNull(r("tientunhanabs")))
        Assert.False(CBool(r("chon")))
    End Sub

    <Fact>
    Public Sub PhanTramDieuChinh_BatBuoc_VaPhaiLaSo()
        Using f As New PhanTram()
            ModMsgBox.ThongBaoCuoi = ""
            ' The checks run in order: empty text gives the "required" message first, non-numeric
            ' text gives the "invalid" message, and "50" passes and sets PhanTramDC to 50.
            Assert.False(f.KiemTra(""))
            Assert.Equal("Bạn bắt buộc phải nhập phần trăm điều chỉnh.", ModMsgBox.ThongBaoCuoi)
            Assert.False(f.KiemTra("abc"))
            Assert.Equal("Phần trăm điều chỉnh không hợp lệ", ModMsgBox.ThongBaoCuoi)
            Assert.True(f.KiemTra("50"))
            Assert.Equal(50.0, f.PhanTramDC)
        End Using
    End Sub
End Class

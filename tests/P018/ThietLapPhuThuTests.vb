Imports LrSystemCore
Imports Xunit

''' <summary>018: the surcharge settings per charge, against the SQL Server stand-in.</summary>
<Collection("Controls")>
Public Class ThietLapPhuThuTests
    ''' <summary>
    ''' The shared constructor sets KhongHienHopThoai before any form here is built, so the messages
    ''' are checked through ThongBaoCuoi.
    ''' </summary>
    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    Private Class Form018
        Inherits ThietLapPhuThu.frmThietLapPhuThu
        ''' <summary>
        ''' The Integer goes through CType to tlcophuthus without a range check, so 1, 2 and 3 map
        ''' to the enum members named in the test's summary.
        ''' </summary>
        Public Sub DatPhuThu(rows As DataRow(), tl As Integer)
            ThietLapCoPhuThu(rows, CType(tl, tlcophuthus))
        End Sub
    End Class

    <Fact>
    Public Sub MoCuaSo_NapBenhNhanLienKet_DenChoMayChuTuChoiThuTuc()
        ' This reuses the P017 KetNoi with the name "p018", so both screens open the same table
        ' layout.
        ThietLapChenhTests.KetNoi("p018")
        ModSystem.sMakcbLink = "BN01"
        ModMsgBox.ThongBaoCuoi = ""
        Using frm As New ThietLapPhuThu.frmThietLapPhuThu()
            frm.Show()
            Application.DoEvents()
            Assert.Contains("stored procedure sp", ModMsgBox.ThongBaoCuoi)
            Assert.False(frm.Controls.Find("btnLuu", True)(0).Enabled)
        End Using
    End Sub

    ''' <summary>1 = CoPhuThu, 2 = KhongPhuThu, 3 = TheoDanhMuc (the enum's members, joined with the names the code uses).</summary>
    <Fact>
    Public Sub ThietLapCoPhuThu_CoKhongTheoDanhMuc_BoQuaChiPhiDaThu()
        Dim tb As New DataTable()
        For Each c In {"dathu", "stcophuthu", "stkhongphuthu", "stphuthutheodm"}
            tb.Columns.Add(c, GetType(Boolean))
        Next
        ' As in the P017 test, the rows differ only in dathu, and both start with only the
        ' by-catalogue flag set.
        Dim moi = tb.Rows.Add(False, False, False, True)
        Dim daThu = tb.Rows.Add(True, False, False, True)
        Using frm As New Form018()
            ' After 1, moi holds exactly one True flag, while daThu, marked as collected, keeps
            ' stphuthutheodm.
            frm.DatPhuThu({moi, daThu}, 1)
            Assert.Equal({True, False, False}, {CBool(moi("stcophuthu")), CBool(moi("stkhongphuthu")), CBool(moi("stphuthutheodm"))})
            Assert.True(CBool(daThu("stphuthutheodm")))
            frm.DatPhuThu({moi}, 2)
            Assert.Equal({False, True, False}, {CBool(moi("stcophuthu")), CBool(moi("stkhongphuthu")), CBool(moi("stphuthutheodm"))})
            frm.DatPhuThu({moi}, 3)
            ' After 3, only stphuthutheodm is checked, not the other two flags.
            Assert.True(CBool(moi("stphuthutheodm")))
        End Using
    End Sub
End Class

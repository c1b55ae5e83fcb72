Imports LrSystemCore
Imports Xunit

''' <summary>017: the price-difference settings per charge, against the SQL Server stand-in.</summary>
<Collection("Controls")>
Public Class ThietLapChenhTests
    ''' <summary>
    ''' The shared constructor runs before any test in this class builds a form, so
    ''' KhongHienHopThoai is already True for each of them. The tests then read what a form reported
    ''' from ModMsgBox.ThongBaoCuoi.
    ''' </summary>
    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    ''' <summary>Exposes the form's protected bulk setting.</summary>
    Private Class Form017
        Inherits ThietLapChenh.frmThietLapChenh
        ''' <summary>
        ''' The plain Integer is cast to TlCoChenhs, so a test can pass 1, 2 or 3. A CType to an
        ''' enum does not check that the number is a defined member.
        ''' </summary>
        Public Sub DatChenh(rows As DataRow(), tl As Integer)
            ThietLapCoChenh(rows, CType(tl, TlCoChenhs))
        End Sub
    End Class

    ''' <summary>
    ''' KetNoi gives each table only the columns listed here, opens the DataSet under the given name
    ''' and then points the billing configuration at ModConnectData.duLieuLamViec_. The assignment
    ''' comes after MoDuLieu, so it takes whatever that call leaves there. ThietLapPhuThuTests calls
    ''' it too, with its own name.
    ''' </summary>
    Friend Shared Sub KetNoi(ten As String)
        Dim ds As New DataSet("StandIn")
        ds.Tables.Add("thanhtoanct").Columns.Add("mathanhtoanct", GetType(Long))
        ' The catalogues the screens read by table before their first stored procedure.
        For Each t In {"dmlydodc", "dmkk", "dmkhoan", "dmloaidichvu", "dangkyravien", "dieuchinh"}
            ds.Tables.Add(t).Columns.Add("ma", GetType(Integer))
        Next
        ' The colon joins two statements. These columns go on top of the shared "ma" column that
        ' the loop gave every catalogue table.
        ds.Tables("dmkk").Columns.Add("maloaikk", GetType(Integer)) : ds.Tables("dmlydodc").Columns.Add("malydodc", GetType(Integer))
        ds.Tables("dangkyravien").Columns.Add("makcb", GetType(String)) : ds.Tables("dangkyravien").Columns.Add("lock", GetType(Boolean))
        StandIn.MoDuLieu(ds, ten)
        ' As the start does: the billing library works through the program's host.
        ThanhToanCore.ThanhToanConfigs.DbHelper = ModConnectData.duLieuLamViec_
        ThanhToanCore.ThanhToanConfigs.HisHelper = New LrHelperCore.ThanhToanHisSupport()
    End Sub

    <Fact>
    Public Sub MoCuaSo_NapBenhNhanLienKet_DenChoMayChuTuChoiThuTuc()
        KetNoi("p017")
        ' sMakcbLink is shared state, so each test that opens a form sets it first. ThongBaoCuoi
        ' is cleared so that the assertion below sees only what this form reports.
        ModSystem.sMakcbLink = "BN01"
        ModMsgBox.ThongBaoCuoi = ""
        Using frm As New ThietLapChenh.frmThietLapChenh()
            frm.Show()
            ' Pending window messages are processed so that the work started by Show finishes
            ' before the assertions.
            Application.DoEvents()
            Assert.Contains("stored procedure sp", ModMsgBox.ThongBaoCuoi)
            ' No patient could be loaded: saving is not offered.
            Assert.False(frm.Controls.Find("btnLuu", True)(0).Enabled)
        End Using
    End Sub

    ''' <summary>1 = TlCoChenh, 2 = TlKhongChenh, 3 = TlTheoDanhMuc.</summary>
    <Fact>
    Public Sub ThietLapCoChenh_MotCoDuyNhat_BoQuaChiPhiDaThu()
        Dim tb As New DataTable()
        For Each c In {"dathu", "stcochenh", "stkhongchenh", "stchenhtheodm"}
            tb.Columns.Add(c, GetType(Boolean))
        Next
        ' Both rows start with only stchenhtheodm True. They differ only in dathu, which is False
        ' for moi and True for daThu.
        Dim moi = tb.Rows.Add(False, False, False, True)
        Dim daThu = tb.Rows.Add(True, False, False, True)
        Using frm As New Form017()
            ' Both rows are passed with 1, but only moi changes to exactly one True flag. daThu
            ' keeps stchenhtheodm True, so a row with dathu set is skipped.
            frm.DatChenh({moi, daThu}, 1)
            Assert.Equal({True, False, False}, {CBool(moi("stcochenh")), CBool(moi("stkhongchenh")), CBool(moi("stchenhtheodm"))})
            Assert.True(CBool(daThu("stchenhtheodm")))
            ' The same row is set again with 2 and then 3. The asserts show that the earlier True
            ' is cleared each time, so the flags move and do not pile up.
            frm.DatChenh({moi}, 2)
            Assert.Equal({False, True, False}, {CBool(moi("stcochenh")), CBool(moi("stkhongchenh")), CBool(moi("stchenhtheodm"))})
            frm.DatChenh({moi}, 3)
            Assert.Equal({False, False, True}, {CBool(moi("stcochenh")), CBool(moi("stkhongchenh")), CBool(moi("stchenhtheodm"))})
        End Using
    End Sub
End Class

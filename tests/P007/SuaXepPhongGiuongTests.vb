Imports LrSystemCore
Imports Xunit

''' <summary>007: editing a patient's room/bed assignments (frmSuaXepPhongGiuong), against the SQL Server stand-in.</summary>
<Collection("Controls")>
Public Class SuaXepPhongGiuongTests
    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    ''' <summary>A stand-in database holding the tables given (name, columns...).</summary>
    Friend Shared Sub KetNoi(ParamArray bang()() As String)
        ' The program's dates are written day first (the hospital's vi-VN machines).
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("vi-VN")
        ' A new GUID in the file name gives every call its own data file in the temp folder, so a
        ' test never opens a file written by an earlier call.
        Dim tep = IO.Path.Combine(IO.Path.GetTempPath(), "p007_" & Guid.NewGuid().ToString("N") & ".xml")
        Dim ds As New DataSet("StandIn")
        ' Each array describes one table: element 0 is the table name and every later element is a
        ' String column. No rows are added, so each table starts empty. For example, {"dmkk",
        ' "makk", "tenkk"} gives an empty table dmkk with columns makk and tenkk.
        For Each b In bang
            Dim t = ds.Tables.Add(b(0))
            For Each c In b.Skip(1)
                t.Columns.Add(c, GetType(String))
            Next
        Next
        ' GiuongTests calls this with no arguments. In that case the DataSet is given one table
        ' with a single Integer column, so the file written next still holds at least one table.
        If ds.Tables.Count = 0 Then ds.Tables.Add("trong").Columns.Add("id", GetType(Integer))
        ' WriteSchema stores the column types beside the data, so each column keeps its declared
        ' type, such as String or Integer.
        ds.WriteXml(tep, XmlWriteMode.WriteSchema)
        ModConnectData.duLieuLamViec_ = New ConnectData("SqlServerStandIn.StandInFactory, SqlServerStandIn", "Data Source=" & tep, "standin")
        ' Both ThanhToanConfigs helpers get the same ConnectData object the program uses, so code
        ' going through either one reads the same file.
        ThanhToanCore.ThanhToanConfigs.DbHelper = ModConnectData.duLieuLamViec_
        ThanhToanCore.ThanhToanConfigs.HisHelper = New LrHelperCore.ThanhToanHisSupport()
    End Sub

    <Fact>
    Public Sub MoCuaSo_SuaRoiLuu_MoVaKhoaLuoi()
        KetNoi({"dmkk", "makk", "tenkk"})
        Using frm As New frmSuaXepPhongGiuong With {.makcb_ID = "2400000001"}
            frm.Show()
            Application.DoEvents()
            Dim luoi = CType(frm.Controls.Find("dtgXepPhongGiuong", True)(0), DataGridView)
            Dim luu = CType(frm.Controls.Find("btnLuu", True)(0), Button)
            Dim sua = CType(frm.Controls.Find("btnSua", True)(0), Button)
            Assert.True(luoi.ReadOnly)
            Assert.False(luu.Enabled)
            ' Before Sua is pressed, the grid is read-only and Luu is off. Sua unlocks the grid
            ' and swaps which of the two buttons is enabled. Luu then locks the grid again and
            ' re-enables Sua.
            sua.PerformClick()
            Assert.False(luoi.ReadOnly)
            Assert.True(luu.Enabled)
            Assert.False(sua.Enabled)
            luu.PerformClick()
            Assert.True(luoi.ReadOnly)
            Assert.True(sua.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub DiChuyenConTro_CoLuoi_GiuCachChonNhuDangThuong()
        Using g As New DataGridView
            ' Both calls must return False: F5 with a DataGridView in the sixth argument, and
            ' Enter with no control and no grid.
            Assert.False(ModDiChuyenConTro.DiChuyenConTro(Keys.F5, Nothing, False, , , g))
            Assert.False(ModDiChuyenConTro.DiChuyenConTro(Keys.Enter, Nothing, False))
        End Using
    End Sub
End Class

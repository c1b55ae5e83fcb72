Imports LrSystemCore
Imports Xunit
Imports XmlTool
Imports XmlTool.XMLHelper

''' <summary>040 XmlTool: the export screen frmXuatXML (load checks, admin gates, export and delete jobs), the XML files
''' helper and the signing setup, against the SQL Server stand-in.</summary>
<Collection("Controls")>
Public Class XuatXMLTests
    ''' <summary>
    ''' Assembly-qualified type name, in the form Type, Assembly, of the provider factory handed to
    ''' ConnectData.
    ''' </summary>
    Private Const Provider As String = "SqlServerStandIn.StandInFactory, SqlServerStandIn"
    ''' <summary>
    ''' Public is included with NonPublic, so lookups find a member whatever its access.
    ''' </summary>
    Private Const BF As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance

    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    ''' <summary>A data file with the filters' catalogs and the settings table; a settings file of the test's own.</summary>
    Private Shared Sub KetNoi()
        Dim ds As New DataSet("StandIn")
        ' dmkk gets one row for store 1; the other four catalogs get only a ma column and no rows.
        Dim kk = ds.Tables.Add("dmkk") : kk.Columns.Add("makk", GetType(Integer)) : kk.Columns.Add("tenkk") : kk.Columns.Add("maloaikk", GetType(Integer))
        kk.Rows.Add(1, "Khoa nội", 2)
        For Each t In {"dmdangdieutri", "dmnoicapthe", "dmthe", "dmtuyendangky"}
            ds.Tables.Add(t).Columns.Add("ma")
        Next
        Dim tl = ds.Tables.Add("thietlaphethong") : tl.Columns.Add("mathietlap") : tl.Columns.Add("giatri")
        ' The settings table carries sMaCoSoKCB = 40001.
        tl.Rows.Add("sMaCoSoKCB", "40001")
        ' A GUID in N format (32 hex digits) gives each test its own file, so repeated runs never
        ' share data.
        Dim tep = IO.Path.Combine(IO.Path.GetTempPath(), "p040_" & Guid.NewGuid().ToString("N") & ".xml")
        ' WriteSchema stores the column types with the rows, so makk and maloaikk read back as
        ' Integer.
        ds.WriteXml(tep, XmlWriteMode.WriteSchema)
        ModConnectData.duLieuLamViec_ = New ConnectData(Provider, "Data Source=" & tep, "standin")
        ' The .ini file takes the data file's name, so settings saved in one test don't reach the
        ' next.
        LrSystemCore.ModSystem.mIni_ = New clsIniFile(IO.Path.ChangeExtension(tep, ".ini"))
        ' Tests start as admin; the ones that check the gates turn it off themselves.
        LrSystemCore.ModSystem.bTaiKhoanQuanTri_ = True
        ModMsgBox.ThongBaoCuoi = ""
    End Sub

    ''' <summary>
    ''' Finds a control by name anywhere in the form's tree, since searchAllChildren is True, and
    ''' casts the first match to T; a name with no match fails on the index.
    ''' </summary>
    Private Shared Function C(Of T As Control)(f As Form, ten As String) As T
        Return CType(f.Controls.Find(ten, True)(0), T)
    End Function

    Private Shared Sub Goi(f As Object, ten As String)
        f.GetType().GetMethod(ten, BF).Invoke(f, {Nothing, EventArgs.Empty})
    End Sub


    <Fact>
    Public Sub Start_RunsTheXmlDataStructureSteps_AndOpens()
        ' Only constructs the main form; no data is opened.
        Using f As New frmMain()
            Assert.True(f.IsMdiContainer)
        End Using
    End Sub

    <Fact>
    Public Sub Screen_Opens_AndLoadsItsCatalogsUpToTheProcedure()
        KetNoi()
        Using f As New frmXuatXML()
            f.Show() : Application.DoEvents()
            ' Loading reports the failed catalog procedure getdmdoituong, and the count label
            ' shows an empty list.
            Assert.Contains("Lỗi khi nạp danh mục đối tượng", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("getdmdoituong", ModMsgBox.ThongBaoCuoi)
            Assert.Equal("Tổng số: 0", C(Of Label)(f, "lblSoLuong").Text)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub LoadByCodes_Checks()
        KetNoi()
        Using f As New frmXuatXML()
            ' Load by codes makes ReLoad read rtxtMaKCB; its result comes back through msg rather
            ' than a dialog.
            C(Of RadioButton)(f, "rbbXuatTheoMaKCB").Checked = True
            Dim ma = C(Of RichTextBox)(f, "rtxtMaKCB")
            Dim msg = ""
            f.ReLoad(frmXuatXML.Datas.DanhSachBenhNhan, False, msg)
            Assert.Equal("Bạn chưa nhập danh sách Mã KCB của bệnh nhân.", msg)
            ' Text starting with SELECT is run as a query, and dmkk has no makcb column, so the
            ' result is refused.
            ma.Text = "SELECT * FROM dmkk"
            f.ReLoad(frmXuatXML.Datas.DanhSachBenhNhan, False, msg)
            Assert.Equal("Câu lệnh lấy danh sách bệnh nhân bắt buộc phải trả ra bảng có cột makcb.", msg)
            ' Plain codes go to spgetdsbenhnhanmakcbxml, and the message echoes the list that was
            ' sent. Worked: 12345 has five digits, is zero-padded to 00012345 and prefixed with
            ' the two-digit year yy, giving yy00012345, while the ten-digit 2400000007 stays as it
            ' is.
            ma.Text = "12345, 2400000007"
            f.ReLoad(frmXuatXML.Datas.DanhSachBenhNhan, False, msg)
            Assert.StartsWith("Lỗi khi nạp danh sách bệnh nhân: ", msg)
            Assert.Contains("spgetdsbenhnhanmakcbxml", msg)
            ' Codes of 8 digits or fewer get the year in front.
            Assert.Contains(Date.Now.ToString("yy") & "00012345, 2400000007", msg)
        End Using
    End Sub

    <Fact>
    Public Sub LoadByConditions_ExclusionQueryNeedsMakcb_ThenTheProcedure()
        KetNoi()
        Using f As New frmXuatXML()
            ' Load by conditions uses the selected patient types; one row is given, madoituong 1
            ' with bhyt True.
            C(Of RadioButton)(f, "rbbXuatTheoDk").Checked = True
            Dim dt As New DataTable() : dt.Columns.Add("madoituong") : dt.Columns.Add("bhyt", GetType(Boolean)) : dt.Rows.Add("1", True)
            C(Of CommonComponents.MultiSelect)(f, "mtsDoiTuong").DataSource = dt
            ' The exclusion query must also return makcb; once it is cleared, the load goes on to
            ' spgetdsbenhnhanxml.
            C(Of RichTextBox)(f, "rtxtTruRa").Text = "SELECT * FROM dmkk"
            Dim msg = ""
            f.ReLoad(frmXuatXML.Datas.DanhSachBenhNhan, False, msg)
            Assert.Equal("Câu lệnh lấy danh sách bệnh nhân trừ ra bắt buộc phải trả ra bảng có cột makcb.", msg)
            C(Of RichTextBox)(f, "rtxtTruRa").Text = ""
            f.ReLoad(frmXuatXML.Datas.DanhSachBenhNhan, False, msg)
            Assert.Contains("spgetdsbenhnhanxml", msg)
        End Using
    End Sub

    <Fact>
    Public Sub Buttons_AdminAndListGates()
        KetNoi()
        Using f As New frmXuatXML()
            ' As a plain user, loading is refused for lack of admin rights and running for lack of
            ' rights on the window.
            LrSystemCore.ModSystem.bTaiKhoanQuanTri_ = False
            Goi(f, "btnNap_Click")
            Assert.Equal("Bạn cần phải có quyền Admin để thực hiện chức năng này.", ModMsgBox.ThongBaoCuoi)
            Goi(f, "btnChay_Click")
            Assert.Equal("Bạn không có quyền thao tác trên cửa sổ xuất XML.", ModMsgBox.ThongBaoCuoi)
            LrSystemCore.ModSystem.bTaiKhoanQuanTri_ = True
            ' As admin, run and delete each stop because the waiting list is empty.
            Goi(f, "btnChay_Click")
            Assert.Equal("Không có bệnh nhân nào được nạp vào danh sách chờ xuất XML.", ModMsgBox.ThongBaoCuoi)
            Goi(f, "btnXoaXML_Click")
            Assert.Equal("Không có bệnh nhân nào được nạp vào danh sách chờ xóa XML.", ModMsgBox.ThongBaoCuoi)
            ' A folder path that doesn't exist ends in the missing-folder message.
            C(Of TextBox)(f, "txtXmlPath").Text = "/khong/co/thu/muc/nay"
            Goi(f, "btnMoThuMuc_Click")
            Assert.Equal("Thư mục không tồn tại hoặc đã bị xóa.", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub ExportAndDelete_RunOnTheTickedPatients_UpToTheProcedures()
        KetNoi()
        Using f As New frmXuatXML()
            Dim tb As New DataTable()
            ' BN1 has no checkin130 and has both dates; BN2 is checked in with no ngayrv or
            ' ngaytt.
            tb.Columns.Add("makcb") : tb.Columns.Add("checkin130") : tb.Columns.Add("ngayrv", GetType(Date)) : tb.Columns.Add("ngaytt", GetType(Date))
            tb.Rows.Add("BN1", DBNull.Value, Date.Now, Date.Now)
            tb.Rows.Add("BN2", "1", DBNull.Value, DBNull.Value)
            ' Setting SrcDanhSachBN works on this same table object: the assertions below read
            ' chon, trangthai and later loi from tb, columns the test never added.
            f.GetType().GetProperty("SrcDanhSachBN", BF).SetValue(f, tb)
            ' A checked-in patient not yet discharged can't be exported: it gets the reason and is not ticked.
            Assert.True(CBool(tb.Rows(0)("chon")))
            Assert.False(CBool(tb.Rows(1)("chon")))
            Assert.Contains("chưa đăng ký ra viện", tb.Rows(1)("trangthai").ToString())
            ' The count includes both rows, ticked or not.
            Assert.Equal("Tổng số: 2", C(Of Label)(f, "lblSoLuong").Text)
            Dim mts = C(Of CommonComponents.MultiSelect)(f, "mtsLoaiXML")
            ' The enum's entries become the selectable list, and SelectedString 4 picks the kind
            ' with value 4.
            mts.DataSource = LrSystemCore.ExEnum(Of LoaiXmls).ToDataTable()
            mts.SelectedString = "4"
            Dim doAction = f.GetType().GetMethod("DoAction", BF)
            ' DoAction's four arguments go in an array, as Invoke needs.
            Dim args As Object() = {frmXuatXML.Actions.XuatXML, "", False, False}
            doAction.Invoke(f, args)
            ' BN1 is flagged loi and names the export procedure; BN2 keeps its earlier reason, so
            ' the unticked row is left alone.
            Assert.True(CBool(tb.Rows(0)("loi")))
            Assert.Contains("spxmlgetnoidungcv130", tb.Rows(0)("trangthai").ToString())
            Assert.Contains("chưa đăng ký ra viện", tb.Rows(1)("trangthai").ToString())
            args = {frmXuatXML.Actions.XoaXML, "", False, False}
            doAction.Invoke(f, args)
            Assert.Contains("schktruochuyxuatxml", tb.Rows(0)("trangthai").ToString())
            ' 1/1 means one ticked row finished out of one; the form is then left in view mode.
            Assert.Equal("1/1", C(Of Label)(f, "lblHoanThanh").Text)
            Assert.True(f.IsViewMode)
        End Using
    End Sub

    <Fact>
    Public Sub PatientsPerFile_Validating_KeepsAPositiveNumber()
        KetNoi()
        Using f As New frmXuatXML()
            ' In the run button's drop-down panel, not among the form's controls.
            Dim txt = CType(f.GetType().GetProperty("txtSoBN", BF).GetValue(f), TextBox)
            txt.Text = "abc"
            ' Called with Nothing for both arguments; non-numeric text is reset to 20.
            f.GetType().GetMethod("txtSoBN_Validating", BF).Invoke(f, {Nothing, Nothing})
            Assert.Equal("20", txt.Text)
            txt.Text = "5"
            f.GetType().GetMethod("txtSoBN_Validating", BF).Invoke(f, {Nothing, Nothing})
            ' A valid 5 is kept in _soBnTren1File.
            Assert.Equal(5, CInt(f.GetType().GetField("_soBnTren1File", BF).GetValue(f)))
        End Using
    End Sub

    <Fact>
    Public Sub XmlFiles_NamesAndSigning_StopsAtTheLicence()
        ' One code names the file after itself; several give the first code, an underscore, the
        ' count, and more text after it.
        Assert.Equal("BN1.xml", XmlFileHelper.TenFile({"BN1"}))
        Assert.StartsWith("BN1_3_", XmlFileHelper.TenFile({"BN1", "BN2", "BN3"}))
        Dim tep = IO.Path.Combine(IO.Path.GetTempPath(), "p040_" & Guid.NewGuid().ToString("N") & ".xml")
        IO.File.WriteAllText(tep, "<GIAMDINHHS><CHUKYDONVI/></GIAMDINHHS>")
        Dim msg = ""
        ' Signing a minimal file returns False with a non-empty message.
        Assert.False(XmlFileHelper.KyXML(tep, msg))
        Assert.NotEqual("", msg)
    End Sub

    <Fact>
    Public Sub SigningSetup_SavesWhatTheScreenHolds()
        KetNoi()
        Using f As New frmThietLapKySo()
            f.Show() : Application.DoEvents()
            ' Loading reports the staff catalog procedure spgetdmnhanvientienich.
            Assert.Contains("spgetdmnhanvientienich", ModMsgBox.ThongBaoCuoi)
            C(Of TextBox)(f, "txtSerialToken").Text = "540123ABC"
            C(Of TextBox)(f, "txtVNPTUrl").Text = "http://localhost/vnpt"
            C(Of CheckBox)(f, "chkSuDungKySo").CheckState = CheckState.Checked
            ' SaveConfigs copies the screen's values into XmlConfigs.
            f.GetType().GetMethod("SaveConfigs", BF).Invoke(f, Nothing)
            Assert.Equal("540123ABC", XmlConfigs.SerialToken)
            Assert.Equal("http://localhost/vnpt", XmlConfigs.VNPTUrl)
            Assert.Equal(SuDungKySos.SuDung, XmlConfigs.SuDungKySo)
            ' Clearing SerialToken and calling ReadConfig shows the value was stored, not just
            ' held in memory.
            XmlConfigs.SerialToken = ""
            XmlConfigs.ReadConfig()
            Assert.Equal("540123ABC", XmlConfigs.SerialToken)
            f.Close()
        End Using
    End Sub
End Class

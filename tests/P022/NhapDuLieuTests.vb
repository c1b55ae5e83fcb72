Imports LrSystemCore
Imports Xunit

''' <summary>022: the amount-entry dialog frmNhapDuLieu, run against the SQL Server stand-in.</summary>
<Collection("Controls")>
Public Class NhapDuLieuTests
    ''' <summary>
    ''' An assembly-qualified type name, "Namespace.Type, Assembly", handed to ConnectData as the
    ''' provider.
    ''' </summary>
    Private Const Provider As String = "SqlServerStandIn.StandInFactory, SqlServerStandIn"

    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    Private Shared Sub KetNoiRong()
        ' A new GUID in the file name gives each call its own temp file, so tests never read each
        ' other's data.
        Dim tep = IO.Path.Combine(IO.Path.GetTempPath(), "p022_" & Guid.NewGuid().ToString("N") & ".xml")
        Dim ds As New DataSet("StandIn")
        ds.Tables.Add("dmtrong").Columns.Add("id", GetType(Integer))
        ' WriteSchema stores the column types with the data, so the single Integer column keeps
        ' its type when the file is read back.
        ds.WriteXml(tep, XmlWriteMode.WriteSchema)
        ModConnectData.duLieuLamViec_ = New ConnectData(Provider, "Data Source=" & tep, "standin")
    End Sub

    Private Shared Sub Bam(frm As Form, ten As String)
        CType(frm.Controls.Find(ten, True)(0), Button).PerformClick()
    End Sub

    Private Shared Sub Nhap(frm As Form, text As String)
        ' Sets Text directly on the first txtSoTien found, as if the user had typed the whole
        ' value.
        frm.Controls.Find("txtSoTien", True)(0).Text = text
    End Sub

    <Fact>
    Public Sub MoCuaSo_NapMacDinhTien_DenChoMayChuTuChoiThuTuc()
        KetNoiRong()
        Using frm As New ThuChiTheoDoan.frmNhapDuLieu(1)
            ModMsgBox.ThongBaoCuoi = ""
            frm.Show()
            Application.DoEvents()
            Assert.StartsWith("Lỗi khi nạp danh mục mặc định tiền chọn: ", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("spgetmacdinhtienchontc", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub DongY_KiemTraSoTien_VaNhanSoHopLe()
        KetNoiRong()
        Using frm As New ThuChiTheoDoan.frmNhapDuLieu(1)
            frm.Show()
            Application.DoEvents()
            ' Each pair is an input and the message it must raise. After every rejected input
            ' SoTien stays -1.0 and the dialog stays open.
            For Each ca In {New String() {"", "Bạn chưa nhập số tiền."}, New String() {"abc", "Số tiền nhập không hợp lệ."},
                            New String() {"-5", "Số tiền nhập bắt buộc phải >= 0."}}
                Nhap(frm, ca(0))
                Bam(frm, "btnDongY")
                Assert.Equal(ca(1), ModMsgBox.ThongBaoCuoi)
                Assert.Equal(-1.0, frm.SoTien)
                Assert.True(frm.Visible)
            Next
            ' "150000" passes all three checks, so SoTien becomes 150000.0 and DialogResult is OK.
            Nhap(frm, "150000")
            Bam(frm, "btnDongY")
            Assert.Equal(150000.0, frm.SoTien)
            Assert.Equal(DialogResult.OK, frm.DialogResult)
        End Using
    End Sub
End Class

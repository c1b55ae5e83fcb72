Imports LrSystemCore

Namespace LrHelperCore

    ''' <summary>Medical-record rules after discharge.</summary>
    Partial Public Module ModBAHel

        ''' <summary>
        ''' A record stored in the archive (daLuuTru) may not be changed any more; otherwise changes
        ''' are allowed. True when the change may go on.
        ''' </summary>
        Public Function SuaToBenhAnSauRaVien(maKCB As String, Optional ngay As Date = Nothing, Optional daLuuTru As Boolean = False,
                                                   Optional tenForm As String = "", Optional maKK As Object = Nothing, Optional chucNangs As ChucNang() = Nothing) As Boolean
            Return Not daLuuTru
        End Function
    End Module

    ''' <summary>Export, system lock and default-row helpers.</summary>
    Public NotInheritable Class ModPrirenorHel
        Private Sub New()
        End Sub

        ''' <summary>Saves the rows of grid as a spreadsheet (asking where, unless hoiNoiLuu is False).</summary>
        Public Shared Sub XuatExcel(grid As DataGridView, tenFile As String, Optional hoiNoiLuu As Boolean = True, Optional tieuDe As String = "")
            Dim path As String = tenFile
            If hoiNoiLuu Then
                Using dlg As New SaveFileDialog With {.FileName = tenFile, .Title = tieuDe, .Filter = "Excel (*.xlsx)|*.xlsx"}
                    If dlg.ShowDialog() <> DialogResult.OK Then Return
                    path = dlg.FileName
                End Using
            End If
            PrintSupport.PrtReportHelper.ExportExcel(grid, path)
        End Sub

        ''' <summary>True when ngay lies on or before the system lock date (thietlaphethong "ngaykhoaso").</summary>
        Public Shared Function KiemTraKhoaHeThong(ngay As Date) As Boolean
            Dim msg As String = ""
            Dim tb As DataTable = ModConnectData.duLieuLamViec_.LayBangTheoTen("thietlaphethong", msg, "ten = 'ngaykhoaso'")
            If tb Is Nothing OrElse tb.Rows.Count = 0 OrElse Not tb.Columns.Contains("giatri") Then Return False
            Dim d As Date
            Return Date.TryParse(tb.Rows(0)("giatri").ToString(), d) AndAlso ngay.Date <= d.Date
        End Function

        ''' <summary>Fills the empty cells of row with the column defaults of table tableName (and the table's own DefaultValue).</summary>
        Public Shared Sub SetDefaultDataRow(row As DataRow, tableName As String, Optional chiOTrong As Boolean = True)
            If row Is Nothing Then Return
            For Each c As DataColumn In row.Table.Columns
                If c.ReadOnly OrElse c.AutoIncrement Then Continue For
                If (Not chiOTrong OrElse IsDBNull(row(c))) AndAlso c.DefaultValue IsNot Nothing AndAlso Not IsDBNull(c.DefaultValue) Then row(c) = c.DefaultValue
            Next
        End Sub
    End Class

    ''' <summary>Inpatient helpers.</summary>
    Public Module ModNoiTruHel

        ''' <summary>True when the staff member maNV has a time-sheet row (chamcong) on the day of ngay.</summary>
        Public Function DaChamCong(maNV As Object, ngay As Date) As Boolean
            If maNV Is Nothing OrElse IsDBNull(maNV) OrElse maNV.ToString() = "" Then Return False
            Dim msg As String = ""
            Dim tb As DataTable = ModConnectData.duLieuLamViec_.LayBangTheoTenThamSo("chamcong", msg, "manv = @manv", "manv", SqlDbType.Int, CInt(maNV))
            Return tb IsNot Nothing AndAlso tb.Columns.Contains("ngay") AndAlso
                tb.Rows.Cast(Of DataRow).Any(Function(r) Not IsDBNull(r("ngay")) AndAlso CDate(r("ngay")).Date = ngay.Date)
        End Function

        ''' <summary>Drops the trailing zeros of a decimal number text ("12.50" gives "12.5").</summary>
        Public Function BoSoKhongThua(s As String) As String
            If String.IsNullOrEmpty(s) OrElse Not s.Contains(".") Then Return s
            Return s.TrimEnd("0"c).TrimEnd("."c)
        End Function

        ''' <summary>The values of cols in rows joined: values by giua (with duoi appended), rows by ngan.</summary>
        Public Function LayChuoiGiaTri(rows As IEnumerable(Of DataRow), cols As String(), Optional duoi As String = "",
                                             Optional giua As String = ",", Optional ngan As String = ";", Optional boTrung As Boolean = False) As String
            Dim ds = rows.Select(Function(r) String.Join(giua, cols.Select(Function(c) r(c).ToString() & duoi)))
            If boTrung Then ds = ds.Distinct()
            Return String.Join(ngan, ds)
        End Function

        ''' <summary>
        ''' True (telling the user) when service mahh is already ordered for the patient on the day of
        ''' ngay in another line (thanhtoanct) than maThanhToanCt.
        ''' </summary>
        Public Function KeTrungDichVuTrongNhom(maKCB As String, ngay As Object, maThanhToan As Object, maHH As Object, maThanhToanCt As Object) As Boolean
            Dim msg As String = ""
            Dim tb As DataTable = ModConnectData.duLieuLamViec_.LayBangTheoTenThamSo("thanhtoanct", msg, "makcb = @makcb and mahh = @mahh", "makcb", SqlDbType.NVarChar, maKCB, "mahh", SqlDbType.NVarChar, maHH.ToString())
            If tb Is Nothing OrElse Not tb.Columns.Contains("ngay") OrElse IsDBNull(ngay) Then Return False
            Dim trung As Boolean = tb.Rows.Cast(Of DataRow).Any(Function(r) Not IsDBNull(r("ngay")) AndAlso CDate(r("ngay")).Date = CDate(ngay).Date AndAlso
                (maThanhToanCt Is Nothing OrElse Not tb.Columns.Contains("mathanhtoanct") OrElse r("mathanhtoanct").ToString() <> maThanhToanCt.ToString()))
            If trung Then ModMsgBox.MsgBox(maHH.ToString())
            Return trung
        End Function

        ''' <summary>True (telling the user) when the order sheet maThanhToan is already gathered into a supply request (thanhtoan.datonghop).</summary>
        Public Function YLenhDaTongHop(maThanhToan As Long) As Boolean
            Dim msg As String = ""
            Dim tb As DataTable = ModConnectData.duLieuLamViec_.LayBangTheoTenThamSo("thanhtoan", msg, "mathanhtoan = @ma", "ma", SqlDbType.BigInt, maThanhToan)
            Dim da As Boolean = tb IsNot Nothing AndAlso tb.Rows.Count > 0 AndAlso tb.Columns.Contains("datonghop") AndAlso
                Not IsDBNull(tb.Rows(0)("datonghop")) AndAlso CBool(tb.Rows(0)("datonghop"))
            If da Then ModMsgBox.MsgBox(maThanhToan.ToString())
            Return da
        End Function

        ''' <summary>
        ''' The days already covered by the last order of mahh for the patient: dNgayTH gets the last
        ''' order day, iSoNgay the days from it to ngay. False (sError set) when ngay falls inside the
        ''' days of that order (soluongngay).
        ''' </summary>
        Public Function SoNgayKeTiep(maKCB As String, maHH As Object, ngay As Date, laThuoc As Boolean, ByRef sError As String,
                                            ByRef dNgayTH As Date, ByRef iSoNgay As Integer, Optional hienThongBao As Boolean = True) As Boolean
            sError = "" : dNgayTH = ngay : iSoNgay = 0
            Dim msg As String = ""
            Dim tb As DataTable = ModConnectData.duLieuLamViec_.LayBangTheoTenThamSo("thanhtoanct", msg, "makcb = @makcb and mahh = @mahh", "makcb", SqlDbType.NVarChar, maKCB, "mahh", SqlDbType.NVarChar, maHH.ToString())
            If tb Is Nothing OrElse tb.Rows.Count = 0 OrElse Not tb.Columns.Contains("ngay") Then Return True
            Dim cuoi As DataRow = tb.Select("ngay is not null", "ngay desc").FirstOrDefault()
            If cuoi Is Nothing Then Return True
            dNgayTH = CDate(cuoi("ngay"))
            iSoNgay = CInt((ngay.Date - dNgayTH.Date).TotalDays)
            Dim soNgayKe As Integer = If(tb.Columns.Contains("soluongngay") AndAlso Not IsDBNull(cuoi("soluongngay")), CInt(cuoi("soluongngay")), 0)
            If iSoNgay >= 0 AndAlso iSoNgay < soNgayKe Then
                sError = dNgayTH.ToString("dd/MM/yyyy")
                If hienThongBao Then ModMsgBox.MsgBox(sError)
                Return False
            End If
            Return True
        End Function

        ''' <summary>0 when the start lies before the end, 2 when it does not.</summary>
        Public Function CheckThoiGianLam(maHH As Object, batDau As Date, ketThuc As Date) As Integer
            Return If(batDau < ketThuc, 0, 2)
        End Function
    End Module

    ''' <summary>The user-activity log of one menu key (table luuvetnguoidung).</summary>
    Public Class frmLuuVetNguoiDung
        Inherits Form

        Public Property TenMenu_ As String = ""
        Private ReadOnly _dgv As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells}

        Public Sub New()
            Size = New Size(800, 500)
            StartPosition = FormStartPosition.CenterParent
            Controls.Add(_dgv)
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            Text = TenMenu_
            Dim msg As String = ""
            _dgv.DataSource = ModConnectData.duLieuLamViec_.LayBangTheoTenThamSo("luuvetnguoidung", msg, "tenmenu = @tenmenu", "tenmenu", SqlDbType.NVarChar, TenMenu_)
        End Sub
    End Class

    ''' <summary>
    ''' Sends/deletes the imaging orders of a service line to the PACS (iNext FHIR endpoint); the URL
    ''' comes from the setting ModThietLap.sUrlInext. {0} in the URL is the order id.
    ''' </summary>
    Partial Public Class PacsInext
        Public ReadOnly Property Url As String
        Public ReadOnly Property Method As String

        Public Sub New(url As String, method As String)
            Me.Url = url
            Me.Method = method
        End Sub

        Private Function Gui(url As String, body As String, ByRef msg As String) As Boolean
            Try
                Using c As New Net.WebClient()
                    c.Headers(Net.HttpRequestHeader.ContentType) = "application/fhir+json"
                    c.UploadString(url, Method, If(body, ""))
                End Using
                Return True
            Catch ex As Exception
                msg = ex.Message
                Return False
            End Try
        End Function

        ''' <summary>POSTs a FHIR transaction Bundle holding the ServiceRequest of line maThanhToanCt.</summary>
        Public Function GuiChiDinhPacs(maThanhToanCt As Object, Optional ByRef msg As String = "") As Boolean
            Dim body As String = "{""resourceType"":""Bundle"",""type"":""transaction"",""entry"":[{""resource"":{""resourceType"":""ServiceRequest"",""id"":""" &
                maThanhToanCt.ToString() & """,""status"":""active"",""intent"":""order""},""request"":{""method"":""PUT"",""url"":""ServiceRequest/" & maThanhToanCt.ToString() & """}}]}"
            Return Gui(Url, body, msg)
        End Function

        Public Function XoaChiDinhPacs(maThanhToanCt As Object, Optional ByRef msg As String = "") As Boolean
            Return Gui(String.Format(Url, maThanhToanCt), "", msg)
        End Function
    End Class

End Namespace

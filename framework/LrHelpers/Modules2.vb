Imports LrSystemCore

Namespace LrHelperCore

    ''' <summary>Title colours, grid selection, after-hours and service-rule checks.</summary>
    Public NotInheritable Class ModDorrolioHel
        Private Sub New()
        End Sub

        Public Shared ReadOnly cColorTitle As Color = Color.FromArgb(0, 122, 204)
        Public Shared ReadOnly cColorTextTitle As Color = Color.White

        ''' <summary>The value of column col in the current row of dgv ("" when there is none).</summary>
        Public Shared Function GetSelectRow(dgv As DataGridView, col As String) As String
            Dim r As DataGridViewRow = If(dgv.CurrentRow, dgv.SelectedRows.Cast(Of DataGridViewRow).FirstOrDefault())
            If r Is Nothing OrElse r.DataBoundItem Is Nothing Then Return ""
            Dim drv = TryCast(r.DataBoundItem, DataRowView)
            If drv Is Nothing OrElse Not drv.Row.Table.Columns.Contains(col) Then Return ""
            Return drv.Row(col).ToString()
        End Function

        ''' <summary>True outside working hours: Saturday, Sunday, or before 07:00 / from 17:00.</summary>
        Public Shared Function NgoaiGio(ngay As Date, Optional maKK As String = "") As Boolean
            Return ngay.DayOfWeek = DayOfWeek.Saturday OrElse ngay.DayOfWeek = DayOfWeek.Sunday OrElse ngay.Hour < 7 OrElse ngay.Hour >= 17
        End Function

        ''' <summary>True when the payment sheet maThanhToan is already matched to codes (thanhtoan.dakhopcode).</summary>
        Public Shared Function KiemTraPhieuDaKhopCode(maThanhToan As Object, Optional hienThongBao As Boolean = True) As Boolean
            Dim msg As String = ""
            Dim tb As DataTable = ModConnectData.duLieuLamViec_.LayBangTheoTenThamSo("thanhtoan", msg, "mathanhtoan = @ma", "ma", SqlDbType.BigInt, CLng(maThanhToan))
            Dim da As Boolean = tb IsNot Nothing AndAlso tb.Rows.Count > 0 AndAlso tb.Columns.Contains("dakhopcode") AndAlso
                Not IsDBNull(tb.Rows(0)("dakhopcode")) AndAlso CBool(tb.Rows(0)("dakhopcode"))
            If da AndAlso hienThongBao Then ModMsgBox.MsgBox(CStr(maThanhToan))
            Return da
        End Function

        ''' <summary>
        ''' True when the drug of oDr (mahh) may be ordered for the patient's diagnoses: no rule in
        ''' dmbenhtheothuoc for it, or one of its ICD codes is among the patient's (chanbenh).
        ''' </summary>
        Public Shared Function CheckBenhTheoThuoc(oDr As DataRow, kieu As Integer, maDieuTri As Long, maKCB As String, ngayDK As Date) As Boolean
            Return CheckBenh("dmbenhtheothuoc", oDr, maKCB)
        End Function

        Public Shared Function CheckBenhTheoDichVu(oDr As DataRow, kieu As Integer, maDieuTri As Long, maKCB As String, ngayDK As Date) As Boolean
            Return CheckBenh("dmbenhtheodichvu", oDr, maKCB)
        End Function

        Private Shared Function CheckBenh(bang As String, oDr As DataRow, maKCB As String) As Boolean
            If oDr Is Nothing OrElse Not oDr.Table.Columns.Contains("mahh") Then Return True
            Dim msg As String = ""
            Dim luat As DataTable = ModConnectData.duLieuLamViec_.LayBangTheoTenThamSo(bang, msg, "mahh = @mahh", "mahh", SqlDbType.NVarChar, oDr("mahh").ToString())
            If luat Is Nothing OrElse luat.Rows.Count = 0 OrElse Not luat.Columns.Contains("maicd") Then Return True
            Dim benh As DataTable = ModConnectData.duLieuLamViec_.LayBangTheoTenThamSo("chanbenh", msg, "makcb = @makcb", "makcb", SqlDbType.NVarChar, maKCB)
            If benh Is Nothing OrElse Not benh.Columns.Contains("maicd") Then Return False
            Dim co As New HashSet(Of String)(benh.Rows.Cast(Of DataRow).Select(Function(r) r("maicd").ToString()))
            Dim ok As Boolean = luat.Rows.Cast(Of DataRow).Any(Function(r) co.Contains(r("maicd").ToString()))
            If Not ok Then ModMsgBox.MsgBox(oDr("mahh").ToString())
            Return ok
        End Function

        ''' <summary>Calls the patient on the queue display: name, age, counter, room and code.</summary>
        Public Shared Sub GoiVaHienThiSoRieng(hoTen As String, tuoi As String, quay As Integer, phong As String, maKCB As String)
            Dim f As New Form With {.Text = maKCB, .Size = New Size(500, 200), .StartPosition = FormStartPosition.CenterScreen, .TopMost = True}
            f.Controls.Add(New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter,
                           .Font = New Font("Microsoft Sans Serif", 20, FontStyle.Bold), .Text = hoTen & " (" & tuoi & ")" & vbNewLine & quay & " " & phong})
            Dim t As New Timer With {.Interval = 5000}
            AddHandler t.Tick, Sub()
                                   t.Stop()
                                   f.Close()
                               End Sub
            f.Show() : t.Start()
        End Sub
    End Class

    ''' <summary>Nursing-sheet print helpers: signature pictures and the sheets' print through their BtnPrint.</summary>
    Public Module ModSelteTroHel

        ''' <summary>
        ''' The signatures held in a daky text (XML elements with a vaiky attribute and a manv), one row
        ''' each: vaiky, manv, AnhChuKy (the signed-state picture). Nothing when daky is empty or not XML.
        ''' </summary>
        Public Function LayAnhChuKy(daKy As String) As DataTable
            If String.IsNullOrEmpty(daKy) Then Return Nothing
            Dim x As XElement
            Try
                x = XElement.Parse(daKy)
            Catch ex As Exception
                Return Nothing
            End Try
            Dim tb As New DataTable
            tb.Columns.Add("vaiky") : tb.Columns.Add("manv") : tb.Columns.Add("AnhChuKy", GetType(Bitmap))
            For Each e In x.DescendantsAndSelf().Where(Function(el) el.Attribute("vaiky") IsNot Nothing)
                tb.Rows.Add(e.Attribute("vaiky").Value, If(e.Attribute("manv")?.Value, ""), ModWKySo.KySoBitmap("1"))
            Next
            Return tb
        End Function

        ''' <summary>
        ''' Prints the blood-filtration sheet through btn (its templates) with the sheet's charts,
        ''' signatures and notes as images/parameters. objCA stays Nothing: the print is a document.
        ''' </summary>
        Public Sub InPhieuTheoDoiLM(btn As BtnPrint, maKCB As String, maKhamBenh As Long, maDieuTri As Long, ngay As Date, soBA As String,
                                           bieuDo As Object, luocDo As Image, anhChuKy As Image(), tenBS As String(), ghiChu As String(),
                                           inMaBenh As Boolean, inDienGiai As Boolean, inGopMau As Boolean, inTrucTiep As Boolean, ByRef objCA As clsPrint)
            Dim anh As Image() = If(TypeOf bieuDo Is Image, {DirectCast(bieuDo, Image)}, If(TryCast(bieuDo, Image()), New Image() {}))
            Dim ts As New Dictionary(Of String, Object) From {{"makcb", maKCB}, {"makhambenh", maKhamBenh}, {"madieutri", maDieuTri}, {"ngay", ngay},
                {"sobenhan", soBA}, {"inmabenh", inMaBenh}, {"indiengiai", inDienGiai}, {"ingopmau", inGopMau},
                {"tenbsdt", String.Join(";", If(tenBS, {}))}, {"ghichu", String.Join(";", If(ghiChu, {}))}}
            Dim hinh As New Dictionary(Of String, Image) From {{"luocdo", luocDo}}
            For i = 0 To anh.Length - 1 : hinh("bieudo" & i) = anh(i) : Next
            For i = 0 To If(anhChuKy, {}).Length - 1 : hinh("chukybsdt" & i) = anhChuKy(i) : Next
            InQuaNut(btn, ts, hinh, inTrucTiep)
            objCA = Nothing
        End Sub

        ''' <summary>Prints the transfusion sheet of one blood unit through btn; objCA stays Nothing.</summary>
        Public Sub InPhieuTheoDoiTM(btn As BtnPrint, maKCB As String, maDuTru As Object, idDonViMau As Object, soBA As String,
                                           inChiDinh As Boolean, inMaBenh As Boolean, inDienGiai As Boolean, inTrucTiep As Boolean, ByRef objCA As clsPrint)
            Dim ts As New Dictionary(Of String, Object) From {{"makcb", maKCB}, {"madutru", maDuTru}, {"iddonvimau", idDonViMau}, {"sobenhan", soBA},
                {"inchidinh", inChiDinh}, {"inmabenh", inMaBenh}, {"indiengiai", inDienGiai}}
            InQuaNut(btn, ts, New Dictionary(Of String, Image), inTrucTiep)
            objCA = Nothing
        End Sub

        Private Sub InQuaNut(btn As BtnPrint, ts As Dictionary(Of String, Object), hinh As Dictionary(Of String, Image), inTrucTiep As Boolean)
            Dim h As BtnPrint.PrintParamNeededEventHandler =
                Sub(s, e)
                    For Each kv In ts : e.Params.TrySetValue(kv.Key, kv.Value, True) : Next
                    For Each kv In hinh : e.Images(kv.Key) = kv.Value : Next
                End Sub
            AddHandler btn.PrintParamNeeded, h
            Dim inLuon As Boolean = btn.InLuon
            Try
                btn.InLuon = inTrucTiep
                btn.PerformPrint(KieuIns.FormMau)
            Finally
                btn.InLuon = inLuon
                RemoveHandler btn.PrintParamNeeded, h
            End Try
        End Sub
    End Module

    ''' <summary>Nursing diagnoses drawn under the vital-signs chart.</summary>
    Public Module ModMauInNoiTru

        ''' <summary>The nursing diagnoses (cnschandoandieuduong) of the patient between the two dates, by date.</summary>
        Public Function NapChanDoanDD(maKCB As String, tuNgay As Date, denNgay As Date, daiThao As Integer, dtDS As DataTable,
                                             dtTD As DataTable, coChu As Font, kieu As Integer) As DataTable
            Dim msg As String = ""
            Dim tb As DataTable = ModConnectData.duLieuLamViec_.LayBangTheoTenThamSo("cnschandoandieuduong", msg, "makcb = @makcb", "makcb", SqlDbType.NVarChar, maKCB)
            If tb Is Nothing OrElse Not tb.Columns.Contains("ngay") Then Return tb
            Dim kq As DataTable = tb.Clone()
            For Each r As DataRow In tb.Select("", "ngay")
                If Not IsDBNull(r("ngay")) AndAlso CDate(r("ngay")).Date >= tuNgay.Date AndAlso CDate(r("ngay")).Date <= denNgay.Date Then kq.ImportRow(r)
            Next
            Return kq
        End Function

        ''' <summary>Writes each diagnosis (noidung) as one row under the chart, from y = chartHeight.</summary>
        Public Sub VeChanDoanDD(dt As DataTable, g As Graphics, coChu As Font, fm As StringFormat, rong As Integer, chartHeight As Integer,
                                       daiThao As Integer, caoDong As Integer, caoDong2 As Integer, trang As Double, kieu As Integer)
            If dt Is Nothing OrElse Not dt.Columns.Contains("noidung") Then Return
            Dim y As Integer = chartHeight
            For Each r As DataRow In dt.Rows
                g.DrawString(r("noidung").ToString(), coChu, Brushes.Black, New RectangleF(daiThao, y, rong - daiThao, caoDong), fm)
                y += caoDong
            Next
        End Sub
    End Module

    ''' <summary>Opens the other-receipts voucher window (part ThuChiKhac) on a voucher number.</summary>
    Public NotInheritable Class ThuChiKhacHelper
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Calls ThuChiKhac.frmThuChiKhac.MoCuaSoNapPhieu (found as ThuChiHelper finds frmThuChi, else in ThuChiKhac.dll), which
        ''' checks the voucher, loads it and shows its window; frm gets the window. False when the window is not built in.
        ''' </summary>
        Public Shared Function MoCuaSoNapPhieu(sophieu As String, Optional ByRef frm As Object = Nothing) As Boolean
            Return ThuChiHelper.GoiMoCuaSoNapPhieu("ThuChiKhac", "ThuChiKhac.frmThuChiKhac", sophieu, frm)
        End Function
    End Class

End Namespace

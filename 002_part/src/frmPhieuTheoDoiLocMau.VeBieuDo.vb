' Builds a vital-signs chart image for one record key. It reads that key's detail rows in time
' order and lays out a left panel with three value scales (pulse, temperature, blood pressure)
' next to seven time columns. Each row is plotted into its own column. Pulse and temperature
' readings become dots collected into point lists, and those lists are joined by lines only after
' the grid is drawn; a non-numeric reading closes the current list, so the line breaks there.
' Blood pressure is drawn straight away as two arrowheads joined by a line, while date, time and
' breathing-rate text go in fixed rows.
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports LrSystemCore
Imports LrSystemCore.ModConnectData
Imports LrSystemCore.ModLocBien

Partial Public Class frmPhieuTheoDoiLocMau
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns a new bitmap that is also set as the zoomed background of a local panel. Every
    ''' layout value below comes from the 40-pixel row height, the 210-pixel scale panel, the panel
    ''' height of 566 and the length of the value scales.
    ''' </summary>
    Private Function VeBieuDo(ByVal iMaLocMau As Integer) As Bitmap
        ' The key is an Integer, so it is concatenated straight into the query text. The date and
        ' time come back already formatted as text for the two label rows, and the ORDER BY on the
        ' raw timestamp decides which reading lands in which column.
        Dim sAs As String = "Select malocmau,
                                               malocmauct,
                                               FORMAT(ngay,'dd/MM') ngay,
	                                           FORMAT(ngay,'HH:mm') gio,
                                               mach,
                                               nhietdo,
                                               huyetap,
                                               nhiptho
                                               FROM theodoilocmauct where malocmau = " & iMaLocMau & " ORDER BY theodoilocmauct.ngay"
        ' Every cell read later (mach, nhietdo, huyetap, nhiptho, ngay, gio) must exist in this
        ' table under these exact aliases.
        Dim dbtbl_ As DataTable = duLieuLamViec_.LayBangDL(sAs, "", False)
        ' y1 is the height of one text row; yNh and xNh stay 0 and only shift text and points.
        Dim yMin As Single = 40, y1 As Single = 40, yNh As Single = 0, xNh As Single = 0
        Dim colorDL As Color = Color.FromName("Red")
        Dim iPanelBieuDo_Left As Single = 210
        Dim sTatCaMach As String = "Toàn thân"
        '
        Dim pnl As New Panel With {.Width = iPanelBieuDo_Left, .Height = 566}
        Dim iSoMauChuBieuDo As Integer = 0
        ' With seven columns of 120 pixels, iWidth works out to 210 + 840 = 1050.
        Dim iSoCotThoiGian = 7
        Dim iSoMauQuiDoi = ""
        Dim iWidth = pnl.Width + iSoCotThoiGian * 120
        Dim f As Font = New Font("BaoCao", 18)
        Dim penVe = New Pen(Brushes.Blue, 2)
        ' Each ypX array holds finished segments (Point arrays), and the matching pListX is the
        ' segment being built. A non-numeric reading moves the current list into ypX and starts an
        ' empty one.
        Dim ypMachs() As Object = {}
        Dim pListMachs() As Point = {}
        Dim ypNhietDos() As Object = {}
        Dim pListNhietDos() As Point = {}
        Dim ypHuyetAps() As Object = {}
        Dim pListHuyetAps() As Point = {}
        Dim ypMeos() As Object = {}
        Dim pListMeos() As Point = {}
        Dim iSoHopBi = 0
        ' The scale marks are whatever LocBien returns, turned into text, with double spaces
        ' collapsed and split on whitespace. Any token that is not a number makes CSng throw on
        ' the next line.
        Dim yList() As String = LocBien("0 40 60 80 100 120 140 160 180 200", Kieu.So, "0 40 60 80 100 120 140 160 180 200", "", False).ToString.Trim.Replace("  ", " ").Split()
        Dim yMax() As Single = yList.Select(Function(s) CSng(s)).ToArray()
        Dim cList() As String = LocBien("0 35 36 37 38 39 40 41 42 43", Kieu.So, "0 35 36 37 38 39 40 41 42 43", "", False).ToString.Trim.Replace("  ", " ").Split()
        Dim cMax() As Single = cList.Select(Function(s) CSng(s)).ToArray()
        Dim huyetAp() As String = LocBien("0 40 60 80 100 120 140 160 180 200", Kieu.So, "0 40 60 80 100 120 140 160 180 200", "", False).ToString.Trim.Replace("  ", " ").Split()
        Dim huyetApMax() As Single = huyetAp.Select(Function(s) CSng(s)).ToArray()
        'vẽ vùng thông tin nhịp tim, huyết áp, nhiệt độ
        Dim yMeoMin = y1 * 3
        ' For a ten-mark scale, yMeoDiem = (566 - 40) / 100 = 5.26 pixels per minor step, so one
        ' band between marks is about 52.6 pixels.
        Dim yMeoDiem = (pnl.Height - y1) / (yMax.Length * 10)
        Dim xMeoDiem = (iWidth - iPanelBieuDo_Left) / iSoCotThoiGian
        ' yGiuong = CInt(52.6) = 53 is the band height used to place points, and yHaThan =
        ' CInt(47.34) = 47 lifts each scale label up into its band.
        Dim yHaThan As Integer = CInt(yMeoDiem * 9)
        Dim yGiuong As Integer = CInt(yMeoDiem * 10)
        Dim iHaThan = 2 + iSoMauChuBieuDo
        Dim yBieuDo = y1 * 2 + 8 * (yMeoDiem * 10)
        '
        Dim bmp = New Bitmap(iWidth, CInt(pnl.Height + y1 * iHaThan))
        Dim g As Graphics = Graphics.FromImage(bmp)
        g.SmoothingMode = SmoothingMode.HighQuality
        g.Clear(Color.White)
        g.DrawRectangle(New Pen(Brushes.Black, 2), New Rectangle(1, 1, bmp.Width - 2, bmp.Height - 2))
        Dim b = New StringFormat(StringFormatFlags.NoFontFallback Or StringFormatFlags.MeasureTrailingSpaces Or StringFormatFlags.NoWrap Or StringFormatFlags.NoClip) With {.Trimming = StringTrimming.None, .Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
        ' This line marks off the title row above the time columns. Column 0's vertical line runs
        ' from the very top, while the others start below the title so "Thời gian" spans them.
        g.DrawLine(New Pen(Color.FromArgb(150, 150, 150), 0), iPanelBieuDo_Left, y1, bmp.Width, y1)
        For c = 0 To iSoCotThoiGian - 1
            If c = 0 OrElse c = iSoCotThoiGian Then
                g.DrawLine(New Pen(Color.FromArgb(150, 150, 150), 0), iPanelBieuDo_Left + xMeoDiem * c, 0, iPanelBieuDo_Left + xMeoDiem * c, bmp.Height)
            Else
                g.DrawLine(New Pen(Color.FromArgb(150, 150, 150), 0), iPanelBieuDo_Left + xMeoDiem * c, y1, iPanelBieuDo_Left + xMeoDiem * c, bmp.Height)
            End If

            g.DrawLine(New Pen(Color.FromArgb(150, 150, 150), 0), iPanelBieuDo_Left + xMeoDiem * iSoCotThoiGian, 0, iPanelBieuDo_Left + xMeoDiem * iSoCotThoiGian, bmp.Height)
            ' Column c shows row c in time order, as the query sorts rows by ngay.
            ' Rows past the seventh are not drawn.
            If dbtbl_.Rows.Count > 0 AndAlso c < dbtbl_.Rows.Count Then
                Dim drr As DataRow = dbtbl_.Rows(c)
                b.Alignment = StringAlignment.Center
                If c = iSoCotThoiGian - 1 OrElse c = dbtbl_.Rows.Count - 1 OrElse CDate(drr("ngay")).ToString("yyyyMMdd") <> CDate(dbtbl_.Rows(c + 1)("ngay")).ToString("yyyyMMdd") Then
                End If

                ' A non-numeric pulse value is written sideways down the whole column in place of
                ' a dot, and it ends the current pulse line.
                If Not IsNumeric(drr("mach").ToString()) Then  'đa tên mạch khác có thể như 2/2'
                    Dim yMachT As Integer = CInt(iPanelBieuDo_Left + xMeoDiem * c)
                    Dim yMachL As Integer = CInt(yMeoMin)
                    Dim yMachR As Integer = CInt(xMeoDiem)
                    Dim yMachC As Integer = CInt(Math.Min(yMax.Length, cMax.Length) * 10 * yMeoDiem)
                    ' The centre is (column left + 60, 120 + 263) for a ten-mark scale. The
                    ' rectangle is built 526 wide and 120 tall around it, so after the 270° turn
                    ' it fills the column's plot area vertically.
                    Dim pMachCenter = New Point(yMachT + yMachR / 2, yMachL + yMachC / 2)
                    Dim _rect As Rectangle = New Rectangle(New Point(pMachCenter.X - yMachC / 2, pMachCenter.Y - yMachR / 2), New Size(yMachC, yMachR))
                    Dim mtrx As New Matrix()
                    Dim _sf = New StringFormat() With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center}
                    mtrx.RotateAt(270, pMachCenter)
                    g.Transform = mtrx
                    g.DrawString(drr("mach").ToString & Space(5), New Font(f.Name, f.Size * 1.2) _
                                 , New SolidBrush(colorDL), _rect, _sf)
                    ' The transform is reset so that all later drawing uses unrotated coordinates.
                    g.Transform = New Matrix()
                    ' The open pulse segment is stored and replaced with a zero-length array, so
                    ' points after this column start a new dashed line.
                    ReDim Preserve ypMachs(ypMachs.Length)  'thêm 1 phần tử vào cuối
                    ypMachs(UBound(ypMachs)) = pListMachs
                    ReDim Preserve pListMachs(-1)
                Else
                    'vẽ hình oval biểu thị mạch
                    Dim iListMach As Integer = 0
                    Dim iMax As Integer = 0
                    ' yMin is reused as the numeric reading for this column. The scale's lowest
                    ' mark is passed to LocBien alongside the text.
                    yMin = LocBien(drr("mach").ToString, Kieu.Min, yMax.Min, "", False)
                    ' This finds the nearest mark at or below the reading. When none is found,
                    ' FirstOrDefault gives 0 and the lower index stays 0.
                    Dim yMaxLon = yMax.Where(Function(p) p <= yMin).OrderByDescending(Function(p) p).Select(Function(p) p).FirstOrDefault()
                    If yMaxLon <> 0 Then
                        iListMach = Array.IndexOf(yMax, yMaxLon)
                    Else
                        iListMach = 0
                    End If
                    ' Nearest mark at or above the reading. Above the top mark none exists, 0
                    ' comes back and the check below pins the reading to the top mark.
                    Dim yMaxBe = yMax.Where(Function(p) p >= yMin).OrderBy(Function(p) p).Select(Function(p) p).FirstOrDefault()
                    If yMaxBe <> 0 Then
                        iMax = Array.IndexOf(yMax, yMaxBe)
                    End If
                    If yMaxBe = 0 AndAlso yMin > yMaxBe Then
                        iMax = yMax.Count - 1
                        yMin = yMax(iMax)
                    End If
                    ' The array grows by one and the new last element is filled in place.
                    ReDim Preserve pListMachs(pListMachs.Length)
                    With pListMachs(UBound(pListMachs))
                        .X = iPanelBieuDo_Left + xMeoDiem * c + xMeoDiem / 2 + xNh
                        ' Y is the band top for the upper mark, moved down by how far the reading
                        ' sits below that mark. Worked example with marks 0 40 … 200 and a pulse
                        ' of 90: lower mark 80 (index 3), upper mark 100 (index 4), so Y = 120 +
                        ' 2.63 + (9 - 4) * 53 + (10 / 20) * 53 ≈ 414. When the reading equals a
                        ' mark, both indexes match, the divisor is forced to 1, and the fraction
                        ' is 0.
                        .Y = yMeoMin + yMeoDiem / 2 + ((yMax.Length - 1 - iMax) * yGiuong) + ((yMax(iMax) - yMin) / If((yMax(iMax) - yMax(iListMach) = 0), 1, yMax(iMax) - yMax(iListMach))) * yGiuong
                    End With
                    ' A full 360° pie of diameter yMeoDiem gives a filled dot centred on the
                    ' stored point.
                    g.FillPie(New SolidBrush(colorDL), pListMachs(UBound(pListMachs)).X - yMeoDiem / 2, pListMachs(UBound(pListMachs)).Y - yMeoDiem / 2, yMeoDiem, yMeoDiem, 0, 360)
                End If

                ' A non-numeric temperature only closes the current segment; unlike pulse, no text
                ' is drawn for it.
                If Not IsNumeric(drr("nhietdo").ToString()) Then
                    ReDim Preserve ypNhietDos(ypNhietDos.Length)
                    ypNhietDos(UBound(ypNhietDos)) = pListNhietDos
                    ReDim Preserve pListNhietDos(-1)
                Else
                    'vẽ hình tròn biểu thị nhiệt độ
                    Dim iListMach As Integer = 0
                    Dim iMax As Integer = 0
                    ' This uses the same lower-mark, upper-mark and clamp steps as pulse, but
                    ' against the temperature scale.
                    yMin = LocBien(drr("nhietdo").ToString, Kieu.Min, cMax.Min, "", False)
                    Dim yMaxLon = cMax.Where(Function(p) p <= yMin).OrderByDescending(Function(p) p).Select(Function(p) p).FirstOrDefault()
                    If yMaxLon <> 0 Then
                        iListMach = Array.IndexOf(cMax, yMaxLon)
                    Else
                        iListMach = 0
                    End If
                    Dim yMaxBe = cMax.Where(Function(p) p >= yMin).OrderBy(Function(p) p).Select(Function(p) p).FirstOrDefault()
                    If yMaxBe <> 0 Then
                        iMax = Array.IndexOf(cMax, yMaxBe)
                    End If
                    If yMaxBe = 0 AndAlso yMin > yMaxBe Then
                        iMax = cMax.Count - 1
                        yMin = cMax(iMax)
                    End If
                    ReDim Preserve pListNhietDos(pListNhietDos.Length)
                    With pListNhietDos(UBound(pListNhietDos))
                        .X = iPanelBieuDo_Left + xMeoDiem * c + xMeoDiem / 2 + xNh
                        ' Because both scales share rows, a temperature of 37.5 (between 37 at
                        ' index 3 and 38 at index 4) gives Y = 120 + 2.63 + 5 * 53 + 0.5 * 53 ≈
                        ' 414, the same height as a pulse of 90.
                        .Y = yMeoMin + yMeoDiem / 2 + ((cMax.Length - 1 - iMax) * yGiuong) + ((cMax(iMax) - yMin) / If((cMax(iMax) - cMax(iListMach) = 0), 1, cMax(iMax) - cMax(iListMach))) * yGiuong
                    End With
                    g.FillPie(Brushes.Blue, pListNhietDos(UBound(pListNhietDos)).X - yMeoDiem / 2, pListNhietDos(UBound(pListNhietDos)).Y - yMeoDiem / 2, yMeoDiem, yMeoDiem, 0, 360)
                End If
                '######bieu do huyet ap ###########
                If dbtbl_.Rows(c)("huyetap").ToString().Contains("/") Then
                    Dim pp = New Pen(Brushes.Red, 2)

                    Dim huyetApMaxCao As Integer = 0
                    Dim huyetApMaxThap As Integer = 0
                    ' Blood pressure is drawn only when the text splits into exactly two numeric
                    ' parts on "/". Anything else leaves the column without a mark.
                    Dim cplit = dbtbl_.Rows(c)("huyetap").ToString().Split(New String() {"/"}, StringSplitOptions.RemoveEmptyEntries)
                    If cplit.Length = 2 AndAlso IsNumeric(cplit(0).ToString()) AndAlso IsNumeric(cplit(1).ToString()) Then
                        yMin = LocBien(cplit(0).ToString, Kieu.Min, huyetApMax.Min, "", False)
                        Dim huyetApMaxLon = huyetApMax.Where(Function(p) p <= yMin).OrderByDescending(Function(p) p).Select(Function(p) p).FirstOrDefault()
                        If huyetApMaxLon <> 0 Then
                            huyetApMaxCao = Array.IndexOf(huyetApMax, huyetApMaxLon)
                        Else
                            ' A reading below every nonzero mark is pinned to the first mark, so
                            ' the fraction below is 0.
                            huyetApMaxCao = 0
                            yMin = huyetApMax(huyetApMaxCao)
                        End If
                        Dim huyetApMaxBe = huyetApMax.Where(Function(p) p >= yMin).OrderBy(Function(p) p).Select(Function(p) p).FirstOrDefault()
                        If huyetApMaxBe <> 0 Then
                            huyetApMaxThap = Array.IndexOf(huyetApMax, huyetApMaxBe)
                        End If
                        If huyetApMaxBe = 0 AndAlso yMin > huyetApMaxBe Then
                            huyetApMaxThap = huyetApMax.Count - 1
                            yMin = huyetApMax(huyetApMaxThap)
                        End If
                        Dim _sf = New StringFormat() With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                        ' The upper value's point is found the same way as pulse, with the
                        ' half-step offset added at the end.
                        Dim huyetapTren As Point = New Point(iPanelBieuDo_Left + xMeoDiem * c + xMeoDiem / 2 + xNh, yMeoMin + ((huyetApMax.Length - 1 - huyetApMaxThap) * yGiuong) + ((huyetApMax(huyetApMaxThap) - yMin) / If((huyetApMax(huyetApMaxThap) - huyetApMax(huyetApMaxCao) = 0), 1, huyetApMax(huyetApMaxThap) - huyetApMax(huyetApMaxCao))) * yGiuong + yMeoDiem / 2)
                        ' pListMeos is reused as a two-point buffer. The two DrawLines calls draw
                        ' an upward-pointing arrowhead with its tip at the upper value, arms
                        ' reaching one step down and out.
                        ReDim Preserve pListMeos(1)
                        pListMeos(0) = huyetapTren
                        pListMeos(1) = New Point(huyetapTren.X - yMeoDiem, huyetapTren.Y + yMeoDiem)
                        g.DrawLines(pp, pListMeos)
                        pListMeos(1) = New Point(huyetapTren.X + yMeoDiem, huyetapTren.Y + yMeoDiem)
                        g.DrawLines(pp, pListMeos)
                        yMin = LocBien(cplit(1).ToString, Kieu.Min, huyetApMax.Min, "", False)
                        Dim huyetApMaxLon1 = huyetApMax.Where(Function(p) p <= yMin).OrderByDescending(Function(p) p).Select(Function(p) p).FirstOrDefault()
                        If huyetApMaxLon1 <> 0 Then
                            huyetApMaxCao = Array.IndexOf(huyetApMax, huyetApMaxLon1)
                        Else
                            huyetApMaxCao = 0
                            yMin = huyetApMax(huyetApMaxCao)
                        End If
                        Dim huyetApMaxBe1 = huyetApMax.Where(Function(p) p >= yMin).OrderBy(Function(p) p).Select(Function(p) p).FirstOrDefault()
                        If huyetApMaxBe1 <> 0 Then
                            huyetApMaxThap = Array.IndexOf(huyetApMax, huyetApMaxBe1)
                        End If
                        If huyetApMaxBe1 = 0 AndAlso yMin > huyetApMaxBe1 Then
                            huyetApMaxThap = huyetApMax.Count - 1
                            yMin = huyetApMax(huyetApMaxThap)
                        End If
                        ' The lower value's point is computed the same way, from the second part
                        ' of the split text.
                        Dim huyetapDuoi As Point = New Point(iPanelBieuDo_Left + xMeoDiem * c + xMeoDiem / 2 + xNh, yMeoMin + ((huyetApMax.Length - 1 - huyetApMaxThap) * yGiuong) + ((huyetApMax(huyetApMaxThap) - yMin) / If((huyetApMax(huyetApMaxThap) - huyetApMax(huyetApMaxCao) = 0), 1, huyetApMax(huyetApMaxThap) - huyetApMax(huyetApMaxCao))) * yGiuong + yMeoDiem / 2)
                        ReDim Preserve pListMeos(1)
                        pListMeos(0) = huyetapDuoi
                        ' For the lower value the arms point upward, which gives a
                        ' downward-pointing arrowhead.
                        pListMeos(1) = New Point(huyetapDuoi.X - yMeoDiem, huyetapDuoi.Y - yMeoDiem)
                        g.DrawLines(pp, pListMeos)

                        pListMeos(1) = New Point(huyetapDuoi.X + yMeoDiem, huyetapDuoi.Y - yMeoDiem)
                        g.DrawLines(pp, pListMeos)

                        ' The last stroke joins the two tips. For example, 120/80 on marks 0 40 …
                        ' 200 connects Y ≈ 335 to Y ≈ 441.
                        pListMeos(1) = huyetapTren
                        g.DrawLines(pp, pListMeos)
                    End If
                End If
                '##########END##########
                g.DrawString(drr("ngay").ToString, f, Brushes.Black, New Rectangle(iPanelBieuDo_Left + xMeoDiem * c, yNh + y1, xMeoDiem, y1), b)
                ' Date and time fill the second and third text rows, and breathing rate goes in
                ' the row below the nine bands, at 120 + 9 * 53 = 597.
                g.DrawString(drr("gio").ToString, f, Brushes.Black, New Rectangle(iPanelBieuDo_Left + xMeoDiem * c, yNh + y1 * 2, xMeoDiem, y1), b)
                g.DrawString(drr("nhiptho").ToString, f, Brushes.Black, New Rectangle(iPanelBieuDo_Left + xMeoDiem * c, yNh + y1 * 3 + yGiuong * 9, xMeoDiem, y1), b)
                iSoHopBi = 0
            End If
        Next
        b.LineAlignment = StringAlignment.Near
        b.Alignment = StringAlignment.Center
        ' The grid uses the shorter of the pulse and temperature scales. With ten marks that gives
        ' 9 bands of 10 minor steps, so 90 lines.
        Dim iSoMacDo As Integer = Math.Min(yMax.Length, cMax.Length) - 1
        Dim chieuDaiTable = iSoMacDo * 10
        'vẽ nột cho bảnh vẽ biểu đồ
        For b1 = 1 To chieuDaiTable
            If b1 Mod 10 = 0 Then
                ' b1 / 10 counts bands from the top, so labels run from the top mark down. With
                ' ten marks, b1 = 10 labels index 9 and b1 = 90 labels index 1, so the first mark
                ' gets no label.
                g.DrawString(CStr(yMax(UBound(yMax) - ((b1 / 10) - 1))), f, Brushes.Black, New Rectangle(2, yMeoMin + (yMeoDiem * ((b1))) - yHaThan, iPanelBieuDo_Left / 3, yMeoDiem * 10), b)
                g.DrawString(CStr(cMax(UBound(cMax) - ((b1 / 10) - 1))), f, Brushes.Black, New Rectangle(iPanelBieuDo_Left / 3, yMeoMin + (yMeoDiem * ((b1))) - yHaThan, iPanelBieuDo_Left / 3, yMeoDiem * 10), b)
                g.DrawString(CStr(huyetApMax(UBound(huyetApMax) - ((b1 / 10) - 1))), f, Brushes.Black, New Rectangle(2 * iPanelBieuDo_Left / 3, yMeoMin + (yMeoDiem * ((b1))) - yHaThan, iPanelBieuDo_Left / 3, yMeoDiem * 10), b)
                ' Lines sit at 120 + yMeoDiem * (b1 + 1), one step below the b1 count. The extra
                ' black line for b1 = 1 closes the top of the grid.
                g.DrawLine(New Pen(Brushes.Black, 0), 0, yMeoMin + (yMeoDiem * ((b1 + 1))), iWidth, yMeoMin + (yMeoDiem * ((b1 + 1))))
            Else
                If b1 = 1 Then
                    g.DrawLine(New Pen(Brushes.Black, 0), 0, yMeoMin + yMeoDiem, iWidth, yMeoMin + yMeoDiem)
                End If
                g.DrawLine(New Pen(Color.FromArgb(150, 150, 150), 0), iPanelBieuDo_Left, yMeoMin + (yMeoDiem * ((b1 + 1))), iWidth, yMeoMin + (yMeoDiem * ((b1 + 1))))
            End If
        Next

        ' These split the scale panel into three 70-pixel subcolumns, down to just below the
        ' breathing-rate row's top.
        For c = 1 To 2 'vẽ 2 đường phần ngăn cách mạch, nhịp thở, huyết áp
            g.DrawLine(New Pen(Color.FromArgb(150, 150, 150), 0), c * iPanelBieuDo_Left / 3, 0, c * iPanelBieuDo_Left / 3, yGiuong * 9 + y1 * 3 + 4)
        Next

        b.LineAlignment = StringAlignment.Center
        ' The still-open pulse segment is added as the last entry, so the loop below draws every
        ' segment, including the one after the last break.
        ReDim Preserve ypMachs(ypMachs.Length)  'thêm 1 phần tử vào cuối danh sách 'ypMachs' để biết được phần tử cuối cùng có bao nhiêu phần tử để lặp vẽ chấm bi tròn tô màu
        ypMachs(UBound(ypMachs)) = pListMachs
        ' The loop reuses pListMachs as its variable. Empty segments come from a break at the
        ' first column or from back-to-back breaks, and they are skipped.
        For Each pListMachs In ypMachs  'vẽ chấm bi tròn tô màu
            If pListMachs.Length > 0 Then
                penVe.Color = colorDL
                penVe.DashStyle = DashStyle.Dash
                ' DrawLines needs at least two points, so a lone point is duplicated into a
                ' zero-length line.
                If pListMachs.Length = 1 Then
                    ReDim Preserve pListMachs(pListMachs.Length)
                    pListMachs(pListMachs.Length - 1) = pListMachs(pListMachs.Length - 2)
                End If
                g.DrawLines(penVe, pListMachs)
            End If
        Next

        ' Temperature segments go through the same close, skip and duplicate steps, drawn as a
        ' solid blue line instead of red dashes.
        ReDim Preserve ypNhietDos(ypNhietDos.Length)  'thêm 1 phần tử vào cuối danh sách 'ypNhietDos' để biết được phần tử cuối cùng có bao nhiêu phần tử để lặp vẽ chấm bi tròn tô màu
        ypNhietDos(UBound(ypNhietDos)) = pListNhietDos
        For Each pListNhietDos In ypNhietDos  'vẽ chấm bi tròn tô màu
            If pListNhietDos.Length > 0 Then
                penVe.Color = Color.Blue
                penVe.DashStyle = DashStyle.Solid
                If pListNhietDos.Length = 1 Then
                    ReDim Preserve pListNhietDos(pListNhietDos.Length)
                    pListNhietDos(pListNhietDos.Length - 1) = pListNhietDos(pListNhietDos.Length - 2)
                End If
                g.DrawLines(penVe, pListNhietDos)
            End If
        Next

        b.Alignment = StringAlignment.Center
        ' The three scale titles each span the top three text rows of their own subcolumn.
        g.DrawString("M", New Font(f.Name, f.Size, FontStyle.Bold), Brushes.Black, New Rectangle(2, yNh + y1 * 0, iPanelBieuDo_Left / 3, y1 * 3), b)
        g.DrawString("To", New Font(f.Name, f.Size, FontStyle.Bold), Brushes.Black, New Rectangle(iPanelBieuDo_Left / 3, yNh + y1 * 0, iPanelBieuDo_Left / 3, y1 * 3), b)
        g.DrawString("HA", New Font(f.Name, f.Size, FontStyle.Bold), Brushes.Black, New Rectangle(2 * iPanelBieuDo_Left / 3, yNh + y1 * 0, iPanelBieuDo_Left / 3, y1 * 3), b)
        ' The title is centred across all seven time columns in the top row.
        g.DrawString("Thời gian", New Font(f.Name, f.Size, FontStyle.Bold), Brushes.Black, New Rectangle(iPanelBieuDo_Left, 0, xMeoDiem * iSoCotThoiGian, y1), b)
        g.DrawString("Nhịp thở (l/p)", New Font(f.Name, f.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, y1 * 3 + yGiuong * 9, iPanelBieuDo_Left, y1), b)
        ' Only the graphics object, the shared pen, the base font and the string format are
        ' disposed here. The bitmap stays alive because it is both assigned to the panel and
        ' returned.
        g.Dispose()
        penVe.Dispose()
        f.Dispose()
        b.Dispose()
        pnl.BackgroundImage = bmp
        pnl.BackgroundImageLayout = ImageLayout.Zoom
        Return bmp
    End Function

End Class

' Renders one page of a vital-sign chart into a Bitmap with GDI+, with a legend strip on the left,
' nSoCot time columns in the middle and a panel on the right for nursing diagnoses.
' VeBieuDo7CaiTien first loads signature roles and group definitions through duLieuLamViec_,
' gathers each group's distinct note rows from oDtTD_ into a dictionary, and sizes the bitmap from
' that row count. It then walks the columns, drawing either a value table or plotted curves plus
' each group's note values. After that it draws the left-hand labels, the diagnosis panel through
' ModMauInNoiTru and an optional bottom note. Row positions in the column pass and in the label
' pass follow the same counting rules, so the two passes must be changed together.
Imports LrEnums.Enums
Imports LrHelperCore
Imports LrSystemCore.ModTime
Imports LrHelpers
Imports LrQuyen
Imports LrSystem
Imports LrSystemCore

Partial Public Class frmPhieuTheoDoiCNS
    Inherits Form

    ''' <summary>
    ''' Draws the columns for rows iBatDau .. iBatDau+nSoCot-1 of oDtDS, one column per row, and
    ''' takes note values from oDtTD_. For example, iBatDau 32 with 32 columns covers rows 32..63,
    ''' and a page that runs past the last row leaves its remaining columns empty.
    ''' chkTLMauCS1CSDangBang chooses between a numeric table of vitals and plotted curves, and many
    ''' other form check boxes switch parts of the drawing on or off. The bitmap is returned and
    ''' also passed to SetAnh. bTrangDau is not read anywhere in the body.
    ''' </summary>
    Private Function VeBieuDo7CaiTien(ByVal iBatDau As Integer, ByVal oDtDS As DataTable, ByVal oDtTD_ As DataTable, ByVal bTrangDau As Boolean) As Bitmap
        Dim mvDtAnhChuKy_() As DataTable = New DataTable() {}
        Dim zDtVaiKy_ As DataTable = Nothing
        Dim oDtChuKy_ As DataTable

        With duLieuLamViec_
            oDtChuKy_ = .LayBangDL("Select thutuht tt,(Case When ((cotky Is Null)Or(cotky=N'')) Then N'_TrinhKy_'+LTrim(mavai) Else cotky End)VaiKy From kyso_mauphieuct Where idphieu=" & 5 & " Order By thutuht", "", False)
        End With
        For Each oDr As DataRow In oDtDS.Rows
            ReDim Preserve mvDtAnhChuKy_(mvDtAnhChuKy_.Length)
            If iSuDungKySo_ <> 0 AndAlso oDr("daky").ToString <> "" Then mvDtAnhChuKy_(mvDtAnhChuKy_.Length - 1) = LayAnhChuKy(oDr("daky").ToString)
        Next

        Dim mvDtNhomTheoDoi As DataTable
        With duLieuLamViec_
            ' Loads the group definitions in sapxep order, limited to rows with maucs1 = 1. This
            ' order sets the top-to-bottom order of group rows in both the column pass and the
            ' label pass.
            mvDtNhomTheoDoi = .LayBangDL("Select * from cnsdmnhomtheodoi where maucs1 = 1 order by sapxep ", "", False)
        End With
        ' Serves as a scratch value that is reused for each plotted reading after it has been
        ' clamped to its scale. The initial 40 is overwritten before it is ever used.
        Dim n_Temp As Single = 40
        Dim Tieuchuan_CaoDong As Single
        Dim Tieuchuan_CachTren As Single
        Dim Tieuchuan_GiaSo As Single

        Dim Tieuchuan_MauMach As Color
        Dim Tieuchuan_HuyetApTamThu As Color
        Dim Tieuchuan_SPO2 As Color
        Dim Tieuchuan_NhietDo As Color

        ' Reads the row height, the extra top offset and the horizontal nudge for plotted points
        ' through LocBien with Kieu.SoDuong, passing 40, 0 and 0 as the third argument.
        ' Tieuchuan_CaoDong is the height of one table row throughout the method.
        Tieuchuan_CaoDong = LocBien(txtTLCaoDong.Text, Kieu.SoDuong, 40, "", False)
        Tieuchuan_CachTren = LocBien(txtTLCachTren.Text, Kieu.SoDuong, 0, "", False)
        Tieuchuan_GiaSo = LocBien(txtTLGiaSo.Text, Kieu.SoDuong, 0, "", False)

        ' Each colour combo needs a selection, because Items(SelectedIndex) with index -1 throws.
        ' Color.FromName turns the item text into a colour, and a name it does not recognise gives
        ' a colour with zero ARGB values.
        Tieuchuan_MauMach = Color.FromName(cboTLMauMach.Items(cboTLMauMach.SelectedIndex))
        Tieuchuan_HuyetApTamThu = Color.FromName(cboTLMauHA.Items(cboTLMauHA.SelectedIndex))
        Tieuchuan_SPO2 = Color.FromName(cboTLMauSPO2.Items(cboTLMauSPO2.SelectedIndex))
        Tieuchuan_NhietDo = Color.FromName(cboTLMauNhietDo.Items(cboTLMauNhietDo.SelectedIndex))


        Dim arrGiaTriNoTru_NuocTieu As Integer() = New Integer() {}
        Dim arrGiaTriNoTru_Outcome As Integer() = New Integer() {}

        ' Fixes the panel size, which serves as the base geometry. Width 936 doubled gives the
        ' 1872-pixel chart width, and height 566 is the area the curve scale spreads over.
        pnHienThi.Width = 936
        pnHienThi.Height = 566


        Dim vsYeuCauDacBiet As String = "Toàn thân"
        Dim vnSoNhomTheoDoi As Int32 = 0
        Dim vsTenNhomTheoDoiChung As String = ""


        ' Marks the x position where the right-hand diagnosis panel starts, which is 1872 with the
        ' fixed panel width.
        Dim vnChieuDaiGhiChu As Int32 = pnHienThi.Width * 2

        Dim viCoChu As New Font("BaoCao", LocBien(txtTLCoChu.Text, Kieu.SoDuong, 18, "", False))
        Dim vkBut As New Pen(Brushes.Blue, 2)
        ' Each curve keeps one open point list (vgaToaDo, vgaToaDoSPO2, vgaToaDoHuyetAp) plus an
        ' array of finished segments. When chkTLNgatMach is on, a non-numeric reading closes the
        ' open list into the segment array so the dashed or dotted line breaks there. vgaToaDoSPO2
        ' receives the nhietdo points and vgaToaDoHuyetAp receives the spo2 points. vgaToaDoMach
        ' is scratch space for the blood-pressure markers.
        Dim vgaMang() As Object = New Object() {}
        Dim vgaToaDo() As Point = New Point() {}
        Dim vgaMangSPO2() As Object = New Object() {}
        Dim vgaToaDoSPO2() As Point = New Point() {}
        Dim vgaMangMach() As Object = New Object() {}
        Dim vgaToaDoMach() As Point = New Point() {}
        Dim vgaMangHuyetAp() As Object = New Object() {}
        Dim vgaToaDoHuyetAp() As Point = New Point() {}


        ' Sets the legend width to four times the measured width of "Theo dõi khác" plus 10
        ' padding. Everything in the legend is laid out in quarters of this width: scale columns,
        ' group names and the label split.
        Dim vnChieuDaiDaiThao As Single = (TextRenderer.MeasureText("Theo dõi khác", viCoChu).Width + 10) * 4

        Dim vsTieuDeDaiThao As String = "CHẨN ĐOÁN ĐIỀU DƯỠNG/ LƯỢNG GIÁ MỤC TIÊU"
        ' Sizes the right-hand panel to fit its title on one line, plus 30 pixels. The bitmap
        ' width is 1872 plus this value.
        Dim vnDaiThaoBenPhai As Single = TextRenderer.MeasureText(vsTieuDeDaiThao, viCoChu).Width + 30
        Dim b4CanhCharts As Integer = 0


        ' Builds each scale from a space-separated list run through LocBien with Kieu.SoMang, then
        ' trimmed, with double spaces collapsed once, split on whitespace and converted to Single.
        ' Every scale has nine ascending values. The point mapping below uses the array index as
        ' the grid band, so the values must stay in ascending order.
        Dim vbCV() As Single = LocBien("40 60 100 120 140 160 180 200 220", Kieu.SoMang, "40 60 100 120 140 160 180 200 220", "", False).ToString.Trim.Replace("  ", " ").Split.Select(Function(s) CSng(s)).ToArray
        Dim vNT() As Single = LocBien("34 35 36 37 38 39 40 41 42", Kieu.SoMang, "34 35 36 37 38 39 40 41 42", "", False).ToString.Trim.Replace("  ", " ").Split.Select(Function(s) CSng(s)).ToArray
        Dim vSPO2() As Single = LocBien("20 40 60 80 100 120 170 220 270", Kieu.SoMang, "20 40 60 80 100 120 170 220 270", "", False).ToString.Trim.Replace("  ", " ").Split.Select(Function(s) CSng(s)).ToArray
        Dim vHA() As Single = LocBien("80 82 84 86 88 90 92 96 100", Kieu.SoMang, "80 82 84 86 88 90 92 96 100", "", False).ToString.Trim.Replace("  ", " ").Split.Select(Function(s) CSng(s)).ToArray

        Dim nSoCot As Int32 = LocBien(txtTLSoCotA3.Text, Kieu.SoDuong, 32, "", False)
        Dim nGiaTriCaoDong_Mach As Single = Tieuchuan_CaoDong
        Dim nCachTren_Mach As Single = (pnHienThi.Height - Tieuchuan_CaoDong) / (vbCV.Length * 10)
        ' Sets the width of one time column. For example, if the legend measured 600 pixels, 32
        ' columns would each be (1872 - 600) / 32 = 39.75 pixels wide.
        Dim nCachTren_NT As Single = (vnChieuDaiGhiChu - vnChieuDaiDaiThao) / nSoCot
        Dim nuocTieu_Ypos As Int32 = Tieuchuan_CaoDong
        Dim nCachThuoc As Int32 = nCachTren_Mach * 10
        Dim nGiaTriOYDDB As Int32 = 1
        ' Sets the starting row count for the bitmap height: 3 extra rows in table mode, 9 in
        ' chart mode, plus the rows of every group added below. top is the y position where the
        ' group rows begin: 400 in table mode (10 rows of 40), and 80 + 8 × 58.44 ≈ 547.6 in chart
        ' mode, below the curve grid.
        Dim rowspan As Int32 = If(chkTLMauCS1CSDangBang.Checked, 3, 9) + vnSoNhomTheoDoi
        Dim top As Single = If(chkTLMauCS1CSDangBang.Checked, Tieuchuan_CaoDong * 10, Tieuchuan_CaoDong * 2 + 8 * (nCachTren_Mach * 10))

        ' Acts as a template for one group's distinct note rows: dong is the running index,
        ' maghichu is the note code (null allowed) and tenghichu is the label. It is cloned for
        ' each group in dictDS_.
        Dim oDtGhiChu_ As New DataTable
        oDtGhiChu_.Columns.Add("dong", GetType(Integer))
        oDtGhiChu_.Columns.Add("maghichu", GetType(Integer))
        oDtGhiChu_.Columns.Add("tenghichu", GetType(String))

        Dim dTuNgay As Date = ValNothing(txtTuNgay.Value)
        Dim dDenNgay As Date = ValNothing(txtDenNgay.Value)
        Dim lMaTD_ As New List(Of Integer)
        ' Collects the matheodoi of every column that has a data row on this page. When
        ' chkTLInCDTrangIn is on, only note rows tied to these values are kept.
        For xCol As Integer = 0 To nSoCot - 1
            If oDtDS.Rows.Count > 0 AndAlso xCol + iBatDau < oDtDS.Rows.Count Then
                Dim oDr = oDtDS.Rows(xCol + iBatDau)
                lMaTD_.Add(oDr("matheodoi"))
            End If
        Next
        If lMaTD_.Count > 0 AndAlso chkTLInCDTrangIn.Checked Then
            ' Uses Select to find the oDtDS row for the first and last page columns. It depends on
            ' each matheodoi occurring in oDtDS, which holds because the values were just read
            ' from it.
            dTuNgay = CDate(oDtDS.Select("matheodoi = " & lMaTD_(0))(0)("ngay"))
            dDenNgay = CDate(oDtDS.Select("matheodoi = " & lMaTD_(lMaTD_.Count - 1))(0)("ngay"))
        End If

        ' Maps each group id to its table of distinct note rows. Both the column pass and the
        ' label pass walk these tables in the same order, which keeps values and labels on the
        ' same rows.
        Dim dictDS_ As Dictionary(Of Integer, DataTable) = New Dictionary(Of Integer, DataTable)

        For Each oDr In oDtTD_.Rows
            'Tìm thông số mạch máu huyết áp nhiệt độ
            If IsNullOrEmpty(oDr("manhomtheodoi").ToString) Then Continue For
            ' With page filtering on, groups 12 and 13 are always kept. Every other group needs a
            ' non-empty matheodoi that belongs to a column on this page.
            If chkTLInCDTrangIn.Checked Then
                If IsNullOrEmpty(oDr("matheodoi").ToString) AndAlso Not ({12, 13}.Contains(oDr("manhomtheodoi"))) Then
                    Continue For
                Else
                    If Not {12, 13}.Contains(oDr("manhomtheodoi")) AndAlso Not lMaTD_.Contains(oDr("matheodoi")) Then
                        Continue For
                    End If
                End If
            End If

            ' Group 1 never enters dictDS_, so no rows are reserved for it. Rows with a null
            ' maghichu are kept only for groups 12 and 13, and each of those groups keeps at most
            ' one such null row.
            If Not {1}.Contains(oDr("manhomtheodoi")) Then
                If IsNullOrEmpty(oDr("maghichu")) Then
                    If {12, 13}.Contains(oDr("manhomtheodoi")) Then
                        If dictDS_.ContainsKey(oDr("manhomtheodoi")) Then
                            Dim dtN = dictDS_(oDr("manhomtheodoi"))
                            If dtN.Select("maghichu is null").Length = 0 Then
                                dtN.Rows.Add(dtN.Rows.Count, oDr("maghichu"), oDr("tenghichu"))
                            End If
                        Else
                            Dim dtN As DataTable = oDtGhiChu_.Clone
                            dtN.Rows.Add(dtN.Rows.Count, oDr("maghichu"), oDr("tenghichu"))
                            dictDS_.Add(oDr("manhomtheodoi"), dtN)
                        End If
                    End If
                Else
                    ' Adds a note code once per group, however many time points repeat it. For
                    ' example, three oDtTD_ rows for group 5 with maghichu 7, 7 and 9 give two
                    ' rows, 7 at dong 0 and 9 at dong 1, in the order they were first seen.
                    If dictDS_.ContainsKey(oDr("manhomtheodoi")) Then
                        Dim dtN = dictDS_(oDr("manhomtheodoi"))
                        If dtN.Select("maghichu = " & oDr("maghichu")).Length = 0 Then
                            dtN.Rows.Add(dtN.Rows.Count, oDr("maghichu"), oDr("tenghichu"))
                        End If
                    Else
                        Dim dtN As DataTable = oDtGhiChu_.Clone
                        If dtN.Select("maghichu = " & oDr("maghichu")).Length = 0 Then
                            dtN.Rows.Add(dtN.Rows.Count, oDr("maghichu"), oDr("tenghichu"))
                        End If
                        dictDS_.Add(oDr("manhomtheodoi"), dtN)
                    End If
                End If
            End If
        Next


        Dim lst2DongTieu As New List(Of Integer)
        For Each oDr In mvDtNhomTheoDoi.Rows
            Dim m As Integer = oDr("manhomtheodoi")
            If m = 27 Then Continue For
            If Not dictDS_.ContainsKey(m) Then Continue For
            If dictDS_(m).Rows.Count = 0 Then Continue For
            Dim vsTennhomtheodoi As List(Of String) = GetLineText(oDr("tennhomtheodoi").ToString, New Font(viCoChu.Name, viCoChu.Size, FontStyle.Bold), CInt(vnChieuDaiDaiThao / 4) - 4, -1)
            If vsTennhomtheodoi.Count > 1 Then lst2DongTieu.Add(m)
            rowspan += dictDS_(m).Rows.Count
            If lst2DongTieu.Contains(m) Then If dictDS_(m).Rows.Count = 1 Then rowspan += 1
        Next
        ' Group 0 rows count toward the height even though group 0 is not among the definitions
        ' walked above.
        If dictDS_.ContainsKey(0) Then rowspan += dictDS_(0).Rows.Count
        Dim n_ChieuCaoGhiChu As Int32 = 0
        ' A bottom note strip one row high is reserved only when notes are shown. Column lines and
        ' the nurse name are kept above this strip.
        If chkTLHienGhiChu.Checked Then n_ChieuCaoGhiChu = Tieuchuan_CaoDong

        ' Width is the chart area plus the right panel. Height is 566 plus one 40-pixel row per
        ' counted row plus the note strip, so with rowspan 20 and no note the height is 566 + 800
        ' = 1366.
        Dim bmpChart As New Bitmap(vnChieuDaiGhiChu + CInt(vnDaiThaoBenPhai), CInt(pnHienThi.Height + Tieuchuan_CaoDong * rowspan + n_ChieuCaoGhiChu))
        Dim oGraphic As Graphics = Graphics.FromImage(bmpChart)
        oGraphic.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        oGraphic.Clear(Color.White)
        ' Draws a 2-pixel black border inset by one pixel on each side, so the whole frame stays
        ' inside the bitmap.
        oGraphic.DrawRectangle(New Pen(Brushes.Black, 2), New Rectangle(1, 1, bmpChart.Width - 2, bmpChart.Height - 2))

        Dim fmString As New StringFormat(StringFormatFlags.NoFontFallback Or StringFormatFlags.MeasureTrailingSpaces Or StringFormatFlags.NoClip) With {
                                    .Trimming = StringTrimming.Character,
                                    .Alignment = StringAlignment.Center,
                                    .LineAlignment = StringAlignment.Center}

        ' These remember the rows used for the totals of groups 12 and 13. The last two columns
        ' use them to place "TC :" and the page sums. If no column on the page has data, both stay
        ' 0.
        Dim row_TaiLieuDong As Integer = 0
        Dim row_TheoDoiDong As Integer = 0
        For xCol As Integer = 0 To nSoCot - 1
            Dim trangthai As Boolean = True
            ' The condition is true when this column and the previous one share a calendar day.
            ' The divider then starts below the date row so the date cell spans the whole run, and
            ' nGiaTriOYDDB counts how many columns the run covers so far. A new day, or the first
            ' column of the page, gets a full-height divider.
            If trangthai = (xCol > 0 AndAlso oDtDS.Rows.Count > 0 AndAlso xCol + iBatDau < oDtDS.Rows.Count AndAlso xCol + iBatDau > 0 AndAlso CDate(oDtDS.Rows(xCol + iBatDau)("ngay")).ToString("yyyyMMdd") = CDate(oDtDS.Rows(xCol + iBatDau - 1)("ngay")).ToString("yyyyMMdd")) Then
                oGraphic.DrawLine(New Pen(Color.FromArgb(150, 150, 150), 0), vnChieuDaiDaiThao + (nCachTren_NT * xCol), Tieuchuan_CaoDong, vnChieuDaiDaiThao + (nCachTren_NT * xCol), (bmpChart.Height - n_ChieuCaoGhiChu))
                nGiaTriOYDDB += 1
            Else
                oGraphic.DrawLine(New Pen(Color.FromArgb(150, 150, 150), 0), vnChieuDaiDaiThao + (nCachTren_NT * xCol), 0, vnChieuDaiDaiThao + (nCachTren_NT * xCol), (bmpChart.Height - n_ChieuCaoGhiChu))
            End If

            ' Draws the divider that closes the last column, at the chart's right edge. This line
            ' is drawn on every pass of the loop.
            oGraphic.DrawLine(New Pen(Color.FromArgb(150, 150, 150), 0), vnChieuDaiDaiThao + (nCachTren_NT * nSoCot), 0, vnChieuDaiDaiThao + (nCachTren_NT * nSoCot), (bmpChart.Height))


            viCoChu = New Font(viCoChu.Name, viCoChu.Size, FontStyle.Regular)
            ' Gives the difference between a major grid step and a row height, 58 - 40 = 18 with
            ' the defaults. It shifts the temperature points up to line them up with the grid.
            Dim vnChieuLegend As Single = nCachThuoc - Tieuchuan_CaoDong

            If oDtDS.Rows.Count > 0 AndAlso xCol + iBatDau < oDtDS.Rows.Count Then
                Dim oDr = oDtDS.Rows(xCol + iBatDau)
                zDtVaiKy_ = mvDtAnhChuKy_(xCol + iBatDau)
                fmString.Alignment = StringAlignment.Center
                ' Draws the date only on the last column of a same-day run, detected by the page's
                ' last column, the data's last row or a change of date in the next row. The OrElse
                ' order stops row xCol+iBatDau+1 from being read past the end. For columns 4, 5
                ' and 6 on one day, nGiaTriOYDDB reaches 3 at column 6, so the date fills a cell
                ' from column 4's x that is three columns wide.
                If (xCol = nSoCot - 1) OrElse (xCol + iBatDau = oDtDS.Rows.Count - 1) OrElse CDate(oDr("ngay")).ToString("yyyyMMdd") <> CDate(oDtDS.Rows(xCol + iBatDau + 1)("ngay")).ToString("yyyyMMdd") Then
                    Dim vsngay As String = CDate(oDr("ngay").ToString).ToString("dd/MM")
                    oGraphic.DrawString(vsngay, viCoChu, Brushes.Black, New Rectangle(vnChieuDaiDaiThao + (nCachTren_NT * xCol) - (nCachTren_NT * (nGiaTriOYDDB - 1)), Tieuchuan_CachTren + Tieuchuan_CaoDong * 0, nCachTren_NT * nGiaTriOYDDB, nGiaTriCaoDong_Mach * 1), fmString)
                    nGiaTriOYDDB = 1
                End If

                ' The time goes in row 1, directly under the date row.
                oGraphic.DrawString(oDr("gio").ToString, viCoChu, Brushes.Black, New Rectangle(vnChieuDaiDaiThao + (nCachTren_NT * xCol), Tieuchuan_CachTren + Tieuchuan_CaoDong * 1, nCachTren_NT, nGiaTriCaoDong_Mach), fmString)

                If chkTLMauCS1CSDangBang.Checked Then
                    Dim iDongSinhHieu As Integer = 2
                    oGraphic.DrawString(oDr("mach").ToString, viCoChu, Brushes.Black, New Rectangle(vnChieuDaiDaiThao + (nCachTren_NT * xCol), Tieuchuan_CachTren + Tieuchuan_CaoDong * iDongSinhHieu, nCachTren_NT, nGiaTriCaoDong_Mach), fmString)
                    iDongSinhHieu += 1
                    oGraphic.DrawString(oDr("nhietdo").ToString, viCoChu, Brushes.Black, New Rectangle(vnChieuDaiDaiThao + (nCachTren_NT * xCol), Tieuchuan_CachTren + Tieuchuan_CaoDong * iDongSinhHieu, nCachTren_NT, nGiaTriCaoDong_Mach), fmString)
                    iDongSinhHieu += 1
                    oGraphic.DrawString(oDr("huyetap").ToString, viCoChu, Brushes.Black, New Rectangle(vnChieuDaiDaiThao + (nCachTren_NT * xCol), Tieuchuan_CachTren + Tieuchuan_CaoDong * iDongSinhHieu, nCachTren_NT, nGiaTriCaoDong_Mach), fmString)
                    iDongSinhHieu += 1
                    oGraphic.DrawString(oDr("nhiptho").ToString, viCoChu, Brushes.Black, New Rectangle(vnChieuDaiDaiThao + (nCachTren_NT * xCol), Tieuchuan_CachTren + Tieuchuan_CaoDong * iDongSinhHieu, nCachTren_NT, nGiaTriCaoDong_Mach), fmString)
                    iDongSinhHieu += 1
                    oGraphic.DrawString(oDr("spo2").ToString, viCoChu, Brushes.Black, New Rectangle(vnChieuDaiDaiThao + (nCachTren_NT * xCol), Tieuchuan_CachTren + Tieuchuan_CaoDong * iDongSinhHieu, nCachTren_NT, nGiaTriCaoDong_Mach), fmString)
                    iDongSinhHieu += 1
                    oGraphic.DrawString(oDr("cannang").ToString, viCoChu, Brushes.Black, New Rectangle(vnChieuDaiDaiThao + (nCachTren_NT * xCol), Tieuchuan_CachTren + Tieuchuan_CaoDong * iDongSinhHieu, nCachTren_NT, nGiaTriCaoDong_Mach), fmString)
                    iDongSinhHieu += 1
                    oGraphic.DrawString(BoSoKhongThua(oDr("chieucao").ToString), viCoChu, Brushes.Black, New Rectangle(vnChieuDaiDaiThao + (nCachTren_NT * xCol), Tieuchuan_CachTren + Tieuchuan_CaoDong * iDongSinhHieu, nCachTren_NT, nGiaTriCaoDong_Mach), fmString)
                    iDongSinhHieu += 1
                    oGraphic.DrawString(BoSoKhongThua(oDr("bmi").ToString), viCoChu, Brushes.Black, New Rectangle(vnChieuDaiDaiThao + (nCachTren_NT * xCol), Tieuchuan_CachTren + Tieuchuan_CaoDong * iDongSinhHieu, nCachTren_NT, nGiaTriCaoDong_Mach), fmString)
                    iDongSinhHieu += 1
                Else

#Region "Mạch"

                    ' A non-numeric pulse, such as a status word, is written vertically down the
                    ' column instead of being plotted. The rectangle is built with width and
                    ' height swapped around the column centre, then rotated 270° about that
                    ' centre, so the text reads bottom to top. The five trailing spaces and Far
                    ' alignment keep it clear of the cell end.
                    If Not IsNumeric(oDr("mach").ToString) Then

                        Dim m_fX As Integer = vnChieuDaiDaiThao + (nCachTren_NT * xCol)
                        Dim m_fY As Integer = nGiaTriCaoDong_Mach
                        Dim m_fW As Integer = nCachTren_NT
                        ' Gives the height of the whole curve area: 9 × 10 × 5.84 ≈ 526 pixels
                        ' with the default scales.
                        Dim m_fH As Integer = Math.Min(vbCV.Length, vNT.Length) * 10 * nCachTren_Mach

                        Dim m_Cent As Point = New Point(m_fX + m_fW / 2, m_fY + m_fH / 2)
                        Dim m_rect As Rectangle = New Rectangle(New Point(m_Cent.X - m_fH / 2, m_Cent.Y - m_fW / 2), New Size(m_fH, m_fW))
                        Dim m_mx As New Drawing2D.Matrix
                        Dim m_yCenterFormat As New StringFormat With {
                               .Alignment = StringAlignment.Far,
                               .LineAlignment = StringAlignment.Center}
                        m_mx.RotateAt(270, m_Cent)
                        oGraphic.Transform = m_mx
                        oGraphic.DrawString(oDr("mach").ToString & Space(5), New Font(viCoChu.Name, viCoChu.Size * 1.2), New SolidBrush(Tieuchuan_MauMach), m_rect, m_yCenterFormat)
                        ' Restores an identity transform so that nothing drawn afterwards is
                        ' rotated.
                        oGraphic.Transform = New Drawing2D.Matrix

                        ' Moves the open pulse segment into vgaMang and starts an empty one, so
                        ' the dashed pulse line breaks at this column instead of bridging the gap.
                        If chkTLNgatMach.Checked Then
                            ReDim Preserve vgaMang(vgaMang.Length) : vgaMang(vgaMang.Length - 1) = vgaToaDo
                            ReDim Preserve vgaToaDo(-1)
                        End If
                    Else
                        Dim DiemdauTemp As Single
                        Dim vitriDiem As Int32 = 0
                        Dim vitridiem2 As Int32 = 0
                        n_Temp = LocBien(oDr("mach").ToString, Kieu.SoDuong, vbCV.Min, "", False)
                        ' Finds the largest scale value ≤ the reading. FirstOrDefault gives 0 when
                        ' there is none, and comparing a Single with Nothing tests against 0. A
                        ' reading below the scale therefore snaps to index 0 and is raised to the
                        ' scale minimum.
                        DiemdauTemp = (From p In vbCV Where p <= n_Temp).OrderByDescending(Function(p) p).Select(Function(p) p).FirstOrDefault
                        If DiemdauTemp <> Nothing Then
                            vitriDiem = Array.IndexOf(vbCV, DiemdauTemp)
                        Else
                            vitriDiem = 0
                            n_Temp = vbCV(vitriDiem)
                        End If

                        ' Finds the smallest scale value ≥ the reading. When there is none, the
                        ' reading is above the top and is lowered to the last value. For example,
                        ' 250 becomes 220 at index 8 and plots at the top grid line.
                        DiemdauTemp = (From p In vbCV Where p >= n_Temp).OrderBy(Function(p) p).Select(Function(p) p).FirstOrDefault
                        If DiemdauTemp <> Nothing Then
                            vitridiem2 = Array.IndexOf(vbCV, DiemdauTemp)
                        End If

                        If DiemdauTemp = Nothing Then
                            vitridiem2 = vbCV.Length - 1
                            n_Temp = vbCV(vitridiem2)
                        End If

                        ReDim Preserve vgaToaDo(vgaToaDo.Length)
                        With vgaToaDo(vgaToaDo.Length - 1)
                            .X = vnChieuDaiDaiThao + (nCachTren_NT * xCol) + nCachTren_NT / 2 + Tieuchuan_GiaSo
                            ' Y counts major bands down from the top, then moves part of a band
                            ' toward the lower bracket. For pulse 80, the brackets are 60 (index
                            ' 1) and 100 (index 2), so y = 80 + (8 - 2) × 58 + (100 - 80) / 40 ×
                            ' 58 = 457. An exact scale value makes both brackets equal, and the
                            ' divisor of 1 gives an offset of 0.
                            .Y = nGiaTriCaoDong_Mach * 2 + (vbCV.Length - 1 - vitridiem2) * nCachThuoc + (vbCV(vitridiem2) - n_Temp) / If(vbCV(vitridiem2) - vbCV(vitriDiem) = 0, 1, vbCV(vitridiem2) - vbCV(vitriDiem)) * nCachThuoc
                            oGraphic.FillPie(New SolidBrush(Tieuchuan_MauMach), .X - nCachTren_Mach / 2, .Y - nCachTren_Mach / 2, nCachTren_Mach, nCachTren_Mach, 0, 360)
                        End With
                    End If

#End Region

#Region "Nhiệt độ"

                    If Not IsNumeric(oDr("nhietdo").ToString) Then
                        If chkTLNgatMach.Checked Then
                            ReDim Preserve vgaMangSPO2(vgaMangSPO2.Length) : vgaMangSPO2(vgaMangSPO2.Length - 1) = vgaToaDoSPO2
                            ReDim Preserve vgaToaDoSPO2(-1)
                        End If
                    Else
                        n_Temp = LocBien(oDr("nhietdo").ToString, Kieu.SoDuong, vNT.Min, "", False)
                        ' Temperature is clamped to the range from one scale step below the
                        ' minimum to the maximum: with 34..42 and a step of 1, that is 33..42. No
                        ' bracket search is used; the position is linear over the whole scale.
                        If n_Temp < (vNT.Min - (vNT.Max - vNT.Min) / (vNT.Length - 1)) Then n_Temp = vNT.Min - (vNT.Max - vNT.Min) / (vNT.Length - 1)
                        If n_Temp > vNT.Max Then n_Temp = vNT.Max

                        ReDim Preserve vgaToaDoSPO2(vgaToaDoSPO2.Length)
                        With vgaToaDoSPO2(vgaToaDoSPO2.Length - 1)
                            .X = vnChieuDaiDaiThao + (nCachTren_NT * xCol) + nCachTren_NT / 2 + Tieuchuan_GiaSo
                            ' For 37 °C with the defaults, y = 40 + 58 + (42 - 37) / 1 × 58.44 -
                            ' 18 ≈ 372, which puts it near the pulse grid line for 120.
                            .Y = nGiaTriCaoDong_Mach + nCachThuoc + (vNT.Max - n_Temp) / ((vNT.Max - vNT.Min) / (vNT.Length - 1)) * nCachTren_Mach * 10 - vnChieuLegend
                            oGraphic.FillPie(New SolidBrush(Tieuchuan_NhietDo), .X - nCachTren_Mach / 2, .Y - nCachTren_Mach / 2, nCachTren_Mach, nCachTren_Mach, 0, 360)
                        End With
                    End If

#End Region

#Region "SPO2"

                    ' The spo2 column is plotted against the vHA scale (80..100) with the same
                    ' bracket mapping used for pulse. A non-numeric value breaks the dotted line
                    ' when chkTLNgatMach is on.
                    If Not IsNumeric(oDr("spo2").ToString) Then
                        If chkTLNgatMach.Checked Then
                            ReDim Preserve vgaMangHuyetAp(vgaMangHuyetAp.Length) : vgaMangHuyetAp(vgaMangHuyetAp.Length - 1) = vgaToaDoHuyetAp
                            ReDim Preserve vgaToaDoHuyetAp(-1)
                        End If
                    Else

                        Dim DiemdauTemp As Single
                        Dim vitriDiem As Int32 = 0
                        Dim vitridiem2 As Int32 = 0

                        n_Temp = LocBien(oDr("spo2").ToString, Kieu.SoDuong, vHA.Min, "", False)
                        DiemdauTemp = (From p In vHA Where p <= n_Temp).OrderByDescending(Function(p) p).Select(Function(p) p).FirstOrDefault
                        If DiemdauTemp <> Nothing Then
                            vitriDiem = Array.IndexOf(vHA, DiemdauTemp)
                        Else
                            vitriDiem = 0
                            n_Temp = vHA(vitriDiem)
                        End If

                        DiemdauTemp = (From p In vHA Where p >= n_Temp).OrderBy(Function(p) p).Select(Function(p) p).FirstOrDefault
                        If DiemdauTemp <> Nothing Then
                            vitridiem2 = Array.IndexOf(vHA, DiemdauTemp)
                        End If

                        If DiemdauTemp = Nothing Then
                            vitridiem2 = vHA.Length - 1
                            n_Temp = vHA(vitridiem2)
                        End If

                        ReDim Preserve vgaToaDoHuyetAp(vgaToaDoHuyetAp.Length)
                        With vgaToaDoHuyetAp(vgaToaDoHuyetAp.Length - 1)
                            .X = vnChieuDaiDaiThao + (nCachTren_NT * xCol) + nCachTren_NT / 2 + Tieuchuan_GiaSo
                            ' For spo2 95, the brackets are 92 (index 6) and 96 (index 7), so y =
                            ' 80 + (8 - 7) × 58 + (96 - 95) / 4 × 58 = 152.5, which becomes 152
                            ' when stored in a Point.
                            .Y = nGiaTriCaoDong_Mach * 2 + (vHA.Length - 1 - vitridiem2) * nCachThuoc + (vHA(vitridiem2) - n_Temp) / If(vHA(vitridiem2) - vHA(vitriDiem) = 0, 1, vHA(vitridiem2) - vHA(vitriDiem)) * nCachThuoc
                            oGraphic.FillPie(New SolidBrush(Tieuchuan_SPO2), .X - nCachTren_Mach / 2, .Y - nCachTren_Mach / 2, nCachTren_Mach, nCachTren_Mach, 0, 360)
                        End With
                    End If

#End Region

                    ' Blood pressure must be "a/b", with exactly two numeric parts after empty
                    ' parts are removed. Anything else, such as "120" or "120/80/60", draws
                    ' nothing and does not break any curve. Both parts are mapped against the
                    ' vSPO2 scale.
                    If oDr("huyetap").ToString.Contains("/") Then
                        Dim fg As New Pen(Tieuchuan_HuyetApTamThu, 2)
                        Dim vitriDiem As Int32 = 0
                        Dim vitridiem2 As Int32 = 0
                        Dim arrStrHuyetAp As String() = oDr("huyetap").ToString.Split(New String() {"/"}, StringSplitOptions.RemoveEmptyEntries)
                        If arrStrHuyetAp.Length = 2 AndAlso IsNumeric(arrStrHuyetAp(0).ToString) AndAlso IsNumeric(arrStrHuyetAp(1).ToString) Then
                            n_Temp = LocBien(arrStrHuyetAp(0).ToString, Kieu.SoDuong, vSPO2.Min, "", False)
                            Dim DiemdauTemp As Single
                            DiemdauTemp = (From p In vSPO2 Where p <= n_Temp).OrderByDescending(Function(p) p).Select(Function(p) p).FirstOrDefault
                            If DiemdauTemp <> Nothing Then
                                vitriDiem = Array.IndexOf(vSPO2, DiemdauTemp)
                            Else
                                vitriDiem = 0
                                n_Temp = vSPO2(vitriDiem)
                            End If

                            DiemdauTemp = (From p In vSPO2 Where p >= n_Temp).OrderBy(Function(p) p).Select(Function(p) p).FirstOrDefault
                            If DiemdauTemp <> Nothing Then
                                vitridiem2 = Array.IndexOf(vSPO2, DiemdauTemp)
                            End If

                            If DiemdauTemp = Nothing Then
                                vitridiem2 = vSPO2.Length - 1
                                n_Temp = vSPO2(vitridiem2)
                            End If

                            Dim drawFormat As New StringFormat With {
                                .Alignment = StringAlignment.Center,
                                .LineAlignment = StringAlignment.Center}
                            ' The systolic point for 120 falls exactly on index 5, so y = 80 + (8
                            ' - 5) × 58 = 254.
                            Dim pt_ToaDo As New Point(vnChieuDaiDaiThao + (nCachTren_NT * xCol) + nCachTren_NT / 2 + Tieuchuan_GiaSo, nGiaTriCaoDong_Mach * 2 + (vSPO2.Length - 1 - vitridiem2) * nCachThuoc + (vSPO2(vitridiem2) - n_Temp) / If(vSPO2(vitridiem2) - vSPO2(vitriDiem) = 0, 1, vSPO2(vitridiem2) - vSPO2(vitriDiem)) * nCachThuoc)

                            ' Draws two short strokes from the systolic point down-left and
                            ' down-right, giving a peak marker with its apex on the value.
                            ' vgaToaDoMach is resized to two points and reused for each stroke.
                            ReDim Preserve vgaToaDoMach(1)

                            vgaToaDoMach(0) = pt_ToaDo
                            vgaToaDoMach(1) = New Point(pt_ToaDo.X - nCachTren_Mach, pt_ToaDo.Y + nCachTren_Mach)
                            oGraphic.DrawLines(fg, vgaToaDoMach)
                            vgaToaDoMach(1) = New Point(pt_ToaDo.X + nCachTren_Mach, pt_ToaDo.Y + nCachTren_Mach)
                            oGraphic.DrawLines(fg, vgaToaDoMach)

                            n_Temp = LocBien(arrStrHuyetAp(1).ToString, Kieu.SoDuong, vSPO2.Min, "", False)

                            DiemdauTemp = (From p In vSPO2 Where p <= n_Temp).OrderByDescending(Function(p) p).Select(Function(p) p).FirstOrDefault
                            If DiemdauTemp <> Nothing Then
                                vitriDiem = Array.IndexOf(vSPO2, DiemdauTemp)
                            Else
                                vitriDiem = 0
                                n_Temp = vSPO2(vitriDiem)
                            End If

                            DiemdauTemp = (From p In vSPO2 Where p >= n_Temp).OrderBy(Function(p) p).Select(Function(p) p).FirstOrDefault
                            If DiemdauTemp <> Nothing Then
                                vitridiem2 = Array.IndexOf(vSPO2, DiemdauTemp)
                            End If

                            If DiemdauTemp = Nothing Then
                                vitridiem2 = vSPO2.Length - 1
                                n_Temp = vSPO2(vitridiem2)
                            End If

                            ' The diastolic point for 80 lands on index 3, so y = 80 + 5 × 58 =
                            ' 370.
                            Dim p1 As New Point(vnChieuDaiDaiThao + (nCachTren_NT * xCol) + nCachTren_NT / 2 + Tieuchuan_GiaSo, nGiaTriCaoDong_Mach * 2 + (vSPO2.Length - 1 - vitridiem2) * nCachThuoc + (vSPO2(vitridiem2) - n_Temp) / If(vSPO2(vitridiem2) - vSPO2(vitriDiem) = 0, 1, vSPO2(vitridiem2) - vSPO2(vitriDiem)) * nCachThuoc)

                            ' Draws strokes up-left and up-right from the diastolic point, giving
                            ' a V with its tip on the value. The last stroke joins the diastolic
                            ' point to the systolic point, drawing the vertical bar between the
                            ' two markers.
                            ReDim Preserve vgaToaDoMach(1)
                            vgaToaDoMach(0) = p1
                            vgaToaDoMach(1) = New Point(p1.X - nCachTren_Mach, p1.Y - nCachTren_Mach)
                            oGraphic.DrawLines(fg, vgaToaDoMach)
                            vgaToaDoMach(1) = New Point(p1.X + nCachTren_Mach, p1.Y - nCachTren_Mach)
                            oGraphic.DrawLines(fg, vgaToaDoMach)
                            vgaToaDoMach(1) = pt_ToaDo
                            oGraphic.DrawLines(fg, vgaToaDoMach)
                        End If
                    End If
                End If

                b4CanhCharts = 0
                ' The group rows of each column restart at row 0 below top. These rows use bold
                ' text only when chkTLInDamCS1 is on.
                If chkTLInDamCS1.Checked Then viCoChu = New Font(viCoChu.Name, viCoChu.Size, FontStyle.Bold)

                Dim dr() As DataRow = Nothing
                Dim dtGhiChu_ As DataTable = Nothing

                For Each oDrNhom In mvDtNhomTheoDoi.Rows
                    If oDrNhom("manhomtheodoi") > 1 AndAlso Not ({12, 13, 27}.Contains(oDrNhom("manhomtheodoi"))) Then
                        If dictDS_.ContainsKey(oDrNhom("manhomtheodoi")) = False Then Continue For
                        dr = oDtTD_.Select("manhomtheodoi = " & oDrNhom("manhomtheodoi") & " AND (matheodoi is null Or matheodoi = " & oDr("matheodoi") & ")")
                        dtGhiChu_ = dictDS_(oDrNhom("manhomtheodoi"))
                        If dtGhiChu_.Rows.Count = 0 Then Continue For
                        For r_ As Int32 = 0 To dtGhiChu_.Rows.Count - 1
                            If dr.Length > 0 Then
                                ' A null maghichu is compared as -1 on both sides, so a note row
                                ' with no code finds the shared or column value with no code. The
                                ' row counter moves on even when there is no value, keeping every
                                ' value on the row of its label.
                                Dim Arrdr() As DataRow = dr.CopyToDataTable.Select("isnull(maghichu,-1) = " & IIf(IsNullOrEmpty(dtGhiChu_.Rows(r_)("maghichu")), -1, dtGhiChu_.Rows(r_)("maghichu")))
                                If Arrdr.Length > 0 Then
                                    oGraphic.DrawString(Arrdr(0)("ghichu").ToString, viCoChu, Brushes.Black, New Rectangle(vnChieuDaiDaiThao + (nCachTren_NT * xCol), Tieuchuan_CachTren + Tieuchuan_CaoDong * b4CanhCharts + top, nCachTren_NT, nGiaTriCaoDong_Mach), fmString)
                                End If
                            End If
                            b4CanhCharts += 1
                        Next
                        If lst2DongTieu.Contains(oDrNhom("manhomtheodoi")) AndAlso dtGhiChu_.Rows.Count = 1 Then b4CanhCharts += 1
                    End If
                Next


                ' Group 0 values are matched by code and column inside one Select. Their y omits
                ' Tieuchuan_CachTren, which is 0 by default.
                dr = oDtTD_.Select("manhomtheodoi = 0 ")

                If dr.Length > 0 Then
                    If dictDS_.ContainsKey(0) Then
                        dtGhiChu_ = dictDS_(0)
                        For r_ As Int32 = 0 To dtGhiChu_.Rows.Count - 1
                            If dr.Length > 0 Then
                                Dim Arrdr() As DataRow = dr.CopyToDataTable.Select("isnull(maghichu,-1) = " & IIf(IsNullOrEmpty(dtGhiChu_.Rows(r_)("maghichu")), -1, dtGhiChu_.Rows(r_)("maghichu")) & " AND (matheodoi is null Or matheodoi = " & oDr("matheodoi") & ")")
                                If Arrdr.Length > 0 Then
                                    oGraphic.DrawString(Arrdr(0)("ghichu").ToString, viCoChu, Brushes.Black, New Rectangle(vnChieuDaiDaiThao + (nCachTren_NT * xCol), (nGiaTriCaoDong_Mach * b4CanhCharts) + top, nCachTren_NT, nGiaTriCaoDong_Mach), fmString)
                                End If
                            End If
                            b4CanhCharts += 1
                        Next
                    End If
                End If

                dr = oDtTD_.Select("manhomtheodoi = 12 And (matheodoi Is null Or matheodoi = " & oDr("matheodoi") & ")")
                ' dictDS_(12) and dictDS_(13) are read directly with no ContainsKey check, so
                ' oDtTD_ must supply at least one row for each of these groups that passes the
                ' filters above.
                dtGhiChu_ = dictDS_(12)
                Dim TC_NuocTieu As Int32 = 0
                Dim sdkN_NuocTieu As Int32 = 0
                For r_ As Int32 = 0 To dtGhiChu_.Rows.Count - 1
                    If dr.Length > 0 Then

                        Dim Arrdr() As DataRow = dr.CopyToDataTable.Select("isnull(maghichu,-1) = " & IIf(IsNullOrEmpty(dtGhiChu_.Rows(r_)("maghichu")), -1, dtGhiChu_.Rows(r_)("maghichu")))
                        If Arrdr.Length > 0 Then
                            oGraphic.DrawString(Arrdr(0)("ghichu").ToString, viCoChu, Brushes.Black, New Rectangle(vnChieuDaiDaiThao + (nCachTren_NT * xCol), (nGiaTriCaoDong_Mach * b4CanhCharts) + top, nCachTren_NT, nGiaTriCaoDong_Mach), fmString)
                            ' Adds numeric values of group 12 into this column's total.
                            ' Non-numeric notes are still drawn but are left out of the total.
                            If IsNumeric(Arrdr(0)("ghichu").ToString) Then TC_NuocTieu += CInt(Arrdr(0)("ghichu").ToString)
                        End If
                    End If
                    b4CanhCharts += 1
                Next

                If dtGhiChu_.Rows.Count = 1 Then b4CanhCharts += 1

                ' Leaves the last two columns free for "TC :" and the page total, so their own
                ' per-column totals are neither drawn nor summed. A total of 0 is drawn as an
                ' empty cell, but it is still added to the array.
                If xCol < nSoCot - 2 Then
                    oGraphic.DrawString(If(TC_NuocTieu = 0, "", TC_NuocTieu), viCoChu, Brushes.Black, New Rectangle(vnChieuDaiDaiThao + (nCachTren_NT * xCol), (nGiaTriCaoDong_Mach * b4CanhCharts) + top, nCachTren_NT, nGiaTriCaoDong_Mach), fmString)
                    ReDim Preserve arrGiaTriNoTru_NuocTieu(arrGiaTriNoTru_NuocTieu.Length) : arrGiaTriNoTru_NuocTieu(arrGiaTriNoTru_NuocTieu.Length - 1) = TC_NuocTieu
                End If
                ' Remembers the total row for group 12. The next row is left for the "TỔNG NHẬP"
                ' line drawn in the label pass.
                row_TaiLieuDong = b4CanhCharts
                b4CanhCharts += 1

                dr = oDtTD_.Select("manhomtheodoi = 13 And (matheodoi Is null Or matheodoi = " & oDr("matheodoi") & ")")
                ' Group 13 follows the same steps as group 12: draw values, sum the numeric ones,
                ' add padding for a single row, then write the column total and record its row in
                ' row_TheoDoiDong.
                dtGhiChu_ = dictDS_(13)
                For r_ As Int32 = 0 To dtGhiChu_.Rows.Count - 1
                    If dr.Length > 0 Then
                        Dim Arrdr() As DataRow = dr.CopyToDataTable.Select("isnull(maghichu,-1) = " & IIf(IsNullOrEmpty(dtGhiChu_.Rows(r_)("maghichu")), -1, dtGhiChu_.Rows(r_)("maghichu")))
                        If Arrdr.Length > 0 Then
                            oGraphic.DrawString(Arrdr(0)("ghichu").ToString, viCoChu, Brushes.Black, New Rectangle(vnChieuDaiDaiThao + (nCachTren_NT * xCol), (nGiaTriCaoDong_Mach * b4CanhCharts) + top, nCachTren_NT, nGiaTriCaoDong_Mach), fmString)
                            If IsNumeric(Arrdr(0)("ghichu").ToString) Then sdkN_NuocTieu += CInt(Arrdr(0)("ghichu").ToString)
                        End If
                    End If
                    b4CanhCharts += 1
                Next
                If dtGhiChu_.Rows.Count = 1 Then b4CanhCharts += 1

                If xCol < nSoCot - 2 Then
                    oGraphic.DrawString(If(sdkN_NuocTieu = 0, "", sdkN_NuocTieu), viCoChu, Brushes.Black, New Rectangle(vnChieuDaiDaiThao + (nCachTren_NT * xCol), (nGiaTriCaoDong_Mach * b4CanhCharts) + top, nCachTren_NT, nGiaTriCaoDong_Mach), fmString)
                    ReDim Preserve arrGiaTriNoTru_Outcome(arrGiaTriNoTru_Outcome.Length) : arrGiaTriNoTru_Outcome(arrGiaTriNoTru_Outcome.Length - 1) = sdkN_NuocTieu
                End If
                row_TheoDoiDong = b4CanhCharts
                b4CanhCharts += 1

                oGraphic.DrawString(oDr("xoaytro").ToString, viCoChu, Brushes.Black, New Rectangle(vnChieuDaiDaiThao + (nCachTren_NT * xCol), (nGiaTriCaoDong_Mach * b4CanhCharts) + top, nCachTren_NT, nGiaTriCaoDong_Mach), fmString)
                b4CanhCharts += 1
                oGraphic.DrawString(oDr("chamsocdieuduong").ToString, viCoChu, Brushes.Black, New Rectangle(vnChieuDaiDaiThao + (nCachTren_NT * xCol), (nGiaTriCaoDong_Mach * b4CanhCharts) + top, nCachTren_NT, nGiaTriCaoDong_Mach), fmString)
                b4CanhCharts += 1

                If chkTLInTenDieuDuong.Checked Then
                    ' Finds the role with tt = 1 in this column's signature table by its primary
                    ' key. The image is drawn in the row after the nursing-care row, and only when
                    ' both the role and an image are found.
                    If oDtChuKy_ IsNot Nothing AndAlso zDtVaiKy_ IsNot Nothing Then
                        Dim oDrChuky = oDtChuKy_.Select("tt=1")
                        Dim oDrTenDD_ As DataRow = Nothing
                        If oDrChuky.Length <> 0 Then oDrTenDD_ = zDtVaiKy_.Rows.Find(oDrChuky(0)("VaiKy").ToString)
                        If oDrTenDD_ IsNot Nothing AndAlso oDrTenDD_("AnhChuKy") IsNot Nothing Then HienAnhChuKy(oGraphic, DirectCast(oDrTenDD_("AnhChuKy"), Image), vnChieuDaiDaiThao + (nCachTren_NT * xCol) + 1, nGiaTriCaoDong_Mach * b4CanhCharts + top, nCachTren_NT, nGiaTriCaoDong_Mach, False)
                    End If
                    ' The nurse name goes in the last row above the note strip, moved 10 pixels
                    ' down. chkHienHoTenDD chooses the full tennv or the result of TenDieuDuong.
                    oGraphic.DrawString(If(chkHienHoTenDD.Checked, oDr("tennv").ToString, TenDieuDuong(oDr("tennv").ToString)), viCoChu, Brushes.Black, New Rectangle(vnChieuDaiDaiThao + (nCachTren_NT * xCol), bmpChart.Height - nGiaTriCaoDong_Mach + 10 - n_ChieuCaoGhiChu, nCachTren_NT, nGiaTriCaoDong_Mach), fmString)
                End If
            End If
            ' Runs for every column, data or not: column nSoCot-2 gets "TC :" and column nSoCot-1
            ' gets the sum of this page's column totals. For example, column totals 200, 150 and 0
            ' give "350".
            If xCol = (nSoCot - 2) Then
                oGraphic.DrawString("TC :", viCoChu, Brushes.Black, New Rectangle(vnChieuDaiDaiThao + (nCachTren_NT * xCol), (nGiaTriCaoDong_Mach * row_TaiLieuDong) + top, nCachTren_NT, nGiaTriCaoDong_Mach), fmString)
            End If

            If xCol = (nSoCot - 1) Then
                oGraphic.DrawString(arrGiaTriNoTru_NuocTieu.Sum.ToString, viCoChu, Brushes.Black, New Rectangle(vnChieuDaiDaiThao + (nCachTren_NT * xCol), (nGiaTriCaoDong_Mach * row_TaiLieuDong) + top, nCachTren_NT, nGiaTriCaoDong_Mach), fmString)
            End If

            If xCol = (nSoCot - 2) Then
                oGraphic.DrawString("TC :", viCoChu, Brushes.Black, New Rectangle(vnChieuDaiDaiThao + (nCachTren_NT * xCol), (nGiaTriCaoDong_Mach * row_TheoDoiDong) + top, nCachTren_NT, nGiaTriCaoDong_Mach), fmString)
            End If

            If xCol = (nSoCot - 1) Then
                oGraphic.DrawString(arrGiaTriNoTru_Outcome.Sum.ToString, viCoChu, Brushes.Black, New Rectangle(vnChieuDaiDaiThao + (nCachTren_NT * xCol), (nGiaTriCaoDong_Mach * row_TheoDoiDong) + top, nCachTren_NT, nGiaTriCaoDong_Mach), fmString)
            End If
        Next

#Region " Tạo đường line thẳng đứng "

        ' The label pass uses a new no-wrap format, and LineAlignment Far puts text at the bottom
        ' of each cell.
        fmString = New StringFormat(StringFormatFlags.NoFontFallback Or StringFormatFlags.MeasureTrailingSpaces Or StringFormatFlags.NoWrap Or StringFormatFlags.NoClip) With {
                                    .Trimming = StringTrimming.None,
                                    .Alignment = StringAlignment.Center,
                                    .LineAlignment = StringAlignment.Center}

        fmString.LineAlignment = StringAlignment.Far
        fmString.Alignment = StringAlignment.Center

        ' Draws the rule under the date row across the full width, including the right panel. The
        ' next line is drawn at the same y but stops at the chart edge.
        oGraphic.DrawLine(New Pen(Brushes.Black, 0), 0, (Tieuchuan_CaoDong), vnChieuDaiGhiChu + CInt(vnDaiThaoBenPhai), (Tieuchuan_CaoDong))
        oGraphic.DrawLine(New Pen(Brushes.Black, 0), 0, (nGiaTriCaoDong_Mach), (vnChieuDaiGhiChu), (nGiaTriCaoDong_Mach))


        If chkTLMauCS1CSDangBang.Checked Then
            Dim ktra As Integer
            Dim vnOYThu As Integer
            Dim vnOYSeltaro As Integer
            Dim vnChieuDaiOyThu As Single

            ktra = 2
            vnOYThu = ktra

            vnOYSeltaro = vnChieuDaiDaiThao / 4
            vnChieuDaiOyThu = 3 * vnChieuDaiDaiThao / 4

            oGraphic.DrawString("Chỉ số sinh", New Font(viCoChu.Name, viCoChu.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, (Tieuchuan_CachTren + Tieuchuan_CaoDong * ktra), (vnOYSeltaro), (nGiaTriCaoDong_Mach * 1)), fmString)
            oGraphic.DrawString("Mạch (lần/phút)", viCoChu, Brushes.Black, New Rectangle((vnOYSeltaro), (Tieuchuan_CachTren + Tieuchuan_CaoDong * ktra), (vnChieuDaiOyThu), (nGiaTriCaoDong_Mach * 1)), fmString)
            oGraphic.DrawLine(New Pen(Brushes.Black, 0), 0, (Tieuchuan_CachTren + Tieuchuan_CaoDong * ktra), (bmpChart.Width - vnDaiThaoBenPhai), (Tieuchuan_CachTren + Tieuchuan_CaoDong * ktra))

            ktra += 1
            oGraphic.DrawString("tồn, sinh trắc", New Font(viCoChu.Name, viCoChu.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, (Tieuchuan_CachTren + Tieuchuan_CaoDong * ktra - 15), (vnOYSeltaro), (nGiaTriCaoDong_Mach * 1)), fmString)
            oGraphic.DrawString("Nhiệt độ (" & lblTLNhietDoDV.Text & ")", viCoChu, Brushes.Black, New Rectangle((vnOYSeltaro), (Tieuchuan_CachTren + Tieuchuan_CaoDong * ktra), (vnChieuDaiOyThu), (nGiaTriCaoDong_Mach * 1)), fmString)
            oGraphic.DrawLine(New Pen(Brushes.Black, 0), (vnOYSeltaro), (Tieuchuan_CachTren + Tieuchuan_CaoDong * ktra), (bmpChart.Width - vnDaiThaoBenPhai), (Tieuchuan_CachTren + Tieuchuan_CaoDong * ktra))

            ktra += 1
            oGraphic.DrawString("Huyết áp (mmHg) ", viCoChu, Brushes.Black, New Rectangle((vnOYSeltaro), (Tieuchuan_CachTren + Tieuchuan_CaoDong * ktra), (vnChieuDaiOyThu), (nGiaTriCaoDong_Mach * 1)), fmString)
            oGraphic.DrawLine(New Pen(Brushes.Black, 0), (vnOYSeltaro), (Tieuchuan_CachTren + Tieuchuan_CaoDong * ktra), (bmpChart.Width - vnDaiThaoBenPhai), (Tieuchuan_CachTren + Tieuchuan_CaoDong * ktra))

            ktra += 1
            oGraphic.DrawString("Nhịp thở (lần/phút) ", viCoChu, Brushes.Black, New Rectangle((vnOYSeltaro), (Tieuchuan_CachTren + Tieuchuan_CaoDong * ktra), (vnChieuDaiOyThu), (nGiaTriCaoDong_Mach * 1)), fmString)
            oGraphic.DrawLine(New Pen(Brushes.Black, 0), (vnOYSeltaro), (Tieuchuan_CachTren + Tieuchuan_CaoDong * ktra), (bmpChart.Width - vnDaiThaoBenPhai), (Tieuchuan_CachTren + Tieuchuan_CaoDong * ktra))

            ktra += 1
            oGraphic.DrawString("SpO2 (%) ", viCoChu, Brushes.Black, New Rectangle((vnOYSeltaro), (Tieuchuan_CachTren + Tieuchuan_CaoDong * ktra), (vnChieuDaiOyThu), (nGiaTriCaoDong_Mach * 1)), fmString)
            oGraphic.DrawLine(New Pen(Brushes.Black, 0), (vnOYSeltaro), (Tieuchuan_CachTren + Tieuchuan_CaoDong * ktra), (bmpChart.Width - vnDaiThaoBenPhai), (Tieuchuan_CachTren + Tieuchuan_CaoDong * ktra))

            ktra += 1
            oGraphic.DrawString("Cân nặng (kg) ", viCoChu, Brushes.Black, New Rectangle((vnOYSeltaro), (Tieuchuan_CachTren + Tieuchuan_CaoDong * ktra), (vnChieuDaiOyThu), (nGiaTriCaoDong_Mach * 1)), fmString)
            oGraphic.DrawLine(New Pen(Brushes.Black, 0), (vnOYSeltaro), (Tieuchuan_CachTren + Tieuchuan_CaoDong * ktra), (bmpChart.Width - vnDaiThaoBenPhai), (Tieuchuan_CachTren + Tieuchuan_CaoDong * ktra))

            ktra += 1
            oGraphic.DrawString("Chiều cao (cm) ", viCoChu, Brushes.Black, New Rectangle((vnOYSeltaro), (Tieuchuan_CachTren + Tieuchuan_CaoDong * ktra), (vnChieuDaiOyThu), (nGiaTriCaoDong_Mach * 1)), fmString)
            oGraphic.DrawLine(New Pen(Brushes.Black, 0), (vnOYSeltaro), (Tieuchuan_CachTren + Tieuchuan_CaoDong * ktra), (bmpChart.Width - vnDaiThaoBenPhai), (Tieuchuan_CachTren + Tieuchuan_CaoDong * ktra))

            ktra += 1
            oGraphic.DrawString("BMI ", viCoChu, Brushes.Black, New Rectangle((vnOYSeltaro), (Tieuchuan_CachTren + Tieuchuan_CaoDong * ktra), (vnChieuDaiOyThu), (nGiaTriCaoDong_Mach * 1)), fmString)
            oGraphic.DrawLine(New Pen(Brushes.Black, 0), (vnOYSeltaro), (Tieuchuan_CachTren + Tieuchuan_CaoDong * ktra), (bmpChart.Width - vnDaiThaoBenPhai), (Tieuchuan_CachTren + Tieuchuan_CaoDong * ktra))

            ktra += 1
            oGraphic.DrawLine(New Pen(Brushes.Black, 0), 0, (Tieuchuan_CachTren + Tieuchuan_CaoDong * ktra), (bmpChart.Width - vnDaiThaoBenPhai), (Tieuchuan_CachTren + Tieuchuan_CaoDong * ktra))
            ' Draws the vertical divider between the caption quarter and the vital labels, from
            ' row 2 down to the row after BMI.
            oGraphic.DrawLine(New Pen(Brushes.Black, 0), (vnOYSeltaro), 2 * nGiaTriCaoDong_Mach, (vnOYSeltaro), ktra * nGiaTriCaoDong_Mach)
        Else

            ' Draws the chart-mode scale: 90 minor steps, with every tenth step carrying the four
            ' scale labels. i / 10 runs 1..9, so index UBound - i/10 + 1 gives 8 at i = 10 (the
            ' top value) down to 0 at i = 90.
            Dim vnslDiem As Int32 = Math.Min(vbCV.Length, vNT.Length)

            viCoChu = New Font(viCoChu.Name, viCoChu.Size, FontStyle.Regular)

            For i As Int32 = 1 To vnslDiem * 10
                If i Mod 10 = 0 Then

                    ' Gives the scale values 96 (vHA), 60 (vbCV) and 60/80/100 (vSPO2) a
                    ' light-grey background and bold text. Matching is by exact value, so a
                    ' different scale list highlights nothing.
                    If vHA(UBound(vHA) - i / 10 + 1) = 96 Then
                        oGraphic.FillRectangle(Brushes.LightGray, New Rectangle(2, Tieuchuan_CaoDong * 2, vnChieuDaiDaiThao / 4 - 3, nCachThuoc - 2))
                        oGraphic.DrawString(vHA(UBound(vHA) - i / 10 + 1), New Font(viCoChu.Name, viCoChu.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, nGiaTriCaoDong_Mach + i * nCachTren_Mach - nuocTieu_Ypos - (nCachThuoc - Tieuchuan_CaoDong), vnChieuDaiDaiThao / 4, Tieuchuan_CaoDong), fmString)
                    Else
                        oGraphic.DrawString(vHA(UBound(vHA) - i / 10 + 1), viCoChu, Brushes.Black, New Rectangle(0, nGiaTriCaoDong_Mach + i * nCachTren_Mach - nuocTieu_Ypos - (nCachThuoc - Tieuchuan_CaoDong), vnChieuDaiDaiThao / 4, Tieuchuan_CaoDong), fmString)
                    End If

                    If vbCV(UBound(vbCV) - i / 10 + 1) = 60 Then
                        oGraphic.FillRectangle(Brushes.LightGray, New Rectangle(vnChieuDaiDaiThao / 4, Tieuchuan_CaoDong * 2 + (i - 20) * nCachTren_Mach, vnChieuDaiDaiThao / 4, nCachThuoc))
                        oGraphic.DrawString(vbCV(UBound(vbCV) - i / 10 + 1), New Font(viCoChu.Name, viCoChu.Size, FontStyle.Bold), Brushes.Black, New Rectangle(vnChieuDaiDaiThao / 4, nGiaTriCaoDong_Mach + i * nCachTren_Mach - nuocTieu_Ypos - (nCachThuoc - Tieuchuan_CaoDong), vnChieuDaiDaiThao / 4, Tieuchuan_CaoDong), fmString)
                    Else
                        oGraphic.DrawString(vbCV(UBound(vbCV) - i / 10 + 1), viCoChu, Brushes.Black, New Rectangle(vnChieuDaiDaiThao / 4, nGiaTriCaoDong_Mach + i * nCachTren_Mach - nuocTieu_Ypos - (nCachThuoc - Tieuchuan_CaoDong), vnChieuDaiDaiThao / 4, Tieuchuan_CaoDong), fmString)
                    End If
                    If {60, 80, 100}.Contains(vSPO2(UBound(vSPO2) - i / 10 + 1)) Then
                        oGraphic.FillRectangle(Brushes.LightGray, New Rectangle(vnChieuDaiDaiThao / 2, Tieuchuan_CaoDong * 2 + (i - 20) * nCachTren_Mach, vnChieuDaiDaiThao / 4, nCachThuoc))
                        oGraphic.DrawString(vSPO2(UBound(vSPO2) - i / 10 + 1), New Font(viCoChu.Name, viCoChu.Size, FontStyle.Bold), Brushes.Black, New Rectangle(vnChieuDaiDaiThao / 2, nGiaTriCaoDong_Mach + i * nCachTren_Mach - nuocTieu_Ypos - (nCachThuoc - Tieuchuan_CaoDong), vnChieuDaiDaiThao / 4, Tieuchuan_CaoDong), fmString)
                    Else
                        oGraphic.DrawString(vSPO2(UBound(vSPO2) - i / 10 + 1), viCoChu, Brushes.Black, New Rectangle(vnChieuDaiDaiThao / 2, nGiaTriCaoDong_Mach + i * nCachTren_Mach - nuocTieu_Ypos - (nCachThuoc - Tieuchuan_CaoDong), vnChieuDaiDaiThao / 4, Tieuchuan_CaoDong), fmString)
                    End If
                    oGraphic.DrawString(vNT(UBound(vNT) - i / 10 + 1), viCoChu, Brushes.Black, New Rectangle(3 * vnChieuDaiDaiThao / 4, nGiaTriCaoDong_Mach + i * nCachTren_Mach - nuocTieu_Ypos - (nCachThuoc - Tieuchuan_CaoDong), vnChieuDaiDaiThao / 4, Tieuchuan_CaoDong), fmString)

                    ' Draws a black major rule across the legend and the data area. At i = 10 with
                    ' the defaults its y is 40 + 58.4 - 18 ≈ 80, the top of the curve area.
                    oGraphic.DrawLine(New Pen(Brushes.Black, 0), 0, nGiaTriCaoDong_Mach + nCachTren_Mach * i - (nCachThuoc - Tieuchuan_CaoDong), vnChieuDaiGhiChu, nGiaTriCaoDong_Mach + nCachTren_Mach * i - (nCachThuoc - Tieuchuan_CaoDong))

                Else
                    ' Draws grey minor rules from i = 11 onward, only across the data columns and
                    ' not through the legend.
                    If i >= 11 Then
                        oGraphic.DrawLine(New Pen(Color.FromArgb(150, 150, 150), 0), vnChieuDaiDaiThao, nGiaTriCaoDong_Mach + nCachTren_Mach * i - (nCachThuoc - Tieuchuan_CaoDong), vnChieuDaiGhiChu, nGiaTriCaoDong_Mach + nCachTren_Mach * i - (nCachThuoc - Tieuchuan_CaoDong))
                    End If
                End If

            Next


            Dim j As Int32 = 1
            ' Draws the three dividers that split the legend into four quarter-width scale
            ' columns, from the top of the image to just below the curve grid.
            Do Until j = 4
                oGraphic.DrawLine(New Pen(Color.FromArgb(150, 150, 150), 0), j * vnChieuDaiDaiThao / 4, 0, j * vnChieuDaiDaiThao / 4, nCachThuoc * 8 + Tieuchuan_CaoDong * 2 + 4)
                j += 1
            Loop

            fmString.LineAlignment = StringAlignment.Center
            ' Closes the last open pulse segment into the segment list so it is drawn too.
            ReDim Preserve vgaMang(vgaMang.Length) : vgaMang(vgaMang.Length - 1) = vgaToaDo

            For Each vgaToaDo In vgaMang
                If vgaToaDo.Length > 0 Then
                    vkBut.Color = Tieuchuan_MauMach
                    vkBut.DashStyle = Drawing2D.DashStyle.Dash
                    ' A segment with one point is doubled so DrawLines gets the two points it
                    ' needs. Empty segments are skipped.
                    If vgaToaDo.Length = 1 Then
                        ReDim Preserve vgaToaDo(vgaToaDo.Length)
                        vgaToaDo(vgaToaDo.Length - 1) = vgaToaDo(vgaToaDo.Length - 2)
                    End If
                    oGraphic.DrawLines(vkBut, vgaToaDo)
                End If
            Next
            ' Temperature segments are drawn with solid lines in the temperature colour, and spo2
            ' segments with dotted lines in the SPO2 colour.
            ReDim Preserve vgaMangSPO2(vgaMangSPO2.Length) : vgaMangSPO2(vgaMangSPO2.Length - 1) = vgaToaDoSPO2
            For Each vgaToaDoSPO2 In vgaMangSPO2
                If vgaToaDoSPO2.Length > 0 Then
                    vkBut.Color = Tieuchuan_NhietDo
                    vkBut.DashStyle = Drawing2D.DashStyle.Solid
                    If vgaToaDoSPO2.Length = 1 Then
                        ReDim Preserve vgaToaDoSPO2(vgaToaDoSPO2.Length)
                        vgaToaDoSPO2(vgaToaDoSPO2.Length - 1) = vgaToaDoSPO2(vgaToaDoSPO2.Length - 2)
                    End If
                    oGraphic.DrawLines(vkBut, vgaToaDoSPO2)
                End If
            Next


            ReDim Preserve vgaMangHuyetAp(vgaMangHuyetAp.Length) : vgaMangHuyetAp(vgaMangHuyetAp.Length - 1) = vgaToaDoHuyetAp
            For Each vgaToaDoHuyetAp In vgaMangHuyetAp
                If vgaToaDoHuyetAp.Length > 0 Then
                    vkBut.Color = Tieuchuan_SPO2
                    vkBut.DashStyle = Drawing2D.DashStyle.Dot
                    If vgaToaDoHuyetAp.Length = 1 Then
                        ReDim Preserve vgaToaDoHuyetAp(vgaToaDoHuyetAp.Length)
                        vgaToaDoHuyetAp(vgaToaDoHuyetAp.Length - 1) = vgaToaDoHuyetAp(vgaToaDoHuyetAp.Length - 2)
                    End If
                    oGraphic.DrawLines(vkBut, vgaToaDoHuyetAp)
                End If
            Next

        End If

#End Region
        fmString.Alignment = StringAlignment.Center
        ' Row 0 headers: table mode labels the date and time rows across the whole legend, and
        ' chart mode names each of the four scale columns. The right panel title is drawn in row 0
        ' for both modes.
        If chkTLMauCS1CSDangBang.Checked Then
            oGraphic.DrawString("Ngày", New Font(viCoChu.Name, viCoChu.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, (Tieuchuan_CachTren + Tieuchuan_CaoDong * 0), (vnChieuDaiDaiThao), (nGiaTriCaoDong_Mach * 1)), fmString)
            oGraphic.DrawString("Giờ", New Font(viCoChu.Name, viCoChu.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, (Tieuchuan_CachTren + Tieuchuan_CaoDong * 1), (vnChieuDaiDaiThao), (nGiaTriCaoDong_Mach * 1)), fmString)
        Else
            oGraphic.DrawString(lblTLSPO2TD.Text, New Font(viCoChu.Name, viCoChu.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, (Tieuchuan_CachTren + Tieuchuan_CaoDong * 0), (vnChieuDaiDaiThao / 4), (nGiaTriCaoDong_Mach * 1)), fmString)
            oGraphic.DrawString(lblTLMachTD.Text, New Font(viCoChu.Name, viCoChu.Size, FontStyle.Bold), Brushes.Black, New Rectangle((vnChieuDaiDaiThao / 4), (Tieuchuan_CachTren + Tieuchuan_CaoDong * 0), (vnChieuDaiDaiThao / 4), (nGiaTriCaoDong_Mach * 1)), fmString)
            oGraphic.DrawString(lblTLHuyetApTD.Text, New Font(viCoChu.Name, viCoChu.Size, FontStyle.Bold), Brushes.Black, New Rectangle((2 * vnChieuDaiDaiThao / 4), (Tieuchuan_CachTren + Tieuchuan_CaoDong * 0), (vnChieuDaiDaiThao / 4), (nGiaTriCaoDong_Mach * 1)), fmString)
            oGraphic.DrawString(lblTLNhietDoTD.Text, New Font(viCoChu.Name, viCoChu.Size, FontStyle.Bold), Brushes.Black, New Rectangle((3 * vnChieuDaiDaiThao / 4), (Tieuchuan_CachTren + Tieuchuan_CaoDong * 0), (vnChieuDaiDaiThao / 4), (nGiaTriCaoDong_Mach * 1)), fmString)
        End If

        oGraphic.DrawString(vsTieuDeDaiThao, New Font(viCoChu.Name, viCoChu.Size, FontStyle.Bold), Brushes.Black, New Rectangle(vnChieuDaiGhiChu, (Tieuchuan_CachTren + Tieuchuan_CaoDong * 0), vnDaiThaoBenPhai, (nGiaTriCaoDong_Mach * 1)), fmString)

        fmString.Alignment = StringAlignment.Near

        b4CanhCharts = 0
        If chkTLInDamCS1.Checked Then viCoChu = New Font(viCoChu.Name, viCoChu.Size, FontStyle.Bold)
        Dim iRow_ As Int32 = 0
        Dim dtGC As DataTable = Nothing
        For Each oDrNhom In mvDtNhomTheoDoi.Rows
            Dim iMaNhom As Integer = oDrNhom("manhomtheodoi")
            If iMaNhom < 2 Then Continue For
            If {12, 13, 27}.Contains(iMaNhom) Then Continue For

            If dictDS_.ContainsKey(iMaNhom) = False Then Continue For
            Dim vsTennhomtheodoi As String = ""
            Dim vsTennhomtheodoi_Con2 As String = ""

            ' Nếu tên nhóm theo dõi kéo dài 1 dòng thì vẫn lấy tên nhóm theo dõi, nếu kéo dài qua 2 dòng thì lấy cả 2 dòng
            Dim vsCacDongTennhomtheodoi As List(Of String) = GetLineText(oDrNhom("tennhomtheodoi").ToString, New Font(viCoChu.Name, viCoChu.Size, FontStyle.Bold), CInt(vnChieuDaiDaiThao / 4) - 4, -1)
            If vsCacDongTennhomtheodoi.Count > 0 Then vsTennhomtheodoi = vsCacDongTennhomtheodoi(0)
            If vsCacDongTennhomtheodoi.Count > 1 Then
                vsTennhomtheodoi_Con2 = vsCacDongTennhomtheodoi(1)
                lst2DongTieu.Add(iMaNhom)
            End If
            dtGC = dictDS_(iMaNhom)
            If dtGC.Rows.Count = 0 Then Continue For

            oGraphic.DrawString(vsTennhomtheodoi.ToString, New Font(viCoChu.Name, viCoChu.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, (nGiaTriCaoDong_Mach * iRow_) + top, vnChieuDaiDaiThao, (nGiaTriCaoDong_Mach * 1)), fmString)
            If lst2DongTieu.Contains(iMaNhom) Then
                ' Draws the second line of a wrapped name one row lower, raised 15 pixels so the
                ' two lines read as one label.
                oGraphic.DrawString(vsTennhomtheodoi_Con2, New Font(viCoChu.Name, viCoChu.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, Tieuchuan_CachTren + Tieuchuan_CaoDong * (iRow_ + 1) - 15 + top, vnChieuDaiDaiThao, (nGiaTriCaoDong_Mach * 1)), fmString)
            End If
            For r_ As Int32 = 0 To dtGC.Rows.Count - 1
                oGraphic.DrawString(dtGC(r_)("tenghichu").ToString, viCoChu, Brushes.Black, New Rectangle(vnChieuDaiDaiThao / 4, (nGiaTriCaoDong_Mach * iRow_) + top, vnChieuDaiDaiThao * 3 / 4, (nGiaTriCaoDong_Mach * 1)), fmString)
                oGraphic.DrawLine(New Pen(Brushes.Black, 0), vnChieuDaiDaiThao / 4, ((nGiaTriCaoDong_Mach * iRow_) + top), vnChieuDaiGhiChu, (top + (nGiaTriCaoDong_Mach * iRow_)))
                iRow_ += 1
            Next
            If lst2DongTieu.Contains(iMaNhom) AndAlso dtGC.Rows.Count = 1 Then
                oGraphic.DrawString("", viCoChu, Brushes.Black, New Rectangle(vnChieuDaiDaiThao / 4, (nGiaTriCaoDong_Mach * iRow_) + top, vnChieuDaiDaiThao * 3 / 4, (nGiaTriCaoDong_Mach * 1)), fmString)
                oGraphic.DrawLine(New Pen(Brushes.Black, 0), vnChieuDaiDaiThao / 4, ((nGiaTriCaoDong_Mach * iRow_) + top), vnChieuDaiGhiChu, (top + (nGiaTriCaoDong_Mach * iRow_)))
                iRow_ += 1
            End If
            oGraphic.DrawLine(New Pen(Brushes.Black, 0), 0, ((nGiaTriCaoDong_Mach * iRow_) + top), vnChieuDaiGhiChu, (top + (nGiaTriCaoDong_Mach * iRow_)))
            ' Draws the quarter divider from top down to the current row each time, so after the
            ' last group it covers every group row.
            oGraphic.DrawLine(New Pen(Brushes.Black, 0), vnChieuDaiDaiThao / 4, top, vnChieuDaiDaiThao / 4, (iRow_ * nGiaTriCaoDong_Mach) + top)
        Next

        If dictDS_.ContainsKey(0) Then
            dtGC = dictDS_(0)

            For r_ As Int32 = 0 To dtGC.Rows.Count - 1
                ' Group 0 labels span the whole legend width, with no group-name column.
                oGraphic.DrawString(dtGC(r_)("tenghichu").ToString, viCoChu, Brushes.Black, New Rectangle(0, (nGiaTriCaoDong_Mach * iRow_) + top, vnChieuDaiDaiThao, (nGiaTriCaoDong_Mach * 1)), fmString)
                oGraphic.DrawLine(New Pen(Brushes.Black, 0), 0, ((nGiaTriCaoDong_Mach * iRow_) + top), vnChieuDaiGhiChu, (top + (nGiaTriCaoDong_Mach * iRow_)))
                iRow_ += 1
            Next
        End If
        oGraphic.DrawLine(New Pen(Brushes.Black, 0), 0, ((nGiaTriCaoDong_Mach * iRow_) + top), vnChieuDaiGhiChu, (top + (nGiaTriCaoDong_Mach * iRow_)))
        '----------------------------------END NHOM DAU TIEN------------------------------------------------
        Dim iRow_TheoDoiDau As Integer = iRow_
        'BND NUOC NHAP
        fmString.Alignment = StringAlignment.Center
        oGraphic.DrawString("NƯỚC", viCoChu, Brushes.Black, New Rectangle(0, (nGiaTriCaoDong_Mach * iRow_) + top, vnChieuDaiDaiThao / 4, (nGiaTriCaoDong_Mach * 1)), fmString)
        oGraphic.DrawString("NHẬP", viCoChu, Brushes.Black, New Rectangle(0, (nGiaTriCaoDong_Mach * (iRow_ + 1)) + top, vnChieuDaiDaiThao / 4, (nGiaTriCaoDong_Mach * 1)), fmString)
        dtGC = dictDS_(12)
        fmString.Alignment = StringAlignment.Near

        For r_ As Int32 = 0 To dtGC.Rows.Count - 1
            oGraphic.DrawString(dtGC(r_)("tenghichu").ToString, viCoChu, Brushes.Black, New Rectangle((vnChieuDaiDaiThao / 4), (nGiaTriCaoDong_Mach * iRow_) + top, vnChieuDaiDaiThao * 3 / 4, (nGiaTriCaoDong_Mach * 1)), fmString)
            oGraphic.DrawLine(New Pen(Brushes.Black, 0), vnChieuDaiDaiThao / 4, ((nGiaTriCaoDong_Mach * iRow_) + top), vnChieuDaiGhiChu, (top + (nGiaTriCaoDong_Mach * iRow_)))
            iRow_ += 1
        Next
        If dtGC.Rows.Count = 1 Then
            oGraphic.DrawString("", viCoChu, Brushes.Black, New Rectangle((vnChieuDaiDaiThao / 4), (nGiaTriCaoDong_Mach * iRow_) + top, vnChieuDaiDaiThao * 3 / 4, (nGiaTriCaoDong_Mach * 1)), fmString)
            oGraphic.DrawLine(New Pen(Brushes.Black, 0), vnChieuDaiDaiThao / 4, ((nGiaTriCaoDong_Mach * iRow_) + top), vnChieuDaiGhiChu, (top + (nGiaTriCaoDong_Mach * iRow_)))
            iRow_ += 1
        End If
        oGraphic.DrawLine(New Pen(Brushes.Black, 0), 0, ((nGiaTriCaoDong_Mach * iRow_) + top), vnChieuDaiGhiChu, (top + (nGiaTriCaoDong_Mach * iRow_)))
        oGraphic.DrawLine(New Pen(Brushes.Black, 0), vnChieuDaiDaiThao / 4, (top + (iRow_TheoDoiDau * nGiaTriCaoDong_Mach)), vnChieuDaiDaiThao / 4, ((nGiaTriCaoDong_Mach * iRow_) + top))
        'KT NUOC NHAP 
        'Tong nuoc nhap
        oGraphic.DrawString("TỔNG NHẬP", New Font(viCoChu.Name, viCoChu.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, (nGiaTriCaoDong_Mach * iRow_) + top, vnChieuDaiDaiThao, (nGiaTriCaoDong_Mach * 1)), fmString)
        iRow_ += 1
        ' The divider for the group-13 block starts from this row, so the divider of the group-12
        ' block above is not extended.
        iRow_TheoDoiDau = iRow_
        fmString.Alignment = StringAlignment.Center
        oGraphic.DrawLine(New Pen(Brushes.Black, 0), 0, ((nGiaTriCaoDong_Mach * iRow_) + top), vnChieuDaiGhiChu, (top + (nGiaTriCaoDong_Mach * iRow_)))
        'nuoc xuat
        oGraphic.DrawString("NƯỚC", viCoChu, Brushes.Black, New Rectangle(0, (nGiaTriCaoDong_Mach * iRow_) + top, vnChieuDaiDaiThao / 4, (nGiaTriCaoDong_Mach * 1)), fmString)
        oGraphic.DrawString("XUẤT", viCoChu, Brushes.Black, New Rectangle(0, (nGiaTriCaoDong_Mach * (iRow_ + 1)) + top, vnChieuDaiDaiThao / 4, (nGiaTriCaoDong_Mach * 1)), fmString)
        dtGC = dictDS_(13)
        fmString.Alignment = StringAlignment.Near
        For r_ As Int32 = 0 To dtGC.Rows.Count - 1
            oGraphic.DrawString(dtGC(r_)("tenghichu").ToString, viCoChu, Brushes.Black, New Rectangle((vnChieuDaiDaiThao / 4), (nGiaTriCaoDong_Mach * iRow_) + top, vnChieuDaiDaiThao * 3 / 4, (nGiaTriCaoDong_Mach * 1)), fmString)
            oGraphic.DrawLine(New Pen(Brushes.Black, 0), vnChieuDaiDaiThao / 4, ((nGiaTriCaoDong_Mach * iRow_) + top), vnChieuDaiGhiChu, (top + (nGiaTriCaoDong_Mach * iRow_)))
            iRow_ += 1
        Next
        If dtGC.Rows.Count = 1 Then
            oGraphic.DrawString("", viCoChu, Brushes.Black, New Rectangle((vnChieuDaiDaiThao / 4), (nGiaTriCaoDong_Mach * iRow_) + top, vnChieuDaiDaiThao * 3 / 4, (nGiaTriCaoDong_Mach * 1)), fmString)
            oGraphic.DrawLine(New Pen(Brushes.Black, 0), vnChieuDaiDaiThao / 4, ((nGiaTriCaoDong_Mach * iRow_) + top), vnChieuDaiGhiChu, (top + (nGiaTriCaoDong_Mach * iRow_)))
            iRow_ += 1
        End If
        oGraphic.DrawLine(New Pen(Brushes.Black, 0), 0, ((nGiaTriCaoDong_Mach * iRow_) + top), vnChieuDaiGhiChu, (top + (nGiaTriCaoDong_Mach * iRow_)))
        oGraphic.DrawLine(New Pen(Brushes.Black, 0), vnChieuDaiDaiThao / 4, (top + (iRow_TheoDoiDau * nGiaTriCaoDong_Mach)), vnChieuDaiDaiThao / 4, ((nGiaTriCaoDong_Mach * iRow_) + top))
        oGraphic.DrawString("TỔNG XUẤT", New Font(viCoChu.Name, viCoChu.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, (nGiaTriCaoDong_Mach * iRow_) + top, vnChieuDaiDaiThao, (nGiaTriCaoDong_Mach * 1)), fmString)
        oGraphic.DrawLine(New Pen(Brushes.Black, 0), 0, ((nGiaTriCaoDong_Mach * iRow_) + top), vnChieuDaiGhiChu, (top + (nGiaTriCaoDong_Mach * iRow_)))
        iRow_ += 1
        'Xoay tro BN
        oGraphic.DrawString("XOAY TRỞ NB: (N, P, T), TỰ DO (TD)", New Font(viCoChu.Name, viCoChu.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, (nGiaTriCaoDong_Mach * iRow_) + top, vnChieuDaiDaiThao, (nGiaTriCaoDong_Mach * 1)), fmString)
        oGraphic.DrawLine(New Pen(Brushes.Black, 0), 0, ((nGiaTriCaoDong_Mach * iRow_) + top), vnChieuDaiGhiChu, (top + (nGiaTriCaoDong_Mach * iRow_)))
        iRow_ += 1
        'cham soc DD
        oGraphic.DrawString("CHĂM SÓC ĐIỀU DƯỠNG", New Font(viCoChu.Name, viCoChu.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, (nGiaTriCaoDong_Mach * iRow_) + top, vnChieuDaiDaiThao, (nGiaTriCaoDong_Mach * 1)), fmString)
        oGraphic.DrawLine(New Pen(Brushes.Black, 0), 0, ((nGiaTriCaoDong_Mach * iRow_) + top), vnChieuDaiGhiChu, (top + (nGiaTriCaoDong_Mach * iRow_)))
        iRow_ += 1
        'ten dieu duong
        oGraphic.DrawString("TÊN ĐIỀU DƯỠNG", New Font(viCoChu.Name, viCoChu.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, (nGiaTriCaoDong_Mach * iRow_) + top, vnChieuDaiDaiThao, (nGiaTriCaoDong_Mach * 1)), fmString)
        oGraphic.DrawLine(New Pen(Brushes.Black, 0), 0, ((nGiaTriCaoDong_Mach * iRow_) + top), vnChieuDaiGhiChu, (top + (nGiaTriCaoDong_Mach * iRow_)))

        viCoChu = New Font(viCoChu.Name, viCoChu.Size, FontStyle.Regular)

        ' Loads and draws the right-hand diagnosis panel using the chosen date range and the panel
        ' width. The last value passed before 1 is (iBatDau / nSoCot) + 1, which is 2 for iBatDau
        ' 32 with 32 columns.
        Dim dtChanDoan_ As DataTable = LrHelperCore.ModMauInNoiTru.NapChanDoanDD(ucHC.LrMaKCB, dTuNgay, dDenNgay, vnDaiThaoBenPhai, oDtDS, oDtTD_, viCoChu, 1)
        LrHelperCore.ModMauInNoiTru.VeChanDoanDD(dtChanDoan_, oGraphic, viCoChu, fmString, vnChieuDaiGhiChu, bmpChart.Height, vnDaiThaoBenPhai, nGiaTriCaoDong_Mach, nGiaTriCaoDong_Mach, (iBatDau / nSoCot) + 1, 1)

        If n_ChieuCaoGhiChu <> 0 Then
            fmString.Alignment = StringAlignment.Near
            oGraphic.DrawLine(New Pen(Brushes.Black, 0), 0, (bmpChart.Height - n_ChieuCaoGhiChu), bmpChart.Width - vnDaiThaoBenPhai, (bmpChart.Height - n_ChieuCaoGhiChu))
            oGraphic.DrawString(lblTLGhiChu.Text, viCoChu, Brushes.Black, New Rectangle(0, (Tieuchuan_CachTren + bmpChart.Height - n_ChieuCaoGhiChu), (bmpChart.Width), (nGiaTriCaoDong_Mach)), fmString)
        End If

        ' Disposes the Graphics object, the curve pen and the last string format. The bitmap
        ' itself is not disposed, because it is returned to the caller after SetAnh receives it.
        oGraphic.Dispose()
        vkBut.Dispose()
        fmString.Dispose()

        bInNgang = True
        SetAnh(bmpChart)

        Return bmpChart
    End Function

End Class

' Draws one page of a monitoring sheet into a bitmap and returns it. The page has a header column
' split into four quarters, then up to iSoCotA3 data columns, one per oDtDS row starting at
' iBatDau, then a right column that VeChanDoanDD fills. chkTLMauCS1CSDangBang picks the layout: a
' table of values, or dots and polylines plotted on fixed scales. Below that are note rows built
' from oDtTD_ in oDicGhiChu. The per-column counter iChung2 and the left-label counter iChung4
' must step through the rows in the same order, and the bitmap height is budgeted beforehand from
' the same counts.
Imports System.Drawing.Drawing2D
Imports LrSystemCore
Imports LrHelperCore

Partial Public Class frmPhieuTheoDoiCNS
    Inherits Form

#Region "Bieu do 7"
    ''' <summary>
    ''' iBatDau is the oDtDS index shown in page column 0, so column k shows row k + iBatDau. oDtDS
    ''' rows supply ngay, gio, the measured values and matheodoi. oDtTD_ rows supply notes keyed by
    ''' manhomtheodoi, maghichu and matheodoi.
    ''' </summary>
    Private Function VeBieuDo7(ByVal iBatDau As Integer, ByVal oDtDS As DataTable,
                               ByVal oDtTD_ As DataTable, ByVal bTrangDau As Boolean) As Bitmap
        Dim arrImg As DataTable() = {}
        Dim oTable As DataTable = Nothing
        ' Reads the roles for idphieu 5 in thutuht order. VaiKy falls back to '_TrinhKy_' plus the
        ' left-trimmed mavai when cotky is null or empty. Later only the row with tt = 1 is used,
        ' as the key into a column's signature table.
        Dim oDtKySo As DataTable = duLieuLamViec_.LayBangDL("Select thutuht tt,(Case When ((cotky Is Null)Or(cotky=N'')) Then N'_TrinhKy_'+LTrim(mavai) Else cotky End)VaiKy From kyso_mauphieuct Where idphieu=" & 5 & " Order By thutuht", "", False)
        For Each dr_ As DataRow In oDtDS.Rows
            ReDim Preserve arrImg(arrImg.Length)
            If iSuDungKySo_ <> 0 AndAlso dr_("daky").ToString <> "" Then
                arrImg(UBound(arrImg)) = LayAnhChuKy(dr_("daky").ToString)
            End If
        Next
        ' Groups with maucs1 = 1 in sapxep order. The row budget, the note rows of each column and
        ' the left labels all walk this table in this order. That shared order is what keeps
        ' values and labels on the same rows.
        Dim oDtNhomBangGiao = duLieuLamViec_.LayBangDL("Select * from cnsdmnhomtheodoi where maucs1 = 1 order by sapxep ", "", False)
        Dim fp_ As Single = 40
        ' bChiuGoc is the height of every text row and the unit of the row budget. bCachTren moves
        ' some text down by a fixed offset. bGiaSo moves every plotted point sideways by the same
        ' amount.
        Dim bChiuGoc As Single = LocBien(txtTLCaoDong.Text, Kieu.SoThuc, 40, "", False)
        Dim bCachTren As Single = LocBien(txtTLCachTren.Text, Kieu.SoThuc, 0, "", False)
        Dim bGiaSo As Single = LocBien(txtTLGiaSo.Text, Kieu.SoThuc, 0, "", False)
        ' Each colour is built from the selected item's text through Color.FromName. Each combo
        ' therefore needs a selection, because Items(-1) raises ArgumentOutOfRangeException.
        Dim MauMach As Color = Color.FromName(cboTLMauMach.Items(cboTLMauMach.SelectedIndex))
        Dim MauTD As Color = Color.FromName(cboTLMauHA.Items(cboTLMauHA.SelectedIndex))
        Dim MauSPO2 As Color = Color.FromName(cboTLMauSPO2.Items(cboTLMauSPO2.SelectedIndex))
        Dim MauND As Color = Color.FromName(cboTLMauNhietDo.Items(cboTLMauNhietDo.SelectedIndex))
        ' These hold one group 12 total and one group 13 total per column that has a row, except
        ' the last two columns. The last column prints their sums.
        Dim arrNuocNhap(-1) As Integer
        Dim arrNuocXuat(-1) As Integer
        ' The panel size is fixed. Its width doubled gives iW = 1872, the width of the header and
        ' data columns. Its height of 566 is the base image height before the budgeted rows are
        ' added.
        pnHienThi.Width = 936
        pnHienThi.Height = 566
        Dim sTinhChatDat = "Toàn thân"
        Dim iChung As Integer = 0
        Dim sTenChuTruong As String = ""
        Dim iW = pnHienThi.Width * 2
        ' The font size comes from txtTLCoChu. Later code repeatedly replaces oHeader with bold or
        ' regular fonts of the same name and size, so its style depends on which step ran last.
        Dim oHeader As Font = New Font("BaoCao", LocBien(txtTLCoChu.Text, Kieu.SoThuc, 18, "", False))
        ' One pen draws all three curves. Its colour and dash style are reset before each curve,
        ' so the order of those settings matters.
        Dim bMauChuTruong = New Pen(Brushes.Blue, 2)
        ' Each arrMau* array collects finished segments, each a Point array. Each arrPTuVe* array
        ' is the segment being built. Closing a segment on a non-numeric value means no line joins
        ' the points on either side of the gap. arrPTuVeNhipTho only serves as a two-point buffer
        ' for the huyetap marks.
        Dim arrMauTTrie() As Object = {}
        Dim arrPTuVeMTri() As Point = {}
        Dim arrMauDTamU As Object() = {}
        Dim arrPTuVeDTamU As Point() = {}
        Dim arrMauSPO2() As Object = {}
        Dim arrPTuVeSPO2() As Point = {}
        Dim arrMauNhipTho() As Object = {}
        Dim arrPTuVeNhipTho() As Point = {}

        ' The header column is four quarters, each as wide as the measured text plus 10. For
        ' example, a 130 px measure gives (130 + 10) * 4 = 560.
        Dim sngCotA1 As Single = (TextRenderer.MeasureText("Theo dõi khác", oHeader).Width + 10) * 4

        Dim sCD = "CHẨN ĐOÁN ĐIỀU DƯỠNG/ LƯỢNG GIÁ MỤC TIÊU"
        ' The right column is the heading's width plus 30. The bitmap is iW + WidthCD wide.
        Dim WidthCD As Single = TextRenderer.MeasureText(sCD, oHeader).Width + 30
        Dim iChung2 As Integer = 0
        ' Each scale string is trimmed, double spaces become single, it is split on whitespace and
        ' each piece goes through CSng. Every scale has nine ascending values: index 0 sits on the
        ' bottom grid line and index 8 on the top one. The index lookups in the plotting code
        ' assume this ascending order.
        Dim arrMachMin() As Single = LocBien("40 60 100 120 140 160 180 200 220", Kieu.Chuoi, "40 60 100 120 140 160 180 200 220", "", False).ToString.Trim.Replace("  ", " ").Split.Select(Function(s) CSng(s)).ToArray
        Dim arrND() As Single = LocBien("34 35 36 37 38 39 40 41 42", Kieu.Chuoi, "34 35 36 37 38 39 40 41 42", "", False).ToString.Trim.Replace("  ", " ").Split.Select(Function(s) CSng(s)).ToArray
        Dim arrNhipTho() As Single = LocBien("20 40 60 80 100 120 170 220 270", Kieu.Chuoi, "20 40 60 80 100 120 170 220 270", "", False).ToString.Trim.Replace("  ", " ").Split.Select(Function(s) CSng(s)).ToArray
        Dim arrSPO2() As Single = LocBien("80 82 84 86 88 90 92 96 100", Kieu.Chuoi, "80 82 84 86 88 90 92 96 100", "", False).ToString.Trim.Replace("  ", " ").Split.Select(Function(s) CSng(s)).ToArray
        Dim iSoCotA3 As Integer = LocBien(txtTLSoCotA3.Text, Kieu.SoThuc, 32, "", False)
        Dim iTopCD As Single = bChiuGoc
        ' iTopKey is one minor grid step: the height below the first row is split into nine bands
        ' of ten steps. With bChiuGoc = 40 that is 526 / 90 ≈ 5.84. It is also the dot diameter
        ' and the arm length of the huyetap marks.
        Dim iTopKey As Single = (pnHienThi.Height - bChiuGoc) / (arrMachMin.Length * 10)
        ' Column width example: (1872 - 560) / 32 = 41.
        Dim iWightMTDTNgtho As Single = (iW - sngCotA1) / iSoCotA3
        Dim iBottomTable As Integer = bChiuGoc
        ' Assigning to Integer rounds the band height, e.g. 58.44 to 58. The plotted y values use
        ' this rounded band, while the grid lines use iTopKey * 10.
        Dim iHeightTable As Integer = iTopKey * 10
        Dim iDemCachDauCot3 As Integer = 1
        ' This counts the extra bChiuGoc-high rows added below the 566 base: 3 in table mode, 9 in
        ' chart mode, plus the optional rows and note rows counted below. Any row the drawing code
        ' advances through must also be counted here, or it lands beyond the bitmap's bottom edge
        ' and is lost.
        Dim mCanChinhBangDaungMach As Integer = If(chkTLMauCS1CSDangBang.Checked = True, 3, 9) + iChung
        ' This is the y of the first note row. In table mode it comes after two header rows and
        ' eight value rows, so 10 rows (400 for bChiuGoc = 40). In chart mode it comes after two
        ' header rows and eight bands: 80 + 8 * 58.44 ≈ 547.6.
        Dim sngYDauTien As Single = If(chkTLMauCS1CSDangBang.Checked = True, bChiuGoc * 10,
            bChiuGoc * 2 + (8 * (iTopKey * 10)))

        ' The three extra rows are thuchienthuoc, thuchiencls and tuvangdsk. Each extended option
        ' adds one more.
        If Me.chkTLHienCanThiepDDCS1.Checked = True Then
            mCanChinhBangDaungMach = mCanChinhBangDaungMach + 3
            If Me.chkTLDDMoRong1.Checked = True Then mCanChinhBangDaungMach = mCanChinhBangDaungMach + 1
            If Me.chkTLDDMoRong2.Checked = True Then mCanChinhBangDaungMach = mCanChinhBangDaungMach + 1
        End If
        ' Room for the row that shows the group 12 total minus the group 13 total.
        If chkHienNhapTruXuat.Checked = True Then mCanChinhBangDaungMach = mCanChinhBangDaungMach + 1

        '==========================================================
        'Danh sách ghi chú .
        Dim oDTGhiChuTV As New DataTable
        ' Each group's note table has this schema. dong is the insertion position, maghichu can be
        ' null, and tenghichu is the label drawn on the left.
        oDTGhiChuTV.Columns.Add("dong", GetType(Integer))
        oDTGhiChuTV.Columns.Add("maghichu", GetType(Integer))
        oDTGhiChuTV.Columns.Add("tenghichu", GetType(String))
        '---------------------------
        Dim iNgay As Date = ValNothing(txtTuNgay.Value)
        Dim iDenNgay As Date = ValNothing(txtDenNgay.Value)
        '---------------------------
        Dim iLstMaTheoDoi As New List(Of Integer)
        ' Collects the matheodoi of each oDtDS row that exists on this page. On the last page it
        ' can hold fewer than iSoCotA3 entries, or none.
        For i = 0 To iSoCotA3 - 1
            If oDtDS.Rows.Count > 0 AndAlso (iBatDau + i) < oDtDS.Rows.Count Then
                Dim iTheoDoiAt = oDtDS.Rows.Item(iBatDau + i)
                iLstMaTheoDoi.Add(iTheoDoiAt("matheodoi"))
            End If
        Next
        ' With per-page printing, the range becomes the ngay of the page's first and last rows.
        ' Each Select takes its first match.
        If iLstMaTheoDoi.Count > 0 AndAlso chkTLInCDTrangIn.Checked = True Then
            iNgay = oDtDS.Select("matheodoi = " & iLstMaTheoDoi(0))(0)("ngay")
            iDenNgay = oDtDS.Select("matheodoi = " & iLstMaTheoDoi(iLstMaTheoDoi.Count - 1))(0)("ngay")
        End If
        ' Maps a group code to its distinct notes in first-seen order. A table's row count is the
        ' number of note rows that group takes on the left and in every column.
        Dim oDicGhiChu As New Dictionary(Of Integer, DataTable)
        ' Rows without a manhomtheodoi are skipped before any other test.
        For Each rthetodoi In oDtTD_.Rows
            If IsNullOrEmpty(rthetodoi("manhomtheodoi").ToString) Then
                Continue For
            End If
            ' With per-page printing, rows without matheodoi survive only for groups 12 and 13.
            ' Rows with matheodoi survive if they are in group 12 or 13, or belong to a row on
            ' this page.
            If chkTLInCDTrangIn.Checked = True Then
                If IsNullOrEmpty(rthetodoi("matheodoi").ToString) Then
                    If Not {12, 13}.Contains(rthetodoi("manhomtheodoi")) Then
                        Continue For
                    End If
                Else
                    If Not {12, 13}.Contains(rthetodoi("manhomtheodoi")) AndAlso
                        Not iLstMaTheoDoi.Contains(rthetodoi("matheodoi")) Then
                        Continue For
                    End If
                End If
            End If
            ' Group 1 is excluded here, so it never gets note rows.
            If Not {1}.Contains(rthetodoi("manhomtheodoi")) Then
                If IsNullOrEmpty(rthetodoi("maghichu")) Then
                    ' Only groups 12 and 13 keep a row with an empty note code, listed once per
                    ' group after the codes already seen.
                    If {12, 13}.Contains(rthetodoi("manhomtheodoi")) Then
                        If oDicGhiChu.ContainsKey(rthetodoi("manhomtheodoi")) Then
                            Dim ds_ = oDicGhiChu(rthetodoi("manhomtheodoi"))
                            If ds_.Select("maghichu is null").Length = 0 Then
                                ds_.Rows.Add(ds_.Rows.Count, rthetodoi("maghichu"), rthetodoi("tenghichu"))
                            End If
                            Continue For
                        End If
                        ' The first qualifying row for a group creates that group's table as a
                        ' schema clone of oDTGhiChuTV.
                        Dim rowGhiChu_ = oDTGhiChuTV.Clone()
                        rowGhiChu_.Rows.Add(rowGhiChu_.Rows.Count, rthetodoi("maghichu"), rthetodoi("tenghichu"))
                        oDicGhiChu.Add(rthetodoi("manhomtheodoi"), rowGhiChu_)
                    End If
                Else
                    ' Each maghichu is kept once per group. dong takes the row count at insertion,
                    ' so positions run 0, 1, 2. The filter is built by appending the code's text
                    ' to "maghichu = ".
                    If oDicGhiChu.ContainsKey(rthetodoi("manhomtheodoi")) Then
                        Dim ds_ = oDicGhiChu(rthetodoi("manhomtheodoi"))
                        If ds_.Select("maghichu = " & rthetodoi("maghichu")).Length = 0 Then
                            ds_.Rows.Add(ds_.Rows.Count, rthetodoi("maghichu"), rthetodoi("tenghichu"))
                        End If
                    Else
                        Dim rowGhiChu_ = oDTGhiChuTV.Clone()
                        If rowGhiChu_.Select("maghichu = " & rthetodoi("maghichu")).Length = 0 Then
                            rowGhiChu_.Rows.Add(rowGhiChu_.Rows.Count, rthetodoi("maghichu"), rthetodoi("tenghichu"))
                        End If
                        oDicGhiChu.Add(rthetodoi("manhomtheodoi"), rowGhiChu_)
                    End If
                End If
            End If
        Next
        '=============================
        Dim lstNhomChuThich As New List(Of Integer)
        ' Budgets rows per group in oDtNhomBangGiao order. Groups missing from oDicGhiChu, or with
        ' no notes, add nothing.
        For Each r_ In oDtNhomBangGiao.Rows
            Dim manhom_ As Integer = r_("manhomtheodoi")
            If Not oDicGhiChu.ContainsKey(manhom_) Then Continue For
            If oDicGhiChu(manhom_).Rows.Count = 0 Then Continue For
            ' GetLineText is given the bold group name and the first quarter's width minus 4. More
            ' than one piece means the name takes two rows, and the group is remembered in
            ' lstNhomChuThich.
            Dim arrCh = GetLineText(r_("tennhomtheodoi").ToString, New Font(oHeader.Name, oHeader.Size, FontStyle.Bold), CInt(sngCotA1 / 4) - 4, -1)
            If arrCh.Count > 1 Then
                lstNhomChuThich.Add(manhom_)
            End If
            mCanChinhBangDaungMach = mCanChinhBangDaungMach + oDicGhiChu(manhom_).Rows.Count
            If lstNhomChuThich.Contains(manhom_) AndAlso oDicGhiChu(manhom_).Rows.Count = 1 Then
                mCanChinhBangDaungMach = mCanChinhBangDaungMach + 1
            End If
        Next
        ' Group 0 notes are budgeted here as well, matching the group 0 rows drawn at 423 and 773.
        If oDicGhiChu.ContainsKey(0) Then
            mCanChinhBangDaungMach = mCanChinhBangDaungMach + oDicGhiChu(0).Rows.Count
        End If
        Dim iDongHienThiGC = 0
        ' With chkTLHienGhiChu, one extra bChiuGoc-high band is kept at the bottom for
        ' lblTLGhiChu.
        If chkTLHienGhiChu.Checked = True Then iDongHienThiGC = bChiuGoc
        ' Example for table mode, bChiuGoc = 40, no options and five note rows: the budget is 3 +
        ' 5 = 8, so the height is 566 + 320 = 886.
        Dim oImg As New Bitmap(iW + CInt(WidthCD), CInt(pnHienThi.Height + bChiuGoc * mCanChinhBangDaungMach + iDongHienThiGC))
        Dim g = Graphics.FromImage(oImg)
        g.SmoothingMode = SmoothingMode.HighQuality
        g.Clear(Color.White)
        ' A 2 px black frame is drawn inset by one pixel on every side.
        g.DrawRectangle(New Pen(System.Drawing.Brushes.Black, 2), New Rectangle(1, 1, oImg.Width - 2, oImg.Height - 2))
        Dim stFormat As StringFormat = New StringFormat(StringFormatFlags.NoFontFallback Or StringFormatFlags.MeasureTrailingSpaces Or StringFormatFlags.NoClip)
        stFormat.Trimming = StringTrimming.Character
        stFormat.Alignment = StringAlignment.Center
        stFormat.LineAlignment = StringAlignment.Center
        Dim iChungNhap As Integer = 0
        Dim iChungXuat As Integer = 0
        ' Column loop: k is the page column and k + iBatDau is the oDtDS row. Columns past the end
        ' of oDtDS get only grid lines and, in the last two, the total labels.
        For k = 0 To iSoCotA3 - 1
            Dim bNew As Boolean = True
            'Vẽ key .
            If bNew = ((k > 0 AndAlso oDtDS.Rows.Count > 0 AndAlso k + iBatDau < oDtDS.Rows.Count AndAlso k + iBatDau > 0) AndAlso CDate(oDtDS.Rows(k + iBatDau)("ngay")).ToString("yyyyMMdd") = CDate(oDtDS.Rows(k + iBatDau - 1)("ngay")).ToString("yyyyMMdd")) Then
                g.DrawLine(New System.Drawing.Pen(Color.FromArgb(150, 150, 150), 0), sngCotA1 + iWightMTDTNgtho * k, bChiuGoc, sngCotA1 + iWightMTDTNgtho * k, oImg.Height - iDongHienThiGC)
                iDemCachDauCot3 = iDemCachDauCot3 + 1
            Else
                g.DrawLine(New System.Drawing.Pen(Color.FromArgb(150, 150, 150), 0), sngCotA1 + iWightMTDTNgtho * k, 0, sngCotA1 + iWightMTDTNgtho * k, oImg.Height - iDongHienThiGC)
            End If
            ' Right edge of the data area. It is drawn on each pass at the same x.
            g.DrawLine(New System.Drawing.Pen(Color.FromArgb(150, 150, 150), 0), sngCotA1 + iWightMTDTNgtho * iSoCotA3, 0, sngCotA1 + iWightMTDTNgtho * iSoCotA3, oImg.Height)
            oHeader = New Font(oHeader.Name, oHeader.Size, FontStyle.Regular)
            '----------------------------------------
            Dim sngTrongDS = iHeightTable - bChiuGoc
            If oDtDS.Rows.Count > 0 AndAlso k + iBatDau < oDtDS.Rows.Count Then
                Dim rTheoDoiAt = oDtDS.Rows(k + iBatDau)
                oTable = arrImg(k + iBatDau)
                stFormat.Alignment = StringAlignment.Center
                ' The date is written once per same-day run: at the last page column, at the last
                ' row, or when the next row's day differs. OrElse keeps the next-row read from
                ' running past the end. Example: columns 0 to 2 share a day, so at k = 2 the count
                ' is 3, and the rectangle starts at column 0 and spans 3 column widths.
                If (k = iSoCotA3 - 1 OrElse k + iBatDau = oDtDS.Rows.Count - 1) OrElse
                    (CDate(rTheoDoiAt("ngay")).ToString("yyyyMMdd") <> CDate(oDtDS.Rows(k + iBatDau + 1)("ngay")).ToString("yyyyMMdd")) Then
                    Dim strDate_ = CDate(rTheoDoiAt("ngay").ToString).ToString("dd/MM")
                    g.DrawString(strDate_, oHeader, Brushes.Black, New Rectangle(sngCotA1 + iWightMTDTNgtho * k - iWightMTDTNgtho * (iDemCachDauCot3 - 1), bCachTren + bChiuGoc * 0, iWightMTDTNgtho * iDemCachDauCot3, bChiuGoc * 1), stFormat)
                    iDemCachDauCot3 = 1
                End If
                ' Row 1 holds gio for every column that has a row.
                g.DrawString(rTheoDoiAt("gio").ToString, oHeader, Brushes.Black, New Rectangle(sngCotA1 + iWightMTDTNgtho * k, bCachTren + bChiuGoc * 1, iWightMTDTNgtho, bChiuGoc), stFormat)
                If chkTLMauCS1CSDangBang.Checked = True Then
                    Dim iSttCSDB As Integer = 2
                    g.DrawString(rTheoDoiAt("mach").ToString, oHeader, Brushes.Black, New Rectangle(sngCotA1 + iWightMTDTNgtho * k, bCachTren + bChiuGoc * iSttCSDB, iWightMTDTNgtho, bChiuGoc), stFormat)
                    iSttCSDB = iSttCSDB + 1
                    g.DrawString(rTheoDoiAt("nhietdo").ToString, oHeader, Brushes.Black, New Rectangle(sngCotA1 + iWightMTDTNgtho * k, bCachTren + bChiuGoc * iSttCSDB, iWightMTDTNgtho, bChiuGoc), stFormat)
                    iSttCSDB = iSttCSDB + 1
                    g.DrawString(rTheoDoiAt("huyetap").ToString, oHeader, Brushes.Black, New Rectangle(sngCotA1 + iWightMTDTNgtho * k, bCachTren + bChiuGoc * iSttCSDB, iWightMTDTNgtho, bChiuGoc), stFormat)
                    iSttCSDB = iSttCSDB + 1
                    g.DrawString(rTheoDoiAt("nhiptho").ToString, oHeader, Brushes.Black, New Rectangle(sngCotA1 + iWightMTDTNgtho * k, bCachTren + bChiuGoc * iSttCSDB, iWightMTDTNgtho, bChiuGoc), stFormat)
                    iSttCSDB = iSttCSDB + 1
                    g.DrawString(rTheoDoiAt("spo2").ToString, oHeader, Brushes.Black, New Rectangle(sngCotA1 + iWightMTDTNgtho * k, bCachTren + bChiuGoc * iSttCSDB, iWightMTDTNgtho, bChiuGoc), stFormat)
                    iSttCSDB = iSttCSDB + 1
                    g.DrawString(rTheoDoiAt("cannang").ToString, oHeader, Brushes.Black, New Rectangle(sngCotA1 + iWightMTDTNgtho * k, bCachTren + bChiuGoc * iSttCSDB, iWightMTDTNgtho, bChiuGoc), stFormat)
                    iSttCSDB = iSttCSDB + 1
                    g.DrawString(BoSoKhongThua(rTheoDoiAt("chieucao").ToString), oHeader, Brushes.Black, New Rectangle(sngCotA1 + iWightMTDTNgtho * k, bCachTren + bChiuGoc * iSttCSDB, iWightMTDTNgtho, bChiuGoc), stFormat)
                    iSttCSDB = iSttCSDB + 1
                    g.DrawString(BoSoKhongThua(rTheoDoiAt("bmi").ToString), oHeader, Brushes.Black, New Rectangle(sngCotA1 + iWightMTDTNgtho * k, bCachTren + bChiuGoc * iSttCSDB, iWightMTDTNgtho, bChiuGoc), stFormat)
                    iSttCSDB = iSttCSDB + 1
                Else
                    ' A mach that is not numeric is written as text instead of a dot and, with
                    ' chkTLNgatMach, ends the current mach segment.
                    If Not IsNumeric(rTheoDoiAt("mach").ToString) Then

                        Dim x = CInt(sngCotA1 + iWightMTDTNgtho * k)
                        Dim y = CInt(iTopCD)
                        Dim w = CInt(iWightMTDTNgtho)
                        Dim h = CInt(Math.Min(arrMachMin.Length, arrND.Length) * 10 * iTopKey)
                        ' The rectangle swaps width and height around the column's centre, so
                        ' after the 270° rotation about that centre it covers the column across
                        ' the chart height.
                        Dim cglobal_center = New Point(x + w / 2, y + h / 2)
                        Dim cRect = New Rectangle(New Point(cglobal_center.X - h / 2, cglobal_center.Y - w / 2), New Size(h, w))
                        Dim m__ = New Drawing2D.Matrix()
                        Dim stFormatV As StringFormat = New StringFormat With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center}
                        m__.RotateAt(270, cglobal_center)
                        g.Transform = m__
                        g.DrawString(rTheoDoiAt("mach").ToString & Space(5), New Font(oHeader.Name, oHeader.Size * 1.2), New SolidBrush(MauMach), cRect, stFormatV)
                        ' The identity transform is restored, so no later drawing on g is rotated.
                        g.Transform = New Drawing2D.Matrix
                        If chkTLNgatMach.Checked = True Then
                            ' The finished segment is pushed and a new empty one starts, so the
                            ' mach polyline breaks at this column.
                            ReDim Preserve arrMauTTrie(arrMauTTrie.Length)
                            arrMauTTrie(UBound(arrMauTTrie)) = arrPTuVeMTri
                            ReDim Preserve arrPTuVeMTri(-1)
                        End If
                    Else
                        Dim iJFPMin = 0
                        Dim iJFP = 0
                        ' Bracket lookup: iJFPMin is the index of the largest scale value not
                        ' above the reading, and iJFP the index of the smallest not below it.
                        ' Example: 80 on 40 60 100 gives iJFPMin = 1 (60) and iJFP = 2 (100).
                        fp_ = LocBien(rTheoDoiAt("mach").ToString, Kieu.SoThuc, arrMachMin.Min, "", False)
                        Dim sngKQSo = (From p In arrMachMin Where p <= fp_ Order By p Descending Select p).FirstOrDefault
                        ' FirstOrDefault returns 0 for an empty query, and comparing a Single with
                        ' Nothing compares with 0. "Not found" therefore means a reading under the
                        ' scale, which is then clamped to index 0. Scale values must not be 0 for
                        ' this test to work.
                        If sngKQSo <> Nothing Then
                            iJFPMin = Array.IndexOf(arrMachMin, sngKQSo)
                        Else
                            iJFPMin = 0
                            fp_ = arrMachMin(iJFPMin)
                        End If
                        sngKQSo = (From p In arrMachMin Where p >= fp_ Order By p Select p).FirstOrDefault
                        If sngKQSo <> Nothing Then
                            iJFP = Array.IndexOf(arrMachMin, sngKQSo)
                        End If
                        ' A reading above the top value finds no upper bracket and is clamped to
                        ' index 8, so it plots on the top line.
                        If sngKQSo = Nothing Then
                            iJFP = arrMachMin.Length - 1
                            fp_ = arrMachMin(iJFP)
                        End If
                        ReDim Preserve arrPTuVeMTri(arrPTuVeMTri.Length)
                        With arrPTuVeMTri(UBound(arrPTuVeMTri))
                            .X = sngCotA1 + iWightMTDTNgtho * k + iWightMTDTNgtho / 2 + bGiaSo
                            ' y = 2 rows + (8 - iJFP) bands + the fraction of the band. Example,
                            ' 80: 80 + 6 * 58 + (100 - 80) / 40 * 58 = 457, halfway between the 60
                            ' and 100 lines. An exact match has both indexes equal, so the divisor
                            ' becomes 1 and the fraction is 0.
                            .Y = bChiuGoc * 2 + (((arrMachMin.Length - 1 - iJFP) * iHeightTable) + (((arrMachMin(iJFP) - fp_) / If(arrMachMin(iJFP) - arrMachMin(iJFPMin) = 0, 1, arrMachMin(iJFP) - arrMachMin(iJFPMin)) * iHeightTable)))
                            g.FillPie(New SolidBrush(MauMach), .X - iTopKey / 2, .Y - iTopKey / 2, iTopKey, iTopKey, 0, 360)
                        End With
                    End If
                    '====================================
                    If Not IsNumeric(rTheoDoiAt("nhietdo").ToString) Then
                        If chkTLNgatMach.Checked = True Then
                            ' A non-numeric nhietdo closes the nhietdo segment, just as for mach.
                            ReDim Preserve arrMauDTamU(arrMauDTamU.Length)
                            arrMauDTamU(UBound(arrMauDTamU)) = arrPTuVeDTamU
                            ReDim Preserve arrPTuVeDTamU(-1)
                        End If
                    Else
                        fp_ = LocBien(rTheoDoiAt("nhietdo").ToString, Kieu.SoThuc, arrND.Min, "", False)
                        ' nhietdo is clamped to [min - step, max], with step = (42 - 34) / 8 = 1,
                        ' so to [33, 42]. The lowest allowed value therefore plots one band below
                        ' the bottom grid line.
                        If fp_ < arrND.Min - (arrND.Max - arrND.Min) / (arrND.Length - 1) Then
                            fp_ = arrND.Min - (arrND.Max - arrND.Min) / (arrND.Length - 1)
                        End If
                        If fp_ > arrND.Max Then
                            fp_ = arrND.Max
                        End If
                        ReDim Preserve arrPTuVeDTamU(arrPTuVeDTamU.Length)
                        With arrPTuVeDTamU(UBound(arrPTuVeDTamU))
                            .X = sngCotA1 + iWightMTDTNgtho * k + iWightMTDTNgtho / 2 + bGiaSo
                            ' This assumes evenly spaced values. y = 2 * bChiuGoc + (max - value)
                            ' / step * iTopKey * 10. Example, 37: 80 + 5 * 58.44 ≈ 372. The result
                            ' is stored in an integer Point.
                            .Y = bChiuGoc + iHeightTable + (((arrND.Max - fp_) / ((arrND.Max - arrND.Min) / (arrND.Length - 1))) * iTopKey * 10) - sngTrongDS
                            g.FillPie(New SolidBrush(MauND), .X - iTopKey / 2, .Y - iTopKey / 2, iTopKey, iTopKey, 0, 360)
                        End With
                    End If
                    '=========================
                    If Not IsNumeric(rTheoDoiAt("spo2").ToString) Then
                        If chkTLNgatMach.Checked = True Then
                            ReDim Preserve arrMauSPO2(arrMauSPO2.Length)
                            arrMauSPO2(UBound(arrMauSPO2)) = arrPTuVeSPO2
                            ReDim Preserve arrPTuVeSPO2(-1)
                        End If
                    Else
                        Dim iJFPMin = 0
                        Dim iJFP = 0
                        ' spo2 uses the same bracket lookup as mach. Example, 94 on ...92 96 100:
                        ' y = 80 + 1 * 58 + (96 - 94) / 4 * 58 = 167.
                        fp_ = LocBien(rTheoDoiAt("spo2").ToString, Kieu.SoThuc, arrSPO2.Min, "", False)
                        Dim sngKQSo = (From p In arrSPO2 Where p <= fp_ Order By p Descending Select p).FirstOrDefault
                        If sngKQSo <> Nothing Then
                            iJFPMin = Array.IndexOf(arrSPO2, sngKQSo)
                        Else
                            iJFPMin = 0
                            fp_ = arrSPO2(iJFPMin)
                        End If

                        sngKQSo = (From p In arrSPO2 Where p >= fp_ Order By p Select p).FirstOrDefault
                        If sngKQSo <> Nothing Then
                            iJFP = Array.IndexOf(arrSPO2, sngKQSo)
                        End If
                        If sngKQSo = Nothing Then
                            iJFP = arrSPO2.Length - 1
                            fp_ = arrSPO2(iJFP)
                        End If
                        ReDim Preserve arrPTuVeSPO2(arrPTuVeSPO2.Length)
                        With arrPTuVeSPO2(UBound(arrPTuVeSPO2))
                            .X = sngCotA1 + iWightMTDTNgtho * k + iWightMTDTNgtho / 2 + bGiaSo
                            .Y = bChiuGoc * 2 + (((arrSPO2.Length - 1 - iJFP) * iHeightTable) + (((arrSPO2(iJFP) - fp_) / If(arrSPO2(iJFP) - arrSPO2(iJFPMin) = 0, 1, arrSPO2(iJFP) - arrSPO2(iJFPMin)) * iHeightTable)))
                            g.FillPie(New SolidBrush(MauSPO2), .X - iTopKey / 2, .Y - iTopKey / 2, iTopKey, iTopKey, 0, 360)
                        End With
                    End If

                    ' Only a huyetap with "/" that splits into exactly two numeric parts gets
                    ' marks. Anything else leaves the column blank for huyetap, and no line joins
                    ' huyetap across columns.
                    If rTheoDoiAt("huyetap").ToString.Contains("/") Then
                        Dim p2 = New Pen(MauTD, 2)
                        Dim iJFPMin = 0
                        Dim ii = 0
                        Dim arrHTa() As String = rTheoDoiAt("huyetap").ToString.Split(New String() {"/"}, StringSplitOptions.RemoveEmptyEntries)
                        If arrHTa.Length = 2 AndAlso
                            IsNumeric(arrHTa(0).ToString) AndAlso IsNumeric(arrHTa(1).ToString) Then
#Region "tamthu"

                            'Huyết áp trên
                            fp_ = LocBien(arrHTa(0).ToString, Kieu.SoThuc, arrNhipTho.Min, "", False)
                            ' The first value uses the same bracket lookup, on the arrNhipTho
                            ' scale that the third header quarter labels.
                            Dim sngNhipThoTren1 = (From p In arrNhipTho Where p <= fp_ Order By p Descending Select p).FirstOrDefault
                            If sngNhipThoTren1 <> Nothing Then
                                iJFPMin = Array.IndexOf(arrNhipTho, sngNhipThoTren1)
                            Else
                                iJFPMin = 0
                                fp_ = arrNhipTho(iJFPMin)
                            End If
                            sngNhipThoTren1 = (From p In arrNhipTho Where p >= fp_ Order By p Select p).FirstOrDefault
                            If sngNhipThoTren1 <> Nothing Then
                                ii = Array.IndexOf(arrNhipTho, sngNhipThoTren1)
                            End If
                            If sngNhipThoTren1 = Nothing Then
                                ii = arrNhipTho.Length - 1
                                fp_ = arrNhipTho(ii)
                            End If
                            Dim stFormatHA As StringFormat = New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                            Dim oPoint As New Point(sngCotA1 + iWightMTDTNgtho * k + iWightMTDTNgtho / 2 + bGiaSo, bChiuGoc * 2 + (((arrNhipTho.Length - 1 - ii) * iHeightTable) + (((arrNhipTho(ii) - fp_) / If(arrNhipTho(ii) - arrNhipTho(iJFPMin) = 0, 1, arrNhipTho(ii) - arrNhipTho(iJFPMin)) * iHeightTable))))
                            ' The two-point buffer draws arms down-left and down-right from the
                            ' first value's point, a peak of arm length iTopKey.
                            ReDim Preserve arrPTuVeNhipTho(1)
                            arrPTuVeNhipTho(0) = oPoint
                            arrPTuVeNhipTho(1) = New Point(oPoint.X - iTopKey, oPoint.Y + iTopKey)
                            g.DrawLines(p2, arrPTuVeNhipTho)
                            arrPTuVeNhipTho(1) = New Point(oPoint.X + iTopKey, oPoint.Y + iTopKey)
                            g.DrawLines(p2, arrPTuVeNhipTho)

                            'Huyết áp dưới 
                            fp_ = LocBien(arrHTa(1).ToString, Kieu.SoThuc, arrNhipTho.Min, "", False)
                            ' The second value is placed the same way. iJFPMin and ii are
                            ' reassigned on every path, so values left from the first part do not
                            ' leak in.
                            sngNhipThoTren1 = (From p In arrNhipTho Where p <= fp_ Order By p Descending Select p).FirstOrDefault
                            If sngNhipThoTren1 <> Nothing Then
                                iJFPMin = Array.IndexOf(arrNhipTho, sngNhipThoTren1)
                            Else
                                iJFPMin = 0
                                fp_ = arrNhipTho(iJFPMin)
                            End If
                            sngNhipThoTren1 = (From p In arrNhipTho Where p >= fp_ Order By p Select p).FirstOrDefault
                            If sngNhipThoTren1 <> Nothing Then
                                ii = Array.IndexOf(arrNhipTho, sngNhipThoTren1)
                            End If
                            If sngNhipThoTren1 = Nothing Then
                                ii = arrNhipTho.Length - 1
                                fp_ = arrNhipTho(ii)
                            End If
                            Dim oPoint1 As New Point(sngCotA1 + iWightMTDTNgtho * k + iWightMTDTNgtho / 2 + bGiaSo, bChiuGoc * 2 + (((arrNhipTho.Length - 1 - ii) * iHeightTable) + (((arrNhipTho(ii) - fp_) / If(arrNhipTho(ii) - arrNhipTho(iJFPMin) = 0, 1, arrNhipTho(ii) - arrNhipTho(iJFPMin)) * iHeightTable))))
                            ReDim Preserve arrPTuVeNhipTho(1)
                            arrPTuVeNhipTho(0) = oPoint1
                            ' Here the arms go up-left and up-right, forming a V. The last line
                            ' joins this point to the first value's point. Example, 120/80: the
                            ' points lie on the 120 line (y 254) and the 80 line (y 370).
                            arrPTuVeNhipTho(1) = New Point(oPoint1.X - iTopKey, oPoint1.Y - iTopKey)
                            g.DrawLines(p2, arrPTuVeNhipTho)
                            arrPTuVeNhipTho(1) = New Point(oPoint1.X + iTopKey, oPoint1.Y - iTopKey)
                            g.DrawLines(p2, arrPTuVeNhipTho)
                            arrPTuVeNhipTho(1) = oPoint
                            g.DrawLines(p2, arrPTuVeNhipTho)
#End Region

                        End If
                    End If
                End If
                iChung2 = 0
                If chkTLInDamCS1.Checked = True Then oHeader = New Font(oHeader.Name, oHeader.Size, FontStyle.Bold)
                Dim arrCTD_ As DataRow() = Nothing
                Dim dt_ As DataTable = Nothing
                For Each r In oDtNhomBangGiao.Rows
                    If (r("isnhombangiao")) Then Continue For
                    If chkTLHienNhomBGCS1.Checked Then
                        If {12, 13}.Contains(r("manhomtheodoi")) Then
                            Continue For
                        End If
                    Else
                        If {12, 13, 27}.Contains(r("manhomtheodoi")) Then
                            Continue For
                        End If
                    End If
                    ' Only groups above 1 are drawn here. Group 0 gets its own block next, and
                    ' group 1 never has notes.
                    If r("manhomtheodoi") > 1 Then
                        If Not oDicGhiChu.ContainsKey(r("manhomtheodoi")) Then Continue For
                        ' arrCTD_ keeps this group's rows that are general (matheodoi is null) or
                        ' belong to this column's row.
                        arrCTD_ = oDtTD_.Select("manhomtheodoi = " & r("manhomtheodoi") &
                                                  " AND (matheodoi is null Or matheodoi = " & rTheoDoiAt("matheodoi") & ")")
                        dt_ = oDicGhiChu(r("manhomtheodoi"))
                        If dt_.Rows.Count = 0 Then Continue For
                        For j = 0 To dt_.Rows.Count - 1
                            If arrCTD_.Length > 0 Then
                                ' Each note is matched by code, with null mapped to -1 on both
                                ' sides, and the first match's ghichu is drawn. The counter
                                ' advances even when nothing matches, so an empty cell still takes
                                ' its row.
                                Dim arrDr__ = arrCTD_.CopyToDataTable().Select("isnull(maghichu,-1) = " & IIf(IsNullOrEmpty(dt_.Rows(j)("maghichu")), -1, dt_.Rows(j)("maghichu")))
                                If arrDr__.Length > 0 Then
                                    g.DrawString(arrDr__(0)("ghichu").ToString, oHeader, Brushes.Black, New Rectangle(sngCotA1 + iWightMTDTNgtho * k, bCachTren + bChiuGoc * iChung2 + sngYDauTien, iWightMTDTNgtho, bChiuGoc), stFormat)
                                End If
                            End If
                            iChung2 = iChung2 + 1
                        Next
                        If lstNhomChuThich.Contains(r("manhomtheodoi")) AndAlso dt_.Rows.Count = 1 Then
                            iChung2 = iChung2 + 1
                        End If
                    End If
                Next
                arrCTD_ = oDtTD_.Select("manhomtheodoi = 0 ")

                If arrCTD_.Length > 0 AndAlso oDicGhiChu.ContainsKey(0) Then
                    dt_ = oDicGhiChu(0)
                    For j = 0 To dt_.Rows.Count - 1
                        If arrCTD_.Length > 0 Then
                            Dim arrDr__ = arrCTD_.CopyToDataTable().Select("isnull(maghichu,-1) = " & IIf(IsNullOrEmpty(dt_.Rows(j)("maghichu")), -1, dt_.Rows(j)("maghichu")) & " AND (matheodoi is null Or matheodoi = " & rTheoDoiAt("matheodoi") & ")")
                            If arrDr__.Length > 0 Then
                                g.DrawString(arrDr__(0)("ghichu").ToString, oHeader, Brushes.Black, New Rectangle(sngCotA1 + iWightMTDTNgtho * k, bChiuGoc * iChung2 + sngYDauTien, iWightMTDTNgtho, bChiuGoc), stFormat)
                            End If
                        End If
                        iChung2 = iChung2 + 1
                    Next
                End If
                arrCTD_ = oDtTD_.Select("manhomtheodoi = 12 And (matheodoi Is null Or matheodoi = " & rTheoDoiAt("matheodoi") & ")")
                dt_ = oDicGhiChu(12)
                Dim iTotalNC As Integer = 0
                Dim iTotalXC As Integer = 0
                For j = 0 To dt_.Rows.Count - 1
                    If arrCTD_.Length > 0 Then
                        Dim arrDr__ = arrCTD_.CopyToDataTable().Select("isnull(maghichu,-1) = " & IIf(IsNullOrEmpty(dt_.Rows(j)("maghichu")), -1, dt_.Rows(j)("maghichu")))
                        If arrDr__.Length > 0 Then
                            g.DrawString(arrDr__(0)("ghichu").ToString, oHeader, Brushes.Black, New Rectangle(sngCotA1 + iWightMTDTNgtho * k, bChiuGoc * iChung2 + sngYDauTien, iWightMTDTNgtho, bChiuGoc), stFormat)
                            ' Numeric ghichu values are added up for the column total, and
                            ' non-numeric ones are drawn but skipped.
                            If IsNumeric(arrDr__(0)("ghichu").ToString) Then
                                iTotalNC = iTotalNC + CInt(arrDr__(0)("ghichu").ToString)
                            End If
                        End If
                    End If
                    iChung2 = iChung2 + 1
                Next
                If dt_.Rows.Count = 1 Then
                    iChung2 = iChung2 + 1
                End If
                ' The last two columns show no per-column total and are not summed. Their totals
                ' row carries the "TC :" label and the page sum instead. With 32 columns, columns
                ' 0 to 29 get their own totals.
                If k < (iSoCotA3 - 2) Then
                    g.DrawString(If(iTotalNC = 0, "", iTotalNC), oHeader, Brushes.Black, New Rectangle(sngCotA1 + iWightMTDTNgtho * k, bChiuGoc * iChung2 + sngYDauTien, iWightMTDTNgtho, bChiuGoc), stFormat)
                    ReDim Preserve arrNuocNhap(arrNuocNhap.Length)
                    arrNuocNhap(UBound(arrNuocNhap)) = iTotalNC
                End If
                iChungNhap = iChung2
                iChung2 = iChung2 + 1

                arrCTD_ = oDtTD_.Select("manhomtheodoi = 13 And (matheodoi Is null Or matheodoi = " & rTheoDoiAt("matheodoi") & ")")
                dt_ = oDicGhiChu(13)

                For j = 0 To dt_.Rows.Count - 1
                    If arrCTD_.Length > 0 Then
                        Dim arrDr__ = arrCTD_.CopyToDataTable().Select("isnull(maghichu,-1) = " & IIf(IsNullOrEmpty(dt_.Rows(j)("maghichu")), -1, dt_.Rows(j)("maghichu")))
                        If arrDr__.Length > 0 Then
                            g.DrawString(arrDr__(0)("ghichu").ToString, oHeader, Brushes.Black, New Rectangle(sngCotA1 + iWightMTDTNgtho * k, bChiuGoc * iChung2 + sngYDauTien, iWightMTDTNgtho, bChiuGoc), stFormat)
                            If IsNumeric(arrDr__(0)("ghichu").ToString) Then
                                iTotalXC = iTotalXC + CInt(arrDr__(0)("ghichu").ToString)
                            End If
                        End If
                    End If
                    iChung2 = iChung2 + 1
                Next
                If dt_.Rows.Count = 1 Then
                    iChung2 = iChung2 + 1
                End If
                If k < (iSoCotA3 - 2) Then
                    g.DrawString(If(iTotalXC = 0, "", iTotalXC), oHeader, Brushes.Black, New Rectangle(sngCotA1 + iWightMTDTNgtho * k, bChiuGoc * iChung2 + sngYDauTien, iWightMTDTNgtho, bChiuGoc), stFormat)
                    ReDim Preserve arrNuocXuat(arrNuocXuat.Length)
                    arrNuocXuat(UBound(arrNuocXuat)) = iTotalXC
                End If
                iChungXuat = iChung2
                ' Row for the group 12 total minus the group 13 total. Example: 500 and 300 give
                ' 200, and a difference of 0 is left blank.
                If chkHienNhapTruXuat.Checked = True Then
                    iChung2 = iChung2 + 1
                    g.DrawString(If(iTotalNC - iTotalXC = 0, "", iTotalNC - iTotalXC), oHeader, Brushes.Black, New Rectangle(sngCotA1 + iWightMTDTNgtho * k, bChiuGoc * iChung2 + sngYDauTien, iWightMTDTNgtho, bChiuGoc), stFormat)

                End If
                iChung2 = iChung2 + 1
                g.DrawString(rTheoDoiAt("xoaytro").ToString, oHeader, Brushes.Black, New Rectangle(sngCotA1 + iWightMTDTNgtho * k, bChiuGoc * iChung2 + sngYDauTien, iWightMTDTNgtho, bChiuGoc), stFormat)

                iChung2 = iChung2 + 1
                g.DrawString(rTheoDoiAt("chamsocdieuduong").ToString, oHeader, Brushes.Black, New Rectangle(sngCotA1 + iWightMTDTNgtho * k, bChiuGoc * iChung2 + sngYDauTien, iWightMTDTNgtho, bChiuGoc), stFormat)
                If chkTLHienCanThiepDDCS1.Checked = True Then
                    iChung2 = iChung2 + 1
                    g.DrawString(rTheoDoiAt("thuchienthuoc").ToString, oHeader, Brushes.Black, New Rectangle(sngCotA1 + iWightMTDTNgtho * k, bChiuGoc * iChung2 + sngYDauTien, iWightMTDTNgtho, bChiuGoc), stFormat)
                    iChung2 = iChung2 + 1
                    g.DrawString(rTheoDoiAt("thuchiencls").ToString, oHeader, Brushes.Black, New Rectangle(sngCotA1 + iWightMTDTNgtho * k, bChiuGoc * iChung2 + sngYDauTien, iWightMTDTNgtho, bChiuGoc), stFormat)
                    iChung2 = iChung2 + 1
                    g.DrawString(rTheoDoiAt("tuvangdsk").ToString, oHeader, Brushes.Black, New Rectangle(sngCotA1 + iWightMTDTNgtho * k, bChiuGoc * iChung2 + sngYDauTien, iWightMTDTNgtho, bChiuGoc), stFormat)
                    If Me.chkTLDDMoRong1.Checked = True Then
                        iChung2 = iChung2 + 1
                        g.DrawString(rTheoDoiAt("canthiepdd1").ToString, oHeader, Brushes.Black, New Rectangle(sngCotA1 + iWightMTDTNgtho * k, bChiuGoc * iChung2 + sngYDauTien, iWightMTDTNgtho, bChiuGoc), stFormat)
                    End If
                    If Me.chkTLDDMoRong2.Checked = True Then
                        iChung2 = iChung2 + 1
                        g.DrawString(rTheoDoiAt("canthiepdd2").ToString, oHeader, Brushes.Black, New Rectangle(sngCotA1 + iWightMTDTNgtho * k, bChiuGoc * iChung2 + sngYDauTien, iWightMTDTNgtho, bChiuGoc), stFormat)
                    End If
                End If
                iChung2 = iChung2 + 1
                ' Handover groups, where isnhombangiao is true. They are drawn the same way as the
                ' other groups, with group 27 hidden unless chkTLHienNhomBGCS1 is checked.
                For Each r In oDtNhomBangGiao.Rows
                    If Not r("isnhombangiao") Then Continue For
                    If Not chkTLHienNhomBGCS1.Checked AndAlso {27}.Contains(r("manhomtheodoi")) Then
                        Continue For
                    End If
                    If Not oDicGhiChu.ContainsKey(r("manhomtheodoi")) Then Continue For
                    arrCTD_ = oDtTD_.Select("manhomtheodoi = " & r("manhomtheodoi") &
                                          " AND (matheodoi is null Or matheodoi = " & rTheoDoiAt("matheodoi") & ")")
                    dt_ = oDicGhiChu(r("manhomtheodoi"))
                    If dt_.Rows.Count = 0 Then Continue For
                    For j = 0 To dt_.Rows.Count - 1
                        If arrCTD_.Length > 0 Then
                            Dim arrDr__ = arrCTD_.CopyToDataTable().Select("isnull(maghichu,-1) = " & IIf(IsNullOrEmpty(dt_.Rows(j)("maghichu")), -1, dt_.Rows(j)("maghichu")))
                            If arrDr__.Length > 0 Then
                                g.DrawString(arrDr__(0)("ghichu").ToString, oHeader, Brushes.Black, New Rectangle(sngCotA1 + iWightMTDTNgtho * k, bCachTren + bChiuGoc * iChung2 + sngYDauTien, iWightMTDTNgtho, bChiuGoc), stFormat)
                            End If
                        End If
                        iChung2 = iChung2 + 1
                    Next
                    If lstNhomChuThich.Contains(r("manhomtheodoi")) Then
                        If dt_.Rows.Count = 1 Then
                            iChung2 = iChung2 + 1
                        End If
                    End If
                Next

                ' The signature image goes in the row after the handover rows.
                iChung2 = iChung2 + 1

                ' The signature is drawn only when the row has a signature table and the tt = 1
                ' role's VaiKy is found in it through Rows.Find.
                If chkTLInTenDieuDuong.Checked = True Then
                    If oDtKySo IsNot Nothing AndAlso oTable IsNot Nothing Then
                        Dim dbRow As DataRow() = oDtKySo.Select("tt=1")
                        Dim DaCo As DataRow = Nothing
                        If dbRow.Length <> 0 Then
                            DaCo = oTable.Rows.Find(dbRow(0)("VaiKy").ToString)
                        End If
                        If DaCo IsNot Nothing Then
                            If DaCo("AnhChuKy") IsNot Nothing Then
                                HienAnhChuKy(g, DaCo("AnhChuKy"), sngCotA1 + iWightMTDTNgtho * k + 1, bChiuGoc * iChung2 + sngYDauTien, iWightMTDTNgtho, bChiuGoc, False)
                            End If
                        End If
                    End If
                    ' tennv is written in the band just above the footer, either as-is or through
                    ' TenDieuDuong, depending on chkHienHoTenDD.
                    g.DrawString(If(chkHienHoTenDD.Checked, rTheoDoiAt("tennv").ToString, TenDieuDuong(rTheoDoiAt("tennv").ToString)), oHeader, Brushes.Black, New Rectangle(sngCotA1 + iWightMTDTNgtho * k, oImg.Height - bChiuGoc + 10 - iDongHienThiGC, iWightMTDTNgtho, bChiuGoc), stFormat)
                End If


            End If
            ' The second-last column carries "TC :" on both totals rows, and the last column
            ' carries the sums. Example: per-column group 12 totals of 200, 0 and 150 print 350.
            If k = (iSoCotA3 - 2) Then
                g.DrawString("TC :", oHeader, Brushes.Black, New Rectangle(sngCotA1 + iWightMTDTNgtho * k, bChiuGoc * iChungNhap + sngYDauTien, iWightMTDTNgtho, bChiuGoc), stFormat)
            End If
            If k = (iSoCotA3 - 1) Then
                g.DrawString(arrNuocNhap.Sum.ToString, oHeader, Brushes.Black, New Rectangle(sngCotA1 + iWightMTDTNgtho * k, bChiuGoc * iChungNhap + sngYDauTien, iWightMTDTNgtho, bChiuGoc), stFormat)
            End If
            If k = (iSoCotA3 - 2) Then
                g.DrawString("TC :", oHeader, Brushes.Black, New Rectangle(sngCotA1 + iWightMTDTNgtho * k, bChiuGoc * iChungXuat + sngYDauTien, iWightMTDTNgtho, bChiuGoc), stFormat)
            End If
            If k = (iSoCotA3 - 1) Then
                g.DrawString(arrNuocXuat.Sum.ToString, oHeader, Brushes.Black, New Rectangle(sngCotA1 + iWightMTDTNgtho * k, bChiuGoc * iChungXuat + sngYDauTien, iWightMTDTNgtho, bChiuGoc), stFormat)
            End If
        Next 'iSoCotA3
        '==============================================================================
        stFormat = New StringFormat(StringFormatFlags.NoFontFallback Or StringFormatFlags.MeasureTrailingSpaces Or StringFormatFlags.NoWrap Or StringFormatFlags.NoClip)
        stFormat.Trimming = StringTrimming.None
        stFormat.Alignment = StringAlignment.Center
        stFormat.LineAlignment = StringAlignment.Center

        stFormat.LineAlignment = StringAlignment.Far
        stFormat.Alignment = StringAlignment.Center

        ' Line under row 0 across the full width, including the right column. The next line
        ' repeats it at iTopCD, which equals bChiuGoc.
        g.DrawLine(New Pen(System.Drawing.Brushes.Black, 0), 0, bChiuGoc, iW + CInt(WidthCD), bChiuGoc)
        g.DrawLine(New Pen(System.Drawing.Brushes.Black, 0), 0, iTopCD, iW, iTopCD)
        If chkTLMauCS1CSDangBang.Checked = True Then
            Dim iChung3 = 2 'BatDau
            Dim i3 As Integer = iChung3
            Dim ipPX1 = CInt(sngCotA1 / 4)
            Dim iPX3 = 3 * sngCotA1 / 4
            g.DrawString("Chỉ số sinh", New Font(oHeader.Name, oHeader.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, bCachTren + bChiuGoc * iChung3, ipPX1, bChiuGoc), stFormat)
            g.DrawString("Mạch (lần/phút)", oHeader, Brushes.Black, New Rectangle(ipPX1, bCachTren + bChiuGoc * iChung3, iPX3, bChiuGoc), stFormat)
            g.DrawLine(New Pen(System.Drawing.Brushes.Black, 0), 0, bCachTren + bChiuGoc * iChung3, oImg.Width - WidthCD, bCachTren + bChiuGoc * iChung3)
            iChung3 = iChung3 + 1
            ' The -15 pulls the second heading line up towards the first.
            g.DrawString("tồn, sinh trắc", New Font(oHeader.Name, oHeader.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, bCachTren + bChiuGoc * iChung3 - 15, ipPX1, bChiuGoc), stFormat)
            g.DrawString("Nhiệt độ (" & lblTLNhietDoDV.Text & ")", oHeader, Brushes.Black, New Rectangle(ipPX1, bCachTren + bChiuGoc * iChung3, iPX3, bChiuGoc), stFormat)
            g.DrawLine(New Pen(System.Drawing.Brushes.Black, 0), ipPX1, bCachTren + bChiuGoc * iChung3, oImg.Width - WidthCD, bCachTren + bChiuGoc * iChung3)
            iChung3 = iChung3 + 1
            g.DrawString("Huyết áp (mmHg) ", oHeader, Brushes.Black, New Rectangle(ipPX1, bCachTren + bChiuGoc * iChung3, iPX3, bChiuGoc), stFormat)
            g.DrawLine(New Pen(System.Drawing.Brushes.Black, 0), ipPX1, bCachTren + bChiuGoc * iChung3, oImg.Width - WidthCD, bCachTren + bChiuGoc * iChung3)
            iChung3 = iChung3 + 1
            g.DrawString("Nhịp thở (lần/phút) ", oHeader, Brushes.Black, New Rectangle(ipPX1, bCachTren + bChiuGoc * iChung3, iPX3, bChiuGoc), stFormat)
            g.DrawLine(New Pen(System.Drawing.Brushes.Black, 0), ipPX1, bCachTren + bChiuGoc * iChung3, oImg.Width - WidthCD, bCachTren + bChiuGoc * iChung3)
            iChung3 = iChung3 + 1
            g.DrawString("SpO2 (%) ", oHeader, Brushes.Black, New Rectangle(ipPX1, bCachTren + bChiuGoc * iChung3, iPX3, bChiuGoc), stFormat)
            g.DrawLine(New Pen(System.Drawing.Brushes.Black, 0), ipPX1, bCachTren + bChiuGoc * iChung3, oImg.Width - WidthCD, bCachTren + bChiuGoc * iChung3)
            iChung3 = iChung3 + 1
            g.DrawString("Cân nặng (kg) ", oHeader, Brushes.Black, New Rectangle(ipPX1, bCachTren + bChiuGoc * iChung3, iPX3, bChiuGoc), stFormat)
            g.DrawLine(New Pen(System.Drawing.Brushes.Black, 0), ipPX1, bCachTren + bChiuGoc * iChung3, oImg.Width - WidthCD, bCachTren + bChiuGoc * iChung3)
            iChung3 = iChung3 + 1
            g.DrawString("Chiều cao (cm) ", oHeader, Brushes.Black, New Rectangle(ipPX1, bCachTren + bChiuGoc * iChung3, iPX3, bChiuGoc), stFormat)
            g.DrawLine(New Pen(System.Drawing.Brushes.Black, 0), ipPX1, bCachTren + bChiuGoc * iChung3, oImg.Width - WidthCD, bCachTren + bChiuGoc * iChung3)
            iChung3 = iChung3 + 1
            g.DrawString("BMI ", oHeader, Brushes.Black, New Rectangle(ipPX1, bCachTren + bChiuGoc * iChung3, iPX3, bChiuGoc), stFormat)
            g.DrawLine(New Pen(System.Drawing.Brushes.Black, 0), ipPX1, bCachTren + bChiuGoc * iChung3, oImg.Width - WidthCD, bCachTren + bChiuGoc * iChung3)
            iChung3 = iChung3 + 1
            g.DrawLine(New Pen(System.Drawing.Brushes.Black, 0), 0, bCachTren + bChiuGoc * iChung3, oImg.Width - WidthCD, bCachTren + bChiuGoc * iChung3)
            ' Divider between the heading quarter and the labels, from row 2 to the row below the
            ' last label.
            g.DrawLine(New Pen(System.Drawing.Brushes.Black, 0), CSng(ipPX1), 2 * bChiuGoc, CSng(ipPX1), iChung3 * bChiuGoc)
        Else
            ' Chart mode: 9 values give 90 minor steps. On each tenth step a scale value is
            ' labelled and a black line drawn. Steps 11 and up in between get grey lines.
            Dim sEndCD As Integer = Math.Min(arrMachMin.Length, arrND.Length)
            oHeader = New Font(oHeader.Name, oHeader.Size, FontStyle.Regular)
            Dim ILCDoc As Integer = sEndCD * 10
            For iJ = 1 To ILCDoc
                If iJ Mod 10 = 0 Then
                    'Vẽ Key .
                    If arrSPO2(UBound(arrSPO2) - (iJ / 10) + 1) = 96 Then
                        g.FillRectangle(System.Drawing.Brushes.LightGray, New Rectangle(CInt(2), CInt(bChiuGoc * 2), CInt(sngCotA1 / 4 - 3), iHeightTable - 2))
                        g.DrawString(arrSPO2(UBound(arrSPO2) - (iJ / 10) + 1), New Font(oHeader.Name, oHeader.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, iTopCD + iJ * iTopKey - iBottomTable - (iHeightTable - bChiuGoc), sngCotA1 / 4, bChiuGoc), stFormat)

                    Else
                        g.DrawString(arrSPO2(UBound(arrSPO2) - (iJ / 10) + 1), oHeader, Brushes.Black, New Rectangle(0, iTopCD + iJ * iTopKey - iBottomTable - (iHeightTable - bChiuGoc), sngCotA1 / 4, bChiuGoc), stFormat)
                    End If

                    ' When the mach label is 60 (index 1, iJ = 80), the fill starts at 2 *
                    ' bChiuGoc + (80 - 20) * iTopKey, one band above that line, so it covers the
                    ' band between the 100 and 60 lines.
                    If arrMachMin(UBound(arrMachMin) - (iJ / 10) + 1) = 60 Then
                        g.FillRectangle(System.Drawing.Brushes.LightGray, New Rectangle(sngCotA1 / 4, CInt(bChiuGoc * 2 + ((iJ - 20) * iTopKey)), sngCotA1 / 4, iHeightTable))
                        g.DrawString(arrMachMin(UBound(arrMachMin) - (iJ / 10) + 1), New Font(oHeader.Name, oHeader.Size, FontStyle.Bold), Brushes.Black, New Rectangle(CInt(sngCotA1 / 4), iTopCD + iJ * iTopKey - iBottomTable - (iHeightTable - bChiuGoc), sngCotA1 / 4, bChiuGoc), stFormat)

                    Else
                        g.DrawString(arrMachMin(UBound(arrMachMin) - (iJ / 10) + 1), oHeader, Brushes.Black, New Rectangle(CInt(sngCotA1 / 4), iTopCD + iJ * iTopKey - iBottomTable - (iHeightTable - bChiuGoc), CInt(sngCotA1 / 4), bChiuGoc), stFormat)
                    End If


                    ' For the labels 60, 80 and 100 (iJ 70, 60 and 50), the band above each line
                    ' is shaded, so the third quarter is grey from the 120 line down to the 60
                    ' line.
                    If {60, 80, 100}.Contains(CInt(arrNhipTho(UBound(arrNhipTho) - (iJ / 10) + 1))) Then
                        g.FillRectangle(System.Drawing.Brushes.LightGray, New Rectangle(sngCotA1 / 2, CInt(bChiuGoc * 2 + ((iJ - 20) * iTopKey)), sngCotA1 / 4, iHeightTable))
                        g.DrawString(arrNhipTho(UBound(arrNhipTho) - (iJ / 10) + 1), New Font(oHeader.Name, oHeader.Size, FontStyle.Bold), Brushes.Black, New Rectangle(CInt(sngCotA1 / 2), iTopCD + iJ * iTopKey - iBottomTable - (iHeightTable - bChiuGoc), sngCotA1 / 4, bChiuGoc), stFormat)
                    Else
                        g.DrawString(arrNhipTho(UBound(arrNhipTho) - (iJ / 10) + 1), oHeader, Brushes.Black, New Rectangle(CInt(sngCotA1 / 2), iTopCD + iJ * iTopKey - iBottomTable - (iHeightTable - bChiuGoc), CInt(sngCotA1 / 4), bChiuGoc), stFormat)
                    End If

                    g.DrawString(arrND(UBound(arrND) - (iJ / 10) + 1), oHeader, Brushes.Black, New Rectangle(CInt(sngCotA1 * 3 / 4), iTopCD + iJ * iTopKey - iBottomTable - (iHeightTable - bChiuGoc), CInt(sngCotA1 / 4), bChiuGoc), stFormat)
                    ' Major line y is iTopCD + iTopKey * iJ - (iHeightTable - bChiuGoc). For
                    ' bChiuGoc = 40, iJ = 10 gives ≈ 80, the top of the chart, and iJ = 90 gives ≈
                    ' 548, the bottom.
                    g.DrawLine(New Pen(System.Drawing.Brushes.Black, 0), 0, iTopCD + ((iTopKey * iJ)) - (iHeightTable - bChiuGoc), iW, iTopCD + ((iTopKey * iJ)) - (iHeightTable - bChiuGoc))

                Else
                    If iJ >= 11 Then
                        g.DrawLine(New Pen(Color.FromArgb(150, 150, 150), 0), sngCotA1, iTopCD + ((iTopKey * iJ)) - (iHeightTable - bChiuGoc), iW, iTopCD + ((iTopKey * iJ)) - (iHeightTable - bChiuGoc))
                    End If

                End If
            Next 'iJ
            ' Three grey dividers split the header column into four quarters, down to just past
            ' the eighth band.
            For iJ = 1 To 3
                g.DrawLine(New Pen(Color.FromArgb(150, 150, 150), 0), (iJ * sngCotA1 / 4), 0, (iJ * sngCotA1 / 4), iHeightTable * 8 + (bChiuGoc * 2) + 4)
            Next
            stFormat.LineAlignment = StringAlignment.Center
            ' The last open mach segment is pushed so it gets drawn too.
            ReDim Preserve arrMauTTrie(arrMauTTrie.Length)
            arrMauTTrie(UBound(arrMauTTrie)) = arrPTuVeMTri
            'Vẽ điểm đánh mạch .
            For Each arrPTuVeMTri In arrMauTTrie
                If arrPTuVeMTri.Length > 0 Then
                    bMauChuTruong.Color = MauMach
                    bMauChuTruong.DashStyle = DashStyle.Dash
                    ' A segment with a single point is padded with a copy of that point, since
                    ' DrawLines needs at least two points.
                    If arrPTuVeMTri.Length = 1 Then
                        ReDim Preserve arrPTuVeMTri(arrPTuVeMTri.Length)
                        arrPTuVeMTri(arrPTuVeMTri.Length - 1) = arrPTuVeMTri(arrPTuVeMTri.Length - 2)
                    End If
                    g.DrawLines(bMauChuTruong, arrPTuVeMTri)
                End If
            Next
            '----------------------------------------
            ReDim Preserve arrMauDTamU(arrMauDTamU.Length)
            arrMauDTamU(UBound(arrMauDTamU)) = arrPTuVeDTamU
            For Each arrPTuVeDTamU In arrMauDTamU
                If arrPTuVeDTamU.Length > 0 Then
                    bMauChuTruong.Color = MauND
                    ' nhietdo is drawn solid and spo2 dotted, while mach was dashed.
                    bMauChuTruong.DashStyle = DashStyle.Solid
                    If arrPTuVeDTamU.Length = 1 Then
                        ReDim Preserve arrPTuVeDTamU(arrPTuVeDTamU.Length)
                        arrPTuVeDTamU(arrPTuVeDTamU.Length - 1) = arrPTuVeDTamU(arrPTuVeDTamU.Length - 2)
                    End If
                    g.DrawLines(bMauChuTruong, arrPTuVeDTamU)
                End If
            Next
            ReDim Preserve arrMauSPO2(arrMauSPO2.Length)
            arrMauSPO2(UBound(arrMauSPO2)) = arrPTuVeSPO2
            For Each arrPTuVeSPO2 In arrMauSPO2
                If arrPTuVeSPO2.Length > 0 Then
                    bMauChuTruong.Color = MauSPO2
                    bMauChuTruong.DashStyle = DashStyle.Dot
                    If arrPTuVeSPO2.Length = 1 Then
                        ReDim Preserve arrPTuVeSPO2(arrPTuVeSPO2.Length)
                        arrPTuVeSPO2(arrPTuVeSPO2.Length - 1) = arrPTuVeSPO2(arrPTuVeSPO2.Length - 2)
                    End If
                    g.DrawLines(bMauChuTruong, arrPTuVeSPO2)
                End If
            Next
        End If

        stFormat.LineAlignment = StringAlignment.Center
        stFormat.Alignment = StringAlignment.Center
        If chkTLMauCS1CSDangBang.Checked = True Then
            'Vẽ ngày giờ mạch huyết áp nhiệt độ theo ngày giờ
            '1 Ngày
            g.DrawString("Ngày", New Font(oHeader.Name, oHeader.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, bCachTren + bChiuGoc * 0, sngCotA1, bChiuGoc), stFormat)
            '1 Giờ
            g.DrawString("Giờ", New Font(oHeader.Name, oHeader.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, bCachTren + bChiuGoc * 1, sngCotA1, bChiuGoc), stFormat)
        Else
            ' Chart mode puts the four header quarters' titles in row 0, from the label controls,
            ' in the scale order spo2, mach, huyetap, nhietdo.
            g.DrawString(lblTLSPO2TD.Text, New Font(oHeader.Name, oHeader.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, bCachTren + bChiuGoc * 0, CInt(sngCotA1 / 4), bChiuGoc), stFormat)
            g.DrawString(lblTLMachTD.Text, New Font(oHeader.Name, oHeader.Size, FontStyle.Bold), Brushes.Black, New Rectangle(CInt(sngCotA1 / 4), bCachTren + bChiuGoc * 0, CInt(sngCotA1 / 4), bChiuGoc), stFormat)
            g.DrawString(lblTLHuyetApTD.Text, New Font(oHeader.Name, oHeader.Size, FontStyle.Bold), Brushes.Black, New Rectangle(CInt(sngCotA1 * 2 / 4), bCachTren + bChiuGoc * 0, CInt(sngCotA1 / 4), bChiuGoc), stFormat)
            g.DrawString(lblTLNhietDoTD.Text, New Font(oHeader.Name, oHeader.Size, FontStyle.Bold), Brushes.Black, New Rectangle(CInt(sngCotA1 * 3 / 4), bCachTren + bChiuGoc * 0, CInt(sngCotA1 / 4), bChiuGoc), stFormat)
        End If
        ' Heading of the right column, in row 0.
        g.DrawString(sCD, New Font(oHeader.Name, oHeader.Size, FontStyle.Bold), Brushes.Black, New Rectangle(iW, bCachTren + bChiuGoc * 0, WidthCD, bChiuGoc), stFormat)

        '1 Chẩn đoán điều dưỡng.
        stFormat.Alignment = StringAlignment.Near

        'Ghi chú
        If chkTLInDamCS1.Checked = True Then oHeader = New Font(oHeader.Name, oHeader.Size, FontStyle.Bold)
        ' Left label counter. It must mirror iChung2 step by step; iStart1 marks where each
        ' block's quarter divider starts.
        Dim iChung4 As Integer = 0
        Dim iStart1 As Integer = 0
        Dim dtNhom_ As DataTable = Nothing
        For Each r In oDtNhomBangGiao.Rows
            Dim manhom_ As Integer = r("manhomtheodoi")
            If manhom_ < 2 Then
                Continue For
            End If
            If r("isnhombangiao") Then Continue For
            If chkTLHienNhomBGCS1.Checked Then
                If {12, 13}.Contains(r("manhomtheodoi")) Then
                    Continue For
                End If
            Else
                If {12, 13, 27}.Contains(r("manhomtheodoi")) Then
                    Continue For
                End If
            End If
            If Not oDicGhiChu.ContainsKey(manhom_) Then Continue For
            Dim sTen1 = ""
            Dim sTen2 = ""
            Dim arrGhiChu_ = GetLineText(r("tennhomtheodoi").ToString, New Font(oHeader.Name, oHeader.Size, FontStyle.Bold), CInt(sngCotA1 / 4) - 4, -1)
            If arrGhiChu_.Count > 0 Then sTen1 = arrGhiChu_(0)
            If arrGhiChu_.Count > 1 Then
                sTen2 = arrGhiChu_(1)
                lstNhomChuThich.Add(manhom_)
            End If
            dtNhom_ = oDicGhiChu(manhom_)
            If dtNhom_.Rows.Count = 0 Then Continue For
            g.DrawString(sTen1.ToString, New Font(oHeader.Name, oHeader.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, bChiuGoc * iChung4 + sngYDauTien, sngCotA1, bChiuGoc), stFormat)
            If lstNhomChuThich.Contains(manhom_) Then
                ' The second name line goes one row lower, pulled up by 15 and offset by
                ' bCachTren.
                g.DrawString(sTen2, New Font(oHeader.Name, oHeader.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, bCachTren + bChiuGoc * (iChung4 + 1) - 15 + sngYDauTien, sngCotA1, bChiuGoc), stFormat)
            End If
            For j = 0 To dtNhom_.Rows.Count - 1
                g.DrawString(dtNhom_(j)("tenghichu").ToString, oHeader, Brushes.Black, New Rectangle(CInt(sngCotA1 / 4), bChiuGoc * iChung4 + sngYDauTien, CInt(sngCotA1 * 3 / 4), bChiuGoc), stFormat)
                g.DrawLine(New Pen(Brushes.Black, 0), sngCotA1 / 4, bChiuGoc * iChung4 + sngYDauTien, iW, sngYDauTien + bChiuGoc * iChung4)
                iChung4 = iChung4 + 1
            Next
            If lstNhomChuThich.Contains(manhom_) AndAlso dtNhom_.Rows.Count = 1 Then
                g.DrawString("", oHeader, Brushes.Black, New Rectangle(CInt(sngCotA1 / 4), bChiuGoc * iChung4 + sngYDauTien, CInt(sngCotA1 * 3 / 4), bChiuGoc), stFormat)
                g.DrawLine(New Pen(Brushes.Black, 0), sngCotA1 / 4, bChiuGoc * iChung4 + sngYDauTien, iW, sngYDauTien + bChiuGoc * iChung4)
                iChung4 = iChung4 + 1
            End If
            g.DrawLine(New Pen(System.Drawing.Brushes.Black, 0), 0, bChiuGoc * iChung4 + sngYDauTien, iW, sngYDauTien + bChiuGoc * iChung4)
            ' The quarter divider starts at sngYDauTien for every group, so the later lines cover
            ' the earlier ones.
            g.DrawLine(New Pen(System.Drawing.Brushes.Black, 0), sngCotA1 / 4, sngYDauTien, sngCotA1 / 4, iChung4 * bChiuGoc + sngYDauTien)
        Next
        If oDicGhiChu.ContainsKey(0) Then
            dtNhom_ = oDicGhiChu(0)
            For j = 0 To dtNhom_.Rows.Count - 1
                g.DrawString(dtNhom_(j)("tenghichu").ToString, oHeader, Brushes.Black, New Rectangle(0, bChiuGoc * iChung4 + sngYDauTien, sngCotA1, bChiuGoc), stFormat)
                g.DrawLine(New Pen(Brushes.Black, 0), 0, bChiuGoc * iChung4 + sngYDauTien, iW, sngYDauTien + bChiuGoc * iChung4)
                iChung4 = iChung4 + 1
            Next
        End If

        g.DrawLine(New Pen(Brushes.Black, 0), 0, bChiuGoc * iChung4 + sngYDauTien, iW, sngYDauTien + bChiuGoc * iChung4)
        '=========================================================
        iStart1 = iChung4
        stFormat.Alignment = StringAlignment.Center
        g.DrawString("NƯỚC", oHeader, Brushes.Black, New Rectangle(0, bChiuGoc * iChung4 + sngYDauTien, CInt(sngCotA1 / 4), bChiuGoc), stFormat)
        g.DrawString("NHẬP", oHeader, Brushes.Black, New Rectangle(0, bChiuGoc * (iChung4 + 1) + sngYDauTien, CInt(sngCotA1 / 4), bChiuGoc), stFormat)

        dtNhom_ = oDicGhiChu(12)
        stFormat.Alignment = StringAlignment.Near
        For j = 0 To dtNhom_.Rows.Count - 1
            g.DrawString(dtNhom_(j)("tenghichu").ToString, oHeader, Brushes.Black, New Rectangle(CInt(sngCotA1 / 4), bChiuGoc * iChung4 + sngYDauTien, CInt(sngCotA1 * 3 / 4), bChiuGoc), stFormat)
            g.DrawLine(New Pen(Brushes.Black, 0), sngCotA1 / 4, bChiuGoc * iChung4 + sngYDauTien, iW, sngYDauTien + bChiuGoc * iChung4)
            iChung4 = iChung4 + 1
        Next
        If dtNhom_.Rows.Count = 1 Then
            g.DrawString("", oHeader, Brushes.Black, New Rectangle(CInt(sngCotA1 / 4), bChiuGoc * iChung4 + sngYDauTien, CInt(sngCotA1 * 3 / 4), bChiuGoc), stFormat)
            g.DrawLine(New Pen(Brushes.Black, 0), sngCotA1 / 4, bChiuGoc * iChung4 + sngYDauTien, iW, sngYDauTien + bChiuGoc * iChung4)
            iChung4 = iChung4 + 1
        End If
        g.DrawLine(New Pen(System.Drawing.Brushes.Black, 0), 0, bChiuGoc * iChung4 + sngYDauTien, iW, sngYDauTien + bChiuGoc * iChung4)
        g.DrawLine(New Pen(System.Drawing.Brushes.Black, 0), sngCotA1 / 4, sngYDauTien + iStart1 * bChiuGoc, sngCotA1 / 4, iChung4 * bChiuGoc + sngYDauTien)


        ' The totals caption sits on row iChung4, the same row as iChungNhap in the columns, then
        ' the counter steps past it.
        g.DrawString("TỔNG NHẬP", New Font(oHeader.Name, oHeader.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, bChiuGoc * iChung4 + sngYDauTien, sngCotA1, bChiuGoc), stFormat)
        iChung4 = iChung4 + 1
        iStart1 = iChung4
        stFormat.Alignment = StringAlignment.Center
        g.DrawLine(New Pen(System.Drawing.Brushes.Black, 0), 0, bChiuGoc * iChung4 + sngYDauTien, iW, sngYDauTien + bChiuGoc * iChung4)

        ' Group 13 is laid out like group 12.
        g.DrawString("NƯỚC", oHeader, Brushes.Black, New Rectangle(0, bChiuGoc * iChung4 + sngYDauTien, CInt(sngCotA1 / 4), bChiuGoc), stFormat)
        g.DrawString("XUẤT", oHeader, Brushes.Black, New Rectangle(0, bChiuGoc * (iChung4 + 1) + sngYDauTien, CInt(sngCotA1 / 4), bChiuGoc), stFormat)
        dtNhom_ = oDicGhiChu(13)
        stFormat.Alignment = StringAlignment.Near
        For j = 0 To dtNhom_.Rows.Count - 1
            g.DrawString(dtNhom_(j)("tenghichu").ToString, oHeader, Brushes.Black, New Rectangle(CInt(sngCotA1 / 4), bChiuGoc * iChung4 + sngYDauTien, CInt(sngCotA1 * 3 / 4), bChiuGoc), stFormat)
            g.DrawLine(New Pen(Brushes.Black, 0), sngCotA1 / 4, bChiuGoc * iChung4 + sngYDauTien, iW, sngYDauTien + bChiuGoc * iChung4)
            iChung4 = iChung4 + 1
        Next
        If dtNhom_.Rows.Count = 1 Then
            g.DrawString("", oHeader, Brushes.Black, New Rectangle(CInt(sngCotA1 / 4), bChiuGoc * iChung4 + sngYDauTien, CInt(sngCotA1 * 3 / 4), bChiuGoc), stFormat)
            g.DrawLine(New Pen(Brushes.Black, 0), sngCotA1 / 4, bChiuGoc * iChung4 + sngYDauTien, iW, sngYDauTien + bChiuGoc * iChung4)
            iChung4 = iChung4 + 1
        End If
        g.DrawLine(New Pen(System.Drawing.Brushes.Black, 0), 0, bChiuGoc * iChung4 + sngYDauTien, iW, sngYDauTien + bChiuGoc * iChung4)
        g.DrawLine(New Pen(System.Drawing.Brushes.Black, 0), sngCotA1 / 4, sngYDauTien + iStart1 * bChiuGoc, sngCotA1 / 4, iChung4 * bChiuGoc + sngYDauTien)
        ' The caption is drawn without stepping, so this row matches iChungXuat.
        g.DrawString("TỔNG XUẤT", New Font(oHeader.Name, oHeader.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, bChiuGoc * iChung4 + sngYDauTien, sngCotA1, bChiuGoc), stFormat)
        g.DrawLine(New Pen(System.Drawing.Brushes.Black, 0), 0, bChiuGoc * iChung4 + sngYDauTien, iW, sngYDauTien + bChiuGoc * iChung4)
        If chkHienNhapTruXuat.Checked = True Then
            iChung4 = iChung4 + 1
            g.DrawString("BILAN = TỔNG NHẬP - TỔNG XUẤT", New Font(oHeader.Name, oHeader.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, bChiuGoc * iChung4 + sngYDauTien, sngCotA1, bChiuGoc), stFormat)

            g.DrawLine(New Pen(System.Drawing.Brushes.Black, 0), 0, bChiuGoc * iChung4 + sngYDauTien, iW, sngYDauTien + bChiuGoc * iChung4)

        End If
        iChung4 = iChung4 + 1
        g.DrawString("XOAY TRỞ NB: (N, P, T), TỰ DO (TD)", New Font(oHeader.Name, oHeader.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, bChiuGoc * iChung4 + sngYDauTien, sngCotA1, bChiuGoc), stFormat)
        g.DrawLine(New Pen(System.Drawing.Brushes.Black, 0), 0, bChiuGoc * iChung4 + sngYDauTien, iW, sngYDauTien + bChiuGoc * iChung4)
        iChung4 = iChung4 + 1
        g.DrawString("CHĂM SÓC ĐIỀU DƯỠNG", New Font(oHeader.Name, oHeader.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, bChiuGoc * iChung4 + sngYDauTien, sngCotA1, bChiuGoc), stFormat)
        g.DrawLine(New Pen(System.Drawing.Brushes.Black, 0), 0, bChiuGoc * iChung4 + sngYDauTien, iW, sngYDauTien + bChiuGoc * iChung4)
        If Me.chkTLHienCanThiepDDCS1.Checked = True Then
            iChung4 = iChung4 + 1
            g.DrawString(txtTLTenThucHienCD.Text.ToUpper, New Font(oHeader.Name, oHeader.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, bChiuGoc * iChung4 + sngYDauTien, sngCotA1, bChiuGoc), stFormat)
            g.DrawLine(New Pen(System.Drawing.Brushes.Black, 0), 0, bChiuGoc * iChung4 + sngYDauTien, iW, sngYDauTien + bChiuGoc * iChung4)
            'CLS
            iChung4 = iChung4 + 1
            g.DrawString(txtTLTenThucHienCLS.Text.ToUpper, New Font(oHeader.Name, oHeader.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, bChiuGoc * iChung4 + sngYDauTien, sngCotA1, bChiuGoc), stFormat)
            g.DrawLine(New Pen(System.Drawing.Brushes.Black, 0), 0, bChiuGoc * iChung4 + sngYDauTien, iW, sngYDauTien + bChiuGoc * iChung4)
            'TV
            iChung4 = iChung4 + 1
            g.DrawString(txtTLTenThucHienTV.Text.ToUpper, New Font(oHeader.Name, oHeader.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, bChiuGoc * iChung4 + sngYDauTien, sngCotA1, bChiuGoc), stFormat)
            g.DrawLine(New Pen(System.Drawing.Brushes.Black, 0), 0, bChiuGoc * iChung4 + sngYDauTien, iW, sngYDauTien + bChiuGoc * iChung4)
            'DDMORONG 1 
            If Me.chkTLDDMoRong1.Checked = True Then
                iChung4 = iChung4 + 1
                g.DrawString(txtTLTenCDMoRong1.Text.ToUpper, New Font(oHeader.Name, oHeader.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, bChiuGoc * iChung4 + sngYDauTien, sngCotA1, bChiuGoc), stFormat)
                g.DrawLine(New Pen(System.Drawing.Brushes.Black, 0), 0, bChiuGoc * iChung4 + sngYDauTien, iW, sngYDauTien + bChiuGoc * iChung4)
            End If
            'DDMoRong2
            If Me.chkTLDDMoRong2.Checked = True Then
                iChung4 = iChung4 + 1
                g.DrawString(txtTLTenCDMoRong2.Text.ToUpper, New Font(oHeader.Name, oHeader.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, bChiuGoc * iChung4 + sngYDauTien, sngCotA1, bChiuGoc), stFormat)
                g.DrawLine(New Pen(System.Drawing.Brushes.Black, 0), 0, bChiuGoc * iChung4 + sngYDauTien, iW, sngYDauTien + bChiuGoc * iChung4)
            End If
        End If
        iChung4 = iChung4 + 1
        g.DrawLine(New Pen(System.Drawing.Brushes.Black, 0), 0, bChiuGoc * iChung4 + sngYDauTien, iW, sngYDauTien + bChiuGoc * iChung4)
        iStart1 = iChung4

        For Each r In oDtNhomBangGiao.Rows
            Dim manhom_ As Integer = r("manhomtheodoi")
            If manhom_ < 2 Then
                Continue For
            End If
            If Not r("isnhombangiao") Then Continue For
            If chkTLHienNhomBGCS1.Checked Then
                If {12, 13}.Contains(manhom_) Then
                    Continue For
                End If
            Else
                If {12, 13, 27}.Contains(manhom_) Then
                    Continue For
                End If
            End If
            If Not oDicGhiChu.ContainsKey(manhom_) Then Continue For
            Dim sTen1 = ""
            Dim sTen2 = ""
            Dim arrGhiChu__ = GetLineText(r("tennhomtheodoi").ToString, New Font(oHeader.Name, oHeader.Size, FontStyle.Bold), CInt(sngCotA1 / 4) - 4, -1)
            If arrGhiChu__.Count > 0 Then sTen1 = arrGhiChu__(0)
            If arrGhiChu__.Count > 1 Then
                sTen2 = arrGhiChu__(1)
                lstNhomChuThich.Add(manhom_)
            End If
            dtNhom_ = oDicGhiChu(manhom_)
            If dtNhom_.Rows.Count = 0 Then Continue For
            g.DrawString(sTen1.ToString, New Font(oHeader.Name, oHeader.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, bChiuGoc * iChung4 + sngYDauTien, sngCotA1, bChiuGoc), stFormat)
            If lstNhomChuThich.Contains(manhom_) Then
                g.DrawString(sTen2, New Font(oHeader.Name, oHeader.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, bCachTren + bChiuGoc * (iChung4 + 1) - 15 + sngYDauTien, sngCotA1, bChiuGoc), stFormat)
            End If
            For j = 0 To dtNhom_.Rows.Count - 1
                g.DrawString(dtNhom_(j)("tenghichu").ToString, oHeader, Brushes.Black, New Rectangle(CInt(sngCotA1 / 4), bChiuGoc * iChung4 + sngYDauTien, CInt(sngCotA1 * 3 / 4), bChiuGoc), stFormat)
                g.DrawLine(New Pen(Brushes.Black, 0), sngCotA1 / 4, bChiuGoc * iChung4 + sngYDauTien, iW, sngYDauTien + bChiuGoc * iChung4)
                iChung4 = iChung4 + 1
            Next
            If lstNhomChuThich.Contains(manhom_) AndAlso dtNhom_.Rows.Count = 1 Then
                g.DrawString("", oHeader, Brushes.Black, New Rectangle(CInt(sngCotA1 / 4), bChiuGoc * iChung4 + sngYDauTien, CInt(sngCotA1 * 3 / 4), bChiuGoc), stFormat)
                g.DrawLine(New Pen(Brushes.Black, 0), sngCotA1 / 4, bChiuGoc * iChung4 + sngYDauTien, iW, sngYDauTien + bChiuGoc * iChung4)
                iChung4 = iChung4 + 1
            End If
            g.DrawLine(New Pen(System.Drawing.Brushes.Black, 0), 0, bChiuGoc * iChung4 + sngYDauTien, iW, sngYDauTien + bChiuGoc * iChung4)
            g.DrawLine(New Pen(System.Drawing.Brushes.Black, 0), sngCotA1 / 4, sngYDauTien + iStart1 * bChiuGoc, sngCotA1 / 4, iChung4 * bChiuGoc + sngYDauTien)
        Next

        ' The caption lands on the row after the handover labels.
        g.DrawString("TÊN ĐIỀU DƯỠNG", New Font(oHeader.Name, oHeader.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, bChiuGoc * iChung4 + sngYDauTien, sngCotA1, bChiuGoc), stFormat)
        oHeader = New Font(oHeader.Name, oHeader.Size, FontStyle.Regular)
        Dim dtChanDoanDD_ = NapChanDoanDD(ucHC.LrMaKCB, iNgay, iDenNgay, WidthCD, oDtDS, oDtTD_, oHeader, 1)

        ' The page number is iBatDau / iSoCotA3 + 1; for example, iBatDau 64 with 32 columns gives
        ' page 3.
        VeChanDoanDD(dtChanDoanDD_, g, oHeader, stFormat, iW, oImg.Height, WidthCD, bChiuGoc, bChiuGoc, iBatDau / iSoCotA3 + 1, 1)

        If Not iDongHienThiGC = 0 Then
            stFormat.Alignment = StringAlignment.Near
            g.DrawLine(New Pen(Brushes.Black, 0), 0, oImg.Height - iDongHienThiGC, oImg.Width - WidthCD, oImg.Height - iDongHienThiGC)
            g.DrawString(lblTLGhiChu.Text, oHeader, Brushes.Black, New Rectangle(0, bCachTren + oImg.Height - iDongHienThiGC, oImg.Width, bChiuGoc), stFormat)
        End If

        ' The pen and the Graphics are disposed here. The bitmap is not, because it is passed to
        ' SetAnh and also returned.
        bMauChuTruong.Dispose()
        g.Dispose()
        bInNgang = True
        SetAnh(oImg)
        Return oImg

    End Function
#End Region

End Class

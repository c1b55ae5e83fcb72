' Renders one page of a monitoring sheet as a bitmap: a left label column, one data column per row
' of oDtDS starting at iBatDau, and a right strip whose contents come from NapChanDoanDD and
' VeChanDoanDD. First it builds signature images per data row and a dictionary of distinct note
' lines per group from oDtTD_, which fixes the bitmap height. It then draws each data column top
' to bottom with a row counter, and afterwards draws the matching row labels with a second
' counter. Both passes must walk the same row sequence, or values land beside the wrong labels.
' The finished bitmap is passed to SetAnh and also returned.
Imports LrComponents
Imports LrEnums
Imports LrHelpersKySo
Imports LrHelpersNoiTru
Imports LrPhieuKham
Imports LrSystem
Imports LrSystem30
Imports LrSystemCore
Imports LrHelperCore

Partial Public Class frmPhieuTheoDoiCNS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' iBatDau is the index in oDtDS of the first row shown on this page; oDtTD_ holds the note
    ''' rows keyed by manhomtheodoi, maghichu and matheodoi.
    ''' </summary>
    Private Function VeBieuDo6(ByVal iBatDau As Integer, ByVal oDtDS As DataTable, oDtTD_ As DataTable, bTrangDau As Boolean) As Bitmap
        ' this ds col merge
        Dim aDsCotMerge() As DataTable = {}
        Dim oDsCot As DataTable = Nothing
        ' The interpolation hole holds the constant 5, so the query always filters idphieu = 5; a
        ' blank cotky falls back to '_TrinhKy_' followed by the trimmed mavai.
        Dim sSqlDSVK = $"Select thutuht tt,(Case When ((cotky Is Null)Or(cotky=N'')) Then N'_TrinhKy_'+LTrim(mavai) Else cotky End)VaiKy From kyso_mauphieuct Where idphieu={5} Order By thutuht"
        Dim _dtDSVK As DataTable = duLieuLamViec_.LayBangDL(sSqlDSVK)

        For Each oRow As DataRow In oDtDS.Rows
            ' The array grows on every row, even when no image is loaded, so positions stay
            ' aligned with oDtDS rows.
            ReDim Preserve aDsCotMerge(UBound(aDsCotMerge) + 1)
            ' When iSuDungKySo_ is 0 or daky is empty, the slot stays Nothing and the signature
            ' step below is skipped for that column.
            If iSuDungKySo_ <> 0 AndAlso CStr(oRow("daky").ToString) <> "" Then
                aDsCotMerge(UBound(aDsCotMerge)) = LayAnhChuKy(CStr(oRow("daky").ToString))
            End If
        Next

        Dim sKhoangTrang As String = Space(1)
        ' xmau is the height of every grid row; all y positions are multiples of it, offset by
        ' iLBCao.
        Dim xmau As Single = CSng(LocBien(txtTLCaoDong.Text, Kieu.KieuSo, 40))
        Dim iLBCao As Single = CSng(LocBien(txtTLCachTren.Text, Kieu.KieuSo, 0))
        Dim xFont As New Font("BaoCao", CSng(LocBien(txtTLCoChu.Text, Kieu.KieuSo, 18)))
        ' The first label column is sized to fit the text "Theo dõi khác" plus 10 px; sub-labels
        ' start at this x.
        Dim iTLRongOCS2 As Single = TextRenderer.MeasureText("Theo dõi khác", xFont).Width + 10
        Dim iTLCotCDDientBien As Integer = CInt(LocBien(txtTLRongGCCS23.Text, Kieu.KieuSo, 165))
        ' Full label area width = first label column + sub-label column, never below 5. For
        ' example, 150 + 165 gives 315.
        Dim iTLRongOCS As Single = Math.Max(5.0F, iTLRongOCS2 + iTLCotCDDientBien)
        Dim iSoCotMau As Integer = CInt(LocBien(txtTLSoCotMau23.Text, Kieu.KieuSo, 16))
        Dim bytThangMerge As Integer
        ' The 20 fixed rows are date, time, two rows, eight measurement rows, five intervention
        ' rows, handover, and the signature and name rows; group note rows are added to this
        ' below.
        Dim iTongDong As Integer = 20
        Dim sTenBaoCao As String = "Chẩn đoán ĐD/Đánh"
        ' Width of the right-hand strip appended beyond the 936 px grid.
        Dim sngTLRong6 As Single = CSng(LocBien(txtTLRongCDDDCS23.Text, Kieu.KieuSo, 195))

        Dim idong As Integer = 0
        Dim odt As New DataTable
        odt.Columns.Add("dong", GetType(Integer))
        odt.Columns.Add("maghichu", GetType(Integer))
        odt.Columns.Add("tenghichu", GetType(String))

        Dim ngday As Date = Date.MinValue
        Dim ngaycuoi As Date = Date.MinValue
        Dim olstmatheodoi As New List(Of Integer)
        ' Collects the matheodoi of each column on this page, stopping early when oDtDS runs out.
        For i = 0 To iSoCotMau - 1
            If oDtDS.Rows.Count > 0 AndAlso i + iBatDau < oDtDS.Rows.Count Then
                Dim odr = oDtDS.Rows(i + iBatDau)
                olstmatheodoi.Add(CInt(odr("matheodoi")))
            End If
        Next
        ' ngday and ngaycuoi stay Date.MinValue when the page has no rows; otherwise they take the
        ' date of the first row carrying the first and last collected matheodoi, and they bound
        ' the NapChanDoanDD call.
        If olstmatheodoi.Count > 0 Then
            ngday = CDate(oDtDS.Select("matheodoi = " & olstmatheodoi(0))(0)("ngay"))
            ngaycuoi = CDate(oDtDS.Select("matheodoi = " & olstmatheodoi(olstmatheodoi.Count - 1))(0)("ngay"))
        End If


        ' Maps manhomtheodoi to a table of the distinct notes in that group; the dong column
        ' records the order of first appearance.
        Dim dic = New Dictionary(Of Integer, DataTable)
        Dim ohg As DataTable
        For Each odr In oDtTD_.Rows
            If IsNullOrEmpty(odr("manhomtheodoi").ToString()) Then Continue For
            ' Groups 0, 1, 12 and 13 get no note rows on this sheet.
            If {0, 1, 12, 13}.Contains(odr("manhomtheodoi")) Then Continue For
            If IsNullOrEmpty(odr("maghichu")) Then
                'Tớ note nhóm theo đôi
                ' The item without maghichu is also listed only once per group, after any item
                ' already seen.
                If dic.ContainsKey(odr("manhomtheodoi")) Then
                    ohg = dic(odr("manhomtheodoi"))
                    ' Checks for an existing row with a null key, so a group keeps at most one
                    ' null-key row.
                    If ohg.Select("maghichu is null").Length = 0 Then
                        ohg.Rows.Add(ohg.Rows.Count, odr("maghichu"), odr("tenghichu"))
                    End If
                    Continue For
                End If
                ohg = odt.Clone()
                ohg.Rows.Add(ohg.Rows.Count, odr("maghichu"), odr("tenghichu"))
                dic.Add(odr("manhomtheodoi"), ohg)
                Continue For

            End If
            If dic.ContainsKey(odr("manhomtheodoi")) Then
                Dim dt = dic(odr("manhomtheodoi"))
                ' Adds a non-null maghichu only once per group, however many oDtTD_ rows repeat
                ' it.
                Dim ors = dt.Select("maghichu = " & odr("maghichu"))
                If ors.Length = 0 Then
                    dt.Rows.Add(dt.Rows.Count, odr("maghichu"), odr("tenghichu"))
                End If
            Else
                ' First sighting of a group: the fresh clone is empty, so the row is always added
                ' before the table is stored.
                ohg = odt.Clone()
                Dim ors = ohg.Select("maghichu = " & odr("maghichu"))
                If ors.Length = 0 Then
                    ohg.Rows.Add(ohg.Rows.Count, odr("maghichu"), odr("tenghichu"))
                End If

                dic.Add(odr("manhomtheodoi"), ohg)
            End If

        Next

        ' Only keys 0 to 14 add rows to the height. Each note is one row, and groups 6, 7 and 9
        ' with a single note get one spare row, because their labels are drawn on two lines.
        For i = 0 To 14
            If dic.ContainsKey(i) Then
                iTongDong += dic(i).Rows.Count
                If {6, 7, 9}.Contains(i) Then
                    If dic(i).Rows.Count = 1 Then
                        iTongDong += 1
                    End If
                End If
            End If

        Next

        Dim iThemDongGhiChu As Integer = 0
        ' Reserves one extra row of height for the footer note when the checkbox is ticked.
        If chkTLHienGhiChu.Checked Then iThemDongGhiChu = xmau
        pnHienThi.Width = 936
        pnHienThi.Height = 566
        ' Example: 30 rows of 40 px plus a 40 px footer gives 1240 px of height; the width is 936
        ' plus the strip width.
        Dim bmO As New Bitmap(pnHienThi.Width + CInt(sngTLRong6), CInt(iTongDong * xmau) + iThemDongGhiChu)
        Dim grO As Graphics = Graphics.FromImage(bmO)
        grO.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

        grO.Clear(Color.White)
        grO.DrawRectangle(New Pen(Brushes.Black, 2), New Rectangle(1, 1, bmO.Width - 2, bmO.Height - 2))
        ' Data column width. For example, (936 − 315) / 16 = 38.8125 px.
        Dim bWidthO = (pnHienThi.Width - iTLRongOCS) / iSoCotMau
        ' Counts how many consecutive columns share one date, so the date label can span all of
        ' them.
        Dim ibatdau2 = 1
        Dim oFormat As StringFormat = New StringFormat(CType(StringFormatFlags.NoFontFallback _
           Or StringFormatFlags.MeasureTrailingSpaces Or StringFormatFlags.NoClip,
StringFormatFlags)) With {.Trimming = StringTrimming.Character, .Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
        Dim _aPnle_Xanh As New Pen(Brushes.Blue, 2)
        For j = 0 To iSoCotMau - 1
            Dim veo = True
            ' veo is always True, so this tests whether column j has the same day as the previous
            ' row. If so, the divider starts one row down, leaving the date cell merged. Column 0
            ' never merges, even with the previous page.
            If veo = (j > 0 AndAlso oDtDS.Rows.Count > 0 AndAlso j + iBatDau < oDtDS.Rows.Count AndAlso j + iBatDau > 0 AndAlso CDate(oDtDS.Rows(j + iBatDau)("ngay")).ToString("yyyyMMdd") = CDate(oDtDS.Rows(j + iBatDau - 1)("ngay")).ToString("yyyyMMdd")) Then
                grO.DrawLine(New Pen(Color.FromArgb(150, 150, 150), 0), iTLRongOCS + bWidthO * (j), xmau, iTLRongOCS + bWidthO * (j), bmO.Height - iThemDongGhiChu)
                ibatdau2 += 1
            Else
                grO.DrawLine(New Pen(Color.FromArgb(150, 150, 150), 0), iTLRongOCS + bWidthO * (j), 0, iTLRongOCS + bWidthO * (j), bmO.Height - iThemDongGhiChu)
            End If

            If oDtDS.Rows.Count > 0 AndAlso j + iBatDau < oDtDS.Rows.Count Then
                Dim oRow As DataRow = oDtDS.Rows(j + iBatDau)

                oDsCot = aDsCotMerge(j + iBatDau)

                oFormat.Alignment = StringAlignment.Center
                ' The date is drawn on the last column of a run; the OrElse order keeps the lookup
                ' of row j + iBatDau + 1 from running past the end. Example: columns 3 to 5 share
                ' a day, so at j = 5 ibatdau2 is 3 and the rectangle starts at column 3 and spans
                ' 3 columns.
                If j = iSoCotMau - 1 OrElse j + iBatDau = oDtDS.Rows.Count - 1 OrElse CDate(oRow("ngay")).ToString("yyyyMMdd") <> CDate(oDtDS.Rows(j + iBatDau + 1)("ngay")).ToString("yyyyMMdd") Then
                    Dim ng As String = CDate(oRow("ngay").ToString).ToString("dd/MM")
                    grO.DrawString(ng, xFont, Brushes.Black, New Rectangle(iTLRongOCS + bWidthO * j - bWidthO * (ibatdau2 - 1), iLBCao, bWidthO * ibatdau2, xmau), oFormat)
                    ibatdau2 = 1
                End If
                ' bytThangMerge is this column's row index. It starts at the time row (1) and must
                ' advance exactly as bytdong does in the label pass below.
                bytThangMerge = 1
                grO.DrawString(oRow("gio").ToString, xFont, Brushes.Black, New Rectangle(iTLRongOCS + bWidthO * j, iLBCao + xmau, bWidthO, xmau), oFormat)
                bytThangMerge += 1
                grO.DrawString(oRow("phancap").ToString, xFont, Brushes.Black, New Rectangle(iTLRongOCS + bWidthO * j, iLBCao + xmau * bytThangMerge, bWidthO, xmau), oFormat)
                bytThangMerge += 1
                grO.DrawString(oRow("nhandinh").ToString, xFont, Brushes.Black, New Rectangle(iTLRongOCS + bWidthO * j, iLBCao + xmau * bytThangMerge, bWidthO, xmau), oFormat)

                bytThangMerge += 1
                grO.DrawString(oRow("mach").ToString, xFont, Brushes.Black, New Rectangle(iTLRongOCS + bWidthO * j, iLBCao + xmau * bytThangMerge, bWidthO, xmau), oFormat)
                bytThangMerge += 1
                grO.DrawString(oRow("nhietdo").ToString, xFont, Brushes.Black, New Rectangle(iTLRongOCS + bWidthO * j, iLBCao + xmau * bytThangMerge, bWidthO, xmau), oFormat)
                bytThangMerge += 1
                grO.DrawString(oRow("huyetap").ToString, xFont, Brushes.Black, New Rectangle(iTLRongOCS + bWidthO * j, iLBCao + xmau * bytThangMerge, bWidthO, xmau), oFormat)
                bytThangMerge += 1
                grO.DrawString(oRow("nhiptho").ToString, xFont, Brushes.Black, New Rectangle(iTLRongOCS + bWidthO * j, iLBCao + xmau * bytThangMerge, bWidthO, xmau), oFormat)
                bytThangMerge += 1
                grO.DrawString(oRow("spo2").ToString, xFont, Brushes.Black, New Rectangle(iTLRongOCS + bWidthO * j, iLBCao + xmau * bytThangMerge, bWidthO, xmau), oFormat)

                bytThangMerge += 1
                grO.DrawString(oRow("cannang").ToString, xFont, Brushes.Black, New Rectangle(iTLRongOCS + bWidthO * j, iLBCao + xmau * bytThangMerge, bWidthO, xmau), oFormat)
                bytThangMerge += 1

                grO.DrawString(BoSoKhongThua(oRow("chieucao").ToString), xFont, Brushes.Black, New Rectangle(iTLRongOCS + bWidthO * j, iLBCao + xmau * bytThangMerge, bWidthO, xmau), oFormat)
                bytThangMerge += 1
                grO.DrawString(BoSoKhongThua(oRow("bmi").ToString), xFont, Brushes.Black, New Rectangle(iTLRongOCS + bWidthO * j, iLBCao + xmau * bytThangMerge, bWidthO, xmau), oFormat)
                bytThangMerge += 1

                ' This group range must match the label loop further down, so each note cell lines
                ' up with its label row.
                For i = eGhiChuTheoDoi.eBt_ToanThan To eGhiChuTheoDoi.eBatThuong
                    If Not dic.ContainsKey(i) Then Continue For
                    Dim oRowsghitoida() As DataRow = Nothing
                    Dim i2 As Integer
                    ' A row with a null matheodoi applies to every column; otherwise only the row
                    ' for this column's matheodoi is used.
                    oRowsghitoida = oDtTD_.Select("manhomtheodoi = " & i & " AND (matheodoi is null Or matheodoi = " & oRow("matheodoi") & ")")
                    Dim odt2 = dic(i)
                    For i2 = 0 To odt2.Rows.Count - 1
                        If oRowsghitoida.Length > 0 Then
                            ' isnull(maghichu,-1) lets the null-key note match -1; only the first
                            ' matching row's ghichu is drawn.
                            Dim oRowsghitoida3() As DataRow = oRowsghitoida.CopyToDataTable.Select("isnull(maghichu,-1) = " & IIf(IsNullOrEmpty(odt2.Rows(i2)("maghichu")), -1, odt2.Rows(i2)("maghichu")))
                            If oRowsghitoida3.Length > 0 Then
                                grO.DrawString(oRowsghitoida3(0)("ghichu").ToString, xFont, Brushes.Black, New Rectangle(iTLRongOCS + bWidthO * j, iLBCao + xmau * bytThangMerge, bWidthO, xmau), oFormat)

                            End If
                        End If


                        ' The row advances even when nothing matched, keeping later rows aligned.
                        bytThangMerge += 1
                    Next
                    ' Skips the same spare row that was counted in the height and that the label
                    ' pass draws for single-note groups 6, 7 and 9.
                    If {6, 7, 9}.Contains(i) Then
                        If odt2.Rows.Count = 1 Then
                            bytThangMerge += 1
                        End If
                    End If
                Next
                ' Skips the header row that the label pass uses for its section title.
                bytThangMerge += 1
                grO.DrawString(oRow("thuchienthuoc").ToString, xFont, Brushes.Black, New Rectangle(iTLRongOCS + bWidthO * j, iLBCao + xmau * bytThangMerge, bWidthO, xmau), oFormat)
                bytThangMerge += 1
                grO.DrawString(oRow("thuchiencls").ToString, xFont, Brushes.Black, New Rectangle(iTLRongOCS + bWidthO * j, iLBCao + xmau * bytThangMerge, bWidthO, xmau), oFormat)
                bytThangMerge += 1
                grO.DrawString(oRow("chamsocdieuduong").ToString, xFont, Brushes.Black, New Rectangle(iTLRongOCS + bWidthO * j, iLBCao + xmau * bytThangMerge, bWidthO, xmau), oFormat)
                bytThangMerge += 1

                grO.DrawString(oRow("tuvangdsk").ToString, xFont, Brushes.Black, New Rectangle(iTLRongOCS + bWidthO * j, iLBCao + xmau * bytThangMerge, bWidthO, xmau), oFormat)
                bytThangMerge += 1
                grO.DrawString(oRow("bangiao").ToString, xFont, Brushes.Black, New Rectangle(iTLRongOCS + bWidthO * j, iLBCao + xmau * bytThangMerge, bWidthO, xmau), oFormat)
                bytThangMerge += 1

                If chkTLInTenDieuDuong.Checked Then

                    ' The signature comes from the row of _dtDSVK with tt = 1. Its VaiKy value is
                    ' looked up in this column's table with Rows.Find.
                    If _dtDSVK IsNot Nothing AndAlso oDsCot IsNot Nothing Then
                        Dim oRows() As DataRow = _dtDSVK.Select("tt=1")
                        Dim oRowVaiKy As DataRow = Nothing
                        ' Length is an Integer used as a Boolean here, so any nonzero count counts
                        ' as True.
                        If oRows.Length Then
                            oRowVaiKy = oDsCot.Rows.Find(oRows(0)("VaiKy").ToString)
                        End If
                        If oRowVaiKy IsNot Nothing AndAlso oRowVaiKy("AnhChuKy") IsNot Nothing Then
                            Dim x = iTLRongOCS + bWidthO * j + 1
                            Dim y = iLBCao + xmau * (bytThangMerge)
                            Dim w = bWidthO
                            Dim h = xmau
                            ' The image fills the row cell, inset 1 px from the column's left
                            ' edge.
                            HienAnhChuKy(grO, oRowVaiKy("AnhChuKy"), x, y, w, h, (False))

                        End If
                    End If

                    ' The name goes one row below the signature, either as-is or passed through
                    ' TenDieuDuong, depending on chkHienHoTenDD.
                    grO.DrawString(If(chkHienHoTenDD.Checked, oRow("tennv").ToString, TenDieuDuong(oRow("tennv").ToString)), xFont, Brushes.Black, New Rectangle(iTLRongOCS + bWidthO * j, iLBCao + xmau * (bytThangMerge + 1), bWidthO, xmau), oFormat)
                End If
            End If
        Next

        ' Labels use NoWrap, unlike the data cells, so long labels stay on one line.
        oFormat = New StringFormat(CType(StringFormatFlags.NoFontFallback _
                  Or StringFormatFlags.MeasureTrailingSpaces Or StringFormatFlags.NoWrap Or StringFormatFlags.NoClip,
StringFormatFlags)) With {.Trimming = StringTrimming.None, .Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
        Dim bytdong As Integer
        Dim thuvuott As Integer = 0 ' thu tu tren xuong duoi

        ' this info
        oFormat.Alignment = StringAlignment.Near
        ' bytdong is the label pass's row counter, mirroring bytThangMerge.
        bytdong = 0


        grO.DrawString("Ngày :", New Font(xFont.Name, xFont.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, iLBCao + xmau * (bytdong), iTLRongOCS, xmau), oFormat)

        bytdong += 1
        ' The line under the date row stops at the strip, while the line under the time row spans
        ' the full width and closes the strip's two-row header.
        grO.DrawLine(New Pen(Brushes.Black, 0), 0, bytdong * xmau, bmO.Width - sngTLRong6, bytdong * xmau)
        grO.DrawString("Giờ :", New Font(xFont.Name, xFont.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, iLBCao + xmau * (bytdong), iTLRongOCS, xmau), oFormat)

        bytdong += 1
        grO.DrawLine(New Pen(Brushes.Black, 0), 0, bytdong * xmau, bmO.Width, bytdong * xmau)
        ' Vertical line at x = 936 separates the grid from the right-hand strip.
        grO.DrawLine(New Pen(Color.FromArgb(150, 150, 150), 0), pnHienThi.Width, 0, pnHienThi.Width, bmO.Height)

        ' If the strip can hold both title halves plus 10 px, the full title is drawn in a two-row
        ' box; otherwise it is split over two lines, with the second pulled up 15 px.
        If sngTLRong6 > TextRenderer.MeasureText(sTenBaoCao, xFont).Width + TextRenderer.MeasureText("giá mục tiêu", xFont).Width + 10 Then


            grO.DrawString("Chẩn đoán ĐD/Đánh giá mục tiêu", New Font(xFont.Name, xFont.Size, FontStyle.Bold), Brushes.Black, New Rectangle(pnHienThi.Width, iLBCao + xmau * (0), sngTLRong6, xmau * 2), oFormat)
        Else
            grO.DrawString(sTenBaoCao, New Font(xFont.Name, xFont.Size, FontStyle.Bold), Brushes.Black, New Rectangle(pnHienThi.Width, iLBCao + xmau * (0), sngTLRong6, xmau), oFormat)
            grO.DrawString("giá mục tiêu", New Font(xFont.Name, xFont.Size, FontStyle.Bold), Brushes.Black, New Rectangle(pnHienThi.Width, iLBCao + xmau - 15, sngTLRong6, xmau), oFormat)

        End If


        grO.DrawString("Phân cấp chăm sóc", New Font(xFont.Name, xFont.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, iLBCao + xmau * (bytdong), iTLRongOCS, xmau), oFormat)
        grO.DrawLine(New Pen(Brushes.Black, 0), 0, iLBCao + xmau * (bytdong), bmO.Width - sngTLRong6, iLBCao + xmau * (bytdong))

        bytdong += 1

        grO.DrawString("Nhận định theo dõi", New Font(xFont.Name, xFont.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, iLBCao + xmau * (bytdong), iTLRongOCS, xmau), oFormat)
        grO.DrawLine(New Pen(Brushes.Black, 0), 0, iLBCao + xmau * (bytdong), bmO.Width - sngTLRong6, iLBCao + xmau * (bytdong))
        bytdong += 1
        ' igbSongTon marks where a block starts, so the divider at iTLRongOCS2 can be drawn down
        ' to the block's end.
        Dim igbSongTon As Integer = bytdong

        grO.DrawString("Chỉ số sinh", New Font(xFont.Name, xFont.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, iLBCao + xmau * (bytdong), iTLRongOCS, xmau), oFormat)
        grO.DrawString("Mạch (lần/phút)", xFont, Brushes.Black, New Rectangle(CInt(iTLRongOCS2), iLBCao + xmau * (bytdong), iTLCotCDDientBien, xmau), oFormat)

        grO.DrawLine(New Pen(Brushes.Black, 0), 0, iLBCao + xmau * (bytdong), bmO.Width - sngTLRong6, iLBCao + xmau * (bytdong))
        bytdong += 1


        ' Second line of the block title, pulled up 15 px to sit close under the first.
        grO.DrawString("tồn, sinh trắc", New Font(xFont.Name, xFont.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, iLBCao + xmau * bytdong - 15, iTLRongOCS, xmau), oFormat)

        grO.DrawString("Nhiệt độ (" & lblTLNhietDoDV.Text & ")", xFont, Brushes.Black, New Rectangle(CInt(iTLRongOCS2), iLBCao + xmau * (bytdong), iTLCotCDDientBien, xmau), oFormat)


        ' Lines between sub-rows start at iTLRongOCS2, which leaves the block title cell merged on
        ' the left.
        grO.DrawLine(New Pen(Brushes.Black, 0), iTLRongOCS2, iLBCao + xmau * (bytdong), bmO.Width - sngTLRong6, iLBCao + xmau * (bytdong))
        bytdong += 1

        grO.DrawString("Huyết áp (mmHg) ", xFont, Brushes.Black, New Rectangle(CInt(iTLRongOCS2), iLBCao + xmau * (bytdong), iTLCotCDDientBien, xmau), oFormat)

        grO.DrawLine(New Pen(Brushes.Black, 0), iTLRongOCS2, iLBCao + xmau * (bytdong), bmO.Width - sngTLRong6, iLBCao + xmau * (bytdong))
        bytdong += 1

        grO.DrawString("Nhịp thở (lần/phút) ", xFont, Brushes.Black, New Rectangle(CInt(iTLRongOCS2), iLBCao + xmau * (bytdong), iTLCotCDDientBien, xmau), oFormat)


        grO.DrawLine(New Pen(Brushes.Black, 0), iTLRongOCS2, iLBCao + xmau * (bytdong), bmO.Width - sngTLRong6, iLBCao + xmau * (bytdong))
        bytdong += 1

        grO.DrawString("SpO2 (%) ", xFont, Brushes.Black, New Rectangle(CInt(iTLRongOCS2), iLBCao + xmau * (bytdong), iTLCotCDDientBien, xmau), oFormat)


        grO.DrawLine(New Pen(Brushes.Black, 0), iTLRongOCS2, iLBCao + xmau * (bytdong), bmO.Width - sngTLRong6, iLBCao + xmau * (bytdong))
        bytdong += 1

        grO.DrawString("Cân nặng (kg) ", xFont, Brushes.Black, New Rectangle(CInt(iTLRongOCS2), iLBCao + xmau * (bytdong), iTLCotCDDientBien, xmau), oFormat)

        grO.DrawLine(New Pen(Brushes.Black, 0), iTLRongOCS2, iLBCao + xmau * (bytdong), bmO.Width - sngTLRong6, iLBCao + xmau * (bytdong))
        bytdong += 1

        grO.DrawString("Chiều cao (cm) ", xFont, Brushes.Black, New Rectangle(CInt(iTLRongOCS2), iLBCao + xmau * (bytdong), iTLCotCDDientBien, xmau), oFormat)


        grO.DrawLine(New Pen(Brushes.Black, 0), iTLRongOCS2, iLBCao + xmau * (bytdong), bmO.Width - sngTLRong6, iLBCao + xmau * (bytdong))
        bytdong += 1

        grO.DrawString("BMI ", xFont, Brushes.Black, New Rectangle(CInt(iTLRongOCS2), iLBCao + xmau * (bytdong), iTLCotCDDientBien, xmau), oFormat)


        grO.DrawLine(New Pen(Brushes.Black, 0), iTLRongOCS2, iLBCao + xmau * (bytdong), bmO.Width - sngTLRong6, iLBCao + xmau * (bytdong))
        bytdong += 1
        grO.DrawLine(New Pen(Brushes.Black, 0), 0, iLBCao + xmau * (bytdong), bmO.Width - sngTLRong6, iLBCao + xmau * (bytdong))

        ' Closes the measurement block with the vertical divider between the title and the
        ' sub-labels.
        grO.DrawLine(New Pen(Brushes.Black, 0), iTLRongOCS2, igbSongTon * xmau, iTLRongOCS2, bytdong * xmau)


        Dim otb As DataTable = Nothing
        For i As Integer = eGhiChuTheoDoi.eBt_ToanThan To eGhiChuTheoDoi.eBatThuong

            Dim tenbc = ""
            Dim tenbc2 = ""
            If Not dic.ContainsKey(i) Then Continue For
            ' Groups without a case here get an empty title but still get rows.
            Select Case i
                Case eGhiChuTheoDoi.eBt_ToanThan
                    tenbc = "Toàn thân"
                Case eGhiChuTheoDoi.eBt_HoHap
                    tenbc = "Hô hấp"
                Case eGhiChuTheoDoi.eBt_TuanHoan
                    tenbc = "Tuần hoàn "
                Case eGhiChuTheoDoi.eBt_DinhDuong
                    tenbc = "Dinh dưỡng "
                Case eGhiChuTheoDoi.eBt_GiacNgu
                    tenbc = "Giấc ngủ,"
                    tenbc2 = "nghỉ ngơi"
                Case eGhiChuTheoDoi.eBt_VeSinh
                    tenbc = "Vệ sinh cá "
                    tenbc2 = "nhân"
                Case eGhiChuTheoDoi.eBt_TinhThan
                    tenbc = "Tinh thần "
                Case eGhiChuTheoDoi.eBt_DungCuBV
                    tenbc = "Vận động, "
                    tenbc2 = "PHCN"
                Case eGhiChuTheoDoi.eBt_GiaoDucSK
                    tenbc = "GDSK "
                Case eGhiChuTheoDoi.eKhac

                    tenbc = "Theo dõi khác"

                Case eGhiChuTheoDoi.eBatThuong
                    tenbc = "Bài tiết"
            End Select

            ' Each group is its own block: the title goes on the left, and one sub-label row per
            ' note follows in dic order.
            igbSongTon = bytdong
            grO.DrawString(tenbc.ToString, New Font(xFont.Name, xFont.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, iLBCao + xmau * (bytdong), CInt(iTLRongOCS2), xmau), oFormat)
            If {6, 7, 9}.Contains(i) Then
                grO.DrawString(tenbc2, New Font(xFont.Name, xFont.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, iLBCao + xmau * (bytdong + 1) - 15, CInt(iTLRongOCS2), xmau), oFormat)

            End If

            otb = dic(i)


            ' Rows are drawn in the table's order, which is the same order the data pass reads, so
            ' labels and values line up.
            For iDongAi = 0 To otb.Rows.Count - 1
                grO.DrawString(otb(iDongAi)("tenghichu").ToString, xFont, Brushes.Black, New Rectangle(CInt(iTLRongOCS2), xmau * (bytdong), iTLCotCDDientBien, xmau), oFormat)

                grO.DrawLine(New Pen(Brushes.Black, 0), iTLRongOCS2, iLBCao + xmau * (bytdong), bmO.Width - sngTLRong6, iLBCao + xmau * (bytdong))
                bytdong += 1
            Next
            ' Adds the empty spare row for single-note groups 6, 7 and 9, matching the height
            ' count and the data pass.
            If {6, 7, 9}.Contains(i) Then
                If otb.Rows.Count = 1 Then
                    grO.DrawString("", xFont, Brushes.Black, New Rectangle(CInt(iTLRongOCS2), xmau * (bytdong), iTLCotCDDientBien, xmau), oFormat)

                    grO.DrawLine(New Pen(Brushes.Black, 0), iTLRongOCS2, iLBCao + xmau * (bytdong), bmO.Width - sngTLRong6, iLBCao + xmau * (bytdong))
                    bytdong += 1
                End If
            End If

            grO.DrawLine(New Pen(Brushes.Black, 0), 0, iLBCao + xmau * (bytdong), bmO.Width - sngTLRong6, iLBCao + xmau * (bytdong))
            grO.DrawLine(New Pen(Brushes.Black, 0), iTLRongOCS2, igbSongTon * xmau, iTLRongOCS2, bytdong * xmau)
        Next


        grO.DrawString("Can thiệp điều dưỡng", New Font(xFont.Name, xFont.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, iLBCao + xmau * (bytdong), iTLRongOCS, xmau), oFormat)
        grO.DrawLine(New Pen(Brushes.Black, 0), 0, iLBCao + xmau * (bytdong), bmO.Width - sngTLRong6, iLBCao + xmau * (bytdong))
        ' These four row labels come from text boxes, so they follow what the user typed.
        bytdong += 1
        grO.DrawString(txtTLTenThucHienCD.Text, xFont, Brushes.Black, New Rectangle(0, iLBCao + xmau * (bytdong), iTLRongOCS, xmau), oFormat)
        grO.DrawLine(New Pen(Brushes.Black, 0), 0, iLBCao + xmau * (bytdong), bmO.Width - sngTLRong6, iLBCao + xmau * (bytdong))
        bytdong += 1
        grO.DrawString(txtTLTenThucHienCLS.Text, xFont, Brushes.Black, New Rectangle(0, iLBCao + xmau * (bytdong), iTLRongOCS, xmau), oFormat)
        grO.DrawLine(New Pen(Brushes.Black, 0), 0, iLBCao + xmau * (bytdong), bmO.Width - sngTLRong6, iLBCao + xmau * (bytdong))
        bytdong += 1
        grO.DrawString(txtTLTenThucHienCS.Text, xFont, Brushes.Black, New Rectangle(0, iLBCao + xmau * (bytdong), iTLRongOCS, xmau), oFormat)
        grO.DrawLine(New Pen(Brushes.Black, 0), 0, iLBCao + xmau * (bytdong), bmO.Width - sngTLRong6, iLBCao + xmau * (bytdong))
        bytdong += 1
        grO.DrawString(txtTLTenThucHienTV.Text, xFont, Brushes.Black, New Rectangle(0, iLBCao + xmau * (bytdong), iTLRongOCS, xmau), oFormat)
        grO.DrawLine(New Pen(Brushes.Black, 0), 0, iLBCao + xmau * (bytdong), bmO.Width - sngTLRong6, iLBCao + xmau * (bytdong))
        bytdong += 1
        ' Handover and the name row form their own block for the vertical divider.
        igbSongTon = bytdong
        grO.DrawString("Bàn giao", New Font(xFont.Name, xFont.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, iLBCao + xmau * (bytdong), iTLRongOCS2, xmau), oFormat)
        grO.DrawLine(New Pen(Brushes.Black, 0), 0, iLBCao + xmau * (bytdong), bmO.Width - sngTLRong6, iLBCao + xmau * (bytdong))
        bytdong += 1

        grO.DrawLine(New Pen(Brushes.Black, 0), iTLRongOCS2, igbSongTon * xmau, iTLRongOCS2, bytdong * xmau)
        grO.DrawString("Tên điều dưỡng thực hiện", New Font(xFont.Name, xFont.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, iLBCao + xmau * (bytdong), iTLRongOCS2, xmau), oFormat)
        grO.DrawLine(New Pen(Brushes.Black, 0), 0, iLBCao + xmau * (bytdong), bmO.Width - sngTLRong6, iLBCao + xmau * (bytdong))


        ' Loads the strip contents for the page's date range, passing the strip width, both source
        ' tables and the font.
        Dim otbDDtrucBH = NapChanDoanDD(ucHC.LrMaKCB, ngday, ngaycuoi, CInt(sngTLRong6), oDtDS, oDtTD_, xFont, 2)
        ' Draws into the strip from x = 936, two rows down below its title. The value iBatDau /
        ' iSoCotMau + 1 is 3 for iBatDau 32 with 16 columns.
        VeChanDoanDD(otbDDtrucBH, grO, xFont, oFormat, bmO.Width - CInt(sngTLRong6), bmO.Height, sngTLRong6, xmau, xmau * 2, iBatDau / iSoCotMau + 1, 2)
        ' The footer note sits in the extra height reserved earlier, below the grid.
        If iThemDongGhiChu <> 0 Then
            oFormat.Alignment = StringAlignment.Near
            grO.DrawLine(New Pen(Brushes.Black, 0), 0, bmO.Height - iThemDongGhiChu, bmO.Width - sngTLRong6, bmO.Height - iThemDongGhiChu)

            grO.DrawString(lblTLGhiChu.Text, xFont, Brushes.Black, New Rectangle(0, iLBCao + bmO.Height - iThemDongGhiChu, bmO.Width, xmau), oFormat)
        End If
        grO.Dispose()
        bInNgang = False
        ' The same bitmap instance is handed to SetAnh and returned to the caller.
        SetAnh(bmO)

        Return bmO


    End Function


End Class

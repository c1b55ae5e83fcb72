' Draws a day-by-day monitoring chart into a new bitmap with three parts: a header with dates and
' three sub-columns per day, a plot area where pulse, temperature and blood-pressure readings are
' placed against configurable scales, and a table of labelled rows underneath. VeBieuDo reads
' layout settings from the form's text boxes, check boxes and labels, and derives row heights and
' column widths from them. It then draws each day's data, the scale grid, the polylines and
' finally the left-hand caption column. Per-row signature tables from LayAnhChuKy, together with
' the signer slots read from kyso_mauphieuct, decide whether a signature image or a printed name
' goes in the signature rows. The finished bitmap becomes the background of pnBitmap and is also
' returned.
#Region "Imports"

Imports System.Security.Cryptography
Imports System.Windows.Forms
Imports LrEnums
Imports LrHelpersKySo
Imports LrHelperCore
Imports LrSystemCore
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports LrHelpersNoiTru
Imports LrThietLap

#End Region

Partial Public Class frmPhieuTheoDoiLM
    Inherits System.Windows.Forms.Form

#Region "Vẽ biểu đồ"

    ''' <summary>
    ''' Renders up to iSoCot days of oDtDS starting at row iBatDau, so column i shows row iBatDau +
    ''' i. Columns with no matching row still get their borders, grid and sub-column captions.
    ''' Example: with 10 rows, iBatDau 8 and 8 columns, columns 0 and 1 hold data and the other six
    ''' are empty. Rows are read by column name (ngay, the pulse, temperature and blood-pressure
    ''' triples, mangloc, dichloc, tenbsth, tenddth and others), so the table must carry those
    ''' columns.
    ''' </summary>
    Private Function VeBieuDo(ByVal iBatDau As Integer, ByVal oDtDS As DataTable) As Bitmap
        ' Reads from a copy, so the row list indexed below stays fixed for the whole call.
        oDtDS = oDtDS.Copy

        ' oDtDSAnh runs parallel to oDtDS.Rows: entry k holds the signature table of row k, or
        ' Nothing when that row has none. oDtKyPhieu is the entry for the column being drawn.
        Dim oDtDSAnh(-1) As DataTable, oDtKyPhieu As DataTable = Nothing
        With duLieuLamViec_
            ' Lists the signer slots of form id 25 in display order thutuht. tt is that order, and
            ' VaiKy is cotky, or '_TrinhKy_' followed by the left-trimmed mavai when cotky is null
            ' or empty. Slot tt=1 later fills the BSTH row and tt=2 fills the final row.
            Dim iCau = "Select thutuht tt,(Case When ((cotky Is Null)Or(cotky=N'')) Then N'_TrinhKy_'+LTrim(mavai) Else cotky End)VaiKy" & _
                       " From kyso_mauphieuct Where idphieu=" & 25 & _
                       " Order By thutuht"
            ' Both signature rows test oDt for Nothing and fall back to printed names in that
            ' case.
            Dim oDt = .LayBangDL(iCau)

            For Each oDr As DataRow In oDtDS.Rows 'Nếu phiếu đã ký thì dùng ảnh hiện tại của người ký lấy từ chữ ký cuối 
                ' Grows the array by one for every row, signed or not, so oDtDSAnh(k) always lines
                ' up with oDtDS.Rows(k); the lookup oDtDSAnh(i + iBatDau) relies on this.
                ReDim Preserve oDtDSAnh(oDtDSAnh.Length)
                ' A signature table is fetched only when iSuDungKySo_ is non-zero and the row's
                ' daky text is non-empty; otherwise the slot stays Nothing.
                If iSuDungKySo_ <> 0 AndAlso oDr("daky").ToString <> "" Then
                    oDtDSAnh(oDtDSAnh.Length - 1) = LayAnhChuKy(oDr("daky").ToString)
                End If
            Next

            ' Number of extra rows a signature cell spans beyond its own (default 1). Signature
            ' cells and their captions are fChieuCoChu * (1 + bIn) tall.
            Dim bIn As Integer = LocBien(txtTLDongKyThem.Text, Kieu.SoEvrofen, 1)

            ' Holds each reading after clamping; the starting 40 is overwritten before its first
            ' use.
            Dim fMau As Single = 40

            ' fChieuCoChu is the height of one text row (default 40). fChieuCon is a vertical
            ' offset added to text rectangles only, never to grid lines, so it shifts text within
            ' its row.
            Dim fChieuCoChu As Single = LocBien(txtTLCaoDong.Text, Kieu.SoEvrofen, 40)
            Dim fChieuCon As Single = LocBien(txtTLCachTren.Text, Kieu.SoEvrofen, 0)

            ' Pulse dots and the pulse polyline use the colour whose name is the selected item of
            ' cboTLMauMach.
            Dim bCauHinhMau As Color = Color.FromName(cboTLMauMach.Items(cboTLMauMach.SelectedIndex))


            ' Counts the optional table rows that are switched on, so their height can be reserved
            ' below the plot. The BSTH row counts twice because the row counter advances by two
            ' for it.
            Dim iCotBoTrong As Integer = 0
            'Bỏ qua dòng trống
            If chkInMangLoc.Checked Then  'mang loc
                iCotBoTrong += 1
            End If

            If chkInDichLoc.Checked Then 'dich loc
                iCotBoTrong += 1
            End If

            If chkInHeparin.Checked Then 'heparin
                iCotBoTrong += 1
            End If

            If chkInTanCong.Checked Then 'tan cong
                iCotBoTrong += 1
            End If

            If chkInDuyTri.Checked Then 'duy tri
                iCotBoTrong += 1
            End If

            If chkInTocDo.Checked Then 'toc do
                iCotBoTrong += 1
            End If

            If chkInBSTH.Checked Then
                iCotBoTrong += 2
            End If

            ' Number of row heights taken out of the image height for everything except the plot:
            ' 6 fixed (two header rows plus the nhipthot, cankho, cantruocloc and sieuloc rows),
            ' two per extra signature row, plus the optional rows. Example: with defaults, bIn=1
            ' and no options give 6 + 2 + 0 = 8.
            Dim iChieuCaoGoc As Integer = 6 + bIn * 2 + iCotBoTrong
            ' This text box sets the image height (default 700), and the width is 1.3044 times
            ' that height. Example: 700 gives a 913 x 700 panel and bitmap.
            Dim iChieuNgang As Integer = LocBien(txtTLCaoAnh.Text, Kieu.SoEvrofen, 700)
            pnBitmap.Size = New Size(iChieuNgang * 1.3044, iChieuNgang)

            ' The bitmap takes the panel size just set, so its pixels match what the panel shows.
            Dim b As Bitmap = New Bitmap(pnBitmap.Width, pnBitmap.Height)
            Dim g As Graphics = Graphics.FromImage(b)

            g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            g.Clear(Color.White)

            ' Text is drawn without wrapping or clipping, so a long value spills past its cell
            ' instead of being cut or moved to a second line.
            Dim drawFormat As New System.Drawing.StringFormat(StringFormatFlags.NoFontFallback _
                           Or StringFormatFlags.MeasureTrailingSpaces _
                           Or StringFormatFlags.NoWrap _
                           Or StringFormatFlags.NoClip)
            drawFormat.Trimming = StringTrimming.None

            ' Alignment is changed several times below: Far for the date caption and Near or Far
            ' for the scale labels. Each block sets what it needs before it draws.
            drawFormat.Alignment = StringAlignment.Center
            drawFormat.LineAlignment = StringAlignment.Center

            ' Base font size (default 18). The corner caption later uses 70% of it, and the
            ' caption column switches between regular and bold at this size.
            Dim fSize As Single = LocBien(txtTLCoChu.Text, Kieu.SoEvrofen, 18) 'Font Size

            Dim sFont As New Font("BaoCao", fSize)
            Dim oPen As New Pen(Brushes.Blue, 1)

            ' arrPoints collects pulse points and arrPoints3 temperature points, three per day in
            ' sub-column order, so each series becomes one continuous polyline across the page.
            Dim arrPoints(-1) As Point
            ' arrPoints2, arrPoints4 and arrPoints6 are Object arrays that each end up wrapping
            ' one point collection, so each polyline loop near the end runs once per series.
            Dim arrPoints2(-1) As Object
            Dim arrPoints3(-1) As Point

            Dim arrPoints4(-1) As Object
            ' Each blood-pressure entry is a one-pair dictionary holding the two end points of a
            ' bar, both at the same X. Three entries are added per day.
            Dim arrPoints5(-1) As Dictionary(Of Point, Point)
            Dim arrPoints6(-1) As Object

            Dim pCanTrai As Point, pCanPhai As Point
            ' Row captions come from the form's labels with their colons removed. The same strings
            ' size the left column and are drawn there at the end.
            Dim sNhipTho = lblNhipTho.Text.Replace(":", ""), _
               sMangLoc = lblMangLoc.Text.Replace(":", ""), _
               sTocDo = lblTocDo.Text.Replace(":", ""), _
               sDichLoc = lblDichLoc.Text.Replace(":", ""), _
               sHepahrin = lblHeparin.Text.Replace(":", ""), _
               sTanCong = lblTanCong.Text.Replace(":", ""), _
               sDuyTri = lblDuyTri.Text.Replace(":", ""), _
               sCanKho = lblCanKho.Text.Replace(":", ""), _
               sCanTruocLoc = lblCanTruocLoc.Text.Replace(":", ""), _
               sSieuLoc = lblSieuLoc.Text.Replace(":", ""), _
               sBSTH = lblTLBsTh.Text.Replace(":", ""), _
               sDDTH = lblTLDdTh.Text.Replace(":", "")

            ' fChieuNgang is the width of the left caption column: the widest caption plus 5
            ' pixels, and never less than 5.
            Dim fChieuNgang As Single = 5

            fChieuNgang = Math.Max(fChieuNgang, TextRenderer.MeasureText(sNhipTho, sFont).Width + 5)
            fChieuNgang = Math.Max(fChieuNgang, TextRenderer.MeasureText(sMangLoc, sFont).Width + 5)
            fChieuNgang = Math.Max(fChieuNgang, TextRenderer.MeasureText(sTocDo, sFont).Width + 5)
            fChieuNgang = Math.Max(fChieuNgang, TextRenderer.MeasureText(sDichLoc, sFont).Width + 5)
            fChieuNgang = Math.Max(fChieuNgang, TextRenderer.MeasureText(sHepahrin, sFont).Width + 5)
            fChieuNgang = Math.Max(fChieuNgang, TextRenderer.MeasureText(sTanCong, sFont).Width + 5)
            fChieuNgang = Math.Max(fChieuNgang, TextRenderer.MeasureText(sDuyTri, sFont).Width + 5)
            fChieuNgang = Math.Max(fChieuNgang, TextRenderer.MeasureText(sCanKho, sFont).Width + 5)
            fChieuNgang = Math.Max(fChieuNgang, TextRenderer.MeasureText(sCanTruocLoc, sFont).Width + 5)
            fChieuNgang = Math.Max(fChieuNgang, TextRenderer.MeasureText(sSieuLoc, sFont).Width + 5)
            ' The BSTH and DDTH captions are measured in bold, the style used when the BSTH
            ' caption is drawn.
            fChieuNgang = Math.Max(fChieuNgang, TextRenderer.MeasureText(sBSTH, New Font(sFont.Name, sFont.Size, FontStyle.Bold)).Width + 5)
            fChieuNgang = Math.Max(fChieuNgang, TextRenderer.MeasureText(sDDTH, New Font(sFont.Name, sFont.Size, FontStyle.Bold)).Width + 5)

            ' Rounds up to a multiple of 3 because this column splits into three equal scale
            ' columns, captioned by lblTLM, lblTLTo and lblTLHA. Example: 124 becomes
            ' Ceiling(41.33) * 3 = 126, while 123 stays 123.
            fChieuNgang = Math.Ceiling(fChieuNgang / 3) * 3
            Dim SoCotDA = 0
            Dim fMach() As Single, fNhietDo() As Single, fHuyetAp() As Single
            ' Each scale is a whitespace-separated list of numbers, split with RemoveEmptyEntries
            ' so extra spaces are ignored. Min and Max set the range, and labels are taken from
            ' the end of the list downward, so lists are read as ascending. Defaults are 40 to 180
            ' in steps of 20 for pulse and blood pressure, and 35 to 42 for temperature.
            fMach = LocBien(txtTLMach.Text, Kieu.Chuoi, "40 60 80 100 120 140 160 180").ToString.Trim.Replace("  ", " ").Split(CType(Nothing, Char()), StringSplitOptions.RemoveEmptyEntries).Select(Function(s) CSng(s)).ToArray
            fNhietDo = LocBien(txtTLNhietDo.Text, Kieu.Chuoi, "35 36 37 38 39 40 41 42").ToString.Trim.Replace("  ", " ").Split(CType(Nothing, Char()), StringSplitOptions.RemoveEmptyEntries).Select(Function(s) CSng(s)).ToArray
            fHuyetAp = LocBien(txtTLHuyetAp.Text, Kieu.Chuoi, "40 60 80 100 120 140 160 180").ToString.Trim.Replace("  ", " ").Split(CType(Nothing, Char()), StringSplitOptions.RemoveEmptyEntries).Select(Function(s) CSng(s)).ToArray


            ' Number of day columns per page (default 8).
            Dim iSoCot As Integer = LocBien(txtTLSoCot.Text, Kieu.SoEvrofen, 8)
            ' Height of the plot area: the image height less the reserved rows. Example: 700 - 40
            ' * 8 = 380.
            Dim fChieuCa = b.Height - (fChieuCoChu * iChieuCaoGoc)
            ' The plot starts below the date row and the sub-column caption row, two row heights
            ' down.
            Dim fCachTren As Single = (fChieuCoChu * 2)
            ' Minor grid spacing. Each scale step is split into 10 minor lines, and the shortest
            ' of the three lists sets the number of steps. Example: 380 / (8 * 10) = 4.75 pixels,
            ' so one step is 47.5 pixels.
            Dim fChieuCha = fChieuCa / (Math.Min(Math.Min(fMach.Length, fNhietDo.Length), fHuyetAp.Length) * 10)

            ' Width of one day column: the space right of the caption column, shared evenly.
            ' Example: (913 - 126) / 8 = 98.375.
            Dim fChieuRong As Single = (b.Width - fChieuNgang) / iSoCot


            ' chkTLCanDuoi decides where values sit relative to the major lines. Checked: points
            ' move down by one step (CANDUOI), so the maximum lands on the first major line, and
            ' each scale label ends at its major line, bottom-aligned. Unchecked: the maximum
            ' lands on the top edge of the plot, and each label starts 9 minor lines above its
            ' major line, top-aligned. Both values are Integer, so fractions are rounded.
            Dim CANTREN As Integer = (If(chkTLCanDuoi.Checked, fChieuCoChu, fChieuCha * 9))
            Dim CANDUOI As Integer = (If(chkTLCanDuoi.Checked, fChieuCha * 10, 0))

            ' iChuNho is the current table row below the plot, with row 1 being nhipthot. The
            ' per-day loop and the caption column advance it in the same order, so cells and
            ' captions line up.
            Dim iChuNho = 0
            Dim iChuLon As Integer = 0

            ' After this shift, fChieuCa + fChieuCoChu * k is the top of table row k, and row 1
            ' starts exactly at the bottom of the plot. Example: 380 + 40 = 420, so row 1 starts
            ' at 420 + 40 = 460 = 80 + 380.
            fChieuCa = fChieuCa + fChieuCoChu

            'Bỏ qua dòng trống
            Dim vtMangLoc() As Integer, vtDichLoc() As Integer
            ' Run markers for merging equal neighbouring cells in the mangloc and dichloc rows. A
            ' positive value marks the first column of a run and holds its length; -1 marks a
            ' column covered by the run to its left; 0 means no data or the row is not printed.
            ' Example: mangloc values A, A, B give 2, -1, 1.
            vtMangLoc = Enumerable.Repeat(0, iSoCot).ToArray
            vtDichLoc = Enumerable.Repeat(0, iSoCot).ToArray

            ' Start column and text of the current run for each row; -1 means no run has begun
            ' yet.
            Dim chuoiPreMangLoc As Integer = -1, chuoiPreDichLoc As Integer = -1
            Dim preMangLoc As String = "", preDichLoc As String = ""

            For i = 0 To iSoCot - 1
                ' Columns with data are contiguous from column 0, so the first run always opens at
                ' column 0.
                If oDtDS.Rows.Count > 0 AndAlso i + iBatDau < oDtDS.Rows.Count Then
                    If chkInMangLoc.Checked Then  'mang loc
                        If chuoiPreMangLoc = -1 Then
                            chuoiPreMangLoc = 0
                            preMangLoc = oDtDS.Rows(i + iBatDau).Item("mangloc").ToString()
                            vtMangLoc(chuoiPreMangLoc) = 1
                        Else
                            ' The same text as the run start extends the run; any other text opens
                            ' a new run at this column. Cells are compared as ToString text, so a
                            ' null cell and an empty string join the same run.
                            If (preMangLoc = oDtDS.Rows(i + iBatDau).Item("mangloc").ToString()) Then
                                vtMangLoc(chuoiPreMangLoc) += 1
                                vtMangLoc(i) = -1
                            Else
                                chuoiPreMangLoc = i
                                preMangLoc = oDtDS.Rows(i + iBatDau).Item("mangloc").ToString()
                                vtMangLoc(chuoiPreMangLoc) = 1
                            End If
                        End If
                    Else
                        vtMangLoc(i) = 0
                    End If
                    If chkInDichLoc.Checked Then 'dich loc
                        If chuoiPreDichLoc = -1 Then
                            chuoiPreDichLoc = 0
                            preDichLoc = oDtDS.Rows(i + iBatDau).Item("dichloc").ToString()
                            vtDichLoc(chuoiPreDichLoc) = 1

                        Else
                            If (preDichLoc = oDtDS.Rows(i + iBatDau).Item("dichloc").ToString()) Then
                                vtDichLoc(chuoiPreDichLoc) += 1
                                vtDichLoc(i) = -1
                            Else
                                chuoiPreDichLoc = i
                                preDichLoc = oDtDS.Rows(i + iBatDau).Item("dichloc").ToString()
                                vtDichLoc(chuoiPreDichLoc) = 1
                            End If
                        End If
                    Else
                        vtDichLoc(i) = 0
                    End If
                Else
                    vtMangLoc(i) = 0
                    vtDichLoc(i) = 0
                End If
            Next



            ' Main per-day pass. Each column draws its date, plots its readings and fills the
            ' table rows in a fixed order. It then draws its borders and sub-column captions
            ' whether or not it has data.
            For i = 0 To iSoCot - 1
                If oDtDS.Rows.Count > 0 AndAlso i + iBatDau < oDtDS.Rows.Count Then  'Chi hien thi neu co data
                    Dim d = oDtDS.Rows(i + iBatDau)
                    ' Signature table of this row, or Nothing.
                    oDtKyPhieu = oDtDSAnh(i + iBatDau)

                    drawFormat.Alignment = StringAlignment.Center
                    ' ngay must convert with CDate; it is shown as day/month in the top row.
                    Dim sNgay As String = CDate(d("ngay").ToString).ToString("dd/MM")

                    g.DrawString(sNgay, sFont, Brushes.Black, New Rectangle(fChieuNgang + fChieuRong * i, fChieuCon + fChieuCoChu * 0, fChieuRong, fChieuCoChu * 1), drawFormat)

                    ' Each reading goes through LocBien with the scale minimum as its third
                    ' argument, then is clamped. Values below one step under the minimum are
                    ' raised to Min - step, and values above the maximum are lowered to it.
                    ' Example (pulse 40 to 180, step 20): 10 becomes 20 and 200 becomes 180.
                    fMau = CSng(LocBien(d("macht").ToString, Kieu.SoEvrofen, fMach.Min))
                    If fMau < fMach.Min - (fMach.Max - fMach.Min) / (fMach.Length - 1) Then
                        fMau = fMach.Min - (fMach.Max - fMach.Min) / (fMach.Length - 1)
                    End If
                    If fMau > fMach.Max Then
                        fMau = fMach.Max
                    End If

                    ReDim Preserve arrPoints(arrPoints.Length)
                    With arrPoints(UBound(arrPoints))
                        ' X is the centre of the first third of the day column (fChieuRong / 6);
                        ' the second and third readings add one and two thirds.
                        .X = fChieuNgang + fChieuRong * i + fChieuRong / 6
                        ' Y counts how many scale steps the value lies below the maximum and
                        ' multiplies by the pixel height of one step. Example: pulse 100 on 40 to
                        ' 180 gives (180 - 100) / 20 = 4 steps, and 4 * 47.5 = 190, so Y = 80 +
                        ' 190 = 270 with chkTLCanDuoi off.
                        .Y = fCachTren + CANDUOI + ((fMach.Max - fMau) / ((fMach.Max - fMach.Min) / (fMach.Length - 1))) * fChieuCha * 10
                        ' Dot diameter is one minor grid spacing, centred on the point.
                        g.FillPie(New SolidBrush(bCauHinhMau), .X - fChieuCha / 2, .Y - fChieuCha / 2, fChieuCha, fChieuCha, 0, 360)
                    End With

                    fMau = CSng(LocBien(d("machtr").ToString, Kieu.SoEvrofen, fMach.Min))
                    If fMau < fMach.Min - (fMach.Max - fMach.Min) / (fMach.Length - 1) Then
                        fMau = fMach.Min - (fMach.Max - fMach.Min) / (fMach.Length - 1)
                    End If
                    If fMau > fMach.Max Then
                        fMau = fMach.Max
                    End If

                    ReDim Preserve arrPoints(arrPoints.Length)
                    With arrPoints(UBound(arrPoints))
                        .X = fChieuNgang + fChieuRong * i + fChieuRong / 6 + fChieuRong / 3
                        .Y = fCachTren + CANDUOI + ((fMach.Max - fMau) / ((fMach.Max - fMach.Min) / (fMach.Length - 1))) * fChieuCha * 10
                        g.FillPie(New SolidBrush(bCauHinhMau), .X - fChieuCha / 2, .Y - fChieuCha / 2, fChieuCha, fChieuCha, 0, 360)

                    End With
                    fMau = CSng(LocBien(d("machs").ToString, Kieu.SoEvrofen, fMach.Min))
                    If fMau < fMach.Min - (fMach.Max - fMach.Min) / (fMach.Length - 1) Then
                        fMau = fMach.Min - (fMach.Max - fMach.Min) / (fMach.Length - 1)
                    End If
                    If fMau > fMach.Max Then
                        fMau = fMach.Max
                    End If

                    ReDim Preserve arrPoints(arrPoints.Length)
                    With arrPoints(UBound(arrPoints))
                        .X = fChieuNgang + fChieuRong * i + fChieuRong / 6 + fChieuRong / 3 * 2
                        .Y = fCachTren + CANDUOI + ((fMach.Max - fMau) / ((fMach.Max - fMach.Min) / (fMach.Length - 1))) * fChieuCha * 10
                        g.FillPie(New SolidBrush(bCauHinhMau), .X - fChieuCha / 2, .Y - fChieuCha / 2, fChieuCha, fChieuCha, 0, 360)
                    End With

                    ' Temperature uses its own range and step but the same pixel height per step,
                    ' so every list maps onto the same grid lines.
                    fMau = CSng(LocBien(d("nhietdot").ToString, Kieu.SoEvrofen, fNhietDo.Min))
                    If fMau < fNhietDo.Min - (fNhietDo.Max - fNhietDo.Min) / (fNhietDo.Length - 1) Then
                        fMau = fNhietDo.Min - (fNhietDo.Max - fNhietDo.Min) / (fNhietDo.Length - 1)
                    End If
                    If fMau > fNhietDo.Max Then
                        fMau = fNhietDo.Max
                    End If

                    ReDim Preserve arrPoints3(arrPoints3.Length)
                    With arrPoints3(UBound(arrPoints3))
                        .X = fChieuNgang + fChieuRong * i + fChieuRong / 6
                        .Y = fCachTren + CANDUOI + ((fNhietDo.Max - fMau) / ((fNhietDo.Max - fNhietDo.Min) / (fNhietDo.Length - 1))) * fChieuCha * 10
                        g.FillPie(Brushes.Blue, .X - fChieuCha / 2, .Y - fChieuCha / 2, fChieuCha, fChieuCha, 0, 360)
                    End With

                    fMau = CSng(LocBien(d("nhietdotr").ToString, Kieu.SoEvrofen, fNhietDo.Min))
                    If fMau < fNhietDo.Min - (fNhietDo.Max - fNhietDo.Min) / (fNhietDo.Length - 1) Then
                        fMau = fNhietDo.Min - (fNhietDo.Max - fNhietDo.Min) / (fNhietDo.Length - 1)
                    End If
                    If fMau > fNhietDo.Max Then
                        fMau = fNhietDo.Max
                    End If

                    ReDim Preserve arrPoints3(arrPoints3.Length)
                    With arrPoints3(UBound(arrPoints3))
                        .X = fChieuNgang + fChieuRong * i + fChieuRong / 6 + fChieuRong / 3
                        .Y = fCachTren + CANDUOI + ((fNhietDo.Max - fMau) / ((fNhietDo.Max - fNhietDo.Min) / (fNhietDo.Length - 1))) * fChieuCha * 10
                        g.FillPie(Brushes.Blue, .X - fChieuCha / 2, .Y - fChieuCha / 2, fChieuCha, fChieuCha, 0, 360)
                    End With
                    fMau = CSng(LocBien(d("nhietdos").ToString, Kieu.SoEvrofen, fNhietDo.Min))
                    If fMau < fNhietDo.Min - (fNhietDo.Max - fNhietDo.Min) / (fNhietDo.Length - 1) Then
                        fMau = fNhietDo.Min - (fNhietDo.Max - fNhietDo.Min) / (fNhietDo.Length - 1)
                    End If
                    If fMau > fNhietDo.Max Then
                        fMau = fNhietDo.Max
                    End If

                    ReDim Preserve arrPoints3(arrPoints3.Length)
                    With arrPoints3(UBound(arrPoints3))
                        .X = fChieuNgang + fChieuRong * i + fChieuRong / 6 + fChieuRong / 3 * 2
                        .Y = fCachTren + CANDUOI + ((fNhietDo.Max - fMau) / ((fNhietDo.Max - fNhietDo.Min) / (fNhietDo.Length - 1))) * fChieuCha * 10
                        g.FillPie(Brushes.Blue, .X - fChieuCha / 2, .Y - fChieuCha / 2, fChieuCha, fChieuCha, 0, 360)

                    End With
                    ' Opens the slot for this day's first blood-pressure pair. Each later slot
                    ' opens after the previous pair is stored, so exactly three entries are added
                    ' per day and none is left empty.
                    ReDim Preserve arrPoints5(arrPoints5.Length)
                    'Huyet ap
                    fMau = CSng(LocBien(d("huyetaptdt").ToString, Kieu.SoEvrofen, fHuyetAp.Min))
                    If fMau < fHuyetAp.Min - (fHuyetAp.Max - fHuyetAp.Min) / (fHuyetAp.Length - 1) Then
                        fMau = fHuyetAp.Min - (fHuyetAp.Max - fHuyetAp.Min) / (fHuyetAp.Length - 1)
                    End If
                    If fMau > fHuyetAp.Max Then
                        fMau = fHuyetAp.Max
                    End If
                    ' Both ends of a pair share the X of their sub-column, so each pair draws as a
                    ' vertical bar between its two readings.
                    pCanTrai = New Point(fChieuNgang + fChieuRong * i + fChieuRong / 6, _
                                         fCachTren + CANDUOI + ((fHuyetAp.Max - fMau) / ((fHuyetAp.Max - fHuyetAp.Min) / (fHuyetAp.Length - 1))) * fChieuCha * 10)
                    fMau = CSng(LocBien(d("huyetapttt").ToString, Kieu.SoEvrofen, fHuyetAp.Min))
                    If fMau < fHuyetAp.Min - (fHuyetAp.Max - fHuyetAp.Min) / (fHuyetAp.Length - 1) Then
                        fMau = fHuyetAp.Min - (fHuyetAp.Max - fHuyetAp.Min) / (fHuyetAp.Length - 1)
                    End If
                    If fMau > fHuyetAp.Max Then
                        fMau = fHuyetAp.Max
                    End If
                    pCanPhai = New Point(fChieuNgang + fChieuRong * i + fChieuRong / 6, _
                                         fCachTren + CANDUOI + ((fHuyetAp.Max - fMau) / ((fHuyetAp.Max - fHuyetAp.Min) / (fHuyetAp.Length - 1))) * fChieuCha * 10)
                    arrPoints5(UBound(arrPoints5)) = New Dictionary(Of Point, Point)
                    ' The dictionary only carries one key/value pair, which the drawing loop reads
                    ' back with ElementAt(0).
                    arrPoints5(UBound(arrPoints5)).Add(pCanTrai, pCanPhai)

                    ReDim Preserve arrPoints5(arrPoints5.Length)

                    fMau = CSng(LocBien(d("huyetaptdtr").ToString, Kieu.SoEvrofen, fHuyetAp.Min))
                    If fMau < fHuyetAp.Min - (fHuyetAp.Max - fHuyetAp.Min) / (fHuyetAp.Length - 1) Then
                        fMau = fHuyetAp.Min - (fHuyetAp.Max - fHuyetAp.Min) / (fHuyetAp.Length - 1)
                    End If
                    If fMau > fHuyetAp.Max Then
                        fMau = fHuyetAp.Max
                    End If
                    pCanTrai = New Point(fChieuNgang + fChieuRong * i + fChieuRong / 6 + fChieuRong / 3, _
                                         fCachTren + CANDUOI + ((fHuyetAp.Max - fMau) / ((fHuyetAp.Max - fHuyetAp.Min) / (fHuyetAp.Length - 1))) * fChieuCha * 10)
                    fMau = CSng(LocBien(d("huyetaptttr").ToString, Kieu.SoEvrofen, fHuyetAp.Min))
                    If fMau < fHuyetAp.Min - (fHuyetAp.Max - fHuyetAp.Min) / (fHuyetAp.Length - 1) Then
                        fMau = fHuyetAp.Min - (fHuyetAp.Max - fHuyetAp.Min) / (fHuyetAp.Length - 1)
                    End If
                    If fMau > fHuyetAp.Max Then
                        fMau = fHuyetAp.Max
                    End If
                    pCanPhai = New Point(fChieuNgang + fChieuRong * i + fChieuRong / 6 + fChieuRong / 3, _
                                         fCachTren + CANDUOI + ((fHuyetAp.Max - fMau) / ((fHuyetAp.Max - fHuyetAp.Min) / (fHuyetAp.Length - 1))) * fChieuCha * 10)
                    arrPoints5(UBound(arrPoints5)) = New Dictionary(Of Point, Point)
                    arrPoints5(UBound(arrPoints5)).Add(pCanTrai, pCanPhai)
                    ReDim Preserve arrPoints5(arrPoints5.Length)

                    fMau = CSng(LocBien(d("huyetaptds").ToString, Kieu.SoEvrofen, fHuyetAp.Min))
                    If fMau < fHuyetAp.Min - (fHuyetAp.Max - fHuyetAp.Min) / (fHuyetAp.Length - 1) Then
                        fMau = fHuyetAp.Min - (fHuyetAp.Max - fHuyetAp.Min) / (fHuyetAp.Length - 1)
                    End If
                    If fMau > fHuyetAp.Max Then
                        fMau = fHuyetAp.Max
                    End If
                    pCanTrai = New Point(fChieuNgang + fChieuRong * i + fChieuRong / 6 + fChieuRong / 3 * 2, _
                                         fCachTren + CANDUOI + ((fHuyetAp.Max - fMau) / ((fHuyetAp.Max - fHuyetAp.Min) / (fHuyetAp.Length - 1))) * fChieuCha * 10)
                    fMau = CSng(LocBien(d("huyetaptts").ToString, Kieu.SoEvrofen, fHuyetAp.Min))
                    If fMau < fHuyetAp.Min - (fHuyetAp.Max - fHuyetAp.Min) / (fHuyetAp.Length - 1) Then
                        fMau = fHuyetAp.Min - (fHuyetAp.Max - fHuyetAp.Min) / (fHuyetAp.Length - 1)
                    End If
                    If fMau > fHuyetAp.Max Then
                        fMau = fHuyetAp.Max
                    End If
                    pCanPhai = New Point(fChieuNgang + fChieuRong * i + fChieuRong / 6 + fChieuRong / 3 * 2, _
                                         fCachTren + CANDUOI + ((fHuyetAp.Max - fMau) / ((fHuyetAp.Max - fHuyetAp.Min) / (fHuyetAp.Length - 1))) * fChieuCha * 10)
                    arrPoints5(UBound(arrPoints5)) = New Dictionary(Of Point, Point)
                    arrPoints5(UBound(arrPoints5)).Add(pCanTrai, pCanPhai)

                    ' Row 1 under the plot holds three values per day, one per sub-column, each
                    ' passed through BoSoKhongThua.
                    iChuNho = 1
                    g.DrawString(BoSoKhongThua(d("nhipthot").ToString), sFont, Brushes.Black, New Rectangle(fChieuNgang + fChieuRong * i, fChieuCon + fChieuCa + fChieuCoChu * iChuNho, fChieuRong / 3, fChieuCoChu), drawFormat)
                    g.DrawString(BoSoKhongThua(d("nhipthotr").ToString), sFont, Brushes.Black, New Rectangle(fChieuNgang + fChieuRong * i + fChieuRong / 3, fChieuCon + fChieuCa + fChieuCoChu * iChuNho, fChieuRong / 3, fChieuCoChu), drawFormat)
                    g.DrawString(BoSoKhongThua(d("nhipthos").ToString), sFont, Brushes.Black, New Rectangle(fChieuNgang + fChieuRong * i + fChieuRong / 3 * 2, fChieuCon + fChieuCa + fChieuCoChu * iChuNho, fChieuRong / 3, fChieuCoChu), drawFormat)


                    If chkInMangLoc.Checked Then  'mang loc
                        iChuNho += 1
                        If vtMangLoc(i) > 0 Then
                            ' A run start draws its text across the whole run (fChieuRong times
                            ' the run length) plus a closing vertical line at the run's right
                            ' edge. Continuation columns (-1) draw nothing in this row.
                            g.DrawString((d("mangloc").ToString), sFont, Brushes.Black, New Rectangle(fChieuNgang + fChieuRong * i, fChieuCon + fChieuCa + fChieuCoChu * iChuNho, fChieuRong * vtMangLoc(i), fChieuCoChu), drawFormat)


                            ' Lines use fChieuCa without fChieuCon, so only text is moved by that
                            ' offset.
                            g.DrawLine(New Pen(Color.Black, 0), fChieuNgang + fChieuRong * (i + vtMangLoc(i)), fChieuCa + fChieuCoChu * iChuNho, fChieuNgang + fChieuRong * (i + vtMangLoc(i)), fChieuCa + fChieuCoChu * iChuNho + fChieuCoChu)
                        End If

                    End If

                    ' Order matters here: the border split below assumes mangloc and tocdo come
                    ' before dichloc.
                    If chkInTocDo.Checked Then 'toc do
                        iChuNho += 1
                        g.DrawString(BoSoKhongThua(d("tocdo").ToString), sFont, Brushes.Black, New Rectangle(fChieuNgang + fChieuRong * i, fChieuCon + fChieuCa + fChieuCoChu * iChuNho, fChieuRong, fChieuCoChu), drawFormat)

                    End If

                    If chkInDichLoc.Checked Then 'dich loc
                        iChuNho += 1
                        If vtDichLoc(i) > 0 Then
                            g.DrawString((d("dichloc").ToString), sFont, Brushes.Black, New Rectangle(fChieuNgang + fChieuRong * i, fChieuCon + fChieuCa + fChieuCoChu * iChuNho, fChieuRong * vtDichLoc(i), fChieuCoChu), drawFormat)
                            g.DrawLine(New Pen(Color.Black, 0), fChieuNgang + fChieuRong * (i + vtDichLoc(i)), fChieuCa + fChieuCoChu * iChuNho, fChieuNgang + fChieuRong * (i + vtDichLoc(i)), fChieuCa + fChieuCoChu * iChuNho + fChieuCoChu)
                        End If

                    End If

                    If chkInHeparin.Checked Then 'heparin
                        iChuNho += 1
                        g.DrawString(BoSoKhongThua(d("heparin").ToString), sFont, Brushes.Black, New Rectangle(fChieuNgang + fChieuRong * i, fChieuCon + fChieuCa + fChieuCoChu * iChuNho, fChieuRong, fChieuCoChu), drawFormat)

                    End If

                    If chkInTanCong.Checked Then 'tan cong
                        iChuNho += 1
                        g.DrawString(BoSoKhongThua(d("tancong").ToString), sFont, Brushes.Black, New Rectangle(fChieuNgang + fChieuRong * i, fChieuCon + fChieuCa + fChieuCoChu * iChuNho, fChieuRong, fChieuCoChu), drawFormat)

                    End If

                    If chkInDuyTri.Checked Then 'duy tri
                        iChuNho += 1
                        g.DrawString(BoSoKhongThua(d("duytri").ToString), sFont, Brushes.Black, New Rectangle(fChieuNgang + fChieuRong * i, fChieuCon + fChieuCa + fChieuCoChu * iChuNho, fChieuRong, fChieuCoChu), drawFormat)
                    End If

                    ' The cankho, cantruocloc and sieuloc rows are always printed.
                    iChuNho += 1
                    g.DrawString(BoSoKhongThua(d("cankho").ToString), sFont, Brushes.Black, New Rectangle(fChieuNgang + fChieuRong * i, fChieuCon + fChieuCa + fChieuCoChu * iChuNho, fChieuRong, fChieuCoChu), drawFormat)

                    iChuNho += 1
                    g.DrawString(BoSoKhongThua(d("cantruocloc").ToString), sFont, Brushes.Black, New Rectangle(fChieuNgang + fChieuRong * i, fChieuCon + fChieuCa + fChieuCoChu * iChuNho, fChieuRong, fChieuCoChu), drawFormat)

                    iChuNho += 1
                    g.DrawString(BoSoKhongThua(d("sieuloc").ToString), sFont, Brushes.Black, New Rectangle(fChieuNgang + fChieuRong * i, fChieuCon + fChieuCa + fChieuCoChu * iChuNho, fChieuRong, fChieuCoChu), drawFormat)
                    ' For the BSTH row, the tt=1 slot's VaiKy is looked up with Rows.Find, which
                    ' searches this row's signature table by its primary key. A non-null image
                    ' found there is drawn over fChieuCoChu * (1 + bIn) pixels; otherwise the
                    ' tenbsth name is printed if chkTLInTenDieuDuong is checked.
                    If chkInBSTH.Checked Then
                        iChuNho += 1
                        ' Without the slot list or a signature table for this row, only the
                        ' printed-name fallback applies.
                        If oDt IsNot Nothing AndAlso oDtKyPhieu IsNot Nothing Then
                            Dim cauKy = oDt.Select("tt=1")
                            Dim oDrKyPhieu As DataRow = Nothing
                            If cauKy.Length <> 0 Then
                                oDrKyPhieu = oDtKyPhieu.Rows.Find(cauKy(0)("VaiKy").ToString)
                            End If

                            If oDrKyPhieu IsNot Nothing AndAlso Not IsDBNull(oDrKyPhieu("AnhChuKy")) Then
                                HienAnhChuKy(g, oDrKyPhieu("AnhChuKy"), fChieuNgang + fChieuRong * i, fChieuCa + fChieuCoChu * iChuNho, fChieuCoChu * (1 + bIn), fChieuRong)
                            Else
                                If chkTLInTenDieuDuong.Checked Then
                                    g.DrawString(TenDieuDuong(d("tenbsth").ToString), sFont, Brushes.Black, New Rectangle(fChieuNgang + fChieuRong * i, fChieuCon + fChieuCa + fChieuCoChu * iChuNho, fChieuRong, fChieuCoChu * (1 + bIn)), drawFormat)
                                End If
                            End If
                        Else
                            If chkTLInTenDieuDuong.Checked Then
                                g.DrawString(TenDieuDuong(d("tenbsth").ToString), sFont, Brushes.Black, New Rectangle(fChieuNgang + fChieuRong * i, fChieuCon + fChieuCa + fChieuCoChu * iChuNho, fChieuRong, fChieuCoChu * (1 + bIn)), drawFormat)
                            End If
                        End If
                    End If

                    ' The final signature row comes two positions further on when the BSTH row was
                    ' printed, because that row occupies two positions. It uses the tt=2 slot and
                    ' tenddth in the same way as above.
                    iChuNho += (1 + If(chkInBSTH.Checked, 1, 0))
                    If oDt IsNot Nothing AndAlso oDtKyPhieu IsNot Nothing Then
                        Dim cauKy = oDt.Select("tt=2")
                        Dim oDrKyPhieu As DataRow = Nothing
                        If cauKy.Length <> 0 Then
                            oDrKyPhieu = oDtKyPhieu.Rows.Find(cauKy(0)("VaiKy").ToString)
                        End If

                        If oDrKyPhieu IsNot Nothing AndAlso Not IsDBNull(oDrKyPhieu("AnhChuKy")) Then
                            HienAnhChuKy(g, oDrKyPhieu("AnhChuKy"), fChieuNgang + fChieuRong * i, fChieuCa + fChieuCoChu * iChuNho, fChieuCoChu * (1 + bIn), fChieuRong)
                        Else
                            If chkTLInTenDieuDuong.Checked Then
                                g.DrawString(TenDieuDuong(d("tenddth").ToString), sFont, Brushes.Black, New Rectangle(fChieuNgang + fChieuRong * i, fChieuCon + fChieuCa + fChieuCoChu * iChuNho, fChieuRong, fChieuCoChu * (1 + bIn)), drawFormat)
                            End If
                        End If
                    Else
                        If chkTLInTenDieuDuong.Checked Then
                            g.DrawString(TenDieuDuong(d("tenddth").ToString), sFont, Brushes.Black, New Rectangle(fChieuNgang + fChieuRong * i, fChieuCon + fChieuCa + fChieuCoChu * iChuNho, fChieuRong, fChieuCoChu * (1 + bIn)), drawFormat)
                        End If
                    End If

                End If

                ' Top and bottom of the filter and dialysate rows; a row that is not printed has no height.
                Dim fTrenML As Single = fChieuCa + fChieuCoChu * 2
                ' fDuoiML equals fTrenML when mangloc is off, which makes that gap and segment
                ' zero length. Example: with mangloc on and tocdo off, fTrenML is fChieuCa + 2
                ' rows, fDuoiML is fChieuCa + 3 rows, and fTrenDL is fChieuCa + 3 rows.
                Dim fDuoiML As Single = fTrenML + If(chkInMangLoc.Checked, fChieuCoChu, 0)
                Dim fTrenDL As Single = fChieuCa + fChieuCoChu * (2 + If(chkInMangLoc.Checked, 1, 0) + If(chkInTocDo.Checked, 1, 0))
                Dim fDuoiDL As Single = fTrenDL + If(chkInDichLoc.Checked, fChieuCoChu, 0)
                ' Column 0's line is the left edge of the day area and runs the full height
                ' without breaks.
                If i = 0 Then
                    g.DrawLine(New Pen(Brushes.Black, 0), fChieuNgang + fChieuRong * i, 0, fChieuNgang + fChieuRong * i, b.Height)
                Else
                    ' The vertical border is broken at the filter and dialysate rows under the
                    ' chart so that merged cells are not cut.
                    g.DrawLine(New Pen(Brushes.Black, 0), fChieuNgang + fChieuRong * i, 0, fChieuNgang + fChieuRong * i, fTrenML)
                    g.DrawLine(New Pen(Brushes.Black, 0), fChieuNgang + fChieuRong * i, fDuoiML, fChieuNgang + fChieuRong * i, fTrenDL)
                    g.DrawLine(New Pen(Brushes.Black, 0), fChieuNgang + fChieuRong * i, fDuoiDL, fChieuNgang + fChieuRong * i, b.Height)

                End If
                ' Only columns with no run marker get a border segment across the mangloc row.
                ' Within a run the row stays open, and the line drawn at the run's right edge
                ' closes the merged cell.
                If vtMangLoc(i) = 0 Then
                    g.DrawLine(New Pen(Brushes.Black, 0), fChieuNgang + fChieuRong * i, fTrenML, fChieuNgang + fChieuRong * i, fDuoiML)
                End If
                If vtDichLoc(i) = 0 Then
                    g.DrawLine(New Pen(Brushes.Black, 0), fChieuNgang + fChieuRong * i, fTrenDL, fChieuNgang + fChieuRong * i, fDuoiDL)
                End If


                ' Sub-column captions from lblTLTruoc, lblTLTrong and lblTLSau go in row 2 of
                ' every column. Thin grey dividers at the thirds run from that row's top to the
                ' bottom of the nhipthot row, the part of the table split into thirds.
                g.DrawString(lblTLTruoc.Text, sFont, Brushes.Black, New Rectangle(fChieuNgang + fChieuRong * i, fChieuCon + fChieuCoChu, fChieuRong / 3, fChieuCoChu * 1), drawFormat)
                'vẽ đường trước trong lau
                g.DrawLine(New Pen(Color.FromArgb(150, 150, 150), 0.5), fChieuNgang + fChieuRong * i + +fChieuRong / 3, (fChieuCoChu), fChieuNgang + fChieuRong * i + +fChieuRong / 3, (fChieuCa + fChieuCoChu * 2))
                g.DrawString(lblTLTrong.Text, sFont, Brushes.Black, New Rectangle(fChieuNgang + fChieuRong * i + fChieuRong / 3, fChieuCon + (fChieuCoChu), fChieuRong / 3, fChieuCoChu * 1), drawFormat)
                g.DrawLine(New Pen(Color.FromArgb(150, 150, 150), 0.5), fChieuNgang + fChieuRong * i + (fChieuRong / 3) * 2, (fChieuCoChu), fChieuNgang + fChieuRong * i + (fChieuRong / 3) * 2, (fChieuCa + fChieuCoChu * 2))
                g.DrawString(lblTLSau.Text, sFont, Brushes.Black, New Rectangle(fChieuNgang + fChieuRong * i + (fChieuRong / 3) * 2, fChieuCon + (fChieuCoChu), fChieuRong / 3, fChieuCoChu * 1), drawFormat)

            Next

            ' Scale labels take the vertical alignment that matches the CANTREN offset chosen
            ' earlier.
            drawFormat.LineAlignment = If(chkTLCanDuoi.Checked, StringAlignment.Far, StringAlignment.Near)
            drawFormat.Alignment = StringAlignment.Center


            ' Grid pass. Every tenth line is a major line with three labels and a black rule
            ' across the full width; the other lines are grey minor lines starting at the day
            ' area. The last major line falls on the bottom of the plot.
            For i = 1 To Math.Min(Math.Min(fMach.Length, fNhietDo.Length), fHuyetAp.Length) * 10
                If i Mod 10 = 0 Then
                    g.DrawString(fMach(UBound(fMach) - ((i / 10) - 1)), sFont, Brushes.Black, New Rectangle(0, fCachTren + i * fChieuCha - CANTREN, fChieuNgang / 3, fChieuCoChu), drawFormat) 'can 
                    g.DrawString(fNhietDo(UBound(fNhietDo) - ((i / 10) - 1)), sFont, Brushes.Black, New Rectangle(fChieuNgang / 3, fCachTren + i * fChieuCha - CANTREN, fChieuNgang / 3, fChieuCoChu), drawFormat) 'can 
                    g.DrawString(fHuyetAp(UBound(fHuyetAp) - ((i / 10) - 1)), sFont, Brushes.Black, New Rectangle(fChieuNgang / 3 * 2, fCachTren + i * fChieuCha - CANTREN, fChieuNgang / 3, fChieuCoChu), drawFormat) 'can

                    g.DrawLine(New Pen(Brushes.Black, 0), 0, fCachTren + fChieuCha * i, pnBitmap.Width, fCachTren + fChieuCha * i)
                Else
                    g.DrawLine(New Pen(Color.FromArgb(150, 150, 150), 0), fChieuNgang, fCachTren + fChieuCha * i, pnBitmap.Width, fCachTren + fChieuCha * i)
                End If
            Next

            drawFormat.LineAlignment = StringAlignment.Center

            ' Wraps the pulse points in a one-element array so every series uses the same loop
            ' shape; the loop variable reuses arrPoints.
            ReDim Preserve arrPoints4(arrPoints4.Length)
            arrPoints4(UBound(arrPoints4)) = arrPoints
            'Ve duong gap khuc mach
            For Each arrPoints In arrPoints4
                If arrPoints.Length > 0 Then 'Kiem tra mang phai co du lieu truoc khi ve
                    oPen.Color = bCauHinhMau
                    oPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                    ' DrawLines needs at least two points, so a lone point is doubled into a
                    ' zero-length segment.
                    If arrPoints.Length = 1 Then
                        ReDim Preserve arrPoints(arrPoints.Length)
                        arrPoints(arrPoints.Length - 1) = arrPoints(arrPoints.Length - 2)
                    End If
                    g.DrawLines(oPen, arrPoints)
                End If
            Next

            ' Temperature points are joined by a solid blue line instead of the dashed pulse
            ' style.
            ReDim Preserve arrPoints2(arrPoints2.Length)
            arrPoints2(UBound(arrPoints2)) = arrPoints3
            'Ve duong gap khuc nhiet do           
            For Each arrPoints3 In arrPoints2

                If arrPoints3.Length > 0 Then 'Kiem tra mang Nhiet Do phai co du lieu truoc khi ve
                    oPen.Color = Color.Blue
                    oPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid 'Cach nay se ve duoc net lien khong bi dirac quang
                    If arrPoints3.Length = 1 Then
                        ReDim Preserve arrPoints3(arrPoints3.Length)
                        arrPoints3(arrPoints3.Length - 1) = arrPoints3(arrPoints3.Length - 2)
                    End If
                    g.DrawLines(oPen, arrPoints3)
                End If
            Next

            ReDim Preserve arrPoints6(arrPoints6.Length)
            arrPoints6(UBound(arrPoints6)) = arrPoints5
            'Ve duong gap khuc huyet ap           
            For Each arrPoints5 In arrPoints6
                For Each De As Dictionary(Of Point, Point) In arrPoints5
                    Using hae As New GraphicsPath
                        hae.AddLine(0, 0, 4, -5)
                        hae.AddLine(0, 0, -4, -5)
                        oPen.CustomStartCap = New CustomLineCap(Nothing, hae)
                        oPen.CustomEndCap = New CustomLineCap(Nothing, hae)
                    End Using
                    oPen.Color = Color.Black
                    oPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid 'Cach nay se ve duoc net lien khong bi dirac quang
                    g.DrawLines(oPen, New Point() {De.ElementAt(0).Key, De.ElementAt(0).Value})
                Next

            Next

            ' Corner cell of the header, in a 70% font: lblTLNgay goes right-aligned in the upper
            ' right and lblTLDHST at the left. A diagonal from the top-left corner to the bottom
            ' of the date row separates them.
            sFont = New Font(sFont.Name, fSize * 0.7F, sFont.Style)
            drawFormat.Alignment = StringAlignment.Far

            g.DrawString(lblTLNgay.Text, sFont, Brushes.Black, New Rectangle(fChieuNgang / 2, -fChieuCoChu / 6, (fChieuNgang / 2) - 3, fChieuCoChu), drawFormat)
            drawFormat.Alignment = StringAlignment.Near
            g.DrawString(lblTLDHST.Text, sFont, Brushes.Black, New Rectangle(3, fChieuCoChu / 6, fChieuNgang / 2, fChieuCoChu), drawFormat)

            g.DrawLine(New Pen(Brushes.Black, 0), 0, 0, fChieuNgang, fChieuCoChu)

            ' Returns to the base size for the scale captions.
            sFont = New Font(sFont.Name, fSize, sFont.Style) 'Tro lai co chu cu 

            drawFormat.Alignment = StringAlignment.Center

            g.DrawLine(New Pen(Brushes.Black, 0), 0, fChieuCoChu, pnBitmap.Width, fChieuCoChu) 'Duong ngang khoi chu ngay
            g.DrawString(lblTLM.Text, sFont, Brushes.Black, New Rectangle(0, fChieuCon + fChieuCoChu * 1, fChieuNgang / 3, fChieuCoChu), drawFormat) 'can
            ' Dividers between the three scale columns run from the date row down to the bottom of
            ' the plot, which is fChieuCa + fChieuCoChu after the earlier shift.
            g.DrawLine(New Pen(Brushes.Black, 0), fChieuNgang / 3, fChieuCoChu, fChieuNgang / 3, fChieuCa + fChieuCoChu) 'Duong day khoi chu loai phieu M To HA
            g.DrawString(lblTLTo.Text, sFont, Brushes.Black, New Rectangle(fChieuNgang / 3, fChieuCon + fChieuCoChu * 1, fChieuNgang / 3, fChieuCoChu), drawFormat) 'can

            g.DrawLine(New Pen(Brushes.Black, 0), fChieuNgang / 3 * 2, fChieuCoChu, fChieuNgang / 3 * 2, fChieuCa + fChieuCoChu) 'Duong day khoi chu loai phieu M To HA
            g.DrawString(lblTLHA.Text, sFont, Brushes.Black, New Rectangle(fChieuNgang / 3 * 2, fChieuCon + fChieuCoChu * 1, fChieuNgang / 3, fChieuCoChu), drawFormat) 'can
            g.DrawLine(New Pen(Brushes.Black, 0), 0, fChieuCoChu * 2, pnBitmap.Width, fChieuCoChu * 2) 'Duong day khoi chu 2

            ' Captions follow the same row order and counter as the per-day loop, each with a rule
            ' at its row's top. The nhipthot row needs no rule because the last major grid line
            ' already marks it.
            drawFormat.Alignment = StringAlignment.Center
            iChuNho = 1
            sFont = New Font(sFont.Name, fSize, FontStyle.Bold)

            g.DrawString(sNhipTho, sFont, Brushes.Black, New Rectangle(0, fChieuCon + fChieuCa + fChieuCoChu * iChuNho, fChieuNgang, fChieuCoChu), drawFormat)
            sFont = New Font(sFont.Name, fSize) 'Tro lai co chu cu 
            If chkInMangLoc.Checked Then  'mang loc
                iChuNho += 1
                sFont = New Font(sFont.Name, fSize) 'Tro lai co chu cu 
                g.DrawLine(New Pen(Brushes.Black, 0), 0, fChieuCa + fChieuCoChu * iChuNho, pnBitmap.Width, fChieuCa + fChieuCoChu * iChuNho)

                g.DrawString(sMangLoc, sFont, Brushes.Black, New Rectangle(0, fChieuCon + fChieuCa + fChieuCoChu * iChuNho, fChieuNgang, fChieuCoChu), drawFormat)
            End If
            If chkInTocDo.Checked Then 'toc do
                iChuNho += 1
                g.DrawLine(New Pen(Brushes.Black, 0), 0, fChieuCa + fChieuCoChu * iChuNho, pnBitmap.Width, fChieuCa + fChieuCoChu * iChuNho)

                g.DrawString(sTocDo, sFont, Brushes.Black, New Rectangle(0, fChieuCon + fChieuCa + fChieuCoChu * iChuNho, fChieuNgang, fChieuCoChu), drawFormat)

            End If
            If chkInDichLoc.Checked Then 'dich loc
                iChuNho += 1
                g.DrawLine(New Pen(Brushes.Black, 0), 0, fChieuCa + fChieuCoChu * iChuNho, pnBitmap.Width, fChieuCa + fChieuCoChu * iChuNho)

                g.DrawString(sDichLoc, sFont, Brushes.Black, New Rectangle(0, fChieuCon + fChieuCa + fChieuCoChu * iChuNho, fChieuNgang, fChieuCoChu), drawFormat)

            End If

            If chkInHeparin.Checked Then 'heparin
                iChuNho += 1
                g.DrawLine(New Pen(Brushes.Black, 0), 0, fChieuCa + fChieuCoChu * iChuNho, pnBitmap.Width, fChieuCa + fChieuCoChu * iChuNho)

                g.DrawString(sHepahrin, sFont, Brushes.Black, New Rectangle(0, fChieuCon + fChieuCa + fChieuCoChu * iChuNho, fChieuNgang, fChieuCoChu), drawFormat)

            End If


            If chkInTanCong.Checked Then 'tan cong
                iChuNho += 1

                g.DrawLine(New Pen(Brushes.Black, 0), 0, fChieuCa + fChieuCoChu * iChuNho, pnBitmap.Width, fChieuCa + fChieuCoChu * iChuNho)

                g.DrawString(sTanCong, sFont, Brushes.Black, New Rectangle(0, fChieuCon + fChieuCa + fChieuCoChu * iChuNho, fChieuNgang, fChieuCoChu), drawFormat)

            End If

            If chkInDuyTri.Checked Then 'duy tri
                iChuNho += 1

                g.DrawLine(New Pen(Brushes.Black, 0), 0, fChieuCa + fChieuCoChu * iChuNho, pnBitmap.Width, fChieuCa + fChieuCoChu * iChuNho)

                g.DrawString(sDuyTri, sFont, Brushes.Black, New Rectangle(0, fChieuCon + fChieuCa + fChieuCoChu * iChuNho, fChieuNgang, fChieuCoChu), drawFormat)
            End If

            iChuNho += 1

            g.DrawLine(New Pen(Brushes.Black, 0), 0, fChieuCa + fChieuCoChu * iChuNho, pnBitmap.Width, fChieuCa + fChieuCoChu * iChuNho)

            g.DrawString(sCanKho, sFont, Brushes.Black, New Rectangle(0, fChieuCon + fChieuCa + fChieuCoChu * iChuNho, fChieuNgang, fChieuCoChu), drawFormat)

            iChuNho += 1

            g.DrawLine(New Pen(Brushes.Black, 0), 0, fChieuCa + fChieuCoChu * iChuNho, pnBitmap.Width, fChieuCa + fChieuCoChu * iChuNho)

            g.DrawString(sCanTruocLoc, sFont, Brushes.Black, New Rectangle(0, fChieuCon + fChieuCa + fChieuCoChu * iChuNho, fChieuNgang, fChieuCoChu), drawFormat)

            iChuNho += 1

            g.DrawLine(New Pen(Brushes.Black, 0), 0, fChieuCa + fChieuCoChu * iChuNho, pnBitmap.Width, fChieuCa + fChieuCoChu * iChuNho)

            g.DrawString(sSieuLoc, sFont, Brushes.Black, New Rectangle(0, fChieuCon + fChieuCa + fChieuCoChu * iChuNho, fChieuNgang, fChieuCoChu), drawFormat)

            ' The BSTH caption is bold and spans 1 + bIn rows.
            If chkInBSTH.Checked Then
                iChuNho += 1

                sFont = New Font(sFont.Name, fSize, FontStyle.Bold)
                g.DrawLine(New Pen(Brushes.Black, 0), 0, fChieuCa + fChieuCoChu * iChuNho, pnBitmap.Width, fChieuCa + fChieuCoChu * iChuNho)

                g.DrawString(sBSTH, sFont, Brushes.Black, New Rectangle(0, fChieuCon + fChieuCa + fChieuCoChu * iChuNho, fChieuNgang, fChieuCoChu * (1 + bIn)), drawFormat)

            End If

            ' Same two-position advance as in the per-day loop, keeping the final caption level
            ' with its cells.
            iChuNho += (1 + If(chkInBSTH.Checked, 1, 0))

            g.DrawLine(New Pen(Brushes.Black, 0), 0, fChieuCa + fChieuCoChu * iChuNho, pnBitmap.Width, fChieuCa + fChieuCoChu * iChuNho)


            g.DrawString(sDDTH, sFont, Brushes.Black, New Rectangle(0, fChieuCon + fChieuCa + fChieuCoChu * iChuNho, fChieuNgang, fChieuCoChu * (1 + bIn)), drawFormat)

            'Tu dong tao khung
            g.DrawRectangle(New Pen(Brushes.Black, 2), New Rectangle(1, 1, b.Width - 2, b.Height - 2))
            ViTriAnh()
            ' The Graphics object is released once drawing ends; the bitmap itself stays alive.
            g.Dispose()

            'Them anh vao pictureboxp
            pnBitmap.BackgroundImage = b
            ' Zoom scales the image to fit the panel while keeping its aspect ratio.
            pnBitmap.BackgroundImageLayout = ImageLayout.Zoom

            ' The returned bitmap is the same instance shown by pnBitmap, so disposing it
            ' elsewhere also affects the panel.
            Return b
        End With
    End Function

#End Region

End Class

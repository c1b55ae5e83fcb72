#Region "Imports"

Imports VB = Microsoft.VisualBasic
Imports LrSystemCore
Imports LrHelperCore
Imports LrEnumCore
Imports LrSystem30.ModHIS
Imports LrComponents.ModCombo
Imports LrControlCore
Imports System.IO.File
#End Region

Partial Public Class frmPhieuTheoDoiCNS
    Inherits System.Windows.Forms.Form

#Region "In bảng theo dõi chăm sóc ICU"

#Region "In biểu đồ"

    ''' <summary>
    ''' Draws one printable page of the care chart, starting at data row iBatDau of oDtDS. Notes
    ''' come from oDtTD and declared actions from a copy of oDtHD_. The same Bitmap object is passed
    ''' to SetAnh and returned, so the caller and SetAnh hold one image.
    ''' </summary>
    Private Function VeBieuDo4(ByVal iBatDau As Integer, ByVal oDtDS As DataTable, ByVal oDtTD As DataTable) As Bitmap

        Dim soDongMotGio As Integer = 29
        ' Height of the care-action block in rows, counting the two-row order cell, the education,
        ' hygiene and specialist-plan rows, and the declared-action rows. The declared-action
        ' loops run j from 0 to iHang6Pha - 5, which gives 7 rows.
        Dim iHang6Pha As Integer = 11
        ' Rows shared by the fixed and optional label rows and the note rows beneath them. The
        ' fixed and optional rows start at row 3 and the note rows fill what is left, so the note
        ' block always ends on row 21 when any column has data.
        Dim soDongToiThieu As Integer = 19
        Dim soDongTenNguoiLamPhieu As Integer = 9

        ' Works on a copy of oDtHD_, so the Select calls below read one snapshot for the whole
        ' page.
        Dim oDtHD As DataTable = oDtHD_.Copy

        Dim strKhoangTrangDauDong As String = Space(1)
        Dim i, j As Integer

        ' Row height in pixels. Every grid line and text cell is placed at a multiple of this
        ' value, and it also sets the bitmap size.
        Dim propleft As Single = ModLocBien.LocBien(txtTLCaoDong.Text, Kieu.kSo, 40)
        ' proplefttrai is added to the text rectangles but not to the grid lines, so a nonzero
        ' value shifts all text up or down relative to the ruled rows.
        Dim proplefttrai As Single = ModLocBien.LocBien(txtTLCachTren.Text, Kieu.kSo, 0)

        'co chu
        Dim drfont10 As New Font("BaoCao", CSng(ModLocBien.LocBien(txtTLCoChu.Text, Kieu.kSo, 18)))

        ' The label area is the width of two measured captions plus 25 px padding each. Math.Max
        ' keeps it at least 5 px.
        Dim wWidthCotLabel As Integer = TextRenderer.MeasureText(lblTLThucHienYLenh1.Text, drfont10).Width + 25
        Dim wWidthCotThongQuyBoSung As Integer = TextRenderer.MeasureText(chkThuongQuy.Text, drfont10).Width + 25
        ' The sum of the two measured widths. Text in the label area uses one or the other of
        ' these widths, and grid lines and data columns start at propwidthcot.
        Dim propwidthcot As Single = Math.Max(5, wWidthCotLabel + wWidthCotThongQuyBoSung)

        ' Time columns per page. This page shows data rows iBatDau to iBatDau + isoCot - 1.
        ' Columns past the end of oDtDS get only their grid line.
        Dim isoCot As Integer = ModLocBien.LocBien(txtTLSoCot.Text, Kieu.kSo, 16)
        Dim iHang As Integer

        Dim soHangPhanCap As Integer = 8
        ' Declared-action rows. This value sets the total row count, the height of the first
        ' rotated caption, and the final iHang update.
        Dim soDongKhaiBaoHanhDong As Integer = 7

        ' With the defaults this is 19 + 8 + 7 = 34 rows. At a row height of 40 the bitmap is 1088
        ' x 1360 pixels, because its width is 80% of its height.
        Dim soDong As Integer = soDongToiThieu + soHangPhanCap + soDongKhaiBaoHanhDong

        'anh mau trang 
        Dim mpic As New Bitmap(CInt(soDong * propleft * 0.8), CInt(soDong * propleft))

        Dim grf As Graphics = Graphics.FromImage(mpic)
        ' HighQuality smoothing anti-aliases the lines and rectangles. Text rendering is set by a
        ' separate Graphics property and is not changed here.
        grf.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

        grf.Clear(Color.White)

        ' The 2 px border is inset by 1 px so its full width stays inside the bitmap.
        grf.DrawRectangle(New Pen(Brushes.Black, 2), New Rectangle(1, 1, mpic.Width - 2, mpic.Height - 2))

        ' These follow the data row order, not their names: consciousness, mucosa, pulse,
        ' temperature, blood pressure, then breathing rate in strTen1. Each label has its colon
        ' removed and the unit appended in parentheses.
        Dim strYThuc As String = lblTLYThuc.Text.ToString + " (" + lblYThucDV.Text + ")"
        Dim strKetRalvedex As String = lblNiemMac.Text.Replace(":", "")
        Dim strQuariMex As String = lblMach.Text.Replace(":", "") + " (" + lblMachDV.Text + ")"
        Dim strNhietDo As String = lblNhietDo.Text.Replace(":", "") + " (" + lblNhietDoDV.Text + ")"
        Dim strLinhChinh As String = lblHuyetAp.Text.Replace(":", "") + " (" + lblHuyetApDV.Text + ")"

        Dim strTen1 As String = lblNhipTho.Text.Replace(":", "") + " (" + lblNhipThoDV.Text + ")"
        ' An optional caption is empty when its checkbox is off. When it is on, the caption is the
        ' trimmed custom name, with the unit in parentheses if one is given, or else the label
        ' text with its colon removed.
        Dim strTen2 As String = If(chkTLTenC4.Checked, If(txtTLTenC4.Text.Trim <> "", txtTLTenC4.Text.Trim & If(txtTLTenC4DV.Text = "", "", " (" & txtTLTenC4DV.Text & ")"), lblC4.Text.Replace(":", "")), "")
        Dim strTen3 As String = If(chkTLTenC5.Checked, If(txtTLTenC5.Text.Trim <> "", txtTLTenC5.Text.Trim & If(txtTLTenC5DV.Text = "", "", " (" & txtTLTenC5DV.Text & ")"), lblC5.Text.Replace(":", "")), "")
        Dim strTen4 As String = lblCanNang.Text.Replace(":", "") + " (" + lblCanNangDV.Text + ")"
        Dim strTen5 As String = If(chkTLTenC6.Checked, If(txtTLTenC6.Text.Trim <> "", txtTLTenC6.Text.Trim & If(txtTLTenC6DV.Text = "", "", " (" & txtTLTenC6DV.Text & ")"), lblC6.Text.Replace(":", "")), "")
        Dim strTen6 As String = If(chkTLTenC7.Checked, If(txtTLTenC7.Text.Trim <> "", txtTLTenC7.Text.Trim & If(txtTLTenC7DV.Text = "", "", " (" & txtTLTenC7DV.Text & ")"), lblC7.Text.Replace(":", "")), "")
        Dim strTen7 As String = If(chkTLTenC8.Checked, If(txtTLTenC8.Text.Trim <> "", txtTLTenC8.Text.Trim & If(txtTLTenC8DV.Text = "", "", " (" & txtTLTenC8DV.Text & ")"), lblC8.Text.Replace(":", "")), "")
        Dim strTen8 As String = If(chkTLTenC9.Checked, If(txtTLTenC9.Text.Trim <> "", txtTLTenC9.Text.Trim & If(txtTLTenC9DV.Text = "", "", " (" & txtTLTenC9DV.Text & ")"), lblC9.Text.Replace(":", "")), "")

        ' The row count grows by one for each checked optional measure, for example 9 + 3 = 12
        ' with C4, C5 and C6 checked. This leaves fewer note rows, so the page height never
        ' changes.
        If chkTLTenC4.Checked Then soDongTenNguoiLamPhieu += 1
        If chkTLTenC5.Checked Then soDongTenNguoiLamPhieu += 1
        If chkTLTenC6.Checked Then soDongTenNguoiLamPhieu += 1
        If chkTLTenC7.Checked Then soDongTenNguoiLamPhieu += 1
        If chkTLTenC8.Checked Then soDongTenNguoiLamPhieu += 1
        If chkTLTenC9.Checked Then soDongTenNguoiLamPhieu += 1

        ' Each time column gets an equal share of the width left after the label area. For
        ' example, (1088 - 300) / 16 gives about 49 px. The rotated captions and the label text
        ' start at one data-column width from the left edge, so that strip depends on isoCot too.
        Dim proWidthCotData As Single = (mpic.Width - propwidthcot) / isoCot
        ' Width of the pending date run in columns. It is 1 for a column on its own and grows by
        ' one for each following column on the same day. It goes back to 1 after the date box is
        ' drawn.
        Dim iColFrom As Integer = 1

        ' NoWrap with NoClip means a value wider than its cell is neither wrapped nor cut off, so
        ' it can run into the neighbouring cells.
        Dim stringFormat1 As New StringFormat(StringFormatFlags.NoFontFallback Or StringFormatFlags.MeasureTrailingSpaces Or StringFormatFlags.NoWrap Or StringFormatFlags.NoClip)
        stringFormat1.Trimming = StringTrimming.None
        stringFormat1.Alignment = StringAlignment.Center
        stringFormat1.LineAlignment = StringAlignment.Center
        Dim pen1 As New Pen(Brushes.Blue, 2)

        ' Assigns each distinct note code a fixed row inside the note block. The dong column holds
        ' the order in which the code was first seen across this page's columns. The label side
        ' uses the same order, so a code keeps its row in every column.
        Dim oDtGhiChu As New DataTable
        oDtGhiChu.Columns.Add("dong", GetType(Integer))
        oDtGhiChu.Columns.Add("maghichu", GetType(Integer))
        oDtGhiChu.Columns.Add("tenghichu", GetType(String))
        ' Does the same job as oDtGhiChu for declared care actions, keyed by makhaibaohd, and
        ' fills the declared-action rows of the action block.
        Dim oDtHanhDong As New DataTable
        oDtHanhDong.Columns.Add("dong", GetType(Integer))
        oDtHanhDong.Columns.Add("makhaibaohd", GetType(Integer))
        oDtHanhDong.Columns.Add("tenkhaibaohd", GetType(String))
        Dim drKhaiBao As DataRow()

        Dim iLast As Integer = isoCot - 1

        Dim drHD As DataRow()
        ' One pass per time column on the page. Columns at or beyond the end of oDtDS get only
        ' their separator line.
        For i = 0 To iLast
            ' Merges date cells. When this row has the same calendar day as the previous row, the
            ' separator starts below the date row and iColFrom widens the pending date span. The
            ' first column of a page always gets a full-height line, so a date run is split across
            ' pages.
            Dim bIn As Boolean = True
            'kiem tra du lieu xem co dong nao bi trung theo ngay
            If bIn = (i > 0 AndAlso oDtDS.Rows.Count > 0 AndAlso i + iBatDau < oDtDS.Rows.Count _
                    AndAlso i + iBatDau > 0 AndAlso CDate(oDtDS.Rows(i + iBatDau).Item("ngay")).ToString("yyyyMMdd") = CDate(oDtDS.Rows(i + iBatDau - 1).Item("ngay")).ToString("yyyyMMdd")) Then

                ' Same-day separators start at row 2, which leaves the date cell in row 1 open
                ' across the run.
                grf.DrawLine(New Pen(Color.FromArgb(150, 150, 150), 0), propwidthcot + proWidthCotData * i, propleft * 2, propwidthcot + proWidthCotData * i, mpic.Height)
                iColFrom += 1
            Else
                ' Other separators start at row 1, below the title row, so each new day gets its
                ' own date cell boundary.
                grf.DrawLine(New Pen(Color.FromArgb(150, 150, 150), 0), propwidthcot + proWidthCotData * i, propleft, propwidthcot + proWidthCotData * i, mpic.Height)

            End If


            've cot du lieu
            If oDtDS.Rows.Count > 0 AndAlso i + iBatDau < oDtDS.Rows.Count Then
                ' The data row for this column. Column i shows row i + iBatDau, so a caller paging
                ' by isoCot passes iBatDau = 0, 16, 32 and so on with the default of 16 columns.
                Dim dr As DataRow = oDtDS.Rows(i + iBatDau)

                'neu co ghi chu boi dieu duong
                drHD = oDtTD.Select("manhomtheodoi = 0 AND matheodoi = " & dr.Item("matheodoi"))
                ' Adds any note code not seen before. A code that shows up again in a later column
                ' keeps the row it first got.
                For Each drGC In drHD
                    ' The code is placed into a DataTable filter expression, so it must be a
                    ' numeric value for the expression to parse.
                    If oDtGhiChu.Select("maghichu = " & drGC.Item("maghichu")).Length = 0 Then
                        oDtGhiChu.Rows.Add(oDtGhiChu.Rows.Count, drGC.Item("maghichu"), drGC.Item("tenghichu"))
                    End If
                Next

                ' Same row assignment as the notes, keyed by makhaibaohd, for declared care
                ' actions.
                drKhaiBao = oDtHD.Select("matheodoi = " & dr.Item("matheodoi"))
                ' Declared actions are collected the same way. The first makhaibaohd seen takes
                ' dong 0, the next new one dong 1, and so on.
                For Each drHanhDong In drKhaiBao
                    If oDtHanhDong.Select("makhaibaohd = " & drHanhDong.Item("makhaibaohd")).Length = 0 Then
                        oDtHanhDong.Rows.Add(oDtHanhDong.Rows.Count, drHanhDong.Item("makhaibaohd"), drHanhDong.Item("tenkhaibaohd"))
                    End If

                Next

                'Ve Du lieu
                stringFormat1.Alignment = StringAlignment.Center

                've ngay thang
                If i = (isoCot - 1) OrElse i + iBatDau = oDtDS.Rows.Count - 1 OrElse CDate(dr.Item("ngay")).ToString("yyyyMMdd") <> CDate(oDtDS.Rows(i + iBatDau + 1).Item("ngay")).ToString("yyyyMMdd") Then
                    ' Reached only on the last column of a run: the last page column, the last
                    ' data row, or a change of day. The OrElse order matters, because reading row
                    ' i + iBatDau + 1 is safe only after the last-row test has failed. Worked
                    ' example: columns 3, 4 and 5 on one day give iColFrom = 3 at column 5, so the
                    ' date box starts at column 3 and is 3 columns wide.
                    Dim strthu As String = CDate(dr.Item("ngay").ToString).ToString("dd/MM")
                    ' Moves left by iColFrom - 1 columns so the date box starts at the first
                    ' column of the run. For example, with i = 5, iColFrom = 3 and a column width
                    ' of 49 px, the box starts 98 px left of column 5 and is 147 px wide.
                    grf.DrawString(strthu, drfont10, Brushes.Black, New Rectangle(propwidthcot + proWidthCotData * i - proWidthCotData * (iColFrom - 1), proplefttrai + propleft, proWidthCotData * iColFrom, propleft), stringFormat1)
                    ' Draws a box around the merged date cell, so each day's span is outlined in
                    ' row 1 even where the separator lines start lower down.
                    grf.DrawRectangle(New Pen(Brushes.Black), New Rectangle(propwidthcot + proWidthCotData * i - proWidthCotData * (iColFrom - 1), proplefttrai + propleft, proWidthCotData * iColFrom, propleft))
                    iColFrom = 1
                End If

                ' Row 0 holds the title, row 1 the date and row 2 the hour. Per-column values
                ' start here and move down one row each, in the same order as the labels drawn
                ' after the loop.
                iHang = 2
                ' Rectangle takes Integer values, so these Single coordinates are converted and
                ' rounded for each cell. Columns can therefore differ by one pixel in position.
                grf.DrawString(dr.Item("gio").ToString, drfont10, Brushes.Black, New Rectangle(propwidthcot + proWidthCotData * i, proplefttrai + propleft * iHang, proWidthCotData, propleft), stringFormat1)

                iHang += 1
                grf.DrawString(dr.Item("ythuc").ToString, drfont10, Brushes.Black, New Rectangle(propwidthcot + proWidthCotData * i, proplefttrai + propleft * iHang, proWidthCotData, propleft), stringFormat1)

                iHang += 1
                grf.DrawString(dr.Item("niemmac").ToString, drfont10, Brushes.Black, New Rectangle(propwidthcot + proWidthCotData * i, proplefttrai + propleft * iHang, proWidthCotData, propleft), stringFormat1)

                iHang += 1
                grf.DrawString(dr.Item("mach").ToString, drfont10, Brushes.Black, New Rectangle(propwidthcot + proWidthCotData * i, proplefttrai + propleft * iHang, proWidthCotData, propleft), stringFormat1)

                iHang += 1
                ' Temperature and breathing rate pass through BoSoKhongThua before they are drawn.
                ' The other vital signs are drawn as stored.
                grf.DrawString(BoSoKhongThua(dr.Item("nhietdo").ToString), drfont10, Brushes.Black, New Rectangle(propwidthcot + proWidthCotData * i, proplefttrai + propleft * iHang, proWidthCotData, propleft), stringFormat1)

                iHang += 1
                grf.DrawString(dr.Item("huyetap").ToString, drfont10, Brushes.Black, New Rectangle(propwidthcot + proWidthCotData * i, proplefttrai + propleft * iHang, proWidthCotData, propleft), stringFormat1)

                iHang += 1
                grf.DrawString(BoSoKhongThua(dr.Item("nhiptho").ToString), drfont10, Brushes.Black, New Rectangle(propwidthcot + proWidthCotData * i, proplefttrai + propleft * iHang, proWidthCotData, propleft), stringFormat1)

                iHang += 1

                ' Each optional measure takes a row only when its checkbox is on. The label side
                ' tests the same checkboxes in the same order, which keeps values and captions on
                ' the same rows.
                If chkTLTenC4.Checked Then
                    grf.DrawString(dr.Item("c4").ToString, drfont10, Brushes.Black, New Rectangle(propwidthcot + proWidthCotData * i, proplefttrai + propleft * iHang, proWidthCotData, propleft), stringFormat1)
                    iHang += 1
                End If

                If chkTLTenC5.Checked Then
                    grf.DrawString(dr.Item("c5").ToString, drfont10, Brushes.Black, New Rectangle(propwidthcot + proWidthCotData * i, proplefttrai + propleft * iHang, proWidthCotData, propleft), stringFormat1)
                    iHang += 1
                End If

                If chkTLTenC6.Checked Then
                    grf.DrawString(dr.Item("c6").ToString, drfont10, Brushes.Black, New Rectangle(propwidthcot + proWidthCotData * i, proplefttrai + propleft * iHang, proWidthCotData, propleft), stringFormat1)
                    iHang += 1
                End If

                If chkTLTenC7.Checked Then
                    grf.DrawString(dr.Item("c7").ToString, drfont10, Brushes.Black, New Rectangle(propwidthcot + proWidthCotData * i, proplefttrai + propleft * iHang, proWidthCotData, propleft), stringFormat1)
                    iHang += 1

                End If
                If chkTLTenC8.Checked Then
                    grf.DrawString(dr.Item("c8").ToString, drfont10, Brushes.Black, New Rectangle(propwidthcot + proWidthCotData * i, proplefttrai + propleft * iHang, proWidthCotData, propleft), stringFormat1)
                    iHang += 1
                End If

                If chkTLTenC9.Checked Then
                    grf.DrawString(dr.Item("c9").ToString, drfont10, Brushes.Black, New Rectangle(propwidthcot + proWidthCotData * i, proplefttrai + propleft * iHang, proWidthCotData, propleft), stringFormat1)
                    iHang += 1
                End If

                ' After the vital signs and optional measures come diet and counselling rows, then
                ' a specialist-assessment row that is left blank. Without optional measures, these
                ' are rows 9, 10 and 11.
                grf.DrawString(dr.Item("chedoan").ToString, drfont10, Brushes.Black, New Rectangle(propwidthcot + proWidthCotData * i, proplefttrai + propleft * iHang, proWidthCotData, propleft), stringFormat1)
                iHang += 1

                grf.DrawString(dr.Item("tuvan").ToString, drfont10, Brushes.Black, New Rectangle(propwidthcot + proWidthCotData * i, proplefttrai + propleft * iHang, proWidthCotData, propleft), stringFormat1)
                iHang += 1

                ' An empty string draws nothing. This row exists only so that iHang moves past the
                ' specialist-assessment row.
                grf.DrawString("", drfont10, Brushes.Black, New Rectangle(propwidthcot + proWidthCotData * i, proplefttrai + propleft * iHang, proWidthCotData, propleft), stringFormat1)
                iHang += 1

                ' Note rows get whatever remains of 19 after the label rows above them. Worked
                ' example: with two optional measures checked, soDongTenNguoiLamPhieu is 11,
                ' leaving 8 note rows. With all six checked it is 15, leaving 4. If no column has
                ' data this line never runs, so the label side below keeps the initial 8.
                soHangPhanCap = soDongToiThieu - soDongTenNguoiLamPhieu
                ' Walks the note rows and draws, in row j, each note of this column whose code was
                ' given dong j. A code whose dong is at or beyond soHangPhanCap has no row on this
                ' page and is not drawn.
                For j = 0 To soHangPhanCap - 1
                    ' Draws nothing. The value shown in each note row comes only from the inner
                    ' loop.
                    grf.DrawString("", drfont10, Brushes.Black, New Rectangle(propwidthcot + proWidthCotData * i, proplefttrai + propleft * (iHang + j), proWidthCotData, propleft), stringFormat1)
                    For k As Integer = 0 To drHD.Count - 1
                        ' The filter matches only when this child row's code was given row j. So
                        ' each note lands on its assigned row, whatever its position in drHD.
                        Dim drGhiChuDD = oDtGhiChu.Select("maghichu = " & drHD(k).Item("maghichu") & " and dong = " & j)
                        If drGhiChuDD.Length <> 0 Then
                            grf.DrawString(drHD(k).Item("ghichu").ToString, drfont10, Brushes.Black, New Rectangle(propwidthcot + proWidthCotData * i, proplefttrai + propleft * (iHang + j), proWidthCotData, propleft), stringFormat1)
                        End If
                    Next
                Next


                '-----------------------
                Dim iHangHanhDong As Integer = iHang + soHangPhanCap - 1
                ' Routine or supplementary orders both show as "T,", and a lab test adds "XN". For
                ' example, with routine and lab both set the cell reads "T,XN", and with only the
                ' lab set it reads "XN".
                Dim strThuongQuyBoSung As String = If(ModHieuSys.ValBoolean(dr.Item("thuongquy")) OrElse ModHieuSys.ValBoolean(dr.Item("bosung")), "T,", "")
                Dim strXN As String = If(ModHieuSys.ValBoolean(dr.Item("xetnghiem")), "XN", "")
                ' The cell is two rows high, so its centred text sits on the line between the two
                ' legend rows.
                grf.DrawString(strThuongQuyBoSung & strXN, drfont10, Brushes.Black, New Rectangle(propwidthcot + proWidthCotData * i, proplefttrai + propleft * iHangHanhDong, proWidthCotData, propleft * 2), stringFormat1)

                ' Moves past the two-row order cell to the counselling and health-education row,
                ' which shows "x" when giaoduc is true.
                iHangHanhDong += 2
                grf.DrawString(If(ModHieuSys.ValBoolean(dr.Item("giaoduc")), "x", ""), drfont10, Brushes.Black, New Rectangle(propwidthcot + proWidthCotData * i, proplefttrai + propleft * iHangHanhDong, proWidthCotData, propleft), stringFormat1)


                iHangHanhDong += 1
                grf.DrawString(If(ModHieuSys.ValBoolean(dr.Item("vesinh")), "x", ""), drfont10, Brushes.Black, New Rectangle(propwidthcot + proWidthCotData * i, proplefttrai + propleft * iHangHanhDong, proWidthCotData, propleft), stringFormat1)

                ' Skips the hygiene row, then the blank specialist-plan row, to reach the first
                ' declared-action row.
                iHangHanhDong += 1

                grf.DrawString("", drfont10, Brushes.Black, New Rectangle(propwidthcot + proWidthCotData * i, proplefttrai + propleft * iHangHanhDong, proWidthCotData, propleft), stringFormat1)

                iHangHanhDong += 1
                For j = 0 To iHang6Pha - 5
                    grf.DrawString("", drfont10, Brushes.Black, New Rectangle(propwidthcot + proWidthCotData * i, proplefttrai + propleft * (iHangHanhDong + j), proWidthCotData, propleft), stringFormat1)
                    For k As Integer = 0 To drKhaiBao.Count - 1
                        ' Like the note lookup, this draws a declared action's hanhdong value only
                        ' on the row its makhaibaohd was given.
                        Dim drHanhDongKB = oDtHanhDong.Select("makhaibaohd = " & drKhaiBao(k).Item("makhaibaohd") & " and dong = " & j)
                        If drHanhDongKB.Length <> 0 Then
                            grf.DrawString(drKhaiBao(k).Item("hanhdong").ToString, drfont10, Brushes.Black, New Rectangle(propwidthcot + proWidthCotData * i, proplefttrai + propleft * (iHangHanhDong + j), proWidthCotData, propleft), stringFormat1)
                        End If
                    Next
                Next

                ' Care level and nurse name are placed from the bottom of the image, not from
                ' iHang, so they stay on the last two rows whatever the number of optional
                ' measures.
                grf.DrawString(dr.Item("phancap").ToString, drfont10, Brushes.Black, New Rectangle(propwidthcot + proWidthCotData * i, mpic.Height - propleft * 2, proWidthCotData, propleft), stringFormat1)

                If chkTLInTenDieuDuong.Checked Then
                    grf.DrawString(TenDieuDuong(dr.Item("tennv").ToString), drfont10, Brushes.Black, New Rectangle(propwidthcot + proWidthCotData * i, proplefttrai + propleft * (soDong - 1), proWidthCotData, propleft), stringFormat1)
                End If
            End If

        Next

        'Ve cac ten cot
        iHang = 1
        ' The label area's date caption is drawn as one box over rows 0 and 1.
        stringFormat1.Alignment = StringAlignment.Center
        grf.DrawString(lblTLNgayThang.Text, drfont10, Brushes.Black, New Rectangle(0, proplefttrai, propwidthcot, propleft * 2), stringFormat1)
        grf.DrawRectangle(New Pen(Brushes.Black, 0), New Rectangle(0, proplefttrai, propwidthcot, propleft * 2))


        'Tieu de bang
        Dim drfont16 As New Font("BaoCao", CSng(ModLocBien.LocBien(txtTLCoChu.Text, Kieu.kSo, 20)))

        ' The title uses a fixed 16 pt bold font, not the configured text size, and is centred
        ' across the whole data area on row 0.
        grf.DrawString("THỰC HIỆN CHĂM SÓC VÀ ĐÁNH GIÁ", New Font(drfont10.Name, 16, FontStyle.Bold), Brushes.Black, New Rectangle(propwidthcot, proplefttrai, mpic.Width - propwidthcot, propleft), stringFormat1)

        ' Line under the title. It starts one data-column width to the right of the label area.
        grf.DrawLine(New Pen(Brushes.Black, 0), proWidthCotData + propwidthcot, iHang * propleft, mpic.Width, iHang * propleft)
        iHang += 1
        ' Full-width line under the date row. The hour caption sits on row 2, matching the gio
        ' values drawn in each column.
        grf.DrawLine(New Pen(Brushes.Black, 0), 0, iHang * propleft, mpic.Width, iHang * propleft)
        grf.DrawString(lblTLGio.Text, drfont10, Brushes.Black, New Rectangle(0, proplefttrai + propleft * iHang, propwidthcot, propleft), stringFormat1)
        iHang += 1
        grf.DrawLine(New Pen(Brushes.Black, 0), 0, iHang * propleft, mpic.Width, iHang * propleft)

        ' Vertical rule separating the rotated caption strip, one data column wide, from the label
        ' text. It runs from row 3 down to row soDongTenNguoiLamPhieu + soHangPhanCap + 2.
        grf.DrawLine(New Pen(Brushes.Black, 0), proWidthCotData, propleft * iHang, proWidthCotData, propleft * (soDongTenNguoiLamPhieu + soHangPhanCap + 2))

        ' The assessment caption is rotated -90 degrees into the strip at the left edge. Its
        ' height is soHangPhanCap + soDongKhaiBaoHanhDong rows.
        VeTheoGocQuay(grf, "NHẬN ĐỊNH", stringFormat1, -90, ContentAlignment.MiddleCenter, New Font(drfont10.Name, 16, FontStyle.Bold), 0, proplefttrai + iHang * propleft, propleft * (soHangPhanCap + soDongKhaiBaoHanhDong), proWidthCotData)

        stringFormat1.Alignment = StringAlignment.Near

        stringFormat1.Alignment = StringAlignment.Near
        ' Label text starts at x = proWidthCotData, just right of the rotated caption strip. Each
        ' following line starts at the same x, so the strip stays open over its rows.
        grf.DrawString(strKhoangTrangDauDong & strYThuc, drfont10, Brushes.Black, New Rectangle(proWidthCotData, proplefttrai + iHang * propleft, propwidthcot, propleft), stringFormat1)
        iHang += 1
        grf.DrawLine(New Pen(Brushes.Black, 0), proWidthCotData, iHang * propleft, mpic.Width, iHang * propleft)

        grf.DrawString(strKhoangTrangDauDong & strKetRalvedex, drfont10, Brushes.Black, New Rectangle(proWidthCotData, proplefttrai + iHang * propleft, propwidthcot, propleft), stringFormat1)
        iHang += 1
        grf.DrawLine(New Pen(Brushes.Black, 0), proWidthCotData, iHang * propleft, mpic.Width, iHang * propleft)

        stringFormat1.Alignment = StringAlignment.Near

        ' The vital-sign labels use the narrower wWidthCotThongQuyBoSung width and the optional
        ' ones use propwidthcot. Because of NoWrap and NoClip, the width only affects text that
        ' does not fit.
        grf.DrawString(strKhoangTrangDauDong & strQuariMex, drfont10, Brushes.Black, New Rectangle(proWidthCotData, proplefttrai + iHang * propleft, wWidthCotThongQuyBoSung, propleft), stringFormat1)

        iHang += 1
        grf.DrawLine(New Pen(Brushes.Black, 0), proWidthCotData, iHang * propleft, mpic.Width, iHang * propleft)

        grf.DrawString(strKhoangTrangDauDong & strNhietDo, drfont10, Brushes.Black, New Rectangle(proWidthCotData, proplefttrai + iHang * propleft, wWidthCotThongQuyBoSung, propleft), stringFormat1)

        iHang += 1
        grf.DrawLine(New Pen(Brushes.Black, 0), proWidthCotData, iHang * propleft, mpic.Width, iHang * propleft)

        grf.DrawString(strKhoangTrangDauDong & strLinhChinh, drfont10, Brushes.Black, New Rectangle(proWidthCotData, proplefttrai + iHang * propleft, wWidthCotThongQuyBoSung, propleft), stringFormat1)

        iHang += 1
        grf.DrawLine(New Pen(Brushes.Black, 0), proWidthCotData, iHang * propleft, mpic.Width, iHang * propleft)

        grf.DrawString(strKhoangTrangDauDong & strTen1, drfont10, Brushes.Black, New Rectangle(proWidthCotData, proplefttrai + iHang * propleft, wWidthCotThongQuyBoSung, propleft), stringFormat1)

        iHang += 1
        grf.DrawLine(New Pen(Brushes.Black, 0), proWidthCotData, iHang * propleft, mpic.Width, iHang * propleft)

        ' Same checkbox tests and order as the data loop, so each optional caption lines up with
        ' its values.
        If chkTLTenC4.Checked Then
            grf.DrawString(strKhoangTrangDauDong & strTen2, drfont10, Brushes.Black, New Rectangle(proWidthCotData, proplefttrai + iHang * propleft, propwidthcot, propleft), stringFormat1)
            iHang += 1
            grf.DrawLine(New Pen(Brushes.Black, 0), proWidthCotData, iHang * propleft, mpic.Width, iHang * propleft)
        End If

        If chkTLTenC5.Checked Then
            grf.DrawString(strKhoangTrangDauDong & strTen3, drfont10, Brushes.Black, New Rectangle(proWidthCotData, proplefttrai + iHang * propleft, propwidthcot, propleft), stringFormat1)
            iHang += 1
            grf.DrawLine(New Pen(Brushes.Black, 0), proWidthCotData, iHang * propleft, mpic.Width, iHang * propleft)
        End If

        If chkTLTenC6.Checked Then
            grf.DrawString(strKhoangTrangDauDong & strTen5, drfont10, Brushes.Black, New Rectangle(proWidthCotData, proplefttrai + iHang * propleft, propwidthcot, propleft), stringFormat1)
            iHang += 1
            grf.DrawLine(New Pen(Brushes.Black, 0), proWidthCotData, iHang * propleft, mpic.Width, iHang * propleft)

        End If

        If chkTLTenC7.Checked Then
            grf.DrawString(strKhoangTrangDauDong & strTen6, drfont10, Brushes.Black, New Rectangle(proWidthCotData, proplefttrai + iHang * propleft, propwidthcot, propleft), stringFormat1)
            iHang += 1
            grf.DrawLine(New Pen(Brushes.Black, 0), proWidthCotData, iHang * propleft, mpic.Width, iHang * propleft)
        End If

        If chkTLTenC8.Checked Then
            grf.DrawString(strKhoangTrangDauDong & strTen7, drfont10, Brushes.Black, New Rectangle(proWidthCotData, proplefttrai + iHang * propleft, propwidthcot, propleft), stringFormat1)
            iHang += 1
            grf.DrawLine(New Pen(Brushes.Black, 0), proWidthCotData, iHang * propleft, mpic.Width, iHang * propleft)
        End If

        If chkTLTenC9.Checked Then
            grf.DrawString(strKhoangTrangDauDong & strTen8, drfont10, Brushes.Black, New Rectangle(proWidthCotData, proplefttrai + iHang * propleft, propwidthcot, propleft), stringFormat1)
            iHang += 1
            grf.DrawLine(New Pen(Brushes.Black, 0), proWidthCotData, iHang * propleft, mpic.Width, iHang * propleft)

        End If

        grf.DrawString(strKhoangTrangDauDong & lblCheDoAn.Text, drfont10, Brushes.Black, New Rectangle(proWidthCotData, proplefttrai + iHang * propleft, wWidthCotThongQuyBoSung, propleft), stringFormat1)
        iHang += 1
        grf.DrawLine(New Pen(Brushes.Black, 0), proWidthCotData, iHang * propleft, mpic.Width, iHang * propleft)

        grf.DrawString(strKhoangTrangDauDong & lblNhuCauTuVan.Text, drfont10, Brushes.Black, New Rectangle(proWidthCotData, proplefttrai + iHang * propleft, wWidthCotThongQuyBoSung, propleft), stringFormat1)
        iHang += 1
        grf.DrawLine(New Pen(Brushes.Black, 0), proWidthCotData, iHang * propleft, mpic.Width, iHang * propleft)

        ' Caption for the blank specialist-assessment row. After it, iHang is the first note row,
        ' 12 plus the number of checked optional measures.
        grf.DrawString(strKhoangTrangDauDong & "Nhận định chuyên khoa", drfont10, Brushes.Black, New Rectangle(proWidthCotData, proplefttrai + iHang * propleft, wWidthCotThongQuyBoSung, propleft), stringFormat1)
        iHang += 1
        grf.DrawLine(New Pen(Brushes.Black, 0), proWidthCotData, iHang * propleft, mpic.Width, iHang * propleft)

        Dim iHangGioi As Integer = 0
        ' Draws a rule for every note row even when no note was assigned to it, so the grid is
        ' complete on pages with few notes.
        For j = 0 To soHangPhanCap - 1
            If j < oDtGhiChu.Rows.Count Then
                grf.DrawString(strKhoangTrangDauDong & oDtGhiChu.AsEnumerable()(j).Item("tenghichu").ToString, drfont10, Brushes.Black, New Rectangle(proWidthCotData, proplefttrai + (iHang + j) * propleft, wWidthCotThongQuyBoSung, propleft), stringFormat1)
                grf.DrawLine(New Pen(Brushes.Black, 0), proWidthCotData, (iHang + j) * propleft, mpic.Width, (iHang + j) * propleft)
            Else
                grf.DrawLine(New Pen(Brushes.Black, 0), proWidthCotData, (iHang + j) * propleft, mpic.Width, (iHang + j) * propleft)
            End If
        Next

        ' Full-width line that closes the assessment block. It sits on the last note row, where
        ' the action block begins.
        iHangGioi = iHang + soHangPhanCap - 1
        ' Drawn at iHang + soHangPhanCap - 1, which is the same row where the data side starts the
        ' two-row order cell.
        grf.DrawLine(New Pen(Brushes.Black, 0), 0, iHangGioi * propleft, mpic.Width, iHangGioi * propleft)
        ' Vertical rule for the action block's caption strip, iHang6Pha rows high.
        grf.DrawLine(New Pen(Brushes.Black, 0), proWidthCotData, propleft * iHangGioi, proWidthCotData, propleft * (iHangGioi + iHang6Pha))
        VeTheoGocQuay(grf, "HÀNH ĐỘNG CHĂM SÓC", stringFormat1, -90, ContentAlignment.MiddleCenter, New Font(drfont10.Name, 16, FontStyle.Bold), 0, proplefttrai + iHangGioi * propleft, propleft * iHang6Pha, proWidthCotData)
        stringFormat1.Alignment = StringAlignment.Near
        ' The order legend takes two rows and matches the two-row "T," and "XN" cell in each data
        ' column.
        grf.DrawString(strKhoangTrangDauDong & "Thực hiện y lệnh (Thuốc = T,", drfont10, Brushes.Black, New Rectangle(proWidthCotData, proplefttrai + iHangGioi * propleft, wWidthCotThongQuyBoSung, propleft), stringFormat1)
        iHangGioi += 1
        grf.DrawString(strKhoangTrangDauDong & "Xét nghiệm = XN)", drfont10, Brushes.Black, New Rectangle(proWidthCotData, proplefttrai + iHangGioi * propleft, wWidthCotThongQuyBoSung, propleft), stringFormat1)
        iHangGioi += 1
        grf.DrawLine(New Pen(Brushes.Black, 0), proWidthCotData, iHangGioi * propleft, mpic.Width, iHangGioi * propleft)

        grf.DrawString(strKhoangTrangDauDong & "Tư vấn - GDSK", drfont10, Brushes.Black, New Rectangle(proWidthCotData, proplefttrai + iHangGioi * propleft, wWidthCotThongQuyBoSung, propleft), stringFormat1)
        iHangGioi += 1
        grf.DrawLine(New Pen(Brushes.Black, 0), proWidthCotData, iHangGioi * propleft, mpic.Width, iHangGioi * propleft)

        grf.DrawString(strKhoangTrangDauDong & "VS/thay quần áo", drfont10, Brushes.Black, New Rectangle(proWidthCotData, proplefttrai + iHangGioi * propleft, wWidthCotThongQuyBoSung, propleft), stringFormat1)
        iHangGioi += 1
        grf.DrawLine(New Pen(Brushes.Black, 0), proWidthCotData, iHangGioi * propleft, mpic.Width, iHangGioi * propleft)

        ' Caption for the specialist-plan row, which is left blank in the data columns.
        grf.DrawString(strKhoangTrangDauDong & "LKH các vấn đề chuyên khoa", drfont10, Brushes.Black, New Rectangle(proWidthCotData, proplefttrai + iHangGioi * propleft, wWidthCotThongQuyBoSung, propleft), stringFormat1)
        iHangGioi += 1
        grf.DrawLine(New Pen(Brushes.Black, 0), proWidthCotData, iHangGioi * propleft, mpic.Width, iHangGioi * propleft)

        For j = 0 To iHang6Pha - 5
            If j < oDtHanhDong.Rows.Count Then
                grf.DrawString(strKhoangTrangDauDong & oDtHanhDong.AsEnumerable()(j).Item("tenkhaibaohd").ToString, drfont10, Brushes.Black, New Rectangle(proWidthCotData, proplefttrai + (iHangGioi + j) * propleft, wWidthCotThongQuyBoSung, propleft), stringFormat1)
                grf.DrawLine(New Pen(Brushes.Black, 0), proWidthCotData, (iHangGioi + j) * propleft, mpic.Width, (iHangGioi + j) * propleft)
            Else
                grf.DrawLine(New Pen(Brushes.Black, 0), proWidthCotData, (iHangGioi + j) * propleft, mpic.Width, (iHangGioi + j) * propleft)
            End If
        Next

        iHang = iHang + (soHangPhanCap + soDongKhaiBaoHanhDong)
        'Chu ki
        grf.DrawLine(New Pen(Brushes.Black, 0), 0, mpic.Height - propleft * 2, mpic.Width, mpic.Height - propleft * 2)
        stringFormat1.Alignment = StringAlignment.Center

        ' Care-level caption. It sits on the same row as each column's phancap value.
        grf.DrawString(strKhoangTrangDauDong & "Phân cấp chăm sóc", New Font(drfont10.Name, drfont10.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, mpic.Height - propleft * 2, propwidthcot, propleft), stringFormat1)
        grf.DrawLine(New Pen(Brushes.Black, 0), 0, mpic.Height - propleft, mpic.Width, mpic.Height - propleft)

        stringFormat1.Alignment = StringAlignment.Center
        ' Nurse caption on the last row. Its column values appear only when chkTLInTenDieuDuong is
        ' checked.
        grf.DrawString(strKhoangTrangDauDong & lblTLDieuDuong2.Text, New Font(drfont10.Name, drfont10.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, mpic.Height - propleft, propwidthcot, propleft), stringFormat1)

        ' The pen, fonts, format and Graphics are released here. The bitmap is not disposed,
        ' because it is handed to SetAnh and returned.
        pen1.Dispose()
        drfont16.Dispose()
        drfont10.Dispose()
        stringFormat1.Dispose()
        grf.Dispose()

        ' Resets the form-level bInNgang flag before the image is handed to SetAnh.
        bInNgang = False
        Call SetAnh(mpic)
        Return mpic
    End Function


#End Region
#End Region


End Class

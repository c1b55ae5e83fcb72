' Renders one page of a care-tracking sheet as a bitmap. The left strip holds row labels, and each
' of the iSC columns to its right shows one record from oDtDS, starting at index iBatDau. Which
' optional rows appear depends on the C4–C9 checkboxes, and the row counts are balanced so the
' lower blocks land on fixed rows whichever options are on. While the columns are drawn, note
' codes from oDtTD and action codes from oDtHD_ are collected into two local tables that give each
' code a fixed row. The label strip is drawn only after the column loop, because its note and
' action labels come from those tables.
Imports LrSystemCore
Imports LrHelperCore
Imports System.Drawing.Drawing2D


Partial Public Class frmPhieuTheoDoiCNS
    Inherits Form

#Region "In phiếu theo dõi chi tiết"

#Region "In băng 8.5 x 55"

#Region "Biểu đồ"
    ''' <summary>
    ''' iBatDau is the oDtDS index shown in the first column, so each page passes a start offset and
    ''' the same tables. oDtTD and oDtHD_ rows are matched to a record through matheodoi. The result
    ''' is also handed to SetAnh before it is returned.
    ''' </summary>
    Private Function VeBieuDo41(ByVal iBatDau As Integer, ByVal oDtDS As DataTable, ByVal oDtTD As DataTable) As Bitmap
        ' The sheet is 49 rows tall. The bitmap height is SoCot * setWidth and its width is 0.8 of
        ' that: with setWidth 40 that is 1960 by 1568 pixels.
        Dim SoCot As Integer = 49
        Dim buffDong As Integer
        ' sokhoang counts the rows above the free-note area, nine fixed ones plus one for each
        ' checked C4–C9 option, so it ends between 9 and 15.
        Dim sokhoang As Integer = 9  ' đến chăm sóc, hành động
        ' The note area gets soDongChiDau - sokhoang rows. With j ending at 3 + sokhoang after the
        ' fixed rows, the care block starts at row 3 + sokhoang + (25 - sokhoang) - 1 = 27 for
        ' every combination of options.
        Dim soDongChiDau As Integer = 25 ' hành động
        ' The care block spans soDongFooter rows, 27 to 46: five fixed rows then fifteen action
        ' rows. Rows 47 and 48 hold the care level and the nurse name, filling all 49 rows.
        Dim soDongFooter As Integer = 20

        Dim oDtHD = Me.oDtHD_.Copy

        Dim newLine As String = Space(1)

        Dim i, j, k As Integer
        ' setWidth is the height of one grid row in pixels; every vertical position is a multiple
        ' of it, and it also sizes the bitmap.
        Dim setWidth As Single = CSng(LocBien(txtTLCaoDong.Text, Kieu.SoEvrofenDuong, 40, "", False))
        Dim setTop As Single = CSng(LocBien(txtTLCachTren.Text, Kieu.SoEvrofenDuong, 0, "", False))
        Dim fontBaoCao As New Font("BaoCao", CSng(LocBien(txtTLCoChu.Text, Kieu.SoEvrofenDuong, 18, "", False)))

        ' The label strip is as wide as the two measured control texts plus 25 pixels each, with a
        ' floor of 5.
        Dim wBuoi As Integer = TextRenderer.MeasureText(Me.lblTLThucHienYLenh1.Text, fontBaoCao).Width + 25
        Dim wNgay As Integer = TextRenderer.MeasureText(Me.chkThuongQuy.Text, fontBaoCao).Width + 25
        Dim firstCellWith As Single = Math.Max(5, wBuoi + wNgay)

        ' iSC is the number of record columns per page; the space right of the label strip is
        ' split evenly among them.
        Dim iSC As Integer = CInt(LocBien(txtTLSoCot.Text, Kieu.SoEvrofenDuong, 16, "", False))

        ' iSD is recomputed inside the loop from sokhoang. csda only adds to the height given to
        ' the rotated NHẬN ĐỊNH heading.
        Dim iSD As Integer = 8
        Dim csda As Integer = 7

        Dim bmWidth = SoCot

        ' Both dimensions come from SoCot and setWidth alone, so changing the row height rescales
        ' the whole page.
        Dim sc As Bitmap = New Bitmap(CInt(bmWidth * setWidth * 0.8), CInt(bmWidth * setWidth))

        Dim graphics As Graphics = Graphics.FromImage(sc)
        graphics.SmoothingMode = SmoothingMode.HighQuality
        graphics.Clear(Color.White)

        ' Outer frame, inset by one pixel so the 2-pixel pen stays inside the bitmap.
        graphics.DrawRectangle(New Pen(Brushes.Black, 2), New Rectangle(1, 1, sc.Width - 2, sc.Height - 2))

        Dim sThongTinDD As String = lblTLYThuc.Text & " (" & lblYThucDV.Text & ")"
        Dim sNiemMac As String = lblNiemMac.Text.Replace(":", "")
        Dim sMach As String = lblMach.Text.Replace(":", "") & " (" & lblMachDV.Text & ")"
        Dim sNhietDo As String = lblNhietDo.Text.Replace(":", "") & " (" & lblNhietDoDV.Text & ")"
        Dim sHuyetap As String = lblHuyetAp.Text.Replace(":", "") & " (" & lblHuyetApDV.Text & ")"
        Dim sNhipTho As String = lblNhipTho.Text.Replace(":", "") & " (" & lblNhipThoDV.Text & ")"
        Dim sC4 As String = ""
        ' A non-blank custom name replaces the form label, with its unit appended in brackets only
        ' when a unit is typed; otherwise the label text is used without colons.
        If Me.chkTLTenC4.Checked Then
            sC4 = If(txtTLTenC4.Text.Trim <> "", If(txtTLTenC4DV.Text = "", txtTLTenC4.Text.Trim, txtTLTenC4.Text.Trim & " (" & txtTLTenC4DV.Text & ")"), lblC4.Text.Replace(":", ""))
        End If
        Dim sC5 As String = ""
        If Me.chkTLTenC5.Checked Then
            sC5 = If(txtTLTenC5.Text.Trim <> "", If(txtTLTenC5DV.Text = "", txtTLTenC5.Text.Trim, txtTLTenC5.Text.Trim & " (" & txtTLTenC5DV.Text & ")"), lblC5.Text.Replace(":", ""))
        End If
        Dim sCanNang As String = lblCanNang.Text.Replace(":", "") & " (" & lblCanNangDV.Text & ")"
        Dim sC6 As String = ""
        If Me.chkTLTenC6.Checked Then
            sC6 = If(txtTLTenC6.Text.Trim <> "", If(txtTLTenC6DV.Text = "", txtTLTenC6.Text.Trim, txtTLTenC6.Text.Trim & " (" & txtTLTenC6DV.Text & ")"), lblC6.Text.Replace(":", ""))
        End If
        Dim sC7 As String = ""
        If Me.chkTLTenC7.Checked Then
            sC7 = If(txtTLTenC7.Text.Trim <> "", If(txtTLTenC7DV.Text = "", txtTLTenC7.Text.Trim, txtTLTenC7.Text.Trim & " (" & txtTLTenC7DV.Text & ")"), lblC7.Text.Replace(":", ""))
        End If
        Dim sC8 As String = ""
        If Me.chkTLTenC8.Checked Then
            sC8 = If(txtTLTenC8.Text.Trim <> "", If(txtTLTenC8DV.Text = "", txtTLTenC8.Text.Trim, txtTLTenC8.Text.Trim & " (" & txtTLTenC8DV.Text & ")"), lblC8.Text.Replace(":", ""))
        End If
        Dim sC9 As String = ""
        If Me.chkTLTenC9.Checked Then
            sC9 = If(txtTLTenC9.Text.Trim <> "", If(txtTLTenC9DV.Text = "", txtTLTenC9.Text.Trim, txtTLTenC9.Text.Trim & " (" & txtTLTenC9DV.Text & ")"), lblC9.Text.Replace(":", ""))
        End If

        ' These increments must match the optional rows drawn in both the column loop and the
        ' label strip, or the rows below would shift.
        If Me.chkTLTenC4.Checked Then sokhoang += 1
        If Me.chkTLTenC5.Checked Then sokhoang += 1
        If Me.chkTLTenC6.Checked Then sokhoang += 1
        If Me.chkTLTenC7.Checked Then sokhoang += 1
        If Me.chkTLTenC8.Checked Then sokhoang += 1
        If Me.chkTLTenC9.Checked Then sokhoang += 1
        ' Column width, e.g. (1568 - 400) / 16 = 73 pixels for a 400-pixel label strip.
        Dim setXDem As Single = (sc.Width - firstCellWith) / iSC

        Dim ngay As Integer = 1
        ' NoWrap and NoClip keep each value on one line and let text wider than its cell run past
        ' the cell edges instead of being cut.
        Dim strFormat As New StringFormat(StringFormatFlags.NoFontFallback Or StringFormatFlags.MeasureTrailingSpaces Or StringFormatFlags.NoWrap Or StringFormatFlags.NoClip)
        strFormat.Trimming = StringTrimming.None
        strFormat.Alignment = StringAlignment.Center
        strFormat.LineAlignment = StringAlignment.Center

        Dim pBorder As Pen = New Pen(Brushes.Blue, 2)

        ' tableGhichu gives each distinct note code its own row: dong is the table's row count at
        ' insert, so codes are numbered 0, 1, 2… in the order first met across the page's columns.
        Dim tableGhichu As New DataTable
        tableGhichu.Columns.Add("dong", GetType(Integer))
        tableGhichu.Columns.Add("maghichu", GetType(Integer))
        tableGhichu.Columns.Add("tenghichu", GetType(String))
        Dim drTemp() As DataRow
        Dim tableKhaiBao As New DataTable
        tableKhaiBao.Columns.Add("dong", GetType(Integer))
        tableKhaiBao.Columns.Add("makhaibaohd", GetType(Integer))
        tableKhaiBao.Columns.Add("tenkhaibaohd", GetType(String))
        Dim drTempKB() As DataRow

        ' Each pass draws one column. Columns with no record left in oDtDS get only their
        ' separator line.
        For i = 0 To iSC - 1
            Dim bNoiTiep As Boolean = True
            Dim rowi As DataRow
            Dim dr() As DataRow
            Dim drKhaiBaoHD() As DataRow

            ' bNoiTiep is always True, so the test is the condition itself. It holds when this is
            ' not the page's first column and the record has the same calendar date as the
            ' previous one; formatting as yyyyMMdd ignores the time.
            If bNoiTiep = ((i > 0) AndAlso (oDtDS.Rows.Count > 0) AndAlso (i + iBatDau < oDtDS.Rows.Count) AndAlso (i + iBatDau > 0) AndAlso CDate(oDtDS.Rows(i + iBatDau).Item("ngay")).ToString("yyyyMMdd") = CDate(oDtDS.Rows(i + iBatDau - 1).Item("ngay")).ToString("yyyyMMdd")) Then
                ' Inside a same-day group the separator starts at row 2, so the shared date cell
                ' on row 1 is not cut. ngay counts the columns in the current group.
                graphics.DrawLine(New Pen(Color.FromArgb(150, 150, 150), 0), firstCellWith + (setXDem * i), setWidth * 2, firstCellWith + (setXDem * i), sc.Height)
                ngay += 1
            Else
                ' A new day, or the first column of a page, starts its separator under the title
                ' row. A day continued from the previous page therefore starts a new group here.
                graphics.DrawLine(New Pen(Color.FromArgb(150, 150, 150), 0), firstCellWith + (setXDem * i), setWidth, firstCellWith + (setXDem * i), sc.Height)
            End If

            'Thong tin Ty le hanh dong
            If oDtDS.Rows.Count > 0 AndAlso i + iBatDau < oDtDS.Rows.Count Then
                rowi = oDtDS.Rows(i + iBatDau)
                ' Only note rows in group 0 that belong to this record's matheodoi are considered.
                dr = oDtTD.Select("manhomtheodoi = 0 AND matheodoi = " & rowi.Item("matheodoi"))
                For Each drow In dr
                    drTemp = tableGhichu.Select("maghichu = " & drow.Item("maghichu"))
                    ' A code already registered keeps its first row, so the same note lands on the
                    ' same row in every column.
                    If drTemp.Length = 0 Then tableGhichu.Rows.Add(New Object() {tableGhichu.Rows.Count, drow.Item("maghichu"), drow.Item("tenghichu")})
                Next
                ' Care-action codes get rows the same way; only rows 0 to soDongFooter - 6 are
                ' drawn.
                drKhaiBaoHD = oDtHD.Select("matheodoi = " & rowi.Item("matheodoi"))
                For Each drow In drKhaiBaoHD
                    drTempKB = tableKhaiBao.Select("makhaibaohd = " & drow.Item("makhaibaohd"))
                    If drTempKB.Length = 0 Then tableKhaiBao.Rows.Add(New Object() {tableKhaiBao.Rows.Count, drow.Item("makhaibaohd"), drow.Item("tenkhaibaohd")})
                Next

                strFormat.Alignment = StringAlignment.Center
                ' The date is drawn only at the last column of a same-day group: when the next
                ' record has another date, or this is the last column or the last record. The
                ' empty branch covers every other column.
                If (i <> iSC - 1 AndAlso (i + iBatDau) <> (oDtDS.Rows.Count - 1) AndAlso CDate(rowi.Item("ngay")).ToString("yyyyMMdd") = CDate(oDtDS.Rows(i + iBatDau + 1).Item("ngay")).ToString("yyyyMMdd")) Then

                Else
                    Dim ngayNhap As String = CDate(rowi.Item("ngay").ToString).ToString("dd/MM")
                    ' The cell reaches back ngay - 1 columns. Records on one day in columns 2, 3
                    ' and 4 give ngay = 3 at column 4, so x = first + 73*4 - 73*2, the start of
                    ' column 2, and the width is 219, spanning all three.
                    graphics.DrawString(ngayNhap, fontBaoCao, Brushes.Black, New Rectangle(firstCellWith + (setXDem * i) - (setXDem * (ngay - 1)), setTop + setWidth, (setXDem * ngay), setWidth), strFormat)
                    graphics.DrawRectangle(New Pen(Brushes.Black), New Rectangle(firstCellWith + (setXDem * i) - (setXDem * (ngay - 1)), setTop + setWidth, (setXDem * ngay), setWidth))
                    ' Reset so the next day's group starts counting from one.
                    ngay = 1
                End If

                ' Rows 0 and 1 are the title and the date, so the per-record values start at row
                ' 2. They follow the same order as the labels drawn after the loop.
                j = 2
                graphics.DrawString(rowi.Item("gio").ToString, fontBaoCao, Brushes.Black, New Rectangle(firstCellWith + (setXDem * i), setTop + (setWidth * j), setXDem, setWidth), strFormat)
                j += 1
                graphics.DrawString(rowi.Item("ythuc").ToString, fontBaoCao, Brushes.Black, New Rectangle(firstCellWith + (setXDem * i), setTop + (setWidth * j), setXDem, setWidth), strFormat)
                j += 1

                graphics.DrawString(rowi.Item("niemmac").ToString, fontBaoCao, Brushes.Black, New Rectangle(firstCellWith + (setXDem * i), setTop + (setWidth * j), setXDem, setWidth), strFormat)
                j += 1
                graphics.DrawString(rowi.Item("mach").ToString, fontBaoCao, Brushes.Black, New Rectangle(firstCellWith + (setXDem * i), setTop + (setWidth * j), setXDem, setWidth), strFormat)
                j += 1

                graphics.DrawString(BoSoKhongThua(rowi.Item("nhietdo").ToString), fontBaoCao, Brushes.Black, New Rectangle(firstCellWith + (setXDem * i), setTop + (setWidth * j), setXDem, setWidth), strFormat)
                j += 1
                graphics.DrawString(rowi.Item("huyetap").ToString, fontBaoCao, Brushes.Black, New Rectangle(firstCellWith + (setXDem * i), setTop + (setWidth * j), setXDem, setWidth), strFormat)
                j += 1
                graphics.DrawString(BoSoKhongThua(rowi.Item("nhiptho").ToString), fontBaoCao, Brushes.Black, New Rectangle(firstCellWith + (setXDem * i), setTop + (setWidth * j), setXDem, setWidth), strFormat)
                j += 1

                ' Each optional value takes a row only when its checkbox is on, matching the label
                ' strip.
                If Me.chkTLTenC4.Checked Then
                    graphics.DrawString(rowi.Item("c4").ToString, fontBaoCao, Brushes.Black, New Rectangle(firstCellWith + (setXDem * i), setTop + (setWidth * j), setXDem, setWidth), strFormat)
                    j += 1
                End If
                If Me.chkTLTenC5.Checked Then
                    graphics.DrawString(rowi.Item("c5").ToString, fontBaoCao, Brushes.Black, New Rectangle(firstCellWith + (setXDem * i), setTop + (setWidth * j), setXDem, setWidth), strFormat)
                    j += 1
                End If
                If Me.chkTLTenC6.Checked Then
                    graphics.DrawString(rowi.Item("c6").ToString, fontBaoCao, Brushes.Black, New Rectangle(firstCellWith + (setXDem * i), setTop + (setWidth * j), setXDem, setWidth), strFormat)
                    j += 1
                End If
                If Me.chkTLTenC7.Checked Then
                    graphics.DrawString(rowi.Item("c7").ToString, fontBaoCao, Brushes.Black, New Rectangle(firstCellWith + (setXDem * i), setTop + (setWidth * j), setXDem, setWidth), strFormat)
                    j += 1
                End If
                If Me.chkTLTenC8.Checked Then
                    graphics.DrawString(rowi.Item("c8").ToString, fontBaoCao, Brushes.Black, New Rectangle(firstCellWith + (setXDem * i), setTop + (setWidth * j), setXDem, setWidth), strFormat)
                    j += 1
                End If
                If Me.chkTLTenC9.Checked Then
                    graphics.DrawString(rowi.Item("c9").ToString, fontBaoCao, Brushes.Black, New Rectangle(firstCellWith + (setXDem * i), setTop + (setWidth * j), setXDem, setWidth), strFormat)
                    j += 1
                End If

                graphics.DrawString(rowi.Item("chedoan").ToString, fontBaoCao, Brushes.Black, New Rectangle(firstCellWith + (setXDem * i), setTop + (setWidth * j), setXDem, setWidth), strFormat)
                j += 1

                graphics.DrawString(rowi.Item("tuvan").ToString, fontBaoCao, Brushes.Black, New Rectangle(firstCellWith + (setXDem * i), setTop + (setWidth * j), setXDem, setWidth), strFormat)
                j += 1

                ' An empty row that sits beside the "Nhận định chuyên khoa" heading in the label
                ' strip.
                graphics.DrawString("", fontBaoCao, Brushes.Black, New Rectangle(firstCellWith + (setXDem * i), setTop + (setWidth * j), setXDem, setWidth), strFormat)
                j += 1

                ' With sokhoang 9 and no options there are 16 note rows; each checked option
                ' removes one, so the care block does not move.
                iSD = soDongChiDau - sokhoang
                For k = 0 To iSD - 1
                    graphics.DrawString("", fontBaoCao, Brushes.Black, New Rectangle(firstCellWith + (setXDem * i), setTop + (setWidth * (j + k)), setXDem, setWidth), strFormat)
                    For m = 0 To dr.Count - 1
                        ' A note is drawn on row j + k only when its code was assigned row k.
                        ' Codes numbered iSD or higher have no row on this page.
                        drTemp = tableGhichu.Select("maghichu = " & dr(m).Item("maghichu") & " and dong = " & k)
                        If drTemp.Length <> 0 Then
                            graphics.DrawString(dr(m).Item("ghichu").ToString, fontBaoCao, Brushes.Black, New Rectangle(firstCellWith + (setXDem * i), setTop + (setWidth * (j + k)), setXDem, setWidth), strFormat)
                        End If
                    Next
                Next

                ' In thuoc
                buffDong = j + iSD - 1

                ' The care block begins at j + iSD - 1, the last note row, which is row 27 and the
                ' same index the label strip uses for jfx. Its first row shows XN when the record
                ' is marked routine or supplementary.
                Dim strText = ""
                If ValBoolean(rowi.Item("thuongquy")) OrElse ValBoolean(rowi.Item("bosung")) Then
                    strText = "XN"
                End If
                graphics.DrawString(strText, fontBaoCao, Brushes.Black, New Rectangle(firstCellWith + (setXDem * i), setTop + (setWidth * buffDong), setXDem, setWidth), strFormat)
                buffDong += 1

                ' Each flag fills one row in the order of the labels "Thực hiện y lệnh", "Tư vấn -
                ' GDSK" and "VS/thay quần áo".
                strText = If(ValBoolean(rowi.Item("xetnghiem")), "XN", "")
                graphics.DrawString(strText, fontBaoCao, Brushes.Black, New Rectangle(firstCellWith + (setXDem * i), setTop + (setWidth * buffDong), setXDem, setWidth), strFormat)
                buffDong += 1

                strText = If(ValBoolean(rowi.Item("giaoduc")), "x", "")
                graphics.DrawString(strText, fontBaoCao, Brushes.Black, New Rectangle(firstCellWith + (setXDem * i), setTop + (setWidth * buffDong), setXDem, setWidth), strFormat)
                buffDong += 1

                strText = If(ValBoolean(rowi.Item("vesinh")), "x", "")
                graphics.DrawString(strText, fontBaoCao, Brushes.Black, New Rectangle(firstCellWith + (setXDem * i), setTop + (setWidth * buffDong), setXDem, setWidth), strFormat)
                buffDong += 1

                ' An empty row beside the "LKH các vấn đề chuyên khoa" heading.
                graphics.DrawString("", fontBaoCao, Brushes.Black, New Rectangle(firstCellWith + (setXDem * i), setTop + (setWidth * buffDong), setXDem, setWidth), strFormat)
                buffDong += 1

                ' The action rows follow the five fixed rows, so with buffDong at 32 they cover
                ' rows 32 to 46.
                Dim iSH As Integer = soDongFooter - 5
                ' Exclusive bound: k runs from 0 to 14, fifteen action rows.
                For k = 0 To iSH - 1
                    graphics.DrawString("", fontBaoCao, Brushes.Black, New Rectangle(firstCellWith + (setXDem * i), setTop + (setWidth * (buffDong + k)), setXDem, setWidth), strFormat)
                    For m = 0 To drKhaiBaoHD.Count - 1
                        ' Action text is placed by the row registered for its code in
                        ' tableKhaiBao, the same way notes are placed.
                        drTempKB = tableKhaiBao.Select("makhaibaohd = " & drKhaiBaoHD(m).Item("makhaibaohd") & " and dong = " & k)
                        If drTempKB.Length <> 0 Then
                            graphics.DrawString(drKhaiBaoHD(m).Item("hanhdong").ToString, fontBaoCao, Brushes.Black, New Rectangle(firstCellWith + (setXDem * i), setTop + (setWidth * (buffDong + k)), setXDem, setWidth), strFormat)
                        End If
                    Next
                Next

                ' Second-to-last row (row 47), measured up from the bitmap's bottom edge.
                graphics.DrawString(rowi.Item("phancap").ToString, fontBaoCao, Brushes.Black, New Rectangle(firstCellWith + (setXDem * i), sc.Height - (setWidth * 2), setXDem, setWidth), strFormat)

                ' Last row (row 48), drawn only when the nurse-name option is checked.
                If Me.chkTLInTenDieuDuong.Checked Then graphics.DrawString(TenDieuDuong(rowi.Item("tennv").ToString), fontBaoCao, Brushes.Black, New Rectangle(firstCellWith + (setXDem * i), setTop + (setWidth * (bmWidth - 1)), setXDem, setWidth), strFormat)

            End If

        Next

        ' The label strip is drawn after all columns, because its note and action labels come from
        ' the tables the loop filled.
        j = 1
        strFormat.Alignment = StringAlignment.Center

        'In Tiêu đề ngày Tháng
        graphics.DrawString(Me.lblTLNgayThang.Text, fontBaoCao, Brushes.Black, New Rectangle(0, setTop, firstCellWith, setWidth * 2), strFormat)
        graphics.DrawRectangle(New Pen(Brushes.Black, 0), New Rectangle(0, setTop, firstCellWith, setWidth * 2))

        Dim fontx = New Font("BaoCao", CSng(LocBien(txtTLCoChu.Text, Kieu.SoEvrofenDuong, 20, "", False)))
        graphics.DrawString("THỰC HIỆN CHĂM SÓC VÀ ĐÁNH GIÁ", New Font(fontBaoCao.Name, 16, FontStyle.Bold), Brushes.Black, New Rectangle(firstCellWith, setTop, pnHienThi.Width - firstCellWith, setWidth), strFormat)
        ' The line under the title row starts one column width right of the label strip.
        graphics.DrawLine(New Pen(Brushes.Black, 0), setXDem + firstCellWith, j * setWidth, sc.Width, j * setWidth)

        j += 1
        graphics.DrawLine(New Pen(Brushes.Black, 0), 0, j * setWidth, sc.Width, j * setWidth)
        ' Row 2 label, beside the time values.
        graphics.DrawString(lblTLGio.Text, fontBaoCao, Brushes.Black, New Rectangle(0, setTop + setWidth * j, firstCellWith, setWidth), strFormat)
        j += 1
        'Nhan dinh, y lenh, hanh dong
        graphics.DrawLine(New Pen(Brushes.Black, 0), 0, j * setWidth, sc.Width, j * setWidth)
        ' The narrow vertical divider runs from row 3 to row sokhoang + iSD + 2, which is 27, the
        ' start of the care block.
        graphics.DrawLine(New Pen(Brushes.Black, 0), setXDem / 2, setWidth * j, setXDem / 2, setWidth * (sokhoang + iSD + 2))

        ' The assessment heading is drawn rotated by -90 degrees at the left edge, starting at row
        ' 3, inside the strip that is setXDem / 2 wide.
        VeTheoGocQuay(graphics, "NHẬN ĐỊNH", strFormat, -90, ContentAlignment.MiddleCenter, New Font(fontBaoCao.Name, 16, FontStyle.Bold), 0, setTop + (j * setWidth), setWidth * (iSD + csda), setXDem / 2)

        strFormat.Alignment = StringAlignment.Near
        Dim xAlignment As Integer
        strFormat.Alignment = StringAlignment.Near

        ' Labels start right of the rotated-heading strip, half a column width in.
        xAlignment = CInt(setXDem / 2)
        ' newLine is a single space, a small indent before each label.
        graphics.DrawString(newLine & sThongTinDD, fontBaoCao, Brushes.Black, New Rectangle(xAlignment, setTop + (j * setWidth), firstCellWith, setWidth), strFormat)
        j += 1

        graphics.DrawLine(New Pen(Brushes.Black, 0), xAlignment, j * setWidth, sc.Width, j * setWidth)

        graphics.DrawString(newLine & sNiemMac, fontBaoCao, Brushes.Black, New Rectangle(xAlignment, setTop + (j * setWidth), firstCellWith, setWidth), strFormat)
        j += 1

        graphics.DrawLine(New Pen(Brushes.Black, 0), xAlignment, j * setWidth, sc.Width, j * setWidth)

        strFormat.Alignment = StringAlignment.Near
        ' Some labels get a wNgay-wide box, others the full strip width. NoClip lets longer text
        ' overflow either one.
        graphics.DrawString(newLine & sMach, fontBaoCao, Brushes.Black, New Rectangle(xAlignment, setTop + (j * setWidth), wNgay, setWidth), strFormat)
        j += 1

        graphics.DrawLine(New Pen(Brushes.Black, 0), xAlignment, j * setWidth, sc.Width, j * setWidth)

        graphics.DrawString(newLine & sNhietDo, fontBaoCao, Brushes.Black, New Rectangle(xAlignment, setTop + (j * setWidth), wNgay, setWidth), strFormat)
        j += 1

        graphics.DrawLine(New Pen(Brushes.Black, 0), xAlignment, j * setWidth, sc.Width, j * setWidth)

        graphics.DrawString(newLine & sHuyetap, fontBaoCao, Brushes.Black, New Rectangle(xAlignment, setTop + (j * setWidth), wNgay, setWidth), strFormat)
        j += 1

        graphics.DrawLine(New Pen(Brushes.Black, 0), xAlignment, j * setWidth, sc.Width, j * setWidth)

        graphics.DrawString(newLine & sNhipTho, fontBaoCao, Brushes.Black, New Rectangle(xAlignment, setTop + (j * setWidth), wNgay, setWidth), strFormat)
        j += 1

        graphics.DrawLine(New Pen(Brushes.Black, 0), xAlignment, j * setWidth, sc.Width, j * setWidth)

        ' Same order and conditions as the optional values in the column loop, so each label stays
        ' level with its values.
        If Me.chkTLTenC4.Checked Then
            graphics.DrawString(newLine & sC4, fontBaoCao, Brushes.Black, New Rectangle(xAlignment, setTop + (j * setWidth), firstCellWith, setWidth), strFormat)
            j += 1

            graphics.DrawLine(New Pen(Brushes.Black, 0), xAlignment, j * setWidth, sc.Width, j * setWidth)
        End If

        If Me.chkTLTenC5.Checked Then
            graphics.DrawString(newLine & sC5, fontBaoCao, Brushes.Black, New Rectangle(xAlignment, setTop + (j * setWidth), firstCellWith, setWidth), strFormat)
            j += 1

            graphics.DrawLine(New Pen(Brushes.Black, 0), xAlignment, j * setWidth, sc.Width, j * setWidth)
        End If

        If Me.chkTLTenC6.Checked Then
            graphics.DrawString(newLine & sC6, fontBaoCao, Brushes.Black, New Rectangle(xAlignment, setTop + (j * setWidth), firstCellWith, setWidth), strFormat)
            j += 1

            graphics.DrawLine(New Pen(Brushes.Black, 0), xAlignment, j * setWidth, sc.Width, j * setWidth)
        End If

        If Me.chkTLTenC7.Checked Then
            graphics.DrawString(newLine & sC7, fontBaoCao, Brushes.Black, New Rectangle(xAlignment, setTop + (j * setWidth), firstCellWith, setWidth), strFormat)
            j += 1

            graphics.DrawLine(New Pen(Brushes.Black, 0), xAlignment, j * setWidth, sc.Width, j * setWidth)
        End If

        If Me.chkTLTenC8.Checked Then
            graphics.DrawString(newLine & sC8, fontBaoCao, Brushes.Black, New Rectangle(xAlignment, setTop + (j * setWidth), firstCellWith, setWidth), strFormat)
            j += 1

            graphics.DrawLine(New Pen(Brushes.Black, 0), xAlignment, j * setWidth, sc.Width, j * setWidth)
        End If

        If Me.chkTLTenC9.Checked Then
            graphics.DrawString(newLine & sC9, fontBaoCao, Brushes.Black, New Rectangle(xAlignment, setTop + (j * setWidth), firstCellWith, setWidth), strFormat)
            j += 1

            graphics.DrawLine(New Pen(Brushes.Black, 0), xAlignment, j * setWidth, sc.Width, j * setWidth)
        End If

        graphics.DrawString(newLine & lblCheDoAn.Text, fontBaoCao, Brushes.Black, New Rectangle(xAlignment, setTop + (j * setWidth), wNgay, setWidth), strFormat)
        j += 1

        graphics.DrawLine(New Pen(Brushes.Black, 0), xAlignment, j * setWidth, sc.Width, j * setWidth)

        graphics.DrawString(newLine & lblNhuCauTuVan.Text, fontBaoCao, Brushes.Black, New Rectangle(xAlignment, setTop + (j * setWidth), wNgay, setWidth), strFormat)
        j += 1

        graphics.DrawLine(New Pen(Brushes.Black, 0), xAlignment, j * setWidth, sc.Width, j * setWidth)

        ' Heading row for the note area, level with the empty column row drawn at the same index.
        graphics.DrawString(newLine & "Nhận định chuyên khoa", fontBaoCao, Brushes.Black, New Rectangle(xAlignment, setTop + (j * setWidth), wNgay, setWidth), strFormat)
        j += 1

        graphics.DrawLine(New Pen(Brushes.Black, 0), xAlignment, j * setWidth, sc.Width, j * setWidth)

        Dim jfx As Integer = 0
        Dim ifx As Integer = iSD - 1
        ' Label k is the note code that columns place on row j + k, because tableGhichu rows were
        ' added in dong order. Rows with no registered code get only their line.
        For k = 0 To ifx
            If k < tableGhichu.Rows.Count Then
                graphics.DrawString(newLine & tableGhichu.Rows(k).Item("tenghichu").ToString, fontBaoCao, Brushes.Black, New Rectangle(xAlignment, setTop + ((j + k) * setWidth), wNgay, setWidth), strFormat)
                graphics.DrawLine(New Pen(Brushes.Black, 0), xAlignment, (j + k) * setWidth, sc.Width, (j + k) * setWidth)
            Else
                graphics.DrawLine(New Pen(Brushes.Black, 0), xAlignment, (j + k) * setWidth, sc.Width, (j + k) * setWidth)
            End If
        Next
        ' jfx is the start of the care block, row 27 as in the column loop.
        jfx = j + iSD - 1

        graphics.DrawLine(New Pen(Brushes.Black, 0), 0, jfx * setWidth, sc.Width, jfx * setWidth)
        ' Divider for the care block's rotated heading, from row 27 to row 47.
        graphics.DrawLine(New Pen(Brushes.Black, 0), xAlignment, setWidth * jfx, xAlignment, setWidth * (jfx + soDongFooter))

        ' The care-action heading is rotated across all soDongFooter rows.
        VeTheoGocQuay(graphics, "HÀNH ĐỘNG CHĂM SÓC", strFormat, -90, ContentAlignment.MiddleCenter, New Font(fontBaoCao.Name, 16, FontStyle.Bold), 0, setTop + jfx * setWidth, setWidth * soDongFooter, xAlignment)

        strFormat.Alignment = StringAlignment.Near
        ' The five fixed care rows, in the order the column loop fills its flags.
        graphics.DrawString(newLine & "Cận lâm sàng", fontBaoCao, Brushes.Black, New Rectangle(xAlignment, setTop + (jfx * setWidth), wNgay, setWidth), strFormat)
        jfx += 1

        graphics.DrawLine(New Pen(Brushes.Black, 0), xAlignment, jfx * setWidth, sc.Width, jfx * setWidth)
        graphics.DrawString(newLine & "Thực hiện y lệnh (Thuốc = T)", fontBaoCao, Brushes.Black, New Rectangle(xAlignment, setTop + (jfx * setWidth), wNgay, setWidth), strFormat)
        jfx += 1
        graphics.DrawLine(New Pen(Brushes.Black, 0), xAlignment, jfx * setWidth, sc.Width, jfx * setWidth)
        graphics.DrawString(newLine & "Tư vấn - GDSK", fontBaoCao, Brushes.Black, New Rectangle(xAlignment, setTop + (jfx * setWidth), wNgay, setWidth), strFormat)
        jfx += 1

        graphics.DrawLine(New Pen(Brushes.Black, 0), xAlignment, jfx * setWidth, sc.Width, jfx * setWidth)
        graphics.DrawString(newLine & "VS/thay quần áo", fontBaoCao, Brushes.Black, New Rectangle(xAlignment, setTop + (jfx * setWidth), wNgay, setWidth), strFormat)
        jfx += 1

        graphics.DrawLine(New Pen(Brushes.Black, 0), xAlignment, jfx * setWidth, sc.Width, jfx * setWidth)


        graphics.DrawString(newLine & "LKH các vấn đề chuyên khoa", fontBaoCao, Brushes.Black, New Rectangle(xAlignment, setTop + (jfx * setWidth), wNgay, setWidth), strFormat)
        jfx += 1

        graphics.DrawLine(New Pen(Brushes.Black, 0), xAlignment, jfx * setWidth, sc.Width, jfx * setWidth)

        ' Same exclusive bound as the action rows: fifteen labels, k from 0 to 14.
        ifx = soDongFooter - 5
        For k = 0 To ifx - 1
            ' Codes registered beyond the fifteenth have no label and no column cell on this page.
            If k < tableKhaiBao.Rows.Count Then
                graphics.DrawString(newLine & tableKhaiBao.Rows(k).Item("tenkhaibaohd").ToString, fontBaoCao, Brushes.Black, New Rectangle(xAlignment, setTop + ((jfx + k) * setWidth), wNgay, setWidth), strFormat)
                graphics.DrawLine(New Pen(Brushes.Black, 0), xAlignment, (jfx + k) * setWidth, sc.Width, (jfx + k) * setWidth)
            Else
                graphics.DrawLine(New Pen(Brushes.Black, 0), xAlignment, (jfx + k) * setWidth, sc.Width, (jfx + k) * setWidth)
            End If
        Next

        j += iSD + csda

        ' Line above row 47, the care-level row, measured from the bottom edge like its column
        ' values.
        graphics.DrawLine(New Pen(Brushes.Black, 0), 0, sc.Height - (setWidth * 2), sc.Width, sc.Height - (setWidth * 2))

        strFormat.Alignment = StringAlignment.Center
        graphics.DrawString(newLine & "Phân cấp chăm sóc", New Font(fontBaoCao.Name, fontBaoCao.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, sc.Height - (setWidth * 2), firstCellWith, setWidth), strFormat)

        ' Line above row 48, the nurse-name row.
        graphics.DrawLine(New Pen(Brushes.Black, 0), 0, sc.Height - (setWidth), sc.Width, sc.Height - (setWidth))
        strFormat.Alignment = StringAlignment.Center
        graphics.DrawString(newLine & lblTLDieuDuong2.Text, New Font(fontBaoCao.Name, fontBaoCao.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, sc.Height - (setWidth), firstCellWith, setWidth), strFormat)

        ' Only the drawing surface is released; the bitmap itself is kept, passed to SetAnh and
        ' returned to the caller.
        graphics.Dispose()
        bInNgang = False

        SetAnh(sc)
        Return sc
    End Function
#End Region

#End Region

#End Region

End Class

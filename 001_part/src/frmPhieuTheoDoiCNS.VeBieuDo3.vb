' Renders one page of a care tracking sheet as a bitmap: a left header column of row labels beside
' iSoCot data columns, where column j shows record j + iBatDau of oDtDS. Each column is filled top
' to bottom: date, time, vital signs, "x" marks for boolean items, note values looked up in oDtTD,
' word-wrapped free text and the nurse name. The header column and grid lines are then drawn over
' the same row layout. Note rows are shared by all columns through a local table that gives each
' note type a fixed row the first time any column uses it. The header later prints those type
' names in that same order.
Imports LrComponents
Imports LrConnectData
Imports LrEnums
Imports LrHelperCore
Imports LrHelpers
Imports LrHelpersKySo
Imports LrHelpersNoiTru
Imports LrHelpersRaVien
Imports LrPhieuKham
Imports LrQuyen
Imports LrSystem
Imports LrSystemCore
Imports LrSystemObject
Imports LrThietLap
Imports System.Drawing.Drawing2D
Imports System.Linq

Partial Class frmPhieuTheoDoiCNS
    Inherits Form

    ''' <summary>
    ''' Column x positions are always the header width (iwCol1 + iwCol3) plus iHCot * j. Row y
    ''' positions for text are iKCachTrenDong + iKCoDong * row. Grid lines leave out iKCachTrenDong,
    ''' so the top-margin setting shifts only the text, not the grid.
    ''' </summary>
    Private Function VeBieuDo3(iBatDau As Integer, oDtDS As DataTable, oDtTD As DataTable) As Bitmap
        ' A single space is put before left-aligned header labels so they do not touch the left
        ' border line.
        Dim sTrong As String = Space(1)

        ' iOCotDien is the row cursor inside a data column, and iODongDien is the row cursor for
        ' the header pass.
        Dim iOCotDien As Integer
        Dim iODongDien As Integer

        Dim j As Integer
        Dim k As Integer
        Dim m As Integer

        '* Kich co o` in
        Dim iKCoDong As Single = LocBien(txtTLCaoDong.Text, Kieu.kSo, 40, "", False)
        ' Row height, top text offset, font size and column count are read through LocBien from
        ' the layout text boxes on the form.
        Dim iKCachTrenDong As Single = LocBien(txtTLCachTren.Text, Kieu.kSo, 0, "", False)
        Dim ftrinh As New Font("BaoCao", CSng(LocBien(txtTLCoChu.Text, Kieu.kSo, 18, "", False)))

        ' The header is two sub-columns. The narrow first one holds group labels, and the second
        ' holds item names. Each width is the measured label text plus 10 pixels of padding.
        Dim iwCol1 = TextRenderer.MeasureText(lblTLThucHienYLenh1.Text, ftrinh).Width + 10
        Dim iwCol3 = TextRenderer.MeasureText(chkThuongQuy.Text, ftrinh).Width + 10
        Dim iWNhom123 As Single = Math.Max(5, iwCol1 + iwCol3)
        Dim iSoCot As Integer = LocBien(txtTLSoCot.Text, Kieu.kSo, 16, "", False) 'So cot de in
        Dim iperRowIndex As Integer

        ' Row budget: the 19 fixed rows are date, time, 16 item rows and the nurse row. The 8
        ' note-type rows and 7 free-text rows are added to these, giving 34.
        Dim iSoDongDV As Integer = 8
        Dim iSoDongC4C5 As Integer = 7

        '* Tong so dong
        Dim iTongSoDong = 19 + iSoDongDV + iSoDongC4C5

        ' The bitmap is 0.8 times as wide as it is tall. With the default row height of 40, it is
        ' 1088 by 1360 pixels.
        Dim oBitImage = New Bitmap(CInt(iTongSoDong * iKCoDong * 0.8), CInt(iTongSoDong * iKCoDong))
        Dim oGra = Graphics.FromImage(oBitImage)
        oGra.SmoothingMode = SmoothingMode.HighQuality '* Rat quan tro
        oGra.Clear(Color.White)

        '* Ve vien
        oGra.DrawRectangle(New Pen(Brushes.Black, 2), New Rectangle(1, 1, oBitImage.Width - 2, oBitImage.Height - 2))

        '* Trinh bay du lieu
        Dim sTenHienTaiYThuc = lblTLYThuc.Text & " (" & lblYThucDV.Text & ")"
        Dim sTenHienTaiNiemMac = lblNiemMac.Text.Replace(":", "")
        Dim sTenHienTaiMach = lblMach.Text.Replace(":", "") + " (" + lblMachDV.Text & ")"
        Dim sTenHienTaiNhietDo = lblNhietDo.Text.Replace(":", "") + " (" + lblNhietDoDV.Text & ")"
        Dim sTenHienTaiHuyetAp = lblHuyetAp.Text.Replace(":", "") + " (" + lblHuyetApDV.Text & ")"
        Dim sTenHienTaiNhipTho = lblNhipTho.Text.Replace(":", "") + " (" + lblNhipThoDV.Text & ")"
        ' A custom caption for the C4 row is used only when its checkbox is ticked and the text is
        ' not blank. The unit is added in parentheses only when the unit box is filled. Otherwise
        ' the form label is used with its colons removed.
        Dim sTenHienTaiC4 = If(chkTLTenC4.Checked AndAlso txtTLTenC4.Text.Trim <> "", txtTLTenC4.Text.Trim & If(txtTLTenC4DV.Text = "", "", " (" & txtTLTenC4DV.Text & ")"), lblC4.Text.Replace(":", ""))
        Dim sTenHienTaiC5 = If(chkTLTenC5.Checked AndAlso txtTLTenC5.Text.Trim <> "", txtTLTenC5.Text.Trim & If(txtTLTenC5DV.Text = "", "", " (" & txtTLTenC5DV.Text & ")"), lblC5.Text.Replace(":", ""))
        Dim sTenHienTaiCanNang As String = lblCanNang.Text.Replace(":", "") + " (" + lblCanNangDV.Text + ")"

        ' The data columns share what is left after the header. For example, with width 1088, a
        ' header of 300 and 16 columns, each column is 49.25 pixels wide.
        Dim iHCot = (oBitImage.Width - iWNhom123) / iSoCot

        ' iCotKhop counts consecutive columns with the same date, so one merged date cell can span
        ' all of them.
        Dim iCotKhop As Integer = 1

        ' This format lets text wrap inside a cell. The header pass later replaces it with a
        ' NoWrap format.
        Dim s7 As New StringFormat(StringFormatFlags.NoFontFallback Or StringFormatFlags.MeasureTrailingSpaces Or StringFormatFlags.NoClip)
        s7.Trimming = StringTrimming.Character
        s7.Alignment = StringAlignment.Center
        s7.LineAlignment = StringAlignment.Center

        Dim penRed As New Pen(Brushes.Blue, 2)

        ' The local table maps each note type code (maghichu) to a row slot (dong) on this page.
        ' The row slot is assigned in order of first appearance across the columns.
        Dim dt As New DataTable()
        dt.Columns.Add("dong", GetType(Integer))
        dt.Columns.Add("maghichu", GetType(Integer))
        dt.Columns.Add("tenghichu", GetType(String))

        Dim dr() As DataRow
        For j = 0 To iSoCot - 1

            '* Ve duong phan cach theo ngay
            Dim bAnNgay = True

            ' Comparison binds tighter than AndAlso, so this test means "index is in range and
            ' this record has the same calendar day as the previous one". AndAlso keeps the row
            ' lookups from running when the index is out of range.
            If bAnNgay = (j > 0 AndAlso oDtDS.Rows.Count > 0 AndAlso j + iBatDau < oDtDS.Rows.Count AndAlso j + iBatDau > 0) _
                AndAlso CDate(oDtDS.Rows(j + iBatDau).Item("ngay")).ToString("yyyyMMdd") = CDate(oDtDS.Rows(j + iBatDau - 1).Item("ngay")).ToString("yyyyMMdd") Then
                ' For a same-day column, the separator starts below the date row, so the date
                ' cells of that day merge into one.
                oGra.DrawLine(New Pen(Color.FromArgb(150, 150, 150), 0), iwCol1 + iwCol3 + iHCot * j, iKCoDong, iwCol1 + iwCol3 + iHCot * j, oBitImage.Height)
                iCotKhop += 1
            Else
                ' A new day, or the first column, gets a separator over the full height. A pen
                ' width of 0 draws a one-pixel line.
                oGra.DrawLine(New Pen(Color.FromArgb(150, 150, 150), 0), iwCol1 + iwCol3 + iHCot * j, 0, iwCol1 + iwCol3 + iHCot * j, oBitImage.Height)
            End If

            If oDtDS.Rows.Count > 0 Then
                ' Columns past the end of the data keep their separator lines but get no text.
                If j + iBatDau < oDtDS.Rows.Count Then
                    Dim oDrDS = oDtDS.Rows(j + iBatDau)
                    '* tim dong chi ghi theo ma nhom theo doi
                    '* tim dong con cua nhom
                    dr = oDtTD.Select("manhomtheodoi = 0 AND matheodoi = " & oDrDS("matheodoi"))
                    ' Only note types not yet in the local table get a new slot, so a code seen in
                    ' several columns keeps its first row.
                    For Each row In dr
                        If dt.Select("maghichu = " & row("maghichu")).Length = 0 Then
                            dt.Rows.Add(dt.Rows.Count, row("maghichu"), row("tenghichu"))
                        End If

                    Next

                    s7.Alignment = StringAlignment.Center

                    '* Neu la dong cuoi thi hien ngay
                    If Not (j <> iSoCot - 1 AndAlso j + iBatDau <> oDtDS.Rows.Count - 1) OrElse CDate(oDrDS("ngay")).ToString("yyyyMMdd") <> CDate(oDtDS.Rows(j + iBatDau + 1).Item("ngay")).ToString("yyyyMMdd") Then

                        ' This is reached when the column is the last on the page, is the last
                        ' record, or the next record falls on another day. The date cell reaches
                        ' back iCotKhop columns. For example, with three same-day columns at j =
                        ' 0..2, iCotKhop is 3 at j = 2. The cell then starts at the column 0 x
                        ' position and is 3 * iHCot wide.
                        Dim sTamNgay As String = CDate(oDrDS("ngay").ToString).ToString("dd/MM")
                        '* Neu la dong cuoi thi hien thi ngay
                        oGra.DrawString(sTamNgay, ftrinh, Brushes.Black, New Rectangle(CInt(iwCol1 + iwCol3 + iHCot * j - iHCot * (iCotKhop - 1)), CInt(iKCachTrenDong), CInt(iHCot * iCotKhop), CInt(iKCoDong)), s7)
                        iCotKhop = 1
                    End If
                    ' The row cursor restarts at 1 for each column, because row 0 is the date. The
                    ' steps that follow fill rows 1 through 17 in a fixed order that must match
                    ' the header labels drawn later.
                    iOCotDien = 1

                    '* Trinh bay tung dong theo thu tu tu tren xuong duoi
                    oGra.DrawString(oDrDS("gio").ToString(), ftrinh, Brushes.Black, New Rectangle(CInt(iwCol1 + iwCol3 + iHCot * j), CInt(iKCachTrenDong + iKCoDong), CInt(iHCot), CInt(iKCoDong)), s7)
                    iOCotDien = iOCotDien + 1

                    oGra.DrawString(oDrDS("ythuc").ToString(), ftrinh, Brushes.Black, New Rectangle(CInt(iwCol1 + iwCol3 + iHCot * j), CInt(iKCachTrenDong + iKCoDong * iOCotDien), CInt(iHCot), CInt(iKCoDong)), s7)
                    iOCotDien = iOCotDien + 1

                    oGra.DrawString(oDrDS("niemmac").ToString(), ftrinh, Brushes.Black, New Rectangle(CInt(iwCol1 + iwCol3 + iHCot * j), CInt(iKCachTrenDong + iKCoDong * iOCotDien), CInt(iHCot), CInt(iKCoDong)), s7)
                    iOCotDien = iOCotDien + 1

                    oGra.DrawString(oDrDS("mach").ToString(), ftrinh, Brushes.Black, New Rectangle(CInt(iwCol1 + iwCol3 + iHCot * j), CInt(iKCachTrenDong + iKCoDong * iOCotDien), CInt(iHCot), CInt(iKCoDong)), s7)
                    iOCotDien = iOCotDien + 1

                    ' Temperature and respiratory rate always go through BoSoKhongThua. Weight,
                    ' two rows below, does so only when chkTLDinhDangSo is ticked.
                    oGra.DrawString(BoSoKhongThua(oDrDS("nhietdo").ToString()), ftrinh, Brushes.Black, New Rectangle(CInt(iwCol1 + iwCol3 + iHCot * j), CInt(iKCachTrenDong + iKCoDong * iOCotDien), CInt(iHCot), CInt(iKCoDong)), s7)
                    iOCotDien = iOCotDien + 1

                    oGra.DrawString(oDrDS("huyetap").ToString(), ftrinh, Brushes.Black, New Rectangle(CInt(iwCol1 + iwCol3 + iHCot * j), CInt(iKCachTrenDong + iKCoDong * iOCotDien), CInt(iHCot), CInt(iKCoDong)), s7)
                    iOCotDien = iOCotDien + 1

                    oGra.DrawString(BoSoKhongThua(oDrDS("nhiptho").ToString()), ftrinh, Brushes.Black, New Rectangle(CInt(iwCol1 + iwCol3 + iHCot * j), CInt(iKCachTrenDong + iKCoDong * iOCotDien), CInt(iHCot), CInt(iKCoDong)), s7)
                    iOCotDien = iOCotDien + 1

                    oGra.DrawString(oDrDS("c4").ToString(), ftrinh, Brushes.Black, New Rectangle(CInt(iwCol1 + iwCol3 + iHCot * j), CInt(iKCachTrenDong + iKCoDong * iOCotDien), CInt(iHCot), CInt(iKCoDong)), s7)
                    iOCotDien = iOCotDien + 1

                    oGra.DrawString(oDrDS("c5").ToString(), ftrinh, Brushes.Black, New Rectangle(CInt(iwCol1 + iwCol3 + iHCot * j), CInt(iKCachTrenDong + iKCoDong * iOCotDien), CInt(iHCot), CInt(iKCoDong)), s7)
                    iOCotDien = iOCotDien + 1

                    oGra.DrawString(If(chkTLDinhDangSo.Checked, BoSoKhongThua(oDrDS("cannang").ToString()), oDrDS("cannang").ToString()), ftrinh, Brushes.Black, New Rectangle(CInt(iwCol1 + iwCol3 + iHCot * j), CInt(iKCachTrenDong + iKCoDong * iOCotDien), CInt(iHCot), CInt(iKCoDong)), s7)
                    iOCotDien = iOCotDien + 1

                    ' Boolean items are printed as "x" when ValBoolean is true and left blank
                    ' otherwise.
                    oGra.DrawString(If(ValBoolean(oDrDS("thuongquy")), "x", ""), ftrinh, Brushes.Black, New Rectangle(CInt(iwCol1 + iwCol3 + iHCot * j), CInt(iKCachTrenDong + iKCoDong * iOCotDien), CInt(iHCot), CInt(iKCoDong)), s7)
                    iOCotDien = iOCotDien + 1

                    oGra.DrawString(If(ValBoolean(oDrDS("bosung")), "x", ""), ftrinh, Brushes.Black, New Rectangle(CInt(iwCol1 + iwCol3 + iHCot * j), CInt(iKCachTrenDong + iKCoDong * iOCotDien), CInt(iHCot), CInt(iKCoDong)), s7)
                    iOCotDien = iOCotDien + 1

                    oGra.DrawString(If(ValBoolean(oDrDS("xetnghiem")), "x", ""), ftrinh, Brushes.Black, New Rectangle(CInt(iwCol1 + iwCol3 + iHCot * j), CInt(iKCachTrenDong + iKCoDong * iOCotDien), CInt(iHCot), CInt(iKCoDong)), s7)
                    iOCotDien = iOCotDien + 1

                    oGra.DrawString(oDrDS("chedoan").ToString(), ftrinh, Brushes.Black, New Rectangle(CInt(iwCol1 + iwCol3 + iHCot * j), CInt(iKCachTrenDong + iKCoDong * iOCotDien), CInt(iHCot), CInt(iKCoDong)), s7)
                    iOCotDien = iOCotDien + 1

                    oGra.DrawString(If(ValBoolean(oDrDS("vesinh")), "x", ""), ftrinh, Brushes.Black, New Rectangle(CInt(iwCol1 + iwCol3 + iHCot * j), CInt(iKCachTrenDong + iKCoDong * iOCotDien), CInt(iHCot), CInt(iKCoDong)), s7)
                    iOCotDien = iOCotDien + 1

                    oGra.DrawString(If(ValBoolean(oDrDS("noiquy")), "x", ""), ftrinh, Brushes.Black, New Rectangle(CInt(iwCol1 + iwCol3 + iHCot * j), CInt(iKCachTrenDong + iKCoDong * iOCotDien), CInt(iHCot), CInt(iKCoDong)), s7)
                    iOCotDien = iOCotDien + 1

                    oGra.DrawString(If(ValBoolean(oDrDS("giaoduc")), "x", ""), ftrinh, Brushes.Black, New Rectangle(CInt(iwCol1 + iwCol3 + iHCot * j), CInt(iKCachTrenDong + iKCoDong * iOCotDien), CInt(iHCot), CInt(iKCoDong)), s7)
                    iOCotDien = iOCotDien + 1

                    ' Only the first iSoDongDV note rows of this record are examined. Each value
                    ' is drawn in the row slot of its type, so the same type lines up across
                    ' columns. Types whose slot is 8 or higher have no row and are not drawn.
                    For k = 0 To Math.Min(iSoDongDV, dr.Length) - 1
                        '* tim dong con cua nhom
                        Dim dr1() As DataRow = dt.Select("maghichu = " & dr(k)("maghichu"))
                        If dr1.Length <> 0 AndAlso CInt(dr1(0)("dong")) < iSoDongDV Then
                            oGra.DrawString(dr(k)("ghichu").ToString(), ftrinh, Brushes.Black, New Rectangle(CInt(iwCol1 + iwCol3 + iHCot * j), CInt(iKCachTrenDong + iKCoDong * (iOCotDien + dr1(0)("dong"))), CInt(iHCot), CInt(iKCoDong)), s7)
                        End If
                    Next

                    ' The cursor always skips the whole note block, however many notes were drawn,
                    ' so free text always starts at row 26.
                    iOCotDien += iSoDongDV

                    ' Free text is split on spaces into words and filled into at most iSoDongC4C5
                    ' rows of column width. iperRowIndex counts the words used so far.
                    If oDrDS("ghichu").ToString <> "" Then
                        '* In quarimex theo tu
                        Dim sTu As String() = oDrDS("ghichu").ToString.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)
                        Dim sNoiDung = ""
                        iperRowIndex = 0
                        For m = 1 To iSoDongC4C5
                            Do
                                ' Words are added while the line stays narrower than the column,
                                ' then the line is drawn. At most iSoDongC4C5 lines are drawn, and
                                ' the rest of the text is dropped. A word wider than the column on
                                ' its own is put on a line by itself.
                                If iperRowIndex < sTu.Length AndAlso (sNoiDung = "" OrElse TextRenderer.MeasureText((sNoiDung + " " + sTu(iperRowIndex)).Trim, ftrinh).Width < iHCot) Then
                                    sNoiDung = (sNoiDung + " " + sTu(iperRowIndex)).Trim
                                    iperRowIndex += 1
                                Else
                                    If sNoiDung <> "" Then
                                        oGra.DrawString(sNoiDung, ftrinh, Brushes.Black, New Rectangle(CInt(iwCol1 + iwCol3 + iHCot * j), CInt(iKCachTrenDong + iKCoDong * iOCotDien), CInt(iHCot), CInt(iKCoDong)), s7)
                                        iOCotDien = iOCotDien + 1
                                        sNoiDung = ""
                                        Exit Do
                                    End If
                                    Exit Do
                                End If
                            Loop
                        Next
                    End If

                    ' The nurse name always goes in the last row (iTongSoDong - 1), no matter how
                    ' many free-text rows were used.
                    If chkTLInTenDieuDuong.Checked Then
                        oGra.DrawString(TenDieuDuong(oDrDS("tennv").ToString()), ftrinh, Brushes.Black, New Rectangle(CInt(iwCol1 + iwCol3 + iHCot * j), CInt(iKCachTrenDong + iKCoDong * (iTongSoDong - 1)), CInt(iHCot), CInt(iKCoDong)), s7)
                    End If
                End If
            End If

        Next

        '==================================================================
        '* Ve cot 1-2-3
        '==================================================================
        s7 = New StringFormat(StringFormatFlags.NoFontFallback Or StringFormatFlags.MeasureTrailingSpaces Or StringFormatFlags.NoWrap Or StringFormatFlags.NoClip)
        ' The header uses a NoWrap format, so each label stays on one line inside its cell.
        s7.Trimming = StringTrimming.None
        s7.Alignment = StringAlignment.Center
        s7.LineAlignment = StringAlignment.Center

        iODongDien = 0

        '* Cot 1.1
        s7.Alignment = StringAlignment.Center

        ' The date and time captions span both header sub-columns, in rows 0 and 1.
        oGra.DrawString(lblTLNgayThang.Text, ftrinh, Brushes.Black, New Rectangle(0, CInt(iKCachTrenDong + iKCoDong * iODongDien), CInt(iwCol1 + iwCol3), CInt(iKCoDong)), s7)
        iODongDien += 1

        ' Horizontal lines drawn from x = 0 cross the header and all data columns. Lines drawn
        ' from iwCol1 leave the group label cell on the left unbroken.
        oGra.DrawLine(New Pen(Brushes.Black, 0), 0, iODongDien * iKCoDong, oBitImage.Width, iODongDien * iKCoDong)

        '* Cot 1.2
        oGra.DrawString(lblTLGio.Text, ftrinh, Brushes.Black, New Rectangle(0, CInt(iKCachTrenDong + iKCoDong * iODongDien), CInt(iwCol1 + iwCol3), CInt(iKCoDong)), s7)
        iODongDien += 1
        oGra.DrawLine(New Pen(Brushes.Black, 0), 0, iODongDien * iKCoDong, oBitImage.Width, iODongDien * iKCoDong)

        s7.Alignment = StringAlignment.Near
        '* Cot 1.3.1
        oGra.DrawString(sTrong + sTenHienTaiYThuc, ftrinh, Brushes.Black, New Rectangle(0, CInt(iKCachTrenDong + iODongDien * iKCoDong), CInt(iwCol1 + iwCol3), CInt(iKCoDong)), s7)

        iODongDien += 1
        oGra.DrawLine(New Pen(Brushes.Black, 0), 0, iODongDien * iKCoDong, oBitImage.Width, iODongDien * iKCoDong)

        '* Cot 1.3.2
        oGra.DrawString(sTrong + sTenHienTaiNiemMac, ftrinh, Brushes.Black, New Rectangle(0, CInt(iKCachTrenDong + iODongDien * iKCoDong), CInt(iwCol1 + iwCol3), CInt(iKCoDong)), s7)
        iODongDien += 1
        oGra.DrawLine(New Pen(Brushes.Black, 0), 0, iODongDien * iKCoDong, oBitImage.Width, iODongDien * iKCoDong)

        '* Cot 1.3.3 la cac chi so
        oGra.DrawLine(New Pen(Brushes.Black, 0), iwCol1, iKCoDong * iODongDien, iwCol1, iKCoDong * (iODongDien + 4))

        s7.Alignment = StringAlignment.Center
        '* Ghi tren 1 o 
        oGra.DrawString(lblTLDauHieuSinhTon1.Text, ftrinh, Brushes.Black, New Rectangle(0, CInt(iKCachTrenDong + iODongDien * iKCoDong), CInt(iwCol1), CInt(iKCoDong)), s7)

        ' The group label is drawn on two rows. The cursor then steps back so the first item name
        ' shares its row with the first label line.
        iODongDien += 1
        oGra.DrawString(lblTLDauHieuSinhTon2.Text, ftrinh, Brushes.Black, New Rectangle(0, CInt(iKCachTrenDong + iODongDien * iKCoDong), CInt(iwCol1), CInt(iKCoDong)), s7)

        iODongDien -= 1
        s7.Alignment = StringAlignment.Near

        oGra.DrawString(sTrong & sTenHienTaiMach, ftrinh, Brushes.Black, New Rectangle(CInt(iwCol1), CInt(iKCachTrenDong + iODongDien * iKCoDong), CInt(iwCol3), CInt(iKCoDong)), s7)

        iODongDien += 1
        ' Inner lines inside the group start at iwCol1 so the two-line group label is not crossed.
        oGra.DrawLine(New Pen(Brushes.Black, 0), iwCol1, iODongDien * iKCoDong, oBitImage.Width, iODongDien * iKCoDong)

        oGra.DrawString(sTrong & sTenHienTaiNhietDo, ftrinh, Brushes.Black, New Rectangle(CInt(iwCol1), CInt(iKCachTrenDong + iODongDien * iKCoDong), CInt(iwCol3), CInt(iKCoDong)), s7)
        iODongDien += 1
        oGra.DrawLine(New Pen(Brushes.Black, 0), iwCol1, iODongDien * iKCoDong, oBitImage.Width, iODongDien * iKCoDong)

        oGra.DrawString(sTrong & sTenHienTaiHuyetAp, ftrinh, Brushes.Black, New Rectangle(CInt(iwCol1), CInt(iKCachTrenDong + iODongDien * iKCoDong), CInt(iwCol3), CInt(iKCoDong)), s7)
        iODongDien += 1
        oGra.DrawLine(New Pen(Brushes.Black, 0), iwCol1, iODongDien * iKCoDong, oBitImage.Width, iODongDien * iKCoDong)

        oGra.DrawString(sTrong & sTenHienTaiNhipTho, ftrinh, Brushes.Black, New Rectangle(CInt(iwCol1), CInt(iKCachTrenDong + iODongDien * iKCoDong), CInt(iwCol3), CInt(iKCoDong)), s7)
        iODongDien += 1
        ' After the fourth vital sign, the line spans the full width again, closing the group at
        ' row 8.
        oGra.DrawLine(New Pen(Brushes.Black, 0), 0, iODongDien * iKCoDong, oBitImage.Width, iODongDien * iKCoDong)

        ' The C4, C5 and weight rows (8 to 10) span both sub-columns, like rows 2 and 3.
        oGra.DrawString(sTrong & sTenHienTaiC4, ftrinh, Brushes.Black, New Rectangle(0, CInt(iKCachTrenDong + iODongDien * iKCoDong), CInt(iwCol1 + iwCol3), CInt(iKCoDong)), s7)
        iODongDien += 1
        oGra.DrawLine(New Pen(Brushes.Black, 0), 0, iODongDien * iKCoDong, oBitImage.Width, iODongDien * iKCoDong)

        oGra.DrawString(sTrong & sTenHienTaiC5, ftrinh, Brushes.Black, New Rectangle(0, CInt(iKCachTrenDong + iODongDien * iKCoDong), CInt(iwCol1 + iwCol3), CInt(iKCoDong)), s7)
        iODongDien += 1
        oGra.DrawLine(New Pen(Brushes.Black, 0), 0, iODongDien * iKCoDong, oBitImage.Width, iODongDien * iKCoDong)

        oGra.DrawString(sTrong & sTenHienTaiCanNang, ftrinh, Brushes.Black, New Rectangle(0, CInt(iKCachTrenDong + iODongDien * iKCoDong), CInt(iwCol1 + iwCol3), CInt(iKCoDong)), s7)
        iODongDien += 1
        oGra.DrawLine(New Pen(Brushes.Black, 0), 0, iODongDien * iKCoDong, oBitImage.Width, iODongDien * iKCoDong)

        '* Cot 1.4
        oGra.DrawLine(New Pen(Brushes.Black, 0), iwCol1, iKCoDong * iODongDien, iwCol1, iKCoDong * (iODongDien + 4))

        s7.Alignment = StringAlignment.Center
        '* Ghi tren 1 o 
        oGra.DrawString(lblTLThucHienYLenh1.Text, ftrinh, Brushes.Black, New Rectangle(0, CInt(iKCachTrenDong + iODongDien * iKCoDong), CInt(iwCol1), CInt(iKCoDong)), s7)

        iODongDien += 1
        oGra.DrawString(lblTLThucHienYLenh2.Text, ftrinh, Brushes.Black, New Rectangle(0, CInt(iKCachTrenDong + iODongDien * iKCoDong), CInt(iwCol1), CInt(iKCoDong)), s7)


        iODongDien -= 1

        s7.Alignment = StringAlignment.Near

        oGra.DrawString(sTrong & chkThuongQuy.Text, ftrinh, Brushes.Black, New Rectangle(CInt(iwCol1), CInt(iKCachTrenDong + iODongDien * iKCoDong), CInt(iwCol3), CInt(iKCoDong)), s7)

        iODongDien += 1
        oGra.DrawLine(New Pen(Brushes.Black, 0), iwCol1, iODongDien * iKCoDong, oBitImage.Width, iODongDien * iKCoDong)

        oGra.DrawString(sTrong & chkBoSung.Text, ftrinh, Brushes.Black, New Rectangle(CInt(iwCol1), CInt(iKCachTrenDong + iODongDien * iKCoDong), CInt(iwCol3), CInt(iKCoDong)), s7)
        iODongDien += 1
        oGra.DrawLine(New Pen(Brushes.Black, 0), iwCol1, iODongDien * iKCoDong, oBitImage.Width, iODongDien * iKCoDong)

        oGra.DrawString(sTrong & chkXetNghiem.Text, ftrinh, Brushes.Black, New Rectangle(CInt(iwCol1), CInt(iKCachTrenDong + iODongDien * iKCoDong), CInt(iwCol3), CInt(iKCoDong)), s7)
        iODongDien += 1
        oGra.DrawLine(New Pen(Brushes.Black, 0), iwCol1, iODongDien * iKCoDong, oBitImage.Width, iODongDien * iKCoDong)

        oGra.DrawString(sTrong + lblCheDoAn.Text, ftrinh, Brushes.Black, New Rectangle(CInt(iwCol1), CInt(iKCachTrenDong + iODongDien * iKCoDong), CInt(iwCol3), CInt(iKCoDong)), s7)
        iODongDien += 1
        oGra.DrawLine(New Pen(Brushes.Black, 0), 0, iODongDien * iKCoDong, oBitImage.Width, iODongDien * iKCoDong)

        ' The last three checkbox items (rows 15 to 17) are drawn from x = 0 with width iwCol3.
        ' After them, the cursor is at row 18, where the note block starts.
        oGra.DrawString(sTrong & chkVeSinh.Text, ftrinh, Brushes.Black, New Rectangle(0, CInt(iKCachTrenDong + iODongDien * iKCoDong), CInt(iwCol3), CInt(iKCoDong)), s7)
        iODongDien += 1
        oGra.DrawLine(New Pen(Brushes.Black, 0), 0, iODongDien * iKCoDong, oBitImage.Width, iODongDien * iKCoDong)

        oGra.DrawString(sTrong & chkNoiQuy.Text, ftrinh, Brushes.Black, New Rectangle(0, CInt(iKCachTrenDong + iODongDien * iKCoDong), CInt(iwCol3), CInt(iKCoDong)), s7)
        iODongDien += 1
        oGra.DrawLine(New Pen(Brushes.Black, 0), 0, iODongDien * iKCoDong, oBitImage.Width, iODongDien * iKCoDong)

        oGra.DrawString(sTrong & chkGiaoDuc.Text, ftrinh, Brushes.Black, New Rectangle(0, CInt(iKCachTrenDong + iODongDien * iKCoDong), CInt(iwCol3), CInt(iKCoDong)), s7)
        iODongDien += 1
        oGra.DrawLine(New Pen(Brushes.Black, 0), 0, iODongDien * iKCoDong, oBitImage.Width, iODongDien * iKCoDong)

        '* Cot 2.2
        oGra.DrawLine(New Pen(Brushes.Black, 0), iHCot, iKCoDong * iODongDien, iHCot, iKCoDong * (iODongDien + iSoDongDV + iSoDongC4C5))

        ' A vertical line at x = iHCot closes a strip on the left covering the note and free-text
        ' rows (15 rows). VeTheoGocQuay prints the bold section caption at -90 degrees into that
        ' strip.
        VeTheoGocQuay(oGra, lblTLTheoDoiChamSoc.Text, s7, -90, ContentAlignment.MiddleCenter, New Font(ftrinh.Name, ftrinh.Size, FontStyle.Bold), 0, iKCachTrenDong + iODongDien * iKCoDong, iKCoDong * (iSoDongDV + iSoDongC4C5), iHCot)

        s7.Alignment = StringAlignment.Near
        '* 3.1
        For j = 0 To iSoDongDV - 1
            ' Names are printed only for the slots that were actually filled in the local table.
            ' The line at the top of each of the 8 slots is drawn either way.
            If j < dt.Rows.Count Then
                oGra.DrawString(sTrong + dt(j)("tenghichu").ToString(), ftrinh, Brushes.Black, New Rectangle(CInt(iHCot), CInt(iKCachTrenDong + iKCoDong * (iODongDien + j)), iwCol3, CInt(iKCoDong)), s7)
            End If
            oGra.DrawLine(New Pen(Brushes.Black, 0), iHCot, (iODongDien + j) * iKCoDong, oBitImage.Width, (iODongDien + j) * iKCoDong)
        Next
        ' After the loop, j equals iSoDongDV, so both ends of this line lie on the bottom edge of
        ' the last note row.
        oGra.DrawLine(New Pen(Brushes.Black, 0), iHCot, (iODongDien + j) * iKCoDong, oBitImage.Width, (iODongDien + iSoDongDV) * iKCoDong)

        ' Moving past the 8 note rows and the 7 free-text rows lands on row 33, the nurse row that
        ' the data columns filled with TenDieuDuong.
        iODongDien = iODongDien + (iSoDongDV + iSoDongC4C5)
        oGra.DrawLine(New Pen(Brushes.Black, 0), 0, iODongDien * iKCoDong, oBitImage.Width, iODongDien * iKCoDong)

        s7.Alignment = StringAlignment.Near
        oGra.DrawString(sTrong & lblTLDieuDuong2.Text, New Font(ftrinh.Name, ftrinh.Size, FontStyle.Bold), Brushes.Black, New Rectangle(0, CInt(iKCachTrenDong + iODongDien * iKCoDong), CInt(iwCol1 + iwCol3), CInt(iKCoDong)), s7)


        ' The graphics object and the font are released here. The bitmap is kept because it is
        ' passed to SetAnh and returned.
        oGra.Dispose()
        ftrinh.Dispose()

        ' The form-level flag bInNgang is set to False each time this page is rendered.
        bInNgang = False

        SetAnh(oBitImage)

        Return oBitImage
    End Function
End Class

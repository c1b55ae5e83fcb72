' Draws a monitoring chart for up to iSoCot data rows of oDtDS and returns it as a Bitmap. Each
' column is one row. The top three bands hold the date and gio, and the grid plots the mach value
' (dashed, colour from cboTLMauMach) and the nhietdo value (solid blue). Below the grid come text
' rows for huyetap, cannang, nhiptho, the site-specific rows and any extra columns ticked in
' oDtC_, then an optional signature image and tennv. The function first sizes the bitmap from the
' row counts, then draws the columns, then the axis labels and polylines, then the left-hand
' titles. It shares oDtC_ with the form by writing two working columns into it.
Imports System.Drawing.Drawing2D
Imports LrSystemCore
Imports LrSystemCore.ModConnectData
Imports LrSystemCore.ModLocBien
Imports LrSystemCore.ModThietLap
Imports LrHelperCore.ModSelteTroHel
Imports LrHelperCore.ModNoiTruHel

Partial Public Class frmPhieuTheoDoiCNS
    Inherits Form

    ''' <summary>
    ''' iBatDau is the index of the oDtDS row shown in column 0. Column iCot shows row iCot +
    ''' iBatDau, and columns past the last row get grid lines only. The caller owns the returned
    ''' Bitmap, which is also passed to SetAnh before returning.
    ''' </summary>
    Private Function VeBieuDo1(ByVal iBatDau As Integer, ByVal oDtDS As DataTable) As Bitmap
        'iBatDau: Vi tri bat dau lay tu oDtDS, truong hop lay tat ca cac dong trong oDtDS thi = 0
        Dim odtHBAKs(-1) As DataTable : Dim odtHBAK As DataTable = Nothing
        'Lay dong ho ten cho dong thoi gian dieu duong
        Dim odt As DataTable = duLieuLamViec_.LayBangDL("Select thutuht tt,(Case When ((cotky Is Null)Or(cotky=N'')) Then N'_TrinhKy_'+LTrim(mavai) Else cotky End)VaiKy From kyso_mauphieuct Where idphieu=5 Order By thutuht", "", False)
        ' Grows odtHBAKs by one slot per data row, so slot i always matches oDtDS row i. A slot
        ' stays Nothing unless signing is enabled and daky is non-empty, which the drawing loop
        ' treats as no signature.
        For Each oRcDS As DataRow In oDtDS.Rows
            ReDim Preserve odtHBAKs(odtHBAKs.Length)
            If iSuDungKySo_ <> 0 AndAlso oRcDS("daky").ToString <> "" Then odtHBAKs(UBound(odtHBAKs)) = LayAnhChuKy(oRcDS("daky").ToString)
        Next

#Region "KHAI BAO BIEN CHO BIEU DO"
        ' Holds the clamped value of the point being plotted and is overwritten for every column,
        ' so the initial 40 is never drawn.
        Dim dbGia As Single = 40
        ' nCaoDong is the height of every header, text and note row. Bitmap height and every row
        ' position are multiples of it.
        Dim nCaoDong As Single = LocBien(txtTLCaoDong.Text, Kieu.EvrofenDuong, 40, "", False)
        Dim nYDauTrang As Single = LocBien(txtTLCachTren.Text, Kieu.EvrofenDuong, 0, "", False)
        ' Shifts the mach dot left and the nhietdo dot right by this amount, so the two dots in
        ' one column sit 2 × nXDauTrang apart instead of overlapping.
        Dim nXDauTrang As Single = LocBien(txtTLGiaSo.Text, Kieu.EvrofenDuong, 0, "", False)
        Dim nMauMach As Color = Color.FromName(cboTLMauMach.Items(cboTLMauMach.SelectedIndex))
        Dim sHuyetAp As String = " 1. " & lblHuyetAp.Text.Replace(":", "") & " (" & lblHuyetApDV.Text & ")"
        Dim sCanNang As String = " 2. " & lblCanNang.Text.Replace(":", "") & " (" & lblCanNangDV.Text & ")"
        Dim sNhipTho As String = " 3. " & lblNhipTho.Text.Replace(":", "") & " (" & lblNhipThoDV.Text & ")"
        Dim sChieuCao As String = " 4. Chiều cao (cm)"
        Dim sBMI As String = " 5. BMI (kg/m2)"
        ' iSoHang0 is the number of fixed text rows before the extra rows and is used only to
        ' number their titles. iSoHang1 is the number of site-specific rows and also feeds the
        ' bitmap height and the signature position.
        Dim iSoHang0 As Integer = 3 'Vi du: mach, huyet ap, ...
        Dim iSoHang1 As Integer = 0 'Vi du: SPO2
        ' Wrapping both sides in commas makes this an exact code match. For 48002 two rows
        ' (chieucao, bmi) are added, giving iSoHang0 = 5. The two site checks use different codes,
        ' so at most one applies.
        If ",48002,".Contains($",{sMaCoSoKCB},") Then
            iSoHang1 = 2
            iSoHang0 += iSoHang1
        End If
        ' For 02011 or 52002 one spo2 row is added, giving iSoHang0 = 4.
        If ",02011,52002,".Contains($",{sMaCoSoKCB},") Then
            iSoHang1 = 1
            iSoHang0 += iSoHang1
        End If
        ' The working columns are added only when missing, because oDtC_ outlives this call and
        ' the chart may be redrawn many times.
        If Not oDtC_.Columns.Contains("tentieude") Then
            oDtC_.Columns.Add("tentieude", GetType(String))
        End If
        If Not oDtC_.Columns.Contains("jaldetro") Then
            oDtC_.Columns.Add("jaldetro", GetType(Boolean))
        End If
        Dim iDem As Integer = 0 : Dim sSTT As String = ""
        ' Numbers the ticked extra columns after the fixed rows. With site 48002 (iSoHang0 = 5),
        ' the first ticked column becomes " 6. ", the next " 7. ", and so on. A custom title comes
        ' from txtTLTenCx, with its unit added in brackets when one is given. Otherwise the label
        ' text without colons is used. Rows whose tencot is not c4..c19 stay hidden.
        For Each oRcC In oDtC_.Rows
            Dim sTenCot As String = oRcC("tencot").ToString
            ' jaldetro stays True (the 1 is stored in a Boolean column) unless the column's checkbox is
            ' ticked. Only rows with jaldetro False are measured, drawn and titled below.
            oRcC("jaldetro") = 1
            Select Case sTenCot
                Case "c4" : If chkTLTenC4.Checked Then
                        iDem += 1 : sSTT = " " & (iDem + iSoHang0) & ". "
                        oRcC("tentieude") = sSTT & If(chkTLTenC4.Checked AndAlso txtTLTenC4.Text.Trim <> "", txtTLTenC4.Text.Trim & If(txtTLTenC4DV.Text = "", "", " (" & txtTLTenC4DV.Text & ")"), lblC4.Text.Replace(":", ""))
                        oRcC("jaldetro") = 0
                    End If
                Case "c5" : If chkTLTenC5.Checked Then
                        iDem += 1 : sSTT = " " & (iDem + iSoHang0) & ". "
                        oRcC("tentieude") = sSTT & If(chkTLTenC5.Checked AndAlso txtTLTenC5.Text.Trim <> "", txtTLTenC5.Text.Trim & If(txtTLTenC5DV.Text = "", "", " (" & txtTLTenC5DV.Text & ")"), lblC5.Text.Replace(":", ""))
                        oRcC("jaldetro") = 0
                    End If
                Case "c6" : If chkTLTenC6.Checked Then
                        iDem += 1 : sSTT = " " & (iDem + iSoHang0) & ". "
                        oRcC("tentieude") = sSTT & If(chkTLTenC6.Checked AndAlso txtTLTenC6.Text.Trim <> "", txtTLTenC6.Text.Trim & If(txtTLTenC6DV.Text = "", "", " (" & txtTLTenC6DV.Text & ")"), lblC6.Text.Replace(":", ""))
                        oRcC("jaldetro") = 0
                    End If
                Case "c7" : If chkTLTenC7.Checked Then
                        iDem += 1 : sSTT = " " & (iDem + iSoHang0) & ". "
                        oRcC("tentieude") = sSTT & If(chkTLTenC7.Checked AndAlso txtTLTenC7.Text.Trim <> "", txtTLTenC7.Text.Trim & If(txtTLTenC7DV.Text = "", "", " (" & txtTLTenC7DV.Text & ")"), lblC7.Text.Replace(":", ""))
                        oRcC("jaldetro") = 0
                    End If
                Case "c8" : If chkTLTenC8.Checked Then
                        iDem += 1 : sSTT = " " & (iDem + iSoHang0) & ". "
                        oRcC("tentieude") = sSTT & If(chkTLTenC8.Checked AndAlso txtTLTenC8.Text.Trim <> "", txtTLTenC8.Text.Trim & If(txtTLTenC8DV.Text = "", "", " (" & txtTLTenC8DV.Text & ")"), lblC8.Text.Replace(":", ""))
                        oRcC("jaldetro") = 0
                    End If
                Case "c9" : If chkTLTenC9.Checked Then
                        iDem += 1 : sSTT = " " & (iDem + iSoHang0) & ". "
                        oRcC("tentieude") = sSTT & If(chkTLTenC9.Checked AndAlso txtTLTenC9.Text.Trim <> "", txtTLTenC9.Text.Trim & If(txtTLTenC9DV.Text = "", "", " (" & txtTLTenC9DV.Text & ")"), lblC9.Text.Replace(":", ""))
                        oRcC("jaldetro") = 0
                    End If
                Case "c10" : If chkTLTenC10.Checked Then
                        iDem += 1 : sSTT = " " & (iDem + iSoHang0) & ". "
                        oRcC("tentieude") = sSTT & If(chkTLTenC10.Checked AndAlso txtTLTenC10.Text.Trim <> "", txtTLTenC10.Text.Trim & If(txtTLTenC10DV.Text = "", "", " (" & txtTLTenC10DV.Text & ")"), lblC10.Text.Replace(":", ""))
                        oRcC("jaldetro") = 0
                    End If
                Case "c11" : If chkTLTenC11.Checked Then
                        iDem += 1 : sSTT = " " & (iDem + iSoHang0) & ". "
                        oRcC("tentieude") = sSTT & If(chkTLTenC11.Checked AndAlso txtTLTenC11.Text.Trim <> "", txtTLTenC11.Text.Trim & If(txtTLTenC11DV.Text = "", "", " (" & txtTLTenC11DV.Text & ")"), lblC11.Text.Replace(":", ""))
                        oRcC("jaldetro") = 0
                    End If
                Case "c12" : If chkTLTenC12.Checked Then
                        iDem += 1 : sSTT = " " & (iDem + iSoHang0) & ". "
                        oRcC("tentieude") = sSTT & If(chkTLTenC12.Checked AndAlso txtTLTenC12.Text.Trim <> "", txtTLTenC12.Text.Trim & If(txtTLTenC12DV.Text = "", "", " (" & txtTLTenC12DV.Text & ")"), lblC12.Text.Replace(":", ""))
                        oRcC("jaldetro") = 0
                    End If
                Case "c13" : If chkTLTenC13.Checked Then
                        iDem += 1 : sSTT = " " & (iDem + iSoHang0) & ". "
                        oRcC("tentieude") = sSTT & If(chkTLTenC13.Checked AndAlso txtTLTenC13.Text.Trim <> "", txtTLTenC13.Text.Trim & If(txtTLTenC13DV.Text = "", "", " (" & txtTLTenC13DV.Text & ")"), lblC13.Text.Replace(":", ""))
                        oRcC("jaldetro") = 0
                    End If
                Case "c14" : If chkTLTenC14.Checked Then
                        iDem += 1 : sSTT = " " & (iDem + iSoHang0) & ". "
                        oRcC("tentieude") = sSTT & If(chkTLTenC14.Checked AndAlso txtTLTenC14.Text.Trim <> "", txtTLTenC14.Text.Trim & If(txtTLTenC14DV.Text = "", "", " (" & txtTLTenC14DV.Text & ")"), lblC14.Text.Replace(":", ""))
                        oRcC("jaldetro") = 0
                    End If
                Case "c15" : If chkTLTenC15.Checked Then
                        iDem += 1 : sSTT = " " & (iDem + iSoHang0) & ". "
                        oRcC("tentieude") = sSTT & If(chkTLTenC15.Checked AndAlso txtTLTenC15.Text.Trim <> "", txtTLTenC15.Text.Trim & If(txtTLTenC15DV.Text = "", "", " (" & txtTLTenC15DV.Text & ")"), lblC15.Text.Replace(":", ""))
                        oRcC("jaldetro") = 0
                    End If
                Case "c16" : If chkTLTenC16.Checked Then
                        iDem += 1 : sSTT = " " & (iDem + iSoHang0) & ". "
                        oRcC("tentieude") = sSTT & If(chkTLTenC16.Checked AndAlso txtTLTenC16.Text.Trim <> "", txtTLTenC16.Text.Trim & If(txtTLTenC16DV.Text = "", "", " (" & txtTLTenC16DV.Text & ")"), lblC16.Text.Replace(":", ""))
                        oRcC("jaldetro") = 0
                    End If
                Case "c17" : If chkTLTenC17.Checked Then
                        iDem += 1 : sSTT = " " & (iDem + iSoHang0) & ". "
                        oRcC("tentieude") = sSTT & If(chkTLTenC17.Checked AndAlso txtTLTenC17.Text.Trim <> "", txtTLTenC17.Text.Trim & If(txtTLTenC17DV.Text = "", "", " (" & txtTLTenC17DV.Text & ")"), lblC17.Text.Replace(":", ""))
                        oRcC("jaldetro") = 0
                    End If
                Case "c18" : If chkTLTenC18.Checked Then
                        iDem += 1 : sSTT = " " & (iDem + iSoHang0) & ". "
                        oRcC("tentieude") = sSTT & If(chkTLTenC18.Checked AndAlso txtTLTenC18.Text.Trim <> "", txtTLTenC18.Text.Trim & If(txtTLTenC18DV.Text = "", "", " (" & txtTLTenC18DV.Text & ")"), lblC18.Text.Replace(":", ""))
                        oRcC("jaldetro") = 0
                    End If
                Case "c19" : If chkTLTenC19.Checked Then
                        iDem += 1 : sSTT = " " & (iDem + iSoHang0) & ". "
                        oRcC("tentieude") = sSTT & If(chkTLTenC19.Checked AndAlso txtTLTenC19.Text.Trim <> "", txtTLTenC19.Text.Trim & If(txtTLTenC19DV.Text = "", "", " (" & txtTLTenC19DV.Text & ")"), lblC19.Text.Replace(":", ""))
                        oRcC("jaldetro") = 0
                    End If
            End Select
        Next
        ' Counts the rows drawn below the panel height, 13 base rows plus the extra and site rows.
        ' For example, with 2 extra columns and site 48002 the total is 13 + 2 + 2 = 17 rows.
        Dim iTongSoHang As Integer = 13 + iDem + iSoHang1
        Dim nCaoGhiChu As Integer = 0 'Neu = 0 la khong co ghi chu, neu > 0 la co ghi chu
        ' The note row, when enabled, adds exactly one more row height at the bottom of the
        ' bitmap.
        If chkTLHienGhiChu.Checked Then nCaoGhiChu = nCaoDong
#End Region

#Region "THAO TAC TRONG BIEU DO"
        'Tren la phan khai bao cac bien tinh toan bieu do cung nhu cac bien thiet lap lay theo thiet lap
        Dim Anh As New Bitmap(pnHienThi.Width, CInt(pnHienThi.Height + nCaoDong * iTongSoHang + nCaoGhiChu))
        Dim g As Graphics = Graphics.FromImage(Anh)
        g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        g.Clear(Color.White)
        g.DrawRectangle(New Pen(Brushes.Black, 2), New Rectangle(1, 1, Anh.Width - 2, Anh.Height - 2))
        ' NoWrap and NoClip keep each value on one line even when it is wider than its column
        ' cell.
        Dim DinhDang As New StringFormat(StringFormatFlags.NoWrap Or StringFormatFlags.NoFontFallback Or StringFormatFlags.MeasureTrailingSpaces Or StringFormatFlags.NoClip)

        DinhDang.Trimming = StringTrimming.None
        DinhDang.Alignment = StringAlignment.Center
        DinhDang.LineAlignment = StringAlignment.Center
        Dim Font1 As New Font("BaoCao", LocBien(txtTLCoChu.Text, Kieu.EvrofenDuong, 18, "", False))
        Dim PenCham As New Pen(Brushes.Blue, 2)
        ' aTGCham collects the points of the current mach line segment. aDiemCham stores finished
        ' segments, so a break in the line starts a new polyline instead of joining across the
        ' gap. The nhietdo pair works the same way.
        Dim aDiemCham(-1) As Object : Dim aTGCham(-1) As Point
        Dim aDiemNhietDo(-1) As Object : Dim aTGNhietDo(-1) As Point
        Dim iChieuRong0 As Single = 5 ' Do Rong cot cho cac thong tin ben trai
        ' The left column is as wide as the widest measured row title plus 5 px, with a minimum of
        ' 5. The header labels and the chieucao, bmi and SPO2 titles are not measured here.
        iChieuRong0 = Math.Max(iChieuRong0, TextRenderer.MeasureText(sHuyetAp, Font1).Width + 5)
        iChieuRong0 = Math.Max(iChieuRong0, TextRenderer.MeasureText(sCanNang, Font1).Width + 5)
        iChieuRong0 = Math.Max(iChieuRong0, TextRenderer.MeasureText(sNhipTho, Font1).Width + 5)
        For Each oRcC In oDtC_.Rows
            ' jaldetro False marks a ticked extra column. Only those are measured here, drawn per
            ' column and given a title below.
            If Not oRcC("jaldetro") Then
                iChieuRong0 = Math.Max(iChieuRong0, TextRenderer.MeasureText(oRcC("tentieude"), Font1).Width + 5)
            End If
        Next
        Dim iMach_ApSat_NhietDo_Stt As Integer = 0 'Bien xac dinh chi so thu tu cua cac dong huyet ap, can nang, nhip tho, ...
        Dim arrdbgia As Single()
        ' The scale text is split on whitespace after collapsing double spaces once. Each value
        ' becomes one major band of the grid, listed from bottom to top, and the default gives 7
        ' mach bands from 40 to 160.
        Dim sStr0 As String() = LocBien(txtTLMach.Text, Kieu.MangSoThuc, "40 60 80 100 120 140 160", "", False).ToString.Trim.Replace("  ", " ").Split()
        arrdbgia = sStr0.Select(Function(s) CSng(s)).ToArray()
        've truc tung cua nhiet do
        Dim arrdbgia1 As Single()
        Dim sStr1 As String() = LocBien(txtTLNhietDo.Text, Kieu.MangSoThuc, "35 36 37 38 39 40 41", "", False).ToString.Trim.Replace("  ", " ").Split()
        arrdbgia1 = sStr1.Select(Function(s) CSng(s)).ToArray()
        Dim iSoCot As Integer = LocBien(txtTLSoCot.Text, Kieu.EvrofenDuong, 16, "", False)
        Dim iY0 As Single = nCaoDong * 3 ' 3 la 3 dong tieu de dau trang
        ' Pixels per minor grid step, with 10 minor steps per scale value filling the panel height
        ' minus one row. For example, an 800 px panel, 40 px rows and 7 values gives 760 / 70 ≈
        ' 10.86 px.
        Dim iYThangDo As Single = (pnHienThi.Height - nCaoDong) / (arrdbgia.Length * 10)
        ' Column width is the panel width left after the title column, split evenly across iSoCot
        ' columns.
        Dim iXThangDo As Single = (pnHienThi.Width - iChieuRong0) / iSoCot
        ' Vertical offset for the axis labels. With chkTLCanDuoi a label sits just above its major
        ' line, otherwise nine minor steps back, just below the previous major line.
        Dim iY0NhietDo As Integer = If(chkTLCanDuoi.Checked, nCaoDong, iYThangDo * 9) 'So sanh giua bieu do Mach0 va nhietdo0
        Dim iY0Mach As Integer = If(chkTLCanDuoi.Checked, iYThangDo * 10, 0)
        ' iThu counts how many consecutive columns share the current date, so one merged date cell
        ' can span them.
        Dim iThu As Integer = 1


        For iCot As Integer = 0 To iSoCot - 1
            Dim bVeCot As Boolean = True
            ' bVeCot is always True, so this tests whether the column's row has the same calendar
            ' day as the previous row. If so, the divider starts below the date row, leaving the
            ' date cell open, and the run grows. Column 0 always starts a new run, even when the
            ' row before iBatDau has the same day.
            If bVeCot = (iCot > 0 AndAlso oDtDS.Rows.Count > 0 AndAlso (iCot + iBatDau) < oDtDS.Rows.Count AndAlso (iCot + iBatDau) > 0 AndAlso CDate(oDtDS.Rows(iCot + iBatDau)("ngay")).ToString("yyyyMMdd") = CDate(oDtDS.Rows(iCot + iBatDau - 1)("ngay")).ToString("yyyyMMdd")) Then
                g.DrawLine(New Pen(Color.FromArgb(150, 150, 150), 0), iChieuRong0 + iXThangDo * iCot, nCaoDong, iChieuRong0 + iXThangDo * iCot, Anh.Height - nCaoGhiChu)
                iThu += 1 'Bien nay dung de gop cac cot lien tiep cung ngay
            Else
                g.DrawLine(New Pen(Color.FromArgb(150, 150, 150), 0), iChieuRong0 + iXThangDo * iCot, 0, iChieuRong0 + iXThangDo * iCot, Anh.Height - nCaoGhiChu)
            End If
            ' Columns without a data row keep only their divider lines. The date, dots and text
            ' rows are skipped.
            If oDtDS.Rows.Count > 0 AndAlso (iCot + iBatDau) < oDtDS.Rows.Count Then
                Dim oRcTrenBenTrai As DataRow = oDtDS.Rows(iCot + iBatDau)
                ' Reads the signature table prepared for this same row index, which may be
                ' Nothing.
                odtHBAK = odtHBAKs(iCot + iBatDau)
                DinhDang.Alignment = StringAlignment.Center

                ' The date is written only at the end of a same-day run: the last column, the last
                ' data row, or when the next row's day differs. OrElse ensures the next row is
                ' read only when one exists.
                If Not (iCot <> iSoCot - 1 AndAlso iCot + iBatDau <> oDtDS.Rows.Count - 1) OrElse CDate(oRcTrenBenTrai("ngay")).ToString("yyyyMMdd") <> CDate(oDtDS.Rows(iCot + iBatDau + 1)("ngay")).ToString("yyyyMMdd") Then
                    Dim sNgayBenTren As String = CDate(oRcTrenBenTrai("ngay").ToString).ToString("dd/MM")
                    ' The cell reaches back over the whole run. For example, if columns 2 to 4
                    ' share a day, then at iCot 4 with iThu 3 the cell starts at column 2 and is
                    ' three columns wide.
                    g.DrawString(sNgayBenTren, Font1, Brushes.Black, New Rectangle(iChieuRong0 + iXThangDo * iCot - iXThangDo * (iThu - 1), nYDauTrang + nCaoDong * 0, iXThangDo * iThu, nCaoDong * 1), DinhDang)
                    iThu = 1
                End If
                'VE DUONG MACH
                If Not IsNumeric(oRcTrenBenTrai("mach").ToString) Then 'Neu mach khong phai la so thi ghi chu doc theo cot
                    ' A non-numeric mach value is written as text across the whole grid height of
                    ' this column instead of being plotted.
                    Dim iX1 As Integer = iChieuRong0 + iXThangDo * iCot
                    Dim iY1 As Integer = iY0
                    Dim iDaiChieuRong As Integer = iXThangDo
                    Dim iDaiChieuCao As Integer = Math.Min(arrdbgia.Length, arrdbgia1.Length) * 10 * iYThangDo

                    ' Np is the centre of the column cell. OTron has width and height swapped
                    ' around Np, so after the 270° rotation it exactly covers the tall, narrow
                    ' column.
                    Dim Np As New Point(iX1 + iDaiChieuRong / 2, iY1 + iDaiChieuCao / 2) 'Tam cua o ghi chu
                    Dim OTron As New Rectangle(New Point(Np.X - iDaiChieuCao / 2, Np.Y - iDaiChieuRong / 2), New Size(iDaiChieuCao, iDaiChieuRong))
                    Dim m1 As New Matrix()
                    Dim sf1 As New StringFormat() With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center}
                    ' Rotating about Np turns the text to read bottom to top. Far alignment plus
                    ' five trailing spaces keeps it clear of the cell edge.
                    m1.RotateAt(270, Np)
                    g.Transform = m1
                    g.DrawString(oRcTrenBenTrai("mach").ToString & Space(5), New Font(Font1.Name, CSng(Font1.Size * 1.2)), New SolidBrush(nMauMach), CType(OTron, RectangleF), sf1)
                    ' The transform must be reset here, or every later drawing call would also be
                    ' rotated.
                    g.Transform = New Matrix()
                    ' With chkTLNgatMach the current segment is closed and a new one started, so
                    ' the dashed line has a gap at this column. Without it, the line joins the
                    ' neighbouring numeric points across the text.
                    If chkTLNgatMach.Checked Then
                        ReDim Preserve aDiemCham(aDiemCham.Length)
                        aDiemCham(aDiemCham.Length - 1) = aTGCham : ReDim Preserve aTGCham(-1) 'Ngat duong mach tai cot nay
                    End If
                Else
                    ' A value that does not parse falls back to the lowest scale value. The value
                    ' is then clamped to one band below the minimum up to the maximum. With the
                    ' default scale the band is (160 − 40) / 6 = 20, so the range is 20 to 160.
                    dbGia = LocBien(oRcTrenBenTrai("mach").ToString, Kieu.EvrofenDuong, arrdbgia.Min, "", False)
                    If dbGia < arrdbgia.Min - (arrdbgia.Max - arrdbgia.Min) / (arrdbgia.Length - 1) Then
                        dbGia = arrdbgia.Min - (arrdbgia.Max - arrdbgia.Min) / (arrdbgia.Length - 1)
                    End If
                    If dbGia > arrdbgia.Max Then dbGia = arrdbgia.Max
                    ReDim Preserve aTGCham(aTGCham.Length)
                    With aTGCham(aTGCham.Length - 1)
                        .X = iChieuRong0 + iXThangDo * iCot + iXThangDo / 2 - nXDauTrang
                        ' Y counts bands down from the top value. For example, mach 100 on the
                        ' default scale is (160 − 100) / 20 = 3 bands, which is 30 minor steps
                        ' below iY0 + iY0Mach. The mapping assumes evenly spaced scale values.
                        .Y = iY0 + iY0Mach + (arrdbgia.Max - dbGia) / ((arrdbgia.Max - arrdbgia.Min) / (arrdbgia.Length - 1)) * iYThangDo * 10
                        ' The dot's diameter equals one minor grid step, so it grows or shrinks
                        ' with the panel height and the number of scale values.
                        g.FillPie(New SolidBrush(nMauMach), .X - iYThangDo / 2, .Y - iYThangDo / 2, iYThangDo, iYThangDo, 0, 360)
                    End With
                End If

                'VE DUONG NHIET DO
                If Not IsNumeric(oRcTrenBenTrai("nhietdo").ToString) Then 'Neu noi dung khong phai la so ma la chu
                    If chkTLNgatMach.Checked Then
                        ReDim Preserve aDiemNhietDo(aDiemNhietDo.Length)
                        aDiemNhietDo(aDiemNhietDo.Length - 1) = aTGNhietDo
                        ReDim Preserve aTGNhietDo(-1)
                    End If
                Else
                    ' Same clamping as mach, on the nhietdo scale. The default band is (41 − 35) /
                    ' 6 = 1, so the range is 34 to 41.
                    dbGia = LocBien(oRcTrenBenTrai("nhietdo").ToString, Kieu.EvrofenDuong, arrdbgia1.Min, "", False)
                    If dbGia < arrdbgia1.Min - (arrdbgia1.Max - arrdbgia1.Min) / (arrdbgia1.Length - 1) Then
                        dbGia = arrdbgia1.Min - (arrdbgia1.Max - arrdbgia1.Min) / (arrdbgia1.Length - 1)
                    End If
                    If dbGia > arrdbgia1.Max Then dbGia = arrdbgia1.Max
                    ReDim Preserve aTGNhietDo(aTGNhietDo.Length)
                    With aTGNhietDo(aTGNhietDo.Length - 1)
                        .X = iChieuRong0 + iXThangDo * iCot + iXThangDo / 2 + nXDauTrang
                        ' For example, nhietdo 37 on the default scale is (41 − 37) / 1 = 4 bands,
                        ' which is 40 minor steps below the top. Both series share iY0Mach, so a
                        ' given band height means the same value on either axis.
                        .Y = iY0 + iY0Mach + (arrdbgia1.Max - dbGia) / ((arrdbgia1.Max - arrdbgia1.Min) / (arrdbgia1.Length - 1)) * iYThangDo * 10
                        g.FillPie(Brushes.Blue, .X - iYThangDo / 2, .Y - iYThangDo / 2, iYThangDo, iYThangDo, 0, 360)
                    End With
                End If

                ' gio fills header rows 1 and 2 of this column, below the date row.
                g.DrawString(oRcTrenBenTrai("gio").ToString, Font1, Brushes.Black, New Rectangle(iChieuRong0 + iXThangDo * iCot, nYDauTrang + nCaoDong * 1, iXThangDo, nCaoDong * 2), DinhDang)

                'Cac dong huyet ap, can nang, nhip tho, ... ben duoi bieu do
                iMach_ApSat_NhietDo_Stt = 2
                ' The grid runs from row 3 for panel height minus one row, so it ends at panel
                ' height + 2 rows. Text row index 2 is therefore the first row under the grid.
                g.DrawString(oRcTrenBenTrai("huyetap").ToString, Font1, Brushes.Black, New Rectangle(iChieuRong0 + iXThangDo * iCot, nYDauTrang + pnHienThi.Height + nCaoDong * iMach_ApSat_NhietDo_Stt, iXThangDo, nCaoDong * 1), DinhDang)
                iMach_ApSat_NhietDo_Stt += 1
                ' Only cannang depends on chkTLDinhDangSo for BoSoKhongThua formatting. The other
                ' numeric rows always go through it.
                g.DrawString(If(chkTLDinhDangSo.Checked, BoSoKhongThua(oRcTrenBenTrai("cannang").ToString), oRcTrenBenTrai("cannang").ToString), Font1, Brushes.Black, New Rectangle(iChieuRong0 + iXThangDo * iCot, nYDauTrang + pnHienThi.Height + nCaoDong * iMach_ApSat_NhietDo_Stt, iXThangDo, nCaoDong * 1), DinhDang)
                iMach_ApSat_NhietDo_Stt += 1
                g.DrawString(BoSoKhongThua(oRcTrenBenTrai("nhiptho").ToString), Font1, Brushes.Black, New Rectangle(iChieuRong0 + iXThangDo * iCot, nYDauTrang + pnHienThi.Height + nCaoDong * iMach_ApSat_NhietDo_Stt, iXThangDo, nCaoDong * 1), DinhDang)
                ' The site rows here must follow the same order and conditions as the titles drawn
                ' after the loop, or values would sit under the wrong title.
                If ",48002,".Contains($",{sMaCoSoKCB},") Then
                    iMach_ApSat_NhietDo_Stt += 1
                    g.DrawString(BoSoKhongThua(oRcTrenBenTrai("chieucao").ToString), Font1, Brushes.Black, New Rectangle(iChieuRong0 + iXThangDo * iCot, nYDauTrang + pnHienThi.Height + nCaoDong * iMach_ApSat_NhietDo_Stt, iXThangDo, nCaoDong * 1), DinhDang)
                    iMach_ApSat_NhietDo_Stt += 1
                    g.DrawString(BoSoKhongThua(oRcTrenBenTrai("bmi").ToString), Font1, Brushes.Black, New Rectangle(iChieuRong0 + iXThangDo * iCot, nYDauTrang + pnHienThi.Height + nCaoDong * iMach_ApSat_NhietDo_Stt, iXThangDo, nCaoDong * 1), DinhDang)
                End If

                If ",02011,52002,".Contains($",{sMaCoSoKCB},") Then
                    iMach_ApSat_NhietDo_Stt += 1
                    g.DrawString(BoSoKhongThua(oRcTrenBenTrai("spo2").ToString), Font1, Brushes.Black, New Rectangle(iChieuRong0 + iXThangDo * iCot, nYDauTrang + pnHienThi.Height + nCaoDong * iMach_ApSat_NhietDo_Stt, iXThangDo, nCaoDong * 1), DinhDang)
                End If
                'THONG SO THEM TU CAU HINH
                If iDem > 0 Then
                    ' Extra values are read from the oDtDS column named by tencot, in oDtC_ row
                    ' order. The titles loop below uses the same order.
                    For Each oRc_ In oDtC_.Rows
                        If Not oRc_("jaldetro") Then
                            iMach_ApSat_NhietDo_Stt += 1
                            g.DrawString(oRcTrenBenTrai(oRc_("tencot").ToString).ToString, Font1, Brushes.Black, New Rectangle(iChieuRong0 + iXThangDo * iCot, nYDauTrang + pnHienThi.Height + nCaoDong * iMach_ApSat_NhietDo_Stt, iXThangDo, nCaoDong * 1), DinhDang)
                        End If
                    Next
                End If
                ' The signature and tennv start at row 5 + iDem + iSoHang1, the first row after
                ' the last text row. That leaves 8 of the iTongSoHang rows for them.
                If chkTLInTenDieuDuong.Checked Then
                    'Chu ky
                    If odt IsNot Nothing AndAlso odtHBAK IsNot Nothing Then
                        Dim rs As DataRow()
                        ' Only the tt = 1 slot chooses the signature, and its VaiKy is used as the
                        ' key for Rows.Find. Rows.Find requires odtHBAK to have a primary key.
                        rs = odt.Select("tt=1")
                        Dim oRcHBAK1 As DataRow = Nothing
                        If rs.Length <> 0 Then
                            oRcHBAK1 = odtHBAK.Rows.Find(rs(0)("VaiKy").ToString)
                        End If
                        ' The image is drawn 1 px inside the column, 5.8 rows tall.
                        If oRcHBAK1 IsNot Nothing AndAlso oRcHBAK1("AnhChuKy") IsNot Nothing Then HienAnhChuKy(g, oRcHBAK1("AnhChuKy"), iChieuRong0 + iXThangDo * iCot + 1, pnHienThi.Height + nCaoDong * (5 + iDem + iSoHang1), nCaoDong * 5.8, iXThangDo, True)
                    End If
                    'Dieu duong
                    VeTheoGocQuay(g, oRcTrenBenTrai("tennv").ToString, DinhDang, -90, ContentAlignment.BottomRight, Font1, iChieuRong0 + iXThangDo * iCot, pnHienThi.Height + nCaoDong * (5 + iDem + iSoHang1), nCaoDong * 7.8, iXThangDo)
                End If
            End If
        Next
        ' Axis labels align to the bottom of their cell with chkTLCanDuoi and to the top
        ' otherwise, matching the offset chosen in iY0NhietDo.
        DinhDang.LineAlignment = If(chkTLCanDuoi.Checked, StringAlignment.Far, StringAlignment.Near)
        DinhDang.Alignment = StringAlignment.Center

        ' Draws one horizontal line per minor step. The shorter of the two scales limits the
        ' count, so surplus values on the longer scale get no line or label.
        Dim iMax As Integer = Math.Min(arrdbgia.Length, arrdbgia1.Length) * 10
        For iI As Integer = 1 To iMax
            If iI Mod 10 = 0 Then
                ' Major line n (n = iI / 10) is labelled with the n-th value from the top. Mach
                ' goes in the left half of the title column and nhietdo in the right half.
                g.DrawString(arrdbgia(UBound(arrdbgia) - (iI / 10 - 1)), Font1, Brushes.Black, New Rectangle(0, iY0 + iI * iYThangDo - iY0NhietDo, iChieuRong0 / 2, nCaoDong), DinhDang)
                g.DrawString(arrdbgia1(UBound(arrdbgia1) - (iI / 10 - 1)), Font1, Brushes.Black, New Rectangle(iChieuRong0 / 2, iY0 + iI * iYThangDo - iY0NhietDo, iChieuRong0 / 2, nCaoDong), DinhDang)
                If iI = 50 AndAlso chkTLInDamDuoi37.Checked AndAlso chkTLCanDuoi.Checked Then      'DUONG NET DAM THEO NHIET DO 37
                    g.DrawLine(New Pen(Brushes.Black, 0), 0, iY0 + iYThangDo * iI, pnHienThi.Width, iY0 + iYThangDo * iI)
                    g.DrawLine(New Pen(Brushes.Black, 3), iChieuRong0, iY0 + iYThangDo * iI, pnHienThi.Width, iY0 + iYThangDo * iI)
                ElseIf iI = 40 AndAlso chkTLInDamDuoi37.Checked AndAlso Not chkTLCanDuoi.Checked Then
                    g.DrawLine(New Pen(Brushes.Black, 0), 0, iY0 + iYThangDo * iI, pnHienThi.Width, iY0 + iYThangDo * iI)
                    g.DrawLine(New Pen(Brushes.Black, 3), iChieuRong0, iY0 + iYThangDo * iI, pnHienThi.Width, iY0 + iYThangDo * iI)
                Else
                    g.DrawLine(New Pen(Brushes.Black, 0), 0, iY0 + iYThangDo * iI, pnHienThi.Width, iY0 + iYThangDo * iI)
                End If
            Else        'VE CAC DUONG NGANG MAU XAM
                ' Minor lines start at the plotting area, leaving the title column clear.
                g.DrawLine(New Pen(Color.FromArgb(150, 150, 150), 0), iChieuRong0, iY0 + iYThangDo * iI, pnHienThi.Width, iY0 + iYThangDo * iI)
            End If
        Next
        DinhDang.LineAlignment = StringAlignment.Center
        'Ve duong Mach :
        ReDim Preserve aDiemCham(aDiemCham.Length)
        ' Adds the segment still open after the last column so it is drawn too.
        aDiemCham(aDiemCham.Length - 1) = aTGCham
        For Each aTGCham In aDiemCham
            If aTGCham.Length > 0 Then
                PenCham.Color = nMauMach
                PenCham.DashStyle = Drawing2D.DashStyle.Dash
                ' DrawLines needs at least two points. A lone point is duplicated so a
                ' single-reading segment draws without error, leaving only its dot visible.
                If aTGCham.Length = 1 Then
                    ReDim Preserve aTGCham(aTGCham.Length) : aTGCham(aTGCham.Length - 1) = aTGCham(aTGCham.Length - 2)
                End If
                g.DrawLines(PenCham, aTGCham)
            End If
        Next
        ReDim Preserve aDiemNhietDo(aDiemNhietDo.Length)
        aDiemNhietDo(aDiemNhietDo.Length - 1) = aTGNhietDo
        ' The nhietdo segments are drawn the same way as mach, but with a solid blue pen.
        For Each aTGNhietDo In aDiemNhietDo
            If aTGNhietDo.Length > 0 Then
                PenCham.Color = Color.Blue
                PenCham.DashStyle = Drawing2D.DashStyle.Solid
                If aTGNhietDo.Length = 1 Then
                    ReDim Preserve aTGNhietDo(aTGNhietDo.Length) : aTGNhietDo(aTGNhietDo.Length - 1) = aTGNhietDo(aTGNhietDo.Length - 2)
                End If

                g.DrawLines(PenCham, aTGNhietDo)
            End If
        Next
        DinhDang.Alignment = StringAlignment.Center
        ' The date label heads the title column in row 0, and the line below separates the date
        ' row from gio.
        g.DrawString(lblTLNgayThang.Text, Font1, Brushes.Black, New Rectangle(0, nYDauTrang + nCaoDong * 0, iChieuRong0, nCaoDong * 1), DinhDang)
        g.DrawLine(New Pen(Brushes.Black, 0), 0, nCaoDong * 1, pnHienThi.Width, nCaoDong * 1)

        ' The mach name and unit fill rows 1 and 2 of the left half of the title column, beside
        ' the gio cells.
        g.DrawString(lblTLMach.Text, Font1, Brushes.Black, New Rectangle(0, nYDauTrang + nCaoDong * 1, iChieuRong0 / 2, nCaoDong * 1), DinhDang)
        g.DrawString(lblTLMachDV.Text, Font1, Brushes.Black, New Rectangle(0, nYDauTrang + nCaoDong * 2, iChieuRong0 / 2, nCaoDong * 1), DinhDang) 'MACH

        ' This line at row 3 is the top edge of the grid.
        g.DrawLine(New Pen(Brushes.Black, 0), 0, nCaoDong * 3, pnHienThi.Width, nCaoDong * 3)

        g.DrawString(lblTLNhietDo.Text, Font1, Brushes.Black, New Rectangle(iChieuRong0 / 2, nYDauTrang + nCaoDong * 1, iChieuRong0 / 2, nCaoDong * 1), DinhDang)
        g.DrawString(lblTLNhietDoDV.Text, Font1, Brushes.Black, New Rectangle(iChieuRong0 / 2, nYDauTrang + nCaoDong * 2, iChieuRong0 / 2, nCaoDong * 1), DinhDang) ' NHIET DO
        ' The vertical divider splits the mach and nhietdo halves of the title column from the
        ' header down to the bottom of the grid.
        g.DrawLine(New Pen(Brushes.Black, 0), iChieuRong0 / 2, nCaoDong * 1, iChieuRong0 / 2, pnHienThi.Height + nCaoDong * 2) 'Chia doi cot tieu de mach / nhiet do

        'Ghi cac tieu de dau dong
        DinhDang.Alignment = StringAlignment.Near
        ' Titles restart at row index 2, matching the value rows drawn per column. Each later
        ' title gets a separator line above it.
        iMach_ApSat_NhietDo_Stt = 2
        g.DrawString(sHuyetAp, Font1, Brushes.Black, New Rectangle(0, nYDauTrang + pnHienThi.Height + nCaoDong * iMach_ApSat_NhietDo_Stt, iChieuRong0, nCaoDong * 1), DinhDang)
        iMach_ApSat_NhietDo_Stt += 1
        g.DrawLine(New Pen(Brushes.Black, 0), 0, pnHienThi.Height + nCaoDong * iMach_ApSat_NhietDo_Stt, pnHienThi.Width, pnHienThi.Height + nCaoDong * iMach_ApSat_NhietDo_Stt)
        g.DrawString(sCanNang, Font1, Brushes.Black, New Rectangle(0, nYDauTrang + pnHienThi.Height + nCaoDong * iMach_ApSat_NhietDo_Stt, iChieuRong0, nCaoDong * 1), DinhDang)
        iMach_ApSat_NhietDo_Stt += 1
        g.DrawLine(New Pen(Brushes.Black, 0), 0, pnHienThi.Height + nCaoDong * iMach_ApSat_NhietDo_Stt, pnHienThi.Width, pnHienThi.Height + nCaoDong * iMach_ApSat_NhietDo_Stt)
        g.DrawString(sNhipTho, Font1, Brushes.Black, New Rectangle(0, nYDauTrang + pnHienThi.Height + nCaoDong * iMach_ApSat_NhietDo_Stt, iChieuRong0, nCaoDong * 1), DinhDang)
        If ",48002,".Contains($",{sMaCoSoKCB},") Then
            iMach_ApSat_NhietDo_Stt += 1
            g.DrawLine(New Pen(Brushes.Black, 0), 0, pnHienThi.Height + nCaoDong * iMach_ApSat_NhietDo_Stt, pnHienThi.Width, pnHienThi.Height + nCaoDong * iMach_ApSat_NhietDo_Stt)
            g.DrawString(sChieuCao, Font1, Brushes.Black, New Rectangle(0, nYDauTrang + pnHienThi.Height + nCaoDong * iMach_ApSat_NhietDo_Stt, iChieuRong0, nCaoDong * 1), DinhDang)
            iMach_ApSat_NhietDo_Stt += 1
            g.DrawLine(New Pen(Brushes.Black, 0), 0, pnHienThi.Height + nCaoDong * iMach_ApSat_NhietDo_Stt, pnHienThi.Width, pnHienThi.Height + nCaoDong * iMach_ApSat_NhietDo_Stt)
            g.DrawString(sBMI, Font1, Brushes.Black, New Rectangle(0, nYDauTrang + pnHienThi.Height + nCaoDong * iMach_ApSat_NhietDo_Stt, iChieuRong0, nCaoDong * 1), DinhDang)
        End If
        If ",02011,52002,".Contains($",{sMaCoSoKCB},") Then
            iMach_ApSat_NhietDo_Stt += 1
            g.DrawLine(New Pen(Brushes.Black, 0), 0, pnHienThi.Height + nCaoDong * iMach_ApSat_NhietDo_Stt, pnHienThi.Width, pnHienThi.Height + nCaoDong * iMach_ApSat_NhietDo_Stt)
            ' This title is fixed text.
            g.DrawString("4.SPO2", Font1, Brushes.Black, New Rectangle(0, nYDauTrang + pnHienThi.Height + nCaoDong * iMach_ApSat_NhietDo_Stt, iChieuRong0, nCaoDong * 1), DinhDang)
        End If
        If iDem > 0 Then
            For Each oRc_ In oDtC_.Rows
                ' Extra titles follow in oDtC_ order, and only for ticked columns, so they line up
                ' with the values drawn per column.
                If Not oRc_("jaldetro") Then
                    iMach_ApSat_NhietDo_Stt += 1
                    g.DrawLine(New Pen(Brushes.Black, 0), 0, pnHienThi.Height + nCaoDong * iMach_ApSat_NhietDo_Stt, pnHienThi.Width, pnHienThi.Height + nCaoDong * iMach_ApSat_NhietDo_Stt)
                    g.DrawString(oRc_("tentieude").ToString, Font1, Brushes.Black, New Rectangle(0, nYDauTrang + pnHienThi.Height + nCaoDong * iMach_ApSat_NhietDo_Stt, iChieuRong0, nCaoDong * 1), DinhDang)
                End If
            Next
        End If

        ' Closes the last text row.
        g.DrawLine(New Pen(Brushes.Black, 0), 0, pnHienThi.Height + nCaoDong * (iMach_ApSat_NhietDo_Stt + 1), pnHienThi.Width, pnHienThi.Height + nCaoDong * (iMach_ApSat_NhietDo_Stt + 1))
        DinhDang.Alignment = StringAlignment.Center
        ' The result is used only as the height, in rows, of the two label cells below. Their text
        ' is centred vertically within that height.
        iMach_ApSat_NhietDo_Stt = (iMach_ApSat_NhietDo_Stt + iDem + 1)

        ' Both label cells start in the left column at rows 4 and 5 and use the centred format set
        ' just above.
        g.DrawString(lblTLDieuDuong.Text, Font1, Brushes.Black, New Rectangle(0, pnHienThi.Height + nCaoDong * 4, iChieuRong0, nCaoDong * iMach_ApSat_NhietDo_Stt), DinhDang)
        g.DrawString(lblTLKyTen.Text, Font1, Brushes.Black, New Rectangle(0, pnHienThi.Height + nCaoDong * 5, iChieuRong0, nCaoDong * iMach_ApSat_NhietDo_Stt), DinhDang)
        ' The note row is row index iTongSoHang, the extra row added to the bitmap height, and is
        ' written left-aligned across the full width.
        If nCaoGhiChu <> 0 Then        'VE GHI CHU
            DinhDang.Alignment = StringAlignment.Near
            g.DrawLine(New Pen(Brushes.Black, 0), 0, pnHienThi.Height + nCaoDong * iTongSoHang, pnHienThi.Width, pnHienThi.Height + nCaoDong * iTongSoHang) 'Duong ke tren phan ghi chu
            g.DrawString(lblTLGhiChu.Text, Font1, Brushes.Black, New Rectangle(0, nYDauTrang + pnHienThi.Height + nCaoDong * iTongSoHang, pnHienThi.Width, nCaoDong), DinhDang)
        End If
        PenCham.Dispose()
        Font1.Dispose()
        DinhDang.Dispose()
        g.Dispose()
        ' Clears bInNgang and hands the bitmap to SetAnh before returning it. Anh is not disposed
        ' here because the caller receives it.
        bInNgang = False
        SetAnh(Anh)
        Return Anh
#End Region
    End Function

End Class

Partial Public Class frmPhieuTheoDoiCNS
    Inherits Form

    ''' <summary>
    ''' Template 2 (large table): the print settings' rows as a table, one column per row of oDtDS from
    ''' iBatDau (txtTLSoCot columns): date (same-day columns merged), hour, the readings, then the care notes
    ''' (group 0 of oDtTD) of the page, one row per note with "x" where a column holds it, and the nurse's
    ''' name. The bitmap goes to SetAnh and is returned.
    ''' </summary>
    Private Function VeBieuDo2(ByVal iBatDau As Integer, ByVal oDtDS As DataTable, ByVal oDtTD As DataTable) As Bitmap
        Dim nCaoDong As Single = LocBien(txtTLCaoDong.Text, Kieu.EvrofenDuong, 40, "", False)
        Dim iSoCot As Integer = LocBien(txtTLSoCot.Text, Kieu.EvrofenDuong, 16, "", False)
        Dim oFont As New Font("BaoCao", CSng(LocBien(txtTLCoChu.Text, Kieu.EvrofenDuong, 18, "", False)))
        Dim sCot As String() = {"gio", "mach", "nhietdo", "huyetap", "nhiptho", "cannang", "spo2"}
        Dim sNhan As New List(Of String) From {lblTLNgayThang.Text, lblTLGio.Text, lblTLMach.Text & " (" & lblTLMachDV.Text & ")",
            lblTLNhietDo.Text & " (" & lblTLNhietDoDV.Text & ")", lblTLHuyetAp.Text, lblNhipTho.Text.Replace(":", ""), lblCanNang.Text.Replace(":", ""), lblTLSPO2.Text}
        ' The care notes of the page's columns, each note once, in the order first met.
        Dim oDtGC As New DataTable
        oDtGC.Columns.Add("maghichu") : oDtGC.Columns.Add("tenghichu")
        ' Limits the scan to the rows this page actually shows; if iBatDau is at or past the end
        ' of oDtDS, the count is zero or negative and no note is collected.
        For iCot As Integer = 0 To Math.Min(iSoCot, oDtDS.Rows.Count - iBatDau) - 1
            For Each r As DataRow In oDtTD.Select("manhomtheodoi = 0 AND maghichu IS NOT NULL AND matheodoi = " & oDtDS.Rows(iBatDau + iCot)("matheodoi"))
                ' Each note is added only if its code is not already in oDtGC, so a note met in
                ' several columns still gets one row.
                If oDtGC.Select("maghichu = '" & r("maghichu").ToString & "'").Length = 0 Then oDtGC.Rows.Add(r("maghichu"), r("tenghichu"))
            Next
        Next
        sNhan.Add(lblTLTheoDoiChamSoc.Text)
        ' The eight fixed labels plus the heading make sNhan.Count 9 here, so the first note row
        ' is row 9 and note i sits at row iDongGC + i.
        Dim iDongGC As Integer = sNhan.Count
        For Each r As DataRow In oDtGC.Rows : sNhan.Add("  " & r("tenghichu").ToString) : Next
        sNhan.Add(lblTLDieuDuong2.Text)

        ' The label column is as wide as the widest label, plus 10 pixels of padding.
        Dim iRongNhan As Integer = sNhan.Max(Function(s) TextRenderer.MeasureText(s, oFont).Width) + 10
        ' Columns are at least 1.5 times the row height and always wide enough for "00:00"; for
        ' example, a row height of 40 gives at least 60.
        Dim iRongCot As Integer = Math.Max(CInt(nCaoDong * 1.5), TextRenderer.MeasureText("00:00", oFont).Width + 10)
        ' The extra 2 pixels in each direction leave room for the 2-pixel outer border drawn at
        ' the end.
        Dim oBmp As New Bitmap(iRongNhan + iRongCot * iSoCot + 2, CInt(nCaoDong * sNhan.Count) + 2)
        Dim g As Graphics = Graphics.FromImage(oBmp)
        g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        g.Clear(Color.White)
        Dim oTrai As New StringFormat With {.LineAlignment = StringAlignment.Center}
        Dim oGiua As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter}
        For i As Integer = 0 To sNhan.Count - 1
            g.DrawString(sNhan(i), oFont, Brushes.Black, New RectangleF(2, nCaoDong * i, iRongNhan, nCaoDong), oTrai)
            g.DrawLine(Pens.Black, 0, nCaoDong * i, oBmp.Width, nCaoDong * i)
        Next
        g.DrawLine(Pens.Black, iRongNhan, 0, iRongNhan, oBmp.Height)
        Dim iCotDauNgay As Integer = 0
        ' All iSoCot columns are drawn even when the data runs out, so a short last page still
        ' shows an empty grid.
        For iCot As Integer = 0 To iSoCot - 1
            Dim x As Single = iRongNhan + iRongCot * iCot
            Dim iDong As Integer = iCot + iBatDau
            ' The comparison only runs for a column after the first and inside the data, so the
            ' first column and the empty columns always start a new date cell.
            Dim bCungNgay As Boolean = iCot > 0 AndAlso iDong < oDtDS.Rows.Count AndAlso CDate(oDtDS.Rows(iDong)("ngay")).Date = CDate(oDtDS.Rows(iDong - 1)("ngay")).Date
            ' A column of the same day as the one before leaves the date cell open.
            g.DrawLine(Pens.Black, x, If(bCungNgay, nCaoDong, 0), x, oBmp.Height)
            ' iCotDauNgay holds the first column of the current day run, which is where the merged
            ' date cell begins.
            If Not bCungNgay Then iCotDauNgay = iCot
            If iDong >= oDtDS.Rows.Count Then Continue For
            Dim oDr As DataRow = oDtDS.Rows(iDong)
            ' The date is written once, at the last column of a day run: at the page's last
            ' column, at the last data row, or before a change of day. If columns 2 to 4 share a
            ' day, it is drawn at column 4, starting at column 2 and spanning three column widths.
            If iCot = iSoCot - 1 OrElse iDong = oDtDS.Rows.Count - 1 OrElse CDate(oDtDS.Rows(iDong + 1)("ngay")).Date <> CDate(oDr("ngay")).Date Then
                g.DrawString(CDate(oDr("ngay")).ToString("dd/MM"), oFont, Brushes.Black, New RectangleF(iRongNhan + iRongCot * iCotDauNgay, 0, iRongCot * (iCot - iCotDauNgay + 1), nCaoDong), oGiua)
            End If
            ' sCot(i) fills row i + 1 because row 0 is the date, so sCot must keep the same order
            ' as the labels in sNhan.
            For i As Integer = 0 To sCot.Length - 1
                ' A reading whose column is absent from oDtDS leaves its cell blank.
                If oDtDS.Columns.Contains(sCot(i)) Then g.DrawString(BoSoKhongThua(oDr(sCot(i)).ToString), oFont, Brushes.Black, New RectangleF(x, nCaoDong * (i + 1), iRongCot, nCaoDong), oGiua)
            Next
            For i As Integer = 0 To oDtGC.Rows.Count - 1
                If oDtTD.Select("manhomtheodoi = 0 AND matheodoi = " & oDr("matheodoi") & " AND maghichu = " & oDtGC.Rows(i)("maghichu").ToString).Length > 0 Then
                    g.DrawString("x", oFont, Brushes.Black, New RectangleF(x, nCaoDong * (iDongGC + i), iRongCot, nCaoDong), oGiua)
                End If
            Next
            ' The nurse's name always goes in the last row, below the notes.
            g.DrawString(oDr("tennv").ToString, oFont, Brushes.Black, New RectangleF(x, nCaoDong * (sNhan.Count - 1), iRongCot, nCaoDong), oGiua)
        Next
        g.DrawRectangle(New Pen(Brushes.Black, 2), New Rectangle(1, 1, oBmp.Width - 2, oBmp.Height - 2))
        g.Dispose()
        SetAnh(oBmp)
        Return oBmp
    End Function
End Class

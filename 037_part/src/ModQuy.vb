' Builds a printable monthly bed-day tracking report. nap1thang calls a stored procedure for
' per-patient, per-day marks, adds a totals row, prices each patient's bed days, inserts bed-name
' group headers and lays the table into a clsPrint object block by block. NapTieuDeTrang is the
' shared helper that writes text, fonts, colours and alignment into the cells of one laid-out row.
' NapTrangIn must size the pages before the page loop runs, and each NapCotIn call must create a
' block's rows before NapTieuDeTrang fills them.
Imports LrComponents
Imports LrSystemCore
Imports LrSystemCore.clsPrint
Imports System.Data.SqlClient
Imports System.Linq

Module ModQuy
    ''' <summary>
    ''' Returns Nothing when the stored procedure fails. Otherwise it returns the filled print
    ''' object, which may be the one already attached to an open form of the same name. sMaKcb_
    ''' filters the query, while makcb only changes the page titles and how many title rows there
    ''' are.
    ''' </summary>
    Public Function nap1thang(btn As Button, sMaKcb_ As String, thang As Integer, nam As Integer, Optional ngaybatdau As String = Nothing, Optional ngayketthuc As String = Nothing, Optional makcb As String = "") As clsPrint
        ' The range starts on day 1 at 00:00 and ends on the last day at 23:59. Each end is
        ' clamped inward: a later ngaybatdau replaces the start and an earlier ngayketthuc
        ' replaces the end, so the range never reaches outside the month.
        Dim tungay As String = "01/" & thang & "/" & nam & " 00:00"
        If Not IsNothing(ngaybatdau) AndAlso CDate(tungay) < CDate(ngaybatdau) Then tungay = ngaybatdau
        Dim tungay2 As String = System.DateTime.DaysInMonth(nam, thang) & "/" & thang & "/" & nam & " 23:59"
        If Not IsNothing(ngayketthuc) AndAlso CDate(tungay2) > CDate(ngayketthuc) Then tungay2 = CDate(ngayketthuc).ToString("dd/MM/yyyy HH:mm")
        Dim sLoi As String = ""
        Dim ds As DataSet = duLieuLamViec_.StoredToDataset("sptonghopngaygiuong", sLoi, "tungay", SqlDbType.DateTime, tungay, "denngay", SqlDbType.DateTime, tungay2, "makcb", SqlDbType.NVarChar, sMaKcb_)
        If ds Is Nothing OrElse sLoi <> "" Then
            ThongBao.Hien("Có lỗi khi lấy dữ liệu tổng hợp ngày giường" & vbCrLf & sLoi)
            Return Nothing
        End If

        ' Removing "sx" from every table keeps the column positions of table 0 and table 2
        ' aligned, and the cost loop below reads both tables by the same index j.
        With ds.Tables(0)
            .Columns.Remove("sx")
        End With
        With ds.Tables(1)
            .Columns.Remove("sx")
        End With
        With ds.Tables(2)
            .Columns.Remove("sx")
        End With

        'Xử lý table
        Dim tbl As DataTable = ds.Tables(0)
        ' Added with no type, so these columns hold strings. Their four positions come after every
        ' column returned by the procedure.
        tbl.Columns.Add("TongNgayNam")
        tbl.Columns.Add("GiaGiuong")
        tbl.Columns.Add("TienBH")
        tbl.Columns.Add("TienBN")

        Dim row As DataRow
        ' The totals row counts, for each column whose name parses as a date, how many rows hold
        ' "x" or "X". Its null magiuong and empty makcb keep it out of pricing below, and the
        ' grouping and printing steps treat it as the last row.
        If tbl.Rows.Count > 0 Then
            'tính tổng người theo từng ngày
            row = tbl.NewRow
            For Each col As DataColumn In tbl.Columns
                If IsDate(col.ColumnName) Then
                    Dim culy As Integer = 0
                    For Each r As DataRow In tbl.Rows
                        If r(col.ColumnName).ToString.ToLower = "x" Then culy += 1
                    Next
                    If culy > 0 Then row(col.ColumnName) = culy
                End If
            Next
            row("magiuong") = DBNull.Value
            row("tengiuong") = "Tổng"
            tbl.Rows.Add(row)
            tbl.AcceptChanges()
        End If


        'Tính toán
        For i As Integer = 0 To tbl.Rows.Count - 1
            ' Only rows with a non-empty makcb other than "1" are priced, so the totals row is
            ' skipped.
            If Not String.IsNullOrEmpty(tbl.Rows(i)("makcb").ToString) AndAlso tbl.Rows(i)("makcb").ToString <> "1" Then
                Dim tongngay As Decimal = 0

                ' Sums day weights from column 8 onward. For each non-blank cell it reads the same
                ' column position from the table-2 row with the same magiuong and tengiuong, with
                ' dots changed to commas before the implicit conversion to Decimal. If no such row
                ' exists, indexing (0) throws. The upper bound reaches the TongNgayNam column,
                ' which is still blank at this point and adds 0.
                For j As Integer = 8 To tbl.Columns.Count - 4
                    tongngay += If(String.IsNullOrWhiteSpace(tbl.Rows(i)(j).ToString), 0, ds.Tables(2).Select("magiuong='" & tbl.Rows(i)("magiuong").ToString & "' And tengiuong='" & tbl.Rows(i)("tengiuong").ToString & "'")(0)(j).ToString.Replace(".", ","))
                Next
                tbl.Rows(i)("TongNgayNam") = tongngay
                ' Takes the latest giadichvu for the row's mahh and madoituong that applies on or
                ' before the range end, or 0 if there is none. Example: 3 days at 200000 gives
                ' 600000.
                Dim giagiuong As Decimal = tongngay * LayBangDL("Select IsNull((Select Top 1 giadichvu From giadichvutheongay Where mahh=" & IsNullOrEmpty(tbl.Rows(i)("mahh"), 0) & " And madoituong=" & IsNullOrEmpty(tbl.Rows(i)("madoituong"), 0) & " And ngayapdung<=N'" & tungay2 & "' Order By ngayapdung Desc),0)").Rows(0)(0)
                Dim pthuong As Decimal = 0
                ' Any failure while reading pthuong leaves it at 0, so the whole amount goes to
                ' the patient.
                Try
                    pthuong = LayBangDL("Select IsNull((Select pthuong From thanhtoanrv b1(Nolock) Where b1.makcb=N'" & tbl.Rows(i)("makcb").ToString.Replace("'", "''") & "'),0)").Rows(0)(0)
                Catch ex As Exception
                End Try
                ' pthuong is a percentage. With 80 and 600000, TienBH is 480000 and TienBN is
                ' 120000.
                Dim tienbh As Decimal = (pthuong * giagiuong) / 100
                tbl.Rows(i)("GiaGiuong") = FormatNumber(giagiuong)
                tbl.Rows(i)("TienBH") = FormatNumber(tienbh)
                tbl.Rows(i)("TienBN") = FormatNumber(giagiuong - tienbh)
            End If
        Next

        'Sắp xếp lại dòng và xoá trắng
        Dim jchot As Integer = tbl.Rows.Count - 2
        Dim somoithem As Integer = 0
        For J As Integer = 0 To jchot
            If J = 0 OrElse tbl.Rows(J + somoithem)("TenGiuong").ToString <> tbl.Rows(J + somoithem - 1)("TenGiuong").ToString Then
                '=> Thêm mới
                Dim row1 As DataRow = tbl.NewRow
                row1("TenGiuong") = tbl.Rows(J + somoithem)("TenGiuong")
                ' Header rows have only TenGiuong set. Their empty magiuong is what the printing
                ' loop uses to recognise them.
                tbl.Rows.InsertAt(row1, J + somoithem)
                somoithem += 1
            End If
        Next

        'Xoá các ô trắng
        For i As Integer = 0 To tbl.Rows.Count - 1
            For j As Integer = 0 To tbl.Columns.Count - 1
                ' Zero counts and zero amounts are shown as empty cells.
                If tbl.Rows(i)(j).ToString = "0" OrElse tbl.Rows(i)(j).ToString = "0.00" Then tbl.Rows(i)(j) = ""
            Next
        Next

        ' The print layout has 3 leading columns (name, KCB code, card number), one column per day
        ' and 5 trailing columns (total, bed charge, insurer part, patient part, confirmation).
        Dim cotthanhtoan As Integer = System.DateTime.DaysInMonth(CDate(tungay).Year, CDate(tungay).Month) + 8

        Dim objprint As New clsPrint("bangtheodoigiuongbenh-" & thang & "-" & nam, btn, "TDGB tháng " & thang & " năm " & nam)
        ' Reuses the print object stored in the Tag of an already open form with the same name.
        If Application.OpenForms(objprint.Name) IsNot Nothing Then objprint = Application.OpenForms(objprint.Name).Tag
        ' The first argument, 3 or 5, is the number of page-title rows, and it matches the title
        ' rows filled below in each case. The 2 is the number of table-header rows, TDB0(0) and
        ' TDB0(1).
        objprint.NapTrangIn(If(makcb.Length > 0, 3, 5), 2, tbl.Rows.Count, 5, cotthanhtoan, System.Drawing.Printing.PaperKind.A4, True, 15, 15, 10, 10, 6, 1, 0, 0, 80, 150, TypeLoad.TrangDau, True, TypeLoad.TrangCuoi, False)

        Dim widthcot(cotthanhtoan - 1) As Decimal
        Dim tencot(cotthanhtoan - 1) As String
        Dim traiphai(cotthanhtoan - 1) As String

        ' The KCB code and card columns get width 0 and are hidden. The fixed widths (30 + 17 +
        ' 14×3 + 11) total 100, which the day-column formula subtracts.
        widthcot(0) = 30
        widthcot(1) = 0
        widthcot(2) = 0

        widthcot(widthcot.Length - 1) = 17
        widthcot(widthcot.Length - 2) = 14
        widthcot(widthcot.Length - 3) = 14
        widthcot(widthcot.Length - 4) = 14
        widthcot(widthcot.Length - 5) = 11

        ' tencot is the first header line and traiphai the second. Pairs such as "Tổng"/"số" and
        ' "Tiền"/"giường" read as one caption split across the two lines, and "Trong đó" is later
        ' widened over the BHTT and BNTT columns.
        tencot(0) = "Họ tên"
        tencot(1) = "Mã KCB"
        tencot(2) = "Số thẻ"
        tencot(3) = "Ngày trong tháng"
        tencot(tencot.Length - 1) = "Xác nhận"
        tencot(tencot.Length - 3) = "Trong đó"
        tencot(tencot.Length - 4) = "Tiền"
        tencot(tencot.Length - 5) = "Tổng"

        traiphai(0) = "Bệnh nhân"
        traiphai(tencot.Length - 1) = "Người bệnh"
        traiphai(tencot.Length - 2) = "BNTT"
        traiphai(tencot.Length - 3) = "BHTT"
        traiphai(tencot.Length - 4) = "giường"
        traiphai(tencot.Length - 5) = "số"

        For icot As Integer = 3 To widthcot.Length - 6
            ' The remaining inner width is shared equally among the days. Example: with RongTrong
            ' 400 and 30 days, each day column is 10 wide. The second header line carries the day
            ' number, icot - 2, so index 3 shows "1".
            widthcot(icot) = (objprint.RongTrong - 100) / System.DateTime.DaysInMonth(nam, thang)
            traiphai(icot) = (icot - 2).ToString
        Next

        'TDT: tieu de trang
        'TDB: tieu de bang
        'ND: noi dung
        Dim leTren As Double = 0
        ' tt_rowcuoi is the table row where the current block starts. stt numbers the bed-name
        ' groups across all pages.
        Dim tt_rowcuoi As Integer = 0
        Dim stt As Integer = 1

        For itrang As Integer = 0 To UBound(objprint.P)
            For ixe As Integer = 0 To UBound(objprint.P(itrang).P)

                leTren = objprint.LeTren
                If objprint.P(itrang).P(ixe).TDT IsNot Nothing AndAlso objprint.P(itrang).P(ixe).TDT.Length > 0 Then
                    'Lap tieu de
                    objprint.NapCotIn(itrang, ixe, IsND.TieuDeTrang, 1, objprint.LeTrai, objprint.P(itrang).TDT, leTren, "Times new roman", 10, FontStyle.Regular, ContentAlignment.MiddleCenter, False, {CDec(objprint.RongTrong)})

                    'Chuan bi du lieu
                    leTren = objprint.P(itrang).P(ixe).TDT(objprint.P(itrang).P(ixe).TDT.Length - 1).C(0).Y + objprint.P(itrang).P(ixe).TDT(objprint.P(itrang).P(ixe).TDT.Length - 1).C(0).Cao

                    NapTieuDeTrang(objprint.P(itrang).P(ixe).TDT(0), {"Bảng theo dõi điều trị nội trú".ToUpper}, {New Font("Times new roman", 14, FontStyle.Bold)})

                    NapTieuDeTrang(objprint.P(itrang).P(ixe).TDT(1), {"Từ  ngày: " & tungay & " đến ngày: " & tungay2}, {New Font("Times new roman", 12, FontStyle.Italic)})
                    If makcb.Length > 0 Then
                        NapTieuDeTrang(objprint.P(itrang).P(ixe).TDT(2), {"Mã KCB: " & makcb}, {New Font("Times new roman", 12, FontStyle.Regular)})
                    Else
                        NapTieuDeTrang(objprint.P(itrang).P(ixe).TDT(2), {"Không xác định khoa"}, {New Font("Times new roman", 12, FontStyle.Regular)})

                        NapTieuDeTrang(objprint.P(itrang).P(ixe).TDT(3), {"Không xác định phòng"}, {New Font("Times new roman", 12, FontStyle.Regular)})

                        NapTieuDeTrang(objprint.P(itrang).P(ixe).TDT(4), {"Không xác định giường"}, {New Font("Times new roman", 12, FontStyle.Regular)})
                    End If

                End If

                If objprint.P(itrang).P(ixe).TDB0 IsNot Nothing AndAlso objprint.P(itrang).P(ixe).TDB0.Length > 0 Then
                    'Lap tieu de bang
                    objprint.NapCotIn(itrang, ixe, IsND.TieuDeBang0, cotthanhtoan, objprint.LeTrai, objprint.P(itrang).TDB0, leTren, "Times new roman", 10, FontStyle.Regular, ContentAlignment.MiddleCenter, True, widthcot)

                    'them cai lap tieu de
                    NapTieuDeTrang(objprint.P(itrang).P(ixe).TDB0(0), tencot)
                    ' Merges the "Ngày trong tháng" caption over every day column. The loop hides
                    ' the vertical lines of the day cells after the first and adds their widths to
                    ' column 3.
                    For IcolumnSTT As Integer = 4 To objprint.P(itrang).P(ixe).TDB0(0).C.Length - 6
                        objprint.P(itrang).P(ixe).TDB0(0).C(IcolumnSTT).LineY1 = False
                        objprint.P(itrang).P(ixe).TDB0(0).C(IcolumnSTT).LineY2 = False

                        objprint.P(itrang).P(ixe).TDB0(0).C(3).Rong += objprint.CoLumnWidth(IsND.NoiDungBang, objprint.P(itrang).P(ixe).TDB0(0).C(IcolumnSTT).Rong, itrang, ixe, 0, "Column" & IcolumnSTT.ToString, objprint.P(itrang).P(ixe).TDB0(0).C(IcolumnSTT).Rieng)
                    Next
                    NapTieuDeTrang(objprint.P(itrang).P(ixe).TDB0(1), traiphai)
                    ' Removing the line between the two header rows makes the name, code and card
                    ' captions read as single two-line cells.
                    For iRemoveLine As Integer = 0 To 2
                        objprint.P(itrang).P(ixe).TDB0(0).C(iRemoveLine).LineX2 = False
                        objprint.P(itrang).P(ixe).TDB0(1).C(iRemoveLine).LineX1 = False
                    Next

                    ' From the right: the confirmation column is joined across both header rows,
                    ' "Trong đó" absorbs the BNTT column's width, and the bed-charge and total
                    ' columns are joined vertically.
                    Dim x As Integer = objprint.P(itrang).P(ixe).TDB0(0).C.Length
                    x -= 1
                    objprint.P(itrang).P(ixe).TDB0(0).C(x).LineX2 = False
                    objprint.P(itrang).P(ixe).TDB0(1).C(x).LineX1 = False
                    x -= 1
                    objprint.P(itrang).P(ixe).TDB0(0).C(x).LineY1 = False

                    x -= 1
                    objprint.P(itrang).P(ixe).TDB0(0).C(x).Rong += objprint.CoLumnWidth(IsND.NoiDungBang, objprint.P(itrang).P(ixe).TDB0(0).C(x + 1).Rong, itrang, ixe, 0, "Column" & (x + 1).ToString, objprint.P(itrang).P(ixe).TDB0(0).C(x + 1).Rieng)
                    x -= 1
                    objprint.P(itrang).P(ixe).TDB0(0).C(x).LineX2 = False
                    objprint.P(itrang).P(ixe).TDB0(1).C(x).LineX1 = False
                    x -= 1
                    objprint.P(itrang).P(ixe).TDB0(0).C(x).LineX2 = False
                    objprint.P(itrang).P(ixe).TDB0(1).C(x).LineX1 = False

                    For icot As Integer = 3 To objprint.P(itrang).P(ixe).TDB0(0).C.Length - 6
                        objprint.P(itrang).P(ixe).TDB0(0).C(icot).LineY1 = False
                        objprint.P(itrang).P(ixe).TDB0(0).C(icot).LineY2 = False
                    Next
                End If

                ' Content starts below the last table-header row.
                leTren = objprint.P(itrang).P(ixe).TDB0(objprint.P(itrang).P(ixe).TDB0.Length - 1).C(0).Y + objprint.P(itrang).P(ixe).TDB0(objprint.P(itrang).P(ixe).TDB0.Length - 1).C(0).Cao
                'PRINT
                objprint.NapCotIn(itrang, ixe, IsND.NoiDungBang, cotthanhtoan, objprint.LeTrai, objprint.P(itrang).ND0, leTren, "Times new roman", 10, FontStyle.Regular, ContentAlignment.MiddleCenter, True, widthcot)

                For irow As Integer = 0 To objprint.P(itrang).P(ixe).ND0.Length - 1
                    ' The index runs on across blocks through tt_rowcuoi. It relies on NapTrangIn
                    ' having handed out tbl.Rows.Count content rows in table order.
                    Dim rowDTSource As Integer = irow + tt_rowcuoi
                    ' A group header is a row with an empty magiuong that is not the totals row.
                    ' It prints a Roman-numbered bold bed name and merges the whole row into
                    ' column 0. A solid top line is drawn on this row and on the next one.
                    If String.IsNullOrEmpty(tbl.Rows(rowDTSource)("magiuong").ToString) AndAlso rowDTSource < tbl.Rows.Count - 1 Then
                        NapTieuDeTrang(objprint.P(itrang).P(ixe).ND0(irow), {SoLaMa(stt) & ". " & tbl.Rows(rowDTSource)("tengiuong").ToString}, {New Font("Times new roman", 10, FontStyle.Bold)}, Nothing, Nothing, Nothing, {ContentAlignment.MiddleLeft})

                        For iColumn As Integer = 0 To objprint.P(itrang).P(ixe).ND0(0).C.Length - 1
                            If iColumn >= 1 Then
                                objprint.P(itrang).P(ixe).ND0(irow).C(iColumn).LineY1 = False
                                objprint.P(itrang).P(ixe).ND0(irow).C(iColumn).LineY2 = False
                                objprint.P(itrang).P(ixe).ND0(irow).C(0).Rong += objprint.CoLumnWidth(IsND.NoiDungBang, objprint.P(itrang).P(ixe).ND0(irow).C(iColumn).Rong, itrang, ixe, irow, "Column" & iColumn.ToString, objprint.P(itrang).P(ixe).ND0(irow).C(iColumn).Rieng)
                            End If
                            objprint.P(itrang).P(ixe).ND0(irow).C(iColumn).NetX1 = Drawing2D.DashStyle.Solid
                            If irow + 1 < objprint.P(itrang).P(ixe).ND0.Length Then
                                objprint.P(itrang).P(ixe).ND0(irow + 1).C(iColumn).NetX1 = Drawing2D.DashStyle.Solid
                            End If
                        Next
                        stt += 1
                    Else
                        'Tu table lay ra
                        Dim noidung(cotthanhtoan - 1) As String
                        noidung(0) = tbl.Rows(rowDTSource)("HoTen").ToString ' benhnhan
                        noidung(1) = tbl.Rows(rowDTSource)("makcb").ToString
                        noidung(2) = tbl.Rows(rowDTSource)("sothe").ToString
                        ' Each day column is looked up by its dd/MM/yyyy name. Days with no
                        ' matching column stay Nothing, and NapTieuDeTrang prints them as empty.
                        For iColumn As Integer = 0 To System.DateTime.DaysInMonth(CDate(tungay).Year, CDate(tungay).Month) - 1
                            Dim ngay As String = CDate(CDate(tungay).Year & "-" & (CDate(tungay).Month) & "-" & (iColumn + 1)).ToString("dd/MM/yyyy")
                            If tbl.Columns(ngay) IsNot Nothing Then noidung(iColumn + 3) = tbl.Rows(rowDTSource)(ngay).ToString

                        Next

                        noidung(noidung.Length - 5) = tbl.Rows(rowDTSource)("tongngaynam").ToString 'tongngaynam
                        noidung(noidung.Length - 4) = tbl.Rows(rowDTSource)("giagiuong").ToString 'giagiuong
                        noidung(noidung.Length - 3) = tbl.Rows(rowDTSource)("tienbh").ToString 'tienbh
                        noidung(noidung.Length - 2) = tbl.Rows(rowDTSource)("tienbn").ToString 'tienbn


                        NapTieuDeTrang(objprint.P(itrang).P(ixe).ND0(irow), noidung)

                        objprint.P(itrang).P(ixe).ND0(irow).C(0).L = ContentAlignment.MiddleLeft

                        ' The totals row's first cell is overwritten with "Tổng", and the row gets
                        ' solid borders and bold text.
                        If rowDTSource = tbl.Rows.Count - 1 Then
                            objprint.P(itrang).P(ixe).ND0(irow).C(0).ND = "Tổng"
                            For iColumn As Integer = 0 To objprint.P(itrang).P(ixe).ND0(irow).C.Count - 1
                                objprint.P(itrang).P(ixe).ND0(irow).C(iColumn).NetX2 = Drawing2D.DashStyle.Solid
                                objprint.P(itrang).P(ixe).ND0(irow).C(iColumn).NetY1 = Drawing2D.DashStyle.Solid
                                objprint.P(itrang).P(ixe).ND0(irow).C(iColumn).NetY2 = Drawing2D.DashStyle.Solid
                                objprint.P(itrang).P(ixe).ND0(irow).C(iColumn).FSt = FontStyle.Bold
                            Next
                        End If
                    End If
                    objprint.P(itrang).P(ixe).ND0(irow).C(0).L = ContentAlignment.MiddleLeft
                Next

                tt_rowcuoi += objprint.P(itrang).P(ixe).ND0.Length

                '---chuc ky
                If objprint.P(itrang).P(ixe).TDD IsNot Nothing AndAlso objprint.P(itrang).P(ixe).TDD.Length > 0 Then
                    If objprint.P(itrang).P(ixe).ND0.Length > 0 Then
                        leTren = objprint.P(itrang).P(ixe).ND0(objprint.P(itrang).P(ixe).ND0.Length - 1).C(0).Y + objprint.P(itrang).P(ixe).ND0(objprint.P(itrang).P(ixe).ND0.Length - 1).C(0).Cao
                    End If
                    objprint.NapCotIn(itrang, ixe, IsND.TieuDeDuoi, 3, objprint.LeTrai, objprint.P(itrang).TDD, leTren, "Times new roman", 10, FontStyle.Regular, ContentAlignment.MiddleCenter, False, {})

                    Dim f As New Font("Times new roman", 12, FontStyle.Italic)
                    NapTieuDeTrang(objprint.P(itrang).P(ixe).TDD(0), {"Ngày .... tháng .... năm .... "}, {f})

                    ' A new font is needed each time because NapTieuDeTrang disposes the fonts it
                    ' receives.
                    f = New Font("Times new roman", 12, FontStyle.Bold)
                    NapTieuDeTrang(objprint.P(itrang).P(ixe).TDD(1), {"Người lập biểu", "Điều dưỡng trưởng khoa", "Trưởng khoa"}, {f, f, f})

                    f = New Font("Times new roman", 12, FontStyle.Italic)
                    NapTieuDeTrang(objprint.P(itrang).P(ixe).TDD(2), {"(Ký, ghi rõ họ tên)", "(Ký, ghi rõ họ tên)", "(Ký, ghi rõ họ tên)"}, {f, f, f})
                End If
            Next
        Next
        Return objprint
    End Function

    ''' <summary>
    ''' Fills a row's cells by position. A missing cell, or a font, colour or alignment array
    ''' shorter than nd, is skipped item by item. Null entries in nd are replaced with "" in the
    ''' caller's array. The fonts are only read, then disposed.
    ''' </summary>
    Private Sub NapTieuDeTrang(ByRef f As Rows, nd() As String, Optional ft() As Font = Nothing, Optional fcr() As Integer = Nothing, Optional fcg() As Integer = Nothing, Optional fcb() As Integer = Nothing, Optional le() As ContentAlignment = Nothing)
        ' Cells are matched to nd by index. A cell index past f.C, or a missing or short optional
        ' array, throws inside its Try and skips only that attribute.
        For i As Integer = 0 To nd.Length - 1
            If nd(i) Is Nothing Then nd(i) = ""
            'Lập tiêu đề
            Try
                f.C(i).ND = nd(i)
            Catch
            End Try
            If ft IsNot Nothing Then
                Try
                    f.C(i).FS = ft(i).Size
                    f.C(i).FSt = ft(i).Style
                    f.C(i).FN = ft(i).FontFamily.Name
                Catch
                End Try
            End If
            If fcr IsNot Nothing Then
                Try
                    ' Colour needs fcg and fcb whenever fcr is passed. Otherwise the error is
                    ' swallowed and the cell keeps its colour.
                    f.C(i).FC = Color.FromArgb(fcr(i), fcg(i), fcb(i))
                Catch
                End Try
            End If
            If le IsNot Nothing Then
                Try
                    f.C(i).L = le(i)
                Catch
                End Try
            End If
        Next
        ' Disposal runs after the loop, so every cell has already copied what it needs. The same
        ' font repeated in ft is disposed once per entry.
        If ft IsNot Nothing Then Array.ForEach(ft, Sub(x) x.Dispose())
    End Sub

End Module

' Moves a cost row to another payment category, or records such a move on the row. ChiTietDoiFlex
' finds a unit price, checks it, then either moves the whole row or splits off a new row for the
' moved quantity. ChiTietDoiFlexGiuKho only records the target category, quantity and keep flag on
' the row, after checking paid status and a limit on days of use. Both return an empty string on
' success and a message otherwise. They track row state through the integer "trangthai" column and
' share the class's tables, category dictionary, options and rounding places.
Imports CommonComponents
Imports CommonComponents.ModEnumUlt
Imports CommonComponents.ModSystem
Imports ThanhToanCore.ChuyenKhoanOptions
Imports ThanhToanCore.ThanhToanHelper.XuLyChuyenKhoan

Partial Public Class ThanhToanHelper

    Partial Friend Class XuLyChuyenKhoan

        ''' <summary>
        ''' Returns "" on success or a message on failure. On success it changes rChiPhi in place
        ''' and, for a partial move, adds one row to dschiphis.
        ''' </summary>
        Public Function ChiTietDoiFlex(rChiPhi As DataRow, maKhoanDich As Integer, slChuyen As Decimal, maDoiTuongGia As Integer) As String

            ' A deleted row still sits in the table, marked only by "trangthai" holding the
            ' integer of DataRowState.Deleted, so that column is checked here instead of the row's
            ' own state.
            If rChiPhi("trangthai") = CommonComponents.ModEnumUlt.IntVal(DataRowState.Deleted) Then Return "Không thể chuyển khoản trên chi phí đã bị xóa."

            ' -1 never survives: each branch below either assigns giaDichVu or returns.
            Dim giaDichVu As Decimal = -1D
            Dim rGiaDichVu As DataRow = Nothing

            ' A row that already has a magiadc keeps its own dongia, and no table price is looked
            ' up.
            If Not ModSystem.IsDBNull(rChiPhi("magiadc")) Then
                giaDichVu = rChiPhi("dongia")
            ElseIf rChiPhi("dathu") AndAlso HisHelper.iCpChuyenKhoanChuyenGiaCpDaThu = 0 AndAlso HisHelper.bKhongKiemSoatGiaCpDaThu Then
                giaDichVu = rChiPhi("dongia")
            Else
                ' Takes the newest price row for this group and item that applies on or before the
                ' lookup date. While ngayMaxGiaCu is Date.MinValue that date is the registration
                ' date, otherwise the row's own date.
                rGiaDichVu = (From r As DataRow In dtGiaDichVu.Rows Where r("madoituong") = maDoiTuongGia AndAlso r("mahh") = rChiPhi("mahh") AndAlso r("ngayapdung") <= If(ngayMaxGiaCu = Date.MinValue, _inf.NgayDangKy, rChiPhi("ngay")) Order By r("ngayapdung") Descending).FirstOrDefault
                ' For facility "38289" only, a missing table price is accepted when soluongst
                ' (falling back to soluong) is zero, and the row's own price is kept.
                If HisHelper.sMaCoSoKCB = "38289" AndAlso (rGiaDichVu Is Nothing OrElse ModSystem.IsDBNull(rGiaDichVu("giadichvu"))) AndAlso ModSystem.IsDBNull(rChiPhi("soluongst"), rChiPhi("soluong")) = 0 Then
                    giaDichVu = rChiPhi("dongia")
                ElseIf rGiaDichVu Is Nothing OrElse ModSystem.IsDBNull(rGiaDichVu("giadichvu")) Then
                    Return "Không tìm thấy thiết lập giá cho dịch vụ " & GetTenChiPhi(rChiPhi, False, False) & " đối tượng " & tenDoiTuongLayGia(maDoiTuongGia) & "."
                Else
                    ' A negative table price is rejected here whatever the options. The later
                    ' check may also reject zero.
                    If rGiaDichVu("giadichvu") < 0 Then Return "Giá dịch vụ [" & rGiaDichVu("tendichvu") & " - MaView: " & rGiaDichVu("maview") & "] không được phép âm (" & rGiaDichVu("giadichvu") & ")."
                    giaDichVu = rGiaDichVu("giadichvu")
                End If
            End If

            ' A paid row may not change price on the move. For example, dongia 100 against a
            ' resolved price of 120 is rejected, while 100 against 100 passes.
            If HisHelper.iCpChuyenKhoanChuyenGiaCpDaThu = 0 AndAlso rChiPhi("dathu") AndAlso rChiPhi("dongia") <> giaDichVu Then
                Return "Chi phí " & GetTenChiPhi(rChiPhi, False, False) & " đã phát sinh tiền thu chi, bạn không thể chuyển sang khoản " & tenKhoan(maKhoanDich) & " do đơn giá chuyển sang [" & FormatNumber(giaDichVu) & "] khác so với đơn giá hiện tại [" & FormatNumber(rChiPhi("dongia")) & "]."
            End If

            ' Applies only to prices taken from the table. Without CpChuyenDonGia0 the price must
            ' be positive, or only non-negative when thayDoiNguonDvtq is set.
            If (options And ChuyenKhoanOptions.CpChuyenDonGia0) = 0 AndAlso Not rGiaDichVu Is Nothing AndAlso If(thayDoiNguonDvtq, giaDichVu < 0, giaDichVu <= 0) Then Return "Giá dịch vụ [" & rGiaDichVu("tendichvu") & " - MaView: " & rGiaDichVu("maview") & "] của đối tượng " & tenDoiTuongLayGia(maDoiTuongGia) & " không được phép " & If(thayDoiNguonDvtq, "<", "<=") & " 0."

            ' fSinhMaDb writes any error text into this variable. A non-empty value after the call
            ' means key generation failed.
            Dim maChiPhiMoi As String = ""
            Dim rAddNew As DataRow = Nothing

            If rAddNew Is Nothing Then
                ' Quantities are compared after rounding to dinhDangSoLuong_ places. A partial
                ' move splits the row: with soluongst 5 and slChuyen 2, a new row of 2 goes to the
                ' target category and the original keeps 3.
                If Round(slChuyen, dinhDangSoLuong_) < Round(CType(rChiPhi("soluongst"), Decimal), dinhDangSoLuong_) Then
                    ' Rows with money already collected or paid out can only be moved whole, never
                    ' split.
                    If CBool(rChiPhi("dathu")) Then
                        Return "Chi phí " & GetTenChiPhi(rChiPhi, False, False) & " đã phát sinh tiền thu chi, bạn chỉ có thể chuyển khoản hết số lượng [" & Round(CType(rChiPhi("soluong"), Decimal), dinhDangSoLuong_) & "]."
                    End If
                    ' The new row is added to the table and then filled with a copy of every field
                    ' of the original. The fields that differ are overwritten below.
                    rAddNew = Me.dschiphis.NewRow
                    Me.dschiphis.Rows.Add(rAddNew)
                    CopyDataTo(rChiPhi, rAddNew, Nothing, Nothing)

                    rAddNew("makhoan") = maKhoanDich
                    rAddNew("soluong") = Round(slChuyen, dinhDangSoLuong_)
                    rAddNew("soluongst") = rAddNew("soluong")
                    rAddNew("dongia") = Round(giaDichVu, dinhDangGia_)
                    ' The original row is not touched until the key is generated. On failure,
                    ' removing the added row leaves the table as it was before the call.
                    rAddNew("mathanhtoanct") = HisHelper.fSinhMaDb(db, TbNames.thanhtoanct, "mathanhtoanct", "", "", "", False, False, maChiPhiMoi, "")
                    If Not IsNullOrEmpty(maChiPhiMoi) Then
                        Me.dschiphis.Rows.Remove(rAddNew)
                        Return "Lỗi khi sinh mã trên cột mathanhtoanct: " & maChiPhiMoi
                    End If
                    rAddNew("ailam") = HisHelper.AiLam() & "#Tự sinh khi chuyển khoản thanh toán."
                    ' The copied "trangthai" is replaced so the new row is saved as an insert, not
                    ' as an update of the original.
                    rAddNew("trangthai") = IntVal(DataRowState.Added)

                    ' The original keeps the rounded remainder. With soluong 5 and slChuyen 2 it
                    ' keeps 3.
                    rChiPhi("soluong") = Round(CType(rChiPhi("soluong"), Decimal), dinhDangSoLuong_) - Round(slChuyen, dinhDangSoLuong_)
                    rChiPhi("soluongst") = Round(CType(rChiPhi("soluongst"), Decimal), dinhDangSoLuong_) - Round(slChuyen, dinhDangSoLuong_)

                    ' The optional "ct" column is filled with the registration year and month as
                    ' yyMM.
                    If dschiphis.Columns.Contains("ct") Then rAddNew("ct") = _inf.NgayDangKy.ToString("yyMM")
                Else
                    ' A full move keeps the same row and changes its category and price in place,
                    ' so no new key is needed.
                    rChiPhi("soluong") = Round(CType(rChiPhi("soluong"), Decimal), dinhDangSoLuong_)
                    rChiPhi("soluongst") = Round(CType(rChiPhi("soluongst"), Decimal), dinhDangSoLuong_)
                    rChiPhi("dongia") = Round(giaDichVu, dinhDangGia_)

                    rChiPhi("makhoan") = maKhoanDich
                End If

            Else
                rAddNew("soluong") = Round(CType(rAddNew("soluong"), Decimal), dinhDangSoLuong_) + Round(slChuyen, dinhDangSoLuong_)
                rAddNew("soluongst") = Round(CType(rAddNew("soluongst"), Decimal), dinhDangSoLuong_) + Round(slChuyen, dinhDangSoLuong_)
                rChiPhi("soluong") = Round(CType(rChiPhi("soluong"), Decimal), dinhDangSoLuong_) - Round(slChuyen, dinhDangSoLuong_)
                rChiPhi("soluongst") = Round(CType(rChiPhi("soluongst"), Decimal), dinhDangSoLuong_) - Round(slChuyen, dinhDangSoLuong_)
            End If

            ' Only a row still marked Unchanged is promoted to Modified. A row marked Added keeps
            ' that state.
            If Not rAddNew Is Nothing AndAlso rAddNew("trangthai") = IntVal(DataRowState.Unchanged) Then rAddNew("trangthai") = IntVal(DataRowState.Modified)

            ' If the remaining soluong is zero, the original is marked deleted instead. For
            ' example, soluong 2 with slChuyen 2 leaves 0.
            rChiPhi("trangthai") = IntVal(DataRowState.Modified)
            If rChiPhi("soluong") = 0 Then rChiPhi("trangthai") = IntVal(DataRowState.Deleted)

            Return ""
        End Function

        ''' <summary>
        ''' Does not move quantities. It validates the request, then stores it on the row in
        ''' makhoanchuyen, soluongchuyen and giunguyenkho. Returns "" or a message.
        ''' </summary>
        Public Function ChiTietDoiFlexGiuKho(rChiPhi As DataRow, maKhoanDich As Integer, slChuyen As Decimal, maDoiTuongGia As Integer, giuEvrofenKho As Boolean) As String

            If rChiPhi("trangthai") = CommonComponents.ModEnumUlt.IntVal(DataRowState.Deleted) Then Return "Không thể chuyển khoản trên chi phí đã bị xóa."

            ' The same paid-row rule as ChiTietDoiFlex: only a full move is allowed.
            If Round(slChuyen, dinhDangSoLuong_) < Round(CType(rChiPhi("soluongst"), Decimal), dinhDangSoLuong_) AndAlso CBool(rChiPhi("dathu")) Then
                Return "Chi phí " & GetTenChiPhi(rChiPhi, False, False) & " đã phát sinh tiền thu chi, bạn chỉ có thể chuyển khoản hết số lượng [" & Round(CType(rChiPhi("soluong"), Decimal), dinhDangSoLuong_) & "]."
            End If

            ' The day limit applies only when coTheBHYT is set and songaydungtoida is above zero.
            If Me.coTheBHYT AndAlso ModSystem.IsDBNull(rChiPhi("songaydungtoida"), 0) > 0 Then
                Dim rKhoanDich As DataRow = Nothing
                Dim loaiKhoanDich As Integer = 0

                ' An unknown target category is rejected only when the day limit is checked.
                ' Otherwise the target is stored without being looked up.
                If Not Dic_MaKhoanNhom.TryGetValue(maKhoanDich, rKhoanDich) Then Return "makhoan chuyển sang [" & maKhoanDich & "] không hợp lệ."
                loaiKhoanDich = rKhoanDich("maloaik")
                ' The day limit counts only when the target category is of a drug/supply or
                ' infusion type.
                Select Case loaiKhoanDich
                    Case ThanhToanCore.LoaiKhoan.Thuoc_YCu, ThanhToanCore.LoaiKhoan.Bom_DichTruyen
                        ' Collects the distinct days of other non-service rows for the same item
                        ' that will still hold drug-type quantity after their own recorded moves.
                        ' A row counts if its remaining soluongst minus soluongchuyen stays in a
                        ' drug-type category, or if its soluongchuyen goes to one.
                        Dim ngays = Me.ctDsChuyen.AsEnumerable.Where(Function(r) Not CBool(r("ladichvu")) AndAlso r("mahh") = rChiPhi("mahh")).Where(Function(r)
                                                                                                                                            ' The row being moved is left out here. Its own day
                                                                                                                                            ' is added separately below.
                                                                                                                                            If r Is rChiPhi Then Return False
                                                                                                                                            Dim slThuoc As Decimal = 0
                                                                                                                                            Dim rKhoanCp As DataRow = Nothing
                                                                                                                                            ' For example, soluongst 3 with soluongchuyen 3
                                                                                                                                            ' going to a non-drug category adds nothing, so that
                                                                                                                                            ' row's day is not counted.
                                                                                                                                            If r("soluongst") - ModSystem.IsDBNull(r("soluongchuyen"), 0) > 0 Then
                                                                                                                                                If Not Dic_MaKhoanNhom.TryGetValue(r("makhoan"), rKhoanCp) Then
                                                                                                                                                    ' A row with an unknown category is written to the
                                                                                                                                                    ' console and skipped, not treated as an error.
                                                                                                                                                    Console.WriteLine("makhoan [" & r("makhoan") & "] không hợp lệ.")
                                                                                                                                                    Return False
                                                                                                                                                End If
                                                                                                                                                If rKhoanCp("maloaik") = ThanhToanCore.LoaiKhoan.Thuoc_YCu OrElse rKhoanCp("maloaik") = ThanhToanCore.LoaiKhoan.Bom_DichTruyen Then slThuoc += r("soluongst") - ModSystem.IsDBNull(r("soluongchuyen"), 0)
                                                                                                                                            End If
                                                                                                                                            If ModSystem.IsDBNull(r("soluongchuyen"), 0) > 0 Then
                                                                                                                                                If Not Dic_MaKhoanNhom.TryGetValue(r("makhoanchuyen"), rKhoanCp) Then
                                                                                                                                                    Console.WriteLine("makhoan chuyển sang [" & r("makhoanchuyen") & "] không hợp lệ.")
                                                                                                                                                    Return False
                                                                                                                                                End If
                                                                                                                                                If rKhoanCp("maloaik") = ThanhToanCore.LoaiKhoan.Thuoc_YCu OrElse rKhoanCp("maloaik") = ThanhToanCore.LoaiKhoan.Bom_DichTruyen Then slThuoc += r("soluongchuyen")
                                                                                                                                            End If
                                                                                                                                            Return slThuoc > 0
                                                                                                                                        End Function).Select(Function(p) BeginOfDay(p("ngay"), False)).Distinct.ToArray
                        Dim dsNgay As New HashSet(Of Date)(ngays)
                        ' Days are compared at the start of the day, so several rows on one date
                        ' count once.
                        Dim nc As Date = BeginOfDay(rChiPhi("ngay"), False)
                        If Not dsNgay.Contains(nc) Then dsNgay.Add(nc)

                        ' With a limit of 3 and other rows on days 1–3, a row dated day 4 makes 4
                        ' days and is rejected. A row dated day 2 keeps the count at 3 and passes.
                        If dsNgay.Count > rChiPhi("songaydungtoida") Then Return "Chi phí " & GetTenChiPhi(rChiPhi, False, False) & " được thiết lập chỉ cho phép dùng tối đa [" & rChiPhi("songaydungtoida").ToString & "] ngày."
                End Select
            End If

            rChiPhi("makhoanchuyen") = maKhoanDich
            ' slChuyen is stored as given, without the rounding ChiTietDoiFlex applies.
            rChiPhi("soluongchuyen") = slChuyen
            rChiPhi("giunguyenkho") = giuEvrofenKho

            Return ""
        End Function

    End Class

End Class

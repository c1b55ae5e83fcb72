' Moves a charge row, in whole or in part, to another account (makhoan) and records the before and
' after state of such a move. ChiTietDoi checks the move and picks the unit price, either the
' charge's own or one looked up in dtGiaDichVu through a GiaDichVuFilter. It then either changes
' the charge in place or splits off a new row in dschiphis. ThemChiTietMoi writes the history row
' into ctDsChuyenKhoan from the charge's Original and current versions, so it reads what
' ChiTietDoi and earlier edits left on the row.
Imports CommonComponents

Partial Public Class ThanhToanHelper
    Partial Friend Class XuLyChuyenKhoan

        ''' <summary>
        ''' Adds a history row to ctDsChuyenKhoan holding the charge's account, quantity and
        ''' amounts before and after the change, and returns it.
        ''' </summary>
        Public Function ThemChiTietMoi(rChiPhi As DataRow, truocCkThuoc As Boolean, truocDbNull As Boolean) As DataRow
            Dim rowLichSu As DataRow = ctDsChuyenKhoan.NewRow()
            ' The row joins the table before its fields are set, and the caller gets back the same
            ' attached row.
            ctDsChuyenKhoan.Rows.Add(rowLichSu)
            rowLichSu("ladichvu") = rChiPhi("ladichvu")
            rowLichSu("mathanhtoan") = rChiPhi("mathanhtoan")
            rowLichSu("mathanhtoanct") = rChiPhi("mathanhtoanct")
            rowLichSu("mahh") = rChiPhi("mahh")
            ' The "before" columns are filled only for a charge that existed before the change.
            ' For rows in the Added state, or when truocDbNull is set, they are left unset because
            ' there is no Original version to read.
            If Not (truocDbNull OrElse rChiPhi.RowState = DataRowState.Added) Then
                rowLichSu("makhoantruoc") = rChiPhi("makhoan", DataRowVersion.Original)
                rowLichSu("dongiatruoc") = rChiPhi("dongia", DataRowVersion.Original)
                rowLichSu("soluongtruoc") = rChiPhi("soluong", DataRowVersion.Original)
                rowLichSu("soluongsttruoc") = rChiPhi("soluongst", DataRowVersion.Original)
                rowLichSu("thanhtientruoc") = rChiPhi("thanhtien", DataRowVersion.Original)
                rowLichSu("thanhtiensttruoc") = rChiPhi("thanhtienst", DataRowVersion.Original)
                rowLichSu("tienbntruoc") = rChiPhi("tienbn", DataRowVersion.Original)
                rowLichSu("tienbhtruoc") = rChiPhi("tienbh", DataRowVersion.Original)
            End If
            ' When truocCkThuoc is set for a non-service charge that is not chiphicu, the "after"
            ' side is the target account makhoanchuyen and the quantity left after moving
            ' soluongchuyen, with a null soluongchuyen counted as 0.
            If truocCkThuoc AndAlso Not rChiPhi("ladichvu") AndAlso Not rChiPhi("chiphicu") Then
                rowLichSu("makhoansau") = rChiPhi("makhoanchuyen")
                rowLichSu("soluongsau") = rChiPhi("soluong") - ModSystem.IsDBNull(rChiPhi("soluongchuyen"), 0)
                rowLichSu("dongiasau") = DBNull.Value
            Else
                ' A charge whose trangthai holds the integer value of Deleted gets null "after"
                ' values in all three columns.
                rowLichSu("makhoansau") = If(rChiPhi("trangthai") = ModEnumUlt.IntVal(DataRowState.Deleted), DBNull.Value, rChiPhi("makhoan"))
                rowLichSu("soluongsau") = If(rChiPhi("trangthai") = ModEnumUlt.IntVal(DataRowState.Deleted), DBNull.Value, rChiPhi("soluong"))
                rowLichSu("dongiasau") = If(rChiPhi("trangthai") = ModEnumUlt.IntVal(DataRowState.Deleted), DBNull.Value, rChiPhi("dongia"))
            End If
            ' The ct copy depends on the column being present, so tables without that column are
            ' still accepted.
            If ctDsChuyenKhoan.Columns.Contains("ct") Then rowLichSu("ct") = _inf.DataRow("ct")
            Return rowLichSu
        End Function

        ''' <summary>
        ''' Returns an empty string on success, or a message that explains why the move was refused.
        ''' Every refusal before the split or the in-place change returns before any row is touched.
        ''' </summary>
        Public Function ChiTietDoi(rChiPhi As DataRow, maKhoanDich As Integer, slChuyen As Decimal, maDoiTuongGia As Integer) As String
            Dim thamSo As GiaDichVuFilter = Nothing
            ' Passing Nothing to the copy constructor gives an empty filter, whose fields are then
            ' set one by one.
            thamSo = New GiaDichVuFilter(thamSo)
            thamSo.xuLyCk = Me
            thamSo.rChiPhi = rChiPhi
            thamSo.maDoiTuongGia = maDoiTuongGia
            Dim loi As String
            Dim dongGia As Decimal
            Dim rowMoi As DataRow
            Dim rowGia As DataRow
            If thamSo.rChiPhi("trangthai") = ModEnumUlt.IntVal(DataRowState.Deleted) Then
                Return "Không thể chuyển khoản trên chi phí đã bị xóa."
            End If
            loi = ""
            ' The charge's current price is the default. A new price is looked up only for
            ' services when iCpChuyenKhoanChuyenGiaCpCu is 1.
            dongGia = CDec(thamSo.rChiPhi("dongia"))
            If HisHelper.iCpChuyenKhoanChuyenGiaCpCu = 1 AndAlso thamSo.rChiPhi("ladichvu") Then
                ' A charge with a magiadc keeps its own price. So does a charge already paid
                ' (dathu), when both paid-charge settings allow it.
                If Not ModSystem.IsDBNull(thamSo.rChiPhi("magiadc")) Then
                    dongGia = CDec(thamSo.rChiPhi("dongia"))
                ElseIf thamSo.rChiPhi("dathu") AndAlso HisHelper.iCpChuyenKhoanChuyenGiaCpDaThu = 0 AndAlso HisHelper.bKhongKiemSoatGiaCpDaThu Then
                    dongGia = CDec(thamSo.rChiPhi("dongia"))
                Else
                    ' The first matching price row after the descending sort by ChonNgayApDung
                    ' wins. A missing, null or negative price stops the move.
                    rowGia = dtGiaDichVu.Rows.Cast(Of DataRow)().Where(New Func(Of DataRow, Boolean)(AddressOf thamSo.GetGiaApDung)).OrderByDescending(New Func(Of DataRow, Object)(AddressOf ThanhToanHelper.ChonNgayApDung)).FirstOrDefault()
                    If rowGia Is Nothing OrElse ModSystem.IsDBNull(rowGia("giadichvu")) Then
                        Return "Không tìm thấy thiết lập giá cho dịch vụ " & ThanhToanHelper.GetTenChiPhi(thamSo.rChiPhi, False, False) & " đối tượng " & tenDoiTuongLayGia(thamSo.maDoiTuongGia) & "."
                    End If
                    If rowGia("giadichvu") < 0 Then
                        Return "Giá dịch vụ [" & rowGia("tendichvu") & " - MaView: " & rowGia("maview") & "] không được phép âm (" & rowGia("giadichvu") & ")."
                    End If
                    dongGia = CDec(rowGia("giadichvu"))
                End If
            End If
            ' With iCpChuyenKhoanChuyenGiaCpDaThu at 0, a paid charge may move only if its unit
            ' price stays the same.
            If HisHelper.iCpChuyenKhoanChuyenGiaCpDaThu = 0 AndAlso thamSo.rChiPhi("dathu") AndAlso thamSo.rChiPhi("dongia") <> dongGia Then
                Return "Chi phí " & ThanhToanHelper.GetTenChiPhi(thamSo.rChiPhi, False, False) & " đã phát sinh tiền thu chi, bạn không thể chuyển sang khoản " & tenKhoan(maKhoanDich) & " do đơn giá chuyển sang [" & FormatNumber(dongGia) & "] khác so với đơn giá hiện tại [" & FormatNumber(thamSo.rChiPhi("dongia")) & "]."
            End If
            rowMoi = Nothing
            ' Both sides are rounded to dinhDangSoLuong_ before comparing. For example, with
            ' soluongst 5 and slChuyen 2 the row is split. With slChuyen 5 or more, the whole row
            ' moves to the new account.
            If ModSystem.Round(slChuyen, dinhDangSoLuong_) < ModSystem.Round(CDec(thamSo.rChiPhi("soluongst")), dinhDangSoLuong_) Then
                ' A paid charge cannot be split. It can only move its full quantity.
                If thamSo.rChiPhi("dathu") Then
                    Return "Chi phí " & ThanhToanHelper.GetTenChiPhi(thamSo.rChiPhi, False, False) & " đã phát sinh tiền thu chi, bạn chỉ có thể chuyển khoản hết số lượng [" & CStr(ModSystem.Round(CDec(thamSo.rChiPhi("soluong")), dinhDangSoLuong_)) & "]."
                End If
                rowMoi = dschiphis.NewRow()
                dschiphis.Rows.Add(rowMoi)
                ' The new row starts as a full copy of the charge. Then its account, quantities,
                ' price, key, audit text and state are overwritten.
                ModSystem.CopyDataTo(thamSo.rChiPhi, rowMoi, Nothing, Nothing)
                rowMoi("makhoan") = maKhoanDich
                rowMoi("soluong") = ModSystem.Round(slChuyen, dinhDangSoLuong_)
                rowMoi("soluongst") = rowMoi("soluong")
                rowMoi("dongia") = ModSystem.Round(dongGia, dinhDangGia_)
                ' A fresh mathanhtoanct is generated because the copy carried the original row's
                ' key. Any error text comes back through loi.
                rowMoi("mathanhtoanct") = HisHelper.fSinhMaDb(db, TbNames.thanhtoanct, "mathanhtoanct", "", "", "", False, False, loi, "")
                If Not ModSystem.IsNullOrEmpty(loi) Then Return "Lỗi khi sinh mã trên cột mathanhtoanct: " & loi
                rowMoi("ailam") = HisHelper.AiLam() & "#Tự sinh khi chuyển khoản thanh toán."
                rowMoi("trangthai") = ModEnumUlt.IntVal(DataRowState.Added)
                ' Both quantities of the original drop by the moved amount. For example, soluong 5
                ' and soluongst 5 with slChuyen 2 leave 3 and 3, and the new row holds 2.
                thamSo.rChiPhi("soluong") = ModSystem.Round(CDec(thamSo.rChiPhi("soluong")), dinhDangSoLuong_) - ModSystem.Round(slChuyen, dinhDangSoLuong_)
                thamSo.rChiPhi("soluongst") = ModSystem.Round(CDec(thamSo.rChiPhi("soluongst")), dinhDangSoLuong_) - ModSystem.Round(slChuyen, dinhDangSoLuong_)
                If dschiphis.Columns.Contains("ct") Then
                    ' ct is written as a two-digit year followed by a two-digit month, taken from
                    ' the registration date.
                    rowMoi("ct") = _inf.NgayDangKy.ToString("yyMM")
                End If
            Else
                ' In a whole move the original row takes the chosen price and the target account
                ' itself, so no row is added.
                thamSo.rChiPhi("dongia") = ModSystem.Round(dongGia, dinhDangGia_)
                thamSo.rChiPhi("soluong") = ModSystem.Round(CDec(thamSo.rChiPhi("soluong")), dinhDangSoLuong_)
                thamSo.rChiPhi("soluongst") = ModSystem.Round(CDec(thamSo.rChiPhi("soluongst")), dinhDangSoLuong_)
                thamSo.rChiPhi("makhoan") = maKhoanDich
            End If
            If rowMoi IsNot Nothing AndAlso rowMoi("trangthai") = ModEnumUlt.IntVal(DataRowState.Unchanged) Then
                rowMoi("trangthai") = ModEnumUlt.IntVal(DataRowState.Modified)
            End If
            ' The original is always marked Modified. If its quantity has reached zero it becomes
            ' Deleted, as happens when a split moves all of soluong while soluongst was larger.
            thamSo.rChiPhi("trangthai") = ModEnumUlt.IntVal(DataRowState.Modified)
            If thamSo.rChiPhi("soluong") = 0 Then thamSo.rChiPhi("trangthai") = ModEnumUlt.IntVal(DataRowState.Deleted)
            Return ""
        End Function
    End Class

    ''' <summary>
    ''' The arguments of XuLyChuyenKhoan.ChiTietDoi for its price lookup: GetGiaApDung keeps the
    ''' price rows of payer maDoiTuongGia for the item of rChiPhi that apply on its date, which
    ''' ChonNgayApDung sorts newest first.
    ''' </summary>
    Friend Class GiaDichVuFilter
        ''' <summary>
        ''' Copied by the constructor; GetGiaApDung reads all three fields.
        ''' </summary>
        Public xuLyCk As XuLyChuyenKhoan
        Public rChiPhi As DataRow
        Public maDoiTuongGia As Integer
        Public Sub New(other As GiaDichVuFilter)
            If other Is Nothing Then Return
            xuLyCk = other.xuLyCk : rChiPhi = other.rChiPhi : maDoiTuongGia = other.maDoiTuongGia
        End Sub
        Public Function GetGiaApDung(r As DataRow) As Boolean
            ' A price row matches on payer and item, with ngayapdung on or before a cutoff. The
            ' cutoff is the registration date while ngayMaxGiaCu is Date.MinValue, and the
            ' charge's own ngay otherwise. Sorting by ChonNgayApDung then puts the latest date
            ' that is not after the cutoff first.
            Return r("madoituong") = maDoiTuongGia AndAlso r("mahh") = rChiPhi("mahh") AndAlso r("ngayapdung") <= If(xuLyCk.ngayMaxGiaCu = Date.MinValue, xuLyCk._inf.NgayDangKy, rChiPhi("ngay"))
        End Function
    End Class
    ''' <summary>
    ''' Used as the key for OrderByDescending. It returns the raw ngayapdung value, so the rows are
    ''' compared by that column.
    ''' </summary>
    Friend Shared Function ChonNgayApDung(r As DataRow) As Object
        Return r("ngayapdung")
    End Function
End Class

Imports CommonComponents

Partial Public Class ThanhToanHelper
    Partial Friend Class q

        ''' <summary>
        ''' Adds a history row to fn holding the charge's account, quantity and amounts before and
        ''' after the change, and returns it.
        ''' </summary>
        Public Function fx(rChiPhi As DataRow, truocCkThuoc As Boolean, truocDbNull As Boolean) As DataRow
            Dim rowLichSu As DataRow = fn.NewRow()
            fn.Rows.Add(rowLichSu)
            rowLichSu("ladichvu") = rChiPhi("ladichvu")
            rowLichSu("mathanhtoan") = rChiPhi("mathanhtoan")
            rowLichSu("mathanhtoanct") = rChiPhi("mathanhtoanct")
            rowLichSu("mahh") = rChiPhi("mahh")
            ' An Added row has no Original version, and reading one throws, so the "before"
            ' columns stay empty for new rows or when truocDbNull is set.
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
            ' For an item that is not a service or an old cost being moved, the "after" account is
            ' makhoanchuyen. The after quantity is what remains, with a null soluongchuyen counted
            ' as 0. For example, 10 minus 4 gives 6.
            If truocCkThuoc AndAlso Not rChiPhi("ladichvu") AndAlso Not rChiPhi("chiphicu") Then
                rowLichSu("makhoansau") = rChiPhi("makhoanchuyen")
                rowLichSu("soluongsau") = rChiPhi("soluong") - ModSystem.IsDBNull(rChiPhi("soluongchuyen"), 0)
                rowLichSu("dongiasau") = DBNull.Value
            Else
                ' A row marked deleted has no "after" values, so all three are null.
                rowLichSu("makhoansau") = If(rChiPhi("trangthai") = ModEnumUlt.IntVal(DataRowState.Deleted), DBNull.Value, rChiPhi("makhoan"))
                rowLichSu("soluongsau") = If(rChiPhi("trangthai") = ModEnumUlt.IntVal(DataRowState.Deleted), DBNull.Value, rChiPhi("soluong"))
                rowLichSu("dongiasau") = If(rChiPhi("trangthai") = ModEnumUlt.IntVal(DataRowState.Deleted), DBNull.Value, rChiPhi("dongia"))
            End If
            If fn.Columns.Contains("ct") Then rowLichSu("ct") = fj.DataRow("ct")
            Return rowLichSu
        End Function

        ''' <summary>
        ''' Moves all or part of a charge to account maKhoanDich. It returns an empty string on
        ''' success and an error message otherwise.
        ''' </summary>
        Public Function fy(rChiPhi As DataRow, maKhoanDich As Integer, slChuyen As Decimal, maDoiTuongGia As Integer) As String
            Dim thamSo As w = Nothing
            thamSo = New w(thamSo)
            thamSo.go = Me
            thamSo.gn = rChiPhi
            thamSo.gm = maDoiTuongGia
            Dim loi As String
            Dim dongGia As Decimal
            Dim rowMoi As DataRow
            Dim rowGia As DataRow
            If thamSo.gn("trangthai") = ModEnumUlt.IntVal(DataRowState.Deleted) Then
                Return "Không thể chuyển khoản trên chi phí đã bị xóa."
            End If
            loi = ""
            dongGia = CDec(thamSo.gn("dongia"))
            ' By default the current price is kept. A new price is looked up only for services
            ' under this setting, and only when there is no magiadc and the collected-money
            ' exemption does not apply.
            If HisHelper.iCpChuyenKhoanChuyenGiaCpCu = 1 AndAlso thamSo.gn("ladichvu") Then
                If Not ModSystem.IsDBNull(thamSo.gn("magiadc")) Then
                    dongGia = CDec(thamSo.gn("dongia"))
                ElseIf thamSo.gn("dathu") AndAlso HisHelper.iCpChuyenKhoanChuyenGiaCpDaThu = 0 AndAlso HisHelper.bKhongKiemSoatGiaCpDaThu Then
                    dongGia = CDec(thamSo.gn("dongia"))
                Else
                    ' The first matching price row after the descending sort by bz wins. A
                    ' missing, null or negative price stops the move.
                    rowGia = fo.Rows.Cast(Of DataRow)().Where(New Func(Of DataRow, Boolean)(AddressOf thamSo.gp)).OrderByDescending(New Func(Of DataRow, Object)(AddressOf ThanhToanHelper.bz)).FirstOrDefault()
                    If rowGia Is Nothing OrElse ModSystem.IsDBNull(rowGia("giadichvu")) Then
                        Return "Không tìm thấy thiết lập giá cho dịch vụ " & ThanhToanHelper.GetTenChiPhi(thamSo.gn, False, False) & " đối tượng " & fa(thamSo.gm) & "."
                    End If
                    If rowGia("giadichvu") < 0 Then
                        Return "Giá dịch vụ [" & rowGia("tendichvu") & " - MaView: " & rowGia("maview") & "] không được phép âm (" & rowGia("giadichvu") & ")."
                    End If
                    dongGia = CDec(rowGia("giadichvu"))
                End If
            End If
            ' When that setting is 0, money already collected forbids any change of price.
            If HisHelper.iCpChuyenKhoanChuyenGiaCpDaThu = 0 AndAlso thamSo.gn("dathu") AndAlso thamSo.gn("dongia") <> dongGia Then
                Return "Chi phí " & ThanhToanHelper.GetTenChiPhi(thamSo.gn, False, False) & " đã phát sinh tiền thu chi, bạn không thể chuyển sang khoản " & fb(maKhoanDich) & " do đơn giá chuyển sang [" & FormatNumber(dongGia) & "] khác so với đơn giá hiện tại [" & FormatNumber(thamSo.gn("dongia")) & "]."
            End If
            rowMoi = Nothing
            ' Quantities are compared after rounding. Moving less than soluongst splits the line,
            ' and a line with collected money cannot be split.
            If ModSystem.Round(slChuyen, ey) < ModSystem.Round(CDec(thamSo.gn("soluongst")), ey) Then
                If thamSo.gn("dathu") Then
                    Return "Chi phí " & ThanhToanHelper.GetTenChiPhi(thamSo.gn, False, False) & " đã phát sinh tiền thu chi, bạn chỉ có thể chuyển khoản hết số lượng [" & CStr(ModSystem.Round(CDec(thamSo.gn("soluong")), ey)) & "]."
                End If
                rowMoi = fl.NewRow()
                fl.Rows.Add(rowMoi)
                ModSystem.CopyDataTo(thamSo.gn, rowMoi, Nothing, Nothing)
                rowMoi("makhoan") = maKhoanDich
                rowMoi("soluong") = ModSystem.Round(slChuyen, ey)
                rowMoi("soluongst") = rowMoi("soluong")
                rowMoi("dongia") = ModSystem.Round(dongGia, ex)
                ' The copy carries the source row's key, so the new row needs a key of its own.
                rowMoi("mathanhtoanct") = HisHelper.fSinhMaDb(eu, TbNames.thanhtoanct, "mathanhtoanct", "", "", "", False, False, loi, "")
                If Not ModSystem.IsNullOrEmpty(loi) Then Return "Lỗi khi sinh mã trên cột mathanhtoanct: " & loi
                rowMoi("ailam") = HisHelper.AiLam() & "#Tự sinh khi chuyển khoản thanh toán."
                rowMoi("trangthai") = ModEnumUlt.IntVal(DataRowState.Added)
                ' The source keeps its price and loses the moved amount from both quantities. For
                ' example, 10 minus 4 leaves 6.
                thamSo.gn("soluong") = ModSystem.Round(CDec(thamSo.gn("soluong")), ey) - ModSystem.Round(slChuyen, ey)
                thamSo.gn("soluongst") = ModSystem.Round(CDec(thamSo.gn("soluongst")), ey) - ModSystem.Round(slChuyen, ey)
                If fl.Columns.Contains("ct") Then
                    rowMoi("ct") = fj.NgayDangKy.ToString("yyMM")
                End If
            Else
                thamSo.gn("dongia") = ModSystem.Round(dongGia, ex)
                thamSo.gn("soluong") = ModSystem.Round(CDec(thamSo.gn("soluong")), ey)
                thamSo.gn("soluongst") = ModSystem.Round(CDec(thamSo.gn("soluongst")), ey)
                thamSo.gn("makhoan") = maKhoanDich
            End If
            If rowMoi IsNot Nothing AndAlso rowMoi("trangthai") = ModEnumUlt.IntVal(DataRowState.Unchanged) Then
                rowMoi("trangthai") = ModEnumUlt.IntVal(DataRowState.Modified)
            End If
            thamSo.gn("trangthai") = ModEnumUlt.IntVal(DataRowState.Modified)
            ' When no quantity remains, the source row is marked deleted instead of modified.
            If thamSo.gn("soluong") = 0 Then thamSo.gn("trangthai") = ModEnumUlt.IntVal(DataRowState.Deleted)
            Return ""
        End Function
    End Class

    ''' <summary>
    ''' The arguments of q.fy for its price lookup: gp keeps the price rows of payer gm for the
    ''' item of gn that apply on its date, which bz sorts newest first.
    ''' </summary>
    Friend Class w
        Public go As q
        Public gn As DataRow
        Public gm As Integer
        Public Sub New(other As w)
            If other Is Nothing Then Return
            go = other.go : gn = other.gn : gm = other.gm
        End Sub
        Public Function gp(r As DataRow) As Boolean
            Return r("madoituong") = gm AndAlso r("mahh") = gn("mahh") AndAlso r("ngayapdung") <= If(go.fg = Date.MinValue, go.fj.NgayDangKy, gn("ngay"))
        End Function
    End Class
    Friend Shared Function bz(r As DataRow) As Object
        Return r("ngayapdung")
    End Function
End Class

' Recomputes the surcharge rows in tbChenh for the cost lines in tbChiPhi, working in two passes
' over tables passed by reference. The first pass deletes live surcharge rows that the chosen
' TlChenhOptions value lets be recalculated and whose payment state permits it. The second pass
' walks every cost line. For BH100 or CungChiTra lines it adds to or creates up to three surcharge
' kinds: within-norm (chenhdm), rate (chenhtyle) and price (chenhgia). For all other lines it
' removes their surcharge rows. A final grouping reports duplicate rows of one kind on one line.
Imports CommonComponents

Partial Public Class ThanhToanHelper

#Region " Tinh tien "
    ''' <summary>
    ''' Rebuilds tbChenh surcharge rows from tbChiPhi and updates each cost line's tienchenhdm and
    ''' cotienchenh. Removed rows are only marked Deleted. Returns an empty string unless some
    ''' cost line ends up with more than one live surcharge row of one kind.
    ''' </summary>
    Protected Friend Shared Function TinhTienChenh(ByVal db As IDatabaseAccess, ByVal maKCB As String, _
                                    ByRef tbChiPhi As DataTable, ByRef tbChenh As DataTable, _
                                    ByVal tbMucHuong As DataTable, ByVal stInfo As TrangThaiBN, _
                                    Optional ByVal tlChenhDaCo As TlChenhOptions = TlChenhOptions.MacDinh, _
                                    Optional ByVal xoaTlCoChenh As Boolean = False, Optional ByVal tlCpDaThuTien As Boolean = False) As String

        ' Rounding precisions for quantity, unit price and line total, applied in the three amount
        ' formulas below.
        Dim iDinhDangGia As Integer = HisHelper.iDinhDangGia_
        Dim iDinhDangSoLuong As Integer = HisHelper.iDinhDangSoLuong_
        Dim iDinhDangThanhTien As Integer = HisHelper.iDinhDangThanhTien_
        Dim msg As String = ""

        'Tính lại chênh nếu cần
        If tlChenhDaCo <> TlChenhOptions.KhongTinhLaiChenh Then
            ' ToArray takes a snapshot, so calling Delete inside the loop cannot disturb the
            ' enumeration. A surcharge row with no matching cost line skips the option checks and
            ' is deleted only if the payment test allows it.
            For Each drChenh As DataRow In tbChenh.Rows.Cast(Of DataRow).Where(Function(x) x.RowState <> DataRowState.Deleted).ToArray
                Dim drCP As DataRow = tbChiPhi.AsEnumerable.Where(Function(r) r("mathanhtoanct") = drChenh("mathanhtoanct")).FirstOrDefault
                'Nếu là thông tin chiết khấu thêm ở cấp độ dịch vụ
                If drCP IsNot Nothing AndAlso tlChenhDaCo = TlChenhOptions.KhongTinhLaiChenhDichVu AndAlso drCP("ladichvu") Then Continue For
                'Nếu là thông tin chiết khấu thêm ở cấp độ thuốc
                If drCP IsNot Nothing AndAlso tlChenhDaCo = TlChenhOptions.KhongTinhLaiChenhThuoc AndAlso Not CBool(drCP("ladichvu")) Then Continue For
                'Nếu chiết khấu cần tính lại thì chỉ tính nếu tiền chi phí chưa thu
                If (tlCpDaThuTien OrElse Not drChenh("dathu")) Then
                    drChenh.Delete()
                End If
            Next
        End If

        ' Shared across iterations: each lookup below overwrites drTienChenh, so it never carries
        ' a row from one cost line to the next.
        Dim drChenh_r() As DataRow = Nothing
        Dim drTienChenh As DataRow = Nothing

        For Each drCP As DataRow In tbChiPhi.Rows
            Dim thanhToan As DataRow = drCP
            'Với trạng thái đã thanh toán thì bỏ qua không tính lại chênh
            If Not tlCpDaThuTien AndAlso drCP("dathu") Then Continue For
            ' Set when any surcharge row is written for this line, and later decides tienchenhdm
            ' and cotienchenh at XONGTINHCHENH.
            Dim coThayDoiChenh As Boolean = False
            ' Lines of any other type lose every live surcharge row. With coThayDoiChenh still
            ' False, they end with tienchenhdm cleared and cotienchenh set to False.
            If drCP("maloaik") <> IntVal(MaLoaiKs.BH100) AndAlso drCP("maloaik") <> IntVal(MaLoaiKs.CungChiTra) Then
                'Chỉ tính chênh cho đối tượng BH100 và CCT
                drChenh_r = tbChenh.Rows.Cast(Of DataRow).ToList.Where(Function(x) x.RowState <> DataRowState.Deleted AndAlso x("mathanhtoanct") = drCP("mathanhtoanct")).ToArray
                drChenh_r.ToList.ForEach(Sub(x) x.Delete())
            Else
                'Có bảo hiểm con số thể hiện giá BHYT là dongiabhyt
                'Không bảo hiểm con số thể hiện giá BHYT là dongia
                If (Not drCP("luoncochenh") AndAlso (drCP("kkkhongcochenh") OrElse drCP("dtkhongcochenh")) AndAlso (IsDBNull(drCP("tlcochenh")) OrElse Not CBool(drCP("tlcochenh")))) OrElse Not (drCP("soluongst") > 0) Then GoTo XONGTINHCHENH
                ' A row found here survived the first pass. With MacDinh or KhongTinhLaiChenh it
                ' is kept as is, and Continue For also skips XONGTINHCHENH, leaving tienchenhdm
                ' and cotienchenh untouched. Under the two per-type options, a line of the other
                ' type falls through, and the amounts below are added onto the kept row.
                drTienChenh = tbChenh.Rows.Cast(Of DataRow).ToList.Where(Function(x) x.RowState <> DataRowState.Deleted AndAlso x("mathanhtoanct") = drCP("mathanhtoanct")).FirstOrDefault
                If drTienChenh IsNot Nothing Then
                    If tlChenhDaCo = TlChenhOptions.KhongTinhLaiChenh Then Continue For
                    If tlChenhDaCo = TlChenhOptions.MacDinh Then Continue For
                    If tlChenhDaCo = TlChenhOptions.KhongTinhLaiChenhDichVu AndAlso drCP("ladichvu") Then Continue For
                    If tlChenhDaCo = TlChenhOptions.KhongTinhLaiChenhThuoc AndAlso Not CBool(drCP("ladichvu")) Then Continue For
                End If
                If xoaTlCoChenh Then drCP("tlcochenh") = System.DBNull.Value 'Thụt lùi chạy đối tượng mới sẽ tính thì sẽ tính lại
                ' The two-argument IsDBNull returns its fallback when the value is null, so this
                ' skips only when tlcochenh is an explicit False.
                If Not IsDBNull(drCP("tlcochenh"), True) Then GoTo XONGTINHCHENH
                If tbMucHuong Is Nothing Then GoTo XONGTINHCHENH
                ' Picks the most recent entitlement (by thoidiembd) for the line's makcb.
                Dim drMucHuong As DataRow = tbMucHuong.Rows.Cast(Of DataRow).Where(Function(x) x("makcb") = thanhToan("makcb")).OrderByDescending(Function(x) CDate(x("thoidiembd"))).FirstOrDefault
                If drMucHuong IsNot Nothing AndAlso Not drCP("luoncochenh") AndAlso drMucHuong("khongcochenh") Then GoTo XONGTINHCHENH
                'chenh trong dinh muc
                If (IsDBNull(drCP("tlcochenh")) OrElse drCP("tlcochenh")) AndAlso drCP("tienchdm") > 0 AndAlso Not CBool(drCP("dangdtkhongcochenhdv")) _
                    AndAlso (drMucHuong Is Nothing OrElse IsDBNull(drCP("dmkhoanthekhchenhdm")) OrElse Not (drCP("dmkhoanthekhchenhdm").ToString.ToLower.Contains(String.Concat("{", drMucHuong("mathe").ToString.ToLower, "}")) OrElse drCP("dmkhoanthekhchenhdm").ToString.ToLower.Contains(String.Concat("{", drMucHuong("mathe").ToString.ToLower, drMucHuong("maql").ToString.ToLower, "}")))) _
                    AndAlso (drMucHuong Is Nothing OrElse IsDBNull(drCP("dmloaidvthekhchenhdm")) OrElse Not (drCP("dmloaidvthekhchenhdm").ToString.ToLower.Contains(String.Concat("{", drMucHuong("mathe").ToString.ToLower, "}")) OrElse drCP("dmloaidvthekhchenhdm").ToString.ToLower.Contains(String.Concat("{", drMucHuong("mathe").ToString.ToLower, drMucHuong("maql").ToString.ToLower, "}")))) Then
                    ' Reached when tlcochenh allows it, tienchdm is positive, and the card is not
                    ' listed. For mathe "AB" and maql "1", the test looks for "{ab}" or "{ab1}"
                    ' case-insensitively in both exclusion lists.
                    drTienChenh = tbChenh.Rows.Cast(Of DataRow).ToList.Where(Function(x) x.RowState <> DataRowState.Deleted AndAlso x("mathanhtoanct") = drCP("mathanhtoanct") AndAlso x("chenhdm").Equals(True)).FirstOrDefault
                    If drTienChenh Is Nothing Then
                        drTienChenh = tbChenh.NewRow
                        tbChenh.Rows.Add(drTienChenh)
                        drTienChenh("mathanhtoan") = drCP("mathanhtoan")
                        drTienChenh("mathanhtoanct") = drCP("mathanhtoanct")
                        drTienChenh("makcb") = drCP("makcb")
                        ' ct is copied from the patient status row only when tbChenh has that
                        ' column.
                        If tbChenh.Columns.Contains("ct") Then
                            drTienChenh("ct") = stInfo.DataRow("ct")
                        End If
                    End If
                    ' The amount is added to any value already on the row. For example, soluongst
                    ' 3 and tienchdm 15000 add 45000.
                    drTienChenh("sotien") = IsDBNull(drTienChenh("sotien"), 0) + Round(Round(CDec(drCP("soluongst")), iDinhDangSoLuong) * Round(CDec(drCP("tienchdm")), iDinhDangGia), iDinhDangThanhTien)
                    ' Each kind sets its own flag and clears the other two, so the flag lookups
                    ' find only rows of that kind.
                    drTienChenh("chenhdm") = True
                    drTienChenh("chenhtyle") = False
                    drTienChenh("chenhgia") = False
                    ' Stores the per-unit norm surcharge on the cost line, not the total.
                    drCP("tienchenhdm") = drCP("tienchdm")
                    coThayDoiChenh = True
                Else
                    If Not drCP("tienchenhdm").Equals(System.DBNull.Value) Then
                        drCP("tienchenhdm") = System.DBNull.Value
                    End If
                End If
                'tinh chenh ty le
                If (drCP("tyle") < 100 AndAlso drCP("cochenhtyle")) Then
                    drTienChenh = tbChenh.Rows.Cast(Of DataRow).ToList.Where(Function(x) x.RowState <> DataRowState.Deleted AndAlso x("mathanhtoanct") = drCP("mathanhtoanct") AndAlso x("chenhtyle").Equals(True)).FirstOrDefault
                    If drTienChenh Is Nothing Then
                        drTienChenh = tbChenh.NewRow
                        tbChenh.Rows.Add(drTienChenh)
                        drTienChenh("mathanhtoan") = drCP("mathanhtoan")
                        drTienChenh("mathanhtoanct") = drCP("mathanhtoanct")
                        drTienChenh("makcb") = drCP("makcb")
                        If tbChenh.Columns.Contains("ct") Then
                            drTienChenh("ct") = stInfo.DataRow("ct")
                        End If
                    End If
                    ' The unit price is dongiabhyt, or dongia when dongiabhyt is null. For
                    ' example, quantity 2, price 50000 and tyle 80 give 100000 × 20 / 100 = 20000.
                    ' The rounded total is scaled by the rate afterwards and is not rounded again.
                    drTienChenh("sotien") = IsDBNull(drTienChenh("sotien"), 0) + Round(Round(CDec(drCP("soluongst")), iDinhDangSoLuong) * Round(CDec(IsDBNull(drCP("dongiabhyt"), drCP("dongia"))), iDinhDangGia), iDinhDangThanhTien) * (100 - drCP("tyle")) / 100
                    drTienChenh("chenhtyle") = True
                    drTienChenh("chenhdm") = False
                    drTienChenh("chenhgia") = False
                    coThayDoiChenh = True
                End If
                If (Not IsDBNull(drCP("dongiabhyt")) AndAlso Not CBool(drCP("khongcochenhgia")) AndAlso drCP("dongiabhyt") < drCP("dongia")) Then
                    drTienChenh = tbChenh.Rows.Cast(Of DataRow).ToList.Where(Function(x) x.RowState <> DataRowState.Deleted AndAlso x("mathanhtoanct") = drCP("mathanhtoanct") AndAlso x("chenhgia").Equals(True)).FirstOrDefault
                    If drTienChenh Is Nothing Then
                        drTienChenh = tbChenh.NewRow
                        tbChenh.Rows.Add(drTienChenh)
                        drTienChenh("mathanhtoan") = drCP("mathanhtoan")
                        drTienChenh("mathanhtoanct") = drCP("mathanhtoanct")
                        drTienChenh("makcb") = drCP("makcb")
                        If tbChenh.Columns.Contains("ct") Then
                            drTienChenh("ct") = stInfo.DataRow("ct")
                        End If
                    End If
                    ' For example, dongia 120000, dongiabhyt 100000 and quantity 2 give 40000.
                    drTienChenh("sotien") = IsDBNull(drTienChenh("sotien"), 0) + Round(Round(CDec(drCP("soluongst")), iDinhDangSoLuong) * Round(CDec(drCP("dongia") - drCP("dongiabhyt")), iDinhDangGia), iDinhDangThanhTien)
                    drTienChenh("chenhgia") = True
                    drTienChenh("chenhdm") = False
                    drTienChenh("chenhtyle") = False
                    coThayDoiChenh = True
                End If
            End If
XONGTINHCHENH:
            ' Lines that got no surcharge must not keep a stale per-unit norm value.
            If (Not coThayDoiChenh AndAlso Not IsDBNull(drCP("tienchenhdm"))) Then
                drCP("tienchenhdm") = System.DBNull.Value
            End If
            'Xác định khoản chi phí có chênh lệch hay không
            If IsDBNull(drCP("cotienchenh")) OrElse (Not coThayDoiChenh AndAlso drCP("cotienchenh")) OrElse (coThayDoiChenh AndAlso Not CBool(drCP("cotienchenh"))) Then
                drCP("cotienchenh") = coThayDoiChenh
            End If
        Next

        ' Any cost line with more than one live surcharge row of the same kind is reported.
        Dim arNhomTrung As IGrouping(Of String, DataRow)() = tbChenh.AsEnumerable.Where(Function(r) r.RowState <> DataRowState.Deleted AndAlso r("mathanhtoan") IsNot DBNull.Value) _
                                            .GroupBy(Function(k) String.Concat(k("mathanhtoanct").ToString, " (", k("chenhdm").ToString, "/", k("chenhtyle").ToString, "/", k("chenhgia").ToString, ")")) _
                                            .Where(Function(g) g.Count > 1).ToArray
        ' Each group key is mathanhtoanct followed by the three flags, for example "CT01
        ' (True/False/False)". Only rows with a non-null mathanhtoan are counted.
        If arNhomTrung.Count > 0 Then
            Dim dsDong As String = StrJoin(arNhomTrung.Select(Function(g) g.Key).ToArray, vbCrLf & " + ", "", "")
            msg = "Các dòng chi phí sau có nhiều hơn 1 dòng tiền chênh trên một loại chênh:" & dsDong
            ' The message is logged before the retry instruction is appended, so the log holds
            ' only the list of duplicates.
            Logs.SaveLog(msg)
            msg &= vbCrLf & "Xin vui lòng thực hiện lại tác vụ tính tiền cho bệnh nhân."
        End If
        ' An empty string means no duplicates were found.
        Return msg
    End Function

#End Region

End Class

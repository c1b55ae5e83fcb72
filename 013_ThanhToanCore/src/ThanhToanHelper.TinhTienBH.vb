' Recomputes, in place on tbChiPhi, each charge row's rate, remaining quantity, amounts, BHYT unit
' price and the split between insurer (tienbh), patient (tienbn, tienbncct) and another paying
' source (tiennk). TinhTienBH runs in a fixed order of passes: reset rates from the catalogue, set
' exam rates by visit count, set exam rates from tbTyLeTienKhamVp, price each row (B1–B3), spread
' kit prices over kit members, total each KTC package, then split amounts through
' hamCaseThuongTuyen or the package-cap branch (B7). Later passes read columns the earlier ones
' write, so the passes cannot be reordered. Rows with dathu set are mostly left alone unless
' tlCtDaThu is true. The result is an empty string on success or a message when stent or KTC-cap
' setup is missing; rows handled before the return keep their changes.
Imports CommonComponents
Imports CommonComponents.ModConstant
Imports System.Data.SqlClient

Partial Public Class ThanhToanHelper

#Region "Hàm tính tiền bảo hiểm dành riêng"

    '''<summary> Hàm tính số tiền chi phí bảo hiểm (dùng chung) </summary>
    Protected Friend Shared Function TinhTienBH(ByRef tbChiPhi As DataTable, tbMucHuong As DataTable, tbGopNhom As DataTable,
                                                tbMucTienStent As DataTable, tbNguonChiTraKhac As DataTable, tbTyLeTienKhamVp As DataTable,
                                                tbBoDungCu As DataTable, tlCtDaThu As Boolean) As String
        ' Local copies of the precisions passed to ModSystem.Round for unit prices, quantities and
        ' amounts; the same settings are read directly from HisHelper elsewhere in this class.
        Dim iDinhDangGia_ = HisHelper.iDinhDangGia_
        Dim iDinhDangSoLuong_ = HisHelper.iDinhDangSoLuong_
        Dim iDinhDangThanhTien_ = HisHelper.iDinhDangThanhTien_

        ' DataColumnCollection.Add throws when a column of that name already exists, so a given
        ' tbChiPhi can go through this function only once; B2 fills this column with the stent cap
        ' for stent rows.
        Dim duAddcol = New DataColumn("dmtienstentmax", GetType(Double)) With {.DefaultValue = 0}
        tbChiPhi.Columns.Add(duAddcol)

        ' Set in B2 to mark a stent whose rate does not follow the card's percentage; B7 reads it
        ' to choose how pthuong is computed.
        Dim tlAddcol = New DataColumn("dmstentcodinh", GetType(Boolean)) With {.DefaultValue = False}
        tbChiPhi.Columns.Add(tlAddcol)

        'Chi phí ko phải tiền khám, ko phải dịch vụ và ko phải chi phí cũ thì lấy tỉ lệ theo danh mục
        Dim riChiPhi As DataRow
        ' First pass: rows that are not exams, not services and not chiphicu get their rate back
        ' from the catalogue before the later passes adjust it.
        For ixChiPhi = 0 To tbChiPhi.Rows.Count - 1
            riChiPhi = tbChiPhi.Rows(ixChiPhi)
            ' Collected rows are kept as they are unless the caller asks for collected rows to be
            ' recalculated too.
            If CBool(riChiPhi("dathu")) AndAlso Not tlCtDaThu Then Continue For
            If CBool(Not riChiPhi("latienkham")) AndAlso Not CBool(riChiPhi("ladichvu")) AndAlso Not CBool(riChiPhi("chiphicu")) Then
                ' Only maloaik 3 takes the catalogue rate; every other type gets 100. Example:
                ' maloaik 3 with dmtyle 80 gives 80, with dmtyle null gives 100; maloaik 1 gives
                ' 100.
                Dim tyleChamThu As Decimal = CDec(If(riChiPhi("maloaik") <> 3, 100, ModSystem.IsDBNull(riChiPhi("dmtyle"), 100)))
                ' The write happens only when the value differs; a null tyle compares as -1, so it
                ' is always replaced.
                If ModSystem.IsDBNull(riChiPhi("tyle"), -1) <> tyleChamThu Then
                    riChiPhi("tyle") = tyleChamThu
                End If
                If riChiPhi("tyletren100pt") <> riChiPhi("dmtyletren100pt") Then
                    riChiPhi("tyletren100pt") = riChiPhi("dmtyletren100pt")
                End If
            End If
        Next

        'Tính tỉ lệ hưởng cho tiền khám BHYT theo lần khám
        For ixChiPhi = 0 To tbChiPhi.Rows.Count - 1
            ' Second pass: exam charges of maloaik 1 or 3 get a rate that depends on which visit
            ' of the day they are.
            Dim riCps = tbChiPhi.Rows(ixChiPhi)
            ' The visit counters are copied for every row, collected or not, because the copies
            ' come before the dathu check below.
            riCps("lankhambh") = riCps("lantienkhambh")
            riCps("lankhamvp") = riCps("lantienkhamvp")
            If CBool(riCps("latienkham")) AndAlso (riCps("maloaik") = 1 OrElse riCps("maloaik") = 3) Then
                If CBool(riCps("dathu")) AndAlso Not tlCtDaThu Then Continue For 'Nếu dòng đã thu rồi thì kiểm tra tham số, nếu ko tính cả dòng đã thu thì qua dòng tiếp
                ' lantienkhambh is read as an integer, so a null value would fail here for
                ' matching exam rows.
                Dim lanKham As Integer = CInt(riCps("lantienkhambh"))
                Dim tlHuongLuong As Decimal = -999
                'Lần khám đầu tiên hoặc số lượng thực hiện bằng 0 thì hưởng 100%
                If lanKham = 1 OrElse ModSystem.Round(CDec(riCps("soluong")), iDinhDangSoLuong_) - ModSystem.Round(CDec(riCps("soluongtl")), iDinhDangSoLuong_) = 0 Then
                    tlHuongLuong = 100
                ElseIf lanKham <= 4 Then
                    tlHuongLuong = 30
                ElseIf lanKham = 5 Then
                    tlHuongLuong = 10
                Else
                    tlHuongLuong = 0
                End If
                If ModSystem.IsDBNull(riCps("tyle"), -1) <> tlHuongLuong Then riCps("tyle") = tlHuongLuong
            End If
        Next

        ' Runs only when HisHelper.bCpTinhTyLeTienKhamBnVp is on; exam rows of maloaik 2 then take
        ' rates from tbTyLeTienKhamVp.
        If HisHelper.bCpTinhTyLeTienKhamBnVp Then
            'Tính mức hưởng cho tiền khám viện phí theo lần khám
            'Lần khám vượt quá lần lớn nhất đã cấu hình thì lấy tỉ lệ của lần lớn nhất
            Dim minLanThuToiDa As Integer = CInt(If(tbTyLeTienKhamVp Is Nothing OrElse tbTyLeTienKhamVp.Rows.Count = 0, 0, tbTyLeTienKhamVp.AsEnumerable.Max(Function(x) x("lanthu"))))
            Dim lanThuVp As Integer = 0
            Dim riTyLe As DataRow = Nothing
            For ixChiPhi = 0 To tbChiPhi.Rows.Count - 1
                Dim riCps = tbChiPhi.Rows(ixChiPhi)
                If Not (CBool(riCps("latienkham")) AndAlso riCps("maloaik") = 2) Then Continue For
                Dim soLuongTh As Decimal = ModSystem.Round(CDec(riCps("soluong")), iDinhDangSoLuong_) - ModSystem.Round(CDec(riCps("soluongtl")), iDinhDangSoLuong_)
                ' A fully returned exam gets 100 before the dathu check, so this also applies to
                ' collected rows.
                If soLuongTh = 0 Then
                    riCps("tyle") = 100
                    Continue For
                End If
                ' Collected rows (without tlCtDaThu) and a missing or empty rate table leave the
                ' rate unchanged.
                If (CBool(riCps("dathu")) AndAlso Not tlCtDaThu) OrElse (tbTyLeTienKhamVp Is Nothing OrElse tbTyLeTienKhamVp.Rows.Count = 0) Then Continue For 'Nếu dòng đã thu rồi thì kiểm tra tham số, nếu ko tính cả dòng đã thu thì qua dòng tiếp

                lanThuVp = CInt(riCps("lantienkhamvp"))
                riTyLe = tbTyLeTienKhamVp.AsEnumerable.Where(Function(d) CInt(d("lanthu")) = lanThuVp).FirstOrDefault
                ' An exact lanthu match wins; only a visit number above the highest configured one
                ' falls back to that highest row. Example: table with lanthu 1, 2 and 3 and
                ' lantienkhamvp 5 uses the lanthu 3 row; a gap below the maximum finds nothing and
                ' gives 100 on the next line.
                If riTyLe Is Nothing AndAlso lanThuVp > minLanThuToiDa Then
                    riTyLe = tbTyLeTienKhamVp.AsEnumerable.Where(Function(d) CInt(d("lanthu")) = minLanThuToiDa).FirstOrDefault
                End If
                Dim tylekham As Decimal = If(riTyLe Is Nothing, 100, riTyLe("tyle"))
                If ModSystem.IsDBNull(riCps("tyle"), -1) <> tylekham Then riCps("tyle") = tylekham
            Next
        End If

        'Hàm tính tiền BHYT, BN cùng chi trả cho trường hợp thông thường
        Dim hamCaseThuongTuyen As Action(Of DataRow, DataRow) = Sub(ridtl As DataRow, riTyLe As DataRow)
                                                                    ' With no matching tbMucHuong row, the charge row
                                                                    ' itself supplies tyle, tyletren100pt, dmtyle and
                                                                    ' dmtyletren100pt.
                                                                    If riTyLe Is Nothing Then riTyLe = ridtl
                                                                    ' A null theoptthe counts as true, which later lets
                                                                    ' tlCtBhnn be 100.
                                                                    Dim iTyleCtHuongpt = CBool(ModSystem.IsDBNull(ridtl("theoptthe"), 1))
                                                                    Dim tlCtBh As Decimal = 0
                                                                    Dim tlCtBhnn As Decimal = 0
                                                                    Dim tienclCt As Decimal = 0
                                                                    Dim tLePhulieu As Decimal = 0
                                                                    'Tính riêng phần tiền chênh, phụ thu
                                                                    Dim drXacDinh = tbMucHuong.Select("lankhamth = 11").FirstOrDefault
                                                                    If Not drXacDinh Is Nothing Then
                                                                        tienclCt = ModSystem.Round(CDec(drXacDinh("thanhtien")), HisHelper.iDinhDangThanhTien_)
                                                                        tLePhulieu = ModSystem.Round(CDec(drXacDinh("thanhtienphulieu")), HisHelper.iDinhDangThanhTien_)
                                                                    End If

                                                                    If tlCtDaThu OrElse Not CBool(ridtl("dathu")) Then
                                                                        ' Example: thanhtien 200000 and thanhtienphulieu 10
                                                                        ' give tienphulieu 20000.
                                                                        ridtl("tienphulieu") = ModSystem.Round(tienclCt * tLePhulieu / 100, HisHelper.iDinhDangThanhTien_)
                                                                        ' This seeded tienbh is read back as tienCtBh and is
                                                                        ' the final value when tientrongtuyen minus
                                                                        ' tienphulieu is zero.
                                                                        ridtl("tienbh") = tienclCt * ChuanHoaTyleNew(riTyLe("tyle"), riTyLe("tyletren100pt"))
                                                                    End If
                                                                    ' Guards collected rows when tlCtDaThu is false; the
                                                                    ' shown caller in B7 already filters those rows out.
                                                                    If CBool(ridtl("dathu")) AndAlso Not tlCtDaThu Then Exit Sub
                                                                    Dim tienCtBh As Decimal = ModSystem.IsDBNull(ridtl("tienbh"), 0)
                                                                    ' Null tientrongtuyen or tienphulieu counts as 0; a
                                                                    ' zero difference takes the Else branch and keeps
                                                                    ' the seeded tienbh.
                                                                    Dim tienCtTrv = ModSystem.IsDBNull(ridtl("tientrongtuyen"), 0) - ModSystem.IsDBNull(ridtl("tienphulieu"), 0)

                                                                    If tienCtTrv <> 0 Then
                                                                        ' tlCtBh is an amount scaled by the normalized rate,
                                                                        ' while tlCtBhnn is a percent (100 when theoptthe is
                                                                        ' true, else the normalized catalogue rate); the
                                                                        ' larger one is then applied as a percent to
                                                                        ' tienCtTrv plus tienCtBh.
                                                                        tlCtBh = tienCtTrv * ChuanHoaTyleNew(riTyLe("tyle"), riTyLe("tyletren100pt"))
                                                                        tlCtBhnn = If(iTyleCtHuongpt, 100, ChuanHoaTyleNew(riTyLe("dmtyle"), riTyLe("dmtyletren100pt")))
                                                                        If tlCtBh < tlCtBhnn Then
                                                                            tienclCt = (tienCtTrv + tienCtBh) * tlCtBhnn / 100
                                                                        Else
                                                                            tienclCt = (tienCtTrv + tienCtBh) * tlCtBh / 100
                                                                        End If
                                                                        ' tienbncct adds the surcharge percent on top of
                                                                        ' tienclCt and scales by the row's own tyle, with a
                                                                        ' null tyle counting as 100.
                                                                        ridtl("tienbncct") = ModSystem.Round((tienclCt + tLePhulieu * tienclCt / 100) * (ModSystem.IsDBNull(ridtl("tyle"), 100) / 100), iDinhDangThanhTien_)
                                                                        ' tienbh is replaced by the row's insured amount on
                                                                        ' soluong (ChiPhiHuuQuanTlLeNew) times the row's
                                                                        ' tyle rounded to price precision, divided by 100.
                                                                        ridtl("tienbh") = ModSystem.Round(ChiPhiHuuQuanTlLeNew(ridtl) * ModSystem.Round(CDec(ridtl("tyle")), iDinhDangGia_) / 100, HisHelper.iDinhDangThanhTien_)
                                                                    Else
                                                                        ridtl("tienbh") = tienCtBh
                                                                    End If
                                                                End Sub

        ' Main pricing loop: B1 sets the BHYT unit price, B2 applies stent limits, B3 computes
        ' remaining and full amounts. Every row goes through B3, collected or not.
        For ixChiPhi = 0 To tbChiPhi.Rows.Count - 1
            Dim riCp = tbChiPhi.Rows(ixChiPhi)
            ' Only stent rows keep a stent sequence number (lankestent); all others get null,
            ' which keeps them out of B2.
            riCp("stentlanthu") = If(CBool(riCp("lastent")), riCp("lankestent"), System.DBNull.Value)
            ' Clearing dongiabhyt first means B1 rebuilds it from giabhyt, and rows outside B1
            ' (other payer types) end with no BHYT price.
            If CBool(Not riCp("dathu")) OrElse tlCtDaThu Then 'Chưa thu hoặc tính cả dòng đã thu thì set lại giá BHYT
                riCp("dongiabhyt") = DBNull.Value
            End If

            ' The KTC cap row is the latest hieulucden among idm 0, lankhamth 1, nonzero giabv and
            ' khoangtl "V"; the lookup does not read riCp, so each row gets the same cap.
            Dim rMucHuongKtc As DataRow = tbMucHuong.Rows.Cast(Of DataRow)().Where(Function(r) CInt(r("idm")) = 0 AndAlso CInt(r("lankhamth") = 1) AndAlso CDbl(ModSystem.IsDBNull(r("giabv"), 0)) <> 0 AndAlso r("khoangtl") = "V").OrderByDescending(Function(r) CDate(r("hieulucden"))).FirstOrDefault
            ' dgiaToiDa is 0 when no cap row exists or its tranktc is empty.
            Dim dgiaToiDa As Decimal = ModSystem.Round(CDec(If(rMucHuongKtc Is Nothing, 0, ModSystem.IsNullOrEmpty(rMucHuongKtc("tranktc"), 0))), iDinhDangThanhTien_)
            If CBool(Not riCp("dathu")) OrElse tlCtDaThu Then
                'B1. Xử lý đơn giá BHYT theo giá BHYT và trần KTC
                If riCp("maloaik") = ModEnumUlt.IntVal(MaLoaiKs.BH100) OrElse riCp("maloaik") = ModEnumUlt.IntVal(MaLoaiKs.CungChiTra) Then
                    ' The BHYT price becomes giabhyt rounded to price precision, or null when
                    ' giabhyt is null; Decimal.MinValue stands in for null so null and a real
                    ' value never compare equal.
                    If ModSystem.Round(CDec(ModSystem.IsDBNull(riCp("dongiabhyt"), Decimal.MinValue)), iDinhDangGia_) <> ModSystem.Round(CDec(ModSystem.IsDBNull(riCp("giabhyt"), Decimal.MinValue)), iDinhDangGia_) Then
                        riCp("dongiabhyt") = If(ModSystem.IsDBNull(riCp("giabhyt")), DBNull.Value, ModSystem.Round(CDec(riCp("giabhyt")), iDinhDangGia_))
                    End If
                    ' With no giabhyt, a high-tech row priced above the cap gets the cap as its
                    ' BHYT price. Example: dongia 5,000,000 with cap 3,000,000 gives 3,000,000;
                    ' with no cap row the cap is 0, so any positive dongia gets 0.
                    If ModSystem.IsDBNull(riCp("dongiabhyt")) AndAlso CBool(riCp("kythuatcao")) AndAlso ModSystem.Round(CDec(riCp("dongia")), iDinhDangGia_) > ModSystem.Round(dgiaToiDa, iDinhDangGia_) AndAlso ModSystem.Round(CDec(ModSystem.IsDBNull(riCp("dongiabhyt"), Decimal.MinValue)), iDinhDangGia_) <> ModSystem.Round(CDec(ModSystem.IsDBNull(dgiaToiDa, Decimal.MinValue)), iDinhDangGia_) Then
                        riCp("dongiabhyt") = ModSystem.Round(dgiaToiDa, iDinhDangGia_)
                    End If
                End If
            End If

            'B2. Kiểm tra stent BH và BN chi trả
            If (CBool(Not riCp("dathu")) OrElse tlCtDaThu) AndAlso CBool(riCp("lastent")) AndAlso ModSystem.IsNullOrEmpty(riCp("stentlanthu"), -1) > 0 Then
                ' Stents of other payer types leave the Else branch with their stent data cleared
                ' and lastent set to false, so B3 and B7 treat them as ordinary charges.
                If riCp("maloaik") = ModEnumUlt.IntVal(MaLoaiKs.BH100) OrElse riCp("maloaik") = ModEnumUlt.IntVal(MaLoaiKs.CungChiTra) Then
                    ' Returning here stops the whole calculation, leaving earlier rows updated and
                    ' later rows untouched.
                    If tbMucTienStent Is Nothing OrElse tbMucTienStent.Rows.Count = 0 Then
                        'Bắt lỗi danh mục mức tiền stent
                        Return "Danh mục mức tiền Stent vẫn chưa được thiết lập, xin vui lòng kiểm tra lại."
                    End If
                    ' First lookup: either a row flagged khongadtranktc for the first stent, or a
                    ' row not flagged and not theoptthe with the same stentlanthu and idnhomgia;
                    ' the lowest idnhomgia wins.
                    Dim dMuctienStent As DataRow = tbMucTienStent.AsEnumerable.Where(Function(r) (CBool(r("khongadtranktc")) AndAlso CInt(r("stentlanthu")) = 1) OrElse (Not CBool(r("khongadtranktc")) AndAlso Not CBool(r("theoptthe")) AndAlso CInt(r("stentlanthu")) = CInt(riCp("stentlanthu")) AndAlso CInt(r("idnhomgia")) = CInt(riCp("idnhomgia")))).OrderBy(Function(r) r!idnhomgia).FirstOrDefault
                    If dMuctienStent Is Nothing Then 'Cấu hình cũ
                        ' Fallback lookup without the idnhomgia match; the final sort is by
                        ' stentlanthu descending, and since LINQ sorting is stable, ties keep the
                        ' idnhomgia order.
                        dMuctienStent = tbMucTienStent.AsEnumerable.Where(Function(r) CBool(r("khongadtranktc")) = (CInt(r("khongadtranktc")) = CInt(CBool(True) AndAlso CInt(r("stentlanthu")) = CInt(riCp("stentlanthu")))) OrElse (Not CBool(r("khongadtranktc")) AndAlso Not CBool(r("theoptthe")) AndAlso CInt(r("stentlanthu")) = CInt(riCp("stentlanthu")))).OrderBy(Function(r) r!idnhomgia).OrderByDescending(Function(r) r("stentlanthu")).FirstOrDefault
                    End If
                    If dMuctienStent Is Nothing Then
                        Return "Không tìm thấy thiết lập mức tiền Stent cho mahh = " & riCp("mahh") & ", lần kê thứ " & riCp("stentlanthu")
                    End If
                    ' The cap is skipped when the charge row itself is flagged khongadtranktc and
                    ' is the first stent.
                    If Not (CBool(riCp("khongadtranktc")) AndAlso riCp("stentlanthu") = 1) Then
                        'Giới hạn giá stent theo mức tiền tối đa
                        If Not ModSystem.IsDBNull(riCp("giabhyt")) Then
                            ' Cap: the lower of giabhyt (or dongia when giabhyt is null) and
                            ' sotienmax. Example: giabhyt 40,000,000 with sotienmax 36,000,000
                            ' gives 36,000,000.
                            riCp("dongiabhyt") = Math.Min(riCp("giabhyt"), dMuctienStent("sotienmax"))
                        Else
                            riCp("dongiabhyt") = Math.Min(riCp("dongia"), dMuctienStent("sotienmax"))
                        End If
                    End If
                    ' A BHYT price equal to dongia is cleared; later steps fall back to dongia
                    ' when it is null, so the amounts stay the same.
                    If Not ModSystem.IsDBNull(riCp("dongiabhyt")) AndAlso riCp("dongiabhyt") = riCp("dongia") Then riCp("dongiabhyt") = DBNull.Value
                    ' The stent rate comes from the setup row; tyletren100pt is true exactly when
                    ' that row is not theoptthe, letting the rate exceed 100 in ChuanHoaTyleNew.
                    riCp("tyle") = dMuctienStent("tyle")
                    If CBool(Not dMuctienStent("theoptthe")) Then
                        riCp("tyletren100pt") = True
                    Else
                        riCp("tyletren100pt") = False
                    End If
                    ' B7 reads these two values to decide how a fixed stent's pthuong is derived.
                    riCp("dmtienstentmax") = dMuctienStent("sotienmax")
                    riCp("dmstentcodinh") = Not CBool(dMuctienStent("theoptthe"))
                Else
                    riCp("dongiabhyt") = DBNull.Value
                    riCp("tyle") = 100
                    riCp("tyletren100pt") = False
                    riCp("dmtienstentmax") = DBNull.Value
                    riCp("dmstentcodinh") = DBNull.Value
                    riCp("lastent") = False
                End If
            End If
            'B3. Tính số lượng và thành tiền
            Dim tduSl = ModSystem.Round(CDec(riCp("soluong")), iDinhDangSoLuong_) - ModSystem.Round(CDec(riCp("soluongtl")), iDinhDangSoLuong_)
            If ModSystem.IsDBNull(riCp("soluongst"), Decimal.MinValue) <> tduSl Then riCp("soluongst") = tduSl
            ' thanhtienst is soluongst times dongia, scaled by tyle/100 only for service rows.
            ' Example: soluongst 2, dongia 150,000, service with tyle 50 gives 150,000.
            tduSl = ModSystem.Round(CDec(ModSystem.Round(CDec(riCp("soluongst")), iDinhDangSoLuong_) * ModSystem.Round(CDec(riCp("dongia")), iDinhDangGia_) * If(CBool(riCp("ladichvu")), riCp("tyle") / 100, 1)), iDinhDangThanhTien_)
            If ModSystem.IsDBNull(riCp("thanhtienst"), Decimal.MinValue) <> tduSl Then riCp("thanhtienst") = tduSl
            ' BN100 and MienPhi rows carry no insured amount.
            If riCp("maloaik") = ModEnumUlt.IntVal(MaLoaiKs.BN100) OrElse riCp("maloaik") = ModEnumUlt.IntVal(MaLoaiKs.MienPhi) Then
                If Not ModSystem.IsDBNull(riCp("thanhtienbhst")) Then riCp("thanhtienbhst") = DBNull.Value
            ElseIf CBool(riCp("lastent")) Then
                ' For stents the raw tyle is applied without the 100 ceiling of ChuanHoaTyleNew.
                ' Example: price 36,000,000, soluongst 1, tyle 50 gives 18,000,000.
                tduSl = ModSystem.Round(CDec(ModSystem.Round(CDec(ModSystem.IsDBNull(riCp("dongiabhyt"), riCp("dongia"))), iDinhDangGia_) * ModSystem.Round(CDec(riCp("soluongst")), iDinhDangSoLuong_) * riCp("tyle") / 100), iDinhDangThanhTien_)
                If ModSystem.IsDBNull(riCp("thanhtienbhst"), Integer.MinValue) <> tduSl Then riCp("thanhtienbhst") = tduSl
            Else
                ' Other rows use the normalized rate on soluongst.
                tduSl = hamThanhTienST(riCp)
                If ModSystem.IsDBNull(riCp("thanhtienbhst"), Decimal.MinValue) <> tduSl Then riCp("thanhtienbhst") = tduSl
            End If
            ' The same three amounts on the full quantity (soluong) are rebuilt only for rows that
            ' are recalculated.
            If CBool(Not riCp("dathu")) OrElse tlCtDaThu Then 'Chưa thu hoặc tính cả dòng đã thu thì tính lại thành tiền
                tduSl = ModSystem.Round(CDec(ModSystem.Round(CDec(riCp("soluong")), iDinhDangSoLuong_) * ModSystem.Round(CDec(riCp("dongia")), iDinhDangGia_) * If(CBool(riCp("ladichvu")), riCp("tyle") / 100, 1)), iDinhDangThanhTien_)
                If ModSystem.IsDBNull(riCp("thanhtien"), Decimal.MinValue) <> tduSl Then riCp("thanhtien") = tduSl
                If riCp("maloaik") = ModEnumUlt.IntVal(MaLoaiKs.BN100) OrElse riCp("maloaik") = ModEnumUlt.IntVal(MaLoaiKs.MienPhi) Then
                    If Not ModSystem.IsDBNull(riCp("thanhtienbh")) Then riCp("thanhtienbh") = DBNull.Value
                ElseIf CBool(riCp("lastent")) Then
                    tduSl = ModSystem.Round(CDec(ModSystem.Round(CDec(ModSystem.IsDBNull(riCp("dongiabhyt"), riCp("dongia"))), iDinhDangGia_) * ModSystem.Round(CDec(riCp("soluong")), iDinhDangSoLuong_) * riCp("tyle") / 100), iDinhDangThanhTien_)
                    If ModSystem.IsDBNull(riCp("thanhtienbh"), Integer.MinValue) <> tduSl Then riCp("thanhtienbh") = tduSl
                Else
                    tduSl = ChiPhiHuuQuanTlLeNew(riCp)
                    If ModSystem.IsDBNull(riCp("thanhtienbh"), Decimal.MinValue) <> tduSl Then riCp("thanhtienbh") = tduSl
                End If
            End If
        Next
        'Phân bổ đơn giá BHYT của bộ dụng cụ cho các chi phí trong bộ
        If tbBoDungCu IsNot Nothing AndAlso tbBoDungCu.Rows.Count > 0 Then
            ' Members are uncollected rows with ckgianhang and maloaik 3; dathu is read directly
            ' here, so collected rows are excluded even when tlCtDaThu is true.
            Dim drBos = tbChiPhi.AsEnumerable.Where(Function(r) CBool(r("ckgianhang")) AndAlso CBool(CInt(r("maloaik")) = 3) AndAlso Not CBool(r("dathu"))).ToArray()
            ' Rows are grouped by their kit id column; each group key is matched against the kit
            ' id in tbBoDungCu.
            Dim dctNhomBos As Dictionary(Of Integer, DataRow()) = drBos.GroupBy(Function(ri) CInt(ri(CSColKey.NhomBoId))).ToDictionary(Function(gr) gr.Key, Function(gr) gr.ToArray)
            If drBos.Count > 0 Then
                Dim tnTheoKeBoDungCu As Decimal = 0
                Dim bndcsIdls() As DataRow = Nothing
                Dim bndcDr As DataRow = Nothing
                Dim tienbhNow As Decimal = 0
                Dim dgBhytCt As Decimal = 0
                Dim tienCpBhNhomCp As Decimal = 0
                Dim rDmBoDungCu As DataRow = Nothing
                For Each item In dctNhomBos
                    ' Groups without a kit entry keep their B3 prices.
                    rDmBoDungCu = tbBoDungCu.AsEnumerable.Where(Function(r) CInt(r(ThuocVtCtChung.KeId)) = item.Key).FirstOrDefault
                    If rDmBoDungCu Is Nothing Then Continue For
                    'Tổng thành tiền của các chi phí trong bộ
                    tnTheoKeBoDungCu = item.Value.Sum(Function(r) CDec(r("thanhtienst")))
                    'Không phân bổ khi tổng thành tiền bằng 0
                    If tnTheoKeBoDungCu = 0 Then Continue For
                    ' The kit price read here must not be null, as CDec would fail.
                    dgBhytCt = CDec(rDmBoDungCu("dongiabh"))
                    bndcsIdls = item.Value
                    tienCpBhNhomCp = 0
                    ' Each member gets a share in proportion to its thanhtienst, as a unit price;
                    ' the last member takes the remainder so the rounded amounts add up to the kit
                    ' price. Example: kit 1,000,000; members 300,000 (soluongst 1) and 700,000
                    ' (soluongst 2) get 300,000 and then (1,000,000 − 300,000)/2 = 350,000 per
                    ' unit. A member with soluongst 0 gets 0, including the last one.
                    For ixItem As Integer = 0 To bndcsIdls.Count - 1
                        bndcDr = bndcsIdls(ixItem)
                        If CDec(bndcDr("soluongst")) = 0 Then
                            tienbhNow = 0
                        ElseIf ixItem = bndcsIdls.Count - 1 Then
                            tienbhNow = ModSystem.Round(CDec((dgBhytCt - tienCpBhNhomCp) / bndcDr("soluongst")), HisHelper.iDinhDangGia_)
                        Else
                            tienbhNow = ModSystem.Round(CDec(dgBhytCt * (bndcDr("thanhtienst") / tnTheoKeBoDungCu / bndcDr("soluongst"))), HisHelper.iDinhDangGia_)
                        End If
                        bndcDr("dongiabhyt") = tienbhNow
                        ' Both insured amounts are recomputed so B6 and B7 see the allocated
                        ' price.
                        bndcDr("thanhtienbh") = ChiPhiHuuQuanTlLeNew(bndcDr)
                        bndcDr("thanhtienbhst") = hamThanhTienST(bndcDr)
                        ' The running total uses the rounded unit price times quantity, so the
                        ' last member absorbs the rounding differences.
                        tienCpBhNhomCp += ModSystem.Round(CDec(bndcDr("dongiabhyt") * bndcDr("soluongst")), HisHelper.iDinhDangThanhTien_)
                    Next
                Next
            End If
        End If

        'B6. Tính tổng tiền gói kythuatcao
        Dim tbGoiKtc As DataTable = tbGopNhom.DefaultView.ToTable("DsGoiKTC", True, "magopktc", "tennhom")
        tbGoiKtc.Columns.Add(New DataColumn("tongtiengoi", GetType(Decimal)))
        For Each dr As DataRow In tbGoiKtc.Rows
            ' Package total: thanhtienbhst summed over BH100 and CungChiTra rows of the same
            ' magopktc, collected rows included.
            dr("tongtiengoi") = tbChiPhi.Rows.Cast(Of DataRow).Where(Function(r) CInt(r("magopktc")) = CInt(dr("magopktc")) And (CInt(r("maloaik")) = MaLoaiKs.BH100 Or CInt(r("maloaik")) = MaLoaiKs.CungChiTra)).Sum(Function(r) CDec(r("thanhtienbhst")))
            ' Each package total is written to the console.
            Console.WriteLine("magopktc: " & dr("magopktc").ToString & " - tongtiengoi: " & dr("tongtiengoi"))
        Next

        'B7. Tính tiền BHYT, BN theo mức hưởng và trần KTC
        For Each ricp As DataRow In tbChiPhi.Rows
            ' A null or empty dathu counts as not collected.
            If Not CBool(ModSystem.IsNullOrEmpty(ricp("dathu"), False)) OrElse tlCtDaThu Then
                ' Match on idm and lankhamth; with no match the shared routine uses the row itself
                ' for rates.
                Dim riTyLe = tbMucHuong.Rows.Cast(Of DataRow).Where(Function(ms) CInt(ms("idm")) = CInt(ricp("idm")) AndAlso CInt(ms("lankhamth")) = CInt(ricp("lankhamth"))).FirstOrDefault
                ' Rows that are not BH100 or CungChiTra, or that are not high-tech, take the
                ' ordinary split.
                If Not (ricp("maloaik") = ModEnumUlt.IntVal(MaLoaiKs.BH100) OrElse ricp("maloaik") = ModEnumUlt.IntVal(MaLoaiKs.CungChiTra)) OrElse Not CBool(ricp("kythuatcao")) Then
                    hamCaseThuongTuyen.Invoke(ricp, riTyLe)
                Else
                    ' A matched row with no tranktc stops the calculation; with no matched row the
                    ' cap stays 0 instead.
                    If riTyLe IsNot Nothing AndAlso ModSystem.IsDBNull(riTyLe("tranktc")) Then
                        'B7.1. Bắt lỗi trường hợp không tìm thấy trần KTC
                        Return "Không tìm thấy thiết lập trần KTC cho mã thẻ [" & riTyLe("sothe") & "] của bệnh nhân ngày kê [" & CDate(ricp("ngay")).ToString("dd/MM/yyyy HH:mm") & "]."
                    End If
                    'B7.2. Tìm gói KTC của chi phí
                    Dim rGopNhom As DataRow = Nothing
                    ' A row belongs to a package when a tbGopNhom row with tennhom true has
                    ' idtlgoi equal to the row's idtl.
                    If Not tbGopNhom Is Nothing Then rGopNhom = tbGopNhom.AsEnumerable.Where(Function(r) CBool(r("tennhom")) AndAlso CInt(r("idtlgoi")) = CInt(ricp("idtl"))).FirstOrDefault
                    If rGopNhom Is Nothing OrElse CBool(ricp("cpngoaigoi")) Then
                        'Ko thuộc gói KTC hoặc chi phí ngoài gói thì tính như thông thường
                        hamCaseThuongTuyen.Invoke(ricp, riTyLe)
                    Else
                        Dim pTheKtc As Decimal = 0
                        Dim pThuongKtc As Decimal = 0
                        Dim tRanKtc As Decimal = 0
                        Dim dungTuyenKtc As Boolean = False
                        ' With no tbMucHuong row, all package figures stay 0 and dungTuyenKtc
                        ' false, so a package total above 0 goes to the over-cap branch and tienbh
                        ' becomes 0.
                        If Not riTyLe Is Nothing Then
                            pTheKtc = CDec(ModSystem.IsDBNull(riTyLe("ptthe"), 0))
                            'Trong thời gian miễn cùng chi trả thì hưởng 100%
                            If Not ModSystem.IsDBNull(riTyLe("ngaymcct")) AndAlso CDate(ricp("ngay")) >= CDate(riTyLe("ngaymcct")) AndAlso (ModSystem.IsDBNull(riTyLe("ngayktmcct")) OrElse CDate(ricp("ngay")) <= CDate(riTyLe("ngayktmcct"))) Then
                                pThuongKtc = New Decimal(100)
                            Else
                                pThuongKtc = CDec(ModSystem.IsDBNull(riTyLe("pthuong"), 0))
                            End If
                            tRanKtc = CDec(ModSystem.IsNullOrEmpty(riTyLe("tranktc"), 0))
                            dungTuyenKtc = CBool(riTyLe("dungtuyen"))
                        End If
                        ' With this setting at 1, the cap is scaled by the benefit percent.
                        ' Example: tranktc 45,000,000 with pthuong 80 gives 36,000,000.
                        If HisHelper.iNhanPtHuongVaoTienGoiKTCPhoi6556 = 1 Then tRanKtc = tRanKtc * pThuongKtc / 100

                        ' The package total comes from B6; an unmatched magopktc gives 0.
                        Dim tbKtcg As Decimal = tbGoiKtc.Rows.Cast(Of DataRow).Where(Function(r) CInt(r("magopktc")) = CInt(rGopNhom("magopktc"))).Select(Function(r) CDec(r("tongtiengoi"))).FirstOrDefault
                        ' Only a total strictly above the cap is spread; a total equal to the cap
                        ' takes the ordinary split.
                        If tbKtcg > tRanKtc Then
                            'B7.3. Tổng tiền gói vượt trần KTC: phân bổ trần KTC theo tỉ lệ thành tiền
                            If ModSystem.IsDBNull(ricp("ktcvuottran")) OrElse Not CBool(ricp("ktcvuottran")) Then ricp("ktcvuottran") = True
                            ' A fixed stent stores its benefit relative to the card percent.
                            ' Example: pThuongKtc 80 and pTheKtc 80 give 100; pTheKtc 0 gives 0.
                            If CBool(ricp("lastent")) AndAlso CBool(ricp("dmstentcodinh")) Then 'Stent cố định
                                ricp("pthuong") = If(pTheKtc = 0, 0, pThuongKtc / pTheKtc * 100)
                            Else
                                ricp("pthuong") = pThuongKtc
                            End If
                            ' tienbh is the row's BHYT amount times its share of the cap
                            ' (tRanKtc/tbKtcg) times the benefit, with the benefit taken as 100
                            ' when tyletren100pt is set. Example: 10,000,000 × 1 × 100% ×
                            ' 36,000,000/60,000,000 × 80% = 4,800,000.
                            ricp("tienbh") = If(tRanKtc = 0 OrElse tbKtcg = 0, 0, ModSystem.Round(CDec(ModSystem.IsDBNull(ricp("dongiabhyt"), ricp("dongia")) * ricp("soluongst") * ricp("tyle") / 100 * tRanKtc * If(CBool(ricp("tyletren100pt")), New Decimal(100), pThuongKtc) / 100 / tbKtcg), iDinhDangThanhTien_))
                            ' Example continued: thanhtienbhst 10,000,000 leaves tienbn 5,200,000.
                            ricp("tienbn") = ricp("thanhtienbhst") - ricp("tienbh")
                            If dungTuyenKtc Then
                                ' On-route rows pay, as co-payment, the row's share of the cap
                                ' minus tienbh, bounded by tienbn. Example: 10,000,000 × 0.6 −
                                ' 4,800,000 = 1,200,000, lower than 5,200,000.
                                ricp("tienbncct") = Math.Min(ricp("tienbn"), ricp("thanhtienbhst") * tRanKtc / tbKtcg - ricp("tienbh"))
                            Else
                                ' Off-route rows scale the cap share by pThuongKtc/pTheKtc when
                                ' theoptthe is set and round the result; pTheKtc 0 makes it
                                ' min(tienbn, 0).
                                ricp("tienbncct") = Math.Min(ricp("tienbn"), ModSystem.Round(CDec(If(pTheKtc = 0, 0, ricp("thanhtienbhst") * tRanKtc / tbKtcg * If(CBool(riTyLe("theoptthe")), CDbl(pThuongKtc / pTheKtc), 1.0) - ricp("tienbh"))), iDinhDangThanhTien_))
                            End If
                        Else
                            'B7.4. Tổng tiền gói ko vượt trần thì tính như thông thường
                            hamCaseThuongTuyen.Invoke(ricp, riTyLe)
                        End If
                    End If
                End If
                'Xử lý nguồn chi trả khác
                Dim tlNguonKhac = LayTlNguonChiTraKhac(ricp, tbNguonChiTraKhac)
                ' With no other source, or a MienPhi row, the row keeps its split and any earlier
                ' other-source link is cleared.
                If tlNguonKhac Is Nothing OrElse ricp("maloaik") = ModEnumUlt.IntVal(MaLoaiKs.MienPhi) Then
                    ricp("tiennk") = 0
                    ricp("idtlnguonkhac") = DBNull.Value
                    Continue For
                End If
                Dim tienNguonKhac As Decimal = 0
                ' A fixed sotien wins; otherwise the percent (null as 100) applies to thanhtienst
                ' when tyletren100pt is set, else to tienbn.
                If Not ModSystem.IsDBNull(tlNguonKhac("sotien")) Then
                    tienNguonKhac = CDec(tlNguonKhac("sotien"))
                ElseIf CBool(tlNguonKhac("tyletren100pt")) Then
                    tienNguonKhac = ModSystem.Round(CDec(ricp("thanhtienst") * ModSystem.IsDBNull(tlNguonKhac("tyle"), 100) / 100), iDinhDangThanhTien_)
                Else
                    tienNguonKhac = ModSystem.Round(CDec(ricp("tienbn") * ModSystem.IsDBNull(tlNguonKhac("tyle"), 100) / 100), iDinhDangThanhTien_)
                End If
                ' The other source never pays more than thanhtienst. Example: thanhtienst
                ' 1,000,000, tienbh 700,000, tienbn 300,000 and a source of 500,000: tienbh drops
                ' by the 200,000 above tienbn to 500,000, tienbn becomes 0 and tienbncct becomes
                ' 0.
                ricp("tiennk") = Math.Min(ricp("thanhtienst"), tienNguonKhac)
                If ricp("tiennk") <> 0 Then
                    'Tiền BHYT
                    If ricp("tienbh") <> 0 AndAlso ricp("tiennk") > ricp("tienbn") Then ricp("tienbh") = Math.Max(0, ricp("tienbh") - (ricp("tiennk") - ricp("tienbn")))
                    'Tiền BN
                    ricp("tienbn") = Math.Max(0, ricp("tienbn") - ricp("tiennk"))
                    ' tienbncct is reduced by the same amount, kept at 0 or more, and never left
                    ' above the new tienbn.
                    ricp("tienbncct") = Math.Min(ricp("tienbn"), Math.Max(0, ricp("tienbncct") - ricp("tiennk")))
                End If
                ' The link to the paying source is stored only when a source was found.
                ricp("idtlnguonkhac") = tlNguonKhac("idtl")
            End If
        Next
        ' An empty string tells the caller that every row was processed.
        Return ""
    End Function

    ''' <summary>
    ''' The rate in percent: a null rate is 100, and a rate above 100 stands only when
    ''' tyletren100pt allows it.
    ''' </summary>
    Private Shared Function ChuanHoaTyleNew(tyle As Object, tyletren100pt As Object) As Decimal
        ' Examples: tyle 120 with tyletren100pt false gives 100, with it true gives 120; a null
        ' tyletren100pt counts as false.
        Dim tl As Decimal = CDec(ModSystem.IsDBNull(tyle, 100))
        Return If(CBool(ModSystem.IsDBNull(tyletren100pt, False)), tl, Math.Min(tl, 100D))
    End Function

    ''' <summary>
    ''' The insured amount of a charge row: BHYT unit price (dongia when null) × quantity × rate.
    ''' </summary>
    Private Shared Function ChiPhiHuuQuanTlLeNew(r As DataRow, Optional cotSoLuong As String = "soluong") As Decimal
        ' Each factor is rounded to its own precision before multiplying. Example: dongiabhyt
        ' null, dongia 150,000, soluong 2, tyle 80 gives 240,000.
        Return ModSystem.Round(ModSystem.Round(CDec(ModSystem.IsDBNull(r("dongiabhyt"), r("dongia"))), HisHelper.iDinhDangGia_) * ModSystem.Round(CDec(r(cotSoLuong)), HisHelper.iDinhDangSoLuong_) * ChuanHoaTyleNew(r("tyle"), r("tyletren100pt")) / 100, HisHelper.iDinhDangThanhTien_)
    End Function

    ''' <summary>The insured amount of what remains after returns (soluongst).</summary>
    Private Shared Function hamThanhTienST(r As DataRow) As Decimal
        ' B3 and the kit allocation use this for thanhtienbhst, which B6 sums into package totals.
        Return ChiPhiHuuQuanTlLeNew(r, "soluongst")
    End Function

#End Region

End Class

' Provides row predicates, name formatters and a transfer check for moving a charge row from one
' payment account to another. Each filter class and XuLyChuyenKhoan keeps its inputs in public
' fields, so the caller has to fill those fields before it calls the predicates or
' KiemTraChuyenKhoan. The transfer check reads the account tables, the patient status and its site
' settings. It runs its checks in a fixed order and returns the message of the first one that
' fails, or an empty string when the transfer is allowed.
Imports CommonComponents
Imports CommonComponents.ModEnumUlt
Imports System.Data.DataTableExtensions

Partial Public Class ThanhToanHelper

    Partial Friend Class ChiPhiFilter
        ''' <summary>
        ''' Reference row, which must be set before either predicate runs; a candidate matches when
        ''' its mathanhtoanct equals this row's.
        ''' </summary>
        Public rChiPhiChenh As DataRow
        Function GetChiTietChenhTyLe(ByVal r As DataRow) As Boolean
            ' The RowState test comes first and AndAlso short-circuits, so deleted rows are
            ' skipped before their items are read, because reading a deleted row's current values
            ' throws. A candidate matches only if chenhtyle is also true.
            Return Not (r.RowState = DataRowState.Deleted) AndAlso r.Item("mathanhtoanct") = rChiPhiChenh.Item("mathanhtoanct") AndAlso CBool(r("chenhtyle"))
        End Function
        Function GetChiTietChenhGia(ByVal r As DataRow) As Boolean
            ' Same rule as GetChiTietChenhTyLe, but the flag tested is chenhgia.
            Return Not (r.RowState = DataRowState.Deleted) AndAlso r.Item("mathanhtoanct") = rChiPhiChenh.Item("mathanhtoanct") AndAlso CBool(r("chenhgia"))
        End Function
    End Class

    ' Selectors of XuLyChuyenKhoan: the account name of a dmkhoan row and the payer name of a
    ' dmkhoansd row.
    Friend Shared Function ChonTenKhoan(r As DataRow) As Object
        Return r("tenkhoan")
    End Function
    Friend Shared Function ChonTenDoiTuong(r As DataRow) As Object
        Return r("tendoituong")
    End Function

    Friend Class ThuTienLanKhamFilter
        ''' <summary>
        ''' Visit numbers compared against the lankham column: lankham by GetChiTietThuTien and
        ''' lankhamdtrixa by GetChiTietThuTienDtriXa.
        ''' </summary>
        Public lankhamdtrixa, lankham As Integer
        Function GetChiTietThuTien(ByVal rc As DataRow) As Boolean
            Return rc.Item("lankham") = lankham
        End Function
        Function GetChiTietThuTienDtriXa(ByVal rc As DataRow) As Boolean
            Return rc.Item("lankham") = lankhamdtrixa
        End Function
    End Class

    Friend Class ChiTietFilter
        ''' <summary>
        ''' Reference row for GetChiTiet; it must be set before the predicate is used.
        ''' </summary>
        Public r As DataRow
        Function GetChiTiet(ByVal rc As DataRow) As Boolean
            Return r.Item("mathanhtoanct") = rc.Item("mathanhtoanct")
        End Function
    End Class

    Partial Friend Class XuLyChuyenKhoan
        Public thayDoiNguonDvtq As Boolean
        Public db As IDatabaseAccess
        ''' <summary>
        ''' Every field below is public and is assigned by the caller; KiemTraChuyenKhoan reads them
        ''' without checking that they are set.
        ''' </summary>
        Public Dic_MaKhoanNhom As Dictionary(Of String, DataRow)
        Public dic_DsThietLapDichVu As Dictionary(Of String, String)
        Public dinhDangGia_ As Integer
        Public dinhDangSoLuong_ As Integer
        ''' <summary>
        ''' tenKhoan, tenDoiTuongLayGia and chiTietTenKhoan are delegates that KiemTraChuyenKhoan
        ''' calls only to build rejection messages, so each one must be assigned before a check that
        ''' can fail.
        ''' </summary>
        Public chiTietTenKhoan As Func(Of DataRow, String)
        Public tenDoiTuongLayGia As Func(Of Integer, String)
        Public tenKhoan As Func(Of Integer, String)
        Public coDonThuoc As Boolean
        Public coTheBHYT As Boolean
        Public danhSachMa() As Long
        Public maDoiTuongDich As Integer
        Public ngayMaxGiaCu As Date
        Public options As ChuyenKhoanOptions
        Public bill As DataRow
        Public _inf As TrangThaiBN
        Public dsBenhBnIp As DataTable
        Public dschiphis As DataTable
        Public ctDsChuyen As DataTable
        Public ctDsChuyenKhoan As DataTable
        Public dtGiaDichVu As DataTable
        Public dmkhoan As DataTable
        Public dmkhoansd As DataTable
        Public dt_BaoHiem As DataTable
        ''' <summary>
        ''' True when the row's mathanhtoanct is one of the pelrimex in danhSachMa.
        ''' </summary>
        Function ThuocDanhSachMa(ByVal r As DataRow) As Boolean
            ' danhSachMa must be non-null; the lookup is a linear scan of the array.
            Return danhSachMa.Contains(CLng(r.Item("mathanhtoanct")))
        End Function
        Function GetTenKhoan(ByVal maKhoan As Integer) As String
            ' Wraps the first matching dmkhoan name in brackets and appends the code when
            ' HisHelper.bTaiKhoanPhanMem_ is set. For example, makhoan 7 named X gives "[X]
            ' (makhoan = 7)".
            Return "[" & dmkhoan.Rows.Cast(Of DataRow).Where(Function(r) r.Item("makhoan") = maKhoan).Select(AddressOf ChonTenKhoan).FirstOrDefault().ToString() & "]" & If(HisHelper.bTaiKhoanPhanMem_, " (makhoan = " & maKhoan & ")", "")
        End Function
        Function GetTenKhoanByInfo(ByVal rChiPhi As DataRow) As String
            Return tenKhoan(CInt(rChiPhi.Item("makhoan")))
        End Function
        Function GetTenDoiTuongLayGia(ByVal maDoiTuong As Integer) As String
            ' Uses the same format as GetTenKhoan, but applied to dmkhoansd. When no row matches,
            ' FirstOrDefault gives Nothing and VB's & turns it into an empty string, so the result
            ' starts with "[]".
            Return "[" & dmkhoansd.AsEnumerable().Where(Function(r) r.Item("madoituong") = maDoiTuong).Select(AddressOf ChonTenDoiTuong).FirstOrDefault() & "]" & If(HisHelper.bTaiKhoanPhanMem_, " (madoituong = " & maDoiTuong & ")", "")
        End Function
        Function KiemTraChuyenKhoan(ByVal rChiPhi As DataRow, ByVal maKhoanDich As Integer, ByVal slChuyen As Decimal, ByVal maDoiTuongGia As Integer) As String
            ' The category (maloaik) of the charge's current account, reused by several later
            ' checks.
            Dim maLoaiKsNguon As Integer = CInt(dmkhoan.AsEnumerable().Where(Function(r) r.Item("makhoan") = CInt(rChiPhi.Item("makhoan"))).FirstOrDefault().Item("maloaik"))
            ' Evaluates to 0 when options has CpChuyenChiPhiDaThu or iCpChuyenKhoanChuyenGiaCpDaThu
            ' is non-zero. Otherwise it is 1, and any charge with dathu set is rejected outright.
            Dim KhongKiemSoatGiaDaThuChuyenKhoan As Integer = If(((options And ChuyenKhoanOptions.CpChuyenChiPhiDaThu) <> 0 OrElse HisHelper.iCpChuyenKhoanChuyenGiaCpDaThu <> 0), 0, 1)
            Dim result As String
            If KhongKiemSoatGiaDaThuChuyenKhoan <> 0 AndAlso CBool(rChiPhi.Item("dathu")) Then
                Return "Chi phí " & GetTenChiPhi(rChiPhi, False, False) & " đã phát sinh tiền thu."
            End If
            ' Applies only when patient group maDoiTuongDich equals the status group
            ' _inf.MaDoiTuong. For BHYT patients, any change of account category is blocked. For
            ' other patients, only a move into or out of category 4 is blocked.
            If (CBool(rChiPhi.Item("dathu")) AndAlso Not HisHelper.bKhongKiemSoatGiaCpDaThu AndAlso HisHelper.iCpChuyenKhoanChuyenGiaCpDaThu = 0 AndAlso maDoiTuongDich = _inf.MaDoiTuong) Then
                Dim maLoaiKsDich As Integer = CInt(dmkhoan.AsEnumerable().Where(Function(r) r.Item("makhoan") = maKhoanDich).FirstOrDefault().Item("maloaik"))
                If (_inf.DoiTuongBHYT AndAlso maLoaiKsDich <> maLoaiKsNguon) OrElse (Not _inf.DoiTuongBHYT AndAlso ((maLoaiKsDich = 4 AndAlso maLoaiKsNguon <> 4) OrElse (maLoaiKsDich <> 4 AndAlso maLoaiKsNguon = 4))) Then result = "Chi phí " & GetTenChiPhi(rChiPhi, False, False) & " đã phát sinh tiền thu, bạn không thể chuyển từ khoản " & tenKhoan(CInt(rChiPhi.Item("makhoan"))) & " sang khoản " & tenKhoan(maKhoanDich) & " do không cùng loại khoản [" & DisplayedText(CType([Enum].Parse(GetType(MaLoaiKs), CStr(maLoaiKsDich)), MaLoaiKs)) & "]." : Return result
            End If
            ' A site-specific rule that applies only when sMaCoSoKCB equals this code, the patient
            ' is BHYT and coDonThuoc is set: a move from category 3 to category 2 is blocked.
            If (HisHelper.sMaCoSoKCB = "40542" AndAlso _inf.DoiTuongBHYT AndAlso coDonThuoc) Then
                Dim maLoaiPhi As Integer = CInt(dmkhoan.AsEnumerable().Where(Function(r) r.Item("makhoan") = maKhoanDich).FirstOrDefault().Item("maloaik"))
                If (maLoaiPhi = 2 AndAlso maLoaiKsNguon = 3) Then Return "Bệnh nhân đã có đơn, bạn không thể chuyển khoản chi phí từ BN100% sang cùng chi trả."
            End If
            ' The quantity checks run in this order. For example, with soluong 10 and soluongst 6,
            ' a slChuyen of 7 is rejected by the third check, while 6 passes.
            If (slChuyen < 0) Then Return "Số lượng chuyển [" & FormatNumber(slChuyen, dinhDangSoLuong_) & "] trên chi phí " & GetTenChiPhi(rChiPhi, False, False) & " không được phép âm."
            If (rChiPhi.Item("soluongst") > rChiPhi.Item("soluong")) Then
                Return "Số lượng sau trả [" & FormatNumber(rChiPhi.Item("soluongst"), dinhDangSoLuong_) & "] trên chi phí " & GetTenChiPhi(rChiPhi, False, False) & " lớn hơn số lượng gốc [" & FormatNumber(rChiPhi.Item("soluong"), dinhDangSoLuong_) & "]."
            End If
            If (slChuyen > rChiPhi.Item("soluongst")) Then
                Return "Số lượng chuyển [" & FormatNumber(slChuyen, dinhDangSoLuong_) & "] trên chi phí " & GetTenChiPhi(rChiPhi, False, False) & " không được phép lớn hơn số lượng còn lại [" & FormatNumber(rChiPhi.Item("soluongst"), dinhDangSoLuong_) & "]."
            End If
            ' Takes the first usage setting for the target patient group maDoiTuongDich, not for
            ' maDoiTuongGia.
            Dim rKhoanSD As DataRow = dmkhoansd.Rows.Cast(Of DataRow).Where(Function(r) r.Item("madoituong") = maDoiTuongDich).FirstOrDefault()
            If (rKhoanSD Is Nothing) Then Return "Không tìm thấy thiết lập khoản sử dụng cho đối tượng [" & tenDoiTuongLayGia(maDoiTuongDich) & "] điều trị " & chiTietTenKhoan(rChiPhi)
            ' The account code is matched with its parentheses, so the target 2 does not match a
            ' khoansd of "(3)(12)", while 12 does. The message treats a null madieutri as
            ' outpatient and any other value as inpatient.
            If Not rKhoanSD.Item("khoansd").ToString().Contains("(" & maKhoanDich & ")") Then Return "Khoản chuyển sang " & tenKhoan(maKhoanDich) & " trên chi phí " & GetTenChiPhi(rChiPhi, False, False) & " không được thiết lập cho đối tượng [" & tenDoiTuongLayGia(maDoiTuongDich) & "] ở dạng điều trị [" & If(ModSystem.IsDBNull(rChiPhi.Item("madieutri")), "Ngoại trú", "Nội trú") & "]."
            ' This tests the target category maLoaiKsDichChuyen, not the source. Category BH100 or
            ' CungChiTra counts only when coTheBHYT is set.
            Dim maLoaiKsDichChuyen As Integer = CInt(dmkhoan.AsEnumerable().Where(Function(r) r.Item("makhoan") = maKhoanDich).FirstOrDefault().Item("maloaik"))
            If CBool(rChiPhi.Item("chibn100")) AndAlso (maLoaiKsDichChuyen = IntVal(MaLoaiKs.MienPhi) OrElse (coTheBHYT AndAlso (maLoaiKsDichChuyen = IntVal(MaLoaiKs.BH100) OrElse maLoaiKsDichChuyen = IntVal(MaLoaiKs.CungChiTra)))) Then
                Return "Chi phí " & GetTenChiPhi(rChiPhi, False, False) & " được thiết lập chỉ cho phép kê trên khoản BN100%."
            End If
            ' The ICD checks run only for non-service charges whose account really changes. They
            ' run when iCanhBaoKeThuocCamBenh_ is 2, or when it is 4 and the patient is BHYT and
            ' the source category is 1 or 3.
            If (Not CBool(rChiPhi.Item("ladichvu")) AndAlso HisHelper.iCanhBaoKeThuocCamBenh_ <> 0 AndAlso maKhoanDich <> rChiPhi.Item("makhoan")) AndAlso (HisHelper.iCanhBaoKeThuocCamBenh_ = 2 OrElse (HisHelper.iCanhBaoKeThuocCamBenh_ = 4 AndAlso _inf.DoiTuongBHYT AndAlso (maLoaiKsNguon = 1 OrElse maLoaiKsNguon = 3))) Then
                ' Rows.Find needs dt_BaoHiem to have a primary key on mahh.
                Dim rht As DataRow = dt_BaoHiem.Rows.Find(rChiPhi.Item("mahh"))
                Dim chidinhicd As String = ""
                ' maicd lists the diagnoses that are required; at least one of the patient's
                ' diagnoses must appear in it.
                chidinhicd = rht("maicd").ToString()
                If (chidinhicd <> "") Then
                    Dim evrofenNhanTmp As Boolean = False
                    ' Codes in maicd are wrapped in braces, so "{code}" matches whole codes only.
                    ' If dsBenhBnIp has no rows, a non-empty required list always rejects.
                    For Each r As DataRow In dsBenhBnIp.Rows
                        If (chidinhicd.IndexOf("{" & r("maicd").ToString() & "}") >= 0) Then
                            evrofenNhanTmp = True
                            Exit For
                        End If
                    Next
                    If (evrofenNhanTmp = False) Then
                        Return "Chi phí " & GetTenChiPhi(rChiPhi, False, False) & " trên khoản thanh toán " & tenKhoan(maKhoanDich) & If(HisHelper.iCanhBaoKeThuocCamBenh_ = 4, " (thuộc BHYT)", "") & " chỉ cho phép kê khi bệnh nhân có các bệnh có mã ICD sau: " & chidinhicd.Replace("{", "").Replace("}", "")
                    End If
                End If
                ' maicdcam lists forbidden diagnoses, and any match rejects. For example, with
                ' "{A01}{B02}" and a patient diagnosis of B02, the transfer is rejected. When
                ' dsBenhBnIp is empty, this check never rejects.
                chidinhicd = rht("maicdcam").ToString()
                If (chidinhicd <> "") Then
                    For Each r As DataRow In dsBenhBnIp.Rows
                        If (chidinhicd.IndexOf("{" & r("maicd").ToString() & "}") >= 0) Then
                            Return "Chi phí " & GetTenChiPhi(rChiPhi, False, False) & " trên khoản thanh toán " & tenKhoan(maKhoanDich) & If(HisHelper.iCanhBaoKeThuocCamBenh_ = 4, " (thuộc BHYT)", "") & " bị cấm kê cho các bệnh có mã ICD sau: " & chidinhicd.Replace("{", "").Replace("}", "")
                        End If
                    Next
                End If
            End If

            If CBool(rChiPhi.Item("ladichvu")) Then
                ' The key joins the price group and the item code, so 5 and 1001 give "5-1001".
                Dim key As String = maDoiTuongGia & "-" & rChiPhi.Item("mahh")
                Dim chidinhThietLap As String = ""
                If (dic_DsThietLapDichVu.TryGetValue(key, chidinhThietLap) AndAlso Not ModSystem.IsNullOrEmpty(chidinhThietLap)) Then
                    ' A setting that contains "{1}" blocks the service for inpatients (madieutri
                    ' not null), and one that contains "{2}" blocks it for outpatients. An empty
                    ' or missing setting allows both.
                    If (chidinhThietLap.Contains("{1}") AndAlso Not ModSystem.IsDBNull(rChiPhi.Item("madieutri"))) Then
                        Return "Dịch vụ " & GetTenChiPhi(rChiPhi, False, False) & " trên khoản thanh toán " & tenKhoan(maKhoanDich) & " được thiết lập nội trú cấm sử dụng."
                    ElseIf (chidinhThietLap.Contains("{2}") AndAlso ModSystem.IsDBNull(rChiPhi.Item("madieutri"))) Then
                        Return "Dịch vụ " & GetTenChiPhi(rChiPhi, False, False) & " trên khoản thanh toán " & tenKhoan(maKhoanDich) & " được thiết lập ngoại trú cấm sử dụng."
                    End If
                End If
            End If
            ' Another site-specific rule: any non-zero tiendckhuyenmai blocks the transfer at that
            ' site.
            If (HisHelper.sMaCoSoKCB = "25329" AndAlso rChiPhi.Item("tiendckhuyenmai") <> 0) Then
                Return "Chi phí " & GetTenChiPhi(rChiPhi, False, False) & " có tiền khuyến mại, bạn không thể chuyển khoản."
            End If
            ' An empty string means every check passed; callers test for it rather than for
            ' Nothing.
            Return ""
        End Function
    End Class

End Class

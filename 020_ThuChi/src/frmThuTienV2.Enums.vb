' Partial class pieces of the payment form: load-group flags, helpers for reading cost rows and
' the payment-method list, and the routine that assigns each cost row's collectable amounts to
' auto-split billing rules. The Datas flags are OR-ed bit groups, and the many aliases map a
' reload request onto one of those bits. DanhDauTuDongTach walks the rule table in order against
' the non-deleted detail rows. It writes the matching rule row into each row's dachonch, dachondc
' and dachonbn cells, and returns the claimed rows grouped per rule through dicChiTietPh.
Imports LrEnums
Imports LrHelpers
Imports LrQuyen
Imports LrSystem30
Imports LrSystemCore
Imports LrThietLap
Imports LrHelpersKySo
Imports LrKyVanTay


Partial Public Class frmThuTienV2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Public view of Views, with the same values: LapPhieu is 1 and XemPhieu is 2.
    ''' </summary>
    Public Enum ViewModes
        LapPhieu = Views.LapPhieu
        XemPhieu = Views.XemPhieu
    End Enum

#Region "Enumerator"
    Protected Friend Enum Views
        LapPhieu = 1 : XemPhieu = 2
    End Enum
    Protected Friend Enum KieuChiTiets
        MauIn = 1 : LuoiChiTiet = 2
    End Enum
    Protected Friend Enum ChonTongChiPhis
        TongChiPhi = 1 : TongSauTru = 2
    End Enum
    ''' <summary>
    ''' Bit flags, so several groups can be OR-ed into one request and tested with And.
    ''' </summary>
    Protected Friend Enum Datas
        DanhMuc = 1
        ThongTinHC = 2
        DuLieuTienBN = 4
        ThongTinThuChi = 8
        DanhSachPhieu = 16
        DortalorPhieu = 32
        ChiTietPhieu = 64
        TrangThaiBN = 128
        TrangThaiPhieu = 256
        NguonTien = 512
        ChiPhiChuaThu = 1024
        ''' <summary>
        ''' Shares bit 512 with NguonTien, so MienThu and NguonTien request the same group.
        ''' </summary>
        MacDinhTien = 512
        ''' <summary>
        ''' Sums to 2046. DanhMuc (bit 1) is left out, so All and XemPhieu do not include it.
        ''' </summary>
        TatCa = 2 Or 4 Or 8 Or 16 Or 32 Or 64 Or 128 Or 256 Or 512 Or 1024
        ''' <summary>
        ''' Same as TatCa minus DanhSachPhieu (16): 2046 - 16 = 2030.
        ''' </summary>
        TatCaLapPhieu = 2 Or 4 Or 8 Or 32 Or 64 Or 128 Or 256 Or 512 Or 1024
        TatCaXemPhieu = TatCa
        ''' <summary>The names the other pieces load under, each joined to the group it loads.</summary>
        None = 0
        All = TatCa
        NapLaiLapPhieu = TatCaLapPhieu
        NapLaiXemPhieu = TatCaXemPhieu
        Doi_Tuong = ThongTinHC
        Muc_Huong = ThongTinHC
        Reload_DoiTuong = ThongTinHC
        Reload_MucHuong = ThongTinHC
        Du_Lieu_BN = DuLieuTienBN
        TienBN = DuLieuTienBN
        TamUng = ThongTinThuChi
        DeNghi = DanhSachPhieu
        DienGiai = DortalorPhieu
        ThuChiHienTai = DortalorPhieu
        ChiPhi = ChiTietPhieu
        ChiTiet = ChiTietPhieu
        VienPhi = ChiTietPhieu
        VienPhiDinhXuatChiTiet = ChiTietPhieu
        Tim_Dang_Dieu_Tri = TrangThaiBN
        HoaDon = TrangThaiPhieu
        MienThu = MacDinhTien
        MaKhoiCon = ChiPhiChuaThu
        LapPhieu = TatCaLapPhieu
        XemPhieu = TatCaXemPhieu
    End Enum

#End Region
#Region "Các thành phần dùng chung với frmThuChi"
    ''' <summary>Column names of the catalog tables.</summary>
    Protected Class ColNames
        Public Const maquyentc As String = "maquyentc"
    End Class

    ''' <summary>One payment-source line of the audit text: source name and amount (khongTaiKhoan: no account holder given).</summary>
    Private Class StrnguonTTc
        Private ReadOnly _ten As String, _soTien As Object
        Public ReadOnly Property KhongTaiKhoan As Boolean
        Public Sub New(ten As String, soTien As Object, khongTaiKhoan As Boolean)
            _ten = ten : _soTien = soTien : Me.KhongTaiKhoan = khongTaiKhoan
        End Sub
        ''' <summary>
        ''' Produces text such as "name: amount", with the amount run through
        ''' ModHieuSys.FormatNumber.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return _ten & ": " & ModHieuSys.FormatNumber(_soTien)
        End Function
    End Class

    ''' <summary>The cash payment method (the first of dmhinhthuctt with tienmat).</summary>
    Private ReadOnly Property ihtTm As Integer
        Get
            Dim tb = TryCast(txtHtThToan.DataSource, DataTable)
            ' A DBNull tienmat counts as False, so the first row whose tienmat is true wins.
            Dim r = If(tb Is Nothing OrElse Not tb.Columns.Contains("tienmat"), Nothing, tb.AsEnumerable().FirstOrDefault(Function(x) CBool(ModGiapSys.IsDBNull(x("tienmat"), False))))
            ' Integer.MinValue stands for no cash method: the grid has no DataTable, the column is
            ' missing, or no row is flagged.
            Return If(r Is Nothing, Integer.MinValue, CInt(r("mahinhthuctt")))
        End Get
    End Property

    ''' <summary>What a cost row collects: the parts ticked (tienbn, tiench, tiendc), or all of them with tatCa; Nothing for 0.</summary>
    Private Function GetGiaTriTc(ByVal r As DataRow, ByVal tatCa As Boolean) As Object
        Dim v As Decimal = 0
        ' Builds the thubn/tienbn, thuch/tiench and thudc/tiendc column pairs from one suffix
        ' list.
        For Each p In {"bn", "ch", "dc"}
            ' Example: tienbn 100, tiench 50, thubn true, thuch false and tatCa false gives 100. A
            ' DBNull amount adds 0.
            If (tatCa OrElse CBool(ModGiapSys.IsDBNull(r("thu" & p), False))) Then v += CDec(ModGiapSys.IsDBNull(r("tien" & p), 0))
        Next
        ' A zero total becomes Nothing, including amounts that cancel out, such as 30 and -30.
        Return If(v = 0, Nothing, CObj(v))
    End Function

    ''' <summary>The value of column col of row r (Nothing when the row has no such column).</summary>
    Private Shared Function mVal(ByVal col As String, ByVal r As DataRow) As Object
        ' Reading a missing column returns Nothing instead of raising an exception.
        Return If(r.Table.Columns.Contains(col), r(col), Nothing)
    End Function

    Private Shared Function JoinStrings(ByVal ParamArray parts() As String) As String
        ' Concatenates with no separator, and an empty call returns an empty string.
        Return String.Concat(parts)
    End Function

    ''' <summary>
    ''' Each rule row in _tbTlTuDongTach claims the collectable parts of the detail rows that no
    ''' earlier rule has claimed, so table order decides the winner. bFlgDaThuDcTong is ByRef so
    ''' that the total adjustment is added at most once, even across calls. Keys of dicChiTietPh are
    ''' new lists, so every rule that claims anything adds its own entry.
    ''' </summary>
    Private Sub DanhDauTuDongTach(ByVal tbData As DataTable, ByVal chiTienChon As Boolean, ByVal thuTienDcTong As Boolean, ByRef dicChiTietPh As Dictionary(Of List(Of DataRow), DataRow), ByRef bFlgDaThuDcTong As Boolean)
        Dim rTu As DataRow
        Dim blnDaDanhDau As Boolean
        Dim mangChiTiet() As DataRow
        Dim maxTienGoi As Decimal
        Dim lstDaThuChi As List(Of DataRow)

        ' With no rule table, the ByRef arguments are left untouched.
        If _tbTlTuDongTach Is Nothing Then
        Else
            'NẾU CÓ CẤU HÌNH THANH TOÁN TỰ ĐỘNG TÁCH
            'THÌ ĐÁNH DẤU DÒNG LỰA CHỌN VTTT, PTTT, ND VÀO CHI TIẾT HÓA ĐƠN

            ' Xử lý tự động
            TaoCotDanhDauTach(tbData)
            maxTienGoi = 0
            lstDaThuChi = Nothing
            ' Takes a snapshot of the non-deleted rows before the loop.
            mangChiTiet = (From c In tbData Where c.RowState <> DataRowState.Deleted).ToArray()
            For Each rTu In _tbTlTuDongTach.Rows
                ' Rule filters hold brace-wrapped codes such as "{3}". An empty filter accepts
                ' anything, and a non-empty one must contain the patient's value in braces.
                If (Not IsNullOrEmpty(rTu("madoituong")) AndAlso Not rTu("madoituong").ToString.Contains("{" & StInfo.MaDoiTuong & "}")) OrElse
                     (Not IsNullOrEmpty(rTu("dangdieutri")) AndAlso Not rTu("dangdieutri").ToString.Contains("{" & StInfo.DangDieuTri & "}")) Then
                    GoTo nextkey
                End If
                ' When _tbMucHuong has no row or bncothe is false, the rule is tested against
                ' "{}".
                If (Not IsNullOrEmpty(rTu("maquyenloi")) AndAlso Not rTu("maquyenloi").ToString.Contains("{" & If(_tbMucHuong.Rows.Count = 0 OrElse Not _tbMucHuong.Rows(0)("bncothe"), "", _tbMucHuong.Rows(0)("maquyenloi").ToString) & "}")) OrElse
                    (Not IsNullOrEmpty(rTu("matuyendangky")) AndAlso Not rTu("matuyendangky").ToString.Contains("{" & If(_tbMucHuong.Rows.Count = 0 OrElse Not _tbMucHuong.Rows(0)("bncothe"), "", _tbMucHuong.Rows(0)("matuyendangky").ToString) & "}")) Then
                    GoTo nextkey
                End If

                ' Each rule gets a fresh list, and that list later becomes its dictionary key.
                lstDaThuChi = New List(Of DataRow)
                For Each rCt In mangChiTiet
                    blnDaDanhDau = True

                    ' Row-level filters. Each one only runs while the row still matches, so the
                    ' first failing filter rejects the row.
                    If blnDaDanhDau AndAlso Not IsNullOrEmpty(rTu("maloaik")) AndAlso Not rTu("maloaik").ToString.Contains("{" & rCt("maloaik").ToString & "}") Then blnDaDanhDau = False
                    If blnDaDanhDau AndAlso Not IsNullOrEmpty(rTu("makhoan")) AndAlso Not rTu("makhoan").ToString.Contains("{" & rCt("makhoan").ToString & "}") Then blnDaDanhDau = False
                    If blnDaDanhDau AndAlso Not IsNullOrEmpty(rTu("maloaidichvu")) AndAlso Not rTu("maloaidichvu").ToString.Contains("{" & rCt("maloaidichvu").ToString & "}") Then blnDaDanhDau = False
                    If blnDaDanhDau AndAlso Not IsNullOrEmpty(rTu("manv")) AndAlso Not rTu("manv").ToString.Contains("{" & rCt("manv").ToString & "}") Then blnDaDanhDau = False
                    If blnDaDanhDau AndAlso Not IsNullOrEmpty(rTu("makk")) AndAlso Not rTu("makk").ToString.Contains("{" & rCt("makk").ToString & "}") Then blnDaDanhDau = False
                    ' makkthu is checked against the department chosen in txtKhoa, not against a
                    ' value in the row. If no department is chosen, the rule rejects the row.
                    If blnDaDanhDau AndAlso Not IsNullOrEmpty(rTu("makkthu")) AndAlso (txtKhoa.SelectedRow Is Nothing OrElse Not rTu("makkthu").ToString.Contains("{" & txtKhoa.SelectedValue.ToString & "}")) Then blnDaDanhDau = False
                    If blnDaDanhDau AndAlso Not IsNullOrEmpty(rTu("manhomtachphthu")) AndAlso Not rTu("manhomtachphthu").ToString.Contains("{" & rCt("manhomtachphthu").ToString & "}") Then blnDaDanhDau = False
                    ' sauthanhtoan lists the accepted states of chkSauThanhToan: {0} means
                    ' unchecked and {1} means checked.
                    If blnDaDanhDau AndAlso Not IsNullOrEmpty(rTu("sauthanhtoan")) Then
                        If Not chkSauThanhToan.Checked AndAlso Not rTu("sauthanhtoan").ToString.Contains("{0}") Then
                            blnDaDanhDau = False
                        ElseIf chkSauThanhToan.Checked AndAlso Not rTu("sauthanhtoan").ToString.Contains("{1}") Then
                            blnDaDanhDau = False
                        End If
                    End If
                    If blnDaDanhDau Then
                        ' Service rows match only rules with an empty tax list. Other rows are
                        ' matched on ptthue formatted to two decimals, with a null rate treated as
                        ' -999.
                        If CBool(rCt("ladichvu")) Then
                            blnDaDanhDau = IsNullOrEmpty(rTu("lstptthuetxt"))
                        ElseIf Not IsNullOrEmpty(rTu("lstptthuetxt")) AndAlso Not rTu("lstptthuetxt").ToString.Contains("{" & FormatNumber(IsDBNull(rCt("ptthue"), -999), 2, 0, True) & "}") Then
                            blnDaDanhDau = False
                        End If
                    End If

                    If Not blnDaDanhDau Then Continue For

                    Dim daThuChi As Boolean = False
                    ' With chiTienChon, a part is claimed even when its thu box is not ticked. It
                    ' still needs an amount, an unclaimed dachon cell and the rule's flag for that
                    ' part.
                    If (chiTienChon OrElse CBool(rCt("thuch"))) AndAlso
                       Not IsNullOrEmpty(rCt("tiench")) AndAlso IsDBNull(rCt("dachonch")) AndAlso rTu("tienchenh") Then
                        rCt("dachonch") = rTu
                        daThuChi = True
                    End If
                    If (chiTienChon OrElse CBool(rCt("thudc"))) AndAlso
                       Not IsNullOrEmpty(rCt("tiendc")) AndAlso IsDBNull(rCt("dachondc")) AndAlso rTu("tiendieuchinh") Then
                        rCt("dachondc") = rTu
                        daThuChi = True
                    End If
                    ' Patient share: the rule's tienbn100 flag applies to non-BHYT patients and to
                    ' BHYT rows outside the KCB type.
                    If (chiTienChon OrElse CBool(rCt("thubn"))) AndAlso
                        Not IsNullOrEmpty(rCt("tienbn")) AndAlso
                            ((StInfo.DoiTuongBHYT AndAlso rCt("maloaik") <> IntVal(LrHelperCore.MaLoaiKs.KCB)) OrElse Not StInfo.DoiTuongBHYT) AndAlso
                        IsDBNull(rCt("dachonbn")) AndAlso rTu("tienbn100") Then
                        rCt("dachonbn") = rTu
                        daThuChi = True
                    End If
                    ' For BHYT patients on KCB rows, the rule's tienbn flag decides instead. The
                    ' dachonbn null test keeps the two branches from claiming the same row twice.
                    If (chiTienChon OrElse CBool(rCt("thubn"))) AndAlso
                        Not IsNullOrEmpty(rCt("tienbn")) AndAlso
                            (StInfo.DoiTuongBHYT AndAlso rCt("maloaik") = IntVal(LrHelperCore.MaLoaiKs.KCB)) AndAlso
                        IsDBNull(rCt("dachonbn")) AndAlso rTu("tienbn") Then
                        rCt("dachonbn") = rTu
                        daThuChi = True
                    End If

                    If daThuChi Then
                        lstDaThuChi.Add(rCt)
                    End If
                Next

                ' The total adjustment goes to the first rule that allows it, provided the caller
                ' asked for it.
                If thuTienDcTong AndAlso rTu("tiendctong") AndAlso Not bFlgDaThuDcTong Then
                    'Thu tiền điều chỉnh tổng
                    maxTienGoi = lstDaThuChi.Sum(Function(r) r("tiendctong"))
                    ' Example: claimed rows summing -20 with a form total of 50 gives 30 ≥ 0, so
                    ' it is collected. If the result is negative, no adjustment row is made.
                    If maxTienGoi + _rDortalorPhieu("tiendctong") >= 0 Then
                        'NẾU CHI RA THÌ KO THU TIỀN ĐIỀU CHỈNH TỔNG THEO CẤU HÌNH
                        Dim rdctong As DataRow = tbData.NewRow
                        rdctong("tenhh") = "Tiền điều chỉnh tổng"
                        rdctong("tienbn") = _rDortalorPhieu("tiendctong")
                        rdctong("dachonbn") = rTu
                        lstDaThuChi.Add(rdctong)
                        bFlgDaThuDcTong = True
                    End If
                End If

                ' Rules that claim nothing add no dictionary entry.
                If lstDaThuChi.Count > 0 Then
                    dicChiTietPh.Add(lstDaThuChi, rTu)
                End If

nextkey:
            Next

        End If
    End Sub
#End Region

End Class

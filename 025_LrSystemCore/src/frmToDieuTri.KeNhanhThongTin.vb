' Fills the payment totals and the quick-entry drug panel of the treatment form. HienThanhToan
' sums cost figures into the payment boxes. It adds and subtracts columns listed under ini keys,
' and ThietLapThanhToan lets the user edit those keys: a control name followed by 1 for added
' columns or 0 for subtracted ones. KeNhanhHienThongTin loads a detail row into the quick-entry
' boxes and calls KeNhanhNapThamSo to rebuild the lookups' parameter text, where SoThamSo turns
' values into numeric literals or NULL. KeNhanhTaoGhiChu reads the dose boxes back into a dosage
' note.
Imports System.ComponentModel
Imports LrComponents.Ultilities
Imports LrComponents.GiaoDien
Imports LrHelperCore

Partial Public Class frmToDieuTri
    Inherits System.Windows.Forms.Form

#Region "---- Khai bao bien"
#End Region

#Region "---- Thanh toan"

    ''' <summary>
    ''' Hien thanh toan
    ''' </summary>
    ''' <param name="oDr">Dong du lieu</param>
    ''' <param name="oDrTam">Dong tam ung</param>
    ''' <remarks></remarks>
    Private Sub HienThanhToan(ByVal oDr As DataRow, ByVal oDrTam As DataRow)
        ' With neither row, every box is blanked and the tags take the same values as a positive
        ' balance with pthuong 0 (Tag 100, Tag 1, _PHAINOP_ label, black text).
        If oDr Is Nothing AndAlso oDrTam Is Nothing Then
            txtCPTong.Text = ""
            txtCPTong.Tag = 100
            txtCPChiTra.Text = ""
            txtCPDaNop.Text = ""
            txtCPPhaiNop.Text = ""
            txtCPPhaiNop.Tag = 1
            lblCPPhaiNop.Text = _PHAINOP_
            txtCPPhaiNop.ForeColor = Drawing.Color.Black
        Else
            ' The adjustment counts only when sMaCoSoKCB is exactly the one code in the
            ' comma-wrapped list. Wrapping both sides in commas prevents partial matches.
            Dim dTC As Decimal = CDec(If(oDr Is Nothing, 0, oDr("tongdieuchinh")))
            If Not ",01939,".Contains(String.Format(",{0},", sMaCoSoKCB)) Then dTC = 0
            ' Base total is the adjustment plus tongchiphi of the main row plus tongchiphi of the
            ' advance row. Either row may be Nothing and then counts as 0.
            Dim dCT As Decimal = CDec(dTC + If(oDr Is Nothing, 0, oDr("tongchiphi")) + If(oDrTam Is Nothing, 0, oDrTam("tongchiphi")))
            ' A positive balance means the patient still pays. Zero or negative is treated as
            ' money returned in the branch below.
            Dim iCLNop As Decimal = CDec(If(oDr Is Nothing, 0, oDr("tongclpnop")) + If(oDrTam Is Nothing, 0, oDrTam("tongtienbn")))
            ' CInt(True) is -1, so the key is the label name followed by "1". This is the same key
            ' ThietLapThanhToan writes when bCong is True, and its comma-separated column names
            ' are added to the total.
            Dim sCongThanhTien As String = mIni_.ReadString(lblCPTong.Name & CStr(CInt(True) * -1), "", Name, Nothing)
            Dim myStrings() As String = sCongThanhTien.Split(New String() {","}, StringSplitOptions.RemoveEmptyEntries)
            Dim sCotCong As String
            For Each sCotCong In myStrings
                ' Listed names missing from oDr's table are skipped, and nothing is added when oDr
                ' is Nothing. Example: base 700, add list "a" with a=50, subtract list "b" with
                ' b=30, giving 720.
                If oDr IsNot Nothing AndAlso oDr.Table.Columns.Contains(sCotCong) Then dCT += oDr.Item(sCotCong)
            Next
            ' CInt(False) is 0, so this key (label name followed by "0") lists the columns to
            ' subtract.
            sCongThanhTien = mIni_.ReadString(lblCPTong.Name & CStr(CInt(False)), "", Name, Nothing)
            myStrings = sCongThanhTien.Split(New String() {","}, StringSplitOptions.RemoveEmptyEntries)
            For Each sCotCong In myStrings
                If oDr IsNot Nothing AndAlso oDr.Table.Columns.Contains(sCotCong) Then dCT -= oDr.Item(sCotCong)
            Next
            txtCPTong.Text = FormatNumber(dCT, iDinhDangThanhTien_, 0, False)
            txtCPChiTra.Text = FormatNumber(If(oDr Is Nothing, 0, oDr("tongpnop")) + If(oDrTam Is Nothing, 0, oDrTam("tongtienbn")), iDinhDangThanhTien_, 0, False)
            txtCPDaNop.Text = FormatNumber(If(oDr Is Nothing, 0, oDr("tongdnop")), iDinhDangThanhTien_, 0, False)
            ' Tag holds 100 minus the row's pthuong, or 100 when there is no main row.
            txtCPTong.Tag = 100 - If(oDr Is Nothing, 0, oDr.Item("pthuong"))
            ' A balance of exactly 0 falls to the else branch and shows a refund of 0. Example:
            ' tongclpnop -100 plus tongtienbn 40 gives -60, so the label becomes _TRALAI_, the box
            ' shows 60 in black and Tag is 0.
            If iCLNop > 0 Then
                txtCPPhaiNop.Tag = 1
                lblCPPhaiNop.Text = _PHAINOP_
                txtCPPhaiNop.Text = FormatNumber(iCLNop, iDinhDangThanhTien_, 0, False)
                txtCPPhaiNop.ForeColor = Drawing.Color.Red
            Else
                txtCPPhaiNop.Tag = 0
                lblCPPhaiNop.Text = _TRALAI_
                txtCPPhaiNop.Text = FormatNumber(Math.Abs(iCLNop), iDinhDangThanhTien_, 0, False)
                txtCPPhaiNop.ForeColor = Drawing.Color.Black
            End If
        End If
    End Sub
    ''' <summary>
    ''' Thiet lap cac cot bien dong
    ''' </summary>
    ''' <param name="sTenDieuKhien"></param>
    ''' <param name="bCong">Cong hay khong?</param>
    ''' <remarks></remarks>
    Private Sub ThietLapThanhToan(ByVal sTenDieuKhien As String, ByVal bCong As Boolean)
        ' Only numeric columns of oDtCP_ can be picked, so without that table there is nothing to
        ' offer.
        If oDtCP_ Is Nothing Then Exit Sub
        Dim oDt As New DataTable
        oDt.Columns.Add("chon", GetType(Boolean))
        oDt.Columns.Add("ma", GetType(String))
        oDt.Columns.Add("ten", GetType(String))
        Dim oDc As DataColumn
        For Each oDc In oDtCP_.Columns
            ' Each offered row uses the column name as both code and display name and starts
            ' unchecked.
            If LaKieuSo(oDc.DataType) Then
                oDt.Rows.Add(0, oDc.ColumnName, oDc.ColumnName)
            End If
        Next

        ' Multiplication binds tighter than &, so the key is the control name plus "1" or "0".
        ' These match the keys HienThanhToan reads.
        Dim sKey As String = sTenDieuKhien & CInt(bCong) * -1, sGiaTri As String = mIni_.ReadString(sKey, "", Name, Nothing)
        Dim oDlg As New frmNhapGiaTri(If(bCong, "Cộng giá trị", "Trừ giá trị"), NhapGiaTri.String, "", sGiaTri, oDt, "ma,ten,chon", "", Nothing, False, False, Name & sKey, "●", True)
        If oDlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Apostrophes are stripped before saving. The totals are then blanked and
            ' BGNapThanhToan(False) is called.
            mIni_.WriteString(sKey, Name, Nothing) = oDlg.GiaTri.ToString.Replace("'", "")
            HienThanhToan(Nothing, Nothing)
            BGNapThanhToan(False)
        End If
    End Sub
#End Region

#Region "---- Ke nhanh"
    ''' <summary>
    ''' Ke nhanh nap tham so
    ''' </summary>
    ''' <remarks>Luu y thu tu tham so nhu tren</remarks>
    Private Sub KeNhanhNapThamSo()
        ' Requires the detail table, because the price object code is read from it below.
        If oDtChiTiet_ Is Nothing Then Exit Sub
        ' For the two cabinet store kinds the store code comes from cboTuTruc. Every other kind
        ' uses iMaKk_.
        Dim sMaKho As String = CStr(If(iLoaiKhoXuat_ = LoaiKhoXuat.TuTruc OrElse iLoaiKhoXuat_ = LoaiKhoXuat.TuTrucNgoaiTru, IsNullOrEmpty(cboTuTruc.SelectedValue, 0), iMaKk_))
        Dim iDaDieuTri As Integer = 1
        ' Status code is 1 for KhoaDieuTri.NoiTru, 3 when that department also has chkDTNT
        ' checked, and 2 for any other department kind.
        If iKhoaDieuTri_ = KhoaDieuTri.NoiTru Then
            If ucHC.chkDTNT.Checked Then iDaDieuTri = 3 Else iDaDieuTri = 1
        Else
            iDaDieuTri = 2
        End If
        ' Falls back to the current time when txtNgay is empty. The day/month/year hour:minute
        ' text is embedded below as a quoted literal.
        Dim sNgayApDung As String = If(txtNgay.Value = Nothing, Now(Nothing).ToString("dd/MM/yyyy HH:mm"), txtNgay.Value.ToString("dd/MM/yyyy HH:mm"))

        Dim sMaCDGia As String = "NULL"
        ' The first row flagged bold = 1 supplies madoituonggia. With no such row the literal NULL
        ' is used.
        Dim aRS As DataRow() = oDtChiTiet_.Select("bold = 1")
        If aRS.Length <> 0 Then sMaCDGia = CStr(aRS(0)("madoituonggia"))
        Dim sMaDN As String = If(ucHC.LrBanGhi IsNot Nothing AndAlso ucHC.LrBanGhi("madonnguyen").ToString <> "", SoThamSo(ucHC.LrBanGhi("madonnguyen").ToString), "NULL")
        Dim sMaKhoanLoc As String = "-1"
        Dim sKhoaBoSung As String = ""
        ' The khoan filter applies only when bKeSieuNhanhLocKhoan_ is set and the khoan box's Tag
        ' is non-empty. "-1" means no filter and becomes NULL in the text.
        If bKeSieuNhanhLocKhoan_ AndAlso txtNhanhMaKhoan.Tag.ToString <> "" Then sMaKhoanLoc = txtNhanhMaKhoan.Tag.ToString

        Dim sMaChuyenMon As String = "NULL"
        If If(IsNothing(txtMaNV.LrBanGhi), False, Not IsDBNull(txtMaNV.LrBanGhi("machuyenmon"))) Then _
            sMaChuyenMon = SoThamSo(txtMaNV.LrBanGhi("machuyenmon").ToString)

        ' CStr of this XML literal returns its text content, which is the "@name = value" list
        ' with the values filled in. Numeric values go through SoThamSo. Only makhoan is quoted,
        ' with apostrophes doubled. ngoaigio becomes 1 or 0, and the user id is sent only when
        ' bKeThuocVatTuTheoQuyen_ is set.
        Dim xNSS As XElement = <SQL>
    @makk = <%= SoThamSo(sMaKho) %>,
    @makhoan = <%= If(sMaKhoanLoc = "-1", "NULL", "'" & sMaKhoanLoc.Replace("'", "''") & "'") %>,
    @maloaidichvu = NULL,
    @madoituong = <%= ucHC.LrMaDoiTuong %>,
    @machuyenmon = <%= sMaChuyenMon %>,
    @madangdieutri = <%= iDaDieuTri %>,
    @ngayapdung = '<%= sNgayApDung %>',
    @ngoaigio = <%= CInt(bNgoaiGio_) * -1 %>,
    @madonnguyen = <%= sMaDN %>,
    @iMaNguoiDung_ = <%= If(bKeThuocVatTuTheoQuyen_, iMaNguoiDung_, "NULL") %>
</SQL>
        Dim sSQL As String = CStr(xNSS)
        txtNhanhMaHh.LrCauLenhThamSo = sSQL
        txtNhanhTenHh.LrCauLenhThamSo = sSQL

        ' Joins the inputs into one underscore-separated string. bNgoaiGio_ is appended as
        ' True/False text, not as 1/0. Example: store 12, bPhongMo_ True, kind 2, no khoan, no
        ' price object, status 1, not after hours, no unit gives "12_1_2_-1_NULL_1_False_NULL".
        sKhoaBoSung = sMaKho & "_" & CInt(bPhongMo_) * -1 & "_" & CInt(iLoaiKhoXuat_) & "_" & sMaKhoanLoc & "_" & sMaCDGia & "_" & iDaDieuTri & "_" & bNgoaiGio_ & "_" & sMaDN
        txtNhanhMaHh.LrKhoaBoSung = sKhoaBoSung
        txtNhanhTenHh.LrKhoaBoSung = sKhoaBoSung
        ' With bBoHangHetHan, the day of txtNgay.Value is appended as ddMMyyyy, so the string
        ' differs for each chosen date.
        If bBoHangHetHan Then
            sKhoaBoSung &= "_" & txtNgay.Value.ToString("ddMMyyyy")
            txtNhanhMaHh.LrKhoaBoSung = sKhoaBoSung
            txtNhanhTenHh.LrKhoaBoSung = sKhoaBoSung
        End If
        ' The secondary parameter text carries only the application date.
        txtNhanhMaHh.LrPhuThamSoBoSung = CStr(<s>@ngayapdung = '<%= sNgayApDung %>'</s>)
        txtNhanhTenHh.LrPhuThamSoBoSung = CStr(<s>@ngayapdung = '<%= sNgayApDung %>'</s>)
    End Sub
    ''' <summary>
    ''' Gia tri so cho tham so
    ''' </summary>
    ''' <param name="sGiaTri">Gia tri</param>
    ''' <returns>Gia tri hoac NULL</returns>
    ''' <remarks></remarks>
    Private Shared Function SoThamSo(ByVal sGiaTri As String) As String
        Dim dGiaTri As Decimal
        ' Only a leading sign and a decimal point are allowed, in invariant culture. "12" and
        ' "-3.5" come back unchanged, while "1,000", " 12", "" and "abc" all give NULL, so only
        ' plain numbers reach the parameter text.
        If Decimal.TryParse(sGiaTri, Globalization.NumberStyles.AllowLeadingSign Or Globalization.NumberStyles.AllowDecimalPoint, Globalization.CultureInfo.InvariantCulture, dGiaTri) Then Return sGiaTri
        Return "NULL"
    End Function
    ''' <summary>
    ''' Ke nhanh hien thong tin theo oDr
    ''' </summary>
    ''' <param name="oDr">Dataset</param>
    ''' <remarks></remarks>
    Private Sub KeNhanhHienThongTin(ByVal oDr As DataRow)
        ' Runs only in quick-entry mode and not while entering services.
        If chkKeDichVu.Checked OrElse Not bKeNhanh_ Then Exit Sub
        txtsongay.Text = txtSauDieuTriSoNgay.Text
        ' Cleared first, so calling with Nothing leaves no id from the previous row.
        ptbNhanhSua.Tag = Nothing
        Dim oDv As DataRow
        If oDr IsNot Nothing Then
            ' Only when cboSoPhieu is read-only: rows that already have a sophieulinh lock the
            ' item and dose boxes. Otherwise the ReadOnly states are left untouched.
            If cboSoPhieu.ReadOnly Then
                Dim bRO As Boolean = oDr("sophieulinh").ToString <> ""
                txtNhanhMaHh.ReadOnly = bRO
                txtNhanhTenHh.ReadOnly = bRO
                txtNhanhSang.ReadOnly = bRO
                txtNhanhTrua.ReadOnly = bRO
                txtNhanhChieu.ReadOnly = bRO
                txtNhanhToi.ReadOnly = bRO
            End If
            Dim sMaKhoan As String = ""
            ' sMaKhoan is always empty here, so the khoan always comes from the first content row
            ' of oDr's group in oGridGrouper.
            If sMaKhoan = "" Then
                oDv = oGridGrouper.GetGroupByRow(oDr, False).FirstContentRow
                sMaKhoan = oDv.Item("makhoan").ToString
            End If
            txtNhanhMaKhoan.LrGiaTri(False) = sMaKhoan
            ' Runs after the khoan is set and before the item code is assigned, so the lookups'
            ' parameter text already reflects this row.
            KeNhanhNapThamSo()
            txtNhanhMaHh.LrGiaTri(False) = oDr.Item("mahh").ToString
            txtNhanhTenHh.LrGiaTri(False) = oDr.Item("mahh").ToString
            txtNhanhSang.Text = ""
            txtNhanhTrua.Text = ""
            txtNhanhChieu.Text = ""
            txtNhanhToi.Text = ""
            txtNhanhCachDungSang.Text = ""
            txtNhanhCachDungTrua.Text = ""
            txtNhanhCachDungChieu.Text = ""
            txtNhanhCachDungToi.Text = ""

            If oDr.Item("cachdung").ToString <> "" Then
                ' Double spaces are collapsed in one pass, so three spaces become two. A leading
                ' route name is removed together with the one character after it.
                Dim sCachDung As String = oDr.Item("cachdung").ToString.Replace("  ", " ")
                Dim sChuyen As String = oDr.Item("tenduongdung").ToString
                Dim sDV As String = oDr.Item("tendonvitinh").ToString.ToLower
                Dim sLieu As String
                If sChuyen.Length > 0 AndAlso sCachDung.Length > sChuyen.Length AndAlso sCachDung.Substring(0, sChuyen.Length) = sChuyen Then sCachDung = sCachDung.Substring(sChuyen.Length + 1)
                ' Segments keep any space that follows ";". A segment matches a slot only if it
                ' starts exactly with that slot label's text and is longer than the label.
                Dim myStrings() As String = sCachDung.Split(New String() {";"}, StringSplitOptions.RemoveEmptyEntries)
                Dim iO As Integer
                For Each sCachDung In myStrings
                    ' The label and one separator character are dropped. The first word is the
                    ' dose, and the rest is the usage, with the unit name removed
                    ' case-insensitively along with one following space. Example, with label
                    ' "Sáng" and unit "viên": "Sáng 2 viên sau ăn" gives dose 2 and usage "sau
                    ' ăn".
                    If sCachDung.Length > lblNhanhSang.Text.Length AndAlso sCachDung.Substring(0, lblNhanhSang.Text.Length) = lblNhanhSang.Text Then
                        sCachDung = sCachDung.Substring(lblNhanhSang.Text.Length + 1)
                        iO = sCachDung.IndexOf(" ")
                        If iO = -1 Then
                            sLieu = sCachDung
                            sCachDung = ""
                        Else
                            sLieu = sCachDung.Substring(0, iO)
                            sCachDung = sCachDung.Substring(iO + 1)
                            If sCachDung.Length >= sDV.Length AndAlso sCachDung.Substring(0, sDV.Length).ToLower = sDV Then
                                sCachDung = sCachDung.Substring(sDV.Length)
                                If sCachDung.Length > 0 AndAlso sCachDung(0) = " " Then sCachDung = sCachDung.Substring(1)
                            End If
                        End If
                        ' A dose containing "/" such as "1/2" is kept as typed. Any other dose is
                        ' reformatted with iDinhDangSoLuong_.
                        If sLieu.Contains("/") Then
                            txtNhanhSang.Text = sLieu
                        Else
                            txtNhanhSang.Text = FormatNumber(sLieu, iDinhDangSoLuong_, 0, False)
                        End If
                        txtNhanhCachDungSang.Text = sCachDung
                    ElseIf sCachDung.Length > lblNhanhTrua.Text.Length AndAlso sCachDung.Substring(0, lblNhanhTrua.Text.Length) = lblNhanhTrua.Text Then
                        sCachDung = sCachDung.Substring(lblNhanhTrua.Text.Length + 1)
                        iO = sCachDung.IndexOf(" ")
                        If iO = -1 Then
                            sLieu = sCachDung
                            sCachDung = ""
                        Else
                            sLieu = sCachDung.Substring(0, iO)
                            sCachDung = sCachDung.Substring(iO + 1)
                            If sCachDung.Length >= sDV.Length AndAlso sCachDung.Substring(0, sDV.Length).ToLower = sDV Then
                                sCachDung = sCachDung.Substring(sDV.Length)
                                If sCachDung.Length > 0 AndAlso sCachDung(0) = " " Then sCachDung = sCachDung.Substring(1)
                            End If
                        End If
                        If sLieu.Contains("/") Then
                            txtNhanhTrua.Text = sLieu
                        Else
                            txtNhanhTrua.Text = FormatNumber(sLieu, iDinhDangSoLuong_, 0, False)
                        End If
                        txtNhanhCachDungTrua.Text = sCachDung
                    ElseIf sCachDung.Length > lblNhanhChieu.Text.Length AndAlso sCachDung.Substring(0, lblNhanhChieu.Text.Length) = lblNhanhChieu.Text Then
                        sCachDung = sCachDung.Substring(lblNhanhChieu.Text.Length + 1)
                        iO = sCachDung.IndexOf(" ")
                        If iO = -1 Then
                            sLieu = sCachDung
                            sCachDung = ""
                        Else
                            sLieu = sCachDung.Substring(0, iO)
                            sCachDung = sCachDung.Substring(iO + 1)
                            If sCachDung.Length >= sDV.Length AndAlso sCachDung.Substring(0, sDV.Length).ToLower = sDV Then
                                sCachDung = sCachDung.Substring(sDV.Length)
                                If sCachDung.Length > 0 AndAlso sCachDung(0) = " " Then sCachDung = sCachDung.Substring(1)
                            End If
                        End If
                        If sLieu.Contains("/") Then
                            txtNhanhChieu.Text = sLieu
                        Else
                            txtNhanhChieu.Text = FormatNumber(sLieu, iDinhDangSoLuong_, 0, False)
                        End If
                        txtNhanhCachDungChieu.Text = sCachDung
                    ElseIf sCachDung.Length > lblNhanhToi.Text.Length AndAlso sCachDung.Substring(0, lblNhanhToi.Text.Length) = lblNhanhToi.Text Then
                        sCachDung = sCachDung.Substring(lblNhanhToi.Text.Length + 1)
                        iO = sCachDung.IndexOf(" ")
                        If iO = -1 Then
                            sLieu = sCachDung
                            sCachDung = ""
                        Else
                            sLieu = sCachDung.Substring(0, iO)
                            sCachDung = sCachDung.Substring(iO + 1)
                            If sCachDung.Length >= sDV.Length AndAlso sCachDung.Substring(0, sDV.Length).ToLower = sDV Then
                                sCachDung = sCachDung.Substring(sDV.Length)
                                If sCachDung.Length > 0 AndAlso sCachDung(0) = " " Then sCachDung = sCachDung.Substring(1)
                            End If
                        End If
                        If sLieu.Contains("/") Then
                            txtNhanhToi.Text = sLieu
                        Else
                            txtNhanhToi.Text = FormatNumber(sLieu, iDinhDangSoLuong_, 0, False)
                        End If
                        txtNhanhCachDungToi.Text = sCachDung
                    Else
                        ' An unlabelled segment fills the morning slot only if it is still empty,
                        ' using quantity divided by days. For example, 20 over 5 days gives 4.
                        ' Later unlabelled segments do not overwrite it.
                        If txtNhanhSang.Text = "" Then txtNhanhSang.Text = FormatNumber(oDr("soluong") / txtSauDieuTriSoNgay.LrGiaTri, iDinhDangSoLuong_, 0, False)
                        If txtNhanhCachDungSang.Text = "" Then txtNhanhCachDungSang.Text = sCachDung
                    End If
                Next

                ' With chkCachDungChung, the other slots' usages are cleared so only the morning
                ' one remains. Noon and afternoon qualify when their dose box is empty or their
                ' trimmed usage equals the morning's. Evening qualifies when its usage is empty or
                ' equal.
                If chkCachDungChung.Checked AndAlso (txtNhanhTrua.Text = "" OrElse txtNhanhCachDungSang.Text.Trim = txtNhanhCachDungTrua.Text.Trim) AndAlso _
                    (txtNhanhChieu.Text = "" OrElse txtNhanhCachDungSang.Text.Trim = txtNhanhCachDungChieu.Text.Trim) AndAlso _
                    (txtNhanhCachDungToi.Text = "" OrElse txtNhanhCachDungSang.Text.Trim = txtNhanhCachDungToi.Text.Trim) Then
                    txtNhanhCachDungTrua.Text = ""
                    txtNhanhCachDungChieu.Text = ""
                    txtNhanhCachDungToi.Text = ""
                End If
            End If
            ' The edit button's Tag keeps this row's mathanhtoanct through ValNothing.
            ptbNhanhSua.Tag = ValNothing(oDr.Item("mathanhtoanct"))
        Else
            ' With no row, the item lookups and dose and usage boxes are emptied. ReadOnly states
            ' and the khoan box keep their values.
            txtNhanhMaHh.LrGiaTri(False) = ""
            txtNhanhTenHh.LrGiaTri(False) = ""
            txtNhanhSang.Text = ""
            txtNhanhTrua.Text = ""
            txtNhanhChieu.Text = ""
            txtNhanhToi.Text = ""
            txtNhanhCachDungSang.Text = ""
            txtNhanhCachDungTrua.Text = ""
            txtNhanhCachDungChieu.Text = ""
            txtNhanhCachDungToi.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Tao du lieu ghi chu cho ke thuoc nhanh.
    ''' </summary>
    ''' <returns>Chuoi ky tu</returns>
    ''' <remarks></remarks>
    Private Function KeNhanhTaoGhiChu() As String
        ' The unit name comes from the record chosen in the name lookup. With no item selected the
        ' note is empty.
        Dim oDr As DataRow = txtNhanhTenHh.LrBanGhi
        If oDr Is Nothing Then Return ""
        Dim [iS] As Integer = 0
        Dim dSang As Decimal = 0
        Dim dTrua As Decimal = 0
        Dim dChieu As Decimal = 0
        Dim dToi As Decimal = 0
        Dim dTong As Decimal = 0
        Dim iSD As Integer = 1

        ' Only IsNumeric boxes are counted. A fraction like "1/2" is not numeric and adds nothing,
        ' while an explicit "0" still raises iS.
        If IsNumeric(txtNhanhSang.Text) Then
            [iS] += 1
            dSang = CDec(txtNhanhSang.Text)
        End If
        If IsNumeric(txtNhanhTrua.Text) Then
            [iS] += 1
            dTrua = CDec(txtNhanhTrua.Text)
        End If
        If IsNumeric(txtNhanhChieu.Text) Then
            [iS] += 1
            dChieu = CDec(txtNhanhChieu.Text)
        End If
        If IsNumeric(txtNhanhToi.Text) Then
            [iS] += 1
            dToi = CDec(txtNhanhToi.Text)
        End If
        ' Days default to 1 when the box is not numeric.
        If IsNumeric(txtsongay.Text) Then iSD = CInt(txtsongay.Text)
        dTong = dSang + dTrua + dChieu + dToi
        Dim sLuuY As String = ""
        ' The dosing is treated as uniform when every nonzero dose equals the mean dTong / iS.
        ' With all four doses 0, every OrElse short-circuits, so division by a zero iS is never
        ' evaluated. Example: 2 and 0 entered gives iS 2 and mean 1, and 2 is not 1, so the
        ' itemized form is used.
        If Not ((dSang = 0 OrElse dSang = dTong / [iS]) AndAlso _
            (dTrua = 0 OrElse dTrua = dTong / [iS]) AndAlso _
            (dChieu = 0 OrElse dChieu = dTong / [iS]) AndAlso _
            (dToi = 0 OrElse dToi = dTong / [iS])) Then
            ' Only nonzero slots are listed, joined by ", ". Example: morning 2 and evening 1 of
            ' "viên" gives "Sáng: 2 viên, Tối: 1 viên [3 viên/ngày]."
            If dSang <> 0 Then sLuuY &= String.Format("{0}Sáng: {1} {2}", If(sLuuY.Length > 0, ", ", ""), dSang, oDr("tendonvitinh").ToString.ToLower)
            If dTrua <> 0 Then sLuuY &= String.Format("{0}trưa: {1} {2}", If(sLuuY.Length > 0, ", ", ""), dTrua, oDr("tendonvitinh").ToString.ToLower)
            If dChieu <> 0 Then sLuuY &= String.Format("{0}Chiều: {1} {2}", If(sLuuY.Length > 0, ", ", ""), dChieu, oDr("tendonvitinh").ToString.ToLower)
            If dToi <> 0 Then sLuuY &= String.Format("{0}Tối: {1} {2}", If(sLuuY.Length > 0, ", ", ""), dToi, oDr("tendonvitinh").ToString.ToLower)
            sLuuY &= String.Format(" [{0} {1}/ngày].", dTong, oDr("tendonvitinh").ToString.ToLower)
        Else
            ' Max picks the shared dose, and {4:00} pads days to two digits. Example: 1, 1 and 1
            ' over 5 days gives "1 viên/lần * 3 lần/ngày * 05 ngày [3 viên/ngày]."
            sLuuY = String.Format("{0} {3}/lần * {1} lần/ngày * {4:00} ngày [{2} {3}/ngày].", _
                            New Decimal() {dSang, dTrua, dChieu, dToi}.Max(), [iS], dTong, oDr("tendonvitinh").ToString.ToLower, iSD)
        End If
        Return sLuuY
    End Function
#End Region

End Class

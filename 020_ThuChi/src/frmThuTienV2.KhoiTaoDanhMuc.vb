' Holds the helper logic of a voucher form whose type is set by MaLoaiTc (Thu, Chi or TamThu) and
' whose record is _rDortalorPhieu. KhoiTaoDanhMuc fills the form's lookup combos from stored
' procedures, selecting defaults on insert and the record's stored codes otherwise. The amount
' path runs from detail rows (CongTongTien per row, UpdateTienChiTiet over the grid) through
' UpdateTongTien into TienPhieu and the formatted amount box. Other routines stamp
' stored-procedure print messages onto print results, describe the cashier signature, decide which
' grid rows may be edited, and save or load viewer settings.
Imports CommonPrint
Imports CommonComponents
Imports PrintSupport
Imports LrHelperCore
Imports LrSystemCore
Imports LrSystemCore.ModGiapSys
Imports LrSystemCore.ModHieuSys
Imports LrSystemCore.ModSystem
Imports LrSystemCore.ModThietLap

Partial Public Class frmThuTienV2
    Inherits Form

#Region "Declarations"
    'form-wise flags

#End Region

#Region "Print"

    Private Sub CheckCpInRaGiay(ByVal lstClsPrint As PrintResultList)

        Dim sMsg As String = ""
        ' The procedure is queried for this voucher's MaKCB and MaThuChi, and its first row
        ' supplies a "msg" and an "alt" text.
        Dim tbl As DataTable = DB.StoredToDatatable(ProcNames.spchkcpinthuchiragiay, sMsg,
                                                  "makcb", SqlDbType.NVarChar, MaKCB,
                                                  "mathuchi", SqlDbType.Int, MaThuChi)

        ' A procedure error only builds a prefixed message here; it is shown once at the end of
        ' the method, so no print result is touched in that case.
        If Not IsNullOrEmpty(sMsg) Then
            sMsg = "Lỗi khi kiểm tra trạng thái cho phép in ra giấy: " & sMsg
        Else
            Dim msg As String = tbl.Rows(0).Item("msg").ToString()
            Dim alt As String = tbl.Rows(0).Item("alt").ToString()


            ' A non-empty msg goes both onto each result's ClsPrint and, when a document was
            ' produced, into that document's message text.
            If Not IsNullOrEmpty(msg) Then

                For Each prtResult As PrintResult In lstClsPrint
                    prtResult.ClsPrint.Msg = msg

                    Dim prtDoc As PrtDocument = prtResult.PrtDocument
                    If Not prtDoc Is Nothing Then
                        BtnPrintHelper.SetDocMsgText(prtDoc, msg)
                    End If
                Next
            End If


            ' The alert text goes only onto the produced documents, not onto ClsPrint.
            If Not IsNullOrEmpty(alt) Then
                For Each prtResult As PrintResult In lstClsPrint
                    Dim prtDoc As PrtDocument = prtResult.PrtDocument
                    If Not prtDoc Is Nothing Then
                        BtnPrintHelper.SetDocAlertText(prtDoc, alt)
                    End If
                Next

            End If
        End If

        If Not IsNullOrEmpty(sMsg) Then
            ErrorMessage(sMsg, "", True, True)
        End If

    End Sub

#End Region

    Private Sub SetTienBangSo(ByVal val As Double)
        ' A non-negative iDinhDangTienThu is passed as the format precision. A negative one is
        ' first given to Round and the result is formatted with defaults. Trailing zeros are
        ' hidden when iAnSo0VoNghiaTienTrenCacCs is 1.
        If iDinhDangTienThu >= 0 Then
            txtTienBangSo.Text = ModHieuSys.FormatNumber(val, iDinhDangTienThu, , iAnSo0VoNghiaTienTrenCacCs = 1)
        Else
            txtTienBangSo.Text = ModHieuSys.FormatNumber(Round(val, iDinhDangTienThu), , , iAnSo0VoNghiaTienTrenCacCs = 1)
        End If

        ' The tooltip is built by DocSo from the formatted text. Any exception is swallowed, so a
        ' failure only leaves the previous tooltip in place.
        If Not IsNullOrEmpty(txtTienBangSo.Text) Then
            Try
                ToolTip.SetToolTip(txtTienBangSo, DocSo(txtTienBangSo.Text, True))
            Catch ex As Exception
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Writes the same two keys that LoadConfigs reads back, under CfgSection.
    ''' </summary>
    Private Sub SaveConfigs()
        Configs.WriteConfig(CfgKeys.DocViewerZoomFactor, CfgSection, docViewer.ZoomFactor)
        Configs.WriteConfig(CfgKeys.ShowMoreInfo, CfgSection, _flgMoreInfo)
    End Sub

    Private Sub LoadConfigs()
        ReadMIniData()

        ' Defaults are a zoom of 100 and the extra-info panel hidden when no value has been saved.
        Dim factor As Single = CSng(Configs.ReadConfig(CfgKeys.DocViewerZoomFactor, CfgSection, 100))
        docViewer.ZoomFactor = factor

        Dim bShowMoreInfo As Boolean
        bShowMoreInfo = CBool(Configs.ReadConfig(CfgKeys.ShowMoreInfo, CfgSection, False))
        SetShowMoreInfo(bShowMoreInfo)


    End Sub

    ''' <summary>
    ''' Registers one cashier signature definition on the print request. Its key and description
    ''' depend on MaLoaiTc, and any type other than Thu, Chi or TamThu throws.
    ''' </summary>
    Protected Overridable Sub InitSignaturePredef(ByVal e As LrHelperCore.PrintParamNeededEventArgs)
        Dim sigPredef As BVSTSignaturePredef = Nothing

        'Chữ ký người cập nhật dữ liệu
        sigPredef = New BVSTSignaturePredef()

        Dim sInd As String = ""
        Select Case MaLoaiTc
            Case MaLoaiTCs.Thu
                sigPredef.SignatureKey = ModEnumUlt.Name(KySoPhieu.ThuChi_ThuNgan_Thu)
                sInd = "thu"
            Case MaLoaiTCs.Chi
                sigPredef.SignatureKey = ModEnumUlt.Name(KySoPhieu.ThuChi_ThuNgan_Chi)
                sInd = "chi"
            Case MaLoaiTCs.TamThu
                sigPredef.SignatureKey = ModEnumUlt.Name(KySoPhieu.ThuChi_ThuNgan_TamThu)
                sInd = "tạm thu"
            Case Else
                Throw New Exception("MaLoaiTC chưa được hỗ trợ.")
        End Select

        sigPredef.SignatureName = "Thu ngân"
        sigPredef.Description = "Chữ ký của người lập phiếu " & sInd
        ' The braced placeholders are left as literal text here and are filled per voucher
        ' elsewhere.
        sigPredef.KeyData = "{makcb}"
        sigPredef.SubKeyData = "TC_{mathuchi}"
        sigPredef.TableName = "thuchi"

        sigPredef.ColumnMaNV = "manv"
        sigPredef.ColumnDaKy = "daky"

        sigPredef.SQLWhere = "mathuchi = {mathuchi}"
        sigPredef.ProcNapDuLieuKy = "spgetkysothuchiXML"
        sigPredef.DuLieuKy = (DuLieuKys.makcb Or DuLieuKys.mathuchi)

        ' The entry name is "ThuNgan (" plus the signature key plus ")", so each voucher type
        ' registers under its own name.
        e.SignaturePredef.Add("ThuNgan" & " (" & sigPredef.SignatureKey & ")", sigPredef)

    End Sub

    ''' <summary>
    ''' Only content rows of the detail table can be edited. In update mode this also needs
    ''' DaGuiLenThue to be false; in insert or other modes it is allowed regardless.
    ''' </summary>
    Private Function ChkCoTheThaoTac(ByVal row As DataRow) As Boolean

        If row.Table Is SrcChiTiet Then
            Return ((AccessFlag <> AccessFlags.Update OrElse Not DaGuiLenThue) AndAlso grgChiTiet.IsContentRow(row))
        Else
            Return False
        End If
    End Function

    Private Function ChkNgTienCoTheThaoTac(ByVal row As DataRow) As Boolean
        If Not grgNguonTien.IsContentRow(row) Then Return False

        ' A null source code is treated as Integer.MinValue and compared like any other code.
        Dim nguon As NguonTiens = CType(CInt(IsDBNull(row.Item("manguontien"), Integer.MinValue)), NguonTiens)
        ' Rows for the detail-total source and the default source are derived rows and stay
        ' read-only.
        If nguon = NguonTiens.TongChiTiet OrElse nguon = NguonTiens.MacDinh Then
            Return False
        End If


        Return True
    End Function

    ''' <summary>
    ''' Refreshes the header check boxes of the three charge columns for Thu. For Chi it refreshes
    ''' only the payout column, and only while the grid and that column are visible; other types
    ''' change nothing.
    ''' </summary>
    Private Sub UpdateChkState()
        If MaLoaiTc = MaLoaiTCs.Thu Then
            expCheck.UpdateCheckState(dtcThuTienBN)
            expCheck.UpdateCheckState(dtcThuTienCh)
            expCheck.UpdateCheckState(dtcThuTienDC)
        ElseIf MaLoaiTc = MaLoaiTCs.Chi Then
            If dtgChiTiet.Visible AndAlso dtcChiTien.Visible Then
                expCheck.UpdateCheckState(dtcChiTien)
            End If
        End If
    End Sub

    Private Sub UpdateTongTien(ByVal chiDongChon As Boolean)
        ' When _flgKhongCNTien is set, TienPhieu and the amount box keep their current values.
        If _flgKhongCNTien Then Return

        UpdateTienChiTiet()

        ' The voucher total is the detail total plus, if chkGomDcTong is checked, the record's
        ' tiendctong. That value is rounded to iDinhDangThanhTien_ and negated for Chi. For
        ' example, a Thu detail total of 500000 with tiendctong 20000 gives 520000. A null
        ' tiendctong adds 0.
        Dim tiengomdc_potential As Decimal = TongTienChiTiet
        If chkGomDcTong.Checked Then
            tiengomdc_potential += Round(IsDBNull(_rDortalorPhieu.Item("tiendctong"), 0) * If(MaLoaiTc = MaLoaiTCs.Chi, -1, 1), iDinhDangThanhTien_)
        End If

        TienPhieu = tiengomdc_potential

        SetTienBangSo(TienPhieu)

    End Sub


    Private Sub UpdateTongTien()
        UpdateTongTien(True)
    End Sub

    ''' <summary>
    ''' Sums "congtien" only for Thu, over content rows that have thutusd set and at least one of
    ''' thubn, thuch or thudc set. With any other type, or without a detail table, the total is 0.
    ''' </summary>
    Private Sub UpdateTienChiTiet()
        Dim tongtien As Decimal = 0

        If MaLoaiTc = MaLoaiTCs.Thu AndAlso Not SrcChiTiet Is Nothing Then
            tongtien = SrcChiTiet.AsEnumerable().Where(Function(row As DataRow) (
                         grgChiTiet.IsContentRow(row) AndAlso CBool(row.Item("thutusd")) AndAlso
                         ((MaLoaiTc = MaLoaiTCs.Thu AndAlso (CBool(row.Item("thubn")) OrElse CBool(row.Item("thuch")) OrElse CBool(row.Item("thudc"))) OrElse
                          (MaLoaiTc <> MaLoaiTCs.Thu AndAlso (Not CBool(row.Item("thubn")) AndAlso Not CBool(row.Item("thuch")) AndAlso Not CBool(row.Item("thudc"))))))
                         )).Sum(Function(row As DataRow) CDec(row.Item("congtien")))
        End If


        TongTienChiTiet = tongtien
    End Sub

    ''' <summary>
    ''' Rebuilds a Thu row's congtien from the flagged parts, with null amounts counted as 0. For
    ''' example, thubn with tienbn 100, thuch unset, and thudc with a null tiendc gives 100.
    ''' </summary>
    Private Sub CongTongTien(ByVal row As DataRow)
        If MaLoaiTc = MaLoaiTCs.Thu Then
            Dim tongtien_bn As Decimal = 0

            If CBool(row.Item("thubn")) Then tongtien_bn += IsDBNull(row.Item("tienbn"), 0)
            If CBool(row.Item("thuch")) Then tongtien_bn += IsDBNull(row.Item("tiench"), 0)
            If CBool(row.Item("thudc")) Then tongtien_bn += IsDBNull(row.Item("tiendc"), 0)

            ' The cell is written only when it is null or differs, so rows that already match are
            ' left untouched.
            If IsDBNull(row.Item("congtien")) OrElse row.Item("congtien") <> tongtien_bn Then
                row.Item("congtien") = tongtien_bn
            End If
        End If
    End Sub


	''' <summary>
	''' Loads every lookup list in a fixed chain, stopping at the first failure. Each error is
	''' returned through msg, and the result is True only when msg ends empty.
	''' </summary>
	Private Function KhoiTaoDanhMuc(Optional ByRef msg As String = "") As Boolean
		' _flgIgnore is set only if it was clear, and it is cleared again only in that case, so
		' nested calls keep the caller's setting.
		Dim bol_ignore As Boolean = _flgIgnore
		If Not bol_ignore Then
			_flgIgnore = True
		End If

        Dim manoitru As Integer
        ' manoitru holds the value to reselect for each list in turn. Nothing or a null stored
        ' code becomes 0 in this Integer.
        manoitru = If(AccessFlag = AccessFlags.Insert, Nothing, IsDBNull(_rDortalorPhieu.Item("maquyentc"), Nothing))
        ' The user filter applies only when bSdQuyenTcTheoNv is set. In update mode the record's
        ' current book is passed too.
        Dim tblDm As DataTable = DB.StoredToDatatable(ProcNames.spgetdmquyentc, msg, "maloaitc", SqlDbType.Int, MaLoaiTc,
                                                          "manv", SqlDbType.Int, If(bSdQuyenTcTheoNv, iNguoiDungID_, DBNull.Value),
                                                          "maquyentc", SqlDbType.Int, If(AccessFlag = AccessFlags.Update, _rDortalorPhieu.Item("maquyentc"), DBNull.Value))
		If Not IsNullOrEmpty(msg) Then
			GoTo ExitFunc
		End If


        txtQuyen.DataSource = tblDm
        If tblDm.Rows.Count > 0 Then
            txtQuyen.SelectedValue = If(AccessFlag = AccessFlags.Insert, tblDm.Rows(0).Item("maquyentc"), manoitru)
        End If

        'Thêm cột nối KKSd
        Dim dCl As New DataColumn("txtmakksd", GetType(String))
        ' The column is added after binding so the same table carries it. makksd "A, B" becomes
        ' "A,B" without spaces and then "{A}, {B}".
        tblDm.Columns.Add(dCl)
        'update dòng chứa ký hiệu hóa đơn (mã kkkd) 
        For Each rowQuyen As DataRow In tblDm.Rows
            If IsNullOrEmpty(rowQuyen.Item("makksd")) Then Continue For
            rowQuyen.Item("txtmakksd") = "{" & rowQuyen.Item("makksd").ToString().Replace(" ", "").Replace(",", "}, {") & "}"
        Next

        ' _flgCoTlKKSd becomes true when any book row has a non-empty makksd.
        _flgCoTlKKSd = tblDm.AsEnumerable().Any(Function(row As DataRow) (Not IsDBNull(row.Item("makksd")) AndAlso Len(CStr(row.Item("makksd"))) > 0))

		tblDm = DB.StoredToDatatable(ProcNames.spgetkhoaphongbn, msg, "makcb", SqlDbType.NVarChar, MaKCB, "hientai", SqlDbType.Bit, False)
		If Not IsNullOrEmpty(msg) Then
			msg = "Lỗi khi nạp danh sách khoa phòng của bệnh nhân: " & msg
		Else
			' The row flagged hientai supplies the default room and department on insert. With no
			' such row both default to 0.
			Dim row As DataRow = tblDm.AsEnumerable().Where(Function(r As DataRow) CBool(r.Item("hientai"))).FirstOrDefault()

            manoitru = If(AccessFlag = AccessFlags.Insert, If(row Is Nothing, Nothing, row.Item("maphong")), IsDBNull(_rDortalorPhieu.Item("maphong"), Nothing))
            ' Distinct projections of one query give rooms with their department, and departments
            ' without duplicates.
            txtPhong.DataSource = tblDm.DefaultView.ToTable(True, "makk", "tenkk", "maphong", "tenphong")
            txtPhong.SelectedValue = manoitru

            manoitru = If(AccessFlag = AccessFlags.Insert, If(row Is Nothing, Nothing, row.Item("makk")), IsDBNull(_rDortalorPhieu.Item("makk"), Nothing))
            txtKhoa.DataSource = tblDm.DefaultView.ToTable(True, "makk", "tenkk")
            txtKhoa.SelectedValue = manoitru


			manoitru = If(AccessFlag = AccessFlags.Insert, Nothing, IsDBNull(_rDortalorPhieu.Item("madangtc"), Nothing))
            tblDm = DB.StoredToDatatable(ProcNames.spgetdmdangtc, msg)

            ' An empty list counts as an error as well as a procedure message. On insert the
            ' default is StInfo.DangDieuTri.
            If Not IsNullOrEmpty(msg) OrElse tblDm.Rows.Count = 0 Then
				msg = "Lỗi khi nạp danh mục dạng thu chi: " & IsNullOrEmpty(msg, "Danh mục dạng thu chi chưa được khai báo.")
			Else
				txtDangTC.DataSource = tblDm
				If tblDm.Rows.Count > 0 Then
					txtDangTC.SelectedValue = If(AccessFlag = AccessFlags.Insert, StInfo.DangDieuTri, manoitru)
				End If

				manoitru = If(AccessFlag = AccessFlags.Insert, Nothing, IsDBNull(_rDortalorPhieu.Item("mahinhthuctt"), Nothing))
                ' In update mode the record's current method is passed so it is listed and can be
                ' reselected.
                tblDm = DB.StoredToDatatable(ProcNames.spgetdmhinhthuctt, msg, "khonglayksd", SqlDbType.Bit, True,
                                             "mahinhthucttinc", SqlDbType.NVarChar, If(AccessFlag = AccessFlags.Update, _rDortalorPhieu.Item("mahinhthuctt"), DBNull.Value))
                If Not IsNullOrEmpty(msg) OrElse tblDm.Rows.Count = 0 Then
					msg = "Lỗi khi nạp danh mục dạng thu chi: " & IsNullOrEmpty(msg, "Danh mục hình thức thanh toán chưa được khai báo.")
				Else
					txtHtThToan.DataSource = tblDm
					If tblDm.Rows.Count > 0 Then
                        txtHtThToan.SelectedValue = If(AccessFlag = AccessFlags.Insert, tblDm.Rows(0).Item("mahinhthuctt"), manoitru)
                    End If

                    ' The bank list is loaded only when sdChuTKChiNhanhNgHang is 1, and on insert
                    ' the selection is 0.
                    If sdChuTKChiNhanhNgHang = 1 Then
                        manoitru = If(AccessFlag = AccessFlags.Insert, Nothing, IsDBNull(_rDortalorPhieu.Item("manganhang"), Nothing))

                        tblDm = DB.StoredToDatatable(ProcNames.spgetdmnganhang, msg)
                        If Not IsNullOrEmpty(msg) Then
                            msg = "Lỗi khi nạp danh mục ngân hàng: " & msg
                            GoTo ExitFunc
                        End If
                        txtNganHang.DataSource = tblDm
                        If tblDm.Rows.Count > 0 Then
                            txtNganHang.SelectedValue = If(AccessFlag = AccessFlags.Insert, 0, manoitru)
                        End If
                    End If

                    manoitru = If(AccessFlag = AccessFlags.Insert, Nothing, IsDBNull(_rDortalorPhieu.Item("malydotc"), Nothing))
                    tblDm = DB.StoredToDatatable(ProcNames.spgetdmlydotc, msg, "maloaitc", SqlDbType.Int, IntVal(MaLoaiTc), "malydotcinc", SqlDbType.NVarChar, If(AccessFlag = AccessFlags.Update, _rDortalorPhieu.Item("malydotc"), DBNull.Value))
                    If Not IsNullOrEmpty(msg) OrElse tblDm.Rows.Count = 0 Then
                        msg = "Lỗi khi nạp danh mục lý do thu chi: " & IsNullOrEmpty(msg, "Danh mục lý do thu chi thống kê chưa được khai báo.")
                        GoTo ExitFunc
                    End If
                    txtLyDoTK.DataSource = tblDm
                    If tblDm.Rows.Count > 0 Then
                        ' On insert the first reason is preselected unless _flgTuDong is set, in
                        ' which case the selection is left empty.
                        txtLyDoTK.SelectedValue = If(AccessFlag = AccessFlags.Insert, If(_flgTuDong, Nothing, tblDm.Rows(0).Item("malydotc")), manoitru)
                    End If

                    tblDm = DB.StoredToDatatable(ProcNames.spgetdmnoidungtc, msg, "maloaitc", SqlDbType.Int, IntVal(MaLoaiTc))
                    If Not IsNullOrEmpty(msg) Then
                        msg = "Lỗi khi nạp danh mục nội dung thu chi: " & msg
						GoTo ExitFunc
					Else
						txtNoiDung.DataSource = tblDm
					End If

                    ' A failure here is shown at once and msg is cleared, so it does not make the
                    ' whole load fail.
                    tblDm = DB.StoredToDatatable(ProcNames.spgetmacdinhtienchontc, msg, "maloaitc", SqlDbType.Int, IntVal(MaLoaiTc))
                    If Not IsNullOrEmpty(msg) Then
                        Me.ErrorMessage("Lỗi khi nạp danh mục mặc định tiền chọn: " & msg, "", True, True)
                        msg = ""
                    Else
                        txtTienBangSo.DataSource = tblDm
                    End If
                End If
            End If
        End If
' Every exit passes here, so AdjustFilterTxtQuyen runs and the flag is restored even after an
' error.
ExitFunc:
        AdjustFilterTxtQuyen()
        If Not bol_ignore Then
            _flgIgnore = False
        End If
        Return IsNullOrEmpty(msg)
    End Function



End Class

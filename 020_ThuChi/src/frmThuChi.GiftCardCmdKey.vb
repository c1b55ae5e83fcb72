' Partial frmThuChi code that turns gift card numbers into a payment amount, routes keyboard
' shortcuts on the receipt form, and refreshes the status look of the e-invoice, signing and
' cashless payment buttons. TinhTienGiftCard checks each card returned by the stored procedure
' against the slip date and card state, then spreads the amount still to collect across the valid
' cards. It writes the result to the slip row _rDortalorPhieu and to the payment-source form
' _frmNguonTien. DoProcessCmdKey shares the _flgCmdKey guard with the nested uctHanhChinh handler,
' and passes a key through barcode, child-control, shortcut, numeric-entry and cursor-movement
' handlers in that order, stopping at the first that consumes it.
Imports LrEnums.DanhMuc.KhamBenh
Imports LrHelperCore
Imports LrSystemCore
Imports LrSystemCore.ModThietLap
Imports LrSystemCore.ModGiapSys
Imports LrSystemCore.ModTruyCap
Imports LrDllSupport
Imports LrEnums
Imports LrHelpers
Imports LrEnums.DanhMuc
Imports LrSystemCore.ModKeyEvent
Imports LrEnums.DanhMuc.PhanHeChucNang
Imports System.Drawing.Imaging
Imports LrEnums.DanhMuc.NghiepVu

Partial Public Class frmThuChi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns at once when the gift card feature is off. Database errors come back to the caller
    ''' in msg. Card validation errors are shown here and msg is then cleared.
    ''' </summary>
    Private Sub TinhTienGiftCard(ByRef msg As String)
        If (sdChucNangGiftCard = enumGiftCard.__KhongSuDung) Then
            Return
        End If
        Dim tb As DataTable = DB.StoredToDatatable(ProcNames.spchkmathegiftcard, msg,
                                                   "sothe", SqlDbType.NVarChar, txtGiftCard.Text,
                                                   "mathuchi", SqlDbType.Int, MaThuChi)
        ' The prefix is added only to database errors, because validation messages are built later
        ' in the loop.
        If (Not IsNullOrEmpty(msg)) Then
            msg = "Lỗi khi kiểm tra thông tin Gift Card: " & msg
            Return
        End If

        Dim dr As DataRow
        Dim lstDataHopLe As New List(Of DataRow)
        For Each dr In tb.Rows
            ' Rows whose magiftcard is null are skipped without an error.
            If (IsDBNull(dr("magiftcard"))) Then
                Continue For
            End If
            ' A single-use card fails if it has been used before, including by other slips.
            If (CBool(dr("dung1lan")) AndAlso dr("soluotdungbef") > 0) Then
                msg = "Gift Card mã [" & dr("sothe").ToString() & "] đã được sử dụng trước đó, bạn không thể sử dụng lại."
                Exit For
            End If
            If (dr("ngayphathanh") > uctNgayLap.Value) Then
                msg = "Gift Card mã [" & dr("sothe").ToString() & "] chưa được phát hành vào ngày lập phiếu thu."
                Exit For
            End If
            If (Not IsDBNull(dr("ngayhethan")) AndAlso dr("ngayhethan") < uctNgayLap.Value) Then
                msg = "Gift Card [" & dr("sothe").ToString() & "] đã hết hạn tính đến ngày lập phiếu thu, bạn không thể sử dụng."
                Exit For
            End If

            ' A state code outside the three listed cases leaves msg empty, so such a card is
            ' still accepted.
            If (dr("matrangthai") <> IntVal(TrangThaiGiftCard.DangHieuLuc)) Then
                Select Case CInt(dr("matrangthai"))
                    Case TrangThaiGiftCard.ChuaKichHoat : msg = "Số thẻ Gift Card [" & txtGiftCard.Text & "] chưa được kích hoạt."
                    Case TrangThaiGiftCard.TamKhoa : msg = "Số thẻ Gift Card [" & txtGiftCard.Text & "] đã bị tạm khóa."
                    Case TrangThaiGiftCard.Huy : msg = "Số thẻ Gift Card [" & txtGiftCard.Text & "] đã bị hủy."
                End Select
                If (Not IsNullOrEmpty(msg)) Then
                    Exit For
                End If
            End If

            ' Cards with no remaining balance are dropped silently rather than reported.
            If (dr("tienconlaibef") = 0) Then Continue For

            lstDataHopLe.Add(dr)
        Next

        ' On failure the text box goes back to the card numbers saved on the slip. msg is then
        ' cleared so the caller does not show the message a second time.
        If (Not IsNullOrEmpty(msg)) Then
            txtGiftCard.Text = _rDortalorPhieu("sothegiftcard").ToString()
            ErrorMessage(msg, "", True, True)
            msg = ""
            Return
        End If
        ' Allocation is rebuilt from scratch on each call. TienThuCon adds back the gift card
        ' amount already held by the payment-source form, so earlier card use is not subtracted
        ' twice.
        _tbGiftCard.Clear()
        Dim newRow As DataRow
        Dim thanhtienGiftCard As Integer = 0
        Dim sdung As String = ""
        Dim TienThuCon As Decimal = Math.Max(0, TienPhieu + _frmNguonTien.TienGiftCard)
        For Each dr In lstDataHopLe
            sdung &= If(sdung <> "", ", ", "") & dr("sothe").ToString()
            newRow = _tbGiftCard.NewRow()
            newRow("magiftcard") = dr("magiftcard")
            newRow("sothe") = dr("sothe").ToString()
            ' Each card pays its balance, up to what is still uncovered. Example: TienThuCon 500
            ' with cards of 300 and 400 gives 300, then min(400, 500-300) = 200, and the total
            ' stops at 500.
            newRow("sotien") = Math.Min(dr("tienconlaibef"), TienThuCon - thanhtienGiftCard)
            thanhtienGiftCard = Math.Min(thanhtienGiftCard + dr("tienconlaibef"), TienThuCon)
            _tbGiftCard.Rows.Add(newRow)
            If (thanhtienGiftCard >= TienThuCon) Then
                thanhtienGiftCard = TienThuCon
                Exit For
            End If
        Next
        ' Clamps the total into the range 0 to TienThuCon, even when the loop ran to its end.
        thanhtienGiftCard = Math.Max(0, Math.Min(thanhtienGiftCard, TienThuCon))

        _rDortalorPhieu("sothegiftcard") = sdung
        If (_frmNguonTien IsNot Nothing) Then
            _frmNguonTien.TienGiftCard = thanhtienGiftCard
            _frmNguonTien.UpdateTienThucThu()
        End If
        _rDortalorPhieu("tiengiftcard") = thanhtienGiftCard
    End Sub

    ''' <summary>
    ''' Clears every gift card trace from the text box, the payment-source form and the slip row.
    ''' </summary>
    Private Sub XoaTienGiftCard()
        txtGiftCard.Text = ""
        If (_frmNguonTien IsNot Nothing) Then
            _frmNguonTien.TienGiftCard = 0
            _frmNguonTien.UpdateTienThucThu()
        End If
        _rDortalorPhieu("tiengiftcard") = DBNull.Value
        _arMaGiftCard = Nothing
    End Sub


    Protected Overridable Function DoProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean

        ' _flgCmdKey is set while uctHanhChinh handles the key, so a nested call returns False and
        ' does not route the same key again.
        If (_flgCmdKey) Then Return False

        ' Walks down through nested containers by late binding, so c ends as the innermost focused
        ' control used by the checks below.
        Dim c As Object = Me.ActiveControl
        While c IsNot Nothing AndAlso c.GetType().GetProperty("ActiveControl") IsNot Nothing
            c = c.ActiveControl
        End While
        If ((Me.IsViewMode AndAlso keyData = (Keys.Control + Keys.Shift + Keys.R))) Then
            ReLoad()
            Return True
        End If

        '<barcode 21/08/2020
        Dim _maKCB As String = getMaKCBfromBarcode(keyData, sMakcbBarcode_)
        If _maKCB = "-1" Then Return True
        If (_maKCB <> "" AndAlso _maKCB <> "-1") Then
            Console.WriteLine("Quét Barcode: " & _maKCB)
            sMakcbBarcode_ = ""
            NapBenhNhan(_maKCB)
            uctHanhChinh.Focus()
            Return True
        End If
        '/>

        Dim bFlgCmdKeyCu As Boolean = _flgCmdKey
        If (Not bFlgCmdKeyCu) Then _flgCmdKey = True
        If uctHanhChinh.DoProcessCmdKey(msg, keyData) Then
            If (Not bFlgCmdKeyCu) Then _flgCmdKey = False
            Return True
        End If
        If (Not bFlgCmdKeyCu) Then _flgCmdKey = False

        ' Enter and Escape are forwarded to the KeyDown handlers of the slip number and invoice
        ' number boxes. Only a handled event stops routing.
        If (keyData = Keys.Enter) OrElse (keyData = Keys.Escape) Then
            Dim e As New KeyEventArgs(keyData)
            If (c Is txtSoPhieu) Then
                txtSoPhieu_KeyDown(txtSoPhieu, e)
            ElseIf (c Is txtSoHoaDon) Then
                txtSoHoaDon_KeyDown(txtSoHoaDon, e)
            End If
            If (e.Handled) Then Return True
        End If

        ' Ctrl+Shift+P enables the print buttons for a software account but does not consume the
        ' key, so routing carries on.
        If ((keyData = (Keys.Control + Keys.Shift + Keys.P)) AndAlso bTaiKhoanPhanMem_) Then
            SetPropertySameValue("Enabled", True, btnInChiPhi, btnInHoaDon, btnInPhieu)
        ElseIf (keyData = (Keys.Control + Keys.E)) Then
            btnDieuChinhTong.PerformClick()
            Return True
        ElseIf (keyData = (Keys.Control + Keys.F)) Then
            btnLoc.PerformClick()
            Return True
        ElseIf (keyData = (Keys.Control + Keys.D)) Then
            btnDeNghi.PerformClick()
            Return True
        ElseIf (Me.IsViewMode) Then
            Select Case keyData
                Case Keys.Escape
                    btnThoat.PerformClick()
                    Return True
                Case Keys.F3, Keys.Control + Keys.N
                    btnThem.PerformClick()
                    Return True
                Case Keys.F4, Keys.Control + Keys.M
                    btnSua.PerformClick()
                    Return True
                Case Keys.F8, Keys.Control + Keys.Delete
                    btnXoa.PerformClick()
                    Return True
                Case Keys.F12
                    If (_maKCB = "38289") Then

                    Else
                        btnThanhToan.PerformClick()
                        Return True
                    End If

                Case Keys.F9, Keys.Control + Keys.P
                    btnInPhieu.PerformClick()
                    Return True
                Case (Keys.Control + Keys.F9)
                    btnInChiPhi.PerformClick()
                    Return True
                Case Keys.F10, Keys.Shift + Keys.F9
                    btnInHoaDon.PerformClick()
                    Return True
                ' Alt+F9 is consumed only when the CLS print button exists. Otherwise it falls
                ' through to the later handlers.
                Case Keys.Alt + Keys.F9
                    If (Not btnInCLS Is Nothing) Then
                        btnInCLS.PerformClick()
                        Return True
                    End If
                Case Keys.Control + Keys.D4, Keys.Control + Keys.NumPad4
                    btnTinhLaiTien.PerformClick()
                    Return True
                Case Keys.F6, Keys.Control + Keys.H
                    btnHoaDonDT.PerformClick()
                    Return True
                ' Ctrl+K opens another collection form under the same MDI parent but does not
                ' consume the key.
                Case (Keys.Control + Keys.K)
                    Dim newFrm As New frmThuTienV2
                    newFrm.MdiParent = Me.MdiParent
                    newFrm.Show()
            End Select
        Else
            If (keyData = Keys.Escape) Then
                btnThoat.PerformClick()
                Return True
            ElseIf (keyData = Keys.F2) OrElse (keyData = (Keys.Control + Keys.S)) Then
                Dim e As New ComponentModel.CancelEventArgs
                If (txtTienBangSo.ContainsFocus) Then
                    txtTienBangSo_Validating(txtTienBangSo, e)
                End If
                If (e.Cancel) Then Return True
                btnLuu.PerformClick()
                Return True
            End If
        End If

        ' Digit entry into the invoice number box is handled only while editing. The amount boxes
        ' and the grid amount column take digits in both modes.
        If (Not Me.IsViewMode) Then

            '<edit 210413
            If (NhapSo(False, False, False, keyData, c, txtSoHoaDon)) Then Return True
            '</edit 210413

        End If

        If (NhapSo(True, False, False, keyData, c, txtTienBangSo, txtTienBnDua)) _
            OrElse (dtgChiTiet.Visible AndAlso dtcTienChi.Visible AndAlso NhapSo(True, True, False, keyData, c, dtcTienChi)) Then
            Return True
        End If

        '<edit 200409>
        If (DiChuyenConTro(keyData, c, False, Nothing, Nothing, Nothing, False, True)) Then Return True
        '</edit 200409>

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' The flags let callers keep the wait cursor or the _flgIgnore flag when a message is shown
    ''' mid-process.
    ''' </summary>
    Private Sub ErrorMessage(ByVal [text] As String, Optional ByVal title As String = "", Optional ByVal resetIgnoreFlag As Boolean = True, Optional ByVal resetCursor As Boolean = True)
        If (resetCursor) Then Me.Cursor = Cursors.Default
        ModMsgBox.MsgBox([text], title, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
        If (resetIgnoreFlag) Then _flgIgnore = False
    End Sub

    Protected Sub HienThiTrangThaiXuatHDDT()
        ' The button is highlighted only when e-invoicing is on and the slip's guilenthue value,
        ' read through the two-argument IsDBNull helper, is true.
        If bSdHoaDonDienTu AndAlso _rDortalorPhieu IsNot Nothing AndAlso IsDBNull(_rDortalorPhieu("guilenthue"), False) Then
            btnHoaDonDT.BackColor = _ColorActived
            ToolTip.SetToolTip(btnHoaDonDT, "Mở cửa sổ hóa đơn điện tử (F6 hoặc Control + H)" & vbCrLf _
                                                          & "(Phiếu đã xuất HDĐT)")
        Else
            btnHoaDonDT.BackColor = Color.Transparent
            ToolTip.SetToolTip(btnHoaDonDT, "Mở cửa sổ hóa đơn điện tử (F6 hoặc Control + H)")
        End If
    End Sub

    Protected Sub HienThiTrangThaiKySo()
        ' Does nothing when signing is disabled or no slip is loaded.
        If iSuDungKySo_ = 0 OrElse _rDortalorPhieu Is Nothing Then Return
        ' The signature icon is updated only when the slip table has a daky column. Otherwise the
        ' button keeps its current image.
        If _rDortalorPhieu.Table.Columns.Contains("daky") Then
            If IsNullOrEmpty(MaKCB) OrElse _rDortalorPhieu Is Nothing Then
                btnKySo.Image = ModWKySo.KySoBitmap("")
            Else
                btnKySo.Image = ModWKySo.KySoBitmap(_rDortalorPhieu("daky").ToString())
            End If
        End If
        ' Slip types other than receipt, advance and total adjustment map to 0.
        Dim loaiKy As KySoPhieu
        Select Case MaLoaiTc
            Case enumMaLoaiTC.Thu : loaiKy = KySoPhieu.PhieuThu
            Case enumMaLoaiTC.Tam_ung : loaiKy = KySoPhieu.TamUng
            Case enumMaLoaiTC.Dieu_chinh_tong : loaiKy = KySoPhieu.PhieuDieuChinhTong
            Case Else : loaiKy = 0
        End Select
        ' The fingerprint key joins the visit code and slip id. For example, "A1" and 15 give
        ' "A1_15".
        Dim SoPhieu As String = MaKCB & "_" & MaThuChi
        ' With no visit code the check is skipped and the button shows as unsigned.
        If IsNullOrEmpty(MaKCB) OrElse Not DaKyVanTay(loaiKy, SoPhieu, MaKCB) Then
            btnVanTay.BackColor = SystemColors.Control
            btnVanTay.Image = My.Resources.Fingerprint
        Else
            btnVanTay.BackColor = _ColorActived
            btnVanTay.Image = My.Resources.FingerprintLock
        End If
    End Sub

    Protected Sub HienThiTrangTtKhongTienMat()
        ' The column check lets slip tables without cashless payment fields fall back to the plain
        ' look instead of failing.
        If bSdMBBank AndAlso _rDortalorPhieu IsNot Nothing AndAlso _
            _rDortalorPhieu.Table.Columns.Contains("dattkhongtienmat") AndAlso _
                IsDBNull(_rDortalorPhieu("dattkhongtienmat"), False) Then
            btnTtKhongTMat.BackColor = _ColorActived
            ToolTip.SetToolTip(btnTtKhongTMat, "Thanh toán không tiền mặt (Đã thanh toán - Key: " _
                                               & _rDortalorPhieu("keyttkhongtienmat").ToString() & ")")
        Else
            btnTtKhongTMat.BackColor = Color.Transparent
            ToolTip.SetToolTip(btnTtKhongTMat, "Thanh toán không tiền mặt")
        End If
    End Sub

    ''' <summary>True when the slip keyPhieu of form loai is fingerprint-signed (reader LrKyVanTay.dll); False when it can't be asked.</summary>
    Private Function DaKyVanTay(ByVal loai As KySoPhieu, ByVal keyPhieu As String, ByVal maKCB As String) As Boolean
        Try
            ' The slip type is passed as its integer code in string form.
            Return PrintSupport.DynKyVanTayHelper.DaKyVanTay(maKCB, CStr(CInt(loai)), keyPhieu)
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class

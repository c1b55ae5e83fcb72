' Handlers for the receipt/payment form cover several tasks: turning a saved receipt into a
' provisional receipt, entering a voucher, gift card or loyalty points, opening the invoice
' adjustment and replacement dialogs, looking up slips by typed numbers, and formatting the detail
' grid. Most handlers work on the loaded slip row _rDortalorPhieu and on form state such as
' MaThuChi, SoPhieu and IsViewMode. They collect any problem in strErr and jump to an Exit_Sub
' label, which shows the message once through ErrorMessage. The voucher, gift card and points
' entries share frmInputExTextComboBox as the input dialog and refuse input while
' iTdTachPhieuThuTienBN is non-zero.
Imports System.Data.SqlClient
Imports LrHelperCore
Imports LrKyVanTayCore
Imports LrSystemCore
Imports CommonComponents
Imports LrQuyenCore
Imports LrDllSupportCore
Imports LrConnectDataCore
Imports LrThietLapCore
Imports LrEnumsCore
Imports LrPhieuKhamCore
Imports LrHelpersCore
Imports ThuChi.frmDieuChinhHoaDon
Imports HDDTLib.ducHDDT


Partial Public Class frmThuChi
	Inherits System.Windows.Forms.Form

	Private Sub btnThuSangTamThu_Click(sender As System.Object, e As System.EventArgs) Handles btnThuSangTamThu.Click
		' FlgSaveMode is 0 only for an already saved slip (MaThuChi set) whose type is Thu;
		' anything else, such as a new slip or a payment slip, gives 1 and the handler ends at
		' once.
		Dim FlgSaveMode As FlgSaveModes = IIf(MaThuChi <> Integer.MinValue AndAlso MaLoaiTc = MaLoaiTCs.Thu, 0, 1)
		If FlgSaveMode Then Exit Sub							'flgsavemode 0: update
		' Both permission checks must pass; a False from either ends the handler before any data
		' is reloaded.
		If CheckQuyen(13, QuyenCs, 1, "", True, "", "", True) = False Then Exit Sub		'Ko có quyền Quản lý giao dịch thu chi
		If CheckQuyen(13, Quyens.CpChuyenThuSangTamThu, 1, "", True, "", "", True) = False Then Exit Sub			'Ko có quyền chuyển phiếu thu sang phiếu tạm thu
		'----- ----- ----- ----- -----

		Dim strErr As String = ""

		'Get Dulieu
		If ReLoad(Datas.TrangThaiPhieu) = False Then Exit Sub
		'Kiểm tra trạng thái của phiếu hiện tại
		Dim flgDuyetHuy As Boolean = (sdChucNangDuyetHuyThuChi = 2 OrElse (sdChucNangDuyetHuyThuChi = 1 AndAlso MaLoaiTc = MaLoaiTCs.Thu))

		' Only the first matching condition sets the message, so a locked slip reports the lock
		' even if it is also cancelled or sent to tax. Every branch except the after-payment one
		' also calls InitInterface.
		If DaKhoaPhieu Then							'Đã khóa thì phải bỏ khóa trước khi sửa
			strErr = "Phiếu đã được khóa sổ thu chi (khóa ca thu chi)."
			InitInterface()
		ElseIf flgDuyetHuy AndAlso sdChucNangDuyetSuaThuChi = 0 AndAlso DaDuyetHuy Then		'Đã duyệt hủy
			'Bỏ duyệt hủy trước khi sửa.				'Nếu ko bỏ duyệt hủy thì ko thể sửa (mà phải xóa trước)
			strErr = "Phiếu đã được duyệt hủy."
			InitInterface()
		ElseIf flgDuyetHuy AndAlso sdChucNangDuyetSuaThuChi = 0 AndAlso DaGuiDuyetHuy Then		'Đã gửi DH
			strErr = "Phiếu đã được gửi duyệt hủy."
			InitInterface()
		ElseIf sdChucNangDuyetSuaThuChi = 1 AndAlso flgDuyetHuy AndAlso _
			DaDuyetHuy = False Then					'Sửa phiếu tạm thu / phiếu chi phải được duyệt trước, tránh thu / chi không đúng.
			' When approval-for-edit mode is 1, cancel approval must already be granted, which is
			' the reverse of the two branches above that block an approved or submitted slip.
			strErr = "Phiếu chưa được duyệt hủy bạn không thể thực hiện tác vụ này."
			InitInterface()
		ElseIf DaGuiLenThue _
			AndAlso Not _flgKhongKtQuyen _
			AndAlso CheckQuyen(13, Quyens.SuaDortalorPhThuChiDaGuiLenThue, 1, "", False, "", "", True) = False Then
			' Reached only when the slip was sent to tax, _flgKhongKtQuyen is off and the extra
			' permission check returns False; with that permission the conversion continues.
			strErr = "Phiếu đã được gửi lên thuế."
			InitInterface()
		ElseIf Not IsDBNull(_rDortalorPhieu("ngayhuy")) Then
			' A non-null ngayhuy marks the slip as deleted.
			strErr = "Phiếu đã xóa, bạn không thể thực hiện thao tác này."
			InitInterface()
		ElseIf SauThanhToan AndAlso cpThuSauTtSangTamThu = 0 Then 'm_cf_cpthusauttsangtamthu = 0. CHẶN KHÔNG CHO SỬA.
			' An after-payment receipt is blocked only while cpThuSauTtSangTamThu is 0; any other
			' value lets it through to the confirmation.
			strErr = "Đây là phiếu thu sau thanh toán, bạn không thể chuyển sang phiếu tạm thu."
			GoTo Exit_Sub
		End If

		' Any message set by the checks above stops here, before the user is asked to confirm.
		If IsNullOrEmpty(strErr) = False Then GoTo Exit_Sub				'Ko có quyền sửa.

		Dim confm As String = "Bạn có chắc chắn muốn chuyển phiếu [" & SoPhieu & "] sang thành phiếu tạm thu?"

		confm += vbCrLf & "*** Lưu ý: Sau khi chuyển, bạn không thể khôi phục phiếu trở lại thành phiếu thu"
		' Only Yes runs the conversion; No leaves strErr empty, so the handler ends with no
		' message.
		If MsgBox(confm, "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing, 0) = DialogResult.Yes Then
			' The audit text records MaKCB, the slip number and MaThuChi, and gets the outcome
			' appended after the procedure runs.
			Dim nxt As String = "{" & MaKCB & "} chuyển phiếu [" & SoPhieu & "] (" & MaThuChi & ") từ phiếu thu sang phiếu tạm thu (thủ công)"
			' The stored procedure reports failure by filling strErr, which then decides both the
			' audit wording and the message.
			DB.StoredExec(ProcNames.spchuyenthusangtamthu, strErr _
						  , "mathuchi", SqlDbType.Int, MaThuChi _
						  , "ailam", SqlDbType.NVarChar, AiLam())
			nxt &= If(IsNullOrEmpty(strErr), " thành công", " thất bại. Lỗi: " & strErr)
			' The audit entry is written for success and for failure alike, before the user sees
			' the result.
			LuuVetNguoiDung(LrSystemCore.DuLieuLV.Phieu, nxt, KeyLuuVet, 0, "")

			If IsNullOrEmpty(strErr) = False Then
				strErr = "Lỗi khi chuyển phiếu từ thu sang tạm thu: " & strErr
			Else
				MsgBox("Chuyển thành công!", "", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing, 0)
				' The slip is reloaded so that the form shows it as a provisional receipt.
				ReLoad(ThuChi.frmThuChi.Datas.Active)
			End If
		End If

Exit_Sub:
		' Single exit point: every path that set strErr shows it here.
		If Not IsNullOrEmpty(strErr) Then ErrorMessage(strErr, "", True, True)
	End Sub

	Private Sub txtVoucher_ExButtonClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles txtVoucher.ExButtonClick
		' Ignored in view mode and for any mouse button other than the left one.
		If IsViewMode = False AndAlso e.Button = Windows.Forms.MouseButtons.Left Then
			Dim frm As frmInputExTextComboBox
			Dim d As DialogResult
			Dim temp As String
			Dim strErr As String = ""

			' While the split-payment setting is on, no voucher can be entered; the message names
			' that setting.
			If iTdTachPhieuThuTienBN <> 0 Then
				strErr = "Thiết lập [" & GetMemberName(Function() iTdTachPhieuThuTienBN) & "] đang được bật, bạn không thể nhập Voucher."
				GoTo Exit_Sub
			End If

			' KiemTraTrangThaiSuaPhieu fills strErr when the slip may not be edited.
			If IsViewMode = False AndAlso KiemTraTrangThaiSuaPhieu(strErr) = False Then GoTo Exit_Sub				'Ko đủ quyền sửa.
			d = DialogResult.None
			frm = New frmInputExTextComboBox("Nhập mã Voucher", "Voucher")
			frm.ExTextComboBox.DropDownStyle = CommonComponents.ExTextComboBox.DropDownStyles.Simple
			frm.ExTextComboBox.Text = txtVoucher.Text
			' With AcceptButton cleared, pressing Enter does not trigger a dialog button.
			frm.AcceptButton = Nothing
			d = frm.ShowDialog(Me)
			If d <> Windows.Forms.DialogResult.OK Then GoTo Exit_Sub
			' Cancel keeps the voucher already entered. OK with an empty code clears it.
			temp = ""
			If d = Windows.Forms.DialogResult.OK Then
				temp = frm.ExTextComboBox.Text
			End If
			' Surrounding spaces are removed, so " AB12 " becomes "AB12" and a blank-only entry
			' counts as empty and clears the voucher.
			temp = temp.Trim()
			txtVoucher.Text = temp

			If IsNullOrEmpty(temp) = False Then
				'Có nhập Voucher.
				TinhTienVoucher(strErr, True)

				' If the voucher amount cannot be computed, the voucher amounts are removed
				' through XoaTienVoucher and the error is shown at Exit_Sub.
				If String.IsNullOrEmpty(strErr) = False Then
					XoaTienVoucher()
				Else
					'Không bị lỗi.
				End If
			Else
				'Xóa Voucher đã nhập.
				XoaTienVoucher()
			End If

Exit_Sub:
			If IsNullOrEmpty(strErr) = False Then ErrorMessage(strErr, "", True, True)
		End If
	End Sub

	''' <summary>
	''' Follows the same steps as the voucher handler, with TinhTienGiftCard and XoaTienGiftCard
	''' doing the calculation and removal.
	''' </summary>
	Private Sub txtGiftCard_ExButtonClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles txtGiftCard.ExButtonClick
		If IsViewMode = False AndAlso e.Button = Windows.Forms.MouseButtons.Left Then
			Dim frm As frmInputExTextComboBox
			Dim d As DialogResult
			Dim temp As String
			Dim strErr As String = ""

			If iTdTachPhieuThuTienBN <> 0 Then
				strErr = "Thiết lập [" & GetMemberName(Function() iTdTachPhieuThuTienBN) & "] đang được bật, bạn không thể nhập Gift Card."
				GoTo Exit_Sub
			End If

			If IsViewMode = False AndAlso KiemTraTrangThaiSuaPhieu(strErr) = False Then GoTo Exit_Sub				'Ko đủ quyền sửa.
			d = DialogResult.None
			frm = New frmInputExTextComboBox("Nhập mã Gift Card", "Gift Card")
			frm.ExTextComboBox.DropDownStyle = CommonComponents.ExTextComboBox.DropDownStyles.Simple
			frm.ExTextComboBox.Text = txtGiftCard.Text
			frm.AcceptButton = Nothing
			d = frm.ShowDialog(Me)
			If d <> Windows.Forms.DialogResult.OK Then GoTo Exit_Sub
			' Cancel keeps the gift card already entered. OK with an empty code clears it.
			temp = ""
			If d = Windows.Forms.DialogResult.OK Then
				temp = frm.ExTextComboBox.Text
			End If
			temp = temp.Trim()
			txtGiftCard.Text = temp

			If IsNullOrEmpty(temp) = False Then
				' If the calculation fills strErr, the gift card amounts are removed below and the
				' error is shown.
				TinhTienGiftCard(strErr)

				If String.IsNullOrEmpty(strErr) = False Then
					XoaTienGiftCard()
				Else
					'Không bị lỗi.
				End If
			Else
				'Xóa Gift Card đã nhập.
				XoaTienGiftCard()
			End If

Exit_Sub:
			If IsNullOrEmpty(strErr) = False Then ErrorMessage(strErr, "", True, True)
		End If
	End Sub

	Private Sub txtDungDiem_ExButtonClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles txtDungDiem.ExButtonClick
		If IsViewMode = False AndAlso e.Button = Windows.Forms.MouseButtons.Left Then
			Dim strErr As String = ""
			Dim dtbKq As DataTable
			Dim diemkhadung As Integer

			If iTdTachPhieuThuTienBN <> 0 Then
				strErr = "Thiết lập [" & GetMemberName(Function() iTdTachPhieuThuTienBN) & "] đang được bật, bạn không thể sử dụng điểm."
				GoTo Exit_Sub
			End If

			If IsViewMode = False AndAlso KiemTraTrangThaiSuaPhieu(strErr) = False Then
				GoTo Exit_Sub				'Ko đủ quyền sửa.
			End If

			' The available points for the patient are read by MaKCB through sp_LayDiem.
			dtbKq = DB.StoredToDatatable("sp_LayDiem", strErr, "makcb", SqlDbType.NVarChar, MaKCB)

			If IsNullOrEmpty(strErr) = False Then
				strErr = "Lỗi khi kiểm tra điểm của bệnh nhân: " & strErr
				GoTo Exit_Sub
			End If

			' A missing table or an empty result is treated as an error, so the dialog never opens
			' without a balance.
			If dtbKq Is Nothing OrElse dtbKq.Rows.Count = 0 Then			'CHƯA CÓ ĐIỂM
				strErr = "Lỗi khi kiểm tra điểm của bệnh nhân: Dữ liệu Nothing."
				GoTo Exit_Sub
			End If

			' A null KhaDung counts as 0 points.
			diemkhadung = IsDBNull(dtbKq.Rows(0)("KhaDung"), 0)
			' With AccessFlag Cuongphieu, points already stored on this slip are added back; for
			' example, KhaDung 100 and diemtich 30 show 130 available.
			If AccessFlag = AccessFlags.Cuongphieu Then				'đã cộng lại số điểm của CP vào thành điểm khả dụng (vì nếu xóa CP đã sử dụng thì điểm sẽ cộng lại thành khả dụng)
				diemkhadung += IsDBNull(_rDortalorPhieu("diemtich"), 0)
			End If

			Dim d As DialogResult = DialogResult.None
			Dim frm As frmInputExTextComboBox = New frmInputExTextComboBox("Nhập số điểm để dùng" & " (Khả dụng: " & diemkhadung & " điểm)", "Dùng điểm")
			frm.ExTextComboBox.DropDownStyle = CommonComponents.ExTextComboBox.DropDownStyles.Simple
			' The dialog is prefilled with the slip's current points only when they are non-zero.
			If IsDBNull(_rDortalorPhieu("diemtich"), 0) <> 0 Then frm.ExTextComboBox.Text = _rDortalorPhieu("diemtich").ToString() Else frm.ExTextComboBox.Text = ""
			' frm_Closing keeps the dialog open until the text is empty or a whole number of 0 or
			' more.
			AddHandler frm.FormClosing, AddressOf frm_Closing
			d = frm.ShowDialog(Me)

			If d = DialogResult.OK Then
				Dim temp As Integer = 0
				If IsNullOrEmpty(frm.ExTextComboBox.Text) = False Then
					' Parse cannot fail here, because frm_Closing already rejected any text that
					' is not a whole number.
					temp = Integer.Parse(frm.ExTextComboBox.Text)
					txtDungDiem.Text = temp.ToString()
					_rDortalorPhieu("diemtich") = temp
					' The money value is points times heSoQuyDoiTichDiem; for example, 50 points
					' with a factor of 1000 gives 50000.
					_rDortalorPhieu("tientichdiem") = temp * heSoQuyDoiTichDiem
				Else
					txtDungDiem.Text = ""
					' Accepting an empty entry clears both the points and their money value on the
					' slip row.
					_rDortalorPhieu("diemtich") = DBNull.Value
					_rDortalorPhieu("tientichdiem") = DBNull.Value
				End If

				' If the funding-source form is open, it receives the new points amount and
				' recomputes the actual amount collected.
				If _frmNguonTien IsNot Nothing Then
					_frmNguonTien.TienTichDiem = CDec(IsDBNull(_rDortalorPhieu("tientichdiem"), 0))
					_frmNguonTien.UpdateTienThucThu()
				End If
			End If
			' The handler is detached and the dialog disposed on every path that created the
			' dialog; the earlier error jumps happen before it exists.
			RemoveHandler frm.FormClosing, AddressOf frm_Closing
			frm.Dispose()

Exit_Sub:
			If IsNullOrEmpty(strErr) = False Then ErrorMessage(strErr, "", True, True)
		End If
	End Sub

#Region "Điều chỉnh / Thay thế"
	''' <summary>
	''' Adjustment mode: Shown calls frm_Shown and FormClosed reloads the slip state once the dialog
	''' closes.
	''' </summary>
	Private Sub btnDieuChinhHD_Click(sender As Object, e As EventArgs) Handles btnDieuChinhHD.Click
		Dim frm As frmDieuChinhHoaDon = New frmDieuChinhHoaDon(UsageModes.DieuChinh, HDDTHelper.NoiSuDungs.ThuChi, MaKCB)
		frm.NoiGoiCS = HDDTHelper.NoiGoiCSHDs.ThuChi
		frm.MaThuChiDef = MaThuChi
		AddHandler frm.Shown, AddressOf frm_Shown
		AddHandler frm.FormClosed, AddressOf frm_FormClosed
		frm.ShowDialog(Me)
	End Sub

	''' <summary>
	''' Replacement mode opens the same dialog without the Shown and FormClosed handlers used by the
	''' adjustment button.
	''' </summary>
	Private Sub btnThayTheHD_Click(sender As Object, e As EventArgs) Handles btnThayTheHD.Click
		Dim frm As frmDieuChinhHoaDon = New frmDieuChinhHoaDon(UsageModes.ThayThe, HDDTHelper.NoiSuDungs.ThuChi, MaKCB)
		frm.NoiGoiCS = HDDTHelper.NoiGoiCSHDs.ThuChi
		frm.MaThuChiDef = MaThuChi
		frm.ShowDialog(Me)
	End Sub

	Private Sub txtSoPhieu_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSoPhieu.KeyDown
		If Not (_flgIgnore OrElse sender.ReadOnly) Then
			Dim strErr As String
			If e.KeyCode = Keys.Enter OrElse e.KeyCode = (Keys.Shift Or Keys.Enter) Then
				' Only a number that differs from the loaded SoPhieu is parsed, and e.Handled is
				' set only in that case.
				If txtSoPhieu.Text <> SoPhieu Then
					strErr = ""
					TryParseSoPhieu(txtSoPhieu.Text, strErr)
					If IsNullOrEmpty(strErr) = False Then ErrorMessage(strErr, "", True, True)
					e.Handled = True
				End If
			ElseIf e.KeyCode = Keys.Escape Then
				' Escape puts back the loaded number when the text was changed.
				If txtSoPhieu.Text <> SoPhieu Then
					txtSoPhieu.Text = SoPhieu
					e.Handled = True
				End If
			End If
		End If
	End Sub

	Private Sub txtSoPhieu_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtSoPhieu.Validating
		If Not (_flgIgnore OrElse sender.ReadOnly) Then
			Dim strErr As String = ""
			' A number that fails to parse is replaced by the loaded SoPhieu. Validation is not
			' cancelled, so focus still moves on.
			If TryParseSoPhieu(txtSoPhieu.Text, strErr) = False Then
				txtSoPhieu.Text = SoPhieu
			End If
		End If
	End Sub

	Private Sub txtSoHoaDon_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSoHoaDon.KeyDown
		' Invoice-number lookup works only in view mode; in edit mode the key is left to the
		' control.
		If _flgIgnore OrElse IsViewMode = False Then Exit Sub
		'----- ----- ----- ----- -----

		If Not (_flgIgnore OrElse sender.ReadOnly) Then
			Dim strErr As String
			If e.KeyCode = Keys.Enter OrElse e.KeyCode = (Keys.Shift Or Keys.Enter) Then
				If txtSoHoaDon.Text <> SoHoaDon Then
					strErr = ""
					TryParseSoHoaDon(txtSoHoaDon.Text, strErr)
					If IsNullOrEmpty(strErr) = False Then ErrorMessage(strErr, "", True, True)
					e.Handled = True
				End If
			ElseIf e.KeyCode = Keys.Escape Then
				If txtSoHoaDon.Text <> SoHoaDon Then
					txtSoHoaDon.Text = SoHoaDon
					e.Handled = True
				End If
			End If
		End If
	End Sub

	Private Sub txtSoHoaDon_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtSoHoaDon.Validating
		' Same view-mode-only guard as the KeyDown handler.
		If _flgIgnore OrElse IsViewMode = False Then Exit Sub
		'----- ----- ----- ----- -----

		If Not (_flgIgnore OrElse sender.ReadOnly) Then
			' The comparison is with the stored sohoadon, or with "" when no slip row is loaded; a
			' failed parse restores that value.
			If txtSoHoaDon.Text <> If(_rDortalorPhieu Is Nothing, "", _rDortalorPhieu("sohoadon").ToString()) Then
				Dim strErr As String = ""
				If TryParseSoHoaDon(txtSoHoaDon.Text, strErr) = False Then
					txtSoHoaDon.Text = If(_rDortalorPhieu Is Nothing, "", _rDortalorPhieu("sohoadon").ToString())
				End If
			End If
		End If
	End Sub
#End Region

#Region "Group header & tooltip in chi tiết"
	Private Sub dtgChiTiet_CellToolTipTextNeeded(sender As Object, e As System.Windows.Forms.DataGridViewCellToolTipTextNeededEventArgs) Handles dtgChiTiet.CellToolTipTextNeeded
		' Header rows (index below 0) get no tooltip.
		If e.RowIndex < 0 Then Exit Sub
		'----- ----- ----- ----- -----

		If e.ColumnIndex = dtcTienBN.Index OrElse e.ColumnIndex = dtcTienCh.Index OrElse e.ColumnIndex = dtcTienDC.Index OrElse e.ColumnIndex = dtcTienChi.Index OrElse e.ColumnIndex = dtcTienDaThu.Index OrElse e.ColumnIndex = dtcTienDaChi.Index Then
			' Only non-zero amounts in the money columns get a tooltip, built by DocSo from the
			' cell's text.
			If IsDBNull(dtgChiTiet.Rows(e.RowIndex).Cells(e.ColumnIndex).Value, 0) <> 0 Then
				e.ToolTipText = DocSo(dtgChiTiet.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString(), True)
			End If
		End If
	End Sub

	Private Sub dtgChiTiet_CellFormatting(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dtgChiTiet.CellFormatting
		If e.RowIndex >= 0 Then
			If e.ColumnIndex = dtcTienBN.Index Then
				Dim r As DataRow = DirectCast(dtgChiTiet.Rows(e.RowIndex).DataBoundItem, DataRowView).Row

				'Thiết lập: Kdl Tạo phiếu chi thu seltaro dòng 0
				'	Giá trị: 1 / 2 / Đánh dấu sau thanh toán
				If iCpThuChiPhi0Dong = 0 OrElse (iCpThuChiPhi0Dong = 2 AndAlso chkSauThanhToan.Checked = False) Then 'hiện tất cả các hàng, ko ẩn hàng có tiền = 0
					'pass, hiện tất cả các hàng, ko ẩn hàng có tiền = 0
				Else
					' When hiding is enabled (iCpThuChiPhi0Dong 1, or 2 with after-payment
					' checked), zero amounts are shown blank only on detail rows; group headers
					' and rows whose dathubn is true keep their zero.
					If r Is Nothing _
					OrElse grgChiTiet.IsGroupHeader(r) _
					OrElse (r.Table.Columns.Contains("dathubn") AndAlso IsDBNull(r.Item("dathubn"), False)) Then 'pass, ko đụng tới phần group header & đã thu bn
					Else 'ở chi tiết
						If IsDBNull(e.Value, 0) = 0 Then
							e.Value = DBNull.Value
						End If
					End If
				End If
			ElseIf e.ColumnIndex = dtcTienCh.Index Then
				' Zero in the dtcTienCh column is always shown blank.
				If IsDBNull(e.Value, 0) = 0 Then
					e.Value = DBNull.Value
				End If
			ElseIf e.ColumnIndex = dtcTienDC.Index Then
				Dim r As DataRow = DirectCast(dtgChiTiet.Rows(e.RowIndex).DataBoundItem, DataRowView).Row

				' Zero in the adjustment column is shown blank only when cotiendc is false or
				' null.
				If IsDBNull(e.Value, 0) = 0 AndAlso IsDBNull(r.Item("cotiendc"), False) = False Then
					e.Value = DBNull.Value
				End If
			End If
		End If
	End Sub

	Private Sub dtgChiTiet_SizeChanged(sender As Object, e As System.EventArgs) Handles dtgChiTiet.SizeChanged
		' Below 1200 pixels the name column gets a fixed width of 250; at 1200 or more it fills
		' the spare width with at least 250. The AutoSizeMode checks make each switch happen only
		' once per crossing of the threshold.
		If dtgChiTiet.Width < 1200 AndAlso dtcTenHH.AutoSizeMode <> DataGridViewAutoSizeColumnMode.None Then
			dtcTenHH.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
			dtcTenHH.MinimumWidth = 5
			dtcTenHH.Width = 250
		ElseIf dtgChiTiet.Width >= 1200 AndAlso dtcTenHH.AutoSizeMode <> DataGridViewAutoSizeColumnMode.Fill Then
			dtcTenHH.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
			dtcTenHH.MinimumWidth = 250
		End If
	End Sub
#End Region

	Private Sub frm_Closing(sender As Object, e As FormClosingEventArgs)
		' The points entry is read with Integer.Parse once accepted, so only a whole number >= 0 (or nothing) may close it.
		Dim frm = CType(sender, frmInputExTextComboBox), n As Integer
		' For example, "12" closes the dialog, while "-3" or "abc" keeps it open; closing with any
		' result other than OK is never blocked.
		If frm.DialogResult = DialogResult.OK AndAlso Not IsNullOrEmpty(frm.ExTextComboBox.Text) AndAlso
			Not (Integer.TryParse(frm.ExTextComboBox.Text, n) AndAlso n >= 0) Then e.Cancel = True
	End Sub

	''' <summary>
	''' Runs once the adjustment dialog is visible and passes Nothing to SetCursor.
	''' </summary>
	Private Sub frm_Shown(sender As Object, e As EventArgs)
		SetCursor(Nothing)
	End Sub

	Private Sub frm_FormClosed(sender As Object, e As FormClosedEventArgs)
		' The adjusted invoice changes the slip's invoice state.
		ReLoad(Datas.TrangThaiPhieu)
	End Sub

End Class

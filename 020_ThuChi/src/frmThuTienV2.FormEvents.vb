' Event handlers for a cash receipt and payment form, covering setup, first display, closing,
' exit, and the add and edit buttons. The constructor and Load prepare the grids, child controls
' and print agents. Shown restores the saved column layouts, loads the configs and catalog data,
' then the split-receipt settings and the patient. Closing and exit move the form from editing
' back to viewing, and Add and Edit check permissions before they call ThemPhieu or SuaPhieu.
' _flgIgnore is raised around programmatic work, so handlers can tell that work apart from user
' actions.
Imports System.IO.Path
Imports LrSystemCore.clsUltGiap
Imports DanhSachBN
Imports System.Security.Permissions
Imports LrSystemCore
Imports LrEnums
Imports System.Data.SqlClient
Imports LrHelpersCore
Imports LrPhieuKhamCore
Imports DieuChinhTongCore
Imports HDDTHelper

Partial Public Class frmThuTienV2
	Inherits System.Windows.Forms.Form

#Region "TP2Xoa"
	Private _TrangThaiBN As LrHelperCore.LayTrangThaiBNOptions = CType(10875, LrHelperCore.LayTrangThaiBNOptions)
#End Region

	''' <summary>
	''' Evaluated once, when the form is built, so a later change to sMaCoSoKCB does not update it.
	''' </summary>
	Private _flgNapPhHuy As Boolean = (sMaCoSoKCB = "01025")
	''' <summary>
	''' Each block that raises this saves the old value and clears it only if it was False, so an
	''' inner block never lowers an outer block's flag.
	''' </summary>
	Private _flgIgnore As Boolean = False
	Private _flgShown As Boolean = False

	Private _flgTuDongIn As Boolean = False
	Private _flgCmdKey As Boolean = False
	''' <summary>
	''' When set, Exit closes the form after going back to view mode, and the configured setting can
	''' skip permission checks in Add and Edit.
	''' </summary>
	Private _flgTuDong As Boolean = False


	Private _flgKhongTlTien As Boolean = False

	Private _flgCpSuaNgay As Boolean = False
	Private _flgDsPhieuLoaded As Boolean = False

	''' <summary>
	''' When True, Add and Edit skip every permission check, including the check on edits to other
	''' users' receipts.
	''' </summary>
	Private _flgKhongKtQuyen As Boolean = False

	Private _flgCoTlKKSd As Boolean = False
	Private _flgViewPrtDoc As Boolean = False

	Private _flgNgTienCellDurty As Boolean = False
	Private _flgKhongNapLaiDlTruocLuu As Boolean = False

	Private _flgKhongCNTien As Boolean = False
	Private _flgDaUpdateTongTien As Boolean = False
	Private _flgMoreInfo As Boolean = False

	''' <summary>
	''' Integer.MinValue serves as the "none" marker here and in _MaThuChi; exiting add mode resets
	''' _MaThuChi to it.
	''' </summary>
	Private _maNVLapPhieu As Integer = Integer.MinValue

	Private _loaiPhieuTdSinh As Integer = 0

#Region "--[Datas]--------"
	Private _tbMucHuong As DataTable = Nothing
	Private _tbMacDinhTc As DataTable = Nothing
	Private _tbTienMacDinh As DataTable = Nothing

	Private _tbTlTuDongTach As DataTable = Nothing

	Private _tbTienBN As DataTable = Nothing
	Private _rTienBN As DataRow = Nothing

	Private _tbDsPhieu As DataTable = Nothing
	Private _rDortalorPhieu As DataRow = Nothing
	Private _tbChiTiet As DataTable = Nothing
	Private _rTienDef As DataRow = Nothing

	Private _rTongChiTiet As DataRow = Nothing

	Private _rDoiTruTamThu As DataRow = Nothing
	Private _rDoiTruTienChi As DataRow = Nothing
	Private _rDoiTruLechTienThu As DataRow = Nothing

	Private _rThucThu As DataRow = Nothing
	Private _rTienMat As DataRow = Nothing
	Private _rChuyenKhoan As DataRow = Nothing
#End Region

	Private _viewMode As ViewModes = ViewModes.LapPhieu

	Private _kieuChiTietPhieu As KieuChiTiets = KieuChiTiets.LuoiChiTiet
	Private _chonTongChiPhi As ChonTongChiPhis = ChonTongChiPhis.TongChiPhi

	Private _lstDortalorPhieu As New List(Of DataRow)

	Private _tbDmHinhThucTT As DataTable = Nothing

	Private _maHinhThucTM As Integer = Integer.MinValue
	Private _maHinhThucKTM As Integer = Integer.MinValue

	Private _mtsLoaiChiPhiBkSel As String = ""

	Public sMakcbBarcode_ As String = ""

#Region "--[Public Properties]--------"
	Private _colBak As CommonComponents.GridColsBack = Nothing
	Private _colBakDs As CommonComponents.GridColsBack = Nothing

	Private _AccessFlag As LrHelperCore.AccessFlags = LrHelperCore.AccessFlags.XemPhieu

	' Ma loai tac
	Private _MaLoaiTc As LrHelperCore.MaLoaiTCs = LrHelperCore.MaLoaiTCs.THU_TIEN

	Private _MaThuChi As Integer = Integer.MinValue

	Private _CfgSection As String = "frmThuChi"

	Private _TienPhieu As Decimal = 0
	Private _TongTienChiTiet As Decimal = 0
#End Region

	Public Sub New()
		' Held True until construction ends, covering the SetViewMode call below.
		_flgIgnore = True
		InitializeComponent()

		' The grids are synchronized first, and the correction helper then runs on the same three
		' grids.
		ModDongBoLuoi.DongBoLuoi(New DataGridView() {dtgDsPhieu, dtgChiTiet, dtgNguonTien})
		clsUltGiap.SuaLoiDongBoLuoi(New DataGridView() {dtgDsPhieu, dtgChiTiet, dtgNguonTien})

		dtgChiTiet.MultiSelect = True
		dtgDsPhieu.BorderStyle = BorderStyle.None
		dtgChiTiet.BorderStyle = BorderStyle.None
		dtgNguonTien.BorderStyle = BorderStyle.None

		pnlFooter.Padding = New Padding(0, 1, 0, 0)
		pnlLine2Header.Padding = New Padding(0, 1, 0, 0)

		' Docking the button inside the label puts it at the label's right edge.
		btnChonTongCP.Parent = lblTongChiPhi
		btnChonTongCP.Dock = DockStyle.Right

		expCheck.SetMultiCheckEnabled(dtcThuTienBN, True)
		expCheck.SetMultiCheckEnabled(dtcThuTienCh, True)
		expCheck.SetMultiCheckEnabled(dtcThuTienDC, True)
		expCheck.SetMultiCheckEnabled(dtcChiTien, True)

		btnGuiDuyetHuy.Visible = False
		btnInCLS.Visible = False

		fpnTkNoTkCo.Visible = True
		fpnTenDV.Visible = True
		fpnDiaChiDV.Visible = True
		fpnChuTK.Visible = True

		' Child controls are initialized before SetViewMode, which then applies the editing
		' layout.
		InitChildControls()
		SetViewMode(ViewModes.LapPhieu)
		_flgIgnore = False
	End Sub

	Private Sub frmThuTienV2_Load(sender As Object, e As EventArgs) Handles Me.Load
		PrintSupport.ModPrintSupport.InitAgents()
		InitInterface()
	End Sub

	Private Sub frmThuTienV2_Shown(sender As Object, e As EventArgs) Handles Me.Shown
		Me.Refresh()

		Dim flgIgnore As Boolean
		Dim makcbLink As String
		Dim sMsg As String = ""

		ErrorMessage("Cửa sổ này đã được bỏ sử dụng.", "", True, True)

		' Each layout is backed up before the stored one is read, giving the grid a copy to revert
		' to, and FormClosing saves it again.
		_colBak = New CommonComponents.GridColsBack(dtgChiTiet, CType(3, CommonComponents.GridColsBack.ColBackOptions))
		_colBak.CfgSection = "GridColsBack_frmThuTienV2_dtgChiTiet"
		_colBak.BackupColumns()
		_colBak.ReadColumns()

		_colBakDs = New CommonComponents.GridColsBack(dtgDsPhieu, CType(3, CommonComponents.GridColsBack.ColBackOptions))
		_colBakDs.CfgSection = "GridColsBack_frmThuTienV2_dtgDsPhieu"
		_colBakDs.BackupColumns()
		_colBakDs.ReadColumns()

		LoadConfigs()

		flgIgnore = _flgIgnore
		If Not flgIgnore Then _flgIgnore = True
		' The catalog load can change ModSystem.sMakcbLink, so the value is saved here and put
		' back afterwards.
		makcbLink = ModSystem.sMakcbLink
		DoGetData("", Integer.MinValue, Datas.DanhMuc, True, sMsg)
		If Not flgIgnore Then _flgIgnore = False
		ModSystem.sMakcbLink = makcbLink

		If ModGiapSys.IsNullOrEmpty(sMsg) Then
			' Split settings load only if the catalog load left no message, and the patient loads
			' only if that succeeds and MaKCB is empty.
			If NapThietLapTachPhieu(sMsg) Then
				txtTenNhanVien.Text = ModSystem.sTenDangNhap_
				If ModGiapSys.IsNullOrEmpty(MaKCB) Then NapBenhNhan(ModSystem.sMakcbLink)
				InitInterface()
				uctHanhChinh.SetFocus()
			End If
		End If

		If Not ModGiapSys.IsNullOrEmpty(sMsg) Then ErrorMessage(sMsg, "", True, True)
		_flgShown = True
	End Sub

	Private Sub frmThuTienV2_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
		' View mode closes with no prompt, and the edit prompt defaults to No. A refused close
		' keeps the form open and saves no layouts or configs.
		If Not (IsViewMode OrElse ModMsgBox.MsgBox("Phiếu " & ModEnumUlt.DisplayedText(MaLoaiTc) & " hiện tại chưa được lưu lại." & vbCrLf & "Bạn có chắc chắn muốn hủy bỏ chỉnh sửa và thoát cửa sổ?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, Nothing, 30) = DialogResult.Yes) Then
			e.Cancel = True
		Else
			_colBak.SaveColumns()
			_colBakDs.SaveColumns()
			SaveConfigs()
		End If
	End Sub

	Private Sub btnThoat_Click(sender As Object, e As EventArgs) Handles btnThoat.Click
		If IsViewMode Then
			Close()
		Else
			' Leaving add mode drops the new record id. Leaving edit mode switches to view mode
			' under the ignore flag, so checking the radio button does not trigger its handling.
			If AccessFlag = LrHelperCore.AccessFlags.ThemPhieu Then
				_MaThuChi = Integer.MinValue
			Else
				Dim flgIgnore As Boolean = _flgIgnore
				If Not flgIgnore Then _flgIgnore = True
				SetViewMode(ViewModes.XemPhieu)
				If Not rbbXemPhieu.Checked Then rbbXemPhieu.Checked = True
				If Not flgIgnore Then _flgIgnore = False
			End If

			SetAccessFlag(LrHelperCore.AccessFlags.XemPhieu)
			ReLoad()
			txtSoPhieu.Focus()
			txtSoPhieu.SelectAll()
			If _flgTuDong Then Close()
		End If
	End Sub

	Private Sub btnThem_Click(sender As Object, e As EventArgs) Handles btnThem.Click
		If Not _flgKhongKtQuyen Then
			' Both CheckQuyen calls must pass, and they differ only in the function argument. Auto
			' mode skips them when the bKhongKtQuyenKhiTcTuDong setting is on.
			If Not ((_flgTuDong AndAlso ModThietLap.bKhongKtQuyenKhiTcTuDong) OrElse (Linh_ModPhanQuyen.CheckQuyen(CType(13, LoaiQuyen), QuyenCs, CType(1, ChucNang), "", True, "", "", True) AndAlso Linh_ModPhanQuyen.CheckQuyen(CType(13, LoaiQuyen), QuyenCs, CType(3, ChucNang), "", True, "", "", True))) Then
				Return
			End If
		End If

		Dim sMsg As String = ""

		' For receipts, when the settings call for the refund warning, the patient status is
		' reloaded. If the patient has paid, the money sources are reloaded and the first row's
		' tienchihu is read, with DBNull counting as 0.
		If MaLoaiTc = LrHelperCore.MaLoaiTCs.THU_TIEN AndAlso ModThietLap.sdQtKhongChiHoanUng = 0 AndAlso ModThietLap.thuSauTTCanhBaoChiHoanUng = 1 Then
			ReLoad(Datas.TrangThaiBN, True)
			If StInfo.DaThanhToan Then
				ReLoad(Datas.NguonTien, True)
				If ModGiapSys.IsDBNull(_tbTienMacDinh.Rows(0)("tienchihu"), 0) <> 0 Then
					Dim result As DialogResult = ModMsgBox.MsgBox("Bệnh nhân chưa chi hoàn ứng hoặc chi hoàn ứng chưa hết tiền." & vbCrLf & "Bạn có muốn lập phiếu chi hoàn ứng cho bệnh nhân?" & vbCrLf & "   + Có: Lập phiếu chi hoàn ứng rồi tiếp tục." & vbCrLf & "   + Không: Không lập phiếu chi hoàn ứng và tiếp tục." & vbCrLf & "   + Hủy bỏ: Hủy bỏ tác vụ.", Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing, 0)
					' Cancel aborts. Yes runs the automatic refund and aborts only if it returns a
					' message. No continues straight to the new receipt.
					If result = DialogResult.Cancel Then
						Return
					End If
					If result = DialogResult.Yes Then
						Dim sMsgHoanUng As String = ""
						frmThuChi.TuDongChiHoanUng(MaKCB, DateTime.MinValue, Integer.MinValue, "", sMsgHoanUng, Nothing)
						If Not ModGiapSys.IsNullOrEmpty(sMsgHoanUng) Then
							ErrorMessage(sMsgHoanUng, "", True, True)
							Return
						End If
					End If
				End If
			End If
		End If

		' The new receipt takes the negated _flgKhongTlTien, and any "$$$$" in the returned
		' message is stripped before it is shown.
		ThemPhieu(Not _flgKhongTlTien, sMsg)
		If Not ModGiapSys.IsNullOrEmpty(sMsg) Then ErrorMessage(sMsg.Replace("$$$$", ""), "", True, True)
	End Sub

	Private Sub btnSua_Click(sender As Object, e As EventArgs) Handles btnSua.Click
		If Not _flgKhongKtQuyen Then
			If Not ((_flgTuDong AndAlso ModThietLap.bKhongKtQuyenKhiTcTuDong) OrElse (Linh_ModPhanQuyen.CheckQuyen(CType(13, LoaiQuyen), QuyenCs, CType(1, ChucNang), "", True, "", "", True) AndAlso Linh_ModPhanQuyen.CheckQuyen(CType(13, LoaiQuyen), QuyenCs, CType(4, ChucNang), "", True, "", "", True))) Then
				Return
			End If

			' Editing another user's receipt needs an extra permission. For example, user 5
			' against a DBNull manv compares 5 with 0, so the check runs.
			If ModSystem.iNguoiDungID_ <> ModGiapSys.IsDBNull(_rDortalorPhieu("manv"), 0) AndAlso Not Linh_ModPhanQuyen.CheckQuyen(CType(13, LoaiQuyen), Quyens.SuaPhThuChiNgKhacLap, CType(1, ChucNang), "", True, "", "", True) Then
				Return
			End If
		End If

		Dim sMsg As String = ""
		SuaPhieu(sMsg)

		' A message that is exactly "$$$$" is suppressed, and any other non-empty message is
		' shown.
		If Not (ModGiapSys.IsNullOrEmpty(sMsg) OrElse sMsg = "$$$$") Then ErrorMessage(sMsg, "", True, True)
	End Sub
End Class

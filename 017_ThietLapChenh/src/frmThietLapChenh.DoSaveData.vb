' Lets a user decide, for each charge of one patient visit, whether a price difference (chênh)
' applies, does not apply, or follows the catalog, and then saves that choice. Grid rows in
' SrcChiPhi carry three mutually exclusive flags, which ThietLapCoChenh sets from the context
' menus. DoSaveData reloads the payment detail rows and rejects the save if any changed charge has
' vanished or already has money collected; otherwise it writes tlcochenh, logs the action and
' triggers fee recalculation. btnXoa instead recalculates with the option that removes the
' settings. _bFlgIgnore suppresses event handlers while the form builds or reloads, and
' _oDialogResult carries a Yes result out through FormClosing once anything was saved.
Imports LrSystemCore
Imports LrHelperCore

Partial Public Class frmThietLapChenh
    Inherits System.Windows.Forms.Form

#Region "Sub & Function Form Level"
    Private Function DoSaveData(Optional ByRef msg$ = "") As Boolean
        ' The cursor's state is captured here so it is restored at OutFunc only when this method
        ' was the one that set it, leaving an outer caller's wait cursor intact.
        Dim bWaitCursor = ModPrirenorSys.IsWaitCursor()
        If Not bWaitCursor Then ModPrirenorSys.SetCursor(Cursors.WaitCursor)

        ' The payment detail rows are reloaded from the database before any check, so the
        ' existence and collected-money tests below, and the final write, work on current data
        ' rather than on what the grid loaded earlier.
        _tbChiPhiBNTt = duLieuLamViec_.StoredToDatatable("spgetchiphibntinhtien", msg, "makcb", SqlDbType.NVarChar, MaKCB)

        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi nạp lại chi phí của bệnh nhân: " & msg
            GoTo OutFunc
        End If

        ' Only rows whose choice differs from the loaded tlcochenh are written (the load marks every
        ' row Modified, so RowState cannot tell). With no such rows nothing is saved, yet the method
        ' still returns True and marks the dialog result Yes.
        Dim rows = (From r As DataRow In SrcChiPhi.Rows _
                    Where r.RowState <> DataRowState.Deleted AndAlso
                                 (IsDBNull(r("tlcochenh")) <> CBool(r("stchenhtheodm")) OrElse
                                  (Not IsDBNull(r("tlcochenh")) AndAlso CBool(r("tlcochenh")) <> CBool(r("stcochenh"))))).ToArray()

        ' Worked cases: tlcochenh NULL with stchenhtheodm True is unchanged (True = True, and the
        ' second test needs a non-null value). tlcochenh True with stcochenh False and
        ' stchenhtheodm False is changed (False = False on the first test, but True <> False on
        ' the second).
        If rows.Count > 0 Then
            ' A changed charge whose mathanhtoan no longer appears in the reloaded table aborts
            ' the whole save; no row is written, and the message lists the names joined with
            ' vbNewLine by StrJoin.
            Dim rowKhongTonTai = (From r As DataRow In rows Where
                                  Not (From dr1 As DataRow In _tbChiPhiBNTt.Rows Where dr1.RowState <> DataRowState.Deleted AndAlso dr1("mathanhtoan") = r("mathanhtoan")).Any()).ToArray()

            If rowKhongTonTai.Count > 0 Then
                msg = "Các chi phí sau không tồn tại hoặc đã bị xóa:"
                msg &= StrJoin((From r In rowKhongTonTai.Cast(Of DataRow)().ToList() Select ten = r("ten").ToString()).ToArray(), "", vbNewLine, "")
                GoTo OutFunc
            End If

            ' Uses the original loai and mathanhtoan. A reloaded row with a non-null sutk counts
            ' as already collected. Rows.Find needs a primary key on _tbChiPhiBNTt, and the
            ' preceding existence check keeps Find from returning Nothing for these rows.
            Dim rowDaThu = (From r As DataRow In rows Where
                            r.RowState <> DataRowState.Deleted AndAlso (
                                   r.Item("loai", DataRowVersion.Original) = XConst.LoaiThanhToan AndAlso
                                   (Not IsDBNull(r.Item("mathanhtoan", DataRowVersion.Original)) AndAlso
                                    Not IsDBNull(_tbChiPhiBNTt.Rows.Find(New Object() {r.Item("mathanhtoan", DataRowVersion.Original)}).Item("mathanhtoan")) AndAlso
                                    Not IsDBNull(_tbChiPhiBNTt.Rows.Find(New Object() {r.Item("mathanhtoan", DataRowVersion.Original)}).Item("sutk")))
                                   )).ToArray()

            If rowDaThu.Count > 0 Then
                msg = "Các chi phí sau đã phát sinh tiền thu:"
                msg &= StrJoin((From r In rowDaThu.Cast(Of DataRow)().ToList() Select ten = r("ten").ToString()).ToArray(), "", vbNewLine, "")
                GoTo OutFunc
            End If

            ' Each changed grid row is matched to its reloaded row by mathanhtoan. Theo danh mục
            ' stores DBNull; otherwise stcochenh is stored, so có chênh writes True and không
            ' chênh writes False.
            For Each r In rows
                Dim dr = (From dr1 As DataRow In _tbChiPhiBNTt.Rows Where dr1.RowState <> DataRowState.Deleted AndAlso dr1("mathanhtoan") = r("mathanhtoan")).FirstOrDefault()
                dr("tlcochenh") = If(r("stchenhtheodm"), DBNull.Value, r("stcochenh"))
            Next

            ' All edits go back to the ThanhToanCt table in one call, and msg receives any error
            ' text from it.
            duLieuLamViec_.CNDatatable(_tbChiPhiBNTt, LrHelperCore.TbNames.ThanhToanCt, msg, True)

            ' In this XML literal the braces are literal text around each embedded MaKCB. CStr of
            ' the element yields its text content, which opens the log line.
            Dim s = <s>{<%= MaKCB %>}Thiết lập tiền chênh cho bệnh nhân {<%= MaKCB %>}:</s>
            Dim sLV = CStr(s)
            sLV &= StrJoin((From r In rows.Cast(Of DataRow)().ToList() Select ten = r("ten").ToString()).ToArray(), "", vbNewLine, "")
            sLV &= vbNewLine & If(IsNullOrEmpty(msg), "thành công.", "lỗi: " & msg)

            ' The log entry is written before the error check, so a failed update is recorded too,
            ' with the error appended by the line above.
            LuuVetNguoiDung(DuLieuLV.DuLieuCLS_CTmobs, sLV, KeyLuuVet, 0, "")

            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi cập nhật thiết lập tiền chênh: " & msg
                GoTo OutFunc
            End If

            Dim msgTt = ""
            ' msgTt receives any error text from the fee recalculation. It is shown to the user
            ' but does not make the save fail, because msg is left unchanged.
            ClsThanhToan.TinhTienBN(MaKCB, TinhTienBNOptions.KhongChay_LayDsChiPhiThayDoi, msgTt, Nothing)

            If Not IsNullOrEmpty(msgTt) Then
                ErrorMessage(msgTt)
            End If
        End If

        ' Reached only when no GoTo fired, including the case where nothing changed. FormClosing
        ' later copies this result to the form's DialogResult.
        _oDialogResult = Windows.Forms.DialogResult.Yes
OutFunc:
        If Not bWaitCursor Then ModPrirenorSys.SetCursor(Nothing)
        ' Success is defined solely by msg ending empty; every failure path above sets msg before
        ' jumping to OutFunc.
        Return IsNullOrEmpty(msg)
    End Function

#Region "Sub & Function common"

    ''' <summary>
    ''' Save, delete and print stay disabled until a patient visit is loaded. Numeric columns use
    ''' the configured decimal counts, for example "N2" when iDinhDangThanhTien_ is 2.
    ''' </summary>
    Private Sub InitInterface()
        btnXoa.Enabled = Not IsNullOrEmpty(MaKCB)
        btnLuu.Enabled = Not IsNullOrEmpty(MaKCB)
        btnInPhieu.Enabled = Not IsNullOrEmpty(MaKCB)

        uctHanhChinh.ReadOnly = False

        dtcDonGia.DefaultCellStyle.Format = "N" & iDinhDangGia_
        dtcSoLuong.DefaultCellStyle.Format = "N" & iDinhDangSoLuong_
        dtcThanhTien.DefaultCellStyle.Format = "N" & iDinhDangThanhTien_

        dtcTyLe.DefaultCellStyle.Format = "N0"
        dtcTienBN.DefaultCellStyle.Format = "N" & iDinhDangThanhTien_
        dtcTienCh.DefaultCellStyle.Format = "N" & iDinhDangThanhTien_
        dtcTienDC.DefaultCellStyle.Format = "N" & iDinhDangThanhTien_

        ' In view mode the three choice columns become read-only, so the grid cannot change the
        ' flags.
        SetPropertySameValue("ReadOnly", IsViewMode, dtcCoChenh, dtcKhongCoChenh, dtcTheoDanhMuc)
    End Sub

    ''' <summary>
    ''' Stores the access level (RedOnly by default) and immediately refreshes the controls that
    ''' depend on it.
    ''' </summary>
    Private Sub SetAccessFlag(Optional val As AccessFlags = AccessFlags.RedOnly)
        AccessFlag = val
        InitInterface()
    End Sub

    ''' <summary>
    ''' Besides showing the message, this clears _bFlgIgnore by default. A caller that must keep
    ''' handlers suppressed passes resetIgnoreFlag False.
    ''' </summary>
    Private Sub ErrorMessage(text$, Optional title$ = "", Optional resetIgnoreFlag As Boolean = True, Optional resetCursor As Boolean = True)
        If resetCursor Then Me.Cursor = Cursors.Default
        ModMsgBox.MsgBox(text, title, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
        If resetIgnoreFlag Then _bFlgIgnore = False
    End Sub
#End Region

#Region "ReLoad data"
    ''' <summary>
    ''' data is a bit mask of Datas, so callers may combine parts, for example TrangThaiBN Or
    ''' ChiPhiBN.
    ''' </summary>
    Protected Friend Function ReLoad(data As Datas) As Boolean
        Dim bFI = _bFlgIgnore

        ' Handlers are muted while DoGetData refills bound data. The flag is restored only if this
        ' call set it, so a nested reload does not unmute an outer one.
        If Not bFI Then _bFlgIgnore = True
        Dim msg = ""

        DoGetData(MaKCB, data, True, msg)
        If Not bFI Then _bFlgIgnore = False

        If Not IsNullOrEmpty(msg) Then
            ErrorMessage(msg)
        End If

        InitInterface()
        Return IsNullOrEmpty(msg)
    End Function
#End Region

    ''' <summary>
    ''' Group header rows and rows whose dathu value tests true are locked; both formatting and
    ''' editing use this rule.
    ''' </summary>
    Private Function ChkCoTheThaoTac(row As DataRow) As Boolean
        Return Not (grgNhom.IsGroupHeader(row) OrElse ModPrirenorSys.IsDBNull(row("dathu"), False))
    End Function

    ''' <summary>
    ''' Performs no check of its own; it passes exactly when the caller supplies an empty msg.
    ''' </summary>
    Private Function ValidateData(Optional ByRef msg$ = "") As Boolean
        Return IsNullOrEmpty(msg)
    End Function
    Private Sub AdjustInterface()
    End Sub
#Region "Adjust Filter"
    ''' <summary>
    ''' Each multi-select adds an IN clause only when the selection is partial, since selecting all
    ''' or none both mean no restriction. Clauses are joined with AND, for example a partial Khoa
    ''' and Khoản selection gives "makk IN (…) AND makhoan IN (…)".
    ''' </summary>
    Private Sub AdjustFilter()
        If SrcChiPhi Is Nothing Then Return

        Dim sRowFilter As String = ""

        If Not (mtsKhoa.IsSelectedAll OrElse mtsKhoa.IsUnSelectedAll) Then
            sRowFilter &= If(sRowFilter = "", "", " AND ") & "makk IN (" & IsNullOrEmpty(mtsKhoa.SelectedString, Integer.MinValue) & ")"
        End If

        If Not (mtsPhong.IsSelectedAll OrElse mtsPhong.IsUnSelectedAll) Then
            sRowFilter &= If(sRowFilter = "", "", " AND ") & "maphong IN (" & IsNullOrEmpty(mtsPhong.SelectedString, Integer.MinValue) & ")"
        End If

        If Not (mtsDonEvrofen.IsSelectedAll OrElse mtsDonEvrofen.IsUnSelectedAll) Then
            sRowFilter &= If(sRowFilter = "", "", " AND ") & "madonnguyen IN (" & IsNullOrEmpty(mtsDonEvrofen.SelectedString, Integer.MinValue) & ")"
        End If

        If Not (mtsKhoan.IsSelectedAll OrElse mtsKhoan.IsUnSelectedAll) Then
            sRowFilter &= If(sRowFilter = "", "", " AND ") & "makhoan IN (" & IsNullOrEmpty(mtsKhoan.SelectedString, Integer.MinValue) & ")"
        End If

        If Not (mtsLoaiDichVu.IsSelectedAll OrElse mtsLoaiDichVu.IsUnSelectedAll) Then
            sRowFilter &= If(sRowFilter = "", "", " AND ") & "maloaidichvu IN (" & IsNullOrEmpty(mtsLoaiDichVu.SelectedString, Integer.MinValue) & ")"
        End If

        ' A chosen slip narrows the view to one mathanhtoan; the selected value is placed into the
        ' filter text as it is.
        If Not IsNullOrEmpty(txtSoPhieu.SelectedValue) Then
            sRowFilter &= If(sRowFilter = "", "", " AND ") & "mathanhtoan = " & txtSoPhieu.SelectedValue.ToString
        End If

        grgNhom.RowFilter = sRowFilter
    End Sub
#End Region

#Region "Thiết lập chi phí chênh"
    ''' <summary>
    ''' Powers of two so parts combine: DanhMuc 1, ThongTinHC 2, TrangThaiBN 4, ChiPhiBN 8, and
    ''' TatCa 15.
    ''' </summary>
    Protected Friend Enum Datas
        DanhMuc = 1
        ThongTinHC = 1 << 1
        TrangThaiBN = 1 << 2
        ChiPhiBN = 1 << 3
        TatCa = DanhMuc Or ThongTinHC Or TrangThaiBN Or ChiPhiBN
    End Enum

    ''' <summary>thanhtoanct.loai of a charge billed on a payment slip (the hospital database's code).</summary>
    Private NotInheritable Class XConst
        Public Const LoaiThanhToan As Integer = 1
    End Class

    Protected Friend Enum TlCoChenhs
        TlCoChenh = 1
        TlKhongChenh = 2
        TlTheoDanhMuc = 3
    End Enum

    ''' <summary>
    ''' Exactly one of stcochenh, stkhongchenh and stchenhtheodm is True after each row is
    ''' processed. Locked rows are skipped silently, and the check columns are refreshed once after
    ''' the loop.
    ''' </summary>
    Protected Sub ThietLapCoChenh(rows As DataRow(), tl As TlCoChenhs)
        For Each row In rows
            If Not ChkCoTheThaoTac(row) Then Continue For
            Select Case tl
                Case TlCoChenhs.TlCoChenh
                    row("stcochenh") = True
                    row("stkhongchenh") = False
                    row("stchenhtheodm") = False
                Case TlCoChenhs.TlKhongChenh
                    row("stcochenh") = False
                    row("stkhongchenh") = True
                    row("stchenhtheodm") = False
                Case Else
                    row("stcochenh") = False
                    row("stkhongchenh") = False
                    row("stchenhtheodm") = True
            End Select
        Next

        expCheck.UpdateCheckState(dtgChiPhi)
    End Sub
#End Region


#End Region

    ''' <summary>
    ''' _bFlgIgnore is held True during construction so that events raised by InitializeComponent
    ''' and grid setup do not run handlers on a half-built form.
    ''' </summary>
    Public Sub New()
        oGrReadOnlyBkColor = Color.FromArgb(230, 230, 230)
        oGrReadOnlySelColor = Color.FromArgb(215, 215, 215)
        oGrActivedBkColor = Color.FromArgb(240, 255, 245)
        oGrActivedSelColor = Color.FromArgb(208, 255, 238)
        _bFlgIgnore = False
        _bFlgSdDonEvrofen = False
        _bFlgCmdKey = False
        _tbChiPhiBN = Nothing
        _tbChiPhiBNTt = Nothing
        _tbDsPhieu = Nothing
        _frmLocBN = Nothing
        _lblCpBorderRight = Nothing
        _oDialogResult = Windows.Forms.DialogResult.None
        _AccessFlag = AccessFlags.RedOnly
        _MaKCB = Nothing

        _bFlgIgnore = True
        Dim c As Control

        Try
            InitializeComponent()
        Catch ex As Exception
            ' A failure in InitializeComponent is shown rather than rethrown, so construction
            ' continues with whatever controls were created.
            MessageBox.Show(ex.ToString())
        End Try

        Icon = My.Resources.IcoOptions

        DongBoLuoi(dtgChiPhi)
        clsUltPrirenor.SuaLoiDongBoLuoi(dtgChiPhi)
        dtgChiPhi.MultiSelect = True
        DongBoTextBox(Me)
        SetColumnsReadOnly(dtgChiPhi, True)
        dtgChiPhi.BorderStyle = BorderStyle.None

        expCheck.SetMultiCheckEnabled(dtcCoChenh, True, False)
        expCheck.SetMultiCheckEnabled(dtcKhongCoChenh, True, False)
        expCheck.SetMultiCheckEnabled(dtcTheoDanhMuc, True, False)

        ' Three one-pixel silver strips docked inside the grid draw its left, right and bottom
        ' borders. Only the right one is kept in a field, because the SizeChanged handlers reset
        ' its height.
        c = New Control With {.Width = 1, .BackColor = Color.Silver, .Dock = DockStyle.Left}
        c.Parent = dtgChiPhi
        Me._lblCpBorderRight = New Control With {.Width = 1, .BackColor = Color.Silver, .Dock = DockStyle.Right}
        _lblCpBorderRight.Parent = dtgChiPhi
        c = New Control With {.Height = 1, .BackColor = Color.Silver, .Dock = DockStyle.Bottom}
        c.Parent = dtgChiPhi

        _bFlgIgnore = False
    End Sub

#Region "Control Event"
    Private Sub frmThietLapChenh_Load(sender As Object, e As EventArgs) Handles Me.Load
        If ChkDesignMode() Then Exit Sub
        Dim bWaitCursor = ModPrirenorSys.IsWaitCursor()
        If Not bWaitCursor Then ModPrirenorSys.SetCursor(Cursors.WaitCursor)

        CuaSo.Dich(Me, "")

        If Not bWaitCursor Then ModPrirenorSys.SetCursor(Nothing)
    End Sub

    Private Sub frmThietLapChenh_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.Refresh()
        Dim msg = ""

        ' When no visit is set yet, the visit from sMakcbLink is loaded. Once a visit exists, the
        ' MoPhong status flag for that visit on this machine is cleared.
        If IsNullOrEmpty(MaKCB) Then NapBenhNhan(sMakcbLink)
        If Not IsNullOrEmpty(MaKCB) Then
            ClsThanhToan.XoaCoTrangThai(sMakcbLink, LoaiCoTrangThais.MoPhong, sIdMay_, "")
        End If

        InitInterface()
        uctHanhChinh.SetFocus()
    End Sub

    Private Sub frmThietLapChenh_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' A form already told to stay open keeps running; otherwise the result recorded by saving
        ' or deleting becomes the dialog result.
        If Not e.Cancel AndAlso _oDialogResult <> Windows.Forms.DialogResult.None Then
            Me.DialogResult = _oDialogResult
        End If
    End Sub

    Private Sub frmThietLapChenh_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        If _bFlgIgnore Then Exit Sub
        AdjustInterface()
    End Sub

    Private Sub btnThoat_Click(sender As Object, e As EventArgs) Handles btnThoat.Click
        Me.Close()
    End Sub

    Private Sub btnXoa_Click(sender As Object, e As EventArgs) Handles btnXoa.Click
        ' Both view and delete rights on VienPhi are required. The patient status is refreshed
        ' before the discharged-payment check, so the check uses current data.
        If Not (CheckQuyen(LoaiQuyen.VienPhi, QuyenCS, ChucNang.Xem, "", True, "", "", True) AndAlso CheckQuyen(LoaiQuyen.VienPhi, QuyenCS, ChucNang.Xoa, "", True, "", "", True)) Then Exit Sub
        Dim msgTt = ""
        If Not ReLoad(Datas.TrangThaiBN) Then GoTo Finish

        If StInfo.DaThanhToan Then
            ErrorMessage("Bệnh nhân đã thanh toán ra viện, bạn không thể tính lại tiền chênh.")
            InitInterface()
            GoTo Finish
        End If

        If ModMsgBox.MsgBox("Bạn có chắc chắn muốn xóa thiết lập có tiền chênh trên tất cả các chi phí (chưa phát sinh tiền thu) và tính lại tiền cho bệnh nhân?", "",
                  MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing, 0) <> Windows.Forms.DialogResult.Yes Then GoTo Finish

        ' The recalculation itself removes the settings. msgTt receives its error, which is
        ' included in the log line and then shown.
        ClsThanhToan.TinhTienBN(MaKCB, TinhTienBNOptions.TinhLai_XoaThietLapChenh, msgTt, Nothing)
        Dim s = <s>{<%= MaKCB %>} Xóa tất thiết lập có tiền chênh trên tất cả chi phí (Trừ các chi phí đã thu) và tính lại tiền cho bệnh nhân {<%= MaKCB %>} <%= If(IsNullOrEmpty(msgTt), "thành công", "lỗi: " & msgTt) %>.</s>
        Dim sLV = CStr(s)

        LuuVetNguoiDung(DuLieuLV.DuLieuCLS_CTmobs, sLV, KeyLuuVet, 0, "")

        If Not IsNullOrEmpty(msgTt) Then
            ErrorMessage(msgTt)
        Else
            ModMsgBox.MsgBox("Thực hiện thành công!!!", "", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing, 0)
        End If

        ' Set even when recalculation reported an error, so the opener still sees Yes and can
        ' refresh; the charge list is then reloaded.
        _oDialogResult = Windows.Forms.DialogResult.Yes

        ReLoad(Datas.ChiPhiBN)
Finish:
    End Sub

    Private Sub btnLuu_Click(sender As Object, e As EventArgs) Handles btnLuu.Click
        ' Saving needs both view and edit rights on VienPhi; the success box appears only when msg
        ' comes back empty.
        If Not (CheckQuyen(LoaiQuyen.VienPhi, QuyenCS, ChucNang.Xem, "", True, "", "", True) AndAlso CheckQuyen(LoaiQuyen.VienPhi, QuyenCS, ChucNang.Sua, "", True, "", "", True)) Then Exit Sub
        Dim msg = ""
        Luu(msg)
        If IsNullOrEmpty(msg) Then ModMsgBox.MsgBox("Lưu thiết lập thành công!!!", "", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing, 0)
        If Not IsNullOrEmpty(msg) Then
            ErrorMessage(msg)
        End If
    End Sub

    Private Sub dtgChiPhi_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dtgChiPhi.CellFormatting
        If DefaultView Is Nothing OrElse e.RowIndex > DefaultView.Count - 1 Then Exit Sub
        If Not grgNhom.IsGroupHeader(e.RowIndex) Then
            Dim row = DefaultView.Item(e.RowIndex).Row
            Dim bCoTheThaoTac = ChkCoTheThaoTac(row)

            ' Locked rows are tinted grey as a whole. Editable rows tint only the three choice
            ' columns and reset other cells to the grid default. Each style is compared before it
            ' is set, so unchanged rows are not restyled on every formatting pass.
            If Not bCoTheThaoTac AndAlso dtgChiPhi.Rows(e.RowIndex).DefaultCellStyle.BackColor <> oGrReadOnlyBkColor Then
                dtgChiPhi.Rows(e.RowIndex).DefaultCellStyle.BackColor = oGrReadOnlyBkColor
                dtgChiPhi.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = oGrReadOnlySelColor
            Else
                If bCoTheThaoTac Then
                    Dim cols() As Integer = {dtcCoChenh.Index, dtcKhongCoChenh.Index, dtcTheoDanhMuc.Index}
                    If cols.Contains(e.ColumnIndex) Then
                        If dtgChiPhi.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor <> oGrActivedBkColor Then
                            dtgChiPhi.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = oGrActivedBkColor
                            dtgChiPhi.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.SelectionBackColor = oGrActivedSelColor
                        End If
                    Else
                        If dtgChiPhi.Rows(e.RowIndex).DefaultCellStyle.BackColor <> dtgChiPhi.DefaultCellStyle.BackColor Then
                            dtgChiPhi.Rows(e.RowIndex).DefaultCellStyle.BackColor = dtgChiPhi.DefaultCellStyle.BackColor
                            dtgChiPhi.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = dtgChiPhi.DefaultCellStyle.SelectionBackColor
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub dtgChiPhi_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dtgChiPhi.CellBeginEdit
        If _bFlgIgnore Then Exit Sub
        ' Editing is allowed only on data rows that pass ChkCoTheThaoTac; header and locked rows
        ' have the edit cancelled. While _bFlgIgnore is set, no edit is cancelled.
        If Not grgNhom.IsGroupHeader(e.RowIndex) AndAlso ChkCoTheThaoTac(DefaultView.Item(e.RowIndex).Row) Then Exit Sub
        e.Cancel = True
    End Sub

    Private Sub btnLoc_Click(sender As Object, e As EventArgs) Handles btnLoc.Click
        ' One patient list window is reused and created again only after disposal. Picking a visit
        ' there loads that patient into this form.
        If _frmLocBN Is Nothing OrElse _frmLocBN.IsDisposed Then
            _frmLocBN = New DanhSachBN.frmDanhSachBn("DsCsThuTien") With {.MultiSelect = False}
            AddHandler _frmLocBN.MaKCBSelected, Sub(s, a) NapBenhNhan(a.MaKCB)
        End If
        If Not _frmLocBN.Visible Then _frmLocBN.Show(Me) Else _frmLocBN.Activate()
    End Sub

    Private Sub mtsKhoa_SelectedValueChanged(sender As Object, e As EventArgs) Handles mtsKhoa.SelectedValueChanged, mtsPhong.SelectedValueChanged,
        mtsDonEvrofen.SelectedValueChanged, mtsKhoan.SelectedValueChanged, mtsLoaiDichVu.SelectedValueChanged
        If _bFlgIgnore Then Exit Sub
        AdjustFilter()
    End Sub

    Private Sub dtgChiPhi_SizeChanged(sender As Object, e As EventArgs) Handles dtgChiPhi.SizeChanged
        If _lblCpBorderRight IsNot Nothing Then _lblCpBorderRight.Height = 1
    End Sub

    Private Sub mnuNhom_Click(sender As Object, e As EventArgs) Handles KhôngNhómToolStripMenuItem.Click, TheoKhoảnToolStripMenuItem.Click,
        TheosốPhiếuToolStripMenuItem.Click, TheongàyToolStripMenuItem.Click
        ' The four menu items behave like radio buttons. Không nhóm sets GroupOn to an empty
        ' string; DisplayOn falls back to "ngay" for both it and Theo ngày.
        For Each mnu In {KhôngNhómToolStripMenuItem, TheoKhoảnToolStripMenuItem, TheosốPhiếuToolStripMenuItem, TheongàyToolStripMenuItem}
            mnu.Checked = mnu Is sender
        Next
        grgNhom.DisplayOn = If(sender Is TheoKhoảnToolStripMenuItem, "tenkhoan", If(sender Is TheosốPhiếuToolStripMenuItem, "sophieu", "ngay"))
        grgNhom.GroupOn = If(sender Is TheoKhoảnToolStripMenuItem, "makhoan", If(sender Is TheosốPhiếuToolStripMenuItem, "mathanhtoan", If(sender Is TheongàyToolStripMenuItem, "ngay", "")))
    End Sub

    ''' <summary>All charges / the ones shown / the selected ones, set to có chênh, không chênh or theo danh mục by the parent menu.</summary>
    Private Sub mnuThietLapChenh_Click(sender As Object, e As EventArgs) Handles mnuCoChenhTatCa.Click, mnuCoChenhDangHT.Click, mnuCoChenhDangChon.Click,
        mnuKhongChenhTatCa.Click, mnuKhongChenhDangHT.Click, mnuKhongChenhDangChon.Click, mnuTheoDmTatCa.Click, mnuTheoDmDangHT.Click, mnuTheoDmDangChon.Click
        If SrcChiPhi Is Nothing OrElse IsViewMode Then Exit Sub
        Dim rows As DataRow()
        ' The item chooses the scope: all rows, the rows currently visible through the filter, or
        ' the rows under selected cells. The parent menu item chooses which of the three settings
        ' applies.
        If sender Is mnuCoChenhTatCa OrElse sender Is mnuKhongChenhTatCa OrElse sender Is mnuTheoDmTatCa Then
            rows = SrcChiPhi.Select()
        ElseIf sender Is mnuCoChenhDangHT OrElse sender Is mnuKhongChenhDangHT OrElse sender Is mnuTheoDmDangHT Then
            rows = DefaultView.Cast(Of DataRowView).Select(Function(v) v.Row).ToArray()
        Else
            ' Selected cells are reduced to distinct row indexes, and indexes outside DefaultView
            ' are dropped, so only rows backed by data are passed on.
            rows = dtgChiPhi.SelectedCells.Cast(Of DataGridViewCell).Select(Function(c) c.RowIndex).Distinct().Where(Function(i) i >= 0 AndAlso i < DefaultView.Count).Select(Function(i) DefaultView(i).Row).ToArray()
        End If
        Dim owner = CType(sender, ToolStripItem).OwnerItem
        ThietLapCoChenh(rows, If(owner Is mnuCoChenh, TlCoChenhs.TlCoChenh, If(owner Is mnuKhongCoChenh, TlCoChenhs.TlKhongChenh, TlCoChenhs.TlTheoDanhMuc)))
    End Sub

    Private Sub txtSoPhieu_SelectedValueChanged(sender As Object, e As System.EventArgs) Handles txtSoPhieu.SelectedValueChanged
        If _bFlgIgnore Then Exit Sub
        ' Changing the slip filter can resize the grid's visible area, so the right border strip
        ' is reset the same way the grid's SizeChanged handler does.
        AdjustFilter()
        If _lblCpBorderRight IsNot Nothing Then _lblCpBorderRight.Height = 1
    End Sub
#End Region

End Class

' Shows cash-book closing records in a grid and lets a permitted user add, edit, save or delete
' one record at a time, writing an audit-trail entry on each save. On Shown, the whole-staff
' permission is checked and ReLoad(Datas.TatCa) runs DoGetData. DoGetData fills the type combo,
' rebuilds the money columns from a stored procedure's column list, and loads records for one
' employee or, with a NULL manv, for the whole staff. Buttons and F-keys switch AccessFlag between
' view, add and update modes, and InitInterface re-derives button, combo and grid state after
' every switch or reload. _flgIgnore is held while the code itself moves the grid, so
' RowValidating only pins the user to the row being edited.
Imports CommonComponents
Imports LrEnums
Imports LrHelperCore
Imports LrSystemCore
Imports LrHelpers
Imports LrSystem30
Imports LrThietLap
Imports LrQuyen

Public Class frmChotSoQuy
    ''' <summary>
    ''' Bit flags for ReLoad and DoGetData, combined with IsSetBitOf: TatCa = 7 = 1 Or 2 Or 4 asks
    ''' for everything, and TatCaTruDanhMuc = 6 = 2 Or 4 asks for the columns and the records.
    ''' </summary>
    Enum Datas As Integer
        DanhMuc = 1
        DanhSachCot = 2
        ChotSoQuy = 4
        TatCa = 7
        TatCaTruDanhMuc = 6
    End Enum
    ''' <summary>Whose cash book a record closes: the employee's own (manv) or the whole staff's (manv null).</summary>
    Public Enum LoaiChotSoQuys As Integer
        NhanVien = 1
        ToanVien = 2
    End Enum

#Region "Form fields"
    ''' <summary>
    ''' Held True while code changes the grid or combo, so RowValidating does not cancel those
    ''' moves; ReLoad and btnThem save and restore it so nested calls keep an outer True.
    ''' </summary>
    Protected _flgIgnore As Boolean = False
    ''' <summary>
    ''' Set in FormClosing so RowValidating stops blocking once the form is closing, even in edit
    ''' mode.
    ''' </summary>
    Protected _flgOnClosing As Boolean = False
    ''' <summary>
    ''' Result of the whole-staff permission check made in Shown; InitInterface enables the type
    ''' combo only when this is True and the form is in view mode.
    ''' </summary>
    Protected _flgCpChotToanVien As Boolean = False

    ''' <summary>
    ''' Column settings read from spgetdscolchottonquy, with one row per money column holding
    ''' colname, headertext and description.
    ''' </summary>
    Protected _tbDsCot As DataTable = Nothing
    ''' <summary>
    ''' Grid columns generated from _tbDsCot; kept so a rebuild can remove them, so InitInterface
    ''' can format them, and so ProcessCmdKey can pass them to NhapSo.
    ''' </summary>
    Protected _hasColChotTon As HashSet(Of DataGridViewColumn) = Nothing
    ''' <summary>
    ''' Row added by btnThem; CellPainting draws no signature image for it.
    ''' </summary>
    Protected _rNewRow As DataRow = Nothing
    ''' <summary>
    ''' 1-pixel silver strip docked to the grid's right edge, built in the constructor together with
    ''' the left and top strips.
    ''' </summary>
    Protected WithEvents _lblDsBorderRight As Control = Nothing

    ''' <summary>
    ''' Cache of the image drawn in the signature column, keyed by DataRow, so KySoBitmap runs once
    ''' per row rather than on every paint.
    ''' </summary>
    Protected Friend _dicRowVsSignImg As New Dictionary(Of DataRow, Image)

    Protected _AccessFlag As LrHelperCore.AccessFlags = LrHelperCore.AccessFlags.ViewMode
    Protected _DB As ConnectData = Nothing
    Protected _LoaiChotSo As LoaiChotSoQuys = LoaiChotSoQuys.NhanVien
    ''' <summary>
    ''' Integer.MinValue means no employee was given; the MaNV getter then falls back to
    ''' iNguoiDungID_.
    ''' </summary>
    Protected _MaNV As Integer = Integer.MinValue

#End Region
#Region "Form properties"
    Public Property AccessFlag() As LrHelperCore.AccessFlags
        Get
            Return _AccessFlag
        End Get
        Set(ByVal value As LrHelperCore.AccessFlags)
            _AccessFlag = value
        End Set
    End Property
    Public ReadOnly Property IsViewMode() As Boolean
        Get
            Return _AccessFlag = AccessFlags.ViewMode
        End Get
    End Property
    ''' <summary>
    ''' Falls back to duLieuLamViec_ until a connection is assigned.
    ''' </summary>
    Public Property DB() As ConnectData
        Get
            Return If(_DB IsNot Nothing, _DB, duLieuLamViec_)
        End Get
        Set(ByVal value As ConnectData)
            _DB = value
        End Set
    End Property
    Public Property LoaiChotSo() As LoaiChotSoQuys
        Get
            Return _LoaiChotSo
        End Get
        Set(ByVal value As LoaiChotSoQuys)
            _LoaiChotSo = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the employee passed to the constructor, or iNguoiDungID_ when the constructor got
    ''' Integer.MinValue.
    ''' </summary>
    Public Property MaNV() As Integer
        Get
            Return If(_MaNV <> Integer.MinValue, _MaNV, iNguoiDungID_)
        End Get
        Protected Set(ByVal value As Integer)
            _MaNV = value
        End Set
    End Property
    Protected Friend ReadOnly Property QuyenCs As String
        Get
            Return Quyens.CsChotTonQuy
        End Get
    End Property
    ''' <summary>
    ''' Key under which DoSaveData writes audit entries and btnXemLuuVet reads them back.
    ''' </summary>
    Public ReadOnly Property KeyLuuVet As String
        Get
            Return "ChotSoQuy"
        End Get
    End Property
    ''' <summary>
    ''' Edit shortcuts are handled before the grid's own key navigation. Each handled key returns
    ''' True so the focused control never sees it.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' Walks down through nested ActiveControl properties, found by reflection, to reach the
        ' innermost focused control that NhapSo and DiChuyenConTro receive.
        Dim ctrl As Object = ActiveControl
        While ctrl IsNot Nothing AndAlso ctrl.GetType.GetProperty("ActiveControl") IsNot Nothing
            ctrl = ctrl.ActiveControl
        End While
        ' Ctrl+Shift+R reloads but does not return, so the key still falls through to Case Else
        ' below.
        If keyData = (Keys.Control + Keys.Shift + Keys.R) Then
            ReLoad()
        End If
        'Xử lý phím tắt cập nhật trước so với phím tắt điều hướng chương trình
        Select Case keyData
            ' Escape goes to btnThoat, which closes the form in view mode and cancels the edit
            ' otherwise.
            Case Keys.F2
                btnLuu.PerformClick()
                Return True
            Case Keys.F3
                btnThem.PerformClick()
                Return True
            Case Keys.F4
                btnSua.PerformClick()
                Return True
            Case Keys.F8
                btnXoa.PerformClick()
                Return True
            Case Keys.Escape
                btnThoat.PerformClick()
                Return True
            Case Else
                ' Keys not consumed here go to NhapSo with the generated money columns, then to
                ' DiChuyenConTro, and only then to the base handler.
                If NhapSo(True,
                          True,
                          False,
                          keyData,
                          ctrl,
                          _hasColChotTon.ToArray) Then Return True
                If DiChuyenConTro(keyData, ctrl) Then Return True
        End Select
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' The grid's DataSource, read and written as a DataTable; DoGetData replaces it on every
    ''' record load.
    ''' </summary>
    Protected Overridable Property SrcContent() As DataTable
        Get
            Return dtgContent.DataSource
        End Get
        Set(ByVal value As DataTable)
            dtgContent.DataSource = value
        End Set
    End Property
#End Region
#Region "Form methods"

    Public Sub ReLoad()
        ReLoad(Datas.TatCa)
    End Sub
    ''' <summary>
    ''' Fills whatever the data bits ask for and reports failure through msg. On the first error it
    ''' sets msg and returns, so later parts are not loaded.
    ''' </summary>
    Protected Overridable Sub DoGetData(ByVal data As Datas, ByRef msg As String)
        ' Rebinds the combo to a table built from LoaiChotSoQuys and restores the previous
        ' selection. If that value is absent, for example on the first load, the first entry is
        ' selected.
        If IsSetBitOf(Datas.DanhSachCot, data) Then
            Dim t = LrSystemCore.ExEnum(Of LoaiChotSoQuys).ToDataTable
            Dim val = cboLoaiSoQuy.SelectedValue
            cboLoaiSoQuy.DataSource = t
            cboLoaiSoQuy.SelectedValue = val

            If cboLoaiSoQuy.SelectedRow Is Nothing Then
                cboLoaiSoQuy.SelectFirstValue()
            End If
        End If

        If IsSetBitOf(Datas.DanhSachCot, data) Then
            ' A load error here exits before the old generated columns are removed, so the grid
            ' keeps its current columns.
            _tbDsCot = DB.StoredToDatatable(ProcNames.spgetdscolchottonquy, msg)
            If Not msg.IsNullOrEmpty Then msg = "Lỗi khi nạp thiết lập danh sách cột chốt tồn quỹ: " & msg : Exit Sub

            ' Removes the previously generated columns first, so a second reload does not add
            ' duplicates.
            If _hasColChotTon.Count > 0 Then
                For Each col In _hasColChotTon
                    dtgContent.Columns.Remove(col)
                Next
                _hasColChotTon.Clear()
            End If
            For Each r As DataRow In _tbDsCot.Rows
                Dim col As New DataGridViewTextBoxColumn
                ' For a settings row with colname "x", this adds a column named "tien_x" bound to
                ' field "x" of the record table.
                col.Name = "tien_" & r("colname").ToString
                col.HeaderText = r("headertext").ToString
                col.ToolTipText = r("description").ToString
                col.DataPropertyName = r("colname")
                col.Width = 150
                dtgContent.Columns.Add(col)
                _hasColChotTon.Add(col)
            Next
        End If
        If IsSetBitOf(Datas.ChotSoQuy, data) Then
            Dim maNhanVien As Integer = Integer.MinValue
            ' Only the employee type passes an employee id; for ToanVien maNhanVien stays
            ' Integer.MinValue and is sent as DBNull, which asks the procedure for the whole-staff
            ' records.
            If LoaiChotSo = LoaiChotSoQuys.NhanVien Then maNhanVien = If(MaNV = Integer.MinValue, iNguoiDungID_, MaNV)
            Dim t = DB.StoredToDatatable(ProcNames.spgetdatachottonquy, msg,
                                         "manv", SqlDbType.Int, If(maNhanVien = Integer.MinValue, DBNull.Value, maNhanVien))
            If Not msg.IsNullOrEmpty Then msg = "Lỗi khi nạp dữ liệu chốt sổ quỹ: " & msg : Exit Sub
            SrcContent = t
        End If
    End Sub
    ''' <summary>
    ''' Saves one grid row into the chottonquy table and writes an audit entry.
    ''' </summary>
    Protected Overridable Sub DoSaveData(ByVal row As DataRow, ByRef msg As String)
        ' A new grid row has a null id, so the filter becomes "id = -2147483648", no row is found,
        ' and a new record is created below.
        Dim tbChot = DB.LayBangTheoTen(TbNames.chottonquy, msg, "id = " & IsDBNull(row("id"), Integer.MinValue))
        If Not msg.IsNullOrEmpty Then msg = "Lỗi khi nạp dữ liệu chốt tồn quỹ: " & msg : Exit Sub

        Dim rChot As DataRow = Nothing
        If tbChot.Rows.Count > 0 Then
            rChot = tbChot.Rows(0)
        Else
            rChot = tbChot.NewRow
            tbChot.Rows.Add(rChot)
            If LoaiChotSo = LoaiChotSoQuys.ToanVien Then
                row("manv") = DBNull.Value
            Else
                row("manv") = MaNV
            End If
            row("manvky") = iNguoiDungID_
            row("ailam") = AiLam()
        End If
        CopyDataTo(row, rChot)
        Dim ndlv As String = ""
        ' The audit text depends on rChot's state: a newly added row is logged as an insert, and a
        ' row fetched from the table is logged as a modification.
        Select Case rChot.RowState
            Case DataRowState.Added
                ndlv = LayDuLieuLuuVet(rChot, "", DataRowState.Added, "", True)
                ndlv = "Thêm bản ghi chốt sổ quỹ: " & ndlv
            Case DataRowState.Deleted
                ndlv = LayDuLieuLuuVet(rChot, "", DataRowState.Deleted, "", True)
                ndlv = "Xóa bản ghi chốt sổ quỹ: " & ndlv
            Case Else
                ndlv = LayDuLieuLuuVet(rChot, "", DataRowState.Modified, "", True)
                ndlv = "Sửa bản ghi chốt sổ quỹ: " & ndlv
        End Select
        ' The audit entry is written before CNDatatable saves the table.
        LuuVetNguoiDung(DuLieuLV.ChotSoQuy, ndlv, KeyLuuVet)
        DB.CNDatatable(tbChot, TbNames.chottonquy, msg, True)
        If Not msg.IsNullOrEmpty Then msg = "Lỗi khi lưu dữ liệu chốt tồn quỹ: " & msg : Exit Sub

    End Sub

    ''' <summary>
    ''' Holds _flgIgnore during loading only if it was not already held, so a call nested inside an
    ''' outer held section leaves the flag True. The error is shown after the flag is restored.
    ''' </summary>
    Protected Friend Sub ReLoad(ByVal data As Datas)
        Dim flgCheck As Boolean = _flgIgnore
        If Not _flgIgnore Then _flgIgnore = True
        Dim err As String = ""
        DoGetData(data, err)
        If Not flgCheck Then _flgIgnore = False
        If Not err.IsNullOrEmpty Then ErrorMessage(err)
        InitInterface()
    End Sub
    ''' <summary>
    ''' View mode enables Add, Edit and Delete and makes the grid read-only. Add or update mode
    ''' enables only Save and turns the exit button into Cancel.
    ''' </summary>
    Private Sub InitInterface()
        btnThem.Enabled = IsViewMode
        btnSua.Enabled = IsViewMode
        btnLuu.Enabled = Not IsViewMode
        btnXoa.Enabled = IsViewMode

        btnThoat.Text = If(IsViewMode,
                           "Thoát (&Esc)", "&Hủy (Esc)")
        btnThoat.Image = If(IsViewMode,
                            My.Resources.Thoat,
                            My.Resources.Huy)
        ToolTip.SetToolTip(btnThoat,
                           If(IsViewMode,
                              "Đóng cửa sổ.",
                              "Hủy chỉnh sửa."))
        cboLoaiSoQuy.Enabled = If(_flgCpChotToanVien And IsViewMode, True, False)

        dtgContent.ReadOnly = IsViewMode
        For Each col As DataGridViewColumn In _hasColChotTon
            col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' When iAnSo0VoNghiaTienTrenCacCs is nonzero, decimals are optional: with
            ' iDinhDangGia_ = 2 the format is "###,###,##0.##", so 1234.5 shows as "1,234.5" and
            ' 1234 as "1,234". Otherwise "N2" shows "1,234.00".
            col.DefaultCellStyle.Format = If(iAnSo0VoNghiaTienTrenCacCs <> 0,
                                             ("###,###,##0." & "".PadLeft(iDinhDangGia_, "#"c)),
                                             ("N" & iDinhDangGia_))
        Next
    End Sub
    ''' <summary>
    ''' Besides showing the message, this restores the default cursor and by default clears
    ''' _flgIgnore.
    ''' </summary>
    Private Sub ErrorMessage(ByVal text As String, Optional ByVal title As String = "", Optional ByVal resetIgnoreFlag As Boolean = True, Optional ByVal resetCursor As Boolean = True)
        If resetCursor Then Cursor = Cursors.Default
        MsgBox(text, title, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
        If resetIgnoreFlag Then _flgIgnore = False
    End Sub
    ''' <summary>
    ''' Defaults to view mode, and re-applies the interface after every mode change.
    ''' </summary>
    Private Sub SetAccessFlag(Optional ByVal val As AccessFlags = AccessFlags.ViewMode)
        AccessFlag = val
        InitInterface()
    End Sub
#End Region
#Region "Form event handlers"
    ''' <summary>
    ''' _flgIgnore stays True while the controls are built. The column set is created before
    ''' InitializeComponent because ProcessCmdKey and DoGetData read it.
    ''' </summary>
    Public Sub New(ByVal manv As Integer)
        _flgIgnore = True
        _hasColChotTon = New HashSet(Of DataGridViewColumn)

        ' Hàm này là cần thiết cho Windows Form Designer.
        InitializeComponent()

        ' Thêm bất cứ mã nào sau lời gọi InitializeComponent().
        Icon = CommonComponents.ImageUlt.IconFromBitmap(My.Resources.ChotTonQuy)

        ModDongBoLuoi.DongBoLuoi(dtgContent)
        clsUltGiap.SuaLoiDongBoLuoi(dtgContent)
        ' The grid's own border is removed. The three 1-pixel silver strips docked left, right and
        ' top inside it, plus the top line painted on pnlFooter, draw the frame instead.
        dtgContent.BorderStyle = BorderStyle.None

        Dim ctrl As Control
        pnlFooter.Padding = New Padding(pnlFooter.Padding.Left, 1, pnlFooter.Padding.Right, pnlFooter.Padding.Bottom)

        ctrl = New Control With {
            .Width = 1,
            .BackColor = Color.Silver,
            .Dock = DockStyle.Left
        }
        ctrl.Parent = dtgContent

        _lblDsBorderRight = New Control With {
            .Width = 1,
            .BackColor = Color.Silver,
            .Dock = DockStyle.Right
        }
        _lblDsBorderRight.Parent = dtgContent

        ctrl = New Control With {
            .Height = 1,
            .BackColor = Color.Silver,
            .Dock = DockStyle.Top
        }
        ctrl.Parent = dtgContent

        _MaNV = manv
        _flgIgnore = False
    End Sub
    ''' <summary>
    ''' Passes Integer.MinValue, so MaNV resolves to the current user.
    ''' </summary>
    Public Sub New()
        Me.New(Integer.MinValue)
    End Sub
    Private Sub frmChotSoQuy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    ''' <summary>
    ''' Refresh paints the form before the permission check and the full load run.
    ''' </summary>
    Private Sub frmChotSoQuy_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Refresh()
        _flgCpChotToanVien = CheckQuyen(LoaiQuyen.ChotSoQuy, Quyens.CpChotSoQuyToanVien, ChucNang.ViewData, "", False, "", "", True)
        ReLoad(Datas.TatCa)
    End Sub
    Private Sub frmChotSoQuy_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        _flgOnClosing = True
    End Sub
    Private Sub btnThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThoat.Click
        ' In a single-line If, both statements after Else belong to it. Cancelling returns to view
        ' mode and reloads everything, which drops unsaved grid edits.
        If IsViewMode Then Close() Else SetAccessFlag() : ReLoad()

    End Sub

    ''' <summary>
    ''' Needs both view and add rights. Switches to add mode, appends a row dated now, then puts the
    ''' cursor in its date cell for editing.
    ''' </summary>
    Private Sub btnThem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnThem.Click
        If Not (CheckQuyen(LoaiQuyen.ChotSoQuy, QuyenCs, ChucNang.ViewData, "", True, "", "", True) AndAlso
                CheckQuyen(LoaiQuyen.ChotSoQuy, QuyenCs, ChucNang.ThemMoi, "", True, "", "", True)) Then Exit Sub

        ' Holds _flgIgnore because the mode is already AddNew when the current cell moves to the
        ' new row; otherwise RowValidating would cancel that move.
        Dim flgCheck As Boolean = _flgIgnore
        If Not _flgIgnore Then _flgIgnore = True

        SetAccessFlag(AccessFlags.AddNew)

        _rNewRow = SrcContent.NewRow
        _rNewRow("ngay") = Now()
        SrcContent.Rows.Add(_rNewRow)
        Dim r = dtgContent.Rows.Cast(Of DataGridViewRow).Where(Function(dgr) dgr.DataBoundItem.Row Is _rNewRow).FirstOrDefault

        dtgContent.CurrentCell = r.Cells(dtcNgayChot.Index)
        dtgContent.BeginEdit(True)

        If Not flgCheck Then _flgIgnore = False
    End Sub
    ''' <summary>
    ''' Only switches to update mode; the row being edited is whichever one the user then types in.
    ''' </summary>
    Private Sub btnSua_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSua.Click
        If CheckQuyen(LoaiQuyen.ChotSoQuy, QuyenCs, ChucNang.ViewData, "", True, "", "", True) AndAlso
           CheckQuyen(LoaiQuyen.ChotSoQuy, QuyenCs, ChucNang.SuaDoi, "", True, "", "", True) Then
            SetAccessFlag(AccessFlags.Update)
        End If
    End Sub
    ''' <summary>
    ''' The right checked for saving follows the mode: ThemMoi for add mode, SuaDoi otherwise.
    ''' </summary>
    Private Sub btnLuu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLuu.Click
        If Not (CheckQuyen(LoaiQuyen.ChotSoQuy, QuyenCs, ChucNang.ViewData, "", True, "", "", True) AndAlso
                CheckQuyen(LoaiQuyen.ChotSoQuy, QuyenCs, If(AccessFlag = AccessFlags.AddNew, ChucNang.ThemMoi, ChucNang.SuaDoi), "", True, "", "", True)) Then Exit Sub

        Dim err = ""
        ' The cell still being typed in is committed first, so F2 saves what was typed.
        dtgContent.EndEdit()
        ' Only the current row is saved. RowValidating stops the user from leaving an edited row,
        ' so the current row is the one that was changed.
        If dtgContent.CurrentRow Is Nothing Then ErrorMessage("Không có dòng chốt tồn nào được chọn để lưu.") : Exit Sub
        DoSaveData(dtgContent.CurrentRow.DataBoundItem.Row, err)
        ' The form stays in edit mode when the save fails, so the user can correct and retry.
        If err.IsNullOrEmpty Then
            SetAccessFlag()
            ReLoad()
        End If
        If Not err.IsNullOrEmpty Then ErrorMessage(err)
    End Sub

    ''' <summary>
    ''' Re-reads the record by id before deleting it, so a record already removed elsewhere gives a
    ''' message rather than a failed delete. Answering No exits with no message.
    ''' </summary>
    Private Sub btnXoa_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnXoa.Click
        If Not (CheckQuyen(LoaiQuyen.ChotSoQuy, QuyenCs, ChucNang.ViewData, "", True, "", "", True) AndAlso
                CheckQuyen(LoaiQuyen.ChotSoQuy, QuyenCs, ChucNang.Xoa, "", True, "", "", True)) Then Exit Sub

        Dim err As String = ""
        If dtgContent.CurrentRow Is Nothing Then err = "Không có dòng chốt tồn nào được chọn để xóa." : GoTo Err
        If Not MsgBox("Bạn có chắc chắn muốn xóa dòng chốt tồn đang chọn?", "",
                      MessageBoxButtons.YesNo, MessageBoxIcon.Question,
                      MessageBoxDefaultButton.Button1, Nothing, 0) = DialogResult.Yes Then Exit Sub
        Dim row As DataRow = dtgContent.CurrentRow.DataBoundItem.Row
        Dim tbChot = DB.LayBangTheoTen(TbNames.chottonquy, err, "id = " & IsDBNull(row("id"), Integer.MinValue), False, True, "", "")

        If Not err.IsNullOrEmpty Then err = "Lỗi khi nạp dữ liệu chốt tồn quỹ: " & err : GoTo Err

        If tbChot.Rows.Count = 0 Then err = "Bản ghi chốt tồn đã bị xóa hoặc không tồn tại." : GoTo Err

        tbChot.Rows.Item(0).Delete()
        DB.CNDatatable(tbChot, TbNames.chottonquy, err, True)
        If Not err.IsNullOrEmpty Then err = "Lỗi khi xóa bản ghi chốt tồn: " & err : GoTo Err

        MsgBox("Xóa thành công!", "", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing, 0)
        ReLoad()
' Shared exit point for every error set above; it is reached with an empty err after a successful
' delete.
Err:
        If Not err.IsNullOrEmpty Then ErrorMessage(err)
    End Sub
    ''' <summary>
    ''' Opens the audit viewer for the same key that DoSaveData writes under.
    ''' </summary>
    Private Sub btnXemLuuVet_Click(sender As Object, e As EventArgs) Handles btnXemLuuVet.Click
        Dim frm As New LrHelperCore.frmLuuVetNguoiDung With {
            .TenMenu_ = KeyLuuVet
        }
        frm.ShowDialog(Me)
    End Sub
    ''' <summary>
    ''' Paints only the signature column. The grid's new-row placeholder gets a plain background,
    ''' and every other row gets its text plus a centred 14x14 image.
    ''' </summary>
    Private Sub dtgContent_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dtgContent.CellPainting
        If e.ColumnIndex <> dtcKySo.Index OrElse e.RowIndex < 0 Then Exit Sub
        If e.RowIndex = dtgContent.NewRowIndex Then
            e.PaintBackground(e.ClipBounds, True)
            e.Handled = True
        ElseIf e.RowIndex >= 0 Then
            Dim rect = dtgContent.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False)
            e.PaintBackground(rect, True)
            Dim dv As DataRowView = dtgContent.Rows(e.RowIndex).DataBoundItem
            If dv IsNot Nothing AndAlso dv.Row IsNot _rNewRow Then
                e.PaintContent(rect)
                Dim row As DataRow = dv.Row
                Dim img As Image = My.Resources.DigitalSign
                ' On a cache miss TryGetValue resets img, so the image comes from KySoBitmap of
                ' the daky value and is then cached.
                If Not _dicRowVsSignImg.TryGetValue(row, img) Then
                    img = KySoBitmap(row("daky").ToString)
                    _dicRowVsSignImg.Add(row, img)
                End If
                ' Centres the icon in the cell; for a cell at X = 100 with width 40, the left edge
                ' is 100 + 20 - 7 = 113.
                Dim rect2 As New Rectangle(Math.Floor(rect.X + rect.Width / 2 - 14 / 2), Math.Floor(rect.Y + rect.Height / 2 - 14 / 2), 14, 14)
                e.Graphics.DrawImage(img, rect2)
            End If
            e.Handled = True
        End If
    End Sub
    Private Sub dtgContent_RowValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dtgContent.RowValidating
        If _flgIgnore Then Exit Sub
        ' In add or update mode, a row change started from inside the grid is cancelled. Clicking
        ' a button outside the grid, or closing the form, is not blocked.
        If Not IsViewMode AndAlso Not _flgOnClosing AndAlso dtgContent.ContainsFocus Then
            ErrorMessage("Vui lòng thực hiện xong chỉnh sửa, bấm Lưu trước khi có thể rời khỏi dòng.")
            e.Cancel = True
        End If
    End Sub
    Private Sub dtgContent_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgContent.CellContentClick

    End Sub
    ''' <summary>
    ''' In view mode a right-click first makes the clicked cell current, then opens the action menu
    ''' at the cursor.
    ''' </summary>
    Private Sub dtgContent_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dtgContent.CellMouseUp
        If IsViewMode AndAlso e.Button = System.Windows.Forms.MouseButtons.Right Then
            Dim p As Point = Cursor.Position
            p = dtgContent.PointToClient(p)
            Dim hti = dtgContent.HitTest(p.X, p.Y)
            If hti.ColumnIndex >= 0 AndAlso hti.RowIndex >= 0 Then
                If dtgContent.CurrentCell.RowIndex <> hti.RowIndex OrElse dtgContent.CurrentCell.ColumnIndex <> hti.ColumnIndex Then _
                    dtgContent.CurrentCell = dtgContent.Rows(hti.RowIndex).Cells(hti.ColumnIndex)
                cmsActions.Show(Cursor.Position)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Draws only a 1-pixel top line; the widths are given in left, top, right, bottom order.
    ''' </summary>
    Private Sub pnlFooter_Paint(sender As Object, e As PaintEventArgs) Handles pnlFooter.Paint
        ControlPaint.DrawBorder(e.Graphics,
                                sender.ClientRectangle,
                                Color.Silver, 0, ButtonBorderStyle.Solid,
                                Color.Silver, 1, ButtonBorderStyle.Solid,
                                Color.Silver, 0, ButtonBorderStyle.Solid,
                                Color.Silver, 0, ButtonBorderStyle.Solid)
    End Sub
    ''' <summary>
    ''' Changing the type reloads only the records (bit 4). Choosing ToanVien sends a NULL manv,
    ''' which asks for the whole-staff records.
    ''' </summary>
    Private Sub cboLoaiSoQuy_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboLoaiSoQuy.SelectedValueChanged
        LoaiChotSo = cboLoaiSoQuy.SelectedValue
        ReLoad(Datas.ChotSoQuy)
    End Sub
#End Region

End Class

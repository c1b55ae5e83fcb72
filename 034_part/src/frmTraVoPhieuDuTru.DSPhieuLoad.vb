' A form that lists slips by date range, approval state and store, shows the chosen slip's header
' and lines, and switches between browsing and editing. On Shown, dmLoad fetches the catalogues
' and btnLoad_Click runs DSPhieuLoad. Entering a list row stores it in oDrDortalorPhieu_, and
' NapThongTinPhieu fills the header and calls ChiTietLoad for the lines. Add and edit set
' bNew_/bEdit_ and call BatDauSua to unlock the controls; HuyThaotac, reached by Esc, locks them
' again. Code that changes controls itself is wrapped in paired lanreNixChkFlag calls on
' bIgnoreFlag_ or bCancelFlag_, and several handlers return early while bIgnoreFlag_ is set.
Imports LrSystemCore
Imports LrHelperCore

Partial Public Class frmTraVoPhieuDuTru
    Inherits Form

#Region "control pattern"
#Region "control event"
    ''' <summary>
    ''' 3 kênh đánh bắt phím tắt 
    ''' - key process: kênh tóm gọn
    ''' - key down: kênh thông thường
    ''' - key up: đặc biệt để cho phù hợp với việc gọi reference button
    ''' </summary> 
    Protected NotOverridable Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal KeyData As Keys) As Boolean

        ' Every branch except Left/Right and the fall-through returns True, so the key is consumed
        ' and the focused control never sees it.
        Select Case KeyData
            Case Keys.F2
                ' F2 saves while editing (btnLuu is enabled only between BatDauSua and
                ' HuyThaotac); otherwise it approves or unapproves the shown slip.
                If (Me.btnLuu.Enabled) Then
                    Me.btnLuu.PerformClick()
                Else
                    Me.btnDuyet.PerformClick()
                End If
                Return True
            Case Keys.F3
                Me.btnThem.PerformClick()
                Return True
            Case Keys.F4
                Me.btnSua.PerformClick()
                Return True
            Case Keys.F6
                Return True
            Case Keys.F5 And btnThem.Enabled
                bIgnoreFlag_ = True
                txtSoPhieu.Focus()
                txtSoPhieu.SelectAll()
                bIgnoreFlag_ = False
                Return True
            Case Keys.F7
                ' In approval mode F7 is swallowed, so no line can be zeroed there.
                If bMenuDuyet_ Then
                    Return True
                Else
                    XoaDong()
                    Return True
                End If
            Case Keys.F8
                ' F8 and F9 are swallowed while bIgnoreFlag_ is set.
                If (bIgnoreFlag_) Then
                    Return True
                Else
                    Me.btnXoa.PerformClick()
                    Return True
                End If
            Case Keys.F9
                If (bIgnoreFlag_) Then
                    Return True
                Else
                    btnInPhieu.PerformClick()
                    Return True
                End If
            ' Ctrl+F is swallowed.
            Case Keys.Control Or Keys.F
                Return True
            Case Keys.Left, Keys.Right
                ' Arrow keys go to the base handler before the cursor-move helper in Case Else is
                ' tried.
                Return MyBase.ProcessCmdKey(msg, KeyData)
            Case Keys.F11
                Dim _frm As frmDichThuat = New frmDichThuat(Me, "")
                If _frm.ShowDialog(Me) = DialogResult.OK Then
                    CuaSo.Dich(Me, "")
                End If
                _frm.Dispose()
                Return True
                'change grid
            Case Keys.Control Or Keys.F12
                ' Only admins may reformat the grids; for anyone else Ctrl+F12 is consumed and
                ' nothing happens.
                If Not ModSystem.IsAdmin Then
                    Return True
                End If
                ' The grid to reformat is picked by the focused control's name; any other focused
                ' control does nothing.
                Select Case Me.ActiveControl.Name
                    Case "dgvDSPhieu"
                        ModHieuCom.CapNhatDinhDang(dgvDSPhieu, dtDSPhieu_, Me.Name & "_" & dgvDSPhieu.Name, sDinhDangDSPhieu_, 0UI, "dgvc", True)
                    Case "dgvChiTietTheoDuTru"
                        ModHieuCom.CapNhatDinhDang(dgvChiTietTheoDuTru, dtPhieuChiTiet_, Me.Name & "_" & dgvChiTietTheoDuTru.Name, sDinhDangCTPhieu_, 0UI, "dgvc", True)
                End Select
                Return True
            Case Keys.Escape
                Return HuyThaotac()
            Case Else
                ' Any other key is offered to DiChuyenConTro first; if it moves the cursor, the
                ' key is consumed.
                If ModDiChuyenConTro.DiChuyenConTro(KeyData, Me.ActiveControl, False, Nothing, Nothing, Nothing, False, True) Then
                    Return True
                End If
                Return MyBase.ProcessCmdKey(msg, KeyData)
        End Select
    End Function
#End Region

#End Region

    Public Function dmLoad() As Boolean
        ' The four EXECs fill Tables(0) to Tables(3) in this order, so reordering them would
        ' mismatch the tables below.
        Dim _sCmd As XElement = <pre>
SET DATEFORMAT dmy
--Danh mục loại dịch vụ (Chỉ lấy danh mục nhập xuất)
EXEC getdmloaidichvu '12,13,14'
--Danh mục kk
EXEC getdmkk
--Danh mục nhân viên
EXEC getdmnhanvien
--Danh mục kho theo quyền
EXEC spgetdmkktheoquyen</pre>
        ' The text is added to the end of the XML literal, after the last EXEC. Non-admins
        ' therefore get only their permitted stores, while admins call the procedure with no
        ' argument.
        _sCmd.Add(If(ModSystem.IsAdmin(), "", " @inguoidungid = " & ModSystem.iMaNguoiDung_))
        Dim oDs As DataSet = duLieuLamViec_.LayDataset(_sCmd.Value, sErrMsg_)

        ' A failed query shows message 70000 and returns False, and the Shown handler then closes
        ' the form.
        If IsNothing(oDs) Then
            ThongBao.Hien(70000, sErrMsg_)
            Return False
        End If
        dtDmloaidichvu_ = oDs.Tables(0)
        dtDmkk_ = oDs.Tables(1)
        dtDmnhanvien_ = oDs.Tables(2)
        dtDmkkkho_ = oDs.Tables(3)
        Return True
    End Function
    ''' <summary>
    ''' Cân bằng giữa hủy giao diện và dữ liệu
    ''' </summary>
    Public Function HuyThaotac(Optional ByRef _msg As String = "") As Boolean
        ' Esc during a detail edit only rolls back the line table and returns False, so the slip
        ' stays in edit mode. A second Esc leaves edit mode.
        If bEditCT_ Then
            Dim bFlag_ = False
            lanreNixChkFlag(bFlag_, bIgnoreFlag_)
            dgvChiTietTheoDuTru.EndEdit()
            ' RejectChanges restores every line of the bound table to its last accepted values,
            ' including quantities zeroed by XoaDong.
            DirectCast(dgvChiTietTheoDuTru.DataSource, DataTable).RejectChanges()
            bEditCT_ = False
            bNewCT_ = False
            lanreNixChkFlag(bFlag_, bIgnoreFlag_)
            Return False
        End If
        ' Outside edit mode Esc closes the form.
        If bEdit_ Then
            ' An existing slip with header changes asks with 70500. Cancel sets _msg to "Cancel"
            ' and returns True, so editing continues.
            If Not bNew_ AndAlso bEditCP_ Then
                If ThongBao.Hien(70500, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) = vbCancel Then
                    _msg = "Cancel"
                    Return True
                End If
            End If
        Else
            Close()
            Return True
        End If
        'Hiện thông báo xác nhận hủy khi sửa, thêm
        If bNew_ AndAlso bEditCP_ Then
            If ThongBao.Hien(70200, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) = vbCancel Then
                _msg = "Cancel"
                Return True
            End If
        End If
        'Khai báo
        Dim bFlag As Boolean = False
        lanreNixChkFlag(bFlag, bIgnoreFlag_)
        ' With an empty list there is no slip to fall back on, so the header is cleared and the
        ' lines are reloaded with id -999.
        If dtDSPhieu_.Rows.Count = 0 Then
            Dim bFlagCP As Boolean = False
            lanreNixChkFlag(bFlagCP, bIgnoreFlag_)
            lanreNixClearTextControl(panDortalorPhieu)
            lanreNixChkFlag(bFlagCP, bIgnoreFlag_)
            ChiTietLoad(-999)
        End If

        'Gán giá trị mặc định
        lanreNixReadOnlyControl(True, panDortalorPhieu, txtSoPhieu)
        dgvChiTietTheoDuTru.ReadOnly = True
        lanreNixReadOnlyControl(True, panbtn)

        lanreNixChkFlag(bFlag, bIgnoreFlag_)
        txtSoPhieu.ReadOnly = False
        txtkhonhan.Enabled = True
        btnLuu.Enabled = False
        btnThoat.Text = "Thoát (Esc)"
        btnThem.Enabled = True
        bEditCP_ = False
        bEdit_ = False
        bNew_ = False
        labStatus.Visible = False

        panDSPhieu.Enabled = True

        Dim bCFlag As Boolean = False
        lanreNixChkFlag(bCFlag, bCancelFlag_)
        ' The detail grid is made active while its new-row line is turned off, then focus goes
        ' back to the slip list.
        Me.ActiveControl = dgvChiTietTheoDuTru
        dgvChiTietTheoDuTru.AllowUserToAddRows = False
        Me.ActiveControl = dgvDSPhieu
        lanreNixChkFlag(bCFlag, bCancelFlag_)
        _msg = ""
        Return True
    End Function
    Public Sub NapThongTinPhieu(ByVal _oDr As DataRow)
        ' A Nothing row leaves the header unchanged.
        If IsNothing(_oDr) Then Exit Sub
        txtSoPhieu.Text = _oDr.Item("sophieu")
        ucdatengaylap.Value = _oDr.Item("ngay")

        txtkhoatra.LrGiaTri(False) = _oDr.Item("makk")
        txtkhonhan.LrGiaTri(False) = _oDr.Item("makknhap")

        txtnguoitra.Text = _oDr.Item("nguoitra").ToString
        txtnguoinhan.Text = _oDr.Item("nguoinhan").ToString
        txtGhiChu.Text = _oDr.Item("ghichu").ToString
        ' An approved slip shows its stored approval date and locks it and the receiver. An
        ' unapproved one defaults the date to the current time and leaves both editable.
        If CBool(_oDr.Item("daduyet")) Then
            ucdatengayduyet.Value = _oDr.Item("ngayduyet")
            ucdatengayduyet.ReadOnly = True
            txtnguoinhan.ReadOnly = True
        Else
            ucdatengayduyet.Value = ModLinhHel.Now(Nothing)
            ucdatengayduyet.ReadOnly = False
            txtnguoinhan.ReadOnly = False
        End If
        ' _bSua is left False, so ChiTietLoad sends DBNull as the date.
        ChiTietLoad(_oDr.Item("matravo"))

        ' The caption and image come from oDrDortalorPhieu_, not from _oDr. oDrDortalorPhieu_ must
        ' already hold the shown row, or this throws.
        With btnDuyet
            .Text = If(CBool(oDrDortalorPhieu_.Item("daduyet")) = True,
                "Hủy duyệt (F2)",
                "Duyệt phiếu (F2)")
            .Image = If(CBool(oDrDortalorPhieu_.Item("daduyet")) = True,
                My.Resources.Huyduyet,
                My.Resources.Duyet)
        End With

    End Sub
    ''' <summary>
    ''' The line query uses the two store boxes' Tags as well as the slip id, so the store boxes
    ''' must be filled before this is called.
    ''' </summary>
    Public Function ChiTietLoad(ByVal _matravo As Integer, Optional ByRef _msg As String = "", Optional ByVal _bSua As Boolean = False) As Boolean
        ' The store pelrimex are read from the Tag of the store boxes. The date is sent only when _bSua
        ' is True; otherwise DBNull is sent.
        dtPhieuChiTiet_ = duLieuLamViec_.StoredToDatatable("[spgetduoctravoct_2020]", _msg, "matravo", SqlDbType.Int, _matravo, _
                                                     "makktra", SqlDbType.Int, txtkhoatra.Tag, _
                                                     "makknhan", SqlDbType.Int, txtkhonhan.Tag, _
                                                     "ngay", SqlDbType.DateTime, If(_bSua, ucdatengaylap.Value, DBNull.Value), _
                                                     "bsua", SqlDbType.Bit, _bSua)
        ' On failure it shows 71400 and returns False; the grid keeps its previous data source.
        If IsNothing(dtPhieuChiTiet_) Then
            ThongBao.Hien(71400, _msg)
            Return False
        End If

        dgvChiTietTheoDuTru.AutoGenerateColumns = False
        Dim bFlag As Boolean = False
        lanreNixChkFlag(bFlag, bCancelFlag_)
        ' Columns are built only once, detected by the "dgvctenhh" column. Later calls only rebind
        ' the grid.
        If IsNothing(dgvChiTietTheoDuTru.Columns("dgvctenhh")) Then
            ModHieuCom.DinhDangLuoi(dgvChiTietTheoDuTru, dtPhieuChiTiet_, sDinhDangCTPhieu_, 0UI, "dgvc", False, False, False)
        End If

        dgvChiTietTheoDuTru.DataSource = dtPhieuChiTiet_
        lanreNixChkFlag(bFlag, bCancelFlag_)
        Return True
    End Function

    Public Function DSPhieuLoad(Optional ByRef _matravo As Object = Nothing, Optional ByVal _tungay As Object = Nothing, Optional ByVal _denngay As Object = Nothing, Optional ByVal _duyet As Object = Nothing, Optional ByRef _msg As String = "") As Boolean
        Dim _sstrkho() As Object, _mkho, _mkhonhap As String
        ' Fallback store list: the store ids of every permitted store in dtDmkkkho_.
        _sstrkho = (From r In dtDmkkkho_ Select r("makk")).ToArray
        _mkho = ""
        _mkhonhap = ""
        ' In approval mode the store filter goes to makknhap, otherwise to makk; the other one is
        ' sent empty. A lookup by _matravo sends both empty. Example: nothing picked in
        ' multichonkho and permitted stores 3 and 7 gives "3,7". With no permitted stores it gives
        ' "-1".
        If bMenuDuyet_ Then
            _mkhonhap = If(IsNothing(_matravo),
                If(String.IsNullOrEmpty(multichonkho.SelectedString),
                If(_sstrkho.Length > 0, Join(_sstrkho, ","), "-1"),
                multichonkho.SelectedString), "")
        Else
            _mkho = If(IsNothing(_matravo),
              If(String.IsNullOrEmpty(multichonkho.SelectedString),
              If(_sstrkho.Length > 0, Join(_sstrkho, ","), "-1"),
              multichonkho.SelectedString), "")
        End If
        ' Nothing arguments become DBNull. _duyet is passed as given, so DBNull from btnLoad_Click
        ' means any approval state.
        dtDSPhieu_ = duLieuLamViec_.StoredToDatatable("[spgetduoctravo_2020]", sErrMsg_, "matravo", SqlDbType.Int, If(IsNothing(_matravo), DBNull.Value, _matravo), _
                                                     "tungay", SqlDbType.DateTime, If(IsNothing(_tungay), DBNull.Value, CDate(_tungay)), _
                                                     "denngay", SqlDbType.DateTime, If(IsNothing(_denngay), DBNull.Value, CDate(_denngay)), _
                                                     "daduyet", SqlDbType.Bit, _duyet, _
                                                     "makknhap", SqlDbType.NVarChar, _mkhonhap, _
                                                     "makk", SqlDbType.NVarChar, _mkho)
        ' Errors are written to sErrMsg_, not _msg; the caller shows the message.
        If IsNothing(dtDSPhieu_) Then Return False

        Dim bFlag As Boolean = False
        lanreNixChkFlag(bFlag, bIgnoreFlag_)
        If IsDate(_tungay) Then ucdatetungay.LrNgay = _tungay
        If IsDate(_denngay) Then ucdatedenngay.LrNgay = _denngay
        ' A lookup of one slip ticks both approval boxes, so the next reload is not filtered by
        ' approval state.
        If Not IsNothing(_matravo) Then
            chkChuaDuyet.Checked = True
            chkDaDuyet.Checked = True
        End If
        lanreNixChkFlag(bFlag, bIgnoreFlag_)

        dgvDSPhieu.AutoGenerateColumns = False

        ' Unlike ChiTietLoad, the list grid is reformatted on every load.
        DinhDangLuoi(dgvDSPhieu, dtDSPhieu_, sDinhDangDSPhieu_, 0UI, "dgvc", False, False, False)
        dgvDSPhieu.DataSource = dtDSPhieu_

        ' An empty result clears the header and detail rows, and sets oDrDortalorPhieu_ to Nothing.
        If dtDSPhieu_.Rows.Count = 0 Then
            Dim bFlagCP As Boolean = False
            lanreNixChkFlag(bFlagCP, bIgnoreFlag_)
            oDrDortalorPhieu_ = Nothing
            lanreNixClearTextControl(panDortalorPhieu)
            ChiTietLoad(-9999)
            If Not IsNothing(dtPhieuChiTiet_) Then dtPhieuChiTiet_.Rows.Clear()
            lanreNixChkFlag(bFlagCP, bIgnoreFlag_)
        End If

        ' Focus goes back to the list; in browse mode its RowEnter fills the header.
        Me.ActiveControl = dgvDSPhieu
        Return True

    End Function



    ''' <summary>
    ''' Width of the list panel before it is folded, used by picShowDS_Click to restore it.
    ''' </summary>
    Private iRongDSPhieu_ As Integer

    ''' <summary>Loads the catalogues, lists today's slips; the store boxes read the catalogue of stores.</summary>
    Private Sub frmTraVoPhieuDuTru_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If Not dmLoad() Then
            ' Closing is deferred with BeginInvoke until the Shown handler has returned.
            Me.BeginInvoke(New MethodInvoker(AddressOf Close))
            Return
        End If
        txtkhoatra.LrDuLieu = dtDmkk_
        txtkhonhan.LrDuLieu = dtDmkk_
        With multichonkho
            .DisplayMember = "tenkk"
            .ValueMember = "makk"
            ' A copy is bound, so the selection control does not share dtDmkkkho_, which
            ' DSPhieuLoad reads for its fallback store list.
            .DataSource = dtDmkkkho_.Copy
        End With
        ucdatetungay.Value = Today
        ' The default range is today from 00:00 to 23:59.
        ucdatedenngay.Value = Today.AddDays(1).AddMinutes(-1)
        bLoading_ = False
        ' The ReadOnlyChanged handler is called directly so its dependent state is set before the
        ' first load.
        txtkhoatra_ReadOnlyChanged(txtkhoatra, EventArgs.Empty)
        lanreNixReadOnlyControl(True, panDortalorPhieu, txtSoPhieu)
        btnLoad_Click(btnLoad, EventArgs.Empty)
    End Sub

    ''' <summary>Approval state: both boxes (or neither) list every slip, one box only its state.</summary>
    Private Sub btnLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        ' Reloading is ignored while a slip is being added or edited.
        If bEdit_ Then Return
        ' Both boxes checked or both unchecked send DBNull; only chkDaDuyet checked sends True;
        ' only chkChuaDuyet checked sends False.
        If Not DSPhieuLoad(Nothing, ucdatetungay.Value, ucdatedenngay.Value, If(chkDaDuyet.Checked = chkChuaDuyet.Checked, DBNull.Value, CObj(chkDaDuyet.Checked)), sErrMsg_) Then
            ThongBao.Hien(71400, sErrMsg_)
        End If
    End Sub

    Private Sub dgvDSPhieu_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDSPhieu.RowEnter
        ' While a new slip is being added, the blank header is not overwritten by a row change.
        If bIgnoreFlag_ OrElse bNew_ OrElse e.RowIndex < 0 OrElse IsNothing(dgvDSPhieu.Rows(e.RowIndex).DataBoundItem) Then Return
        oDrDortalorPhieu_ = CType(dgvDSPhieu.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
        NapThongTinPhieu(oDrDortalorPhieu_)
    End Sub

    Private Sub btnThem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnThem.Click
        ' Adding is blocked during an edit and in approval mode.
        If bEdit_ OrElse bMenuDuyet_ Then Return
        bNew_ = True
        bEdit_ = True
        oDrDortalorPhieu_ = Nothing
        lanreNixClearTextControl(panDortalorPhieu)
        If Not IsNothing(dtPhieuChiTiet_) Then dtPhieuChiTiet_.Rows.Clear()
        BatDauSua("Thêm phiếu mới...")
        ' A new slip is dated with the current time.
        ucdatengaylap.Value = ModLinhHel.Now(Nothing)
        Me.ActiveControl = txtkhoatra
    End Sub

    ''' <summary>An approved slip can't be edited (70809); its lines are reloaded with the requisition quantities.</summary>
    Private Sub btnSua_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSua.Click
        If bEdit_ OrElse bMenuDuyet_ OrElse IsNothing(oDrDortalorPhieu_) Then Return
        If CBool(oDrDortalorPhieu_("daduyet")) Then
            ThongBao.Hien(70809, oDrDortalorPhieu_("sophieu"))
            Return
        End If
        ' The check receives the slip date and receiving store; False stops the edit before any
        ' state changes.
        If Not modTanchkKhoaSoDuoc(oDrDortalorPhieu_("ngay"), oDrDortalorPhieu_("makknhap"), Nothing, Nothing, 0) Then Return
        bEdit_ = True
        BatDauSua(_DANGSUA_)
        ' With _bSua True the slip date is sent to the line procedure.
        ChiTietLoad(oDrDortalorPhieu_("matravo"), sErrMsg_, True)
        Me.ActiveControl = dgvChiTietTheoDuTru
    End Sub

    Private Const _DANGSUA_ As String = "Đang sửa phiếu..."

    ''' <summary>
    ''' Unlocks the header and buttons and disables the slip list, so RowEnter cannot switch slips
    ''' mid-edit. HuyThaotac undoes each step.
    ''' </summary>
    Private Sub BatDauSua(ByVal sTrangThai As String)
        lanreNixReadOnlyControl(False, panDortalorPhieu, txtSoPhieu)
        lanreNixReadOnlyControl(False, panbtn)
        dgvChiTietTheoDuTru.ReadOnly = False
        panDSPhieu.Enabled = False
        btnThem.Enabled = False
        btnLuu.Enabled = True
        btnThoat.Text = "Hủy (Esc)"
        labStatus.Text = sTrangThai
        labStatus.Visible = True
    End Sub

    ''' <summary>A new slip gets the lines of its two stores' requisitions once both stores are chosen.</summary>
    Private Sub dgvChiTietTheoDuTru_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvChiTietTheoDuTru.Enter
        ' Lines load only for a new slip and only after both store boxes have a Tag.
        If Not bNew_ OrElse IsNothing(txtkhoatra.Tag) OrElse IsNothing(txtkhonhan.Tag) Then Return
        ' Lines already present are kept, so entering the grid again does not overwrite them.
        If Not IsNothing(dtPhieuChiTiet_) AndAlso dtPhieuChiTiet_.Rows.Count > 0 Then Return
        ChiTietLoad(-1, sErrMsg_, True)
    End Sub

    Private Sub dgvChiTietTheoDuTru_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvChiTietTheoDuTru.CellValueChanged
        ' A user change to a grid line marks the lines dirty. Changes made while bIgnoreFlag_ is
        ' set, and header-row events, are ignored.
        If bEdit_ AndAlso Not bIgnoreFlag_ AndAlso e.RowIndex >= 0 Then bEditCT_ = True
    End Sub

    ''' <summary>F7 while editing: the current line returns nothing (its quantity goes to 0 and is saved so).</summary>
    Public Sub XoaDong()
        ' The grid's new-row placeholder has no DataRow behind it, so it is skipped.
        If Not bEdit_ OrElse IsNothing(dgvChiTietTheoDuTru.CurrentRow) OrElse dgvChiTietTheoDuTru.CurrentRow.IsNewRow Then Return
        Dim odr As DataRow = CType(dgvChiTietTheoDuTru.CurrentRow.DataBoundItem, DataRowView).Row
        ' Cancelling the confirmation keeps the line's quantity.
        If ThongBao.Hien(70802, odr("maview") & " - " & odr("tenhh") & " (" & odr("tendonvitinh") & ")") = MsgBoxResult.Cancel Then Return
        ' The change is made on the DataRow, so the bound grid shows it and RejectChanges in
        ' HuyThaotac can undo it.
        odr("soluong") = 0
        bEditCT_ = True
    End Sub

    ''' <summary>Folds the slip list to its header strip, or opens it again.</summary>
    Private Sub picShowDS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picShowDS.Click
        ' Example: a 300-pixel panel saves 300 and shrinks to the picture's width plus 8; the next
        ' click restores 300.
        If panDS2.Visible Then
            iRongDSPhieu_ = panDSPhieu.Width
            panDSPhieu.Width = picShowDS.Width + 8
        Else
            panDSPhieu.Width = iRongDSPhieu_
        End If
        panDS2.Visible = Not panDS2.Visible
    End Sub
End Class

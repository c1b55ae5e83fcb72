' Routes the form's keyboard input and picks grids, number prefixes and config sections according
' to the receipt or payment type in MaLoaiTcKhac. ProcessCmdKey hands each key to the overridable
' DoProcessCmdKey. That method finds the innermost focused control, then tries in turn the reload
' shortcut, barcode input, shortcut keys mapped to buttons, Escape undo in the detail grid, and
' the number and cursor helpers, before falling back to the base class. SrcChiTiet reads and binds
' one of three detail grids by type, and its setter reinitialises the interface. NapPhieu raises
' _flgIgnore during a load and restores it afterwards.
Imports LrSystemCore, LrSystemCollection, LrComponentBase
Imports LrHelperCore

Partial Public Class frmThuChiKhac
    Inherits System.Windows.Forms.Form

    Public ReadOnly Property KeyLuuVet As String
        Get
            Return LayKeyLuuVetTc(MaThuChi, MaLoaiTcKhac)
        End Get
    End Property


#Region "DB, Src, DefaultView"
    Public Property DB As LrSystemCore.ConnectData
        Get
            ' When no connection has been assigned, or Nothing was assigned, duLieuLamViec_ is
            ' returned instead.
            If _DB Is Nothing Then Return duLieuLamViec_
            Return _DB
        End Get
        Set(ByVal value As LrSystemCore.ConnectData)
            _DB = value
        End Set
    End Property

    Protected Property TienPhieu As Decimal
        Get
            Return _TienPhieu
        End Get
        Set(ByVal value As Decimal)
            _TienPhieu = value

            ' Pushes each new amount into _frmNguonTien when that form exists, so both forms keep
            ' the same ticket total.
            If _frmNguonTien IsNot Nothing Then _frmNguonTien.TienPhieu = _TienPhieu
        End Set
    End Property

    Protected Property SrcDsPhieu As DataTable
        Get
            ' There is no backing field: the value is whatever the list grid is currently bound
            ' to.
            Return dtgDsPhieu.DataSource
        End Get
        Set(ByVal value As DataTable)
            dtgDsPhieu.DataSource = value
        End Set
    End Property

    Protected Property SrcChiTiet As DataTable
        Get
            ' The getter uses the same type-to-grid mapping as the setter; for example, ChiKhac
            ' reads dtgChiTietTcKhac and ChiGoiThaiSan reads dtgChiTietGoi.
            Select Case MaLoaiTcKhac
                Case MaLoaiTcKhacs.ThuKhac, MaLoaiTcKhacs.ChiKhac
                    Return dtgChiTietTcKhac.DataSource
                Case MaLoaiTcKhacs.ThuNhaThuoc, MaLoaiTcKhacs.ChiNhaThuoc
                    Return dtgChiTiet.DataSource
                Case MaLoaiTcKhacs.ThuGoiThaiSan, MaLoaiTcKhacs.ChiGoiThaiSan
                    Return dtgChiTietGoi.DataSource
            End Select
            ' Any other type, such as TamThuNhaThuoc or ThuBanHang, reads dtgChiTiet, the same
            ' grid the setter binds for it.
            Return dtgChiTiet.DataSource
        End Get
        Set(ByVal value As DataTable)
            Select Case MaLoaiTcKhac
                Case MaLoaiTcKhacs.ThuKhac, MaLoaiTcKhacs.ChiKhac
                    dtgChiTietTcKhac.DataSource = value
                    AdjustGridChildControl()

                Case MaLoaiTcKhacs.ThuGoiThaiSan, MaLoaiTcKhacs.ChiGoiThaiSan
                    dtgChiTietGoi.DataSource = value

                Case Else
                    dtgChiTiet.DataSource = value
            End Select

            ' Check state, total and ticket totals are recomputed after rebinding only in Edit
            ' mode and only for the ThuNhaThuoc and ChiNhaThuoc types.
            If AccessFlag = LrHelperCore.AccessFlags.Edit Then
                Select Case MaLoaiTcKhac
                    Case MaLoaiTcKhacs.ThuNhaThuoc, MaLoaiTcKhacs.ChiNhaThuoc
                        UpdateChkState()
                        UpdateTongTien()
                        UpdateDortalorPhieu()
                End Select
            End If

            ' Runs after every bind, including when Nothing is assigned.
            InitInterface()
        End Set
    End Property

    Protected ReadOnly Property DefaultViewDsPhieu As DataView
        Get
            Return If(SrcDsPhieu Is Nothing, Nothing, SrcDsPhieu.DefaultView)
        End Get
    End Property

    Protected ReadOnly Property DefaultViewChiTiet As DataView
        Get
            Return If(SrcChiTiet Is Nothing, Nothing, SrcChiTiet.DefaultView)
        End Get
    End Property

#End Region

    Protected ReadOnly Property DauPhieuMacDinh As String
        Get
            ' Prefix for new ticket numbers. For example, ChiGoiThaiSan gives "CS", while
            ' ThuBanHang falls to "TC" even though CfgSection gives it its own section.
            Select Case MaLoaiTcKhac
                Case MaLoaiTcKhacs.ThuNhaThuoc : Return "TN"
                Case MaLoaiTcKhacs.ThuKhac : Return "TK"
                Case MaLoaiTcKhacs.ChiKhac : Return "CK"
                Case MaLoaiTcKhacs.ChiNhaThuoc : Return "CN"
                Case MaLoaiTcKhacs.TamThuNhaThuoc : Return "TM"
                Case MaLoaiTcKhacs.ThuGoiThaiSan : Return "TS"
                Case MaLoaiTcKhacs.ChiGoiThaiSan : Return "CS"
                Case Else : Return "TC"
            End Select
        End Get
    End Property

    Protected ReadOnly Property CfgSection As String
        Get
            Select Case MaLoaiTcKhac
                Case MaLoaiTcKhacs.ThuNhaThuoc : Return "frmThuNhaThuoc"
                Case MaLoaiTcKhacs.ThuKhac : Return "frmThuKhac"
                Case MaLoaiTcKhacs.ThuBanHang : Return "frmThuBanHang"
                Case MaLoaiTcKhacs.ChiKhac : Return "frmChiKhac"
                Case MaLoaiTcKhacs.ChiNhaThuoc : Return "frmChiNhaThuoc"
                Case MaLoaiTcKhacs.TamThuNhaThuoc : Return "frmTamThuNhaThuoc"
                Case MaLoaiTcKhacs.ThuGoiThaiSan : Return "frmThuGoiThaiSan"
                Case MaLoaiTcKhacs.ChiGoiThaiSan : Return "frmChiGoiThaiSan"
                Case Else : Return "frmThuChiKhac"
            End Select
        End Get
    End Property

    Private ReadOnly Property QuyenCsThuGoiThaiSan As String
        Get
            Return Quyens.CsThuGoiThaiSan
        End Get
    End Property

    Private ReadOnly Property QuyenCsChiGoiThaiSan As String
        Get
            Return Quyens.CsChiGoiThaiSan
        End Get
    End Property

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Delegating keeps key handling overridable in derived forms through DoProcessCmdKey.
        Return DoProcessCmdKey(msg, keyData)
    End Function

#Region "ReLoad"
    Public Overloads Sub ReLoad()
        ' Each view mode reloads its own full data set; any other _viewMode reloads nothing.
        If _viewMode = Views.XemCpChuaThu Then
            ReLoad(Datas.TatCaXemPhieuChuaThu, True)
        ElseIf _viewMode = Views.LapPhieu Then
            ReLoad(Datas.TatCaLapPhieu, True)
        ElseIf _viewMode = Views.XemPhieu Then
            ReLoad(Datas.TatCaXemPhieu, True)
        End If
    End Sub

    Public Function NapPhieu(ByVal mathuchi As Integer, Optional ByRef msg As String = "") As Boolean
        ' The previous flag is saved, so the flag is set and cleared here only when the caller had
        ' not already raised it; an outer caller's True value survives this call.
        Dim flgIgnoreTmp As Boolean
        flgIgnoreTmp = _flgIgnore
        If Not flgIgnoreTmp Then _flgIgnore = True

        DoGetData(mathuchi, Datas.ThongTinChung _
                    Or Datas.NguonTien _
                    Or Datas.ChiTietPhieu _
                    , True, msg)

        If Not flgIgnoreTmp Then _flgIgnore = False

        ' Success means DoGetData left msg empty.
        Return IsNullOrEmpty(msg)
    End Function

#End Region

    Protected Overridable Function DoProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        ' Late binding through Object and reflection walks nested containers down to the innermost
        ' focused control, so later checks such as ctl Is txtSoPhieu compare against the real
        ' editor.
        Dim ctl As Object = ActiveControl
        Do While (ctl IsNot Nothing) AndAlso _
                (ctl.GetType.GetProperty("ActiveControl") IsNot Nothing)
            ctl = ctl.ActiveControl
        Loop

        ' Ctrl+Shift+R is tested before barcode handling and reloads the current view whatever has
        ' focus.
        If keyData = (Keys.Control + Keys.Shift + Keys.R) Then
            ReLoad()
            Return True
        End If

        Dim s As String
        ' A result of "-1" swallows the key; any other non-empty result is taken as a scanned
        ' code; an empty result lets the key continue.
        s = getMaKCBfromBarcode(keyData, sMakcbBarcode_)

        If s = "-1" Then
            Return True
        ElseIf s <> "" AndAlso s <> "-1" Then
            Console.WriteLine("Quét Barcode: " & s)

            ' The buffer is cleared once a code is complete, so the next scan starts fresh.
            sMakcbBarcode_ = ""

            ' Only ThuNhaThuoc acts on a scanned code, but the key is consumed for every type.
            If MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc Then
                ' In NewData mode the code is stored in _makcbThemPhieu and the add button is
                ' triggered; otherwise the code fills txtMaKCB and only the ticket details are
                ' reloaded.
                If AccessFlag = LrHelperCore.AccessFlags.NewData Then
                    _makcbThemPhieu = s
                    btnThem.PerformClick()
                Else
                    txtMaKCB.Text = s
                    ReLoad(Datas.ChiTietPhieu, True)
                End If
            End If
            Return True
        End If

        ' Ctrl+Shift+P does not match the Ctrl+P case below, so after enabling the print button it
        ' continues to the number and cursor helpers.
        If (keyData = (Keys.Control + Keys.Shift + Keys.P)) AndAlso bTaiKhoanPhanMem_ Then
            SetPropertySameValue("Enabled", True, btnInPhieu)
        Else
            Select Case keyData
                Case Keys.Enter, Keys.Escape
                    Dim e As New KeyEventArgs(keyData)
                    ' Enter or Escape in txtSoPhieu goes to its own KeyDown handler first; if that
                    ' handler sets Handled, Escape there does not close the form.
                    If ctl Is txtSoPhieu Then txtSoPhieu_KeyDown(txtSoPhieu, e)
                    If e.Handled Then Return True
            End Select
        End If


        Select Case keyData
            Case Keys.Control + Keys.N, Keys.F3
                btnThem.PerformClick()
                Return True

            Case Keys.Control + Keys.M, Keys.F4
                btnSua.PerformClick()
                Return True

            Case Keys.Control + Keys.S, Keys.F2
                ' Focus moves first so that the control being edited leaves and validates before
                ' the save runs.
                btnLuu.Focus()
                btnLuu.PerformClick()
                Return True

            Case Keys.F7
                ' The handler is called directly rather than through PerformClick, which in
                ' WinForms does nothing when the button cannot be selected.
                btnXoaDong_Click(btnXoaDong, New System.EventArgs)
                Return True

            Case Keys.F8, Keys.Control + Keys.Delete
                btnXoa.PerformClick()
                Return True

            Case Keys.Control + Keys.P, Keys.F9
                btnInPhieu.PerformClick()
                Return True

            Case Keys.Control + Keys.K
                ' Acts only with a debugger attached; there is no Return, so the key falls through
                ' to the helpers below.
                If System.Diagnostics.Debugger.IsAttached Then
                    ChiGoiThaiSan("38289_2508111519_001", Me, "")
                End If

            Case Keys.Escape
                ' In the ThuKhac and ChiKhac detail grid, Escape first undoes the current row's
                ' edits instead of closing the form.
                If MaLoaiTcKhac = MaLoaiTcKhacs.ThuKhac OrElse MaLoaiTcKhac = MaLoaiTcKhacs.ChiKhac Then
                    If dtgChiTietTcKhac.ContainsFocus AndAlso dtgChiTietTcKhac.CurrentCell IsNot Nothing Then

                        Dim dr As DataRow
                        dr = Nothing
                        ' The new-row placeholder has no bound DataRow, so dr stays Nothing and
                        ' Escape goes on to close the form.
                        If dtgChiTietTcKhac.CurrentRow.Index <> dtgChiTietTcKhac.NewRowIndex Then
                            dr = dtgChiTietTcKhac.CurrentRow.DataBoundItem.Row
                        End If

                        If dr IsNot Nothing AndAlso dr.RowState <> DataRowState.Unchanged Then

                            Dim flgIgnoreTmp As Boolean = _flgIgnore
                            If Not flgIgnoreTmp Then _flgIgnore = True

                            ' A Detached row has not been added to the table yet, so it is removed
                            ' from the grid; a row already in the table is rolled back with
                            ' RejectChanges instead.
                            If dr.RowState = DataRowState.Detached Then
                                dtgChiTietTcKhac.Rows.Remove(dtgChiTietTcKhac.CurrentRow)

                            Else
                                dr.RejectChanges()

                            End If

                            If Not flgIgnoreTmp Then _flgIgnore = False

                            Return True

                        End If
                    End If

                End If

                ' Reached when there is nothing to undo: an unchanged row, the new-row
                ' placeholder, or focus outside the grid.
                btnThoat.PerformClick()
                Return True

        End Select

        Const FLAG As Boolean = False
        ' Each NhapSo call covers one group of numeric inputs, and the first call that returns
        ' True consumes the key.
        If NhapSo(True, FLAG, FLAG, keyData, ctl, txtSoTien) Then Return True
        If NhapSo(True, FLAG, FLAG, keyData, ctl, txtTienBangSo, txtTienBnDua, txtTamThuTruoc) Then Return True

        If NhapSo(True, FLAG, FLAG, keyData, ctl, dtcSoTienGoi) Then Return True

        If MaLoaiTcKhac = MaLoaiTcKhacs.ThuKhac OrElse MaLoaiTcKhac = MaLoaiTcKhacs.ChiKhac Then
            ' Quantity and unit-price input, and cursor movement between the content and
            ' unit-price columns, apply only to the ThuKhac and ChiKhac types.
            If NhapSo(True, FLAG, FLAG, keyData, ctl, dtcSoLuongTcKhac, dtcDonGiaTcKhac) Then Return True
            If DiChuyenConTro(keyData, ctl, True, dtcNoiDungTcKhac.Name, dtcDonGiaTcKhac.Name, Nothing, False, True) Then Return True
        End If

        ' Generic cursor movement is tried last; if it does not consume the key, the base form
        ' handles it.
        If DiChuyenConTro(keyData, ctl, False, Nothing, Nothing, Nothing, False, True) Then Return True

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
End Class

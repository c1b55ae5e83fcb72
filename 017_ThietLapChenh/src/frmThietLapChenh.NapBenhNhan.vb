' Partial form that loads one MaKCB's status, administrative panel and cost rows, saves the
' result, and routes keyboard shortcuts. Setting MaKCB outside the designer calls NapBenhNhan,
' which reads only the status first, recalculates charges through ClsThanhToan.TinhTienBN while
' StInfo.DaThanhToan is false, then runs a full DoGetData and InitInterface. DoGetData is driven
' by Datas bit flags and exits through KetThuc on the first error, leaving msg set for the caller.
' Luu re-reads the status before saving and, after a save, switches to XEM_MOI and reloads.
' _bFlgIgnore and _bFlgCmdKey are shared flags that are set around nested work and cleared only by
' the caller that set them.
Imports LrControlsCore
Imports LrControls
Imports LrConnectDataCore
Imports LrHelperCore
Imports LrSystemCore
Imports LrSystemLib
Imports LrQuyenCore

Partial Public Class frmThietLapChenh

    Inherits System.Windows.Forms.Form

    Public Property AccessFlag As AccessFlags
        Get
            Return _AccessFlag
        End Get
        Protected Friend Set(ByVal value As AccessFlags)
            _AccessFlag = value
        End Set
    End Property

    Public ReadOnly Property DB As ConnectData
        Get
            Return duLieuLamViec_
        End Get
    End Property

    ''' <summary>
    ''' True only for XEM_MOI; SUA and every other flag count as editable.
    ''' </summary>
    Public ReadOnly Property IsViewMode As Boolean
        Get
            Return Me._AccessFlag = AccessFlags.XEM_MOI
        End Get
    End Property

    <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property MaKCB() As String
        Get
            Return _MaKCB
        End Get
        Set(ByVal value As String)
            ' The getter returns _MaKCB, which DoGetData writes only after a load with no error,
            ' so a failed load keeps the previous code.
            If Not Me.DesignMode Then Me.NapBenhNhan(value)
        End Set
    End Property

    Public ReadOnly Property StInfo As TrangThaiBN
        Get
            Return Me.uctHanhChinh.StInfo
        End Get
    End Property

    Public Shared ReadOnly Property QuyenCS As String
        Get
            Return Quyens.CsThietLapChenh
        End Get
    End Property

    Public ReadOnly Property KeyLuuVet As String
        Get
            ' Combines the form name with the current MaKCB, so each loaded code gets its own key.
            Return StrJoin(New String() {Me.Name, MaKCB}, "~", "{", "}")
        End Get
    End Property

    ''' <summary>
    ''' The getter reads dtgChiPhi's data source, while the setter binds grgNhom; both are fed the
    ''' same table by DoGetData.
    ''' </summary>
    Private Property SrcChiPhi() As DataTable
        Get
            Return Me.dtgChiPhi.DataSource
        End Get
        Set(ByVal value As DataTable)
            Me.grgNhom.DataSource = value
            If Me._lblCpBorderRight IsNot Nothing Then Me._lblCpBorderRight.Height = 1
        End Set
    End Property
    Private ReadOnly Property DefaultView() As DataView
        Get
            ' Returns Nothing until a cost table has been bound, so callers must check for it
            ' before filtering.
            Return If(Me.SrcChiPhi Is Nothing, Nothing, Me.SrcChiPhi.DefaultView)
        End Get
    End Property

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, keyData As System.Windows.Forms.Keys) As Boolean
        Return Me.DoProcessCmdKey(msg, keyData)
    End Function

    Public Function NapBenhNhan(ByVal maKCB As String) As Boolean
        Dim msg As String = ""
        Dim bWait As Boolean = IsWaitCursor()
        If Not bWait Then SetCursor(Cursors.WaitCursor)

        ' Remembers whether the flag was already set, so an outer caller's ignore state is not
        ' cleared by this load.
        Dim isIgnore As Boolean = Me._bFlgIgnore
        If Not isIgnore Then Me._bFlgIgnore = True
        ' Reads only the status first, so that StInfo.DaThanhToan is current before deciding
        ' whether to recalculate.
        Me.DoGetData(maKCB, Datas.TrangThaiBN, True, msg)
        If Not IsNullOrEmpty(msg) Then
        Else
            ' Recalculation is skipped for an empty code and for already paid records; its error
            ' is shown but does not fail the load.
            If Not IsNullOrEmpty(maKCB) AndAlso Not Me.StInfo.DaThanhToan Then
                Dim msgTt As String = ""
                Dim tbTt As DataTable = Nothing
                ClsThanhToan.TinhTienBN(maKCB, TinhTienBNOptions.GhiCapNhat, msgTt, tbTt)
                If Not IsNullOrEmpty(msgTt) Then Me.ErrorMessage(msgTt, "", False, True)
            End If
            ' Full load with the default Datas.TatCa, which also picks up the rows just rewritten
            ' by the recalculation.
            Me.DoGetData(maKCB, , True, msg)
            If Not IsNullOrEmpty(msg) Then
            End If
        End If
        If Not isIgnore Then Me._bFlgIgnore = False
        ' Runs on success and on failure, so controls always reflect the state left by whatever
        ' loaded.
        Me.InitInterface()
        If Not bWait Then SetCursor(Nothing)
        If Not IsNullOrEmpty(msg) Then Me.ErrorMessage(msg, "", True, True)
        ' True only when neither DoGetData call reported an error; a TinhTienBN message does not
        ' change the result.
        Return IsNullOrEmpty(msg)
    End Function
    Public Function ReLoad() As Boolean
        Return Me.ReLoad(Datas.TatCa)
    End Function
    Public Function Luu(Optional ByRef msg As String = "") As Boolean
        ' Refreshes the status from the database so the discharge check below uses current values,
        ' not those from form load.
        Me.DoGetData(Me.MaKCB, Datas.TrangThaiBN, True, msg)
        If Not IsNullOrEmpty(msg) Then
        Else
            ' Saving is blocked after DangKyRaVien unless bCpDcChiPhiSauRv is on and payment is
            ' not locked, or an admin has a temporary unlock before final closing. Example:
            ' DangKyRaVien True, bCpDcChiPhiSauRv True, DaKhoaThanhToan False makes the second
            ' term False, so the save proceeds.
            If Me.StInfo.DangKyRaVien AndAlso _
                Not (bCpDcChiPhiSauRv AndAlso Not Me.StInfo.DaKhoaThanhToan) AndAlso _
                Not (IsAdmin() AndAlso (Not Me.StInfo.DaChotThanhToan AndAlso Me.StInfo.MoKhoaTamThoi)) Then
                msg = "Bệnh nhân đã " & If(Me.StInfo.DaThanhToan, "thanh toán ra viện.", "đăng ký ra viện")
                Me.InitInterface()
            Else
                If Not Me.ValidateData(msg) Then
                ElseIf Not Me.DoSaveData(msg) Then
                Else
                    ' Switching to view mode before ReLoad means the form reopens read-only on
                    ' freshly loaded data.
                    Me.SetAccessFlag(AccessFlags.XEM_MOI)
                    Me.ReLoad()
                End If
            End If
        End If
        Return IsNullOrEmpty(msg)
    End Function

    Protected Overridable Function DoProcessCmdKey(ByRef msg As System.Windows.Forms.Message, keyData As System.Windows.Forms.Keys) As Boolean
        ' Set while uctHanhChinh handles a key, so a nested call back into this form returns False
        ' instead of recursing.
        If Me._bFlgCmdKey Then Return False
        Dim act As Object = Me.ActiveControl
        ' Walks down nested containers to the innermost focused control, which DiChuyenConTro uses
        ' for cursor movement.
        Do While act IsNot Nothing AndAlso act.GetType().GetProperty("ActiveControl") IsNot Nothing
            act = act.ActiveControl
        Loop

        If keyData = (Keys.R Or Keys.Control Or Keys.Shift) Then
            Me.ReLoad()
            Return True

        ElseIf keyData = Keys.F11 Then
            Using fDt As New frmDichThuat(Me, "")
                If fDt.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' Applies translation only when the dialog is confirmed with OK; the dialog is
                    ' disposed either way.
                    CuaSo.Dich(Me, "")
                End If
            End Using
            Return True

        Else
            Dim bFlgCmdKey As Boolean = Me._bFlgCmdKey
            If Not bFlgCmdKey Then Me._bFlgCmdKey = True
            ' The administrative panel gets first chance at every key other than the two above; if
            ' it handles one, the form's shortcuts are skipped.
            If Me.uctHanhChinh.DoProcessCmdKey(msg, keyData) Then
                If Not bFlgCmdKey Then Me._bFlgCmdKey = False
                Return True
            End If
            If Not bFlgCmdKey Then Me._bFlgCmdKey = False

            ' Only enables the print button and does not return, so Ctrl+Shift+P still falls
            ' through to cursor movement and the base handler.
            If keyData = (Keys.Control Or Keys.Shift Or Keys.P) AndAlso bTaiKhoanPhanMem_ Then
                SetPropertySameValue("Enabled", True, Me.btnInPhieu)
            ElseIf keyData = (Keys.Control Or Keys.F) Then
                Me.btnLoc.PerformClick()
                Return True
            ElseIf keyData = Keys.Escape Then
                Me.btnThoat.PerformClick()
                Return True
            ElseIf keyData = (Keys.Control Or Keys.S) OrElse keyData = Keys.F2 Then
                Me.btnLuu.PerformClick()
                Return True
            ElseIf keyData = (Keys.Control Or Keys.Delete) OrElse keyData = Keys.F8 Then
                Me.btnXoa.PerformClick()
                Return True
            ElseIf keyData = (Keys.Control Or Keys.P) OrElse keyData = Keys.F9 Then
                Me.btnInPhieu.PerformClick()
                Return True
            End If
            Dim isXuLy As Boolean = False
            ' Keys not mapped above go to cursor navigation first and reach the base form handler
            ' only if that returns False.
            Return DiChuyenConTro(keyData, act, False, Nothing, Nothing, Nothing, isXuLy, True) OrElse MyBase.ProcessCmdKey(msg, keyData)
        End If
    End Function

    Private Sub DoGetData(ByVal maKCB As String, Optional ByVal data As Datas = Datas.TatCa, Optional ByVal show As Boolean = True, Optional ByRef msg As String = "")
        Dim bWait As Boolean = IsWaitCursor()
        If Not bWait Then SetCursor(Cursors.WaitCursor)
        ' Clears any message passed in, so a non-empty msg afterwards always comes from this call.
        msg = ""

        If IsSetBitOf(Datas.ChiPhiBN, data) Then
            Dim tbK As DataTable = Me.DB.LayBangTheoTen(TbNames.DmKK, msg, "maloaikk = " & IntVal(MaLoaiKKs.Khoa), False, True, "", "")
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh muc khoa: " & msg
                GoTo KetThuc
            End If
            ' Each filter list keeps its selection across reloads by saving SelectedString before
            ' rebinding, and falls back to selecting everything when nothing is left selected.
            Dim str As String = Me.mtsKhoa.SelectedString
            Me.mtsKhoa.DataSource = tbK
            Me.mtsKhoa.SelectedString = str
            If Me.mtsKhoa.IsUnSelectedAll Then Me.mtsKhoa.SelectAll()

            Dim tbPhong As DataTable = Me.DB.StoredToDatatable("spgetdmphong", msg)
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục phòng: " & msg
                GoTo KetThuc
            End If
            str = Me.mtsPhong.SelectedString
            Me.mtsPhong.DataSource = tbPhong
            Me.mtsPhong.SelectedString = str
            If Me.mtsPhong.IsUnSelectedAll Then Me.mtsPhong.SelectAll()


            Dim tbDonEvrofen As DataTable = Me.DB.StoredToDatatable("spgetdmdonnguyen", msg)
            ' The flag is True only when the lookup loads without error and returns at least one
            ' row.
            Me._bFlgSdDonEvrofen = IsNullOrEmpty(msg) AndAlso tbDonEvrofen IsNot Nothing AndAlso tbDonEvrofen.Rows.Count > 0
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục đơn nguyên: " & msg
                GoTo KetThuc
            End If
            str = Me.mtsDonEvrofen.SelectedString
            Me.mtsDonEvrofen.DataSource = tbDonEvrofen
            Me.mtsDonEvrofen.SelectedString = str
            If Me.mtsDonEvrofen.IsUnSelectedAll Then Me.mtsDonEvrofen.SelectAll()


            Dim tbKhoan As DataTable = Me.DB.LayBangTheoTen(TbNames.DmKhoan, msg, "", False, True, "", "")
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục khoản: " & msg
                GoTo KetThuc
            End If
            str = Me.mtsKhoan.SelectedString
            Me.mtsKhoan.DataSource = tbKhoan
            Me.mtsKhoan.SelectedString = str
            If Me.mtsKhoan.IsUnSelectedAll Then Me.mtsKhoan.SelectAll()

            Dim tbLdv As DataTable = Me.DB.LayBangTheoTen(TbNames.DmLoaiDichVu, msg, "", False, True, "", "")
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục loại dịch vụ: " & msg
                GoTo KetThuc
            End If
            str = Me.mtsLoaiDichVu.SelectedString
            Me.mtsLoaiDichVu.DataSource = tbLdv
            Me.mtsLoaiDichVu.SelectedString = str
            If Me.mtsLoaiDichVu.IsUnSelectedAll Then Me.mtsLoaiDichVu.SelectAll()
        End If

        If (data And Datas.TrangThaiBN) <> 0 Then
            ' SetMaKCB may normalise the code, so the value it stores replaces the argument for
            ' the later loads.
            Me.StInfo.SetMaKCB(maKCB, LayTrangThaiBNOptions.Tất_cả, msg)
            If Not IsNullOrEmpty(msg) Then GoTo KetThuc
            maKCB = Me.StInfo.MaKCB
            Me.AccessFlag = AccessFlags.SUA
        End If

        If (data And Datas.ThongTinHC) <> 0 Then
            If Not Me.uctHanhChinh.NapBenhNhan(maKCB) Then GoTo KetThuc
        End If

        If (data And Datas.ChiPhiBN) <> 0 Then
            Dim curCell As New DataGridViewCellEventArgs(If(Me.dtgChiPhi.CurrentCell Is Nothing, -1, Me.dtgChiPhi.CurrentCell.ColumnIndex), If(Me.dtgChiPhi.CurrentCell Is Nothing, -1, Me.dtgChiPhi.CurrentCell.RowIndex))
            Me._tbChiPhiBN = duLieuLamViec_.StoredToDatatable("spgetchiphibn", msg, "makcb", SqlDbType.NVarChar, maKCB)
            If Not IsNullOrEmpty(msg) OrElse Me._tbChiPhiBN Is Nothing Then
                msg = "Lỗi khi nạp chi phí của bệnh nhân: " & IsNullOrEmpty(msg, "Dữ liệu Nothing.")
                GoTo KetThuc
            End If
            ' Distinct mathanhtoan, sophieu and ngay triples from the cost rows become the list of
            ' vouchers.
            Me._tbDsPhieu = If(Me._tbChiPhiBN IsNot Nothing, New DataView(Me._tbChiPhiBN).ToTable(True, "mathanhtoan", "sophieu", "ngay"), Nothing)
            Dim dcTlChenh As New DataColumn("stcochenh", GetType(Boolean))
            dcTlChenh.DefaultValue = False
            Me._tbChiPhiBN.Columns.Add(dcTlChenh)
            dcTlChenh = New DataColumn("stkhongchenh", GetType(Boolean))
            dcTlChenh.DefaultValue = False
            Me._tbChiPhiBN.Columns.Add(dcTlChenh)
            dcTlChenh = New DataColumn("stchenhtheodm", GetType(Boolean))
            dcTlChenh.DefaultValue = False
            Me._tbChiPhiBN.Columns.Add(dcTlChenh)
            ' Each row gets exactly one of the three display flags from tlcochenh: DBNull sets
            ' stchenhtheodm; True sets stcochenh; False sets stkhongchenh. Example: tlcochenh
            ' False gives stcochenh False, stkhongchenh True, stchenhtheodm False.
            For Each rw As DataRow In Me._tbChiPhiBN.Rows
                If IsDBNull(rw("tlcochenh")) Then
                    rw("stcochenh") = False
                    rw("stkhongchenh") = False
                    rw("stchenhtheodm") = True
                Else
                    rw("stcochenh") = rw("tlcochenh")
                    rw("stkhongchenh") = Not CBool(rw("tlcochenh"))
                    rw("stchenhtheodm") = False
                End If
            Next
            Me.SrcChiPhi = Me._tbChiPhiBN
            ' Captures the voucher selected before rebinding, treating an empty selection as 0.
            Dim sp As Integer = IsNullOrEmpty(Me.txtSoPhieu.SelectedValue, 0)
            If Me._tbDsPhieu IsNot Nothing Then
                Me._tbDsPhieu.Columns.Add(New DataColumn("txtsophieu", GetType(String)))
                For Each rw As DataRow In Me._tbDsPhieu.Rows
                    ' Display text is the voucher number followed by ngay in dd/MM/yyyy inside
                    ' brackets.
                    rw("txtsophieu") = rw("sophieu").ToString() & " (" & CDate(rw("ngay")).ToString("dd/MM/yyyy") & ")"
                Next
            End If
            ' A row with mathanhtoan 0 is put at the top of the list to stand for all vouchers.
            Dim row As DataRow = Me._tbDsPhieu.NewRow()
            row("mathanhtoan") = 0
            row("sophieu") = "Xem tất cả"
            row("txtsophieu") = "Xem tất cả"
            Me._tbDsPhieu.Rows.InsertAt(row, 0)
            Me.txtSoPhieu.DataSource = Me._tbDsPhieu
            Me.txtSoPhieu.SelectedValue = sp
            Dim spStr As String = IsNullOrEmpty(Me.txtSoPhieu.SelectedValue, "")
            Dim spInt As Integer = 0
            ' If the earlier voucher is gone after reload and the selected value is not an
            ' integer, the list falls back to 0, the all-vouchers row.
            If Not Integer.TryParse(spStr, spInt) Then Me.txtSoPhieu.SelectedValue = 0
        End If
        ' Reached only when every requested step succeeded, since each error jumps past this to
        ' KetThuc.
        Me._MaKCB = maKCB
        sMakcbLink = Me._MaKCB
KetThuc:
        ' The cursor is reset only if this call set it, so a wait cursor owned by the caller is
        ' left in place.
        If Not bWait Then SetCursor(Cursors.Default)
    End Sub

End Class

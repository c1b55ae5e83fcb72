' Shows the packaging-return vouchers of one patient encounter and switches the form between a
' browsing mode and an add mode. When the patient header control reports a new encounter,
' assigning makcbID stores the code and reloads the voucher list. The voucher panel is then filled
' from the first returned row, or cleared along with the detail grid when there are none. btnThem
' checks for a loaded encounter and the add permission, then enters add mode through AnHien and
' loads an empty detail set for the selected department. LuuHien puts the buttons and grids back
' to browsing mode. ProcessCmdKey maps function keys onto these buttons and reads rowEdit and
' TrangThaiThemSua to decide how far Escape unwinds.
Partial Public Class frmTraVoThuoc
    Inherits System.Windows.Forms.Form

#Region "Properties"
    Public Property makkID() As Object
        Get
            Return makk
        End Get
        Set(ByVal value As Object)
            makk = value
        End Set
    End Property

    ''' <summary>
    ''' Setmakcb loads data
    ''' </summary>
    ''' <value>Truyen cai gi vo makcb thi get ra se bang vay</value>
    ''' <returns>Makcb ma truyen</returns>
    Public Property makcbID() As Object
        Get
            Return makcb
        End Get
        Set(ByVal value As Object)
            makcb = value
            ' The setter has a side effect: every assignment queries the database again, even when
            ' the same code is assigned twice. The Object value is converted to the String
            ' parameter on the call.
            loadTraLaiVothuoc(makcb)
        End Set
    End Property

#End Region

#Region "Overrides"

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim activeCtrl = LrSystemCore.ModLinhCom.GetActiveControl(Me)
        ' Escape unwinds one level per press. The first press discards pending detail edits when
        ' rowEdit is set. Otherwise, when TrangThaiThemSua is 0 or higher, it leaves add/edit mode
        ' and reloads the patient. Only when neither applies does it close the form.
        Select Case keyData
            Case Keys.Escape
                If rowEdit Then
                    dtTraLaiCT.RejectChanges()
                    rowEdit = False
                    Return True
                End If
                If TrangThaiThemSua > -1 Then
                    TrangThaiThemSua = -1
                    LuuHien()
                    Uc_HanhChinh.NapBenhNhan(makcb, 0, 0)
                    Return True
                End If
                LuuHien()
                Me.Close()
                Return True
            Case Keys.F1
            Case Keys.F2
                btnLuu.PerformClick()
            Case Keys.F3
                ' When state 1 is active, focus is moved to btnThem before the click, and the key
                ' is consumed so it is not processed further.
                If TrangThaiThemSua = 1 Then
                    Me.ActiveControl = btnThem
                    btnThem.PerformClick()
                    Return True
                End If
                btnThem.PerformClick()
            Case Keys.F4
                btnSua.PerformClick()
            Case Keys.F5
                Uc_HanhChinh.txtMaKCB.Focus()
                Uc_HanhChinh.txtMaKCB.SelectAll()
            Case Keys.F6
            Case Keys.F7
            Case Keys.F8
                btnXoa.PerformClick()
            Case Keys.F9
                InTraVo.PerformClick()
            Case Keys.F11
                Using frm As New LrSystemCore.frmDichThuat(Me, "")
                    If frm.ShowDialog(Me) = DialogResult.OK Then
                        LrSystemCore.CuaSo.Dich(Me, "")
                    End If
                End Using
                Return True
            ' Keys.F12 Or Keys.Control combines the flags, so this case matches Ctrl+F12 and not
            ' plain F12. It passes the layout of whichever grid has focus to LayThongTinLuoi.
            Case Keys.F12 Or Keys.Control
                If Me.ActiveControl Is dtgChuaDuyet Then
                    LrHelperCore.ModQuavoVia.LayThongTinLuoi(Me.Name, dtgChuaDuyet)
                ElseIf Me.ActiveControl Is dtgDaDuyet Then
                    LrHelperCore.ModQuavoVia.LayThongTinLuoi(Me.Name, dtgDaDuyet)
                ElseIf Me.ActiveControl Is dtgChiTietTra Then
                    LrHelperCore.ModQuavoVia.LayThongTinLuoi(Me.Name, dtgChiTietTra)
                ElseIf Me.ActiveControl Is dtgTraLai Then
                    LrHelperCore.ModQuavoVia.LayThongTinLuoi(Me.Name, dtgTraLai)
                End If
            Case Keys.F10

        End Select
        ' A key the numeric-input helper reports as handled, for the soluong and tralai columns,
        ' is consumed here before cursor movement is tried.
        If LrSystemCore.ModKeyEvent.NhapSo(True, False, False, keyData, Me.ActiveControl, soluong.Name, tralai.Name) Then
            Return True
        End If
        ' AndAlso short-circuits, so DiChuyenConTro is never called while txtSoPhieu has focus.
        ' That key then falls through to the base handler.
        Dim r = Me.ActiveControl IsNot txtSoPhieu AndAlso LrSystemCore.ModDiChuyenConTro.DiChuyenConTro(keyData, Me.ActiveControl, False, Nothing, Nothing, Nothing, False, True)

        If r Then Return True
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

#End Region

#Region "Private Sub,Function"
    Private Sub loadTraLaiVothuoc(ByVal makcb As String)

        Dim msg As String = ""
        dtTraLaiVoThuoc = LrSystemCore.ModConnectData.duLieuLamViec_.StoredToDatatable("getDStralaivothuoc", msg, "makcb", SqlDbType.NVarChar, makcb)
        dtgTraLai.AutoGenerateColumns = False
        dtgTraLai.DataSource = dtTraLaiVoThuoc

        ' When the query returns Nothing, neither branch runs, and the panel keeps whatever it
        ' showed for the previous encounter.
        If dtTraLaiVoThuoc IsNot Nothing AndAlso dtTraLaiVoThuoc.Rows.Count = 0 Then
            txtSoPhieu.Text = ""
            txtNgayGio.Text = ""
            txtNguoiTra.LrGiaTri(False) = ""
            txtLyDo.Text = ""
            dtgChiTietTra.DataSource = Nothing
        ElseIf dtTraLaiVoThuoc IsNot Nothing AndAlso dtTraLaiVoThuoc.Rows.Count > 0 Then
            ' Only the first row feeds the voucher fields in PanelPhieu, even when the encounter
            ' has several vouchers.
            LrHelperCore.modEvvaliaHel.sSetText(dtTraLaiVoThuoc.Rows(0), True, PanelPhieu)
        End If
    End Sub
    Private Sub loadChiTietThem(ByVal matralaivothuoc_ As Integer, ByVal makcb_ As String, ByVal makk_ As Integer)
        Dim msg As String = ""
        ' The makkxuat department list is bound before the detail rows so their department codes
        ' can be shown by name. loadChiTiet and loadChiTiets follow the same steps and differ only
        ' in the stored procedure they call.
        loadKho()
        dtTraLaiCT = LrSystemCore.ModConnectData.duLieuLamViec_.StoredToDatatable("getSuaThuoctralaivothuocVoThuocThem", msg, "matralaivothuoc", SqlDbType.Int, matralaivothuoc_, "makcb", SqlDbType.NVarChar, makcb_, "makk", SqlDbType.Int, makk_)
        dtgChiTietTra.AutoGenerateColumns = False
        dtgChiTietTra.DataSource = dtTraLaiCT


    End Sub
    Private Sub loadChiTiet(ByVal matralaivothuoc_ As Integer, ByVal makcb_ As String, ByVal makk_ As Integer)
        Dim msg As String = ""
        loadKho()
        dtTraLaiCT = LrSystemCore.ModConnectData.duLieuLamViec_.StoredToDatatable("getThuoctralaivothuoc", msg, "matralaivothuoc", SqlDbType.Int, matralaivothuoc_, "makcb", SqlDbType.NVarChar, makcb_, "makk", SqlDbType.Int, makk_)
        dtgChiTietTra.AutoGenerateColumns = False
        dtgChiTietTra.DataSource = dtTraLaiCT


    End Sub
    Private Sub loadChiTiets(ByVal matralaivothuoc_ As Integer, ByVal makcb_ As String, ByVal makk_ As Integer)
        Dim msg As String = ""
        loadKho()
        dtTraLaiCT = LrSystemCore.ModConnectData.duLieuLamViec_.StoredToDatatable("getSuaThuocTraLaiVoThuoc", msg, "matralaivothuoc", SqlDbType.Int, matralaivothuoc_, "makcb", SqlDbType.NVarChar, makcb_, "makk", SqlDbType.Int, makk_)
        dtgChiTietTra.AutoGenerateColumns = False
        dtgChiTietTra.DataSource = dtTraLaiCT
    End Sub
    Private Sub loadKho()
        ' msg here is the form-level field, since no local is declared in this method.
        Dim dt0 As DataTable = LrSystemCore.ModConnectData.duLieuLamViec_.StoredToDatatable("getdmkk", msg)
        makkxuat.DataSource = dt0
        makkxuat.ValueMember = "makk"
        makkxuat.DisplayMember = "tenkk"

    End Sub
#End Region

    Private Sub btnThoat_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnThoat.Click
        Me.Close()
    End Sub

    Private Sub InTraVo_PrintParamNeeded(ByVal sender As Object, ByVal e As LrHelperCore.PrintParamNeededEventArgs) Handles InTraVo.PrintParamNeeded
        ' Clearing first means the report receives exactly these two parameters. After btnThem,
        ' matralaivothuocID is 0.
        e.Params.Clear()
        e.Params.TrySetValue("matralaivothuoc", matralaivothuocID, True)
        e.Params.TrySetValue("makcb", makcbID, True)
    End Sub

    Private Sub frmTraVoThuoc_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        btnLuu.Enabled = False
        LrSystemCore.ModDongBoLuoi.DongBoLuoi(dtgTraLai, dtgChiTietTra)
        dtgChiTietTra.MultiSelect = True
        cbbKhoa.SelectedValue = LrSystemCore.ModSystem.sMakkWorking
        ' Only departments of type 2 are offered in cbbKhoa.
        Dim dt As DataTable = LrSystemCore.ModConnectData.duLieuLamViec_.StoredToDatatable("spgetdmkk", msg, "maloaikk", SqlDbType.Int, 2)
        cbbKhoa.DataSource = dt
        cbbKhoa.ValueMember = "makk"
        cbbKhoa.DisplayMember = "tenkk"
        ' This assignment happens after binding, so it can match a list item. An empty
        ' working-department code selects value 0 instead.
        cbbKhoa.SelectedValue = If(LrSystemCore.ModSystem.sMakkWorking = "", 0, LrSystemCore.ModSystem.sMakkWorking)
        loadKho()
        LrSystemCore.ModDongBoLuoi.DongBoLuoi(dtgChuaDuyet, dtgDaDuyet)
        LrHelperCore.ModQuavoVia.SetThongTinLuoi(Name, dtgDaDuyet, grgDSDaDuyet)
        LrHelperCore.ModQuavoVia.SetThongTinLuoi(Name, dtgChiTietTra, GridGrouperChiTiet)
        LrHelperCore.ModQuavoVia.SetThongTinLuoi(Name, dtgTraLai, Nothing)

        ' The patient is loaded only after all grids and lists are configured, so any data it
        ' triggers lands in prepared controls.
        Uc_HanhChinh.NapBenhNhan(LrSystemCore.ModSystem.sMakcbLink, 0, 0)
        LrSystemCore.CuaSo.Dich(Me, "")
    End Sub

    Private Sub Uc_HanhChinh_KhoaChanged(ByVal sender As Object, ByVal e As LrHelperCore.uc_HanhChinh.KhoaChangedEventArgs) Handles Uc_HanhChinh.KhoaChanged
        ' Keeps makkID and the cbbKhoa selection equal to the department carried by the header's
        ' record.
        makkID = e.BanGhi("makk")
        cbbKhoa.SelectedValue = makkID
    End Sub

#Region "an hien"
    Private Sub AnHien()
        ' Add mode leaves only Save enabled. It makes the list panel read-only, disables the
        ' voucher grid, makes the detail grid editable and stamps the time with the current
        ' moment.
        btnLuu.Enabled = True
        btnThem.Enabled = False
        btnSua.Enabled = False
        btnXoa.Enabled = False
        InTraVo.Enabled = False
        LrHelperCore.ModQuavoVia.SetReadOnlyCtrl(PanelDS, True, "")
        LrHelperCore.ModQuavoVia.lockGrid(dtgChiTietTra)
        txtNgayGio.Value = LrHelperCore.ModLinhHel.Now(Nothing)
        dtgTraLai.Enabled = False
        tongtra.ReadOnly = True
        dtgChiTietTra.ReadOnly = False
    End Sub
    Private Sub LuuHien()
        ' Reverses AnHien. The detail grid becomes read-only and cannot gain new rows, the voucher
        ' panel is editable again except for the voucher number, and cbbKhoa is re-enabled.
        btnLuu.Enabled = False
        btnThem.Enabled = True
        btnSua.Enabled = True
        btnXoa.Enabled = True
        InTraVo.Enabled = True
        LrHelperCore.ModQuavoVia.nolockGrid(dtgChiTietTra)
        dtgChiTietTra.AllowUserToAddRows = False
        LrHelperCore.ModQuavoVia.SetReadOnlyCtrl(PanelPhieu, False, "")
        txtSoPhieu.ReadOnly = True
        dtgTraLai.Enabled = True
        dtgChiTietTra.ReadOnly = True
        cbbKhoa.Enabled = True
    End Sub

#Region "Them, Sua , Xoa , Luu"
    ''' <summary>
    ''' Btn them cua phan chi tiet se xu ly day, va ket quea hien thi trong grid
    ''' </summary>
    Private Sub btnThem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnThem.Click
        ' An empty encounter code stops the action with message 90539 before the permission check
        ' is made.
        If Uc_HanhChinh.txtMaKCB.Text = "" Then
            LrSystemCore.ThongBao.Hien(90539, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            Exit Sub
        End If
        If LrSystemCore.Linh_ModPhanQuyen.CheckQuyen(LrSystemCore.LoaiQuyen.Kho_DuocPham, LrSystemCore.Quyens.TraLaiVo, LrSystemCore.ChucNang.Them, "", True, "", "", True) = False Then Exit Sub
        AnHien()
        ' Value 0 marks add mode. Escape treats any value above -1 as an active edit.
        TrangThaiThemSua = 0
        LrHelperCore.ModQuavoVia.SetReadOnlyCtrl(PanelPhieu, False, "")
        txtSoPhieu.Text = ""
        txtNguoiNhan.LrGiaTri(False) = ""
        txtNguoiTra.LrGiaTri(False) = If(LrSystemCore.ModGiapSys.IsNullOrEmpty(LrSystemCore.ModSystem.iNguoiDungID_), "", LrSystemCore.ModSystem.iNguoiDungID_)
        txtLyDo.Text = " "
        ' Voucher id 0 identifies a new voucher. It is passed both to printing and to the detail
        ' query below.
        matralaivothuocID = 0
        txtSoPhieu.ReadOnly = True
        txtNgayGio.Focus()
        daDuyet = False
        ' The selected department's value is converted to the Integer makk parameter.
        loadChiTietThem(0, makcb, cbbKhoa.SelectedValue)
        cbbKhoa.Enabled = True
    End Sub

#End Region

#End Region
    Private Sub Uc_HanhChinh_MaKcbChanged(ByVal sender As Object, ByVal e As LrHelperCore.uc_HanhChinh.MaKcbChangedEventArgs) Handles Uc_HanhChinh.MaKcbChanged
        ' Assigning through the property, not the field, is what reloads the voucher list for the
        ' new encounter.
        makcbID = e.BanGhi("makcb")

    End Sub

End Class

' Handles returning paid services for one visit code. Setting maKCB_ID loads that visit's return
' slips into dtgTraLai. Entering a slip row stores it in oDrDortalorPhieu_ and fills the header
' fields and the detail lines in dtgChiTietTra. TrangThaiThemSua tracks the mode: btnThem sets 0
' (adding), btnSua sets 1 (editing), and Escape sets it back to -1 (browsing). ProcessCmdKey maps
' function keys onto the same buttons. checkTraLaiDichVu asks stored procedures whether the marked
' lines already have payouts or services not yet performed.
#Region " Import "
Imports System.Drawing.Printing
Imports System.Linq.Expressions

Imports LrConnectData
Imports LrPhieuKham
Imports LrEnums

Imports CommonComponents
Imports LrQuyen
Imports LrSystemCore
Imports LrComponents
Imports System.Linq
Imports LrHelperCore
Imports LrHelpersKySo
Imports LrThietLap


#End Region

Partial Public Class frmTraLaiDichVu
    Inherits System.Windows.Forms.Form

#Region " Khai Bao "

    Private WithEvents txtDGV_ As TextBox

#End Region

#Region ""
    ''' <summary>
    ''' Returning True consumes the key. Branches that do not return (F2, F4, F5, F8, F9, F12 and
    ''' the empty ones) fall through to NhapSo and then to the base handler.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        Dim clickSource As Object = ModLinhCom.GetActiveControl(Me)
        Select Case keyData
            Case Keys.Enter

                ' While rowEdit is set, Enter is reported as unhandled, so none of this form's key
                ' handling runs.
                If rowEdit Then Return False
                ' During cell editing the active control is the grid's editing control, whose
                ' parent is the editing panel, whose parent is the grid itself.
                If Me.ActiveControl.Parent.Parent Is dtgChiTietTra Then
                    If dtgChiTietTra.CurrentCell.ColumnIndex = dtgChiTietTra.Columns("dgvctralai").Index Then
                        Dim soLuongIndex = If(dtgChiTietTra.CurrentRow Is Nothing, 0, dtgChiTietTra.CurrentRow.Index)
                        ' Finds the first row below the current one with a positive amount in
                        ' dgvctthanhtoan or dgvctthanhtoanbh. For example, if the current row is
                        ' 2, row 3 has zeros and row 4 has a payment, row 4 is chosen. Rows with
                        ' nothing paid are skipped.
                        Dim ctrRow = dtgChiTietTra.Rows.Cast(Of DataGridViewRow).ToList.Where(Function(r) r.Index > soLuongIndex And (r.Cells("dgvctthanhtoan").Value > 0 Or r.Cells("dgvctthanhtoanbh").Value > 0)).OrderBy(Function(r) r.Index).FirstOrDefault

                        If ctrRow IsNot Nothing Then
                            If Not IsNothing(ctrRow.Cells(dtgChiTietTra.Columns("dgvctralai").Index - 1)) Then
                                ' Puts the current cell one column left of dgvctralai in that row,
                                ' before DiChuyenConTro handles the Enter.
                                dtgChiTietTra.CurrentCell = ctrRow.Cells(dtgChiTietTra.Columns("dgvctralai").Index - 1)

                            End If
                        End If
                    End If

                End If
                ' If DiChuyenConTro returns True, the key is consumed. A text or date control that
                ' is now active gets its contents selected so typing replaces them.
                If DiChuyenConTro(keyData, Me.ActiveControl, False, Nothing, Nothing, Nothing, False, True) Then
                    If TypeOf Me.ActiveControl Is TextBox OrElse TypeOf Me.ActiveControl Is LrTextBox OrElse TypeOf Me.ActiveControl Is uc_NgayGio Then
                        CObj(Me.ActiveControl).SelectAll()
                    End If
                    Return True
                End If

            ' Arrow keys, F1, F6 and F7 have empty branches and reach NhapSo and the base handler
            ' unchanged.
            Case Keys.Right


            Case Keys.Left


            Case Keys.Up
            Case Keys.Down

            Case Keys.Escape
                ' While adding or editing, Escape cancels instead of closing. The mode is reset
                ' and the buttons restored. RefreshEdit then EndEdit drops the uncommitted cell
                ' value. The patient header is reloaded for smakcb.
                If TrangThaiThemSua > -1 Then
                    TrangThaiThemSua = -1
                    LuuHien()
                    dtgChiTietTra.RefreshEdit()
                    dtgChiTietTra.EndEdit()
                    Uc_HanhChinh.NapBenhNhan(smakcb, 0, 0)
                    Return True
                End If
                Me.Close()
                Return True

            Case Keys.F1


            Case Keys.F2
                btnLuu.PerformClick()


            Case Keys.F3
                ' When F3 is pressed while editing, focus moves to btnThem first so any pending
                ' edit leaves its control before the click. The key is then consumed.
                If TrangThaiThemSua = 1 Then
                    Me.ActiveControl = Me.btnThem
                    btnThem.PerformClick()
                    Return True
                Else

                    btnThem.PerformClick()
                End If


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
                btnIn.PerformClick()


            Case Keys.F11
                ' The dialog is disposed whatever its result. CuaSo.Dich is applied to the form
                ' only on OK.
                Dim frm As New frmDichThuat(Me, "")
                If frm.ShowDialog(Me) = DialogResult.OK Then
                    CuaSo.Dich(Me, "")
                End If
                frm.Dispose()
                Return True
            Case Keys.F12
                ' The format key joins form and grid names, for example
                ' "frmTraLaiDichVu_dtgChiTietTra". Columns use the "dgvc" prefix.
                Call ModHieuCom.CapNhatDinhDang(dtgChiTietTra, dtTraLaiCT, Me.Name & "_" & dtgChiTietTra.Name, sDinhDangCTPhieu_, 0, "dgvc", True)


        End Select
        ' Every key not consumed above reaches NhapSo, with dgvctralai as the listed column. A
        ' True result consumes the key.
        If NhapSo(True, False, False, keyData, Me.ActiveControl, {"dgvctralai"}) Then
            Return True
        End If


        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function


#End Region

#Region "sub loadTraLai"
#End Region

#Region "Thuoc tinh"
    ''' <summary>
    ''' Assigning the property always reloads the slip list, even when the value is unchanged.
    ''' </summary>
    Public Property maKCB_ID As String
        Get
            Return smakcb
        End Get
        Set(value As String)
            smakcb = value
            loadTraLaiDV(smakcb)
        End Set
    End Property

#End Region

#Region " loadTraLai "
    Private Sub loadTraLaiDV(makcb As String)
        ' bDangNap stays True from the query until the grid is bound.
        bDangNap = True

        If dtTraLai IsNot Nothing AndAlso dtTraLai.Rows.Count > 0 Then
            dtTraLai.Clear()
        End If

        ' The ladichvu flag comes from DichVu, so the same procedure serves other return types.
        dtTraLai = duLieuLamViec_.StoredToDatatable("getDStralai", msg, "makcb", SqlDbType.NVarChar, makcb, "ladichvu", SqlDbType.Bit, DichVu)

        ' A failed query shows the error, but the method still goes on to bind the grid.
        If IsNothing(dtTraLai) = True Then
            ThongBao.Hien(71400, msg)
        End If

        dtgTraLai.AutoGenerateColumns = False
        dtgTraLai.DataSource = dtTraLai
        bDangNap = False
        ' With no slips, the header is cleared and oDrDortalorPhieu_ is set to Nothing, so Edit
        ' refuses until a slip is chosen.
        If dtTraLai IsNot Nothing AndAlso dtTraLai.Rows.Count = 0 Then
            txtSoPhieu.Text = ""
            ucdatengay.Text = ""
            txtNguoiNhan.LrGiaTri(False) = ""
            txtNguoiTra.LrGiaTri(False) = ""
            txtLyDo.Text = ""
            loadChiTiet(-1, smakcb, -1)
            oDrDortalorPhieu_ = Nothing
        Else
            ' The RowEnter handler is called directly so the header and lines follow the row the
            ' grid settles on after binding.
            If (IsNothing(dtgTraLai.CurrentCell) = False) Then
                dtgTraLai_RowEnter(dtgTraLai, New DataGridViewCellEventArgs(dtgTraLai.CurrentCell.ColumnIndex, dtgTraLai.CurrentCell.RowIndex))
            End If
        End If


    End Sub

    Private Sub loadChiTiet(matralai_ As Integer, makcb_ As String, makk_ As Integer, Optional bsua_them_ As Boolean = False)
        ' Callers pass -1 to show no slip and 0 for a new slip. When sua_them is True, lines are
        ' fetched for editing.
        dtTraLaiCT = duLieuLamViec_.StoredToDatatable("getDichVuTraLai", msg, "matralai", SqlDbType.Int, matralai_, "makcb", SqlDbType.NVarChar, makcb_, "makk", SqlDbType.Int, makk_, "sua_them", SqlDbType.Bit, bsua_them_)
        If IsNothing(dtTraLaiCT) Then
            ThongBao.Hien(71400, msg)
            Return
        End If


        dtgChiTietTra.DataSource = dtTraLaiCT
        ' The saved column layout is reapplied after each rebind, because a new table replaces the
        ' old one.
        ModHieuCom.DinhDangLuoi(dtgChiTietTra, dtTraLaiCT, sDinhDangCTPhieu_, 0, "dgvc", False, False, False)
    End Sub
    Private Sub loadTraLaiDV_TraLaiCT()
        'Khong load goi khi them
        If TrangThaiThemSua < 0 Then
            Dim oDr As DataRow
            If dtTraLai.Rows.Count > 0 Then
                oDr = oDrDortalorPhieu_
                With oDr
                    txtSoPhieu.Text = .Item("sophieu")
                    ucdatengay.Value = .Item("ngay")
                    txtNguoiTra.LrGiaTri(False) = .Item("nguoitra").ToString
                    txtNguoiNhan.LrGiaTri(False) = .Item("nguoinhan").ToString
                    ' If the stored ID gives no display text, the free-text name saved on the slip
                    ' is shown instead.
                    If txtNguoiTra.Text = "" Then
                        txtNguoiTra.Text = .Item("nguoitratxt").ToString
                    End If
                    If txtNguoiNhan.Text = "" Then
                        txtNguoiNhan.Text = .Item("nguoinhantxt").ToString
                    End If
                    txtLyDo.Text = .Item("lydo").ToString
                    ' A slip without a department selects -1, and -1 is also passed to loadChiTiet
                    ' as makk.
                    cboKhoa.SelectedValue = If(IsDBNull(.Item("makk")), -1, .Item("makk"))

                End With
                Call loadChiTiet(oDrDortalorPhieu_.Item("matralai"), smakcb, If(IsDBNull(oDr.Item("makk")), -1, oDr.Item("makk")))
            Else
                ' With no slips, lines are loaded as for a new slip under the currently selected
                ' department.
                loadChiTiet(0, smakcb, cboKhoa.SelectedValue)
            End If
        End If
    End Sub
#End Region

#Region " checkTraLaiDichVu "
    Private Sub loadGrid()
        ' The return column is opened for editing. When bCamtrakhidaxuatHDDT is set, rows whose
        ' daxuathddt is True are locked again one by one. A DBNull value is checked first so it
        ' never reaches the Boolean test.
        dtgChiTietTra.Columns("dgvctralai").ReadOnly = False
        If bCamtrakhidaxuatHDDT Then
            For Each row As DataGridViewRow In dtgChiTietTra.Rows
                If Not IsDBNull(row.DataBoundItem.row("daxuathddt")) AndAlso row.DataBoundItem.row("daxuathddt") Then
                    row.Cells("dgvctralai").ReadOnly = True
                End If

            Next
        End If
    End Sub
#End Region

#Region " NHOM XU LY: THEM,SUA,XOA "
    Private Sub btnThem_Click(sender As Object, e As EventArgs) Handles btnThem.Click
        If Uc_HanhChinh.txtMaKCB.Text = "" Then
            ThongBao.Hien(90539, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            Exit Sub
        End If

        If Not CheckQuyen(LoaiQuyen.Sua, Quyens.TraLaiDichVu, ChucNang.Them, "", True, "", "", True) Then Exit Sub


        ' The department in use becomes the selection, with DBNull mapped to -1.
        cboKhoa.SelectedValue = If(IsDBNull(khoaDangDung), -1, khoaDangDung)

        ' The filter is built from the selection, for example "makk = 12". No selection or no
        ' matching catalogue row stops the add.
        Dim dr() = If(cboKhoa.SelectedValue Is Nothing, New DataRow() {}, dtDmKK_.Select("makk = " & cboKhoa.SelectedValue))
        If dr.Length <= 0 Then
            ThongBao.Hien("Khoa không có trong danh mục (hoặc không sử dụng)!")
            Exit Sub
        End If
        ' The department type decides which staff permission is checked. Types outside 1 to 5 need
        ' no extra permission.
        Select Case dr(0)("maloaikk")
            Case 1, 3, 4 'Noi, Ngoai, Nhi
                If Not CheckQuyen(LoaiQuyen.NVNgoaiTru, cboKhoa.SelectedValue, ChucNang.Xem, "", True, "", "", True) Then Exit Sub
            Case 2, 5 'San, Rang, Ham, Mat, Tai Mui Hong
                If Not CheckQuyen(LoaiQuyen.NVSanKhoa, cboKhoa.SelectedValue, ChucNang.Xem, "", True, "", "", True) Then Exit Sub
        End Select

        ' If checkDangKyRaVien returns True, the add stops before any state changes.
        If ModQuavoVia.checkDangKyRaVien(smakcb) Then Exit Sub
        Call AnHien()
        TrangThaiThemSua = 0

        ucdatengay.Value = ModLinhHel.Now(Nothing)
        txtSoPhieu.Text = ""
        txtNguoiNhan.LrGiaTri(False) = ""
        txtNguoiTra.LrGiaTri(False) = ""
        txtLyDo.Text = ""
        If chkmadinhnguoitra.Checked Then
            txtNguoiTra.LrGiaTri(False) = iNguoiDungID_
        End If
        daDuyet = False

        ' Lines load for slip 0 first. loadGrid must run after binding, because its per-row locks
        ' apply only to rows that already exist.
        Call loadChiTiet(0, smakcb, cboKhoa.SelectedValue)
        Call loadGrid()
        ucdatengay.Focus()

    End Sub
    ''' <summary>
    ''' Enters edit mode: the slip list and all buttons except Save are disabled, the lines grid is
    ''' locked through lockGrid, and Exit becomes Cancel. LuuHien below reverses each of these
    ''' steps.
    ''' </summary>
    Private Sub AnHien()
        panDSPhieu.Enabled = False
        btnLuu.Enabled = True
        btnThem.Enabled = False
        btnSua.Enabled = False
        btnXoa.Enabled = False
        btnIn.Enabled = False
        LanreNixReadOnlyControl(False, pancuongphieu, txtSoPhieu)
        txtSoPhieu.ReadOnly = True
        ModQuavoVia.lockGrid(dtgChiTietTra)
        Uc_HanhChinh.ReadOnly = True
        btnThoat.Text = "Hủy (Esc)"
    End Sub
    Private Sub LuuHien()
        btnLuu.Enabled = False
        btnThem.Enabled = True
        btnSua.Enabled = True
        btnXoa.Enabled = True
        btnIn.Enabled = True
        ModQuavoVia.nolockGrid(dtgChiTietTra)
        ' Locking dgvctralai here means only loadGrid reopens it.
        dtgChiTietTra.Columns("dgvctralai").ReadOnly = True
        LanreNixReadOnlyControl(True, pancuongphieu, txtSoPhieu)
        txtSoPhieu.ReadOnly = False
        panDSPhieu.Enabled = True
        Uc_HanhChinh.ReadOnly = False
        btnThoat.Text = "Thoát (Esc)"
    End Sub
    Private Sub btnSua_Click(sender As Object, e As EventArgs) Handles btnSua.Click
        ' Editing needs a selected slip. When there are no slips, oDrDortalorPhieu_ is Nothing.
        If IsNothing(oDrDortalorPhieu_) Then
            ThongBao.Hien(70501, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            Exit Sub
        End If
        If Not CheckQuyen(LoaiQuyen.Sua, Quyens.TraLaiDichVu, ChucNang.Sua, "", True, "", "", True) Then Exit Sub

        Dim dr() = If(cboKhoa.SelectedValue Is Nothing, New DataRow() {}, dtDmKK_.Select("makk = " & cboKhoa.SelectedValue))
        If dr.Length <= 0 Then
            ThongBao.Hien("Khoa không có trong danh mục (hoặc không sử dụng)!")
            Exit Sub
        End If
        Select Case dr(0)("maloaikk")
            Case 1, 3, 4 'Noi, Ngoai, Nhi
                If Not CheckQuyen(LoaiQuyen.NVNgoaiTru, cboKhoa.SelectedValue, ChucNang.Xem, "", True, "", "", True) Then Exit Sub
            Case 2, 5 'San, Rang, Ham, Mat, Tai Mui Hong
                If Not CheckQuyen(LoaiQuyen.NVSanKhoa, cboKhoa.SelectedValue, ChucNang.Xem, "", True, "", "", True) Then Exit Sub
        End Select

        If ModQuavoVia.checkDangKyRaVien(smakcb) Then Exit Sub
        ' When payouts are in use, the procedure returns a message in slot 0 and a message code in
        ' slot 1. Any non-empty message blocks the edit and is shown with that code.
        If chkLapPhieuChi.Checked OrElse iCpChiTienTheoChiPhi = 1 Then
            Dim sError As String = ""
            Dim oDs = Nothing
            oDs = duLieuLamViec_.StoredExecReturn("[checkdalapphieuchi]", sError, {"sOut", "4000", "oOut", "8"}, "matralai", SqlDbType.Int, oDrDortalorPhieu_("matralai"), "sOut", SqlDbType.NVarChar, "", "oOut", SqlDbType.Int, 0)

            If IsNothing(oDs) Then
                ThongBao.Hien(71400, sError)
                Return
            ElseIf Not String.IsNullOrEmpty(oDs(0).ToString) Then

                ThongBao.Hien(CInt(oDs(1)), oDs(0).ToString)
                Return
            End If
        End If
        ' With bHienTatCa set, lines are reloaded in edit form (sua_them True) for this slip and
        ' department.
        If bHienTatCa Then
            Call loadChiTiet(oDrDortalorPhieu_("matralai"), maKCB_ID, cboKhoa.SelectedValue, True)
        End If
        TrangThaiThemSua = 1
        SetReadOnlyCtrl(PanelPhieu, False, "")
        AnHien()
        loadGrid()
        ucdatengay.Focus()
    End Sub
#End Region

#Region "check truoc khi tra"


    ''' <summary>
    ''' Returns True when a blocking condition was found and reported, and False when the return may
    ''' go ahead.
    ''' </summary>
    Private Function checkTraLaiDichVu() As Boolean
        Dim nguoinhan = ""

        Dim dtcheckthuchi As DataTable
        Dim dtcheckClsChuaLam As DataTable
        'Kiem tra tra lai dich vu da lam phieu chi chua
        Dim AHDS(-1) As String
        ' Only rows with a non-empty tralai value contribute their mathanhtoanct.
        For Each rowd As DataRow In dtTraLaiCT.Rows
            If rowd.Item("tralai").ToString <> "" Then
                ' The array grows by one slot per row. Join then gives the pelrimex as a list, for
                ' example "15,22" for rows 15 and 22. With no rows it gives an empty string.
                ReDim Preserve AHDS(AHDS.Length)
                AHDS(UBound(AHDS)) = rowd.Item("mathanhtoanct")
            End If
        Next
        dtcheckthuchi = duLieuLamViec_.StoredToDatatable("checkthuchi", msg, "thanhtoanct", SqlDbType.NVarChar, Join(AHDS, ","))

        ' A non-empty "chuoi" in the first row means payouts already exist. It is shown with
        ' message 90540, and the check stops.
        If (Not dtcheckthuchi Is Nothing AndAlso dtcheckthuchi.Rows.Count > 0 AndAlso dtcheckthuchi.Rows(0).Item("chuoi").ToString() <> "") Then
            nguoinhan = dtcheckthuchi.Rows(0).Item("chuoi")

            If Not IsDBNull(nguoinhan) AndAlso nguoinhan <> "" Then
                ThongBao.Hien(90540, vbCrLf & nguoinhan)
                Return True
            End If
        End If

        ' Kiem tra tra  dich vu chua lam. với trường hợp lam một đợt
        dtcheckClsChuaLam = duLieuLamViec_.StoredToDatatable("checkclschualam", msg, "makcb", SqlDbType.NVarChar, maKCB_ID, "thanhtoanct", SqlDbType.NVarChar, Join(AHDS, ","))

        If Not dtcheckClsChuaLam Is Nothing AndAlso dtcheckClsChuaLam.Rows.Count > 0 Then
            nguoinhan = ""
            For Each row As DataRow In dtcheckClsChuaLam.Rows
                ' Each unperformed service adds a line such as ",15 - X-ray", placed after a line
                ' break.
                nguoinhan &= vbCrLf & "," & row("mathanhtoanct") & " - " & row("tendichvu")
            Next
            If nguoinhan <> "" Then

                ThongBao.Hien(90542, vbCrLf & nguoinhan)
                Return True
            End If
        End If
        ' The discharge check runs last, only after both database checks pass.
        If ModQuavoVia.checkDangKyRaVienTB(maKCB_ID) Then Return True

        Return False
    End Function


#End Region


    Private Sub dtgTraLai_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgTraLai.RowEnter
        ' Entering a row shows that slip and its lines (not while adding or editing).
        If TrangThaiThemSua >= 0 OrElse e.RowIndex < 0 OrElse IsNothing(dtgTraLai.Rows(e.RowIndex).DataBoundItem) Then Exit Sub
        ' The grid is bound to a DataTable, so each bound item is a DataRowView. Its Row becomes
        ' the selected slip used by Edit and the header load.
        oDrDortalorPhieu_ = DirectCast(dtgTraLai.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
        loadTraLaiDV_TraLaiCT()
    End Sub
End Class

' Drives the toolbar of a form that lists procedure rows in oDtTT_, where rows are picked by
' ticking the chon column. Add and edit both pass a permission check and a record-status check
' before calling TrangThaiDieuKhien(False) and NutBam and setting bThem_ or bSua_, which btnThoat
' later reads to choose between Huy and closing the form. Add pre-fills the editing controls from
' the first ticked row and copies diagnosis rows from oDtCD_ into oDtTM_ and oDtSM_. Delete runs a
' stored procedure and then removes the rows locally with bDangNap_ raised, and the filter
' handlers return early while that flag is set.
Imports LrSystemCore
Imports LrHelperCore

Imports System.Windows.Forms
Imports LrDllSupport.ClassBaoCao
Imports LrDllSupport.ClassBaoCao.Builders
Imports LrEnums
Imports System.Linq

Partial Public Class frmThuThuatLam
    Inherits System.Windows.Forms.Form

#Region "Declare"

#End Region

    ''' <summary>
    ''' Enters add mode for the ticked rows once they pass, in order, a consistency check, a
    ''' permission and status check, and a per-row check by spgetptchuyenmo. The combobox prompt at
    ''' the end runs even when adding is refused.
    ''' </summary>
    Private Sub btnThem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThem.Click
        If dgvTT.RowCount = 0 Then Exit Sub
        ' oDtTT_.Select ignores DefaultView.RowFilter, so ticked rows hidden by the current filter
        ' are included here, unlike in edit and delete, which add the RowFilter.
        Dim oDrs() As DataRow = oDtTT_.Select("chon = 1")
        If oDrs.Length = 0 Then ThongBao.Hien(52752, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) : Exit Sub
        Dim oDt As DataTable = oDrs.CopyToDataTable
        ' Refuses when at least one ticked row has makhambenh and at least one ticked row,
        ' possibly the same one, has madieutri.
        If oDt.Select("NOT makhambenh IS NULL").Length <> 0 AndAlso oDt.Select("NOT madieutri IS NULL").Length <> 0 Then
            ThongBao.Hien(52760, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim bDuocThem As Boolean = Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.Menu, "PhauThuatToTrinh", ChucNang.btnThem, "", True, "", "", True)
        ' A True result from TrangThai for the current sMaKcb_ blocks adding, even when permission
        ' was granted.
        If bDuocThem AndAlso ModHieuHel.TrangThai(sMaKcb_, 0, False, True, 0, Nothing) Then bDuocThem = False

        If bDuocThem Then
            Dim sLoi As String = ""
            Dim sMaca As String = ""
            ' Builds a comma list of mathanhtoanct: rows 101 and 205 give ",101,205", and
            ' Substring(1) leaves "101,205". At least one row is ticked at this point, so
            ' Substring cannot fail on an empty string.
            For Each drX As DataRow In oDrs
                sMaca += "," & drX("mathanhtoanct").ToString
            Next
            sMaca = sMaca.Substring(1)
            Dim oDt1 As DataTable = duLieuLamViec_.StoredToDatatable("spgetptchuyenmo", sLoi, "mathanhtoanct", SqlDbType.NVarChar, sMaca)
            If oDt1 Is Nothing OrElse sLoi <> "" Then
                ThongBao.Hien(52380, sLoi)
            ElseIf oDt1.Rows.Count = 0 OrElse Not oDt1.Rows.Count = oDrs.Length Then
                ThongBao.Hien(52754, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            Else
                Dim sTextThongBao As String = ""
                ' Every returned row flagged vaototrinh is listed with its maview, tenhh and start
                ' time; if any row is listed, the whole add is refused and no row is added.
                For Each dr1 As DataRow In oDt1.Rows
                    If ModHieuSys.ValBoolean(dr1("vaototrinh")) Then
                        sTextThongBao &= vbCrLf & dr1("maview") & "-" & dr1("tenhh") & " (" & CDate(dr1("ngaybatdaumo")).ToString("dd/MM/yyyy HH:mm") & ")"
                    End If
                Next
                If sTextThongBao <> "" Then
                    ThongBao.Hien(52755, sTextThongBao)
                Else
                    ' Loads these tables only if they have not been loaded yet, because the steps
                    ' below clear them and add rows to them.
                    If oDtPT_ Is Nothing Then Call NapThuThuat(0, True)
                    If oDtTM_ Is Nothing Then Call NapChanDoan(0)
                    If oDtTH_ Is Nothing Then Call NapThucHien(0)

                    ' Clears the diagnosis tables so that rows from the record shown before do not
                    ' carry over into the new one.
                    If oDtTM_ IsNot Nothing Then oDtTM_.Clear()
                    If oDtSM_ IsNot Nothing Then oDtSM_.Clear()
                    Call TrangThaiDieuKhien(False)
                    Call NutBam("22010204")
                    bThem_ = True
                    bSua_ = False
                    ' Defaults go in first; the following blocks then overwrite each code with the
                    ' first ticked row's value, but only when that value is not null.
                    GetDefChecked(txtMaHinhThucPT, txtmaphanloai, txtMaCalralixPhapPT, txtMaCalralixPhapTD, chkHoanTatMo)

                    If Not ModGiapSys.IsDBNull(oDrs(0)("mahinhthucpt")) Then
                        txtMaHinhThucPT.LrGiaTri(False) = oDrs(0)("mahinhthucpt").ToString
                    End If
                    If Not ModGiapSys.IsDBNull(oDrs(0)("maphanloai")) Then
                        txtmaphanloai.LrGiaTri(False) = oDrs(0)("maphanloai").ToString
                    End If
                    If Not ModGiapSys.IsDBNull(oDrs(0)("maphuongphappt")) Then
                        txtMaCalralixPhapPT.LrGiaTri(False) = oDrs(0)("maphuongphappt").ToString
                    End If
                    If Not ModGiapSys.IsDBNull(oDrs(0)("maphuongphaptd")) Then
                        txtMaCalralixPhapTD.LrGiaTri(False) = oDrs(0)("maphuongphaptd").ToString
                    End If
                    ' Takes the shortest nonzero declared duration among the ticked rows. If no
                    ' ticked row has one, the result is treated as 0 and the end time falls back
                    ' to 23:59.
                    Dim iThoiGianLLK As Integer = ValNothing(oDtTT_.Compute("MIN(thoigianlam)", "chon=1 AND thoigianlam <> 0"))
                    Dim iThoiGianLLK_ktv As Integer = ValNothing(oDtTT_.Compute("MIN(thoigianlamktv)", "chon=1 AND thoigianlamktv <> 0"))

                    ' The start time is the latest ngaythyl among the ticked rows.
                    txtNgayBatDauMo.Value = CDate(oDtTT_.Compute("MAX(ngaythyl)", "chon=1"))
                    ' Example: a start of 08:30 with iThoiGianLLK = 45 gives an end of 09:15. When
                    ' the checkbox is off or no duration is declared, the end is 23:59 on the
                    ' start day. The technician end time below follows the same rule with its own
                    ' duration.
                    If chkTLLayThoiGianKhaiBao.Checked = False OrElse iThoiGianLLK = 0 Then
                        txtNgayKetThucMo.Text = txtNgayBatDauMo.Value.ToString("dd/MM/yyyy 23:59")
                    Else
                        txtNgayKetThucMo.Value = DateAdd(DateInterval.Minute, iThoiGianLLK, txtNgayBatDauMo.Value)
                    End If
                    If chkTLLayThoiGianKhaiBao.Checked = False OrElse iThoiGianLLK_ktv = 0 Then
                        txtNgayKetThucTH.Text = txtNgayBatDauMo.Value.ToString("dd/MM/yyyy 23:59")
                    Else
                        txtNgayKetThucTH.Value = DateAdd(DateInterval.Minute, iThoiGianLLK_ktv, txtNgayBatDauMo.Value)
                    End If

                    cboKhongTinhPhuCap.SelectedValue = 0

                    ' Builds a DataTable filter string that starts with the patient key and is
                    ' then narrowed to one diagnosis date.
                    Dim sLocCd As String = "makcb = '" & sMaKcb_ & "'"
                    ' dtMin is the earliest ngay among the rows returned by the procedure.
                    Dim dtMin As Date = oDt1.Compute("MIN(ngay)", "")
                    ' Picks the latest diagnosis date on or before dtMin. If there is none, it
                    ' falls back to the latest date overall for the patient. If the patient has no
                    ' dated rows at all, the filter stays on makcb alone and takes every
                    ' diagnosis.
                    Dim dtMax As Date = ValNothing(oDtCD_.Compute("MAX(ngayapdung)", sLocCd & " AND ngayapdung <= '" & dtMin.ToString("dd/MM/yyyy HH:mm") & "'"))
                    If dtMax = Nothing Then dtMax = ValNothing(oDtCD_.Compute("MAX(ngayapdung)", sLocCd))
                    If dtMax <> Nothing Then
                        sLocCd &= " AND ngayapdung = '" & dtMax.ToString("dd/MM/yyyy HH:mm") & "'"
                    End If

                    ' Sorting by benhchinh DESC puts the main diagnosis first in both tables.
                    oDrs = oDtCD_.Select(sLocCd, "benhchinh DESC")
                    For Each drX As DataRow In oDrs
                        ' The row is built on oDtTM_'s schema but is never added itself. Its
                        ' ItemArray is copied into both tables, which relies on oDtSM_ having the
                        ' same column order.
                        Dim dr As DataRow = oDtTM_.NewRow()
                        dr("benhchinh") = drX("benhchinh")
                        dr("mabenh") = drX("mabenh")
                        dr("tenbenh") = drX("tenbenh")
                        dr("diengiai") = drX("diengiai")
                        dr("sudungnoingoai") = drX("sudungnoingoai")
                        dr("chikebenhkemtheo") = drX("chikebenhkemtheo")
                        dr("khoanoisudung") = drX("khoanoisudung")
                        oDtTM_.Rows.Add(dr.ItemArray)
                        oDtSM_.Rows.Add(dr.ItemArray)
                    Next

                    lblTrangThai.Text = _THEM_
                    lblTrangThai.Chay()
                    Me.ActiveControl = txtMaHinhThucPT
                End If
            End If
        End If

        ' If the template combobox is visible and empty, it restores the last choice saved in the
        ' registry under the form and combobox names. If the value is still empty, sending F4
        ' opens the dropdown so the user has to pick one.
        If cboMau.Visible AndAlso (IsNothing(cboMau.SelectedValue) OrElse cboMau.SelectedValue = "") Then
            cboMau.SelectedValue = ModRegedit.GetRegedit(Me.Name, cboMau.Name, "")
            cboMau.Focus()
            If IsNothing(cboMau.SelectedValue) OrElse cboMau.SelectedValue = "" Then SendKeys.SendWait("{F4}")
        End If
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Enters edit mode for exactly one ticked row among the rows the view shows. The row must be
    ''' unsigned, the user must be allowed to act on it, and, when attendance control applies, every
    ''' assigned staff member must pass DaChamCong.
    ''' </summary>
    Private Sub btnSua_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSua.Click
        If dgvTT.RowCount = 0 Then Exit Sub
        ' ToTable copies the view in its filtered and sorted order, so IndexOf gives the row's
        ' position in that order, which is used here as the grid row index to move the current
        ' cell.
        Dim oDt As DataTable = oDtTT_.DefaultView.ToTable
        Dim oDrs As DataRow() = oDt.Select("chon = 1")
        If oDrs.Length = 0 Then
            ThongBao.Hien(52752, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) : Exit Sub
        ElseIf oDrs.Length <> 1 Then
            ThongBao.Hien(52753, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) : Exit Sub
        End If
        If oDtPT_ Is Nothing OrElse oDtPT_.Rows.Count = 0 Then ThongBao.Hien(52756, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) : Exit Sub
        Dim iViTri As Integer
        iViTri = oDt.Rows.IndexOf(oDrs(0))
        If iViTri <> dgvTT.CurrentRow.Index Then
            dgvTT.CurrentCell = dgvTT(0, iViTri)
        End If
        Dim sLoc As String = oDtTT_.DefaultView.RowFilter
        If sLoc.Length > 0 Then
            sLoc = sLoc & " And chon = 1"
        Else
            sLoc = "chon = 1"
        End If
        ' Selects the ticked row again from oDtTT_ itself rather than from the copy, so the checks
        ' below read the live row. With exactly one visible ticked row, the result is that row.
        oDrs = oDtTT_.Select(sLoc)
        Me.Cursor = Cursors.WaitCursor
        ' A signed row, where daky is not empty, cannot be edited.
        If oDrs(0)("daky").ToString <> "" Then
            ThongBao.Hien(53093, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
        Else
            Dim iMaAiLam As Integer = ValNothing(oDrs(0)("maailam"))
            Dim sSophieu As String = oDrs(0)("sophieu").ToString
            Dim bDuocSua As Boolean = ModWKySo.DuocPhepLam(iMaAiLam, sSophieu, True, "") AndAlso Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.Menu, "PhauThuatToTrinh", ChucNang.btnSua, "", True, "", "", True)
            If bDuocSua AndAlso ModHieuHel.TrangThai(sMaKcb_, 0, False, True, 0, Nothing) Then bDuocSua = False

            If bDuocSua Then
                ' Status pattern "110" is checked, or "100" when the row has a true khongcanhtmo;
                ' the column is checked for existence before it is read.
                Dim sTrangThai As String = "110"
                If oDrs(0).Table.Columns.Contains("khongcanhtmo") AndAlso ValBoolean(oDrs(0)("khongcanhtmo")) = True Then sTrangThai = "100"
                bDuocSua = ModPTHel.PTTrangThai(oDrs(0)("makcb").ToString, CStr(ValNothing(oDrs(0)("maphauthuat"))), sTrangThai)
            End If

            ' Applies when attendance control is on or when the facility code is in the fixed
            ' list. Wrapping both sides in commas prevents partial matches, so "3103" does not
            ' match ",31031,".
            If bDuocSua AndAlso (ModThietLap.bKiemSoatDaChamCong OrElse ",31031,38140,38240,".Contains("," & ModThietLap.sMaCoSoKCB & ",")) Then
                Dim ot As Type = GetType(LrHelperCore.ModNoiTruHel)
                ' DaChamCong is looked up by reflection. If the method is not found, the check is
                ' skipped and editing is allowed.
                Dim om As Reflection.MethodInfo = ot.GetMethod("DaChamCong", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public)
                If om IsNot Nothing Then
                    Dim oSelect As DataRow() = CType(dgvThucHien.DataSource, DataTable).Select("NOT mathuchien IS NULL")
                    For Each drSelect As DataRow In oSelect
                        ' Each staff row that has a mathuchien is checked with its manv and the
                        ' start time; the first False result blocks editing.
                        If Not CBool(om.Invoke(Nothing, New Object() {CInt(drSelect("manv")), txtNgayBatDauMo.Value})) Then bDuocSua = False : Exit For
                    Next
                End If
            End If

            If bDuocSua Then
                Call TrangThaiDieuKhien(False)
                Call NutBam("20212224")
                bThem_ = False
                bSua_ = True
                lblTrangThai.Text = _SUA_
                lblTrangThai.Chay()
                Me.ActiveControl = txtMaHinhThucPT
            End If
        End If

        If cboMau.Visible AndAlso (IsNothing(cboMau.SelectedValue) OrElse cboMau.SelectedValue = "") Then
            cboMau.SelectedValue = ModRegedit.GetRegedit(Me.Name, cboMau.Name, "")
            cboMau.Focus()
            If IsNothing(cboMau.SelectedValue) OrElse cboMau.SelectedValue = "" Then SendKeys.SendWait("{F4}")
        End If
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub btnLuu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLuu.Click
        Call Luu()
    End Sub
    ''' <summary>
    ''' Deletes the ticked rows the view shows, after the same signature, permission, status and
    ''' attendance checks used for editing, but applied to every selected row.
    ''' </summary>
    Private Sub btnXoa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXoa.Click
        Me.Cursor = Cursors.WaitCursor
        If dgvTT.RowCount = 0 Then Me.Cursor = Cursors.Default : Exit Sub
        Dim sLoc As String = oDtTT_.DefaultView.RowFilter
        If sLoc.Length > 0 Then
            sLoc = sLoc & " And chon = 1"
        Else
            sLoc = "chon = 1"
        End If
        Dim oDrs As DataRow() = oDtTT_.Select(sLoc)
        If oDrs.Length = 0 Then ThongBao.Hien(52752, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) : Me.Cursor = Cursors.Default : Exit Sub
        Dim bDuocXoa As Boolean = True
        For Each drSelect As DataRow In oDrs
            ' The loop stops at the first signed row or the first row the user may not act on; the
            ' message is shown only for the signed case.
            If drSelect("daky").ToString <> "" Then ThongBao.Hien(53093, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) : bDuocXoa = False : Exit For
            Dim iMaAiLam As Integer = ValNothing(drSelect("maailam"))
            Dim sSophieu As String = drSelect("sophieu").ToString
            If ModWKySo.DuocPhepLam(iMaAiLam, sSophieu, True, "") = False Then bDuocXoa = False : Exit For
        Next
        If bDuocXoa Then bDuocXoa = Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.Menu, "PhauThuatToTrinh", ChucNang.btnXoa, "", True, "", "", True)
        If bDuocXoa AndAlso ModHieuHel.TrangThai(sMaKcb_, 0, False, True, 0, Nothing) Then bDuocXoa = False

        If bDuocXoa AndAlso (ModThietLap.bKiemSoatDaChamCong OrElse ",31031,38140,38240,".Contains("," & ModThietLap.sMaCoSoKCB & ",")) Then
            Dim ot As Type = GetType(LrHelperCore.ModNoiTruHel)
            Dim om As Reflection.MethodInfo = ot.GetMethod("DaChamCong", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public)
            If om IsNot Nothing Then
                Dim oSelect As DataRow() = CType(dgvThucHien.DataSource, DataTable).Select("NOT mathuchien IS NULL")
                For Each drSelect As DataRow In oSelect
                    If Not CBool(om.Invoke(Nothing, New Object() {CInt(drSelect("manv")), txtNgayBatDauMo.Value})) Then bDuocXoa = False : Exit For
                Next
            End If
        End If

        If bDuocXoa Then
            Dim sLoi As String
            Dim sTen As String
            Dim sPhauThuat As String
            Dim sStrKey As String

            sLoi = ""
            sTen = ""
            sPhauThuat = ""

            ' Collects audit text for each deleted row, limited to the listed key columns, which
            ' is written only after the procedure succeeds.
            sStrKey = "Xoá tờ trình thủ thuật:"

            For Each dr As DataRow In oDrs
                sPhauThuat &= "," & dr("maphauthuat").ToString
                sTen &= vbCrLf & " - " & dr("maview").ToString & "-" & dr("tendichvu").ToString
                sStrKey &= vbCrLf & ModHieuSys.LayDuLieuLuuVet(dr, "", DataRowState.Deleted, "makcb,maphauthuat,mathanhtoan,mathanhtoanct,mahh,ailam", False)
            Next

            sPhauThuat = sPhauThuat.Substring(1)
            ' Status pattern "011" must pass first. The confirmation prompt then asks
            ' iSoLanHoiKhiXoa_ times, and Cancel aborts without deleting.
            If PTTrangThai(sMaKcb_, sPhauThuat, "011") AndAlso ThongBao.HienLap(52360, iSoLanHoiKhiXoa_, sTen) <> MsgBoxResult.Cancel Then
                ' Output parameters: thongbao1 is an int of size 8, and thongbao2 is an nvarchar
                ' of up to 4000 characters. The procedure returns them as an object array.
                Dim values = CType(duLieuLamViec_.StoredExecReturn("spdelthuthuatlam", sLoi, _
                                        {"thongbao1", "8", "thongbao2", "4000"}, _
                                        {"makcb", SqlDbType.NVarChar, sMaKcb_, _
                                         "maphauthuat", SqlDbType.NVarChar, sPhauThuat, _
                                         "thongbao1", SqlDbType.Int, 0, _
                                         "thongbao2", SqlDbType.NVarChar, ""}), Object())

                If sLoi <> "" Then
                    ThongBao.Hien(52361, sLoi)
                ElseIf values(0) <> 0 Then
                    ThongBao.Hien(values(0), values(1))
                Else
                    ModQuavoVia.LuuVetNguoiDung(DuLieuLV.NoiTru, sStrKey, Me.Name, 0, "")

                    ' Raises bDangNap_ so that handlers guarded by it, such as the filter
                    ' handlers, do nothing while rows are removed.
                    bDangNap_ = True

                    For Each drSelect As DataRow In oDrs
                        drSelect.Delete()
                    Next
                    oDtTT_.AcceptChanges()
                    ' When the patient has no procedure rows left, that patient's row is removed
                    ' from dgvBN.
                    If oDtTT_.Rows.Count = 0 AndAlso Not IsNothing(dgvBN.CurrentRow) Then dgvBN.Rows.Remove(dgvBN.CurrentRow)
                    ThongBao.Hien(51003, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)

                    bDangNap_ = False
                    ' Calls the row-enter handler by hand once loading has ended, so the detail
                    ' area reflects the first remaining row.
                    dgvTT_RowEnter(dgvTT, New DataGridViewCellEventArgs(0, 0))
                End If
            End If
        End If
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' While adding or editing, Exit cancels the edit through Huy instead of closing the form.
    ''' </summary>
    Private Sub btnThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThoat.Click
        If bThem_ OrElse bSua_ Then
            Call Huy()
        Else
            Me.Close()
        End If
    End Sub

    Private Sub btnInPhieu_PopupOpening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles btnInPhieu.PopupOpening
        ucPTTT.NapThietLap(btnInPhieu)
    End Sub

    ''' <summary>
    ''' Uses the values saved by the save-and-print path (oDrs_ and sMaPhauThuat_) once and then
    ''' clears them, so the next print uses the current grid row.
    ''' </summary>
    Private Sub btnInPhieu_PreProcessing(sender As System.Object, e As System.EventArgs) Handles btnInPhieu.PreProcessing
        If chkIPInToTrinhSauKhiLam.Checked = True AndAlso sMaPhauThuat_ <> "" Then
            ucPTTT.NapThamSo(CType(sender, LrHelperCore.BtnPrint), oDrs_, sMaPhauThuat_, ptbLuocDo.BackgroundImage)
            oDrs_ = Nothing
            sMaPhauThuat_ = ""
        Else
            If dgvTT.CurrentRow Is Nothing OrElse dgvTT.CurrentRow.DataBoundItem Is Nothing Then Exit Sub
            Dim oDr As DataRow = CType(dgvTT.CurrentRow.DataBoundItem, DataRowView).Row
            ucPTTT.NapThamSo(CType(sender, LrHelperCore.BtnPrint), oDr, CLng(ValNothing(oDr("maphauthuat"))), ptbLuocDo.BackgroundImage)
        End If
    End Sub

    Private Sub btnInPhieu_PrintParamNeeded(ByVal sender As System.Object, ByVal e As LrHelperCore.PrintParamNeededEventArgs) Handles btnInPhieu.PrintParamNeeded
        ' The {maphauthuat} placeholder in the signature query is filled from the parameter set on
        ' the next lines; the current grid row supplies it.
        btnInPhieu.LenhNapKySo = "Select daky From phauthuat Where maphauthuat={maphauthuat}"
        Dim dr As DataRow = CType(dgvTT.CurrentRow.DataBoundItem, DataRowView).Row
        e.Params.TrySetValue("maphauthuat", ValNothing(dr("maphauthuat")), True)
    End Sub
    ''' <summary>
    ''' Passes the date range, the ward and room of the selected work room, and the not-done filter
    ''' to the list report.
    ''' </summary>
    Private Sub btnInDS_PrintParamNeeded(sender As Object, e As LrHelperCore.PrintParamNeededEventArgs) Handles btnInDS.PrintParamNeeded
        e.Params.TrySetValue("tungay", txtTuNgay.Text, True)
        e.Params.TrySetValue("denngay", txtDenNgay.Text, True)
        e.Params.TrySetValue("makk", cboPhongLam.SelectedItem("makk"), True)
        e.Params.TrySetValue("maphong", cboPhongLam.SelectedItem("maphong"), True)
        e.Params.TrySetValue("chualam", chkChuaLam.Checked, True)
    End Sub

    ''' <summary>
    ''' Ignored while data is loading. Otherwise it updates the saved default, moves focus to the
    ''' search box with its text selected, and filters the list again.
    ''' </summary>
    Private Sub cboLocTim_ValueChanged(sender As Object, e As LrSystemCore.LrComboBoxValueChangedEventArgs) Handles cboLocTim.ValueChanged
        If bDangNap_ Then Return
        SetDefChecked(sender, "")
        Me.ActiveControl = txtLocTim
        txtLocTim.SelectAll()
        Call LocDuLieu()
    End Sub
    ''' <summary>
    ''' Same loading guard and default update as the combobox handler, followed by a refilter.
    ''' </summary>
    Private Sub chkLocTim_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkLocTim.CheckedChanged
        If bDangNap_ Then Return
        SetDefChecked(sender, "")
        Call LocDuLieu()
    End Sub
End Class

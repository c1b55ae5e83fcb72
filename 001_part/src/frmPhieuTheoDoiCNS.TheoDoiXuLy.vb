' Handles the follow-up tab of the form, which has three grids: tracking notes (dgvTD),
' administrative declarations (dgvKhaiBaoHD) and actions (dgvHD). The shared flags bThemCT_ and
' bSuaCT_ mark a pending insert or edit on a detail row. UserAddedRow and
' CurrentCellDirtyStateChanged set these flags. RowValidating checks required cells, permissions
' and the post-discharge edit rule, and keeps the user on the row when any check fails.
' RowValidated then saves the row through a stored procedure, accepts or rejects the row's
' changes, and clears both flags. The delete buttons refuse to run while a flag is set, and they
' remove the local row only after the delete procedure reports success.
Imports LrSystemCore

Partial Public Class frmPhieuTheoDoiCNS
    Inherits System.Windows.Forms.Form

#Region "Các biến được sử dụng chung trong form này"
#End Region 'Các biến chung trong form này

#Region "TAB_THEODOIXULY"

#Region "Grid theo dõi"
    ''' <summary>
    ''' Double-clicking the ghichu column opens frmNhapNoiDung for the current row. On OK it either
    ''' appends the entered text with a space or replaces the note, then marks the row as edited.
    ''' For example, ghichu "A", sNoiDung "B" and bChen True give "A B".
    ''' </summary>
    Private Sub dgvTD_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvTD.CellDoubleClick
        If ModSystem.CheDoThietKe() OrElse bDangNap_ Then Exit Sub
        ' Header cells report index -1, so clicks on headers are ignored here.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        Dim oCell As DataGridViewCell = dgvTD(e.ColumnIndex, e.RowIndex)

        Select Case oCell.OwningColumn.Name
            Case "dgvcghichu"
                Dim drTD As DataRow
                drTD = ModDongBoLuoi.GetCurrentRow(dgvTD, -1)

                ' GetCurrentRow yields Nothing when no bound row is current (for example on an
                ' empty grid), and then nothing is opened.
                If drTD Is Nothing Then Exit Sub
                Dim ofrmNhapNoiDung As New frmNhapNoiDung

                ofrmNhapNoiDung.StartPosition = FormStartPosition.CenterParent
                ' TryParse writes 0 into the dialog field when the cell is empty or not numeric,
                ' so the dialog then starts with code 0.
                Integer.TryParse(drTD("manhomtheodoi").ToString(), ofrmNhapNoiDung.manhomtheodoi)
                Integer.TryParse(drTD("maghichu").ToString(), ofrmNhapNoiDung.maghichu)
                ofrmNhapNoiDung.bLocDung = chkTLLocDung.Checked
                ofrmNhapNoiDung.ShowDialog()

                If ofrmNhapNoiDung.DialogResult = DialogResult.OK Then
                    If ofrmNhapNoiDung.bChen Then
                        drTD("ghichu") = drTD("ghichu").ToString() & " " & ofrmNhapNoiDung.sNoiDung.ToString()
                        bSuaCT_ = True
                    Else
                        drTD("ghichu") = ofrmNhapNoiDung.sNoiDung.ToString()
                        bSuaCT_ = True
                    End If
                End If
                ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
                ' here after its results have been read.
                ofrmNhapNoiDung.Dispose()
                ' Commit and refresh so the grid shows the new ghichu value even if the cell was
                ' in edit mode.
                dgvTD.CommitEdit(DataGridViewDataErrorContexts.Commit)
                dgvTD.RefreshEdit()
        End Select
    End Sub

    ''' <summary>
    ''' Deletes the current tracking note. The guards stop it when there is no visit code, or when
    ''' an add or edit on a detail row is still pending.
    ''' </summary>
    Private Sub ptbXoaTD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ptbXoaTD.Click
        If ucHC.LrMaKCB = "" Then Exit Sub
        If bThemCT_ OrElse bSuaCT_ Then Exit Sub
        If dgvTD.CurrentRow Is Nothing OrElse dgvTD.CurrentRow.DataBoundItem Is Nothing Then Exit Sub

        Dim dr As DataRow = CType(dgvTD.CurrentRow.DataBoundItem, DataRowView).Row
        Me.Cursor = Cursors.WaitCursor

        ' Every refusal below jumps to BoQua, so the wait cursor set above is always restored.
        If Not Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.Xoa, sTenQuyen_, ChucNang.Sua, "", True, sMaKK_, "", True) Then GoTo BoQua
        If LrHelperCore.ModBAHel.SuaToBenhAnSauRaVien(LrMaKcb, Nothing, ModHieuSys.ValBoolean(ucHC.LrBN("daluutru")), Me.Name, sMaKK_, New ChucNang() {ChucNang.Sua}, Nothing, Nothing) = False Then GoTo BoQua
        ' The confirmation may be asked up to iSoLanHoiKhiXoa_ times, and it shows the note as
        ' code-name.
        If ThongBao.HienLap(53059, ModThietLap.iSoLanHoiKhiXoa_, dr("maghichu").ToString() & "-" & dr("tenghichu").ToString()) = MsgBoxResult.Cancel Then
            GoTo BoQua
        End If

        ' While the whole record is still new (bThem_), nothing exists on the server yet. The row
        ' is only marked Deleted in the local table.
        If bThem_ Then
            dr.Delete()
        Else
            Dim sLoi As String = ""
            Dim oRet As Object()
            'GOI STORE CHECK SAU KY CUA TO THEO DOI
            oRet = ModConnectData.duLieuLamViec_.StoredExecReturn("spchkkysotheodoicns", sLoi, New String() {"thongbao1", "8"}, "matheodoi", SqlDbType.Int, iMaTheoDoi_, "thongbao1", SqlDbType.Int, 0)
            If sLoi <> "" Then
                ThongBao.Hien(53095, sLoi) 'Không thể lưu chỉ số dấu hiệu sinh tồn chi tiết. Vì thông tin tờ bệnh án chưa được ký hồ sơ. Lỗi": {0}
                GoTo BoQua
            ElseIf oRet(0) <> 0 Then
                ThongBao.Hien(oRet(0))
                GoTo BoQua
            End If

            ' The delete procedure returns the thongbao1 code (int) and the thongbao2 text (up to
            ' 4000 chars). These become oRet(0) and oRet(1).
            oRet = ModConnectData.duLieuLamViec_.StoredExecReturn("spdeltheodoicnstheodoi", sLoi, New String() {"thongbao1", "8", "thongbao2", "4000"}, _
                      "matheodoi", SqlDbType.Int, ModHieuSys.ValNull(dr("matheodoi")), _
                      "maghichu", SqlDbType.Int, ModHieuSys.ValNull(dr("maghichu")), _
                      "thongbao1", SqlDbType.Int, 0, "thongbao2", SqlDbType.NVarChar, "")
            If sLoi <> "" Then
                ThongBao.Hien(53058, sLoi) ' "Không thể xoá theo dõi Liên quan. Lỗi": {0}
            ElseIf oRet(0) <> 0 Then
                ThongBao.Hien(oRet(0), oRet(1))
            Else
                ' Delete followed by AcceptChanges removes the row from the table entirely, so a
                ' later save does not try to delete it again.
                dr.Delete()
                dr.AcceptChanges()
            End If
        End If
BoQua:
        Me.Cursor = Cursors.Default
    End Sub

#End Region 'Cac thao tac tren grid theo dõi

#Region "Grid khai báo hành chính"
    Private Sub dgvKhaiBaoHD_ColumnHeadersDefaultCellStyleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvKhaiBaoHD.ColumnHeadersDefaultCellStyleChanged
        ' Keeps the delete picture box the same color as the grid's column headers.
        ptbXoaKBHD.BackColor = dgvKhaiBaoHD.ColumnHeadersDefaultCellStyle.BackColor
    End Sub

    Private Sub dgvKhaiBaoHD_VScrollBarVisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvKhaiBaoHD.VScrollBarVisibleChanged
        HienDieuKhien()
    End Sub

    Private Sub dgvKhaiBaoHD_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvKhaiBaoHD.Scroll
        If e.ScrollOrientation = ScrollOrientation.HorizontalScroll Then Exit Sub
    End Sub

    'Người dùng thêm ở lưới
    Private Sub dgvKhaiBaoHD_UserAddedRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgvKhaiBaoHD.UserAddedRow
        ' The flag is set only outside design mode and loading. From then on RowValidated treats
        ' the current row as an insert.
        If Not (Not ModSystem.CheDoThietKe() AndAlso Not bDangNap_ AndAlso dgvKhaiBaoHD.RowCount <> 0) Then Exit Sub
        bThemCT_ = True
    End Sub

    Private Sub dgvKhaiBaoHD_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvKhaiBaoHD.CurrentCellDirtyStateChanged
        ' Only marks an edit when no insert is pending, so a freshly added row keeps being saved
        ' as an insert.
        If Not (Not ModSystem.CheDoThietKe() AndAlso Not bDangNap_ AndAlso Not bThemCT_ AndAlso dgvKhaiBaoHD.RowCount <> 0) Then Exit Sub
        bSuaCT_ = True
    End Sub

    Private Sub dgvKhaiBaoHD_RowValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvKhaiBaoHD.RowValidating
        ' Validation runs only for an editable grid with a pending insert or edit on a bound
        ' current row.
        If Not ModSystem.CheDoThietKe() AndAlso Not bDangNap_ AndAlso Not dgvKhaiBaoHD.ReadOnly AndAlso (bThemCT_ OrElse bSuaCT_) AndAlso dgvKhaiBaoHD.CurrentRow IsNot Nothing AndAlso dgvKhaiBaoHD.CurrentRow.DataBoundItem IsNot Nothing Then
            ' When LrRoiDongHopLe is True, the row is let go without the checks below.
            If dgvKhaiBaoHD.LrRoiDongHopLe Then Exit Sub
            ' Cancel is set first, so every failed check that exits below keeps focus on the row.
            ' Only reaching the end lets the user leave.
            e.Cancel = True
            ' tenkhaibaohd is required. An empty cell shows message 51040 and keeps the row.
            If LrSystemCore.ModHieuCom.ChuaNhapOLuoi(dgvKhaiBaoHD, e.RowIndex, "tenkhaibaohd", 51040, "", "dgvc", True) Then Exit Sub

            If Not Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.Xoa, sTenQuyen_, ChucNang.Them, "", True, sMaKK_, "", True) Then Exit Sub
            If LrHelperCore.ModBAHel.SuaToBenhAnSauRaVien(LrMaKcb, Nothing, ModHieuSys.ValBoolean(ucHC.LrBN("daluutru")), Me.Name, sMaKK_, New ChucNang() {ChucNang.CapNhat}, Nothing, Nothing) = False Then Exit Sub

            e.Cancel = False
        End If
    End Sub

    Private Sub dgvKhaiBaoHD_RowValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvKhaiBaoHD.RowValidated
        If Not ModSystem.CheDoThietKe() AndAlso Not bDangNap_ AndAlso Not dgvKhaiBaoHD.ReadOnly Then
            If bThemCT_ OrElse bSuaCT_ Then
                ' Runs after RowValidating allowed leaving. The row's values are sent to the
                ' server here.
                Dim drKhaiBaoHD As DataRow = CType(dgvKhaiBaoHD.CurrentRow.DataBoundItem, DataRowView).Row

                If bThemCT_ Then 'Có thêm mới chi tiết, khóa nó trả lại giá trị cho khóa của đối tương
                    ' A new row gets its key from fSinhMa before the insert procedure is called.
                    drKhaiBaoHD("makhaibaohd") = ModConnectData.fSinhMa("theodoicnskhaibaohd", "makhaibaohd", "", "", "", False, False, "", "")
                End If
                Me.Cursor = Cursors.WaitCursor
                Dim sSpThem As String = "spinstheodoicnskhaibaohd"
                Dim sSpSua As String = "spupdtheodoicnskhaibaohd"
                'Khai báo hành chính thêm / sửa
                Dim sLoi As String = ""
                ' The row's columns are passed to the insert or update procedure. oRet(0) is the
                ' returned message code and oRet(1) its text.
                Dim oRet As Object() = ModConnectData.duLieuLamViec_.StoredCNDatarowWithOut(drKhaiBaoHD, If(bThemCT_, sSpThem, sSpSua), New String() {"thongbao1", "8", "thongbao2", "4000"}, _
                                                                                            sLoi)
                If sLoi <> "" Then
                    ThongBao.Hien(If(bThemCT_, 53049, 53050), sLoi) 'Không thể thêm mới khai báo hành chính. Lỗi {0}" "Không thể sửa thông tin khai báo hành chính. Lỗi {0}"
                    ' On failure RejectChanges reverts the row. An Added row is removed from the
                    ' table by RejectChanges.
                    drKhaiBaoHD.RejectChanges()
                ElseIf oRet(0) <> 0 Then
                    ThongBao.Hien(oRet(0), oRet(1))
                    drKhaiBaoHD.RejectChanges()
                Else
                    drKhaiBaoHD.AcceptChanges()
                End If
            End If
        End If

' The flags are cleared on every path, so the next row starts with no pending insert or edit.
BoQua:
        Me.Cursor = Cursors.Default
        bThemCT_ = False
        bSuaCT_ = False
    End Sub

#End Region 'Cac thao tac tren grid khai bao hanh chinh

#Region "Grid khai báo hành chính"
    ''' <summary>
    ''' Deletes an administrative declaration. Unlike the tracking delete, it always calls the
    ''' server procedure and has no local-only branch or signature check.
    ''' </summary>
    Private Sub ptbXoaKBHD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ptbXoaKBHD.Click
        If ucHC.LrMaKCB = "" Then Exit Sub
        If bThemCT_ OrElse bSuaCT_ Then Exit Sub
        If dgvKhaiBaoHD.CurrentRow Is Nothing OrElse dgvKhaiBaoHD.CurrentRow.DataBoundItem Is Nothing Then Exit Sub

        Dim drND As DataRow = CType(dgvKhaiBaoHD.CurrentRow.DataBoundItem, DataRowView).Row
        Me.Cursor = Cursors.WaitCursor

        If Not Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.Xoa, sTenQuyen_, ChucNang.Sua, "", True, sMaKK_, "", True) Then GoTo BoQua
        If LrHelperCore.ModBAHel.SuaToBenhAnSauRaVien(LrMaKcb, Nothing, ModHieuSys.ValBoolean(ucHC.LrBN("daluutru")), Me.Name, sMaKK_, New ChucNang() {ChucNang.Sua}, Nothing, Nothing) = False Then GoTo BoQua
        If ThongBao.HienLap(53052, ModThietLap.iSoLanHoiKhiXoa_, drND("makhaibaohd").ToString() & "-" & drND("tenkhaibaohd").ToString()) = MsgBoxResult.Cancel Then
            GoTo BoQua
        End If

        Dim sLoi As String = ""
        Dim oRet As Object() = ModConnectData.duLieuLamViec_.StoredExecReturn("spdeltheodoicnskhaibaohd", sLoi, New String() {"thongbao1", "8", "thongbao2", "4000"}, _
                                                                             "makhaibaohd", SqlDbType.Int, ModHieuSys.ValNull(drND("makhaibaohd")), _
                                                                             "thongbao1", SqlDbType.Int, 0, "thongbao2", SqlDbType.NVarChar, "")
        If sLoi <> "" Then
            ThongBao.Hien(53051, sLoi) 'Không thể xoá khai báo hành chính. Lỗi:"
        ElseIf oRet(0) <> 0 Then
            ThongBao.Hien(oRet(0), oRet(1))
        Else
            ' The local row is removed only after the procedure reports no error and code 0.
            drND.Delete()
            drND.AcceptChanges()
        End If
BoQua:
        Me.Cursor = Cursors.Default
    End Sub

#End Region 'Cac thao tac tren grid khai bao hanh chinh

#Region "Grid hành động"
    Private Sub dgvHD_ColumnHeadersDefaultCellStyleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvHD.ColumnHeadersDefaultCellStyleChanged
        ptbXoaHD.BackColor = dgvHD.ColumnHeadersDefaultCellStyle.BackColor
    End Sub

    Private Sub dgvHD_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvHD.CellEnter
        If ModSystem.CheDoThietKe() OrElse bDangNap_ Then Exit Sub

        ' Only LrTextBoxCell cells carry the lookup properties set below.
        If TypeOf dgvHD(e.ColumnIndex, e.RowIndex) Is LrSystemCore.DataGridViewLrTextBoxCell Then
            Dim oCell As LrSystemCore.DataGridViewLrTextBoxCell = dgvHD(e.ColumnIndex, e.RowIndex)

            Select Case oCell.OwningColumn.Name
                Case "dgvctenkhaibaohd"
                    ' Before the name cell's lookup is used, the current LrMaKcb is passed to it
                    ' as the @makcb parameter and as LrKhoaBoSung.
                    oCell.LrCauLenhThamSo = "@makcb = '" & LrMaKcb & "'"
                    oCell.LrKhoaBoSung = LrMaKcb
            End Select
        End If
    End Sub

    'Người dùng thêm ở lưới
    Private Sub dgvHD_UserAddedRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgvHD.UserAddedRow
        If Not (Not ModSystem.CheDoThietKe() AndAlso Not bDangNap_ AndAlso dgvHD.RowCount <> 0) Then Exit Sub
        bThemCT_ = True
    End Sub

    Private Sub dgvHD_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvHD.CurrentCellDirtyStateChanged
        If Not (Not ModSystem.CheDoThietKe() AndAlso Not bDangNap_ AndAlso Not bThemCT_ AndAlso dgvHD.RowCount <> 0) Then Exit Sub
        bSuaCT_ = True
    End Sub

    Private Sub dgvHD_RowValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvHD.RowValidating
        If Not ModSystem.CheDoThietKe() AndAlso Not bDangNap_ AndAlso Not dgvHD.ReadOnly AndAlso (bThemCT_ OrElse bSuaCT_) AndAlso dgvHD.CurrentRow IsNot Nothing AndAlso dgvHD.CurrentRow.DataBoundItem IsNot Nothing Then
            If dgvHD.LrRoiDongHopLe Then Exit Sub
            e.Cancel = True

            ' An action needs a declaration name, a declaration code and the action text. Each
            ' missing value shows 51040 and keeps the row.
            If LrSystemCore.ModHieuCom.ChuaNhapOLuoi(dgvHD, e.RowIndex, "tenkhaibaohd", 51040, "", "dgvc", True) Then Exit Sub
            If LrSystemCore.ModHieuCom.ChuaNhapOLuoi(dgvHD, e.RowIndex, "makhaibaohd", 51040, "", "dgvc", True) Then Exit Sub
            If LrSystemCore.ModHieuCom.ChuaNhapOLuoi(dgvHD, e.RowIndex, "hanhdong", 51040, "", "dgvc", True) Then Exit Sub

            'Kiem tra trùng 
            Dim dtHD As DataTable = oDtHD_.DefaultView.ToTable
            Dim drHD As DataRow = CType(dgvHD.CurrentRow.DataBoundItem, DataRowView).Row
            Dim sCapKhoaTam As String = "makhaibaohd = " & drHD("makhaibaohd").ToString() & " AND matheodoi = " & iMaTheoDoi_
            Dim iCount As Integer = dtHD.Select(sCapKhoaTam).Length
            If iCount > 1 Then
                ThongBao.Hien(53054, drHD("makhaibaohd").ToString() & "-" & drHD("tenkhaibaohd").ToString())
                dgvHD.CurrentCell = dgvHD("dgvctenkhaibaohd", e.RowIndex)
                Exit Sub
            End If

            If Not Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.Xoa, sTenQuyen_, ChucNang.Them, "", True, sMaKK_, "", True) Then Exit Sub

            ' When editing an existing record (bSua_), the signature check must pass before the
            ' row may be left.
            If bSua_ Then
                Dim sLoi As String = ""
                Dim oRet As Object()
                'GOI STORE CHECK SAU KY CUA TO THEO DOI
                oRet = ModConnectData.duLieuLamViec_.StoredExecReturn("spchkkysotheodoicns", sLoi, New String() {"thongbao1", "8"}, "matheodoi", SqlDbType.Int, iMaTheoDoi_, "thongbao1", SqlDbType.Int, 0)
                If sLoi <> "" Then
                    ThongBao.Hien(53095, sLoi) 'Không thể lưu chỉ số dấu hiệu sinh tồn chi tiết. Vì thông tin tờ bệnh án chưa được ký hồ sơ. Lỗi": {0}
                    Exit Sub
                ElseIf oRet(0) <> 0 Then
                    ThongBao.Hien(oRet(0))
                    Exit Sub
                End If
            End If

            ' The post-discharge edit rule is checked last. If it refuses, Cancel stays True.
            If LrHelperCore.ModBAHel.SuaToBenhAnSauRaVien(LrMaKcb, Nothing, ModHieuSys.ValBoolean(ucHC.LrBN("daluutru")), Me.Name, sMaKK_, New ChucNang() {ChucNang.CapNhat}, Nothing, Nothing) = False Then Exit Sub

            e.Cancel = False
        End If
    End Sub

    Private Sub dgvHD_RowValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvHD.RowValidated
        ' Nothing is saved while the parent record is new (bThem_). Action rows then stay only in
        ' the local table.
        If Not ModSystem.CheDoThietKe() AndAlso Not bDangNap_ AndAlso Not dgvHD.ReadOnly AndAlso bThem_ = False Then
            If bThemCT_ OrElse bSuaCT_ Then
                If bThem_ = True Then GoTo BoQua
                Dim drHD As DataRow = CType(dgvHD.CurrentRow.DataBoundItem, DataRowView).Row

                ' The row is stamped with the current record key before the insert call.
                drHD("matheodoi") = iMaTheoDoi_
                Me.Cursor = Cursors.WaitCursor
                Dim sSpThem As String = "spinstheodoicnshanhdong"
                Dim sSpSua As String = "spinstheodoicnshanhdong" 'Them sua nhung chi them
                ' The insert/edit state is remembered before the flags are cleared, because it
                ' chooses which error message (53056 or 53057) is shown.
                Dim bThemMoi As Boolean = bThemCT_

                bThemCT_ = False
                bSuaCT_ = False
                'Hanh dong them/sua
                Dim sLoi As String = ""
                ' Both procedure names are the same, so the same insert procedure runs whatever
                ' the flag. The visit keys LrMaKhamBenh, LrMaDieuTri and LrMaDieuTriDN are passed
                ' through ValNull.
                Dim oRet As Object() = ModConnectData.duLieuLamViec_.StoredExecReturn(If(bThemCT_, sSpThem, sSpSua), sLoi _
                                                                                          , New String() {"thongbao1", "8", "thongbao2", "4000"} _
                                                                                          , "ct", SqlDbType.Int, drHD("ct") _
                                                                                          , "makcb", SqlDbType.NVarChar, drHD("makcb") _
                                                                                          , "makhambenh", SqlDbType.BigInt, ModHieuSys.ValNull(LrMaKhamBenh) _
                                                                                          , "madieutri", SqlDbType.BigInt, ModHieuSys.ValNull(LrMaDieuTri) _
                                                                                          , "madieutridn", SqlDbType.BigInt, ModHieuSys.ValNull(LrMaDieuTriDN) _
                                                                                          , "matheodoi", SqlDbType.Int, drHD("matheodoi") _
                                                                                          , "makhaibaohd", SqlDbType.Int, drHD("makhaibaohd") _
                                                                                          , "hanhdong", SqlDbType.NVarChar, drHD("hanhdong") _
                                                                                          , "thongbao1", SqlDbType.Int, 0, "thongbao2", SqlDbType.NVarChar, "")

                If sLoi <> "" Then
                    ThongBao.Hien(If(bThemMoi, 53056, 53057), sLoi) 'Lỗi thêm mới dữ liệu ở lưới HÀNH ĐỘNG. Lỗi": {0} 'Lỗi sửa dữ liệu ở lưới HÀNH ĐỘNG. Lỗi": {0}
                    drHD.RejectChanges()
                ElseIf oRet(0) <> 0 Then
                    ThongBao.Hien(oRet(0), oRet(1))
                    ' A failed save reverts the row. An Added row is removed from the table.
                    drHD.RejectChanges()
                Else
                    drHD.AcceptChanges()
                End If
            End If
        End If

' BoQua is also reached by the GoTo above. Clearing the flags here ends any pending insert or
' edit.
BoQua:
        Me.Cursor = Cursors.Default
        bThemCT_ = False
        bSuaCT_ = False
    End Sub

#End Region 'Cac thao tac tren grid hành động

#End Region 'TAB_THEODOIXULY

End Class

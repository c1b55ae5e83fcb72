' Handles cancellation on the return-summary form: deleting an unapproved summary slip, revoking
' approval of an approved one, and editing the post-debt detail grid. Both cancel paths run in the
' same order: the selected slip in oDrPhieuTH must exist, then a function permission check,
' optional discharge and lock checks, per-warehouse permission when that setting is on, a
' server-side signing check through spchkkysotralaith, a confirmation prompt, the stored procedure
' that does the work, a user-trace log entry and a reload of the lists. In the detail grid only
' the thucphat cell can be edited. CellValidating recomputes nolai as the user types,
' RowValidating bounds thucphat, and RowValidated sends a changed nolai to the server. The tab and
' checkbox handlers switch the buttons between approved and unapproved modes and reload the
' matching list.
Imports LrSystem.ModRound
Imports System.Xml.Linq
Imports LrSystemCore
Imports LrHelperCore

Partial Public Class frmTongHopTraLai
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes the selected unapproved summary slip. Every failed check returns, silently or after
    ''' a message, so nothing is deleted unless all checks pass and the user confirms.
    ''' </summary>
    Private Sub btnHuy_Click(sender As System.Object, e As System.EventArgs) Handles btnHuy.Click
        Dim dsRet As Object
        Dim tb As DataTable
        If IsNothing(oDrPhieuTH) Then
            Return
        End If
        If Not CheckQuyen(LoaiQuyen.ChucNang, Quyens.TongHopTraLai, ChucNang.SuaXoa, "", True, "", "", True) Then Return
        ' The discharge check runs only when the KiemTraTraLaiThuoc setting is non-zero.
        ' KiemTraHuyDuyet itself also returns False for 0 and 3.
        If Not LrSystemCore.ModThietLap.KiemTraTraLaiThuoc = 0 Then
            If (KiemTraHuyDuyet()) Then
                Exit Sub
            End If
        End If
        If LrSystemCore.ModThietLap._BatQuyenDuyetTheoKho Then
            ' With per-warehouse approval on, the user needs view rights on every issuing
            ' warehouse listed for the slip, and one failure stops the whole delete.
            tb = duLieuLamViec_.StoredToDatatable("getKhoaKhoTraLaiThuoc", msg, {"matralaith", SqlDbType.Int, oDrPhieuTH("matralaith")})
            If tb IsNot Nothing AndAlso tb.Rows.Count > 0 Then
                For Each dr As DataRow In tb.Rows
                    If Not CheckQuyen(LoaiQuyen.Kho, dr("makkxuat"), ChucNang.Xem, "", True, "", "", True) Then
                        Exit Sub
                    End If
                Next
            Else
                ' An empty or failed warehouse lookup also stops the delete, with no message shown
                ' here.
                Exit Sub
            End If
        End If
        dsRet = Nothing

        ' The server checks the slip's signing state with bsuaxoa set. A non-empty first output
        ' (sOut) means the slip is blocked, and the second output is passed to ThongBao.Hien as
        ' the message code to show.
        dsRet = duLieuLamViec_.StoredExecReturn("[spchkkysotralaith]", msg, {"sOut", "4000", "oOut", "8"}, {"matralaith", SqlDbType.Int, oDrPhieuTH("matralaith"), "bsuaxoa", SqlDbType.Bit, True, "sOut", SqlDbType.NVarChar, "", "oOut", SqlDbType.Int, 0})
        If IsNothing(dsRet) Then
            ThongBao.Hien(71400, msg)
            Exit Sub
        Else
            If Not String.IsNullOrEmpty(dsRet(0).ToString) Then
                ThongBao.Hien(dsRet(1), oDrPhieuTH("sophieu"))
                Exit Sub
            End If
        End If
        ' Confirmation is asked only after the server checks, so the user is never asked about a
        ' slip that the signing check has already blocked.
        If ThongBao.HienLap(90309, 2, "") = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        dsRet = duLieuLamViec_.StoredExecReturn("huytralaith", msg, {"sOut", "4000", "output", "8"}, {"matralaith", SqlDbType.Int, oDrPhieuTH("matralaith"), "sophieu", SqlDbType.NVarChar, oDrPhieuTH("sophieu"), "sOut", SqlDbType.NVarChar, "", "output", SqlDbType.Int, 0})
        If IsNothing(dsRet) Then
            ThongBao.Hien(71400, msg)
            Exit Sub
        Else
            If Not String.IsNullOrEmpty(dsRet(0).ToString) Then
                ThongBao.Hien(dsRet(1), dsRet(0.ToString))
                Exit Sub
            End If
        End If

        ' The patient codes come from the grid of slips in this summary, as shown before the
        ' reload below, so the log records which slips were affected.
        Dim chuoi As String = ""
        If (dtgDaTHPhieuTraLai.DataSource Is Nothing) = False Then
            If (CType(dtgDaTHPhieuTraLai.DataSource, DataTable).Rows.Count > 0) Then
                For Each dr As DataRow In CType(dtgDaTHPhieuTraLai.DataSource, DataTable).Rows
                    chuoi &= vbCrLf & dr("makcb")
                Next
            End If
        End If

        Dim noidung As String = ""
        Dim preNoiDung As XElement = <pre>
Xóa phiếu tổng hợp trả lại:
matralaith = {<%= oDrPhieuTH("matralaith") %>},
sophieu = {<%= oDrPhieuTH("sophieu") %>},
ngaylap = {<%= oDrPhieuTH("ngaylap") %>},
chuoimakcb = {<%= chuoi %>}
</pre>
        noidung = preNoiDung.Value
        ' The entry is logged as a delete, with matralaith, sophieu, ngaylap and the collected
        ' codes one per line.
        LuuVetNguoiDung(DuLieuLV.Xoa, noidung, "Tổng hợp trả lại")

        ThongBao.Hien(90537, oDrPhieuTH("sophieu"))

        ' Both lists are reloaded. When no summary is left, the dependent detail tables are
        ' emptied so rows from the deleted slip are not shown.
        loadTongHopChuaDuyet(cbbKhoa.SelectedValue)
        loadPhieuTraLai(cbbKhoa.SelectedValue)
        If dtgDaTHDSPhieu.Rows.Count = 0 Then
            If Not dtPhieuTraLaiTH Is Nothing Then
                dtPhieuTraLaiTH.Clear()
            End If
            If Not dtChiTietThuocTH Is Nothing Then
                dtChiTietThuocTH.Clear()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Loads the post-debt detail for the given department into dtChiTietNo and binds it. If the
    ''' query fails, the grid keeps its previous source and the error in msg is shown.
    ''' </summary>
    Private Sub loadChiTiet(ByVal makk As Object)
        dtChiTietNo = duLieuLamViec_.StoredToDatatable("[spgetchitiettralaithsauno]", msg, {"makk", SqlDbType.Int, makk})

        If dtChiTietNo Is Nothing Then
            ThongBao.Hien(71400, msg)
            Exit Sub
        Else
            ' Auto-generation is off, so only the grid's own defined columns are shown and extra
            ' table columns stay hidden.
            dtgChiTietNo.AutoGenerateColumns = False
            dtgChiTietNo.DataSource = dtChiTietNo
        End If

    End Sub

    ''' <summary>
    ''' Keeps the buttons in step with the selected tab. Entering the debt tab reloads its detail
    ''' and disables printing. On the summarized tab, chkDaDuyet picks approved mode (unapprove
    ''' enabled) or unapproved mode (approve and delete enabled). The unsummarized tab shows the
    ''' issuing-warehouse combo. The date search is rerun when bTimKiem is set, and SapXep runs
    ''' last.
    ''' </summary>
    Private Sub TabTongHop_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles TabTongHop.SelectedIndexChanged
        If TabTongHop.SelectedTab Is TabPageTongNo Then
            loadChiTiet(cbbKhoa.SelectedValue)
            btnSuaNo.Visible = False
            btnIn.Enabled = False
            btnInPhieuDaDuyetTongHopAll.Enabled = False
        Else
            btnSuaNo.Visible = False
        End If
        ' cbokhoxuat is hidden on every tab change and shown again only for the unsummarized tab.
        cbokhoxuat.Hide()
        If TabTongHop.SelectedTab Is TabPageDaTongHop Then
            btnIn.Enabled = True
            btnInPhieuDaDuyetTongHopAll.Enabled = True
            If chkDaDuyet.Checked Then
                dtgDaTHDSPhieu.Columns("dgvcbkhoa").Visible = True
                btnDuyetThuocVatTu.Enabled = False
                btnHuy.Enabled = False
                btnHuyDuyet.Enabled = True
                loadTongHopdaDuyet(cbbKhoa.SelectedValue)
            Else
                dtgDaTHDSPhieu.Columns("dgvcbkhoa").Visible = False
                btnDuyetThuocVatTu.Enabled = True
                btnHuy.Enabled = True
                btnHuyDuyet.Enabled = False

                loadTongHopChuaDuyet(cbbKhoa.SelectedValue)
            End If
        ElseIf TabTongHop.SelectedTab Is TabPageChuaTongHop Then
            btnIn.Enabled = False
            btnInPhieuDaDuyetTongHopAll.Enabled = False
            cbokhoxuat.Visible = True
            cbokhoxuat.BringToFront()
        End If
        If bTimKiem Then
            timKiemNgay()
        End If
        SapXep()
    End Sub

    ''' <summary>
    ''' Editing stays locked until the user passes the edit permission check. Setting suaPhanDu then
    ''' lets RowValidated send changes to the server.
    ''' </summary>
    Private Sub btnSuaNo_Click(sender As System.Object, e As System.EventArgs) Handles btnSuaNo.Click
        If Not CheckQuyen(LoaiQuyen.ChucNang, Quyens.SuaTongHopNo, ChucNang.ThemMoiSua, "", True, "", "", True) Then
            Exit Sub
        End If
        dtgChiTietNo.ReadOnly = False
        thucphat.ReadOnly = False
        suaPhanDu = True
    End Sub
    ''' <summary>
    ''' For existing rows (unchanged or modified), an edit is cancelled when the row's duyet flag is
    ''' true or the column is not thucphat, so only thucphat on unapproved rows can change. Added
    ''' rows and the new-row placeholder are not restricted here.
    ''' </summary>
    Private Sub dtgChiTietNo_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) _
        Handles dtgChiTietNo.CellBeginEdit
        If dtgChiTietNo.Rows(e.RowIndex).IsNewRow = False Then

            ' The bound DataRow is fetched through the table's DefaultView at the grid row index
            ' so that its RowState can be read.
            If {DataRowState.Unchanged, DataRowState.Modified}.Contains(CType(dtgChiTietNo.DataSource, DataTable).DefaultView(e.RowIndex).Row.RowState) Then
                If (Not IsDBNull(dtgChiTietNo.Rows(e.RowIndex).Cells(duyet.Name).Value) AndAlso
                    CBool(dtgChiTietNo.Rows(e.RowIndex).Cells(duyet.Name).Value)) OrElse
                    Not (e.ColumnIndex = thucphat.Index) Then

                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps thucphat between 0 and soluongtonghopsauno. With 10 available, entering 12 or -1
    ''' cancels validation and keeps focus in the row. If either value is DBNull, the row passes.
    ''' </summary>
    Private Sub dtgChiTietNo_RowValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dtgChiTietNo.RowValidating
        If Not IsDBNull(GetValCurentRow(Me.dtgChiTietNo, thucphat.Name)) AndAlso
            Not IsDBNull(GetValCurentRow(Me.dtgChiTietNo, soluongtonghopsauno.Name)) AndAlso (
            GetValCurentRow(Me.dtgChiTietNo, thucphat.Name) > GetValCurentRow(Me.dtgChiTietNo,
            soluongtonghopsauno.Name) Or GetValCurentRow(Me.dtgChiTietNo, thucphat.Name) < 0) Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' After the user leaves a row, sends a changed nolai to the server, but only once editing has
    ''' been enabled with btnSuaNo.
    ''' </summary>
    Private Sub dtgChiTietNo_RowValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgChiTietNo.RowValidated
        If Not suaPhanDu Then
            Exit Sub
        End If
        Dim sM As String = ""

        ' Skips the new-row placeholder, whose index lies past the last data row.
        If dtgChiTietNo.CurrentRow.Index >= dtgChiTietNo.DataSource.Rows.Count Then
            Exit Sub
        End If

        Dim dr As DataRow = dtgChiTietNo.DataSource.DefaultView(dtgChiTietNo.CurrentRow.Index).Row
#Region "Them moi"

        ' Added rows are not sent; only modified rows are processed.
        If dr.RowState = DataRowState.Added Then
        ElseIf dr.RowState = DataRowState.Modified Then

            Dim matralaith As Object = GetValCurentRow(Me.dtgChiTietNo, "matralaith")
            Dim mahh As Object = GetValCurentRow(Me.dtgChiTietNo, "mahh")
            Dim makk As Object = GetValCurentRow(Me.dtgChiTietNo, "makk")
            Dim thucphat As Object = GetValCurentRow(Me.dtgChiTietNo, "thucphat")
            Dim nolai As Object = GetValCurentRow(Me.dtgChiTietNo, "nolai")
            ' The original version holds the value as loaded or last accepted. If nolai still
            ' equals it, for example because thucphat was retyped to the same result, nothing is
            ' sent.
            Dim nolaicu As Object = dr("nolai", DataRowVersion.Original)


            If nolai = nolaicu Then
                Exit Sub
            End If
            ' The procedure receives both the new and the old nolai. On success, AcceptChanges
            ' makes the new value the original, so the next edit compares against it and leaving
            ' the row again does not resend. On failure, the row stays modified and the error is
            ' shown.
            If duLieuLamViec_.StoredExec("tinhlaichitiettralaithsauno", sM, {"matralaith", SqlDbType.Int, matralaith, "mahh", SqlDbType.Int, mahh, "makk", SqlDbType.Int, makk, "thucphat", SqlDbType.Decimal, thucphat, "nolai", SqlDbType.Decimal, nolai, "nolaicu ", SqlDbType.Decimal, nolaicu}) Then
                dr.AcceptChanges()
            Else
                ThongBao.Hien(71400, sM)
            End If
        End If
#End Region
    End Sub

    ''' <summary>
    ''' Recomputes nolai during cell validation so that RowValidated can see the change. While the
    ''' thucphat cell is being edited, the typed text is used instead of the stored value, which is
    ''' not committed yet. A non-numeric entry leaves nolai unchanged.
    ''' </summary>
    Private Sub dtgChiTietNo_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) _
        Handles dtgChiTietNo.CellValidating
        Dim dr As DataRow
        dr = dtgChiTietNo.DataSource.DefaultView(dtgChiTietNo.CurrentRow.Index).Row
        Dim tp As Object = dr("thucphat")
        If e.ColumnIndex = thucphat.Index Then
            If IsNumeric(e.FormattedValue) Then
                tp = CDec(e.FormattedValue)
            Else
                tp = DBNull.Value
            End If
        End If
        If Not IsDBNull(dr("soluongtonghopsauno")) AndAlso
            Not IsDBNull(tp) Then
            ' nolai is derived from soluongtonghopsauno and the thucphat being entered. For
            ' example, soluongtonghopsauno 10 minus thucphat 4 gives nolai 6.
            dr("nolai") = dr("soluongtonghopsauno") - tp

        End If

    End Sub

    ''' <summary>
    ''' Opens the debt-summary viewer as a modal dialog after a view-permission check.
    ''' </summary>
    Private Sub btnXemTongHop_Click(sender As Object, e As EventArgs)
        If Not CheckQuyen(LoaiQuyen.ChucNang, Quyens.TongHopTraLai, ChucNang.Xem, "", True, "", "", True) Then
            Exit Sub
        End If
        Dim frm As New frmXemTongHopNo
        frm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Returns True to block cancellation when the server lists patients on the slip whose return
    ''' must not be undone, showing each code and date. Settings 0 and 3 skip the check. The slip
    ''' number comes from the current row of dtgDaTHDSPhieu, not from oDrPhieuTH.
    ''' </summary>
    Private Function KiemTraHuyDuyet() As Boolean
        If LrSystemCore.ModThietLap.KiemTraTraLaiThuoc = 0 Then
            Return False
        End If
        If LrSystemCore.ModThietLap.KiemTraTraLaiThuoc = 3 Then
            Return False
        End If
        Dim tb As DataTable
        tb = duLieuLamViec_.StoredToDatatable("checkDaRaVienKhongHuyTraLai", msg, {"matralaith", SqlDbType.Int, GetValCurentRow(dtgDaTHDSPhieu, "matralaith")})
        If IsNothing(tb) = False AndAlso tb.Rows.Count > 0 Then
            Dim strList As String = ""
            For Each dr As DataRow In tb.Rows
                ' Each line holds makcb and then the date as day/month/year. ngay must convert to
                ' a date, or CDate throws.
                strList = strList & vbCrLf & dr("makcb") & " " & " - " & CDate(dr("ngay")).ToString("dd/MM/yyyy")
            Next

            ThongBao.Hien(90751, strList)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Revokes approval of the selected approved summary. It follows the same check order as the
    ''' delete, but uses the unapprove permission and the unapprove procedure.
    ''' </summary>
    Private Sub btnHuyDuyet_Click(sender As System.Object, e As System.EventArgs) Handles btnHuyDuyet.Click
        Dim dsRet As Object
        Dim tb As DataTable
        If IsNothing(oDrPhieuTH) Then
            Return
        End If
        If Not CheckQuyen(LoaiQuyen.ChucNang, Quyens.HuyTongHopTraLai, ChucNang.Xem, "", True, "", "", True) Then Return
        ' Setting bBoKiemTraNgayTraLaiThuocKhiRV skips both the discharge check and the lock check
        ' below.
        If Not LrSystemCore.ModThietLap.bBoKiemTraNgayTraLaiThuocKhiRV Then
            If KiemTraHuyDuyet() Then
                Exit Sub
            End If

            ' A locked slip (bkhoa true) cannot be unapproved.
            If oDrPhieuTH("bkhoa") = True Then
                ThongBao.Hien(90771, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                Exit Sub
            End If

        End If

        If LrSystemCore.ModThietLap._BatQuyenDuyetTheoKho Then
            tb = duLieuLamViec_.StoredToDatatable("getKhoaKhoTraLaiThuoc", msg, {"matralaith", SqlDbType.Int, oDrPhieuTH("matralaith")})
            If tb IsNot Nothing AndAlso tb.Rows.Count > 0 Then
                For Each dr As DataRow In tb.Rows
                    If Not CheckQuyen(LoaiQuyen.Kho, dr("makkxuat"), ChucNang.Xem, "", True, "", "", True) Then
                        Exit Sub
                    End If
                Next
            Else
                Exit Sub
            End If
        End If

        dsRet = Nothing
        ' This is the same signing check as the delete, with bduyet also set.
        dsRet = duLieuLamViec_.StoredExecReturn("[spchkkysotralaith]", msg, {"sOut", "4000", "oOut", "8"}, {"matralaith", SqlDbType.Int, oDrPhieuTH("matralaith"), "bduyet", SqlDbType.Bit, True, "bsuaxoa", SqlDbType.Bit, True, "sOut", SqlDbType.NVarChar, "", "oOut", SqlDbType.Int, 0})
        If IsNothing(dsRet) Then
            ThongBao.Hien(71400, msg)
            Exit Sub
        Else
            If Not String.IsNullOrEmpty(dsRet(0).ToString) Then
                ThongBao.Hien(dsRet(1), oDrPhieuTH("sophieu"))
                Exit Sub
            End If
        End If

        If ThongBao.Hien(71103, oDrPhieuTH("sophieu")) = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        ' Only the sout text is read back here. A non-empty value means the server refused, and
        ' its text is shown with message 71118.
        dsRet = duLieuLamViec_.StoredExecReturn("[spduocduyettralaith]", msg, {"sout", "4000"}, {"matralaith", SqlDbType.Int, oDrPhieuTH("matralaith"), "sout", SqlDbType.NVarChar, ""})
        If IsNothing(dsRet) Then
            ThongBao.Hien(71400, msg)
            Exit Sub
        Else
            If Not String.IsNullOrEmpty(dsRet(0).ToString) Then
                ThongBao.Hien(71118, dsRet(0).ToString)
                Exit Sub
            End If
        End If
        Dim noidung As String = ""
        Dim preNoiDung As XElement = <pre>
Hủy duyệt phiếu tổng hợp trả lại:
matralaith = {<%= oDrPhieuTH("matralaith") %>},
sophieu = {<%= oDrPhieuTH("sophieu") %>}
</pre>
        noidung = preNoiDung.Value
        ' The entry is logged as an edit, not a delete, because the slip still exists with its
        ' approval removed.
        LuuVetNguoiDung(DuLieuLV.Sua, noidung, "Duyệt phiếu trả lại tổng hợp")

        ThongBao.Hien(71106, oDrPhieuTH("sophieu"))

        ' The recipient box is cleared and its LrGiaTri set to -1 because the slip it belonged to
        ' has left the approved list.
        txtNguoiNhan.Clear()
        txtNguoiNhan.LrGiaTri = -1
        loadTongHopdaDuyet(cbbKhoa.SelectedValue)

        If dtgDaTHDSPhieu.Rows.Count = 0 Then
            If Not dtPhieuDuyetTraLai Is Nothing Then
                dtPhieuDuyetTraLai.Clear()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shared by the approved checkbox and both signing radio buttons, so any of them reloads the
    ''' summarized list in the mode chkDaDuyet selects. txtNguoiNhan is editable only in unapproved
    ''' mode.
    ''' </summary>
    Private Sub chkDaDuyet_CheckedChanged(sender As Object, e As EventArgs) Handles chkDaDuyet.CheckedChanged, rdodaky.CheckedChanged, rdochuaky.CheckedChanged
        If chkDaDuyet.Checked Then
            dtgDaTHDSPhieu.Columns("dgvcbkhoa").Visible = True
            btnDuyetThuocVatTu.Enabled = False
            btnHuy.Enabled = False
            btnHuyDuyet.Enabled = True
            btnIn.Enabled = True
            btnInPhieuDaDuyetTongHopAll.Enabled = True
            txtNguoiNhan.ReadOnly = True
            loadTongHopdaDuyet(cbbKhoa.SelectedValue)
        Else
            dtgDaTHDSPhieu.Columns("dgvcbkhoa").Visible = False
            btnDuyetThuocVatTu.Enabled = True
            btnHuy.Enabled = True
            btnHuyDuyet.Enabled = False
            txtNguoiNhan.ReadOnly = False
            loadTongHopChuaDuyet(cbbKhoa.SelectedValue)

        End If
        ' When no summary is left, the detail tables are emptied. dtPhieuTraLaiTH is cleared only
        ' when its grid still shows rows.
        If dtgDaTHDSPhieu.Rows.Count = 0 Then
            If dtgDaTHPhieuTraLai.Rows.Count > 0 Then
                dtPhieuTraLaiTH.Clear()
            End If
            If Not dtChiTietPhieuTongHop Is Nothing Then
                dtChiTietPhieuTongHop.Clear()
            End If
        End If
        SapXep()
    End Sub

End Class

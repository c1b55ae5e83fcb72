' Handles the screen that gathers returned-item slips by department: it reloads lists, switches
' buttons, saves settings and prints summaries. Changing cbbKhoa or the txtdieutridn value reloads
' through LocKhoaKho, and most handlers exit early while DangNapForm is true so that loading the
' form triggers no reloads. The two print-parameter handlers take their ID list from dsmatralaith
' or from ticked rows in dtgDaTHDSPhieu. Each writes that list into its button's KeyData and then
' clears dsmatralaith. The shared ReportPrinted handler parses KeyData, records the print through
' a stored procedure and marks the matching dtTongPhieuTra rows as printed.
Imports LrSystemCore
Imports LrHelperCore
Partial Public Class frmTongHopTraLai
    Inherits System.Windows.Forms.Form

#Region "VARIABLES"
#End Region
#Region "Function"
    ''' <summary>
    ''' Loads the slips, the detail and then one summary for the selected department, with
    ''' chkDaDuyet choosing which summary loader runs and which buttons are enabled. btnIn is
    ''' enabled only in the approved branch; the other branch leaves it as it was.
    ''' </summary>
    Private Sub LocKhoaKho()
        Me.Cursor = Cursors.WaitCursor
        loadPhieuTraLai(cbbKhoa.SelectedValue)
        loadChiTiet(cbbKhoa.SelectedValue)
        If chkDaDuyet.Checked Then
            btnDuyetThuocVatTu.Enabled = False
            btnHuy.Enabled = False
            btnHuyDuyet.Enabled = True
            btnIn.Enabled = True
            loadTongHopdaDuyet(cbbKhoa.SelectedValue)
        Else
            btnDuyetThuocVatTu.Enabled = True
            btnHuy.Enabled = True
            btnHuyDuyet.Enabled = False
            loadTongHopChuaDuyet(cbbKhoa.SelectedValue)
        End If
        SapXep()
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub SapXep()
    End Sub
#End Region
#Region "EVENTS"
    Private Sub cbbKhoa_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbbKhoa.SelectedIndexChanged
        If DangNapForm Then Exit Sub
        ' Builds the filter for txtdieutridn from the department value. For example, value 5 gives
        ' "@makk = '5'". The same string is also stored in LrKhoaBoSung.
        txtdieutridn.LrCauLenhThamSo = "@makk = '" & cbbKhoa.SelectedValue & "'"
        txtdieutridn.LrTuDongLaynguon = True
        txtdieutridn.LrKhoaBoSung = txtdieutridn.LrCauLenhThamSo
        ' The choice is saved under "cbbKhoa" in the section named after the form, but only when a
        ' value is selected.
        If Not IsNothing(cbbKhoa.SelectedValue) Then mIni_.WriteString("cbbKhoa", Name, Nothing) = cbbKhoa.SelectedValue.ToString
        LocKhoaKho()
    End Sub
    Private Sub cbbKhoXuat_SelectedIndexChanged(sender As Object, e As EventArgs)
        If DangNapForm Then Exit Sub
        LocKhoaKho()
    End Sub
    Private Sub btnLuuMacDinh_Click(sender As Object, e As EventArgs) Handles btnLuuMacDinh.Click
        Dim strTenMauIn As String = TenMauIn
        Dim loaidv As String = ""
        ' The service-type list is the maloaidichvu of rows ticked with chon=1 in dtgKhoan, joined
        ' by commas. Codes 3 and 7 give "3,7", and no ticks give an empty string.
        Dim dtLoaidv As DataTable = GetDatatableFromDataSource(dtgKhoan, "")
        Dim dr() As DataRow = dtLoaidv.Select("chon=1")
        Dim khoa = Function(p As DataRow) p.Item("maloaidichvu")
        loaidv = Join(dr.Select(khoa).ToArray, ",")
        Dim err_ = ""
        ' Saves the default template for this screen. When cbbKho holds DBNull the warehouse is
        ' sent as 0, and tab is always 0. Success does nothing further; on failure, message 90303
        ' is shown with the procedure's error text.
        If duLieuLamViec_.StoredExec("setmacdinhmauintonghoptralai", err_, "tenmauin", SqlDbType.NVarChar, TenMauIn _
                                    , "makk_kho", SqlDbType.Int, If(CBool(ModPrirenorSys.IsDBNull(cbbKho.SelectedValue)), 0, cbbKho.SelectedValue) _
                                    , "loaidichvu", SqlDbType.NVarChar, loaidv _
             , "tab", SqlDbType.Int, 0) Then
        Else
            ThongBao.Hien(90303, err_)
        End If
    End Sub
    Private Sub frmTongHopTraLai_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' When iSuDungKySo_ is 0, the signing picture and panel are hidden.
        If iSuDungKySo_ = 0 Then
            picKySo.Visible = False
            palky.Visible = False
        End If
        txtNgayDuyet.Value = LrHelperCore.ModSoldarenHel.Now(Nothing)
        txtNguoiTongHop.LrGiaTri(False) = iNguoiDungID_
        If duocDuyet_ Then
            TabTongHop.SelectedTab = TabTongHop.TabPages("TabPageDaTongHop")
        Else
            TabTongHop.SelectedTab = TabTongHop.TabPages("TabPageChuaTongHop")
        End If
        ' The loop casts every control in the settings panel, so the panel must hold only
        ' CheckBoxX controls. Each box starts from the registry value "DuyetTraTH_" plus its name,
        ' defaulting to False. The added handler saves back only for an admin holding exactly
        ' Ctrl, so any other click changes the box just for this session.
        For Each chkcaidat As CommonComponents.CheckBoxX In btncaidat.ExPanel.Controls
            chkcaidat.Checked = GetRegedit(Name, "DuyetTraTH_" & chkcaidat.Name, False)
            chkcaidat.ReadOnly = Not IsAdmin()
            AddHandler chkcaidat.CheckedChanged, Sub(senderx As Object, ex As EventArgs)
                                                     If Not IsAdmin() Then Exit Sub
                                                     If Control.ModifierKeys <> Keys.Control Then Exit Sub
                                                     SetRegedit(Name, "DuyetTraTH_" & senderx.Name, senderx.Checked)
                                                 End Sub
        Next
    End Sub
    ''' <summary>
    ''' When checked, hides the grid of approved slips and its title panel, and stores the state as
    ''' the text "True" or "False" in mIni_.
    ''' </summary>
    Private Sub AnHienChiTietTraLai()
        If chkHienMinhChiTiet.Checked Then
            dtgDaTHPhieuTraLai.Visible = False
            panTieuDeDaTHPhieuTralai.Visible = False
            mIni_.WriteString("HienMinhChiTiet", Me.Name, Nothing) = CStr(True)
        Else
            dtgDaTHPhieuTraLai.Visible = True
            panTieuDeDaTHPhieuTralai.Visible = True
            mIni_.WriteString("HienMinhChiTiet", Me.Name, Nothing) = CStr(False)
        End If
    End Sub
    Private Sub chkHienMinhChiTiet_CheckedChanged(sender As Object, e As EventArgs) Handles chkHienMinhChiTiet.CheckedChanged
        If DangNapForm Then Exit Sub
        AnHienChiTietTraLai()
        loadView()
    End Sub
#End Region
#Region "PRINT"
#Region "InPhieuDaDuyetAll"
    Private Sub btnInPhieuDaDuyetTongHopAll_PrintParamNeeded(sender As Object, e As LrHelperCore.PrintParamNeededEventArgs) Handles btnInPhieuDaDuyetTongHopAll.PrintParamNeeded
        ' A failed permission check only sets e.Cancel; the parameters below are still filled.
        If Not CheckQuyen(LoaiQuyen.Nggiay_Hien, Quyens.TongHopTraLai, ChucNang.InTuDonglap, "", True, "", "", True) Then e.Cancel = True
        ' Signature info is loaded into listCK only when oDrPhieuTH's table has a daky column and
        ' its value is not empty.
        If oDrPhieuTH.Table.Columns.Contains("daky") AndAlso Not String.IsNullOrEmpty(oDrPhieuTH("daky").ToString) Then listCK = LrSystemCore.modReport.AddSignInfo(oDrPhieuTH("daky"))
        ' {matralaith} in this SQL is filled from the parameter of the same name set below, and
        ' kieumau is fixed at 1.
        btnInPhieuDaDuyetTongHopAll.PhkSQLDefault = "intonghoptralaiall  @matralaith='{matralaith}', @kieumau=1"
        e.Params.Clear()

        Dim strPelriMex As String = ""
        ' With no stored list, the PelriMex come from the rows ticked with bchon=1 and are joined by
        ' commas.
        If dsmatralaith.Length = 0 Then
            Dim dtDaTH As DataTable = LrSystemCore.ModSysOld.GetDatatableFromDataSource(dtgDaTHDSPhieu, "")
            Dim dr() As DataRow = dtDaTH.Select("bchon=1")
            strPelriMex = Join(dr.Select(Function(p As DataRow) p("matralaith")).ToArray, ",")
        Else
            strPelriMex = dsmatralaith
        End If

        e.Params.TrySetValue("makcb", "xxx", True)
        ' Both branches set the same list, so designing and printing use identical IDs.
        If e.ForDesign Then
            e.Params.TrySetValue("matralaith", strPelriMex, True)
        Else
            e.Params.TrySetValue("matralaith", strPelriMex, True)
        End If
        ' ReportPrinted splits KeyData on "|" and reads the second part as the ID list, so an ID
        ' list must never contain "|". Example: PelriMex 12 and 15 give "TraLaiTH|12,15|<template
        ' type>|<template id>".
        btnInPhieuDaDuyetTongHopAll.KeyData = "TraLaiTH|" & e.Params("matralaith") & "|" & e.LoaiMauIn & "|" & e.IdMauIn
        ' Clearing the stored list makes the next print fall back to the ticked rows unless
        ' dsmatralaith is set again first.
        dsmatralaith = ""
    End Sub
#End Region
#Region "InThuongXuyen"
    Private Sub BtnIn_PrintParamNeeded(sender As Object, e As PrintParamNeededEventArgs) Handles btnIn.PrintParamNeeded
        If Not CheckQuyen(LoaiQuyen.Nggiay_Hien, Quyens.TongHopTraLai, ChucNang.InTuDongLap, "", True, "", "", True) Then e.Cancel = True
        If oDrPhieuTH.Table.Columns.Contains("daky") AndAlso Not String.IsNullOrEmpty(oDrPhieuTH("daky").ToString) Then listCK = LrSystemCore.modReport.AddSignInfo(oDrPhieuTH("daky"))
        ' Unlike the print-all handler, this template also takes the service types and the
        ' department and warehouse values.
        btnIn.PhkSQLDefault = "intralaith  @matralaith='{matralaith}', @maloaidichvu=N'{maloaidichvu}',@makk_khoa='{makk_khoa}',@makk_kho='{makk_kho}'"
        e.Params.Clear()
        Dim loaidv As String = ""
        Dim dtLoaidv As DataTable = GetDatatableFromDataSource(dtgKhoan, "")
        Dim dr() As DataRow = dtLoaidv.Select("chon=1")
        Dim khoa = Function(p As DataRow) p.Item("maloaidichvu")
        loaidv = Join(dr.Select(khoa).ToArray, ",")
        ' With no stored list, dsmatralaith is filled from rows ticked with bchon=1. If none are
        ' ticked it stays empty, so the current row's ID is used instead.
        If dsmatralaith.Length = 0 Then
            Dim dtDaTH As DataTable = LrSystemCore.ModSysOld.GetDatatableFromDataSource(dtgDaTHDSPhieu, "")
            Dim drDaTh() As DataRow = dtDaTH.Select("bchon=1")
            dsmatralaith = Join(drDaTh.Select(Function(p As DataRow) p("matralaith")).ToArray, ",")
        End If
        If e.ForDesign Then
            e.Params.TrySetValue("makcb", "xx", True)
            e.Params.TrySetValue("maloaidichvu", loaidv, True)
            If Not dsmatralaith Is Nothing AndAlso dsmatralaith.Length > 0 Then
                e.Params.TrySetValue("matralaith", dsmatralaith, True)
            Else
                ' Reads the current row's value from the column bound to dgvcmatralaith, with -1
                ' as the fallback.
                e.Params.TrySetValue("matralaith", GetValCurentRow(dtgDaTHDSPhieu, dtgDaTHDSPhieu.Columns("dgvcmatralaith").DataPropertyName, -1), True)
            End If
            e.Params.TrySetValue("makk_khoa", cbbKhoa.SelectedValue, True)
            e.Params.TrySetValue("makk_kho", cbbKho.SelectedValue, True)
        Else
            e.Params.TrySetValue("makcb", "xx", True)
            e.Params.TrySetValue("maloaidichvu", loaidv, True)
            If Not dsmatralaith Is Nothing AndAlso dsmatralaith.Length > 0 Then
                e.Params.TrySetValue("matralaith", dsmatralaith, True)
            Else
                e.Params.TrySetValue("matralaith", GetValCurentRow(dtgDaTHDSPhieu, dtgDaTHDSPhieu.Columns("dgvcmatralaith").DataPropertyName, -1), True)
            End If
            e.Params.TrySetValue("makk_khoa", cbbKhoa.SelectedValue, True)
            e.Params.TrySetValue("makk_kho", cbbKho.SelectedValue, True)
        End If
        ' Uses the same KeyData layout as the print-all handler so that ReportPrinted can parse
        ' either button.
        btnIn.KeyData = "TraLaiTH|" & e.Params("matralaith") & "|" & e.LoaiMauIn & "|" & e.IdMauIn
        dsmatralaith = ""
    End Sub
#End Region
    Private Sub btnInPhieuDaDuyetTongHopAll_ReportPrinted(sender As Object, printResult As LrHelperCore.PrintResult, soLanDaIn As Integer) Handles btnIn.ReportPrinted, btnInPhieuDaDuyetTongHopAll.ReportPrinted
        ' Fewer than two parts means KeyData was never set by a print-parameter handler, so there
        ' are no PelriMex to update.
        Dim s As Object = sender.KeyData.Split("|")
        Dim msg As String = ""
        If s.Length > 1 Then
            ' The procedure returns oOut as element 0 and sOut as element 1. Nothing means the
            ' call failed and message 71400 is shown; a non-empty sOut is shown with oOut as its
            ' code; only an empty sOut leads to marking rows.
            Dim ketqua As Object = duLieuLamViec_.StoredExecReturn("[spTralaiTHUpdateLanIn]",
                                          msg, New String() {
                                                             "oOut", "8", "sOut", "4000"},
             "dsmatralaith", SqlDbType.NVarChar, s(1) _
             , "oOut", SqlDbType.Int, 0 _
             , "sOut", SqlDbType.NVarChar, "")
            If IsNothing(ketqua) Then
                ThongBao.Hien(71400, msg)
            ElseIf Not String.IsNullOrEmpty(ketqua(1).ToString) Then
                ThongBao.Hien(CInt(ketqua(0)), ketqua(1).ToString)
            Else
                ' Each ID goes unquoted into the filter, so "12,15" gives "matralaith = 12" and
                ' then "matralaith = 15". Only the first match is set as printed, and
                ' AcceptChanges keeps that change from showing as a pending edit.
                Dim ds As Object = s(1).Split(",")
                For Each id In ds
                    Dim dr() As DataRow = dtTongPhieuTra.Select("matralaith = " & id)
                    If dr.Length > 0 Then
                        dr(0).Item("dain") = True
                        dr(0).AcceptChanges()
                    End If
                Next
            End If
        Else
            ' Shows the raw KeyData so that the unparsed value can be seen.
            ThongBao.Hien("Có lỗi xảy ra khi cập nhật trạng thái đã in phiếu!" & vbCrLf & sender.KeyData)
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Recolours every row of dtgDaTHDSPhieu on each call, whichever cell is being formatted. Rows
    ''' with bkhoa True are shown red on yellow, and all others black on white.
    ''' </summary>
    Private Sub dtgTongPhieuTra_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs)
        For i = 0 To dtgDaTHDSPhieu.Rows.Count - 1
            If dtgDaTHDSPhieu.Rows(i).Cells("bkhoa").Value = True Then
                dtgDaTHDSPhieu.Rows(i).DefaultCellStyle.ForeColor = Color.Red
                dtgDaTHDSPhieu.Rows(i).DefaultCellStyle.BackColor = Color.Yellow
            Else
                dtgDaTHDSPhieu.Rows(i).DefaultCellStyle.ForeColor = Color.Black
                dtgDaTHDSPhieu.Rows(i).DefaultCellStyle.BackColor = Color.White
            End If
        Next
    End Sub
    ''' <summary>
    ''' Ctrl or Shift must be the only modifier held. An admin holding Ctrl saves the registry
    ''' default, and an admin holding Shift deletes it. Any other case, including Ctrl+Shift, saves
    ''' the per-user value under "DuyetInNgay".
    ''' </summary>
    Private Sub chkInNgayKhiDuyet_CheckedChanged(sender As Object, e As EventArgs) Handles chkInNgayKhiDuyet.CheckedChanged
        If IsAdmin() AndAlso Control.ModifierKeys = Keys.Control Then
            SetRegedit("chkInNgayKhiDuyet", "chkInNgayKhiDuyet", chkInNgayKhiDuyet.Checked)
        ElseIf IsAdmin() AndAlso Control.ModifierKeys = Keys.Shift Then
            DelRegedit("chkInNgayKhiDuyet", "chkInNgayKhiDuyet")
        Else
            mIni_.WriteString("DuyetInNgay", Me.Name, Nothing) = CStr(chkInNgayKhiDuyet.Checked)
        End If
    End Sub

    ''' <summary>
    ''' Follows the same three-way rule as chkInNgayKhiDuyet, under the key chkDuyetInPhieu.
    ''' </summary>
    Private Sub chkDuyetInPhieu_CheckedChanged(sender As Object, e As EventArgs) Handles chkDuyetInPhieu.CheckedChanged
        If IsAdmin() AndAlso Control.ModifierKeys = Keys.Control Then
            SetRegedit("chkDuyetInPhieu", "chkDuyetInPhieu", chkDuyetInPhieu.Checked)
        ElseIf IsAdmin() AndAlso Control.ModifierKeys = Keys.Shift Then
            DelRegedit("chkDuyetInPhieu", "chkDuyetInPhieu")
        Else
            mIni_.WriteString("chkDuyetInPhieu", Me.Name, Nothing) = CStr(chkDuyetInPhieu.Checked)
        End If
    End Sub

    Private Sub txtdieutridn_ValueChanged(sender As Object, e As LrSystemCore.LrTextBoxValueChangedEventArgs) Handles txtdieutridn.ValueChanged
        If DangNapForm Then Exit Sub
        LocKhoaKho()
    End Sub
    Private Function ChkCoTheThaoTacTH(ByVal row As DataRow) As Boolean
        ' The range includes both ends and compares full DateTime values, so time of day counts.
        ' The row's ngay must not be null, because CDate is applied to it.
        If CDate(row("ngay")) >= txtTuNgay.Value AndAlso Not CDate(row("ngay")) > txtDenNgay.Value Then
            Return True
        End If
        Return False
    End Function

    Private Sub gmcCheck_RowCanCheckNeeded(sender As Object, e As LrSystemCore.DataRowActivedEventAgrs) Handles gmcCheck.RowCanCheckNeeded
        ' In gmcCheck, only rows whose ngay falls in the chosen date range can be ticked.
        e.Actived = ChkCoTheThaoTacTH(e.DataRow)
    End Sub

    Private Function ChkCoTheThaoTacTH1(ByVal row As DataRow) As Boolean
        ' Applies the same inclusive range test to ngaylap instead of ngay.
        If CDate(row("ngaylap")) >= txtTuNgay.Value AndAlso Not CDate(row("ngaylap")) > txtDenNgay.Value Then Return True
        Return False
    End Function

    Private Sub GridMultiTongPhieuTra_RowCanCheckNeeded(sender As Object, e As LrSystemCore.DataRowActivedEventAgrs) Handles GridMultiTongPhieuTra.RowCanCheckNeeded
    End Sub
End Class

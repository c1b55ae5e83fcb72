' Event handlers for a form that lists records in `dgvBN` and edits work done on them through the
' grids `dgvTT` and `dgvThucHien`. Selecting a row in `dgvBN` filters `oDtDS_` by its `makcb` into
' `oDtTT_`, which feeds `dgvTT`. Entering a `dgvTT` row then loads the machines via
' `LayMayThucHien` and the procedure via `NapThuThuat`. The shared flag `bDangNap_` is set while
' data is being bound, and most handlers return early while it is true. Filter choices are saved
' either through `SetDefChecked` or directly into `mIni_` under this form's name, and `Load`
' restores them before the first `LayDanhSach`.
Imports System.Data.SqlClient
Imports LrDllSupport.ModBaoCao
Imports LrSystem30.frmMainNew
Imports LrSystemCore
Imports LrSystemCore.ModGiapSys
Imports LrSystemCore.ModHieuSys
Imports LrHelperCore
Imports Nitgen.SDK.BSP
Imports System.IO

Partial Public Class frmThuThuatLam
    Inherits Form

    ''' <summary>
    ''' Order matters: grid layouts, date range, rooms and saved choices are all set up before
    ''' `bDangNap_` is cleared and `LayDanhSach` runs, so the first list already uses the restored
    ''' filters.
    ''' </summary>
    Private Sub frmThuThuatLam_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If CheDoThietKe() Then Return
        DongBoLuoi(True, {dtgDVSC})
        Me.Icon = PhienBan.IcoLogo(PhienBan.iDoiTac)
        cboMau.Visible = iSuDungKySo_ <> 0
        cboMau.DisplayMember = "tenmauinorg"
        cboMau.ValueMember = "keymauin"
        LoadMau()
        LayDinhDangLuoi(Me.Name & "_" & dgvBN.Name, sDinhDangBN_)
        LayDinhDangLuoi(Me.Name & "_" & dgvTT.Name, sDinhDangTT_)
        LayDinhDangLuoi(Me.Name & "_" & dgvCDTruocMo.Name, sDinhDangTM_)
        LayDinhDangLuoi(Me.Name & "_" & dgvCDSauMo.Name, sDinhDangSM_)
        LayDinhDangLuoi(Me.Name & "_" & dgvThucHien.Name, sDinhDangTH_)
        ' The default range covers today only, from 00:00 to 23:59.
        txtTuNgay.Text = Now.ToString("dd/MM/yyyy 00:00")
        txtDenNgay.Text = Now.ToString("dd/MM/yyyy 23:59")
        ptbLuocDo.BackgroundImage = Nothing
        ptbLuocDo.Tag = ""
        Dich(Me)
        NapMoTa()
        LayPhongLam()
        bDangNap_ = False
        ' `bDangNap_` is already False here, so the restored values can fire the change handlers
        ' below, which save them again through `SetDefChecked`.
        GetDefChecked(cboPhongLam, chkLocTim, txtTuoiTu, txtTuoiDen, chkIPInToTrinhSauKhiLam, chkTLLayThoiGianKhaiBao, chkTLGiuEvrofenDKLoc, chkTLChonDichVu)
        If cboPhongLam.SelectedIndex < 0 AndAlso cboPhongLam.Items.Count > 0 Then
            cboPhongLam.SelectedIndex = 0
        End If
        ' An upper age of 0 is replaced by 999, so by default the age filter does not exclude
        ' anyone.
        If txtTuoiDen.LrGiaTri = 0 Then
            txtTuoiDen.Text = 999
        End If
        NutBam("11020103")

        ' These combos are restored straight from the form's ini section, keyed by each control's
        ' name.
        cbomadoituong.SelectedString = mIni_.ReadString(cbomadoituong.Name, , Me.Name)
        cbodangdieutri.SelectedString = mIni_.ReadString(cbodangdieutri.Name, , Me.Name)
        cbomakk.SelectedString = mIni_.ReadString(cbomakk.Name, , Me.Name)
        cbomaphong.SelectedString = mIni_.ReadString(cbomaphong.Name, , Me.Name)
        cbomahh.SelectedString = mIni_.ReadString(cbomahh.Name, , Me.Name)
        LayDanhSach()
    End Sub

    Private Sub frmThuThuatLam_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Each code is wrapped in commas before the search, so the match is exact. A code that
        ' only appears inside a longer listed code does not count.
        lblMaCalralixPhapTD.LrHienDauNhac = Not ",68440,".Contains(String.Format(",{0},", sMaCoSoKCB))
    End Sub

    Private Sub cboPhongLam_ValueChanged(sender As Object, e As LrComboBoxValueChangedEventArgs) Handles cboPhongLam.ValueChanged
        ' Skips saving while loading, or when the room combo has no usable selected value.
        If bDangNap_ OrElse (sender Is cboPhongLam AndAlso (IsNothing(cboPhongLam.SelectedValue) OrElse (Not IsDBNull(cboPhongLam.SelectedValue) AndAlso cboPhongLam.SelectedValue = Nothing))) Then Return
        SetDefChecked(sender)
    End Sub

    Private Sub txtTuoi_ValueChanged(sender As Object, e As EventArgs) Handles txtTuoiDen.ValueChanged, txtTuoiTu.ValueChanged
        If bDangNap_ Then Return
        SetDefChecked(sender)
    End Sub

    Private Sub txtMa_ValueChanged(sender As Object, e As LrTextBoxValueChangedEventArgs) Handles txtMaCalralixPhapTD.ValueChanged, txtMaCalralixPhapPT.ValueChanged, txtMaHinhThucPT.ValueChanged, txtmaphanloai.ValueChanged
        If bDangNap_ Then Return
        ' The control's `Tag`, not its `Text`, is what gets stored under its name in this form's
        ' ini section.
        mIni_.WriteString(sender.Name, Me.Name, Nothing) = sender.Tag.ToString
    End Sub

    Private Sub chkHoanTatMo_CheckedChanged(sender As Object, e As EventArgs) Handles chkHoanTatMo.CheckedChanged
        If bDangNap_ Then Return
        mIni_.WriteString(sender.Name, Me.Name, Nothing) = CType(sender, LrCheckBox).CheckedNumber
    End Sub

    Private Sub chkChuaLam_CheckedChanged(sender As Object, e As EventArgs) Handles chkChuaLam.CheckedChanged
        ' These two boxes follow `chkDaLam` and are updated before the `bDangNap_` check, so they
        ' stay in step even during loading.
        chkDaHoanTatMo.Enabled = chkDaLam.Checked
        chkChuaHoanTatMo.Enabled = chkDaLam.Checked
        If bDangNap_ Then Return
        LayDanhSach()

        ' Only for the listed facility code: an "all" room row (`makk` = 0, `maphong` = 0) is
        ' added at the top when `chkChuaLam` is unchecked and removed when it is checked.
        If ",38011,".Contains(String.Format(",{0},", sMaCoSoKCB)) Then
            Dim dt As DataTable = CType(cboPhongLam.DataSource, DataTable)

            If IsNothing(dt) = False Then

                Dim iSelect As Integer = 0
                ' The current room is remembered because rebinding the `DataSource` resets the
                ' selection.
                If IsNothing(cboPhongLam.SelectedValue) = False Then iSelect = cboPhongLam.SelectedValue

                Dim r() As DataRow = dt.Select("makk=0 And maphong=0")

                If chkChuaLam.Checked = False AndAlso r.Length = 0 Then
                    Dim dr As DataRow = dt.NewRow
                    dr.Item("chon") = False
                    dr.Item("makk") = 0
                    dr.Item("tenkk") = "Tất cả"
                    dr.Item("maphong") = 0
                    dr.Item("tenphong") = "Tất cả"
                    dt.Rows.InsertAt(dr, 0)
                ElseIf chkChuaLam.Checked = True AndAlso r.Length > 0 Then
                    dt.Rows.Remove(r(0))
                End If

                ' `AcceptChanges` keeps the inserted or removed row from staying as a pending
                ' change in the table.
                dt.AcceptChanges()
                cboPhongLam.DataSource = dt
                If iSelect <> 0 Then cboPhongLam.SelectedValue = iSelect
            End If
        End If
    End Sub

    Private Sub dgvBN_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgvBN.RowEnter
        ' The instrument combo is unbound and reconfigured before the early return, so it is
        ' cleared even while loading or between rows.
        cboInstrumentID.DataSource = Nothing
        cboInstrumentID.ValueMember = "InstrumentID"
        cboInstrumentID.DescriptionMember = "InstrumentID"
        cboInstrumentID.DescriptionColumnWidth = 200
        cboInstrumentID.DisplayMember = "tenmay"

        If bDangNap_ = True OrElse dgvBN.LrDangVaoDong OrElse oDtDS_ Is Nothing Then Return
        sCT = ""
        sMaKcb_ = ""
        iMaPhauThuat_ = 0
        If e.RowIndex < 0 OrElse dgvBN.RowCount = 0 Then
            ' With no selected row, `dgvTT` gets a table with the same columns but no rows.
            oDtTT_ = oDtDS_.Clone
            dgvTT.DataSource = oDtTT_.DefaultView
        Else
            Dim iRow As Integer = e.RowIndex
            If e.RowIndex >= dgvBN.RowCount Then iRow = dgvBN.RowCount - 1

            Dim r As DataRow = CType(CType(dgvBN.Rows(e.RowIndex).DataBoundItem, DataRowView).Row, DataRow)
            sCT = r("ct").ToString
            sMaKcb_ = r("makcb").ToString
            sHoTen_ = r("hoten").ToString
            sDangDieuTri_ = r("dangdieutri").ToString

            ' `bDangNap_` stays set while `dgvTT` is rebound, so its own `RowEnter` is suppressed.
            ' It is then called once, explicitly, for the first row. `ToTable` gives `dgvTT` a
            ' separate table, and the row filter stays set on `oDtDS_`.
            bDangNap_ = True
            oDtDS_.DefaultView.RowFilter = "makcb = '" & sMaKcb_ & "'"
            oDtTT_ = oDtDS_.DefaultView.ToTable
            dgvTT.DataSource = oDtTT_.DefaultView
            bDangNap_ = False
            dgvTT_RowEnter(dgvTT, New DataGridViewCellEventArgs(0, 0))
        End If
    End Sub

    Private Sub dgvTT_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgvTT.RowEnter
        If bDangNap_ OrElse dgvTT.LrDangVaoDong Then Return

        ' The current `maphauthuat` is reset first, so a row without data leaves it at 0.
        iMaPhauThuat_ = 0
        Dim r As DataRow = GetCurrentRow(dgvTT, e.RowIndex)
        If IsNothing(r) = False Then
            iMaPhauThuat_ = ValNothing(r("maphauthuat"))
        End If

        ' When `chkChuaLam` is checked, or the index is past the last row, the procedure is loaded
        ' in the other mode (`False`) and the machine lookup is skipped.
        If chkChuaLam.Checked = True OrElse e.RowIndex >= dgvTT.RowCount Then
            If IsNothing(oDtPT_) = False Then oDtPT_.Clear()
            NapThuThuat(ValNothing(iMaPhauThuat_), False)
            Return
        End If

        'Nạp lại ktv và các máy móc liên quan
        LayMayThucHien(r("mahh").ToString, cboPhongLam.SelectedItem("makk").ToString, cboPhongLam.SelectedItem("maphong").ToString)

        'Nạp thủ thuật
        NapThuThuat(ValNothing(iMaPhauThuat_), True)
    End Sub

    Private Sub dgvTT_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dgvTT.CurrentCellDirtyStateChanged
        ' This block runs only once the cell is no longer dirty, that is, on the second call
        ' triggered by the `CommitEdit` at the bottom.
        If Not dgvTT.IsCurrentCellDirty Then
            Dim oDt As DataTable = GetDatatableFromDataSource(dgvTT.DataSource)
            Dim r As DataRow
            Dim rows() As DataRow

            If chkTLChonDichVu.Checked Then
                '---Nếu chọn thì chọn tất cả các dịch vụ cùng loại ở phía dưới---
                r = GetCurrentRow(dgvTT, -1)
                ' Every row with the same `mahh` as the current row takes its `chon` value, so
                ' ticking one service ticks all services of that kind.
                rows = oDt.Select("mahh=" & ValNothing(r.Item("mahh")))
                Dim b As Boolean = ValBoolean(r.Item("chon"))
                For Each drr As DataRow In rows
                    drr.Item("chon") = b
                    drr.AcceptChanges()
                Next
            End If

            rows = oDt.Select("chon=1")
            Dim sMahh As String = ""
            For Each rr As DataRow In rows
                ' The list and the value are both wrapped in commas for an exact match. For
                ' example, with the list "5,15", wrapped ",5,15,", a 1 is not found and gets
                ' added, giving "5,15,1". A repeated 5 is skipped.
                If ("," & sMahh & ",").Contains("," & IsNullOrEmpty(rr.Item("mahh").ToString, 0) & ",") = False Then
                    sMahh &= If(sMahh.Length > 0, ",", "") & IsNullOrEmpty(rr.Item("mahh").ToString, 0)
                End If
            Next

            'Lấy ktv đi kèm theo và máy móc đi kèm
            If IsNothing(cboPhongLam.SelectedItem) = False Then LayMayThucHien(sMahh, cboPhongLam.SelectedItem("makk").ToString, cboPhongLam.SelectedItem("maphong").ToString)

        End If
        ' Committing immediately pushes a checkbox toggle into the data row and raises this event
        ' again with the cell clean. That second call is what runs the block above.
        dgvTT.CommitEdit(DataGridViewDataErrorContexts.Commit)

    End Sub

    Private Sub tabThucHien_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabThucHien.SelectedIndexChanged
        If bDangNap_ = True Then Return
        If tabThucHien.SelectedTab Is tpThucHien Then
            HienDieuKhien()
        End If
    End Sub

    Private Sub cboMoTa_ValueChanged(sender As Object, e As LrComboBoxValueChangedEventArgs) Handles cboMoTa.ValueChanged
        ' Selecting a template copies its text fields into the editors. It does nothing while
        ' loading or when the combo is read-only.
        If bDangNap_ OrElse cboMoTa.ReadOnly Then Return
        Dim r As DataRow = cboMoTa.SelectedItem
        If r IsNot Nothing Then
            txtMoTa.Text = r.Item("mota").ToString.Trim
            txtGhiChu.Text = r.Item("ghichu").ToString.Trim
            txtQuariMex.Text = r.Item("quarimex").ToString.Trim
            txtHoiChan.Text = r.Item("hoichan").ToString.Trim
            If String.IsNullOrEmpty(r.Item("anhluocdo").ToString) Then
                'Nếu chưa có thì lấy tiếp ở máy chủ
                Dim sErr As String = ""
                ' The sketch image is fetched by `mamota` only when the template row lacks it.
                ' Writing it back into `r` means the next selection of the same template skips the
                ' server call.
                Dim dt As DataTable = duLieuLamViec_.StoredToDatatable("spgetphauthuatmotaluocdo", sErr, {"mamota", SqlDbType.Int, r.Item("mamota")})

                If dt Is Nothing OrElse sErr <> "" Then
                    ThongBao.Hien(52371, sErr)
                End If

                If IsNothing(dt) = False AndAlso dt.Rows.Count <> 0 Then
                    r.Item("anhluocdo") = dt.Rows(0).Item("anhluocdo")
                End If
            End If
            If Not String.IsNullOrEmpty(r.Item("anhluocdo").ToString) Then
                Try
                    ' The stored sketch is Base64 text. If decoding or reading the image throws,
                    ' the exception is caught and the picture box keeps what it had.
                    Dim bytes As Byte() = Convert.FromBase64String(r.Item("anhluocdo").ToString)
                    Using ms As New MemoryStream(bytes)
                        ' The image reads from its own stream, which is left open for the image's lifetime.
                        Dim anh As Image = Image.FromStream(New MemoryStream(bytes))
                        ptbLuocDo.BackgroundImage = anh
                        ' The `Tag` `"AnhTuDong"` marks the picture as coming from a template.
                        ptbLuocDo.Tag = "AnhTuDong"
                        If IsNothing(bAnhLD) Then bAnhLD = New Dictionary(Of String, Byte())
                        If IsNothing(ptbLuocDo.BackgroundImage) = False Then
                            ' The image bytes are cached per position of `hsbAnh`: scroll value 2
                            ' uses key "Anh2". An existing entry is overwritten rather than added
                            ' twice.
                            If bAnhLD.ContainsKey("Anh" & hsbAnh.Value.ToString) = True Then
                                bAnhLD("Anh" & hsbAnh.Value.ToString) = ImageToByteArray(ptbLuocDo.BackgroundImage)
                            Else
                                bAnhLD.Add("Anh" & hsbAnh.Value.ToString, ImageToByteArray(ptbLuocDo.BackgroundImage))
                            End If
                        Else
                            If bAnhLD.ContainsKey("Anh" & hsbAnh.Value.ToString) = True Then
                                bAnhLD("Anh" & hsbAnh.Value.ToString) = Nothing
                            Else
                                bAnhLD.Add("Anh" & hsbAnh.Value.ToString, Nothing)
                            End If
                        End If

                    End Using
                Catch ex As Exception
                End Try
            End If
        End If

    End Sub

    Private Sub lblAiLam_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblAiLam.LinkClicked
        ' Nothing opens when the label has no `Tag` set.
        If lblAiLam.Tag = "" Then Return
        ShowAiLam(lblAiLam.Tag)
    End Sub

    Private Sub chkIPInToTrinhSauKhiLam_CheckedChanged(sender As Object, e As EventArgs) Handles chkIPInToTrinhSauKhiLam.CheckedChanged
        If bDangNap_ Then Return
        SetDefChecked(sender)
    End Sub

    Private Sub chkTLLayThoiGianKhaiBao_CheckedChanged(sender As Object, e As EventArgs) Handles chkTLLayThoiGianKhaiBao.CheckedChanged
        If bDangNap_ Then Return
        SetDefChecked(sender)
    End Sub

    Private Sub chkTLGiuEvrofenDKLoc_CheckedChanged(sender As Object, e As EventArgs) Handles chkTLGiuEvrofenDKLoc.CheckedChanged
        If bDangNap_ Then Return
        SetDefChecked(sender)
    End Sub

    Private Sub chkTLChonDichVu_CheckedChanged(sender As Object, e As EventArgs) Handles chkTLChonDichVu.CheckedChanged
        If bDangNap_ Then Return
        SetDefChecked(sender)
    End Sub

    Private Sub txtNgayBatDauMo_ValueChanged(sender As Object, e As EventArgs) Handles txtNgayBatDauMo.ValueChanged
        ' End times are derived only from services that pass the view's current filter and are
        ' ticked. With none ticked, the end fields are left unchanged.
        If bDangNap_ OrElse IsNothing(oDtTT_) Then Return

        Dim sFilter As String = oDtTT_.DefaultView.RowFilter
        If sFilter.Length > 0 Then
            sFilter &= " And chon = 1"
        Else
            sFilter = "chon = 1"
        End If
        Dim rows() As DataRow = oDtTT_.Select(sFilter)

        If rows.Length = 0 Then Return
        Dim giotu As Integer
        Dim giotuKTV As Integer
        ' The shortest nonzero declared duration among the ticked rows is used. For rows of 30 and
        ' 45 minutes with a start of 08:00, the end becomes 08:30. Zero durations are excluded so
        ' they cannot win the `MIN`.
        giotu = ValNothing(oDtTT_.Compute("MIN(thoigianlam)", "chon=1 AND thoigianlam <> 0"))
        giotuKTV = ValNothing(oDtTT_.Compute("MIN(thoigianlamktv)", "chon=1 AND thoigianlamktv <> 0"))

        ' Without the "use declared time" option, or with no declared duration, the end falls back
        ' to 23:59 on the start day.
        If chkTLLayThoiGianKhaiBao.Checked = False OrElse giotu = 0 Then
            txtNgayKetThucMo.Text = txtNgayBatDauMo.Value.ToString("dd/MM/yyyy 23:59")
        Else
            txtNgayKetThucMo.Value = DateAdd(DateInterval.Minute, giotu, txtNgayBatDauMo.Value)
        End If
        If chkTLLayThoiGianKhaiBao.Checked = False OrElse giotuKTV = 0 Then
            txtNgayKetThucTH.Text = txtNgayBatDauMo.Value.ToString("dd/MM/yyyy 23:59")
        Else
            txtNgayKetThucTH.Value = DateAdd(DateInterval.Minute, giotuKTV, txtNgayBatDauMo.Value)
        End If

    End Sub

    Private Sub dgvThucHien_ColumnHeadersDefaultCellStyleChanged(sender As Object, e As EventArgs) Handles dgvThucHien.ColumnHeadersDefaultCellStyleChanged
        ' Keeps the delete picture's background matching the grid header colour whenever that
        ' style changes.
        ptbXoaNTH.BackColor = dgvThucHien.ColumnHeadersDefaultCellStyle.BackColor
    End Sub


    Private Sub oGridGrouper_GroupDisplayedTextNeeded(sender As Object, e As GridGroupTextNeededEventArgs) Handles oGridGrouper.GroupDisplayedTextNeeded
        ' The group header shows code and name taken from the group's first child row, e.g. "3-"
        ' followed by the name.
        e.Text = e.GridGroup.ChildRows(0)("manhomthuchien").ToString & "-" & e.GridGroup.ChildRows(0)("tennhomthuchien").ToString
    End Sub

    ''' <summary>
    ''' Thêm dòng mới cho dgvThucHien
    ''' </summary>
    Private Sub oGridGrouper_UserAddedRow(sender As Object, e As GroupUserAddRowEventArgs) Handles oGridGrouper.UserAddedRow
        ' Each new row inherits the current record (`ct`), procedure, group code and user from the
        ' form and its group.
        If CheDoThietKe() OrElse bDangNap_ OrElse dgvThucHien.RowCount = 0 Then Return

        bThemCT_ = True
        Dim oGr As LrDataGridGrouper.GridGroup
        Dim r, rTT As DataRow
        oGr = oGridGrouper.GetGroupByGridRow(e.Row.Index, False)
        r = oGr.FirstContentRow
        rTT = oGridGrouper.DefaultView.Item(e.Row.Index).Row
        rTT.Item("ct") = sCT
        rTT.Item("maphauthuat") = iMaPhauThuat_
        rTT.Item("manhomthuchien") = r.Item("manhomthuchien")
        rTT.Item("maailam") = iNguoiDungID_
        ' Sort order continues after the largest `sapxep` among non-bold rows: a maximum of 4
        ' gives 5. With no such rows the `Compute` returns `DBNull` and the order becomes 0.
        rTT.Item("sapxep") = oGridGrouper.GroupingSource.Compute("MAX(sapxep) + 1", "bold = 0")
        If IsDBNull(rTT.Item("sapxep")) Then rTT.Item("sapxep") = 0

        'Tự động gán loaithuchien và thủ thuật theo mã nhóm thực hiện và chọn trường hợp thứ nhất
        Dim r_ As DataRow = oGridGrouper.GetGroupByRow(rTT, False).FirstContentRow
        If r_.Item("loaithuchien").ToString <> "" Then
            ' First the existing content rows of this group are counted, excluding headers, the
            ' grid's new-row placeholder and bold rows.
            Dim sFilter As String = "grIsGroupHeader = 0 AND grIsNewRow = " & 0
            sFilter &= " AND bold = 0 AND manhomthuchien = " & rTT.Item("manhomthuchien").ToString
            ' The filter is rebuilt: with a count of 2, entries whose `macdinh` is 1 to 3 and
            ' whose type is in the group's `loaithuchien` list qualify. The `DESC` sort makes the
            ' highest `macdinh` win, here 3 if present.
            sFilter = "macdinh <> 0 AND macdinh <= " & oGridGrouper.GroupingSource.Select(sFilter).Length + 1
            sFilter &= " AND loaithuchien IN (" & r_.Item("loaithuchien") & ")"
            ' The `Copy` keeps the row filter applied below off the table returned by
            ' `LayDuLieuTienIch`.
            Dim dtt As DataTable = LayDuLieuTienIch({"dmptthuchien"}, "spgetdmptthuchien", "", "", True, "", Nothing).DuLieu.Copy
            dtt.DefaultView.RowFilter = sFilter
            dtt = dtt.DefaultView.ToTable

            Dim rr() As DataRow = dtt.Select(sFilter, "macdinh DESC")
            If rr.Length <> 0 Then
                rTT.Item("mathuchien") = rr(0).Item("mathuchien")
                rTT.Item("tenthuchien") = rr(0).Item("tenthuchien")
            End If
        End If

        dgvThucHien.LrCotQuayLai = dgvThucHien.CurrentCell.ColumnIndex

    End Sub


    Private Sub dgvThucHien_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgvThucHien.CellEnter
        If CheDoThietKe() Then Return
        ' Group header rows, and rows outside any group, get no lookup filter.
        If oGridGrouper.IsGroupHeader(e.RowIndex) OrElse oGridGrouper.GetGroupByGridRow(e.RowIndex, False) Is Nothing Then Return
        Dim r As DataRow
        r = oGridGrouper.GetGroupByGridRow(e.RowIndex, False).FirstContentRow

        Dim cell As DataGridViewCell
        If Not TypeOf (dgvThucHien.Item(e.ColumnIndex, e.RowIndex)) Is DataGridViewLrTextBoxCell Then Return

        cell = dgvThucHien.Item(e.ColumnIndex, e.RowIndex)
        Dim dgvC As DataGridViewLrTextBoxCell = cell
        If dgvC.OwningColumn.Name = "dgvctenthuchien" Then
            ' The name column offers only procedure entries (`thuthuat = 1`) of the group's types.
            ' No filter is applied when the group has no types.
            dgvC.LrDieuKienLoc = If(r.Item("loaithuchien").ToString = "", "", "thuthuat = 1 AND loaithuchien IN (" & r.Item("loaithuchien").ToString & ")")
        Else
            r = oGridGrouper.GetGroupByGridRow(e.RowIndex, False).FirstContentRow
            ' Allowed staff start from the group's `dsmanv`, which is separated by '/'. Staff
            ' linked to any ticked service are appended to it.
            Dim sdsmanv As String = r.Item("dsmanv").ToString

            'Lấy nhân viên trong bang DVu nhóm thực hiện
            Dim dt As DataTable = GetDatatableFromDataSource(dgvTT.DataSource)
            Dim rr() As DataRow = dt.Select("chon=1")
            Dim sMahh As String = ""
            For Each row As DataRow In rr
                If ("," & sMahh & ",").Contains("," & IsNullOrEmpty(row.Item("mahh").ToString, 0) & ",") = False Then
                    sMahh &= If(sMahh.Length > 0, ",", "") & IsNullOrEmpty(row.Item("mahh").ToString, 0)
                End If
            Next
            If sMahh.Length = 0 Then sMahh = "0"
            Dim lstMahh As New List(Of String)
            ' The list is rebuilt from the parts that parse as `Long`, so the `IN` clause holds
            ' only numbers, e.g. " 12, 7" becomes "12,7". It falls back to "0" when nothing
            ' remains.
            For Each sPhan As String In sMahh.Split(","c)
                Dim lMahh As Long
                If Long.TryParse(sPhan.Trim, lMahh) Then lstMahh.Add(lMahh.ToString)
            Next
            sMahh = If(lstMahh.Count = 0, "0", String.Join(",", lstMahh))
            dt = duLieuLamViec_.LayBangDL(String.Format(<Sql>Select * From dichvutheobacsithuchien Where mahh In({0})</Sql>.Value, sMahh), "", False)
            If IsNothing(dt) = False AndAlso dt.Rows.Count > 0 Then
                For iR As Integer = 0 To dt.Rows.Count - 1
                    sdsmanv &= If(sdsmanv.Length > 0, "/", "") & dt.Rows(iR).Item("manv").ToString
                Next
            End If

            ' For the listed facility code the `chungchinghe=1` condition is dropped. Otherwise
            ' only staff with it set are offered.
            If sdsmanv = "" Then
                'Xét chuyên quyền
                If ",22015,".Contains(String.Format(",{0},", sMaCoSoKCB)) Then
                    dgvC.LrDieuKienLoc = ""
                Else
                    dgvC.LrDieuKienLoc = "chungchinghe=1"
                End If
            Else
                ' The '/'-separated list becomes an `IN` list: "4/9/12" gives "manv IN (4,9,12)".
                sdsmanv = sdsmanv.Replace("/", ",")

                'Xét chuyên quyền
                If ",22015,".Contains(String.Format(",{0},", sMaCoSoKCB)) Then
                    dgvC.LrDieuKienLoc = "manv IN (" & sdsmanv & ")"
                Else
                    dgvC.LrDieuKienLoc = "chungchinghe=1 And manv IN (" & sdsmanv & ")"
                End If
            End If
        End If

    End Sub

    Private Sub dgvThucHien_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dgvThucHien.CurrentCellDirtyStateChanged
        If CheDoThietKe() OrElse bDangNap_ OrElse dgvThucHien.RowCount = 0 Then Return
        ' Any edit in the grid marks the details as modified through `bSuaCT_`. Empty grids and
        ' loading are ignored.
        bSuaCT_ = True

    End Sub

End Class

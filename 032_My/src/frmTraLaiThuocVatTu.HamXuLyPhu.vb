' Handles editing of the return-detail grid and loading of the approved and not-yet-approved
' return lists for this form. When a detail row is committed, it is either saved through the
' settralaict procedure and logged, or only recalculated locally, depending on TrangThaiThemSua.
' Editing is coordinated through shared flags: the dirty-state handler sets rowEdit, RowValidated
' consumes and clears it, and bDangNap stops the date pickers from reloading lists until Shown
' finishes or while loadLaiDuLieu reloads. The Shown handler loads settings, the department list,
' both lists, the patient and an initially bound detail grid, then runs the selection handlers by
' hand.
Imports LrSystemCore
Imports LrCoreControls.lrControls
Imports LrEnums
Imports LrHelperCore
Imports LrConnectData

Partial Public Class frmTraLaiThuocVatTu
    Inherits System.Windows.Forms.Form

#Region "Ham xu ly phu cua form"

    ''' <summary>
    ''' Runs when the grid leaves a row and recalculates the row's conlai, tongtra, datra and
    ''' thanhtien from the entered tralai, then refreshes totals through TongTien. It only acts when
    ''' a cell was edited, because rowEdit is set by the dirty-state handler, and it skips rows
    ''' while bXoa is set.
    ''' </summary>
    Private Sub dtgChiTietTra_RowValidated(sender As Object, e As DataGridViewCellEventArgs) Handles dtgChiTietTra.RowValidated
        If Not rowEdit Then
            Return
        End If
        If bXoa Then
            Return
        End If
        Dim row As DataRow = CType(dtgChiTietTra.CurrentRow.DataBoundItem, DataRowView).Row
        Dim thanhtiennew As Decimal = 0
        Dim dongia As Object = row.Item("dongia")
        Dim soluong As Object = row.Item("tralai")
        If TrangThaiThemSua = 1 Then
            ' An empty tralai is sent as 0, and thanhtien stays 0 when dongia is empty, so the
            ' procedure always receives a number for both.
            If IsDBNull(soluong) Then
                soluong = 0
            End If
            If Not IsDBNull(dongia) Then
                thanhtiennew = dongia * soluong
            End If
            ' The original datra, taken before this edit, decides two things: whether an existing
            ' matralaict is passed to the procedure and whether the new tralai replaces an earlier
            ' return or is added as a first one.
            Dim matralaictold As Object = row.Item("datra", DataRowVersion.Original)
            Dim matralaict As Integer = 0
            ' matralaict goes to the procedure only when the row already had a saved datra and a
            ' positive matralaict; otherwise 0 is passed.
            If Not IsDBNull(matralaictold) AndAlso Not IsDBNull(row.Item("matralaict")) AndAlso row.Item("matralaict") > 0 Then
                matralaict = row.Item("matralaict")
            End If
            Dim dr = duLieuLamViec_.StoredExecReturn("[settralaict]", msg, New String() {
                                                     "output", "8"},
                                                     New Object() {
                                                     "matralaict", SqlDbType.Int, matralaict,
                                                     "matralai", SqlDbType.Int, oDrDortalorPhieu_.Item("matralai"),
                                                     "mathanhtoan", SqlDbType.Int, row.Item("mathanhtoan"),
                                                     "mathanhtoanct", SqlDbType.BigInt, row.Item("mathanhtoanct"),
                                                     "soluong", SqlDbType.Decimal, soluong,
                                                     "dongia", SqlDbType.Decimal, dongia,
                                                     "thanhtien", SqlDbType.Decimal, thanhtiennew,
                                                     "sophieulinh", SqlDbType.NVarChar, row.Item("asophieulinh"),
                                                     "makkxuat", SqlDbType.Int, row.Item("makkxuat"),
                                                     "makk", SqlDbType.Int, row.Item("makk"),
                                                     "mahh", SqlDbType.Int, row.Item("mahh"),
                                                     "ct", SqlDbType.Int, getNgayDKCT(maKCB_ID),
                                                     "makcb", SqlDbType.NVarChar, maKCB_ID,
                                                     "sophieutl", SqlDbType.NVarChar, txtSoPhieu.Text,
                                                     "madonnguyen", SqlDbType.Int, row.Item("madonnguyen"),
                                                     "khongtru", SqlDbType.Bit, row.Item("khongtru"),
                                                     "lydokhongtru", SqlDbType.NVarChar, row.Item("lydokhongtru"),
                                                     "output", SqlDbType.Int, 0})
            ' A Nothing result counts as a failed save: the edit is rolled back, rowEdit is
            ' cleared and the message in msg is shown, and totals are not recalculated.
            If IsNothing(dr) Then
                row.RejectChanges()
                rowEdit = False
                ThongBao.Hien(71400, msg)
                Return
            Else
                ' The first returned value is stored as the row's matralaict, so a later edit of
                ' the same row passes it back to the procedure.
                row.Item("matralaict") = dr(0)
            End If
            Dim soluongxinlinh As Object = ThayTheRong(row.Item("soluong"))
            Dim tongtra As Object = ThayTheRong(row.Item("tongtra"))
            Dim tralai As Object = ThayTheRong(row.Item("tralai"))
            Dim datra As Object = ThayTheRong(row.Item("datra"))
            ' For a first return the new amount is added, e.g. soluong 10, tongtra 4, tralai 3
            ' gives tongtra 7 and conlai 3.
            If IsDBNull(matralaictold) Then
                row.Item("conlai") = soluongxinlinh - (tongtra + tralai)
                row.Item("tongtra") = tongtra + tralai
                row.Item("datra") = tralai
            Else
                ' On a re-edit the earlier datra is taken out before tralai is added, e.g. soluong
                ' 10, tongtra 4, datra 1, tralai 3 gives tongtra 6, conlai 4 and datra 3.
                row.Item("conlai") = soluongxinlinh - (tongtra - datra + tralai)
                row.Item("tongtra") = tongtra - datra + tralai
                row.Item("datra") = tralai
            End If
            row.Item("thanhtien") = ThayTheRong(tralai) * ThayTheRong(row.Item("dongia"))

            Dim lyDoTraLai As String
            ' The XElement only serves to join text: each added value becomes a text node, and
            ' Value returns all of them concatenated in the order added, braces and line feeds
            ' included.
            Dim xreq As New XElement("pre")
            xreq.Add("chi tiết trả lại:" & vbLf & _
                           "matralaict = {")
            xreq.Add(row.Item("matralaict"))
            xreq.Add("},")
            xreq.Add(vbLf)
            xreq.Add("matralai = {")
            xreq.Add(oDrDortalorPhieu_.Item("matralai"))
            xreq.Add("},")
            xreq.Add(vbLf)
            xreq.Add("sophieu = {")
            xreq.Add(oDrDortalorPhieu_.Item("sophieu"))
            xreq.Add("},")
            xreq.Add(vbLf)
            xreq.Add("mathanhtoanct = {")
            xreq.Add(row.Item("mathanhtoanct"))
            xreq.Add("},")
            xreq.Add(vbLf)
            xreq.Add("mathanhtoan = {")
            xreq.Add(row.Item("mathanhtoan"))
            xreq.Add("}")
            xreq.Add(vbLf)
            lyDoTraLai = xreq.Value
            ' LayDuLieuLuuVet gets the row before AcceptChanges below, so the row still holds its
            ' original values when the log text is built.
            lyDoTraLai = LayDuLieuLuuVet(row, lyDoTraLai)

            ' AcceptChanges makes the saved values the row's new original version, which the next
            ' edit of this row reads as its earlier datra.
            row.AcceptChanges()
            LuuVetNguoiDung(DuLieuLV.CapNhat, lyDoTraLai, Me.Name)

        Else
            'sửa khong hỗ trợ dữ liệu null
            Dim soluongxinlinh As Object = If(row.Item("soluong").ToString = "", 0, row.Item("soluong"))
            ' In this branch nothing is sent to the database. DBNull.ToString gives an empty
            ' string, so empty cells count as 0 in the arithmetic.
            Dim tongtra As Object = If(row.Item("tongtra").ToString = "", 0, row.Item("tongtra"))
            Dim datra As Object = If(row.Item("datra").ToString = "", 0, row.Item("datra"))
            Dim tralai As Object = If(row.Item("tralai").ToString = "", 0, row.Item("tralai"))
            ' Clearing tralai takes the old datra back out, e.g. soluong 10, tongtra 6, datra 3
            ' gives tongtra 3, conlai 7 and datra set to DBNull.
            If row.Item("tralai").ToString = "" Then
                row.Item("conlai") = soluongxinlinh - (tongtra - datra)
                row.Item("tongtra") = tongtra - datra
                row.Item("datra") = DBNull.Value
            Else
                row.Item("conlai") = soluongxinlinh - (tongtra - datra + tralai)
                row.Item("tongtra") = tongtra - datra + tralai
                row.Item("datra") = tralai
            End If
            row.Item("thanhtien") = ThayTheRong(tralai) * ThayTheRong(row.Item("dongia"))
            row.AcceptChanges()
        End If
        ' Totals are refreshed and the edit flag is reset only when the row was handled. An early
        ' return above leaves rowEdit as it was, except a failed save, which clears it.
        TongTien()
        rowEdit = False
    End Sub

    ''' <summary>
    ''' Having a handler, even an empty one, keeps the DataGridView from showing its default error
    ''' dialog when a cell value cannot be converted.
    ''' </summary>
    Private Sub dtgChiTietTra_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dtgChiTietTra.DataError
    End Sub

    ''' <summary>
    ''' The first change to a cell locks txtkhoake and sets rowEdit, which allows RowValidated to
    ''' process the row when it is left.
    ''' </summary>
    Private Sub dtgChiTietTra_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dtgChiTietTra.CurrentCellDirtyStateChanged
        If dtgChiTietTra.IsCurrentCellDirty Then
            txtkhoake.ReadOnly = True
            rowEdit = True
        End If
    End Sub

    Private Sub Uc_HanhChinh_KhoaChanged(ByVal sender As Object, ByVal e As LrHelperCore.uc_HanhChinh.KhoaChangedEventArgs) Handles Uc_HanhChinh.KhoaChanged
        khoaDangDung = e.BanGhi.Item("makk")
        ' Single quotes in smakcb_ are doubled so the value stays inside the SQL string literal;
        ' khoaDangDung is appended as a number.
        Dim dtdieutri = duLieuLamViec_.LayBangDL("select top 1 1 from dieutri a where a.makcb='" & Replace(smakcb_, "'", "''") & "' and a.makk=" & khoaDangDung, "", False)
        ' bLaNoiTru is true only if a dieutri row exists for this makcb and the selected makk; a
        ' Nothing result counts as false.
        If Not dtdieutri Is Nothing AndAlso dtdieutri.Rows.Count > 0 Then
            bLaNoiTru = True
        Else
            bLaNoiTru = False
        End If
    End Sub

    Private Sub loadChuaDuyet(ByVal tuNgay As DateTime, ByVal denNgay As DateTime)
        ' Loads returns with duyet 0. trangthaiky is 1 when rdochuaky is checked, 2 when rdodaky
        ' is checked and 0 otherwise, and admins pass user id 0 while other users pass their own
        ' id; the multi-select filters are sent as their selected strings.
        dtChuaDuyet = duLieuLamViec_.StoredToDatatable("getduyethuytralai", "", New Object() {"tungay", SqlDbType.DateTime, tuNgay, "denNgay", SqlDbType.DateTime, denNgay, "duyet", SqlDbType.Bit, 0, "trangthaiky", SqlDbType.Int, If(rdochuaky.Checked, 1, If(rdodaky.Checked, 2, 0)), "inguoidungid", SqlDbType.Int, If(IsAdmin(), 0, iMaNguoiDung_),
                                                                                                            "makkxuat", SqlDbType.NVarChar, multilocchonkho.SelectedString,
                                                                                                            "maloaidichvu", SqlDbType.NVarChar, multilocchonloaidv.SelectedString,
                                                                                                            "manhomthuoc", SqlDbType.NVarChar, multilocchonnhomthuoc.SelectedString,
                                                                                                            "matldv", SqlDbType.NVarChar, multilocchonloaithuoc.SelectedString,
                                                                                                            "mahh", SqlDbType.NVarChar, multithuocvattu.SelectedString
                                                                                                           })

        dtgChuaDuyet.AutoGenerateColumns = False
        dtgChuaDuyet.DataSource = dtChuaDuyet
        ' When txtKhoaTraLai has a Tag, the list is narrowed to that makk through the view's
        ' RowFilter, so the count checked below is the filtered count.
        If txtKhoaTraLai.Tag IsNot Nothing AndAlso txtKhoaTraLai.Tag.ToString.Length > 0 Then
            CType(dtgChuaDuyet.DataSource, DataTable).DefaultView.RowFilter = "makk =" & txtKhoaTraLai.Tag
        End If
        ' If a detail slip was loaded but the list is now empty or null, the current slip, the
        ' detail grid, the patient panel and the slip's text boxes are all cleared so no stale
        ' slip stays on screen.
        If Not IsNothing(dtTraLaiCT) AndAlso (IsNothing(dtChuaDuyet) OrElse dtChuaDuyet.DefaultView.Count = 0) Then
            oDrDortalorPhieu_ = Nothing
            dtTraLaiCT = Nothing
            GridGrouperChiTiet.DataSource = Nothing
            Uc_HanhChinh.XoaBenhNhan()
            lanreNixClearTextControl(pancuongphieu)
        End If

    End Sub

    Private Sub loadDaDuyet(ByVal tuNgay As DateTime, ByVal denNgay As DateTime)
        ' Same as loadChuaDuyet except duyet is 1, and the grid, table and clearing rule apply to
        ' the approved list.
        dtDaDuyet = duLieuLamViec_.StoredToDatatable("getduyethuytralai", "", New Object() {"tungay", SqlDbType.DateTime, tuNgay, "denNgay", SqlDbType.DateTime, denNgay, "duyet", SqlDbType.Bit, 1, "trangthaiky", SqlDbType.Int, If(rdochuaky.Checked, 1, If(rdodaky.Checked, 2, 0)), "inguoidungid", SqlDbType.Int, If(IsAdmin(), 0, iMaNguoiDung_),
                                                                                                           "makkxuat", SqlDbType.NVarChar, multilocchonkho.SelectedString,
                                                                                                           "maloaidichvu", SqlDbType.NVarChar, multilocchonloaidv.SelectedString,
                                                                                                           "manhomthuoc", SqlDbType.NVarChar, multilocchonnhomthuoc.SelectedString,
                                                                                                           "matldv", SqlDbType.NVarChar, multilocchonloaithuoc.SelectedString,
                                                                                                           "mahh", SqlDbType.NVarChar, multithuocvattu.SelectedString
                                                                                                          })

        dtgDaDuyet.AutoGenerateColumns = False
        dtgDaDuyet.DataSource = dtDaDuyet
        If txtKhoaTraLai.Tag IsNot Nothing AndAlso txtKhoaTraLai.Tag.ToString.Length > 0 Then
            CType(dtgDaDuyet.DataSource, DataTable).DefaultView.RowFilter = "makk =" & txtKhoaTraLai.Tag
        End If
        If Not IsNothing(dtTraLaiCT) AndAlso (IsNothing(dtDaDuyet) OrElse dtDaDuyet.DefaultView.Count = 0) Then
            oDrDortalorPhieu_ = Nothing
            dtTraLaiCT = Nothing
            GridGrouperChiTiet.DataSource = Nothing
            Uc_HanhChinh.XoaBenhNhan()
            lanreNixClearTextControl(pancuongphieu)
        End If
    End Sub

    Private Sub frmTraLaiThuocVatTu_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Each settings checkbox is read from the registry under the TRALAITHUOC_ prefix and is
        ' read-only for non-admins. The handler is attached after Checked is set, so loading the
        ' saved values does not fire ee_Changed.
        For Each ee As CommonComponents.CheckBoxX In btnCauHinh.ExPanel.Controls
            ee.Checked = GetRegedit(Me.Name, "TRALAITHUOC_" & ee.Name, False)
            ee.ReadOnly = Not IsAdmin()
            AddHandler ee.CheckedChanged, AddressOf ee_Changed
        Next
        btnsetup.Visible = IsAdmin()
        ' The department list is fetched only when txtkhoake has no data yet; if dtDmKhoa_ is
        ' still Nothing, add and edit stay disabled and nothing else is loaded.
        If IsNothing(txtkhoake.LrDuLieu) Then
            dtDmKhoa_ = duLieuLamViec_.StoredToDatatable("[spgetdskhoakeylenhtralai]", msg, New Object() {"makcb", SqlDbType.NVarChar, ""})
        End If
        If IsNothing(dtDmKhoa_) Then
            ThongBao.Hien(71400, msg)
            btnThem.Enabled = False
            btnSua.Enabled = False
        Else
            txtkhoake.LrDuLieu = dtDmKhoa_
            ' Both lists are loaded up front only when SDTongHopThuoc is false.
            If Not SDTongHopThuoc Then
                loadChuaDuyet(txtTuNgay.Value, txtDenNgay.Value)
                loadDaDuyet(txtTuNgay.Value, txtDenNgay.Value)
            End If
            ' The grid's own scroll bars are kept in hs and vs by picking them out of its child
            ' controls.
            hs = dtgChiTietTra.Controls.OfType(Of HScrollBar).Select(Function(p) p).FirstOrDefault
            vs = dtgChiTietTra.Controls.OfType(Of VScrollBar).Select(Function(p) p).FirstOrDefault
            ' Outside approval mode the patient comes from sMakcbLink when smakcb_ is Nothing and
            ' from smakcb_ otherwise.
            If DuocDuyet = False Then
                If IsNothing(smakcb_) Then
                    ' them moi
                    Uc_HanhChinh.NapBenhNhan(sMakcbLink)
                Else
                    ' sua the buoc kham
                    Uc_HanhChinh.NapBenhNhan(smakcb_)
                End If
            End If
            LayDinhDangLuoi(Me.Name & "_" & dtgChiTietTra.Name, sDinhDangCTPhieu_)
            'Cách load lại toàn bộ thống tin

            Dim dttraloaithaythuoc = duLieuLamViec_.StoredToDatatable("[spgettralaithuocct]", "", New Object() {"matralai", SqlDbType.Int, -1, "makcb", SqlDbType.NVarChar, "-1", "makk", SqlDbType.Int, -1, "bsua_them", SqlDbType.Int, 0})
            If Not IsNothing(dttraloaithaythuoc) Then
                dtgChiTietTra.AutoGenerateColumns = False
                dtgChiTietTra.DataSource = dttraloaithaythuoc
                DinhDangLuoi(dtgChiTietTra, dttraloaithaythuoc, sDinhDangCTPhieu_, , , False, False, False)
            Else
                ThongBao.Hien(71400, msg)
            End If


            If iSuDungKySo_ = 0 Then
                picKySo.Visible = False
                palky.Visible = False
            End If
            ' bDangNap is cleared only here, so date changes made while the form was loading did
            ' not trigger list reloads.
            bDangNap = False
            If DuocDuyet = True Then
                dtgChuaDuyet_SelectionChanged(dtgChuaDuyet, New EventArgs)
            Else
                If IsNothing(dtgTraLai.CurrentCell) = False Then
                    dtgTraLai_RowEnter(dtgTraLai, New DataGridViewCellEventArgs(dtgTraLai.CurrentCell.ColumnIndex, dtgTraLai.CurrentCell.RowIndex))
                End If
            End If
            ' In VB, a Nothing string compares equal to "", so this also runs when smakcb_ was
            ' never set.
            If smakcb_ = "" Then
                loadChiTiet(-1, smakcb_, -1, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both date pickers share this handler, which reloads only the list on the selected tab, and
    ''' does nothing while bDangNap is set.
    ''' </summary>
    Private Sub txtTuNgay_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDenNgay.ValueChanged, txtTuNgay.ValueChanged
        If bDangNap Then
            Return
        End If
        Select Case tabTraLai.SelectedTab.Name
            Case TabPageChuaDuyet.Name
                loadChuaDuyet(txtTuNgay.Value, txtDenNgay.Value)
            Case TabPageDaDuyet.Name
                loadDaDuyet(txtTuNgay.Value, txtDenNgay.Value)
        End Select
    End Sub

    Private Sub dtgChuaDuyet_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles dtgChuaDuyet.DataError
    End Sub
    Private Sub loadLaiDuLieu()
        ' bDangNap is held true across both reloads, so date-change reloads stay suppressed; it is
        ' cleared before the selection handler is called by hand.
        bDangNap = True
        loadChuaDuyet(txtTuNgay.Value, txtDenNgay.Value)

        loadDaDuyet(txtTuNgay.Value, txtDenNgay.Value)
        bDangNap = False

        ' In approval mode the selection handler of the visible tab is called directly, so the
        ' detail view follows the reloaded list.
        If DuocDuyet Then
            If tabTraLai.SelectedTab Is TabPageChuaDuyet Then
                dtgChuaDuyet_SelectionChanged(dtgChuaDuyet, New EventArgs)
            Else
                dtgDaDuyet_SelectionChanged(dtgDaDuyet, New EventArgs)
            End If
        End If

    End Sub


    Private Sub dtgDaDuyet_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles dtgDaDuyet.DataError
    End Sub
#End Region
End Class

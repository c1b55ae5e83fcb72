' Holds the validation, button and grid handlers and the helpers of a form where the share of each
' patient charge paid by a private health insurer is entered as a percent or an amount. The shared
' helpers TinhTienTuNhan and XoaTienTuNhan write or clear the share columns of a charge row. The
' percent dialog, the Enter key in the grid and both clear buttons go through them, picking rows
' with DongDangChon and ChkCoTheThaoTac. Saving checks view and edit rights, runs Luu and then
' reloads; ReLoad raises _flgIgnore while DoGetData runs and refreshes buttons and formats through
' InitInterface. ValidateData and CheckOriginalDataIntegrity compare the changed rows in _tbChange
' with what the database now holds.
Imports LrHelperCore
Imports LrSystemCore
Imports CommonComponents
Imports LrBaoCaoCore
Imports LrDataCore
Imports LrSystem
Imports LrHelpers
Imports System.Data.SqlClient

Partial Public Class frmThanhToanBHYTTuNhan
    Inherits System.Windows.Forms.Form

#Region "Declarations"
    ''' <summary>
    ''' Bit flags that can be combined with Or: ThanhToanTongBHYTTuNhan is 8 Or 16 Or 32 = 56 and
    ''' TatCa is 63. ChiPhi is only a second name for ChiPhiBN, so both carry bit 32.
    ''' </summary>
    Protected Friend Enum Datas
        DanhMuc = 1
        ThongTinHC = 1 << 1
        TrangThaiBN = 1 << 2
        BHYTTuNhan = 1 << 3
        DuLieuTienBN = 1 << 4
        ChiPhiBN = 1 << 5
        ChiPhi = ChiPhiBN
        ThanhToanTongBHYTTuNhan = BHYTTuNhan Or DuLieuTienBN Or ChiPhiBN
        TatCa = DanhMuc Or ThongTinHC Or TrangThaiBN Or BHYTTuNhan Or DuLieuTienBN Or ChiPhiBN
    End Enum

    ''' <summary>
    ''' Stored procedure names kept as constants so each name is written once.
    ''' </summary>
    Protected Friend NotInheritable Class ProcNames
        Public Const spgetthongtinbhyttunhan As String = "spgetthongtinbhyttunhan"
        Public Const spgettienbenhnhan As String = "spgettienbenhnhan"
        Public Const spgetchiphibnbhyttunhan As String = "spgetchiphibnbhyttunhan"
    End Class

    ''' <summary>
    ''' Keys of the settings read by ReadConfigs and written by SaveConfigs.
    ''' </summary>
    Protected Friend NotInheritable Class CfgKeys
        Public Const ThanhToanRVSauLuu As String = "ThanhToanRVSauLuu"
    End Class

    ''' <summary>True for the grid's new (not yet added) row.</summary>
    Private Shared Function CheckNewRow(ByVal item As Object) As Boolean
        ' A null item also counts as new, so a missing binding item is treated like the grid's
        ' blank entry row.
        Return item Is Nothing OrElse (TypeOf item Is DataRowView AndAlso CType(item, DataRowView).IsNew)
    End Function

    ''' <summary>The log window is open: the wait cursor set before it goes.</summary>
    Private Sub ShowLuuVetNguoiDung(ByVal sender As Object, ByVal e As EventArgs)
        SetCursor(Nothing)
    End Sub

    ''' <summary>Rounds value up to soLe decimals (iTienBHTT for the private-insurer amounts): ceil(1234.01, 0) = 1235, ceil(-1234.5, 0) = -1234.</summary>
    Public Shared Function ceil(ByVal value As Decimal, ByVal soLe As Integer) As Decimal
        ' 10 ^ soLe is a Double, so k goes through CDec; for soLe = 2, 1234.561 becomes 123456.1,
        ' is raised to 123457 and divided back to 1234.57.
        Dim k As Decimal = CDec(10 ^ soLe)
        Return Math.Ceiling(value * k) / k
    End Function

#End Region

#Region "Properties"
#End Region

#Region "CheckInput"
    Private Function ValidateData(Optional ByRef msg As String = "") As Boolean
        ' Before any check, each charge row that is not deleted or a group header gets tiendc
        ' rounded up to iTienBHTT decimals, except when thanhtien equals tienbntt (null read as
        ' 0), where tiendc is kept; the rows change even if validation then fails.
        SrcChiPhi.Rows.Cast(Of DataRow)().Where(Function(r As DataRow) r.IsChildRow).ToList().ForEach(
            Sub(r As DataRow)
                Dim tienDc As Decimal = r.Get(Of Decimal)("tiendc")
                r("tiendc") = If(r.Get(Of Decimal)("thanhtien", False) = r.Get(Of Decimal)("tienbntt", False),
                                 tienDc,
                                 ceil(tienDc, iTienBHTT))
            End Sub)
        ' Only rows in _tbChange are checked against the database; with no changes table the
        ' result depends only on msg as passed in.
        If _tbChange Is Nothing = False Then
            ' The changed charge pelrimex go to the procedure as one comma-separated nvarchar value,
            ' for example "12, 15, 31".
            Dim s As String = StrJoin((From r As DataRow In _tbChange.Rows
                                       Select CStr(r("mathanhtoanct"))).ToArray(), ", ", "", "")
            ' The procedure's error text, if any, lands in msg and makes the function return
            ' False.
            _tbTrThaiDaThu = DB.StoredToDatatable("spgettrangthaict", msg,
                                      "mathanhtoancts", SqlDbType.NVarChar, s)

            Dim aryDaThu As DataRow()
            ' A changed row counts as already collected when a status row with the same
            ' mathanhtoanct has dathu true; a null dathu reads as False, and a failed lookup
            ' leaves the array empty.
            aryDaThu = (From r As DataRow In _tbChange.Rows
                      Where _tbTrThaiDaThu IsNot Nothing AndAlso _tbTrThaiDaThu.AsEnumerable().Any(
                          Function(t As DataRow) t("mathanhtoanct").Equals(r("mathanhtoanct")) AndAlso IsDBNull(t("dathu"), False))).ToArray
            ' Any collected row replaces msg with the heading followed by each item name on its
            ' own line after "- ".
            If aryDaThu.Count > 0 Then
                msg = "Các chi phí sau đã phát sinh tiền thu: "
                msg &= StrJoin((From r As DataRow In aryDaThu
                                Select r("tenhh")).ToArray(), vbNewLine, "- ", "")
            End If
        End If
        ' True only when neither the lookup nor the collected check left text in msg.
        Return IsNullOrEmpty(msg)
    End Function
#End Region

#Region "Handles"
    Private Sub btnThoat_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnThoat.Click
        Me.Close()
    End Sub

    Private Sub btnLoc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLoc.Click
        ' The patient list window is made once and reused; a disposed one is rebuilt with its
        ' MaKCBSelected handler, which loads the picked patient through NapBenhNhan.
        If _frmLocBN Is Nothing OrElse _frmLocBN.IsDisposed Then
            _frmLocBN = New DanhSachBN.frmDanhSachBn("DsCsThuTien") With {.MultiSelect = False}
            AddHandler _frmLocBN.MaKCBSelected, Sub(s, a) NapBenhNhan(a.MaKCB)
        End If
        ' Show(Me) makes this form its owner; if the window is already open it is only brought to
        ' the front.
        If Not _frmLocBN.Visible Then _frmLocBN.Show(Me) Else _frmLocBN.Activate()
    End Sub

    Private Sub btnLuu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLuu.Click
        ' Both view and edit rights on VienPhi are required; view is asked first and AndAlso stops
        ' at the first refusal.
        If Not (CheckQuyen(LoaiQuyen.VienPhi, QuyenCS, ChucNang.Xem, "", True, "", "", True) AndAlso CheckQuyen(LoaiQuyen.VienPhi, QuyenCS, ChucNang.Sua, "", True, "", "", True)) Then Exit Sub
        Dim msg As String = ""
        ' On failure the error box also resets the cursor and clears _flgIgnore, and nothing is
        ' reloaded.
        If Not Luu(msg) Then
            ErrorMessage(msg, "", True, True)
            Exit Sub
        End If
        ' Reloading after a good save refreshes the rows and their RowStates before the optional
        ' payment step.
        ReLoad()
        ' "Thanh toán ra viện luôn sau khi lưu".
        If chkThanhToanSauLuu.Checked Then btnThanhToan.PerformClick()
    End Sub

    ''' <summary>Clears the private-insurer share of every charge that can still be changed and saves.</summary>
    Private Sub btnXoa_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnXoa.Click
        ' Nothing to clear when no charges table is loaded.
        If SrcChiPhi Is Nothing Then Exit Sub
        For Each r As DataRow In SrcChiPhi.Rows
            ' Deleted rows are skipped because their values can't be read; ChkCoTheThaoTac drops
            ' group headers, collected or zero-amount charges and the whole-bill mode, and only
            ' rows that hold a share are cleared.
            If r.RowState <> DataRowState.Deleted AndAlso ChkCoTheThaoTac(r) AndAlso Not IsDBNull(r("tientunhanabs")) Then XoaTienTuNhan(r)
        Next
        ' The save goes through btnLuu's handler, so the same rights checks, error box and reload
        ' apply.
        btnLuu.PerformClick()
    End Sub

    ''' <summary>Puts the private-insurer share of the chosen charges back to nothing (saved as a removal).</summary>
    Private Sub btnVeKhong_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnVeKhong.Click
        ' Only the rows in memory change; they stay unsaved until Save.
        For Each r In DongDangChon()
            XoaTienTuNhan(r)
        Next
    End Sub

    ''' <summary>The patient's insurance-card entry is a screen of the hospital program that is in no part: it is
    ''' created by class name, and the charges reload when it answers Yes.</summary>
    Private Sub btnNhapTheBH_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNhapTheBH.Click
        ' The patient's MaKCB is handed over through ModSystem.sMakcbLink before WBase.TaoForm
        ' builds the form; a Nothing result ends the click with no message.
        ModSystem.sMakcbLink = MaKCB
        Dim f As Form = New WBase("frmNhapTheBH").TaoForm()
        If f Is Nothing Then Exit Sub
        Using f
            ' Using disposes the dialog; only a Yes answer reloads, and any other answer leaves
            ' the rows as they are.
            If f.ShowDialog(Me) = DialogResult.Yes Then ReLoad()
        End Using
    End Sub

    ''' <summary>frmDCPhanTram: the percent of the patient's amount (or of the price difference only) the private insurer pays, on the chosen charges.</summary>
    Private Sub btnPhanTram_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPhanTram.Click
        Dim rows = DongDangChon()
        ' In view mode, or when no allowed row is chosen, the dialog is not even shown.
        If rows.Length = 0 OrElse IsViewMode Then Exit Sub
        Using fm As New frmDCPhanTram()
            ' The dialog's reason list is bound to the loaded reason table _tbDmLyDoDc.
            fm.cbxLyDoDC.DataSource = _tbDmLyDoDc
            If fm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            For Each r In rows
                ' The base is tiench for the price-difference choice, else tongtienbntt; 30 % of a
                ' tongtienbntt of 200000 writes tientunhan -60000 and tientunhanabs 60000.
                TinhTienTuNhan(r, fm.PhanTramDC, If(fm.TinhTren = frmDCPhanTram.TinhTrens.ChiTienChenh, r("tiench"), r("tongtienbntt")))
                ' Every chosen row gets the same reason code from the dialog.
                r("malydodc") = fm.MaLyDoDC
            Next
        End Using
    End Sub

    ''' <summary>Enter on the percent or amount cell (also sent here by DoProcessCmdKey from the cell editor) ends the edit and fills the other one.</summary>
    Private Sub dtgChiPhi_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles dtgChiPhi.KeyDown
        ' Only Enter with a current cell and a loaded view is handled; other keys go on to the
        ' grid.
        If e.KeyCode <> Keys.Enter OrElse dtgChiPhi.CurrentCell Is Nothing OrElse DefaultView Is Nothing Then Exit Sub
        Dim col As Integer = dtgChiPhi.CurrentCell.ColumnIndex
        If col <> dtcPhanTram.Index AndAlso col <> dtcSoTienDC.Index Then Exit Sub
        ' EndEdit commits the typed value into the row before it is read below.
        dtgChiPhi.EndEdit()
        ' The grid row index is used as an index into DefaultView, so rows map through the view's
        ' current sort and filter.
        Dim r As DataRow = DefaultView(dtgChiPhi.CurrentCell.RowIndex).Row
        If Not ChkCoTheThaoTac(r) Then Exit Sub
        If col = dtcPhanTram.Index Then
            ' phantramabs holds the positive percent, so a percent typed here always gives a
            ' reduction on tongtienbntt.
            TinhTienTuNhan(r, r("phantramabs"), r("tongtienbntt"))
        ElseIf IsDBNull(r("tientunhanabs")) Then
            ' An emptied amount clears the whole share, percent included.
            XoaTienTuNhan(r)
        Else
            Dim tien As Decimal = Math.Abs(CDec(r("tientunhanabs"))), tong As Decimal = CDec(IsDBNull(r("tongtienbntt"), 0))
            r("chon") = True
            ' The percent follows from the amount: 50000 over a tongtienbntt of 200000 gives 25;
            ' with a zero total it stays empty instead of dividing by zero.
            r("phantramdc") = If(tong = 0, DBNull.Value, CObj(tien * 100 / tong))
            r("phantramabs") = r("phantramdc")
            ' The typed amount is taken as positive whatever its sign and stored negated, as
            ' TinhTienTuNhan does.
            r("tientunhan") = -tien
            r("tientunhanabs") = tien
        End If
        ' Handled keeps the grid from moving to the next row on Enter.
        e.Handled = True
    End Sub

    ''' <summary>The ticked charges (dtcChon), else the rows selected in the grid; only those the checks allow.</summary>
    Private Function DongDangChon() As DataRow()
        ' With no view the result is an empty array, never Nothing.
        If DefaultView Is Nothing Then Return New DataRow() {}
        ' Ticked rows win; a null chon counts as unticked.
        Dim rows = DefaultView.Cast(Of DataRowView).Select(Function(v) v.Row).Where(Function(r) IsDBNull(r("chon"), False) = True).ToArray()
        ' Without ticks, each row under a selected cell counts once, and indexes past
        ' DefaultView.Count, such as the new row, are dropped.
        If rows.Length = 0 Then rows = dtgChiPhi.SelectedCells.Cast(Of DataGridViewCell).Select(Function(c) c.RowIndex).Distinct().
            Where(Function(i) i >= 0 AndAlso i < DefaultView.Count).Select(Function(i) DefaultView(i).Row).ToArray()
        ' Rows failing ChkCoTheThaoTac are dropped silently; its message is not shown.
        Return rows.Where(Function(r) ChkCoTheThaoTac(r)).ToArray()
    End Function

    ''' <summary>
    ''' The private insurer pays phanTram % of coSo on the charge: stored negated in tientunhan (positive in tientunhanabs), as
    ''' expCheck_RowCheckChanged does for 100 %; a negative percent is an increase. An empty percent clears the share.
    ''' </summary>
    Public Shared Sub TinhTienTuNhan(ByVal r As DataRow, ByVal phanTram As Object, ByVal coSo As Object)
        ' An empty or null percent clears the row through XoaTienTuNhan instead of writing zero.
        If IsNullOrEmpty(phanTram) Then
            XoaTienTuNhan(r)
            Return
        End If
        Dim p As Decimal = CDec(phanTram)
        ' A null base counts as 0 and nothing is rounded here. For -10 % of 500000, tien is
        ' -50000, so tientunhan and tientunhanabs both become 50000 and phantramabs becomes 10.
        Dim tien As Decimal = CDec(IsDBNull(coSo, 0)) * p / 100
        ' The row is ticked, so later actions on chosen rows include it.
        r("chon") = True
        r("phantramdc") = p
        r("phantramabs") = Math.Abs(p)
        r("tientunhan") = -tien
        r("tientunhanabs") = Math.Abs(tien)
    End Sub

    ''' <summary>
    ''' Resets chon to False and the six share, reason and note columns to DBNull; a column already
    ''' DBNull is left alone, so a null chon stays null.
    ''' </summary>
    Public Shared Sub XoaTienTuNhan(ByVal r As DataRow)
        For Each c In {"chon", "phantramdc", "phantramabs", "tientunhan", "tientunhanabs", "malydodc", "ghichu"}
            If Not IsDBNull(r(c)) Then r(c) = If(c = "chon", CObj(False), DBNull.Value)
        Next
    End Sub
#End Region

#Region "Subs và Functions"

    ''' <summary>
    ''' Sets enabled states, number formats and read-only columns from MaKCB, IsViewMode and the
    ''' settings; ReLoad and SetAccessFlag call it after each change.
    ''' </summary>
    Private Sub InitInterface()
        ''Panel dau
        btnXoa.Enabled = Not IsNullOrEmpty(MaKCB) AndAlso Not IsViewMode
        ' Clear and Save need a loaded patient and an editable mode; the other buttons need only a
        ' patient.
        btnLuu.Enabled = Not IsNullOrEmpty(MaKCB) AndAlso Not IsViewMode
        ' The split arrow shows only when the drop panel holds controls.
        btnLuu.SplitButtonVisible = btnLuu.ExPanel.Controls.Count > 0
        ''Panel giua
        btnInPhieu.Enabled = Not IsNullOrEmpty(MaKCB)
        btnPhanTram.Enabled = Not IsNullOrEmpty(MaKCB)
        btnVeKhong.Enabled = Not IsNullOrEmpty(MaKCB)
        btnNhapTheBH.Enabled = Not IsNullOrEmpty(MaKCB)
        btnThanhToan.Enabled = Not IsNullOrEmpty(MaKCB)
        btnInPhoi.Enabled = Not IsNullOrEmpty(MaKCB)
        chkThanhToanTong.Enabled = Not IsNullOrEmpty(MaKCB)

        lblDonEvrofen.Visible = _flgSdDonEvrofen
        mtsDonEvrofen.Visible = _flgSdDonEvrofen
        ' With iAnSo0VoNghiaTienTrenCacCs set, decimals become optional # digits: with 2 decimals
        ' "###,###,##0.##" shows 1500 as 1,500, where "N2" would show 1,500.00.
        dtcSoLuong.DefaultCellStyle.Format = If(iAnSo0VoNghiaTienTrenCacCs,
                                                "###,###,##0." + "".PadLeft(iDinhDangSoLuong_, "#"c),
                                                "N" & iDinhDangSoLuong_
                                                )
        dtcDonGia.DefaultCellStyle.Format = If(iAnSo0VoNghiaTienTrenCacCs,
                                                "###,###,##0." + "".PadLeft(iDinhDangGia_, "#"c),
                                                "N" & iDinhDangGia_
                                                )
        dtcTyLe.DefaultCellStyle.Format = "N0"
        ' All money columns share one format, built the same way from iDinhDangThanhTien_.
        SetPropertySameValue("Format",
                             If(iAnSo0VoNghiaTienTrenCacCs,
                           "###,###,##0." + "".PadLeft(iDinhDangThanhTien_, "#"c),
                           "N" & iDinhDangThanhTien_),
                           dtcThanhTien.DefaultCellStyle,
                           dtcTienBH.DefaultCellStyle,
                           dtcTienBN.DefaultCellStyle,
                           dtcTienCh.DefaultCellStyle,
                           dtcTienDC.DefaultCellStyle,
                           dtcSoTienDC.DefaultCellStyle,
                           dtcPhuThu.DefaultCellStyle,
                           dtcKhuyenMai.DefaultCellStyle
                           )

        dtcPhuThu.Visible = True
        ' The promotion column shows only when bSdTienKhuyenMai is set.
        dtcKhuyenMai.Visible = bSdTienKhuyenMai

        ' ReadOnly is switched only when it differs from the mode, with dtcSoTienDC read as the
        ' marker for all four editable columns.
        If IsViewMode AndAlso dtcSoTienDC.ReadOnly = False Then
            SetPropertySameValue("ReadOnly", True, dtcPhanTram, dtcSoTienDC, dtcLyDoDc, dtcGhiChu)
        ElseIf Not IsViewMode AndAlso dtcSoTienDC.ReadOnly Then
            SetPropertySameValue("ReadOnly", False, dtcPhanTram, dtcSoTienDC, dtcLyDoDc, dtcGhiChu)
        End If
    End Sub

    Protected Friend Function ReLoad(data As Datas) As Boolean
        ' The flag's value on entry is kept so a nested call doesn't clear a flag its caller set;
        ' it is raised only while DoGetData runs.
        Dim flg As Boolean = _flgIgnore
        Dim msg As String
        If Not flg Then _flgIgnore = True
        msg = ""
        DoGetData(Me.MaKCB, data, True, msg)
        If Not flg Then _flgIgnore = False
        ' ErrorMessage clears _flgIgnore here only when it was clear on entry.
        If Not IsNullOrEmpty(msg) Then ErrorMessage(msg, "", Not flg, True)
        ' Buttons and formats are refreshed even when loading failed.
        InitInterface()
        Return IsNullOrEmpty(msg)
    End Function

    Private Sub SetAccessFlag(Optional val As AccessFlags = AccessFlags.Edit)
        ' Each change of the access flag redoes InitInterface so the buttons follow the new mode.
        AccessFlag = val
        InitInterface()
    End Sub

    Private Sub ErrorMessage(ByVal text As String, Optional ByVal title As String = "",
                             Optional ByVal resetIgnoreFlag As Boolean = True, Optional resetCursor As Boolean = True)
        If resetCursor Then Me.Cursor = Cursors.Default
        MsgBox(text, title, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
        ' Callers that raised _flgIgnore themselves pass False to keep it set.
        If resetIgnoreFlag Then _flgIgnore = False
    End Sub

    Private Function ChkCoTheThaoTac(row As DataRow, Optional ByRef msg As String = "") As Boolean
        msg = ""
        ' Checks run in order and the first hit sets msg: group header, whole-bill mode, collected
        ' charge (a null dathu is not collected), then a zero or null tongtienbntt.
        If grgChiPhi.IsGroupHeader(row) Then
            msg = "Bạn chỉ có thể thực hiện thao tác trên dòng chi tiết của nhóm."
        ElseIf chkThanhToanTong.Checked Then
            msg = "Bệnh nhân đã được thiết lập thanh toán BHYT theo tổng tiền."
        ElseIf IsDBNull(row("dathu"), False) Then
            msg = "Chi phí đã phát sinh tiền thu, bạn không thể thiết lập tiền BHYT tư nhân trả."
        ElseIf IsDBNull(row("tongtienbntt"), 0) = 0 Then
            msg = "Bệnh nhân không có tiền phải trả trên chi phí này."
        End If
        Return IsNullOrEmpty(msg)
    End Function

    Private Sub AdjustInterface()
        ' Combo widths are 150, 165, 175 and 219 for forms up to 1050, up to 1150, up to 1250 and
        ' wider; a 1100-wide form gives 165. Each branch also needs mtsKhoa at another width, so
        ' repeated resizes don't reassign.
        If Me.Width <= 1050 AndAlso Not mtsKhoa.Width = 150 Then
            grsTimChiTiet.Width = 95
            grsTimChiTiet.WatermarkText = "Tìm kiếm..."
            SetPropertySameValue("Width", 150, mtsKhoa, mtsPhong, mtsDonEvrofen)
        ElseIf (Me.Width > 1050 And Me.Width <= 1150) AndAlso Not mtsKhoa.Width = 165 Then
            grsTimChiTiet.Width = 95
            grsTimChiTiet.WatermarkText = "Tìm kiếm..."
            SetPropertySameValue("Width", 165, mtsKhoa, mtsPhong, mtsDonEvrofen)
        ElseIf Me.Width > 1150 And Me.Width <= 1250 AndAlso Not mtsKhoa.Width = 175 Then
            grsTimChiTiet.Width = 95
            grsTimChiTiet.WatermarkText = "Tìm kiếm..."
            SetPropertySameValue("Width", 175, mtsKhoa, mtsPhong, mtsDonEvrofen)
        ElseIf Me.Width > 1250 AndAlso Not mtsKhoa.Width = 219 Then
            grsTimChiTiet.Width = 115
            grsTimChiTiet.WatermarkText = "Tìm chi phí..."
            SetPropertySameValue("Width", 219, mtsKhoa, mtsPhong, mtsDonEvrofen)
        End If

        ' The insurer amount is hidden under 1200 and shown again from 1200, only when its state
        ' must change.
        If fpnTienBN.Width < 1200 AndAlso lblTienBH.Visible Then
            lblTienBH.Visible = False
            txtTienBH.Visible = False
        ElseIf fpnTienBN.Width >= 1200 AndAlso Not lblTienBH.Visible Then
            lblTienBH.Visible = True
            txtTienBH.Visible = True
        End If
    End Sub

    Private Sub AdjustGrid()
        ' Below 1600 the name column is fixed at its minimum width; from 1600 it fills the spare
        ' space.
        If dtgChiPhi.Width < 1600 AndAlso Not dtcTenHH.AutoSizeMode = DataGridViewAutoSizeColumnMode.None Then
            dtcTenHH.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            dtcTenHH.Width = dtcTenHH.MinimumWidth
        ElseIf dtgChiPhi.Width >= 1600 AndAlso Not dtcTenHH.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill Then
            dtcTenHH.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End If
    End Sub

    Private Sub AdjustFilter()
        Dim rowFilter As String
        If SrcChiPhi Is Nothing Then Exit Sub
        'Else Thì thực hiện thôi
        rowFilter = ""
        ' A list with everything or nothing selected adds no condition; otherwise its codes go
        ' into an IN clause, and an empty SelectedString becomes Integer.MinValue so the clause
        ' stays valid.
        If Not (mtsKhoa.IsSelectedAll Or mtsKhoa.IsUnSelectedAll) Then
            rowFilter &= If(rowFilter = "", "", " AND ")
            rowFilter &= "makk IN (" & IsNullOrEmpty(mtsKhoa.SelectedString, Integer.MinValue) & ")"
        End If
        If Not (mtsPhong.IsSelectedAll Or mtsPhong.IsUnSelectedAll) Then
            rowFilter &= If(rowFilter = "", "", " AND ")
            rowFilter &= "maphong IN (" & IsNullOrEmpty(mtsPhong.SelectedString, Integer.MinValue) & ")"
        End If
        If Not (mtsDonEvrofen.IsSelectedAll Or mtsDonEvrofen.IsUnSelectedAll) Then
            rowFilter &= If(rowFilter = "", "", " AND ")
            rowFilter &= "madonnguyen IN (" & IsNullOrEmpty(mtsDonEvrofen.SelectedString, Integer.MinValue) & ")"
        End If
        If Not (mtsKhoan.IsSelectedAll Or mtsKhoan.IsUnSelectedAll) Then
            rowFilter &= If(rowFilter = "", "", " AND ")
            rowFilter &= "makhoan IN (" & IsNullOrEmpty(mtsKhoan.SelectedString, Integer.MinValue) & ")"
        End If
        If Not (mtsLoaiDichVu.IsSelectedAll Or mtsLoaiDichVu.IsUnSelectedAll) Then
            rowFilter &= If(rowFilter = "", "", " AND ")
            rowFilter &= "maloaidichvu IN (" & IsNullOrEmpty(mtsLoaiDichVu.SelectedString, Integer.MinValue) & ")"
        End If
        If Not IsNullOrEmpty(txtSoPhieu.SelectedValue) Then
            rowFilter &= If(rowFilter = "", "", " AND ")
            rowFilter &= "mathanhtoan = " & txtSoPhieu.SelectedValue.ToString()
        End If
        ' With departments "3,5" and mathanhtoan 120 chosen, the filter is "makk IN (3,5) AND
        ' mathanhtoan = 120"; an empty string shows every row.
        grgChiPhi.RowFilter = rowFilter

    End Sub

    Private Function CheckTrangThaiBN(ByRef msg As String) As Boolean
        msg = ""
        ' A locked account is reported before a discharge payment.
        If StInfo.DaChotThanhToan Then
            msg = "Bệnh nhân đã được khóa sổ thanh toán"
        ElseIf StInfo.DaThanhToan Then
            msg = "Bệnh nhân đã thanh toán ra viện"
        End If
        Return IsNullOrEmpty(msg)
    End Function

    Private Function CheckRowModified(row As DataRow, chkState As Boolean, Optional grid As DataGridView = Nothing) As Boolean
        ' With chkState set, an Unchanged row is never modified; an Added row always is.
        If chkState AndAlso row.RowState = DataRowState.Unchanged Then Return False
        If row.RowState = DataRowState.Added Then Return True
        ' Otherwise the row counts as modified when any of five share, reason or note columns
        ' differs from its Original version; DBNull equals DBNull here.
        If Not row("phantramabs", DataRowVersion.Original).Equals(row("phantramabs")) Then Return True
        If Not row("tientunhanabs", DataRowVersion.Original).Equals(row("tientunhanabs")) Then Return True
        If Not row("tenlydodc", DataRowVersion.Original).Equals(row("tenlydodc")) Then Return True
        If Not row("ghichu", DataRowVersion.Original).Equals(row("ghichu")) Then Return True
        If Not row("malydodc", DataRowVersion.Original).Equals(row("malydodc")) Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Reloads the patient's charges with spgetchiphibndieuchinh and requires each changed row to
    ''' still exist with the same tiendc, then lists the rows already collected.
    ''' </summary>
    Private Function CheckOriginalDataIntegrity(Optional ByRef msg As String = "") As Boolean
        Dim rowTmp As DataRow
        Dim tbTmp As DataTable, s As String

        msg = ""
        ' No changes means nothing to check, so the result is True.
        If _tbChange Is Nothing OrElse _tbChange.Rows.Count = 0 Then Return IsNullOrEmpty(msg)
        tbTmp = DB.StoredToDatatable("spgetchiphibndieuchinh",
                                     msg, "makcb", SqlDbType.NVarChar, MaKCB)
        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi nạp chi phí của bệnh nhân: " & msg
            ' Exit Function returns False, with msg holding the load error.
            Exit Function
        End If
        rowTmp = Nothing
        s = ""

        For Each r As DataRow In _tbChange.Rows
            Dim row As DataRow
            row = r
            ' Rows are matched by mathanhtoanct.
            rowTmp = tbTmp.AsEnumerable().Where(Function(rr) r("mathanhtoanct").Equals(rr("mathanhtoanct"))).FirstOrDefault()
            ' A missing row or a different tiendc means another machine changed the data; the loop
            ' stops at the first such row.
            If rowTmp Is Nothing OrElse Not r("tiendc").Equals(rowTmp("tiendc")) Then
                msg = "Dữ liệu tiền BHYT tư nhân trả của bệnh nhân đã được sửa đổi trên một máy khác."
                msg &= "Xin vui lòng nạp lại dữ liệu trên cửa sổ để có thể tiếp tục các thao tác."
                Exit Function
            End If
            ' Collected rows don't stop the loop; all of them go into one list, each as name, view
            ' code, slip number and dd/MM/yyyy date.
            If CBool(rowTmp("dathu")) Then
                If Not s = "" Then s &= vbNewLine
                s &= " - " & r("tenhh") & " (Mã View: " & r("maview") & "; Số phiếu: " & r("sophieu") &
                     "; Ngày: " & CDate(r("ngay")).ToString("dd/MM/yyyy") & ")"
            End If
        Next
        If Not s = "" Then
            msg = "Bệnh nhân có các chi phí sau đã phát sinh tiền thu, bạn không thể sửa tiền BHYT tư nhân trả: " & vbNewLine & s
            msg &= vbNewLine & "Xin vui lòng nạp lại dữ liệu trên cửa sổ để có thể tiếp tục các thao tác."
        End If
        Return IsNullOrEmpty(msg)
    End Function

    ''' <summary>
    ''' Same description as the collected list, plus mathanhtoanct and mahh.
    ''' </summary>
    Private Function LayTenChiPhi(ByVal r As DataRow) As String
        Return r("tenhh") & " (Mã View: " & r("maview") & "; Số phiếu: " & r("sophieu") &
                     "; Ngày: " & CDate(r("ngay")).ToString("dd/MM/yyyy") & "; mathanhtoanct: " & r("mathanhtoanct") &
                     "; mahh: " & r("mahh") & ")"
    End Function

    Private Function DoChkBHTheoTongTien(ByRef msg As String) As Boolean
        Dim tb As DataTable
        msg = ""
        ' Doubling single quotes keeps MaKCB one string literal in the filter; rows with maloaidc
        ' 6 and no mathanhtoanct mark the whole-bill setting.
        tb = DB.LayBangTheoTen(TbNames.dieuchinh, msg,
                                 "makcb = '" & Replace(Me.MaKCB, "'", "''") & "' AND maloaidc = 6 AND mathanhtoanct IS NULL",
                                 False, True, "", "")
        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi nạp dữ liệu thanh toán BH tư nhân theo tổng tiền: " & msg
        ElseIf tb.Rows.Count > 0 Then
            msg = "Bệnh nhân đã được đánh dấu thanh toán BHYT theo tổng tiền." & vbNewLine &
                  "Bạn không thể thực hiện tác vụ này."
        End If
        Return IsNullOrEmpty(msg)
    End Function

    Protected Overridable Sub ReadConfigs()
        ' A missing key reads as False.
        chkThanhToanSauLuu.Checked = CBool(Configs.ReadConfig(CfgKeys.ThanhToanRVSauLuu, CfgSection, False))
    End Sub

    Protected Overridable Sub SaveConfigs()
        Configs.WriteConfig(CfgKeys.ThanhToanRVSauLuu, CfgSection, chkThanhToanSauLuu.Checked)
    End Sub

#End Region

End Class

''' <summary>The row helpers the private-insurer screen reads its charges with.</summary>
Friend Module DataRowExtensions
    ''' <summary>A charge row, not a header row of the grid's groups.</summary>
    <Runtime.CompilerServices.Extension()>
    Friend Function IsChildRow(ByVal r As DataRow) As Boolean
        ' Deleted rows and rows whose group-header column is nonzero are excluded; in a table
        ' without that column, or with a null flag, each other row counts as a charge.
        Return r.RowState <> DataRowState.Deleted AndAlso Not (r.Table.Columns.Contains(LrSystemCore.ColGrNames.IsGroupHeader) AndAlso
            Not IsDBNull(r(LrSystemCore.ColGrNames.IsGroupHeader)) AndAlso CInt(r(LrSystemCore.ColGrNames.IsGroupHeader)) <> 0)
    End Function

    ''' <summary>The column's value as T; valueIfNull (converted) when it is DBNull.</summary>
    <Runtime.CompilerServices.Extension()>
    Friend Function [Get](Of T)(ByVal r As DataRow, ByVal column As String, Optional ByVal valueIfNull As Object = Nothing) As T
        Dim v = r(column)
        ' valueIfNull goes through the same CType as a real value: False as Decimal gives 0, and
        ' leaving it Nothing gives T's default.
        Return CType(If(IsDBNull(v), valueIfNull, v), T)
    End Function
End Module

' Handles the data-entry side of a payment slip: it builds the grid and border layout, adds picked
' items as cost lines, recomputes line and slip totals, and loads slips by number or after add,
' edit and exit actions. Cost lines in SrcChiTiet are priced by CapNhatTienCt, then summed into
' the footer text boxes by CapNhatTienPh. All of these share the _bFlgIgnore flag, which is raised
' around programmatic grid, date and data changes so that handlers checking it, such as
' SizeChanged, skip those changes. Errors go through ErrorMessage, which also lowers the flag and
' resets the cursor.
Imports LrHelperCore
Imports LrSystemCore

Partial Public Class frmThanhToanXa
    Inherits System.Windows.Forms.Form

#Region "Properties"

    ''' <summary>
    ''' Light gray back colour and a slightly darker selection colour for read-only grid cells.
    ''' </summary>
    Protected Friend oGrReadOnlyBkColor As Color = Color.FromArgb(230, 230, 230)
    Protected Friend oGrReadOnlySelColor As Color = Color.FromArgb(215, 215, 215)

#End Region

#Region "Constructor"

    Public Sub New()
        ' Raised before InitializeComponent so handlers that check the flag ignore events fired
        ' while the controls are being built; it is lowered again only at the end of the
        ' constructor.
        _bFlgIgnore = True
        InitializeComponent()

        Dim c As Control
        ModDongBoLuoi.DongBoLuoi(New DataGridView() {dtgChiTiet, dtgTongHop, dtgDsPhieu, dtgLuoiTienIch})
        clsUltPrirenor.SuaLoiDongBoLuoi(New DataGridView() {dtgChiTiet, dtgTongHop, dtgDsPhieu, dtgLuoiTienIch})
        dtgChiTiet.MultiSelect = True
        dtgTongHop.MultiSelect = True
        dtgChiTiet.BorderStyle = BorderStyle.None
        dtgDsPhieu.BorderStyle = BorderStyle.None
        dtgTongHop.BorderStyle = BorderStyle.None
        dtgLuoiTienIch.BorderStyle = BorderStyle.None

        pnlFooter.Padding = New Padding(0, 1, 0, 0)
        spcContent.Panel2.Padding = New Padding(0, 1, 0, 0)
        pnlDortalorPhieu.Padding = New Padding(1, 0, 0, 0)
        mtvContent.SelectedPage = mtpThaoTacPhieu
        pnlLine1Header.Padding = New Padding(0, 0, 0, 1)

        ' The row-delete button is placed inside the detail grid and starts hidden.
        btnXoaDong.Parent = dtgChiTiet
        btnXoaDong.Visible = False

        dtcMaHH.UseSourcePrimaryKey = False
        ' Both item columns use dtgLuoiTienIch as their lookup grid, with the code and name lookup
        ' columns passed in opposite order for each.
        dtcMaHH.SetCustomExDataGridView(dtgLuoiTienIch, dtcMaViewTi, dtcTenHHTi, Nothing, Nothing, Nothing)
        dtcTenHH.UseSourcePrimaryKey = False
        dtcTenHH.SetCustomExDataGridView(dtgLuoiTienIch, dtcTenHHTi, dtcMaViewTi, Nothing, Nothing, Nothing)

        ' One-pixel silver strips docked to the left and right edges draw side borders for
        ' dtgChiTiet and dtgDsPhieu.
        c = New Control() With {.Width = 1, .BackColor = Color.Silver, .Dock = DockStyle.Left}
        c.Parent = dtgChiTiet
        c = New Control() With {.Width = 1, .BackColor = Color.Silver, .Dock = DockStyle.Right}
        c.Parent = dtgChiTiet
        c = New Control() With {.Width = 1, .BackColor = Color.Silver, .Dock = DockStyle.Left}
        c.Parent = dtgDsPhieu
        c = New Control() With {.Width = 1, .BackColor = Color.Silver, .Dock = DockStyle.Right}
        c.Parent = dtgDsPhieu

        ' Borders for the lookup grid take the grid's own line colour; the right and bottom labels
        ' are kept in fields, while the left one is only referenced here.
        c = New Label() With {.Name = "lblBorderLeft", .Text = "", .Width = 1, .BackColor = dtgLuoiTienIch.GridColor, .Dock = DockStyle.Left}
        c.Parent = dtgLuoiTienIch
        c.SendToBack()
        _ctrBorderRight = New Label() With {.Name = "lblBorderRight", .Text = "", .Width = 1, .BackColor = dtgLuoiTienIch.GridColor, .Dock = DockStyle.Right}
        _ctrBorderRight.Parent = dtgLuoiTienIch
        _ctrBorderRight.SendToBack()
        _ctrBorderBottom = New Label() With {.Name = "lblBorderBottom", .Text = "", .Height = 1, .BackColor = dtgLuoiTienIch.GridColor, .Dock = DockStyle.Bottom}
        _ctrBorderBottom.Parent = dtgLuoiTienIch
        _ctrBorderBottom.SendToBack()

        ModPrirenorSys.SetColumnsReadOnly(dtgChiTiet, True)
        ModPrirenorSys.SetColumnsReadOnly(dtgTongHop, True)
        ModPrirenorSys.WipeText(True, True, pnlDortalorPhieu, pnlCacLoaiTien, pnlCacLoaiTienTh)
        _bFlgIgnore = False
    End Sub

#End Region

#Region "Procedures"

    ''' <summary>
    ''' Returns False and leaves rChiPhi unchanged when another line in the same group already has
    ''' the same mahh, losx and handung. Otherwise it copies the item's data into the line, prices
    ''' it, refreshes the totals and moves the cursor to the quantity cell.
    ''' </summary>
    Protected Friend Function KeChiPhi(ByVal rChiPhi As DataRow, ByVal rTienIch As DataRow) As Boolean
        Dim msg As String = ""
        Dim grGroup As GridGroup = grgChiTiet.GetGroupByTableRow(rChiPhi, False)

        Dim rDuplicate = grGroup.ChildRows.ToList().Where(Function(r) ChkInThanhToan(r, rTienIch)).FirstOrDefault()
        If (rDuplicate IsNot Nothing) Then
            ErrorMessage("Chi phí [" & rTienIch("tenhh").ToString() & _
                            "] (MaHH: " & rTienIch("mahh").ToString() & _
                            "; MaView: " & rTienIch("maview").ToString() & _
                            ") lô sản xuất [" & rTienIch("losx").ToString() & _
                            "], hạn dùng [" & rTienIch("handung").ToString() & "]" & _
                            " đã được kê trước đó trong khoản [" & rChiPhi("tenkhoan") & _
                            "], bạn không thể kê trùng.")
            ' Any non-empty text makes the function return False; the message itself has already
            ' been shown.
            msg = "$$$$"
        Else
            'Make sure to set these value for subsequent processes
            ModPrirenorSys.CopyDataTo(rTienIch, rChiPhi, "mahh, maview, tendonvitinh, dongia, ladichvu, losx, handung")

            ' Only new lines that are not services get ailam stamped.
            If (rChiPhi.RowState = DataRowState.Added AndAlso Not CBool(rChiPhi("ladichvu"))) Then
                rChiPhi("ailam") = ModJalnolioHel.AiLam()
            End If

            CapNhatTienCt(rChiPhi)
            CapNhatTienPh()
            If (dtgChiTiet.CurrentRow IsNot Nothing) Then
                ' Saves the flag and raises it only if it was lowered, so an outer caller that
                ' already raised it keeps it raised while the current cell moves to the quantity
                ' column.
                Dim bFlgIgnore = _bFlgIgnore
                If (Not bFlgIgnore) Then _bFlgIgnore = True
                dtgChiTiet.CurrentCell = dtgChiTiet.CurrentRow.Cells(dtcSoLuong.Index)
                If (Not bFlgIgnore) Then _bFlgIgnore = False
            End If
            ' tenhh is copied after the recalculation and the cell move, separately from the other
            ' fields.
            ModPrirenorSys.CopyDataTo(rTienIch, rChiPhi, "tenhh")
        End If
        Return ModPrirenorSys.IsNullOrEmpty(msg)
    End Function
    ''' <summary>True when the slip line rChiPhi already holds the item of rTienIch (same mahh, lot and expiry).</summary>
    Protected Friend Function ChkInThanhToan(ByVal rChiPhi As DataRow, ByVal rTienIch As DataRow) As Boolean
        ' Deleted lines never count as duplicates, and Equals compares the boxed values, so DBNull
        ' only matches DBNull.
        Return rChiPhi.RowState <> DataRowState.Deleted AndAlso {"mahh", "losx", "handung"}.All(Function(c) rChiPhi(c).Equals(rTienIch(c)))
    End Function

    ''' <summary>
    ''' Computes thanhtien as rounded quantity times rounded price times tyle/100, rounded to the
    ''' amount precision. For example, soluong 2, dongia 15000 and tyle 50 give 15000. A missing
    ''' quantity, price or tyle gives 0.
    ''' </summary>
    Protected Friend Sub CapNhatTienCt(ByVal rChiPhi As DataRow, Optional ByVal refresh As Boolean = True)
        '-- Validate: Default to 0
        Dim bIsNullOrEmpty = ModPrirenorSys.IsDBNull(rChiPhi("soluong")) OrElse ModPrirenorSys.IsDBNull(rChiPhi("dongia")) OrElse ModPrirenorSys.IsDBNull(rChiPhi("tyle"))
        If (bIsNullOrEmpty) Then
            rChiPhi("thanhtien") = 0
        Else
            rChiPhi("thanhtien") = ModPrirenorSys.Round(CDec(ModPrirenorSys.Round(CDec(rChiPhi("soluong")), ModThietLap.iDinhDangSoLuong_) * ModPrirenorSys.Round(CDec(rChiPhi("dongia")), ModThietLap.iDinhDangGia_) * ModPrirenorSys.IsDBNull(rChiPhi("tyle"), 100) / 100), ModThietLap.iDinhDangThanhTien_)
        End If
        ' A missing maloaik defaults to 1, which puts the whole amount into tienbh.
        bIsNullOrEmpty = ModPrirenorSys.IsDBNull(rChiPhi("maloaik"))
        If (bIsNullOrEmpty) Then
            rChiPhi("maloaik") = 1
        End If
        ' Types 1 and 3 charge everything to tienbh, type 2 charges everything to tienbn, and type
        ' 4 zeroes both. Any other value leaves both fields as they were.
        If (rChiPhi("maloaik") = 1) Then
            rChiPhi("tienbh") = rChiPhi("thanhtien")
            rChiPhi("tienbn") = 0
        ElseIf (rChiPhi("maloaik") = 2) Then
            rChiPhi("tienbh") = 0
            rChiPhi("tienbn") = rChiPhi("thanhtien")
        ElseIf (rChiPhi("maloaik") = 3) Then
            rChiPhi("tienbh") = rChiPhi("thanhtien")
            rChiPhi("tienbn") = 0
        ElseIf (rChiPhi("maloaik") = 4) Then
            rChiPhi("tienbh") = 0
            rChiPhi("tienbn") = 0
        End If
        If refresh Then
            ' Only the grid row bound to this DataRow is repainted, not the whole grid.
            Dim dgvRow = dtgChiTiet.Rows.Cast(Of DataGridViewRow) _
                .Where(Function(row) TryCast(row.DataBoundItem, DataRowView) IsNot Nothing AndAlso TryCast(row.DataBoundItem, DataRowView).Row Is rChiPhi).FirstOrDefault()
            If (dgvRow IsNot Nothing) Then dtgChiTiet.InvalidateRow(dgvRow.Index)
        End If
    End Sub
    ''' <summary>
    ''' Totals are grouped by maloaick: "1" feeds the cost total and "3" feeds txtTienTru, and each
    ''' is split by maloaik "1" and "2". Lines with maloaik 3 or 4 are counted only in the group
    ''' totals. CInt rounds each amount to a whole number before it is added.
    ''' </summary>
    Protected Friend Sub CapNhatTienPh(Optional ByVal refresh As Boolean = True)
        Dim tcptcBH_100 As Double, tcptcBN_100 As Double, tcptcBHPt As Double, tcptcBNPt As Double, tiental As Double

        Dim tongcp As Double = SrcChiTiet.AsEnumerable().Where(Function(r) r("maloaick").ToString() = "1").Sum(Function(r) CInt(r("thanhtien")))
        tiental = SrcChiTiet.AsEnumerable().Where(Function(r) r("maloaick").ToString() = "3").Sum(Function(r) CInt(r("thanhtien")))
        tcptcBH_100 = SrcChiTiet.AsEnumerable().Where(Function(r) r("maloaick").ToString() = "1" AndAlso r("maloaik").ToString() = "1").Sum(Function(r) CInt(r("thanhtien")))
        tcptcBN_100 = SrcChiTiet.AsEnumerable().Where(Function(r) r("maloaick").ToString() = "1" AndAlso r("maloaik").ToString() = "2").Sum(Function(r) CInt(r("thanhtien")))
        tcptcBHPt = SrcChiTiet.AsEnumerable().Where(Function(r) r("maloaick").ToString() = "3" AndAlso r("maloaik").ToString() = "1").Sum(Function(r) CInt(r("thanhtien")))
        tcptcBNPt = SrcChiTiet.AsEnumerable().Where(Function(r) r("maloaick").ToString() = "3" AndAlso r("maloaik").ToString() = "2").Sum(Function(r) CInt(r("thanhtien")))


        txtTongChiPhi.Text = ModJalnolioSys.FormatNumber(tongcp, ModThietLap.iDinhDangThanhTien_, 0, True)
        txtTienTru.Text = ModJalnolioSys.FormatNumber(tiental, ModThietLap.iDinhDangThanhTien_, 0, True)
        txtTienBH100.Text = ModJalnolioSys.FormatNumber(tcptcBH_100, ModThietLap.iDinhDangThanhTien_, 0, True)
        txtTienBN100.Text = ModJalnolioSys.FormatNumber(tcptcBN_100, ModThietLap.iDinhDangThanhTien_, 0, True)
        txtTienBHPt.Text = ModJalnolioSys.FormatNumber(tcptcBHPt, ModThietLap.iDinhDangThanhTien_, 0, True)
        txtTienBNPt.Text = ModJalnolioSys.FormatNumber(tcptcBNPt, ModThietLap.iDinhDangThanhTien_, 0, True)
    End Sub

    Protected Friend Sub CapNhatTienPhieu()
        ' Sums every line whose maloaick is not "4", keeping decimals, into the slip row's
        ' tongchiphi.
        _rDortalorPhieu("tongchiphi") = SrcChiTiet.AsEnumerable().Where(Function(r) r("maloaick").ToString <> "4").Sum(Function(r) CDec(r("thanhtien")))
    End Sub

    Private Sub ErrorMessage(ByVal text As String, ByVal Optional title As String = "", ByVal Optional resetIgnoreFlag As Boolean = True, ByVal Optional resetCursor As Boolean = True)
        ' The cursor is reset before the message box opens, so a wait cursor does not stay up
        ' while the message is shown.
        If (resetCursor) Then Me.Cursor = Cursors.Default
        LrSystemCore.ModMsgBox.MsgBox(text, title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        ' Lowering the flag by default lets handlers run again after a failed operation left it
        ' raised.
        If (resetIgnoreFlag) Then _bFlgIgnore = False
    End Sub
    Protected Friend Function ReLoad(ByVal data As Datas, Optional ByVal doInit As Boolean = True) As Boolean
        ' The wait cursor is set and cleared only if none was showing on entry, so a nested call
        ' does not clear an outer caller's wait cursor.
        Dim bIsWaitCursor = ModPrirenorSys.IsWaitCursor()
        If (Not bIsWaitCursor) Then ModPrirenorSys.SetCursor(Cursors.WaitCursor)

        Dim bFlgIgnore = _bFlgIgnore
        If (Not bFlgIgnore) Then _bFlgIgnore = True
        Dim msg As String = ""
        ' Loads the current slip with the flag raised; the same save-and-restore pattern keeps an
        ' outer caller's raised flag.
        DoGetData(MaThanhToanXa, data, True, msg)
        If (Not bFlgIgnore) Then _bFlgIgnore = False

        If (Not ModPrirenorSys.IsNullOrEmpty(msg)) Then ErrorMessage(msg)

        If (doInit) Then InitInterface()

        If (Not bIsWaitCursor) Then ModPrirenorSys.SetCursor()
        ' True only when DoGetData reported no error; InitInterface still runs when doInit is set,
        ' even on error.
        Return ModPrirenorSys.IsNullOrEmpty(msg)
    End Function

    ''' <summary>Vì trễ nên hàm trả về False là bị lỗi, 
    ''' nếu đồng bộ thì TextBoxBase_Validating trả False cũng bị lỗi luôn</summary>
    Private Function TryParseSoPhieu(ByVal soPhieu As String, Optional ByRef msg As String = "") As Boolean
        txtSoPhieu.Text = soPhieu
        If (Not ModPrirenorSys.IsNullOrEmpty(txtSoPhieu.Text)) Then
            txtSoPhieu.Text = txtSoPhieu.Text.Trim().Replace(" ", "")
            ' Short inputs become full slip numbers: " 12 3" becomes "123", then "XA00000123".
            ' Text longer than 6 characters is kept as typed.
            If (txtSoPhieu.Text.Length <= 6) Then txtSoPhieu.Text = "XA" & txtSoPhieu.Text.PadLeft(8, "0"c)
            txtSoPhieu.Refresh()
        End If

        ' If the normalised number is already the open slip, there is no lookup, and the result
        ' depends only on the incoming msg.
        If (txtSoPhieu.Text = Me.SoPhieu) Then
            Return ModPrirenorSys.IsNullOrEmpty(msg)
        End If

        Dim dtb As DataTable = Nothing
        If (Not ModPrirenorSys.IsNullOrEmpty(txtSoPhieu.Text)) Then
            ' The lookup runs only for non-empty text, so dtb stays Nothing when the box is
            ' cleared.
            dtb = duLieuLamViec_.StoredToDatatable("spchkphieuthanhtoan", msg,
                                "sophieu", SqlDbType.NVarChar, txtSoPhieu.Text)
        End If

        If (Not ModPrirenorSys.IsNullOrEmpty(msg)) Then
            msg = "Lỗi khi kiểm tra số phiếu: " & msg
        ElseIf (Not ModPrirenorSys.IsNullOrEmpty(txtSoPhieu.Text) AndAlso dtb.Rows.Count = 0) Then
            msg = "Không tìm thấy số phiếu trong CSDL."
        Else
            Dim iData As Datas = Datas.SoPhieu
            Dim bIsIgnore = _bFlgIgnore
            If (Not bIsIgnore) Then _bFlgIgnore = True
            ' Integer.MinValue is passed when the text is empty or mathanhtoan is null;
            ' btnThoat_Click compares MaThanhToanXa with this same value.
            DoGetData(CInt(If(dtb Is Nothing, Integer.MinValue, ModPrirenorSys.IsDBNull(dtb.Rows(0)("mathanhtoan"), Integer.MinValue))), iData, True, msg)
            If (Not bIsIgnore) Then _bFlgIgnore = False
            InitInterface()
            ' Leaving early on a load error skips SelectAll.
            If (Not ModPrirenorSys.IsNullOrEmpty(msg)) Then Return False
            txtSoPhieu.SelectAll()
        End If
        Return ModPrirenorSys.IsNullOrEmpty(msg)
    End Function

#End Region

#Region "Events"

    Private Sub frmThanhToanXa_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The cursor work and CuaSo.Dich are skipped in the designer.
        If (Not ModPrirenorCom.ChkDesignMode()) Then
            Dim bIsWaitCursor = ModPrirenorSys.IsWaitCursor()
            If (Not bIsWaitCursor) Then ModPrirenorSys.SetCursor(Cursors.WaitCursor)
            CuaSo.Dich(Me, "")
            If (Not bIsWaitCursor) Then ModPrirenorSys.SetCursor()
        End If
    End Sub

    Private Sub frmThanhToanXa_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        Me.Refresh()
        InitInterface()
        Dim msg As String = ""
        Dim bFlgIgnore = _bFlgIgnore
        Dim dtb As DataTable
        Dim dNow As DateTime
        If (Not bFlgIgnore) Then _bFlgIgnore = True
        dNow = ModSoldarenHel.Now(Nothing)
        ' With a debugger attached, the start dates go back seven days from the current moment;
        ' otherwise they start at the beginning of today. End dates are always the end of today.
        uctTuNgay.Value = If(Debugger.IsAttached, dNow.AddDays(-7), ModPrirenorSys.BeginOfDay(dNow, False))
        uctDenNgay.Value = ModPrirenorSys.EndOfDay(dNow, False)
        uctNgayLapTu.Value = If(Debugger.IsAttached, dNow.AddDays(-7), ModPrirenorSys.BeginOfDay(dNow, False))
        uctNgayLapDen.Value = ModPrirenorSys.EndOfDay(dNow, False)
        If (Not bFlgIgnore) Then _bFlgIgnore = False

        ' A call that returns no table without an error message still produces an error, using the
        ' fallback text.
        dtb = duLieuLamViec_.LayBangTheoTen(TbNames.DmNhanVien, msg, "", False, True, "", "")
        If (Not (ModPrirenorSys.IsNullOrEmpty(msg) AndAlso dtb IsNot Nothing)) Then
            msg = "Lỗi khi nạp danh mục nhân viên: " & ModPrirenorSys.IsNullOrEmpty(msg, "Dữ liệu Nothing.")
        End If
        ' The data source is set even when loading failed, so the box may be bound to Nothing.
        txtNguoiThanhToan.DataSource = dtb
        If (Not ModPrirenorSys.IsNullOrEmpty(msg)) Then ErrorMessage(msg)
    End Sub

    Private Sub frmThanhToanXa_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.SizeChanged
        ' Layout is adjusted only when no programmatic update is under way.
        If (Not _bFlgIgnore) Then AdjustInterface()
    End Sub

    Private Sub btnThoat_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnThoat.Click
        If (IsViewMode) Then
            Close()
        Else
            Dim msg As String = ""
            ' In add mode, a slip that already has an id is a temporary record. It is deleted
            ' before leaving, and the form still switches to view mode and reloads even if the
            ' delete fails.
            If (AccessFlag = AccessFlags.Add AndAlso MaThanhToanXa <> Integer.MinValue) Then
                duLieuLamViec_.StoredExec("spdelthanhtoanxa", msg,
                                "mathanhtoanxa", SqlDbType.Int, MaThanhToanXa)
                If (Not ModPrirenorSys.IsNullOrEmpty(msg)) Then ErrorMessage("Lỗi khi xóa phiếu thanh toán xã tạm: " & msg)
            End If
            SetAccessFlag(AccessFlags.View)
            ReLoad()
        End If
    End Sub

    Private Sub btnThem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnThem.Click
        ' AndAlso short-circuits, so the add permission is checked only after the view permission
        ' passes.
        If (Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.ThanhToanXa, QuyenCS, ChucNang.Xem, "", True, "", "", True) AndAlso
            Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.ThanhToanXa, QuyenCS, ChucNang.Them, "", True, "", "", True)) Then
            Dim msg As String = ""
            ThemPhieu(msg)
            If (Not ModPrirenorSys.IsNullOrEmpty(msg)) Then ErrorMessage(msg)
        End If
    End Sub

    Private Sub btnSua_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSua.Click
        If (Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.ThanhToanXa, QuyenCS, ChucNang.Xem, "", True, "", "", True) AndAlso
            Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.ThanhToanXa, QuyenCS, ChucNang.Sua, "", True, "", "", True)) Then
            Dim msg As String = ""
            ' A paid slip is refused before SuaPhieu runs, and the refusal is shown through the
            ' same error path as edit failures.
            If (DaThanhToan) Then
                msg = "Phiếu đã được thanh toán, bạn không thể sửa."
            Else
                SuaPhieu(msg)
            End If
            If (Not ModPrirenorSys.IsNullOrEmpty(msg)) Then ErrorMessage(msg)
        End If
    End Sub

#End Region

End Class

' Runs a retail-sale consolidation screen with two sides: unconsolidated retail slips with their
' drug lines, and consolidated slips with theirs. On Shown, the form loads the lookup tables,
' fills the filter controls, loads the saved grid layouts and runs both refresh handlers. Each
' refresh fills a list table from a stored procedure, binds it to its grid and then loads the
' matching detail grid. Detail loads split slip ids into comma lists of about 1000 characters and
' merge each chunk's result into one table. Several steps share the form-level tables, the layout
' strings and bIgnoreFlag_, so they must run in the order Shown uses.
Imports CommonComponents
Imports LrHelperCore
Imports LrSystemCore
Imports System.Windows.Forms
Imports System.ComponentModel

Partial Public Class frmTongHopBanLe
    Inherits System.Windows.Forms.Form

    Private WithEvents txtDGV_ As TextBox
#Region "-----------HÀM GLOBAL-----------------"
    ''' <summary>
    ''' Handles shortcut keys before the focused control sees them, and returns True when a key is
    ''' consumed. Tab is rewritten as Enter and fed back through this method, so Tab moves focus the
    ''' same way Enter does. In the Keys enum, LButton Or Back equals Tab, so the second case is
    ''' Shift+Tab. It is rewritten to Shift+Enter, because LButton Or MButton Or Back equals Enter.
    ''' </summary>
    Protected NotOverridable Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, _
                                               ByVal KeyData As System.Windows.Forms.Keys) As Boolean

        Select Case KeyData
            Case Keys.Tab
                KeyData = Keys.Enter
                Return ProcessCmdKey(msg, KeyData)
            Case Keys.LButton Or Keys.Back Or Keys.Shift ''Tab trước đó
                KeyData = Keys.LButton Or Keys.MButton Or Keys.Back Or Keys.Shift
                Return ProcessCmdKey(msg, KeyData)
            Case Keys.F2
                btnTongHop.PerformClick()
                Return True

            ' While bIgnoreFlag_ is False, F9 leaves the Select and goes on to cursor movement and
            ' base processing. While it is True, which lasts until Shown has finished its setup,
            ' F9 is swallowed.
            Case Keys.F9
                If Not bIgnoreFlag_ Then Exit Select
                Return True

            Case Keys.F11
                Dim _f As New frmDichThuat(Me, "")
                If _f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    CuaSo.Dich(Me, "")
                End If

                _f.Dispose()
                Return True
            ' Ctrl+F12 opens the column-layout editor for whichever of the four grids has focus,
            ' saved under the key FormName_GridName. Non-admins have the key swallowed and nothing
            ' happens.
            Case Keys.F12 Or Keys.Control
                If ModSystem.IsAdmin() = False Then Return True
                Select Case ActiveControl.Name
                    Case "dgvChiTietBanLe"
                        Call ModJalnolioCom.CapNhatDinhDang(dgvChiTietBanLe, _
                                                        dtPhieuChiTiet_, _
                                                        Me.Name & "_" & dgvChiTietBanLe.Name, _
                                                        sDinhDangDonThuocCT_, 0, "dgvc", True)
                    Case "dgvDSPhieuBanLe"
                        Call ModJalnolioCom.CapNhatDinhDang(dgvDSPhieuBanLe, _
                                                        dtDSPhieu_, _
                                                        Me.Name & "_" & dgvDSPhieuBanLe.Name, _
                                                        sDinhDangDSPhieu_, 0, "dgvc", True)
                    Case "dgvDSPhieuTH"
                        Call ModJalnolioCom.CapNhatDinhDang(dgvDSPhieuTH, _
                                                        dtDSPhieuTH_, _
                                                        Me.Name & "_" & dgvDSPhieuTH.Name, _
                                                        sDinhDangDSPhieuTH_, 0, "dgvc", True)
                    Case "dgvChiTietTH"
                        Call ModJalnolioCom.CapNhatDinhDang(dgvChiTietTH, _
                                                        dtPhieuChiTietTH_, _
                                                        Me.Name & "_" & dgvChiTietTH.Name, _
                                                        sDinhDangDonThuocCTTH_, 0, "dgvc", True)
                End Select
                Return True

            ' Escape closes the form through HuyThaotac, and the key counts as handled.
            Case Keys.Escape
                Return HuyThaotac()


        End Select
        ' Keys not consumed above go to the shared cursor-movement helper first, and only reach
        ' the base handler if it declines them.
        If ModDiChuyenConTro.DiChuyenConTro(KeyData, ActiveControl, False, Nothing, Nothing, Nothing, False, True) Then Return True

        Return MyBase.ProcessCmdKey(msg, KeyData)
    End Function


    ''' <summary>
    ''' Sends one batch of five EXEC statements and receives one table per statement, in statement
    ''' order. The index-to-field mapping below depends on that order, so reordering the script
    ''' means reordering the assignments. Non-admins get their user id appended to the store query,
    ''' which limits the stores to those they are permitted to use. On failure the error is shown
    ''' and False is returned, and the fields keep their old values.
    ''' </summary>
    Public Function dmLoad() As Boolean
        Dim _xelm As New XElement("pre")
        _xelm.Add("" & vbLf & "--Danh mục nhân viên" & vbLf & _
                      "EXEC getdmnhanvien" & vbLf & _
                      "--Danh mục kho theo quyền" & vbLf & _
                      "EXEC spgetdmkktheoquyen" & _
                      If(IsAdmin(), "", " @inguoidungid = " & iMaNguoiDung_) & vbLf & _
                      "--Danh sách kho nhà thuốc" & vbLf & _
                      "EXEC spgetkhonhathuoc" & vbLf & _
                      "--Danh sách nhân viên thu" & vbLf & _
                      "EXEC spgetdsnhanvienthutien" & vbLf & _
                      "--Danh mục khoa kho" & vbLf & _
                      "EXEC spgetdmkk @maloaikk = N'2'" & vbLf)
        Dim _ds As DataSet = duLieuLamViec_.LayDataset(_xelm, sErrMsg_)
        If IsNothing(_ds) Then
            ThongBao.Hien(70000, sErrMsg_)
            Return False
        End If

        dtdmnhanvien_ = _ds.Tables(0)
        dtDmkkkho_ = _ds.Tables(1)
        dtDmkksd_ = _ds.Tables(2)
        dtdmnhanvienthu_ = _ds.Tables(3)
        dtDmkkkhoa_ = _ds.Tables(4)

        Return True
    End Function

    ''' <summary>
    ''' Fills dtDSPhieu_ with unconsolidated slips filtered by the given type and dates and by the
    ''' form's filter controls. It returns False, with the error left in sErrMsg_, when the
    ''' procedure returns Nothing. The _mabanle and _msg parameters take no part in the query.
    ''' </summary>
    Public Function DSPhieuLoad(Optional ByVal _mabanle As Object = Nothing, _
                             Optional ByVal _loaiphieu As Object = Nothing, _
                             Optional ByVal _tungay As Object = Nothing, _
                             Optional ByVal _denngay As Object = Nothing, _
                             Optional ByRef _msg As String = "") As Boolean
        Dim _aArr = (From r As DataRow In CType(multikhoxuat.DataSource, DataTable).Rows Select r("makk")).ToArray
        ' When no issuing store is ticked, the filter becomes every store in the list rather than
        ' none. For example, a list holding stores 3 and 7 with nothing ticked gives "3,7". An
        ' empty list gives "-1".
        Dim _r As String = If(String.IsNullOrEmpty(multikhoxuat.SelectedString), _
                              If(_aArr.Length > 0, Join(_aArr, ","), "-1"), _
                              multikhoxuat.SelectedString)
        dtDSPhieu_ = duLieuLamViec_.StoredToDatatable("[spgetduoctonghopbanle]", sErrMsg_, _
                                                      "loaiphieu", SqlDbType.Int, If(String.IsNullOrEmpty(_loaiphieu), DBNull.Value, _loaiphieu), _
                                                      "tungay", SqlDbType.DateTime, If(IsNothing(_tungay), DBNull.Value, CDate(_tungay)), _
                                                      "denngay", SqlDbType.DateTime, If(IsNothing(_denngay), DBNull.Value, CDate(_denngay)), _
                                                      "makkxuat", SqlDbType.NVarChar, _r, _
                                                      "manvthutien", SqlDbType.NVarChar, multinhanvienthu.SelectedString, _
                                                      "makhoa", SqlDbType.NVarChar, multikhoake.SelectedString, _
                                                      "manv", SqlDbType.NVarChar, multiBacSiKe.SelectedString, _
                                                      "dathu", SqlDbType.Bit, chkthuroimoilay.Checked, _
                                                      "daduyet", SqlDbType.Bit, chkDuyetToTH.Checked)

        If IsNothing(dtDSPhieu_) Then
            Return False
        End If
        Return True
    End Function

    Public Function DSPhieuLoadTH(Optional ByVal _mabanleth As Object = Nothing, _
                             Optional ByVal _tungay As Object = Nothing, _
                             Optional ByVal _denngay As Object = Nothing, _
                             Optional ByRef _msg As String = "") As Boolean
        ' Fills dtDSPhieuTH_ with consolidated slips for the given id and date range. A missing
        ' argument is sent as DBNull. Returns False when the procedure returns Nothing.
        dtDSPhieuTH_ = duLieuLamViec_.StoredToDatatable("[spgetdsphieubanleth]", sErrMsg_, _
                                                        "mabanleth", SqlDbType.Int, If(IsNothing(_mabanleth), DBNull.Value, _mabanleth), _
                                                        "tungay", SqlDbType.DateTime, If(IsNothing(_tungay), DBNull.Value, CDate(_tungay)), _
                                                        "denngay", SqlDbType.DateTime, If(IsNothing(_denngay), DBNull.Value, CDate(_denngay)))

        If IsNothing(dtDSPhieuTH_) Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Shows the drug lines of the given slip ids in dgvChiTietBanLe and puts their total thanhtien
    ''' in txtTongThanhTien. _mabanleth is not used by this method.
    ''' </summary>
    Public Function ChiTietLoad(Optional ByVal _mabanleth As Integer = -9999, _
                                Optional ByVal _arrmabanle As Object = Nothing, _
                                Optional ByRef _msg As String = "") As Boolean
        Dim _tongtien As Object = DBNull.Value

        ' Pelrimex are packed into comma lists, and a new list starts once the current one passes 1000
        ' characters, so one list can run one id past that. With five-digit pelrimex each list holds
        ' 167 of them (6 × 167 − 1 = 1001 characters).
        If Not IsNothing(_arrmabanle) AndAlso _arrmabanle.Length > 0 Then
            ' Builds the chunk list with one empty string to start, so the first id is appended
            ' without a leading comma. For example, ids 12 and 34 give the single chunk "12,34"
            ' and one procedure call.
            Dim _arr() As String = {}
            ReDim Preserve _arr(_arr.Length)
            _arr(UBound(_arr)) = ""
            For Each r In _arrmabanle
                If _arr(UBound(_arr)).Length > 1000 Then
                    ReDim Preserve _arr(_arr.Length)
                    _arr(UBound(_arr)) = ""
                End If
                _arr(UBound(_arr)) &= If(_arr(UBound(_arr)).Length > 0, ",", "") & r
            Next

            ' Queries id -9999 first, so dtPhieuChiTiet_ already holds a table that each chunk's
            ' result can be merged into.
            dtPhieuChiTiet_ = duLieuLamViec_.StoredToDatatable("[spgetduocbanlect]", _msg _
                                                               , "mabanle", SqlDbType.NVarChar, -9999 _
                                                               )
            For Each it In _arr
                Dim dtPC As DataTable = duLieuLamViec_.StoredToDatatable("[spgetduocbanlect]", _msg _
                                                                        , "mabanle", SqlDbType.NVarChar, it)
                ' If any chunk fails, the method stops, leaving the grid and total as they were.
                ' Rows from earlier chunks remain in dtPhieuChiTiet_.
                If IsNothing(dtPC) Then
                    ThongBao.Hien(71400, _msg)
                    Return False
                End If
                dtPhieuChiTiet_.Merge(dtPC)
            Next

            ' SUM over zero rows yields DBNull, which the display line below turns into 0.
            _tongtien = dtPhieuChiTiet_.Compute("SUM(thanhtien)", "1=1")
        Else
            ' With no ids, the old rows are cleared so the grid empties and the total shows 0. If
            ' the table was never created, the grid is bound to Nothing.
            If Not IsNothing(dtPhieuChiTiet_) Then
                dtPhieuChiTiet_.Clear()
            End If
        End If

        DinhDangLuoi(dgvChiTietBanLe, dtPhieuChiTiet_, sDinhDangDonThuocCT_, 0, "dgvc", False, False, False)
        dgvChiTietBanLe.DataSource = dtPhieuChiTiet_

        txtTongThanhTien.Text = FormatNumber(If(IsDBNull(_tongtien), 0, _tongtien), iDinhDangTienThu, 0, False)
        Return True
    End Function

    ''' <summary>
    ''' Loads dgvChiTietTH either from a saved consolidated slip or from a set of unconsolidated
    ''' slip ids. Unlike ChiTietLoad, it computes no total.
    ''' </summary>
    Public Function ChiTietTHLoad(Optional ByVal _mabanleth As Integer = -9999, _
                                Optional ByVal _arrmabanle As Object = Nothing, _
                               Optional ByRef _msg As String = "") As Boolean
        ' With no pelrimex given, the lines are read by the consolidated slip id, and -9999 is sent
        ' when none is passed. With pelrimex given, the same chunked loading as ChiTietLoad is used.
        If _arrmabanle Is Nothing Then
            dtPhieuChiTietTH_ = duLieuLamViec_.StoredToDatatable("[spgetduocbanlect]", _msg _
                                                                   , "mabanleth", SqlDbType.NVarChar, _mabanleth _
                                                                   )
            If IsNothing(dtPhieuChiTietTH_) Then
                ThongBao.Hien(74100, _msg)
                Return False
            End If
        Else
            Dim _arr() As String = {}
            ReDim Preserve _arr(_arr.Length)
            _arr(UBound(_arr)) = ""
            For Each r In _arrmabanle
                If _arr(UBound(_arr)).Length > 1000 Then
                    ReDim Preserve _arr(_arr.Length)
                    _arr(UBound(_arr)) = ""
                End If
                _arr(UBound(_arr)) &= If(_arr(UBound(_arr)).Length > 0, ",", "") & r
            Next

            dtPhieuChiTietTH_ = duLieuLamViec_.StoredToDatatable("[spgetduocbanlect]", _msg _
                                                               , "mabanle", SqlDbType.NVarChar, -9999 _
                                                               )
            For Each it In _arr
                Dim dtPC As DataTable = duLieuLamViec_.StoredToDatatable("[spgetduocbanlect]", _msg _
                                                                        , "mabanle", SqlDbType.NVarChar, it)
                If IsNothing(dtPC) Then
                    ThongBao.Hien(71400, _msg)
                    Return False
                End If
                dtPhieuChiTietTH_.Merge(dtPC)
            Next
        End If


        DinhDangLuoi(dgvChiTietTH, dtPhieuChiTietTH_, sDinhDangDonThuocCTTH_, 0, "dgvc", False, False, False)
        dgvChiTietTH.DataSource = dtPhieuChiTietTH_

        Return True
    End Function

    ''' <summary>
    ''' Closes the form and returns True, which is the value ProcessCmdKey returns for Escape.
    ''' </summary>
    Public Function HuyThaotac() As Boolean
        Me.Close()
        Return True
    End Function

#End Region


    ''' <summary>
    ''' Lays out the four grids together and applies the screen translation before any data is
    ''' loaded.
    ''' </summary>
    Private Sub frmTongHopBanLe_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Call DongBoLuoi(dgvDSPhieuBanLe, dgvDSPhieuTH, dgvChiTietBanLe, dgvChiTietTH)
        CuaSo.Dich(Me, "")
    End Sub


    ''' <summary>
    ''' Performs all data setup here rather than in Load. If the lookups fail, the close is posted
    ''' with BeginInvoke so that it runs after this handler returns.
    ''' </summary>
    Private Sub frmTongHopBanLe_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown
        ' Both checkboxes are restored from per-form registry values and are read-only for
        ' non-admins. The save handler is attached only after the stored value is set, so
        ' restoring it does not write it back.
        For Each ikm As CheckBoxX In {chkthuroimoilay, chkDuyetToTH}
            ikm.Checked = GetRegedit(Me.Name, "BANLETH_" & ikm.Name, False)
            ikm.ReadOnly = Not IsAdmin()
            AddHandler ikm.CheckedChanged, Sub(senderx As Object, ex As EventArgs)
                                               SetRegedit(Me.Name, "BANLETH_" & senderx.Name, senderx.Checked)
                                           End Sub
        Next

        If dmLoad() = False Then
            Me.BeginInvoke(New MethodInvoker(AddressOf Close))
            Exit Sub
        End If

        ' The combo values map to the loaiphieu parameter. The empty id means no type filter.
        With cboloaidon
            .DisplayMember = "value"
            .ValueMember = "id"
            Dim _loaiBNThuoc As New DataTable
            _loaiBNThuoc.Columns.Add("id", GetType(String))
            _loaiBNThuoc.Columns.Add("value", GetType(String))
            _loaiBNThuoc.Rows.Add(New Object() {"", "Tất cả"})
            _loaiBNThuoc.Rows.Add(New Object() {"0", "Đơn bán lẻ"})
            _loaiBNThuoc.Rows.Add(New Object() {"1", "Đơn ngoại viện"})
            .DataSource = _loaiBNThuoc
            .SelectedIndex = 0
        End With

        ' Issuing stores are those present both in the pharmacy store list (table 2) and in the
        ' user's permitted stores (table 1). The names are taken from the pharmacy list.
        Dim _Query = From r In dtDmkksd_ _
                    Join r1 In dtDmkkkho_ On r("makk") Equals r1("makk") _
                    Select makk = r("makk"), tenkk = r("tenkk")
        Dim dt As New DataTable
        dt.Columns.Add("makk", GetType(Integer))
        dt.Columns.Add("tenkk", GetType(String))
        For Each it In _Query
            dt.Rows.Add(New Object() {it.makk, it.tenkk})
        Next

        With multikhoxuat
            .DisplayMember = "tenkk"
            .ValueMember = "makk"
            ' Each multi-select control gets its own copy, so its binding does not share a table
            ' with the form-level lookup fields.
            .DataSource = dt.Copy
        End With

        With multinhanvienthu
            .DisplayMember = "tennv"
            .ValueMember = "manv"
            .DataSource = dtdmnhanvienthu_.Copy
        End With

        With multiBacSiKe
            .DisplayMember = "tennv"
            .ValueMember = "manv"
            .DataSource = dtdmnhanvien_.Copy
        End With


        With multikhoake
            .DisplayMember = "tenkk"
            .ValueMember = "makk"
            .DataSource = dtDmkkkhoa_.Copy
        End With


        Dim _now As Date = Now

        ' Both date ranges default to the whole of today, from 00:00 to 23:59.
        ucngaygioTuNgay.Value = _now.ToString("dd/MM/yyyy 00:00")
        ucngaygioDenNgay.Value = _now.ToString("dd/MM/yyyy 23:59")
        ucdateTHtungay.Value = _now.ToString("dd/MM/yyyy 00:00")
        ucdateTHdenngay.Value = _now.ToString("dd/MM/yyyy 23:59")

        ' Saved grid layouts must be loaded before the refreshes below, because those refreshes
        ' format the grids with these strings.
        Call LayDinhDangLuoi(Me.Name & "_" & dgvChiTietBanLe.Name, sDinhDangDonThuocCT_)
        Call LayDinhDangLuoi(Me.Name & "_" & dgvDSPhieuBanLe.Name, sDinhDangDSPhieu_)
        Call LayDinhDangLuoi(Me.Name & "_" & dgvDSPhieuTH.Name, sDinhDangDSPhieuTH_)
        Call LayDinhDangLuoi(Me.Name & "_" & dgvChiTietTH.Name, sDinhDangDonThuocCTTH_)

        ' From this point F9 is no longer swallowed by ProcessCmdKey.
        bIgnoreFlag_ = False
        Call btnLamTuoiDS_Click(Nothing, Nothing)
        Call btnTHLamTuoi_Click(Nothing, Nothing)

        bLoadFlag_ = False

    End Sub

#Region "-----------HÀM SỰ KIỆN----------------"
    ''' <summary>The ids (mabanle) of the ticked slips of the unconsolidated list.</summary>
    Private Function DSMaBanLeChon() As Object()
        If dtDSPhieu_ Is Nothing Then Return New Object() {}
        ' Rows are counted as ticked only when chon is non-null and true. Deleted rows are
        ' skipped, because reading their fields would throw.
        Return (From r As DataRow In dtDSPhieu_.Rows Where r.RowState <> DataRowState.Deleted AndAlso Not IsDBNull(r("chon")) AndAlso CBool(r("chon")) Select r("mabanle")).ToArray()
    End Function

    ''' <summary>
    ''' Reloads the unconsolidated list. The counter shows ticked rows over all rows, and the detail
    ''' grid is reloaded for the ticked slips. When none are ticked, the detail grid is emptied.
    ''' </summary>
    Private Sub btnLamTuoiDS_Click(sender As Object, e As EventArgs) Handles btnLamTuoiDS.Click
        If Not DSPhieuLoad(Nothing, cboloaidon.SelectedValue, ucngaygioTuNgay.Value, ucngaygioDenNgay.Value) Then
            ThongBao.Hien(71400, sErrMsg_)
            Exit Sub
        End If
        DinhDangLuoi(dgvDSPhieuBanLe, dtDSPhieu_, sDinhDangDSPhieu_, 0, "dgvc", False, False, False)
        dgvDSPhieuBanLe.DataSource = dtDSPhieu_
        labdemDSChuaTH.Text = DSMaBanLeChon().Length & "/" & dtDSPhieu_.Rows.Count
        ChiTietLoad(-9999, DSMaBanLeChon())
    End Sub

    ''' <summary>
    ''' Reloads the consolidated list and shows the lines of its first slip. The counter shows 1
    ''' over the row count, matching that auto-selected row. When the list is empty, the counter
    ''' shows 0/0 and the detail grid keeps its previous content.
    ''' </summary>
    Private Sub btnTHLamTuoi_Click(sender As Object, e As EventArgs) Handles btnTHLamTuoi.Click
        If Not DSPhieuLoadTH(Nothing, ucdateTHtungay.Value, ucdateTHdenngay.Value) Then
            ThongBao.Hien(71400, sErrMsg_)
            Exit Sub
        End If
        DinhDangLuoi(dgvDSPhieuTH, dtDSPhieuTH_, sDinhDangDSPhieuTH_, 0, "dgvc", False, False, False)
        dgvDSPhieuTH.DataSource = dtDSPhieuTH_
        labdemDSDaTH.Text = If(dtDSPhieuTH_.Rows.Count > 0, 1, 0) & "/" & dtDSPhieuTH_.Rows.Count
        If dtDSPhieuTH_.Rows.Count > 0 Then ChiTietTHLoad(CInt(dtDSPhieuTH_.Rows(0)("mabanleth")))
    End Sub

    ''' <summary>Consolidates the ticked slips: their drug lines, merged, in the consolidated detail grid.</summary>
    Private Sub btnTongHop_Click(sender As Object, e As EventArgs) Handles btnTongHop.Click
        ' F2 reaches this handler through PerformClick. With nothing ticked, it does nothing.
        ' Otherwise it shows the merged lines of the ticked slips in the consolidated detail grid.
        Dim _arr As Object() = DSMaBanLeChon()
        If _arr.Length = 0 Then Exit Sub
        ChiTietTHLoad(-9999, _arr)
    End Sub

    ''' <summary>
    ''' Closes the form through the same path as Escape.
    ''' </summary>
    Private Sub btnThoat_Click(sender As Object, e As EventArgs) Handles btnThoat.Click
        HuyThaotac()
    End Sub

#End Region
End Class

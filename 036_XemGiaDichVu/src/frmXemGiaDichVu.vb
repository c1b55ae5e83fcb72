' Shows the price rows of one service item, identified by _MaHH, in dtgGiaDichVu and lets the user
' narrow them with two combos, cbxDoiTuong and cbxNgayApDung. The constructor only styles the grid
' and stores the item and a default cbxDoiTuong value; data arrives when Shown calls ReLoad, which
' passes a Datas bit mask to DoGetData to fill the combo lists, the item caption and the price
' table. The price table is fetched with madoituong set to DBNull, and InitFilter narrows it on
' the client through DefaultView.RowFilter whenever either combo changes. NapDichVu switches to
' another item without reloading the combo lists, and the key handler maps shortcuts to reload,
' translate, close and print.
Imports LrSystemCore.ModGiapSys
Imports LrSystemCore.CuaSo
Imports LrSystemCore.ModDongBoLuoi
Imports LrSystemCore.clsUltGiap
Imports LrSystemCore.ModThietLap
Imports LrSystemCore.ModGiapCom
Imports LrSystemCore.ModEnumUlt
Imports LrSystemCore.ModConnectData
Imports LrSystemCore.ModMsgBox
Imports LrSystemCore.ModDiChuyenConTro

Public Class frmXemGiaDichVu
#Region " fields "
    ''' <summary>
    ''' True while the constructor runs and while ReLoad loads data; ReLoad saves and restores its
    ''' earlier value, so a nested call does not clear it early.
    ''' </summary>
    Protected Friend _bFlgIgnore As Boolean = False
    ''' <summary>
    ''' Value to preselect in cbxDoiTuong when the combo has no current selection; Integer.MinValue
    ''' means none.
    ''' </summary>
    Protected Friend _maDoiTuongDef As Integer = Integer.MinValue
    ''' <summary>
    ''' Integer.MinValue means no item, and DoGetData then leaves the caption empty.
    ''' </summary>
    Protected _MaHH As Integer = Integer.MinValue
#End Region
#Region " properties "
    ''' <summary>
    ''' The grid's DataSource cast to DataTable; InitFilter works on its DefaultView, so the filter
    ''' lives on this table and is lost when a new table is assigned.
    ''' </summary>
    Protected Friend Property SrcChiTiet() As DataTable
        Get
            Return CType(dtgGiaDichVu.DataSource, DataTable)
        End Get
        Set(ByVal value As DataTable)
            dtgGiaDichVu.DataSource = value
        End Set
    End Property
    Public Property MaHH As Integer
        Get
            Return _MaHH
        End Get
        Protected Set(ByVal value As Integer)
            _MaHH = value
        End Set
    End Property
#End Region
#Region " constructor "
    ''' <summary>
    ''' Three 1-pixel silver controls docked left, right and bottom inside the grid draw its edges,
    ''' because the grid's own border is turned off.
    ''' </summary>
    Sub New(ByVal maHH As Integer, ByVal maDoiTuong As Integer)
        _bFlgIgnore = True
        InitializeComponent()
        DongBoLuoi(dtgGiaDichVu)
        SuaLoiDongBoLuoi(dtgGiaDichVu)
        DongBoTextBox(Me)
        dtgGiaDichVu.BorderStyle = BorderStyle.None
        Me.Icon = CommonComponents.ImageUlt.IconFromBitmap(My.Resources.money)
        Dim v As Control = New Control() With {.Width = 1, .BackColor = Color.Silver, .Dock = DockStyle.Left}
        v.Parent = dtgGiaDichVu
        v = New Control() With {.Width = 1, .BackColor = Color.Silver, .Dock = DockStyle.Right}
        v.Parent = dtgGiaDichVu
        v = New Control() With {.Height = 1, .BackColor = Color.Silver, .Dock = DockStyle.Bottom}
        v.Parent = dtgGiaDichVu
        _MaHH = maHH
        _maDoiTuongDef = maDoiTuong
        _bFlgIgnore = False
    End Sub
    ''' <summary>
    ''' Both sentinels are Integer.MinValue, so the form opens with no item and no default value.
    ''' </summary>
    Public Sub New()
        Me.New(Integer.MinValue, Integer.MinValue)
    End Sub
#End Region
#Region " private methods "
    ''' <summary>
    ''' Dich runs only at run time; the wait cursor is set and cleared here only if it was not
    ''' already showing.
    ''' </summary>
    Private Sub frmXemGiaDichVu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not ChkDesignMode() Then
            Dim bIsWaitCursor As Boolean = IsWaitCursor()
            If Not bIsWaitCursor Then SetCursor(Cursors.WaitCursor)
            Call Dich(Me, "")
            If Not bIsWaitCursor Then SetCursor()
        End If
    End Sub
    ''' <summary>
    ''' Refresh paints the form first, so it is visible while ReLoad fetches every data set.
    ''' </summary>
    Private Sub frmXemGiaDichVu_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Call Refresh()
        Call ReLoad()
    End Sub
    Private Sub frmXemGiaDichVu_SizeChanged(sender As Object, e As EventArgs) Handles MyBase.SizeChanged
    End Sub
    Private Sub btnThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThoat.Click
        Call Me.Close()
    End Sub
    Private Sub btnInPhieu_PrintParamNeeded(ByVal sender As System.Object, ByVal e As LrHelperCore.PrintParamNeededEventArgs) Handles btnInPhieu.PrintParamNeeded
        With e
            .Params.TrySetValue("mahh", MaHH, True)
            ' A missing selection sends DBNull, and so does the first combo row, whose value
            ' DoGetData sets to DBNull.
            .Params.TrySetValue("madoituong", If(cbxDoiTuong.SelectedIndex < 0, DBNull.Value, cbxDoiTuong.SelectedValue), True)
            .Params.TrySetValue("ngayapdung", If(cbxNgayApDung.SelectedIndex < 0, DBNull.Value, cbxNgayApDung.SelectedValue), True)
        End With
    End Sub
    ''' <summary>
    ''' Handles both combos; changes made while DoGetData rebinds them also arrive here, which is
    ''' why InitFilter checks for a missing table.
    ''' </summary>
    Private Sub cbxDoiTuong_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxDoiTuong.SelectedIndexChanged, cbxNgayApDung.SelectedIndexChanged
        InitFilter()
    End Sub
#End Region
#Region " process keys helper method "
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Return DoProcessCmdKey(msg, keyData)
    End Function
    Protected Overridable Function DoProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' Follows ActiveControl down through nested containers by late binding, so DiChuyenConTro
        ' gets the innermost focused control.
        Dim activeCtl As Object = Me.ActiveControl
        While activeCtl IsNot Nothing AndAlso activeCtl.GetType().GetProperty("ActiveControl") IsNot Nothing
            activeCtl = activeCtl.ActiveControl
        End While

        If keyData = (Keys.Control Or Keys.Shift Or Keys.R) Then
            Call ReLoad()
            Return True
        End If

        If keyData = Keys.F11 Then
            Dim frm As New LrSystemCore.frmDichThuat(Me, "")
            ' Labels are translated again only if the dialog returns OK.
            If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then Call Dich(Me, "")
            frm.Dispose()
            Return True
        End If

        If keyData = Keys.Escape Then
            btnThoat.PerformClick()
            Return True
        End If

        Select Case keyData
            Case Keys.Control Or Keys.P, Keys.F9
                btnInPhieu.PerformClick()
                Return True
            Case Else
        End Select

        Dim withoutFiring As Boolean = False
        Dim firingByUserCode As Boolean = False
        ' Only keys not consumed by the shortcuts above get here; if DiChuyenConTro does not
        ' handle the key, the base form processes it.
        If DiChuyenConTro(keyData, activeCtl, withoutFiring, Nothing, Nothing, Nothing, firingByUserCode, True) Then Return True

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
#End Region
#Region " data binding "
    ''' <summary>
    ''' Bit flags for DoGetData; TatCa is 7 and loads all three parts.
    ''' </summary>
    Protected Friend Enum Datas As Integer
        DanhMuc = 1
        DichVu = 2
        GiaDichVu = 4
        TatCa = DanhMuc Or DichVu Or GiaDichVu
    End Enum
    ''' <summary>
    ''' Each failing fetch writes a prefixed message into msg and jumps to PROPER_EXIT, so later
    ''' parts are skipped but the cursor is still reset.
    ''' </summary>
    Private Sub DoGetData(Optional ByVal data As Datas = Datas.TatCa, Optional ByVal show As Boolean = True, Optional ByRef msg As String = "")
        Dim bIsWaitCursor As Boolean = IsWaitCursor()
        If Not bIsWaitCursor Then SetCursor(Cursors.WaitCursor)
        msg = ""
        Dim ngayapdung As DateTime
        If IsSetBitOf(Datas.DanhMuc, data) Then
            'danh muc
            Dim dt As DataTable = duLieuLamViec_.LayBangTheoTen(LrHelperCore.TbNames.DmDoiTuong, msg, "", False, True, "", "")
            If Not IsNullOrEmpty(msg) Then msg = "Lỗi khi nạp danh mục đối tượng: " & msg : GoTo PROPER_EXIT
            ' Read the current selection before the DataSource is replaced, so a reload keeps the
            ' value the user picked.
            Dim madoituong As Integer = If(cbxDoiTuong.DataSource Is Nothing OrElse cbxDoiTuong.SelectedIndex < 0 OrElse IsDBNull(cbxDoiTuong.SelectedValue), Integer.MinValue, CInt(cbxDoiTuong.SelectedValue))
            ' True when the user had the first row selected; the default value must then not
            ' override that choice.
            Dim bTatCa As Boolean = cbxDoiTuong.DataSource IsNot Nothing AndAlso cbxDoiTuong.SelectedIndex = 0
            ' An extra first row with a DBNull value; InitFilter ignores index 0, so this row
            ' means no filter.
            Dim dr As DataRow = dt.NewRow : With dr : .Item("madoituong") = DBNull.Value : .Item("tendoituong") = "Tất cả" : End With
            Call dt.Rows.InsertAt(dr, 0)
            cbxDoiTuong.DataSource = dt
            ' Priority: the previous selection, then _maDoiTuongDef unless the first row was
            ' chosen, then index 0 if the selection is still unset.
            If Not madoituong = Integer.MinValue Then
                cbxDoiTuong.SelectedValue = madoituong
            ElseIf Not bTatCa AndAlso Not _maDoiTuongDef = Integer.MinValue Then
                cbxDoiTuong.SelectedValue = _maDoiTuongDef
            End If
            If dt.Rows.Count > 0 AndAlso cbxDoiTuong.SelectedIndex < 0 Then
                cbxDoiTuong.SelectedIndex = 0
            End If

            dt = duLieuLamViec_.StoredToDatatable("getdmngayapdunggia", msg)
            If Not IsNullOrEmpty(msg) Then msg = "Lỗi khi nạp danh mục ngày áp dụng giá dịch vụ: " & msg : GoTo PROPER_EXIT
            dt.Columns.Add("text", GetType(String))
            ' Adds a dd/MM/yyyy text column for display, while the combo value stays the full
            ' date.
            dt.AsEnumerable.ToList().ForEach(Sub(r) r("text") = CDate(r("ngayapdung")).ToString("dd/MM/yyyy"))
            ngayapdung = If(cbxNgayApDung.DataSource Is Nothing OrElse cbxNgayApDung.SelectedIndex < 0 OrElse IsDBNull(cbxNgayApDung.SelectedValue), Nothing, CDate(cbxNgayApDung.SelectedValue))
            dr = dt.NewRow : With dr : .Item("ngayapdung") = DBNull.Value : .Item("text") = "Tất cả" : End With
            Call dt.Rows.InsertAt(dr, 0)
            cbxNgayApDung.DataSource = dt
            If Not ngayapdung = Nothing Then
                cbxNgayApDung.SelectedValue = ngayapdung
            End If
            If dt.Rows.Count > 0 AndAlso cbxNgayApDung.SelectedIndex < 0 Then
                cbxNgayApDung.SelectedIndex = 0
            End If
        End If
        If IsSetBitOf(Datas.DichVu, data) Then
            Dim dtDichVu As DataTable = Nothing
            ' The catalog is queried only when an item is set; otherwise dtDichVu stays Nothing
            ' and the caption becomes empty.
            If Not _MaHH = Integer.MinValue Then dtDichVu = duLieuLamViec_.LayBangTheoTen(LrHelperCore.TbNames.DmDichVu, msg, "mahh = " & _MaHH, False, True, "", "") : If Not IsNullOrEmpty(msg) Then msg = "Lỗi khi nạp danh mục dịch vụ: " & msg : GoTo PROPER_EXIT
            ' The caption joins tendichvu with mahh and maview, and the tooltip repeats it so a
            ' long text can be read in full.
            txtTenDichVu.Text = If(_MaHH = Integer.MinValue OrElse dtDichVu Is Nothing OrElse dtDichVu.Rows.Count = 0, "", String.Concat(dtDichVu.Rows(0).Item("tendichvu").ToString, " (mahh: ", dtDichVu.Rows(0).Item("mahh").ToString, "; maview: ", dtDichVu.Rows(0).Item("maview").ToString, ")"))
            Call ToolTip.SetToolTip(txtTenDichVu, txtTenDichVu.Text)
        End If
        If IsSetBitOf(Datas.GiaDichVu, data) Then
            ' madoituong is DBNull and getfulldata is True, so rows for every cbxDoiTuong value
            ' come back and narrowing is left to InitFilter.
            Dim dtGiaDichVu As DataTable = duLieuLamViec_.StoredToDatatable("spgetdmgiadichvu", msg, "madoituong", SqlDbType.Int, DBNull.Value, "mahhs", SqlDbType.NVarChar, _MaHH.ToString, "getfulldata", SqlDbType.Bit, True)
            If Not IsNullOrEmpty(msg) Then msg = "Lỗi khi nạp dữ liệu giá dịch vụ: " & msg : GoTo PROPER_EXIT
            SrcChiTiet = dtGiaDichVu
            ' A new table has no RowFilter, so the current combo choices are applied again.
            Call InitFilter()
        End If
PROPER_EXIT:
        If Not bIsWaitCursor Then SetCursor(Cursors.Default)
        Return
    End Sub
    Private Sub InitInterface()
        ' With iAnSo0VoNghiaTienTrenCacCs true and iDinhDangSoLuong_ = 2 the price format is
        ' "###,###,##0.##", which drops trailing zeros; otherwise it is "N2".
        SetPropertySameValue("Format", If(iAnSo0VoNghiaTienTrenCacCs, "###,###,##0." & "".PadLeft(iDinhDangSoLuong_, "#"c), "N" & iDinhDangSoLuong_), dtcDonGia)
    End Sub
    ''' <summary>
    ''' Index 0 in either combo adds no condition; for example madoituong 5 with a chosen date gives
    ''' "madoituong = 5 AND ngayapdung = #...#".
    ''' </summary>
    Private Sub InitFilter()
        If Not SrcChiTiet Is Nothing Then
            Dim sFilter As String = ""
            If cbxDoiTuong.SelectedIndex > 0 Then
                sFilter = "madoituong = " & cbxDoiTuong.SelectedValue
            End If
            If cbxNgayApDung.SelectedIndex > 0 Then
                ' DataView filters read date literals between # signs in month-first form, so the
                ' date is written with the invariant culture, whatever the user's locale.
                sFilter &= If(sFilter = "", "", " AND ") & "ngayapdung = #" & CDate(cbxNgayApDung.SelectedValue).ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#"
            End If
            SrcChiTiet.DefaultView.RowFilter = sFilter
        End If
    End Sub
    Private Sub ErrorMessage(ByVal sText As String, Optional ByVal title As String = "", Optional ByVal resetIgnoreFlag As Boolean = True, Optional ByVal resetCursor As Boolean = True)
        If resetCursor Then Me.Cursor = Cursors.Default
        Call MsgBox(sText, title, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
        If resetIgnoreFlag Then _bFlgIgnore = False
    End Sub
    ''' <summary>
    ''' Returns True when every requested part loaded; InitInterface runs even after an error, so
    ''' the price format is always set.
    ''' </summary>
    Protected Friend Function ReLoad(ByVal data As Datas) As Boolean
        Dim bIsWaitCursor As Boolean = IsWaitCursor()
        If Not bIsWaitCursor Then SetCursor(Cursors.WaitCursor)
        Dim bIsIgnoreInProgress As Boolean = _bFlgIgnore
        If Not bIsIgnoreInProgress Then _bFlgIgnore = True
        Dim sMsg As String = ""
        Call DoGetData(data, True, sMsg)
        If Not bIsIgnoreInProgress Then _bFlgIgnore = False
        If Not IsNullOrEmpty(sMsg) Then Call ErrorMessage(sMsg)
        InitInterface()
        If Not bIsWaitCursor Then SetCursor()
        Return IsNullOrEmpty(sMsg)
    End Function
    Public Sub ReLoad()
        Call ReLoad(Datas.TatCa)
    End Sub
    ''' <summary>
    ''' A maDoiTuong argument becomes the new default and is also selected at once.
    ''' </summary>
    Public Sub NapDichVu(ByVal maHH As Integer, Optional ByVal maDoiTuong As Integer = Integer.MinValue)
        _MaHH = maHH
        If Not maDoiTuong = Integer.MinValue Then _maDoiTuongDef = maDoiTuong : cbxDoiTuong.SelectedValue = maDoiTuong
        ' The combo lists are not reloaded, so the date filter and, unless a group is given, the
        ' group filter stay in place.
        Call ReLoad(Datas.DichVu Or Datas.GiaDichVu)
    End Sub
#End Region
End Class

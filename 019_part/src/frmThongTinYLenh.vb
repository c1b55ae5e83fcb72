' Shows the rows returned by spgetthongtinylenh for one makcb in a grouped grid. The user can
' filter them, tick rows, lock or unlock their costs, relink a ticket to another maquarimex or
' move a line to another payment item, and, when LrTimPhieu is set, double click to return a row's
' ids to the caller. When the patient loads in ucHC, MaKcbChanged calls NapThanhToan for the
' totals, NapDuLieu to fill oDt_ (lines) and oDb_ (maquarimex links), then LocDuLieu to build a
' RowFilter from the combos and bind dgvDS to a filtered copy. bDangNap_ is the shared guard: it
' is raised around every reload so change events fired mid-load do not refilter, and LocDuLieu and
' the lock buttons do nothing while it is set. The grid layout is one of four sDinhDang arrays
' picked by cboKieuKe.SelectedIndex, loaded at Load and saved with F12.
Imports LrHelperCore
Imports LrSystemCore


Public Class frmThongTinYLenh

  ''' <summary>
  ''' Starts True so every change event raised while the form is built and first filled is ignored;
  ''' MaKcbChanged and Shown clear it once loading is done.
  ''' </summary>
  Private bDangNap_ As Boolean = True
  Private sMaKcb_ As String = ""
  Private iMaKhamBenh_ As Long = 0
  Private iMaDieuTri_ As Long = 0
  Private iMaThanhToan_ As Long = 0
  ''' <summary>
  ''' Table 1 of the spgetthongtinylenh result, the unfiltered rows; LocDuLieu only sets its
  ''' DefaultView.RowFilter and binds a copy, so filtering never shrinks this table.
  ''' </summary>
  Private oDt_ As DataTable
  ''' <summary>
  ''' Table 2 of the same result, rows pairing maquarimex with mathanhtoan; it feeds cboQuariMex,
  ''' the IN lists built in LocDuLieu and the current-link lookup in mnuChuyenPhieuQuariMex.
  ''' </summary>
  Private oDb_ As DataTable
  ''' <summary>
  ''' Layout used when cboKieuKe index is 0 (and any unexpected index): the first element lists
  ''' columns as name|key=value options separated by ';', and the third element holds a whole-row
  ''' rule (ApDungCaDong true) on the dalam column with expression "{0} = 'True'".
  ''' </summary>
  Private sDinhDang0_() As String = {";chon|H=C|I=0|W=30|A=32|T=Chọn?" _
                                     & ";khoa|H=K|I=0|W=30|A=32|T=Đã khoá?" _
                                     & ";ngay|H=Ngày lập|I=0|F=dd/MM/yyyy HH:mm|W=115|A=32" _
                                     & ";sophieu|H=Số phiếu|I=0|W=90|A=32" _
                                     & ";tenkhoan|H=Khoản thanh toán|I=0|W=200|A=0" _
                                     & ";tenhh|H=Tên thuốc-Dịch vụ|I=0|W=FILL|A=0" _
                                     & ";dvt|H=ĐVT|I=0|W=80|A=0" _
                                     & ";soluong|H=Số lượng|I=0|F=ML1|W=70|A=64" _
                                     & ";dongia|H=Đơn giá|I=0|F=ML0|W=100|A=64" _
                                     & ";tyle|H=Tỷ lệ|I=0|F=ML2|W=50|A=64" _
                                     & ";thanhtien|H=Thành tiền|I=0|F=ML2|W=100|A=64" _
                                     & ";dalam|I=0|V=0|R|W=5|A=0" _
                                     & ";ngayduyetpl|I=0|V=0|R|W=5|A=0;" _
                                     , "", _
                                     "dalam[@]{""TenCot"":""dalam"",""ThietLap"":" _
                                     & "[{""ApDungCaCot"":false,""ApDungCaDong""" _
                                     & ":true,""BieuThuc"":""{0} = 'True'"",""" _
                                     & "CotSoSanh"":""dalam"",""MauChu"":-65536," _
                                     & """MauNen"":-1}]}[$]"}
  ''' <summary>
  ''' Layout for cboKieuKe index 1: same leading columns as index 0, but sophieulinh and ngayduyetpl
  ''' get headers instead of the hidden dalam column, and there is no row rule.
  ''' </summary>
  Private sDinhDang1_() As String = {";chon|H=C|I=0|W=30|A=32|T=Chọn?" _
                                     & ";khoa|H=K|I=0|W=30|A=32|T=Đã khoá?" _
                                     & ";ngay|H=Ngày lập|I=0|F=dd/MM/yyyy HH:mm|W=115|A=32" _
                                     & ";sophieu|H=Số phiếu|I=0|W=90|A=32" _
                                     & ";tenkhoan|H=Khoản thanh toán|I=0|W=200|A=0" _
                                     & ";tenhh|H=Tên thuốc-Dịch vụ|I=0|W=FILL|A=0" _
                                     & ";dvt|H=ĐVT|I=0|W=80|A=0" _
                                     & ";soluong|H=Số lượng|I=0|F=ML1|W=70|A=64" _
                                     & ";dongia|H=Đơn giá|I=0|F=ML0|W=100|A=64" _
                                     & ";tyle|H=Tỷ lệ|I=0|F=ML2|W=50|A=64" _
                                     & ";thanhtien|H=Thành tiền|I=0|F=ML2|W=100|A=64" _
                                     & ";sophieulinh|H=Phiếu dự trù|I=0|R|W=100|A=32" _
                                     & ";ngayduyetpl|H=Ngày dự trù|I=0|F=dd/MM/yyyy HH:mm|R|W=110|A=32;" _
                                     , "", ""}
  ''' <summary>
  ''' Layout for cboKieuKe index 2: the same column set as index 1 with different headers for
  ''' sophieulinh and ngayduyetpl and without the R option on them.
  ''' </summary>
  Private sDinhDang2_() As String = {";chon|H=C|I=0|W=30|A=32|T=Chọn?" _
                                     & ";khoa|H=K|I=0|W=30|A=32|T=Đã khoá?" _
                                     & ";ngay|H=Ngày lập|I=0|F=dd/MM/yyyy HH:mm|W=115|A=32" _
                                     & ";sophieu|H=Số phiếu|I=0|W=90|A=32" _
                                     & ";tenkhoan|H=Khoản thanh toán|I=0|W=200|A=0" _
                                     & ";tenhh|H=Tên thuốc-Dịch vụ|I=0|W=FILL|A=0" _
                                     & ";dvt|H=ĐVT|I=0|W=80|A=0" _
                                     & ";soluong|H=Số lượng|I=0|F=ML1|W=70|A=64" _
                                     & ";dongia|H=Đơn giá|I=0|F=ML0|W=100|A=64" _
                                     & ";tyle|H=Tỷ lệ|I=0|F=ML2|W=50|A=64" _
                                     & ";thanhtien|H=Thành tiền|I=0|F=ML2|W=100|A=64" _
                                     & ";sophieulinh|H=Phiếu lĩnh|I=0|W=90|A=32" _
                                     & ";ngayduyetpl|H=Ngày duyệt|I=0|F=dd/MM/yyyy HH:mm|W=110|A=32;" _
                                     , "", ""}
  ''' <summary>
  ''' Layout for cboKieuKe index 3: like index 0 without ngayduyetpl, keeping the dalam row rule.
  ''' </summary>
  Private sDinhDang3_() As String = {";chon|H=C|I=0|W=30|A=32|T=Chọn?" _
                                     & ";khoa|H=K|I=0|W=30|A=32|T=Đã khoá?" _
                                     & ";ngay|H=Ngày lập|I=0|F=dd/MM/yyyy HH:mm|W=115|A=32" _
                                     & ";sophieu|H=Số phiếu|I=0|W=90|A=32" _
                                     & ";tenkhoan|H=Khoản thanh toán|I=0|W=200|A=0" _
                                     & ";tenhh|H=Tên thuốc-Dịch vụ|I=0|W=FILL|A=0" _
                                     & ";dvt|H=ĐVT|I=0|W=80|A=0" _
                                     & ";soluong|H=Số lượng|I=0|F=ML1|W=70|A=64" _
                                     & ";dongia|H=Đơn giá|I=0|F=ML0|W=100|A=64" _
                                     & ";tyle|H=Tỷ lệ|I=0|F=ML2|W=50|A=64" _
                                     & ";thanhtien|H=Thành tiền|I=0|F=ML2|W=100|A=64" _
                                     & ";dalam|I=0|V=0|R|W=5|A=0;" _
                                     , "", _
                                     "dalam[@]{""TenCot"":""dalam"",""ThietLap"":[{""ApDungCaCot"":false,""ApDungCaDong"":true,""BieuThuc"":""{0} = 'True'"",""CotSoSanh"":""dalam"",""MauChu"":-65536,""MauNen"":-1}]}[$]"}

#Region "Property"

  ''' <summary>
  ''' Read by the double-click handler; when False a double click on a data cell neither copies ids
  ''' nor closes the form.
  ''' </summary>
  <System.ComponentModel.Category("LRCO Properties")> _
  <System.ComponentModel.Description("Tìm đến phiếu?")> _
  <System.ComponentModel.DefaultValue(True)> _
  Public Property LrTimPhieu() As Boolean = True

  <System.ComponentModel.Category("LRCO Properties")> _
  <System.ComponentModel.Description("Mã khám chữa bệnh đang làm việc.")> _
  <System.ComponentModel.DefaultValue("")> _
  Public Property LrMaKcb() As String
    Get
      Return sMaKcb_
    End Get
    Set(ByVal Value As String)
      sMaKcb_ = Value
    End Set
  End Property

  ''' <summary>
  ''' Preset by the constructor or caller so NapDuLieu can preselect the matching cboKhoa row, and
  ''' overwritten from the row chosen by double click.
  ''' </summary>
  <System.ComponentModel.Category("LRCO Properties")> _
  <System.ComponentModel.Description("Mã khám bệnh đang làm việc.")> _
  Public Property LrMaKhamBenh() As Long
    Get
      Return iMaKhamBenh_
    End Get
    Set(ByVal Value As Long)
      iMaKhamBenh_ = Value
    End Set
  End Property

  <System.ComponentModel.Category("LRCO Properties")> _
  <System.ComponentModel.Description("Mã mã điều trị đang làm việc.")> _
  Public Property LrMaDieuTri() As Long
    Get
      Return iMaDieuTri_
    End Get
    Set(ByVal Value As Long)
      iMaDieuTri_ = Value
    End Set
  End Property

  ''' <summary>
  ''' Written only by the double-click handler, so the caller reads it after the form closes with
  ''' OK.
  ''' </summary>
  <System.ComponentModel.Category("LRCO Properties")> _
  <System.ComponentModel.Description("Mã phiếu đang chọn.")> _
  Public Property LrMaThanhToan() As Long
    Get
      Return iMaThanhToan_
    End Get
    Set(ByVal Value As Long)
      iMaThanhToan_ = Value
    End Set
  End Property

  ''' <summary>
  ''' Set on double click to True only when the row's matldv is 12, 13 or 14.
  ''' </summary>
  <System.ComponentModel.Category("LRCO Properties")> _
  <System.ComponentModel.Description("Phiếu thuốc hay dịch vụ?")> _
  Public Property LrThuoc() As Boolean = True

#End Region 'Property


#Region "---Cac su kien---"
  ''' <summary>
  ''' Only stores the ids; nothing is queried until Load and Shown run.
  ''' </summary>
  Public Sub New(Optional ByVal sMaKcb As String = "", Optional ByVal iMaKhamBenh As Long = 0, Optional ByVal iMaDieuTri As Long = 0, Optional ByVal bTimPhieu As Boolean = True)

    ' This call is required by the Windows Form Designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    sMaKcb_ = sMaKcb
    iMaKhamBenh_ = iMaKhamBenh
    iMaDieuTri_ = iMaDieuTri
    LrTimPhieu = bTimPhieu
  End Sub

  ''' <summary>
  ''' Key routing: a focused LrComboBox search box gets first refusal, then Alt chords, then Space,
  ''' F11, F12 and Escape, and finally Enter, Left and Right act as focus movement when no modifier
  ''' is held.
  ''' </summary>
  Protected Overloads Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
    ' A TextBox whose Tag is an LrComboBox is treated as that combo's search box; if the combo
    ' handles the key it is consumed here.
    If TypeOf (Me.ActiveControl) Is TextBox AndAlso TypeOf (Me.ActiveControl.Tag) Is LrComboBox Then
      Dim oCbo As LrComboBox = Me.ActiveControl.Tag
      If oCbo.LrHienTimKiem Then
        If oCbo.ControlProcessCmdKey(msg, keyData) = True Then
          Return True
        End If
      End If
    End If
    ' Masking WParam with KeyCode drops modifier bits, so the Select below matches Space, F11 and
    ' so on whatever modifiers are held.
    Dim iKeyPress As Keys = (msg.WParam.ToInt32() And Keys.KeyCode)
    ' With the context menu closed and only Alt held, every key is consumed; keyData still carries
    ' the Alt bit, so it can equal the menu item's ShortcutKeys and trigger it.
    If cmsChucNang.Visible = False AndAlso ModifierKeys = Keys.Alt Then
      Select Case keyData
        Case mnuChuyenKhoanThanhToan.ShortcutKeys
          mnuChuyenKhoanThanhToan.PerformClick()
      End Select
      Return True
    End If
    Select Case iKeyPress
      Case Keys.Space
        ' Space flips chon on every selected row; group header rows are skipped because they carry
        ' no data cell to toggle.
        If Me.ActiveControl Is dgvDS AndAlso dgvDS.Columns.Contains("dgvcchon") AndAlso dgvDS.SelectedRows IsNot Nothing Then
          For Each oRow As DataGridViewRow In dgvDS.SelectedRows
            If oGridGrouper.IsGroupHeader(oRow.Index) Then Continue For
            oRow.Cells("dgvcchon").Value = Not oRow.Cells("dgvcchon").Value
          Next
          Return True
        End If
      Case Keys.F11
        ' After a successful translation the captions are re-applied and NutBam lays the buttons
        ' out again, since caption widths may have changed.
        Dim frm As New frmDichThuat(Me, "")
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
          CuaSo.Dich(Me)
          NutBam()
        End If
        frm.Dispose()
        Return True
      Case Keys.F12
        ' Saves the current grid layout under Name & "_" & dgvDS.Name & index, e.g. suffix "2" for
        ' cboKieuKe index 2, the same keys Load reads back.
        Dim sDinhDang_() As String
        Select Case cboKieuKe.SelectedIndex
          Case 1
            sDinhDang_ = sDinhDang1_
          Case 2
            sDinhDang_ = sDinhDang2_
          Case 3
            sDinhDang_ = sDinhDang3_
          Case Else
            sDinhDang_ = sDinhDang0_
        End Select
        CapNhatDinhDang(dgvDS, oDt_, Name & "_" & dgvDS.Name & cboKieuKe.SelectedIndex, sDinhDang_)
        Return True
      Case Keys.Escape
        ' Escape closes like the exit button, with DialogResult Cancel.
        btnThoat.PerformClick()
        Return True
    End Select

    If ModifierKeys = Keys.None Then
      ' Enter on anything but a button moves focus to the next control instead of being passed on.
      If iKeyPress = Keys.Enter AndAlso Not TypeOf (Me.ActiveControl) Is Button Then
        Me.ProcessDialogKey(Keys.Tab)
        Return True
      ElseIf iKeyPress = Keys.Right Then
        Dim oCtl As Object = Me.ActiveControl
        If oCtl.GetType Is GetType(TextBox) OrElse oCtl.GetType Is GetType(LrTextBox) Then
          If oCtl.SelectionStart = oCtl.Text.Length AndAlso oCtl.SelectionLength = 0 Then
            Me.ProcessDialogKey(Keys.Tab)
          ElseIf oCtl.SelectionLength <> 0 Then
            oCtl.SelectionStart = oCtl.SelectionStart + oCtl.SelectionLength
            oCtl.SelectionLength = 0
          Else
            oCtl.SelectionStart = oCtl.SelectionStart + 1
          End If
        Else
          Me.ProcessDialogKey(Keys.Tab)
        End If
        Return True
      ElseIf iKeyPress = Keys.Left Then
        Dim oCtl As Object = Me.ActiveControl
        If oCtl.GetType Is GetType(TextBox) OrElse oCtl.GetType Is GetType(LrTextBox) Then
          If oCtl.SelectionStart = 0 AndAlso oCtl.SelectionLength = 0 Then
            Me.ProcessDialogKey(Keys.Shift Or Keys.Tab)
          ElseIf oCtl.SelectionLength <> 0 Then
            oCtl.SelectionStart = Math.Max(0, oCtl.SelectionStart - 1)
            oCtl.SelectionLength = 0
          Else
            oCtl.SelectionStart = Math.Max(0, oCtl.SelectionStart - 1)
          End If
        Else
          Me.ProcessDialogKey(Keys.Shift Or Keys.Tab)
        End If
        Return True
      End If
    End If
    Return MyBase.ProcessCmdKey(msg, keyData)
  End Function

  ''' <summary>
  ''' In designer mode nothing is set up; otherwise the four saved layouts are loaded into the
  ''' sDinhDang arrays under the same keys F12 writes.
  ''' </summary>
  Private Sub frmThongTinYLenh_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    If CheDoThietKe() = True Then
      Exit Sub
    End If
    Me.Icon = IcoLogo(iDoiTac)
    LayDinhDangLuoi(Me.Name & "_" & dgvDS.Name & "0", sDinhDang0_)
    LayDinhDangLuoi(Me.Name & "_" & dgvDS.Name & "1", sDinhDang1_)
    LayDinhDangLuoi(Me.Name & "_" & dgvDS.Name & "2", sDinhDang2_)
    LayDinhDangLuoi(Me.Name & "_" & dgvDS.Name & "3", sDinhDang3_)

    pnTieuDe.BackColor = cColorTitle_
    lblTieuDe.ForeColor = cColorTextTitle_

    lblTuNgay.BackColor = cColorTitle_
    lblTuNgay.ForeColor = cColorTextTitle_

    lblDenNgay.BackColor = cColorTitle_
    lblDenNgay.ForeColor = cColorTextTitle_

    lblAiLam.BackColor = cColorTitle_
    lblAiLam.LinkColor = cColorTextTitle_
    lblAiLam.VisitedLinkColor = cColorTextTitle_

    ' Default range is today from 00:00 to 23:59; any ValueChanged this raises is ignored because
    ' bDangNap_ is still True.
    txtTuNgay.Text = Now.ToString("dd/MM/yyyy 00:00")
    txtDenNgay.Text = Now.ToString("dd/MM/yyyy 23:59")
    dgvDS.MultiSelect = True
    ThietLapDieuKhien()
    CuaSo.Dich(Me)
    NutBam()
  End Sub

  ''' <summary>
  ''' Loads the patient for sMaKcb_; the data load itself happens in the MaKcbChanged handler, and
  ''' bDangNap_ is cleared afterwards in case that handler did not run.
  ''' </summary>
  Private Sub frmThongTinYLenh_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
    ucHC.NapBenhNhan(sMaKcb_)
    bDangNap_ = False
  End Sub

  ''' <summary>
  ''' Keeps bDangNap_ raised while the start date is moved to ucHC.txtNgayDK, so the date change
  ''' does not start a second NapDuLieu; totals are recalculated, data reloaded, then filtered once.
  ''' </summary>
  Private Sub ucHC_MaKcbChanged(ByVal sender As System.Object, ByVal e As uc_HanhChinh.MaKcbChangedEventArgs) Handles ucHC.MaKcbChanged
    sMaKcb_ = e.BanGhi("makcb").ToString
    bDangNap_ = True
    txtTuNgay.Value = ucHC.txtNgayDK.Value
    NapThanhToan(True)
    NapDuLieu()
    bDangNap_ = False
    LocDuLieu()
  End Sub

  Private Sub lblAiLam_LinkClicked(ByVal sender As System.Object, _
                                   ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblAiLam.LinkClicked
    ' Ignored with no current row or on a group header, which has no DataRowView behind it.
    If CheDoThietKe() = True OrElse dgvDS.CurrentRow Is Nothing Then
      Exit Sub
    End If

    Dim oRow As DataGridViewRow = dgvDS.CurrentRow
    If oGridGrouper.IsGroupHeader(oRow.Index) = True Then
      Exit Sub
    End If

    ' The grid is bound to a DataTable, so each data row's DataBoundItem is a DataRowView whose
    ' ailam value goes to ShowAiLam.
    Dim row As DataRow = DirectCast(dgvDS.CurrentRow.DataBoundItem, DataRowView).Row
    ShowAiLam(row("ailam").ToString)
  End Sub

  ''' <summary>
  ''' The query is bounded by these dates, so a change reloads from the database rather than only
  ''' refiltering; the guard also stops re-entry while NapDuLieu runs.
  ''' </summary>
  Private Sub LocNgay_ValueChanged(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) Handles txtDenNgay.ValueChanged, _
                                                                        txtTuNgay.ValueChanged
    If bDangNap_ Then Exit Sub
    bDangNap_ = True
    NapDuLieu()
    bDangNap_ = False
    LocDuLieu()
  End Sub

  ''' <summary>
  ''' Quarimex choice filters only the in-memory rows; no query runs.
  ''' </summary>
  Private Sub cboQuariMex_ValueChanged(sender As Object, e As LrSystemCore.LrComboBoxValueChangedEventArgs) Handles cboQuariMex.ValueChanged
    LocDuLieu()
  End Sub

  ''' <summary>
  ''' Department choice filters only the in-memory rows.
  ''' </summary>
  Private Sub cboKhoa_ValueChanged(ByVal sender As Object, ByVal e As LrComboBoxValueChangedEventArgs) Handles cboKhoa.ValueChanged
    LocDuLieu()
  End Sub

  ''' <summary>
  ''' Shared refilter handler; picking a search column moves focus to txtTimTheo and selects its
  ''' text so the next typing replaces the old term, and every keystroke in txtTimTheo refilters.
  ''' </summary>
  Private Sub cboLoc_SelectionChangeCommitted(ByVal sender As System.Object, _
                                              ByVal e As System.EventArgs) Handles cboTrangThai.SelectionChangeCommitted, _
                                                                                   cboDaThu.SelectionChangeCommitted, _
                                                                                   cboKieuKe.SelectionChangeCommitted, _
                                                                                   cboTimTheo.SelectionChangeCommitted, _
                                                                                   txtTimTheo.TextChanged

    If sender Is cboTimTheo Then
      Me.ActiveControl = txtTimTheo
      txtTimTheo.SelectAll()
    End If
    LocDuLieu()
  End Sub

  Private Sub cboNhomTheo_SelectionChangeCommitted(ByVal sender As System.Object, _
                                                   ByVal e As System.EventArgs) Handles cboNhomTheo.SelectionChangeCommitted
    ' SelectedValue is "", makk, mathanhtoan or makhoan; the matching header text is built in
    ' GroupDisplayedTextNeeded.
    oGridGrouper.GroupOn = cboNhomTheo.SelectedValue
  End Sub

  Private Sub dgvDS_CellClick(ByVal sender As System.Object, _
                              ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDS.CellClick

    'Kiem tra xem la chuc nang cua nguoi thiet ke
    If CheDoThietKe() = False AndAlso e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
      'Click vao nut danh dau
      If oGridGrouper.IsGroupHeader(e.RowIndex) Then
        Exit Sub
      End If

      ' A single click toggles only the chon column; other columns are left to selection.
      If dgvDS.Columns.Item(e.ColumnIndex).DataPropertyName = "chon" Then
        dgvDS.Item(e.ColumnIndex, e.RowIndex).Value = Not dgvDS.Item(e.ColumnIndex, e.RowIndex).Value
      End If
    End If

  End Sub

  Private Sub dgvds_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDS.CellDoubleClick
    'Kiem tra xem la chuc nang cua nguoi thiet ke
    If CheDoThietKe() = False AndAlso e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
      'Click vao nut danh dau
      If oGridGrouper.IsGroupHeader(e.RowIndex) Then
        Exit Sub
      End If
      If dgvDS.Columns.Item(e.ColumnIndex).DataPropertyName = "chon" Then
        dgvDS.Item(e.ColumnIndex, e.RowIndex).Value = Not dgvDS.Item(e.ColumnIndex, e.RowIndex).Value
      Else
        ' Only when LrTimPhieu is set does a double click return the row's pelrimex to the caller and
        ' close with OK.
        If Not LrTimPhieu Then Exit Sub

        ' Copies the row's ids into the fields behind LrMaKhamBenh, LrMaDieuTri and LrMaThanhToan.
        ' The slashes make the matldv test exact, so "12" matches "/12/" but "1" does not match.
        ' Setting DialogResult closes the modal form with OK.
        Dim row As DataRow = DirectCast(dgvDS.CurrentRow.DataBoundItem, DataRowView).Row
        iMaKhamBenh_ = ValNothing(row("makhambenh"))
        iMaDieuTri_ = ValNothing(row("madieutri"))
        iMaThanhToan_ = row("mathanhtoan").ToString
        LrThuoc = "/12/13/14/".Contains("/" & row("matldv").ToString & "/")
        DialogResult = DialogResult.OK
      End If
    End If
  End Sub

  ''' <summary>
  ''' Header text comes from the group's first child row; for mathanhtoan it reads "[sophieu] -
  ''' [date] - [makhambenh madieutri]" with the two ids joined with no separator, and "no grouping"
  ''' sets no text.
  ''' </summary>
  Private Sub oGridGrouper_GroupDisplayedTextNeeded(ByVal sender As System.Object, _
                                                    ByVal e As LrSystemCore.GridGroupTextNeededEventArgs) Handles oGridGrouper.GroupDisplayedTextNeeded
    Select Case cboNhomTheo.SelectedValue
      Case "mathanhtoan"
        e.Text = "[" & e.GridGroup.ChildRows(0).Item("sophieu").ToString & "] - [" _
                       & CDate(e.GridGroup.ChildRows(0).Item("ngay")).ToString("dd/MM/yyyy HH:mm") & "] - [" _
                       & e.GridGroup.ChildRows(0).Item("makhambenh").ToString _
                       & e.GridGroup.ChildRows(0).Item("madieutri").ToString & "]"

      Case "makk"
        e.Text = "[" & e.GridGroup.ChildRows(0).Item("makk").ToString & "] - [" & e.GridGroup.ChildRows(0).Item("tenkk").ToString & "]"

      Case "makhoan"
        e.Text = "[" & e.GridGroup.ChildRows(0).Item("makhoan").ToString & "] - [" & e.GridGroup.ChildRows(0).Item("tenkhoan").ToString & "]"

    End Select
  End Sub

  Private Sub dgvDS_RowEnter(ByVal sender As System.Object, _
                             ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDS.RowEnter
    If CheDoThietKe() = False AndAlso e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
      If oGridGrouper.IsGroupHeader(e.RowIndex) Then Exit Sub
      Dim row As DataRow = DirectCast(dgvDS.Rows.Item(e.RowIndex).DataBoundItem, DataRowView).Row
      ' Only tickets whose dauphieu is YT, MT, YG, MG or TR pass their sophieu to ucDonDienTu; the
      ' slashes stop partial matches such as "Y".
      If "/YT/MT/YG/MG/TR/".Contains("/" & row("dauphieu") & "/") Then
        ucDonDienTu._sSoPhieu = row("sophieu")
      End If
    End If
  End Sub


  ''' <summary>
  ''' Same reload and refilter sequence as a date change, run even while the guard is down.
  ''' </summary>
  Private Sub btnTaiLai_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTaiLai.Click
    bDangNap_ = True
    NapDuLieu()
    bDangNap_ = False
    LocDuLieu()
  End Sub

  Private Sub btnKhoa_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) Handles btnKhoa.Click
    If bDangNap_ Then Exit Sub
    ' Rows are selected from the grouper's table, i.e. whatever is currently bound and grouped,
    ' not from oDt_.
    If oGridGrouper.GroupingSource Is Nothing Then
      Exit Sub
    End If
    ' Only ticked rows that are still unlocked are sent; rows already locked are silently left
    ' out.
    Dim dr_ As DataRow() = oGridGrouper.GroupingSource.Select("chon = 1 AND khoa = 0")
    If dr_.Length = 0 Then
      ThongBao.Hien(52590) '"Bạn chưa chọn khoản thanh toán nào. Hãy chọn ít nhất là một khoản thanh toán."
    Else
      'Check quyen khoa chi phi
      If Not Linh_ModPhanQuyen.CheckQuyen(QuyenTruyCap, Quyens.QKhoaChiPhi, ChucNang.Them) Then
        Exit Sub
      End If
      ' The permission check runs only when at least one row qualifies, so an empty selection
      ' gives message 52590 without a permission prompt.
      KhoaChiPhi(True, dr_)
    End If
  End Sub

  Private Sub btnMo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMo.Click
    If bDangNap_ Then Exit Sub
    If oGridGrouper.GroupingSource Is Nothing Then
      Exit Sub
    End If
    ' Mirror of the lock button: ticked rows that are locked, checked against QMoKhoaChiPhi.
    Dim dr_ As DataRow() = oGridGrouper.GroupingSource.Select("chon = 1 AND khoa = 1")
    If dr_.Length = 0 Then
      ThongBao.Hien(52591) '"Bạn chưa chọn khoản thanh toán nào. Hãy chọn ít nhất là một khoản thanh toán."
    Else
      'Check quyen mo khoa chi phi
      If Not Linh_ModPhanQuyen.CheckQuyen(QuyenTruyCap, Quyens.QMoKhoaChiPhi, ChucNang.Them) Then
        Exit Sub
      End If
      KhoaChiPhi(False, dr_)
    End If
  End Sub

  Private Sub btnThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThoat.Click
    DialogResult = DialogResult.Cancel
  End Sub


  Private Sub mnuChuyenPhieuQuariMex_Click(sender As System.Object, e As System.EventArgs) Handles mnuChuyenPhieuQuariMex.Click
    ' Runs only when TrangThai returns 0 for this makcb.
    If TrangThai(sMaKcb_, 0, False, True, 0, Nothing) <> 0 Then Exit Sub
    Dim sMaThanhToan As String = ModDorrolioHel.GetSelectRow(dgvDS, "mathanhtoan")
    If Not String.IsNullOrEmpty(sMaThanhToan) Then
      Dim sCauTruyVan As String = ""
      Me.Cursor = Cursors.WaitCursor
      ' Works on a copy so the RowFilter set here does not stay on oDb_.DefaultView, which
      ' NapDuLieu reads to fill cboQuariMex.
      Dim dtQuariMexYL As DataTable = oDb_.Copy
      Dim drQuariMexYL As DataRow() = dtQuariMexYL.Select("mathanhtoan=" & sMaThanhToan)
      If drQuariMexYL.Length > 0 Then
        ' The choice list leaves out -2 and the ticket's current maquarimex, or -1 when it has
        ' none, and ToTable(True, ...) makes it distinct.
        dtQuariMexYL.DefaultView.RowFilter = "maquarimex<>-2 And maquarimex<>" & drQuariMexYL(0).Item("maquarimex").ToString
      Else
        dtQuariMexYL.DefaultView.RowFilter = "maquarimex<>-2 And maquarimex<>-1"
      End If
      dtQuariMexYL = dtQuariMexYL.DefaultView.ToTable(True, "maquarimex", "sophieu", "ngay", "iscon")

      Dim frm As New frmNhapGiaTri("Chọn diễn biến cần chuyển", NhapGiaTri.MotBang, "Chọn diễn biến:", Nothing,
                                   dtQuariMexYL, "maquarimex,sophieu,ngay,iscon",
                                   "sophieu|T=Số phiếu|W=105;ngay|T=Ngày lập phiếu|W=FILL|F=dd/MM/yyyy HH:mm|A=32;iscon|T=Diễn biến của con|W=40|A=32;",
                                    New Size(400, 250), False, True, Me.Name & "ChuyenPhieuQuariMex")
      If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
        ' Three cases: no current link and a real choice inserts; choosing -1 with a link deletes
        ' it; a real choice with a link updates it, e.g. a ticket linked to 7 and moved to 9
        ' updates 7 to 9. Choosing -1 with no link reaches the message branch.
        If frm.GiaTri("maquarimex") <> -1 AndAlso drQuariMexYL.Length = 0 Then
          sCauTruyVan = "Insert Into quarimexylenh(maquarimex,mathanhtoan)Values(" & CLng(frm.GiaTri("maquarimex")) & "," & CLng(sMaThanhToan) & ")"
        ElseIf frm.GiaTri("maquarimex") = -1 AndAlso drQuariMexYL.Length > 0 Then
          sCauTruyVan = "Delete b1 From quarimexylenh b1 Where b1.maquarimex=" & CLng(drQuariMexYL(0).Item("maquarimex")) & " And b1.mathanhtoan=" & CLng(sMaThanhToan)
        ElseIf frm.GiaTri("maquarimex") <> -1 AndAlso drQuariMexYL.Length > 0 Then
          sCauTruyVan = "Update b1 Set maquarimex=" & CLng(frm.GiaTri("maquarimex")) & " From quarimexylenh b1 Where b1.maquarimex=" & CLng(drQuariMexYL(0).Item("maquarimex")) & " And b1.mathanhtoan=" & CLng(sMaThanhToan)
        Else
          ThongBao.Hien("Chuyển diễn biến chưa được xác định trường hợp.")
          Me.Cursor = Cursors.Default
          Exit Sub
        End If
        ' The message shows whatever sCauTruyVan holds after the call. On success NapDuLieu(True)
        ' swaps in fresh oDt_ and oDb_ without rebuilding the combos, and LocDuLieu rebinds the
        ' grid.
        If Not duLieuLamViec_.ThucThiSQL(sCauTruyVan, sCauTruyVan) Then
          ThongBao.Hien("Chương trình gặp lổi khi thực hiện chuyển phiếu diễn biến." & vbCrLf & "Lỗi: " & sCauTruyVan)
        Else
          ThongBao.Hien("Chuyển phiếu diễn biến thành công.")
          NapDuLieu(True)
          LocDuLieu()
        End If
      End If
      Me.Cursor = Cursors.Default
    End If

  End Sub

  Private Sub mnuChuyenKhoanThanhToan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChuyenKhoanThanhToan.Click
    ' Same TrangThai gate as the quarimex move; the id used here is mathanhtoanct, one line, not
    ' the whole ticket.
    If TrangThai(sMaKcb_, 0, False, True, 0, Nothing) <> 0 Then Exit Sub
    Dim sMaThanhToanCT As String = ModDorrolioHel.GetSelectRow(dgvDS, "mathanhtoanct")
    If Not String.IsNullOrEmpty(sMaThanhToanCT) Then
      Dim sCauTruyVan As String = ""
      Me.Cursor = Cursors.WaitCursor
      ' LayCa is passed as 1; a Nothing table or any error text returned in sCauTruyVan stops with
      ' message 51002.
      Dim dtKhoan As DataTable = duLieuLamViec_.StoredToDatatable("getkhoantheohh", sCauTruyVan, "mathanhtoanct", SqlDbType.NVarChar, sMaThanhToanCT, "LayCa", SqlDbType.Bit, 1)
      If dtKhoan Is Nothing OrElse sCauTruyVan <> "" Then
        ThongBao.Hien(51002, sCauTruyVan)
      Else
        Dim frm As New frmNhapGiaTri("Chọn khoản cần chuyển", NhapGiaTri.MotBang, "Chọn khoản:", Nothing,
                                     dtKhoan, "makhoan,tenkhoan",
                                     "makhoan|H=Mã|W=80|A=32;tenkhoan|H=Tên|W=FILL;",
                                     New Size(400, 250), False, True, Me.Name & "ChuyenKhoanThanhToan")
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
          ' On success the totals are recalculated, because moving a line can change amounts, and
          ' then the data is reloaded and refiltered.
          If ClsThanhToan.ChuyenKhoanTT(sMaKcb_, sMaThanhToanCT, frm.GiaTri("makhoan").ToString, ChuyenKhoanOptions.None, sCauTruyVan, 0) Then
            ThongBao.Hien(51003)
            NapThanhToan(True)
            NapDuLieu(True)
            LocDuLieu()
          Else
            ThongBao.Hien(55055, sCauTruyVan)
          End If
        End If
      End If
      Me.Cursor = Cursors.Default
    End If
  End Sub

#End Region 'Cac su kien

#Region "---Cac ham cuc bo---"
  ''' <summary>
  ''' Each of the four characters configures one button, read from the last to the first: Thoat, Mo,
  ''' Khoa, TaiLai, sharing x, y and a spacing of 3. The Regex removes every 0 to 4, so anything
  ''' left, e.g. "1153" leaving "5", or a length other than 4, makes the call do nothing.
  ''' </summary>
  Private Sub NutBam(Optional ByVal sThietLap As String = "1113")
    If sThietLap.Length <> 4 OrElse System.Text.RegularExpressions.Regex.Replace(sThietLap, "(0|1|2|3|4)", String.Empty) <> "" Then
      Exit Sub
    End If
    Dim x As Integer = 0
    Dim y As Integer = btnThoat.Location.Y
    Dim iCachNut As Integer = 3
    DinhViNutBam(sThietLap(3), btnThoat, x, y, iCachNut)
    DinhViNutBam(sThietLap(2), btnMo, x, y, iCachNut)
    DinhViNutBam(sThietLap(1), btnKhoa, x, y, iCachNut)
    DinhViNutBam(sThietLap(0), btnTaiLai, x, y, iCachNut)
  End Sub

  Private Sub ThietLapDieuKhien()

    cboTrangThai.DisplayMember = "ten"
    cboTrangThai.ValueMember = "ma"
    ' Values 2, 0 and 1; LocDuLieu treats 2 as no filter.
    cboTrangThai.DataSource = TaoBangNguon("2,Tất cả,0,Chưa khoá,1,Đã khoá", "chon,ma,ten")
    cboTrangThai.SelectedIndex = 0

    ' '/'-separated ten/ma pairs: the first has an empty ma (no filter), and each other ma is a
    ' quoted comma list of dauphieu codes that LocDuLieu drops into "dauphieu IN (...)". The order
    ' of the entries (all, Máu, Thuốc vật tư, Dịch vụ) matches indexes 0 to 3 of the sDinhDang
    ' arrays.
    Dim sKieuKe_ As String = ""
    sKieuKe_ &= "Tất cả" & "//"
    sKieuKe_ &= "Máu/'" & LayDienGiaiEnum(DauPhieu.Blood, True) & "'/"
    sKieuKe_ &= "Thuốc, vật tư/'" & Join(New String() {LayDienGiaiEnum(DauPhieu.Thuoc, True), LayDienGiaiEnum(DauPhieu.VatTu, True), LayDienGiaiEnum(DauPhieu.DapUngTongHop, True), LayDienGiaiEnum(DauPhieu.SuDungMau, True)}, "','") & "'/"
    sKieuKe_ &= "Dịch vụ/'" & Join(New String() {LayDienGiaiEnum(DauPhieu.DichVu, True), LayDienGiaiEnum(DauPhieu.GoiCls, True), LayDienGiaiEnum(DauPhieu.CongKham, True), LayDienGiaiEnum(DauPhieu.TraTruocCLS, True)}, "','") & "'"
    cboKieuKe.DisplayMember = "ten"
    cboKieuKe.ValueMember = "ma"
    cboKieuKe.DataSource = TaoBangNguon(sKieuKe_, "chon/ten/ma", "/")
    cboKieuKe.SelectedIndex = 0

    cboDaThu.DisplayMember = "ten"
    cboDaThu.ValueMember = "ma"
    cboDaThu.DataSource = TaoBangNguon("2,Tất cả,0,Chưa thu,1,Đã thu", "chon,ma,ten")
    cboDaThu.SelectedIndex = 0

    cboNhomTheo.DisplayMember = "ten"
    cboNhomTheo.ValueMember = "ma"
    cboNhomTheo.DataSource = TaoBangNguon(",Không nhóm,makk,Khoa,mathanhtoan,Phiếu,makhoan,Khoản", "chon,ma,ten")
    ' With the list order "", makk, mathanhtoan, makhoan, index 2 preselects grouping by
    ' mathanhtoan.
    cboNhomTheo.SelectedIndex = 2
  End Sub

  ''' <summary>
  ''' With Refresh True only oDt_ and oDb_ are replaced and the caller must run LocDuLieu to rebind.
  ''' A full load also refills cboKhoa, cboTimTheo and cboQuariMex and re-formats the grid.
  ''' </summary>
  Private Sub NapDuLieu(Optional ByVal Refresh As Boolean = False)
    Dim sCauTruyVan_ As String = ""
    Me.Cursor = Cursors.WaitCursor
    Dim oDs_ As DataSet = duLieuLamViec_.StoredToDataset("spgetthongtinylenh", sCauTruyVan_, _
                                                         "makcb", SqlDbType.NVarChar, sMaKcb_, _
                                                         "tungay", SqlDbType.SmallDateTime, ValNull(txtTuNgay.Value), _
                                                         "denngay", SqlDbType.SmallDateTime, ValNull(txtDenNgay.Value))
    Me.Cursor = Cursors.Default
    ' On failure message 52200 shows and oDt_ and oDb_ keep their previous tables.
    If oDs_ Is Nothing OrElse sCauTruyVan_ <> "" Then
      ThongBao.Hien(52200, sCauTruyVan_)
      Exit Sub
    End If

    If Refresh Then
      oDt_ = oDs_.Tables(1)
      oDb_ = oDs_.Tables(2)
      Return
    End If
    cboKhoa.DisplayMember = "tenkk"
    cboKhoa.ValueMember = "makhoa"
    cboKhoa.DataSource = oDs_.Tables(0)
    cboKhoa.SelectedIndex(LrComboBoxChangedType.ManHinh) = 0
    Dim dr_() As DataRow
    ' iMaDieuTri_ wins over iMaKhamBenh_, e.g. 0 and 5 select the table-0 row with khoa = KhamBenh
    ' and ma = 5; no match leaves index 0 selected.
    If iMaDieuTri_ <> 0 Then
      dr_ = oDs_.Tables(0).Select("khoa = " & KhoaDieuTri.DieuTri & " AND ma = " & iMaDieuTri_)
      If dr_.Length <> 0 Then
        cboKhoa.SelectedItem() = dr_(0)
      End If
    ElseIf iMaKhamBenh_ <> 0 Then
      dr_ = oDs_.Tables(0).Select("khoa = " & KhoaDieuTri.KhamBenh & " AND ma = " & iMaKhamBenh_)
      If dr_.Length <> 0 Then
        cboKhoa.SelectedItem() = dr_(0)
      End If
    End If

    oDt_ = oDs_.Tables(1)
    Dim sDinhDang_() As String
    Select Case cboKieuKe.SelectedIndex
      Case 1
        sDinhDang_ = sDinhDang1_
      Case 2
        sDinhDang_ = sDinhDang2_
      Case 3
        sDinhDang_ = sDinhDang3_
      Case Else
        sDinhDang_ = sDinhDang0_
    End Select
    ' Columns are built before binding; this first binding shows all rows until LocDuLieu rebinds
    ' the filtered copy.
    DinhDangLuoi(dgvDS, oDt_, sDinhDang_)
    dgvDS.DataSource = oDt_

    ' The search list holds only visible columns, as DataPropertyName/header pairs, so hidden
    ' columns cannot be searched.
    Dim oDtMoTa_ As New DataTable
    oDtMoTa_.Columns.Add("ma")
    oDtMoTa_.Columns.Add("ten")
    For Each col_ As DataGridViewColumn In dgvDS.Columns
      If col_.Visible = False Then
        Continue For
      End If
      oDtMoTa_.Rows.Add(col_.DataPropertyName, col_.HeaderText)

    Next
    cboTimTheo.DisplayMember = "ten"
    cboTimTheo.ValueMember = "ma"
    cboTimTheo.DataSource = oDtMoTa_
    cboTimTheo.SelectedIndex = 0

    oDb_ = oDs_.Tables(2)

    cboQuariMex.DisplayMember = "sophieu"
    cboQuariMex.ValueMember = "maquarimex"
    ' Distinct link rows; LocDuLieu treats maquarimex -2 as no filter and -1 as unlinked tickets.
    cboQuariMex.DataSource = oDb_.DefaultView.ToTable(True, "maquarimex", "sophieu", "ngay", "iscon")
  End Sub

  Private Sub KhoaChiPhi(ByVal bKhoa As Boolean, ByVal oDrs() As DataRow)
    If oDrs Is Nothing OrElse oDrs.Length = 0 Then
      Exit Sub
    End If

    Dim sDanhSachMa_ As String = ""
    For Each dr_ As DataRow In oDrs
      sDanhSachMa_ &= "," & dr_("mathanhtoanct").ToString
    Next
    sDanhSachMa_ = sDanhSachMa_.Substring(1)

    ' Only Cancel aborts; any other answer goes ahead.
    If ThongBao.Hien(If(bKhoa, 52592, 52593)) = MsgBoxResult.Cancel Then  '"Bạn có chắc khóa chi phí" "Bạn có chắc là muốn mở khóa chi phí"
      Exit Sub
    End If

    Dim sCauTruyVan_ As String = ""
    If duLieuLamViec_.StoredExec("spupdthanhtoanctkhoa", sCauTruyVan_, "khoa", SqlDbType.Bit, bKhoa _
                                 , "mathanhtoanct", SqlDbType.NVarChar, sDanhSachMa_) Then
      ' Updating the passed rows in place and calling AcceptChanges refreshes the grid without a
      ' reload and unticks the rows.
      For Each dr_ As DataRow In oDrs
        dr_("chon") = False
        dr_("khoa") = bKhoa
      Next
      oGridGrouper.GroupingSource.AcceptChanges()
      ThongBao.Hien(51003) '"Thực hiện thành công"
    Else
      ThongBao.Hien(If(bKhoa, 52594, 52595), sCauTruyVan_) '"Chương trình gặp lỗi khi khóa chi phí." «Chương trình gặp lỗi khi mở khóa chi phí.»
    End If
  End Sub

  ''' <summary>
  ''' Empty makcb clears the four boxes; bTinhLaiTien picks the option that recalculates the
  ''' amounts, which is used after load and after moving a line.
  ''' </summary>
  Private Sub NapThanhToan(Optional ByVal bTinhLaiTien As Boolean = False)
    Dim sCauTruyVan_ As String = ""
    Dim oDtThanhToan_ As DataTable = Nothing

    If sMaKcb_ = "" Then
      txtCPTong.Text = ""
      txtCPChiTra.Text = ""
      txtCPDaNop.Text = ""
      txtCPPhaiNop.Text = ""
      Exit Sub
    ElseIf bTinhLaiTien Then
      oDtThanhToan_ = ClsThanhToan.LayTienBN(sMaKcb_, LayTienBNOptions.ChiTheoMaKCB_TinhLaiTien, sCauTruyVan_)
      If oDtThanhToan_ Is Nothing OrElse sCauTruyVan_ <> "" Then
        ThongBao.Hien(52219, sCauTruyVan_) '"Chương trình gặp lỗi khi lấy thông tin thanh toán. " & vbCrLf & "Lỗi gặp lỗi phát sinh:"
        Exit Sub
      End If
    Else
      oDtThanhToan_ = ClsThanhToan.LayTienBN(sMaKcb_, LayTienBNOptions.ChiTheoMaKCB, sCauTruyVan_)
      If oDtThanhToan_ Is Nothing OrElse sCauTruyVan_ <> "" Then
        ThongBao.Hien(52219, sCauTruyVan_) '"Chương trình gặp lỗi khi lấy thông tin thanh toán. " & vbCrLf & "Lỗi gặp lỗi phát sinh:"
        Exit Sub
      End If
    End If

    ' Only the first returned row is read; no rows clears the boxes.
    If oDtThanhToan_.Rows.Count = 0 Then
      txtCPTong.Text = ""
      txtCPChiTra.Text = ""
      txtCPDaNop.Text = ""
      txtCPPhaiNop.Text = ""
    Else
      txtCPTong.Text = FormatNumber(oDtThanhToan_.Rows(0)("tongchiphi"), iDinhDangThanhTien_)
      txtCPChiTra.Text = FormatNumber(oDtThanhToan_.Rows(0)("tongtienbntt"), iDinhDangThanhTien_)
      txtCPDaNop.Text = FormatNumber(oDtThanhToan_.Rows(0)("tongdnop"), iDinhDangThanhTien_)
      ' A negative tiennopthem switches the label to _TRALAI_ and shows the absolute value, e.g.
      ' -50000 shows 50000 formatted with iDinhDangThanhTien_.
      If oDtThanhToan_.Rows(0)("tiennopthem") < 0 Then
        lblCPPhaiNop.Text = _TRALAI_
        txtCPPhaiNop.Text = FormatNumber(Math.Abs(oDtThanhToan_.Rows(0)("tiennopthem")), iDinhDangThanhTien_)
      Else
        lblCPPhaiNop.Text = _PHAINOP_
        txtCPPhaiNop.Text = FormatNumber(oDtThanhToan_.Rows(0)("tiennopthem"), iDinhDangThanhTien_)
      End If
    End If
  End Sub

  Private Sub LocDuLieu()
    ' Skipped while loading or before the first successful NapDuLieu.
    If bDangNap_ OrElse oDt_ Is Nothing Then Exit Sub

    ' "1 = 1" lets every clause start with AND, e.g. "1 = 1 AND makk = 'K1' AND makhambenh = 5 AND
    ' dathu = 1".
    Dim sDieuKien_ As String = "1 = 1"
    Dim dr_ As DataRow
    If cboKhoa.SelectedValue <> "" Then
      dr_ = cboKhoa.SelectedItem
      sDieuKien_ &= " AND makk = '" & dr_("makk").ToString & "'"
      ' The table-0 row's khoa value picks the id column to match: makhambenh for KhamBenh,
      ' madieutri otherwise.
      sDieuKien_ &= " AND " & If(dr_("khoa") = KhoaDieuTri.KhamBenh, "makhambenh", "madieutri") & " = " & dr_("ma").ToString
    End If
    If cboKieuKe.SelectedValue <> "" Then
      sDieuKien_ &= " AND dauphieu IN (" & cboKieuKe.SelectedValue & ")"
    End If
    If cboDaThu.SelectedValue <> "2" Then
      sDieuKien_ &= " AND dathu = " & cboDaThu.SelectedValue
    End If
    If cboTrangThai.SelectedValue <> "2" Then
      sDieuKien_ &= " AND khoa = " & cboTrangThai.SelectedValue
    End If
    If txtTimTheo.Text <> "" Then
      ' Convert to System.String lets LIKE work on numeric and date columns; single quotes are
      ' doubled so a term such as a'b stays inside the literal.
      sDieuKien_ &= " AND Convert(" & cboTimTheo.SelectedValue & ", System.String) LIKE '%" & txtTimTheo.Text.Replace("'", "''") & "%'"
    End If
    ' Nothing or -2 means no filter; -1 keeps tickets that appear in no oDb_ row; any other value
    ' keeps tickets linked to it, e.g. maquarimex 7 linked to 101 and 102 adds " AND mathanhtoan
    ' IN (101,102)".
    If Not IsNothing(cboQuariMex.SelectedValue) AndAlso cboQuariMex.SelectedValue <> -2 Then
      Dim drr() As DataRow
      Select Case cboQuariMex.SelectedValue
        Case -1
          drr = oDb_.Select
          sDieuKien_ &= " AND mathanhtoan NOT IN ("
        Case Else
          drr = oDb_.Select("maquarimex=" & cboQuariMex.SelectedValue)
          sDieuKien_ &= " AND mathanhtoan IN ("
      End Select
      For i As Integer = 0 To drr.Length - 1
        sDieuKien_ &= If(i > 0, ",", "") & drr(i).Item("mathanhtoan").ToString
      Next
      sDieuKien_ &= ")"
    End If
    oDt_.DefaultView.RowFilter = sDieuKien_
    ' The grid is bound to this copy, so ticks and lock changes made in the grid land in the copy,
    ' and the next LocDuLieu rebuilds it from oDt_.
    Dim oDtView_ As DataTable = oDt_.DefaultView.ToTable
    Dim sDinhDang_() As String
    Select Case cboKieuKe.SelectedIndex
      Case 1
        sDinhDang_ = sDinhDang1_
      Case 2
        sDinhDang_ = sDinhDang2_
      Case 3
        sDinhDang_ = sDinhDang3_
      Case Else
        sDinhDang_ = sDinhDang0_
    End Select
    ' The layout is applied against oDt_'s schema, which the copy shares, using the array for the
    ' current cboKieuKe index.
    DinhDangLuoi(dgvDS, oDt_, sDinhDang_)
    dgvDS.DataSource = oDtView_
  End Sub

#End Region 'Cac ham cuc bo

End Class

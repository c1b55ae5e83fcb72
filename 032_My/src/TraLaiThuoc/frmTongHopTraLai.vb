' Sets up the filter lists and keyboard shortcuts for this form, and holds the fields for its grid
' columns and controls. The caller sets maKCB_ID and DuocDuyet, then calls loadForm. loadForm
' reads DuocDuyet to decide which buttons are shown and which department is preselected. loadForm
' reads the department and warehouse list once into dtdmkk_ and binds separately filtered copies
' to each combo box and to the multi-select. Earlier choices saved in the INI file are restored.
' ProcessCmdKey routes Enter, Escape and function keys to focus moves, closing, printing, the
' frmDichThuat dialog and admin-only grid layout editing.
Imports LrEnums.Enums
Imports LrSystemCore
Imports LrThietLap
Imports LrQuyen
Imports LrHelperCore
Imports LrThietLapCom
Imports LrHelpersNoiTru
Imports LrHelpers
Imports CommonComponents
Imports LrComponents.LrComponents
Imports LrDllSupport
Imports LrPhieuKham
Namespace TraLaiThuoc
Partial Public Class frmTongHopTraLai
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declaring these WithEvents lets handlers in this class attach to their events through
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents amakcb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ahovaten As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sophieutralai As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ngaylap As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcghichu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents palky As System.Windows.Forms.Panel
    Friend WithEvents rdodaky As System.Windows.Forms.RadioButton
    Friend WithEvents rdochuaky As System.Windows.Forms.RadioButton
    Friend WithEvents rdotatca As System.Windows.Forms.RadioButton
    Friend WithEvents multichonkho As LrSystemCore.MultiSelect
    Friend WithEvents btnluudk As System.Windows.Forms.Button
    Friend WithEvents cbokhoxuat As System.Windows.Forms.ComboBox
    Friend WithEvents btncaidat As CommonComponents.ExPanelSplitButton
    Friend WithEvents chkngayduyetlangayth As CommonComponents.CheckBoxX
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPageTH As System.Windows.Forms.TabPage
    Friend WithEvents TabPageCT As System.Windows.Forms.TabPage
    Friend WithEvents dtgTH As LrSystemCore.LrDataGridView
    Friend WithEvents chkchonldkhiduyettra As CommonComponents.CheckBoxX
    Friend WithEvents DataGridViewTextBoxColumn20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn22 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn24 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn25 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn26 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn27 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn34 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn35 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn36 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents maview As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tenhh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents soluong As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dongia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents thanhtien As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tendonvitinh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cltllosx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cltlhandung As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sophieulinh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents angayduyet As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkkhoxuat As System.Windows.Forms.CheckBox
    Friend WithEvents DataGridViewTextBoxColumn37 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn38 As System.Windows.Forms.DataGridViewTextBoxColumn

#Region "THUOC TINH"
    ''' <summary>
    ''' makcb backs maKCB_ID and duocDuyet_ backs DuocDuyet; loadForm only reads the flag when it
    ''' runs, so changing it later does not update the buttons until loadForm is called again.
    ''' </summary>
    Private makcb As String, duocDuyet_ As Boolean

    Public Property maKCB_ID() As String
        Get
            Return makcb
        End Get
        Set(ByVal Value As String)
            makcb = Value
        End Set
    End Property

    Public Overloads Property DuocDuyet() As Boolean
        Get
            Return duocDuyet_
        End Get
        Set(ByVal value_ As Boolean)
            duocDuyet_ = value_

        End Set
    End Property

#End Region

#Region "Ham dung chung"
    ''' <summary>
    ''' Returns False only when the stored procedure gives back Nothing, after showing msg; by then
    ''' the date pickers are already filled, but no combo box has been bound.
    ''' </summary>
    Public Overloads Function loadForm() As Boolean
        Dim tgianhientai_ As Date
        Dim dtLoc, dtkkCLone As DataTable, drw As DataRow, drr() As DataRow, stest As String, tgian As DateTime
        If DuocDuyet Then
            btnDuyetThuocVatTu.Visible = True
            btnHuyDuyet.Visible = True
        Else
            btnDuyetThuocVatTu.Visible = False
            btnHuyDuyet.Visible = False
        End If

        txtNgayTongHop.Value = ModLinhHel.Now_
        tgianhientai_ = ModLinhHel.Now_
        ' Moves back to day 1 of the current month; for example, on the 17th, AddDays(-17 + 1)
        ' lands on the 1st, and the time is set to 00:00.
        txtTuNgay.Value = CDate(tgianhientai_.AddDays(-ModLinhHel.Now_.Day + 1).ToString("dd/MM/yyyy") & " 00:00")
        ' Finds the last day of the current month. For 17 March, AddMonths(1) gives 17 April and
        ' AddDays(-17) gives 31 March. For 31 January, AddMonths clamps to 28 February and
        ' AddDays(-28) gives 31 January.
        tgian = ModLinhHel.Now_.AddMonths(1)
        tgianhientai_ = tgian.AddDays(-tgian.Day)
        txtDenNgay.Value = CDate(tgianhientai_.ToString("dd/MM/yyyy") & " 23:59")

        dtgChiTietThuocTH.MultiSelect = True


        ' On failure this call returns Nothing and leaves its error text in msg.
        dtdmkk_ = duLieuLamViec_.StoredToDatatable("[spgetdmkk]", msg)
        If IsNothing(dtdmkk_) Then
            ThongBao.Hien(msg)
            Return False
        End If
        ' Filtering a copy keeps dtdmkk_ unfiltered for the later bindings; ToTable takes a
        ' snapshot of only the maloaikk = 1 rows.
        dtLoc = dtdmkk_.Copy
        dtLoc.DefaultView.RowFilter = "maloaikk = 1"

        makkxuat.ValueMember = "makk"
        makkxuat.DisplayMember = "tenkk"
        makkxuat.DataSource = dtLoc.DefaultView.ToTable
        btnHuyDuyet.Enabled = False

        ' Clone copies only the schema. The blank row is added before Merge appends the real rows,
        ' so it heads every list built from this table. Its makk of DBNull is what SelectedValue =
        ' DBNull.Value picks below.
        dtkkCLone = dtdmkk_.Clone
        drw = dtkkCLone.NewRow
        drw.Item("chon") = False
        drw.Item("makk") = DBNull.Value
        drw.Item("maloaikk") = 2
        drw.Item("tenkk") = ModQuavoVia.layChuoiThongBao(90670)
        dtkkCLone.Rows.Add(drw)
        dtkkCLone.Merge(dtdmkk_)

        dtLoc = dtkkCLone.Copy
        dtLoc.DefaultView.RowFilter = "maloaikk = 2"

        cbbKhoa.ValueMember = "makk"
        cbbKhoa.DisplayMember = "tenkk"
        cbbKhoa.DataSource = dtLoc.DefaultView.ToTable.Copy
        ' In approval mode the department starts on the blank row. Otherwise sMakkWorking is used
        ' if it is numeric; if not, the INI value under "cbbKhoa" is used if it is numeric, and if
        ' neither is, the blank row is chosen.
        If DuocDuyet Then
            cbbKhoa.SelectedValue = DBNull.Value
        Else
            Dim oCon = sMakkWorking
            If Not IsNumeric(oCon.ToString) Then
                oCon = mIni_.ReadString("cbbKhoa", "", Me.Name)
                If IsNumeric(oCon) Then
                    cbbKhoa.SelectedValue = oCon
                Else
                    cbbKhoa.SelectedValue = DBNull.Value
                End If
            Else
                cbbKhoa.SelectedValue = oCon
            End If
        End If


        cbbKhoaTra.DisplayMember = "tenkk"
        cbbKhoaTra.ValueMember = "makk"
        cbbKhoaTra.DataSource = dtLoc.DefaultView.ToTable.Copy
        ' Unlike cbbKhoa, any non-empty sMakkWorking is applied here without a numeric check.
        cbbKhoaTra.SelectedValue = If(sMakkWorking <> "", sMakkWorking, DBNull.Value)
        ' Switches the blank row to maloaikk 1 so that it survives the refilter below and also
        ' heads the warehouse lists; cbbKhoa and cbbKhoaTra already hold their own copies and are
        ' unaffected.
        drr = dtLoc.Select("makk IS NULL")
        If drr.Length > 0 Then drr(0)("maloaikk") = 1
        dtLoc.DefaultView.RowFilter = "maloaikk = 1"

        cbbKho.DisplayMember = "tenkk"
        cbbKho.ValueMember = "makk"
        cbbKho.DataSource = dtLoc.DefaultView.ToTable.Copy

        With cbokhoxuat
            .DisplayMember = "tenkk"
            .ValueMember = "makk"
            .DataSource = dtLoc.DefaultView.ToTable.Copy
            ' The export warehouse starts on the blank row.
            .SelectedValue = DBNull.Value
        End With

        With multichonkho
            .DisplayMember = "tenkk"
            .ValueMember = "makk"
            ' The multi-select gets every entry of both kinds and no blank row.
            .DataSource = dtdmkk_.Copy
        End With

        ' The saved selection is keyed by form name plus control name; when nothing has been
        ' saved, every entry is selected.
        stest = mIni_.ReadString(Me.Name & multichonkho.Name, "", Me.Name)
        If String.IsNullOrEmpty(stest) Then
            multichonkho.SelectAll()
        Else
            multichonkho.SelectedString = stest
        End If

        Return True
    End Function

    ''' <summary>
    ''' Returning True consumes the key. Cases that do not return fall through to the base handler,
    ''' including Escape after Close and the empty arrow and function-key cases.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, _
                        ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim oConTro = GetActiveControl(Me)

        Select Case keyData
            Case Keys.Enter
                ' Returns True only when DiChuyenConTro reports a move. The text in the newly
                ' focused box is then selected for overwriting; otherwise Enter goes on to the
                ' base handler.
                If DiChuyenConTro(keyData, Me.ActiveControl) Then
                    If TypeOf Me.ActiveControl Is TextBox OrElse TypeOf Me.ActiveControl Is LrTextBox OrElse TypeOf Me.ActiveControl Is uc_NgayGio Then CObj(Me.ActiveControl).SelectAll()
                    Return True
                End If
            Case Keys.Right
            Case Keys.Left
            Case Keys.Up
            Case Keys.Down
            Case Keys.Escape
                Me.Close()
            Case Keys.F1
            Case Keys.F2
            Case Keys.F3
            Case Keys.F4
            Case Keys.F5
                ' F5 jumps to the department filter with its text selected.
                Me.ActiveControl = cbbKhoa : cbbKhoa.SelectAll()
            Case Keys.F6
            Case Keys.F7
            Case Keys.F8
            Case Keys.F9
                ' PerformClick runs the same handler as a mouse click on the button.
                btnIn.PerformClick()
            Case Keys.F10
                btnInPhieuDaDuyetTongHopAll.PerformClick()
            Case Keys.F11
                ' The dialog is modal and disposed by Using; CuaSo.Dich is applied to the form
                ' only when it closes with OK.
                Using _fr As New frmDichThuat(Me, "")
                    If _fr.ShowDialog(Me) = DialogResult.OK Then CuaSo.Dich(Me, "")
                End Using
                Return True
            ' Keys combine by bit flags, so this matches Ctrl+F12. Non-admins have the key
            ' swallowed. The layout editor opens only for the three named grids, keyed by form
            ' name, underscore and grid name; any other focused control still consumes the key.
            Case (Keys.F12 Or Keys.Control)
                If Not IsAdmin() Then Return True
                Select Case Me.ActiveControl.Name
                    Case "dtgDaTHDSPhieu"
                        CapNhatDinhDang(dtgDaTHDSPhieu, dtTongPhieuTra, Me.Name & "_" & dtgDaTHDSPhieu.Name, sDinhDangdtgDaTHDSPhieu_, 0UI, "dgvc", True)
                    Case "dtgChiTietThuocTH"
                        CapNhatDinhDang(dtgChiTietThuocTH, dtChiTietPhieuTongHop, Me.Name & "_" & dtgChiTietThuocTH.Name, sDinhDangCTPhieu_, 0UI, "dgvc", True)
                    Case "dtgTH"
                        CapNhatDinhDang(dtgTH, dtTongHop, Me.Name & "_" & dtgTH.Name, sDinhDangTH_, 0UI, "dgvc", True)
                End Select

                Return True
            Case Else
                ' Gives any other key to NhapSo together with the four quantity column names; the
                ' key is consumed only when NhapSo returns True.
                If NhapSo(True, False, False, keyData, Me.ActiveControl, soluong.Name, soluongno.Name, soluongtonghop.Name, soluongtonghopsauno.Name) Then Return True
        End Select
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function


#End Region

End Class
End Namespace

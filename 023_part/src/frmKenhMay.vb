' Windows Forms screen for maintaining the channels of each instrument and the services linked to
' each channel. Shown loads three result sets in one batch: channel–service links (tblMKD),
' instruments (tblM, narrowed by makk and InstrumentID) and services (tblD). Entering an
' instrument row reloads its channels into tblK, and entering a channel row sets each service's
' "chon" flag from tblMKD. Ticking services adds or deletes tblMKD rows and writes them back at
' once, while channel rows are written back per row in RowValidated. bLoading keeps the RowEnter
' handlers idle until Shown has bound the grids.
Imports LrSystemCore, LrSystemCore.ModConnectData, LrSystemCore.ModDongBoLuoi, LrSystemCore.ModKeyEvent, LrSystemCore.ModMsgBox, LrSystemCore.ModDiChuyenConTro, LrSystemCore.modReport
Imports DesignForms.modProgram

Public Class frmKenhMay
    ''' <summary>
    ''' -1 means no makk filter: the Shown query adds "And b1.makk=" only for other values.
    ''' </summary>
    Private makk As Integer
    ''' <summary>
    ''' An empty string means every instrument matching makk is listed.
    ''' </summary>
    Private InstrumentID As String
    ''' <summary>
    ''' Stays True until Shown has bound the grids; the RowEnter handlers return early while it is
    ''' set, so they never query before the tables exist.
    ''' </summary>
    Private bLoading As Boolean = True
    ''' <summary>
    ''' Set by UserAddedRow; RowValidated writes tblK back when it is set, and Escape clears it to
    ''' drop the new row.
    ''' </summary>
    Private mNewRow As Boolean
    Private mModified As Boolean
    ''' <summary>
    ''' Set by Escape so the validation handlers skip their checks; the next dirty-state or
    ''' RowValidated event resets it instead of treating the row as edited.
    ''' </summary>
    Private mEsc As Boolean
    ''' <summary>
    ''' These parallel arrays share one index: 0 instruments, 1 channels, 2 services.
    ''' </summary>
    Private _bakSrc As DataTable()
    Private _TargetSearch As String()
    Private _SearchColumns As String()
    Private _dtg As DataGridView()
    Private _txt As SearchBox()
    Private tblM, tblK, tblD, tblMKD As DataTable
    ''' <summary>
    ''' One search manager per grid index, created on the first search; slot 1 is reset whenever
    ''' tblK is replaced so the next search binds to the new table.
    ''' </summary>
    Private _srcManager(3) As LrSystemCore.SearchManager
    ''' <summary>
    ''' Jagged: for each grid, one highlighter per "/"-separated search term.
    ''' </summary>
    Private _hltManager(3)() As LrSystemCore.HighlightManager
    Private WithEvents txtG As New DataGridViewTextBoxEditingControl
    Public Sub New(ByVal makk As Integer, ByVal InstrumentID As String)
        Me.makk = makk
        Me.InstrumentID = InstrumentID
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    ''' <summary>
    ''' F2, F3, F4 and F8 click Save, Add, Modify and Delete; returning True consumes the key before
    ''' any child control sees it.
    ''' </summary>
    Protected NotOverridable Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal KeyData As Keys) As Boolean
        Dim activeCtrl As Object = Me.ActiveControl
        Dim mDataGridViewTextBoxEditing As DataGridViewTextBoxEditingControl = Nothing
        ' With no focused control, every key is swallowed.
        If IsNothing(activeCtrl) Then Return True
        If Not IsNothing(activeCtrl.Parent) AndAlso Not IsNothing(activeCtrl.Parent.Parent) AndAlso TypeOf activeCtrl.Parent.Parent Is DataGridView Then
            activeCtrl = Me.ActiveControl.Parent.Parent
        End If
        If TypeOf Me.ActiveControl Is DataGridViewTextBoxEditingControl Then mDataGridViewTextBoxEditing = CType(Me.ActiveControl, DataGridViewTextBoxEditingControl)
        Select Case KeyData
            Case Keys.F2 'Save
                btnLuu.PerformClick()
                Return True
            Case Keys.F3 'New
                btnThem.PerformClick()
                Return True
            Case Keys.F4  'Modify
                btnSua.PerformClick()
                Return True
            Case Keys.F8  'Delete
                btnXoa.PerformClick()
                Return True
            ' Escape undoes one level per press: first a modified cell edit (returning False lets
            ' the grid cancel it), then a freshly added row, then a modified row, then edit mode
            ' itself, and finally the form is closed.
            Case Keys.Escape
                mEsc = True
                If Not IsNothing(mDataGridViewTextBoxEditing) Then
                    If mDataGridViewTextBoxEditing.Modified Then
                        mDataGridViewTextBoxEditing.Modified = False
                        Return False
                    End If
                End If
                If mNewRow Then
                    mNewRow = False
                    Return True
                End If
                If mModified Then
                    mModified = False
                    Return False
                End If
                ' In edit mode, unsaved channel changes are rejected and Save only switches the
                ' grid back to read-only.
                If Not dtgmakenh.ReadOnly Then
                    tblK.RejectChanges()
                    btnLuu.PerformClick()
                    Return False
                Else
                    btnClose.PerformClick()
                    Return True
                End If
            Case Keys.F5, Keys.F6, Keys.F7
        End Select

        ' Keys not handled above go to DiChuyenConTro and then NhapSo; either one returning True
        ' consumes the key.
        If DiChuyenConTro(KeyData, Me.ActiveControl, True, Nothing, Nothing, Nothing, False, True) Then Return True
        If NhapSo(True, False, True, KeyData, Me.ActiveControl, txtgdongthoi) Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Tag holds the row index before the bLoading check, so later GetCurrentRow calls see the
    ''' latest row even during loading.
    ''' </summary>
    Private Sub dtginstrumentid_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dtginstrumentid.RowEnter
        dtginstrumentid.Tag = e.RowIndex
        If bLoading Then Exit Sub
        Dim dr As DataRow = GetCurrentRow(dtginstrumentid, dtginstrumentid.Tag)
        tblK = duLieuLamViec_.LayBangDL( _
            <Sql>Set Dateformat dmy
Select b1.*
From dmkenhtheomay b1(Nolock)
Where b1.InstrumentID=N'<%= dr("instrumentid").ToString.Replace("'", "''") %>'</Sql>.Value, "", False)

        ' The makenh key lets rows be found and written back by channel code.
        tblK.PrimaryKey = New DataColumn() {tblK.Columns("makenh")}
        SetDefaultValueToTable(tblK, New String() {"dmkenhtheomay"})
        ' Array.IndexOf(_txt, txtmakenh) is 1, so the channel search source becomes the new tblK
        ' and its old search manager is dropped.
        _bakSrc(Array.IndexOf(_txt, txtmakenh)) = tblK
        _srcManager(Array.IndexOf(_txt, txtmakenh)) = Nothing
        dtgmakenh.DataSource = tblK
        dtgmakenh.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub

    ''' <summary>
    ''' Making the checkbox a child of dtgmahh lets the RowEnter code find it as
    ''' dtgmahh.Controls("chkmahh"), the name derived by replacing "dtg" with "chk".
    ''' </summary>
    Private Sub frmCongMay_Load(sender As Object, e As EventArgs) Handles Me.Load
        chkmahh.Parent = dtgmahh
        DongBoLuoi(True, dtginstrumentid, dtgmakenh, dtgmahh)
    End Sub

    Private Sub frmKenhMay_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Example: makk = 5 and InstrumentID "A'1" append " And b1.makk=5 And
        ' b1.InstrumentID=N'A''1'"; makk = -1 and "" leave only "(1=1)". Services are restricted
        ' to types whose matldv is 8 or 9.
        Dim ds = duLieuLamViec_.LayDataset( _
            <Sql>Set Dateformat dmy
Select b1.InstrumentID,b1.makenh,b1.mahh
From dmdichvutheokenh b1(Nolock)

Select Convert(Bit,0)chon,b1.InstrumentID,b1.InsName,b1.mamay
From dmmaycls b1(Nolock)
Where (1=1)<%= If(makk = -1, "", " And b1.makk=" & makk.ToString) %><%= If(InstrumentID = "", "", " And b1.InstrumentID=N'" & InstrumentID.Replace("'", "''") & "'") %>

Select Convert(Bit,0)chon,b1.mahh,b1.maview,b1.tendichvu tenhh,b1.tenbhyt
From dmdichvu b1(Nolock)
Inner Join dmloaidichvu b2(Nolock) On b1.maloaidichvu=b2.maloaidichvu And b2.matldv In(8,9)
Order By b2.matldv,b2.maloaidichvu,b1.stt,b1.tendichvu</Sql>.Value, "")
        tblMKD = ds.Tables(0)
        ' The three-column key lets Rows.Find test whether a given instrument, channel and service
        ' are linked.
        tblMKD.PrimaryKey = New DataColumn() {tblMKD.Columns("InstrumentID"), tblMKD.Columns("makenh"), tblMKD.Columns("mahh")}

        tblM = ds.Tables(1)
        tblM.PrimaryKey = New DataColumn() {tblM.Columns("InstrumentID")}
        tblD = ds.Tables(2)
        tblD.PrimaryKey = New DataColumn() {tblD.Columns("mahh")}

        dtginstrumentid.DataSource = tblM
        dtginstrumentid.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        dtgmahh.DataSource = tblD
        dtgmahh.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        ' tblK is still Nothing here because RowEnter exited during loading; slot 1 is filled when
        ' RowEnter runs below.
        _bakSrc = {tblM, tblK, tblD}
        _dtg = {dtginstrumentid, dtgmakenh, dtgmahh}
        _txt = {txtinstrumentid, txtmakenh, txtmahh}
        _SearchColumns = {"InstrumentID", "makenh", "mahh"}
        _TargetSearch = {"InsName,mamay,InstrumentID", "makenh,tenkenh,dongthoi", "tenhh, maview, mahh, tenbhyt"}

        ' Centres the checkbox in the chkgchond header: a 40-pixel column with a 14-pixel box
        ' gives x = 13 + 2 = 15, and a 24-pixel header gives y = 5 + 2 = 7.
        Me.chkmahh.SetBounds(CInt((chkgchond.Width - chkmahh.Width) / 2 + 2), CInt((dtgmahh.ColumnHeadersHeight - chkmahh.Height) / 2 + 2), 0, 0, BoundsSpecified.Location)
        ' bLoading must be cleared before the manual RowEnter call, because the event fired by
        ' setting CurrentCell was ignored while loading.
        If dtginstrumentid.RowCount > 0 AndAlso dtginstrumentid.ColumnCount > 0 Then
            dtginstrumentid.CurrentCell = dtginstrumentid.Item("mamay", 0)
            bLoading = False
            dtginstrumentid_RowEnter(dtginstrumentid, New DataGridViewCellEventArgs(0, 0))
        Else
            bLoading = False
        End If
    End Sub

    ''' <summary>
    ''' Runs for all three search boxes; the sender's position in _txt selects the table, grid and
    ''' columns.
    ''' </summary>
    Private Sub _SearchingEnd(ByVal sender As Object, ByVal e As EventArgs) Handles txtinstrumentid.SearchingEnd, txtmakenh.SearchingEnd, txtmahh.SearchingEnd
        Dim iIndex As Integer = Array.IndexOf(_txt, sender)
        ' "abc / 12" becomes {"abc", "12"}; empty pieces are dropped.
        Dim searchText() As String = CType(sender, SearchBox).Text.Split(New String() {"/"}, StringSplitOptions.RemoveEmptyEntries)
        Dim searchString() As String = (From s As String In searchText Select s.Trim).ToArray
        ' ReDim to -1 creates an empty array on first use.
        If IsNothing(_hltManager(iIndex)) Then ReDim _hltManager(iIndex)(-1)
        ' Releases highlighters beyond the new term count: with three old terms and two new ones,
        ' only index 2 is detached and cleared.
        For i = searchString.Length To UBound(_hltManager(iIndex))
            _hltManager(iIndex)(i).DataGridView = Nothing
            _hltManager(iIndex)(i) = Nothing
        Next
        ' With no terms, UBound is -1 and the array becomes empty.
        ReDim Preserve _hltManager(iIndex)(UBound(searchString))

        If IsNothing(_srcManager(iIndex)) Then
            _srcManager(iIndex) = New LrSystemCore.SearchManager
            _srcManager(iIndex).DataSource = _bakSrc(iIndex)
            _srcManager(iIndex).SplitWordSearchEnabled = False
            _srcManager(iIndex).TargetSearchColumns = _TargetSearch(iIndex)
            _srcManager(iIndex).ResultMatchOptions = LrSystemCore.SearchManager.SearchMatchOptions.ExactPhrase Or LrSystemCore.SearchManager.SearchMatchOptions.AllTerms Or LrSystemCore.SearchManager.SearchMatchOptions.AnyTerms Or LrSystemCore.SearchManager.SearchMatchOptions.MatchCase Or LrSystemCore.SearchManager.SearchMatchOptions.MatchKanaType Or LrSystemCore.SearchManager.SearchMatchOptions.MatchWidth Or LrSystemCore.SearchManager.SearchMatchOptions.SearchByRegex
        End If

        ' filterString collects the key values of all rows matched by any term, each quoted, e.g.
        ' "'7','12'", giving the RowFilter "makenh In ('7','12')".
        Dim filterString As String = ""
        Dim foundRows() As DataRow = Nothing
        For Each sSearch In searchString
            foundRows = _srcManager(iIndex).DoSearching(sSearch)
            For Each dtr As DataRow In foundRows
                ' Rows whose key column is empty are skipped, because a zero Length converts to
                ' False.
                If dtr(_SearchColumns(iIndex)).ToString.Length Then
                    If Not String.Format(",{0},", filterString).Contains(String.Format(",{0},", dtr(_SearchColumns(iIndex)).ToString)) Then
                        filterString += If(filterString.Length > 0, String.Format(",'{0}'", dtr(_SearchColumns(iIndex)).ToString), String.Format("'{0}'", dtr(_SearchColumns(iIndex)).ToString))
                    End If
                End If
            Next

            ' Array.IndexOf returns the first match, so a repeated term reuses the first term's
            ' highlighter.
            Dim i As Integer = Array.IndexOf(searchString, sSearch)
            If IsNothing(_hltManager(iIndex)(i)) Then
                _hltManager(iIndex)(i) = New LrSystemCore.HighlightManager
                _hltManager(iIndex)(i).DataGridView = _dtg(iIndex)
                _hltManager(iIndex)(i).SplitWordSearchEnabled = False
                _hltManager(iIndex)(i).TargetHightlightColumns = _TargetSearch(iIndex)
            End If
            _hltManager(iIndex)(i).Text = sSearch
        Next
        ' With no terms or no matches, the filter is cleared and every row is shown.
        If filterString.Length > 0 Then
            _bakSrc(iIndex).DefaultView.RowFilter = String.Format("{0} In ({1})", _SearchColumns(iIndex), filterString)
        Else
            _bakSrc(iIndex).DefaultView.RowFilter = ""
        End If
        ' Repaints the grid so the new highlights are drawn.
        _dtg(iIndex).Invalidate()
    End Sub
    ''' <summary>
    ''' If the channel grid is already editable, Add only focuses it. Otherwise it locks the
    ''' instrument and service panels so the channel's owner cannot change while rows are edited.
    ''' </summary>
    Private Sub btnThem_Click(sender As Object, e As EventArgs) Handles btnThem.Click
        If Not dtgmakenh.ReadOnly Then
            dtgmakenh.Focus()
            Exit Sub
        End If
        dtgmakenh.Focus()
        panmahh.Enabled = False
        dtgmakenh.ReadOnly = False
        txtgmakenh.ReadOnly = True
        pandtginstrumentid.Enabled = False
        dtgmakenh.AllowUserToAddRows = True
        ' With AllowUserToAddRows on, the last row is the placeholder row, so the cursor lands in
        ' its dongthoi cell.
        dtgmakenh.CurrentCell = dtgmakenh.Item("dongthoi", dtgmakenh.RowCount - 1)
        dtgmakenh.CurrentCell.Selected = True
    End Sub

    ''' <summary>
    ''' Same locking as Add, but without enabling the placeholder row.
    ''' </summary>
    Private Sub btnSua_Click(sender As Object, e As EventArgs) Handles btnSua.Click
        If Not dtgmakenh.ReadOnly Then
            dtgmakenh.Focus()
            Exit Sub
        End If
        dtgmakenh.Focus()
        panmahh.Enabled = False
        dtgmakenh.ReadOnly = False
        txtgmakenh.ReadOnly = True
        pandtginstrumentid.Enabled = False
        If Not IsNothing(dtgmakenh.CurrentCell) Then dtgmakenh.CurrentCell.Selected = True
    End Sub

    ''' <summary>
    ''' Only leaves edit mode and unlocks the panels; channel rows are written in RowValidated and
    ''' by Delete, not here.
    ''' </summary>
    Private Sub btnLuu_Click(sender As Object, e As EventArgs) Handles btnLuu.Click
        If dtgmakenh.ReadOnly Then Exit Sub
        dtgmakenh.Focus()
        panmahh.Enabled = True
        dtgmakenh.ReadOnly = True
        txtgmakenh.ReadOnly = True
        pandtginstrumentid.Enabled = True
        dtgmakenh.AllowUserToAddRows = False
    End Sub

    ''' <summary>
    ''' Asks for confirmation; if the channel still has service links on the server, asks again and
    ''' deletes those links before deleting the channel row and writing tblK back.
    ''' </summary>
    Private Sub btnXoa_Click(sender As Object, e As EventArgs) Handles btnXoa.Click
        Dim dr As DataRow = GetCurrentRow(dtgmakenh, -1)
        If IsNothing(dr) Then Exit Sub
        Dim dr1 As DataRow = GetCurrentRow(dtginstrumentid, -1)
        If MsgBox("Bạn muốn xóa kênh <" & dr("makenh").ToString & " - " & dr("tenkenh").ToString & "> đã khai báo cho máy <" & dr1("instrumentid").ToString & " - " & dr1("insname").ToString & " (" & dr1("mamay").ToString & ")> không?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Thông báo", Nothing, 0) = MsgBoxResult.No Then Exit Sub

        Dim dt = duLieuLamViec_.LayBangDL( _
            <Sql>Set Dateformat dmy
Select Top 1 1 From dmdichvutheokenh b1(Nolock) Where b1.InstrumentID=N'<%= dr1("instrumentid").ToString.Replace("'", "''") %>' And b1.makenh=<%= dr("makenh").ToString %></Sql>.Value, "", False)
        If Not IsNothing(dt) AndAlso dt.Rows.Count > 0 Then
            If MsgBox("Kênh <" & dr("makenh").ToString & " - " & dr("tenkenh").ToString & "> đã khai báo dịch vụ sử dụng. Bạn có chắc chắn là muốn xóa kênh này không?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Thông báo", Nothing, 0) = MsgBoxResult.No Then Exit Sub
            ThucThiSQL( _
                <Sql>Set Dateformat dmy
Delete b1 From dmdichvutheokenh b1(Nolock) Where b1.InstrumentID=N'<%= dr1("instrumentid").ToString.Replace("'", "''") %>' And b1.makenh=<%= dr("makenh").ToString %></Sql>.Value, Nothing, "")
        End If
        dr.Delete()
        CnDLServer(tblK, "Select * From dmkenhtheomay", Nothing, "", "", True)
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    Private Sub dtgmakenh_UserAddedRow(sender As Object, e As DataGridViewRowEventArgs) Handles dtgmakenh.UserAddedRow
        ' e.Row is the new placeholder row, so the row the user started typing in is the one just
        ' above it.
        With dtgmakenh.Rows(e.Row.Index - 1)
            Dim dr As DataRow = GetCurrentRow(dtginstrumentid, dtginstrumentid.Tag)
            .Cells("InstrumentID").Value = dr("InstrumentID")
            ' The new channel gets the current instrument and a code from fSinhMa.
            .Cells("makenh").Value = fSinhMa("dmkenhtheomay", "makenh", "", "", "", False, False, "", "")
        End With
        mNewRow = True
    End Sub

    ''' <summary>
    ''' The first dirty-state change after Escape only consumes mEsc; any other change marks the row
    ''' as modified for RowValidated.
    ''' </summary>
    Private Sub dtgmakenh_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dtgmakenh.CurrentCellDirtyStateChanged
        If mEsc Then
            mEsc = False
        Else
            mModified = True
        End If
    End Sub

    ''' <summary>
    ''' Names the shared editing textbox after its column so code that receives it can tell which
    ''' column is being edited.
    ''' </summary>
    Private Sub dtgmakenh_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles dtgmakenh.EditingControlShowing
        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
            txtG = CType(e.Control, DataGridViewTextBoxEditingControl)
            If Not IsNothing(sender.CurrentCell) Then
                txtG.Name = sender.Columns(sender.CurrentCell.ColumnIndex).Name
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the service ticks for the selected instrument and channel: "chon" is True only when
    ''' tblMKD holds that triple.
    ''' </summary>
    Private Sub dtgmakenh_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dtgmakenh.RowEnter
        dtgmakenh.Tag = e.RowIndex
        If bLoading Then Exit Sub
        Dim dr1 As DataRow = Nothing
        Dim dr As DataRow = GetCurrentRow(dtginstrumentid, dtginstrumentid.Tag)
        Dim dr2 As DataRow = GetCurrentRow(dtgmakenh, dtgmakenh.Tag)
        If Not IsNothing(dr) AndAlso Not IsNothing(dr2) Then
            For Each r As DataRow In tblD.Rows
                dr1 = tblMKD.Rows.Find(New Object() {dr("instrumentid"), dr2("makenh"), r("mahh")})
                r("chon") = Not IsNothing(dr1)
                ' AcceptChanges keeps these display-only flags from counting as pending edits.
                r.AcceptChanges()
            Next
        End If
        ' Header state: all ticked is Checked, some is Indeterminate, none is Unchecked; for
        ' example 3 of 10 gives Indeterminate.
        Dim drc() As DataRow = (From drv As DataRowView In CType(dtgmahh.DataSource, DataTable).DefaultView Where CBool(drv("chon")) Select drv.Row).ToArray
        If drc.Length = dtgmahh.RowCount Then
            CType(dtgmahh.Controls(dtgmahh.Name.Replace("dtg", "chk")), CheckBox).CheckState = CheckState.Checked
        ElseIf drc.Length > 0 Then
            CType(dtgmahh.Controls(dtgmahh.Name.Replace("dtg", "chk")), CheckBox).CheckState = CheckState.Indeterminate
        Else
            CType(dtgmahh.Controls(dtgmahh.Name.Replace("dtg", "chk")), CheckBox).CheckState = CheckState.Unchecked
        End If
    End Sub

    ''' <summary>
    ''' After Escape this only resets the flag; otherwise tblK is written back when the row was
    ''' added or changed, and both flags are cleared.
    ''' </summary>
    Private Sub dtgmakenh_RowValidated(sender As Object, e As DataGridViewCellEventArgs) Handles dtgmakenh.RowValidated
        If mEsc Then
            mEsc = False
        ElseIf mNewRow OrElse mModified Then
            CnDLServer(tblK, "Select * From dmkenhtheomay", Nothing, "", "", True)
            mNewRow = False
            mModified = False
        End If
    End Sub

    ''' <summary>
    ''' Keeps focus in a row with an empty tenkenh or a non-numeric dongthoi; for the placeholder
    ''' row Cancel is False, so an untouched new row can be left.
    ''' </summary>
    Private Sub dtgmakenh_RowValidating(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dtgmakenh.RowValidating
        If mEsc Then Exit Sub
        If dtgmakenh.Item("tenkenh", e.RowIndex).EditedFormattedValue.ToString = "" Then
            e.Cancel = Not dtgmakenh.Rows(e.RowIndex).IsNewRow
            dtgmakenh.CurrentCell = dtgmakenh.Item("tenkenh", e.RowIndex)
            Exit Sub
        End If
        If Not IsNumeric(dtgmakenh.Item("dongthoi", e.RowIndex).EditedFormattedValue) Then
            e.Cancel = Not dtgmakenh.Rows(e.RowIndex).IsNewRow
            dtgmakenh.CurrentCell = dtgmakenh.Item("dongthoi", e.RowIndex)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' dongthoi must be numeric and above zero, so "abc", "0" and "-3" are refused; tenkenh must
    ''' not be empty.
    ''' </summary>
    Private Sub dtgmakenh_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dtgmakenh.CellValidating
        If mEsc Then Exit Sub
        Select Case e.ColumnIndex
            Case dtgmakenh.Columns("dongthoi").Index
                If Not IsNumeric(dtgmakenh(e.ColumnIndex, e.RowIndex).EditedFormattedValue) Then
                    e.Cancel = Not dtgmakenh.Rows(e.RowIndex).IsNewRow
                ElseIf CType(dtgmakenh(e.ColumnIndex, e.RowIndex).EditedFormattedValue, Integer) <= 0 Then
                    e.Cancel = Not dtgmakenh.Rows(e.RowIndex).IsNewRow
                End If
            Case dtgmakenh.Columns("tenkenh").Index
                If dtgmakenh(e.ColumnIndex, e.RowIndex).EditedFormattedValue.ToString = "" Then
                    e.Cancel = Not dtgmakenh.Rows(e.RowIndex).IsNewRow
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Only records the row index used by GetCurrentRow elsewhere.
    ''' </summary>
    Private Sub dtgmahh_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dtgmahh.RowEnter
        dtgmahh.Tag = e.RowIndex
        If bLoading Then Exit Sub
    End Sub

    ''' <summary>
    ''' Runs only when the user changes the box itself, so CheckState changes made by the RowEnter
    ''' code do not relink every service.
    ''' </summary>
    Private Sub chkmahh_CheckedChanged(sender As Object, e As EventArgs) Handles chkmahh.CheckedChanged
        Dim dt As DataTable = CType(CType(chkmahh.Parent, DataGridView).DataSource, DataTable)
        If Not (Me.ActiveControl Is chkmahh AndAlso Not IsNothing(dt)) Then Exit Sub
        ' Indeterminate only shows a mixed state and carries no value to apply.
        If chkmahh.CheckState = CheckState.Indeterminate Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        Dim dr As DataRow = Nothing
        Dim dr1, dr2 As DataRow
        dr1 = GetCurrentRow(dtginstrumentid, dtginstrumentid.Tag)
        dr2 = GetCurrentRow(dtgmakenh, dtgmakenh.Tag)
        If IsNothing(dr1) OrElse IsNothing(dr2) Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        Dim drv As DataRowView
        ' Walks DefaultView, so an active search filter limits the change to the visible services.
        For Each drv In dt.DefaultView
            drv("chon") = chkmahh.Checked
            drv.Row.AcceptChanges()
            dr = tblMKD.Rows.Find(New Object() {dr1("instrumentid"), dr2("makenh"), drv("mahh")})
            If drv("chon") AndAlso IsNothing(dr) Then
                tblMKD.Rows.Add(New Object() {dr1("instrumentid"), dr2("makenh"), drv("mahh")})
            ElseIf Not drv("chon") AndAlso Not IsNothing(dr) Then
                dr.Delete()
            End If
        Next

        ' All link changes go to the server in one call, and AcceptChanges then drops deleted rows
        ' and marks added ones as unchanged.
        If Not IsNothing(tblMKD.GetChanges) Then
            duLieuLamViec_.CNDLServer(tblMKD, "Select * From dmdichvutheokenh", "")
            tblMKD.AcceptChanges()
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' While dirty, CommitEdit pushes the tick into the row, which raises this event again as not
    ''' dirty; that second pass updates the link.
    ''' </summary>
    Private Sub dtgmahh_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dtgmahh.CurrentCellDirtyStateChanged
        If Not dtgmahh.IsCurrentCellDirty Then
            Me.Cursor = Cursors.WaitCursor
            Dim dr As DataRow = Nothing
            Dim dr1, dr2, dr3 As DataRow
            dr1 = GetCurrentRow(dtginstrumentid, dtginstrumentid.Tag)
            dr2 = GetCurrentRow(dtgmakenh, dtgmakenh.Tag)
            dr3 = GetCurrentRow(dtgmahh, dtgmahh.Tag)

            ' Without a selected instrument and channel, the tick is undone because there is
            ' nothing to link it to.
            If IsNothing(dr1) OrElse IsNothing(dr2) Then
                dr3.RejectChanges()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            dr3.AcceptChanges()
            dr = tblMKD.Rows.Find(New Object() {dr1("instrumentid"), dr2("makenh"), dr3("mahh")})
            If dr3("chon") AndAlso IsNothing(dr) Then
                tblMKD.Rows.Add(New Object() {dr1("instrumentid"), dr2("makenh"), dr3("mahh")})
            ElseIf Not IsNothing(dr) Then
                dr.Delete()
            End If

            If Not IsNothing(tblMKD.GetChanges) Then
                duLieuLamViec_.CNDLServer(tblMKD, "Select * From dmdichvutheokenh", "")
                tblMKD.AcceptChanges()
            End If
            ' Recomputes the header checkbox the same way as the channel RowEnter handler.
            Dim drc() As DataRow = (From drv As DataRowView In CType(dtgmahh.DataSource, DataTable).DefaultView Where CBool(drv("chon")) Select drv.Row).ToArray
            If drc.Length = dtgmahh.RowCount Then
                CType(dtgmahh.Controls(dtgmahh.Name.Replace("dtg", "chk")), CheckBox).CheckState = CheckState.Checked
            ElseIf drc.Length > 0 Then
                CType(dtgmahh.Controls(dtgmahh.Name.Replace("dtg", "chk")), CheckBox).CheckState = CheckState.Indeterminate
            Else
                CType(dtgmahh.Controls(dtgmahh.Name.Replace("dtg", "chk")), CheckBox).CheckState = CheckState.Unchecked
            End If
            Me.Cursor = Cursors.Default
        Else
            dtgmahh.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

End Class

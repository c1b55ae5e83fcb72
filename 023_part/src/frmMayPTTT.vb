Option Explicit On
Option Infer Off
Imports System.ComponentModel
Imports LrSystemCore
Imports LrThietLap

''' <summary>Form quản lý cài đặt cấu hình dịch vụ PTTT theo máy</summary>
Partial Public Class frmMayPTTT
    ''' <summary>
    ''' Department code passed to the constructor. A value of -1 lets the Shown query load every
    ''' department with maloaikk=2 and every room with thuthuat=1. Any other value limits both lists
    ''' to that one department. The value is also passed on to frmKenhMay.
    ''' </summary>
    Private makk As Integer
    ''' <summary>Biến báo hiện đang nạp dữ liệu</summary>
    Private bLoading As Boolean = True
    ''' <summary>
    ''' Original tables kept for searching, one slot per grid in a fixed order: 0 departments, 1
    ''' rooms, 2 machines, 3 services. The same index selects the matching entry in _dtg, _txt,
    ''' _SearchColumns and _TargetSearch. Slot 2 is replaced each time tblM is reloaded.
    ''' </summary>
    Private _bakSrc() As DataTable
    ''' <summary>
    ''' One comma-separated column list per slot. Each list is given to both the SearchManager and
    ''' the HighlightManager of that slot.
    ''' </summary>
    Private _TargetSearch() As String
    ''' <summary>
    ''' Key column per slot. _SearchingEnd reads this column from each matching row to build the IN
    ''' (...) row filter.
    ''' </summary>
    Private _SearchColumns() As String
    ''' <summary>
    ''' Grids in slot order. Highlight managers attach to the matching grid, and the grid is
    ''' invalidated after each filter.
    ''' </summary>
    Private _dtg() As DataGridView
    ''' <summary>
    ''' Search boxes in slot order. _SearchingEnd finds its slot with Array.IndexOf(_txt, sender),
    ''' so this array must be filled before any search or any machine reload runs.
    ''' </summary>
    Private _txt() As SearchBox
    ''' <summary>Dữ liệu khoa phòng dịch vụ - Máy - Dịch vụ</summary>
    Private tbl As DataTable
    ''' <summary>Chi tiết Khoa phòng - Máy</summary>
    Private tblKPM As DataTable
    ''' <summary>Chi tiết Khoa phòng - Máy - Dịch vụ</summary>
    Private tblKPMD As DataTable
    ''' <summary>Bảng chứa các khoa</summary>
    Private tblK As DataTable
    ''' <summary>Bảng chứa các phòng</summary>
    Private tblP As DataTable
    ''' <summary>Bảng chứa các máy</summary>
    Private tblM As DataTable
    ''' <summary>Bảng chứa cấu hình dịch vụ PTTT</summary>
    Private tblD As DataTable
    ''' <summary>
    ''' Four search managers, indices 0 to 3. Each one is created on the first search in its slot
    ''' and then reused.
    ''' </summary>
    Private _srcManager(3) As SearchManager
    ''' <summary>
    ''' Jagged array with one row per slot. Each row holds one HighlightManager for each
    ''' '/'-separated keyword of the last search, and it is resized on every search.
    ''' </summary>
    Private _hltManager(3)() As HighlightManager
    ''' <summary>
    ''' Only stores the department code and builds the controls. All data is loaded later in the
    ''' Shown handler, and until then bLoading stays True so the row handlers do nothing.
    ''' </summary>
    Public Sub New(makk As Integer)
        Me.makk = makk
        ' Đây là lệnh gọi bắt buộc đối với Trình thiết kế.
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Keeps the department and room grids consistent when the user switches tabs, then replays the
    ''' active grid's RowEnter. That replay is needed because each RowEnter handler exits early
    ''' while its tab is not the selected one, so the machine and service flags would otherwise
    ''' still belong to the other tab.
    ''' </summary>
    Private Sub tabKhoaPhong_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles tabKhoaPhong.SelectedIndexChanged
        If bLoading Then
            Return
        End If
        ' Current department row and current room row. Either one can be Nothing, for example when
        ' a search filter leaves a grid empty.
        Dim drK As DataRow = GetCurrentRow(dtgmakk), drP As DataRow = GetCurrentRow(dtgmaphong)
        Select Case tabKhoaPhong.SelectedIndex
            ' Each case compares SelectedIndex with a tab page's TabIndex, so these branches only
            ' run when those TabIndex values equal the page positions.
            Case tapKhoa.TabIndex
                If Not IsNothing(drP) Then
                    ' The department grid is moved only when the room's department differs from
                    ' the current one. For example, if the room has makk 5 and the department grid
                    ' shows makk 7, TimKiem is called with "5" on the makk column.
                    If IsNothing(drK) OrElse drK("makk").ToString <> drP("makk").ToString Then
                        TimKiem(dtgmakk, "makk", drP("makk").ToString)
                    End If
                End If
                ' With no current cell, the first row's mahis cell is selected and RowEnter is
                ' called for row 0. Setting CurrentCell alone would raise RowEnter, but by the
                ' shown code it may not reach the handler's loading work, so the explicit call
                ' makes sure the machines are loaded.
                If IsNothing(dtgmakk.CurrentCell) AndAlso dtgmakk.RowCount > 0 AndAlso dtgmakk.ColumnCount > 0 Then
                    dtgmakk.CurrentCell = dtgmakk("mahis", 0)
                    dtgmakk_RowEnter(dtgmakk, New DataGridViewCellEventArgs(0, 0))
                Else
                    ' An existing selection is replayed with its own column and row, so the
                    ' machine list is rebuilt for the department already shown.
                    If Not IsNothing(dtgmakk.CurrentCell) Then
                        dtgmakk_RowEnter(dtgmakk, New DataGridViewCellEventArgs(dtgmakk.CurrentCell.ColumnIndex, dtgmakk.CurrentCell.RowIndex))
                    End If
                End If
            Case tapPhong.TabIndex
                If Not IsNothing(drK) Then
                    ' Mirror of the department case. The room grid is moved to a room of the
                    ' current department when the current room belongs to a different department
                    ' or there is none.
                    If IsNothing(drP) OrElse drK("makk").ToString <> drP("makk").ToString Then
                        TimKiem(dtgmaphong, "makk", drK("makk").ToString)
                    End If
                End If
                ' The first row's sophong cell is selected, then RowEnter is replayed so the
                ' machine flags are recomputed for a room (phong = True).
                If IsNothing(dtgmaphong.CurrentCell) AndAlso dtgmaphong.RowCount > 0 AndAlso dtgmaphong.ColumnCount > 0 Then
                    dtgmaphong.CurrentCell = dtgmaphong("sophong", 0)
                    dtgmaphong_RowEnter(dtgmaphong, New DataGridViewCellEventArgs(0, 0))
                Else
                    If Not IsNothing(dtgmaphong.CurrentCell) Then
                        dtgmaphong_RowEnter(dtgmaphong, New DataGridViewCellEventArgs(dtgmaphong.CurrentCell.ColumnIndex, dtgmaphong.CurrentCell.RowIndex))
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Loads the machines that belong to the entered department and marks each one that has a
    ''' department-level record in tblKPM. It then moves on to a machine so that the service grid
    ''' follows. The row index is stored in Tag before the guard, so other handlers can find the
    ''' current department even while this handler exits early.
    ''' </summary>
    Private Sub dtgmakk_RowEnter(sender As System.Object, e As DataGridViewCellEventArgs) Handles dtgmakk.RowEnter
        dtgmakk.Tag = e.RowIndex
        If bLoading OrElse tabKhoaPhong.SelectedIndex <> tapKhoa.TabIndex Then
            Return
        End If
        ' GetCurrentRow is given the index stored in Tag just above.
        Dim drK As DataRow = GetCurrentRow(dtgmakk, CInt(dtgmakk.Tag)), dr As DataRow
        ' Khai báo cấu hình danh mục máy theo mã khoa
        ' Lấy dữ liệu máy của khoa đang đứng
        tblM = duLieuLamViec_.LayBangDL("" & _
            "Set Dateformat dmy" & vbLf & _
            "Select Convert(Bit,0)chon,b1.InstrumentID,b1.InsName,b1.mamay" & vbLf & _
                    ",(Convert(nVarChar(10),(Select Count(1) From dmkenhtheomay s1(Nolock) Where s1.InstrumentID=b1.InstrumentID))+N' kênh')sokenh" & vbLf & _
            "From dmmaycls b1(Nolock)" & vbLf & _
            "Where b1.makk=" & drK("makk").ToString &
            vbLf & "Order By b1.sapxep,b1.mamay,b1.InsName", "", False)
        ' Gives the freshly loaded machine table a key on InstrumentID.
        tblM.PrimaryKey = {tblM.Columns("InstrumentID")}
        ' Replaces the machine search slot with the new table, so the next search in
        ' txtinstrumentid filters what the grid now shows. The new table starts with an empty row
        ' filter.
        _bakSrc(Array.IndexOf(_txt, txtinstrumentid)) = tblM
        dtginstrumentid.DataSource = tblM
        dtginstrumentid.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        ' After auto-resizing, the chkgchonm column is kept at least 21 pixels wide.
        If chkgchonm.Width < 21 Then
            chkgchonm.Width = 21
        End If
        ' Đánh các check box lại cho lần đầu vì nó sẽ đánh lại trong sự kiện rowEnter
        dr = Nothing
        ' A department-level record has the key (makk, False, InstrumentID), where False in the
        ' phong column marks a department rather than a room. AcceptChanges keeps each machine row
        ' Unchanged, so setting the flag is not counted as an edit.
        If Not IsNothing(drK) Then
            For Each drv As DataRow In tblM.Rows
                dr = tblKPM.Rows.Find({drK("makk"), False, drv("instrumentid")})
                drv("chon") = Not IsNothing(dr)
                drv.AcceptChanges()
            Next
        End If
        ' Counts the checked rows in the DefaultView, which means the rows left by any search
        ' filter. The header checkbox then shows Checked when all of those rows are checked,
        ' Indeterminate when some are (for example 2 of 5), and Unchecked when none are.
        Dim drs() As DataRow = (From rv As DataRowView In CType(dtginstrumentid.DataSource, DataTable).DefaultView Where CBool(rv("chon")) Select rv.Row).ToArray
        If (drs.Length = dtginstrumentid.RowCount) Then
            ' The header checkbox is found by name: dtginstrumentid becomes chkinstrumentid. This
            ' works because the Load handler made chkinstrumentid a child control of this grid.
            CType(dtginstrumentid.Controls(dtginstrumentid.Name.Replace("dtg", "chk")), CheckBox).CheckState = CheckState.Checked
        Else
            If (drs.Length > 0) Then
                CType(dtginstrumentid.Controls(dtginstrumentid.Name.Replace("dtg", "chk")), CheckBox).CheckState = CheckState.Indeterminate
            Else
                CType(dtginstrumentid.Controls(dtginstrumentid.Name.Replace("dtg", "chk")), CheckBox).CheckState = CheckState.Unchecked
            End If
        End If
        ' Move đến máy đầu tiên
        If IsNothing(dtginstrumentid.CurrentCell) AndAlso dtginstrumentid.RowCount > 0 AndAlso dtginstrumentid.ColumnCount > 0 Then
            dtginstrumentid.CurrentCell = dtginstrumentid("mamay", 0)
            dtginstrumentid_RowEnter(dtginstrumentid, New DataGridViewCellEventArgs(0, 0))
        Else
            If Not IsNothing(dtginstrumentid.CurrentCell) Then
                dtginstrumentid_RowEnter(dtginstrumentid, New DataGridViewCellEventArgs(dtginstrumentid.CurrentCell.ColumnIndex, dtginstrumentid.CurrentCell.RowIndex))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Room version of the machine load. It still lists the machines of the room's department, but
    ''' marks each machine from the room-level records, where phong is True. The room's row index is
    ''' stored in Tag before the guard for the same reason as in the department handler.
    ''' </summary>
    Private Sub dtgmaphong_RowEnter(sender As System.Object, e As DataGridViewCellEventArgs) Handles dtgmaphong.RowEnter
        dtgmaphong.Tag = e.RowIndex
        If bLoading OrElse tabKhoaPhong.SelectedIndex <> tapPhong.TabIndex Then
            Return
        End If
        ' drK comes from GetCurrentRow with -1, and drP comes from the index stored in Tag. The
        ' machine table is reloaded only when drK is Nothing or its makk differs from drP's.
        ' Otherwise tblM is kept and only its flags are recomputed.
        Dim drK As DataRow = GetCurrentRow(dtgmaphong, -1), drP As DataRow = GetCurrentRow(dtgmaphong, CInt(dtgmaphong.Tag)), dr As DataRow
        If IsNothing(drK) OrElse (Not IsNothing(drK) AndAlso drK("makk").ToString <> drP("makk").ToString) Then
            ' Khai báo cấu hình danh mục máy theo mã khoa
            ' Lấy dữ liệu máy của khoa đang đứng
            tblM = duLieuLamViec_.LayBangDL("" & _
                "Set Dateformat dmy" & vbLf & _
                "Select Convert(Bit,0)chon,b1.InstrumentID,b1.InsName,b1.mamay" & vbLf & _
                        ",(Convert(nVarChar(10),(Select Count(1) From dmkenhtheomay s1(Nolock) Where s1.InstrumentID=b1.InstrumentID))+N' kênh')sokenh" & vbLf & _
                "From dmmaycls b1(Nolock)" & vbLf & _
                "Where b1.makk=" & drP("makk").ToString &
                vbLf & "Order By b1.sapxep,b1.mamay,b1.InsName", "", False)
            ' Keys the new table on InstrumentID and rebinds search slot 2, exactly as in the
            ' department handler.
            tblM.PrimaryKey = {tblM.Columns("InstrumentID")}
            _bakSrc(Array.IndexOf(_txt, txtinstrumentid)) = tblM
            dtginstrumentid.DataSource = tblM
            dtginstrumentid.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
            ' Same minimum width of 21 for the chkgchonm column after the auto-resize.
            If chkgchonm.Width < 21 Then
                chkgchonm.Width = 21
            End If
        End If
        ' Đánh các check box lại cho lần đầu vì nó sẽ đánh lại trong sự kiện rowEnter
        If Not IsNothing(drP) Then
            For Each drv As DataRow In tblM.Rows
                ' A room-level record has the key (maphong, True, InstrumentID). A machine is
                ' checked only if such a record exists for the current room.
                dr = tblKPM.Rows.Find({drP("maphong"), True, drv("instrumentid")})
                drv("chon") = Not IsNothing(dr)
                drv.AcceptChanges()
            Next
        End If
        ' Header checkbox state: all visible rows checked, some checked, or none, computed from
        ' the rows left by the current filter.
        Dim drs() As DataRow = (From rv As DataRowView In CType(dtginstrumentid.DataSource, DataTable).DefaultView Where CBool(rv("chon")) Select rv.Row).ToArray
        If (drs.Length = dtginstrumentid.RowCount) Then
            CType(dtginstrumentid.Controls(dtginstrumentid.Name.Replace("dtg", "chk")), CheckBox).CheckState = CheckState.Checked
        Else
            If (drs.Length > 0) Then
                CType(dtginstrumentid.Controls(dtginstrumentid.Name.Replace("dtg", "chk")), CheckBox).CheckState = CheckState.Indeterminate
            Else
                CType(dtginstrumentid.Controls(dtginstrumentid.Name.Replace("dtg", "chk")), CheckBox).CheckState = CheckState.Unchecked
            End If
        End If
        ' Move đến máy đầu tiên
        If IsNothing(dtginstrumentid.CurrentCell) AndAlso dtginstrumentid.RowCount > 0 AndAlso dtginstrumentid.ColumnCount > 0 Then
            ' Moves to the first machine, or replays the current one, so the services follow the
            ' machine under the current room.
            dtginstrumentid.CurrentCell = dtginstrumentid("mamay", 0)
            dtginstrumentid_RowEnter(dtginstrumentid, New DataGridViewCellEventArgs(0, 0))
        ElseIf Not IsNothing(dtginstrumentid.CurrentCell) Then
            dtginstrumentid_RowEnter(dtginstrumentid, New DataGridViewCellEventArgs(dtginstrumentid.CurrentCell.ColumnIndex, dtginstrumentid.CurrentCell.RowIndex))
        End If
    End Sub
    ''' <summary>
    ''' Recomputes the service flags for the entered machine under the current owner. The owner is
    ''' the room when any tab other than the first is selected, and the department otherwise. This
    ''' handler has no tab guard because the owner is chosen from the tab itself.
    ''' </summary>
    Private Sub dtginstrumentid_RowEnter(sender As System.Object, e As DataGridViewCellEventArgs) Handles dtginstrumentid.RowEnter
        dtginstrumentid.Tag = e.RowIndex
        If bLoading Then
            Return
        End If
        Dim dr As DataRow = Nothing, patientid As String = ""
        ' isPrimary doubles as the phong column value in every key, so True means room records and
        ' False means department records.
        Dim isPrimary As Boolean = (tabKhoaPhong.SelectedIndex <> 0), drK As DataRow = Nothing
        If isPrimary Then
            drK = GetCurrentRow(dtgmaphong, CInt(dtgmaphong.Tag))
            If Not IsNothing(drK) Then
                patientid = drK("maphong").ToString
            End If
        Else
            drK = GetCurrentRow(dtgmakk, CInt(dtgmakk.Tag))
            If Not IsNothing(drK) Then
                patientid = drK("makk").ToString
            End If
        End If
        Dim drM As DataRow = GetCurrentRow(dtginstrumentid, CInt(dtginstrumentid.Tag))
        ' If no machine row or no owner code is found, the flags in tblD are not touched and keep
        ' whatever values they last had.
        If Not IsNothing(drM) AndAlso patientid.Length > 0 Then
            For Each drv As DataRow In tblD.Rows
                ' The four-part key is (owner code, phong, InstrumentID, mahh), in the same order
                ' as the primary key of tblKPMD.
                dr = tblKPMD.Rows.Find({patientid, isPrimary, drM("instrumentid"), drv("mahh")})
                drv("chon") = Not IsNothing(dr)
                drv.AcceptChanges()
            Next
        End If
        ' Header state for the service grid, computed the same way from the filtered rows of tblD.
        Dim drs() As DataRow = (From rv As DataRowView In CType(dtgmahh.DataSource, DataTable).DefaultView Where CBool(rv("chon")) Select rv.Row).ToArray
        If (drs.Length = dtgmahh.RowCount) Then
            CType(dtgmahh.Controls(dtgmahh.Name.Replace("dtg", "chk")), CheckBox).CheckState = CheckState.Checked
        Else
            If (drs.Length > 0) Then
                CType(dtgmahh.Controls(dtgmahh.Name.Replace("dtg", "chk")), CheckBox).CheckState = CheckState.Indeterminate
            Else
                CType(dtgmahh.Controls(dtgmahh.Name.Replace("dtg", "chk")), CheckBox).CheckState = CheckState.Unchecked
            End If
        End If
    End Sub
    ''' <summary>
    ''' A click on the btngKenh column opens the channel form for that machine as a maximized modal
    ''' dialog. Afterwards only that machine's channel count is queried again, so the cell text
    ''' changes without rebuilding the grid.
    ''' </summary>
    Private Sub dtginstrumentid_CellClick(sender As System.Object, e As DataGridViewCellEventArgs) Handles dtginstrumentid.CellClick
        If Not bLoading AndAlso e.ColumnIndex = btngKenh.Index AndAlso e.RowIndex >= 0 Then
            ' The machine is taken from the index stored in Tag. The clicked row has already
            ' raised RowEnter by then, so Tag points at it.
            Dim drM As DataRow = GetCurrentRow(dtginstrumentid, CInt(dtginstrumentid.Tag))
            If Not IsNothing(drM) Then
                With New frmKenhMay(makk, drM("instrumentid").ToString)
                    .WindowState = FormWindowState.Maximized
                    .ShowDialog()
                    .Dispose()
                    ' Lấy dữ liệu cho gorwid
                    Dim tbl As DataTable = duLieuLamViec_.LayBangDL("" & _
                        "Select (Convert(nVarChar(10),(Select Count(1) From dmkenhtheomay s1(Nolock) Where s1.InstrumentID=N'" & drM("instrumentid").ToString.Replace("'", "''") & "'))+N' kênh')sokenh", "", False)
                    If Not IsNothing(tbl) AndAlso tbl.Rows.Count > 0 Then
                        ' The refreshed text, for example "4 kênh", is written straight into the
                        ' clicked cell.
                        dtginstrumentid(e.ColumnIndex, e.RowIndex).Value = tbl.Rows(0)("sokenh").ToString
                    End If
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only stores the current service row index. The service context menu, the single-service
    ''' apply and the service dirty-state handler all read it.
    ''' </summary>
    Private Sub dtgmahh_RowEnter(sender As System.Object, e As DataGridViewCellEventArgs) Handles dtgmahh.RowEnter
        dtgmahh.Tag = e.RowIndex
        If bLoading Then
            Return
        End If
    End Sub
    ''' <summary>
    ''' With no active control, every key is reported as handled. Escape is routed through btnClose
    ''' so it closes the form the same way as the button. Other keys go first to DiChuyenConTro, and
    ''' only keys it does not handle fall through to the base class.
    ''' </summary>
    Protected NotOverridable Overrides Function ProcessCmdKey(ByRef msg As Message, KeyData As Keys) As Boolean
        Dim ctl As Object = ActiveControl, e As DataGridViewTextBoxEditingControl = Nothing
        If IsNothing(ctl) Then
            Return True
        End If
        If Not IsNothing(ctl.Parent) AndAlso Not IsNothing(ctl.Parent.Parent) AndAlso TypeOf ctl.Parent.Parent Is DataGridView Then
            ctl = Me.ActiveControl.Parent.Parent
        End If
        If TypeOf Me.ActiveControl Is DataGridViewTextBoxEditingControl Then
            e = DirectCast(Me.ActiveControl, DataGridViewTextBoxEditingControl)
        End If
        Select Case KeyData

            Case Keys.Escape
                btnClose.PerformClick()
                Return True
        End Select

        If DiChuyenConTro(KeyData, Me.ActiveControl) Then
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, KeyData)
    End Function

    ''' <summary>
    ''' Making the two header checkboxes child controls of their grids lets other handlers find them
    ''' through grid.Controls by name and positions them in grid coordinates. This must run before
    ''' Shown places them with SetBounds.
    ''' </summary>
    Private Sub frmMayPTTT_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        chkmahh.Parent = dtgmahh
        chkinstrumentid.Parent = dtginstrumentid
        DongBoLuoi(True, dtgmakk, dtginstrumentid, dtgmahh, dtgmaphong)
    End Sub

    ''' <summary>
    ''' One batch returns five result sets, and the code maps them by position: 0 is machine
    ''' records, 1 is machine-service records, 2 is departments, 3 is rooms, and 4 is services. The
    ''' Tables(n) indices below depend on this statement order. Services are taken only from service
    ''' types whose matldv is 8 or 9, and each starts unchecked.
    ''' </summary>
    Private Sub frmMayPTTT_Shown(sender As System.Object, e As System.EventArgs) Handles MyBase.Shown
        Dim ds As DataSet = duLieuLamViec_.LayDataset(
                    "Set Dateformat dmy" & vbLf &
                    "Select b1.ma,b1.phong,b1.InstrumentID" & vbLf &
                    "From dmkhoaphongmaypttt b1(Nolock)" & vbLf &
                    vbLf &
                    "Select b1.ma,b1.phong,b1.InstrumentID,b1.mahh" & vbLf &
                    "From dmkhoaphongmaydichvupttt b1(Nolock)" & vbLf &
                    vbLf &
                    "Select b1.mahis,b1.tenkk,b1.makk" & vbLf &
                    "From dmkk b1(Nolock)" & vbLf &
                    "Where b1.maloaikk=2" &
                        If(makk = -1, "", " And b1.makk=" & makk.ToString) &
                    vbLf & "Order By b1.sapxep,b1.tenkk" & vbLf &
                    vbLf &
                    "Select b1.sophong,b1.tenphong,b1.maphong" & vbLf &
                    ",b2.makk,b2.tenkk" & vbLf &
                    "From dmphong b1(Nolock)" & vbLf &
                    "Inner Join dmkk b2(Nolock) On b1.makk=b2.makk And b1.thuthuat=1" &
                        If(makk = -1, "", " And b1.makk=" & makk.ToString) &
                    vbLf & "Order By b2.sapxep,b2.tenkk,b1.sapxep,b1.tenphong" & vbLf &
                    vbLf &
                    "Select Convert(Bit,0)chon,b1.mahh,b1.maview,b1.tendichvu tenhh,b1.tenbhyt" & vbLf &
                    "From dmdichvu b1(Nolock)" & vbLf &
                    "Inner Join dmloaidichvu b2(Nolock) On b1.maloaidichvu=b2.maloaidichvu And b2.matldv In(8,9)" & vbLf &
                    "Order By b2.matldv,b2.maloaidichvu,b1.stt,b1.tendichvu", "")
        tblKPM = ds.Tables(0)
        ' Every Find call in this form passes its values in key order (ma, phong, InstrumentID),
        ' with mahh added for tblKPMD, so that order must not change here.
        tblKPM.PrimaryKey = {tblKPM.Columns("ma"), tblKPM.Columns("phong"), tblKPM.Columns("InstrumentID")}
        tblKPMD = ds.Tables(1)
        tblKPMD.PrimaryKey = {tblKPMD.Columns("ma"), tblKPMD.Columns("phong"), tblKPMD.Columns("InstrumentID"), tblKPMD.Columns("mahh")}
        tblK = ds.Tables(2)
        ' The department, room and service tables are keyed on their code columns.
        tblK.PrimaryKey = {tblK.Columns("makk")}
        tblP = ds.Tables(3)
        tblP.PrimaryKey = {tblP.Columns("maphong")}
        tblD = ds.Tables(4)
        tblD.PrimaryKey = {tblD.Columns("mahh")}

        ' Only these three grids are bound here. The machine grid is bound when the first
        ' department or room row is entered.
        dtgmakk.DataSource = tblK
        dtgmakk.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        dtgmaphong.DataSource = tblP
        dtgmaphong.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        dtgmahh.DataSource = tblD
        dtgmahh.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

        ' Lưu trữ dữ liệu gốc để tìm kiếm liên quan
        _bakSrc = {tblK, tblP, tblM, tblD}
        ' Dữ liệu grid tương ứng
        _dtg = {dtgmakk, dtgmaphong, dtginstrumentid, dtgmahh}
        ' Các text tìm kiếm cho grid
        _txt = {txtmakk, txtmaphong, txtinstrumentid, txtmahh}
        ' Tên cột giá trị dùng để tìm kiếm liên quan
        _SearchColumns = {"makk", "maphong", "InstrumentID", "mahh"}
        ' Các cột cần tìm kiếm
        _TargetSearch = {"mahis,tenkk,makk", "sophong,tenphong,maphong,tenkk,makk", "InsName,mamay,InstrumentID", "tenhh, maview, mahh, tenbhyt"}

        ' Centres chkmahh in the header of the chkgchond column, with a 2-pixel offset. For
        ' example, a 30-pixel column and a 14-pixel checkbox give x = 8 + 2 = 10, and a 24-pixel
        ' header gives y = 5 + 2 = 7. chkinstrumentid is then put at the same coordinates in its
        ' own grid.
        chkmahh.SetBounds(CInt((chkgchond.Width - chkmahh.Width) / 2 + 2), CInt((dtgmahh.ColumnHeadersHeight - chkmahh.Height) / 2 + 2), 0, 0, BoundsSpecified.Location)
        chkinstrumentid.SetBounds(chkmahh.Left, chkmahh.Top, 0, 0, BoundsSpecified.Location)
        ' Move đến khoa đầu tiên
        If dtgmakk.RowCount > 0 AndAlso dtgmakk.ColumnCount > 0 Then
            dtgmakk.CurrentCell = dtgmakk("mahis", 0)
            ' Setting CurrentCell above raises RowEnter while bLoading is still True, which only
            ' records the row. bLoading is cleared just before the explicit call so the
            ' department's machines actually load. With no departments, the flag is simply
            ' cleared.
            bLoading = False
            dtgmakk_RowEnter(dtgmakk, New DataGridViewCellEventArgs(0, 0))
        Else
            bLoading = False
        End If
    End Sub
    ''' <summary>
    ''' Saves a machine check as soon as it is clicked. The first event comes with the cell dirty
    ''' and calls CommitEdit. That commit raises this event again with the cell clean, and the
    ''' second pass adds or removes the matching record in tblKPM and sends it to the server.
    ''' </summary>
    Private Sub dtginstrumentid_CurrentCellDirtyStateChanged(sender As System.Object, e As System.EventArgs) Handles dtginstrumentid.CurrentCellDirtyStateChanged
        If dtginstrumentid.IsCurrentCellDirty = False Then
            Cursor = Cursors.WaitCursor
            ' The owner is chosen the same way as in the other handlers: the room's maphong on the
            ' room tab, otherwise the department's makk.
            Dim dr As DataRow, patientid As String = ""
            Dim isPrimary As Boolean = (tabKhoaPhong.SelectedIndex <> 0), drK As DataRow = Nothing
            If isPrimary Then
                drK = GetCurrentRow(dtgmaphong, CInt(dtgmaphong.Tag))
                If Not IsNothing(drK) Then
                    patientid = drK("maphong").ToString
                End If
            Else
                drK = GetCurrentRow(dtgmakk, CInt(dtgmakk.Tag))
                If Not IsNothing(drK) Then
                    patientid = drK("makk").ToString
                End If
            End If
            Dim drv As DataRow = GetCurrentRow(dtginstrumentid, CInt(dtginstrumentid.Tag))
            ' The edited chon value is accepted into the machine row, so it no longer counts as a
            ' change in tblM.
            drv.AcceptChanges()
            dr = tblKPM.Rows.Find({patientid, isPrimary, drv("instrumentid")})
            ' A checked machine with no record gets one with the key (owner, phong, InstrumentID).
            ' Otherwise any record found is deleted.
            If CBool(drv("chon")) AndAlso (IsNothing(dr)) Then
                tblKPM.Rows.Add({patientid, isPrimary, drv("instrumentid")})
            ElseIf Not IsNothing(dr) Then
                dr.Delete()
            End If
            ' Only when tblKPM has pending rows are they passed to CNDLServer together with the
            ' table's select statement. They are then accepted locally, so the next GetChanges
            ' does not return them again.
            If Not IsNothing(tblKPM.GetChanges()) Then
                duLieuLamViec_.CNDLServer(tblKPM, "Select * From dmkhoaphongmaypttt", "")
                tblKPM.AcceptChanges()
            End If
            ' The header checkbox is recomputed after the single change, for example going from
            ' Indeterminate to Checked when the last unchecked row is ticked.
            Dim drs() As DataRow = (From rv As DataRowView In CType(dtginstrumentid.DataSource, DataTable).DefaultView Where CBool(rv("chon")) Select rv.Row).ToArray
            If (drs.Length = dtginstrumentid.RowCount) Then
                CType(dtginstrumentid.Controls(dtginstrumentid.Name.Replace("dtg", "chk")), CheckBox).CheckState = CheckState.Checked
            Else
                If (drs.Length > 0) Then
                    CType(dtginstrumentid.Controls(dtginstrumentid.Name.Replace("dtg", "chk")), CheckBox).CheckState = CheckState.Indeterminate
                Else
                    CType(dtginstrumentid.Controls(dtginstrumentid.Name.Replace("dtg", "chk")), CheckBox).CheckState = CheckState.Unchecked
                End If
            End If
            Cursor = Cursors.Default
        Else
            dtginstrumentid.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub
    ''' <summary>
    ''' Enables the two apply items from the checked rows that are currently visible. ToTable on the
    ''' DefaultView keeps only the rows left by a search filter. tblM is Nothing until machines
    ''' load, which yields an empty array here.
    ''' </summary>
    Private Sub cmsmahh_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles cmsmahh.Opening
        Dim tblM As DataTable = If(IsNothing(Me.tblM), Nothing, Me.tblM.DefaultView.ToTable())
        Dim drM() As DataRow = If(IsNothing(tblM), New DataRow() {}, tblM.Select("chon=1"))
        tblM = Me.tblD.DefaultView.ToTable()
        ' The chon column is a Boolean, and the expression "chon=1" matches its True rows.
        Dim drD() As DataRow = tblM.Select("chon=1")
        ' Applying all checked services needs at least one checked machine and at least one
        ' checked service.
        mnuCacDichVuApChoCacMay.Enabled = (drM.Length > 0 AndAlso drD.Length > 0)

        Dim dr As DataRow = GetCurrentRow(dtgmahh, CInt(dtgmahh.Tag))
        ' Applying the current service needs that service row to exist and be checked, plus at
        ' least one checked machine.
        mnuDichVuApChoCacMay.Enabled = ((Not IsNothing(dr) AndAlso CBool(dr("chon"))) AndAlso (drM.Length > 0))

    End Sub

    ''' <summary>
    ''' Adds the current service to every visible checked machine under the current owner. It only
    ''' adds records: existing keys are skipped through Find, and nothing is deleted. For example,
    ''' with 3 checked machines where one already has the service, 2 rows are added. The dialog
    ''' defaults to No.
    ''' </summary>
    Private Sub mnuDichVuApChoCacMay_Click(sender As System.Object, e As System.EventArgs) Handles mnuDichVuApChoCacMay.Click
        If MsgBox("Bạn chắc chắn muốn áp dịch vụ chọn đang đứng cho các máy đang chọn không?", MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo, "Áp cấu hình dịch vụ cho máy", Nothing, 0) = MsgBoxResult.No Then
            Exit Sub
        End If
        Dim patientid As String = ""
        Cursor = Cursors.WaitCursor
        Dim dr As DataRow = Nothing
        ' The field tbl is used as a scratch copy of the filtered machine rows.
        Me.tbl = tblM.DefaultView.ToTable()
        Dim drM() As DataRow = Me.tbl.Select("chon=1")
        Dim drd As DataRow = GetCurrentRow(dtgmahh, CInt(dtgmahh.Tag))
        Dim isPrimary As Boolean = (tabKhoaPhong.SelectedIndex <> 0), drK As DataRow = Nothing
        If isPrimary Then
            drK = GetCurrentRow(dtgmaphong, CInt(dtgmaphong.Tag))
            If Not IsNothing(drK) Then
                patientid = drK("maphong").ToString
            End If
        Else
            drK = GetCurrentRow(dtgmakk, CInt(dtgmakk.Tag))
            If Not IsNothing(drK) Then
                patientid = drK("makk").ToString
            End If
        End If
        For Each drv As DataRow In drM
            ' Key order is (owner, phong, InstrumentID, mahh), with mahh taken from the current
            ' service row.
            dr = tblKPMD.Rows.Find({patientid, isPrimary, drv("instrumentid"), drd("mahh")})
            If IsNothing(dr) Then
                tblKPMD.Rows.Add({patientid, isPrimary, drv("instrumentid"), drd("mahh")})
            End If
        Next
        ' Pending added rows are sent and accepted in one batch. The check flags on the grids are
        ' not recomputed by this handler.
        If Not IsNothing(tblKPMD.GetChanges()) Then
            duLieuLamViec_.CNDLServer(tblKPMD, "Select * From dmkhoaphongmaydichvupttt", "")
            tblKPMD.AcceptChanges()
        End If
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Adds every pair of a visible checked machine and a visible checked service under the current
    ''' owner. For example, 2 machines and 3 services give 6 keys, and keys that already exist are
    ''' skipped. Nothing is deleted.
    ''' </summary>
    Private Sub mnuCacDichVuApChoCacMay_Click(sender As System.Object, e As System.EventArgs) Handles mnuCacDichVuApChoCacMay.Click
        If MsgBox("Bạn chắc chắn muốn áp các dịch vụ đang chọn cho các máy đang chọn không?", MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo, "Áp cấu hình dịch vụ cho máy", Nothing, 0) = MsgBoxResult.No Then
            Exit Sub
        End If
        Dim patientid As String = ""
        Cursor = Cursors.WaitCursor
        Dim dr As DataRow = Nothing
        ' Both selections are copied through ToTable of their DefaultView, so rows hidden by a
        ' search filter are left out.
        Me.tbl = tblM.DefaultView.ToTable()
        Dim drM() As DataRow = Me.tbl.Select("chon=1")
        Me.tbl = Me.tblD.DefaultView.ToTable()
        Dim drD() As DataRow = Me.tbl.Select("chon=1")
        Dim isPrimary As Boolean = (tabKhoaPhong.SelectedIndex <> 0), drK As DataRow = Nothing
        If isPrimary Then
            drK = GetCurrentRow(dtgmaphong, CInt(dtgmaphong.Tag))
            If Not IsNothing(drK) Then
                patientid = drK("maphong").ToString
            End If
        Else
            drK = GetCurrentRow(dtgmakk, CInt(dtgmakk.Tag))
            If Not IsNothing(drK) Then
                patientid = drK("makk").ToString
            End If
        End If
        For Each drv As DataRow In drM
            For Each drd1 As DataRow In drD
                ' The inner loop runs once per service for each machine, and Find prevents adding
                ' a key twice.
                dr = tblKPMD.Rows.Find({patientid, isPrimary, drv("instrumentid"), drd1("mahh")})
                If IsNothing(dr) Then
                    tblKPMD.Rows.Add({patientid, isPrimary, drv("instrumentid"), drd1("mahh")})
                End If
            Next
        Next
        ' A single call to CNDLServer sends all the added rows, and then they are accepted
        ' locally.
        If Not IsNothing(tblKPMD.GetChanges()) Then
            duLieuLamViec_.CNDLServer(tblKPMD, "Select * From dmkhoaphongmaydichvupttt", "")
            tblKPMD.AcceptChanges()
        End If
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Enables the delete and copy items only if the current department already has
    ''' department-level settings (phong=0) on the server. UNION removes duplicate rows, so the two
    ''' "Top 1 1" selects give at most one row, and any row means something is set.
    ''' </summary>
    Private Sub cmsmakk_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles cmsmakk.Opening
        Dim dr As DataRow = GetCurrentRow(dtgmakk, CInt(dtgmakk.Tag))
        If IsNothing(dr) Then
            mnuXoaCaiDatKhoa.Enabled = False
            mnuApKhoaChoCacKhoa.Enabled = False
            Return
        End If
        Dim tblDaCaiDat As DataTable = duLieuLamViec_.LayBangDL("" & _
            "Set Dateformat dmy" & vbLf & _
            "Select Top 1 1 From dmkhoaphongmaypttt b1(Nolock) Where b1.ma=" & dr("makk").ToString & " And b1.phong=0" & vbLf & _
            "Union Select Top 1 1 From dmkhoaphongmaydichvupttt b1(Nolock) Where b1.ma=" & dr("makk").ToString & " And b1.phong=0", "", False)
        mnuXoaCaiDatKhoa.Enabled = Not IsNothing(tblDaCaiDat) AndAlso tblDaCaiDat.Rows.Count > 0
        mnuApKhoaChoCacKhoa.Enabled = Not IsNothing(tblDaCaiDat) AndAlso tblDaCaiDat.Rows.Count > 0
    End Sub

    ''' <summary>
    ''' Copies the current department's department-level machines and machine-service pairs to the
    ''' departments the user picks. It first deletes the targets' own department-level settings,
    ''' then reloads both record tables from the server.
    ''' </summary>
    Private Sub mnuApKhoaChoCacKhoa_Click(sender As System.Object, e As System.EventArgs) Handles mnuApKhoaChoCacKhoa.Click
        Dim tbl As DataTable = Me.tblK.Copy()
        Dim dr As DataRow = GetCurrentRow(dtgmakk, CInt(dtgmakk.Tag))
        ' The picker lists every department except the source one.
        tbl.DefaultView.RowFilter = "makk<>'" & dr("makk").ToString & "'"
        With New CommonComponents.frmInputMultiSelect
            .MultiSelect.DropDownWidth = 650
            .MultiSelect.DataSource = tbl.DefaultView.ToTable
            .MultiSelect.ValueMember = "makk"
            .MultiSelect.ExCodeMember = "makk"
            .MultiSelect.ExCodeColumnWidth = 50
            .MultiSelect.CodeMember = "mahis"
            .MultiSelect.CodeColumnWidth = 50
            .MultiSelect.DisplayMember = "tenkk"
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' SelectedString has ", " collapsed to ",", so "12, 15" becomes "12,15" and is
                ' placed unquoted inside IN(...).
                Dim pelrimex As String = .MultiSelect.SelectedString.Replace(", ", ",")
                If pelrimex.Length > 0 Then
                    ' The first confirmation always runs. The second runs only when a target
                    ' already has settings, because those settings are about to be deleted.
                    If MsgBox("Bạn chắc chắn muốn áp các cài đặt của khoa có mã <" & dr("makk").ToString & "> sang cho các khoa có mã <" & .MultiSelect.SelectedString & "> không?", MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo, "Áp cấu hình khoa cho khoa", Nothing, 0) = MsgBoxResult.No Then
                        Exit Sub
                    End If
                    Dim tblDaCaiDat As DataTable = duLieuLamViec_.LayBangDL("" & _
                        "Set Dateformat dmy" & vbLf & _
                        "Select Top 1 1 From dmkhoaphongmaypttt b1(Nolock) Where b1.ma In(" & pelrimex & ") And b1.phong=0" & vbLf & _
                        "Union Select Top 1 1 From dmkhoaphongmaydichvupttt b1(Nolock) Where b1.ma In(" & pelrimex & ") And b1.phong=0", "", False)
                    If Not IsNothing(tblDaCaiDat) AndAlso tblDaCaiDat.Rows.Count > 0 Then
                        If MsgBox("Các khoa có mã <" & .MultiSelect.SelectedString & "> đã có khoa được cài đặt. Bạn chắc chắn muốn xóa hết cài đặt cũ đi để áp mới cài đặt của khoa có mã <" & dr("makk").ToString & "> sang không?", MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo, "Áp cấu hình khoa cho khoa", Nothing, 0) = MsgBoxResult.No Then
                            Exit Sub
                        End If
                    End If
                    Cursor = Cursors.WaitCursor
                    ' The batch deletes the targets' department-level rows from both tables and
                    ' inserts every target combined with each distinct InstrumentID of the source,
                    ' and each distinct (InstrumentID, mahh) pair. For example, 2 targets and 3
                    ' source machines insert 6 machine rows. The inner join to dmkk keeps only
                    ' target codes that exist.
                    Dim ds As DataSet = duLieuLamViec_.LayDataset("" & _
                        "Set Dateformat dmy" & vbLf & _
                        "Delete b1 From dmkhoaphongmaypttt b1(Nolock) Where b1.ma In(" & pelrimex & ") And b1.phong=0" & vbLf & _
                        vbLf & _
                        "Insert Into dmkhoaphongmaypttt(ma,phong,InstrumentID) Select b1.ma,b1.phong,b2.InstrumentID From" & vbLf & _
                        "(Select b1.makk ma,Convert(Bit,0)phong From dmkk b1(Nolock) Where b1.makk In(" & pelrimex & "))b1," & vbLf & _
                        "(Select Distinct b1.InstrumentID From dmkhoaphongmaypttt b1(Nolock) Where b1.ma=" & dr("makk").ToString & " And b1.phong=0)b2" & vbLf & _
                        vbLf & _
                        "Delete b1 From dmkhoaphongmaydichvupttt b1(Nolock) Where b1.ma In(" & pelrimex & ") And b1.phong=0" & vbLf & _
                        vbLf & _
                        "Insert Into dmkhoaphongmaydichvupttt(ma,phong,InstrumentID,mahh) Select b1.ma,b1.phong,b2.InstrumentID,b2.mahh From" & vbLf & _
                        "(Select b1.makk ma,Convert(Bit,0)phong From dmkk b1(Nolock) Where b1.makk In(" & pelrimex & "))b1," & vbLf & _
                        "(Select Distinct b1.InstrumentID,b1.mahh From dmkhoaphongmaydichvupttt b1(Nolock) Where b1.ma=" & dr("makk").ToString & " And b1.phong=0)b2" & vbLf & _
                        vbLf & _
                        "Select b1.ma,b1.phong,b1.InstrumentID" & vbLf & _
                        "From dmkhoaphongmaypttt b1(Nolock)" & vbLf & _
                        vbLf & _
                        "Select b1.ma,b1.phong,b1.InstrumentID,b1.mahh" & vbLf & _
                        "From dmkhoaphongmaydichvupttt b1(Nolock)", "")
                    ' The code reads the two closing selects as Tables(0) and Tables(1),
                    ' rebuilding both tables and their keys so later Find calls see the new rows.
                    ' The grids' flags are not recomputed here.
                    tblKPM = ds.Tables(0)
                    tblKPM.PrimaryKey = {tblKPM.Columns("ma"), tblKPM.Columns("phong"), tblKPM.Columns("InstrumentID")}
                    tblKPMD = ds.Tables(1)
                    tblKPMD.PrimaryKey = {tblKPMD.Columns("ma"), tblKPMD.Columns("phong"), tblKPMD.Columns("InstrumentID"), tblKPMD.Columns("mahh")}
                    Cursor = Cursors.Default
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Deletes all department-level settings of the current department from both tables, then
    ''' rebuilds the machine flags.
    ''' </summary>
    Private Sub mnuXoaCaiDatKhoa_Click(sender As System.Object, e As System.EventArgs) Handles mnuXoaCaiDatKhoa.Click
        Dim i As Integer = 0
        Dim dr As DataRow = GetCurrentRow(dtgmakk, CInt(dtgmakk.Tag))
        ' The loop repeats the question while i goes from 0 to 4, so four Yes answers are needed.
        ' Any No leaves without deleting.
        Do
            If MsgBox("Bạn chắc chắn muốn xóa hết cài đặt của khoa có mã <" & dr("makk").ToString & "> không?", MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo, "Xóa", Nothing, 0) = MsgBoxResult.No Then
                Exit Sub
            End If
            i += 1
        Loop Until i > 3
        Cursor = Cursors.WaitCursor
        ' Both deletes are limited to phong=0, so room-level settings of rooms in this department
        ' are kept. The two selects that follow reload the full tables.
        Dim ds As DataSet = duLieuLamViec_.LayDataset("" & _
                   "Set Dateformat dmy" & vbLf & _
                   "Delete b1 From dmkhoaphongmaypttt b1(Nolock) Where b1.ma=" & dr("makk").ToString & " And b1.phong=0" & vbLf & _
                   vbLf & _
                   "Delete b1 From dmkhoaphongmaydichvupttt b1(Nolock) Where b1.ma=" & dr("makk").ToString & " And b1.phong=0" & vbLf & _
                   vbLf & _
                   "Select b1.ma,b1.phong,b1.InstrumentID" & vbLf & _
                   "From dmkhoaphongmaypttt b1(Nolock)" & vbLf & _
                   vbLf & _
                   "Select b1.ma,b1.phong,b1.InstrumentID,b1.mahh" & vbLf & _
                   "From dmkhoaphongmaydichvupttt b1(Nolock)", "")
        ' Both tables are rebuilt from the returned result sets and keyed again.
        tblKPM = ds.Tables(0)
        tblKPM.PrimaryKey = {tblKPM.Columns("ma"), tblKPM.Columns("phong"), tblKPM.Columns("InstrumentID")}
        tblKPMD = ds.Tables(1)
        tblKPMD.PrimaryKey = {tblKPMD.Columns("ma"), tblKPMD.Columns("phong"), tblKPMD.Columns("InstrumentID"), tblKPMD.Columns("mahh")}
        ' The department RowEnter is replayed so the machine grid is reloaded and its flags show
        ' the deletion.
        If IsNothing(dtgmakk.CurrentCell) AndAlso dtgmakk.RowCount > 0 AndAlso dtgmakk.ColumnCount > 0 Then
            dtgmakk.CurrentCell = dtgmakk("mahis", 0)
            dtgmakk_RowEnter(dtgmakk, New DataGridViewCellEventArgs(0, 0))
        Else
            If Not IsNothing(dtgmakk.CurrentCell) Then
                dtgmakk_RowEnter(dtgmakk, New DataGridViewCellEventArgs(dtgmakk.CurrentCell.ColumnIndex, dtgmakk.CurrentCell.RowIndex))
            End If
        End If
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Room version of the settings check, using phong=1 and the current room's maphong. At most
    ''' one row comes back, and any row enables both items.
    ''' </summary>
    Private Sub cmsmaphong_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles cmsmaphong.Opening
        Dim dr As DataRow = GetCurrentRow(dtgmaphong, CInt(dtgmaphong.Tag))
        If IsNothing(dr) Then
            mnuXoaCaiDatPhong.Enabled = False
            mnuApPhongChoCacPhong.Enabled = False
            Return
        End If
        Dim tblDaCaiDat As DataTable = duLieuLamViec_.LayBangDL("" & _
            "Set Dateformat dmy" & vbLf & _
            "Select Top 1 1 From dmkhoaphongmaypttt b1(Nolock) Where b1.ma=" & dr("maphong").ToString & " And b1.phong=1" & vbLf & _
            "Union Select Top 1 1 From dmkhoaphongmaydichvupttt b1(Nolock) Where b1.ma=" & dr("maphong").ToString & " And b1.phong=1", "", False)
        mnuXoaCaiDatPhong.Enabled = Not IsNothing(tblDaCaiDat) AndAlso tblDaCaiDat.Rows.Count > 0
        mnuApPhongChoCacPhong.Enabled = Not IsNothing(tblDaCaiDat) AndAlso tblDaCaiDat.Rows.Count > 0
    End Sub

    ''' <summary>
    ''' Copies the current room's room-level machines and machine-service pairs to the rooms the
    ''' user picks, replacing the targets' existing room-level settings. The picker also shows each
    ''' room's makk and tenkk, so rooms of different departments can be told apart.
    ''' </summary>
    Private Sub mnuApPhongChoCacPhong_Click(sender As System.Object, e As System.EventArgs) Handles mnuApPhongChoCacPhong.Click
        Dim tbl As DataTable = Me.tblP.Copy()
        Dim dr As DataRow = GetCurrentRow(dtgmaphong, CInt(dtgmaphong.Tag))
        tbl.DefaultView.RowFilter = "maphong<>'" & dr("maphong").ToString & "'"
        With New CommonComponents.frmInputMultiSelect
            .MultiSelect.DropDownWidth = 650
            .MultiSelect.DataSource = tbl.DefaultView.ToTable
            .MultiSelect.ValueMember = "maphong"
            .MultiSelect.ExCodeMember = "maphong"
            .MultiSelect.CodeMember = "sophong"
            .MultiSelect.DisplayMember = "tenphong"
            .MultiSelect.DescriptionMember = "makk"
            .MultiSelect.DescriptionColumnWidth = 50
            .MultiSelect.ExtendedMember = "tenkk"
            .MultiSelect.ExtendedColumnWidth = 250
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' The selected codes are collapsed to a comma list with no spaces, for example
                ' "3,8", and used unquoted inside IN(...).
                Dim pelrimex As String = .MultiSelect.SelectedString.Replace(", ", ",")
                If pelrimex.Length > 0 Then
                    ' The first confirmation always runs. The second runs only when a target room
                    ' already has settings, because those settings will be deleted.
                    If MsgBox("Bạn chắc chắn muốn áp các cài đặt của phòng có mã <" & dr("maphong").ToString & "> sang cho các phòng có mã <" & .MultiSelect.SelectedString & "> không?", MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo, "Áp cấu hình phòng cho phòng", Nothing, 0) = MsgBoxResult.No Then
                        Exit Sub
                    End If
                    Dim tblDaCaiDat As DataTable = duLieuLamViec_.LayBangDL("" & _
                        "Set Dateformat dmy" & vbLf & _
                        "Select Top 1 1 From dmkhoaphongmaypttt b1(Nolock) Where b1.ma In(" & pelrimex & ") And b1.phong=1" & vbLf & _
                        "Union Select Top 1 1 From dmkhoaphongmaydichvupttt b1(Nolock) Where b1.ma In(" & pelrimex & ") And b1.phong=1", "", False)
                    If Not IsNothing(tblDaCaiDat) AndAlso tblDaCaiDat.Rows.Count > 0 Then
                        If MsgBox("Các phòng có mã <" & .MultiSelect.SelectedString & "> đã có phòng được cài đặt. Bạn chắc chắn muốn xóa hết cài đặt cũ đi để áp mới cài đặt của phòng có mã <" & dr("maphong").ToString & "> sang không?", MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo, "Áp cấu hình phòng cho phòng", Nothing, 0) = MsgBoxResult.No Then
                            Exit Sub
                        End If
                    End If
                    Cursor = Cursors.WaitCursor
                    ' Same delete-then-insert pattern as for departments, but with phong=1 and
                    ' target codes taken from dmphong. Only rows that match the target codes are
                    ' inserted.
                    Dim ds As DataSet = duLieuLamViec_.LayDataset("" & _
                        "Set Dateformat dmy" & vbLf & _
                        "Delete b1 From dmkhoaphongmaypttt b1(Nolock) Where b1.ma In(" & pelrimex & ") And b1.phong=1" & vbLf & _
                        vbLf & _
                        "Insert Into dmkhoaphongmaypttt(ma,phong,InstrumentID) Select b1.ma,b1.phong,b2.InstrumentID From" & vbLf & _
                        "(Select b1.maphong ma,Convert(Bit,1)phong From dmphong b1(Nolock) Where b1.maphong In(" & pelrimex & "))b1," & vbLf & _
                        "(Select Distinct b1.InstrumentID From dmkhoaphongmaypttt b1(Nolock) Where b1.ma=" & dr("maphong").ToString & " And b1.phong=1)b2" & vbLf & _
                        vbLf & _
                        "Delete b1 From dmkhoaphongmaydichvupttt b1(Nolock) Where b1.ma In(" & pelrimex & ") And b1.phong=1" & vbLf & _
                        vbLf & _
                        "Insert Into dmkhoaphongmaydichvupttt(ma,phong,InstrumentID,mahh) Select b1.ma,b1.phong,b2.InstrumentID,b2.mahh From" & vbLf & _
                        "(Select b1.maphong ma,Convert(Bit,1)phong From dmphong b1(Nolock) Where b1.maphong In(" & pelrimex & "))b1," & vbLf & _
                        "(Select Distinct b1.InstrumentID,b1.mahh From dmkhoaphongmaydichvupttt b1(Nolock) Where b1.ma=" & dr("maphong").ToString & " And b1.phong=1)b2" & vbLf & _
                        vbLf & _
                        "Select b1.ma,b1.phong,b1.InstrumentID" & vbLf & _
                        "From dmkhoaphongmaypttt b1(Nolock)" & vbLf & _
                        vbLf & _
                        "Select b1.ma,b1.phong,b1.InstrumentID,b1.mahh" & vbLf & _
                        "From dmkhoaphongmaydichvupttt b1(Nolock)", "")
                    ' Both record tables are reloaded from the two closing selects and keyed
                    ' again.
                    tblKPM = ds.Tables(0)
                    tblKPM.PrimaryKey = {tblKPM.Columns("ma"), tblKPM.Columns("phong"), tblKPM.Columns("InstrumentID")}
                    tblKPMD = ds.Tables(1)
                    tblKPMD.PrimaryKey = {tblKPMD.Columns("ma"), tblKPMD.Columns("phong"), tblKPMD.Columns("InstrumentID"), tblKPMD.Columns("mahh")}
                    Cursor = Cursors.Default
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Deletes all room-level settings of the current room after four Yes answers, then replays the
    ''' room RowEnter.
    ''' </summary>
    Private Sub mnuXoaCaiDatPhong_Click(sender As System.Object, e As System.EventArgs) Handles mnuXoaCaiDatPhong.Click
        Dim i As Integer = 0
        Dim dr As DataRow = GetCurrentRow(dtgmaphong, CInt(dtgmaphong.Tag))
        ' i counts the Yes answers from 0 and the loop stops after the fourth. Any No leaves
        ' without deleting.
        Do
            If MsgBox("Bạn chắc chắn muốn xóa hết cài đặt của phòng có mã <" & dr("maphong").ToString & "> không?", MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo, "Xóa", Nothing, 0) = MsgBoxResult.No Then
                Exit Sub
            End If
            i += 1
        Loop Until i > 3
        Cursor = Cursors.WaitCursor
        ' Both deletes are limited to phong=1 and this room's code. Department-level rows are not
        ' touched.
        Dim ds As DataSet = duLieuLamViec_.LayDataset("" & _
           "Set Dateformat dmy" & vbLf & _
           "Delete b1 From dmkhoaphongmaypttt b1(Nolock) Where b1.ma=" & dr("maphong").ToString & " And b1.phong=1" & vbLf & _
           vbLf & _
           "Delete b1 From dmkhoaphongmaydichvupttt b1(Nolock) Where b1.ma=" & dr("maphong").ToString & " And b1.phong=1" & vbLf & _
           vbLf & _
           "Select b1.ma,b1.phong,b1.InstrumentID" & vbLf & _
           "From dmkhoaphongmaypttt b1(Nolock)" & vbLf & _
           vbLf & _
           "Select b1.ma,b1.phong,b1.InstrumentID,b1.mahh" & vbLf & _
           "From dmkhoaphongmaydichvupttt b1(Nolock)", "")
        ' Both tables are rebuilt from the reloaded result sets and keyed again.
        tblKPM = ds.Tables(0)
        tblKPM.PrimaryKey = {tblKPM.Columns("ma"), tblKPM.Columns("phong"), tblKPM.Columns("InstrumentID")}
        tblKPMD = ds.Tables(1)
        tblKPMD.PrimaryKey = {tblKPMD.Columns("ma"), tblKPMD.Columns("phong"), tblKPMD.Columns("InstrumentID"), tblKPMD.Columns("mahh")}
        ' Replaying the room RowEnter recomputes the machine flags and then the service flags.
        If IsNothing(dtgmaphong.CurrentCell) AndAlso dtgmaphong.RowCount > 0 AndAlso dtgmaphong.ColumnCount > 0 Then
            dtgmaphong.CurrentCell = dtgmaphong("sophong", 0)
            dtgmaphong_RowEnter(dtgmaphong, New DataGridViewCellEventArgs(0, 0))
        Else
            If Not IsNothing(dtgmaphong.CurrentCell) Then
                dtgmaphong_RowEnter(dtgmaphong, New DataGridViewCellEventArgs(dtgmaphong.CurrentCell.ColumnIndex, dtgmaphong.CurrentCell.RowIndex))
            End If
        End If
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Enables the machine delete and copy items only when the current machine has at least one
    ''' service record under the current owner. Only the service table is queried, so a machine
    ''' record with no services leaves both items disabled.
    ''' </summary>
    Private Sub cmsinstrumentid_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles cmsinstrumentid.Opening
        Dim patientid As String = ""
        Dim isPrimary As Boolean = (tabKhoaPhong.SelectedIndex <> 0), drK As DataRow = Nothing
        If isPrimary Then
            drK = GetCurrentRow(dtgmaphong, CInt(dtgmaphong.Tag))
            If Not IsNothing(drK) Then
                patientid = drK("maphong").ToString
            End If
        Else
            drK = GetCurrentRow(dtgmakk, CInt(dtgmakk.Tag))
            If Not IsNothing(drK) Then
                patientid = drK("makk").ToString
            End If
        End If
        Dim drM As DataRow = GetCurrentRow(dtginstrumentid, CInt(dtginstrumentid.Tag))
        ' CShort(isPrimary And 1) turns the flag into the phong literal. True is -1 in Visual
        ' Basic, so -1 And 1 gives 1, while False And 1 gives 0.
        Dim tblDaCaiDat As DataTable = duLieuLamViec_.LayBangDL("" & _
            "Set Dateformat dmy" & vbLf & _
            "Select Top 1 1 From dmkhoaphongmaydichvupttt b1(Nolock) Where b1.ma=" & patientid & " And b1.phong=" & CShort(isPrimary And 1).ToString & " And b1.instrumentid=N'" & drM("instrumentid").ToString.Replace("'", "''") & "'", "", False)
        mnuXoaCaiDatMay.Enabled = Not IsNothing(tblDaCaiDat) AndAlso tblDaCaiDat.Rows.Count > 0
        mnuApMayChoCacMay.Enabled = Not IsNothing(tblDaCaiDat) AndAlso tblDaCaiDat.Rows.Count > 0
    End Sub

    ''' <summary>
    ''' Copies the current machine's service list under the current owner to the machines the user
    ''' picks, after deleting those machines' own service lists under that owner. The machine
    ''' records in tblKPM are not changed, and only tblKPMD is reloaded.
    ''' </summary>
    Private Sub mnuApMayChoCacMay_Click(sender As System.Object, e As System.EventArgs) Handles mnuApMayChoCacMay.Click
        Dim tbl As DataTable = Me.tblM.Copy()
        Dim dr As DataRow = GetCurrentRow(dtginstrumentid, CInt(dtginstrumentid.Tag))
        ' The picker offers the other machines of the loaded list, which means the department of
        ' the current department or room.
        tbl.DefaultView.RowFilter = "instrumentid<>'" & dr("instrumentid").ToString & "'"
        With New CommonComponents.frmInputMultiSelect
            .MultiSelect.DropDownWidth = 800
            .MultiSelect.DataSource = tbl.DefaultView.ToTable
            .MultiSelect.ValueMember = "InstrumentID"
            .MultiSelect.ExCodeMember = "InstrumentID"
            .MultiSelect.ExCodeColumnWidth = 200
            .MultiSelect.CodeMember = "mamay"
            .MultiSelect.CodeColumnWidth = 200
            .MultiSelect.DisplayMember = "InsName"
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Each selected InstrumentID has its quotes doubled, and the values are joined
                ' with the ',N' separator inside N'...'. For example, values A and B give
                ' N'A',N'B'.
                Dim pelrimex As String = String.Format("N'{0}'", StrJoin(.MultiSelect.SelectedValue.Select(Function(v As Object) v.ToString().Replace("'", "''")).ToArray, "',N'", "", ""))
                If pelrimex.Length > 0 Then
                    If MsgBox("Bạn chắc chắn muốn áp các cài đặt của máy có mã <" & dr("instrumentid").ToString & "> sang cho các máy có mã <" & .MultiSelect.SelectedString & "> không?", MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo, "Áp cấu hình máy cho máy", Nothing, 0) = MsgBoxResult.No Then
                        Exit Sub
                    End If
                    ' The owner code and phong flag are resolved here, after the first
                    ' confirmation, in the same way as in the other handlers.
                    Dim patientid As String = ""
                    Dim isPrimary As Boolean = (tabKhoaPhong.SelectedIndex <> 0), drK As DataRow = Nothing
                    If isPrimary Then
                        drK = GetCurrentRow(dtgmaphong, CInt(dtgmaphong.Tag))
                        If Not IsNothing(drK) Then
                            patientid = drK("maphong").ToString
                        End If
                    Else
                        drK = GetCurrentRow(dtgmakk, CInt(dtgmakk.Tag))
                        If Not IsNothing(drK) Then
                            patientid = drK("makk").ToString
                        End If
                    End If
                    ' Asks whether any target machine already has services under this owner and
                    ' phong. If so, a second confirmation is shown before the delete.
                    Dim tblDaCaiDat As DataTable = duLieuLamViec_.LayBangDL("" & _
                        "Set Dateformat dmy" & vbLf & _
                        "Select Top 1 1 From dmkhoaphongmaydichvupttt b1(Nolock)" & _
                        " Where b1.ma=" & patientid & " And b1.phong=" & CShort(isPrimary And 1).ToString & " And b1.instrumentid In(" & pelrimex & ")", "", False)
                    If Not IsNothing(tblDaCaiDat) AndAlso tblDaCaiDat.Rows.Count > 0 Then
                        If MsgBox("Các máy có mã <" & .MultiSelect.SelectedString & "> đã có máy được cài đặt. Bạn chắc chắn muốn xóa hết cài đặt cũ đi để áp mới cài đặt của máy có mã <" & dr("instrumentid").ToString & "> sang không?", MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo, "Áp cấu hình máy cho máy", Nothing, 0) = MsgBoxResult.No Then
                            Exit Sub
                        End If
                    End If
                    Cursor = Cursors.WaitCursor
                    ' The batch deletes the targets' rows for this owner, then inserts every
                    ' target that exists in dmmaycls combined with each distinct (ma, phong, mahh)
                    ' of the source machine. For example, 2 targets and 4 source services insert 8
                    ' rows.
                    Dim ds As DataSet = duLieuLamViec_.LayDataset("" & _
                       "Set Dateformat dmy" & vbLf & _
                       "Delete b1 From dmkhoaphongmaydichvupttt b1(Nolock)" & _
                                " Where b1.ma=" & patientid & " And b1.phong=" & CShort(isPrimary And 1).ToString & " And b1.instrumentid In(" & pelrimex & ")" & vbLf & _
                       vbLf & _
                       "Insert Into dmkhoaphongmaydichvupttt(ma,phong,InstrumentID,mahh) Select b2.ma,b2.phong,b1.InstrumentID,b2.mahh From" & vbLf & _
                       "(Select b1.InstrumentID From dmmaycls b1(Nolock) Where b1.InstrumentID In(" & pelrimex & "))b1," & vbLf & _
                       "(Select Distinct b1.ma,b1.phong,b1.mahh From dmkhoaphongmaydichvupttt b1(Nolock)" & _
                                        " Where b1.ma=" & patientid & " And b1.phong=" & CShort(isPrimary And 1).ToString & " And b1.instrumentid=N'" & dr("instrumentid").ToString.Replace("'", "''") & "')b2" & vbLf & _
                       vbLf & _
                       "Select b1.ma,b1.phong,b1.InstrumentID,b1.mahh" & vbLf & _
                       "From dmkhoaphongmaydichvupttt b1(Nolock)", "")
                    ' Only one select follows the delete and insert, so the service records are
                    ' rebuilt from Tables(0).
                    tblKPMD = ds.Tables(0)
                    tblKPMD.PrimaryKey = {tblKPMD.Columns("ma"), tblKPMD.Columns("phong"), tblKPMD.Columns("InstrumentID"), tblKPMD.Columns("mahh")}
                    Cursor = Cursors.Default
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Deletes every service record of the current machine under the current owner after four Yes
    ''' answers. The machine's own record in tblKPM stays.
    ''' </summary>
    Private Sub mnuXoaCaiDatMay_Click(sender As System.Object, e As System.EventArgs) Handles mnuXoaCaiDatMay.Click
        Dim i As Integer = 0
        Dim dr As DataRow = GetCurrentRow(dtginstrumentid, CInt(dtginstrumentid.Tag)), patientid As String, drK As DataRow, isPrimary As Boolean
        ' i goes from 0 to 4, so the question is asked four times, and any No leaves.
        Do
            If MsgBox("Bạn chắc chắn muốn xóa hết cài đặt của máy có mã <" & dr("instrumentid").ToString & "> không?", MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo, "Xóa", Nothing, 0) = MsgBoxResult.No Then
                Exit Sub
            End If
            i += 1
        Loop Until i > 3
        Cursor = Cursors.WaitCursor
        patientid = ""
        drK = Nothing
        isPrimary = (tabKhoaPhong.SelectedIndex <> 0)
        If isPrimary Then
            drK = GetCurrentRow(dtgmaphong, CInt(dtgmaphong.Tag))
            If Not IsNothing(drK) Then
                patientid = drK("maphong").ToString
            End If
        Else
            drK = GetCurrentRow(dtgmakk, CInt(dtgmakk.Tag))
            If Not IsNothing(drK) Then
                patientid = drK("makk").ToString
            End If
        End If
        ' The delete is limited to owner code, phong flag and this InstrumentID, and the select
        ' then reloads the whole service-record table.
        Dim ds As DataSet = duLieuLamViec_.LayDataset("" & _
           "Set Dateformat dmy" & vbLf & _
           "Delete b1 From dmkhoaphongmaydichvupttt b1(Nolock) Where b1.ma=" & patientid & " And b1.phong=" & CShort(isPrimary And 1).ToString & " And b1.instrumentid=N'" & dr("instrumentid").ToString.Replace("'", "''") & "'" & vbLf & _
           vbLf & _
           "Select b1.ma,b1.phong,b1.InstrumentID,b1.mahh" & vbLf & _
           "From dmkhoaphongmaydichvupttt b1(Nolock)", "")
        tblKPMD = ds.Tables(0)
        tblKPMD.PrimaryKey = {tblKPMD.Columns("ma"), tblKPMD.Columns("phong"), tblKPMD.Columns("InstrumentID"), tblKPMD.Columns("mahh")}
        ' The machine RowEnter is replayed so every service of this machine shows as unchecked.
        If IsNothing(dtginstrumentid.CurrentCell) AndAlso dtginstrumentid.RowCount > 0 AndAlso dtginstrumentid.ColumnCount > 0 Then
            dtginstrumentid.CurrentCell = dtginstrumentid("mamay", 0)
            dtginstrumentid_RowEnter(dtginstrumentid, New DataGridViewCellEventArgs(0, 0))
        Else
            If Not IsNothing(dtginstrumentid.CurrentCell) Then
                dtginstrumentid_RowEnter(dtginstrumentid, New DataGridViewCellEventArgs(dtginstrumentid.CurrentCell.ColumnIndex, dtginstrumentid.CurrentCell.RowIndex))
            End If
        End If
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Saves a service check in two passes, like the machine grid: the first pass commits the dirty
    ''' cell, and the second adds or removes the record in tblKPMD. The checked value is reverted if
    ''' no owner or no machine is current, so a tick never appears without a saved record.
    ''' </summary>
    Private Sub dtgmahh_CurrentCellDirtyStateChanged(sender As System.Object, e As System.EventArgs) Handles dtgmahh.CurrentCellDirtyStateChanged
        If dtgmahh.IsCurrentCellDirty = False Then
            Cursor = Cursors.WaitCursor
            Dim dr As DataRow, patientid As String = ""
            Dim isPrimary As Boolean = (tabKhoaPhong.SelectedIndex <> 0), drK As DataRow = Nothing
            ' The current service row comes from the index that dtgmahh_RowEnter stored in Tag.
            Dim drd As DataRow = GetCurrentRow(dtgmahh, CInt(dtgmahh.Tag))
            If isPrimary Then
                drK = GetCurrentRow(dtgmaphong, CInt(dtgmaphong.Tag))
                If Not IsNothing(drK) Then
                    patientid = drK("maphong").ToString
                Else
                    MsgBox("Mời bạn vui lòng xác định phòng thực hiện để chọn dịch vụ làm theo phòng", MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)
                    Cursor = Cursors.Default
                    ' RejectChanges undoes the committed chon value, because the row was last
                    ' accepted before the edit. RefreshEdit then redraws the cell with the old
                    ' value.
                    drd.RejectChanges()
                    dtgmahh.RefreshEdit()
                    Exit Sub
                End If
            Else
                drK = GetCurrentRow(dtgmakk, CInt(dtgmakk.Tag))
                If Not IsNothing(drK) Then
                    patientid = drK("makk").ToString
                Else
                    MsgBox("Mời bạn vui lòng xác định khoa thực hiện để chọn dịch vụ làm theo khoa", MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)
                    Cursor = Cursors.Default
                    drd.RejectChanges()
                    dtgmahh.RefreshEdit()
                    Exit Sub
                End If
            End If
            Dim drm As DataRow = GetCurrentRow(dtginstrumentid, CInt(dtginstrumentid.Tag))
            If IsNothing(drm) Then
                ' The same revert is done when no machine is current, because the record key needs
                ' an InstrumentID.
                MsgBox("Mời bạn vui lòng xác định máy thực hiện để chọn dịch vụ làm theo máy", MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)
                Cursor = Cursors.Default
                drd.RejectChanges()
                dtgmahh.RefreshEdit()
            Else
                ' Accepting the service row keeps the flag from being counted as an edit of tblD.
                drd.AcceptChanges()
                dr = tblKPMD.Rows.Find({patientid, isPrimary, drm("instrumentid"), drd("mahh")})
                ' A checked service with no record gets one. Otherwise any record found for the
                ' key is deleted.
                If CBool(drd("chon")) AndAlso (IsNothing(dr)) Then
                    tblKPMD.Rows.Add({patientid, isPrimary, drm("instrumentid"), drd("mahh")})
                ElseIf Not IsNothing(dr) Then
                    dr.Delete()
                End If
                ' Pending rows go to CNDLServer with the table's select statement, and are then
                ' accepted locally so they are not sent twice.
                If Not IsNothing(tblKPMD.GetChanges()) Then
                    duLieuLamViec_.CNDLServer(tblKPMD, "Select * From dmkhoaphongmaydichvupttt", "")
                    tblKPMD.AcceptChanges()
                End If
                ' The header checkbox of the service grid is recomputed from the visible rows
                ' after the change.
                Dim drs() As DataRow = (From rv As DataRowView In CType(dtgmahh.DataSource, DataTable).DefaultView Where CBool(rv("chon")) Select rv.Row).ToArray
                If (drs.Length = dtgmahh.RowCount) Then
                    CType(dtgmahh.Controls(dtgmahh.Name.Replace("dtg", "chk")), CheckBox).CheckState = CheckState.Checked
                Else
                    If (drs.Length > 0) Then
                        CType(dtgmahh.Controls(dtgmahh.Name.Replace("dtg", "chk")), CheckBox).CheckState = CheckState.Indeterminate
                    Else
                        CType(dtgmahh.Controls(dtgmahh.Name.Replace("dtg", "chk")), CheckBox).CheckState = CheckState.Unchecked
                    End If
                End If
                Cursor = Cursors.Default
            End If
        Else
            dtgmahh.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' Checks or unchecks every visible machine at once and saves the matching tblKPM records in
    ''' one batch. It acts only when the checkbox itself has focus. The RowEnter and dirty-state
    ''' handlers set its CheckState in code, and this condition keeps those changes from saving
    ''' anything.
    ''' </summary>
    Private Sub chkinstrumentid_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkinstrumentid.CheckedChanged
        Dim tbl As DataTable = CType(CType(chkinstrumentid.Parent, DataGridView).DataSource, DataTable)
        If Me.ActiveControl Is chkinstrumentid AndAlso Not IsNothing(tbl) Then
            ' An Indeterminate state has no single value to apply, so it is ignored.
            If chkinstrumentid.CheckState = CheckState.Indeterminate Then
                Exit Sub
            End If
            Cursor = Cursors.WaitCursor
            Dim dr As DataRow, patientid As String = ""
            Dim isPrimary As Boolean = (tabKhoaPhong.SelectedIndex <> 0), drK As DataRow = Nothing
            If isPrimary Then
                drK = GetCurrentRow(dtgmaphong, CInt(dtgmaphong.Tag))
                If Not IsNothing(drK) Then
                    patientid = drK("maphong").ToString
                End If
            Else
                drK = GetCurrentRow(dtgmakk, CInt(dtgmakk.Tag))
                If Not IsNothing(drK) Then
                    patientid = drK("makk").ToString
                End If
            End If
            ' Walks the DefaultView, so only rows left by a search filter are changed. For
            ' example, with a filter showing 3 of 10 machines, only those 3 get records added or
            ' removed.
            For Each drv As DataRowView In tbl.DefaultView()
                drv("chon") = chkinstrumentid.Checked
                ' The row is accepted after setting the flag, so tblM keeps no pending changes.
                drv.Row.AcceptChanges()
                dr = tblKPM.Rows.Find({patientid, isPrimary, drv("instrumentid")})
                ' A record is added only when the machine is checked and has none, and deleted
                ' only when it is unchecked and has one. Rows already in the right state are left
                ' alone.
                If CBool(drv("chon")) AndAlso (IsNothing(dr)) Then
                    tblKPM.Rows.Add({patientid, isPrimary, drv("instrumentid")})
                ElseIf Not CBool(drv("chon")) AndAlso Not IsNothing(dr) Then
                    dr.Delete()
                End If
            Next
            ' All added and deleted rows from the loop reach the server in a single CNDLServer
            ' call.
            If Not IsNothing(tblKPM.GetChanges()) Then
                duLieuLamViec_.CNDLServer(tblKPM, "Select * From dmkhoaphongmaypttt", "")
                tblKPM.AcceptChanges()
            End If
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Checks or unchecks every visible service for the current machine under the current owner and
    ''' saves the records in one batch. As with the machine header, it acts only when the user
    ''' operates the checkbox directly.
    ''' </summary>
    Private Sub chkmahh_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkmahh.CheckedChanged
        Dim tbl As DataTable = CType(CType(chkmahh.Parent, DataGridView).DataSource, DataTable)
        If Me.ActiveControl Is chkmahh AndAlso Not IsNothing(tbl) Then
            If chkmahh.CheckState = CheckState.Indeterminate Then
                Exit Sub
            End If
            Cursor = Cursors.WaitCursor
            Dim dr As DataRow, patientid As String = ""
            Dim isPrimary As Boolean = (tabKhoaPhong.SelectedIndex <> 0), drK As DataRow = Nothing
            If isPrimary Then
                drK = GetCurrentRow(dtgmaphong, CInt(dtgmaphong.Tag))
                If Not IsNothing(drK) Then
                    patientid = drK("maphong").ToString
                End If
            Else
                drK = GetCurrentRow(dtgmakk, CInt(dtgmakk.Tag))
                If Not IsNothing(drK) Then
                    patientid = drK("makk").ToString
                End If
            End If
            ' A machine is required because it is part of each key. Without one the handler stops
            ' before changing any flag.
            Dim drm As DataRow = GetCurrentRow(dtginstrumentid, CInt(dtginstrumentid.Tag))
            If IsNothing(drm) Then
                MsgBox("Mời bạn vui lòng xác định máy thực hiện để chọn dịch vụ làm theo máy", MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)
                Cursor = Cursors.Default
                Exit Sub
            End If
            ' Only services visible through the current filter are set and saved.
            For Each drv As DataRowView In tbl.DefaultView()
                drv("chon") = chkmahh.Checked
                drv.Row.AcceptChanges()
                ' Key order is (owner, phong, InstrumentID of the current machine, mahh).
                dr = tblKPMD.Rows.Find({patientid, isPrimary, drm("instrumentid"), drv("mahh")})
                If CBool(drv("chon")) AndAlso (IsNothing(dr)) Then
                    tblKPMD.Rows.Add({patientid, isPrimary, drm("instrumentid"), drv("mahh")})
                ElseIf Not CBool(drv("chon")) AndAlso Not IsNothing(dr) Then
                    dr.Delete()
                End If
            Next
            ' One batch saves every add and delete from the loop, then accepts them locally.
            If Not IsNothing(tblKPMD.GetChanges()) Then
                duLieuLamViec_.CNDLServer(tblKPMD, "Select * From dmkhoaphongmaydichvupttt", "")
                tblKPMD.AcceptChanges()
            End If
            Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Runs after a search in any of the four boxes. It splits the text on '/', collects the key
    ''' values of rows that match any of the keywords, and filters that grid's table to those keys.
    ''' It also keeps one highlight manager per keyword on the grid.
    ''' </summary>
    Private Sub _SearchingEnd(sender As Object, e As EventArgs) Handles txtmahh.SearchingEnd, txtmakk.SearchingEnd, txtinstrumentid.SearchingEnd, txtmaphong.SearchingEnd
        Dim i As Integer = Array.IndexOf(_txt, sender)
        ' Tách chuỗi từ khóa tìm nhiều từ khóa
        Dim strS() As String = CType(CType(sender, SearchBox).Text, String).Split(New String() {"/"}, StringSplitOptions.RemoveEmptyEntries).Select(Function(s As String) s.Trim).ToArray
        ' A slot that has never been searched starts with an empty array, so UBound is -1 and the
        ' cleanup loop below does not run.
        If IsNothing(_hltManager(i)) Then
            _hltManager(i) = {}
        End If
        ' Managers beyond the new keyword count are detached from the grid. For example, going
        ' from 3 keywords to 1 detaches indices 1 and 2.
        For blah As Integer = strS.Length To UBound(_hltManager(i))
            _hltManager(i)(blah).DataGridView = Nothing
            _hltManager(i)(blah) = Nothing
        Next
        ' The row is resized to the keyword count. With no keywords, UBound(strS) is -1 and the
        ' row becomes empty.
        ReDim Preserve _hltManager(i)(UBound(strS))
        ' Lưu trũ dữ liệu gốc để tìm kiếm liên quan
        If _srcManager(i) Is Nothing Then
            ' Each search manager is created once per slot, with word splitting off and all terms
            ' required to match.
            _srcManager(i) = New SearchManager
            _srcManager(i).DataSource = _bakSrc(i)
            _srcManager(i).SplitWordSearchEnabled = False
            _srcManager(i).TargetSearchColumns = _TargetSearch(i)
            _srcManager(i).ResultMatchOptions = SearchManager.SearchMatchOptions.All
        End If
        ' The source is reassigned on every search because slot 2 gets a new machine table on each
        ' department or room change.
        _srcManager(i).DataSource = _bakSrc(i)
        Dim pelrimex As String = "", drs() As DataRow = Nothing
        For Each ss As String In strS
            ' Lấy dữ liệu tìm kiếm được
            drs = _srcManager(i).DoSearching(ss)
            For Each dr As DataRow In drs
                ' Rows with an empty key value are skipped, since they cannot appear in the IN
                ' list.
                If dr(_SearchColumns(i)).ToString.Length = 0 Then
                    Continue For
                End If
                If Not String.Format(",{0},", pelrimex).Contains(String.Format(",{0},", dr(_SearchColumns(i)).ToString)) Then
                    pelrimex &= If(pelrimex.Length > 0, String.Format(",'{0}'", dr(_SearchColumns(i)).ToString), String.Format("'{0}'", dr(_SearchColumns(i)).ToString))
                End If
            Next
            '' Thiết lập highlight
            Dim t As Integer = Array.IndexOf(strS, ss)
            ' The highlight manager for this keyword position is created on first use and reused
            ' after that. Only its text changes between searches.
            If IsNothing(_hltManager(i)(t)) Then
                _hltManager(i)(t) = New HighlightManager
                _hltManager(i)(t).DataGridView = _dtg(i)
                _hltManager(i)(t).SplitWordSearchEnabled = False
                _hltManager(i)(t).TargetHightlightColumns = _TargetSearch(i)
            End If
            _hltManager(i)(t).Text = ss
        Next
        ' Lọc dữ liệu trên grid
        If pelrimex.Length > 0 Then
            ' Filtering the table's DefaultView changes the grid, because a grid bound to a
            ' DataTable shows its DefaultView. For example, the filter can be mahh In ('A1','B2').
            _bakSrc(i).DefaultView.RowFilter = String.Format("{0} In ({1})", _SearchColumns(i), pelrimex)
        Else
            ' With no keywords, or no keyed matches, the filter is cleared and every row shows
            ' again.
            _bakSrc(i).DefaultView.RowFilter = ""
        End If
        ' Thông báo cho grid vẽ lại
        _dtg(i).Invalidate()
    End Sub

    ''' <summary>
    ''' Opens the channel form for all machines, then replays the RowEnter of the active tab. On the
    ''' department tab this always reloads tblM, so the sokenh counts are refreshed. On the room tab
    ''' the reload happens only under the condition in dtgmaphong_RowEnter.
    ''' </summary>
    Private Sub btnKenh_Click(sender As System.Object, e As System.EventArgs) Handles btnKenh.Click
        With New frmKenhMay(makk, "")
            .WindowState = FormWindowState.Maximized
            .ShowDialog()
            .Dispose()
            ' The cases use the same SelectedIndex-to-TabIndex comparison as
            ' tabKhoaPhong_SelectedIndexChanged.
            Select Case tabKhoaPhong.SelectedIndex
                Case tapKhoa.TabIndex
                    If IsNothing(dtgmakk.CurrentCell) AndAlso dtgmakk.RowCount > 0 AndAlso dtgmakk.ColumnCount > 0 Then
                        dtgmakk.CurrentCell = dtgmakk("mahis", 0)
                        dtgmakk_RowEnter(dtgmakk, New DataGridViewCellEventArgs(0, 0))
                    Else
                        If Not IsNothing(dtgmakk.CurrentCell) Then
                            dtgmakk_RowEnter(dtgmakk, New DataGridViewCellEventArgs(dtgmakk.CurrentCell.ColumnIndex, dtgmakk.CurrentCell.RowIndex))
                        End If
                    End If
                Case tapPhong.TabIndex
                    If IsNothing(dtgmaphong.CurrentCell) AndAlso dtgmaphong.RowCount > 0 AndAlso dtgmaphong.ColumnCount > 0 Then
                        dtgmaphong.CurrentCell = dtgmaphong("sophong", 0)
                        dtgmaphong_RowEnter(dtgmaphong, New DataGridViewCellEventArgs(0, 0))
                    Else
                        If Not IsNothing(dtgmaphong.CurrentCell) Then
                            dtgmaphong_RowEnter(dtgmaphong, New DataGridViewCellEventArgs(dtgmaphong.CurrentCell.ColumnIndex, dtgmaphong.CurrentCell.RowIndex))
                        End If
                    End If
            End Select
        End With
    End Sub
    ''' <summary>
    ''' Escape reaches this handler as well, through ProcessCmdKey.
    ''' </summary>
    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class

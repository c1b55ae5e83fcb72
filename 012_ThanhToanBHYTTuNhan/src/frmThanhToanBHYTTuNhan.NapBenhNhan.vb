' Loads a patient's cost data into the form, saves the edited cost rows, and routes keyboard
' shortcuts. NapBenhNhan (also reached by setting MaKCB) fetches all data through DoGetData and
' puts the form in edit mode. Luu reloads the patient status, runs the status, total, integrity
' and validation checks in order, then saves a filtered copy of the cost table. Both methods set
' the wait cursor and _flgIgnore only when they are not already set, so nested calls leave the
' outer caller's state intact. Keys pass from ProcessCmdKey to DoProcessCmdKey, which tries the
' header control, grid handlers, button shortcuts and numeric entry before the base form.
Imports System.ComponentModel

Imports LrSystemCore
Imports LrSystemCore.ModPrirenorSys
Imports LrSystemCore.ModKeyEvent
Imports LrSystemCore.ModDiChuyenConTro
Imports LrHelperCore
Imports LrHelperCore.ModGeneral
Imports DanhSachBN.ModDanhSach

Partial Public Class frmThanhToanBHYTTuNhan
    Inherits System.Windows.Forms.Form

#Region "Khai báo"
#End Region

#Region "Khai báo thuộc tính"
    ''' <summary>
    ''' The setter is Protected Friend, so outside code can only read the mode; this file changes it
    ''' through SetAccessFlag after a load.
    ''' </summary>
    Public Property AccessFlag() As AccessFlags
        Get
            Return _AccessFlag
        End Get
        Protected Friend Set(ByVal value As AccessFlags)
            _AccessFlag = value
        End Set
    End Property

    ''' <summary>
    ''' Every call returns the shared working connection from ModConnectData rather than a per-form
    ''' instance.
    ''' </summary>
    Public ReadOnly Property DB() As LrSystemCore.ConnectData
        Get
            Return LrSystemCore.ModConnectData.duLieuLamViec_
        End Get
    End Property

    Public ReadOnly Property IsViewMode() As Boolean
        Get
            Return _AccessFlag = AccessFlags.ViewMode
        End Get
    End Property

    ''' <summary>
    ''' Hidden from the designer and not serialized, so no designer-stored value starts a load;
    ''' setting it at run time calls NapBenhNhan.
    ''' </summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property MaKCB() As String
        Get
            Return Me._MaKCB
        End Get
        Set(ByVal value As String)
            ' In design mode the assignment is dropped, so no data access happens inside the
            ' designer.
            If Me.DesignMode Then Return
            Me.NapBenhNhan(value)
        End Set
    End Property

    Public ReadOnly Property StInfo() As TrangThaiBN
        Get
            Return uctHanhChinh.StInfo
        End Get
    End Property

    Public ReadOnly Property QuyenCS() As String
        Get
            Return LrSystemCore.Quyens.CsThanhToanBHYTTuNhan
        End Get
    End Property

    ''' <summary>
    ''' Combines the form name and MaKCB through StrJoin with "~", "{" and "}", giving a key that
    ''' differs per loaded record.
    ''' </summary>
    Public ReadOnly Property KeyLuuVet() As String
        Get
            Return LrSystemCore.ModPrirenorSys.StrJoin(New String() _
                                        {Me.Name, MaKCB}, "~", "{", "}")
        End Get
    End Property
#End Region

#Region "Khai báo uỷ quyền"
    ''' <summary>
    ''' Reads the table back from dtgChiPhi but binds new data through grgChiPhi; dtgChiPhi's layout
    ''' is suspended while rebinding so it lays out once.
    ''' </summary>
    Private Property SrcChiPhi() As DataTable
        Get
            Return dtgChiPhi.DataSource
        End Get
        Set(ByVal value As DataTable)
            dtgChiPhi.SuspendLayout()
            grgChiPhi.DataSource = value
            dtgChiPhi.ResumeLayout()
        End Set
    End Property
    Private ReadOnly Property DefaultView() As DataView
        Get
            ' Nothing when no table is bound, so callers must check before using the view.
            Return If(SrcChiPhi Is Nothing, Nothing, SrcChiPhi.DefaultView)
        End Get
    End Property

#End Region

#Region "Khai báo hằng số, biến, enum"
    Protected ReadOnly Property CfgSection() As String
        Get
            Return "FrmThanhToanBHYTTuNhan"
        End Get
    End Property

    ''' <summary>
    ''' Forwards every command key to the overridable DoProcessCmdKey so derived forms can change
    ''' the routing.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, _
                                                             ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Return DoProcessCmdKey(msg, keyData)
    End Function
#End Region


    ''' <summary>
    ''' Returns True only when DoGetData leaves msg empty; on failure the error is shown here, and
    ''' the form is set to edit mode in both cases.
    ''' </summary>
    Public Function NapBenhNhan(ByVal maKCBNap As String) As Boolean
        ' The cursor and _flgIgnore are changed only if not already set, so a caller that set them
        ' keeps the job of restoring them.
        Dim b As Boolean = ModPrirenorSys.IsWaitCursor()
        If Not b Then ModPrirenorSys.SetCursor(Cursors.WaitCursor)

        Dim msg As String = ""
        Dim b1 As Boolean = _flgIgnore
        If Not b1 Then _flgIgnore = True

        DoGetData(maKCBNap, frmThanhToanBHYTTuNhan.Datas.TatCa, True, msg)
        If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
        End If

        If Not b1 Then _flgIgnore = False
        Me.SetAccessFlag(AccessFlags.EditMode)

        If Not b Then ModPrirenorSys.SetCursor(Nothing)
        ' The cursor is restored before the error message is shown, so the message does not appear
        ' under a wait cursor.
        If Not ModPrirenorSys.IsNullOrEmpty(msg) Then Me.ErrorMessage(msg, "", True, True)
        Return ModPrirenorSys.IsNullOrEmpty(msg)
    End Function

    ''' <summary>
    ''' Reloads every data group, the same call the Ctrl+Shift+R shortcut makes.
    ''' </summary>
    Public Function ReLoad() As Boolean
        Return ReLoad(frmThanhToanBHYTTuNhan.Datas.TatCa)
    End Function

    ''' <summary>
    ''' Returns True with msg empty only when every check and the save pass; any failure puts its
    ''' text in msg and jumps to abort.
    ''' </summary>
    Public Function Luu(Optional ByRef msg As String = "") As Boolean
        Dim b As Boolean = ModPrirenorSys.IsWaitCursor()
        If Not b Then ModPrirenorSys.SetCursor(Cursors.WaitCursor)
        ' Patient status is refreshed first so CheckTrangThaiBN works on current data; if the
        ' reload fails, all checks are skipped and the text goes straight to abort.
        If Not Me.ReLoad(frmThanhToanBHYTTuNhan.Datas.TrangThaiBN) Then
            msg = "Không tải được trạng thái bệnh nhân."
        Else
            Call _
                    CheckTrangThaiBN( _
                                        msg)

            If Not ModPrirenorSys.IsNullOrEmpty(msg) Then GoTo abort
            If Not Me.DoChkBHTheoTongTien(msg) Then GoTo abort

            'lưu dữ liệu
            Dim Rows() As DataRow = (From rw In SrcChiPhi
                                     Where rw.RowState <> DataRowState.Deleted _
                                        AndAlso rw.RowState <> DataRowState.Detached _
                                        AndAlso (Not IsDBNull(rw.Item(0)) OrElse Me.SrcChiPhi.Rows.Count > 1)).ToArray

            ' Deleted and detached rows are dropped, and a row whose first column is null is kept
            ' only when the table has more than one row. Example: a single row with a null first
            ' column gives no rows, so _tbChange becomes an empty clone with the same columns,
            ' because CopyToDataTable throws on an empty sequence.
            Me._tbChange = If(Rows.Count = 0, SrcChiPhi.Clone, Rows.CopyToDataTable())
            ' Each remaining step runs only if the previous one left msg empty.
            If Not CheckOriginalDataIntegrity(msg) Then GoTo abort 'để Lưu mới gọi lại hàm dữ liệu
            If Not Me.ValidateData(msg) Then GoTo abort
            'lưu dữ liệu
            If Not DoSaveData(msg) Then GoTo abort
        End If

abort:
        ' Any failure, including a failed status reload, resets the screen through InitInterface;
        ' a successful save leaves it as it is.
        If Not ModPrirenorSys.IsNullOrEmpty(msg) Then Me.InitInterface()

        If Not b Then ModPrirenorSys.SetCursor(Nothing)
        Return ModPrirenorSys.IsNullOrEmpty(msg)
    End Function


#Region "DoProcessCmdKey"
    ''' <summary>
    ''' Returns True when the key is consumed. _flgCmdKey blocks re-entry: while the header control
    ''' handles a key, a call back into this method returns False at once.
    ''' </summary>
    Protected Overridable Function DoProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If _flgCmdKey Then Return False
        Dim oCt As Object = Me.ActiveControl
        ' Follows ActiveControl through nested containers by late binding to reach the innermost
        ' focused control, stopping at any object without that property.
        Do While Not (oCt Is Nothing OrElse oCt.GetType.GetProperty("ActiveControl") Is Nothing)
            oCt = oCt.ActiveControl
        Loop
        If keyData = (Keys.Control Or Keys.Shift Or Keys.R) Then
            Me.ReLoad()
            Return True
        ElseIf keyData = Keys.F11 Then
            Dim oFrm As New LrSystemCore.frmDichThuat(Me, "")
            ' Translation is applied only when the dialog returns OK; the dialog is disposed
            ' either way.
            If oFrm.ShowDialog(Me) = DialogResult.OK Then Call LrSystemCore.CuaSo.Dich(Me, "")
            oFrm.Dispose()
            Return True
        End If

        Dim b As Boolean = _flgCmdKey
        If Not b Then _flgCmdKey = True
        ' The header control gets the key next, and the flag is restored on both the handled and
        ' the unhandled path.
        If uctHanhChinh.DoProcessCmdKey(msg, keyData) Then
            If Not b Then _flgCmdKey = False
            Return True
        End If
        If Not b Then _flgCmdKey = False

        '#Region "sửa lại grid bằng bàn phím tránh conflict"
        Select Case keyData
            Case Keys.Enter, Keys.Shift Or Keys.Return
                'sửa lại grid bằng bàn phím tránh conflict
                Dim oArgs As New KeyEventArgs(keyData)
                ' Enter or Shift+Enter goes to the grid's KeyDown handler only when focus is on
                ' _oCtEding; if the handler leaves it unhandled, the key continues to the
                ' shortcuts below.
                If oCt Is _oCtEding Then Me.dtgChiPhi_KeyDown(dtgChiPhi, oArgs)
                If oArgs.Handled Then Return True
        End Select
        '#End Region

        Select Case keyData
            Case Keys.F Or Keys.Control
                'lọc theo tiề k đúng
                btnLoc.PerformClick()
                Return True
            Case Keys.D0 Or Keys.Control, Keys.NumPad0 Or Keys.Control
                'phiếu không chỉ 
                btnVeKhong.PerformClick()
                Return True
            Case Keys.D5 Or Keys.Control, Keys.NumPad5 Or Keys.Control
                'điều chỉnh số mới tương ứng bằng phần trăm bên phải
                btnPhanTram.PerformClick()
                Return True
            Case Keys.F2
                btnLuu.PerformClick()
                Return True
            Case Keys.F8
                btnXoa.PerformClick()
                Return True
            Case Keys.Escape
                ' Escape first undoes edits to the current row; only when there is nothing to
                ' undo, no current row, or view mode does it close the form through btnThoat.
                If Not IsViewMode AndAlso Not dtgChiPhi.CurrentRow Is Nothing Then
                    Dim dtrRowCurent As DataRow = CType(dtgChiPhi.CurrentRow.DataBoundItem, DataRowView).Row
                    If CheckRowModified(dtrRowCurent, False) Then
                        Dim flgIgnoreCurentRow As Boolean = _flgIgnore
                        If Not flgIgnoreCurentRow Then _flgIgnore = True
                        ' _flgIgnore is raised around RejectChanges in the same nested-safe way as
                        ' in NapBenhNhan, and RefreshEdit and InvalidateRow then redraw the
                        ' reverted values.
                        dtrRowCurent.RejectChanges()
                        dtgChiPhi.RefreshEdit()
                        dtgChiPhi.InvalidateRow(dtgChiPhi.CurrentRow.Index)
                        If Not flgIgnoreCurentRow Then _flgIgnore = False
                        Return True
                    End If
                End If
                btnThoat.PerformClick()
                Return True
            Case Else

                '#Region "chuyển cột trong lưới"
                Dim oCElBegin As DataGridViewCell = dtgChiPhi.CurrentCell
                ' If no jump below happens, the key goes in turn to numeric entry for dtcPhanTram,
                ' then dtcSoTienDC, then cursor movement, then the base form, stopping at the
                ' first that consumes it.
                Dim oRow As DataGridViewRow = Nothing
                If oCElBegin IsNot Nothing Then
                    ' Shift+Enter in dtcSoTienDC jumps back to the dtcGhiChu cell of the modified
                    ' row with the highest index. Example: rows 0 to 4 with rows 1 and 3 modified
                    ' go to row 3. With none modified, it picks the last row that is unmodified or
                    ' not new; plain Enter falls through.
                    If oCElBegin.ColumnIndex = dtcSoTienDC.Index Then
                        If keyData = Keys.Enter Then
                        ElseIf keyData = (Keys.Shift Or Keys.Return) Then
                            oRow = (From rw As DataGridViewRow In dtgChiPhi.Rows Where rw IsNot Nothing AndAlso CheckRowModified(CType(rw.DataBoundItem, DataRowView).Row, False, dtgChiPhi) Order By rw.Index Descending).FirstOrDefault
                            If oRow Is Nothing Then oRow = (From rw As DataGridViewRow In dtgChiPhi.Rows Where rw IsNot Nothing AndAlso (Not CheckRowModified(CType(rw.DataBoundItem, DataRowView).Row, False, dtgChiPhi) OrElse Not CheckNewRow(rw.DataBoundItem)) Order By rw.Index Descending).FirstOrDefault
                            If Not oRow Is Nothing Then dtgChiPhi.CurrentCell = oRow.Cells(dtcGhiChu.Index) : Return True
                        End If
                    ElseIf oCElBegin.ColumnIndex = dtcGhiChu.Index Then
                        ' Enter in dtcGhiChu moves forward the same way, to the dtcPhanTram cell
                        ' of the lowest-index modified row, or else of the first row that is
                        ' unmodified or not new.
                        If keyData = Keys.Enter Then
                            oRow = (From rw As DataGridViewRow In dtgChiPhi.Rows Where rw IsNot Nothing AndAlso CheckRowModified(CType(rw.DataBoundItem, DataRowView).Row, False, dtgChiPhi) Order By rw.Index).FirstOrDefault
                            If oRow Is Nothing Then oRow = (From rw As DataGridViewRow In dtgChiPhi.Rows Where rw IsNot Nothing AndAlso (Not CheckRowModified(CType(rw.DataBoundItem, DataRowView).Row, False, dtgChiPhi) OrElse Not CheckNewRow(rw.DataBoundItem)) Order By rw.Index).FirstOrDefault
                            If Not oRow Is Nothing Then dtgChiPhi.CurrentCell = oRow.Cells(dtcPhanTram.Index) : Return True
                        ElseIf keyData = (Keys.Shift Or Keys.Return) Then
                        End If
                    End If
                End If
                '#End Region

                Return _
                    NhapSo(True, False, False, keyData, oCt, dtcPhanTram) _
                    OrElse NhapSo(True, False, False, keyData, oCt, dtcSoTienDC) _
                    OrElse DiChuyenConTro(keyData, oCt, False, Nothing, Nothing, Nothing, False, True) _
                    OrElse MyBase.ProcessCmdKey(msg, keyData)

        End Select
    End Function
#End Region

End Class

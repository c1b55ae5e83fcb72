''' <summary>
''' Shows and edits one ADR record and its ADRct detail rows, both selected by the mathanhtoanct
''' passed to the constructor. On Shown the two tables are loaded, the first ADR row (or a blank
''' unattached row) is copied into controls whose names match column names after a three-character
''' prefix, and the detail table is bound to the grid. btnNew and btnEdit set IsNew or IsEdit, which
''' sEnabled turns into read-only and button states. btnSave copies controls back through sGetText
''' and pushes ADR then ADRct via CnDLServer, while btnDelete pushes ADRct first. ProcessCmdKey maps
''' function keys onto these buttons and maps Escape onto rollback.
''' </summary>
Public Class frmADR
    ''' <summary>
    ''' Ctrl starts at txtngayxuathienphanung so FocusAndSelectAll has a target before any Enter
    ''' event fires, and the id is kept for every query the form issues.
    ''' </summary>
    Public Sub New(ByVal mathanhtoanct As Long)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Ctrl = txtngayxuathienphanung
        Me.mathanhtoanct = mathanhtoanct
    End Sub
    ''' <summary>
    ''' Last control that raised Enter; actions refused in the current mode return focus here.
    ''' </summary>
    Dim Ctrl As Control
    ''' <summary>
    ''' IsNew and IsEdit are the edit-mode flags. New and Edit refuse while either is set, and
    ''' Escape, a successful save and a successful delete clear both.
    ''' </summary>
    Dim IsNew As Boolean
    Dim IsEdit As Boolean
    ''' <summary>
    ''' tblADR holds the ADR rows for this id; tblADRct holds the detail rows joined with
    ''' dmthuocvattu so the grid can show maview and tenhh.
    ''' </summary>
    Dim tblADR, tblADRct As DataTable
    Dim mathanhtoanct As Long
    ''' <summary>
    ''' Only direct children of the form are visited, and the type test is exact, so subclasses of
    ''' TextBox or DataGridView are not toggled. With IsEdit = True, every matched control becomes
    ''' editable, Save turns on and Close turns off.
    ''' </summary>
    Private Sub sEnabled()
        Dim c As Control
        For Each c In Me.Controls
            Select Case c.GetType
                Case GetType(TextBox)
                    With DirectCast(c, TextBox)
                        .ReadOnly = Not (IsNew Or IsEdit)
                    End With
                Case GetType(LrSystemCore.LrTextBox)
                    With DirectCast(c, LrSystemCore.LrTextBox)
                        .ReadOnly = Not (IsNew Or IsEdit)
                    End With
                Case GetType(DataGridView)
                    With DirectCast(c, DataGridView)
                        .ReadOnly = Not (IsNew Or IsEdit)
                    End With
            End Select
        Next c
        ' tblADR is Nothing until Shown has run, so New stays disabled until then; Edit and Delete
        ' also need an existing row.
        btnNew.Enabled = Not (IsNew Or IsEdit) AndAlso Not IsNothing(tblADR)
        btnEdit.Enabled = Not (IsNew Or IsEdit) AndAlso Not IsNothing(tblADR) AndAlso tblADR.Rows.Count > 0
        btnSave.Enabled = (IsNew OrElse IsEdit)
        btnDelete.Enabled = btnEdit.Enabled
        btnClose.Enabled = Not btnSave.Enabled
    End Sub
    ''' <summary>
    ''' The column name is the control name minus its first three characters, e.g.
    ''' txtmucdonghiemtrong reads column mucdonghiemtrong. Controls with no matching column are
    ''' skipped, because Columns(name) returns Nothing for an unknown name. LrTextBox fills LrGiaTri
    ''' and uc_NgayGio fills Value.
    ''' </summary>
    Private Sub sSetText(ByVal r As DataRow)
        Dim c As Control
        For Each c In Me.Controls
            Select Case c.GetType
                Case GetType(TextBox)
                    With DirectCast(c, TextBox)
                        If Not IsNothing(r.Table.Columns(.Name.Substring(3))) Then
                            .Text = r.Item(.Name.Substring(3)).ToString
                        End If
                    End With
                Case GetType(LrSystemCore.LrTextBox)
                    With DirectCast(c, LrSystemCore.LrTextBox)
                        If Not IsNothing(r.Table.Columns(.Name.Substring(3))) Then
                            .LrGiaTri = ValNothing(r.Item(.Name.Substring(3)))
                        End If
                    End With
                Case GetType(LrSystemCore.uc_NgayGio)
                    With DirectCast(c, LrSystemCore.uc_NgayGio)
                        If Not IsNothing(r.Table.Columns(.Name.Substring(3))) Then
                            .Value = ValNothing(r.Item(.Name.Substring(3)))
                        End If
                    End With
            End Select
        Next c
    End Sub
    ''' <summary>
    ''' Mirror of sSetText using the same name-to-column rule. LrTextBox writes its Tag rather than
    ''' its Text, which is why btnSave checks the Tag before calling this.
    ''' </summary>
    Private Sub sGetText(ByVal r As DataRow)
        Dim c As Control
        For Each c In Me.Controls
            Select Case c.GetType
                Case GetType(TextBox)
                    With DirectCast(c, TextBox)
                        If Not IsNothing(r.Table.Columns(.Name.Substring(3))) Then
                            r.Item(.Name.Substring(3)) = .Text
                        End If
                    End With
                Case GetType(LrSystemCore.LrTextBox)
                    With DirectCast(c, LrSystemCore.LrTextBox)
                        If Not IsNothing(r.Table.Columns(.Name.Substring(3))) Then
                            r.Item(.Name.Substring(3)) = .Tag
                        End If
                    End With
                Case GetType(LrSystemCore.uc_NgayGio)
                    With DirectCast(c, LrSystemCore.uc_NgayGio)
                        If Not IsNothing(r.Table.Columns(.Name.Substring(3))) Then
                            r.Item(.Name.Substring(3)) = .Value
                        End If
                    End With
            End Select
        Next c
    End Sub
    ''' <summary>
    ''' Returning True marks the key as consumed. When no control has focus, every key is swallowed.
    ''' </summary>
    Protected NotOverridable Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal KeyData As System.Windows.Forms.Keys) As Boolean
        Dim obj, txtctCtrl As Object
        obj = Me.ActiveControl
        txtctCtrl = Nothing
        If IsNothing(obj) Then
            Return True
        Else
            ' A cell editing control sits inside a panel owned by the grid, so its grandparent is
            ' the grid. Redirecting obj lets F7 recognise the grid while a cell is being edited.
            If Not IsNothing(obj.Parent) AndAlso Not IsNothing(obj.Parent.Parent) AndAlso TypeOf obj.Parent.Parent Is DataGridView Then
                obj = Me.ActiveControl.Parent.Parent
            End If
            If TypeOf Me.ActiveControl Is DataGridViewTextBoxEditingControl Then
                txtctCtrl = CType(Me.ActiveControl, DataGridViewTextBoxEditingControl)
            End If

            Select Case KeyData
                Case Keys.F3 'Them
                    btnNew.PerformClick()
                    Return True
                Case Keys.F4 'Sua
                    btnEdit.PerformClick()
                    Return True
                Case Keys.F8 'Xoa
                    btnDelete.PerformClick()
                    Return True
                Case Keys.F7 'Xoa dong trong grid
                    ' Outside edit mode the row deletion is sent to the server at once, using only
                    ' the key columns. In edit mode it stays pending until Save pushes tblADRct.
                    If obj Is dtgcacthuocdungdongthoi AndAlso Not IsNothing(dtgcacthuocdungdongthoi.CurrentRow) AndAlso _
                        MsgBox("Bạn muốn xóa dòng thuốc dùng đồng thời đang chọn?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Xóa thuốc đồng thời?", Nothing, 0) = MsgBoxResult.Yes Then
                        Dim r As DataRow
                        r = GetCurrentRow(dtgcacthuocdungdongthoi, -1)
                        r.Delete()
                        If Not IsNew AndAlso Not IsEdit Then
                            Dim strErr = ""
                            If Not CnDLServer(tblADRct, "Select b1.mathanhtoanct,b1.mahh From ADRct b1 Where b1.mathanhtoanct=" & mathanhtoanct, , "", strErr, True) Then
                                MsgBox("Có lỗi khi cập nhật ADRct" & vbCrLf & strErr, MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)
                            End If
                        End If
                    End If
                    Return True
                ' While editing, both tables return to their last accepted state and the controls
                ' are refilled. Outside edit mode, Escape acts as Close.
                Case Keys.Escape 'Boqua
                    If IsNew OrElse IsEdit Then
                        tblADR.RejectChanges()
                        tblADRct.RejectChanges()
                        If tblADR.Rows.Count > 0 Then
                            sSetText(tblADR.Rows(0))
                        Else
                            sSetText(tblADR.NewRow)
                        End If
                        IsNew = False
                        IsEdit = False
                        sEnabled()
                    Else
                        btnClose.PerformClick()
                    End If
                    Return True
                ' Uses the same layout key, form name plus grid name, that Load reads, so the
                ' saved layout is the one restored next time.
                Case Keys.Control + Keys.F12
                    CapNhatDinhDang(dtgcacthuocdungdongthoi, tblADRct, Me.Name & "_" & dtgcacthuocdungdongthoi.Name, sDDThuoc_, 0, "dgvc", True)
                    Return True
                Case Else
                    ' Keys that DiChuyenConTro does not claim return False and get normal
                    ' processing.
                    If DiChuyenConTro(KeyData, Me.ActiveControl, False, Nothing, Nothing, Nothing, False, True) Then
                        Return True
                    End If
            End Select
        End If
        Return False
    End Function
    ''' <summary>
    ''' Element 0 holds the grid column layout (maview and tenhh headers and widths). Element 1
    ''' describes the lookup that fills mahh, maview and tenhh from dmthuocvattu for either column.
    ''' </summary>
    Private sDDThuoc_() As String = {";maview|H=Mã|I=7|W=130|A=0;tenhh|H=Tên thuốc (F7: Xóa dòng)|I=7|W=FILL|A=0;", _
    "maview[@][|]LrCauLenhNguon[:]select mahh,maview,tenhh from dmthuocvattu[|]LrCotTimKiem[:]mahh,maview,tenhh[|]LrDinhDangTieuDe[:]maview|H=Mã|W=130;tenhh|H=Tên thuốc|W=FILL;[|]LrNhieuDieuKhien[:]1[|]LrTenBang[:]dmthuocvattu[|]LrTenDieuKhien[:]dgvcmaview,dgvctenhh[|]LrTenTruongDuLieu[:]mahh,maview,tenhh[$]" & _
    "tenhh[@][|]LrCauLenhNguon[:]select mahh,maview,tenhh from dmthuocvattu[|]LrCotTimKiem[:]mahh,maview,tenhh[|]LrDinhDangTieuDe[:]maview|H=Mã|W=130;tenhh|H=Tên thuốc|W=FILL;[|]LrNhieuDieuKhien[:]1[|]LrTenBang[:]dmthuocvattu[|]LrTenDieuKhien[:]dgvcmaview,dgvctenhh[|]LrTenTruongDuLieu[:]mahh,maview,tenhh[$]", _
    "", ""}

    Private Sub frmADR_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Loads the saved grid layout before Shown binds and formats the grid.
        LayDinhDangLuoi(Me.Name & "_" & dtgcacthuocdungdongthoi.Name, sDDThuoc_)
    End Sub

    Private Sub frmADR_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        tblADR = duLieuLamViec_.LayBangDL("Select b1.* From ADR b1 Where b1.mathanhtoanct=" & mathanhtoanct, "", False)
        tblADRct = duLieuLamViec_.LayBangDL("Select b1.mathanhtoanct,b1.mahh,b2.maview,b2.tenhh From ADRct b1 Inner Join dmthuocvattu b2 On b1.mahh=b2.mahh Where b1.mathanhtoanct=" & mathanhtoanct, "", False)
        ' New grid rows inherit this id, so rows added in the grid save under the current record.
        tblADRct.Columns("mathanhtoanct").DefaultValue = mathanhtoanct
        ' When no ADR row exists, an unattached NewRow is shown so the controls display column
        ' defaults; it is only added to the table at Save.
        If tblADR.Rows.Count > 0 Then
            sSetText(tblADR.Rows(0))
        Else
            sSetText(tblADR.NewRow)
        End If
        sEnabled()

        ' sEnabled has already set the grid's ReadOnly, and ReadOnlyChanged keeps
        ' AllowUserToAddRows in step with it.
        dtgcacthuocdungdongthoi.DataSource = tblADRct
        DinhDangLuoi(dtgcacthuocdungdongthoi, tblADRct, sDDThuoc_, 0, "dgvc", False, False, False)
    End Sub

    ''' <summary>
    ''' New only sets the flag; the row itself is created in btnSave. If an ADR row already exists,
    ''' Save updates Rows(0) instead of adding one.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        If IsNew OrElse IsEdit Then
            FocusAndSelectAll(Ctrl)
        Else
            IsNew = True
            'vo hieu hoa cac control
            sEnabled()
            FocusAndSelectAll(txtngayxuathienphanung)
        End If
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If IsNew OrElse IsEdit Then
            FocusAndSelectAll(Ctrl)
        Else
            IsEdit = True
            sEnabled()
        End If
    End Sub

    ''' <summary>
    ''' Detail rows are pushed before the header. If the ADRct push fails, both tables are rolled
    ''' back. If the ADR push fails, only tblADR is rolled back, because the ADRct deletions were
    ''' already accepted.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If IsNew OrElse IsEdit Then
            FocusAndSelectAll(Ctrl)
        ElseIf MsgBox("Bạn muốn xóa theo dõi phản ứng có hại của thuốc ADR?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Xóa?", Nothing, 0) = MsgBoxResult.Yes Then
            For Each r As DataRow In tblADRct.Rows
                r.Delete()
            Next r
            tblADR.Rows(0).Delete()
            Dim strErr = ""
            If CnDLServer(tblADRct, "Select b1.mathanhtoanct,b1.mahh From ADRct b1 Where b1.mathanhtoanct=" & mathanhtoanct, , "", strErr, True) Then
                If CnDLServer(tblADR, "Select b1.* From ADR b1 Where b1.mathanhtoanct=" & mathanhtoanct, , "", strErr, True) Then
                    sSetText(tblADR.NewRow)
                    IsNew = False
                    IsEdit = False
                    sEnabled()
                Else
                    tblADR.RejectChanges()
                    MsgBox("Có lỗi khi cập nhật ADR" & vbCrLf & strErr, MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)
                End If
            Else
                tblADRct.RejectChanges()
                tblADR.RejectChanges()
                MsgBox("Có lỗi khi cập nhật ADRct" & vbCrLf & strErr, MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' An LrTextBox that has text but a DBNull Tag blocks the save and gets focus. For example,
    ''' text typed into txtmucdonghiemtrong while its Tag is DBNull stops here.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Not IsNew AndAlso Not IsEdit Then
            FocusAndSelectAll(Ctrl)
        ElseIf txtmucdonghiemtrong.Text.Length > 0 AndAlso IsDBNull(txtmucdonghiemtrong.Tag) Then
            FocusAndSelectAll(txtmucdonghiemtrong)
        ElseIf txtketquasaukhixutri.Text.Length > 0 AndAlso IsDBNull(txtketquasaukhixutri.Tag) Then
            FocusAndSelectAll(txtketquasaukhixutri)
        ElseIf txtsaukhingunggiamlieudung.Text.Length > 0 AndAlso IsDBNull(txtsaukhingunggiamlieudung.Tag) Then
            FocusAndSelectAll(txtsaukhingunggiamlieudung)
        ElseIf txttaisudungthuoc.Text.Length > 0 AndAlso IsDBNull(txttaisudungthuoc.Tag) Then
            FocusAndSelectAll(txttaisudungthuoc)
        Else
            Dim r As DataRow
            ' A fresh row is built every time but added only when the table is empty, and only
            ' then is mathanhtoanct set; otherwise the existing first row is reused.
            r = tblADR.NewRow
            If tblADR.Rows.Count > 0 Then
                r = tblADR.Rows(0)
            Else
                r.Item("mathanhtoanct") = mathanhtoanct
                tblADR.Rows.Add(r)
            End If
            sGetText(r)
            Dim strErr = ""
            ' ADR is pushed before ADRct. On either failure the form stays in edit mode, so Save
            ' can be pressed again.
            If CnDLServer(tblADR, "Select b1.* From ADR b1 Where b1.mathanhtoanct=" & mathanhtoanct, , "", strErr, True) Then
                If CnDLServer(tblADRct, "Select b1.mathanhtoanct,b1.mahh From ADRct b1 Where b1.mathanhtoanct=" & mathanhtoanct, , "", strErr, True) Then
                    sSetText(tblADR.Rows(0))
                    IsNew = False
                    IsEdit = False
                    sEnabled()
                Else
                    MsgBox("Có lỗi khi cập nhật ADRct" & vbCrLf & strErr, MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)
                End If
            Else
                MsgBox("Có lỗi khi cập nhật ADR" & vbCrLf & strErr, MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Passes the current id to the print routine as its mathanhtoanct parameter.
    ''' </summary>
    Private Sub btnPrint_PrintParamNeeded(ByVal sender As Object, ByVal e As LrHelperCore.PrintParamNeededEventArgs) Handles btnPrint.PrintParamNeeded
        e.Params.TrySetValue("mathanhtoanct", mathanhtoanct, True)
    End Sub

    ''' <summary>
    ''' Close is ignored while editing; Escape must leave edit mode first.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        If IsNew OrElse IsEdit Then
            Exit Sub
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Records the focused input so refused button actions can return focus to it.
    ''' </summary>
    Private Sub txttaisudungthuoc_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txttaisudungthuoc.Enter, txtsaukhingunggiamlieudung.Enter, _
        txtphanungxuathiensaubaolau.Enter, txtmucdonghiemtrong.Enter, txtmotabieuhienadr.Enter, txtlydodungthuoc.Enter, txtketquasaukhixutri.Enter, txtcachxutriphanung.Enter, _
        txtcacxetnghiemlienquan.Enter, txttieusu.Enter, txtngaybatdau.Enter, txtngayketthuc.Enter, txtngayxuathienphanung.Enter, dtgcacthuocdungdongthoi.Enter
        Ctrl = CType(sender, Control)
    End Sub

    ''' <summary>
    ''' The grid's new-row line appears only while the grid is editable.
    ''' </summary>
    Private Sub dtgcacthuocdungdongthoi_ReadOnlyChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgcacthuocdungdongthoi.ReadOnlyChanged
        dtgcacthuocdungdongthoi.AllowUserToAddRows = Not dtgcacthuocdungdongthoi.ReadOnly
    End Sub
End Class

' Shows and edits the rows of a table named at construction that belong to one madieutri value,
' one row at a time, with the scrollbar hsbBar choosing the row. Controls are matched to columns
' by name with the txt, cbo or chk part removed. sEnabled copies a row into the controls, and
' btnSave copies the controls back into a row before modReport.CnDLServer sends the table to the
' server. The IsNew and IsEdit flags hold the mode: the New, Edit, Save and Delete buttons and the
' F3, F4, F8 and Escape keys switch between browsing and editing, and sEnabled is called after
' each change of mode or row to refresh the controls and buttons. Rows of tblProperty give
' per-control defaults, taken from the name/value pairs in oParams, and controls forced to
' read-only. Each save or delete writes an audit entry.
Imports LrComponents
Imports LrHelperCore

Public Class frmPhieuKhamCK
    Inherits Form

    ''' <summary>
    ''' Loads the rows for this madieutri; it is also passed to CnDLServer on save and delete.
    ''' </summary>
    Private mSql As String
    ''' <summary>
    ''' Used only in the audit text of saves and deletes.
    ''' </summary>
    Private makcb As String
    Private tblName As String
    ''' <summary>
    ''' Filled on Load with the Buttons, TextBoxes, ComboBoxes and CheckBoxX controls that
    ''' GetAllChild finds under the form; sEnabled and btnSave bind only the controls in these
    ''' arrays.
    ''' </summary>
    Private btn() As Button
    Private txt() As TextBox
    Private cbo() As ComboBox
    Private chk() As CommonComponents.CheckBoxX
    ''' <summary>
    ''' Rows loaded in Shown; the displayed row's index in tbl.Rows equals hsbBar.Value.
    ''' </summary>
    Private tbl As DataTable
    Private tblControl As DataTable
    ''' <summary>
    ''' Rows with controlname, propertyname and propertyvalue, read by sSetDefault_Value_ReadOnly:
    ''' propertyname 'Param' gives a default value and 'ReadOnly' forces a control read-only.
    ''' </summary>
    Private tblProperty As DataTable
    ''' <summary>
    ''' Mode flags; New and Edit both exit when either flag is set, so only one is set at a time.
    ''' </summary>
    Private IsNew As Boolean
    Private IsEdit As Boolean
    ''' <summary>
    ''' Id of the displayed row, 0 when there is none; sent to the print template.
    ''' </summary>
    Private id As Integer
    Private madieutri As Integer
    ''' <summary>
    ''' Flat name/value pairs: a name is followed by its value, as the print handler steps by 2 and
    ''' the Param lookup reads the item after the matched name.
    ''' </summary>
    Private oParams() As Object

    ''' <summary>
    ''' The load SQL is built from tblName and madieutri by plain string formatting, then the panel
    ''' receives oParams and registers report parameters for tblName together with tblControl and
    ''' tblProperty. No data is loaded here; that happens in Shown.
    ''' </summary>
    Public Sub New(makcb As String, madieutri As Integer, tblName As String, Name As String, Text As String, ParamArray oParams() As Object)
        'gán giá trị và tham số báo cáo
        Me.makcb = makcb
        Me.tblName = tblName
        Me.oParams = oParams
        Me.madieutri = madieutri
        'gán lệnh load dữ liệu
        mSql = String.Format(<Sql>Select b1.* From {0} b1 Where b1.madieutri={1}</Sql>.Value, tblName, madieutri)

        ' This call is required by the designer.
        InitializeComponent()
        'gán giá trị tham số
        panphauthuat.Param = oParams
        'tạo danh sách các control cần lấy giá trị
        panphauthuat.AddReportParameter(tblName, tblControl, tblProperty, False)
        'gán phần tên và tiêu đề
        Me.Text = Text
        Me.Name = Name
    End Sub
    ''' <summary>
    ''' Paints row r into the controls and sets the mode and button states. With no table or no row,
    ''' every control is cleared and locked. Otherwise each control reads the column named after it
    ''' with its prefix removed, for example a TextBox txtabc reads column abc, and a TextBox inside
    ''' a uc_NgayGio uses the parent's name. When bNew is True the controls are cleared instead, so
    ''' a new row starts blank. Controls are editable only while IsNew or IsEdit is set.
    ''' </summary>
    Private Sub sEnabled(ByVal bNew As Boolean, ByVal r As DataRow)
        ' Reset first so that id stays 0 when there is no row; only the Else branch sets it.
        id = 0
        '-------------------------------------------------
        sSetDefault_Value_ReadOnly(True, False)
        '-------------------------------------------------
        If IsNothing(tbl) OrElse IsNothing(r) Then
            '================================
            For Each o As Button In btn
                o.Enabled = False
            Next
            ' Close stays usable in the empty state; the button states are recomputed below in
            ' either branch.
            btnClose.Enabled = True
            '================================
            For Each o As TextBox In txt
                o.ReadOnly = True
                ' A date-time control shows its value through its own Value rather than the inner
                ' text, so it is reset to DateTime.MinValue.
                If Not IsNothing(o.Parent) AndAlso TypeOf (o.Parent) Is uc_NgayGio Then
                    CType(o.Parent, uc_NgayGio).Value = DateTime.MinValue
                Else
                    o.Text = ""
                End If
            Next
            '================================
            For Each o As ComboBox In cbo
                o.Enabled = False
                ' A bound combo is cleared by deselecting it; an unbound one by emptying its text.
                If Not IsNothing(o.DataSource) AndAlso Not IsNothing(o.ValueMember) Then
                    o.SelectedIndex = -1
                Else
                    o.Text = ""
                End If
            Next
            '================================
            For Each o As CommonComponents.CheckBoxX In chk
                o.ReadOnly = True
                o.Checked = False
            Next
            '================================
        Else
            id = ValNothing(r("id"))
            '================================
            For Each o As TextBox In txt
                o.ReadOnly = Not IsNew AndAlso Not IsEdit
                If Not IsNothing(o.Parent) AndAlso TypeOf (o.Parent) Is uc_NgayGio Then
                    ' Replace removes every occurrence of "txt", not only a leading one. When the
                    ' column is missing, the control is cleared instead of raising an error.
                    If Not bNew AndAlso Not IsNothing(r.Table.Columns(o.Parent.Name.Replace("txt", ""))) Then
                        CType(o.Parent, uc_NgayGio).Value = ValNothing(r(o.Parent.Name.Replace("txt", "")))
                    Else
                        CType(o.Parent, uc_NgayGio).Value = DateTime.MinValue
                    End If
                Else
                    If Not bNew AndAlso Not IsNothing(r.Table.Columns(o.Name.Replace("txt", ""))) Then
                        o.Text = r(o.Name.Replace("txt", "")).ToString
                    Else
                        o.Text = ""
                    End If
                End If
            Next
            '================================
            For Each o As ComboBox In cbo
                o.Enabled = IsNew OrElse IsEdit
                If Not bNew AndAlso Not IsNothing(r.Table.Columns(o.Name.Replace("cbo", ""))) Then
                    If Not IsNothing(o.DataSource) AndAlso Not IsNothing(o.ValueMember) Then
                        ' ValNull is applied to the cell before it becomes SelectedValue.
                        o.SelectedValue = ValNull(r(o.Name.Replace("cbo", "")))
                    Else
                        o.Text = r(o.Name.Replace("cbo", "")).ToString
                    End If
                Else
                    If Not IsNothing(o.DataSource) AndAlso Not IsNothing(o.ValueMember) Then
                        o.SelectedIndex = -1
                    Else
                        o.Text = ""
                    End If
                End If
            Next
            '================================
            For Each o As CommonComponents.CheckBoxX In chk
                o.ReadOnly = Not IsNew AndAlso Not IsEdit
                If Not bNew AndAlso Not IsNothing(r.Table.Columns(o.Name.Replace("chk", ""))) Then
                    ' CheckState is set along with Checked so the box shows exactly checked or
                    ' unchecked.
                    o.Checked = ValBoolean(r(o.Name.Replace("chk", "")))
                    If o.Checked Then
                        o.CheckState = CheckState.Checked
                    Else
                        o.CheckState = CheckState.Unchecked
                    End If
                Else
                    o.CheckState = CheckState.Unchecked
                End If
            Next
            '================================
        End If
        '-------------------------------------------------
        btnNew.Enabled = Not IsNew AndAlso Not IsEdit AndAlso Not IsNothing(tbl)
        btnEdit.Enabled = Not IsNew AndAlso Not IsEdit AndAlso Not IsNothing(tbl) AndAlso tbl.Rows.Count > 0
        btnSave.Enabled = IsNew OrElse IsEdit
        btnDelete.Enabled = btnEdit.Enabled
        btnClose.Enabled = Not btnSave.Enabled
        hsbBar.Enabled = Not btnSave.Enabled
        '-------------------------------------------------
        sSetDefault_Value_ReadOnly(False, True)
        '-------------------------------------------------
        If IsNothing(tbl) OrElse tbl.Rows.Count < 1 Then
            lblID.Text = ""
            lblCount.Text = "0/0"
        Else
            lblID.Text = String.Format("ID: {0}", r("id").ToString)
            ' Position is 1-based: with 3 rows and hsbBar.Value 2 this shows "3/3".
            lblCount.Text = String.Format("{0}/{1}", hsbBar.Value + 1, hsbBar.Maximum + 1)
        End If
    End Sub
    ''' <summary>
    ''' When Value is True, each control listed under 'Param' is filled from its propertyvalue; when
    ''' ReadOnly is True, each TextBox or uc_NgayGio listed under 'ReadOnly' is locked. Controls are
    ''' looked up by name among panphauthuat's direct Controls, and names not found are skipped.
    ''' Does nothing when tblProperty is Nothing or empty.
    ''' </summary>
    Private Sub sSetDefault_Value_ReadOnly(Value As Boolean, [ReadOnly] As Boolean)
        If IsNothing(tblProperty) OrElse tblProperty.Rows.Count = 0 Then Exit Sub
        Dim r() As DataRow
        If [ReadOnly] Then
            ' ComboBoxes listed here are not locked; only the two types below are handled.
            r = tblProperty.Select("propertyname='ReadOnly'")
            For Each c As DataRow In r
                If Not IsNothing(panphauthuat.Controls(c("controlname").ToString)) Then
                    Select Case panphauthuat.Controls(c("controlname").ToString).GetType()
                            '----------------------------------------------
                        Case GetType(TextBox)
                            CType(panphauthuat.Controls(c("controlname").ToString), TextBox).ReadOnly = True
                            '----------------------------------------------
                        Case GetType(uc_NgayGio)
                            CType(panphauthuat.Controls(c("controlname").ToString), uc_NgayGio).ReadOnly = True
                            '----------------------------------------------
                    End Select
                End If
            Next
        End If
        If Value Then
            'check giá trị đặc biệt--------------------------------
            r = tblProperty.Select("propertyname='Param'")
            Dim i As Integer
            Dim obj As Object
            For Each c As DataRow In r
                If Not IsNothing(panphauthuat.Controls(c("controlname").ToString)) Then
                    'lấy giá trị theo tham số
                    If c("propertyvalue").ToString = "{ngaygiohientai}" Then
                        obj = Now.ToString("dd/MM/yyyy HH:mm")
                    Else
                        ' Otherwise propertyvalue is searched for in oParams, and on a match the
                        ' next item is used: oParams = {"a", 5} with propertyvalue "a" gives 5.
                        ' With no match, propertyvalue itself is used as a literal.
                        i = Array.IndexOf(oParams, c("propertyvalue").ToString)
                        If i >= 0 Then
                            obj = oParams(i + 1)
                        Else
                            obj = c("propertyvalue").ToString
                        End If
                    End If
                    'gán giá trị theo tham số
                    Select Case panphauthuat.Controls(c("controlname").ToString).GetType()
                            '----------------------------------------------
                        Case GetType(TextBox)
                            CType(panphauthuat.Controls(c("controlname").ToString), TextBox).Text = obj.ToString()
                            '----------------------------------------------
                        Case GetType(ComboBox)
                            If Not IsNothing(CType(panphauthuat.Controls(c("controlname").ToString), ComboBox).DataSource) AndAlso Not IsNothing(CType(panphauthuat.Controls(c("controlname").ToString), ComboBox).ValueMember) Then
                                CType(panphauthuat.Controls(c("controlname").ToString), ComboBox).SelectedValue = ValNothing(obj)
                            Else
                                CType(panphauthuat.Controls(c("controlname").ToString), ComboBox).Text = obj.ToString()
                            End If
                            '----------------------------------------------
                        Case GetType(uc_NgayGio)
                            CType(panphauthuat.Controls(c("controlname").ToString), uc_NgayGio).Value = ValNothing(obj)
                            '----------------------------------------------
                    End Select
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' With bNew True, returns a detached row from tbl.NewRow that is not added to the table.
    ''' Otherwise returns the row at hsbBar.Value, or Nothing when the table is missing or empty or
    ''' the position is out of range; sEnabled then shows the empty state.
    ''' </summary>
    Private Function GetRow(bNew As Object) As DataRow
        If CBool(bNew) Then
            Return tbl.NewRow
        ElseIf Not IsNothing(tbl) AndAlso tbl.Rows.Count > 0 AndAlso hsbBar.Value >= 0 AndAlso hsbBar.Value < tbl.Rows.Count Then
            Return tbl.Rows(hsbBar.Value)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Form-wide shortcuts: F3 New, F4 Edit, F8 Delete, Escape cancel or close. When no control is
    ''' active, every key is consumed. PerformClick raises Click only if the button can be selected,
    ''' so the key for a disabled button does nothing.
    ''' </summary>
    Protected NotOverridable Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal KeyData As System.Windows.Forms.Keys) As Boolean
        Dim c As Object = Me.ActiveControl
        Dim cDataGridView As DataGridViewTextBoxEditingControl = Nothing
        If IsNothing(c) Then Return True
        If Not IsNothing(c.Parent) AndAlso Not IsNothing(c.Parent.Parent) AndAlso TypeOf (c.Parent.Parent) Is DataGridView Then c = Me.ActiveControl.Parent.Parent
        If TypeOf (Me.ActiveControl) Is DataGridViewTextBoxEditingControl Then cDataGridView = CType(Me.ActiveControl, DataGridViewTextBoxEditingControl)

        Select Case KeyData
                '------------------------------------------------------------------------
            Case Keys.F3
                btnNew.PerformClick()
                Return True
                '------------------------------------------------------------------------
            Case Keys.F4
                btnEdit.PerformClick()
                Return True
                '------------------------------------------------------------------------
            Case Keys.F8
                btnDelete.PerformClick()
                Return True
                '------------------------------------------------------------------------
            Case Keys.Escape
                ' Cancelling resets the flags and repaints the current row, which discards edits
                ' in the controls because nothing was written to the row. Outside edit mode,
                ' Escape closes the form.
                If IsNew OrElse IsEdit Then
                    IsNew = False
                    IsEdit = False
                    sEnabled(IsNew, GetRow(False))
                Else
                    btnClose.PerformClick()
                End If
                Return True
                '------------------------------------------------------------------------
            Case Else
                ' Other keys go to DiChuyenConTro, and True means it handled the key.
                If DiChuyenConTro(KeyData, Me.ActiveControl, False, Nothing, Nothing, Nothing, False, True) Then Return True
                Return False
                '------------------------------------------------------------------------
        End Select
    End Function

    Private Sub frmPhieuKhamCK_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        btn = GetAllChild(Me, GetType(Button)).Cast(Of Button).ToArray
        txt = GetAllChild(Me, GetType(TextBox)).Cast(Of TextBox).ToArray
        cbo = GetAllChild(Me, GetType(ComboBox)).Cast(Of ComboBox).ToArray
        chk = GetAllChild(Me, GetType(CommonComponents.CheckBoxX)).Cast(Of CommonComponents.CheckBoxX).ToArray
        For Each o As TextBox In txt
            ' White background so read-only TextBoxes look like editable ones.
            o.BackColor = Color.White
        Next
    End Sub

    Private Sub frmPhieuKhamCK_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The template's {tblName}, {madieutri} and {id} placeholders are filled by
        ' btnPrint_PrintParamNeeded.
        Me.btnPrint.KeyMauIn = Me.tblName
        Me.btnPrint.PhkSQLDefault = "Select b1.* From {tblName} b1 Where b1.madieutri={madieutri} And b1.id={id}"
        tbl = ModConnectData.duLieuLamViec_.LayBangDL(mSql, "", False)
        If Not IsNothing(tbl) Then
            ' The range covers row indexes 0 to Count-1 and starts on the last row.
            hsbBar.Maximum = tbl.Rows.Count - 1
            hsbBar.Minimum = 0
            hsbBar.Value = hsbBar.Maximum
        End If
        ' Called directly to paint the first row, since no scroll event has fired yet.
        hsbBar_Scroll(hsbBar, Nothing)
    End Sub

    Private Sub lblID_Click(sender As Object, e As EventArgs) Handles lblID.Click
        Dim r As DataRow = GetRow(False)
        ' Nothing to show when there is no row or ailam is empty.
        If IsNothing(r) OrElse r("ailam").ToString = "" Then Exit Sub
        ModHieuHel.ShowAiLam(r("ailam").ToString)
    End Sub

    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        If IsNew OrElse IsEdit Then Exit Sub
        IsNew = True
        ' sEnabled gets a blank detached row, so the controls are cleared and made editable;
        ' btnSave builds its own row and does not use this one.
        sEnabled(IsNew, GetRow(True))
    End Sub

    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        If IsNew OrElse IsEdit Then Exit Sub
        Dim r As DataRow = GetRow(False)
        ' Ownership rule for non-admins: when ModThietLap.bPKCKAiLamNguoiDoSua is set, a row whose
        ' maailam is filled and differs from the current user id cannot be edited. The same check
        ' guards save and delete.
        If Not ModSystem.IsAdmin() Then
            If ModThietLap.bPKCKAiLamNguoiDoSua AndAlso Not IsNothing(r) AndAlso Not ModGiapSys.IsDBNull(r("maailam")) AndAlso r("maailam") <> ModSystem.iNguoiDungID_ Then
                LrSystemCore.ModMsgBox.MsgBox("Người tạo mới có thể sửa !", MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)
                Exit Sub
            End If
        End If
        IsEdit = True
        ' IsNew is False here, so the controls are filled from r.
        sEnabled(IsNew, r)
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If IsNew OrElse IsEdit Then
            ' Param defaults are rewritten into their controls before the values are read, so
            ' those columns are saved with the parameter values.
            sSetDefault_Value_ReadOnly(True, False)
            Dim r As DataRow = tbl.NewRow
            ' A new row gets madieutri, an id from fSinhMa and the current user as owner, and it
            ' is added to tbl before the control values are copied into it.
            If IsNew Then
                r("madieutri") = madieutri
                r("id") = ModConnectData.fSinhMa(tblName, "id", "", "", "", False, False, "", "")
                r("maailam") = ModSystem.iNguoiDungID_
                r("ailam") = ModHieuHel.AiLam
                tbl.Rows.Add(r)
            Else
                r = tbl.Rows(hsbBar.Value)
                ' An edited row with no owner takes the current user as owner.
                If ModGiapSys.IsDBNull(r("maailam")) Then
                    r("maailam") = ModSystem.iNguoiDungID_
                    r("ailam") = ModHieuHel.AiLam
                End If
            End If
            ' For a new row, maailam was just set to the current user, so this check can only stop
            ' an edit. RejectChanges returns the row to its last accepted values, and the jump
            ' skips the copy, the send and the mode reset, leaving the form in edit mode.
            If Not LrSystemCore.ModSystem.IsAdmin() Then
                If ModThietLap.bPKCKAiLamNguoiDoSua AndAlso Not IsNothing(r) AndAlso Not ModGiapSys.IsDBNull(r("maailam")) AndAlso r("maailam") <> ModSystem.iNguoiDungID_ Then
                    LrSystemCore.ModMsgBox.MsgBox("Người tạo mới có thể sửa !", MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)
                    r.RejectChanges()
                    GoTo labelNext
                End If
            End If
            ' Controls are copied back by the same name-to-column rule that sEnabled uses;
            ' controls without a matching column are skipped.
            For Each o As TextBox In txt
                If Not IsNothing(o.Parent) AndAlso TypeOf (o.Parent) Is uc_NgayGio Then
                    If Not IsNothing(r.Table.Columns(o.Parent.Name.Replace("txt", ""))) Then
                        r(o.Parent.Name.Replace("txt", "")) = ValNull(CType(o.Parent, uc_NgayGio).Value)
                    End If
                ElseIf Not IsNothing(r.Table.Columns(o.Name.Replace("txt", ""))) Then
                    r(o.Name.Replace("txt", "")) = o.Text
                End If
            Next
            For Each o As ComboBox In cbo
                If Not IsNothing(r.Table.Columns(o.Name.Replace("cbo", ""))) Then
                    If Not IsNothing(o.DataSource) AndAlso Not IsNothing(o.ValueMember) Then
                        r(o.Name.Replace("cbo", "")) = o.SelectedValue
                    Else
                        r(o.Name.Replace("cbo", "")) = o.Text
                    End If
                End If
            Next
            For Each o As CommonComponents.CheckBoxX In chk
                If Not IsNothing(r.Table.Columns(o.Name.Replace("chk", ""))) Then
                    r(o.Name.Replace("chk", "")) = o.Checked
                End If
            Next
            'lưu vết thay dổi
            Dim ActionPK As String = LayDuLieuLuuVet(r, String.Format("{0}", If(IsNew, "Thêm", "Sửa")) & _
                                                    " phiếu khám chuyên khoa {makcb}={" & makcb & _
                                                    "}; {madieutri}={" & r("madieutri").ToString & _
                                                    "}; {id}={" & r("id").ToString & "}", CType(0, DataRowState), "", True)
            ' When the send reports success, a new row becomes current: after adding a fourth row,
            ' Maximum and Value become 3, shown as "4/4". The audit entry is written only when its
            ' text is not empty. The mode is reset whether or not the send succeeded.
            If modReport.CnDLServer(tbl, mSql, CType(0, modReport.DL), "", "", True) Then
                If IsNew Then
                    hsbBar.Maximum = tbl.Rows.Count - 1
                    hsbBar.Value = hsbBar.Maximum
                End If
                If ActionPK.Length > 0 Then LuuVetNguoiDung(CType(2, DuLieuLV), ActionPK, Me.Name, 0, "")
            End If
            IsNew = False
            IsEdit = False
            sEnabled(IsNew, GetRow(False))
labelNext:
        End If
    End Sub

    ''' <summary>
    ''' Deletes the displayed row after confirmation and the ownership check, then sends the table
    ''' and writes an audit entry.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        If IsNew OrElse IsEdit OrElse tbl.Rows.Count = 0 Then Exit Sub
        ' The question shows the 1-based position: hsbBar.Value 0 asks about number 1.
        If Not LrSystemCore.ModMsgBox.MsgBox("Bạn muốn xóa " & Me.Text.ToLower & " thứ " & CStr(hsbBar.Value + 1) & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Thông báo", Nothing, 0) = MsgBoxResult.Yes Then Exit Sub
        Dim r As DataRow = tbl.Rows(hsbBar.Value)
        If Not LrSystemCore.ModSystem.IsAdmin() Then
            If ModThietLap.bPKCKAiLamNguoiDoSua AndAlso Not IsNothing(r) AndAlso Not ModGiapSys.IsDBNull(r("maailam")) AndAlso r("maailam") <> ModSystem.iNguoiDungID_ Then
                LrSystemCore.ModMsgBox.MsgBox("Người tạo mới có thể sửa !", MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)
                Exit Sub
            End If
        End If
        ' Delete only marks the row, and its current values can no longer be read, so the audit
        ' text reads madieutri and id from the Original version.
        r.Delete()
        Dim ActionPK As String = LayDuLieuLuuVet(r, "Xóa phiếu khám chuyên khoa {makcb}={" & makcb & _
                                                    "}; {madieutri}={" & r("madieutri", DataRowVersion.Original).ToString & _
                                                    "}; {id}={" & r("id", DataRowVersion.Original).ToString & "}", CType(0, DataRowState), "", True)
        If modReport.CnDLServer(tbl, mSql, CType(0, modReport.DL), "", "", True) Then
            ' On success the range shrinks by one: with 3 rows, Maximum goes from 2 to 1. Minimum
            ' is set back to 0 so the range starts at the first row.
            hsbBar.Maximum -= 1
            hsbBar.Minimum = 0
            If ActionPK.Length > 0 Then LuuVetNguoiDung(CType(2, DuLieuLV), ActionPK, Me.Name, 0, "")
        End If
        ' The row is repainted whether or not the send succeeded.
        sEnabled(IsNew, GetRow(False))
    End Sub

    ''' <summary>
    ''' Fills the print placeholders; id belongs to the displayed row, or is 0 when there is none.
    ''' Extra pairs from oParams are added only for names not already present, so the three fixed
    ''' names take precedence.
    ''' </summary>
    Private Sub btnPrint_PrintParamNeeded(sender As Object, e As PrintParamNeededEventArgs) Handles btnPrint.PrintParamNeeded
        e.Params.TrySetValue("tblName", tblName, True)
        e.Params.TrySetValue("madieutri", madieutri, True)
        e.Params.TrySetValue("id", id, True)
        If Not IsNothing(oParams) AndAlso oParams.Length > 0 Then
            Dim max As Integer = UBound(oParams)
            For i = 0 To max Step 2
                If Not e.Params.ContainsKey(oParams(i)) Then e.Params.TrySetValue(oParams(i), oParams(i + 1), True)
            Next
        End If
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub hsbBar_Scroll(sender As Object, e As ScrollEventArgs) Handles hsbBar.Scroll
        ' Each scroll repaints the row at the new position in the current mode; the scrollbar is
        ' disabled while editing.
        sEnabled(IsNew, GetRow(False))
    End Sub
End Class

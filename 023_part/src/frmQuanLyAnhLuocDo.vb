' Lets the user browse a database-backed tree of folders and schematic images and edit the
' selected image in an external image editor whose window is embedded in panEditor. Images move
' between the form and the editor only through the clipboard and simulated keystrokes (paste on
' load, select-all and copy on save), each preceded by a 500 ms wait. tblFile holds every row of
' the anhluocdo table, and each tree node's key is its row id, which rename, delete and search use
' to find the row again. Context-menu handlers insert, rename or delete rows, save them through
' duLieuLamViec_.CNDatarow, and update the tree only when that save succeeds.
Imports LrSystemCore
Imports System.Runtime.InteropServices

Public Class frmQuanLyAnhLuocDo
    Public Property [File] As String
    Public Property Bitmap As Bitmap


    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub New(ByVal Bitmap As Bitmap)
        Me.New()
        Me.Bitmap = Bitmap
    End Sub

    ''' <summary>
    ''' F2 and Escape act as the Save and Close buttons; returning True consumes the key so the
    ''' focused control never sees it.
    ''' </summary>
    Protected NotOverridable Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal KeyData As Keys) As Boolean
        Select Case KeyData
            Case Keys.F2
                btnSave.PerformClick()
                Return True
            Case Keys.Escape
                btnClose.PerformClick()
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Rows with a null filename are folders and are recursed into. Other rows are images, whose
    ''' Tag holds the file path. Tag Is Nothing is how every other handler tells a folder from an
    ''' image. Node keys are row pelrimex, used by Select and Find.
    ''' </summary>
    Private Sub LoadTreeView(ByVal tnp As TreeNode, ByVal cha As Integer?)
        Dim tnm As TreeNode
        For Each dr As DataRow In tblFile.Select("cha=" & cha)
            If IsDBNull(dr("filename")) Then
                tnm = tnp.Nodes.Add(dr("id").ToString(), dr("foldername").ToString(), "subfolder", "subfolder")
                LoadTreeView(tnm, dr("id"))
            Else
                tnm = tnp.Nodes.Add(dr("id").ToString(), dr("foldername").ToString(), "file", "file")
                tnm.Tag = dr("filename").ToString
            End If
        Next
    End Sub

    <DllImport("USER32.DLL", CharSet:=CharSet.Auto, SetLastError:=True)>
    Overloads Shared Function SetForegroundWindow(hWnd As IntPtr) As Boolean
    End Function

    <DllImport("user32")>
    Public Shared Function SetParent(ByVal hWndChild As IntPtr, ByVal hWndNewParent As IntPtr) As IntPtr
    End Function
    <DllImport("user32.dll")>
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function

    ''' <summary>
    ''' Standard Win32 system-command message values, sent to the embedded editor window to maximize
    ''' or minimize it.
    ''' </summary>
    Const WM_SYSCOMMAND = &H112
    Const SC_MINIMIZE = &HF020
    Const SC_MAXIMIZE = &HF030
    Dim tblFile As DataTable
    ''' <summary>
    ''' Rows highlighted by the last search; kept so the next search can clear their red background
    ''' first. Starts empty so the first search has nothing to clear.
    ''' </summary>
    Private tnDataRow() As DataRow = New DataRow() {}
    Dim pProcess As Process

    Private Sub frmQuanLyAnhLuocDo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The sleep gives the new process time to create its main window; without it
        ' MainWindowHandle may still be zero when it is reparented into panEditor.
        pProcess = Process.Start("MSPaint.exe")
        Threading.Thread.Sleep(500)
        SetParent(pProcess.MainWindowHandle, panEditor.Handle)
        SendMessage(pProcess.MainWindowHandle, WM_SYSCOMMAND, SC_MAXIMIZE, 0)

        ' These three keys are the image keys passed to every Nodes.Add call: "folder" for roots,
        ' "subfolder" for nested folders, "file" for images.
        ImageList1.Images.Add("folder", My.Resources.pngFolder)
        ImageList1.Images.Add("subfolder", My.Resources.pngFolderAdd)
        ImageList1.Images.Add("file", My.Resources.image_16px)

        tblFile = duLieuLamViec_.LayBangDL("Select * From anhluocdo", "", False)
        ' Roots are rows whose cha is null; LoadTreeView then adds everything below each root.
        For Each dr As DataRow In tblFile.Select("cha Is Null")
            Dim tnm = trvFile.Nodes.Add(dr("id").ToString(), dr("foldername").ToString(), "folder", "folder")
            LoadTreeView(tnm, dr("id"))
        Next
    End Sub

    Private Sub frmQuanLyAnhLuocDo_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' A bitmap passed to the constructor is pasted into the editor; the editor must be
        ' foreground for SendKeys to reach it, and Activate afterwards returns focus to this form.
        If Not IsNothing(Bitmap) Then
            My.Computer.Clipboard.SetImage(Bitmap)
            SetForegroundWindow(pProcess.MainWindowHandle)
            Threading.Thread.Sleep(500)
            SendKeys.Send("^v")
            SendKeys.Send("^+x")
        End If
        Me.Activate()
    End Sub

    Private Sub panEditor_SizeChanged(sender As Object, e As EventArgs) Handles panEditor.SizeChanged
        If IsNothing(pProcess) Then Exit Sub
        ' Minimizing first lets the following maximize take effect again, so the embedded window
        ' refills the resized panel.
        SendMessage(pProcess.MainWindowHandle, WM_SYSCOMMAND, SC_MINIMIZE, 0)
        SendMessage(pProcess.MainWindowHandle, WM_SYSCOMMAND, SC_MAXIMIZE, 0)
    End Sub
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' If the editor has exited, Bitmap keeps whatever it held before, which may be the
        ' constructor argument or Nothing.
        If Not pProcess.HasExited Then
            SetForegroundWindow(pProcess.MainWindowHandle)
            SendKeys.Send("^a")
            SendKeys.Send("^c")
            Threading.Thread.Sleep(500)
            ' The wait lets the copy reach the clipboard before it is read.
            Bitmap = My.Computer.Clipboard.GetImage()
        End If
        Me.Activate()
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnThoat_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub trvFile_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles trvFile.AfterSelect
        ' Folder nodes have no Tag, so selecting them does nothing.
        If IsNothing(e.Node.Tag) Then Exit Sub
        ' The editor may have been closed by the user; it is restarted and embedded the same way
        ' as in Load before anything is pasted.
        If pProcess.HasExited Then
            pProcess.Dispose()
            pProcess = Process.Start("MSPaint.exe")
            Threading.Thread.Sleep(500)
            SetParent(pProcess.MainWindowHandle, panEditor.Handle)
            SendMessage(pProcess.MainWindowHandle, WM_SYSCOMMAND, SC_MAXIMIZE, 0)
        End If
        [File] = e.Node.Tag
        ' If the file server returns nothing for this path, the canvas is cleared with select-all
        ' and Delete instead of showing the previous image.
        Dim dbFile = clsFileServer_.GetFile(e.Node.Tag, 0, -1)
        If Not IsNothing(dbFile) Then
            Dim bmpFile = New Bitmap(fGetFile(dbFile, Nothing))
            My.Computer.Clipboard.SetImage(bmpFile)
            ' Only the local bitmap is disposed; the image is pasted from the clipboard.
            bmpFile.Dispose()
            SetForegroundWindow(pProcess.MainWindowHandle)
            Threading.Thread.Sleep(500)
            SendKeys.Send("^v")
            SendKeys.Send("^+x")
        Else
            SetForegroundWindow(pProcess.MainWindowHandle)
            Threading.Thread.Sleep(500)
            SendKeys.Send("^a")
            SendKeys.Send("{DELETE}")
        End If
        Me.Activate()
    End Sub
    Private Sub trvFile_AfterLabelEdit(sender As Object, e As NodeLabelEditEventArgs) Handles trvFile.AfterLabelEdit
        ' Label editing is switched on only by the menu handlers and turned off here, so a click
        ' on a node never starts a rename.
        trvFile.LabelEdit = False
        ' e.Label is Nothing when the edit was cancelled, so the row is left untouched.
        If IsNothing(e.Label) Then Exit Sub
        Dim nodes As DataRow()
        nodes = tblFile.Select("id=" & e.Node.Name)
        If nodes.Length = 0 Then Exit Sub
        nodes(0)("foldername") = e.Label
        If Not duLieuLamViec_.CNDatarow(nodes(0), "anhluocdo", "", "", -1, True) Then
            ' If the save fails, RejectChanges restores the row's previous foldername.
            nodes(0).RejectChanges()
        End If
    End Sub
    Private Sub mnuFolder_Click(sender As Object, e As EventArgs) Handles mnuFolder.Click
        If Not Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.Add, Quyens.QQuanAnhLuocDo, ChucNang.Them_Ket, "", True, "", "", True) Then Exit Sub
        Dim dr = tblFile.NewRow
        ' The new folder is a sibling of the selected node: for a selected node whose parent has
        ' key 3, cha becomes 3. With no selection or a root selected, cha stays null and the
        ' folder becomes a new root.
        If Not IsNothing(trvFile.SelectedNode) AndAlso Not IsNothing(trvFile.SelectedNode.Parent) Then
            dr("cha") = trvFile.SelectedNode.Parent.Name
        End If
        dr("foldername") = "New folder"
        tblFile.Rows.Add(dr)
        Dim id As Integer
        ' After a successful save, id holds the new row's key; AcceptChanges marks the row
        ' unchanged so a later rename or delete is saved as an update or delete of an existing
        ' row.
        If duLieuLamViec_.CNDatarow(dr, "anhluocdo", "", "CO", id, True) Then
            dr("id") = id
            dr.AcceptChanges()
            Dim node As TreeNode
            If IsNothing(trvFile.SelectedNode) OrElse IsNothing(trvFile.SelectedNode.Parent) Then
                ' The node key is the new id, so Find and tblFile.Select can match it later; the
                ' rename starts at once and is saved by AfterLabelEdit.
                node = trvFile.Nodes.Add(id.ToString, "New folder", "folder", "folder")
            Else
                node = trvFile.SelectedNode.Parent.Nodes.Add(id.ToString, "New folder", "subfolder", "subfolder")
            End If
            trvFile.SelectedNode = node
            trvFile.LabelEdit = True
            node.BeginEdit()
        End If
    End Sub

    Private Sub mnuSubFolder_Click(sender As Object, e As EventArgs) Handles mnuSubFolder.Click
        If Not Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.Add, Quyens.QQuanAnhLuocDo, ChucNang.Them_Ket, "", True, "", "", True) Then Exit Sub
        Dim dr = tblFile.NewRow
        ' Needs a selected folder node; the context menu enables this item only when one is
        ' selected.
        dr("cha") = trvFile.SelectedNode.Name
        dr("foldername") = "New folder"
        tblFile.Rows.Add(dr)
        Dim id As Integer
        If duLieuLamViec_.CNDatarow(dr, "anhluocdo", "", "CO", id, True) Then
            dr("id") = id
            dr.AcceptChanges()
            Dim node As TreeNode
            node = trvFile.SelectedNode.Nodes.Add(id.ToString, "New folder", "subfolder", "subfolder")
            trvFile.SelectedNode = node
            trvFile.LabelEdit = True
            node.BeginEdit()
        End If
    End Sub

    Private Sub mnuFile_Click(sender As Object, e As EventArgs) Handles mnuFile.Click
        If Not Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.Add, Quyens.QQuanAnhLuocDo, ChucNang.Them_Ket, "", True, "", "", True) Then Exit Sub
        With New OpenFileDialog
            .CheckFileExists = True
            .Filter = "Image Files (*.jpg; *.bmp; *.gif; *.tif; *.jpeg; *.png)|*.jpg;*.bmp;*.gif;*.tif;*.jpeg;*.png"
            Dim dr As DataRow
            Dim id As Integer
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                dr = tblFile.NewRow
                ' With an image node selected, its existing row is reused and only the stored file
                ' is replaced; the new row made just above is discarded. With a folder selected, a
                ' new child row is added.
                If Not IsNothing(trvFile.SelectedNode.Tag) Then
                    Dim nodes = tblFile.Select("id=" & trvFile.SelectedNode.Name)
                    dr = nodes(0)
                    dr("filename") = sDuongDanAnhBenhNhan_ & "\AnhLuocDo\LuocDo" & trvFile.SelectedNode.Name & "."
                Else
                    dr("cha") = trvFile.SelectedNode.Name
                    dr("foldername") = "New file"
                    tblFile.Rows.Add(dr)
                End If

                If duLieuLamViec_.CNDatarow(dr, "anhluocdo", "", "CO", id, True) Then
                    ' An id of -1 is treated as no new key, and the row's id is then left as it
                    ' is.
                    If id <> -1 Then
                        dr("id") = id
                        dr.AcceptChanges()

                        ' A newly inserted row has no filename yet, so one is built from its new
                        ' id and saved again: for id 42 the name is the base path plus
                        ' "\AnhLuocDo\LuocDo42.".
                        If IsDBNull(dr("filename")) Then
                            dr("filename") = sDuongDanAnhBenhNhan_ & "\AnhLuocDo\LuocDo" & id & "."
                            duLieuLamViec_.CNDatarow(dr, "anhluocdo", "", "", -1, True)
                        End If
                    End If

                    ' The chosen local file is uploaded under the row's filename, which is also
                    ' what the node's Tag will hold.
                    clsFileServer_.SetFile(dr("filename"), .FileName)

                    If IsNothing(trvFile.SelectedNode.Tag) Then
                        Dim tn As TreeNode
                        tn = trvFile.SelectedNode.Nodes.Add(id.ToString, "New file", "file", "file")
                        tn.Tag = dr("filename")
                        trvFile.SelectedNode = tn
                        trvFile.LabelEdit = True
                        tn.BeginEdit()
                    Else
                        trvFile.SelectedNode.Tag = dr("filename")
                    End If
                End If

            End If
        End With
    End Sub

    Private Sub mnuEditName_Click(sender As Object, e As EventArgs) Handles mnuEditName.Click
        If Not Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.Add, Quyens.QQuanAnhLuocDo, ChucNang.Them_Ket, "", True, "", "", True) Then Exit Sub
        ' Turning LabelEdit on here is undone in AfterLabelEdit once the edit ends.
        trvFile.LabelEdit = True
        trvFile.SelectedNode.BeginEdit()
    End Sub

    Private Sub mnuDelete_Click(sender As Object, e As EventArgs) Handles mnuDelete.Click
        If Not Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.Add, Quyens.QQuanAnhLuocDo, ChucNang.Them_Ket, "", True, "", "", True) Then Exit Sub
        Dim nodes As DataRow()
        nodes = tblFile.Select("id=" & trvFile.SelectedNode.Name)
        If nodes.Length = 0 Then Exit Sub

        If IsNothing(trvFile.SelectedNode.Tag) Then
            ' The confirmation text differs for folders (no Tag) and images.
            If MsgBox("Bạn muốn xóa thư mục đang chọn?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Thông báo", Nothing, 0) = MsgBoxResult.No Then Exit Sub
        Else
            If MsgBox("Bạn muốn xóa ảnh đang chọn?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Thông báo", Nothing, 0) = MsgBoxResult.No Then Exit Sub
        End If
        ' Delete only marks the row; CNDatarow writes the deletion, and the node is removed only
        ' if that write succeeds.
        nodes(0).Delete()
        If duLieuLamViec_.CNDatarow(nodes(0), "anhluocdo", "", "", -1, True) Then
            If IsNothing(trvFile.SelectedNode.Parent) Then  'Khong co cha
                trvFile.Nodes.Remove(trvFile.SelectedNode)
            Else
                trvFile.SelectedNode.Parent.Nodes.Remove(trvFile.SelectedNode)
            End If
        Else
            ' RejectChanges undoes the Deleted mark so the row stays in tblFile and the tree stays
            ' unchanged.
            CType(nodes(0), DataRow).RejectChanges()
        End If

    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' Subfolders can be added only under a folder, and only nodes without children can be
        ' deleted, so a folder must be emptied before it can be removed.
        mnuSubFolder.Enabled = Not IsNothing(trvFile.SelectedNode) AndAlso IsNothing(trvFile.SelectedNode.Tag)
        mnuFile.Enabled = Not IsNothing(trvFile.SelectedNode)
        If IsNothing(trvFile.SelectedNode) OrElse IsNothing(trvFile.SelectedNode.Tag) Then
            mnuFile.Text = "Nạp ảnh lược đồ vào thư mục"
        Else
            mnuFile.Text = "Thay đổi ảnh lược đồ"
        End If
        mnuEditName.Enabled = Not IsNothing(trvFile.SelectedNode)
        mnuDelete.Enabled = Not IsNothing(trvFile.SelectedNode) AndAlso trvFile.SelectedNode.Nodes.Count = 0
    End Sub

    Private Sub SearchBox1_SearchingStart(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles SearchBox1.SearchingStart
        Dim tn As TreeNode = Nothing
        trvFile.CollapseAll()
        If Not IsNothing(tnDataRow) AndAlso tnDataRow.Length > 0 Then
            For Each drDataRow As DataRow In tnDataRow
                ' Fields of a deleted or detached row cannot be read, so such rows from the
                ' previous search are skipped.
                If drDataRow.RowState = DataRowState.Deleted OrElse drDataRow.RowState = DataRowState.Detached Then Continue For
                Dim tns = trvFile.Nodes.Find(drDataRow("id").ToString, True)
                If tns.Length = 0 Then Continue For
                tn = tns(0)
                tn.BackColor = Nothing
            Next
        End If
        ' An empty search clears the highlight list and stops after removing the old highlights.
        If SearchBox1.Text.Length = 0 Then
            tnDataRow = {}
            Return
        End If

        Dim tbl = tblFile
        ' Exactly one box checked limits the search to folders (null filename) or images
        ' (non-empty filename); both or neither checked searches every row.
        If (chkFolder.Checked And Not chkFile.Checked) Or (Not chkFolder.Checked And chkFile.Checked) Then
            tnDataRow = tblFile.Select("filename" & If(chkFolder.Checked, " Is Null ", "<>''"))
            If tnDataRow.Length > 0 Then
                ' CopyToDataTable throws on an empty array, so an empty clone with the same
                ' columns is used instead.
                tbl = tnDataRow.CopyToDataTable
            Else
                tbl = tblFile.Clone
            End If
        End If

        tnDataRow = SearchManager.DoFilterExtenal(tbl, SearchBox1.Text, "foldername")

        If Not IsNothing(tnDataRow) AndAlso tnDataRow.Length > 0 Then
            For Each drDataRow As DataRow In tnDataRow
                ' The filtered rows keep their original id, so each is mapped back to its node by
                ' key; every match turns red, and the last one ends up selected.
                tn = trvFile.Nodes.Find(drDataRow("id").ToString, True)(0)
                tn.BackColor = Color.Red
                trvFile.SelectedNode = tn
            Next
        End If
    End Sub
End Class

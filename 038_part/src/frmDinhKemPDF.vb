' Keeps the PDF attachments of one MaThanhToanCT record, listing them in dtPDF and letting the
' user upload, open or delete a file from button columns in each row. The caller must set MaKCB
' and MaThanhToanCT before showing the form, because the list query, the storage folder and every
' stored procedure call use them. On load, ReloadPDFLIST binds the result of usp_GetsPDF to the
' grid. A click in the clupload or cldelete column goes to UploadFile, DownloadFile or DeleteFile,
' and then the list is reloaded so the grid shows the new state.
Imports LrHelperCore
Imports LrSystemCore
Imports System.Windows.Forms
Imports System.IO
Imports System.Reflection

Public Class frmDinhKemPDF

    Private sMsg_ As String
    Private _MaKCB As String
    ''' <summary>
    ''' Identifies the parent record; it is sent to every stored procedure and is also used as a
    ''' folder segment for both server and local paths.
    ''' </summary>
    Private _MaThanhToanCT As Long

    Public Property MaKCB As String
        Get
            Return _MaKCB
        End Get
        Set(value As String)
            _MaKCB = value
        End Set
    End Property

    Public Property MaThanhToanCT As Long
        Get
            Return _MaThanhToanCT
        End Get
        Set(value As Long)
            _MaThanhToanCT = value
        End Set
    End Property

    ''' <summary>
    ''' Draws a centred icon over the button cell. For example, with a cell 40 wide at X=100 and a
    ''' 16-pixel image, the image lands at 40/2-16/2+100=112. Setting Handled stops the default
    ''' painting from drawing over the icon.
    ''' </summary>
    Private Sub dtgPDF_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dtgPDF.CellPainting
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub

        Dim drData As DataRow = GetValCurentRow(dtgPDF, "", e.RowIndex)
        If dtgPDF.Columns(e.ColumnIndex).Name = "clupload" Then
            Dim img As Bitmap = My.Resources.MoveUp
            If drData IsNot Nothing AndAlso drData.Item("tenfile").ToString <> String.Empty Then img = My.Resources.MoveDown
            e.Paint(e.CellBounds, DataGridViewPaintParts.All)
            e.Graphics.DrawImage(img, CInt(e.CellBounds.Width / 2 - img.Width / 2) + e.CellBounds.X, CInt((e.CellBounds.Height / 2) - (img.Height / 2)) + e.CellBounds.Y)
            e.Handled = True
        ElseIf dtgPDF.Columns(e.ColumnIndex).Name = "cldelete" Then
            e.Paint(e.CellBounds, DataGridViewPaintParts.All)
            e.Graphics.DrawImage(My.Resources.trash, CInt(e.CellBounds.Width / 2 - My.Resources.trash.Width / 2) + e.CellBounds.X, CInt((e.CellBounds.Height / 2) - (My.Resources.trash.Height / 2)) + e.CellBounds.Y)
            e.Handled = True
        End If
    End Sub

    Private Sub dtgPDF_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dtgPDF.CellContentClick
        Dim oDTG As DataGridView = CType(sender, DataGridView)
        Dim drData As DataRow = GetValCurentRow(dtgPDF, "", e.RowIndex)
        ' Only button columns react, and header clicks (RowIndex -1) are ignored.
        If oDTG.Columns(e.ColumnIndex).[GetType]() IsNot GetType(DataGridViewButtonColumn) OrElse e.RowIndex < 0 Then Exit Sub

        If dtgPDF.Columns(e.ColumnIndex).Name = "cldelete" Then
            If drData Is Nothing Then
                MsgBox("Không tìm thấy dòng dữ liệu!", MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)
                Exit Sub
            End If
            DeleteFile(drData)
        ElseIf dtgPDF.Columns(e.ColumnIndex).Name = "clupload" Then
            If drData Is Nothing OrElse drData.Item("tenfile").ToString = String.Empty Then
                UploadFile()
            Else
                DownloadFile(drData)
            End If
        End If
        ' Runs after every handled click, including a cancelled dialog, so inserts and deletes
        ' show in the grid.
        ReloadPDFLIST()
        dtgPDF.Refresh()
    End Sub

    Private Sub UploadFile()
        ' Uploads need the server root folder, because it is the first segment of the stored path.
        If sDuongDanPDFBenhNhan_ = "" Then
            MsgBox("Vui lòng thiết lập đường dẫn PDF trước: sDuongDanPDFBenhNhan_", MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)
            Exit Sub
        End If
        'duyet file
        Dim dlgOpen As New OpenFileDialog()
        dlgOpen.Filter = "PDF File (.PDF)|*.PDF"
        If dlgOpen.ShowDialog = DialogResult.OK Then
            ' The server-side name is MaThanhToanCT plus a timestamp to the second, e.g.
            ' 125_<yyyyMMddHHmmss>.pdf, so different uploads for one record get different names.
            Dim tenfile As String = String.Format("{0}_{1}.pdf", MaThanhToanCT, Now(Nothing).ToString("yyyyMMddHHmmss"))
            ' Builds root\MaKCB\MaThanhToanCT\name; VB converts the Long argument to a string.
            Dim path As String = IO.Path.Combine(sDuongDanPDFBenhNhan_, MaKCB, MaThanhToanCT, tenfile)

            'copy file vao thu muc
            clsFileServer_.SetFile(path, dlgOpen.FileName)

            ' Parameters are passed as flat triplets of name, SQL type and value.
            Dim lstParam As New List(Of Object)
            lstParam.AddRange(New Object() {"mathanhtoanct", SqlDbType.BigInt, MaThanhToanCT})
            lstParam.AddRange(New Object() {"duongdan", SqlDbType.NVarChar, path})
            ' tenfile stores the user's original file name, not the generated one in path;
            ' DownloadFile later saves under this name.
            lstParam.AddRange(New Object() {"tenfile", SqlDbType.NVarChar, IO.Path.GetFileName(dlgOpen.FileName)})
            lstParam.AddRange(New Object() {"makcb", SqlDbType.NVarChar, MaKCB})
            lstParam.AddRange(New Object() {"id", SqlDbType.BigInt, fSinhMa("giaytongoaihis", "id", "", "", "", False, False, "", "")})

            If Not duLieuLamViec_.StoredExec("usp_CLS_InsertPDF", sMsg_, lstParam.ToArray) Then
                MsgBox("Có lỗi khi upload file PDF" & vbCrLf & sMsg_, MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)
                Exit Sub
            End If
            'reload lai lock
            ReloadPDFLIST()
        End If
    End Sub

    Private Sub DeleteFile(dr As DataRow)
        ' Rows with no stored path are skipped without a prompt.
        If dr.Item("duongdan").ToString = String.Empty Then Exit Sub
        If MessageBox.Show("Bạn có chắc chắn muốn xoá file đang chọn?", "Thông báo", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            If dr Is Nothing Then
                MsgBox("Không tìm thấy dòng dữ liệu!", MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)
                Exit Sub
            End If
            Dim lstParam As New List(Of Object)
            lstParam.AddRange(New Object() {"path", SqlDbType.NVarChar, dr.Item("duongdan")})
            lstParam.AddRange(New Object() {"tenfile", SqlDbType.NVarChar, dr.Item("tenfile")})
            lstParam.AddRange(New Object() {"makcb", SqlDbType.NVarChar, dr.Item("makcb")})
            lstParam.AddRange(New Object() {"mathanhtoanct", SqlDbType.BigInt, MaThanhToanCT})

            If Not duLieuLamViec_.StoredExec("usp_CLS_DeletePDF", sMsg_, lstParam.ToArray) Then
                MsgBox("Có lỗi khi xóa file:" & sMsg_, MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)
                Exit Sub
            End If
        End If
    End Sub

    Private Sub DownloadFile(dr As DataRow)
        If dtgPDF.CurrentRow Is Nothing Then Exit Sub
        If dr Is Nothing Then
            MsgBox("Không tìm thấy dòng dữ liệu!", MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)
            Exit Sub
        End If
        ' Downloaded copies go under CLSPDF\MaKCB\MaThanhToanCT next to the running executable.
        Dim tempPath As String = System.IO.Path.GetDirectoryName(Assembly.GetEntryAssembly().Location) & String.Format("/CLSPDF/{0}/{1}", MaKCB, MaThanhToanCT)

        If Not Directory.Exists(tempPath) Then
            Directory.CreateDirectory(tempPath)
        End If

        Dim bResults() As Byte = clsFileServer_.GetFile(dr.Item("duongdan"), 0, -1)
        ' A null result from the file server is reported as an invalid path.
        If bResults Is Nothing Then
            MsgBox("Đường dẫn PDF không hợp lệ", MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)
            Exit Sub
        End If

        ' Saved under the original name, so an earlier copy with the same name is overwritten.
        File.WriteAllBytes(IO.Path.Combine(tempPath, dr.Item("tenfile")), bResults)
        ' Opens the folder in the shell, not the PDF itself.
        Process.Start(tempPath)
    End Sub

    Private Sub ReloadPDFLIST()
        Dim dt As DataTable = duLieuLamViec_.StoredToDatatable("usp_GetsPDF", sMsg_, New Object() {"mathanhtoanct", SqlDbType.BigInt, MaThanhToanCT})
        If dt Is Nothing Then
            MsgBox("Có lỗi khi lấy danh sách file PDF " & sMsg_, MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)
            Exit Sub
        End If
        ' With AutoGenerateColumns off, only the designer columns are shown; their bindings pick
        ' fields from the new table.
        dtgPDF.AutoGenerateColumns = False
        dtgPDF.DataSource = dt
    End Sub

    Private Sub frmDinhKemPDF_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ShowIcon = False
        ReloadPDFLIST()
    End Sub
End Class

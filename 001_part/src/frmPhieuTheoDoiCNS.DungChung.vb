' Supports a form that records care tracking: it opens a nursing-diagnosis form for the current
' visit, wraps text into lines that fit a pixel width, picks a column count by print template,
' loads per-record conventions into a grid, previews and zooms a page image, and refreshes a
' conventions string from a stored procedure. GetLineText splits text at hard line breaks and
' hands each piece to GetLineTextNoneEnter for word wrapping. SetAnh records the preview's base
' size in iRongAnh and iCaoAnh, which ZoomX then scales by iZoom. LoadQuyUocTheoPhieu fills
' oDtDSQU_, which dtgQuyUoc_RowEnter reads to show the selected convention's text.
Imports LrSystemCore
Imports LrHelperCore
Imports System.Drawing.Printing

Partial Public Class frmPhieuTheoDoiCNS
    Inherits System.Windows.Forms.Form

#Region "Kham benh"

#End Region
#Region "Chuc nang dung chung voi tat ca cac form con trong form nay (tat ca cac phan)"

#End Region

    Private Sub btnChanDoanDD_Click(sender As Object, e As EventArgs) Handles btnChanDoanDD.Click
        ' Without a visit code nothing is opened.
        If (Me.ucHC.LrMaKCB = "") Then
            Exit Sub
        End If

        ModOpenForm.OpenNewForm(New frmChanDoanDieuDuong() With {.sMakcb = Me.ucHC.LrMaKCB _
                                                                 , .iMaDieuTri = LrMaDieuTri _
                                                                 , .iMaDieuTriDN = LrMaDieuTriDN _
                                                                 , .iMaKhamBenh = LrMaKhamBenh _
                                                                 , .sMaKK_ = sMaKK_
                                                               })
    End Sub

    ''' <summary>
    ''' Hàm lấy các ký tự trên 1 dòng với text cho trước và chiều rộng cho trước
    ''' </summary>
    ''' <param name="wDau"> dùng cho dòng đầu khi có xuống dòng</param>
    Public Function GetLineText(ByVal s As String, ByVal f As Font, ByVal w As Decimal, Optional ByVal wDau As Decimal = -1) As List(Of String)
        ' The -1 default means the first line uses the same width as the rest.
        If wDau = -1 Then
            wDau = w
        End If
        ' CRLF is replaced before lone CR; in the other order each CRLF would become two LFs and
        ' add an empty line.
        s = s.Replace(vbCrLf, vbLf)
        s = s.Replace(ControlChars.Cr, ControlChars.Lf)
        Dim arrLine() As String = s.Split(ControlChars.Lf)

        Dim lstLine As New List(Of String)
        Dim count As Integer = 0
        For Each line In arrLine
            ' Only the first hard line gets the first-line width; lines after a break use w. Both
            ' widths are padded by 20, so with w = 200 a line grows while its measured width stays
            ' under 220.
            If count = 0 Then
                lstLine.AddRange(GetLineTextNoneEnter(line, f, w + 20, wDau + 20))
            Else
                lstLine.AddRange(GetLineTextNoneEnter(line, f, w + 20, w + 20))
            End If
            count += 1
        Next
        Return lstLine
    End Function

    Public Function GetLineTextNoneEnter(ByVal s As String, ByVal f As Font, ByVal w As Decimal, ByVal wDau As Decimal) As List(Of String)

        Dim lstLine As New List(Of String)
        ' Splitting on single spaces keeps empty entries for repeated spaces, and these are
        ' rejoined with spaces. An empty string yields one empty entry, so one empty line comes
        ' back.
        Dim arrText As List(Of String) = s.Split(" "c).ToList
        ' Each pass builds one output line, and the loop ends when no words remain.
        Do While 1 = 1
            Dim sTemp As String = ""
            ' The first word is placed without measuring, so a word wider than the limit still
            ' gets its own line instead of stalling the loop.
            sTemp += arrText(0)
            arrText.Remove(arrText(0))
            Dim rangBuoc As New PdfPaintingSurport
            ' The limit is wDau while no line has been produced yet and w afterwards. The
            ' comparison is strict, so text exactly at the limit wraps.
            Do While arrText.Count > 0 AndAlso TextRenderer.MeasureText(sTemp & " " & arrText(0), f).Width < If(lstLine.Count = 0, wDau, w)
                sTemp += " " & arrText(0)
                arrText.Remove(arrText(0))
            Loop
            lstLine.Add(sTemp)
            If arrText.Count = 0 Then
                Exit Do
            End If
        Loop

        Return lstLine
    End Function

    Private Function GetSoCot(ByVal iMauIn As Integer) As Integer
        Dim iSoCot As Integer = CInt(If(Me.cboTLMauIn.SelectedValue = 5, LocBien(Me.txtTLSoCotA3.Text, Kieu._1so, 32, "", False), LocBien(Me.txtTLSoCot.Text, Kieu._1so, 16, "", False)))
        ' Templates 5 and 7 read the A3 column box, 6 and 8 read the template 2/3 box, and all
        ' others read the standard box.
        Select Case iMauIn
            Case 5, 7
                Return LocBien(Me.txtTLSoCotA3.Text, Kieu._1so, 32, "", False)
            Case 6, 8
                Return LocBien(Me.txtTLSoCotMau23.Text, Kieu._1so, 16, "", False)
            Case Else
                Return LocBien(Me.txtTLSoCot.Text, Kieu._1so, 16, "", False)
        End Select
    End Function

    Private Sub LoadQuyUocTheoPhieu(ByVal matheodoi As Integer)
        ' The query takes conventions flagged suaten = 1 and left-joins this record's saved
        ' versions by idmaquyuoc. noidung falls back to the catalog name, dasua is 1 where a saved
        ' row exists, and edited rows sort first. Dropping the temp tables before and after lets
        ' the query run again on the same connection.
        Dim sqlQuyTrinhgoi As String = <sql>
                                IF OBJECT_ID('tempdb..#dtquyuoc') IS NOT NULL DROP TABLE #dtquyuoc
                                IF OBJECT_ID('tempdb..#dtquyuocbn') IS NOT NULL DROP TABLE #dtquyuocbn

                                SELECT *
                                INTO #dtquyuoc
                                FROM dbo.dmcnsquyuoc b1 (NOLOCK) 
                                WHERE b1.suaten = 1

                                SELECT *
                                INTO #dtquyuocbn
                                FROM dbo.cnsquyuoctheobn b1 (NOLOCK) 
                                WHERE b1.matheodoi = <%= matheodoi %>

                                SELECT b1.idmaquyuoc, b2.matheodoi, ISNULL(b2.noidung, b1.tenquyuoc) noidung, b1.sapxep,  
                                        CAST(IIF(b2.matheodoi IS NULL , 0 ,1) AS BIT) dasua, b1.maquyuoc
                                FROM #dtquyuoc b1
	                                LEFT JOIN #dtquyuocbn b2 ON b2.idmaquyuoc = b1.idmaquyuoc
                                ORDER BY IIF(b2.matheodoi IS NULL , 0 ,1) DESC

                                IF OBJECT_ID('tempdb..#dtquyuoc') IS NOT NULL DROP TABLE #dtquyuoc
                                IF OBJECT_ID('tempdb..#dtquyuocbn') IS NOT NULL DROP TABLE #dtquyuocbn
                            </sql>.Value

        ' The table is kept in oDtDSQU_ because the RowEnter handler reads it.
        oDtDSQU_ = duLieuLamViec_.LayBangDL(sqlQuyTrinhgoi, "", False)
        DinhDangLuoi(dtgQuyUoc, oDtDSQU_, sDinhDangQU_, 0UI, "dgvc", False, False, False)
        dtgQuyUoc.DataSource = oDtDSQU_
    End Sub

    Private Sub dtgQuyUoc_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dtgQuyUoc.RowEnter
        ' The handler does nothing in design mode, during loading, adding or editing, so rows
        ' entered while binding cannot overwrite the text box.
        If Not (ModSystem.CheDoThietKe() = False AndAlso bDangNap_ = False AndAlso bThem_ = False) OrElse Me.bSua_ Then
            Exit Sub
        Else
            ' An empty table or a row index past the grid clears the text box.
            If oDtDSQU_ Is Nothing OrElse oDtDSQU_.Rows.Count = 0 OrElse e.RowIndex >= Me.dtgQuyUoc.RowCount Then
                Me.txtnoidungquyuoc.Text = ""
                Exit Sub
            End If
            Dim drView As DataGridViewRow = Me.dtgQuyUoc.Rows(e.RowIndex)
            Dim r As DataRow = CType(drView.DataBoundItem, DataRowView).Row
            Me.txtnoidungquyuoc.Text = r("noidung").ToString()
        End If

    End Sub

    Public Sub ZoomX(ByVal bPhongTo As Boolean)
        If bPhongTo Then
            ' Zoom moves in steps of 0.25. Growth stops at 4, and shrinking stops once the factor
            ' is at or below 0.4, so from 0.5 one more step gives 0.25.
            If iZoom < 4 Then
                iZoom += 0.25
            End If
        Else
            If iZoom > 0.4 Then
                iZoom -= 0.25
            End If
        End If

        ' Scaling from the base size saved by SetAnh keeps repeated zooms from compounding.
        Me.picView.Width = iRongAnh * iZoom
        Me.picView.Height = iCaoAnh * iZoom

        With Me.pnHienThi
            ' Turning AutoScroll off and back on makes the panel recompute its scroll range for
            ' the new picture size.
            Dim bTam = .AutoScroll
            .AutoScroll = False
            .AutoScroll = bTam
            ' The offset is negative when the picture is larger than the panel; Math.Max then pins
            ' it at 0. AutoScrollPosition is negative when scrolled, so multiplying by -1 gives
            ' the scrolled distance.
            Dim x As Integer = (.ClientSize.Width - Me.picView.Width) \ 2
            Dim y As Integer = (.ClientSize.Height - Me.picView.Height) \ 2

            Me.picView.Location = New Point( _
            Math.Max(0, .AutoScrollPosition.X * -1 + x), _
            Math.Max(0, .AutoScrollPosition.Y * -1 + y))
        End With

    End Sub

    Private Sub pnHienThi_MouseWheel(sender As System.Object, e As System.Windows.Forms.MouseEventArgs)
        ' The check requires Control alone, so Ctrl+Shift does not zoom. Scrolling the wheel up
        ' enlarges the picture.
        If ModifierKeys = Keys.Control Then
            If e.Delta > 0 Then
                ZoomX(True)
            Else
                ZoomX(False)
            End If
        End If
    End Sub

    Private Sub SetAnh(ByVal _bmp As System.Drawing.Bitmap)
        If _bmp IsNot Nothing Then

            ' Landscape fits the panel width and derives the height from the bitmap's ratio; a
            ' 1000x500 bitmap in an 800-wide panel becomes 800x400. Portrait fits the height
            ' instead.
            If bInNgang Then
                Me.picView.Width = Me.pnHienThi.Width
                Me.picView.Height = Me.pnHienThi.Width * (_bmp.Height / _bmp.Width)


                Me.picView.Left = pnHienThi.Left
                Me.picView.Top = (pnHienThi.Height - Me.picView.Height) / 2
            Else
                Me.picView.Height = Me.pnHienThi.Height
                Me.picView.Width = Me.pnHienThi.Height * (_bmp.Width / _bmp.Height)

                Me.picView.Top = pnHienThi.Top
                Me.picView.Left = (pnHienThi.Width - Me.picView.Width) / 2
            End If

            ' This base size is the reference for ZoomX.
            iRongAnh = Me.picView.Width
            iCaoAnh = Me.picView.Height
        Else
            ' A null bitmap collapses both the picture and its base size to zero, so later zooms
            ' keep it at zero.
            Me.picView.Width = 0
            Me.picView.Height = 0
            iRongAnh = Me.picView.Width
            iCaoAnh = Me.picView.Height
        End If

        Me.picView.BackgroundImage = _bmp
        Me.picView.BackgroundImageLayout = ImageLayout.Zoom

    End Sub

    Private Sub btnLayQU_Click(sender As Object, e As EventArgs) Handles btnLayQU.Click
        ' The popup is kept open while the dialog shows and is restored on both the cancel path
        ' and the normal path.
        Me.btnDiUng.PopupAutoClose = False
        If ModMsgBox.MsgBox("Bạn muốn cập nhật lại thông tin quy ước ?", MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "Thông báo", Nothing, 0) = MsgBoxResult.Cancel Then
            Me.btnDiUng.PopupAutoClose = True
            Exit Sub
        End If
        Dim sloi As String = ""
        ' Errors come back through sloi. On success, the first row's chuoiquyuoc replaces the
        ' selection, and an empty result leaves it unchanged.
        Dim tbThucHien As DataTable = duLieuLamViec_.StoredToDatatable("spgettienichquyuoccns", sloi, _
                                                                       New Object() {"makcb", SqlDbType.NVarChar, LrMaKcb})
        If sloi <> "" Then
            ModMsgBox.MsgBox(sloi, _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing, 0)
        Else
            If Not tbThucHien Is Nothing AndAlso tbThucHien.Rows.Count > 0 Then
                txtquyuoc.SelectedString = tbThucHien.Rows(0)("chuoiquyuoc").ToString()
            End If
        End If
        Me.btnDiUng.PopupAutoClose = True
    End Sub

End Class

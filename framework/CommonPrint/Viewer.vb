Namespace CommonPrint
    ''' <summary>Which edges of a control get a border line.</summary>
    <ComponentModel.TypeConverter(GetType(ComponentModel.ExpandableObjectConverter))>
    Public Class DrawBorderSides
        ''' <summary>
        ''' Each side defaults to True. OnPaint reads only Top and Bottom, so a new viewer draws a
        ''' line along its top and bottom edges until the designer clears them.
        ''' </summary>
        Public Property Left As Boolean = True
        Public Property Top As Boolean = True
        Public Property Right As Boolean = True
        Public Property Bottom As Boolean = True
    End Class

    ''' <summary>Shows the pages of a PrtDocument one under another, scaled by ZoomFactor (percent).</summary>
    Public Class DocumentViewer
        Inherits ScrollableControl

        ''' <summary>
        ''' The shown document. It is set through Document so that the page counter and scroll area
        ''' are reset with it.
        ''' </summary>
        Private _doc As PrtDocument
        ''' <summary>
        ''' Zoom in percent. The ZoomFactor setter keeps it within 10 to 500, and PxPerMm scales
        ''' every page by it.
        ''' </summary>
        Private _zoom As Single = 100
        Public Event DocumentChanged As EventHandler
        Public Event ZoomFactorChanged As EventHandler

        Public Sub New()
            ' Double buffering, together with AllPaintingInWmPaint and UserPaint, keeps scrolling
            ' from flickering. ResizeRedraw repaints the whole client, because the visibility test
            ' in OnPaint depends on Height.
            DoubleBuffered = True
            ' The scroll bars come from AutoScroll plus the AutoScrollMinSize that UpdateLayout
            ' computes over the stacked pages.
            AutoScroll = True
            BackColor = Color.Gray
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
        End Sub

        ''' <summary>
        ''' Content serialization makes the designer save the flags inside the nested
        ''' DrawBorderSides object rather than the object itself.
        ''' </summary>
        <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Content)>
        Public ReadOnly Property DrawBorder As New DrawBorderSides
        ''' <summary>Kept for the designer files; size changes always relayout the pages.</summary>
        Public Property HoldSizeChangedInit As Boolean

        <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public Property Document As PrtDocument
            Get
                Return _doc
            End Get
            Set(value As PrtDocument)
                _doc = value
                ' Going back to the first page before relayout keeps CurrentPage from pointing
                ' past the end of a shorter new document.
                CurrentPage = 0
                UpdateLayout()
                ' The event is raised last, so a handler such as DocPageNavigation.ShowPage
                ' already reads the new PageCount.
                RaiseEvent DocumentChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property ZoomFactor As Single
            Get
                Return _zoom
            End Get
            Set(value As Single)
                ' Out-of-range values are clamped: 5 becomes 10 and 520 becomes 500.
                ' DocPageLayout's steps of 10 therefore stop at the bounds.
                _zoom = Math.Max(10, Math.Min(500, value))
                UpdateLayout()
                RaiseEvent ZoomFactorChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>
        ''' Zero-based page index, written by Document and GoToPage and shown one-based by
        ''' DocPageNavigation.
        ''' </summary>
        Public Property CurrentPage As Integer

        Public ReadOnly Property PageCount As Integer
            Get
                Return If(_doc Is Nothing, 0, _doc.PageCount)
            End Get
        End Property

        Private ReadOnly Property PxPerMm As Single
            Get
                ' Pixels per millimetre at 96 dpi, about 3.78 at 100%. A page 210 mm wide is then
                ' about 794 px, and about 397 px at 50%.
                Return 96.0F / 25.4F * _zoom / 100
            End Get
        End Property

        ''' <summary>
        ''' Pages are stacked at x = 10, with a 10 px gap above each page. Page i's top is found by
        ''' adding up the heights of pages 0 to i-1. For example, two 297 mm pages at 100% (about
        ''' 1122.5 px each) start at y = 10 and y = 1142.5.
        ''' </summary>
        Private Function PageRect(i As Integer) As RectangleF
            Dim y = 10.0F
            For k = 0 To i
                Dim pi = _doc.Page(k).PaperInfo
                Dim r As New RectangleF(10, y, CSng(pi.PaperWidth) * PxPerMm, CSng(pi.PaperHeight) * PxPerMm)
                If k = i Then Return r
                y += r.Height + 10
            Next
            ' Reached only for a negative i, because the loop returns when k reaches i.
            Return RectangleF.Empty
        End Function

        Private Sub UpdateLayout()
            If _doc Is Nothing OrElse _doc.PageCount = 0 Then
                AutoScrollMinSize = Size.Empty
            Else
                Dim last = PageRect(_doc.PageCount - 1)
                ' The scroll area is the widest page plus 10 px on each side, and the bottom of
                ' the last page plus a 10 px margin. This lets pages of mixed sizes all be
                ' scrolled to.
                AutoScrollMinSize = New Size(CInt(_doc.Pages.Max(Function(p) p.PaperInfo.PaperWidth) * PxPerMm) + 20, CInt(last.Bottom) + 10)
            End If
            Invalidate()
        End Sub

        ''' <summary>Scrolls page i into view.</summary>
        Public Sub GoToPage(i As Integer)
            If _doc Is Nothing OrElse _doc.PageCount = 0 Then Return
            ' Clamping makes "<" on the first page and ">" on the last page leave the page
            ' unchanged.
            CurrentPage = Math.Max(0, Math.Min(_doc.PageCount - 1, i))
            ' The page's top minus its 10 px margin is given as a positive offset. Page 0 (y = 10)
            ' therefore scrolls to 0.
            AutoScrollPosition = New Point(0, CInt(PageRect(CurrentPage).Y) - 10)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            ' The border lines use client coordinates, so they stay put while the pages scroll.
            If DrawBorder.Top Then e.Graphics.DrawLine(Pens.DimGray, 0, 0, Width, 0)
            If DrawBorder.Bottom Then e.Graphics.DrawLine(Pens.DimGray, 0, Height - 1, Width, Height - 1)
            If _doc Is Nothing Then Return
            For i = 0 To _doc.PageCount - 1
                Dim r = PageRect(i)
                ' AutoScrollPosition is zero or negative, so adding it moves layout coordinates
                ' into client coordinates.
                r.Offset(AutoScrollPosition.X, AutoScrollPosition.Y)
                ' Pages that lie wholly above or below the client area are skipped. Their
                ' rectangles are still computed to find each following page's position.
                If r.Bottom < 0 OrElse r.Top > Height Then Continue For
                ' The paper is filled white first; the page content is then drawn over it at the
                ' same scale and origin.
                e.Graphics.FillRectangle(Brushes.White, r)
                DocRenderer.DrawPage(e.Graphics, _doc.Page(i), PxPerMm, r.X, r.Y)
            Next
        End Sub
    End Class

    ''' <summary>First/previous/next/last page buttons and "page/total" for a DocumentViewer.</summary>
    Public Class DocPageNavigation
        Inherits FlowLayoutPanel
        Private _viewer As DocumentViewer
        ''' <summary>
        ''' The constructor places this label between the "&lt;" and "&gt;" buttons.
        ''' </summary>
        Private ReadOnly _lbl As New Label With {.AutoSize = True, .Margin = New Padding(3, 6, 3, 0)}

        Public Sub New()
            AutoSize = True : WrapContents = False
            For Each t In {"|<", "<", ">", ">|"}
                ' The Tag holds the symbol that Nav_Click switches on.
                Dim b As New Button With {.Text = t, .Width = 30, .Tag = t}
                AddHandler b.Click, AddressOf Nav_Click
                Controls.Add(b)
                If t = "<" Then Controls.Add(_lbl)
            Next
        End Sub

        Public Property DocumentViewer As DocumentViewer
            Get
                Return _viewer
            End Get
            Set(value As DocumentViewer)
                ' The handler moves from the old viewer to the new one, so the label follows
                ' document changes of only the attached viewer.
                If _viewer IsNot Nothing Then RemoveHandler _viewer.DocumentChanged, AddressOf ShowPage
                _viewer = value
                If _viewer IsNot Nothing Then AddHandler _viewer.DocumentChanged, AddressOf ShowPage
                ' Refreshes the label at once, because the new viewer may already hold a document.
                ShowPage(Nothing, Nothing)
            End Set
        End Property

        Private Sub Nav_Click(sender As Object, e As EventArgs)
            If _viewer Is Nothing Then Return
            Select Case CStr(CType(sender, Control).Tag)
                Case "|<" : _viewer.GoToPage(0)
                Case "<" : _viewer.GoToPage(_viewer.CurrentPage - 1)
                Case ">" : _viewer.GoToPage(_viewer.CurrentPage + 1)
                Case ">|" : _viewer.GoToPage(_viewer.PageCount - 1)
            End Select
            ' GoToPage raises no event, so the label is refreshed here after every button.
            ShowPage(Nothing, Nothing)
        End Sub

        Private Sub ShowPage(sender As Object, e As EventArgs)
            ' Shown one-based: CurrentPage 0 of a 5-page document reads "1/5".
            _lbl.Text = If(_viewer Is Nothing OrElse _viewer.PageCount = 0, "0/0", (_viewer.CurrentPage + 1) & "/" & _viewer.PageCount)
        End Sub
    End Class

    ''' <summary>Zoom out/in buttons for a DocumentViewer.</summary>
    Public Class DocPageLayout
        Inherits FlowLayoutPanel
        ''' <summary>
        ''' A plain property: the buttons do nothing until a viewer is assigned.
        ''' </summary>
        Public Property DocumentViewer As DocumentViewer

        Public Sub New()
            AutoSize = True : WrapContents = False
            For Each t In {"-", "100%", "+"}
                ' The "100%" button is wider than the one-character buttons.
                Dim b As New Button With {.Text = t, .Width = If(t.Length > 1, 45, 30)}
                AddHandler b.Click, Sub(s, e)
                                        If DocumentViewer Is Nothing Then Return
                                        Select Case CType(s, Button).Text
                                            ' The ZoomFactor setter clamps the value, so repeated
                                            ' "-" clicks stop at 10.
                                            Case "-" : DocumentViewer.ZoomFactor -= 10
                                            Case "+" : DocumentViewer.ZoomFactor += 10
                                            Case Else : DocumentViewer.ZoomFactor = 100
                                        End Select
                                    End Sub
                Controls.Add(b)
            Next
        End Sub
    End Class

    ''' <summary>Preview of a document with Print, Excel and PDF buttons.</summary>
    Public Class frmPrintPreview
        Inherits Form
        Protected WithEvents docViewer As New DocumentViewer With {.Dock = DockStyle.Fill}
        Protected WithEvents pnlTools As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
        Protected WithEvents btnPrint As New Button With {.Text = "In", .AutoSize = True}
        Protected WithEvents btnExcel As New Button With {.Text = "Excel", .AutoSize = True}
        Protected WithEvents btnPDF As New Button With {.Text = "PDF", .AutoSize = True}
        Protected WithEvents btnClose As New Button With {.Text = "Đóng", .AutoSize = True}
        ''' <summary>The document's message (ExtendedProperties "msg") and alert ("alert", in red).</summary>
        Protected lblMsg As New Label With {.Dock = DockStyle.Top, .AutoSize = True, .Padding = New Padding(4), .Visible = False}

        Public Sub New()
            Text = "Xem in"
            Size = New Size(900, 700)
            StartPosition = FormStartPosition.CenterScreen
            ' The navigation and zoom bars are bound to this form's own viewer as they are
            ' created.
            pnlTools.Controls.AddRange({btnPrint, btnExcel, btnPDF, New DocPageNavigation With {.DocumentViewer = docViewer}, New DocPageLayout With {.DocumentViewer = docViewer}, btnClose})
            ' The control added last docks first. pnlTools therefore sits at the very top, lblMsg
            ' below it, and docViewer fills the rest.
            Controls.Add(docViewer)
            Controls.Add(lblMsg)
            Controls.Add(pnlTools)
        End Sub
        Public Sub New(doc As PrtDocument)
            Me.New()
            Document = doc
        End Sub

        Public Property Document As PrtDocument
            Get
                Return docViewer.Document
            End Get
            Set(value As PrtDocument)
                docViewer.Document = value
                ' The window title becomes the document's display text.
                If value IsNot Nothing Then Text = value.GetDisplayText()
                Dim msg As Object = Nothing, alert As Object = Nothing
                If value IsNot Nothing Then value.ExtendedProperties.TryGetValue("msg", msg) : value.ExtendedProperties.TryGetValue("alert", alert)
                ' The alert comes first, then the message, joined by a line break. CStr of a
                ' missing entry gives Nothing, which the filter drops.
                lblMsg.Text = String.Join(vbCrLf, {CStr(alert), CStr(msg)}.Where(Function(x) Not String.IsNullOrEmpty(x)))
                ' The label turns red whenever an "alert" entry exists, even if its text is empty.
                lblMsg.ForeColor = If(alert IsNot Nothing, Color.Red, SystemColors.ControlText)
                ' With neither text, the label is hidden, so no empty strip takes space above the
                ' viewer.
                lblMsg.Visible = lblMsg.Text <> ""
            End Set
        End Property

        Protected Overridable Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
            If Document Is Nothing Then Return
            Try
                PrintConfigs.ActionHandler.PrintDocument(Document, True)
            Catch ex As Exception
                ' Any failure of the configured print handler is shown in a message box titled
                ' with the form's title.
                MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub
        Protected Overridable Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
            ' The suggested name comes from SafeName, and the export runs only when the dialog
            ' returns OK.
            Using d As New SaveFileDialog With {.Filter = "Excel (*.xlsx)|*.xlsx", .FileName = SafeName() & ".xlsx"}
                If d.ShowDialog(Me) = DialogResult.OK Then ExcelHelper.ExportExcel(Document, d.FileName, Nothing)
            End Using
        End Sub
        Protected Overridable Sub btnPDF_Click(sender As Object, e As EventArgs) Handles btnPDF.Click
            Using d As New SaveFileDialog With {.Filter = "PDF (*.pdf)|*.pdf", .FileName = SafeName() & ".pdf"}
                If d.ShowDialog(Me) = DialogResult.OK Then PDFHelper.ExportPDF(Document, d.FileName, Nothing)
            End Using
        End Sub
        Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
            Close()
        End Sub
        Private Function SafeName() As String
            ' Each character that the file system forbids in names becomes a space. For example,
            ' "Invoice 1/2" becomes "Invoice 1 2".
            Dim n = If(Document Is Nothing, "Untilted", Document.GetDisplayText())
            For Each ch In IO.Path.GetInvalidFileNameChars
                n = n.Replace(ch, " "c)
            Next
            Return n
        End Function
    End Class

    ''' <summary>Asks for the .xlsx file and how to split sheets.</summary>
    Public Class frmXLSXExportSettings
        Inherits Form
        Protected txtFile As New TextBox With {.Dock = DockStyle.Top}
        Protected cboSplit As New ComboBox With {.Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList}
        ''' <summary>
        ''' Setting DialogResult on the button makes a click close the modal form with OK.
        ''' </summary>
        Protected WithEvents btnOK As New Button With {.Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
        ''' <summary>
        ''' Overridable so that frmPDFExportSettings can swap the chooser's filter while reusing
        ''' this form.
        ''' </summary>
        Protected Overridable ReadOnly Property Filter As String = "Excel (*.xlsx)|*.xlsx"

        Public Sub New(defaultFileName As String)
            Text = "Export" : Size = New Size(420, 160) : StartPosition = FormStartPosition.CenterParent
            txtFile.Text = defaultFileName
            ' The names are listed in declaration order. GetXLSXExportSettings casts SelectedIndex
            ' back to the enum, which matches only while the values run 0, 1, 2 in that order.
            cboSplit.Items.AddRange([Enum].GetNames(GetType(XLSXSplitSheetOptions)))
            cboSplit.SelectedIndex = 0
            ' txtFile, added last among the top-docked controls, docks first, so it sits above
            ' cboSplit. btnOK stays at the bottom.
            Controls.AddRange({btnOK, cboSplit, txtFile})
            AcceptButton = btnOK
        End Sub
        Public ReadOnly Property FileName As String
            Get
                Return txtFile.Text
            End Get
        End Property
        ''' <summary>Opens the file chooser (used as the Shown handler); cancelling it cancels the form.</summary>
        Public Sub MoDialogChonFile(sender As Object, e As EventArgs)
            ' The chooser starts from the file name part of the current text.
            Using d As New SaveFileDialog With {.Filter = Filter, .FileName = IO.Path.GetFileName(txtFile.Text)}
                ' Setting DialogResult to Cancel closes a modally shown form, so cancelling the
                ' chooser cancels the export.
                If d.ShowDialog(Me) = DialogResult.OK Then txtFile.Text = d.FileName Else DialogResult = DialogResult.Cancel
            End Using
        End Sub
        Public Function GetXLSXExportSettings() As XLSXExportSettings
            Return New XLSXExportSettings With {.SplitSheets = CType(cboSplit.SelectedIndex, XLSXSplitSheetOptions)}
        End Function
    End Class

    Public Class frmPDFExportSettings
        Inherits frmXLSXExportSettings
        Public Sub New(defaultFileName As String)
            MyBase.New(defaultFileName)
            ' The PDF form hides the split choice, and GetPDFExportSettings does not read it.
            cboSplit.Visible = False
        End Sub
        ''' <summary>
        ''' Read by MoDialogChonFile, which runs after construction, so the chooser offers only .pdf
        ''' files.
        ''' </summary>
        Protected Overrides ReadOnly Property Filter As String = "PDF (*.pdf)|*.pdf"
        Public Function GetPDFExportSettings() As PdfExportSettings
            Return New PdfExportSettings
        End Function
    End Class
End Namespace

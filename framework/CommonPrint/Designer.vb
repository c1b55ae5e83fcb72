Imports CommonComponents
Imports System.Reflection

Namespace CommonPrint
    ''' <summary>Parameters, images and signature slots a template is printed or designed with; raised before printing.</summary>
    Public Class PrintParamNeededEventArgs
        Inherits EventArgs
        ''' <summary>
        ''' Each instance starts with its own empty collections, so a PrintParamNeeded handler can
        ''' add entries straight away.
        ''' </summary>
        Public Property Params As New ParamDictionary
        Public Property Images As New Dictionary(Of String, Image)
        Public Property SignaturePredef As New Dictionary(Of String, ISignaturePredef)
        Public Property FingerprintPredef As New Dictionary(Of String, IFingerprintPredef)
        ''' <summary>
        ''' Set to True by the designer's preview, together with IdMauIn, so a handler can tell it
        ''' is being called for the designer and for which template.
        ''' </summary>
        Public Property ForDesign As Boolean
        Public Property IdMauIn As Integer
    End Class

    ''' <summary>Parameter values by name (case-insensitive).</summary>
    Public Class ParamDictionary
        Inherits Dictionary(Of String, Object)
        Public Sub New()
            ' Keys compare ordinally without case, so "MaBN" and "mabn" name the same parameter.
            MyBase.New(StringComparer.OrdinalIgnoreCase)
        End Sub
        ''' <summary>Sets key to value when it is missing, or always when overwrite.</summary>
        Public Sub TrySetValue(key As String, value As Object, overwrite As Boolean)
            ' With overwrite False the first value stays: TrySetValue("a", 1, False) then
            ' TrySetValue("A", 2, False) leaves 1, while overwrite True on the second call would
            ' leave 2.
            If overwrite OrElse Not ContainsKey(key) Then Me(key) = value
        End Sub
    End Class

    ''' <summary>A cell on the designer surface.</summary>
    Public Class DesignCell
        Public Property Info As PrtCellInfo
    End Class

    ''' <summary>Undo/redo: an element groups the actions of one user step.</summary>
    Public MustInherit Class UndoRedoActionBase
        Public Property Sender As Object
    End Class
    ''' <summary>
    ''' Actions are kept in the order they are recorded; ApplyRptInfoProp appends one for each
    ''' property that really changed.
    ''' </summary>
    Public Class UndoRedoElement
        Inherits List(Of UndoRedoActionBase)
    End Class
    ''' <summary>
    ''' Carries no data. A new instance is used as the Sender of each recorded template property
    ''' change, so the action's Sender tells that it changed the template itself rather than a cell.
    ''' </summary>
    Public Class UndoRedoChangeRptPropertySender
    End Class
    Public Class UndoRedoActionModify
        Inherits UndoRedoActionBase
        Public Property OldValue As Object
        Public Property NewValue As Object
    End Class
    Public Class UndoRedoActionPropertyChanged
        Inherits UndoRedoActionModify
        ''' <summary>
        ''' The property that undo or redo writes back on _RptInfo.
        ''' </summary>
        Public Property PropertyInfo As PropertyInfo
        ''' <summary>
        ''' The constructor leaves both flags False.
        ''' </summary>
        Public Property OldValueRefDBNull As Boolean
        Public Property NewValueRefDBNull As Boolean
        Public Sub New(sender As Object, prop As PropertyInfo, oldValue As Object, newValue As Object)
            Me.Sender = sender : PropertyInfo = prop : Me.OldValue = oldValue : Me.NewValue = newValue
        End Sub
    End Class

    ''' <summary>Smart cell settings kept as "key=value;..." text in SmartCellExConfig.</summary>
    Public Class SmartCellInfoBase
        Implements ISmartCellExSetupInfo
        Public Overridable Function ValueToString() As String Implements ISmartCellExSetupInfo.ValueToString
            ' Writes every public writable property of a simple type as Name=Value, joined by ";".
            ' It uses the invariant culture so numbers read back the same on any machine. A
            ' default SmartBarcodeCellInfo gives ShowBarcodeText=True and BarcodeTextHeight=4 as
            ' two such pairs. Subclass properties are included, and the order of pairs does not
            ' matter because ValueFromString matches by name.
            Return String.Join(";", Me.GetType().GetProperties().Where(Function(p) p.CanWrite AndAlso IsSimple(p.PropertyType)).
                Select(Function(p) p.Name & "=" & Convert.ToString(p.GetValue(Me, Nothing), Globalization.CultureInfo.InvariantCulture)))
        End Function
        Public Overridable Sub ValueFromString(value As String) Implements ISmartCellExSetupInfo.ValueFromString
            ' Nothing is treated as empty text. Properties not named in the text keep their
            ' current values, so missing keys leave the defaults set by the class.
            For Each part In If(value, "").Split(";"c)
                Dim i = part.IndexOf("="c)
                ' A part with no "=", or with nothing before it (i = 0), is ignored, as are blank
                ' parts such as those between ";;".
                If i <= 0 Then Continue For
                Dim p = Me.GetType().GetProperty(part.Substring(0, i).Trim())
                ' Unknown, read-only or non-simple property names are skipped, so text written for
                ' one cell type loads into another without error. The name is trimmed but the
                ' value is not.
                If p Is Nothing OrElse Not p.CanWrite OrElse Not IsSimple(p.PropertyType) Then Continue For
                Dim s = part.Substring(i + 1)
                ' Only FormatException is caught, leaving the property as it was. Other conversion
                ' errors pass to the caller, such as OverflowException for a too large integer or
                ' ArgumentException for an unknown enum name.
                Try
                    ' Enums parse by name or number; everything else goes through
                    ' Convert.ChangeType with the invariant culture, so "4.5" becomes 4.5 for a
                    ' Single.
                    p.SetValue(Me, If(p.PropertyType.IsEnum, [Enum].Parse(p.PropertyType, s), Convert.ChangeType(s, p.PropertyType, Globalization.CultureInfo.InvariantCulture)), Nothing)
                Catch ex As FormatException
                End Try
            Next
        End Sub
        Private Shared Function IsSimple(t As Type) As Boolean
            ' Primitive types (Boolean, Integer, Single and so on), enums, String and Decimal
            ' count as simple. A property of any other type, such as DateTime, is neither written
            ' nor read.
            Return t.IsPrimitive OrElse t.IsEnum OrElse t Is GetType(String) OrElse t Is GetType(Decimal)
        End Function
    End Class
    Public Class SmartBarcodeCellInfo
        Inherits SmartCellInfoBase
        ''' <summary>
        ''' These defaults are what remains when the loaded text does not name the property.
        ''' </summary>
        Public Property ShowBarcodeText As Boolean = True
        Public Property BarcodeTextHeight As Single = 4
    End Class
    Public Class SmartQRCodeCellInfo
        Inherits SmartCellInfoBase
        ''' <summary>The text is a web address.</summary>
        Public Property WebUrl As Boolean
    End Class

    ''' <summary>Property-grid editor of a cell's SmartCellExConfig text.</summary>
    Public Class SmartCellExConfigEditor
        Inherits Drawing.Design.UITypeEditor
        Protected _dropDown As Boolean
        Public Sub New()
        End Sub
        Public Sub New(dropDown As Boolean)
            _dropDown = dropDown
        End Sub
        Protected Overridable Function InitSmartInfo(cellType As CellTypes) As ISmartCellExSetupInfo
            ' Only Barcode and QRCode cells have smart settings here. Any other type gives
            ' Nothing, which makes EditValue return the value unchanged; subclasses override this
            ' to add types.
            Select Case cellType
                Case CellTypes.Barcode : Return New SmartBarcodeCellInfo
                Case CellTypes.QRCode : Return New SmartQRCodeCellInfo
            End Select
            Return Nothing
        End Function
        Public Overrides Function GetEditStyle(context As ComponentModel.ITypeDescriptorContext) As Drawing.Design.UITypeEditorEditStyle
            Return Drawing.Design.UITypeEditorEditStyle.Modal
        End Function
        ''' <summary>Edits the smart info of the cell's type in a property grid and returns its text.</summary>
        Public Overrides Function EditValue(context As ComponentModel.ITypeDescriptorContext, provider As IServiceProvider, value As Object) As Object
            Dim ci = TryCast(context?.Instance, PrtCellInfo)
            ' Without a PrtCellInfo behind the grid (no context, or another object) the cell is
            ' treated as Text.
            Dim info = InitSmartInfo(If(ci Is Nothing, CellTypes.Text, ci.CellType))
            If info Is Nothing Then Return value
            ' The saved text is loaded first so the grid opens on the current settings.
            info.ValueFromString(CStr(value))
            Using f As New Form With {.Text = "SmartCellExConfig", .Size = New Size(400, 450), .StartPosition = FormStartPosition.CenterParent}
                Dim ok As New Button With {.Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
                f.Controls.Add(New PropertyGrid With {.Dock = DockStyle.Fill, .SelectedObject = info})
                f.Controls.Add(ok)
                ' On OK the whole text is rebuilt from the info object, so keys it does not know
                ' are dropped from the saved text. On any other close the edits are discarded and
                ' the old value is returned.
                If f.ShowDialog() = DialogResult.OK Then Return info.ValueToString()
            End Using
            Return value
        End Function
    End Class

    ''' <summary>Edits the SQL/procedure that loads a template's data.</summary>
    Public Class frmProcDesigner
        Inherits Form
        ''' <summary>
        ''' SQLText and ReadOnly read and write this box directly, so the text can still be read
        ''' after ShowDialog returns, as long as the form is not yet disposed.
        ''' </summary>
        Protected rtxtSQL As New RichTextBox With {.Dock = DockStyle.Fill}
        Public Sub New()
            Text = "SQL" : Size = New Size(600, 400)
            Controls.Add(rtxtSQL)
            ' The button's DialogResult closes a modal dialog with OK without any click handler.
            Controls.Add(New Button With {.Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK})
        End Sub
        Public Property [ReadOnly] As Boolean
            Get
                Return rtxtSQL.ReadOnly
            End Get
            Set(value As Boolean)
                rtxtSQL.ReadOnly = value
            End Set
        End Property
        Public Property SQLText As String
            Get
                Return rtxtSQL.Text
            End Get
            Set(value As String)
                rtxtSQL.Text = value
            End Set
        End Property
    End Class

    ''' <summary>Settings of a template: paper, margins, regions and blocks.</summary>
    Public Class frmPrtSettings
        Inherits Form
        Protected _rptInfo As RptInfo
        ''' <summary>
        ''' The property grid edits this clone, so Cancel leaves the template untouched and edits
        ''' reach _rptInfo only through CommitCommonConfig. With no RptInfo given, a new one is
        ''' edited and nothing is committed.
        ''' </summary>
        Protected _rptInfoCopy As RptInfo
        Protected _tbTlBlock As DataTable
        Protected _tbTlVungIn As DataTable
        Protected components As ComponentModel.IContainer = New ComponentModel.Container()
        Protected Friend WithEvents ToolTip As New ToolTip(components)
        Protected Friend WithEvents tabThietLap As New TabControl With {.Dock = DockStyle.Fill}
        Protected Friend WithEvents tpgThietLapChung As New TabPage("Thiết lập chung")
        Protected Friend WithEvents tpgThietLapVungIn As New TabPage("Vùng in")
        Protected Friend WithEvents tpgThietLapNangCao As New TabPage("Nâng cao")
        Protected Friend WithEvents tpgThietLapNgatTrang As New TabPage("Ngắt trang")
        Protected Friend WithEvents Panel1 As New Panel With {.Dock = DockStyle.Top, .Height = 120}
        Protected Friend WithEvents pnlFooter As New Panel With {.Dock = DockStyle.Bottom, .Height = 36}
        Protected Friend WithEvents btnOK As New Button With {.Text = "Đồng ý", .Dock = DockStyle.Right}
        Protected Friend WithEvents btnCancel As New Button With {.Text = "Hủy", .Dock = DockStyle.Right, .DialogResult = DialogResult.Cancel}
        Protected Friend WithEvents cbxKhoGiay As New CommonComponents.ExTextComboBox
        Protected Friend WithEvents btnChonFont As New Button With {.Text = "Font"}
        Protected Friend WithEvents grdAreaConfig As New DataGridView With {.Dock = DockStyle.Fill}
        Protected Friend WithEvents grgAreaConfig As New CommonComponents.GridGrouper
        Protected Friend WithEvents DataGridViewExTextComboBoxColumn1 As New CommonComponents.DataGridViewExTextComboBoxColumn
        Protected Friend WithEvents DataGridViewExTextComboBoxColumn2 As New CommonComponents.DataGridViewExTextComboBoxColumn
        Protected Friend WithEvents btnAddBlock As New CommonComponents.SplitButton
        Protected Friend WithEvents btnDelBlock As New CommonComponents.SplitButton
        Protected Friend WithEvents txtLenhSQL As New CommonComponents.ExPanelTextbox With {.Dock = DockStyle.Top}
        Protected Friend WithEvents btnShowSQLPopup As New CommonComponents.ExPanelSplitButton
        Protected Friend WithEvents btnProcKemTheo As New Button
        Protected Friend WithEvents rtxtSQLText As New RichTextBox With {.Dock = DockStyle.Fill}
        Protected Friend WithEvents cboAutoAddNdgBlankCell As New CommonComponents.ExTextComboBox
        Protected Friend WithEvents cboBlockDataPreserve As New CommonComponents.ExTextComboBox
        Protected Friend WithEvents txtViTriSoTrang As New CommonComponents.ExTextComboBox
        Protected Friend WithEvents cboDynRepTdt As New CommonComponents.ExTextComboBox
        Protected Friend WithEvents cboDynRepTdd As New CommonComponents.ExTextComboBox
        Protected Friend WithEvents cboDynRepNdg As New CommonComponents.ExTextComboBox
        Protected Friend WithEvents cboInLaiTdt As New CommonComponents.ExTextComboBox
        Protected Friend WithEvents cboinLaiTdd As New CommonComponents.ExTextComboBox
        Protected Friend WithEvents cboInLaiTdb As New CommonComponents.ExTextComboBox
        Protected Friend WithEvents cboRowHeightPrefer As New CommonComponents.ExTextComboBox
        Protected Friend WithEvents btnAutoPageHeightInfo As New Button
        Protected Friend WithEvents btnNdgRowPreserveInfo As New Button
        Protected Friend WithEvents btnBlockPreserveInfo As New Button
        Protected Friend WithEvents btnFitPageHeigtInfo As New Button
        Protected Friend WithEvents btnInnerPageInfo As New Button
        Protected Friend WithEvents btnAutoPageWidthInfo As New Button
        Protected pgRptInfo As New PropertyGrid With {.Dock = DockStyle.Fill}

        Public Sub New(rptInfo As RptInfo, tbTlBlock As DataTable, tbTlVungIn As DataTable)
            _rptInfo = rptInfo : _tbTlBlock = tbTlBlock : _tbTlVungIn = tbTlVungIn
            _rptInfoCopy = If(rptInfo Is Nothing, New RptInfo, CType(rptInfo.Clone(), RptInfo))
            Text = "Thiết lập mẫu in" : Size = New Size(720, 560)
            tpgThietLapChung.Controls.Add(pgRptInfo)
            grgAreaConfig.DataGridView = grdAreaConfig
            tpgThietLapVungIn.Controls.Add(grdAreaConfig)
            tpgThietLapNangCao.Controls.Add(rtxtSQLText)
            tpgThietLapNangCao.Controls.Add(txtLenhSQL)
            tabThietLap.TabPages.AddRange({tpgThietLapChung, tpgThietLapVungIn, tpgThietLapNgatTrang, tpgThietLapNangCao})
            pnlFooter.Controls.AddRange({btnOK, btnCancel})
            ' The filled tab control is added before the bottom panel. Docking lays out the last
            ' added control first, so the footer takes its strip and the tabs fill what is left.
            Controls.Add(tabThietLap)
            Controls.Add(pnlFooter)
            ' InitInterface and ReadCommonConfig run on Load rather than in the constructor, so a
            ' subclass's overrides run after that subclass's own constructor has set its fields.
            AddHandler Load, Sub()
                                 InitInterface()
                                 ReadCommonConfig()
                             End Sub
        End Sub
        Public Sub New()
            Me.New(Nothing, Nothing, Nothing)
        End Sub

        Protected Overridable Sub InitInterface()
            ' Without a table the area grid stays empty; the dialog created by PrintDesigner
            ' passes Nothing here.
            If _tbTlVungIn IsNot Nothing Then grdAreaConfig.DataSource = _tbTlVungIn
        End Sub
        Protected Overridable Sub ReadCommonConfig()
            pgRptInfo.SelectedObject = _rptInfoCopy
        End Sub
        ''' <summary>Copies the edited values back to the template's RptInfo.</summary>
        Protected Overridable Sub CommitCommonConfig(ByRef msg As String)
            If _rptInfo Is Nothing Then Return
            For Each p In GetType(RptInfo).GetProperties()
                ' Every writable property except CfgRow is copied from the edited clone, so the
                ' original keeps the database row it was loaded from. The base method never sets
                ' msg; an override that sets it keeps the dialog open.
                If p.CanWrite AndAlso p.Name <> "CfgRow" Then p.SetValue(_rptInfo, p.GetValue(_rptInfoCopy, Nothing), Nothing)
            Next
        End Sub
        Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
            Dim msg = ""
            CommitCommonConfig(msg)
            ' A message is shown and keeps the dialog open; only an empty one closes it with OK.
            ' Unlike btnCancel, btnOK has no DialogResult of its own, and btnCancel closes without
            ' committing.
            If Not String.IsNullOrEmpty(msg) Then MessageBox.Show(msg, Text, MessageBoxButtons.OK, MessageBoxIcon.Error) : Return
            DialogResult = DialogResult.OK
        End Sub
    End Class

    ''' <summary>Template designer: the cells of a template in a grid, saved to prtthietlapcell, with settings and preview.</summary>
    Public Class PrintDesigner
        Inherits Form

        ''' <summary>Names of RptInfo properties the designer treats specially.</summary>
        Protected Class PropNames
            Public Shared Property Name As String = "Name"
            Public Shared Property Text As String = "Text"
        End Class

        Protected _RptInfo As RptInfo
        ''' <summary>
        ''' Rows of prtthietlapcell for the loaded template; grid edits change this table until
        ''' btnSave_Click writes it.
        ''' </summary>
        Protected _tbCells As DataTable
        ''' <summary>
        ''' Set by LoadTemplate even when loading fails, and stamped on new cell rows when saving.
        ''' </summary>
        Protected _idMauIn As Integer
        Protected WithEvents grdCells As New DataGridView With {.Dock = DockStyle.Fill}
        Protected WithEvents rtxtQuery As New RichTextBox With {.Dock = DockStyle.Bottom, .Height = 80}
        Protected WithEvents pnlTools As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
        Protected WithEvents btnSave As New Button With {.Text = "Lưu", .AutoSize = True}
        Protected WithEvents btnSettings As New Button With {.Text = "Thiết lập", .AutoSize = True}
        Protected WithEvents btnPreview As New Button With {.Text = "Xem in", .AutoSize = True}
        Public Event PrintParamNeeded As EventHandler(Of PrintParamNeededEventArgs)

        Public Sub New()
            Text = "Thiết kế mẫu in" : Size = New Size(900, 600)
            pnlTools.Controls.AddRange({btnSave, btnSettings, btnPreview})
            Controls.Add(grdCells) : Controls.Add(rtxtQuery) : Controls.Add(pnlTools)
            AddHandler Load, Sub() InitInterface()
        End Sub

        ''' <summary>
        ''' Read only by InitInterface on Load, so it must be set before the form is first shown;
        ''' later changes do not reach the grid or the save button.
        ''' </summary>
        Public Property [ReadOnly] As Boolean

        ''' <summary>Loads template idMauIn (prtdmmauin, prtthietlapcell) into the designer.</summary>
        Public Overridable Function LoadTemplate(idMauIn As Integer, ByRef msg As String) As Boolean
            _idMauIn = idMauIn
            Dim tb = PrintHelper.BangTheoMauIn(PrintConfigs.DbHelper, "prtdmmauin", idMauIn, msg)
            ' A message, no table, or no row for idMauIn ends the load with False before anything
            ' but _idMauIn changes.
            If Not String.IsNullOrEmpty(msg) OrElse tb Is Nothing OrElse tb.Rows.Count = 0 Then Return False
            ' The template row is passed to the constructor of PrintConfigs.RptInfoType, or of
            ' RptInfo when that is Nothing. That type therefore needs a public constructor taking
            ' a DataRow, or Activator throws MissingMethodException.
            _RptInfo = CType(Activator.CreateInstance(If(PrintConfigs.RptInfoType, GetType(RptInfo)), tb.Rows(0)), RptInfo)
            _tbCells = PrintHelper.BangTheoMauIn(PrintConfigs.DbHelper, "prtthietlapcell", idMauIn, msg)
            grdCells.DataSource = _tbCells
            Text = "Thiết kế mẫu in - " & _RptInfo.Text
            ' If the cells fail to load after the template row did, _RptInfo and the title are
            ' already replaced when False is returned.
            Return String.IsNullOrEmpty(msg)
        End Function

        Protected Overridable Sub InitInterface()
            grdCells.ReadOnly = [ReadOnly] : btnSave.Enabled = Not [ReadOnly]
        End Sub
        Protected Overridable Function CheckCoTlFormInput(idMauIn As Integer, ByRef msg As String) As Boolean
            ' The base designer reports False here and None from the dialog below; subclasses
            ' override both.
            Return False
        End Function
        Protected Overridable Function ShowInputConfigDialogInternal(keyInput As String, idForm As Integer, idMauIn As Integer, idLoaiMauIn As Integer,
                                                                    dicParams As Dictionary(Of String, Object), dicImages As Dictionary(Of String, Image),
                                                                    dicObjNames As Dictionary(Of String, String), keyData As String, subKeyData As String, owner As IWin32Window) As DialogResult
            Return DialogResult.None
        End Function
        Protected Overridable Sub OnPrintParamNeeded(e As PrintParamNeededEventArgs)
            ' With no handler attached nothing happens, and the arguments keep their empty
            ' collections.
            RaiseEvent PrintParamNeeded(Me, e)
        End Sub
        Protected Overridable Function CreateFrmPrtSettings() As frmPrtSettings
            ' No block or area tables are passed, so the base settings dialog edits only the
            ' template's own properties.
            Return New frmPrtSettings(_RptInfo, Nothing, Nothing)
        End Function
        Protected Overridable Function CreateFrmPrintPreview() As frmPrintPreview
            Return New frmPrintPreview
        End Function
        Protected Overridable Function InitQueryConfigDialog() As frmProcDesigner
            ' The dialog starts from the query text currently in the designer.
            Return New frmProcDesigner With {.SQLText = rtxtQuery.Text}
        End Function
        Protected Overridable Function CreateNewPrtCellInfo(row As DataRow) As PrtCellInfo
            ' A Nothing row gives an empty cell; otherwise the cell is read from the row.
            Return If(row Is Nothing, New PrtCellInfo, New PrtCellInfo(row))
        End Function
        Protected Overridable Function CreateNewSignatureConfig() As ISignatureConfig
            Return CType(ReportHelper.CallConstructor(PrintConfigs.SignatureCfgType), ISignatureConfig)
        End Function
        ''' <summary>Sets prop of the template from rptInfoNew and records the change in elm.</summary>
        Protected Overridable Sub ApplyRptInfoProp(elm As UndoRedoElement, prop As PropertyInfo, rptInfoNew As RptInfo)
            ' Object.Equals also handles Nothing on either side. An unchanged property records
            ' nothing, so an undo step holds only real changes. For example, Text edited from "A"
            ' to "B" sets _RptInfo.Text to "B" and records OldValue "A" and NewValue "B".
            Dim oldVal = prop.GetValue(_RptInfo, Nothing), newVal = prop.GetValue(rptInfoNew, Nothing)
            If Object.Equals(oldVal, newVal) Then Return
            prop.SetValue(_RptInfo, newVal, Nothing)
            elm.Add(New UndoRedoActionPropertyChanged(New UndoRedoChangeRptPropertySender, prop, oldVal, newVal))
        End Sub
        Protected Overridable Sub RestoreChangeRptPropertyAction(act As UndoRedoActionBase, undo As Boolean, Optional ByRef arAffectedCell() As DesignCell = Nothing, Optional ByRef cellRectChanged As Boolean = False)
            Dim a = TryCast(act, UndoRedoActionPropertyChanged)
            ' Undo writes OldValue back and redo writes NewValue. Actions of other types are
            ' ignored here, and the ByRef arguments are left as they came.
            If a IsNot Nothing Then a.PropertyInfo.SetValue(_RptInfo, If(undo, a.OldValue, a.NewValue), Nothing)
        End Sub

        Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
            If _tbCells Is Nothing Then Return
            Dim msg = ""
            For Each r As DataRow In _tbCells.Rows
                ' New rows get this template's id when the table has that column, so added cells
                ' are saved under the loaded template. Modified and deleted rows are sent as they
                ' are.
                If r.RowState = DataRowState.Added AndAlso _tbCells.Columns.Contains("idmauin") Then r("idmauin") = _idMauIn
            Next
            ' On failure the database layer's message is shown.
            If Not PrintConfigs.DbHelper.UpdateTable(_tbCells, "prtthietlapcell", True, msg) Then MessageBox.Show(msg, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Sub
        Private Sub btnSettings_Click(sender As Object, e As EventArgs) Handles btnSettings.Click
            If _RptInfo Is Nothing Then Return
            Using f = CreateFrmPrtSettings()
                ' Only a template that came with its database row is written back; otherwise the
                ' committed settings live only in _RptInfo.
                If f.ShowDialog(Me) = DialogResult.OK AndAlso _RptInfo.CfgRow IsNot Nothing Then
                    Dim msg = ""
                    ' _RptInfo and the column name are handed to SetData with the row, then the
                    ' row's whole table is written to prtdmmauin.
                    _RptInfo.SetData(_RptInfo.CfgRow, "idmauin")
                    PrintConfigs.DbHelper.UpdateTable(_RptInfo.CfgRow.Table, "prtdmmauin", True, msg)
                End If
            End Using
        End Sub
        Private Sub btnPreview_Click(sender As Object, e As EventArgs) Handles btnPreview.Click
            If _RptInfo Is Nothing Then Return
            ' The handler fills parameters and images for the preview; ForDesign and IdMauIn tell
            ' it which template is being designed.
            Dim ev As New PrintParamNeededEventArgs With {.ForDesign = True, .IdMauIn = _idMauIn}
            OnPrintParamNeeded(ev)
            Dim cfg As New PrtConfig With {.RptInfo = _RptInfo}
            If _tbCells IsNot Nothing Then
                For Each r As DataRow In _tbCells.Rows
                    ' Deleted rows are skipped because reading fields of a deleted DataRow throws.
                    ' Unsaved added and edited cells are previewed as they stand.
                    If r.RowState <> DataRowState.Deleted Then cfg.Cells.Add(CreateNewPrtCellInfo(r))
                Next
            End If
            Dim f = CreateFrmPrintPreview()
            ' Only the event's Params and Images go to PrintHelper.Fill; the signature and
            ' fingerprint slots a handler fills are not passed by this call.
            f.Document = PrintHelper.Fill(cfg, Nothing, Nothing, Nothing, Nothing, Nothing, ev.Params, ev.Images, Nothing)
            ' Shown modeless with the designer as owner, so it stays above the designer while the
            ' designer remains usable.
            f.Show(Me)
        End Sub
    End Class
End Namespace

Imports System.ComponentModel
Imports LrSystemCore
Imports LrSystemCore.ModConnectData

Namespace LrHelperCore

    ''' <summary>Print parameters: names are case-insensitive.</summary>
    Public Class PrintParamDict
        Inherits Dictionary(Of String, Object)

        Public Sub New()
            MyBase.New(StringComparer.OrdinalIgnoreCase)
        End Sub

        ''' <summary>Sets key to value; an existing key is replaced only when overwrite is True.</summary>
        Public Function TrySetValue(key As String, value As Object, Optional overwrite As Boolean = False) As Boolean
            If ContainsKey(key) AndAlso Not overwrite Then Return False
            Me(key) = value
            Return True
        End Function
    End Class

    ''' <summary>The kind of a print template (prtdmmauin.maloaimauin); 1 is the .prt template of CommonPrint.</summary>
    Public Enum LoaiMauIns
        Prt = 1
    End Enum

    ''' <summary>One print template to print: its idmauin (or key), and its template type.</summary>
    Public Class PrintObject
        Public Property MauIn As String
        Public Property Loai As Object

        Public Sub New(mauIn As Object, Optional loai As Object = Nothing)
            Me.MauIn = If(mauIn Is Nothing, "", mauIn.ToString())
            Me.Loai = loai
        End Sub
    End Class

    Public Class PrintParamNeededEventArgs
        Inherits CancelEventArgs

        Public Property Params As New PrintParamDict
        Public Property Images As New Dictionary(Of String, Image)
        Public Property SignaturePredef As New Dictionary(Of String, PrintSupport.BVSTSignaturePredef)
        Public Property FingerprintPredef As New Dictionary(Of String, PrintSupport.BVSTFingerprintPredef)
        ''' <summary>True while the template is being designed rather than printed.</summary>
        Public Property ForDesign As Boolean
        ''' <summary>Stops the whole print, not only this template.</summary>
        Public Property CancelAll As Boolean
        Public Property LanIn As Integer = 1
        Public Property IdMauIn As Integer
        Public Property LoaiMauIn As LoaiMauIns = LoaiMauIns.Prt
        Public Property KeyMauIn As String = ""
        ''' <summary>With InDuLieuTuDataSet, the content comes from DsNoiDung instead of the template's query.</summary>
        Public Property InDuLieuTuDataSet As Boolean
        Public Property DsNoiDung As DataSet
    End Class

    Public Class PrePrintAllEventArgs
        Inherits CancelEventArgs
        Public Property KeuIn As KieuIns = KieuIns.NutIn
        ''' <summary>Number of print passes; each pass raises DefaultObjectNeeded/PrintParamNeeded with its LanIn.</summary>
        Public Property SoLanIn As Integer = 1
        Public Property XuatBA As Boolean
    End Class

    Public Class DefaultObjectNeededEventArgs
        Inherits EventArgs
        Public Property LanIn As Integer = 1
        Public Property ObjectList As New List(Of PrintObject)
    End Class

    Public Class ObjPrePrintEventArgs
        Inherits CancelEventArgs
        Public Property IdMauIn As Integer
        Public Property SoLanDaInGiay As Integer
        Public Property NgayInGiayCuoi As Date
    End Class

    ''' <summary>A built print: the document and/or the old-style print object.</summary>
    Public Class PrintResult
        Public Property IdMauIn As Integer
        Public Property LoaiMauIn As LoaiMauIns = LoaiMauIns.Prt
        Public Property PrtDocument As CommonPrint.PrtDocument
        Public Property ClsPrint As LrSystemCore.clsPrint
    End Class

    Public Class PrintResultList
        Inherits List(Of PrintResult)
    End Class

    ''' <summary>
    ''' The print split-button: the button prints the templates of KeyMauIn (table prtdmmauin) that are
    ''' ticked in the drop-down list; the form gives the parameters through PrintParamNeeded.
    ''' </summary>
    Public Class BtnPrint
        Inherits LrSystemCore.ExPanelSplitButton

        Public Event PreProcessing(sender As Object, e As EventArgs)
        Public Event PrePrintAll(sender As Object, e As PrePrintAllEventArgs)
        Public Event DefaultObjectNeeded(sender As Object, ByRef e As DefaultObjectNeededEventArgs)
        Public Event PrintParamNeeded(sender As Object, e As PrintParamNeededEventArgs)
        Public Event PrePrint(sender As Object, ByRef e As ObjPrePrintEventArgs)
        Public Event ReportShowing(sender As Object, ByRef lstClsPrint As PrintResultList, ByRef cancel As Boolean)
        Public Event ReportPrinted(sender As Object, printResult As PrintResult, soLanDaIn As Integer)

        Private ReadOnly _pnlHeader As New Panel With {.Name = "PnlHeader", .Dock = DockStyle.Top, .Height = 0, .Visible = False}
        Private ReadOnly _pnlFooter As New Panel With {.Name = "PnlFooter", .Dock = DockStyle.Bottom, .Height = 28}
        Private ReadOnly _pnlOptions As New Panel With {.Name = "PnlOptions", .Dock = DockStyle.Fill}
        Private ReadOnly _pnlLeft As New Panel With {.Name = "PnlLeft", .Dock = DockStyle.Left, .Width = 40, .Visible = False}
        Private ReadOnly _pnlRight As New Panel With {.Name = "PnlRight", .Dock = DockStyle.Right, .Width = 40, .Visible = False}
        Private ReadOnly _fpnCheck As New FlowLayoutPanel With {.Name = "FpnCheck", .Dock = DockStyle.Right, .AutoSize = True, .FlowDirection = FlowDirection.RightToLeft, .WrapContents = False}
        Private ReadOnly _fpnSettings As New FlowLayoutPanel With {.Name = "FpnSettings", .Dock = DockStyle.Left, .AutoSize = True, .WrapContents = False}
        Private ReadOnly _chkInLuonGoc As New CheckBox With {.Name = "ChkInLuon", .Text = "In &luôn", .AutoSize = True}
        Private ReadOnly _chkMacDinh As New CheckBox With {.Name = "ChkMacDinh", .Text = "&Mặc định", .AutoSize = True}
        Private ReadOnly _chkInMauCung As New CheckBox With {.Name = "ChkInMauCung", .Text = "In mẫu cứng", .AutoSize = True, .Visible = False}
        Private ReadOnly _lnkLeGiay As New LinkLabel With {.Name = "LblLeGiay", .Text = "LG", .AutoSize = True}
        Private ReadOnly _lnkThietLap As New LinkLabel With {.Name = "LblThietLap", .Text = "TL", .AutoSize = True}
        Private ReadOnly _lnkLichSu As New LinkLabel With {.Name = "LblLichSu", .Text = "LS", .AutoSize = True}
        Private ReadOnly _dgv As New DataGridView With {.Name = "DgvMauIn", .Dock = DockStyle.Fill, .AllowUserToAddRows = False,
            .AllowUserToDeleteRows = False, .RowHeadersVisible = False, .AutoGenerateColumns = False,
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
        Private _tbMauIn As DataTable

        Public Sub New()
            _dgv.Columns.Add(New DataGridViewCheckBoxColumn With {.Name = "chon", .DataPropertyName = "chon", .HeaderText = "", .Width = 30, .AutoSizeMode = DataGridViewAutoSizeColumnMode.None})
            _dgv.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "tenmauin", .DataPropertyName = "tenmauinorg", .HeaderText = "Mẫu in", .ReadOnly = True})
            _fpnCheck.Controls.AddRange(New Control() {_chkInLuonGoc, _chkMacDinh, _chkInMauCung})
            _fpnSettings.Controls.AddRange(New Control() {_lnkLeGiay, _lnkThietLap, _lnkLichSu})
            _pnlOptions.Controls.Add(_fpnCheck)
            _pnlOptions.Controls.Add(_fpnSettings)
            _pnlFooter.Controls.Add(_pnlOptions)
            ExPanel.Controls.Add(_dgv)
            ExPanel.Controls.Add(_pnlLeft)
            ExPanel.Controls.Add(_pnlRight)
            ExPanel.Controls.Add(_pnlHeader)
            ExPanel.Controls.Add(_pnlFooter)
            chkInLuon = _chkInLuonGoc
            AddHandler _lnkLichSu.LinkClicked, Sub() HienLichSuInGiay()
            AddHandler _lnkThietLap.LinkClicked, Sub() ThietLapMauIn()
            AddHandler PopupOpening, Sub() NapDsMauIn()
        End Sub

#Region "Properties"
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property CheckInLuon As CheckBox
            Get
                Return _chkInLuonGoc
            End Get
        End Property
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property CheckMacDinh As CheckBox
            Get
                Return _chkMacDinh
            End Get
        End Property
        ''' <summary>The check box read for "print at once" (the designers point it at CheckInLuon).</summary>
        <Browsable(False)>
        Public Property chkInLuon As CheckBox
        <Browsable(False)>
        Public ReadOnly Property FlowPanelCheck As FlowLayoutPanel
            Get
                Return _fpnCheck
            End Get
        End Property
        <Browsable(False)>
        Public ReadOnly Property FlowPanelSettings As FlowLayoutPanel
            Get
                Return _fpnSettings
            End Get
        End Property
        <Browsable(False)>
        Public ReadOnly Property LinkLeGiay As LinkLabel
            Get
                Return _lnkLeGiay
            End Get
        End Property
        <Browsable(False)>
        Public ReadOnly Property LinkThietLap As LinkLabel
            Get
                Return _lnkThietLap
            End Get
        End Property
        <Browsable(False)>
        Public ReadOnly Property LinkLichSu As LinkLabel
            Get
                Return _lnkLichSu
            End Get
        End Property
        <Browsable(False)>
        Public ReadOnly Property PanelHeader As Panel
            Get
                Return _pnlHeader
            End Get
        End Property
        <Browsable(False)>
        Public ReadOnly Property PanelFooter As Panel
            Get
                Return _pnlFooter
            End Get
        End Property
        <Browsable(False)>
        Public ReadOnly Property PanelOptions As Panel
            Get
                Return _pnlOptions
            End Get
        End Property
        <Browsable(False)>
        Public ReadOnly Property PanelLeft As Panel
            Get
                Return _pnlLeft
            End Get
        End Property
        <Browsable(False)>
        Public ReadOnly Property PanelRight As Panel
            Get
                Return _pnlRight
            End Get
        End Property
        ''' <summary>The list of templates shown in the drop-down.</summary>
        <Browsable(False)>
        Public ReadOnly Property DataGridView As DataGridView
            Get
                Return _dgv
            End Get
        End Property
        Public Property PanelHeaderVisible As Boolean
            Get
                Return _pnlHeader.Visible
            End Get
            Set(value As Boolean)
                _pnlHeader.Visible = value
                If value AndAlso _pnlHeader.Height = 0 Then _pnlHeader.Height = 55
            End Set
        End Property
        Public Property PanelLeftVisible As Boolean
            Get
                Return _pnlLeft.Visible
            End Get
            Set(value As Boolean)
                _pnlLeft.Visible = value
            End Set
        End Property

        ''' <summary>Key of the templates (prtdmmauin.keymauin) this button prints.</summary>
        Public Property KeyMauIn As String = ""
        Public Property KeyMIni As String = ""
        Public Property KeyMacDinh As String = ""
        ''' <summary>The record printed (e.g. the voucher number); keys the paper-print history.</summary>
        <Browsable(False)>
        Public Property KeyData As String = ""
        <Browsable(False)>
        Public Property KeySoLanBamIn As String = ""
        ''' <summary>Query of the signature data; {name} is replaced by the print parameter of that name.</summary>
        <Browsable(False)>
        Public Property LenhNapKySo As String = ""
        ''' <summary>The default query given to a new template in the designer.</summary>
        Public Property PhkSQLDefault As String = ""
        Public Property LoaiMauIn As LoaiMauIns = LoaiMauIns.Prt
        Public Property AnMauKhongCoNoiDung As Boolean
        ''' <summary>A template that fails to build is skipped instead of stopping the print.</summary>
        Public Property BoQuaCacMauInLoi As Boolean
        Public Property ChoPhepNhapLieu As Boolean
        Public Property LuuLanInGiay As Boolean
        Public Property LuuLichSuInGiay As Boolean
        ''' <summary>Every template of the list is ticked by default, not only the first.</summary>
        Public Property MacDinhInTatCaMau As Boolean
        ''' <summary>Kept apart from the check box's Visible, which reads False while the drop-down (where it is ticked) is closed.</summary>
        Private _choPhepInMauCung As Boolean
        Public Property ChoPhepInMauCung As Boolean
            Get
                Return _choPhepInMauCung
            End Get
            Set(value As Boolean)
                _choPhepInMauCung = value
                _chkInMauCung.Visible = value
            End Set
        End Property
        ''' <summary>The user chose the form's own (hard-coded) print instead of the templates.</summary>
        <Browsable(False)>
        Public Property InMauCung As Boolean
            Get
                Return ChoPhepInMauCung AndAlso _chkInMauCung.Checked
            End Get
            Set(value As Boolean)
                _chkInMauCung.Checked = value
            End Set
        End Property
        ''' <summary>Print straight away, without the preview.</summary>
        <Browsable(False)>
        Public Property InLuon As Boolean
            Get
                Return chkInLuon IsNot Nothing AndAlso chkInLuon.Checked
            End Get
            Set(value As Boolean)
                If chkInLuon IsNot Nothing Then chkInLuon.Checked = value
            End Set
        End Property
#End Region

        ''' <summary>Copies every column of row into params as prefix &amp; column name (replacing).</summary>
        Public Shared Sub SetParams(params As Dictionary(Of String, Object), row As DataRow, prefix As String)
            If params Is Nothing OrElse row Is Nothing Then Return
            For Each c As DataColumn In row.Table.Columns
                params(prefix & c.ColumnName) = row(c)
            Next
        End Sub

        ''' <summary>The templates of KeyMauIn (prtdmmauin rows).</summary>
        Public Function GetDsMauIn() As DataTable
            If duLieuLamViec_ Is Nothing Then Return Nothing
            Dim msg As String = ""
            Dim tb As DataTable = duLieuLamViec_.LayBangTheoTenThamSo("prtdmmauin", msg, "keymauin = @key", "key", SqlDbType.NVarChar, KeyMauIn)
            If tb Is Nothing Then
                If Not String.IsNullOrEmpty(msg) Then ModMsgBox.MsgBox(msg)
                Return Nothing
            End If
            If Not tb.Columns.Contains("chon") Then tb.Columns.Add("chon", GetType(Boolean))
            For i As Integer = 0 To tb.Rows.Count - 1
                tb.Rows(i)("chon") = MacDinhInTatCaMau OrElse i = 0
            Next
            Return tb
        End Function

        Private Sub NapDsMauIn()
            _tbMauIn = GetDsMauIn()
            _dgv.DataSource = _tbMauIn
        End Sub

        Private _soLanIn As Integer
        Private _trongPrePrintAll As Boolean

        ' The base raises Click only for the button part; the arrow opens the list. The form's Click handlers run
        ' first: one that prints through the button (001 CNS, 002 LM: InPhieuTheoDoiCNS/LM) stands for the click's
        ' print, so the button prints only when none did.
        Protected Overrides Sub OnClick(e As EventArgs)
            Dim soLanIn As Integer = _soLanIn, nutIn As Boolean = False
            Dim h As EventHandler = Sub() nutIn = True
            AddHandler Click, h
            Try
                MyBase.OnClick(e)
            Finally
                RemoveHandler Click, h
            End Try
            If nutIn AndAlso _soLanIn = soLanIn Then PerformPrint()
        End Sub

        ''' <summary>
        ''' Prints: PreProcessing, PrePrintAll (may cancel, may ask several passes), then for each pass the
        ''' objects (DefaultObjectNeeded, else the ticked templates), each with its PrintParamNeeded and
        ''' PrePrint; ReportShowing gets the built list before it is shown.
        ''' </summary>
        Public Sub PerformPrint(Optional kieuIn As KieuIns = KieuIns.NutIn)
            _soLanIn += 1
            RaiseEvent PreProcessing(Me, EventArgs.Empty)
            Dim ea As New PrePrintAllEventArgs With {.KeuIn = kieuIn}
            ' A print started by a PrePrintAll handler (002 LM prints "In mẫu cứng" through InPhieuTheoDoiLM, and so
            ' PerformPrint(FormMau), not excluding FormMau) is not asked again.
            If Not _trongPrePrintAll Then
                _trongPrePrintAll = True
                Try
                    RaiseEvent PrePrintAll(Me, ea)
                Finally
                    _trongPrePrintAll = False
                End Try
                If ea.Cancel Then Return
            End If
            Dim lst As New PrintResultList
            For lanIn As Integer = 1 To Math.Max(1, ea.SoLanIn)
                If Not InMotLan(lanIn, lst) Then Return
            Next
            Dim cancel As Boolean = False
            RaiseEvent ReportShowing(Me, lst, cancel)
            If cancel OrElse lst.Count = 0 Then Return
            HienThi(lst)
        End Sub

        ''' <summary>One print pass; False when the form cancelled everything.</summary>
        Private Function InMotLan(lanIn As Integer, lst As PrintResultList) As Boolean
            Dim eo As New DefaultObjectNeededEventArgs With {.LanIn = lanIn}
            RaiseEvent DefaultObjectNeeded(Me, eo)
            Dim objs As List(Of PrintObject) = eo.ObjectList
            If objs.Count = 0 Then
                If _tbMauIn Is Nothing Then NapDsMauIn()
                If _tbMauIn IsNot Nothing Then
                    objs = (From r As DataRow In _tbMauIn.Rows Where r.RowState <> DataRowState.Deleted AndAlso
                            Not IsDBNull(r("chon")) AndAlso CBool(r("chon"))
                            Select New PrintObject(r("idmauin"), If(_tbMauIn.Columns.Contains("maloaimauin"), r("maloaimauin"), Nothing))).ToList()
                End If
            End If
            For Each obj As PrintObject In objs
                Dim idMauIn As Integer
                If Not Integer.TryParse(obj.MauIn, idMauIn) Then Continue For
                Dim e As New PrintParamNeededEventArgs With {.LanIn = lanIn, .IdMauIn = idMauIn, .KeyMauIn = KeyMauIn,
                                                             .LoaiMauIn = If(obj.Loai Is Nothing OrElse IsDBNull(obj.Loai), LoaiMauIn, CType(CInt(obj.Loai), LoaiMauIns))}
                PrintSupport.BtnPrintHelper.PreparePrintParamNeededEventArgs(e)
                RaiseEvent PrintParamNeeded(Me, e)
                If e.CancelAll Then Return False
                If e.Cancel Then Continue For
                Dim ep As New ObjPrePrintEventArgs With {.IdMauIn = idMauIn}
                DocLanInGiay(e, ep)
                RaiseEvent PrePrint(Me, ep)
                If ep.Cancel Then Continue For
                Dim r As PrintResult = TaoBanIn(e)
                If r Is Nothing Then
                    If BoQuaCacMauInLoi Then Continue For
                    Return False
                End If
                lst.Add(r)
            Next
            Return True
        End Function

        ''' <summary>How often (and when last) this template was printed on paper for KeyData (table laningiay).</summary>
        Private Sub DocLanInGiay(e As PrintParamNeededEventArgs, ep As ObjPrePrintEventArgs)
            If String.IsNullOrEmpty(KeyData) OrElse duLieuLamViec_ Is Nothing Then Return
            Dim msg As String = ""
            Dim tb As DataTable = duLieuLamViec_.LayBangTheoTenThamSo("laningiay", msg, "idmauin = @idmauin and loaimauin = @loai and keydata = @keydata",
                                                                      "idmauin", SqlDbType.Int, CInt(e.IdMauIn), "loai", SqlDbType.Int, CInt(e.LoaiMauIn), "keydata", SqlDbType.NVarChar, KeyData)
            If tb Is Nothing OrElse tb.Rows.Count = 0 Then Return
            Dim r As DataRow = tb.Rows(0)
            If tb.Columns.Contains("solandain") AndAlso Not IsDBNull(r("solandain")) Then ep.SoLanDaInGiay = CInt(r("solandain"))
            If tb.Columns.Contains("ngayincuoi") AndAlso Not IsDBNull(r("ngayincuoi")) Then ep.NgayInGiayCuoi = CDate(r("ngayincuoi"))
        End Sub

        ''' <summary>Builds the document of one template through PrintSupport's PrtReportHelper.</summary>
        Protected Overridable Function TaoBanIn(e As PrintParamNeededEventArgs) As PrintResult
            Dim msg As String = ""
            Dim doc As CommonPrint.PrtDocument
            If e.InDuLieuTuDataSet Then
                doc = PrintSupport.PrtReportHelper.PrintPrt(e.IdMauIn, Nothing, Nothing, e.DsNoiDung, Nothing, e.Params, e.Images, Nothing, msg)
            Else
                doc = PrintSupport.PrtReportHelper.PrintPrtDb(duLieuLamViec_, e.IdMauIn, Nothing, Nothing, Nothing, Nothing, e.Params, e.Images, Nothing, msg)
            End If
            If doc Is Nothing OrElse Not String.IsNullOrEmpty(msg) Then
                If Not BoQuaCacMauInLoi AndAlso Not String.IsNullOrEmpty(msg) Then ModMsgBox.MsgBox(msg)
                Return Nothing
            End If
            Return New PrintResult With {.IdMauIn = e.IdMauIn, .LoaiMauIn = e.LoaiMauIn, .PrtDocument = doc}
        End Function

        ''' <summary>
        ''' Shows the built documents, one preview window each (CommonPrint's preview, which prints, exports
        ''' and shows the document's message); with InLuon they go straight to the printer.
        ''' </summary>
        Private Sub HienThi(lst As PrintResultList)
            For Each r As PrintResult In lst
                Dim doc = If(r.PrtDocument, If(r.ClsPrint Is Nothing, Nothing, PrintSupport.PrtDocumentConverter.ClsPrintToPrintDocument(r.ClsPrint)))
                If doc Is Nothing Then Continue For
                If InLuon Then
                    Try
                        CommonPrint.PrintConfigs.ActionHandler.PrintDocument(doc, False)
                    Catch ex As Exception
                        ModMsgBox.MsgBox(ex.Message)
                        Continue For
                    End Try
                Else
                    Using frm As New CommonPrint.frmPrintPreview(doc)
                        frm.ShowDialog(FindForm())
                    End Using
                End If
                RaiseEvent ReportPrinted(Me, r, 1)
            Next
        End Sub

        ''' <summary>
        ''' Opens the template designer on the template chosen in the list; the designer's parameters come from
        ''' PrintParamNeeded with ForDesign set.
        ''' </summary>
        Private Sub ThietLapMauIn()
            If _tbMauIn Is Nothing Then NapDsMauIn()
            Dim drv = TryCast(If(_dgv.CurrentRow, _dgv.Rows.Cast(Of DataGridViewRow).FirstOrDefault())?.DataBoundItem, DataRowView)
            If drv Is Nothing Then Return
            Dim idMauIn As Integer = CInt(drv("idmauin"))
            PrintSupport.ModPrintSupport.InitAgents()
            Using d As New PrintSupport.TORSATECPrintDesigner
                AddHandler d.PrintParamNeeded,
                    Sub(s As Object, ea As CommonPrint.PrintParamNeededEventArgs)
                        Dim e As New PrintParamNeededEventArgs With {.ForDesign = True, .IdMauIn = idMauIn, .KeyMauIn = KeyMauIn, .LoaiMauIn = LoaiMauIn}
                        PrintSupport.BtnPrintHelper.PreparePrintParamNeededEventArgs(e)
                        RaiseEvent PrintParamNeeded(Me, e)
                        For Each kv In e.Params : ea.Params.TrySetValue(kv.Key, kv.Value, True) : Next
                        For Each kv In e.Images : ea.Images(kv.Key) = kv.Value : Next
                    End Sub
                Dim msg As String = ""
                If Not d.LoadTemplate(idMauIn, msg) Then
                    ModMsgBox.MsgBox(msg)
                    Return
                End If
                d.ShowDialog(FindForm())
            End Using
        End Sub

        ''' <summary>Shows the paper-print history (table laningiay) of KeyData.</summary>
        Public Sub HienLichSuInGiay()
            If duLieuLamViec_ Is Nothing Then Return
            Dim msg As String = ""
            Dim tb As DataTable = duLieuLamViec_.LayBangTheoTenThamSo("laningiay", msg, "keydata = @keydata", "keydata", SqlDbType.NVarChar, KeyData)
            If tb Is Nothing Then
                If Not String.IsNullOrEmpty(msg) Then ModMsgBox.MsgBox(msg)
                Return
            End If
            Using frm As New Form With {.Text = LinkLichSu.Text, .Size = New Size(600, 400), .StartPosition = FormStartPosition.CenterParent}
                frm.Controls.Add(New DataGridView With {.Dock = DockStyle.Fill, .DataSource = tb, .ReadOnly = True, .AllowUserToAddRows = False})
                frm.ShowDialog(FindForm())
            End Using
        End Sub

    End Class

End Namespace

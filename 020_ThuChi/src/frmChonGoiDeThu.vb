' Lets the user pick one or more cost packages for a patient identified by a KCB code. It passes
' the chosen package rows, with their matching payment-detail rows, to subscribers of
' ChonGoiChiPhi. Loading runs through NapBenhNhan or the MaKCB setter, then ReLoad and DoGetData,
' which call a stored procedure returning two tables. The first table is bound to the grid through
' SrcContent, and the second is kept in _tbDsThanhToanCt for lookups. Rows are chosen by ticking
' the chon column and pressing btnChon, or by a row's own button. Both paths match detail rows on
' the pair mathanhtoan and magoi.
Imports LrSystemCore

Partial Public Class frmChonGoiDeThu

#Region "Enums"
    ''' <summary>
    ''' Load flags passed to ReLoad and DoGetData. TatCa equals DanhSachGoi (1), so asking for
    ''' everything loads only the package list.
    ''' </summary>
    Protected Friend Enum Datas
        [DanhSachGoi] = 1
        [TatCa] = DanhSachGoi
    End Enum
#End Region
#Region "Fields"
    ''' <summary>
    ''' Background and selection colours applied to the chon checkbox column in the constructor.
    ''' </summary>
    Dim oGrActivedBkColor As Color = Color.FromArgb(240, 255, 245)
    Dim oGrActivedSelColor As Color = Color.FromArgb(208, 255, 238)
    ''' <summary>
    ''' Set while the form is loading or constructing itself. ReLoad leaves it alone when it is
    ''' already set, so nested calls do not clear it early.
    ''' </summary>
    Protected Friend _bFlgIgnore As Boolean = False ' Cho phép hoặc không cho phép thay đổi
    ''' <summary>
    ''' Filled only by the New(makcb) constructor and consumed in the Shown handler.
    ''' </summary>
    Protected Friend _maKCBPedding As String = "" ' Mã KCB (số vào viện) của BN được yêu cầu làm việc lúc chưa Load form
    ''' <summary>
    ''' First table from the stored procedure; it is the grid source.
    ''' </summary>
    Protected Friend _tbDsGoi As DataTable = Nothing
    ''' <summary>
    ''' Second table from the stored procedure, searched by btnChon and the row button for detail
    ''' rows with the same mathanhtoan and magoi.
    ''' </summary>
    Protected Friend _tbDsThanhToanCt As DataTable = Nothing
    Protected Friend _MaKCB As String = "" ' Xem mô tả của member tương ứng của class Property trên
    ''' <summary>
    ''' Reads the grid's DataSource back as a DataTable; assigning Nothing unbinds the grid.
    ''' </summary>
    Protected Friend Property SrcContent() As DataTable
        Get
            Return CType(dtgContent.DataSource, DataTable)
        End Get
        Set(ByVal value As DataTable)
            If value IsNot Nothing Then
                ' The chon column does not come from the database. It is added once, with default
                ' False, so rows added later also start unticked.
                If value.Columns.Contains("chon") = False Then value.Columns.Add(New DataColumn("chon", GetType(Boolean)) With {.DefaultValue = False})
                ' Every existing row is cleared, so each reload starts with nothing ticked.
                value.Rows.Cast(Of DataRow).ToList().ForEach(Sub(r)
                                                                 r("chon") = False
                                                             End Sub)

            End If
            dtgContent.DataSource = value
        End Set
    End Property
#End Region
#Region "Properties"
    ' Yêu cầu load lhại giao diện theo dữ liệu mới và khu vực dữ liệu được yêu cầu
    Public Property MaKCB() As String
        ' MaKCB = Mã KCB (số vào viện) của BN
        ' Lưu ý: luôn đảm bảo đồng bộ values của MaKCB và SoVaoVien (trường dữ liệu sổ vào viện) tương ứng
        Get
            Return _MaKCB
        End Get
        Set(ByVal value As String)
            ' Assigning a code reloads the grid at once, and the getter then returns that code.
            NapBenhNhan(value)
        End Set
    End Property
#End Region
#Region "Methods"

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Key handling goes to an overridable method, so a derived form can replace it without
        ' overriding ProcessCmdKey itself.
        Return DoProcessCmdKey(msg, keyData)
    End Function

#End Region
#Region "Events & Properties"
    Public Event ChonGoiChiPhi As EventHandler(Of ChonGoiChiPhiEventArgs)
#End Region
#Region "Methods"
    ' Make process for out side form to calling
    Public Sub NapBenhNhan(makcb As String)
        ' The wait cursor is restored only by the call that set it, so nested calls such as ReLoad
        ' leave an outer wait cursor in place.
        Dim isWaitCur As Boolean = IsWaitCursor()
        If Not isWaitCur Then SetCursor(Cursors.WaitCursor)
        ' Set before ReLoad because DoGetData queries with the MaKCB property, not with its own
        ' parameter.
        _MaKCB = makcb
        ReLoad(Datas.DanhSachGoi)
        If Not isWaitCur Then SetCursor()
    End Sub
    Public Overloads Sub ReLoad()
        ReLoad(Datas.DanhSachGoi)
    End Sub
    Protected Overridable Function DoProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        ' Walks down through nested containers to the innermost focused control. It uses late
        ' binding on any object that exposes an ActiveControl property.
        Dim obj As Object = Me.ActiveControl
        While obj IsNot Nothing AndAlso obj.GetType().GetProperty("ActiveControl") IsNot Nothing
            obj = obj.ActiveControl
        End While
        ' Ctrl+Shift+R reloads and Escape closes through btnThoat, so any handler attached to that
        ' button still runs.
        If keyData = (Keys.R Or Keys.Shift Or Keys.Control) Then
            ReLoad()
            Return True
        ElseIf keyData = Keys.Escape Then
            btnThoat.PerformClick()
            Return True
        End If

        Dim blnNullFocus = False
        ' Navigation keys are handled by ModDiChuyenConTro for the innermost control. Only keys it
        ' declines reach the base form.
        If ModDiChuyenConTro.DiChuyenConTro(keyData, obj, False, Nothing, Nothing, Nothing, blnNullFocus, True) Then Return True

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
#End Region
#Region "Procedures && Functions"
    Private Sub DoGetData(ByVal makcb As String, Optional ByVal data As Datas = Datas.DanhSachGoi, Optional ByVal show As Boolean = True, Optional ByRef msg As String = "")
        Dim isWaitCur As Boolean = IsWaitCursor()
        If Not isWaitCur Then SetCursor(Cursors.WaitCursor)
        msg = ""


        ' The load runs only when the DanhSachGoi flag is present in data.
        If IsSetBitOf(Datas.DanhSachGoi, data) Then
            ' The procedure is expected to return two tables, packages first and payment details
            ' second.
            With duLieuLamViec_.StoredToDataset("spgetdsgoichiphibn", msg, "makcb", SqlDbType.NVarChar, MaKCB)
                If Not msg.IsNullOrEmpty Then
                    msg = "Lỗi khi nạp danh sách gói chi phí của bệnh nhân: " & msg
                    ' On failure the old tables stay bound and _MaKCB is not updated.
                    GoTo _exit
                End If
                _tbDsGoi = .Tables(0)
                _tbDsThanhToanCt = .Tables(1)
                SrcContent = _tbDsGoi
            End With
        End If
        _MaKCB = makcb
_exit:
        If Not isWaitCur Then SetCursor(Cursors.Default)
    End Sub
    ''' <summary>
    ''' Runs after every reload but currently does nothing.
    ''' </summary>
    Private Sub InitInterface()

    End Sub
    Private Sub ErrorMessage(ByVal text As String, Optional ByVal title As String = "", Optional ByVal resetIgnoreFlag As Boolean = True, Optional ByVal resetCursor As Boolean = True)
        If resetCursor Then Me.Cursor = Cursors.Default
        Call MsgBox(text, title, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        ' Clears _bFlgIgnore by default; ReLoad passes False when the flag belonged to an outer
        ' caller.
        If resetIgnoreFlag Then _bFlgIgnore = False
    End Sub
    Protected Friend Overloads Function ReLoad(ByVal data As Datas) As Boolean
        Dim isWaitCur As Boolean = IsWaitCursor()
        If Not isWaitCur Then SetCursor(Cursors.WaitCursor)
        ' If the flag is already set, this reload is part of a system-driven sequence and must not
        ' clear it.
        Dim isSysEvent = _bFlgIgnore
        If Not isSysEvent Then _bFlgIgnore = True
        Dim msg As String = ""
        DoGetData(Me.MaKCB, data, True, msg)
        If Not isSysEvent Then _bFlgIgnore = False
        If Not msg.IsNullOrEmpty Then Call ErrorMessage(msg, , Not isSysEvent)
        '
        InitInterface()
        '
        If Not isWaitCur Then SetCursor()
        ' Returns True when the load produced no error message.
        Return msg.IsNullOrEmpty

    End Function
#End Region
#Region "Events Procedures"
    Public Sub New()

        ' Required for Windows Form Designer
        ' Note: when declid and instance of this Class most before Initialize all sub members 
        ' from others Class or Structure will set to default (like Classnam = 0 , Boolean = False )
        ' else, Properties Set and Properties Get maybe return unpredictability values (like Set string and Get result is Nothing)
        _bFlgIgnore = True
        InitializeComponent()
        '
        ' Add any Friend Protected Form initialization after the InitializeComponent() call.
        '
        Me.Icon = CommonComponents.ImageUlt.IconFromBitmap(My.Resources.Group)
        '
        Call DongBoLuoi(dtgContent)
        dtgContent.BorderStyle = BorderStyle.None
        dtgContent.MultiSelect = True
        SetPropertySameValue("BackColor", oGrActivedBkColor, dtcChon.DefaultCellStyle)
        SetPropertySameValue("SelectionBackColor", oGrActivedSelColor, dtcChon.DefaultCellStyle)
        ' A one-pixel silver label docked to the top of the footer acts as a separator line.
        Dim lblTemp As New Label() With {.BackColor = Color.Silver, .Height = 1, .Dock = DockStyle.Top}
        With lblTemp
            .Parent = pnlFooter
        End With
        expCheck.SetMultiCheckEnabled(dtcChon, True, True)
        _bFlgIgnore = False
    End Sub
    Public Sub New(ByVal makcb As String)
        Call Me.New()
        ' The code is only stored here; it loads in Shown, once the form is visible.
        _maKCBPedding = makcb
    End Sub
    Private Sub frmChonGoiDeThu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub


    Private Sub frmChonGoiDeThu_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Repaints first so the empty form appears before the possibly slow load.
        Me.Refresh()
        If Not _maKCBPedding.IsNullOrEmpty Then NapBenhNhan(_maKCBPedding)
    End Sub
    Private Sub frmChonGoiDeThu_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
    End Sub
    Private Sub btnThoat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnThoat.Click
        Me.Close()
    End Sub

    Private Sub btnChon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChon.Click
        Dim msg As String = ""

        ' Only ticked rows count; an unbound grid gives an empty array and leads to the message
        ' below.
        Dim gois = If(SrcContent Is Nothing, New DataRow() {}, SrcContent.AsEnumerable.Where(Function(r) CBool(r("chon"))).ToArray())

        If gois.Count() = 0 Then
            msg = "Không có gói chi phí nào được tích chọn."
        Else
            Dim listKeyDistinct As New HashSet(Of Long)
            ' Packs each package into one Long key, mathanhtoan shifted 32 bits left then OR'd
            ' with magoi, so detail rows can be matched with a single HashSet lookup. Example:
            ' mathanhtoan 3, magoi 5 gives 12884901888 Or 5 = 12884901893.
            gois.Select(Function(r) (CLng(r("mathanhtoan")) << 32) Or CLng(r("magoi"))).Distinct().ToList().ForEach(Sub(rw) listKeyDistinct.Add(rw))
            ' Every detail row whose key is in the set is collected, across all ticked packages at
            ' once.
            Dim spctChon = _tbDsThanhToanCt.AsEnumerable.Where(Function(r) listKeyDistinct.Contains(CLng(r("mathanhtoan")) << 32 Or CLng(r("magoi")))).ToArray()

            Dim args = New ChonGoiChiPhiEventArgs(gois, spctChon)

            RaiseEvent ChonGoiChiPhi(Me, args)
        End If
        If Not msg.IsNullOrEmpty Then Call ErrorMessage(msg)
    End Sub
    Private Sub dtgContent_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dtgContent.CellMouseDoubleClick
        ' A double click anywhere on a row acts like its Thu button, except on the button itself,
        ' whose click already raised the event. Header rows are filtered out by the RowIndex check.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = dtcButton.Index AndAlso dtgContent(e.ColumnIndex, e.RowIndex).ContentBounds.Contains(e.Location) Then Return
        ' The double-clicked row is redirected as a click on its button cell.
        dtgContent_CellContentClick(sender, New DataGridViewCellEventArgs(dtcButton.Index, e.RowIndex))
    End Sub
    Private Sub dtgContent_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgContent.CellContentClick
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = dtcButton.Index Then
            ' The grid row is mapped to its DataRow through DataBoundItem, so the DataRow stays
            ' correct when the grid is sorted.
            Dim r = (CType(dtgContent.Rows(e.RowIndex).DataBoundItem, DataRowView).Row)

            Dim mathanhtoan = CInt(r("mathanhtoan")), magoi = CInt(r("magoi"))

            ' The values are compared late-bound, so an integer stored in any numeric column type
            ' still matches.
            Dim spctChon = _tbDsThanhToanCt.AsEnumerable.Where(Function(r2) r2("mathanhtoan") = mathanhtoan AndAlso r2("magoi") = magoi).ToArray()
            ' Unlike btnChon, this sends exactly one package regardless of ticks.
            Dim args = New ChonGoiChiPhiEventArgs(New DataRow() {r}, spctChon)

            RaiseEvent ChonGoiChiPhi(Me, args)

        End If
    End Sub

    Private Sub dtgContent_CellToolTipTextNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellToolTipTextNeededEventArgs) Handles dtgContent.CellToolTipTextNeeded
        If e.ColumnIndex = dtcButton.Index AndAlso e.RowIndex >= 0 Then
            e.ToolTipText = "Chọn nhanh chỉ gói chi phí này để thu tiền."
        End If
    End Sub

    Private Sub dtgContent_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dtgContent.CellPainting
        If e.ColumnIndex = dtcButton.Index AndAlso e.RowIndex >= 0 Then
            Dim rect = dtgContent.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False)

            e.PaintBackground(rect, True)
            e.PaintContent(rect)
            Dim oImgm As Image = My.Resources.ExtractElement
            ' Centres a 14x14 icon and shifts it one pixel left. For a cell at X 100, width 30, Y
            ' 20, height 22, the icon's corner lands at (107, 24).
            Dim rectimg As New Rectangle(CInt(rect.X + rect.Width / 2 - 7 - 1), CInt(rect.Y + rect.Height / 2 - 7), 14, 14)
            e.Graphics.DrawImage(oImgm, rectimg)
            ' Marking the event handled stops the grid from painting over the icon.
            e.Handled = True
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Carries the chosen package rows and their detail rows, storing the arrays it is given.
    ''' </summary>
    Public Class ChonGoiChiPhiEventArgs
        Inherits EventArgs
        Protected Friend _DanhSachGoi As DataRow() = Nothing
        Protected Friend _DanhSachThanhToanCt As DataRow() = Nothing

        Public ReadOnly Property DanhSachGoi As DataRow()
            Get
                Return _DanhSachGoi
            End Get
        End Property
        Public ReadOnly Property DanhSachThanhToanCt As DataRow()
            Get
                Return _DanhSachThanhToanCt
            End Get
        End Property
        Public Sub New(dsGoi As DataRow(), dsThanhToanCt As DataRow())
            _DanhSachGoi = dsGoi
            _DanhSachThanhToanCt = dsThanhToanCt
        End Sub
    End Class
End Class

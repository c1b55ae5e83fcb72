' A dialog for picking sales orders within a date range and viewing the item details of the orders
' ticked, which the caller reads back through GetDsChiPhiChon after an OK close. When first shown,
' it sets the range to the last seven days and loads everything. Changing either date reloads both
' the order list and the details, while ticking orders reloads only the details. Every load goes
' through ReLoad, which wraps DoGetData with the wait cursor, the _flgIgnore guard and error
' display. _flgIgnore is raised while code changes controls, so the change handlers do not start
' nested reloads.
Imports CommonComponents
Imports LrSystemCore
Imports LrHelperCore

Public Class frmChonDonHang
#Region "Biến hệ thống"
    ''' <summary>
    ''' True while the constructor, Shown or ReLoad is changing controls or data; the date and check
    ''' handlers return early while it is set.
    ''' </summary>
    Protected _flgIgnore As Boolean = False
    ''' <summary>
    ''' Set only by btnThem and copied to the form's DialogResult in FormClosing; None leaves
    ''' DialogResult untouched.
    ''' </summary>
    Protected _dialogResult As DialogResult = Windows.Forms.DialogResult.None
    Protected _Db As ConnectData = Nothing
    ''' <summary>
    ''' Only stored; the parameterless constructor passes Integer.MinValue.
    ''' </summary>
    Protected _MaThuChi As Integer = Integer.MinValue
#End Region

#Region "Biến tùy theo dạng báo cáo - Loại dữ liệu"

#End Region


#Region "Thuộc tính"
    Public Overridable Property Db() As ConnectData
        Get
            ' Falls back to duLieuLamViec_ until a connection is assigned.
            Return If(_Db, duLieuLamViec_)
        End Get
        Set(ByVal value As ConnectData)
            _Db = value
        End Set
    End Property

    Public Property MaThuChi() As Integer
        Get
            Return _MaThuChi
        End Get
        Protected Set(ByVal value As Integer)
            _MaThuChi = value
        End Set
    End Property

    Protected Property SrcDsPhieu() As DataTable
        Get
            Return dtgDsPhieu.DataSource
        End Get
        Set(ByVal value As DataTable)
            ' Adds a Boolean "chon" column defaulting to False so each order row gets a tick box
            ' that the detail query later filters on; Nothing or a table that already has the
            ' column passes through unchanged.
            If value Is Nothing OrElse value.Columns.Contains("chon") Then
            Else
                Dim dcChon As DataColumn
                dcChon = New DataColumn("chon", GetType(Boolean))
                dcChon.DefaultValue = False
                value.Columns.Add(dcChon)
            End If

            dtgDsPhieu.DataSource = value
        End Set
    End Property

    Protected Property SrcChiTietPhieu() As DataTable
        Get
            Return dtgChiTiet.DataSource
        End Get
        Set(ByVal value As DataTable)
            dtgChiTiet.DataSource = value
        End Set
    End Property
#End Region

#Region "Xử lý dữ liệu"

    Public Sub ReLoad()
        ReLoad(Datas.TatCaTruDanhMuc, True)
    End Sub

    ''' <summary>
    ''' Returns every loaded detail row, with no filtering, or Nothing if no details have been
    ''' loaded yet.
    ''' </summary>
    Public Function GetDsChiPhiChon() As DataRow()
        If SrcChiTietPhieu Is Nothing Then Return Nothing
        Return SrcChiTietPhieu.AsEnumerable.ToArray
    End Function

    ''' <summary>
    ''' Handles each flag bit of data in turn; on a database error it prefixes msg and exits,
    ''' leaving that grid's previous source in place.
    ''' </summary>
    Protected Overridable Sub DoGetData(ByVal data As Datas, ByRef msg As String)

        Const DANHMUC_ As Datas = Datas.DanhMuc
        Const DSPHIEU_ As Datas = Datas.DanhSachPhieu
        Const CTPHIEU_ As Datas = Datas.ChiTietPhieu

        Dim dt As DataTable


        If IsSetBitOf(DANHMUC_, data) Then
        End If

        If IsSetBitOf(DSPHIEU_, data) Then
            ' The range comes straight from the two date pickers, so it covers whatever they hold
            ' at call time.
            dt = Db.StoredToDatatable(ProcNames.spgetdsphieubanhangchuathu, msg, "tungay", SqlDbType.DateTime, dtpTuNgay.Value, "denngay", SqlDbType.DateTime, dtpDenNgay.Value)
            If IsNullOrEmpty(msg) = False Then
                msg = "Lỗi khi nạp danh sách phiếu: " & msg
                Exit Sub
            End If
            SrcDsPhieu = dt
        End If

        If IsSetBitOf(CTPHIEU_, data) Then
            Dim sPhieuJoin As String = ""
            ' With no order list loaded, the detail grid is left as it was.
            If SrcDsPhieu Is Nothing = False Then
                ' Collects madonhang from content rows whose "chon" is True, joined with ", ";
                ' when nothing is ticked the joined string is still sent to the procedure.
                sPhieuJoin = StrJoin(SrcDsPhieu.AsEnumerable.Where(Function(r) grgDsPhieu.IsContentRow(r) AndAlso r("chon")).Select(Function(r) r("madonhang").ToString).ToArray, ", ", "", "")

                dt = Db.StoredToDatatable(ProcNames.spgetchitietbanhang, msg, "madonhang", SqlDbType.NVarChar, sPhieuJoin)
                If IsNullOrEmpty(msg) = False Then
                    msg = "Lỗi khi nạp danh sách chi tiết hàng hóa: " & msg
                    Exit Sub
                End If

                SrcChiTietPhieu = dt
            End If
        End If
    End Sub
#End Region

#Region "Xử lý giao diện"
    Protected Overridable Sub InitInterface()

    End Sub
#End Region

#Region "Tiện ích"
    Private Sub ErrorMessage(ByVal text As String, Optional ByVal title As String = "", Optional ByVal resetIgnoreFlag As Boolean = True, Optional ByVal resetCursor As Boolean = True)
        If resetCursor Then Cursor = Cursors.Default
        ModMsgBox.MsgBox(text, title, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
        If resetIgnoreFlag Then _flgIgnore = False
    End Sub

    ''' <summary>
    ''' Records whether the wait cursor and _flgIgnore were already set, so that a call made inside
    ''' another load restores only what it changed itself; returns True when no error message was
    ''' produced.
    ''' </summary>
    Protected Function ReLoad(ByVal data As Datas, Optional ByVal show As Boolean = True) As Boolean
        Dim orgCursorWaiting As Boolean


        orgCursorWaiting = IsWaitCursor()
        If orgCursorWaiting = False Then SetCursor(Cursors.WaitCursor)
        Dim bflg As Boolean = _flgIgnore
        If bflg = False Then _flgIgnore = True
        Dim smsg As String = ""
        DoGetData(data, smsg)
        ' Clears the flag before the message box is shown; ErrorMessage resets it again only when
        ' this call was the one that raised it.
        If bflg = False Then _flgIgnore = False
        If IsNullOrEmpty(smsg) = False Then ErrorMessage(smsg, , Not bflg)
        ' Runs even after an error, so the interface is refreshed in both cases.
        InitInterface()
        If orgCursorWaiting = False Then SetCursor(Nothing)
        Return IsNullOrEmpty(smsg)
    End Function
#End Region


    ''' <summary>
    ''' Keeps _flgIgnore raised during setup; since the grids have no border, one-pixel silver
    ''' controls docked to their edges and to the splitter panel draw the outlines instead.
    ''' </summary>
    Public Sub New(ByVal mathuchi As Integer)
        _flgIgnore = True
        _MaThuChi = mathuchi

        InitializeComponent()
        Icon = CommonComponents.ImageUlt.IconFromBitmap(My.Resources.PickUp)
        ClsDongBoLuoi.DongBoLuoi(New DataGridView() {dtgDsPhieu, dtgChiTiet})
        dtgDsPhieu.BorderStyle = BorderStyle.None
        dtgDsPhieu.MultiSelect = True

        dtgChiTiet.BorderStyle = BorderStyle.None
        dtgChiTiet.MultiSelect = True
        Dim ctrl As Control


        ctrl = New Control : ctrl.Width = 1 : ctrl.BackColor = Color.Silver : ctrl.Dock = DockStyle.Left : ctrl.Parent = dtgDsPhieu
        ctrl = New Control : ctrl.Height = 1 : ctrl.BackColor = Color.Silver : ctrl.Dock = DockStyle.Bottom : ctrl.Parent = dtgDsPhieu
        ctrl = New Control : ctrl.Width = 1 : ctrl.BackColor = Color.Silver : ctrl.Dock = DockStyle.Left : ctrl.Parent = dtgChiTiet
        ctrl = New Control : ctrl.Width = 1 : ctrl.BackColor = Color.Silver : ctrl.Dock = DockStyle.Right : ctrl.Parent = dtgChiTiet
        ctrl = New Control : ctrl.Height = 1 : ctrl.BackColor = Color.Silver : ctrl.Dock = DockStyle.Bottom : ctrl.Parent = dtgChiTiet
        ctrl = New Control : ctrl.Width = 1 : ctrl.BackColor = Color.Silver : ctrl.Dock = DockStyle.Right : ctrl.Parent = spcContainer.Panel1
        ctrl = New Control : ctrl.Height = 1 : ctrl.BackColor = Color.Silver : ctrl.Dock = DockStyle.Bottom : ctrl.Parent = spcContainer.Panel1


        expCheck.SetMultiCheckEnabled(dtcChon, True, True)

        _flgIgnore = False
    End Sub

    Public Sub New()
        Me.New(Integer.MinValue)
    End Sub

    ''' <summary>
    ''' Bit flags that can be combined with Or; TatCaTruDanhMuc is 2 Or 4 = 6, which loads the order
    ''' list and then the details.
    ''' </summary>
    Protected Enum Datas
        DanhMuc = 1 << 0
        DanhSachPhieu = 1 << 1
        ChiTietPhieu = 1 << 2

        TatCa = DanhMuc Or DanhSachPhieu Or ChiTietPhieu
        TatCaTruDanhMuc = DanhSachPhieu Or ChiTietPhieu
    End Enum

    Private Sub frmChonDonHang_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub frmChonDonHang_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        InitInterface()
        Refresh()

        Dim flag As Boolean = _flgIgnore
        ' Setting both pickers here would otherwise trigger two reloads; a single ReLoad(TatCa)
        ' runs once they are set.
        _flgIgnore = True
        Dim dNow As DateTime = Now(Nothing)
        ' Starts at the beginning of the day seven days ago and ends at the end of today.
        dtpTuNgay.Value = BeginOfDay(dNow.AddDays(-7), False)
        dtpDenNgay.Value = EndOfDay(dNow, False)

        _flgIgnore = False
        ReLoad(Datas.TatCa)
    End Sub

    Private Sub frmChonDonHang_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only btnThem sets a result, so a close by any other route keeps the default
        ' DialogResult.
        If _dialogResult <> Windows.Forms.DialogResult.None Then DialogResult = _dialogResult
    End Sub

    Private Sub btnThoat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnThoat.Click
        Close()
    End Sub

    Private Sub btnThem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnThem.Click
        _dialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub dtpTuNgay_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpTuNgay.ValueChanged
        If _flgIgnore Then Return
        ReLoad(Datas.TatCaTruDanhMuc)
    End Sub

    Private Sub dtpDenNgay_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDenNgay.ValueChanged
        If _flgIgnore Then Return
        ReLoad(Datas.TatCaTruDanhMuc)
    End Sub

    Private Sub expCheck_CheckStateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles expCheck.CheckStateChanged
        If _flgIgnore Then
        Else
            ' A tick change refetches only the details for the ticked orders, keeping the order
            ' list and its ticks.
            ReLoad(Datas.ChiTietPhieu)
        End If
    End Sub
End Class

' Runs the startup, closing, toolbar and grid-event side of a form that shows a voucher grid
' (dtgDsPhieu) and a grid of locked shifts (dtgDsCaDaKhoa). The constructor sets up the grids and
' draws their borders while _flgIgnore is set, so handlers raised during setup do nothing. Shown
' reads the saved options and column layout, then loads everything with ReLoad(Datas.TatCa). Later
' handlers check permissions with CheckQuyen and call ReLoad with the Datas part they changed.
' _maKhoaCa and _dicRowVsSignImg carry state between the locked-shift grid events. FormClosing
' writes the layout and options back.
Imports LrSystemCore.InitData
Imports LrSystemCore.ModConnectData
Imports LrSystemCore.ModSystem
Imports CommonComponents.ModComs
Imports CommonComponents.GridColsBackHelpers
Imports LrSystemCore.ModPrirenorCom
Imports LrSystemCore.ModPrirenorSys

Imports LrSystemCore
Imports LrHelperCore

Partial Public Class frmTongHopThuChi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set while the form changes its own controls, so SizeChanged, SelectionChanged of the
    ''' locked-shift grid and the grouping menu return early instead of reacting to those changes.
    ''' </summary>
    Protected _flgIgnore As Boolean = False

    Protected _camXemThTcCuaNguoiKhac As Boolean = False

    ''' <summary>
    ''' makhoaca of the locked-shift row now selected; Int32.MinValue means none, and the voucher
    ''' list is reloaded only when this value changes.
    ''' </summary>
    Protected _maKhoaCa As Int32 = Int32.MinValue

    Protected _viewTienThu As LoaiTienThus = LoaiTienThus.TienThu
    Protected _viewNopQuy As LoaiTienNopQuys = LoaiTienNopQuys.TienNopQuy

    ''' <summary>
    ''' Sign icons cached per DataRow reference by dtgDsCaDaKhoa_CellPainting, so KySoBitmap runs
    ''' once per row; rows of a newly loaded table are new keys and get new entries.
    ''' </summary>
    Protected Friend _dicRowVsSignImg As New Dictionary(Of DataRow, Image)

    Protected _tienThu As Decimal = 0
    Protected _tienThuUng As Decimal = 0
    Protected _tienThuTM As Decimal = 0
    Protected _tienThuKTM As Decimal = 0
    Protected _tienHoaDon As Decimal = 0
    Protected _tienChi As Decimal = 0
    Protected _tienUng As Decimal = 0
    Protected _tienNopQuy As Decimal = 0
    Protected _tienNopQuyTM As Decimal = 0
    Protected _tienNopQuyKTM As Decimal = 0
    Protected _tienDoanhThu As Decimal = 0

    ''' <summary>
    ''' Forwards to GetDsProcParamsDb with the working data duLieuLamViec_; msg and tbData go
    ''' through ByRef, so the caller sees whatever that call leaves in them.
    ''' </summary>
    Public Shared Function GetDsProcParams(procName As String, ByRef msg As String, ByRef tbData As DataTable) As LrHelperCore.SqlParam()
        Return GetDsProcParamsDb(duLieuLamViec_, procName, msg, tbData)
    End Function

    ''' <summary>
    ''' Keeps only those stored-procedure parameters whose name also appears as a key in dicParams,
    ''' matched case-insensitively, in the order of arOrgParams. Example: names TuNgay and DenNgay
    ''' with dicParams {"tungay": d1} give one ProcParam, TuNgay = d1; DenNgay is left out.
    ''' </summary>
    Protected Overridable Function GetProcParam(arOrgParams As LrHelperCore.SqlParam(), dicParams As LrHelperCore.PrintParamDict) As List(Of LrHelperCore.ProcParam)
        Dim dicValues As Dictionary(Of String, Object)
        Dim prm As LrHelperCore.ProcParam
        Dim lstParams As New List(Of LrHelperCore.ProcParam)
        Dim orgParam As LrHelperCore.SqlParam = Nothing
        prm = Nothing
        ' Both sides are lowercased for matching; ToDictionary throws if two keys in dicParams
        ' differ only by case.
        dicValues = dicParams.ToDictionary(Function(kv) kv.Key.ToLower(), Function(kv) kv.Value)

        For i As Integer = 0 To arOrgParams.Count - 1
            orgParam = arOrgParams(i)
            If dicValues.ContainsKey(orgParam.Name.ToLower()) Then
                ' The parameter is copied from its definition with no value, then given the
                ' matching value from the dictionary.
                prm = New LrHelperCore.ProcParam(orgParam, Nothing)
                prm.Value = dicValues(orgParam.Name.ToLower())
                lstParams.Add(prm)
            End If
        Next

        Return lstParams
    End Function

#Region "Startup, Closing"

    ''' <summary>
    ''' _flgIgnore stays True until the end, so the SizeChanged and radio-button events raised by
    ''' designer setup and the changes below skip their work.
    ''' </summary>
    Public Sub New()
        _flgIgnore = True

        ' This call is required by the designer.
        InitializeComponent()

        DongBoTextBox(Me)
        DongBoLuoi(dtgDsPhieu, dtgDsCaDaKhoa)

        clsUltPrirenor.SuaLoiDongBoLuoi(dtgDsPhieu, dtgDsCaDaKhoa)

        dtgDsPhieu.BorderStyle = BorderStyle.None
        dtgDsPhieu.MultiSelect = True
        dtgDsCaDaKhoa.BorderStyle = BorderStyle.None
        dtgDsCaDaKhoa.MultiSelect = False

        spContent.SplitterDistance = 330

        ' Depends on the splitter distance set just above: the button panel fills the width of
        ' Panel1 left beside fpnLoaiPhieu.
        fpnExButton.Width = spContent.Panel1.Width - fpnLoaiPhieu.Width

        mtsQuyen.ExtendedColumnHeaderText = "Ký hiệu"

        WipeText(txtTongThu, txtTongChi, txtTongUng, txtNopQuy)

        Me.AutoScrollMargin = New Size(750, 450)

        expCheck.SetMultiCheckEnabled(dtcChon, True, True)

        ' The grids have no border of their own, so 1-pixel silver controls docked to their edges
        ' draw one; the right-hand ones are kept in fields, the rest are reached only through
        ' their Parent.
        Dim lblDsBorder As New Control()
        lblDsBorder.Width = 1 : lblDsBorder.BackColor = Color.Silver
        lblDsBorder.Dock = DockStyle.Left
        lblDsBorder.Parent = dtgDsPhieu

        _lblDsBorderRight = New Control()
        _lblDsBorderRight.Width = 1 : _lblDsBorderRight.BackColor = Color.Silver
        _lblDsBorderRight.Dock = DockStyle.Right
        _lblDsBorderRight.Parent = dtgDsPhieu

        lblDsBorder = New Control()
        lblDsBorder.Height = 1 : lblDsBorder.BackColor = Color.Silver
        lblDsBorder.Dock = DockStyle.Top
        lblDsBorder.Parent = dtgDsPhieu

        lblDsBorder = New Control()
        lblDsBorder.Width = 1 : lblDsBorder.BackColor = Color.Silver
        lblDsBorder.Dock = DockStyle.Left
        lblDsBorder.Parent = dtgDsCaDaKhoa

        _lblDsBorderRightKh = New Control()
        _lblDsBorderRightKh.Width = 1 : _lblDsBorderRightKh.BackColor = Color.Silver
        _lblDsBorderRightKh.Dock = DockStyle.Right
        _lblDsBorderRightKh.Parent = dtgDsCaDaKhoa

        lblDsBorder = New Control()
        lblDsBorder.Width = 1 : lblDsBorder.BackColor = Color.Silver
        lblDsBorder.Dock = DockStyle.Right
        lblDsBorder.Parent = mtpTongHopTC
        lblDsBorder = New Control()
        lblDsBorder.Height = 1 : lblDsBorder.BackColor = Color.Silver
        lblDsBorder.Dock = DockStyle.Bottom
        lblDsBorder.Parent = mtpTongHopTC

        lblDsBorder = New Control()
        lblDsBorder.Height = 1 : lblDsBorder.BackColor = Color.Silver
        lblDsBorder.Dock = DockStyle.Bottom
        lblDsBorder.Parent = mtpDanhSachKhoaCa

        ' Opens on the summary mode and page; done while _flgIgnore is still True.
        If Not rbbTongHopTC.Checked Then rbbTongHopTC.Checked = True
        If mtvView.SelectedPage IsNot mtpTongHopTC Then mtvView.SelectedPage = mtpTongHopTC

        _flgIgnore = False
    End Sub

    ''' <summary>
    ''' When sTenFontChuTenBenhNhan_ is set, swaps its font family into the style of dtcHoTen if
    ''' that style has a font, otherwise into the grid's default style, keeping size and style. Any
    ''' exception is swallowed and the old font stays.
    ''' </summary>
    Private Sub frmTongHopThuChi_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        If (ChkDesignMode()) Then Exit Sub

        If sTenFontChuTenBenhNhan_ <> "" Then
            Try
                ' set font in datagrid
                Dim dtgFont = If(dtcHoTen.DefaultCellStyle IsNot Nothing AndAlso dtcHoTen.DefaultCellStyle.Font IsNot Nothing, _
                                 dtcHoTen.DefaultCellStyle, _
                                 dtgDsPhieu.DefaultCellStyle)
                ' font
                Dim fnt As New Font(sTenFontChuTenBenhNhan_, dtgFont.Font.Size, dtgFont.Font.Style)
                ' Names are compared case-insensitively, so the Font object is replaced only when
                ' the family really differs.
                If dtgFont.Font.Name.ToLower <> fnt.Name.ToLower Then dtgFont.Font = fnt
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub frmTongHopThuChi_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If (ChkDesignMode()) Then Exit Sub
        ' Paint first, then the saved options and column layout, then the data of the pickers' range.
        Refresh()
        LoadConfigs()
        ' The column layout is backed up before the saved one under CfgSection is read over it;
        ' the reset menu item later uses this same object.
        _colBak = New CommonComponents.GridColsBack(dtgDsPhieu, CommonComponents.GridColsBack.ColBackOptions.Read_Save_Backup_Save) With {
            .CfgSection = "GridColsBack_frmTongHopThuChi_dtgDsPhieu"
        }
        _colBak.BackupColumns()
        _colBak.ReadColumns()
        ' The range is copied from the pickers before the first ReLoad, so the first load covers
        ' what the pickers show.
        _tuNgay = uctTuNgay.Value
        _denNgay = uctDenNgay.Value
        ReLoad(Datas.TatCa)
    End Sub

    ''' <summary>Names the vouchers being locked in the shift-lock dialog's title.</summary>
    Private Sub frmW_Shown(sender As Object, e As EventArgs)
        ' sender is the dialog; if its active control does not implement IFrmKhoaCa or there is no
        ' voucher list, the title stays as it was. Rows with a null "chon" are not counted.
        Dim frm = TryCast(DirectCast(sender, Form).ActiveControl, IFrmKhoaCa)
        If frm Is Nothing OrElse SrcDsPhieu Is Nothing Then Exit Sub
        Dim soPhieu = SrcDsPhieu.AsEnumerable().Count(Function(row) If(row.IsNull("chon"), False, row.Field(Of Boolean)("chon")))
        frm.Title = "Khóa ca cho " & soPhieu & " phiếu Thu chi được chọn"
    End Sub

    ''' <summary>
    ''' Nothing is written when another handler has cancelled the close.
    ''' </summary>
    Private Sub frmTongHopThuChi_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If (Not e.Cancel) Then _colBak.SaveColumns()
        If (Not e.Cancel) Then SaveConfigs()
    End Sub

    ''' <summary>
    ''' Skipped while the constructor is still setting up controls.
    ''' </summary>
    Private Sub frmTongHopThuChi_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        If (_flgIgnore) Then Exit Sub

        AdjustInterface()
    End Sub

    Private Sub btnThoat_Click(sender As Object, e As EventArgs) Handles btnThoat.Click
        Me.Close()
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        ' Reloads the voucher list only for users with the view right.
        If Not CheckQuyen(LoaiQuyen.QuanLySoQuy, QuyenCS, ChucNang.HIEN_THI, "", True, "", "", True) Then Return
        ReLoad(Datas.DanhSachPhieu)
    End Sub

    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        If Not CheckQuyen(LoaiQuyen.QuanLySoQuy, QuyenCS, ChucNang.HIEN_THI, "", True, "", "", True) Then Return

        PrintSupport.InitAgents()

        Dim msg As String = ""
        Dim dlg As New SaveFileDialog()

        With dlg
            .Title = "Export Excel"
            .FileName = "TongHopThuChi.xlsx"
            .Filter = "XLSX files (*.xlsx)|*.xlsx|All files (*.*)|*.*"
            .FilterIndex = 1
            .RestoreDirectory = True
            .DefaultExt = ".xlsx"
        End With

        If (dlg.ShowDialog(Me) = DialogResult.OK) Then
            SetCursor(Cursors.WaitCursor)

            Dim stopWatch As New Stopwatch()
            stopWatch.Start()

            CommonPrint.ExcelHelper.ExportExcel(Me.dtgDsPhieu, dlg.FileName)

            stopWatch.Stop()

            ' Elapsed time is shown in milliseconds with two decimals; answering Yes opens the
            ' file with the program the system associates with .xlsx.
            If (MessageBox.Show("Export thành công!!! (Time: " & stopWatch.ElapsedMilliseconds.ToString("N2") & "ms)" & vbCrLf & _
                                    "Bạn có muốn mở file vừa được Export?", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes) Then
                Process.Start(dlg.FileName)
            End If
        End If

        If (Not IsNullOrEmpty(msg)) Then ErrorMessage(msg, "", True, True)

    End Sub

    Private Sub btnKhoaSo_Click(sender As Object, e As EventArgs) Handles btnKhoaSo.Click
        ' Admins get scope All, others ThuChiTienKhac; clicking with Shift alone held picks
        ' KhoaThuChi, any other keys (Shift+Ctrl too) pick ChotTonQuy. The popup opens below the
        ' button.
        Dim frm As New KhoaSo.frmKhoaSo(If(IsAdmin, KhoaSo.frmKhoaSo.KhoaSoQuyen.All, KhoaSo.frmKhoaSo.KhoaSoQuyen.ThuChiTienKhac),
                                        If(ModifierKeys = Keys.Shift, KhoaSo.frmKhoaSo.LoaiKhoa.KhoaThuChi, KhoaSo.frmKhoaSo.LoaiKhoa.ChotTonQuy))

        DoShowDialogPopup(frm, CType(sender, Control), ShowPopupDirections.Down, 0, 0, False)
    End Sub

    Private Sub btnKhoaCa_Click(sender As Object, e As EventArgs) Handles btnKhoaCa.Click
        ' The checked summary option means locking; otherwise the action is unlocking ("hủy khóa
        ' ca"), as the messages below say.
        Dim flgTongHopTC As Boolean = rbbTongHopTC.Checked

        ' Returns unless the user has the view right on both QuyenCS and KhoaCaThuChi and at least
        ' one of the view, add or delete rights for the current mode; AndAlso binds tighter than
        ' OrElse, so the last three checks fail together or not at all.
        If Not CheckQuyen(LoaiQuyen.QuanLySoQuy, QuyenCS, ChucNang.HIEN_THI, "", True, "", "", True) OrElse _
           Not CheckQuyen(LoaiQuyen.QuanLySoQuy, Quyens.KhoaCaThuChi, ChucNang.HIEN_THI, "", True, "", "", True) OrElse _
           ((Not CheckQuyen(LoaiQuyen.QuanLySoQuy, Quyens.KhoaCaThuChi,
                            If(flgTongHopTC, ChucNang.ThuChi_KhoaCa_TongHopTC, ChucNang.ThuChi_KhoaCa_DanhSachCaDaKhoa), "", True, "", "",
                            True)) AndAlso (Not CheckQuyen(LoaiQuyen.QuanLySoQuy, Quyens.KhoaCaThuChi,
                                                           If(flgTongHopTC, ChucNang.ThuChi_KhoaCa_TongHopTC_Them, ChucNang.ThuChi_KhoaCa_DanhSachCaDaKhoa_Them), "", True, "", "",
                                                           True))) AndAlso
           (Not CheckQuyen(LoaiQuyen.QuanLySoQuy, Quyens.KhoaCaThuChi,
                           If(flgTongHopTC, ChucNang.ThuChi_KhoaCa_TongHopTC_Xoa, ChucNang.ThuChi_KhoaCa_DanhSachCaDaKhoa_Xoa), "", True, "", "",
                           True)) Then Return

        Dim msg As String = ""

        ' A null "chon" counts as unchecked. The query is deferred, so ToArray below takes one
        ' snapshot and uses it for both the count and the confirmation text.
        Dim listKhoaCa = From row As DataRow In SrcDsPhieu
                         Where If(row.IsNull("chon"), False, row.Field(Of Boolean)("chon"))

        Dim arKhoaCa = listKhoaCa.ToArray

        ' With nothing selected only the message is shown at Close1; answering No shows nothing.
        If arKhoaCa.Count = 0 Then
            msg &= "Không có phiếu nào trên danh sách được chọn để " & If(flgTongHopTC, "khóa ca", "hủy khóa ca") & "."
        ElseIf ModMsgBox.MsgBox("Bạn có chắc chắn muốn " & If(flgTongHopTC, "khóa ca", "hủy khóa ca") & " thu chi cho danh sách phiếu đang chọn (" & arKhoaCa.Count & " phiếu)?",
                                "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing, 0) = DialogResult.Yes Then
            Dim dtKhoaCa As DataTable = Nothing

            If flgTongHopTC Then
                ' The filter "1 = 0" loads no rows, only the table's columns, so a new row can be
                ' built against them.
                dtKhoaCa = DB.LayBangTheoTen(TbNames.khoaca, msg, "1 = 0", False, True, "", "")

                If (Not IsNullOrEmpty(msg)) Then
                    msg = "Lỗi khi nạp dữ liệu bảng khoacatc: " & msg

                    GoTo Close1
                End If

                Dim rowKhoaCa = dtKhoaCa.NewRow

                ' fSinhMa produces the next makhoaca and reports any failure through msg.
                rowKhoaCa("makhoaca") = fSinhMa(TbNames.khoaca, "makhoaca", "", "", "", False, False, msg, "")
                If (Not IsNullOrEmpty(msg)) Then
                    msg = "Lỗi khi sinh mã trên Table " & TbNames.khoaca & " - Column: makhoaca"

                    GoTo Close1
                End If

                ' The shift belongs to the current user and is stamped with the local clock.
                rowKhoaCa("manv") = iNguoiDungID_
                rowKhoaCa("ngay") = Now
                rowKhoaCa("ghichu") = DBNull.Value

                dtKhoaCa.Rows.Add(rowKhoaCa)

                ''''''''''''''' khóa phiếu '''''''''''''''
                DB.CNDatatable(dtKhoaCa, TbNames.khoaca, msg, True)
                ' Each failure jumps to Close1, so no dialog opens after an error; in unlock mode
                ' no khoaca row is written and the dialog opens straight away.
                If (Not IsNullOrEmpty(msg)) Then
                    msg = "Lỗi khi tạo dữ liệu khoaca: " & msg

                    GoTo Close1
                End If
            End If

            ' Update DB
            Using frmW As New frmKhoaCaThuChi

                ' Sets the dialog title to the number of selected vouchers once it is on screen.
                AddHandler frmW.Shown, AddressOf frmW_Shown

                If frmW.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Reloads without an argument only when the dialog ends with OK.
                    ReLoad()
                End If
            End Using

        End If


' Single exit that reports whatever error text was collected.
Close1:
        If (Not IsNullOrEmpty(msg)) Then ErrorMessage(msg, "", True, True)
    End Sub

    Private Sub btnChotTonQuy_Click(sender As Object, e As EventArgs) Handles btnChotTonQuy.Click
        Dim frmW As New frmChotSoQuy()

        ' Modal over this form, then disposed.
        frmW.ShowDialog(Me)
        frmW.Dispose()
    End Sub

#End Region

#Region "Grid Tool Tip"
    Private Sub dtgDsPhieu_CellToolTipTextNeeded(sender As Object, e As System.Windows.Forms.DataGridViewCellToolTipTextNeededEventArgs) Handles dtgDsPhieu.CellToolTipTextNeeded
        ' For the three amount columns, the tooltip is the cell's text (null gives "") passed
        ' through DocSo; the header row, index -1, gets none.
        If ({dtcTienThu.Index, dtcTienChi.Index, dtcTienUng.Index}).Contains(e.ColumnIndex) AndAlso Not e.RowIndex < 0 Then
            e.ToolTipText = DocSo(CStr(IsDBNull(dtgDsPhieu.Rows(e.RowIndex).Cells(e.ColumnIndex).Value, "")), False)
        End If
    End Sub

    Private Sub dtgDsPhieu_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dtgDsPhieu.CellMouseDoubleClick
        ' A double-click without Ctrl on a content row (not a group row) opens the voucher whose
        ' sophieu sits in DfViewDsPhieu at the clicked row index.
        If (ModifierKeys <> Keys.Control) _
            AndAlso grgDsPhieu.IsContentRow(e.RowIndex) Then

            Dim sophieu As String = DfViewDsPhieu.Item(e.RowIndex).Row("sophieu")

            Call ThuChiHelper.MoCuaSoNapPhieu(sophieu, Nothing)
        End If
    End Sub

    Private Sub dtgDsCaDaKhoa_SelectionChanged(sender As Object, e As EventArgs) Handles dtgDsCaDaKhoa.SelectionChanged
        If (_flgIgnore) Then Exit Sub

        ' Three cases: no row and none stored does nothing; no row now but one stored resets to
        ' MinValue and reloads; a different makhoaca is stored and reloads. Example: choosing the
        ' row with makhoaca 12 while MinValue is stored stores 12 and reloads; choosing it again
        ' reloads nothing.
        Dim rowKhoaCa = If(dtgDsCaDaKhoa.CurrentRow Is Nothing, Nothing, CType(dtgDsCaDaKhoa.CurrentRow.DataBoundItem, DataRowView).Row)
        If (rowKhoaCa Is Nothing AndAlso _maKhoaCa = Int32.MinValue) Then
        ElseIf (rowKhoaCa Is Nothing) Then
            _maKhoaCa = Int32.MinValue

            ReLoad(Datas.DanhSachPhieu)
        ElseIf (_maKhoaCa <> rowKhoaCa("makhoaca")) Then
            _maKhoaCa = CInt(rowKhoaCa("makhoaca"))

            ReLoad(Datas.DanhSachPhieu)
        End If
    End Sub

    Private Sub dtgDsCaDaKhoa_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dtgDsCaDaKhoa.CellPainting
        ' Only the sign column's data cells are drawn here; all others keep default painting.
        If Not (e.ColumnIndex = dtcKySo.Index AndAlso e.RowIndex >= 0) Then Return

        Dim rc As Rectangle = dtgDsCaDaKhoa.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False)

        ' Background and content are painted first, so the icon goes on top of the normal cell.
        e.PaintBackground(rc, True)
        e.PaintContent(rc)

        Dim row As DataRow = dtgDsCaDaKhoa.Rows(e.RowIndex).DataBoundItem.Row

        Dim signImg As Image = My.Resources.DigitalSign

        If Not _dicRowVsSignImg.TryGetValue(row, signImg) Then
            ' On a cache miss the icon is built from the row's "daky" text and kept for later
            ' paints.
            signImg = LrHelperCore.KySoBitmap(row.Item("daky").ToString)

            _dicRowVsSignImg.Add(row, signImg)
        End If

        ' Centres a 14x14 icon: a 100x22 cell at (0,0) gives x = floor(50 - 7) = 43, y = floor(11
        ' - 7) = 4.
        Dim rcImg As New Rectangle(CInt(Math.Floor(rc.X + rc.Width / 2 - 7)), CInt(Math.Floor(rc.Y + rc.Height / 2 - 7)), 14, 14)

        e.Graphics.DrawImage(signImg, rcImg)

        ' Handled stops the grid from painting the cell again over the icon.
        e.Handled = True
    End Sub
    Private Sub dtgDsCaDaKhoa_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dtgDsCaDaKhoa.CellContentClick
        If Not (e.RowIndex >= 0 AndAlso e.ColumnIndex = dtcKySo.Index) Then Return

        Dim msg As String = ""
        ' Signing needs the setup row for DanhSachKhoaThuChiTuDong; without it only an error
        ' message is shown.
        Dim spKy As DataRow = KySoMauPhieuTL(KySoPhieu.DanhSachKhoaThuChiTuDong)

        If spKy Is Nothing Then
            msg = "Không tìm thấy bản ghi thiết lập ký số."

            GoTo ExitProc
        End If

        Dim row As DataRow = CType(dtgDsCaDaKhoa.Rows(e.RowIndex).DataBoundItem, DataRowView).Row

        Dim where = ""
        ' Key parameter given as name, SQL type, value: the clicked shift's makhoaca as an Int.
        Dim arParam As Object() = {"makhoaca", SqlDbType.Int, row.Item("makhoaca")}

        If arParam Is Nothing Then Exit Sub

        ' The shift's date is passed as text together with the setup's "spky" and the key; after a
        ' successful signing the locked-shift list is reloaded so the new state shows.
        If KySoXML(KySoPhieu.DanhSachKhoaThuChiTuDong, CStr(row.Item("ngay")), New LrHelperCore.KySoKey(spKy.Item("spky").ToString, arParam), where, True, "") Then
            ReLoad(Datas.DanhSachCaDaKhoa)
        End If

ExitProc:
        If (Not IsNullOrEmpty(msg)) Then ErrorMessage(msg, "", True, True)
    End Sub
#End Region

#Region "Nhóm"
    ''' <summary>
    ''' Marks the chosen grouping and reloads. GroupOn and DisplayOn are comma lists matched by
    ''' position, e.g. "ngaygr, manv" shown as "txtngay, tennv"; "no grouping" clears GroupOn and
    ''' leaves DisplayOn as it was.
    ''' </summary>
    Private Sub mnuGopNhom_Click(sender As Object, e As EventArgs) _
                  Handles mnuKhongNhom.Click, mnuNhomNhanVien.Click, mnuNhomKhoa.Click, mnuNhomNgayLapNhanVien.Click, mnuNhomNgayLap.Click


        If _flgIgnore Then Exit Sub

        ' Blocks re-entry and other handlers while the menu checks are rewritten; cleared before
        ' ReLoad so the reload runs normally.
        _flgIgnore = True

        ' Every item is unchecked, so only the clicked one ends up checked.
        mnuGopNhom.DropDownItems.Cast(Of ToolStripMenuItem).ToList.ForEach(Sub(mnu As ToolStripMenuItem) _
                                                                          mnu.Checked = False)

        If (sender Is mnuKhongNhom) Then
            grgDsPhieu.GroupOn = ""

            mnuKhongNhom.Checked = True
        ElseIf (sender Is mnuNhomNhanVien) Then
            grgDsPhieu.GroupOn = "manv"
            grgDsPhieu.DisplayOn = "tennv"

            mnuNhomNhanVien.Checked = True
        ElseIf (sender Is mnuNhomKhoa) Then
            grgDsPhieu.GroupOn = "makk"
            grgDsPhieu.DisplayOn = "tenkk"

            mnuNhomKhoa.Checked = True
        ElseIf (sender Is mnuNhomNgayLap) Then
            grgDsPhieu.GroupOn = "ngaygr"
            grgDsPhieu.DisplayOn = "txtngay"

            mnuNhomNgayLap.Checked = True
        ElseIf (sender Is mnuNhomNgayLapNhanVien) Then
            grgDsPhieu.GroupOn = "ngaygr, manv"
            grgDsPhieu.DisplayOn = "txtngay, tennv"

            mnuNhomNgayLapNhanVien.Checked = True
        End If

        _flgIgnore = False

        Call ReLoad(Datas.DanhSachPhieu)
    End Sub

#End Region

#Region "Columns Context Menu"
    Private Sub mnuResetThietLapCot_Click(sender As Object, e As EventArgs) Handles mnuResetThietLapCot.Click
        ' Puts back the layout backed up in Shown.
        _colBak.ResetColumns()

        MessageBox.Show("Reset thành công!!!", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

#End Region

#Region "Print button"

    Private Sub btnInPhieu_PrePrintAll(sender As Object, e As PrePrintAllEventArgs) Handles btnInPhieu.PrePrintAll
        ' Requires both the view and the print right of QuyenCS, checked in that order.
        If (Not CheckQuyen(LoaiQuyen.QuanLySoQuy, QuyenCS, ChucNang.HIEN_THI, "", True, "", "", True) OrElse _
            Not CheckQuyen(LoaiQuyen.QuanLySoQuy, QuyenCS, ChucNang.INPHIEU, "", True, "", "", True)) Then Exit Sub
    End Sub
#End Region

End Class

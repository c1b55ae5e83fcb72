' Records and manages medical-incident reports in the sucoykhoa table for the patient whose code
' is selected in uctHanhChinh, and handles the form's display toggles, printing parameters and
' border painting. The usual flow is that btnThem or btnSua makes the entry fields editable,
' btnLuu writes one row keyed by txtsophieu.Tag and makes them read-only again, and LoadDS
' refreshes the list that btnXoa deletes from. btnKhoaSCYK.Tag is shared state: 1 means the
' patient's reports are locked and blocks add, edit, save and delete. It is set from the first
' row's duyet column when the patient changes and flipped by the lock button. _eKieuHanhChinh
' holds the display mode of the patient-information area, is saved to the ini file, and decides
' which panels repaint or reload. _bFlgIgnore lets callers silence the change handlers.
Imports LrHelperCore
Imports LrSystemCore
Imports LrSystem30Core
Imports LrConfig30Core
Imports LrQuyenCore

Imports System.Xml.Linq
Imports LrHelperCore.ModLinhHel

Partial Public Class frmSCYK
    Inherits System.Windows.Forms.Form

#Region "Fields"

#End Region

#Region "Public Properties"
#End Region

#Region "Private Methods"
    Private Sub btnShowMore_Click(sender As System.Object, e As System.EventArgs) Handles btnShowMore.Click
        SetCursor(Cursors.WaitCursor)
        ' The form is minimized while the mode changes and panels are rebuilt, and the saved state
        ' is restored at the end.
        Dim preState As FormWindowState = WindowState
        WindowState = FormWindowState.Minimized
        ' The previous mode is kept so that the reload checks after the redraw can compare the old
        ' mode with the new one.
        Dim eKieu As KieuThongTinHCs = _eKieuHanhChinh
        Dim gsSQL As String = ""
        Dim ChiTiet As DataRow = Nothing

        ' A value of zero means no mode has been chosen yet, so the compact layout is used instead
        ' of shifting bits.
        If _eKieuHanhChinh = 0 Then
            _eKieuHanhChinh = KieuThongTinHCs.RutGon
        Else

            ' Ctrl+Shift jumps straight to the compact-with-department mode. Shift alone or no
            ' modifier moves the mode flag one bit right or left.
            If ModifierKeys = (Keys.Shift Or Keys.Control) Then
                _eKieuHanhChinh = KieuThongTinHCs.RutGonCoKhoaPhong
            ElseIf ModifierKeys = Keys.Shift Then
                'Hiển thị ts, sinh hiệu, dị ứng
                _eKieuHanhChinh >>= 1
                ' If the shifted value no longer shares a bit with DayDu4Dong, it is moved four
                ' places back the other way. This keeps stepping within that group of flags
                ' instead of leaving a value with no bit in common with DayDu4Dong.
                If (_eKieuHanhChinh And KieuThongTinHCs.DayDu4Dong) = 0 Then _eKieuHanhChinh <<= 4
            Else
                'Ẩn ts, sinh hiệu, dị ứng
                _eKieuHanhChinh <<= 1
                If (_eKieuHanhChinh And KieuThongTinHCs.DayDu4Dong) = 0 Then _eKieuHanhChinh >>= 4
            End If
        End If
        'Ẩn hiện SH, dị ứng
        If _eKieuHanhChinh = KieuThongTinHCs.RutGon Then
            If ChiTiet IsNot Nothing AndAlso ChiTiet.Item("hien") <> False Then
                ChiTiet.Item("hien") = False
            End If
        Else
            If ChiTiet IsNot Nothing Then
                ChiTiet.Item("hien") = True
            End If
        End If
        ' The new mode is saved as an integer under this form's Name, so the next session starts
        ' in the same layout.
        mIni_.WriteString("_eKieuHanhChinh", Name, vbNullString) = ModEnumUlt.IntVal(_eKieuHanhChinh)
        InitInterface()
        uctHanhChinh.Refresh()
        uctHanhChinhkp.Refresh()
        pnlLine.Refresh()
        ' ModifierKeys is read again here, and the three branches match those above. Data is
        ' fetched or reloaded only for the old-to-new mode pairs listed, and every other change
        ' only redraws.
        If ModifierKeys = (Keys.Shift Or Keys.Control) Then
            'Hiển thị them dòng 3
            If Not {KieuThongTinHCs.RutGon, KieuThongTinHCs.RutGonCoKhoaPhong}.Contains(eKieu) Then
                ' Leaving any non-compact mode with Ctrl+Shift fetches the patient-information
                ' data again for the current MaKCB.
                DoGetData(MaKCB, Datas.ThongTinHC, True, gsSQL)
            End If
        ElseIf ModifierKeys = Keys.Shift Then
            'Hiển thị ts, sinh hiệu, dị ứng
            If _eKieuHanhChinh = KieuThongTinHCs.RutGonCoKhoaPhong AndAlso eKieu <> KieuThongTinHCs.DayDu3Dong _
            OrElse _eKieuHanhChinh = KieuThongTinHCs.DayDu4Dong AndAlso eKieu <> KieuThongTinHCs.RutGon Then
                ReLoad(Datas.ThongTinHC)
            End If
        Else
            'Ẩn ts, sinh hiệu, dị ứng
            If _eKieuHanhChinh = KieuThongTinHCs.RutGon AndAlso eKieu = KieuThongTinHCs.DayDu4Dong _
            OrElse _eKieuHanhChinh = KieuThongTinHCs.RutGonCoKhoaPhong AndAlso eKieu = KieuThongTinHCs.RutGon _
            OrElse _eKieuHanhChinh = KieuThongTinHCs.DayDu3Dong AndAlso eKieu = KieuThongTinHCs.RutGonCoKhoaPhong Then
                ReLoad(Datas.ThongTinHC)
            End If
        End If
        Refresh()
        WindowState = preState
        SetCursor(Nothing)
    End Sub
    ''' <summary>
    ''' Creates the incident catalog tables and the main sucoykhoa table if they are missing, then
    ''' opens or toggles the incident catalog window below the clicked button.
    ''' </summary>
    Private Sub btnCaidat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCaidat.Click
        Dim gsSQL As String = ""
        ' XElement(...).Value returns the element's text, so each line appends one plain SQL
        ' statement, separated by a line feed.
        gsSQL += vbLf & New XElement("SQL", "if not exists(select name from sys.tables where name='dmvitrisuco') CREATE TABLE [dbo].[dmvitrisuco]([mavt] [int] NOT NULL,[tenvt] [nvarchar](250) NULL,CONSTRAINT [PK_dmvitrisuco] PRIMARY KEY CLUSTERED ([mavt] ASC)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]) ON [PRIMARY]").Value
        gsSQL += vbLf & New XElement("SQL", "if not exists(select name from sys.tables where name='dmloaisuco') CREATE TABLE [dbo].[dmloaisuco]([maloaisc] [int] NOT NULL,[tenloaisc] [nvarchar](250) NULL,CONSTRAINT [PK_dmloaisuco] PRIMARY KEY CLUSTERED ([maloaisc] ASC)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]) ON [PRIMARY]").Value
        gsSQL += vbLf & New XElement("SQL", "if not exists(select name from sys.tables where name='dmnhomsuco') CREATE TABLE [dbo].[dmnhomsuco]([manhomsc] [int] NOT NULL,[tennhomsc] [nvarchar](250) NULL,CONSTRAINT [PK_dmnhomsuco] PRIMARY KEY CLUSTERED ([manhomsc] ASC)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]) ON [PRIMARY]").Value
        gsSQL += vbLf & New XElement("SQL", "if not exists(select name from sys.tables where name='dmnguyennhansuco') CREATE TABLE [dbo].[dmnguyennhansuco]([manguyennhan] [int] NOT NULL,[nguyennhan] [nvarchar](2000) NULL,[nhom1] [nvarchar](500) NULL,[nhom2] [nvarchar](500) NULL,[giaiphap] [nvarchar](500) NULL,CONSTRAINT [PK_dmnguyennhansuco] PRIMARY KEY CLUSTERED ([manguyennhan] ASC)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]) ON [PRIMARY]").Value
        gsSQL += vbLf & New XElement("SQL", "if not exists(select name from sys.tables where name='sucoykhoa') CREATE TABLE [dbo].[sucoykhoa]([masc] [int] NOT NULL,[sophieu] [nvarchar](50) NULL,[makcb] [nvarchar](50) NULL,[mavt] [int] NULL,[ngay] [datetime] NULL,[maloaisc] [int] NULL,[manhomsc] [int] NULL,[manguyennhan] [int] NULL,CONSTRAINT [PK_sucoykhoa] PRIMARY KEY CLUSTERED ([masc] ASC)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]) ON [PRIMARY]").Value
        ' The CREATE TABLE statements must run before the ALTER statements below, because those
        ' add columns to dmloaisuco and sucoykhoa.
        duLieuLamViec_.ThucThiSQL(gsSQL)
        ' The ALTER statements are appended to the same gsSQL, so each later ThucThiSQL call sends
        ' all earlier statements again. Their if-not-exists guards skip objects that already
        ' exist.
        gsSQL += vbLf & New XElement("SQL", "if not exists (select name from sys.columns where name='mucdo' and object_id=object_id('dmloaisuco')) Alter Table dmloaisuco Add mucdo nvarchar(100);").Value
        gsSQL += vbLf & New XElement("SQL", "if not exists (select name from sys.columns where name='mucdonguyhai' and object_id=object_id('dmloaisuco')) Alter Table dmloaisuco Add mucdonguyhai nvarchar(500);").Value
        duLieuLamViec_.ThucThiSQL(gsSQL)
        gsSQL += vbLf & New XElement("SQL", "if not exists (select name from sys.columns where name='tensuco' and object_id=object_id('sucoykhoa')) Alter Table sucoykhoa Add tensuco nvarchar(500);").Value
        duLieuLamViec_.ThucThiSQL(gsSQL)
        gsSQL += vbLf & New XElement("SQL", "if not exists (select name from sys.columns where name='ngaysuco' and object_id=object_id('sucoykhoa')) Alter Table sucoykhoa Add ngaysuco datetime;").Value
        duLieuLamViec_.ThucThiSQL(gsSQL)

        CNCauTruc()
        Dim inFrm As frmsucoykhoa

        ' Reuses any open instance of frmsucoykhoa or a subclass, so repeated clicks do not open
        ' several catalog windows.
        inFrm = Application.OpenForms.Cast(Of Form).Where(Function(o) GetType(frmsucoykhoa).IsAssignableFrom(o.GetType())).FirstOrDefault()
        If inFrm Is Nothing Then
            SetCursor(Cursors.WaitCursor)
            inFrm = New frmsucoykhoa()
            ' The wait cursor set for a new instance is cleared only once that window is actually
            ' shown.
            AddHandler inFrm.Shown, Sub(a, o)
                                        SetCursor(Nothing)
                                    End Sub
        End If
        ' A hidden window is shown as a popup under the sender. A visible one switches between
        ' Minimized and Normal on each click.
        If Not inFrm.Visible Then
            DoShowPopup(inFrm, sender, ShowPopupDirections.Bottom, 0, 0, False)
        Else
            If (inFrm.WindowState = FormWindowState.Minimized) Then
                inFrm.WindowState = FormWindowState.Normal
            Else
                inFrm.WindowState = FormWindowState.Minimized
            End If
        End If
    End Sub
    ''' <summary>
    ''' Starts a new report for the selected patient. Nothing happens without a patient code or
    ''' while the reports are locked.
    ''' </summary>
    Private Sub btnThem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThem.Click
        If uctHanhChinh.MaKCB Is Nothing OrElse uctHanhChinh.MaKCB = "" Then Return
        If btnKhoaSCYK.Tag = 1 Then
            MsgBox("Đã khóa thao tác SCYK của bệnh nhân!", MsgBoxStyle.Exclamation, "Thông báo")
            Exit Sub
        End If

        lblthongbao.Visible = True
        lblthongbao.Text = "Thêm mới"
        ' Tag holds the numeric key masc, which btnLuu uses to find or create the row. Text holds
        ' the printed number, generated with the prefix "SC" plus the two-digit year from Now.
        txtsophieu.Tag = fSinhMa("sucoykhoa", "masc")
        txtsophieu.Text = fSinhMa("sucoykhoa", "sophieu", "SC" & Now.ToString("yy"))
        ' The dd/MM/yyyy HH:mm text is later turned back into dates with CDate in btnLuu.
        txtngay.Text = Now.ToString("dd/MM/yyyy HH:mm")
        txtngaysuco.Text = Now.ToString("dd/MM/yyyy HH:mm")


        txtvitri.ReadOnly = False
        txtngay.ReadOnly = False
        txtngaysuco.ReadOnly = False

        txtloaisuco.ReadOnly = False
        txtnhomsuco.ReadOnly = False
        txtnguyennhan.ReadOnly = False
        ' Solution text stays read-only because txtnguyennhan_ValueChanged fills it from the
        ' chosen cause.
        txtgiaiphap.ReadOnly = True

        txttensuco.Text = ""
        txttensuco.Focus()

    End Sub
    ''' <summary>
    ''' Makes the current report editable. Saving goes to the row whose masc is already in
    ''' txtsophieu.Tag, so no new key is generated here.
    ''' </summary>
    Private Sub btnSua_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSua.Click
        If uctHanhChinh Is Nothing Then Exit Sub
        If btnKhoaSCYK.Tag = 1 Then
            MsgBox("Đã khóa thao tác SCYK của bệnh nhân!", MsgBoxStyle.Exclamation, "Thông báo")
            Exit Sub
        End If

        lblthongbao.Visible = True
        lblthongbao.Text = "Sửa"

        txtvitri.ReadOnly = False
        txtngay.ReadOnly = False
        txtngaysuco.ReadOnly = False

        txtloaisuco.ReadOnly = False
        txtnhomsuco.ReadOnly = False
        txtnguyennhan.ReadOnly = False
        txtgiaiphap.ReadOnly = True
    End Sub
    ''' <summary>
    ''' Saves the report on screen as an insert or an update, then returns the fields to read-only.
    ''' </summary>
    Private Sub btnLuu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLuu.Click
        If btnKhoaSCYK.Tag = 1 Then
            MsgBox("Đã khóa thao tác SCYK của bệnh nhân!", MsgBoxStyle.Exclamation, "Thông báo")
            Exit Sub
        End If

        lblthongbao.Visible = False

        txtvitri.ReadOnly = True
        txtngay.ReadOnly = True
        txtngaysuco.ReadOnly = True

        txtloaisuco.ReadOnly = True
        txtnhomsuco.ReadOnly = True
        txtnguyennhan.ReadOnly = True
        txtgiaiphap.ReadOnly = True

        Dim tbSCYK As DataTable, rSCYK As DataRow
        ' At most one row is expected for a masc key. An empty result becomes an insert through
        ' NewRow, and otherwise the first row is updated.
        tbSCYK = duLieuLamViec_.LayBangTheoTen("sucoykhoa", , "masc='" & txtsophieu.Tag & "'")

        If tbSCYK.Rows.Count = 0 Then
            rSCYK = tbSCYK.NewRow
            tbSCYK.Rows.Add(rSCYK)
        Else
            rSCYK = tbSCYK.Rows(0)
        End If

        ' The key column is written on both paths, so a new row gets the masc produced by btnThem.
        rSCYK("masc") = txtsophieu.Tag
        rSCYK("sophieu") = txtsophieu.Text
        rSCYK("tensuco") = txttensuco.Text
        rSCYK("makcb") = uctHanhChinh.MaKCB
        rSCYK("mavt") = txtvitri.Tag
        ' CDate throws if the date text cannot be read as a date, and nothing is saved in that
        ' case.
        rSCYK("ngay") = CDate(txtngay.Text)
        rSCYK("maloaisc") = txtloaisuco.Tag
        rSCYK("manhomsc") = txtnhomsuco.Tag
        rSCYK("manguyennhan") = txtnguyennhan.Tag
        rSCYK("ngaysuco") = CDate(txtngaysuco.Text)

        ' Writes the table back through the data layer, and LoadDS then reloads the list so it
        ' shows the saved row.
        duLieuLamViec_.CNDatatable(tbSCYK, "sucoykhoa")
        LoadDS()


    End Sub


    Private Sub btnNaplai_Click(sender As Object, e As EventArgs) Handles btnNaplai.Click
        LoadDS()
    End Sub

    ''' <summary>Deletes the incident of the list's current row.</summary>
    Private Sub btnXoa_Click(sender As Object, e As EventArgs) Handles btnXoa.Click
        If dtgDS.CurrentRow Is Nothing Then Exit Sub
        If btnKhoaSCYK.Tag = 1 Then
            MsgBox("Đã khóa thao tác SCYK của bệnh nhân!", MsgBoxStyle.Exclamation, "Thông báo")
            Exit Sub
        End If
        ' The key comes from the dtcSC column of the grid's current row. Delete only marks the
        ' rows, and CNDatatable, the same call used for saving, receives them afterwards.
        Dim tbSCYK As DataTable = duLieuLamViec_.LayBangTheoTen("sucoykhoa", , "masc='" & dtgDS.CurrentRow.Cells(dtcSC.Name).Value & "'")
        For Each r As DataRow In tbSCYK.Rows
            r.Delete()
        Next
        duLieuLamViec_.CNDatatable(tbSCYK, "sucoykhoa")
        LoadDS()
    End Sub

    ''' <summary>Locks (duyet = 1) or unlocks the patient's incident reports.</summary>
    Private Sub btnKhoaSCYK_Click(sender As Object, e As EventArgs) Handles btnKhoaSCYK.Click
        ' Without a patient code nothing is toggled.
        If IsNullOrEmpty(MaKCB) Then Exit Sub
        ' Single quotes in the patient code are doubled so the value stays inside the SQL string
        ' literal.
        Dim tbSCYK As DataTable = duLieuLamViec_.LayBangTheoTen("sucoykhoa", , "makcb='" & Replace(MaKCB, "'", "''") & "'")
        ' The lock flag is flipped even when the patient has no rows. In that case only the button
        ' state changes.
        btnKhoaSCYK.Tag = If(btnKhoaSCYK.Tag = 1, 0, 1)
        For Each r As DataRow In tbSCYK.Rows
            ' Every report of this patient gets the same duyet value, which
            ' uctHanhChinh_MaKCBChanged later reads back from the first row.
            r("duyet") = btnKhoaSCYK.Tag
        Next
        duLieuLamViec_.CNDatatable(tbSCYK, "sucoykhoa")
        ' Image and caption show the action the next click will take: unlock when locked, lock
        ' when unlocked.
        btnKhoaSCYK.Image = If(btnKhoaSCYK.Tag = 1, My.Resources.KhoaSo, My.Resources.Unlock)
        btnKhoaSCYK.Text = If(btnKhoaSCYK.Tag = 1, "Mở SCYK", "Khóa SCYK")
    End Sub

    Private Sub txtnguyennhan_ValueChanged(ByVal sender As System.Object, ByVal e As LrSystemCore.LrTextBoxValueChangedEventArgs) Handles txtnguyennhan.ValueChanged
        ' BanGhi is the record picked in the cause box. Without it the solution text is left as it
        ' was.
        If e.BanGhi Is Nothing Then Exit Sub
        txtgiaiphap.Text = e.BanGhi("giaiphap").ToString()
    End Sub

    Private Sub btnInPhieuSC_PrintParamNeeded(ByVal sender As System.Object, ByVal e As LrHelperCore.PrintParamNeededEventArgs) Handles btnInPhieu.PrintParamNeeded
        ' The single-report print receives the current patient code as its makcb parameter.
        e.Params.TrySetValue("makcb", MaKCB, True)
    End Sub

    Private Sub btnInDSC_PrintParamNeeded(ByVal sender As System.Object, ByVal e As LrHelperCore.PrintParamNeededEventArgs) Handles btnInDSSC.PrintParamNeeded
        Dim gsSQL As String, tb As New DataSet
        Dim checkTt = True
        ' The list print data comes from the getdssucoykhoa stored procedure. It takes the date
        ' range as text and the selected location, type, group and cause filters as NVarChar
        ' values.
        Dim tbTest As DataTable = duLieuLamViec_.StoredToDatatable("getdssucoykhoa", gsSQL, "tungay", SqlDbType.NVarChar, txttungay.Text,
                                                                   "denngay", SqlDbType.NVarChar, txtdenngay.Text,
                                                                   "mavt", SqlDbType.NVarChar, dtgvitri.SelectedString,
                                                                   "maloaisc", SqlDbType.NVarChar, dtgloai.SelectedString,
                                                                   "manhomsc", SqlDbType.NVarChar, dtgnhom.SelectedString,
                                                                   "manguyennhan", SqlDbType.NVarChar, dtgnguyennhan.SelectedString)
        ' The result table is wrapped in a fresh DataSet, and InDuLieuTuDataSet tells the print
        ' button to use this DataSet as its data.
        tb.Tables.Clear()
        tb.Tables.Add(tbTest)

        e.DsNoiDung = tb
        e.InDuLieuTuDataSet = True
        Return

    End Sub
    Private Sub pnHeader_Paint(sender As Object, e As PaintEventArgs) Handles pnlHeader.Paint, fpnTienBN.Paint
        ' DrawBorder takes left, top, right and bottom in that order, so this draws only a 1-pixel
        ' top and bottom line in silver.
        ControlPaint.DrawBorder(e.Graphics, sender.ClientRectangle, Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, If(sender Is fpnTienBN, 1, 1), ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 1, ButtonBorderStyle.Solid)
    End Sub
    Private Sub pnlLine_Paint(sender As Object, e As PaintEventArgs) Handles pnlLine.Paint
        ' In compact mode the line panel gets no border. In other modes only its top edge is
        ' drawn.
        If _eKieuHanhChinh = KieuThongTinHCs.RutGon Then Exit Sub
        ControlPaint.DrawBorder(e.Graphics, sender.ClientRectangle, Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 1, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid)
    End Sub
    Private Sub lblAiLam_Paint(sender As Object, e As PaintEventArgs) Handles Label1.Paint
        ' Draws only a 1-pixel silver left edge on the label.
        ControlPaint.DrawBorder(e.Graphics, sender.ClientRectangle, Color.Silver, 1, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid)
    End Sub
#Region "Giống ts, sh, dị ứng"


    Private Sub fpnSoPhieu_Paint(sender As Object, e As PaintEventArgs) Handles fpnSoPhieu.Paint
        If fpnThanhToan.Parent Is pnlLine Then
            ' Draws two short vertical lines, the left and right sides of a 5-pixel-wide box at
            ' the right edge, inset 6 pixels top and bottom. This happens only when fpnThanhToan
            ' has been moved into pnlLine.
            ControlPaint.DrawBorder(e.Graphics, New Rectangle(fpnSoPhieu.Width - 5, 6, 5, fpnSoPhieu.Height - 12), Color.Silver, 1, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 1, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid)
        End If
    End Sub
    Private Sub uctHanhChinh_MaKCBChanged(sender As Object, e As EventArgs) Handles uctHanhChinh.MaKCBChanged
        ' Programmatic changes made with _bFlgIgnore set skip the patient reload.
        If _bFlgIgnore Then Exit Sub
        NapBenhNhan(uctHanhChinh.MaKCB)
        Dim tbSCYK As DataTable = duLieuLamViec_.LayBangTheoTen("sucoykhoa", , "makcb='" & Replace(uctHanhChinh.MaKCB, "'", "''") & "'")

        ' The lock state comes from duyet of the first report, converted by LocBien to a bit. A
        ' patient with no reports starts unlocked.
        btnKhoaSCYK.Tag = If(tbSCYK.Rows.Count > 0, LocBien(tbSCYK.Rows(0).Item("duyet"), Kieu.Bit), 0)
        btnKhoaSCYK.Image = If(btnKhoaSCYK.Tag = 1, My.Resources.KhoaSo, My.Resources.Unlock)
        btnKhoaSCYK.Text = If(btnKhoaSCYK.Tag = 1, "Mở SCYK", "Khóa SCYK")

        ' MaKCB is assigned only after the patient is loaded and the lock button is updated.
        MaKCB = uctHanhChinh.MaKCB
    End Sub
    Private Sub uctHanhChinhkp_MaKcbChanged(sender As Object, e As uc_HanhChinh.MaKcbChangedEventArgs) Handles uctHanhChinhkp.MaKcbChanged
        If _bFlgIgnore Then Exit Sub
        NapBenhNhan(uctHanhChinhkp.LrMaKCB)
    End Sub
    Private Sub btnKiemTra_MouseEnter(sender As Object, e As EventArgs) Handles btnKiemTra.MouseEnter
        ' The zoom-on-hover effect applies only while the button sits inside pnlKiemTra, and
        ' MouseLeave undoes it under the same condition.
        If btnKiemTra.Parent Is pnlKiemTra Then
            btnKiemTra.BackgroundImageLayout = ImageLayout.Zoom
        End If
    End Sub
    Private Sub btnKiemTra_MouseLeave(sender As Object, e As EventArgs) Handles btnKiemTra.MouseLeave
        If btnKiemTra.Parent Is pnlKiemTra Then
            btnKiemTra.BackgroundImageLayout = ImageLayout.Center
        End If
    End Sub
    Private Sub txtKhoa_ValueChanged(sender As Object, e As LrTextBoxValueChangedEventArgs)
        If _bFlgIgnore Then Exit Sub
        ' Both data groups are combined with Or, so one ReLoad call refreshes patient information
        ' and payment/advance data together.
        ReLoad(Datas.ThongTinHC Or Datas.ThanhToanTamUng)
    End Sub
    Private Sub grgChiPhi_GroupDisplayedTextNeeded(sender As Object, e As GridGroupTextNeededEventArgs) Handles grgChiPhi.GroupDisplayedTextNeeded
        ' AndAlso binds tighter than OrElse, so the level-0 check applies only to the two-column
        ' grouping. Grouping by ngaymathanhtoan alone relabels every group.
        If grgChiPhi.GroupOn = "ngaymathanhtoan" OrElse grgChiPhi.GroupOn = "ngaymathanhtoan, makhoan" AndAlso e.GridGroup.GroupLevel = 0 Then
            ' The group header is built from the first row as "receipt number (date time) - Bác
            ' sỹ: doctor name".
            e.Text = e.GridGroup.FirstContentRow("sophieu").ToString() & " (" & CDate(e.GridGroup.FirstContentRow("ngay")).ToString("dd/MM/yyyy HH:mm") & ") - Bác sỹ: " & e.GridGroup.FirstContentRow("tenbacsy").ToString()
        End If
    End Sub
    Private Sub lblAiThanhToan_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblAiThanhToan.LinkClicked
        If IsNullOrEmpty(MaKCB) Then Exit Sub
        Dim gsSQL As String = ""
        ' gsSQL receives any load error from LayBangTheoTen, and a non-empty value is treated as a
        ' failure.
        Dim tbTTRV As DataTable = duLieuLamViec_.LayBangTheoTen(TbNames.ThanhToanRv, gsSQL, "makcb = '" & Replace(MaKCB, "'", "''") & "'")
        If Not IsNullOrEmpty(gsSQL) OrElse tbTTRV Is Nothing Then
            ' The error text uses gsSQL or, when that is empty because the table came back as
            ' Nothing, the "Dữ liệu Nothing." text. It is shown once at the end as message 60018.
            gsSQL = "Lỗi khi nạp dữ liệu thanh toán ra viện của bệnh nhân: " & IsNullOrEmpty(gsSQL, "Dữ liệu Nothing.")
        ElseIf tbTTRV.Rows.Count = 0 OrElse (Not CBool(tbTTRV.Rows(0).Item("datt")) AndAlso IsNullOrEmpty(tbTTRV.Rows(0).Item("ailam"))) Then
            ShowMessage(60030)
        ElseIf IsNullOrEmpty(tbTTRV.Rows(0).Item("ailam")) Then
            ShowMessage(60031)
        Else
            ShowAiLam(tbTTRV.Rows(0).Item("ailam").ToString())
        End If
        If Not IsNullOrEmpty(gsSQL) Then ShowMessage(60018, New Object() {gsSQL})
    End Sub
    Private Sub uctNgayTt_ValueChanged(sender As Object, e As EventArgs) Handles uctNgayTt.ValueChanged
        If _bFlgIgnore Then Exit Sub
        _bFlgIgnore = True

        _bFlgIgnore = False
    End Sub
#End Region

#End Region

End Class

' Drives part of a form: function keys are routed to its buttons and grids, filter lists are
' filled from one batched query, and a selected header row is copied into the edit fields before
' its detail rows are loaded and totalled. Setting maKCB_ID stores the code in smakcb_ and reloads
' Uc_HanhChinh, and loadTraLai fetches the header list for that code. loadTraLai_TraLaiCT reads
' oDrDortalorPhieu_, so that row must be set before it runs; it calls loadChiTiet and then
' TongTien, so the total matches the freshly loaded dtTraLaiCT. TrangThaiThemSua and rowEdit
' decide what Escape does through HuyThoat.
#Region "Imports"

Imports LrHelperCore
Imports LrSystemCore
Imports System
Imports System.Data
Imports System.Data.SqlDbType
Imports System.Drawing
Imports System.Windows.Forms

#End Region

Partial Public Class frmTraLaiThuocVatTu
    Inherits System.Windows.Forms.Form

#Region "Properties"


#End Region


#Region "Events"


#Region "Keys"

    ''' <summary>
    ''' Maps function keys to form actions before the focused control sees them. Only F3 in state 1
    ''' and F11 return True at once; every other key leaves the Select and still passes through
    ''' DiChuyenConTro and the base handler.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        Dim oActive As Object = GetActiveControl(Me)

        Select Case keyData
            Case Keys.F2
                btnLuu.PerformClick()

            Case Keys.F3
                ' In state 1, focus moves to btnThem before the click and True ends processing;
                ' otherwise the click is followed by the normal fall-through.
                If TrangThaiThemSua = 1 Then
                    ActiveControl = btnThem
                    btnThem.PerformClick()
                    Return True
                Else
                    btnThem.PerformClick()
                    Exit Select
                End If


            Case Keys.F4

                btnSua.PerformClick()

            Case Keys.F5
                Uc_HanhChinh.txtMaKCB.Focus()
                Uc_HanhChinh.txtMaKCB.SelectAll()

            Case Keys.F6

            Case Keys.F7
                ' Invoked directly rather than through a button click, with Nothing as its event
                ' arguments.
                btnxoadongs_Click(Me, Nothing)

            Case Keys.F8
                btnXoa.PerformClick()

            Case Keys.F9
                btnIn.PerformClick()


            Case Keys.F11
                ' A dialog shown with ShowDialog is not disposed on close, so it is disposed here;
                ' CuaSo.Dich runs only when the dialog returns OK.
                Dim f As New LrSystemCore.frmDichThuat(Me)
                If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    LrSystemCore.CuaSo.Dich(Me)
                End If
                f.Dispose()
                Return True


            ' keyData carries modifier bits, so this case matches only Ctrl+F12. The detail grid
            ' is handled by CapNhatDinhDang with sDinhDangCTPhieu_, while the other grids use
            ' LayThongTinLuoi.
            Case Keys.F12 Or Keys.Control
                If ActiveControl Is dtgChuaDuyet Then
                    LayThongTinLuoi(Me.Name, dtgChuaDuyet)
                ElseIf ActiveControl Is dtgDaDuyet Then
                    LayThongTinLuoi(Me.Name, dtgDaDuyet)
                ElseIf ActiveControl Is dtgChiTietTra Then
                    CapNhatDinhDang(dtgChiTietTra, dtTraLaiCT, Me.Name & "_" & dtgChiTietTra.Name, sDinhDangCTPhieu_, 0UI, "dgvc", True)
                Else
                    If ActiveControl Is dtgTraLai Then
                        LayThongTinLuoi(Me.Name, dtgTraLai)
                    End If
                End If

            Case Keys.Escape
                ' The result of HuyThoat is not used, so Escape continues to cursor movement and
                ' the base handler after it.
                HuyThoat()

            Case Keys.F10

        End Select


        ' Keys pressed in txtSoPhieu skip DiChuyenConTro and go straight to the base handler.
        If Me.ActiveControl IsNot txtSoPhieu Then
            If DiChuyenConTro(keyData, Me.ActiveControl) Then
                Return True
            End If
        End If

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

#End Region


#End Region


#Region "Method"

    ''' <summary>
    ''' Sends one batch with five result sets and binds them by index, so adding or reordering a
    ''' SELECT shifts every binding below it. The XElement only gathers text; its Value joins the
    ''' added strings.
    ''' </summary>
    Private Sub LoadNutiCombo()
        Dim sSQL As XElement = <mS/>
        sSQL.Add(vbLf + "--Danh mục kk" + vbLf + "EXEC spgetdmkktheoquyen")
        ' Non-admins get their user id appended as the procedure argument; admins call it with
        ' none.
        sSQL.Add(If(IsAdmin(), "", " @inguoidungid = " & iMaNguoiDung_))
        sSQL.Add(vbLf + "--Danh mục loại dịch vụ" + vbLf +
                 "SELECT  CAST(0 AS BIT) AS chon," + vbLf +
                 vbTab + "    maloaidichvu, tenloaidichvu" + vbLf +
                 "FROM    dmloaidichvu (Nolock)" + vbLf +
                 "WHERE   matldv In (12,13,14);" + vbLf +
                 "--Danh mục nhóm thuốc" + vbLf +
                 "SELECT  CAST(0 AS BIT) AS chon," + vbLf +
                 vbTab + "    manhomthuoc, tennhomthuoc" + vbLf +
                 "FROM    dmnhomthuoc (Nolock)" + vbLf +
                 "--Danh mục loại dịch vụ tl" + vbLf +
                 "SELECT  CAST(0 AS BIT) AS chon," + vbLf +
                 vbTab + "    matldv, tentldv" + vbLf +
                 "FROM   dmloaidichvutl" + vbLf +
                 "WHERE  matldv IN (12, 13, 14);" + vbLf +
                 "--Danh mục nhóm thuốc" + vbLf +
                 "SELECT  CAST(0 AS BIT) AS chon," + vbLf +
                 vbTab + "    mahh,tenhh + N' ('+ maview +N')' tenhh" + vbLf +
                 "FROM    dmthuocvattu (Nolock)" + vbLf +
                 "                             ")
        ' On failure the message is shown and no list is bound.
        Dim ds As DataSet = duLieuLamViec_.LayDataset(sSQL.Value, sErrMsg_)
        If IsNothing(ds) Then
            ThongBao.Hien(71400, sErrMsg_)
        Else
            With multilocchonkho
                .DisplayMember = "tenkk"
                .ValueMember = "makk"
                ' Each list gets its own copy of the table instead of sharing the DataSet's table.
                .DataSource = ds.Tables(0).Copy

            End With

            With multilocchonloaidv
                .DisplayMember = "tenloaidichvu"
                .ValueMember = "maloaidichvu"
                .DataSource = ds.Tables(1).Copy
            End With


            With multilocchonnhomthuoc
                .DisplayMember = "tennhomthuoc"
                .ValueMember = "manhomthuoc"
                .DataSource = ds.Tables(2).Copy
            End With

            With multilocchonloaithuoc
                .DisplayMember = "tentldv"
                .ValueMember = "matldv"
                .DataSource = ds.Tables(3).Copy
            End With
            With multithuocvattu
                .DisplayMember = "tenhh"
                .ValueMember = "mahh"
                .DataSource = ds.Tables(4).Copy
            End With

        End If

    End Sub

    ''' <summary>
    ''' Setting a non-Nothing code reloads Uc_HanhChinh with it; Nothing is stored without a reload.
    ''' </summary>
    Public Property maKCB_ID() As String
        Get
            Return smakcb_
        End Get
        Set(ByVal value As String)
            smakcb_ = value

            If Not IsNothing(smakcb_) Then

                Uc_HanhChinh.NapBenhNhan(smakcb_, 0, 0)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Fetches the headers for the code. On failure it shows the message and leaves the grid on its
    ''' previous source, though dtTraLai is already Nothing.
    ''' </summary>
    Private Sub loadTraLai(makcb As String)
        dtTraLai = duLieuLamViec_.StoredToDatatable("getDStralai", msg, "makcb", NVarChar, makcb)
        If IsNothing(dtTraLai) Then
            ThongBao.Hien(71400, msg)
            Exit Sub
        End If

        ' Only columns already in the grid are shown; none are generated from dtTraLai.
        dtgTraLai.AutoGenerateColumns = False
        dtgTraLai.DataSource = dtTraLai

        If dtTraLai.Rows.Count = 0 Then
            txtSoPhieu.Text = ""
            ucdateNgay.Text = ""
            txtghichuduyet.LrGiaTri = ""
            txtNguoiTra.LrGiaTri = ""
            txtLyDo.Text = ""
            ' With no rows, details load with -1 for both integer ids and smakcb_ rather than the
            ' makcb argument, and oDrDortalorPhieu_ is cleared.
            loadChiTiet(-1, smakcb_, -1)
            oDrDortalorPhieu_ = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Escape steps back one level: edited detail rows are rolled back first; otherwise an active
    ''' add or edit state (above -1) is cancelled and the patient reloaded; only with no state is
    ''' LuuHien called and the form closed. Every path returns True.
    ''' </summary>
    Private Function HuyThoat() As Boolean
        If rowEdit Then
            ' RejectChanges reverts every uncommitted change in dtTraLaiCT, not just the current
            ' row.
            dtTraLaiCT.RejectChanges()
            rowEdit = False
            Return True
        Else
            If TrangThaiThemSua > -1 Then
                TrangThaiThemSua = enumTrangThai.eChuaCo
                LuuHien()
                Uc_HanhChinh.NapBenhNhan(smakcb_, 0, 0)
                iTraHetNhom_ = New Integer() {}
                btnThoat.Text = "Thoát (Esc)"
                Return True
            Else
                LuuHien()
                Me.Close()
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Reloads the detail rows for a header id, code and makk, then rebinds the grid. On failure it
    ''' shows the message and keeps the old binding.
    ''' </summary>
    Private Sub loadChiTiet(matralai_ As Object, makcb_ As String, makk_ As Integer, Optional bsuathem As Boolean = False)
        dtTraLaiCT = duLieuLamViec_.StoredToDatatable("[spgettralaithuocct]", msg, "matralai", SqlDbType.Int, matralai_, "makcb", SqlDbType.NVarChar, makcb_, "makk", SqlDbType.Int, makk_, "bsua_them", SqlDbType.Int, bsuathem)

        If Not IsNothing(dtTraLaiCT) Then
            dtgChiTietTra.DataSource = dtTraLaiCT

            If TrangThaiThemSua >= 0 Then
                ' The column is opened first so the row-level lock below can still close single
                ' cells.
                dtgChiTietTra.Columns("dgvctralai").ReadOnly = False
                'Kiểm tra thiết lập cấm trả nếu đơn thuốc đã xuất hóa đơn thì không cho trả
                If bCamtrakhidaxuatHDDT Then
                    For Each dgr As DataGridViewRow In dtgChiTietTra.Rows
                        ' DBNull is tested first; a non-null daxuathddt is used as a Boolean and
                        ' locks that row's return cell.
                        If Not IsDBNull(dgr.DataBoundItem.row("daxuathddt")) AndAlso dgr.DataBoundItem.row("daxuathddt") Then
                            dgr.Cells("dgvctralai").ReadOnly = True
                        End If
                    Next
                End If
                ' These columns are optional in the grid layout, so each is checked before
                ' unlocking.
                If dtgChiTietTra.Columns.Contains("dgvckhongtru") Then
                    dtgChiTietTra.Columns("dgvckhongtru").ReadOnly = False
                End If

                If dtgChiTietTra.Columns.Contains("dgvclydokhongtru") Then
                    dtgChiTietTra.Columns("dgvclydokhongtru").ReadOnly = False
                End If

            End If

            If dtgChiTietTra.Columns.Contains("dgvctenhh") Then
                ' Repositions btnxoadongs over the dgvctenhh column after rebinding.
                LocationControlInDTG(btnxoadongs, dtgChiTietTra, dtgChiTietTra.Columns("dgvctenhh"))
            End If

            ' The first row with a non-null matralaict supplies mathanhtoan for luaChonKhoa, and
            ' the loop stops there; if no row has one, nothing is selected.
            For Each odr In dtTraLaiCT.Rows
                If Not IsDBNull(odr("matralaict")) Then
                    luaChonKhoa(odr("mathanhtoan"))
                    Exit For
                End If

            Next

        Else
            ThongBao.Hien(71400, msg)
        End If


    End Sub

    ''' <summary>
    ''' Looks up the two ids for a payment, using 0 for nulls, and passes them to
    ''' Uc_HanhChinh.ChonKhoa; no row or a failed query leaves the control unchanged.
    ''' </summary>
    Private Sub luaChonKhoa(mathanhtoan As Integer)
        Dim oDt As DataTable = duLieuLamViec_.LayBangDL("SELECT TOP 1 ISNULL(t.madieutri, 0) madieutri,isnull(t.makhambenh,0) makhambenh FROM thanhtoan As t WHERE t.mathanhtoan=" & mathanhtoan)

        If oDt IsNot Nothing AndAlso oDt.Rows.Count > 0 Then
            Uc_HanhChinh.ChonKhoa(oDt.Rows(0)("makhambenh"), oDt.Rows(0)("madieutri"))
        End If
    End Sub

    ''' <summary>
    ''' Sums thanhtien over all detail rows and skips non-numeric or null values, e.g. 12000, DBNull
    ''' and 3500 give 15500, formatted with iDinhDangThanhTien_ decimals. A missing or empty table
    ''' blanks the label.
    ''' </summary>
    Private Sub TongTien()
        If dtTraLaiCT IsNot Nothing AndAlso dtTraLaiCT.Rows.Count > 0 Then
            Dim dTongTien As Decimal
            For Each odr In dtTraLaiCT.Rows
                If IsNumeric(odr("thanhtien")) Then
                    dTongTien += odr("thanhtien")
                End If

            Next
            lblTongTien.Text = layChuoiThongBao(90688) & ": " & FormatNumber(dTongTien, iDinhDangThanhTien_, 0)
        Else
            lblTongTien.Text = ""
        End If

    End Sub

    Private Sub loadTraLai_TraLaiCT()
        ' Runs only outside add or edit state and while neither grouping grid is building its
        ' groups.
        If (TrangThaiThemSua < 0 AndAlso Not grgDSChuaDuyet.OnBuildGroup) AndAlso Not grgDSDaDuyet.OnBuildGroup Then
            txtSoPhieu.Text = oDrDortalorPhieu_("sophieu")
            ucdateNgay.Value = oDrDortalorPhieu_("ngay")
            txtNguoiTra.LrGiaTri = oDrDortalorPhieu_("nguoitra")
            txtNguoiNhan.LrGiaTri = oDrDortalorPhieu_("nguoinhan").ToString
            txtLyDo.Text = oDrDortalorPhieu_("lydo").ToString
            txtghichuduyet.Text = oDrDortalorPhieu_("ghichuduyet").ToString

            ' A luuaiduyet value longer than five characters marks an edited approval; then
            ' strAiDuyet is also set and lblAiDuyet shown.
            If oDrDortalorPhieu_("luuaiduyet").ToString.Length > 5 Then
                'duyệt đã sửa
                strAiDuyet = oDrDortalorPhieu_("luuaiduyet")
                strAiLam = oDrDortalorPhieu_("ailam")
                lblAiDuyet.Visible = True
            Else
                'duyệt chưa sửa
                strAiLam = oDrDortalorPhieu_("ailam")
                lblAiDuyet.Visible = False
            End If

            chkDuyet.Checked = oDrDortalorPhieu_("duyet")
            txtkhoake.LrGiaTri = oDrDortalorPhieu_("makk")
            ' Without a daky column the image is left as is; otherwise it looks for |aiduyet| when
            ' DuocDuyet is set and |manv| when it is not.
            If oDrDortalorPhieu_.Table.Columns.Contains("daky") Then
                If DuocDuyet Then
                    picKySo.Image = If(oDrDortalorPhieu_("daky").ToString.Contains("|aiduyet|"), KySoBitmap("1"), KySoBitmap(""))
                Else
                    picKySo.Image = If(oDrDortalorPhieu_("daky").ToString.Contains("|manv|"), KySoBitmap("1"), KySoBitmap(""))
                End If
            End If
            ' An approved slip locks the note. With bDuyetNgay the cancel button replaces the
            ' approve button; otherwise users without DuocDuyet lose edit and delete.
            If chkDuyet.Checked Then
                txtghichuduyet.ReadOnly = True
                If bDuyetNgay Then
                    btnHuyDuyet.Visible = True
                    btnDuyetTraLai.Visible = False
                    chkInNgayKhiDuyet.Visible = False

                    ucdatengayduyet.Value = oDrDortalorPhieu_("ngayduyet")
                Else
                    If DuocDuyet Then
                        ucdatengayduyet.Value = oDrDortalorPhieu_("ngayduyet")
                    Else
                        btnSua.Enabled = False
                        btnXoa.Enabled = False
                    End If

                End If

            Else
                txtghichuduyet.ReadOnly = False
                If bDuyetNgay Then
                    btnHuyDuyet.Visible = False
                    btnDuyetTraLai.Visible = True
                    chkInNgayKhiDuyet.Visible = True
                    ' The approval date defaults to the slip date or the current time, and only
                    ' the current-time case unlocks the date field.
                    If _bNgayDuyetLayNgayLapPhieu Then
                        ucdatengayduyet.Value = oDrDortalorPhieu_("ngay")
                    Else
                        ucdatengayduyet.Value = get_Now()
                        ucdatengayduyet.ReadOnly = False
                    End If
                Else
                    If DuocDuyet Then
                        If _bNgayDuyetLayNgayLapPhieu Then
                            ucdatengayduyet.Value = oDrDortalorPhieu_("ngay")
                        Else
                            ucdatengayduyet.Value = get_Now()
                            ucdatengayduyet.ReadOnly = False
                        End If

                    Else
                        btnSua.Enabled = True
                        btnXoa.Enabled = True
                    End If

                End If
            End If

            ' txtkhoake.Tag is passed as makk, so it must convert to Integer once LrGiaTri was set
            ' above; TongTien follows so the total uses these rows.
            loadChiTiet(oDrDortalorPhieu_("matralai"), smakcb_, txtkhoake.Tag)
            TongTien()
        End If
    End Sub


#End Region


End Class

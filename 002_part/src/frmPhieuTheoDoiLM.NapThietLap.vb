' Loads stored layout and print settings into the form's controls, shows one record of the main
' table in the edit boxes or clears them, re-sorts that table by date and reselects a row, builds
' the date list for copying, and cancels pending edits. Stored settings are read by control name
' under the section in sSection_. The shared table oDtDS_ feeds dgvDS, and Huy rolls it back to
' the state accepted in SapXepNguon. bDangNap_ is raised while the grid is rebound or rolled back.
Imports System.Reflection
Imports LrComponentCore
Imports LrEnumCore
Imports LrHelperCore
Imports LrHelpersKySoCore
Imports LrSystemCore

Partial Public Class frmPhieuTheoDoiLM
    Inherits System.Windows.Forms.Form

#Region "Declare"
    'Mặc định

    'Dữ liệu của bảng chính

#End Region

#Region "Procedure"
#Region "Mặc định"
    Private Sub NapThietLap()
        'Màu mạch
        cboTLMauMach.Items.Clear()
        ' Owner-draw means the items are painted by a DrawItem handler, not by the combo itself;
        ' 161 over an item height of 20 gives a drop-down of about eight rows.
        cboTLMauMach.DrawMode = DrawMode.OwnerDrawFixed
        cboTLMauMach.DropDownStyle = ComboBoxStyle.DropDownList
        cboTLMauMach.DropDownHeight = 161
        cboTLMauMach.ItemHeight = 20
        ' Color exposes its named colours as public properties of type Color, while members such
        ' as R, G, B and A are Byte-typed, so the type test keeps only colour names such as
        ' "Black".
        Dim t = GetType(Color)
        Dim properties() As PropertyInfo = t.GetProperties()
        For Each p As PropertyInfo In properties
            If p.PropertyType Is GetType(Color) Then
                cboTLMauMach.Items.Add(p.Name)
            End If
        Next
        ' On a DropDownList combo, setting Text selects the matching item, so Black's index
        ' becomes the fallback used below.
        cboTLMauMach.Text = "Black"

        'Khởi tạo thiết lập
        txtTLSoCot.Text = ModRegedit.GetRegedit(sSection_, txtTLSoCot.Name, txtTLSoCot.Text)
        txtTLMach.Text = ModRegedit.GetRegedit(sSection_, txtTLMach.Name, txtTLMach.Text)
        txtTLNhietDo.Text = ModRegedit.GetRegedit(sSection_, txtTLNhietDo.Name, txtTLNhietDo.Text)
        txtTLHuyetAp.Text = ModRegedit.GetRegedit(sSection_, txtTLHuyetAp.Name, txtTLHuyetAp.Text)
        ' A value of 0 would be an unusable size, so the fallback is forced to 1.
        txtTLCoChu.Text = ModRegedit.GetRegedit(sSection_, txtTLCoChu.Name, If(txtTLCoChu.LrGiaTri = 0, 1, txtTLCoChu.LrGiaTri))
        txtTLCaoDong.Text = ModRegedit.GetRegedit(sSection_, txtTLCaoDong.Name, txtTLCaoDong.Text)
        txtTLDongKyThem.Text = ModRegedit.GetRegedit(sSection_, txtTLDongKyThem.Name, txtTLDongKyThem.Text)
        txtTLCaoAnh.Text = ModRegedit.GetRegedit(sSection_, txtTLCaoAnh.Name, txtTLCaoAnh.Text)
        txtTLCachTren.Text = ModRegedit.GetRegedit(sSection_, txtTLCachTren.Name, txtTLCachTren.Text)

        ' The colour is stored as an index into the list built by reflection above, not as a name,
        ' so it depends on that property order staying the same.
        cboTLMauMach.SelectedIndex = ModRegedit.GetRegedit(sSection_, cboTLMauMach.Name, cboTLMauMach.SelectedIndex)
        chkTLCanDuoi.CheckedNumber = ModRegedit.GetRegedit(sSection_, chkTLCanDuoi.Name, chkTLCanDuoi.CheckedNumber)
        chkTLInTenDieuDuong.CheckedNumber = ModRegedit.GetRegedit(sSection_, chkTLInTenDieuDuong.Name, chkTLInTenDieuDuong.CheckedNumber)
        chkTLDinhDangSo.CheckedNumber = ModRegedit.GetRegedit(sSection_, chkTLDinhDangSo.Name, chkTLDinhDangSo.CheckedNumber)

        chkInMangLoc.Checked = ModRegedit.GetRegedit(sSection_, chkInMangLoc.Name, chkInMangLoc.Checked)
        chkInDichLoc.Checked = ModRegedit.GetRegedit(sSection_, chkInDichLoc.Name, chkInDichLoc.Checked)
        chkInHeparin.Checked = ModRegedit.GetRegedit(sSection_, chkInHeparin.Name, chkInHeparin.Checked)
        chkInDuyTri.Checked = ModRegedit.GetRegedit(sSection_, chkInDuyTri.Name, chkInDuyTri.Checked)
        chkInTanCong.Checked = ModRegedit.GetRegedit(sSection_, chkInTanCong.Name, chkInTanCong.Checked)
        chkInTocDo.Checked = ModRegedit.GetRegedit(sSection_, chkInTocDo.Name, chkInTocDo.Checked)
        chkInBSTH.Checked = ModRegedit.GetRegedit(sSection_, chkInBSTH.Name, chkInBSTH.Checked)
        chkInMoTa.Checked = ModRegedit.GetRegedit(sSection_, chkInMoTa.Name, chkInMoTa.Checked)

        'Mẫu in
        lblMauIn.Visible = iSuDungKySo_ <> 0
        cboMau.Visible = iSuDungKySo_ <> 0

        ' The display and value members are set before DataSource so the binding uses these
        ' columns as soon as the list arrives.
        cboMau.DisplayMember = "tenmauinorg"
        cboMau.ValueMember = "keymauin"
        cboMau.DataSource = LrHelperCore.ModKySoMauIn.LoadMauInTheoKey(btnInPhieu.KeyMauIn)

        NapMauIn()
    End Sub

    ''' <summary>
    ''' With no row every field is cleared; with a row each column is copied by name, and ToString
    ''' turns DBNull into an empty string. The two branches pass different patterns to NutBam.
    ''' </summary>
    Private Sub HienThongTin(Optional ByVal oDr As DataRow = Nothing)
        If oDr Is Nothing Then
            txtMaBsDt.LrGiaTri = ""
            txtMaBsTh.LrGiaTri = ""
            txtMaDdTh.LrGiaTri = ""
            txtNgay.Text = ""
            txtMachT.Text = ""
            txtMachTr.Text = ""
            txtMachS.Text = ""
            txtNhietDoT.Text = ""
            txtNhietDoTr.Text = ""
            txtNhietDoS.Text = ""
            txtHuyetApTDT.Text = ""
            txtHuyetApTDTr.Text = ""
            txtHuyetApTDS.Text = ""
            txtHuyetApTTT.Text = ""
            txtHuyetApTTTr.Text = ""
            txtHuyetApTTS.Text = ""
            txtNhipThoT.Text = ""
            txtNhipThoTr.Text = ""
            txtNhipThoS.Text = ""
            txtGhiChu.Text = ""
            txtMangLoc.Text = ""
            txtTocDo.Text = ""
            txtDichLoc.Text = ""
            txtHeparin.Text = ""
            txtTanCong.Text = ""
            txtDuyTri.Text = ""
            txtCanKho.Text = ""
            txtCanTruocLoc.Text = ""
            txtSieuLoc.Text = ""
            lblAiLam.Tag = ""

            ModWKySo.KySoTrangThai(ptbKySo, "")
            NutBam("1122223")
        Else
            txtMaBsDt.LrGiaTri = oDr("mabsdt").ToString
            txtMaBsTh.LrGiaTri = oDr("mabsth").ToString
            txtMaDdTh.LrGiaTri = oDr("maddth").ToString
            txtNgay.Value = ValDate(oDr("ngay"))
            txtMachT.Text = oDr("macht").ToString
            txtMachTr.Text = oDr("machtr").ToString
            txtMachS.Text = oDr("machs").ToString
            txtNhietDoT.Text = oDr("nhietdot").ToString
            txtNhietDoTr.Text = oDr("nhietdotr").ToString
            txtNhietDoS.Text = oDr("nhietdos").ToString
            txtHuyetApTDT.Text = oDr("huyetaptdt").ToString
            txtHuyetApTDTr.Text = oDr("huyetaptdtr").ToString
            txtHuyetApTDS.Text = oDr("huyetaptds").ToString
            txtHuyetApTTT.Text = oDr("huyetapttt").ToString
            txtHuyetApTTTr.Text = oDr("huyetaptttr").ToString
            txtHuyetApTTS.Text = oDr("huyetaptts").ToString
            txtNhipThoT.Text = oDr("nhipthot").ToString
            txtNhipThoTr.Text = oDr("nhipthotr").ToString
            txtNhipThoS.Text = oDr("nhipthos").ToString
            txtGhiChu.Text = oDr("ghichu").ToString
            txtMangLoc.Text = oDr("mangloc").ToString
            txtTocDo.Text = oDr("tocdo").ToString
            txtDichLoc.Text = oDr("dichloc").ToString
            txtHeparin.Text = oDr("heparin").ToString
            txtTanCong.Text = oDr("tancong").ToString
            txtDuyTri.Text = oDr("duytri").ToString
            txtCanKho.Text = oDr("cankho").ToString
            txtCanTruocLoc.Text = oDr("cantruocloc").ToString
            txtSieuLoc.Text = oDr("sieuloc").ToString
            lblAiLam.Tag = oDr("ailam").ToString

            ModWKySo.KySoTrangThai(ptbKySo, oDr("daky").ToString)
            NutBam("1112113")
        End If
    End Sub

    Private Sub SapXepNguon(ByVal iMaTheoDoi As Integer)
        bDangNap_ = True

        'Ngày khám
        oDtDS_.DefaultView.Sort = "ngay"
        ' ToTable returns a new sorted table, so the primary key and default value below must be
        ' set again on that new table.
        oDtDS_ = oDtDS_.DefaultView.ToTable

        ' Accepting here makes every row Unchanged, so a later RejectChanges in Huy returns to
        ' this sorted state.
        oDtDS_.AcceptChanges()
        oDtDS_.PrimaryKey = {oDtDS_.Columns("matheodoi")}

        ' Rows added later get the current LrMaKcb without it being set by hand.
        oDtDS_.Columns("makcb").DefaultValue = LrMaKcb
        dgvDS.DataSource = oDtDS_

        bDangNap_ = False

        Dim oDr As DataRow = oDtDS_.Rows.Find(iMaTheoDoi)
        ' If the id is not found, for example after a deletion, or only one row exists, the first
        ' row is selected; otherwise the grid follows the found row's position in the sorted
        ' table.
        If oDr Is Nothing OrElse oDtDS_.Rows.Count = 1 Then
            dgvDS.CurrentCell = dgvDS(0, 0)
        Else
            dgvDS.CurrentCell = dgvDS(0, oDtDS_.Rows.IndexOf(oDr))
        End If
    End Sub

#Region "Sao chép"
    Private Sub LayNgaySaoChep()
        oDtSaoChep_ = New DataTable
        oDtSaoChep_.Columns.Add("chon", GetType(Boolean))
        oDtSaoChep_.Columns.Add("thu", GetType(String))
        oDtSaoChep_.Columns.Add("ngay", GetType(String))

        Dim dNgay As DateTime = txtSCTuNgay.Value
        ' Both ends are inclusive: from the 1st to the 3rd DateDiff gives 2, so i runs 0 to 2 and
        ' three rows are made. An end date before the start date gives a negative count, and the
        ' table stays empty.
        For i As Integer = 0 To DateDiff(DateInterval.Day, txtSCTuNgay.Value, txtSCDenNgay.Value)
            Dim oDr As DataRow = oDtSaoChep_.NewRow
            ' Every day starts ticked, and dates are kept as dd/MM/yyyy text.
            oDr("chon") = True
            oDr("thu") = LayTenThu(dNgay.AddDays(i).DayOfWeek)
            oDr("ngay") = dNgay.AddDays(i).ToString("dd/MM/yyyy")
            oDtSaoChep_.Rows.Add(oDr)
        Next
        dgvSCNgay.DataSource = oDtSaoChep_
        dgvSCNgay.BringToFront()
    End Sub
#End Region
#End Region

#Region "Theo dõi"
    Private Sub Huy()
        bDangNap_ = True
        bThem_ = False
        bSua_ = False
        ' RejectChanges undoes edits made since the last AcceptChanges and removes rows that were
        ' added.
        oDtDS_.RejectChanges()
        lblTrangThai.Dung()
        TrangThaiDieuKhien(True)
        bDangNap_ = False

        ' The row-enter handler is called by hand for row 0 after bDangNap_ is cleared, so the
        ' edit boxes are refilled from the rolled-back data.
        dgvDS_RowEnter(dgvDS, New DataGridViewCellEventArgs(0, 0))
    End Sub
#End Region

#Region "Hàm"
    ''' <summary>
    ''' Walks up the parent chain to the first enclosing TabControl and returns its selected tab, or
    ''' -1 if there is none.
    ''' </summary>
    Private Function ViTriTrang() As Integer
        Dim oCtl As Control = ActiveControl
        ' When LayDieuKhienLuoi yields a grid for the active control, the walk starts from that
        ' grid instead.
        If TypeOf LayDieuKhienLuoi(oCtl) Is DataGridView Then oCtl = LayDieuKhienLuoi(oCtl)

        Dim iIndex As Integer = -1
        Do While True
            If TypeOf oCtl Is TabControl Then
                iIndex = CType(oCtl, TabControl).SelectedIndex
                Exit Do
            ElseIf oCtl.Parent IsNot Nothing Then
                oCtl = oCtl.Parent
            Else
                Exit Do
            End If
        Loop
        Return iIndex
    End Function

    Private Function TenDieuDuong(ByVal sHoTen As String) As String
        ' Empty entries are dropped, so "A  B C" yields "C" and a blank or all-space name yields
        ' "".
        Dim oChuoi As String() = sHoTen.Split({" "}, StringSplitOptions.RemoveEmptyEntries)

        If oChuoi.Length = 0 Then
            Return ""
        End If

        Return oChuoi(oChuoi.Length - 1)
    End Function
#End Region
#End Region
End Class

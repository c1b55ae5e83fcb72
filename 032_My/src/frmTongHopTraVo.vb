' Lets a user pick a department in cbbKhoa and a date range, list the return slips in that range,
' tick some of them and combine them into one summary slip through the tonghoptravo procedure. The
' same form then approves, unapproves, deletes or prints those summaries. Data flows down four
' linked grids: loadDuLieu fills the slip list and the summary list, loadChiTiet fills one slip's
' items, and loadChiTietTraVo fills the slips inside one summary before loadChiTietTraVoPhieu
' fills their items. The shared flag bDangNapLieu makes each loader return at once while another
' is running, so SelectionChanged events raised by DataSource assignments do nothing. Each loader
' clears the flag before calling the next one down.
Imports System.Data.SqlClient
Imports LrSystemCore
Imports LrHelperCore
Public Class frmTongHopTraVo
    ''' <summary>
    ''' Must be set before the form is shown, because Load and loadDuLieu read the backing field to
    ''' decide whether the approve and unapprove controls are visible.
    ''' </summary>
    Public Property _bDuocDuyet() As Boolean
        Get
            Return bDuocDuyet
        End Get
        Set(value As Boolean)
            bDuocDuyet = value
        End Set
    End Property
    Private bDuocDuyet As Boolean = False
    ''' <summary>
    ''' Reentrancy guard shared by every loader; while True, loadDuLieu, loadChiTiet,
    ''' loadChiTietTraVo and loadChiTietTraVoPhieu exit without querying.
    ''' </summary>
    Private bDangNapLieu As Boolean = False
    ''' <summary>
    ''' These three tables hold the last result loaded into the slip item grid, the summary slip
    ''' grid and the summary item grid; they are replaced on each load.
    ''' </summary>
    Private dtTraLaiTraVoCT As DataTable
    Private dtPhieuTraLaiTH As DataTable
    Private dtPhieuTraLaiTHCT As DataTable

    ''' <summary>
    ''' Ham điều khiển di chuyển của con trỏ
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="keyData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim c = ModLinhCom.GetActiveControl(Me)
        Select Case keyData

            Case Keys.Enter

                'Nếu là diem search
                If ModDiChuyenConTro.DiChuyenConTro(keyData, Me.ActiveControl, False, Nothing, Nothing, Nothing, Nothing, True) Then
                    If TypeOf Me.ActiveControl Is System.Windows.Forms.TextBox OrElse TypeOf Me.ActiveControl Is LrSystemCore.LrTextBox OrElse TypeOf Me.ActiveControl Is uc_NgayGio Then CObj(Me.ActiveControl).SelectAll()
                    Return True

                End If

            ' Escape, F5, F9 and F10 do their action and then still fall through to the base
            ' handler at the end; only Enter when handled and F11 return True early.
            Case Keys.Escape
                Me.Close()
            Case Keys.F5
                Me.ActiveControl = cbbKhoa
                cbbKhoa.SelectAll()
            ' F9 and F10 both trigger the same print button, whose PrintParamNeeded handler builds
            ' the report parameters.
            Case Keys.F9
                btnInPhieuDaDuyetTongHopAll.PerformClick()
            Case Keys.F10
                btnInPhieuDaDuyetTongHopAll.PerformClick()
            Case Keys.F11
                ' On OK from the dialog, CuaSo.Dich is run again on this form, and the dialog is
                ' disposed either way.
                Dim frmDT As New frmDichThuat(Me, "")
                If frmDT.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    CuaSo.Dich(Me, "")
                End If
                frmDT.Dispose()
                Return True
            Case Keys.F12
        End Select
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
    ''' <summary>
    ''' Ham nap lieu su kien load cua form
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmTongHopTraVo_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Setting the flag here makes the SelectedValueChanged raised by binding cbbKhoa and the
        ' ValueChanged of the date boxes skip loadDuLieu, so data loads once, at the end of Load.
        bDangNapLieu = True
        Dim sError As String = ""

        GridMultiCheckData.SetMultiCheckEnabled(chon, True)
        GridMultiCheckProviderth.SetSelectAllEnabled(bchon, True)

        Dim tbKho As DataTable = duLieuLamViec_.StoredToDatatable("getdmkk", sError, "maloaikk", SqlDbType.Int, 2)
        cbbKhoa.DisplayMember = "tenkk"
        cbbKhoa.ValueMember = "makk"
        cbbKhoa.DataSource = tbKho
        ' An empty sMakkWorking selects value 0; otherwise the combo starts on that department.
        cbbKhoa.SelectedValue = If(sMakkWorking = "", 0, sMakkWorking)

        Dim d0 As DateTime = LrHelperCore.ModLinhHel.Now()
        ' The default range runs from one month before now up to now; the summary and approval
        ' dates also start at now.
        txtTuNgay.Value = d0.AddMonths(-1)
        txtDenNgay.Value = d0
        txtNgayTongHop.Value = d0
        txtNgayDuyet.Value = d0

        ' The current user becomes the default collector; btnTongHop_Click later reads the id back
        ' from this box's Tag.
        txtNguoiTongHop.LrGiaTri = iNguoiDungID_
        ModDongBoLuoi.DongBoLuoi(dtgChiTietVo, dtgPhieuTraLai, dtgPhieuTraLaiTH, dtgTongPhieuTra)
        dtgChiTietVo.MultiSelect = True
        dtgPhieuTraLai.MultiSelect = True
        dtgPhieuTraLaiTH.MultiSelect = True
        dtgTongPhieuTra.MultiSelect = True
        CuaSo.Dich(Me, "")
        bDangNapLieu = False
        ' Only users given approval rights through _bDuocDuyet see the approve date, approve
        ' button and unapprove button.
        If bDuocDuyet = False Then
            btnDuyetThuocVatTu.Visible = False
            txtNgayDuyet.Visible = False
            btnHuyDuyet.Visible = False
        Else
            btnDuyetThuocVatTu.Visible = True
            txtNgayDuyet.Visible = True
            btnHuyDuyet.Visible = True
        End If
        loadDuLieu()
    End Sub
    Private Sub txtTuNgay_ValueChanged(sender As System.Object, e As System.EventArgs) Handles txtTuNgay.ValueChanged, txtDenNgay.ValueChanged
        loadDuLieu()
    End Sub

    Private Sub loadDuLieu()
        ' Returns at once while Load or another loader runs, which is what stops the repeated
        ' calls raised during DataSource assignments below.
        If bDangNapLieu Then Exit Sub
        bDangNapLieu = True
        Dim sError As String = ""

        'Phiếu trả lại
        Dim tbPhieuTraLai As DataTable = duLieuLamViec_.StoredToDatatable("gettralaivothuoc", sError, _
                                                                          "tungay", SqlDbType.DateTime, txtTuNgay.Value, _
                                                                          "denngay", SqlDbType.DateTime, txtDenNgay.Value, _
                                                                          "makk", SqlDbType.Int, cbbKhoa.SelectedValue)

        dtgPhieuTraLai.AutoGenerateColumns = False
        dtgPhieuTraLai.DataSource = tbPhieuTraLai

        ' The summary list uses the same range and department as the slip list, plus chkDaDuyet to
        ' choose approved or unapproved summaries.
        Dim tbPhieuTraLaiChuaDuyet As DataTable = duLieuLamViec_.StoredToDatatable("gettralaivothuocchuaduyet", sError, _
                                                                          "duyet", SqlDbType.Bit, chkDaDuyet.Checked, _
                                                                          "tungay", SqlDbType.DateTime, txtTuNgay.Value, _
                                                                          "denngay", SqlDbType.DateTime, txtDenNgay.Value, _
                                                                          "makk", SqlDbType.Int, cbbKhoa.SelectedValue)
        dtgTongPhieuTra.AutoGenerateColumns = False
        dtgTongPhieuTra.DataSource = tbPhieuTraLaiChuaDuyet
        ' The flag is cleared before the detail loads below, because loadChiTiet and
        ' loadChiTietTraVo would otherwise exit without doing anything.
        bDangNapLieu = False

        'Thiết lập trạng thái đã duyệt và chưa duyệt
        If bDuocDuyet = True Then
            ' For an approver, the approve button and date are hidden while approved summaries are
            ' listed, and shown again for unapproved ones.
            If chkDaDuyet.Checked = True Then
                btnDuyetThuocVatTu.Visible = False
                txtNgayDuyet.Visible = False
            Else
                btnDuyetThuocVatTu.Visible = True
                txtNgayDuyet.Visible = True
            End If
        End If

        'Chi tiết
        If Not tbPhieuTraLai Is Nothing AndAlso tbPhieuTraLai.Rows.Count > 0 Then
            loadChiTiet(tbPhieuTraLai.Rows(0)("matralaivothuoc"), tbPhieuTraLai.Rows(0)("makcb"), tbPhieuTraLai.Rows(0)("makk"))
        Else
            If Not dtgChiTietVo.DataSource Is Nothing Then
                DirectCast(dtgChiTietVo.DataSource, DataTable).Clear()
            End If
        End If

        'Tổng hợp  phiếu trả lại
        If Not tbPhieuTraLaiChuaDuyet Is Nothing AndAlso tbPhieuTraLaiChuaDuyet.Rows.Count > 0 Then
            loadChiTietTraVo(tbPhieuTraLaiChuaDuyet.Rows(0)("matralaivothuocth"))
        Else
            If Not dtgPhieuTraLaiTH.DataSource Is Nothing Then
                DirectCast(dtgPhieuTraLaiTH.DataSource, DataTable).Clear()
            End If
            If Not dtgChiTietThuocTH.DataSource Is Nothing Then
                DirectCast(dtgChiTietThuocTH.DataSource, DataTable).Clear()
            End If
        End If
    End Sub
    Private Sub cbbKhoa_SelectedValueChanged(sender As Object, e As System.EventArgs) Handles cbbKhoa.SelectedValueChanged
        loadDuLieu()

    End Sub
    Private Sub dtgPhieuTraLai_SelectionChanged(sender As Object, e As System.EventArgs) Handles dtgPhieuTraLai.SelectionChanged
        If Me.dtgPhieuTraLai.CurrentRow Is Nothing Then Exit Sub
        ' GetValCurentRow with one argument returns the current row, whose key, makcb and makk
        ' feed the item query.
        Dim drV = ModSysOld.GetValCurentRow(dtgPhieuTraLai)
        loadChiTiet(drV("matralaivothuoc"), drV("makcb"), drV("makk"))
    End Sub
    ''' <summary>
    ''' Ham nap du lieu chi tiet
    ''' </summary>
    ''' <param name="matralaivothuoc_"></param>
    ''' <param name="makcb_"></param>
    ''' <remarks></remarks>
    Private Sub loadChiTiet(ByVal matralaivothuoc_ As Integer, ByVal makcb_ As String, ByVal makk_ As Integer)
        If bDangNapLieu Then Exit Sub
        bDangNapLieu = True
        Dim sError As String = ""
        ' The old table is emptied before the query so the grid shows nothing if the new call
        ' fails to return a table.
        If Not dtgChiTietVo.DataSource Is Nothing Then
            DirectCast(dtgChiTietVo.DataSource, DataTable).Clear()
        End If
        dtTraLaiTraVoCT = duLieuLamViec_.StoredToDatatable("getThuoctralaivothuoc", sError, _
                                                                          "matralaivothuoc", SqlDbType.Int, matralaivothuoc_, _
                                                                          "makcb", SqlDbType.NVarChar, makcb_, _
                                                                          "makk", SqlDbType.Int, makk_)
        dtgChiTietVo.AutoGenerateColumns = False
        dtgChiTietVo.DataSource = dtTraLaiTraVoCT

        bDangNapLieu = False
    End Sub
    Private Sub loadChiTietTraVo(ByVal matralaivothuocth As Integer)
        If bDangNapLieu Then Exit Sub
        bDangNapLieu = True
        Dim sError As String = ""
        If Not dtgPhieuTraLaiTH.DataSource Is Nothing Then
            DirectCast(dtgPhieuTraLaiTH.DataSource, DataTable).Clear()
        End If
        ' Loads the slips that make up one summary, then opens the first of them so the lowest
        ' grid follows the new summary.
        dtPhieuTraLaiTH = duLieuLamViec_.StoredToDatatable("getPhieuTongHopChiTietPhieu", sError, _
                                                                          "matralaivothuocth", SqlDbType.Int, matralaivothuocth)
        dtgPhieuTraLaiTH.AutoGenerateColumns = False
        dtgPhieuTraLaiTH.DataSource = dtPhieuTraLaiTH
        bDangNapLieu = False
        If Not dtPhieuTraLaiTH Is Nothing AndAlso dtPhieuTraLaiTH.Rows.Count > 0 Then
            loadChiTietTraVoPhieu(dtPhieuTraLaiTH.Rows(0)("matralaivothuoc"))
        End If
    End Sub
    Private Sub dtgTongPhieuTra_SelectionChanged(sender As Object, e As System.EventArgs) Handles dtgTongPhieuTra.SelectionChanged
        If Not dtgTongPhieuTra.CurrentRow Is Nothing Then

            Dim drV = ModSysOld.GetValCurentRow(dtgTongPhieuTra)
            loadChiTietTraVo(drV("matralaivothuocth"))

        End If
    End Sub
    Private Sub btnTongHop_Click(sender As System.Object, e As System.EventArgs) Handles btnTongHop.Click
        Dim sError As String = ""
        ' The user needs add rights for return slip summaries, or nothing happens.
        If CheckQuyen(LoaiQuyen.LR_PhanHe_BaoCao, Quyens.Tong_TongHopTraLaiVoThuoc, ChucNang.ThemMoi, "", True) = False Then Exit Sub
        Dim aryMaTRaLai As String = ""
        Dim tbTraVo As DataTable = ModSysOld.GetDatatableFromDataSource(dtgPhieuTraLai)
        ' An unbound or empty slip grid ends the action silently.
        If tbTraVo Is Nothing Then Exit Sub
        If tbTraVo.Rows.Count = 0 Then Exit Sub
        ' Only ticked return slips are combined. Their pelrimex are joined with commas, as in
        ' "12,15,20".
        Dim trowChon = tbTraVo.Select("chon=1")
        aryMaTRaLai = Join(trowChon.Select(Function(p) p("matralaivothuoc")).ToArray, ",")
        ' A collector is required and must come with an id in Tag, since that id is passed as
        ' nguoitonghop.
        If txtNguoiTongHop.Text = "" OrElse txtNguoiTongHop.Tag Is Nothing OrElse txtNguoiTongHop.Tag.ToString = "" Then
            txtNguoiTongHop.Focus()
            ThongBao.Hien(90525)
            Exit Sub
        End If
        ' An empty joined string means no slip was ticked, so message 90526 is shown and nothing
        ' is combined.
        If ModGiapSys.IsDBNull(aryMaTRaLai) OrElse aryMaTRaLai Is Nothing OrElse aryMaTRaLai = "" OrElse aryMaTRaLai.Length = 0 Then
            ThongBao.Hien(90526)
        Else
            ' Lists every ticked slip dated after the chosen summary date as "sophieu Ngày: date"
            ' items joined with commas; STUFF drops the leading comma. A non-null result blocks
            ' the summary and is shown with message 90833.
            Dim tbTraVoTrungNgay As DataTable = duLieuLamViec_.LayBangDL(" SET DATEFORMAT dmy; " & _
                "SELECT STUFF((SELECT ',' + t.sophieu +' Ngày: '+ dbo.formatdatetime(t.ngay) " & _
                " FROM tralaivothuoc AS t WHERE t.ngay > '" & txtNgayTongHop.Value.ToString("dd/MM/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "' " & _
                " AND  t.matralaivothuoc IN (" & aryMaTRaLai & ") FOR XML PATH ('')), 1, 1, '')  sophieu", sError)
            If Not tbTraVoTrungNgay Is Nothing AndAlso tbTraVoTrungNgay.Rows.Count > 0 AndAlso _
                Not ModGiapSys.IsDBNull(tbTraVoTrungNgay.Rows(0)("sophieu")) Then
                ThongBao.Hien(90833, tbTraVoTrungNgay.Rows(0)("sophieu").ToString)

            Else

                Dim dialogResult = MessageBox.Show(ThongBao.NoiDung(90528), "Yes/no", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If dialogResult = Windows.Forms.DialogResult.Yes Then
                    ' The summary date formatted as two-digit year and month becomes an integer,
                    ' for example year ending 24 and month 03 gives "2403", that is 2403.
                    Dim ct As Integer = txtNgayTongHop.Value.ToString("yyMM")
                    If duLieuLamViec_.StoredExec("tonghoptravo", sError, "matralaivothuoc", SqlDbType.NVarChar, aryMaTRaLai, _
                                                "ct", SqlDbType.Int, ct, "nguoitonghop", SqlDbType.Int, txtNguoiTongHop.Tag, _
                                                "ngayth", SqlDbType.DateTime, txtNgayTongHop.Value) Then
                    End If
                    ' Success is judged only by sError staying empty, not by the result of
                    ' StoredExec; on success the lists reload so the combined slips refresh.
                    If sError.Length() = 0 Then
                        ThongBao.Hien(90303, "Tổng hợp thành công")
                        loadDuLieu()
                    Else
                        ThongBao.Hien(90303, "Lỗi tổng hợp" & sError)
                    End If
                End If

            End If
        End If

    End Sub
    Private Sub chkDaDuyet_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkDaDuyet.CheckedChanged
        loadDuLieu()
    End Sub

    Private Sub btnDuyetThuocVatTu_Click(sender As System.Object, e As System.EventArgs) Handles btnDuyetThuocVatTu.Click
        Dim sError As String = ""
        If CheckQuyen(LoaiQuyen.LR_PhanHe_BaoCao, Quyens.DuocDuyetTongHopTraLaiVoThuoc, ChucNang.ThemMoi, "", True) = False Then Exit Sub

        ' The approve date may not be earlier than the selected summary's ngaylap nor later than
        ' now.
        If txtNgayDuyet.Value < ModSysOld.GetValCurentRow(dtgTongPhieuTra, "ngaylap") Then
            ThongBao.Hien(90531)
            Exit Sub
        End If
        If txtNgayDuyet.Value > LrHelperCore.ModLinhHel.Now() Then
            ThongBao.Hien(90532)
            Exit Sub
        End If
        Dim matralaivothuocth As Integer = ModSysOld.GetValCurentRow(dtgTongPhieuTra, "matralaivothuocth")
        ' A summary that is already approved is left as it is without a message.
        If checkDaDuyet(matralaivothuocth) Then
            Exit Sub
        End If
        ' HienLap asks for confirmation, using iSoLanHoiThaoTac_, and Cancel stops the approval.
        If ThongBao.HienLap(90318, iSoLanHoiThaoTac_, "") = MsgBoxResult.Cancel Then Exit Sub
        ' Approval sets duyet to 1 with the chosen date and the current user; the lists reload
        ' only when StoredExec reports success.
        If duLieuLamViec_.StoredExec("updateDuyetTraVo", sError, "matralaivothuocth", SqlDbType.Int, matralaivothuocth, _
                                     "ngayduyet", SqlDbType.DateTime, txtNgayDuyet.Value, _
                                     "duyet", SqlDbType.Bit, 1, _
                                     "aiduyet", SqlDbType.NVarChar, iNguoiDungID_) Then
            loadDuLieu()
        Else
            'Khong thanh cong
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the summary row with this key has duyet = 1, and False when no such row is
    ''' found or the query returns no table.
    ''' </summary>
    Private Function checkDaDuyet(ByVal matralaivothuocth As Integer)
        Dim sError As String = ""
        Dim tbCheck As DataTable = duLieuLamViec_.LayBangDL("select  * from tralaivothuocth where duyet=1 and matralaivothuocth=" & matralaivothuocth, sError)
        If Not tbCheck Is Nothing AndAlso tbCheck.Rows.Count > 0 Then
            Return True
        End If
        Return False
    End Function
    Private Sub btnHuyDuyet_Click(sender As System.Object, e As System.EventArgs) Handles btnHuyDuyet.Click
        Dim sError As String = ""
        If CheckQuyen(LoaiQuyen.LR_PhanHe_BaoCao, Quyens.HuyDuyetTongHopTraLaiVoThuoc, ChucNang.ThemMoi, "", True) = False Then Exit Sub
        If txtNgayDuyet.Value < ModSysOld.GetValCurentRow(dtgTongPhieuTra, "ngaylap") Then
            ThongBao.Hien(90531)
            Exit Sub
        End If
        If txtNgayDuyet.Value > LrHelperCore.ModLinhHel.Now() Then
            ThongBao.Hien(90532)
            Exit Sub
        End If
        Dim matralaivothuocth As Integer = ModSysOld.GetValCurentRow(dtgTongPhieuTra, "matralaivothuocth")
        ' Unapproving applies only to a summary that is already approved; any other is skipped
        ' silently.
        If Not checkDaDuyet(matralaivothuocth) Then

            Exit Sub
        End If
        If ThongBao.HienLap(90825, iSoLanHoiThaoTac_, "") = MsgBoxResult.Cancel Then Exit Sub
        ' Same procedure as approval, but with duyet set to 0.
        If duLieuLamViec_.StoredExec("updateDuyetTraVo", sError, "matralaivothuocth", SqlDbType.Int, matralaivothuocth, _
                                      "ngayduyet", SqlDbType.DateTime, txtNgayDuyet.Value, _
                                      "duyet", SqlDbType.Bit, 0, _
                                      "aiduyet", SqlDbType.NVarChar, iNguoiDungID_) Then
            loadDuLieu()
        Else
            'Khong thanh cong
        End If
    End Sub

    Private Sub btnHuy_Click(sender As System.Object, e As System.EventArgs) Handles btnHuy.Click
        Dim sError As String = ""
        If CheckQuyen(LoaiQuyen.LR_PhanHe_BaoCao, Quyens.XoaTongHopTraLaiVoThuoc, ChucNang.ThemMoi, "", True) = False Then Exit Sub
        ' Deletion uses the same date checks as approval, even though the delete call itself does
        ' not take the date.
        If txtNgayDuyet.Value < ModSysOld.GetValCurentRow(dtgTongPhieuTra, "ngaylap") Then
            ThongBao.Hien(90531)
            Exit Sub
        End If
        If txtNgayDuyet.Value > LrHelperCore.ModLinhHel.Now() Then
            ThongBao.Hien(90532)
            Exit Sub
        End If
        Dim matralaivothuocth As Integer = ModSysOld.GetValCurentRow(dtgTongPhieuTra, "matralaivothuocth")
        ' Approved summaries cannot be deleted; they must be unapproved first.
        If checkDaDuyet(matralaivothuocth) Then

            Exit Sub
        End If
        If ThongBao.HienLap(90826, iSoLanHoiThaoTac_, "") = MsgBoxResult.Cancel Then Exit Sub
        If duLieuLamViec_.StoredExec("xoaPhieuTongHopTraVo", sError, "matralaivothuocth", SqlDbType.Int, matralaivothuocth) Then
            loadDuLieu()
        Else
            'Khong thanh cong
        End If
    End Sub

    Private Sub btnThoat_Click(sender As System.Object, e As System.EventArgs) Handles btnThoat.Click
        Me.Close()
    End Sub

    Private Sub btnInPhieuDaDuyetTongHopAll_PrintParamNeeded(sender As System.Object, e As PrintParamNeededEventArgs) _
    Handles btnInPhieuDaDuyetTongHopAll.PrintParamNeeded
        ' Without print rights the print is cancelled through e.Cancel.
        If CheckQuyen(LoaiQuyen.LR_PhanHe_BaoCao, Quyens.Tong_TongHopTraLai, ChucNang.In, "", True) = False Then e.Cancel = True

        e.Params.Clear()
        Try
            Dim aryMaTRaLai As String = ""
            Dim tbTraVo As DataTable = ModSysOld.GetDatatableFromDataSource(dtgTongPhieuTra)
            ' Ticked summaries are printed together as a comma-joined key list; when none are
            ' ticked, the key of the current row is used, read through the name of the
            ' matralaivothuocth column.
            Dim trowChon = tbTraVo.Select("bchon=1")
            aryMaTRaLai = Join(trowChon.Select(Function(p) p("matralaivothuocth")).ToArray, ",")
            e.Params.TrySetValue("makcb", "xxxx")
            If Not aryMaTRaLai Is Nothing AndAlso aryMaTRaLai.Length > 0 Then

                e.Params.TrySetValue("matralaivothuocth", aryMaTRaLai)
            Else
                e.Params.TrySetValue("matralaivothuocth", ModSysOld.GetValCurentRow(dtgTongPhieuTra, matralaivothuocth.Name))
            End If

            e.Params.TrySetValue("makk_khoa", cbbKhoa.SelectedValue)
        Catch ex As Exception
            ' Any error while building parameters is only logged, so the print goes ahead with
            ' whatever parameters were set.
            ModSystem.SaveLog("Lỗi in" & ex.Message)
        End Try

    End Sub

    Private Sub loadChiTietTraVoPhieu(ByVal matralaivothuoc As Integer)

        If bDangNapLieu Then Exit Sub
        bDangNapLieu = True
        Dim sError As String = ""
        If Not dtgChiTietThuocTH.DataSource Is Nothing Then
            DirectCast(dtgChiTietThuocTH.DataSource, DataTable).Clear()
        End If
        dtPhieuTraLaiTHCT = duLieuLamViec_.StoredToDatatable("getPhieuTongHopChiTietPhieuCT", sError, _
                                                                          "matralaivothuoc", SqlDbType.Int, matralaivothuoc, _
                                                                          "xemtonghop", SqlDbType.Bit, chkXemTong.Checked)
        dtgChiTietThuocTH.AutoGenerateColumns = False
        dtgChiTietThuocTH.DataSource = dtPhieuTraLaiTHCT
        bDangNapLieu = False
    End Sub
    Private Sub dtgPhieuTraLaiTH_SelectionChanged(sender As Object, e As System.EventArgs) Handles dtgPhieuTraLaiTH.SelectionChanged
        If Not Me.dtgPhieuTraLaiTH.CurrentRow Is Nothing Then
            Dim drV = ModSysOld.GetValCurentRow(dtgPhieuTraLaiTH)
            loadChiTietTraVoPhieu(drV("matralaivothuoc"))
        End If
    End Sub

    Private Sub GridMultiCheckData_RowCanCheckNeeded(sender As Object, e As DataRowActivedEventAgrs) Handles GridMultiCheckData.RowCanCheckNeeded
        ' A slip can be ticked only when its ngay lies within the current from and to dates, both
        ' ends included.
        e.Actived = ChkCoTheThaoTac(e.DataRow)
    End Sub

    Private Function ChkCoTheThaoTac(row As DataRow) As Boolean

        If CDate(row("ngay")) >= txtTuNgay.Value AndAlso CDate(row("ngay")) <= txtDenNgay.Value Then
            Return True
        Else
            Return False
        End If
    End Function
    Private Function ChkCoTheThaoTacTH(row As DataRow) As Boolean

        If CDate(row("ngaylap")) >= txtTuNgay.Value AndAlso CDate(row("ngaylap")) <= txtDenNgay.Value Then
            Return True
        Else
            Return False
        End If
    End Function
    Private Sub GridMultiCheckProviderth_RowCanCheckNeeded(sender As Object, e As DataRowActivedEventAgrs) Handles GridMultiCheckProviderth.RowCanCheckNeeded
        ' Summaries use the same inclusive range test, but on ngaylap instead of ngay.
        e.Actived = ChkCoTheThaoTacTH(e.DataRow)
    End Sub

End Class

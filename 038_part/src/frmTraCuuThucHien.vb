' Shows a searchable list of patient work items for a date range, filtered by service type,
' department and room, with counts of how many have full results. Load sets up the grid, and Shown
' fills the filter lists, sets today's range and runs the first search through LoadBN. The bReady
' flag is set only after that, so selection events raised while the lists are filled do not
' trigger early reloads. Changing the department also rebuilds the room list before searching
' again.
Imports LrSystemCore
Public Class frmTraCuuThucHien
    Private Sub frmTraCuuThucHien_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ModDongBoLuoi.DongBoLuoi(dtgView)
        dtgView.AutoGenerateColumns = False
    End Sub
    ''' <summary>
    ''' Stays False until Shown finishes, so the selection handlers ignore events raised while their
    ''' lists are being populated.
    ''' </summary>
    Private bReady As Boolean = False
    Private Sub frmTraCuuThucHien_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ModSysOld.SetDataSource(duLieuLamViec_.LayBangDL("Select maloaidichvu,tenloaidichvu From dmloaidichvu Where matldv In (3,11,17)", "", False), "maloaidichvu", "tenloaidichvu", txtLoaiDV)
        ModSysOld.SetDataSource(duLieuLamViec_.LayBangDL("Select makk,tenkk From dmkk Where maloaikk In (2)", "", False), "makk", "tenkk", txtKhoa)
        txtTuNgay.Value = Date.Today
        ' Makes the default range run from midnight to 23:59 of today.
        txtDenNgay.Value = Date.Today.AddHours(23).AddMinutes(59)
        LoadBN()
        bReady = True
    End Sub
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim functionkey As Boolean = True
        Select Case keyData
            Case Keys.Escape
                Me.Close()
            Case Else
                ' Any key other than Escape goes to the base handling.
                functionkey = MyBase.ProcessCmdKey(msg, keyData)
        End Select
        Return functionkey
    End Function

    Sub LoadBN()
        Dim nCountRow, nCountComplete, nCountNotComplete As Integer
        ' Each multi-select value has spaces removed around its commas, so "1, 2 ,3" is passed as
        ' "1,2,3".
        Dim dtb As DataTable = duLieuLamViec_.StoredToDatatable("spTraCuuCongViec_XetNghiem", "",
                                                                    "vTuNgay", SqlDbType.DateTime, txtTuNgay.Value,
                                                                    "vDenNgay", SqlDbType.DateTime, txtDenNgay.Value,
                                                                    "maloaidichvu", SqlDbType.NVarChar, txtLoaiDV.SelectedString.Replace(", ", ",").Replace(" ,", ","),
                                                                    "makk", SqlDbType.NVarChar, txtKhoa.SelectedString.Replace(", ", ",").Replace(" ,", ","),
                                                                    "maphong", SqlDbType.NVarChar, txtPhong.SelectedString.Replace(", ", ",").Replace(" ,", ","))
        dtgView.DataSource = dtb
        nCountRow = dtb.Rows.Count
        ' Only rows whose duketqua equals 1 count as complete, and all other rows count as not
        ' complete. For example, 10 rows with 7 matches show 10, 7 and 3.
        nCountComplete = dtb.Select("duketqua = 1").Length
        nCountNotComplete = nCountRow - nCountComplete
        lblDem.Text = String.Format("Số bệnh nhân: {0:#,###,###,##0} - Đã đủ kết quả: {1:#,###,###,##0} - Chưa đủ kết quả: {2:#,###,###,##0}", nCountRow, nCountComplete, nCountNotComplete)
    End Sub

    Private Sub txtKhoa_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKhoa.SelectedValueChanged
        If Not bReady Then Exit Sub
        ' An empty department selection lists every room. Otherwise only rooms in the selected
        ' departments are listed. The search then runs again.
        ModSysOld.SetDataSource(duLieuLamViec_.LayBangDL("Select maphong,tenphong From dmphong" & If(txtKhoa.SelectedString = "", "", " Where makk In (" & txtKhoa.SelectedString & ")"), "", False), "maphong", "tenphong", txtPhong)
        LoadBN()
    End Sub

    Private Sub txtPhong_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPhong.SelectedValueChanged
        If Not bReady Then Exit Sub
        LoadBN()
    End Sub

    Private Sub txtLoaiDV_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLoaiDV.SelectedValueChanged
        If Not bReady Then Exit Sub
        LoadBN()
        ' After reloading, the chosen service types are written through mIni_ under "LoaiDV" and
        ' the form's name.
        mIni_.WriteString("LoaiDV", Me.Name, Nothing) = txtLoaiDV.SelectedString
    End Sub

    Private Sub picRF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picRF.Click
        LoadBN()
    End Sub
End Class

' Shows the room and bed placements, treatment rows and payment details for the record keyed by
' makcb_ID, each in its own grid, and lets the placement grid be edited. makcb_ID must be set
' before the form loads, because Load passes it to every query. btnSua unlocks the placement grid
' and btnLuu locks it again. Database writes happen one row at a time: when a changed row loses
' focus, RowValidated calls updatexepphong. Keyboard shortcuts are mapped to navigation and to
' these buttons.
Imports LrSystemCore
Imports LrHelperCore
Public Class frmSuaXepPhongGiuong
    Private dtXepPhongGiuong As DataTable
    Private dtDieuTri As DataTable
    Private makcb As String
    ''' <summary>
    ''' True from a btnSua click until a btnLuu click; while true, Escape saves instead of closing.
    ''' </summary>
    Private trangThaiSua As Boolean = False
    ''' <summary>
    ''' Set once any placement cell becomes dirty, and checked first in RowValidated.
    ''' </summary>
    Private isSua As Boolean = False
    Public Property makcb_ID() As String
        Get
            Return makcb
        End Get
        Set(value As String)
            makcb = value
        End Set
    End Property

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Captured before any key handling so the fallback navigation works from the control that
        ' had focus when the key arrived.
        Dim oldControl = ModLinhCom.GetActiveControl(Me)
        Select Case keyData
            Case Keys.Enter
                ' When focus moves, the new text or date control has its content selected, so
                ' typing replaces it.
                If DiChuyenConTro(keyData, Me.ActiveControl) Then
                    If TypeOf (Me.ActiveControl) Is TextBox OrElse TypeOf (Me.ActiveControl) Is LrTextBox OrElse TypeOf (Me.ActiveControl) Is uc_NgayGio Then
                        CObj(Me.ActiveControl).SelectAll()
                    End If
                    Return True
                End If
            Case Keys.Escape
                ' The first Escape while editing only locks the grid; a second Escape then closes
                ' the form.
                If trangThaiSua = True Then
                    btnLuu.PerformClick()
                    Return True
                Else
                    Me.Close()
                End If
            ' F2 and F4 do not return here, so they also reach the fallback navigation and the
            ' base handler.
            Case Keys.F2
                btnLuu.PerformClick()
            Case Keys.F4
                btnSua.PerformClick()
            Case Keys.F11
                ' On OK, CuaSo.Dich is applied to this form again.
                Dim f As New frmDichThuat(Me, "")
                If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    CuaSo.Dich(Me)
                End If
                f.Dispose()
                Return True
        End Select
        ' Keys not consumed above go to DiChuyenConTro, with the placement grid passed in.
        If DiChuyenConTro(keyData, oldControl, False, , , dtgXepPhongGiuong) Then
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub frmSuaXepPhongGiuong_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim msg As String = ""
        Dim dtPhongBan, dtKhoa, dtChiTietThanhToan As DataTable
        dtPhongBan = ModConnectData.duLieuLamViec_.StoredToDatatable("spgetdmphongban", msg)
        ' These lookup tables back the maphong and makk columns, which show ten and tenkk for the
        ' stored codes.
        maphong.ValueMember = "maphong"
        maphong.DisplayMember = "ten"
        maphong.DataSource = dtPhongBan
        dtKhoa = ModConnectData.duLieuLamViec_.LayBangDL("select * from dmkk", msg, False)
        makk.ValueMember = "makk"
        makk.DisplayMember = "tenkk"
        makk.DataSource = dtKhoa
        ' The same procedure is called three times: with no laydieutri it returns placements, with
        ' 1 treatment rows, and with 2 payment details.
        dtXepPhongGiuong = ModConnectData.duLieuLamViec_.StoredToDatatable("getxepphonggiuong", msg, "makcb", SqlDbType.NVarChar, makcb_ID)
        dtgXepPhongGiuong.AutoGenerateColumns = False
        dtgXepPhongGiuong.DataSource = dtXepPhongGiuong

        dtDieuTri = ModConnectData.duLieuLamViec_.StoredToDatatable("getxepphonggiuong", msg, "makcb", SqlDbType.NVarChar, makcb_ID, "laydieutri", SqlDbType.Int, 1)
        dtgDieuTri.AutoGenerateColumns = False
        dtgDieuTri.DataSource = dtDieuTri

        dtChiTietThanhToan = ModConnectData.duLieuLamViec_.StoredToDatatable("getxepphonggiuong", msg, "makcb", SqlDbType.NVarChar, makcb_ID, "laydieutri", SqlDbType.Int, 2)
        dtgChiTietThanhToan.AutoGenerateColumns = False
        dtgChiTietThanhToan.DataSource = dtChiTietThanhToan

        ' The grid starts read-only, so editing always begins through btnSua.
        dtgXepPhongGiuong.ReadOnly = True
        btnLuu.Enabled = False
        ModDongBoLuoi.DongBoLuoi(dtgDieuTri, dtgXepPhongGiuong, dtgChiTietThanhToan)
        CuaSo.Dich(Me)
    End Sub

    Private Sub btnSua_Click(sender As Object, e As EventArgs) Handles btnSua.Click
        dtgXepPhongGiuong.ReadOnly = False
        btnLuu.Enabled = True
        btnSua.Enabled = False
        trangThaiSua = True
    End Sub

    ''' <summary>
    ''' Only locks the grid again; it writes nothing to the database.
    ''' </summary>
    Private Sub btnLuu_Click(sender As Object, e As EventArgs) Handles btnLuu.Click
        dtgXepPhongGiuong.ReadOnly = True
        btnLuu.Enabled = False
        btnSua.Enabled = True
        trangThaiSua = False
    End Sub

    Private Sub btnThoatTimKiem_Click(sender As Object, e As EventArgs) Handles btnThoatTimKiem.Click
        Me.Close()
    End Sub

    Private Sub dtgXepPhongGiuong_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dtgXepPhongGiuong.CurrentCellDirtyStateChanged
        If dtgXepPhongGiuong.IsCurrentCellDirty Then
            isSua = True
        End If
    End Sub

    Private Sub dtgXepPhongGiuong_RowValidated(sender As Object, e As DataGridViewCellEventArgs) Handles dtgXepPhongGiuong.RowValidated
        If Not isSua Then Exit Sub
        Dim msg As String = ""
        ' Skips an index past the table's rows. For example, with 3 rows, index 3 is the grid's
        ' new-row placeholder.
        If dtgXepPhongGiuong.CurrentRow.Index >= dtgXepPhongGiuong.DataSource.Rows.Count Then Exit Sub
        ' The row is read through DefaultView, so the index follows the grid's view order.
        Dim row As DataRow = dtgXepPhongGiuong.DataSource.DefaultView(dtgXepPhongGiuong.CurrentRow.Index).Row
        ' Unchanged rows stop here. Added rows pass this check, but only Modified rows are sent.
        If row.RowState <> DataRowState.Added AndAlso row.RowState <> DataRowState.Modified Then Exit Sub
        If row.RowState = DataRowState.Modified Then
            ' On success, AcceptChanges sets the row back to Unchanged so it is not sent again,
            ' and the edit is logged with its maxep and maphong.
            If ModConnectData.duLieuLamViec_.StoredExec("updatexepphong", msg, "maxep", SqlDbType.Int, GetValCurentRow(dtgXepPhongGiuong, maxep.Name), "maphong", SqlDbType.Int, GetValCurentRow(dtgXepPhongGiuong, maphong.Name), "tungay", SqlDbType.DateTime, GetValCurentRow(dtgXepPhongGiuong, tungay.Name), "denngay", SqlDbType.DateTime, GetValCurentRow(dtgXepPhongGiuong, denngay.Name)) Then
                row.AcceptChanges()
                ModQuavoVia.LuuVetNguoiDung([DuLieuLV].sua, "sửa thông tin ngày giương khi ra viện" & GetValCurentRow(dtgXepPhongGiuong, maxep.Name) & " mã phòng: " & GetValCurentRow(dtgXepPhongGiuong, maphong.Name), "Đề nghị tạm ứng")
            End If
        End If
    End Sub
End Class

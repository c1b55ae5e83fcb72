' Saves a slip header and the changed rows of its detail grid in a fixed order. First it checks
' the required fields, the date range and a permission that depends on the department kind in
' dtDmkk_. For a new slip it generates codes and copies form values onto the header row through
' LayDuLieuCP. The header table is then written with CNDatatable, and each changed detail row goes
' through a stored procedure, with a log entry after each success. Finally the new slip's grid row
' is highlighted and the edit flags are cleared.
#Region "Imports"
Imports LrSystemCore
Imports LrHelperCore.ModQuavoVia
Imports LrHelperCore.LanreNixHel
Imports LrHelperCore.ModHieuHel
Imports LrSystemCore.ModHieuSys
Imports LrSystemCore.ModConnectData
Imports LrSystemCore.ModSystem
Imports LrSystemCore.Linh_ModPhanQuyen
#End Region

Partial Public Class frmTraVoPhieuDuTru
    Inherits System.Windows.Forms.Form


#Region "Ham"
    ''' <summary>
    ''' Returns True straight away when bEditCT_ says nothing was edited. Returns False on any
    ''' validation, permission or save failure. _msg receives the error text from CNDatatable.
    ''' </summary>
    Public Function LuuDortalorPhieu(Optional ByRef _msg As String = "") As Boolean
        If Not bEditCT_ Then Return True
        ' Refuses to save while focus is on panDortalorPhieu itself or on a control placed
        ' directly in it.
        If (Me.ActiveControl Is panDortalorPhieu OrElse Me.ActiveControl.Parent Is panDortalorPhieu) Then Return False
        ' GetChanges returns only the added or modified detail rows; with no changes it gives
        ' Nothing, and the save stops with False.
        Dim dtChiTiet As DataTable = grgChiTiet.DataSource.GetChanges()
        If IsNothing(dtChiTiet) Then Return False

        Dim err As Object = Nothing
        ' mang_loi gathers the controls that fail the checks below, in order, so the first missing
        ' field can receive focus.
        Dim ngayso As Date = ucdatengaylap.Value, mang_loi() As Control = {}
        sErrMsg_ = ""
        If String.IsNullOrEmpty(ucdatengaylap.LrNgay) Or String.IsNullOrEmpty(ucdatengaylap.LrGio) Then
            ' Each failed check grows mang_loi by one slot and adds its label plus ", " to
            ' sErrMsg_.
            ReDim Preserve mang_loi(UBound(mang_loi) + 1) : mang_loi(UBound(mang_loi)) = ucdatengaylap : sErrMsg_ &= "Ngày, "
        End If
        If String.IsNullOrWhiteSpace(txtkhonhan.Text) Then
            ReDim Preserve mang_loi(UBound(mang_loi) + 1) : mang_loi(UBound(mang_loi)) = txtkhonhan : sErrMsg_ &= "Kho nhập, "
        End If
        If String.IsNullOrWhiteSpace(txtkhoatra.Text) Then
            ReDim Preserve mang_loi(UBound(mang_loi) + 1) : mang_loi(UBound(mang_loi)) = txtkhoatra : sErrMsg_ &= "Khoa trả, "
        End If
        If sErrMsg_.Length > 0 Then
            bCancelFlag_ = True
            ' Remove trims the trailing ", ", so "Ngày, Kho nhập, " is shown as "Ngày, Kho nhập".
            ThongBao.Hien(71601, sErrMsg_.Remove(sErrMsg_.Length - 2))
            If Not IsNothing(dgvChiTietTheoDuTru.CurrentCell) Then dgvChiTietTheoDuTru.CurrentCell.ReadOnly = True
            Me.ActiveControl = mang_loi(0)
            Return False
        End If

        If ucdatengaylap.Value < DuocdateMinValue_ Or ucdatengaylap.Value > DuocdateMaxValue_ Then
            ThongBao.Hien(71607)
            ucdatengaylap.Focus()
            Return False
        End If

        Dim rn() As DataRow
        ' The Tag of txtkhoatra is concatenated into the filter text. If no department row
        ' matches, the save returns False without a message.
        rn = dtDmkk_.Select("makk = " & txtkhoatra.Tag)
        If rn.Length <= 0 Then Return False
        Dim maloaikk As Object = rn(0)("maloaikk")
        ' maloaikk 1, 3 or 4 requires kbhThem and 2 or 5 requires kbhChon; any other kind skips
        ' the permission check.
        Dim lkbh As Boolean = maloaikk = 1 OrElse maloaikk = 3 OrElse maloaikk = 4
        If lkbh Then
            If Not CheckQuyen(LoaiQuyen.kbhThem, txtkhoatra.Tag) Then
                txtkhonhan.Focus()
                Return False
            End If
        Else
            lkbh = maloaikk = 2 OrElse maloaikk = 5
            If lkbh Then
                If Not CheckQuyen(LoaiQuyen.kbhChon, txtkhoatra.Tag) Then
                    txtkhonhan.Focus()
                    Return False
                End If
            End If
        End If

        If bNew_ Then
            oDrDortalorPhieu_ = dtDSPhieu_.NewRow()
            Dim bChkFlag As Boolean = False
            ' The two lanreNixChkFlag calls wrap code generation, so keep new fSinhMa calls between
            ' them.
            lanreNixChkFlag(bChkFlag, bIgnoreFlag_)
            ' Both codes use the two-digit year of ngayso as a prefix and the "000000" pattern;
            ' the slip number also carries "TV" before the year.
            oDrDortalorPhieu_("matravo") = fSinhMa("duoctravo", "matravo", ngayso.ToString("yy"), "", "000000")
            txtSoPhieu.Text = fSinhMa("duoctravo", "sophieu", "TV" & ngayso.ToString("yy"), "", "000000")
            lanreNixChkFlag(bChkFlag, bIgnoreFlag_)
            sNoidungLuuVet_ = <pre>
Thêm phiếu trả vỏ:
matravo: {<%= oDrDortalorPhieu_("matravo") %>},
sophieu: {<%= txtSoPhieu.Text %>},
ghichu: {<%= txtGhiChu.Text %>},
makk: {<%= txtkhonhan.Tag %>},
Kho nhận: {<%= txtkhonhan.Text %>},
makhoa: {<%= txtkhoatra.Tag %>},
Khoa trả: {<%= txtkhoatra.Text %>},
manv: {<%= iNguoiDungID_ %>},
nguoitra: {<%= txtnguoitra.Text %>}
</pre>.Value
        Else
            sNoidungLuuVet_ = <pre>
Phiếu Trả vỏ:
matravo {<%= oDrDortalorPhieu_("matravo") %>},
sophieu {<%= txtSoPhieu.Text %>},
</pre>.Value
        End If

        ' For an existing slip this edits the bound row in place, so the later RejectChanges can
        ' undo it.
        LayDuLieuCP(oDrDortalorPhieu_)
        If bNew_ Then
            oDrDortalorPhieu_("daduyet") = False
            ' The new row joins dtDSPhieu_ only after every field is set, so CNDatatable sees it
            ' as one complete insert.
            dtDSPhieu_.Rows.Add(oDrDortalorPhieu_)
        Else
            sNoidungLuuVet_ = LayDuLieuLuuVet(oDrDortalorPhieu_, sNoidungLuuVet_, , , True)
        End If

        ' Kept because bNew_ is cleared on a successful header save, before the grid highlighting
        ' below needs to know the slip was new.
        Dim bPhieuMoi As Boolean = bNew_
        err = duLieuLamViec_.CNDatatable(dtDSPhieu_, "duoctravo", _msg)
        If Not err Then ' Loi
            ThongBao.Hien(71400, _msg)
            ' On failure, the table is put back as it was by removing the added row or rejecting
            ' the edits, and the detail grid is reloaded with -999.
            If bNew_ Then dtDSPhieu_.Rows.Remove(oDrDortalorPhieu_) Else oDrDortalorPhieu_.RejectChanges()
            oDrDortalorPhieu_ = Nothing
            ChiTietLoad(-999, "", False)
            Return False
        Else
            bNew_ = False
            LuuVetNguoiDung(DuLieuLV.LogFile_, sNoidungLuuVet_, "DUOCTRAVO", 0)
        End If

        For Each drChiTiet As DataRow In dtChiTiet.Rows
            ' A quantity that is not numeric is sent as 0.
            If Not IsNumeric(drChiTiet("soluong")) Then drChiTiet("soluong") = 0
            Dim bState As Integer = 0
            drChiTiet("ailam") = AiLam()
            ' A detail row without matravoct is new: it gets a code and the link to the header,
            ' and bState 1 tells the procedure to insert. Existing rows keep bState 0.
            If drChiTiet("matravoct") Is DBNull.Value Then
                drChiTiet("matravoct") = fSinhMa("duoctravo", "matravoct")
                drChiTiet("matravo") = oDrDortalorPhieu_("matravo")
                bState = 1
                sNoidungLuuVet_ = <pre>
Thêm chi tiết trả vỏ:
matravoct = {<%= drChiTiet("matravoct") %>},
matravo = {<%= drChiTiet("matravo") %>},
sophieu = {<%= oDrDortalorPhieu_("sophieu") %>},
mahh = {<%= drChiTiet("mahh") %>},
maview = {<%= drChiTiet("maview") %>},
tenhh = {<%= drChiTiet("tenhh") %>},
tendonvitinh = {<%= drChiTiet("tendonvitinh") %>},
soluongnhan = {<%= drChiTiet("soluongnhan") %>},
soluong = {<%= drChiTiet("soluong") %>},
ailam = {<%= drChiTiet("ailam") %>},
madutrulinhct = {<%= drChiTiet("madutrulinhct") %>},
madutrulinh = {<%= drChiTiet("madutrulinh") %>}
</pre>.Value
            Else
                sNoidungLuuVet_ = <pre>
Chi tiết trả vỏ:
matravoct = {<%= drChiTiet("matravoct") %>},
matravo = {<%= drChiTiet("matravo") %>},
sophieu = {<%= oDrDortalorPhieu_("sophieu") %>},
mahh = {<%= drChiTiet("mahh") %>},
maview = {<%= drChiTiet("maview") %>},
tenhh = {<%= drChiTiet("tenhh") %>},
tendonvitinh = {<%= drChiTiet("tendonvitinh") %>},
soluongnhan = {<%= drChiTiet("soluongnhan") %>},
madutrulinhct = {<%= drChiTiet("madutrulinhct") %>},
madutrulinh = {<%= drChiTiet("madutrulinh") %>}
</pre>.Value
                sNoidungLuuVet_ = LayDuLieuLuuVet(drChiTiet, sNoidungLuuVet_, , , True)
            End If

            ' Called once per changed row. oOut (size 8) and sOut (size 4000) come back as err(0)
            ' and err(1), a message number and its text.
            err = duLieuLamViec_.StoredExecReturn("[spupdateduoctravoct_2020]", sErrMsg_, _
             New String() {"oOut", "8", "sOut", "4000"}, _
             "matravoct", SqlDbType.BigInt, drChiTiet("matravoct"), _
             "matravo", SqlDbType.Int, drChiTiet("matravo"), _
             "mahh", SqlDbType.Int, drChiTiet("mahh"), _
             "soluong", SqlDbType.Decimal, drChiTiet("soluong"), _
             "soluongnhan", SqlDbType.Decimal, drChiTiet("soluongnhan"), _
             "madutrulinh", SqlDbType.Int, drChiTiet("madutrulinh"), _
             "madutrulinhct", SqlDbType.BigInt, drChiTiet("madutrulinhct"), _
             "ailam", SqlDbType.NVarChar, drChiTiet("ailam"), _
             "ghichu", SqlDbType.NVarChar, drChiTiet("ghichu"), _
             "bState", SqlDbType.Int, bState, _
             "oOut", SqlDbType.Int, 0, _
             "sOut", SqlDbType.NVarChar, "")
            ' The first failing row ends the loop and the save. The header is already stored, and
            ' the rows after it are not sent.
            If IsNothing(err) Then
                ThongBao.Hien(71400, sErrMsg_)
                Return False
            ElseIf Not String.IsNullOrEmpty(err(1).ToString) Then
                ThongBao.Hien(CInt(err(0)), err(1).ToString)
                Return False
            Else
                LuuVetNguoiDung(DuLieuLV.LogFile_, sNoidungLuuVet_, "DUOCTRAVO", 0)
            End If
        Next

        If bPhieuMoi Then
            bNew_ = False
            ' The grid row bound to the new slip is coloured green and selected.
            ' A search filter may hide it; then nothing is marked.
            Dim row As DataGridViewRow = dgvDSPhieu.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(x) TypeOf x.DataBoundItem Is DataRowView AndAlso CType(x.DataBoundItem, DataRowView).Row Is oDrDortalorPhieu_)
            If row IsNot Nothing Then
                row.DefaultCellStyle.ForeColor = Color.FromArgb(12, 152, 19)
                dgvDSPhieu.CurrentCell = row.Cells("dgvcsophieu")
            End If
        End If
        ' The flags are cleared only after the header and every changed detail row are saved.
        bEditCP_ = False : bEditCT_ = False
        Return True
    End Function

    ''' <summary>
    ''' Copies the form fields onto a slip row. makk and tenkhoa come from txtkhoatra, while
    ''' makknhap and tenkhonhap come from txtkhonhan.
    ''' </summary>
    Public Sub LayDuLieuCP(ByRef _oDr As DataRow)
        _oDr("sophieu") = txtSoPhieu.Text
        ' Joins the date string and the time string with a space.
        _oDr("ngay") = ucdatengaylap.LrNgay & " " & ucdatengaylap.LrGio
        _oDr("makk") = txtkhoatra.Tag
        _oDr("tenkhoa") = txtkhoatra.Text
        _oDr("makknhap") = txtkhonhan.Tag
        _oDr("tenkhonhap") = txtkhonhan.Text
        ' Stores DBNull when iNguoiDungID_ is Nothing.
        _oDr("manv") = If(Not IsNothing(iNguoiDungID_), iNguoiDungID_, DBNull.Value)
        _oDr("ailam") = AiLam()
        _oDr("ghichu") = txtGhiChu.Text
        _oDr("nguoitra") = txtnguoitra.Text
        _oDr("nguoinhan") = txtnguoinhan.Text
    End Sub
#End Region


End Class

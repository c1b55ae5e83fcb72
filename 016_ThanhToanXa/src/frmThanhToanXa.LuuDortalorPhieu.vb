' Saves the header row of a ThanhToanXa slip from the form's controls back to its table.
' LuuDortalorPhieu checks the cached header row `_rDortalorPhieu` and loads the database row
' matching MaThanhToanXa, creating one if none exists. It copies control values into that row,
' saves the table and, unless only payment fields are being saved, runs a stored procedure for the
' amounts. It can then reload the form and writes a compressed copy of the saved row to an ini
' setting. The method shares `_rDortalorPhieu`, `_MaThanhToanXa` and `_bFlgIgnore` with the rest
' of the class.
Imports LrSystemCore.ModPrirenorSys
Imports LrSystemCore.ModConnectData
Imports LrSystemCore.ModSystem
Imports LrHelperCore.ModJalnolioHel
Imports LrHelperCore.ModTraCuu
Partial Public Class frmThanhToanXa
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region 'Windows Form Designer generated code

    ''' <summary>
    ''' Returns True only when msg ends empty; msg carries the error text otherwise. When
    ''' chiThanhToan is True, the entry fields are not copied and the amount recalculation is
    ''' skipped, so only the paid flag, payment date and payer are written.
    ''' </summary>
    Protected Friend Function LuuDortalorPhieu(Optional ByVal chiThanhToan As Boolean = False, Optional ByVal doReload As Boolean = True _
                                            , Optional ByRef msg As String = "") As Boolean
        Dim flag_changed As Boolean

        If _rDortalorPhieu Is Nothing Then msg = "Không tìm thấy dữ liệu cuống phiếu" : Return False

        flag_changed = False

        If _
            IsDBNull(_rDortalorPhieu!ngay) OrElse IsDBNull(_rDortalorPhieu!matuyenduoi) _
            Then

            msg = "Bạn bắt buộc phải nhập ngày lập phiếu và tuyến dưới trước khi kê chi tiết."

        End If

        If Not IsNullOrEmpty(msg) Then
            ' `_bFlgIgnore` is raised while the grid edit is cancelled and the current detail row
            ' is rolled back, and it is cleared only if this method raised it, so a caller that
            ' already set it keeps it set.
            Dim _flgIgnore As Boolean = _bFlgIgnore
            If Not _flgIgnore Then _bFlgIgnore = True
            dtgChiTiet.CancelEdit()
            If Not flag_changed Then
                If IsDBNull(_rDortalorPhieu!ngay) Then Me.uctNgayLap.Focus() Else FocusAndSelectAll(Me.txtTuyenDuoi)
            End If
            Dim rowCt As DataRow = Nothing
            ' A new grid row has no backing DataRow in DefaultViewCt, so only an existing detail
            ' row is rolled back.
            If dtgChiTiet.CurrentRow IsNot Nothing AndAlso Not dtgChiTiet.CurrentRow.IsNewRow Then rowCt = Me.DefaultViewCt(dtgChiTiet.CurrentRow.Index).Row
            If rowCt IsNot Nothing Then rowCt.RejectChanges()
            If Not _flgIgnore Then _bFlgIgnore = False
            Return False
        End If

        ' The table is filtered to the current key, so zero rows means the slip has never been
        ' saved.
        Dim dt As DataTable = duLieuLamViec_.LayBangTheoTen(LrHelperCore.TbNames.ThanhToanXa, msg, "mathanhtoanxa = " & MaThanhToanXa, False, True, "", "")

        If Not IsNullOrEmpty(msg) OrElse dt Is Nothing Then
            msg = "Lỗi khi nạp cuống phiếu thanh toán xã: " & IsNullOrEmpty(msg, "Dữ liệu Nothing.") : Return False
        End If

        Dim r As DataRow = Nothing
        If dt.Rows.Count = 0 Then
            r = dt.NewRow
            dt.Rows.Add(r)

            ' A new row gets a generated key and a slip number with prefix "XA" and zero padding,
            ' and starts unpaid with zero total cost.
            r!mathanhtoanxa = fSinhMa(LrHelperCore.TbNames.ThanhToanXa, "mathanhtoanxa", "", "", "", False, False, "", "")
            r!sophieu = fSinhMa(LrHelperCore.TbNames.ThanhToanXa, "sophieu", "XA", "", "".PadLeft(8, "0"c), False, False, "", "")
            r!datt = False
            r!tongchiphi = 0
            r!ailam = AiLam()
        Else
            r = dt.Rows(0)
        End If

        If Not chiThanhToan Then
            ' Each empty control is stored as DBNull rather than a default value.
            r!ngay = IsNullOrEmpty(uctNgayLap.Value, DBNull.Value)
            r!matuyenduoi = If(txtTuyenDuoi.SelectedValue Is Nothing, DBNull.Value, txtTuyenDuoi.SelectedValue)
            r!manoidangky = If(txtNoiDangKy.SelectedValue Is Nothing, DBNull.Value, txtNoiDangKy.SelectedValue)

            r!madoituong = If(txtDoiTuong.SelectedValue Is Nothing, DBNull.Value, txtDoiTuong.SelectedValue)
            r!dangdieutri = If(txtDangDieuTri.SelectedValue Is Nothing, DBNull.Value, txtDangDieuTri.SelectedValue)

            r!manoicapthe = If(txtNoiCap.SelectedValue Is Nothing, DBNull.Value, txtNoiCap.SelectedValue)
            r!manhomthe = If(txtNhomThe.SelectedValue Is Nothing, DBNull.Value, txtNhomThe.SelectedValue)
            r!mathe = If(txtMaThe.SelectedValue Is Nothing, DBNull.Value, txtMaThe.SelectedValue)
            r!maquyenloi = If(txtMaQuyenLoi.SelectedValue Is Nothing, DBNull.Value, txtMaQuyenLoi.SelectedValue)
            r!matuyendangky = If(txtTuyenDangKy.SelectedValue Is Nothing, DBNull.Value, txtTuyenDangKy.SelectedValue)
            Dim iSoLuot As Integer = 0
            ' A blank or non-numeric count is stored as DBNull, so "12" becomes 12 and "abc"
            ' becomes DBNull.
            If Not IsNullOrEmpty(txtSoLuot.Text.Trim) AndAlso Integer.TryParse(txtSoLuot.Text.Trim, iSoLuot) Then
                r!soluotbn = iSoLuot
            Else
                r!soluotbn = DBNull.Value
            End If
        End If
        ' The paid flag comes from the previous cached row and defaults to False when that value
        ' is null.
        r!datt = IsDBNull(_rDortalorPhieu!datt, False)
        r!ngaytt = IsNullOrEmpty(uctNgayTT.Value, DBNull.Value)
        r!nguoithanhtoan = If(txtNguoiThanhToan.SelectedValue, DBNull.Value)

        ' The paid flag above is read before _rDortalorPhieu is replaced.
        _rDortalorPhieu = r
        duLieuLamViec_.CNDatatable(dt, LrHelperCore.TbNames.ThanhToanXa, msg, True)
        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi lưu dữ liệu cuống phiếu: " & msg : Return False
        End If
        ' The key is read back after the save, so a newly generated key becomes the form's current
        ' key before the stored procedure uses it.
        _MaThanhToanXa = r!mathanhtoanxa
        If Not chiThanhToan Then
            duLieuLamViec_.StoredExec("spupdatetienthanhtoanxa", msg, _
                                     "mathanhtoanxa", SqlDbType.Int, MaThanhToanXa)
            ' A recalculation error does not return early, so the reload still runs, but the ini
            ' cache is skipped and the method returns False.
            If Not IsNullOrEmpty(msg) Then msg = "Lỗi khi tính tiền: " & msg
        End If
        If doReload Then ReLoad(Datas.DortalorPhieu, True)

        If IsNullOrEmpty(msg) Then
            mIni_.WriteString("_DortalorPhieu", MIniKey, Nothing) = Compress(ToValsString(_rDortalorPhieu, Nothing, False, True))
        End If

        Return IsNullOrEmpty(msg)

    End Function

End Class

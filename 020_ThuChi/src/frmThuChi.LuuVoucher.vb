' Saves a receipt or payment's voucher and gift-card child rows, and looks up an existing record
' by its document or invoice number to reload the form. Both save routines use the same steps:
' load the stored rows under the record's mathuchi, delete rows no longer on screen, insert new
' screen rows stamped with the record's key, copy screen values onto matched rows, then write the
' table back. The gift-card save then has a stored procedure recalculate balances for every
' affected card. The two lookup routines normalize the typed number, check it with a stored
' procedure, and call DoGetData with _flgIgnore raised before rebuilding the interface. The
' remaining routines start an advance record from an advance request, fit the search panel to the
' form width, and add DataRow-typed marker columns to a table.
Imports System.Data.SqlClient
Imports CommonDialog
Imports LrEnums
Imports LrHelperCore
Imports LrSystemCore
Imports LrSystemCore.ModThietLap


Partial Public Class frmThuChi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reconciles the on-screen _tbVoucher rows with the stored rows of record maThuChiPh, matching
    ''' them on idvoucher. If loading or saving fails, the error is logged with MaKCB, shown, and
    ''' the method returns.
    ''' </summary>
    Protected Overridable Sub LuuVoucher(ByVal maThuChiPh As Integer, ByRef msg As String)
        Dim errd As String = ""
        ' The filter is built by concatenating the integer key, so only this record's voucher rows
        ' are loaded.
        Dim tbVoucherData As DataTable = DB.LayBangTheoTen(TbNames.thuchivoucher, errd, "mathuchi = " & maThuChiPh, False, True, "", "")
        If Not IsNullOrEmpty(errd) Then
            errd = "Lỗi khi nạp dữ liệu " & TbNames.thuchivoucher & ": " & errd
            LuuVetNguoiDungDb(DB, DuLieuLV.Loi, "{" & MaKCB & "} " & errd, KeyLuuVet, 0, "")
            ErrorMessage(errd, "", True, True)
            Exit Sub
        End If
        ' ToDictionary throws on a repeated key, so idvoucher must be unique within both the
        ' stored table and the screen table.
        Dim qIdDataHT As Dictionary(Of Int32, DataRow) = tbVoucherData.AsEnumerable() _
            .ToDictionary(Function(q) CInt(q!idvoucher), Function(q) q)
        Dim qIdDataUI As Dictionary(Of Int32, DataRow) = _tbVoucher.AsEnumerable() _
            .ToDictionary(Function(q) CInt(q!idvoucher), Function(q) q)
        ' Splits the rows into three groups: stored rows absent on screen are deleted, screen rows
        ' absent in storage are inserted, and screen rows present in both update the stored copy.
        ' Example: stored ids {1, 2} and screen ids {2, 3} give delete 1, insert 3, update 2.
        Dim arHT As DataRow() = tbVoucherData.AsEnumerable().Where(
            Function(q) Not qIdDataUI.ContainsKey(q!idvoucher)).ToArray()
        Dim arUI As DataRow() = _tbVoucher.AsEnumerable().Where(
            Function(q) Not qIdDataHT.ContainsKey(q!idvoucher)).ToArray()
        Dim arUD As DataRow() = _tbVoucher.AsEnumerable().Where(
            Function(q) qIdDataHT.ContainsKey(q!idvoucher)).ToArray()
        ' The groups were materialized with ToArray, so marking rows for deletion here does not
        ' disturb a live query over the table.
        For Each r As DataRow In arHT
            r.Delete()
        Next
        For Each r As DataRow In arUI
            Dim r1 As DataRow = tbVoucherData.NewRow()
            CopyDataTo(r, r1, Nothing, Nothing)
            ' A new row gets the record's key when its mathuchi is empty or not positive, for
            ' example when the row was added before the record had a key.
            If String.IsNullOrEmpty(r1!mathuchi.ToString()) OrElse r1!mathuchi <= 0 Then
                r1!mathuchi = maThuChiPh
            End If
            tbVoucherData.Rows.Add(r1)
        Next
        For Each r As DataRow In arUD
            ' The stored row and the screen row are looked up by the same idvoucher, and the
            ' screen values are copied onto the stored row.
            Dim r1 As DataRow = qIdDataHT(r!idvoucher)
            Dim r2 As DataRow = qIdDataUI(r!idvoucher)
            CopyDataTo(r2, r1, Nothing, Nothing)
        Next
        ' Inserts, updates and deletions on tbVoucherData are written in one call, and any failure
        ' comes back through errd.
        DB.CNDatatable(tbVoucherData, TbNames.thuchivoucher, errd, True)
        If Not IsNullOrEmpty(errd) Then
            errd = "Lỗi khi lưu dữ liệu " & TbNames.thuchivoucher & ": " & errd
            LuuVetNguoiDungDb(DB, DuLieuLV.Loi, "{" & MaKCB & "} " & errd, KeyLuuVet, 0, "")
            ErrorMessage(errd, "", True, True)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Uses the same reconciliation as LuuVoucher but keyed on magiftcard. Here a load or save
    ''' failure only logs and shows the error, and control still reaches the balance recalculation
    ''' at the end.
    ''' </summary>
    Protected Overridable Sub LuuGiftCard(ByVal maThuChiPh As Int32, ByRef msg As String)
        Dim errd As String = ""
        ' The set joins the pelrimex in _arMaGiftCardBak with every card now on screen, so cards listed
        ' in the backup but no longer on the receipt still get their balance recalculated.
        Dim aiMaGiftCard As New HashSet(Of Int32)
        ' The backup list may be Nothing, and then only the cards now on screen are recalculated.
        If _arMaGiftCardBak IsNot Nothing Then
            For Each iMaGiftCard As Int32 In _arMaGiftCardBak
                aiMaGiftCard.Add(iMaGiftCard)
            Next
        End If
        For Each r As DataRow In _tbGiftCard.Rows
            If Not aiMaGiftCard.Contains(CInt(r!magiftcard)) Then
                aiMaGiftCard.Add(CInt(r!magiftcard))
            End If
        Next
        Dim tbGiftCardData As DataTable = DB.LayBangTheoTen(TbNames.thuchigiftcard, errd, _
                                                            "mathuchi = " & maThuChiPh, False, True, "", "")
        If Not IsNullOrEmpty(errd) Then
            errd = "Lỗi khi nạp dữ liệu " & TbNames.thuchigiftcard & ": " & errd
            LuuVetNguoiDungDb(DB, DuLieuLV.Loi, "{" & MaKCB & "} " & errd, KeyLuuVet, 0, "")
            ErrorMessage(errd, "", True, True)
        Else
            ' magiftcard must be unique in each table, otherwise ToDictionary throws.
            Dim qIdDataHT As Dictionary(Of Int32, DataRow) = tbGiftCardData.AsEnumerable() _
                .ToDictionary(Function(q) CInt(q!magiftcard), Function(q) q)
            Dim qIdDataUI As Dictionary(Of Int32, DataRow) = _tbGiftCard.AsEnumerable() _
                .ToDictionary(Function(q) CInt(q!magiftcard), Function(q) q)
            Dim arHT As DataRow() = tbGiftCardData.AsEnumerable().Where(
                Function(q) Not qIdDataUI.ContainsKey(q!magiftcard)).ToArray()
            Dim arUI As DataRow() = _tbGiftCard.AsEnumerable().Where(
                Function(q) Not qIdDataHT.ContainsKey(q!magiftcard)).ToArray()
            Dim arUD As DataRow() = _tbGiftCard.AsEnumerable().Where(
                Function(q) qIdDataHT.ContainsKey(q!magiftcard)).ToArray()
            For Each r As DataRow In arHT
                r.Delete()
            Next
            For Each r As DataRow In arUI
                Dim r1 As DataRow = tbGiftCardData.NewRow()
                CopyDataTo(r, r1, Nothing, Nothing)
                ' Inserted rows use the empty-or-non-positive test for mathuchi, while updated
                ' rows below are stamped only when mathuchi is DBNull.
                If String.IsNullOrEmpty(r1!mathuchi.ToString()) OrElse r1!mathuchi <= 0 Then
                    r1!mathuchi = maThuChiPh
                End If
                tbGiftCardData.Rows.Add(r1)
            Next
            For Each r As DataRow In arUD
                Dim r1 As DataRow = qIdDataHT(r!magiftcard)
                Dim r2 As DataRow = qIdDataUI(r!magiftcard)
                CopyDataTo(r2, r1, Nothing, Nothing)
                ' Updated rows whose mathuchi is still DBNull after copying are attached to the
                ' current record.
                If IsDBNull(r1!mathuchi) Then
                    r1!mathuchi = maThuChiPh
                End If
            Next
            DB.CNDatatable(tbGiftCardData, TbNames.thuchigiftcard, errd, True)
            If Not IsNullOrEmpty(errd) Then
                errd = "Lỗi khi lưu dữ liệu " & TbNames.thuchigiftcard & ": " & errd
                LuuVetNguoiDungDb(DB, DuLieuLV.Loi, "{" & MaKCB & "} " & errd, KeyLuuVet, 0, "")
                ErrorMessage(errd, "", True, True)
            End If
        End If
        ' The card codes are joined into one comma-separated string, e.g. {12, 40} becomes "12,
        ' 40", and passed as a single NVarChar parameter to the recalculation procedure.
        Dim arsMaGiftCard = (From iMaGiftCard In aiMaGiftCard _
                             Select CStr(iMaGiftCard)).ToArray
        Dim sMaGiftCard As String = StrJoin(arsMaGiftCard, ", ", "", "")
        DB.StoredExec(ProcNames.sptinhtiengiftcard, errd, "magiftcard", SqlDbType.NVarChar, sMaGiftCard)
        If Not IsNullOrEmpty(errd) Then
            errd = "Lỗi khi tính lại tiền trên Gift Card: " & errd
            LuuVetNguoiDungDb(DB, DuLieuLV.Loi, "{" & MaKCB & "} " & errd, KeyLuuVet, 0, "")
            ErrorMessage(errd, "", True, True)
            Exit Sub
        End If
    End Sub

    '       Hàm thử đọc sophieu
    ''' <param name="msg">
    ''' Nếu có lỗi hay cảnh báo trả về trong msg. 
    ''' </param>
    Private Function TryParseSoPhieu(ByVal sSoPhieu As String, _
                     Optional ByRef msg As String = "") As Boolean
        ' Normalization removes all spaces. A value of six characters or fewer becomes "T", then
        ' the two-digit current year, then the value left-padded with zeros to six digits, e.g.
        ' "12 3" becomes "T" + yy + "000123".
        txtSoPhieu.Text = sSoPhieu
        If Not IsNullOrEmpty(txtSoPhieu.Text) Then
            txtSoPhieu.Text = txtSoPhieu.Text.Trim().Replace(" ", "")
            If txtSoPhieu.Text.Length <= 6 Then
                txtSoPhieu.Text = "T" & Now(Nothing).ToString("yy") _
                                    & txtSoPhieu.Text.PadLeft(6, "0"c)
            End If
            txtSoPhieu.Refresh()
        End If
        ' If the normalized number matches the record already shown, nothing is reloaded, and the
        ' result is True only when msg is still empty.
        If txtSoPhieu.Text = SoPhieu Then
            Return IsNullOrEmpty(msg)
        End If

        Dim tbX As DataTable = Nothing

        ' The number is checked only among non-deleted records of type MaLoaiTc. When the box is
        ' empty tbX stays Nothing, and DoGetData gets a Nothing patient and Integer.MinValue as
        ' the record key.
        If Not IsNullOrEmpty(txtSoPhieu.Text) Then _
            tbX = DB.StoredToDatatable(ProcNames.spchkphieuthuchi, msg,
                                       "sophieu", SqlDbType.NVarChar, txtSoPhieu.Text,
                                       "maloaitc", SqlDbType.Int, IntVal(MaLoaiTc),
                                       "deleted", SqlDbType.Bit, False,
                                       "mathuchi", SqlDbType.Int, DBNull.Value)
        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi kiểm tra số phiếu: " & msg
            Return False
        End If

        If Not IsNullOrEmpty(txtSoPhieu.Text) AndAlso
            tbX.Rows.Count = 0 Then
            msg = "Không tìm thấy số phiếu trong CSDL."
            Return False
        End If

        ' _flgIgnore is raised only if it was False and is lowered afterwards only in that case,
        ' so a flag already set by a caller survives.
        Dim fi As Boolean = _flgIgnore
        If Not fi Then _flgIgnore = True
        ' PhongBan and ThuocDVKT are always requested, and KetQuaXN only in view mode. The
        ' patient-level data sets are requested only when no record was found or the record
        ' belongs to a patient other than MaKCB.
        DoGetData(If(tbX Is Nothing, Nothing, tbX.Rows(0)!makcb),
                  If(tbX Is Nothing, Integer.MinValue, tbX.Rows(0)!mathuchi),
              If(_viewMode = Views.XemPhieu, Datas.KetQuaXN, 0) _
              Or Datas.PhongBan _
            Or Datas.ThuocDVKT _
            Or If(tbX Is Nothing OrElse tbX.Rows(0)!makcb <> MaKCB, Datas.HSBA Or Datas.ChiTietDieuTri Or Datas.PhieuKham Or Datas.PhieuDieuTri Or Datas.ChiDinhDichVu, 0),
              True, msg)
        If Not fi Then _flgIgnore = False
        ' InitInterface runs before msg is checked, so the form is rebuilt even when DoGetData
        ' reported an error.
        InitInterface()
        If Not IsNullOrEmpty(msg) Then Return False
        txtSoPhieu.SelectAll()
        Return True
    End Function

    Private Function TryParseSoHoaDon(ByVal sSoHoaDon As String,
                                      Optional ByRef msg As String = "") As Boolean
        Dim tb As DataTable = Nothing

        ' Anything after the first "/" is dropped, e.g. "0001234/AB" becomes "0001234".
        If sSoHoaDon.Contains("/") Then
            sSoHoaDon = sSoHoaDon.Substring(0, sSoHoaDon.IndexOf("/")).Trim()
        End If
        txtSoHoaDon.Text = sSoHoaDon
        If txtSoHoaDon.Text = SoHoaDon Then
            Return IsNullOrEmpty(msg)
        End If

        If Not IsNullOrEmpty(txtSoHoaDon.Text) Then _
            tb = DB.StoredToDatatable(ProcNames.spchksohoadon, msg,
                                       "sohoadon", SqlDbType.NVarChar, txtSoHoaDon.Text,
                                       "maloaitc", SqlDbType.Int, IntVal(MaLoaiTc),
                                       "deleted", SqlDbType.Bit, False,
                                       "mathuchi", SqlDbType.Int, DBNull.Value)
        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi kiểm tra số hóa đơn: " & msg
            Return False
        End If

        ' The first lookup uses the text as typed. Only when it finds nothing are spaces removed,
        ' values of six characters or fewer left-padded with zeros to the length of
        ' sDinhDangSoHoaDonDef, and the lookup repeated.
        If tb Is Nothing OrElse tb.Rows.Count = 0 Then
            If Not IsNullOrEmpty(txtSoHoaDon.Text) Then
                txtSoHoaDon.Text = txtSoHoaDon.Text.Trim().Replace(" ", "")
                If txtSoHoaDon.Text.Length <= 6 Then
                    txtSoHoaDon.Text = txtSoHoaDon.Text.PadLeft(sDinhDangSoHoaDonDef.Length, "0"c)
                End If
                txtSoHoaDon.Refresh()
            End If
            ' Unlike the earlier match check, this one returns True without looking at msg.
            If txtSoHoaDon.Text = SoHoaDon Then
                Return True
            End If
            If Not IsNullOrEmpty(txtSoHoaDon.Text) Then _
                tb = DB.StoredToDatatable(ProcNames.spchksohoadon, msg,
                                       "sohoadon", SqlDbType.NVarChar, txtSoHoaDon.Text,
                                       "maloaitc", SqlDbType.Int, IntVal(MaLoaiTc),
                                       "deleted", SqlDbType.Bit, False,
                                       "mathuchi", SqlDbType.Int, DBNull.Value)
        End If

        If Not IsNullOrEmpty(txtSoHoaDon.Text) AndAlso
            tb.Rows.Count = 0 Then
            msg = "Không tìm thấy số hóa đơn trong CSDL."
            Return False
        End If

        Dim fi As Boolean = _flgIgnore
        If Not fi Then _flgIgnore = True
        ' Uses the same data-set selection and _flgIgnore handling as TryParseSoPhieu.
        DoGetData(If(tb Is Nothing, Nothing, tb.Rows(0)!makcb),
                  If(tb Is Nothing, Integer.MinValue, tb.Rows(0)!mathuchi),
              If(_viewMode = Views.XemPhieu, Datas.KetQuaXN, 0) _
              Or Datas.PhongBan _
            Or Datas.ThuocDVKT _
            Or If(tb Is Nothing OrElse tb.Rows(0)!makcb <> MaKCB, Datas.HSBA Or Datas.ChiTietDieuTri Or Datas.PhieuKham Or Datas.PhieuDieuTri Or Datas.ChiDinhDichVu, 0),
              True, msg)
        If Not fi Then _flgIgnore = False
        InitInterface()
        If Not IsNullOrEmpty(msg) Then Return False
        txtSoHoaDon.SelectAll()
        Return True
    End Function

    Private Sub AdjustPnlTimKiem()
        ' Layout is left untouched while _flgTuDong is set.
        If _flgTuDong Then Exit Sub

        ' Width thresholds: above 1100 the panel shows, above 1175 the search box shows in view
        ' mode, and above 1250 the label shows and the box widens from 90 to 105.
        pnlTimPhieu.Visible = (Me.Width > 1100)
        grsTimPhieu.Width = If(Me.Width > 1250, 105, 90)
        grsTimPhieu.Visible = (_viewMode = Views.XemPhieu AndAlso pnlTimPhieu.Visible AndAlso Me.Width > 1175)
        lblTimPhieu.Visible = (grsTimPhieu.Visible AndAlso Me.Width > 1250)
        ' Searching is enabled only while the search box is visible, and the property is set only
        ' when its state has to change.
        If Not grsTimPhieu.Visible AndAlso grsTimPhieu.EnabledSearching Then
            grsTimPhieu.EnabledSearching = False
        ElseIf grsTimPhieu.Visible AndAlso Not grsTimPhieu.EnabledSearching Then
            grsTimPhieu.EnabledSearching = True
        End If
        pnlTimPhieu.Refresh()
        fpnButons.Refresh()
    End Sub

    ''' <summary>
    ''' Opens a new advance record filled from an advance request. It throws for any MaLoaiTc other
    ''' than MaLoaiTCs.Ung and refuses while another record is being edited.
    ''' </summary>
    Private Function LapPhieuTuDeNghi(ByVal maDeNghiTamUng As Int32,
                                      Optional ByRef msg As String = "") As Boolean
        If MaLoaiTc <> MaLoaiTCs.Ung Then
            Throw New Exception("Method này chỉ có thể gọi khi cửa sổ có MaLoaiTC = MaLoaiTCs.Ung")
        End If
        msg = ""
        If Not IsViewMode Then
            ErrorMessage("Không thể tạo phiếu mới khi có phiếu " & DisplayedText(MaLoaiTc) & " đang ở trạng thái chỉnh sửa.", "", True, True)
            Return IsNullOrEmpty(msg)
        End If
        Dim tbKhoaSP As DataTable = DB.StoredToDatatable(ProcNames.spgetkhoaphongbn, msg,
                                                   "makcb", SqlDbType.NVarChar, MaKCB,
                                                   "hientai", SqlDbType.Bit, False)
        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi nạp danh sách khoa phòng của bệnh nhân: " & msg
            Return False
        End If
        ' Takes the patient's first department row that has a non-null makk, or Nothing if there
        ' is none.
        Dim rKhoaSP As DataRow = (From r As DataRow In tbKhoaSP
                                  Where r!makk IsNot DBNull.Value).FirstOrDefault()
        Dim tbValsDef As DataTable = DB.StoredToDatatable(ProcNames.spgetmacdinhthuchibn, msg,
                                                   "makcb", SqlDbType.NVarChar, MaKCB,
                                                   "maloaitc", SqlDbType.Int, MaLoaiTc,
                                                   "sauthanhtoan", SqlDbType.Bit, StInfo.DaThanhToan)
        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi nạp dữ liệu mặc định thu chi: " & msg
            Return False
        End If
        ' Rows(0) requires the defaults procedure to return at least one row.
        Dim rValsDef As DataRow = tbValsDef.Rows(0)
        Dim tbDeNghi As DataTable = DB.LayBangTheoTen(TbNames.denghitamung, msg, _
                                                      "madenghitamung = " & maDeNghiTamUng, False, True, "", "")
        If Not IsNullOrEmpty(msg) OrElse tbDeNghi Is Nothing Then
            msg = "Lỗi khi nạp dữ liệu đề nghị tạm ứng: " & IsNullOrEmpty(msg, "Dữ liệu Nothing.")
            Return False
        ElseIf tbDeNghi.Rows.Count = 0 Then
            msg = "Không tìm thấy phiếu đề nghị tạm ứng hoặc "
            Return False
        ElseIf Not IsNullOrEmpty(tbDeNghi.Rows(0)!mathuchi) Then
            msg = "Đã có phiếu tạm ứng được lập từ phiếu đề nghị tạm ứng đang chọn, xin vui lòng kiểm tra lại."
            Return False
        ElseIf MaKCB <> tbDeNghi.Rows(0)!makcb AndAlso Not NapBenhNhan(tbDeNghi.Rows(0)!makcb) Then
            Return IsNullOrEmpty(msg)
        End If
        _rDeNghiTamUng = tbDeNghi.Rows(0)
        If Not ThemPhieu(False, msg) Then Return IsNullOrEmpty(msg)

        ' Department and room fall back in order: the request's value, then the patient's
        ' department row, then the defaults row when that value is DBNull, then the first item in
        ' the list.
        txtKhoa.SelectedValue = _rDeNghiTamUng!makk
        If txtKhoa.SelectedRow Is Nothing Then _
            txtKhoa.SelectedValue = If(rKhoaSP Is Nothing, rValsDef!makk, IsDBNull(rKhoaSP!makk, rValsDef!makk))
        If txtKhoa.SelectedRow Is Nothing Then txtKhoa.SelectFirstValue()
        txtPhong.SelectedValue = _rDeNghiTamUng!maphong
        If txtPhong.SelectedRow Is Nothing Then _
            txtPhong.SelectedValue = If(rKhoaSP Is Nothing, rValsDef!maphong, IsDBNull(rKhoaSP!maphong, rValsDef!maphong))
        If txtPhong.SelectedRow Is Nothing Then txtPhong.SelectFirstValue()

        ' The advance amount is the requested sum, e.g. a request of 2,000,000 sets TienPhieu and
        ' the numeric text box to 2,000,000.
        TienPhieu = _rDeNghiTamUng!sotiendenghi
        SetTienBangSo(TienPhieu)
        txtTienBangSo.SelectAll()
        Return IsNullOrEmpty(msg)
    End Function

    ''' <summary>
    ''' Recreates the three columns dachonbn, dachonch and dachondc as DataRow-typed columns.
    ''' Removing any existing copy first clears old values and avoids a duplicate-name error on Add.
    ''' </summary>
    Private Sub TaoCotDanhDauTach(ByVal tb As DataTable)
        Dim dc As DataColumn = Nothing
        If tb.Columns.Contains("dachonbn") Then tb.Columns.Remove("dachonbn")
        dc = New DataColumn("dachonbn", GetType(DataRow))
        tb.Columns.Add(dc)
        If tb.Columns.Contains("dachonch") Then tb.Columns.Remove("dachonch")
        dc = New DataColumn("dachonch", GetType(DataRow))
        tb.Columns.Add(dc)
        If tb.Columns.Contains("dachondc") Then tb.Columns.Remove("dachondc")
        dc = New DataColumn("dachondc", GetType(DataRow))
        tb.Columns.Add(dc)
    End Sub

End Class

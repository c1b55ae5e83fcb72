' Checks the entry form for other receipts and payments before a save and keeps the header fields
' in step with the detail rows. Each check reports its failure as text in msg, jumps to
' Exit_Function at the first failure and returns True only when msg is still empty. Accepted
' values are written straight into the header row _rDortalorPhieu as they pass, so a later failure
' leaves earlier fields already written. The detail rows in SrcChiTiet feed the total in
' TienPhieu, the customer fields and the pharmacy-receipt checks, and MaLoaiTcKhac picks which of
' these rules apply.
Imports CommonComponents

Imports LrSystemCore

Imports LrHelperCore

Partial Public Class frmThuChiKhac
  Inherits Form

#Region "declare"

#End Region

#Region "validate"
  ''' <summary>
  ''' A number may be generated only when the book is omitted, because the book then comes from
  ''' txtQuyen. An explicit sohoadon is checked as given, and an empty one falls back to
  ''' txtSoHoaDon.
  ''' </summary>
  Private Function KiemTraSoHoaDon(Optional ByVal maquyentc As Integer = Integer.MinValue _
                                   , Optional ByVal sohoadon As String = Nothing _
                                   , Optional ByRef msg As String = "") As Boolean
    ' This is captured before the next line replaces the sentinel, which would otherwise hide
    ' whether the caller named a book.
    Dim sinhSoMoi As Boolean = (maquyentc = Integer.MinValue)
    If maquyentc = Integer.MinValue Then _
      maquyentc = CInt(txtQuyen.SelectedValue)
    If IsNullOrEmpty(sohoadon) Then sohoadon = txtSoHoaDon.Text
    If sinhSoMoi AndAlso IsNullOrEmpty(txtSoHoaDon.Text) Then
      ' The new number is generated for the book held on _rDortalorPhieu. Any error text in msg ends
      ' the check with failure.
      txtSoHoaDon.Text = ClsThanhToan.SinhSoHoaDon( _
                                      MaLoaiTCs.ThuChi _
                                      , MaLoaiTcKhac _
                                      , _rDortalorPhieu("maquyentc") _
                                      , iNguoiDungID_ _
                                      , _
                                      , msg)
      If Not IsNullOrEmpty(msg) Then GoTo Exit_Function
      sohoadon = txtSoHoaDon.Text
    End If
    ' The branch at the end handles both a load error and a table that came back as Nothing.
    Dim dmquyentc = DB.LayBangTheoTen(TbNames.dmquyentc _
                                      , msg _
                                      , _
                                      , False, True)
    If IsNullOrEmpty(msg) AndAlso dmquyentc IsNot Nothing Then
      ' A book must match both the id and the current type, so a book of another type is reported
      ' as missing.
      Dim fq = From q In dmquyentc _
               Where q.Field(Of Integer)("maquyentc") = maquyentc _
                     AndAlso q.Field(Of Integer)("maloaitckhac") = _
                             IntVal(MaLoaiTcKhac)
      Dim rquyen = fq.FirstOrDefault
      If rquyen Is Nothing Then
        msg = "Quyển " & DisplayedText(MaLoaiTcKhac) & " không tồn tại hoặc đã bị xóa."
        GoTo Exit_Function
      End If
      Dim iSH As Integer = -1
      ' The number must parse as a whole number inside the book's range. With somin 1 and somax
      ' 50, "07" passes as 7, while "51" and "abc" fail.
      If Not Integer.TryParse(sohoadon, iSH) OrElse iSH < rquyen("somin") _
        OrElse iSH > rquyen("somax") Then
        msg = "Số hóa đơn trên quyển " & DisplayedText(MaLoaiTcKhac) _
              & " [" & rquyen("tenquyen").ToString _
              & "] phải là số nguyên có giá trị nằm trong khoảng [" _
              & rquyen("somin").ToString & "; " _
              & rquyen("somax").ToString & "]."
        FocusAndSelectAll(txtSoHoaDon)
      Else
      End If
    Else
      ' The second argument supplies the text when msg is empty, so a Nothing table without an
      ' error still gets a reason.
      msg = "Lỗi khi nạp danh mục quyển thu chi: " & IsNullOrEmpty(msg, "Dữ liệu Nothing.")
    End If
Exit_Function:
    Return IsNullOrEmpty(msg)
  End Function

  ''' <summary>
  ''' Normalises a typed voucher number into txtSoPhieu, finds it through a stored procedure and
  ''' loads that voucher. Spaces are removed, and a result of 6 characters or fewer gets the default
  ''' prefix and the two-digit current year and is padded to 6 digits. For example, "12 3" becomes
  ''' DauPhieuMacDinh, then the year, then "000123".
  ''' </summary>
  Private Function TryParseSoPhieu(ByVal soPhieu As String _
                                   , Optional ByRef msg As String = "") As Boolean
    txtSoPhieu.Text = soPhieu
    If Not IsNullOrEmpty(txtSoPhieu.Text) Then
      txtSoPhieu.Text = txtSoPhieu.Text.Trim.Replace(" ", "")
      If txtSoPhieu.Text.Length <= 6 Then
        txtSoPhieu.Text = DauPhieuMacDinh _
          & Now.ToString("yy") & txtSoPhieu.Text.PadLeft(6, "0"c)
      End If
      txtSoPhieu.Refresh()
    End If
    ' A number equal to the voucher already shown is not looked up or reloaded again.
    If txtSoPhieu.Text = SoPhieu Then
      GoTo Exit_Function
    End If
    Dim dtb As DataTable = Nothing
    '' kiem tra so phieu nhap
    If Not IsNullOrEmpty(txtSoPhieu.Text) Then
      ' The lookup is limited to this type and to rows that are not deleted, passing a null
      ' mathuchi.
      dtb = DB.StoredToDatatable(
        ProcNames.spchkphieuthuchikhac _
        , msg _
        , "sophieu" _
        , SqlDbType.NVarChar _
        , txtSoPhieu.Text _
        , "maloaitckhac" _
        , SqlDbType.Int _
        , IntVal(MaLoaiTcKhac) _
        , "deleted" _
        , SqlDbType.Bit _
        , False _
        , "mathuchi" _
        , SqlDbType.Int _
        , DBNull.Value _
            )
    End If
    ' An empty number skips the lookup and reaches the Else branch with dtb Nothing, so DoGetData
    ' gets Integer.MinValue as the id. When several rows match, the first one is loaded.
    If Not IsNullOrEmpty(msg) Then
      msg = "Lỗi khi kiểm tra số phiếu: " & msg
    ElseIf Not IsNullOrEmpty(txtSoPhieu.Text) AndAlso dtb.Rows.Count = 0 Then
      msg = "Không tìm thấy số phiếu trong CSDL."
    Else
      ' _flgIgnore is raised for the load and lowered only if this call raised it, so a flag set
      ' by an outer caller stays set. It is restored before msg is checked.
      Dim evLastCheck = _flgIgnore
      If Not evLastCheck Then _flgIgnore = True
      DoGetData( _
                CInt(If(dtb Is Nothing, _
                        Integer.MinValue, _
                        dtb.Rows(0)("mathuchi"))) _
                , Datas.DortalorPhieuVaChiTiet _
                , True _
                , msg)
      If Not evLastCheck Then _flgIgnore = False
      ' The interface is refreshed even when the load reported an error.
      InitInterface()
      If Not IsNullOrEmpty(msg) Then GoTo Exit_Function
      ' tìm phiếu vừa thực hiện
      txtSoPhieu.SelectAll()
      ' The search-end handler is called directly, as if a search had just finished, so the loaded
      ' voucher is shown.
      grsTimPhieu_SearchingEnd(grsTimPhieu, New EventArgs)
    End If
Exit_Function:
    Return IsNullOrEmpty(msg)
  End Function

  ''' <summary>
  ''' Checks run in a fixed order: date, customer, book, pharmacy sales, reason and amount.
  ''' Declining the future-date prompt leaves msg empty.
  ''' </summary>
  Private Function ValidateData(Optional ByRef msg As String = "") As Boolean
    Dim cancel As Boolean
    Dim lastCheck As Integer
    Dim t_tiendm As Decimal
    ' The current time is read once, so the comparison and the prompt show the same value.
    Dim checkdate As Date = Now

    Dim ngaylap As Date = uctNgayLap.Value

    ' Date.MinValue is how the date picker reports an empty value.
    If ngaylap = Date.MinValue Then
      msg = "Ngày lập phiếu không được phép để trống."
      uctNgayLap.Focus()
      GoTo Exit_Function
    End If
    ngaylap = GetAppDateTime(ngaylap)
    ' A date later than now is allowed only after the user confirms it.
    If ngaylap > checkdate Then
      If MsgBox("Ngày lập phiếu [" & ngaylap.ToString("dd/MM/yyyy HH:mm") _
                & "] lớn hơn ngày giờ hiện tại [" _
                & checkdate.ToString("dd/MM/yyyy HH:mm") _
                & "]." & vbCrLf & "Bạn có chắc chắn muốn lưu phiếu?" _
                , "" _
                , MessageBoxButtons.YesNo _
                , MessageBoxIcon.Question _
                , MessageBoxDefaultButton.Button1 _
                , Nothing _
                , 0 _
             ) <> DialogResult.Yes Then
        cancel = True
        uctNgayLap.Focus()
        GoTo Exit_Function
      End If
    End If

    ' The date and the after-hours flag are stored before any later check can fail.
    _rDortalorPhieu("ngay") = ngaylap
    _rDortalorPhieu("ngoaigio") = chkNgoaiGio.Checked

    If IsNullOrEmpty(txtKhachHang.Text) Then
      msg = "Tên khách hàng không được phép để trống."
      FocusAndSelectAll(txtKhachHang)
      GoTo Exit_Function
    End If

    ' When the book picker is hidden, the book on the row is left unchanged.
    If txtQuyen.Visible Then
      lastCheck = CInt(IsNullOrEmpty(txtQuyen.SelectedValue, Integer.MinValue))
      If lastCheck = Integer.MinValue Then
        msg = "Bạn chưa chọn quyển thu chi."
        FocusAndSelectAll(txtQuyen)
        GoTo Exit_Function
      Else
        _rDortalorPhieu("maquyentc") = lastCheck
      End If
    End If
    '' bắt lỗi ngày lập phiếu bán lẻ > ngày lập phiếu thu nha thuoc
    If MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc Then
      ' Every detail row that is not deleted counts here, whether or not it is ticked.
      Dim rBL = If(SrcChiTiet Is Nothing, Nothing,
                   (From r In SrcChiTiet
                    Where msNotContains(r.RowState, DataRowState.Deleted)).ToArray)
      If rBL Is Nothing OrElse rBL.Count = 0 Then
        dtgChiTiet.Focus()
        msg = "Không có phiếu bán lẻ nào được chọn để thu tiền."
        GoTo Exit_Function
      End If
      ' Any sale dated later than the receipt fails the check. A receipt at 10:00 with a sale at
      ' 10:05 lists that sale as number:time (amount), one per line.
      Dim rLonHon = (From r In rBL
                    Where r("ngaybl") > ngaylap).ToArray
      If rLonHon.Count > 0 Then
        msg = "Ngày lập phiếu [" & ngaylap.ToString("dd/MM/yyyy HH:mm") _
              & "] không được phép nhỏ hơn ngày lập phiếu bán lẻ:"
        msg &= StrJoin(
                              (From r In rLonHon.ToList _
                               Select DbnullRead(r("sophieubanle")) _
                                      & ":" _
                                      & ShortDateTime(r("ngaybl"), "HH:mm") _
                                      & " (" & NumberWrite(r("sotien")) _
                                      & " đồng)").ToArray _
                              , "" _
                              , vbCrLf & "  - " _
                              , "")
        GoTo Exit_Function
      End If
      ' thiết lập bán lẻ người đó thu mới đc thu tiền
      If bAiBanLeNguoiDoThu Then
        ' Deleted detail rows are ignored. Any remaining detail row of type ThuBanLe blocks the save
        ' while the setting is on.
        rBL = If(SrcChiTiet Is Nothing, Nothing,
                 (From r In SrcChiTiet
                  Where msNotContains(r.RowState, DataRowState.Deleted) _
                        AndAlso r("maloaitckhac") = MaLoaiTcKhacs.ThuBanLe).ToArray)
        If rBL.Count > 0 Then
          msg = "Thiết lập [" & GetMemberName(Of Boolean)(Function() bAiBanLeNguoiDoThu) _
                & "] không cho phép bạn lập / sửa / xóa phiếu thu trên phiếu bán lẻ do người khác lập."
          msg &= StrJoin((From r In rBL.ToList _
                               Select DbnullRead(r("sotien")) _
                                      & " đồng").ToArray _
                         , "" _
                         , vbCrLf & "  - " _
                         , "")
          GoTo Exit_Function
        End If
      End If
    End If

    ' The reason is required on every type and is stored from the picker's selected value.
    lastCheck = CInt(IsNullOrEmpty(txtLyDoTK.SelectedValue, Integer.MinValue))
    If lastCheck = Integer.MinValue Then
      msg = "Lý do thống kê không được phép để trống."
      FocusAndSelectAll(txtLyDoTK)
      GoTo Exit_Function
    Else
      _rDortalorPhieu("malydotckhac") = txtLyDoTK.SelectedValue
    End If

    _rDortalorPhieu("ghichu") = rtbGhiChu.Text

    ' A pending edit in the advance field is pushed through its Validating handler first, because
    ' focus has not left it and the amount below depends on it.
    If txtTamThuTruoc.Visible AndAlso txtTamThuTruoc.ContainsFocus _
      AndAlso txtTamThuTruoc.Modified Then
      txtTamThuTruoc_Validating(Nothing, Nothing)
    End If

    t_tiendm = 0
    ' tinh lai tong tien
    If Not txtTienBangSo.ReadOnly Then
      If Not (Decimal.TryParse(txtTienBangSo.Text, t_tiendm) _
        AndAlso t_tiendm >= 0) Then
        msg = "Số tiền trên phiếu phải là số >= 0"
        FocusAndSelectAll(txtTienBangSo)
        GoTo Exit_Function
      End If
      TienPhieu = t_tiendm
    End If

Exit_Function:
    Return IsNullOrEmpty(msg)
  End Function

#End Region

#Region "detail"
  ''' <summary>
  ''' A null row returns False without a message. For the two maternity-package types, the row must
  ''' be a content row of grgChiTietGoi and its package must not be finished or stopped. Other types
  ''' only need a content row of grgChiTiet.
  ''' </summary>
  Private Function ChkCoTheThaoTac(ByVal row As DataRow _
                                   , ByRef msg As String _
                                  ) As Boolean
    If row Is Nothing Then Return False
    Select Case MaLoaiTcKhac
      Case MaLoaiTcKhacs.PhuChiGoiThaiSan _
        , MaLoaiTcKhacs.ThuDatCocGoiThaiSan
        If Not grgChiTietGoi.IsContentRow(row) Then
          msg = "Bạn không thể chọn dòng nhóm."
        Else
          Dim lTrangThai = _
            CInt(IsNullOrEmpty(row("trangthai"), 0))
          If lTrangThai = TrangThaiGoiThaiSan.RatKet Then
            msg = "Gói thai sản đã được hoàn thành."
          ElseIf lTrangThai = TrangThaiGoiThaiSan.Ngung Then
            msg = "Gói thai sản đã dừng."
          Else
            Return True
          End If
        End If
      Case Else
        If Not grgChiTiet.IsContentRow(row) Then
          msg = "Bạn không thể chọn dòng nhóm."
        Else
        End If
    End Select
    Return IsNullOrEmpty(msg)
  End Function
  ''' <summary>
  ''' Used when the caller only needs the yes or no answer.
  ''' </summary>
  Private Function ChkCoTheThaoTac(ByVal row As DataRow) As Boolean
    Return ChkCoTheThaoTac(row, Nothing)
  End Function

  ''' <summary>
  ''' Types outside the list leave TienPhieu at 0, and that 0 is still shown. For a pharmacy
  ''' receipt, the advance already taken is subtracted and the result is floored at 0. Ticked sales
  ''' of 300000 and 200000 with an advance of 600000 give max(0, -100000) = 0.
  ''' </summary>
  Private Sub UpdateTongTien()
    TienPhieu = 0
    Dim tiensum As Decimal
    Select Case MaLoaiTcKhac
      Case MaLoaiTcKhacs.PhuChiMuaThuoc _
        , MaLoaiTcKhacs.PhuChiNguoiBenh _
        , MaLoaiTcKhacs.PhuChiGoiThaiSan _
        , MaLoaiTcKhacs.ThuDatCocGoiThaiSan _
        , MaLoaiTcKhacs.ThuNhaThuoc
        ' Deleted rows are skipped, and a null sotien counts as 0. A pharmacy receipt counts only
        ' its ticked sales, the ones LuuPhieu saves.
        tiensum = If(SrcChiTiet Is Nothing, 0D, (From r In SrcChiTiet
                                                Where r.RowState <> DataRowState.Deleted _
                                                      AndAlso (MaLoaiTcKhac <> MaLoaiTcKhacs.ThuNhaThuoc OrElse CBool(DbnullRead_(r("chon"), False)))).Sum(Function(r) _
                                                                                                DbnullRead_(r("sotien"), 0D)))
        If MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc Then
          TienPhieu = Math.Max(0D, tiensum - _tienTamThu)
        Else
          TienPhieu = tiensum
        End If
    End Select
    SetTienBangSo(TienPhieu)
  End Sub

  ''' <summary>
  ''' Fills the customer, address and birth date from the detail rows that are not deleted. Address
  ''' and birth date are filled only when exactly one row remains and are cleared otherwise.
  ''' </summary>
  Private Sub UpdateDortalorPhieu()
    ' cập nhật tên bệnh nhân
    If SrcChiTiet Is Nothing Then
    Else
      Dim rChiTiet() As DataRow = {}
      Select Case MaLoaiTcKhac
        Case MaLoaiTcKhacs.PhuChiMuaThuoc _
          , MaLoaiTcKhacs.PhuChiNguoiBenh
          rChiTiet = (From r In SrcChiTiet
                Where r.RowState <> DataRowState.Deleted).ToArray
          Dim tens As String = ""
          ' Names come from at most the first 50 rows, deduplicated and joined by " / ". With 51
          ' rows, the 51st is dropped and " / ..." is appended.
          If rChiTiet.Count > 50 Then
            rChiTiet = (rChiTiet.Take(50).ToArray)
            tens = Join((From r In rChiTiet.AsEnumerable
                          Select DbnullRead(r("hoten"))).Distinct.ToArray _
                        , " / ")
            tens &= " / ..."
          Else
            tens = Join((From r In rChiTiet.AsEnumerable
                          Select DbnullRead(r("hoten"))).Distinct.ToArray _
                        , " / ")
          End If
          txtKhachHang.Text = tens
        Case MaLoaiTcKhacs.PhuChiGoiThaiSan _
          , MaLoaiTcKhacs.ThuDatCocGoiThaiSan
          rChiTiet = (From r In SrcChiTiet
                Where r.RowState <> DataRowState.Deleted).ToArray
          If rChiTiet.Count = 1 Then
            txtKhachHang.Text = rChiTiet(0)("hoten").ToString
          Else
            txtKhachHang.Text = ""
          End If
      End Select
      ' cập nhật địa chỉ, ngày sinh
      Select Case MaLoaiTcKhac
        Case MaLoaiTcKhacs.PhuChiMuaThuoc _
          , MaLoaiTcKhacs.PhuChiNguoiBenh _
          , MaLoaiTcKhacs.PhuChiGoiThaiSan _
          , MaLoaiTcKhacs.ThuDatCocGoiThaiSan
          If rChiTiet.Count = 1 Then
            txtDiaChi.Text = rChiTiet(0)("diachi").ToString
          Else
            txtDiaChi.Text = ""
          End If
      End Select
      Select Case MaLoaiTcKhac
        Case MaLoaiTcKhacs.PhuChiGoiThaiSan _
          , MaLoaiTcKhacs.ThuDatCocGoiThaiSan
          If rChiTiet.Count = 1 Then
            ' A null birth date becomes Nothing, and CDate turns that into Date.MinValue, the same
            ' value used to clear the field.
            dtpNgaySinh.Value = CDate(IsDBNull(rChiTiet(0)("ngaysinh"), Nothing))
          Else
            dtpNgaySinh.Value = Date.MinValue
          End If
      End Select
    End If
  End Sub
  Private Sub UpdateChkState()
    expCheck.UpdateCheckState(dtgChiTiet)
  End Sub

#End Region

End Class

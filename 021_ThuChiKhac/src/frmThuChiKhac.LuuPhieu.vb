' Saves the voucher being added or edited on this form and returns True only when no message and
' no cancel were set. It first re-checks elapsed time and user, reloads and validates the detail
' rows, and for some MaLoaiTcKhac types compares the ticked rows with the reloaded data. It then
' groups the ticked rows into one or more vouchers and gives each group a fresh copy of the
' original header, with codes, voucher and invoice numbers. Each header is saved, then its detail
' rows, then post-save procedures and an audit entry. Every error jumps to END_FUNC, which in add
' mode deletes each header already saved in this call.
Imports ThuChiKhac.frmThuChiKhac.CfgKeys
Imports LrDllSupport.ModSinhMa
Imports LrPhieuKham.ModPhieuKham
Imports LrPhieuKham.ClsPhieuKham
Imports LrThietLap
Imports LrSystem
Imports LrHelperCore
Imports CommonComponents
Imports PrirenorFuncs = LrSystemCore.ModPrirenorSys
Imports EnumUlt = LrSystemCore.ModEnumUlt
Imports ConnectData = LrSystemCore.ConnectData
Imports DuLieuLV = LrSystemCore.DuLieuLV
Imports QuavoVia = LrHelperCore.ModQuavoVia
Imports SystemCore = LrSystemCore.ModSystem
Imports ConnectData2 = LrSystemCore.ModConnectData
Imports LrSystemCore
Imports Enums

Partial Public Class frmThuChiKhac
    Inherits System.Windows.Forms.Form

#Region "Save data"

#Region "Check data to save"

#Region "LuuPhieu"
    ''' <summary>
    ''' Lưu phiếu chi tiết. Nếu phiếu đang thêm mới thì insert vào CSDL, sửa thì cập nhật CSDL.
    ''' <para>Ghi chú: Đối với phiếu thêm mới thì khi lưu phiếu hiện tại thành công mới lưu các chi tiết của phiếu.</para>
    ''' </summary>
    ''' <param name="msg">Thông báo lỗi nếu xảy ra</param>
    ''' <returns>Trả về True nếu thành công, False nếu thất bại</returns>
    Private Function LuuPhieu(Optional ByRef msg As String = "", Optional ByRef cancel As Boolean = False) As Boolean
        ' The add/edit mode is read once here and used for the whole call, including the rollback
        ' decision at END_FUNC.
        Dim them As Boolean = AccessFlag = AccessFlags.AddNew
        Dim lstMaThuChi As New List(Of Integer)()
        ' Collects every header row written to the database in this call, so the failure path can
        ' delete each one again in add mode.
        Dim lstrDortalorPhieu As New List(Of DataRow)
        msg = "" ' Khởi tạo cờ

        ' _timeBeginAct and _manvBeginAct are set when Add/Edit was pressed, so the checks below
        ' need them to be current for this action.
        Dim tgEndAct As DateTime = Date.Now, actDuration As TimeSpan = tgEndAct - _timeBeginAct

        ' Phòng trường hợp nhân viên A nhập liệu nhưng không lưu mà để chờ, nhân viên B lưu thành công cuống phiếu này thì sẽ ghi đè lên dữ liệu mà nhân viên A đã nhập
        If actDuration.TotalMinutes > 10 Then
            msg = "Thời gian từ lúc bấm Thêm / Sửa tới thời điểm bấm Lưu đã vượt quá thời gian cho phép (10 phút)." & vbNewLine &
                  "Xin vui lòng hủy bỏ tác vụ đang thực hiện rồi làm lại."
            GoTo END_FUNC
        End If
        ' The save must be made by the same user who started the action; otherwise nothing is
        ' written and the message asks the user to cancel and redo.
        If _manvBeginAct <> ModSystem.iNguoiDungID_ Then
            msg = "Nhân viên bấm nút Thêm / Sửa và nhân viên bấm nút Lưu khác nhau." & vbNewLine &
                  "Xin vui lòng hủy bỏ tác vụ đang thực hiện rồi làm lại."
            GoTo END_FUNC
        End If

        KiemTraTrangThaiLuuPhieu(msg)

        ' Takes a copy of the detail table as it was before the reload below replaces it.
        Dim backupTb As DataTable = _tbChiTiet?.Copy()

        ' Reload failure is treated as a cancel rather than an error, so the caller gets False
        ' with cancel set and possibly an empty message.
        If ReLoad(Datas.ChiTietPhieu, False) = False Then
            cancel = True
            GoTo END_FUNC
        End If

        If ValidateData(msg) = False Then GoTo END_FUNC

        Dim lstDr() As DataRow = Nothing
        Select Case MaLoaiTcKhac
            Case MaLoaiTcKhacs.ThuNhaThuoc, MaLoaiTcKhacs.ChiNhaThuoc
                ' Only rows whose "chon" cell is ticked take part; for ChiNhaThuoc an empty
                ' selection is allowed and continues with an empty list.
                lstDr = SrcChiTiet.AsEnumerable().Where(Function(dr) dr("chon")).ToArray()

                If lstDr.Count = 0 AndAlso MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc Then
                    msg = "Không có phiếu bán lẻ nào được chọn để thu."
                    GoTo END_FUNC
                End If

                For Each dr As DataRow In lstDr
                    Dim sophieu = dr("sophieu").ToString()
                    Dim drFound As DataRow = Nothing
                    If MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc Then
                        ' A reloaded row matches when its "loai" text, split on backslashes, ends
                        ' with this sophieu and starts with the ThuNhaThuoc description (compared
                        ' without case). For example, "<description>\BL0001" matches slip BL0001.
                        drFound = _tbChiTiet.AsEnumerable().
                            Where(
                                Function(row) row("loai").ToString.Split("\").Last() = sophieu AndAlso
                                              String.Compare(row("loai").ToString().Split("\").First(),
                                                             MaLoaiTcKhacs.ThuNhaThuoc.GetDescription(), True) = 0).
                            FirstOrDefault()
                        If drFound Is Nothing Then
                            msg = String.Concat("Phiếu bán lẻ [", dr("sophieu").ToString(), "] ",
                                                "không tồn tại hoặc đã bị xóa, xin vui lòng kiểm tra lại.")
                            ' Stops at the first missing slip, so only one problem is reported per
                            ' save attempt.
                            Exit For
                        End If
                        ' Object.Equals on boxed values also compares their types, so the same
                        ' amount held as different numeric types counts as changed.
                        If Not drFound("sotien").Equals(dr("sotien")) Then
                            msg = String.Concat("Số tiền trên phiếu bán lẻ [", dr("sophieu").ToString(), "] ",
                                                "đã thay đổi từ ", FormatNumber(dr("sotien"), iDinhDangTienThu),
                                                " thành ", FormatNumber(drFound("sotien"), iDinhDangTienThu),
                                                ", xin vui lòng kiểm tra lại.")
                            Exit For
                        End If
                    Else
                        ' Same lookup as above, but the first part of "loai" must differ from the
                        ' ThuNhaThuoc description, which picks the returned slips instead.
                        drFound = _tbChiTiet.AsEnumerable().
                            Where(
                                Function(row) row("loai").ToString.Split("\").Last() = sophieu AndAlso
                                              String.Compare(row("loai").ToString().Split("\").First(),
                                                             MaLoaiTcKhacs.ThuNhaThuoc.GetDescription(), True) <> 0).
                            FirstOrDefault()
                        If drFound Is Nothing Then
                            msg = String.Concat("Phiếu trả lại [", dr("sophieu").ToString(), "] ",
                                                "không tồn tại hoặc đã bị xóa, xin vui lòng kiểm tra lại.")
                            Exit For
                        End If
                        If Not drFound("sotien").Equals(dr("sotien")) Then
                            msg = String.Concat("Số tiền trên phiếu trả lại [", dr("sophieu").ToString(), "] ",
                                                "đã thay đổi từ ", FormatNumber(dr("sotien"), iDinhDangTienThu),
                                                " thành ", FormatNumber(drFound("sotien"), iDinhDangTienThu),
                                                ", xin vui lòng kiểm tra lại.")
                            Exit For
                        End If
                    End If
                Next

                ' On any mismatch the grid is rebound to the freshly reloaded table and the rows
                ' the user had ticked are ticked again (matched by "loai"), so the user sees
                ' current amounts without losing the selection.
                If Not msg.IsNullOrEmpty() Then
                    Dim dt = lstDr.CopyToDataTable()
                    SrcChiTiet = _tbChiTiet
                    For Each dr As DataRow In dt.Rows
                        Dim drFound = SrcChiTiet.AsEnumerable().
                            Where(Function(row) row("loai").ToString = dr("loai").ToString()).
                            FirstOrDefault()
                        If drFound IsNot Nothing Then
                            drFound("chon") = True
                        End If
                    Next
                    expCheck.UpdateCheckState(dtcChon)
                    UpdateTongTien()
                    GoTo END_FUNC
                End If

            Case MaLoaiTcKhacs.ChiGoiThuThuat, MaLoaiTcKhacs.ChiGoiThaiSan
                ' Package vouchers need at least one ticked package, unlike ChiNhaThuoc.
                lstDr = SrcChiTiet.AsEnumerable().Where(Function(dr) dr("chon")).ToArray()

                If lstDr.Count = 0 Then
                    msg = "Không có gói nào được chọn để thu."
                    GoTo END_FUNC
                End If

        End Select

        ' Each key is one group of detail rows that becomes one voucher; the value is the
        ' auto-split setting row for that group, or Nothing when no setting applies.
        Dim dic As New Dictionary(Of List(Of DataRow), DataRow)
        Dim lst As List(Of DataRow) = Nothing
        Select Case MaLoaiTcKhac
            Case MaLoaiTcKhacs.ThuNhaThuoc
                ' The "dachonthu" column is dropped and re-added on every save, so flags from an
                ' earlier attempt never carry over.
                If SrcChiTiet.Columns.Contains("dachonthu") Then
                    SrcChiTiet.Columns.Remove("dachonthu")
                End If
                Dim dataColumn As DataColumn = New System.Data.DataColumn("dachonthu", GetType(Boolean))
                dataColumn.DefaultValue = False
                SrcChiTiet.Columns.Add(dataColumn)

                ' Auto split by VAT rate runs only for a new voucher with the split box ticked and
                ' at least one split setting row.
                If them AndAlso chkTdTachPhieu.Checked AndAlso _tbTlTuDongTach IsNot Nothing AndAlso _tbTlTuDongTach.Rows.Count > 0 Then
                    For Each dr As DataRow In _tbTlTuDongTach.Rows
                        ' The setting's rate list has spaces removed and is split on ';', so "5;
                        ' 10" becomes {"5","10"}.
                        Dim lstPtThue = dr.Item("lstptthuetxt").ToString.Replace(" ", "").Split(New Char() {";"c})
                        ' A row's rate is its "ptthue" value, with the tlTiepDon text used when
                        ' that value is Nothing.
                        lst = lstDr.
                            Where(Function(row) lstPtThue.Contains(
                                  If(row("ptthue"),
                                     Me.tlTiepDon.Code_LstPtThueTxt)
                                 )
                            ).ToList()
                        If lst.Count > 0 Then
                            ' Rows claimed by a setting are flagged so the remainder query below
                            ' leaves them out of the default group.
                            lst.ForEach(Sub(row) row("dachonthu") = True)
                            dic.Add(lst, dr)
                        End If
                    Next
                End If

                ' Ticked rows not claimed by any setting form one more group with no setting. For
                ' example, with one setting "5;10" and ticked rows at 5, 10 and 8, the groups are
                ' {5,10} and {8}.
                lst = lstDr.Where(Function(row) Not row("dachonthu")).ToList()
                If lst.Count > 0 Then
                    dic.Add(lst, Nothing)
                End If

            Case MaLoaiTcKhacs.ChiNhaThuoc, MaLoaiTcKhacs.ChiGoiThuThuat, MaLoaiTcKhacs.ChiGoiThaiSan
                lst = lstDr.ToList()
                dic.Add(lst, Nothing)

            Case Else
                ' Other types have no ticked detail rows, so a single placeholder row from an
                ' empty table makes the loop below run exactly once.
                Dim tmp As DataTable = New DataTable()
                Dim dr As DataRow = tmp.NewRow()
                Dim lstMoi As List(Of DataRow) = {dr}.ToList()
                dic.Add(lstMoi, Nothing)
        End Select

        ' Computed once from the original header, before any group replaces _rDortalorPhieu, so
        ' every group sees the same answer.
        Dim thaySoHoaDon As Boolean = txtSoHoaDon.Text <> _rDortalorPhieu("sohoadon").ToString
        ' Each group starts from a fresh copy of the original header, so codes and numbers set for
        ' one voucher never leak into the next. After the loop, _rDortalorPhieu refers to the last
        ' voucher saved.
        Dim backupRowDortalorPhieu As DataTable = _rDortalorPhieu.Table.Copy()
        ' Ensures the typed invoice number is given to at most one voucher.
        Dim addSoHoaDon As Boolean = False
        For Each drCps As List(Of DataRow) In dic.Keys
            Dim tmp = backupRowDortalorPhieu.Copy()
            ' DataTable.Copy keeps row states, so in add mode each group's header row is still a
            ' new row and is inserted, not updated.
            _rDortalorPhieu = tmp.Rows(0)

            Dim drTlToUse = dic(drCps)

            ' makcb is copied only when the group has exactly one detail row, the header has none,
            ' and the detail table has that column; the placeholder table has no such column, so
            ' it is skipped.
            If drCps.Count = 1 AndAlso
               IsNullOrEmpty(_rDortalorPhieu("makcb")) AndAlso
               drCps(0).Table.Columns.Contains("makcb") Then
                Dim makcb() = drCps.Select(Function(dr) dr("makcb").ToString()).ToArray()
                If makcb.Count = 1 AndAlso Not makcb(0).IsNullOrEmpty Then
                    _rDortalorPhieu("makcb") = makcb(0)
                End If
            End If

            If them Then
                ' Sinh mã thuchi nếu chưa tồn tại
                If IsDBNull(_rDortalorPhieu("mathuchi")) Then
                    ' fSinhMa reports failure through msg rather than by its return value, so msg
                    ' is checked before the code is used.
                    Dim mathuchi As String = fSinhMa(TbNames.thuchikhac, "mathuchi", "", "", "", False, False, msg)
                    If Not msg.IsNullOrEmpty() Then
                        msg = "Lỗi khi sinh mathuchi: " & msg
                        GoTo END_FUNC
                    Else
                        _rDortalorPhieu("mathuchi") = mathuchi
                    End If
                End If

                ' Kiểm tra số phiếu
                If IsDBNull(_rDortalorPhieu("sophieu")) Then
                    ' Tạo số phiếu
                    Dim nam As String = CDate(_rDortalorPhieu("ngay")).ToString("yy")
                    ' The voucher number is the default prefix followed by the two-digit year of
                    ' "ngay", padded with the "000000" pattern. Numbering is counted only among
                    ' rows of that same year, because SQL Server style 112 gives yyyymmdd and
                    ' characters 3–4 are the year.
                    _rDortalorPhieu("sophieu") =
                        fSinhMa(TbNames.thuchikhac, "sophieu",
                                DauPhieuMacDinh & nam, "SUBSTRING(CONVERT(NVARCHAR, ngay, 112), 3, 2) = " & nam,
                                "000000", False, False,
                                msg)
                    If Not msg.IsNullOrEmpty Then
                        msg = IsNullOrEmpty(msg, "Không sinh được số phiếu.", "Lỗi khi sinh số phiếu: " & msg)
                        GoTo END_FUNC
                    End If
                End If

                _rDortalorPhieu("maloaitckhac") = EnumUlt.IntVal(MaLoaiTcKhac)
                _rDortalorPhieu("manv") = ModSystem.iNguoiDungID_
                ' When _flgTuDong is set, "ailam" also records that the software created the
                ' voucher automatically.
                _rDortalorPhieu("ailam") = ModHieuHel.AiLam() & If(_flgTuDong, vbNewLine & "(Được sinh tự động bởi phần mềm)", "")

                ' "ct" is filled only when the column exists; it holds year and month of "ngay" as
                ' yyMM, and each detail row later copies it.
                If _rDortalorPhieu.Table.Columns.Contains("ct") Then _rDortalorPhieu("ct") = CDate(_rDortalorPhieu("ngay")).ToString("yyMM")

                ' Kept so later code on the form refers to the voucher just created; after several
                ' groups it holds the last one.
                _MaThuChi = _rDortalorPhieu("mathuchi")
            End If

            _rDortalorPhieu("tkno") = txtTkNo.Text
            _rDortalorPhieu("tkco") = txtTkCo.Text

            _rDortalorPhieu("khachhang") = txtKhachHang.Text
            If dtpNgaySinh.Visible Then
                ' An empty birth date is stored as DBNull instead of a default date.
                _rDortalorPhieu("ngaysinh") = IsNullOrEmpty(dtpNgaySinh.Value, DBNull.Value, dtpNgaySinh.Value)
            End If
            If txtDiaChi.Visible Then
                _rDortalorPhieu("diachi") = txtDiaChi.Text
            End If
            If iSdTenDvMaSoThueSoTKTcKhac = 1 Then
                _rDortalorPhieu("tendonvi") = txtTenDV.Text
                _rDortalorPhieu("diachidonvi") = txtDiaChiDonVi.Text
                _rDortalorPhieu("masothue") = txtMaSoThue.Text
                _rDortalorPhieu("sotaikhoan") = txtSoTaiKhoan.Text
            End If
            _rDortalorPhieu("mahinhthuctt") = IsNullOrEmpty(txtHtThToan.SelectedValue, DBNull.Value)

            If MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc Then
                _rDortalorPhieu("sotien") = TienPhieu
                ' _tienBnDua equal to Int32.MinValue means no tendered amount, so both cash fields
                ' become null. Otherwise change is tendered minus amount, e.g. 500000 − 420000 =
                ' 80000.
                If bLuuTienBnDuaThuNhThuoc Then
                    If _tienBnDua <> Int32.MinValue Then _
                    _rDortalorPhieu("tienbndua") = _tienBnDua : _
                    _rDortalorPhieu("tientralai") = _tienBnDua - _rDortalorPhieu("sotien") Else _
                    _rDortalorPhieu("tienbndua") = DBNull.Value : _rDortalorPhieu("tientralai") = DBNull.Value
                End If
            Else
                _rDortalorPhieu("sotien") = TienPhieu
            End If

            ' Nếu sử dụng quyển/số tài chính
            If (MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc AndAlso bSdQuyenTcThuNhaThuoc) OrElse
               (MaLoaiTcKhac <> MaLoaiTcKhacs.ThuNhaThuoc AndAlso bSdQuyenTcThuChiKhac) Then
                Dim cuongphieusohoadon As String = _rDortalorPhieu("sohoadon").ToString
                If them Then '  Và nếu đang thêm mới thì
                    ' A group takes its financial book from its split setting only when that
                    ' setting exists and has a non-null maquyentc; otherwise it keeps the original
                    ' header's book.
                    If Not (drTlToUse Is Nothing OrElse (Not drTlToUse Is Nothing AndAlso IsDBNull(drTlToUse("maquyentc")))) Then _rDortalorPhieu("maquyentc") = drTlToUse("maquyentc")
                    ' The typed invoice number goes to the first group whose book is the original
                    ' one. Any later group, or a group on another book, gets a newly generated
                    ' number from SinhSoHoaDon.
                    If Not IsNullOrEmpty(txtSoHoaDon.Text) AndAlso
                       Not addSoHoaDon AndAlso
                       _rDortalorPhieu("maquyentc").Equals(backupRowDortalorPhieu.Rows(0)("maquyentc")) Then
                        _rDortalorPhieu("sohoadon") = txtSoHoaDon.Text
                        addSoHoaDon = True
                    Else
                        _rDortalorPhieu("sohoadon") = ClsThanhToan.SinhSoHoaDon(MaLoaiTCs.ThuChi, MaLoaiTcKhac,
                                                                               _rDortalorPhieu("maquyentc"), iNguoiDungID_,
                                                                               "", msg)
                    End If
                    If Not IsNullOrEmpty(msg) Then
                        msg = "Lỗi khi sinh số hóa đơn: " & msg
                        GoTo END_FUNC
                    End If
                End If

                WriteLineConsole(Date.Now.ToString("dd/MM/yyyy HH:mm") & ": Step 1 - 8", True)

                ' The number is first checked locally by KiemTraSoHoaDon and then against the
                ' database by spchksohoadon, using the same book, number and type and excluding
                ' deleted vouchers.
                If Not KiemTraSoHoaDon(IsDBNull(_rDortalorPhieu("maquyentc"), Int32.MinValue), _rDortalorPhieu("sohoadon").ToString(), msg) Then GoTo END_FUNC
                Dim dtVerify As DataTable = DB.StoredToDatatable(ProcNames.spchksohoadon, msg,
                                                        "maquyentc", SqlDbType.Int, _rDortalorPhieu("maquyentc"),
                                                        "sohoadon", SqlDbType.NVarChar, _rDortalorPhieu("sohoadon"),
                                                        "maloaitc", SqlDbType.Int, DBNull.Value,
                                                        "maloaitckhac", SqlDbType.Int, EnumUlt.IntVal(MaLoaiTcKhac),
                                                        "deleted", SqlDbType.Bit, False,
                                                        "mathuchi", SqlDbType.Int, DBNull.Value)
                If Not IsNullOrEmpty(msg) OrElse dtVerify Is Nothing Then
                    msg = "Lỗi khi kiểm tra sự tồn tại của số hóa đơn: " & IsNullOrEmpty(msg, "Dữ liệu Nothing.")
                    GoTo END_FUNC
                ElseIf dtVerify.Rows.Count > 0 AndAlso
                       (AccessFlag = AccessFlags.AddNew OrElse (AccessFlag = AccessFlags.Modify AndAlso dtVerify.Rows(0)("mathuchi") <> MaThuChi)) Then
                    msg &= "Số hóa đơn [" & _rDortalorPhieu("sohoadon").ToString() & "] trên quyển [" & dtVerify.Rows(0)("tenquyen").ToString() &
                           "] đã được lập trên hệ thống cho số phiếu [" & dtVerify.Rows(0)("sophieu").ToString() & "]."
                    ' Cancel is the default button. Yes generates and re-checks a new number, and
                    ' Cancel ends with cancel set and the message cleared so nothing is reported
                    ' as an error.
                    Dim rs As DialogResult = MsgBox(msg & vbNewLine &
                                                    "Bạn có muốn sinh số hóa đơn mới cho phiếu " & DisplayedText(MaLoaiTcKhac) & " hiện tại?", "",
                                                 MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button3)
                    If rs = DialogResult.Yes Then
                        _rDortalorPhieu("sohoadon") = ClsThanhToan.SinhSoHoaDon(MaLoaiTCs.ThuChi, MaLoaiTcKhac,
                                                                               _rDortalorPhieu("maquyentc"), iNguoiDungID_,
                                                                               "", msg)
                        If Not KiemTraSoHoaDon(_rDortalorPhieu("maquyentc"), _rDortalorPhieu("sohoadon").ToString(), msg) Then GoTo END_FUNC
                        ' Only the default group writes the new number back to the text box; split
                        ' groups keep the box unchanged.
                        If drTlToUse Is Nothing Then txtSoHoaDon.Text = _rDortalorPhieu("sohoadon").ToString
                    ElseIf rs = DialogResult.Cancel Then
                        cancel = True
                        msg = ""
                        GoTo END_FUNC
                    End If
                End If

                ' Kiểm tra đã thay sohoadon
                ' i.      Nếu thay thì bỏ nhớ tổng và tự động chuẩn bị lưu (viết code xử lý tương tự bản cũ).
                ' ii.     Nếu không thay thì kiểm tra tổng, giá trị trong bảng sinh mã, nếu tổng nhỏ hơn thì đặt tổng 
                '       bằng với giá trị hiện tại của bảng sinh mã. Lưu bảng sinh mã xuống DB.
                WriteLineConsole(Date.Now.ToString("dd/MM/yyyy HH:mm") & ": Step 1 - 9", True)
                If thaySoHoaDon Then
                    ' When the user changed the invoice number, the stored generator state for
                    ' this book is cleared through spbonhosinhsohoadon.
                    DB.StoredExec(ProcNames.spbonhosinhsohoadon, msg, "maquyentc", SqlDbType.Int, _rDortalorPhieu("maquyentc"))
                    If Not IsNullOrEmpty(msg) Then
                        msg = "Lỗi khi bỏ nhớ sinh số hóa đơn: " & msg
                        GoTo END_FUNC
                    End If
                Else
                    ' Requires "sohoadon" to convert to an integer. Example: if SinhMaTM holds 120
                    ' for this book and the voucher uses 125, the value becomes 125, so the next
                    ' generated number does not reuse a lower one.
                    Dim hiNow As Integer = _rDortalorPhieu("sohoadon")
                    Dim tableTSM As DataTable = DB.LayBangTheoTen(TbNames.SinhMaTM, msg, "TableName = 'thuchi' AND ColumnName = 'sohoadon' AND wh = 'maquyentc = " & _rDortalorPhieu("maquyentc") & "'")
                    If Not IsNullOrEmpty(msg) OrElse tableTSM Is Nothing Then
                        msg = "Lỗi khi nạp bảng sinh mã: " & IsNullOrEmpty(msg, "Dữ liệu Nothing.")
                        GoTo END_FUNC
                    ElseIf tableTSM.Rows.Count > 0 AndAlso
                       tableTSM.Rows(0)("value") < hiNow Then
                        tableTSM.Rows(0)("value") = hiNow
                        DB.CNDatatable(tableTSM, TbNames.SinhMaTM, msg, True)
                        If Not msg.IsNullOrEmpty() Then
                            msg = "Lỗi khi cập nhật lại dữ liệu bảng SinhMaTM: " + msg
                            GoTo END_FUNC
                        End If
                    End If
                End If
            End If

            ' A split setting with a reason code overrides the reason on that group's header.
            If Not drTlToUse Is Nothing AndAlso Not IsNullOrEmpty(drTlToUse("malydotckhac")) Then _rDortalorPhieu("malydotckhac") = drTlToUse("malydotckhac")

            Dim tbCt As DataTable = Nothing
            Select Case MaLoaiTcKhac
                Case MaLoaiTcKhacs.ThuNhaThuoc
                    ' Loads existing detail rows of this voucher and marks them all deleted. The
                    ' ticked rows are then added afresh, so saving replaces the detail set rather
                    ' than merging it.
                    tbCt = DB.LayBangTheoTen(TbNames.thuchictbanle, msg, "mathuchi = " & _rDortalorPhieu("mathuchi"))
                    If Not IsNullOrEmpty(msg) OrElse tbCt Is Nothing Then
                        msg = "Lỗi khi nạp chi tiết phiếu: " & IsNullOrEmpty(msg, "Dữ liệu Nothing.")
                        GoTo END_FUNC
                    End If

                    tbCt.Rows.Cast(Of DataRow)().ToList().ForEach(Sub(dr) dr.Delete())

                    Dim drCt As DataRow = Nothing
                    For Each dr As DataRow In drCps
                        ' Group header rows of the grid and unticked rows never become detail
                        ' records.
                        If grgChiTiet.IsGroupHeader(dr) OrElse
                           Not dr("chon") Then
                            Continue For
                        End If

                        drCt = tbCt.NewRow()
                        tbCt.Rows.Add(drCt)

                        ' Each detail row gets its own key from fSinhMa, generated row by row.
                        drCt("mathuchict") = fSinhMa(TbNames.thuchictbanle, "mathuchict")
                        drCt("mathuchi") = _rDortalorPhieu("mathuchi")

                        drCt("mabanle") = dr("mabanle")

                        drCt("khachhang") = dr("khachhang")
                        drCt("ngayban") = dr("ngay")
                        drCt("sotien") = dr("sotien")
                        drCt("ct") = _rDortalorPhieu("ct")
                        drCt("ctbanle") = dr("ct")

                        ' The VAT rate is copied only when the source grid carries that column.
                        If dr.Table.Columns.Contains("ptthue") Then
                            drCt("ptthue") = dr("ptthue")
                        End If
                    Next

                Case MaLoaiTcKhacs.ChiNhaThuoc
                    tbCt = DB.LayBangTheoTen(TbNames.thuchictbanletl, msg, "mathuchi = " & _rDortalorPhieu("mathuchi"))
                    If Not IsNullOrEmpty(msg) OrElse tbCt Is Nothing Then
                        msg = "Lỗi khi nạp chi tiết phiếu: " & IsNullOrEmpty(msg, "Dữ liệu Nothing.")
                        GoTo END_FUNC
                    End If

                    tbCt.Rows.Cast(Of DataRow)().ToList().ForEach(Sub(dr) dr.Delete())

                    Dim drCt As DataRow = Nothing
                    For Each dr As DataRow In drCps
                        If grgChiTiet.IsGroupHeader(dr) OrElse
                           Not dr("chon") Then
                            Continue For
                        End If

                        drCt = tbCt.NewRow()
                        tbCt.Rows.Add(drCt)

                        drCt("mathuchict") = fSinhMa(TbNames.thuchictbanletl, "mathuchict")
                        drCt("mathuchi") = _rDortalorPhieu("mathuchi")

                        drCt("matralai") = dr("matralai")

                        drCt("khachhang") = dr("khachhang")
                        drCt("ngaytra") = dr("ngay")
                        drCt("sotien") = dr("sotien")
                        drCt("ct") = _rDortalorPhieu("ct")
                        drCt("cttralai") = dr("ct")
                    Next

                Case MaLoaiTcKhacs.ChiGoiThuThuat, MaLoaiTcKhacs.ChiGoiThaiSan
                    tbCt = DB.LayBangTheoTen(TbNames.thuchictgoi, msg, "mathuchi = " & _rDortalorPhieu("mathuchi"))
                    If Not IsNullOrEmpty(msg) OrElse tbCt Is Nothing Then
                        msg = "Lỗi khi nạp chi tiết phiếu: " & IsNullOrEmpty(msg, "Dữ liệu Nothing.")
                        GoTo END_FUNC
                    End If

                    tbCt.Rows.Cast(Of DataRow)().ToList().ForEach(Sub(dr) dr.Delete())

                    Dim drCt As DataRow = Nothing
                    For Each dr As DataRow In drCps
                        If grgChiTiet.IsGroupHeader(dr) OrElse
                           Not dr("chon") Then
                            Continue For
                        End If

                        drCt = tbCt.NewRow()
                        tbCt.Rows.Add(drCt)

                        drCt("mathuchict") = fSinhMa(TbNames.thuchictgoi, "mathuchict")
                        drCt("mathuchi") = _rDortalorPhieu("mathuchi")
                        drCt("madangky") = dr("madangky")
                        ' The detail type code is chosen by package kind: ChiGoiThaiSan gets one
                        ' value, ChiGoiThuThuat the other.
                        drCt("maloaict") = If(MaLoaiTcKhac = MaLoaiTcKhacs.ChiGoiThaiSan, 11, 1)
                        drCt("sotien") = dr("sotien")
                        drCt("ct") = _rDortalorPhieu("ct")
                    Next
            End Select

            ' Recorded before the write so that, if the write or a later step fails, END_FUNC can
            ' still delete this header.
            lstMaThuChi.Add(_rDortalorPhieu.Item("mathuchi"))
            lstrDortalorPhieu.Add(_rDortalorPhieu)
            ' The header is saved before its details, because the detail rows refer to its
            ' mathuchi.
            DB.CNDatatable(_rDortalorPhieu.Table, TbNames.thuchikhac, msg, True)
            If Not msg.IsNullOrEmpty Then
                msg = "Lỗi khi lưu cuống phiếu: " & msg
                GoTo END_FUNC
            End If
            SaveActLog("Lưu cuống phiếu thành công (mathuchi = " & _rDortalorPhieu("mathuchi").ToString() & "; sophieu = " & _rDortalorPhieu("sophieu").ToString() & ").")

            Select Case MaLoaiTcKhac
                Case MaLoaiTcKhacs.ThuNhaThuoc
                    DB.CNDatatable(tbCt, TbNames.thuchictbanle, msg, True)
                    If Not msg.IsNullOrEmpty Then
                        msg = "Lỗi khi lưu chi tiết phiếu: " & msg
                        GoTo END_FUNC
                    End If

                Case MaLoaiTcKhacs.ChiNhaThuoc
                    DB.CNDatatable(tbCt, TbNames.thuchictbanletl, msg, True)
                    If Not msg.IsNullOrEmpty Then
                        msg = "Lỗi khi lưu chi tiết phiếu: " & msg
                        GoTo END_FUNC
                    End If

                Case MaLoaiTcKhacs.ChiGoiThuThuat, MaLoaiTcKhacs.ChiGoiThaiSan
                    DB.CNDatatable(tbCt, TbNames.thuchictgoi, msg, True)
                    If Not msg.IsNullOrEmpty Then
                        msg = "Lỗi khi lưu chi tiết phiếu: " & msg
                        GoTo END_FUNC
                    End If
            End Select

            Dim queryResult As String = ""

            'cập nhật tinh trạng ở đây
            If them AndAlso sdSTTThuChiKhac = 1 Then
                queryResult = ""
                DB.StoredExec(ProcNames.spsinhsttthuchikhac, queryResult, "mathuchi", SqlDbType.Int, _rDortalorPhieu("mathuchi"))

                If Not queryResult.IsNullOrEmpty Then msg &= vbNewLine & "Lỗi khi sinh STT cho số phiếu [" & _rDortalorPhieu("sophieu").ToString() & "]: " & queryResult
                If Not msg.IsNullOrEmpty Then
                    SystemCore.SaveLog(msg, "FrmThuChiKhac.err", "", True)
                    QuavoVia.LuuVetNguoiDungDb(DB, DuLieuLV.USR_SAVE, msg, KeyLuuVet)
                    ErrorMessage(msg, "", True, True)
                    msg = ""
                End If
            End If

            queryResult = ""
            ' trangthai is 1 for add and 2 for edit. A failure here is recorded and shown but does
            ' not set msg, so the save still counts as successful.
            DB.StoredExec(ProcNames.spgoisauluuthuchikhac, queryResult,
                           "mathuchi", SqlDbType.Int, _rDortalorPhieu("mathuchi"),
                           "trangthai", SqlDbType.Int, If(AccessFlag = AccessFlags.AddNew, 1, 2))

            If Not queryResult.IsNullOrEmpty Then
                queryResult = "Lỗi khi gọi Proc " & _
                              ProcNames.spgoisauluuthuchikhac & _
                              ": " & queryResult
                QuavoVia.LuuVetNguoiDungDb(DB, DuLieuLV.USR_SAVE, queryResult, KeyLuuVet)
                ErrorMessage(queryResult, "", True, True)
            End If

            '----------------
            ' Thêm loại thu chi khác
            Dim lstDrCt As List(Of DataRow) = Nothing
            ' Picks the detail rows whose values are written into the audit text; ThuKhac and
            ' ChiKhac take rows of the grid source instead of tbCt.
            If MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc OrElse MaLoaiTcKhac = MaLoaiTcKhacs.ChiNhaThuoc Then
                lstDrCt = tbCt.Rows.Cast(Of DataRow).Where(Function(dr) dr("mabanle") <> -1).ToList()
            ElseIf MaLoaiTcKhac = MaLoaiTcKhacs.ThuKhac OrElse MaLoaiTcKhac = MaLoaiTcKhacs.ChiKhac Then
                lstDrCt = SrcChiTiet.Rows.Cast(Of DataRow).Where(Function(dr) typNum(dr("maloaict")) = 0).ToList()
            End If
            '----------------

            Dim dataStr As String = ToValsString(_rDortalorPhieu)
            Dim ctStr As String = ""
            ' Each detail row is serialized and the rows are joined with "{/#}" plus a newline.
            If Not lstDrCt Is Nothing Then _
            ctStr = StrJoin(lstDrCt.Select(Function(drCt) ToValsString(drCt)).ToArray(), "{/#}" & vbNewLine)
            ' The audit text is built from plain text pieces inside one element. Its conversion to
            ' String gives the concatenated text, with the header values between {cp} tags and the
            ' details between {ct} tags.
            Dim xmlloge As New XElement("s")
            xmlloge.Add(If(them, "Thêm", "Sửa"))
            xmlloge.Add(" phiếu ")
            xmlloge.Add(DisplayedText(MaLoaiTcKhac))
            xmlloge.Add(" {")
            xmlloge.Add(SoPhieu)
            xmlloge.Add("} ngày {")
            xmlloge.Add(CDate(_rDortalorPhieu("ngay")).ToString("dd/MM/yyyy HH:mm"))
            xmlloge.Add("} số tiền {")
            xmlloge.Add(_rDortalorPhieu("sotien"))
            xmlloge.Add("} ")
            ' msg is normally empty here, because every error before this point jumps to END_FUNC,
            ' so the text reads as a success.
            xmlloge.Add(If(IsNullOrEmpty(msg), "thành công", "thất bại - Lỗi: " & msg))
            xmlloge.Add("." & vbLf & "{cp}")
            xmlloge.Add(If(False, Compress(dataStr), dataStr))
            xmlloge.Add("{/cp}" & vbLf & "{ct}" & vbLf)
            xmlloge.Add(If(lstDrCt Is Nothing, "", If(False, Compress(ctStr), ctStr)))
            xmlloge.Add(vbLf & "{/ct}" & vbLf & "                             ")

            Dim xmlStr As String = xmlloge
            If _flgTuDong Then _
            xmlStr &= vbNewLine & "(Được sinh tự động khi thanh toán ra viện)"

            QuavoVia.LuuVetNguoiDungDb(DB, DuLieuLV.USR_SAVE, xmlStr, KeyLuuVet)
        Next

        ' After the loop, _rDortalorPhieu is the last voucher saved, and its values are what gets
        ' written to the config section.
        WriteConfig(ValDortalorPhieu,
                    CfgSection,
                    ToValsString(_rDortalorPhieu, Nothing, False, True))

        ' Remembers the selected reason code in the ini file under this form's name.
        SystemCore.mIni_.WriteString("malydotckhac", Me.Name) = IsNullOrEmpty(txtLyDoTK.SelectedValue, "")

END_FUNC:
        ' A cancel with an empty message also takes the failure path, so the rollback below runs
        ' for cancels too in add mode.
        If Not IsNullOrEmpty(msg) OrElse cancel Then
            ' Đánh dấu thêm mới chưa thành công
            SaveActLog("Lưu phiếu thất bại (mathuchi = " & _rDortalorPhieu("mathuchi").ToString() & "; sophieu = " & _rDortalorPhieu("sophieu").ToString() & "). Lỗi: " & msg)
            If them Then
                SaveActLog("Lưu phiếu thêm mới thất bại. Lỗi: " & msg)

                Dim msgTmp As String = ""
                ' Deletes every header already saved in this call, marked as automatic; a failed
                ' delete is logged and shown, and the loop goes on with the next one.
                For Each drDel As DataRow In lstrDortalorPhieu
                    SaveActLog("Hủy phiếu [" & drDel("sophieu").ToString() & "] (mathuchi = " & drDel("mathuchi").ToString() & ") khi lưu phiếu thêm mới thất bại")
                    ' The "daxoa" flag passed to the delete depends on the value of sMaCoSoKCB.
                    DB.StoredExec(ProcNames.spdelthuchikhac, msgTmp,
                                  "mathuchi", SqlDbType.Int, drDel("mathuchi"),
                                  "ailam", SqlDbType.NVarChar, ModHieuHel.AiLam() & vbNewLine & "(Hủy phiếu khi lưu phiếu thêm mới thất bại)",
                                  "tudong", SqlDbType.BigInt, True,
                                  "daxoa", SqlDbType.BigInt, sMaCoSoKCB <> "40585",
                                  "khongluu", SqlDbType.Bit, False)
                    SaveActLog("Hủy phiếu [" & drDel("sophieu").ToString() & "] (mathuchi = " & drDel("mathuchi").ToString() & ") khi lưu phiếu thêm mới thất bại" &
                               If(IsNullOrEmpty(msgTmp), "thành công", "thất bại. Lỗi: " & msgTmp))
                    If Not IsNullOrEmpty(msgTmp) Then
                        ErrorMessage("Lỗi khi xóa phiếu " & DisplayedText(MaLoaiTcKhac) & " mathuchi = " &
                                     drDel("mathuchi").ToString() & ": " & msgTmp, "", True, True)
                    End If
                Next
            End If
        Else
            SaveActLog("Lưu phiếu thành công (mathuchi = " & _rDortalorPhieu("mathuchi").ToString() & "; sophieu = " & _rDortalorPhieu("sophieu").ToString() & ")")
        End If

        ' The result needs both conditions, so a cancel with no message still returns False.
        Return Not cancel AndAlso IsNullOrEmpty(msg)
    End Function
#End Region

#End Region

#End Region


    ''' <summary>Reception settings read by the auto split: a detail row with no VAT rate counts as the empty rate.</summary>
    Protected Class ThietLapTiepDon
        ''' <summary>
        ''' Read-only and set to an empty string, so this fallback rate text is always empty.
        ''' </summary>
        Public ReadOnly Property Code_LstPtThueTxt As String = ""
    End Class
    ''' <summary>
    ''' One shared settings instance per form, read by the auto split in LuuPhieu.
    ''' </summary>
    Protected ReadOnly tlTiepDon As New ThietLapTiepDon
End Class

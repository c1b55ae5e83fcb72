' Saves, edits and approves the header of an outbound stock slip, and handles its line grid and
' the form's events. The header controls are copied by LayDuLieuCP into oDrDortalorPhieu_, a row
' of dtDSPhieu_, which CNDatatable then writes to duocnhapxuat. The flags bNew_, bEdit_, bEditCP_
' and bEditCT_ are shared by every method and decide what each one may do. bIgnoreFlag_ is raised
' through paired lanreNixChkFlag calls whenever code changes controls, so change handlers stay
' quiet. LookUp and XoaDong read makk, ngay and manx from the saved slip row, so the header must
' be saved before lines can be looked up or deleted.
Imports LrHelperCore
Imports LrSystemCore

Partial Public Class frmXuatKho
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validates the header, checks permission and the closing period, builds manx and sophieu for
    ''' a new slip, then writes the row. Returns True straight away when the header is not being
    ''' edited or bIgnoreFlag_ is set. Every refusal returns False and leaves dtDSPhieu_ without a
    ''' new row, because the row is only added after all checks pass.
    ''' </summary>
    Public Function LuuDortalorPhieu(Optional ByRef _msg As String = "") As Boolean
        If Not bEditCP_ OrElse bIgnoreFlag_ Then Return True
        ' No save happens while focus is on panDortalorPhieu or one of its direct children.
        ' Callers must move focus out of the header first; SuaTruongPhieu does this by focusing
        ' its button.
        If Me.ActiveControl Is panDortalorPhieu OrElse Me.ActiveControl.Parent Is panDortalorPhieu Then Return False

        ' oHd holds the number prefix (dauphieu) taken from the slip type; when it stays Nothing,
        ' "XK" is used.
        Dim oId As Date = Nothing, oHd As Object = Nothing

        Dim sPrexPhieu As String = "" 'Tiền tố, ngày tháng trước số phiếu.
        ' Padding for the slip number; the date prefix and this padding together take eight
        ' characters, so the padding is shortened by the prefix length.
        Dim sChuoi As String = "00000000"

        Dim dNgayGioCP_ As DateTime

        ' Collects the controls that failed validation, in check order; the first one gets focus.
        Dim oCtrlLoi_ As Control() = {}
        Dim oTuongTac_ As Object = Nothing

        ' sErrMsg_ is shared and is also reused for stored-procedure errors further down. Here its
        ' length decides whether any required field was empty.
        sErrMsg_ = ""

        'Kiểm tra các đối tượng bắt buộc nhập.
        If String.IsNullOrWhiteSpace(txtloaiphieu.Text) Then
            ' Grows the array by one: length n becomes indices 0..n, and UBound then points at the
            ' new slot.
            ReDim Preserve oCtrlLoi_(oCtrlLoi_.Length)
            oCtrlLoi_(UBound(oCtrlLoi_)) = txtloaiphieu
            sErrMsg_ &= "Loại phiếu, "
        End If

        If String.IsNullOrEmpty(ucdateNgayPhieu.LrNgay) Or String.IsNullOrEmpty(ucdateNgayPhieu.LrGio) Then
            ReDim Preserve oCtrlLoi_(oCtrlLoi_.Length)
            oCtrlLoi_(UBound(oCtrlLoi_)) = ucdateNgayPhieu
            sErrMsg_ &= "Ngày, "
        End If
        If String.IsNullOrWhiteSpace(txtDonViGiao.Text) Then
            ReDim Preserve oCtrlLoi_(oCtrlLoi_.Length)
            oCtrlLoi_(UBound(oCtrlLoi_)) = txtDonViGiao
            sErrMsg_ &= "Đơn vị giao, "
        End If
        If String.IsNullOrWhiteSpace(txtBoPhanNhan.Text) Then
            ReDim Preserve oCtrlLoi_(oCtrlLoi_.Length)
            oCtrlLoi_(UBound(oCtrlLoi_)) = txtBoPhanNhan
            sErrMsg_ &= "Bộ phận nhận, "
        End If
        ' Blood-receiving unit is required only when no oMaLoai_ is set, bXuatMauTTYT_ is on and
        ' txtmabpnmau actually offers at least one row.
        If IsNothing(oMaLoai_) Then
            If bXuatMauTTYT_ Then
                If txtmabpnmau.LrDuLieu.Rows.Count > 0 AndAlso String.IsNullOrWhiteSpace(txtmabpnmau.Text) Then
                    ReDim Preserve oCtrlLoi_(oCtrlLoi_.Length)
                    oCtrlLoi_(UBound(oCtrlLoi_)) = txtmabpnmau
                    sErrMsg_ &= "Đơn vị nhận máu, "
                End If
            End If
        End If
        If String.IsNullOrWhiteSpace(txtKhoNhap.Text) Then
            ReDim Preserve oCtrlLoi_(oCtrlLoi_.Length)
            oCtrlLoi_(UBound(oCtrlLoi_)) = txtKhoNhap
            sErrMsg_ &= "Kho xuất, "
        End If

        ' Each missing-field label ends in ", ", and Remove(Length - 2) strips the last one. For
        ' example, "Loại phiếu, Kho xuất, " becomes "Loại phiếu, Kho xuất". The current line cell
        ' is made read-only so no line edit starts.
        If sErrMsg_.Length > 0 Then
            bCancelFlag_ = True
            ThongBao.Hien(71601, sErrMsg_.Remove(sErrMsg_.Length - 2))
            If Not IsNothing(dgvChiTietPhieu.CurrentCell) Then dgvChiTietPhieu.CurrentCell.ReadOnly = True
            Me.ActiveControl = oCtrlLoi_(0)
            Return False
        End If
        ' Date and time parts are joined and parsed. The result feeds the number prefixes and the
        ' comparison with the saved ngay.
        dNgayGioCP_ = CDate(ucdateNgayPhieu.LrNgay & " " & ucdateNgayPhieu.LrGio)

        ' txtKhoNhap.Tag is concatenated into a DataTable filter, so it must be numeric. An
        ' unknown store returns False with no message.
        Dim oDrDmloaikho = dtDmkk_.Select("makk = " & txtKhoNhap.Tag)
        If oDrDmloaikho.Length <= 0 Then
            Return False
        End If

        ' The store type picks which permission is checked. A maloaikk outside 1–5 skips the
        ' permission check entirely.
        Select Case oDrDmloaikho(0)("maloaikk")
            Case 1, 3, 4 '1: kho xu kho duoc, 3: QLTS, 4:QL CCDC
                If Not Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.QuyenKeToan, txtKhoNhap.Tag, ChucNang.Nhap, "", True, "", "", True) Then
                    txtKhoNhap.Focus() : Return False
                End If
            Case 2, 5 'Vật tư, thiết bị 
                If Not Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.QuyenVatTu, txtKhoNhap.Tag, ChucNang.Nhap, "", True, "", "", True) Then
                    txtKhoNhap.Focus() : Return False
                End If
        End Select

        ' The closing-period check uses the date control and the store; when it fails, focus
        ' returns to the date.
        If Not modTanchkKhoaSoDuoc(ucdateNgayPhieu.Value, txtKhoNhap.Tag, Nothing, Nothing, 0) Then
            ucdateNgayPhieu.Focus() : Return False
        End If


        ' A new slip gets a detached row from dtDSPhieu_; it joins the table only after
        ' LayDuLieuCP. bIgnoreFlag_ stays raised while the generated numbers are written, so
        ' txtSoPhieu_TextChanged ignores them.
        If bNew_ Then
            oDrDortalorPhieu_ = dtDSPhieu_.NewRow()

            bIgnoreFlag_ = True
            ' manx comes from fSinhMa on duocnhapxuat.manx, with the two-digit year of the slip
            ' date followed by "0" and the pattern "00000".
            Me.txtmanx.Text = fSinhMa("duocnhapxuat", "manx", dNgayGioCP_.ToString("yy") & "0", "", "00000", False, False, "", "")

            ' A missing slip type uses -1 so the filter expression can still be built.
            Dim oDr = dtDmloaiphieu_.Select("maloai = " & If(IsNothing(txtloaiphieu.Tag), -1, txtloaiphieu.Tag))
            If oDr.Length > 0 Then
                Dim oDtDmloaiphieu_ = oDr.CopyToDataTable
                oHd = oDtDmloaiphieu_.Rows(0)("dauphieu")
                ' A blank dauphieu is dropped so the "XK" default applies on the number line.
                If String.IsNullOrWhiteSpace(oHd.ToString) Then
                    oHd = Nothing
                End If
                ' dinhdangsophieu is a DateTime format string applied to the slip date. The empty
                ' test reads the column itself, because DateTime.ToString("") gives the general
                ' date text, not an empty string. Example: format "yyMM" yields four characters,
                ' so sChuoi shrinks to "0000". An empty format falls back to "yy", which leaves
                ' "000000". A result of eight or more characters gets no padding at all.
                sPrexPhieu = oDtDmloaiphieu_.Rows(0)("dinhdangsophieu").ToString
                sPrexPhieu = dNgayGioCP_.ToString(sPrexPhieu)
                If String.IsNullOrEmpty(oDtDmloaiphieu_.Rows(0)("dinhdangsophieu").ToString) OrElse sPrexPhieu.Length = 0 Then
                    sPrexPhieu = dNgayGioCP_.ToString("yy")
                    sChuoi = sChuoi.Remove(0, sPrexPhieu.Length)
                ElseIf sPrexPhieu.Length < 8 Then
                    sChuoi = sChuoi.Remove(0, sPrexPhieu.Length)
                Else
                    sChuoi = ""
                End If
            Else
                oHd = Nothing
                sPrexPhieu = dNgayGioCP_.ToString("yy")
                sChuoi = sChuoi.Remove(0, sPrexPhieu.Length)
            End If
            ' The final seed is the prefix (dauphieu or "XK") plus the date part. For instance,
            ' with no slip-type row, "XK" plus the two-digit year is used, with padding "000000".
            txtSoPhieu.Text = fSinhMa("duocnhapxuat", "sophieu", If(Not IsNothing(oHd) AndAlso Not String.IsNullOrEmpty(oHd.ToString), oHd, "XK") & sPrexPhieu, "", sChuoi, False, False, "", "")

            bIgnoreFlag_ = False
        End If

        ' For a saved slip, changing the store or the date/time is first put to
        ' spchksuacuongphieu. quyenthaotac is 1 for a software account, 0 for an administrator and
        ' -1 otherwise. The result array holds sOut at (0) and oOut at (1).
        If Not bNew_ Then
            If Not txtKhoNhap.Tag = oDrDortalorPhieu_("makk") Or dNgayGioCP_ <> CDate(oDrDortalorPhieu_("ngay")) Then
                oTuongTac_ = duLieuLamViec_.StoredExecReturn("spchksuacuongphieu", sErrMsg_,
                                  New String() {
                                        "sOut", "4000",
                                        "oOut", "8"
                                  },
                                  New Object() {
                                        "manx", SqlDbType.BigInt, oDrDortalorPhieu_("manx"),
                                        "quyenthaotac", SqlDbType.Int, If(bTaiKhoanPhanMem_, 1, If(bTaiKhoanQuanTri_, 0, -1)),
                                        "sOut", SqlDbType.NVarChar, "",
                                        "oOut", SqlDbType.Int, 0
                                  })
                If IsNothing(oTuongTac_) Then
                    ThongBao.Hien(71400, sErrMsg_)
                    Return False
                ElseIf CInt(oTuongTac_(1)) > 0 Then
                    ThongBao.Hien(71613, oTuongTac_(0).ToString)  'Phiếu đã được tạm ứng hoặc thanh toán
                    Dim bCoCu As Boolean = False
                    ' The restore of old values sits between two lanreNixChkFlag calls on
                    ' bIgnoreFlag_; keep the calls paired.
                    lanreNixChkFlag(bCoCu, bIgnoreFlag_)
                    ucdateNgayPhieu.Value = oDrDortalorPhieu_("ngay")
                    txtKhoNhap.LrGiaTri(False) = CType(oDrDortalorPhieu_("makk"), String)
                    lanreNixChkFlag(bCoCu, bIgnoreFlag_)
                    Return False
                End If
            End If

            ' Only a change of month (yyMM) calls spupdatectduocnhapxuat. It receives the old ct
            ' as an integer: yy=25 and MM=03 give 2503.
            If Not ucdateNgayPhieu.Value.ToString("yyMM") = CDate(oDrDortalorPhieu_("ngay")).ToString("yyMM") Then
                oTuongTac_ = duLieuLamViec_.StoredExecReturn("[spupdatectduocnhapxuat]", sErrMsg_,
                                                New String() {
                                                  "sOut", "4000",
                                                  "oOut", "8"
                                                },
                                                New Object() {
                                                  "manx", SqlDbType.BigInt, oDrDortalorPhieu_("manx"),
                                                  "ct", SqlDbType.Int, CInt(CDate(oDrDortalorPhieu_("ngay")).ToString("yyMM")),
                                                  "sOut", SqlDbType.NVarChar, "",
                                                  "oOut", SqlDbType.Int, 0
                                                })
                ' If the procedure call fails, or it returns a message, only the date is restored.
                ' The message code is oOut when positive, otherwise 71400.
                If IsNothing(oTuongTac_) Then
                    ThongBao.Hien(71400, sErrMsg_)
                    Dim bCoCu As Boolean = False
                    lanreNixChkFlag(bCoCu, bIgnoreFlag_)
                    ucdateNgayPhieu.Value = oDrDortalorPhieu_("ngay")
                    lanreNixChkFlag(bCoCu, bIgnoreFlag_)
                    Return False
                ElseIf Not String.IsNullOrEmpty(oTuongTac_(0).ToString) Then
                    ThongBao.Hien(If(CInt(oTuongTac_(1)) > 0, oTuongTac_(1), 71400), oTuongTac_(0).ToString)  'Đổi tháng khi đã có giao dịch
                    Dim bCoCu As Boolean = False
                    lanreNixChkFlag(bCoCu, bIgnoreFlag_)
                    ucdateNgayPhieu.Value = oDrDortalorPhieu_("ngay")
                    lanreNixChkFlag(bCoCu, bIgnoreFlag_)
                    Return False
                End If
            End If
        End If

        ' Copies the header into the row. For a new slip, this includes the manx and sophieu just
        ' generated.
        LayDuLieuCP(oDrDortalorPhieu_)

        ' A new slip starts unlocked and not approved (danhap is False; btnDuyet toggles it). Its
        ' trail lists the whole row.
        If bNew_ Then
            oDrDortalorPhieu_("lock") = False
            oDrDortalorPhieu_("loai") = -1
            oDrDortalorPhieu_("danhap") = False
            dtDSPhieu_.Rows.Add(oDrDortalorPhieu_)
            sNoidungLuuVet_ = LayDuLieuLuuVet(oDrDortalorPhieu_, "phiếu Xuất {" & txtloaiphieu.Text & "}:" & vbCrLf, Nothing, "", True)
        Else
            ' XElement.Value returns the text content, so this is the manx/sophieu heading as
            ' plain text. It prefixes the trail of an edited slip.
            sNoidungLuuVet_ = New XElement("pre", vbLf & "manx {" & txtmanx.Text & "}," & vbLf & "sophieu {" & txtSoPhieu.Text & "}" & vbLf).Value
            sNoidungLuuVet_ = LayDuLieuLuuVet(oDrDortalorPhieu_, "phiếu Xuất {" & txtloaiphieu.Text & "}:" & sNoidungLuuVet_, Nothing, "", True)
        End If

        ' Writes all pending changes of dtDSPhieu_ to duocnhapxuat; the result is read as a
        ' Boolean, with the error text in _msg.
        oTuongTac_ = duLieuLamViec_.CNDatatable(dtDSPhieu_, "duocnhapxuat", _msg, True)

        If Not oTuongTac_ Then
            ThongBao.Hien(71400, _msg)
            ' RejectChanges on an Added row takes it out of the table, so the unsaved slip
            ' vanishes from the list. An edited row instead goes back to its original values,
            ' which are reloaded into the form.
            If bNew_ Then
                oDrDortalorPhieu_.RejectChanges() : oDrDortalorPhieu_ = Nothing
            Else
                oDrDortalorPhieu_.RejectChanges()
                Dim bCoCu As Boolean = False
                lanreNixChkFlag(bCoCu, bIgnoreFlag_)
                NapThongTinPhieu(oDrDortalorPhieu_)
                bEditCP_ = False
                lanreNixChkFlag(bCoCu, bIgnoreFlag_)
            End If
            Return False
        Else
            Dim oDtdmhd As DataTable

            ' Val then CLng turns a non-numeric Tag into 0. The blood-bag button shows when the
            ' store has a dmkksd row with makktl 16.
            oDtdmhd = duLieuLamViec_.LayBangDL("Select 1 From dmkksd b1 (nolock) Where b1.makk=" & CLng(Val(txtKhoNhap.Tag)) & " And b1.makktl=16", "", False)

            If Not IsNothing(oDtdmhd) AndAlso oDtdmhd.Rows.Count > 0 Then
                btngoimau.Visible = True
                bXuatMau = True
            Else
                btngoimau.Visible = False
            End If
            LuuVetNguoiDung(DuLieuLV.SeltaroChuc, sNoidungLuuVet_, "NHAPXUAT", 0L, "")

            ' After a successful write, the deliverer and receiver names are stored against their
            ' unit and department. A failure here shows a message but the save still counts as
            ' done.
            If Not String.IsNullOrEmpty(oDrDortalorPhieu_("nguoigiao")) Then
                oTuongTac_ = duLieuLamViec_.StoredExec("[spupdatedmduocnguoigiao]", sErrMsg_,
                                                   New Object() {
                                                         "makk", SqlDbType.Int, oDrDortalorPhieu_("madvg"),
                                                         "nguoigiao", SqlDbType.NVarChar, oDrDortalorPhieu_("nguoigiao")
                                                   })
                If IsNothing(oTuongTac_) Then
                    ThongBao.Hien(71400, sErrMsg_)
                End If
            End If
            If Not String.IsNullOrEmpty(oDrDortalorPhieu_("nguoinhan")) Then
                oTuongTac_ = duLieuLamViec_.StoredExec("[spupdatedmduocnguoinhan]", sErrMsg_,
                                                   New Object() {
                                                         "makk", SqlDbType.Int, oDrDortalorPhieu_("mabpn"),
                                                         "nguoinhan", SqlDbType.NVarChar, oDrDortalorPhieu_("nguoinhan")
                                                   })
                If IsNothing(oTuongTac_) Then
                    ThongBao.Hien(71400, sErrMsg_)
                End If
            End If

            If bNew_ Then
                ' Clearing bNew_ makes the next save update this row instead of creating another.
                bNew_ = False
                ' The grid row bound to the new voucher is marked green
                ' and selected.
                Dim oDong = -1
                ' The grid may be sorted, so the grid row is found by its bound DataRow, not by
                ' table position.
                For Each oDgvr As DataGridViewRow In dgvDSPhieu.Rows
                    If TypeOf oDgvr.DataBoundItem Is DataRowView AndAlso CType(oDgvr.DataBoundItem, DataRowView).Row Is oDrDortalorPhieu_ Then
                        oDong = oDgvr.Index : Exit For
                    End If
                Next
                If oDong >= 0 Then
                    dgvDSPhieu.Rows(oDong).DefaultCellStyle.ForeColor = Color.FromArgb(12, 152, 19)
                    dgvDSPhieu.CurrentCell = dgvDSPhieu.Rows(oDong).Cells("dgvcsophieu")
                End If
            End If
            ' Stores the giving unit, receiving department, object and store of this slip in
            ' mIni_. Each key is the form name plus the control name.
            mIni_.WriteString(Me.Name & txtDonViGiao.Name, Me.Name, Nothing) = oDrDortalorPhieu_("madvg").ToString
            mIni_.WriteString(Me.Name & txtBoPhanNhan.Name, Me.Name, Nothing) = oDrDortalorPhieu_("mabpn").ToString

            SetDefCheckedMH(Me.txtDiaDiem)

            mIni_.WriteString(Me.Name & txtDoiTuong.Name, Me.Name, Nothing) = oDrDortalorPhieu_("madoituong").ToString

            mIni_.WriteString(Me.Name & txtKhoNhap.Name, Me.Name, Nothing) = oDrDortalorPhieu_("makk").ToString

            ' With bEditCP_ cleared, another call returns True at the first check without writing
            ' again.
            bEditCP_ = False
            Return True
        End If
    End Function

    Public Function CheckKhoaPhieu(ByVal _manx As Integer) As Boolean
        Return True
    End Function

    Public Function KhoaPhieu(ByVal _khoa As Boolean, ByRef _dtr As DataRow, Optional ByRef _msg As String = "") As Boolean
        Return True
    End Function

    ''' <summary>
    ''' DongBoLuoi is called on the three grids, and the line grid gets its numbering. panDS.Tag
    ''' keeps the designed list width for picShowDS_Click. On screens narrower than 1280 pixels the
    ''' list starts folded to 30 pixels. When oMaLoai_ is set, the print button's key carries the
    ''' first slip type.
    ''' </summary>
    Private Sub frmNhapKho_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        DongBoLuoi(dgvDSPhieu, dgvChiTietPhieu, dgvLookUp)

        DanhSTTLuoi(dgvChiTietPhieu)

        panDS.Tag = panDS.Width

        If Screen.PrimaryScreen.Bounds.Width < 1280 Then
            panDS.Width = 30
            picShowDS.Image = My.Resources.r5
        End If
        If Not IsNothing(oMaLoai_) AndAlso Not IsNothing(oMaLoai_(0)) Then
            btnInPhieuXuat.KeyMacDinh = btnInPhieuXuat.Name & "_" & oMaLoai_(0).ToString
        End If

        'Dich Loi Nhan Dien
        Dich(Me, "")
    End Sub


#Region "Chi tiết, hủy thao tác"
    ''' <summary>The lines of slip _manx through _sProc (viewing and editing use different procedures), with the total.</summary>
    Public Function ChiTietLoad(ByVal _manx As Integer, Optional ByRef _msg As String = "", Optional ByVal _sProc As String = "spgetduocnhapxuatctxuatkho", Optional ByVal _bSua As Boolean = False) As Boolean
        ' The procedure name is wrapped in brackets and receives manx and the sua flag. On failure
        ' dtPhieuChiTiet_ is Nothing and the grid keeps its old source.
        dtPhieuChiTiet_ = duLieuLamViec_.StoredToDatatable("[" & _sProc & "]", _msg, "manx", SqlDbType.Int, _manx, "sua", SqlDbType.Bit, _bSua)
        If IsNothing(dtPhieuChiTiet_) Then
            ThongBao.Hien(71400, _msg)
            Return False
        End If
        dgvChiTietPhieu.AutoGenerateColumns = False
        ' Columns are laid out only the first time, when dgvctenhh does not exist yet.
        If IsNothing(dgvChiTietPhieu.Columns("dgvctenhh")) Then DinhDangLuoi(dgvChiTietPhieu, dtPhieuChiTiet_, sDinhDangCTPhieu_, 0, "dgvc", 0, False, False)
        dgvChiTietPhieu.DataSource = dtPhieuChiTiet_
        Dim tongtien As Decimal = 0
        ' The total sums numeric thanhtienxuat values only. DBNull or text cells are skipped, and
        ' a table without the column shows 0.
        If dtPhieuChiTiet_.Columns.Contains("thanhtienxuat") Then
            For Each r As DataRow In dtPhieuChiTiet_.Rows
                If IsNumeric(r("thanhtienxuat")) Then tongtien += CDec(r("thanhtienxuat"))
            Next
        End If
        labtongtienxuat.Text = "Tổng tiền: " & FormatNumber(tongtien, iDinhDangThanhTien_)
        Return True
    End Function

    ''' <summary>
    ''' Escape undoes one level: a line edit first (False, so the key goes on), then the slip edit (unlocking the
    ''' slip and showing it again), and only then closes the form.
    ''' </summary>
    Public Function HuyThaotac(Optional ByRef _msg As String = "") As Boolean
        If bEditCT_ Then
            Dim bCo As Boolean = False
            lanreNixChkFlag(bCo, bIgnoreFlag_)
            dgvChiTietPhieu.CancelEdit()
            ' RejectChanges covers the whole line table, so every unsaved line change is undone,
            ' not just the current line.
            If Not IsNothing(dtPhieuChiTiet_) Then dtPhieuChiTiet_.RejectChanges()
            bEditCT_ = False
            bNewCT_ = False
            lanreNixChkFlag(bCo, bIgnoreFlag_)
            Return False
        End If
        If Not bEdit_ Then
            Me.Close()
            Return True
        End If
        ' Unlocks a saved slip. A new slip was never locked.
        If Not bNew_ AndAlso Not IsNothing(oDrDortalorPhieu_) Then KhoaPhieu(False, oDrDortalorPhieu_, _msg)
        bEdit_ = False : bNew_ = False : bEditCP_ = False
        Dim bFlag As Boolean = False
        lanreNixChkFlag(bFlag, bIgnoreFlag_)
        lanreNixReadOnlyControl(True, panDortalorPhieu, txtSoPhieu)
        lanreNixReadOnlyControl(True, panbtn)
        lanreNixReadOnlyDgvc(dgvChiTietPhieu, True, dgvChiTietPhieu.Columns("dgvcmaview"), dgvChiTietPhieu.Columns("dgvctenhh"), dgvChiTietPhieu.Columns("dgvcsoluong"))
        dgvChiTietPhieu.AllowUserToAddRows = False
        dgvLookUp.Visible = False
        ' Undoes pending list changes; an unsaved new slip row leaves the table here.
        If Not IsNothing(dtDSPhieu_) Then dtDSPhieu_.RejectChanges()
        ' The form is reloaded from the list's current slip, or cleared when the list is empty.
        If Not IsNothing(dgvDSPhieu.CurrentRow) Then
            oDrDortalorPhieu_ = CType(dgvDSPhieu.CurrentRow.DataBoundItem, DataRowView).Row
            NapThongTinPhieu(oDrDortalorPhieu_)
        Else
            oDrDortalorPhieu_ = Nothing
            lanreNixClearTextControl(panDortalorPhieu)
            If Not IsNothing(dtPhieuChiTiet_) Then dtPhieuChiTiet_.Rows.Clear()
        End If
        lanreNixChkFlag(bFlag, bIgnoreFlag_)
        ' The slip number box stays writable while browsing, so typing a number searches the list
        ' (txtSoPhieu_TextChanged).
        txtSoPhieu.ReadOnly = False
        btnThoat.Text = "Thoát (Esc)"
        btnLuu.Enabled = False
        labStatus.Visible = False
        panDS.Enabled = True
        _msg = ""
        ActiveControl = dgvDSPhieu
        Return True
    End Function

    ''' <summary>Copies the header of the form into the slip row (the reverse of NapThongTinPhieu).</summary>
    Public Sub LayDuLieuCP(ByRef _oDr As DataRow)
        ' ct is stored as the yyMM integer of the slip date, the same form compared in
        ' LuuDortalorPhieu.
        _oDr("manx") = txtmanx.Text
        _oDr("sophieu") = txtSoPhieu.Text
        _oDr("maloai") = txtloaiphieu.Tag
        _oDr("noidung") = txtNoiDung.Text
        _oDr("ngay") = ucdateNgayPhieu.Value
        _oDr("ct") = CInt(ucdateNgayPhieu.Value.ToString("yyMM"))
        _oDr("madvg") = txtDonViGiao.Tag
        _oDr("nguoigiao") = txtnguoigiao.Text
        _oDr("mabpn") = txtBoPhanNhan.Tag
        _oDr("nguoinhan") = txtnguoinhan.Text
        ' Optional lookups with no Tag are written as DBNull.
        _oDr("manxhoadontra") = If(IsNothing(txtsohoadontra.Tag), DBNull.Value, txtsohoadontra.Tag)
        _oDr("diadiem") = txtDiaDiem.Text
        _oDr("madoituong") = If(IsNothing(txtDoiTuong.Tag), DBNull.Value, txtDoiTuong.Tag)
        _oDr("makk") = txtKhoNhap.Tag
        _oDr("ghichu") = txtghichu.Text
        _oDr("mabpnmau") = If(IsNothing(txtmabpnmau.Tag), DBNull.Value, txtmabpnmau.Tag)
        _oDr("phieudutrumau") = txtSoPhieuDTMau.Text
        ' Signer ids are written only when the table has those columns and digital signing is on.
        If _oDr.Table.Columns.Contains("manvgiao") AndAlso iSuDungKySo_ > 0 Then _oDr("manvgiao") = If(IsNothing(txtnguoigiao.Tag), DBNull.Value, txtnguoigiao.Tag)
        If _oDr.Table.Columns.Contains("manvnhan") AndAlso iSuDungKySo_ > 0 Then _oDr("manvnhan") = If(IsNothing(txtnguoinhan.Tag), DBNull.Value, txtnguoinhan.Tag)
        ' The current user and AiLam() are stamped on every save.
        _oDr("manv") = iNguoiDungID_
        _oDr("ailam") = AiLam()
    End Sub

    ''' <summary>
    ''' F7 / picXoaDong: the current line of the slip being edited leaves it (spdelchitietxuatkhohanghoa for a
    ''' saved line; an unsaved one is just dropped).
    ''' </summary>
    Public Sub XoaDong()
        ' Deletion needs edit mode, a real line (not the new-row placeholder) and a slip row.
        If Not bEdit_ OrElse IsNothing(dgvChiTietPhieu.CurrentRow) OrElse dgvChiTietPhieu.CurrentRow.IsNewRow OrElse IsNothing(oDrDortalorPhieu_) Then Return
        Dim odr As DataRow = CType(dgvChiTietPhieu.CurrentRow.DataBoundItem, DataRowView).Row
        ' Cancel in the confirmation stops the delete.
        If ThongBao.Hien(70802, odr("maview") & " - " & odr("tenhh") & " (" & odr("tendonvitinh") & ")") = MsgBoxResult.Cancel Then Return
        ' An Added line was never stored, so it is only removed locally. A stored line is
        ' identified for spdelchitietxuatkhohanghoa by manx, mahh, price, quantity, lot and
        ' expiry, with expiry sent as dd/MM/yyyy or as empty text when it is not a date.
        If odr.RowState <> DataRowState.Added Then
            Dim oOut As Object = duLieuLamViec_.StoredExecReturn("[spdelchitietxuatkhohanghoa]", sErrMsg_, New String() {"sOut", "4000", "oOut", "8"},
                "manx", SqlDbType.Int, oDrDortalorPhieu_("manx"),
                "mahh", SqlDbType.Int, odr("mahh"),
                "dongia", SqlDbType.Decimal, odr("dongia"),
                "soluong", SqlDbType.Decimal, odr("soluong"),
                "losx", SqlDbType.NVarChar, odr("losx").ToString,
                "handung", SqlDbType.NVarChar, If(IsDate(odr("handung")), CDate(odr("handung")).ToString("dd/MM/yyyy"), ""),
                "ailam", SqlDbType.NVarChar, DBNull.Value,
                "sOut", SqlDbType.NVarChar, "",
                "oOut", SqlDbType.Int, 0)
            ' On a call failure or a returned message, the line stays in the grid.
            If IsNothing(oOut) Then ThongBao.Hien(71400, sErrMsg_) : Return
            If oOut(0).ToString.Length > 0 Then ThongBao.Hien(oOut(1), oOut(0)) : Return
            LuuVetNguoiDung(DuLieuLV.DuocXuat, "Xóa chi tiết phiếu " & oDrDortalorPhieu_("sophieu") & ": mahh {" & odr("mahh") & "}, soluong {" & odr("soluong") & "}", "NHAPXUAT", 0, "")
        End If
        Dim bCo As Boolean = False
        lanreNixChkFlag(bCo, bIgnoreFlag_)
        ' Delete followed by AcceptChanges removes the row outright. Neither a later table write
        ' nor RejectChanges brings it back or deletes it again.
        odr.Delete()
        odr.AcceptChanges()
        bEditCT_ = False
        lanreNixChkFlag(bCo, bIgnoreFlag_)
    End Sub

    ''' <summary>
    ''' Enter in the code/name cell of a line: the stock of the issuing store (spgettonxuatkho) matching the typed
    ''' text shows in dgvLookUp; Enter there fills the line with the chosen lot (its price, lot and expiry).
    ''' </summary>
    Public Sub LookUp()
        ' Works in two modes: with the lookup grid open it applies the chosen lot; otherwise it
        ' runs a search.
        If Not bEdit_ OrElse IsNothing(dgvChiTietPhieu.CurrentCell) OrElse IsNothing(oDrDortalorPhieu_) Then Return
        Dim sCot As String = dgvChiTietPhieu.Columns(dgvChiTietPhieu.CurrentCell.ColumnIndex).Name
        If dgvLookUp.Visible AndAlso Not IsNothing(dgvLookUp.CurrentRow) Then
            Dim rTon As DataRow = CType(dgvLookUp.CurrentRow.DataBoundItem, DataRowView).Row
            ' EndEdit commits the cell being typed in before the row is chosen or created.
            dgvChiTietPhieu.EndEdit()
            Dim odr As DataRow
            If dgvChiTietPhieu.CurrentRow.IsNewRow OrElse IsNothing(dgvChiTietPhieu.CurrentRow.DataBoundItem) Then
                ' A new line starts with quantity 1 and is added to the table before values are
                ' copied.
                odr = dtPhieuChiTiet_.NewRow() : odr("soluong") = 1 : dtPhieuChiTiet_.Rows.Add(odr)
            Else
                odr = CType(dgvChiTietPhieu.CurrentRow.DataBoundItem, DataRowView).Row
            End If
            For Each c As DataColumn In rTon.Table.Columns
                ' Only same-named, writable columns are copied, and never soluong, so an existing
                ' line keeps its quantity.
                If dtPhieuChiTiet_.Columns.Contains(c.ColumnName) AndAlso Not dtPhieuChiTiet_.Columns(c.ColumnName).ReadOnly AndAlso c.ColumnName <> "soluong" Then odr(c.ColumnName) = rTon(c)
            Next
            dgvLookUp.Visible = False
            bEditCT_ = True
            btnLuu.Enabled = True
            ' The grid follows the DefaultView order, so the row index is looked up there before
            ' moving to the quantity cell.
            Dim iRow As Integer = dtPhieuChiTiet_.DefaultView.Cast(Of DataRowView).ToList.FindIndex(Function(v) v.Row Is odr)
            If iRow >= 0 AndAlso iRow < dgvChiTietPhieu.RowCount Then dgvChiTietPhieu.CurrentCell = dgvChiTietPhieu.Rows(iRow).Cells("dgvcsoluong")
            Return
        End If
        ' Searches run only from the code or name column.
        If sCot <> "dgvcmaview" AndAlso sCot <> "dgvctenhh" Then Return
        Dim sTim As String = If(IsNothing(DgvFilterText), "", DgvFilterText.Text.Trim)
        If sTim.Length = 0 Then Return
        ' Each search reads the store's stock again for the saved slip's store, date and manx.
        dtTonXuat = duLieuLamViec_.StoredToDatatable("[spgettonxuatkho]", sErrMsg_,
            "makk", SqlDbType.Int, oDrDortalorPhieu_("makk"),
            "ngay", SqlDbType.DateTime, oDrDortalorPhieu_("ngay"),
            "manx", SqlDbType.Int, oDrDortalorPhieu_("manx"))
        If IsNothing(dtTonXuat) Then ThongBao.Hien(71400, sErrMsg_) : Return
        ' Quotes are doubled for the RowFilter literal: a'b becomes a''b. The code column matches
        ' from the start of the value; the name column matches anywhere.
        Dim sLoc As String = sTim.Replace("'", "''")
        dtTonXuat.DefaultView.RowFilter = If(colLookUp_, "maview LIKE '" & sLoc & "%'", "tenhh LIKE '%" & sLoc & "%'")
        If dgvLookUp.ColumnCount = 0 Then DinhDangLuoi(dgvLookUp, dtTonXuat, sDinhDangLookUpThuoc_, 0, "dgvc", 0, False, False)
        dgvLookUp.AutoGenerateColumns = False
        dgvLookUp.DataSource = dtTonXuat.DefaultView
        ' The lookup grid shows only when at least one row matches.
        dgvLookUp.Visible = dtTonXuat.DefaultView.Count > 0
        If dgvLookUp.Visible Then dgvLookUp.BringToFront()
    End Sub

    Private Sub dgvChiTietPhieu_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles dgvChiTietPhieu.EditingControlShowing
        ' TryCast yields Nothing for editors that are not text boxes; LookUp then treats the
        ' search text as empty. colLookUp_ records whether the code column is being edited.
        DgvFilterText = TryCast(e.Control, TextBox)
        colLookUp_ = dgvChiTietPhieu.CurrentCell IsNot Nothing AndAlso dgvChiTietPhieu.Columns(dgvChiTietPhieu.CurrentCell.ColumnIndex).Name = "dgvcmaview"
    End Sub
#End Region

#Region "Sự kiện"
    ''' <summary>Approves the slip (its stock is issued: spduyetnhapduocnhapxuat), or takes the approval back.</summary>
    Private Sub btnDuyet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDuyet.Click
        ' Refused while editing or during programmatic changes.
        If bEdit_ OrElse bIgnoreFlag_ Then Return
        If IsNothing(oDrDortalorPhieu_) Then
            ThongBao.Hien(70804, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            Return
        End If
        ' The permission checked depends on bTachQuyenXuat. The closing-period check uses the
        ' stored date and store.
        If Not CheckQuyen(LoaiQuyen.NhapXuat, If(bTachQuyenXuat, Quyens.DuocNhapXuatPhieuXuat, Quyens.DuocNhapXuat), ChucNang.CapNhat, "", True, "", "", True) Then Return
        If Not modTanchkKhoaSoDuoc(oDrDortalorPhieu_("ngay"), oDrDortalorPhieu_("makk"), Nothing, Nothing, 0) Then Return
        ' Toggles the current approval state: an approved slip is un-approved, and the other way
        ' round.
        Dim bDuyet As Boolean = Not CBool(oDrDortalorPhieu_("danhap"))
        ' With digital signing on, spchkkysoduocnhapxuat can block the action. Its oOut code is
        ' shown with the slip number.
        If iSuDungKySo_ <> 0 Then
            Dim oKy As Object = duLieuLamViec_.StoredExecReturn("[spchkkysoduocnhapxuat]", sErrMsg_, New String() {"sOut", "4000", "oOut", "8"},
                New Object() {"manx", SqlDbType.Int, oDrDortalorPhieu_("manx"), "bduyet", SqlDbType.Bit, True, "bsuaxoa", SqlDbType.Bit, False, "sOut", SqlDbType.NVarChar, "", "oOut", SqlDbType.Int, 0})
            If IsNothing(oKy) Then ThongBao.Hien(71400, sErrMsg_) : Return
            If Not String.IsNullOrEmpty(oKy(0).ToString) Then ThongBao.Hien(oKy(1), oDrDortalorPhieu_("sophieu")) : Return
        End If
        Dim oRet As Object = duLieuLamViec_.StoredExecReturn("[spduyetnhapduocnhapxuat]", sErrMsg_, {"sout", 4000},
            {"manx", SqlDbType.Int, oDrDortalorPhieu_("manx"), "danhap", SqlDbType.Bit, bDuyet, "sout", SqlDbType.NVarChar, "", "manvduyetphieu", SqlDbType.Int, iNguoiDungID_})
        If IsNothing(oRet) Then ThongBao.Hien(71400, sErrMsg_) : Return
        If Not String.IsNullOrEmpty(oRet(0).ToString) Then ThongBao.Hien(71400, oRet(0).ToString) : Return
        ' AcceptChanges keeps the locally updated danhap from counting as a pending change in the
        ' next table write.
        oDrDortalorPhieu_("danhap") = bDuyet
        oDrDortalorPhieu_.AcceptChanges()
        LuuVetNguoiDung(DuLieuLV.NhapXuat, If(bDuyet, "Duyệt", "Hủy duyệt") & " phiếu xuất: manx {" & oDrDortalorPhieu_("manx") & "}, sophieu {" & oDrDortalorPhieu_("sophieu") & "}", "NHAPXUAT", 0, "")
        NapThongTinPhieu(oDrDortalorPhieu_)
    End Sub

    ''' <summary>The first click opens the slip date for change; the second writes the slip with it (LuuDortalorPhieu checks it).</summary>
    Private Sub btnSuaNgay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSuaNgay.Click
        SuaTruongPhieu(btnSuaNgay, ucdateNgayPhieu)
    End Sub

    Private Sub btnSuaLoaiPhieu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSuaLoaiPhieu.Click
        SuaTruongPhieu(btnSuaLoaiPhieu, txtloaiphieu)
    End Sub

    Private Sub SuaTruongPhieu(ByVal btn As Button, ByVal ctl As Control)
        If bEdit_ OrElse IsNothing(oDrDortalorPhieu_) Then Return
        ' The control is reached by reflection, so it must expose a writable ReadOnly property.
        Dim pReadOnly = ctl.GetType().GetProperty("ReadOnly")
        ' btn.Tag holds the state: CBool(Nothing) is False, so the first click opens the field. An
        ' approved slip cannot be changed.
        If Not CBool(btn.Tag) Then
            If CBool(oDrDortalorPhieu_("danhap")) Then ThongBao.Hien(70809, oDrDortalorPhieu_("sophieu")) : Return
            If Not modTanchkKhoaSoDuoc(oDrDortalorPhieu_("ngay"), oDrDortalorPhieu_("makk"), Nothing, Nothing, 0) Then Return
            btn.Tag = True
            pReadOnly.SetValue(ctl, False)
            ActiveControl = ctl
            Return
        End If
        ' Focus moves to the button because LuuDortalorPhieu refuses to save while focus is in
        ' panDortalorPhieu or one of its direct children. bEditCP_ lets the save run. On refusal,
        ' the stored values are shown again.
        btn.Tag = False
        pReadOnly.SetValue(ctl, True)
        ActiveControl = btn
        bEditCP_ = True
        If Not LuuDortalorPhieu(sErrMsg_) Then NapThongTinPhieu(oDrDortalorPhieu_)
        bEditCP_ = False
    End Sub

    ''' <summary>The blood bags issued on the current line (frmchongoimau); the chosen bag's values go into the line.</summary>
    Private Sub btngoimau_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btngoimau.Click
        If IsNothing(oDrDortalorPhieu_) Then Return
        ' The current line's manxct is passed only when it is numeric.
        Dim f As New frmchongoimau With {.makk = CInt(oDrDortalorPhieu_("makk"))}
        If Not IsNothing(dgvChiTietPhieu.CurrentRow) AndAlso Not dgvChiTietPhieu.CurrentRow.IsNewRow AndAlso IsNumeric(dgvChiTietPhieu.CurrentRow.Cells("dgvcmanxct").Value) Then f.manxct = CInt(dgvChiTietPhieu.CurrentRow.Cells("dgvcmanxct").Value)
        ' Nothing is applied if edit mode ended or the current line has no bound row.
        If f.ShowDialog(Me) <> DialogResult.OK OrElse IsNothing(f.RowSelect) OrElse Not bEdit_ OrElse IsNothing(dgvChiTietPhieu.CurrentRow) OrElse IsNothing(dgvChiTietPhieu.CurrentRow.DataBoundItem) Then Return
        Dim odr As DataRow = CType(dgvChiTietPhieu.CurrentRow.DataBoundItem, DataRowView).Row
        ' Copies every same-named writable column, soluong included, unlike LookUp.
        For Each c As DataColumn In f.RowSelect.Table.Columns
            If dtPhieuChiTiet_.Columns.Contains(c.ColumnName) AndAlso Not dtPhieuChiTiet_.Columns(c.ColumnName).ReadOnly Then odr(c.ColumnName) = f.RowSelect(c)
        Next
        bEditCT_ = True
    End Sub

    ''' <summary>Shows (or hides) the issue price and amount columns.</summary>
    Private Sub chkhiendongiaban_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkhiendongiaban.CheckedChanged
        For Each sCot In {"dgvcdongiaxuat", "dgvcthanhtienxuat"}
            ' Each column is checked first, since the grid's layout may not contain it.
            If Not IsNothing(dgvChiTietPhieu.Columns(sCot)) Then dgvChiTietPhieu.Columns(sCot).Visible = chkhiendongiaban.Checked
        Next
    End Sub

    ''' <summary>Keeps the delete-line picture at the right of the name column's header.</summary>
    Private Sub dgvChiTietPhieu_ColumnWidthChanged(ByVal sender As Object, ByVal e As DataGridViewColumnEventArgs) Handles dgvChiTietPhieu.ColumnWidthChanged
        If IsNothing(dgvChiTietPhieu.Columns("dgvctenhh")) OrElse Not dgvChiTietPhieu.Columns("dgvctenhh").Visible OrElse IsNothing(picXoaDong.Parent) Then Return
        LocationControlInDTG(picXoaDong, dgvChiTietPhieu, dgvChiTietPhieu.Columns("dgvctenhh"), -2, 2)
    End Sub

    Private Sub extbtnLocDS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles extbtnLocDS.Click
        btnLamTuoiDS_Click(sender, e)
    End Sub

    Private Sub picDSInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picDSInfo.Click
        If IsNothing(oDrDortalorPhieu_) OrElse IsDBNull(oDrDortalorPhieu_("ailam")) Then Return
        ThongBao.Hien(71613, LayAiLam(oDrDortalorPhieu_("ailam")))
    End Sub

    Private Sub picChitietInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picChitietInfo.Click
        If IsNothing(dgvChiTietPhieu.CurrentRow) OrElse dgvChiTietPhieu.CurrentRow.IsNewRow OrElse IsNothing(dgvChiTietPhieu.CurrentRow.DataBoundItem) Then Return
        Dim odr As DataRow = CType(dgvChiTietPhieu.CurrentRow.DataBoundItem, DataRowView).Row
        If IsDBNull(odr("ailam")) Then Return
        ThongBao.Hien(71613, LayAiLam(odr("ailam")))
    End Sub

    ''' <summary>Frees a slip left locked (picMoKhoaPhieu shows only on one).</summary>
    Private Sub picMoKhoaPhieu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picMoKhoaPhieu.Click
        If bEdit_ OrElse IsNothing(oDrDortalorPhieu_) Then Return
        If KhoaPhieu(False, oDrDortalorPhieu_, sErrMsg_) Then picMoKhoaPhieu.Visible = False
    End Sub

    ''' <summary>Folds the slip list to 30 pixels, or opens it to the width kept in panDS.Tag.</summary>
    Private Sub picShowDS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picShowDS.Click
        If panDS.Width > 30 Then
            panDS.Width = 30
        Else
            ' panDS.Tag was set to the designed width in the Load handler.
            panDS.Width = CInt(panDS.Tag)
        End If
    End Sub

    Private Sub picXoaDong_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picXoaDong.Click
        XoaDong()
    End Sub

    ''' <summary>The deliverer is picked among the staff of the giving unit (unless the slip type is signed).</summary>
    Private Sub txtDonViGiao_ValueChanged(ByVal sender As Object, ByVal e As LrTextBoxValueChangedEventArgs) Handles txtDonViGiao.ValueChanged
        ' When the slip type is signed, the deliverer filter is left unchanged. A non-numeric or
        ' missing unit Tag clears the filter.
        If iSuDungKySo_ = 0 OrElse IsNothing(txtloaiphieu.LrBanGhi) OrElse Not txtloaiphieu.LrBanGhi("kyso") Then
            txtnguoigiao.LrDieuKienLoc = If(Not IsNothing(txtDonViGiao.Tag) AndAlso IsNumeric(txtDonViGiao.Tag), "makk = " & txtDonViGiao.Tag, "")
        End If
    End Sub

    ''' <summary>The receiver is picked among the staff of the receiving department (unless the slip type is signed).</summary>
    Private Sub txtBoPhanNhan_ValueChanged(ByVal sender As Object, ByVal e As LrTextBoxValueChangedEventArgs) Handles txtBoPhanNhan.ValueChanged
        If iSuDungKySo_ = 0 OrElse IsNothing(txtloaiphieu.LrBanGhi) OrElse Not txtloaiphieu.LrBanGhi("kyso") Then
            txtnguoinhan.LrDieuKienLoc = If(Not IsNothing(txtBoPhanNhan.Tag) AndAlso IsNumeric(txtBoPhanNhan.Tag), "makk = " & txtBoPhanNhan.Tag, "")
        End If
    End Sub

    ''' <summary>The drug-destruction council of the slip (its screen, frmHoiDongKiemNhap, stands in no part: nothing opens).</summary>
    Private Sub btnSuaHoiDongKiemNhap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSuaHoiDongKiemNhap.Click
        If bEdit_ OrElse IsNothing(oDrDortalorPhieu_) Then Return
        OpenNewFormWBase(New WBase("frmHoiDongKiemNhap", oDrDortalorPhieu_("manx")), "", "", True)
    End Sub

    ''' <summary>The position of the line entered among the slip's lines, as labdemds shows it for the slips.</summary>
    Private Sub dgvChiTietPhieu_RowEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvChiTietPhieu.RowEnter
        ' Position is the 1-based row index over the DefaultView count.
        labTTChiTietPhieu.Text = "(" & (e.RowIndex + 1) & "/" & If(IsNothing(dtPhieuChiTiet_), 0, dtPhieuChiTiet_.DefaultView.Count) & ")"
    End Sub

    ''' <summary>The lot entered in the lookup stays in view, so Enter (LookUp) takes the one shown.</summary>
    Private Sub dgvLookUp_RowEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvLookUp.RowEnter
        If dgvLookUp.Visible AndAlso e.RowIndex >= 0 AndAlso Not dgvLookUp.Rows(e.RowIndex).Displayed Then dgvLookUp.FirstDisplayedScrollingRowIndex = e.RowIndex
    End Sub

    ''' <summary>
    ''' Signs the slip shown as its approver (|manvduyetphieu|); spchkkysoduocnhapxuat may refuse it, showing its message
    ''' with the slip number.
    ''' </summary>
    Private Sub picKySo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picKySo.Click
        ' Needs a slip row from a table that has a daky column.
        If bEdit_ OrElse IsNothing(oDrDortalorPhieu_) OrElse Not oDrDortalorPhieu_.Table.Columns.Contains("daky") Then Return
        Dim oOut As Object = duLieuLamViec_.StoredExecReturn("[spchkkysoduocnhapxuat]", sErrMsg_, New String() {"sOut", "4000", "oOut", "8"},
            New Object() {"manx", SqlDbType.Int, oDrDortalorPhieu_("manx"), "bduyet", SqlDbType.Bit, True, "bsuaxoa", SqlDbType.Bit, False, "sOut", SqlDbType.NVarChar, "", "oOut", SqlDbType.Int, 0})
        If IsNothing(oOut) Then ThongBao.Hien(71400, sErrMsg_) : Return
        If Not String.IsNullOrEmpty(oOut(0).ToString) Then ThongBao.Hien(oOut(1), oDrDortalorPhieu_("sophieu")) : Return
        Dim sKySo As String = ""
        ' Signs a one-row copy of the slip in a table named "PH". The returned signature is kept
        ' in daky and accepted locally.
        Dim tbPhieu As DataTable = oDrDortalorPhieu_.Table.Clone
        tbPhieu.ImportRow(oDrDortalorPhieu_)
        tbPhieu.TableName = "PH"
        If ModWKySo.KySoXML(tbPhieu, KySoPhieu.PhieuLinh, CDate(oDrDortalorPhieu_("ngay")), ModWKySo.KySoKeyKhoiTao(oDrDortalorPhieu_, KySoPhieu.PhieuLinh), sKySo) Then
            oDrDortalorPhieu_("daky") = sKySo
            oDrDortalorPhieu_.AcceptChanges()
            ' The icon state depends on whether the signature text contains |manvduyetphieu|.
            picKySo.Image = KySoBitmap(If(sKySo.Contains("|manvduyetphieu|"), "1", ""))
        End If
    End Sub

    ''' <summary>
    ''' While browsing, a slip number typed here selects that slip in the list; until one is found, add/edit/delete wait
    ''' (bDangTimTheoPhieu_).
    ''' </summary>
    Private Sub txtSoPhieu_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSoPhieu.TextChanged
        ' Reacts only to the user's typing (Modified), while browsing and outside programmatic
        ' changes.
        If bIgnoreFlag_ OrElse bEdit_ OrElse Not txtSoPhieu.Modified OrElse IsNothing(dtDSPhieu_) Then Return
        ' Matching is on trimmed text and ignores case. The DefaultView index equals the grid row
        ' index, and the first visible cell is selected.
        Dim i As Integer = dtDSPhieu_.DefaultView.Cast(Of DataRowView).ToList.FindIndex(Function(v) String.Equals(v("sophieu").ToString, txtSoPhieu.Text.Trim, StringComparison.OrdinalIgnoreCase))
        bDangTimTheoPhieu_ = i < 0
        If i >= 0 AndAlso i < dgvDSPhieu.RowCount Then dgvDSPhieu.CurrentCell = dgvDSPhieu.Rows(i).Cells.Cast(Of DataGridViewCell).FirstOrDefault(Function(c) c.Visible)
    End Sub

    ''' <summary>Entering the return-invoice box reads its list (spgetdsphieunhaphoadoncongnoduoc) again, so invoices entered meanwhile show.</summary>
    Private Sub txtsohoadontra_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtsohoadontra.Enter
        ' Clearing LrDuLieu only when the box is writable leaves a read-only box's list untouched.
        If Not txtsohoadontra.ReadOnly Then txtsohoadontra.LrDuLieu = Nothing
    End Sub
#End Region
End Class

Imports LrHelperCore
Imports LrSystemCore

Partial Public Class frmXuatKho
    Inherits System.Windows.Forms.Form

    Public Function LuuDortalorPhieu(Optional ByRef _msg As String = "") As Boolean
        ' Nothing edited, or a save already under way (bIgnoreFlag_ is set while numbers are
        ' generated), counts as success so callers can move on without saving.
        If Not bEditCP_ OrElse bIgnoreFlag_ Then Return True
        ' While focus is still in the header panel, saving is refused so a half-typed header field
        ' is not saved.
        If Me.ActiveControl Is panDortalorPhieu OrElse Me.ActiveControl.Parent Is panDortalorPhieu Then Return False

        Dim oId As Date = Nothing, oHd As Object = Nothing

        Dim sPrexPhieu As String = "" 'Tiền tố, ngày tháng trước số phiếu.
        Dim sChuoi As String = "00000000"

        Dim dNgayGioCP_ As DateTime = CDate(ucdateNgayPhieu.LrNgay & " " & ucdateNgayPhieu.LrGio)

        Dim oCtrlLoi_ As Control() = {}
        Dim oTuongTac_ As Object = Nothing

        sErrMsg_ = ""

        'Kiểm tra các đối tượng bắt buộc nhập.
        If String.IsNullOrWhiteSpace(txtloaiphieu.Text) Then
            ' The array grows by one for each missing field, in screen order, so oCtrlLoi_(0) is
            ' the first missing field and gets focus below.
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
        ' The blood-receiving unit is only required when no voucher types are fixed, bXuatMauTTYT_
        ' is on and the lookup has rows to choose from.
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

        If sErrMsg_.Length > 0 Then
            bCancelFlag_ = True
            ' Drops the trailing ", ", e.g. "Ngày, Kho xuất, " becomes "Ngày, Kho xuất".
            ThongBao.Hien(71601, sErrMsg_.Remove(sErrMsg_.Length - 2))
            If Not IsNothing(dgvChiTietPhieu.CurrentCell) Then dgvChiTietPhieu.CurrentCell.ReadOnly = True
            Me.ActiveControl = oCtrlLoi_(0)
            Return False
        End If

        ' An unknown store stops the save without a message.
        Dim oDrDmloaikho = dtDmkk_.Select("makk = " & txtKhoNhap.Tag)
        If oDrDmloaikho.Length <= 0 Then
            Return False
        End If

        ' The store type decides which permission set is checked; other store types pass without a
        ' permission check.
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

        If Not modTanchkKhoaSoDuoc(ucdateNgayPhieu.Value, txtKhoNhap.Tag, Nothing, Nothing, 0) Then
            ucdateNgayPhieu.Focus() : Return False
        End If


        If bNew_ Then
            oDrDortalorPhieu_ = dtDSPhieu_.NewRow()

            ' Set while the numbers are generated so a new call to this function returns early.
            bIgnoreFlag_ = True
            ' The manx prefix is the two-digit year plus "0", e.g. "240" for 2024, followed by a
            ' five-digit counter.
            Me.txtmanx.Text = fSinhMa("duocnhapxuat", "manx", dNgayGioCP_.ToString("yy") & "0", "", "00000", False, False, "", "")

            Dim oDr = dtDmloaiphieu_.Select("maloai = " & If(IsNothing(txtloaiphieu.Tag), -1, txtloaiphieu.Tag))
            If oDr.Length > 0 Then
                Dim oDtDmloaiphieu_ = oDr.CopyToDataTable
                oHd = oDtDmloaiphieu_.Rows(0)("dauphieu")
                If String.IsNullOrWhiteSpace(oHd.ToString) Then
                    oHd = Nothing
                End If
                sPrexPhieu = oDtDmloaiphieu_.Rows(0)("dinhdangsophieu")
                ' The dinhdangsophieu value of the voucher type is used as a date format string on
                ' the voucher date.
                sPrexPhieu = dNgayGioCP_.ToString(sPrexPhieu)
                ' The counter is padded so prefix plus counter is 8 characters: "yy" gives
                ' "000000", "yyMM" gives "0000", and a prefix of 8 or more characters gets no
                ' padding.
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
            ' The number starts with the type's dauphieu, or "XK" when it is empty, e.g. "XK24"
            ' followed by a six-digit counter.
            txtSoPhieu.Text = fSinhMa("duocnhapxuat", "sophieu", If(Not IsNothing(oHd) AndAlso Not String.IsNullOrEmpty(oHd.ToString), oHd, "XK") & sPrexPhieu, "", sChuoi, False, False, "", "")

            bIgnoreFlag_ = False
        End If

        If Not bNew_ Then
            ' A change of store or date/time on a saved voucher is checked by the server first; a
            ' positive oOut rejects it and the old values are put back.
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

            ' A month change (yyMM) is sent with the old month as a number, e.g. 2405; a non-empty
            ' sOut rejects it, shown with oOut as the message code when positive, else 71400.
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

        ' The form is copied into the row only after every check has passed, so a rejected edit
        ' never reaches the row.
        LayDuLieuCP(oDrDortalorPhieu_)

        If bNew_ Then
            oDrDortalorPhieu_("lock") = False
            oDrDortalorPhieu_("loai") = -1
            oDrDortalorPhieu_("danhap") = False
            dtDSPhieu_.Rows.Add(oDrDortalorPhieu_)
            sNoidungLuuVet_ = LayDuLieuLuuVet(oDrDortalorPhieu_, "phiếu Xuất {" & txtloaiphieu.Text & "}:" & vbCrLf, Nothing, "", True)
        Else
            sNoidungLuuVet_ = New XElement("pre", vbLf & "manx {" & txtmanx.Text & "}," & vbLf & "sophieu {" & txtSoPhieu.Text & "}" & vbLf).Value
            sNoidungLuuVet_ = LayDuLieuLuuVet(oDrDortalorPhieu_, "phiếu Xuất {" & txtloaiphieu.Text & "}:" & sNoidungLuuVet_, Nothing, "", True)
        End If

        ' The whole table is written, so the new row must already be added above.
        oTuongTac_ = duLieuLamViec_.CNDatatable(dtDSPhieu_, "duocnhapxuat", _msg, True)

        If Not oTuongTac_ Then
            ThongBao.Hien(71400, _msg)
            If bNew_ Then
                ' RejectChanges on an added row takes it out of the table; the edited row is
                ' instead reverted and reloaded into the form.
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

            ' Only stores with makktl 16 show the blood button; bXuatMau is only ever set to True
            ' here.
            oDtdmhd = duLieuLamViec_.LayBangDL("Select 1 From dmkksd b1 (nolock) Where b1.makk=" & CLng(Val(txtKhoNhap.Tag)) & " And b1.makktl=16", "", False)

            If Not IsNothing(oDtdmhd) AndAlso oDtdmhd.Rows.Count > 0 Then
                btngoimau.Visible = True
                bXuatMau = True
            Else
                btngoimau.Visible = False
            End If
            ' The audit entry is written only after the save succeeded.
            LuuVetNguoiDung(DuLieuLV.SeltaroChuc, sNoidungLuuVet_, "NHAPXUAT", 0L, "")

            ' These updates run after the save, so a failure here is only shown and the function
            ' still returns True.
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
                bNew_ = False
                ' The new voucher is taken to be the last row of the list, which is marked green
                ' and selected.
                Dim oDong = dgvDSPhieu.DataSource.Rows.Count - 1
                dgvDSPhieu.Rows(oDong).DefaultCellStyle.ForeColor = Color.FromArgb(12, 152, 19)
                dgvDSPhieu.CurrentCell = dgvDSPhieu.Rows(oDong).Cells("dgvcsophieu")
            End If
            ' Keys are form name plus control name; the saved values become the defaults for the
            ' next voucher.
            mIni_.WriteString(Me.Name & txtDonViGiao.Name, Me.Name, Nothing) = oDrDortalorPhieu_("madvg").ToString
            mIni_.WriteString(Me.Name & txtBoPhanNhan.Name, Me.Name, Nothing) = oDrDortalorPhieu_("mabpn").ToString

            SetDefCheckedMH(Me.txtDiaDiem)

            mIni_.WriteString(Me.Name & txtDoiTuong.Name, Me.Name, Nothing) = oDrDortalorPhieu_("madoituong").ToString

            mIni_.WriteString(Me.Name & txtKhoNhap.Name, Me.Name, Nothing) = oDrDortalorPhieu_("makk").ToString

            bEditCP_ = False
            Return True
        End If
    End Function

    ''' <summary>
    ''' Always allows the voucher.
    ''' </summary>
    Public Function CheckKhoaPhieu(ByVal _manx As Integer) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Always reports success and changes nothing.
    ''' </summary>
    Public Function KhoaPhieu(ByVal _khoa As Boolean, ByRef _dtr As DataRow, Optional ByRef _msg As String = "") As Boolean
        Return True
    End Function

    Private Sub frmNhapKho_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        DongBoLuoi(dgvDSPhieu, dgvChiTietPhieu, dgvLookUp)

        DanhSTTLuoi(dgvChiTietPhieu)

        ' The full width is kept in Tag before the list may be collapsed to 30 on screens narrower
        ' than 1280.
        panDS.Tag = panDS.Width

        If Screen.PrimaryScreen.Bounds.Width < 1280 Then
            panDS.Width = 30
            picShowDS.Image = My.Resources.r5
        End If
        ' The print defaults are kept apart for each first voucher type.
        If Not IsNothing(oMaLoai_) AndAlso Not IsNothing(oMaLoai_(0)) Then
            btnInPhieuXuat.KeyMacDinh = btnInPhieuXuat.Name & "_" & oMaLoai_(0).ToString
        End If

        'Dich Loi Nhan Dien
        Dich(Me, "")
    End Sub

End Class

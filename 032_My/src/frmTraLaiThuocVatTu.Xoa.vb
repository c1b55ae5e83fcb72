' Handles deleting a return slip for drugs and supplies, sets up the form on load, saves a new
' slip's header when its fields are validated, and reacts to changes of patient visit and of the
' selected slip. The row oDrDortalorPhieu_ is the current slip: dtgTraLai_RowEnter assigns it, and
' both the delete handler and the header save read it. smakcb_ is set in Uc_HanhChinh_MaKcbChanged
' and used in later queries. dtDmKK_ is loaded in the Load handler and consulted by the delete
' handler, so the form must be loaded before a delete can work. Deletion runs a chain of checks,
' and any one of them can stop it before the deletephieutralai procedure is called.
Imports LrHelpersNoiTru.ClsQueries
Imports System.Data.SqlClient
Imports LrSystemCore
Imports System.Linq
Imports System.Data
Imports LrHelperCore
Imports LrHelperCore.ModQuavoVia
Imports LrHelperCore.ClsThanhToan
Imports LrHelperCore.ModHieuHel

Partial Public Class frmTraLaiThuocVatTu
    Inherits System.Windows.Forms.Form

#Region "Events"
    ''' <summary>
    ''' Each guard below returns early. The slip is deleted only after every check passes and the
    ''' user confirms.
    ''' </summary>
    Private Sub btnXoa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXoa.Click
        ' A slip must be selected first; selecting a row in dtgTraLai fills this row.
        If IsNothing(oDrDortalorPhieu_) Then
            ThongBao.Hien(70804)

            Exit Sub
        End If
        '----------Kiem tra phen quyen
        If Not Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.eChucNang, Quyens.TraLaiThuocVatTu, ChucNang.Xoa) Then

            Exit Sub
        End If
        ' makk is inserted without quotes, so the filter compares it as a number. When no catalog
        ' row matches, control goes to the final Else, which reports that the department is
        ' missing from the catalog.
        Dim r() As DataRow = dtDmKK_.Select("makk = " & oDrDortalorPhieu_("makk"))
        If r.Length > 0 Then
            Dim iMaloaiKK As Object = r(0)("maloaikk")
            ' 1: khong thuoc khoa noi tru, ngoại trú, 3) khoa khac (khoa duoc, vat tu, ...)
            If (iMaloaiKK = 1 OrElse iMaloaiKK = 3) OrElse iMaloaiKK = 4 Then
                If Not Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.eKhoa, oDrDortalorPhieu_("makk"), ChucNang.Tim) Then
                    Exit Sub
                End If

            ElseIf iMaloaiKK = 2 OrElse iMaloaiKK = 5 Then 'noi tru
                If Not Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.eNoiTru, oDrDortalorPhieu_("makk"), ChucNang.Tim) Then
                    Exit Sub
                End If
            End If


            ' checkDangKyRaVien returning True also stops the delete.
            If chkDuyet.Checked Then
                ThongBao.Hien(90551) '!!!Phieu tra lai da duoc duyet, phai bo duyet

                Exit Sub
            ElseIf checkDangKyRaVien(smakcb_) Then
                Exit Sub
            End If

            Dim rRet As Object = Nothing

            ' This runs only when the signing setting is positive. The code reads rRet(0) as the
            ' text output and rRet(1) as the numeric output, in the order of the output names.
            ' Non-empty text blocks the delete, and the numeric output is shown as a message
            ' number together with the slip number.
            If ModThietLap.iSuDungKySo_ > 0 Then
                rRet = duLieuLamViec_.StoredExecReturn("[spchkkysotralai]" _
                                                    , sErrMsg_ _
                                                    , New String() {"sOut", "4000" _
                                                        , "oOut", "8"} _
                                                    , New Object() {"matralai", SqlDbType.Int, oDrDortalorPhieu_("matralai") _
                                                        , "bduyet", SqlDbType.Bit, False _
                                                        , "bsuaxoa", SqlDbType.Bit, True _
                                                        , "sOut", SqlDbType.NVarChar, "" _
                                                        , "oOut", SqlDbType.Int, 0 _
                                                        })

                'Neu rut phieu ky so thi cung chi cho phep xoa phieu rut
                If IsNothing(rRet) Then
                    ThongBao.Hien(71400, sErrMsg_) 'Loi thuc hien: ' &sErrMsg
                    Exit Sub
                Else
                    If Not String.IsNullOrEmpty(rRet(0).ToString) Then
                        ThongBao.Hien(rRet(1), oDrDortalorPhieu_("sophieu"))
                        Exit Sub
                    End If
                End If

            End If
            ' This follows the same pattern but uses its own msg5, so sErrMsg_ is left untouched.
            ' Here the returned text itself is passed as the message argument.
            If ModThietLap.iCpChiTienTheoChiPhi = 1 Then
                Dim msg5 As String = ""
                rRet = duLieuLamViec_.StoredExecReturn("[checkdalapphieuchi]" _
                                                    , msg5 _
                                                    , New String() {"sOut", "4000" _
                                                        , "oOut", "8"} _
                                                    , New Object() {"matralai", SqlDbType.Int, oDrDortalorPhieu_("matralai") _
                                                        , "sOut", SqlDbType.NVarChar, "" _
                                                        , "oOut", SqlDbType.Int, 0 _
                                                        })

                If IsNothing(rRet) Then
                    ThongBao.Hien(71400, msg5) 'Loi thuc hien: ' & msg5
                    Exit Sub
                Else
                    If Not String.IsNullOrEmpty(rRet(0).ToString) Then
                        ThongBao.Hien(rRet(1), rRet(0).ToString)
                        Exit Sub
                    End If
                End If
            End If

            ' If DaChuyenKhoa returns True for the current inpatient flag, the delete stops.
            If Uc_HanhChinh.DaChuyenKhoa(bLaNoiTru, True) Then

                Exit Sub
            End If

            ' msg is a form-level variable shared with other calls in this file. If any rows come
            ' back, each item becomes its own line "mahh - tenhh". For example, two rows give a
            ' string that starts with a line break and has two item lines.
            Dim dt As DataTable = duLieuLamViec_.StoredToDatatable("checkphieudacochitietkhoa", msg _
                                                , New Object() {"matralai", SqlDbType.Int, oDrDortalorPhieu_("matralai")})
            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                Dim sTen As String = ""
                For Each r1 As DataRow In dt.Rows
                    sTen = sTen + vbCrLf + r1("mahh") + " - " + r1("tenhh")
                Next
                ThongBao.Hien(90764, sTen)

                Exit Sub
            End If

            ' When this setting is on, detail lines that have a return value and whose
            ' mathanhtoanct appears in dt1 block the delete.
            If ModThietLap.bCamtrakhidaxuatHDDT Then

                ' These are payment detail pelrimex on receipts for this visit with guilenthue = 1.
                ' Single quotes in smakcb_ are doubled inside the literal.
                Dim dt1 As DataTable = duLieuLamViec_.LayBangDL("Select b2.mathanhtoanct From thuchi b1 (Nolock) Join thuchict b2 (Nolock) On b1.mathuchi=b2.mathuchi And b1.makcb ='" + Replace(smakcb_, "'", "''") + "' And b1.guilenthue =1")

                ' The array starts empty. Each ReDim Preserve grows it by one, so UBound points at
                ' the new slot. For example, length 0 becomes one element at index 0.
                Dim arrDaXuatHDDT As String() = New String() {}
                For Each r1 As DataRow In dtTraLaiCT.Rows

                    ' Lines with a null or empty tralai are skipped.
                    If Not ModGiapSys.IsDBNull(r1("tralai")) AndAlso r1("tralai").ToString <> "" Then
                        ' mathanhtoanct is inserted without quotes, so it is matched as a number.
                        If dt1.Select("mathanhtoanct=" & r1("mathanhtoanct")).Length > 0 Then
                            ReDim Preserve arrDaXuatHDDT(arrDaXuatHDDT.Length)
                            arrDaXuatHDDT(UBound(arrDaXuatHDDT)) = "SP:" & r1("phieuthanhtoan") & " -HH:" & r1("maview") & "-" & r1("tenhh")
                        End If
                    End If
                Next
                If arrDaXuatHDDT.Length > 0 Then
                    MsgBox("Có chi tiết đã xuất hóa đơn điện tử không thể lưu:" + vbCrLf + Join(arrDaXuatHDDT, vbCrLf), MsgBoxStyle.Critical)
                    Exit Sub
                End If
            End If

            ' Only Cancel aborts; any other answer goes on to the delete.
            If ThongBao.Hien(90307, txtSoPhieu.Text) = MsgBoxResult.Cancel Then 'Ban co muon xoa phieu xuat so '
                Exit Sub
            End If

            rRet = duLieuLamViec_.StoredExecReturn("deletephieutralai" _
                                                     , msg _
                                                     , New String() {"sOut", "4000" _
                                                        , "oOut", "8"} _
                                                     , New Object() {"matralai", SqlDbType.Int, oDrDortalorPhieu_("matralai") _
                                                        , "sOut", SqlDbType.NVarChar, "" _
                                                        , "oOut", SqlDbType.Int, 0 _
                                                        })
            ' Nothing means the call itself failed and msg holds the error. Otherwise, non-empty
            ' text output is shown as an error, and empty text counts as success.
            If IsNothing(rRet) Then
                ThongBao.Hien(71400, msg) 'Loi thuc hien: ' & msg
            Else
                If Not String.IsNullOrEmpty(rRet(0).ToString) Then
                    ThongBao.Hien(71400, rRet(0).ToString) 'Loi thuc hien
                Else
                    'Luuvet
                    Dim xlog As XElement
                    ' The XML literal's Value yields plain text with the embedded values, and that
                    ' text becomes the user log entry.
                    xlog = <pre>
Xóa phiếu trả lại thuốc:
matralai = {<%= oDrDortalorPhieu_("matralai") %>},
sophieu = {<%= txtSoPhieu.Text %>,
makcb = {<%= maKCB_ID %>}
</pre>
                    LuuVetNguoiDung(DuLieuLV.eDangKy, xlog.Value, Me.Name)
                    ThongBao.Hien(90559, txtSoPhieu.Text)
                    ' msg is cleared so that a failure message comes only from TinhTienBN. A
                    ' recalculation failure only warns; the slip stays deleted.
                    msg = ""
                    If Not TinhTienBN(maKCB_ID, TinhTienBNOptions.eChuyenKhoa, msg) Then
                        ThongBao.Hien(90303, msg)
                    End If
                    ' After a successful delete, the return adjustment runs and the patient is
                    ' reloaded so the screen reflects the removal.
                    dieuchinhtralai(maKCB_ID)
                    Uc_HanhChinh.NapBenhNhan(smakcb_)
                End If
            End If
        Else
            ' This is reached only when the slip's makk is not found in dtDmKK_.
            ThongBao.Hien("Khoa không có trong danh mục (hoặc không sử dụng)!")
        End If
    End Sub

    Private Sub btnIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub btnThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThoat.Click
        HuyThoat()
    End Sub

    ''' <summary>
    ''' Panel visibility depends on SDTongHopThuoc first, then DuocDuyet, then bDuyetNgay and
    ''' bHienCayDuyetChuaDuyet.
    ''' </summary>
    Private Sub frmTraLaiThuocVatTu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnLuu.Enabled = False
        ModDongBoLuoi.DongBoLuoi(dtgTraLai, dtgChuaDuyet, dtgChiTietTra, dtgDaDuyet)
        ' With SDTongHopThuoc on, both approval panels are hidden whatever DuocDuyet is.
        If ModThietLap.SDTongHopThuoc Then
            panDuyet.Visible = False
            PanelDH.Visible = False
        Else
            ' Approval mode hides PanelDS. Because dtgTraLai_RowEnter exits while PanelDS is
            ' hidden, selecting rows does not load slips in this mode.
            If DuocDuyet Then
                txtTuNgay.ReadOnly = False
                txtDenNgay.ReadOnly = False
                txtghichuduyet.ReadOnly = False
                panDuyet.Visible = True
                PanelDH.Visible = True
                PanelDS.Visible = False
                panbtn2.Visible = False
            Else
                If ModThietLap.bDuyetNgay Then
                    panDuyet.Visible = True
                    panDuyet.Width = 205

                Else
                    panDuyet.Visible = False
                End If
                txtTuNgay.ReadOnly = False
                txtDenNgay.ReadOnly = False
                If Not ModThietLap.bHienCayDuyetChuaDuyet Then
                    PanelDH.Visible = False
                Else
                    PanelDH.Visible = True
                End If
            End If
        End If
        Dim dNow As DateTime = get_Now()
        ' Taking the date part drops the time. For a current time of day D at 10:20, the range is
        ' D-7 at 00:00 through D at 23:59:59.
        txtTuNgay.Value = dNow.Date.AddDays(-7)
        txtDenNgay.Value = dNow.Date.AddDays(1).AddSeconds(-1)
        ' The approval date keeps the current time of day, unlike the range fields above.
        ucdatengayduyet.Value = dNow

        ' An empty INI value means False. Any other text goes through CBool, so "True" gives True.
        Dim sTemp As String = mIni_.ReadString("HienTatCacTiet", "", Me.Name)
        bHienTatCa = CBool(If(sTemp = "", False, sTemp))
        If bHienTatCa Then
            chkSuaDongThoiThem.Checked = True
        Else
            chkSuaDongThoiThem.Checked = False
        End If


        GetDefChecked(chkInNgayKhiDuyet, chkbonhommakcb)
        ' If chkbonhommakcb is checked once the stored defaults are applied, grouping is cleared
        ' on both list grids.
        If chkbonhommakcb.Checked Then
            grgDSChuaDuyet.GroupOn = ""
            grgDSDaDuyet.GroupOn = ""
        End If
        SetThongTinLuoi(Me.Name, dtgChuaDuyet, grgDSChuaDuyet)
        SetThongTinLuoi(Me.Name, dtgDaDuyet, grgDSDaDuyet)
        SetThongTinLuoi(Me.Name, dtgTraLai)
        dtgChiTietTra.MultiSelect = True
        dtgChuaDuyet.MultiSelect = True
        dtgDaDuyet.MultiSelect = True

        ' btnXoa_Click filters this table by makk.
        dtDmKK_ = duLieuLamViec_.StoredToDatatable("getdmkk", msg)

        LoadNutiCombo()
        LrSystemCore.CuaSo.Dich(Me)
    End Sub

    ''' <summary>
    ''' Returns True only when the procedure call succeeds and its text output is empty. The caller
    ''' passes a comma-joined list of mathanhtoanct values and the slip date.
    ''' </summary>
    Private Function checkNgayKeYLenh(ByVal ngay As Date, ByVal mathanhtoanct As String) As Boolean

        Dim rRet As Object = duLieuLamViec_.StoredExecReturn("[spchkngaytralaict]" _
                                               , msg _
                                               , New String() {"sOut", "4000" _
                                                   , "oOut", "8"} _
                                               , New Object() {"mathanhtoanct", SqlDbType.NVarChar, mathanhtoanct _
                                                   , "ngay", SqlDbType.DateTime, ngay _
                                                   , "sOut", SqlDbType.NVarChar, "" _
                                                   , "oOut", SqlDbType.Int, 0 _
                                                   })
        'Neu kiem tra thay ko cho ke vuot ngay ke y lenh thi khong luu
        If IsNothing(rRet) Then
            ThongBao.Hien(71400, msg) 'Loi thuc hien: ' & msg
            Return False
        Else
            If Not String.IsNullOrEmpty(rRet(0).ToString) Then
                ThongBao.Hien(rRet(1), rRet(0).ToString)

                Return False
            End If
        End If
        Return True
    End Function


#End Region
#Region "UserControl"
    ''' <summary>
    ''' Shared by four controls. Nothing happens unless a slip exists and bSuaDortalor_ is True.
    ''' </summary>
    Private Sub txtNguoiNhan_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ucdateNgay.Validated, txtLyDo.Validated, txtNguoiTra.Validated, txtNguoiNhan.Validated
        If TrangThaiThemSua = enumTrangThai.eChuaCo Or bSuaDortalor_ = False Then
            Exit Sub
        End If

        ' Only the month is compared, not the year. For example, with thangCheck 3, a date in
        ' April blocks when any line has tralai greater than 0, while a March date in another year
        ' passes.
        If ModThietLap._bTraLaiThuocVatTuTrongThang Then
            For Each dr As DataRow In CType(dtgChiTietTra.DataSource, DataTable).Rows
                If Not ModGiapSys.IsDBNull(dr("tralai")) AndAlso Not String.IsNullOrWhiteSpace(dr("tralai")) AndAlso dr("tralai") > 0 AndAlso ucdateNgay.Value.Month <> thangCheck AndAlso thangCheck <> Nothing Then
                    FocusAndSelectAll(ucdateNgay)
                    ThongBao.Hien(90819)

                    Exit Sub
                End If
            Next
        End If

        ' Only a new slip is saved here. In other states the code falls through to the last line.
        If TrangThaiThemSua = enumTrangThai.eThemMoi Then
            If chkDuyet.Checked Then
                ThongBao.Hien(90551) ' !!!Phieu tra lai da duoc duyet, phai bo duyet
                Exit Sub
            End If

            If ucdateNgay.Text = "" Then
                ucdateNgay.Focus()

                Exit Sub
            End If

            ' kiem tra ke y lenh
            Dim dr5() As DataRow = dtTraLaiCT.Select("ISNULL(datra,0) > 0")

            If dr5.Length > 0 Then
                ' This builds a distinct list. For example, values A, B, A give "A,B" for
                ' checkNgayKeYLenh.
                Dim msg4 As String() = New String() {}

                For Each r As DataRow In dr5
                    If Not msg4.Contains(CStr(r("mathanhtoanct"))) Then
                        ReDim Preserve msg4(msg4.Length)
                        msg4(UBound(msg4)) = r("mathanhtoanct")
                    End If
                Next

                If Not checkNgayKeYLenh(ucdateNgay.Value, Join(msg4, ",")) Then
                    Exit Sub
                End If
            End If

            If txtNguoiTra.Text = "" Then
                ThongBao.Hien(90552) 'Nguoi tra khong duoc de trong
                txtNguoiTra.Focus()

                Exit Sub
            End If

            If Not checkPhieuTraLai() Then

                Exit Sub
            Else
                If Not CheckChamCong(txtNguoiTra.Tag, ucdateNgay.Value) Then
                    MsgBox("Nhân viên <" & txtNguoiTra.Text & "> không đi làm trong ngày <" & ucdateNgay.Text & ">", MsgBoxStyle.Critical)

                    Exit Sub
                End If
                ' The header values are written into the row before the procedure call.
                ' AcceptChanges keeps them on success, and RejectChanges restores the previous
                ' values on failure.
                oDrDortalorPhieu_("ngay") = ucdateNgay.Value
                oDrDortalorPhieu_("makcb") = smakcb_
                oDrDortalorPhieu_("manv") = iNguoiDungID_
                oDrDortalorPhieu_("nguoitra") = txtNguoiTra.Tag
                ' An empty receiver Tag is stored as DBNull.
                oDrDortalorPhieu_("nguoinhan") = If(txtNguoiNhan.Tag.ToString = "", DBNull.Value, txtNguoiNhan.Tag)
                oDrDortalorPhieu_("lydo") = txtLyDo.Text

                ' On success, bSuaDortalor_ is cleared, so later Validated events exit at the
                ' first check until editing is enabled again.
                If duLieuLamViec_.StoredExec("settralai" _
                                          , msg _
                                          , New Object() {"matralai", SqlDbType.Int, oDrDortalorPhieu_("matralai") _
                                              , "sophieu", SqlDbType.NVarChar, txtSoPhieu.Text _
                                              , "makcb", SqlDbType.NVarChar, smakcb_ _
                                              , "ngay", SqlDbType.DateTime, ucdateNgay.Value _
                                              , "manv", SqlDbType.NVarChar, iNguoiDungID_ _
                                              , "ailam", SqlDbType.NVarChar, AiLam() _
                                              , "nguoitra", SqlDbType.NVarChar, txtNguoiTra.Tag _
                                              , "nguoinhan", SqlDbType.NVarChar, If(txtNguoiNhan.Tag.ToString = "", DBNull.Value, txtNguoiNhan.Tag) _
                                              , "duyet", SqlDbType.Bit, 0 _
                                              , "lydo", SqlDbType.NVarChar, txtLyDo.Text _
                                              , "ct", SqlDbType.Int, getNgayDKCT(maKCB_ID) _
                                              , "ttduyet", SqlDbType.Bit, 0 _
                                              }) Then

                    'Luu vet
                    Dim xlog As XElement
                    Dim s As String
                    ' The date is written as dd/MM/yyyy HH:mm. LayDuLieuLuuVet then adds the row's
                    ' data to the log text.
                    xlog = <pre>phiếu trả lại
matralai = {<%= oDrDortalorPhieu_("matralai") %>},
sophieu = {<%= oDrDortalorPhieu_("sophieu") %>},
ngay = {<%= CDate(oDrDortalorPhieu_("ngay")).ToString("dd/MM/yyyy HH:mm") %>},
makcb = {<%= oDrDortalorPhieu_("makcb") %>}
</pre>
                    s = xlog.Value
                    s = LayDuLieuLuuVet(oDrDortalorPhieu_, s, Nothing) ' Thêm dữ liệu Lưu vết cho danh mục.
                    LuuVetNguoiDung(DuLieuLV.eDangKy, s, "Trả lại")
                    oDrDortalorPhieu_.AcceptChanges()
                    bSuaDortalor_ = False
                Else
                    oDrDortalorPhieu_.RejectChanges()
                    ThongBao.Hien(71400, msg) 'Loi thuc hien: ' & msg

                End If
            End If
        End If
        ' This runs only when no earlier check exited. It hands on to pancuongphieu_Validated
        ' after txtLyDo is validated.
        If sender Is txtLyDo Then pancuongphieu_Validated(pancuongphieu, New EventArgs)

    End Sub

    ''' <summary>
    ''' In approval mode only smakcb_ changes. Otherwise the visit's department list and its slips
    ''' are loaded.
    ''' </summary>
    Private Sub Uc_HanhChinh_MaKcbChanged(ByVal sender As System.Object, ByVal e As LrHelperCore.uc_HanhChinh.MaKcbChangedEventArgs) Handles Uc_HanhChinh.MaKcbChanged
        smakcb_ = e.BanGhi("makcb")

        If DuocDuyet Then

        Else

            dtDmKhoa_ = duLieuLamViec_.StoredToDatatable("[spgetdskhoakeylenhtralai]", msg _
                                                    , New Object() {"makcb", SqlDbType.NVarChar, smakcb_})

            ' If the department list fails to load, adding and editing are disabled for this
            ' visit.
            If IsNothing(dtDmKhoa_) Then
                ThongBao.Hien(71400, msg) 'Loi thuc hien: ' & msg
                btnThem.Enabled = False
                btnSua.Enabled = False

                Exit Sub
            End If

            txtkhoake.LrDuLieu = dtDmKhoa_
            ' An empty sMakkWorking selects "0".
            txtkhoake.LrGiaTri = CStr(If(sMakkWorking = "", 0, sMakkWorking))

            loadTraLai(smakcb_)
        End If

    End Sub
#End Region
    ''' <summary>
    ''' Skipped while bDangNap is True or the list panel is hidden. Otherwise the bound row becomes
    ''' the current slip for the delete and save handlers, and its details are loaded.
    ''' </summary>
    Private Sub dtgTraLai_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgTraLai.RowEnter
        If bDangNap = True Or PanelDS.Visible = False Then

            Exit Sub
        End If
        Dim r As DataRow = DirectCast(dtgTraLai.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
        oDrDortalorPhieu_ = r
        loadTraLai_TraLaiCT()
    End Sub
End Class

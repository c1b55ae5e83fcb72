' Saves treatment-sheet payment data and guards the order-sheet workflow of the frmToDieuTri form.
' The save helpers each call one stored procedure and then check two results in turn: the error
' text from the call itself, then the status code the procedure returns. On success they accept
' the DataRow's changes and on failure they reject them. KiemTraDortalor chains the checks that
' must pass before the current sheet (oDrDortalor_) can be edited or deleted. CoQuyen and
' LocTuTruc pick the department that governs permissions and the dispensing-cabinet list, using
' the same rules for the operating room. The other routines reset, reorder or navigate the form's
' shared state (oDtDortalor_, cboSoPhieu, the bThem_/bSua_/bDangNap_/bDangTim_ flags).
Imports LrHelperCore
Imports LrHelperCore.ModWKySo
Imports LrSystemCore.ModConnectData
Imports LrSystemCore.ModThietLap
Imports LrSystemCore.ModPrirenorSys
Imports LrSystemCore.ModJalnolioSys
Imports LrSystemCore.Soldaren_ModPhanQuyen
Imports LrSystemCore.modReport
Imports LrSystemCore.ThongBao
Imports System
Imports System.Drawing
Imports System.Data
Imports System.Data.SqlDbType
Imports System.Reflection
Imports System.Windows.Forms

Partial Public Class frmToDieuTri

#Region ""

    ''' <summary>
    ''' Saves a new stt for two detail lines (iMaThanhToanCT1 and iMaThanhToanCT2) in a single
    ''' spupdthanhtoanctstt call. Both lines are sent together so the procedure receives the pair at
    ''' once. It returns True only when the call raised no error text and the procedure's status
    ''' code is 0.
    ''' </summary>
    Private Function LuuSTT(ByVal iMaThanhToanCT1 As Long, ByVal iSTT1 As Long, ByVal iMaThanhToanCT2 As Long, ByVal iSTT2 As Long, ByVal sAiLam As String) As Boolean
        Dim sThongBao As String = ""
        ' The string array lists thongbao1 with 8 and thongbao2 with 4000. These names are also
        ' passed last in the parameter array with initial values 0 and "". The procedure's results
        ' come back in oKetQua.
        Dim oKetQua = duLieuLamViec_.StoredExecReturn("spupdthanhtoanctstt", sThongBao, New String() {"thongbao1", "8", "thongbao2", "4000"}, _
                                                      New Object() {"mathanhtoanct1", BigInt, iMaThanhToanCT1, _
                                                                    "stt1", BigInt, iSTT1, _
                                                                    "mathanhtoanct2", BigInt, iMaThanhToanCT2, _
                                                                    "stt2", BigInt, iSTT2, _
                                                                    "ailam", NVarChar, sAiLam, _
                                                                    "thongbao1", Int, 0, "thongbao2", NVarChar, ""})
        ' A non-empty sThongBao means the call itself failed. That case takes the Else branch and
        ' shows message 52222 with that text. An empty sThongBao means the procedure ran, and its
        ' own status code is then checked.
        If sThongBao = "".ToString Then
            If oKetQua(0) <> 0 Then
                ' A non-zero oKetQua(0) is the procedure's message code and oKetQua(1) its text.
                ' Both are shown as returned.
                ThongBao.Hien(oKetQua(0), oKetQua(1))
                Return False
            End If
        Else
            ThongBao.Hien(52222, sThongBao)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Inserts a payment header by passing the whole DataRow to spinsthanhtoan instead of an
    ''' explicit parameter list. A Nothing row returns False without any call.
    ''' </summary>
    Private Function InsThanhToan(ByVal oDr As DataRow) As Boolean
        If oDr Is Nothing Then Return False
        Dim bKetQua As Boolean = False
        Dim sThongBao As String = ""
        Dim oKetQua = duLieuLamViec_.StoredCNDatarowWithOut(oDr, "spinsthanhtoan", New String() {"thongbao1", "8", "thongbao2", "4000"}, sThongBao)
        If sThongBao = "" Then
            If oKetQua(0) <> 0 Then
                ThongBao.Hien(oKetQua(0), oKetQua(1))
                ' RejectChanges puts the row back to its last accepted state. For a row that was
                ' only Added, this removes it from its table.
                oDr.RejectChanges()
            Else
                ' AcceptChanges marks the row Unchanged, so a later save pass will not treat it as
                ' pending.
                oDr.AcceptChanges()
                bKetQua = True
            End If
        Else
            ThongBao.Hien(52201, sThongBao)
            oDr.RejectChanges()
        End If
        Return bKetQua
    End Function

    ''' <summary>
    ''' Same flow as InsThanhToan but through spupdthanhtoan. Its call-error message is 52202
    ''' instead of 52201.
    ''' </summary>
    Private Function UpdThanhToan(ByVal oDr As DataRow) As Boolean
        If oDr Is Nothing Then Return False
        Dim bKetQua As Boolean = False
        Dim sThongBao As String = ""
        Dim oKetQua = duLieuLamViec_.StoredCNDatarowWithOut(oDr, "spupdthanhtoan", New String() {"thongbao1", "8", "thongbao2", "4000"}, sThongBao)
        If sThongBao = "" Then
            If oKetQua(0) <> 0 Then
                ThongBao.Hien(oKetQua(0), oKetQua(1))
                oDr.RejectChanges()
            Else
                oDr.AcceptChanges()
                bKetQua = True
            End If
        Else
            ThongBao.Hien(52202, sThongBao)
            oDr.RejectChanges()
        End If
        Return bKetQua
    End Function

    ''' <summary>
    ''' Inserts one payment detail line through spinsthanhtoanct. Each parameter is read from the
    ''' row column of the same name. Every listed column must exist in oDr's table, otherwise the
    ''' indexer fails before the call is made.
    ''' </summary>
    Private Function InsThanhToanCT(ByVal oDr As DataRow) As Boolean
        If oDr Is Nothing Then Return False
        Dim bKetQua As Boolean = False
        Dim sThongBao As String = ""
        Dim oKetQua = duLieuLamViec_.StoredExecReturn("spinsthanhtoanct", sThongBao, New String() {"thongbao1", "8", "thongbao2", "4000"}, _
                                                      New Object() {"ct", Int, oDr("ct"), _
                                                                    "mathanhtoan", Int, oDr("mathanhtoan"), _
                                                                    "mathanhtoanct", BigInt, oDr("mathanhtoanct"), _
                                                                    "mahh", Int, oDr("mahh"), _
                                                                    "makhoan", Int, oDr("makhoan"), _
                                                                    "makk", Int, oDr("makk"), _
                                                                    "stt", BigInt, oDr("stt"), _
                                                                    "dongia", SqlDbType.Decimal, oDr("dongia"), _
                                                                    "dongiabhyt", SqlDbType.Decimal, oDr("dongiabhyt"), _
                                                                    "soluong", SqlDbType.Decimal, oDr("soluong"), _
                                                                    "tyle", SqlDbType.Decimal, oDr("tyle"), _
                                                                    "thanhtien", SqlDbType.Decimal, oDr("thanhtien"), _
                                                                    "tienbh", SqlDbType.Decimal, oDr("tienbh"), _
                                                                    "tienbn", SqlDbType.Decimal, oDr("tienbn"), _
                                                                    "tienchenhdm", SqlDbType.Decimal, oDr("tienchenhdm"), _
                                                                    "ladichvu", Bit, oDr("ladichvu"), _
                                                                    "ghichu", NVarChar, oDr("ghichu"), _
                                                                    "cachdung", NVarChar, oDr("cachdung"), _
                                                                    "ghichudongy", NVarChar, oDr("ghichudongy"), _
                                                                    "ngayketquaxml", SqlDbType.DateTime, oDr("ngayketquaxml"), _
                                                                    "ailam", NVarChar, oDr("ailam"), _
                                                                    "lydokedon", NVarChar, oDr("lydokedon"), _
                                                                    "maloaimau", Int, oDr("maloaimau"), _
                                                                    "mavitri", Int, oDr("mavitri"), _
                                                                    "makhuvuccls", Int, oDr("makhuvuccls"), _
                                                                    "mattthau", BigInt, oDr("mattthau"), _
                                                                    "maduongdung", BigInt, oDr("maduongdung"), _
                                                                    "thongbao1", Int, 0, "thongbao2", NVarChar, ""})
        If sThongBao = "" Then
            If oKetQua(0) <> 0 Then
                ThongBao.Hien(oKetQua(0), oKetQua(1))
                oDr.RejectChanges()
            Else
                oDr.AcceptChanges()
                bKetQua = True
            End If
        Else
            ' A call-level error uses message 52221. A procedure error shows the procedure's own
            ' code.
            ThongBao.Hien(52221, sThongBao)
            oDr.RejectChanges()
        End If
        Return bKetQua
    End Function

    ''' <summary>
    ''' Updates a detail line through spupdthanhtoanct. It sends fewer values than InsThanhToanCT:
    ''' ct, dongiabhyt, tienbh, tienbn and tienchenhdm are not passed here, so an update does not
    ''' carry them.
    ''' </summary>
    Private Function UpdThanhToanCT(ByVal oDr As DataRow) As Boolean
        If oDr Is Nothing Then Return False
        Dim bKetQua As Boolean = False
        Dim sThongBao As String = ""
        Dim oKetQua = duLieuLamViec_.StoredExecReturn("spupdthanhtoanct", sThongBao, New String() {"thongbao1", "8", "thongbao2", "4000"}, _
                                                      New Object() {"mathanhtoan", Int, oDr("mathanhtoan"), _
                                                                    "mathanhtoanct", BigInt, oDr("mathanhtoanct"), _
                                                                    "mahh", Int, oDr("mahh"), _
                                                                    "makhoan", Int, oDr("makhoan"), _
                                                                    "makk", Int, oDr("makk"), _
                                                                    "stt", BigInt, oDr("stt"), _
                                                                    "dongia", SqlDbType.Decimal, oDr("dongia"), _
                                                                    "soluong", SqlDbType.Decimal, oDr("soluong"), _
                                                                    "tyle", SqlDbType.Decimal, oDr("tyle"), _
                                                                    "thanhtien", SqlDbType.Decimal, oDr("thanhtien"), _
                                                                    "ladichvu", Bit, oDr("ladichvu"), _
                                                                    "ghichu", NVarChar, oDr("ghichu"), _
                                                                    "cachdung", NVarChar, oDr("cachdung"), _
                                                                    "ghichudongy", NVarChar, oDr("ghichudongy"), _
                                                                    "ngayketquaxml", SqlDbType.DateTime, oDr("ngayketquaxml"), _
                                                                    "ailam", NVarChar, oDr("ailam"), _
                                                                    "lydokedon", NVarChar, oDr("lydokedon"), _
                                                                    "maloaimau", Int, oDr("maloaimau"), _
                                                                    "mavitri", Int, oDr("mavitri"), _
                                                                    "makhuvuccls", Int, oDr("makhuvuccls"), _
                                                                    "mattthau", BigInt, oDr("mattthau"), _
                                                                    "maduongdung", BigInt, oDr("maduongdung"), _
                                                                    "thongbao1", Int, 0, "thongbao2", NVarChar, ""})
        If sThongBao = "" Then
            If oKetQua(0) <> 0 Then
                ThongBao.Hien(oKetQua(0), oKetQua(1))
                oDr.RejectChanges()
            Else
                oDr.AcceptChanges()
                bKetQua = True
            End If
        Else
            ' Uses message 52222, the same code as LuuSTT's call-level error.
            ThongBao.Hien(52222, sThongBao)
            oDr.RejectChanges()
        End If
        Return bKetQua
    End Function

#End Region

    ''' <summary>
    ''' Moves the form to a given sheet. It loads the patient, selects the department, sets the
    ''' drug/service mode, reloads orders and selects sheet iMaThanhToan.
    ''' </summary>
    Private Sub ChonDenPhieu(ByVal sMaKcb As String, ByVal iMaKhamBenh As Int64, ByVal iMaDieuTri As Int64, ByVal iMaThanhToan As Int64, ByVal bThuoc As Boolean)
        ' bDangTim_ stays True while the patient, department and check boxes change. It is cleared
        ' before LayYLenh runs.
        bDangTim_ = True
        ' The patient is reloaded only when sMaKcb differs from the one already loaded. Staying on
        ' the same patient skips NapBenhNhan.
        If ucHC.LrMaKCB <> sMaKcb Then ucHC.NapBenhNhan(sMaKcb, 0, 0)
        ucHC.ChonKhoa(iMaKhamBenh, iMaDieuTri)
        ' Only one box is written. If chkKeThuoc is already ticked, chkKeDichVu is set to Not
        ' bThuoc. Otherwise chkKeThuoc takes bThuoc: with bThuoc True and chkKeThuoc clear,
        ' chkKeThuoc becomes ticked.
        If chkKeThuoc.Checked Then chkKeDichVu.Checked = Not bThuoc Else chkKeThuoc.Checked = bThuoc
        bDangTim_ = False
        LayYLenh(True)
        ' The sheet is selected only after LayYLenh, which is called with True, has run.
        cboSoPhieu.SelectedValue = iMaThanhToan
        ' The value-changed handler is called directly with change type TatDongPhieu. Its
        ' sheet-loading work therefore runs for iMaThanhToan whatever the combo raised itself.
        Call cboSoPhieu_ValueChanged(cboSoPhieu, New LrComboBoxValueChangedEventArgs(LrComboBoxChangedType.TatDongPhieu))
    End Sub

#Region "QUASADEX"
    ''' <summary>
    ''' Checks the client permission iChucNang for the department chosen by mode. In KhoaTuDung mode
    ''' the cabinet permission is checked first. On any refusal the cursor is reset to Default and
    ''' the function returns False.
    ''' </summary>
    Private Function CoQuyen(ByVal iChucNang As ChucNang, Optional ByVal sMaTuTruc As String = "") As Boolean

        Dim sMaKhoaQuyen As String = ""
        If iLoaiKhoXuat_ = LoaiKhoXuat.KhoaTuDung Then
            ' With no cabinet code given, the code of the cabinet selected in cboTuTruc is used.
            If sMaTuTruc = "" Then sMaTuTruc = ValNull(cboTuTruc.SelectedValue).ToString

            ' The cabinet check always tests ChucNang.TaoPhieuYLenh, not the iChucNang that was
            ' passed in.
            If Not CheckQuyen(LoaiQuyen.TuTruc, sMaTuTruc, ChucNang.TaoPhieuYLenh, "", True, "", "", True) Then
                Me.Cursor = Cursors.Default
                Return False
            End If
            ' When LrKiemTraKhoa is False, a passed cabinet check is enough. When it is True,
            ' execution continues to the client check with sMaKhoaQuyen still "".
            If Not LrKiemTraKhoa Then Return True
        Else
            If bPhongMo_ Then
                If cboKhoaPhauThuat.SelectedItem Is Nothing Then
                    ' In the operating room the department is iMaKk_ when chkKhoaChiDinh is
                    ' ticked. Otherwise it is the selected surgery department's makk, or the
                    ' surgery's makkm if no department is selected (empty when no surgery is
                    ' selected either).
                    sMaKhoaQuyen = CStr(If(chkKhoaChiDinh.Checked, iMaKk_, If(cboPhauThuat.SelectedItem Is Nothing, "", cboPhauThuat.SelectedItem("makkm"))))
                Else
                    ' With a surgery department selected, its makk is used unless chkKhoaChiDinh
                    ' forces iMaKk_.
                    sMaKhoaQuyen = CStr(If(chkKhoaChiDinh.Checked, iMaKk_, cboKhoaPhauThuat.SelectedItem("makk")))
                End If
            Else
                ' Outside the operating room, the form's own department iMaKk_ always governs the
                ' permission.
                sMaKhoaQuyen = CStr(iMaKk_)
            End If
        End If

        If Not CheckQuyen(LoaiQuyen.Client, sTenQuyen_, iChucNang, "", True, sMaKhoaQuyen, "", True, sMaDonEvrofen_) Then
            Me.Cursor = Cursors.Default
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Filters the cabinet table's DefaultView down to cabinets usable from the current department
    ''' and room. It only acts in KhoaTuDung mode and only when oDtTuTruc_ is loaded.
    ''' </summary>
    Private Sub LocTuTruc()
        If iLoaiKhoXuat_ = LoaiKhoXuat.KhoaTuDung Then
            If oDtTuTruc_ IsNot Nothing Then
                Dim sPass As String
                ' sPass is a String.Format template whose {0} is the department code. makksd and
                ' maphongsd hold slash-delimited lists, so department 12 matches makktt = '12' or
                ' a makksd containing "/12/". An empty maphongsd matches every room.
                sPass = <SQL>(makktt = '{0}' OR makksd LIKE '%/{0}/%')</SQL>.Value & _
                       <s> AND (maphongsd = '' OR maphongsd LIKE '%/</s>.Value & iMaPhong_ & <s>/%')</s>.Value
                If iKhoaDieuTri_ <> KhoaDieuTri.KhoaKhamBenh Then
                    ' Outside the clinic department (KhoaKhamBenh), the cabinet must also allow
                    ' sMaDonEvrofen_, either through an empty madonnguyensd or a slash-delimited
                    ' entry in it.
                    sPass += <s> AND (madonnguyensd = '' OR madonnguyensd LIKE '%/</s>.Value & sMaDonEvrofen_ & <s>/%')</s>.Value
                End If

                If bPhongMo_ Then
                    If cboPhauThuat.SelectedItem Is Nothing AndAlso cboKhoaPhauThuat.SelectedItem Is Nothing Then
                        ' "1 = 2" is never true. With neither a surgery nor a surgery department
                        ' selected, the list is therefore empty.
                        oDtTuTruc_.DefaultView.RowFilter = "1 = 2"
                    ElseIf cboKhoaPhauThuat.SelectedItem Is Nothing Then
                        ' Uses the same department choice as CoQuyen, so the permission check and
                        ' the cabinet list follow one department.
                        oDtTuTruc_.DefaultView.RowFilter = String.Format(sPass, If(chkKhoaChiDinh.Checked, iMaKk_, cboPhauThuat.SelectedItem("makkm")))
                    Else
                        oDtTuTruc_.DefaultView.RowFilter = String.Format(sPass, If(chkKhoaChiDinh.Checked, iMaKk_, cboKhoaPhauThuat.SelectedItem("makk")))
                    End If
                Else
                    oDtTuTruc_.DefaultView.RowFilter = String.Format(sPass, iMaKk_)
                End If
                cboTuTruc.DataSource = oDtTuTruc_.DefaultView
                ' The combo is rebound to the filtered view and its selection cleared with change
                ' type TatDongPhieu.
                cboTuTruc.SelectedIndex(LrComboBoxChangedType.TatDongPhieu) = -1
            End If
        End If
    End Sub



#End Region


    ''' <summary>
    ''' Runs the checks that must all pass before the current sheet oDrDortalor_ may be edited, or
    ''' deleted when bXoa is True. Each failure shows its message and returns False, so the order of
    ''' the checks decides which message the user sees.
    ''' </summary>
    Private Function KiemTraDortalor(Optional ByVal bXoa As Boolean = False) As Boolean

        ' No patient code returns False without any message.
        If ucHC.LrMaKCB = "" Then Return False
        If ucHC.LrBanGhi Is Nothing Then ThongBao.Hien(52840, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) : Return False
        ' Inpatient mode requires the form to be on KhoaNoiTru, and outpatient mode requires
        ' KhoaKhamBenh.
        If LrNoiTru AndAlso iKhoaDieuTri_ <> KhoaDieuTri.KhoaNoiTru Then ThongBao.Hien(52004, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) : Return False
        If Not LrNoiTru AndAlso iKhoaDieuTri_ <> KhoaDieuTri.KhoaKhamBenh Then ThongBao.Hien(52005, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) : Return False
        Dim sThongBao As String
        ' sThongBao is passed along with the other arguments, and a True result from DaChuyenKhoa
        ' stops the check.
        If ucHC.DaChuyenKhoa(LrNoiTru, True, sThongBao, True) Then Return False
        If oDrDortalor_ Is Nothing Then ThongBao.Hien(52209, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) : Return False
        ' The first two characters of the sheet number are compared with each sheet type's short
        ' prefix. cboSoPhieu.Text must therefore have at least two characters. A prefix not listed
        ' below passes this step.
        Select Case cboSoPhieu.Text.Substring(0, 2)
            Case LayDienGiaiEnum(DauPhieu.SoldarenThuocKhoaNgay, True).ToString, LayDienGiaiEnum(DauPhieu.SoldarenThuocChiTiet, True).ToString
                ThongBao.Hien(52210, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) : Return False
            Case LayDienGiaiEnum(DauPhieu.PhieuDuTruThuoc, True).ToString
                If iLoaiKhoXuat_ <> LoaiKhoXuat.KhoaTuDung Then ThongBao.Hien(52211, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) : Return False
            Case LayDienGiaiEnum(DauPhieu.DonThuocBHYT, True).ToString
                If iLoaiKhoXuat_ <> LoaiKhoXuat.DonThuocBHYT Then ThongBao.Hien(53033, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) : Return False
            Case LayDienGiaiEnum(DauPhieu.PhieuTrongGayMe, True).ToString, LayDienGiaiEnum(DauPhieu.PhieuPhauThuat, True).ToString
                If Not bPhongMo_ Then ThongBao.Hien(52212, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) : Return False
            Case LayDienGiaiEnum(DauPhieu.YLenhPhauThuatThuThuat, True).ToString
                If Not bPhongMo_ OrElse iLoaiKhoXuat_ <> LoaiKhoXuat.DonThuocBHYT Then ThongBao.Hien(53034, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) : Return False
            Case LayDienGiaiEnum(DauPhieu.DonVTTTNgoaiKhoa, True).ToString
                ThongBao.Hien(52299, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) : Return False
        End Select

        ' The sheet's trucduoc flag must match the form's current bNgoaiGio_ mode. Which side is
        ' set decides between message 53103 and 53104.
        If ValBoolean(oDrDortalor_("trucduoc")) <> bNgoaiGio_ Then ThongBao.Hien(If(bNgoaiGio_, 53103, 53104), MsgBoxStyle.OkOnly, "", Nothing, 1, 0) : Return False

        ' Any value in daky stops editing with message 53093.
        If oDrDortalor_("daky").ToString <> "" Then
            ThongBao.Hien(53093, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            Return False
        End If

        ' Reads the creator's code and name from maailam, with 0 when it is null or empty. When a
        ' row is found, it is added to the text DuocPhepLam shows.
        Dim sSQL As String = "Select (LTrim(b1.manv)+N' - '+b1.tennv)tennv From dmnhanvien b1(Nolock) Where b1.manv=" & Val(IsNullOrEmpty(oDrDortalor_("maailam"), 0))
        Dim dt As DataTable = LayBangDL(sSQL, DL.LamViec, "")
        Dim sx As String = ""
        If Not IsNothing(dt) AndAlso dt.Rows.Count > 0 Then
            sx = " (Người tạo: " & dt.Rows(0)(0).ToString & ")"
        End If

        If Not DuocPhepLam(ValNothing(oDrDortalor_("maailam")), oDrDortalor_("sophieu").ToString & sx, True, "") Then Return False

        If YLenhDaKhoa() Then Return False

        'Phân quyền ngoài giờ
        If (bKiemSoatDaChamCong OrElse ",38240,".Contains(String.Format(",{0},", sMaCoSoKCB))) AndAlso Not IsDBNull(txtMaNV.Tag) Then
            ' DaChamCong is looked up by reflection on ModNoiTruHel. If the method is not found,
            ' this check is skipped rather than failed.
            Dim mi As MethodInfo = GetType(ModNoiTruHel).GetMethod("DaChamCong")
            If Not mi Is Nothing Then
                ' A False result puts focus on txtMaNV and selects its text so the user can
                ' correct the employee.
                If Not CBool(mi.Invoke(Nothing, New Object() {txtMaNV.Tag, txtNgay.Value})) Then FocusAndSelectAll(txtMaNV) : Return False
            End If
        End If

        ' Only a delete runs spchkdahoichanylenh for this patient and sheet. A call error shows
        ' 51002 and a non-zero status shows the procedure's own code.
        If bXoa Then
            Dim sThongBaoKq As String = ""
            Dim oKetQua = duLieuLamViec_.StoredExecReturn("spchkdahoichanylenh", sThongBaoKq, New String() {"thongbao1", "8"}, _
                                                          New Object() {"makcb", NVarChar, LrMaKcb, _
                                                                        "mathanhtoan", BigInt, LrMaThanhToan, _
                                                                        "thongbao1", Int, 0})
            If sThongBaoKq <> "" Then
                ThongBao.Hien(51002, sThongBaoKq) : Return False
            Else
                If oKetQua(0) <> 0 Then ThongBao.Hien(oKetQua(0)) : Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Sorts oDtDortalor_ by ngay descending. ToTable builds a new table in that order and the
    ''' field is repointed to it. Anything still holding the old table keeps the unsorted one.
    ''' </summary>
    Private Sub SapXepNguon()
        oDtDortalor_.DefaultView.Sort = "ngay DESC"
        oDtDortalor_ = oDtDortalor_.DefaultView.ToTable
        ' The key on mathanhtoan is set on the new table so that row lookups by sheet id work on
        ' it.
        oDtDortalor_.PrimaryKey = New DataColumn() {oDtDortalor_.Columns("mathanhtoan")}
        ' AcceptChanges leaves every row Unchanged, so the re-sort does not show up as pending
        ' edits.
        oDtDortalor_.AcceptChanges()
    End Sub

    Private Sub XoaTrangDortalor()
        lblDemPhieu.Text = ""
        txtNgay.Text = ""
        txtMaNV.LrGiaTri(False) = ""
        txtMaNVP.LrGiaTri(False) = ""
        txtMaNTV.LrGiaTri(False) = ""
        txtMaDD.LrGiaTri(False) = ""
        chkYLCapCuu.Checked = False
        chkNgoaiGio.Checked = False
        KySoTrangThai(ptbKySo, "")
        ' The supplementary box keeps the chkTLBoSung setting only when a drug sheet is being
        ' added. Every other case clears it.
        If bThem_ AndAlso chkKeThuoc.Checked Then
            chkBoSung.Checked = chkTLBoSung.Checked
        Else
            chkBoSung.Checked = False
        End If
        chkgoithaisan.Checked = False
        txtYLCapCuu.Text = ""
        txtYLKhac.Text = ""
        ' The treatment date range is cleared only when chkTLNgayTDDTTheoNgayYL is ticked.
        If chkTLNgayTDDTTheoNgayYL.Checked Then
            ucTDDT.txtTuNgay.Text = ""
            ucTDDT.txtDenNgay.Text = ""
        End If
        txtthangso.Text = ""
        txttnthang.Text = ""
        txtdnthang.Text = ""
        txtloidan.Text = ""
        ' Sets the sheet combo to a fixed negative computed value and the chkQuariMex combo to -1.
        cboSoPhieu.SelectedValue = (-139 * 17 * 11)
        cboQuariMex.SelectedValue = -1
    End Sub

    ''' <summary>
    ''' Returns True, after a message, when the cabinet used by the existing detail lines cannot be
    ''' selected in KhoaTuDung mode. In every other case it returns False.
    ''' </summary>
    Private Function TuTrucChiPhiCu() As Boolean
        Dim iMaThayThe As Integer = -969
        If iLoaiKhoXuat_ = LoaiKhoXuat.KhoaTuDung Then
            ' The first row that is neither a group header nor bold gives the cabinet department
            ' makk.
            Dim myRows() As DataRow = oDtChiTiet_.Select(ColGrNames.IsGroupHeader & " = 0 AND bold = 0")
            If myRows.Length <> 0 Then
                If myRows(0)("makk").ToString <> "" Then
                    ' If that makk is empty, iMaThayThe keeps its initial -969.
                    iMaThayThe = myRows(0)("makk")
                End If
                cboTuTruc.SelectedValue = iMaThayThe
            End If

            ' With no detail rows, SelectedValue is not changed, and the lookup below still runs
            ' with -969.
            If cboTuTruc.SelectedValue Is Nothing AndAlso oDtTuTruc_ IsNot Nothing Then
                Dim myRowsTT() As DataRow
                ' DataTable.Select ignores the DefaultView RowFilter set by LocTuTruc. A cabinet
                ' hidden by that filter is therefore still found here, and 52295 names it. 52294
                ' is shown when the makk is not in the table at all.
                myRowsTT = oDtTuTruc_.Select("makk = " & iMaThayThe)
                If myRowsTT.Length = 0 Then
                    ThongBao.Hien(52294, If(myRows.Length <> 0, myRows(0)("makk").ToString, ""))
                Else
                    ThongBao.Hien(52295, myRowsTT(0)("makk").ToString & "-" & myRowsTT(0)("tenkk").ToString)
                End If
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Leaves add/edit mode and restores control states, with bDangNap_ set while the label and
    ''' control states change.
    ''' </summary>
    Private Sub Huy()
        bThem_ = False
        bSua_ = False
        bDangNap_ = True
        lblTrangThai.Dung()
        TrangThaiDieuKhien(True)
        bDangNap_ = False
        ' The sheet combo's Cancel runs last, after the mode flags and control states have been
        ' reset.
        cboSoPhieu.Cancel()
    End Sub

End Class

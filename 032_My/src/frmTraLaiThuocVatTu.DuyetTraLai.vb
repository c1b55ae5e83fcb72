' Handles the two buttons that set and clear approval on return slips, and filters the pending and
' approved grids by the value picked in txtKhoaTraLai. Both button handlers run a similar chain of
' guards that return early: a permission check, a check that rows exist, the chkDuyet state,
' per-category rights over grouped detail rows, checkKhoaSoDuoc, and a same-month rule. Only after
' all guards pass do they ask for confirmation, call [spduocduyettralai] with a comma-separated
' list of matralai, write an audit entry and reload. Both handlers share the dtDmKK_ cache and the
' current row oDrDortalorPhieu_. ucdatengayduyet must hold the intended date before
' checkKhoaSoDuoc runs, because that function sends it to the database.
Imports LrDllSupport
Imports LrHelperCore
Imports LrHelperNoiTru
Imports LrSystemCore
Imports LrHelpersKySo
Imports LrPhieuKham

Partial Public Class frmTraLaiThuocVatTu
    Inherits System.Windows.Forms.Form


    Private Sub btnDuyetTraLai_Click(oCtrl As Object, e As EventArgs) Handles btnDuyetTraLai.Click
        If Not Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.TongHop, Quyens.DuocDuyetTongHopTraLai, ChucNang.NhaThuoc, "", True, "", "", True) Then Return
        ' When SDTongHopThuoc is set, this handler is blocked completely.
        If SDTongHopThuoc Then
            ThongBao.Hien("Đang có thiết lập sử dụng tổng hợp trả lại!") : Return
        End If

        ' The table that must have visible rows depends on the mode. With bDuyetNgay set and
        ' DuocDuyet False it is dtTraLai; otherwise it is dtChuaDuyet. If that view is empty, the
        ' handler ends without a message.
        If bDuyetNgay AndAlso Me.DuocDuyet = False Then
            If dtTraLai.DefaultView.Count = 0 Then Return
        Else
            If dtChuaDuyet.DefaultView.Count = 0 Then Return
        End If

        ' This handler refuses when chkDuyet is checked, and btnHuyDuyet refuses when it is
        ' unchecked.
        If chkDuyet.Checked Then
            ThongBao.Hien(90757, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            Return
        End If
        ' The date in ucdatengayduyet must not be earlier than the slip date and not later than
        ' ModLinhHel.Now. For example, a slip dated 10:00 with a date of 09:30 on the same day
        ' fails this first test.
        If ucdatengayduyet.Value < ucdateNgay.Value Then
            ThongBao.Hien(90562, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            FocusAndSelectAll(ucdatengayduyet)
            Return
        End If
        If ucdatengayduyet.Value > ModLinhHel.Now(Nothing) Then
            ThongBao.Hien(90563, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            FocusAndSelectAll(ucdatengayduyet)
            Return
        End If
        Dim sError As String = ""
        ' Only detail rows with grGroupType = 2 contribute a makkxuat. Distinct makes a code that
        ' appears on many rows get checked only once.
        Dim arrKK As Object() = (From r In Me.dtTraLaiCT Where r("grGroupType") = 2 Select r("makkxuat")).Distinct.ToArray
        If arrKK.Length > 0 Then
            ' dtDmKK_ is loaded from getdmkk the first time it is needed and then reused by both
            ' button handlers. If the load fails, the action stops.
            If IsNothing(dtDmKK_) Then
                dtDmKK_ = duLieuLamViec_.StoredToDatatable("getdmkk", sError)
                If IsNothing(dtDmKK_) Then
                    ThongBao.Hien(70000, sError)
                    Return
                End If
            End If
            For Each kk As Object In arrKK
                Dim arrDrKK = dtDmKK_.Select("makk = " & kk)
                ' If a code is missing from dtDmKK_, or either permission check fails, the whole
                ' action stops without saving anything.
                If arrDrKK.Length > 0 Then
                    Dim maloaikk = arrDrKK(0)("maloaikk")
                    ' maloaikk values 1, 3 and 4 require the BanThuoc right on that code, and 2
                    ' and 5 require GiaVT. Any other value passes with no check.
                    If maloaikk = 1 OrElse maloaikk = 3 OrElse maloaikk = 4 Then
                        If Not Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.BanThuoc, kk, ChucNang.NhaThuoc, "", True, "", "", True) Then
                            Return
                        End If
                    ElseIf maloaikk = 2 OrElse maloaikk = 5 Then
                        If Not Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.GiaVT, kk, ChucNang.NhaThuoc, "", True, "", "", True) Then
                            Return
                        End If
                    End If
                Else
                    Return
                End If
            Next
        End If

        ' The discharge-registration check runs only when the KiemTraTraLaiThuoc setting is
        ' non-zero. btnHuyDuyet always runs it.
        If ModThietLap.KiemTraTraLaiThuoc <> 0 Then
            If checkDangKyRaVien(smakcb_) Then Return
        End If
        If CBool(checkKhoaSoDuoc()) Then Return

        ' With the in-month setting on, the yyyyMM strings of both dates must match. For example,
        ' a slip on the last day of a month and a date on the first day of the next month give
        ' different strings and are rejected.
        If ModThietLap._bTraLaiThuocVatTuTrongThang AndAlso ucdateNgay.Value.ToString("yyyyMM") <> ucdatengayduyet.Value.ToString("yyyyMM") Then
            ThongBao.Hien(90816, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            FocusAndSelectAll(ucdatengayduyet)
            Return
        End If

        ' In bDuyetTraLai mode the value 0 is passed for matralai. Any row returned stops the
        ' action with the message shown below.
        Dim dtTmp As DataTable = duLieuLamViec_.StoredToDatatable("checkdatonghop", sError, _
                                                          "matralai", SqlDbType.Int, If(bDuyetTraLai, 0, oDrDortalorPhieu_.Item("matralai")),
                                                          "makcb", SqlDbType.NVarChar, maKCB_ID)
        If dtTmp Is Nothing Then ThongBao.Hien(71400, sError) : Return
        If dtTmp.Rows.Count > 0 Then
            ThongBao.Hien(90303, "Phiểu trả lại này đã tổng hợp")
            Return
        End If
        ' The list starts as the current slip id. In the mode where bDuyetNgay is False and
        ' bDuyetTraLai is True, it is rebuilt from every pending row for maKCB_ID. For example,
        ' ids 12 and 15 give "12,15".
        sDSmatralai = oDrDortalorPhieu_.Item("matralai")
        Dim sLogThongTinNguoiDung_ = "Duyệt trả lại:"
        If bDuyetNgay = False AndAlso bDuyetTraLai Then
            Dim arrTL = (From r As DataRow In Me.dtChuaDuyet.Rows Where r("makcb") = maKCB_ID Select matralai = r("matralai"), sophieu = r("sophieu")).ToArray
            If arrTL.Length > 0 Then
                sDSmatralai = ""
                For Each tl In arrTL
                    sDSmatralai &= If(Not String.IsNullOrEmpty(sDSmatralai), ",", "") & tl.matralai.ToString
                    ' The XML literal's .Value returns the text inside the CDATA with its braces
                    ' kept, so each slip adds one line to the audit text.
                    sLogThongTinNguoiDung_ &= <pre><![CDATA[
Phiếu trả lại {]]><%= tl.matralai.ToString %><![CDATA[ - ]]><%= tl.sophieu %><![CDATA[}
]]></pre>.Value
                Next
            End If
        Else
            sLogThongTinNguoiDung_ &= <pre><![CDATA[
Phiếu trả lại {]]><%= oDrDortalorPhieu_.Item("matralai") %><![CDATA[} - {]]><%= txtSoPhieu.Text %><![CDATA[}
]]></pre>.Value
        End If
        ' Nothing has been written to the database yet, so cancelling here leaves no change.
        If ThongBao.HienLap(90318, ThongBaoPhim.PhimTuChon, "") = vbCancel Then Return

        ' The output parameter sout (up to 8000 characters) comes back as the first element. A
        ' non-empty value is shown as an error even when the call itself succeeded.
        Dim oTmp = duLieuLamViec_.StoredExecReturn("[spduocduyettralai]", sError, New String() {"sout", "8000"}, _
                       "matralai", SqlDbType.NVarChar, sDSmatralai,
                       "makcb", SqlDbType.NVarChar, maKCB_ID,
                        "ngayduyet", SqlDbType.DateTime, ucdatengayduyet.Value,
                        "manvduyet", SqlDbType.Int, iNguoiDungID_,
                        "ghichuduyet", SqlDbType.NVarChar, txtghichuduyet.Text,
                         "luuaiduyet", SqlDbType.NVarChar, AiLam(),
                         "aiduyet", SqlDbType.NVarChar, iNguoiDungID_,
                       "sout", SqlDbType.NVarChar, "")

        If IsNothing(oTmp) Then ThongBao.Hien(90565, sError) : Return
        If Not String.IsNullOrEmpty(oTmp(0).ToString) Then
            ThongBao.Hien(90565, oTmp(0)) : Return
        End If
        ' The audit text takes makcb from Uc_HanhChinh.LrMaKCB rather than maKCB_ID, together with
        ' the formatted date and the note.
        sLogThongTinNguoiDung_ &= <pre><![CDATA[
makcb = {]]><%= Uc_HanhChinh.LrMaKCB %><![CDATA[},
ngayduyet = {]]><%= ucdatengayduyet.Value.ToString("dd/MM/yyyy HH:mm") %><![CDATA[},
ghichuduyet = {]]><%= txtghichuduyet.Text %><![CDATA[},
]]></pre>.Value
        LuuVetNguoiDung(DuLieuLV.DbDieuTri, sLogThongTinNguoiDung_, Name, 0, "")
        ' When chkInNgayKhiDuyet is checked, the handler clicks btnIn and does not show the
        ' success message.
        If chkInNgayKhiDuyet.Checked Then
            btnIn.PerformClick()
        Else
            ThongBao.Hien(90564, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
        End If
        ' The field is cleared after saving. The reload that follows depends on DuocDuyet.
        sDSmatralai = ""
        If Me.DuocDuyet = False Then
            loadTraLai_TraLaiCT()
        Else 'chỉ để load lại ds chưa duyệt đã duyệt
            loadLaiDuLieu()
        End If
    End Sub

    ''' <summary>
    ''' The return type is undeclared, so the result is a boxed Boolean and callers use CBool. Any
    ''' row from checkKhoaSoDuoc gives True, and each noidung is joined on its own line into one
    ''' message. A Nothing table gives False.
    ''' </summary>
    Private Function checkKhoaSoDuoc()
        Dim sError As String = ""
        Dim dt As DataTable = duLieuLamViec_.StoredToDatatable("checkKhoaSoDuoc", sError,
                                                                "matralai", SqlDbType.Int, If(bDuyetTraLai, 0, oDrDortalorPhieu_.Item("matralai")),
                                                                "makcb", SqlDbType.NVarChar, maKCB_ID,
                                                              "ngayduyet", SqlDbType.DateTime, If(IsDBNull(ucdatengayduyet.Value), DBNull.Value, ucdatengayduyet.Value))
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
            Dim sMsg As String = ""
            For Each dr As DataRow In dt.Rows
                sMsg &= If(sMsg.Length = 0, "", vbCrLf) & dr.Item("noidung").ToString
            Next
            ThongBao.Hien(90814, sMsg)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Mirrors btnDuyetTraLai_Click with these differences: chkDuyet must be checked, the discharge
    ''' check always runs, and there is no date-range check. A signature check may also run before
    ''' the procedure call.
    ''' </summary>
    Private Sub btnHuyDuyet_Click(oCtrl As Object, e As EventArgs) Handles btnHuyDuyet.Click
        If Not Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.TongHop, Quyens.HuyTongHopTraLai, ChucNang.NhaThuoc, "", True, "", "", True) Then Return
        If bDuyetNgay = False Then
            If dtDaDuyet.DefaultView.Count = 0 Then Return
        End If
        If chkDuyet.Checked = False Then
            ThongBao.Hien(90756, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            Return
        End If
        If checkDangKyRaVien(smakcb_) Then Return
        ' Here distinct makk values are collected from grouped rows and go through the same
        ' category rule as btnDuyetTraLai_Click.
        Dim arrKK As Object() = (From r In Me.dtTraLaiCT Where r("grGroupType") = 2 Select r("makk")).Distinct.ToArray
        If arrKK.Length > 0 Then
            If IsNothing(dtDmKK_) Then
                dtDmKK_ = duLieuLamViec_.StoredToDatatable("getdmkk", msg)
                If IsNothing(dtDmKK_) Then
                    ThongBao.Hien(70000, msg)
                    Return
                End If
            End If
            For Each kk As Object In arrKK
                Dim arrDrKK = dtDmKK_.Select("makk = " & kk)
                If arrDrKK.Length > 0 Then
                    Dim maloaikk = arrDrKK(0)("maloaikk")
                    If maloaikk = 1 OrElse maloaikk = 3 OrElse maloaikk = 4 Then
                        If Not Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.BanThuoc, kk, ChucNang.NhaThuoc, "", True, "", "", True) Then
                            Return
                        End If
                    ElseIf maloaikk = 2 OrElse maloaikk = 5 Then
                        If Not Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.GiaVT, kk, ChucNang.NhaThuoc, "", True, "", "", True) Then
                            Return
                        End If
                    End If
                Else
                    Return
                End If
            Next
        End If
        If CBool(checkKhoaSoDuoc()) Then Return


        ' If the month rule fails here, only the message is shown. All remaining work sits in the
        ' Else branch, so nothing else happens.
        If ModThietLap._bTraLaiThuocVatTuTrongThang AndAlso ucdateNgay.Value.ToString("yyyyMM") <> ucdatengayduyet.Value.ToString("yyyyMM") Then
            ThongBao.Hien(90816, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
        Else
            Dim oTmp
            ' When iSuDungKySo_ > 0, [spchkkysotralai] returns sOut first and oOut second. A
            ' non-empty sOut stops the action, and oOut is used as the message code shown with the
            ' slip's sophieu.
            If ModThietLap.iSuDungKySo_ > 0 Then
                oTmp = duLieuLamViec_.StoredExecReturn("[spchkkysotralai]", sErrMsg_, New String() {"sOut", "4000", "oOut", "8"}, _
                                       "matralai", SqlDbType.Int, oDrDortalorPhieu_.Item("matralai"),
                                       "bduyet", SqlDbType.Bit, True,
                                       "bsuaxoa", SqlDbType.Bit, True,
                                       "sOut", SqlDbType.NVarChar, "",
                                       "oOut", SqlDbType.Int, 0)
                If IsNothing(oTmp) Then
                    ThongBao.Hien(71400, sErrMsg_) : Return
                Else
                    If Not String.IsNullOrEmpty(oTmp(0).ToString) Then
                        ThongBao.Hien(oTmp(1), oDrDortalorPhieu_.Item("sophieu")) : Return
                    End If
                End If
            End If
            ' This local sDSmatralai shadows the form field, so the field is left untouched here.
            Dim sDSmatralai As String = oDrDortalorPhieu_.Item("matralai")
            Dim sLogThongTinNguoiDung_ = "Hủy duyệt trả lại:"
            If bDuyetNgay = False AndAlso bDuyetTraLai Then
                ' In the same mode as the approval path, the list covers every approved row in
                ' dtDaDuyet for maKCB_ID.
                Dim arrTL = (From r As DataRow In Me.dtDaDuyet.Rows Where r("makcb") = maKCB_ID Select matralai = r("matralai"), sophieu = r("sophieu")).ToArray
                If arrTL.Length > 0 Then
                    sDSmatralai = ""
                    For Each tl In arrTL
                        sDSmatralai &= If(Not String.IsNullOrEmpty(sDSmatralai), ",", "") & tl.matralai.ToString
                        sLogThongTinNguoiDung_ &= <pre><![CDATA[
Phiếu trả lại {]]><%= tl.matralai.ToString %><![CDATA[ - ]]><%= tl.sophieu %><![CDATA[}
]]></pre>.Value
                    Next
                End If
            Else
                sLogThongTinNguoiDung_ &= <pre><![CDATA[
Phiếu trả lại {]]><%= oDrDortalorPhieu_.Item("matralai") %><![CDATA[} - {]]><%= txtSoPhieu.Text %><![CDATA[}
]]></pre>.Value
            End If
            If ThongBao.HienLap(90318, ThongBaoPhim.PhimTuChon, "") = vbCancel Then Return
            ' Only the id list and makcb are sent. The date, user and note parameters used by the
            ' approval path are not passed.
            oTmp = duLieuLamViec_.StoredExecReturn("[spduocduyettralai]", msg, New String() {"sout", "8000"}, _
                        "matralai", SqlDbType.NVarChar, sDSmatralai,
                        "makcb", SqlDbType.NVarChar, maKCB_ID,
                        "sout", SqlDbType.NVarChar, "")
            If IsNothing(oTmp) Then
                ThongBao.Hien(90565, msg) : Return
            End If
            If Not String.IsNullOrEmpty(oTmp(0).ToString) Then
                ThongBao.Hien(90565, oTmp(0)) : Return
            End If
            LuuVetNguoiDung(DuLieuLV.DbDieuTri, sLogThongTinNguoiDung_, Name, 0, "")
            ThongBao.Hien(90567, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            If Me.DuocDuyet = False Then
                loadTraLai_TraLaiCT()
            Else 'chỉ để load lại ds chưa duyệt đã duyệt
                loadLaiDuLieu()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles txtKhoaTraLai despite the method name. A DBNull Tag leaves both filters unchanged,
    ''' and a grid whose table has no rows is skipped. A Tag of 0 resets the filter to "1=1". Any
    ''' other Tag keeps only rows whose makk matches; for example, Tag 7 gives "makk =7" on both
    ''' grids.
    ''' </summary>
    Private Sub txtPhongTraLai_ValueChanged(oCtrl As Object, e As LrTextBoxValueChangedEventArgs) Handles txtKhoaTraLai.ValueChanged
        If Not IsDBNull(txtKhoaTraLai.Tag) Then
            If CType(dtgChuaDuyet.DataSource, DataTable).Rows.Count > 0 Then
                If txtKhoaTraLai.Tag = 0 Then
                    CType(dtgChuaDuyet.DataSource, DataTable).DefaultView.RowFilter = "1=1"
                Else
                    CType(dtgChuaDuyet.DataSource, DataTable).DefaultView.RowFilter = "makk =" & txtKhoaTraLai.Tag
                End If
            End If
            If CType(dtgDaDuyet.DataSource, DataTable).Rows.Count > 0 Then
                If txtKhoaTraLai.Tag = 0 Then
                    CType(dtgDaDuyet.DataSource, DataTable).DefaultView.RowFilter = "1=1"
                Else
                    CType(dtgDaDuyet.DataSource, DataTable).DefaultView.RowFilter = "makk =" & txtKhoaTraLai.Tag
                End If
            End If
        End If
    End Sub

End Class

' Handles the toolbar buttons of the voucher form: leaving edit mode (and deleting a voucher that
' was created but never saved), adding, editing, deleting with a reason, and sending or
' withdrawing a request for cancellation approval. Each handler collects a message in sError and
' jumps to a Process label at its end, where a single ErrorMessage call shows it. _MaThuChi is the
' shared voucher id, with Integer.MinValue meaning no voucher is loaded. Add and edit are mirrored
' onto _frmNguonTien when that form exists. Both delete paths call spdelthuchikhac, write a file
' log under Logs\ThuChiKhac beside the assembly, then switch to View mode and reload.
Imports CommonComponents.Text
Imports CommonComponents.Text.String
Imports LrSystemCore
Imports LrHelperCore

Partial Public Class frmThuChiKhac
    Inherits System.Windows.Forms.Form

#Region "Constants"

#End Region

#Region "Variables"

#End Region

#Region "Properties"

#End Region

#Region "Methods"
#Region "Xử lý dữ liệu"

#End Region

#Region "View"

    ''' <summary>
    ''' In View mode the form simply closes. Otherwise it drops back to View and reloads. Under
    ''' AddNew, a voucher id that was already allocated (_MaThuChi is not Integer.MinValue) is
    ''' deleted on the server, so an abandoned add leaves no voucher behind.
    ''' </summary>
    Private Sub btnThoat_Click(sender As System.Object, e As System.EventArgs) Handles btnThoat.Click
        Dim sError As String = ""
        If IsViewMode Then
            Me.Close()
        Else
            If AccessFlag = LrHelperCore.AccessFlags.AddNew Then
                'Lúc thêm mà bấm Thoát thì huỷ cái call ở dưới nhé.
                If _MaThuChi <> Integer.MinValue Then
                    ' For this facility code and voucher type, finding the id already present in
                    ' thuchikhac jumps to Process. That skips the deletion, the mode change and
                    ' the reload, so the window stays in AddNew as the message asks.
                    If ModThietLap.sMaCoSoKCB = "40585" AndAlso Me.MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc Then
                        Dim dtErrTrung As DataTable = DB.LayBangTheoTen(TbNames.thuchikhac, sError, "mathuchi = " & Me.MaThuChi, False, True, "", "")
                        If Not ModGiapSys.IsNullOrEmpty(sError) Then
                            sError = "Lỗi khi kiểm tra mathuchi tồn tại: " & sError
                            GoTo Process
                        End If
                        If dtErrTrung.Rows.Count > 0 Then
                            sError = "Phiếu thu nhà thuốc nhưng đã tồn tại mathuchi = " & Me.MaThuChi & " trong dữ liệu." & vbCrLf _
                            & "Vui lòng giữ nguyên cửa sổ rồi liên hệ CSKH để được hỗ trợ."
                            GoTo Process
                        End If
                    End If

                    ' The log folder is the assembly's folder. When Location is empty it falls
                    ' back to the executable's folder.
                    Dim sPath As String = Me.GetType.Assembly.Location
                    If Not ModGiapSys.IsNullOrEmpty(sPath) Then
                        sPath = IO.Path.GetDirectoryName(sPath)
                    Else
                        sPath = IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)
                    End If
                    sPath = IO.Path.Combine(sPath, "Logs", "ThuChiKhac")
                    CommonComponents.Logs.SaveLog("Hủy phiếu [" & SoPhieu & "] (mathuchi = " & Me.MaThuChi & ") khi hủy thêm mới mà không lưu", "", sPath)

                    ' This automatic cancel sends a null reason and tudong True. daxoa is the
                    ' Boolean result of the facility comparison, so it is False only for "40585".
                    DB.StoredExec(ProcNames.spdelthuchikhac, sError, _
                                  "mathuchi", SqlDbType.Int, MaThuChi _
                                  , "manvhuy", SqlDbType.Int, ModSystem.iNguoiDungID_ _
                                  , "ngayhuy", SqlDbType.DateTime, ModLinhHel.Now _
                                  , "lydohuy", SqlDbType.NVarChar, DBNull.Value _
                                  , "aihuy", SqlDbType.NVarChar, ModHieuHel.AiLam & vbCrLf & " (Hủy phiếu khi thêm mới mà không lưu)" _
                                  , "tudong", SqlDbType.BigInt, True _
                                  , "daxoa", SqlDbType.BigInt, ModThietLap.sMaCoSoKCB <> "40585" _
                                  , "khongluu", SqlDbType.Bit, False _
                                  )
                    CommonComponents.Logs.SaveLog("Hủy phiếu " & ModGiapSys.IsNullOrEmpty(sError, "thành công", "thất bại. Lỗi: " & sError), "", sPath)
                End If
                ' The id is cleared even if the deletion failed. The error is shown, but the form
                ' still switches to View and reloads.
                _MaThuChi = Integer.MinValue
            End If
            If Not ModGiapSys.IsNullOrEmpty(sError) Then ErrorMessage(sError, "", True, True)
            SetAccessFlag(LrHelperCore.AccessFlags.View)

            ReLoad()
            Return
        End If

' Only the two early exits of the "40585" check reach here, so the form's mode and data are left
' untouched.
Process:
        If Not ModGiapSys.IsNullOrEmpty(sError) Then ErrorMessage(sError, "", True, True)
    End Sub

    ''' <summary>
    ''' Requires both the view right and the add right. The current id is kept so that any failure
    ''' in ThemPhieu or in the child form restores it and reloads all data.
    ''' </summary>
    Private Sub btnThem_Click(sender As System.Object, e As System.EventArgs) Handles btnThem.Click
        If Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.ThuChiKhac, QuyenCS, ChucNang.Xem, "", True, "", "", True) AndAlso _
            Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.ThuChiKhac, QuyenCS, ChucNang.Them, "", True, "", "", True) Then
            'ok
        Else
            Exit Sub
        End If
        Dim sError As String = ""
        Dim iMaThuChiLuu As Integer = _MaThuChi
        ThemPhieu(sError)
        If Not ModGiapSys.IsNullOrEmpty(sError) Then GoTo Process
        If Not _frmNguonTien Is Nothing Then
            With _frmNguonTien
                ' The child's id, number and audit key are cleared before its ReLoad. TienPhieu is
                ' copied only after that reload, and then the child is put into editing with Sua.
                ._MaThuChi = -1
                ._SoPhieu = ""
                ._KeyLuuVet = ""
                .ReLoad()
                .TienPhieu = TienPhieu
                .Sua(sError, False)
                If Not ModGiapSys.IsNullOrEmpty(sError) Then GoTo Process
            End With
        End If
' On failure, _MaThuChi goes back to the value from before ThemPhieu, and ReLoad(Datas.All, True)
' redisplays that voucher.
Process:
        If Not ModGiapSys.IsNullOrEmpty(sError) Then
            ErrorMessage(sError, "", True, True)
            _MaThuChi = iMaThuChiLuu
            Me.ReLoad(Datas.All, True)
        End If
    End Sub

    ''' <summary>
    ''' Same permission pair with the edit right. Unlike add there is no rollback, and a failure is
    ''' only reported.
    ''' </summary>
    Private Sub btnSua_Click(sender As System.Object, e As System.EventArgs) Handles btnSua.Click
        If Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.ThuChiKhac, QuyenCS, ChucNang.Xem, "", True, "", "", True) AndAlso _
           Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.ThuChiKhac, QuyenCS, ChucNang.Sua, "", True, "", "", True) Then
            'ok
        Else
            Exit Sub
        End If
        Dim sError As String = ""
        SuaPhieu(sError)
        If Not ModGiapSys.IsNullOrEmpty(sError) Then GoTo Process
        If Not _frmNguonTien Is Nothing Then
            With _frmNguonTien
                .Sua(sError, False)
                If Not ModGiapSys.IsNullOrEmpty(sError) Then GoTo Process
            End With
        End If
Process:
        If Not ModGiapSys.IsNullOrEmpty(sError) Then ErrorMessage(sError, "", True, True)
    End Sub

    ''' <summary>
    ''' Delete runs in this order: permissions, KiemTraTrangThaiSuaPhieu, a check for approved
    ''' prescriptions, confirmation, choice of reason, server delete, audit trail, then the switch
    ''' to View. Every failure goes through Process, which also calls InitInterface.
    ''' </summary>
    Private Sub btnXoa_Click(sender As System.Object, e As System.EventArgs) Handles btnXoa.Click
        If Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.ThuChiKhac, QuyenCS, ChucNang.Xem, "", True, "", "", True) AndAlso _
           Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.ThuChiKhac, QuyenCS, ChucNang.Xoa, "", True, "", "", True) Then
            'ok
        Else
            Exit Sub
        End If

        Dim sError As String = ""
        If Not KiemTraTrangThaiSuaPhieu(sError, True) Then GoTo Process

        Dim rsDaBanDonThuoc As DataRow() = Nothing
        'Kiểm tra nếu phiếu đã được tạo đơn thuốc đã duyệt thì không cho xóa.
        If Me.MaLoaiTcKhac <> MaLoaiTcKhacs.ThuKhac AndAlso Me.MaLoaiTcKhac <> MaLoaiTcKhacs.ChiKhac Then
            ' A retail line counts as having an approved prescription only when maserving is not
            ' null and macthd is not empty. For example, a row with maserving set but macthd blank
            ' is not counted.
            Dim dtTemp As DataTable = DB.StoredToDatatable("spgetchitietthuchibanle", sError, "mathuchi", SqlDbType.Int, Me.MaThuChi)
            If Not ModGiapSys.IsNullOrEmpty(sError) Then
                sError = "Lỗi khi kiểm tra đơn thuốc đã duyệt: " & sError
                GoTo Process
            End If
            If Not dtTemp Is Nothing Then
                rsDaBanDonThuoc = dtTemp.AsEnumerable.Where(Function(x) Not x("maserving").Equals(DBNull.Value) AndAlso Not ModGiapSys.IsNullOrEmpty(x("macthd").ToString)).ToArray
            End If
        End If

        Dim sPrompt As String = "Bạn có chắc chắn muốn xóa phiếu?"
        If Not rsDaBanDonThuoc Is Nothing AndAlso rsDaBanDonThuoc.Count > 0 Then
            Dim sDaBanDonThuocs As String = ModGiapSys.StrJoin(rsDaBanDonThuoc.Select(Function(x) CStr(x("tenpl") & " ngày " & Me.FormatDateTime(x("ngay"), True, True, False, True, True, True))).ToArray, vbCrLf, "  + ", "")
            ' For facility "40580" approved prescriptions block the delete outright. Other
            ' facilities only see the list added above the confirmation question.
            If ModThietLap.sMaCoSoKCB = "40580" Then
                sError = "Các phiếu bán lẻ sau có đơn thuốc đã được duyệt: " & vbCrLf & sDaBanDonThuocs & "Bạn không thể xóa phiếu thu"
                GoTo Process
            End If
            sPrompt = "Các phiếu bán lẻ sau có đơn thuốc đã được duyệt: " & vbCrLf & sDaBanDonThuocs & vbCrLf & sPrompt
        End If

        ' Cancel (Button2) is the default. Any answer but OK exits without a message.
        If ModMsgBox.MsgBox(sPrompt, "", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, Nothing, 0) <> DialogResult.OK Then Exit Sub

        ' The first reason in the list is preselected. With an empty list nothing is preselected.
        Dim v_dt_dmlydohuy As DataTable = DB.LayBangTheoTen(TbNames.dmlydohuytckhac, sError, "", False, True, "", "")
        If Not ModGiapSys.IsNullOrEmpty(sError) Then
            sError = "Lỗi khi nạp danh mục lý do hủy thu chi: " & sError
            GoTo Process
        End If

        Dim v_li_lydohuy As Integer = 0
        Dim v_s_lydohuy As String = ""
        ' When the input helper returns False, Process is reached with sError still empty, so the
        ' delete stops silently.
        If Not CommonComponents.InputHelper.InputComboBoxText(v_dt_dmlydohuy, "malydohuytckhac", "tenlydohuy", CommonComponents.ExTextComboBox.DropDownStyles.DropDownList, If(v_dt_dmlydohuy.Rows.Count > 0, v_dt_dmlydohuy.Rows(0)("malydohuytckhac"), Nothing), "Nhập lý do hủy", "", Nothing, "Ghi chú", Me, v_li_lydohuy, v_s_lydohuy) Then
            GoTo Process
        End If
        ' v_li_lydohuy stays 0 when no reason is chosen, which this facility rejects.
        If ModThietLap.sMaCoSoKCB = "01939" AndAlso v_li_lydohuy = 0 Then
            sError = "Bạn bắt buộc phải nhập lý do hủy."
            GoTo Process
        End If


        Dim sPath As String = Me.GetType.Assembly.Location
        If Not ModGiapSys.IsNullOrEmpty(sPath) Then
            sPath = IO.Path.GetDirectoryName(sPath)
        Else
            sPath = IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)
        End If
        sPath = IO.Path.Combine(sPath, "Logs", "ThuChiKhac")
        CommonComponents.Logs.SaveLog("Xóa phiếu [" & SoPhieu & "] (mathuchi = " & Me.MaThuChi & ")", "", sPath)

        ' The user's reason id and text are sent here, and tudong, daxoa and khongluu are not.
        ' sError from this call is not checked at once: the audit trail below is written either
        ' way and records success or failure.
        DB.StoredExec(ProcNames.spdelthuchikhac, sError, _
                      "mathuchi", SqlDbType.Int, MaThuChi _
                      , "manvhuy", SqlDbType.Int, ModSystem.iNguoiDungID_ _
                      , "ngayhuy", SqlDbType.DateTime, ModLinhHel.Now _
                      , "malydohuytckhac", SqlDbType.Int, v_li_lydohuy _
                      , "lydohuy", SqlDbType.NVarChar, v_s_lydohuy _
                      , "aihuy", SqlDbType.NVarChar, ModHieuHel.AiLam _
                      )

        ' Picks the detail rows for the audit text. For the four listed types these are rows with
        ' a null soluongton. For other types, a grouped grid supplies its DataSource rows with a
        ' null soluongton, and an ungrouped one supplies SrcChiTiet rows that have a maserving.
        ' SrcChiTiet is read before the ReLoad further down, so it still holds the deleted
        ' voucher's lines.
        Dim rs_ct As List(Of DataRow) = Nothing
        Select Case Me.MaLoaiTcKhac
            Case MaLoaiTcKhacs.ChiKhac, MaLoaiTcKhacs.ChiThuoc, MaLoaiTcKhacs.ChiThuocOB, MaLoaiTcKhacs.ThuKhac
                If Not SrcChiTiet Is Nothing Then
                    rs_ct = SrcChiTiet.AsEnumerable.Where(Function(x) DBNull.Value.Equals(x("soluongton"))).ToList
                End If
            Case Else
                If Not SrcChiTiet Is Nothing Then
                    If grgChiTiet.IsGrouped Then
                        rs_ct = grgChiTiet.DataSource.Rows.Cast(Of DataRow)().Where(Function(r) DBNull.Value.Equals(r("soluongton"))).ToList
                    Else
                        rs_ct = SrcChiTiet.Rows.Cast(Of DataRow)().Where(Function(x) Not x("maserving").Equals(DBNull.Value)).ToList
                    End If
                End If
        End Select

        ' _rDortalorPhieu must hold the voucher row with a non-null ngay, because the audit text
        ' below casts it to DateTime.
        Dim sDortalorPhieu As String = ModGiapSys.ToValsString(_rDortalorPhieu, Nothing, False, False)
        ' Each row is serialized like the header, and rows are separated by "{/#}" plus a line
        ' break.
        Dim sDortalorChiTiet As String = ""
        If Not rs_ct Is Nothing Then
            sDortalorChiTiet = ModGiapSys.StrJoin(rs_ct.AsEnumerable.Select(Function(r) Me.PrintItemValueDortalor(r)).ToArray, "{/#}" & vbCrLf, "", "")
        End If

        ' The audit text is a summary sentence (type, number, date, amount, outcome) followed by
        ' the header values between {cp} tags and the detail values between {ct} tags. The
        ' If(False, …) branches always take the uncompressed text.
        Dim v_s_luuvet As String = <s>
Xóa phiếu <%= ModEnumUlt.DisplayedText(Me.MaLoaiTcKhac) %> {<%= SoPhieu %>} ngày {<%= CType(_rDortalorPhieu("ngay"), DateTime).ToString("dd/MM/yyyy HH:mm") %>} số tiền {<%= _rDortalorPhieu("sotien") %>} <%= If(ModGiapSys.IsNullOrEmpty(sError), "thành công", "thất bại - Lỗi: " & sError) %>.
{cp}<%= If(False, ModGiapSys.Compress(sDortalorPhieu), sDortalorPhieu) %>{/cp}
{ct}
<%= If(rs_ct Is Nothing, "", If(False, ModGiapSys.Compress(sDortalorChiTiet), sDortalorChiTiet)) %>
{/ct}
                            </s>.Value

        CommonComponents.Logs.SaveLog("Bắt đầu lưu vết")
        ' A failing audit write is caught and logged to the file, so it cannot stop the mode
        ' switch that follows.
        Try
            Dim v As Long = 0
            ModQuavoVia.LuuVetNguoiDungDb(DB, DuLieuLV.Xoa, v_s_luuvet, KeyLuuVet, v, "")
            CommonComponents.Logs.SaveLog("Lưu vết thành công (idluuvet = " & v & ")", "", sPath)
        Catch ex As Exception
            ex = CommonComponents.ComUlt.GetInnerException(ex)
            CommonComponents.Logs.SaveLog("Lưu vết thất bại. Lỗi: " & ex.ToString, "", sPath)
        End Try

        ' Only a successful delete clears the id and reloads. A failure keeps the voucher on
        ' screen and prefixes the message with the voucher type.
        If ModGiapSys.IsNullOrEmpty(sError) Then 'Xóa thành công thì chuyển về giao diện view
            Me.SetAccessFlag(LrHelperCore.AccessFlags.View)
            _MaThuChi = Integer.MinValue
            ReLoad()
        Else
            sError = "Lỗi khi xóa phiếu " & ModEnumUlt.DisplayedText(Me.MaLoaiTcKhac) & ": " & sError
        End If
        CommonComponents.Logs.SaveLog("Kết thúc xóa phiếu.", "", sPath)
Process:
        If Not ModGiapSys.IsNullOrEmpty(sError) Then
            InitInterface()
            ErrorMessage(sError, "", True, True)
        End If
    End Sub

    ''' <summary>
    ''' Toggles the cancellation-approval request. The flags are remembered before
    ''' ReLoad(Datas.TrangThaiPhieu), so a change made elsewhere since the form loaded is detected.
    ''' For example, if the request was off locally but is on after the reload, the user is told
    ''' when it was sent and nothing is saved.
    ''' </summary>
    Private Sub btnGuiDuyetHuy_Click(sender As Object, e As EventArgs) Handles btnGuiDuyetHuy.Click
        If Not LrSystemCore.Linh_ModPhanQuyen.CheckQuyen(LrSystemCore.LoaiQuyen.ThuChiKhac, LrSystemCore.Quyens.CpGuiDuyetHuyThuChiKhac, LrSystemCore.ChucNang.Xem, "", True, "", "", True) Then Return
        Dim sError As String = ""
        Dim bDaGuiDuyetHuyOld As Boolean = Me.DaGuiDuyetHuy, _
            bDaDuyetHuyOld = Me.DaDuyetHuy
        ' A False from ReLoad ends the click without a message.
        If Not ReLoad(Datas.TrangThaiPhieu, True) Then Return

        ' The checks run in order: a locked book, then a locked shift, then a request state that
        ' changed since loading, then an approval already granted.
        If Me.DaKhoaSo Then
            sError = "Phiếu đã được khóa sổ."
        ElseIf Me.DaKhoaCaPhieu Then
            sError = "Phiếu đã được khóa ca."
        ElseIf Me.DaGuiDuyetHuy AndAlso Not bDaGuiDuyetHuyOld Then
            sError = "Phiếu đã được gửi duyệt hủy vào " & CType(_rDortalorPhieu("ngayguiduyethuy"), Date).ToString("dd/MM/yyyy HH:mm") & "." & vbCrLf _
                   & "Xin vui lòng kiểm tra lại!"
        ElseIf Not Me.DaGuiDuyetHuy AndAlso bDaGuiDuyetHuyOld Then
            sError = "Phiếu đã được hủy gửi duyệt hủy." & vbCrLf _
                   & "Xin vui lòng kiểm tra lại!"
        ElseIf Me.DaDuyetHuy Then
            sError = "Phiếu đã được duyệt hủy vào " & CType(_rDortalorPhieu("ngayduyethuy"), Date).ToString("dd/MM/yyyy HH:mm") & "." & vbCrLf _
                   & "Xin vui lòng kiểm tra lại!"
        End If
        If Not ModGiapSys.IsNullOrEmpty(sError) Then GoTo Process

        ' Sending needs the add right on this permission, and withdrawing needs the delete right.
        If Not Me.DaGuiDuyetHuy AndAlso Not LrSystemCore.Linh_ModPhanQuyen.CheckQuyen(LrSystemCore.LoaiQuyen.ThuChiKhac, LrSystemCore.Quyens.CpGuiDuyetHuyThuChiKhac, LrSystemCore.ChucNang.Them, "", True, "", "", True) Then Return
        If Me.DaGuiDuyetHuy AndAlso Not LrSystemCore.Linh_ModPhanQuyen.CheckQuyen(LrSystemCore.LoaiQuyen.ThuChiKhac, LrSystemCore.Quyens.CpGuiDuyetHuyThuChiKhac, LrSystemCore.ChucNang.Xoa, "", True, "", "", True) Then Return

        Dim sConfirm As String = ""
        Dim sLuuVet As String = ""
        If Me.DaGuiDuyetHuy Then
            sConfirm = "Bạn có chắc chắn muốn hủy gửi duyệt hủy cho phiếu [" & SoPhieu & "]?"
            sLuuVet = "Hủy gửi duyệt hủy cho phiếu [" & SoPhieu & "] (mathuchi = " & Me.MaThuChi & ")"
        Else
            sConfirm = "Bạn có chắc chắn muốn gửi duyệt hủy cho phiếu [" & SoPhieu & "]?"
            sLuuVet = "Gửi duyệt hủy cho phiếu [" & SoPhieu & "] (mathuchi = " & Me.MaThuChi & ")"
        End If
        If ModMsgBox.MsgBox(sConfirm, "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing, 0) <> DialogResult.Yes Then Return

        ' A row in thuchikhacduyethuy for the voucher marks the request as sent. Withdrawing
        ' deletes that row, and sending requires that none exists before adding one with the
        ' sender, time and user text.
        Dim dtGuiHuy As DataTable = DB.LayBangTheoTen(TbNames.thuchikhacduyethuy, sError, "mathuchi = " & MaThuChi, False, True, "", "")
        If Not ModGiapSys.IsNullOrEmpty(sError) Then
            sError = "Lỗi khi nạp dữ liệu bảng " & TbNames.thuchikhacduyethuy & ": " & sError
            GoTo Process
        End If
        If Me.DaGuiDuyetHuy Then
            If dtGuiHuy.Rows.Count = 0 Then
                sError = "Phiếu đã được gửi duyệt hủy trước trước đó, xin vui lòng kiểm tra lại."
                GoTo Process
            End If
            dtGuiHuy.Rows(0).Delete()
        Else
            If dtGuiHuy.Rows.Count > 0 Then
                sError = "Đã tồn tại dòng dữ liệu trong bảng " & TbNames.thuchikhacduyethuy & " (Lỗi dữ liệu)."
                GoTo Process
            End If
            Dim rNew As DataRow = dtGuiHuy.NewRow
            rNew("mathuchi") = MaThuChi
            rNew("manvguiduyethuy") = ModSystem.iNguoiDungID_
            rNew("ngayguiduyethuy") = ModLinhHel.Now
            rNew("aiguiduyethuy") = ModHieuHel.AiLam
            dtGuiHuy.Rows.Add(rNew)
        End If

        DB.CNDatatable(dtGuiHuy, TbNames.thuchikhacduyethuy, sError, True)
        ' The audit trail is written whatever the save outcome, with the outcome appended. Both
        ' directions are recorded as DuLieuLV.Xoa.
        sLuuVet &= If(ModGiapSys.IsNullOrEmpty(sError), " thành công.", " thất bại. Lỗi: " & vbCrLf & sError)
        Dim iIdLuuVet As Long = 0
        ModQuavoVia.LuuVetNguoiDungDb(DB, DuLieuLV.Xoa, sLuuVet, KeyLuuVet, iIdLuuVet, "")

        If Not ModGiapSys.IsNullOrEmpty(sError) Then
            sError = "Lỗi khi lưu dữ liệu: " & sError
            GoTo Process
        End If
        ' DaGuiDuyetHuy still holds the state from before the save, so True produces the
        ' "withdrawn" wording. The ReLoad that follows refreshes the flags.
        ModMsgBox.MsgBox(If(Me.DaGuiDuyetHuy, "Hủy gửi duyệt hủy", "Gửi duyệt hủy") & " thành công.", "", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing, 0)
        ReLoad(Datas.TrangThaiPhieu, True)
Process:
        If Not ModGiapSys.IsNullOrEmpty(sError) Then ErrorMessage(sError, "", True, True)
    End Sub

#End Region

#End Region


    ''' <summary>One detail row of the audit text, as the voucher header is written ({col}={value};...).</summary>
    Private Function PrintItemValueDortalor(ByVal r As DataRow) As String
        Return ModGiapSys.ToValsString(r, Nothing, False, False)
    End Function

    ''' <summary>A date of the audit text as dd/MM/yyyy HH:mm ("" for an empty cell).</summary>
    Private Function FormatDateTime(ByVal value As Object, ByVal ParamArray options() As Boolean) As String
        ' CDate also accepts date text and throws InvalidCastException for a value it cannot
        ' convert.
        Return If(value Is Nothing OrElse IsDBNull(value), "", CDate(value).ToString("dd/MM/yyyy HH:mm"))
    End Function
End Class

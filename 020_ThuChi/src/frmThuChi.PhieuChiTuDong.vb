' Makes automatic cash vouchers for one visit (maKCB). Each public entry point first checks the
' remaining amount with spgettienthuchimacdinhbn. It then builds a frmThuChi placed off-screen and
' nearly transparent, loads the patient with NapBenhNhan, and does the slip work in a Shown
' handler while ShowDialog blocks the call. The handlers call the private builders in the last
' region, and these end in LapPhieuTien, which opens a new slip, fills date, reason and amount,
' and saves through btnLuu when asked. Results come back as a Boolean and a message, and the
' Boolean is True only when every step passed and no message was set.
#Region "Imports"

Imports LrHelpers
Imports LrHelperCore
Imports LrSystemCore
Imports LrHelpersKySo
Imports LrEnums.PhanHes
Imports LrSystem30
Imports LrComponents
Imports LrThietLap
Imports LrEnums
Imports LrQuyen

Imports System.Drawing.Printing
Imports System.Drawing
Imports LrDllSupport

#End Region

Partial Public Class frmThuChi
    Inherits Form

#Region "Private Members"
#Region "Var"

#End Region
#End Region

#Region "Public Functions"
    ''' <summary>
    ''' Forwards to TuDongThuTienLuuLuonDb with Integer.MinValue as staff id and LuuLuons.MacDinh as
    ''' the save mode. msg and alert are ByRef, so whatever that call writes reaches the caller.
    ''' </summary>
    Public Shared Function TuDongThuTienDb(db As ConnectData, maKCB As String, Optional ngay As Date = Nothing, Optional malydotc As Integer = Integer.MinValue, Optional lydo As String = "", Optional tinhLaiTien As Boolean = True, Optional ByRef msg As String = "", Optional owner As IWin32Window = Nothing, Optional ByRef alert As Boolean = False) As Boolean
        Return frmThuChi.TuDongThuTienLuuLuonDb(db, maKCB, ngay, Integer.MinValue, malydotc, lydo, tinhLaiTien, msg, owner, alert, LuuLuons.MacDinh, Nothing, False, False, Nothing)
    End Function

    ''' <summary>
    ''' Same as TuDongThuTienDb, but on the shared duLieuLamViec_ connection.
    ''' </summary>
    Public Shared Function TuDongThuTien(maKCB As String, Optional ngay As Date = Nothing, Optional malydotc As Integer = Integer.MinValue, Optional lydo As String = "", Optional tinhLaiTien As Boolean = True, Optional ByRef msg As String = "", Optional owner As IWin32Window = Nothing, Optional ByRef alert As Boolean = False) As Boolean
        Return TuDongThuTienDb(duLieuLamViec_, maKCB, ngay, malydotc, lydo, tinhLaiTien, msg, owner, alert)
    End Function

    ''' <summary>
    ''' Makes an automatic refund slip when the visit has money left to give back. Options arrive in
    ''' dicParams under AddParamKeys, and a missing key keeps the default set just before its
    ''' lookup. The form is handed back through frmAct and is not disposed here, so a caller can
    ''' pass it again and the next call reuses it. Returns False when there is nothing to refund,
    ''' when the patient can't be loaded, or when any message was set.
    ''' </summary>
    Public Shared Function TuDongChiTraLaiBaseDb(db As ConnectData, maKCB As String, ngay As Date,
                                     maNV As Integer, malydotc As Integer, lydo As String,
                                     dicParams As Dictionary(Of String, Object),
                                     owner As IWin32Window, ByRef msg As String, ByRef frmAct As Form) As Boolean
        Dim flgAlert As Boolean
        Dim flgTr As Boolean = True
        ' The wait cursor is switched on only if it was off on entry, and it is reset at the end
        ' only in that case, so nested calls leave the outer cursor as it was.
        Dim flgWait As Boolean = IsWaitCursor()
        If Not flgWait Then SetCursor(Cursors.WaitCursor)

        Const luuLuonDefault As frmThuChi.LuuLuons = frmThuChi.LuuLuons.MacDinh
        Dim luuLuon As LuuLuons = luuLuonDefault
        ' Dictionary values are Object and are converted to the local's type on assignment, so a
        ' stored value that can't convert throws here.
        If dicParams.ContainsKey(AddParamKeys.LuuLuon) Then luuLuon = dicParams(AddParamKeys.LuuLuon)

        Dim doHide As Boolean = False
        If dicParams.ContainsKey(AddParamKeys.DoHide) Then doHide = dicParams(AddParamKeys.DoHide)

        Dim khongKtQuyen As Boolean = False
        If dicParams.ContainsKey(AddParamKeys.KhongKtQuyen) Then khongKtQuyen = dicParams(AddParamKeys.KhongKtQuyen)

        flgAlert = False
        If dicParams.ContainsKey(AddParamKeys.Alert) Then flgAlert = dicParams(AddParamKeys.Alert)

        Dim flgTinhLaiTien As Boolean = True
        If dicParams.ContainsKey(AddParamKeys.TinhLaiTien) Then flgTinhLaiTien = dicParams(AddParamKeys.TinhLaiTien)

        Dim noiDungTuDong As String = ""
        If dicParams.ContainsKey(AddParamKeys.NoiDungTuDong) Then noiDungTuDong = dicParams(AddParamKeys.NoiDungTuDong)


        ' Only the default mode is subject to bLuuLuonKhiTdThuChi: a value of 1, 3 or 4 turns it
        ' into LuuLuons.Co. An explicit mode from the caller stays as given.
        If luuLuon = frmThuChi.LuuLuons.MacDinh Then
            If bLuuLuonKhiTdThuChi = 1 OrElse bLuuLuonKhiTdThuChi = 3 OrElse bLuuLuonKhiTdThuChi = 4 Then luuLuon = frmThuChi.LuuLuons.Co
        End If

        ' tienchicl in the first row is the amount still to pay out. Zero or below gives False
        ' with msg empty. On a load error, msg gets a prefix and no form is built.
        Dim tb As DataTable = db.StoredToDatatable(spgettienthuchimacdinhbn, msg, "makcb", SqlDbType.NVarChar, maKCB)
        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi nạp số tiền còn lại cần chi trả lại: " & msg
        ElseIf tb.Rows(0)("tienchicl") <= 0 Then
            flgTr = False
        Else
            Dim frm As frmThuChi = frmAct

            ' A form from an earlier call is reused only while it is not disposed. A new one is
            ' placed at -9999,-9999 with manual start position, so ShowDialog keeps it out of
            ' view.
            If frm Is Nothing OrElse frm.IsDisposed Then
                Console.WriteLine("Create New frmThuChi.")
                frm = New frmThuChi(MaLoaiTCs.ChiTraLai) With {.Location = New Point(-9999, -9999), .StartPosition = FormStartPosition.Manual}
                frm._flgTuDong = True
                frm._flgIgnoreActive = True
                frm._noiDungTuDong = noiDungTuDong
                frm.Icon = TaoIconTien()
                frm.DB = db
                frmAct = frm
            End If

            ' Opacity and the permission flag are set on every call, reused form included, because
            ' this call's khongKtQuyen may differ from the last one.
            frm.Opacity = 0.01
            frm._flgKhongKtQuyen = khongKtQuyen

            If Not frm.NapBenhNhan(maKCB) Then
                flgTr = False
            Else
                Dim bnInfo As DataRow = frm._tbTienBN.Rows(0)
                ' tongclpnop must be negative for the refund to go ahead. For example, -50000
                ' proceeds, while 0 or 120000 ends with False and no message.
                If bnInfo("tongclpnop") >= 0 Then
                    flgTr = False
                Else
                    Dim msgShow As String = ""
                    ' The slip work runs once the form is showing, while ShowDialog keeps this
                    ' call blocked. The handler detaches itself first, so a reused form shown
                    ' again does not run an old copy.
                    Dim fnShow As EventHandler =
                        Sub(s As Object, e As EventArgs)
                            With CType(s, frmThuChi)
                                RemoveHandler .Shown, fnShow

                                ' The test passes for MacDinh and for any mode other than Khong.
                                ' Unless permission checks are skipped, pending transfers from
                                ' spgetdschuyenkhoanbn become a receipt first, but only while
                                ' tbTienTuDong is still Nothing.
                                If Not khongKtQuyen AndAlso _
                                        (luuLuon = LuuLuons.MacDinh OrElse luuLuon <> LuuLuons.Khong) Then
                                    If .tbTienTuDong Is Nothing Then

                                        Try
                                            Dim tmpMsg As String = ""
                                            .LapPhieuThuChuyenTienBase(spgetdschuyenkhoanbn, tmpMsg,
                                                maKCB, ngay, maNV, malydotc, lydo, luuLuon, , True,
                                                remarkTrachNhiem:="PHIEU CHI TRA LAI TU DONG",
                                                flgPrintTrachNhiem:=ThietLap.bPhieuThuChiInTrachNhiem)
                                            ' A message from the receipt is raised as an exception
                                            ' so the catch stores it in msgShow and leaves the
                                            ' handler. The refund slip is then not attempted.
                                            If Not IsNullOrEmpty(tmpMsg) Then Throw New Exception(tmpMsg)
                                        Catch ex As Exception
                                            msgShow = ex.Message
                                            Exit Sub
                                        End Try
                                    End If
                                End If
                            End With

                            Dim f As Boolean = False
                            Dim result As DialogResult
                            ' LapPhieuChiTraLaiBase, through LapPhieuTuDanhSach and LapPhieuTien,
                            ' returns only Yes, No, Cancel or Abort, so the loop body runs once.
                            ' Its error text lands in msgShow.
                            Do
                                result = CType(s, frmThuChi).LapPhieuChiTraLaiBase(spgetdstralai, msgShow, maKCB, ngay, maNV,
                                                                                    malydotc, lydo, luuLuon, , True,
                                                                                    flgTinhLaiTien:=flgTinhLaiTien,
                                                                                    remarkTrachNhiem:="PHIEU CHI TRA LAI TU DONG",
                                                                                    flgPrintTrachNhiem:=ThietLap.bPhieuThuChiInTrachNhiem)

                                If result = DialogResult.Yes Then
                                    f = IsNullOrEmpty(msgShow)
                                ElseIf result = DialogResult.No OrElse _
                                    result = DialogResult.Cancel Then
                                    f = False
                                End If
                            Loop Until result = DialogResult.Yes OrElse _
                                result = DialogResult.No OrElse _
                                result = DialogResult.Cancel OrElse _
                                result = DialogResult.Abort
                        End Sub

                    AddHandler frm.Shown, fnShow
                    ' The Shown handler runs inside ShowDialog, so msgShow is already filled when
                    ' it is copied into msg below.
                    frm.ShowDialog(owner)
                    msg = msgShow
                End If
            End If
        End If
        If Not flgWait Then SetCursor(Nothing)
        ' A load error leaves flgTr True but msg set, so the result is still False.
        Return flgTr AndAlso IsNullOrEmpty(msg)
    End Function

    ''' <summary>
    ''' Packs the option arguments into dicParams and calls TuDongChiTraLaiBaseDb with iNguoiDungID_
    ''' as staff. Dictionary.Add throws if a passed dicParams already holds LuuLuon, DoHide or
    ''' KhongKtQuyen. Callers must therefore put only other keys in it, such as TinhLaiTien or
    ''' NoiDungTuDong.
    ''' </summary>
    Public Shared Function TuDongChiTraLaiLuuLuonDb(db As ConnectData, maKCB As String, Optional ngay As Date = Nothing,
                                            Optional malydotc As Integer = Integer.MinValue,
                                     Optional lydo As String = "", Optional ByRef msg As String = "",
                                     Optional owner As IWin32Window = Nothing,
                                      Optional luuLuon As LuuLuons = frmThuChi.LuuLuons.MacDinh,
                                      Optional ByRef frmAct As frmThuChi = Nothing,
                                     Optional doHide As Boolean = False,
                                     Optional khongKtQuyen As Boolean = False,
                                     Optional dicParams As Dictionary(Of String, Object) = Nothing) As Boolean
        If dicParams Is Nothing Then dicParams = New Dictionary(Of String, Object)
        dicParams.Add(AddParamKeys.LuuLuon, luuLuon)
        dicParams.Add(AddParamKeys.DoHide, doHide)
        dicParams.Add(AddParamKeys.KhongKtQuyen, khongKtQuyen)
        Return frmThuChi.TuDongChiTraLaiBaseDb(db, maKCB, ngay, iNguoiDungID_, malydotc, lydo, dicParams, owner, msg, frmAct)
    End Function

    ''' <summary>
    ''' Takes every option's default: MacDinh mode, no form to reuse, and permission checks on.
    ''' </summary>
    Public Shared Function TuDongChiTraLaiDb(db As ConnectData, maKCB As String, Optional ngay As Date = Nothing, Optional malydotc As Integer = Integer.MinValue, Optional lydo As String = "", Optional ByRef msg As String = "", Optional owner As IWin32Window = Nothing) As Boolean
        Return TuDongChiTraLaiLuuLuonDb(db, maKCB, ngay, malydotc, lydo, msg, owner)
    End Function

    ''' <summary>
    ''' Same as TuDongChiTraLaiDb, but on the shared duLieuLamViec_ connection.
    ''' </summary>
    Public Shared Function TuDongChiTraLai(maKCB As String, Optional ngay As Date = Nothing, Optional malydotc As Integer = Integer.MinValue, Optional lydo As String = "", Optional ByRef msg As String = "", Optional owner As IWin32Window = Nothing) As Boolean
        Return TuDongChiTraLaiDb(duLieuLamViec_, maKCB, ngay, malydotc, lydo, msg, owner)
    End Function

    ''' <summary>
    ''' Refunds from the list spgetdstralaiph. tientralaicl is checked twice: once straight from the
    ''' database, and again in the form's _tbTienMacDinh after NapBenhNhan. Either one at zero or
    ''' below ends with False and no message. The slip is always saved at once with LuuLuons.Co, and
    ''' a fresh form is built on each call.
    ''' </summary>
    Public Shared Function TuDongChiTraLaiPhBaseDb(db As ConnectData, maKCB As String, ngay As Date,
                                    maNV As Integer, malydotc As Integer, lydo As String,
                                    dicParams As Dictionary(Of String, Object),
                                    owner As IWin32Window, ByRef msg As String, ByRef frmAct As Form) As Boolean
        Dim flgTr As Boolean = True
        msg = ""

        Dim tb As DataTable = db.StoredToDatatable(spgettienthuchimacdinhbn, msg, "makcb", SqlDbType.NVarChar, maKCB)
        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi nạp số tiền còn lại cần chi trả lại: " & msg
        ElseIf tb.Rows(0)("tientralaicl") <= 0 Then
            flgTr = False
        Else
            Dim frm As frmThuChi = New frmThuChi(MaLoaiTCs.ChiTraLai) With {.Location = New Point(-9999, -9999), .StartPosition = FormStartPosition.Manual}
            frm._flgTuDong = True
            frm._flgIgnoreActive = True
            frm.Opacity = 0.01
            frm.Icon = TaoIconTien()
            frm.DB = db
            If Not frm.NapBenhNhan(maKCB) Then
                flgTr = False
            ElseIf frm._tbTienMacDinh.Rows(0)("tientralaicl") <= 0 Then
                flgTr = False
            Else
                Dim msgShow As String = ""
                ' The loop ends on the first result, because the builders return only the four
                ' listed values. Any error text reaches the caller through msgShow.
                Dim fnShow =
                        Sub(s As Object, e As EventArgs)
                            With CType(s, frmThuChi)
                                Dim result As DialogResult
                                Do
                                    result = .LapPhieuChiTraLaiBase(spgetdstralaiph, msgShow, maKCB, ngay, maNV,
                                                                        malydotc, lydo, LuuLuons.Co, ,
                                                                        ngayIn:=System.DateTime.Now,
                                                                        timIn:=System.DateTime.Now.TimeOfDay,
                                                                        remarkTrachNhiem:="PHIEU CHI PH TRA LAI TU DONG",
                                                                        flgPrintTrachNhiem:=ThietLap.bPhieuThuChiInTrachNhiem)
                                Loop Until result = DialogResult.Yes OrElse _
                                    result = DialogResult.No OrElse _
                                    result = DialogResult.Cancel OrElse _
                                    result = DialogResult.Abort
                            End With
                        End Sub

                AddHandler frm.Shown, fnShow
                frm.ShowDialog(owner)
                msg = msgShow
            End If
            ' Disposal runs on every path that built the form, including a failed NapBenhNhan.
            frm.Dispose()
        End If
        Return flgTr AndAlso IsNullOrEmpty(msg)
    End Function

    ''' <summary>
    ''' Passes an empty option dictionary, no form to reuse, and iNguoiDungID_ as staff.
    ''' </summary>
    Public Shared Function TuDongChiPhTraLaiDb(db As ConnectData, maKCB As String, Optional ngay As Date = Nothing, Optional malydotc As Integer = Integer.MinValue, Optional lydo As String = "", Optional ByRef msg As String = "", Optional owner As IWin32Window = Nothing) As Boolean
        Return TuDongChiTraLaiPhBaseDb(db, maKCB, ngay, iNguoiDungID_, malydotc, lydo, New Dictionary(Of String, Object), owner, msg, Nothing)
    End Function

    ''' <summary>
    ''' Same as TuDongChiPhTraLaiDb, but on the shared duLieuLamViec_ connection.
    ''' </summary>
    Public Shared Function TuDongChiPhTraLai(maKCB As String, Optional ngay As Date = Nothing, Optional malydotc As Integer = Integer.MinValue, Optional lydo As String = "", Optional ByRef msg As String = "", Optional owner As IWin32Window = Nothing) As Boolean
        Return TuDongChiPhTraLaiDb(duLieuLamViec_, maKCB, ngay, malydotc, lydo, msg, owner)
    End Function

    ''' <summary>
    ''' Pays out tiencomcl when the visit has some left, with mathuchi sent as DBNull. A DBNull
    ''' amount counts as 0, and Not binds looser than &gt;, so the test reads Not (amount &gt; 0).
    ''' For example, 0 or -10 returns False at once with msg empty, while 15000 goes on to build the
    ''' form.
    ''' </summary>
    Public Shared Function TuDongChiTienComDb(db As ConnectData, maKCB As String, Optional ngay As Date = Nothing, Optional malydotc As Integer = Integer.MinValue, Optional lydo As String = "", Optional ByRef msg As String = "", Optional owner As IWin32Window = Nothing) As Boolean
        Dim flgTr As Boolean = True
        Dim tb As DataTable = db.StoredToDatatable(spgettienthuchimacdinhbn, msg, "makcb", SqlDbType.NVarChar, maKCB, "mathuchi", SqlDbType.Int, DBNull.Value)
        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi nạp dữ liệu mặc định tiền chi: " & msg
        ElseIf tb Is Nothing OrElse tb.Rows.Count = 0 OrElse Not IsDBNull(tb.Rows(0)("tiencomcl"), 0) > 0 Then
            ' flgTr is still True at this point, so this returns False.
            Return Not flgTr
        Else
            Dim frm As frmThuChi = New frmThuChi(MaLoaiTCs.ChiTraLai) With {.Location = New Point(-9999, -9999), .StartPosition = FormStartPosition.Manual}
            frm._flgTuDong = True
            frm._flgIgnoreActive = True
            frm.Opacity = 0.01
            frm.Icon = TaoIconTien()
            frm.DB = db
            If Not frm.NapBenhNhan(maKCB) Then
                flgTr = False
            ElseIf frm._tbTienMacDinh Is Nothing OrElse frm._tbTienMacDinh.Rows.Count = 0 OrElse Not IsDBNull(frm._tbTienMacDinh.Rows(0)("tiencomcl"), 0) > 0 Then
                frm.Dispose()
                Return Not flgTr
            Else
                Dim msgShow As String = ""
                Dim fnShow =
                        Sub(s As Object, e As EventArgs)
                            With CType(s, frmThuChi)
                                Dim result As DialogResult
                                Do
                                    ' The amount goes to NhapTien as Double.MinValue, the same
                                    ' value LapPhieuTuDanhSach uses when its list has no sotien
                                    ' column. The slip is saved at once.
                                    result = .LapPhieuChiTienBase(msgShow, maKCB, ngay, iNguoiDungID_, malydotc, lydo)
                                Loop Until result = DialogResult.Yes OrElse _
                                    result = DialogResult.No OrElse _
                                    result = DialogResult.Cancel OrElse _
                                    result = DialogResult.Abort
                            End With
                        End Sub

                AddHandler frm.Shown, fnShow

                frm.ShowDialog(owner)
                msg = msgShow
            End If
            frm.Dispose()
        End If


        Return flgTr AndAlso IsNullOrEmpty(msg)
    End Function


    Public Shared Function TuDongChiTienCom(maKCB As String, Optional ngay As Date = Nothing, Optional malydotc As Integer = Integer.MinValue, Optional lydo As String = "", Optional ByRef msg As String = "", Optional owner As IWin32Window = Nothing) As Boolean
        Return TuDongChiTienComDb(duLieuLamViec_, maKCB, ngay, malydotc, lydo, msg, owner)
    End Function

    ''' <summary>
    ''' Refunds one known slip (matralai) for a visit. Unlike the other entry points, each refusal
    ''' here sets a message: nothing left to refund, slip not found, or a slip amount of zero. The
    ''' amount paid is the slip's sotien, read as Decimal and passed on as Double. The result starts
    ''' False and becomes True only when the Shown handler leaves msgShow empty.
    ''' </summary>
    Public Shared Function ChiTraLaiTheoPhieuDb(db As ConnectData, maKCB As String, matralai As Integer, Optional ngay As Date = Nothing, Optional malydotc As Integer = Integer.MinValue, Optional lydo As String = "", Optional ByRef msg As String = "", Optional owner As IWin32Window = Nothing) As Boolean
        Dim flgTr As Boolean = False
        msg = ""
        Dim tbTienTra As DataTable = db.StoredToDatatable(spgettienthuchimacdinhbn, msg, "makcb", SqlDbType.NVarChar, maKCB)
        If Not IsNullOrEmpty(msg) Then
            msg = "Lỗi khi nạp số tiền còn lại cần chi trả lại: " & msg
        ElseIf tbTienTra.Rows(0)("tientralaicl") <= 0 Then
            msg = "Bệnh nhân không có tiền được trả lại hoặc đã được trả lại hết tiền, xin vui lòng kiểm tra lại!"
        Else
            Dim tbTrLai As DataTable = db.StoredToDatatable(spgettientralaitc, msg, "matralai", SqlDbType.Int, matralai)
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp dữ liệu trả lại: " & msg
            ElseIf tbTrLai Is Nothing OrElse tbTrLai.Rows.Count = 0 Then
                msg = "Phiếu trả lại không tồn tại hoặc đã bị xóa."
            Else

                Dim tienTra As Decimal = tbTrLai.Rows(0)("sotien")
                ' Only exactly zero is refused, so a negative sotien still goes on to the form.
                If tienTra = 0 Then
                    msg = "Chưa có bất cứ chi phí nào trên phiếu phát sinh tiền thu, bạn không cần phải lập phiếu chi trả lại."
                Else
                    Dim frm As frmThuChi = New frmThuChi(MaLoaiTCs.ChiTraLai) With {.Location = New Point(-9999, -9999), .StartPosition = FormStartPosition.Manual}
                    frm._flgTuDong = True
                    frm._flgIgnoreActive = True
                    frm.Opacity = 0.01
                    frm.Icon = TaoIconTien()
                    frm.DB = db
                    ' These two early exits return False with msg still empty, unlike the checks
                    ' above.
                    If Not frm.NapBenhNhan(maKCB) Then
                        frm.Dispose()
                        Return False
                    End If
                    Dim bnInfo As DataRow = frm._tbTienMacDinh.Rows(0)
                    If bnInfo("tientralaicl") <= 0 Then
                        frm.Dispose()
                        Return False
                    End If
                    Dim msgShow As String = ""
                    Dim fnShow As EventHandler =
                        Sub(s As Object, e As EventArgs)
                            With CType(s, frmThuChi)
                                RemoveHandler .Shown, fnShow

                                ' The voucher amount is the slip's sotien, not the patient's
                                ' remaining total. A voucher not made or not saved is reported in msgShow.
                                If .LapPhieuTraLaiBaseDb(db,
                                                         maKCB, ngay, ProcNames.spgetdstralaiph, tienTra,
                                                         iNguoiDungID_, malydotc, lydo, False) <> DialogResult.Yes Then msgShow = "Lập phiếu chi trả lại không thành công."

                            End With
                        End Sub
                    ' ShowDialog runs the handler, and afterwards flgTr follows msgShow alone.
                    AddHandler frm.Shown, fnShow
                    frm.ShowDialog(owner)
                    flgTr = IsNullOrEmpty(msgShow)
                    msg = msgShow
                    frm.Dispose()
                End If
            End If
        End If

        Return flgTr AndAlso IsNullOrEmpty(msg)
    End Function

    Public Shared Function ChiTraLaiTheoPhieu(maKCB As String, matralai As Integer, Optional ngay As Date = Nothing, Optional malydotc As Integer = Integer.MinValue, Optional lydo As String = "", Optional ByRef msg As String = "", Optional owner As IWin32Window = Nothing) As Boolean
        Return ChiTraLaiTheoPhieuDb(duLieuLamViec_, maKCB, matralai, ngay, malydotc, lydo, msg, owner)
    End Function

#End Region

#Region "Phần chung của các phiếu chi tự động"
    ''' <summary>
    ''' One automatic slip from the list procName gives for the patient (the first row's sotien as the amount): Abort
    ''' with msg when the list can't be had, No when it is empty, Yes once the slip is made (and saved for
    ''' LuuLuons.Co), Cancel when the cashier is left to finish it.
    ''' </summary>
    Private Function LapPhieuTuDanhSach(ByVal procName As String, ByRef msg As String, ByVal maKCB As String, ByVal ngay As Date, ByVal maNV As Integer,
                                        ByVal malydotc As Integer, ByVal lydo As String, ByVal luuLuon As LuuLuons, ByVal tinhLaiTien As Boolean) As DialogResult
        ' Only the first row is read: its sotien, with DBNull taken as 0, becomes the amount, and
        ' further rows are ignored. Without a sotien column the amount is Double.MinValue. A load
        ' message or a null table gives Abort, and msg then holds whatever the load wrote,
        ' possibly nothing.
        Dim tb = DB.StoredToDatatable(procName, msg, "makcb", SqlDbType.NVarChar, maKCB)
        If Not ModGiapSys.IsNullOrEmpty(msg) OrElse tb Is Nothing Then Return DialogResult.Abort
        If tb.Rows.Count = 0 Then Return DialogResult.No
        Dim soTien As Double = If(tb.Columns.Contains("sotien"), CDbl(ModGiapSys.IsDBNull(tb.Rows(0)("sotien"), 0)), Double.MinValue)
        Return LapPhieuTien(msg, maKCB, ngay, maNV, malydotc, lydo, luuLuon, soTien, tinhLaiTien)
    End Function

    Private Function LapPhieuTien(ByRef msg As String, ByVal maKCB As String, ByVal ngay As Date, ByVal maNV As Integer, ByVal malydotc As Integer,
                                  ByVal lydo As String, ByVal luuLuon As LuuLuons, ByVal soTien As Double, ByVal tinhLaiTien As Boolean) As DialogResult
        ' The patient is loaded only when maKCB differs from the one the form already holds.
        ' Callers that just ran NapBenhNhan therefore skip a second load.
        If Me.MaKCB <> maKCB AndAlso Not NapBenhNhan(maKCB, msg) Then Return DialogResult.Abort
        ' msg is cleared so that only ThemPhieu's own messages count in the next test.
        msg = ""
        ' Integer.MinValue means no value was given. It keeps the current _maNVLapPhieu here and
        ' leaves the reason list unchanged below.
        If maNV <> Integer.MinValue Then _maNVLapPhieu = maNV
        ' ThemPhieu opens the new slip. A False result or any message from it gives Abort before
        ' any field is touched.
        If Not ThemPhieu(tinhLaiTien, msg) OrElse Not ModGiapSys.IsNullOrEmpty(msg) Then Return DialogResult.Abort
        ' These fields are filled only after the new slip exists. ngay is compared with Nothing,
        ' the Date default, so an omitted date keeps the slip's own date. The typed lydo is set
        ' after the list choice, so its text is the one left in txtLyDoTK.
        If ngay <> Nothing Then uctNgayLap.Value = ngay
        If malydotc <> Integer.MinValue Then txtLyDoTK.SelectedValue = malydotc
        If Not ModGiapSys.IsNullOrEmpty(lydo) Then txtLyDoTK.Text = lydo
        NhapTien(soTien)
        ' For any mode other than Co, the slip is filled but left unsaved, and that still counts
        ' as Yes.
        If luuLuon <> LuuLuons.Co Then Return DialogResult.Yes
        ' _flgKhongNapLaiDlTruocLuu is raised only around the simulated click on btnLuu and
        ' lowered right after, so later manual saves don't see it.
        _flgKhongNapLaiDlTruocLuu = True
        btnLuu.PerformClick()
        _flgKhongNapLaiDlTruocLuu = False
        ' View mode after the click yields Yes. If the form is still editing, the result is
        ' Cancel.
        Return If(IsViewMode, DialogResult.Yes, DialogResult.Cancel)
    End Function

    ''' <summary>Transfers of the patient (procName) become one automatic receipt.</summary>
    Private Function LapPhieuThuChuyenTienBase(ByVal procName As String, ByRef msg As String, ByVal maKCB As String, ByVal ngay As Date, ByVal maNV As Integer,
                                               ByVal malydotc As Integer, ByVal lydo As String, ByVal luuLuon As LuuLuons, Optional ByVal owner As IWin32Window = Nothing,
                                               Optional ByVal tinhLaiTien As Boolean = True, Optional ByVal remarkTrachNhiem As String = "",
                                               Optional ByVal flgPrintTrachNhiem As Boolean = False) As DialogResult
        ' Forwards procName, the slip fields, luuLuon and tinhLaiTien to LapPhieuTuDanhSach, where
        ' the first row of the list sets the amount.
        Return LapPhieuTuDanhSach(procName, msg, maKCB, ngay, maNV, malydotc, lydo, luuLuon, tinhLaiTien)
    End Function

    ''' <summary>The refunds of the patient (procName) become one automatic refund slip.</summary>
    Private Function LapPhieuChiTraLaiBase(ByVal procName As String, ByRef msg As String, ByVal maKCB As String, ByVal ngay As Date, ByVal maNV As Integer,
                                           ByVal malydotc As Integer, ByVal lydo As String, ByVal luuLuon As LuuLuons, Optional ByVal owner As IWin32Window = Nothing,
                                           Optional ByVal hienThongBao As Boolean = False, Optional ByVal flgTinhLaiTien As Boolean = True,
                                           Optional ByVal remarkTrachNhiem As String = "", Optional ByVal flgPrintTrachNhiem As Boolean = False,
                                           Optional ByVal ngayIn As Date = Nothing, Optional ByVal timIn As TimeSpan = Nothing) As DialogResult
        ' Takes the same path as the transfer receipt; flgTinhLaiTien becomes the tinhLaiTien of
        ' the new slip.
        Return LapPhieuTuDanhSach(procName, msg, maKCB, ngay, maNV, malydotc, lydo, luuLuon, flgTinhLaiTien)
    End Function

    ''' <summary>A payment slip of the patient's remaining amount, saved at once.</summary>
    Private Function LapPhieuChiTienBase(ByRef msg As String, ByVal maKCB As String, ByVal ngay As Date, ByVal maNV As Integer,
                                         ByVal malydotc As Integer, ByVal lydo As String) As DialogResult
        ' Calls LapPhieuTien directly, so no list is read, and the patient is not reloaded when it
        ' already matches.
        Return LapPhieuTien(msg, maKCB, ngay, maNV, malydotc, lydo, LuuLuons.Co, Double.MinValue, True)
    End Function

    ''' <summary>A refund slip of tienTra (the refunded slip's amount), saved at once.</summary>
    Private Function LapPhieuTraLaiBaseDb(ByVal db As ConnectData, ByVal maKCB As String, ByVal ngay As Date, ByVal procName As String, ByVal tienTra As Double,
                                          ByVal maNV As Integer, ByVal malydotc As Integer, ByVal lydo As String, ByVal tinhLaiTien As Boolean) As DialogResult
        ' A given connection replaces the form's DB for this and any later work on the form, while
        ' Nothing keeps the current one. Because msg is local, an error is shown through
        ' ErrorMessage here, and the caller sees only the DialogResult.
        If db IsNot Nothing Then Me.DB = db
        Dim msg = ""
        Dim kq = LapPhieuTien(msg, maKCB, ngay, maNV, malydotc, lydo, LuuLuons.Co, tienTra, tinhLaiTien)
        If Not ModGiapSys.IsNullOrEmpty(msg) Then ErrorMessage(msg, "", True, True)
        Return kq
    End Function
#End Region

End Class

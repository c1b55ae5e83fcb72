' Opens the receipt-and-payment form without anyone at the keyboard to make advance, payment,
' refund-of-advance and collection slips for one treatment code. Each action is a chain of shared
' entry points. The shortest uses the working connection duLieuLamViec_, the Db form takes a
' ConnectData, and the LuuLuon form packs its options into a dictionary. The Base method reads
' that dictionary back, builds or reuses an off-screen frmThuChi, and shows it modally. Each Base
' method attaches a Shown handler (AutoTamUngContext.Run for advances) just before ShowDialog and
' detaches it right after, so a form handed back through frmAct can serve a later call. Results
' come back as a Boolean and msg, and every Base method needs msg to be empty to return True.
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports LrHelperCore
Imports LrEnums
Imports LrHelpers
Imports LrSystemCore
Imports LrSystemCore.ModGiapSys
Imports LrComponentCore
Imports vsTableLib
Imports vControlsLib
Imports DanhSachBn.DanhSachBenhNhan
Imports LrPhieuKham
Imports ExtensionLib
Imports LrConnectData
Imports LrDataComponents
Imports LrThuChi_Components.ModThuChi_Components
Imports KyVanTay
Imports LrKyVanTay
Imports LrBaoMatCore
Imports LrBaoMat.frmBaoMatCore.SNGIN_ACTION
Imports LrThuChi_Components

Partial Public Class frmThuChi
    Inherits System.Windows.Forms.Form

#Region "Fields"
#End Region

#Region "Methods"

    ''' <summary>
    ''' Builds the money icon as an icon that owns its own handle, and frees the temporary handle.
    ''' </summary>
    Private Shared Function TaoIconTien() As System.Drawing.Icon
        Return CommonComponents.ImageUlt.IconFromBitmap(My.Resources.money)
    End Function

#Region "Tự động tạm ứng"
    Public Shared Function TuDongTamUngLuuLuonDb(db As ConnectData,
                                                 maKCB As String,
                                                 Optional ngay As Date = Nothing,
                                                 Optional maNVLapPhieu As Integer = Integer.MinValue,
                                                 Optional malydotc As Integer = Integer.MinValue,
                                                 Optional lydo As String = "",
                                                 Optional ByRef msg As String = "",
                                                 Optional owner As IWin32Window = Nothing,
                                                 Optional sotien As Double = Double.MinValue,
                                                 Optional luuLuon As LuuLuons = LuuLuons.MacDinh,
                                                 Optional ByRef frmAct As frmThuChi = Nothing,
                                                 Optional doHide As Boolean = False,
                                                 Optional khongKtQuyen As Boolean = False,
                                                 Optional dicParams As Dictionary(Of String, Object) = Nothing) As Boolean
        If dicParams Is Nothing Then dicParams = New Dictionary(Of String, Object)
        ' The dictionary here is the caller's own object when one is passed, so these keys are
        ' added to it. It must not already hold any of them, because Dictionary.Add throws on a
        ' duplicate key.
        dicParams.Add(AddParamKeys.LuuLuon, luuLuon)
        dicParams.Add(AddParamKeys.DoHide, doHide)
        dicParams.Add(AddParamKeys.KhongKtQuyen, khongKtQuyen)
        Return TuDongTamUngBaseDb(db, maKCB, ngay, maNVLapPhieu, malydotc, lydo, sotien, dicParams, owner, msg, frmAct)
    End Function

    ''' <summary>
    ''' Tự động Tạm ứng cho Bệnh nhân (Nếu Bệnh nhân đang thuộc KCB).
    ''' </summary>
    ''' <param name="db">Đối tượng ConnectData chứa đầy đủ các thông tin kết nối đến database.</param>
    ''' <param name="maKCB">Mã Điều trị của bệnh nhân.</param>
    ''' <param name="ngay">Ngày lập phiếu.</param>
    ''' <param name="malydotc">Mã Lý do Thu Chi (Nếu có).</param>
    ''' <param name="lydo">Lý do lập phiếu.</param>
    ''' <param name="msg">Tham chiếu đến một biến string để trả về thông tin thành công hoặc lỗi phát sinh nếu có.</param>
    ''' <param name="owner">Cửa sổ cha của form thu chi nếu có.</param>
    ''' <returns>Thành công [True]/Thất bại [False].</returns>
    Public Shared Function TuDongTamUngDb(db As ConnectData,
                                          maKCB As String,
                                          Optional ngay As Date = Nothing,
                                          Optional malydotc As Integer = Integer.MinValue,
                                          Optional lydo As String = "",
                                          Optional ByRef msg As String = "",
                                          Optional owner As IWin32Window = Nothing) As Boolean
        ' The blank argument leaves maNVLapPhieu at its Integer.MinValue default, and the later
        ' options (amount, saving mode, form, hide, rights check) at theirs. MacDinh is later
        ' resolved against the setting bLuuLuonKhiTdThuChi.
        Return TuDongTamUngLuuLuonDb(db, maKCB, ngay, , malydotc, lydo, msg, owner)
    End Function

    Public Shared Function TuDongTamUng(maKCB As String,
                                        Optional ngay As Date = Nothing,
                                        Optional malydotc As Integer = Integer.MinValue,
                                        Optional lydo As String = "",
                                        Optional ByRef msg As String = "",
                                        Optional owner As IWin32Window = Nothing) As Boolean
        ' Uses the shared working connection duLieuLamViec_; a caller that needs another database
        ' goes through TuDongTamUngDb instead.
        Return TuDongTamUngDb(duLieuLamViec_, maKCB, ngay, malydotc, lydo, msg, owner)
    End Function
#End Region


#Region "Tự động chi tiền"
    Public Shared Function TuDongChiTienBaseDb(
        db As ConnectData,
        maKCB As String,
        ngay As Date,
            maNV As Integer, malydotc As Integer, lydo As String,
            sotien As Double,
            dicParams As Dictionary(Of String, Object),
            owner As IWin32Window,
            ByRef msg As String,
            ByRef frmAct As Form) As Boolean
        ' res starts True and only the Shown handler below can clear it, through the closure. It
        ' is read only after ShowDialog returns, by which time the handler has run.
        Dim res = True
        ' Remembers whether a wait cursor was already on, so only the call that turned it on turns
        ' it off. A nested call inside another busy operation leaves the outer cursor alone.
        Dim wait As Boolean = IsWaitCursor()
        Dim noiDungTuDong As String

        If wait = False Then SetCursor(Cursors.WaitCursor)

        'Thêm tham số cho hàm [TuDongThuTienBase], để lưu lại thao tác thu tiền vào db nếu muốn
        Dim luuLuon = LuuLuons.MacDinh
        ' dicParams must not be Nothing here. Each option falls back to a default when its key is
        ' absent, so an empty dictionary is valid. Present values must convert to LuuLuons,
        ' Boolean or String, or the conversion throws.
        If dicParams.ContainsKey(AddParamKeys.LuuLuon) Then
            luuLuon = CType(dicParams(AddParamKeys.LuuLuon), LuuLuons)
        End If

        Dim flgHide As Boolean = False
        If dicParams.ContainsKey(AddParamKeys.DoHide) Then
            flgHide = dicParams(AddParamKeys.DoHide)
        End If

        Dim flgKhongKtQuyen As Boolean = False
        If dicParams.ContainsKey(AddParamKeys.KhongKtQuyen) Then
            flgKhongKtQuyen = dicParams(AddParamKeys.KhongKtQuyen)
        End If

        noiDungTuDong = ""
        If dicParams.ContainsKey(AddParamKeys.NoiDungTuDong) Then
            noiDungTuDong = CType(dicParams(AddParamKeys.NoiDungTuDong), String)
        End If

        ' A live form passed in is reused. A missing or disposed one is replaced by a new form,
        ' which goes back to the caller through the ByRef frmAct so it can be passed in next time.
        ' A Form that is not a frmThuChi makes CType throw.
        Dim frm As frmThuChi = CType(frmAct, frmThuChi)
        If frm Is Nothing OrElse frm.IsDisposed Then
            System.Console.WriteLine("Create New frmThuChi.")
            ' The manual start position at -9999,-9999 puts the window far off screen. The
            ' _flgTuDong and _flgIgnoreActive flags are set only on creation, so a reused form
            ' keeps the values it already has.
            frm = New frmThuChi(LrHelperCore.MaLoaiTCs.HoanUng) With {
                .Location = New System.Drawing.Point(-9999, -9999),
                .StartPosition = FormStartPosition.Manual,
                ._flgTuDong = True,
                ._flgIgnoreActive = True
                }
            ' The content text and icon are also set only for a new form; a reused form keeps what
            ' an earlier call gave it.
            frm._noiDungTuDong = noiDungTuDong
            frm.Icon = TaoIconTien()
            frm.DB = (db)
            frmAct = frm
        End If

        ' Opacity, the rights flag and the staff code are set on every call, new or reused form,
        ' so each call's options replace the previous call's. Near-zero opacity keeps the window
        ' practically invisible until TaoPhieuTuDong closes it or raises it to full opacity.
        frm.Opacity = 0.01
        frm._flgKhongKtQuyen = flgKhongKtQuyen
        frm._maNVLapPhieu = maNV
        Dim msgTmp As String = ""
        ' Runs inside ShowDialog's modal loop once the form appears. It loads the patient, may
        ' type the amount, picks the slip's kind name and makes the slip. If NapBenhNhan fails,
        ' the handler stops with res False and makes no slip.
        Dim onShown As EventHandler = Sub(sender As Object, e As EventArgs)
                                  frm._lydoTUDONG = lydo

                                  'Chọn bệnh nhân khi đã hiển thị lên
                                  If Not frm.NapBenhNhan(maKCB) Then
                                      res = False
                                      Exit Sub
                                  End If

                                  ' The amount is typed only when saving is asked for outright, or
                                  ' left at MacDinh while bLuuLuonKhiTdThuChi is 1. Example:
                                  ' MacDinh with the setting at 0 skips NhapTien, and so does a
                                  ' sotien left at Double.MinValue.
                                  If luuLuon = LuuLuons.Co OrElse (luuLuon = LuuLuons.MacDinh AndAlso bLuuLuonKhiTdThuChi = 1) Then
                                      frm.NhapTien(sotien)
                                  End If

                                  ' Without a reason code the kind name is ProcNames.loaitamung;
                                  ' with one, it is that reason's catalogue name. TaoPhieuTuDong
                                  ' writes the kind name only when lydo is empty.
                                  Dim tenLoaiThu = ProcNames.loaitamung
                                  If malydotc <> Integer.MinValue Then
                                      tenLoaiThu = FindLoaiThuVp(malydotc)
                                  End If

                                  frm.TaoPhieuTuDong(db, ProcNames.thuphitamung, LoaiChiPhis.DoiTuong, maKCB, ngay, tenLoaiThu, lydo, luuLuon, flgHide,
                                                     False, msgTmp, maNVLapPhieu:=maNV)
                                  ' Set after TaoPhieuTuDong whatever it returned. A failure
                                  ' reaches the caller only through msgTmp, which TaoPhieuTuDong
                                  ' fills.
                                  frm.flgCloseFromLuu = True
                              End Sub
        AddHandler frm.Shown, onShown

        frm.ShowDialog(owner)
        ' Detaching after the dialog closes keeps a reused frmAct from running this call's handler
        ' again the next time it is shown.
        RemoveHandler frm.Shown, onShown
        msg = msgTmp

        If Not wait Then SetCursor(Nothing)

        ' Success needs both a loaded patient and an empty message. Example: NapBenhNhan succeeds
        ' but ThemPhieu reports an error, so the call returns False with that error in msg.
        Return res AndAlso IsNullOrEmpty(msg)
    End Function

    Public Shared Function TuDongChiTienLuuLuonDb(db As ConnectData,
                                                  maKCB As String,
                                                  Optional ngay As Date = Nothing,
                                                  Optional maNVLapPhieu As Integer = Integer.MinValue,
                                                  Optional malydotc As Integer = Integer.MinValue,
                                                  Optional lydo As String = "",
                                                  Optional ByRef msg As String = "",
                                                  Optional owner As IWin32Window = Nothing,
                                                  Optional sotien As Double = Double.MinValue,
                                                  Optional luuLuon As LuuLuons = LuuLuons.MacDinh,
                                                  Optional ByRef frmAct As frmThuChi = Nothing,
                                                  Optional doHide As Boolean = False,
                                                  Optional khongKtQuyen As Boolean = False,
                                                  Optional dicParams As Dictionary(Of String, Object) = Nothing) As Boolean
        If dicParams Is Nothing Then dicParams = New Dictionary(Of String, Object)
        dicParams.Add(AddParamKeys.LuuLuon, luuLuon)
        dicParams.Add(AddParamKeys.DoHide, doHide)
        dicParams.Add(AddParamKeys.KhongKtQuyen, khongKtQuyen)
        Return TuDongChiTienBaseDb(db, maKCB, ngay, maNVLapPhieu, malydotc, lydo, sotien, dicParams, owner, msg, frmAct)
    End Function

    ''' <summary>
    ''' Tự động chi tiền cho Bệnh nhân (Nếu Bệnh nhân đang thuộc KCB).
    ''' </summary>
    ''' <param name="db">Đối tượng ConnectData chứa đầy đủ các thông tin kết nối đến database.</param>
    ''' <param name="maKCB">Mã Điều trị của bệnh nhân.</param>
    ''' <param name="ngay">Ngày lập phiếu chi.</param>
    ''' <param name="malydotc">Mã Lý do Thu Chi (Nếu có).</param>
    ''' <param name="lydo">Lý do lập phiếu chi.</param>
    ''' <param name="msg">Tham chiếu đến một biến string để trả về thông tin thành công hoặc lỗi phát sinh nếu có.</param>
    ''' <param name="owner">Cửa sổ cha của form thu chi nếu có.</param>
    ''' <returns>Thành công [True]/Thất bại [False].</returns>
    Public Shared Function TuDongChiTienDb(db As ConnectData,
                                           maKCB As String,
                                           Optional ngay As Date = Nothing,
                                           Optional malydotc As Integer = Integer.MinValue,
                                           Optional lydo As String = "",
                                           Optional ByRef msg As String = "",
                                           Optional owner As IWin32Window = Nothing) As Boolean
        Return TuDongChiTienLuuLuonDb(db, maKCB, ngay, , malydotc, lydo, msg, owner)
    End Function

    Public Shared Function TuDongChiTien(maKCB As String,
                                         Optional ngay As Date = Nothing,
                                         Optional malydotc As Integer = Integer.MinValue,
                                         Optional lydo As String = "",
                                         Optional ByRef msg As String = "",
                                         Optional owner As IWin32Window = Nothing) As Boolean
        Return TuDongChiTienDb(duLieuLamViec_, maKCB, ngay, malydotc, lydo, msg, owner)
    End Function
#End Region

#Region "Tự độngChiHoanUng"

    Public Shared Function TuDongChiHoanUngBaseDb(
            db As ConnectData,
            maKCB As String,
            ngay As Date,
            maNV As Integer, malydotc As Integer, lydo As String,
            dicParams As Dictionary(Of String, Object),
            owner As IWin32Window,
            ByRef msg As String,
            ByRef frmAct As Form) As Boolean
        ' flgTdThu starts at the Boolean default False and becomes True only when the blocking
        ' setting is off. So the blocked branch returns False together with its message.
        Dim flgTdThu As Boolean
        Dim wait As Boolean = IsWaitCursor()
        Dim noiDungTuDong As String

        If ModThietLap.sdQtKhongChiHoanUng = 1 Then
            msg = "Thiết lập [sdQtKhongChiHoanUng] đang được bật, bạn không thể lập phiếu chi hoàn ứng."
        Else
            flgTdThu = True
            msg = ""

            wait = IsWaitCursor()
            If wait = False Then SetCursor(Cursors.WaitCursor)

            'Thêm tham số cho hàm [TuDongThuTienBase], để lưu lại thao tác thu tiền vào db nếu muốn
            Dim luuLuon = LuuLuons.MacDinh
            If dicParams.ContainsKey(AddParamKeys.LuuLuon) Then
                luuLuon = CType(dicParams(AddParamKeys.LuuLuon), LuuLuons)
            End If

            Dim flgHide As Boolean = False
            If dicParams.ContainsKey(AddParamKeys.DoHide) Then
                flgHide = dicParams(AddParamKeys.DoHide)
            End If

            Dim flgKhongKtQuyen As Boolean = False
            If dicParams.ContainsKey(AddParamKeys.KhongKtQuyen) Then
                flgKhongKtQuyen = dicParams(AddParamKeys.KhongKtQuyen)
            End If

            noiDungTuDong = ""
            If dicParams.ContainsKey(AddParamKeys.NoiDungTuDong) Then
                noiDungTuDong = CType(dicParams(AddParamKeys.NoiDungTuDong), String)
            End If

            ' MacDinh is resolved to Co up front here. TaoPhieuTuDong below therefore saves at
            ' once whenever bLuuLuonKhiTdThuChi is 1.
            If luuLuon = LuuLuons.MacDinh AndAlso bLuuLuonKhiTdThuChi = 1 Then
                luuLuon = LuuLuons.Co
            End If

            ' Reads this treatment code's default amounts before any form is made. A non-empty msg
            ' after the call means the query failed. Otherwise the first row's tienchihu is the
            ' amount still to refund; Rows(0) is read directly, so the procedure must return at
            ' least one row.
            Dim tbTienMacDinh = db.StoredToDatatable(ProcNames.spgettienthuchimacdinhbn, msg,
                                                     "makcb", SqlDbType.NVarChar, maKCB)
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp số tiền còn lại cần chi hoàn ứng: " & msg
            ElseIf tbTienMacDinh.Rows(0)("tienchihu") <= 0 Then
                flgTdThu = False
            Else
                ' Same reuse-or-create logic as the payment path: a live frmAct is reused, and a
                ' new off-screen form is returned through frmAct.
                Dim frm As frmThuChi = CType(frmAct, frmThuChi)
                If frm Is Nothing OrElse frm.IsDisposed Then
                    System.Console.WriteLine("Create New frmThuChi.")
                    frm = New frmThuChi(LrHelperCore.MaLoaiTCs.HoanUng) With {
                        .Location = New System.Drawing.Point(-9999, -9999),
                        .StartPosition = FormStartPosition.Manual,
                        ._flgTuDong = True,
                        ._flgIgnoreActive = True
                    }
                    frm._noiDungTuDong = noiDungTuDong
                    frm.Icon = TaoIconTien()
                    frm.DB = db
                    frmAct = frm
                End If

                frm.Opacity = 0.01
                frm._flgKhongKtQuyen = flgKhongKtQuyen
                frm._maNVLapPhieu = maNV

                ' Here the patient is loaded before the form is shown. A failure skips the dialog
                ' entirely and returns False with msg empty.
                If Not frm.NapBenhNhan(maKCB) Then
                    flgTdThu = False
                Else
                    ' After loading, the form holds its own amounts in _tbTienMacDinh. A missing
                    ' table, no rows, or a null or non-positive tienchihu ends the call. flgTdThu
                    ' is True at this point, so Not flgTdThu returns False. The cursor is restored
                    ' first because this exit skips the common ending.
                    If frm._tbTienMacDinh Is Nothing OrElse frm._tbTienMacDinh.Rows.Count = 0 OrElse Not (ModGiapSys.IsDBNull(frm._tbTienMacDinh.Rows(0)("tienchihu"), 0) > 0) Then
                        If Not wait Then SetCursor(Nothing)
                        Return Not flgTdThu
                    End If

                    Dim msgTmp As String = ""
                    ' No amount is typed in on this path. The slip is made with
                    ' ProcNames.chihoanungkh and the fixed refund kind name
                    ' ProcNames.loaichihoanung.
                    Dim onShown As EventHandler = Sub(sender As Object, e As EventArgs)
                                              frm._lydoTUDONG = lydo
                                              frm.TaoPhieuTuDong(db, ProcNames.chihoanungkh, LoaiChiPhis.DoiTuong, maKCB, ngay, ProcNames.loaichihoanung, lydo, luuLuon, flgHide, False, msgTmp, maNVLapPhieu:=maNV)
                                              frm.flgCloseFromLuu = True
                                          End Sub
                    AddHandler frm.Shown, onShown

                    frm.ShowDialog(owner)
                    RemoveHandler frm.Shown, onShown
                    msg = msgTmp
                End If
            End If
        End If

        If Not wait Then SetCursor(Nothing)

        ' Example: sdQtKhongChiHoanUng at 1 leaves flgTdThu False with a message, so the result is
        ' False. A failed amount query sets flgTdThu True but also a message, so the result is
        ' False too.
        Return flgTdThu AndAlso IsNullOrEmpty(msg)
    End Function

    Public Shared Function TuDongChiHoanUngLuuLuonDb(db As ConnectData,
                                                     maKCB As String,
                                                     Optional ngay As Date = Nothing,
                                                     Optional maNVLapPhieu As Integer = Integer.MinValue,
                                                     Optional malydotc As Integer = Integer.MinValue,
                                                     Optional lydo As String = "",
                                                     Optional ByRef msg As String = "",
                                                     Optional owner As IWin32Window = Nothing,
                                                     Optional luuLuon As LuuLuons = LuuLuons.MacDinh,
                                                     Optional ByRef frmAct As frmThuChi = Nothing,
                                                     Optional doHide As Boolean = False,
                                                     Optional khongKtQuyen As Boolean = False,
                                                     Optional dicParams As Dictionary(Of String, Object) = Nothing) As Boolean
        If dicParams Is Nothing Then dicParams = New Dictionary(Of String, Object)
        ' As in the other LuuLuon entries, the caller's dictionary gains these keys and must not
        ' already contain them.
        dicParams.Add(AddParamKeys.LuuLuon, luuLuon)
        dicParams.Add(AddParamKeys.DoHide, doHide)
        dicParams.Add(AddParamKeys.KhongKtQuyen, khongKtQuyen)
        Return TuDongChiHoanUngBaseDb(db, maKCB, ngay, maNVLapPhieu, malydotc, lydo, dicParams, owner, msg, frmAct)
    End Function

    ''' <summary>
    ''' Tự động chi hoàn ứng cho Bệnh nhân (Nếu Bệnh nhân đang thuộc KCB).
    ''' </summary>
    ''' <param name="db">Đối tượng ConnectData chứa đầy đủ các thông tin kết nối đến database.</param>
    ''' <param name="maKCB">Mã Điều trị của bệnh nhân.</param>
    ''' <param name="ngay">Ngày lập phiếu chi.</param>
    ''' <param name="malydotc">Mã Lý do Thu Chi (Nếu có).</param>
    ''' <param name="lydo">Lý do lập phiếu chi.</param>
    ''' <param name="msg">Tham chiếu đến một biến string để trả về thông tin thành công hoặc lỗi phát sinh nếu có.</param>
    ''' <param name="owner">Cửa sổ cha của form thu chi nếu có.</param>
    ''' <returns>Thành công [True]/Thất bại [False].</returns>
    Public Shared Function TuDongChiHoanUngDb(db As ConnectData,
                                              maKCB As String,
                                              Optional ngay As Date = Nothing,
                                              Optional malydotc As Integer = Integer.MinValue,
                                              Optional lydo As String = "",
                                              Optional ByRef msg As String = "",
                                              Optional owner As IWin32Window = Nothing) As Boolean
        ' The blank argument leaves maNVLapPhieu at Integer.MinValue, which TaoPhieuTuDong treats
        ' as keeping the form's current staff code.
        Return TuDongChiHoanUngLuuLuonDb(db, maKCB, ngay, , malydotc, lydo, msg, owner)
    End Function

    Public Shared Function TuDongChiHoanUng(maKCB As String,
                                            Optional ngay As Date = Nothing,
                                            Optional malydotc As Integer = Integer.MinValue,
                                            Optional lydo As String = "",
                                            Optional ByRef msg As String = "",
                                            Optional owner As IWin32Window = Nothing) As Boolean
        ' Bound to the working connection duLieuLamViec_.
        Return TuDongChiHoanUngDb(duLieuLamViec_, maKCB, ngay, malydotc, lydo, msg, owner)
    End Function
#End Region

#Region "Tự động Thu Tiền"

    Public Shared Function TuDongThuTienBaseDb(
            db As ConnectData,
            maKCB As String,
            ngay As Date,
            maNV As Integer, malydotc As Integer, lydo As String,
            dicParams As Dictionary(Of String, Object),
            owner As IWin32Window,
            ByRef msg As String,
            ByRef frmAct As Form) As Boolean

        ' flgTdThu is cleared only when the patient cannot be loaded; every other outcome depends
        ' on msg.
        Dim flgTdThu = True
        Dim wait As Boolean = IsWaitCursor()
        Dim noiDungTuDong As String

        If wait = False Then SetCursor(Cursors.WaitCursor)

        'Thêm tham số cho hàm [TuDongThuTienBase], để lưu lại thao tác thu tiền vào db nếu muốn
        Dim luuLuon = LuuLuons.MacDinh
        If dicParams.ContainsKey(AddParamKeys.LuuLuon) Then
            luuLuon = CType(dicParams(AddParamKeys.LuuLuon), LuuLuons)
        End If

        Dim flgHide As Boolean = False
        If dicParams.ContainsKey(AddParamKeys.DoHide) Then
            flgHide = dicParams(AddParamKeys.DoHide)
        End If

        Dim flgKhongKtQuyen As Boolean = False
        If dicParams.ContainsKey(AddParamKeys.KhongKtQuyen) Then
            flgKhongKtQuyen = dicParams(AddParamKeys.KhongKtQuyen)
        End If

        ' Alert asks for a success box at the end of the call. TinhLaiTien defaults to True when
        ' absent and is passed to the form in the Shown handler.
        Dim alertHetTienHc As Boolean = False
        If dicParams.ContainsKey(AddParamKeys.Alert) Then
            alertHetTienHc = dicParams(AddParamKeys.Alert)
        End If

        Dim tinhLaiTien As Boolean = True
        If dicParams.ContainsKey(AddParamKeys.TinhLaiTien) Then
            tinhLaiTien = dicParams(AddParamKeys.TinhLaiTien)
        End If

        noiDungTuDong = ""
        If dicParams.ContainsKey(AddParamKeys.NoiDungTuDong) Then
            noiDungTuDong = CType(dicParams(AddParamKeys.NoiDungTuDong), String)
        End If

        ' MacDinh becomes Co when bLuuLuonKhiTdThuChi is 1. The resolved value gates the success
        ' box below.
        If luuLuon = LuuLuons.MacDinh AndAlso bLuuLuonKhiTdThuChi = 1 Then
            luuLuon = LuuLuons.Co
        End If

        Dim frm As frmThuChi = CType(frmAct, frmThuChi)
        If frm Is Nothing OrElse frm.IsDisposed Then

            System.Console.WriteLine("Create New frmThuChi.")

            ' A new form here is made for MaLoaiTCs.ThuTamUng, placed off screen like the other
            ' paths, and returned through frmAct.
            frm = New frmThuChi(LrHelperCore.MaLoaiTCs.ThuTamUng) With {
                .Location = New System.Drawing.Point(-9999, -9999),
                .StartPosition = FormStartPosition.Manual,
                ._flgTuDong = True,
                ._flgIgnoreActive = True
                }
            frm._noiDungTuDong = noiDungTuDong
            frm.Icon = TaoIconTien()
            frm.DB = db
            frmAct = frm
        End If

        frm.Opacity = 0.01
        frm._flgKhongKtQuyen = flgKhongKtQuyen
        frm._maNVLapPhieu = maNV

        'Chọn bệnh nhân khi đã hiển thị lên
        If Not frm.NapBenhNhan(maKCB) Then
            flgTdThu = False
        Else
            Dim msgTmp As String = ""
            ' On this path the Shown handler only stores the reason and the TinhLaiTien flag on
            ' the form; it does not call TaoPhieuTuDong.
            Dim onShown As EventHandler = Sub(sender As Object, e As EventArgs)
                                      frm._lydoTUDONG = lydo
                                      frm._tinhLaiTien = tinhLaiTien
                                  End Sub
            AddHandler frm.Shown, onShown

            frm.ShowDialog(owner)
            RemoveHandler frm.Shown, onShown
            msg = msgTmp
        End If

        If Not wait Then SetCursor(Nothing)

        ' The box appears only when the caller asked for it, the patient loaded, and saving
        ' resolved to Co.
        If alertHetTienHc AndAlso flgTdThu AndAlso luuLuon = LuuLuons.Co Then ModMsgBox.MsgBox("Tạo phiếu thành công", "Tự động thu", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing, 0)
        ' The result needs a loaded patient and an empty msg.
        Return flgTdThu AndAlso IsNullOrEmpty(msg)
    End Function

    Public Shared Function TuDongThuTienLuuLuonDb(db As ConnectData,
                                                  maKCB As String,
                                                  Optional ngay As Date = Nothing,
                                                  Optional maNVLapPhieu As Integer = Integer.MinValue,
                                                  Optional malydotc As Integer = Integer.MinValue,
                                                  Optional lydo As String = "",
                                                  Optional tinhLaiTien As Boolean = True,
                                                  Optional ByRef msg As String = "",
                                                  Optional owner As IWin32Window = Nothing,
                                                  Optional ByRef alert As Boolean = False,
                                                  Optional luuLuon As LuuLuons = LuuLuons.MacDinh,
                                                  Optional ByRef frmAct As frmThuChi = Nothing,
                                                  Optional doHide As Boolean = False,
                                                  Optional khongKtQuyen As Boolean = False,
                                                  Optional dicParams As Dictionary(Of String, Object) = Nothing) As Boolean
        ' Alert is ByRef but only its value is read; it goes into the dictionary with the other
        ' options, and none of these keys may already be present.
        If dicParams Is Nothing Then dicParams = New Dictionary(Of String, Object)
        dicParams.Add(AddParamKeys.LuuLuon, luuLuon)
        dicParams.Add(AddParamKeys.DoHide, doHide)
        dicParams.Add(AddParamKeys.KhongKtQuyen, khongKtQuyen)
        dicParams.Add(AddParamKeys.Alert, alert)
        dicParams.Add(AddParamKeys.TinhLaiTien, tinhLaiTien)
        Return TuDongThuTienBaseDb(db, maKCB, ngay, maNVLapPhieu, malydotc, lydo, dicParams, owner, msg, frmAct)
    End Function

#End Region

#End Region

#Region "Phần chung của các phiếu tự động"
    ''' <summary>
    ''' The advance slip of the TuDongTamUng* entries: an off-screen frmThuChi (frmAct, made when missing) loads the
    ''' patient once shown and makes the slip through AutoTamUngContext (saved at once for LuuLuons.Co).
    ''' </summary>
    Public Shared Function TuDongTamUngBaseDb(db As ConnectData, maKCB As String, ngay As Date, maNVLapPhieu As Integer, malydotc As Integer,
                                              lydo As String, sotien As Double, dicParams As Dictionary(Of String, Object),
                                              owner As IWin32Window, ByRef msg As String, ByRef frmAct As frmThuChi) As Boolean
        ' The same option reading as the other Base methods in compact form; MacDinh becomes Co
        ' when bLuuLuonKhiTdThuChi is 1.
        Dim luuLuon = If(dicParams.ContainsKey(AddParamKeys.LuuLuon), CType(dicParams(AddParamKeys.LuuLuon), LuuLuons), LuuLuons.MacDinh)
        If luuLuon = LuuLuons.MacDinh AndAlso bLuuLuonKhiTdThuChi = 1 Then luuLuon = LuuLuons.Co
        ' A new form here is made for MaLoaiTCs.TamUng with its connection set in the initializer,
        ' and it goes back to the caller through ByRef frmAct.
        If frmAct Is Nothing OrElse frmAct.IsDisposed Then
            frmAct = New frmThuChi(LrHelperCore.MaLoaiTCs.TamUng) With {.Location = New System.Drawing.Point(-9999, -9999),
                .StartPosition = FormStartPosition.Manual, ._flgTuDong = True, ._flgIgnoreActive = True, .DB = db}
        End If
        frmAct.Opacity = 0.01
        ' The rights-check and hide flags count only when their key is present and converts to
        ' True; a missing key means False.
        frmAct._flgKhongKtQuyen = dicParams.ContainsKey(AddParamKeys.KhongKtQuyen) AndAlso CBool(dicParams(AddParamKeys.KhongKtQuyen))
        frmAct._maNVLapPhieu = maNVLapPhieu
        If dicParams.ContainsKey(AddParamKeys.NoiDungTuDong) Then frmAct._noiDungTuDong = CStr(dicParams(AddParamKeys.NoiDungTuDong))
        ' The context carries every input the Shown handler needs. ResultMessage starts empty and
        ' becomes the call's msg.
        Dim ctx As New AutoTamUngContext With {.ThuChiForm = frmAct, .PID = maKCB, .NgayLap = ngay, .LyDoId = malydotc, .LyDo = lydo,
            .SoTien = sotien, .AutoSave = luuLuon, .AddParams = dicParams, .IsBusy = True, .ResultMessage = "",
            .HideOnClose = dicParams.ContainsKey(AddParamKeys.DoHide) AndAlso CBool(dicParams(AddParamKeys.DoHide))}
        AddHandler frmAct.Shown, AddressOf ctx.Run
        frmAct.ShowDialog(owner)
        ' RemoveHandler matches the earlier AddHandler because both name the same method on the
        ' same ctx instance.
        RemoveHandler frmAct.Shown, AddressOf ctx.Run
        msg = ctx.ResultMessage
        ' Success depends only on the message being empty.
        Return ModGiapSys.IsNullOrEmpty(msg)
    End Function

    ''' <summary>Types the slip amount in, as the cashier would.</summary>
    Private Sub NhapTien(ByVal soTien As Double)
        ' Double.MinValue is the "no amount" value of the optional sotien, so the form's amount is
        ' left as it is.
        If soTien = Double.MinValue Then Return
        ' The Decimal slip amount and the number shown in words both get the same value so they
        ' agree. Example: 500000.0 becomes 500000D.
        TienPhieu = CDec(soTien)
        SetTienBangSo(soTien)
    End Sub

    ''' <summary>The name of reason malydotc (dmlydotc), else the advance slip's kind.</summary>
    Private Shared Function FindLoaiThuVp(ByVal malydotc As Integer) As String
        Dim msg = ""
        ' Reads the whole reason catalogue from the working connection duLieuLamViec_. The error
        ' text in msg is not read; only the returned table decides the result.
        Dim tb = duLieuLamViec_.StoredToDatatable(ProcNames.spgetdmlydotc, msg)
        ' Null malydotc cells become Integer.MinValue, so they never match a real code, and the
        ' first matching row wins. Example: code 7 with a row for 7 returns that row's tenlydotc;
        ' no row for 7 returns ProcNames.loaitamung.
        Dim r = If(tb Is Nothing OrElse Not tb.Columns.Contains("malydotc"), Nothing,
                   tb.AsEnumerable().FirstOrDefault(Function(x) CInt(ModGiapSys.IsDBNull(x("malydotc"), Integer.MinValue)) = malydotc))
        Return If(r Is Nothing OrElse Not r.Table.Columns.Contains("tenlydotc"), ProcNames.loaitamung, r("tenlydotc").ToString())
    End Function

    ''' <summary>
    ''' Makes the automatic slip once the window is shown: a new slip (ThemPhieu) dated ngay, with reason lydo (else
    ''' tenLoaiThu) and, when luuLuon is Co, saved at once; a saved slip closes (or hides, doHide) the window, one that
    ''' isn't stays shown for the cashier. loai / loaiCp name the kind of slip the caller asked for.
    ''' </summary>
    Private Function TaoPhieuTuDong(ByVal db As ConnectData, ByVal loai As String, ByVal loaiCp As LoaiChiPhis, ByVal maKCB As String, ByVal ngay As Date,
                                    ByVal tenLoaiThu As String, ByVal lydo As String, ByVal luuLuon As LuuLuons, ByVal doHide As Boolean,
                                    ByVal tinhLaiTien As Boolean, ByRef msg As String, Optional ByVal maNVLapPhieu As Integer = Integer.MinValue) As Boolean
        msg = ""
        ' A Nothing db keeps the form's current connection.
        If db IsNot Nothing Then Me.DB = db
        ' Integer.MinValue keeps the staff code already on the form.
        If maNVLapPhieu <> Integer.MinValue Then _maNVLapPhieu = maNVLapPhieu
        ' ThemPhieu starts a new slip. A False return or any message stops here, before the date
        ' or reason are touched, with msg holding the error.
        If Not ThemPhieu(tinhLaiTien, msg) OrElse Not ModGiapSys.IsNullOrEmpty(msg) Then Return False
        ' A Date left at Nothing (DateTime.MinValue) keeps the date ThemPhieu put in.
        If ngay <> Nothing Then uctNgayLap.Value = ngay
        txtLyDoTK.Text = If(ModGiapSys.IsNullOrEmpty(lydo), tenLoaiThu, lydo)
        If luuLuon = LuuLuons.Co Then
            ' The flag is raised only for this save click and lowered right after, so it touches
            ' no later save.
            _flgKhongNapLaiDlTruocLuu = True
            btnLuu.PerformClick()
            _flgKhongNapLaiDlTruocLuu = False
        End If
        ' The window closes, or hides when doHide is set, only if saving was asked for and left
        ' the form in view mode. Otherwise it goes to full opacity at the screen center for the
        ' cashier to finish. Example: MacDinh always leaves the window shown.
        If luuLuon = LuuLuons.Co AndAlso IsViewMode Then
            If doHide Then Hide() Else Close()
        Else
            Opacity = 1
            CenterToScreen()
        End If
        ' True means a slip was started; it does not mean the slip was saved.
        Return True
    End Function
#End Region

End Class

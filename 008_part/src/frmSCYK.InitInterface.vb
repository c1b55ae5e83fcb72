' Drives a form that lists incidents from the sucoykhoa table, filtered by date range and four
' filter grids, beside a panel for one patient record chosen by its MaKCB code. The constructor
' lays out the controls and makes sure the table structure exists. NapBenhNhan, ReLoad and the
' Activated handler all load data through DoGetData, whose Datas bits choose the parts to load,
' and then call InitInterface to arrange the panels for the layout held in _eKieuHanhChinh. The
' shared flags _bFlgIgnore, _bFlgIgnoreActive and _bFlgCmdKey stop event handlers from reacting
' while the form changes its own state.
Imports LrHelperCore, LrHelperCore.ClsThanhToan
Imports LrSystemCore
Imports LrSystemCore.ModGiapSys
Imports LrThietLap
Imports System.Linq
Imports System.Reflection
Imports System.ComponentModel

Partial Public Class frmSCYK
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' While True, the date and time Validating handlers and SizeChanged do nothing. It is set
    ''' during construction and loading; ErrorMessage and ShowMessage clear it unless told not to.
    ''' </summary>
    Protected Friend _bFlgIgnore As Boolean = False
    ''' <summary>
    ''' Guards DoProcessCmdKey against re-entry while a child control is handling the same key.
    ''' </summary>
    Protected Friend _bFlgCmdKey As Boolean = False
    ''' <summary>
    ''' Set only at the end of the Shown handler, so Activated events that come before the first
    ''' Shown are ignored.
    ''' </summary>
    Protected Friend _bFlgShown As Boolean = False
    ''' <summary>
    ''' While True, the Activated handler skips its reload; the Validating handlers set it around
    ''' their confirmation dialog.
    ''' </summary>
    Protected Friend _bFlgIgnoreActive As Boolean = False
    Protected Friend _bFlgHienTatCaPhieu As Boolean = False
    ''' <summary>
    ''' Layout of the patient panel; Shown replaces this default with the value saved in the ini
    ''' file.
    ''' </summary>
    Protected Friend _eKieuHanhChinh As KieuThongTinHCs = KieuThongTinHCs.RutGonCoKhoaPhong
    Protected Friend _tbDsPhieu As DataTable = Nothing, _rTienBN As DataRow = Nothing, _sFilter As String = ""
    Protected Friend _tbDmKhoan As DataTable = Nothing, _tbDmKhoanNhom As DataTable = Nothing
    Protected Friend _AccessFlag As AccessFlags = AccessFlags.XemBenhNhan
    ''' <summary>
    ''' Code of the loaded record, written by DoGetData only when every requested part loaded
    ''' without error.
    ''' </summary>
    Protected Friend _MaKCB As String = Nothing

    ''' <summary>The data parts DoGetData loads (bits); 1021 is every part but ThongTinHC.</summary>
    <Flags()> Protected Friend Enum Datas
        TrangThaiBN = 1
        ThongTinHC = 1 << 1
        ThanhToanTamUng = 1 << 2
        ''' <summary>
        ''' (1 &lt;&lt; 10) - 1 = 1023, so all ten low bits are set and every defined part is
        ''' included.
        ''' </summary>
        TatCa = (1 << 10) - 1
    End Enum

    Sub New()
        ' Keeps the Validating and SizeChanged handlers idle until construction ends.
        Me._bFlgIgnore = True
        ' Cập nhật cấu trúc trước các thao tác khác
        Call Me.CNCauTruc()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.btnKhoaSCYK.Tag = 0
        Me.btnKhoaSCYK.Image = My.Resources.Unlock
        Me.btnKhoaSCYK.Text = "Khóa SCYK"
        DongBoLuoi(Me.dtgDS)
        Call clsUltGiap.SuaLoiDongBoLuoi(Me.dtgDS)
        Me.dtgDS.MultiSelect = True
        Me.dtgDS.BorderStyle = BorderStyle.None
        Me.pnlHeader.Padding = New Padding(0, 0, 0, 1)
        Me.fpnTienBN.Padding = New Padding(0, 1, 0, 1)
        Me.pnlLine.Padding = New Padding(0, 1, 0, 0)
        Me.uctHanhChinh.ReadOnly = False
        Call DongBoTextBox(Me)
        Call SetReadOnly(True, False, True, Me.fpnTienBN)
        Call WipeText(True, True, Me.fpnTienBN)

        ' The status options are added together; as distinct flags this gives the same value as
        ' Or.
        Me.uctHanhChinh.TrangThaiBNCanNap = LayTrangThaiBNOptions._BaoGomBHYT + LayTrangThaiBNOptions._BaoGomRaVien + LayTrangThaiBNOptions._BaoGomTronVien + LayTrangThaiBNOptions._BaoGomHuyDuyet

        Dim pnKiemTra As Panel = Nothing, pnDanhSach As Panel = Nothing
        ' pnKiemTra is non-public on the user control, so it is reached through reflection. If the
        ' property or its value is missing, the layout step is skipped and the constructor carries
        ' on.
        Dim oProp As PropertyInfo = Me.uctHanhChinhkp.GetType().GetProperty("pnKiemTra", BindingFlags.Instance Or BindingFlags.NonPublic)
        If oProp IsNot Nothing Then
            pnKiemTra = CType(oProp.GetValue(Me.uctHanhChinhkp, Nothing), Panel)
            If pnKiemTra IsNot Nothing Then
                pnKiemTra.Padding = New Padding(1)
                pnKiemTra.Width = 230
                ' Moves this form's check panel into the control's check area so that it fills it.
                Me.pnlKiemTra.Parent = pnKiemTra
                Me.pnlKiemTra.Dock = DockStyle.Fill
                Me.pnlKiemTra.BringToFront()

                oProp = Me.uctHanhChinhkp.GetType().GetProperty("pnDanhSach", BindingFlags.Instance Or BindingFlags.NonPublic)
                If oProp IsNot Nothing Then
                    pnDanhSach = CType(oProp.GetValue(Me.uctHanhChinhkp, Nothing), Panel)
                    If pnDanhSach IsNot Nothing Then
                        pnDanhSach.Padding = New Padding(0, 1, 0, 0)
                        ' Ends the list panel where the check panel begins. For example, with
                        ' pnDanhSach.Left 0 and pnKiemTra.Left 600, the width becomes 600.
                        pnDanhSach.Width = pnKiemTra.Left - pnDanhSach.Left
                    End If
                End If
            End If
        End If

        ' DoubleBuffered is protected, so it is set through reflection to reduce flicker in the
        ' control.
        oProp = Me.uctHanhChinhkp.GetType().GetProperty("DoubleBuffered", BindingFlags.Instance Or BindingFlags.NonPublic)
        If oProp IsNot Nothing Then
            oProp.SetValue(Me.uctHanhChinhkp, True, Nothing)
        End If

        ' The inner date and time text boxes of uctNgayTt are found by reflection. Their handlers
        ' are attached only when both are found.
        Dim ocNgay As PropertyInfo = Me.uctNgayTt.GetType.GetProperty("txtNgay", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic), ocGio As PropertyInfo = Me.uctNgayTt.GetType.GetProperty("txtGio", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        If ocNgay IsNot Nothing AndAlso ocGio IsNot Nothing Then
            Dim cNgay As TextBox = CType(ocNgay.GetValue(Me.uctNgayTt, Nothing), TextBox)
            Dim cGio As TextBox = CType(ocGio.GetValue(Me.uctNgayTt, Nothing), TextBox)
            If cNgay IsNot Nothing AndAlso cGio IsNot Nothing Then
                ' Xử lý riêng khi ngày giờ thanh toán lùi quá ngày giờ thăm khám
                If cNgay IsNot Nothing Then AddHandler cNgay.Validating, Sub(tb As Object, e As CancelEventArgs)
                                                                             Dim cTextBox As TextBox = tb
                                                                             ' Kiểm tra thêm ngày giờ tải viện
                                                                             If Not Me._bFlgIgnore AndAlso cTextBox IsNot Nothing AndAlso cTextBox.Tag IsNot Nothing AndAlso cTextBox.Tag <> cTextBox.Text Then
                                                                                 ' Inside this If, bReTime is always True. The old
                                                                                 ' _bFlgIgnoreActive is kept so that it can be
                                                                                 ' restored after the dialog.
                                                                                 Dim bReTime As Boolean = cTextBox.Tag <> cTextBox.Text, bFlgIgnoreActive As Boolean = Me._bFlgIgnoreActive
                                                                                 ' Setting the flag stops the form's Activated
                                                                                 ' handler from reloading the record when the dialog
                                                                                 ' closes and the form becomes active again.
                                                                                 Me._bFlgIgnoreActive = bReTime
                                                                                 Select Case DangMess(ThuongYeu.Title, "Kiểm tra ngày giờ thanh toán", "Hành chính được tạo từ phần mềm TTTN đồng bộ sẽ bị xóa khỏi HIS do TTTN không cho phép thay đổi ngày giờ thanh toán." & System.Environment.NewLine & "Được phép thay đổi ngày giờ thanh toán ?", "So sánh ngày giờ thanh toán", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Question, "D", 1)
                                                                                     Case MsgBoxResult.Yes
                                                                                     ' Any answer other than Yes cancels validation, so
                                                                                     ' focus stays in the box, and puts back the loaded
                                                                                     ' value from Tag.
                                                                                     Case Else
                                                                                         If bReTime Then
                                                                                             e.Cancel = True
                                                                                             cTextBox.Text = cTextBox.Tag
                                                                                         End If
                                                                                 End Select
                                                                                 Me._bFlgIgnoreActive = bFlgIgnoreActive
                                                                             End If
                                                                         End Sub
                ' Same confirmation as for the date box, applied to the time box.
                If cGio IsNot Nothing Then AddHandler cGio.Validating, Sub(tb As Object, e As CancelEventArgs)
                                                                           ' Kiểm tra thêm ngày giờ tải viện
                                                                           Dim cTextBox As TextBox = tb
                                                                           If Not Me._bFlgIgnore AndAlso cTextBox IsNot Nothing AndAlso cTextBox.Tag IsNot Nothing AndAlso cTextBox.Tag <> cTextBox.Text Then
                                                                               Dim bReTime As Boolean = cTextBox.Tag <> cTextBox.Text, bFlgIgnoreActive As Boolean = Me._bFlgIgnoreActive
                                                                               Me._bFlgIgnoreActive = bReTime
                                                                               Select Case DangMess(ThuongYeu.Title, "Kiểm tra ngày giờ thanh toán", "Hành chính được tạo từ phần mềm TTTN đồng bộ sẽ bị xóa khỏi HIS do TTTN không cho phép thay đổi ngày giờ thanh toán." & System.Environment.NewLine & "Được phép thay đổi ngày giờ thanh toán ?", "So sánh ngày giờ thanh toán", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Question, "D", 1)
                                                                                   Case MsgBoxResult.Yes
                                                                                   Case Else
                                                                                       If bReTime Then
                                                                                           e.Cancel = True
                                                                                           cTextBox.Text = cTextBox.Tag
                                                                                       End If
                                                                               End Select
                                                                               Me._bFlgIgnoreActive = bFlgIgnoreActive
                                                                           End If
                                                                       End Sub
            End If
        End If
        ' Runs the schema steps after the controls exist; the _bFlgIgnore flag is then cleared to
        ' let handlers react.
        Call Me.CNSCYK()
        Me._bFlgIgnore = False
    End Sub

    Private Sub CNCauTruc()
        ' The XElement wrapper yields the plain text of the statement. COL_LENGTH returns NULL
        ' only when the column is missing, so the ALTER runs once and later runs do nothing.
        Dim sSQL As String = New XElement("S", New XText(vbLf & "IF COL_LENGTH('sucoykhoa', 'duyet') IS NULL ALTER TABLE sucoykhoa ADD duyet Bit; " & vbLf & "                            ")).Value
        ' Cập nhật cấu trúc bảng sự cố y khoa
        Call duLieuLamViec_.ThucThiSQL(sSQL, "")
    End Sub

    ''' <summary>Cập nhật cấu trúc các bảng sự cố y khoa: runs the steps of CreateSchema (each checks before it creates or alters).</summary>
    Private Sub CNSCYK()
        ModChung.CapNhatCauTruc(New CreateSchema())
    End Sub

    Private Sub LoadDS()
        ' Passes the date range text and the selected strings of the four filter grids to the
        ' getdssucoykhoa procedure. The returned table replaces the grid's data source.
        Me.dtgDS.DataSource = duLieuLamViec_.StoredToDatatable("getdssucoykhoa", "",
                                                                "tungay", SqlDbType.NVarChar, Me.txttungay.Text, _
                                                                "denngay", SqlDbType.NVarChar, Me.txtdenngay.Text, _
                                                                "mavt", SqlDbType.NVarChar, Me.dtgvitri.SelectedString, _
                                                                "maloaisc", SqlDbType.NVarChar, Me.dtgloai.SelectedString, _
                                                                "manhomsc", SqlDbType.NVarChar, Me.dtgnhom.SelectedString, _
                                                                "manguyennhan", SqlDbType.NVarChar, Me.dtgnguyennhan.SelectedString)
    End Sub

#Region "Các hàm tương tác với CSDL"

    ''' <summary>
    ''' Loads a patient in two passes: first only the status, which fixes the record code, then
    ''' every other part. Returns True when no error message came back; otherwise it shows message
    ''' _00001.
    ''' </summary>
    Public Function NapBenhNhan(maKCB As String) As Boolean
        Dim msg As String = ""
        ' The cursor and _bFlgIgnore are changed and restored only when they were not already set,
        ' so nested calls leave the caller's state unchanged.
        Dim bOldCursor As Boolean = GetCursor() Is Cursors.WaitCursor
        If Not bOldCursor Then SetCursor(Cursors.WaitCursor)
        Dim bFlgIgnore As Boolean = Me._bFlgIgnore
        If Not bFlgIgnore Then Me._bFlgIgnore = True
        ' If this first pass fails, msg is filled and the second pass is skipped.
        Call Me.DoGetData(maKCB, Datas.TrangThaiBN, True, msg)
        If IsNullOrEmpty(msg) Then
            If IsNullOrEmpty(msg) Then
                Dim mk As String = Me.MaKCB
                ' _MaKCB is emptied before the full load; DoGetData writes it again only if the
                ' load succeeds.
                Me._MaKCB = ""
                ' 1021 is TatCa without ThongTinHC, so the second pass does not load the
                ' administrative block.
                Call Me.DoGetData(mk, CType(1021, Datas), True, msg)
            End If
        End If
        If Not bFlgIgnore Then Me._bFlgIgnore = False
        ' InitInterface runs even after an error, so the layout and the read-only state of the
        ' payment date match whatever was loaded.
        Call Me.InitInterface()
        If Not bOldCursor Then SetCursor()
        If Not IsNullOrEmpty(msg) Then Call Me.ShowMessage(MessageCodeTts._00001, New Object() {msg})
        Return IsNullOrEmpty(msg)
    End Function

    ''' <summary>
    ''' Reloads only the parts named in data for the current record. Errors are reported with
    ''' message _00002, and the layout is then refreshed.
    ''' </summary>
    Protected Friend Function ReLoad(data As Datas) As Boolean
        Dim bFlgIgnore As Boolean = Me._bFlgIgnore
        If Not bFlgIgnore Then Me._bFlgIgnore = True
        Dim msg As String = ""
        Call Me.DoGetData(Me.MaKCB, data, True, msg)
        If Not bFlgIgnore Then Me._bFlgIgnore = False
        If Not IsNullOrEmpty(msg) Then Call Me.ShowMessage(MessageCodeTts._00002, New Object() {msg})
        Call Me.InitInterface()
        Return IsNullOrEmpty(msg)
    End Function

    ''' <summary>
    ''' A full reload goes through NapBenhNhan, so it takes the same two passes as a first load.
    ''' </summary>
    Public Function ReLoad() As Boolean
        Return NapBenhNhan(MaKCB)
    End Function

#End Region

    Protected Overridable Function DoProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' Returning False here lets the key pass on when a child control's handler calls back into
        ' this form during its own processing.
        If Me._bFlgCmdKey Then Return False

        ' Cập nhật giá trị của ActiveControl tại thời điểm tìm được ActiveControl
        Dim ctlActive As Object = Me.ActiveControl
        ' Late binding follows nested containers down to the innermost focused control, which the
        ' cursor movement at the end works on.
        While ctlActive IsNot Nothing AndAlso ctlActive.GetType().GetProperty("ActiveControl") IsNot Nothing
            ctlActive = ctlActive.ActiveControl
        End While

        If keyData = (Keys.R Or Keys.Shift Or Keys.Control) Then
            Call Me.ReLoad()     ' Nạp lại dữ liệu của phiếu
            Return True
        ElseIf keyData = Keys.F11 Then
            ' After the translation dialog closes with OK, the form's texts are translated again.
            Using frmDT As New frmDichThuat(Me, "")

                If frmDT.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Call CuaSo.Dich(Me, "")
                End If
            End Using
            Return True
        Else
            Dim bFlgCmdKey As Boolean = Me._bFlgCmdKey

            ' The re-entry guard is held only while the two child controls try the key, and it is
            ' released on every path.
            If Not bFlgCmdKey Then Me._bFlgCmdKey = True
            ' The child controls see the key first, and only while visible. The first one that
            ' handles it ends processing.
            If Me.uctHanhChinh.Visible AndAlso Me.uctHanhChinh.DoProcessCmdKey(msg, keyData) Then
                If Not bFlgCmdKey Then Me._bFlgCmdKey = False
                Return True
            End If

            If Me.uctHanhChinhkp.Visible AndAlso Me.uctHanhChinhkp.ControlProcessCmdKey(msg, keyData) Then
                If Not bFlgCmdKey Then Me._bFlgCmdKey = False
                Return True
            End If

            If Not bFlgCmdKey Then Me._bFlgCmdKey = False

            ' Một vài phím tắt cho in ấn
            If keyData = (Keys.P Or Keys.Shift Or Keys.Control) Then
                ' Ctrl+Shift+P enables the list print button only for accounts with
                ' bTaiKhoanPhanMem_ set. It does not return, so the key goes on to cursor movement
                ' and the base class.
                If bTaiKhoanPhanMem_ Then
                    Call SetPropertySameValue("Enabled", True, Me.btnInDSSC, Me.btnInDSSC)
                End If
            ElseIf keyData = (Keys.F Or Keys.Control) Then
                ' The next several shortcuts return True with no action, so they are used up here
                ' and never reach the base form or the focused control.
                Return True
            ElseIf keyData = (Keys.F Or Keys.Shift Or Keys.Control) Then
                Return True
            ElseIf keyData = (Keys.T Or Keys.Control) Then
                Return True
            ElseIf keyData = (Keys.D Or Keys.Control) Then
                Return True
            ElseIf keyData = (Keys.E Or Keys.Control) Then
                Return True
            ElseIf keyData = (Keys.G Or Keys.Control) Then
                Return True
            ElseIf keyData = (Keys.Space Or Keys.Control) Or keyData = (Keys.NumPad0 Or Keys.Control) Then  'Chống lỗi khi dùng shift cách nhau đánh chữ hoa
            ElseIf keyData = Keys.Escape Then
                ' Escape closes the form through the exit button's Click handler.
                Me.btnThoat.PerformClick()
                Return True
            ElseIf keyData = Keys.F3 Then
                Return True
            ElseIf keyData = Keys.F9 Then
                Return True
            ElseIf keyData = (Keys.F9 Or Keys.Shift) Then
                ' Shift+F9 triggers the list print button's Click handler.
                Me.btnInDSSC.PerformClick()
                Return True
            ElseIf keyData = Keys.F12 Then
                Return True
            End If

            ' Keys not handled above may move focus between fields. Anything left goes to the base
            ' form's ProcessCmdKey.
            If DiChuyenConTro(keyData, ctlActive, False, Nothing, Nothing, Nothing, False, True) Then Return True
        End If

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function


    ''' <summary>
    ''' Loads the parts selected by the bits of data for maKCB and writes the first error into msg.
    ''' Jumping to the label skips the _MaKCB assignment, so a failed load leaves the previous code
    ''' in place.
    ''' </summary>
    Private Sub DoGetData(maKCB As String, Optional data As Datas = Datas.TatCa, Optional show As Boolean = True, Optional ByRef msg As String = "")
        Dim bOldCursor As Boolean = IsWaitCursor()
        If Not bOldCursor Then SetCursor(Cursors.WaitCursor)
        ' A nonzero And result counts as True. For example, data = 1 (TrangThaiBN) and TrangThaiBN
        ' gives 1, so status is loaded.
        If data And Datas.TrangThaiBN Then
            ' Status is loaded here unless uctHanhChinh is visible and ThongTinHC is also
            ' requested. With TatCa (1023) and the control visible, this step is skipped and the
            ' administrative step runs instead.
            If Not Me.uctHanhChinh.Visible OrElse ((data And Datas.ThongTinHC) = 0&) Then
                ' Thông tin tình trạng bệnh nhân
                Call Me.StInfo.SetMaKCB(maKCB, LayTrangThaiBNOptions._DayDu Or LayTrangThaiBNOptions._KhongThongBao, msg)
                If Not IsNullOrEmpty(msg) Then GoTo ErrorMessage
                ' StInfo may return a different code from the one passed in, so the value it holds
                ' is used for the rest of the load.
                maKCB = Me.StInfo.MaKCB
                ' Gán quyền truy xuất dữ liệu
                Me.AccessFlag = If(IsNullOrEmpty(maKCB) OrElse (Me.StInfo.DangKyRaVien AndAlso (Not IsAdmin() OrElse Me.StInfo.DaChotThanhToan OrElse Not Me.StInfo.MoKhoaTamThoi)), AccessFlags.XemBenhNhan, AccessFlags.SuaBenhNhan)
            End If
        End If
        If data And Datas.ThongTinHC Then
            ' Thông tin hành chính
            If Me.uctHanhChinh.Visible Then
                If Not Me.uctHanhChinh.NapBenhNhan(maKCB) Then GoTo ErrorMessage
            End If

            If Me.uctHanhChinhkp.Visible Then
                Try
                    ' An empty code clears the control. In the RutGonCoKhoaPhong layout, only the
                    ' code and treating departments are loaded; other layouts load the full
                    ' patient.
                    If IsNullOrEmpty(maKCB) Then
                        Me.uctHanhChinhkp.XoaBenhNhan()
                    Else
                        If Me._eKieuHanhChinh = KieuThongTinHCs.RutGonCoKhoaPhong Then
                            Me.uctHanhChinhkp.txtMaKCB.Text = maKCB
                            Me.uctHanhChinhkp.NapKhoaDieuTri()
                        Else
                            Me.uctHanhChinhkp.NapBenhNhan(maKCB, 0, 0)
                        End If
                    End If
                Catch ex As Exception
                    ' Any exception from the control becomes the error text, so callers see it as
                    ' a failed load.
                    msg = "Lỗi khi nạp thông tin hành chính của bệnh nhân: " & ex.ToString()
                    GoTo ErrorMessage
                End Try
            Else
                ' When the control is hidden it still receives the code, so its code box is filled
                ' when it is shown.
                Me.uctHanhChinhkp.txtMaKCB.Text = maKCB
            End If
        End If
        Me._MaKCB = maKCB

ErrorMessage:
        ' The cursor goes back to Default only if this call set the wait cursor.
        If Not bOldCursor Then SetCursor(Cursors.Default)
    End Sub

    ''' <summary>
    ''' Arranges the panels for _eKieuHanhChinh. In the two shortened layouts, the extra button and
    ''' payment panels sit in pnlHeader. In the full layouts they sit in pnlLine and the header is
    ''' hidden. The parent checks make the move happen only when the layout changes.
    ''' </summary>
    Private Sub InitInterface()
        ' Hiển thị thông tin rút gọn phía dưới
        If {KieuThongTinHCs.RutGon, KieuThongTinHCs.RutGonCoKhoaPhong}.Contains(Me._eKieuHanhChinh) Then
            If Me.fpnExButtons.Parent IsNot Me.pnlHeader Then
                Me.fpnExButtons.Parent = Me.pnlHeader
                Me.fpnExButtons.SendToBack()
                Me.fpnExButtons.Refresh()
                Me.fpnThanhToan.Parent = Me.pnlHeader
                Me.fpnThanhToan.SendToBack()
                Me.fpnThanhToan.Refresh()
                Me.pnlHeader.Visible = True
                Me.pnlHeader.Refresh()
                ' The shortened layouts use a fixed panel height of 79; the full layouts take the
                ' height of uctHanhChinhkp.
                Me.pnlHanhChinh.Height = 79
                Me.fpnSoPhieu.Padding = New Padding(0)
                Me.fpnSoPhieu.Refresh()
            End If
        Else
            If Not {KieuThongTinHCs.RutGon, KieuThongTinHCs.RutGonCoKhoaPhong}.Contains(Me._eKieuHanhChinh) Then
                If Me.fpnThanhToan.Parent IsNot Me.pnlLine Then
                    Me.fpnExButtons.Parent = Me.pnlLine
                    Me.fpnExButtons.SendToBack()
                    Me.fpnExButtons.Refresh()
                    Me.fpnThanhToan.Parent = Me.pnlLine
                    Me.fpnThanhToan.SendToBack()
                    Me.fpnThanhToan.Refresh()
                    Me.pnlLine.Refresh()
                    Me.pnlHeader.Visible = False
                    Me.pnlHanhChinh.Height = Me.uctHanhChinhkp.Height
                    Me.fpnSoPhieu.Padding = New Padding(0, 0, 8, 0)
                    Me.fpnSoPhieu.Refresh()
                End If
            End If
        End If

        ' Sets the expand button's image and tooltip for each layout. In the full layouts it also
        ' matches the panel height to uctHanhChinhkp after the address line is shown or hidden.
        If Me._eKieuHanhChinh = KieuThongTinHCs.DayDu3Dong Then
            Me.btnShowMore.Image = My.Resources.r1
            Me.uctHanhChinhkp.LrHienTheDiaChi = False
            Me.pnlHanhChinh.Height = Me.uctHanhChinhkp.Height
            Me.ToolTip.SetToolTip(Me.btnShowMore, "Hiển thị thông tin hành chính của bệnh nhân dạng đầy đủ 4 dòng.")
            Me.uctHanhChinhkp.Refresh()
        ElseIf Me._eKieuHanhChinh = KieuThongTinHCs.DayDu4Dong Then
            Me.btnShowMore.Image = My.Resources.r3
            Me.uctHanhChinhkp.LrHienTheDiaChi = True
            Me.pnlHanhChinh.Height = Me.uctHanhChinhkp.Height
            Me.ToolTip.SetToolTip(Me.btnShowMore, "Hiển thị thông tin hành chính của bệnh nhân dạng rút gọn.")
            Me.uctHanhChinhkp.Refresh()
        ElseIf Me._eKieuHanhChinh = KieuThongTinHCs.RutGonCoKhoaPhong Then
            Me.btnShowMore.Image = My.Resources.r1
            Me.ToolTip.SetToolTip(Me.btnShowMore, "Hiển thị thông tin hành chính của bệnh nhân dạng đầy đủ 3 dòng.")
        Else
            Me.btnShowMore.Image = My.Resources.r1
            Me.ToolTip.SetToolTip(Me.btnShowMore, "Hiển thị thông tin hành chính của bệnh nhân dạng rút gọn có cả thông tin khoa phòng và chẩn bệnh.")
        End If

        ' Only the RutGon layout hides the whole administrative panel.
        Me.pnlHanhChinh.Visible = Not (Me._eKieuHanhChinh = KieuThongTinHCs.RutGon)
        Me.pnlHanhChinh.Refresh()

        ' Thay đổi vị trí nút kiểm tra
        If Me._eKieuHanhChinh = KieuThongTinHCs.RutGon Then
            If Me.btnKiemTra.Parent IsNot Me.fpnExButtons Then
                Me.btnKiemTra.Size = New Size(22, 22)
                Me.btnKiemTra.Parent = Me.fpnExButtons
                Me.btnKiemTra.BringToFront()
                Me.btnKiemTra.FlatAppearance.MouseDownBackColor = Color.Empty
                Me.btnKiemTra.FlatAppearance.MouseOverBackColor = Color.Empty
            End If
        Else
            If Me.btnKiemTra.Parent IsNot Me.pnlKiemTra Then
                Me.btnKiemTra.Size = New Size(25, 25)
                Me.btnKiemTra.Parent = Me.pnlKiemTra
                Me.btnKiemTra.Location = New Point(196, 12)
                Me.btnKiemTra.BringToFront()
                Me.btnKiemTra.FlatAppearance.MouseDownBackColor = Color.Transparent
                Me.btnKiemTra.FlatAppearance.MouseOverBackColor = Color.Transparent
            End If
        End If

        ' Cập nhật ngày giờ thanh toán
        Me.uctNgayTt.ReadOnly = IsNullOrEmpty(Me.MaKCB) OrElse Me.StInfo.DaThanhToan
        Me.uctNgayTt.LrHienChon = Not Me.uctNgayTt.ReadOnly
    End Sub

    Private Sub AdjustInterface()
        ' Switches between a compact and a normal header at a form height of 730. The padding test
        ' makes each branch run only when it changes something. For example, at height 700 with
        ' top padding 2, the padding becomes 0 and pnlLine becomes 60 high.
        If Me.Height < 730 AndAlso Me.fpnSoPhieu.Padding.Top <> 0 Then
            Me.fpnSoPhieu.Padding = New Padding(Me.fpnSoPhieu.Padding.Left, 0, Me.fpnSoPhieu.Padding.Right, Me.fpnSoPhieu.Padding.Bottom)
            Me.pnlLine.Height = 60
        ElseIf Me.Height >= 730 AndAlso Me.fpnSoPhieu.Padding.Top <> 2 Then
            Me.fpnSoPhieu.Padding = New Padding(Me.fpnSoPhieu.Padding.Left, 2, Me.fpnSoPhieu.Padding.Right, Me.fpnSoPhieu.Padding.Bottom)
            Me.pnlLine.Height = 63
        End If

    End Sub

    ''' <summary>
    ''' Shows an error box. By default it also resets the cursor and clears _bFlgIgnore, so a failed
    ''' load does not leave the handlers idle.
    ''' </summary>
    Private Sub ErrorMessage(ByVal text As String, Optional ByVal title As String = "", Optional resetIgnoreFlag As Boolean = True, Optional resetCursor As Boolean = True)
        If resetCursor Then Me.Cursor = Cursors.Default
        ModMsgBox.MsgBox(text, title, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
        If resetIgnoreFlag Then Me._bFlgIgnore = False
    End Sub

    Private Function ShowMessage(code As MessageCodeTts, Optional params As Object() = Nothing, Optional resetIgnoreFlag As Boolean = True, Optional resetCursor As Boolean = True) As MsgBoxResult
        If resetCursor Then Me.Cursor = Cursors.Default
        ' A null params is replaced by an empty array before it is passed on.
        Dim res As MsgBoxResult = ThongBao.Hien(code, If(params Is Nothing, New Object() {}, params))
        If resetIgnoreFlag Then Me._bFlgIgnore = False
        ' The icon comes from the MsgBoxIconAttribute on the enum member named by code; Asterisk
        ' is used when the attribute is missing.
        Dim info As MemberInfo = GetType(MessageCodeTts).GetMember(ModEnumUlt.Name(code)).FirstOrDefault(), iTemp As BieuTuong = BieuTuong.Asterisk
        Dim iType As Object = info.GetCustomAttributes(GetType(LangAttribute.MsgBoxIconAttribute), False).FirstOrDefault()
        If iType IsNot Nothing Then iTemp = DirectCast(iType, LangAttribute.MsgBoxIconAttribute).MsgBoxIcon
        ' For question messages a nonzero result is mapped: Ok becomes Yes and Cancel becomes No,
        ' so callers can test Yes and No whatever buttons were shown.
        If CInt(res) <> 0 AndAlso iTemp = BieuTuong.Question Then
            If res = MsgBoxResult.Ok Then
                res = MsgBoxResult.Yes
            ElseIf res = MsgBoxResult.Cancel Then
                res = MsgBoxResult.No
            End If
        End If
        Return res
    End Function

    Public Shared Function GetKeyLuuVet(makcb As String) As String
        ' Builds the key from the fixed text frmThanhToan and makcb, joined by StrJoin with "~" as
        ' separator and the "{" and "}" arguments.
        Return StrJoin(New String() {"frmThanhToan", makcb}, "~", "{", "}")
    End Function

    Private Sub frmThanhToan_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim bOldCursor As Boolean = IsWaitCursor()
        If Not bOldCursor Then SetCursor(Cursors.WaitCursor)
        If Not bOldCursor Then SetCursor()
        ' Form texts are translated only at run time, not in the designer.
        If Not ChkDesignMode() Then
            If Not bOldCursor Then SetCursor(Cursors.WaitCursor)
            Call CuaSo.Dich(Me, "")
            If Not bOldCursor Then SetCursor()
        End If

        ' Khoảng thời gian mặc định: 30 ngày gần nhất
        Me.txttungay.Text = ModLinhHel.Now(Nothing).AddDays(-30).ToString("dd/MM/yyyy 00:00")
        Me.txtdenngay.Text = ModLinhHel.Now(Nothing).ToString("dd/MM/yyyy 23:59")

        ' Nạp các danh mục lọc
        Me.dtgvitri.DataSource = duLieuLamViec_.LayBangTheoTen("dmvitrisuco", "", "", False, True, "", "")
        Me.dtgloai.DataSource = duLieuLamViec_.LayBangTheoTen("dmloaisuco", "", "", False, True, "", "")
        Me.dtgnhom.DataSource = duLieuLamViec_.LayBangTheoTen("dmnhomsuco", "", "", False, True, "", "")
        Me.dtgnguyennhan.DataSource = duLieuLamViec_.LayBangTheoTen("dmnguyennhansuco", "", "", False, True, "", "")
        Call Me.LoadDS()
    End Sub

    Private Sub frmThanhToan_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.Refresh()
        ' Reads the saved layout name for this form from the ini file, falling back to
        ' RutGonCoKhoaPhong when no value is stored, and parses it into the enum. Enum.Parse
        ' throws if the stored text does not name a value.
        Me._eKieuHanhChinh = CType([Enum].Parse(GetType(KieuThongTinHCs), CStr(IsNullOrEmpty(mIni_.ReadString("_eKieuHanhChinh", "", Me.Name, Nothing), KieuThongTinHCs.RutGonCoKhoaPhong))), KieuThongTinHCs)
        Call Me.InitInterface()
        Call Me.AdjustInterface()
        Me.uctHanhChinh.SetFocus()
        Me.pnlHeader.Refresh()
        Me.pnlLine.Refresh()
        ' The linked record in sMakcbLink is loaded only if no record is loaded yet.
        If IsNullOrEmpty(Me.MaKCB) Then Call Me.NapBenhNhan(sMakcbLink)
        ' Set last, so the Activated events raised while the form first appears do not reload
        ' anything.
        Me._bFlgShown = True
    End Sub

    Private Sub frmThanhToan_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If Not Me._bFlgShown OrElse Me._bFlgIgnoreActive Then Return
        Me.Refresh()
        ' If the linked code has changed, the record is fully reloaded. Otherwise only the status
        ' is refreshed, with errors reported as _00004.
        If Me.MaKCB <> sMakcbLink Then
            Call Me.NapBenhNhan(sMakcbLink)
        Else
            Dim msg As String = ""
            Call Me.DoGetData(Me.MaKCB, Datas.TrangThaiBN, True, msg)
            If Not IsNullOrEmpty(msg) Then Call Me.ShowMessage(MessageCodeTts._00004, New Object() {msg})
            Call Me.InitInterface()
        End If
    End Sub

    Private Sub frmThanhToan_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' Ignored while _bFlgIgnore is set, which includes the constructor, when the panels are
        ' not yet arranged.
        If Me._bFlgIgnore Then Return
        Call Me.AdjustInterface()
    End Sub

    Private Sub btnThoat_Click(sender As Object, e As EventArgs) Handles btnThoat.Click
        Me.Close()
    End Sub

    Private Sub btnInChiPhi_Click(sender As Object, e As EventArgs) Handles btnInDSSC.Click
    End Sub

    Private Sub btnKiemTra_Click(sender As Object, e As EventArgs) Handles btnKiemTra.Click
        ' Needs a loaded record. KiemTraTruocTT runs the pre-payment checks for it; failure shows
        ' _00006 with its message, success shows _00021. The cursor is restored before either
        ' message.
        If IsNullOrEmpty(Me.MaKCB) Then Return
        Dim msg As String = ""
        SetCursor(Cursors.WaitCursor)
        If Not KiemTraTruocTT(Me.MaKCB, True, KiemTraTruocTTOptions.KiemTraKhiThanhToan, msg) Then
            SetCursor()
            Call Me.ShowMessage(MessageCodeTts._00006, New Object() {msg})
        Else
            SetCursor()
            Call Me.ShowMessage(MessageCodeTts._00021, New Object() {})
        End If
    End Sub

End Class

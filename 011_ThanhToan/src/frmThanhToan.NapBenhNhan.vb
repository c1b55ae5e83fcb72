' Loads one patient's payment data into the form by treatment key and routes every keyboard
' command the form receives. NapBenhNhan loads patient status first and then discounts for the key
' it reads back from MaKCB, while both ReLoad overloads refresh that same key. DoProcessCmdKey
' handles reload and barcode keys first, then offers the key to child controls, then maps
' shortcuts to button clicks, then handles F12 payment, and finally falls back to cursor
' navigation. The shared flags _flgIgnore and _flgCmdKey are set only by the outermost call and
' cleared on its way out.
Imports System.Windows.Forms
Imports LrSystemCore
Imports LrHelperCore

Partial Public Class frmThanhToan
    Inherits System.Windows.Forms.Form

#Region " Variables "

    Protected Friend WithEvents ucTDDT As Object

    Protected Friend WithEvents _frmXemGia As XemGiaDichVu.frmXemGiaDichVu

#End Region ' Variables

#Region " DataBinding "

    Public Property DB() As ConnectData
        Get
            ' Falls back to duLieuLamViec_ until a connection is assigned explicitly.
            Return If(_DB Is Nothing, duLieuLamViec_, _DB)
        End Get
        Set(value As ConnectData)
            _DB = value
        End Set
    End Property


    Public Property AccessFlag As AccessFlags
        Get
            Return _AccessFlag
        End Get
        Protected Friend Set(value As AccessFlags)
            _AccessFlag = value
        End Set
    End Property

    Public ReadOnly Property IsViewMode() As Boolean
        Get
            Return _AccessFlag = AccessFlags.View
        End Get
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property MaKCB() As String
        Get
            Return _MaKCB
        End Get
        Set(value As String)
            ' Assigning a key does not store it here; it triggers a full NapBenhNhan load. Design
            ' mode is skipped so the designer never starts a load.
            If (Me.DesignMode) Then Return
            NapBenhNhan(value)
        End Set
    End Property

    Public ReadOnly Property StInfo() As TrangThaiBN
        Get
            Return uctHanhChinh.StInfo
        End Get
    End Property

    Public ReadOnly Property QuyenCS() As String
        Get
            Return Quyens.CsThanhToan
        End Get
    End Property

    Public ReadOnly Property KeyLuuVet() As String
        Get
            Return GetKeyLuuVet(MaKCB)
        End Get
    End Property

    Public ReadOnly Property CfgSection() As String
        Get
            Return "frmThanhToan"
        End Get
    End Property


    Private Property SrcChiPhi() As DataTable
        Get
            Return dtgChiPhi.DataSource()
        End Get
        Set(value As DataTable)
            dtgChiPhi.SuspendLayout()
            ' Applies the current _sFilter to the table's default view before binding, so the grid
            ' shows only filtered rows.
            If (Not value Is Nothing) Then value.DefaultView().RowFilter = _sFilter
            grgChiPhi.DataSource = value
            dtgChiPhi.ResumeLayout()
        End Set
    End Property
    Private ReadOnly Property DefaultViewCP() As DataView
        Get
            ' Returns Nothing when no table is bound, so callers must check before filtering.
            Return If(SrcChiPhi Is Nothing, Nothing, SrcChiPhi.DefaultView)
        End Get
    End Property


    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, keyData As System.Windows.Forms.Keys) As Boolean
        ' Routes all command keys through the overridable DoProcessCmdKey.
        Return DoProcessCmdKey(msg, keyData)
    End Function

#End Region

#Region " FunctionsKey "

    Public Function NapBenhNhan(ByVal maKCB As String) As Boolean
        Dim sMsg As String = ""
        ' Remembers whether the caller already showed the wait cursor, so the cursor is restored
        ' only if this call changed it.
        Dim bUserWait As Boolean = ModPrirenorSys.GetCursor() Is Cursors.WaitCursor
        If Not bUserWait Then
            ModPrirenorSys.SetCursor(Cursors.WaitCursor)
        End If
        ' Only the outermost call owns _flgIgnore. If it is False on entry, it is set True and
        ' later reset. If it is already True, a nested call leaves it True.
        Dim _flgIgnore_ As Boolean = _flgIgnore
        If Not _flgIgnore_ Then
            _flgIgnore = True
        End If
        'Lần 1: Khách hàng cũ: Lấy tbThongTinBenhNhan
        DoGetData(maKCB, Datas.TrangThaiBN, True, sMsg)
        ' The discount load runs only when the status load reported no message. The key is read
        ' back through MaKCB and passed explicitly, because _MaKCB is blanked first.
        If ModPrirenorSys.IsNullOrEmpty(sMsg) Then
            Dim sMaKcbHienTai As String
            sMaKcbHienTai = Me.MaKCB
            Me._MaKCB = ""
            DoGetData(sMaKcbHienTai, Datas.MienGiam, True, sMsg)
        End If
        If Not _flgIgnore_ Then
            _flgIgnore = False
        End If
        ' InitInterface runs even when loading failed, so the screen reflects whatever was loaded.
        InitInterface()
        If Not bUserWait Then
            ModPrirenorSys.SetCursor(Nothing)
        End If
        If Not ModPrirenorSys.IsNullOrEmpty(sMsg) Then
            ShowMessage(MessageCodeTts.meLoadData, New Object() {sMsg}, True, True)
        End If
        ' Returns True only when neither stage produced a message.
        Return ModPrirenorSys.IsNullOrEmpty(sMsg)
    End Function

    ''' <summary>
    ''' Refreshes a single data set for the current key with the same _flgIgnore ownership rule.
    ''' Unlike NapBenhNhan it leaves the cursor alone and shows any message before InitInterface.
    ''' </summary>
    Protected Friend Function ReLoad(data As Datas) As Boolean
        Dim _flgIgnore_ As Boolean = _flgIgnore
        If Not _flgIgnore_ Then
            _flgIgnore = True
        End If
        Dim sMsg As String = ""
        DoGetData(Me.MaKCB, data, True, sMsg)
        If Not _flgIgnore_ Then
            _flgIgnore = False
        End If
        If Not ModPrirenorSys.IsNullOrEmpty(sMsg) Then
            ShowMessage(CType(60002, LrHelperCore.MessageCodeTts), New Object() {sMsg}, True, True)
        End If
        InitInterface()
        Return ModPrirenorSys.IsNullOrEmpty(sMsg)
    End Function
    
    Public Function ReLoad() As Boolean
        ' A full reload of the current key through both loading stages.
        Return NapBenhNhan(MaKCB)
    End Function


    Protected Overridable Function DoProcessCmdKey(ByRef msg As System.Windows.Forms.Message, keyData As System.Windows.Forms.Keys) As Boolean

        ' A child handler below may send the key back here; returning False while _flgCmdKey is
        ' set stops it from being processed twice.
        If _flgCmdKey Then Return False

        Dim c As Object = Me.ActiveControl
        ' Walks nested containers through late-bound ActiveControl to find the innermost focused
        ' control, which DiChuyenConTro uses at the end.
        While (Not c Is Nothing AndAlso Not c.GetType().GetProperty("ActiveControl") Is Nothing)
            c = c.ActiveControl
        End While
        If keyData = (Keys.Control + Keys.Shift + Keys.R) Then
            ReLoad()
            Return True
        End If

        Dim sMaKcbBarcode As String

        ' The scanned key is built in sMakcbBarcode_ across keystrokes. A result of "-1" swallows
        ' the key, and any other non-empty result is a complete key to load.
        sMaKcbBarcode = getMaKCBfromBarcode(keyData, sMakcbBarcode_)
        If sMaKcbBarcode = "-1" Then
            Return True
        ElseIf sMaKcbBarcode <> "" And sMaKcbBarcode <> "-1" Then
            'su dung barcode de tim ma kcb
            sMakcbBarcode_ = ""
            NapBenhNhan(sMaKcbBarcode)
            uctHanhChinh.Focus()
            Return True
        End If


        'xử lý truyền lệnh xuống bên dưới
        Dim _flgCmdKey_ As Boolean = _flgCmdKey
        ' The same outermost-owner pattern as _flgIgnore; every exit below resets the flag only if
        ' this call set it.
        If Not _flgCmdKey_ Then
            _flgCmdKey = True
        End If
        ' Child controls get the key in a fixed order: uctHanhChinh, then btnThanhToan, then
        ' uctHanhChinhkp. The first one that handles it wins.
        If uctHanhChinh.Visible AndAlso uctHanhChinh.DoProcessCmdKey(msg, keyData) Then
            If Not _flgCmdKey_ Then
                _flgCmdKey = False
            End If
            Return True
        End If
        If btnThanhToan.DoProcessCmdKey(msg, keyData) Then
            If Not _flgCmdKey_ Then
                _flgCmdKey = False
            End If
            Return True
        End If
        If uctHanhChinhkp.Visible AndAlso uctHanhChinhkp.ControlProcessCmdKey(msg, keyData) Then
            If Not _flgCmdKey_ Then
                _flgCmdKey = False
            End If
            Return True
        End If
        If Not _flgCmdKey_ Then
            _flgCmdKey = False
        End If
        'xử lý truyền lệnh xuống bên dưới  --end

        Select Case keyData
            ' Ctrl+Shift+P only enables the print buttons, and only when bTaiKhoanPhanMem_ is set.
            ' Exit Select lets the key continue to the F12 check and navigation.
            Case Keys.Control + Keys.P + Keys.Shift
                If ModSystem.bTaiKhoanPhanMem_ Then
                    SetPropertySameValue("Enabled", True, btnInChiPhi, btnInPhoi)
                End If
                Exit Select

            Case Keys.Control + Keys.F
                'tìm bn
                btnLoc.PerformClick()
                Return True

            Case Keys.Control + Keys.Shift + Keys.F
                btnLocDsBenhNhan.PerformClick()
                Return True

            Case Keys.Control + Keys.T
                btnSuaThe.PerformClick()
                Return True

            Case Keys.Control + Keys.D
                btnMuaDichVu.PerformClick()
                Return True

            Case Keys.Control + Keys.E
                btnDcTongCp.PerformClick()
                Return True

            Case Keys.Control + Keys.G
                btnDieuChinh.PerformClick()
                Return True

            Case Keys.Control + Keys.D0,
                 Keys.Control + Keys.NumPad0
                Dim sMsg As String = ""
                ' Ctrl+0 zeroes adjustments and reloads only on success. A returned message is
                ' shown whether or not it succeeded.
                If DieuChinhTong.frmDieuChinhTong.DieuChinhVe0(MaKCB, True, sMsg) Then
                    ReLoad()
                End If
                If Not ModPrirenorSys.IsNullOrEmpty(sMsg) Then
                    ShowMessage(MessageCodeTts.meThanhToan_TD, New Object() {sMsg}, False, True)
                End If
                Return True

            Case Keys.Control + Keys.D1,
                  Keys.Control + Keys.NumPad1
                btnThuTien.PerformClick()
                Return True

            Case Keys.Control + Keys.D2,
                  Keys.Control + Keys.NumPad2
                btnTamUng.PerformClick()
                Return True

            Case Keys.Control + Keys.D3,
                Keys.Control + Keys.NumPad3
                btnChiTien.PerformClick()
                Return True

            Case Keys.Control + Keys.D4,
                  Keys.Control + Keys.NumPad4
                btnTinhLaiTien.PerformClick()
                Return True

            Case Keys.Escape
                btnThoat.PerformClick()
                Return True

            Case Keys.F3
                btnMuaDichVu.PerformClick()
                Return True

            ' Ctrl+P shares the F9 action.
            Case Keys.F9, Keys.Control + Keys.P
                btnInPhoi.PerformClick()
                Return True

            Case Keys.F9 + Keys.Shift
                btnInChiPhi.PerformClick()
                Return True

            Case Keys.F6, Keys.Control + Keys.D7, Keys.NumPad7 Or Keys.Control
                btnKetThuKham.PerformClick()
                Return True

            ' Alt+F9 is consumed only when btnInCLS exists; otherwise it drops out of the Select.
            Case Keys.F9 Or Keys.Alt
                If Not btnInCLS Is Nothing Then
                    btnInCLS.PerformPrint()
                    Return True
                End If

            Case Keys.F10
                btnKySoNV.PerformClick()
                Return True

        End Select

        ' Needs a loaded key. F12 pays while the record is unpaid, and Shift+F12 acts once it is
        ' already paid, so the same button serves both states.
        If (Not String.IsNullOrEmpty(Me.StInfo.MaKCB) AndAlso
            (
                (Not Me.StInfo.DaThanhToan AndAlso keyData = Keys.F12) OrElse
                (Me.StInfo.DaThanhToan AndAlso keyData = Keys.Shift + Keys.F12)
            )) Then

            ' If focus cannot move onto the payment button, the key is left unhandled rather than
            ' clicking it.
            If Not btnThanhToan.ContainsFocus() Then
                btnThanhToan.Focus()
                If Not btnThanhToan.ContainsFocus() Then
                    Return False
                End If
            End If
            btnThanhToan.PerformClick()
            Return True

        End If

        ' Keys still unhandled go to cursor navigation from the innermost control, and then to the
        ' base form.
        Return If(DiChuyenConTro(keyData, c, False, Nothing, Nothing, Nothing, False, True), True, MyBase.ProcessCmdKey(msg, keyData))
    End Function

#End Region

End Class

Imports System.ComponentModel

Imports CommonComponents.ModSystem

Imports LrSystemCore

''' <summary>
''' Hiển thị thông tin ký vân tay
''' </summary>
Public Class frmViewFingerprintInfo

#Region "Properties"

    Protected _flgIgnore As Boolean = False
    Protected _flgShown As Boolean = False
    Protected _flgInfoLoaded As Boolean = False

    ''' <summary>
    ''' Thông tin ký vân tay hiện tại
    ''' </summary>
    Public Property FingerprintInfo() As LrSystemCore.IBVSTFingerprintData
        Get
            Return _FingerprintInfo
        End Get
        Set(ByVal value As LrSystemCore.IBVSTFingerprintData)
            _FingerprintInfo = value
            ' Before the form is shown, only the field is stored; the Shown handler displays it.
            ' After Shown, a new value is displayed at once.
            If _flgShown Then
                Call ShowInfo()
            End If
        End Set
    End Property
    Protected _FingerprintInfo As LrSystemCore.IBVSTFingerprintData = Nothing

    Protected _MessageBoxTitle As String = "Thông tin ký"

    ''' <summary>
    ''' Tiêu đề hộp thoại thông báo
    ''' </summary>
    Public Property MessageBoxTitle() As String
        Get
            Return _MessageBoxTitle
        End Get
        Set(ByVal value As String)
            _MessageBoxTitle = value
        End Set
    End Property

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Hiển thị thông tin ký vân tay.
    ''' </summary>
    ''' <remarks>Hàm dựng</remarks> 
    Public Sub New(ByVal signInfo As LrSystemCore.IBVSTFingerprintData)

        _flgIgnore = True

        ' _flgIgnore được dùng để bỏ qua handler cho sự kiện nhập liệu khi load UI
        ' thêm _flgIgnore = True vào đây để chắc chắn handler sẽ được bỏ qua ngay cả
        ' khi phần khởi tạo UI bị bắt lỗi và Shown event không được raised, và do đó _flgIgnore không bị đặt lại thành False

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Using bmpIcon As System.Drawing.Bitmap = My.Resources.Resources.BlankFingerprint
            Me.Icon = CommonComponents.ImageUlt.IconFromBitmap(bmpIcon)
        End Using

        _FingerprintInfo = signInfo

        _flgIgnore = False
    End Sub
    Public Sub New()
        ' FingerprintInfo starts empty here and can be assigned later through the property.
        Me.New(Nothing)
    End Sub

#End Region

#Region "Keyboard handling"

    ''' <summary>
    ''' Chuyển sang handler bình thường nếu không xử lý ở đây
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        Select Case keyData

            ' Esc: đóng form
            Case Keys.Escape

                ' Esc goes through the close button's Click handler, so both ways of closing share
                ' one path. Returning True stops the key from being processed any further.
                Me.btnThoat.PerformClick()

                Return True ' không bupble lên control cha


            Case Else

                Return MyBase.ProcessCmdKey(msg, keyData)

        End Select

    End Function

#End Region

#Region "Error handling"
    ''' <summary>
    ''' Hiển thị thông báo lỗi
    ''' </summary>
    Protected Overridable Sub ErrorMessage(ByVal text As String, ByVal title As String, _
                                 ByVal resetIgnoreFlag As Boolean, ByVal resetCursor As Boolean)

        If resetCursor Then Me.Cursor = Cursors.Default
        ' An empty or missing title falls back to MessageBoxTitle.
        If IsNullOrEmpty(title) Then title = Me.MessageBoxTitle

        MessageBox.Show(text, title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        ' The flag is reset only after the user dismisses the message.
        If resetIgnoreFlag Then _flgIgnore = False
    End Sub
    Public Overridable Sub ErrorMessage(ByVal text As String, ByVal title As String)
        ErrorMessage(text, title, False, True)
    End Sub
    Public Overridable Sub ErrorMessage(ByVal text As String)
        ErrorMessage(text, "", False, True)
    End Sub
#End Region

#Region "Methods"
    ''' <summary>
    ''' Hiển thị infomation
    ''' </summary>
    Protected Overridable Sub ShowInfo()

        If Me.FingerprintInfo Is Nothing Then

            Call WipeText(True, True, Me)

        Else

            Me.txtMaNVKy.Text = Me.FingerprintInfo.MaNVKy.ToString()
            Me.txtTenNVKy.Text = Me.FingerprintInfo.TenNhanVienKy

            Me.txtNguoiKy.Text = Me.FingerprintInfo.NguoiKy
            Me.txtNgonTay.Text = Me.FingerprintInfo.TenNgonTay

            ' A date equal to Nothing, the type's default, shows an empty box instead of the
            ' default date. Other dates show day and month first, with a 24-hour clock.
            If Me.FingerprintInfo.NgayKy = Nothing Then
                Me.txtNgayKy.Text = ""
            Else
                Me.txtNgayKy.Text = Me.FingerprintInfo.NgayKy.ToString("dd/MM/yyyy HH:mm")
            End If

            Me.rtxtAiLam.Text = Me.FingerprintInfo.AiLam

        End If

        ' This is set even when there is no info, so Shown will not reload afterwards.
        _flgInfoLoaded = True

    End Sub
#End Region

#Region "Event handlers"
    Private Sub frmViewSignInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub frmViewSignInfo_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown

        Me.Refresh()

        ' This stops a second load when the info was already displayed before Shown ran.
        If Not _flgInfoLoaded Then
            Call Me.ShowInfo()
        End If

        ' This is set after the first ShowInfo, so only later assignments to FingerprintInfo
        ' repaint the fields.
        _flgShown = True

    End Sub

    Private Sub frmViewSignInfo_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub btnThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThoat.Click

        Me.Close()

    End Sub
    ''' <summary>
    ''' Hiển thị thông tin ai làm
    ''' </summary>
    Private Sub lblAiLam_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblAiLam.LinkClicked
        ' The history viewer is only called with non-empty text. Otherwise the user gets an error
        ' message.
        If (Me.FingerprintInfo Is Nothing) OrElse (IsNullOrEmpty(Me.FingerprintInfo.AiLam)) Then
            ErrorMessage("Thông tin không tồn tại hoặc đã bị xóa.")
            Exit Sub
        End If
        Call DynAiLamHelper.ShowAiLam(Me.FingerprintInfo.AiLam)
    End Sub

#End Region

End Class

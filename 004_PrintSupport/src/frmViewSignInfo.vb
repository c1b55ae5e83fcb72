Imports CommonComponents.ModSystem
Imports System.IO
Imports System.Reflection

Public Class frmViewSignInfo
    Protected _flgIgnore As Boolean = False
    Protected _flgShown As Boolean = False
    Protected _flgInfoLoaded As Boolean = False

    Protected _SignatureInfo As LrSystemCore.IBVSTSignatureData = Nothing
    Protected _MessageBoxTitle As String = "Thông tin ký"

    Public Property SignatureInfo As LrSystemCore.IBVSTSignatureData
        Get
            Return _SignatureInfo
        End Get
        Set(value As LrSystemCore.IBVSTSignatureData)
            _SignatureInfo = value
            ' Before the form is shown, the Shown handler displays the value. After that, each new
            ' value is displayed at once.
            If _flgShown Then ShowInfo()
        End Set
    End Property

    Public Property MessageBoxTitle As String
        Get
            Return _MessageBoxTitle
        End Get
        Set(value As String)
            _MessageBoxTitle = value
        End Set
    End Property

    ''' <summary>
    ''' Xử lý sự kiện nhấn phím.
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="keyData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, _
        keyData As System.Windows.Forms.Keys) As Boolean

        Select Case keyData
            Case Keys.Escape
                'Thoát
                Call btnThoat.PerformClick()
                ' Returning True stops further handling of Escape once the close has been
                ' triggered.
                Return True
        End Select

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' Hiển thị thông báo lỗi trên Form này.
    ''' </summary>
    ''' <param name="text">Nội dung thông báo.</param>
    ''' <param name="title">Tiêu đề thông báo.</param>
    ''' <param name="resetIgnoreFlag">
    ''' Xóa cờ _flgIgnore (nếu có dùng) sau khi ẩn thông báo.
    ''' </param>
    ''' <remarks></remarks>
    Protected Overridable Sub ErrorMessage(ByVal text As String, _
        ByVal title As String, _
        ByVal resetIgnoreFlag As Boolean, _
        resetCursor As Boolean)

        If resetCursor Then Me.Cursor = Cursors.Default

        ' A Nothing or empty title falls back to MessageBoxTitle.
        If IsNullOrEmpty(title) Then
            title = MessageBoxTitle
        End If

        MessageBox.Show(text, title, MessageBoxButtons.OK, MessageBoxIcon.Error)

        If resetIgnoreFlag Then _flgIgnore = False
    End Sub

    Public Overridable Sub ErrorMessage(ByVal text As String, _
        ByVal title As String)
        ' The public overloads always restore the default cursor and never clear _flgIgnore.
        Call ErrorMessage(text, title, False, True)
    End Sub

    Public Overridable Sub ErrorMessage(ByVal text As String)
        Call ErrorMessage(text, "", False, True)
    End Sub

    Protected Overridable Sub ShowInfo()
        If SignatureInfo Is Nothing Then
            WipeText(True, True, Me)
        Else
            With SignatureInfo
                txtMaNVKy.Text = .MaNVKy.ToString
                txtTenNVKy.Text = .TenNhanVienKy.ToString
                ' DateTime.MinValue marks a missing signing time and shows as an empty box. Other
                ' times show as day/month/year with a 24-hour clock.
                If .NgayKy = DateTime.MinValue Then
                    txtNgayKy.Text = ""
                Else
                    txtNgayKy.Text = .NgayKy.ToString("dd/MM/yyyy HH:mm")
                End If
                rtxtAiLam.Text = .AiLam
            End With
        End If

        _flgInfoLoaded = True
    End Sub

    Public Sub New(ByVal signInfo As LrSystemCore.IBVSTSignatureData)
        ' _flgIgnore stays True while the designer controls are being built.
        _flgIgnore = True
        InitializeComponent()
        Me.Icon = CommonComponents.ImageUlt.IconFromBitmap(My.Resources.Resources.Sign)
        _SignatureInfo = signInfo
        _flgIgnore = False
    End Sub

    Public Sub New()
        Call Me.New(Nothing)
    End Sub

    Private Sub frmViewSignInfo_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub frmViewSignInfo_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown
        ' Painting first lets the form appear before the fields are filled.
        Me.Refresh()
        If Not _flgInfoLoaded Then
            ShowInfo()
        End If
        ' This is set only after the first display, so the setter and the Shown handler never both
        ' render the first value.
        _flgShown = True
    End Sub

    Private Sub frmViewSignInfo_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub btnThoat_Click(sender As System.Object, e As System.EventArgs) Handles btnThoat.Click
        Call Me.Close()
    End Sub

    Private Sub lblAiLam_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblAiLam.LinkClicked
        ' An empty AiLam string is treated the same as having no signature data.
        If SignatureInfo Is Nothing OrElse IsNullOrEmpty(SignatureInfo.AiLam) Then
            ErrorMessage("Thông tin không tồn tại hoặc đã bị xóa.")
            Exit Sub
        End If

        ' The first click loads LrHelpers.dll. This throws if the file, the type or ShowAiLam is
        ' missing.
        DynAiLamHelper.ShowAiLam(SignatureInfo.AiLam)
    End Sub
End Class

Public Class DynAiLamHelper
    Private Const _dllName As String = "LrHelpers.dll"
    Private Const _assName As String = "LrHelpers"
    Private Const _assNamespace As String = "LrHelperCore"
    Private Const _typeName As String = "ModJalnolioHel"

    Private Shared _defHelper As DynAiLamHelper = Nothing

    Private Shared _assInfo As System.Reflection.Assembly = Nothing
    Private Shared _typeModJalnolioHel As Type = Nothing

    Private Shared _mInfoAiLam As System.Reflection.MethodInfo = Nothing
    Private Shared _mInfoLayAiLam As System.Reflection.MethodInfo = Nothing
    Private Shared _mInfoShowAiLam As System.Reflection.MethodInfo = Nothing

    ''' <summary>
    ''' Trả về type của type "ModJalnolioHel" thuộc assembly "LrHelpers.dll".
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared ReadOnly Property TypeModJalnolioHel As Type
        Get
            ' The first access loads the library and throws if it cannot be loaded.
            InitAssembly()
            Return _typeModJalnolioHel
        End Get
    End Property

    ''' <summary>
    ''' Phương thức dùng để nạp assembly "LrHelpers.dll" nếu chưa nạp.
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub InitAssembly()
        'Nếu đã nạp thì thôi
        If Not _defHelper Is Nothing Then Exit Sub

        'Khởi tạo.
        _defHelper = New DynAiLamHelper
    End Sub

    ''' <summary>
    ''' Trả về chuỗi danh sách nhân viên "Ai làm".
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function AiLam() As String
        InitAssembly()

        If _mInfoAiLam Is Nothing Then
            ' The type is always set here, because InitAssembly only completes after the type was
            ' found.
            Throw New Exception(String.Format("Không tìm thấy Method {0} thuộc Type {1}", LrSystemCore.ModPrirenorSys.GetCurrentMethodName, _typeModJalnolioHel.Name))
        End If

        Dim o As Object
        Dim params() As Object = New Object() {}
        ' The target is Nothing, so the method found must be Shared. The Object result is
        ' converted to String on return.
        o = _mInfoAiLam.Invoke(Nothing, params)

        Return o
    End Function

    ''' <summary>
    ''' Trả về chuỗi danh sách tương ứng với chuỗi tên nhân viên bên "Số khám" 
    ''' "Ai lấy số".
    ''' </summary>
    ''' <param name="s"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function LayAiLam(ByVal s As String) As String
        InitAssembly()

        If _mInfoLayAiLam Is Nothing Then
            Throw New Exception(String.Format("Không tìm thấy Method {0} thuộc Type {1}", LrSystemCore.ModPrirenorSys.GetCurrentMethodName, _typeModJalnolioHel.Name))
        End If

        Dim o As Object
        Dim params() As Object = {s}
        o = _mInfoLayAiLam.Invoke(Nothing, params)

        Return o
    End Function

    Public Shared Sub ShowAiLam(ByVal s As String)
        InitAssembly()

        If _mInfoShowAiLam Is Nothing Then
            Throw New Exception(String.Format("Không tìm thấy Method {0} thuộc Type {1}", LrSystemCore.ModPrirenorSys.GetCurrentMethodName, _typeModJalnolioHel.Name))
        End If

        Dim params() As Object = {s}
        _mInfoShowAiLam.Invoke(Nothing, params)
    End Sub


    Private Sub InitAssemblyInternal()
        'Nếu đã có rồi hay sao!?
        If Not _assInfo Is Nothing Then Exit Sub

        'Kiểm tra file có tồn tại dưới thư mục thực thi EXE
        Dim exeFolder As String = Path.GetDirectoryName(Assembly.GetEntryAssembly.Location)
        Dim dllFile As String = Path.Combine(exeFolder, _dllName)
        'Nếu không thấy thì báo lỗi luôn.
        If Not File.Exists(dllFile) Then
            ' State is cleared before each throw so a later call retries from the start.
            ClearAssemblyInternal()
            Throw New Exception("Không tìm thấy file LrHelpers.dll tại thư mục " + exeFolder + ", xin vui lòng kiểm tra lại.")
        End If

        Try
            'Tìm xem cái assembly "LrHelpers" đã tồn tại hay chưa.
            Dim assList As Assembly() = AppDomain.CurrentDomain.GetAssemblies
            ' An assembly already in the domain with the simple name LrHelpers is reused instead
            ' of being loaded a second time.
            _assInfo = assList.FirstOrDefault(Function(asm As Assembly) asm.GetName.Name = _assName)

            'Nếu chưa thì nạp vào.
            If _assInfo Is Nothing Then
                ' Loading from bytes does not keep the file in the program's folder locked.
                Dim assIP As Byte() = System.IO.File.ReadAllBytes(dllFile)
                If Not String.IsNullOrEmpty(dllFile) Then
                    _assInfo = Assembly.Load(assIP)
                End If
            End If
        Catch ex As Exception
            ClearAssemblyInternal()
            Throw New Exception("Lỗi khi nạp file LrHelpers.dll: " + ex.ToString)
        End Try

        If _assInfo Is Nothing Then
            ClearAssemblyInternal()
            Throw New Exception("Lỗi khi nạp LrHelpers.dll: _assInfo Nothing.")
        End If

        ' This looks up "LrHelperCore.ModJalnolioHel" ignoring case, and returns Nothing instead
        ' of throwing when the type is absent.
        _typeModJalnolioHel = _assInfo.GetType(If(LrSystemCore.ModPrirenorSys.IsNullOrEmpty(_assNamespace), "", _assNamespace + ".") + _typeName, False, True)
        If _typeModJalnolioHel Is Nothing Then
            Dim loadedAssName As String = _assInfo.GetName.Name
            ClearAssemblyInternal()
            Throw New Exception("Không tìm thấy Type ModJalnolioHel thuộc thuộc Assembly " + loadedAssName)
        End If

        Dim mInfoList As MethodInfo() = _typeModJalnolioHel.GetMethods(BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public)

        ' Methods are matched by name only, and the first match wins. A missing one stays Nothing
        ' and fails only when its wrapper is called.
        _mInfoAiLam = mInfoList.Where(Function(m As MethodInfo) m.Name = "AiLam").FirstOrDefault
        _mInfoLayAiLam = mInfoList.Where(Function(m As MethodInfo) m.Name = "LayAiLam").FirstOrDefault
        _mInfoShowAiLam = mInfoList.Where(Function(m As MethodInfo) m.Name = "ShowAiLam").FirstOrDefault
    End Sub

    Private Sub ClearAssemblyInternal()
        'Quá trình giải phóng.
        'Tất cả private Fields là kiểu tham trị (Chuỗi cũng được xem là
        'tham trị, nhưng kiểu object/class mới là tham chiếu, phải giải
        'phóng - gán bằng Nothing thì nó mới giải phóng obj) sẽ được thiết 
        'lập lại bằng giá trị mặc định của nó.
        Dim fis As FieldInfo() = Me.GetType.GetFields(BindingFlags.Static Or _
            BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim nonConstPrivateFields As FieldInfo() = fis.Where( _
            Function(info As FieldInfo) (info.IsLiteral = False) AndAlso _
                            (info.IsInitOnly = False)).ToArray
        ' Every Shared field, _defHelper included, is reset to Nothing, while Const and ReadOnly
        ' fields are skipped. A failed load therefore leaves no half-filled cache, and the next
        ' call starts over.
        nonConstPrivateFields.ToList.ForEach( _
            Sub(info As FieldInfo)
                info.SetValue(Nothing, Nothing)
            End Sub)
    End Sub

    Public Sub New()
        ' When this throws, _defHelper is never assigned, so InitAssembly tries the whole load
        ' again on its next call.
        InitAssemblyInternal()
    End Sub


End Class 'DynAiLamHelper

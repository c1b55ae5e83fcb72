Imports System.IO
Imports System.Reflection
Imports CommonComponents.ModSystem
Imports LrSystemCore.ModConnectData
Imports LrSystemCore.ConnectData

''' <summary>
''' Loads the helper library at run time and caches its type and method handles in shared
''' fields, so reflection lookups happen once per process.
''' </summary>
Public Class DynGoiBenhNhanHelper
    'Thông tin Assembly
    Const _dllName As String = "LrHelpers.dll"
    Const _assName As String = "LrHelpers"

    Const _rootNameSpace As String = "LrHelperCore"
    Const _typeName As String = "ModDorrolioHel"

    Private Shared _defHelper As DynGoiBenhNhanHelper = Nothing
    Private Shared _assInfo As Assembly = Nothing
    Private Shared _typeModDorrolioHel As Type = Nothing
    Private Shared _mInfoGoiVaHienThiSoRieng As MethodInfo = Nothing
    Protected Shared _DB As LrSystemCore.ConnectData = Nothing

    Public Shared ReadOnly Property TypePrintHelper() As Type
        Get
            InitAssembly()
            Return _typeModDorrolioHel
        End Get
    End Property

#Region "Properties"
    Public Shared Property DB() As LrSystemCore.ConnectData
        Get
            ' Falls back to duLieuLamViec_ until a connection is assigned, and again after a
            ' load failure, because ClearAssemblyInternal also resets _DB.
            If _DB IsNot Nothing Then
                Return _DB
            Else
                Return duLieuLamViec_
            End If
        End Get
        Set(ByVal value As LrSystemCore.ConnectData)
            _DB = value
        End Set
    End Property
#End Region

#Region "Init"
    Public Sub New()
        InitAssemblyInternal()
    End Sub

    'Phải gọi 1 lần ở bất cứ đâu trước khi sử dụng lớp Dynamic Helper (Nên gọi 1 lần lúc chương trình khởi động)
    Public Shared Sub InitAssembly()
        If _defHelper IsNot Nothing Then
            Return
        End If

        ' _defHelper is assigned only after the constructor returns, so a failed load leaves
        ' it Nothing and the next call retries the load.
        _defHelper = New DynGoiBenhNhanHelper()
    End Sub

    Private Sub InitAssemblyInternal()
        If _assInfo IsNot Nothing Then
            Return
        End If

        Dim dllDir As String = Path.GetDirectoryName(Assembly.GetEntryAssembly().Location)
        Dim dllPath As String = Path.Combine(dllDir, _dllName)

        If Not File.Exists(dllPath) Then
            ClearAssemblyInternal()
            Throw New Exception("Không tìm thấy file " & _dllName & " tại thư mục " & dllDir & ", xin vui lòng kiểm tra lại.")
        End If

        Try
            'Kiểm tra assembly đã nạp hay chưa
            'Nếu chưa nạp thì nạp vào từ file dll (ko được sử dụng Assembly.LoadFile() vì sẽ bị lỗi nếu 1 file dll khác nạp cùng file này.
            '(Assembly này được nạp ngoài chương trình chính nên Visual Studio không biết), file giống hệt nhưng lại là thể hiện khác. 
            'Key để phân biệt là FullName chứ không phải assembly name)
            Dim assemblies() = AppDomain.CurrentDomain.GetAssemblies()   'Lấy về tất cả domain đã nạp
            ' Matches on the simple name only, so a copy already loaded by another module is
            ' reused whatever its version.
            _assInfo = assemblies.FirstOrDefault(Function(asm) asm.GetName().Name = _assName) 'Tìm assembly phía trên

            'Nếu chưa load thì nạp vào
            If _assInfo Is Nothing Then
                'Ko được dùng Assembly.LoadFile vì dlls này biên dịch cùng với dll chính, VB compiler sinh xung đột khi nạp! (Ko tìm thấy Type)
                Dim bytes() As Byte = File.ReadAllBytes(dllPath)
                If Not String.IsNullOrEmpty(dllPath) Then
                    _assInfo = Assembly.Load(bytes)
                End If
            End If
        Catch ex As Exception
            ClearAssemblyInternal()
            Throw New Exception("Lỗi khi nạp file " & _dllName & ": " & ex.ToString())
        End Try

        If _assInfo Is Nothing Then
            ClearAssemblyInternal()
            Throw New Exception("Lỗi khi nạp " & _dllName & ": _assInfo Nothing.")
        End If

        ' ignoreCase is on and throwOnError is off, so a missing type yields Nothing and is
        ' reported just below. The full name looked up is LrHelperCore.ModDorrolioHel.
        _typeModDorrolioHel = _assInfo.GetType((If(IsNullOrEmpty(_rootNameSpace), "", _rootNameSpace & ".")) & _typeName, False, True)
        If _typeModDorrolioHel Is Nothing Then
            Dim errorMsg = "Không tìm thấy Type " & _typeName & " thuộc thuộc Assembly " & _assInfo.GetName().Name
            ClearAssemblyInternal()
            Throw New Exception(errorMsg)
        End If


        Dim methods() As MethodInfo = _typeModDorrolioHel.GetMethods(BindingFlags.Public Or BindingFlags.Static Or BindingFlags.Instance)
        Dim mFinds = methods.Where(Function(m) m.Name = "GoiVaHienThiSoRieng")
        ' Only the first overload with exactly 5 parameters is kept. If there is none, loading
        ' still succeeds and the error is raised at call time.
        _mInfoGoiVaHienThiSoRieng = mFinds.Where(Function(m) m.GetParameters.Count = 5).FirstOrDefault()
    End Sub

    Private Sub ClearAssemblyInternal()
        ' Resets every non-const, non-ReadOnly private or protected field, all of them Shared,
        ' so no half-loaded state survives a failed load.
        Dim tyFields() As FieldInfo = Me.GetType().GetFields(BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.NonPublic)
        Dim infos() As FieldInfo = tyFields.Where(Function(info As FieldInfo) Not info.IsLiteral AndAlso Not info.IsInitOnly).ToArray()

        infos.ToList().ForEach(Sub(info) info.SetValue(Nothing, Nothing))
    End Sub
#End Region

#Region "Method List"
    Public Shared Sub GoiVaHienThiSoRieng(ByVal makcb As String)
        Dim isWait = CommonComponents.ModSystem.IsWaitCursor()
        ' Only restores the cursor if this call set it, so an outer wait cursor is left alone.
        If Not isWait Then SetCursor(System.Windows.Forms.Cursors.WaitCursor)
        Dim errMsg As String = ""
        Try
        InitAssembly()
        If _mInfoGoiVaHienThiSoRieng Is Nothing Then Throw New Exception("Không tìm thấy Method " & CommonComponents.ModSystem.GetCurrentMethodName() & " thuộc Type " & _typeModDorrolioHel.Name)
        ' Single quotes are doubled and a null code becomes an empty string before it is
        ' embedded in the filter.
        Dim tbView As DataTable = DB.LayBangTheoTen("dangky", errMsg, "makcb = '" & If(makcb, "").Replace("'", "''") & "'", False, True, "makcb, hoten, tuoi")

        If Not CommonComponents.ModSystem.IsNullOrEmpty(errMsg) Then
            ' The detailed load error is replaced by a generic message before it is shown.
            errMsg = "Lỗi khi nạp thông tin của bệnh nhân"
        ElseIf tbView.Rows.Count = 0 Then
            errMsg = "Bệnh nhân không tồn tại hoặc đã bị xóa."
        Else
            Dim drv = tbView.Rows(0)
            ' Invoked with no target, so the method must be Shared. Only the first matching
            ' row is used.
            _mInfoGoiVaHienThiSoRieng.Invoke(Nothing, {drv("hoten").ToString(), drv("tuoi").ToString(), 5, "", makcb})
        End If
        Finally
        If Not isWait Then SetCursor(System.Windows.Forms.Cursors.Default)
        End Try
        If Not CommonComponents.ModSystem.IsNullOrEmpty(errMsg) Then System.Windows.Forms.MessageBox.Show(errMsg, "", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub
#End Region


End Class

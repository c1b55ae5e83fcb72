' Two classes give static access to helper methods in DLLs that sit beside the entry executable
' and are loaded at runtime by reflection. The first call to any wrapper runs InitAssembly, which
' creates one instance whose constructor finds or loads the assembly, resolves the type and caches
' each wrapped method's MethodInfo in shared fields; later calls reuse that cache. If loading
' fails, all cached shared state is cleared and an exception is thrown, so the next call tries the
' whole load again. Each wrapper invokes its cached method with no target object and copies ByRef
' results back out of the argument array.
Imports System.IO
Imports System.Reflection
Imports CommonComponents.ModSystem
Imports CommonInput

''' <summary>
''' Forwards calls to VelvaZaHelper in VelvaZa.dll, loaded by reflection on first use. The
''' module builds without a compile-time reference to that DLL, so every signature here must
''' match the DLL's public methods by hand.
''' </summary>
Public Class DynVelvaZaHelper
#Region "Tỉnh hình tìm types trong Assembly để chuẩn bị tạo đối tượng. Đối với 3 class helper còn lại, do phụ thuộc nhiều, phải lấy riêng ra từng class, chứ ko có khả năng tham chiếu đến class cha chung"
    ''' <summary>
    ''' The DLL file name is looked for in the entry assembly's directory, the simple assembly name
    ''' is matched against assemblies already loaded, and the namespace and type name are joined
    ''' into the full type name.
    ''' </summary>
    Private Const _dllName As String = "VelvaZa.dll"
    Private Const _assName As String = "VelvaZa"
    Private Const _assNamespace As String = "VelvaZa"
    Private Const _typeName As String = "VelvaZaHelper"
    ''' <summary>
    ''' Non-Nothing only after a constructor has finished a successful load, so it acts as the
    ''' "already initialized" flag for InitAssembly.
    ''' </summary>
    Private Shared _defHelper As DynVelvaZaHelper = Nothing
    Private Shared _assInfo As Assembly = Nothing
    Private Shared _typeInputHelper As Type = Nothing
    'Khai báo method
    Private Shared _mInfoInitVelvaZa As MethodInfo = Nothing
    ''' <summary>
    ''' The 2p and 10p suffixes give the parameter count used to tell overloads apart; a field stays
    ''' Nothing when the DLL has no method with that name and count.
    ''' </summary>
    Private Shared _mInfoShowInputDesigner2p As MethodInfo = Nothing
    Private Shared _mInfoShowInputDesigner10p As MethodInfo = Nothing
    Private Shared _mInfoShowInputManager2p As MethodInfo = Nothing
    Private Shared _mInfoShowInputManager10p As MethodInfo = Nothing
    Private Shared _mInfoCheckCoTlFormInput As MethodInfo = Nothing
    ''' <summary>
    ''' Forces the load first, so the returned type is resolved unless the load throws.
    ''' </summary>
    Public Shared ReadOnly Property TypePrintHelper As Type
        Get
            InitAssembly()
            Return _typeInputHelper
        End Get
    End Property
    ''' <summary>
    ''' The assignment only happens after the constructor returns, so a constructor that throws
    ''' leaves _defHelper Nothing and the next call retries.
    ''' </summary>
    Public Shared Sub InitAssembly()
        If _defHelper IsNot Nothing Then Return
        _defHelper = New DynVelvaZaHelper
    End Sub
    Public Shared Sub InitVelvaZa()
        InitAssembly()
        ' The type is known to be resolved here, because InitAssembly would have thrown otherwise;
        ' only the single method is missing.
        If _mInfoInitVelvaZa Is Nothing Then Throw New Exception("Không tìm thấy Method " & GetCurrentMethodName() & " thuộc Type " & _typeInputHelper.Name)
        Dim params() As Object = New Object() {}
        _mInfoInitVelvaZa.Invoke(Nothing, params)
    End Sub
    Public Shared Function ShowInputDesigner(ByVal info As ShowInputDesignerInfo, ByVal owner As IWin32Window) As DialogResult
        InitAssembly()
        If _mInfoShowInputDesigner2p Is Nothing Then Throw New Exception("Không tìm thấy Method " & GetCurrentMethodName() & " thuộc Type " & _typeInputHelper.Name)
        Dim params() As Object = New Object() {info, owner}
        ' The Object returned by Invoke is converted implicitly to DialogResult on return.
        Return _mInfoShowInputDesigner2p.Invoke(Nothing, params)
    End Function
    Public Shared Function ShowInputDesigner _
    (ByVal keyInput As String, ByVal idForm As Integer, ByVal idMauIn As Integer, ByVal idLoaiMauIn As Integer, ByVal params As Dictionary(Of String, Object), ByVal images As Dictionary(Of String, Image), _
    ByVal smartObjectNames As Dictionary(Of String, String), ByVal keyData As String, ByVal subKeyData As String, ByVal owner As IWin32Window) As DialogResult
        InitAssembly()
        If _mInfoShowInputDesigner10p Is Nothing Then Throw New Exception("Không tìm thấy Method " & GetCurrentMethodName() & " thuộc Type " & _typeInputHelper.Name)
        ' Arguments are passed by position, so this order must match the DLL method's parameter
        ' order exactly.
        Dim Args() As Object = New Object() {keyInput, idForm, idMauIn, idLoaiMauIn, params, images, smartObjectNames, keyData, subKeyData, owner}
        Return _mInfoShowInputDesigner10p.Invoke(Nothing, Args)
    End Function
    Public Shared Function ShowInputManager(ByVal info As ShowInputManagerInfo, ByVal owner As IWin32Window) As DialogResult
        InitAssembly()
        If _mInfoShowInputManager2p Is Nothing Then Throw New Exception("Không tìm thấy Method " & GetCurrentMethodName() & " thuộc Type " & _typeInputHelper.Name)
        Dim params() As Object = New Object() {info, owner}
        Return _mInfoShowInputManager2p.Invoke(Nothing, params)
    End Function
    Public Shared Function ShowInputManager _
    (ByVal keyInput As String, ByVal idForm As Integer, ByVal idMauIn As Integer, ByVal idLoaiMauIn As Integer, ByVal params As Dictionary(Of String, Object), ByVal images As Dictionary(Of String, Image), _
     ByVal smartObjectNames As Dictionary(Of String, String), ByVal keyData As String, ByVal subKeyData As String, ByVal owner As IWin32Window) As DialogResult
        InitAssembly()
        If _mInfoShowInputManager10p Is Nothing Then Throw New Exception("Không tìm thấy Method " & GetCurrentMethodName() & " thuộc Type " & _typeInputHelper.Name)
        Dim Args() As Object = New Object() {keyInput, idForm, idMauIn, idLoaiMauIn, params, images, smartObjectNames, keyData, subKeyData, owner}
        Return _mInfoShowInputManager10p.Invoke(Nothing, Args)
    End Function
    Public Shared Function CheckCoTlFormInput(ByVal idMauIn As Integer, ByVal idLoaiMauIn As Integer, ByRef msg As String) As Boolean
        InitAssembly()
        If _mInfoCheckCoTlFormInput Is Nothing Then Throw New Exception("Không tìm thấy Method " & GetCurrentMethodName() & " thuộc Type " & _typeInputHelper.Name)
        ' Reflection writes a ByRef parameter's output back into the argument array, so msg is
        ' read from slot 2 after the call rather than from the local variable.
        Dim args() As Object = New Object() {idMauIn, idLoaiMauIn, msg}
        Dim ret As DialogResult = _mInfoCheckCoTlFormInput.Invoke(Nothing, args)
        msg = args(2)
        Return ret
    End Function
    '------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub InitAssemblyInternal()
        If _assInfo IsNot Nothing Then Return
        ' Uses the directory of the entry executable, not the current directory or this module's
        ' location.
        Dim dir As String = Path.GetDirectoryName(Assembly.GetEntryAssembly.Location)
        Dim filePath As String = Path.Combine(dir, _dllName)
        ' Checked before any loading so the error can name the directory that was searched.
        If Not File.Exists(filePath) Then
            ClearAssemblyInternal()
            Throw New Exception("Không tìm thấy file VelvaZa.dll tại thư mục " & dir & ", xin vui lòng kiểm tra lại.")
        End If
        Try
            'Xử lý loading
            Dim asmlist As Assembly() = AppDomain.CurrentDomain.GetAssemblies()
            ' Reuses an assembly with the same simple name if one is already in the AppDomain, so
            ' the wrappers see the same types as other code instead of a second copy.
            _assInfo = asmlist.FirstOrDefault(Function(asm) asm.GetName.Name = _assName)
            If _assInfo Is Nothing Then
                ' Reads the file into memory and loads the assembly from the bytes.
                Dim bytes() As Byte = File.ReadAllBytes(filePath)
                If Not String.IsNullOrEmpty(filePath) Then _assInfo = Assembly.Load(bytes)
            End If
        Catch ex As Exception
            ' Any loading error is rethrown with the full text of the original exception after the
            ' shared state is reset.
            ClearAssemblyInternal()
            Throw New Exception("Lỗi khi nạp file VelvaZa.dll: " & ex.ToString)
        End Try
        If _assInfo Is Nothing Then
            ClearAssemblyInternal()
            Throw New Exception("Lỗi khi nạp VelvaZa.dll: _assInfo Nothing.")
        End If
        ' For this class the full name is "VelvaZa.VelvaZaHelper". Passing False means a
        ' missing type yields Nothing, not an exception. Passing True makes the name match
        ' case-insensitive.
        _typeInputHelper = _assInfo.GetType(If(IsNullOrEmpty(_assNamespace), "", _assNamespace & ".") & _typeName, False, True)
        If _typeInputHelper Is Nothing Then
            ' The name is captured before clearing, because ClearAssemblyInternal sets _assInfo to
            ' Nothing.
            Dim loadedAssName As String = _assInfo.GetName.Name
            ClearAssemblyInternal()
            Throw New Exception("Không tìm thấy Type VelvaZaHelper thuộc thuộc Assembly " & loadedAssName)
        End If
        ' Missing methods do not fail the load; the matching wrapper throws only when it is
        ' called.
        Dim ms() As MethodInfo = _typeInputHelper.GetMethods(BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static)
        _mInfoInitVelvaZa = ms.Where(Function(m) m.Name = "InitVelvaZa").FirstOrDefault
        ' Overloads with the same name are told apart only by parameter count; if several match,
        ' FirstOrDefault takes the first one GetMethods returns.
        _mInfoShowInputDesigner2p = ms.Where(Function(m) m.Name = "ShowInputDesigner").Where(Function(m) m.GetParameters.Count = 2).FirstOrDefault
        _mInfoShowInputDesigner10p = ms.Where(Function(m) m.Name = "ShowInputDesigner").Where(Function(m) m.GetParameters.Count = 10).FirstOrDefault
        _mInfoShowInputManager2p = ms.Where(Function(m) m.Name = "ShowInputManager").Where(Function(m) m.GetParameters.Count = 2).FirstOrDefault
        _mInfoShowInputManager10p = ms.Where(Function(m) m.Name = "ShowInputManager").Where(Function(m) m.GetParameters.Count = 10).FirstOrDefault
        _mInfoCheckCoTlFormInput = ms.Where(Function(m) m.Name = "CheckCoTlFormInput").Where(Function(m) m.GetParameters.Count = 3).FirstOrDefault
    End Sub
    ''' <summary>
    ''' Me.GetType selects this class's own fields. Const fields (literal) and ReadOnly fields are
    ''' skipped, and every other shared field, _defHelper included, is set to Nothing, so the next
    ''' InitAssembly starts from nothing.
    ''' </summary>
    Private Sub ClearAssemblyInternal()
        Dim sts() As FieldInfo = Me.[GetType].GetFields(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Static). _
                                     Where(Function(info As FieldInfo) (Not info.IsLiteral AndAlso Not info.IsInitOnly)).ToArray
        sts.ToList.ForEach(Sub(info As FieldInfo) info.SetValue(Nothing, Nothing))
    End Sub
    ''' <summary>
    ''' The constructor does the whole load, which is why InitAssembly only needs to create an
    ''' instance.
    ''' </summary>
    Public Sub New()
        InitAssemblyInternal()
    End Sub
#End Region
End Class
''' <summary>
''' Same load-and-cache pattern as DynVelvaZaHelper, here for LrKySo.dll and the modKySo type, plus
''' an overridable database connection used for an employee signing-type lookup.
''' </summary>
Public Class DynKySoHelper
#Region "Tỉnh hình tìm types trong Assembly để chuẩn bị tạo đối tượng. Đối với 3 class helper còn lại, do phụ thuộc nhiều, phải lấy riêng ra từng class, chứ ko có khả năng tham chiếu đến class cha chung"
    Private Const _dllName As String = "LrKySo.dll"
    Private Const _assName As String = "LrKySo"
    Private Const _assNamespace As String = ""
    Private Const _typeName As String = "modKySo"
    Private Shared _defHelper As DynKySoHelper = Nothing
    Private Shared _assInfo As Assembly = Nothing
    Private Shared _typeModKySo As Type = Nothing
    'Khai báo method
    Private Shared _mInfoThucHienKy As MethodInfo = Nothing
    Private Shared _mInfoThucHienHuyKy As MethodInfo = Nothing
    Public Shared ReadOnly Property TypePrintHelper As Type
        Get
            InitAssembly()
            Return _typeModKySo
        End Get
    End Property
    ''' <summary>
    ''' Holds an override for the connection; the DB property falls back to
    ''' LrSystemCore.ModConnectData.duLieuLamViec_ while this is Nothing.
    ''' </summary>
    Protected Shared _DB As LrSystemCore.ConnectData = Nothing   'Access tới DB cơ sở cung cấp dữ liệu để in
    Public Shared Property DB As LrSystemCore.ConnectData
        Get
            ' Setting DB to Nothing restores the fallback connection.
            Return If(_DB Is Nothing, LrSystemCore.ModConnectData.duLieuLamViec_, _DB)
        End Get
        Set(ByVal value As LrSystemCore.ConnectData)
            _DB = value
        End Set
    End Property
    Public Shared Sub InitAssembly()
        If _defHelper IsNot Nothing Then Return
        _defHelper = New DynKySoHelper
    End Sub
    ''' <summary>
    ''' Does not load the DLL; it only queries the database.
    ''' </summary>
    Public Shared Function CheckNVKyDienTu(ByVal manv As Integer, ByRef msg As String) As Boolean
        ' The filter is built from the integer, for example manv 15 gives "manv = 15", and only
        ' the loaiky column is requested.
        Dim dt As DataTable = DB.LayBangTheoTen("dmnhanvien", msg, "manv = " & manv, False, True, "loaiky", "")
        ' Return Nothing from a Boolean function yields False, so on a load error or a missing
        ' employee the caller gets False and must check msg to tell these apart from a real False.
        If Not LrSystemCore.ModGiapSys.IsNullOrEmpty(msg) Then msg = "Lỗi khi nạp thiết lập kiểu kí của nhân viên: " & msg : Return Nothing
        If dt.Rows.Count = 0 Then msg = "Không tồn tại nhân viên có manv = " & manv : Return Nothing
        ' The first row's loaiky value is passed to IsDBNull with 0 as the second argument, and
        ' the result is compared with 0.
        Return LrSystemCore.ModGiapSys.IsDBNull(dt.Rows(0).Item("loaiky"), 0) = 0
    End Function
    Public Shared Function ThucHienKy(ByVal param As LrSystemCore.BVSTSignParameter, ByRef signData As LrSystemCore.BVSTSignatureData, ByRef msg As String) As Boolean
        InitAssembly()
        If _mInfoThucHienKy Is Nothing Then Throw New Exception("Không tìm thấy Method " & LrSystemCore.ModGiapSys.GetCurrentMethodName() & " thuộc Type " & _typeModKySo.Name)
        ' signData and msg are ByRef, so both are copied back from the array after Invoke.
        Dim params() As Object = New Object() {param, signData, msg}
        Dim ret As Boolean = _mInfoThucHienKy.Invoke(Nothing, params)
        signData = params(1)
        msg = params(2)
        Return ret
    End Function
    Public Shared Function ThucHienHuyKy(ByVal param As LrSystemCore.BVSTUnsignParameter, ByRef msg As String) As Boolean
        InitAssembly()
        If _mInfoThucHienHuyKy Is Nothing Then Throw New Exception("Không tìm thấy Method " & LrSystemCore.ModGiapSys.GetCurrentMethodName() & " thuộc Type " & _typeModKySo.Name)
        Dim params() As Object = New Object() {param, msg}
        ' The Object result is converted implicitly, first to String and then to the Boolean
        ' return type.
        Dim ret As String = _mInfoThucHienHuyKy.Invoke(Nothing, params)
        msg = params(1)
        Return ret
    End Function
    '------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub InitAssemblyInternal()
        ' Same loading steps as in DynVelvaZaHelper, with the file and type for signing.
        If _assInfo IsNot Nothing Then Return
        Dim dir As String = Path.GetDirectoryName(Assembly.GetEntryAssembly.Location)
        Dim filePath As String = Path.Combine(dir, _dllName)
        If Not File.Exists(filePath) Then
            ClearAssemblyInternal()
            Throw New Exception("Không tìm thấy file LrKySo.dll tại thư mục " & dir & ", xin vui lòng kiểm tra lại.")
        End If
        Try
            'Xử lý loading
            Dim asmlist As Assembly() = AppDomain.CurrentDomain.GetAssemblies()
            _assInfo = asmlist.FirstOrDefault(Function(asm) asm.GetName.Name = _assName)
            If _assInfo Is Nothing Then
                Dim bytes() As Byte = File.ReadAllBytes(filePath)
                If Not String.IsNullOrEmpty(filePath) Then _assInfo = Assembly.Load(bytes)
            End If
        Catch ex As Exception
            ClearAssemblyInternal()
            Throw New Exception("Lỗi khi nạp file LrKySo.dll: " & ex.ToString)
        End Try
        If _assInfo Is Nothing Then
            ClearAssemblyInternal()
            Throw New Exception("Lỗi khi nạp LrKySo.dll: _assInfo Nothing.")
        End If
        ' When the namespace constant is empty, the lookup uses the bare type name, matched
        ' without regard to case.
        _typeModKySo = _assInfo.GetType(If(LrSystemCore.ModGiapSys.IsNullOrEmpty(_assNamespace), "", _assNamespace & ".") & _typeName, False, True)
        If _typeModKySo Is Nothing Then
            Dim loadedAssName As String = _assInfo.GetName.Name
            ClearAssemblyInternal()
            Throw New Exception("Không tìm thấy Type modKySo thuộc thuộc Assembly " & loadedAssName)
        End If
        Dim ms() As MethodInfo = _typeModKySo.GetMethods(BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static)
        ' Matched by name only, so if there are overloads the first one found is used.
        _mInfoThucHienKy = ms.Where(Function(m) m.Name = "ThucHienKy").FirstOrDefault
        _mInfoThucHienHuyKy = ms.Where(Function(m) m.Name = "ThucHienHuyKy").FirstOrDefault
    End Sub
    Private Sub ClearAssemblyInternal()
        ' The extra name test keeps _DB, so a connection set through DB survives a failed load and
        ' the reset that follows it.
        Dim sts() As FieldInfo = Me.[GetType].GetFields(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Static). _
                                     Where(Function(info As FieldInfo) (Not info.IsLiteral AndAlso Not info.IsInitOnly AndAlso info.Name <> "_DB")).ToArray
        sts.ToList.ForEach(Sub(info As FieldInfo) info.SetValue(Nothing, Nothing))
    End Sub
    ''' <summary>
    ''' Construction performs the load; InitAssembly calls it at most once per successful load.
    ''' </summary>
    Public Sub New()
        InitAssemblyInternal()
    End Sub
#End Region
End Class

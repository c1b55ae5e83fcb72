' Loads LrKyVanTay.dll from the entry executable's folder on first use and forwards DaKyVanTay,
' KyVanTay and HuyKyVanTay to the same-named methods of type VanTayHelper through reflection. Each
' public wrapper calls InitAssembly first. Its single constructor run resolves the assembly and
' type and caches the MethodInfo objects in Shared fields, and the wrappers then invoke those
' objects. On any load failure the cached fields are reset and an exception is thrown. The DB
' property is independent of loading and keeps its own Shared value.
Imports LrSystemCore
Imports System.Reflection

Public Class DynKyVanTayHelper

#Region " Params cho Dllname "
    Private Const _dllName As String = "LrKyVanTay.dll"
    Private Const _assName As String = "LrKyVanTay"
    Private Const _assNamespace As String = ""
    Private Const _typeName As String = "VanTayHelper"
    
#End Region

#Region " Khai báo các Types "
    ''' <summary>
    ''' Assigned only after the constructor returns, so a constructor that throws leaves it Nothing
    ''' and InitAssembly retries the whole load on the next call.
    ''' </summary>
    Private Shared _defHelper As DynKyVanTayHelper = Nothing
    Private Shared _assInfo As System.Reflection.Assembly = Nothing
    Private Shared _typeVanTayHelper As Type = Nothing

#End Region

#Region " Kiểm tra tồn tại method(qua tên) "
    ''' <summary>
    ''' Filled by InitAssemblyInternal, and Nothing when the loaded type has no public method of
    ''' that name, in which case the matching wrapper throws.
    ''' </summary>
    Private Shared _mInfoDaKyVanTay As System.Reflection.MethodInfo = Nothing
    Private Shared _mInfoKyVanTay As System.Reflection.MethodInfo = Nothing
    Private Shared _mInfoHuyKyVanTay As System.Reflection.MethodInfo = Nothing
#End Region

#Region " Khai báo medthod "

    ''' <summary>
    ''' This field is non-public and Shared; a failed load leaves it as assigned.
    ''' </summary>
    Protected Shared _DB As ConnectData = Nothing


    ''' <summary>
    ''' Reading this forces the load first, so a missing DLL or type surfaces as the load exception
    ''' instead of a Nothing result.
    ''' </summary>
    Public Shared ReadOnly Property TypePrintHelper() As Type
        Get
            InitAssembly()
            Return _typeVanTayHelper
        End Get
    End Property


    ' Khai báo DB dùng làm tham số truyền vào bên ngoài
    Public Shared Property DB() As ConnectData
        Get
            ' A value assigned through the setter takes priority, and until one is set the getter
            ' falls back to duLieuLamViec_.
            If _DB IsNot Nothing Then Return _DB
            Return duLieuLamViec_
        End Get
        Set(ByVal value As ConnectData)
            _DB = value
        End Set
    End Property

    ''' <summary>
    ''' After one successful construction every later call returns here, so the DLL is resolved at
    ''' most once per process while loading keeps succeeding.
    ''' </summary>
    Public Shared Sub InitAssembly()
        If _defHelper IsNot Nothing Then Return
        _defHelper = New DynKyVanTayHelper()
    End Sub

    Public Shared Function DaKyVanTay(ByVal maKCB As String, ByVal maPhieu As String, ByVal keyPhieu As String) As Boolean

        InitAssembly()

        ' The message combines the calling wrapper's name from GetCurrentMethodName with the
        ' loaded type's name.
        If _mInfoDaKyVanTay Is Nothing Then Throw New Exception("Không tìm thấy Method " & GetCurrentMethodName() & " thuộc Type " & _typeVanTayHelper.Name)

        Dim args() As Object = {maKCB, maPhieu, keyPhieu}
        ' The target is Nothing, so the resolved method is called as Shared, and its Object result
        ' is converted to Boolean on return; the other two wrappers follow the same pattern.
        Return _mInfoDaKyVanTay.Invoke(Nothing, args)
    End Function

    Public Shared Function KyVanTay(ByVal makcb As String, ByVal maPhieu As String, ByVal keyPhieu As String) As Boolean

        InitAssembly()

        If _mInfoKyVanTay Is Nothing Then Throw New Exception("Không tìm thấy Method " & GetCurrentMethodName() & " thuộc Type " & _typeVanTayHelper.Name)

        Dim args() As Object = {makcb, maPhieu, keyPhieu}
        Return _mInfoKyVanTay.Invoke(Nothing, args)
    End Function

    Public Shared Function HuyKyVanTay(ByVal makcb As String, ByVal maPhieu As String, ByVal keyPhieu As String) As Boolean

        InitAssembly()

        If _mInfoHuyKyVanTay Is Nothing Then Throw New Exception("Không tìm thấy Method " & GetCurrentMethodName() & " thuộc Type " & _typeVanTayHelper.Name)

        Dim args() As Object = {makcb, maPhieu, keyPhieu}
        Return _mInfoHuyKyVanTay.Invoke(Nothing, args)
    End Function

    Private Sub InitAssemblyInternal()

        If _assInfo IsNot Nothing Then Return

        ' The DLL is looked for beside the entry executable, not in the current working directory.
        Dim pathDir As String = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly().Location)
        Dim dllFullName As String = IO.Path.Combine(pathDir, _dllName)
        ' Existence is checked before the AppDomain lookup, so the file must be on disk even if an
        ' assembly named LrKyVanTay is already loaded.
        If Not IO.File.Exists(dllFullName) Then
            ClearAssemblyInternal()
            Throw New Exception("Không tìm thấy file " & _dllName & " tại thư mục " & pathDir & ", xin vui lòng kiểm tra lại.")
        End If

        Try
            Dim allAss As System.Reflection.Assembly() = System.AppDomain.CurrentDomain.GetAssemblies()
            ' Reuses any assembly already in the AppDomain whose simple name matches, so a second
            ' copy is not loaded.
            _assInfo = allAss.FirstOrDefault(Function(asm As System.Reflection.Assembly) asm.GetName().Name = _assName)
            If _assInfo Is Nothing Then
                ' The file is read into memory and loaded from that byte array, so the loaded
                ' assembly is not tied to the file path.
                Dim data = IO.File.ReadAllBytes(dllFullName)
                If Not String.IsNullOrEmpty(dllFullName) Then
                    _assInfo = System.Reflection.Assembly.Load(data)
                End If
            End If
        Catch ex As Exception
            ' Any read or load error clears the cached state and is rethrown with the inner
            ' exception's full text.
            ClearAssemblyInternal()
            Throw New Exception("Lỗi khi nạp file " & _dllName & ": " & ex.ToString)
        End Try

        If _assInfo Is Nothing Then
            ClearAssemblyInternal()
            Throw New Exception("Lỗi khi nạp " & _dllName & ": _assInfo Nothing.")
        End If

        ' With the empty namespace the name looked up is plain "VanTayHelper"; the False argument
        ' returns Nothing instead of throwing, and True makes the match case-insensitive.
        _typeVanTayHelper = _assInfo.GetType(If(IsNullOrEmpty(_assNamespace), "", _assNamespace & ".") & _typeName, False, True)
        If _typeVanTayHelper Is Nothing Then
            ' The name is captured before the clear because ClearAssemblyInternal sets _assInfo
            ' back to Nothing.
            Dim loadedAssName As String = _assInfo.GetName().Name
            ClearAssemblyInternal()
            Throw New Exception("Không tìm thấy Type " & _typeName & " thuộc thuộc Assembly " & loadedAssName)
        End If

        ' Instance methods are listed too, but the wrappers pass a Nothing target, so only a
        ' Shared match can actually be invoked. Among overloads, FirstOrDefault keeps whichever
        ' one GetMethods returns first.
        Dim lstMeth = _typeVanTayHelper.GetMethods(BindingFlags.Public Or BindingFlags.Static Or BindingFlags.Instance)
        _mInfoDaKyVanTay = lstMeth.Where(Function(m) m.Name = "DaKyVanTay").FirstOrDefault
        _mInfoKyVanTay = lstMeth.Where(Function(m) m.Name = "KyVanTay").FirstOrDefault
        _mInfoHuyKyVanTay = lstMeth.Where(Function(m) m.Name = "HuyKyVanTay").FirstOrDefault
    End Sub

    Private Sub ClearAssemblyInternal()
        ' Resets every Shared non-constant field except _DB. Nothing is the target, so each
        ' matched field must be Shared.
        Dim lstFields = Me.GetType().GetFields(Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Where(Function(info As FieldInfo) info.IsLiteral = False AndAlso info.IsInitOnly = False AndAlso info.Name <> "_DB").ToArray()
        lstFields.ToList().ForEach(Sub(info) info.SetValue(Nothing, Nothing))
    End Sub

#End Region

    ''' <summary>
    ''' Construction is what triggers loading, and InitAssembly is the shown caller that stores the
    ''' instance.
    ''' </summary>
    Public Sub New()
        Me.InitAssemblyInternal()
    End Sub
End Class

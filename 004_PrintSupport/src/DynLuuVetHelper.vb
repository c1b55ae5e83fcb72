' Every public wrapper runs InitAssembly first. The one-time constructor resolves
' LrHelperCore.ModQuavoVia and caches both MethodInfo objects, and the wrapper invokes the cached
' method with a Nothing target, then copies the ByRef id back to its caller. A failed load resets
' all cached fields and throws, leaving _defHelper Nothing so the next call tries again. Because
' the assembly lookup goes by simple name across the AppDomain, this class and DynModLinhHel end
' up sharing one loaded LrHelpers assembly, while each keeps its own cached fields.
Imports LrSystemCore
Imports System.Reflection

''' <summary>
''' Forwards user-activity audit calls to LrHelperCore.ModQuavoVia in LrHelpers.dll. The library is
''' loaded once, on first use, through reflection.
''' </summary>
Public Class DynLuuVetHelper

#Region " Params cho Dllname "
    Private Const _dllName As String = "LrHelpers.dll"
    Private Const _assName As String = "LrHelpers"
    Private Const _assNamespace As String = "LrHelperCore"
    Private Const _typeName As String = "ModQuavoVia"
#End Region

#Region " Khai báo các Types "
    Private Shared _defHelper As DynLuuVetHelper = Nothing
    Private Shared _assInfo As System.Reflection.Assembly = Nothing
    Private Shared _typeModQuavoVia As Type = Nothing
#End Region

#Region " Kiểm tra tồn tại method(qua tên) "
    Private Shared _mInfoLuuVetNguoiDungDb As System.Reflection.MethodInfo = Nothing
    Private Shared _mInfoLuuVetNguoiDung As System.Reflection.MethodInfo = Nothing

#End Region

#Region " Khai báo medthod "

    Public Shared ReadOnly Property TypePrintHelper() As Type
        Get
            InitAssembly()
            Return _typeModQuavoVia
        End Get
    End Property

    Public Shared Sub InitAssembly()
        If _defHelper IsNot Nothing Then Return
        _defHelper = New DynLuuVetHelper()
    End Sub

    ''' <summary>
    ''' Invoke binds by position, so the args array must follow the target method's parameter order
    ''' exactly.
    ''' </summary>
    Public Shared Function LuuVetNguoiDungDb(ByVal db As ConnectData, luuVet As DuLieuLV, Optional diengiai As String = "", _
                                           Optional tenMenu As String = " ", Optional ByRef idLuuVet As Long = 0, _
                                        Optional ByVal thucHien As String = "") As Boolean

        InitAssembly()

        If _mInfoLuuVetNguoiDungDb Is Nothing Then Throw New Exception("Không tìm thấy Method " & GetCurrentMethodName() & " thuộc Type " & _typeModQuavoVia.Name)

        Dim vR As Boolean
        Dim args() As Object = {db, luuVet, diengiai, tenMenu, idLuuVet, thucHien}
        ' Reflection writes ByRef results back into the args array, which is why idLuuVet is read
        ' from the array afterwards rather than from the local parameter.
        vR = _mInfoLuuVetNguoiDungDb.Invoke(Nothing, args)
        ' Index 4 is idLuuVet in {db, luuVet, diengiai, tenMenu, idLuuVet, thucHien}. For example,
        ' if the target sets its id parameter to 57, args(4) holds 57 and the caller's variable
        ' receives 57.
        idLuuVet = args(4)
        Return vR
    End Function
    ''' <summary>
    ''' Same flow without db, so every position shifts left by one and the returned id sits at
    ''' args(3).
    ''' </summary>
    Public Shared Function LuuVetNguoiDung(luuVet As DuLieuLV, Optional diengiai As String = "", _
                                           Optional tenMenu As String = " ", Optional ByRef idLuuVet As Long = 0, _
                                        Optional ByVal thucHien As String = "") As Boolean

        InitAssembly()

        If _mInfoLuuVetNguoiDung Is Nothing Then Throw New Exception("Không tìm thấy Method " & GetCurrentMethodName() & " thuộc Type " & _typeModQuavoVia.Name)

        Dim vR As Boolean
        Dim args() As Object = {luuVet, diengiai, tenMenu, idLuuVet, thucHien}
        vR = _mInfoLuuVetNguoiDung.Invoke(Nothing, args)
        idLuuVet = args(3)
        Return vR
    End Function

    Private Sub InitAssemblyInternal()

        If _assInfo IsNot Nothing Then Return

        ' The DLL path is built from the entry executable's directory, so running under a
        ' different host changes where the file is expected.
        Dim pathDir As String = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly().Location)
        Dim dllFullName As String = IO.Path.Combine(pathDir, _dllName)
        If Not IO.File.Exists(dllFullName) Then
            ClearAssemblyInternal()
            Throw New Exception("Không tìm thấy file " & _dllName & " tại thư mục " & pathDir & ", xin vui lòng kiểm tra lại.")
        End If

        Try
            Dim allAss As System.Reflection.Assembly() = System.AppDomain.CurrentDomain.GetAssemblies()
            ' If DynModLinhHel has already loaded LrHelpers, this finds that instance and skips
            ' reading the file.
            _assInfo = allAss.FirstOrDefault(Function(asm As System.Reflection.Assembly) asm.GetName().Name = _assName)
            If _assInfo Is Nothing Then
                Dim data = IO.File.ReadAllBytes(dllFullName)
                If Not String.IsNullOrEmpty(dllFullName) Then
                    _assInfo = System.Reflection.Assembly.Load(data)
                End If
            End If
        Catch ex As Exception
            ClearAssemblyInternal()
            Throw New Exception("Lỗi khi nạp file " & _dllName & ": " & ex.ToString)
        End Try

        ' Reached without an exception only when no assembly was assigned, which still counts as a
        ' failed load.
        If _assInfo Is Nothing Then
            ClearAssemblyInternal()
            Throw New Exception("Lỗi khi nạp " & _dllName & ": _assInfo Nothing.")
        End If

        ' Builds "LrHelperCore.ModQuavoVia", matched case-insensitively, with Nothing returned on
        ' no match instead of an exception.
        _typeModQuavoVia = _assInfo.GetType(If(IsNullOrEmpty(_assNamespace), "", _assNamespace & ".") & _typeName, False, True)
        If _typeModQuavoVia Is Nothing Then
            Dim loadedAssName As String = _assInfo.GetName().Name
            ClearAssemblyInternal()
            Throw New Exception("Không tìm thấy Type " & _typeName & " thuộc thuộc Assembly " & loadedAssName)
        End If

        Dim lstMeth = _typeModQuavoVia.GetMethods(BindingFlags.Public Or BindingFlags.Static Or BindingFlags.Instance)
        ' Names are compared exactly, and with no parameter filter, overloads resolve to whichever
        ' one GetMethods lists first.
        _mInfoLuuVetNguoiDungDb = lstMeth.Where(Function(m) m.Name = "LuuVetNguoiDungDb").FirstOrDefault
        _mInfoLuuVetNguoiDung = lstMeth.Where(Function(m) m.Name = "LuuVetNguoiDung").FirstOrDefault
    End Sub


    ''' <summary>
    ''' No field is excluded here, so _defHelper, _assInfo, _typeModQuavoVia and both MethodInfo
    ''' fields are all reset. Passing Nothing as the target works because every matching field is
    ''' Shared.
    ''' </summary>
    Private Sub ClearAssemblyInternal()
        Dim lstFields = Me.GetType().GetFields(Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Where(Function(info As FieldInfo) info.IsLiteral = False AndAlso info.IsInitOnly = False).ToArray()
        lstFields.ToList().ForEach(Sub(info) info.SetValue(Nothing, Nothing))

    End Sub
#End Region

    Public Sub New()
        Me.InitAssemblyInternal()
    End Sub
End Class

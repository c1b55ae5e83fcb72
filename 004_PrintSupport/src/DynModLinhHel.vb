' Wraps the ChuyenKieuChu text conversion of LrHelperCore.ModLinhHel in LrHelpers.dll, which is
' loaded by reflection on first use. InitAssembly builds a single instance whose constructor loads
' or reuses the assembly, resolves the type and caches the two-parameter ChuyenKieuChu MethodInfo.
' The wrapper then invokes that method as Shared. Load failures clear the cached fields and throw,
' so nothing stays half-initialised and the next call retries.
Imports LrSystemCore
Imports System.Reflection

Public Class DynModLinhHel

#Region " Params cho Dllname "
    Private Const _dllName As String = "LrHelpers.dll"
    Private Const _assName As String = "LrHelpers"
    Private Const _assNamespace As String = "LrHelperCore"
    Private Const _typeName As String = "ModLinhHel"
#End Region

#Region " Khai báo các Types "
    Private Shared _defHelper As DynModLinhHel = Nothing
    Private Shared _assInfo As System.Reflection.Assembly = Nothing
    Private Shared _typeModLinhHel As Type = Nothing
#End Region

#Region " Kiểm tra tồn tại method(qua tên) "
    Private Shared _mInfoChuyenKieuChu As System.Reflection.MethodInfo = Nothing
#End Region

#Region " Khai báo medthod "

    ''' <summary>
    ''' Triggers loading, then returns the resolved type or lets the load exception propagate.
    ''' </summary>
    Public Shared ReadOnly Property TypeModLinhHel() As Type
        Get
            InitAssembly()
            Return _typeModLinhHel
        End Get
    End Property

    Public Shared Sub InitAssembly()
        If _defHelper IsNot Nothing Then Return
        _defHelper = New DynModLinhHel()
    End Sub

    ''' <summary>
    ''' iKieu is boxed into args and must match the target's second parameter type for Invoke to
    ''' bind it.
    ''' </summary>
    Public Shared Function ChuyenKieuChu(sChuoi As String, iKieu As FontStyle) As String

        InitAssembly()

        If _mInfoChuyenKieuChu Is Nothing Then Throw New Exception("Không tìm thấy Method " & GetCurrentMethodName() & " thuộc Type " & _typeModLinhHel.Name)
        
        Dim args() As Object = {sChuoi, iKieu}

        Dim vR As String
        ' The Object result is converted to String, and a Nothing result comes back as Nothing.
        vR = _mInfoChuyenKieuChu.Invoke(Nothing, args)
        Return vR

    End Function

    Private Sub InitAssemblyInternal()

        If _assInfo IsNot Nothing Then Return

        Dim pathDir As String = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly().Location)
        Dim dllFullName As String = IO.Path.Combine(pathDir, _dllName)
        ' The file must exist beside the entry executable even when LrHelpers is already loaded in
        ' the AppDomain.
        If Not IO.File.Exists(dllFullName) Then
            ClearAssemblyInternal()
            Throw New Exception("Không tìm thấy file " & _dllName & " tại thư mục " & pathDir & ", xin vui lòng kiểm tra lại.")
        End If

        Try
            Dim allAss As System.Reflection.Assembly() = System.AppDomain.CurrentDomain.GetAssemblies()
            ' Matching is by simple name, so an LrHelpers assembly already loaded by
            ' DynLuuVetHelper is reused here.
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

        If _assInfo Is Nothing Then
            ClearAssemblyInternal()
            Throw New Exception("Lỗi khi nạp " & _dllName & ": _assInfo Nothing.")
        End If

        ' Resolves "LrHelperCore.ModLinhHel" case-insensitively, giving Nothing when there is no
        ' match.
        _typeModLinhHel = _assInfo.GetType(If(IsNullOrEmpty(_assNamespace), "", _assNamespace & ".") & _typeName, False, True)
        If _typeModLinhHel Is Nothing Then
            Dim loadedAssName As String = _assInfo.GetName().Name
            ClearAssemblyInternal()
            Throw New Exception("Không tìm thấy Type " & _typeName & " thuộc thuộc Assembly " & loadedAssName)
        End If

        Dim lstMeth = _typeModLinhHel.GetMethods(BindingFlags.Public Or BindingFlags.Static Or BindingFlags.Instance)
        ' The parameter-count filter selects the overload that fits the wrapper's two arguments
        ' and skips any ChuyenKieuChu with a different count.
        _mInfoChuyenKieuChu = lstMeth.Where(Function(m) m.Name = "ChuyenKieuChu" AndAlso m.GetParameters().Count = 2).FirstOrDefault
    End Sub

    ''' <summary>
    ''' Resets _defHelper, _assInfo, _typeModLinhHel and _mInfoChuyenKieuChu. Passing Nothing as the
    ''' target works because none of them is an instance field.
    ''' </summary>
    Private Sub ClearAssemblyInternal()
        Dim lstFields = Me.GetType().GetFields(Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Where(Function(info As FieldInfo) info.IsLiteral = False AndAlso info.IsInitOnly = False).ToArray()
        lstFields.ToList().ForEach(Sub(info) info.SetValue(Nothing, Nothing))
    End Sub

#End Region

    ''' <summary>
    ''' Loading happens inside the constructor, so a throw here also keeps InitAssembly from storing
    ''' the instance.
    ''' </summary>
    Public Sub New()
        Me.InitAssemblyInternal()
    End Sub
End Class

' Loads the ThanhToanKhongTienMat assembly by reflection on first use and forwards calls to static
' methods of its getQRDong type. Each public shared member calls InitAssembly, which creates the
' single shared instance. Its constructor finds the DLL beside the entry assembly, reuses an
' already loaded copy or loads the file's bytes, then stores the type and the two three-parameter
' methods in shared fields. A failed load clears those fields, so the next call retries from
' scratch.
Imports System.Drawing
Imports System.Diagnostics.CodeAnalysis
Imports CommonComponents
Imports System.Windows.Forms
Imports System.IO

Imports System.Reflection

Public Class DynQRPayHelper
    Private Const _dllName As String = "ThanhToanKhongTienMat.dll"
    Private Const _assName As String = "ThanhToanKhongTienMat"
    Private Const _typeName As String = "getQRDong"

    ''' <summary>
    ''' Set only after construction succeeds, so a failed load leaves it Nothing and InitAssembly
    ''' tries again on the next call.
    ''' </summary>
    Private Shared _defHelper As DynQRPayHelper = Nothing
    Public Shared ReadOnly Property TypePrintHelper As Type
        Get
            InitAssembly()
            Return _typeGetQRDong
        End Get
    End Property

    Public Shared Sub InitAssembly()
        If _defHelper IsNot Nothing Then Return
        _defHelper = New DynQRPayHelper()
    End Sub

    Private Shared _assInfo As Assembly = Nothing
    Private Shared _typeGetQRDong As Type = Nothing
    Private Shared _mInfogetQRNamA As MethodInfo = Nothing
    Public Shared Function GetQRNamA(sophieu As String, msg As String, manganhang As Integer) As Drawing.Image
        InitAssembly()
        ' The lookup during loading does not throw when the method is missing, so a missing method
        ' is reported only here, at call time.
        If _mInfogetQRNamA Is Nothing Then Throw New Exception("Không tìm thấy Method " & ModSystem.GetCurrentMethodName & " thuộc Type " & _typeGetQRDong.Name)
        ' The arguments are packed in the same order as the target's parameters and invoked
        ' statically with a Nothing target.
        Dim para = New Object() {sophieu, msg, manganhang}
        Dim Ret As Image = _mInfogetQRNamA.Invoke(Nothing, para)
        msg = CStr(para(1))
        Return Ret
    End Function

    ''' <summary>
    ''' Works like GetQRNamA but calls getQRDong_New; DirectCast throws if the result is not a
    ''' Dictionary(Of String, Object).
    ''' </summary>
    Public Shared Function GetQRNamA_New(sophieu As String, msg As String, manganhang As Integer) As Dictionary(Of String, Object)
        InitAssembly()
        If _mInfogetQRDong_New Is Nothing Then Throw New Exception("Không tìm thấy Method " & ModSystem.GetCurrentMethodName & " thuộc Type " & _typeGetQRDong.Name)
        Dim para = New Object() {sophieu, msg, manganhang}
        Return DirectCast(_mInfogetQRDong_New.Invoke(Nothing, para), Dictionary(Of String, Object))
    End Function

    Private Shared _mInfogetQRDong_New As MethodInfo = Nothing

#Region "Dynamic helper Internal method"
    Private Sub InitAssemblyInternal()
        If _assInfo IsNot Nothing Then Return
        '1. Tìm thư mục chạy chương trình
        Dim sWorkingDir = Path.GetDirectoryName(Assembly.GetEntryAssembly().Location)
        Dim sAssFile As String = Path.Combine(sWorkingDir, _dllName) ' <-- chú ý tên DLL
        If Not File.Exists(sAssFile) Then
            ClearAssemblyInternal()
            Throw New Exception("Không tìm thấy file " & _dllName & " tại thư mục " & sWorkingDir & ", xin vui lòng kiểm tra lại.")
        End If

        '2. Kiểm tra sự tồn tại và nạp
        Try
            ' An assembly already in the AppDomain with the same simple name is reused rather than
            ' loaded a second time.
            _assInfo = AppDomain.CurrentDomain.GetAssemblies().FirstOrDefault(Function(asm) asm.GetName().Name = _assName)

            If _assInfo Is Nothing Then
                Dim bytes() As Byte = File.ReadAllBytes(sAssFile)
                If Not String.IsNullOrEmpty(sAssFile) Then _assInfo = System.Reflection.Assembly.Load(bytes)
            End If
        Catch ex As Exception
            ClearAssemblyInternal()
            Throw New Exception("Lỗi khi nạp file " & _dllName & ": " & ex.ToString)
        End Try
        If _assInfo Is Nothing Then
            ClearAssemblyInternal()
            Throw New Exception("Lỗi khi nạp " & _dllName & ": _assInfo Nothing.")
        End If
        '3. Khai báo và kiểm tra sự tồn tại của type
        _typeGetQRDong = _assInfo.GetType(_typeName, False, True)
        If _typeGetQRDong Is Nothing Then
            Dim sErr = "Không tìm thấy Type " & _typeName & " thuộc thuộc Assembly " & _assInfo.GetName().Name
            ClearAssemblyInternal()
            Throw New Exception(sErr)
        End If
        '4. Tìm Method ở Level 1
        Dim listMethod = _typeGetQRDong.GetMethods(BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public)
        ' Only overloads with exactly three parameters match, which fits the three arguments
        ' passed by the public wrappers.
        _mInfogetQRNamA = listMethod.Where(Function(m) m.Name = "getQRNamA").Where(Function(m) m.GetParameters().Count = 3).FirstOrDefault()
        _mInfogetQRDong_New = listMethod.Where(Function(m) m.Name = "getQRDong_New").Where(Function(m) m.GetParameters().Count = 3).FirstOrDefault()
    End Sub

    ''' <summary>
    ''' Resets every private field that is neither constant nor ReadOnly, which here means the
    ''' shared cache fields, so a failed load leaves no partial state.
    ''' </summary>
    Private Sub ClearAssemblyInternal()
        Dim listField = Me.GetType().GetFields(BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.NonPublic) _
                        .Where(Function(info) (info.IsLiteral OrElse info.IsInitOnly) = False).ToArray()
        listField.ToList().ForEach(Sub(info) info.SetValue(Nothing, Nothing))
    End Sub


    Public Sub New()
        InitAssemblyInternal()
    End Sub
#End Region

End Class

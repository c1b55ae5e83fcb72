Imports System.Drawing
Imports System.Diagnostics.CodeAnalysis
Imports CommonComponents
Imports System.Windows.Forms
Imports System.IO
Imports System.Reflection

''' <summary>
''' Runtime binding to the QRKhongTienMat type in ThanhToanKhongTienMat.dll, which shows a transfer
''' QR code on screen.
''' </summary>
Public Class DynQRKhongTienMat
    Private Const _dllName As String = "ThanhToanKhongTienMat.dll"
    Private Const _assName As String = "ThanhToanKhongTienMat"
    Private Const _typeName As String = "QRKhongTienMat"

    Private Shared _defHelper As DynQRKhongTienMat = Nothing
    Public Shared ReadOnly Property TypePrintHelper As Type
        Get
            InitAssembly()
            Return _typeQRKhongTienMat
        End Get
    End Property

    Public Shared Sub InitAssembly()
        If _defHelper IsNot Nothing Then Return
        ' If construction throws, _defHelper stays Nothing and loading is retried on the next
        ' call.
        _defHelper = New DynQRKhongTienMat()
    End Sub

    Private Shared _assInfo As Assembly = Nothing
    Private Shared _typeQRKhongTienMat As Type = Nothing
    Private Shared _mInfoGenAndShowQR As MethodInfo = Nothing
    ''' <summary>
    ''' ham sử dụng để hiển thị mã QR khi bệnh nhân trả tiền mặt
    ''' mã QR cung cấp thông tin cho bệnh nhân có thể sử dụng ứng dụng ngân hàng để quét mã và chuyển khoản thay vì thanh toán tiền mặt
    ''' </summary>
    ''' <param name="sophieutc"></param>
    Public Shared Sub genAndShowQR(sophieutc As String)
        InitAssembly()
        If _mInfoGenAndShowQR Is Nothing Then Throw New Exception("Không tìm thấy Method " & ModSystem.GetCurrentMethodName & " thuộc Type " & _typeQRKhongTienMat.Name)
        Dim para = New Object() {sophieutc}
        ' The method must be static and take the voucher number as its only argument.
        _mInfoGenAndShowQR.Invoke(Nothing, para)
    End Sub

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
            ' DynQRPayHelper uses the same assembly name, so whichever class loads first supplies
            ' the assembly to the other.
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
        _typeQRKhongTienMat = _assInfo.GetType(_typeName, False, True)
        If _typeQRKhongTienMat Is Nothing Then
            Dim sErr = "Không tìm thấy Type " & _typeName & " thuộc thuộc Assembly " & _assInfo.GetName().Name
            ClearAssemblyInternal()
            Throw New Exception(sErr)
        End If
        '4. Tìm Method
        Dim listMethod = _typeQRKhongTienMat.GetMethods(BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public)
        ' Matched by name only, so if overloads exist the first one returned is used whatever its
        ' parameters.
        _mInfoGenAndShowQR = listMethod.Where(Function(m) m.Name = "genAndShowQR").FirstOrDefault()
    End Sub

    Private Sub ClearAssemblyInternal()
        ' Resets every non-constant, non-ReadOnly field to Nothing, including _assInfo, so the
        ' next call reloads from scratch.
        Dim listField = Me.GetType().GetFields(BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.NonPublic) _
                        .Where(Function(info) (info.IsLiteral OrElse info.IsInitOnly) = False).ToArray()
        listField.ToList().ForEach(Sub(info) info.SetValue(Nothing, Nothing))
    End Sub


    Public Sub New()
        InitAssemblyInternal()
    End Sub
#End Region

End Class

Namespace LrSystemCore
    ''' <summary>
    ''' ModGiapSys: the names the Giap screens call. Shared members (not a module) so that files importing the
    ''' namespace reach one declaration of each helper (ModPrirenorSys); the code is the same.
    ''' </summary>
    Partial Public Class ModGiapSys
        ''' <summary>
        ''' The protected constructor stops callers creating the class directly while it can still
        ''' serve as a base; all members are shared.
        ''' </summary>
        Protected Sub New()
        End Sub
        ''' <summary>
        ''' Most members below hand their arguments to the ModPrirenorSys member of the same name,
        ''' so their behaviour is defined there.
        ''' </summary>
        Public Shared Function IsNullOrEmpty(ByVal value As Object) As Boolean
            Return ModPrirenorSys.IsNullOrEmpty(value)
        End Function
        ''' <summary>
        ''' This overload returns Object, not Boolean: whatever ModPrirenorSys picks from value and
        ''' defaultValue.
        ''' </summary>
        Public Shared Function IsNullOrEmpty(ByVal value As Object, ByVal defaultValue As Object) As Object
            Return ModPrirenorSys.IsNullOrEmpty(value, defaultValue)
        End Function
        Public Shared Function IsDBNull(ByVal value As Object) As Boolean
            Return ModPrirenorSys.IsDBNull(value)
        End Function
        Public Shared Function IsDBNull(ByVal value As Object, ByVal defaultValue As Object) As Object
            Return ModPrirenorSys.IsDBNull(value, defaultValue)
        End Function
        ''' <summary>
        ''' NoInlining keeps this method in its own stack frame; if it were inlined, StackFrame(1)
        ''' would skip past the caller and name the caller's caller.
        ''' </summary>
        <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)>
        Public Shared Function GetCurrentMethodName() As String
            ' Frame 0 is this method, so frame 1 is the method that called it; only its Name is
            ' returned, without the type.
            Return New StackFrame(1).GetMethod().Name
        End Function
        ''' <summary>
        ''' Nothing is passed on as is, leaving the choice of cursor to ModPrirenorSys.
        ''' </summary>
        Public Shared Sub SetCursor(Optional ByVal cur As Cursor = Nothing)
            ModPrirenorSys.SetCursor(cur)
        End Sub
        Public Shared Function IsWaitCursor() As Boolean
            Return ModPrirenorSys.IsWaitCursor()
        End Function
        ''' <summary>
        ''' The generic StrJoin is picked for typed sequences; the overload at the end of the class
        ''' takes a non-generic IEnumerable.
        ''' </summary>
        Public Shared Function StrJoin(Of T)(ByVal items As IEnumerable(Of T), ByVal separator As String, Optional ByVal open As String = "", Optional ByVal close As String = "") As String
            Return ModPrirenorSys.StrJoin(items, separator, open, close)
        End Function
        Public Shared Function Round(ByVal value As Decimal, Optional ByVal digits As Integer = 0) As Decimal
            Return ModPrirenorSys.Round(value, digits)
        End Function
        Public Shared Sub SetPropertySameValue(ByVal propertyName As String, ByVal value As Object, ByVal ParamArray objs() As Object)
            ModPrirenorSys.SetPropertySameValue(propertyName, value, objs)
        End Sub
        Public Shared Sub SetReadOnly(ByVal ctl As Control, ByVal value As Boolean, Optional ByVal recursive As Boolean = True)
            ModPrirenorSys.SetReadOnly(ctl, value)
        End Sub
        ''' <summary>
        ''' The seven optional arguments are forwarded in the same order, so callers may pass them
        ''' positionally.
        ''' </summary>
        Public Shared Sub SetReadOnly(Optional ByVal value As Boolean = True, Optional ByVal o2 As Object = Nothing, Optional ByVal b3 As Boolean = False, Optional ByVal c1 As Control = Nothing,
                                      Optional ByVal c2 As Control = Nothing, Optional ByVal c3 As Control = Nothing, Optional ByVal c4 As Control = Nothing)
            ModPrirenorSys.SetReadOnly(value, o2, b3, c1, c2, c3, c4)
        End Sub
        Public Shared Function StrJoin(ByVal items As IEnumerable, ByVal separator As String, Optional ByVal open As String = "", Optional ByVal close As String = "") As String
            Return ModPrirenorSys.StrJoin(items, separator, open, close)
        End Function
    End Class

    ''' <summary>ModJalnolioSys: the ModHieuSys helpers under the Jalnolio screens' name.</summary>
    Partial Public NotInheritable Class ModJalnolioSys
        ''' <summary>
        ''' A private constructor: the class only holds shared forwarders to ModHieuSys.
        ''' </summary>
        Private Sub New()
        End Sub
        ''' <summary>
        ''' Omitted arguments reach ModHieuSys as the literal defaults here (-1, -2, True), not as
        ''' any defaults of its own.
        ''' </summary>
        Public Shared Function FormatNumber(ByVal value As Object, Optional ByVal digits As Integer = -1, Optional ByVal leadingDigit As Integer = -2, Optional ByVal giuSo0 As Boolean = True) As String
            Return ModHieuSys.FormatNumber(value, digits, leadingDigit, giuSo0)
        End Function
        Public Shared Function ValNull(ByVal value As Object) As Object
            Return ModHieuSys.ValNull(value)
        End Function
        Public Shared Function LayNhan(ByVal label As Control) As String
            Return ModHieuSys.LayNhan(label)
        End Function
        ''' <summary>
        ''' The default state 0 is passed through unchanged to ModHieuSys.LayDuLieuLuuVet.
        ''' </summary>
        Public Shared Function LayDuLieuLuuVet(ByVal row As DataRow, Optional ByVal ten As String = "", Optional ByVal state As DataRowState = 0, Optional ByVal khoa As String = "", Optional ByVal chiTiet As Boolean = False) As String
            Return ModHieuSys.LayDuLieuLuuVet(row, ten, state, khoa, chiTiet)
        End Function
    End Class
End Namespace

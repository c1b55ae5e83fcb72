Imports System.Runtime.CompilerServices

' CommonComponents.ModSystem and CommonComponents.ModEnumUlt are namespaces that hold one module each, so that
' files importing both CommonComponents and LrSystemCore still reach LrSystemCore.ModSystem/ModEnumUlt by the
' simple name, while "Imports CommonComponents.ModSystem" and "CommonComponents.ModSystem.X" keep working.
' The code is the same as LrSystemCore's (ModPrirenorSys, ModEnumUlt).

Namespace CommonComponents.ModSystem
    ''' <summary>
    ''' Most members only forward to LrSystemCore.ModPrirenorSys, so a change of behaviour belongs
    ''' there. The String, Date and Integer overloads of IsNullOrEmpty and the two stack-frame
    ''' helpers have their own bodies here, so they can differ from the LrSystemCore versions.
    ''' </summary>
    Public Module ModSystemUlt
        Public Function IsNullOrEmpty(ByVal value As Object) As Boolean
            Return LrSystemCore.ModPrirenorSys.IsNullOrEmpty(value)
        End Function
        Public Function IsNullOrEmpty(ByVal value As Object, ByVal defaultValue As Object) As Object
            Return LrSystemCore.ModPrirenorSys.IsNullOrEmpty(value, defaultValue)
        End Function
        Public Function IsNullOrEmpty(ByVal value As Object, ByVal ifEmpty As Object, ByVal ifNotEmpty As Object) As Object
            Return LrSystemCore.ModPrirenorSys.IsNullOrEmpty(value, ifEmpty, ifNotEmpty)
        End Function
        ''' <summary>
        ''' A String argument binds to this overload rather than the Object one, so a string of
        ''' spaces counts as empty here whatever ModPrirenorSys does with an Object.
        ''' </summary>
        <Extension()>
        Public Function IsNullOrEmpty(ByVal value As String) As Boolean
            Return String.IsNullOrWhiteSpace(value)
        End Function
        ''' <summary>
        ''' The text is returned as it was, untrimmed: " a " gives " a ", while "   " gives
        ''' defaultValue.
        ''' </summary>
        Public Function IsNullOrEmpty(ByVal value As String, ByVal defaultValue As Object) As Object
            Return If(String.IsNullOrWhiteSpace(value), defaultValue, value)
        End Function
        Public Function IsDBNull(ByVal value As Object) As Boolean
            Return LrSystemCore.ModPrirenorSys.IsDBNull(value)
        End Function
        Public Function IsDBNull(ByVal value As Object, ByVal defaultValue As Object) As Object
            Return LrSystemCore.ModPrirenorSys.IsDBNull(value, defaultValue)
        End Function
        ''' <summary>
        ''' NoInlining keeps this method in its own stack frame, so StackFrame(1) is the caller. If
        ''' the method were inlined, frame 1 would be the caller's caller and the wrong name would
        ''' come back.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Public Function GetCurrentMethodName() As String
            Return New StackFrame(1).GetMethod().Name
        End Function
        ''' <summary>Name of the type that declares the calling method.</summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Public Function GetCurrentDeclaringType() As String
            ' DeclaringType.Name is the simple type name, without its namespace.
            Return New StackFrame(1).GetMethod().DeclaringType.Name
        End Function
        Public Function IsWaitCursor() As Boolean
            Return LrSystemCore.ModPrirenorSys.IsWaitCursor()
        End Function
        ''' <summary>
        ''' With no argument, Nothing is passed on and LrSystemCore decides what that means.
        ''' </summary>
        Public Sub SetCursor(Optional ByVal cur As Cursor = Nothing)
            LrSystemCore.ModPrirenorSys.SetCursor(cur)
        End Sub
        Public Function Round(ByVal value As Decimal, Optional ByVal digits As Integer = 0) As Decimal
            Return LrSystemCore.ModPrirenorSys.Round(value, digits)
        End Function
        Public Function CheDoThietKe() As Boolean
            Return LrSystemCore.ModPrirenorSys.DesignMode()
        End Function
        Public Sub CopyDataTo(ByVal source As DataRow, ByVal target As DataRow, Optional ByVal columns As IEnumerable(Of String) = Nothing, Optional ByVal excludes As IEnumerable(Of String) = Nothing)
            LrSystemCore.ModPrirenorSys.CopyDataTo(source, target, columns, excludes)
        End Sub
        Public Sub WipeText(ByVal ParamArray items() As Object)
            LrSystemCore.ModPrirenorSys.WipeText(items)
        End Sub
        ''' <summary>
        ''' The generic form is chosen for typed sequences. The untyped one below takes collections
        ''' such as DataRowCollection that only implement IEnumerable.
        ''' </summary>
        Public Function StrJoin(Of T)(ByVal items As IEnumerable(Of T), ByVal separator As String, Optional ByVal open As String = "", Optional ByVal close As String = "") As String
            Return LrSystemCore.ModPrirenorSys.StrJoin(items, separator, open, close)
        End Function
        Public Function StrJoin(ByVal items As IEnumerable, ByVal separator As String, Optional ByVal open As String = "", Optional ByVal close As String = "") As String
            Return LrSystemCore.ModPrirenorSys.StrJoin(items, separator, open, close)
        End Function
        Public Function GetMemberName(Of T)(ByVal expr As Linq.Expressions.Expression(Of Func(Of T))) As String
            Return LrSystemCore.ModPrirenorSys.GetMemberName(expr)
        End Function
        Public Function ToValsString(ByVal row As DataRow, Optional ByVal columns As Object = Nothing, Optional ByVal original As Boolean = False, Optional ByVal skipNull As Boolean = False) As String
            Return LrSystemCore.ModPrirenorSys.ToValsString(row, columns, original, skipNull)
        End Function
        Public Sub SetPropertySameValue(ByVal propertyName As String, ByVal value As Object, ByVal ParamArray objs() As Object)
            LrSystemCore.ModPrirenorSys.SetPropertySameValue(propertyName, value, objs)
        End Sub
        <Extension()>
        Public Function BeginOfDay(ByVal d As Date, Optional ByVal keep As Boolean = False) As Date
            Return LrSystemCore.ModPrirenorSys.BeginOfDay(d, keep)
        End Function
        <Extension()>
        Public Function EndOfDay(ByVal d As Date, Optional ByVal keep As Boolean = False) As Date
            Return LrSystemCore.ModPrirenorSys.EndOfDay(d, keep)
        End Function
        ''' <summary>A date is empty when it is Nothing (Date.MinValue).</summary>
        <Extension()>
        Public Function IsNullOrEmpty(ByVal value As Date) As Boolean
            ' Any Date equal to Date.MinValue counts as empty: an unset field, a Date set to
            ' Nothing, or that value read from data.
            Return value = Date.MinValue
        End Function
        ''' <summary>A number is empty when it is 0: then defaultValue, else the number.</summary>
        <Extension()>
        Public Function IsNullOrEmpty(ByVal value As Integer, ByVal defaultValue As Object) As Object
            ' Example: 0 gives defaultValue and 5 gives 5, boxed, so the result can be mixed with
            ' non-numeric defaults.
            Return If(value = 0, defaultValue, CObj(value))
        End Function
        ''' <summary>A trace line on the console, with the time.</summary>
        Public Sub WriteLineConsole(ByVal text As String, Optional ByVal chkFrmConsole As Boolean = True)
            ' This is the one member that forwards to ModPrirenorCom instead of ModPrirenorSys.
            LrSystemCore.ModPrirenorCom.WriteLineConsole(text, chkFrmConsole)
        End Sub
    End Module
End Namespace

Namespace CommonComponents.ModEnumUlt
    ''' <summary>
    ''' Every member except Name forwards to LrSystemCore.ModEnumUlt.
    ''' </summary>
    Public Module ModEnumUltCC
        <Extension()>
        Public Function IntVal(ByVal value As [Enum]) As Integer
            Return LrSystemCore.ModEnumUlt.IntVal(value)
        End Function
        Public Function IsSetBitOf(ByVal flag As Object, ByVal value As Object) As Boolean
            Return LrSystemCore.ModEnumUlt.IsSetBitOf(flag, value)
        End Function
        ''' <summary>
        ''' CObj sends the call to the (Object, Object) overload in LrSystemCore.ModEnumUlt.
        ''' </summary>
        <Extension()>
        Public Function IsSetBitOf(ByVal flag As [Enum], ByVal value As Object) As Boolean
            Return LrSystemCore.ModEnumUlt.IsSetBitOf(CObj(flag), value)
        End Function
        <Extension()>
        Public Function DisplayedText(ByVal value As [Enum]) As String
            Return LrSystemCore.ModEnumUlt.DisplayedText(value)
        End Function
        Public Function Bindable(ByVal value As [Enum]) As Boolean
            Return LrSystemCore.ModEnumUlt.Bindable(value)
        End Function
        Public Function Name(ByVal value As [Enum]) As String
            ' ToString gives the member name. For a number with no member it gives the digits, and
            ' for a combination of flags it gives the comma-separated names.
            Return value.ToString()
        End Function
        Public Function Description(ByVal value As [Enum]) As String
            Return LrSystemCore.ModEnumUlt.Description(value)
        End Function
    End Module
End Namespace

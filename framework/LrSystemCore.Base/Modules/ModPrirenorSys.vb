Imports System.ComponentModel
Imports System.Reflection
Imports System.Runtime.CompilerServices

Namespace LrSystemCore
    ''' <summary>
    ''' General helpers. ModGiapSys, ModSystem (CommonComponents) and CsPrirenorSys call sites reach the same
    ''' code; only this module declares them so that unqualified calls stay unambiguous.
    ''' </summary>
    Partial Public Module ModPrirenorSys
        ''' <summary>True for Nothing, DBNull, an empty date (Date.MinValue) and text that is empty or blank.</summary>
        Public Function IsNullOrEmpty(ByVal value As Object) As Boolean
            Return value Is Nothing OrElse TypeOf value Is DBNull OrElse (TypeOf value Is Date AndAlso CDate(value) = Date.MinValue) OrElse String.IsNullOrWhiteSpace(value.ToString())
        End Function

        ''' <summary>The value itself, or defaultValue when it is Nothing, DBNull, an empty date or empty text.</summary>
        Public Function IsNullOrEmpty(ByVal value As Object, ByVal defaultValue As Object) As Object
            Return If(IsNullOrEmpty(value), defaultValue, value)
        End Function

        ''' <summary>Instance form for text: msg.IsNullOrEmpty(). (Extensions are on String only, so that an unqualified call inside a class is not taken as a call on Me.)</summary>
        <Extension()>
        Public Function IsNullOrEmpty(ByVal value As String) As Boolean
            Return String.IsNullOrWhiteSpace(value)
        End Function

        ''' <summary>The text itself, or defaultValue when it is empty.</summary>
        Public Function IsNullOrEmpty(ByVal value As String, ByVal defaultValue As Object) As Object
            Return If(String.IsNullOrWhiteSpace(value), defaultValue, value)
        End Function

        Public Function IsDBNull(ByVal value As Object) As Boolean
            Return value Is Nothing OrElse TypeOf value Is DBNull
        End Function

        ''' <summary>The value itself, or defaultValue when it is Nothing or DBNull.</summary>
        Public Function IsDBNull(ByVal value As Object, ByVal defaultValue As Object) As Object
            Return If(IsDBNull(value), defaultValue, value)
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Public Function GetCurrentMethodName() As String
            Return New StackFrame(1).GetMethod().Name
        End Function

        ''' <summary>Name of the type that declares the calling method.</summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Public Function GetCurrentDeclaringType() As String
            Return New StackFrame(1).GetMethod().DeclaringType.Name
        End Function

        Public Function IsWaitCursor() As Boolean
            Return Cursor.Current Is Cursors.WaitCursor
        End Function

        ''' <summary>Nothing restores the default cursor.</summary>
        Public Sub SetCursor(Optional ByVal cur As Cursor = Nothing)
            Cursor.Current = If(cur, Cursors.Default)
        End Sub

        ''' <summary>Sets one property to one value on every object given (arrays are walked).</summary>
        Public Sub SetPropertySameValue(ByVal propertyName As String, ByVal value As Object, ByVal ParamArray objs() As Object)
            If objs Is Nothing Then Return
            For Each o In objs
                If o Is Nothing Then Continue For
                If TypeOf o Is Array AndAlso Not TypeOf o Is String Then
                    SetPropertySameValue(propertyName, value, CType(o, Object()).Cast(Of Object).ToArray())
                    Continue For
                End If
                Dim p = o.GetType().GetProperty(propertyName)
                If p IsNot Nothing AndAlso p.CanWrite Then p.SetValue(o, CTypeDynamic(value, p.PropertyType), Nothing)
            Next
        End Sub

        ''' <summary>Joins the items, each wrapped in open/close, with the separator.</summary>
        Public Function StrJoin(Of T)(ByVal items As IEnumerable(Of T), ByVal separator As String, Optional ByVal open As String = "", Optional ByVal close As String = "") As String
            If items Is Nothing Then Return ""
            Return String.Join(separator, items.Select(Function(x) open & If(x Is Nothing, "", x.ToString()) & close))
        End Function

        Public Function StrJoin(ByVal items As IEnumerable, ByVal separator As String, Optional ByVal open As String = "", Optional ByVal close As String = "") As String
            Return StrJoin(If(items, New Object() {}).Cast(Of Object)(), separator, open, close)
        End Function

        ''' <summary>Rounds half away from zero (money rounding).</summary>
        Public Function Round(ByVal value As Decimal, Optional ByVal digits As Integer = 0) As Decimal
            Return Math.Round(value, Math.Max(0, digits), MidpointRounding.AwayFromZero)
        End Function

        ''' <summary>Name of the member the expression reads, e.g. GetMemberName(Function() Quyens.X) = "X".</summary>
        Public Function GetMemberName(Of T)(ByVal expr As Linq.Expressions.Expression(Of Func(Of T))) As String
            Dim body = expr.Body
            If TypeOf body Is Linq.Expressions.UnaryExpression Then body = CType(body, Linq.Expressions.UnaryExpression).Operand
            Return CType(body, Linq.Expressions.MemberExpression).Member.Name
        End Function

        ''' <summary>Copies the values of the columns both rows have (or the listed ones), skipping the excluded ones.</summary>
        Public Sub CopyDataTo(ByVal source As DataRow, ByVal target As DataRow, Optional ByVal columns As IEnumerable(Of String) = Nothing, Optional ByVal excludes As IEnumerable(Of String) = Nothing)
            If source Is Nothing OrElse target Is Nothing Then Return
            Dim names = If(columns, source.Table.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
            For Each n In names
                If excludes IsNot Nothing AndAlso excludes.Contains(n, StringComparer.OrdinalIgnoreCase) Then Continue For
                If Not source.Table.Columns.Contains(n) OrElse Not target.Table.Columns.Contains(n) Then Continue For
                If target.Table.Columns(n).ReadOnly Then Continue For
                target(n) = source(n)
            Next
        End Sub

        ''' <summary>Text of the row's values: "{col}={value};..." for the listed columns or all of them.</summary>
        Public Function ToValsString(ByVal row As DataRow, Optional ByVal columns As Object = Nothing, Optional ByVal original As Boolean = False, Optional ByVal skipNull As Boolean = False) As String
            If row Is Nothing Then Return ""
            Dim ver = If(original AndAlso row.HasVersion(DataRowVersion.Original), DataRowVersion.Original, If(row.RowState = DataRowState.Deleted, DataRowVersion.Original, DataRowVersion.Default))
            Dim names = TenCot(row.Table, columns)
            Dim parts As New List(Of String)
            For Each n In names
                Dim v = row(n, ver)
                If skipNull AndAlso IsDBNull(v) Then Continue For
                parts.Add("{" & n & "}={" & v.ToString() & "}")
            Next
            Return String.Join(";", parts)
        End Function

        ''' <summary>The column names given as "a, b" text or a list; all columns of the table when none.</summary>
        Friend Function TenCot(ByVal tb As DataTable, ByVal columns As Object) As IEnumerable(Of String)
            If TypeOf columns Is String Then Return CStr(columns).Split(","c).Select(Function(x) x.Trim()).Where(Function(x) x <> "" AndAlso tb.Columns.Contains(x)).ToArray()
            If TypeOf columns Is IEnumerable(Of String) Then Return CType(columns, IEnumerable(Of String))
            Return tb.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray()
        End Function

        ''' <summary>A table with one column per public property of T and one row per item.</summary>
        Public Function ToDataTable(Of T)(ByVal items As IEnumerable(Of T)) As DataTable
            Dim tb As New DataTable(GetType(T).Name)
            Dim props = GetType(T).GetProperties(BindingFlags.Public Or BindingFlags.Instance).Where(Function(p) p.GetIndexParameters().Length = 0).ToArray()
            For Each p In props
                tb.Columns.Add(p.Name, If(Nullable.GetUnderlyingType(p.PropertyType), p.PropertyType))
            Next
            If items IsNot Nothing Then
                For Each it In items
                    tb.Rows.Add(props.Select(Function(p) If(p.GetValue(it, Nothing), DBNull.Value)).ToArray())
                Next
            End If
            Return tb
        End Function

        ''' <summary>
        ''' Clears the text of the controls given (arrays walked). Leading Boolean arguments are the options:
        ''' the first, recursive (default True), goes into children; the second, onlyEditable, skips read-only boxes.
        ''' </summary>
        Public Sub WipeText(ByVal ParamArray items() As Object)
            Dim flags = If(items, New Object() {}).TakeWhile(Function(x) TypeOf x Is Boolean).Cast(Of Boolean).ToArray()
            Dim recursive = flags.Length = 0 OrElse flags(0)
            Dim onlyEditable = flags.Length > 1 AndAlso flags(1)
            For Each o In items.Skip(flags.Length).SelectMany(Function(t) If(TypeOf t Is Array, CType(t, IEnumerable).Cast(Of Object)(), New Object() {t}))
                Dim c = TryCast(o, Control)
                If c Is Nothing Then Continue For
                If TypeOf c Is TextBoxBase Then
                    If Not (onlyEditable AndAlso CType(c, TextBoxBase).ReadOnly) Then c.Text = ""
                ElseIf TypeOf c Is Label OrElse TypeOf c Is ComboBox Then
                    c.Text = ""
                End If
                If recursive AndAlso c.HasChildren Then WipeText(True, onlyEditable, c.Controls.Cast(Of Control).ToArray())
            Next
        End Sub

        ''' <summary>True while a designer hosts the code (Visual Studio), never at run time.</summary>
        Friend Function DesignMode() As Boolean
            Return LicenseManager.UsageMode = LicenseUsageMode.Designtime OrElse Process.GetCurrentProcess().ProcessName.Equals("devenv", StringComparison.OrdinalIgnoreCase)
        End Function

    End Module
End Namespace

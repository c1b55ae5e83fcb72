Imports System.ComponentModel
Imports System.Reflection
Imports System.Runtime.CompilerServices

Namespace CommonComponents
    ''' <summary>Text shown for an enum member in lists and messages.</summary>
    <AttributeUsage(AttributeTargets.All)>
    Public Class DisplayedTextAttribute
        Inherits Attribute
        Public ReadOnly Property Text As String
        Public Sub New(ByVal text As String)
            Me.Text = text
        End Sub
    End Class

    ''' <summary>Order of an enum member in lists built from the enum.</summary>
    <AttributeUsage(AttributeTargets.All)>
    Public Class ZOrderAttribute
        Inherits Attribute
        Public ReadOnly Property Order As Integer
        Public Sub New(ByVal order As Integer)
            Me.Order = order
        End Sub
    End Class

    <AttributeUsage(AttributeTargets.All)>
    Public Class ToolTipTextAttribute
        Inherits Attribute
        Public ReadOnly Property Text As String
        Public Sub New(ByVal text As String)
            Me.Text = text
        End Sub
    End Class

End Namespace


Namespace LrSystemCore
    Partial Public Module ModEnumUlt
        ''' <summary>The integer value of an enum member.</summary>
        <Extension()>
        Public Function IntVal(ByVal value As [Enum]) As Integer
            Return Convert.ToInt32(value)
        End Function

        ''' <summary>True when every bit of flag is set in value (flag 0 is never set).</summary>
        Public Function IsSetBitOf(ByVal flag As Object, ByVal value As Object) As Boolean
            Dim f = Convert.ToInt64(flag), v = Convert.ToInt64(value)
            Return f <> 0 AndAlso (v And f) = f
        End Function

        ''' <summary>Instance form: Datas.X.IsSetBitOf(data).</summary>
        <Extension()>
        Public Function IsSetBitOf(ByVal flag As [Enum], ByVal value As Object) As Boolean
            Return IsSetBitOf(CObj(flag), value)
        End Function

        ''' <summary>The DisplayedText of the member, else its Description, else its name.</summary>
        <Extension()>
        Public Function DisplayedText(ByVal value As [Enum]) As String
            Dim f = value.GetType().GetField(value.ToString())
            If f Is Nothing Then Return value.ToString()
            Dim d = CType(Attribute.GetCustomAttribute(f, GetType(CommonComponents.DisplayedTextAttribute)), CommonComponents.DisplayedTextAttribute)
            If d IsNot Nothing Then Return d.Text
            Dim de = CType(Attribute.GetCustomAttribute(f, GetType(DescriptionAttribute)), DescriptionAttribute)
            Return If(de Is Nothing, value.ToString(), de.Description)
        End Function

        ''' <summary>False when the member carries Bindable(False); True otherwise.</summary>
        Public Function Bindable(ByVal value As [Enum]) As Boolean
            Dim f = value.GetType().GetField(value.ToString())
            Dim b = If(f Is Nothing, Nothing, CType(Attribute.GetCustomAttribute(f, GetType(BindableAttribute)), BindableAttribute))
            Return b Is Nothing OrElse b.Bindable
        End Function
    End Module

    ''' <summary>Lists built from an enum: ExEnum(Of T).ToDataTable gives columns intval, name, displayedtext and
    ''' description (the member's Description attribute, else its displayed text).</summary>
    Public NotInheritable Class ExEnum(Of T As Structure)
        Private Sub New()
        End Sub
        ''' <summary>One row per member (only the bindable ones unless all), in ZOrder then value order.</summary>
        Public Shared Function ToDataTable(Optional ByVal all As Boolean = False) As DataTable
            Dim tb As New DataTable(GetType(T).Name)
            tb.Columns.Add("intval", GetType(Integer))
            tb.Columns.Add("name", GetType(String))
            tb.Columns.Add("displayedtext", GetType(String))
            tb.Columns.Add("description", GetType(String))
            Dim items = [Enum].GetValues(GetType(T)).Cast(Of [Enum]).Select(Function(v)
                                                                                 Dim f = GetType(T).GetField(v.ToString())
                                                                                 Dim z = If(f Is Nothing, Nothing, CType(Attribute.GetCustomAttribute(f, GetType(CommonComponents.ZOrderAttribute)), CommonComponents.ZOrderAttribute))
                                                                                 Return New With {.V = v, .Z = If(z Is Nothing, Integer.MaxValue, z.Order)}
                                                                             End Function)
            For Each it In items.OrderBy(Function(x) x.Z).ThenBy(Function(x) Convert.ToInt64(x.V))
                If Not all AndAlso Not ModEnumUlt.Bindable(it.V) Then Continue For
                Dim f = GetType(T).GetField(it.V.ToString())
                Dim d = If(f Is Nothing, Nothing, CType(Attribute.GetCustomAttribute(f, GetType(System.ComponentModel.DescriptionAttribute)), System.ComponentModel.DescriptionAttribute))
                tb.Rows.Add(Convert.ToInt32(it.V), it.V.ToString(), ModEnumUlt.DisplayedText(it.V), If(d Is Nothing, ModEnumUlt.DisplayedText(it.V), d.Description))
            Next
            Return tb
        End Function
    End Class
End Namespace

Imports System.Globalization

Namespace LrSystemCore
    Partial Public Module ModPrirenorSys
        ''' <summary>Sets ReadOnly (text boxes, grids and controls that have it) or Enabled (buttons, lists, pickers) on the control and its children.</summary>
        Public Sub SetReadOnly(ByVal ctl As Control, ByVal value As Boolean)
            If ctl Is Nothing Then Return
            Dim p = ctl.GetType().GetProperty("ReadOnly")
            If p IsNot Nothing AndAlso p.CanWrite AndAlso p.PropertyType Is GetType(Boolean) Then
                p.SetValue(ctl, value, Nothing)
            ElseIf TypeOf ctl Is ButtonBase OrElse TypeOf ctl Is ListControl OrElse TypeOf ctl Is DateTimePicker Then
                ctl.Enabled = Not value
            End If
            For Each c As Control In ctl.Controls
                SetReadOnly(c, value)
            Next
        End Sub

        ''' <summary>SetReadOnly on each control given (the second and third arguments are kept for the callers' lists).</summary>
        Public Sub SetReadOnly(Optional ByVal value As Boolean = True, Optional ByVal o2 As Object = Nothing, Optional ByVal b3 As Boolean = False, Optional ByVal c1 As Control = Nothing,
                               Optional ByVal c2 As Control = Nothing, Optional ByVal c3 As Control = Nothing, Optional ByVal c4 As Control = Nothing)
            For Each c In {c1, c2, c3, c4}
                SetReadOnly(c, value)
            Next
        End Sub
    End Module

    Partial Public Module ModPrirenorCom
        ''' <summary>Enabled = value on each control given.</summary>
        Public Sub SetEnabled(ByVal value As Boolean, ByVal b2 As Boolean, ByVal ParamArray controls() As Control)
            For Each c In If(controls, New Control() {})
                If c IsNot Nothing Then c.Enabled = value
            Next
        End Sub

        ''' <summary>The tooltip of the control shows its own text.</summary>
        Public Sub SetToolTipByText(ByVal tip As ToolTip, ByVal ctl As Control)
            If tip IsNot Nothing AndAlso ctl IsNot Nothing Then tip.SetToolTip(ctl, ctl.Text)
        End Sub
    End Module

    Partial Public Module ModHieuSys
        ''' <summary>The Vietnamese name of the day of the week (from the vi-VN culture).</summary>
        Public Function LayTenThu(ByVal thu As DayOfWeek) As String
            Return CultureInfo.GetCultureInfo("vi-VN").DateTimeFormat.GetDayName(thu)
        End Function
    End Module

    Partial Public NotInheritable Class ModGiapCom
        Public Shared Function ChkDesignMode() As Boolean
            Return ModPrirenorSys.DesignMode()
        End Function
    End Class
End Namespace

Namespace CommonComponents
    Public NotInheritable Class ModComponent
        Private Sub New()
        End Sub
        ''' <summary>True while a designer hosts the code, never at run time.</summary>
        Public Shared Function ChkDesignMode() As Boolean
            Return LrSystemCore.ModPrirenorSys.DesignMode()
        End Function
    End Class
End Namespace

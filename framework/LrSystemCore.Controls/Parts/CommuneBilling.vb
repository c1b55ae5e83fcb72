' Framework members the commune billing screen (016) calls that no other file holds.
Namespace LrSystemCore
    ''' <summary>The editing control of DataGridViewExTextComboBoxColumn under the name 016 uses.</summary>
    Public Class ExTextComboBoxDataGridViewEditingControl
        Inherits DataGridViewExTextComboBoxEditingControl

        ''' <summary>While True, text changes (made by the form filling the line) raise no TextChanged.</summary>
        Public Property IgnoreTextChanging As Boolean

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            If Not IgnoreTextChanging Then MyBase.OnTextChanged(e)
        End Sub
    End Class
End Namespace

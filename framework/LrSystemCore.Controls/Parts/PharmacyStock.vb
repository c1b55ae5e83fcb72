' Framework members that 042 (store issue slips) needs.
Namespace LrSystemCore
    Partial Public Class LrTextBoxValueChangedEventArgs
        ''' <summary>The row chosen, with no secondary value.</summary>
        Public Sub New(banGhi As DataRow)
            Me.New(banGhi, Nothing)
        End Sub
    End Class
End Namespace

Namespace CommonComponents
    Partial Public Class DateTimePickerX
        ''' <summary>The designer's form: the picker added to the form's components.</summary>
        Public Sub New(container As System.ComponentModel.IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub
    End Class
End Namespace

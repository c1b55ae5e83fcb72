' Framework members that 020 ThuChi calls.
Namespace LrSystemCore

    Partial Public Class ProcessCmdKeyEventArgs
        ''' <summary>handled: the starting value of Handled.</summary>
        Public Sub New(msg As Message, keyData As Keys, handled As Boolean)
            Me.New(msg, keyData)
            Me.Handled = handled
        End Sub
    End Class

End Namespace

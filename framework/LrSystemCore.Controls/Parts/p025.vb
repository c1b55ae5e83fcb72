' Framework members that 025 (treatment sheet) calls: the combo box's ValueChanging.
Imports System.ComponentModel

Namespace LrSystemCore

    Public Class LrComboBoxValueChangingEventArgs
        Inherits CancelEventArgs
        ''' <summary>The value about to be chosen.</summary>
        Public Property GiaTriMoi As Object

        Public Sub New(giaTriMoi As Object)
            Me.GiaTriMoi = giaTriMoi
        End Sub
    End Class

    Partial Public Class LrComboBox
        ''' <summary>Raised when the user picks another entry; Cancel puts back the entry held when the box was entered.</summary>
        Public Event ValueChanging(sender As Object, e As LrComboBoxValueChangingEventArgs)
        Private _chiSoTruoc As Integer = -1

        Protected Overrides Sub OnEnter(e As EventArgs)
            _chiSoTruoc = MyBase.SelectedIndex
            MyBase.OnEnter(e)
        End Sub

        Protected Overrides Sub OnSelectionChangeCommitted(e As EventArgs)
            Dim ev As New LrComboBoxValueChangingEventArgs(SelectedValue)
            RaiseEvent ValueChanging(Me, ev)
            If ev.Cancel Then
                SelectedIndex(LrComboBoxChangedType.Code) = _chiSoTruoc
                Return
            End If
            _chiSoTruoc = MyBase.SelectedIndex
            MyBase.OnSelectionChangeCommitted(e)
        End Sub
    End Class

End Namespace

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

    Partial Public Class LrComboBox
        ''' <summary>Binds a new source and selects giaTri, else the entry at chiSo; ValueChanged reports kieu.</summary>
        Public Sub ReapplySource(nguon As Object, giaTri As Object, chiSo As Integer, kieu As LrComboBoxChangedType)
            _kieu = kieu
            Try
                DataSource = nguon
                If giaTri IsNot Nothing AndAlso ValueMember <> "" Then SelectedValue = giaTri
                If SelectedValue Is Nothing OrElse giaTri Is Nothing Then MyBase.SelectedIndex = Math.Min(chiSo, Items.Count - 1)
            Finally
                _kieu = LrComboBoxChangedType.Selected
            End Try
        End Sub
    End Class

    Partial Public Class DataGridViewLrTextBoxCell
        ' The cell's own search settings for its look-up: the extra search columns, the extra parameters of the
        ' look-up's second command, and the cached command parameters and key.
        Public Property LrCotTimKiemPr As String = ""
        Public Property LrPhuThamSoBoSung As String = ""
        Public Property LrCacheCauLenhThamSo As String = ""
        Public Property LrCacheKhoaBoSung As String = ""
    End Class

    ''' <summary>The look-up grid an entry box drops down: HienThi shows it under the box, TimDuLieu moves to the row of a value.</summary>
    Public Class LrLuoiTienIch
        Inherits DataGridView

        Public Sub HienThi(ByVal owner As Form, ByVal ctl As Control)
            If owner Is Nothing OrElse ctl Is Nothing Then Return
            If Parent IsNot owner Then owner.Controls.Add(Me)
            Location = owner.PointToClient(ctl.Parent.PointToScreen(New Point(ctl.Left, ctl.Bottom)))
            Visible = True
            BringToFront()
        End Sub

        ''' <summary>Makes the row whose first cell holds giaTri current; False when none does.</summary>
        Public Function TimDuLieu(ByVal giaTri As Object, Optional ByVal bChon As Boolean = True) As Boolean
            For Each r As DataGridViewRow In Rows
                If r.Cells.Count > 0 AndAlso CStr(If(r.Cells(0).Value, "")) = CStr(If(giaTri, "")) Then
                    If bChon Then CurrentCell = r.Cells(0)
                    Return True
                End If
            Next
            Return False
        End Function
    End Class

End Namespace

Namespace LrSystemCore

    Public Class LrComboBoxValueChangedEventArgs
        Inherits EventArgs

        ''' <summary>What made the value change.</summary>
        Public Property KieuThayDoi As LrComboBoxChangedType

        Public Sub New(kieu As LrComboBoxChangedType)
            KieuThayDoi = kieu
        End Sub
    End Class

    ''' <summary>A combo box that can be read-only and raises ValueChanged with the reason of the change
    ''' (a user pick, or code through SelectedIndex(kind)).</summary>
    Partial Public Class LrComboBox
        Inherits ComboBox

        Private _kieu As LrComboBoxChangedType = LrComboBoxChangedType.Selected
        Private _chiSoCu As Integer = -1

        Public Event ValueChanged(sender As Object, e As LrComboBoxValueChangedEventArgs)

        Public Property LrCotJaldetro As String = ""
        Public Property LrCotTimKiem As String = ""
        Public Property LrCotTimKiemEn As String = ""
        Public Property LrDinhDangTieuDe As String = ""
        Public Property LrHienTimKiem As Boolean
        Public Property LrKichThuocLuoi As Size
        Public Property LrSoDongHienThi As Integer = 8
        Public Property LrSuDungF4 As Boolean = True
        Public Property LrTimKhongDau As Boolean
        ''' <summary>When True the user can't change the choice; code still can.</summary>
        Public Property [ReadOnly] As Boolean

        ''' <summary>Selects by index from code (an index past the list selects nothing); ValueChanged reports the given
        ''' kind of change.</summary>
        Public Overloads Property SelectedIndex(kieu As LrComboBoxChangedType) As Integer
            Get
                Return MyBase.SelectedIndex
            End Get
            Set(value As Integer)
                _kieu = kieu
                Try
                    MyBase.SelectedIndex = If(value < Items.Count, value, -1)
                Finally
                    _kieu = LrComboBoxChangedType.Selected
                End Try
            End Set
        End Property

        ''' <summary>Binds a new source and selects the given value again (ValueChanged reports Code).</summary>
        Public Sub ReapplySource(nguon As Object, giaTri As Object)
            _kieu = LrComboBoxChangedType.Code
            Try
                DataSource = nguon
                If giaTri IsNot Nothing AndAlso ValueMember <> "" Then SelectedValue = giaTri
            Finally
                _kieu = LrComboBoxChangedType.Selected
            End Try
        End Sub

        ''' <summary>Closes the list without changing the choice.</summary>
        Public Sub Cancel()
            If DroppedDown Then DroppedDown = False
        End Sub

        ''' <summary>Handles the keys sent from the search box that stands for this combo (Tag): Up/Down
        ''' move the choice, Enter/Escape close the list. True when the key was used.</summary>
        Public Function ControlProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            Select Case keyData
                Case Keys.Down
                    If SelectedIndex < Items.Count - 1 Then SelectedIndex += 1
                    Return True
                Case Keys.Up
                    If SelectedIndex > 0 Then SelectedIndex -= 1
                    Return True
                Case Keys.Enter, Keys.Escape
                    If DroppedDown Then DroppedDown = False : Return True
            End Select
            Return False
        End Function

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            If [ReadOnly] AndAlso _kieu = LrComboBoxChangedType.Selected AndAlso Focused AndAlso MyBase.SelectedIndex <> _chiSoCu Then
                MyBase.SelectedIndex = _chiSoCu : Return
            End If
            _chiSoCu = MyBase.SelectedIndex
            MyBase.OnSelectedIndexChanged(e)
            RaiseEvent ValueChanged(Me, New LrComboBoxValueChangedEventArgs(_kieu))
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If ([ReadOnly] AndAlso e.KeyCode <> Keys.Tab) OrElse (e.KeyCode = Keys.F4 AndAlso Not LrSuDungF4) Then e.Handled = True : e.SuppressKeyPress = True : Return
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnDropDown(e As EventArgs)
            MyBase.OnDropDown(e)
            If [ReadOnly] Then BeginInvoke(New MethodInvoker(Sub() DroppedDown = False))
        End Sub
    End Class

End Namespace

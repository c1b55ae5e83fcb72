Namespace LrSystemCore

    ''' <summary>A check box whose state also reads and writes as a number (1 checked, 0 not), and that can be read-only.</summary>
    Public Class LrCheckBox
        Inherits CheckBox

        ''' <summary>1 when checked, 0 when not; setting any non-zero value checks the box.</summary>
        <System.ComponentModel.DefaultValue(0)>
        Public Property CheckedNumber As Integer
            Get
                Return If(Checked, 1, 0)
            End Get
            Set(value As Integer)
                Checked = (value <> 0)
            End Set
        End Property

        ''' <summary>When True the user can't change the state; code still can.</summary>
        <System.ComponentModel.DefaultValue(False)>
        Public Property [ReadOnly] As Boolean

        Protected Overrides Sub OnClick(e As EventArgs)
            If [ReadOnly] Then Return
            MyBase.OnClick(e)
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If [ReadOnly] AndAlso e.KeyCode = Keys.Space Then e.SuppressKeyPress = True : Return
            MyBase.OnKeyDown(e)
        End Sub
    End Class

    ''' <summary>A label that can show a small prompt mark (a red triangle in its top-right corner).</summary>
    Public Class uc_DauNhac
        Inherits Label

        Private _hienDauNhac As Boolean = True

        <System.ComponentModel.DefaultValue(True)>
        Public Property LrHienDauNhac As Boolean
            Get
                Return _hienDauNhac
            End Get
            Set(value As Boolean)
                _hienDauNhac = value : Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Not _hienDauNhac Then Return
            Dim w As Integer = Width
            e.Graphics.FillPolygon(Brushes.Red, {New Point(w - 6, 0), New Point(w, 0), New Point(w, 6)})
        End Sub
    End Class

End Namespace

Namespace CommonComponents

    Public Class CheckBoxX
        Inherits LrSystemCore.LrCheckBox
    End Class

End Namespace

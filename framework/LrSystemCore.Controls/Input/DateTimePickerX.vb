Namespace CommonComponents

    ''' <summary>Date(-time) picker shown as dd/MM/yyyy [HH:mm] per DateTimeMode, that can be read-only.</summary>
    Partial Public Class DateTimePickerX
        Inherits DateTimePicker

        ''' <summary>
        ''' Only DateTime shows and returns the time. Date, DateOnly and DateWithoutTime all behave
        ''' alike: the format is dd/MM/yyyy and Value drops the time.
        ''' </summary>
        Public Enum DateTimeModes
            DateTime = 0
            [Date] = 1
            DateOnly = 2
            DateWithoutTime = 3
        End Enum

        Public Enum EmptyTextValidateActions
            None = 0
            ReFormat = 1
        End Enum

        Private _mode As DateTimeModes = DateTimeModes.DateTime
        Private _readOnly As Boolean
        ''' <summary>
        ''' _giuGiaTri is the value restored when a focused user change is made while ReadOnly is
        ''' set.
        ''' </summary>
        Private _giuGiaTri As Date

        Public Sub New()
            ' CustomFormat is used only when Format is Custom. The starting pattern matches the
            ' default DateTime mode.
            Format = DateTimePickerFormat.Custom
            CustomFormat = "dd/MM/yyyy HH:mm"
        End Sub

        Public Property DateTimeMode As DateTimeModes
            Get
                Return _mode
            End Get
            Set(value As DateTimeModes)
                _mode = value
                CustomFormat = If(value = DateTimeModes.DateTime, "dd/MM/yyyy HH:mm", "dd/MM/yyyy")
            End Set
        End Property

        Public Property EmptyTextValidateAction As EmptyTextValidateActions = EmptyTextValidateActions.ReFormat

        ''' <summary>False hides the calendar drop-down button (the value is changed with up/down).</summary>
        Public Property ShowPopupButtonVisible As Boolean
            Get
                Return Not ShowUpDown
            End Get
            Set(value As Boolean)
                ShowUpDown = Not value
            End Set
        End Property

        Public Property TextAlign As HorizontalAlignment = HorizontalAlignment.Left

        ''' <summary>When True the user's changes are undone; code may still set Value.</summary>
        Public Property [ReadOnly] As Boolean
            Get
                Return _readOnly
            End Get
            Set(value As Boolean)
                ' The current value is captured whenever ReadOnly is set, so later user changes
                ' snap back to it.
                _readOnly = value : _giuGiaTri = Me.Value
            End Set
        End Property

        ''' <summary>The value; date-only modes drop the time part.</summary>
        Public Shadows Property Value As Date
            Get
                ' In a date-only mode, a stored value at 14:30 is returned with its time at 00:00.
                ' The picker itself still holds the time.
                Return If(_mode = DateTimeModes.DateTime, MyBase.Value, MyBase.Value.Date)
            End Get
            Set(value As Date)
                ' A value below MinDate is raised to MinDate instead of reaching the base setter,
                ' which throws for out-of-range values.
                If value < MinDate Then value = MinDate
                ' _giuGiaTri is updated before the base value, so a value set by code passes
                ' OnValueChanged even while ReadOnly is set.
                _giuGiaTri = value
                MyBase.Value = value
            End Set
        End Property

        Protected Overrides Sub OnValueChanged(eventargs As EventArgs)
            ' Restoring the base value raises ValueChanged again. That second call finds the
            ' values equal and passes on, so listeners see the restored value rather than the
            ' user's change.
            If _readOnly AndAlso MyBase.Value <> _giuGiaTri AndAlso Focused Then MyBase.Value = _giuGiaTri : Return
            MyBase.OnValueChanged(eventargs)
        End Sub
    End Class

    ''' <summary>A grid column whose cells show and edit a date-time as text.</summary>
    Public Class DataGridViewDateTimePickerXColumn
        Inherits DataGridViewTextBoxColumn

        Public Enum DisplayStyles
            TextOnly = 0
            TextAndUpDown = 1
        End Enum

        Public Property DisplayStyle As DisplayStyles = DisplayStyles.TextAndUpDown

        Public Sub New()
            DefaultCellStyle.Format = "dd/MM/yyyy HH:mm"
        End Sub

        Public Overrides Function Clone() As Object
            Dim c As DataGridViewDateTimePickerXColumn = CType(MyBase.Clone(), DataGridViewDateTimePickerXColumn)
            ' The base Clone does not copy DisplayStyle, so the copy is made here.
            c.DisplayStyle = DisplayStyle
            Return c
        End Function
    End Class

End Namespace

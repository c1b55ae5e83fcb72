''' <summary>
''' The switch the schema steps read: while it is set they return no scripts.
''' </summary>
Module ModStructure
    Private _FlgIgnoreUpdatePrirenor As Boolean = False
    Public Property FlgIgnoreUpdatePrirenor() As Boolean
        Get
            Return _FlgIgnoreUpdatePrirenor
        End Get
        Set(value As Boolean)
            _FlgIgnoreUpdatePrirenor = value
        End Set
    End Property
End Module

''' <summary>
''' Holds the options ImportDb reads: whether to delete an existing record before importing, and
''' which id to delete, with Integer.MinValue meaning no id. Clone copies both values through the
''' copy constructor.
''' </summary>
Public Class ImportPhkConfig
	Implements ICloneable

	Protected _Overwrite As Boolean = False
	Public Property Overwrite As Boolean
		Get
			Return Me._Overwrite
		End Get
		Set(value As Boolean)
			Me._Overwrite = value
		End Set
	End Property

	Protected _IdMauInNew As Integer = Integer.MinValue
	Public Property IdMauInNew As Integer
		Get
			Return Me._IdMauInNew
		End Get
		Set(value As Integer)
			Me._IdMauInNew = value
		End Set
	End Property

	Public Function Clone() As Object Implements ICloneable.Clone
		Return New ImportPhkConfig(Me)
	End Function

	Public Sub New()
	End Sub
	Public Sub New(ByVal obj As ImportPhkConfig)
		Me.Overwrite = obj.Overwrite
		Me.IdMauInNew = obj.IdMauInNew
	End Sub
End Class

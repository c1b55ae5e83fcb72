''' <summary>
''' Holds import options: Overwrite and IdMauInNew, where Integer.MinValue means no id has been set,
''' plus the ImportMauIn and ImportProc flags, which both default to True. Clone returns a new
''' instance built by the copy constructor, which copies all four values. Any option added later
''' must also be copied there, or clones will lose it.
''' </summary>
Public Class ImportRptConfig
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

	Protected _ImportMauIn As Boolean = True
	Public Property ImportMauIn As Boolean
		Get
			Return Me._ImportMauIn
		End Get
		Set(value As Boolean)
			Me._ImportMauIn = value
		End Set
	End Property

	Protected _ImportProc As Boolean = True
	Public Property ImportProc As Boolean
		Get
			Return Me._ImportProc
		End Get
		Set(value As Boolean)
			Me._ImportProc = value
		End Set
	End Property


	Public Function Clone() As Object Implements ICloneable.Clone
		Return New ImportRptConfig(Me)
	End Function

	Public Sub New()
	End Sub
	Public Sub New(ByVal obj As ImportRptConfig)
		Me.Overwrite = obj.Overwrite
		Me.IdMauInNew = obj.IdMauInNew
		Me.ImportMauIn = obj.ImportMauIn
		Me.ImportProc = obj.ImportProc
	End Sub
End Class

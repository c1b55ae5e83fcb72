''' <summary>
''' Empty class declaration with no members, fields or methods of its own.
''' </summary>
Public Class CreateSchema
End Class

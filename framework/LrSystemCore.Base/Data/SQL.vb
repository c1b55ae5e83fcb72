Namespace LrSystemCore

    ''' <summary>One numbered step of a schema/procedure update script: the object it concerns and its T-SQL.</summary>
    Public Class SQL
        Public Property Name As String
        Public Property STT As Integer
        Public Property Content As String

        Public Sub New(ByVal name As String, ByVal stt As Integer, Optional ByVal content As String = "")
            Me.Name = name
            Me.STT = stt
            Me.Content = content
        End Sub
    End Class

    Partial Public Module ModChung
        ''' <summary>The step that creates an empty procedure procName when it is missing (its body is the next step).</summary>
        Public Function CreateProcedure(ByVal procName As String, ByVal stt As Integer) As SQL
            Return New SQL(procName, stt, String.Format("IF OBJECT_ID(N'{0}') IS NULL EXEC('CREATE PROCEDURE {0} AS SET NOCOUNT ON;')", procName))
        End Function
    End Module

End Namespace

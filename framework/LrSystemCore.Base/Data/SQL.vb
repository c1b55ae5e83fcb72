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

        ''' <summary>
        ''' Runs a part's structure steps: every Schema_* function of its CreateSchema gives a JSON list of SQL, and each
        ''' Content runs on the working database (each step checks before it creates or alters). A failing step doesn't
        ''' stop the others; msg gets the messages of those that failed.
        ''' </summary>
        Public Sub CapNhatCauTruc(ByVal oSchema As Object, Optional ByRef msg As String = "")
            msg = ""
            For Each m In oSchema.GetType().GetMethods().Where(Function(x) x.Name.StartsWith("Schema_"))
                ' A step that gives "" (its own checks refused it) has nothing to run.
                For Each s In If(ModSolvoNix.JsonDeserializeObject(CStr(m.Invoke(oSchema, Nothing))), New Object() {})
                    Dim loi As String = ""
                    If Not ModConnectData.duLieuLamViec_.ThucThiSQL(s("Content").ToString(), loi) Then msg &= m.Name & ": " & loi & vbCrLf
                Next
            Next
        End Sub
    End Module

End Namespace

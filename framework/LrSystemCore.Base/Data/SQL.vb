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

        ''' <summary>The step that creates an empty trigger trgName on table when it is missing (its body is the next step).</summary>
        Public Function CreateTrigger(ByVal trgName As String, ByVal table As String, ByVal stt As Integer) As SQL
            Return New SQL(trgName, stt, String.Format("IF OBJECT_ID(N'{0}') IS NULL EXEC('CREATE TRIGGER {0} ON {1} AFTER INSERT AS SET NOCOUNT ON;')", trgName, table))
        End Function

        ''' <summary>
        ''' The step that creates function funcName, giving defaultValue as a value of type kieu, when it is missing (its
        ''' body is the next step).
        ''' </summary>
        Public Function CreateFunction(ByVal funcName As String, ByVal stt As Integer, ByVal kieu As SqlDbType, ByVal defaultValue As String) As SQL
            Return New SQL(funcName, stt, String.Format("IF OBJECT_ID(N'{0}') IS NULL EXEC('CREATE FUNCTION {0}() RETURNS {1} AS BEGIN RETURN {2} END')", funcName, kieu, defaultValue))
        End Function

        ''' <summary>
        ''' Runs the steps of one of a part's structure classes (CreateSchema, CreateStore): each public function that takes
        ''' no argument and gives a String (Schema_*, Schema01_, Store_*, Trg_*), in the order the class declares them,
        ''' gives a JSON list of SQL, and each Content runs on the working database (each step checks before it creates or
        ''' alters). A step that gives "" or an empty script has nothing to run. A step that fails, or throws while it builds
        ''' its SQL, doesn't stop the others; msg gets the messages of those that failed.
        ''' </summary>
        Public Sub CapNhatCauTruc(ByVal oSchema As Object, Optional ByRef msg As String = "")
            msg = ""
            For Each m In oSchema.GetType().GetMethods(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.DeclaredOnly).
                    Where(Function(x) Not x.IsSpecialName AndAlso x.ReturnType Is GetType(String) AndAlso x.GetParameters().Length = 0).OrderBy(Function(x) x.MetadataToken)
                Dim buoc As Object
                Try
                    buoc = ModSolvoNix.JsonDeserializeObject(CStr(m.Invoke(oSchema, Nothing)))
                Catch ex As Exception
                    msg &= m.Name & ": " & If(ex.InnerException, ex).Message & vbCrLf
                    Continue For
                End Try
                For Each s In If(buoc, New Object() {})
                    Dim loi As String = "", lenh As String = s("Content").ToString()
                    If lenh = "" Then Continue For
                    If Not ModConnectData.duLieuLamViec_.ThucThiSQL(lenh, loi) Then msg &= m.Name & ": " & loi & vbCrLf
                Next
            Next
        End Sub
    End Module

End Namespace

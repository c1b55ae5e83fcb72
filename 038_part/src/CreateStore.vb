' Builds JSON lists of SQL scripts for stored procedures and triggers from embedded resources
' keyed by object name. Every key yields a generated check script followed by the resource script,
' numbered by the list's running count. Procedures also read a second resource set whose name is
' built from sMaCoSoKCB.
Imports System
Imports System.Resources
Imports System.Globalization
Imports System.Collections
Imports System.Collections.Generic
Imports System.Reflection
Imports LrSystemCore

Public Class CreateStore
    Public Function Store_CLS_UpdateProc() As String
        '<!Lấy danh sách từ Resource
        Dim SQLs As New List(Of SQL)()
        Dim rsm As ResourceManager = My.Resources.ProcRes.ResourceManager
        Dim rse As ResourceSet = rsm.GetResourceSet(CultureInfo.InvariantCulture, True, False)
        ' In the loop below, each key first gets a check that creates an empty procedure with that
        ' name if none exists, then its own script, so the first key takes indices 0 and 1 and the
        ' second takes 2 and 3.
        Dim re As IDictionaryEnumerator = rse.GetEnumerator()
        '>
        '<!ADD PROCEDURE
        While (re.MoveNext())
            'Thêm SP CHECK
            SQLs.Add(New SQL("Check_" & CStr(re.Key), SQLs.Count, String.Format("IF OBJECT_ID(N'{0}') IS NULL EXEC('CREATE PROCEDURE {1} AS SET NOCOUNT ON;')", CStr(re.Key).ToString(), CStr(re.Key).ToString())))
            'Thêm SP
            SQLs.Add(New SQL(re.Key, SQLs.Count, re.Value.ToString()))
        End While
        'Thêm SP theo cơ sở
        Dim rsm1 As New ResourceManager(String.Format("ProcRes_{0}", sMaCoSoKCB), Assembly.GetExecutingAssembly())
        If rsm1 IsNot Nothing Then
            rse = rsm1.GetResourceSet(CultureInfo.InvariantCulture, True, False)
            ' When no resource set is found for this name, rse is Nothing and the list holds only
            ' the common procedures.
            If rse IsNot Nothing Then
                re = rse.GetEnumerator()
                While (re.MoveNext())
                    'Thêm SP CHECK
                    SQLs.Add(New SQL("Check_" & CStr(re.Key), SQLs.Count, String.Format("IF OBJECT_ID(N'{0}') IS NULL EXEC('CREATE PROCEDURE {1} AS SET NOCOUNT ON;')", CStr(re.Key).ToString(), CStr(re.Key).ToString())))
                    'Thêm SP
                    SQLs.Add(New SQL(re.Key, SQLs.Count, re.Value.ToString()))
                End While
            End If
        End If
        '>
        Return JsonSerializeObject(SQLs.ToArray())
    End Function

    Public Function Store_CLS_UpdateTrigger() As String
        '<!Lấy danh sách từ Resource
        Dim SQLs As New List(Of SQL)()
        Dim rsm As ResourceManager = My.Resources.TriggerRes.ResourceManager
        Dim rse As ResourceSet = rsm.GetResourceSet(CultureInfo.InvariantCulture, True, False)
        ' For triggers, the check drops any existing trigger with the key's name before the
        ' resource script is added.
        Dim re As IDictionaryEnumerator = rse.GetEnumerator()
        '>
        '<!ADD TRIGGER
        While (re.MoveNext())
            'Thêm CHECK
            SQLs.Add(New SQL("Check_" & CStr(re.Key), SQLs.Count, String.Format("IF OBJECT_ID(N'{0}') IS NOT NULL EXEC('DROP TRIGGER {1}')", CStr(re.Key).ToString(), CStr(re.Key).ToString())))
            'Thêm
            SQLs.Add(New SQL(re.Key, SQLs.Count, re.Value.ToString()))
        End While
        '>
        Return JsonSerializeObject(SQLs.ToArray())
    End Function

End Class

Imports System.Runtime.CompilerServices

''' <summary>
''' The ModSystem helpers as this project's files call them. Its files import both CommonComponents(.ModSystem) and
''' LrSystemCore, where ModSystem names LrSystemCore's session module and the helpers exist twice (ModSystemUlt,
''' ModPrirenorSys); this module of the project's own namespace is found first, so each call reaches one declaration.
''' The code is LrSystemCore.ModPrirenorSys's.
''' </summary>
Friend Module ModSystem
    Public Function IsNullOrEmpty(ByVal value As Object) As Boolean
        Return LrSystemCore.ModPrirenorSys.IsNullOrEmpty(value)
    End Function
    Public Function IsNullOrEmpty(ByVal value As Object, ByVal defaultValue As Object) As Object
        Return LrSystemCore.ModPrirenorSys.IsNullOrEmpty(value, defaultValue)
    End Function
    Public Function IsDBNull(ByVal value As Object) As Boolean
        Return LrSystemCore.ModPrirenorSys.IsDBNull(value)
    End Function
    Public Function IsDBNull(ByVal value As Object, ByVal defaultValue As Object) As Object
        Return LrSystemCore.ModPrirenorSys.IsDBNull(value, defaultValue)
    End Function
    Public Sub WipeText(ByVal ParamArray items() As Object)
        LrSystemCore.ModPrirenorSys.WipeText(items)
    End Sub
    Public Sub CopyDataTo(ByVal source As DataRow, ByVal target As DataRow)
        LrSystemCore.ModPrirenorSys.CopyDataTo(source, target)
    End Sub
    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Function GetCurrentMethodName() As String
        Return New StackFrame(1).GetMethod().Name
    End Function
    Public ReadOnly Property bTaiKhoanPhanMem_ As Boolean
        Get
            Return LrSystemCore.ModSystem.bTaiKhoanPhanMem_
        End Get
    End Property
End Module

' Loads the CommonPrint.dll assembly at run time and forwards calls to the Shared methods of its
' PrtFileHelper type through reflection. The first call to any public member goes through
' InitAssembly, which builds one instance whose constructor finds or loads the assembly, resolves
' the type and caches one MethodInfo per supported overload in Shared fields. Each wrapper then
' packs its arguments into an object array, invokes the cached method with no target instance, and
' copies ByRef values back out of that array. If loading fails, every cached field is reset to
' Nothing so the next call retries from the start.
Imports CommonComponents
Imports CommonPrint

''' <summary>
''' Lớp Class dùng dynamic assembly &amp; type cho CommonPrint.PrtFileHelper.
''' Thêm tham chiếu dll CommonPrint.dll, tránh tham chiếu LrGoiCls.dll
''' </summary>
Public Class DynPrtFileHelper

    ''' <summary>
    ''' File name looked up in the directory of the entry assembly; the assembly name and namespace
    ''' below are used separately to match an already loaded assembly and to build the full type
    ''' name.
    ''' </summary>
    Const _dllName As String = "CommonPrint.dll"
    Const _assName As String = "CommonPrint"
    Const _assNamespace As String = "CommonPrint"
    Const _typeName As String = "PrtFileHelper"

    ''' <summary>
    ''' Set only after the constructor finishes without throwing, so a non-Nothing value means the
    ''' assembly, type and method lookups have already run.
    ''' </summary>
    Private Shared _defHelper As DynPrtFileHelper = Nothing
    ''' <summary>
    ''' Cached loaded assembly; InitAssemblyInternal skips all loading work while it is set.
    ''' </summary>
    Private Shared _assInfo As Reflection.Assembly = Nothing
    Private Shared _typePrtFileHelper As System.Type = Nothing

#Region "Module-Info"
    ''' <summary>
    ''' Each MethodInfo below is filled once by InitAssemblyInternal and stays Nothing when no
    ''' matching overload exists, in which case only the wrapper using it throws, not the whole
    ''' class.
    ''' </summary>
    Private Shared _mInfoBuildPrtCfgDataSetDb3p As Reflection.MethodInfo = Nothing '((db, ds, msg)
    Private Shared _mInfoBuildPrtCfgDataSet2p As Reflection.MethodInfo = Nothing '((ds, msg)
    Private Shared _mInfoImportPrtCfgDataSetDb3p As Reflection.MethodInfo = Nothing '((db, fileName, msg))
    Private Shared _mInfoImportPrtCfgDataSet2p As Reflection.MethodInfo = Nothing '((fileName, msg))
    Private Shared _mInfoImportDb6pAr As Reflection.MethodInfo = Nothing '((db, fileNames, keyMauIn, config, msg, idMau))
    Private Shared _mInfoImport5pAr As Reflection.MethodInfo = Nothing '((fileNames, keyMauIn, config, msg, idMau))
    Private Shared _mInfoImportDb6pSg As Reflection.MethodInfo = Nothing '((db, fileName, keyMauIn, config, msg, idMauIn))
    Private Shared _mInfoImport5pSg As Reflection.MethodInfo = Nothing '((fileName, keyMauIn, config, msg, idMauIn))
    Private Shared _mInfoImportDb4p As Reflection.MethodInfo = Nothing '((db, fileName, keyMauIn,  msg))
    Private Shared _mInfoImport3p As Reflection.MethodInfo = Nothing '((fileName, keyMauIn,  msg))
    Private Shared _mInfoImportDataSetDb6p As Reflection.MethodInfo = Nothing '((db, ds, keyMauIn, config, msg, idMauIn))
    Private Shared _mInfoImportDataSet3p As Reflection.MethodInfo = Nothing '((ds, keyMauIn,  msg))
    Private Shared _mInfoGetPrtExportDataDb3p As Reflection.MethodInfo = Nothing '((db, idMauIn,  msg))
    Private Shared _mInfoGetPrtExportData2p As Reflection.MethodInfo = Nothing '((idMauIn,  msg))
    Private Shared _mInfoExportDb5p As Reflection.MethodInfo = Nothing '((db, idMauIn, fileName, config, msg))
    Private Shared _mInfoExport4p As Reflection.MethodInfo = Nothing '((idMauIn, fileName, config, msg))
    Private Shared _mInfoExportDb4p As Reflection.MethodInfo = Nothing '((db, idMauIn, fileName, msg))
    Private Shared _mInfoExport3p As Reflection.MethodInfo = Nothing '((idMauIn, fileName, msg))
#End Region

#Region "{ Properties & Methods }"

    ''' <summary>
    ''' Forces loading before returning the resolved type, so callers never see the type
    ''' uninitialized unless loading throws.
    ''' </summary>
    Public Shared ReadOnly Property TypePrintHelper() As Type
        Get
            InitAssembly()
            Return _typePrtFileHelper
        End Get
    End Property

    ''' <summary>
    ''' Runs the load at most once per successful attempt; if the constructor throws, _defHelper is
    ''' never assigned and a later call tries again.
    ''' </summary>
    Public Shared Sub InitAssembly()
        If _defHelper IsNot Nothing Then
        Else
            _defHelper = New DynPrtFileHelper()
            ' Called only on the first successful load, after the reflection cache is filled.
            ModPrintSupport.InitAgents()
        End If
    End Sub

    ''' <summary>
    ''' Every wrapper follows the same order: ensure loading, check that its overload was found,
    ''' invoke with argument order matching the target signature, then read ByRef results back by
    ''' index.
    ''' </summary>
    Public Shared Function BuildPrtCfgDataSetDb(db As IDatabaseAccess, ds As DataSet, ByRef msg As String) As DataSet
        InitAssembly()
        If _mInfoBuildPrtCfgDataSetDb3p Is Nothing Then
            ' The message means the method named by the current wrapper was not found on the
            ' loaded type.
            Throw New Exception("Không tìm thấy Method " & ModSystem.GetCurrentMethodName() & " thuộc Type " & _typePrtFileHelper.Name)
        End If
        ' Invoke is given Nothing as the target, so the resolved methods are expected to be
        ' Shared; Invoke writes ByRef parameter results back into ps, not into the caller's
        ' variables.
        Dim ps() = {db, ds, msg}, ret = _mInfoBuildPrtCfgDataSetDb3p.Invoke(Nothing, ps)
        ' msg is the third argument, so its updated value is read from index 2; changing the
        ' argument order here requires changing this index too.
        msg = CStr(ps(2))
        Return CType(ret, DataSet)
    End Function

    Public Shared Function BuildPrtCfgDataSet(ds As DataSet, ByRef msg As String) As DataSet
        InitAssembly()
        If _mInfoBuildPrtCfgDataSet2p Is Nothing Then
            Throw New Exception("Không tìm thấy Method " & ModSystem.GetCurrentMethodName() & " thuộc Type " & _typePrtFileHelper.Name)
        End If
        Dim ps() = {ds, msg}, ret = _mInfoBuildPrtCfgDataSet2p.Invoke(Nothing, ps)
        msg = CStr(ps(1))
        Return CType(ret, DataSet)
    End Function
    ''' <summary>
    ''' Same pattern with a file name in place of the DataSet; the updated message is again taken
    ''' from the last slot.
    ''' </summary>
    Public Shared Function ImportPrtCfgDataSetDb(db As IDatabaseAccess, fileName As String, ByRef msg As String) As DataSet
        InitAssembly()
        If _mInfoImportPrtCfgDataSetDb3p Is Nothing Then
            Throw New Exception("Không tìm thấy Method " & ModSystem.GetCurrentMethodName() & " thuộc Type " & _typePrtFileHelper.Name)
        End If
        Dim ps() = {db, fileName, msg}, ret = _mInfoImportPrtCfgDataSetDb3p.Invoke(Nothing, ps)
        msg = CStr(ps(2))
        Return CType(ret, DataSet)
    End Function

    Public Shared Function ImportPrtCfgDataSet(fileName As String, ByRef msg As String) As DataSet
        InitAssembly()
        If _mInfoImportPrtCfgDataSet2p Is Nothing Then
            Throw New Exception("Không tìm thấy Method " & ModSystem.GetCurrentMethodName() & " thuộc Type " & _typePrtFileHelper.Name)
        End If
        Dim ps() = {fileName, msg}, ret = _mInfoImportPrtCfgDataSet2p.Invoke(Nothing, ps)
        msg = CStr(ps(1))
        Return CType(ret, DataSet)
    End Function

    ''' <summary>
    ''' Array overload: several file names in, and idMauInOut may be replaced by whatever array the
    ''' target method stores in its last parameter.
    ''' </summary>
    Public Shared Sub ImportDb(db As IDatabaseAccess, fileNames() As String, keyMauIn As String, config As ImportPrtConfig, ByRef msg As String, ByRef idMauInOut() As Integer)
        InitAssembly()
        If _mInfoImportDb6pAr Is Nothing Then
            Throw New Exception("Không tìm thấy Method " & ModSystem.GetCurrentMethodName() & " thuộc Type " & _typePrtFileHelper.Name)
        End If
        ' Slot order must match the target overload chosen in InitAssemblyInternal by the name of
        ' its second parameter.
        Dim ps() = {db, fileNames, keyMauIn, config, msg, idMauInOut}
        _mInfoImportDb6pAr.Invoke(Nothing, ps)
        msg = CStr(ps(4))
        ' The array comes back boxed as Object and is cast back; if the target leaves it
        ' unchanged, the caller gets the same reference.
        idMauInOut = CType(ps(5), Integer())
    End Sub

    Public Shared Sub Import(fileNames() As String, keyMauIn As String, config As ImportPrtConfig, ByRef msg As String, ByRef idMauInOut() As Integer)
        InitAssembly()
        If _mInfoImport5pAr Is Nothing Then
            Throw New Exception("Không tìm thấy Method " & ModSystem.GetCurrentMethodName() & " thuộc Type " & _typePrtFileHelper.Name)
        End If
        Dim ps() = {fileNames, keyMauIn, config, msg, idMauInOut}
        _mInfoImport5pAr.Invoke(Nothing, ps)
        msg = CStr(ps(3))
        idMauInOut = CType(ps(4), Integer())
    End Sub

    ''' <summary>
    ''' Single-file overload; for example ImportDb(db, "a.xml", key, cfg, msg, 5) builds ps = {db,
    ''' "a.xml", key, cfg, msg, 5}, and after the call msg comes from ps(4) and the id from ps(5).
    ''' </summary>
    Public Shared Sub ImportDb(db As IDatabaseAccess, fileName As String, keyMauIn As String, config As ImportPrtConfig, ByRef msg As String, ByRef idMauInOut As Integer)
        InitAssembly()
        If _mInfoImportDb6pSg Is Nothing Then
            Throw New Exception("Không tìm thấy Method " & ModSystem.GetCurrentMethodName() & " thuộc Type " & _typePrtFileHelper.Name)
        End If
        Dim ps() = {db, fileName, keyMauIn, config, msg, idMauInOut}
        _mInfoImportDb6pSg.Invoke(Nothing, ps)
        msg = CStr(ps(4))
        ' The Integer was boxed into ps, so the value written by the target is unboxed here.
        idMauInOut = CType(ps(5), Integer)
    End Sub
    Public Shared Sub Import(fileName As String, keyMauIn As String, config As ImportPrtConfig, ByRef msg As String, ByRef idMauInOut As Integer)
        InitAssembly()
        If _mInfoImport5pSg Is Nothing Then
            Throw New Exception("Không tìm thấy Method " & ModSystem.GetCurrentMethodName() & " thuộc Type " & _typePrtFileHelper.Name)
        End If
        Dim ps() = {fileName, keyMauIn, config, msg, idMauInOut}
        _mInfoImport5pSg.Invoke(Nothing, ps)
        msg = CStr(ps(3))
        idMauInOut = CType(ps(4), Integer)
    End Sub
    ''' <summary>
    ''' Overload without config or id output; only the message is returned through ps(3).
    ''' </summary>
    Public Shared Sub ImportDb(db As IDatabaseAccess, fileName As String, keyMauIn As String, ByRef msg As String)
        InitAssembly()
        If _mInfoImportDb4p Is Nothing Then
            Throw New Exception("Không tìm thấy Method " & ModSystem.GetCurrentMethodName() & " thuộc Type " & _typePrtFileHelper.Name)
        End If
        Dim ps() = {db, fileName, keyMauIn, msg}
        _mInfoImportDb4p.Invoke(Nothing, ps)
        msg = CStr(ps(3))
    End Sub
    Public Shared Sub Import(fileName As String, keyMauIn As String, ByRef msg As String)
        InitAssembly()
        If _mInfoImport3p Is Nothing Then
            Throw New Exception("Không tìm thấy Method " & ModSystem.GetCurrentMethodName() & " thuộc Type " & _typePrtFileHelper.Name)
        End If
        Dim ps() = {fileName, keyMauIn, msg}
        _mInfoImport3p.Invoke(Nothing, ps)
        msg = CStr(ps(2))
    End Sub

    ''' <summary>
    ''' Imports from an in-memory DataSet instead of files, with the same message and id slots as
    ''' the single-file ImportDb.
    ''' </summary>
    Public Shared Sub ImportDataSetDb(db As IDatabaseAccess, ds As DataSet, keyMauIn As String, config As ImportPrtConfig, ByRef msg As String, ByRef idMauInOut As Integer)
        InitAssembly()
        If _mInfoImportDataSetDb6p Is Nothing Then
            Throw New Exception("Không tìm thấy Method " & ModSystem.GetCurrentMethodName() & " thuộc Type " & _typePrtFileHelper.Name)
        End If
        Dim ps() = {db, ds, keyMauIn, config, msg, idMauInOut}
        _mInfoImportDataSetDb6p.Invoke(Nothing, ps)
        msg = CStr(ps(4))
        idMauInOut = CType(ps(5), Integer)
    End Sub
    Public Shared Sub ImportDataSet(ds As DataSet, keyMauIn As String, ByRef msg As String)
        InitAssembly()
        If _mInfoImportDataSet3p Is Nothing Then
            Throw New Exception("Không tìm thấy Method " & ModSystem.GetCurrentMethodName() & " thuộc Type " & _typePrtFileHelper.Name)
        End If
        Dim ps() = {ds, keyMauIn, msg}
        _mInfoImportDataSet3p.Invoke(Nothing, ps)
        msg = CStr(ps(2))
    End Sub

    ''' <summary>
    ''' Returns whatever DataSet the target returns; a Nothing result is passed through unchanged by
    ''' CType.
    ''' </summary>
    Public Shared Function GetPrtExportDataDb(db As IDatabaseAccess, idMauIn As Integer, ByRef msg As String) As DataSet
        InitAssembly()
        If _mInfoGetPrtExportDataDb3p Is Nothing Then
            Throw New Exception("Không tìm thấy Method " & ModSystem.GetCurrentMethodName() & " thuộc Type " & _typePrtFileHelper.Name)
        End If
        Dim ps() = {db, idMauIn, msg}, ret = _mInfoGetPrtExportDataDb3p.Invoke(Nothing, ps)
        msg = CStr(ps(2))
        Return CType(ret, DataSet)
    End Function

    Public Shared Function GetPrtExportData(idMauIn As Integer, ByRef msg As String) As DataSet
        InitAssembly()
        If _mInfoGetPrtExportData2p Is Nothing Then
            Throw New Exception("Không tìm thấy Method " & ModSystem.GetCurrentMethodName() & " thuộc Type " & _typePrtFileHelper.Name)
        End If
        Dim ps() = {idMauIn, msg}, ret = _mInfoGetPrtExportData2p.Invoke(Nothing, ps)
        msg = CStr(ps(1))
        Return CType(ret, DataSet)
    End Function

    ''' <summary>
    ''' Export overloads carry no output besides msg, which is always the last argument.
    ''' </summary>
    Public Shared Sub ExportDb(db As IDatabaseAccess, idMauIn As Integer, fileName As String, config As ExportPrtConfig, ByRef msg As String)
        InitAssembly()
        If _mInfoExportDb5p Is Nothing Then
            Throw New Exception("Không tìm thấy Method " & ModSystem.GetCurrentMethodName() & " thuộc Type " & _typePrtFileHelper.Name)
        End If
        Dim ps() = {db, idMauIn, fileName, config, msg}
        _mInfoExportDb5p.Invoke(Nothing, ps)
        msg = CStr(ps(4))
    End Sub

    ''' <summary>
    ''' Variant without a database handle; msg moves to index 3 because the argument list is one
    ''' shorter.
    ''' </summary>
    Public Shared Sub Export(idMauIn As Integer, fileName As String, config As ExportPrtConfig, ByRef msg As String)
        InitAssembly()
        If _mInfoExport4p Is Nothing Then
            Throw New Exception("Không tìm thấy Method " & ModSystem.GetCurrentMethodName() & " thuộc Type " & _typePrtFileHelper.Name)
        End If
        Dim ps() = {idMauIn, fileName, config, msg}
        _mInfoExport4p.Invoke(Nothing, ps)
        msg = CStr(ps(3))
    End Sub

    ''' <summary>
    ''' Four-argument ExportDb, told apart from the four-argument Export only by method name in the
    ''' lookup.
    ''' </summary>
    Public Shared Sub ExportDb(db As IDatabaseAccess, idMauIn As Integer, fileName As String, ByRef msg As String)
        InitAssembly()
        If _mInfoExportDb4p Is Nothing Then
            Throw New Exception("Không tìm thấy Method " & ModSystem.GetCurrentMethodName() & " thuộc Type " & _typePrtFileHelper.Name)
        End If
        Dim ps() = {db, idMauIn, fileName, msg}
        _mInfoExportDb4p.Invoke(Nothing, ps)
        msg = CStr(ps(3))
    End Sub
    ''' <summary>
    ''' Shortest export form: id, file and message, with msg read back from index 2.
    ''' </summary>
    Public Shared Sub Export(idMauIn As Integer, fileName As String, ByRef msg As String)
        InitAssembly()
        If _mInfoExport3p Is Nothing Then
            Throw New Exception("Không tìm thấy Method " & ModSystem.GetCurrentMethodName() & " thuộc Type " & _typePrtFileHelper.Name)
        End If
        Dim ps() = {idMauIn, fileName, msg}
        _mInfoExport3p.Invoke(Nothing, ps)
        msg = CStr(ps(2))
    End Sub
#End Region

#Region "{ Methods }"

    ''' <summary>
    ''' Does all the loading work; every failure path clears the Shared cache before throwing so no
    ''' partly filled state survives.
    ''' </summary>
    Private Sub InitAssemblyInternal()
        If _assInfo IsNot Nothing Then
        Else
            ' The dll must sit beside the entry executable, not beside this assembly.
            Dim dir = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location)
            Dim ass = IO.Path.Combine(dir, _dllName)
            ' Checks the file even when an assembly with the same name is already loaded in the
            ' domain, so a missing file stops initialization either way.
            If Not IO.File.Exists(ass) Then
                ClearAssemblyInternal()
                Throw New Exception("Không tìm thấy file " + _dllName + " tại thư mục " + dir + ", xin vui lòng kiểm tra lại.")
            End If

            Try
                ' Reuses an assembly already in the current AppDomain with the simple name
                ' CommonPrint, which avoids loading a second copy with distinct types.
                Dim asmList = AppDomain.CurrentDomain.GetAssemblies()
                _assInfo = asmList.FirstOrDefault(Function(asm) asm.GetName.Name = _assName)
                If _assInfo Is Nothing Then
                    ' Loads from the file bytes rather than the path, so the loaded assembly
                    ' carries no file location.
                    Dim df = IO.File.ReadAllBytes(ass)
                    If Not String.IsNullOrEmpty(ass) Then
                        _assInfo = System.Reflection.Assembly.Load(df)
                    End If
                End If
            Catch ex As Exception
                ' Any load error is wrapped with the full original exception text after the cache
                ' is cleared.
                ClearAssemblyInternal() : Throw New Exception("Lỗi khi nạp file " + _dllName + ": " + ex.ToString)
            End Try

            ' Reached when the search found nothing and no load occurred.
            If _assInfo Is Nothing Then
                ClearAssemblyInternal() : Throw New Exception("Lỗi khi nạp " + _dllName + ": _assInfo Nothing.")
            End If

            ' Builds "CommonPrint.PrtFileHelper", or just the type name when the namespace is
            ' empty; the lookup ignores case and returns Nothing instead of throwing when the type
            ' is absent.
            _typePrtFileHelper = _assInfo.GetType((If(ModSystem.IsNullOrEmpty(_assNamespace), "", _assNamespace & ".") & _typeName), False, True)
            If _typePrtFileHelper Is Nothing Then
                ' The assembly name is read before clearing because clearing sets _assInfo to
                ' Nothing.
                Dim loadedAssName As String = _assInfo.GetName.Name
                ClearAssemblyInternal()
                Throw New Exception("Không tìm thấy Type " & _typeName & " thuộc thuộc Assembly " & loadedAssName)
            End If

            Const bIns As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public
            ' Includes public Shared and instance methods, while the wrappers invoke without a
            ' target.
            Dim ms = _typePrtFileHelper.GetMethods(bIns)

            ' Overloads are chosen by name and parameter count; when several match, FirstOrDefault
            ' keeps the first in the order returned by GetMethods.
            _mInfoBuildPrtCfgDataSetDb3p = ms.Where(Function(m) m.Name = "BuildPrtCfgDataSetDb").Where(Function(m) m.GetParameters.Count = 3).FirstOrDefault '((db, ds, msg)
            _mInfoBuildPrtCfgDataSet2p = ms.Where(Function(m) m.Name = "BuildPrtCfgDataSet").Where(Function(m) m.GetParameters.Count = 2).FirstOrDefault '((ds, msg)
            _mInfoImportPrtCfgDataSetDb3p = ms.Where(Function(m) m.Name = "ImportPrtCfgDataSetDb").Where(Function(m) m.GetParameters.Count = 3).FirstOrDefault '((db, fileName, msg))
            _mInfoImportPrtCfgDataSet2p = ms.Where(Function(m) m.Name = "ImportPrtCfgDataSet").Where(Function(m) m.GetParameters.Count = 2).FirstOrDefault '((fileName, msg))
            ' Both ImportDb overloads have six parameters, so the second parameter's name,
            ' fileNames versus fileName, decides which one is the array form.
            _mInfoImportDb6pAr = ms.Where(Function(m) m.Name = "ImportDb").Where(Function(m)
                                                                               Dim p = m.GetParameters
                                                                               Return p.Count = 6 AndAlso p(1).Name = "fileNames"
                                                                           End Function).FirstOrDefault '((db, fileNames, keyMauIn, config, msg, idMau))
            ' Same tie-break for the two five-parameter Import overloads, using the first
            ' parameter's name.
            _mInfoImport5pAr = ms.Where(Function(m) m.Name = "Import").Where(Function(m)
                                                                           Dim p = m.GetParameters
                                                                           Return p.Count = 5 AndAlso p(0).Name = "fileNames"
                                                                       End Function).FirstOrDefault '((fileNames, keyMauIn, config, msg, idMau))
            _mInfoImportDb6pSg = ms.Where(Function(m) m.Name = "ImportDb").Where(Function(m)
                                                                               Dim p = m.GetParameters
                                                                               Return p.Count = 6 AndAlso p(1).Name = "fileName"
                                                                           End Function).FirstOrDefault '((db, fileName, keyMauIn, config, msg, idMauIn))
            _mInfoImport5pSg = ms.Where(Function(m) m.Name = "Import").Where(Function(m)
                                                                           Dim p = m.GetParameters
                                                                           Return p.Count = 5 AndAlso p(0).Name = "fileName"
                                                                       End Function).FirstOrDefault '((fileName, keyMauIn, config, msg, idMauIn))
            ' Only one ImportDb overload has four parameters, so count alone separates it from the
            ' six-parameter ones.
            _mInfoImportDb4p = ms.Where(Function(m) m.Name = "ImportDb").Where(Function(m) m.GetParameters.Count = 4).FirstOrDefault '((db, fileName, keyMauIn,  msg))
            _mInfoImport3p = ms.Where(Function(m) m.Name = "Import").Where(Function(m) m.GetParameters.Count = 3).FirstOrDefault '((fileName, keyMauIn,  msg))
            _mInfoImportDataSetDb6p = ms.Where(Function(m) m.Name = "ImportDataSetDb").Where(Function(m) m.GetParameters.Count = 6).FirstOrDefault '((db, ds, keyMauIn, config, msg, idMauIn))
            _mInfoImportDataSet3p = ms.Where(Function(m) m.Name = "ImportDataSet").Where(Function(m) m.GetParameters.Count = 3).FirstOrDefault '((ds, keyMauIn,  msg))
            _mInfoGetPrtExportDataDb3p = ms.Where(Function(m) m.Name = "GetPrtExportDataDb").Where(Function(m) m.GetParameters.Count = 3).FirstOrDefault '((db, idMauIn,  msg))
            _mInfoGetPrtExportData2p = ms.Where(Function(m) m.Name = "GetPrtExportData").Where(Function(m) m.GetParameters.Count = 2).FirstOrDefault '((idMauIn,  msg))
            ' ExportDb and Export share parameter counts with each other but differ in name, so
            ' count only has to split the overloads within each name.
            _mInfoExportDb5p = ms.Where(Function(m) m.Name = "ExportDb").Where(Function(m) m.GetParameters.Count = 5).FirstOrDefault '((db, idMauIn, fileName, config, msg))
            _mInfoExport4p = ms.Where(Function(m) m.Name = "Export").Where(Function(m) m.GetParameters.Count = 4).FirstOrDefault '((idMauIn, fileName, config, msg))
            _mInfoExportDb4p = ms.Where(Function(m) m.Name = "ExportDb").Where(Function(m) m.GetParameters.Count = 4).FirstOrDefault '((db, idMauIn, fileName, msg))
            _mInfoExport3p = ms.Where(Function(m) m.Name = "Export").Where(Function(m) m.GetParameters.Count = 3).FirstOrDefault '((idMauIn, fileName, msg))
        End If

    End Sub

    ''' <summary>
    ''' Resets every Shared and instance field of this class that is neither Const nor ReadOnly,
    ''' covering the assembly, the type and all MethodInfo fields without listing them.
    ''' </summary>
    Private Sub ClearAssemblyInternal()
        Dim vars = Me.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Where(Function(info) Not info.IsLiteral AndAlso Not info.IsInitOnly).ToArray
        ' Passing Nothing as the target is accepted for Shared fields.
        vars.ToList.ForEach(Sub(info) info.SetValue(Nothing, Nothing))
    End Sub

    ''' <summary>
    ''' Construction performs the load, so creating the instance in InitAssembly is what triggers
    ''' reflection setup.
    ''' </summary>
    Public Sub New()
        Me.InitAssemblyInternal()
    End Sub

#End Region

End Class

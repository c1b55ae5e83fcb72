' Sets up application-wide startup hooks: it resolves two DLLs from a subfolder next to the
' executable, installs handlers that log unhandled exceptions and show them in a message box, and
' reads the configuration. OnStartup registers everything before the base startup runs, so later
' assembly loads and exceptions already reach these handlers. SaveLog is the shared log writer for
' both exception handlers.
Imports System.Reflection
Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms

Namespace My

    Partial Class MyApplication

        Protected Overrides Function OnStartup(eventArgs As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) As Boolean
            ' Code ở đây được chạy trước khi event Application Startup() được tạo ra
            AddHandler System.AppDomain.CurrentDomain.AssemblyResolve, AddressOf AppDomain_AssemblyResolve
            ' Đoạn Code của event handler để bắt sự kiện lỗi unhandle exception của Winforms
            If Not System.Diagnostics.Debugger.IsAttached Then
                ' The handlers are skipped while a debugger is attached, so exceptions then break
                ' into the debugger instead of being logged and shown.
                AddHandler My.Application.UnhandledException, AddressOf Aplication_UnhandledException
                AddHandler System.AppDomain.CurrentDomain.UnhandledException, AddressOf AppDomain_UnhandledException
            End If
            ' Configuration is read before base startup continues, so the main form can use it
            ' when it is created.
            XmlConfigs.ReadConfig()
            Return MyBase.OnStartup(eventArgs)
        End Function

        Private Function AppDomain_AssemblyResolve(ByVal sender As Object, ByVal args As System.ResolveEventArgs) As Reflection.Assembly
            Dim baseDir = System.IO.Path.GetDirectoryName(GetType(frmMain).Assembly.Location)
            ' args.Name is the full assembly name, for example "KySoXML_VNPT, Version=...", so
            ' IndexOf = 0 checks that it starts with the simple name.
            If args.Name.IndexOf("KySoXML_VNPT") = 0 Then
                Dim dllPath As String = System.IO.Path.Combine(baseDir, "VNPTSign", "KySoXML_VNPT.dll")
                Return LoadAssembly(dllPath)
            ElseIf args.Name.IndexOf("VnptHashSignatures") = 0 Then
                Dim dllPath As String = System.IO.Path.Combine(baseDir, "VNPTSign", "VnptHashSignatures.dll")
                Return LoadAssembly(dllPath)
            Else
                ' Returning Nothing for any other name leaves resolution to the runtime's normal
                ' failure.
                Return Nothing
            End If
        End Function

        Public Sub Aplication_UnhandledException(ByVal sender As Object, ByVal e As ApplicationServices.UnhandledExceptionEventArgs)
            ' There is one log file per day, named day, month and two-digit year. It goes under
            ' the working directory in Logs, assembly name, declaring type and method name.
            SaveLog(e.Exception.ToString, DateTime.Now.ToString("ddMMyy"), Path.Combine(Directory.GetCurrentDirectory(), "Logs", Assembly.GetExecutingAssembly().GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name))
            ' The type is matched by name. These two exceptions occur when a loaded DLL lacks a
            ' member this code was built against, so the app is treated as incompatible and
            ' closed.
            If e.Exception.GetType().Name = "MissingMethodException" OrElse e.Exception.GetType().Name = "MissingFieldException" Then
                Dim strText = "Phiên bản XmlTool hiện tại đang chạy không tương thích với các DLL liên quan." & vbCrLf & _
                            "Xin vui lòng kiểm tra lại!!!" & vbCrLf & vbCrLf & "Lỗi: " & e.Exception.ToString

                MessageBox.Show(strText, "Lỗi hệ thống", MessageBoxButtons.OK, MessageBoxIcon.Error)

                e.ExitApplication = True
            Else
                MessageBox.Show(e.Exception.ToString(), "Lỗi hệ thống", MessageBoxButtons.OK, MessageBoxIcon.Error)
                'Khi xảy ra lỗi bình thường
                e.ExitApplication = False
            End If
        End Sub

        ''' <summary>
        ''' This catches exceptions the Windows Forms handler does not see, such as those from other
        ''' threads, and it has no option to keep the process alive.
        ''' </summary>
        Private Sub AppDomain_UnhandledException(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
            SaveLog(e.ExceptionObject.ToString, DateTime.Now.ToString("ddMMyy"), Path.Combine(Directory.GetCurrentDirectory(), "Logs", Assembly.GetExecutingAssembly().GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name))
            MessageBox.Show(e.ExceptionObject.ToString(), "Lỗi hệ thống", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Sub

        Private Function LoadAssembly(ByVal assemblyPath As String) As Assembly
            Dim loadedAssembly As Assembly = Nothing

            Try
                ' On failure the catch shows a message and Nothing is returned, so the original
                ' assembly load still fails.
                loadedAssembly = Assembly.LoadFrom(assemblyPath)
            Catch ex As Exception
                Dim assemblyDir As String = Path.GetDirectoryName(assemblyPath)

                MessageBox.Show("Không tìm thấy file [KySoXML_VNPT.dll] tại đường dẫn [" & assemblyPath & "]")

            End Try
            Return loadedAssembly
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)> _
        Public Shared Function GetCurrentMethod() As String
            Return MethodBase.GetCurrentMethod().Name
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)> _
        Public Shared Function GetCurrentDeclaringType() As String
            Return MethodBase.GetCurrentMethod().DeclaringType.Name
        End Function

        Public Shared Sub SaveLog(ByVal text As String, ByVal filename As String, Optional ByVal dir As String = Nothing)
            If String.IsNullOrEmpty(dir) Then
                ' Without a dir, logs go under the application directory in Logs and the assembly
                ' name.
                dir = Path.Combine(My.Application.Info.DirectoryPath, "Logs", Assembly.GetExecutingAssembly().GetName().Name)
            End If

            If Not Directory.Exists(dir) Then
                Directory.CreateDirectory(dir)
            End If

            ' Each entry is appended after two blank lines and a timestamped separator line, so
            ' repeated calls accumulate in the same daily file.
            File.AppendAllText(Path.Combine(dir, filename), vbCrLf & vbCrLf & "--------------------" & DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & "--------------------" & vbCrLf & text)
        End Sub


    End Class


End Namespace

' Stand-in for the mobile push-notification service that 038's SendNotification.Send (APINet40.Post) posts to: the
' URL is the caller's, point it at this endpoint. It accepts any POSTed JSON notification
' ({"token","title","body","data","username"}), keeps it for the process, and answers {"success":true}. Nothing is pushed.
' Run:  mono NotificationStandIn.exe [http://localhost:8767/notification/]
Imports System.Net
Imports System.Text

Public Class NotificationService
    Private Shared _listener As HttpListener
    ''' <summary>The notifications received (for tests).</summary>
    Public Shared ReadOnly DaNhan As New List(Of String)

    Public Shared Sub Start(prefix As String)
        If _listener IsNot Nothing Then Return
        _listener = New HttpListener()
        _listener.Prefixes.Add(prefix)
        _listener.Start()
        _listener.BeginGetContext(AddressOf OnRequest, Nothing)
    End Sub

    Public Shared Sub [Stop]()
        If _listener Is Nothing Then Return
        _listener.Close() : _listener = Nothing
    End Sub

    Private Shared Sub OnRequest(ar As IAsyncResult)
        Dim l = _listener
        If l Is Nothing Then Return
        Dim ctx As HttpListenerContext
        Try
            ctx = l.EndGetContext(ar)
        Catch ex As Exception
            Return
        End Try
        l.BeginGetContext(AddressOf OnRequest, Nothing)
        Using r As New IO.StreamReader(ctx.Request.InputStream, Encoding.UTF8)
            Dim body = r.ReadToEnd()
            SyncLock DaNhan
                DaNhan.Add(body)
            End SyncLock
        End Using
        Dim ans = Encoding.UTF8.GetBytes("{""success"":true}")
        ctx.Response.ContentType = "application/json"
        ctx.Response.OutputStream.Write(ans, 0, ans.Length)
        ctx.Response.Close()
    End Sub

    Public Shared Sub Main(args As String())
        Dim prefix = If(args.Length > 0, args(0), "http://localhost:8767/notification/")
        Start(prefix)
        Console.WriteLine("Notification stand-in listening on " & prefix & " (Enter stops it)")
        Console.ReadLine()
        [Stop]()
    End Sub
End Class

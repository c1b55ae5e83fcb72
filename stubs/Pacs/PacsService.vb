' Stand-in for the PACS's iNext FHIR endpoint that LrHelperCore.PacsInext calls (URL from ModThietLap.sUrlInext):
'   POST   <url>/baseR4/Bundle        a transaction Bundle of ServiceRequests: kept, answered 200 with a transaction-response
'   DELETE <url>/baseR4/Bundle/<id>   the order <id>: removed, answered 200 (404 when no bundle holds it)
' Run:  mono PacsStandIn.exe [http://localhost:8768/]   and set sUrlInext to http://localhost:8768 (no trailing slash).
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions

Public Class PacsService
    Private Shared _listener As HttpListener
    ''' <summary>The bundles kept, by the ServiceRequest id they carry.</summary>
    Public Shared ReadOnly Bundles As New Dictionary(Of String, String)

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
        Dim body As String
        Using r As New IO.StreamReader(ctx.Request.InputStream, Encoding.UTF8)
            body = r.ReadToEnd()
        End Using
        Dim path = ctx.Request.Url.AbsolutePath.TrimEnd("/"c)
        Dim ans As String = ""
        SyncLock Bundles
            If ctx.Request.HttpMethod = "POST" AndAlso path.EndsWith("/baseR4/Bundle") Then
                For Each m As Match In Regex.Matches(body, """url""\s*:\s*""ServiceRequest/([^""]+)""")
                    Bundles(m.Groups(1).Value) = body
                Next
                ans = "{""resourceType"":""Bundle"",""type"":""transaction-response""}"
            ElseIf ctx.Request.HttpMethod = "DELETE" AndAlso path.Contains("/baseR4/Bundle/") Then
                If Not Bundles.Remove(path.Substring(path.LastIndexOf("/"c) + 1)) Then ctx.Response.StatusCode = 404
            Else
                ctx.Response.StatusCode = 404
            End If
        End SyncLock
        Dim b = Encoding.UTF8.GetBytes(ans)
        ctx.Response.ContentType = "application/fhir+json"
        ctx.Response.OutputStream.Write(b, 0, b.Length)
        ctx.Response.Close()
    End Sub

    Public Shared Sub Main(args As String())
        Dim prefix = If(args.Length > 0, args(0), "http://localhost:8768/")
        Start(prefix)
        Console.WriteLine("PACS (iNext FHIR) stand-in listening on " & prefix & " (Enter stops it)")
        Console.ReadLine()
        [Stop]()
    End Sub
End Class

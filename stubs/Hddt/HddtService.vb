' Stand-in for the e-invoice (HDDT) service of the tax provider. It accepts an invoice (any POST body, sent by
' ThuChi's HDDTHelper.ModHDDT.GuiHoaDon) and answers with the next invoice number as JSON:
'   {"sohoadon":"0000001","ngay":"yyyy-MM-dd HH:mm:ss"}
' An adjustment or replacement (?loai=dieuchinh|thaythe) gets a new number too. Nothing is checked or stored.
' Run:  mono HddtStandIn.exe [http://localhost:8765/hddt/]   and point the program at it with
'   [HDDT] Url=http://localhost:8765/hddt/   in LrSystem30.ini.
Imports System.Net
Imports System.Text

Public Class HddtService
    Private Shared _listener As HttpListener
    Private Shared _so As Integer = 0
    ''' <summary>The invoices received (for tests).</summary>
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
        Dim body As String
        Using r As New IO.StreamReader(ctx.Request.InputStream, Encoding.UTF8)
            body = r.ReadToEnd()
        End Using
        Dim so As Integer
        SyncLock DaNhan
            DaNhan.Add(body)
            _so += 1 : so = _so
        End SyncLock
        Dim ans = Encoding.UTF8.GetBytes("{""sohoadon"":""" & so.ToString("0000000") & """,""ngay"":""" & Date.Now.ToString("yyyy-MM-dd HH:mm:ss") & """}")
        ctx.Response.ContentType = "application/json"
        ctx.Response.OutputStream.Write(ans, 0, ans.Length)
        ctx.Response.Close()
    End Sub

    Public Shared Sub Main(args As String())
        Dim prefix = If(args.Length > 0, args(0), "http://localhost:8765/hddt/")
        Start(prefix)
        Console.WriteLine("HDDT stand-in listening on " & prefix & " (Enter stops it)")
        Console.ReadLine()
        [Stop]()
    End Sub
End Class

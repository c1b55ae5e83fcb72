' Stand-in for the XML 130 registration SOAP service (SRVDangKy.asmx, namespace http://tempuri.org/) that
' 039_XmlData's SrvDangKyKCB.SRVDangKy.getData calls from XmlDataHelper.VerifyRegistration. It answers getData,
' the only operation the program uses: the SQL sent names the facility (macskcb = '<code>'); a facility this
' stand-in was started with is registered and gets {"id":<n>,"macskcb":"<code>"}, any other gets {"} (not registered).
' Run:  mono DangKyXml130StandIn.exe [http://localhost:8766/] [facility code ...]
' 039's setting XmlData_SrvDangKyKCB_SRVDangKy defaults to http://localhost:8766/SRVDangKy.asmx.
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Xml.Linq

Public Class DangKyXml130Service
    Private Shared _listener As HttpListener
    ''' <summary>The registered facility codes.</summary>
    Public Shared ReadOnly DaDangKy As New List(Of String)
    ''' <summary>The SQL texts received (for tests).</summary>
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
        Dim tempuri As XNamespace = "http://tempuri.org/"
        Dim sql = XDocument.Load(ctx.Request.InputStream).Descendants(tempuri + "sql").Select(Function(x) x.Value).FirstOrDefault()
        Dim ma = Regex.Match(If(sql, ""), "macskcb\s*=\s*N?'([^']*)'", RegexOptions.IgnoreCase).Groups(1).Value
        Dim json As String
        SyncLock DaNhan
            DaNhan.Add(sql)
            Dim i = DaDangKy.IndexOf(ma)
            json = If(i < 0, "{""}", "{""id"":" & (i + 1) & ",""macskcb"":""" & ma & """}")
        End SyncLock
        Dim soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
        Dim ans = New XDocument(New XElement(soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", soap.NamespaceName),
                      New XElement(soap + "Body", New XElement(tempuri + "getDataResponse", New XElement(tempuri + "getDataResult", json)))))
        Dim b = Encoding.UTF8.GetBytes(ans.ToString())
        ctx.Response.ContentType = "text/xml; charset=utf-8"
        ctx.Response.OutputStream.Write(b, 0, b.Length)
        ctx.Response.Close()
    End Sub

    Public Shared Sub Main(args As String())
        Dim prefix = If(args.Length > 0, args(0), "http://localhost:8766/")
        DaDangKy.AddRange(args.Skip(1))
        Start(prefix)
        Console.WriteLine("XML 130 registration stand-in listening on " & prefix & " (Enter stops it)")
        Console.ReadLine()
        [Stop]()
    End Sub
End Class

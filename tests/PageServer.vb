' Serves the tests' pages on 127.0.0.1. A page whose address ends in "slow" answers after a second; one
' that ends in ".pdf" is served as a PDF file, not as HTML.
Friend Class PageServer
    Implements IDisposable

    Private ReadOnly listener As New Net.HttpListener()
    Friend ReadOnly Root As String
    Private ReadOnly pages As New Concurrent.ConcurrentDictionary(Of String, String)

    Friend Sub New()
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Root = "http://127.0.0.1:" & CType(probe.LocalEndpoint, Net.IPEndPoint).Port & "/"
        probe.Stop()
        listener.Prefixes.Add(Root)
        listener.Start()
        listener.BeginGetContext(AddressOf Answer, Nothing)
    End Sub

    ' Serves the page at Root & name with that title, and returns its address.
    Friend Function Page(name As String, title As String) As String
        pages("/" & name) = "<html><head><title>" & title & "</title></head><body></body></html>"
        Return Root & name
    End Function

    Private Sub Answer(result As IAsyncResult)
        Dim context As Net.HttpListenerContext
        Try
            context = listener.EndGetContext(result)
            listener.BeginGetContext(AddressOf Answer, Nothing)
        Catch ex As Exception
            Return
        End Try
        Dim path = context.Request.Url.AbsolutePath
        If path.EndsWith("slow") Then Threading.Thread.Sleep(1000)
        Dim html As String = Nothing
        context.Response.StatusCode = If(pages.TryGetValue(path, html), 200, 404)
        context.Response.ContentType = If(path.EndsWith(".pdf"), "application/pdf", "text/html")
        Dim bytes = Text.Encoding.UTF8.GetBytes(If(html, ""))
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
        context.Response.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        listener.Close()
    End Sub
End Class

' A stand-in for a browser engine, not a browser: Mono's WebBrowser loads mono-webkit when
' MONO_BROWSER_ENGINE=webkit, and its class Mono.WebKit.WebBrowser (interface/WebBrowser.cs) is this
' engine. It draws nothing. It fetches each page with WebClient, takes its <title>, keeps the visited
' addresses and raises Mono's load events, so that the program's own navigation code runs. The
' environment variable MONO_WEBKIT_HOME gives the home page.
Namespace Mono.WebKit

    ' Its public members are those of Mono.WebBrowser.IWebBrowser, which the C# class joins to the
    ' interface: Visual Basic cannot declare IWebBrowser's CreateNewWindow event.
    Public Class Engine
        Implements INavigation

        Private ReadOnly history As New List(Of String)
        Private current As Integer = -1
        Private title As String = ""
        Private client As WebClient
        Private ReadOnly page As IDocument = CType(New DocumentProxy(Me).GetTransparentProxy(), IDocument)

        ' Fetches the address; once it has arrived it becomes history entry "index", or a new entry
        ' after the current one when index is -1. A page that cannot be fetched changes nothing.
        Private Sub Fetch(url As String, index As Integer)
            If client IsNot Nothing Then client.CancelAsync()
            Dim fetching As New WebClient With {.Encoding = Text.Encoding.UTF8}
            client = fetching
            AddHandler fetching.DownloadStringCompleted,
                Sub(sender, e)
                    If fetching IsNot client OrElse e.Cancelled OrElse e.Error IsNot Nothing Then Return
                    client = Nothing
                    If index < 0 Then
                        history.RemoveRange(current + 1, history.Count - current - 1)
                        history.Add(url)
                        index = history.Count - 1
                    End If
                    current = index
                    Dim html = If(fetching.ResponseHeaders(HttpResponseHeader.ContentType), "").StartsWith("text/html")
                    Dim found = Regex.Match(e.Result, "<title[^>]*>(.*?)</title>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                    title = If(html AndAlso found.Success, WebUtility.HtmlDecode(found.Groups(1).Value.Trim()), "")
                    ' Mono's WebBrowser makes its Document at LoadFinished and raises Navigated at LoadCommited.
                    ' A resource that is not an HTML page, such as a plugin's file, has no document at Navigated.
                    RaiseEvent LoadStarted(Me, New LoadStartedEventArgs(url, ""))
                    If html Then RaiseEvent LoadFinished(Me, New LoadFinishedEventArgs(url))
                    RaiseEvent LoadCommited(Me, New LoadCommitedEventArgs(url))
                    If Not html Then RaiseEvent LoadFinished(Me, New LoadFinishedEventArgs(url))
                End Sub
            fetching.DownloadStringAsync(New Uri(url))
        End Sub

        ' Going to the address already shown reloads it in place.
        Public Sub Go(url As String) Implements INavigation.Go
            Fetch(url, If(current >= 0 AndAlso history(current) = url, current, -1))
        End Sub

        Public Sub Go(url As String, flags As LoadFlags) Implements INavigation.Go
            Go(url)
        End Sub

        Public Sub Go(index As Integer, relative As Boolean) Implements INavigation.Go
            If relative Then index += current
            Fetch(history(index), index)
        End Sub

        Public Sub Go(index As Integer) Implements INavigation.Go
            Go(index, False)
        End Sub

        Public Function Back() As Boolean Implements INavigation.Back
            If CanGoBack Then Go(-1, True)
            Return CanGoBack
        End Function

        Public Function Forward() As Boolean Implements INavigation.Forward
            If CanGoForward Then Go(1, True)
            Return CanGoForward
        End Function

        Public Sub Home() Implements INavigation.Home
            Dim address = Environment.GetEnvironmentVariable("MONO_WEBKIT_HOME")
            If address IsNot Nothing Then Go(address)
        End Sub

        Public Sub Reload(options As ReloadOption) Implements INavigation.Reload
            If current >= 0 Then Go(0, True)
        End Sub

        Public Sub Reload() Implements INavigation.Reload
            Reload(ReloadOption.None)
        End Sub

        Public Sub [Stop]() Implements INavigation.Stop
            If client IsNot Nothing Then client.CancelAsync()
        End Sub

        Public ReadOnly Property CanGoBack As Boolean Implements INavigation.CanGoBack
            Get
                Return current > 0
            End Get
        End Property

        Public ReadOnly Property CanGoForward As Boolean Implements INavigation.CanGoForward
            Get
                Return current < history.Count - 1
            End Get
        End Property

        Public ReadOnly Property HistoryCount As Integer Implements INavigation.HistoryCount
            Get
                Return history.Count
            End Get
        End Property

        Public ReadOnly Property Navigation As INavigation
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Document As IDocument
            Get
                Return page
            End Get
        End Property

        ' The document answers only the two members that Mono's WebBrowser reads: Title and Url.
        Private Class DocumentProxy
            Inherits Runtime.Remoting.Proxies.RealProxy
            Private ReadOnly engine As Engine

            Public Sub New(engine As Engine)
                MyBase.New(GetType(IDocument))
                Me.engine = engine
            End Sub

            Public Overrides Function Invoke(message As IMessage) As IMessage
                Dim c = CType(message, IMethodCallMessage)
                Select Case c.MethodName
                    Case "get_Title" : Return New ReturnMessage(engine.title, Nothing, 0, Nothing, c)
                    Case "get_Url" : Return New ReturnMessage(If(engine.current < 0, Nothing, engine.history(engine.current)), Nothing, 0, Nothing, c)
                    Case Else : Return New ReturnMessage(New NotSupportedException(c.MethodName), c)
                End Select
            End Function
        End Class

        ' The rest is what IWebBrowser asks for; this stand-in has no window to draw in.
        Public Function Load(handle As IntPtr, width As Integer, height As Integer) As Boolean
            Return True
        End Function

        Public Sub Shutdown()
            [Stop]()
        End Sub

        Public Sub FocusIn(focus As FocusOption)
        End Sub

        Public Sub FocusOut()
        End Sub

        Public Sub Activate()
        End Sub

        Public Sub Deactivate()
        End Sub

        Public Sub Resize(width As Integer, height As Integer)
        End Sub

        Public Sub Render(data As Byte())
        End Sub

        Public Sub Render(html As String)
        End Sub

        Public Sub Render(html As String, uri As String, contentType As String)
        End Sub

        Public Sub ExecuteScript(script As String)
        End Sub

        Public ReadOnly Property Initialized As Boolean = True
        Public ReadOnly Property Window As IWindow
        Public Property Offline As Boolean

        Public Event LoadStarted As LoadStartedEventHandler
        Public Event LoadFinished As LoadFinishedEventHandler
        Public Event LoadCommited As LoadCommitedEventHandler
        Public Event KeyDown As NodeEventHandler
        Public Event KeyPress As NodeEventHandler
        Public Event KeyUp As NodeEventHandler
        Public Event MouseClick As NodeEventHandler
        Public Event MouseDoubleClick As NodeEventHandler
        Public Event MouseDown As NodeEventHandler
        Public Event MouseEnter As NodeEventHandler
        Public Event MouseLeave As NodeEventHandler
        Public Event MouseMove As NodeEventHandler
        Public Event MouseUp As NodeEventHandler
        Public Event Focus As EventHandler
        Public Event Alert As AlertEventHandler
        Public Event ProgressChanged As ProgressChangedEventHandler
        Public Event StatusChanged As StatusChangedEventHandler
        Public Event SecurityChanged As SecurityChangedEventHandler
        Public Event ContextMenuShown As ContextMenuEventHandler
        Public Event NavigationRequested As NavigationRequestedEventHandler
    End Class
End Namespace

' Pages load through the stand-in engine (stubs/mono-webkit), which the test command selects.
Public Class BrowsingTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own server on a fresh
    ''' port, and Dispose closes it afterwards.
    ''' </summary>
    Private ReadOnly server As New PageServer()
    ''' <summary>
    ''' Form1 appends this suffix to the page title to make the window title, so every title check
    ''' compares against title &amp; Suffix.
    ''' </summary>
    Private Const Suffix = " - ～Web Adventureβ～ "

    ' Lets the form work until the window title is that page's, or ten seconds pass.
    Private Shared Sub WaitForTitle(form As Form1, title As String)
        Dim deadline = Date.Now.AddSeconds(10)
        ' Polls about every 10 ms. If the deadline passes, the assertion below fails and shows the
        ' expected and actual text.
        While form.Text <> title & Suffix AndAlso Date.Now < deadline
            Idle(10)
        End While
        Assert.Equal(title & Suffix, form.Text)
    End Sub

    ' Lets the form work for a while.
    Private Shared Sub Idle(milliseconds As Integer)
        Dim deadline = Date.Now.AddMilliseconds(milliseconds)
        ' DoEvents lets the engine's download callbacks reach the form through the
        ' WindowsFormsSynchronizationContext that Form1Tests.Start installs. The Do loop runs at
        ' least once.
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop While Date.Now < deadline
    End Sub

    Private Shared Sub Visit(form As Form1, address As String, title As String)
        Form1Tests.Enter(form, address)
        WaitForTitle(form, title)
        Assert.Equal(address, form.ComboBox1.Text)
    End Sub

    ' Asserts that the form still shows that page after a while.
    Private Shared Sub AssertStays(form As Form1, address As String, title As String)
        ' Half a second gives a navigation that should not happen time to arrive before the check.
        Idle(500)
        Assert.Equal(title & Suffix, form.Text)
        Assert.Equal(address, form.ComboBox1.Text)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Dispose()
    End Sub

    <Fact>
    Public Sub EnterShowsThePageTitleAndAddress()
        Using form = Form1Tests.Start()
            Visit(form, server.Page("a", "A"), "A")
            Visit(form, server.Page("b", "B"), "B")
            ' A file that is not an HTML page has no document, and so no title.
            Visit(form, server.Page("c.pdf", "C"), "")
        End Using
    End Sub

    <Fact>
    Public Sub ChoosingAListedAddressGoesThere()
        Using form = Form1Tests.Start()
            Visit(form, server.Page("a", "A"), "A")
            Visit(form, server.Page("b", "B"), "B")
            ' Index 0 is a, because Enter lists addresses in the order they are typed.
            form.ComboBox1.SelectedIndex = 0
            WaitForTitle(form, "A")
        End Using
    End Sub

    <Fact>
    Public Sub BackAndForwardMoveBetweenVisitedPages()
        Using form = Form1Tests.Start()
            Dim a = server.Page("a", "A")
            Dim b = server.Page("b", "B")
            Visit(form, a, "A")
            Visit(form, b, "B")
            form.戻るToolStripMenuItem.PerformClick()
            WaitForTitle(form, "A")
            ' History is [a, b] and the engine is at a, so Back finds nothing earlier and the page
            ' stays.
            form.戻るToolStripMenuItem.PerformClick()
            AssertStays(form, a, "A")
            form.進むToolStripMenuItem.PerformClick()
            WaitForTitle(form, "B")
            form.進むToolStripMenuItem.PerformClick()
            AssertStays(form, b, "B")
        End Using
    End Sub

    <Fact>
    Public Sub RefreshShowsTheChangedPage()
        Using form = Form1Tests.Start()
            Visit(form, server.Page("a", "A"), "A")
            ' Overwrites the content at the same address.
            server.Page("a", "A changed")
            form.更新ToolStripMenuItem.PerformClick()
            WaitForTitle(form, "A changed")
        End Using
    End Sub

    <Fact>
    Public Sub StopDuringASlowPageKeepsThePreviousTitle()
        Using form = Form1Tests.Start()
            Visit(form, server.Page("a", "A"), "A")
            Form1Tests.Enter(form, server.Page("slow", "Slow"))
            ' The server delays "slow" by one second. Stop cancels the download, and a cancelled
            ' fetch changes neither history nor title.
            form.止めるToolStripMenuItem.PerformClick()
            Idle(1500)
            Assert.Equal("A" & Suffix, form.Text)
        End Using
    End Sub

    <Fact>
    Public Sub HomeGoesToTheEngineHomePage()
        Using form = Form1Tests.Start()
            ' The engine reads this variable only when Home is clicked.
            Environment.SetEnvironmentVariable("MONO_WEBKIT_HOME", server.Page("home", "Home"))
            form.ホームToolStripMenuItem.PerformClick()
            WaitForTitle(form, "Home")
        End Using
    End Sub
End Class

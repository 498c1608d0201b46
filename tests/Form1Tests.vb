<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Each test drives Form1 as the program builds it, under an X display.
Public Class Form1Tests

    ' Starts Form1 on this thread with the synchronization context that Application.Run would give it.
    Friend Shared Function Start() As Form1
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        Dim form As New Form1()
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ' Types the text into the address box and presses Enter.
    Friend Shared Sub Enter(form As Form1, text As String)
        form.ComboBox1.Text = text
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
            .Invoke(form.ComboBox1, {New KeyEventArgs(Keys.Enter)})
    End Sub

    <Fact>
    Public Sub StartShowsTitleStartAddressAndMenu()
        Using form = Start()
            Assert.Equal("～Web Adventureβ～", form.Text)
            Assert.Equal("http://www.yahoo.co.jp/", form.ComboBox1.Text)
            Assert.Equal({"戻る", "進む", "更新", "中止", "印刷", "ホーム", "フォントの設定"},
                         form.MenuStrip1.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text).ToArray())
            Assert.Null(form.WebBrowser1.Url)
        End Using
    End Sub

    <Fact>
    Public Sub EnterListsTheAddressWithAScheme()
        Using form = Start()
            Enter(form, "example.com")
            Enter(form, "https://example.com/a")
            Enter(form, "")
            Assert.Equal({"http://example.com", "https://example.com/a"}, form.ComboBox1.Items.Cast(Of String)().ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub RefreshBeforeAnyPageDoesNothing()
        Using form = Start()
            form.更新ToolStripMenuItem.PerformClick()
            Assert.Null(form.WebBrowser1.Url)
        End Using
    End Sub
End Class

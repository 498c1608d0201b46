''' <summary>
''' Implements a small web browser window in which a combo box drives a WebBrowser control. Pressing
''' Enter in the box normalises the typed address, navigates to it and appends it to the box's list.
''' Picking a list entry navigates to that entry. Each Navigated event writes the page title into
''' the window caption and puts the browser's current URL back into the box. Menu items call the
''' control's back, forward, refresh, stop, print and home methods, and a font dialog sets the
''' control's font and colour.
''' </summary>
Public Class Form1

    Public Sub New()
        InitializeComponent()
        Me.Text = "～Web Adventureβ～"
        ' This only fills the address box; the constructor itself starts no navigation, so the
        ' page loads once Enter is pressed.
        ComboBox1.Text = "http://www.yahoo.co.jp/"
        '「スタート」URLとして使用

    End Sub

    'Enter押すと検索する
    Private Sub ComboBox1_KeyDown(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles ComboBox1.KeyDown
        ' Other keys are ignored, so typing only edits the text until Enter commits it.
        If e.KeyCode = Keys.Enter Then
            Try
                Dim str As String
                str = ComboBox1.Text
                '先頭が「http://」か「https://」で始まっていなかったら「http://」をくっつける
                If ComboBox1.Text.StartsWith("http://") = False AndAlso ComboBox1.Text.StartsWith("https://") = False Then
                    str = "http://" + str
                End If
                ' New Uri throws on text it cannot parse. The Catch below swallows it, so the Add
                ' on the next line is skipped and a bad address is never stored in the list.
                WebBrowser1.Navigate(New Uri(str))
                ' Add does not check for existing entries, so an address entered twice appears
                ' twice in the list.
                ComboBox1.Items.Add(str)
            Catch ex As Exception
            End Try
        End If
    End Sub

    'コンボボックスで選択した項目が変わった時
    Private Sub ComboBox1_SelectedIndexChanged( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) _
        Handles ComboBox1.SelectedIndexChanged
        Try
            ' This uses the string overload of Navigate, without the scheme prefixing done on
            ' Enter. After navigation, the Navigated handler overwrites the box text with the
            ' browser's URL.
            WebBrowser1.Navigate(ComboBox1.Text)
        Catch ex As Exception
        End Try
    End Sub

    'ページの読み込みデータのみ設定されたときに発生する。
    Private Sub WebBrowser1_DocumentCompleted( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs _
        ) Handles WebBrowser1.DocumentCompleted
        '略
    End Sub

    'ページに移動したときに発生します。
    Private Sub WebBrowser1_Navigated( _
      ByVal sender As Object, _
      ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs _
      ) Handles WebBrowser1.Navigated
        ' A file that is not an HTML page, such as one a plugin shows, has no Document and no title.
        Me.Text = WebBrowser1.Document?.Title.ToString + " - ～Web Adventureβ～ "
        '現在表示中のURLを表示
        ComboBox1.Text = WebBrowser1.Url.ToString
    End Sub


    'ロード画面用
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub


    '戻る
    Private Sub 更新ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Browser As New WebBrowser
        Dim Re As Boolean
        Re = Browser.GoBack
    End Sub
    'トレイボタン系
    Private Sub ToolStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs)

    End Sub
    'リロード　未使用
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If WebBrowser1.Url.Equals("about:blank") = False Then
            WebBrowser1.Refresh()
        End If
    End Sub
    '戻る　未使用
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        WebBrowser1.GoBack()
    End Sub
    '進む　未使用
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        WebBrowser1.GoForward()
    End Sub
    '印刷　未使用
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        WebBrowser1.Print()
    End Sub
    'ストップ　未使用
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        WebBrowser1.Stop()
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ToolStripDropDownButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ToolStripButton6_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    '戻る
    Private Sub 戻るToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 戻るToolStripMenuItem.Click
        ' GoBack returns False and stays on the page when there is no earlier history entry. The
        ' result is ignored here.
        WebBrowser1.GoBack()
    End Sub
    '進む
    Private Sub 進むToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 進むToolStripMenuItem.Click
        ' GoForward also returns False when there is nothing ahead, and that result is ignored
        ' too.
        WebBrowser1.GoForward()
    End Sub
    '更新
    Private Sub 更新ToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 更新ToolStripMenuItem.Click
        ' Url is Nothing before the first navigation, so the Nothing test must run first, and
        ' AndAlso short-circuits before Equals is reached.
        If WebBrowser1.Url IsNot Nothing AndAlso WebBrowser1.Url.Equals("about:blank") = False Then
            WebBrowser1.Refresh()

        End If
    End Sub
    '中止
    Private Sub 止めるToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 止めるToolStripMenuItem.Click
        ' Stop cancels any pending navigation.
        WebBrowser1.Stop()
    End Sub
    '印刷
    Private Sub 印刷ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 印刷ToolStripMenuItem.Click
        ' Print sends the current document to the printer using the current page settings, without
        ' showing a print dialog.
        WebBrowser1.Print()
    End Sub
    'ホームに戻る
    Private Sub ホームToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ホームToolStripMenuItem.Click
        ' GoHome opens the system browser home page, not the start address placed in the box by
        ' the constructor.
        WebBrowser1.GoHome()

    End Sub
    'お気に入り
    Private Sub お気に入りToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' The dialog is preloaded with the control's current font and colour, and any result other
    ''' than Cancel is copied back to the control.
    ''' </summary>
    Private Sub フォントの設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles フォントの設定ToolStripMenuItem.Click

        'FontDialogのインスタンスを作成
        Dim fd As New FontDialog()
        'Font、色、サイズ、別名(縦書きフォント対応)Allowsの表示項目を設定
        fd.Font = WebBrowser1.Font
        fd.Color = WebBrowser1.ForeColor
        ' The dialog accepts sizes from 10 to 15 points only, so fonts chosen here always fall
        ' within that range.
        fd.MaxSize = 15
        fd.MinSize = 10
        fd.FontMustExist = True
        fd.AllowVerticalFonts = False
        ' ShowColor is required for the colour picker to appear, and without it the fd.Color
        ' copied back later would just be the preloaded value.
        fd.ShowColor = True
        fd.ShowEffects = True
        fd.FixedPitchOnly = False
        fd.AllowVectorFonts = True
        'ダイアログを表示する
        If fd.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            'WebBrowser1のフォント、色を変更する
            WebBrowser1.Font = fd.Font
            WebBrowser1.ForeColor = fd.Color
        End If

    End Sub
End Class

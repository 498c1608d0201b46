''' <summary>
''' These tests check that the font dialog opened from Form1's menu either applies or discards a
''' chosen size and colour. ChooseAndPress starts a 100 ms timer before clicking the menu item. On a
''' tick, the timer looks for the one open form other than Form1. It then picks "14" from the list
''' box that contains it and "Maroon" from the single combo box inside a group box, and presses the
''' named button. The flag opened makes the test fail if the dialog never appeared. OK must leave
''' WebBrowser1 at 14 points in Maroon. Cancel must leave the font and colour read beforehand.
''' </summary>
Public Class FontDialogTests

    ' Opens the font dialog from the menu; once it shows, picks size 14 and Maroon and presses the button.
    Private Shared Sub ChooseAndPress(form As Form1, button As String)
        Dim opened = False
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                Dim dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f IsNot form)
                If dialog Is Nothing Then Return
                timer.Stop()
                opened = True
                Dim sizes = dialog.Controls.OfType(Of ListBox)().First(Function(l) l.Items.Cast(Of Object)().Any(Function(i) i.ToString() = "14"))
                sizes.SelectedItem = sizes.Items.Cast(Of Object)().First(Function(i) i.ToString() = "14")
                Dim colors = dialog.Controls.OfType(Of GroupBox)().SelectMany(Function(g) g.Controls.OfType(Of ComboBox)()).Single()
                colors.SelectedItem = colors.Items.Cast(Of Object)().First(Function(i) i.ToString() = "Maroon")
                dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = button).PerformClick()
            End Sub
        timer.Start()
        form.フォントの設定ToolStripMenuItem.PerformClick()
        timer.Dispose()
        Assert.True(opened)
    End Sub

    <Fact>
    Public Sub OkAppliesTheChosenSizeAndColour()
        Using form = Form1Tests.Start()
            ChooseAndPress(form, "OK")
            Assert.Equal(14.0F, form.WebBrowser1.Font.Size)
            Assert.Equal(Color.Maroon.ToArgb(), form.WebBrowser1.ForeColor.ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub CancelLeavesFontAndColour()
        Using form = Form1Tests.Start()
            Dim font = form.WebBrowser1.Font
            Dim color = form.WebBrowser1.ForeColor
            ChooseAndPress(form, "Cancel")
            Assert.Equal(font, form.WebBrowser1.Font)
            Assert.Equal(color, form.WebBrowser1.ForeColor)
        End Using
    End Sub
End Class

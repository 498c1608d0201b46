<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.戻るToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.進むToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.更新ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.止めるToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.印刷ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ホームToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.フォントの設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ComboBox1
        '
        Me.ComboBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(0, 0)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(952, 20)
        Me.ComboBox1.TabIndex = 0
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.Location = New System.Drawing.Point(0, 20)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(952, 595)
        Me.WebBrowser1.TabIndex = 1
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.戻るToolStripMenuItem, Me.進むToolStripMenuItem, Me.更新ToolStripMenuItem, Me.止めるToolStripMenuItem, Me.印刷ToolStripMenuItem, Me.ホームToolStripMenuItem, Me.フォントの設定ToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 20)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(952, 24)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        '戻るToolStripMenuItem
        '
        Me.戻るToolStripMenuItem.Name = "戻るToolStripMenuItem"
        Me.戻るToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.戻るToolStripMenuItem.Text = "戻る"
        '
        '進むToolStripMenuItem
        '
        Me.進むToolStripMenuItem.Name = "進むToolStripMenuItem"
        Me.進むToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.進むToolStripMenuItem.Text = "進む"
        '
        '更新ToolStripMenuItem
        '
        Me.更新ToolStripMenuItem.Name = "更新ToolStripMenuItem"
        Me.更新ToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.更新ToolStripMenuItem.Text = "更新"
        '
        '止めるToolStripMenuItem
        '
        Me.止めるToolStripMenuItem.Name = "止めるToolStripMenuItem"
        Me.止めるToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.止めるToolStripMenuItem.Text = "中止"
        '
        '印刷ToolStripMenuItem
        '
        Me.印刷ToolStripMenuItem.Name = "印刷ToolStripMenuItem"
        Me.印刷ToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.印刷ToolStripMenuItem.Text = "印刷"
        '
        'ホームToolStripMenuItem
        '
        Me.ホームToolStripMenuItem.Name = "ホームToolStripMenuItem"
        Me.ホームToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.ホームToolStripMenuItem.Text = "ホーム"
        '
        'フォントの設定ToolStripMenuItem
        '
        Me.フォントの設定ToolStripMenuItem.Name = "フォントの設定ToolStripMenuItem"
        Me.フォントの設定ToolStripMenuItem.Size = New System.Drawing.Size(89, 20)
        Me.フォントの設定ToolStripMenuItem.Text = "フォントの設定"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(952, 615)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.ComboBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents 戻るToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 進むToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 更新ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 止めるToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 印刷ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ホームToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents フォントの設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class

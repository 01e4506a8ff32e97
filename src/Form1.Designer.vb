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
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.TimerK = New System.Windows.Forms.Timer(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ImageListElse = New System.Windows.Forms.ImageList(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Quit終了ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Setting設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "SPaster"
        Me.NotifyIcon1.Visible = True
        '
        'TimerK
        '
        Me.TimerK.Enabled = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'ImageListElse
        '
        Me.ImageListElse.ImageStream = CType(resources.GetObject("ImageListElse.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListElse.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListElse.Images.SetKeyName(0, "フォルダ.gif")
        Me.ImageListElse.Images.SetKeyName(1, "矢印16.gif")
        Me.ImageListElse.Images.SetKeyName(2, "矢印青.gif")
        Me.ImageListElse.Images.SetKeyName(3, "選択貼付.png")
        Me.ImageListElse.Images.SetKeyName(4, "ie16.gif")
        Me.ImageListElse.Images.SetKeyName(5, "リンク.png")
        Me.ImageListElse.Images.SetKeyName(6, "lifebuoy.png")
        Me.ImageListElse.Images.SetKeyName(7, "フォーム.png")
        Me.ImageListElse.Images.SetKeyName(8, "x16.GIF")
        Me.ImageListElse.Images.SetKeyName(9, "矢印10.GIF")
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Quit終了ToolStripMenuItem, Me.Setting設定ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 60)
        '
        'Quit終了ToolStripMenuItem
        '
        Me.Quit終了ToolStripMenuItem.Name = "Quit終了ToolStripMenuItem"
        Me.Quit終了ToolStripMenuItem.Size = New System.Drawing.Size(168, 28)
        Me.Quit終了ToolStripMenuItem.Text = "Quit 終了"
        '
        'Setting設定ToolStripMenuItem
        '
        Me.Setting設定ToolStripMenuItem.Name = "Setting設定ToolStripMenuItem"
        Me.Setting設定ToolStripMenuItem.Size = New System.Drawing.Size(168, 28)
        Me.Setting設定ToolStripMenuItem.Text = "Setting 設定"
        '
        'Form1
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(163, 22)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.Opacity = 0
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Paste Menu"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents TimerK As System.Windows.Forms.Timer
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ImageListElse As System.Windows.Forms.ImageList
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Quit終了ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Setting設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class

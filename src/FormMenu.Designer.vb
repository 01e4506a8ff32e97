<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMenu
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

  'Windows フォーム デザイナーで必要です。
  Private components As System.ComponentModel.IContainer

  'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
  'Windows フォーム デザイナーを使用して変更できます。  
  'コード エディターを使って変更しないでください。
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Me.ImageListWork = New System.Windows.Forms.ImageList(Me.components)
    Me.ListBox1 = New System.Windows.Forms.ListBox()
    Me.TimerM = New System.Windows.Forms.Timer(Me.components)
    Me.SuspendLayout()
    '
    'ImageListWork
    '
    Me.ImageListWork.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
    Me.ImageListWork.ImageSize = New System.Drawing.Size(16, 16)
    Me.ImageListWork.TransparentColor = System.Drawing.Color.Transparent
    '
    'ListBox1
    '
    Me.ListBox1.AllowDrop = True
    Me.ListBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.ListBox1.DataBindings.Add(New System.Windows.Forms.Binding("Font", My.MySettings.Default, "MenuFont", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
    Me.ListBox1.DataBindings.Add(New System.Windows.Forms.Binding("ItemHeight", My.MySettings.Default, "Menu行高", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
    Me.ListBox1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
    Me.ListBox1.Font = My.MySettings.Default.MenuFont
    Me.ListBox1.ItemHeight = My.MySettings.Default.Menu行高
    Me.ListBox1.Location = New System.Drawing.Point(0, 0)
    Me.ListBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
    Me.ListBox1.Name = "ListBox1"
    Me.ListBox1.Size = New System.Drawing.Size(191, 23)
    Me.ListBox1.TabIndex = 1
    '
    'TimerM
    '
    Me.TimerM.Interval = 200
    '
    'FormMenu
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
    Me.ClientSize = New System.Drawing.Size(192, 28)
    Me.Controls.Add(Me.ListBox1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.ImeMode = System.Windows.Forms.ImeMode.Off
    Me.KeyPreview = True
    Me.Margin = New System.Windows.Forms.Padding(4)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "FormMenu"
    Me.Opacity = 0R
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    Me.Text = "FormMenu"
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
  Friend WithEvents ImageListWork As System.Windows.Forms.ImageList
  Friend WithEvents TimerM As System.Windows.Forms.Timer
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_ListBox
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
        Me.components = New System.ComponentModel.Container
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.リスト編集ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.C閉じるSpazeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListBox1
        '
        Me.ListBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListBox1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListBox1.DataBindings.Add(New System.Windows.Forms.Binding("Font", My.MySettings.Default, "MenuFont", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.ListBox1.DataBindings.Add(New System.Windows.Forms.Binding("ItemHeight", My.MySettings.Default, "Menu行高", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.ListBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListBox1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ListBox1.Font = My.MySettings.Default.MenuFont
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.ListBox1.IntegralHeight = False
        Me.ListBox1.ItemHeight = My.MySettings.Default.Menu行高
        Me.ListBox1.Location = New System.Drawing.Point(0, 0)
        Me.ListBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(160, 28)
        Me.ListBox1.TabIndex = 0
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.リスト編集ToolStripMenuItem, Me.C閉じるSpazeToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(233, 60)
        '
        'リスト編集ToolStripMenuItem
        '
        Me.リスト編集ToolStripMenuItem.Name = "リスト編集ToolStripMenuItem"
        Me.リスト編集ToolStripMenuItem.Size = New System.Drawing.Size(232, 28)
        Me.リスト編集ToolStripMenuItem.Text = "S リスト編集(Ctrl+S)"
        '
        'C閉じるSpazeToolStripMenuItem
        '
        Me.C閉じるSpazeToolStripMenuItem.Name = "C閉じるSpazeToolStripMenuItem"
        Me.C閉じるSpazeToolStripMenuItem.Size = New System.Drawing.Size(232, 28)
        Me.C閉じるSpazeToolStripMenuItem.Text = "C 閉じる(Space)"
        '
        'Form_ListBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(160, 28)
        Me.Controls.Add(Me.ListBox1)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_ListBox"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "ListBox"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents リスト編集ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents C閉じるSpazeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class

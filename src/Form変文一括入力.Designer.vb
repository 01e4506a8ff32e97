<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form変文一括入力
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form変文一括入力))
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Button_Cancel = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.E編集ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VCheckAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CAllCheckClearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Button編集 = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonOK.Location = New System.Drawing.Point(80, 40)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(88, 28)
        Me.ButtonOK.TabIndex = 0
        Me.ButtonOK.Text = "&O K"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Button_Cancel
        '
        Me.Button_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Cancel.Location = New System.Drawing.Point(4, 39)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(68, 28)
        Me.Button_Cancel.TabIndex = 1
        Me.Button_Cancel.Text = "&Cancel"
        Me.Button_Cancel.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.E編集ToolStripMenuItem, Me.VCheckAllToolStripMenuItem, Me.CAllCheckClearToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(188, 88)
        '
        'E編集ToolStripMenuItem
        '
        Me.E編集ToolStripMenuItem.Name = "E編集ToolStripMenuItem"
        Me.E編集ToolStripMenuItem.Size = New System.Drawing.Size(187, 28)
        Me.E編集ToolStripMenuItem.Text = "Edit"
        '
        'VCheckAllToolStripMenuItem
        '
        Me.VCheckAllToolStripMenuItem.Name = "VCheckAllToolStripMenuItem"
        Me.VCheckAllToolStripMenuItem.Size = New System.Drawing.Size(187, 28)
        Me.VCheckAllToolStripMenuItem.Text = "All check"
        '
        'CAllCheckClearToolStripMenuItem
        '
        Me.CAllCheckClearToolStripMenuItem.Name = "CAllCheckClearToolStripMenuItem"
        Me.CAllCheckClearToolStripMenuItem.Size = New System.Drawing.Size(187, 28)
        Me.CAllCheckClearToolStripMenuItem.Text = "Clear all check"
        '
        'Button編集
        '
        Me.Button編集.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button編集.FlatAppearance.BorderSize = 0
        Me.Button編集.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button編集.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button編集.Image = My.Resources.Resources.メモ帳歯車24_green
        Me.Button編集.Location = New System.Drawing.Point(216, 40)
        Me.Button編集.Name = "Button編集"
        Me.Button編集.Size = New System.Drawing.Size(32, 28)
        Me.Button編集.TabIndex = 2
        Me.Button編集.TabStop = False
        Me.Button編集.Text = "　"
        Me.Button編集.UseVisualStyleBackColor = True
        '
        'Form変文一括入力
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(255, 71)
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.Button編集)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(152, 104)
        Me.Name = "Form変文一括入力"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonOK As Button
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents Button_Cancel As Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents E編集ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Button編集 As Button
    Friend WithEvents VCheckAllToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CAllCheckClearToolStripMenuItem As ToolStripMenuItem
End Class

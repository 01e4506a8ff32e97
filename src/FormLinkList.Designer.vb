<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormLinkList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormLinkList))
        Me.ListBoxDirs = New System.Windows.Forms.ListBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ListBoxFiles = New System.Windows.Forms.ListBox()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.Button_Cancel = New System.Windows.Forms.Button()
        Me.TextBox_結果 = New System.Windows.Forms.TextBox()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListBoxDirs
        '
        Me.ListBoxDirs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListBoxDirs.FormattingEnabled = True
        Me.ListBoxDirs.HorizontalScrollbar = True
        Me.ListBoxDirs.ItemHeight = 23
        Me.ListBoxDirs.Location = New System.Drawing.Point(0, 0)
        Me.ListBoxDirs.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ListBoxDirs.Name = "ListBoxDirs"
        Me.ListBoxDirs.Size = New System.Drawing.Size(571, 341)
        Me.ListBoxDirs.TabIndex = 0
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(8, 8)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ListBoxDirs)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.ListBoxFiles)
        Me.SplitContainer1.Size = New System.Drawing.Size(824, 341)
        Me.SplitContainer1.SplitterDistance = 571
        Me.SplitContainer1.SplitterWidth = 12
        Me.SplitContainer1.TabIndex = 1
        '
        'ListBoxFiles
        '
        Me.ListBoxFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListBoxFiles.FormattingEnabled = True
        Me.ListBoxFiles.HorizontalScrollbar = True
        Me.ListBoxFiles.ItemHeight = 23
        Me.ListBoxFiles.Location = New System.Drawing.Point(0, 0)
        Me.ListBoxFiles.Name = "ListBoxFiles"
        Me.ListBoxFiles.Size = New System.Drawing.Size(241, 341)
        Me.ListBoxFiles.TabIndex = 1
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonOK.Location = New System.Drawing.Point(768, 353)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(64, 31)
        Me.ButtonOK.TabIndex = 0
        Me.ButtonOK.Text = "&OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'Button_Cancel
        '
        Me.Button_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Cancel.Location = New System.Drawing.Point(8, 352)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(72, 32)
        Me.Button_Cancel.TabIndex = 3
        Me.Button_Cancel.Text = "&Cancel"
        Me.Button_Cancel.UseVisualStyleBackColor = True
        '
        'TextBox_結果
        '
        Me.TextBox_結果.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_結果.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox_結果.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox_結果.ForeColor = System.Drawing.SystemColors.Highlight
        Me.TextBox_結果.Location = New System.Drawing.Point(88, 357)
        Me.TextBox_結果.Name = "TextBox_結果"
        Me.TextBox_結果.Size = New System.Drawing.Size(672, 23)
        Me.TextBox_結果.TabIndex = 4
        Me.TextBox_結果.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FormLinkList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(843, 384)
        Me.Controls.Add(Me.TextBox_結果)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "FormLinkList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " "
        Me.TopMost = True
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListBoxDirs As System.Windows.Forms.ListBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ListBoxFiles As System.Windows.Forms.ListBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
    Friend WithEvents TextBox_結果 As System.Windows.Forms.TextBox

End Class

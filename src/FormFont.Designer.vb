<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormFont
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
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.TextBox_表示 = New System.Windows.Forms.TextBox
        Me.Button_OK = New System.Windows.Forms.Button
        Me.CheckBoxALL = New System.Windows.Forms.CheckBox
        Me.Button_down = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'ListBox1
        '
        Me.ListBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 23
        Me.ListBox1.Location = New System.Drawing.Point(0, 0)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(215, 280)
        Me.ListBox1.TabIndex = 0
        '
        'TextBox_表示
        '
        Me.TextBox_表示.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_表示.Font = New System.Drawing.Font("メイリオ", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_表示.Location = New System.Drawing.Point(8, 287)
        Me.TextBox_表示.Name = "TextBox_表示"
        Me.TextBox_表示.Size = New System.Drawing.Size(199, 43)
        Me.TextBox_表示.TabIndex = 1
        Me.TextBox_表示.Text = "ABCDE サンプル"
        '
        'Button_OK
        '
        Me.Button_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_OK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button_OK.Location = New System.Drawing.Point(136, 335)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(72, 32)
        Me.Button_OK.TabIndex = 2
        Me.Button_OK.Text = "OK"
        Me.Button_OK.UseVisualStyleBackColor = True
        '
        'CheckBoxALL
        '
        Me.CheckBoxALL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxALL.AutoSize = True
        Me.CheckBoxALL.Location = New System.Drawing.Point(8, 335)
        Me.CheckBoxALL.Name = "CheckBoxALL"
        Me.CheckBoxALL.Size = New System.Drawing.Size(58, 27)
        Me.CheckBoxALL.TabIndex = 3
        Me.CheckBoxALL.Text = "ALL"
        Me.CheckBoxALL.UseVisualStyleBackColor = True
        '
        'Button_down
        '
        Me.Button_down.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_down.Location = New System.Drawing.Point(64, 331)
        Me.Button_down.Name = "Button_down"
        Me.Button_down.Size = New System.Drawing.Size(32, 32)
        Me.Button_down.TabIndex = 4
        Me.Button_down.Text = "↓"
        Me.Button_down.UseVisualStyleBackColor = True
        '
        'FormFont
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(215, 368)
        Me.Controls.Add(Me.Button_down)
        Me.Controls.Add(Me.CheckBoxALL)
        Me.Controls.Add(Me.Button_OK)
        Me.Controls.Add(Me.TextBox_表示)
        Me.Controls.Add(Me.ListBox1)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormFont"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "フォント名"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents TextBox_表示 As System.Windows.Forms.TextBox
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents CheckBoxALL As System.Windows.Forms.CheckBox
    Friend WithEvents Button_down As System.Windows.Forms.Button
End Class

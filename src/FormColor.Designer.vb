<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormColor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormColor))
        Me.TextBox_RGB = New System.Windows.Forms.TextBox
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.Button色選択 = New System.Windows.Forms.Button
        Me.色見本 = New System.Windows.Forms.Panel
        Me.LabelMsg = New System.Windows.Forms.Label
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.NumericUpDown_R = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDown_G = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDown_B = New System.Windows.Forms.NumericUpDown
        Me.Button_Cancel = New System.Windows.Forms.Button
        Me.Panel_R = New System.Windows.Forms.Panel
        Me.Panel_G = New System.Windows.Forms.Panel
        Me.Panel_B = New System.Windows.Forms.Panel
        Me.色見本.SuspendLayout()
        CType(Me.NumericUpDown_R, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_B, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextBox_RGB
        '
        Me.TextBox_RGB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_RGB.Location = New System.Drawing.Point(8, 130)
        Me.TextBox_RGB.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox_RGB.Name = "TextBox_RGB"
        Me.TextBox_RGB.Size = New System.Drawing.Size(168, 30)
        Me.TextBox_RGB.TabIndex = 0
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonOK.Location = New System.Drawing.Point(90, 192)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(86, 28)
        Me.ButtonOK.TabIndex = 1
        Me.ButtonOK.Text = "&OK"
        Me.ButtonOK.UseVisualStyleBackColor = False
        '
        'Button色選択
        '
        Me.Button色選択.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button色選択.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button色選択.Location = New System.Drawing.Point(9, 163)
        Me.Button色選択.Name = "Button色選択"
        Me.Button色選択.Size = New System.Drawing.Size(169, 25)
        Me.Button色選択.TabIndex = 3
        Me.Button色選択.Text = "ダイアログで色選択(&D)"
        Me.Button色選択.UseVisualStyleBackColor = False
        '
        '色見本
        '
        Me.色見本.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.色見本.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.色見本.Controls.Add(Me.LabelMsg)
        Me.色見本.Location = New System.Drawing.Point(0, 0)
        Me.色見本.Name = "色見本"
        Me.色見本.Size = New System.Drawing.Size(182, 75)
        Me.色見本.TabIndex = 4
        '
        'LabelMsg
        '
        Me.LabelMsg.AutoSize = True
        Me.LabelMsg.BackColor = System.Drawing.Color.Transparent
        Me.LabelMsg.ForeColor = System.Drawing.Color.Black
        Me.LabelMsg.Location = New System.Drawing.Point(0, 28)
        Me.LabelMsg.Name = "LabelMsg"
        Me.LabelMsg.Size = New System.Drawing.Size(179, 23)
        Me.LabelMsg.TabIndex = 16
        Me.LabelMsg.Text = " Shift キーで 確定します"
        '
        'ColorDialog1
        '
        Me.ColorDialog1.AnyColor = True
        Me.ColorDialog1.FullOpen = True
        '
        'NumericUpDown_R
        '
        Me.NumericUpDown_R.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDown_R.BackColor = System.Drawing.Color.White
        Me.NumericUpDown_R.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NumericUpDown_R.ForeColor = System.Drawing.Color.Red
        Me.NumericUpDown_R.Location = New System.Drawing.Point(8, 77)
        Me.NumericUpDown_R.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.NumericUpDown_R.Name = "NumericUpDown_R"
        Me.NumericUpDown_R.Size = New System.Drawing.Size(48, 30)
        Me.NumericUpDown_R.TabIndex = 9
        Me.NumericUpDown_R.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumericUpDown_G
        '
        Me.NumericUpDown_G.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDown_G.BackColor = System.Drawing.Color.White
        Me.NumericUpDown_G.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NumericUpDown_G.ForeColor = System.Drawing.Color.Lime
        Me.NumericUpDown_G.Location = New System.Drawing.Point(64, 77)
        Me.NumericUpDown_G.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.NumericUpDown_G.Name = "NumericUpDown_G"
        Me.NumericUpDown_G.Size = New System.Drawing.Size(48, 30)
        Me.NumericUpDown_G.TabIndex = 11
        Me.NumericUpDown_G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumericUpDown_B
        '
        Me.NumericUpDown_B.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDown_B.BackColor = System.Drawing.Color.White
        Me.NumericUpDown_B.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NumericUpDown_B.ForeColor = System.Drawing.Color.Blue
        Me.NumericUpDown_B.Location = New System.Drawing.Point(120, 77)
        Me.NumericUpDown_B.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.NumericUpDown_B.Name = "NumericUpDown_B"
        Me.NumericUpDown_B.Size = New System.Drawing.Size(48, 30)
        Me.NumericUpDown_B.TabIndex = 13
        Me.NumericUpDown_B.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button_Cancel
        '
        Me.Button_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_Cancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Cancel.Location = New System.Drawing.Point(8, 192)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(72, 28)
        Me.Button_Cancel.TabIndex = 14
        Me.Button_Cancel.Text = "&Cancel"
        Me.Button_Cancel.UseVisualStyleBackColor = False
        '
        'Panel_R
        '
        Me.Panel_R.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel_R.BackColor = System.Drawing.Color.Red
        Me.Panel_R.Location = New System.Drawing.Point(8, 104)
        Me.Panel_R.Name = "Panel_R"
        Me.Panel_R.Size = New System.Drawing.Size(160, 8)
        Me.Panel_R.TabIndex = 15
        '
        'Panel_G
        '
        Me.Panel_G.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel_G.BackColor = System.Drawing.Color.Lime
        Me.Panel_G.Location = New System.Drawing.Point(8, 112)
        Me.Panel_G.Name = "Panel_G"
        Me.Panel_G.Size = New System.Drawing.Size(160, 8)
        Me.Panel_G.TabIndex = 16
        '
        'Panel_B
        '
        Me.Panel_B.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel_B.BackColor = System.Drawing.Color.Blue
        Me.Panel_B.Location = New System.Drawing.Point(8, 120)
        Me.Panel_B.Name = "Panel_B"
        Me.Panel_B.Size = New System.Drawing.Size(160, 8)
        Me.Panel_B.TabIndex = 17
        '
        'FormColor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(183, 224)
        Me.Controls.Add(Me.Panel_B)
        Me.Controls.Add(Me.Button色選択)
        Me.Controls.Add(Me.Panel_G)
        Me.Controls.Add(Me.Panel_R)
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.NumericUpDown_B)
        Me.Controls.Add(Me.NumericUpDown_G)
        Me.Controls.Add(Me.NumericUpDown_R)
        Me.Controls.Add(Me.色見本)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.TextBox_RGB)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormColor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "色指定"
        Me.色見本.ResumeLayout(False)
        Me.色見本.PerformLayout()
        CType(Me.NumericUpDown_R, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_B, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox_RGB As System.Windows.Forms.TextBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents Button色選択 As System.Windows.Forms.Button
    Friend WithEvents 色見本 As System.Windows.Forms.Panel
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents NumericUpDown_R As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown_G As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown_B As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
    Friend WithEvents LabelMsg As System.Windows.Forms.Label
    Friend WithEvents Panel_R As System.Windows.Forms.Panel
    Friend WithEvents Panel_G As System.Windows.Forms.Panel
    Friend WithEvents Panel_B As System.Windows.Forms.Panel
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Formソフト対応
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Formソフト対応))
        Me.Button閉 = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Button登録リスト = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Button登録 = New System.Windows.Forms.Button
        Me.Help = New System.Windows.Forms.Button
        Me.TextBoxClass名 = New System.Windows.Forms.TextBox
        Me.Button変更 = New System.Windows.Forms.Button
        Me.Button解除 = New System.Windows.Forms.Button
        Me.CheckBox_クラス名付加 = New System.Windows.Forms.CheckBox
        Me.TextBox_登録名 = New System.Windows.Forms.TextBox
        Me.TextBox登録フォルダ = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'Button閉
        '
        Me.Button閉.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button閉.Location = New System.Drawing.Point(8, 108)
        Me.Button閉.Name = "Button閉"
        Me.Button閉.Size = New System.Drawing.Size(88, 28)
        Me.Button閉.TabIndex = 7
        Me.Button閉.Text = "閉じる(&C)"
        Me.Button閉.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Teal
        Me.Label4.Location = New System.Drawing.Point(16, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(106, 23)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "ソフト登録名:"
        '
        'Button登録リスト
        '
        Me.Button登録リスト.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button登録リスト.Location = New System.Drawing.Point(376, 108)
        Me.Button登録リスト.Name = "Button登録リスト"
        Me.Button登録リスト.Size = New System.Drawing.Size(112, 28)
        Me.Button登録リスト.TabIndex = 14
        Me.Button登録リスト.Text = "登録リスト(&F)"
        Me.Button登録リスト.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Teal
        Me.Label3.Location = New System.Drawing.Point(16, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(106, 23)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "登録フォルダ:"
        '
        'Button登録
        '
        Me.Button登録.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button登録.Location = New System.Drawing.Point(112, 108)
        Me.Button登録.Name = "Button登録"
        Me.Button登録.Size = New System.Drawing.Size(80, 28)
        Me.Button登録.TabIndex = 16
        Me.Button登録.Text = "登録(&A)"
        Me.Button登録.UseVisualStyleBackColor = True
        '
        'Help
        '
        Me.Help.FlatAppearance.BorderSize = 0
        Me.Help.FlatAppearance.MouseOverBackColor = System.Drawing.Color.DodgerBlue
        Me.Help.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Help.Image = My.Resources.Resources.ヘルプ
        Me.Help.Location = New System.Drawing.Point(520, 108)
        Me.Help.Name = "Help"
        Me.Help.Size = New System.Drawing.Size(27, 23)
        Me.Help.TabIndex = 38
        Me.Help.Text = " "
        Me.Help.UseVisualStyleBackColor = True
        '
        'TextBoxClass名
        '
        Me.TextBoxClass名.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxClass名.BackColor = System.Drawing.SystemColors.Menu
        Me.TextBoxClass名.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxClass名.Location = New System.Drawing.Point(160, 8)
        Me.TextBoxClass名.Name = "TextBoxClass名"
        Me.TextBoxClass名.ReadOnly = True
        Me.TextBoxClass名.Size = New System.Drawing.Size(384, 23)
        Me.TextBoxClass名.TabIndex = 43
        '
        'Button変更
        '
        Me.Button変更.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button変更.Location = New System.Drawing.Point(200, 108)
        Me.Button変更.Name = "Button変更"
        Me.Button変更.Size = New System.Drawing.Size(72, 28)
        Me.Button変更.TabIndex = 45
        Me.Button変更.Text = "変更(&S)"
        Me.Button変更.UseVisualStyleBackColor = True
        '
        'Button解除
        '
        Me.Button解除.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button解除.Location = New System.Drawing.Point(280, 108)
        Me.Button解除.Name = "Button解除"
        Me.Button解除.Size = New System.Drawing.Size(72, 28)
        Me.Button解除.TabIndex = 46
        Me.Button解除.Text = "解除(&D)"
        Me.Button解除.UseVisualStyleBackColor = True
        '
        'CheckBox_クラス名付加
        '
        Me.CheckBox_クラス名付加.AutoSize = True
        Me.CheckBox_クラス名付加.ForeColor = System.Drawing.Color.Teal
        Me.CheckBox_クラス名付加.Location = New System.Drawing.Point(24, 8)
        Me.CheckBox_クラス名付加.Name = "CheckBox_クラス名付加"
        Me.CheckBox_クラス名付加.Size = New System.Drawing.Size(133, 27)
        Me.CheckBox_クラス名付加.TabIndex = 48
        Me.CheckBox_クラス名付加.Text = "付加 クラス名:"
        Me.CheckBox_クラス名付加.UseVisualStyleBackColor = True
        '
        'TextBox_登録名
        '
        Me.TextBox_登録名.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_登録名.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_登録名.Location = New System.Drawing.Point(128, 36)
        Me.TextBox_登録名.Name = "TextBox_登録名"
        Me.TextBox_登録名.ReadOnly = True
        Me.TextBox_登録名.Size = New System.Drawing.Size(416, 30)
        Me.TextBox_登録名.TabIndex = 49
        '
        'TextBox登録フォルダ
        '
        Me.TextBox登録フォルダ.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox登録フォルダ.BackColor = System.Drawing.SystemColors.Menu
        Me.TextBox登録フォルダ.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox登録フォルダ.Location = New System.Drawing.Point(128, 72)
        Me.TextBox登録フォルダ.Name = "TextBox登録フォルダ"
        Me.TextBox登録フォルダ.ReadOnly = True
        Me.TextBox登録フォルダ.Size = New System.Drawing.Size(416, 23)
        Me.TextBox登録フォルダ.TabIndex = 50
        '
        'Formソフト対応
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(557, 142)
        Me.Controls.Add(Me.TextBox登録フォルダ)
        Me.Controls.Add(Me.TextBox_登録名)
        Me.Controls.Add(Me.CheckBox_クラス名付加)
        Me.Controls.Add(Me.TextBoxClass名)
        Me.Controls.Add(Me.Button登録)
        Me.Controls.Add(Me.Button解除)
        Me.Controls.Add(Me.Button変更)
        Me.Controls.Add(Me.Help)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button登録リスト)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Button閉)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Formソフト対応"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "呼出し元ソフトウェアの対応フォルダ登録"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button閉 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button登録リスト As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button登録 As System.Windows.Forms.Button
    Friend WithEvents Help As System.Windows.Forms.Button
    Friend WithEvents TextBoxClass名 As System.Windows.Forms.TextBox
    Friend WithEvents Button変更 As System.Windows.Forms.Button
    Friend WithEvents Button解除 As System.Windows.Forms.Button
    Friend WithEvents CheckBox_クラス名付加 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox_登録名 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox登録フォルダ As System.Windows.Forms.TextBox
End Class

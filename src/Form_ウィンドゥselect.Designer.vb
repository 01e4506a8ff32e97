<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_ウィンドゥselect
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_ウィンドゥselect))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox_title = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button登録 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button閉じる = New System.Windows.Forms.Button()
        Me.Button_登録リスト = New System.Windows.Forms.Button()
        Me.ComboBox項目名 = New System.Windows.Forms.ComboBox()
        Me.Button解除 = New System.Windows.Forms.Button()
        Me.ComboBox登録名 = New System.Windows.Forms.ComboBox()
        Me.Help = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Teal
        Me.Label2.Location = New System.Drawing.Point(8, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(106, 23)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "対象タイトル:"
        '
        'TextBox_title
        '
        Me.TextBox_title.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_title.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TextBox_title.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox_title.ForeColor = System.Drawing.Color.Black
        Me.TextBox_title.Location = New System.Drawing.Point(120, 16)
        Me.TextBox_title.Name = "TextBox_title"
        Me.TextBox_title.ReadOnly = True
        Me.TextBox_title.Size = New System.Drawing.Size(395, 23)
        Me.TextBox_title.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Teal
        Me.Label3.Location = New System.Drawing.Point(8, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(184, 21)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "タイトルに含まれる文字列:"
        '
        'Button登録
        '
        Me.Button登録.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button登録.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button登録.Location = New System.Drawing.Point(120, 144)
        Me.Button登録.Name = "Button登録"
        Me.Button登録.Size = New System.Drawing.Size(112, 28)
        Me.Button登録.TabIndex = 6
        Me.Button登録.Text = "登録(&S)"
        Me.Button登録.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Teal
        Me.Label4.Location = New System.Drawing.Point(8, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 21)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "対応する項目:"
        '
        'Button閉じる
        '
        Me.Button閉じる.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button閉じる.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button閉じる.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button閉じる.Location = New System.Drawing.Point(8, 144)
        Me.Button閉じる.Name = "Button閉じる"
        Me.Button閉じる.Size = New System.Drawing.Size(87, 28)
        Me.Button閉じる.TabIndex = 9
        Me.Button閉じる.Text = "閉じる(&C)"
        Me.Button閉じる.UseVisualStyleBackColor = True
        '
        'Button_登録リスト
        '
        Me.Button_登録リスト.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_登録リスト.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button_登録リスト.Location = New System.Drawing.Point(336, 144)
        Me.Button_登録リスト.Name = "Button_登録リスト"
        Me.Button_登録リスト.Size = New System.Drawing.Size(120, 28)
        Me.Button_登録リスト.TabIndex = 12
        Me.Button_登録リスト.Text = "登録リスト(&F)"
        Me.Button_登録リスト.UseVisualStyleBackColor = True
        '
        'ComboBox項目名
        '
        Me.ComboBox項目名.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox項目名.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox項目名.FormattingEnabled = True
        Me.ComboBox項目名.Location = New System.Drawing.Point(120, 100)
        Me.ComboBox項目名.Name = "ComboBox項目名"
        Me.ComboBox項目名.Size = New System.Drawing.Size(391, 31)
        Me.ComboBox項目名.TabIndex = 14
        '
        'Button解除
        '
        Me.Button解除.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button解除.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button解除.Location = New System.Drawing.Point(240, 144)
        Me.Button解除.Name = "Button解除"
        Me.Button解除.Size = New System.Drawing.Size(80, 28)
        Me.Button解除.TabIndex = 15
        Me.Button解除.Text = "解除(&D)"
        Me.Button解除.UseVisualStyleBackColor = True
        '
        'ComboBox登録名
        '
        Me.ComboBox登録名.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox登録名.FormattingEnabled = True
        Me.ComboBox登録名.Location = New System.Drawing.Point(200, 48)
        Me.ComboBox登録名.Name = "ComboBox登録名"
        Me.ComboBox登録名.Size = New System.Drawing.Size(308, 31)
        Me.ComboBox登録名.TabIndex = 16
        '
        'Help
        '
        Me.Help.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Help.FlatAppearance.BorderSize = 0
        Me.Help.FlatAppearance.MouseOverBackColor = System.Drawing.Color.DodgerBlue
        Me.Help.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Help.Image = My.Resources.ヘルプ
        Me.Help.Location = New System.Drawing.Point(484, 148)
        Me.Help.Name = "Help"
        Me.Help.Size = New System.Drawing.Size(27, 23)
        Me.Help.TabIndex = 39
        Me.Help.Text = " "
        Me.Help.UseVisualStyleBackColor = True
        '
        'Form_ウィンドゥselect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(521, 185)
        Me.Controls.Add(Me.Help)
        Me.Controls.Add(Me.ComboBox登録名)
        Me.Controls.Add(Me.Button解除)
        Me.Controls.Add(Me.ComboBox項目名)
        Me.Controls.Add(Me.Button_登録リスト)
        Me.Controls.Add(Me.Button閉じる)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Button登録)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox_title)
        Me.Controls.Add(Me.Label2)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_ウィンドゥselect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "呼出元のタイトルに応じて自動選択する項目の登録"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox_title As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button登録 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button閉じる As System.Windows.Forms.Button
    Friend WithEvents Button_登録リスト As System.Windows.Forms.Button
    Friend WithEvents ComboBox項目名 As System.Windows.Forms.ComboBox
    Friend WithEvents Button解除 As System.Windows.Forms.Button
    Friend WithEvents ComboBox登録名 As System.Windows.Forms.ComboBox
    Friend WithEvents Help As System.Windows.Forms.Button
End Class

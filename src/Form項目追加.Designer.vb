<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form項目追加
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Buttonリンクファイル = New System.Windows.Forms.Button()
        Me.Buttonリンクフォルダ = New System.Windows.Forms.Button()
        Me.Button選択貼付 = New System.Windows.Forms.Button()
        Me.Buttonコマンド = New System.Windows.Forms.Button()
        Me.Buttonフォルダ = New System.Windows.Forms.Button()
        Me.Button_文字貼付 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(0, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 30)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "A"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(0, 193)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(25, 30)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "F"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(0, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(28, 30)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "B"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label4.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(0, 84)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(27, 30)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "C"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label5.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(0, 120)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 30)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "D"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label6.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(0, 156)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(26, 30)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "E"
        '
        'Buttonリンクファイル
        '
        Me.Buttonリンクファイル.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Buttonリンクファイル.BackColor = System.Drawing.Color.White
        Me.Buttonリンクファイル.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Buttonリンクファイル.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Buttonリンクファイル.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Buttonリンクファイル.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Buttonリンクファイル.ForeColor = System.Drawing.Color.Navy
        Me.Buttonリンクファイル.Image = My.Resources.Resources.リンク
        Me.Buttonリンクファイル.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Buttonリンクファイル.Location = New System.Drawing.Point(32, 120)
        Me.Buttonリンクファイル.Name = "Buttonリンクファイル"
        Me.Buttonリンクファイル.Size = New System.Drawing.Size(132, 32)
        Me.Buttonリンクファイル.TabIndex = 10
        Me.Buttonリンクファイル.Text = "リンクファイル"
        Me.Buttonリンクファイル.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Buttonリンクファイル.UseVisualStyleBackColor = False
        '
        'Buttonリンクフォルダ
        '
        Me.Buttonリンクフォルダ.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Buttonリンクフォルダ.BackColor = System.Drawing.Color.White
        Me.Buttonリンクフォルダ.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Buttonリンクフォルダ.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Buttonリンクフォルダ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Buttonリンクフォルダ.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Buttonリンクフォルダ.ForeColor = System.Drawing.Color.Navy
        Me.Buttonリンクフォルダ.Image = My.Resources.Resources.フォルダ
        Me.Buttonリンクフォルダ.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Buttonリンクフォルダ.Location = New System.Drawing.Point(32, 156)
        Me.Buttonリンクフォルダ.Name = "Buttonリンクフォルダ"
        Me.Buttonリンクフォルダ.Size = New System.Drawing.Size(132, 32)
        Me.Buttonリンクフォルダ.TabIndex = 8
        Me.Buttonリンクフォルダ.Text = "リンクフォルダ"
        Me.Buttonリンクフォルダ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Buttonリンクフォルダ.UseVisualStyleBackColor = False
        '
        'Button選択貼付
        '
        Me.Button選択貼付.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button選択貼付.BackColor = System.Drawing.Color.White
        Me.Button選択貼付.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button選択貼付.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button選択貼付.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button選択貼付.ForeColor = System.Drawing.Color.Navy
        Me.Button選択貼付.Image = My.Resources.Resources.選択貼付
        Me.Button選択貼付.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button選択貼付.Location = New System.Drawing.Point(32, 48)
        Me.Button選択貼付.Name = "Button選択貼付"
        Me.Button選択貼付.Size = New System.Drawing.Size(132, 32)
        Me.Button選択貼付.TabIndex = 3
        Me.Button選択貼付.Text = "選択貼付"
        Me.Button選択貼付.UseVisualStyleBackColor = False
        '
        'Buttonコマンド
        '
        Me.Buttonコマンド.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Buttonコマンド.BackColor = System.Drawing.Color.White
        Me.Buttonコマンド.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Buttonコマンド.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Buttonコマンド.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Buttonコマンド.ForeColor = System.Drawing.Color.Navy
        Me.Buttonコマンド.Image = My.Resources.Resources.処16
        Me.Buttonコマンド.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Buttonコマンド.Location = New System.Drawing.Point(32, 84)
        Me.Buttonコマンド.Name = "Buttonコマンド"
        Me.Buttonコマンド.Size = New System.Drawing.Size(132, 32)
        Me.Buttonコマンド.TabIndex = 2
        Me.Buttonコマンド.Text = "実行処理"
        Me.Buttonコマンド.UseVisualStyleBackColor = False
        '
        'Buttonフォルダ
        '
        Me.Buttonフォルダ.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Buttonフォルダ.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Buttonフォルダ.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Buttonフォルダ.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Buttonフォルダ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Buttonフォルダ.ForeColor = System.Drawing.Color.Navy
        Me.Buttonフォルダ.Image = My.Resources.Resources.フォルダ
        Me.Buttonフォルダ.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Buttonフォルダ.Location = New System.Drawing.Point(32, 192)
        Me.Buttonフォルダ.Name = "Buttonフォルダ"
        Me.Buttonフォルダ.Size = New System.Drawing.Size(132, 32)
        Me.Buttonフォルダ.TabIndex = 1
        Me.Buttonフォルダ.Text = "フォルダ"
        Me.Buttonフォルダ.UseVisualStyleBackColor = False
        '
        'Button_文字貼付
        '
        Me.Button_文字貼付.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_文字貼付.BackColor = System.Drawing.Color.White
        Me.Button_文字貼付.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button_文字貼付.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button_文字貼付.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_文字貼付.ForeColor = System.Drawing.Color.Navy
        Me.Button_文字貼付.Image = My.Resources.Resources.貼16
        Me.Button_文字貼付.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button_文字貼付.Location = New System.Drawing.Point(32, 12)
        Me.Button_文字貼付.Name = "Button_文字貼付"
        Me.Button_文字貼付.Size = New System.Drawing.Size(132, 32)
        Me.Button_文字貼付.TabIndex = 0
        Me.Button_文字貼付.Text = "文字貼付"
        Me.Button_文字貼付.UseVisualStyleBackColor = False
        '
        'Form項目追加
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.MintCream
        Me.ClientSize = New System.Drawing.Size(171, 228)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Buttonリンクファイル)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Buttonリンクフォルダ)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button選択貼付)
        Me.Controls.Add(Me.Buttonコマンド)
        Me.Controls.Add(Me.Buttonフォルダ)
        Me.Controls.Add(Me.Button_文字貼付)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form項目追加"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "　項目追加"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button_文字貼付 As System.Windows.Forms.Button
    Friend WithEvents Buttonフォルダ As System.Windows.Forms.Button
    Friend WithEvents Buttonコマンド As System.Windows.Forms.Button
    Friend WithEvents Button選択貼付 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Buttonリンクフォルダ As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Buttonリンクファイル As System.Windows.Forms.Button
End Class

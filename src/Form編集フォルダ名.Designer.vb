<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form編集フォルダ名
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form編集フォルダ名))
        Me.TextBox名前 = New System.Windows.Forms.TextBox
        Me.Buttonキャンセル = New System.Windows.Forms.Button
        Me.Button適用 = New System.Windows.Forms.Button
        Me.Labelフォルダ = New System.Windows.Forms.Label
        Me.ComboBox_Key文字 = New System.Windows.Forms.ComboBox
        Me.Label拡張子 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBox順名 = New System.Windows.Forms.TextBox
        Me.J = New System.Windows.Forms.Label
        Me.K = New System.Windows.Forms.Label
        Me.F = New System.Windows.Forms.Label
        Me.C = New System.Windows.Forms.Label
        Me.S = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'TextBox名前
        '
        Me.TextBox名前.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox名前.Location = New System.Drawing.Point(112, 20)
        Me.TextBox名前.Name = "TextBox名前"
        Me.TextBox名前.Size = New System.Drawing.Size(263, 30)
        Me.TextBox名前.TabIndex = 6
        '
        'Buttonキャンセル
        '
        Me.Buttonキャンセル.Location = New System.Drawing.Point(16, 56)
        Me.Buttonキャンセル.Name = "Buttonキャンセル"
        Me.Buttonキャンセル.Size = New System.Drawing.Size(104, 32)
        Me.Buttonキャンセル.TabIndex = 0
        Me.Buttonキャンセル.Text = "閉じる(&C)"
        Me.Buttonキャンセル.UseVisualStyleBackColor = True
        '
        'Button適用
        '
        Me.Button適用.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button適用.Location = New System.Drawing.Point(258, 56)
        Me.Button適用.Name = "Button適用"
        Me.Button適用.Size = New System.Drawing.Size(120, 32)
        Me.Button適用.TabIndex = 7
        Me.Button適用.Text = "適 用 (&S)"
        Me.Button適用.UseVisualStyleBackColor = True
        '
        'Labelフォルダ
        '
        Me.Labelフォルダ.AutoSize = True
        Me.Labelフォルダ.ForeColor = System.Drawing.Color.Teal
        Me.Labelフォルダ.Location = New System.Drawing.Point(184, 0)
        Me.Labelフォルダ.Name = "Labelフォルダ"
        Me.Labelフォルダ.Size = New System.Drawing.Size(113, 23)
        Me.Labelフォルダ.TabIndex = 5
        Me.Labelフォルダ.Text = "フォルダ名 (&F)"
        '
        'ComboBox_Key文字
        '
        Me.ComboBox_Key文字.FormattingEnabled = True
        Me.ComboBox_Key文字.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.ComboBox_Key文字.Location = New System.Drawing.Point(64, 20)
        Me.ComboBox_Key文字.Name = "ComboBox_Key文字"
        Me.ComboBox_Key文字.Size = New System.Drawing.Size(40, 31)
        Me.ComboBox_Key文字.TabIndex = 4
        '
        'Label拡張子
        '
        Me.Label拡張子.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label拡張子.AutoSize = True
        Me.Label拡張子.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label拡張子.Location = New System.Drawing.Point(152, 60)
        Me.Label拡張子.Name = "Label拡張子"
        Me.Label拡張子.Size = New System.Drawing.Size(15, 23)
        Me.Label拡張子.TabIndex = 12
        Me.Label拡張子.Text = " "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Teal
        Me.Label2.Location = New System.Drawing.Point(8, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 23)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "順(&J)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Teal
        Me.Label3.Location = New System.Drawing.Point(72, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 23)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "&Key"
        '
        'TextBox順名
        '
        Me.TextBox順名.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBox順名.Location = New System.Drawing.Point(8, 20)
        Me.TextBox順名.Name = "TextBox順名"
        Me.TextBox順名.Size = New System.Drawing.Size(48, 30)
        Me.TextBox順名.TabIndex = 2
        '
        'J
        '
        Me.J.AutoSize = True
        Me.J.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.J.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.J.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.J.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.J.ForeColor = System.Drawing.Color.Red
        Me.J.Location = New System.Drawing.Point(8, 20)
        Me.J.Name = "J"
        Me.J.Size = New System.Drawing.Size(25, 32)
        Me.J.TabIndex = 16
        Me.J.Text = "J"
        Me.J.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.J.UseMnemonic = False
        Me.J.Visible = False
        '
        'K
        '
        Me.K.AutoSize = True
        Me.K.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.K.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.K.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.K.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.K.ForeColor = System.Drawing.Color.Red
        Me.K.Location = New System.Drawing.Point(64, 20)
        Me.K.Name = "K"
        Me.K.Size = New System.Drawing.Size(30, 32)
        Me.K.TabIndex = 17
        Me.K.Text = "K"
        Me.K.UseMnemonic = False
        Me.K.Visible = False
        '
        'F
        '
        Me.F.AutoSize = True
        Me.F.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.F.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.F.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F.ForeColor = System.Drawing.Color.Red
        Me.F.Location = New System.Drawing.Point(112, 20)
        Me.F.Name = "F"
        Me.F.Size = New System.Drawing.Size(27, 32)
        Me.F.TabIndex = 18
        Me.F.Text = "F"
        Me.F.UseMnemonic = False
        Me.F.Visible = False
        '
        'C
        '
        Me.C.AutoSize = True
        Me.C.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.C.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.C.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.C.ForeColor = System.Drawing.Color.Red
        Me.C.Location = New System.Drawing.Point(8, 56)
        Me.C.Name = "C"
        Me.C.Size = New System.Drawing.Size(29, 32)
        Me.C.TabIndex = 19
        Me.C.Text = "C"
        Me.C.UseMnemonic = False
        Me.C.Visible = False
        '
        'S
        '
        Me.S.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.S.AutoSize = True
        Me.S.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.S.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.S.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.S.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.S.ForeColor = System.Drawing.Color.Red
        Me.S.Location = New System.Drawing.Point(234, 56)
        Me.S.Name = "S"
        Me.S.Size = New System.Drawing.Size(28, 32)
        Me.S.TabIndex = 20
        Me.S.Text = "S"
        Me.S.UseMnemonic = False
        Me.S.Visible = False
        '
        'Form編集フォルダ名
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.ClientSize = New System.Drawing.Size(386, 87)
        Me.Controls.Add(Me.C)
        Me.Controls.Add(Me.S)
        Me.Controls.Add(Me.J)
        Me.Controls.Add(Me.K)
        Me.Controls.Add(Me.F)
        Me.Controls.Add(Me.TextBox順名)
        Me.Controls.Add(Me.Label拡張子)
        Me.Controls.Add(Me.ComboBox_Key文字)
        Me.Controls.Add(Me.Button適用)
        Me.Controls.Add(Me.Buttonキャンセル)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox名前)
        Me.Controls.Add(Me.Labelフォルダ)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form編集フォルダ名"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "フォルダ名修正"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox名前 As System.Windows.Forms.TextBox
    Friend WithEvents Buttonキャンセル As System.Windows.Forms.Button
    Friend WithEvents Button適用 As System.Windows.Forms.Button
    Friend WithEvents Labelフォルダ As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Key文字 As System.Windows.Forms.ComboBox
    Friend WithEvents Label拡張子 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox順名 As System.Windows.Forms.TextBox
    Friend WithEvents J As System.Windows.Forms.Label
    Friend WithEvents K As System.Windows.Forms.Label
    Friend WithEvents F As System.Windows.Forms.Label
    Friend WithEvents C As System.Windows.Forms.Label
    Friend WithEvents S As System.Windows.Forms.Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormProcessList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormProcessList))
        Me.ListBox_Process = New System.Windows.Forms.ListBox()
        Me.Label_Dir = New System.Windows.Forms.Label()
        Me.Button解除 = New System.Windows.Forms.Button()
        Me.Button閉じる = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Buttonフォルダ変更 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ListBox_Process
        '
        Me.ListBox_Process.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBox_Process.FormattingEnabled = True
        Me.ListBox_Process.ItemHeight = 23
        Me.ListBox_Process.Location = New System.Drawing.Point(8, 28)
        Me.ListBox_Process.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ListBox_Process.Name = "ListBox_Process"
        Me.ListBox_Process.Size = New System.Drawing.Size(326, 211)
        Me.ListBox_Process.Sorted = True
        Me.ListBox_Process.TabIndex = 0
        '
        'Label_Dir
        '
        Me.Label_Dir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label_Dir.AutoSize = True
        Me.Label_Dir.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label_Dir.Location = New System.Drawing.Point(104, 246)
        Me.Label_Dir.Name = "Label_Dir"
        Me.Label_Dir.Size = New System.Drawing.Size(25, 23)
        Me.Label_Dir.TabIndex = 1
        Me.Label_Dir.Text = "　"
        '
        'Button解除
        '
        Me.Button解除.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button解除.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button解除.Location = New System.Drawing.Point(248, 276)
        Me.Button解除.Name = "Button解除"
        Me.Button解除.Size = New System.Drawing.Size(72, 27)
        Me.Button解除.TabIndex = 2
        Me.Button解除.Text = "解除(&D)"
        Me.Button解除.UseVisualStyleBackColor = True
        Me.Button解除.Visible = False
        '
        'Button閉じる
        '
        Me.Button閉じる.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button閉じる.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button閉じる.Location = New System.Drawing.Point(8, 276)
        Me.Button閉じる.Name = "Button閉じる"
        Me.Button閉じる.Size = New System.Drawing.Size(88, 26)
        Me.Button閉じる.TabIndex = 3
        Me.Button閉じる.Text = "閉じる(&C)"
        Me.Button閉じる.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Teal
        Me.Label1.Location = New System.Drawing.Point(0, 246)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(106, 23)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "対応フォルダ:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Teal
        Me.Label2.Location = New System.Drawing.Point(80, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(145, 23)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "登録ソフトウェア名"
        '
        'Buttonフォルダ変更
        '
        Me.Buttonフォルダ変更.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Buttonフォルダ変更.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Buttonフォルダ変更.Location = New System.Drawing.Point(104, 276)
        Me.Buttonフォルダ変更.Name = "Buttonフォルダ変更"
        Me.Buttonフォルダ変更.Size = New System.Drawing.Size(128, 27)
        Me.Buttonフォルダ変更.TabIndex = 6
        Me.Buttonフォルダ変更.Text = "フォルダ変更(&S)"
        Me.Buttonフォルダ変更.UseVisualStyleBackColor = True
        Me.Buttonフォルダ変更.Visible = False
        '
        'FormProcessList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(339, 307)
        Me.Controls.Add(Me.Buttonフォルダ変更)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button閉じる)
        Me.Controls.Add(Me.Button解除)
        Me.Controls.Add(Me.Label_Dir)
        Me.Controls.Add(Me.ListBox_Process)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormProcessList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ソフトウェアの登録リスト"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListBox_Process As System.Windows.Forms.ListBox
    Friend WithEvents Label_Dir As System.Windows.Forms.Label
    Friend WithEvents Button解除 As System.Windows.Forms.Button
    Friend WithEvents Button閉じる As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Buttonフォルダ変更 As System.Windows.Forms.Button
End Class

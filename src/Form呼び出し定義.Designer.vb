<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form呼び出し定義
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form呼び出し定義))
        Me.ComboBox_sKey = New System.Windows.Forms.ComboBox
        Me.Button閉じる = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TextBox_key = New System.Windows.Forms.TextBox
        Me.Label_Plus = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ComboBox_sKey
        '
        Me.ComboBox_sKey.FormattingEnabled = True
        Me.ComboBox_sKey.Location = New System.Drawing.Point(16, 16)
        Me.ComboBox_sKey.Name = "ComboBox_sKey"
        Me.ComboBox_sKey.Size = New System.Drawing.Size(128, 31)
        Me.ComboBox_sKey.TabIndex = 4
        '
        'Button閉じる
        '
        Me.Button閉じる.Location = New System.Drawing.Point(128, 108)
        Me.Button閉じる.Name = "Button閉じる"
        Me.Button閉じる.Size = New System.Drawing.Size(80, 28)
        Me.Button閉じる.TabIndex = 13
        Me.Button閉じる.Text = "閉じる"
        Me.Button閉じる.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(16, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(312, 92)
        Me.TabControl1.TabIndex = 15
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage1.Controls.Add(Me.TextBox_key)
        Me.TabPage1.Controls.Add(Me.Label_Plus)
        Me.TabPage1.Controls.Add(Me.ComboBox_sKey)
        Me.TabPage1.ForeColor = System.Drawing.Color.Black
        Me.TabPage1.Location = New System.Drawing.Point(4, 32)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(304, 56)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "呼び出しキー指定"
        '
        'TextBox_key
        '
        Me.TextBox_key.AcceptsReturn = True
        Me.TextBox_key.AcceptsTab = True
        Me.TextBox_key.Location = New System.Drawing.Point(184, 16)
        Me.TextBox_key.Name = "TextBox_key"
        Me.TextBox_key.Size = New System.Drawing.Size(100, 30)
        Me.TextBox_key.TabIndex = 10
        '
        'Label_Plus
        '
        Me.Label_Plus.AutoSize = True
        Me.Label_Plus.Font = New System.Drawing.Font("メイリオ", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_Plus.ForeColor = System.Drawing.Color.Gray
        Me.Label_Plus.Location = New System.Drawing.Point(152, 20)
        Me.Label_Plus.Name = "Label_Plus"
        Me.Label_Plus.Size = New System.Drawing.Size(26, 25)
        Me.Label_Plus.TabIndex = 9
        Me.Label_Plus.Text = "+"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage2.Controls.Add(Me.CheckBox1)
        Me.TabPage2.ForeColor = System.Drawing.Color.Black
        Me.TabPage2.Location = New System.Drawing.Point(4, 32)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(304, 56)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Ctrl+Shift"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = My.MySettings.Default.Hot_CtrlShift
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "Hot_CtrlShift", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBox1.Location = New System.Drawing.Point(16, 20)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(287, 27)
        Me.CheckBox1.TabIndex = 14
        Me.CheckBox1.Text = "CtrlとShiftの同時押しによる呼び出し"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Form呼び出し定義
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.ClientSize = New System.Drawing.Size(341, 139)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Button閉じる)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form呼び出し定義"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "呼び出し定義"
        Me.TopMost = True
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ComboBox_sKey As System.Windows.Forms.ComboBox
    Friend WithEvents Button閉じる As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label_Plus As System.Windows.Forms.Label
    Friend WithEvents TextBox_key As System.Windows.Forms.TextBox
End Class

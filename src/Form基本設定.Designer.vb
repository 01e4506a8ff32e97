<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form基本設定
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form基本設定))
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.LabelMsg = New System.Windows.Forms.Label()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ComboBox複写重複時書式 = New System.Windows.Forms.ComboBox()
        Me.FolderBrowserDialog2 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Button閉じる = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Button_openStartup = New System.Windows.Forms.Button()
        Me.Button呼び出し定義 = New System.Windows.Forms.Button()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Button参照 = New System.Windows.Forms.Button()
        Me.LabelMenuFolder指定 = New System.Windows.Forms.Label()
        Me.TextBoxMenuFolder = New System.Windows.Forms.TextBox()
        Me.CheckBoxMenuFolder指定 = New System.Windows.Forms.CheckBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Panel色表現 = New System.Windows.Forms.Panel()
        Me.Button色設定 = New System.Windows.Forms.Button()
        Me.ListBox色種別 = New System.Windows.Forms.ListBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.NumericUpDown_Menu行高 = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button_MenuFont = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.NumericUpDown_wait = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button_TextFont = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NumericUpDown消える秒数 = New System.Windows.Forms.NumericUpDown()
        Me.TabControl1.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel色表現.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        CType(Me.NumericUpDown_Menu行高, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.NumericUpDown_wait, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown消える秒数, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelMsg
        '
        Me.LabelMsg.AutoSize = True
        Me.LabelMsg.ForeColor = System.Drawing.Color.Red
        Me.LabelMsg.Location = New System.Drawing.Point(104, 124)
        Me.LabelMsg.Name = "LabelMsg"
        Me.LabelMsg.Size = New System.Drawing.Size(15, 23)
        Me.LabelMsg.TabIndex = 10
        Me.LabelMsg.Text = " "
        '
        'ComboBox複写重複時書式
        '
        Me.ComboBox複写重複時書式.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox複写重複時書式.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "複写重複時書式", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.ComboBox複写重複時書式.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.ComboBox複写重複時書式, "項目をコピーして、ペーストを繰り返したときの新規項目名の番号表現の指定")
        Me.ComboBox複写重複時書式.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.ComboBox複写重複時書式.Items.AddRange(New Object() {"(#)", "_#", "_00"})
        Me.ComboBox複写重複時書式.Location = New System.Drawing.Point(144, 16)
        Me.ComboBox複写重複時書式.Name = "ComboBox複写重複時書式"
        Me.HelpProvider1.SetShowHelp(Me.ComboBox複写重複時書式, True)
        Me.ComboBox複写重複時書式.Size = New System.Drawing.Size(394, 31)
        Me.ComboBox複写重複時書式.TabIndex = 2
        Me.ComboBox複写重複時書式.Text = My.MySettings.Default.複写重複時書式
        '
        'Button閉じる
        '
        Me.Button閉じる.Location = New System.Drawing.Point(0, 188)
        Me.Button閉じる.Name = "Button閉じる"
        Me.Button閉じる.Size = New System.Drawing.Size(80, 28)
        Me.Button閉じる.TabIndex = 12
        Me.Button閉じる.Text = "閉じる"
        Me.Button閉じる.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.DataBindings.Add(New System.Windows.Forms.Binding("SelectedIndex", My.MySettings.Default, "selectedTab", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = My.MySettings.Default.selectedTab
        Me.TabControl1.Size = New System.Drawing.Size(597, 188)
        Me.TabControl1.TabIndex = 11
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Button_openStartup)
        Me.TabPage5.Controls.Add(Me.Button呼び出し定義)
        Me.TabPage5.Location = New System.Drawing.Point(4, 32)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(589, 152)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "初期設定"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Button_openStartup
        '
        Me.Button_openStartup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_openStartup.FlatAppearance.BorderSize = 0
        Me.Button_openStartup.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button_openStartup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_openStartup.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button_openStartup.ForeColor = System.Drawing.Color.Blue
        Me.Button_openStartup.Location = New System.Drawing.Point(136, 96)
        Me.Button_openStartup.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button_openStartup.Name = "Button_openStartup"
        Me.Button_openStartup.Size = New System.Drawing.Size(248, 28)
        Me.Button_openStartup.TabIndex = 17
        Me.Button_openStartup.Text = "スタートアップ フォルダを開く"
        Me.Button_openStartup.UseVisualStyleBackColor = True
        '
        'Button呼び出し定義
        '
        Me.Button呼び出し定義.Location = New System.Drawing.Point(192, 36)
        Me.Button呼び出し定義.Name = "Button呼び出し定義"
        Me.Button呼び出し定義.Size = New System.Drawing.Size(144, 36)
        Me.Button呼び出し定義.TabIndex = 16
        Me.Button呼び出し定義.Text = "呼び出し定義(&F)"
        Me.Button呼び出し定義.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Button参照)
        Me.TabPage4.Controls.Add(Me.LabelMenuFolder指定)
        Me.TabPage4.Controls.Add(Me.TextBoxMenuFolder)
        Me.TabPage4.Controls.Add(Me.CheckBoxMenuFolder指定)
        Me.TabPage4.Location = New System.Drawing.Point(4, 32)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(589, 152)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "フォルダ"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Button参照
        '
        Me.Button参照.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button参照.Location = New System.Drawing.Point(518, 88)
        Me.Button参照.Name = "Button参照"
        Me.Button参照.Size = New System.Drawing.Size(48, 28)
        Me.Button参照.TabIndex = 3
        Me.Button参照.Text = "参照"
        Me.Button参照.UseVisualStyleBackColor = True
        Me.Button参照.Visible = False
        '
        'LabelMenuFolder指定
        '
        Me.LabelMenuFolder指定.AutoSize = True
        Me.LabelMenuFolder指定.Location = New System.Drawing.Point(16, 56)
        Me.LabelMenuFolder指定.Name = "LabelMenuFolder指定"
        Me.LabelMenuFolder指定.Size = New System.Drawing.Size(0, 23)
        Me.LabelMenuFolder指定.TabIndex = 2
        '
        'TextBoxMenuFolder
        '
        Me.TextBoxMenuFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxMenuFolder.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "MenuFolder", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextBoxMenuFolder.Location = New System.Drawing.Point(24, 88)
        Me.TextBoxMenuFolder.Name = "TextBoxMenuFolder"
        Me.TextBoxMenuFolder.Size = New System.Drawing.Size(486, 30)
        Me.TextBoxMenuFolder.TabIndex = 1
        Me.TextBoxMenuFolder.Text = My.MySettings.Default.MenuFolder
        Me.TextBoxMenuFolder.Visible = False
        '
        'CheckBoxMenuFolder指定
        '
        Me.CheckBoxMenuFolder指定.AutoSize = True
        Me.CheckBoxMenuFolder指定.Checked = My.MySettings.Default.MenuFolder指定
        Me.CheckBoxMenuFolder指定.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "MenuFolder指定", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxMenuFolder指定.Location = New System.Drawing.Point(56, 36)
        Me.CheckBoxMenuFolder指定.Name = "CheckBoxMenuFolder指定"
        Me.CheckBoxMenuFolder指定.Size = New System.Drawing.Size(292, 27)
        Me.CheckBoxMenuFolder指定.TabIndex = 0
        Me.CheckBoxMenuFolder指定.Text = "標準の MenuFolder 以外の場所を指定"
        Me.CheckBoxMenuFolder指定.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Panel色表現)
        Me.TabPage2.Controls.Add(Me.ListBox色種別)
        Me.TabPage2.Location = New System.Drawing.Point(4, 32)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(589, 152)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "色設定"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Panel色表現
        '
        Me.Panel色表現.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel色表現.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel色表現.Controls.Add(Me.Button色設定)
        Me.Panel色表現.ForeColor = System.Drawing.Color.DimGray
        Me.Panel色表現.Location = New System.Drawing.Point(128, 8)
        Me.Panel色表現.Name = "Panel色表現"
        Me.Panel色表現.Size = New System.Drawing.Size(449, 140)
        Me.Panel色表現.TabIndex = 2
        '
        'Button色設定
        '
        Me.Button色設定.Location = New System.Drawing.Point(120, 52)
        Me.Button色設定.Name = "Button色設定"
        Me.Button色設定.Size = New System.Drawing.Size(75, 36)
        Me.Button色設定.TabIndex = 1
        Me.Button色設定.Text = "色設定"
        Me.Button色設定.UseVisualStyleBackColor = True
        '
        'ListBox色種別
        '
        Me.ListBox色種別.FormattingEnabled = True
        Me.ListBox色種別.IntegralHeight = False
        Me.ListBox色種別.ItemHeight = 23
        Me.ListBox色種別.Location = New System.Drawing.Point(0, 0)
        Me.ListBox色種別.Name = "ListBox色種別"
        Me.ListBox色種別.Size = New System.Drawing.Size(120, 152)
        Me.ListBox色種別.TabIndex = 0
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.NumericUpDown_Menu行高)
        Me.TabPage6.Controls.Add(Me.Label7)
        Me.TabPage6.Controls.Add(Me.Label6)
        Me.TabPage6.Controls.Add(Me.Button_MenuFont)
        Me.TabPage6.Location = New System.Drawing.Point(4, 32)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(589, 152)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "メニュー表示"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'NumericUpDown_Menu行高
        '
        Me.NumericUpDown_Menu行高.Location = New System.Drawing.Point(168, 64)
        Me.NumericUpDown_Menu行高.Maximum = New Decimal(New Integer() {64, 0, 0, 0})
        Me.NumericUpDown_Menu行高.Minimum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.NumericUpDown_Menu行高.Name = "NumericUpDown_Menu行高"
        Me.NumericUpDown_Menu行高.Size = New System.Drawing.Size(56, 30)
        Me.NumericUpDown_Menu行高.TabIndex = 10
        Me.NumericUpDown_Menu行高.Value = New Decimal(New Integer() {22, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(24, 72)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(139, 23)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "メニュー1行の高さ"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(20, 33)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(130, 23)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "メニューフォント"
        '
        'Button_MenuFont
        '
        Me.Button_MenuFont.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_MenuFont.DataBindings.Add(New System.Windows.Forms.Binding("Font", My.MySettings.Default, "MenuFont", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Button_MenuFont.Font = My.MySettings.Default.MenuFont
        Me.Button_MenuFont.Location = New System.Drawing.Point(160, 24)
        Me.Button_MenuFont.Name = "Button_MenuFont"
        Me.Button_MenuFont.Size = New System.Drawing.Size(394, 32)
        Me.Button_MenuFont.TabIndex = 8
        Me.Button_MenuFont.Text = "メイリオ, 9pt"
        Me.Button_MenuFont.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.NumericUpDown_wait)
        Me.TabPage3.Controls.Add(Me.Label2)
        Me.TabPage3.Controls.Add(Me.Button_TextFont)
        Me.TabPage3.Controls.Add(Me.Label5)
        Me.TabPage3.Controls.Add(Me.Label4)
        Me.TabPage3.Controls.Add(Me.Label1)
        Me.TabPage3.Controls.Add(Me.NumericUpDown消える秒数)
        Me.TabPage3.Controls.Add(Me.ComboBox複写重複時書式)
        Me.TabPage3.Location = New System.Drawing.Point(4, 32)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(589, 152)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "その他"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'NumericUpDown_wait
        '
        Me.NumericUpDown_wait.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "wait", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.NumericUpDown_wait.Location = New System.Drawing.Point(472, 56)
        Me.NumericUpDown_wait.Maximum = New Decimal(New Integer() {4000, 0, 0, 0})
        Me.NumericUpDown_wait.Name = "NumericUpDown_wait"
        Me.NumericUpDown_wait.Size = New System.Drawing.Size(72, 30)
        Me.NumericUpDown_wait.TabIndex = 8
        Me.NumericUpDown_wait.Value = My.MySettings.Default.wait
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(352, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(114, 23)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "基本wait(m秒)"
        '
        'Button_TextFont
        '
        Me.Button_TextFont.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_TextFont.DataBindings.Add(New System.Windows.Forms.Binding("Font", My.MySettings.Default, "TextFont", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Button_TextFont.Font = My.MySettings.Default.TextFont
        Me.Button_TextFont.Location = New System.Drawing.Point(184, 100)
        Me.Button_TextFont.Name = "Button_TextFont"
        Me.Button_TextFont.Size = New System.Drawing.Size(394, 32)
        Me.Button_TextFont.TabIndex = 6
        Me.Button_TextFont.Text = "メイリオ, 9pt"
        Me.Button_TextFont.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(24, 104)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(160, 23)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "編集テキストフォント"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 23)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "消える秒数"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(115, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "複写重複時書式"
        '
        'NumericUpDown消える秒数
        '
        Me.NumericUpDown消える秒数.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "消える秒数", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.NumericUpDown消える秒数.Location = New System.Drawing.Point(144, 56)
        Me.NumericUpDown消える秒数.Maximum = New Decimal(New Integer() {36000, 0, 0, 0})
        Me.NumericUpDown消える秒数.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown消える秒数.Name = "NumericUpDown消える秒数"
        Me.NumericUpDown消える秒数.Size = New System.Drawing.Size(80, 30)
        Me.NumericUpDown消える秒数.TabIndex = 4
        Me.NumericUpDown消える秒数.Value = My.MySettings.Default.消える秒数
        '
        'Form基本設定
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(597, 215)
        Me.Controls.Add(Me.Button閉じる)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.LabelMsg)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form基本設定"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "基本設定"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.Panel色表現.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        CType(Me.NumericUpDown_Menu行高, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.NumericUpDown_wait, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown消える秒数, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents LabelMsg As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents FolderBrowserDialog2 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Button_TextFont As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown消える秒数 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ComboBox複写重複時書式 As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Panel色表現 As System.Windows.Forms.Panel
    Friend WithEvents Button色設定 As System.Windows.Forms.Button
    Friend WithEvents ListBox色種別 As System.Windows.Forms.ListBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Button参照 As System.Windows.Forms.Button
    Friend WithEvents LabelMenuFolder指定 As System.Windows.Forms.Label
    Friend WithEvents TextBoxMenuFolder As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxMenuFolder指定 As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Button_openStartup As System.Windows.Forms.Button
    Friend WithEvents Button呼び出し定義 As System.Windows.Forms.Button
    Friend WithEvents Button閉じる As System.Windows.Forms.Button
    Friend WithEvents Button_MenuFont As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents NumericUpDown_Menu行高 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown_wait As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class

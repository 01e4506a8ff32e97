<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form編集入力
    Inherits System.Windows.Forms.Form

    'Form は Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form編集入力))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button適用 = New System.Windows.Forms.Button()
        Me.Buttonキャンセル = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBox機能 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Key文字 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox順名 = New System.Windows.Forms.TextBox()
        Me.Button編集詳細 = New System.Windows.Forms.Button()
        Me.S = New System.Windows.Forms.Label()
        Me.K = New System.Windows.Forms.Label()
        Me.J = New System.Windows.Forms.Label()
        Me.G = New System.Windows.Forms.Label()
        Me.C = New System.Windows.Forms.Label()
        Me.E = New System.Windows.Forms.Label()
        Me.F = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CコピーToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.X切取りToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.V貼り付けToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.全選択_ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Fフォント設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.編集詳細ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.キー名ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EMenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FファイルパスToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.H = New System.Windows.Forms.Button()
        Me.TextBox内容 = New System.Windows.Forms.TextBox()
        Me.TextBox名前 = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Teal
        Me.Label1.Location = New System.Drawing.Point(72, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 23)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "&key"
        '
        'Button適用
        '
        Me.Button適用.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button適用.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button適用.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button適用.Location = New System.Drawing.Point(344, 242)
        Me.Button適用.Name = "Button適用"
        Me.Button適用.Size = New System.Drawing.Size(107, 32)
        Me.Button適用.TabIndex = 9
        Me.Button適用.Text = "適用(&S)"
        Me.Button適用.UseVisualStyleBackColor = False
        '
        'Buttonキャンセル
        '
        Me.Buttonキャンセル.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Buttonキャンセル.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Buttonキャンセル.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Buttonキャンセル.Location = New System.Drawing.Point(24, 243)
        Me.Buttonキャンセル.Name = "Buttonキャンセル"
        Me.Buttonキャンセル.Size = New System.Drawing.Size(88, 32)
        Me.Buttonキャンセル.TabIndex = 0
        Me.Buttonキャンセル.Text = "閉じる(&C)"
        Me.Buttonキャンセル.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Teal
        Me.Label3.Location = New System.Drawing.Point(348, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 23)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "機能："
        Me.Label3.UseMnemonic = False
        '
        'ComboBox機能
        '
        Me.ComboBox機能.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox機能.BackColor = System.Drawing.Color.MintCream
        Me.ComboBox機能.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox機能.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox機能.ForeColor = System.Drawing.Color.Blue
        Me.ComboBox機能.FormattingEnabled = True
        Me.ComboBox機能.Location = New System.Drawing.Point(404, 60)
        Me.ComboBox機能.Name = "ComboBox機能"
        Me.ComboBox機能.Size = New System.Drawing.Size(144, 31)
        Me.ComboBox機能.TabIndex = 11
        Me.ComboBox機能.TabStop = False
        '
        'ComboBox_Key文字
        '
        Me.ComboBox_Key文字.FormattingEnabled = True
        Me.ComboBox_Key文字.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.ComboBox_Key文字.Location = New System.Drawing.Point(72, 28)
        Me.ComboBox_Key文字.Name = "ComboBox_Key文字"
        Me.ComboBox_Key文字.Size = New System.Drawing.Size(48, 31)
        Me.ComboBox_Key文字.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Teal
        Me.Label4.Location = New System.Drawing.Point(160, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 23)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "表示名"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Teal
        Me.Label5.Location = New System.Drawing.Point(24, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(25, 23)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "順"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Teal
        Me.Label2.Location = New System.Drawing.Point(120, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 23)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "内　容"
        '
        'TextBox順名
        '
        Me.TextBox順名.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBox順名.Location = New System.Drawing.Point(16, 28)
        Me.TextBox順名.Name = "TextBox順名"
        Me.TextBox順名.Size = New System.Drawing.Size(48, 30)
        Me.TextBox順名.TabIndex = 2
        '
        'Button編集詳細
        '
        Me.Button編集詳細.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button編集詳細.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Button編集詳細.Location = New System.Drawing.Point(120, 243)
        Me.Button編集詳細.Name = "Button編集詳細"
        Me.Button編集詳細.Size = New System.Drawing.Size(160, 32)
        Me.Button編集詳細.TabIndex = 21
        Me.Button編集詳細.TabStop = False
        Me.Button編集詳細.Text = "編集詳細"
        Me.Button編集詳細.UseVisualStyleBackColor = False
        Me.Button編集詳細.Visible = False
        '
        'S
        '
        Me.S.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.S.AutoSize = True
        Me.S.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.S.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.S.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.S.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.S.ForeColor = System.Drawing.Color.Red
        Me.S.Location = New System.Drawing.Point(336, 243)
        Me.S.Name = "S"
        Me.S.Size = New System.Drawing.Size(28, 32)
        Me.S.TabIndex = 6
        Me.S.Text = "S"
        Me.S.UseMnemonic = False
        Me.S.Visible = False
        '
        'K
        '
        Me.K.AutoSize = True
        Me.K.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.K.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.K.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.K.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.K.ForeColor = System.Drawing.Color.Red
        Me.K.Location = New System.Drawing.Point(72, 28)
        Me.K.Name = "K"
        Me.K.Size = New System.Drawing.Size(30, 32)
        Me.K.TabIndex = 4
        Me.K.Text = "K"
        Me.K.UseMnemonic = False
        Me.K.Visible = False
        '
        'J
        '
        Me.J.AutoSize = True
        Me.J.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.J.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.J.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.J.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.J.ForeColor = System.Drawing.Color.Red
        Me.J.Location = New System.Drawing.Point(16, 28)
        Me.J.Name = "J"
        Me.J.Size = New System.Drawing.Size(25, 32)
        Me.J.TabIndex = 2
        Me.J.Text = "J"
        Me.J.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.J.UseMnemonic = False
        Me.J.Visible = False
        '
        'G
        '
        Me.G.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.G.AutoSize = True
        Me.G.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.G.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.G.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.G.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.G.ForeColor = System.Drawing.Color.Red
        Me.G.Location = New System.Drawing.Point(120, 244)
        Me.G.Name = "G"
        Me.G.Size = New System.Drawing.Size(30, 32)
        Me.G.TabIndex = 16
        Me.G.Text = "G"
        Me.G.UseMnemonic = False
        Me.G.Visible = False
        '
        'C
        '
        Me.C.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.C.AutoSize = True
        Me.C.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.C.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.C.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.C.ForeColor = System.Drawing.Color.Red
        Me.C.Location = New System.Drawing.Point(0, 244)
        Me.C.Name = "C"
        Me.C.Size = New System.Drawing.Size(29, 32)
        Me.C.TabIndex = 0
        Me.C.Text = "C"
        Me.C.UseMnemonic = False
        Me.C.Visible = False
        '
        'E
        '
        Me.E.AutoSize = True
        Me.E.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.E.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.E.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.E.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.E.ForeColor = System.Drawing.Color.Red
        Me.E.Location = New System.Drawing.Point(16, 68)
        Me.E.Name = "E"
        Me.E.Size = New System.Drawing.Size(28, 32)
        Me.E.TabIndex = 13
        Me.E.Text = "E"
        Me.E.UseMnemonic = False
        Me.E.Visible = False
        '
        'F
        '
        Me.F.AutoSize = True
        Me.F.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.F.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.F.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F.ForeColor = System.Drawing.Color.Red
        Me.F.Location = New System.Drawing.Point(128, 28)
        Me.F.Name = "F"
        Me.F.Size = New System.Drawing.Size(27, 32)
        Me.F.TabIndex = 38
        Me.F.Text = "F"
        Me.F.UseMnemonic = False
        Me.F.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CコピーToolStripMenuItem, Me.X切取りToolStripMenuItem, Me.V貼り付けToolStripMenuItem, Me.全選択_ToolStripMenuItem1, Me.Fフォント設定ToolStripMenuItem, Me.編集詳細ToolStripMenuItem, Me.キー名ToolStripMenuItem, Me.EMenuToolStripMenuItem, Me.FファイルパスToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(202, 256)
        '
        'CコピーToolStripMenuItem
        '
        Me.CコピーToolStripMenuItem.Name = "CコピーToolStripMenuItem"
        Me.CコピーToolStripMenuItem.Size = New System.Drawing.Size(201, 28)
        Me.CコピーToolStripMenuItem.Text = "C: コピー"
        '
        'X切取りToolStripMenuItem
        '
        Me.X切取りToolStripMenuItem.Name = "X切取りToolStripMenuItem"
        Me.X切取りToolStripMenuItem.Size = New System.Drawing.Size(201, 28)
        Me.X切取りToolStripMenuItem.Text = "X: 切り取り"
        '
        'V貼り付けToolStripMenuItem
        '
        Me.V貼り付けToolStripMenuItem.Name = "V貼り付けToolStripMenuItem"
        Me.V貼り付けToolStripMenuItem.Size = New System.Drawing.Size(201, 28)
        Me.V貼り付けToolStripMenuItem.Text = "V: 貼り付け"
        '
        '全選択_ToolStripMenuItem1
        '
        Me.全選択_ToolStripMenuItem1.Name = "全選択_ToolStripMenuItem1"
        Me.全選択_ToolStripMenuItem1.Size = New System.Drawing.Size(201, 28)
        Me.全選択_ToolStripMenuItem1.Text = "A: 全選択"
        '
        'Fフォント設定ToolStripMenuItem
        '
        Me.Fフォント設定ToolStripMenuItem.Name = "Fフォント設定ToolStripMenuItem"
        Me.Fフォント設定ToolStripMenuItem.Size = New System.Drawing.Size(201, 28)
        Me.Fフォント設定ToolStripMenuItem.Text = "F: フォント設定"
        '
        '編集詳細ToolStripMenuItem
        '
        Me.編集詳細ToolStripMenuItem.Name = "編集詳細ToolStripMenuItem"
        Me.編集詳細ToolStripMenuItem.Size = New System.Drawing.Size(201, 28)
        Me.編集詳細ToolStripMenuItem.Text = "G: 編集詳細"
        '
        'キー名ToolStripMenuItem
        '
        Me.キー名ToolStripMenuItem.Name = "キー名ToolStripMenuItem"
        Me.キー名ToolStripMenuItem.Size = New System.Drawing.Size(201, 28)
        Me.キー名ToolStripMenuItem.Text = "K: キー名"
        '
        'EMenuToolStripMenuItem
        '
        Me.EMenuToolStripMenuItem.Name = "EMenuToolStripMenuItem"
        Me.EMenuToolStripMenuItem.Size = New System.Drawing.Size(201, 28)
        Me.EMenuToolStripMenuItem.Text = "S: 参照"
        '
        'FファイルパスToolStripMenuItem
        '
        Me.FファイルパスToolStripMenuItem.Name = "FファイルパスToolStripMenuItem"
        Me.FファイルパスToolStripMenuItem.Size = New System.Drawing.Size(201, 28)
        Me.FファイルパスToolStripMenuItem.Text = "R:項目リンクパス"
        '
        'H
        '
        Me.H.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.H.FlatAppearance.BorderSize = 0
        Me.H.FlatAppearance.MouseOverBackColor = System.Drawing.Color.DodgerBlue
        Me.H.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.H.Image = My.Resources.Resources.ヘルプ
        Me.H.Location = New System.Drawing.Point(532, 247)
        Me.H.Name = "H"
        Me.H.Size = New System.Drawing.Size(27, 23)
        Me.H.TabIndex = 37
        Me.H.Text = " "
        Me.H.UseVisualStyleBackColor = True
        '
        'TextBox内容
        '
        Me.TextBox内容.AcceptsReturn = True
        Me.TextBox内容.AcceptsTab = True
        Me.TextBox内容.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox内容.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TextBox内容.DataBindings.Add(New System.Windows.Forms.Binding("Font", My.MySettings.Default, "TextFont", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextBox内容.Font = My.MySettings.Default.TextFont
        Me.TextBox内容.Location = New System.Drawing.Point(16, 92)
        Me.TextBox内容.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox内容.MinimumSize = New System.Drawing.Size(452, 32)
        Me.TextBox内容.Multiline = True
        Me.TextBox内容.Name = "TextBox内容"
        Me.TextBox内容.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox内容.Size = New System.Drawing.Size(532, 142)
        Me.TextBox内容.TabIndex = 8
        '
        'TextBox名前
        '
        Me.TextBox名前.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox名前.DataBindings.Add(New System.Windows.Forms.Binding("Font", My.MySettings.Default, "TextFont", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextBox名前.Font = My.MySettings.Default.TextFont
        Me.TextBox名前.Location = New System.Drawing.Point(128, 28)
        Me.TextBox名前.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox名前.Name = "TextBox名前"
        Me.TextBox名前.Size = New System.Drawing.Size(420, 32)
        Me.TextBox名前.TabIndex = 6
        '
        'Form編集入力
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.Honeydew
        Me.ClientSize = New System.Drawing.Size(562, 279)
        Me.Controls.Add(Me.C)
        Me.Controls.Add(Me.F)
        Me.Controls.Add(Me.H)
        Me.Controls.Add(Me.E)
        Me.Controls.Add(Me.K)
        Me.Controls.Add(Me.ComboBox_Key文字)
        Me.Controls.Add(Me.TextBox内容)
        Me.Controls.Add(Me.J)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.G)
        Me.Controls.Add(Me.Buttonキャンセル)
        Me.Controls.Add(Me.TextBox名前)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ComboBox機能)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox順名)
        Me.Controls.Add(Me.S)
        Me.Controls.Add(Me.Button編集詳細)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Button適用)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(500, 224)
        Me.Name = "Form編集入力"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "編集入力"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox名前 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox内容 As System.Windows.Forms.TextBox
    Friend WithEvents Button適用 As System.Windows.Forms.Button
    Friend WithEvents Buttonキャンセル As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBox機能 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Key文字 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox順名 As System.Windows.Forms.TextBox
    Friend WithEvents Button編集詳細 As System.Windows.Forms.Button
    Friend WithEvents S As System.Windows.Forms.Label
    Friend WithEvents K As System.Windows.Forms.Label
    Friend WithEvents J As System.Windows.Forms.Label
    Friend WithEvents G As System.Windows.Forms.Label
    Friend WithEvents C As System.Windows.Forms.Label
    Friend WithEvents E As System.Windows.Forms.Label
    Friend WithEvents H As System.Windows.Forms.Button
    Friend WithEvents F As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CコピーToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents X切取りToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents V貼り付けToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Fフォント設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents 全選択_ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 編集詳細ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents キー名ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EMenuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FファイルパスToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class

Imports System.Windows.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form作業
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
        Me.components = New System.ComponentModel.Container()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.半角化ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.全角化ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.大文字化abcToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.小文字化ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ひらがなToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.カタカナToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.カナ全角ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.英数半角化ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.数字抽出ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.行連結ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.行頭空白挿入ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Buttonキャンセル = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.BRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DIVToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip1.SuspendLayout
        Me.ContextMenuStrip2.SuspendLayout
        Me.SuspendLayout
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.半角化ToolStripMenuItem, Me.全角化ToolStripMenuItem, Me.大文字化abcToolStripMenuItem, Me.小文字化ToolStripMenuItem, Me.ひらがなToolStripMenuItem, Me.カタカナToolStripMenuItem, Me.カナ全角ToolStripMenuItem, Me.英数半角化ToolStripMenuItem, Me.数字抽出ToolStripMenuItem1, Me.行連結ToolStripMenuItem, Me.行頭空白挿入ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(264, 290)
        '
        '半角化ToolStripMenuItem
        '
        Me.半角化ToolStripMenuItem.Name = "半角化ToolStripMenuItem"
        Me.半角化ToolStripMenuItem.Size = New System.Drawing.Size(263, 24)
        Me.半角化ToolStripMenuItem.Text = "半角化 (ＡＢＣ→ABC)"
        '
        '全角化ToolStripMenuItem
        '
        Me.全角化ToolStripMenuItem.Name = "全角化ToolStripMenuItem"
        Me.全角化ToolStripMenuItem.Size = New System.Drawing.Size(263, 24)
        Me.全角化ToolStripMenuItem.Text = "全角化 (ABC→ＡＢＣ)"
        '
        '大文字化abcToolStripMenuItem
        '
        Me.大文字化abcToolStripMenuItem.Name = "大文字化abcToolStripMenuItem"
        Me.大文字化abcToolStripMenuItem.Size = New System.Drawing.Size(263, 24)
        Me.大文字化abcToolStripMenuItem.Text = "大文字化(abc→ABC)"
        '
        '小文字化ToolStripMenuItem
        '
        Me.小文字化ToolStripMenuItem.Name = "小文字化ToolStripMenuItem"
        Me.小文字化ToolStripMenuItem.Size = New System.Drawing.Size(263, 24)
        Me.小文字化ToolStripMenuItem.Text = "小文字化(ABC→abc)"
        '
        'ひらがなToolStripMenuItem
        '
        Me.ひらがなToolStripMenuItem.Name = "ひらがなToolStripMenuItem"
        Me.ひらがなToolStripMenuItem.Size = New System.Drawing.Size(263, 24)
        Me.ひらがなToolStripMenuItem.Text = "ひらがな( アイウ→あいう)"
        '
        'カタカナToolStripMenuItem
        '
        Me.カタカナToolStripMenuItem.Name = "カタカナToolStripMenuItem"
        Me.カタカナToolStripMenuItem.Size = New System.Drawing.Size(263, 24)
        Me.カタカナToolStripMenuItem.Text = "カタカナ(あいう→アイウ)"
        '
        'カナ全角ToolStripMenuItem
        '
        Me.カナ全角ToolStripMenuItem.Name = "カナ全角ToolStripMenuItem"
        Me.カナ全角ToolStripMenuItem.Size = New System.Drawing.Size(263, 24)
        Me.カナ全角ToolStripMenuItem.Text = "カナ全角(ｱｲｳ123→アイウ123)"
        '
        '英数半角化ToolStripMenuItem
        '
        Me.英数半角化ToolStripMenuItem.Name = "英数半角化ToolStripMenuItem"
        Me.英数半角化ToolStripMenuItem.Size = New System.Drawing.Size(263, 24)
        Me.英数半角化ToolStripMenuItem.Text = "英数半角化(ＡＢ１２→ＡＢ12)"
        '
        '数字抽出ToolStripMenuItem1
        '
        Me.数字抽出ToolStripMenuItem1.Name = "数字抽出ToolStripMenuItem1"
        Me.数字抽出ToolStripMenuItem1.Size = New System.Drawing.Size(263, 24)
        Me.数字抽出ToolStripMenuItem1.Text = "数字抽出(A1B2C3→123)"
        '
        '行連結ToolStripMenuItem
        '
        Me.行連結ToolStripMenuItem.Name = "行連結ToolStripMenuItem"
        Me.行連結ToolStripMenuItem.Size = New System.Drawing.Size(263, 24)
        Me.行連結ToolStripMenuItem.Text = "行連結"
        '
        '行頭空白挿入ToolStripMenuItem
        '
        Me.行頭空白挿入ToolStripMenuItem.Name = "行頭空白挿入ToolStripMenuItem"
        Me.行頭空白挿入ToolStripMenuItem.Size = New System.Drawing.Size(263, 24)
        Me.行頭空白挿入ToolStripMenuItem.Text = "行頭空白挿入"
        '
        'Buttonキャンセル
        '
        Me.Buttonキャンセル.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.Buttonキャンセル.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Buttonキャンセル.Location = New System.Drawing.Point(1, 210)
        Me.Buttonキャンセル.Name = "Buttonキャンセル"
        Me.Buttonキャンセル.Size = New System.Drawing.Size(79, 27)
        Me.Buttonキャンセル.TabIndex = 1
        Me.Buttonキャンセル.Text = "Cancel"
        Me.Buttonキャンセル.UseVisualStyleBackColor = true
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonOK.Location = New System.Drawing.Point(473, 210)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(88, 27)
        Me.ButtonOK.TabIndex = 2
        Me.ButtonOK.Text = "O K"
        Me.ButtonOK.UseVisualStyleBackColor = true
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BRToolStripMenuItem, Me.PToolStripMenuItem, Me.DIVToolStripMenuItem, Me.TableToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(111, 100)
        '
        'BRToolStripMenuItem
        '
        Me.BRToolStripMenuItem.Name = "BRToolStripMenuItem"
        Me.BRToolStripMenuItem.Size = New System.Drawing.Size(110, 24)
        Me.BRToolStripMenuItem.Text = "br"
        '
        'PToolStripMenuItem
        '
        Me.PToolStripMenuItem.Name = "PToolStripMenuItem"
        Me.PToolStripMenuItem.Size = New System.Drawing.Size(110, 24)
        Me.PToolStripMenuItem.Text = "P"
        '
        'DIVToolStripMenuItem
        '
        Me.DIVToolStripMenuItem.Name = "DIVToolStripMenuItem"
        Me.DIVToolStripMenuItem.Size = New System.Drawing.Size(110, 24)
        Me.DIVToolStripMenuItem.Text = "div"
        '
        'TableToolStripMenuItem
        '
        Me.TableToolStripMenuItem.Name = "TableToolStripMenuItem"
        Me.TableToolStripMenuItem.Size = New System.Drawing.Size(110, 24)
        Me.TableToolStripMenuItem.Text = "table"
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.TextBox1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Font", Global.PasteMenu.My.MySettings.Default, "TextFont", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextBox1.Font = Global.PasteMenu.My.MySettings.Default.TextFont
        Me.TextBox1.Location = New System.Drawing.Point(0, 0)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1.Multiline = true
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(563, 210)
        Me.TextBox1.TabIndex = 0
        '
        'Form作業
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120!, 120!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(563, 237)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Buttonキャンセル)
        Me.Font = New System.Drawing.Font("メイリオ", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "Form作業"
        Me.ShowIcon = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "作業"
        Me.ContextMenuStrip1.ResumeLayout(false)
        Me.ContextMenuStrip2.ResumeLayout(false)
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Buttonキャンセル As Button
    Friend WithEvents ButtonOK As Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 半角化ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 全角化ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 大文字化abcToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 小文字化ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ひらがなToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents カタカナToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents カナ全角ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 英数半角化ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 行連結ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 行頭空白挿入ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 数字抽出ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BRToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DIVToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class

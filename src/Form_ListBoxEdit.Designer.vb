<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_ListBoxEdit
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
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_ListBoxEdit))
        Me.DataGridView1 = New 新規行DataGridView
        Me.KeyDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.値DataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.説明DataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.C行CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.X行切取りCtrlXToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.P行貼り付けToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.D行削除ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.S行挿入CtrlSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DTlistboxBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataSet1 = New PasteMenu.DataSet1
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.Button_Cancel = New System.Windows.Forms.Button
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.DTlistboxBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.AutoGenerateColumns = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.KeyDataGridViewTextBoxColumn, Me.値DataGridViewTextBoxColumn, Me.説明DataGridViewTextBoxColumn})
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.DataGridView1.DataSource = Me.DTlistboxBindingSource
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(434, 210)
        Me.DataGridView1.TabIndex = 0
        '
        'KeyDataGridViewTextBoxColumn
        '
        Me.KeyDataGridViewTextBoxColumn.DataPropertyName = "Key"
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Red
        Me.KeyDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle1
        Me.KeyDataGridViewTextBoxColumn.HeaderText = "key"
        Me.KeyDataGridViewTextBoxColumn.Name = "KeyDataGridViewTextBoxColumn"
        Me.KeyDataGridViewTextBoxColumn.ToolTipText = "索引キー文字"
        Me.KeyDataGridViewTextBoxColumn.Width = 60
        '
        '値DataGridViewTextBoxColumn
        '
        Me.値DataGridViewTextBoxColumn.DataPropertyName = "値"
        Me.値DataGridViewTextBoxColumn.HeaderText = "値"
        Me.値DataGridViewTextBoxColumn.MinimumWidth = 50
        Me.値DataGridViewTextBoxColumn.Name = "値DataGridViewTextBoxColumn"
        Me.値DataGridViewTextBoxColumn.Width = 50
        '
        '説明DataGridViewTextBoxColumn
        '
        Me.説明DataGridViewTextBoxColumn.DataPropertyName = "説明"
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Fuchsia
        Me.説明DataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle2
        Me.説明DataGridViewTextBoxColumn.HeaderText = "説明"
        Me.説明DataGridViewTextBoxColumn.MinimumWidth = 50
        Me.説明DataGridViewTextBoxColumn.Name = "説明DataGridViewTextBoxColumn"
        Me.説明DataGridViewTextBoxColumn.Width = 65
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Font = New System.Drawing.Font("メイリオ", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.C行CopyToolStripMenuItem, Me.X行切取りCtrlXToolStripMenuItem, Me.P行貼り付けToolStripMenuItem, Me.D行削除ToolStripMenuItem, Me.S行挿入CtrlSToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(237, 154)
        '
        'C行CopyToolStripMenuItem
        '
        Me.C行CopyToolStripMenuItem.Name = "C行CopyToolStripMenuItem"
        Me.C行CopyToolStripMenuItem.Size = New System.Drawing.Size(236, 30)
        Me.C行CopyToolStripMenuItem.Text = "C 行コピー(Ctrl+C)"
        '
        'X行切取りCtrlXToolStripMenuItem
        '
        Me.X行切取りCtrlXToolStripMenuItem.Name = "X行切取りCtrlXToolStripMenuItem"
        Me.X行切取りCtrlXToolStripMenuItem.Size = New System.Drawing.Size(236, 30)
        Me.X行切取りCtrlXToolStripMenuItem.Text = "X 行切取(Ctrl+X)"
        '
        'P行貼り付けToolStripMenuItem
        '
        Me.P行貼り付けToolStripMenuItem.Name = "P行貼り付けToolStripMenuItem"
        Me.P行貼り付けToolStripMenuItem.Size = New System.Drawing.Size(236, 30)
        Me.P行貼り付けToolStripMenuItem.Text = "V 行貼付 (Ctrl+V)"
        '
        'D行削除ToolStripMenuItem
        '
        Me.D行削除ToolStripMenuItem.Name = "D行削除ToolStripMenuItem"
        Me.D行削除ToolStripMenuItem.Size = New System.Drawing.Size(236, 30)
        Me.D行削除ToolStripMenuItem.Text = "D 行削除(Ctrl+D)"
        '
        'S行挿入CtrlSToolStripMenuItem
        '
        Me.S行挿入CtrlSToolStripMenuItem.Name = "S行挿入CtrlSToolStripMenuItem"
        Me.S行挿入CtrlSToolStripMenuItem.Size = New System.Drawing.Size(236, 30)
        Me.S行挿入CtrlSToolStripMenuItem.Text = "S 行挿入(Ctrl+S)"
        '
        'DTlistboxBindingSource
        '
        Me.DTlistboxBindingSource.DataMember = "DT_listbox"
        Me.DTlistboxBindingSource.DataSource = Me.DataSet1
        '
        'DataSet1
        '
        Me.DataSet1.DataSetName = "DataSet1"
        Me.DataSet1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonOK.Location = New System.Drawing.Point(336, 216)
        Me.ButtonOK.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(77, 28)
        Me.ButtonOK.TabIndex = 1
        Me.ButtonOK.Text = "&OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'Button_Cancel
        '
        Me.Button_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Cancel.Location = New System.Drawing.Point(8, 216)
        Me.Button_Cancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(72, 28)
        Me.Button_Cancel.TabIndex = 3
        Me.Button_Cancel.Text = "&Cancel"
        Me.Button_Cancel.UseVisualStyleBackColor = True
        '
        'Form_ListBoxEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(437, 244)
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.DataGridView1)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "Form_ListBoxEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ListBox 編集"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.DTlistboxBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents DTlistboxBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DataSet1 As PasteMenu.DataSet1
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents C行CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents X行切取りCtrlXToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P行貼り付けToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents D行削除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
    Friend WithEvents S行挿入CtrlSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KeyDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 値DataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 説明DataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
End Class

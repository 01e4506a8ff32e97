''' <summary>
''' Shows a popup list built from the newline-separated text in リスト and returns the chosen item's
''' display text in 選択値. Load fills the owner-drawn ListBox and sizes the window; DrawItem then
''' paints each row as a key column, the display text and a comment starting at コメントX位置, which
''' sizing computes, so sizing must run before painting. Hovering selects the row under the pointer,
''' and a left click or a typed letter or digit closes with OK, while Space, losing focus or the
''' close menu close without OK. Ctrl+S, Ctrl+click or the menu edit the list, save it to FilePath
''' and rebuild the form.
''' </summary>
Public Class Form_ListBox

    Public リスト As String = ""
    Public 選択値 As String = ""

    Public FilePath As String

    Private HeaderHight As Integer
    Private 最大画面高さ As Integer
    Private コメントX位置 As Integer
    ''' <summary>
    ''' True while the edit dialog is open, so Deactivate does not close this form.
    ''' </summary>
    Private 編集中 As Boolean = False

    ''' <summary>
    ''' Set by a typed letter or digit, so the selection change that follows closes the form; hover
    ''' selections leave it False and do not close.
    ''' </summary>
    Private AZisPushed As Boolean = False

    Private Sub Form_ListBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        HeaderHight = Height - ClientSize.Height
        最大画面高さ = Screen.GetWorkingArea(Me).Height
        初期化()
    End Sub

    Private Sub Form_ListBox_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Every close other than OK (Space, the close menu, losing focus) sets 中断指示.
        If DialogResult <> Windows.Forms.DialogResult.OK Then 中断指示 = True
    End Sub

    ''' <summary>
    ''' Also called after an edit is saved, so the rows, the size and the position all follow the
    ''' new list.
    ''' </summary>
    Private Sub 初期化()
        ListBox設定()
        ウインドゥの大き設定()
        Formを画面内に収める(Me)
    End Sub

    Private Sub ListBox設定()
        Dim s() As String
        Dim i As String

        s = Split(リスト, vbNewLine)

        With ListBox1

            .SuspendLayout()
            .Items.Clear()

            For Each i In s
                ' Blank and whitespace-only lines are skipped, so an empty リスト yields an empty
                ' list.
                If Trim(i) <> "" Then
                    .Items.Add((具体化(i)))
                End If
            Next

            .ResumeLayout()

        End With

    End Sub

    Private Sub ウインドゥの大き設定()

        Dim kW As Integer
        Dim kH As Integer
        Dim w As Integer = 0
        Dim コメントW As Integer = 0
        Dim 項目 As Listbox項目解釈
        Dim min_w As Integer
        Dim i As Integer

        With ListBox1
            For i = 0 To .Items.Count - 1
                項目 = New Listbox項目解釈(.Items.Item(i))
                ' Widths are measured separately for display text and comments so that all
                ' comments line up in one column.
                min_w = TextRenderer.MeasureText(項目.表示文字列, .Font).Width
                w = Math.Max(w, min_w)
                min_w = TextRenderer.MeasureText(項目.コメント, .Font).Width
                コメントW = Math.Max(コメントW, min_w)
            Next
            kW = w + コメントW
            min_w = 最低必要ウィンドウ幅(Me.Text)
            コメントX位置 = ListBox1.ItemHeight + w
            ' With a widest comment of 60, the width is the larger of 192 (116+60+16) and the
            ' width the title needs.
            kW = Math.Max(min_w, コメントX位置 + コメントW + 16)
            ' One row per item plus 2 pixels; for 10 rows of 16 this gives 162, capped at the
            ' working-area height, so longer lists scroll.
            kH = .ItemHeight * .Items.Count + 2
            kH = Math.Min(kH, 最大画面高さ)
            ClientSize = New Size(kW, kH)
        End With

    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        Dim i As String
        Dim 項目 As Listbox項目解釈

        i = ListBox1.SelectedItem

        項目 = New Listbox項目解釈(i)

        選択値 = 項目.表示文字列

        If AZisPushed Then
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        End If
    End Sub

    Private Sub Form_ListBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        Select Case e.KeyData
            ' KeyData includes modifiers, so Shift or Ctrl with a letter does not match.
            Case Keys.A To Keys.Z, Keys.D0 To Keys.D9, Keys.NumPad0 To Keys.NumPad9
                AZisPushed = True
                ' Mono's type-ahead raises no SelectedIndexChanged for the row already selected (the
                ' one under the pointer, say); Windows' does, so it is raised here.
                If ListBox1.SelectedIndex >= 0 AndAlso ListBox1.FindString(ChrW(e.KeyCode - If(e.KeyCode >= Keys.NumPad0, 48, 0)), ListBox1.SelectedIndex) = ListBox1.SelectedIndex Then ListBox1_SelectedIndexChanged(ListBox1, e)
            Case Keys.Space
                選択値 = ""
                DialogResult = Windows.Forms.DialogResult.No
                Close()
            ' Matches only Ctrl+S exactly, because KeyData carries the modifier.
            Case Keys.S Or Keys.Control
                編集()
        End Select

    End Sub

    Private Sub ListBox1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ListBox1.DrawItem
        Dim sF As Drawing.Brush
        Dim sB As SolidBrush
        Dim 項目 As Listbox項目解釈
        Dim s As String
        Dim X, Y, w, h As Integer

        Dim bKey字色 As Brush
        Dim s項目 As String
        Dim bコメント色 As Brush
        Dim l行高 As Integer

        Dim 文字色 As Color
        Dim 背景色 As Color
        Dim コメント色 As Color

        Dim i As Integer = e.Index
        If i = -1 Then Exit Sub

        s = CType(sender, ListBox).Items.Item(i).ToString
        項目 = New Listbox項目解釈(s)

        X = e.Bounds.X
        Y = e.Bounds.Y
        w = e.Bounds.Width
        h = e.Bounds.Height

        文字色 = My.Settings.lb文字色
        背景色 = My.Settings.lb背景色
        コメント色 = My.Settings.lbコメント色
        l行高 = ListBox1.ItemHeight

        sF = Nothing

        ' The selected row's background is a blend of the normal background and the selection
        ' colour, not a plain replacement.
        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            背景色 = 色混合(背景色, My.Settings.lb選択背景色)
        End If

        sB = New SolidBrush(背景色)
        e.Graphics.FillRectangle(sB, X + 1, Y + 1, w - 2, h - 2)
        sB.Dispose()

        X = e.Bounds.X

        ' The key is converted to full-width form with the Japanese locale (1041) so it fills the
        ' square key column.
        s = StrConv(項目.Key, VbStrConv.Wide, 1041)
        bKey字色 = New SolidBrush(Drawing.Color.Gray)

        ' Drawn first in gray, one pixel right and down, as a shadow under the coloured key drawn
        ' next.
        e.Graphics.DrawString(s, e.Font, bKey字色, New RectangleF(X + 1, Y + 2, l行高, h - 1))
        bKey字色.Dispose()

        bKey字色 = New SolidBrush(My.Settings.lbKey字色)
        e.Graphics.DrawString(s, e.Font, bKey字色, New RectangleF(X, Y + 1, l行高, h - 1))
        bKey字色.Dispose()


        X = e.Bounds.X + l行高

        bコメント色 = New SolidBrush(文字色)
        s項目 = 項目.表示文字列

        ' The text is clipped to the space between the key column and the comment column.
        e.Graphics.DrawString(s項目, e.Font, bコメント色, New RectangleF(X, Y + 1, コメントX位置 - l行高, h - 1))

        bコメント色.Dispose()


        X = e.Bounds.X + コメントX位置
        bコメント色 = New SolidBrush(コメント色)
        e.Graphics.DrawString(項目.コメント, e.Font, bコメント色, New RectangleF(X, Y + 1, w - コメントX位置, h - 1))
        bコメント色.Dispose()

        Y = e.Bounds.Y + e.Bounds.Height - 1
        e.Graphics.DrawLine(Pens.SkyBlue, e.Bounds.X, Y, e.Bounds.X + e.Bounds.Width - 1, Y)

    End Sub

    Private Sub ListBox1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBox1.MouseMove
        Dim i, y As Integer
        Dim p As Point = Cursor.Position

        p = ListBox1.PointToClient(p)

        y = p.Y
        ' Integer division gives the visible row under the pointer, offset by the scroll position:
        ' y 45, ItemHeight 16, TopIndex 2 gives row 4.
        i = y \ ListBox1.ItemHeight + ListBox1.TopIndex

        If i >= 0 And i < ListBox1.Items.Count Then
            ListBox1.SelectedIndex = i
        End If

    End Sub

    Private Sub ListBox1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBox1.MouseDown

        ' Ctrl with any button edits instead of choosing.
        If (Control.ModifierKeys And Keys.Control) = Keys.Control Then
            編集()
            Exit Sub
        End If

        If e.Button = Windows.Forms.MouseButtons.Left Then
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
            Exit Sub
        End If

    End Sub

    Private Sub リスト編集ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles リスト編集ToolStripMenuItem.Click
        編集()
    End Sub

    Private Sub 編集()
        Dim fm As Form_ListBoxEdit

        ' Without a file path the list has nowhere to be saved, so editing is not offered.
        If FilePath = "" Then Exit Sub

        編集中 = True

        fm = New Form_ListBoxEdit()
        With fm
            .リストdata = リスト
            .ShowDialog()
            If .DialogResult = Windows.Forms.DialogResult.OK Then
                リスト = .リストdata
                ' The edited text is written back to the file before the form is rebuilt from it.
                TextWrite(FilePath, リスト)
                初期化()
            End If
        End With

        編集中 = False

    End Sub

    Private Sub C閉じるSpazeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles C閉じるSpazeToolStripMenuItem.Click
        Close()
    End Sub

    Private Sub Form_ListBox_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        ' Opening the edit dialog deactivates this form; without this check the list would close
        ' during editing.
        If 編集中 Then
        Else
            Close()
        End If
    End Sub

End Class

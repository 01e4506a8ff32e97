' A text-editing dialog whose context-menu commands rewrite either the selected text or, when
' nothing is selected, the whole text box. Load picks a one-line layout or restores a saved size,
' then places the form near the mouse. Closing saves the size back, but only in multi-line mode.
' Every command reads through getStr and writes through SetStr, which make the same
' selection-or-all choice, so a command replaces exactly the text it read.
Imports System.Text.RegularExpressions
Public Class Form作業

    ''' <summary>
    ''' Set this before the form is shown, because Load reads it to pick the layout and FormClosed
    ''' reads it to skip saving the size.
    ''' </summary>
    Public 一行モード As Boolean

    '****************************************************************************************************************
    Private Sub FormWork_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If 一行モード Then
            TextBox1.Multiline = False
            TextBox1.ScrollBars = ScrollBars.Vertical
            ' Shrinks the client height to the text box plus the OK button, so no empty area is
            ' left below the single line.
            ClientSize = New Size(ClientSize.Width, TextBox1.Height + ButtonOK.Height)
        Else
            Me.Size = My.Settings.作業size
        End If
        ' Positions the form relative to the mouse using the OK button, then gives that button the
        ' focus instead of the text box.
        Module1.Formをマウス位置に配置(ButtonOK)
        ButtonOK.Select()
        TextBox1.ContextMenu = Nothing ' Mono workaround: its TextBox has a menu of its own, which wins over ContextMenuStrip1
    End Sub


    '****************************************************************************************************************
    '* 終了処理                                                                                                     *
    '****************************************************************************************************************
    Private Sub Form作業_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If 一行モード Then Return
        ' Writes the setting only when the size has changed.
        If Me.Size <> My.Settings.作業size Then
            My.Settings.作業size = Me.Size
        End If

    End Sub

    '****************************************************************************************************************
    '* contextMenu                                                                                                  *
    '****************************************************************************************************************
    Private Sub 半角化ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 半角化ToolStripMenuItem.Click
        変換(VbStrConv.Narrow)
    End Sub
    Private Sub 全角化ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 全角化ToolStripMenuItem.Click
        変換(VbStrConv.Wide)
    End Sub
    Private Sub 大文字化abcToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 大文字化abcToolStripMenuItem.Click
        変換(VbStrConv.Uppercase)
    End Sub
    Private Sub 小文字化ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 小文字化ToolStripMenuItem.Click
        変換(VbStrConv.Lowercase)
    End Sub
    Private Sub ひらがなToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ひらがなToolStripMenuItem.Click
        変換(VbStrConv.Hiragana)
    End Sub
    Private Sub カタカナToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles カタカナToolStripMenuItem.Click
        変換(VbStrConv.Katakana)
    End Sub
    ' 半角カナの並び(濁点・半濁点を含む)だけを全角にし、英数はそのまま。
    Private Sub カナ全角ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles カナ全角ToolStripMenuItem.Click
        ' The range covers half-width katakana including the voiced and semi-voiced marks.
        ' Converting each run whole lets StrConv join a kana with its following mark, so ｶﾞ
        ' becomes ガ and not two characters.
        SetStr(Regex.Replace(getStr(), "[\uFF61-\uFF9F]+", Function(m) StrConv(m.Value, VbStrConv.Wide, 1041)))
    End Sub
    ' 全角の英字・数字だけを半角にし、カナはそのまま。
    Private Sub 英数半角化ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 英数半角化ToolStripMenuItem.Click
        ' Only full-width Latin letters and digits change. Full-width punctuation and spaces are
        ' left alone.
        SetStr(Regex.Replace(getStr(), "[Ａ-Ｚａ-ｚ０-９]+", Function(m) StrConv(m.Value, VbStrConv.Narrow, 1041)))
    End Sub
    Private Sub 数字抽出ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles 数字抽出ToolStripMenuItem1.Click
        ' Removes every non-digit, including line breaks. Unicode digits such as full-width ０ to ９
        ' also match \d, so they are kept.
        SetStr(Regex.Replace(getStr(), "\D", ""))
    End Sub
    ' 改行は CRLF でも LF だけでも取り除く。
    Private Sub 行連結ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 行連結ToolStripMenuItem.Click
        SetStr(Regex.Replace(getStr(), "\r?\n", ""))
    End Sub
    ' 空でない各行の頭に半角空白を一つ入れる。
    Private Sub 行頭空白挿入ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 行頭空白挿入ToolStripMenuItem.Click
        ' (?m) lets ^ match after each newline, and the lookahead needs a real character there. So
        ' "a\r\n\r\nb" becomes " a\r\n\r\n b".
        SetStr(Regex.Replace(getStr(), "(?m)^(?=[^\r\n])", " "))
    End Sub

    '****************************************************************************************************************
    '* 文字の変換                                                                                                   *
    '****************************************************************************************************************
    Sub 変換(cv As VbStrConv)
        Dim s1 As String = getStr()
        SetStr(StrConv(s1, cv, 1041))
    End Sub

    Private Function getStr() As String
        With Me.TextBox1
            ' An empty selection means the whole text. SetStr repeats this test, so the selection
            ' must not change between the two calls.
            If (.SelectionLength = 0) Then
                Return .Text
            End If
            Return .SelectedText
        End With
    End Function
    Private Sub SetStr(s As String)
        With Me.TextBox1
            If (.SelectionLength = 0) Then
                .Text = s
            Else
                .SelectedText = s
            End If
        End With
    End Sub


End Class

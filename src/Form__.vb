Public Class Form作業

    ''' <summary>
    ''' Must be set before the form is shown, because Load reads it only once.
    ''' </summary>
    Public 一行モード As Boolean

    '****************************************************************************************************************
    Private Sub FormWork_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If 一行モード Then
            TextBox1.Multiline = False
            TextBox1.ScrollBars = ScrollBars.Vertical
            ' With Multiline off, the text box is one text line high, so the window shrinks to
            ' that line plus the button row.
            ClientSize = New Size(ClientSize.Width, TextBox1.Height + ButtonOK.Height)
        Else
            Me.Size = My.Settings.作業size
        End If
        Module1.Formをマウス位置に配置(ButtonOK)
        ButtonOK.Select()
    End Sub


    '****************************************************************************************************************
    '* 終了処理                                                                                                     *
    '****************************************************************************************************************
    Private Sub Form作業_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The single-line size comes from the font, so it is never saved over the multiline size.
        If 一行モード Then Return
        If Me.Size <> My.Settings.作業size Then
            My.Settings.作業size = Me.Size
        End If

    End Sub

    '****************************************************************************************************************
    '* contextMenu                                                                                                  *
    '****************************************************************************************************************
    Private Sub 半角化ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 半角化ToolStripMenuItem.Click
    End Sub

    '****************************************************************************************************************
    '* 文字の変換                                                                                                   *
    '****************************************************************************************************************
    Sub 変換(cv As VbStrConv)
        Dim s1 As String = TextBox1.Text
        ' 1041 is the Japanese locale ID; StrConv needs it for the wide, narrow, hiragana and
        ' katakana conversions.
        TextBox1.Text = StrConv(s1, cv, 1041)
    End Sub

    Private Function getStr() As String
        With Me.TextBox1
            ' Without a selection, the whole text is used.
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
            End If
        End With
    End Sub


End Class

''' <summary>
''' Captures a single key press and shows its name on ButtonKeyName. Form1's hot keys are suspended
''' while this form is open and resumed when it closes.
''' </summary>
Public Class FormKeyName

    Private Sub FormKeyName_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        '現在のフォームのHotKeyを一時的に停止する
        Form1.HotKeyOff()
        Module1.表示時マウスカーソル位置指定(Me.ButtonOK)

    End Sub

    Private Sub FormKeyName_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        '現在のフォームのHotKeyを再開する
        Form1.HotKeyOn()

    End Sub

    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) _
        As Boolean
        ' Masking with KeyCode drops modifiers, so Shift+Tab is also kept from dialog handling.
        ' Returning False leaves these keys unhandled as navigation keys, so they do not move
        ' focus.
        Select Case keyData And Keys.KeyCode
            Case Keys.Enter, Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Tab
                Return False
        End Select

        Return MyBase.ProcessDialogKey(keyData)
    End Function

    Private Sub FormKeyName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' The whole KeyData, modifiers included, is passed for naming.
        ButtonKeyName.Text = Module1.keyDataToKeyName(e.KeyData)

    End Sub
End Class

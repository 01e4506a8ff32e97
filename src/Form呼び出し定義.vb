''' <summary>
''' Dialog for editing the hotkey stored in My.Settings.key_Hot. On load it turns Form1's hotkey
''' off, fills the modifier combo box and splits the saved value into a key name and modifier text.
''' On close it rebuilds the value from the combo index and the captured key, saves it, and turns
''' the hotkey back on. Hot_Keycode carries the key code between loading, capture and saving.
''' </summary>
Public Class Form呼び出し定義


    '機能物理ID　1　Optionの順義未対応
    Private Opt名() As String = {"", "Shift", "Ctrl", "Alt", "Shift+Ctrl", "Shift+Alt", "Ctrl+Alt", "Shift+Ctrl+Alt"}
    ''' <summary>
    ''' Entries line up by index with Opt名, so the combo box index picks the matching modifier
    ''' flags.
    ''' </summary>
    Private optKey() As System.Windows.Forms.Keys = {Keys.None, Keys.Shift, Keys.Control, Keys.Alt, Keys.Shift Or Keys.Control, Keys.Shift Or Keys.Alt, Keys.Control Or Keys.Alt, Keys.Shift Or Keys.Control Or Keys.Alt}

    '機能物理ID　2　Buttonの順番未対応
    Private Bot名() As String = {"左", "右", "中", "X1", "X2"}
    Private Bot() As System.Windows.Forms.MouseButtons = {Windows.Forms.MouseButtons.Left, Windows.Forms.MouseButtons.Right, Windows.Forms.MouseButtons.Middle, Windows.Forms.MouseButtons.XButton1, Windows.Forms.MouseButtons.XButton2}

    '機能物理ID　4　
    Private 機能名() As String = {"呼び出し", "", "", ""}


    '呼び出しキー用
    Private Hot_Keycode As Keys

    '[Tab]キーをダイアログキーとして処理しない
    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        ' Masking to the key code means Shift+Tab is also passed to the control rather than moving
        ' focus.
        Select Case keyData And Keys.KeyCode
            Case Keys.Tab
                Return False
        End Select
        Return MyBase.ProcessDialogKey(keyData)
    End Function

    Protected Overrides Function ProcessDialogChar(ByVal charCode As Char) As Boolean
        ' Characters typed with Alt are reported as handled, so mnemonics don't fire while a key
        ' combination is being pressed.
        If (Control.ModifierKeys And Keys.Alt) = Keys.Alt Then
            Return True
        End If
        Return MyBase.ProcessDialogChar(charCode)
    End Function

    Private Sub Formマウス機能設定_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Form1.HotKeyOff()
        キー操作ini()

    End Sub

    Private Sub Form呼び出し定義_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Settings_KeyHot()

        Form1.HotKeyOn()
    End Sub


    Public Sub キー操作ini()

        Dim i As Integer
        With ComboBox_sKey
            For i = 0 To Opt名.Length - 1
                .Items.Add(Opt名(i))
            Next
        End With

        ' The combo box is filled first, so its items exist before the saved modifiers are shown.
        key_Hot展開()

    End Sub

    Private Sub key_Hot展開()

        Dim key_Hot As System.Windows.Forms.Keys
        key_Hot = My.Settings.key_Hot

        Dim Key_Code As Keys = (key_Hot And Keys.KeyCode) ' キーコードをビットアンドで取り出し
        Hot_Keycode = Key_Code

        TextBox_key.Text = Key_Code.ToString  ' キー名を取得           

        Dim 修飾キー名 As String = ""
        If (key_Hot And Keys.Shift) = Keys.Shift Then
            修飾キー名 = "+Shift"
        End If
        If (key_Hot And Keys.Control) = Keys.Control Then
            修飾キー名 = 修飾キー名 & "+Ctrl"
        End If
        If (key_Hot And Keys.Alt) = Keys.Alt Then
            修飾キー名 = 修飾キー名 & "+Alt"
        End If

        ' The leading "+" is dropped, turning "+Shift+Ctrl" into "Shift+Ctrl", the same text as
        ' the Opt名 entry.
        If 修飾キー名 = "" Then

        Else
            修飾キー名 = Mid(修飾キー名, 2)
        End If


        ComboBox_sKey.Text = 修飾キー名

    End Sub

    Private Sub TextBox_key_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_key.KeyDown

        TextBox_key.Text = e.KeyCode.ToString()
        ' Only the key code is kept; modifiers come from the combo box.
        Hot_Keycode = e.KeyCode
        e.Handled = True

    End Sub

    Private Sub TextBox_key_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_key.KeyPress

        ' Swallows the typed character so the box keeps showing only the key name.
        e.Handled = True

    End Sub
    Private Sub Settings_KeyHot()

        Dim i As Integer

        i = ComboBox_sKey.SelectedIndex
        ' With no selection, index 0 (Keys.None) saves the key without modifiers; index 4 with F5
        ' gives Shift Or Control Or F5.
        If i < 0 Then i = 0

        My.Settings.key_Hot = optKey(i) Or Hot_Keycode

    End Sub

    Private Sub Button閉じる_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button閉じる.Click
        Me.Close()
    End Sub

    Private Sub ComboBox_sKey_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_sKey.SelectedIndexChanged

        ' The "+" between modifier and key appears only when a modifier is chosen.
        If ComboBox_sKey.Text = "" Then
            Label_Plus.Text = ""
        Else
            Label_Plus.Text = "+"
        End If

    End Sub
End Class

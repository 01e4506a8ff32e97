''' <summary>
''' A picker dialog for the kind of item to add. The caller sets 初期指定種別 before showing the form,
''' which picks the button that gets focus and the mouse cursor on load. After the form closes, the
''' caller reads the choice from 命令種別. A button click or a key press from A to F stores the matching
''' kind and closes the form.
''' </summary>
Public Class Form項目追加
    Public 初期指定種別 As Integer
    ''' <summary>
    ''' -1 means no choice was made. It stays -1 if the form closes without one.
    ''' </summary>
    Public 命令種別 As Integer = -1
    Private Sub Form項目追加_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim ボタン As Button
        Select Case 初期指定種別
            Case 種別_dir
            ボタン = Buttonフォルダ

        Case 種別_paste
            ボタン = Button_文字貼付

        Case 種別_select
            ボタン = Button選択貼付

        Case 種別_cmd
            ボタン = Buttonコマンド

        Case 種別_linkFile
            ボタン = Buttonリンクファイル

        Case 種別_linkFolder
            ボタン = Buttonリンクフォルダ
        ' An unknown initial kind falls back to the paste button, so ボタン is always set before it
        ' is used.
        Case Else
            ボタン = Button_文字貼付
        End Select
        表示時マウスカーソル位置指定(ボタン)
        ボタン.Select()

    End Sub

    Private Sub Form項目追加_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Letters are upper-cased first, so "a" and "A" both pick paste. Any other character
        ' closes the form with -1.
        Select Case Char.ToUpper(e.KeyChar)
            Case "A"c
                命令種別 = 種別_paste
            Case "B"c
                命令種別 = 種別_select
            Case "C"c
                命令種別 = 種別_cmd
            Case "D"c
                命令種別 = 種別_linkFile
            Case "E"c
                命令種別 = 種別_linkFolder
            Case "F"c
                命令種別 = 種別_dir
            Case Else
                命令種別 = -1
        End Select
        Me.Close()
    End Sub

    Private Sub Button_文字貼付_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_文字貼付.Click
        Endrtn(種別_paste)
    End Sub

    Private Sub Buttonコマンド_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonコマンド.Click
        Endrtn(種別_cmd)
    End Sub
    Private Sub Button選択貼付_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button選択貼付.Click
        Endrtn(種別_select)
    End Sub

    ''' <summary>
    ''' Despite its name, this handler serves the link-folder button.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonリンクフォルダ.Click
        Endrtn(種別_linkFolder)
    End Sub
    Private Sub Buttonフォルダ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonフォルダ.Click
        Endrtn(種別_dir)
    End Sub
    Private Sub Buttonファイルリンク_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonリンクファイル.Click
        Endrtn(種別_linkFile)
    End Sub

    ''' <summary>
    ''' All the buttons share this method. It records the kind before closing, so the value is ready
    ''' when the caller resumes.
    ''' </summary>
    Private Sub Endrtn(ByVal 種別 As Integer)

        命令種別 = 種別
        Me.Close()
    End Sub

End Class

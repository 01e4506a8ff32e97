' Drives a small dialog that renames, creates or deletes a folder or a file inside 編集dir,
' according to the caller-set 処理種別. The caller fills the public fields and then calls 初期設定, which
' splits FileName into sequence, key, name and extension boxes and relabels the form for the
' chosen action. Apply runs the matching file-system action and always closes the form, and
' closing calls back into 呼出menu. Holding Alt shows single-letter labels, and the next key jumps
' to a control or triggers apply or cancel.
Option Strict Off
Option Explicit On

Public Class Form編集フォルダ名
    Public 呼出menu As FormMenu
    ''' <summary>
    ''' Expected values are "変更", "作成", "削除", "file変更" and "file削除"; 初期設定 and 適用 both branch on it,
    ''' and any other value makes 適用 just close.
    ''' </summary>
    Public 処理種別 As String
    Public FileName As String '新FileName
    Public 使用済Keys As String
    Public 編集dir As String '直接編集対象の dir
    '
    Private 使用可能項目Keys As String
    Private TagDispMode As Boolean = False '「ALT+SHIFT」によって 「FKJSC」のTag表示中

#Region "タグ表示"
    ''' <summary>
    ''' While tags are shown, one key picks a target. Space or NUL does nothing, but every key still
    ''' hides the tags and is consumed.
    ''' </summary>
    Private Sub Form編集入力_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If TagDispMode Then
            Select Case Char.ToUpper(e.KeyChar)
                Case " "c, ChrW(0)
                Case "F"
                    TextBox名前.Select()
                Case "K"
                    ComboBox_Key文字.Select()
                Case "J", "Z"
                    TextBox順名.Select()
                Case "S"
                    適用()
                Case "C"
                    Me.Close()
                Case Else
                    Beep()
            End Select
            TagUnDisp()
            e.Handled = True
        End If
    End Sub
    Private Sub Form編集入力_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyData
            ' RButton (2) Or ShiftKey (16) is 18, the value of Keys.Menu, so this matches the
            ' KeyData of an Alt press with Alt as the only modifier.
            Case Keys.RButton Or Keys.ShiftKey Or Keys.Alt
                TagDisp(True)
                TagDispMode = True
                e.Handled = True
            Case Else
                If TagDispMode = True Then
                    Select Case e.KeyData
                        Case Keys.J, Keys.Z
                            TextBox順名.Select() '「順」
                            e.Handled = True
                    End Select
                End If
        End Select
    End Sub
    Private Sub Form編集入力_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        If TagDispMode = True Then
            Select Case e.KeyData
                ' A KeyData of just Keys.Menu leaves the tags shown; any other key release hides
                ' them.
                Case Keys.Menu
                Case Else
                    TagUnDisp()
                    e.Handled = True
            End Select
        End If
    End Sub
    Private Sub Form編集入力_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        TagUnDisp()
    End Sub
    Private Sub Form編集入力_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseLeave
        TagUnDisp()
    End Sub
    Private Sub TagUnDisp()
        TagDisp(False)
        TagDispMode = False
    End Sub
    ''' <summary>
    ''' Only plain Label controls whose name is one letter A to Z count as tags; the length check
    ''' keeps longer names such as "AB" out of the range test.
    ''' </summary>
    Private Sub TagDisp(ByVal visible As Boolean)
        Dim ctl As System.Windows.Forms.Control
        Dim ctlName As String
        For Each ctl In Me.Controls
            If ctl.GetType Is GetType(System.Windows.Forms.Label) Then
                ctlName = ctl.Name
                If ctlName.Length = 1 Then
                    Select Case ctlName
                        Case "A" To "Z"
                            ctl.Visible = visible
                    End Select
                End If
            End If
        Next
    End Sub
#End Region

    Private Sub Formフォルダ名編集_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
    End Sub


    Private Sub Formフォルダ名編集_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
    Public Sub 初期設定(ByVal open時 As Boolean)
        ' The split uses the separator default only for folders; the two file actions pass False.
        Dim fn名 As FileName分解
        Dim defaultSeparator As Boolean
        defaultSeparator = True
        Select Case 処理種別
            Case "file変更", "file削除"
                defaultSeparator = False
                Labelフォルダ.Text = "ファイル名(&F)"
        End Select

        fn名 = New FileName分解(FileName, defaultSeparator)

        With fn名
            TextBox順名.Text = .順名
            ComboBox_Key文字.Text = .key名
            TextBox名前.Text = .主名
            Label拡張子.Text = .拡張子
        End With

        ' ctrl is the control that gets focus (and the mouse cursor when open時): Cancel by
        ' default, the key combo when creating, Apply when deleting a file.
        Dim ctrl As Control
        Dim tagBtnText As String = ""
        Dim tagBtnColor As Color = Color.Black
        ctrl = Buttonキャンセル
        Select Case 処理種別
            Case "変更"
                tagBtnText = "適 用 "
                Me.Text = "フォルダ名 設定"
            Case "作成"
                tagBtnText = "作 成"
                ' A new folder keeps only the sequence part from FileName; name, key and extension
                ' are cleared.
                TextBox名前.Text = ""
                ComboBox_Key文字.Text = ""
                Me.Text = "フォルダ作成 "
                Label拡張子.Text = ""
                ctrl = ComboBox_Key文字
                tagBtnColor = Color.Blue
            Case "削除"
                警戒音()
                tagBtnText = "削 除"
                Me.Text = "フォルダ削除"
                TextBox名前.Enabled = False
                tagBtnColor = Color.Red
            Case "file削除"
                警戒音()
                tagBtnText = "削 除"
                Me.Text = "項目 削除"
                TextBox名前.Enabled = False
                Me.BackColor = Color.WhiteSmoke
                ctrl = Button適用
                tagBtnColor = Color.Red

            Case "file変更"
                tagBtnText = "適 用"
                Me.Text = "項目名 設定"
                Me.BackColor = Color.WhiteSmoke
        End Select
        Button適用.Text = tagBtnText & " (&S)"
        Button適用.ForeColor = tagBtnColor
        使用可能項目Keys = ComboBox_Key文字.Text & get使用可能項目Keys(使用済Keys)
        ComboBoxCharSet(ComboBox_Key文字, 使用可能項目Keys)
        ctrl.Select()
        If open時 Then
            マウスカーソル位置指定(ctrl)
        End If
    End Sub
    Private Sub Formフォルダ名編集_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        呼出menu.fol編集close()
    End Sub


    Private Sub Button適用_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button適用.Click
        適用()
    End Sub
    ''' <summary>
    ''' Runs the action, then closes even when the action exited early or failed.
    ''' </summary>
    Private Sub 適用()
        Select Case 処理種別
            Case "変更"
                reName(True)
            Case "作成"
                MakeFolder()
            Case "削除"
                Delete(True)
            Case "file削除"
                Delete(False)
            Case "file変更"
                reName(False)
        End Select
        Me.Close()
    End Sub
    Private Function getFileName() As String
        Return FileName形成(TextBox順名.Text, ComboBox_Key文字.Text, TextBox名前.Text, Label拡張子.Text)
    End Function
    ''' <summary>
    ''' An empty or unchanged name does nothing. For a folder, the extra updates run only after
    ''' Directory.Move succeeds, because an exception jumps straight to Catch; a file move updates
    ''' nothing else.
    ''' </summary>
    Private Sub reName(ByVal isDir As Boolean)
        Dim alias新 As String
        Dim newPath, oldPath As String
        alias新 = getFileName()
        If alias新 = "" Or alias新 = FileName Then
            Exit Sub
        End If
        oldPath = IO.Path.Combine(編集dir, FileName)
        newPath = IO.Path.Combine(編集dir, alias新)
        Try
            If isDir Then
                IO.Directory.Move(oldPath, newPath)
                Process辞書.ReNameAll(oldPath, newPath)
                M管理.DirRename時の処理(oldPath, newPath)
                LinkFilesLink変更(oldPath, newPath)
            Else
                IO.File.Move(oldPath, newPath)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , "reName")
        End Try
    End Sub
    Private Sub MakeFolder()
        Dim NewDirPath As String
        Dim alias新 As String
        alias新 = getFileName()
        If alias新 = "" Then
            Exit Sub
        End If
        NewDirPath = IO.Path.Combine(編集dir, alias新)
        ' Directory.CreateDirectory does not fail on an existing folder, so this check is the only
        ' thing that reports a duplicate name.
        If IO.Directory.Exists(NewDirPath) Then
            MessageBox.Show("folder name is already exists", alias新, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Try
            IO.Directory.CreateDirectory(NewDirPath)
        Catch ex As Exception
            MsgBox(ex.Message, , "MkDir")
        End Try

    End Sub
    ''' <summary>
    ''' Deletes the original FileName, not the edited boxes, and sends it to the recycle bin; with
    ''' UICancelOption.DoNothing, cancelling the shell dialog returns without an exception.
    ''' </summary>
    Private Sub Delete(ByVal isDir As Boolean)
        If FileName = "" Then
            Exit Sub
        End If
        Dim path As String
        path = IO.Path.Combine(編集dir, FileName)
        Try
            If isDir Then
                My.Computer.FileSystem.DeleteDirectory(path, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin, FileIO.UICancelOption.DoNothing)
            Else
                My.Computer.FileSystem.DeleteFile(path, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin, FileIO.UICancelOption.DoNothing)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , "Delete")
        End Try
    End Sub

    Private Sub ComboBox頭文字_TextUpdate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Key文字.TextUpdate
        ' Keeps only the first character, upper-cased, so pasting "abc" leaves "A". Empty text
        ' makes InStr return 1, so clearing the box gives no sound.
        Dim s As String = Mid(ComboBox_Key文字.Text, 1, 1).ToUpper
        ComboBox_Key文字.Text = s
        If InStr(使用可能項目Keys, s) = 0 Then
            System.Media.SystemSounds.Exclamation.Play()
        End If
    End Sub
    Private Sub TextBox順名_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox順名.Leave
        TextBox順名.Text = 順名整形(TextBox順名.Text)
    End Sub

    Private Sub ComboBox_Key文字_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ComboBox_Key文字.KeyDown
        Select Case e.KeyCode
            Case Keys.Delete, Keys.Space
                ComboBox_Key文字.Text = ""
                TextBox名前.Select()
        End Select
        ' Every key down is marked handled, not only Delete and Space.
        e.Handled = True
    End Sub
    ''' <summary>
    ''' Enter moves on to the name box. A letter or digit replaces the key: an allowed key moves
    ''' focus to the name box, while a disallowed one warns and keeps focus. Any other key beeps,
    ''' and e.Handled stops the combo from inserting the character itself.
    ''' </summary>
    Private Sub ComboBox_Key文字_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox_Key文字.KeyPress
        Dim uc As Char = Char.ToUpper(e.KeyChar)
        Select Case uc
            Case ControlChars.Cr
                TextBox名前.Select()
            Case "A"c To "Z"c, "0"c To "9"c
                ComboBox_Key文字.Text = uc
                If InStr(使用可能項目Keys, uc) = 0 Then
                    警戒音()
                Else
                    TextBox名前.Select()
                End If
            Case Else
                Beep()
        End Select
        e.Handled = True
    End Sub
    Private Sub TextBox名前_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox名前.KeyPress
        ' Enter only moves focus to Apply, so a second Enter or click is needed to commit.
        If e.KeyChar = vbCr Then
            Button適用.Select()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Rewrites link files that point into oldDir so they point into newDir; reName calls it after
    ''' a folder move.
    ''' </summary>
    Public Sub LinkFilesLink変更(ByVal oldDir As String, ByVal newDir As String)
        Dim pathSet As Path所属変更 = New Path所属変更(oldDir, newDir)
        LinkFilesLink変更sub(pathSet, ".f")

    End Sub
    ''' <summary>
    ''' 副張子 ".f" gives the pattern "*.f.pmen", searched in every folder under 基本Dir.
    ''' </summary>
    Private Sub LinkFilesLink変更sub(ByVal PS As Path所属変更, ByVal 副張子 As String)
        '+-------------------------------------------------------
        '| 渡された newDir変更に関する書込み
        '+-------------------------------------------------------
        Dim files() As String = IO.Directory.GetFiles(基本Dir, "*" & 副張子 & ".pmen", IO.SearchOption.AllDirectories)
        Dim rText, path As String
        ' Only files whose text starts with "\" hold a path. It is rewritten only when PS.該当
        ' accepts it, and is stored again as "\" plus the base-relative form of the new path.
        For Each menuF As String In files
            rText = TextRead(menuF)
            If Mid(rText, 1, 1) = "\" Then
                path = path解釈(rText)
                If PS.該当(path) Then
                    path = PS.getNewPath(path)
                    rText = "\" & Path基本相対化(path)
                    TextWrite(menuF, rText)

                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Closing raises FormClosed, which notifies 呼出menu just as Apply does.
    ''' </summary>
    Private Sub Buttonキャンセル_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonキャンセル.Click
        Me.Close()
    End Sub
End Class

''' <summary>
''' Shows the processes held in Process辞書 in a list box, and the folder of the selected one. The
''' folder is colored blue if it exists after passing through Path基本絶対化, and red with a warning
''' sound if not. Removing an entry, or picking a new folder through FormLinkList, changes Process辞書
''' at once and sets 更新あり. Process辞書.write runs on close only when that flag is set.
''' </summary>
Public Class FormProcessList
    ''' <summary>
    ''' Stays False unless an entry was removed or its folder changed, so closing without edits
    ''' skips the write.
    ''' </summary>
    Dim 更新あり As Boolean = False
    Public 初期選択 As String

    Private Sub FormProcessList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Process辞書.Listup(ListBox_Process)
        ListBox_Process.SelectedItem = 初期選択

        Button閉じる.Select()
    End Sub

    Private Sub ListBox_Process_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox_Process.SelectedIndexChanged
        Dim proc As String = ListBox_Process.SelectedItem
        Dim dir As String = Process辞書.値(proc)
        Label_Dir.Text = dir
        If IO.Directory.Exists(Path基本絶対化(dir)) = False Then
            Label_Dir.ForeColor = Color.Red
            System.Media.SystemSounds.Exclamation.Play()
        Else
            Label_Dir.ForeColor = Color.Blue
        End If

        Buttonフォルダ変更.Visible = True
        Button解除.Visible = True
    End Sub

    Private Sub Button閉じる_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button閉じる.Click
        Close()
    End Sub

    Private Sub Button削除_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button解除.Click
        Dim proc As String = ListBox_Process.SelectedItem
        Process辞書.削除(proc)
        ' Relists so the removed entry disappears from the list box.
        Process辞書.Listup(ListBox_Process)
        更新あり = True
    End Sub
    Private Sub Buttonフォルダ変更_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonフォルダ変更.Click
        folchg()
    End Sub
    Private Sub folchg()
        With New FormLinkList
            .初期path = Label_Dir.Text
            .isDirOnly = True
            .ShowDialog()
            ' Only an OK result stores the folder; cancelling leaves Process辞書 unchanged.
            If .DialogResult = Windows.Forms.DialogResult.OK Then
                Label_Dir.Text = .選択結果
                Dim proc As String = ListBox_Process.SelectedItem
                Process辞書.登録(proc, Label_Dir.Text)
                更新あり = True
            End If
        End With
    End Sub

    Private Sub FormProcessList_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If 更新あり Then
            Process辞書.write()
        End If
    End Sub
End Class

''' <summary>
''' Lets the user link a process name, optionally combined with a window class name, to a folder
''' stored in Process辞書. The caller sets ProcessName and ClassName and then calls setNames. setNames
''' picks the key form, and Label作成フォルダ名表示 rebuilds the key, the default folder path and the button
''' states from the dictionary. The register, change and remove handlers each write the dictionary
''' and then call Label作成フォルダ名表示 again, so the display follows the stored state.
''' </summary>
Public Class Formソフト対応

    Public 指令 As String = ""
    Public ClassName As String
    Public ProcessName As String
    Dim 規定フォルダ As String
    Dim 規定フォルダ名 As String

    Private Sub Form情報_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBoxClass名.Text = ClassName
    End Sub

    Private Sub Form情報_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Clears the open flag on Form1 when this window closes.
        Form1.FM情報isOpen = False
    End Sub

    Public Sub setNames()
        Dim key As String = ProcessName & "/" & ClassName
        ' The checkbox starts checked only when the "process/class" key is already registered;
        ' otherwise the key uses the process name alone.
        CheckBox_クラス名付加.Checked = Process辞書.exist(key)
        Label作成フォルダ名表示()
        Me.Select()
    End Sub

    Public Sub Label作成フォルダ名表示()
        'クラス名
        Dim v As String
        Dim str As String = ""
        ' Example: with ProcessName "notepad" and ClassName "Edit", the key is "notepad/Edit" when
        ' checked and "notepad" when unchecked.
        If CheckBox_クラス名付加.Checked Then
            str = ProcessName & "/" & ClassName
        Else
            str = ProcessName
        End If
        TextBox_登録名.Text = str

        規定フォルダ名 = "_Process\" & str
        規定フォルダ = IO.Path.Combine(基本Dir, 規定フォルダ名)

        v = Process辞書.値(str)

        Dim IsExist As Boolean = Process辞書.exist(str)
        'ボタン変更削除のenable
        Button変更.Visible = IsExist
        Button解除.Visible = IsExist
        ' Only one button set is shown: register for an unregistered key, or change and remove for
        ' a registered one.
        Button登録.Visible = Not IsExist

        If IsExist Then
            '既存の設定が登録済
            TextBox登録フォルダ.Text = v
            TextBox登録フォルダ.ForeColor = Color.Black
        Else
            TextBox登録フォルダ.Text = "未登録"
            TextBox登録フォルダ.ForeColor = Color.Red
            '未登録だが規定フォルダは存在する
            If IO.Directory.Exists(規定フォルダ) Then
                ' Red marks a default folder that already exists on disk but is not yet
                ' registered.
                Button登録.ForeColor = Color.Red
            Else
                Button登録.ForeColor = Color.Black
            End If
        End If

    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Label作成フォルダ名表示()
    End Sub

    '登録閉じるボタン押下時処理
    Private Sub Button閉_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button閉.Click
        Me.Close()
    End Sub

    Private Sub Button登録リスト_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button登録リスト.Click

        'リストボックス（処理リスト）表示
        Dim FT As New FormProcessList
        ' The list opens with the current key selected, and the display is rebuilt from the
        ' dictionary after the modal dialog closes.
        FT.初期選択 = TextBox_登録名.Text
        'プロセス一覧表示
        FT.ShowDialog()

        'ボタン状態、テキストボックス表示再セット
        Label作成フォルダ名表示()
    End Sub

    '登録ボタン押下時処理
    Private Sub Button登録_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button登録.Click
        ' A failure in folder creation or saving shows the absolute path with the error, and the
        ' display is refreshed in either case.
        Try
            'フォルダが存在しないなら作成
            If Not IO.Directory.Exists(規定フォルダ) Then
                IO.Directory.CreateDirectory(規定フォルダ)
            End If
            '辞書に登録
            Process辞書.登録(TextBox_登録名.Text, 規定フォルダ名)
            Process辞書.write()
        Catch ex As Exception
            MessageBox.Show(規定フォルダ & vbCrLf & ex.Message, "登録", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Label作成フォルダ名表示()
    End Sub

    Private Sub Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Help.Click

        HelpHtml("soft_folder")

    End Sub

    Private Sub Button_タイトル対応設定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub Button変更_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button変更.Click
        登録変更(TextBox登録フォルダ.Text)
    End Sub

    Private Sub 登録変更(ByVal 初期選択 As String)

        Dim FL As New FormLinkList
        With FL
            ' The current folder is passed through Path基本相対化 first, and the dictionary changes
            ' only when the dialog returns OK.
            .初期path = Path基本相対化(初期選択)
            .isDirOnly = True
            .ShowDialog()
            If .DialogResult = DialogResult.OK Then
                Dim key As String = TextBox_登録名.Text
                Process辞書.登録(key, .選択結果)
                Process辞書.write()
            End If
        End With
        Label作成フォルダ名表示()
    End Sub

    Private Sub Button解除_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button解除.Click
        ' Removes whatever key the text box shows, then saves and refreshes the display.
        Dim key As String = TextBox_登録名.Text

        'ソフト登録先(形式：外部ソフト名/lhexp2)でも下記を通す
        Process辞書.削除(key)
        Process辞書.write()
        Label作成フォルダ名表示()
    End Sub

    'クラス名使用通す
    Private Sub CheckBox_クラス名付加_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_クラス名付加.CheckedChanged
        Label作成フォルダ名表示()
    End Sub

End Class

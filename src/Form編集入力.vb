''' <summary>
''' Creates, changes or deletes one menu item file in 編集dir. The caller sets 編集dir, FileName, 処理種別
''' ("作成", "変更" or "削除") and 使用済Keys, then calls 初期設定, which splits FileName with FileName分解 into
''' order name, key, main name and type and loads the content. 適用 then either writes a file named
''' from the order name, key, name and a per-function sub-extension plus ".pmen", or sends the
''' original to the recycle bin; a change also removes the old file and renames references to it. A
''' one-letter tag mode, toggled from the keyboard, lets letters jump between fields. Closing
''' releases M管理系統, may save the window size and tells 呼出menu.
''' </summary>
Public Class Form編集入力

    ''' <summary>
    ''' ComboBox機能 is filled from GetNames in declaration order, so its SelectedIndex equals these
    ''' values, and get副張子, 機能別設定, 編集詳細 and H_Click compare against them. Reordering the members
    ''' changes the meaning of every index.
    ''' </summary>
    Public Enum 機能
        テキスト貼付
        コマンド実行
        選択貼り付け
        フォルダリンク
        ファイルリンク
        操作機能
    End Enum

    ''' <summary>
    ''' This may be Nothing, in which case FormClosed skips txt編集close.
    ''' </summary>
    Public 呼出menu As FormMenu
    Public 編集dir As String
    ''' <summary>
    ''' The item file name relative to 編集dir; it is empty when nothing is being edited.
    ''' </summary>
    Public FileName As String
    ''' <summary>
    ''' Any value other than 作成, 変更 or 削除 leaves 適用 with 完了 False, so the form stays open.
    ''' </summary>
    Public 処理種別 As String
    ''' <summary>
    ''' 初期設定 takes this from FileName. It decides the single-line layout and whether FormClosed
    ''' saves the size.
    ''' </summary>
    Public Txt種別 As Integer
    Public 使用済Keys As String
    ''' <summary>
    ''' Set only after a successful write, to the full path of the written file.
    ''' </summary>
    Public WritedPath As String
    ''' <summary>
    ''' Holds the current key followed by the keys still free; ComboBoxKey文字_KeyPress warns for any
    ''' other letter or digit.
    ''' </summary>
    Private 使用可能項目Keys As String
    Private 名前変更されました As Boolean = False
    Private 主名 As String
    Private 拡張子 As String
    Private 新規 As Boolean
    Dim マウス位置保存 As Point
    Dim M管理系統 As New ModuleMenu管理.M管理系統
    ''' <summary>
    ''' The title captured in 初期設定. 機能別設定 rebuilds Me.Text from it, so repeated calls do not stack
    ''' suffixes.
    ''' </summary>
    Dim 基本名 As String

#Region "Form change"
    ''' <summary>
    ''' In tag mode a letter, in either case, acts like its tag: F name, K key, J order, E content,
    ''' S apply, G detail, C close. Space and NUL are ignored and other keys beep; the tags then
    ''' hide and the key is consumed.
    ''' </summary>
    Private Sub Form編集入力_KeyPress(ByVal sender As Object, ByVal ev As KeyPressEventArgs) Handles Me.KeyPress
        If TagDispMode Then
            Dim ch As Char = Char.ToUpper(ev.KeyChar)
            Select Case ch
                Case ChrW(Keys.Space) : Exit Select
                Case ChrW(Keys.None) : Exit Select
                Case "F"
                    TextBox名前.Select()
                Case "K"
                    ComboBox_Key文字.Select()
                Case "J"
                    TextBox順名.Select()
                Case "E"
                    TextBox内容.Select()
                Case "S"
                    適用()
                Case "G"
                    編集詳細()
                Case "C"
                    Me.Close()
                Case Else
                    Beep()
            End Select
            TagUnDisp()
            ev.Handled = True
        End If
    End Sub
    Private Sub Form編集入力_KeyDown(ByVal sender As Object, ByVal ev As KeyEventArgs) Handles Me.KeyDown
        Select Case ev.KeyData
            ' Only this exact KeyData combination toggles tag mode; it is consumed either way.
            Case Keys.Alt Or Keys.ShiftKey Or Keys.RButton
                If Not TagDispMode Then
                    TagDisp(True)
                Else
                    TagDisp(False)
                End If
                ev.Handled = True
            Case Else
                If TagDispMode Then
                    ' While the tags are shown, both J and Z move to the order name box.
                    Select Case ev.KeyData
                        Case Keys.J
                            TextBox順名.Select()
                            ev.Handled = True
                        Case Keys.Z
                            TextBox順名.Select()
                            ev.Handled = True
                    End Select
                End If

        End Select
    End Sub
    Private Sub Form編集入力_KeyUp(ByVal sender As Object, ByVal ev As KeyEventArgs) Handles Me.KeyUp
        If TagDispMode Then
            ' Releasing Keys.Menu (Alt) keeps the tags; releasing any other key hides them.
            Select Case ev.KeyData
                Case Keys.Menu
                Case Else
                    TagUnDisp()
                    ev.Handled = True
            End Select
        End If
    End Sub


    Private Sub Form編集入力_MouseMove(ByVal sender As Object, ByVal ev As MouseEventArgs) Handles Me.MouseMove

    End Sub

    Private Sub Form編集入力_MouseLeave(ByVal sender As Object, ByVal ev As EventArgs) Handles Me.MouseLeave
    End Sub

#End Region

#Region "tag表示"
    Private TagDispMode As Boolean = False

    Private Sub TagUnDisp()
        TagDisp(False)
    End Sub
    ''' <summary>
    ''' Only direct children of the form whose type is exactly Label and whose name is one letter A
    ''' to Z are shown or hidden.
    ''' </summary>
    Private Sub TagDisp(ByVal visible As Boolean)
        TagDispMode = visible

        For Each ctl As Control In Me.Controls
            If ctl.GetType() Is GetType(Label) Then
                Dim cId As String = ctl.Name
                If cId.Length = 1 Then
                    Select Case cId
                        Case "A" To "Z"
                            ctl.Visible = visible
                    End Select
                End If
            End If
        Next
    End Sub


#End Region

    Private Sub Form編集入力_Load(ByVal sender As Object, ByVal ev As EventArgs) Handles MyBase.Load
    End Sub


    ''' <summary>
    ''' Releases M管理系統, which 初期設定 loaded. The size is saved only for multi-line types, because
    ''' single-line types shrink the form to its minimum height and would overwrite the saved size.
    ''' </summary>
    Private Sub Form編集入力_FormClosed(ByVal sender As Object, ByVal ev As FormClosedEventArgs) Handles MyBase.FormClosed
        M管理系統.M管理close()
        Module1.マウスカーソル位置指定(マウス位置保存)

        Select Case Txt種別
            Case 種別_linkFile, 種別_linkFolder, 種別_operation
            Case Else
                If My.Settings.編集size <> Me.Size Then
                    My.Settings.編集size = Me.Size
                End If
        End Select

        If Not IsNothing(呼出menu) Then
            呼出menu.txt編集close()
        End If


    End Sub

#Region "初期設定"

    ''' <summary>
    ''' The public fields must be set before this call. open時 also moves the mouse to the focused
    ''' control; 機能別設定 runs at the end so colour, title and layout follow the chosen function.
    ''' </summary>
    Public Sub 初期設定(ByVal open時 As Boolean)
        Dim fn As FileName分解
        Dim path As String
        基本名 = Me.Text


        M管理系統.M管理load()

        ComboBox機能.Items.Clear()
        ComboBox機能.ItemHeight = TextRenderer.MeasureText("機能", ComboBox機能.Font).Height + 1 'Mono leaves a list row blank when a Japanese line is taller than the row
        For Each 機能名 As String In [Enum].GetNames(GetType(機能))
            ComboBox機能.Items.Add(機能名)
        Next

        ' With an empty FileName, 主名, 拡張子 and Txt種別 keep whatever they held before.
        If FileName <> "" Then
            fn = New FileName分解(FileName, False)
            With fn
                TextBox順名.Text = .順名
                ComboBox_Key文字.Text = .key名
                主名 = .主名
                拡張子 = .拡張子
                Txt種別 = .種別
            End With

        End If

        Select Case 処理種別
            Case "作成"
            Case Else
                TextBox名前.Text = 主名
        End Select


        If 処理種別 = "作成" Then
            TextBox内容.Text = ""
        Else
            ' An empty file shows its name as content. This undoes 変更処理, which stores content
            ' equal to the name as an empty file: name "Hello" with content "Hello" is written
            ' empty and reopens as "Hello".
            path = System.IO.Path.Combine(編集dir, FileName)
            TextBox内容.Text = Module1.TextRead(path)
            If TextBox内容.Text = "" Then
                TextBox内容.Text = 主名
            End If
        End If

        ' Links and operations take one line, so the form drops to its minimum height; other types
        ' restore the saved editing size.
        Select Case Txt種別
            Case 種別_linkFile, 種別_linkFolder, 種別_operation
                TextBox内容.Multiline = False
                Me.Size = New Size(Me.Size.Width, Me.MinimumSize.Height)
            Case Else
                TextBox内容.Multiline = True
                Me.Size = My.Settings.編集size
        End Select

        Select Case Txt種別
            Case 種別_cmd
                ComboBox機能.SelectedIndex = 機能.コマンド実行
            Case 種別_operation
                ComboBox機能.SelectedIndex = 機能.操作機能
            Case 種別_linkFolder
                ComboBox機能.SelectedIndex = 機能.フォルダリンク
            Case 種別_linkFile
                ComboBox機能.SelectedIndex = 機能.ファイルリンク
            Case 種別_select
                ComboBox機能.SelectedIndex = 機能.選択貼り付け
            ' Any type not listed, including a plain paste file, selects テキスト貼付.
            Case Else
                ComboBox機能.SelectedIndex = 機能.テキスト貼付
        End Select
        ' These defaults serve 変更: focus on Cancel, fields enabled, black button.
        Dim vObject As Control = Me.Buttonキャンセル
        Dim postBtn As String = ""
        Dim enabled As Boolean = True
        Dim btnColor As Color = Color.Black

        Select Case 処理種別
            Case "変更"
                postBtn = "適用"
            Case "作成"
                postBtn = "作成"
                ComboBox_Key文字.Text = ""
                Me.TextBox名前.Text = ""
                vObject = ComboBox_Key文字
                btnColor = Color.Blue
            ' Deleting warns, locks the fields and focuses the red delete button, so one press of
            ' Enter or S confirms.
            Case "削除"
                postBtn = "削除"
                警戒音()
                enabled = False
                vObject = Button適用
                btnColor = Color.Red
        End Select
        Me.TextBox名前.Enabled = enabled
        Me.TextBox内容.Enabled = enabled
        Me.ComboBox機能.Enabled = enabled
        ' " (&S)" makes Alt+S the button's mnemonic, matching the S tag.
        Me.Button適用.Text = postBtn + " (&S)"
        Me.Button適用.ForeColor = btnColor
        ComboBox機能.ForeColor = btnColor

        使用可能項目Keys = ComboBox_Key文字.Text + get使用可能項目Keys(使用済Keys)
        ComboBoxCharSet(ComboBox_Key文字, 使用可能項目Keys)

        vObject.Select()

        If open時 Then
            マウスカーソル位置指定(vObject)
        End If

        機能別設定()

    End Sub
#End Region

    ''' <summary>
    ''' Returns the sub-extension for the selected function, for example ".c" for コマンド実行, giving
    ''' "….c.pmen". It returns "" when nothing is selected.
    ''' </summary>
    Private Function get副張子()
        Dim R As String = ""
        Select Case Me.ComboBox機能.SelectedIndex
            Case 機能.テキスト貼付
                R = ".p"
            Case 機能.コマンド実行
                R = ".c"
            Case 機能.フォルダリンク
                R = ".f"
            Case 機能.ファイルリンク
                R = ".l"
            Case 機能.選択貼り付け
                R = ".s"
            Case 機能.操作機能
                R = ".o"
            Case Else
                Return ""
        End Select
        Return R
    End Function


#Region "適用"

    Private Sub Button適用_Click(ByVal sender As Object, ByVal ev As EventArgs) Handles Button適用.Click
        適用()
    End Sub

    ''' <summary>
    ''' 完了 stays False for an unknown 処理種別.
    ''' </summary>
    Private Sub 適用()

        Dim 完了 As Boolean
        Select Case 処理種別
            Case "変更"
                完了 = 変更処理(False)
            Case "作成"
                完了 = 変更処理(True)
            Case "削除"
                完了 = 削除()
        End Select
        ' A cancelled overwrite or a failed write or delete keeps the form and its input open.
        If 完了 Then Me.Close()
    End Sub

    Private Function 変更処理(ByVal 作成処理 As Boolean) As Boolean


        ' The new name is built from the current fields, so changing the order name, key, name or
        ' function renames the file.
        Dim yenFile As String = FileName形成(Me.TextBox順名.Text, Me.ComboBox_Key文字.Text,
                                              Me.TextBox名前.Text, get副張子() & ".pmen")

        Dim yenPath As String = 編集DirPath(yenFile)

        ' Only creation asks before overwriting an existing file.
        If 作成処理 Then
            '作成処理の場合
            If System.IO.File.Exists(yenPath) Then
                If MessageBox.Show(yenFile + " は登録済みです。上書きしますか？", "更新確認",
                                    MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then
                    Return False
                End If
            End If
        End If

        Dim 内容 As String = Me.TextBox内容.Text
        ' Content equal to the name is stored as an empty file; 初期設定 shows the name again on load.
        If 内容 = Me.TextBox名前.Text Then
            内容 = ""
        End If
        ' When the write fails, False keeps the form open with its input.
        If Not TextWrite(yenPath, 内容) Then
            Return False
        End If


        WritedPath = yenPath

        If 作成処理 Then
            Return True '作成はここまで
        End If

        ' With no original FileName there is no old file to remove or rename.
        If FileName = "" Then
            Return True
        End If


        Dim 元yenPath As String = 編集DirPath(FileName)
        '変更処理の場合: the original goes only once the new file is written, and not when it is that same file
        If String.Compare(元yenPath, WritedPath, True) <> 0 AndAlso Not 削除() Then Return False
        ' Process辞書 entries pointing at the old full path are moved to the new one.
        Module1.Process辞書.ReNameAll(元yenPath, WritedPath)
        '辞書の整理後　編集中の項目の_titleSwitch　のrename

        TitelSubRename(FileName, yenFile)
        Return True
    End Function

    ''' <summary>
    ''' References in the folder's _title-switch.txt are renamed by bare file name, not full path; a
    ''' folder without that file is skipped.
    ''' </summary>
    Private Sub TitelSubRename(ByVal oldFile As String, ByVal newFile As String)
        Dim tPath As String = System.IO.Path.Combine(編集dir, "_title-switch.txt")
        If Not System.IO.File.Exists(tPath) Then Exit Sub
        Dim t As New Module1.C_辞書(tPath)
        t.read()
        t.ReNameAll(oldFile, newFile)
    End Sub


    ''' <summary>
    ''' Always deletes the original FileName, not the new name, and sends it to the recycle bin.
    ''' DoNothing means a cancelled dialog does not throw; other errors are shown and return False.
    ''' </summary>
    Private Function 削除() As Boolean
        Dim path As String = 編集DirPath(FileName)
        Try
            My.Computer.FileSystem.DeleteFile(path, FileIO.UIOption.OnlyErrorDialogs,
                                  FileIO.RecycleOption.SendToRecycleBin, FileIO.UICancelOption.DoNothing)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "delete file error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        Return True
    End Function

#End Region

#Region "機能の選定"
    Private Sub ComboBox機能_SelectedIndexChanged(ByVal sender As Object, ByVal ev As EventArgs) Handles ComboBox機能.SelectedIndexChanged
        機能別設定()

    End Sub
    ''' <summary>
    ''' Sets colour, detail button caption, menu text, title and line mode from the function index.
    ''' For example, フォルダリンク gives pale yellow, "フォルダリンク設定(&amp;G)" and a single-line content box.
    ''' </summary>
    Private Sub 機能別設定()

        Dim 機能Index As Integer = ComboBox機能.SelectedIndex
        Dim 詳細名 As String = ""
        Button編集詳細.Visible = (機能Index = 機能.フォルダリンク) Or (機能Index = 機能.ファイルリンク)
        Dim 編集color As Color = Color.Honeydew

        Select Case 機能Index
            Case 機能.テキスト貼付
                編集color = Color.FromArgb(238, 255, 239)
                詳細名 = "機能テスト"
            Case 機能.コマンド実行
                編集color = Color.FromArgb(223, 239, 255)
                詳細名 = "キー名入力"
            Case 機能.選択貼り付け
                編集color = Color.FromArgb(255, 250, 236)
                詳細名 = "リスト入力"
            Case 機能.フォルダリンク
                編集color = Color.FromArgb(255, 255, 221)
                詳細名 = "フォルダリンク設定"
            Case 機能.ファイルリンク
                編集color = Color.FromArgb(234, 234, 234)
                詳細名 = "ファイルリンク設定"
            Case 機能.操作機能
                編集color = Color.FromArgb(255, 204, 204)
                詳細名 = "操作機能設定"
        End Select
        Button編集詳細.Text = 詳細名 + "(&G)"
        Button編集詳細.Visible = (詳細名 <> "")
        Me.編集詳細ToolStripMenuItem.Text = "G " + 詳細名

        Me.BackColor = 編集color
        Me.ComboBox機能.BackColor = 編集color
        ' The title is rebuilt from 基本名 each time, for example base + " コマンド実行 変更".
        Me.Text = 基本名 + " " + Me.ComboBox機能.Text + " " + 処理種別

        Select Case 機能Index
            Case 機能.フォルダリンク, 機能.ファイルリンク, 機能.操作機能
                TextBox内容.Multiline = False
            Case Else
                TextBox内容.Multiline = True
        End Select

    End Sub
#End Region

    Private Sub Button編集詳細_Click(ByVal sender As Object, ByVal ev As EventArgs) Handles Button編集詳細.Click
        編集詳細()
    End Sub

    ''' <summary>
    ''' Any function without a case here, such as 操作機能, does nothing.
    ''' </summary>
    Private Sub 編集詳細()
        Select Case Me.ComboBox機能.SelectedIndex
            Case 機能.テキスト貼付
                貼り付け機能試験()
            Case 機能.コマンド実行
                openKey名補助()
            Case 機能.選択貼り付け
                openListBoxEdit()
            Case 機能.フォルダリンク
                openFileList(True)
            Case 機能.ファイルリンク
                openFileList(False)
        End Select
    End Sub

    ''' <summary>
    ''' Restricts the picker to folders or to files. It starts at 編集dir when the content is empty,
    ''' otherwise at the path the content resolves to.
    ''' </summary>
    Private Sub openFileList(ByVal isDir As Boolean)
        Dim lForm As New FormLinkList
        With lForm
            If isDir Then
                .isDirOnly = True
            Else
                .isFileOnly = True
            End If

            If TextBox内容.Text = "" Then
                .初期path = 編集dir
            Else
                .初期path = Module1.path解釈(TextBox内容.Text)
            End If

            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The content gets the selection prefixed with "\", and the name box gets the main
                ' name FileName分解 finds in its last path part.
                TextBox内容.Text = "\" + .選択結果
                Dim m主 As String = System.IO.Path.GetFileName(.選択結果)
                Dim fn As New FileName分解(m主, isDir)
                TextBox名前.Text = fn.主名
            End If

        End With
    End Sub

    Private Sub openListBoxEdit()

        ' The list editor opens over this form, with the same location and size, and its text
        ' replaces the content only on OK.
        Dim listEdit As New Form_ListBoxEdit
        With listEdit
            .Location = Me.Location
            .Size = Me.Size

            .リストdata = TextBox内容.Text

            .ShowDialog()

            If .DialogResult = Windows.Forms.DialogResult.OK Then
                TextBox内容.Text = .リストdata
            End If
        End With
    End Sub


#Region "ペースト機能試験"
    ''' <summary>
    ''' Inserts the chosen key name plus a space at the caret and puts the caret after it. For
    ''' example, "Enter " inserted at 3 leaves the caret at 9.
    ''' </summary>
    Private Sub openKey名補助()
        Dim keyForm As New FormKeyName
        With keyForm
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim word As String = .ButtonKeyName.Text + " "

                With TextBox内容
                    Dim insertPoint As Integer = .SelectionStart
                    Dim 内容 As String = .Text
                    内容 = 内容.Insert(insertPoint, word)
                    .Text = 内容
                    .SelectionStart = insertPoint + Len(word)
                    .Select()
                End With
            End If

        End With
    End Sub
    ''' <summary>
    ''' Runs the paste with the current, unsaved name and content. 中断指示 is cleared first so an
    ''' earlier stop does not block the run, and it is checked after 具体化 so a stop raised there
    ''' skips 作業画面入力.
    ''' </summary>
    Private Sub 貼り付け機能試験()
        Dim 抽象命令 As String
        中断指示 = False

        実行項目の表示名 = Module抽象文字列.具体化(TextBox名前.Text)

        抽象命令 = Module抽象文字列.具体化(TextBox内容.Text)

        If Not 中断指示 Then

            作業画面入力("", 抽象命令, False)

        End If

        マウスカーソル位置指定(Button編集詳細)
    End Sub


    ''' <summary>
    ''' Space and Delete clear the key. Every key is marked handled here; letters and digits are set
    ''' by the KeyPress handler.
    ''' </summary>
    Private Sub ComboBox_Key文字_KeyDown(ByVal sender As Object, ByVal ev As KeyEventArgs) Handles ComboBox_Key文字.KeyDown
        Select Case ev.KeyCode
            Case Keys.Space, Keys.Delete
                ComboBox_Key文字.Text = ""

        End Select
        ev.Handled = True
    End Sub

    ''' <summary>
    ''' A letter or digit, uppercased, replaces the key. A key outside 使用可能項目Keys is still placed
    ''' but warns and keeps focus; an accepted key or Enter moves on to the name.
    ''' </summary>
    Private Sub ComboBoxKey文字_KeyPress(ByVal sender As Object, ByVal ev As KeyPressEventArgs) Handles ComboBox_Key文字.KeyPress
        Dim ch As Char = Char.ToUpper(ev.KeyChar)
        Select Case ch
            Case vbCr
                TextBox名前.Select()
            Case "A" To "Z", "0" To "9"
                ComboBox_Key文字.Text = ch

                If InStr(使用可能項目Keys, ch) = 0 Then
                    警戒音()
                Else
                    TextBox名前.Select()
                End If

            Case Else
                Beep()
        End Select
        ev.Handled = True
    End Sub

#End Region

    Private Sub ComboBox_Key文字_SelectedIndexChanged(ByVal sender As Object, ByVal ev As EventArgs) Handles ComboBox_Key文字.SelectedIndexChanged
        TextBox名前.Select()

    End Sub

    Private Sub Form編集入力_HelpButtonClicked(ByVal sender As Object, ByVal ev As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        Beep()
    End Sub


    Private Sub TextBox内容_Enter(ByVal sender As Object, ByVal ev As EventArgs) Handles TextBox内容.Enter

    End Sub

    Private Sub TextBox順名_Leave(ByVal sender As Object, ByVal ev As EventArgs) Handles TextBox順名.Leave
        ' The order name is normalised whenever focus leaves its box.
        TextBox順名.Text = 順名整形(TextBox順名.Text)
    End Sub

    Private Sub Buttonキャンセル_Click(ByVal sender As Object, ByVal ev As EventArgs) Handles Buttonキャンセル.Click
        Me.Close()
    End Sub


    Private Function 編集DirPath(ByVal fileName As String) As String
        Return System.IO.Path.Combine(編集dir, fileName)
    End Function


    Private Sub TextBox名前_KeyPress(ByVal sender As Object, ByVal ev As KeyPressEventArgs) Handles TextBox名前.KeyPress
        If ev.KeyChar = vbCr Then
            TextBox内容.Select()
        End If

    End Sub

    ''' <summary>
    ''' Both link functions share one help page; with no selection, "menu_edit" is used.
    ''' </summary>
    Private Sub H_Click(ByVal sender As Object, ByVal ev As EventArgs) Handles H.Click
        Dim helpKey As String = "menu_edit"
        Select Case Me.ComboBox機能.SelectedIndex
            Case 機能.テキスト貼付
                helpKey = "edit_paste"
            Case 機能.コマンド実行
                helpKey = "edit_cmd"
            Case 機能.選択貼り付け
                helpKey = "edit_list"
            Case 機能.フォルダリンク
                helpKey = "edit_link"
            Case 機能.ファイルリンク
                helpKey = "edit_link"
            Case 機能.操作機能
                helpKey = "edit_operation"
        End Select
        HelpHtml(helpKey)

    End Sub
    Private Sub TextBox内容_MouseClick(ByVal sender As Object, ByVal ev As MouseEventArgs) Handles TextBox内容.MouseClick
        TagUnDisp()
    End Sub

    Private Sub TextBox名前_MouseClick(ByVal sender As Object, ByVal ev As MouseEventArgs) Handles TextBox名前.MouseClick
        TagUnDisp()
    End Sub

    Private Sub TextBox順名_MouseClick(ByVal sender As Object, ByVal ev As MouseEventArgs) Handles TextBox順名.MouseClick
        TagUnDisp()
    End Sub

    Private Sub ComboBox_Key文字_MouseClick(ByVal sender As Object, ByVal ev As MouseEventArgs) Handles ComboBox_Key文字.MouseClick
        TagUnDisp()
    End Sub

#Region "Text control"
    Private Sub Fフォント設定ToolStripMenuItem_Click(ByVal sender As Object, ByVal ev As EventArgs) Handles Fフォント設定ToolStripMenuItem.Click
        With FontDialog1
            .Font = TextBox内容.Font
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                TextBox内容.Font = .Font
            End If
        End With
    End Sub


    ''' <summary>
    ''' Copy and cut are enabled only with a selection; paste and select all are always available.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal ev As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        With Me.TextBox内容
            Dim 範囲指定されてます As Boolean = .SelectionLength > 0
            Me.CコピーToolStripMenuItem.Enabled = 範囲指定されてます
            Me.X切取りToolStripMenuItem.Enabled = 範囲指定されてます
        End With

    End Sub

    Private Sub CコピーToolStripMenuItem_Click(ByVal sender As Object, ByVal ev As EventArgs) Handles CコピーToolStripMenuItem.Click
        Me.TextBox内容.Copy()
    End Sub

    Private Sub X切取りToolStripMenuItem_Click(ByVal sender As Object, ByVal ev As EventArgs) Handles X切取りToolStripMenuItem.Click
        Me.TextBox内容.Cut()
    End Sub

    Private Sub V貼り付けToolStripMenuItem_Click(ByVal sender As Object, ByVal ev As EventArgs) Handles V貼り付けToolStripMenuItem.Click
        Me.TextBox内容.Paste()
    End Sub

    Private Sub 全選択_ToolStripMenuItem1_Click(ByVal sender As Object, ByVal ev As EventArgs) Handles 全選択_ToolStripMenuItem1.Click
        Me.TextBox内容.SelectAll()
    End Sub
#End Region

#Region "menu called"

    Private Sub TextBox名前_TextChanged(ByVal sender As Object, ByVal ev As EventArgs) Handles TextBox名前.TextChanged
        ' Only typing while the box has focus counts, so text set in code, as in 初期設定 or
        ' openFileList, does not set the flag.
        If Me.TextBox名前.Focused Then
            名前変更されました = True
        End If
    End Sub

    Private Sub S編集詳細ToolStripMenuItem_Click(ByVal sender As Object, ByVal ev As EventArgs) Handles 編集詳細ToolStripMenuItem.Click
        編集詳細()
    End Sub

    Private Sub キー名ToolStripMenuItem_Click(ByVal sender As Object, ByVal ev As EventArgs) Handles キー名ToolStripMenuItem.Click
        openKey名補助()
    End Sub

    Private Sub Button_Menu_Click(ByVal sender As Object, ByVal ev As EventArgs)
        CallMenu()

    End Sub
    Private Sub EMenuToolStripMenuItem_Click(ByVal sender As Object, ByVal ev As EventArgs) Handles EMenuToolStripMenuItem.Click
        CallMenu()

    End Sub


    Private Sub CallMenu()
        Dim wDir As String = System.IO.Path.Combine(基本Dir, "_")
        ' Activates the menu for 基本Dir.
        ModuleMenu管理.M管理.Menuアクティブ化(基本Dir)

    End Sub

    ''' <summary>
    ''' The caret position is taken before the dialog opens. The chosen path is made absolute,
    ''' shortened relative to 編集dir and inserted there, with the caret moved after it.
    ''' </summary>
    Private Sub FファイルパスToolStripMenuItem_Click(ByVal sender As Object, ByVal ev As EventArgs) Handles FファイルパスToolStripMenuItem.Click
        Dim linkForm As New FormLinkList
        Dim index As Integer = TextBox内容.SelectionStart
        With linkForm
            .初期path = Me.編集dir

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then

                Dim fullpath As String = Module1.Path基本絶対化(.選択結果)
                Dim s2 As String = Module1.path簡略化(fullpath, 編集dir)

                With Me.TextBox内容
                    .Text = .Text.Insert(index, s2)
                    .SelectionStart = index + Len(s2)
                End With
            End If
        End With
    End Sub

#End Region


End Class

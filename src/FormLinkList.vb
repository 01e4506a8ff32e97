' Lets the user pick a folder, or a file inside one, below 基本Dir and leaves the relative path in
' 選択結果 and TextBox_結果. On load, every subfolder is listed recursively in ListBoxDirs, while
' Kfolders keeps the matching relative paths at the same indexes. Choosing a folder fills
' ListBoxFiles from the sorted Files array, whose indexes match that list. Choosing a file builds
' the result from the folder and the file's full name.
Imports System.Runtime.InteropServices
Imports System.Text

Public Class FormLinkList


    'Dirのみ選択可能にするか
    Public isDirOnly As Boolean = False
    'fileのみ選択可能にするか
    Public isFileOnly As Boolean = False


    ' -- ｲﾝﾌﾟｯﾄ
    Public 初期path As String


    ' -- ｱｳﾄﾌﾟｯﾄ
    Public 選択結果 As String = ""

    Dim Kfolders As New ArrayList

    Private SelectFolder As String
    Dim Files As String() '全ファイルパス


#Region "Load"

    Private Sub FormLinkList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '保存されているフォームサイズを代入
        Me.Size = My.Settings.formLSize

        ' A folder-only picker disables the file list, and a file-only picker hides OK until a
        ' file is chosen.
        If isDirOnly Then ListBoxFiles.Enabled = False
        If isFileOnly Then ButtonOK.Visible = False

        ListUpDirs(ListBoxDirs)

        Try
            ' Failures are swallowed so a blank or unlisted 初期path just leaves nothing selected.
            ' Setting SelectedItem raises the folder handler, which lists files before the file
            ' selection below.
            Dim pDir As String = Path基本相対化(IO.Path.GetDirectoryName(初期path))
            ListBoxDirs.SelectedItem = 表示用文字列に変換(pDir)
            ListBoxDirs.TopIndex = ListBoxDirs.SelectedIndex
        Catch ex As Exception
        End Try
        If isFileOnly Then
            Dim sFilename As String = IO.Path.GetFileName(初期path)
            ListBoxFiles.SelectedItem = New FileName分解(sFilename, False).主名 ' LIstUpFiles lists bare main names
        End If
    End Sub

    Private Sub FormLinkList_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'フォームのサイズが変更された時のみ、設定を保存する
        If Me.Size <> My.Settings.formLSize Then My.Settings.formLSize = Me.Size
    End Sub

    Sub ListUpDirs(ByVal lb As ListBox)
        Dim dirs() As String
        dirs = IO.Directory.GetDirectories(基本Dir, "*.*", IO.SearchOption.AllDirectories)
        Array.Sort(dirs)

        ' Mid is 1-based. For 基本Dir "C:\a" (4 chars), this starts at 6, so "C:\a\b\c" becomes
        ' "b\c".
        Dim kpathStart As Integer = Len(基本Dir) + 2 '基本Dir+"\"+次の文字までのオフセット
        '表示用 Listのをクリア
        Kfolders.Clear()
        '基本Dirを代入
        Kfolders.Add("")

        lb.Items.Clear()
        lb.Items.Add(" | ")
        For Each item As String In dirs
            'basedir以降 基本Dirからの相対パスを代入
            Dim kpath As String
            kpath = Mid(item, kpathStart)
            Kfolders.Add(kpath)
            lb.Items.Add(表示用文字列に変換(kpath))
        Next

    End Sub

    Private Function 表示用文字列に変換(ByVal kpath As String) As String
        'パスが対象の場合、短く表示
        '\で分割して返す

        Dim warispath() As String = Split(kpath, "\")
        Dim sb As New StringBuilder
        ' Each segment contributes its 主名 followed by " | ", so "b\c" gives two segments, each
        ' ending in " | ".
        For i As Integer = 0 To warispath.Length - 1
            Dim item As String = warispath(i)
            With New FileName分解(item, False)
                sb.Append(.主名)
                sb.Append(" | ")
            End With
        Next

        Return sb.ToString
    End Function

#End Region

#Region "ListBoxDirs"

    Private Sub ListBoxDirs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBoxDirs.SelectedIndexChanged

        Dim k As Integer = ListBoxDirs.SelectedIndex
        If k >= 0 Then

            ' Valid because Kfolders and the list items were filled in the same order.
            SelectFolder = CStr(Kfolders(k))
            TextBox_結果.Text = SelectFolder
            選択結果 = TextBox_結果.Text

            LIstUpFiles()
        End If

        If isFileOnly Then
            ButtonOK.Visible = False
        End If


    End Sub

    Private Sub LIstUpFiles()
        'SelectListBoxにファイルをリストアップする
        Dim filedir As String = IO.Path.Combine(基本Dir, SelectFolder)
        Files = IO.Directory.GetFiles(filedir) 'full-path

        ' Sorting before filling the list keeps list index k pointing at Files(k).
        Array.Sort(Files) '順番を直す
        ListBoxFiles.Items.Clear()

        For Each item As String In Files
            With New FileName分解(item, False)
                ListBoxFiles.Items.Add(.主名)
            End With
        Next

    End Sub

#End Region

#Region "ListBoxFiles"

    Private Sub ListBoxFiles_SelectedIndexChanged( _
    ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBoxFiles.SelectedIndexChanged

        If ListBoxFiles.SelectedIndex >= 0 Then
            Dim k As Integer = ListBoxFiles.SelectedIndex
            If k >= 0 Then
                With TextBox_結果
                    ' Keeps the extension. In the base folder, SelectFolder is "", so the result
                    ' starts with "\".
                    .Text = SelectFolder & "\" & IO.Path.GetFileName(Files(k))
                    .Select(.Text.Length, 0)
                    ButtonOK.Select() '確定
                    選択結果 = .Text
                End With

            End If
        End If
        ButtonOK.Visible = True


    End Sub

#End Region

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
    End Sub
End Class

''' <summary>
''' ufFolderList の各フォルダ(1行に1フォルダ)にあるインターネットショートカット(.url)を一覧し、
''' 選んだものの URL= 行を TextBoxURL表記 に入れる。OK で呼び出し元がその文字列を受け取る。
''' </summary>
Public Class Form_URL入力
    ''' <summary>
    ''' This list runs parallel to ListBoxURL.Items, with index i in both naming the same .url file,
    ''' so SelectedIndex indexes it directly.
    ''' </summary>
    Private urlPaths As New List(Of String)

    Private Sub Form_URL入力_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        一覧作成()
    End Sub

    Private Sub 一覧作成()
        ListBoxURL.Items.Clear()
        urlPaths.Clear()
        ' The setting holds one folder per line; Trim also drops the vbCr left by CRLF line ends.
        For Each dir As String In Split(My.Settings.ufFolderList, vbLf)
            dir = dir.Trim
            ' 空行や今は無いフォルダは飛ばす。
            If Not IO.Directory.Exists(dir) Then Continue For
            For Each path As String In IO.Directory.GetFiles(dir, "*.url")
                urlPaths.Add(path)
                ListBoxURL.Items.Add(IO.Path.GetFileNameWithoutExtension(path))
            Next
        Next
    End Sub

    Private Sub ListBoxURL_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ListBoxURL.SelectedIndexChanged
        If ListBoxURL.SelectedIndex < 0 Then Return
        ' Only the first "URL=" line counts, and Mid from 5 drops those four characters. A file
        ' with no such line leaves the previous text in place.
        For Each line As String In IO.File.ReadAllLines(urlPaths(ListBoxURL.SelectedIndex))
            If line.StartsWith("URL=", StringComparison.OrdinalIgnoreCase) Then
                TextBoxURL表記.Text = Mid(line, 5)
                Exit For
            End If
        Next
    End Sub

    Private Sub Buttonフォルダ_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Buttonフォルダ.Click
        ' The list is rebuilt after this dialog closes, because the dialog may have changed
        ' ufFolderList.
        Using fm As New Form_URLfoldrList
            fm.ShowDialog()
        End Using
        一覧作成()
    End Sub
End Class

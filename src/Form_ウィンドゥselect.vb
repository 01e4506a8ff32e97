''' <summary>
''' Lets the user tie a registered name to the selected entry of FileList, keeping the pairs in
''' "_title-switch.txt" under 表示dir through 辞書. Load reads that file, fills the name combo and
''' selects the name already mapped to the chosen entry. Registering, removing, or returning from
''' the list dialog writes or rereads 辞書 and then rebuilds the name combo so the two stay in step.
''' The index of ComboBox項目名 is used directly as an index into FileList, so both must be filled in
''' the same order.
''' </summary>
Public Class Form_ウィンドゥselect

    Public ProcessName As String
    Public 対象タイトル As String
    Public 表示dir As String

    Public 選択file As String = ""
    Private 登録値 As String = ""
    Public 項目名 As String
    Private 辞書path As String
    Private 辞書 As C_辞書

    Public FileList As List(Of String) = New List(Of String)

    Private Sub Form_CaptionSwitch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        TextBox_title.Text = 対象タイトル

        辞書path = System.IO.Path.Combine(表示dir, "_title-switch.txt")
        ' The list button shows only if the file already exists at load; 登録 reveals it after the
        ' first registration.
        Button_登録リスト.Visible = System.IO.File.Exists(辞書path)
        辞書 = New C_辞書(辞書path)
        辞書.read()
        ComboBox項目名.Text = 項目名

        登録名初期化()

        Button閉じる.Select()

    End Sub

    Private Sub 登録名初期化()

        辞書.Listup(ComboBox登録名)

        Dim title As String
        title = TextBox_title.Text
        ' The current title is offered as a candidate name when it is not yet a registered key.
        If Not 辞書.exist(title) Then
            ComboBox登録名.Items.Add(title)
        End If
        項目から登録名設定()
    End Sub
    Private Sub 項目から登録名設定()
        Dim 項目値 As String
        項目値 = get項目値()

        If 項目値 = "" Then
            ComboBox登録名.Text = ""
        Else
            ' Reverse lookup: the name whose stored value is the selected entry.
            ComboBox登録名.Text = 辞書.getKey(項目値)
        End If

        Button解除.Visible = ComboBox登録名.Text <> ""

    End Sub

    Private Sub ComboBox項目名_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox項目名.SelectedIndexChanged
        ' CanFocus is False until the form is shown, so selections made while loading skip the
        ' check; Mono reports True in Load, so Load selects the item only once 辞書 is read.
        If ComboBox項目名.CanFocus Then
            登録済調査()
        End If
    End Sub

    Private Function get項目値() As String
        Dim idx As Integer

        idx = ComboBox項目名.SelectedIndex
        ' With no selection, the index is -1 and the method returns "", which callers treat as no
        ' entry.
        If idx >= 0 Then
            Return FileList.Item(idx)
        Else
            Return ""
        End If
    End Function

    Private Sub Button登録_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button登録.Click
        登録()
    End Sub

    Private Sub 登録()
        Dim 項目値 As String

        項目値 = get項目値()

        ' With no entry selected, the typed name is deleted instead of being registered.
        If 項目値 = "" Then
            辞書.削除(ComboBox登録名.Text)
        Else
            辞書.登録(ComboBox登録名.Text, 項目値)
            Button_登録リスト.Visible = True
            Button解除.Visible = True
        End If

        辞書.write()
        登録名初期化()

    End Sub

    Private Sub Button_登録リスト_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_登録リスト.Click
        With New Form_TitleList
            .辞書path = 辞書path
            .ShowDialog()
            .Dispose()
        End With ' Form_TitleList
        辞書.read()
        登録名初期化()

    End Sub

    Private Sub Button解除_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button解除.Click
        辞書.削除(ComboBox登録名.Text)
        辞書.write()
        登録名初期化()

    End Sub

    Private Sub ComboBox登録名_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox登録名.SelectedIndexChanged
        ' Only a user pick has focus, so the rebuilds in 登録名初期化 do not move the entry selection.
        If ComboBox登録名.Focused Then
            Dim 項目値 As String

            項目値 = 辞書.値(ComboBox登録名.Text)
            If 項目値 <> "" Then
                Dim idx As Integer
                idx = FileList.IndexOf(項目値)
                ' A stored value missing from FileList leaves the selection unchanged.
                If idx >= 0 Then
                    ComboBox項目名.SelectedIndex = idx
                End If
            End If
        End If
        登録済調査()
    End Sub

    Private Sub Button登録vis()
        Button登録.Visible = ComboBox登録名.Text <> ""
    End Sub

    Private Sub ComboBox登録名_TextUpdate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox登録名.TextUpdate
        If ComboBox登録名.CanFocus Then
            Button登録vis()
            登録済調査()
        End If
    End Sub

    Private Sub 登録済調査()
        Dim b As Boolean
        b = 辞書.exist(ComboBox登録名.Text)

        Button解除.Visible = b
    End Sub

    Private Sub Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Help.Click
        HelpHtml("window_select")
    End Sub
End Class

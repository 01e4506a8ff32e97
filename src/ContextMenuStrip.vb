Namespace ContextMenuStrip
    ''' <summary>
    ''' ClassConMenu calls this with the path of the chosen entry; the click handler in
    ''' ContextMenuStrip_Show ignores the Boolean it returns.
    ''' </summary>
    Public Delegate Function CmClickDo(ByVal path As String) As Boolean
    Public Module ModuleContextMenu
        ''' <summary>
        ''' There is one menu per modifier key or mouse button, plus MF_key for the key definitions.
        ''' All of them stay Nothing until ContextIni runs.
        ''' </summary>
        Public CCM_C, CCM_S, CCM_A, CCM_R, CCM_M, CCM_X1, CCM_X2, MF_key As ClassConMenu
        ''' <summary>
        ''' ContextIni copies these images from Form1.ImageListElse, and ContextMenuStrip_Show looks
        ''' them up through 種別ImageNo. ContextIni must therefore run before any menu is shown.
        ''' </summary>
        Friend 画像(ImageNo_Max) As Image
        ''' <summary>
        ''' 修飾キー・マウスボタン別のメニューとキー定義を 基本Dir から作る。
        ''' </summary>
        Public Sub ContextIni()
            ' The image list needs at least ImageNo_Max + 1 images, or this loop fails partway.
            For i As Integer = 0 To ImageNo_Max
                画像(i) = Form1.ImageListElse.Images(i)
            Next
            CCM_C = New ClassConMenu("_Ctrl")
            CCM_S = New ClassConMenu("_Shift")
            CCM_A = New ClassConMenu("_Alt")
            CCM_R = New ClassConMenu("_Right")
            CCM_M = New ClassConMenu("_Middle")
            CCM_X1 = New ClassConMenu("_X1")
            CCM_X2 = New ClassConMenu("_X2")
            MF_key = New ClassConMenu(KeyDefFolderName)
        End Sub
    End Module

    Public Class ClassConMenu
        Public ClickDo As CmClickDo
        Public SelectedPath As String
        ''' <summary>
        ''' This is empty after the parameterless constructor, which reads no folder; SchByName then
        ''' never rereads.
        ''' </summary>
        Private ReadOnly フォルダ名 As String = ""
        ''' <summary>
        ''' 項目, 項目path and 表示名 are parallel lists, so index i in each describes the same entry.
        ''' ReadFiles clears and refills all three together.
        ''' </summary>
        Private ReadOnly 項目 As New List(Of FileName分解)
        Private ReadOnly 項目path As New List(Of String)
        Private ReadOnly 表示名 As New List(Of String)

        Public Sub New()
        End Sub

        Friend Sub New(ByVal フォルダ名 As String)
            Me.フォルダ名 = フォルダ名
            再初期化(基本Dir)
        End Sub

        ''' <summary>
        ''' dir に自前の フォルダ名 フォルダがあればそれを、なければ 基本Dir のものを読む。
        ''' </summary>
        Public Sub 再初期化(ByVal dir As String)
            ' An override folder under dir wins. For example, with dir "X" and フォルダ名 "_Ctrl",
            ' "X\_Ctrl" is read if it exists, otherwise 基本Dir\_Ctrl.
            Dim d As String = IO.Path.Combine(dir, フォルダ名)
            If Not IO.Directory.Exists(d) Then d = IO.Path.Combine(基本Dir, フォルダ名)
            ReadFiles(d)
        End Sub

        ''' <summary>
        ''' dir のフォルダとファイルをファイル名順に読む。"_" で始まる名前は除く。無いdirは項目なし。
        ''' </summary>
        Public Sub ReadFiles(ByVal dir As String)
            項目.Clear() : 項目path.Clear() : 表示名.Clear()
            If Not IO.Directory.Exists(dir) Then Exit Sub
            Dim paths As New List(Of String)
            For Each p As String In IO.Directory.GetFileSystemEntries(dir)
                ' Files and folders whose names start with 非表示ファイル名記号 are left out of the menu.
                If Left(IO.Path.GetFileName(p), 1) <> 非表示ファイル名記号 Then paths.Add(p)
            Next
            ' Entries are sorted case-insensitively by file name alone, so their order does not
            ' depend on what the directory listing returns.
            paths.Sort(Function(a, b) String.Compare(IO.Path.GetFileName(a), IO.Path.GetFileName(b), True))
            For Each p As String In paths
                ' The second argument tells FileName分解 whether the entry is a folder.
                Dim fn As New FileName分解(p, IO.Directory.Exists(p))
                項目.Add(fn)
                項目path.Add(p)
                表示名.Add(具体化(fn.主名))
            Next
        End Sub

        ''' <summary>
        ''' key (KeyCode名) の key名 を持つ項目のpath。D0-D9, NumPad0-NumPad9 は数字。無ければ ""。
        ''' </summary>
        Public Function SchByKey(ByVal key As String) As String
            ' "#" matches exactly one digit, so "D5" becomes "5" and "NumPad7" becomes "7", while
            ' "F1" stays unchanged.
            If key Like "D#" OrElse key Like "NumPad#" Then key = Right(key, 1)
            For i As Integer = 0 To 項目.Count - 1
                ' When two entries share a key name, the first in sorted order wins.
                If 項目(i).key名 = key Then Return 項目path(i)
            Next
            Return ""
        End Function

        ''' <summary>
        ''' 表示名が name (大小文字無視) の項目のpath。無ければ ""。
        ''' </summary>
        Public Function SchByName(ByVal name As String) As String
            ' キー定義は毎回読み直す。追加した定義が再起動なしで効く。
            If フォルダ名 <> "" Then 再初期化(基本Dir)
            For i As Integer = 0 To 項目.Count - 1
                ' The match is against the expanded display name, not the raw file name.
                If String.Compare(表示名(i), name, True) = 0 Then Return 項目path(i)
            Next
            Return ""
        End Function

        ''' <summary>
        ''' With exactly one entry, its path goes into SelectedPath so the caller can act without a
        ''' menu; otherwise SelectedPath keeps its old value.
        ''' </summary>
        Public Function Is1項目() As Boolean
            If 項目.Count <> 1 Then Return False
            SelectedPath = 項目path(0)
            Return True
        End Function

        ''' <summary>
        ''' 項目のメニューを ctrl のクライアント座標 (x, y) に出す。選ばれた項目のpathで ClickDo を呼ぶ。
        ''' </summary>
        Public Sub ContextMenuStrip_Show(ByVal ctrl As Control, ByVal x As Integer, ByVal y As Integer)
            ' An empty folder shows no menu, and ClickDo is never called.
            If 項目.Count = 0 Then Exit Sub
            Dim cms As New System.Windows.Forms.ContextMenuStrip
            For i As Integer = 0 To 項目.Count - 1
                ' Declared inside the loop, so each Click lambda keeps its own entry's path.
                Dim path As String = 項目path(i)
                Dim t As String = 表示名(i)
                ' The "&" makes the key the mnemonic. For example, key名 "A" with 表示名 "Copy" gives
                ' "&A Copy", and pressing A picks it.
                If 項目(i).key名 <> "" Then t = "&" & 項目(i).key名 & " " & t
                Dim mi As New ToolStripMenuItem(t, 画像(種別ImageNo(項目(i).種別)))
                AddHandler mi.Click, Sub() ClickDo(path)
                cms.Items.Add(mi)
            Next
            cms.Show(ctrl, New Point(x, y))
        End Sub

        ''' <summary>
        ''' Maps an entry type to its icon, with folders and folder links sharing one icon and
        ''' shortcuts and file links another. Any unlisted type gets エラー.
        ''' </summary>
        Private Shared Function 種別ImageNo(ByVal 種別 As Integer) As ImageNo
            Select Case 種別
                Case 種別_dir, 種別_linkFolder : Return ImageNo.folder
                Case 種別_paste : Return ImageNo.貼
                Case 種別_cmd : Return ImageNo.Cmd
                Case 種別_select : Return ImageNo.selec
                Case 種別_url : Return ImageNo.url
                Case 種別_lnk, 種別_linkFile : Return ImageNo.lnk
                Case 種別_operation : Return ImageNo.operation
                Case 種別_form : Return ImageNo.form
            End Select
            Return ImageNo.エラー
        End Function
    End Class
End Namespace

' Runs a menu entry file according to its kind: some kinds are handed to the process starter, and
' the rest are read as text and then pasted through the clipboard, chosen from a list dialog,
' passed to the menu's operation handler, or interpreted as a small command script. Command処理
' splits a script into plain lines and brace-delimited blocks, cmd行処理 dispatches each line by its
' first character, and 命令処理 dispatches by command name, recursing into Command処理 for block bodies.
' Module-level state ties these together: 中断指示 ends script loops once set, IF結果 carries the last
' condition to a following else, and 関文辞書 holds named @ blocks. CallFile関文 and CFile関文 run another
' file the same way and hand back a value.
Imports System.IO
Module Module実行
    ''' <summary>
    ''' Menu that started the current run; ConDirMenu positions its context menu relative to it and
    ''' the $ prefix sends operations to it.
    ''' </summary>
    Public FM_実行menu As FormMenu
    ''' <summary>
    ''' Path of the file being run, shown to the list dialog so it can refer back to the source
    ''' file.
    ''' </summary>
    Private 実行path As String = ""
    Public 実行名 As String = ""  '実行path主名  FormTitleに使用
    ''' <summary>
    ''' Bodies of blocks whose header starts with @, keyed by the trimmed name after @; a later
    ''' definition with the same name replaces the earlier one.
    ''' </summary>
    Public 関文辞書 As New Dictionary(Of String, String)
    ''' <summary>
    ''' Set by the return command and read by CFile関文 after a cmd file finishes; it is not cleared
    ''' between runs.
    ''' </summary>
    Public Return値 As String = ""

    ''' <summary>
    ''' Shared state (実行path, 編集用path, 実行名, 一括入力名) is set before dispatch so every later step and
    ''' dialog sees the current file.
    ''' </summary>
    Public Sub File実行(ByVal path As String, ByVal menu As FormMenu)
        実行path = path
        編集用path = path
        FM_実行menu = menu
        Form1.ForeGround済み = False
        WeiteLeftClickOff()
        ' The kind (種別) taken from the path decides the branch below.
        Dim f As New FileName分解(path, False)
        実行名 = f.主名
        一括入力名 = 実行名
        Dim txt As String = ""
        Select Case f.種別
            Case 種別_else, 種別_url, 種別_lnk
                ' These kinds are opened as processes and their contents are not read.
                ProcessStart(path)
            Case 種別_dir, 種別_cmd
                txt = TextRead(path)
                ' An empty or unreadable file falls back to its main name, so a file named after
                ' the text it pastes still works.
                If txt = "" Then txt = f.主名
                Text処理(txt, f.種別)
            Case 種別_paste
                txt = TextRead(path)
                If txt = "" Then txt = f.主名
                Text処理(txt, f.種別)
            Case 種別_select
                txt = TextRead(path)
                If txt = "" Then txt = f.主名
                Text処理(txt, f.種別)
            Case 種別_operation  'code
                txt = TextRead(path)
                If txt = "" Then txt = f.主名
                Text処理(txt, f.種別)
            Case Else
                txt = TextRead(path)
                If txt = "" Then txt = f.主名
                Text処理(txt, f.種別)
        End Select
    End Sub
    '
    Private Sub Text処理(ByVal txt As String, ByVal 種別 As Integer)
        ' Kinds with no case here, such as dir, and the empty form case do nothing after the text
        ' is read.
        Select Case 種別
            Case 種別_paste
                Dim str As String = GetPaste文字列(txt, 種別)
                ' A stop raised while building the string, for example by an error inside 具体化,
                ' prevents the paste.
                If 中断指示 Then Exit Sub
                ClipPaste(str)
            Case 種別_select  'selext
                Dim str As String = GetPaste文字列(txt, 種別)
                If 中断指示 Then Exit Sub
                ClipPaste(str)
            Case 種別_cmd
                Command処理(txt)
            Case 種別_form
            Case 種別_operation
                'コードの直接操作？
                FM_実行menu.操作機能(txt)
        End Select
    End Sub
    '
    Public Function GetPaste文字列(ByVal [text] As String, ByVal 種別 As Integer) As String
        'GetPaste文字列     実行された時に表示する文字列
        Select Case 種別
            Case 種別_paste
                ' Only paste and select kinds produce text; every other kind yields an empty
                ' string, which ClipPaste then ignores.
                Return 具体化([text])
            Case 種別_cmd
                Return ""
            Case 種別_lnk
                Return ""
            Case 種別_select  'select
                Return [GetSelect文字列]([text])
        End Select
        Return ""
    End Function
    Private Function GetSelect文字列(ByVal [text] As String) As String
        Dim frm As New Form_ListBox
        With frm
            ' The dialog opens just inside the active menu's left edge, 8 pixels across from its
            ' client origin.
            .Location = ACTIVE_menu.PointToScreen(New Point(8, 0))
            .Text = 実行名
            .リスト = [text]
            .FilePath = 実行path
            .ShowDialog()
        End With
        中断指示 = False
        Return frm.選択値
    End Function
    Public Sub Command処理(ByVal [txt] As String)
        '==============================
        ' 複数行のcmd指令
        ' 文字 => string直接出力
        ' % => 変数操作
        ' > => クリップボード
        '==============================
        Dim 一時IF結果 As Boolean = IF結果
        ' Blocks are recognised by the last non-blank character of a line: a trailing { opens one
        ' and a trailing } closes one, and braces elsewhere on a line are ordinary text.
        Dim ar As String() = Split([txt], vbCrLf)  ';{}の処理を追加
        Dim cmdlineList As New List(Of String)   ';文字列又は命令行 cmd行-文字列はauto処理
        Dim sub_linesList As New List(Of String) ';sub-line 
        Dim subLevel As Integer = 0
        Dim subLine As String = ""
        Dim cmdLine As String = ""
        For Each ss As String In ar
            ' Despite its name this holds the line's last non-blank character.
            Dim left As String = Right(ss.TrimEnd, 1)
            If subLevel = 0 Then
                If left = "{" Then
                    subLevel += 1
                    ' The header text before the brace becomes the command that will receive the
                    ' block, e.g. "ifequ:a,a {" gives "ifequ:a,a ".
                    cmdLine = Mid(ss, 1, Len(ss.TrimEnd) - 1)
                    subLine = ""
                Else
                    ' Plain lines get an empty body so the two lists stay index-aligned.
                    cmdlineList.Add(ss)
                    sub_linesList.Add("")
                End If
            Else
                Select Case left
                    Case "{"
                        ' Nested opening lines only raise the depth; they are kept in the body
                        ' through the append below, so the inner Command処理 parses them again.
                        subLevel += 1
                    Case "}"
                        subLevel -= 1
                        If subLevel = 0 Then
                            ' Text before the final } is kept, so "beep }" contributes "beep" to
                            ' the body; for "ifequ:a,a {" / "beep" / "}" the body is "beep"
                            ' followed by CrLf.
                            subLine &= Mid(ss, 1, Len(ss.TrimEnd) - 1)
                            ' An @ header defines a named block instead of running it; it runs
                            ' only when called by @name.
                            If Mid(cmdLine, 1, 1) = "@" Then
                                Dim cmd As String = Mid(cmdLine, 2).Trim
                                関文辞書(cmd) = subLine
                            Else
                                cmdlineList.Add(cmdLine)
                                sub_linesList.Add(subLine)
                            End If
                        End If
                End Select
                ' After a block closes, this appends to the already stored body, which has no
                ' effect because the next block starts a fresh subLine.
                subLine &= ss & vbCrLf
            End If
        Next
        For ix As Integer = 0 To cmdlineList.Count - 1
            '
            Dim lineCmd As String = cmdlineList(ix).TrimStart
            Dim sublines As String = sub_linesList(ix)
            If lineCmd <> "" Then
                '
                cmd行処理(lineCmd, sublines)
            End If
            ' Any step that sets 中断指示 (stop, an error message, a cancelled dialog) ends the script
            ' here.
            If 中断指示 Then Exit For
        Next
        IF結果 = 一時IF結果
    End Sub
    Private Sub cmd行処理(ByVal lineCmd As String, ByVal sublines As String)
        ' The argument is everything after the first character, e.g. ">abc" gives "abc"; lines
        ' reaching here are already trimmed at the start.
        Dim line As String = Mid(lineCmd, 2)
        '
        Select Case Left(lineCmd.TrimStart, 1)
            Case "%"
                代入処理(line, sublines) : Exit Sub
            Case "@"
                関文処理(line) : Exit Sub
            Case ">"
                ' The > prefix pastes the resolved text through the clipboard and the : prefix
                ' types it with simulated keys.
                ClipPaste(具体化(line)) : Exit Sub
            Case ":"
                SendKeys処理(具体化(line)) : Exit Sub
            Case "$"
                FM_実行menu.操作機能(line)
            Case "?"
                ' The ? prefix opens the bulk-input dialog on the block body, titled by the rest
                ' of the line or by the running file's name.
                Dim title As String = line : If title = "" Then title = 実行名
                一括入力(sublines, 実行path, title)
            ' Lines starting with an apostrophe are comments and are skipped.
            Case "'"
                Exit Sub
                '命令処理
            Case Else
                命令処理(lineCmd, sublines)
        End Select
    End Sub
    Private Sub 代入処理(ByVal line As String, ByVal sublines As String)
        ' %変数名 = 文字列
        代入解析(line & sublines)
    End Sub
    Private Function 呼び出し元をForeGround() As Boolean
        Return Form1.呼び出し元をForeGround()
    End Function
    Private Sub 命令処理(ByVal lineCmd As String, ByVal sublines As String)
        '    foreground - 前面にする

        Dim cmdArg As New Split2(lineCmd, ":")
        ' The text before the first colon, lowercased, is the command name, and the rest is a
        ' comma-separated argument list.
        Dim cmd As String = Trim(cmdArg.前半).ToLower
        ' A line with no colon may be a key name instead of a command; see the fallback at the
        ' end.
        Dim SendKeys命令Flg As Boolean = (Not cmdArg.区切りが在った)
        Dim args As String = Trim(cmdArg.後半)
        '
        Dim command1 As String = ""
        Dim command2 As String = ""
        Dim command3 As String = ""
        '
        Dim args2 As New 抽象split(args, ",")
        ' Each of the first three arguments is resolved through 具体化item, so variables in arguments
        ' are expanded before the command runs.
        command1 = args2.具体化item(0)
        command2 = args2.具体化item(1)
        command3 = args2.具体化item(2)
        '
        Select Case cmd
            Case "foreground", "fg"
                呼び出し元をForeGround()
                Exit Sub
            Case "close"
                sendClose()
                Exit Sub
            Case "target"
                Form1.前面windowを対象化()
                Exit Sub
            Case "extend"
                呼び出し元のウインドゥの高さを最大化する()
                Exit Sub
            Case "beep"
                Beep()
                Exit Sub
            Case "stop"
                中断指示 = True
                Exit Sub
            Case "ifequ"
                ' ifequ runs the block when both resolved arguments are equal and ifnotequ when
                ' they differ; either way IF結果 records the outcome for a following else line.
                ifEqu(command1, command2, sublines, False)
                Exit Sub
            Case "ifnotequ"
                ifEqu(command1, command2, sublines, True)
                Exit Sub
            Case "else"
                Else文(sublines)
                Exit Sub
            Case "ifnull"
                '
                IfNull(command1, sublines, False)
                Exit Sub
            Case "ifnotnull"
                '
                IfNull(command1, sublines, True)
                Exit Sub
            Case "foreachline"
                ' The first argument names the variable whose lines are iterated.
                ForEachLine(command1, sublines)
                Exit Sub
            Case "read", "r"
                ReadRtn(command1, command2, command3)
                Exit Sub
            Case "write", "w"
                WriteRtn(command1, command2, command3)
                Exit Sub
            Case "timestamp", "ts"
                TimeStamp(command1, command2, command3)
                Exit Sub
            Case "filerename", "fr"
                FileReName(command1, command2)
                Exit Sub
            Case "filecopy", "fc"
                FileCopy(command1, command2)
                Exit Sub
                '
            Case "exec", "e"
                ProcessStart(command1)
                Exit Sub
            Case "makedir", "md"
                CreateDir(path解釈(command1))
                Exit Sub
                '
            Case "sendkeys", "sk"
                SendKeys処理(command1)
                Exit Sub
                '
            Case "waittime", "wt"
                ' Val turns a non-numeric argument into 0.
                Wait(CInt(Val(command1)))
                Exit Sub
                '
            Case "sound"
                sound(command1)
                Exit Sub
                '
            Case "msgbox", "mb"
                MB(command1)
                Exit Sub
                '
            Case "caps"
                Caps(command1)
                Exit Sub
            Case "return"
                ' Only records the value; script execution continues with the next line.
                Return値 = command1 : Exit Sub
                '
            Case "call"
                CallFile関文(command1, command2)
                Exit Sub
            Case Else
        End Select
        ' An unknown name without a colon, e.g. "enter", is sent as a key to the caller window; an
        ' unknown name with a colon, e.g. "foo:1", is reported as an error, which also stops the
        ' script.
        If SendKeys命令Flg Then
            呼び出し元をForeGround()
            KeyCmds(cmd)
        Else
            エラーmsg(cmd & " is not command", "")
        End If
    End Sub
    Private Sub SendKeys処理(ByVal sendString As String)
        ' Nothing is typed if the caller window cannot be brought to the front.
        If 呼び出し元をForeGround() = False Then Exit Sub
        Try
            SendKeys送出(sendString)
        Catch ex As Exception
            エラーmsg(ex.Message, ":SendKeys Error")
        End Try
    End Sub
    ''' <summary>
    ''' SendKeys.SendWait under Mono only reaches this program's own windows, so the SendKeys string
    ''' is pressed through SendKeyInp: ^ + % add Ctrl, Shift, Alt to the next key, {NAME} is a key
    ''' name, ~ is Enter, a capital letter adds Shift and any other character is its own key.
    ''' </summary>
    Private Sub SendKeys送出(ByVal keys As String)
        Dim 修飾 As String = ""
        Dim i As Integer = 1
        ' The stop flag is checked before each character, so an error part way through ends the
        ' typing.
        Do While i <= Len(keys) And Not 中断指示
            Dim k As String = Mid(keys, i, 1)
            Select Case k
                ' Modifiers accumulate until the next key and are then cleared, so "^+a" sends
                ' "Ctrl+Shift+a" and the following character starts clean.
                Case "^" : 修飾 &= "Ctrl+"
                Case "+" : 修飾 &= "Shift+"
                Case "%" : 修飾 &= "Alt+"
                Case Else
                    If k = "{" Then
                        ' The search for } starts two characters on, so "{}}" yields the key name
                        ' "}" with i moved onto the closing brace; "{ENTER}" yields "ENTER".
                        Dim e As Integer = InStr(i + 2, keys, "}")
                        k = Mid(keys, i + 1, e - i - 1)
                        i = e
                    ElseIf k = "~" Then
                        k = "Enter"
                    ElseIf k = " " Then
                        k = "Space"
                    ElseIf IsNumeric(k) Then
                        ' Digits become key names such as "D5" for 5.
                        k = "D" & k
                    ElseIf k <> k.ToLower Then
                        修飾 &= "Shift+"
                    End If
                    SendKeyInp(修飾 & k)
                    修飾 = ""
            End Select
            i += 1
        Loop
    End Sub
    '
    Public Sub 関文処理(ByVal para As String)
        '==============================
        ' 関文の呼び出し
        '  @関文名:引値
        '==============================
        Dim sp As New 抽象split2(para, ":"c)
        ' Both the name and the argument after the colon are resolved, so either may come from a
        ' variable.
        Dim 関文名 As String = 具体化(sp.前半)
        Dim 引値 As String = 具体化(sp.後半)
        関文command(関文名, 引値)
    End Sub
    Public Function 関文command(ByVal 関文名 As String, ByVal newDefaultValue As String) As Boolean
        ' An unknown name reports an error, which sets the stop flag, and returns False.
        If 関文辞書.ContainsKey(関文名) = False Then
            エラーmsg("@" & 関文名 & "{ is not found", "") : Return False
        End If
        Dim svDev As String = DefaultValue
        ' The argument is visible to the block as the default value only while it runs; the
        ' previous value is restored afterwards, so nested calls each see their own argument.
        DefaultValue = newDefaultValue
        Dim lines As String = 関文辞書(関文名)
        Command処理(lines)
        DefaultValue = svDev
        Return True
    End Function
    '
    Private Sub ForEachLine(ByVal 変文名 As String, ByVal sublines As String)
        ' The variable's text is split on CrLf; a single trailing empty element from a final line
        ' break is dropped, so "a CrLf b CrLf" runs the block twice with LineNo 1 and 2.
        Dim Text As String = 変文値(変文名)
        Dim line_Array As String() = Split(Text, vbCrLf)
        Dim max As Integer = line_Array.Length - 1
        If max > 0 AndAlso line_Array(max) = "" Then max -= 1
        For ix As Integer = 0 To max
            ' EachLine and LineNo are set before each pass so the block can read the current line
            ' and its 1-based number.
            EachLine = line_Array(ix)
            LineNo = ix + 1
            Command処理(sublines)
            If 中断指示 Then Exit For
        Next
    End Sub
    ''' <summary>
    ''' Outcome of the most recent ifequ, ifnotequ, ifnull or ifnotnull at this script level; an
    ''' else line runs its block only when it is False.
    ''' </summary>
    Private IF結果 As Boolean = False
    Private Sub ifEqu(ByVal 比較文字列1 As String, ByVal 比較文字列2 As String, ByVal sublines As String, ByVal notflg As Boolean)
        IF結果 = (比較文字列1 = 比較文字列2)
        If notflg Then IF結果 = (Not IF結果)
        If IF結果 Then
            Command処理(sublines)
        End If
    End Sub
    Private Sub IfNull(ByVal 文字列 As String, ByVal sublines As String, ByVal notflag As Boolean)
        ' A resolved argument that is an empty string counts as null.
        IF結果 = (文字列 = "")
        If notflag Then IF結果 = (Not IF結果)
        If IF結果 Then
            Command処理(sublines)
        End If
    End Sub
    Private Sub Else文(ByVal sublines As String)
        '
        If IF結果 = False Then
            Command処理(sublines)
        End If
    End Sub
    '
    Private Sub TimeStamp(ByVal path As String, ByVal 日時s As String, ByVal 種類 As String)
        If path = "" Then Exit Sub
        ' The date defaults to now and the kind to W, the last write time.
        If 日時s = "" Then 日時s = Now.ToString
        If 種類 = "" Then 種類 = "W"
        '
        If IsDate(日時s) = False Then Exit Sub
        Dim 日時 As Date = CDate(日時s)
        ' For a file only C, W or A (in either case) has any effect; a path that is neither a file
        ' nor a folder is ignored.
        If File.Exists(path) Then
            Select Case 種類.ToUpper
                Case "C" : File.SetCreationTime(path, 日時)
                Case "W" : File.SetLastWriteTime(path, 日時)
                Case "A" : File.SetLastAccessTime(path, 日時)
            End Select
        ElseIf Directory.Exists(path) Then
            Select Case 種類.ToUpper
                Case "C" : Directory.SetCreationTime(path, 日時)
                Case "W", "" : Directory.SetLastWriteTime(path, 日時)
                Case "A" : Directory.SetLastAccessTime(path, 日時)
            End Select
        End If
    End Sub
    '
    Public Sub ClipPaste(ByVal [txt] As String)
        ' Empty text is not pasted, and neither the clipboard nor the keyboard is touched.
        If [txt] = "" Then Exit Sub
        If 呼び出し元をForeGround() = False Then Exit Sub
        Clipboard.SetText([txt])
        ' Pending window messages are processed after setting the clipboard and before the Ctrl+V
        ' keystroke is sent.
        My.Application.DoEvents()
        SendKeyInp("Ctrl+V")
        ' The pause after pasting gives the target window time to read the clipboard before later
        ' steps run.
        Wait()
    End Sub
    '********************************************************
    Private Sub ReadRtn(ByVal 変文名 As String, ByVal filePath As String, ByVal encod As String)
        filePath = path解釈(filePath)
        Dim txt As String = TextRead(filePath, encod)
        変文辞書(変文名) = txt
    End Sub
    Private Sub WriteRtn(ByVal 変文名 As String, ByVal filePath As String, ByVal encod As String)
        filePath = path解釈(filePath)
        Dim txt As String = CStr(変文辞書(変文名))
        TextWrite(filePath, txt, encod)
    End Sub
    '********************************************************
    Private Sub FileCopy(ByVal 元path As String, ByVal 先path As String)
        '
        Try
            元path = path解釈(元path)
            先path = path解釈(先path)
            ' AllDialogs lets the system show its progress and overwrite dialogs; failures are
            ' shown in a message box and do not set the stop flag, so the script carries on.
            My.Computer.FileSystem.CopyFile(元path, 先path, FileIO.UIOption.AllDialogs)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "FileCopyError", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub FileReName(ByVal 対象FilePath As String, ByVal 新ファイル名 As String)
        Try
            対象FilePath = path解釈(対象FilePath)
            ' The second argument is the new file name only, not resolved as a path.
            My.Computer.FileSystem.RenameFile(対象FilePath, 新ファイル名)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "FileReNameError", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '********************************************************
    Private Sub MB(ByVal para As String)
        '
        MessageBox.Show(para, 実行項目の表示名, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    Private Sub Caps(ByVal onof As String)
        Select Case onof.ToLower
            Case "on"
                ' "on" turns Caps Lock on only if it is off, and any other value turns it off only
                ' if it is on, so repeating the command is harmless.
                If Not Control.IsKeyLocked(Keys.Capital) Then sendCapsLock()
            Case Else
                If Control.IsKeyLocked(Keys.Capital) Then sendCapsLock()
        End Select
    End Sub
    Private Sub sendCapsLock()
        KeyCmd("CapsLock")
    End Sub
    '***************************************************
    Private Sub Target()
        'pasteMenu.exe -TargetWindows
    End Sub
    Private Sub sound(ByVal para As String)
        'Beep
        'Asterisk
        'Exclamation
        'Hand
        'Question
        Dim snd As Media.SystemSound
        Select Case para.ToLower
            Case "asterisk" : snd = Media.SystemSounds.Asterisk
            Case "exclamation" : snd = Media.SystemSounds.Exclamation
            Case "hand" : snd = Media.SystemSounds.Hand
            Case "question" : snd = Media.SystemSounds.Question
            ' Unrecognised names, including "beep", play the Beep sound.
            Case Else : snd = Media.SystemSounds.Beep
        End Select
        My.Computer.Audio.PlaySystemSound(snd)
    End Sub
    '***************************************************
    Public Function 一括入力(ByVal lines As String, ByVal 編集用FilePath As String, ByVal タイトル As String) As String
        ' An empty body returns an empty string without showing the dialog.
        If lines = "" Then Return ""
        Dim frm As New Form変文一括入力
        With frm
            .編集用FilePath = 編集用FilePath
            .タイトル = タイトル
            .ARL初期化(lines)
            .ShowDialog()
            ' Closing the dialog with anything but OK stops the running script, although the
            ' form's 結果 is still returned.
            If .DialogResult <> DialogResult.OK Then 中断指示 = True
            Return .結果
        End With
    End Function
    Public Sub エラーmsg(ByVal msg As String, ByVal title As String)
        ' The active menu is brought forward first so the message box is not hidden behind the
        ' target window.
        If IsNothing(ACTIVE_menu) = False Then ACTIVE_menu.Activate()
        If title = "" Then title = "Error"
        Beep()
        Wait(50)
        MessageBox.Show(msg, title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        中断指示 = True
    End Sub
    '***************************************************
    Public Function CallFile関文(ByVal path As String, ByVal 引値 As String) As String
        Dim defbackup As String = DefaultValue
        ' The caller's argument becomes the default value only while the file runs, then the
        ' previous value is restored.
        DefaultValue = 引値
        path = path解釈(path)
        Dim f関文 As New CFile関文
        f関文.File関文(path)
        DefaultValue = defbackup
        ' A failed or cancelled run returns an empty string rather than a partial value.
        If f関文.OK Then
            Return f関文.File関文Return値
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Runs one file as a callable and records whether it succeeded and what value it produced.
    ''' </summary>
    Public Class CFile関文
        Public 編集用FilePath As String
        Public File関文Return値 As String
        '
        Public OK As Boolean
        Public Sub File関文(ByVal path As String)
            ' OK starts False, so a path that is neither a file nor a folder reports failure.
            OK = False
            If File.Exists(path) = False Then
                If Directory.Exists(path) Then
                    ' A folder is offered as a context menu of its files; showing the menu counts
                    ' as success.
                    ConDirMenu(path)
                    OK = True
                    Exit Sub
                End If
                Exit Sub
            End If
            Dim f As New FileName分解(path, False)
            Dim txt As String = TextRead(path)
            If txt = "" Then txt = f.主名
            Dim s As New Stack(Of String)
            ' The current edit path is saved and set to this file while it runs, then restored, so
            ' nested calls see their own path.
            s.Push(編集用path)
            編集用path = path
            Select Case f.種別
                Case 種別_paste  ' "1.txt"},   'str
                    File関文Return値 = 具体化(txt)
                    ' Success means nothing raised the stop flag while the text was resolved.
                    OK = (中断指示 = False)
                Case 種別_cmd    ' "2.cmd"},   'code
                    Command処理(txt)
                    ' A cmd file hands back whatever the return command last stored in Return値.
                    File関文Return値 = Return値
                    OK = (中断指示 = False)
                Case 種別_select    '.sel"},   'selext
                    OK = Select実行(path, txt, f.主名)
            End Select
            編集用path = s.Pop
        End Sub
        Private Function Select実行(ByVal path As String, ByVal 内容 As String, ByVal title As String) As Boolean
            Dim frm As New Form_ListBox
            ' Unlike GetSelect文字列, this list dialog opens at the mouse position, and only an OK
            ' result supplies a value.
            Formマウス位置に配置(frm)
            With frm
                .Text = title
                .リスト = 内容
                .FilePath = path
                If .ShowDialog = DialogResult.OK Then
                    File関文Return値 = .選択値
                    Return True
                Else
                    Return False
                End If
            End With
        End Function
        Private Sub ConDirMenu(ByVal dirPath As String)
            Dim mp As Point = Cursor.Position
            ' The cursor's screen position is converted to the menu form's client coordinates,
            ' e.g. cursor (500,300) with the form origin at (400,200) gives (100,100).
            Dim rp As Point = mp - CType(Module実行.FM_実行menu.PointToScreen(New Point(0, 0)), Size)
            Dim ccm As New ContextMenuStrip.ClassConMenu
            ccm.ReadFiles(dirPath)
            ccm.ClickDo = AddressOf ccm_do
            ccm.ContextMenuStrip_Show(Module実行.FM_実行menu, rp.X, rp.Y)
        End Sub
        Private Function ccm_do(ByVal getPath As String) As Boolean
            If getPath <> "" Then
                ' Clicking an entry runs that file through the same logic, so picking a subfolder
                ' opens another menu.
                File関文(getPath)
                Return True
            End If
            Return False
        End Function
    End Class
End Module

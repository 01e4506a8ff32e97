''' <summary>
''' Expands bracketed template text: 具体化 walks the input with ClassChgText, passes each outermost [
''' ] body to 文法解析, and splices the returned string in place of the bracket. 文法解析 dispatches on the
''' body's first character, and "%" tags pass through 文法解析_抽象表記 and 抽象表記処理 to built-in functions or
''' to named values in 変文辞書 (plain reads, tab-separated tables, assignments). The outer scan does
''' not expand tags nested inside a tag. Argument splitting, assignment, variable lookup and file
''' reading call 具体化 again, so expansion recurses on demand. Calls share module state: DefaultValue,
''' SavedCmdString for syntax-error messages, and EachLine and LineNo, which ForEachLine sets before
''' each pass of its template.
''' </summary>
Module Module抽象文字列

    ''' <summary>
    ''' Value returned for "[%]" and for any variable name that expands to blank; it is set by
    ''' "[%=text]" and by assigning to a name that trims to blank.
    ''' </summary>
    Public DefaultValue As String
    ''' <summary>
    ''' text中の[ ]を 関数とみなし 具体化処理関数を呼ぶ。
    ''' </summary>
    Public Function 具体化(ByVal text As String) As String
        ' The scan resumes after each closing bracket and the replacement is appended to the
        ' output without rescanning, so a function result that contains "[" is left as it is by
        ' this loop.
        Dim c As New ClassChgText(text)
        Dim rtnstr As String

        Do While c.括弧検索()
            rtnstr = 文法解析(c.括弧内)
            c.置換(rtnstr)
            ' 中断指示 is checked after each replacement; when it is set the loop stops, and the text
            ' after the current bracket is not appended to the result.
            If 中断指示 Then
                Exit Do
            End If
        Loop
        Return c.ToString
    End Function

    ''' <summary>
    ''' Text of the tag being expanded, stored by 文法解析_抽象表記 and 抽象表記処理 so that 文法違反 can show it;
    ''' nested expansions overwrite it.
    ''' </summary>
    Dim SavedCmdString As String
    ''' <summary>
    ''' EachLine and LineNo hold the current line and its 1-based number while ForEachLine runs,
    ''' read back by "[%line]" and "[%lineno]"; after the loop they keep the values of the last line
    ''' processed.
    ''' </summary>
    Public EachLine As String
    Public LineNo As Integer
    ''' <summary>
    ''' コマンドを解析しコマンドを実行する。 または業務固有機能を呼んでその返却値を返す
    ''' </summary>
    ''' <param name="括弧内">[]を取り除いたコマンド文字列等</param>
    ''' <returns>関文以外の場合、常に"" を返す。</returns>
    ''' <remarks>業務固有機能またはコマンドを呼ぶ。</remarks>
    Private Function 文法解析(ByVal 括弧内 As String) As String
        ' The first character selects the syntax and the rest is its argument: "%" tag, "?" batch
        ' input, ":" command, "'" remark that expands to nothing, or a double quote that returns
        ' the rest unexpanded, so ["abc] gives abc.
        Dim cmdString As String = Mid(括弧内, 2)
        Dim chr As String = Left(括弧内, 1)
        Select Case chr
            Case "%"
                Return 文法解析_抽象表記(cmdString)
            Case "?"
                Return 一括入力処理(cmdString)
            Case ":"
                Command処理(cmdString)
                ' After Command処理 the menu is reactivated, and the tag itself inserts nothing.
                ACTIVE_menu.Activate()
                Return ""
            Case "'"
                Return ""
            Case """"
                Return cmdString
            ' "[(]" and "[)]" are escapes for literal brackets; "(" or ")" followed by more text
            ' falls through to the final Return.
            Case "("
                If Len(括弧内) = 1 Then Return "["
            Case ")"
                If Len(括弧内) = 1 Then Return "]"
        End Select
        ' Any other body, including an empty "[]", is put back with its brackets, so unknown
        ' syntax passes through unchanged.
        Return "[" & 括弧内 & "]"
    End Function
    ''' <summary>
    ''' 一括入力名 is the batch name used when a "?" tag gives none, and 編集用path is passed along with
    ''' every 一括入力 call.
    ''' </summary>
    Public 一括入力名 As String = ""
    Public 編集用path As String = ""
    ''' <summary>
    ''' Split2 at vbCrLf gives 前半, trimmed into the batch name, and 後半, which is passed unchanged as
    ''' the arguments.
    ''' </summary>
    Private Function 一括入力処理(ByVal para As String) As String
        Dim sp As New Split2(para, vbCrLf)
        Dim args As String = sp.後半
        Dim バッチ名 As String = sp.前半.Trim
        If バッチ名 = "" Then バッチ名 = 一括入力名
        Return 一括入力(args, 編集用path, バッチ名)
    End Function


    ''' <summary>
    ''' Handles the text after "%". A leading letter means a named function or variable, and a
    ''' non-ASCII first character is treated like an upper-case name. A leading ASCII symbol selects
    ''' one of the prefix forms below.
    ''' </summary>
    Private Function 文法解析_抽象表記(ByVal cmdString As String) As String
        Dim arg As String
        If cmdString = "" Then
            Return DefaultValue
        End If
        SavedCmdString = cmdString

        Dim ch1 As Char = Left(cmdString, 1)

        Select Case ch1
            ' Upper-case first letters go in with isCmd False, so the built-in names are skipped
            ' and the tag is read as a variable: "[%Len]" looks up a variable called Len rather
            ' than measuring a string.
            Case "A"c To "Z"c
                Return 抽象表記処理(cmdString, False)
            Case "a"c To "z"c
                Return 抽象表記処理(cmdString, True)

            Case Else

                'cmdをconsole起動フラッグとして使っているので、ここまでに抽象表記として設定しておく
                Dim code As Integer = AscW(ch1)
                If code < 0 Or code > 127 Then
                    Return 抽象表記処理(cmdString, False)
                End If

                ' A lone symbol is returned as written, so "[%#]" yields "#".
                If Len(cmdString) = 1 Then
                    Return cmdString
                End If

                arg = Mid(cmdString, 2)

                Select Case ch1

                    ' The argument is expanded first and only then handed to 数値化, so "[%#12]"
                    ' yields "12".
                    Case "#"c
                        Return 数値化(具体化(arg)).ToString

                    Case "$"c
                        Return TextFile(arg)

                    Case "@"c
                        Return 関文(arg)

                    ' "[%[%a]]" reads the variable whose name is the value of a: 変文解析 receives
                    ' "[%a]" with its brackets and 変文値 expands it into the key. "[%[%a]=v]"
                    ' likewise assigns through that name. A "[" not followed by "%" falls to 文法違反.
                    Case "["c
                        If Mid(cmdString, 2, 1) = "%" Then
                            Return 変文解析(cmdString)
                        End If

                    ' "[%=text]" sets DefaultValue to the expanded text and inserts nothing.
                    Case "="c
                        DefaultValue = 具体化(arg)
                        Return ""
                End Select

                Return 文法違反()

        End Select
    End Function

    ''' <summary>
    ''' Shows whichever tag was last stored in SavedCmdString and returns "", so a syntax error
    ''' expands to nothing.
    ''' </summary>
    Friend Function 文法違反() As String
        エラーmsg("[%" & SavedCmdString & "]", "Syntax Error")
        Return ""
    End Function

    ''' <summary>
    ''' Splits at ":" into a lower-cased name and an argument list. foreachline is taken before the
    ''' arguments are expanded, so its template stays raw until each line is processed.
    ''' </summary>
    Public Function 抽象表記処理(ByVal cmdString As String, ByVal isCmd As Boolean) As String
        Dim functionName As String
        Dim cmd As String

        Dim sp0 As Split2 = New Split2(cmdString, ":")
        Dim 区切りなし As Boolean = Not sp0.区切りが在った
        functionName = sp0.前半
        cmd = functionName.ToLower
        Dim args As String = sp0.後半
        Select Case cmd
            Case "foreachline"
                Return ForEachLine(args)
        End Select

        '%関数名:引数,引数,・・・,引数
        '%関数名 変数名
        Dim param1 As String = ""
        Dim param2 As String = ""
        Dim param3 As String = ""
        Dim param4 As String = ""
        Dim paramCount As Integer = 0

        ' Only a tag with ":" has parameters. 抽象split cuts at commas outside brackets, so
        ' "[%replace:a,b,[%x,y]]" has three parameters. Pieces after the fourth are ignored,
        ' missing ones come back "", and "[%now:]" still counts one empty parameter.
        If Not 区切りなし Then
            Dim asplit As New 抽象split(args, ",")
            paramCount = asplit.Count

            param1 = asplit.具体化item(0)
            param2 = asplit.具体化item(1)
            param3 = asplit.具体化item(2)
            param4 = asplit.具体化item(3)
            SavedCmdString = cmdString ' the expansions above set it to their own tags
        End If

        ' Built-ins are reached only from a lower-case first letter; because the name was
        ' lower-cased, "[%lineNo]" still matches "lineno". A lower-case name not listed continues
        ' to the variable forms below.
        If isCmd Then
            Select Case cmd

                '無引数 抽象表記
                Case "clip"
                    Return clip()
                Case "clip_files"
                    Return clip_files()
                Case "selec"
                    Return Form1.Get選択文字列_Copy()
                Case "clipwork"
                    Return 作業画面入力("clipwork", Clipboard.GetText(), False)
                Case "keynames" 'KeyNames全リスト
                    Return KeyNames.list
                Case "line"
                    Return EachLine
                Case "lineno"

                    ' param1 is a format for Integer.ToString: "[%lineno:000]" on the first line
                    ' gives "001", and without ":" param1 is "" and the plain number is returned.
                    Return LineNoRtn(param1)


                    '無引数 関文
                Case "command_line"
                    Return Command_Line
                Case "exp_dir"  '前面ExplorerのDir
                    Return 前面ExplorerのDir()
                Case "exp_select" '前面Explorerの選択ファイルリスト
                    Return 前面Explorerの選択ファイル()
                Case "exp_select1" '前面Explorerの選択ファイル名
                    Return 前面Explorerの選択ファイル1()
                Case "keyname"
                    Return GetKeyName()

                    '単引数（値） 抽象表記
                Case "len" '文字列長を得る
                    Return Len(param1)
                Case "now"
                    Return 日付toString(Now, param1)
                Case "work" '作業画面の第一入力欄を得る。
                    Return 作業画面入力("work", param1, False)


                    '単引数（値） 関文のみ
                Case "textfile"
                    Return TextFile(param1)
                Case "space"
                    Return Space(Val(param1))

                    'func( value )
                Case "sfolder" 'SpecialFolder
                    Return SpecialFolder(param1)
                Case "path" 'パス名1:D→Driveを取り出す。
                    ' param1 is the part to extract and param2 the path, so "[%path:N,d\f.txt]"
                    ' gives "f".
                    Return Path分解(param1, param2)

                    'func( value , value )
                Case "target"
                    Return clip()(param1)
                Case "trim"
                    Return Trim(param1)
                Case "rtrim"
                    Return RTrim(param1)
                Case "ltrim"
                    Return LTrim(param1)
                Case "chr"
                    ' chr takes the raw argument text rather than the expanded parameters, because
                    ' ChrRtn decides per item whether to convert a code or expand a tag.
                    Return ChrRtn(args)

                Case "crlf"
                    Return vbCrLf

                Case "tab"
                    Return vbTab

                Case "rsl"
                    Return RemoveSpaceLines(param1)
                Case "drive"
                    Return VolNameToDrive(param1)
                    '【変換】[%drive:ラベル名]

                Case "files"  '抽象表記（改行区切り)
                    Return FilesList(param1, param2)

                    'call(filename,mode) , value , value
                Case "call"
                    Return CallFile関文(param1, param2)


                Case "left"
                    ' Counts go through 数値化, so an expression can be given as the length.
                    Return Left(param1, 数値化(param2))
                Case "right"
                    Return Right(param1, 数値化(param2))
                Case "mid" 'mid:123456:2
                    Return Mid関数(param1, param2, param3)
                Case "strconv"
                    Return DoStrConv(param1, param2)
                Case "path"
                    Return Path分解(param1, param2)
                Case "format"
                    Return FormatRtn(param1, param2)
                Case "timestamp"
                    Return TimeStamp(param1, param2, param3)
                Case "replace"
                    ' Binary comparison makes the replacement case-sensitive.
                    Return Replace(param1, param2, param3, , , CompareMethod.Binary)

                    'func(value , value , value)
                Case "getword"
                    ' Positions count from 1: "[%getword:a/b/c,2,/]" gives "b".
                    Return GetWord(param1, CInt(param2), param3)

                    'cond : test , true , false
                Case "ifnull"
                    Return IfNull(param1, param2, param3)
                Case "ifnotnull"
                    Return IfNotNull(param1, param2, param3)

                    'cond : test , test2 , true , false
                Case "ifequ"
                    Return IfEqu(param1, param2, param3, param4)
                Case "ifnotequ"
                    Return IfNotEqu(param1, param2, param3, param4)


            End Select
        End If

        '変文参照
        If 区切りなし Then
            Return 変文解析(functionName)
        End If


        ' When the name part holds "=", the full tag text goes to 代入解析, so a value that contains
        ' ":" is kept whole.
        If functionName.Contains("=") Then
            Return 代入解析(cmdString)
        End If

        ' One argument reads a two-column row, two arguments read a table cell, and any other
        ' count is a syntax error.
        Select Case paramCount
            Case 1
                Return 変文行Get(functionName, param1)
            Case 2
                Return 変文Table(functionName, param1, param2)
        End Select
        Return 文法違反()
    End Function

    ''' <summary>
    ''' Returns Return値 as it stands after 関文処理 has run.
    ''' </summary>
    Private Function 関文(ByVal cmdline As String) As String
        関文処理(cmdline)
        Return Return値

    End Function

    Private Function LineNoRtn(ByVal fmt As String) As String

        Return LineNo.ToString(fmt)

    End Function

    ''' <summary>
    ''' コマンド引数戻り値として文字列の開始位置,長さにて示す部分を返す
    ''' </summary>
    ''' <param name="文字列">対象となる文字列 </param>
    ''' <param name="開始位置">引き出し開始位置 </param>
    ''' <param name="長さ">長さ　（省略可）</param>
    ''' <returns>指定された文字列</returns>
    Private Function Mid関数(ByVal 文字列 As Object, ByVal 開始位置 As Object, ByVal 長さ As Object) As String
        ' "[%mid:123456,2,3]" gives "234"; an empty length takes the rest, so "[%mid:123456,2]"
        ' gives "23456".
        Dim p1 As Double
        p1 = 数値化(開始位置)
        If 長さ = "" Then
            Return Mid(CStr(文字列), p1)
        End If
        Dim p2 As Double = 数値化(CStr(長さ))
        Return Mid(CStr(文字列), CInt(p1), CInt(p2))
    End Function

    ''' <summary>
    ''' Lists file names only, without folders or subfolders, each followed by CRLF, so a non-empty
    ''' result ends with a line break; an empty pattern means "*.*".
    ''' </summary>
    Private Function FilesList(ByVal フォルダパス As String, ByVal サーチパターン As String) As String

        Dim path As String = path解釈(フォルダパス)
        If サーチパターン = "" Then
            サーチパターン = "*.*"
        End If
        Dim strAryFiles As String() = System.IO.Directory.GetFiles(path, サーチパターン)
        Dim str As String
        Dim file As String
        Dim sb As New System.Text.StringBuilder
        For Each file In strAryFiles
            str = System.IO.Path.GetFileName(file)
            sb.Append(str & vbCrLf)
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' 変文の値をtable(tabによって分化した)と考え、
    ''' 行名,列名で指定されたデータを返す。
    ''' </summary>
    ''' <param name="変文名">table形式の変文名</param>
    Private Function 変文Table(ByVal 変文名 As String, ByVal 行名 As String, ByVal 列名 As String) As String
        ' The first line is the header row. An empty column name selects column 0, the row name
        ' itself, and an unknown one yields "". Rows are matched on their trimmed first cell,
        ' header row included. With the table "k\tc1\r\nr\tv", "[%tbl:r,c1]" gives "v".
        Dim table As String = 変文値(変文名)
        If table = "" Then
            Return ""
        End If
        Dim lines As String() = Split(table, vbCrLf)
        Dim columns As String() = Split(lines(0), vbTab) '見出し行 '列
        Dim Column As Integer = 0
        If 列名 <> "" Then
            Column = Array.IndexOf(columns, 列名)
            If Column < 0 Then
                Return ""
            End If
        End If

        For R As Integer = 0 To lines.Length - 1
            Dim cells As String() = Split(lines(R), vbTab)
            If cells(0).Trim = 行名 Then
                ' A row too short for the column is passed over and the search goes on.
                If Column < cells.Length Then
                    Return cells(Column)
                End If
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Returns the second cell of the first row whose untrimmed first cell equals 行名 and that has
    ''' one: a line "k&lt;TAB&gt;v" makes "[%tbl:k]" yield "v".
    ''' </summary>
    Private Function 変文行Get(ByVal 変文名 As String, ByVal 行名 As String) As String
        Dim Column As Integer = 1
        Dim table As String = 変文値(変文名)
        Dim lines As String() = Split(table, vbCrLf)
        For R As Integer = 0 To lines.Length - 1
            Dim cells As String() = Split(lines(R), vbTab)
            If cells(0) = 行名 Then
                If Column < cells.Length Then
                    Return cells(Column)
                End If
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' 比較文字列Aと比較文字列Bが等しい場合に文字列1を返す
    ''' </summary>
    ''' <param name="比較文字列A">評価文字列 </param>
    ''' <param name="比較文字列B">比較文字列 </param>
    ''' <param name="文字列1">判定がtrue時の返却文字列</param>
    ''' <param name="文字列2">(省略可)判定がfalse時の返却文字列</param>
    Private Function IfEqu(ByVal 比較文字列A As String, ByVal 比較文字列B As String, ByVal 文字列1 As String, ByVal 文字列2 As String) As String

        ' Plain string equality decides; 文字列2 is "" when the tag omits it, because missing
        ' parameters come back empty.
        If 比較文字列A = 比較文字列B Then
            Return 文字列1
        End If
        Return 文字列2
    End Function

    Private Function IfNotEqu(ByVal 比較文字列A As String, ByVal 比較文字列B As String, ByVal 文字列1 As String, ByVal 文字列2 As String) As String

        If 比較文字列A <> 比較文字列B Then
            Return 文字列1
        End If
        Return 文字列2
    End Function
    ''' <summary>
    ''' 文字列がnullまたはない場合に文字列1を返す
    ''' </summary>
    ''' <param name="文字列">評価文字列 </param>
    ''' <param name="文字列1">判定がtrue時の返却文字列</param>
    ''' <param name="文字列2">(省略可)判定がfalse時の返却文字列</param>
    Private Function IfNull(ByVal 文字列 As String, ByVal 文字列1 As String, ByVal 文字列2 As String) As String

        ' An empty string counts as null here.
        If 文字列 = "" Then
            Return 文字列1
        End If
        Return 文字列2
    End Function
    Private Function IfNotNull(ByVal 文字列 As String, ByVal 文字列1 As String, ByVal 文字列2 As String) As String

        If 文字列 <> "" Then
            Return 文字列1
        End If
        Return 文字列2
    End Function

    ''' <summary>
    ''' Takes "name,template": the name part is expanded into the variable name, and the template
    ''' stays raw and is expanded once per line. Every output line ends with CRLF.
    ''' </summary>
    Private Function ForEachLine(ByVal strOrg As String) As String

        Dim sp0 As New 抽象split2(strOrg, ","c)
        If sp0.区切がなかった Then
            Return ""
        End If
        Dim DesignName As String = 具体化(sp0.前半)
        Dim LF As Boolean '[%table] の末尾が改行コードで終わっていたらtrue
        Dim table As String = 変文値(DesignName)
        Dim spStr As String = sp0.後半()
        ' A table ending in CRLF makes Split yield an empty last element, which the loop drops:
        ' "a\r\nb\r\n" gives two passes. An empty table still gives one pass with an empty line.
        LF = Right(table, 2) = vbCrLf
        Dim Lines As String() = Split(table, vbCrLf)
        Dim sb As New System.Text.StringBuilder
        Dim endOfLine As Integer = Lines.Length - 1
        For r As Integer = 0 To endOfLine
            If r = endOfLine AndAlso LF Then
                Exit For
            End If
            ' These globals are set before the template is expanded, so its "[%line]" and
            ' "[%lineno]" see this row; a nested foreachline overwrites them.
            EachLine = Lines(r)
            LineNo = r + 1
            sb.Append(具体化(spStr) + vbCrLf)
            If r = endOfLine Then Exit For
        Next
        Return sb.ToString
    End Function

    Private Function clip() As String
        If Clipboard.ContainsText Then
            Return Clipboard.GetText
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Paths are joined with CRLF between them and no trailing break; an empty or missing file list
    ''' gives "".
    ''' </summary>
    Private Function clip_files() As String
        If Clipboard.ContainsFileDropList = False Then
            Return ""
        End If
        Dim files As System.Collections.Specialized.StringCollection = Clipboard.GetFileDropList
        Dim n As Integer = files.Count
        If n = 0 Then
            Return ""
        End If
        Dim wk As New System.Text.StringBuilder
        Dim file As String
        For i As Integer = 0 To files.Count - 1
            file = files(i)
            If i > 0 Then
                wk.Append(vbCrLf)
            End If
            wk.Append(file)
        Next
        Return wk.ToString
    End Function
    ''' <summary>
    ''' Names match case-insensitively. "application" is the program's folder, and an unknown name
    ''' is a syntax error returning "".
    ''' </summary>
    Private Function SpecialFolder(ByVal path種別 As String) As String

        Dim CONST_FOLDER_SPECIAL As Integer = -1
        Select Case path種別.ToLower
            Case "application"
                Return My.Application.Info.DirectoryPath
            Case "desktop"
                CONST_FOLDER_SPECIAL = Environment.SpecialFolder.Desktop
            Case "startup"
                CONST_FOLDER_SPECIAL = Environment.SpecialFolder.Startup
            Case "favorites"
                CONST_FOLDER_SPECIAL = Environment.SpecialFolder.Favorites
            Case "mydocuments"
                CONST_FOLDER_SPECIAL = Environment.SpecialFolder.MyDocuments
            Case "mymusic"
                CONST_FOLDER_SPECIAL = Environment.SpecialFolder.MyMusic
            Case "mypictures"
                CONST_FOLDER_SPECIAL = Environment.SpecialFolder.MyPictures
            Case "sendto"
                CONST_FOLDER_SPECIAL = Environment.SpecialFolder.SendTo
            Case "recent"
                CONST_FOLDER_SPECIAL = Environment.SpecialFolder.Recent
            Case Else
                Return 文法違反()
        End Select
        Return Environment.GetFolderPath(CONST_FOLDER_SPECIAL)
    End Function

    ''' <summary>
    ''' A kind starting with "." replaces the extension: ".bak" on "d\f.txt" gives "d\f.bak". D, E,
    ''' F, N and R give the directory, the extension with its dot, the file name, the name without
    ''' extension and the root. Exceptions from the Path calls are shown in a message box and yield
    ''' "".
    ''' </summary>
    Private Function Path分解(ByVal 取得種別 As String, ByVal path As String) As String

        If path = "" Then
            Return ""
        End If
        取得種別 = 取得種別.Trim
        Dim strOut As String
        Try

            If Mid(取得種別, 1, 1) = "." Then
                strOut = System.IO.Path.ChangeExtension(path, 取得種別)
                Exit Try
            End If

            Select Case 取得種別.ToUpper
                Case "D"
                    strOut = IO.Path.GetDirectoryName(path)
                Case "E"
                    strOut = IO.Path.GetExtension(path)
                Case "F"
                    strOut = IO.Path.GetFileName(path)

                Case "N"
                    strOut = IO.Path.GetFileNameWithoutExtension(path)


                Case "R"
                    strOut = IO.Path.GetPathRoot(path)
                Case Else
                    strOut = 文法違反()
            End Select

        Catch ex As Exception
            MsgBox(ex.Message)
            strOut = ""
        End Try
        Return strOut
    End Function

    ''' <summary>
    ''' The name is expanded before path解釈, and the file's content is expanded as a template, so
    ''' tags inside the file run.
    ''' </summary>
    Private Function TextFile(ByVal param As String) As String
        Dim fileName As String = 具体化(param)
        fileName = path解釈(fileName)

        Return 具体化(TextRead(fileName))
    End Function

    ''' <summary>
    ''' Kind names are case-sensitive here, unlike in SpecialFolder; "html" bypasses StrConv and
    ''' escapes the text for HTML instead.
    ''' </summary>
    Public Function DoStrConv(ByVal 文字列 As String, ByVal 変換種別 As String) As String
        Dim vbVTstyle As VbStrConv
        Select Case 変換種別
            Case "hiragana"
                vbVTstyle = VbStrConv.Hiragana
            Case "katakana"
                vbVTstyle = VbStrConv.Katakana
            Case "lower"
                vbVTstyle = VbStrConv.Lowercase
            Case "upper"
                vbVTstyle = VbStrConv.Uppercase
            Case "narrow"
                vbVTstyle = VbStrConv.Narrow
            Case "wide"
                vbVTstyle = VbStrConv.Wide
            Case "proper"
                vbVTstyle = VbStrConv.ProperCase
            Case "none"
                vbVTstyle = VbStrConv.None
            Case "html"
                Return Html文字参照変換(文字列)
            Case Else
                Return 文法違反()
        End Select
        Return StrConv(文字列, vbVTstyle, &H411)
    End Function


    ''' <summary>
    ''' Numbering starts at 1; a position of zero or less, or past the last word, gives "".
    ''' </summary>
    Private Function GetWord(ByVal 文字列 As String, ByVal 番目 As Integer, ByVal 区切り文字 As String) As String
        Dim ary() As String = Split(文字列, 区切り文字)
        Dim NoOfWord As Integer = 番目 - 1 'NoOfWordは０から始まる
        If NoOfWord < 0 Or NoOfWord >= ary.Length Then
            Return ""
        End If
        Return ary(NoOfWord)
    End Function
    Private Function 数値化(ByVal 計算式 As String) As Double

        ' Plain numbers go through CDbl; anything else is handed to mcCalc as an expression.
        If IsNumeric(計算式) Then
            Return CDbl(計算式)
        End If
        Dim calc As New mcCalc

        Return calc.evaluate(計算式)

    End Function

    ''' <summary>
    ''' Drops lines that are empty or only whitespace, and keeps a final CRLF only if the input had
    ''' one: "a\r\n \r\nb" gives "a\r\nb".
    ''' </summary>
    Private Function RemoveSpaceLines(ByVal str As String) As Object
        Dim LastIsEnd As Boolean = Right(str, 2) = vbCrLf
        Dim sb As New System.Text.StringBuilder
        Dim lines() As String = Split(str, vbCrLf)

        For Each line As String In lines
            If line.Trim <> "" Then
                sb.Append(line & vbCrLf)
            End If
        Next
        Dim result As String = sb.ToString
        If Not LastIsEnd AndAlso Right(result, 2) = vbCrLf Then
            Return Left(result, Len(result) - 2)
        End If
        Return result
    End Function
    ''' <summary>
    ''' Each comma item is trimmed; a number becomes the character with that code and anything else
    ''' is expanded, so "[%chr:65,66]" gives "AB" and "[%chr:13,10]" gives a line break.
    ''' </summary>
    Private Function ChrRtn(ByVal str As String) As String

        Dim aspl As New 抽象split(str, ",")

        Dim sb As New System.Text.StringBuilder

        For i As Integer = 0 To aspl.Count - 1
            Dim itm As String = Trim(aspl.item(i))
            If IsNumeric(itm) Then
                sb.Append(ChrW(itm)) : Continue For
            End If
            sb.Append(具体化(itm))
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Compares volume labels case-insensitively, skipping drives that are not ready, and returns
    ''' the matching drive's Name; no match gives "".
    ''' </summary>
    Private Function VolNameToDrive(ByVal volName As String) As String
        Dim vLabel As String = volName.ToLower
        Try
            Dim drive As IO.DriveInfo() = IO.DriveInfo.GetDrives
            For Each d As IO.DriveInfo In drive
                If d.IsReady = False Then Continue For
                Dim vl As String = d.VolumeLabel.ToLower
                If vl = vLabel Then
                    Return d.Name
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "drive", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ""
    End Function
    Private Function FormatRtn(ByVal 文字列 As String, ByVal 書式 As String) As String
        ' Dates are tried before numbers, but a number stays a number though IsDate reads "12.5" as a
        ' date. For a number the format is the count of decimals: "1234.5" with "2" gives "1,234.50"
        ' where commas group digits.
        If IsDate(文字列) AndAlso Not IsNumeric(文字列) Then
            Return 日付toString(CDate(文字列), 書式)
        End If

        If IsNumeric(文字列) Then
            Return FormatNumber(文字列, CInt(書式), TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
        End If

        ' Text that is neither a date nor a number gives "".
        Return ""
    End Function
    ''' <summary>
    ''' Walks the text one UTF-16 unit at a time. The five markup characters become named entities,
    ''' characters in the listed ranges and string become numeric references through 機種依存文字置換, and
    ''' everything else is copied.
    ''' </summary>
    Public Function Html文字参照変換(ByVal text As String) As String
        Dim sb As New System.Text.StringBuilder
        Dim strOut As String
        For i As Integer = 0 To Len(text) - 1
            Dim str As String = text.Substring(i, 1)
            strOut = str
            Select Case str
                Case Chr(34) '"
                    strOut = "&quot;"
                Case "'"c
                    strOut = "&apos;"
                Case "&"c
                    strOut = "&amp;"
                Case "<"c
                    strOut = "&lt;"
                Case ">"c
                    strOut = "&gt;"
                Case "①" To "⑳"
                    strOut = 機種依存文字置換(str)
                Case "ⅰ" To "ⅹ" 'ローマ数字（小文字）
                    strOut = 機種依存文字置換(str)
                Case "Ⅰ" To "Ⅹ" 'ローマ数字（大文字）
                    strOut = 機種依存文字置換(str)
                Case Else

                    Dim chars As String = "㍉㌔㌢㍍㌘㌧㌃㌶㍑㍗㌍㌦㌣㌫㍊㌻㎜㎝㎞㎎㎏㏄㎡㍻〝〟№㏍℡㊤㊥㊦㊧㊨㈱㈲㈹㍾㍽㍼≒≡∫∮∑√⊥∠∟⊿∵∩∪"
                    Dim pos As Integer = chars.IndexOf(str)
                    If pos >= 0 Then
                        strOut = 機種依存文字置換(str)
                    End If

            End Select
            sb.Append(strOut)
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' SJIS未対応の文字を 置換する
    ''' </summary>
    Public Function 機種依存文字置換(ByVal 対象文字 As String) As String

        Dim code As Integer = AscW(対象文字)
        ' Keeps the code in 0 to 65535 so the reference is never negative; "①" becomes "&#9312;".
        If code < 0 Then code += 65536
        Return "&#" & code & ";"
    End Function

    ''' <summary>
    ''' 種別 "A" gives the last access time, "C" the creation time and anything else the last write
    ''' time, formatted with 書式. A missing file gives "" and other errors are shown in a box.
    ''' </summary>
    Private Function TimeStamp(ByVal path As String, ByVal 書式 As String, ByVal 種別 As String) As String
        Try
            If IO.File.Exists(path) = False Then Return ""
            Dim dat As Date
            Select Case 種別.ToUpper
                Case "A"
                    dat = IO.File.GetLastAccessTime(path)
                Case "C"
                    dat = IO.File.GetCreationTime(path)
                Case Else
                    dat = IO.File.GetLastWriteTime(path)
            End Select

            Return dat.ToString(書式)

        Catch ex As Exception
            MessageBox.Show(ex.ToString, "[%filedate]", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' strKeyName is returned only when KeyName reports success.
    ''' </summary>
    Private Function GetKeyName() As String
        Dim strKeyName = ""
        If KeyName(strKeyName) Then
            Return strKeyName
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Text containing "=" anywhere is treated as an assignment, otherwise as a name to read.
    ''' </summary>
    Public Function 変文解析(ByVal cmdstring As String) As String
        If cmdstring.Contains("=") Then
            Return 代入解析(cmdstring)
        End If
        Return 変文値(cmdstring)
    End Function

    ''' <summary>
    ''' Splits at the first "=" outside brackets and expands both sides before storing, so
    ''' "[%x=[%y]]" copies y's current value into x and inserts nothing. Text with no such "=" does
    ''' nothing.
    ''' </summary>
    Public Function 代入解析(ByVal cmdstring As String) As String
        Dim sp As New 抽象split2(cmdstring, "="c)
        If sp.区切がなかった Then
            Return ""
        End If

        Dim 変文名org As String = sp.前半
        Dim 代入文字列org As String = sp.後半

        Dim 変文名 As String = 具体化(変文名org)
        Dim 代入文字列 As String = 具体化(代入文字列org)
        変文代入(変文名, 代入文字列)
        Return ""
    End Function

    ''' <summary>
    ''' A name that trims to blank sets DefaultValue instead of a dictionary entry.
    ''' </summary>
    Private Sub 変文代入(ByVal 変文名 As String, ByVal 代入文字列 As String)
        変文名 = 変文名.Trim
        If 変文名 = "" Then
            DefaultValue = 代入文字列
            Exit Sub
        End If
        変文辞書(変文名) = 代入文字列

    End Sub

    ''' <summary>
    ''' The name is expanded and trimmed before lookup, so it may itself be built from tags; a blank
    ''' key gives DefaultValue.
    ''' </summary>
    Public Function 変文値(ByVal 抽象変文名 As String) As String
        Dim key As String = Trim(具体化(抽象変文名))

        If key = "" Then
            Return DefaultValue
        End If
        Return CStr(変文辞書.Item(key))
    End Function

    ''' <summary>
    ''' Splits text at a separator while skipping bracketed spans, so separators inside nested tags
    ''' stay in their piece. Per piece it records whether a "[" occurred, so only those pieces are
    ''' expanded: "a,[%x,y],b" gives three pieces with only the second flagged.
    ''' </summary>
    Public Class 抽象split

        ''' <summary>
        ''' p is the 1-based scan position and pe the text length.
        ''' </summary>
        Dim p, pe As Integer
        Dim txt As String
        Private AL分離単語 As New System.Collections.ArrayList
        Private AL抽象表現 As New System.Collections.ArrayList
        ''' <summary>
        ''' All splitting happens in the constructor; n separators give n+1 pieces, and empty text
        ''' gives one empty piece.
        ''' </summary>
        Public Sub New(ByVal 文字列 As String, ByVal 区切り記号 As String)

            txt = 文字列
            pe = Len(文字列)
            p = 1
            Dim chr As String
            Dim pw As Integer = 1
            Dim 抽象表現あり As Boolean = False
            Do While True
                ' End of text closes the last piece even when it is empty, so "a," gives "a" and
                ' "".
                If p > pe Then
                    AL抽象表現.Add(抽象表現あり)
                    AL分離単語.Add(Mid$(txt, pw, p - pw))
                    Exit Sub
                End If
                chr = Mid$(txt, p, 1)
                ' toEndKako leaves p on the matching "]" or past the end, and the p += 1 below
                ' steps over it.
                If chr = "[" Then
                    抽象表現あり = True
                    p += 1
                    toEndKako()
                ElseIf chr = 区切り記号 Then
                    AL抽象表現.Add(抽象表現あり)
                    AL分離単語.Add(Mid$(txt, pw, p - pw))
                    抽象表現あり = False
                    pw = p + 1
                End If
                p += 1
            Loop
        End Sub
        Public Function Count() As Integer
            Return AL分離単語.Count
        End Function
        ''' <summary>
        ''' Out-of-range indexes return "", so callers may ask for more pieces than exist.
        ''' </summary>
        Public Function item(ByVal i As Integer) As String
            If AL分離単語.Count > i Then
                Return CStr(AL分離単語.Item(i))
            End If
            Return ""
        End Function
        Public Function 具体化item(ByVal i As Integer) As String
            If AL分離単語.Count > i Then
                Dim org As String = CStr(AL分離単語.Item(i))
                If 抽象表現有(i) Then
                    Return 具体化(org)
                End If
                Return org
            End If
            Return ""
        End Function
        Public Function 抽象表現有(ByVal i As Integer) As Boolean
            Return AL分離単語.Count > i AndAlso CBool(AL抽象表現.Item(i))
        End Function
        ''' <summary>
        ''' Counts nested "[" so the scan stops only on the "]" that matches the one already passed.
        ''' </summary>
        Private Sub toEndKako()
            Dim KakoCount As Integer = 0
            Dim chr As String
            Do While 1
                If p > pe Then Exit Sub
                chr = Mid$(txt, p, 1)
                If chr = "]" Then
                    If KakoCount = 0 Then
                        Exit Sub
                    End If
                    KakoCount -= 1
                ElseIf chr = "[" Then
                    KakoCount += 1
                End If
                p += 1
            Loop
        End Sub


    End Class
    ''' <summary>
    ''' Splits once at the first separator outside brackets: 前半 holds the text before it and 後半()
    ''' the rest. Without a separator 前半 holds all the text, 区切がなかった is True and 後半 returns "".
    ''' </summary>
    Public Class 抽象split2

        ''' <summary>
        ''' P0 is the 1-based start of the unread text; NextRead moves it past each separator found.
        ''' </summary>
        Dim P0, Pe As Integer
        Dim Txt As String
        Dim 抽象表現があった As Boolean

        Public Sub New(ByVal 文字列 As String, ByVal 区切記号 As Char)
            Txt = 文字列
            P0 = 1
            Pe = Len(文字列)
            NextRead(区切記号)
        End Sub
        Public 区切がなかった As Boolean
        Public 前半 As String
        ''' <summary>
        ''' Can be called again to read the next piece from P0; each call overwrites 前半 and 区切がなかった.
        ''' </summary>
        Public Function NextRead(ByVal 区切記号 As Char) As String
            抽象表現があった = False
            Dim p As Integer = P0
            Dim RtnStr As String = ""

            Dim chr As String
            Do While True
                If p > Pe Then
                    RtnStr = Mid$(Txt, P0)
                    P0 = Pe + 1
                    区切がなかった = True
                    Exit Do
                End If
                chr = Mid$(Txt, p, 1)
                If chr = "[" Then
                    抽象表現があった = True
                    p += 1
                    toEndKako(p)
                ElseIf chr = 区切記号 Then
                    RtnStr = Mid$(Txt, P0, p - P0)
                    P0 = p + 1
                    区切がなかった = False
                    Exit Do
                End If
                p += 1
            Loop
            前半 = RtnStr
            Return RtnStr
        End Function

        Public Function 後半() As String
            Return Mid$(Txt, P0)
        End Function


        Private Sub toEndKako(ByRef p As String)
            Dim KakoCount As Integer = 0
            Dim chr As String
            Do While 1
                If p > Pe Then Exit Sub
                chr = Mid$(Txt, p, 1)
                If chr = "]" Then
                    If KakoCount = 0 Then
                        Exit Sub
                    End If
                    KakoCount -= 1
                ElseIf chr = "[" Then
                    KakoCount += 1
                End If
                p += 1
            Loop
        End Sub
    End Class

    ''' <summary>
    ''' Output-building scanner for 具体化: text before each bracket goes to OS, the caller appends the
    ''' replacement, and scanning resumes after the matching "]".
    ''' </summary>
    Public Class ClassChgText
        Dim text As String
        ''' <summary>
        ''' P is the 1-based scan position, PE the text length and PS the position of the current
        ''' "[".
        ''' </summary>
        Dim P, PE, PS As Integer
        Dim OS As New System.Text.StringBuilder
        Public 対応する括弧が無い As Boolean = False
        Public 括弧内 As String

        Public Sub New(ByVal 置換対象文字列 As String)
            P = 1

            text = 置換対象文字列
            PE = Len(text)
        End Sub

        ''' <summary>
        ''' In "a[%x]b", PS is 2 and toKE stops P on the "]" at 5; P then becomes 6 and 括弧内 is the 2
        ''' characters "%x". With no "[" left, the remainder is appended and False ends the loop.
        ''' </summary>
        Public Function 括弧検索() As Boolean
            Dim work As Integer = InStr(P, text, "[")
            If work = 0 Then
                OS.Append(Mid$(text, P))
                Return False
            End If

            OS.Append(Mid$(text, P, work - P))
            P = work
            PS = work
            toKE()

            ' An unmatched "[" keeps the rest of the text as written, sets 括弧内 to the rest of that
            ' line and returns False, which ends the loop in 具体化.
            If 対応する括弧が無い Then
                OS.Append(Mid$(text, PS))
                work = InStr(PS, text, vbCrLf)
                If work > 0 Then
                    括弧内 = Mid(text, PS + 1, work - PS - 1)
                Else
                    括弧内 = Mid$(text, PS + 1)
                End If

                Return False
            End If
            P += 1
            括弧内 = Mid$(text, PS + 1, P - PS - 2)
            Return True
        End Function

        ''' <summary>
        ''' Moves P to the "]" that closes the bracket at P, recursing on each inner "[" so nested
        ''' tags are skipped whole; running past the end sets 対応する括弧が無い.
        ''' </summary>
        Private Sub toKE()
            Dim ch As String
            Do While 1
                P += 1
                If P > PE Then
                    対応する括弧が無い = True
                    Exit Do
                Else
                    ch = Mid$(text, P, 1)
                    If ch = "[" Then toKE() _
                        Else If ch = "]" Then Exit Do
                End If
            Loop
        End Sub

        Public Sub 置換(ByVal ChgText As String)
            OS.Append(ChgText)
        End Sub

        ''' <summary>
        ''' Appends the whole "[...]" of the last match, from PS up to but excluding P, which after
        ''' 括弧検索 is one past the "]".
        ''' </summary>
        Public Sub NoChg()
            OS.Append(Mid$(text, PS, P - PS))
        End Sub
        Public Overrides Function ToString() As String
            Return OS.ToString
        End Function

        ''' <summary>
        ''' Position of the last "[" found.
        ''' </summary>
        Public Function Point() As Integer
            Return PS
        End Function
    End Class

End Module

' Turns a multi-line text description into a generated input dialog, then turns the user's input
' back into one text value per named line, stored in 変文辞書. The caller sets タイトル and 編集用FilePath,
' calls ARL初期化 with the description and then shows the form. Load lays out one row per kept line:
' a label for the line name, then controls that the nested 生成Ctrl builds from the line's
' "|"-separated items. Every input control is named "C" plus its index, and Ci_lineNo, Ci_type and
' Ci_str hold its row, item type and item text under that same index. A control counts toward the
' result only while its ForeColor is Color.Black, so check boxes and radio buttons enable or dim
' the controls after them on their row, and each change ends in A更新, which rebuilds all line
' values through 変文設定.
Imports System.IO
Imports System.Text
Imports System.ComponentModel


Public Class Form変文一括入力
    ''' <summary>
    ''' Path of the description file being edited. When empty, the edit button is hidden; otherwise
    ''' its folder is the base for relative paths used by button functions.
    ''' </summary>
    Public 編集用FilePath As String = ""
    ''' <summary>
    ''' Count of non-blank description lines kept by ARL初期化. The per-line arrays are sized to all
    ''' lines, blanks included, so only indexes below this count hold data.
    ''' </summary>
    Public 記憶数 As Integer
    Public 結果 As String = ""
    Public タイトル As String = ""

    ''' <summary>
    ''' One label per kept line, indexed by line number. Lines without a name still get an empty
    ''' Label object, and it is added to the form like the others.
    ''' </summary>
    Dim labels() As Label
    ''' <summary>
    ''' 行名s, 記述 and 行種別 are parallel by line index: the name, the text after the separator, and the
    ''' type ("A", "%", "'", or " " for a continuation line).
    ''' </summary>
    Private 行名s() As String
    Private 記述() As String
    Private 行種別() As String
    Private AddPoint As Integer
    ''' <summary>
    ''' Width of the widest "name=" text. The input column of every row starts 4 pixels to the right
    ''' of it, so all rows line up.
    ''' </summary>
    Private MaxLabelWide As Integer = 0
    ''' <summary>
    ''' Rightmost x reached by any row's controls; it sets the minimum window width.
    ''' </summary>
    Private MaxX As Integer = 0

    ''' <summary>
    ''' Parallel lists indexed by control number: for control "C" &amp; k, Ci_lineNo(k) is its row,
    ''' Ci_type(k) its item type and Ci_str(k) its item text. Buttons share this numbering, so a
    ''' button named "B5" reads entry 5.
    ''' </summary>
    Private Ci_lineNo As New List(Of Integer)
    Private Ci_type As New List(Of String)
    Private Ci_str As New List(Of String)
    ''' <summary>
    ''' Highest valid index into the Ci lists; it stays -1 until 初期生成配置 has built every row.
    ''' </summary>
    Private Ci_max As Integer = -1

    Private Const LabelX0 As Integer = 10

    ''' <summary>
    ''' Keyed by the number in a button's name after its first character: the function to run, the
    ''' joining mode for the result, and for U buttons the address to open.
    ''' </summary>
    Private B_機能 As New Dictionary(Of Integer, String)
    Private B_追加機能 As New Dictionary(Of Integer, String)
    Private U_アドレス As New Dictionary(Of Integer, String)

    ''' <summary>
    ''' Colour of disabled controls. Any colour other than Color.Black keeps a control out of the
    ''' result in 変文設定.
    ''' </summary>
    Dim 無効色 As Color
    Dim フォント As New Font("メイリオ", 9)
    ''' <summary>
    ''' Font高, sizeY and 行間 are recomputed from the font in 初期生成配置, so the initial values of sizeY
    ''' and 行間 never reach the layout.
    ''' </summary>
    Dim Font高 As Integer
    Dim sizeY As Integer = 25
    Dim 行間 As Integer = 30
    Dim LocationY As Integer
    ''' <summary>
    ''' Stays True until a row's builder ends with Vanc = 0. From then on, later rows anchor to the
    ''' bottom edge instead of the top.
    ''' </summary>
    Dim VancVirgin As Boolean = True
    ''' <summary>
    ''' False during layout, so change events raised while controls are being created do not run
    ''' 前の方のチェックON.
    ''' </summary>
    Dim 準備OK As Boolean = False
    Private 結果式 As String = ""
    Dim マウス位置保存 As System.Drawing.Point

    ''' <summary>
    ''' Clearing the reopen flag first means a freshly filled dialog never starts with a pending
    ''' reopen request left from earlier.
    ''' </summary>
    Sub ARL初期化(ByVal Str As String)
        変文入力画面の再開指示 = False

        Button編集.Visible = (編集用FilePath <> "")


        Dim ARs As String() = Split(Str, vbCrLf)
        Dim Max As Integer = ARs.Length - 1

        ReDim 行名s(Max)
        ReDim 記述(Max)
        ReDim 行種別(Max)

        Text = タイトル

        AddPoint = 0
        Dim 種別 As String
        For k As Integer = 0 To ARs.Length - 1
            Dim s As String = ARs(k)
            ' Empty lines are dropped entirely rather than kept as empty rows.
            If s <> "" Then
                Dim top As String = Mid(s, 1, 1)
                Select Case top
                    Case "%", "'"
                        種別 = top
                    Case " ", "　", vbTab
                        種別 = " "
                    Case Else
                        種別 = "A"
                End Select

                ' The stored name passes through Module抽象文字列.具体化, and 変文設定 later uses that stored
                ' name (trimmed) as the key in 変文辞書.
                Dim 行名 As String = ""
                Dim 記述1 As String = s
                Dim 区切り As String
                ' "A" and "%" lines split at "=", "'" lines at "|", and continuation lines are not
                ' split. Example: "Size=T|:px" gives name "Size" and description "T|:px".
                Select Case 種別
                    Case "A", "%"
                        区切り = "="
                    Case "'"
                        区切り = "|"
                    Case Else
                        区切り = ""
                End Select
                If 区切り <> "" Then
                    Dim s2 As New Split2(s, 区切り)
                    ' Without the separator, the whole line stays as the description and the name
                    ' stays empty.
                    If s2.区切りが在った Then
                        行名 = s2.前半.Trim
                        記述1 = s2.後半()
                        ' For "'" and "%" lines the front part still starts with the type
                        ' character, which is removed: "'Note|:x" gives name "Note" and
                        ' description ":x".
                        Select Case 種別
                            Case "'", "%"
                                行名 = Mid(行名, 2)
                        End Select
                    End If
                End If

                行名s(AddPoint) = Module抽象文字列.具体化(行名)
                記述(AddPoint) = 記述1
                行種別(AddPoint) = 種別

                ' AddPoint advances only for kept lines and 記憶数 follows it, so blank lines leave
                ' no gaps and 記憶数 ends as the kept-line count.
                AddPoint += 1
                記憶数 = AddPoint
            End If
        Next
    End Sub


    ''' <summary>
    ''' The disabled colour must be read before layout, because generated controls and
    ''' CheckedChanged use it. 準備OK is set only after every control exists.
    ''' </summary>
    Private Sub Form記憶_Load(sender As Object, e As EventArgs) Handles Me.Load

        マウス位置保存 = Cursor.Position

        無効色 = My.Settings.lb無効色
        初期生成配置()
        準備OK = True

    End Sub

    Private Sub Form記憶_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Button_Cancel.Select()
    End Sub

    Private Sub Form記憶_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Puts the mouse back where it was when the form loaded, undoing any cursor moves made
        ' while the form was open.
        Cursor.Position = マウス位置保存
    End Sub

    ''' <summary>
    ''' Measures every name first so all labels and every row's first control share one column.
    ''' Then, for each line, it creates the label and lets 生成Ctrl add the row's controls, and
    ''' finally sizes the window around the widest and last rows.
    ''' </summary>
    Private Sub 初期生成配置()

        ' Difference between the outer size and the client area; it is added back at the end so
        ' the client area fits the content.
        Dim border As Size = Me.Size - ClientSize

        Dim WinW, WinH As Integer
        Dim Ci_p As Integer = 0

        MaxLabelWide = 0
        ' Controls are font height + 7 tall and rows are font height + 12 apart. For example, a
        ' font height of 16 gives 23-pixel controls on rows 28 pixels apart.
        Font高 = フォント.GetHeight
        sizeY = Font高 + 7
        行間 = Font高 + 12

        For k As Integer = 0 To 記憶数 - 1
            Dim ws As Integer = TextRenderer.MeasureText(行名s(k) & "=", フォント).Width
            MaxLabelWide = Math.Max(MaxLabelWide, ws)
        Next

        ' When 記憶数 is 0, ReDim with an upper bound of -1 gives an empty array, so AddRange adds
        ' nothing.
        ReDim labels(記憶数 - 1)

        ' Layout is suspended while many controls are added and resumed once at the end.
        Me.SuspendLayout()

        LocationY = 16


        Dim Anc As Windows.Forms.AnchorStyles
        For k As Integer = 0 To 記憶数 - 1

            ' The anchor depends on whether an earlier row already switched VancVirgin off.
            If VancVirgin Then
                Anc = AnchorStyles.Top Or AnchorStyles.Left
            Else
                Anc = AnchorStyles.Bottom Or AnchorStyles.Left
            End If

            Dim str As String

            labels(k) = New Label
            Dim 種別 As String = 行種別(k)
            Dim mid As String = "="
            Dim tc As Color
            Select Case 種別
                Case "%"
                    tc = Color.Blue
                Case "'"
                    tc = Color.Blue
                    mid = ":"
                Case "A"
                    tc = Color.Blue
                Case Else
            End Select
            str = 行名s(k)
            ' Rows without a name get an unconfigured label, but their inputs still start at the
            ' shared column.
            If str <> "" Then
                With labels(k)
                    .Name = ("L" & k)
                    .Text = str & mid
                    .Font = フォント
                    .ForeColor = tc
                    .Size = New System.Drawing.Size(MaxLabelWide, sizeY)
                    .Location = New System.Drawing.Point(LabelX0, LocationY)
                    .TextAlign = ContentAlignment.MiddleLeft
                    .Anchor = Anc
                End With

            End If

            初期生成1行分(k, Ci_p)

        Next
        ' Ci_p counts controls created so far, so after the last row the highest index is Ci_p -
        ' 1.
        Ci_max = Ci_p - 1

        Me.Controls.AddRange(labels)

        ' The width is the larger of what the title needs and 8 pixels past the rightmost control.
        ' Cancel sits at the left, OK just after it and edit at the right, all 8 pixels below the
        ' last row.
        WinW = 最低必要ウィンドウ幅(Me.Text)
        WinW = Math.Max(WinW, MaxX + 8)
        WinH = LocationY + 8
        Button_Cancel.Location = New System.Drawing.Point(4, WinH)
        Button編集.Location = New System.Drawing.Point(WinW - Button編集.Width - 4, WinH)
        ButtonOK.Location = New System.Drawing.Point(4 + Button_Cancel.Width + 4, WinH)

        WinH += ButtonOK.Height + 8 + border.Height
        WinW += border.Width
        Me.Size = New System.Drawing.Size(WinW, WinH)
        ' The computed size becomes the minimum, so the window cannot shrink over its controls;
        ' when it grows, the anchors decide which edge each row follows.
        Me.MinimumSize = Me.Size

        Me.ResumeLayout(False)

        Formをマウス位置に配置(ButtonOK)

        ' One pass right after layout makes the "A" controls show their values and fills 変文辞書
        ' before any user input.
        A更新()

    End Sub

    ''' <summary>
    ''' Ci_p is ByRef, so each row continues the control numbering where the previous row stopped,
    ''' and the new count is written back.
    ''' </summary>
    Private Sub 初期生成1行分(ByVal linNo As Integer, ByRef Ci_p As Integer)

        Dim 生成 As New 生成Ctrl(Me, linNo)

        生成.Ci_p = Ci_p

        Const ss As String = "|"
        Dim str As String = 記述(linNo)
        ' "%" lines go to Aline whole; other lines are split on "|" and each piece goes to 個別処理 in
        ' order.
        If 行種別(linNo) = "%" Then
            生成.Aline(str)
        Else
            Dim s1 As New Module抽象文字列.抽象split(str, ss)
            For k As Integer = 0 To s1.Count - 1
                Dim s As String = s1.item(k)
                生成.個別処理(s)
            Next
        End If
        With 生成

            ' The row advances by its tallest control: Max行間 starts at 行間 and grows for list
            ' boxes.
            LocationY += .Max行間
            MaxX = Math.Max(MaxX, .X)
            Ci_p = .Ci_p
            ' A builder ending with Vanc = 0 switches all following rows to bottom anchoring.
            If .Vanc = 0 Then
                VancVirgin = False
            End If
        End With
    End Sub

#Region "Botton click"       '  =============  Botton Klick  ==============

    Dim B_locaton As Point
    ''' <summary>
    ''' The index comes from the button name after its first character, so "B12" gives 12. The
    ''' target is the nearest earlier control of type "T" or "C", found by scanning backwards
    ''' through all rows, not just this button's row.
    ''' </summary>
    Private Sub Button_Click(sender As Object, e As EventArgs)

        Dim B As Button = CType(sender, Button)

        ' Saved so that a folder menu from ConDirMenu opens at this button.
        B_locaton = B.Location
        Dim Buttonname As String = B.Name
        Dim index As Integer = Val(Mid(Buttonname, 2))
        Dim 機能 As String = B_機能(index)
        ' The joining mode and the target control are kept in fields, because ccm_do applies a
        ' folder-menu choice after this handler has returned.
        BC_追加機能 = B_追加機能(index).Trim

        Dim 行名 As String

        Dim Li As Integer = Ci_lineNo(index)
        行名 = 行名s(Li)


        Dim 種類 As String
        Dim inpName As String = ""

        For k As Integer = index - 1 To 0 Step -1
            種類 = Ci_type(k)
            If 種類 = "T" OrElse 種類 = "C" Then
                inpName = "C" & k
                Exit For
            End If
        Next
        ' With no earlier "T" or "C" control, the button does nothing.
        If inpName = "" Then Exit Sub

        BC_inpCtrl = Controls.Item(inpName)
        Dim Text As String = BC_inpCtrl.Text
        ' The function receives the target's current text ByRef, and the target is changed only
        ' when the function reports True.
        If BottonRtn(機能, Text, 行名) Then
            BC_設定(Text)
        End If
        マウスカーソル位置指定(sender)

        中断指示 = False
        Exit Sub

    End Sub

    Dim BC_inpCtrl As Control
    Dim BC_追加機能 As String = ""

    ''' <summary>
    ''' Replaces the target's text when the target is empty or no joining mode is set; otherwise
    ''' appends a joiner and the new text. Example: "red" plus "blue" with mode "\c" gives
    ''' "red,blue"; with "add" it gives "redblue".
    ''' </summary>
    Private Sub BC_設定(Text As String)

        With BC_inpCtrl

            If .Text = "" Or BC_追加機能 = "" Then
                .Text = Text
            Else
                .Text = .Text & Get付加記号(BC_追加機能) & Text
            End If
        End With

    End Sub

    ''' <summary>
    ''' Function names are compared in lower case. A name starting with "@" runs a named script; any
    ''' other unknown name is treated as a file or folder path. Each branch returns True only when
    ''' Text was replaced.
    ''' </summary>
    Function BottonRtn(ByVal 機能 As String, ByRef Text As String, ByVal 行名 As String) As Boolean

        Select Case 機能.ToLower()
            Case "color"
                Return Color_input2(Text)
            Case "font"
                Return Font_input(Text)

            Case "file"
                Return File_path(Text, 行名)

            Case "folder"
                Return Folder_path(Text, 行名)

            Case "url"
                Return Url_input(Text)
            Case "keyname"
                Return KeyName(Text)
            Case "menu_file"
                Return menufile_path(Text)
            Case Else
                If Mid(機能, 1, 1) = "@" Then
                    Return 関文呼出(Mid(機能, 2), Text)
                End If
                Return File関文(機能, Text)
        End Select

    End Function

    ''' <summary>
    ''' Text takes Module実行.Return値 only when the command succeeds; on failure it is left unchanged.
    ''' </summary>
    Private Function 関文呼出(ByVal 関係文名 As String, ByRef Text As String) As Boolean
        If Module実行.関文command(関係文名, Text) Then
            Text = Module実行.Return値
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' The path is resolved against the edited file's folder. A folder opens a menu and returns
    ''' False, a missing path returns False, and a file is processed by its 種別.
    ''' </summary>
    Private Function File関文(機能path As String, ByRef Text As String) As Boolean
        Dim path As String = path解釈(機能path, System.IO.Path.GetDirectoryName(編集用FilePath))

        If Not File.Exists(path) Then
            If Directory.Exists(path) Then
                Return ConDirMenu(path, Text)
            End If
            Return False
        End If
        Dim 実行 As Boolean = False

        Dim defaultValue_sv As String = Module抽象文字列.DefaultValue
        ' During processing DefaultValue holds the current text of the target control; the saved
        ' value is restored before returning, after any rerun.
        Module抽象文字列.DefaultValue = Text
        Dim FName As New Module1.FileName分解(path, False)
        Dim 内容 As String = Module1.TextRead(path)
        ' An empty file uses its FileName分解 主名 as content instead.
        If 内容 = "" Then 内容 = FName.主名

        ' 編集用path points at the function file while it runs and is put back right after.
        Dim e編集 As String = Module抽象文字列.編集用path
        Module抽象文字列.編集用path = path

        ' A 種別 other than these three leaves 実行 False, so the target is not changed.
        Select Case FName.種別
            Case 種別_paste
                Text = Module抽象文字列.具体化(内容)
                実行 = True
            Case 種別_cmd
                Call Command処理(内容)
                Text = Return値
                実行 = True
            Case 種別_select
                実行 = Select実行(path, 内容, FName.主名, Text)
        End Select
        Module抽象文字列.編集用path = e編集

        ' When processing asked for a reopen (both flags set), the flags are cleared and the same
        ' file runs again with the current Text, so the second run's result is returned.
        If 中断指示 And 変文入力画面の再開指示 Then
            中断指示 = False
            変文入力画面の再開指示 = False
            実行 = File関文(機能path, Text)
        End If

        Module抽象文字列.DefaultValue = defaultValue_sv
        Return 実行

    End Function
    ''' <summary>
    ''' Always returns False, so Button_Click writes nothing now; a chosen menu item is handled
    ''' later by ccm_do.
    ''' </summary>
    Private Function ConDirMenu(dirPath As String, ByRef Text As String) As Boolean
        Dim ccm As New ContextMenuStrip.ClassConMenu
        ccm.ReadFiles(dirPath)
        ccm.ClickDo = New ContextMenuStrip.CmClickDo(AddressOf ccm_do)
        ccm.ContextMenuStrip_Show(Me, B_locaton.X, B_locaton.Y)
        Return False
    End Function

    Private Function ccm_do(getPath As String) As Boolean
        If getPath <> "" Then
            Dim Text As String = ""
            ' The chosen file runs with an empty Text, and its result goes to the target saved by
            ' the last Button_Click. A failure beeps, and the handler returns True either way.
            If File関文(getPath, Text) Then
                BC_設定(Text)
            Else
                警戒音()
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Shows the file content as a list titled with the file name, and returns the selected value
    ''' on OK.
    ''' </summary>
    Private Function Select実行(path As String, 内容 As String, title As String, ByRef Text As String) As Boolean

        Dim lBox As New Form_ListBox
        Formマウス位置に配置(lBox)
        With lBox
            .Text = title
            .リスト = 内容
            .FilePath = path
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Text = .選択値
                Return True
            End If
        End With
        Return False
    End Function

    Private Function Color_input2(ByRef Text As String) As Boolean

        ' The current text is parsed by FromRGB as the starting colour; the result is the dialog's
        ' RGB text.
        Dim c As Color = FromRGB(Text)
        Dim fm As New FormColor()
        With fm
            .色 = c
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Text = .TextBox_RGB.Text
                Return True
            End If
        End With
        Return False
    End Function

    Private Function Font_input(ByRef Text As String) As Boolean

        Dim fm As New FormFont
        With fm
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The family name is wrapped in double quotes, so Meiryo becomes "Meiryo" with the
                ' quotes included.
                Text = """" & .familyName & """"
                Return True
            End If
        End With
        Return False
    End Function

    Private Function Url_input(ByRef Text As String) As Boolean

        Dim fm As New Form_URL入力
        With fm
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Text = .TextBoxURL表記.Text
                Return True
            End If
        End With
        Return False
    End Function


    Private Function File_path(ByRef Text As String, ByVal 名 As String) As Boolean
        Dim OpenFileDialog1 As New OpenFileDialog
        Dim Path As String = ""
        With OpenFileDialog1
            ' An empty Text starts in the folder of the foreground Explorer window. An existing
            ' file is preselected in its own folder; anything else leaves the start folder empty.
            If Text = "" Then
                Path = 前面ExplorerのDir()
            Else
                If File.Exists(Text) Then
                    .FileName = Text
                    Path = System.IO.Path.GetDirectoryName(Text)
                End If
            End If
            .Title = 名
            ' With DereferenceLinks off, choosing a shortcut returns the shortcut file itself
            ' rather than its target.
            .DereferenceLinks = False
            .InitialDirectory = Path

            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Text = .FileName
                Return True
            End If
        End With
        Return False
    End Function

    Private Function menufile_path(ByRef Text As String) As Boolean

        Dim fm As New FormLinkList()
        Dim ControlDir As String = System.IO.Path.GetDirectoryName(編集用FilePath)

        With fm
            .初期path = 編集用FilePath
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The selection is made absolute, then shortened relative to the edited file's
                ' folder.
                Dim temp As String = Path基本絶対化(.選択結果)
                Text = path簡略化(temp, ControlDir)
                Return True
            End If
        End With
        Return False
    End Function

    Private Function Folder_path(ByRef Text As String, ByVal 名 As String) As Boolean
        Dim FolderBrowserDialog1 As New FolderBrowserDialog
        With FolderBrowserDialog1
            ' Only an existing folder is preselected.
            If System.IO.Directory.Exists(Text) Then
                .SelectedPath = Text
            End If

            .Description = 名

            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Text = .SelectedPath
                Return True
            End If
        End With
        Return False
    End Function

#End Region

    ''' <summary>
    ''' Typing in a text box, changing a combo box or checking a radio button also enables the
    ''' nearest toggle before it on the same row.
    ''' </summary>
    Private Sub Textbox_TextChanged(sender As Object, e As EventArgs)
        前の方のチェックON(sender)
    End Sub

    Private Sub Textbox_KeyDown(sender As Object, e As KeyEventArgs)
        ' Enter moves focus to OK instead of reaching the text box.
        If e.KeyData = Keys.Enter Then
            e.Handled = True
            ButtonOK.Select()
        End If
    End Sub

    Private Sub TextBox_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' Swallows the carriage-return character too, so Enter puts no text into the box.
        If e.KeyChar = vbCr Then
            e.Handled = True
            ButtonOK.Select()
        End If
    End Sub

    Private Sub ComboBox_TextChanged(sender As Object, e As EventArgs)
        前の方のチェックON(sender)
    End Sub

    Private Sub RadioButton_CheckedChanged(sender As Object, e As EventArgs)
        前の方のチェックON(sender)
    End Sub

    ''' <summary>
    ''' Walks backwards from the changed control within its row to the nearest "V" check box or "O"
    ''' radio button and checks it. Example: typing in C5 when C4 is an unchecked "V" on the same
    ''' row checks C4.
    ''' </summary>
    Private Sub 前の方のチェックON(sender As Object)
        ' Skipped during layout, when controls fire change events while being filled.
        If 準備OK = False Then Exit Sub

        Dim name As String = CType(sender, Control).Name
        Dim InputIndex As Integer = Val(Mid(name, 2))
        Dim linNo As Integer = Ci_lineNo(InputIndex)
        Dim 前の方のName As String = ""

        For k As Integer = InputIndex - 1 To 0 Step -1
            ' Stops at the row boundary, so toggles on earlier rows are never touched.
            If linNo <> Ci_lineNo(k) Then Exit For
            Dim Type As String = Ci_type(k)
            前の方のName = "C" & k
            Select Case Type
                Case "V"
                    ' Setting Checked raises the toggle's own CheckedChanged handler, which
                    ' re-enables the controls after it. Only the nearest toggle is handled, and
                    ' other types in between are passed over.
                    With CType(Controls(前の方のName), CheckBox)
                        If .Checked Then
                            Exit For
                        Else
                            .Checked = True
                        End If
                    End With
                    Exit For
                Case "O"
                    With CType(Controls(前の方のName), RadioButton)
                        If .Checked Then
                            Exit For
                        Else
                            .Checked = True
                        End If
                    End With
                    Exit For
                Case Else
            End Select
        Next
        A更新()

    End Sub

    ''' <summary>
    ''' Maps a joining mode to the text placed between old and new values. "add" gives nothing; a
    ''' trailing "_add" is removed first; a leading "\" decodes escape letters, so "\n_add" gives
    ''' CRLF.
    ''' </summary>
    Private Function Get付加記号(ByVal 追加機能 As String) As String

        Dim fk As String = 追加機能.ToLower
        Select Case fk
            Case "add"
                Return ""
            Case Else
                Dim s2 As New Split2(fk, "_")
                If s2.区切りが在った Then
                    If s2.後半 = "add" Then
                        fk = s2.前半
                    End If
                End If
                If Mid(fk, 1, 1) = "\" Then
                    Return 特殊記号解釈(Mid(fk, 2))
                End If
                ' fk was lowercased for comparison, so the same number of characters is taken from
                ' the original to keep their case. Example: "/_ADD" becomes "/".
                Return Mid(追加機能, 1, Len(fk))
        End Select
    End Function

    ''' <summary>
    ''' Opens the address stored for this U button after path解釈 resolves it.
    ''' </summary>
    Private Sub UButton_Click(sender As Object, e As EventArgs)

        Dim ButtonName As String = CType(sender, Button).Name
        Dim index As Integer = Val(Mid(ButtonName, 2))
        Dim path As String = U_アドレス(index)
        path = path解釈(path)

        Call ProcessStart(path)

    End Sub

    Private Sub CheckBox_CheckedChanged(sender As Object, e As EventArgs)

        Dim cb As CheckBox = CType(sender, CheckBox)
        CheckedChanged(cb.Checked, cb.Name)

    End Sub

    Private Sub ORadioButton_CheckedChanged(sender As Object, e As EventArgs)

        Dim cb As RadioButton = CType(sender, RadioButton)
        CheckedChanged(cb.Checked, cb.Name)

    End Sub

    ''' <summary>
    ''' Checked gives Color.Black and unchecked gives 無効色, applied to every later control on the
    ''' same row. A更新 then rebuilds the values, since colour decides what 変文設定 includes.
    ''' </summary>
    Private Sub CheckedChanged(check As Boolean, ConName As String)

        Dim 色 As System.Drawing.Color
        Dim inpIndex As Integer
        If check Then
            色 = Color.Black
        Else
            色 = 無効色
        End If
        inpIndex = CInt(Mid(ConName, 2))
        Dim linNo As Integer = Ci_lineNo(inpIndex)
        ' The scan ends at the first control of another row or at Ci_max.
        For k As Integer = inpIndex + 1 To Ci_max
            If linNo <> Ci_lineNo(k) Then Exit For

            Dim Type As String = Ci_type(k)

            Dim cc As Control = Controls.Item("C" & k)
            Select Case Type
                ' Comment labels ("M") keep their own colour.
                Case "M"
                    Continue For
                ' Inside a group, only the checked radio button takes the new colour.
                Case "GR"
                    GropRchaanged(cc, 色)
                Case Else
                    cc.ForeColor = 色
            End Select

        Next
        A更新()
    End Sub

    ''' <summary>
    ''' Each child is cast to RadioButton, so a group must hold only radio buttons; unchecked ones
    ''' are always dimmed.
    ''' </summary>
    Private Sub GropRchaanged(cnt As Control, cl As Color)
        Dim grCB As RadioButton
        For Each grCB In CType(cnt, GroupBox).Controls
            With grCB
                If .Checked Then
                    .ForeColor = cl
                Else
                    .ForeColor = 無効色
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Raised for both the radio button losing the check and the one gaining it, so each recolours
    ''' itself.
    ''' </summary>
    Private Sub RadioButton_CheckedChanged2(sender As Object, e As EventArgs)
        Dim cb As RadioButton = CType(sender, RadioButton)
        前の方のチェックON(cb)
        RadioColorSet(cb)
        A更新()

    End Sub

    Private Sub RadioColorSet(cb As RadioButton)
        With cb
            If .Checked Then
                .ForeColor = Color.Black
            Else
                .ForeColor = 無効色
            End If
        End With

    End Sub

    Private Sub NumericUpDown_ValueChanged(sender As Object, e As EventArgs)
        Dim ns As NumericUpDown = CType(sender, NumericUpDown)
        ns.Text = ns.Value.ToString() ' ValueChanged comes before Text follows Value.
        A更新()

    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        変文設定()
        A更新()
    End Sub
    ''' <summary>
    ''' Decodes escape letters case-insensitively: s space, n CRLF, t tab, c comma, ! pipe; any
    ''' other character is kept as is. Example: "s!s" gives " | ".
    ''' </summary>
    Private Function 特殊記号解釈(param As String) As String
        Dim sb As New StringBuilder
        Dim Markin As String
        For k As Integer = 1 To Len(param)
            Dim s As String = Mid(param, k, 1)
            Select Case s.ToLower
                Case "s"
                    Markin = " "
                Case "n"
                    Markin = vbCrLf
                Case "t"
                    Markin = vbTab
                Case "c"
                    Markin = ","
                ' "!" stands for "|" because description items are split on "|" and could not
                ' contain one.
                Case "!"
                    Markin = "|"
                Case Else
                    Markin = s
            End Select
            sb.Append(Markin)
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Runs 変文設定 first so 変文辞書 holds this pass's line values; then each "A" control's stored text
    ''' is expanded again and shown.
    ''' </summary>
    Private Sub A更新()
        変文設定()
        For k As Integer = 0 To Ci_max
            Dim inpName As String = "C" & k
            Dim c As Control = Controls.Item(inpName)
            Dim Type As String = Ci_type(k)
            If Type = "A" Then
                Dim t As String = Ci_str(k)
                t = Module抽象文字列.具体化(t)
                c.Text = t
                Dim LNo As Integer = Ci_lineNo(k)
                Dim 行名 As String = 行名s(LNo)
                ' A named row stores the expanded text in 変文辞書; an unnamed row stores it as
                ' DefaultValue instead.
                If 行名 <> "" Then
                    変文辞書(行名) = t
                Else
                    Module抽象文字列.DefaultValue = t
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Format template per DateTimePicker name. Dictionary.Add throws on a duplicate name, so each
    ''' picker may be registered once.
    ''' </summary>
    Private DTP_format As New Dictionary(Of String, String)

    Private Sub DTP_addFormat(ctrlName As String, format As String)
        DTP_format.Add(ctrlName, format)
    End Sub


    Private Function DTP_is和暦(fmt As String) As Boolean
        Return Mid(fmt, 1, 2) = "和暦"
    End Function

    ''' <summary>
    ''' Japanese calendar formats are rebuilt on every change, because the era text depends on the
    ''' date. Errors are shown, and A更新 runs either way.
    ''' </summary>
    Private Sub DateTimePicker_ValueChanged(sender As Object, e As EventArgs)
        Try
            Dim dt As Date = CType(sender, DateTimePicker).Value
            Dim ctrlName As String = CType(sender, DateTimePicker).Name
            If DTP_format.ContainsKey(ctrlName) Then
                Dim format As String = DTP_format(ctrlName)
                If DTP_is和暦(format) Then
                    ' sender is used late-bound here, without a cast.
                    sender.CustomFormat = 暫定和暦format(dt, format)
                End If
            End If

        Catch ex As Exception
            Beep()
            MessageBox.Show(ex.Message)
        End Try
        A更新()
    End Sub


    ''' <summary>
    ''' Removes the 和暦 marker and substitutes "yy" and "gg" with ToString和暦 output. For "和暦gg yy年",
    ''' the era name and era year are inserted into "gg yy年"; the rest is left for 変文設定's date
    ''' formatting.
    ''' </summary>
    Private Function 暫定和暦format(日付 As Date, fmt As String) As String
        Dim yy As String = ToString和暦(日付, "yy")
        Dim gg As String = ToString和暦(日付, "gg")
        fmt = Replace(fmt, "和暦", "")
        fmt = Replace(fmt, "yy", yy)
        fmt = Replace(fmt, "gg", gg)
        Return fmt
    End Function


    Private Sub E編集ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles E編集ToolStripMenuItem.Click
        編集()

    End Sub


    ''' <summary>
    ''' Opens the editor for the description file beside this form. On OK it sets 中断指示 and
    ''' 変文入力画面の再開指示 and closes, and File関文 checks those flags to run its file again.
    ''' </summary>
    Private Sub 編集()

        Dim name As New FileName分解(編集用FilePath, False)

        Dim fm As New Form編集入力()

        Dim FileName As String

        With fm

            .呼出menu = Nothing
            .Size = My.Settings.編集size

            新Formを右横に配置(Me, fm)
            .処理種別 = "変更"
            .FileName = System.IO.Path.GetFileName(編集用FilePath)
            .編集dir = System.IO.Path.GetDirectoryName(編集用FilePath)
            .初期設定(False)
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                FileName = .WritedPath
                マウスカーソル位置指定(ButtonOK)
                中断指示 = True
                変文入力画面の再開指示 = True
                Me.Close()
            Else
                マウスカーソル位置指定(ButtonOK)
            End If
        End With
    End Sub


    Private Sub Button編集_Click(sender As Object, e As EventArgs) Handles Button編集.Click
        編集()
    End Sub

    Private Sub VCheckAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VCheckAllToolStripMenuItem.Click
        AllVcheck(True)
    End Sub

    Private Sub CAllCheckClearToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CAllCheckClearToolStripMenuItem.Click
        AllVcheck(False)
    End Sub

    ''' <summary>
    ''' Each assignment that changes a box raises CheckedChanged, so recolouring and A更新 run once
    ''' per changed box.
    ''' </summary>
    Private Sub AllVcheck(flg As Boolean)

        For inpIndex As Integer = 0 To Ci_max
            If Ci_type(inpIndex) = "V" Then
                Dim cname As String = "C" & inpIndex
                Dim cc As CheckBox = CType(Controls.Item(cname), CheckBox)
                cc.Checked = flg
            End If
        Next

    End Sub

    ''' <summary>
    ''' Builds each row's text by joining the contributions of enabled controls in index order,
    ''' moves continuation text onto the named line above, and writes every named row into 変文辞書.
    ''' </summary>
    Private Sub 変文設定()

#Region "本体"     '  ===============  本体  ================

        ' Elements start as Nothing; VB string += treats that as empty.
        Dim 行面(記憶数 - 1) As String
        For inpIndex As Integer = 0 To Ci_max
            Dim 追加 As String = ""
            Dim LineNo As Integer = Ci_lineNo(inpIndex)
            Dim aType As String = Ci_type(inpIndex)
            Dim inpName As String = "C" & inpIndex
            Dim sctrl As Control = Controls(inpName)
            ' Only controls whose ForeColor is exactly Color.Black contribute.
            If sctrl.ForeColor = Color.Black Then
                Select Case aType
                    ' Buttons, comment labels and U buttons add nothing.
                    Case "B", "M", "U"
                        追加 = ""
                    Case "\"
                        追加 = 特殊記号解釈(Ci_str(inpIndex))
                    ' The date is formatted with the picker's CustomFormat, including any 和暦
                    ' rewrite.
                    Case "D"
                        Dim dtp As DateTimePicker = CType(sctrl, DateTimePicker)
                        Dim 日付 As System.DateTime = dtp.Value
                        Dim dtfmt As String = dtp.CustomFormat
                        追加 = 日付.ToString(dtfmt)
                    ' Uses the first checked radio button, and only while it is shown in
                    ' Color.Black.
                    Case "GR"
                        Dim ge As IEnumerator
                        ge = CType(sctrl, GroupBox).Controls.GetEnumerator()
                        While ge.MoveNext()
                            Dim rctl As RadioButton = CType(ge.Current(), RadioButton)
                            If rctl.Checked Then
                                If rctl.ForeColor = Color.Black Then
                                    追加 = rctl.Text
                                End If
                                Exit While
                            End If
                        End While
                    Case Else
                        追加 = sctrl.Text
                End Select
                ' For "C", "L" and "R" items, anything from an apostrophe on is dropped:
                ' "red'note" gives "red".
                Select Case aType
                    Case "C", "L", "R"
                        Dim S2 As New Split2(追加, "'")
                        追加 = S2.前半
                End Select
            End If
            ' Contributions whose row is outside 0 to 記憶数 - 1 are ignored.
            If LineNo >= 0 And LineNo < 記憶数 Then
                行面(LineNo) += 追加
            End If
        Next

        Dim Add As String = ""

        ' Walks rows bottom-up and collects the text of "'" and " " rows, then appends it to the
        ' next "A" row above. Example: A "x=1", " " "2", "'" "3" gives row 0 the text "123".
        For linNo As Integer = 記憶数 - 1 To 0 Step -1
            Select Case 行種別(linNo)
                ' Prepending keeps the collected text in top-to-bottom order.
                Case "'", " "
                    Add = 行面(linNo) & Add
                Case "A"
                    If Add <> "" Then
                        行面(linNo) += Add
                    End If
                    Add = ""
                ' "%" rows neither take nor clear the pending text, so it passes over them to the
                ' "A" row above.
                Case Else
            End Select

        Next

#End Region

        ' ==================  結果式作成  ==============
        Dim sb As New StringBuilder()
        For k As Integer = 0 To 記憶数 - 1
            Dim 行名 As String = 行名s(k).Trim()
            Dim 記述2 As String = 行面(k)
            ' Rows without a name only feed continuation and never reach 変文辞書.
            If 行名 <> "" Then
                変文辞書.Item(行名) = 記述2
                If Trim(記述2) <> "" Then
                    sb.Append(記述2 & vbCrLf)
                End If
            End If
        Next

        If 結果式 <> "" Then
            結果 = 具体化(結果式)
        End If

    End Sub

    ''' <summary>
    ''' Cancel clears the reopen request, so closing this way never triggers a rerun.
    ''' </summary>
    Private Sub Button_Cancel_Click(sender As Object, e As EventArgs) Handles Button_Cancel.Click
        変文入力画面の再開指示 = False
    End Sub

    Partial Public Class 生成Ctrl

        '============== 生成   ========

        Public Ci_p As Integer
        ''' <summary>
        ''' Next free x on the row; it starts at the input column.
        ''' </summary>
        Public X As Integer
        ''' <summary>
        ''' Row height, starting at the form's 行間; list boxes can raise it.
        ''' </summary>
        Public Max行間 As Integer

        Dim linNo As Integer
        Dim x00 As Integer

        Dim CName As String
        Dim FM As Form変文一括入力

        Dim フォント As Font

        Dim Location As Point
        Dim Visible As Boolean
        Dim Wid As Integer
        Dim SizeYL As Integer
        Dim Anc As AnchorStyles
        Dim AncVirgin As Boolean

        Dim GoupNew As Boolean = False
        Dim GroupBox As GroupBox

        ''' <summary>
        ''' Colour given to the next control. Color.Black marks it as enabled for 変文設定.
        ''' </summary>
        Dim 文字色 As Color = Color.Black

        ''' <summary>
        ''' Starts at -1 or 1 depending on the form's flag; a value of 0 at the end of the row
        ''' switches later rows to bottom anchoring.
        ''' </summary>
        Public Vanc As Integer


        Public Sub New(fmMe As Form変文一括入力, linNo0 As Integer)

            FM = fmMe
            フォント = fmMe.フォント

            linNo = linNo0
            AncVirgin = True

            Visible = True
            ' The input column is 10 + MaxLabelWide + 4, so a widest label of 80 pixels puts the
            ' first control at x 94.
            x00 = LabelX0 + FM.MaxLabelWide + 4
            X = x00

            GoupNew = False

            Max行間 = FM.行間

            If FM.VancVirgin Then
                Vanc = -1
            Else
                Vanc = 1
            End If

        End Sub

        ''' <summary>
        ''' Applies the builder's current name, colour, font, anchor, location and size, then adds
        ''' the control to the form. Callers set Wid, SizeYL and the other fields before calling.
        ''' </summary>
        Private Sub 共通set(c As Control)
            With c

                .Name = CName
                .ForeColor = 文字色
                .Font = フォント
                .Anchor = Anc
                .Location = Location
                .Size = New System.Drawing.Size(Wid, SizeYL)
            End With

            FM.Controls.Add(c)
        End Sub

#Region "パラメタ調整"       '  ========== パラメタ調整  ==========
        Dim Param As String
        Dim Paras As Module1.SplitItem
        Dim A抽象表記 As String
        Dim 有効 As Boolean

        Private Sub paras設定(paramText As String)
            ' A single "%name" item takes the CRLF-separated value of that entry in 変文辞書 as its
            ' list. For example, a value "a" CRLF "b" gives the items a and b.
            If Not paramText.Contains(",") AndAlso Mid(paramText, 1, 1) = "%" Then
                Dim s As String = Mid(paramText, 2).Trim
                If 変文辞書.ContainsKey(s) Then
                    Dim val As String = CStr(変文辞書(s))
                    Paras = New Module1.SplitItem(val, vbCrLf)
                    Exit Sub
                End If
            End If
            ' Otherwise, and also when the name is not in 変文辞書, the text is split on commas, so
            ' "%missing" becomes one item.
            Paras = New Module1.SplitItem(paramText, ",")
        End Sub
#End Region

#Region "ラベル"       '  ==============  ラベル  ==============

        Private Sub ctrl_S()
            ラベル設定()
        End Sub
        ''' <summary>
        ''' Comment labels use the colour from settings instead of black.
        ''' </summary>
        Private Sub ctrl_M()
            文字色 = My.Settings.lbコメント色
            ラベル設定()
        End Sub
        ''' <summary>
        ''' The escape code is kept in A抽象表記, and the label shows a single space.
        ''' </summary>
        Private Sub ctrl_特殊記号()
            A抽象表記 = Param
            Param = " "
            ラベル設定()
        End Sub


        ''' <summary>
        ''' The label is sized to its measured text width.
        ''' </summary>
        Private Sub ラベル設定()
            Dim c As New Label

            Wid = renderWidth(Param)
            With c
                .Text = Param
                .TextAlign = ContentAlignment.MiddleLeft
            End With

            共通set(c)

        End Sub
#End Region

#Region "TextBox"       '  ==============  TextBox  ==============

        ''' <summary>
        ''' A抽象表記 takes the text after the first comma, so "w,expr" gives "expr"; without a comma it
        ''' takes the whole Param.
        ''' </summary>
        Private Sub ctrl_A()
            Ctrl_TextBox(False)
            Dim Ic As Integer = InStr(Param, ",")
            If Ic > 0 Then
                A抽象表記 = Mid(Param, Ic + 1)
            Else
                A抽象表記 = Param
            End If
        End Sub

        Private Sub Ctrl_T()
            Ctrl_TextBox(True)
        End Sub

#End Region

#Region "ListBox"       '  ==============  ListBox  ==============

        ''' <summary>
        ''' Fills a list box from Paras, selects the first item and sizes it to show every item.
        ''' </summary>
        Private Sub Ctrl_L()

            Dim c As New ListBox
            Dim maxWid As Integer = 0
            Dim Num As Integer = Paras.Length

            For k As Integer = 0 To Num - 1
                Dim itemSt As String = Paras.item(k)
                c.Items.Add(itemSt)
                Dim w As Integer = renderWidth(itemSt)
                maxWid = Math.Max(maxWid, w)

            Next
            ' Selecting index 0 assumes at least one item.
            c.SelectedIndex = 0
            c.ItemHeight = FM.Font高 ' Mono workaround: Mono honours ItemHeight (Windows ignores it here); the box's height below counts rows of Font高
            c.IntegralHeight = False

            ' Height is one Font高 per item plus 8: 3 items at 16 pixels give 56, and the row grows
            ' to at least 60.
            SizeYL = FM.Font高 * Num + 8
            Wid = maxWid + 4
            共通set(c)
            Max行間 = Math.Max(Max行間, SizeYL + 4)
        End Sub
#End Region

        Private Function renderWidth(str As String) As Integer
            Return TextRenderer.MeasureText(str, フォント).Width
        End Function

#Region "ComboBox"

        ''' <summary>
        ''' Fills the combo box from Paras, selects the first item and returns a width 24 pixels
        ''' beyond the widest item.
        ''' </summary>
        Private Function CB_AddCombo(ByRef cb As ComboBox, str As String) As Integer
            Dim maxWid As Integer = 0

            For k As Integer = 0 To Paras.Length() - 1
                Dim itemSt As String = Paras.item(k)
                cb.Items.Add(itemSt)
                Dim w As Integer = renderWidth(itemSt)
                maxWid = Math.Max(maxWid, w)
            Next
            cb.SelectedIndex = 0
            Return maxWid + 24
        End Function
#End Region

#Region "CheckBox"       '  ==============  CheckBox  ==============

        ''' <summary>
        ''' With one parameter, it is the initial state and the box is 20 pixels wide with no
        ''' caption. With two, they are the state and the caption, and the width is the caption plus
        ''' 20.
        ''' </summary>
        Private Function ctrl_VUsub(ctrl As Control) As Boolean
            Dim 追加 As String = ""
            Dim 表記 As String = ""

            ' Any other count leaves the state empty, which means unchecked, and Wid unchanged.
            Select Case Paras.Length
                Case 1
                    表記 = Param
                    Wid = 20
                Case 2
                    表記 = Paras.item(0)
                    追加 = Paras.item(1)
                    Wid = renderWidth(追加) + 20
                Case Else
            End Select

            Dim check As Boolean = False
            ' Only "on", in any case, starts checked; the state is kept in Visible and also
            ' returned.
            If 表記.ToLower = "on" Then check = True

            With ctrl
                .Text = 追加
                ' Toggles are kept out of the Tab order.
                .TabStop = False

            End With
            Visible = check

            共通set(ctrl)
            Return check

        End Function
#End Region

#Region "GroupBox"

        ''' <summary>
        ''' The group is sized by GR_AddRadio and shown in black, so it starts enabled.
        ''' </summary>
        Private Sub Ctrl_GR()
            Dim g As New GroupBox

            Wid = GR_AddRadio(g)

            With g
                .FlatStyle = FlatStyle.Standard
                ' 文字色 is set inside this With block but applies to the builder, not to the group.
                .BackColor = Color.FromArgb(240, 240, 240)
                文字色 = Color.Black
            End With

            共通set(g)
            ' Widened only after the group has been sized, so the extra 8 pixels reach only
            ' whatever reads Wid next.
            Wid += 8

        End Sub

        ''' <summary>
        ''' Parses one description item into a type code (Typ) and its text (Str).
        ''' </summary>
        Public Class Word解釈
            Public Typ As String = ""
            Public Str As String = ""

            Public Sub New(word As String)

                Dim s0 As String = word.Trim

                ' A bare "T", "D", "V", "O" or "N", surrounding spaces allowed, is a type with no
                ' text.
                Select Case s0
                    Case "T", "D", "V", "O", "N"
                        Typ = s0
                        Str = ""
                        Exit Sub
                    Case Else
                End Select

                ' Only leading spaces are removed, so trailing spaces stay in Str.
                s0 = word.TrimStart()

                Dim 残り As String

                Dim 先頭1 As String = Mid(s0, 1, 1)
                残り = Mid(s0, 2)

                Select Case 先頭1
                    Case "'"
                        Typ = "M"
                        Str = 残り
                    Case "\"
                        Typ = "\"
                        Str = 残り
                    Case ":"
                        Typ = "S"
                        Str = 残り
                    Case "?"
                        Typ = "?"
                        Str = 残り
                    Case Else
                        ' The "x:" form: the letter, uppercased, is the type and the rest is the
                        ' text. Example: "l:a,b" gives "L" and "a,b".
                        If Mid(s0, 2, 1) = ":" Then
                            Typ = Mid(s0, 1, 1).ToUpper()
                            ' "R" is stored as "GR", the type used for radio groups everywhere
                            ' else.
                            If Typ = "R" Then Typ = "GR"
                            Str = Mid(s0, 3)
                        Else
                            Typ = "S"
                            ' Plain text becomes a label ("S") and keeps the untrimmed word,
                            ' leading spaces included.
                            Str = word
                        End If
                End Select
            End Sub
        End Class

#End Region

    End Class

End Class

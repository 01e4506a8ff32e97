' Shared helpers for a menu program whose items are files under the folder held in 基本Dir. The
' module lays out and clamps forms and the mouse pointer on screen, reads and writes text files in
' a chosen encoding, and starts processes. It turns item names into file names and back:
' FileName形成 joins an order prefix, key letter, main name and extension, and FileName分解 splits
' them apart and picks the item kind. Paths are stored relative to 基本Dir by Path基本相対化 or path簡略化
' and restored by Path基本絶対化, path解釈 or C辞書.getPath, so 基本Dir must be set before any of them run.
' KeyNames, Process辞書 and フォルダ毎記憶 are shared objects that this module never creates, and
' keyNameToKeys needs KeyNames assigned.
Imports System.IO
Imports System.Runtime.InteropServices

Module Module1
  ''' <summary>
  ''' Root folder, compared by plain string prefix; the relativising functions also skip one
  ''' character after it, so it is held without a trailing separator, e.g. 基本Dir "C:\m" turns
  ''' "C:\m\a\b" into "a\b".
  ''' </summary>
  Public 基本Dir As String
  Public Command_Line As String
  Public KeyNames As Classキー名リスト
  Public 中断指示, 変文入力画面の再開指示 As Boolean
  Public 実行項目の表示名 As String
  Public 変文辞書 As Hashtable
  Public Const TitleSwitchFileName As String = "_title-switch.txt"
  Public Const KeyDefFolderName = "_Key" 'key定義が主フォルダ
  Public Const 非表示ファイル名記号 As Char = "_"c
  Public 隠し項目も表示 As Boolean
  Public Const Profolder As String = "_Process"
  Public Const 拡張子_pmen As String = ".pmen"

  'メニュー項目の種別
  Public Const 種別_else As Integer = -1
  ''' <summary>
  ''' Item kinds stored in FileName分解.種別: folders are 種別_dir, .lnk and .url files take their kind
  ''' from the extension, .pmen files take it from the 副張子 sub-extension, and anything unmatched is
  ''' 種別_else.
  ''' </summary>
  Public Const 種別_dir As Integer = 0
  Public Const 種別_paste As Integer = 1
  Public Const 種別_cmd As Integer = 2
  Public Const 種別_url As Integer = 3   '拡張子 .url のショートカットファイル
  Public Const 種別_lnk As Integer = 4   '拡張子 .lnk のlnk shortcutファイル
  Public Const 種別_select As Integer = 5
  Public Const 種別_linkFile As Integer = 6
  Public Const 種別_linkFolder As Integer = 7
  Public Const 種別_operation As Integer = 8
  Public Const 種別_form As Integer = 9 'フォーム表示

  Public Enum ImageNo
    folder
    貼
    Cmd
    selec
    url
    lnk
    operation
    form
    エラー
    矢印10
  End Enum

  '定義種別
  Public Enum 定義種別
    基本メニュー
    項目変更
    項目削除
    項目追加
  End Enum

  '.pmenファイルの副張子
  Public Const 副張子_paste As String = ".p"
  ''' <summary>
  ''' A sub-extension is a dot plus one letter just before .pmen, e.g. "memo.c.pmen" has 副張子 ".c"
  ''' and so becomes 種別_cmd in FileName分解.
  ''' </summary>
  Public Const 副張子_cmd As String = ".c"
  Public Const 副張子_select As String = ".s"
  Public Const 副張子_linkFolder As String = ".f"
  Public Const 副張子_linkFile As String = ".l"
  Public Const 副張子_operation As String = ".o"
  Public Const 副張子_form As String = ".g"

  Public Const ImageNo_Max As Integer = 9 ' imageList.Images.Count

  ''' <summary>
  ''' Special insert-after handles for SetWindowPos: top (0), bottom (1), topmost (-1) and
  ''' not-topmost (-2); only HWND_TOP is used, by the short SetWindowPos overload.
  ''' </summary>
  Private ReadOnly HWND_BOTTOM As IntPtr = New IntPtr(1)
  Private ReadOnly HWND_NOTOPMOST As IntPtr = New IntPtr(-2)
  Private ReadOnly HWND_TOP As IntPtr = New IntPtr(0)
  Private ReadOnly HWND_TOPMOST As IntPtr = New IntPtr(-1)

  ''' <summary>
  ''' Flag bits for SetWindowPos, combined with Or.
  ''' </summary>
  Public Const SWP_NOSIZE As Integer = &H1
  Public Const SWP_NOMOVE As Integer = &H2
  Public Const SWP_NOZORDER As Integer = &H4
  Public Const SWP_NOREDRAW As Integer = &H8
  Public Const SWP_NOACTIVATE As Integer = &H10
  Public Const SWP_FRAMECHANGED As Integer = &H20
  Public Const SWP_SHOWWINDOW As Integer = &H40
  Public Const SWP_HIDEWINDOW As Integer = &H80
  Public Const SWP_NOCOPYBITS As Integer = &H100
  Public Const SWP_NOOWNERZORDER As Integer = &H200

  Public Process辞書 As C辞書
  Public フォルダ毎記憶 As Cフォルダ毎記憶

  ''' <summary>
  ''' Direct import of the user32 function; the overload below calls it with a fixed z-order and
  ''' fixed flags.
  ''' </summary>
  <DllImport("user32.dll", EntryPoint:="SetWindowPos")> _
  Public Function SetWindowPos(ByVal hWnd As IntPtr, _
      ByVal hWndInsertAfter As IntPtr, _
      ByVal x As Integer, _
      ByVal y As Integer, _
      ByVal width As Integer, _
      ByVal height As Integer, _
      ByVal flags As Integer) As UInteger
  End Function

  <DllImport("user32.dll", EntryPoint:="GetWindowRect")> _
  Public Function GetWindowRect(ByVal hwnd As IntPtr, ByRef lpRect As RECT) As Integer
  End Function

  ''' <summary>
  ''' Moves and resizes a window, raises it to the top of the z-order and shows it; SWP_NOCOPYBITS
  ''' makes the whole client area repaint and SWP_NOOWNERZORDER leaves the owner window's z-order
  ''' alone.
  ''' </summary>
  Public Function SetWindowPos(ByVal hWnd As IntPtr, _
      ByVal x As Integer, _
      ByVal y As Integer, _
      ByVal width As Integer, _
      ByVal height As Integer) As UInteger

    Return SetWindowPos(hWnd, HWND_TOP, x, y, width, height, _
                        SWP_SHOWWINDOW Or SWP_NOCOPYBITS Or SWP_NOOWNERZORDER)
  End Function

  ''' <summary>
  ''' Centres the pointer on the control: half its size is the centre in client coordinates, and
  ''' PointToScreen turns that into screen coordinates, e.g. a 100×40 button puts the pointer at
  ''' client point (50,20). The divisions give Doubles that are rounded into the Integer fields.
  ''' </summary>
  Public Sub マウスカーソル位置指定(ByVal c As Control)
    Dim location As Point

    With c
      location.X = .Width / 2
      location.Y = .Height / 2

      location = .PointToScreen(location)
    End With

    マウスカーソル位置指定(location)
  End Sub

  ''' <summary>
  ''' マウスカーソル位置指定 for a form's Load: the pointer is put on the control when the form is
  ''' first activated. Mono raises Load before it places the form (CenterParent, or a Location set
  ''' in Load) and before the window manager maps it, so PointToScreen in Load misses the form (a
  ''' Mono workaround; on Windows the pointer ends on the same place).
  ''' </summary>
  Public Sub 表示時マウスカーソル位置指定(ByVal c As Control)
    Dim fm As Form = c.FindForm()
    ' h is declared before the lambda is assigned so that the lambda can remove itself, which
    ' makes it run only on the first Activated after this call. c must already sit on a form,
    ' because fm comes from FindForm.
    Dim h As EventHandler = Nothing
    h = Sub()
          RemoveHandler fm.Activated, h
          マウスカーソル位置指定(c)
        End Sub
    AddHandler fm.Activated, h
  End Sub

  Public Sub マウスカーソル位置指定(ByVal c As Control, _
      ByVal 相対位置 As Point)

    Dim location As Point = c.PointToScreen(相対位置)

    マウスカーソル位置指定(location)

  End Sub

  ''' <summary>
  ''' Each of the other pointer-placing overloads ends here with a screen position.
  ''' </summary>
  Public Sub マウスカーソル位置指定(ByVal 位置 As Point)
    Cursor.Hide()
    Cursor.Position = 位置
    Cursor.Show()
  End Sub

  ''' <summary>
  ''' Centres the form under the pointer, then clamps it to the working area of its screen;
  ''' shrinking the area by the form's size first keeps the whole form visible. Example: area
  ''' (0,0,1920,1040), form 400×300, pointer (1900,20) gives a start of (1700,-130); the area
  ''' shrinks to 1520×740, so X is clamped to 1520 and Y to 0. StartPosition is set to Manual so the
  ''' Location set here is kept when the form is shown.
  ''' </summary>
  Public Sub locateFormマウス位置(ByVal fm As Form)
    Dim center, location As Point
    With fm
      center.X = .Width * 0.5
      center.Y = .Height * 0.5

      location = Cursor.Position
      location.X -= center.X
      location.Y -= center.Y

      Dim area As Rectangle = Screen.GetWorkingArea(fm)
      area.Size -= .Size
      location.X = Math.Max(location.X, area.X)
      location.X = Math.Min(location.X, area.X + area.Width)
      location.Y = Math.Max(location.Y, area.Y)
      location.Y = Math.Min(location.Y, area.Y + area.Height)

      .StartPosition = FormStartPosition.Manual
      .Location = location
    End With
  End Sub
  ''' <summary>
  ''' Centres the form on the pointer with no clamping to the screen and no change to StartPosition.
  ''' </summary>
  Public Sub Formマウス位置に配置(ByVal fm As Form)
    Dim location As Point = Cursor.Position
    Dim size As New Size(fm.Width * 0.5, fm.Height * 0.5)
    fm.Location = location - size
  End Sub

  ''' <summary>
  ''' Puts the pointer at the form's horizontal centre, at the given Y below the top of the client
  ''' area. PointToScreen(center) minus Location is that client point's offset from the form's outer
  ''' corner, title bar and border included. Subtracting this offset from the pointer position gives
  ''' the form's new Location.
  ''' </summary>
  Public Sub Formをマウス位置に配置(ByVal fm As Form, _
                                     ByVal クライアント領域上端からのY As Integer)

    With fm
      Dim location, center As Point
      With fm
        center = New Point(.Size.Width * 0.5, クライアント領域上端からのY)
        location = .PointToScreen(center) - .Location
      End With
      fm.Location = Cursor.Position - location
    End With
  End Sub

  ''' <summary>
  ''' Moves the form that directly holds c so the pointer is over c's centre. It then keeps the form
  ''' on screen and moves the pointer by the same amount as the form, so the pointer stays over c.
  ''' c's Parent is converted to Form, so c must sit directly on a form and not inside a panel.
  ''' </summary>
  Public Sub Formをマウス位置に配置(ByVal c As Control)
    With c
      Dim location As Point
      Dim parentForm As Form = .Parent
      parentForm.StartPosition = FormStartPosition.Manual ' Mono centres a CenterParent form after its Load, over this place

      'マウス位置に移動
      With c
        Dim delta As New Size(c.Width * 0.5, c.Height * 0.5)
        location = .Location + delta
        ' The control's location plus half its size is its centre in client coordinates;
        ' converting that to screen coordinates and subtracting the form's Location gives the
        ' centre's offset from the form's outer corner.
        location = parentForm.PointToScreen(location) - parentForm.Location
        parentForm.Location = Cursor.Position - location
      End With

      ' Example: if clamping moves the form 50 pixels left, delta is (-50,0) and the pointer is
      ' also moved 50 pixels left.
      Dim locationOld As Point = parentForm.Location
      Formを画面内に収める(parentForm)
      If locationOld <> parentForm.Location Then
        Dim delta As Size = parentForm.Location - locationOld
        マウスカーソル位置指定(Cursor.Position + delta)
      End If
      ' Mono's PointToScreen leaves out the frame until the window manager maps the form, so the
      ' pointer is put on the control again once the form shows.
      表示時マウスカーソル位置指定(c)
    End With
  End Sub

  ''' <summary>
  ''' Tries the spot just right of myForm at the same top, then clamps it with newForm's size to
  ''' myForm's screen; a newForm near the right edge is pushed left, over myForm, rather than off
  ''' screen.
  ''' </summary>
  Public Sub 新Formを右横に配置(ByVal myForm As Form, ByVal newForm As Form)

    Dim 枠 As Rectangle

    枠.Size = newForm.Size

    'とりあえず右横に置いてみる
    枠.Location = myForm.Location
    枠.X += myForm.Width

    '位置を整える
    枠を画面内に収める(myForm, 枠)

    newForm.Location = 枠.Location

  End Sub

  ''' <summary>
  ''' Copies the form's bounds into a rectangle, clamps it with 枠を画面内に収める and applies only the
  ''' resulting position.
  ''' </summary>
  Public Sub Formを画面内に収める(ByVal fm As Form)
    With fm
      Dim 枠 As Rectangle

      枠.Location = .Location
      枠.Size = .Size
      枠を画面内に収める(fm, 枠)

      .Location = 枠.Location
    End With
  End Sub

  ''' <summary>
  ''' Clamps the ByRef 枠's position so a rectangle of its size fits in the working area of fm's
  ''' screen; the size is never changed. If 枠 is wider than the area, the shrunk width is negative
  ''' and the Min step wins. For example, a 1200-wide 枠 on a 1000-wide area at X 0 gets X -200: its
  ''' right edge meets the area's and its left edge spills out.
  ''' </summary>
  Public Sub 枠を画面内に収める(ByVal fm As Form, ByRef 枠 As Rectangle)
      Dim area As Rectangle = Screen.GetWorkingArea(fm)
      area.Size -= 枠.Size
      枠.X = Math.Max(枠.X, area.X)
      枠.X = Math.Min(枠.X, area.X + area.Width)
      枠.Y = Math.Max(枠.Y, area.Y)
      枠.Y = Math.Min(枠.Y, area.Y + area.Height)
  End Sub

  ''' <summary>
  ''' Width needed to show the whole title in the caption font plus one caption button; the result
  ''' is never below 152 pixels.
  ''' </summary>
  Public Function 最低必要ウィンドウ幅(ByVal title As String) As Integer
    Dim captionFont As Font = SystemFonts.CaptionFont
    Dim textSize As Size = TextRenderer.MeasureText(title, captionFont)
    Dim ret As Integer = textSize.Width + SystemInformation.CaptionButtonSize.Width

    Return Math.Max(152, ret)
  End Function

  'textファイルの内容を文字列に代入して返す
  Public Function TextRead(ByVal filepath As String, _
      ByVal enco指定 As String) As String

    ' The encoding named by text or code page is resolved by Encoding解析, which falls back to
    ' Encoding.Default.
    Return TextRead(filepath, Encoding解析(enco指定))

  End Function
  ''' <summary>
  ''' Without an encoding argument the file is read as UTF-8.
  ''' </summary>
  Public Function TextRead(ByVal filepath As String) As String
    Return (TextRead(filepath, System.Text.Encoding.UTF8))
  End Function

  ''' <summary>
  ''' Reads the whole file in the given encoding. Any failure, such as a missing file or denied
  ''' access, shows an error box and returns an empty string, the same result an empty file gives.
  ''' </summary>
  Public Function TextRead(ByVal filepath As String, _
                           ByVal encodin As System.Text.Encoding) As String

    Dim ret As String = ""

    Try

      Using sr As New IO.StreamReader(filepath, encodin)
        ret = sr.ReadToEnd()
      End Using

    Catch ex As Exception
      System.Windows.Forms.MessageBox.Show(ex.Message, _
                                           "read file error", _
                                           MessageBoxButtons.OK, _
                                           MessageBoxIcon.Error)
      ret = ""
    End Try

    Return ret

  End Function
  Public Function TextWrite(ByVal writeFilePath As String,
                            ByVal 内容 As String,
                            ByVal enco指定 As String) As Boolean

    Return TextWrite(writeFilePath, 内容, Encoding解析(enco指定))
  End Function
  Public Function TextWrite(ByVal writeFilePath As String,
                            ByVal 内容 As String) As Boolean

    Return TextWrite(writeFilePath, 内容, System.Text.Encoding.UTF8)
  End Function
  ''' <summary>
  ''' Overwrites the file (append is False) with the text and returns True; on any error it shows a
  ''' message box and returns False. With Encoding.UTF8, StreamWriter writes a byte order mark
  ''' first.
  ''' </summary>
  Public Function TextWrite(ByVal writeFilePath As String, _
                          ByVal 内容 As String, _
                          ByVal encodin As System.Text.Encoding) As Boolean

    Try

      Using sw As New System.IO.StreamWriter(writeFilePath, _
      False, encodin)
        sw.Write(内容)
      End Using

      Return True

    Catch ex As Exception
      System.Windows.Forms.MessageBox.Show(ex.Message, _
                                           "write file error", _
                                           MessageBoxButtons.OK, _
                                           MessageBoxIcon.Error)
      Return False
    End Try

  End Function

  ''' <summary>
  ''' Turns a setting into an Encoding: empty gives Encoding.Default, and a numeric string is taken
  ''' as a code page, e.g. "65001" is passed to GetEncoding as the Integer 65001. Any other string
  ''' is taken as an encoding name such as "utf-8". An unknown name or code page shows a message and
  ''' also gives Encoding.Default.
  ''' </summary>
  Private Function Encoding解析(ByVal enco指定 As String) As System.Text.Encoding

    Try
      If enco指定 = "" Then
        Return System.Text.Encoding.Default
      End If

      If IsNumeric(enco指定) Then
        Dim code As Integer = Val(enco指定)
        Return System.Text.Encoding.GetEncoding(code)

      Else
        Return System.Text.Encoding.GetEncoding(enco指定)

      End If

    Catch ex As Exception
      System.Windows.Forms.MessageBox.Show(ex.Message, _
                                           "Endoede :" & enco指定, _
                                           MessageBoxButtons.OK, _
                                           MessageBoxIcon.Error)
      Return System.Text.Encoding.Default

    End Try

  End Function

  'バイト配列中にヌル文字があれば、ヌル文字以前を文字列に変換して返す
  Public Function StripNulls(ByVal bytOrg() As Byte) As String
    ' Decodes the bytes as Shift-JIS and cuts the text at the first null character, e.g. bytes for
    ' "AB", a zero byte, then "C" give "AB". On Error Resume Next means a failed decode leaves the
    ' result Nothing, and the null test then finds nothing.
    On Error Resume Next

    StripNulls = System.Text.Encoding.GetEncoding("SHIFT-JIS").GetString(bytOrg)

    If InStr(StripNulls, vbNullChar) > 0 Then
      StripNulls = Left$(StripNulls, InStr(StripNulls, vbNullChar) - 1)
    End If

  End Function

  ''' <summary>
  ''' Replaces each character that is invalid in a file name with its full-width form, so a display
  ''' name such as "a/b" gets a full-width slash. A name with no invalid character is returned
  ''' unchanged. The Mid statement replaces one character in place at a 1-based position.
  ''' </summary>
  Public Function 禁止文字を全角化(ByVal fileName As String) As String
    Dim errChars() As Char = _
      System.IO.Path.GetInvalidFileNameChars

    If fileName.IndexOfAny(errChars) < 0 Then Return fileName

    Dim c As Char
    Dim i As Integer
    For i = 1 To Len(fileName)
      c = Mid(fileName, i, 1)
      If InStr(New String(errChars), c) > 0 Then
        Mid(fileName, i, 1) = _
         StrConv(c, vbWide, 1041)
      End If
    Next
    Return fileName

  End Function
  ''' <summary>
  ''' Reverse of 禁止文字を全角化: the list of invalid characters is widened once, and each of their
  ''' full-width forms found in the name is narrowed back. A name that held such full-width
  ''' characters from the start is narrowed too.
  ''' </summary>
  Public Function 全角の禁止文字を半角化(ByVal fileName As String) As String
    Dim errChars As String = New String(System.IO.Path.GetInvalidFileNameChars)
    errChars = StrConv(errChars, vbWide, 1041)

    If fileName.IndexOfAny(errChars) < 0 Then Return fileName

    Dim c As Char
    Dim i As Integer
    For i = 1 To Len(fileName)
      c = Mid(fileName, i, 1)
      If InStr(errChars, c) > 0 Then
        Mid(fileName, i, 1) = _
         StrConv(c, vbNarrow, 1041)
      End If
    Next
    Return fileName

  End Function

  ''' <summary>
  ''' Creates the folder and any missing parents; a folder that already exists is not an error. A
  ''' failure shows a message box and is not passed on.
  ''' </summary>
  Public Sub CreateDir(ByVal dirPath As String)
    Try
      IO.Directory.CreateDirectory(dirPath)
    Catch ex As Exception
      MsgBox(ex.Message, , "CreateDir")
    End Try

  End Sub

  ''' <summary>
  ''' Returns the key characters A–Z and then 0–9 that do not occur in 使用済Keys, in that order, e.g.
  ''' "AB1" gives "CD…Z0234…9". InStr compares case-sensitively here, so a lower-case "a" does not
  ''' mark A as used.
  ''' </summary>
  Public Function get使用可能項目Keys(ByVal 使用済Keys As String) As String

    Dim s As New System.Text.StringBuilder
    For 類 As Integer = 1 To 2
      Dim iFrom, iTo As Char

      Select Case 類
        Case 1 : iFrom = "A"c : iTo = "Z"c
        Case 2 : iFrom = "0"c : iTo = "9"c
      End Select

      Dim c As Char
      For i = AscW(iFrom) To AscW(iTo)

        c = ChrW(i)

        If InStr(使用済Keys, c) = 0 Then
          s.Append(c)
        End If

      Next

    Next

    Return s.ToString

  End Function

  ''' <summary>
  ''' Builds a file name of the form [順名;][KEY ]主名拡張子, the form FileName分解 parses back. Example: 順名
  ''' "123", key "c", 主名 "a/b", 拡張子 ".pmen" give "12;C a／b.pmen". The order prefix is cut to two
  ''' characters and the key is upper-cased.
  ''' </summary>
  Public Function FileName形成(ByVal 順名 As String, _
      ByVal key名 As String, _
      ByVal 主名 As String, _
      ByVal 拡張子 As String) As String

    Dim fName As String = 禁止文字を全角化(主名) & 拡張子

    'key名をfileNameに貼り付け
    If key名 <> "" Then fName = key名.ToUpper & " " & fName

    '順名をfileNameに貼り付け
    If 順名 <> "" Then
      fName = 順名整形(順名) & ";" & fName
    End If

    Return fName

  End Function
  ''' <summary>
  ''' Keeps at most two characters, because FileName分解 looks for the ';' only at the second or third
  ''' position.
  ''' </summary>
  Public Function 順名整形(ByVal s As String) As String
    If Len(s) > 2 Then
      Return Left(s, 2)
    End If
    Return s
  End Function

  ''' <summary>
  ''' An empty entry comes first, then one entry for each character of chars.
  ''' </summary>
  Public Sub ComboBoxCharSet(ByVal combo As ComboBox, _
                              ByVal chars As String)
    With combo
      .Items.Clear()
      .Items.Add("")

      Dim i As Integer
      For i = 1 To Len(chars)
        .Items.Add(Mid(chars, i, 1))
      Next
    End With

  End Sub
  ''' <summary>
  ''' Same list shape as ComboBoxCharSet: an empty entry, then A–Z and 0–9, the set of key
  ''' characters that FileName分解 accepts.
  ''' </summary>
  Public Sub ComboBoxA_Zset(ByVal combo As ComboBox)
    With combo
      .Items.Clear()
      .Items.Add("")

      Dim i As Integer

      For i = AscW("A"c) To AscW("Z"c)
        .Items.Add(ChrW(i))
      Next

      For i = AscW("0"c) To AscW("9"c)
        .Items.Add(ChrW(i))
      Next


    End With

  End Sub

  'パラメータから２つの文字列を取得し、書き込み処理を行う
  Public Sub TextFileWrite(ByVal param As String)

    Dim wFilePath, s As String
    wFilePath = ""
    s = ""

    ' Nothing is written unless the parameter splits into exactly two items; the text is then
    ' written as UTF-8, and TextWrite reports any error.
    If SplitGet2(param, wFilePath, s) Then
      TextWrite(wFilePath, s)
    End If

  End Sub

  ''' <summary>
  ''' Sets both outputs and returns True only when 抽象split yields exactly two items; for any other
  ''' count the ByRef arguments keep their earlier values.
  ''' </summary>
  Public Function SplitGet2(ByVal str As String, _
      ByRef get1 As String, _
      ByRef get2 As String) As Boolean

    Dim s As New 抽象split(str, ",")

    With s
      If .Count = 2 Then
        get1 = 具体化(.item(0))
        get2 = 具体化(.item(1))
        Return True

      Else
        Return False
      End If

    End With

  End Function

  ''' <summary>
  ''' Fills as many of the three outputs as there are items, leaves the rest untouched and returns
  ''' the item count; items past the third are ignored. Example: two items set get1 and get2 and
  ''' return 2.
  ''' </summary>
  Public Function SplitGet3(ByVal str As String, _
      ByRef get1 As String, _
      ByRef get2 As String, _
      ByRef get3 As String) As Integer

    Dim s As New 抽象split(str, ",")

    Dim c As Integer
    With s
      c = .Count
      If c >= 1 Then
        get1 = 具体化(.item(0))
      End If

      If c >= 2 Then
        get2 = 具体化(.item(1))
      End If

      If c >= 3 Then
        get3 = 具体化(.item(2))
      End If
    End With

    Return c
  End Function

  '親dirと、それ以降を持つpathか調査
  Public Function 配下path調査(ByVal 親dir As String, _
      ByVal path As String) As Boolean

    ' A plain case-sensitive string prefix test, with no check for a separator after 親dir.
    Return (Left(path, Len(親dir)) = 親dir)

  End Function

  ''' <summary>
  ''' Strips 基本Dir and the single separator after it, e.g. with 基本Dir "C:\m", "C:\m\x\y.txt" becomes
  ''' "x\y.txt"; a path outside 基本Dir is returned unchanged. The untyped parameter is an Object and
  ''' is compared as a string.
  ''' </summary>
  Public Function Path基本相対化(ByVal 絶対path) As String

    Dim l As Integer = Len(基本Dir)
    If Left(絶対path, l) = 基本Dir Then
      Return Mid(絶対path, l + 2)
    End If

    Return 絶対path

  End Function

  ''' <summary>
  ''' A ':' as the second character marks a drive-rooted path, which is kept; anything else is
  ''' joined under 基本Dir by Path.Combine.
  ''' </summary>
  Public Function Path基本絶対化(ByVal 相対化Path As String) As String

    If Mid(相対化Path, 2, 1) = ":" Then Return 相対化Path

    Return Path.Combine(基本Dir, 相対化Path)

  End Function
  Public Function Path絶対化(ByVal 基準フォルダ As String, _
                             ByVal 相対化Path As String) As String
    If Mid(相対化Path, 2, 1) = ":" Then Return 相対化Path
    Return Path.Combine(基準フォルダ, 相対化Path)
  End Function

  ''' <summary>
  ''' The folder currently shown by ACTIVE_menu is the base.
  ''' </summary>
  Public Function path簡略化(ByVal 絶対path As String) As String
    Return path簡略化(絶対path, ACTIVE_menu.表示Dir)
  End Function
  ''' <summary>
  ''' path解釈 reverses each of the three forms. Example with 基準path "C:\m\sub" and 基本Dir "C:\m":
  ''' "C:\m\sub\a.txt" gives "a.txt", and "C:\m\b.txt" gives "\b.txt". The base folder is tested
  ''' before 基本Dir because it may lie inside 基本Dir.
  ''' </summary>
  Public Function path簡略化(ByVal 絶対path As String, ByVal 基準path As String) As String
    'outFolder内のpathの場合
    'outFolderからの相対パス
    '相対パスにする必要があるが
    'フォルダに変化したとき自動的に追従するように
    'バックスラッシュをつけて打ち返す
    Dim l As Integer = Len(基準path)
    If Left(絶対path, l) = 基準path Then
      Return Mid(絶対path, l + 2)
    End If

    'システム基本フォルダである基本dir内のpathの場合
    '基本dirからの相対パス
    l = Len(基本Dir)
    If Left(絶対path, l) = 基本Dir Then
      Return "\" & Mid(絶対path, l + 2)
    End If

    Return 絶対path
  End Function
  ''' <summary>
  ''' Only the 基本Dir form of path簡略化: a path under 基本Dir gets a leading "\", and other paths stay
  ''' absolute.
  ''' </summary>
  Public Function path簡略化_基本(ByVal 絶対path As String) As String
    Dim l As Integer = Len(基本Dir)
    If Left(絶対path, l) = 基本Dir Then

      Return "\" & Mid(絶対path, l + 2)
    End If

    Return 絶対path
  End Function
  Public Function path解釈(ByVal path As String) As String
    Return path解釈(path, ACTIVE_menu.表示Dir)
  End Function
  Public Function path解釈(ByVal path As String, ByVal 基準dir As String) As String

    'c:\...
    '\dir\... : 基本dirからの相対パス
    'dir\...  : logItemの属するdirからの相対パス

    '絶対パス
    If Mid(path, 2, 1) = ":" Then Return path

    '\dir\... : 基本dirからの相対パス
    If Left(path, 1) = "\" Then
      ' Dropping the leading backslash makes Path.Combine treat the rest as relative; a rooted
      ' second argument would make it drop 基本Dir.
      Return Path基本絶対化(Mid(path, 2))
    End If

    Dim s As String = Mid(path, 1, 7).ToLower
    If s = "https:/" OrElse s = "http://" Then Return path

    'dir\... : 基準dirからの相対パス
    Return System.IO.Path.Combine(基準dir, path)

  End Function

  ''' <summary>
  ''' Shows Form作業 modally and returns the edited text on OK, or an empty string otherwise, so a
  ''' cleared box and a cancel give the same result. Using disposes the form on both returns.
  ''' </summary>
  Public Function 作業画面入力(ByVal タイトル As String, _
      ByVal 初期値 As String, _
      ByVal 一行モード As Boolean) As String

    Using fm As New Form作業
    With fm
      .一行モード = 一行モード
      .Text = タイトル
      .TextBox1.Text = 初期値
      .ShowDialog()

      If .DialogResult = DialogResult.OK Then
        Return .TextBox1.Text
      End If

    End With
    End Using

    Return ""

  End Function

  ''' <summary>
  ''' Lists the folders below 基本Dir at every depth, relative to it, after an empty first entry. ix
  ''' skips 基本Dir and its separator for the 1-based Mid: 基本Dir "C:\m" gives ix 6, so "C:\m\a" is
  ''' listed as "a".
  ''' </summary>
  Public Sub ListUpDirs(ByVal lb As ListBox)

    Dim dirs() As String
    dirs = Directory.GetDirectories(基本Dir, "*.*", SearchOption.AllDirectories)
    Dim ix As Integer = Len(基本Dir) + 2  'windows記号分追加.  c"\" + 1

    With lb
      .Items.Clear()
      .Items.Add("")
      For Each dir As String In dirs
        'basdirより下のフォルダ
        .Items.Add(Mid(dir, ix))
      Next
    End With

  End Sub

  'キー名入力フォームを表示.選択された名称をtextに代入. キャンセル-> false
  Public Function KeyName(ByRef Text As String) As Boolean
    ' On OK the name is taken from ButtonKeyName's caption and passed back through the ByRef Text.
    Dim fm As New FormKeyName
    With fm
      If .ShowDialog = DialogResult.OK Then
        Text = .ButtonKeyName.Text
        Return True
      End If
    End With
    Return False
  End Function

  ''' <summary>
  ''' Names keys for display and for the key-name table. A few keys get short names, e.g. Keys.Next
  ''' gives "PGDN". Every other value uses its enum name in upper case, so Keys.A gives "A".
  ''' </summary>
  Public Function KeysToString(ByVal k As Keys) As String

    Select Case k
      Case Keys.Back : Return "BACKSPACE"
      Case Keys.Capital : Return "CAPSLOCK"
      Case Keys.Enter : Return "ENTER"
      Case Keys.Escape : Return "ESC"
      Case Keys.Next : Return "PGDN"
      Case Keys.Prior : Return "PGUP"
      Case Keys.Scroll : Return "SCROLLLOCK"
      Case Else
        Return k.ToString.ToUpper
    End Select

  End Function

  ''' <summary>
  ''' Parses a key name without regard to case. Modifier names map to ControlKey, ShiftKey and Menu,
  ''' and common abbreviations are handled here. All other names are looked up in the shared
  ''' KeyNames table, which gives Keys.None for an unknown name.
  ''' </summary>
  Public Function keyNameToKeys(ByVal keyName As String) As Keys

    keyName = keyName.ToUpper
    Select Case keyName
      Case "CTRL" : Return Keys.ControlKey
      Case "SHIFT" : Return Keys.ShiftKey
      Case "ALT" : Return Keys.Menu

      Case "BS", "BKSP" : Return Keys.Back
      Case "DEL" : Return Keys.Delete
      Case "ESC" : Return Keys.Escape
      Case "INS" : Return Keys.Insert
      Case "PGDN", "PAGEDOWN" : Return Keys.Next
      Case "PGUP", "PAGEUP" : Return Keys.Prior
      Case "PRTSC" : Return Keys.Snapshot

      Case "SCROLLLOCK" : Return Keys.Scroll

      Case Else
        Return KeyNames.value(keyName)
    End Select

  End Function

  ''' <summary>
  ''' Keys.ToString puts the key code first and the modifiers after it, e.g. "A, Shift, Control".
  ''' The items from index 1 on become the prefix, so that example gives "Shift+Ctrl+A".
  ''' </summary>
  Public Function keyDataToKeyName(ByVal kd As Keys) As String

    Dim keysName As String = kd.ToString
    Dim ss(), s As String

    ss = Split(keysName, ",")

    Dim keyStr As New System.Text.StringBuilder

    Dim i As Integer
    If ss.Length > 1 Then
      For i = 1 To ss.Length - 1
        s = Trim(ss(i))
        If s = "Control" Then s = "Ctrl"

        keyStr.Append(s & "+")
      Next
    End If

    ' When the pressed key is itself a modifier, only the prefix is returned, e.g. Shift alone has
    ' key data "ShiftKey, Shift" and gives "Shift+"; the empty ControlKey case reaches the same
    ' final Return.
    Select Case ss(0)
      Case "ControlKey"
      Case "ShiftKey" : Return keyStr.ToString
      Case "Menu" : Return keyStr.ToString

      Case Else
        s = KeysToString(kd And Keys.KeyCode)
        keyStr.Append(s)
    End Select

    Return keyStr.ToString

  End Function

  ''' <summary>
  ''' Any clipboard failure, such as another program holding the clipboard, gives an empty string.
  ''' </summary>
  Public Function ClipGetText() As String
    Try
      Return Clipboard.GetText()

    Catch ex As Exception
      Return ""
    End Try
  End Function

  '文字列で表現された色を指定する. 
  'cancelされたらその色を返す
  Public Function ColorInput(ByVal 色名 As String) As String
    ' The dialog result is not checked: on cancel .Color still holds the starting colour, so that
    ' colour comes back re-encoded by ColorTranslator.ToHtml.
    Dim cd1 As New System.Windows.Forms.ColorDialog
    With cd1
      .Color = FromRGB(色名)
      .SolidColorOnly = False
      .ShowDialog()

      Return Drawing.ColorTranslator.ToHtml(.Color)

    End With

  End Function

  ''' <summary>
  ''' Formats a list entry as "K 表示文字列&lt;Tab&gt;コメント". Only the key's first character is kept,
  ''' upper-cased and followed by a space, and an empty key adds nothing. Listbox項目解釈 splits this
  ''' form back apart.
  ''' </summary>
  Public Function listbox項目文字化(ByVal key As String, _
      ByVal 表示文字列 As String, _
      ByVal コメント As String) As String

    key = Trim(key)
    If key <> "" Then
      key = Left(key, 1).ToUpper & " "
    End If

    Return key & 表示文字列 & vbTab & コメント

  End Function

  ''' <summary>
  ''' Compares the pointer with the form's outer bounds in screen coordinates, title bar and border
  ''' included.
  ''' </summary>
  Public Function マウス位置がForm内である(ByVal fm As Form) As Boolean

    Dim 座標 As Point = Cursor.Position

    Dim 枠 As Rectangle

    枠.Location = fm.Location
    枠.Size = fm.Size

    Return 枠.Contains(座標)

  End Function

  '色を混合する
  Public Function 色混合(ByVal cl1 As System.Drawing.Color, _
      ByVal cl2 As System.Drawing.Color) As System.Drawing.Color
    ' Averages each channel. Halving before adding keeps the sum within a Byte, e.g. R 255 and 254
    ' give 127.5 + 127 = 254.5, which rounds to even as 254. Neither colour's alpha is used, so
    ' the mix is opaque.
    Dim b1, b2, b3 As Byte

    With cl1
      b1 = .R / 2 + cl2.R / 2
      b2 = .G / 2 + cl2.G / 2
      b3 = .B / 2 + cl2.B / 2
      Return System.Drawing.Color.FromArgb(b1, b2, b3)
    End With

  End Function

  'processを起動し、終結まで待たずに制御を返す
  Public Sub ProcessStart(ByVal exePath As String)

    ' Starts a program, document or folder without waiting. On Unix, a Win32Exception for a path
    ' that exists is retried through xdg-open, with backslashes turned into slashes and the path
    ' quoted. Any other failure is shown with the path in a message box.
    Try
      Process.Start(exePath)
    Catch ex As System.ComponentModel.Win32Exception When Environment.OSVersion.Platform = PlatformID.Unix AndAlso _
                                                          (IO.File.Exists(exePath) OrElse IO.Directory.Exists(exePath))
      ' Mono opens no document or folder by its association ("Access denied"); xdg-open does that here.
      Try
        Process.Start("xdg-open", """" & exePath.Replace("\", "/") & """")
      Catch ex2 As Exception
        MessageBox.Show(exePath & vbCrLf & ex2.Message, "ProcessStart", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
    Catch ex As Exception
      MessageBox.Show(exePath & vbCrLf & ex.Message, _
          "ProcessStart", _
          MessageBoxButtons.OK, _
          MessageBoxIcon.Error)
    End Try

  End Sub

  'processを起動し、起動完了まで待つ
  Public Sub ProcessStartWait(ByVal exePath As String)

    Try
      Dim p As Process = Process.Start(exePath)
      If p Is Nothing Then Exit Sub ' the path went to a program that was already running
      ' WaitForInputIdle throws for a process without a message loop; that error is reported like
      ' a start failure, once the process handle is released.
      Try
        ' Blocks until the started program's message loop is idle, that is, ready for input.
        p.WaitForInputIdle()
      Finally
        p.Close()
        p.Dispose()
      End Try

    Catch ex As Exception
      MessageBox.Show(exePath & vbCrLf & ex.Message, _
        "ProcessStart", _
        MessageBoxButtons.OK, _
        MessageBoxIcon.Error)
    End Try

  End Sub

  ''' <summary>
  ''' Waits while the left button is held, checking every 100 ms and pumping messages, for at most
  ''' 50 checks, about 5 seconds; it returns at once if the button is already up.
  ''' </summary>
  Public Sub WeiteLeftClickOff()
    For i As Integer = 1 To 50

      If (Control.MouseButtons And MouseButtons.Left) <> MouseButtons.Left Then
        Exit For
      End If

      My.Application.DoEvents()
      Threading.Thread.Sleep(100)
    Next
  End Sub

  'rgb形式の16進数文字列をColorに変換
  Public Function FromRGB(ByVal rgb As String) As Color

    '"#000000"形式の場合Color.FromHtmlでは変換できない  不思議
    Try
      ' An unparsable string is caught and the function ends without a Return, so the result is
      ' the default Color value, Color.Empty.
      Return Drawing.ColorTranslator.FromHtml(rgb)
    Catch ex As Exception
    End Try

  End Function

  ''' <summary>
  ''' Matches the Win32 RECT that GetWindowRect fills: four Integers in left, top, right, bottom
  ''' order, so the field order must stay as it is.
  ''' </summary>
  Public Structure RECT
    Dim left As Integer
    Dim top As Integer
    Dim right As Integer
    Dim bottom As Integer
  End Structure

  ''' <summary>
  ''' Dates before the year 1000 give an empty string, so an unset Date (year 1) shows blank; VB
  ''' converts the literal string to a Date by the current culture. An empty format means
  ''' "yyyy/MM/dd HH:mm:ss".
  ''' </summary>
  Public Function 日付toString(ByVal 日付 As Date, ByVal fmt As String) As String
    If 日付 < "1000/01/01" Then Return ""

    If fmt = "" Then
      fmt = "yyyy/MM/dd HH:mm:ss"
    End If

    ' The marker 和暦 anywhere in the format selects the Japanese era calendar. The marker is
    ' removed and the rest is used as the format, e.g. "和暦ggyy年" formats with "ggyy年".
    If InStr(fmt, "和暦") > 0 Then
      'そのままでは和暦表記は適用されない
      fmt = fmt.Replace("和暦", "")
      Return ToString和暦(日付, fmt)

    Else
      Return (日付.ToString(fmt))
    End If

  End Function

  ''' <summary>
  ''' The ja-JP format info gets JapaneseCalendar, so "gg" gives the era name and "yy" the year
  ''' within the era.
  ''' </summary>
  Public Function ToString和暦(ByVal 日付 As Date, ByVal fmt As String) As String
    Dim JDF As System.Globalization.DateTimeFormatInfo = _
      New System.Globalization.CultureInfo("ja-JP").DateTimeFormat
    JDF.Calendar = New System.Globalization.JapaneseCalendar()
    Return 日付.ToString(fmt, JDF)
  End Function

  Public Sub 警戒音()
    System.Media.SystemSounds.Exclamation.Play()
  End Sub


  ''' <summary>
  ''' Waits for the number of milliseconds in the wait setting.
  ''' </summary>
  Public Sub Wait()
    Dim m秒 As Integer = My.Settings.wait
    Wait(m秒)
  End Sub

  ''' <summary>
  ''' Processes messages while it waits: under Mono the clipboard's text is handed to the pasting
  ''' window by this program's message loop, so a paste needs the loop running during the wait.
  ''' </summary>
  Public Sub Wait(ByVal m秒 As Integer)
    ' The end time is fixed first, and messages are pumped with a 1 ms sleep between checks; a
    ' zero or negative wait still pumps once, because the test comes after the body.
    Dim 終了 As Date = Now.AddMilliseconds(m秒)
    Do
      My.Application.DoEvents()
      Threading.Thread.Sleep(1)
    Loop While Now < 終了
  End Sub

  ''' <summary>
  ''' Opens doc\&lt;name&gt;.html in the executable's folder through ProcessStart, and so with the
  ''' program the system uses for that file.
  ''' </summary>
  Public Sub HelpHtml(ByVal htmlName As String)
    Dim doc家 As String
    doc家 = Path.Combine(My.Application.Info.DirectoryPath, _
                         "doc\" & htmlName & ".html")

    ProcessStart(doc家)
  End Sub

  ''' <summary>
  ''' The three wrappers use the same lookup for the folder shown, the first selected item, or all
  ''' selected items.
  ''' </summary>
  Public Function 前面ExplorerのDir() As String
    Return 前面Explorerの情報("D"c)
  End Function

  Public Function 前面Explorerの選択ファイル1() As String
    Return 前面Explorerの情報("1"c)
  End Function

  Public Function 前面Explorerの選択ファイル() As String
    Return 前面Explorerの情報("S"c)
  End Function

  ''' <summary>
  ''' Searches the shell's open windows for the one whose handle equals hWnd. 'D' returns its
  ''' folder, '1' the first selected item's path, and any other value all selected paths joined by
  ''' CRLF. The folder is taken from a known special-folder name, or else from the location URL as a
  ''' local path. With no matching window the result is an empty string.
  ''' </summary>
  Public Function 前面Explorerの情報(ByVal 指定 As Char) As String

    Dim fname As String = ""
    Dim w As SHDocVw.WebBrowser
    Dim shellObj As New Shell32.Shell
    Dim shellWin As SHDocVw.ShellWindows = shellObj.Windows
    For Each w In shellWin
      If IsNothing(w) Then Continue For

      If CType(w.HWND, System.IntPtr) = hWnd Then

        Dim path As String = 特殊フォルダ(w.LocationName)

        If path = "" Then
          Dim loURL As String = w.LocationURL
          If loURL <> "" Then
            Dim uri As New Uri(loURL)
            path = uri.LocalPath
          End If


        End If
        If 指定 = "D"c Then
          fname = path
          Exit For
        End If

        Dim doc = w.Document
        Dim sel = doc.SelectedItems
        If 指定 = "1"c Then
          ' With nothing selected the loop goes on with the remaining windows, and fname stays
          ' empty.
          If sel.count < 1 Then
            Continue For

          Else
            Dim item = sel.item(0)
            If IsNothing(item) Then
              Return ""
            End If

            fname = item.path
            Exit For

          End If

        Else
          Dim s_Builder As New System.Text.StringBuilder
          For i As Integer = 0 To sel.count - 1
            Dim item = sel.item(i)
            If i > 0 Then s_Builder.Append(vbCrLf)

            s_Builder.Append(item.path)
          Next
          fname = s_Builder.ToString
          Exit For

        End If
      End If
    Next

    shellWin = Nothing
    w = Nothing

    Return fname
  End Function

  ''' <summary>
  ''' Maps three display names of user folders to their paths; any other name gives an empty string,
  ''' and the caller then uses the location URL instead.
  ''' </summary>
  Public Function 特殊フォルダ(ByVal path種別 As String) As String
    Dim id As Integer = -1
    Select Case path種別
      Case "ドキュメント" : id = Environment.SpecialFolder.MyDocuments
      Case "ミュージック" : id = Environment.SpecialFolder.MyMusic
      Case "ピクチャ" : id = Environment.SpecialFolder.MyPictures
      Case Else
        Return ""
    End Select
    Return Environment.GetFolderPath(id)
  End Function

  ''' <summary>
  ''' A remembered value: the default it was registered with and the last input. As a Structure it
  ''' is copied out of a Hashtable, so a changed copy must be stored back, as C記憶管理.登録 does.
  ''' </summary>
  Public Structure Hensu
    Dim 規定値 As String
    Dim 入力値 As String
  End Structure

  ''' <summary>
  ''' Parses a name made by FileName形成 back into its parts. Example: "12;C memo.c.pmen" gives 順名
  ''' "12", key名 "C", 主名 "memo", 副張子 ".c", 拡張子 ".pmen" and 種別_cmd. A folder keeps any dots in 主名 and
  ''' has no extension.
  ''' </summary>
  Public Class FileName分解

    Public 順名, key名, 主名, 拡張子, 副張子 As String
    Public 種別 As Integer
    Public FileName As String

    Public Sub New(ByVal path As String, ByVal isDir As Boolean)

      Me.FileName = System.IO.Path.GetFileName(path)

      If isDir Then
        Me.主名 = FileName

        Me.拡張子 = ""

      Else
        Me.主名 = System.IO.Path.GetFileNameWithoutExtension(path)
        '拡張子抽出
        Me.拡張子 = System.IO.Path.GetExtension(path).ToLower
      End If

      Me.主名 = Module1.全角の禁止文字を半角化(Me.主名)

      Me.順名 = ""
      Me.key名 = ""

      ' A ';' at position 2 or 3 marks a one- or two-character order prefix; a ';' further on
      ' stays part of 主名.
      If Mid(Me.主名, 2, 1) = ";" Then
        Me.順名 = Mid(Me.主名, 1, 1)
        Me.主名 = Mid(Me.主名, 3)

      ElseIf Mid(Me.主名, 3, 1) = ";" Then
        Me.順名 = Mid(Me.主名, 1, 2)
        Me.主名 = Mid(主名, 4)

      End If

      ' A key counts only as one upper-case letter or digit followed by a space, e.g. "C memo".
      ' With "c memo" or "- memo" the whole text stays in 主名, because GoTo L1 skips the key
      ' assignment.
      If Mid(主名, 2, 1) = " " Then
        Select Case Mid(主名, 1, 1)
          Case "A" To "Z"
          Case "0" To "9"
          Case Else
            GoTo L1
        End Select

        Me.key名 = Mid(Me.主名, 1, 1)
        Me.主名 = Mid(Me.主名, 3)
      End If

L1:   Me.副張子 = ""

      If isDir Then
        Me.種別 = Module1.種別_dir
      Else

        ' For .pmen files, a trailing dot plus one letter in 主名 is the sub-extension, matched
        ' without regard to case and stored in lower case. "memo.X" gives ".x", while "memo.12"
        ' keeps its ending. An unknown letter is still removed and then gives 種別_else.
        If Me.拡張子 = Module1.拡張子_pmen Then
          Dim s As String = Right(Me.主名, 2).ToLower
          If Mid(s, 1, 1) = "." Then
            Select Case Mid(s, 2, 1)
              Case "a" To "z"
                Me.主名 = Mid(Me.主名, 1, Len(Me.主名) - 2)
                Me.副張子 = s
            End Select
          End If
        End If

        Select Case Me.拡張子
          Case ".lnk" : Me.種別 = Module1.種別_lnk
          Case ".url" : Me.種別 = Module1.種別_url

          Case Module1.拡張子_pmen
            Select Case Me.副張子
              Case Module1.副張子_paste : Me.種別 = Module1.種別_paste
              Case Module1.副張子_cmd : Me.種別 = Module1.種別_cmd
              Case Module1.副張子_select : Me.種別 = Module1.種別_select
              Case Module1.副張子_linkFolder : Me.種別 = Module1.種別_linkFolder
              Case Module1.副張子_linkFile : Me.種別 = Module1.種別_linkFile
              Case Module1.副張子_form : Me.種別 = Module1.種別_form
              Case Module1.副張子_operation : Me.種別 = Module1.種別_operation

              Case Else : Me.種別 = Module1.種別_else
            End Select

          Case Else : Me.種別 = Module1.種別_else

        End Select
      End If
    End Sub
  End Class

  ''' <summary>
  ''' Values are paths stored relative to 基本Dir unless drive-rooted. getPath turns them back into
  ''' full paths, and ReNameAll relativises both arguments so they match the stored form.
  ''' </summary>
  Public Class C辞書
    Inherits C_辞書

    Public Sub New(ByVal filePath As String)
      MyBase.New(filePath)
    End Sub

    ''' <summary>
    ''' A missing key gives "" from 値, and Path.Combine then returns 基本Dir itself.
    ''' </summary>
    Public Function getPath(ByVal k As String) As String
      Dim ret As String = 値(k)

      If Mid(ret, 2, 1) = ":" Then Return ret
      Return Path.Combine(Module1.基本Dir, ret)
    End Function


    Public Overrides Sub ReNameAll(ByVal oldPath As String, ByVal newPath As String)
      Dim old相対path As String = Path基本相対化(oldPath)
      Dim new相対path As String = Path基本相対化(newPath)
      MyBase.ReNameAll(old相対path, new相対path)
    End Sub

  End Class

  ''' <summary>
  ''' String map saved as key&lt;Tab&gt;value lines separated by CRLF. read replaces the whole map
  ''' from the file, and write rewrites the file from the map. Changes through 登録 or 削除 stay in
  ''' memory until write is called; ReNameAll saves by itself.
  ''' </summary>
  Public Class C_辞書
    Dim 辞書 As New Generic.Dictionary(Of String, String)
    Dim 辞書FilePath As String

    Public Sub New(ByVal 辞書_FilePath As String)
      辞書FilePath = 辞書_FilePath
    End Sub

    ''' <summary>
    ''' A missing file leaves the map empty. Lines without exactly one tab are skipped, and a
    ''' repeated key keeps its last value.
    ''' </summary>
    Public Sub read()
      辞書.Clear()
      If Not File.Exists(辞書FilePath) Then Return

      Dim s As String = TextRead(辞書FilePath)
      Dim ss(), sss() As String
      ss = Split(s, vbCrLf)
      For Each line As String In ss
        If line = "" Then Continue For

        sss = Split(line, vbTab)
        If sss.Length <> 2 Then Continue For

        辞書(sss(0)) = sss(1)
      Next
    End Sub

    Public Sub write()
      Dim s_builder As New Text.StringBuilder
      For Each k As String In Me.辞書.Keys
        s_builder.Append(k & vbTab & 辞書(k) & vbCrLf)
      Next
      TextWrite(辞書FilePath, s_builder.ToString)
    End Sub


    Public Sub 登録(ByVal k As String, ByVal v As String)
      辞書(k) = v
    End Sub

    ''' <summary>
    ''' A missing key gives an empty string, the same as a key whose value is empty; exist tells the
    ''' two apart.
    ''' </summary>
    Public Function 値(ByVal k As String) As String
      If 辞書.ContainsKey(k) Then
        Return 辞書(k)
      End If
      Return ""
    End Function

    Public Function exist(ByVal k As String) As Boolean
      Return 辞書.ContainsKey(k)
    End Function

    ''' <summary>
    ''' Linear search returning the first key, in enumeration order, whose value equals 検索value
    ''' exactly, or an empty string.
    ''' </summary>
    Public Function getKey(ByVal 検索value As String) As String
      For Each kvp As KeyValuePair(Of String, String) In 辞書
        Dim k As String = kvp.Key
        Dim v As String = kvp.Value
        If 検索value = v Then Return k
      Next
      Return ""
    End Function

    Public Sub 削除(ByVal k As String)
      辞書.Remove(k)
    End Sub

    ''' <summary>
    ''' lb is late-bound, so any object whose Items collection has Clear and Add works, such as a
    ''' ListBox or a ComboBox.
    ''' </summary>
    Public Sub Listup(ByVal lb As Object)
      lb.Items.Clear()
      Dim k As String
      For Each kvp As KeyValuePair(Of String, String) In 辞書
        k = kvp.Key
        lb.Items.Add(k)
      Next
    End Sub

    ''' <summary>
    ''' The table needs at least two columns: the key goes into the first and the value into the
    ''' second.
    ''' </summary>
    Public Sub FillTable(ByVal tb As DataTable)
      tb.Clear()
      Dim k, v As String


      Dim row As DataRow
      For Each kvp As KeyValuePair(Of String, String) In 辞書
        k = kvp.Key
        v = kvp.Value
        row = tb.NewRow
        row(0) = k
        row(1) = v
        tb.Rows.Add(row)
      Next

    End Sub

    ''' <summary>
    ''' Writes the table straight to the file without changing the in-memory map, so 値 sees the
    ''' edits only after read runs again.
    ''' </summary>
    Public Sub writeTable(ByVal tb As DataTable)
      Dim s_Builder As New System.Text.StringBuilder
      For Each row As DataRow In tb.Rows
        s_Builder.Append(row(0).ToString & vbTab & row(1).ToString & vbCrLf)
      Next


      TextWrite(辞書FilePath, s_Builder.ToString)
    End Sub

    ''' <summary>
    ''' Replaces the oldValue prefix of each matching value with newValue and saves the file if
    ''' anything changed. Keys are collected first and updated afterwards, because a Dictionary
    ''' cannot be changed during enumeration. Example: old "a\b" and new "a\c" turn "a\b\x.txt" into
    ''' "a\c\x.txt".
    ''' </summary>
    Public Overridable Sub ReNameAll(ByVal oldValue As String, ByVal newValue As String)
      Dim 変更K As New List(Of String)
      Dim 文字列変換 As New Path所属変更(oldValue, newValue)

      For Each kvp As KeyValuePair(Of String, String) In 辞書
        Dim k As String = kvp.Key
        Dim v As String = kvp.Value
        If 文字列変換.該当(v) Then
          変更K.Add(k)
        End If
      Next

      If 変更K.Count > 0 Then
        Dim ix As Integer
        For ix = 0 To (変更K.Count - 1)
          Dim k As String = 変更K(ix)
          Dim 旧value As String = 辞書(k)
          辞書(k) = 文字列変換.getNewPath(旧value)
        Next
        Me.write()
      End If
    End Sub

    ''' <summary>
    ''' Returns the value of the first key, in enumeration order, that occurs anywhere in 調査key,
    ''' e.g. key ".txt" matches "memo.txt"; an empty key matches any string.
    ''' </summary>
    Public Function 含有検索(ByVal 調査key As String) As String
      For Each kvp As KeyValuePair(Of String, String) In 辞書
        Dim k As String = kvp.Key
        Dim v As String = kvp.Value
        If InStr(調査key, k) > 0 Then
          Return v
        End If
      Next
      Return ""
    End Function
  End Class


  ''' <summary>
  ''' Named values stored as Hensu in a Hashtable. 追加 registers a name with a default and throws if
  ''' the name already exists, as Hashtable.Add does. 登録 records an input and creates the entry with
  ''' an empty default if needed. 入力値 returns the last input, or an empty string.
  ''' </summary>
  Public Class C記憶管理

    Public HT記憶 As New Hashtable

    Public Sub 追加(ByVal 記憶名 As String, _
        ByVal 規定値 As String)
      Dim h As New Hensu

      h.規定値 = 規定値
      h.入力値 = ""

      Me.HT記憶.Add(記憶名, h)
    End Sub

    Public Sub 登録(ByVal 記憶名 As String, ByVal 入力値 As String)

      Dim h As Hensu
      If Me.HT記憶.Contains(記憶名) Then
        ' h is a copy of the stored value type, so the assignment after the If is what keeps the
        ' new input.
        h = CType(Me.HT記憶(記憶名), Hensu)
        h.入力値 = 入力値
      Else
        h.入力値 = 入力値
        h.規定値 = ""
      End If

      Me.HT記憶(記憶名) = h

    End Sub

    Public Function 入力値(ByVal 記憶名 As String) As String
      Dim h As Hensu

      If HT記憶.Contains(記憶名) Then
        h = CType(HT記憶(記憶名), Hensu)
        Return h.入力値
      End If

      Return ""

    End Function

  End Class

  ''' <summary>
  ''' Rewrites a path prefix. 該当 is a case-sensitive prefix test, and getNewPath swaps the first
  ''' old_len characters for new_dir. For example, old "C:\a" and new "C:\z" map "C:\a\f" to
  ''' "C:\z\f". No separator is checked after the prefix.
  ''' </summary>
  Public Class Path所属変更

    Dim old_dir As String
    Dim old_len As Integer
    Dim new_dir As String

    Public Sub New(ByVal olddir As String, ByVal newdir As String)
      Me.old_dir = olddir
      Me.new_dir = newdir
      Me.old_len = Len(Me.old_dir)
    End Sub

    Public Function 該当(ByVal path As String) As Boolean
      Return (Left(path, Me.old_len) = Me.old_dir)
    End Function

    Public Function getNewPath(ByVal path As String) As String
      If 該当(path) Then
        Return Me.new_dir & Mid(path, Me.old_len + 1)
      End If
      Return path
    End Function

  End Class

  ''' <summary>
  ''' Name-to-Keys table for codes 0–255, built with KeysToString; a name given as a comma list is
  ''' skipped. When a name is already present, Add throws and the empty Catch keeps the earlier
  ''' entry.
  ''' </summary>
  Public Class Classキー名リスト
    Public Ht As Generic.SortedDictionary(Of String, Keys)

    Public Sub New()

      Ht = New Generic.SortedDictionary(Of String, Keys)

      For i As Integer = 0 To 255
        Dim k As Keys = CType(i, Keys)
        Try
          Dim s As String = KeysToString(k)
          If InStr(s, ",") = 0 Then
            Ht.Add(s.ToUpper, CType(i, Keys))
          End If
        Catch ex As Exception
        End Try

      Next


    End Sub

    Public Function value(ByVal kName As String) As Keys
      Dim s As String = kName.ToUpper
      If Ht.ContainsKey(s) Then
        Return Ht(s)
      End If
      Return Keys.None
    End Function

    ''' <summary>
    ''' One line per entry, the value, a tab, then the name, in sorted name order.
    ''' </summary>
    Public Function list() As String
      Dim s As New System.Text.StringBuilder

      For Each k As String In Ht.Keys
        s.Append(Ht(k) & vbTab & k & vbCrLf)
      Next

      Return s.ToString
    End Function

  End Class

  ''' <summary>
  ''' Remembers one index per folder, keyed by the path relative to 基本Dir; 読出 returns -1 for a
  ''' folder never registered. It is kept in memory only.
  ''' </summary>
  Public Class Cフォルダ毎記憶
    Dim FolderInfo As New Generic.Dictionary(Of String, Integer)
    Public Sub New()

    End Sub

    Public Sub 登録(ByVal folderPath As String, ByVal ix As Integer)
      Dim s As String = Path基本相対化(folderPath)
      FolderInfo(s) = ix
    End Sub

    Public Function 読出(ByVal folderPath As String) As Integer
      Dim s As String = Path基本相対化(folderPath)
      If FolderInfo.ContainsKey(s) Then
        Return FolderInfo(s)
      End If
      Return (-1)
    End Function

  End Class

  ''' <summary>
  ''' Parses a string made by listbox項目文字化. Example: "C memo&lt;Tab&gt;note" gives Key 'C', 表示文字列
  ''' "memo" and コメント "note". Without a key, Key stays ' ', and Key類 is left unset when the second
  ''' character is not a space.
  ''' </summary>
  Public Class Listbox項目解釈
    Public Key As Char
    Public Key類 As Char
    Public 表示文字列 As String
    Public コメント As String

    Public Sub New(ByVal s As String)

      表示文字列 = s
      Key = " "c

      If Mid(s, 2, 1) = " " Then
        Dim k = Mid(s, 1, 1)
        Select Case AscW(k)
          Case AscW("A"c) To AscW("Z"c) : Key類 = "A"c
          Case AscW("0"c) To AscW("9"c) : Key類 = "0"c
          Case Else : Key類 = " "c
        End Select

        Select Case Key類
          Case "A"c, "0"c
            Key = k
            表示文字列 = Mid(s, 3)
        End Select

      End If

      分解()
    End Sub

    Private Sub 分解()
      Dim sp2 As New Module1.Split2(表示文字列, vbTab)

      表示文字列 = sp2.前半
      コメント = sp2.後半
    End Sub
  End Class

  '指定文字列で区切り、区切り後の要素を取得する
  Public Class SplitItem

    Private 区切 As String
    Private words() As String

    ''' <summary>
    ''' Uses VB's Split, so an empty input gives one empty item and a separator at the end gives a
    ''' trailing empty item.
    ''' </summary>
    Public Sub New(ByVal 処理対象 As String, ByVal 区切り記号 As String)
      words = Split(処理対象, 区切り記号)
    End Sub

    'itemを返す. 0起算 範囲外指定の場合""を返す
    Public Function item(ByVal ix As Integer) As String
      If ix < 0 Or ix >= words.Length Then Return ""

      Return words(ix)
    End Function

    'itemの個数を返す
    Public Function Length() As Integer
      Return words.Length
    End Function

  End Class

  ''' <summary>
  ''' Splits at the first separator only, e.g. "a&lt;Tab&gt;b&lt;Tab&gt;c" gives 前半 "a" and 後半
  ''' "b&lt;Tab&gt;c". Without the separator, 後半 is empty and 区切りが在った is False.
  ''' </summary>
  Public Class Split2
    Private s0 As String
    Private s1 As String

    Public 区切りが在った As Boolean

    Public Sub New(ByVal text As String, ByVal 区切文字 As String)
      Dim ix As Integer = text.IndexOf(区切文字)

      If ix >= 0 Then
        s0 = text.Substring(0, ix)
        s1 = text.Substring(ix + Len(区切文字))
        区切りが在った = True

      Else
        s0 = text
        s1 = ""
        区切りが在った = False
      End If


    End Sub

    Public Function 前半() As String
      Return s0
    End Function

    Public Function 後半() As String
      Return s1
    End Function

  End Class


End Module

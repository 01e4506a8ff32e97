''' <summary>
''' Shows one folder's entries as keyed rows in a popup menu window, runs the chosen entry, and
''' manages the folder's files. Reading a folder fills FileInfoArr and ListBox1 in the same sorted
''' order. The owner-draw handler paints each row from FileInfoArr, and a FileSystemWatcher reloads
''' both whenever the folder changes. Opening a subfolder creates another FormMenu owned by this
''' one, linked through 子form and 親form, so the windows form a chain whose link flags are cleared on
''' close. Keys, mouse buttons and lone modifier presses go either to built-in actions or to paths
''' looked up in the PasteMenu menus, which Path実行 then runs. 選択ix follows the highlight, while 実行ix
''' marks the decided row and is stored per folder on deactivation.
''' </summary>
Public Class FormMenu

  Public 表示Dir As String = ""         '現在表示しているフォルダ
  Public P基地Dir As String = ""        'その初発のフォルダ

  ''' <summary>
  ''' Size of the window's non-client frame, measured once on Load as Size minus ClientSize;
  ''' listboxの幅計算 adds its width so the client area fits the widest name.
  ''' </summary>
  Private HeaderSize As System.Drawing.Size

  ''' <summary>
  ''' One listed entry. sortStr is the sort key, keyChar is the text stored in the ListBox item and
  ''' drawn as the key letter, 種別 is the kind code used to pick icons and edit/delete handlers, and
  ''' imageIX indexes ImageListWork.
  ''' </summary>
  Structure fileInfo
    Dim fileName As String      'fileName ext
    Dim sortStr As String
    Dim keyChar As String
    Dim dispName As String
    Dim isDir As Boolean
    Dim 種別 As Integer
    Dim imageIX As Integer
  End Structure

  ''' <summary>
  ''' Holds fileInfo values and is kept in the same order as ListBox1.Items, so a ListBox index is
  ''' used directly as an index into this list everywhere in the class.
  ''' </summary>
  Public FileInfoArr As New ArrayList

  Private 透明度 As Integer

  ''' <summary>
  ''' Highlighted row, following hover and arrow keys; -1 when nothing is highlighted.
  ''' </summary>
  Private 選択ix As Integer

  ''' <summary>
  ''' Row last decided or executed; drawn with a red frame and decided text colour, stored per
  ''' folder on deactivation, and used to place the mouse cursor.
  ''' </summary>
  Private 実行ix As Integer

  ''' <summary>
  ''' Set after a drop so that the watcher's reload, which happens after the file appears, can put
  ''' the cursor on the new item.
  ''' </summary>
  Private 選択すべきfileName As String  '将来的に出現するfile

  ''' <summary>
  ''' True only between a letter or digit KeyDown and the SelectedIndexChanged it causes; that
  ''' handler runs the item and clears it.
  ''' </summary>
  Private PushedA_Z As Boolean = False

  ''' <summary>
  ''' Only one of this editor and the folder-name editor is kept open: opening either one closes the
  ''' other, and the isOpen flags tell txt編集 and fol編集 whether to reuse a window or create one.
  ''' </summary>
  Private fm編集入力 As Form編集入力
  Public fm編集入力isOpen As Boolean = False

  ''' <summary>
  ''' Late-bound Object that starts as the default Form編集フォルダ名 instance and is replaced by a new
  ''' instance in fol編集, so calls like close and show are resolved at run time.
  ''' </summary>
  Dim FMフォルダ名編集 As Object = Form編集フォルダ名
  Public FMフォルダ名編集isOpen As Boolean = False

  ''' <summary>
  ''' Child menu opened for a subfolder; only one child exists at a time, and its FormClosed clears
  ''' 子form and 子formIsOpen on this form.
  ''' </summary>
  Public 子form As FormMenu
  Public 子formIsOpen As Boolean = False
  Dim is子孫form As Boolean = False
  Dim 親form As FormMenu

  'wndproc
  Private Const 趣旨_MOVE As Integer = 2
  ''' <summary>
  ''' The clipboard intent is written as the first byte of the "Preferred DropEffect" stream by
  ''' SetFileクリップ and read back by クリップタイプ to choose copy or move on paste.
  ''' </summary>
  Private Const 趣旨_COPY As Integer = 5

  ''' <summary>
  ''' Set when a modifier key is pressed alone; KeyUp opens that modifier's menu only if no other
  ''' key came in between, since any combined key clears it.
  ''' </summary>
  Private CntOnlyPushed As Boolean = False
  Private 押した時のix As Integer 
'通常は-1. 押された時にlistboxのixをセットする. 押下がない時は-1となる. 
'mouseup 時に-1でない時, 発生要因が同一なのかを判断するために用いる

  '=================================================    監視
  Private watcher As System.IO.FileSystemWatcher = Nothing
  ''' <summary>
  ''' Guards against creating a second watcher; フォルダ監視 only changes the path while this is True.
  ''' </summary>
  Private watching As Boolean = False

  ''' <summary>
  ''' Returns the child menu's folder, or an empty string when no child is open.
  ''' </summary>
  Public Function 子表示path() As String
    If 子formIsOpen Then
      Return 子form.表示Dir
    End If
    Return ""
  End Function

  Private Function 表示DirPath(ByVal fileName As String) As String
    Return System.IO.Path.Combine(表示Dir, fileName)
  End Function

  '=================================================    キー
  Private Sub FormMenu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    ' b ends up as e.Handled, so keys that match no case are left unhandled for the ListBox's own
    ' handling.
    Dim b As Boolean = True
    PushedA_Z = False

    ' The Ctrl+Shift hot path is checked before anything else, so when it is enabled it takes
    ' priority over modifier menus and key definitions.
    If Hot_CtrlShift処理(e.KeyCode.ToString) Then
      e.Handled = True
      Exit Sub
    End If

    Dim cd As String = e.KeyCode.ToString()

    ' Modifiers are tested in the order Ctrl, Shift, Alt, so a key with Ctrl+Shift goes to the
    ' Ctrl menu. A modifier pressed alone only arms CntOnlyPushed; any other key with a modifier
    ' is looked up in that modifier's menu.
    If (e.Modifiers And Keys.Control) = Keys.Control Then
      If e.KeyData = (Keys.ControlKey Or Keys.Control) Then
        'nop
        '単一Control
        CntOnlyPushed = True
      Else
        CntOnlyPushed = False
        Modi_Key実行(cd, PasteMenu.ContextMenuStrip.CCM_C)
      End If
      e.Handled = True
      Exit Sub
    ElseIf (e.Modifiers And Keys.Shift) = Keys.Shift Then
      If e.KeyData = (Keys.ShiftKey Or Keys.Shift) Then
        'nop
        '単一Shift
        CntOnlyPushed = True
      Else
        CntOnlyPushed = False
        Modi_Key実行(cd, PasteMenu.ContextMenuStrip.CCM_S)
      End If
      e.Handled = True
      Exit Sub
    ElseIf (e.Modifiers And Keys.Alt) = Keys.Alt Then
      If e.KeyData = (Keys.Menu Or Keys.Alt) Then
        'nop
        '単一Alt　
        CntOnlyPushed = True
      Else
        CntOnlyPushed = False
        Modi_Key実行(cd, PasteMenu.ContextMenuStrip.CCM_A)
      End If
      e.Handled = True
      Exit Sub
    End If

    Dim ky As String = keyDataToKeyName(e.KeyData)
    ' User key definitions run before the built-in cases, so a defined key overrides the same
    ' built-in key.
    If Key定義実行(ky) Then
      e.Handled = True
      Exit Sub
    End If


    Select Case e.KeyData

      Case Keys.Home
        '★基本メニューフォルダへ移動
        基本メニュー()

      Case Keys.Space
        '★ここを閉じる(子孫menuはそのまま)
        閉じるReturn()

      Case Keys.Delete
        '★項目+ファイルを削除
        項目削除()

      Case Keys.Escape, Keys.F2
        '★項目情報を変更
        項目変更()

      Case Keys.Insert
        '★項目を追加
        項目追加()

      Case Keys.V Or Keys.Control
        '★貼り付け
        貼り付け()

      Case Keys.C Or Keys.Control
        '★コピー
        コピー()

      Case Keys.X Or Keys.Control
        '★切り取り
        切り取り()

      Case Keys.End

      Case Keys.Up
        '【上キー】

        listboxUp()

      Case Keys.Down
        '【下キー】

        listboxDown()

      Case Keys.Enter, Keys.Return
        '★実行
        実行()

      Case Keys.F1
        '★説明書
        Form1.Help()

      ' Letters and digits only set the flag here; the block after the Select moves the selection,
      ' and SelectedIndexChanged then runs the item.
      Case Keys.A To Keys.Z
        'A-Z
        PushedA_Z = True
      Case Keys.D0 To Keys.D9
        '0-9
        PushedA_Z = True

      Case Keys.NumPad0 To Keys.NumPad9
        'NumPad0-9
        PushedA_Z = True

      Case Else
        '未定義処理はすべてここに来る
        b = False

    End Select

    ' Mono's ListBox does its type-ahead only on an unhandled KeyDown, so the key's item is selected here.
    ' Selecting it again raises SelectedIndexChanged as Windows' type-ahead does; a key without
    ' an item must not leave PushedA_Z set for the next hover.
    If PushedA_Z Then
      ' Maps the key code to its character: Keys.A is 65 which is "A", Keys.D3 is 51 which is "3",
      ' and Keys.NumPad3 is 99, minus 48 gives 51, also "3". FindString starts after the current
      ' index, so repeated presses of one key step through items that share that key.
      Dim ix As Integer = ListBox1.FindString(ChrW(e.KeyCode - If(e.KeyCode >= Keys.NumPad0, 48, 0)), ListBox1.SelectedIndex)
      If ix = ListBox1.SelectedIndex Then ListBox1.SelectedIndex = -1
      If ix >= 0 Then ListBox1.SelectedIndex = ix
      PushedA_Z = False
    End If

    e.Handled = b

  End Sub

  ''' <summary>
  ''' Returns True when the key was consumed. With the setting on and Ctrl and Shift both held, a
  ''' one-character key name such as "A" is sent as "Shift+Ctrl+A"; names like "D1" or "F5" are
  ''' longer than one character and fall through.
  ''' </summary>
  Private Function Hot_CtrlShift処理(ByVal c As String) As Boolean
    'return True: 処理した
    If My.Settings.Hot_CtrlShift Then
      Dim mk As Keys = Control.ModifierKeys
      Dim isCtrl As Boolean = (mk And Keys.Control) = Keys.Control
      Dim isShift As Boolean = (mk And Keys.Shift) = Keys.Shift
      If isCtrl And isShift AndAlso Len(c) = 1 Then
        ' Pending messages are processed before the command runs.
        My.Application.DoEvents()
        KeyCmds("Shift+Ctrl+" & c)
        Return True
      End If
    End If
    Return False
  End Function

  ''' <summary>
  ''' Suppresses the character for Shift combinations so it does not reach type-ahead after KeyDown
  ''' has handled the key.
  ''' </summary>
  Private Sub FormMenu_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
    If (Control.ModifierKeys And Keys.Shift) = Keys.Shift Then
      e.Handled = True
    End If
  End Sub

  ''' <summary>
  ''' A lone modifier press is decided on release: Ctrl opens the C menu, Shift the S menu, and Alt
  ''' (Keys.Menu) the A menu.
  ''' </summary>
  Private Sub FormMenu_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
    If CntOnlyPushed Then
      '一個押しの確定した時
      Select Case e.KeyData
        Case Keys.ControlKey
          CCM_open(PasteMenu.ContextMenuStrip.CCM_C)
        Case Keys.ShiftKey
          CCM_open(PasteMenu.ContextMenuStrip.CCM_S)
        Case Keys.Menu
          CCM_open(PasteMenu.ContextMenuStrip.CCM_A)
      End Select
      e.Handled = True
      CntOnlyPushed = False
    End If
  End Sub

  ''' <summary>
  ''' Message &amp;HA4 with WParam 2 opens the right-button menu and is not passed on to the base
  ''' handler; every other message goes through unchanged.
  ''' </summary>
  Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

    Dim i As Int32 = m.WParam.ToInt32()

    Select Case m.Msg
      Case &HA4
        If i = 2 Then
          CCM_open(PasteMenu.ContextMenuStrip.CCM_R)
          Exit Sub
        End If
    End Select

    MyBase.WndProc(m)

  End Sub

  ''' <summary>
  ''' Under Mono the window manager moves the window some time after Location is set, and until then
  ''' PointToScreen answers the old place; the placing code reads it right after a move, so the move
  ''' is waited for (at most half a second). Windows moves the window at once.
  ''' </summary>
  Protected Overrides Sub SetBoundsCore(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal specified As BoundsSpecified)
    ' The waiting is done only under Mono and only for a visible window; otherwise the base call
    ' alone moves it.
    If Type.GetType("Mono.Runtime") Is Nothing OrElse Not Me.Visible Then
      MyBase.SetBoundsCore(x, y, width, height, specified)
      Exit Sub
    End If
    ' Offset of the client origin from the window location before the move; after the move the
    ' loop polls in 5 ms steps until PointToScreen reports the same offset from the new location,
    ' or the 500 ms limit passes.
    Dim 枠 As Point = Me.PointToScreen(Point.Empty) - Me.Location
    MyBase.SetBoundsCore(x, y, width, height, specified)
    Dim 期限 As Integer = Environment.TickCount + 500
    Do While Me.PointToScreen(Point.Empty) - Me.Location <> 枠 AndAlso Environment.TickCount < 期限
      Threading.Thread.Sleep(5)
    Loop
  End Sub

  Private Sub FormMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' Must run before any width calculation, because listboxの幅計算 depends on HeaderSize.
    HeaderSize = Me.Size - Me.ClientSize

    ACTIVE_menu = Me
  End Sub

  ''' <summary>
  ''' Entry point for the first menu: closes any children, records the base folder, loads it, and
  ''' places the window so the mouse sits on the middle of the highlighted row before showing and
  ''' activating it.
  ''' </summary>
  Public Sub 初期的読込(ByVal process該当dir As String)
    子孫menu閉じる()
    P基地Dir = process該当dir
    フォルダ読み込み(process該当dir)

    ' The row's vertical centre: with 選択ix 2 and ItemHeight 20 this is (2 + 0.5) * 20 = 50 pixels
    ' from the top.
    Dim mouseY As Integer = (選択ix + 0.5) * ListBox1.ItemHeight
    Formをマウス位置に配置(Me, mouseY)
    Formを画面内に収める(Me)
    Me.Visible = True
    Me.Activate()
  End Sub

  '======================================================    新Form位置調整
  Public Sub Form達をマウス位置に配置する()
    ' Places this window under the cursor by the decided row, then moves the ancestors to follow,
    ' and finally applies a title-based selection if the folder has one.
    Dim mouseY As Integer = (実行ix + 0.5) * ListBox1.ItemHeight
    Formをマウス位置に配置(Me, mouseY)
    Formを画面内に収める(Me)
    親form位置調整()
    Me.Activate()
    項目選択()
  End Sub

  '=================================================    項目選択
  Private Sub 項目選択()
    '_title-switch.txtファイルがある時
    '現在のfmTitleが含有されたファイル名になっているものの選択　1個のみ

    Dim switchPath As String = System.IO.Path.Combine(表示Dir, "_title-switch.txt")
    ' Runs only when the shown folder contains _title-switch.txt; the dictionary lookup against
    ' the main form's caption gives a file name, and the first item with exactly that name becomes
    ' both selected and decided, with the cursor moved onto it.
    If Not System.IO.File.Exists(switchPath) Then Exit Sub

    Dim dic As New C_辞書(switchPath)
    dic.read()
    Dim title As String = dic.含有検索(Form1.CaptionText)
    If title = "" Then Exit Sub

    Dim i As Integer
    Dim fi As fileInfo
    For i = 0 To Me.FileInfoArr.Count - 1
      fi = Me.FileInfoArr(i)
      If fi.fileName = title Then
        Me.実行ix = i
        選択ix = i
        Dim mouseY As Integer = (選択ix + 0.5) * ListBox1.ItemHeight
        マウスカーソル位置指定(ListBox1, New System.Drawing.Point(ListBox1.Width * 0.5, mouseY))
        Exit For
      End If
    Next

  End Sub

  ''' <summary>
  ''' Moves the parent so that this child keeps its place at the parent's client point (8, 0), the
  ''' spot where 新窓フォルダ put it; when this child shows the base folder the parent is pushed down by
  ''' twice the frame height. The call repeats up the chain until a root form is reached.
  ''' </summary>
  Public Sub 親form位置調整()
    If Me.is子孫form Then
      Dim off As Size = Me.PointToScreen(New System.Drawing.Point(8, 0)) - Me.Location
      Dim p As System.Drawing.Point = Me.Location - off
      If 表示Dir = 基本Dir Then
        p = p + New Size(0, off.Height * 2)
      End If
      Me.親form.Location = p
      Formを画面内に収める(Me.親form)
      If Me.親form.is子孫form Then
        Me.親form.親form位置調整()
      End If
    End If
  End Sub

  '========================================================      Form Act Deact
  Private Sub FormMenu_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
    ' An opacity below 1 means the menu is faded; activating it stops the main form's timer.
    If Me.Opacity <> 1 Then
      Form1.TimerStop()
    End If
    If Not Me.子formIsOpen Then
    End If
    ACTIVE_menu = Me
  End Sub

  ''' <summary>
  ''' A child hands ACTIVE_menu and activation back to its parent and clears the parent's link to
  ''' it; closing the root clears the global open flag. Every form stops its folder watcher on
  ''' close.
  ''' </summary>
  Private Sub FormMenu_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    If Me.is子孫form Then
      ACTIVE_menu = 親form
      親form.子formIsOpen = False
      親form.子form = Nothing
      親form.Activate()
    Else
      IsMenu基礎Open = False
      ACTIVE_menu = Nothing
    End If
    監視を終了()
  End Sub

  ''' <summary>
  ''' Closing the child raises its own FormClosed, which also clears this form's link; the flag is
  ''' cleared here as well.
  ''' </summary>
  Public Sub 子孫menu閉じる()
    If 子formIsOpen Then
      子form.Close()
      子formIsOpen = False
    End If
  End Sub

  ''' <summary>
  ''' A left click on the form outside the list adds an item; other buttons open the menu for that
  ''' button.
  ''' </summary>
  Private Sub FormMenu_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
    Select Case e.Button
      Case Windows.Forms.MouseButtons.Left
        '空白処理 項目追加
        項目追加()
        Exit Select
      Case Else
        その他のマウスボタン処理(e)
        Exit Select
    End Select
  End Sub

  ''' <summary>
  ''' Maps each extra mouse button to its PasteMenu menu; the left button is not handled here.
  ''' </summary>
  Private Sub その他のマウスボタン処理(ByVal e As System.Windows.Forms.MouseEventArgs)
    Select Case e.Button
      Case Windows.Forms.MouseButtons.Right
        CCM_open(PasteMenu.ContextMenuStrip.CCM_R)
      Case Windows.Forms.MouseButtons.Middle
        CCM_open(PasteMenu.ContextMenuStrip.CCM_M)
      Case Windows.Forms.MouseButtons.XButton1
        CCM_open(PasteMenu.ContextMenuStrip.CCM_X1)
      Case Windows.Forms.MouseButtons.XButton2
        CCM_open(PasteMenu.ContextMenuStrip.CCM_X2)
    End Select
  End Sub


  ''' <summary>
  ''' Stores the decided row for this folder before the window loses focus, then lets the main form
  ''' fade it depending on its opacity.
  ''' </summary>
  Private Sub FormMenu_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
    フォルダ毎記憶_登録()
    Form1.ActiveFormが無い時幽霊化(Me.Opacity)
  End Sub


  '=========================================================    LISTBOX
  Private Sub ListBox1_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles ListBox1.PreviewKeyDown
    ' Marking Tab as an input key keeps it from moving focus, so it reaches the form's KeyDown and
    ' can be bound through key definitions.
    Select Case e.KeyCode
      Case Keys.Tab
        e.IsInputKey = True
      Case Else
    End Select
  End Sub

  Private Sub ListBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListBox1.KeyDown
    Exit Sub
  End Sub

  ''' <summary>
  ''' With any modifier held the character is dropped, keeping the ListBox's own type-ahead out of
  ''' modifier shortcuts.
  ''' </summary>
  Private Sub ListBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ListBox1.KeyPress
    If Control.ModifierKeys <> Keys.None Then e.Handled = True
  End Sub

  ''' <summary>
  ''' Wraps: from row 0, or with nothing selected (-1 becomes -2), it goes to the last row.
  ''' </summary>
  Private Sub listboxUp()
    Dim ix As Integer = ListBox1.SelectedIndex
    ix = ix - 1
    If ix < 0 Then ix = ListBox1.Items.Count - 1
    ix設定(ix)
  End Sub


  ''' <summary>
  ''' Wraps from the last row to row 0; with nothing selected, -1 becomes 0.
  ''' </summary>
  Private Sub listboxDown()
    Dim ix As Integer = ListBox1.SelectedIndex
    ix = ix + 1
    If ix >= ListBox1.Items.Count Then ix = 0
    ix設定(ix)
  End Sub

  ''' <summary>
  ''' Selected and decided rows become the same; the cursor is moved onto the row before the ListBox
  ''' selection changes.
  ''' </summary>
  Private Sub ix設定(ByVal ix As Integer)
    選択ix = ix
    実行ix = ix
    マスウ位置設定ix()
    ListBox1.SelectedIndex = ix
  End Sub

  ''' <summary>
  ''' Hover selects the row under the cursor. Mouse movement is ignored while the text editor is
  ''' open, so keyboard selection in that state is not overwritten.
  ''' </summary>
  Private Sub ListBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBox1.MouseMove
    If Not ListBox1.Focused Then Exit Sub

    '○新規や変更ウィンドゥ表示中の場合,キー操作とみなしmouseは無視する
    If fm編集入力isOpen Then Exit Sub

    Dim mouseIx As Integer = カーソル位置からlistboxのix()
    選択ix = mouseIx
    ListBox1.SelectedIndex = 選択ix

    'start Drag Drop
    If e.Button And MouseButtons.Left Then
      ' A drag starts only when the left button is held, the press landed on a row, and the cursor
      ' has reached a different row.
      If 押した時のix >= 0 And mouseIx <> 押した時のix Then
        ドラッグドロップ処理を開始する()
      End If
    End If

  End Sub

  ''' <summary>
  ''' Uses the screen cursor position rather than event coordinates. Integer division gives the row:
  ''' Y 45 with ItemHeight 20 gives 2. Points left or right of the list, or below the last row, give
  ''' -1.
  ''' </summary>
  Private Function カーソル位置からlistboxのix() As Integer
    Dim p As Point = Cursor.Position
    p = ListBox1.PointToClient(p)
    If p.X < 0 Or p.X > ListBox1.Width Then Return -1
    Dim ix As Integer = p.Y \ ListBox1.ItemHeight
    If ix >= 0 And ix < ListBox1.Items.Count Then
      Return ix
    End If
    Return -1
  End Function

  ''' <summary>
  ''' Acts only when the left button is released on the row where it was pressed. Shift blocks the
  ''' action, Ctrl opens the editor, and an already open editor is retargeted to the row instead of
  ''' running it.
  ''' </summary>
  Private Sub ListBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBox1.MouseUp
    If e.Button = Windows.Forms.MouseButtons.Left Then
      'MouseUpのListboxのixとMouseDownのListboxのixが等しいならば処理
      Dim mixUp As Integer = カーソル位置からlistboxのix()
      If 押した時のix >= 0 And 押した時のix = mixUp Then
        If (Control.ModifierKeys And Keys.Shift) <> Keys.Shift Then
          If (Control.ModifierKeys And Keys.Control) = Keys.Control Then
            '★項目情報を変更
            項目変更()
          ElseIf Me.fm編集入力isOpen Or Me.FMフォルダ名編集isOpen Then 'どちらか編集が開いている時
            項目変更()
          Else
            実行()
          End If
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Any real selection activates the form and publishes the row's display name; when the change
  ''' came from a letter or digit key, the row is run immediately.
  ''' </summary>
  Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
    If ListBox1.SelectedIndex >= 0 Then
      If Not Me.Focused Then
        Me.Activate()
      End If
      Dim fi As fileInfo
      選択ix = ListBox1.SelectedIndex
      If 選択ix >= 0 Then
        fi = FileInfoArr(選択ix)
        実行項目の表示名 = fi.dispName
      Else
        実行項目の表示名 = ""
      End If

      If PushedA_Z Then
        PushedA_Z = False
        実行()
      End If
    End If
  End Sub

  ''' <summary>
  ''' Records the pressed row for the click and drag checks in MouseUp and MouseMove.
  ''' </summary>
  Private Sub ListBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBox1.MouseDown
    Select Case e.Button
      Case MouseButtons.Left
        押した時のix = カーソル位置からlistboxのix()
      Case Else
        その他のマウスボタン処理(e)
    End Select
  End Sub

  ''' <summary>
  ''' Entering the list of a faded menu stops the main form's timer, the same as activation.
  ''' </summary>
  Private Sub ListBox1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.MouseEnter
    If Me.Opacity <> 1 Then
      Form1.TimerStop()
    End If
  End Sub

  '=================================================================================================== FILE操作
  '     フォルダ監視
  Private Sub フォルダ監視(ByVal 監視folder As String)
    ' The watcher is created once per form; later folder changes only retarget it.
    If watching Then
      watcher.Path = 監視folder
      Exit Sub
    End If
    watcher = New System.IO.FileSystemWatcher
    watcher.Path = 監視folder

    '監視するディレクトリ内にあるファイルの変更、作成、削除のすべてのイベントを検知する
    ' LastAccess is not watched: reading a subfolder (_Ctrl etc. in watcher_Changed) would signal again, endlessly.
    watcher.NotifyFilter = (System.IO.NotifyFilters.LastWrite Or _
                System.IO.NotifyFilters.FileName Or System.IO.NotifyFilters.DirectoryName)
    ' An empty filter watches every file in the folder.
    watcher.Filter = ""

    'UIスレッドで実行する
    watcher.SynchronizingObject = Me

    'イベントハンドラの追加
    AddHandler watcher.Changed, AddressOf watcher_Changed
    AddHandler watcher.Created, AddressOf watcher_Changed
    AddHandler watcher.Deleted, AddressOf watcher_Changed
    AddHandler watcher.Renamed, AddressOf watcher_Changed

    '監視を開始する
    watcher.EnableRaisingEvents = True
    watching = True
  End Sub

  ''' <summary>
  ''' Called from FormClosed; does nothing if watching never started.
  ''' </summary>
  Private Sub 監視を終了()
    If watching Then
      '監視を終了する
      watcher.EnableRaisingEvents = False
      'インスタンスの破棄
      watcher.Dispose()
      watcher = Nothing
      watching = False
    End If
  End Sub

  ''' <summary>
  ''' Every kind of change triggers a full reload. The highlighted row is dropped if the list shrank
  ''' past it, a pending dropped file is selected, and all seven PasteMenu menus are rebuilt for the
  ''' current folder.
  ''' </summary>
  Private Sub watcher_Changed(ByVal source As Object, _
    ByVal e As System.IO.FileSystemEventArgs)

    フォルダ読み込み_表示Dir()
    If 選択ix >= FileInfoArr.Count Then 選択ix = -1

    If 選択すべきfileName <> "" Then
      カーソルをファイルに(選択すべきfileName)
      選択すべきfileName = ""
    End If
    PasteMenu.ContextMenuStrip.CCM_C.再初期化(表示Dir)
    PasteMenu.ContextMenuStrip.CCM_S.再初期化(表示Dir)
    PasteMenu.ContextMenuStrip.CCM_A.再初期化(表示Dir)
    PasteMenu.ContextMenuStrip.CCM_R.再初期化(表示Dir)
    PasteMenu.ContextMenuStrip.CCM_M.再初期化(表示Dir)
    PasteMenu.ContextMenuStrip.CCM_X1.再初期化(表示Dir)
    PasteMenu.ContextMenuStrip.CCM_X2.再初期化(表示Dir)
  End Sub

  '     フォルダの読み込み
  Public Sub フォルダ読み込み(ByVal dirPath As String)
    ' A folder that no longer exists falls back to the base folder. 表示Dir must be set before the
    ' list is built, and the stored row is restored only after the list exists so its range can be
    ' checked; the watcher follows last.
    If Not IO.Directory.Exists(dirPath) Then dirPath = 基本Dir
    表示Dir = dirPath
    フォルダ読み込み_表示Dir()
    フォルダ毎記憶_読出()
    フォルダ監視(dirPath)
  End Sub

  ''' <summary>
  ''' Moves selection and cursor to the item with this file name; the loop does not stop at a match,
  ''' so with several equal names the last one wins.
  ''' </summary>
  Private Sub カーソルをファイルに(ByVal fileName As String)
    Dim fi As fileInfo
    For i = 0 To Me.FileInfoArr.Count - 1
      fi = Me.FileInfoArr(i)
      If fi.fileName = fileName Then
        ix設定(i)
      End If
    Next
  End Sub

  Private Sub フォルダ毎記憶_登録()
    フォルダ毎記憶.登録(表示Dir, 実行ix)
  End Sub

  ''' <summary>
  ''' The stored index becomes the decided row; it becomes the highlighted row only if it is still
  ''' within the list, and マスウ位置設定ix ignores out-of-range values.
  ''' </summary>
  Private Sub フォルダ毎記憶_読出()
    実行ix = フォルダ毎記憶.読出(表示Dir)
    選択ix = If(実行ix < FileInfoArr.Count, 実行ix, -1)
    マスウ位置設定ix()
  End Sub

  '     表示dir更新
  Public Sub フォルダ読み込み_表示Dir()
    ' Rebuilds everything from disk: title, item list, icon list and ListBox. The fixed images
    ' from Form1.ImageListElse are copied first so ImageNo indexes stay valid, and extracted file
    ' icons are appended after them.
    Dim imageDirIX As Integer = 0
    titleDisp()
    Me.FileInfoArr.Clear()
    Me.ImageListWork.Images.Clear()

    Dim img As Object
    For Each img In Form1.ImageListElse.Images
      Me.ImageListWork.Images.Add(img)
    Next img

    Dim pathArr() As String = IO.Directory.GetDirectories(表示Dir)
    Dim GetPath As String
    Dim tmpFI As fileInfo
    Dim cntDir As Integer = pathArr.Length
    For Each GetPath In pathArr
      If 表示すべき項目(GetPath) Then
        tmpFI = Nothing
        setFolderInfo(tmpFI, GetPath)
        Me.FileInfoArr.Add(tmpFI)
      End If
    Next GetPath

    ' Extracted icons are counted from ImageNo_Max, so the first one gets index ImageNo_Max + 1;
    ' the counter is passed ByRef through setFileInfo and getLinkImageIX.
    imageDirIX = ImageNo_Max

    pathArr = IO.Directory.GetFiles(表示Dir)
    For Each GetPath In pathArr
      If 表示すべき項目(GetPath) Then
        tmpFI = Nothing
        setFileInfo(tmpFI, GetPath, imageDirIX)
        Me.FileInfoArr.Add(tmpFI)
      End If
    Next

    ' After sorting, the ListBox is refilled in the same order; each item's text is only the key
    ' character, and the owner-draw handler gets everything else from FileInfoArr by index.
    Dim fni As New fileNameCompare
    Me.FileInfoArr.Sort(fni)

    Dim i As Integer
    ListBox1.BeginUpdate()
    ListBox1.Items.Clear()
    Dim fi As fileInfo
    For i = 0 To Me.FileInfoArr.Count - 1
      fi = Me.FileInfoArr(i)
      ListBox1.Items.Add(fi.keyChar)
    Next

    listboxの幅計算()

    ListBox1.EndUpdate()

  End Sub

  ''' <summary>
  ''' Hidden and system entries are never shown; names starting with "_" are shown only while
  ''' 隠し項目も表示 is on, so files like _title-switch.txt stay out of the list by default.
  ''' </summary>
  Private Function 表示すべき項目(ByVal path As String) As Boolean
    If 隠しファイルでもシステムファイルでもない(path) Then
      Dim fn As String = IO.Path.GetFileName(path)
      If 隠し項目も表示 Or Not Mid(fn, 1, 1) = "_" Then
        Return True
      End If
    End If
    Return False
  End Function

  Private Function 隠しファイルでもシステムファイルでもない(ByVal path As String) As Boolean
    Dim sys As System.IO.FileAttributes = IO.File.GetAttributes(path)
    If (sys And IO.FileAttributes.Hidden) = IO.FileAttributes.Hidden OrElse _
        (sys And IO.FileAttributes.System) = IO.FileAttributes.System Then
      Return False
    End If
    Return True
  End Function


  ''' <summary>
  ''' Builds the window title from the path relative to the base folder. The base folder itself
  ''' shows "○"; otherwise the title is a marker character plus the folder's resolved name. For a
  ''' relative path "A\B", vec has 2 parts, j is 1, and the marker is ChrW(&amp;H2161).
  ''' </summary>
  Private Sub titleDisp()
    Dim r As String = Path基本相対化(表示Dir)
    Dim title As String
    If r = "" Then
      title = "○"
    Else
      Dim vec As String() = r.Split("\"c, "/"c)
      Dim j As Integer = vec.Length - 1
      Dim n As String = ChrW(&H2160 + j)
      Dim fn As New FileName分解(表示Dir, True)
      title = 具体化(fn.主名)
      ' An empty name becomes a full-width space so the title never ends in ": " alone.
      If title = "" Then title = "　"
      title = n & ": " & title
    End If
    Me.Text = title
  End Sub

  ''' <summary>
  ''' Folders get a " " sort prefix plus the lower-cased name, the same prefix used by link and
  ''' command items.
  ''' </summary>
  Private Sub setFolderInfo(ByRef fi As fileInfo, ByVal path As String)
    Dim fn As New FileName分解(path, True)
    fi.isDir = True
    fi.種別 = 種別_dir
    fi.imageIX = ImageNo.folder
    fi.keyChar = fn.key名
    fi.dispName = dispName具体化(fn.主名)
    fi.fileName = fn.FileName
    fi.sortStr = " " & fn.FileName.ToLower
  End Sub

  ''' <summary>
  ''' Ordinary files get the "Z" prefix and URL items "X", so with the " " prefix of folders and
  ''' other kinds they sort after them. An ordinary file's associated icon is added to ImageListWork
  ''' and imageIXP is advanced to index it.
  ''' </summary>
  Private Sub setFileInfo(ByRef fi As fileInfo, ByVal path As String, ByRef imageIXP As Integer)
    Dim fn As New FileName分解(path, False)
    Dim ix As Integer = -1
    Dim sortHead As String = " "

    Select Case fn.種別
      Case 種別_linkFolder
        ' Link items show their target's icon; resolving the target may itself add an image and
        ' advance imageIXP.
        ix = getLinkImageIX(path, imageIXP)
      Case 種別_linkFile
        ix = getLinkImageIX(path, imageIXP)

      Case 種別_paste
        ix = ImageNo.貼
      Case 種別_cmd
        ix = ImageNo.Cmd
      Case 種別_select
        ix = ImageNo.selec
      Case 種別_url
        sortHead = "X"
        ix = ImageNo.url
      Case 種別_form
        ix = ImageNo.form
      Case 種別_operation
        ix = ImageNo.operation
      Case Else
        sortHead = "Z"
        Dim ico As System.Drawing.Icon = System.Drawing.Icon.ExtractAssociatedIcon(path)
        Dim img As System.Drawing.Image = ico.ToBitmap
        ico.Dispose()
        Me.ImageListWork.Images.Add(img)
        imageIXP = imageIXP + 1
        ix = imageIXP
    End Select

    fi.isDir = False
    fi.種別 = fn.種別
    fi.imageIX = ix
    fi.keyChar = fn.key名
    fi.dispName = dispName具体化(fn.主名)
    fi.fileName = IO.Path.GetFileName(path)
    fi.sortStr = sortHead & fi.fileName.ToLower

  End Sub

  ''' <summary>
  ''' Resolves the raw name, turns line breaks into spaces, trims it, and cuts it to 150 characters
  ''' so one item cannot widen the window without limit.
  ''' </summary>
  Private Function dispName具体化(ByVal 主名 As String) As String
    Dim s As String = 具体化(主名)
    If s = "" Then Return s

    s = Replace(s, vbCrLf, " ").Trim
    Return Strings.Left(s, 150)

  End Function


  ''' <summary>
  ''' The link file's text is resolved to a path. Empty text or a missing target gives the error
  ''' image, a folder gives the folder image, and a file is run through setFileInfo to borrow its
  ''' icon index, so a link to another link resolves again.
  ''' </summary>
  Private Function getLinkImageIX(ByVal path As String, ByRef imageIXP As Integer) As Integer
    Dim s As String = TextRead(path)
    If s = "" Then Return ImageNo.エラー
    path = path解釈(具体化(s))
    If IO.Directory.Exists(path) Then Return ImageNo.folder
    If System.IO.File.Exists(path) Then
      Dim fi As New FormMenu.fileInfo
      setFileInfo(fi, path, imageIXP)
      Return fi.imageIX
    End If
    Return ImageNo.エラー
  End Function

  ''' <summary>
  ''' Width is the widest display name plus 50 pixels, at least 128, plus the frame width, or the
  ''' title's minimum width if that is larger. For a widest name of 200 px and a frame width of 16
  ''' this is 266. Height is one ItemHeight per row plus 1; an empty folder keeps one row high.
  ''' </summary>
  Public Sub listboxの幅計算()
    Dim maxDNW As Integer
    Dim fi As fileInfo
    Dim i As Integer
    Dim dspName As String
    Dim dllw As Integer

    Dim lstb As ListBox = Me.ListBox1
    Dim fnt As Font = lstb.Font
    For i = 0 To lstb.Items.Count - 1
      fi = Me.FileInfoArr(i)
      dspName = fi.dispName
      dllw = TextRenderer.MeasureText(dspName, fnt).Width
      maxDNW = Math.Max(dllw, maxDNW)
    Next
    lstb = Nothing

    Dim dspNameW As Integer = Math.Max(128, maxDNW + 50)

    Dim cw As Integer = Math.Max(最低必要ウィンドウ幅(Me.Text), dspNameW + HeaderSize.Width)

    Dim lstbsize As New System.Drawing.Size(cw, ListBox1.Items.Count * ListBox1.ItemHeight + 1)
    ListBox1.ClientSize = lstbsize

    If ListBox1.Items.Count = 0 Then
      Me.ClientSize = New System.Drawing.Size(lstbsize.Width, ListBox1.ItemHeight)
    Else
      Me.ClientSize = lstbsize
    End If

  End Sub

  ''' <summary>
  ''' Orders fileInfo values by sortStr with VB string comparison, so the result follows the
  ''' project's Option Compare setting.
  ''' </summary>
  Public Class fileNameCompare
    Implements IComparer
    Public Function Compare(ByVal o1 As Object, ByVal o2 As Object) As Integer Implements System.Collections.IComparer.Compare
      If o1 Is Nothing AndAlso o2 Is Nothing Then Return 0
      If o1 Is Nothing Then Return -1
      If o2 Is Nothing Then Return 1
      Dim fi1 As fileInfo = CType(o1, fileInfo)
      Dim fi2 As fileInfo = CType(o2, fileInfo)

      Dim n1 As String = fi1.sortStr
      Dim n2 As String = fi2.sortStr

      If n1 = n2 Then Return 0
      If n1 > n2 Then Return 1
      Return -1
    End Function
  End Class

  '================================================================       描画
  Private Sub 独自描画ListBox1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ListBox1.DrawItem
    ' Paints one row from FileInfoArr at e.Index. A key character of A–Z or 0–9 is drawn
    ' full-width with a gray shadow one pixel below-right, the icon goes 20 px in, and the name
    ' starts one ItemHeight after that.
    Dim ix As Integer = e.Index
    If ix = -1 Then Exit Sub

    Dim fi As fileInfo = Me.FileInfoArr(ix)

    Dim keyCharIX As Integer = -1
    Dim 先頭key As Char = " "c
    Dim disp As String = fi.dispName
    Dim keyChar As String = fi.keyChar
    If keyChar <> "" Then
      ' Letters are detected by code - 65 and digits by code - 48; for "3", 51 - 65 is -14, which
      ' is outside the letter range, and 51 - 48 is 3, which counts as a digit.
      Dim uni As Integer = AscW(keyChar)
      keyCharIX = uni - 65
      If keyCharIX >= 0 And keyCharIX <= 26 Then
        先頭key = "A"c
      Else
        keyCharIX = uni - 48
        If keyCharIX >= 0 And keyCharIX <= 9 Then
          先頭key = "0"c
        End If
      End If
    End If

    Dim x As Integer = e.Bounds.X
    Dim y As Integer = e.Bounds.Y
    Dim w As Integer = e.Bounds.Width
    Dim h As Integer = e.Bounds.Height

    Dim cl As Color
    Dim fcolor As Color
    ' Folder and select items use the folder colours; the decided row then overrides the text
    ' colour, and the highlighted row blends in the selection background.
    Select Case fi.imageIX
      Case ImageNo.folder, ImageNo.selec
        cl = My.Settings.lbフォルダ背景色
        fcolor = My.Settings.lbフォルダ文字色
      Case Else
        cl = My.Settings.lb背景色
        fcolor = My.Settings.lb文字色
    End Select

    Dim framec As Color = Color.SkyBlue
    If ix = 実行ix Then
      framec = Color.Red
      fcolor = My.Settings.lb決定文字色
    End If

    If ix = 選択ix Then cl = 色混合(cl, My.Settings.lb選択背景色)

    Dim b As New SolidBrush(cl)
    e.Graphics.FillRectangle(b, x + 1, y, w - 2, h - 2)
    b.Dispose()

    Dim dx As Integer = x
    Dim lbh As Integer = ListBox1.ItemHeight
    Dim rf As System.Drawing.RectangleF

    If 先頭key <> " "c Then
      Dim kb As New System.Drawing.SolidBrush(System.Drawing.Color.Gray)

      e.Graphics.DrawString(StrConv(keyChar, VbStrConv.Wide, 1041), e.Font, kb, _
                   New RectangleF(dx + 1, y, lbh, h))
      kb.Dispose()

      kb = New System.Drawing.SolidBrush(My.Settings.lbKey字色)
      e.Graphics.DrawString(StrConv(keyChar, VbStrConv.Wide, 1041), e.Font, kb, _
                New RectangleF(dx, y - 1, lbh, h))
      kb.Dispose()

    End If


    dx = x + 20
    Dim p As Image
    If fi.imageIX >= 0 Then
      p = Me.ImageListWork.Images(fi.imageIX)
      e.Graphics.DrawImage(p, New Rectangle(dx, y + 1, 16, 16))

      ' Link items get a small arrow image over the bottom part of their icon.
      If fi.種別 = 種別_linkFile Or fi.種別 = 種別_linkFolder Then
        p = Me.ImageListWork.Images(ImageNo.矢印10)
        e.Graphics.DrawImage(p, New Rectangle(dx, y + 7, 8, 8))
      End If

    End If

    dx = dx + lbh
    Dim b2 As New System.Drawing.SolidBrush(fcolor)
    rf = New RectangleF(dx, y + 1, w, h)
    e.Graphics.DrawString(disp, e.Font, b2, rf)
    b2.Dispose()

    Dim p2 As New Pen(My.Settings.lb罫線色)
    e.Graphics.DrawLine(p2, x, y + h - 1, x + w - 2, y + h - 1)
    p2.Dispose()
  End Sub


  '==================================================================         項目変更keys
  Public Sub 新窓フォルダ(ByVal path As String, ByVal 再現用 As Boolean, Optional ByVal 上配置 As Boolean = False)

    子formIsOpen = True

    ' The flag is set first so other code sees a child as open. The child is owned by this form
    ' and placed at this form's client point (8, 0); 上配置 moves it up by twice the title bar
    ' height.
    Me.子form = New FormMenu
    Me.AddOwnedForm(子form)

    Dim p As System.Drawing.Point = Me.PointToScreen(New Point(8, 0))
    If 上配置 Then
      Dim itemHeight As Integer '実質最親windowの高さ:windowTitleBarにはborderが含まれる
      itemHeight = p.Y - Me.Location.Y
      p = p - New Size(0, itemHeight * 2)
    End If

    With 子form
      .Location = p

      ' Parent link and child flag must be set before the folder loads and the form shows, because
      ' FormClosed and 親form位置調整 depend on them.
      .親form = Me
      .is子孫form = True
      .フォルダ読み込み(path)
      .Show()
      .Activate() 'Mono: Show asks the window manager for no activation, and openbox gives a new window none
      ' When 再現用 is set, title-based selection and cursor placement are skipped.
      If 再現用 Then
      Else
        .項目選択()
        .マスウ位置設定ix()
      End If
    End With

  End Sub

  ''' <summary>
  ''' Returns the parent's cursor to its decided row before this window goes away.
  ''' </summary>
  Private Sub 新窓閉じる()
    If Me.is子孫form Then
      Me.親form.マスウ位置設定ix()
    End If
    Me.Close()
  End Sub

  ''' <summary>
  ''' A child closes itself; the root closes its children and, when it is not already showing the
  ''' base folder, opens the base folder as a child placed above.
  ''' </summary>
  Private Sub 閉じるReturn()
    If Me.is子孫form Then
      新窓閉じる()
    Else
      子孫menu閉じる()
      If Me.表示Dir <> 基本Dir Then
        新窓フォルダ(基本Dir, False, True)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Replaces this window's contents with the parent folder; at the base folder it only beeps.
  ''' </summary>
  Private Sub 親階層へ()
    If Me.表示Dir <> 基本Dir Then
      Dim Uper As String = IO.Path.GetDirectoryName(表示Dir)
      フォルダ読み込み(Uper)
    Else
      警戒音()
    End If
  End Sub

  ''' <summary>
  ''' Moves the mouse to the middle of the decided row, only when that row exists in the list.
  ''' </summary>
  Public Sub マスウ位置設定ix()
    If Me.実行ix >= 0 And Me.実行ix < ListBox1.Items.Count Then
      Dim p As System.Drawing.Point = Nothing
      p = New Point(ListBox1.Width * 0.5, (実行ix + 0.5) * ListBox1.ItemHeight)
      マウスカーソル位置指定(ListBox1, p)
    End If
  End Sub

  ''' <summary>
  ''' Opens the base folder as a child below this window unless this window already shows it.
  ''' </summary>
  Private Sub 基本メニュー()
    If 表示Dir <> 基本Dir Then
      新窓フォルダ(基本Dir, False, False)
    End If
  End Sub

  '============================================================= その他
  Private Sub 親フォルダ()
    ' After loading the parent folder, the cursor is put on the folder that was just left, found
    ' by name.
    If 表示Dir <> 基本Dir Then
      Dim fp As String = 表示Dir
      Dim fn As String = IO.Path.GetFileName(fp)
      フォルダ読み込み(IO.Path.GetDirectoryName(fp))
      Dim ix As Integer = FileInfoArrを検索(fn)
      listboxのマウス位置設定(ix)
    End If
  End Sub

  ''' <summary>
  ''' Linear search by exact file name; -1 when absent.
  ''' </summary>
  Private Function FileInfoArrを検索(ByVal fileName As String) As Integer
    Dim fi As fileInfo
    Dim i As Integer
    For i = 0 To Me.FileInfoArr.Count - 1
      fi = Me.FileInfoArr(i)
      If fi.fileName = fileName Then
        Return i
      End If
    Next
    Return -1
  End Function

  Private Sub listboxのマウス位置設定(ByVal ix As Integer)
    Dim p As Point
    With Me.ListBox1
      p.Y = (ix + 0.5) * .ItemHeight
      p.X = .Width * 0.5
      マウスカーソル位置指定(ListBox1, p)
    End With
  End Sub
  '============================================================= D&D 
  Private Sub ドラッグドロップ処理を開始する()
    ' Drags the row where the press happened, not the one under the cursor, as a one-file FileDrop
    ' with its full path.
    Dim fi As fileInfo = Me.FileInfoArr(押した時のix)
    Dim da As DataObject
    Dim files As String() = New String(0) {}
    files(0) = 表示DirPath(fi.fileName)
    da = New DataObject(DataFormats.FileDrop, files)
    ListBox1.DoDragDrop(da, DragDropEffects.Copy Or DragDropEffects.Move Or DragDropEffects.Link Or DragDropEffects.Scroll)
  End Sub

  ''' <summary>
  ''' URL drags and file drags carry their data differently; either way the list is reloaded from
  ''' disk afterwards.
  ''' </summary>
  Private Sub ListBox1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListBox1.DragDrop

    'ブラウザからURLをD&Dした場合とファイルの場合で取得方法が異なる
    If e.Data.GetDataPresent("UniformResourceLocator") Then
      DragDromSubURL(e)
    Else
      DragDrop実行(e)
    End If
    フォルダ読み込み_表示Dir()
  End Sub

  Private Sub ListBox1_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListBox1.DragOver
    DragEffectSet(sender, e)
  End Sub

  ''' <summary>
  ''' Chooses the effect shown while dragging. Nothing can be dropped into its own folder. Otherwise
  ''' Ctrl means copy, Shift move and Alt link; with no modifier, .lnk, .url and .pmen files are
  ''' copied and everything else is linked. Browser URLs are always linked.
  ''' </summary>
  Public Sub DragEffectSet(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
    If e.Data.GetDataPresent(DataFormats.FileDrop) Then
      Dim fp As String = DragDropGetPath(e)
      If fp = "" Or IO.Path.GetDirectoryName(fp) = 表示Dir Then
        e.Effect = DragDropEffects.None
      ElseIf IO.Path.GetDirectoryName(fp) = 表示Dir Then
        e.Effect = DragDropEffects.Move
      Else
        If (Control.ModifierKeys And Keys.Control) = Keys.Control Then
          e.Effect = DragDropEffects.Copy
        ElseIf (Control.ModifierKeys And Keys.Shift) = Keys.Shift Then
          e.Effect = DragDropEffects.Move
        ElseIf (Control.ModifierKeys And Keys.Alt) = Keys.Alt Then
          e.Effect = DragDropEffects.Link
        Else
          Select Case IO.Path.GetExtension(fp).ToLower
            Case ".lnk", ".url", ".pmen"
              e.Effect = DragDropEffects.Copy
            Case Else
              e.Effect = DragDropEffects.Link
          End Select
        End If
      End If
    ElseIf e.Data.GetDataPresent("UniformResourceLocator") Then
      e.Effect = DragDropEffects.Link
    Else
      e.Effect = DragDropEffects.None
    End If
  End Sub

  ''' <summary>
  ''' Performs the drop with the effect chosen in DragEffectSet into the shown folder, keeping the
  ''' source name. A link to a folder or .pmen file becomes a .pmen link file; any other link
  ''' becomes a .lnk shortcut, so dropping "doc.txt" as a link creates "doc.lnk".
  ''' </summary>
  Private Sub DragDrop実行(ByVal e As System.Windows.Forms.DragEventArgs)
    Dim eff As DragDropEffects
    Dim droppedPath As String = DragDropGetPath(e)
    Dim fileExt As String = IO.Path.GetExtension(droppedPath).ToLower
    Dim parentDir As String = Me.表示Dir
    eff = e.Effect
    If droppedPath = "" Then Exit Sub

    If eff = DragDropEffects.None Then Exit Sub

    Dim destFn As String = System.IO.Path.Combine(parentDir, IO.Path.GetFileName(droppedPath))
    Try
      Dim sys As System.IO.FileAttributes = System.IO.File.GetAttributes(droppedPath)
      Dim isDir As Boolean = (sys And System.IO.FileAttributes.Directory) = System.IO.FileAttributes.Directory

      '_________________________________________________________________________
      Select Case eff
        Case DragDropEffects.Copy
          If isDir Then
            My.Computer.FileSystem.CopyDirectory(droppedPath, destFn)
          Else
            My.Computer.FileSystem.CopyFile(droppedPath, destFn)
          End If
        Case DragDropEffects.Move
          If isDir Then
            My.Computer.FileSystem.MoveDirectory(droppedPath, destFn)
          Else
            System.IO.File.Move(droppedPath, destFn)
          End If
        Case DragDropEffects.Copy Or DragDropEffects.Move

        Case DragDropEffects.Link
          If isDir Or fileExt = ".pmen" Then
            destFn = PmenLinkFile作成(droppedPath, isDir)
          Else
            destFn = System.IO.Path.Combine(IO.Path.GetDirectoryName(destFn), _
                                       IO.Path.GetFileNameWithoutExtension(destFn) & _
                                       ".lnk")
            ショートカットファイルの作成(destFn, "", droppedPath)
          End If
        Case DragDropEffects.All
        Case Else
      End Select
      '_________________________________________________________________________
    Catch ex As System.Exception
      MessageBox.Show(ex.Message & vbCrLf & droppedPath & vbCrLf & destFn, _
                      "DragDropSub Err", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
    選択すべきfileName = IO.Path.GetFileName(destFn)  'まだないfileを選択するため
  End Sub

  ''' <summary>
  ''' Writes a link file named from the source's order, key and main name, with ".f.pmen" for a
  ''' folder and ".l.pmen" for a file; its content is the source path passed through path簡略化_基本.
  ''' </summary>
  Private Function PmenLinkFile作成(ByVal pmanPath As String, ByVal isDir As Boolean) As String
    Dim fn As New FileName分解(pmanPath, isDir)
    Dim fileName As String = FileName形成(fn.順名, fn.key名, fn.主名, If(isDir, ".f", ".l") & ".pmen")
    Dim pmanLinkPath As String = IO.Path.Combine(Me.表示Dir, fileName)
    TextWrite(pmanLinkPath, path簡略化_基本(pmanPath))
    Return pmanLinkPath
  End Function

  ''' <summary>
  ''' Creates a Windows shortcut through the WSH COM object and releases the shortcut object once it
  ''' is saved.
  ''' </summary>
  Public Sub ショートカットファイルの作成(ByVal ショートカットのファイル名 As String, _
        ByVal 説明 As String, ByVal targetPath As String)
    Dim objShell As New IWshRuntimeLibrary.WshShellClass
    Dim objShortcut As IWshRuntimeLibrary.IWshShortcut = objShell.CreateShortcut(ショートカットのファイル名)
    '他の属性にアクセス
    objShortcut.TargetPath = targetPath
    objShortcut.Description = 説明
    'ショートカットを作成
    objShortcut.Save()
    '解放
    If System.Runtime.InteropServices.Marshal.IsComObject(objShortcut) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objShortcut)
  End Sub

  ''' <summary>
  ''' Text containing a backslash is read as "url\title". Otherwise the title comes from the
  ''' FileGroupDescriptor stream: bytes are counted up to the first zero byte or the end of the
  ''' stream, the stream is rewound, exactly that many are read and decoded as Shift_JIS, and a
  ''' trailing ".url" is removed.
  ''' </summary>
  Public Sub DragDromSubURL(ByVal e As System.Windows.Forms.DragEventArgs)
    Dim path As String
    Dim pageTitle As String
    Dim parentDir As String = 表示Dir
    Dim url As String = e.Data.GetData(DataFormats.Text).ToString
    pageTitle = Nothing
    Dim parts() As String
    If url.IndexOf("\"c) > -1 Then     'textの場合
      parts = url.Split("\"c)
      url = parts(0)
      pageTitle = parts(1)
    Else                                             'urlの場合
      Dim ms As System.IO.MemoryStream = e.Data.GetData("FileGroupDescriptor")
      ms.Seek(76, System.IO.SeekOrigin.Begin)
      '76byte目から読み込む
      Dim i As Integer = 0
      While (ms.ReadByte() > 0)
        i = i + 1
      End While
      Dim dt() As Byte = New Byte(i - 1) {}
      ms.Seek(76, System.IO.SeekOrigin.Begin)
      ms.Read(dt, 0, i)
      ms.Close()
      pageTitle = System.Text.Encoding.GetEncoding("Shift_JIS").GetString(dt)
      If pageTitle.ToLower.EndsWith(".url") Then
        pageTitle = pageTitle.Substring(0, pageTitle.Length - ".url".Length)
      End If
    End If

    path = System.IO.Path.Combine(parentDir, pageTitle & ".url")
    URLショートカットの作成(path, url)

  End Sub

  ''' <summary>
  ''' Writes a minimal Internet shortcut with only the section header and the URL line.
  ''' </summary>
  Public Sub URLショートカットの作成(ByVal shortcutPath As String, ByVal targetUrl As String)
    Dim sb As New System.Text.StringBuilder
    sb.Append("[InternetShortcut]" & vbCrLf)
    sb.Append("URL=" & targetUrl & vbCrLf)
    TextWrite(shortcutPath, sb.ToString)
  End Sub

  ''' <summary>
  ''' Only the first dropped file is used; text data is accepted as a path, and anything else gives
  ''' an empty string.
  ''' </summary>
  Private Function DragDropGetPath(ByVal e As DragEventArgs) As String
    ' copy Or move  Or link
    Dim s() As String
    If e.Data.GetDataPresent(DataFormats.FileDrop) Then
      s = CType(e.Data.GetData("FileDrop", False), String())

      If s.Length > 0 Then
        Return s(0)
      End If
      Return ""

    ElseIf e.Data.GetDataPresent(DataFormats.Text, True) Then
      Return CStr(e.Data.GetData(DataFormats.Text, False))
    Else
      Return ""
    End If
  End Function

  ''' <summary>
  ''' Pastes each clipboard path into the shown folder, copying or moving according to the stored
  ''' intent; paths that are neither file nor folder are skipped. Errors are collected so one
  ''' failure does not stop the rest, and they are shown once after the reload.
  ''' </summary>
  Private Sub 貼り付け()
    Dim killMsg As String = ""
    If System.Windows.Forms.Clipboard.ContainsFileDropList Then
      Dim eff As Integer = クリップタイプ()
      Dim fileList As New System.Collections.Specialized.StringCollection ' Mono's GetFileDropList throws on the String() that SetFileクリップ stores
      fileList.AddRange(CType(System.Windows.Forms.Clipboard.GetData(DataFormats.FileDrop), String()))
      Dim i As Integer
      Dim sour As String
      Dim dest As String
      Dim fn As String
      Dim type As Integer
      For i = 0 To fileList.Count - 1
        sour = fileList.Item(i)
        type = 0
        If System.IO.File.Exists(sour) Then
          type = 1
        ElseIf System.IO.Directory.Exists(sour) Then
          type = 2
        End If
        fn = System.IO.Path.GetFileName(sour)
        dest = System.IO.Path.Combine(表示Dir, fn)

        Try
          '_______________________________________________________
          Select Case type
            Case 1
              Select Case eff
                ' Copies pick a free name when the target exists; moves use the plain target name.
                Case 趣旨_COPY : copyFile(sour, dest)
                Case 趣旨_MOVE : My.Computer.FileSystem.MoveFile(sour, dest)
              End Select
            Case 2
              Select Case eff
                Case 趣旨_COPY : copyFolder(sour, dest)
                Case 趣旨_MOVE : My.Computer.FileSystem.MoveDirectory(sour, dest)
              End Select

          End Select
          '_______________________________________________________

        Catch ex As System.Exception
          killMsg = killMsg & ex.Message & vbCrLf
        End Try
      Next i

    End If
    フォルダ読み込み_表示Dir()
    If killMsg <> "" Then MsgBox(killMsg, MsgBoxStyle.OkOnly, "貼り付け")
  End Sub

  ''' <summary>
  ''' A name clash gives a numbered name instead of overwriting.
  ''' </summary>
  Private Sub copyFile(ByVal path As String, ByVal newPath As String)
    If IO.File.Exists(newPath) Then newPath = nextNewFileName(newPath, False)
    My.Computer.FileSystem.CopyFile(path, newPath)
  End Sub

  Private Sub copyFolder(ByVal path As String, ByVal newPath As String)
    If IO.Directory.Exists(newPath) Then newPath = nextNewFileName(newPath, True)
    My.Computer.FileSystem.CopyDirectory(path, newPath)
  End Sub

  ''' <summary>
  ''' Finds a free name by numbering. A ".pmen" file keeps its inner extension too, and a leading
  ''' "N;" or "NN;" number becomes the start value. For "03;A memo.l.pmen": e is ".l.pmen", i starts
  ''' at 3, the "A " prefix goes, and "03;memo.l.pmen" is tried first. After 99 the original path is
  ''' returned.
  ''' </summary>
  Private Function nextNewFileName(ByVal destFile As String, ByVal isdir As Boolean) As String
    Dim p As String = System.IO.Path.GetDirectoryName(destFile)
    Dim fn As String = IO.Path.GetFileNameWithoutExtension(destFile)
    Dim e As String = IO.Path.GetExtension(destFile)

    If e.ToLower = ".pmen" Then
      Dim e2 As String = IO.Path.GetExtension(fn)
      e = e2 & e
      fn = System.IO.Path.GetFileNameWithoutExtension(fn)
    End If

    Dim i As Integer = 0
    If Mid(fn, 2, 1) = ";" Then
      i = Val(Mid(fn, 1, 1))
      fn = Mid(fn, 3)
    ElseIf Mid(fn, 3, 1) = ";" Then
      i = Val(Mid(fn, 1, 2))
      fn = Mid(fn, 4)
    End If
    ' A second character of " " drops the first two characters before numbering.
    If Mid(fn, 2, 1) = " " Then fn = Mid(fn, 3)
    Dim nw As String
    Dim ret As String
    For i = i To 99
      If i = 0 Then
        nw = fn
      Else
        nw = Format(i, "00") & ";" & fn
      End If

      ret = System.IO.Path.Combine(p, nw & e)
      If isdir Then
        If Not System.IO.Directory.Exists(ret) Then Return ret
      Else
        If Not IO.File.Exists(ret) Then Return ret
      End If
    Next
    Return destFile
  End Function

  Public Function isLinkFile(ByVal path) As Boolean
    Return IO.Path.GetExtension(path).ToLower = ".lnk"
  End Function

  Private Sub dirCopyLink(ByVal CopyedPath As String, ByVal destfile As String)
    Dim destfn As String = System.IO.Path.Combine(IO.Path.GetDirectoryName(destfile), _
                           System.IO.Path.GetFileNameWithoutExtension(destfile) & ".lnk")
    ショートカットファイルの作成(destfn, "", CopyedPath)
  End Sub

  ''' <summary>
  ''' Reads back the first byte written by SetFileクリップ; a file list with no effect data counts as a
  ''' copy.
  ''' </summary>
  Private Function クリップタイプ() As Integer
    Dim imo As Object
    Dim temp(3) As Byte

    imo = My.Computer.Clipboard.GetData("Preferred DropEffect")
    If imo Is Nothing Then Return 趣旨_COPY ' a file list put there without an effect is copied
    imo.Position = 0 ' Mono hands back the stream SetFileクリップ wrote, left at its end
    imo.Read(temp, 0, temp.Length)
    Return temp(0)
  End Function

  Private Sub 切り取り()
    クリップ実行(趣旨_MOVE)
  End Sub

  Private Sub コピー()
    クリップ実行(趣旨_COPY)
  End Sub

  ''' <summary>
  ''' Puts the highlighted item on the clipboard as a one-file FileDrop with the given intent.
  ''' </summary>
  Private Sub クリップ実行(趣旨 As Integer)
    Dim path As String = ""
    Dim fi As fileInfo = Me.FileInfoArr(選択ix)
    path = System.IO.Path.Combine(表示Dir, fi.fileName)
    Dim sfiles(0) As String
    sfiles(0) = path
    SetFileクリップ(趣旨, sfiles)
  End Sub

  ''' <summary>
  ''' Intent goes in the first of four bytes. Clearing first removes older formats, and
  ''' SetDataObject with True keeps the data on the clipboard after the application exits.
  ''' </summary>
  Private Sub SetFileクリップ(ByVal 趣旨 As Integer, ByVal sfiles() As String)
    Dim temp(3) As Byte
    Dim imo As System.IO.Stream
    Dim dobj As DataObject
    temp(0) = 趣旨
    temp(1) = 0
    temp(2) = 0
    temp(3) = 0
    imo = New System.IO.MemoryStream(4)
    imo.Write(temp, 0, temp.Length)

    dobj = New DataObject()
    dobj.SetData("FileDrop", True, sfiles)
    dobj.SetData("Preferred DropEffect", imo)

    Clipboard.Clear()
    Clipboard.SetDataObject(dobj, True)
  End Sub

  '=========================================================       項目変更keys
  Public Sub 項目変更()
    ' The row being edited also becomes the decided row. Folders go to the folder editor,
    ' ordinary, URL and .lnk files to the file-name editor, and all other kinds to the text
    ' editor.
    If Me.選択ix < 0 Then Exit Sub
    実行ix = 選択ix

    Dim fi As fileInfo = Me.FileInfoArr(選択ix)

    Select Case fi.種別
      Case 種別_dir
        フォルダ変更()
      Case 種別_else, 種別_url, 種別_lnk
        file変更()
      Case Else
        txt変更()
    End Select
  End Sub

  ''' <summary>
  ''' Same dispatch as 項目変更 for deletion: folders, the text-based kinds, and every other file each
  ''' go to their own handler.
  ''' </summary>
  Public Sub 項目削除()
    If Me.選択ix < 0 Then Exit Sub
    実行ix = 選択ix

    Dim fi As fileInfo = Me.FileInfoArr(選択ix)
    Select Case fi.種別
      Case 種別_dir
        フォルダ削除()
      Case 種別_paste, 種別_cmd, 種別_select, 種別_operation, 種別_form
        txt削除()
      Case Else
        file削除()
    End Select
  End Sub

  ''' <summary>
  ''' The dialog opens with the highlighted item's kind, or the paste kind when nothing valid is
  ''' highlighted; it returns the chosen kind, where -1 means cancel and the folder kind creates a
  ''' folder.
  ''' </summary>
  Public Sub 項目追加()

    Dim fmitem As Form項目追加
    Dim nowIX As Integer = 種別_paste
    If 選択ix >= 0 And 選択ix < Me.FileInfoArr.Count Then
      実行ix = 選択ix
      Dim fi As fileInfo = Me.FileInfoArr(選択ix)
      nowIX = fi.種別
    End If
    fmitem = New Form項目追加
    With fmitem
      .初期指定種別 = nowIX
      .ShowDialog()
      nowIX = .命令種別
    End With
    Select Case nowIX
      Case -1
        Exit Sub
      Case 種別_dir
        フォルダ作成()
      Case Else
        txt編集("作成", nowIX)
    End Select
  End Sub


  Private Sub txt変更()
    txt編集("変更", 種別_paste)
  End Sub

  Private Sub txt削除()
    txt編集("削除", 種別_paste)
  End Sub

  ''' <summary>
  ''' Opens or reuses the text editor. 初期設定 is True only when neither editor was open, and the
  ''' folder editor is closed first. When creating, the highlighted file is passed only if its kind
  ''' matches the requested one, so a new item of another kind starts empty.
  ''' </summary>
  Private Sub txt編集(ByVal 処理種別 As String, Optional ByVal txt種別 As Integer = 種別_paste)
    Dim 初期設定 As Boolean = Not Me.FMフォルダ名編集isOpen And Not Me.fm編集入力isOpen
    If Me.FMフォルダ名編集isOpen Then
      FMフォルダ名編集.close()
    End If
    Dim fn As String = ""
    Dim comment As String = ""
    If 選択ix >= 0 And 選択ix < Me.FileInfoArr.Count Then
      Dim fi As fileInfo = Me.FileInfoArr(選択ix)
      If 処理種別 <> "作成" OrElse txt種別 = fi.種別 Then
        fn = fi.fileName
        txt種別 = fi.種別
      End If
    End If

    If Not Me.fm編集入力isOpen Then
      fm編集入力 = New Form編集入力
      Me.AddOwnedForm(fm編集入力)
      With fm編集入力
        .呼出menu = Me
        Me.fm編集入力isOpen = True
        .Size = My.Settings.編集size
        新Formを右横に配置(Me, fm編集入力)
        .Show()
      End With
    Else
      fm編集入力.Activate()
    End If
    With fm編集入力
      .処理種別 = 処理種別
      .FileName = fn
      .編集dir = Me.表示Dir
      .Txt種別 = txt種別
      ' Keys already used in this folder are passed so the editor can avoid duplicates.
      .使用済Keys = get使用済項目Keys()
      .初期設定(初期設定)
    End With

  End Sub

  ''' <summary>
  ''' Resets the open flag, refocuses this menu, and returns the cursor to the decided row.
  ''' </summary>
  Public Sub txt編集close()
    Me.fm編集入力isOpen = False
    Me.Select()
    マスウ位置設定ix()
  End Sub

  Private Sub フォルダ変更()
    fol編集("変更")
  End Sub

  Private Sub フォルダ削除()
    fol編集("削除")
  End Sub

  Public Sub フォルダ作成()
    fol編集("作成")
  End Sub

  Private Sub file変更()
    fol編集("file変更")
  End Sub

  Private Sub file削除()
    fol編集("file削除")
  End Sub

  ''' <summary>
  ''' Folder and file-name counterpart of txt編集: closes the text editor, requires a highlighted row
  ''' for everything but creation, and reuses an open folder editor.
  ''' </summary>
  Private Sub fol編集(ByVal 処理種別 As String)
    Dim 初期設定 As Boolean = Not Me.FMフォルダ名編集isOpen And Not Me.fm編集入力isOpen
    If fm編集入力isOpen Then
      fm編集入力.Close()
    End If
    Dim fn As String = ""

    If 処理種別 <> "作成" Then
      If 選択ix < 0 Then Exit Sub
      Dim fi As fileInfo = Me.FileInfoArr(選択ix)
      fn = fi.fileName
    End If

    If Not Me.FMフォルダ名編集isOpen Then
      FMフォルダ名編集 = New Form編集フォルダ名
      Me.AddOwnedForm(FMフォルダ名編集)
      FMフォルダ名編集.呼出menu = Me
      Me.FMフォルダ名編集isOpen = True
      新Formを右横に配置(Me, FMフォルダ名編集)
      FMフォルダ名編集.show()
    Else
      FMフォルダ名編集.activate()
    End If

    With FMフォルダ名編集
      .処理種別 = 処理種別
      .FileName = fn
      .編集dir = 表示Dir
      .使用済Keys = get使用済項目Keys()
      .初期設定(初期設定)
    End With
  End Sub

  ''' <summary>
  ''' Resets the open flag, refocuses this menu, and returns the cursor to the decided row.
  ''' </summary>
  Public Sub fol編集close()
    Me.FMフォルダ名編集isOpen = False
    Me.Select()
    マスウ位置設定ix()
  End Sub

  ''' <summary>
  ''' One character per item, taken from each keyChar, in list order.
  ''' </summary>
  Private Function get使用済項目Keys() As String
    Dim sb As New System.Text.StringBuilder
    Dim fi As fileInfo
    Dim k As Char
    For Each fi In Me.FileInfoArr
      k = fi.keyChar
      sb.Append(k)
    Next
    Return sb.ToString
  End Function


  '=====================================================================================================       起動
  Public Sub 実行()
    ' Runs the highlighted row and marks it as decided; nothing happens without a highlight.
    If Me.選択ix < 0 Then Exit Sub
    実行ix = 選択ix
    Dim fi As fileInfo = Me.FileInfoArr(選択ix)
    Dim path As String = 表示DirPath(fi.fileName)
    Path実行(path, fi.isDir)
  End Sub

  ''' <summary>
  ''' Clears the interrupt flag before running and the module's 関文辞書 after the run.
  ''' </summary>
  Public Sub Path実行(ByVal path As String, Optional ByVal isDir As Boolean = False)
    中断指示 = False
    P実行sub(path, isDir)
    関文辞書.Clear()
  End Sub

  ''' <summary>
  ''' Folders open a child menu and link files are resolved first. Anything else is run by File実行;
  ''' if it was interrupted with a restart requested, both flags are cleared and the same path runs
  ''' again, after which the interrupt flag is set back to True.
  ''' </summary>
  Private Sub P実行sub(ByVal path As String, ByVal isDir As Boolean)
    Dim fn As New FileName分解(path, isDir)
    Select Case fn.種別
      Case 種別_dir
        新窓フォルダ(path, False)
      Case 種別_linkFolder
        jumP実行sub(path, True)
      Case 種別_linkFile
        jumP実行sub(path, False)

      Case Else
        File実行(path, Me)
        If 中断指示 And 変文入力画面の再開指示 Then
          変文入力画面の再開指示 = False
          中断指示 = False
          P実行sub(path, False)
          中断指示 = True
        End If
    End Select
  End Sub


  ''' <summary>
  ''' Reads and resolves the link target and runs it as folder or file according to the link kind,
  ''' showing an error when the target is missing.
  ''' </summary>
  Private Sub jumP実行sub(ByVal path As String, ByVal isDir As Boolean)
    Dim link As String = TextRead(path) : link = 具体化(link)
    link = path解釈(link)
    If isDir Then
      If Not System.IO.Directory.Exists(link) Then
        MessageBox.Show(link, "Folder is not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Exit Sub
      End If
    Else
      If Not System.IO.File.Exists(link) Then
        MessageBox.Show(link, "File is not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Exit Sub
      End If
    End If
    P実行sub(link, isDir)
    Exit Sub
  End Sub

  '======================================================================================  contextmenu
  Private Sub ToolStripMenu基本メニュー_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    基本メニュー()
  End Sub

  Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
    Dim p As Point = System.Windows.Forms.Cursor.Position
    p = ListBox1.PointToClient(p)
  End Sub
  '==================================================== contextmenu  Menufolder基本
  Private Sub 終了ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    quit()
  End Sub

  ''' <summary>
  ''' Closes this menu and then the main form.
  ''' </summary>
  Private Sub quit()
    Me.Close()
    Form1.Close()
  End Sub

  Private Sub 基本設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    基本設定()
  End Sub

  Private Sub 基本設定()
    Form1.基本設定(Me)
  End Sub

  Private Sub フォルダ開示ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    フォルダ開示()
  End Sub

  Private Sub フォルダ開示()
    ProcessStart(表示Dir)
  End Sub

  Private Sub Soft対応ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    呼出元対応フォルダ登録()
  End Sub

  Private Sub 呼出元対応フォルダ登録()
    Form1.呼出元対応フォルダ登録(Me)
  End Sub

  Private Sub メニュー閉じるToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    新窓閉じる()
  End Sub
  '==================================================================================================         項目
  Private Sub 項目変更ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    項目変更()
  End Sub

  Private Sub X項目削除ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    項目削除()
  End Sub

  Private Sub 項目追加ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    項目追加()
  End Sub

  Private Sub CコピーToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    コピー()
  End Sub

  Private Sub X切り取りToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    切り取り()
  End Sub

  Private Sub 貼り付けToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    貼り付け()
  End Sub

  Private Sub 説明書F1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Form1.Help()
  End Sub

  Private Sub Wウィンドゥ対応項目登録ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ウィンドゥ対応項目登録()
  End Sub

  Private Sub Z隠し項目ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    VisibleChg()
  End Sub

  ''' <summary>
  ''' Toggles showing "_" items and rebuilds the list at once.
  ''' </summary>
  Public Sub VisibleChg()
    隠し項目も表示 = Not 隠し項目も表示
    フォルダ読み込み_表示Dir()
  End Sub

  'contextmenu end================================================================================= window
  Public Sub ウィンドゥ対応項目登録()
    ' Fills the dialog's combo box and FileList in the same order, so their indexes match, and
    ' passes the caller window's caption and process name along with the highlighted item.
    If 選択ix < 0 Then Exit Sub
    Dim target_fi As fileInfo = Me.FileInfoArr(選択ix)
    Dim wsFM As Form_ウィンドゥselect = New Form_ウィンドゥselect
    Dim i As Integer
    Dim fi As fileInfo
    With wsFM
      For i = 0 To Me.FileInfoArr.Count - 1
        fi = Me.FileInfoArr(i)
        .ComboBox項目名.Items.Add(fi.dispName)
        .FileList.Add(fi.fileName)
      Next
      .対象タイトル = Form1.CaptionText
      .ProcessName = Form1.ProcessName
      .項目名 = target_fi.dispName
      .選択file = target_fi.fileName
      .表示dir = 表示Dir
      .ShowDialog()
    End With

  End Sub

  '--サブ-----------------------------
  '---画面外処理----------------------
  Public Sub Form画面外時終了(ByVal fm As Form)
    ' Hides the given form when the cursor is outside its client area.
    Dim p2 As Point = fm.PointToClient(Cursor.Position)
    If Not fm.ClientRectangle.Contains(p2) Then
      fm.Visible = False
    End If
  End Sub

  '----------------------------------
  Private 選択ix_save As Integer
  ''' <summary>
  ''' Restores the highlight saved just before a path was run from a key or menu, so the command
  ''' acts on the row that was highlighted at that moment.
  ''' </summary>
  Public Sub 操作機能(ByVal cmd As String)
    選択ix = 選択ix_save
    Select Case cmd.ToLower
      Case "edit" : 項目変更()
      Case "add" : 項目追加()
      Case "delete" : 項目削除()
      Case "copy" : コピー()
      Case "paste" : 貼り付け()
      Case "cut" : 切り取り()

      Case "base" : 基本メニュー()
      Case "return" : 閉じるReturn()
      Case "close" : 新窓閉じる()
      Case "upper" : 親階層へ()
      Case "up" : listboxUp()
      Case "down" : listboxDown()

      Case "visible" : VisibleChg()
      Case "open" : フォルダ開示()
      Case "soft" : 呼出元対応フォルダ登録()
      Case "window" : ウィンドゥ対応項目登録()
      Case "quit" : quit()
      Case "setting" : 基本設定()
      Case "help" : Form1.Help()
    End Select
  End Sub

  ''' <summary>
  ''' Saves the highlight first, then runs the path that the modifier's menu gives for this key, if
  ''' any.
  ''' </summary>
  Private Sub Modi_Key実行(ByVal c As String, ByVal mf As PasteMenu.ContextMenuStrip.ClassConMenu)
    選択ix_save = 選択ix
    Dim path As String
    path = mf.SchByKey(c)
    If path <> "" Then
      Path実行(path)
    End If
  End Sub

  ''' <summary>
  ''' A menu with a single item runs it directly; otherwise it is shown at the centre of the
  ''' highlighted row.
  ''' </summary>
  Private Sub CCM_open(ByVal ccm As PasteMenu.ContextMenuStrip.ClassConMenu)
    If ccm.Is1項目() Then
      ccm_do(ccm.SelectedPath) '直接実行
    Else
      CCM_show(ccm)
    End If
  End Sub

  Private Sub CCM_show(ByVal ccm As PasteMenu.ContextMenuStrip.ClassConMenu)
    ccm.ClickDo = New PasteMenu.ContextMenuStrip.CmClickDo(AddressOf ccm_do)
    Dim px As Integer = ListBox1.Width * 0.5
    Dim py As Integer = (選択ix + 0.5) * ListBox1.ItemHeight
    ccm.ContextMenuStrip_Show(Me, px, py)
  End Sub

  ''' <summary>
  ''' Runs a chosen menu path and returns whether anything ran; an empty path does nothing.
  ''' </summary>
  Private Function ccm_do(ByVal path As String) As Boolean
    If path = "" Then
      Return False
    Else
      選択ix_save = 選択ix
      Path実行(path)
      Return True
    End If
  End Function

  ''' <summary>
  ''' Returns True when the key name has a defined path, after saving the highlight and running that
  ''' path.
  ''' </summary>
  Private Function Key定義実行(ByVal keyName As String) As Boolean
    Dim path As String = PasteMenu.ContextMenuStrip.MF_key.SchByName(keyName)
    If path = "" Then
      Return False
    Else
      選択ix_save = 選択ix
      Path実行(path)
      Return True
    End If
  End Function

End Class

' Runs a hidden tray form that registers a global hotkey and, when the hotkey arrives, records the
' foreground window's process, class and caption, picks a menu folder for them and activates a
' menu. HotKeyOn packs the key into ホットキー識別, and WndProc compares each WM_HOTKEY lParam against
' that value. 前面windowを対象化 fills ProcessName and ClassName, which get基地dir then looks up in
' Process辞書, falling back to 基本Dir. Helpers round this out: bringing the caller back to the front,
' reading its selection through the clipboard, fading menus on a timer, and polling Ctrl+Shift as
' an alternative trigger.
Imports System.IO
Imports System.Runtime.InteropServices

Public Class Form1
    Inherits System.Windows.Forms.Form

    '---------------------------------------------
    Function getHotModifier(ByVal shiftBits As Keys) As Integer
        getHotModifier = 0
        If (shiftBits And Keys.Alt) = Keys.Alt Then getHotModifier = getHotModifier Or KeyModifiers.Alt
        If (shiftBits And Keys.Shift) = Keys.Shift Then getHotModifier = getHotModifier Or KeyModifiers.Shift
        If (shiftBits And Keys.Control) = Keys.Control Then getHotModifier = getHotModifier Or KeyModifiers.Control
    End Function
    ''' <summary>
    ''' Tests substrings, so any text containing "Ctrl" and "Alt" in any order, such as "Ctrl+Alt",
    ''' gives 2 Or 1 = 3.
    ''' </summary>
    Function getHotModifier(ByVal shifts As String) As Integer
        getHotModifier = 0
        If InStr(shifts, "Alt") > 0 Then getHotModifier = getHotModifier Or KeyModifiers.Alt
        If InStr(shifts, "Shift") > 0 Then getHotModifier = getHotModifier Or KeyModifiers.Shift
        If InStr(shifts, "Ctrl") > 0 Then getHotModifier = getHotModifier Or KeyModifiers.Control
    End Function

#Region "キー設定"
    ''' <summary>
    ''' These values are the same as MOD_ALT, MOD_CONTROL and MOD_SHIFT, so the mask can be passed
    ''' straight to RegisterHotKey.
    ''' </summary>
    <Flags()> Private Enum KeyModifiers
        None = 0
        Alt = 1
        Control = 2
        Shift = 4
    End Enum

    Private ホットキーのID As Integer
    ''' <summary>
    ''' Holds the hotkey in the same layout WM_HOTKEY reports in lParam: modifier mask in the low
    ''' word, virtual key in the high word.
    ''' </summary>
    Private ホットキー識別 As IntPtr

    Private Const MOD_ALT As Byte = 1
    Private Const MOD_CONTROL As Byte = 2
    Private Const MOD_SHIFT As Byte = 4

    <DllImport("user32")> Private Shared Function RegisterHotKey(ByVal hWnd As IntPtr, ByVal id As Integer, ByVal fsModifier As Integer, ByVal vk As Integer) As Integer
    End Function
    <DllImport("user32")> Private Shared Function UnregisterHotKey(ByVal hWnd As IntPtr, ByVal id As Integer) As Integer
    End Function
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        'http://www.terakoyacommunity.net/?page/howto_vb2010.2/chapter24/
        'VB2005以前 WndProc
        'VB2010 HOTKEY
        Dim ID As Int32 = m.WParam.ToInt32
        Select Case m.Msg
            Case &H112    'WM_SYSCOMMAND
                ' Returning without calling MyBase.WndProc cancels SC_CLOSE, so the window's close
                ' button only hides the form. The Quit menu calls Me.Close, which does not send
                ' this message.
                If ID = &HF060 Then 'SC_CLOSE
                    Me.Visible = False
                    Exit Sub
                End If
            Case &HA1    'WM_NCLBUTTONDOWN
            Case &H312   'WM_HOTKEY
                ' Only a hotkey whose lParam matches the registered packing is consumed here; any
                ' other message falls through to the base handler.
                If m.LParam.Equals(ホットキー識別) Then
                    ' No active form means focus is in another application, the caller.
                    If System.Windows.Forms.Form.ActiveForm Is Nothing Then
                        'ホットキー　かつ　例の、背後の窓
                        アクティブ化()
                    Else
                        If Form.ActiveForm.Name = "FormMenu" Then
                            メニュー時のHotキー処理()
                        Else
                            アクティブ化()
                        End If
                    End If
                    Exit Sub
                End If
        End Select
        MyBase.WndProc(m)
        ''http://www.terakoyacommunity.net/?page/howto_vb2010.2/chapter24/
    End Sub
    ''' <summary>
    ''' Drops the hotkey registration while the hotkey's own key name is passed to KeyCmds with the
    ''' caller in front, so that the same key combination is not caught again as WM_HOTKEY. It is
    ''' registered again afterwards.
    ''' </summary>
    Private Sub メニュー時のHotキー処理()
        Dim keyString As String
        Call HotKeyOff()
        keyString = keyDataToKeyName(My.Settings.key_Hot)
        ' Clearing the flag forces 呼び出し元をForeGround to switch windows again instead of returning
        ' its cached True.
        ForeGround済み = False
        If 呼び出し元をForeGround() Then
            Call KeyCmds(keyString)
        End If
        Call HotKeyOn()
    End Sub
#End Region
    Public 呼び出し元のマウス位置 As System.Drawing.Point
    ''' <summary>
    ''' Once set, 呼び出し元をForeGround returns True at once without switching windows again.
    ''' </summary>
    Public ForeGround済み As Boolean = False
    Private MyProcessID As Integer

    Function 呼び出し元をForeGround() As Boolean
        If ForeGround済み Then Return True
        ' Mono workaround: Mono sends its own windows' activation (the menu's Activate) to the window
        ' manager, and learns that the menu has lost the focus, only as its message loop runs. What
        ' is pending is pumped before, so it cannot follow the caller's activation, and the loss of
        ' the focus after, before the pointer is put back over the menu, whose hover activates it.
        Wait()
        If SetForegroundWindow() Then
            My.Application.DoEvents()
            ' Puts the pointer back where it was when アクティブ化 captured it.
            Cursor.Position = 呼び出し元のマウス位置
            Wait()
            ForeGround済み = True
            Return True
        Else
            エラーmsg("SetForegroundWindow Error", "")
            ' On failure the caller skips its key commands, because this returns False after
            ' showing the error.
            Return False
        End If
    End Function

    Private Sub NotifyIcon1_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseClick
        If e.Button <> MouseButtons.Right Then
            アクティブ化()
        End If
    End Sub
    ''' <summary>
    ''' The dictionaries and folder memory are created before the hotkey is registered and the menu
    ''' folder is read, because later handlers use them.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim p As Process = Process.GetCurrentProcess
        MyProcessID = p.Id
        Command_Line = ""
        KeyNames = New Classキー名リスト
        変文辞書 = New Hashtable
        フォルダ毎記憶 = New Cフォルダ毎記憶
        HotKeyOn()
        基本Dir設定()
        PasteMenu.ContextMenuStrip.ContextIni()
        timerKini()
    End Sub
    Private Sub 基本Dir設定()
        Dim 基本Dir既定値 As String
        基本Dir既定値 = IO.Path.Combine(My.Application.Info.DirectoryPath, "MenuFolder")
        If Not IO.Directory.Exists(基本Dir既定値) Then
            ' The default folder is always created, even when a custom folder is set, because it
            ' is the fallback whenever that setting is off or the folder is missing.
            IO.Directory.CreateDirectory(基本Dir既定値)
        End If
        If Not My.Settings.MenuFolder指定 Then
            '既定値
            基本Dir = 基本Dir既定値
        Else
            基本Dir = My.Settings.MenuFolder
            If Not IO.Directory.Exists(基本Dir) Then
                基本Dir = 基本Dir既定値
            End If
        End If
        ' The program registrations belong to the menu folder: read with it.
        Process辞書 = New C辞書(IO.Path.Combine(基本Dir, Profolder & "\_FolderList.txt"))
        Process辞書.read()
    End Sub

    Private Sub Form1_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        HotKeyOff()
    End Sub
    '-------------------------------------------------------------------------------------------------
    Public Sub アクティブ化()
        呼び出し元のマウス位置 = Cursor.Position
        変文辞書.Clear()
        前面windowを対象化()
        ' When the caller is another application and the previous menu still has its edit input
        ' open, that menu is brought back and no new menu is built.
        If Not Self起動 Then
            '---前回 Menu 表示中のまま呼び出し元に戻ったら前回 Menu 表示に---
            If Not IsNothing(ACTIVE_menu) Then
                If ACTIVE_menu.fm編集入力isOpen Then
                    ACTIVE_menu.Activate()
                    Exit Sub
                End If
            End If
        End If
        Dim 基地dir As String
        基地dir = get基地dir(ProcessName, ClassName)
        M管理.Menuアクティブ化(基地dir)
        If FM情報isOpen Then setFM情報Names()
    End Sub
    ''' <summary>
    ''' Looks up "process/class" first, then the process name alone, then falls back to 基本Dir. For
    ''' example, with only "notepad" registered, notepad/Edit resolves to notepad's path.
    ''' </summary>
    Function get基地dir(processName As String, className As String) As String
        With Process辞書
            Dim key As String = processName & "/" & className
            If .exist(key) Then
                Return .getPath(key)
            End If
            If .exist(processName) Then
                Return .getPath(processName)
            End If
        End With
        Return 基本Dir
    End Function

    ''' <summary>
    ''' Example: Ctrl+Shift+F is Keys.F (&amp;H46) with mask 6, so ホットキー識別 becomes (&amp;H46
    ''' &lt;&lt; 16) Or 6 = &amp;H460006.
    ''' </summary>
    Sub HotKeyOn()
        ホットキー識別 = New IntPtr(((My.Settings.key_Hot And Keys.KeyCode) << 16) Or getHotModifier(My.Settings.key_Hot))
        ' The low word goes to RegisterHotKey as the modifiers and the high word as the virtual
        ' key; in the example these are 6 and &H46.
        RegisterHotKey(Me.Handle, ホットキーのID, ホットキー識別.ToInt32 And &HFFFF, ホットキー識別.ToInt32 >> 16)
    End Sub
    Sub HotKeyOff()
        UnregisterHotKey(Me.Handle, ホットキーのID)
    End Sub
    '-------------------------------------------------------------------------------------------------
    Public ProcessName As String
    Public ClassName As String
    Public CaptionText As String
    Private Self起動 As Boolean
    ''' <summary>
    ''' The process, class and caption lookups take no handle argument, so they depend on
    ''' GetForegroundWindowhWnd running first.
    ''' </summary>
    Public Sub 前面windowを対象化()
        GetForegroundWindowhWnd() '呼出元hWnd
        Dim PID As Integer
        Dim p As Process
        GetWindowThreadProcessId(PID) '呼出元プロセスId
        p = Process.GetProcessById(PID)
        ProcessName = p.ProcessName
        ClassName = GetClassName()
        CaptionText = GetCaptionText()

        ' True when the foreground window belongs to this program, for instance one of its own
        ' menus.
        Self起動 = (MyProcessID = PID)
    End Sub

    Private HotMouse_Botton As MouseButtons
    Private HotMouse_Modkeys As Keys

    ''' <summary>
    ''' Opacity in percent (0–100), counted down by Timer1.
    ''' </summary>
    Public 透明度 As Integer
    '-------------------------------------------------------------------------------------------------
    '操作View(呼出元名,クラス名の表示)
    Private FM情報 As Formソフト対応
    ''' <summary>
    ''' A new Formソフト対応 is created only while this flag is False, which keeps one instance at a
    ''' time; 呼出元対応フォルダ登録Close resets it.
    ''' </summary>
    Public FM情報isOpen As Boolean = False
    Public Sub 呼出元対応フォルダ登録(fm As Form)
        If Not FM情報isOpen Then
            FM情報isOpen = True
            FM情報 = New Formソフト対応
            新Formを右横に配置(fm, FM情報)
            FM情報.Show()
        End If
        ' The names are refreshed even when the form is already open, so it follows the latest
        ' caller.
        setFM情報Names()
    End Sub
    Public Sub 呼出元対応フォルダ登録Close()
        FM情報isOpen = False
    End Sub
    Private Sub setFM情報Names()
        With FM情報
            .ProcessName = ProcessName
            .ClassName = ClassName
            .TextBoxClass名.Text = ClassName
            .setNames()
        End With
    End Sub
    '-------------------------------------------------------------------------------------------------
    Public Sub 基本設定(fmMenu As FormMenu)
        ' TimerK is stopped during the dialog and restarted by timerKini, which rereads
        ' Hot_CtrlShift so a changed setting takes effect.
        Call TimerK.Stop()
        Dim fm As New Form基本設定
        新Formを右横に配置(fmMenu, fm)
        With fm
            .Fmm = fmMenu
            .ShowDialog()
            My.Settings.Save()
            ' Mono's Binding does not follow My.Settings' PropertyChanged, so the open menus read
            ' MenuFont and Menu行高 again.
            For Each m In Application.OpenForms.OfType(Of FormMenu)()
                For Each b As Binding In m.ListBox1.DataBindings : b.ReadValue() : Next
                m.listboxの幅計算()
            Next
            ' A changed folder means re-reading Process辞書 and reloading the menu from the new
            ' 基本Dir.
            If .MenuFolderを変更した Then
                基本Dir設定()
                fmMenu.フォルダ読み込み(基本Dir)
            End If
            ' ShowDialog does not dispose the form, so it is disposed here.
            .Dispose()
        End With
        Call timerKini()
    End Sub
    '-------------------------------------------------------------------------------------------------
    Public Sub Help()
        Dim url As String
        url = IO.Path.Combine(My.Application.Info.DirectoryPath, "doc\index.html")
        ProcessStart(url)
    End Sub
    '-------------------------------------------------------------------------------------------------
    Private Sub menuOpen()
        Dim fm As New FormMenu
        With fm
            .ShowDialog()
        End With
    End Sub
    '-------------------------------------------------------------------------------------------------
    Function Get選択文字列_Cut() As String
        Return Get選択文字列("CTRL+X")
    End Function
    Function Get選択文字列_Copy() As String
        Return Get選択文字列("CTRL+C")
    End Function
    ''' <summary>
    ''' Saves the clipboard text, clears the clipboard, sends the cut or copy to the caller, and
    ''' reads the result, which is empty if nothing was selected. It then restores the old text and
    ''' returns focus to the menu. If the caller cannot be brought forward, it returns "".
    ''' </summary>
    Function Get選択文字列(ByVal sendCmd As String) As String
        Dim clipBack As String
        If Not SetForegroundWindow() Then Return ""
        clipBack = ClipGetText()
        Clipboard.Clear()
        Call SendKeyInp(sendCmd)                'Cut or Copy
        Wait()                                  '変更されたClipboardDataを読み込む
        Get選択文字列 = ClipGetText()
        ' When the clipboard held no text before, the copied text is left on it.
        If clipBack <> "" Then
            Wait()
            Clipboard.SetText(clipBack)
        End If
        ACTIVE_menu.Activate()
    End Function
    '-------------------------------------------------------------------------------------------------
    Private Sub timerStart()
        ' Spreads 100 ticks over 消える秒数 seconds. For example, 5 seconds gives 50 ms per tick, so a
        ' fade from 透明度 100 ends after 5 s; a lower start ends sooner.
        Timer1.Interval = My.Settings.消える秒数 * 1000 * 0.01
        Timer1.Enabled = True
        Timer1.Start()
    End Sub
    Sub TimerStop()
        Timer1.Stop()
        ' Stopping the fade also restores the menus to full opacity.
        M管理.setOpacity(1)
    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If 透明度 > 0 Then
            透明度 -= 1
            M管理.setOpacity(透明度 * 0.01)
        Else
            Timer1.Stop()
        End If
    End Sub
    ''' <summary>
    ''' o is the starting opacity from 0 to 1, so 0.8 gives 透明度 80. The fade starts only when no
    ''' form of this program is active.
    ''' </summary>
    Sub ActiveFormが無い時幽霊化(ByVal o As Single)
        Dim fm As Form
        fm = Form.ActiveForm
        If IsNothing(fm) Then
            透明度 = o * 100
            timerStart()
        End If
    End Sub
    '-------------------------------------------------------------------------------------------------
    Dim Hot_CtrlShift As Boolean
    ''' <summary>
    ''' Polls the modifier state on each tick. While Ctrl and Shift are both held, MenuActive fires,
    ''' but it acts only when no form of this program is active, so a menu already showing stops
    ''' repeats.
    ''' </summary>
    Private Sub TimerK_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerK.Tick
        Dim modifiers As Keys
        modifiers = Control.ModifierKeys
        If Hot_CtrlShift Then
            Dim Ctrl As Boolean = (modifiers And Keys.Control) = Keys.Control
            Dim Shift As Boolean = (modifiers And Keys.Shift) = Keys.Shift
            If Ctrl And Shift Then
                MenuActive()
            End If
        End If
    End Sub
    Private Sub MenuActive()
        If System.Windows.Forms.Form.ActiveForm Is Nothing Then
            アクティブ化()
        End If
    End Sub
    Private Sub timerKini()
        Hot_CtrlShift = My.Settings.Hot_CtrlShift
        If Hot_CtrlShift Then
            TimerK.Start()
        Else
            TimerK.Stop()
        End If
    End Sub

    Private Sub Quit終了ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Quit終了ToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub Setting設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Setting設定ToolStripMenuItem.Click
        基本設定(ACTIVE_menu)
    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
    End Sub


    '-------------------------------------------------------------------------------------------------
    Public Structure fileInfo
        Public fileName As String
        Public sortStr As String
        Public keyChar As String
        Public dispName As String
        Public isDir As Boolean
        Public 種別 As Integer
        Public imageIX As Integer
        Public 表示区分 As String
    End Structure
End Class

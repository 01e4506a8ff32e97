Imports System.Collections.ObjectModel
Imports System.Reflection
Imports Microsoft.VisualBasic.ApplicationServices

''' <summary>
''' Calling the menu (hotkey, registered folder, hotkey inside the menu, second start) and browsing
''' it (keys, mouse, sub-menu windows, per-folder position, open chain, hidden items), on a
''' temporary base folder. Script items "%hit=..." leave their mark in 変文辞書.
''' </summary>
Public Class CallAndBrowseTests
    Implements IDisposable

    Private ReadOnly base As String = Path.Combine(Path.GetTempPath(), "pm_browse_" & Guid.NewGuid.ToString("N"))
    Private savedDir As String, savedProc As C辞書, savedMenus As Menu管理, savedMemory As Cフォルダ毎記憶
    Private caller As Form

    Public Sub New()
        For Each rel In {"1 One", "A Alpha", "S Sub/C Gamma", "S Sub/D Deep/E Eps", "Own/O Own", "_x"}
            Dim p = Path.Combine(base, rel & ".c.pmen")
            Directory.CreateDirectory(Path.GetDirectoryName(p))
            File.WriteAllText(p, "%hit=" & Path.GetFileName(p))
        Next
        Ui.Run(Sub()
                   PasteMenu.My.MyProject.Forms.Form1.Show()
                   CloseMenus()
                   savedDir = Module1.基本Dir : savedProc = Process辞書 : savedMenus = M管理 : savedMemory = フォルダ毎記憶
                   Module1.基本Dir = base
                   Process辞書 = New C辞書(Path.Combine(base, "list.txt"))
                   M管理 = New Menu管理
                   フォルダ毎記憶 = New Cフォルダ毎記憶
                   Module1.変文辞書.Clear()
               End Sub)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.Run(Sub()
                   CloseMenus()
                   If caller IsNot Nothing Then caller.Close()
                   Module1.基本Dir = savedDir : Process辞書 = savedProc : M管理 = savedMenus : フォルダ毎記憶 = savedMemory
                   隠し項目も表示 = False
               End Sub)
        Directory.Delete(base, True)
    End Sub

    Private Shared Sub CloseMenus()
        For Each m In Application.OpenForms.OfType(Of FormMenu).ToList
            m.Close()
        Next
    End Sub

    Private Shared Sub Raise(c As Control, name As String, e As EventArgs)
        Ui.Run(Sub() Ui.Raise(c, name, e))
    End Sub

    Private Shared Sub Key(m As FormMenu, k As Keys)
        Raise(m, "OnKeyDown", New KeyEventArgs(k))
    End Sub

    Private Shared Function Hit() As String
        Return Ui.Run(Function()
                          Dim h = CStr(Module1.変文辞書("hit"))
                          Module1.変文辞書.Clear()
                          Return h
                      End Function)
    End Function

    Private Function Menu() As FormMenu
        Return Ui.Run(Function() ACTIVE_menu)
    End Function

    ''' <summary>The row of m's list under the mouse pointer.</summary>
    Private Shared Function RowAtMouse(m As FormMenu) As Integer
        Return Ui.Run(Function() m.ListBox1.PointToClient(Cursor.Position).Y \ m.ListBox1.ItemHeight)
    End Function

    <Fact>
    Public Sub HotkeyOpensRegisteredFolderPassesOnInMenuAndSecondStartRuns()
        Dim t = ModuleApiTests.Caller("pm browse")
        caller = t.FindForm
        Dim keys As New List(Of Keys)
        AddHandler t.KeyDown, Sub(s, k) keys.Add(k.KeyData)
        Ui.Run(Sub() Process辞書.登録(Process.GetCurrentProcess.ProcessName, "Own"))
        File.WriteAllText(Path.Combine(base, "Own", "P Paste.p.pmen"), "pasted")
        ModuleApiTests.Xdo("key ctrl+shift+m")
        Ui.Pump(1000)
        Assert.Equal(Path.Combine(base, "Own"), Menu.表示Dir)
        ' A paste item brings the caller forward; the hotkey pressed in the menu afterwards still goes
        ' to the caller. The caller shares this process, where Mono gives keys to the control focused
        ' last: the box takes the focus back, as it keeps it in a process of its own.
        Ui.Run(Sub() t.Focus())
        Ui.Run(Sub() ACTIVE_menu.Path実行(Path.Combine(base, "Own", "P Paste.p.pmen")))
        Ui.Pump(300)
        Assert.Equal("pasted", t.Text)
        ModuleApiTests.Focus(Ui.Run(Function() Menu.Handle))
        ModuleApiTests.Xdo("key ctrl+shift+m")
        Assert.True(Ui.PumpUntil(Function() keys.Contains(Windows.Forms.Keys.M Or Windows.Forms.Keys.Control Or Windows.Forms.Keys.Shift)))
        Assert.Same(caller, Ui.Run(Function() Form.ActiveForm))
        ' A second start with an item path runs the item in this instance.
        Dim e As New StartupNextInstanceEventArgs(New ReadOnlyCollection(Of String)({Path.Combine(base, "A Alpha.c.pmen")}), False)
        Ui.Run(Sub() GetType(WindowsFormsApplicationBase).GetMethod("OnStartupNextInstance", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(PasteMenu.My.MyProject.Application, {e}))
        Assert.Equal("A Alpha.c.pmen", Hit())
        Assert.Empty(Ui.Boxes)
    End Sub

    <Fact>
    Public Sub KeysAndMouseBrowseFoldersAndRunItems()
        Ui.Run(Sub() M管理.Menuアクティブ化(base))
        Dim m = Menu()
        Key(m, Keys.A)
        Assert.Equal("A Alpha.c.pmen", Hit())
        Key(m, Keys.NumPad1)
        Assert.Equal("1 One.c.pmen", Hit())
        Key(m, Keys.S)
        Dim s = Ui.Run(Function() m.子form)
        Assert.Equal({"Ⅰ: Sub", Path.Combine(base, "S Sub")}, Ui.Run(Function() {s.Text, s.表示Dir}))
        Key(s, Keys.Down)
        Key(s, Keys.Down)
        Key(s, Keys.Enter)
        Assert.Equal("Ⅱ: Deep", Ui.Run(Function() s.子form.Text))
        Key(s.子form, Keys.Space)
        Assert.False(Ui.Run(Function() s.子formIsOpen))
        Key(s, Keys.Home)
        Assert.Equal(base, Ui.Run(Function() s.子form.表示Dir))
        ' A click on a row runs it: the row is the one under the pointer at press and release.
        Dim p = Ui.Run(Function() m.ListBox1.PointToScreen(New Point(30, m.ListBox1.ItemHeight \ 2)))
        ModuleApiTests.Xdo("mousemove " & p.X & " " & p.Y)
        Raise(m.ListBox1, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 30, 5, 0))
        Raise(m.ListBox1, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 30, 5, 0))
        Assert.Equal("1 One.c.pmen", Hit())
        Ui.Run(Sub() m.VisibleChg())
        Assert.Contains("_x.c.pmen", Ui.Run(Function() m.FileInfoArr.Cast(Of FormMenu.fileInfo).Select(Function(f) f.fileName).ToList))
        Assert.Empty(Ui.Boxes)
    End Sub

    <Fact>
    Public Sub KeyOfSelectedItemRunsAndUnusedKeyLeavesSelectionAlone()
        Ui.Run(Sub() M管理.Menuアクティブ化(base))
        Ui.Pump(200)
        Dim m = Menu()
        ' The pointer rests on Alpha (MouseMove selects the row under it); its key still runs it.
        Ui.Run(Sub() m.ListBox1.SelectedIndex = 1)
        Key(m, Keys.A)
        Assert.Equal("A Alpha.c.pmen", Hit())
        ' An unused key selects nothing, and the next selection (as the mouse makes it) runs nothing.
        Key(m, Keys.Z)
        Ui.Run(Sub() m.ListBox1.SelectedIndex = 0)
        Assert.Null(Hit())
    End Sub

    ' A row selected in one folder is no row of the next folder loaded: Enter there runs nothing.
    ' The pointer is moved off the menu: over it, it would select the row beneath.
    <Fact>
    Public Sub EnterRunsNothingWhenNoRowOfTheFolderIsSelected()
        Ui.Run(Sub() M管理.Menuアクティブ化(base))
        Dim m = Menu()
        For i = 1 To 3 : Key(m, Keys.Down) : Next
        Ui.Run(Sub()
                   M管理.Menuアクティブ化(Path.Combine(base, "Own"))
                   Cursor.Position = New Point(m.Right + 50, m.Bottom + 50)
               End Sub)
        Key(m, Keys.Enter)
        Assert.Null(Hit())
        Assert.Empty(Ui.Boxes)
    End Sub

    <Fact>
    Public Sub PositionPerFolderAndOpenChainComeBack()
        Ui.Run(Sub() M管理.Menuアクティブ化(base))
        Dim m = Menu()
        Key(m, Keys.S)
        Dim s = Ui.Run(Function() m.子form)
        Key(s, Keys.Down)
        Key(s, Keys.Down)
        Raise(s, "OnDeactivate", EventArgs.Empty)
        Key(s, Keys.Space)
        Key(m, Keys.S)
        Assert.Equal(1, RowAtMouse(Ui.Run(Function() m.子form)))
        ' Another base folder (a registered program's) replaces the chain; the first comes back.
        Ui.Run(Sub() M管理.Menuアクティブ化(Path.Combine(base, "Own")))
        Assert.False(Ui.Run(Function() m.子formIsOpen))
        Ui.Run(Sub() M管理.Menuアクティブ化(base))
        Assert.Equal({base, Path.Combine(base, "S Sub")}, Ui.Run(Function() {m.表示Dir, m.子form.表示Dir}))
        Assert.Empty(Ui.Boxes)
    End Sub
End Class

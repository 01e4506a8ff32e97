Imports CM = PasteMenu.ContextMenuStrip

''' <summary>
''' Context menus and key definitions, run through FormMenu's key and mouse handlers. Items are
''' scripts "%hit=..." so that a run leaves its mark in 変文辞書.
''' </summary>
Public Class ContextMenuTests
    Implements IDisposable

    Private ReadOnly base As String = Path.Combine(Path.GetTempPath(), "ccm" & Guid.NewGuid.ToString("N"))
    Private fm As FormMenu
    Private saved As String

    Private Sub Item(rel As String, Optional content As String = Nothing)
        Dim p = Path.Combine(base, rel)
        Directory.CreateDirectory(Path.GetDirectoryName(p))
        File.WriteAllText(p, If(content, "%hit=" & Path.GetFileName(p)))
    End Sub

    ''' <summary>Loads Form1 (once), then takes base as the menu folder as Form1_Load does, and opens a menu on it.</summary>
    Private Sub Open()
        Directory.CreateDirectory(base)
        Ui.Run(Sub()
                   PasteMenu.My.MyProject.Forms.Form1.Show()
                   saved = Module1.基本Dir
                   Module1.基本Dir = base
                   Module1.変文辞書.Clear()
                   CM.ContextIni()
                   fm = New FormMenu
                   fm.Show()
                   fm.フォルダ読み込み(base)
               End Sub)
    End Sub

    Private Function Hit() As String
        Return Ui.Run(Function() CStr(Module1.変文辞書("hit")))
    End Function

    Private Sub Raise(name As String, e As EventArgs)
        Ui.Run(Sub() Ui.Raise(fm, name, e))
    End Sub

    Private Sub Key(k As Keys)
        Raise("OnKeyDown", New KeyEventArgs(k))
    End Sub

    Private Sub Click(b As MouseButtons)
        Raise("OnMouseClick", New MouseEventArgs(b, 1, 5, 5, 0))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If fm IsNot Nothing Then Ui.Run(Sub()
                                            fm.Close()
                                            Module1.基本Dir = saved
                                            CM.ContextIni()
                                        End Sub)
        Directory.Delete(base, True)
    End Sub

    <Fact>
    Public Sub CtrlKeyRunsItemOfCtrlFolder()
        Item("_Ctrl/A Alpha.c.pmen")
        Item("_Ctrl/7 Seven.c.pmen")
        Open()
        Key(Keys.Control Or Keys.A)
        Assert.Equal("A Alpha.c.pmen", Hit())
        Key(Keys.Control Or Keys.D7)
        Assert.Equal("7 Seven.c.pmen", Hit())
        Key(Keys.Control Or Keys.NumPad7)
        Assert.Equal("7 Seven.c.pmen", Hit())
        Module1.変文辞書.Clear()
        Key(Keys.Control Or Keys.B)
        Assert.Null(Hit())
        Assert.Empty(Ui.Boxes)
    End Sub

    <Fact>
    Public Sub RightClickWithOneItemRunsIt()
        Item("_Right/A One.c.pmen")
        Item("_Right/_note.txt", "hidden")
        Open()
        Click(MouseButtons.Right)
        Assert.Equal("A One.c.pmen", Hit())
        Assert.Empty(Ui.Boxes)
    End Sub

    <Fact>
    Public Sub KeyDefinitionAddedAfterStartRuns()
        Open()
        Item("_Key/f5.c.pmen")
        Key(Keys.F5)
        Assert.Equal("f5.c.pmen", Hit())
        Assert.Empty(Ui.Boxes)
    End Sub

    ' A key's operation acts on the selected row, as a Ctrl key's or the context menu's does.
    <Fact>
    Public Sub KeyDefinitionOperationActsOnSelectedItem()
        Item("A One.c.pmen") : Item("B Two.c.pmen") : Item("C Three.c.pmen")
        Item("_Key/F6.o.pmen", "window")
        ModuleApiTests.Xdo("mousemove 1279 1023")  ' off the menu: a row under the pointer, where an earlier test left it, is selected
        Open()
        Dim target As String = Nothing
        Ui.WhenShown(Of Form_ウィンドゥselect)(Sub(w)
                                                target = w.選択file
                                                w.Close()
                                            End Sub)
        For i = 1 To 3 : Key(Keys.Down) : Next
        Key(Keys.F6)
        Assert.Equal("C Three.c.pmen", target)
        Assert.Empty(Ui.Boxes)
    End Sub

    <Fact>
    Public Sub CallOfFolderListsItsFiles()
        Item("Lib/A First.c.pmen")
        Item("Lib/B Second.c.pmen")
        Item("Run.c.pmen", "call:\Lib")
        Open()
        Ui.Run(Sub() fm.Path実行(Path.Combine(base, "Run.c.pmen")))
        Ui.Pump(300)
        Process.Start("xdotool", "key b").WaitForExit()  ' the menu opens at the pointer, which X gives the key to
        Ui.Pump(300)
        Assert.Equal("B Second.c.pmen", Hit())
        Assert.Empty(Ui.Boxes)
    End Sub

    <Fact>
    Public Sub OwnFolderBeatsBaseFolder()
        Item("_Ctrl/A Base.c.pmen")
        Item("Sub/_Ctrl/A Own.c.pmen")
        Open()
        Ui.Run(Sub() fm.フォルダ読み込み(Path.Combine(base, "Sub")))
        Item("Sub/new.txt", "")  ' the folder watcher re-reads the menus
        Ui.Pump(1500)
        Key(Keys.Control Or Keys.A)
        Assert.Equal("A Own.c.pmen", Hit())
        Assert.Empty(Ui.Boxes)
    End Sub

    <Fact>
    Public Sub MissingFolderHasNoItems()
        Open()
        Click(MouseButtons.XButton1)
        Key(Keys.Alt Or Keys.A)
        Assert.Null(Hit())
        Assert.False(CM.CCM_X1.Is1項目())
        Assert.Empty(Ui.Boxes)
    End Sub
End Class

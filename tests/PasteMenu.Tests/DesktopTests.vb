''' <summary>
''' PasteMenu run as a user runs it, by ../shared/run/start.sh: on an X display of its own with a
''' window manager (openbox), the caller another program (a Tk text box titled CALLER whose text
''' is mirrored to typed.txt). Each case calls the menu over the caller with the hotkey and presses
''' keys, as xdotool does for a user.
''' </summary>
Public Class DesktopSession
    Implements IDisposable
    Public Const N As Integer = 71
    Public ReadOnly Root As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))
    Public ReadOnly RunDir As String
    Private ReadOnly menu As String = Path.Combine(Path.GetTempPath, "pm_desktop_menu")

    Public Sub New()
        If Directory.Exists(menu) Then Directory.Delete(menu, True)
        Directory.CreateDirectory(Path.Combine(menu, "S Sub"))
        Directory.CreateDirectory(Path.Combine(menu, "R Rows"))
        Directory.CreateDirectory(Path.Combine(menu, "T Tree", "U Under"))
        For Each item In {"A Alpha.p.pmen|alpha", "B Beta.p.pmen|beta", "C Scr.c.pmen|>s1~>s2", "D Keys.c.pmen|:xy",
                          "E Pick.s.pmen|A one~B two", "F Key.p.pmen|K:[%keyname]", "S Sub/X Inner.p.pmen|inner",
                          "T Tree/U Under/V Deeper.p.pmen|deeper", "R Rows/A One.p.pmen|one", "R Rows/B Two.p.pmen|two",
                          "R Rows/C Three.p.pmen|three", "G Grid.s.pmen|A one", "W Work.p.pmen|[%work:Hello]"}
            Dim p = item.Split("|"c)
            File.WriteAllText(Path.Combine(menu, p(0)), p(1).Replace("~", vbCrLf))
        Next
        RunDir = Shell(Path.Combine(Root, "..", "shared", "run", "start.sh") & " " & N & " '" & menu & "'").Trim
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Shell(Path.Combine(Root, "..", "shared", "run", "stop.sh") & " " & N)
    End Sub

    ''' <summary>Runs a bash command on the session's display, from the project's root, and returns its output.</summary>
    Public Function Shell(command As String) As String
        Dim si As New ProcessStartInfo("bash", "-c """ & command.Replace("""", "\""") & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .WorkingDirectory = Root}
        si.EnvironmentVariables("DISPLAY") = ":" & N
        Using p = Process.Start(si)
            Dim out = p.StandardOutput.ReadToEnd
            p.WaitForExit()
            Return out
        End Using
    End Function

    Public Function Typed() As String
        Dim f = Path.Combine(RunDir, "typed.txt")
        Return If(File.Exists(f), File.ReadAllText(f), "")
    End Function

    ''' <summary>
    ''' The caller is activated and emptied, the menu called over it, then each step is pressed:
    ''' xdotool key names, "row:N" (a click on the menu's row N), "click:NAME" (a click on the
    ''' window of that name) or another xdotool command (with a space).
    ''' Returns what the caller holds once it holds want, or after 4 s.
    ''' </summary>
    Public Function CallMenu(want As String, ParamArray steps As String()) As String
        CallAt("400 300")
        For Each s In steps
            If s.StartsWith("row:") Then
                Click("○", 40, 22 * CInt(s.Substring(4)) + 11)
            ElseIf s.StartsWith("click:") Then
                Click(s.Substring(6), 8, 8)
            ElseIf s.Contains(" ") Then
                Shell("xdotool " & s)
            Else
                Shell("xdotool key " & s)
            End If
            Threading.Thread.Sleep(500)
        Next
        Return WaitTyped(want)
    End Function

    ''' <summary>The caller is activated and emptied, and the menu called over it with the pointer at "X Y".</summary>
    Public Sub CallAt(at As String)
        ActivateCaller()
        Shell("xdotool mousemove " & at & " sleep 0.3 key ctrl+shift+m sleep 1.2")
    End Sub

    Public Sub ActivateCaller()
        Shell("xdotool search --name '^CALLER$' windowactivate --sync; xdotool key ctrl+slash Delete")
    End Sub

    Public Sub Click(window As String, x As Integer, y As Integer)
        Shell("xdotool mousemove --window $(xwininfo -name '" & window & "' | awk '/Window id/{print $4}') " & x & " " & y & " sleep 0.3 click 1")
    End Sub

    ''' <summary>The pointer's place, or a window's (by its name) upper-left corner and size, as x, y, w, h.</summary>
    Public Function Place(Optional window As String = Nothing) As Integer()
        Dim out = If(window Is Nothing, Shell("xdotool getmouselocation --shell"),
                     Shell("xwininfo -name '" & window & "' | sed -n 's/^ *Absolute upper-left \(.\): */\1=/p; s/^ *\(Width\|Height\): */\1=/p'"))
        Return out.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Where(Function(l) l.Contains("=")).
            Select(Function(l) CInt(l.Split("="c)(1))).ToArray
    End Function

    Public Function WaitTyped(want As String) As String
        Dim until = Date.Now.AddSeconds(4)
        While Typed() <> want And Date.Now < until
            Threading.Thread.Sleep(100)
        End While
        Return Typed()
    End Function
End Class

Public Class DesktopTests
    Implements IClassFixture(Of DesktopSession)
    Private ReadOnly s As DesktopSession

    Public Sub New(session As DesktopSession)
        s = session
    End Sub

    <Fact>
    Public Sub KeyLetterAndClickPasteIntoCaller()
        ' The letter's selection activates the menu; that activation must not follow the caller's.
        Assert.Equal("alpha", s.CallMenu("alpha", "a"))
        Assert.Equal("beta", s.CallMenu("beta", "row:1"))
    End Sub

    <Fact>
    Public Sub EnterOnALaterShowingPastesIntoCaller()
        ' The pointer put back over the menu must not select and activate it again.
        s.CallMenu("alpha", "a")
        Assert.Equal("beta", s.CallMenu("beta", "Down", "Return"))
    End Sub

    <Fact>
    Public Sub ScriptLinesReachCaller()
        Assert.Equal("s1s2", s.CallMenu("s1s2", "c"))
        Assert.Equal("xy", s.CallMenu("xy", "d"))
    End Sub

    <Fact>
    Public Sub PickListPastesIntoCaller()
        Assert.Equal("two", s.CallMenu("two", "e", "b"))
        ' After a script the pointer rests on the pick list's row B: its key picks it all the same.
        s.CallMenu("s1s2", "c")
        Assert.Equal("two", s.CallMenu("two", "e", "b"))
        Assert.Equal("alpha", s.CallMenu("alpha", "a"))
    End Sub

    <Fact>
    Public Sub DialogDuringExpansionThenPaste()
        ' The dialog puts the pointer on its OK as it shows, so a click where the pointer is closes it.
        Assert.Equal("K:F7", s.CallMenu("K:F7", "f", "F7", "click 1"))
    End Sub

    <Fact>
    Public Sub RowsGoneFromTheFolderSelectNothing()
        ' C is the selected row of R; once B and C leave the folder, Enter runs nothing and the program lives on.
        Assert.Equal("three", s.CallMenu("three", "r", "c"))
        Dim folder = Path.Combine(s.RunDir, "MenuFolder", "R Rows")
        Try
            s.Shell("cd '" & folder & "' && mkdir -p ../../gone && mv B* C* ../../gone/ && sleep 1.5")
            Assert.Equal("", s.CallMenu("", "Return"))
            Assert.Equal("one", s.CallMenu("one", "a"))
        Finally
            s.Shell("cd '" & folder & "' && mv ../../gone/* . && sleep 1.5")
            s.CallMenu("alpha", "space", "a")
        End Try
    End Sub

    <Fact>
    Public Sub SubMenuAndClosedFolderEditorKeepTheKeys()
        Assert.Equal("inner", s.CallMenu("inner", "s", "x"))
        ' Space closes the sub-menu; F2 on its folder opens the folder editor, whose close button
        ' gives the keys back to the menu.
        Assert.Equal("alpha", s.CallMenu("alpha", "space", "F2", "click:閉じる(&C)", "a"))
    End Sub

    <Fact>
    Public Sub EachSubMenuOpenedByKeyTakesTheKeys()
        ' No row of Tree or Under is remembered and the pointer is off the menus: no hover activates them.
        Assert.Equal("deeper", s.CallMenu("deeper", "mousemove 0 0", "t", "u", "v"))
        ' The next showing reopens Tree and Under; Space closes each, and the base menu has the keys again.
        Assert.Equal("alpha", s.CallMenu("alpha", "space", "space", "a"))
    End Sub

    <Fact>
    Public Sub RowTypedIntoTheGridsNewRowIsWritten()
        ' Ctrl+click on the pick list's row opens its editor on row "A one"; cherry is typed into the
        ' new row's 値 (at 92,55), Tab keeps it, and going down to the new row and back adds none.
        ' The new row holds no row of the list: Ctrl+D there deletes nothing.
        s.CallMenu("", "g", "keydown ctrl", "click:Grid", "keyup ctrl")
        s.Click("ListBox 編集", 92, 55)
        s.Shell("xdotool type cherry; xdotool key Tab sleep 0.3 key Down sleep 0.3 key ctrl+d sleep 0.3 key Up sleep 0.3")
        s.Click("&OK", 8, 8)
        s.Shell("sleep 0.5; xdotool key space")
        Dim written = File.ReadAllLines(Path.Combine(s.RunDir, "MenuFolder", "G Grid.s.pmen"))
        Assert.Equal({"A one", "cherry"}, written.Select(Function(l) l.Trim(ChrW(&HFEFF), ControlChars.Tab)))
    End Sub

    <Fact>
    Public Sub WorkWindowOpensUnderThePointer()
        ' The work window is CenterParent; its Load puts it with OK under the pointer.
        s.CallMenu("")
        Dim called = s.Place()
        s.Shell("xdotool key w sleep 1.5")
        Dim pointer = s.Place(), ok = s.Place("O K")
        s.Shell("xdotool click 1")
        Assert.InRange(pointer(0), ok(0), ok(0) + ok(2))
        Assert.InRange(pointer(1), ok(1), ok(1) + ok(3))
        ' Off only by the title bar, left out by Mono's PointToScreen before the window is mapped.
        Assert.InRange(pointer(1) - called(1), -30, 30)
        Assert.Equal("Hello", s.WaitTyped("Hello"))
    End Sub

    <Fact>
    Public Sub TitleRulePutsThePointerOnItsRowOfTheMenuAsItNowStands()
        ' CALLER holds CALL: the rule puts the pointer on Alpha's row (the first), from wherever the menu is called.
        Dim rule = Path.Combine(s.RunDir, "MenuFolder", "_title-switch.txt")
        File.WriteAllText(rule, "CALL" & vbTab & "A Alpha.p.pmen" & vbCrLf)
        Try
            For Each at In {"400 300", "700 150", "200 700"}
                s.CallAt(at)
                Dim pointer = s.Place(), menu = s.Place("○")
                Assert.InRange(pointer(0), menu(0), menu(0) + menu(2))
                Assert.InRange(pointer(1), menu(1), menu(1) + 21)
            Next
            Assert.Equal("alpha", s.CallMenu("alpha", "Return"))
        Finally
            File.Delete(rule)
        End Try
    End Sub

    <Fact>
    Public Sub SecondStartRunsItemInCaller()
        s.ActivateCaller()
        s.Shell("cd " & s.RunDir & " && HOME=$PWD/home TMPDIR=$PWD/tmp MONO_IOMAP=all timeout 20 mono PasteMenu.exe ""$PWD/MenuFolder/B Beta.p.pmen""")
        Assert.Equal("beta", s.WaitTyped("beta"))
    End Sub
End Class

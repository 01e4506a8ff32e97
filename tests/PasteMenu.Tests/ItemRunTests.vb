
''' <summary>
''' Items run as the menu runs them (FormMenu.Path実行), from a menu open on a temporary folder, into
''' the window that was in front when the menu was called.
''' </summary>
Public Class ItemRunTests
    Implements IDisposable

    ''' <summary>
    ''' A unique folder for each instance. xUnit makes one per test and Dispose deletes it.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "pm_run_" & Guid.NewGuid.ToString("N"))
    Private fm As FormMenu
    Private caller As TextBox

    ''' <summary>Writes the items (name, content, ...), takes the focused window as the caller and opens a menu on dir.</summary>
    Private Sub Open(ParamArray items As String())
        Ui.Boxes.Clear()
        ' items holds name and content pairs: i is the name and i + 1 its content. An odd count
        ' would read past the end.
        For i = 0 To items.Length - 1 Step 2
            Dim p = Path.Combine(dir, items(i))
            Directory.CreateDirectory(Path.GetDirectoryName(p))
            File.WriteAllText(p, items(i + 1))
        Next
        Ui.Run(Sub()
                   PasteMenu.My.MyProject.Forms.Form1.Show()
                   ' Takes the window in front as the target the items paste into, before the new
                   ' menu takes the focus.
                   PasteMenu.My.MyProject.Forms.Form1.前面windowを対象化()
                   fm = New FormMenu
                   fm.Show()
                   fm.フォルダ読み込み(dir)
               End Sub)
        ' Gives the menu the X focus, as when the menu is called.
        ModuleApiTests.Focus(Ui.Run(Function() fm.Handle))
    End Sub

    ''' <summary>Mono sends keys to the control it last focused, whichever window X has focused, so
    ''' a caller in this process is focused first.</summary>
    Private Sub RunItem(name As String)
        Ui.Run(Sub()
                   ' Without a caller nothing is focused, and the item runs with whatever has the
                   ' focus.
                   caller?.Focus()
                   fm.Path実行(Path.Combine(dir, name))
               End Sub)
        ' Keys and pastes sent by the item arrive through the message loop, so it runs for 300 ms
        ' before the checks.
        Ui.Pump(300)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.Run(Sub()
                   fm?.Close()
                   caller?.FindForm.Close()
                   ' Shared module state is reset so the next test starts with no stop request and
                   ' no variables.
                   Module1.中断指示 = False
                   Module1.変文辞書.Clear()
               End Sub)
        If Directory.Exists(dir) Then Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub TemplateTags()
        Ui.Boxes.Clear()
        Dim s = Ui.Run(Function()
                           PasteMenu.My.MyProject.Forms.Form1.Show()
                           Return Module抽象文字列.具体化("[%x=5][%x]|[%t=k" & vbTab & "A[%crlf]r" & vbTab & "1][%t:r][%t:r,A]|" &
                                                   "[%foreachline:t,<[%line][%lineno]>]|[%ifequ:[%x],5,y,n]|[%strconv:abc,upper]|[(]x[)]|" &
                                                   "[%format:1234.5,2]|[%chr:65,66]|a[b")
                       End Function)
        ' Read left to right by the | separators: the foreachline part yields each row with its
        ' 1-based number, then y, ABC, [x], 1,234.50 and AB, and a[b with its unmatched bracket
        ' stays as it is.
        Assert.Equal("5|11|<k" & vbTab & "A1>" & vbCrLf & "<r" & vbTab & "12>" & vbCrLf & "|y|ABC|[x]|1,234.50|AB|a[b", s)
        Assert.Empty(Ui.Boxes)
    End Sub

    ' Ctrl+S in the pick list opens Form_ListBoxEdit on all its rows; OK writes the list back.
    <Fact>
    Public Sub PickListEditedWithCtrlSThenChoicePasted()
        caller = ModuleApiTests.Caller("pm pick")
        Open("A Pick.s.pmen", "A apple" & vbTab & "fruit" & vbCrLf & "B banana" & vbCrLf & "C cherry" & vbCrLf)
        Dim rows As String = ""
        Ui.WhenShown(Of Form_ListBoxEdit)(Sub(e)
                                               ' Column 1 holds the row values. The final empty
                                               ' entry is a fourth grid row with no value.
                                               rows = String.Join("|", e.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(1).Value))
                                               ' Changes the bound table directly. Row 1 is banana,
                                               ' so OK writes berry back to the item file.
                                               e.DataSet1.DT_listbox.Rows(1)(1) = "berry"
                                               e.ButtonOK.PerformClick()
                                           End Sub)
        ' Deferred with BeginInvoke so the list is fully shown. Ctrl+S opens the editor handled
        ' above, then row 1, now berry, is chosen and pasted into the caller.
        Ui.WhenShown(Of Form_ListBox)(Sub(l) l.BeginInvoke(CType(Sub()
                                                                     Ui.Raise(l, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.S))
                                                                     l.ListBox1.SelectedIndex = 1
                                                                     l.DialogResult = DialogResult.OK
                                                                     l.Close()
                                                                 End Sub, MethodInvoker)))
        RunItem("A Pick.s.pmen")
        Assert.Equal("apple|banana|cherry|", rows)
        ' Rows without a second column are written back with a trailing tab.
        Assert.Equal("A apple" & vbTab & "fruit" & vbCrLf & "B berry" & vbTab & vbCrLf & "C cherry" & vbTab & vbCrLf, File.ReadAllText(Path.Combine(dir, "A Pick.s.pmen")))
        Assert.Equal("berry", caller.Text)
        Assert.Empty(Ui.Boxes)
    End Sub

    <Fact>
    Public Sub ScriptCommandsReachCaller()
        caller = ModuleApiTests.Caller("pm script")
        ' Trace: the block is called with eq, giving eq-blk. a is not null, giving notnull. The
        ' two lines give x1 and y2. The written then read and renamed file gives hi, and the call
        ' gives sub-z. The keys give D, then A b 1, a backspace and C. The quoted line is a
        ' comment and pastes nothing.
        Open("A Run.c.pmen", Join({"%a=hi", "@blk{ ", ">[%]-blk", "} ", "ifequ:[%a],hi{", "@blk:eq", "}", "else{", ">ne", "}",
                                   "ifnull:[%a]{", ">null", "}", "else{", ">notnull", "}",
                                   "%lines=x[%crlf]y[%crlf]", "foreachline:lines{", ">[%line][%lineno]", "}",
                                   "makedir:sub", "write:a,sub\f.txt", "read:r,sub\f.txt", "filerename:sub\f.txt,g.txt",
                                   ">[%r]|[%call:B Sub.c.pmen,z]|", "Shift+D", ":Ab1{BS}+c", "'>comment", "waittime:10"}, vbCrLf),
             "B Sub.c.pmen", "return:sub-[%]")
        RunItem("A Run.c.pmen")
        Assert.Equal("eq-blknotnullx1y2hi|sub-z|DAbC", caller.Text)
        Assert.Equal("hi", File.ReadAllText(Path.Combine(dir, "sub", "g.txt")))
        Assert.Empty(Ui.Boxes)
    End Sub

    ' A SendKeys string that cannot be read is reported and stops the script.
    <Fact>
    Public Sub MalformedSendKeysStopsScript()
        caller = ModuleApiTests.Caller("pm bad sendkeys")
        ' The brace has no closing }, so SendKeys cannot read the keys line and the >after line
        ' never runs.
        Open("A Bad.c.pmen", ":{ENTER" & vbCrLf & ">after")
        RunItem("A Bad.c.pmen")
        Assert.Equal("", caller.Text)
        Assert.Contains(Ui.Boxes, Function(b) b.Contains(":SendKeys Error"))
        Ui.Boxes.Clear()
    End Sub

    ' Mono's clipboard hands the text to another program only while this one's message loop runs,
    ' and Mono's SendKeys reaches only this program's windows.
    <Fact>
    Public Sub PastesAndKeysReachAnotherProgramInOrder()
        Dim script = Path.Combine(dir, "ext.csx"), out = Path.Combine(dir, "ext.txt")
        Directory.CreateDirectory(dir)
        File.WriteAllText(script, "var f = new System.Windows.Forms.Form { Text = ""pmext"" }; var t = new System.Windows.Forms.TextBox(); f.Controls.Add(t);" &
                          "t.TextChanged += (s, e) => System.IO.File.WriteAllText(@""" & out & """, t.Text); System.Windows.Forms.Application.Run(f);")
        ' A Windows Forms program run by the csharp tool. Its text box writes its text to ext.txt
        ' on every change, so the result can be read from this process.
        Dim ext = Process.Start("csharp", "-r:System.Windows.Forms.dll " & script)
        Dim wait = PasteMenu.My.Settings.wait
        Try
            ' A 300 ms wait setting, saved and restored in Finally, spaces out the pastes and keys
            ' so each lands before the next.
            PasteMenu.My.Settings.wait = 300
            ' xdotool waits, for up to 20 s, for a window titled exactly pmext, then prints its
            ' id, which the next line focuses so Open takes it as the target.
            Dim find = Process.Start(New ProcessStartInfo("timeout", "20 xdotool search --sync --name ^pmext$") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            ModuleApiTests.Focus(New IntPtr(CLng(find.StandardOutput.ReadLine())))
            ' Expected a1b2C3d4: the pastes give a1, b2 and d4, and +c3 sends Shift+c then 3,
            ' giving C3.
            Open("A Three.c.pmen", ">a1" & vbCrLf & ">b2" & vbCrLf & ":+c3" & vbCrLf & ">d4")
            RunItem("A Three.c.pmen")
            ' The loop must keep running for the other program to fetch the clipboard text.
            Ui.Pump(1000)
            Assert.Equal("a1b2C3d4", File.ReadAllText(out))
            Assert.Empty(Ui.Boxes)
        Finally
            PasteMenu.My.Settings.wait = wait
            ext.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub LinksAndOperationItemsRun()
        ' Pairs: Lib/Hit.c.pmen sets hit to lib, the folder link names Lib, the file link names
        ' that command item, and the operation item holds visible.
        Open("Lib/Hit.c.pmen", "%hit=lib", "F Dir.f.pmen", "Lib", "L File.l.pmen", "Lib\Hit.c.pmen", "O Vis.o.pmen", "visible")
        ' Running the file link runs the linked command, so its variable is set.
        RunItem("L File.l.pmen")
        Assert.Equal("lib", Ui.Run(Function() CStr(Module1.変文辞書("hit"))))
        RunItem("F Dir.f.pmen")
        Assert.Equal(Path.Combine(dir, "Lib"), Ui.Run(Function() fm.子表示path()))
        Try
            ' The operation item turns on the display of hidden items. The Finally block turns it
            ' off again and closes the child menus the folder link opened.
            RunItem("O Vis.o.pmen")
            Assert.True(Module1.隠し項目も表示)
        Finally
            Ui.Run(Sub()
                       Module1.隠し項目も表示 = False
                       fm.子孫menu閉じる()
                   End Sub)
        End Try
        Assert.Empty(Ui.Boxes)
    End Sub

    <Fact>
    Public Sub OtherFilesAndHelpOpenedByTheShell()
        Dim bin = Path.Combine(dir, "bin"), log = Path.Combine(dir, "opened.txt")
        Open("N Note.txt", "note", "bin/xdg-open", "#!/bin/sh" & vbLf & "echo ""$1"" >> " & log & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(bin, "xdg-open")).WaitForExit()
        Dim path0 = Environment.GetEnvironmentVariable("PATH")
        ' bin goes first on PATH, so the shell open finds the logging script.
        Environment.SetEnvironmentVariable("PATH", bin & ":" & path0)
        Try
            RunItem("N Note.txt")
            ' F1 works on the active menu, so fm is made active before the key.
            Ui.Run(Sub() ModuleMenu管理.ACTIVE_menu = fm)
            Ui.Run(Sub() Ui.Raise(fm, "OnKeyDown", New KeyEventArgs(Keys.F1)))
            ' Waits for both opens, the note file and the help page, since the script runs in its
            ' own process.
            Assert.True(Ui.PumpUntil(Function() File.Exists(log) AndAlso File.ReadAllLines(log).Length = 2))
        Finally
            Environment.SetEnvironmentVariable("PATH", path0)
        End Try
        Dim opened = File.ReadAllLines(log)
        Assert.Equal(Path.Combine(dir, "N Note.txt"), opened(0))
        Assert.EndsWith("/doc/index.html", opened(1))
        Assert.Empty(Ui.Boxes)
    End Sub
End Class

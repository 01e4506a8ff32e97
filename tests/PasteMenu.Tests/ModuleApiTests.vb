''' <summary>
''' Checks the program's module-level calls against real windows on the X display, using xdotool to
''' focus windows and press keys. Caller shows Form1 and a titled form holding a text box on the UI
''' thread, then focuses that form from the test thread. Focus and Xdo then pump messages so the
''' focus change is handled before the test goes on. Each test targets the front window, sends keys
''' or runs a menu item, and then checks the text in the box and the message boxes Ui recorded.
''' </summary>
Public Class ModuleApiTests
    ''' <summary>Form1 loaded and a shown window with a text box, given the X focus as a click would.</summary>
    Friend Shared Function Caller(title As String) As TextBox
        Dim t As New TextBox
        Dim h = Ui.Run(Function()
                           PasteMenu.My.MyProject.Forms.Form1.Show()
                           Dim f As New Form With {.Text = title}
                           f.Controls.Add(t)
                           f.Show()
                           Return f.Handle
                       End Function)
        ' Runs outside the UI call, so the form is already shown when xdotool focuses it.
        Focus(h)
        Return t
    End Function

    Friend Shared Sub Focus(h As IntPtr)
        Xdo("windowfocus " & h.ToString)
        Ui.Pump(300)
    End Sub

    Friend Shared Sub Xdo(args As String)
        ' Waits for xdotool to exit so its action is finished before the pump starts; the exit
        ' code is not read.
        Process.Start("xdotool", args).WaitForExit()
    End Sub

    <Fact>
    Public Sub CallerIsTargeted()
        Dim t = Caller("pm caller")
        Xdo("set_window --class PmCaller " & Ui.Run(Function() t.FindForm.Handle).ToString)
        Dim f1 = Ui.Run(Function()
                            Dim f = PasteMenu.My.MyProject.Forms.Form1
                            f.前面windowを対象化()
                            Return f
                        End Function)
        Assert.Equal("pm caller", f1.CaptionText)
        Assert.Equal("PmCaller", f1.ClassName)
        Assert.Equal(Process.GetCurrentProcess.ProcessName, f1.ProcessName)
    End Sub

    <Fact>
    Public Sub CombinationsReachFocusedWindow()
        Dim t = Caller("pm keys")
        ' The expected "Ab" shows Shift applying only to A, with the spaces separating commands
        ' rather than being typed.
        Ui.Run(Sub() KeyCmds("Shift+A b "))
        Ui.Pump(300)
        Assert.Equal("Ab", t.Text)
    End Sub

    <Fact>
    Public Sub PasteItemPastesIntoCaller()
        Dim dir = Path.Combine(Path.GetTempPath, "pm_api_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(dir)
        File.WriteAllText(Path.Combine(dir, "Hello.p.pmen"), "Hello paste")
        Dim t = Caller("pm paste")
        Ui.Run(Sub() PasteMenu.My.MyProject.Forms.Form1.前面windowを対象化())
        ' The menu has the focus when an item runs.
        Focus(Ui.Run(Function() PasteMenu.My.MyProject.Forms.Form1.Handle))
        Ui.Run(Sub() Call New FormMenu().Path実行(Path.Combine(dir, "Hello.p.pmen")))
        Ui.Pump(300)
        Assert.Equal("Hello paste", t.Text)
        Assert.Empty(Ui.Boxes)
    End Sub

    <Fact>
    Public Sub UnknownKeyNameIsReportedAndNotPressed()
        Dim t = Caller("pm bad key")
        Ui.Run(Sub() KeyCmds("Shift+Nokey"))
        ' Both are read before the reset below, which lets the next KeyCmds start with 中断指示
        ' cleared.
        Dim boxes = Ui.Boxes.ToList, stopped = 中断指示
        Ui.Boxes.Clear()
        中断指示 = False
        ' The message box took the focus. Shift must not have stayed down.
        Focus(Ui.Run(Function() t.FindForm.Handle))
        Ui.Run(Sub()
                   t.Focus()
                   KeyCmds("a")
               End Sub)
        Ui.Pump(300)
        Assert.Equal("a", t.Text)
        Assert.Equal({"MessageBoxForm: Error: OK"}, boxes)
        Assert.True(stopped)
    End Sub
End Class

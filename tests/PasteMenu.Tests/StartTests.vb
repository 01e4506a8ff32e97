Public Class StartTests
    <Fact>
    Public Sub Form1LoadsAndHotkeyOpensMenu()
        ModuleApiTests.Caller("pm hot")
        Assert.True(IO.Directory.Exists(PasteMenu.Module1.基本Dir))
        ModuleApiTests.Xdo("key ctrl+shift+m")
        Ui.Pump(1000)
        Assert.Equal("pm hot", Ui.Run(Function() PasteMenu.My.MyProject.Forms.Form1.CaptionText))
        Assert.True(Ui.Run(Function() Application.OpenForms.OfType(Of FormMenu).Any(Function(m) m.Visible)))
        ' The hotkey's own press is taken; the releases of Ctrl and Shift still reach the window.
        Assert.Equal(Keys.None, Ui.Run(Function() Control.ModifierKeys))
    End Sub
End Class

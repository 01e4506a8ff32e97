Public Class StartTests
    <Fact>
    Public Sub Form1Loads()
        Ui.Run(Sub()
                   Dim f = PasteMenu.My.MyProject.Forms.Form1
                   f.Show()
               End Sub)
        Assert.True(IO.Directory.Exists(PasteMenu.Module1.基本Dir))
    End Sub
End Class

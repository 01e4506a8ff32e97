Public Class BatchInputTests
    Implements IDisposable

    ' Cancel and P実行sub's rerun leave the stop flag set; later tests expect it clear.
    Public Sub Dispose() Implements IDisposable.Dispose
        中断指示 = False
    End Sub

    Private Shared ReadOnly Item As String = IO.Path.Combine(IO.Path.GetTempPath(), "BatchInputTests.c.pmen")

    ''' <summary>Runs script ("~" for line breaks) as the menu runs a .c.pmen item; answer drives its `?` dialog.</summary>
    Private Shared Function Run(script As String, answer As Action(Of Form変文一括入力)) As Form変文一括入力
        Dim shown As Form変文一括入力 = Nothing
        Ui.Boxes.Clear()
        IO.File.WriteAllText(Item, script.Replace("~", vbCrLf))
        Ui.WhenShown(Of Form変文一括入力)(Sub(f)
                                           shown = f
                                           answer(f)
                                       End Sub)
        Ui.Run(Sub()
                   PasteMenu.My.MyProject.Forms.Form1.Show()
                   Module1.変文辞書.Clear()
                   Call New FormMenu().Path実行(Item)
               End Sub)
        Return shown
    End Function

    Private Shared Function V(name As String) As String
        Return CStr(Module1.変文辞書(name))
    End Function

    <Fact>
    Public Sub EveryKindOfRowAndItem()
        Dim f = Run("?Job{~Name=T:Taro~Opt=V:on|S:-v |T:1~Col=C:red'warm,blue~Lst=L:one,two~Grp=R:a,b~" &
                    "Day=D:yyyy-MM-dd~Num=N:3~Fix=:x|\s|'note|U:http://example.com|B:color~" &
                    "%Sum=[%Name]+[%Num]~Era=D:和暦ggyy年~?[%Sum]/[%Col]~}",
                    Sub(d)
                        d.Controls("C0").Text = "Jiro"
                        CType(d.Controls("C5"), ListBox).SelectedIndex = 1
                        CType(CType(d.Controls("C6"), GroupBox).Controls(1), RadioButton).Checked = True
                        CType(d.Controls("C7"), DateTimePicker).Value = New Date(2024, 5, 6)
                        CType(d.Controls("C15"), DateTimePicker).Value = New Date(2019, 5, 6)
                        CType(d.Controls("C8"), NumericUpDown).Value = 5
                        d.ButtonOK.PerformClick()
                    End Sub)
        Assert.Equal({"Jiro", "-v 1", "red", "two", "b", "2024-05-06", "5", "x ", "Jiro+5", "令和01年"},
                     {V("Name"), V("Opt"), V("Col"), V("Lst"), V("Grp"), V("Day"), V("Num"), V("Fix"), V("Sum"), V("Era")})
        Assert.Equal("Jiro+5/red", f.結果)
        Assert.False(中断指示)
        Assert.Empty(Ui.Boxes)
    End Sub

    <Fact>
    Public Sub RowRules()
        ' A check box turned off drops the rest of its row; ' and space rows join the A row above;
        ' an A row follows the values it refers to.
        Dim aText As String = Nothing
        Run("?R{~Opt=V:on|S:-v |T:1~J=T:x~'K|T:y~ T:z~B=A:[%J]!~}",
            Sub(d)
                CType(d.Controls("C0"), CheckBox).Checked = False
                d.Controls("C3").Text = "w"
                aText = d.Controls("C6").Text
                d.ButtonOK.PerformClick()
            End Sub)
        Assert.Equal({"", "wyz", "y", "wyz!", "wyz!"}, {V("Opt"), V("J"), V("K"), V("B"), aText})
    End Sub

    ' Mono honours a list box's ItemHeight: an L row's items must fit its height, or a scroll bar covers them.
    <Fact>
    Public Sub ListRowFitsItsItems()
        Dim fits As Boolean
        Run("?R{~Size=L:S,M,L~}", Sub(d)
                                      Dim l = CType(d.Controls("C0"), ListBox)
                                      fits = l.ItemHeight * l.Items.Count <= l.ClientSize.Height
                                      d.ButtonOK.PerformClick()
                                  End Sub)
        Assert.True(fits)
    End Sub

    <Fact>
    Public Sub CancelStopsTheScript()
        Run("?R{~J=T:x~}~%After=1", Sub(d) d.Button_Cancel.PerformClick())
        Assert.True(中断指示)
        Assert.False(Module1.変文辞書.ContainsKey("After"))
    End Sub

    <Fact>
    Public Sub ButtonAppendsOrReplaces()
        ' "\s_add" appends the function's value after a space, "-_add" after a dash; no rule replaces the text.
        Run("@f{~return:x~}~?R{~J=T:one|B:@f,\s_add~K=T:one|B:@f~L=T:one|B:@f,-_add~}",
            Sub(d)
                CType(d.Controls("C1"), Button).PerformClick()
                CType(d.Controls("C3"), Button).PerformClick()
                CType(d.Controls("C5"), Button).PerformClick()
                d.ButtonOK.PerformClick()
            End Sub)
        Assert.Equal({"one x", "x", "one-x"}, {V("J"), V("K"), V("L")})
    End Sub

    <Fact>
    Public Sub EditButtonRunsTheEditedItemAgain()
        Ui.WhenShown(Of Form編集入力)(Sub(f)
                                      f.TextBox内容.Text = f.TextBox内容.Text.Replace("one", "two")
                                      Ui.WhenShown(Of Form変文一括入力)(Sub(g) g.ButtonOK.PerformClick())
                                      f.Button適用.PerformClick()
                                  End Sub)
        Run("?R{~J=T:one~}", Sub(d) d.BeginInvoke(New MethodInvoker(AddressOf d.Button編集.PerformClick)))
        Assert.Equal("two", V("J"))
        Assert.Empty(Ui.Boxes)
    End Sub
End Class

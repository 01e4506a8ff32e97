Imports PasteMenu

''' <summary>
''' Template expansion tests. Each call runs on the UI thread through Ui.Run, and Ui.Boxes collects
''' the text of any message box shown meanwhile, so an empty Boxes means no error was reported.
''' </summary>
Public Class CalcTests
    <Fact>
    Public Sub TemplateArithmetic()
        ' Boxes is shared across tests, so it is emptied first; otherwise boxes left by earlier
        ' tests would count here.
        Ui.Boxes.Clear()
        ' The inner [%#1+1] expands to 2 before left is applied, so left takes "ab" from abcdef;
        ' (1+2)*3 gives 9, and the literal space between the tags stays.
        Assert.Equal("9 ab", Ui.Run(Function() Module抽象文字列.具体化("[%#(1+2)*3] [%left:abcdef,[%#1+1]]")))
        Assert.Empty(Ui.Boxes)
    End Sub

    ' Not arithmetic: shown as a syntax error, and the run is stopped, as for other template errors.
    <Fact>
    Public Sub NonArithmeticIsSyntaxError()
        Ui.Boxes.Clear()
        Try
            ' A failed expression expands to "0" rather than throwing.
            Assert.Equal("0", Ui.Run(Function() Module抽象文字列.具体化("[%#abc+1]")))
            Assert.True(Module1.中断指示)
            Assert.Contains(Ui.Boxes, Function(b) b.Contains("Syntax Error"))
        Finally
            ' 中断指示 is shared module state; it is reset in Finally so a failing assert cannot leave
            ' it set for later tests.
            Module1.中断指示 = False
        End Try
    End Sub
End Class

Public Class UrlInputTests
    ' As Form変文一括入力.Url_input uses it: lists the .url files of ufFolderList's folders; the folder
    ' button edits the list (Form_URLfoldrList) and lists again; OK gives the chosen URL= line.
    <Fact>
    Public Sub ListsUrlFilesAndReturnsChosenUrl()
        Dim dir1 = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "pm_url1")).FullName
        Dim dir2 = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "pm_url2")).FullName
        IO.File.WriteAllText(IO.Path.Combine(dir1, "site.url"), "[InternetShortcut]" & vbCrLf & "URL=http://example.com/a" & vbCrLf)
        ' The second file writes its key as lowercase url=, and its URL is still returned.
        IO.File.WriteAllText(IO.Path.Combine(dir2, "news.url"), "[InternetShortcut]" & vbCrLf & "url=http://example.com/n" & vbCrLf)
        Dim saved = PasteMenu.My.Settings.ufFolderList
        Try
            ' The leading empty line yields no folder, so the first listing holds only site.
            PasteMenu.My.Settings.ufFolderList = "" & vbCrLf & dir1
            Ui.Boxes.Clear()
            Dim listed As String = ""
            ' The folder editor's text is replaced by dir2 alone, so after it closes only news is
            ' listed.
            Ui.WhenShown(Of Form_URLfoldrList)(Sub(l)
                                                   l.TextBox1.Text = dir2
                                                   l.Close()
                                               End Sub)
            ' The steps are queued with BeginInvoke, so they run from the dialog's own message
            ' loop once it is showing.
            Ui.WhenShown(Of Form_URL入力)(Sub(f) f.BeginInvoke(CType(Sub()
                                                                        listed = String.Join("|", f.ListBoxURL.Items.Cast(Of String))
                                                                        f.Buttonフォルダ.PerformClick()
                                                                        listed &= "/" & String.Join("|", f.ListBoxURL.Items.Cast(Of String))
                                                                        f.ListBoxURL.SelectedIndex = 0
                                                                        f.ButtonOK.PerformClick()
                                                                    End Sub, MethodInvoker)))
            Dim text = Ui.Run(Function()
                                  Using fm As New Form_URL入力
                                      Return If(fm.ShowDialog() = DialogResult.OK, fm.TextBoxURL表記.Text, "")
                                  End Using
                              End Function)
            ' The first listing is site; after the edit only news is listed, so index 0 picks news
            ' and its URL is returned.
            Assert.Equal("site/news", listed)
            Assert.Equal("http://example.com/n", text)
            Assert.Empty(Ui.Boxes)
        Finally
            PasteMenu.My.Settings.ufFolderList = saved
            IO.Directory.Delete(dir1, True)
            IO.Directory.Delete(dir2, True)
        End Try
    End Sub
End Class

Public Class WorkMenuTests
    ''' <summary>
    ''' Loads the text, selects selLen characters from selStart, clicks the item and returns the
    ''' whole box text.
    ''' </summary>
    Private Shared Function Conv(text As String, selStart As Integer, selLen As Integer, item As Func(Of Form作業, ToolStripMenuItem)) As String
        Return Ui.Run(Function()
                          Using f As New Form作業
                              f.TextBox1.Text = text
                              f.TextBox1.Select(selStart, selLen)
                              item(f).PerformClick()
                              Return f.TextBox1.Text
                          End Using
                      End Function)
    End Function

    <Fact>
    Public Sub SelectionIsConvertedRestKept()
        Assert.Equal("ＡＢabc", Conv("ＡＢａｂｃ", 2, 3, Function(f) f.半角化ToolStripMenuItem))
        ' With a zero-length selection the whole text is converted.
        Assert.Equal("ABC", Conv("abc", 0, 0, Function(f) f.大文字化abcToolStripMenuItem))
    End Sub

    <Fact>
    Public Sub ErrorProneConversions()
        ' Only the selected A1B2C3 is reduced to its digits; the x before it is kept.
        Assert.Equal("x123", Conv("xA1B2C3", 1, 6, Function(f) f.数字抽出ToolStripMenuItem1))
        Assert.Equal("abc", Conv("a" & vbCrLf & "b" & vbLf & "c", 0, 0, Function(f) f.行連結ToolStripMenuItem))
        Assert.Equal(" a" & vbCrLf & vbCrLf & " b", Conv("a" & vbCrLf & vbCrLf & "b", 0, 0, Function(f) f.行頭空白挿入ToolStripMenuItem))
        ' Half-width ｶﾞ, two characters, becomes the single ガ, while the digits stay as they are.
        Assert.Equal("ガイウ123", Conv("ｶﾞｲｳ123", 0, 0, Function(f) f.カナ全角ToolStripMenuItem))
    End Sub

    ' A right click in the text box opens the conversion menu (Mono's TextBox has a menu of its own).
    <Fact>
    Public Sub RightClickOpensConversionMenu()
        Dim f As Form作業 = Nothing
        Dim p = Ui.Run(Function()
                           f = New Form作業
                           f.Show()
                           Return f.TextBox1.PointToScreen(New Point(20, 20))
                       End Function)
        ' A real right-button press (xdotool button 3) at the text box's point, so the control's
        ' own mouse handling is exercised.
        ModuleApiTests.Xdo("mousemove " & p.X & " " & p.Y & " click 3")
        Dim shown = Ui.PumpUntil(Function() f.ContextMenuStrip1.Visible, 2000)
        ModuleApiTests.Xdo("key Escape")  ' closed as a user closes it, or it would keep the keys of later tests
        ' The form is closed before the assert, so it goes even when the menu never showed.
        Ui.Run(Sub() f.Close())
        Assert.True(shown)
    End Sub
End Class

Public Class HelpTests
    ' Form1.Help opens index; the H buttons open HelpHtml(name) as doc\<name>.html beside the exe.
    <Fact>
    Public Sub EveryHelpPageIsInTheOutput()
        ' The CodeBase URI gives the assembly's file path, and the doc folder is looked for beside
        ' it.
        Dim exeDir = IO.Path.GetDirectoryName(New Uri(GetType(Form1).Assembly.CodeBase).LocalPath)
        For Each name In {"index", "menu_edit", "edit_paste", "edit_cmd", "edit_list", "edit_link", "edit_operation", "soft_folder", "window_select"}
            ' The page name is the failure message, so a missing page is named.
            Assert.True(IO.File.Exists(IO.Path.Combine(exeDir, "doc", name & ".html")), name)
        Next
    End Sub
End Class

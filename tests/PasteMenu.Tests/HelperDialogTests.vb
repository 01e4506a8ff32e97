''' <summary>
''' The helper dialogs as their callers open them: FormKeyName, FormLinkList and Form_ListBoxEdit from
''' Form編集入力's 編集詳細 button; FormColor and FormFont from the batch input's buttons.
''' </summary>
Public Class HelperDialogTests
    Inherits MenuTestBase

    ''' <summary>
    ''' Three pick-list rows: each is a name, a tab, a second column and CRLF, but the third has no
    ''' tab. The editors below write such a row back with an empty second column, as in "D four"
    ''' &amp; vbTab &amp; vbCrLf.
    ''' </summary>
    Private Const Rows3 As String = "A one" & vbTab & "c1" & vbCrLf & "B two" & vbTab & "c2" & vbCrLf & "three" & vbCrLf

    <Fact>
    Public Sub EditorKeyNameAndLinkHelpersFillTheContent()
        Dim b = NewDir()
        Directory.CreateDirectory(Path.Combine(b, "Sub"))
        File.WriteAllText(Path.Combine(b, "Sub\x.txt"), "")
        File.WriteAllText(Path.Combine(b, "A Run.c.pmen"), "abc")
        ' Registered before the Ui.Run that opens the dialog. It presses Ctrl+F5 in the key box
        ' and confirms, and the assertion expects "Ctrl+F5 " ahead of the existing content abc.
        Ui.WhenShown(Of FormKeyName)(Sub(k)
                                         Key(k, Keys.Control Or Keys.F5)
                                         k.ButtonOK.PerformClick()
                                     End Sub)
        Dim got = Ui.Run(Function()
                             基本Dir = b  ' FormLinkList lists the folders under it
                             ' Open selects the first and only item, A Run.c.pmen, so F2 opens the
                             ' one editor that Editor() then finds.
                             Key(Open(b), Keys.F2)
                             Dim ed = Editor(), r As New List(Of String)
                             ' Switches the editor's function, opens that function's helper with
                             ' 編集詳細, and records name|content as the helper left them. Each call's
                             ' helper must already have a WhenShown handler registered.
                             Dim detail = Sub(kind As Form編集入力.機能)
                                              ed.ComboBox機能.SelectedIndex = kind
                                              ed.Button編集詳細.PerformClick()
                                              r.Add(ed.TextBox名前.Text & "|" & ed.TextBox内容.Text)
                                          End Sub
                             detail(Form編集入力.機能.コマンド実行)
                             ' Index 1 of the folder list is Sub. The name becomes the folder's
                             ' name, and the content becomes its path under 基本Dir with a leading
                             ' backslash: "Sub|\Sub".
                             Ui.WhenShown(Of FormLinkList)(Sub(l)
                                                               l.ListBoxDirs.SelectedIndex = 1
                                                               l.ButtonOK.PerformClick()
                                                           End Sub)
                             detail(Form編集入力.機能.フォルダリンク)
                             ' For a file link both lists are used: folder Sub, then its only
                             ' file. The name drops the extension, giving "x|\Sub\x.txt".
                             Ui.WhenShown(Of FormLinkList)(Sub(l)
                                                               l.ListBoxDirs.SelectedIndex = 1
                                                               l.ListBoxFiles.SelectedIndex = 0
                                                               l.ButtonOK.PerformClick()
                                                           End Sub)
                             detail(Form編集入力.機能.ファイルリンク)
                             Ui.WhenShown(Of FormLinkList)(Sub(l)  ' opened again on the linked file, which it selects
                                                               ' Records which file the reopened dialog
                                                               ' preselected; the expected "0" is x.txt, the only
                                                               ' file in Sub.
                                                               r.Add(l.ListBoxFiles.SelectedIndex.ToString)
                                                               l.Close()
                                                           End Sub)
                             ' The function is still ファイルリンク and the content is \Sub\x.txt, so the
                             ' same button opens FormLinkList on that file.
                             ed.Button編集詳細.PerformClick()
                             ed.Close()
                             Return r
                         End Function)
        Assert.Equal({"Run|Ctrl+F5 abc", "Sub|\Sub", "x|\Sub\x.txt", "0"}, got)
        ' No message box was shown during the run.
        Assert.Empty(Ui.Boxes)
    End Sub

    <Fact>
    Public Sub ListEditRowCommandsChangeTheList()
        Dim d = NewDir()
        File.WriteAllText(Path.Combine(d, "P Pick.s.pmen"), Rows3)
        Dim clip As String = Nothing
        ' Each step puts the current cell in column 1 of a row and presses Ctrl plus a letter on
        ' the grid. The trailing comments give the row values after that step, where _ is a blank
        ' row.
        Ui.WhenShown(Of Form_ListBoxEdit)(Sub(f)
                                              Dim g = f.DataGridView1
                                              Dim at = Sub(row As Integer, k As Keys)
                                                           g.CurrentCell = g(1, row)
                                                           Key(g, Keys.Control Or k)
                                                       End Sub
                                              at(0, Keys.C)
                                              at(2, Keys.V)    ' one two one three
                                              at(1, Keys.X)    ' one one three
                                              ' Read right after the cut, before a later SetText
                                              ' replaces it. The clipboard holds the cut row in
                                              ' the file's own text form.
                                              clip = Clipboard.GetText
                                              at(1, Keys.S)    ' one _ one three
                                              ' Rows 2 and 3 (one and three) are selected
                                              ' together, so the single Ctrl+D removes both and
                                              ' leaves one _.
                                              g.Rows(2).Selected = True
                                              g.Rows(3).Selected = True
                                              Key(g, Keys.Control Or Keys.D)
                                              Clipboard.SetText("D four")  ' a line with no line break
                                              at(1, Keys.V)    ' one four _
                                              f.ButtonOK.PerformClick()
                                          End Sub)
        Dim got = Ui.Run(Function()
                             Key(Open(d), Keys.F2)
                             ' The item is a .s pick list, so 編集詳細 opens Form_ListBoxEdit, whose
                             ' handler above edits the rows and presses OK.
                             Editor.Button編集詳細.PerformClick()
                             Dim r = Editor.TextBox内容.Text
                             Editor.Close()
                             Return r
                         End Function)
        Assert.Equal("B two" & vbTab & "c2" & vbCrLf, clip)
        ' The blank row is written as a single space with an empty second column. The pasted line
        ' without a line break still gets its tab and CRLF.
        Assert.Equal("A one" & vbTab & "c1" & vbCrLf & "D four" & vbTab & vbCrLf & " " & vbTab & vbCrLf, got)
        Assert.Empty(Ui.Boxes)
    End Sub

    <Fact>
    Public Sub ListEditCtrlKeysTypedOnTheGrid()
        Dim f As Form_ListBoxEdit = Nothing
        Dim h = Ui.Run(Function()
                           ' The rows go in before Show, then the caret is placed on row 1's value
                           ' so the keys typed below start from B two.
                           f = New Form_ListBoxEdit With {.リストdata = Rows3}
                           f.Show()
                           f.DataGridView1.CurrentCell = f.DataGridView1(1, 1)
                           f.DataGridView1.Focus()
                           ' The window handle lets xdotool focus this form, so the X events land
                           ' on the grid and not on whatever window is in front.
                           Return f.Handle
                       End Function)
        ' Row 2's header, a click on which makes it the row that Ctrl+V pastes before; then, once kiwi is
        ' pasted, row 3's value, where x is typed, and row 2's, where a right-click opens the menu and
        ' leaves row 3 the current row, with x in it.
        Dim at = Ui.Run(Function()
                            ' The clipboard is set on the UI thread, inside Ui.Run.
                            Clipboard.SetText("kiwi")
                            ' Column -1 is the row header. Each rectangle's centre is turned into
                            ' screen coordinates for xdotool.
                            Return {f.DataGridView1.GetCellDisplayRectangle(-1, 2, False), f.DataGridView1.GetCellDisplayRectangle(1, 3, False), f.DataGridView1.GetCellDisplayRectangle(1, 2, False)}.
                                Select(Function(r) f.DataGridView1.PointToScreen(New Point(r.X + r.Width \ 2, r.Y + r.Height \ 2))).ToArray
                        End Function)
        ' Trace with Ctrl held: d deletes row 1 (A one, three), then s inserts a blank before the
        ' new current row (A one, _, three). The header click and Ctrl+V put kiwi before three.
        ' Typing x in three's cell replaces it, giving A one, _, kiwi, x.
        For Each a In {"windowfocus " & h.ToString, "keydown ctrl", "key d", "key s", "keyup ctrl",
                       "mousemove " & at(0).X & " " & at(0).Y, "click 1", "key ctrl+v",
                       "mousemove " & at(1).X & " " & at(1).Y, "click 1", "type x", "mousemove " & at(2).X & " " & at(2).Y, "click 3"}
            Process.Start("xdotool", a).WaitForExit()
            ' Each X event needs the message loop to run before the next one, or clicks and keys
            ' could be handled out of order.
            Ui.Pump(200)
        Next
        Ui.Run(Sub()
                   ' The blank goes before row 3, the current row, which gives the second blank
                   ' ahead of x in the expected text.
                   f.S行挿入CtrlSToolStripMenuItem.PerformClick()  ' the open menu's row
                   f.ButtonOK.PerformClick()
                   f.Close()
               End Sub)
        ' After OK, リストdata holds the rows as text: blank rows as a space, and every row with a
        ' tab even when its second column is empty.
        Assert.Equal("A one" & vbTab & "c1" & vbCrLf & " " & vbTab & vbCrLf & "kiwi" & vbTab & vbCrLf & " " & vbTab & vbCrLf & "x" & vbTab & vbCrLf, f.リストdata)
    End Sub

    <Fact>
    Public Sub ColorFieldsPickedColourAndFontOfTheBatchInput()
        Dim d = NewDir(), item = Path.Combine(d, "x.c.pmen")
        ' The batch-input item defines two fields whose values end up in 変文辞書 under C and F, as
        ' the last assertion reads them.
        File.WriteAllText(item, "?R{" & vbCrLf & "C=T:|B:color" & vbCrLf & "F=T:|B:font" & vbCrLf & "}")
        Dim typed As String = Nothing
        ' BeginInvoke lets the Shown handling return first. The clicks then open FormColor and
        ' FormFont in turn, each handled below, before OK closes the batch input.
        Ui.WhenShown(Of Form変文一括入力)(Sub(f) f.BeginInvoke(Sub()
                                                                    CType(f.Controls("C1"), Button).PerformClick()
                                                                    CType(f.Controls("C3"), Button).PerformClick()
                                                                    f.ButtonOK.PerformClick()
                                                                End Sub))
        Ui.WhenShown(Of FormColor)(Sub(c)
                                       c.NumericUpDown_R.Focus()
                                       ' Focus comes first so the value change is handled as the
                                       ' user's input. R = 16 is hex 10, so the RGB box shows
                                       ' #100000.
                                       c.NumericUpDown_R.Value = 16
                                       typed = c.TextBox_RGB.Text
                                       Cursor.Position = New Point(1250, 1000)  ' onto the swatch: the colour under the pointer is taken
                                       ' A one-shot timer: it is disposed on its first tick. The
                                       ' 500 ms gives the dialog time to take the colour under the
                                       ' moved pointer before OK.
                                       Dim t As New Timer With {.Interval = 500, .Enabled = True}
                                       AddHandler t.Tick, Sub()
                                                              t.Dispose()
                                                              c.ButtonOK.PerformClick()
                                                          End Sub
                                   End Sub)
        Dim down As Exception = Nothing
        Ui.WhenShown(Of FormFont)(Sub(f)
                                      f.ListBox1.Items.Clear()  ' as with ALL off and no name outside space..z
                                      ' With the list empty, the down button must not throw. Any
                                      ' exception is kept here and checked after the run.
                                      Try : f.Button_down.PerformClick() : Catch ex As Exception : down = ex : End Try
                                      ' ALL checked fills the list again, and index 0 is taken as
                                      ' the first installed family that the assertion compares
                                      ' against.
                                      f.CheckBoxALL.Checked = True
                                      f.ListBox1.SelectedIndex = 0
                                      f.Button_OK.PerformClick()
                                  End Sub)
        Dim font = Ui.Run(Function()
                              Dim swatch As New Form With {.BackColor = Color.FromArgb(10, 20, 30), .FormBorderStyle = FormBorderStyle.None,
                                                           .StartPosition = FormStartPosition.Manual, .Bounds = New Rectangle(1200, 950, 80, 74)}
                              swatch.Show()
                              ' The pointer starts off the swatch, so the picked colour can only
                              ' come from the move inside the FormColor handler.
                              Cursor.Position = New Point(100, 100)
                              ' The dictionary is emptied so C and F can hold only this run's
                              ' values.
                              Module1.変文辞書.Clear()
                              Open(d).Path実行(item)
                              swatch.Close()
                              Return New System.Drawing.Text.InstalledFontCollection().Families(0).Name
                          End Function)
        Assert.Null(down)
        Assert.Equal("#100000", typed)
        ' The font is stored as the family name wrapped in double quotes.
        Assert.Equal({"#0A141E", """" & font & """"}, {CStr(Module1.変文辞書("C")), CStr(Module1.変文辞書("F"))})
        Assert.Empty(Ui.Boxes)
    End Sub
End Class

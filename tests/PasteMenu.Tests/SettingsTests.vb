Imports PasteMenu.ModuleMenu管理

''' <summary>
''' Settings, the hotkey definition, per-program folders and title rules, run through the dialogs
''' that the menu opens. Items are scripts "%hit=..." so that a run leaves its mark in 変文辞書.
''' Each test puts back the user.config files, 基本Dir, Process辞書 and the hotkey.
''' </summary>
Public Class SettingsTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh temp folder per test instance is used as the menu folder, so the items and the
    ''' _Process list never touch the user's real ones.
    ''' </summary>
    Private ReadOnly base As String = Path.Combine(Path.GetTempPath(), "pm_settings_" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' Path to text of each user.config found at construction; Dispose writes these back and
    ''' deletes any user.config that appeared since.
    ''' </summary>
    Private ReadOnly configs As New Dictionary(Of String, String)
    ''' <summary>
    ''' Fetched through Ui.Run because the My.Forms default instance belongs to the UI thread that
    ''' created it.
    ''' </summary>
    Private ReadOnly f1 As Form1 = Ui.Run(Function() PasteMenu.My.MyProject.Forms.Form1)
    Private fm As FormMenu
    ''' <summary>
    ''' What the constructor replaces in Module1, restored in Dispose.
    ''' </summary>
    Private savedDir As String, savedDic As C辞書

    Private Shared Function S() As PasteMenu.My.MySettings
        Return PasteMenu.My.MySettings.Default
    End Function

    Private Shared Function UserConfigs() As String()
        Dim root = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        ' Collects every user.config under folders named PasteMenu.Tests_* one level inside each
        ' LocalApplicationData subfolder, where the per-user My.Settings files of the test host
        ' are written.
        Return Directory.GetDirectories(root).SelectMany(Function(d) Directory.GetDirectories(d, "PasteMenu.Tests_*")) _
            .SelectMany(Function(d) Directory.GetFiles(d, "user.config", SearchOption.AllDirectories)).ToArray
    End Function

    Public Sub New()
        ' Snapshot taken before anything changes settings, so that Dispose can return the files to
        ' this state.
        For Each p In UserConfigs() : configs(p) = File.ReadAllText(p) : Next
        Directory.CreateDirectory(base)
        ' Two script items, "A Alpha" and "B Beta", whose runs set 変文辞書("hit") to A or B.
        File.WriteAllText(Path.Combine(base, "A Alpha.c.pmen"), "%hit=A")
        File.WriteAllText(Path.Combine(base, "B Beta.c.pmen"), "%hit=B")
        Ui.Run(Sub()
                   f1.Show()
                   savedDir = Module1.基本Dir : savedDic = Module1.Process辞書
                   Module1.基本Dir = base
                   ' A fresh dictionary whose list file lies in the temp folder, so program
                   ' registrations start empty.
                   Module1.Process辞書 = New C辞書(Path.Combine(base, "_Process\_FolderList.txt"))
                   ' Cleared so a "hit" value can only come from an item run in this test.
                   Module1.変文辞書.Clear()
                   fm = New FormMenu
                   fm.Show()
                   ' Loads the two items into the menu; the title-rule test relies on index 1
                   ' being "B Beta.c.pmen".
                   fm.フォルダ読み込み(base)
               End Sub)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.Run(Sub()
                   ' Closes any Formソフト対応 still open, since the program-folder test leaves its
                   ' dialog shown.
                   For Each f In Application.OpenForms.OfType(Of Formソフト対応).ToList : f.Close() : Next
                   fm.Close()
                   Module1.基本Dir = savedDir : Module1.Process辞書 = savedDic
                   ' Files absent from the snapshot were created by the test and are deleted; the
                   ' snapshot files are then rewritten.
                   For Each p In UserConfigs().Where(Function(c) Not configs.ContainsKey(c)) : File.Delete(p) : Next
                   For Each kv In configs : File.WriteAllText(kv.Key, kv.Value) : Next
                   ' Reload makes the in-memory settings match the restored files before the timer
                   ' and hotkey are set from them; the hotkey is turned off and on again so the
                   ' restored key is the one in force.
                   S.Reload()
                   f1.TimerK.Enabled = S.Hot_CtrlShift
                   f1.HotKeyOff()
                   f1.HotKeyOn()
               End Sub)
        ' Runs after the UI work so no form still refers to the folder being deleted.
        Directory.Delete(base, True)
    End Sub

    Private Sub Key(k As Keys)
        ' Calls the menu's OnKeyDown directly on the UI thread, so a key reaches the menu without
        ' focus or xdotool.
        Ui.Run(Sub() Ui.Raise(fm, "OnKeyDown", New KeyEventArgs(k)))
    End Sub

    <Fact>
    Public Sub SettingsAreSavedReadBackAndApplied()
        Dim other = Path.Combine(base, "Other")
        Directory.CreateDirectory(Path.Combine(other, "_Process"))
        ' One line per program, name and folder separated by a tab; "Own" is expected to resolve
        ' against the new menu folder.
        File.WriteAllText(Path.Combine(other, "_Process", "_FolderList.txt"), "prog" & vbTab & "Own" & vbCrLf)
        ' The handler is queued before the dialog opens; Watch hands it the dialog once shown, and
        ' the assertions after 操作機能 expect the changes to be applied when it returns.
        Ui.WhenShown(Of Form基本設定)(Sub(f)
                                      f.TabControl1.SelectedIndex = 3
                                      f.Button_MenuFont.Font = New Font(f.Button_MenuFont.Font.FontFamily, 14)
                                      f.TabControl1.SelectedIndex = 1
                                      f.CheckBoxMenuFolder指定.Checked = True
                                      f.TextBoxMenuFolder.Text = other
                                      f.Close()
                                  End Sub)
        Ui.Run(Sub() fm.操作機能("setting"))
        Assert.Equal(14, Ui.Run(Function() fm.ListBox1.Font.Size))
        Assert.Equal(other, Module1.基本Dir)
        ' The new menu folder's own program registrations are read.
        Assert.Equal(Path.Combine(other, "Own"), Ui.Run(Function() f1.get基地dir("prog", "")))
        Ui.Run(Sub() S.Reload())
        Assert.Equal(14, S.MenuFont.Size)
        ' A colour left at its default reads back as that colour, not Color.Empty.
        Assert.Equal(Color.Black, S.lb文字色)
        Assert.Empty(Ui.Boxes)
    End Sub

    ' An open menu is laid out again for a new row height, so that all its rows show.
    <Fact>
    Public Sub OpenMenuFitsNewRowHeight()
        Ui.WhenShown(Of Form基本設定)(Sub(f)
                                      ' The row height is raised on the shared settings object
                                      ' while the dialog is open, so the menu sees the new value
                                      ' when the dialog closes.
                                      S.Menu行高 += 10
                                      f.Close()
                                  End Sub)
        Ui.Run(Sub() fm.操作機能("setting"))
        ' With Menu行高 raised to, say, 30, the menu must have ItemHeight 30 and a client height of
        ' 2 × 30 + 1 = 61, room for both items plus one pixel.
        Assert.Equal({S.Menu行高, 2 * S.Menu行高 + 1}, Ui.Run(Function() {fm.ListBox1.ItemHeight, fm.ClientSize.Height}))
    End Sub

    <Fact>
    Public Sub ChangedHotkeyWorksAtOnce()
        Dim t = ModuleApiTests.Caller("pm hotkey")
        Dim keep As New M管理系統  ' the menu the hotkey opens is closed afterwards
        ' Posted with BeginInvoke so the click, and the dialog it opens, run after this handler
        ' and Watch have returned rather than inside them.
        Ui.WhenShown(Of Form基本設定)(Sub(f) f.BeginInvoke(New MethodInvoker(AddressOf f.Button呼び出し定義.PerformClick)))
        Ui.WhenShown(Of Form呼び出し定義)(Sub(f)
                                        ' This modifier entry together with F8 raised on
                                        ' TextBox_key is expected to be saved as Control Or F8, as
                                        ' the check on key_Hot below shows.
                                        f.ComboBox_sKey.SelectedIndex = 2
                                        Ui.Raise(f.TextBox_key, "OnKeyDown", New KeyEventArgs(Keys.F8))
                                        f.TabControl1.SelectedIndex = 1
                                        f.CheckBox1.Checked = True
                                        f.Close()
                                    End Sub)
        ' Opens the settings dialog through Form1 directly instead of through the menu's "setting"
        ' command.
        Ui.Run(Sub() f1.基本設定(fm))
        Assert.True(Ui.Run(Function() f1.TimerK.Enabled))
        ModuleApiTests.Focus(Ui.Run(Function() t.FindForm.Handle))
        Ui.Run(Sub() keep.M管理load())
        ' The real key press goes to the focused caller window; a second of pumping lets the
        ' hotkey open the menu and take that window as its target.
        ModuleApiTests.Xdo("key ctrl+F8")
        Ui.Pump(1000)
        Ui.Run(Sub() keep.M管理close())
        Assert.Equal("pm hotkey", Ui.Run(Function() f1.CaptionText))
        Ui.Run(Sub() S.Reload())
        Assert.Equal(Keys.Control Or Keys.F8, S.key_Hot)
        Assert.Empty(Ui.Boxes)
    End Sub

    <Fact>
    Public Sub ProgramFolderRegisteredChangedListedRemoved()
        Dim list = Path.Combine(base, "_Process", "_FolderList.txt")
        Ui.Run(Sub()
                   ' The target program and class are set on Form1 directly, so no real window has
                   ' to be focused for the registration.
                   f1.ProcessName = "prog" : f1.ClassName = "Cls"
                   fm.操作機能("soft")
               End Sub)
        ' Single: 操作機能("soft") has returned with exactly one Formソフト対応 left open.
        Dim soft = Ui.Run(Function() Application.OpenForms.OfType(Of Formソフト対応).Single)
        Ui.Run(Sub() soft.Button登録.PerformClick())
        Assert.True(Directory.Exists(Path.Combine(base, "_Process", "prog")))
        ' A class that has no entry of its own falls back to the program's folder.
        Assert.Equal(Path.Combine(base, "_Process\prog"), Ui.Run(Function() f1.get基地dir("prog", "Other")))
        Ui.WhenShown(Of FormLinkList)(Sub(l)
                                          l.選択結果 = "Sub"
                                          l.DialogResult = DialogResult.OK
                                      End Sub)
        Ui.Run(Sub() soft.Button変更.PerformClick())
        ' The folder chosen in FormLinkList is taken relative to the menu folder.
        Assert.Equal(Path.Combine(base, "Sub"), Ui.Run(Function() f1.get基地dir("prog", "Other")))
        ' With the class the program has a second entry, which the list then removes.
        Ui.Run(Sub()
                   soft.CheckBox_クラス名付加.Checked = True
                   soft.Button登録.PerformClick()
               End Sub)
        ' The program-and-class entry yields a path joined with a forward slash, and the assertion
        ' expects exactly that string.
        Assert.Equal(Path.Combine(base, "_Process\prog/Cls"), Ui.Run(Function() f1.get基地dir("prog", "Cls")))
        Ui.WhenShown(Of FormProcessList)(Sub(l)
                                             l.Button解除.PerformClick()
                                             l.Close()
                                         End Sub)
        Ui.Run(Sub() soft.Button登録リスト.PerformClick())
        ' After the list removes the class entry, only the program's own line, with its changed
        ' folder, remains.
        Assert.Equal({"prog" & vbTab & "Sub"}, File.ReadAllLines(list))
        Ui.Run(Sub()
                   soft.CheckBox_クラス名付加.Checked = False
                   soft.Button解除.PerformClick()
               End Sub)
        ' With no entry left for the program, get基地dir falls back to the menu folder and the list
        ' file is empty.
        Assert.Equal(base, Ui.Run(Function() f1.get基地dir("prog", "Cls")))
        Assert.Empty(File.ReadAllText(list))
        Assert.Empty(Ui.Boxes)
        ' A file where the program's folder would go: the failed registration is shown.
        File.WriteAllText(Path.Combine(base, "_Process", "app"), "")
        Ui.Run(Sub()
                   soft.ProcessName = "app"
                   soft.Label作成フォルダ名表示()
                   soft.Button登録.PerformClick()
               End Sub)
        ' The failure shows as exactly one recorded box; clearing it keeps later
        ' Assert.Empty(Ui.Boxes) checks in other tests from failing.
        Assert.Single(Ui.Boxes)
        Ui.Boxes.Clear()
    End Sub

    <Fact>
    Public Sub TitleRuleIsListedAndPreselectsItsItem()
        Dim rows As String = Nothing
        Ui.WhenShown(Of Form_ウィンドゥselect)(Sub(w)
                                                w.ComboBox登録名.Text = "Notes"
                                                w.ComboBox項目名.SelectedIndex = 1
                                                w.Button登録.PerformClick()
                                                ' Posted so the list window opens after this handler
                                                ' returns and is answered by the Form_TitleList
                                                ' handler queued next.
                                                w.BeginInvoke(New MethodInvoker(Sub()
                                                                                    w.Button_登録リスト.PerformClick()
                                                                                    w.Close()
                                                                                End Sub))
                                            End Sub)
        Ui.WhenShown(Of Form_TitleList)(Sub(l)
                                            ' Joins each real row as name=item; the new-row
                                            ' placeholder at the end of the grid is skipped.
                                            rows = String.Join(";", l.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Cells(0).Value & "=" & r.Cells(1).Value))
                                            l.Close()
                                        End Sub)
        Ui.Run(Sub() fm.操作機能("window"))
        Assert.Equal("Notes=B Beta.c.pmen", rows)
        Ui.Run(Sub()
                   f1.CaptionText = "My Notes - editor"
                   ' The caption contains the rule name "Notes", so laying the menu out again is
                   ' expected to preselect "B Beta", and Enter then runs its script.
                   fm.Form達をマウス位置に配置する()
               End Sub)
        Key(Keys.Enter)
        ' "B" can only come from the B Beta script, because the constructor cleared 変文辞書.
        Assert.Equal("B", Ui.Run(Function() CStr(Module1.変文辞書("hit"))))
        Assert.Empty(Ui.Boxes)
    End Sub
End Class


''' <summary>
''' Tests a file drop, a file-copy command and the exp_dir tag, each run on the UI thread. The first
''' two use a menu that OpenMenu opens on a fresh temporary folder. Both of those cases, which touch
''' files, also assert that no message box was shown.
''' </summary>
Public Class ComStubTests
    ''' <summary>Form1 loaded, and a menu open on a new folder as the program opens one.</summary>
    Private Shared Function OpenMenu(dir As String) As FormMenu
        PasteMenu.My.MyProject.Forms.Form1.Show()
        Dim m As New FormMenu With {.Visible = False}
        m.Show()
        m.フォルダ読み込み(dir)
        Return m
    End Function

    Private Shared Function NewDir() As String
        ' A GUID in the name gives every call its own empty folder.
        Dim d = Path.Combine(Path.GetTempPath, "pm_com_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    <Fact>
    Public Sub DroppedFileBecomesShortcutItem()
        ' The source lies in a second new folder, so the dropped file comes from outside the
        ' menu's folder.
        Dim dir = NewDir(), src = Path.Combine(NewDir(), "memo.txt")
        File.WriteAllText(src, "x")
        Dim names = Ui.Run(Function()
                               Dim m = OpenMenu(dir)
                               Dim e As New DragEventArgs(New DataObject(DataFormats.FileDrop, {src}), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
                               m.DragEffectSet(m.ListBox1, e)
                               Ui.Raise(m.ListBox1, "OnDragDrop", e)
                               m.Close()
                               Return m.FileInfoArr.Cast(Of FormMenu.fileInfo).Select(Function(f) f.fileName).ToList
                           End Function)
        Assert.Contains("memo.lnk", names)
        ' The bytes of the created memo.lnk, read in the default encoding, must contain the source
        ' path.
        Assert.Contains(src, Text.Encoding.Default.GetString(File.ReadAllBytes(Path.Combine(dir, "memo.lnk"))))
        Assert.Empty(Ui.Boxes)
    End Sub

    <Fact>
    Public Sub FileCopyCommandCopies()
        Dim dir = NewDir()
        File.WriteAllText(Path.Combine(dir, "a.txt"), "abc")
        ' The command's names are relative: b.txt is expected in the item's own folder.
        File.WriteAllText(Path.Combine(dir, "copy.c.pmen"), "filecopy:a.txt,b.txt")
        Ui.Run(Sub()
                   Dim m = OpenMenu(dir)
                   Module実行.File実行(Path.Combine(dir, "copy.c.pmen"), m)
                   m.Close()
               End Sub)
        Assert.Equal("abc", File.ReadAllText(Path.Combine(dir, "b.txt")))
        Assert.Empty(Ui.Boxes)
    End Sub

    <Fact>
    Public Sub ExplorerDirIsEmptyWithoutFolderWindow()
        ' With no folder window open, the tag expands to nothing and only the brackets remain.
        Assert.Equal("<>", Ui.Run(Function()
                                      PasteMenu.My.MyProject.Forms.Form1.Show()
                                      Return Module抽象文字列.具体化("<[%exp_dir]>")
                                  End Function))
    End Sub
End Class

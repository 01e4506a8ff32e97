
''' <summary>Temporary folders, menus and key presses for the tests that inherit it; 基本Dir is restored, Ui.Boxes cleared.</summary>
Public MustInherit Class MenuTestBase
    Implements IDisposable

    ''' <summary>
    ''' Temporary folders made by NewDir, each deleted with its contents in Dispose.
    ''' </summary>
    Private ReadOnly dirs As New List(Of String)
    Protected ReadOnly menus As New List(Of FormMenu)
    Private ReadOnly saved基本Dir As String

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test starts with no recorded message
    ''' boxes, a shown Form1, and the current 基本Dir saved for Dispose to restore.
    ''' </summary>
    Protected Sub New()
        Ui.Boxes.Clear()
        saved基本Dir = Ui.Run(Function()
                                 PasteMenu.My.MyProject.Forms.Form1.Show()
                                 Return 基本Dir
                             End Function)
    End Sub

    Protected Function NewDir() As String
        ' A GUID in the name keeps the folders of separate tests and runs apart.
        Dim d = Path.Combine(Path.GetTempPath, "pm_manage_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(d)
        dirs.Add(d)
        Return d
    End Function

    ''' <summary>A menu open on dir (called on the UI thread), its first item selected.</summary>
    Protected Function Open(dir As String) As FormMenu
        Dim m As New FormMenu
        m.Show()
        ' The first item is selected only when the folder has items, as ListBox rejects an index
        ' on an empty list.
        m.フォルダ読み込み(dir)
        If m.ListBox1.Items.Count > 0 Then m.ListBox1.SelectedIndex = 0
        menus.Add(m)
        Return m
    End Function

    Protected Shared Sub Key(c As Control, k As Keys)
        ' Calls the control's protected OnKeyDown through Ui.Raise, so the key is handled as a
        ' pressed key without a real keyboard or focus.
        Ui.Raise(c, "OnKeyDown", New KeyEventArgs(k))
    End Sub

    Protected Shared Function Editor() As Form編集入力
        ' Single throws unless exactly one editor is open, which makes a leftover or missing
        ' editor fail the test.
        Return Application.OpenForms.OfType(Of Form編集入力).Single
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.Run(Sub()
                   ' Menus and 基本Dir belong to the UI thread, so they are closed and restored
                   ' there. The folders are deleted afterwards, outside Ui.Run.
                   menus.ForEach(Sub(m) m.Close())
                   基本Dir = saved基本Dir
               End Sub)
        dirs.ForEach(Sub(d) If Directory.Exists(d) Then Directory.Delete(d, True))
    End Sub
End Class

''' <summary>
''' Managing items from a menu: Insert, F2 and Delete through FormMenu's key handler and the editors it
''' opens; Ctrl+C/X/V through the shipped _Ctrl items; drops on the menu's list.
''' </summary>
Public Class ItemManageTests
    Inherits MenuTestBase

    <Fact>
    Public Sub InsertF2AndDeleteWriteRenameAndRemoveATextItem()
        Dim d = NewDir()
        ' The add dialog's choice makes the new item a command item, whose function F2 then
        ' changes.
        Ui.WhenShown(Of Form項目追加)(Sub(f) f.Buttonコマンド.PerformClick())
        Ui.Run(Sub()
                   Dim m = Open(d)
                   Key(m, Keys.Insert)
                   With Editor()
                       .ComboBox_Key文字.Text = "B"
                       .TextBox名前.Text = "Memo"
                       .TextBox内容.Text = "hello"
                       .Button適用.PerformClick()
                   End With
                   ' The new file is read back into the list before F2, which works on the
                   ' selected item.
                   m.フォルダ読み込み_表示Dir()
                   m.ListBox1.SelectedIndex = 0
                   Key(m, Keys.F2)
                   With Editor()
                       ' The order name is joined to the rest with a semicolon, and the changed
                       ' function changes the extension. Together they rename B Memo to 05;B
                       ' Note.p.pmen.
                       .TextBox順名.Text = "05"
                       .TextBox名前.Text = "Note"
                       .ComboBox機能.SelectedIndex = Form編集入力.機能.テキスト貼付
                       .Button適用.PerformClick()
                   End With
               End Sub)
        ' A single file shows that the edit renamed the item rather than adding a second one.
        Assert.Equal({"05;B Note.p.pmen"}, Directory.GetFiles(d).Select(AddressOf Path.GetFileName))
        Assert.Equal("hello", File.ReadAllText(Path.Combine(d, "05;B Note.p.pmen")))
        Ui.Run(Sub()
                   Dim m = menus(0)
                   m.フォルダ読み込み_表示Dir()
                   ' Delete opens an editor on the selected item, and 適用 confirms the removal.
                   Key(m, Keys.Delete)
                   Editor.Button適用.PerformClick()
               End Sub)
        Assert.Empty(Directory.GetFiles(d))
        Assert.Empty(Ui.Boxes)
    End Sub

    ' A cancelled overwrite and a failed write keep the editor open, and the item as it was.
    <Fact>
    Public Sub ApplyThatWritesNothingKeepsTheEditorAndTheItem()
        Dim d = NewDir(), item = Path.Combine(d, "A One.p.pmen")
        File.WriteAllText(item, "1")
        ' The add dialog's choice gives a .p item with key A and name One, the same file that
        ' already exists.
        Ui.WhenShown(Of Form項目追加)(Sub(f) f.Button_文字貼付.PerformClick())
        Dim kept = Ui.Run(Function()
                              Dim m = Open(d), r As New List(Of Boolean)
                              Key(m, Keys.Insert)
                              With Editor()
                                  .ComboBox_Key文字.Text = "A"
                                  .TextBox名前.Text = "One"
                                  .TextBox内容.Text = "new"
                                  .Button適用.PerformClick()  ' overwrite? the box is closed: Cancel
                              End With
                              ' Recorded while the editor is still open, before it is closed by
                              ' hand.
                              r.Add(Application.OpenForms.OfType(Of Form編集入力).Any)
                              Editor.Close()
                              Key(m, Keys.F2)
                              Editor.TextBox順名.Text = "1/"  ' no such folder: the write fails
                              Editor.Button適用.PerformClick()
                              r.Add(Application.OpenForms.OfType(Of Form編集入力).Any)
                              Editor.Close()
                              Return r
                          End Function)
        Assert.Equal({True, True}, kept)
        Assert.Equal({item}, Directory.GetFiles(d))
        Assert.Equal("1", File.ReadAllText(item))
        ' One box for the cancelled overwrite question and one for the failed write.
        Assert.Equal(2, Ui.Boxes.Count)
    End Sub

    <Fact>
    Public Sub FolderRenameFollowsRegistrationsOpenMenusAndLinks()
        Dim b = NewDir(), child As FormMenu = Nothing
        Directory.CreateDirectory(Path.Combine(b, "Sub"))
        Directory.CreateDirectory(Path.Combine(b, "_Process"))
        File.WriteAllText(Path.Combine(b, "_Process\_FolderList.txt"), "app" & vbTab & "Sub" & vbCrLf)
        File.WriteAllText(Path.Combine(b, "L Go.f.pmen"), "\Sub")
        ' The globals replaced below are saved as a tuple and put back at the end of the test,
        ' since later tests use them too.
        Dim saved = Ui.Run(Function()
                               Dim s = Tuple.Create(Process辞書, M管理, ACTIVE_menu, IsMenu基礎Open)
                               基本Dir = b
                               ' The registration file maps app to the folder Sub. Reading it lets
                               ' the rename find and rewrite that entry.
                               Process辞書 = New C辞書(Path.Combine(b, "_Process\_FolderList.txt"))
                               Process辞書.read()
                               M管理 = New Menu管理
                               M管理.openMenu基礎()
                               Dim m = M管理.Form_menu基礎
                               menus.Add(m)
                               m.フォルダ読み込み(b)
                               ' Opens a child menu on Sub, whose displayed folder must follow the
                               ' rename.
                               m.新窓フォルダ(Path.Combine(b, "Sub"), False)
                               child = m.子form
                               ' Selects the first folder entry in the list, which the assertions
                               ' below show is Sub.
                               m.ListBox1.SelectedIndex = m.FileInfoArr.Cast(Of FormMenu.fileInfo).ToList.FindIndex(Function(f) f.isDir)
                               Key(m, Keys.F2)
                               With Application.OpenForms.OfType(Of Form編集フォルダ名).Single
                                   .TextBox名前.Text = "Sub2"
                                   .Button適用.PerformClick()
                               End With
                               Return s
                           End Function)
        Dim moved = Path.Combine(b, "Sub2")
        Assert.True(Directory.Exists(moved))
        ' The folder link's relative path, the registration and the open child menu all follow the
        ' rename to Sub2.
        Assert.Equal("\Sub2", File.ReadAllText(Path.Combine(b, "L Go.f.pmen")))
        Assert.Equal("app" & vbTab & "Sub2" & vbCrLf, File.ReadAllText(Path.Combine(b, "_Process\_FolderList.txt")))
        Assert.Equal(moved, child.表示Dir)
        Ui.Run(Sub()
                   ' Only the base menu is closed here. menus is cleared so Dispose does not close
                   ' it again.
                   M管理.Form_menu基礎.Close()
                   menus.Clear()
                   Process辞書 = saved.Item1 : M管理 = saved.Item2 : ACTIVE_menu = saved.Item3 : IsMenu基礎Open = saved.Item4
               End Sub)
        Assert.Empty(Ui.Boxes)
    End Sub

    <Fact>
    Public Sub CtrlCXVCopyAndMoveFilesBetweenMenus()
        Dim a = NewDir(), b = NewDir(), c = NewDir(), d = NewDir()
        File.WriteAllText(Path.Combine(a, "A One.p.pmen"), "1")
        Ui.Run(Sub()
                   Dim ma = Open(a), mb = Open(b), mc = Open(c), md = Open(d)
                   ' Trace: copy from a into b leaves the file in both. Cutting from a and pasting
                   ' in c moves it, leaving a empty.
                   Key(ma, Keys.Control Or Keys.C)
                   Key(mb, Keys.Control Or Keys.V)
                   Key(ma, Keys.Control Or Keys.X)
                   Key(mc, Keys.Control Or Keys.V)
                   ' A file list that another program put there with no drop effect is copied.
                   Clipboard.SetDataObject(New DataObject(DataFormats.FileDrop, {Path.Combine(b, "A One.p.pmen")}))
                   ' The copy in b is the source here, and d receives a copy.
                   Key(md, Keys.Control Or Keys.V)
               End Sub)
        Assert.Equal("1", File.ReadAllText(Path.Combine(b, "A One.p.pmen")))
        Assert.Equal("1", File.ReadAllText(Path.Combine(c, "A One.p.pmen")))
        Assert.Equal("1", File.ReadAllText(Path.Combine(d, "A One.p.pmen")))
        Assert.Empty(Directory.GetFiles(a))
        Assert.Empty(Ui.Boxes)
    End Sub

    <Fact>
    Public Sub DropsCopyMoveLinkAFolderAndSaveAUrl()
        Dim a = NewDir(), src = NewDir()
        File.WriteAllText(Path.Combine(src, "B Two.c.pmen"), "2")
        File.WriteAllText(Path.Combine(src, "C Three.c.pmen"), "3")
        Directory.CreateDirectory(Path.Combine(src, "Fol"))
        Ui.Run(Sub()
                   Dim m = Open(a)
                   Dim drop = Sub(data As DataObject, move As Boolean)
                                  ' The effect starts as None and DragEffectSet chooses it from
                                  ' the data, as the menu's DragEnter would.
                                  Dim e As New DragEventArgs(data, 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
                                  m.DragEffectSet(m.ListBox1, e)
                                  If move Then e.Effect = DragDropEffects.Move  ' as with Shift held
                                  Ui.Raise(m.ListBox1, "OnDragDrop", e)
                              End Sub
                   drop(New DataObject(DataFormats.FileDrop, {Path.Combine(src, "B Two.c.pmen")}), False)
                   drop(New DataObject(DataFormats.FileDrop, {Path.Combine(src, "C Three.c.pmen")}), True)
                   ' A dropped folder becomes a folder-link item named after it, holding the
                   ' folder's full path.
                   drop(New DataObject(DataFormats.FileDrop, {Path.Combine(src, "Fol")}), False)
                   ' Text plus a UniformResourceLocator entry is handled as a dropped link. The
                   ' menu saves it as an .url file whose URL= line holds the address.
                   Dim url As New DataObject(DataFormats.Text, "http://example.com/\Example")
                   url.SetData("UniformResourceLocator", "http://example.com/")
                   drop(url, False)
               End Sub)
        Assert.True(File.Exists(Path.Combine(src, "B Two.c.pmen")))
        Assert.False(File.Exists(Path.Combine(src, "C Three.c.pmen")))
        ' Sorted by ordinal comparison, so the expected order does not depend on the file system's
        ' order.
        Assert.Equal({"B Two.c.pmen", "C Three.c.pmen", "Example.url", "Fol.f.pmen"}, Directory.GetFiles(a).Select(AddressOf Path.GetFileName).OrderBy(Function(n) n, StringComparer.Ordinal))
        Assert.Equal(Path.Combine(src, "Fol"), File.ReadAllText(Path.Combine(a, "Fol.f.pmen")))
        Assert.Contains("URL=http://example.com/", File.ReadAllText(Path.Combine(a, "Example.url")))
        Assert.Empty(Ui.Boxes)
    End Sub
End Class

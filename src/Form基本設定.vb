''' <summary>
''' Edits saved user settings: menu row height, ten list colours, fonts shown on two buttons, and
''' whether a custom menu folder is used. On load it fills the row height, refreshes the font button
''' captions, sets the folder controls' visibility and lists the colour kinds. Picking a colour kind
''' shows its stored colour in a swatch panel. Choosing a new colour writes it back to the matching
''' setting and calls Fmm to reload its display, so Fmm must be assigned before the colour button is
''' used. MenuFolderを変更した is public so callers can tell whether the folder choice was touched.
''' </summary>
Public Class Form基本設定
    Public MenuFolderを変更した As Boolean = False
    Public Fmm As FormMenu
    Private 特殊キー効果無効化 As Boolean = False
    Private SetKey As Keys = Keys.None
    Private 定義種別s() As String = {"基本メニュー", "項目変更", "項目削除", "項目追加"}


    ''' <summary>
    ''' Members take values 0 to 9 in declaration order, and the list box is filled from their
    ''' names, so a row's SelectedIndex equals its enum value; a new member needs a case in both
    ''' colour Select blocks.
    ''' </summary>
    Enum 色種別 As Integer
        文字色
        背景色
        選択背景色
        決定文字色
        フォルダ文字色
        フォルダ背景色
        コメント色
        キー字色
        罫線色
        無効色
    End Enum

    Private Sub Form設定_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.NumericUpDown_Menu行高.Value = My.Settings.Menu行高
        setButton_TextFont()
        visibleSet()
        色list設定()
    End Sub

    Private Sub 色list設定()

        Dim 種別名 As String

        For Each 種別名 In [Enum].GetNames(GetType(色種別))
            Me.ListBox色種別.Items.Add(種別名)
        Next

    End Sub

    Private Sub ListBox色種別_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox色種別.SelectedIndexChanged

        色見本表示()

    End Sub

    Private Sub 色見本表示()
        Dim cl As Color
        ' With no selection the index is -1, no case matches, and cl keeps its default value.
        Select Case Me.ListBox色種別.SelectedIndex
            Case 色種別.文字色
                cl = My.Settings.lb文字色
            Case 色種別.背景色
                cl = My.Settings.lb背景色
            Case 色種別.選択背景色
                cl = My.Settings.lb選択背景色
            Case 色種別.決定文字色
                cl = My.Settings.lb決定文字色
            Case 色種別.フォルダ文字色
                cl = My.Settings.lbフォルダ文字色
            Case 色種別.フォルダ背景色
                cl = My.Settings.lbフォルダ背景色
            Case 色種別.コメント色
                cl = My.Settings.lbコメント色
            Case 色種別.キー字色
                cl = My.Settings.lbKey字色
            Case 色種別.罫線色
                cl = My.Settings.lb罫線色
            Case 色種別.無効色
                cl = My.Settings.lb無効色
        End Select
        Me.Panel色表現.BackColor = cl

    End Sub

    Private Sub Button色設定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button色設定.Click


        If Me.ListBox色種別.SelectedIndex = -1 Then Exit Sub
        Dim cd = Me.ColorDialog1

        cd.Color = Me.Panel色表現.BackColor
        cd.FullOpen = True
        cd.ShowDialog()
        ' A cancelled dialog keeps the colour preset above, so this test also skips cancels. For
        ' example, if the swatch is red and the user cancels, Color is still red and nothing is
        ' saved or redrawn.
        If cd.Color <> Me.Panel色表現.BackColor Then
            Me.Panel色表現.BackColor = cd.Color
            setting色(cd.Color)
            Fmm.フォルダ読み込み_表示Dir()
        End If
        cd = Nothing

    End Sub

    Private Sub setting色(ByVal cl As Color)
        ' Uses the same selected index as 色見本表示, so the colour is stored under the kind whose
        ' swatch was shown.
        Select Case Me.ListBox色種別.SelectedIndex
            Case 色種別.文字色
                My.Settings.lb文字色 = cl
            Case 色種別.背景色
                My.Settings.lb背景色 = cl
            Case 色種別.選択背景色
                My.Settings.lb選択背景色 = cl
            Case 色種別.決定文字色
                My.Settings.lb決定文字色 = cl
            Case 色種別.フォルダ文字色
                My.Settings.lbフォルダ文字色 = cl
            Case 色種別.フォルダ背景色
                My.Settings.lbフォルダ背景色 = cl
            Case 色種別.コメント色
                My.Settings.lbコメント色 = cl
            Case 色種別.キー字色
                My.Settings.lbKey字色 = cl
            Case 色種別.罫線色
                My.Settings.lb罫線色 = cl
            Case 色種別.無効色
                My.Settings.lb無効色 = cl
        End Select
    End Sub

    Private Sub Button_TextFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_TextFont.Click
        Dim fd = Me.FontDialog1
        fd.Font = Me.Button_TextFont.Font
        fd.ShowDialog()

        ' On Cancel the dialog keeps the font given above, so the button keeps its font.
        Me.Button_TextFont.Font = fd.Font
        setButton_TextFont()
        fd = Nothing


    End Sub

    Private Sub setButton_TextFont()
        With Me.Button_TextFont
            ' Caption is the font name, a comma and the size, so a 9-point font gives "<name>,9".
            .Text = .Font.Name & "," & .Font.Size
        End With
        With Me.Button_MenuFont
            .Text = .Font.Name & "," & .Font.Size
        End With
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        ' The flag is True only while the tab at index 1 is showing.
        If Me.TabControl1.SelectedIndex = 1 Then
            特殊キー効果無効化 = True
        Else
            特殊キー効果無効化 = False
        End If

    End Sub

    Private Sub Button呼び出し定義_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button呼び出し定義.Click
        Me.Button閉じる.Visible = False
        ' The dialog is modal; this form closes once it returns, whatever its result.
        With New PasteMenu.Form呼び出し定義
            .ShowDialog()
        End With

        Me.Close()
    End Sub

    Private Sub Button_openStartup_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_openStartup.Click
        Dim s = Environment.GetFolderPath(Environment.SpecialFolder.Startup)
        Module1.ProcessStart(s)

    End Sub

    Private Sub Button閉じる_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button閉じる.Click
        Me.Close()
    End Sub

    Private Sub Button_MenuFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_MenuFont.Click

        Dim fd = Me.FontDialog1
        fd.Font = Me.Button_MenuFont.Font
        fd.ShowDialog()
        Me.Button_MenuFont.Font = fd.Font
        setButton_TextFont()
        fd = Nothing
    End Sub

    Private Sub NumericUpDown_Menu行高_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown_Menu行高.ValueChanged
        ' The Focused test limits saving to user edits; the Value set during Load raises
        ' ValueChanged while the control is unfocused, so it is not written back.
        If Me.NumericUpDown_Menu行高.Focused Then
            My.Settings.Menu行高 = CInt(Me.NumericUpDown_Menu行高.Value)
        End If
    End Sub

    Private Sub Button参照_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button参照.Click

        With Me.FolderBrowserDialog2
            .SelectedPath = Me.TextBoxMenuFolder.Text
            ' The path and the changed flag are updated only on OK; a cancel leaves both as they
            ' were.
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.TextBoxMenuFolder.Text = .SelectedPath
                MenuFolderを変更した = True
            End If
        End With

    End Sub

    Private Sub CheckBoxMenuFolder指定_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxMenuFolder指定.CheckedChanged
        Me.visibleSet()
        ' Every toggle sets the flag, even one that restores the earlier state.
        MenuFolderを変更した = True
    End Sub

    Private Sub visibleSet()
        ' The path box and browse button show only while the checkbox is ticked; runs at load and
        ' on each toggle.
        Dim f = Me.CheckBoxMenuFolder指定.Checked
        With Me
            .TextBoxMenuFolder.Visible = f
            .Button参照.Visible = f
        End With
    End Sub

End Class

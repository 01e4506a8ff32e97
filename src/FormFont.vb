''' <summary>
''' Lets the user choose an installed font family and previews it in TextBox_表示. listup fills
''' ListBox1 from the installed families and, unless CheckBoxALL is checked, skips names that
''' isAlfabet accepts. Picking an item stores the name in familyName, shows it as the title and
''' applies it to the preview. Double-clicking the list closes the form with OK so the caller can
''' read familyName.
''' </summary>
Public Class FormFont
    Public familyName As String

    Private Sub FormFont_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        listup()

    End Sub

    Private Sub listup()


        ' The list is rebuilt from scratch on every call, so toggling CheckBoxALL never duplicates
        ' entries.
        ListBox1.Items.Clear()

        Dim installedFontCollection1 As New System.Drawing.Text.InstalledFontCollection()
        ' インストールされているすべてのフォントを取得する
        Dim families As System.Drawing.FontFamily() = installedFontCollection1.Families
        Dim i As Integer
        Dim name As String
        For i = 0 To families.Length - 1
            name = families(i).Name
            If CheckBoxALL.Checked = True Then
                ListBox1.Items.Add(name)
            Else
                If isAlfabet(name) = False Then
                    ListBox1.Items.Add(name)
                End If
            End If
        Next
        installedFontCollection1.Dispose()

    End Sub
    ''' <summary>
    ''' Returns False at the first character below " " or above "z", otherwise True; an empty string
    ''' skips the loop and returns True.
    ''' </summary>
    Function isAlfabet(ByVal s As String) As Boolean
        Dim j As Integer
        Dim i As Char

        For j = 1 To Len(s)
            i = Mid(s, j, 1) '左から1文字ずつ抜き出し
            ' For example, "Arial" stays within the range and returns True, so it is hidden. A
            ' name with a character above "z", such as a kana or "~", returns False and is listed.
            If i < " " Or i > "z" Then

                isAlfabet = False
                Exit Function
            End If
        Next

        isAlfabet = True
    End Function

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        ' When no item is selected, SelectedItem is Nothing, and building the font then goes
        ' through the Catch.
        familyName = ListBox1.SelectedItem
        Me.Text = familyName

        Try
            ' If creating the font throws, the preview keeps its current font and only a beep
            ' sounds.
            Dim font1 As New Font(familyName, TextBox_表示.Font.Size)
            Dim font0 As Font = TextBox_表示.Font
            TextBox_表示.Font = font1
            If font0 IsNot Me.Font Then font0.Dispose() ' the form's own font stays
        Catch ex As Exception
            Beep()
        End Try
        'サンプル表示
    End Sub

    Private Sub TextBox_表示_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_表示.TextChanged

    End Sub

    Private Sub TextBox_表示_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox_表示.MouseDoubleClick

        With FontDialog1
            .Font = TextBox_表示.Font

            ' The dialog result is ignored; after Cancel, .Font still holds the value set above,
            ' so the preview is unchanged.
            .ShowDialog()
            TextBox_表示.Font = .Font
        End With
    End Sub

    Private Sub CheckBoxALL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxALL.CheckedChanged
        listup()
    End Sub

    Private Sub Button_down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_down.Click
        With ListBox1
            If .Items.Count = 0 Then Return
            ' With no selection SelectedIndex is -1, so the first press selects item 0.
            Dim index As Integer = .SelectedIndex + 1

            ' For example, with 10 items at index 9, the next index is 10, so it wraps to 0 and
            ' the asterisk sound marks the wrap.
            If index >= .Items.Count Then
                index = 0
                Media.SystemSounds.Asterisk.Play()
            End If
            .SelectedIndex = index
        End With
    End Sub

    Private Sub ListBox1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBox1.MouseDoubleClick
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub FormFont_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed


    End Sub
End Class

' Edits a list held as CRLF-separated text. On load, dataMake splits リストdata into lines, parses
' each into a key, a display string and a comment, and fills the DT_listbox table that the grid
' shows. Ctrl shortcuts and menu items run the row commands: copy, cut, paste, delete and insert.
' Paste and insert rebuild the whole text from the grid rows plus the new content, then re-run
' dataMake; delete removes rows through the binding source. OK serializes the table back into
' リストdata.
Imports System.Text

Public Class Form_ListBoxEdit

    ''' <summary>
    ''' Carries the list text in and out. Paste and insert also overwrite it mid-edit, so it changes
    ''' even when OK is never pressed.
    ''' </summary>
    Public リストdata As String

    Private Sub Form_ListBoxEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' List_String から listbox用dataを解釈
        dataMake()
    End Sub

    Private Sub dataMake()
        Dim dt As DataTable

        ' Empty lines are skipped below, including the one left after a trailing CRLF: "a" CRLF
        ' "b" CRLF splits into "a", "b" and "" and gives two rows.
        Dim rowstr As String() = Split(リストdata, vbCrLf)
        dt = DataSet1.DT_listbox
        DataGridView1.AllowUserToAddRows = False ' Mono's grid shows the last row bound under its new row as that new row
        ' Clearing first makes every call replace the table rather than append to it, which paste
        ' and insert rely on.
        dt.Clear()

        For Each s As String In rowstr
            If s = "" Then Continue For
            Dim 項目 As New Listbox項目解釈(s)
            Dim dr As DataRow
            dr = dt.NewRow
            dr(0) = 項目.Key
            dr(1) = 項目.表示文字列
            dr(2) = 項目.コメント

            dt.Rows.Add(dr)
        Next
        DataGridView1.AllowUserToAddRows = True
        ' The form is widened to fit the row header, three columns, scrollbar and an 8px margin;
        ' for example 40+100+150+200+17+8 gives 515.
        Dim wt As Integer
        With DataGridView1.Columns
            wt = DataGridView1.RowHeadersWidth _
             + .Item(0).Width _
             + .Item(1).Width _
             + .Item(2).Width _
             + SystemInformation.VerticalScrollBarWidth _
             + 8
        End With
        Me.ClientSize = New System.Drawing.Size(wt, Me.ClientSize.Height)

    End Sub

    Private Sub 文字列化()
        Dim sb As New StringBuilder
        Dim dt As DataTable = DataSet1.DT_listbox

        ' Each row is written through listbox項目文字化 and ends with CRLF, so an empty table yields an
        ' empty string.
        For i = 0 To dt.Rows.Count - 1
            Dim dr As DataRow = dt.Rows(i)
            sb.Append(listbox項目文字化(dr(0).ToString, dr(1).ToString, dr(2).ToString) + vbCrLf)
        Next
        リストdata = sb.ToString
    End Sub

    ''' <summary>
    ''' Keeps the largest pixel width, in the given font, of every string passed to 検査, starting
    ''' from 0.
    ''' </summary>
    Public Class 文字列長max
        Public width As Integer
        Private fnt As Font

        Public Sub New(ByVal f As Font)
            fnt = f
            width = 0
        End Sub

        Public Sub 検査(ByVal 文字列 As String)
            Dim w As Integer = TextRenderer.MeasureText(文字列, fnt).Width
            width = Math.Max(width, w)
        End Sub

    End Class

    Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        文字列化()
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub DataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        ' Mono's grid begins an edit on Ctrl+letter too, before KeyDown runs the row commands below.
        e.Cancel = (Control.ModifierKeys And Keys.Control) = Keys.Control
    End Sub

    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown
        Dim keyc As Keys

        ' KeyData includes the modifiers, so only the exact combinations match; Ctrl+Shift+C falls
        ' to Else.
        keyc = e.KeyData
        Select Case keyc
            Case Keys.Control Or Keys.C
                copy()
            Case Keys.Control Or Keys.X
                cut()
            Case Keys.Control Or Keys.V
                paste()
            Case Keys.Control Or Keys.D
                delete()
            Case Keys.Control Or Keys.S
                insert()
            Case Else : Return
        End Select
        ' Only the five commands are marked handled, so other keys keep the grid's default
        ' behavior.
        e.Handled = True
    End Sub

    Private Sub copy()

        Dim value As String = ""

        With DataGridView1
            ' With no whole rows selected, only the current row is copied. Otherwise rows are
            ' walked by index, so the clipboard keeps grid order whatever order they were selected
            ' in. An empty result leaves the clipboard untouched.
            If .SelectedRows.Count = 0 Then
                value = getRowString(.CurrentRow)
            Else
                For i = 0 To .RowCount - 1
                    Dim r As DataGridViewRow = .Rows(i)
                    If r.Selected Then
                        value += getRowString(r)
                    End If
                Next
            End If
        End With
        If value <> "" Then
            Clipboard.SetText(value)
        End If
    End Sub

    Private Sub cut()
        ' Deletes the same selection that was just copied.
        copy()
        delete()
    End Sub

    Private Function getRowString(ByVal r As DataGridViewRow) As String
        If r.IsNewRow Then Return "" ' 新規行DataGridView's new row stands for no list row under Mono
        ' Positions 0 to 2 match the key, display and comment order that dataMake writes.
        Dim key As String = r.DataBoundItem(0).ToString
        Dim value As String = r.DataBoundItem(1).ToString
        Dim comment As String = r.DataBoundItem(2).ToString
        Return listbox項目文字化(key, value, comment) + vbCrLf
    End Function

    Private Function getRowStrings(ByVal i_from As Integer, ByVal i_to As Integer) As String
        Dim sb As New StringBuilder
        With DataGridView1
            ' An exception on any row is swallowed and that row is skipped.
            For i = i_from To i_to
                Try
                    Dim r As DataGridViewRow = .Rows(i)
                    sb.Append(getRowString(r))
                Catch ex As Exception

                End Try
            Next
        End With
        Return sb.ToString
    End Function

    Private Sub paste()
        Dim value As String = ClipGetText()
        If value = "" Then Return

        Dim sb As New StringBuilder
        Dim cidx As Integer
        With DataGridView1
            ' The text becomes the rows before the current one, then the clipboard, then the
            ' current row through RowCount-2, which excludes the new row. With 3 rows (RowCount 4)
            ' and current index 1, that gives row 0, the clipboard, then rows 1 and 2. On the new
            ' row (index 3), the clipboard goes last.
            cidx = .CurrentRow.Index
            If cidx > 0 Then
                sb.Append(getRowStrings(0, cidx - 1))
            End If
            ' 張り付け
            sb.Append(value)
            If Not value.EndsWith(vbCrLf) Then sb.Append(vbCrLf) ' the last pasted line stays a row of its own
            sb.Append(getRowStrings(cidx, .RowCount - 2))
        End With
        リストdata = sb.ToString
        ' Pasted lines are parsed the same way as on load.
        dataMake()
    End Sub

    Private Sub delete()
        With DataGridView1
            Dim ri As Integer
            ' With no whole rows selected, only the current row is removed, and the new row is
            ' ignored.
            If .SelectedRows.Count = 0 Then
                ri = .CurrentRow.Index
                If .CurrentRow.IsNewRow Then Return
                DTlistboxBindingSource.RemoveAt(ri) ' Mono's Rows.RemoveAt/Remove leave the bound row in the table
            Else
                For Each r As DataGridViewRow In .SelectedRows
                    If Not r.IsNewRow Then DTlistboxBindingSource.Remove(r.DataBoundItem)
                Next
            End If
            .Refresh()
        End With
    End Sub

    Private Sub insert()
        Dim rix As Integer
        With DataGridView1
            rix = .CurrentRow.Index
            ' insert rix
            リストdata = getRowStrings(0, rix - 1) + " " + vbCrLf + getRowStrings(rix, .RowCount - 2)
            dataMake()
            .Refresh()
            ' Puts the cursor on the display-string column of the inserted row.
            .CurrentCell = DataGridView1(1, rix)
        End With
    End Sub

    ''' <summary>
    ''' The menu items run the same commands as the Ctrl shortcuts.
    ''' </summary>
    Private Sub C行CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles C行CopyToolStripMenuItem.Click
        copy()
    End Sub

    Private Sub P行貼り付けToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles P行貼り付けToolStripMenuItem.Click
        paste()
    End Sub

    Private Sub D行削除ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles D行削除ToolStripMenuItem.Click
        delete()
    End Sub

    Private Sub X行切取りCtrlXToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles X行切取りCtrlXToolStripMenuItem.Click
        cut()
    End Sub


    Private Sub S行挿入CtrlSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles S行挿入CtrlSToolStripMenuItem.Click
        insert()
    End Sub
End Class

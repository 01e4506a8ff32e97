Public Class Form_TitleList
    ''' <summary>
    ''' Set before showing; Load reads the dictionary from this path.
    ''' </summary>
    Public 辞書path As String
    Private 辞書 As C_辞書
    Private Sub Form_TitleList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Fill()
        Button_OK.Select()
    End Sub

    Private Sub Fill()
        辞書 = New C_辞書(辞書path)
        辞書.read()
        Dim DTtable = Me.DataSet1.DT_tableSwitch
        ' Mono's DataGridView drops rows added to its bound table, so it is bound again after the fill.
        DataGridView1.DataSource = Nothing
        辞書.FillTable(DTtable)
        DataGridView1.DataSource = DTtableSwitchBindingSource
    End Sub

    ''' <summary>
    ''' Only this button writes the edited grid back.
    ''' </summary>
    Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click
        Dim DTtable = Me.DataSet1.DT_tableSwitch
        辞書.writeTable(DTtable)
    End Sub
End Class

''' <summary>
''' The data set that Form_ListBoxEdit and Form_TitleList bind their grids to.
''' </summary>
Public Class DataSet1
    Inherits DataSet

    Public ReadOnly Property DT_listbox As DataTable
    Public ReadOnly Property DT_tableSwitch As DataTable

    Public Sub New()
        DataSetName = "DataSet1"
        DT_listbox = Tables.Add("DT_listbox")
        DT_listbox.Columns.Add("Key")
        DT_listbox.Columns.Add("値")
        DT_listbox.Columns.Add("説明")
        DT_tableSwitch = Tables.Add("DT_tableSwitch")
        DT_tableSwitch.Columns.Add("titleKey")
        DT_tableSwitch.Columns.Add("folder")
    End Sub
End Class

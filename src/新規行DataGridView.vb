''' <summary>
''' The grid of Form_ListBoxEdit and Form_TitleList: bound to a DataSet table through a
''' BindingSource, with the new row (*) for a row typed in. A Mono workaround (mono/mono#12017):
''' Mono's grid adds a pending row to the list as soon as the new row is entered, then on leaving it
''' drops a typed row and adds blank ones. Under Mono the new row stands for no row of the list here;
''' when an edit begins in it, a row is added to the table above it and the edit moves there, and that
''' row goes again if it is left blank. .NET's grid keeps its own handling.
''' </summary>
Public Class 新規行DataGridView
    Inherits DataGridView

    Private ReadOnly mono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing
    Private 追加行 As DataRowView ' added for an edit begun in the new row, until the current row leaves it

    Protected Overrides Sub OnUserAddedRow(ByVal e As DataGridViewRowEventArgs)
        If Not mono Then MyBase.OnUserAddedRow(e)
    End Sub

    Protected Overrides Function SetCurrentCellAddressCore(ByVal columnIndex As Integer, ByVal rowIndex As Integer, _
            ByVal setAnchorCellAddress As Boolean, ByVal validateCurrentCell As Boolean, ByVal throughMouseClick As Boolean) As Boolean
        ' Entering the new row puts the list's position past its last row, which the list takes
        ' instead and the grid then follows; set to that row first, the position stays.
        If mono AndAlso rowIndex >= 0 AndAlso rowIndex = NewRowIndex AndAlso DataSource IsNot Nothing Then
            DataSource.Position = DataSource.Count - 1
        End If
        SetCurrentCellAddressCore = MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
        ' Only a move above the added row takes it away: that keeps the current row's index.
        If 追加行 IsNot Nothing AndAlso CurrentCellAddress.Y < DataSource.IndexOf(追加行) Then 空の追加行を除く()
    End Function

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        ' .NET's grid leaves the current cell alone on a right-button press, which opens the menu only;
        ' Mono's begins an edit on the current cell. The menu's commands rebuild or remove rows, which
        ' Mono's grid does not follow under an open edit, so one that the user opened is committed first.
        If mono AndAlso e.Button = MouseButtons.Right Then
            EndEdit()
            Return
        End If
        MyBase.OnMouseDown(e)
        ' Mono selects the row of a clicked row header but leaves the current cell where it was, or
        ' none; .NET makes that row the current row, as a click on one of its cells does.
        Dim hit As HitTestInfo = HitTest(e.X, e.Y)
        If mono AndAlso hit.Type = DataGridViewHitTestType.RowHeader Then
            SetCurrentCellAddressCore(Math.Max(CurrentCellAddress.X, 0), hit.RowIndex, False, True, True)
        End If
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        MyBase.OnLeave(e)
        空の追加行を除く()
    End Sub

    Protected Overrides Sub OnCellBeginEdit(ByVal e As DataGridViewCellCancelEventArgs)
        MyBase.OnCellBeginEdit(e)
        If Not mono OrElse e.Cancel OrElse e.RowIndex <> NewRowIndex Then Return
        ' Added while the new row is off, the table's row stands above it.
        AllowUserToAddRows = False
        Dim dt As DataTable = DataSource.List.Table
        dt.Rows.Add(dt.NewRow)
        AllowUserToAddRows = True
        追加行 = DataSource(e.RowIndex)
        e.Cancel = True
        CurrentCell = Rows(e.RowIndex).Cells(e.ColumnIndex)
        BeginEdit(True)
    End Sub

    ''' <summary>
    ''' Mono begins an edit also on a click on the current cell and on a letter's key release (after
    ''' Ctrl+D): the row added for it goes again if it holds no text.
    ''' </summary>
    Private Sub 空の追加行を除く()
        Dim drv As DataRowView = 追加行
        追加行 = Nothing
        If drv Is Nothing OrElse drv.Row.RowState = DataRowState.Detached Then Return
        If Array.TrueForAll(drv.Row.ItemArray, Function(v) v.ToString = "") Then drv.Row.Table.Rows.Remove(drv.Row)
    End Sub
End Class

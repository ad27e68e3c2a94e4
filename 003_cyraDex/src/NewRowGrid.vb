''' <summary>
''' A DataGridView whose new row works under Mono: a row is added to the bound table (a DataView or
''' a DataTable) when the user starts typing in the new row. (Mono's grid adds a row as soon as its
''' new row is entered, twice over, and again for each cell ended in it: blank rows, which Save
''' would refuse or store.) Its new row raises no CellFormatting (a value that a handler sets there fails
''' in Mono's grid), and Rows.RemoveAt deletes the row of the bound table as .NET's grid does (Mono's
''' takes the row off the grid only, and Save would not see it go).
''' </summary>
Public Class NewRowGrid
    Inherits DataGridView

    Protected Overrides Sub OnUserAddedRow(e As DataGridViewRowEventArgs)
    End Sub

    Protected Overrides Sub OnCellBeginEdit(e As DataGridViewCellCancelEventArgs)
        If e.RowIndex <> NewRowIndex Then
            MyBase.OnCellBeginEdit(e)
            Return
        End If
        e.Cancel = True
        Dim dv As DataView = ListBindingHelper.GetList(DataSource, DataMember)
        Dim dr As DataRow = dv.Table.NewRow()
        dv.Table.Rows.Add(dr)
        Dim i As Integer = 0
        While dv(i).Row IsNot dr
            i += 1
        End While
        CurrentCell = Rows(i).Cells(e.ColumnIndex)
        BeginEdit(True)
    End Sub

    Protected Overrides Sub OnCellFormatting(e As DataGridViewCellFormattingEventArgs)
        If e.RowIndex <> NewRowIndex Then MyBase.OnCellFormatting(e)
    End Sub

    Protected Overrides Function CreateRowsInstance() As DataGridViewRowCollection
        Return New BoundRows(Me)
    End Function

    Private Class BoundRows
        Inherits DataGridViewRowCollection

        Public Sub New(dg As DataGridView)
            MyBase.New(dg)
        End Sub

        Public Overrides Sub RemoveAt(index As Integer)
            Dim dv As DataView = ListBindingHelper.GetList(DataGridView.DataSource, DataGridView.DataMember)
            dv(index).Delete()
        End Sub
    End Class
End Class

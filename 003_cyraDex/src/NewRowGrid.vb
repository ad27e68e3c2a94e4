''' <summary>
''' A DataGridView whose new row works under Mono: a row is added to the bound table (a DataView or
''' a DataTable) when the user starts typing in the new row. (Mono's grid adds a row as soon as its
''' new row is entered, twice over, and again for each cell ended in it: blank rows, which Save
''' refused or stored.)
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
End Class

''' <summary>
''' Shows branches from a table the caller assigns to lcdtList, and on OK stores the chosen row's
''' bchid in _bchid. Load applies the grid styling first and then binds a view of the table.
''' lcdtList must be set before the form loads, because InitListItem looks up the bchid, cmpid and
''' cmpBchName columns by name.
''' </summary>
Public Class dlgHQSelBch
    ''' <summary>
    ''' Must be assigned before Load and must contain bchid, cmpid and cmpBchName columns.
    ''' </summary>
    Public lcdtList As DataTable
    ''' <summary>
    ''' Keeps its previous value, 0 unless set, when OK finds neither a selected nor a current row.
    ''' </summary>
    Public _bchid As Integer

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Because the grid uses CellSelect with row headers hidden, clicking a cell does not
        ' select its row, so CurrentRow is normally where the value comes from.
        If dgLV.SelectedRows.Count > 0 Then
            _bchid = CInt(dgLV.SelectedRows(0).Cells("bchid").Value)
        Else
            If dgLV.CurrentRow IsNot Nothing Then
                _bchid = CInt(dgLV.CurrentRow.Cells("bchid").Value)
            End If
        End If

        ' The result is OK whether or not a row supplied a bchid.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub InitListStyle()
        '' Initialize basic DataGridView properties.
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.AllowUserToResizeRows = False

        '' Set property values appropriate for editing:
        dgLV.SelectionMode = DataGridViewSelectionMode.CellSelect
        dgLV.MultiSelect = False
        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False

        '' Set property values appropriate for read-only display and 
        '' limited interactivity: 
        dgLV.AllowUserToDeleteRows = False
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = True

    End Sub

    Private Sub InitListItem()
        Dim liLV As DataView = New DataView(lcdtList)
        ' No new-row line appears, because AllowUserToAddRows is false on the grid.
        liLV.AllowNew = True
        dgLV.DataSource = liLV
        ' Columns were already generated from the table when DataSource was set, so the lookups by
        ' name below find them.
        dgLV.AutoGenerateColumns = False

        '' Set the column header names.
        dgLV.Columns("bchid").Visible = False
        dgLV.Columns("cmpid").Visible = False
        ' Makes the one visible column span almost the full grid width.
        dgLV.Columns("cmpBchName").Width = dgLV.Width - 3
        dgLV.Columns("cmpBchName").HeaderText = "Branch"

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Drawing.Color.FromArgb(249, 244, 232)

    End Sub

    Private Sub dlgHQSelBch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The style must be set before the data is bound.
        Call InitListStyle()
        Call InitListItem()
    End Sub
End Class

''' <summary>
''' A dialog that edits the component list (bill of materials) of one stock item in a grid bound to
''' an in-memory table. On load it builds the table's columns and binds the grid, then fills rows.
''' Rows come from a table supplied by the caller or, for an existing item with none supplied, from
''' the VStoItmBom view filtered by branch and item. Users add components through an item picker,
''' choose a unit through a unit picker, type quantities and delete rows. OK hands the edited table
''' back through _dtRefList, and this class writes nothing to the database.
''' </summary>
Public Class dlgStoItmBom
#Region "Variable"
    ''' <summary>
    ''' Backs the grid through a DataView; its columns are added in InitListItem and must exist
    ''' before DispDetail merges rows into it.
    ''' </summary>
    Dim _dtList As New Data.DataTable
    ''' <summary>
    ''' Set by the caller before showing; 0 means there are no stored rows to load, and btAdd_Click
    ''' refuses to add this id as its own component.
    ''' </summary>
    Public _stoitmid As Integer
    Public _nRefBchid As Integer
    ''' <summary>
    ''' Both input and output: rows passed in are shown instead of querying, and after OK it refers
    ''' to the edited table.
    ''' </summary>
    Public _dtRefList As Data.DataTable
    Dim _bLVDirtyRow As Integer = 0
#End Region

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Save always returns True, so OK always closes with an OK result.
        If Save() Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Setting DialogResult closes the modal dialog, which raises FormClosing below.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub dlgStoItmBom_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.Cancel Then
            ' Answering No cancels the close and keeps the dialog open; closing from the title bar
            ' also leaves DialogResult as Cancel, so it asks too.
            If MsgBox(mdGetLangString("Global", "AreYouSureToCancel", ""), MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub


    Private Sub dlgStoItmBom_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = "Stock Item BOM"

        mdEventLogging(Me, True)

        Call mdChgCulture(Me, GetType(dlgStoItmBom))

        Call InitListStyle()

        ' Must run before DispDetail: Merge with MissingSchemaAction.Ignore drops source columns
        ' not already in _dtList, so only these eight columns carry over.
        Call InitListItem()

        Call DispDetail()

    End Sub


#Region "function"

    Private Function DispDetail() As Boolean
        Dim dt As New Data.DataTable
        If _stoitmid = 0 Then
            If Not _dtRefList Is Nothing Then
                _dtList.Merge(_dtRefList, False, MissingSchemaAction.Ignore)
            End If

            Return True
        Else
            ' A negative id loads nothing and leaves the list empty.
            If _stoitmid > 0 Then
                If Not _dtRefList Is Nothing Then
                    _dtList.Merge(_dtRefList, False, MissingSchemaAction.Ignore)
                Else
                    ' The database is read only while the table is still empty.
                    If _dtList.Rows.Count = 0 Then
                        ' The query is built by concatenating the two integer fields.
                        mdSqlComm.mdSQLFillData(" Select * from VStoItmBom where bchid=" & _nRefBchid & " AND stoitmid=" & _stoitmid & " ; ", dt, False, Nothing)
                        _dtList.Merge(dt, False, MissingSchemaAction.Ignore)
                    End If
                End If
            End If

            Return True
        End If
    End Function

    Private Sub InitListStyle()
        dgLV.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.None
        dgLV.RowsDefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.None
        dgLV.RowHeadersDefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        dgLV.AllowUserToResizeRows = False
        dgLV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        dgLV.MultiSelect = False
        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False
        dgLV.AllowUserToDeleteRows = True
        ' No blank entry row is offered; rows are added only through btAdd_Click.
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = False
    End Sub

    Private Sub InitListItem()
        Dim dV As New DataView(_dtList)


        _dtList.Columns.Add("stoitmbomid", Type.GetType("System.Int32"))

        _dtList.Columns.Add("stoitmid", Type.GetType("System.Int32"))

        _dtList.Columns.Add("stoitmbomMapItmid", Type.GetType("System.Int32"))

        _dtList.Columns.Add("stoitmbomMapUomid", Type.GetType("System.Int32"))

        _dtList.Columns.Add("stoitmCode", Type.GetType("System.String"))
        _dtList.Columns.Add("stoitmName", Type.GetType("System.String"))
        _dtList.Columns.Add("stoitmbomQty", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("stoitmbomUnit", Type.GetType("System.String"))
        ' Bound once its columns exist: the grid makes its columns from them.
        dgLV.DataSource = dV

        ' Turned off after binding so the columns already generated stay and can be configured by
        ' name below.
        dgLV.AutoGenerateColumns = False

        ' The id columns are hidden but kept, because DoUomEdit and the caller read them.
        dgLV.Columns("stoitmbomid").Visible = False

        dgLV.Columns("stoitmid").Visible = False

        dgLV.Columns("stoitmbomMapItmid").Visible = False

        dgLV.Columns("stoitmbomMapUomid").Visible = False

        dgLV.Columns("stoitmCode").HeaderText = mdGetLangString(Me.Name, "ItemCode", "")
        dgLV.Columns("stoitmCode").ReadOnly = True

        dgLV.Columns("stoitmName").HeaderText = mdGetLangString(Me.Name, "ItemName", "")
        dgLV.Columns("stoitmName").ReadOnly = True


        dgLV.Columns("stoitmbomUnit").HeaderText = mdGetLangString(Me.Name, "Unit", "")
        dgLV.Columns("stoitmbomUnit").ReadOnly = True

        dgLV.Columns("stoitmbomQty").HeaderText = mdGetLangString(Me.Name, "Qty", "")
        ' Shows up to four decimals with no trailing zeros, e.g. 2.5 displays as "2.5" and 3 as
        ' "3".
        dgLV.Columns("stoitmbomQty").DefaultCellStyle.Format = "##0.####"
        dgLV.Columns("stoitmbomQty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("stoitmbomQty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight


        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)


        Call clsLV.LVAutoColumn(dgLV)

    End Sub


    Private Function Save() As Boolean
        ' Commits grid edits, additions and deletions, so rows removed in btDelete_Click drop out
        ' of the table here.
        _dtList.AcceptChanges()

        If Not _dtRefList Is Nothing Then
            ' The caller's previous table is disposed and replaced by a reference to this dialog's
            ' own table.
            _dtRefList.Dispose()
            _dtRefList = Nothing
        End If

        _dtRefList = _dtList


        Return True
    End Function

#End Region


    ''' <summary>
    ''' stoitmid here is the component item's id, taken from stoitmbomMapItmid, not the BOM owner's
    ''' id.
    ''' </summary>
    Private Sub DoUomEdit(ByVal stoitmid As Integer, ByVal rowIndex As Integer)
        Dim frmEdit As New dlgUomSelect

        frmEdit._stoitmid = stoitmid

        If frmEdit.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Writing to the bound cells updates the underlying row, so Save picks the chosen unit
            ' up.
            dgLV.Rows(rowIndex).Cells("stoitmbomUnit").Value = frmEdit._drRet("unitName")
            dgLV.Rows(rowIndex).Cells("stoitmbomMapUomid").Value = frmEdit._drRet("stoitmuomid")
        End If
        frmEdit.Dispose()


    End Sub

    Private Sub dgLV_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgLV.CellDoubleClick
        ' Unit picking is offered only when the UOM bit is set in gModuleType.
        If (gModuleType And enumModuleType.UOM) <> 0 Then
            ' RowIndex -1 is the header row, so header double-clicks are ignored.
            If dgLV.Columns(e.ColumnIndex).Name = "stoitmbomUnit" AndAlso e.RowIndex >= 0 Then
                Call DoUomEdit(dgLV.Rows(e.RowIndex).Cells("stoitmbomMapItmid").Value, e.RowIndex)
            End If

        End If

    End Sub

    Private Sub dgLV_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgLV.CellEndEdit


    End Sub

    Private Sub dgLV_CellValidating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgLV.CellValidating
        If Not dgLV.EditingControl Is Nothing Then
            If dgLV.Columns(dgLV.CurrentCell.ColumnIndex).Name = "stoitmbomQty" Then
                ' The typed quantity is replaced by what mdVal returns before the value is
                ' committed to the decimal column.
                dgLV.EditingControl.Text = mdVal(dgLV.EditingControl.Text)
            End If
        End If
    End Sub

    Private Sub btAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdd.Click
        Dim frmEdit As New dlgItmListSel
        Dim dtRow As Data.DataRow

        frmEdit._bUseCost = True
        If frmEdit.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            ' Each selected row in the picker becomes one new BOM row; the same item can be added
            ' more than once.
            For i As Integer = 0 To frmEdit.dgLV.SelectedRows.Count - 1

                dtRow = _dtList.NewRow

                ' The item being edited is skipped, so it never becomes its own component.
                If Not frmEdit.dgLV.SelectedRows(i).Cells("stoitmid").Value = _stoitmid Then

                    dtRow("stoitmbomMapItmid") = frmEdit.dgLV.SelectedRows(i).Cells("stoitmid").Value

                    dtRow("stoitmCode") = frmEdit.dgLV.SelectedRows(i).Cells("stoitmCode").Value

                    dtRow("stoitmName") = frmEdit.dgLV.SelectedRows(i).Cells("stoitmName").Value

                    dtRow("stoitmbomUnit") = frmEdit.dgLV.SelectedRows(i).Cells("UnitName").Value

                    ' New rows start at quantity 1 with unit id 0, showing the picker's unit name
                    ' until a unit is chosen.
                    dtRow("stoitmbomQty") = 1

                    dtRow("stoitmbomMapUomid") = 0

                    _dtList.Rows.Add(dtRow)

                End If

            Next

            Call clsLV.LVAutoColumn(dgLV)

        End If
        frmEdit.Dispose()
    End Sub

    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click
        If dgLV.Rows.Count = 0 Then Exit Sub

        ' With only the placeholder new row there is nothing to delete.
        If dgLV.Rows.Count = 1 AndAlso dgLV.Rows(0).IsNewRow Then Exit Sub

        If dgLV.SelectedCells.Count > 0 Then
            If dgLV.Rows(dgLV.SelectedCells(0).RowIndex).IsNewRow Then Exit Sub
        End If


        If dgLV.SelectedCells.Count = 0 Then Exit Sub

        ' MultiSelect is off, so the first selected cell marks the only row to remove; removing a
        ' bound row deletes its DataRow, which Save commits.
        dgLV.Rows.RemoveAt(dgLV.SelectedCells(0).RowIndex)

    End Sub

End Class

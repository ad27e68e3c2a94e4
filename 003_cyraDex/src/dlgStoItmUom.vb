''' <summary>
''' Edits the list of units of measure for one stock item in a grid backed by the private table
''' _dtList. On load, InitListItem defines the table's columns and binds the grid to a view of it,
''' then DispDetail fills it. It fills it either from the caller's _dtRefList or, for a positive
''' _stoitmid with no reference rows, from the database, marking units that a BOM row points to.
''' Cell validation normalises numbers and rejects empty or duplicate unit names and duplicate
''' barcodes. Save rechecks every row and returns the table through _dtRefList, so callers set
''' _stoitmid, _nRefBchid and optionally _dtRefList before showing the dialog and read _dtRefList
''' after an OK result.
''' </summary>
Public Class dlgStoItmUom
    ''' <summary>
    ''' Decides where DispDetail gets rows: 0 uses only _dtRefList, a positive value may query
    ''' TStoItmUom and VStoItmBom, a negative value loads nothing.
    ''' </summary>
    Public _stoitmid As Integer
    ''' <summary>
    ''' Compared with the bchid column in both queries built in DispDetail.
    ''' </summary>
    Public _nRefBchid As Integer
    ''' <summary>
    ''' Working table bound to the grid. It has no columns until InitListItem runs, so InitListItem
    ''' must run before DispDetail merges any rows into it.
    ''' </summary>
    Private _dtList As New DataTable
    ''' <summary>
    ''' Input and output list: rows merged in on load take precedence over a database load, and
    ''' after a successful Save it refers to _dtList itself.
    ''' </summary>
    Public _dtRefList As DataTable

    ''' <summary>
    ''' The dialog closes only when Save passes every row check. On failure Save has already shown a
    ''' message and the edits stay open.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Save() = True Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Setting DialogResult closes the modal dialog, and the close then passes through the
    ''' confirmation in FormClosing.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Any close whose result is Cancel asks for confirmation, and answering No cancels the close
    ''' and keeps the edits. This includes the title-bar close button, which gives Cancel on a modal
    ''' dialog.
    ''' </summary>
    Private Sub dlgStoItmUom_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = DialogResult.Cancel Then
            If MsgBox(mdTools.mdGetLangString("Global", "AreYouSureToCancel", ""), MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Order matters: the table columns and grid columns must exist before DispDetail merges rows,
    ''' and column widths are fitted last, once the data is present.
    ''' </summary>
    Private Sub dlgStoItmUom_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Stock Item OUM"

        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgStoItmUom))
        InitListStyle()
        InitListItem()
        DispDetail()
        clsLV.LVAutoColumn(Me.dgLV)
    End Sub
    ''' <summary>
    ''' Fills _dtList. Merge with MissingSchemaAction.Ignore copies only the columns InitListItem
    ''' defined, so extra columns from the source table or query are dropped. The function returns
    ''' True on every path.
    ''' </summary>
    Private Function DispDetail() As Boolean
        DispDetail = False
        Dim sSQL As String
        Dim ds As New DataSet
        ' With no item id, only a non-empty reference list supplies rows. Otherwise the grid
        ' starts empty.
        If _stoitmid = 0 Then
            If _dtRefList IsNot Nothing Then
                If _dtRefList.Rows.Count > 0 Then
                    _dtList.Merge(_dtRefList, False, MissingSchemaAction.Ignore)
                End If
            End If
        Else
            If _stoitmid > 0 Then
                ' A reference list from an earlier Save wins over the database, so reopening the
                ' dialog shows the unsaved edits rather than stored rows.
                If _dtRefList IsNot Nothing AndAlso _dtRefList.Rows.Count > 0 Then
                    _dtList.Merge(_dtRefList, False, MissingSchemaAction.Ignore)
                ElseIf _dtList.Rows.Count = 0 Then
                    ' One batch returns two result tables: table 0 holds the item's units, and
                    ' table 1 holds BOM rows that map to this item.
                    sSQL = " Select * from TStoItmUom where bchid=" & _nRefBchid & " AND stoitmid=" & _stoitmid & " ; "
                    sSQL = sSQL & " Select * from VStoItmBom where bchid=" & _nRefBchid & " AND stoitmbomMapItmid=" & _stoitmid & " ; "

                    mdSqlComm.mdSQLFillData(sSQL, ds, False, Nothing)

                    ' Only table 0 is merged. Table 1 is read solely to set the InUses flag below.
                    _dtList.Merge(ds.Tables(0), False, MissingSchemaAction.Ignore)

                    ' Each unit row gets "P" if any BOM row's stoitmbomMapUomid equals its
                    ' stoitmuomid, and "" otherwise. Example: with units 5 and 7 and one BOM row
                    ' mapped to 7, unit 7 gets "P" and unit 5 gets "". btDelete refuses to remove
                    ' a "P" row.
                    For i As Integer = 0 To _dtList.Rows.Count - 1
                        _dtList(i).Item("InUses") = ""
                        For j As Integer = 0 To ds.Tables(1).Rows.Count - 1
                            'is used
                            If ds.Tables(1).Rows(j).Item("stoitmbomMapUomid") IsNot DBNull.Value Then
                                If _dtList(i).Item("stoitmuomid") = ds.Tables(1)(j).Item("stoitmbomMapUomid") Then
                                    _dtList(i).Item("InUses") = "P"
                                    Exit For
                                End If
                            End If
                        Next
                    Next
                End If
            Else
                DispDetail = True
            End If
        End If
        DispDetail = True
    End Function

    ''' <summary>
    ''' Sets up an editable grid with single-cell selection, row add and delete, and no row
    ''' auto-sizing. Because users may add rows, the grid keeps a new-row placeholder at the bottom,
    ''' which Save, CheckDuplicate and btDelete all skip.
    ''' </summary>
    Private Sub InitListStyle()
        With dgLV
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            .RowsDefaultCellStyle.WrapMode = DataGridViewTriState.False
            .ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False

            .RowHeadersVisible = True ' to show the default name is Header, can be blank
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            .RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
            .AllowUserToResizeRows = False
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .MultiSelect = False
            .AllowUserToOrderColumns = True
            .StandardTab = False
            .EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            .ShowCellToolTips = False
            .AllowUserToDeleteRows = True
            .AllowUserToAddRows = True
            .ReadOnly = False
        End With
    End Sub

    Private Sub InitListItem()
        ' The view tracks the table, so columns added after it is created still appear in it.
        Dim dv As New DataView(_dtList)

        ' The grid columns are generated from these table columns (the grid is bound once they
        ' exist), so every Columns("...") lookup in this class depends on these names.
        _dtList.Columns.Add("InUses", System.Type.GetType("System.String"))
        _dtList.Columns.Add("stoitmuomid", System.Type.GetType("System.Int32"))
        _dtList.Columns.Add("stoitmid", System.Type.GetType("System.Int32"))
        _dtList.Columns.Add("stoitmuomActive", System.Type.GetType("System.Boolean"))
        _dtList.Columns.Add("stoitmuomBarCode", System.Type.GetType("System.String"))
        _dtList.Columns.Add("stoitmuomUnit", System.Type.GetType("System.String"))
        _dtList.Columns.Add("stoitmuomRate", System.Type.GetType("System.Decimal"))
        _dtList.Columns.Add("stoitmuomMvAvg", System.Type.GetType("System.Decimal"))
        _dtList.Columns.Add("stoitmuomCostPrice", System.Type.GetType("System.Decimal"))
        _dtList.Columns.Add("stoitmuomPrice", System.Type.GetType("System.Decimal"))
        _dtList.Columns.Add("stoitmuomPrice1", System.Type.GetType("System.Decimal"))
        _dtList.Columns.Add("stoitmuomPrice2", System.Type.GetType("System.Decimal"))
        _dtList.Columns.Add("stoitmuomPrice3", System.Type.GetType("System.Decimal"))
        _dtList.Columns.Add("stoitmuomPrice4", System.Type.GetType("System.Decimal"))
        _dtList.Columns.Add("stoitmuomSpyDefault", System.Type.GetType("System.Boolean"))
        _dtList.Columns.Add("stoitmuomPchDefault", System.Type.GetType("System.Boolean"))
        ' New rows entered in the grid start active and not marked as the sell or purchase
        ' default.
        _dtList.Columns("stoitmuomActive").DefaultValue = True
        _dtList.Columns("stoitmuomSpyDefault").DefaultValue = False
        _dtList.Columns("stoitmuomPchDefault").DefaultValue = False
        ' Binding happens only after every table column exists, so each Columns("...") lookup
        ' below finds a generated grid column.
        Me.dgLV.DataSource = dv

        dgLV.AutoGenerateColumns = False

        '************************************************************************************************
        'Init Column 
        '************************************************************************************************
        If gModuleType And enumModuleType.BOM Then
            ' The BOM bit of gModuleType decides whether the InUses flag is shown, as a bold,
            ' centred, read-only Wingdings 2 column, or hidden.
            Dim defaultCellStyle As DataGridViewCellStyle = dgLV.Columns("InUses").DefaultCellStyle
            ' A column style may have no font of its own. The grid font is cloned so its size and
            ' unit can be reused for the new font.
            If defaultCellStyle.Font Is Nothing Then defaultCellStyle.Font = CType(dgLV.Font.Clone(), Font)
            Dim fontNew1 As New Font("Wingdings 2", defaultCellStyle.Font.Size, FontStyle.Bold, defaultCellStyle.Font.Unit)

            ' A fresh style copied from the column's current style is changed and then assigned
            ' back in one step.
            defaultCellStyle = New DataGridViewCellStyle(dgLV.Columns("InUses").DefaultCellStyle)
            defaultCellStyle.Font = fontNew1
            defaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgLV.Columns("InUses").DefaultCellStyle = defaultCellStyle

            dgLV.Columns("InUses").HeaderText = mdTools.mdGetLangString(Me.Name, "In-Uses", "")
            dgLV.Columns("InUses").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgLV.Columns("InUses").ReadOnly = True
        Else
            dgLV.Columns("InUses").Visible = False
        End If

        dgLV.Columns("stoitmuomid").Visible = False
        dgLV.Columns("stoitmid").Visible = False

        dgLV.Columns("stoitmuomActive").HeaderText = mdTools.mdGetLangString(Me.Name, "Active", "")
        dgLV.Columns("stoitmuomSpyDefault").HeaderText = mdTools.mdGetLangString(Me.Name, "SellDefault", "")
        dgLV.Columns("stoitmuomPchDefault").HeaderText = mdTools.mdGetLangString(Me.Name, "PurchseDefault", "")


        dgLV.Columns("stoitmuomBarCode").HeaderText = mdTools.mdGetLangString(Me.Name, "Barcode", "")
        dgLV.Columns("stoitmuomUnit").HeaderText = mdTools.mdGetLangString(Me.Name, "Unit", "")

        dgLV.Columns("stoitmuomRate").HeaderText = mdTools.mdGetLangString(Me.Name, "Rate", "")
        ' Rate shows up to four decimals with no thousands separator, so 12.5 displays as "12.5".
        ' The money columns below use "#,##0.00##", showing two to four decimals, so 1234.5
        ' displays as "1,234.50".
        dgLV.Columns("stoitmuomRate").DefaultCellStyle.Format = "##0.####"
        dgLV.Columns("stoitmuomRate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("stoitmuomRate").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        dgLV.Columns("stoitmuomMvAvg").HeaderText = mdTools.mdGetLangString(Me.Name, "MvAvg", "")
        dgLV.Columns("stoitmuomMvAvg").DefaultCellStyle.Format = "#,##0.00##;-#,##0.00##"
        dgLV.Columns("stoitmuomMvAvg").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("stoitmuomMvAvg").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        dgLV.Columns("stoitmuomCostPrice").HeaderText = mdTools.mdGetLangString(Me.Name, "CostPrice", "")
        dgLV.Columns("stoitmuomCostPrice").DefaultCellStyle.Format = "#,##0.00##;-#,##0.00##"
        dgLV.Columns("stoitmuomCostPrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("stoitmuomCostPrice").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        dgLV.Columns("stoitmuomPrice").HeaderText = mdTools.mdGetLangString(Me.Name, "Price", "")
        dgLV.Columns("stoitmuomPrice").DefaultCellStyle.Format = "#,##0.00##;-#,##0.00##"
        dgLV.Columns("stoitmuomPrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("stoitmuomPrice").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Without the MultiPricing bit, the four extra price columns stay in the table but are
        ' hidden.
        If (gModuleType And enumModuleType.MultiPricing) = 0 Then
            dgLV.Columns("stoitmuomPrice1").Visible = False
            dgLV.Columns("stoitmuomPrice2").Visible = False
            dgLV.Columns("stoitmuomPrice3").Visible = False
            dgLV.Columns("stoitmuomPrice4").Visible = False
        Else
            dgLV.Columns("stoitmuomPrice1").HeaderText = mdTools.mdGetLangString(Me.Name, "Price1", "")
            dgLV.Columns("stoitmuomPrice1").DefaultCellStyle.Format = "#,##0.00##;-#,##0.00##"
            dgLV.Columns("stoitmuomPrice1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgLV.Columns("stoitmuomPrice1").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

            dgLV.Columns("stoitmuomPrice2").HeaderText = mdTools.mdGetLangString(Me.Name, "Price2", "")
            dgLV.Columns("stoitmuomPrice2").DefaultCellStyle.Format = "#,##0.00##;-#,##0.00##"
            dgLV.Columns("stoitmuomPrice2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgLV.Columns("stoitmuomPrice2").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

            dgLV.Columns("stoitmuomPrice3").HeaderText = mdTools.mdGetLangString(Me.Name, "Price3", "")
            dgLV.Columns("stoitmuomPrice3").DefaultCellStyle.Format = "#,##0.00##;-#,##0.00##"
            dgLV.Columns("stoitmuomPrice3").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgLV.Columns("stoitmuomPrice3").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

            dgLV.Columns("stoitmuomPrice4").HeaderText = mdTools.mdGetLangString(Me.Name, "Price4", "")
            dgLV.Columns("stoitmuomPrice4").DefaultCellStyle.Format = "#,##0.00##;-#,##0.00##"
            dgLV.Columns("stoitmuomPrice4").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgLV.Columns("stoitmuomPrice4").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        End If

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)

        ' At this point there are no rows yet, so the load handler fits the columns again after
        ' DispDetail.
        clsLV.LVAutoColumn(Me.dgLV)
    End Sub

    ''' <summary>
    ''' Checks each real row in grid order and stops at the first failure with a message and False.
    ''' A unit must be non-empty, and mdVal of the rate must be above zero. On success the caller's
    ''' reference list is replaced by the working table.
    ''' </summary>
    Private Function Save() As Boolean
        Save = False

        For i As Integer = 0 To dgLV.RowCount - 1
            If Not dgLV.Rows(i).IsNewRow Then
                ' OrElse stops a DBNull cell from reaching the comparison with "".
                If dgLV.Rows(i).Cells("stoitmuomUnit").Value Is DBNull.Value OrElse dgLV.Rows(i).Cells("stoitmuomUnit").Value = "" Then
                    MsgBox(mdTools.mdGetLangString("Global", "UnitNameCannotEmpty", ""), MsgBoxStyle.Exclamation)
                    Exit Function
                End If
                ' Only values of zero or below are rejected, so a rate of 0.5 passes here.
                If mdUtil.mdVal(dgLV.Rows(i).Cells("stoitmuomRate").Value) <= 0 Then
                    MsgBox(mdTools.mdGetLangString("Global", "RateValueMustGreaterThanOrEqualTo1", ""), MsgBoxStyle.Exclamation)
                    Exit Function
                End If
            End If
        Next
        ' Merge in DispDetail copied the old list's rows into _dtList, so the old table is
        ' disposed before _dtRefList is pointed at the table bound to the grid.
        If _dtRefList IsNot Nothing Then
            _dtRefList.Dispose()
            _dtRefList = Nothing
        End If
        _dtRefList = _dtList

        Save = True

    End Function

    ''' <summary>
    ''' Makes the sell-default and purchase-default columns behave like option buttons, one checked
    ''' row per column. Clicking an unchecked cell clears that column in every row and checks the
    ''' clicked one. Example: if row 2 is the sell default and row 0 is clicked, row 2 becomes False
    ''' and row 0 True. Clicking an already checked cell changes nothing.
    ''' </summary>
    Private Sub dgLV_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgLV.CellContentClick
        ' Header clicks report row index -1.
        If e.RowIndex < 0 Then Exit Sub
        If dgLV.Columns(e.ColumnIndex).Name = "stoitmuomSpyDefault" OrElse dgLV.Columns(e.ColumnIndex).Name = "stoitmuomPchDefault" Then
            If dgLV.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = False Then
                For i As Integer = 0 To dgLV.Rows.Count - 1
                    dgLV.Rows(i).Cells(e.ColumnIndex).Value = False
                Next
                dgLV.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = True
            End If
        End If
    End Sub

    Private Sub dgLV_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgLV.CellEndEdit

    End Sub

    ''' <summary>
    ''' Set to the current row index plus one whenever a price, rate, unit or barcode edit is
    ''' checked, so the starting value of 0 is distinct from row 0.
    ''' </summary>
    Dim _bLVDirtyRow As Integer = 0
    ''' <summary>
    ''' Runs only when a cell is actually being edited, and picks its rule from the current cell's
    ''' column name. Each rejection reselects the cell, reopens the editor and cancels validation,
    ''' so focus stays on the bad value.
    ''' </summary>
    Private Sub dgLV_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dgLV.CellValidating
        If dgLV.EditingControl IsNot Nothing Then
            If dgLV.Columns(dgLV.CurrentCell.ColumnIndex).Name = "stoitmuomMvAvg" OrElse dgLV.Columns(dgLV.CurrentCell.ColumnIndex).Name = "stoitmuomCostPrice" OrElse dgLV.Columns(dgLV.CurrentCell.ColumnIndex).Name = "stoitmuomPrice" OrElse dgLV.Columns(dgLV.CurrentCell.ColumnIndex).Name = "stoitmuomPrice1" OrElse dgLV.Columns(dgLV.CurrentCell.ColumnIndex).Name = "stoitmuomPrice2" OrElse dgLV.Columns(dgLV.CurrentCell.ColumnIndex).Name = "stoitmuomPrice3" OrElse dgLV.Columns(dgLV.CurrentCell.ColumnIndex).Name = "stoitmuomPrice4" Then
                _bLVDirtyRow = dgLV.CurrentCell.RowIndex + 1
                ' Replaces the typed text with its mdVal result, so the cell commits a normalised
                ' number.
                dgLV.EditingControl.Text = mdUtil.mdVal(dgLV.EditingControl.Text)
            ElseIf dgLV.Columns(dgLV.CurrentCell.ColumnIndex).Name = "stoitmuomRate" Then
                _bLVDirtyRow = dgLV.CurrentCell.RowIndex + 1
                ' Only an exact zero is stopped here. Negative rates are caught later by Save.
                If mdUtil.mdVal(dgLV.EditingControl.Text) = 0 Then
                    MsgBox(mdTools.mdGetLangString("Global", "RateValueMustGreaterThanOrEqualTo1", ""), MsgBoxStyle.Exclamation)
                    dgLV.Rows(e.RowIndex).Cells(e.ColumnIndex).Selected = True
                    dgLV.BeginEdit(True)
                    e.Cancel = True
                Else
                    dgLV.EditingControl.Text = mdUtil.mdVal(dgLV.EditingControl.Text)
                End If
            ElseIf dgLV.Columns(dgLV.CurrentCell.ColumnIndex).Name = "stoitmuomUnit" Then
                ' An empty unit name is refused before the duplicate check runs.
                If dgLV.EditingControl.Text = "" Then
                    MsgBox(mdTools.mdGetLangString("Global", "UnitNameCannotEmpty", ""), MsgBoxStyle.Exclamation)
                    dgLV.Rows(e.RowIndex).Cells(e.ColumnIndex).Selected = True
                    dgLV.BeginEdit(True)
                    e.Cancel = True
                ElseIf CheckDuplicate(e.RowIndex, Me.dgLV.EditingControl.Text, "stoitmuomUnit") = False Then
                    dgLV.Rows(e.RowIndex).Cells(e.ColumnIndex).Selected = True
                    dgLV.BeginEdit(True)
                    e.Cancel = True
                Else
                    e.Cancel = False
                    _bLVDirtyRow = dgLV.CurrentCell.RowIndex + 1
                End If
            ElseIf dgLV.Columns(dgLV.CurrentCell.ColumnIndex).Name = "stoitmuomBarCode" Then
                ' An empty barcode is accepted and skips the duplicate check, so any number of
                ' rows may have no barcode.
                If Me.dgLV.EditingControl.Text <> "" Then
                    If CheckDuplicate(e.RowIndex, Me.dgLV.EditingControl.Text, "stoitmuomBarCode") = False Then
                        dgLV.Rows(e.RowIndex).Cells(e.ColumnIndex).Selected = True
                        dgLV.BeginEdit(True)
                        e.Cancel = True
                    Else
                        e.Cancel = False
                        _bLVDirtyRow = dgLV.CurrentCell.RowIndex + 1
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True when szValue is unique in szColName among all other real rows, compared without
    ''' regard to case. Example: typing "box" while another row holds "BOX" gives False. A unit name
    ''' equal to txtBaseUnit's text is also rejected. The matching message is shown here before
    ''' False is returned.
    ''' </summary>
    Private Function CheckDuplicate(nRow As Integer, szValue As String, szColName As String) As Boolean
        CheckDuplicate = False

        Dim gError As String = ""
        If szColName = "stoitmuomUnit" Then
            gError = "UnitNameExists"
        Else
            gError = "BarcodeExists"
        End If
        If szColName = "stoitmuomUnit" AndAlso szValue.ToLower = Me.txtBaseUnit.Text.ToLower Then
            MsgBox(mdTools.mdGetLangString("Global", gError, ""), MsgBoxStyle.Exclamation)
            Exit Function
        End If

        ' nRow is skipped so that re-entering a row's own value is not reported as a duplicate.
        For i As Integer = 0 To dgLV.Rows.Count - 1
            If i <> nRow Then
                If Not dgLV.Rows(i).IsNewRow Then
                    ' A DBNull cell converts to an empty string, so it matches only an empty
                    ' szValue.
                    If dgLV.Rows(i).Cells(szColName).Value.ToString.ToLower = szValue.ToLower Then
                        MsgBox(mdTools.mdGetLangString("Global", gError, ""), MsgBoxStyle.Exclamation)
                        Exit Function
                    End If
                End If
            End If
        Next i

        CheckDuplicate = True

    End Function

    ''' <summary>
    ''' Acts on the row of the first selected cell. It does nothing for an empty grid, a grid
    ''' holding only the new-row placeholder, or a selected placeholder row.
    ''' </summary>
    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click
        If dgLV.Rows.Count = 0 Then Exit Sub
        If dgLV.Rows.Count = 1 AndAlso dgLV.Rows(0).IsNewRow Then Exit Sub
        If dgLV.SelectedCells.Count > 0 AndAlso dgLV.Rows(dgLV.SelectedCells(0).RowIndex).IsNewRow Then Exit Sub
        If dgLV.SelectedCells.Count <> 0 Then
            ' Rows flagged "P" by DispDetail are referenced by a BOM row and are kept. Any other
            ' row is removed from the grid, and through the bound view from _dtList.
            If dgLV.Rows(dgLV.SelectedCells(0).RowIndex).Cells("InUses").Value IsNot DBNull.Value AndAlso dgLV.Rows(dgLV.SelectedCells(0).RowIndex).Cells("InUses").Value = "P" Then
                MsgBox(mdTools.mdGetLangString("Global", "SelectedItemUsedInBOMCannotDelete", ""), MsgBoxStyle.Exclamation)
                Exit Sub
            Else
                dgLV.Rows.RemoveAt(dgLV.SelectedCells(0).RowIndex)
            End If
        End If
    End Sub
End Class

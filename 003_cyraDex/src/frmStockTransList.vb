''' <summary>
''' Shows per-item stock movement for one kitchen over a chosen date and time range, and a second
''' grid with the single transactions of the selected item. On load the form builds both grids'
''' columns over DataTables it owns, fills the kitchen list and the filter choices, sets _bInit and
''' runs the first query. DispDetail refills lcdtList from SQL that clsCommon.SQLStoreTransList
''' builds. Selecting a summary row, or changing the transaction-type filter, makes
''' dgLV_SelectionChanged query VStoTrans for that item into _dtDtl and label each row's type.
''' _bhdrLoading stops detail queries while the summary is being refilled, and a row context menu
''' prints the whole list as fixed-width text lines.
''' </summary>
Public Class frmStockTransList
    ''' <summary>
    ''' Summary rows bound to dgLV through a DataView. Its columns are created once in InitListItem,
    ''' and DispDetail only clears and refills rows, so the grid columns styled there stay in place
    ''' across searches.
    ''' </summary>
    Public lcdtList As New DataTable
    ''' <summary>
    ''' Transaction rows of the selected item, bound to dgDtl. Its columns are created once in
    ''' InitListItem_Dtl, and dgLV_SelectionChanged clears and refills it on every query.
    ''' </summary>
    Public _dtDtl As New DataTable
    ''' <summary>
    ''' False until Load has run InitVal. Until then dgLV_SelectionChanged does nothing, so
    ''' selection events raised while the grids are bound, and the filter index change made in
    ''' InitVal, run no query against half-built controls.
    ''' </summary>
    Public _bInit As Boolean = False
    ''' <summary>
    ''' True while DispDetail clears and refills lcdtList, so selection events raised by that refill
    ''' don't query details for rows that are being replaced.
    ''' </summary>
    Private _bhdrLoading As Boolean = False

    Private Sub frmStockTransList_Load(sender As Object, e As EventArgs) Handles Me.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmStockTransList))

        ' Order matters: dgLV's columns must exist before the cost-column toggle and the first
        ' query address them by name, and cbKtn must be filled before DispDetail reads its
        ' SelectedValue.
        InitListStyle()
        InitListStyle_Dtl(Me.dgDtl)
        InitListItem()
        InitListItem_Dtl()
        InitKitchen()

        InitVal()
        ' Set only after InitVal, so the SelectedIndexChanged raised by cbFilter.SelectedIndex = 0
        ' reaches dgLV_SelectionChanged while it is still gated off.
        _bInit = True

        ' Applies the checkbox's starting state to the cost columns once, because CheckedChanged
        ' fires only when the state actually changes.
        ckShowCost_CheckedChanged(Nothing, Nothing)
        DispDetail()
    End Sub
    ''' <summary>
    ''' The detail grid wraps row text and sizes each row to its content, so long item names or
    ''' creator names spread over several lines. Like the summary grid it is read-only, with single
    ''' full-row selection.
    ''' </summary>
    Private Sub InitListStyle_Dtl(dgLV As DataGridView)
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False

        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgLV.AllowUserToResizeRows = True

        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = False
        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False
        dgLV.AllowUserToDeleteRows = False
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = True
    End Sub
    ''' <summary>
    ''' The summary grid keeps one fixed-height line per item: no wrapping and no row resizing.
    ''' </summary>
    Private Sub InitListStyle()
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False

        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.AllowUserToResizeRows = False

        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = False
        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False
        dgLV.AllowUserToDeleteRows = False
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = True
    End Sub
    ''' <summary>
    ''' Loads every kitchen ordered by ktnIndex. ValueMember and DisplayMember are set before
    ''' DataSource so the binding uses them from the start, and DispDetail passes the selected ktnid
    ''' to the summary query.
    ''' </summary>
    Private Sub InitKitchen()
        Dim lcDt As New DataTable
        Dim lcK As String = " Select  * from TKitchen Order by ktnIndex"
        mdSqlComm.mdSQLFillData(lcK, lcDt, False, Nothing)

        cbKtn.ValueMember = "ktnid"
        cbKtn.DisplayMember = "ktnName"

        cbKtn.DataSource = lcDt
    End Sub
    ''' <summary>
    ''' Sets the picker formats and the choices of both combo boxes. Both combo boxes raise
    ''' SelectedIndexChanged here, which is why _bInit is still false at this point.
    ''' </summary>
    Private Sub InitVal()
        dpFrom.Format = DateTimePickerFormat.Custom
        dpFrom.CustomFormat = "dd/MM/yyyy"
        dpTo.Format = DateTimePickerFormat.Custom
        dpTo.CustomFormat = "dd/MM/yyyy"

        dpTimeFrom.Format = DateTimePickerFormat.Custom
        dpTimeTo.Format = DateTimePickerFormat.Custom
        dpTimeFrom.CustomFormat = mdConst.gszTimeFormat
        dpTimeTo.CustomFormat = mdConst.gszTimeFormat
        ' Only the hour and minute of these pickers are read later, so the year 2000 date just
        ' carries the time. The range starts at a whole day, 00:00 to 23:59.
        dpTimeFrom.Value = New DateTime(2000, 1, 1, 0, 0, 0)
        dpTimeTo.Value = New DateTime(2000, 1, 1, 23, 59, 59)

        ' The selected index, not the text, is passed to SQLStoreTransList, so the order of these
        ' three entries is what the query sees.
        cbView.Items.Add("Hide Zero Item")
        cbView.Items.Add("Hide Zero Balance")
        cbView.Items.Add("Show All")
        cbView.SelectedIndex = 0

        ' Entries are matched by their text in dgLV_SelectionChanged. Index 0, "All", adds no type
        ' condition.
        cbFilter.Items.Add("All")
        cbFilter.Items.Add("Stock Out")
        cbFilter.Items.Add("Voided Stock")
        cbFilter.Items.Add("Stock In")
        cbFilter.Items.Add("Adjustment")
        cbFilter.Items.Add("Voided Adjustment")
        cbFilter.Items.Add("Transfer")
        cbFilter.SelectedIndex = 0
    End Sub
    Private Sub InitListItem()

        ' The view is made over the empty table and the grid is bound to the view. AllowNew False
        ' keeps the grid from offering a new-row line.
        Dim dv As New DataView(lcdtList)
        lcdtList.Columns.Add("stoitmid", System.Type.GetType("System.Int32"))
        lcdtList.Columns.Add("stoitmCatid", System.Type.GetType("System.Int32"))
        lcdtList.Columns.Add("ktnid", System.Type.GetType("System.Int32"))
        lcdtList.Columns.Add("ktnName", System.Type.GetType("System.String"))
        lcdtList.Columns.Add("stoitmCatName", System.Type.GetType("System.String"))
        lcdtList.Columns.Add("stoitmName", System.Type.GetType("System.String"))
        lcdtList.Columns.Add("CF", System.Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("CFCost", System.Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("TransInvQty", System.Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("TransInvSumPrice", System.Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("TransInvCost", System.Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("TransRecvQty", System.Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("TransRecvCost", System.Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("TransAdjQty", System.Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("TransAdjCost", System.Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("TransferQty", System.Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("TransferCost", System.Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("TransVoidQty", System.Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("TransVoidCost", System.Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("TransRefundQty", System.Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("TransRefundCost", System.Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("BL", System.Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("BLCost", System.Type.GetType("System.Decimal"))
        dv.AllowNew = False
        ' Binding generates one grid column per DataTable column, named after it, which is what
        ' the lines below look up by name. AutoGenerateColumns is turned off afterwards, and the
        ' generated columns stay.
        dgLV.DataSource = dv

        dgLV.AutoGenerateColumns = False
        ' The id columns are hidden but still in the grid. dgLV_SelectionChanged reads stoitmid
        ' from the selected row.
        dgLV.Columns("stoitmid").Visible = False
        dgLV.Columns("stoitmCatid").Visible = False
        dgLV.Columns("ktnid").Visible = False

        dgLV.Columns("ktnName").HeaderText = mdTools.mdGetLangString(Me.Name, "ktnName", "")
        dgLV.Columns("stoitmCatName").HeaderText = mdTools.mdGetLangString(Me.Name, "stoitmCatName", "")
        dgLV.Columns("stoitmName").HeaderText = mdTools.mdGetLangString(Me.Name, "stoitmName", "")

        ' The quantity format shows up to four decimals without thousands separators; for example
        ' 1234.5 shows as 1234.5 and 2 as 2.
        dgLV.Columns("CF").HeaderText = mdTools.mdGetLangString(Me.Name, "CF", "")
        dgLV.Columns("CF").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("CF").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("CF").DefaultCellStyle.Format = "##0.####"

        dgLV.Columns("BL").HeaderText = mdTools.mdGetLangString(Me.Name, "BL", "")
        dgLV.Columns("BL").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("BL").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("BL").DefaultCellStyle.Format = "##0.####"


        dgLV.Columns("CFCost").HeaderText = mdTools.mdGetLangString(Me.Name, "CFCost", "")
        dgLV.Columns("CFCost").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("CFCost").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        ' The cost format always shows two decimals with thousands separators; for example -1234.5
        ' shows as -1,234.50.
        dgLV.Columns("CFCost").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"

        dgLV.Columns("BLCost").HeaderText = mdTools.mdGetLangString(Me.Name, "BLCost", "")
        dgLV.Columns("BLCost").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("BLCost").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("BLCost").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"

        dgLV.Columns("TransInvCost").HeaderText = mdTools.mdGetLangString(Me.Name, "TransInvCost", "")
        dgLV.Columns("TransInvCost").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TransInvCost").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TransInvCost").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"

        ' This header takes its text from the TotalSellingPrice language key rather than a key
        ' named after the column.
        dgLV.Columns("TransInvSumPrice").HeaderText = mdTools.mdGetLangString(Me.Name, "TotalSellingPrice", "")
        dgLV.Columns("TransInvSumPrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TransInvSumPrice").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TransInvSumPrice").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"

        dgLV.Columns("TransRecvCost").HeaderText = mdTools.mdGetLangString(Me.Name, "TransRecvCost", "")
        dgLV.Columns("TransRecvCost").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TransRecvCost").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TransRecvCost").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"

        dgLV.Columns("TransAdjCost").HeaderText = mdTools.mdGetLangString(Me.Name, "TransAdjCost", "")
        dgLV.Columns("TransAdjCost").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TransAdjCost").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TransAdjCost").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"

        dgLV.Columns("TransferCost").HeaderText = mdTools.mdGetLangString(Me.Name, "TransferCost", "")
        dgLV.Columns("TransferCost").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TransferCost").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TransferCost").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"

        dgLV.Columns("TransVoidCost").HeaderText = mdTools.mdGetLangString(Me.Name, "TransVoidCost", "")
        dgLV.Columns("TransVoidCost").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TransVoidCost").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TransVoidCost").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"
        dgLV.Columns("TransRefundCost").HeaderText = mdTools.mdGetLangString(Me.Name, "TransRefundCost", "")
        dgLV.Columns("TransRefundCost").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TransRefundCost").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TransRefundCost").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"

        dgLV.Columns("TransInvQty").HeaderText = mdTools.mdGetLangString(Me.Name, "TransInvQty", "")
        dgLV.Columns("TransInvQty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TransInvQty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TransInvQty").DefaultCellStyle.Format = "##0.####"

        dgLV.Columns("TransRecvQty").HeaderText = mdTools.mdGetLangString(Me.Name, "TransRecvQty", "")
        dgLV.Columns("TransRecvQty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TransRecvQty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TransRecvQty").DefaultCellStyle.Format = "##0.####"

        dgLV.Columns("TransAdjQty").HeaderText = mdTools.mdGetLangString(Me.Name, "TransAdjQty", "")
        dgLV.Columns("TransAdjQty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TransAdjQty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TransAdjQty").DefaultCellStyle.Format = "##0.####"

        dgLV.Columns("TransVoidQty").HeaderText = mdTools.mdGetLangString(Me.Name, "TransVoidQty", "")
        dgLV.Columns("TransVoidQty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TransVoidQty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TransVoidQty").DefaultCellStyle.Format = "##0.####"
        dgLV.Columns("TransRefundQty").HeaderText = mdTools.mdGetLangString(Me.Name, "TransRefundQty", "")
        dgLV.Columns("TransRefundQty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TransRefundQty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TransRefundQty").DefaultCellStyle.Format = "##0.####"

        dgLV.Columns("TransferQty").HeaderText = mdTools.mdGetLangString(Me.Name, "TransferQty", "")
        dgLV.Columns("TransferQty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TransferQty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TransferQty").DefaultCellStyle.Format = "##0.####"

        ' The same alternating row colour is used in the detail grid.
        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)
    End Sub
    Private Sub InitListItem_Dtl()
        ' Same pattern as the summary: columns are added to the table behind an existing view,
        ' then the view is bound and the generated columns are styled by name.
        Dim dvDtl As New DataView(_dtDtl)
        _dtDtl.Columns.Add("StoTransTypeName", System.Type.GetType("System.String"))
        _dtDtl.Columns.Add("mnitmName", System.Type.GetType("System.String"))
        _dtDtl.Columns.Add("StoTransQty", System.Type.GetType("System.Decimal"))
        _dtDtl.Columns.Add("StoTransType", System.Type.GetType("System.Int32"))
        _dtDtl.Columns.Add("StoTransCreateDate", System.Type.GetType("System.DateTime"))
        _dtDtl.Columns.Add("Creator", System.Type.GetType("System.String"))
        dvDtl.AllowNew = True

        dgDtl.DataSource = dvDtl
        dgDtl.AutoGenerateColumns = False
        ' StoTransType stays in the table, hidden, because dgLV_SelectionChanged reads it to fill
        ' StoTransTypeName.
        dgDtl.Columns("StoTransType").Visible = False
        dgDtl.Columns("mnitmName").HeaderText = mdTools.mdGetLangString(Me.Name, "mnitmName", "")

        dgDtl.Columns("StoTransQty").HeaderText = mdTools.mdGetLangString(Me.Name, "StoTransQty", "")
        dgDtl.Columns("StoTransQty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgDtl.Columns("StoTransQty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgDtl.Columns("StoTransQty").DefaultCellStyle.Format = "##0.####"

        dgDtl.Columns("StoTransCreateDate").HeaderText = mdTools.mdGetLangString(Me.Name, "StoTransCreateDate", "")
        dgDtl.Columns("StoTransCreateDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgDtl.Columns("StoTransCreateDate").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        ' The date column uses the program-wide short date-time format.
        dgDtl.Columns("StoTransCreateDate").DefaultCellStyle.Format = mdConst.gszDateTimeShortFormat

        dgDtl.Columns("Creator").HeaderText = mdTools.mdGetLangString(Me.Name, "Creator", "")

        dgDtl.Columns("StoTransTypeName").HeaderText = mdTools.mdGetLangString(Me.Name, "StoTransTypeName", "")

        dgDtl.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)
    End Sub
    Private Sub LVRefresh()

        If dgLV.Rows.Count > 0 Then
            For intC = 0 To dgLV.Rows.Count - 1
            Next
        End If
    End Sub
    ''' <summary>
    ''' Refreshes the summary for the chosen kitchen, range and view mode, then reloads the details
    ''' for whichever row ends up selected.
    ''' </summary>
    Private Sub DispDetail()
        _bhdrLoading = True
        Dim lcdtSto As New DataTable
        ' The date comes from the date picker and the hour and minute from the time picker, with
        ' seconds dropped. For example, 05/03 with 08:30:45 gives 05/03 08:30:00, and the default
        ' end time 23:59:59 becomes 23:59:00.
        Dim dtFrom As DateTime = New DateTime(dpFrom.Value.Year, dpFrom.Value.Month, dpFrom.Value.Day, dpTimeFrom.Value.Hour, dpTimeFrom.Value.Minute, 0)
        Dim dtTo As DateTime = New DateTime(dpTo.Value.Year, dpTo.Value.Month, dpTo.Value.Day, dpTimeTo.Value.Hour, dpTimeTo.Value.Minute, 0)
        mdUtil.mdWait(True)
        Try
            ' The summary SQL also takes the program's branch id, gnBchid. CInt of the kitchen
            ' combo's value turns Nothing into 0 when no kitchen is selected.
            Dim sql As String = clsCommon.SQLStoreTransList(dtFrom, dtTo, cbView.SelectedIndex, CInt(cbKtn.SelectedValue), mdConst.gnBchid, False, "", False)
            ' Both tables are cleared before the fill, so detail rows of the previous item never
            ' sit beside a new summary.
            lcdtList.Clear()
            _dtDtl.Clear()
            mdSqlComm.mdSQLFillData(sql, lcdtList, False, Nothing)
            ' Cleared before the direct call below so that call is not blocked by the loading
            ' guard.
            _bhdrLoading = False
            LVRefresh()
            clsLV.LVAutoColumn(dgLV)
            ' Called directly so the detail grid follows the newly filled summary, whatever
            ' selection events the refill raised while the guard was set.
            dgLV_SelectionChanged(Nothing, Nothing)
        Catch ex As Exception
            ' The error is logged and swallowed. The grids keep whatever the clear and the partial
            ' fill left in them.
            clsCommon.LogException("DispDetail - clsCommon.SQLStoreTransList(dtFrom, dtTo, cbView.SelectedIndex, cbKtn.SelectedValue)", ex, "")
        Finally
            ' The wait state and the loading flag are cleared whether or not the query throws.
            _bhdrLoading = False
            mdUtil.mdWait(False)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the transactions of the selected summary item, limited by the type filter and the
    ''' picker dates, and names each transaction's type.
    ''' </summary>
    Private Sub dgLV_SelectionChanged(sender As Object, e As EventArgs) Handles dgLV.SelectionChanged
        Dim sqlWCls As String
        ' Runs only after Load has finished, outside a summary refill, and with a row selected.
        ' Otherwise the detail grid is left unchanged.
        If _bInit AndAlso Not _bhdrLoading AndAlso dgLV.SelectedRows.Count <> 0 Then
            ' "All" is compared as a literal; the other choices are compared to language strings.
            ' When the text matches none of them, the method leaves before clearing, so the
            ' previous detail rows stay.
            If cbFilter.Text = "All" Then
                sqlWCls = ""
            ElseIf cbFilter.Text = mdTools.mdGetLangString(Me.Name, "enumStoTransTypeTransInv", "") Then
                ' Each type clause ends with " AND " so the date condition appended below joins
                ' it. With "All" the prefix is empty and the date condition starts the WHERE.
                sqlWCls = "(StoTransType=" & CInt(mdConst.enumStoTransType.TransInvMn) & " or StoTransType=" & CInt(mdConst.enumStoTransType.TransInvSto) & ") AND "
            ElseIf cbFilter.Text = mdTools.mdGetLangString(Me.Name, "enumStoTransTypeTransVoidInv", "") Then
                sqlWCls = "(StoTransType=" & CInt(mdConst.enumStoTransType.TransVoidInvMn) & " or StoTransType=" & CInt(mdConst.enumStoTransType.TransVoidInvSto) & ") AND "
            ElseIf cbFilter.Text = mdTools.mdGetLangString(Me.Name, "enumStoTransTypeRecvItem", "") Then
                sqlWCls = "StoTransType=" & CInt(mdConst.enumStoTransType.RecvItem) & " AND "
            ElseIf cbFilter.Text = mdTools.mdGetLangString(Me.Name, "enumStoTransTypeStoAdj", "") Then
                sqlWCls = "StoTransType=" & CInt(mdConst.enumStoTransType.StoAdj) & " AND "
            ElseIf cbFilter.Text = mdTools.mdGetLangString(Me.Name, "enumStoTransTypeStoAdjVoid", "") Then
                sqlWCls = "StoTransType=" & CInt(mdConst.enumStoTransType.StoAdjVoid) & " AND "
            ElseIf cbFilter.Text = mdTools.mdGetLangString(Me.Name, "enumStoTransTypeStoTransSrc", "") Then
                ' The transfer choice takes both the source and the destination side of a
                ' transfer.
                sqlWCls = "(StoTransType=" & CInt(mdConst.enumStoTransType.StoTransSrc) & " OR " & " StoTransType=" & CInt(mdConst.enumStoTransType.StoTransDst) & ") AND "
            Else
                Exit Sub
            End If
            ' The date condition comes from SQLGetDayShiftedTime using only the date pickers'
            ' values. Unlike DispDetail, the time pickers are not read here.
            sqlWCls += " StoTransCreateDate " & clsCommon.SQLGetDayShiftedTime(dpFrom.Value, dpTo.Value, False, True)
            ' The item id is read from the hidden stoitmid cell of the first selected row, and the
            ' rows come back in creation order.
            Dim sql As String = "select * from VStoTrans where " & sqlWCls & " AND stoitmid=" & dgLV.SelectedRows(0).Cells("stoitmid").Value & " Order by StoTransCreateDate"

            _dtDtl.Clear()
            mdSqlComm.mdSQLFillData(sql, _dtDtl, False, Nothing)

            ' Maps each row's type code to its language name; invoice and voided-invoice types
            ' share one name for their two codes. A code matched by no branch leaves
            ' StoTransTypeName empty.
            For intC = 0 To _dtDtl.Rows.Count - 1
                If _dtDtl.Rows(intC).Item("StoTransType") = mdConst.enumStoTransType.TransInvMn Or
                        _dtDtl.Rows(intC).Item("StoTransType") = mdConst.enumStoTransType.TransInvSto Then
                    _dtDtl.Rows(intC).Item("StoTransTypeName") = mdTools.mdGetLangString(Me.Name, "enumStoTransTypeTransInv", "")
                ElseIf _dtDtl.Rows(intC).Item("StoTransType") = mdConst.enumStoTransType.TransVoidInvMn Or
                        _dtDtl.Rows(intC).Item("StoTransType") = mdConst.enumStoTransType.TransVoidInvSto Then
                    _dtDtl.Rows(intC).Item("StoTransTypeName") = mdTools.mdGetLangString(Me.Name, "enumStoTransTypeTransVoidInv", "")
                ElseIf _dtDtl.Rows(intC).Item("StoTransType") = mdConst.enumStoTransType.RecvItem Then
                    _dtDtl.Rows(intC).Item("StoTransTypeName") = mdTools.mdGetLangString(Me.Name, "enumStoTransTypeRecvItem", "")
                ElseIf _dtDtl.Rows(intC).Item("StoTransType") = mdConst.enumStoTransType.StoAdj Then
                    _dtDtl.Rows(intC).Item("StoTransTypeName") = mdTools.mdGetLangString(Me.Name, "enumStoTransTypeStoAdj", "")
                ElseIf _dtDtl.Rows(intC).Item("StoTransType") = mdConst.enumStoTransType.StoAdjVoid Then
                    _dtDtl.Rows(intC).Item("StoTransTypeName") = mdTools.mdGetLangString(Me.Name, "enumStoTransTypeStoAdjVoid", "")
                ElseIf _dtDtl.Rows(intC).Item("StoTransType") = mdConst.enumStoTransType.StoTransSrc Then
                    _dtDtl.Rows(intC).Item("StoTransTypeName") = mdTools.mdGetLangString(Me.Name, "enumStoTransTypeStoTransSrc", "")
                ElseIf _dtDtl.Rows(intC).Item("StoTransType") = mdConst.enumStoTransType.StoTransDst Then
                    _dtDtl.Rows(intC).Item("StoTransTypeName") = mdTools.mdGetLangString(Me.Name, "enumStoTransTypeStoTransDst", "")
                End If

            Next
            ' Columns are re-fitted after every fill, since the content widths change with each
            ' item.
            clsLV.LVAutoColumn(dgDtl)

        End If
    End Sub
    ''' <summary>
    ''' Re-runs the summary query with the current kitchen, dates, times and view mode.
    ''' </summary>
    Private Sub btSch_Click(sender As Object, e As EventArgs) Handles btSch.Click
        DispDetail()
    End Sub
    ''' <summary>
    ''' Changing the filter only requeries the details of the selected item. The summary is not
    ''' reloaded.
    ''' </summary>
    Private Sub cbFilter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbFilter.SelectedIndexChanged
        dgLV_SelectionChanged(Nothing, Nothing)
    End Sub

    Private Sub ckShowCost_CheckedChanged(sender As Object, e As EventArgs) Handles ckShowCost.CheckedChanged
        ' Only these eight columns follow the checkbox. Other columns keep their current
        ' visibility.
        dgLV.Columns("CFCost").Visible = ckShowCost.Checked
        dgLV.Columns("BLCost").Visible = ckShowCost.Checked
        dgLV.Columns("TransInvCost").Visible = ckShowCost.Checked
        dgLV.Columns("TransRecvCost").Visible = ckShowCost.Checked
        dgLV.Columns("TransAdjCost").Visible = ckShowCost.Checked
        dgLV.Columns("TransferCost").Visible = ckShowCost.Checked
        dgLV.Columns("TransVoidCost").Visible = ckShowCost.Checked
        dgLV.Columns("TransRefundCost").Visible = ckShowCost.Checked
    End Sub

    ''' <summary>
    ''' Records the row under the pointer in the menu's Tag. The Opening handler needs that Tag
    ''' before it lets the menu open.
    ''' </summary>
    Private Sub dgLV_RowContextMenuStripNeeded(sender As Object, e As DataGridViewRowContextMenuStripNeededEventArgs) Handles dgLV.RowContextMenuStripNeeded
        cmLV.Tag = e.RowIndex
    End Sub

    Private Sub dgLV_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgLV.CellMouseDown
        ' Mono's DataGridView raises no RowContextMenuStripNeeded: a right-click on a row tells the menu its row.
        If e.Button = MouseButtons.Right AndAlso e.RowIndex >= 0 Then cmLV.Tag = e.RowIndex
    End Sub

    ''' <summary>
    ''' With no recorded row the menu is cancelled, so it opens only over a data row.
    ''' </summary>
    Private Sub cmLVHdr_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmLV.Opening
        If cmLV.Tag Is Nothing Then
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Clearing the Tag on close means the next opening needs a fresh row click or a new request.
    ''' The stored index only gates the menu; both print actions print every row of lcdtList.
    ''' </summary>
    Private Sub cmLVHdr_Closed(sender As Object, e As ToolStripDropDownClosedEventArgs) Handles cmLV.Closed
        cmLV.Tag = Nothing
    End Sub

    ''' <summary>
    ''' Prints the selling-price list.
    ''' </summary>
    Private Sub cmLVPrintSales_Click(sender As Object, e As EventArgs) Handles cmLVPrintSales.Click
        PrintData(mdConst.enumPntDrw.StockTransactionTotalSellingPrice)
    End Sub

    ''' <summary>
    ''' Prints the stock movement list.
    ''' </summary>
    Private Sub cmLVPrintList_Click(sender As Object, e As EventArgs) Handles cmLVPrintList.Click
        PrintData(mdConst.enumPntDrw.StockTransaction)
    End Sub
    ''' <summary>
    ''' Prints the listed items on this computer's printer for the list (TPntInfo piType PntDrw),
    ''' else its receipt printer: the item list shows each item's stock brought forward, in, out
    ''' and balance; the selling-price list each item's sales quantity and amount on the receipts not
    ''' voided, with the total.
    ''' </summary>
    Private Function PrintData(ByVal PntDrw As mdConst.enumPntDrw) As Boolean
        ' Builds the printout as plain text lines: title, kitchen, date range, a 40-dash rule,
        ' column headings, one line per item, another rule, an optional total and a footer.
        Dim lstLine As New List(Of String)
        Dim bSales As Boolean = (PntDrw = mdConst.enumPntDrw.StockTransactionTotalSellingPrice)
        lstLine.Add(If(bSales, "STOCK TRANSACTION - SELLING PRICE", "STOCK TRANSACTION"))
        lstLine.Add(cbKtn.Text)
        lstLine.Add(dpFrom.Value.ToString("dd/MM/yyyy") & " - " & dpTo.Value.ToString("dd/MM/yyyy"))
        lstLine.Add(New String("-"c, 40))
        ' Both heading layouts add up to 40 characters, 24+6+10 and 22+6+6+6, matching the dash
        ' rules.
        lstLine.Add(If(bSales, "Item".PadRight(24) & "Qty".PadLeft(6) & "Amount".PadLeft(10), "Item".PadRight(22) & "B/F".PadLeft(6) & "Move".PadLeft(6) & "Bal".PadLeft(6)))
        Dim decTotal As Decimal = 0
        For Each dr As DataRow In lcdtList.Rows
            Dim szName As String = mdUtil.mdStr(dr("stoitmName"))
            If bSales Then
                ' The sales quantity is negated, so stock going out prints as a positive number;
                ' for example -3 prints as 3. Items with zero quantity are left off the sales
                ' list.
                Dim decQty As Decimal = -CDec(mdUtil.mdVal(dr("TransInvKeptQty")))
                If decQty = 0 Then Continue For
                Dim decAmt As Decimal = CDec(mdUtil.mdVal(dr("TransInvSumPrice")))
                decTotal += decAmt
                ' The name is cut to 23 characters and padded to 24, so at least one space
                ' separates it from the quantity. PadLeft never truncates, so a wider number makes
                ' the line longer than 40.
                lstLine.Add(Strings.Left(szName, 23).PadRight(24) & decQty.ToString("##0.##").PadLeft(6) & decAmt.ToString("#,##0.00").PadLeft(10))
            Else
                ' Movement is printed as balance minus brought-forward. For example, CF 10 and BL
                ' 7 print Move -3.
                Dim decCF As Decimal = CDec(mdUtil.mdVal(dr("CF")))
                Dim decBL As Decimal = CDec(mdUtil.mdVal(dr("BL")))
                ' In this layout the name is cut to 21 characters and padded to 22.
                lstLine.Add(Strings.Left(szName, 21).PadRight(22) & decCF.ToString("##0.##").PadLeft(6) & (decBL - decCF).ToString("##0.##").PadLeft(6) & decBL.ToString("##0.##").PadLeft(6))
            End If
        Next
        lstLine.Add(New String("-"c, 40))
        ' The total line is also 40 wide, 30 + 10, and sums only the items printed above.
        If bSales Then lstLine.Add("TOTAL".PadRight(30) & decTotal.ToString("#,##0.00").PadLeft(10))
        ' The footer carries the print time and the logged-in user's name.
        lstLine.Add("Printed " & Now.ToString("dd/MM/yyyy HH:mm") & " " & glUsrName)

        Dim dt As New DataTable
        ' Looks up the device set for this print type on this computer name. The values go in as
        ' query parameters, not by string concatenation.
        mdSQLFillParam(" SELECT TOP 1 piDevName FROM TPntInfo WHERE piType=@type AND piPCName=@pc ", dt, "@type", CInt(PntDrw), "@pc", Environment.MachineName)
        ' With no matching TPntInfo row an empty device name is passed, and the choice of printer
        ' is left to PrintLines.
        clsPrintShare.PrintLines(Me, lstLine, If(dt.Rows.Count > 0, mdUtil.mdStr(dt.Rows(0)(0)), ""), False)
        ' Returns True in every case; the result carries no print outcome.
        Return True
    End Function
End Class

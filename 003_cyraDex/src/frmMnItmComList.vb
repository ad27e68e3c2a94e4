' Lists either the menu items or the stock items of one kitchen in the dgLV grid. The user can
' add, edit, copy, delete, reorder, receive, transfer or move them. _FormType is set before the
' form loads, and it chooses which buttons show, which column set lcdtList gets and which query
' fills it. Load runs a fixed order: branch combo, buttons, grid style, columns, combo contents,
' then _bInit is set and DispDetail fills the grid. Afterward every combo change and dialog result
' comes back through a DispDetail_ method, which rebuilds the whole list when given 0 and
' refetches one row when given an id.
Imports System.Data.SqlClient
Public Class frmMnItmComList
    ''' <summary>
    ''' Backing table for dgLV, reached through a DataView. Its display columns are added once by
    ''' InitListItem_MnItem or InitListItem_StoItem. Query results are loaded into it by column
    ''' name, and the handlers read ids back from its hidden columns.
    ''' </summary>
    Public lcdtList As New DataTable
    ''' <summary>
    ''' Stays False until Load has filled the combos. The SelectedIndexChanged handlers raised while
    ''' InitComboBranch binds cbBch and LoadVal sets cbKitchen and cbView therefore do not query.
    ''' Load then calls DispDetail once itself.
    ''' </summary>
    Public _bInit As Boolean = False
    ''' <summary>
    ''' Maps each kitchen name shown in cbKitchen to its ktnid; the add, edit and copy handlers look
    ''' it up by cbKitchen.Text. Hashtable.Add throws on a key already present, so two kitchens of
    ''' gnBchid with the same name would stop LoadVal.
    ''' </summary>
    Private _htKtn As New Hashtable
    ''' <summary>
    ''' Read by btAdd_Click: when True, adding a menu item first shows dlgMnItmSetType to pick the
    ''' item type.
    ''' </summary>
    Private _bContainSetItm As Boolean = False
    Private _nBchid As Integer
    Private _dtGrpEdit As DataTable
    ''' <summary>
    ''' Must be set by the caller before the form loads, since Load reads it to pick buttons,
    ''' columns and query. TypeNon matches no branch anywhere, so the grid gets no columns and
    ''' DispDetail leaves at once.
    ''' </summary>
    Public _FormType As enumFormType
    ''' <summary>
    ''' TypeStoItem, TypeRecvStoItem, TypeStoTranfer and TypeReOrderStoItem use the stock column set
    ''' and queries. TypeMnItem and the three Sort modes use the menu ones.
    ''' </summary>
    Public Enum enumFormType
        TypeNon
        TypeMnItem
        TypeStoItem 'Only Stockitem.
        TypeRecvStoItem
        TypeReOrderStoItem
        TypeStoTranfer
        TypeMnItemSortOrder
        TypeMnItemSortKtn
        TypeMnItemSortRcp
    End Enum

    ''' <summary>
    ''' Columns must exist (InitListItem) before LoadVal selects combo entries and before DispDetail
    ''' fills lcdtList. _bInit is set only after LoadVal, so the selection events fired there are
    ''' ignored and only the final DispDetail loads data.
    ''' </summary>
    Private Sub frmMnItmComList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        Call mdTools.mdChgCulture(Me, GetType(frmMnItmComList))
        ' When gnBchid is 9999, the branch combo is shown and filled, and the DispDetail_ methods
        ' filter on its selected value. Otherwise it stays hidden and no branch condition is
        ' added.
        If gnBchid = 9999 Then
            Dim szSql As String = "SELECT bchinfoid as bchid FROM TBchInfo WHERE bchid=9999 and bchinfoActive=1"
            _dtGrpEdit = New DataTable
            Call mdSqlComm.mdSQLFillData(szSql, _dtGrpEdit, False, Nothing)
            Me.cbBch.Visible = True
            Me.lblBch.Visible = True
            InitComboBranch()
        Else
            cbBch.Visible = False
            lblBch.Visible = False
        End If
        _nBchid = gnBchid
        ' Each branch sets Visible from the negation of the very comparison it just tested, so
        ' every such Not expression is False. For example, in TypeStoItem only btRcvItem is hidden
        ' and add, edit, delete, up and down stay.
        If _FormType = enumFormType.TypeMnItem Then
            btRcvItem.Visible = Not _FormType = enumFormType.TypeMnItem
            btDn.Visible = Not _FormType = enumFormType.TypeMnItem
            btUp.Visible = Not _FormType = enumFormType.TypeMnItem
        ElseIf _FormType = enumFormType.TypeStoItem Then
            btRcvItem.Visible = Not _FormType = enumFormType.TypeStoItem
        ElseIf _FormType = enumFormType.TypeRecvStoItem Then          'Stock Recv
            btAdd.Visible = Not _FormType = enumFormType.TypeRecvStoItem
            btEdit.Visible = Not _FormType = enumFormType.TypeRecvStoItem
            btDel.Visible = Not _FormType = enumFormType.TypeRecvStoItem
            btDn.Visible = Not _FormType = enumFormType.TypeRecvStoItem
            btUp.Visible = Not _FormType = enumFormType.TypeRecvStoItem
            btRcvItem.Visible = True
        ElseIf _FormType = enumFormType.TypeStoTranfer Then         'Transfer Stock 
            btAdd.Visible = Not _FormType = enumFormType.TypeStoTranfer
            btEdit.Visible = Not _FormType = enumFormType.TypeStoTranfer
            btDel.Visible = Not _FormType = enumFormType.TypeStoTranfer
            btDn.Visible = Not _FormType = enumFormType.TypeStoTranfer
            btUp.Visible = Not _FormType = enumFormType.TypeStoTranfer
            ' In transfer mode the same button is relabeled and its Click handler opens the stock
            ' transfer dialog instead of the receive dialog.
            btRcvItem.Text = "Transfer"
            btRcvItem.Visible = True
        ElseIf _FormType = enumFormType.TypeReOrderStoItem Then 'Reorder Stock Item.
            btAdd.Visible = Not _FormType = enumFormType.TypeReOrderStoItem
            btEdit.Visible = Not _FormType = enumFormType.TypeReOrderStoItem
            btDel.Visible = Not _FormType = enumFormType.TypeReOrderStoItem
            btDn.Visible = Not _FormType = enumFormType.TypeReOrderStoItem
            btUp.Visible = Not _FormType = enumFormType.TypeReOrderStoItem
            ' _FormType cannot be TypeMnItem inside this branch, so this comparison is False and
            ' the view combo and its label are hidden. The reorder query ignores cbView.
            cbView.Visible = _FormType = enumFormType.TypeMnItem
            lbView.Visible = _FormType = enumFormType.TypeMnItem
            btRcvItem.Text = "Transfer"
            ' Bitwise test on glUsrLevel: when the LevelCanTransferStock bit is clear, the And
            ' gives 0 and the button is hidden.
            If (glUsrLevel And enumUsrLevel.LevelCanTransferStock) = 0 Then btRcvItem.Visible = False
        ElseIf _FormType = enumFormType.TypeMnItemSortOrder Or _FormType = enumFormType.TypeMnItemSortRcp Or _FormType = enumFormType.TypeMnItemSortKtn Then
            btAdd.Visible = False
            btEdit.Visible = False
            btDel.Visible = False
            cbView.Visible = _FormType = enumFormType.TypeMnItem
            lbView.Visible = _FormType = enumFormType.TypeMnItem
            btRcvItem.Visible = False
        End If
        Call InitListStyle()
        Call InitListItem()
        Call LoadVal()
        _bInit = True
        Call DispDetail()
    End Sub

    ''' <summary>
    ''' Lists the active TBchInfo rows under gnBchid by name and inserts a row with bchinfoid -1 and
    ''' the text (All) at index 0. The DispDetail_ methods read SelectedValue -1 as "no branch
    ''' filter". DisplayMember and ValueMember are set before DataSource, so the binding uses both
    ''' from the start.
    ''' </summary>
    Private Sub InitComboBranch()
        Dim szSql As String = " SELECT bchinfoid,bchinfoName FROM " & _
                  " TBchInfo " & _
                  " where " & _
                  " bchid=" & gnBchid & " and bchinfoActive=1 " & _
                  " order by bchinfoName"
        Dim dt As New DataTable
        Call mdSqlComm.mdSQLFillData(szSql, dt, False, Nothing)
        Dim drw As DataRow = dt.NewRow
        drw("bchinfoid") = -1
        drw("bchinfoName") = "(All)"
        dt.Rows.InsertAt(drw, 0)
        Me.cbBch.DisplayMember = "bchinfoName"
        Me.cbBch.ValueMember = "bchinfoid"
        Me.cbBch.DataSource = dt
    End Sub

    ''' <summary>
    ''' Read-only grid with full-row selection, no row headers and fixed row height. Multi-select
    ''' lets cmLVHdrChgKtn move several rows at once, while edit, delete, copy and the move buttons
    ''' each require exactly one selected row.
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
        dgLV.MultiSelect = True
        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False
        dgLV.AllowUserToDeleteRows = True
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = True
    End Sub

    ''' <summary>
    ''' Picks the column set for lcdtList. It must run only once per form, because
    ''' DataColumnCollection.Add throws when a column name already exists.
    ''' </summary>
    Private Sub InitListItem()
        If _FormType = enumFormType.TypeMnItem Then
            Call InitListItem_MnItem()
        ElseIf _FormType = enumFormType.TypeStoItem Then
            Call InitListItem_StoItem()
        ElseIf _FormType = enumFormType.TypeRecvStoItem Or _FormType = enumFormType.TypeStoTranfer Then
            Call InitListItem_StoItem()
        ElseIf _FormType = enumFormType.TypeReOrderStoItem Then
            Call InitListItem_StoItem()
        ElseIf _FormType = enumFormType.TypeMnItemSortOrder Or _FormType = enumFormType.TypeMnItemSortKtn Or _FormType = enumFormType.TypeMnItemSortRcp Then
            Call InitListItem_MnItem()
        End If
    End Sub

    ''' <summary>
    ''' Adds the menu columns to lcdtList and binds dgLV to a DataView over it. The grid generates
    ''' its columns when DataSource is set, which is why they can be styled by name right after.
    ''' Turning AutoGenerateColumns off then keeps the extra columns from the select * query out of
    ''' the grid.
    ''' </summary>
    Private Sub InitListItem_MnItem()
        Dim dv As New DataView(lcdtList)
        Dim dc1 As DataColumn
        dc1 = lcdtList.Columns.Add("Active", Type.GetType("System.String"))
        dc1 = lcdtList.Columns.Add("mnitmid", Type.GetType("System.Int32"))
        dc1 = lcdtList.Columns.Add("ktnid", Type.GetType("System.Int32"))
        dc1 = lcdtList.Columns.Add("Category", Type.GetType("System.String"))
        dc1 = lcdtList.Columns.Add("mnitmName", Type.GetType("System.String"))
        dc1 = lcdtList.Columns.Add("mnitmPLU", Type.GetType("System.String"))
        dc1 = lcdtList.Columns.Add("DefaultPrice", Type.GetType("System.Decimal"))
        dc1 = lcdtList.Columns.Add("mnitmActive", Type.GetType("System.Boolean"))
        dc1 = lcdtList.Columns.Add("mnitmRowVer64", Type.GetType("System.Int64"))
        dv.AllowNew = True
        dgLV.DataSource = dv
        dgLV.AutoGenerateColumns = False
        ' The Active column gets a copy of its style with a bold Wingdings 2 font at the grid's
        ' size and unit. The letter P written by LVRefreshHeader_MnItem therefore shows as a
        ' symbol rather than as text.
        Dim cell_style As DataGridViewCellStyle = dgLV.Columns("Active").DefaultCellStyle
        ' A column style has no Font of its own when it inherits the grid font, so the grid font
        ' is cloned to read its size and unit.
        If cell_style.Font Is Nothing Then cell_style.Font = dgLV.Font.Clone
        Dim font As Font = New Font("Wingdings 2", cell_style.Font.Size, FontStyle.Bold, cell_style.Font.Unit)
        cell_style = New DataGridViewCellStyle(dgLV.Columns("Active").DefaultCellStyle)
        cell_style.Font = font
        cell_style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgLV.Columns("Active").DefaultCellStyle = cell_style
        dgLV.Columns("Active").HeaderText = mdTools.mdGetLangString(Me.Name, "Active", "")
        ' The id and flag columns are hidden, but btEdit, btDel, the copy and kitchen-move
        ' handlers still read mnitmid and ktnid from these hidden cells.
        dgLV.Columns("ktnid").Visible = False
        dgLV.Columns("mnitmActive").Visible = False
        dgLV.Columns("mnitmid").Visible = False
        dgLV.Columns("mnitmRowVer64").Visible = False
        dgLV.Columns("Active").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgLV.Columns("mnitmName").HeaderText = mdTools.mdGetLangString(Me.Name, "Name", "")
        dgLV.Columns("mnitmPLU").HeaderText = mdTools.mdGetLangString(Me.Name, "mnitmCode", "")
        dgLV.Columns("Category").HeaderText = mdTools.mdGetLangString(Me.Name, "stoitmCatName", "")
        dgLV.Columns("DefaultPrice").HeaderText = mdTools.mdGetLangString(Me.Name, "DefaultPrice", "")
        ' Thousands separator and two decimals: 1234.5 shows as 1,234.50 and -3 as -3.00.
        dgLV.Columns("DefaultPrice").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"
        dgLV.Columns("DefaultPrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("DefaultPrice").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Outside plain TypeMnItem, that is in the three sort modes, no column can be clicked to
        ' sort. This keeps the grid in lcdtList order.
        If _FormType <> enumFormType.TypeMnItem Then
            For Each col As DataGridViewColumn In dgLV.Columns
                col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        End If
        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)

    End Sub

    ''' <summary>
    ''' Stock column set shared by the stock, receive, transfer and reorder modes. OrderQty and
    ''' TotalCost are written client-side, by DispDetail_ReorderStoItem and DispDetail_StoItem
    ''' respectively.
    ''' </summary>
    Private Sub InitListItem_StoItem()
        Dim dv As New DataView(lcdtList)
        Dim dc1 As DataColumn
        dc1 = lcdtList.Columns.Add("Active", Type.GetType("System.String"))
        dc1 = lcdtList.Columns.Add("ktnid", Type.GetType("System.Int32"))
        dc1 = lcdtList.Columns.Add("stoitmid", Type.GetType("System.Int32"))
        dc1 = lcdtList.Columns.Add("stoitmName", Type.GetType("System.String"))
        dc1 = lcdtList.Columns.Add("stoitmCatName", Type.GetType("System.String"))
        dc1 = lcdtList.Columns.Add("stoitmBarCode", Type.GetType("System.String"))
        dc1 = lcdtList.Columns.Add("UnitName", Type.GetType("System.String"))
        dc1 = lcdtList.Columns.Add("stoitmMvAvg", Type.GetType("System.Decimal"))
        dc1 = lcdtList.Columns.Add("stoitmPrice", Type.GetType("System.Decimal"))
        dc1 = lcdtList.Columns.Add("TotalCost", Type.GetType("System.Decimal"))
        dc1 = lcdtList.Columns.Add("QtyStock", Type.GetType("System.Decimal"))
        dc1 = lcdtList.Columns.Add("stoitmCatid", Type.GetType("System.Int32"))
        dc1 = lcdtList.Columns.Add("stoitmReOrder", Type.GetType("System.Decimal"))
        dc1 = lcdtList.Columns.Add("stoitmOrderQty", Type.GetType("System.Decimal"))
        dc1 = lcdtList.Columns.Add("stoitmRowVer64", Type.GetType("System.Int64"))
        dc1 = lcdtList.Columns.Add("stoitmActive", Type.GetType("System.Boolean"))
        dc1 = lcdtList.Columns.Add("OrderQty", Type.GetType("System.Decimal"))
        dc1 = lcdtList.Columns.Add("bchid", Type.GetType("System.Int32"))
        dv.AllowNew = True
        dgLV.DataSource = dv
        dgLV.AutoGenerateColumns = False
        Dim cell_style As DataGridViewCellStyle = dgLV.Columns("Active").DefaultCellStyle
        If cell_style.Font Is Nothing Then cell_style.Font = dgLV.Font.Clone
        Dim font As Font = New Font("Wingdings 2", cell_style.Font.Size, FontStyle.Bold, cell_style.Font.Unit)
        cell_style = New DataGridViewCellStyle(dgLV.Columns("Active").DefaultCellStyle)
        cell_style.Font = font
        cell_style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgLV.Columns("Active").DefaultCellStyle = cell_style
        dgLV.Columns("Active").HeaderText = mdTools.mdGetLangString(Me.Name, "Active", "")
        dgLV.Columns("Active").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgLV.Columns("Active").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgLV.Columns("Active").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("ktnid").Visible = False
        dgLV.Columns("stoitmid").Visible = False
        dgLV.Columns("stoitmActive").Visible = False
        dgLV.Columns("stoitmRowVer64").Visible = False
        dgLV.Columns("stoitmCatid").Visible = False
        ' stoitmMvAvg is hidden even though it is formatted below; DispDetail_StoItem still
        ' multiplies it by QtyStock to get TotalCost.
        dgLV.Columns("stoitmMvAvg").Visible = False
        ' With gnBchid 9999, the bchid column is shown under a localized Branch header and
        ' displays the raw id value.
        If gnBchid = 9999 Then
            dgLV.Columns("bchid").HeaderText = mdTools.mdGetLangString(Me.Name, "Branch", "Branch")
            dgLV.Columns("bchid").SortMode = DataGridViewColumnSortMode.NotSortable
        Else
            dgLV.Columns("bchid").Visible = False
        End If
        dgLV.Columns("stoitmName").HeaderText = mdTools.mdGetLangString(Me.Name, "Name", "")
        dgLV.Columns("stoitmName").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("stoitmBarCode").HeaderText = mdTools.mdGetLangString(Me.Name, "stoitmBarCode", "")
        dgLV.Columns("stoitmBarCode").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("stoitmCatName").HeaderText = mdTools.mdGetLangString(Me.Name, "stoitmCatName", "")
        dgLV.Columns("stoitmCatName").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("stoitmMvAvg").HeaderText = mdTools.mdGetLangString(Me.Name, "stoitmMvAvg", "")
        dgLV.Columns("stoitmMvAvg").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("stoitmMvAvg").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"
        dgLV.Columns("stoitmMvAvg").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("stoitmMvAvg").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("stoitmPrice").HeaderText = mdTools.mdGetLangString(Me.Name, "stoitmPrice", "")
        dgLV.Columns("stoitmPrice").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("stoitmPrice").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"
        dgLV.Columns("stoitmPrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("stoitmPrice").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("QtyStock").HeaderText = mdTools.mdGetLangString(Me.Name, "QtyStock", "")
        dgLV.Columns("QtyStock").SortMode = DataGridViewColumnSortMode.NotSortable
        ' Up to four decimals with no trailing zeros: 3 shows as 3, 2.5 as 2.5 and 1.23456 as
        ' 1.2346.
        dgLV.Columns("QtyStock").DefaultCellStyle.Format = "##0.####"
        dgLV.Columns("QtyStock").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("QtyStock").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("UnitName").HeaderText = mdTools.mdGetLangString(Me.Name, "stoitmUnit", "")
        dgLV.Columns("UnitName").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("stoitmReOrder").HeaderText = mdTools.mdGetLangString(Me.Name, "stoitmReOrder", "")
        dgLV.Columns("stoitmReOrder").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("stoitmReOrder").DefaultCellStyle.Format = "##0.####"
        dgLV.Columns("stoitmReOrder").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("stoitmReOrder").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        dgLV.Columns("stoitmOrderQty").HeaderText = mdTools.mdGetLangString(Me.Name, "stoitmOrderQty", "")
        dgLV.Columns("stoitmOrderQty").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("stoitmOrderQty").DefaultCellStyle.Format = "##0.####"
        dgLV.Columns("stoitmOrderQty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("stoitmOrderQty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        ' OrderQty is only shown in the reorder mode, the only mode where
        ' DispDetail_ReorderStoItem fills it.
        If _FormType = enumFormType.TypeReOrderStoItem Then
            dgLV.Columns("OrderQty").HeaderText = mdTools.mdGetLangString(Me.Name, "OrderQty", "")
            dgLV.Columns("OrderQty").SortMode = DataGridViewColumnSortMode.NotSortable
            dgLV.Columns("OrderQty").DefaultCellStyle.Format = "##0.####"
            dgLV.Columns("OrderQty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgLV.Columns("OrderQty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        Else
            dgLV.Columns("OrderQty").Visible = False
        End If

        dgLV.Columns("TotalCost").HeaderText = mdTools.mdGetLangString(Me.Name, "TotalCost", "")
        dgLV.Columns("TotalCost").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("TotalCost").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"
        dgLV.Columns("TotalCost").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TotalCost").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)
    End Sub

    ''' <summary>
    ''' Fills cbKitchen with the kitchens of gnBchid in ktnid order and records each name in _htKtn.
    ''' It then selects the first kitchen and the first view entry; _bInit is still False, so
    ''' neither selection loads data. With no kitchens, cbKitchen is left without a selection.
    ''' </summary>
    Private Sub LoadVal()
        Dim dt As New DataTable
        Call mdSqlComm.mdSQLFillData("select ktnid,ktnName from TKitchen where bchid=" & gnBchid & " Order by ktnid", dt, False, Nothing)
        For i As Integer = 0 To dt.Rows.Count - 1
            Call cbKitchen.Items.Add(dt.Rows(i)("ktnName"))
            Call _htKtn.Add(dt.Rows(i)("ktnName"), dt.Rows(i)("ktnid"))
        Next
        If dt.Rows.Count > 0 Then cbKitchen.SelectedIndex = 0
        ' The three view entries are localized strings. The DispDetail_ methods compare
        ' cbView.Text against the same localized Active and Inactive strings, so the third entry
        ' matches neither and adds no active-flag filter.
        cbView.DropDownStyle = ComboBoxStyle.DropDownList
        cbView.Items.Add(mdTools.mdGetLangString(Me.Name, "Active", ""))
        cbView.Items.Add(mdTools.mdGetLangString(Me.Name, "Inactive", ""))
        cbView.Items.Add(mdTools.mdGetLangString(Me.Name, "All", ""))
        cbView.SelectedIndex = 0
    End Sub


    ''' <summary>
    ''' Full reload for the current mode: each call passes 0, which means all rows, and TypeNon
    ''' leaves without touching the grid.
    ''' </summary>
    Private Sub DispDetail()
        If _bInit = False Then Exit Sub
        If _FormType = enumFormType.TypeMnItem Then
            Call DispDetail_MnItem(0)
        ElseIf _FormType = enumFormType.TypeStoItem Then
            Call DispDetail_StoItem(0)
        ElseIf _FormType = enumFormType.TypeRecvStoItem Or _FormType = enumFormType.TypeStoTranfer Then
            Call DispDetail_StoItem(0)
        ElseIf _FormType = enumFormType.TypeReOrderStoItem Then
            Call DispDetail_ReorderStoItem()
        ElseIf _FormType = enumFormType.TypeMnItemSortOrder Or _FormType = enumFormType.TypeMnItemSortKtn Or _FormType = enumFormType.TypeMnItemSortRcp Then
            Call DispDetail_MnItem(0)
        Else
            Exit Sub
        End If
        Call clsLV.LVAutoColumn(dgLV)
    End Sub

    ''' <summary>
    ''' Loads the stock items of the selected kitchen that have a reorder level. It keeps only those
    ''' whose reorder level is above the stock on hand and sets OrderQty on them. cbView is not
    ''' consulted here.
    ''' </summary>
    Private Sub DispDetail_ReorderStoItem()
        Dim szCondition As String = ""
        If gnBchid = 9999 Then
            ' SelectedValue -1 is the (All) row that InitComboBranch inserts, so no bchid
            ' condition is added for it.
            If cbBch.SelectedValue <> -1 Then
                If szCondition <> "" Then
                    szCondition += " AND "
                End If
                szCondition += "bchid=" & cbBch.SelectedValue
            End If
        End If
        If szCondition <> "" Then
            szCondition += " AND "
        End If
        ' The kitchen is found by its displayed name within gnBchid. The name goes through
        ' mdDBUtil.mdSQLMkStr before being placed inside the N'...' literal.
        szCondition += " ktnid=(select ktnid from TKitchen where bchid=" & gnBchid & " and ktnName=N'" & mdDBUtil.mdSQLMkStr(cbKitchen.Text) & "') "
        ' QtyStock here sums TStoTrans for each row's own bchid (sia.bchid), as
        ' DispDetail_StoItem does. "stoitmReOrder is not null" and ISNULL(...,0)
        ' keep DBNull out of the comparison below.
        Dim szSql As String = "select *,ktnid, " & _
                              "ISNULL((Select SUM(StoTransQty) From TStoTrans Where bchid=sia.bchid and stoitmid=sia.stoitmid),0) as QtyStock, " & _
                              "CAST(stoitmRowVer  AS bigint) as stoitmRowVer64 " & _
                              "from VStoItmAcc sia where stoitmReOrder is not null and " & szCondition & _
                              " Order by stoitmIndex,stoitmName"
        Call lcdtList.Clear()
        Call mdSqlComm.mdSQLFillData(szSql, lcdtList, False, Nothing)
        ' Walks backward so that RemoveAt does not shift rows not yet visited. Reorder level 10
        ' and stock 4 with no stoitmOrderQty gives OrderQty 6. With stoitmOrderQty 20 it gives 20
        ' - 4 = 16. Stock 12 removes the row.
        For i As Integer = lcdtList.Rows.Count - 1 To 0 Step -1
            If lcdtList.Rows(i)("stoitmReOrder") > lcdtList.Rows(i)("QtyStock") Then
                If IsDBNull(lcdtList.Rows(i)("stoitmOrderQty")) Then
                    lcdtList.Rows(i)("OrderQty") = lcdtList.Rows(i)("stoitmReOrder") - lcdtList.Rows(i)("QtyStock")
                Else
                    lcdtList.Rows(i)("OrderQty") = lcdtList.Rows(i)("stoitmOrderQty") - lcdtList.Rows(i)("QtyStock")
                End If
            Else
                lcdtList.Rows.RemoveAt(i)
            End If
        Next
        ' Sets the Active marks on the rows that remain. TotalCost is not computed in this mode.
        Call LVRefreshHeader_StoItem()
        Call clsLV.LVAutoColumn(dgLV)
    End Sub

    ''' <summary>
    ''' With stoitmid 0 the whole list is rebuilt. A nonzero id refetches only that item under the
    ''' same kitchen, branch and view filters. The item's row is then either removed from lcdtList
    ''' or handed to mdTools.mdDataTableRefresh keyed on stoitmid.
    ''' </summary>
    Private Sub DispDetail_StoItem(ByVal stoitmid As Integer)
        Dim szCondition As String = ""
        If cbView.Text = mdTools.mdGetLangString(Me.Name, "Active", "") Then
            szCondition = " stoitmActive = 1 "
        ElseIf cbView.Text = mdTools.mdGetLangString(Me.Name, "Inactive", "") Then
            szCondition = " stoitmActive = 0 "
        End If
        If gnBchid = 9999 Then
            If cbBch.SelectedValue <> -1 Then
                If szCondition <> "" Then
                    szCondition += " AND "
                End If
                szCondition += "bchid=" & cbBch.SelectedValue
            End If
        End If
        If szCondition <> "" Then
            szCondition += " AND "
        End If
        ' Same kitchen-by-name lookup as the reorder query, limited to kitchens of gnBchid.
        szCondition += " ktnid=(select ktnid from TKitchen where bchid=" & gnBchid & " and ktnName=N'" & mdDBUtil.mdSQLMkStr(cbKitchen.Text) & "') "
        If stoitmid <> 0 Then
            szCondition += " AND stoitmid=" & stoitmid & " "
        End If
        Dim szSql As String = "select *,ktnid, " & _
                              "ISNULL((Select SUM(StoTransQty) From TStoTrans Where bchid=sia.bchid and stoitmid=sia.stoitmid),0) as QtyStock, " & _
                              "CAST(stoitmRowVer  AS bigint) as stoitmRowVer64 " & _
                              "from VStoItmAcc sia where " & szCondition & _
                              " Order by stoitmIndex,stoitmName"
        If stoitmid = 0 Then
            Call lcdtList.Clear()
            Call mdSqlComm.mdSQLFillData(szSql, lcdtList, False, Nothing)
            Call LVRefreshHeader_StoItem()
        Else
            Dim dtTmp As New DataTable
            Call mdSqlComm.mdSQLFillData(szSql, dtTmp, False, Nothing)
            ' An empty result for the id means the item no longer matches the current filters, for
            ' example it was made inactive while the view shows Active only. Its row is dropped
            ' instead of being left stale.
            If dtTmp.Rows.Count = 0 Then
                Call mdTools.mdDataTableDeleteRow(lcdtList, "stoitmid", stoitmid)
            Else
                Call mdTools.mdDataTableRefresh(dtTmp, lcdtList, "stoitmid", True, False)
                Call LVRefreshHeader_StoItem()
            End If
        End If
        ' TotalCost is recomputed for every row, not just a refreshed one, so txtTotalCost always
        ' sums the whole list. Stock 5 at average 2.00 and stock 3 at 10.00 give 10.00 and 30.00,
        ' shown as 40.00.
        Dim decCost As Decimal
        For i As Integer = lcdtList.Rows.Count - 1 To 0 Step -1
            lcdtList.Rows(i)("TotalCost") = lcdtList.Rows(i)("QtyStock") * lcdtList.Rows(i)("stoitmMvAvg")
            decCost += lcdtList.Rows(i)("TotalCost")
        Next
        txtTotalCost.Text = decCost.ToString("#,##0.00;-#,##0.00")
        Call clsLV.LVAutoColumn(dgLV)
    End Sub

    ''' <summary>
    ''' Same full-or-single-row scheme as DispDetail_StoItem, over TMnItem. Category is the first
    ''' category name from VMapItmCat, and DefaultPrice is the price from VMapItmPrice whose
    ''' mapItmPriceDefault is 1.
    ''' </summary>
    Private Sub DispDetail_MnItem(ByVal mnitmid As Integer)
        Dim szCondition As String = ""
        If cbView.Text = mdTools.mdGetLangString(Me.Name, "Active", "") Then
            szCondition = " tmi.mnitmActive = 1 "
        ElseIf cbView.Text = mdTools.mdGetLangString(Me.Name, "Inactive", "") Then
            szCondition = " tmi.mnitmActive = 0 "
        End If
        If gnBchid = 9999 Then
            If cbBch.SelectedValue <> -1 Then
                If szCondition <> "" Then
                    szCondition += " AND "
                End If
                szCondition += "bchid=" & cbBch.SelectedValue
            End If
        End If
        If szCondition <> "" Then
            szCondition += " AND "
        End If
        ' As in the stock queries, this kitchen lookup is limited to gnBchid.
        szCondition += " tmi.ktnid=(select ktnid from TKitchen where bchid=" & gnBchid & " and ktnName=N'" & mdDBUtil.mdSQLMkStr(cbKitchen.Text) & "') "
        If mnitmid <> 0 Then
            szCondition += " AND tmi.mnitmid=" & mnitmid & " "
        End If
        ' The ORDER BY column follows the mode. TypeMnItemSortKtn orders by tmi.mnitmSortKtn, the
        ' same column SaveIndex writes in that mode, so a moved row stays in place after a reload.
        ' Plain TypeMnItem uses mnitmSortOrder.
        Dim szSortOrder As String
        If _FormType = enumFormType.TypeMnItemSortOrder Then
            szSortOrder = "tmi.mnitmSortOrder"
        ElseIf _FormType = enumFormType.TypeMnItemSortKtn Then
            szSortOrder = "tmi.mnitmSortKtn"
        ElseIf _FormType = enumFormType.TypeMnItemSortRcp Then
            szSortOrder = "tmi.mnitmSortRcp"
        Else
            szSortOrder = "tmi.mnitmSortOrder"
        End If
        Dim szSql As String = "select *,ktnid, " & _
                              "(select top 1 mncatName from VMapItmCat where mnitmid=tmi.mnitmid) as Category," & _
                              "(select mapItmPricePrice from VMapItmPrice where mapItmPriceDefault=1 and mnitmid=tmi.mnitmid) as [DefaultPrice]," & _
                              "CAST(tmi.mnitmRowVer  AS bigint) as mnitmRowVer64 " & _
                              "from TMnItem tmi where " & szCondition & _
                              " Order by " & szSortOrder
        ' A full load appends a second SELECT to the same batch, so the fill goes into a DataSet.
        ' Table 0 holds the items and table 1 a single count of TMnCat rows with ktnid=0.
        If mnitmid = 0 Then
            szSql += " select count(*) from TMnCat where ktnid=0"
        End If
        If mnitmid = 0 Then
            Dim dst As New DataSet
            Call lcdtList.Clear()
            Call mdSqlComm.mdSQLFillData(szSql, dst, False, Nothing)
            ' Merge copies the rows into lcdtList, matching columns by name, so the hidden and
            ' display columns keep the types set by InitListItem_MnItem.
            Call lcdtList.Merge(dst.Tables(0))
            ' Any nonzero count turns _bContainSetItm on. A later full load with count 0 does not
            ' turn it back off.
            If dst.Tables(1).Rows(0)(0) > 0 Then _bContainSetItm = True
            Call LVRefreshHeader_MnItem()
        Else
            Dim dtTmp As New DataTable
            Call mdSqlComm.mdSQLFillData(szSql, dtTmp, False, Nothing)
            If dtTmp.Rows.Count = 0 Then
                Call mdTools.mdDataTableDeleteRow(lcdtList, "mnitmid", mnitmid)
            Else
                Call mdTools.mdDataTableRefresh(dtTmp, lcdtList, "mnitmid", True, False)
                Call LVRefreshHeader_MnItem()
            End If
        End If

        Call clsLV.LVAutoColumn(dgLV)

    End Sub

    ''' <summary>
    ''' The new item's kitchen is the ktnid mapped from cbKitchen's current name. After OK, the id
    ''' read back from dlg._nId is used to fetch only that row into the list.
    ''' </summary>
    Private Sub btAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdd.Click
        If _FormType = enumFormType.TypeMnItem Then
            ' Cancelling the set-type dialog aborts the add. A set item gets its groups of items
            ' (dlgMnCmbInfo) once it is saved.
            Dim bType As Boolean = False
            If _bContainSetItm Then
                Dim dlgSetTyp As New dlgMnItmSetType
                If dlgSetTyp.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                bType = dlgSetTyp._bType
            End If
            Dim dlg As New dlgMnItmInfo
            dlg._nId = 0
            dlg._nKtnId = _htKtn.Item(Me.cbKitchen.Text)
            If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Call DispDetail_MnItem(dlg._nId)
                If bType Then
                    Dim dlgCmb As New dlgMnCmbInfo
                    dlgCmb._mnitmid = dlg._nId
                    dlgCmb.ShowDialog(Me)
                End If
            End If
        ElseIf _FormType = enumFormType.TypeStoItem Then
            Dim dlg As New dlgStoItmInfo
            dlg._nId = 0
            dlg._nKtnId = _htKtn.Item(Me.cbKitchen.Text)
            If ((dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK)) Then
                Call DispDetail_StoItem(dlg._nId)
            End If
        ElseIf _FormType = enumFormType.TypeRecvStoItem Then          'Stock Recv
        ElseIf _FormType = enumFormType.TypeStoTranfer Then         'Transfer Stock
        ElseIf _FormType = enumFormType.TypeReOrderStoItem Then 'Reorder Stock Item.
        End If
    End Sub

    ''' <summary>
    ''' Needs exactly one selected row; it is also reached by double-clicking a cell. The dialog
    ''' gets the current row's id and the kitchen mapped from cbKitchen, and after OK only that item
    ''' is refetched.
    ''' </summary>
    Private Sub btEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEdit.Click
        If dgLV.SelectedRows.Count = 1 Then
            If _FormType = enumFormType.TypeMnItem Then
                Dim dlg As New dlgMnItmInfo
                dlg._nId = dgLV.CurrentRow.Cells("mnitmid").Value
                dlg._nKtnId = _htKtn.Item(Me.cbKitchen.Text)
                If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Call DispDetail_MnItem(dlg._nId)
                End If
            ElseIf _FormType = enumFormType.TypeStoItem Then
                Dim dlg As New dlgStoItmInfo
                dlg._nId = dgLV.CurrentRow.Cells("stoitmid").Value
                dlg._nKtnId = _htKtn.Item(Me.cbKitchen.Text)
                If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Call DispDetail_StoItem(dlg._nId)
                End If
            ElseIf _FormType = enumFormType.TypeRecvStoItem Then          'Stock Recv
            ElseIf _FormType = enumFormType.TypeStoTranfer Then         'Transfer Stock
            ElseIf _FormType = enumFormType.TypeReOrderStoItem Then     'Reorder Stock Item.
            End If
        End If
    End Sub

    ''' <summary>
    ''' Turns mnitmActive into the Active display column: P when True, empty when False or DBNull.
    ''' IsDBNull comes first, and AndAlso skips the comparison for a DBNull value. It runs over
    ''' every row even after a one-row refresh, then fits column widths to content.
    ''' </summary>
    Private Sub LVRefreshHeader_MnItem()
        For i = 0 To lcdtList.Rows.Count - 1
            If Not IsDBNull(lcdtList.Rows(i)("mnitmActive")) AndAlso lcdtList.Rows(i)("mnitmActive") = True Then
                lcdtList.Rows(i)("Active") = "P"
            Else
                lcdtList.Rows(i)("Active") = ""
            End If
        Next
        Call dgLV.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub

    ''' <summary>
    ''' Same as LVRefreshHeader_MnItem, driven by stoitmActive.
    ''' </summary>
    Private Sub LVRefreshHeader_StoItem()
        For i = 0 To lcdtList.Rows.Count - 1
            If Not IsDBNull(lcdtList.Rows(i)("stoitmActive")) AndAlso lcdtList.Rows(i)("stoitmActive") = True Then
                lcdtList.Rows(i)("Active") = "P"
            Else
                lcdtList.Rows(i)("Active") = ""
            End If
        Next
        Call dgLV.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub

    ''' <summary>
    ''' Switching kitchen rebuilds the whole list for the current mode.
    ''' </summary>
    Private Sub cbKitchen_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbKitchen.SelectedIndexChanged
        If _bInit = False Then Exit Sub
        Call DispDetail()
    End Sub

    ''' <summary>
    ''' Acts only with one selected row and a current row. In receive mode, the dialog gets the item
    ''' id and the row's own ktnid from the hidden cells. In transfer mode, it gets the id, name,
    ''' kitchen name and stock on hand.
    ''' </summary>
    Private Sub btRcvItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btRcvItem.Click
        If dgLV.CurrentRow Is Nothing OrElse dgLV.SelectedRows.Count <> 1 Then Exit Sub
        If _FormType = enumFormType.TypeRecvStoItem Then
            Dim dlg As New dlgStoRecv
            dlg._nId = dgLV.CurrentRow.Cells("stoitmid").Value
            dlg._nKtnId = dgLV.CurrentRow.Cells("ktnid").Value
            If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Call DispDetail_StoItem(dlg._nId)
            End If
        ElseIf _FormType = enumFormType.TypeStoTranfer Then         'Transfer Stock
            Dim dlg As New dlgStockTransfer
            dlg.Text = "Stock Transfer"
            dlg._nstoidRef = dgLV.CurrentRow.Cells("stoitmid").Value
            dlg._szItmName = dgLV.CurrentRow.Cells("stoitmName").Value
            dlg._szKtnName = cbKitchen.Text
            ' QtyStock is the sum of TStoTrans quantities for the row's bchid and item, as
            ' computed in the stock query.
            dlg._decQtyTo = dgLV.CurrentRow.Cells("QtyStock").Value
            If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' The row is refetched only when the dialog leaves _nstoidRef nonzero after OK.
                If dlg._nstoidRef <> 0 Then
                    Call DispDetail_StoItem(dlg._nstoidRef)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' One handler for both buttons; sender tells which was clicked. It needs at least two rows and
    ''' exactly one selected. Example: moving up from row 3 calls RowExchange with rows 3 and 2,
    ''' selects grid row 2 keeping the current column, then SaveIndex writes every row's position.
    ''' </summary>
    Private Sub btUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btUp.Click, btDn.Click
        Dim nRw As Integer
        If lcdtList.Rows.Count < 2 Then Exit Sub
        If dgLV.SelectedRows.Count <> 1 Then Exit Sub
        ' The grid row index is used directly as a lcdtList index, so grid order must match table
        ' order. The stock columns, and the menu columns in the sort modes, are NotSortable, which
        ' keeps them in step.
        nRw = dgLV.SelectedCells(0).RowIndex
        If sender.Equals(btUp) Then
            If nRw < 1 Then Exit Sub
            Call clsCommon.RowExchange(lcdtList, nRw, nRw - 1, True)
            dgLV.Rows(nRw - 1).Selected = True
            dgLV.CurrentCell = dgLV.Rows(nRw - 1).Cells(dgLV.CurrentCell.ColumnIndex)
        Else
            ' Down stops at the last row: with 5 rows, nRw 4 is the last and nothing happens.
            If nRw >= lcdtList.Rows.Count - 1 Then Exit Sub
            Call clsCommon.RowExchange(lcdtList, nRw, nRw + 1, True)
            dgLV.Rows(nRw + 1).Selected = True
            dgLV.CurrentCell = dgLV.Rows(nRw + 1).Cells(dgLV.CurrentCell.ColumnIndex)
        End If
        ' SaveIndex runs after each single step, so every click is written to the database as its
        ' own batch.
        Call SaveIndex()
        dgLV.Invalidate()
    End Sub

    ''' <summary>
    ''' Changing the view filter rebuilds the whole list.
    ''' </summary>
    Private Sub cbView_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbView.SelectedIndexChanged
        If _bInit = False Then Exit Sub
        Call DispDetail()
    End Sub

    ''' <summary>
    ''' Builds one batch that opens a transaction, writes each row's 1-based grid position into the
    ''' mode's sort column, and stamps TCommon row comid 6 of gnBchid with GetDate(). It then
    ''' commits and hands the batch to mdSQLTransEndRet. Example: in TypeMnItemSortKtn, the item in
    ''' grid row 0 gets mnitmSortKtn=1 and the one in row 2 gets 3. TypeStoItem writes stoitmIndex,
    ''' the first key of the stock queries' ORDER BY.
    ''' </summary>
    Private Function SaveIndex() As Boolean
        Dim nRw As Integer
        Dim szSql As String
        Dim szTable As String
        szSql = ""
        szSql &= " begin transaction " & vbNewLine
        ' Each row passes its sort assignment and its id condition, read from the hidden id cell,
        ' to mdSQLTransSet together with szSql.
        For nRw = 0 To dgLV.RowCount - 1
            If dgLV.Rows(nRw).IsNewRow Then Exit For
            If _FormType = enumFormType.TypeMnItem Then
                szTable = "TMnItem"
                mdSQLTransSet(szSql, szTable, "mnitmSortOrder=" & nRw + 1, "mnitmid=" & dgLV.Rows(nRw).Cells("mnitmid").Value)
            ElseIf _FormType = enumFormType.TypeStoItem Then
                szTable = "TStoItmAcc"
                mdSQLTransSet(szSql, szTable, "stoitmIndex=" & nRw + 1, "stoitmid=" & dgLV.Rows(nRw).Cells("stoitmid").Value)
            ElseIf _FormType = enumFormType.TypeMnItemSortOrder Then
                szTable = "TMnItem"
                mdSQLTransSet(szSql, szTable, "mnitmSortOrder=" & nRw + 1, "mnitmid=" & dgLV.Rows(nRw).Cells("mnitmid").Value)
            ElseIf _FormType = enumFormType.TypeMnItemSortKtn Then
                szTable = "TMnItem"
                mdSQLTransSet(szSql, szTable, "mnitmSortKtn=" & nRw + 1, "mnitmid=" & dgLV.Rows(nRw).Cells("mnitmid").Value)
            ElseIf _FormType = enumFormType.TypeMnItemSortRcp Then
                szTable = "TMnItem"
                mdSQLTransSet(szSql, szTable, "mnitmSortRcp=" & nRw + 1, "mnitmid=" & dgLV.Rows(nRw).Cells("mnitmid").Value)
            End If
        Next
        szSql &= " Update TCommon set comDateTime=GetDate() where comid=" & 6 & " and bchid=" & gnBchid & vbNewLine
        szSql &= " COMMIT TRANSACTION " & vbNewLine

        Call mdUtil.mdWait(True)
        Call mdSQLTransEndRet(szSql, False)
        Call mdUtil.mdWait(False)
        Return True
    End Function

    ''' <summary>
    ''' Asks for confirmation, then deletes by the current row's id in the menu or stock mode. The
    ''' grid row is removed inside the delete methods, after the database step.
    ''' </summary>
    Private Sub btDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDel.Click
        If dgLV.CurrentRow Is Nothing OrElse dgLV.SelectedRows.Count <> 1 Then Exit Sub
        If MsgBox(mdGetLangString("Global", "AreYouSureToDeleteThisItem", ""), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub
        If _FormType = enumFormType.TypeMnItem Then
            Call DeleteRow_MnItem(dgLV.CurrentRow.Cells("mnitmid").Value)
        ElseIf _FormType = enumFormType.TypeStoItem Then
            Call DeleteRow_StoItem(dgLV.CurrentRow.Cells("stoitmid").Value)
        ElseIf _FormType = enumFormType.TypeRecvStoItem Then          'Stock Recv
        ElseIf _FormType = enumFormType.TypeStoTranfer Then         'Transfer Stock
        ElseIf _FormType = enumFormType.TypeReOrderStoItem Then     'Reorder Stock Item.
        End If
    End Sub

    ''' <summary>
    ''' Deletes the item and its category, price, property and stock mappings in one transaction
    ''' batch, then removes the selected grid row.
    ''' </summary>
    Private Sub DeleteRow_MnItem(ByVal mnitmid As Integer)
        Dim dt As New DataTable
        Call mdUtil.mdWait(True)
        Call mdSqlComm.mdSQLFillData(" begin transaction " & _
                            " delete from TMnItem Where mnitmid=" & mnitmid & _
                            " delete from TMapItmCat Where mnitmid=" & mnitmid & _
                            " delete from TMapItmPrice Where mnitmid=" & mnitmid & _
                            " delete from TMapItmProp Where mnitmid=" & mnitmid & _
                            " delete from TMapMnItmStoItm Where mnitmid=" & mnitmid & _
                            " COMMIT TRANSACTION " _
                            , dt, False, Nothing)
        Call mdTools.mdDeleteSelRow(dgLV)
        Call mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' The delete batch comes from the SQL_StoItmDelete resource, formatted with the item id and
    ''' the localized in-use message. An Integer result counts as success. Any other result is shown
    ''' to the user as the message and the row stays in the grid.
    ''' </summary>
    Private Sub DeleteRow_StoItem(ByVal stoitmid As Integer)
        Dim dt As New DataTable
        Dim szErr As String
        Call mdUtil.mdWait(True)
        szErr = String.Format(My.Resources.SQL_StoItmDelete, stoitmid, mdTools.mdGetLangString(Me.Name, "ItemIsInUseCannotDelete", ""), "")
        Dim res As Object = mdSQLTransEndRet(szErr, False)
        Call mdUtil.mdWait(False)
        If Not TypeOf (res) Is Integer Then
            Call MsgBox(res, MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Call mdTools.mdDeleteSelRow(dgLV)
    End Sub

    ''' <summary>
    ''' Double-clicking any cell runs the edit handler, which applies its own one-selected-row
    ''' check.
    ''' </summary>
    Private Sub dgLV_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgLV.CellDoubleClick
        Call btEdit.PerformClick()
    End Sub

    ''' <summary>
    ''' Stores the clicked row index in the menu's Tag; cmLVHdr_Closed clears it again.
    ''' </summary>
    Private Sub dgLV_RowContextMenuStripNeeded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowContextMenuStripNeededEventArgs) Handles dgLV.RowContextMenuStripNeeded
        cmLVHdr.Tag = e.RowIndex
    End Sub

    Private Sub cmLVHdr_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmLVHdr.Opening
        e.Cancel = True
    End Sub

    Private Sub cmLVHdr_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosedEventArgs) Handles cmLVHdr.Closed
        cmLVHdr.Tag = Nothing
    End Sub

    ''' <summary>
    ''' Moves the selected menu items to the kitchen chosen in dlgKtnSel. A first pass checks every
    ''' selected row before anything changes. A row already in the target kitchen, or an item with
    ''' any TMapMnItmStoItm row, stops the whole operation with a message. The second pass changes
    ''' each item's categories, prices, properties and finally its ktnid. The moved rows are then
    ''' removed from the grid, since they no longer belong to the shown kitchen.
    ''' </summary>
    Private Sub cmLVHdrChgKtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmLVHdrChgKtn.Click
        Dim dlgKtnsel As New dlgKtnSel
        If dlgKtnsel.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        If _FormType = enumFormType.TypeMnItem Then 'Move Menu Items.
            Dim nMnItmId As Integer
            For i As Integer = 0 To dgLV.SelectedRows.Count - 1
                If dlgKtnsel._nId = dgLV.SelectedRows(i).Cells("ktnid").Value Then
                    MsgBox(mdTools.mdGetLangString("Global", "CannotMoveToSameKitchen", ""), MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                nMnItmId = dgLV.SelectedRows(i).Cells("mnitmid").Value
                Dim dtChk As New DataTable
                Call mdSqlComm.mdSQLFillData(" select count(*) from TMapMnItmStoItm where mnitmid=" & nMnItmId, dtChk, False, Nothing)
                If dtChk.Rows(0)(0) <> 0 Then
                    MsgBox(mdTools.mdGetLangString("Global", "RowContainStockCannotMove", ""), MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            Next 'Check Deps Stock Items.
            Call mdUtil.mdWait(True)
            For i As Integer = 0 To dgLV.SelectedRows.Count - 1
                Dim dt1 As New DataTable
                Dim dtMnCat As New DataTable
                Dim drMnCat As DataRow
                Dim dtPriStyOut As New DataTable
                Dim lNewRef As New List(Of Integer)
                Dim lOldRef As New List(Of Integer)
                Dim lNewInt As New List(Of Integer)
                Dim lOldInt As New List(Of Integer)
                Dim lNewRefProp As New List(Of Integer)
                Dim lOldRefProp As New List(Of Integer)
                nMnItmId = dgLV.SelectedRows(i).Cells("mnitmid").Value
                Dim szSql As String
                ' For each category of the item, the SQLChgKtn_MnCat resource query gets the
                ' target kitchen id, the category id and its name. Its first result value is taken
                ' as the matching category id in the target kitchen.
                mdSqlComm.mdSQLFillData(" select * from VMapItmCat where mnitmid=" & nMnItmId, dtMnCat, False, Nothing)
                For ii = 0 To dtMnCat.Rows.Count - 1
                    drMnCat = dtMnCat.Rows(ii)
                    szSql = String.Format(My.Resources.SQLChgKtn_MnCat, dlgKtnsel._nId, drMnCat("mncatid"), drMnCat("mncatName"))
                    dtPriStyOut.Clear()
                    dtPriStyOut.Columns.Clear()
                    mdSqlComm.mdSQLFillData(szSql, dtPriStyOut, False, Nothing)
                    ' Old and new ids are added in pairs, so index ii in lOldInt and lNewInt
                    ' refers to the same category; the update loops below rely on that pairing.
                    lOldInt.Add(drMnCat("mncatid"))
                    lNewInt.Add(dtPriStyOut.Rows(0)(0))
                Next
                dtMnCat.Dispose()
                dtMnCat = New DataTable
                ' Prices and properties follow the same lookup pattern through their own resource
                ' queries, filling lOldRef/lNewRef and lOldRefProp/lNewRefProp in pairs.
                mdSqlComm.mdSQLFillData(" select * from VMapItmPrice where mnitmid=" & nMnItmId, dtMnCat, False, Nothing)
                For ii = 0 To dtMnCat.Rows.Count - 1
                    drMnCat = dtMnCat.Rows(ii)
                    szSql = String.Format(My.Resources.SQLChgKtn_MnPrice, dlgKtnsel._nId, drMnCat("mnPriceid"), drMnCat("mnPriceName"))
                    dtPriStyOut.Clear()
                    dtPriStyOut.Columns.Clear()
                    mdSqlComm.mdSQLFillData(szSql, dtPriStyOut, False, Nothing)
                    lNewRef.Add(dtPriStyOut.Rows(0)(0))
                    lOldRef.Add(drMnCat("mnPriceid"))
                Next
                dtMnCat.Dispose()
                dtMnCat = New DataTable
                mdSqlComm.mdSQLFillData(" select * from VMapItmProp where mnitmid=" & nMnItmId, dtMnCat, False, Nothing)
                For ii = 0 To dtMnCat.Rows.Count - 1
                    drMnCat = dtMnCat.Rows(ii)
                    szSql = String.Format(My.Resources.SQLChgKtn_MnProp, dlgKtnsel._nId, drMnCat("mnpropid"), drMnCat("mnpropName"))
                    dtPriStyOut.Clear()
                    dtPriStyOut.Columns.Clear()
                    mdSqlComm.mdSQLFillData(szSql, dtPriStyOut, False, Nothing)
                    lNewRefProp.Add(dtPriStyOut.Rows(0)(0))
                    lOldRefProp.Add(drMnCat("mnpropid"))
                Next
                ' Example: category 12 mapped to 40 in the target kitchen turns the mapping row
                ' for item 7 from mncatid 12 into mncatid 40 with the target ktnid. Property rows
                ' below get only the new mnpropid and no ktnid.
                For ii = 0 To lNewInt.Count - 1
                    szSql = "Update TMapItmCat set mncatid=" & lNewInt(ii) & ",ktnid=" & dlgKtnsel._nId & " where mncatid=" & lOldInt(ii) & " and mnitmid=" & nMnItmId
                    dtPriStyOut.Clear()
                    dtPriStyOut.Columns.Clear()
                    mdSqlComm.mdSQLFillData(szSql, dtPriStyOut, False, Nothing)
                Next
                For ii = 0 To lNewRef.Count - 1
                    szSql = "Update TMapItmPrice set mnPriceid=" & lNewRef(ii) & ",ktnid=" & dlgKtnsel._nId & " where mnPriceid=" & lOldRef(ii) & " and mnitmid=" & nMnItmId
                    dtPriStyOut.Clear()
                    dtPriStyOut.Columns.Clear()
                    mdSqlComm.mdSQLFillData(szSql, dtPriStyOut, False, Nothing)
                Next
                For ii = 0 To lNewRefProp.Count - 1
                    szSql = "Update TMapItmProp set mnpropid=" & lNewRefProp(ii) & " where mnpropid=" & lOldRefProp(ii) & " and mnitmid=" & nMnItmId
                    dtPriStyOut.Clear()
                    dtPriStyOut.Columns.Clear()
                    mdSqlComm.mdSQLFillData(szSql, dtPriStyOut, False, Nothing)
                Next
                dtMnCat.Dispose()
                dtMnCat = New DataTable
                ' The item's own ktnid is changed only after all its mapping rows point at the
                ' target kitchen's ids.
                mdSqlComm.mdSQLFillData("Update TMnItem set ktnid=" & dlgKtnsel._nId & " where mnitmid=" & nMnItmId, dtMnCat, False, Nothing)
                'next row.
            Next
            ' The removal uses the grid selection, the same rows both loops walked.
            mdTools.mdDeleteSelRow(dgLV)
        ElseIf _FormType = enumFormType.TypeStoItem Then    'Move Stock Items.
        ElseIf _FormType = enumFormType.TypeRecvStoItem Then          'Stock Recv
            Exit Sub
        ElseIf _FormType = enumFormType.TypeReOrderStoItem Then 'Reorder Stock Item.
            Exit Sub
        End If
        Call mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Opens the item dialog on the selected row with _bNewCopy set, starting from that item's
    ''' data. After OK, dlg._nId is used to fetch the resulting row into the list.
    ''' </summary>
    Private Sub cmLVHdrNewCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmLVHdrNewCopy.Click
        If dgLV.SelectedRows.Count <> 1 Then Exit Sub
        If _FormType = enumFormType.TypeMnItem Then
            Dim dlg As New dlgMnItmInfo
            dlg._nId = dgLV.CurrentRow.Cells("mnitmid").Value
            dlg._nKtnId = _htKtn.Item(Me.cbKitchen.Text)
            dlg._bNewCopy = True
            If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Call DispDetail_MnItem(dlg._nId)
            End If
        ElseIf _FormType = enumFormType.TypeStoItem Then
            Dim dlg As New dlgStoItmInfo
            dlg._nId = dgLV.CurrentRow.Cells("stoitmid").Value
            dlg._nKtnId = _htKtn.Item(Me.cbKitchen.Text)
            dlg._bNewCopy = True
            If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Call DispDetail_StoItem(dlg._nId)
            End If
        ElseIf _FormType = enumFormType.TypeRecvStoItem Then          'Stock Recv
        ElseIf _FormType = enumFormType.TypeStoTranfer Then         'Transfer Stock
        ElseIf _FormType = enumFormType.TypeReOrderStoItem Then     'Reorder Stock Item.
        End If
    End Sub

    ''' <summary>
    ''' Changing branch rebuilds the list. The event raised while InitComboBranch binds the combo is
    ''' ignored because _bInit is still False.
    ''' </summary>
    Private Sub cbBch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbBch.SelectedIndexChanged
        If _bInit = False Then Exit Sub
        Call DispDetail()
    End Sub
End Class

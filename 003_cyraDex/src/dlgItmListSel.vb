''' <summary>
''' A dialog for searching a branch's active stock items in a grid and returning the one the user
''' picks, or items they create on the spot. The caller sets the public flags (view type, cost,
''' expense, BOM and add-item options) before showing it, because Load and the search read them.
''' Load styles the grid, builds the fixed columns of lcdtList and binds them through a DataView.
''' Each search refills that same table. OK returns the first selected row's stoitmid in _id, while
''' the add-item path reloads the table with the new item(s) and closes itself with OK.
''' </summary>
Public Class dlgItmListSel
    ''' <summary>
    ''' Rows for the grid; its columns are added once in InitListItem and every query refills it in
    ''' place, so the binding never changes.
    ''' </summary>
    Public lcdtList As DataTable = New DataTable
    ''' <summary>
    ''' Result id: set from the grid by OK, or from the item editor by btAddItem.
    ''' </summary>
    Public _id As Integer
    ''' <summary>
    ''' Not used in this dialog except to be handed on to the item editor in btAddItem.
    ''' </summary>
    Public _szSprId As Integer = 0
    ''' <summary>
    ''' Consulted only in the Purchase view, where it decides whether stoitmPrice stays visible.
    ''' </summary>
    Public _bUseCost As Boolean = False

    ''' <summary>
    ''' Set True only by btAddItem when the editor returned several items; _lstItmInfo then holds
    ''' those items.
    ''' </summary>
    Public _bIsMultiId As Boolean = False
    Public _lstItmInfo As New List(Of clsStoItmInfo)

    ''' <summary>
    ''' Read in Load to show or hide btAddItem.
    ''' </summary>
    Public _bShowAddNewItem As Boolean = False
    ''' <summary>
    ''' When True the search lists only stoitmType 2; otherwise it excludes type 2.
    ''' </summary>
    Public _bShowExpensesItem As Boolean = False
    ''' <summary>
    ''' When False the search excludes stoitmType 3.
    ''' </summary>
    Public _bShowBomItem As Boolean = False

    ''' <summary>
    ''' Selects which price and cost columns InitListStyle and DisplayPriceGroupName leave visible.
    ''' </summary>
    Public Enum enumViewType
        Purchase
        Sales
        Franchise
    End Enum

    Public _nViewType As enumViewType = enumViewType.Purchase

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' With no selection the dialog stays open and _id keeps its previous value.
        If dgLV.SelectedRows.Count = 0 Then
            Exit Sub
        End If
        ' Only the first entry of SelectedRows is read, even though multi-select is on; the hidden
        ' stoitmid column still carries the value.
        _id = dgLV.SelectedRows(0).Cells("stoitmid").Value
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The order matters: the registry value sets the checkbox before any search, and InitListItem
    ''' must run only once, since adding a column name that already exists to a DataTable throws.
    ''' </summary>
    Private Sub dlgItmListSel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = "Item List Select"
        mdTools.mdChgCulture(Me, GetType(dlgItmListSel))
        Call mdUtil.mdEventLogging(Me, True)
        ' A missing value defaults to "0" (unchecked); any other stored string checks the box.
        Dim mszHideZeroQty As String = mdRegistry.mdRegGetLocalMachineString("HideZeroQty", "0")
        If mszHideZeroQty = "0" Then
            ckHideZeroQty.Checked = False
        Else
            ckHideZeroQty.Checked = True
        End If

        btAddItem.Visible = _bShowAddNewItem

        InitListStyle()
        InitListItem()
    End Sub

    ''' <summary>
    ''' Makes the grid read-only with full-row multi-select and fixed row heights.
    ''' </summary>
    Private Sub InitListStyle()

        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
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
    ''' Defines the table schema, binds it, then hides, labels and formats columns by name,
    ''' depending on key code, startup type, user level, view type and module flags.
    ''' </summary>
    Private Sub InitListItem()
        ' The view is created on the still-empty table and picks up the columns added below.
        Dim mvItemView As DataView = New DataView(lcdtList)

        lcdtList.Columns.Add("ktnid", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("stoitmid", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("stoitmCode", Type.GetType("System.String"))
        lcdtList.Columns.Add("stoitmName", Type.GetType("System.String"))
        lcdtList.Columns.Add("stoitmCatName", Type.GetType("System.String"))
        lcdtList.Columns.Add("itmtypeName", Type.GetType("System.String"))

        lcdtList.Columns.Add("stoitmBarCode", Type.GetType("System.String"))
        lcdtList.Columns.Add("UnitName", Type.GetType("System.String"))
        lcdtList.Columns.Add("stoitmMvAvg", Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("stoitmCostPrice", Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("stoitmPrice", Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("stoitmPrice1", Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("stoitmPrice2", Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("stoitmPrice3", Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("stoitmPrice4", Type.GetType("System.Decimal"))

        lcdtList.Columns.Add("QtyStock", Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("stoitmCatid", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("stoitmReOrder", Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("stoitmOrderQty", Type.GetType("System.Decimal"))
        ' Only the DispDetailby queries compute stoitmRowVer64 explicitly; the search query does
        ' not.
        lcdtList.Columns.Add("stoitmRowVer64", Type.GetType("System.Int64"))

        lcdtList.Columns.Add("stoitmActive", Type.GetType("System.Boolean"))
        lcdtList.Columns.Add("stoitmRcpName", Type.GetType("System.String"))
        lcdtList.Columns.Add("PassingQty", Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("stoitmGSTPchCode", Type.GetType("System.String"))
        lcdtList.Columns.Add("stoitmGSTPchPercent", Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("stoitmGSTSpyCode", Type.GetType("System.String"))
        lcdtList.Columns.Add("stoitmGSTSpyPercent", Type.GetType("System.Decimal"))

        lcdtList.Columns.Add("sstaccCode", Type.GetType("System.String"))
        lcdtList.Columns.Add("sstaccPercent", Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("stoitmClassificationCode", Type.GetType("System.String"))

        mvItemView.AllowNew = False
        dgLV.DataSource = mvItemView
        ' DataSource is assigned while auto-generation is still on, so one grid column per table
        ' column already exists and every dgLV.Columns(name) lookup below depends on that.
        dgLV.AutoGenerateColumns = False

        ' The same condition also selects the uncapped search query in btSch and the
        ' dlgAxisStoItmInfo editor in btAddItem.
        If clsKeyCode.GetKeyCode = "pKhG54" OrElse gStartUpType = enumStartUpType.POS_Eyewear Then
            dgLV.Columns("UnitName").Visible = False
            dgLV.Columns("stoitmCatName").Visible = False
            dgLV.Columns("stoitmBarCode").Visible = False
        End If
        dgLV.Columns("stoitmGSTPchCode").Visible = False
        dgLV.Columns("stoitmGSTPchPercent").Visible = False
        dgLV.Columns("stoitmGSTSpyCode").Visible = False
        dgLV.Columns("stoitmGSTSpyPercent").Visible = False
        dgLV.Columns("sstaccCode").Visible = False
        dgLV.Columns("sstaccPercent").Visible = False

        dgLV.Columns("ktnid").Visible = False
        dgLV.Columns("stoitmid").Visible = False
        dgLV.Columns("stoitmActive").Visible = False
        dgLV.Columns("stoitmRowVer64").Visible = False


        dgLV.Columns("stoitmCatid").Visible = False

        dgLV.Columns("stoitmReOrder").Visible = False
        dgLV.Columns("stoitmOrderQty").Visible = False
        dgLV.Columns("PassingQty").Visible = False
        dgLV.Columns("stoitmRcpName").Visible = False

        dgLV.Columns("stoitmClassificationCode").Visible = False

        ' Bit test on the user's level flags: cost stays hidden unless the
        ' LevelCanViewPurchaseCost bit is set.
        If (glUsrLevel And enumUsrLevel.LevelCanViewPurchaseCost) = 0 Then
            dgLV.Columns("stoitmCostPrice").Visible = False
        End If

        dgLV.Columns("stoitmName").HeaderText = mdGetLangString(Me.Name, "Name", "Name")

        dgLV.Columns("stoitmBarCode").HeaderText = mdGetLangString(Me.Name, "stoitmBarCode", "Barcode")
        dgLV.Columns("stoitmCode").HeaderText = mdGetLangString(Me.Name, "stoitmCode", "Code")
        dgLV.Columns("stoitmCatName").HeaderText = mdGetLangString(Me.Name, "stoitmCatName", "Category")
        dgLV.Columns("itmtypeName").HeaderText = mdGetLangString(Me.Name, "itmtypeName", "Type")

        dgLV.Columns("stoitmMvAvg").HeaderText = mdGetLangString(Me.Name, "stoitmMvAvg", "Mv Avg.")
        ' Always four decimals with thousands separators, e.g. 1234.5 shows as "1,234.5000".
        dgLV.Columns("stoitmMvAvg").DefaultCellStyle.Format = "#,##0.0000;-#,##0.0000"
        dgLV.Columns("stoitmMvAvg").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("stoitmMvAvg").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        dgLV.Columns("stoitmCostPrice").HeaderText = mdGetLangString(Me.Name, "stoitmCostPrice", "Cost")
        dgLV.Columns("stoitmCostPrice").DefaultCellStyle.Format = "#,##0.0000;-#,##0.0000"
        dgLV.Columns("stoitmCostPrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("stoitmCostPrice").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("stoitmCostPrice").Width = 70

        dgLV.Columns("QtyStock").HeaderText = mdGetLangString(Me.Name, "QtyStock", "Qty On Hand")
        ' Up to four decimals without padding, e.g. 12.5 shows "12.5" and 3 shows "3".
        dgLV.Columns("QtyStock").DefaultCellStyle.Format = "##0.####"
        dgLV.Columns("QtyStock").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("QtyStock").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("QtyStock").Width = 90

        dgLV.Columns("UnitName").HeaderText = mdGetLangString(Me.Name, "stoitmUnit", "Unit")

        dgLV.Columns("stoitmReOrder").HeaderText = mdGetLangString(Me.Name, "stoitmReOrder", "Reorder Qty")
        dgLV.Columns("stoitmReOrder").DefaultCellStyle.Format = "##0.####"
        dgLV.Columns("stoitmReOrder").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("stoitmReOrder").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        dgLV.Columns("stoitmOrderQty").HeaderText = mdGetLangString(Me.Name, "stoitmOrderQty", "Order Qty")
        dgLV.Columns("stoitmOrderQty").DefaultCellStyle.Format = "##0.####"
        dgLV.Columns("stoitmOrderQty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("stoitmOrderQty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight


        ' Sales and Franchise hide the moving average. In Purchase, stoitmPrice stays visible only
        ' when _bUseCost is True and the user may view purchase cost.
        If _nViewType = enumViewType.Sales OrElse _nViewType = enumViewType.Franchise Then

            dgLV.Columns("stoitmMvAvg").Visible = False

        ElseIf _nViewType = enumViewType.Purchase Then
            If _bUseCost Then

                If (glUsrLevel And enumUsrLevel.LevelCanViewPurchaseCost) = 0 Then
                    dgLV.Columns("stoitmPrice").Visible = False
                End If

            Else
                dgLV.Columns("stoitmPrice").Visible = False

            End If

        End If

        ' Without the MultiPricing module bit only the single selling price is labelled and the
        ' four extra price columns are hidden; with it, DisplayPriceGroupName decides each of the
        ' five price columns.
        If (gModuleType And enumModuleType.MultiPricing) = 0 Then
            dgLV.Columns("stoitmPrice").HeaderText = mdGetLangString(Me.Name, "stoitmPrice", "Selling Price")
            ' Two to four decimals, e.g. 5 shows "5.00" and 5.125 shows "5.125".
            dgLV.Columns("stoitmPrice").DefaultCellStyle.Format = "#,##0.00##;-#,##0.00##"
            dgLV.Columns("stoitmPrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgLV.Columns("stoitmPrice").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            dgLV.Columns("stoitmPrice1").Visible = False
            dgLV.Columns("stoitmPrice2").Visible = False
            dgLV.Columns("stoitmPrice3").Visible = False
            dgLV.Columns("stoitmPrice4").Visible = False
        Else
            Call DisplayPriceGroupName()
        End If

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)

    End Sub
    ''' <summary>
    ''' Reads the branch's comid 1 entry from TSyncCommon and splits it on "|" into price-level
    ''' names; segment index i maps to stoitmPrice for 0 and stoitmPrice1 to stoitmPrice4 for 1 to
    ''' 4.
    ''' </summary>
    Private Sub DisplayPriceGroupName()
        Dim szSql As String
        Dim mdsDataSet As New DataSet
        Dim ColName As String = ""
        Dim nColHeader As String = ""

        szSql = " Select comString from TSyncCommon where bchid=" & gnBchid & " AND comid=" & 1
        Call mdSQLFillData(szSql, mdsDataSet, False, Nothing)

        ' With no row nothing changes, so all five price columns keep their default headers and
        ' stay visible.
        If mdsDataSet.Tables(0).Rows.Count > 0 Then
            Dim data = mdsDataSet.Tables(0)(0)(0)
            Dim sSprPriceLevelCollect As String() = data.ToString.Split("|")

            ' Columns beyond the number of segments are left untouched. A sixth or later segment
            ' keeps ColName from i = 4 and reapplies to stoitmPrice4.
            For i As Integer = 0 To sSprPriceLevelCollect.Length - 1

                Select Case i
                    Case 0
                        ColName = "stoitmPrice"
                        nColHeader = "S.Price"
                    Case 1
                        ColName = "stoitmPrice1"
                        nColHeader = "S.Price1"
                    Case 2
                        ColName = "stoitmPrice2"
                        nColHeader = "S.Price2"
                    Case 3
                        ColName = "stoitmPrice3"
                        nColHeader = "S.Price3"
                    Case 4
                        ColName = "stoitmPrice4"
                        nColHeader = "S.Price4"
                End Select

                ' In the Purchase view bHide stays False, so every column that has a segment is
                ' hidden.
                Dim bHide As Boolean = False
                If _nViewType = enumViewType.Sales Then

                    ' Example in Sales with segments "A", "" and "C" and index 2 in
                    ' glstFranchisePriceGroup: i=0 sets bHide True, giving "SP - A"; i=1 (blank)
                    ' and i=2 (listed) leave it False and those columns are hidden.
                    If sSprPriceLevelCollect(i).Trim = "" OrElse mdConst.glstFranchisePriceGroup.Contains(i) Then
                        bHide = False

                    Else
                        bHide = True
                    End If
                ElseIf _nViewType = enumViewType.Franchise Then
                    ' In Franchise only indices listed in glstFranchisePriceGroup set bHide True.
                    If mdConst.glstFranchisePriceGroup.Contains(i) Then
                        bHide = True
                    Else
                        bHide = False
                    End If

                End If

                ' A True flag keeps the column visible, with the segment as its header and price
                ' formatting; a False flag hides it.
                If bHide Then
                    Try

                        dgLV.Columns(ColName).HeaderText = "SP - " & sSprPriceLevelCollect(i).Trim
                    Catch ex As Exception
                        dgLV.Columns(ColName).HeaderText = nColHeader
                    End Try

                    dgLV.Columns(ColName).DefaultCellStyle.Format = "#,##0.00##;-#,##0.00##"
                    dgLV.Columns(ColName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    dgLV.Columns(ColName).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                Else
                    dgLV.Columns(ColName).Visible = False
                End If


            Next
        End If
    End Sub
    ''' <summary>
    ''' Builds a WHERE fragment from AND-joined conditions, puts the branch id into {0} and the
    ''' fragment into {1} of the query text, then refills lcdtList and sorts it.
    ''' </summary>
    Private Sub btSch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSch.Click
        Dim szSQL As String
        Dim dtaTbl As New DataTable
        Dim szSrchTbl As New DataTable
        Dim szSrchStr As String = ""

        Dim szSrcTbl As String = ""
        If clsKeyCode.GetKeyCode = "pKhG54" OrElse gStartUpType = enumStartUpType.POS_Eyewear Then

            ' The XML literal's Value serves as multi-line query text. This branch has no row cap,
            ' while the other limits results to TOP 500.
            szSrcTbl = <a>

select *,ktnid, ISNULL((Select SUM(StoTransQty) From TStoTrans Where bchid={0} and stoitmid=sia.stoitmid),0) as QtyStock
from VStoItmAcc sia where stoitmActive=1 and {1} 

     </a>.Value
        Else


            szSrcTbl = <a>

select TOP 500 *,ktnid, ISNULL((Select SUM(StoTransQty) From TStoTrans Where bchid={0} and stoitmid=sia.stoitmid),0) as QtyStock
from VStoItmAcc sia where stoitmActive=1 and {1} 

     </a>.Value

        End If

        ' szSrchStr is still empty here, so the branch condition is always the first one and gets
        ' no leading AND.
        If szSrchStr <> "" Then szSrchStr &= " AND "
        szSrchStr &= " sia.bchid=" & gnBchid

        If _bShowExpensesItem = True Then
            If szSrchStr <> "" Then szSrchStr &= " AND "
            szSrchStr &= " stoitmType=" & 2
        Else
            If szSrchStr <> "" Then szSrchStr &= " AND "
            szSrchStr &= " stoitmType<>" & 2
        End If

        If _bShowBomItem = False Then
            If szSrchStr <> "" Then szSrchStr &= " AND "
            szSrchStr &= " stoitmType<>" & 3
        End If

        If ckHideZeroQty.Checked Then
            If szSrchStr <> "" Then szSrchStr &= " AND "
            ' Repeats the QtyStock subquery so the filter matches the quantity shown; "> 0" drops
            ' zero and negative stock.
            szSrchStr &= "  ISNULL((Select SUM(StoTransQty) From TStoTrans Where bchid=" & gnBchid & " and stoitmid=sia.stoitmid),0)>0  "
        End If

        If txtSearch.Text.Trim <> "" Then
            Dim szSchStr As String = ""
            ' The string from mdSQLMakeSearchString becomes the LIKE pattern matched against name,
            ' code, barcode, RcpName and category name.
            szSchStr = mdSQLMakeSearchString(txtSearch.Text)
            If szSrchStr <> "" Then szSrchStr &= " AND "
            szSrchStr &= " (stoitmName like N'" & szSchStr & "' or stoitmCode like N'" & szSchStr & "' or stoitmBarcode like N'" & szSchStr & "' or stoitmRcpName like N'" & szSchStr & "' or stoitmCatName like N'" & szSchStr & "') "
        End If
        ' The fragment is passed as a format argument, not as part of the format string, so braces
        ' in search text are not treated as placeholders.
        szSQL = String.Format(szSrcTbl, gnBchid, szSrchStr)
        ' Clear drops the previous rows but keeps the schema the grid is bound to.
        lcdtList.Clear()
        Call mdSQLFillData(szSQL, lcdtList, False, Nothing)
        ' Each search re-sorts by code ascending, replacing any sort the user clicked.
        dgLV.Sort(dgLV.Columns("stoitmCode"), System.ComponentModel.ListSortDirection.Ascending)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Replaces the list with just the given active item of this branch; used after the editor
    ''' saved a single item.
    ''' </summary>
    Private Sub DispDetailbyID(ByVal nId As Integer)
        Dim szSQL As String
        Dim lcdtTable As New DataTable
        Dim mdaDataAdapter As New DataTable

        szSQL = "select top 500 *,ktnid, ISNULL((Select SUM(StoTransQty) From TStoTrans Where bchid=" & gnBchid & " and stoitmid=sia.stoitmid),0) as QtyStock, CAST(stoitmRowVer  AS bigint) as stoitmRowVer64 from VStoItmAcc sia where sia.bchid=" & gnBchid & " and stoitmActive=1 and stoitmid=" & nId & " Order by stoitmIndex,stoitmName"

        lcdtList.Clear()
        Call mdSQLFillData(szSQL, lcdtList, False, Nothing)

    End Sub
    ''' <summary>
    ''' Loads the given items and then takes each row's QtyStock from the editor's list instead of
    ''' the branch stock sum.
    ''' </summary>
    Private Sub DispDetailbyMultiID(ByVal lstId As List(Of clsStoItmInfo))
        Dim szSQL As String
        Dim szIdString As String = ""
        Dim lcdtTable As New DataTable
        Dim mdaDataAdapter As New DataTable

        For i As Integer = 0 To lstId.Count - 1

            If szIdString <> "" Then szIdString &= ","
            ' Example: items with ids 12 and 15 give "12,15" for the IN clause.
            szIdString &= lstId(i).nStoItmId
        Next


        szSQL = "select top 500 *,ktnid, ISNULL((Select SUM(StoTransQty) From TStoTrans Where bchid=" & gnBchid & " and stoitmid=sia.stoitmid),0) as QtyStock, CAST(stoitmRowVer  AS bigint) as stoitmRowVer64 from VStoItmAcc sia where sia.bchid=" & gnBchid & " and stoitmActive=1 and stoitmid in(" & szIdString & ") Order by stoitmIndex,stoitmName"

        lcdtList.Clear()
        Call mdSQLFillData(szSQL, lcdtList, False, Nothing)

        For i As Integer = 0 To lcdtList.Rows.Count - 1

            ' List.Find takes a one-argument predicate, so the id to match travels through the
            ' IDToFind field and must be set before each Find.
            IDToFind = lcdtList.Rows(i)("stoitmid")

            Dim mItm As clsStoItmInfo = lstId.Find(AddressOf FindID)

            ' Overwrites the summed QtyStock with the quantity carried in the editor's item.
            lcdtList.Rows(i)("QtyStock") = mItm.nStockQty

        Next


    End Sub

    ''' <summary>
    ''' Shared state between DispDetailbyMultiID and FindID only.
    ''' </summary>
    Private IDToFind As Integer
    Private Function FindID(ByVal item As clsStoItmInfo) As Boolean
        If item.nStoItmId = IDToFind Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Double-click goes through the same path as OK, so it returns the first selected row.
    ''' </summary>
    Private Sub dgLV_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgLV.CellDoubleClick
        OK_Button.PerformClick()
    End Sub
    ''' <summary>
    ''' In the search box, Enter runs the search and Up/Down move focus to the grid. In the grid,
    ''' Enter confirms, and letters or digits send focus back to the search box with its text
    ''' selected.
    ''' </summary>
    Private Sub dlgItmListSel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If Me.ActiveControl.Equals(txtSearch) Then
            If e.KeyCode = Keys.Enter Then
                e.Handled = True
                btSch.PerformClick()
                Exit Sub
            ElseIf e.KeyCode = Keys.Up Then
                e.Handled = True
                dgLV.Focus()
                Exit Sub
            ElseIf e.KeyCode = Keys.Down Then
                e.Handled = True
                dgLV.Focus()
                Exit Sub
            End If

        ElseIf Me.ActiveControl.Equals(dgLV) Then
            If e.KeyCode = Keys.Enter Then
                e.Handled = True
                OK_Button.PerformClick()
                Exit Sub
            ElseIf (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode >= Keys.A And e.KeyCode <= Keys.Z) Then
                txtSearch.SelectAll()
                txtSearch.Focus()
                Exit Sub
            End If

        End If
    End Sub

    Private _mdSQLMakeAxisSearchString As String
    ''' <summary>
    ''' The p1 argument plays no part; get and set both use the single backing field.
    ''' </summary>
    Private Property mdSQLMakeAxisSearchString(ByVal p1 As String) As String
        Get
            Return _mdSQLMakeAxisSearchString
        End Get
        Set(ByVal value As String)
            _mdSQLMakeAxisSearchString = value
        End Set
    End Property

    ''' <summary>
    ''' One batch returns two tables: the branch's active kitchen ids and its distinct active group
    ''' edit names in order. The first kitchen row seeds the new item, so at least one active
    ''' kitchen is required.
    ''' </summary>
    Private Sub btAddItem_Click(sender As Object, e As EventArgs) Handles btAddItem.Click
        Dim mszSQL As String
        mszSQL = " Select ktnid  from TKitchen where ktnActive=1 and bchid=" & mdConst.gnBchid & ";"
        mszSQL &= " Select bchinfoGroupEditName from TBchInfo where  bchid=" & mdConst.gnBchid & " and bchinfoActive=1 Group by bchinfoGroupEditName order by bchinfoGroupEditName ; "
        Dim mdsDSet As New DataSet
        Call mdSQLFillData(mszSQL, mdsDSet, False, Nothing)

        If clsKeyCode.GetKeyCode = "pKhG54" OrElse gStartUpType = enumStartUpType.POS_Eyewear Then
            Dim frm As New dlgAxisStoItmInfo
            frm._nId = 0

            frm._nNewKtnId = mdsDSet.Tables(0)(0)("ktnid")
            frm._bIsSaveNew = True
            frm._szSprId = _szSprId
            frm._bIsPurchaseInOut = True
            frm._bNewItem = True

            ' For branch id 9999 a group edit name is required. With none the method returns
            ' without opening the editor; otherwise the first name in order is used, whether there
            ' is one name or several.
            If mdConst.gnBchid = 9999 Then
                If mdsDSet.Tables(1).Rows.Count = 0 Then
                    Exit Sub
                ElseIf mdsDSet.Tables(1).Rows.Count = 1 Then
                    frm._szGrpEditName = mdsDSet.Tables(1)(0)("bchinfoGroupEditName")
                Else
                    frm._szGrpEditName = mdsDSet.Tables(1)(0)("bchinfoGroupEditName")

                End If

            End If

            ' On OK the list is reloaded with the new item(s), every row is selected, and the
            ' dialog closes with OK itself, so _id comes from the editor rather than from
            ' OK_Button.
            If frm.ShowDialog(Me) = DialogResult.OK Then

                If frm._bMultiId Then
                    _lstItmInfo = frm._lstInfo
                    _bIsMultiId = True
                    Call DispDetailbyMultiID(_lstItmInfo)
                Else
                    Call DispDetailbyID(frm._nId)
                    _id = frm._nId
                End If

                dgLV.SelectAll()

                Me.DialogResult = DialogResult.OK
                Me.Close()

            End If
        Else
            ' Same flow with dlgStoItmInfo, except that _bIsSaveNew is not set and _id is taken
            ' from frm._nId in the multi-item case too.
            Dim frm As New dlgStoItmInfo
            frm._nId = 0

            frm._nNewKtnId = mdsDSet.Tables(0)(0)("ktnid")

            frm._bNewItem = True

            frm._szSprId = _szSprId
            frm._bIsPurchaseInOut = True

            If mdConst.gnBchid = 9999 Then
                If mdsDSet.Tables(1).Rows.Count = 0 Then
                    Exit Sub
                ElseIf mdsDSet.Tables(1).Rows.Count = 1 Then
                    frm._szGrpEditName = mdsDSet.Tables(1)(0)("bchinfoGroupEditName")
                Else
                    frm._szGrpEditName = mdsDSet.Tables(1)(0)("bchinfoGroupEditName")

                End If

            End If

            If frm.ShowDialog(Me) = DialogResult.OK Then

                If frm._bMultiId Then
                    _lstItmInfo = frm._lstInfo
                    Call DispDetailbyMultiID(frm._lstInfo)
                    _bIsMultiId = True
                Else
                    Call DispDetailbyID(frm._nId)
                End If

                dgLV.SelectAll()
                _id = frm._nId
                Me.DialogResult = DialogResult.OK
                Me.Close()

            End If
        End If
   
    End Sub
End Class

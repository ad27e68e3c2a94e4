''' <summary>
''' Shows a read-only grid with one row per open cashier session and its cash totals. A session is
''' an opening record whose batch holds only one record of type 1 or 2. On load the form reads the
''' multi-cashier mode, styles the grid, builds and binds the columns of _dtList, then LoadDetail
''' runs one SQL batch and merges its rows into that table. The order matters: _nMultiCashierType
''' must be set before InitListItem chooses the headers. InitListItem must also define the columns
''' before LoadDetail merges, because the merge drops any column _dtList lacks. The OK button only
''' closes the form.
''' </summary>
Public Class dlgChsStatus

    ''' <summary>
    ''' The dialog only displays data, so OK simply closes it and reports Cancel to the caller.
    ''' </summary>
    Private Sub btOK_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btOK.ClickButtonArea
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgChsStatus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Cashier Status"
        Call mdTools.mdChgCulture(Me, GetType(dlgChsStatus))
        Call mdUtil.mdEventLogging(Me, True)
        ' Read before InitListItem, which uses it to choose between machine-plus-user columns and
        ' a single cashier column.
        _nMultiCashierType = clsCommon.MultiCashierType()
        Call InitListStyle(dgLVCashIn)
        ' _dtList is passed ByRef, but the method only adds columns to the same instance, so the
        ' field and the grid stay bound to one table.
        Call InitListItem(_dtList, dgLVCashIn)
        Call LoadDetail()
    End Sub

#Region " Paint Form "
    Private Sub dlgChsStatus_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    ''' <summary>
    ''' Makes the grid read-only with single-cell selection and a 40-pixel minimum row height. Rows
    ''' wrap text but do not auto-size, so long values show only as far as the row height allows.
    ''' </summary>
    Private Sub InitListStyle(ByVal dgLV As DataGridView)
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.AllowUserToResizeRows = False
        dgLV.SelectionMode = DataGridViewSelectionMode.CellSelect
        dgLV.MultiSelect = False
        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False
        dgLV.AllowUserToDeleteRows = False
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = True
        dgLV.RowTemplate.MinimumHeight = 40
    End Sub
    Private Sub InitListItem(ByRef lcdtList As DataTable, ByVal dgLV As DataGridView)
        Dim dtView As New DataView(lcdtList)

        lcdtList.Columns.Add("MachineName", Type.GetType("System.String"))
        lcdtList.Columns.Add("OpeningUserName", Type.GetType("System.String"))
        lcdtList.Columns.Add("OpeningTime", Type.GetType("System.DateTime"))
        lcdtList.Columns.Add("TotalOpenCash", Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("TotalSkim", Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("TotalExpenses", Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("TotalCashSales", Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("CashInHand", Type.GetType("System.Decimal"))

        dtView.AllowNew = True

        ' The Columns("...") lookups below need a grid column named after each table column once
        ' the view is bound. Automatic generation creates these at binding; switching it off
        ' afterwards keeps a later rebinding from rebuilding them and losing the headers and
        ' formats set here.
        dgLV.DataSource = dtView
        dgLV.AutoGenerateColumns = False

        ' In computer-name mode each row shows the machine and its opening user. Otherwise the
        ' MachineName column is relabelled as the cashier and the user column is hidden.
        If _nMultiCashierType = mdConst.enumMultiCashierType.ComputerName Then
            dgLV.Columns("MachineName").HeaderText = mdTools.mdGetLangString(Me.Name, "MachineName", "")
            dgLV.Columns("OpeningUserName").HeaderText = mdTools.mdGetLangString(Me.Name, "User", "")
        Else
            dgLV.Columns("MachineName").HeaderText = mdTools.mdGetLangString(Me.Name, "Cashier", "")
            dgLV.Columns("OpeningUserName").Visible = False
        End If

        dgLV.Columns("OpeningTime").HeaderText = mdTools.mdGetLangString(Me.Name, "OpeningTime", "")
        dgLV.Columns("OpeningTime").DefaultCellStyle.Format = mdConst.gszDateTimeShortFormat
        dgLV.Columns("OpeningTime").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        dgLV.Columns("OpeningTime").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        dgLV.Columns("OpeningTime").SortMode = DataGridViewColumnSortMode.NotSortable

        dgLV.Columns("TotalOpenCash").HeaderText = mdTools.mdGetLangString(Me.Name, "TotalOpenCash", "")
        ' Positive and negative amounts both get thousands separators and two decimals, e.g.
        ' 1234.5 shows as 1,234.50 and -1234.5 as -1,234.50.
        dgLV.Columns("TotalOpenCash").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"
        dgLV.Columns("TotalOpenCash").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TotalOpenCash").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TotalOpenCash").SortMode = DataGridViewColumnSortMode.NotSortable

        dgLV.Columns("TotalSkim").HeaderText = mdTools.mdGetLangString(Me.Name, "TotalSkim", "")
        dgLV.Columns("TotalSkim").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"
        dgLV.Columns("TotalSkim").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TotalSkim").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TotalSkim").SortMode = DataGridViewColumnSortMode.NotSortable

        dgLV.Columns("TotalExpenses").HeaderText = mdTools.mdGetLangString(Me.Name, "TotalExpenses", "")
        dgLV.Columns("TotalExpenses").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"
        dgLV.Columns("TotalExpenses").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TotalExpenses").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TotalExpenses").SortMode = DataGridViewColumnSortMode.NotSortable

        dgLV.Columns("TotalCashSales").HeaderText = mdTools.mdGetLangString(Me.Name, "TotalCashSales", "")
        dgLV.Columns("TotalCashSales").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"
        dgLV.Columns("TotalCashSales").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TotalCashSales").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("TotalCashSales").SortMode = DataGridViewColumnSortMode.NotSortable

        dgLV.Columns("CashInHand").HeaderText = mdTools.mdGetLangString(Me.Name, "CashInHand", "")
        dgLV.Columns("CashInHand").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"
        dgLV.Columns("CashInHand").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("CashInHand").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("CashInHand").SortMode = DataGridViewColumnSortMode.NotSortable


        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)
    End Sub
    ''' <summary>
    ''' Rebuilds _dtList from the database. A temp table collects each qualifying opening record,
    ''' correlated subqueries fill the four totals, CashInHand is set to their sum, and the final
    ''' SELECT is merged into the grid's table.
    ''' </summary>
    Private Sub LoadDetail()
        Dim dsTmp As New DataSet
        ' The leading drop lets the batch rerun on a connection that still holds #temptable. Cash
        ' sales sum type-1 payments on headers of type 1, 2, 6 or 7 for the same branch and
        ' machine, with header ids above the session's chrtrnLasttrnhdrid. The other totals sum
        ' TChrTrn amounts in the same batch, branch and machine: types 1 and 5 for open cash, 3
        ' for expenses and 4 for skim. ISNULL turns an empty sum into 0, so CashInHand never
        ' becomes NULL. CashInHand adds all four as stored: open cash 100 and sales 250, with
        ' expense and skim rows of -30 and -50, give 270.
        Dim pszSQL As XElement = <a><![CDATA[
IF OBJECT_ID('tempdb..#temptable', 'U') IS NOT NULL DROP TABLE #temptable;

SELECT      MachineName, chrtrnUserName as 'OpeningUserName', chrtrnCreateTime as 'OpeningTime',
            CAST(0 as money) AS 'TotalOpenCash', CAST(0 as money) AS 'TotalSkim', CAST(0 as money) AS 'TotalExpenses', 
            CAST(0 as money) AS TotalCashSales, CAST(0 as money) AS CashInHand, chrtrnBatch, chrtrnLasttrnhdrid, chrtrnMachineNameid, bchid
INTO        #temptable
FROM        VChrTrn 
WHERE       chrtrnType=1 AND chrtrnBatch IN (SELECT chrtrnBatch FROM TChrTrn WHERE chrtrnType IN (1,2) GROUP BY chrtrnBatch HAVING COUNT(*)=1)
ORDER BY    chrtrnCreateTime


UPDATE  #temptable
SET     TotalCashSales=(SELECT ISNULL(SUM(trnpymAmt),0) FROM VTrnPym 
                                where trnhdrType IN (1,2,6,7) AND VTrnPym.bchid=#temptable.bchid AND VTrnPym.trnpymType=1
                                AND trnhdrid>chrtrnLasttrnhdrid AND trnhdrMachineNameid=chrtrnMachineNameid),
        TotalOpenCash=(SELECT ISNULL(SUM(TChrTrn.chrtrnAmount),0) FROM TChrTrn where TChrTrn.chrtrnType IN (1,5) AND TChrTrn.chrtrnBatch=#temptable.chrtrnBatch AND TChrTrn.bchid=#temptable.bchid AND TChrTrn.chrtrnMachineNameid=#temptable.chrtrnMachineNameid),
        TotalExpenses=(SELECT ISNULL(SUM(TChrTrn.chrtrnAmount),0) FROM TChrTrn where TChrTrn.chrtrnType=3 AND TChrTrn.chrtrnBatch=#temptable.chrtrnBatch AND TChrTrn.bchid=#temptable.bchid AND TChrTrn.chrtrnMachineNameid=#temptable.chrtrnMachineNameid),
        TotalSkim=(SELECT ISNULL(SUM(TChrTrn.chrtrnAmount),0) FROM TChrTrn where TChrTrn.chrtrnType=4 AND TChrTrn.chrtrnBatch=#temptable.chrtrnBatch AND TChrTrn.bchid=#temptable.bchid AND TChrTrn.chrtrnMachineNameid=#temptable.chrtrnMachineNameid)
        
UPDATE  #temptable SET CashInHand=TotalCashSales+TotalOpenCash+TotalExpenses+TotalSkim

SELECT * FROM #temptable

DROP TABLE #temptable
 ]]></a>

        ' The UPDATE statements return no rows, so the first filled table holds the final SELECT.
        Call mdSqlComm.mdSQLFillData(pszSQL.Value, dsTmp, False, Nothing)
        ' Merge has no primary key to match on and would append rows, so the table is emptied
        ' first to keep a reload from duplicating sessions.
        _dtList.Clear()
        ' MissingSchemaAction.Ignore drops chrtrnBatch, chrtrnLasttrnhdrid, chrtrnMachineNameid
        ' and bchid. The SQL uses these helper columns only to compute the totals.
        _dtList.Merge(dsTmp.Tables(0), False, MissingSchemaAction.Ignore)
        Call clsLV.LVAutoColumn(dgLVCashIn)
    End Sub
    ''' <summary>
    ''' Backing table for the grid: its columns are defined once in InitListItem and its rows are
    ''' replaced by LoadDetail.
    ''' </summary>
    Dim _dtList As New DataTable
    ''' <summary>
    ''' Set in the Load handler from clsCommon.MultiCashierType before the grid columns are built.
    ''' </summary>
    Private _nMultiCashierType As mdConst.enumMultiCashierType
#End Region

End Class

''' <summary>
''' Lists cashier transaction batches from VChrTrn and prints the report for the selected row. On
''' load it styles the grid, builds an empty table schema shown through a DataView, then fills that
''' table by query. The public _bEOD flag is read during load, so it must be set before the form is
''' shown. It chooses the transaction type queried, hides the cashier column, and is passed to the
''' report. OK prints and leaves the dialog open; Cancel closes it.
''' </summary>
Public Class dlgRptChrBackSel
    ''' <summary>
    ''' Schema built by InitListItem and rows added by DispDetail; the grid reads it through a
    ''' DataView, so filling it updates the grid.
    ''' </summary>
    Dim lcdtList As New DataTable
    Dim _bInit As Boolean = False
    Public _bEOD As Boolean = False

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Dim objRptChr As clsAxis
        Dim nBchid, nChrtrnBatch As Integer

        ' MultiSelect is off, so SelectedRows(0) is the only possible selection; with none, OK
        ' does nothing.
        If dgLV.SelectedRows.Count = 0 Then Return
        ' Only when gnBchid is 9999 does the branch come from the row's hidden bchid column;
        ' otherwise gnBchid is used, e.g. gnBchid 3 prints for branch 3 whatever the row shows.
        If gnBchid = 9999 Then
            nBchid = dgLV.SelectedRows(0).Cells.Item("bchid").Value
        Else
            nBchid = gnBchid
        End If
        ' Batch number comes from a hidden column, so that column must stay in the table even
        ' though it is not visible.
        nChrtrnBatch = dgLV.SelectedRows(0).Cells.Item("chrtrnBatch").Value

        objRptChr = New clsAxis
        ' The dialog is not closed here, so several batches can be printed in turn.
        Call objRptChr.PrintEODReport(Me, nChrtrnBatch, nBchid, _bEOD)

    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgRptChrBackSel_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Report Cashier Select"
        Call mdUtil.mdEventLogging(Me, True)
        Call mdTools.mdChgCulture(Me, GetType(dlgRptChrBackSel))
        ' Order matters: the grid's columns exist only after InitListItem binds the schema, and
        ' DispDetail fills rows into that bound table.
        Call InitListStyle(dgLV)
        Call InitListItem()
        Call DispDetail()
    End Sub

    Private Sub InitListStyle(ByVal dgLV As DataGridView)
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidth = 15
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgLV.AllowUserToResizeRows = True
        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = False

        dgLV.AllowUserToOrderColumns = False
        dgLV.StandardTab = False
        ' Together with ReadOnly, this makes the list view-only.
        dgLV.EditMode = DataGridViewEditMode.EditProgrammatically
        dgLV.ShowCellToolTips = False

        dgLV.AllowUserToDeleteRows = False
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = True

        dgLV.RowTemplate.Height = 50
        dgLV.RowTemplate.DefaultCellStyle.Font = New Font(Me.Font.Name, 10)
        dgLV.ColumnHeadersDefaultCellStyle.Font = New Font(Me.Font.Name, 10)

        dgLV.ColumnHeadersVisible = True
        dgLV.AllowUserToOrderColumns = False
    End Sub

    Private Sub InitListItem()
        Dim ldtv As New DataView(lcdtList)

        ' These names must match the query's select list and the cells read in OK_Button_Click.
        lcdtList.Columns.Add("MachineName", System.Type.GetType("System.String"))
        lcdtList.Columns.Add("chrtrnCreateTime", System.Type.GetType("System.DateTime"))
        lcdtList.Columns.Add("chrtrndbid", System.Type.GetType("System.Int32"))
        lcdtList.Columns.Add("chrtrnBatch", System.Type.GetType("System.Int32"))
        lcdtList.Columns.Add("bchid", System.Type.GetType("System.Int32"))
        lcdtList.Columns.Add("bchinfoCode", System.Type.GetType("System.String"))

        ldtv.AllowNew = False
        ' Columns are generated from the schema when bound, so turning AutoGenerateColumns off
        ' afterwards keeps them for the lookups below.
        dgLV.DataSource = ldtv

        dgLV.AutoGenerateColumns = False
        dgLV.Columns("chrtrndbid").Visible = False
        dgLV.Columns("chrtrnBatch").Visible = False
        dgLV.Columns("bchid").Visible = False
        ' The cashier column is hidden unless multi-cashier mode is on and the dialog is not in
        ' EOD mode.
        If Not (clsCommon.IsMultiCashier()) Or _bEOD Then dgLV.Columns("MachineName").Visible = False

        dgLV.Columns("bchinfoCode").HeaderText = mdTools.mdGetLangString(Me.Name, "Branch", "")
        dgLV.Columns("MachineName").HeaderText = mdTools.mdGetLangString(Me.Name, "Cashier", "")
        dgLV.Columns("chrtrnCreateTime").HeaderText = mdTools.mdGetLangString(Me.Name, "Date", "")
        dgLV.Columns("chrtrnCreateTime").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        dgLV.Columns("chrtrnCreateTime").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        dgLV.Columns("chrtrnCreateTime").DefaultCellStyle.Format = gszDateTimeShortFormat

    End Sub

    Private Sub DispDetail()
        Dim lszqry As String

        ' EOD mode lists type 6 rows, otherwise type 2; both list the highest chrtrndbid first.
        If _bEOD Then
            lszqry = "select chrtrnCreateTime,chrtrnBatch,chrtrndbid,MachineName,bchid,bchinfoCode from VChrTrn where chrtrnType=" & 6 & " order by chrtrndbid desc"
        Else
            lszqry = "select chrtrnCreateTime,chrtrnBatch,chrtrndbid,MachineName,bchid,bchinfoCode from VChrTrn where chrtrnType=" & 2 & " order by chrtrndbid desc"
        End If
        Call mdSqlComm.mdSQLFillData(lszqry, lcdtList, False, Nothing)
        Call clsLV.LVAutoColumn(dgLV)
    End Sub

End Class

''' <summary>
''' Lets the user edit account settings for the current branch: per-branch account codes in one
''' grid, per-payment-type account codes in a second grid, two document prefixes and a cashier date
''' choice. Load builds both grids' table schemas first, then DispDetail fills them from one batched
''' query and remembers the prefix and date-type values as loaded. Save compares the edited values
''' with those remembered values and with each grid row's RowState, and adds an update for each
''' change to one transaction script. The script is sent only when something changed, and the OK
''' handler closes the dialog only if Save returns True.
''' </summary>
Public Class dlgPostAccSetting

    ''' <summary>
    ''' Backs dgLV through a DataView. Save writes back only rows whose RowState is Modified, so
    ''' edits must reach this table (not just the grid) before Save runs.
    ''' </summary>
    Dim lcdtList As New DataTable
    Dim lcdtListPayment As New DataTable

    ''' <summary>
    ''' These hold the values as loaded by DispDetail. Save sends an update only when the current
    ''' input differs from them.
    ''' </summary>
    Dim _szPrevPrefixSO As String = ""
    Dim _szPrevPrefixOR As String = ""
    ''' <summary>
    ''' This is an index into cbCashierDateType: 0 for the first item added in Load, 1 for the
    ''' second. It is stored as comInt32.
    ''' </summary>
    Dim _nPrevCashierDateType As Integer = 0


    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' The dialog closes only on a successful save. On failure it stays open with the user's
        ' edits. The grids' current rows are ended first, as .NET's grid ends them when it loses the
        ' focus (Mono's keeps the row in edit, unchanged, and Save would skip it).
        BindingContext(dgLV.DataSource).EndCurrentEdit()
        BindingContext(dgLvPm.DataSource).EndCurrentEdit()
        If Save() Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Cancel writes nothing to the database, and the in-memory grid edits are discarded with the
    ''' dialog.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgPostAccSetting_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Post Acc Setting"

        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgPostAccSetting))

        ' The schemas and grid columns must exist before DispDetail merges data into them. The
        ' combo items must also exist before DispDetail sets SelectedIndex from the stored value.
        InitListStyle()
        InitListStyle_Payment()
        InitListItem()
        InitListItem_Payment()


        cbCashierDateType.Items.AddRange({"Closing Date", "Opening Date"})
        ' This default stays in place when TCommon has no matching row.
        cbCashierDateType.SelectedIndex = 0

        DispDetail()
    End Sub

    Private Sub InitListStyle()
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.False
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
        ' No adding or deleting rows, so Save only ever has to handle modified existing rows.
        dgLV.AllowUserToDeleteRows = False
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = False
    End Sub
    Private Sub InitListStyle_Payment()
        dgLvPm.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        dgLvPm.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLvPm.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False

        dgLvPm.RowHeadersVisible = False
        dgLvPm.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLvPm.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        dgLvPm.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLvPm.AllowUserToResizeRows = False
        dgLvPm.SelectionMode = DataGridViewSelectionMode.CellSelect
        dgLvPm.MultiSelect = False
        dgLvPm.AllowUserToOrderColumns = True
        dgLvPm.StandardTab = False
        dgLvPm.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLvPm.ShowCellToolTips = False
        dgLvPm.AllowUserToDeleteRows = False
        dgLvPm.AllowUserToAddRows = False
        dgLvPm.ReadOnly = False
    End Sub


    Private Sub InitListItem()
        ' Columns are added before the view is bound. The grid therefore generates one column per
        ' DataTable column, and the name lookups below depend on those columns.
        Dim dv = New DataView(lcdtList)

        lcdtList.Columns.Add("bchinfoid", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("bchinfoCode", Type.GetType("System.String"))
        lcdtList.Columns.Add("bchid", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("bchinfoDebtorCode", Type.GetType("System.String"))
        lcdtList.Columns.Add("bchinfoDepositCode", Type.GetType("System.String"))
        lcdtList.Columns.Add("bchinfoAccNo", Type.GetType("System.String"))
        lcdtList.Columns.Add("bchinfoInvoiceAccNo", Type.GetType("System.String"))
        lcdtList.Columns.Add("bchinfoPurchaseAccNo", Type.GetType("System.String"))
        lcdtList.Columns.Add("bchinfoRndAdjCode", Type.GetType("System.String"))
        lcdtList.Columns.Add("bchinfoProjNo", Type.GetType("System.String"))
        dgLV.DataSource = dv

        'format style
        dgLV.AutoGenerateColumns = False

        dgLV.Columns("bchinfoid").Visible = False
        ' Hidden columns stay in the DataTable, and Save still writes bchinfoDepositCode back with
        ' the other fields.
        dgLV.Columns("bchinfoDepositCode").Visible = False
        dgLV.Columns("bchid").Visible = False

        ' In all-branch mode several branch rows can be listed, so the branch code is shown
        ' read-only to tell them apart.
        If mdConst.gnBchid = 9999 Then 'all branch
            dgLV.Columns("bchinfoCode").HeaderText = "Branch"
            dgLV.Columns("bchinfoCode").ReadOnly = True
        Else
            dgLV.Columns("bchinfoCode").Visible = False
        End If

        dgLV.Columns("bchinfoDebtorCode").HeaderText = "Cash Sales Debtor Code"
        dgLV.Columns("bchinfoAccNo").HeaderText = "Cash Sales Acc No"
        dgLV.Columns("bchinfoInvoiceAccNo").HeaderText = "Sales Invoice Acc No"
        dgLV.Columns("bchinfoPurchaseAccNo").HeaderText = "Purchase Acc No"
        dgLV.Columns("bchinfoProjNo").HeaderText = "Project No"
        dgLV.Columns("bchinfoRndAdjCode").HeaderText = "Rounding Adj Acc No"

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)
    End Sub

    Private Sub InitListItem_Payment()
        Dim dv = New DataView(lcdtListPayment)

        lcdtListPayment.Columns.Add("pymtypeid", Type.GetType("System.Int32"))
        lcdtListPayment.Columns.Add("bchid", Type.GetType("System.Int32"))
        lcdtListPayment.Columns.Add("pymtypeName", Type.GetType("System.String"))
        lcdtListPayment.Columns.Add("pymtypeAccCode", Type.GetType("System.String"))
        dgLvPm.DataSource = dv

        'format style
        dgLvPm.AutoGenerateColumns = False

        dgLvPm.Columns("pymtypeid").Visible = False

        ' The raw bchid is shown because the same payment type repeats once per branch in this
        ' mode.
        If mdConst.gnBchid = 9999 Then 'all branch
            dgLvPm.Columns("bchid").HeaderText = "Branch"
            dgLvPm.Columns("bchid").ReadOnly = True
        Else
            dgLvPm.Columns("bchid").Visible = False
        End If

        dgLvPm.Columns("pymtypeName").HeaderText = "Payment Name"
        ' Only the account code is editable, which matches Save writing pymtypeAccCode alone.
        dgLvPm.Columns("pymtypeName").ReadOnly = True
        dgLvPm.Columns("pymtypeAccCode").HeaderText = "Acc No"

        dgLvPm.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)
    End Sub

    Private Function DispDetail() As Boolean
        Dim sSQL As String
        Dim dtSet As New DataSet

        ' Five result sets come back in one batch. The code below reads them by position: 0 is
        ' branch info, 1 is payment types, 2 and 3 are the two prefixes, and 4 is the cashier date
        ' setting. The order of these statements must not change.
        sSQL = " Select * from TBchInfo where bchid=" & gnBchid & " ; " & vbNewLine
        ' In all-branch mode payment types are loaded for every branch, so one pymtypeid can appear once per bchid.
        sSQL = sSQL & " Select * from TPymType " & If(gnBchid = 9999, "", "where bchid=" & gnBchid) & " order by pymtypeName, bchid ; " & vbNewLine
        sSQL = sSQL & " Select * from TDocPrefix WHERE docid=" & 4 & " and bchid=" & gnBchid & " ; " & vbNewLine
        sSQL = sSQL & " Select * from TDocPrefix WHERE docid=" & 5 & " and bchid=" & gnBchid & " ; " & vbNewLine
        sSQL = sSQL & " Select * from TCommon WHERE comid=" & 175 & " and bchid=" & gnBchid & " ; " & vbNewLine

        mdSqlComm.mdSQLFillData(sSQL, dtSet, False, Nothing)

        ' With MissingSchemaAction.Ignore, only the columns defined in InitListItem and
        ' InitListItem_Payment are copied, and any other database columns are dropped.
        lcdtList.Merge(dtSet.Tables(0), False, MissingSchemaAction.Ignore)
        lcdtListPayment.Merge(dtSet.Tables(1), False, MissingSchemaAction.Ignore)

        ' Columns are sized after the data is present, so widths fit the loaded values.
        clsLV.LVAutoColumn(Me.dgLV)
        clsLV.LVAutoColumn(Me.dgLvPm)

        sSQL = ""

        'update _szPrevPrefixSO & _szPrevPrefixOR
        If dtSet.Tables(2).Rows.Count > 0 Then
            ' Only the first row is used. The value is trimmed so it compares equal to the trimmed
            ' text box value in Save.
            _szPrevPrefixSO = dtSet.Tables(2).Rows(0)("docPrefix").ToString().Trim()
        End If
        If dtSet.Tables(3).Rows.Count > 0 Then
            _szPrevPrefixOR = dtSet.Tables(3).Rows(0)("docPrefix").ToString().Trim()
        End If
        If dtSet.Tables(4).Rows.Count > 0 Then
            ' The stored value becomes the combo index, so it must be 0 or 1. SelectedIndex
            ' rejects any other value, and CInt fails on DBNull.
            _nPrevCashierDateType = CInt(dtSet.Tables(4).Rows(0)("comInt32"))
            cbCashierDateType.SelectedIndex = _nPrevCashierDateType
        End If

        If sSQL <> "" Then
            mdSqlComm.mdDBExecString(sSQL, False)
        End If


        'then disp 
        txtPrefixSO.Text = _szPrevPrefixSO
        ' The boxes show exactly the remembered values, so an untouched form makes Save find no
        ' prefix change.
        txtPrefixOR.Text = _szPrevPrefixOR

        Return True
    End Function

    ''' <summary>
    ''' Returns True when nothing changed (no database call) or when the batch returns an Integer.
    ''' Otherwise it returns False after showing the returned object as a message. The wait cursor
    ''' is cleared on both paths through saveExit.
    ''' </summary>
    Private Function Save() As Boolean
        Save = False
        Dim oRes As Object
        Dim bchangedb As Boolean = False
        Dim lsSQL As String
        Dim lsTable As String

        Dim lsFld As String
        Dim lsVal As String

        Dim lsDBSet As String
        Dim lsWhere As String


        mdUtil.mdWait(True)

        lsSQL = ""
        lsFld = ""
        lsVal = ""
        lsDBSet = ""

        ' The whole script is built first and sent only if bchangedb is set, so an unchanged form
        ' sends nothing.
        lsSQL = lsSQL & " begin transaction " & vbNewLine

        ' Both sides are trimmed. For example, a loaded "AB" and a typed "AB " count as unchanged.
        If _szPrevPrefixSO <> txtPrefixSO.Text.Trim Then
            bchangedb = True
            lsTable = "TDocPrefix"

            ' The N prefix makes the literal Unicode, and the text passes through mdSQLMkStr
            ' before it is embedded.
            lsDBSet = "docPrefix=N'" + mdDBUtil.mdSQLMkStr(txtPrefixSO.Text.Trim) + "'"
            lsWhere = "docid=" & 4 & " and bchid=" & gnBchid

            mdSqlTSql.mdSQLTransSet(lsSQL, lsTable, lsDBSet, lsWhere)
        End If

        If _szPrevPrefixOR <> txtPrefixOR.Text.Trim Then
            bchangedb = True
            lsTable = "TDocPrefix"
            lsDBSet = "docPrefix=N'" + mdDBUtil.mdSQLMkStr(txtPrefixOR.Text.Trim) + "'"
            lsWhere = "docid=" & 5 & " and bchid=" & gnBchid
            mdSqlTSql.mdSQLTransSet(lsSQL, lsTable, lsDBSet, lsWhere)
        End If

        ' The selected index itself is stored. Switching from the first item to the second writes
        ' comInt32=1.
        If _nPrevCashierDateType <> cbCashierDateType.SelectedIndex Then
            bchangedb = True
            lsTable = "TCommon"
            lsDBSet = "comInt32=" & mdUtil.mdVal(cbCashierDateType.SelectedIndex)
            lsWhere = "comid=" & 175 & " and bchid=" & gnBchid
            mdSqlTSql.mdSQLTransSet(lsSQL, lsTable, lsDBSet, lsWhere)
        End If

        For i As Integer = 0 To lcdtList.Rows.Count - 1
            ' These are reset for each row, so each UPDATE carries only that row's assignments.
            lsFld = ""
            lsVal = ""
            lsDBSet = ""
            ' A row edited back to its original text still has RowState Modified and is written
            ' again.
            If lcdtList.Rows(i).RowState = DataRowState.Modified Then
                bchangedb = True

                ' DBNull becomes an empty string, so a cleared cell is saved as ''. All seven
                ' fields are written even if only one changed.
                mdDBUtil.mdDBInstString(lsFld, lsVal, "bchinfoDebtorCode", If(lcdtList.Rows(i)("bchinfoDebtorCode") Is DBNull.Value, "", lcdtList.Rows(i)("bchinfoDebtorCode")), lsDBSet, False)
                mdDBUtil.mdDBInstString(lsFld, lsVal, "bchinfoDepositCode", If(lcdtList.Rows(i)("bchinfoDepositCode") Is DBNull.Value, "", lcdtList.Rows(i)("bchinfoDepositCode")), lsDBSet, False)
                mdDBUtil.mdDBInstString(lsFld, lsVal, "bchinfoAccNo", If(lcdtList.Rows(i)("bchinfoAccNo") Is DBNull.Value, "", lcdtList.Rows(i)("bchinfoAccNo")), lsDBSet, False)
                mdDBUtil.mdDBInstString(lsFld, lsVal, "bchinfoInvoiceAccNo", If(lcdtList.Rows(i)("bchinfoInvoiceAccNo") Is DBNull.Value, "", lcdtList.Rows(i)("bchinfoInvoiceAccNo")), lsDBSet, False)
                mdDBUtil.mdDBInstString(lsFld, lsVal, "bchinfoPurchaseAccNo", If(lcdtList.Rows(i)("bchinfoPurchaseAccNo") Is DBNull.Value, "", lcdtList.Rows(i)("bchinfoPurchaseAccNo")), lsDBSet, False)
                mdDBUtil.mdDBInstString(lsFld, lsVal, "bchinfoProjNo", If(lcdtList.Rows(i)("bchinfoProjNo") Is DBNull.Value, "", lcdtList.Rows(i)("bchinfoProjNo")), lsDBSet, False)
                mdDBUtil.mdDBInstString(lsFld, lsVal, "bchinfoRndAdjCode", If(lcdtList.Rows(i)("bchinfoRndAdjCode") Is DBNull.Value, "", lcdtList.Rows(i)("bchinfoRndAdjCode")), lsDBSet, False)

                lsTable = "TBchInfo"

                ' The row is matched by bchinfoid alone, the hidden key column loaded with the
                ' data.
                mdSqlTSql.mdSQLTransSet(lsSQL, lsTable, lsDBSet, "bchinfoid=" & lcdtList(i)("bchinfoid"))
            End If
        Next

        For i As Integer = 0 To lcdtListPayment.Rows.Count - 1
            lsFld = ""
            lsVal = ""
            lsDBSet = ""
            If lcdtListPayment.Rows(i).RowState = DataRowState.Modified Then
                bchangedb = True

                mdDBUtil.mdDBInstString(lsFld, lsVal, "pymtypeAccCode", If(lcdtListPayment.Rows(i)("pymtypeAccCode") Is DBNull.Value, "", lcdtListPayment.Rows(i)("pymtypeAccCode")), lsDBSet, False)

                lsTable = "TPymType"

                ' Matching on both pymtypeid and bchid limits the update to the one branch row the
                ' user edited.
                mdSqlTSql.mdSQLTransSet(lsSQL, lsTable, lsDBSet, "pymtypeid=" & lcdtListPayment(i)("pymtypeid") & " AND bchid=" & lcdtListPayment(i)("bchid"))

            End If
        Next

        If bchangedb Then

            ' These calls are added before COMMIT, so they run inside the same transaction as the
            ' updates, and only when the branch value is 9999.
            If gnBchid = 9999 Then 'all branch
                lsTable = "TBchInfo"
                mdDBUtil.mdDBUpdateChangeTable(lsSQL, lsTable, "")

                lsTable = "TPymType"
                mdDBUtil.mdDBUpdateChangeTable(lsSQL, lsTable, "")
            End If

            lsSQL = lsSQL & " COMMIT TRANSACTION " & vbNewLine
            ' The trailing select gives the batch a result. Save counts an Integer result as
            ' success and treats anything else as an error message to show.
            lsSQL = lsSQL & " select 1 " & vbNewLine
            oRes = mdSqlComm.mdSQLTransEndRet(lsSQL, False)

            If Not TypeOf (oRes) Is Integer Then
                MsgBox(oRes, MsgBoxStyle.Exclamation)

                ' The jump skips Save = True, so the dialog stays open, but it still reaches the
                ' mdWait(False) call.
                GoTo saveExit
            End If
        End If

        Save = True
saveExit:
        mdUtil.mdWait(False)
    End Function

End Class

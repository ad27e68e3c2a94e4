' Shows menu items or item prices in an editable grid for bulk changes, with the mode taken from
' _nViewType. Load builds the grid columns and the kitchen filter, adds a group lookup only in
' price mode at branch 9999, and then runs the first query. Editing a cell marks the list dirty.
' Changing a filter or closing the form offers to save first, and OK saves and then reloads. Save
' joins one UPDATE per changed row and two TCommon updates into a single transaction batch and
' sends it in one call.
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Public Class frmMnItmPriceAdj
    ''' <summary>
    ''' The value chosen here decides which columns InitList builds, which query DoSch runs and
    ''' which table Save updates.
    ''' </summary>
    Public Enum enumViewType
        MenuItem = 0
        ItemPrice = 1
    End Enum

    ''' <summary>
    ''' Set this property before form load.
    ''' </summary>
    Public _nViewType As enumViewType = enumViewType.MenuItem

    ''' <summary>
    ''' List datatable.
    ''' </summary>
    Dim _dtList As DataTable
    ''' <summary>
    ''' Stays False while Load fills the lookups and sets their EditValue, so the change and cell
    ''' handlers do nothing until Load is about to run the first DoSch.
    ''' </summary>
    Dim _bInit As Boolean = False
    ''' <summary>
    ''' Set by any cell edit after load and cleared at the start of each DoSch; the save prompts on
    ''' closing and on a filter change depend on it.
    ''' </summary>
    Dim _bDirty As Boolean = False
    ''' <summary>
    ''' Holds each branch id with its group name, filled only in price mode at branch 9999; DoSch
    ''' and Save look up the selected group's branch ids here.
    ''' </summary>
    Dim _dtGrpEdit As DataTable = Nothing
    Dim _nRefBchid As Integer = gnBchid

    ''' <summary>
    ''' Yes saves and keeps the form open if the save fails, No closes and discards the edits, and
    ''' Cancel keeps the form open.
    ''' </summary>
    Private Sub frmMnItmPriceAdj_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If _bDirty Then
            Select Case MsgBox("Some record has been modified, do you wish to save it?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question)
                Case MsgBoxResult.Yes
                    If Save() = False Then
                        e.Cancel = True
                    End If
                Case MsgBoxResult.Cancel
                    e.Cancel = True
            End Select
        End If
    End Sub

    Private Sub frmMnItmPriceAdj_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Call mdEventLogging(Me, True)
        Call mdtools.mdChgCulture(Me, GetType(frmMnItmPriceAdj))

        ' Columns and the kitchen lookup are built while _bInit is still False, so setting
        ' cbKitchen.EditValue in InitVal does not start a query.
        Call InitList()
        Call InitVal()

        If _nViewType = enumViewType.ItemPrice AndAlso gnBchid = 9999 Then
            Dim dsTmp As New DataSet
            ' Two result sets: the first lists the distinct active group names for the lookup, and
            ' the second maps every bchinfoid, aliased as bchid, to its group name so a chosen
            ' group can be turned into branch ids.
            mdSqlComm.mdSQLFillData(" Select bchinfoGroupEditName from TBchInfo where " _
                                    & " bchid=" & gnBchid & " and bchinfoActive=1 Group by bchinfoGroupEditName order by bchinfoGroupEditName ; " _
                                    & " Select bchinfoid as bchid, bchinfoGroupEditName from TBchInfo where " _
                                    & " bchid=" & gnBchid & " order by bchinfoGroupEditName ; ", dsTmp, False, Nothing)

            ' With multiple group edit, the HQ group is removed from the choices; Save then adds
            ' 9999 to the branch list by itself. AcceptChanges removes the deleted rows for good,
            ' so the lookup never shows them.
            If gbHasMultiGroupEdit Then
                Dim droTmp() As DataRow = dsTmp.Tables(0).Select("bchinfoGroupEditName='HQ'")
                For row As Integer = 0 To droTmp.Length - 1
                    droTmp(row).Delete()
                Next
                dsTmp.AcceptChanges()
            End If
            _dtGrpEdit = New DataTable
            ' Merge copies the mapping into a table of its own, which DoSch and Save query with
            ' Select.
            _dtGrpEdit.Merge(dsTmp.Tables(1))

            sluBch.Properties.DataSource = dsTmp.Tables(0)
            sluBch.Properties.ValueMember = "bchinfoGroupEditName"
            sluBch.Properties.DisplayMember = "bchinfoGroupEditName"
            sluBch.Properties.TextEditStyle = TextEditStyles.DisableTextEditor
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoGroupEditName", mdtools.mdGetLangString("Global", "Group", ""), True, False)
            ' Preselects the first group, so the first result set must have at least one row.
            sluBch.EditValue = dsTmp.Tables(0)(0)("bchinfoGroupEditName")

        Else
            lblBch.Visible = False
            sluBch.Visible = False
        End If

        ' Set only after every control is filled, so the handlers' first query or prompt matches a
        ' finished form.
        _bInit = True

        DoSch()
    End Sub

    ''' <summary>
    ''' Reloads only after a successful save; the reload clears the dirty flag and refills the rows,
    ''' so row states start fresh.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As System.EventArgs) Handles OK_Button.Click
        If Save() Then
            Call DoSch()
        End If
    End Sub

    ''' <summary>
    ''' Builds both the _dtList schema and the matching unbound grid columns for the current mode.
    ''' Hidden id columns stay in the table because Save uses them in its WHERE conditions. Only
    ''' columns with AllowEdit set can change a row's state.
    ''' </summary>
    Sub InitList()
        _dtList = New DataTable

        If _nViewType = enumViewType.MenuItem Then
            Dim tmp As GridColumn

            _dtList.Columns.Add("mnitmid", Type.GetType("System.Int32"))
            _dtList.Columns.Add("ktnName", Type.GetType("System.String"))
            _dtList.Columns.Add("mncatHierachyName", Type.GetType("System.String"))

            _dtList.Columns.Add("mnitmName", Type.GetType("System.String"))
            _dtList.Columns.Add("mnitmKtnName", Type.GetType("System.String"))
            _dtList.Columns.Add("mnitmRcpName", Type.GetType("System.String"))
            _dtList.Columns.Add("mnitmActive", Type.GetType("System.Boolean"))
            _dtList.Columns.Add("mnitmHide", Type.GetType("System.Boolean"))

            tmp = gvList.Columns.AddField("mnitmid")
            tmp.FieldName = "mnitmid"
            tmp.Caption = "mnitmid"
            tmp.Visible = False
            tmp.OptionsColumn.AllowEdit = False

            tmp = gvList.Columns.AddField("ktnName")
            tmp.FieldName = "ktnName"
            tmp.Caption = "Kitchen"
            tmp.Visible = True
            tmp.OptionsColumn.AllowEdit = False

            tmp = gvList.Columns.AddField("mncatHierachyName")
            tmp.FieldName = "mncatHierachyName"
            tmp.Caption = "Category"
            tmp.Visible = True
            tmp.OptionsColumn.AllowEdit = False

            tmp = gvList.Columns.AddField("mnitmName")
            tmp.FieldName = "mnitmName"
            tmp.Caption = "Order Name"
            tmp.Visible = True
            tmp.OptionsColumn.AllowEdit = True

            tmp = gvList.Columns.AddField("mnitmKtnName")
            tmp.FieldName = "mnitmKtnName"
            tmp.Caption = "Dept. Name"
            tmp.Visible = True
            tmp.OptionsColumn.AllowEdit = True

            tmp = gvList.Columns.AddField("mnitmRcpName")
            tmp.FieldName = "mnitmRcpName"
            tmp.Caption = "Receipt Name"
            tmp.Visible = True
            tmp.OptionsColumn.AllowEdit = True

            tmp = gvList.Columns.AddField("mnitmActive")
            tmp.FieldName = "mnitmActive"
            tmp.Caption = "Active"
            tmp.Visible = True
            tmp.OptionsColumn.AllowEdit = True

            tmp = gvList.Columns.AddField("mnitmHide")
            tmp.FieldName = "mnitmHide"
            tmp.Caption = "Hide"
            tmp.Visible = True
            tmp.OptionsColumn.AllowEdit = True

        ElseIf _nViewType = enumViewType.ItemPrice Then
            Dim tmp As GridColumn

            _dtList.Columns.Add("mnitmid", Type.GetType("System.Int32"))
            _dtList.Columns.Add("mnPriceid", Type.GetType("System.Int32"))
            _dtList.Columns.Add("ktnid", Type.GetType("System.Int32"))
            _dtList.Columns.Add("ktnName", Type.GetType("System.String"))
            _dtList.Columns.Add("mncatHierachyName", Type.GetType("System.String"))
            _dtList.Columns.Add("mnitmName", Type.GetType("System.String"))
            _dtList.Columns.Add("mnPriceName", Type.GetType("System.String"))
            ' The current price is read-only; the query returns null for mapItmNewPrice, the only
            ' editable column, and Save skips rows where it is still null.
            _dtList.Columns.Add("mapItmPricePrice", Type.GetType("System.Decimal"))
            _dtList.Columns.Add("mapItmNewPrice", Type.GetType("System.Decimal"))

            tmp = gvList.Columns.AddField("mnitmid")
            tmp.FieldName = "mnitmid"
            tmp.Caption = "mnitmid"
            tmp.Visible = False
            tmp.OptionsColumn.AllowEdit = False

            tmp = gvList.Columns.AddField("mnPriceid")
            tmp.FieldName = "mnPriceid"
            tmp.Caption = "mnPriceid"
            tmp.Visible = False
            tmp.OptionsColumn.AllowEdit = False

            tmp = gvList.Columns.AddField("ktnid")
            tmp.FieldName = "ktnid"
            tmp.Caption = "ktnid"
            tmp.Visible = False
            tmp.OptionsColumn.AllowEdit = False

            tmp = gvList.Columns.AddField("ktnName")
            tmp.FieldName = "ktnName"
            tmp.Caption = "Kitchen"
            tmp.Visible = True
            tmp.OptionsColumn.AllowEdit = False

            tmp = gvList.Columns.AddField("mncatHierachyName")
            tmp.FieldName = "mncatHierachyName"
            tmp.Caption = "Category"
            tmp.Visible = True
            tmp.OptionsColumn.AllowEdit = False

            tmp = gvList.Columns.AddField("mnitmName")
            tmp.FieldName = "mnitmName"
            tmp.Caption = "Item Name"
            tmp.Visible = True
            tmp.OptionsColumn.AllowEdit = False

            tmp = gvList.Columns.AddField("mnPriceName")
            tmp.FieldName = "mnPriceName"
            tmp.Caption = "Price Name"
            tmp.Visible = True
            tmp.OptionsColumn.AllowEdit = False

            tmp = gvList.Columns.AddField("mapItmPricePrice")
            tmp.FieldName = "mapItmPricePrice"
            tmp.Caption = "Item Price"
            tmp.DisplayFormat.FormatType = FormatType.Custom
            ' Shows two to four decimals with group separators: 1234.5 shows as 1,234.50 and
            ' 1234.56789 as 1,234.5679.
            tmp.DisplayFormat.FormatString = "{0:#,##0.00##;-#,##0.00##}"
            tmp.Visible = True
            tmp.OptionsColumn.AllowEdit = False

            tmp = gvList.Columns.AddField("mapItmNewPrice")
            tmp.FieldName = "mapItmNewPrice"
            tmp.Caption = "New Price"
            tmp.DisplayFormat.FormatType = FormatType.Custom
            tmp.DisplayFormat.FormatString = "{0:#,##0.00##;-#,##0.00##}"
            tmp.Visible = True
            tmp.OptionsColumn.AllowEdit = True
        End If

        gvList.OptionsView.ShowAutoFilterRow = True
        gvList.OptionsView.ColumnAutoWidth = False
    End Sub

    Private Sub InitVal()
        Dim dtTmp As New DataSet

        ' Kitchens come from the current branch only.
        mdSqlComm.mdSQLFillData(" SELECT ktnid, ktnName FROM TKitchen WHERE bchid=" & gnBchid & " ORDER BY ktnName " & vbNewLine, dtTmp, False, Nothing)

        Dim dr As DataRow
        dr = dtTmp.Tables(0).NewRow
        ' An extra ALL row with ktnid -1 is inserted at the top; DoSch treats -1 as no kitchen
        ' filter.
        dr("ktnid") = -1
        dr("ktnName") = "ALL"
        dtTmp.Tables(0).Rows.InsertAt(dr, 0)
        dtTmp.AcceptChanges()

        cbKitchen.Properties.DataSource = dtTmp.Tables(0)
        cbKitchen.Properties.ValueMember = "ktnid"
        cbKitchen.Properties.DisplayMember = "ktnName"
        cbKitchen.Properties.TextEditStyle = TextEditStyles.DisableTextEditor
        cbKitchen.Properties.ShowHeader = False
        cbKitchen.Properties.Columns.Add(New LookUpColumnInfo("ktnName", "Kitchen Name"))
        cbKitchen.EditValue = -1
    End Sub

    ''' <summary>
    ''' Builds the query for the current mode and refills _dtList. It clears _bDirty first, so
    ''' unsaved edits are lost; the handlers that call it prompt to save beforehand.
    ''' </summary>
    Private Sub DoSch()
        Try
            _bDirty = False
            Dim sSql As String = ""
            Dim sCondition As String = ""
            If _nViewType = enumViewType.MenuItem Then
                ' EditValue is compared with -1 through late binding, and any other value is
                ' joined into the SQL as the kitchen id.
                If Not (Me.cbKitchen.EditValue = -1) Then
                    If Not sCondition = "" Then sCondition &= " AND "
                    sCondition += "a.ktnid=" & Me.cbKitchen.EditValue
                End If

                ' In menu item mode the branch filter is added only at branch 9999; other branches
                ' query with no bchid condition.
                If gnBchid = 9999 Then
                    If Not sCondition = "" Then sCondition &= " AND "
                    sCondition &= "a.bchid=" & gnBchid.ToString
                End If

                sSql = ""
                sSql &= " SELECT a.mnitmid, c.ktnName, b.mncatHierachyName, a.mnitmName, a.mnitmKtnName, a.mnitmRcpName, a.mnitmActive, a.mnitmHide " & vbNewLine
                sSql &= " FROM TMnItem as a " & vbNewLine
                sSql &= " LEFT JOIN VMapItmCatHierachy as b ON a.mnitmid=b.mnitmid AND a.bchid=b.bchid " & vbNewLine
                sSql &= " LEFT JOIN TKitchen as c ON a.ktnid=c.ktnid AND a.bchid=c.bchid " & vbNewLine
                If Not sCondition = "" Then sSql &= " WHERE " & sCondition & vbNewLine
                sSql &= " ORDER BY c.ktnName, b.mncatHierachyName, a.mnitmName " & vbNewLine

            ElseIf _nViewType = enumViewType.ItemPrice Then
                ' Price mode always keeps only price rows that have a matching item and
                ' mapItmPriceType 0.
                sCondition = "b.mnitmid is not null AND a.mapItmPriceType=0"
                If Not (Me.cbKitchen.EditValue = -1) Then
                    If Not sCondition = "" Then sCondition &= " AND "
                    sCondition += "b.ktnid=" & Me.cbKitchen.EditValue
                End If

                If gnBchid = 9999 Then
                    ' The group name is passed through mdSQLMkStr before going into the Select
                    ' filter. Only the first matching branch id filters the display, while Save
                    ' updates every branch in the group. If the name has no match, no branch
                    ' filter is added.
                    Dim row() = _dtGrpEdit.Select("bchinfoGroupEditName='" & mdSQLMkStr(sluBch.EditValue) & "'")
                    If row.Length > 0 Then
                        If Not sCondition = "" Then sCondition &= " AND "
                        sCondition &= "a.bchid=" & row(0)("bchid").ToString
                    End If
                End If

                sSql = ""
                sSql &= " SELECT a.mnitmid, a.mnPriceid, b.ktnid, d.ktnName, e.mncatHierachyName, b.mnitmName, c.mnPriceName, a.mapItmPricePrice, null as mapItmNewPrice " & vbNewLine
                sSql &= " FROM TMapItmPrice as a " & vbNewLine
                sSql &= " LEFT JOIN TMnItem as b ON a.mnitmid=b.mnitmid AND a.bchid=b.bchid " & vbNewLine
                sSql &= " LEFT JOIN TMnPrice as c ON a.mnPriceid=c.mnPriceid AND a.bchid=c.bchid " & vbNewLine
                sSql &= " LEFT JOIN TKitchen as d ON b.ktnid=d.ktnid AND b.bchid=d.bchid " & vbNewLine
                sSql &= " LEFT JOIN VMapItmCatHierachy as e ON a.mnitmid=e.mnitmid AND a.bchid=e.bchid " & vbNewLine
                If Not sCondition = "" Then sSql &= " WHERE " & sCondition & vbNewLine
                sSql &= " ORDER BY d.ktnName, e.mncatHierachyName, b.mnitmName, c.mnPriceName " & vbNewLine
            End If

            mdUtil.mdWait(True)
            ' Clear keeps the schema built by InitList. The DataSource is assigned only on the
            ' first fill, and later fills show up through the same bound table.
            _dtList.Clear()
            mdSqlComm.mdSQLFillData(sSql, _dtList, False, Nothing)
            If gcList.DataSource Is Nothing Then
                gcList.DataSource = _dtList
            End If

            gvList.BestFitColumns()
        Catch ex As Exception
            clsCommon.LogException("DoSch - MenuItemPriceAdj ", ex, "")
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            mdUtil.mdWait(False)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when there is nothing to save or the batch succeeds, and False after an error;
    ''' the closing and filter-change handlers use False to cancel the action.
    ''' </summary>
    Private Function Save() As Boolean
        ' An empty list counts as a success, so the caller goes on with no prompt or query.
        If _dtList.Rows.Count = 0 Then
            Save = True : Exit Function
        End If
        Save = False

        Try
            Dim tmpSql As String
            Dim tmpSuccess As Boolean = False
            mdUtil.mdWait(True)

            Dim sErr As Object
            Dim keys, values, condition As String

            Dim dr As DataRow

            tmpSql = ""
            ' The statements are joined into one batch string between BEGIN and COMMIT, so all row
            ' updates are applied together.
            tmpSql &= " BEGIN TRANSACTION " & vbNewLine

            If _nViewType = enumViewType.MenuItem Then
                For inx As Integer = 0 To _dtList.Rows.Count - 1
                    dr = _dtList.Rows(inx)

                    ' Edited rows are Modified and are sent even if a value was typed back to its
                    ' original.
                    If dr.RowState = DataRowState.Unchanged Then Continue For
                    tmpSuccess = True

                    keys = ""
                    values = ""
                    condition = ""

                    ' Each changed field is added to condition, which mdSQLTransSet then uses with
                    ' the mnitmid filter to add the update for this row to tmpSql.
                    mdDBUtil.mdDBInstString(keys, values, "mnitmName", dr("mnitmName"), condition, False)
                    mdDBUtil.mdDBInstString(keys, values, "mnitmKtnName", dr("mnitmKtnName"), condition, False)
                    mdDBUtil.mdDBInstString(keys, values, "mnitmRcpName", dr("mnitmRcpName"), condition, False)
                    mdDBUtil.mdDBInstString(keys, values, "mnitmActive", dr("mnitmActive"), condition, False)
                    mdDBUtil.mdDBInstString(keys, values, "mnitmHide", dr("mnitmHide"), condition, False)

                    mdSqlTSql.mdSQLTransSet(tmpSql, "TMnItem", condition, "mnitmid=" & dr("mnitmid"))
                Next
            ElseIf _nViewType = enumViewType.ItemPrice Then
                Dim strBch As String = ""
                ' Collects every branch id of the selected group as a list; for example, a group
                ' with ids 3 and 5 under multiple group edit gives "3, 5, 9999".
                If gnBchid = 9999 Then
                    Dim ldr() = _dtGrpEdit.Select("bchinfoGroupEditName='" & mdSQLMkStr(sluBch.EditValue) & "'")
                    For idx As Integer = 0 To ldr.Length - 1
                        If Not strBch = "" Then strBch &= ", "
                        strBch &= ldr(idx)("bchid").ToString
                    Next

                    If gbHasMultiGroupEdit Then
                        If Not strBch = "" Then strBch &= ", "
                        strBch &= "9999"
                    End If
                End If

                For inx As Integer = 0 To _dtList.Rows.Count - 1
                    dr = _dtList.Rows(inx)

                    If dr.RowState = DataRowState.Unchanged Then Continue For
                    ' Rows whose new price is empty are skipped even when Modified.
                    If IsDBNull(dr("mapItmNewPrice")) Then Continue For
                    tmpSuccess = True

                    keys = ""
                    values = ""
                    condition = ""

                    mdDBUtil.mdDBInstString(keys, values, "mapItmPricePrice", mdVal(dr("mapItmNewPrice")), condition, False)

                    If gnBchid = 9999 Then
                        ' At branch 9999 the same item and price pair is updated in every branch
                        ' of the group; elsewhere the update has no bchid condition.
                        mdSqlTSql.mdSQLTransSet(tmpSql, "TMapItmPrice", condition, "mnitmid=" & dr("mnitmid") & " AND mnPriceid=" & dr("mnPriceid") & " AND bchid IN (" & strBch & ") ")
                    Else
                        mdSqlTSql.mdSQLTransSet(tmpSql, "TMapItmPrice", condition, "mnitmid=" & dr("mnitmid") & " AND mnPriceid=" & dr("mnPriceid"))
                    End If
                Next
            End If

            ' Added to every batch that is sent: comid 6 gets the server time and comid 45 has
            ' comInt32 raised by one for the current branch.
            tmpSql &= " Update TCommon set comDateTime=GetDate() where comid=" & 6 & " and bchid=" & gnBchid & vbNewLine
            tmpSql &= " Update TCommon set comInt32=comInt32+1 where comid=" & 45 & " and bchid=" & gnBchid & vbNewLine
            tmpSql &= " COMMIT TRANSACTION " & vbNewLine
            ' The closing Select 1 makes a successful run return an Integer; any other value from
            ' mdSQLTransEndRet is shown as the error text.
            tmpSql &= " Select 1 " & vbNewLine

            ' tmpSuccess is True only if at least one row added an update; otherwise nothing is
            ' sent and Save still returns True.
            If tmpSuccess Then
                sErr = mdSqlComm.mdSQLTransEndRet(tmpSql, False)

                If TypeOf sErr Is Integer Then
                    MsgBox(mdtools.mdGetLangString("Global", "MenuItemPriceUpdateSuccessful", ""), MsgBoxStyle.Information)
                    Save = True
                Else
                    MsgBox(sErr, MsgBoxStyle.Exclamation)
                End If
            Else
                Save = True
            End If

        Catch ex As Exception
            clsCommon.LogException("Save - MenuItemPriceAdj ", ex, "")
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            mdUtil.mdWait(False)
        End Try
    End Function

    ''' <summary>
    ''' Shared by both lookups. Cancel, or a failed save, cancels the change so the old selection
    ''' stays. No lets it go ahead, and the reload that follows drops the edits.
    ''' </summary>
    Private Sub cbKitchen_EditValueChanging(sender As Object, e As ChangingEventArgs) Handles cbKitchen.EditValueChanging, sluBch.EditValueChanging
        If _bInit Then
            If _bDirty Then
                Select Case MsgBox("Some record has been modified, do you wish to save it?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question)
                    Case MsgBoxResult.Yes
                        If Save() = False Then
                            e.Cancel = True
                        End If
                    Case MsgBoxResult.Cancel
                        e.Cancel = True
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads only after the new filter value is set; before Load ends, _bInit keeps this from
    ''' running.
    ''' </summary>
    Private Sub cbKitchen_EditValueChanged(sender As Object, e As EventArgs) Handles cbKitchen.EditValueChanged, sluBch.EditValueChanged
        If _bInit Then
            Call DoSch()
        End If
    End Sub

    ''' <summary>
    ''' Any cell edit after load marks the list dirty, which brings up the save prompts.
    ''' </summary>
    Private Sub gvList_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles gvList.CellValueChanged
        If _bInit Then
            _bDirty = True
        End If
    End Sub
End Class

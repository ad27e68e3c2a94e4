' Shows the current branch's payment types in a grid and lets the user add, edit, delete and
' reorder them, writing the order back when the dialog closes. On load the grid is styled,
' lcdtList gets its column set and is bound, and DispDetail fills it from TPymType before
' LVRefreshHeader turns each Boolean flag into a display column. Add and edit open dlgPymTypeInfo
' and reload on OK. Delete runs a guarded SQL script, and the up/down buttons swap rows inside
' lcdtList. Closing through Cancel_Button calls Save, which stores each row's position as
' pymtypeIndex in one transaction, then requests a sync.
Imports VB = Microsoft.VisualBasic
Public Class dlgPymTypeList

    ''' <summary>
    ''' Backing table for the grid, holding the raw TPymType columns plus string display columns.
    ''' Its row order, not the grid's sort, is the order Save writes back.
    ''' </summary>
    Private lcdtList As New DataTable
    Public _id As Integer
	Public _ktnid As Integer
	Public _szitmName As String
	Public _szUnitName As String
    Public _szCode As String

    ''' <summary>
    ''' Branch id copied from gnBchid at load. DispDetail lists only payment types whose bchid
    ''' matches it.
    ''' </summary>
    Private _nBchid As Integer
    ''' <summary>
    ''' Filled only when the global branch id is 9999, with the active TBchInfo ids of that branch.
    ''' </summary>
    Private _dtGrpEdit As DataTable
    ''' <summary>
    ''' Set to True by every successful up/down move.
    ''' </summary>
    Private _bDirty As Boolean = False

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' This button saves before closing, so the new row order is stored and a sync is requested.
    ''' Save returns True in every path shown, so the dialog then closes with a Cancel result.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        If (Save() = True) Then
            clsCommon.DoSyncNow()
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub

    Private Sub dlgPymTypeList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = "Payment Type List"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgPymTypeList))

        ' The extra query runs only for branch 9999. Every other branch skips it and leaves
        ' _dtGrpEdit as Nothing.
        If gnBchid = 9999 Then
            Dim sql As String = "SELECT bchinfoid as bchid FROM TBchInfo WHERE bchid=9999 and bchinfoActive=1"
            _dtGrpEdit = New DataTable
            mdSqlComm.mdSQLFillData(sql, _dtGrpEdit, False, Nothing)
        End If
        _nBchid = gnBchid

        ' The order matters: grid settings first, then the table schema and binding, then the
        ' data. DispDetail needs the display columns that InitListItem creates.
        InitListStyle()
        InitListItem()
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
        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = True
        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False
        dgLV.AllowUserToDeleteRows = True
        dgLV.AllowUserToAddRows = False
        ' The grid itself is read-only. Changes to a payment type go through dlgPymTypeInfo.
        dgLV.ReadOnly = True
    End Sub

    Private Sub LVAddCol(ByVal szName As String, ByVal szHeaderName As String)
        Dim dvsty As DataGridViewCellStyle
        dvsty = dgLV.Columns(szName).DefaultCellStyle
        ' When the column has no font of its own, the grid font is cloned so that the size and
        ' unit below have a source.
        If (dvsty.Font Is Nothing) Then
            dvsty.Font = CType(dgLV.Font.Clone(), Font)
        End If
        Dim wingdings As Font = New Font("Wingdings 2", dvsty.Font.Size, FontStyle.Bold, dvsty.Font.Unit)
        ' Copying the column's current style keeps its other settings, so only the font and
        ' alignment change.
        dvsty = New DataGridViewCellStyle(dgLV.Columns(szName).DefaultCellStyle)
        dvsty.Font = wingdings
        dvsty.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgLV.Columns(szName).DefaultCellStyle = dvsty
        dgLV.Columns(szName).HeaderText = szHeaderName
        dgLV.Columns(szName).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
    End Sub

    Private Sub InitListItem()
        Dim dv As New DataView(lcdtList)

        ' The trailing numbers are column positions. Columns 15–23 are display strings that
        ' LVRefreshHeader fills, not the query.
        lcdtList.Columns.Add("pymtypeid", Type.GetType("System.Int32"))                     '0
        lcdtList.Columns.Add("pymtypeName", Type.GetType("System.String"))                  '1
        lcdtList.Columns.Add("pymtypeActive", Type.GetType("System.Boolean"))               '2
        lcdtList.Columns.Add("pymtypeOpenDrw", Type.GetType("System.Boolean"))              '3
        lcdtList.Columns.Add("pymtypeGovTax", Type.GetType("System.Boolean"))              '4
        lcdtList.Columns.Add("pymtypeSvcTax", Type.GetType("System.Boolean"))              '5
        lcdtList.Columns.Add("pymtypeAllowMultipym", Type.GetType("System.Boolean"))        '6
        lcdtList.Columns.Add("pymtypeInternalUse", Type.GetType("System.Boolean"))          '7        
        lcdtList.Columns.Add("pymtypeValue", Type.GetType("System.Decimal"))                '8
        lcdtList.Columns.Add("pymtypeExFee", Type.GetType("System.Boolean"))                '9
        lcdtList.Columns.Add("pymtypeExpenses", Type.GetType("System.Boolean"))             '10
        lcdtList.Columns.Add("pymtypeSignBill", Type.GetType("System.Boolean"))             '11
        lcdtList.Columns.Add("pymtypeShowCardName", Type.GetType("System.Boolean"))         '12
        lcdtList.Columns.Add("pymtypeCardPrefixNo", Type.GetType("System.String"))          '13
        lcdtList.Columns.Add("pymtypeEinvSubmit", Type.GetType("System.Boolean"))          '14        

        lcdtList.Columns.Add("Active", Type.GetType("System.String"))                       '15
        lcdtList.Columns.Add("OpenDrw", Type.GetType("System.String"))                      '16
        lcdtList.Columns.Add("GovTax", Type.GetType("System.String"))                      '17
        lcdtList.Columns.Add("SvcTax", Type.GetType("System.String"))                      '18
        lcdtList.Columns.Add("AllowMultipym", Type.GetType("System.String"))                '19
        lcdtList.Columns.Add("Expenses", Type.GetType("System.String"))                    '20
        lcdtList.Columns.Add("SignBill", Type.GetType("System.String"))                    '21
        lcdtList.Columns.Add("ShowCardName", Type.GetType("System.String"))                    '22
        lcdtList.Columns.Add("EinvSubmit", Type.GetType("System.String"))                    '23

        dv.AllowNew = True
        ' Binding through the DataView lets the grid build a column for each table column.
        ' LVAddCol and the Visible and HeaderText lines below look those columns up by name.
        dgLV.DataSource = dv
        dgLV.AutoGenerateColumns = False

        LVAddCol("Active", mdTools.mdGetLangString(Me.Name, "Active", ""))
        LVAddCol("OpenDrw", mdTools.mdGetLangString(Me.Name, "OpenDrawer", ""))
        '-- hide gov/svc tax column
        dgLV.Columns("GovTax").Visible = False
        dgLV.Columns("SvcTax").Visible = False
        LVAddCol("AllowMultipym", mdTools.mdGetLangString(Me.Name, "MultiPayment", ""))
        LVAddCol("Expenses", mdTools.mdGetLangString(Me.Name, "Expenses", ""))
        LVAddCol("SignBill", mdTools.mdGetLangString(Me.Name, "SignBill", ""))
        LVAddCol("ShowCardName", mdTools.mdGetLangString(Me.Name, "DisplayCardName", ""))
        LVAddCol("EinvSubmit", mdTools.mdGetLangString(Me.Name, "e-Invoice Submission", "e-Invoice Submission"))

        ' The raw flags and ids stay in the table for Save and the edit and delete buttons, but
        ' only their display copies are shown.
        dgLV.Columns("pymtypeid").Visible = False
        dgLV.Columns("pymtypeActive").Visible = False
        dgLV.Columns("pymtypeOpenDrw").Visible = False
        dgLV.Columns("pymtypeGovTax").Visible = False
        dgLV.Columns("pymtypeSvcTax").Visible = False
        dgLV.Columns("pymtypeAllowMultipym").Visible = False
        dgLV.Columns("pymtypeInternalUse").Visible = False
        dgLV.Columns("pymtypeValue").Visible = False
        dgLV.Columns("pymtypeExFee").Visible = False
        dgLV.Columns("pymtypeExpenses").Visible = False
        dgLV.Columns("pymtypeSignBill").Visible = False
        dgLV.Columns("pymtypeShowCardName").Visible = False
        dgLV.Columns("pymtypeEinvSubmit").Visible = False
        dgLV.Columns("pymtypeName").HeaderText = mdTools.mdGetLangString(Me.Name, "Name", "Name")
        dgLV.Columns("pymtypeCardPrefixNo").HeaderText = mdTools.mdGetLangString(Me.Name, "CardPrefixNo", "Card Prefix No")

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)

    End Sub

    ''' <summary>
    ''' Rewrites every display column from its Boolean source. For example, pymtypeActive True gives
    ''' Active = "P", while False or DBNull gives "". The "P" appears in the Wingdings 2 font that
    ''' LVAddCol set. GovTax and SvcTax are filled even though their columns are hidden.
    ''' </summary>
    Private Sub LVRefreshHeader()
        Dim i As Integer
        For i = 0 To lcdtList.Rows.Count - 1
            lcdtList.Rows(i)("Active") = If((lcdtList.Rows(i)("pymtypeActive") IsNot DBNull.Value) AndAlso (lcdtList.Rows(i)("pymtypeActive") = True), "P", "")
            lcdtList.Rows(i)("OpenDrw") = If((lcdtList.Rows(i)("pymtypeOpenDrw") IsNot DBNull.Value) AndAlso (lcdtList.Rows(i)("pymtypeOpenDrw") = True), "P", "")
            lcdtList.Rows(i)("GovTax") = If((lcdtList.Rows(i)("pymtypeGovTax") IsNot DBNull.Value) AndAlso (lcdtList.Rows(i)("pymtypeGovTax") = True), "P", "")
            lcdtList.Rows(i)("SvcTax") = If((lcdtList.Rows(i)("pymtypeSvcTax") IsNot DBNull.Value) AndAlso (lcdtList.Rows(i)("pymtypeSvcTax") = True), "P", "")
            lcdtList.Rows(i)("AllowMultipym") = If((lcdtList.Rows(i)("pymtypeAllowMultipym") IsNot DBNull.Value) AndAlso (lcdtList.Rows(i)("pymtypeAllowMultipym") = True), "P", "")
            lcdtList.Rows(i)("Expenses") = If((lcdtList.Rows(i)("pymtypeExpenses") IsNot DBNull.Value) AndAlso (lcdtList.Rows(i)("pymtypeExpenses") = True), "P", "")
            lcdtList.Rows(i)("SignBill") = If((lcdtList.Rows(i)("pymtypeSignBill") IsNot DBNull.Value) AndAlso (lcdtList.Rows(i)("pymtypeSignBill") = True), "P", "")
            lcdtList.Rows(i)("ShowCardName") = If((lcdtList.Rows(i)("pymtypeShowCardName") IsNot DBNull.Value) AndAlso (lcdtList.Rows(i)("pymtypeShowCardName") = True), "P", "")
            lcdtList.Rows(i)("EinvSubmit") = If((lcdtList.Rows(i)("pymtypeEinvSubmit") IsNot DBNull.Value) AndAlso (lcdtList.Rows(i)("pymtypeEinvSubmit") = True), "P", "")
        Next
        clsLV.LVAutoColumn(dgLV)
    End Sub

    Private Sub DispDetail()
        Dim sql As String

        ' Clear drops the rows but keeps the columns defined in InitListItem, so reloading does
        ' not rebuild the schema.
        lcdtList.Clear()
        ' Internal-use types are excluded, and rows arrive in stored pymtypeIndex order, which
        ' becomes the table order that the up/down buttons and Save work on.
        sql = "select * " +
                "From TPymType " &
                "where pymtypeInternalUse=0 " &
                "and bchid=" & _nBchid & "  " &
                "Order by pymtypeIndex "
        mdSqlComm.mdSQLFillData(sql, lcdtList, False, Nothing)
        LVRefreshHeader()
    End Sub

    ''' <summary>
    ''' Builds one T-SQL batch that sets pymtypeIndex to each row's position in lcdtList, touches
    ''' two TCommon rows for the global branch, and runs the whole batch inside a single
    ''' transaction.
    ''' </summary>
    Private Function Save() As Boolean
        Dim szReturn As Boolean = False
        Dim inst_cols As String = ""
        Dim inst_vals As String = ""
        Dim update_set As String = ""
        Dim tsql As String = ""
        Dim index As Integer

        tsql = tsql +
            " DECLARE @id int " & vbCrLf &
            " begin transaction " +
            vbCrLf

        ' The position comes from the table order. A row moved up to the top sits at index 0 and
        ' is saved with pymtypeIndex 1.
        For index = 0 To lcdtList.Rows.Count - 1
            ' Rows marked Deleted are still in the Rows collection. Reading their pymtypeid would
            ' fail, so they are skipped.
            If (lcdtList.Rows(index).RowState <> DataRowState.Deleted) Then
                inst_cols = ""
                inst_vals = ""
                update_set = ""
                ' The three builder strings are reset per row, so each row's statement carries
                ' only its own pymtypeIndex and is keyed by its own pymtypeid.
                mdDBInstString(inst_cols, inst_vals, "pymtypeIndex", index + 1, update_set, False)
                mdSqlTSql.mdSQLTransSet(tsql,
                                      "TPymType", update_set, "pymtypeid=" & lcdtList.Rows(index)("pymtypeid"))
            End If
        Next

        ' Inside the same transaction, the comid 6 row for this branch gets the server time, and
        ' the comid 45 row has comInt32 increased by one.
        tsql = tsql +
               " Update TCommon set comDateTime=GetDate() " _
                + "where comid=" & 6 & " and bchid=" & gnBchid & vbCrLf

        tsql = tsql +
               " Update TCommon set comInt32=comInt32+1 " _
                + "where comid=" & 45 & " and bchid=" & gnBchid & vbCrLf

        tsql = tsql +
            " COMMIT TRANSACTION " +
            vbCrLf

        mdUtil.mdWait(True)
        ' The wait state wraps only the execution. The method returns True regardless of the
        ' batch's outcome.
        mdSqlComm.mdSQLTransEndRet(tsql, False)
        mdUtil.mdWait(False)

        szReturn = True
        Return szReturn
    End Function

    Private Sub btAdd_Click(sender As Object, e As EventArgs) Handles btAdd.Click
        Dim dlg1 As New dlgPymTypeInfo
        ' An id of 0 opens dlgPymTypeInfo for a new payment type.
        dlg1._nId = 0
        If dlg1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            ' DispDetail reloads from the database, so any reordering made since the last save is
            ' replaced by the stored order.
            DispDetail()
        End If

    End Sub

    Private Sub btEdit_Click(sender As Object, e As EventArgs) Handles btEdit.Click

        ' Type id 1 is treated as cash and never opens for editing. Nothing opens when no row is
        ' selected.
        If dgLV.SelectedRows.Count = 0 Then
            Return
        End If
        If dgLV.SelectedRows(0).Cells("pymtypeid").Value = 1 Then
            MsgBox("Cash payment type are not allow to edit.", vbExclamation)
        Else

            Dim dlg1 As New dlgPymTypeInfo
            ' Only the first selected row is edited, even though the grid allows multiple
            ' selection.
            dlg1._nId = dgLV.SelectedRows(0).Cells("pymtypeid").Value
            If dlg1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                DispDetail()
            End If
        End If


    End Sub

    Private Sub btDel_Click(sender As Object, e As EventArgs) Handles btDel.Click

        ' The script returns a single value. It returns -1 without deleting when any TTrnPym row
        ' references the type. Otherwise it deletes the TPymType row and returns 0.
        Dim csevnt = <a><![CDATA[


declare @pymtypeid int 
declare @Count integer


set @pymtypeid={0}
SET @Count = (select COUNT(*) from TTrnPym where pymtypeid=@pymtypeid) 
if(@Count > 0) begin select -1 return end

delete from TPymType where pymtypeid=@pymtypeid
select 0

     ]]></a>
        Dim szSql As String = csevnt.Value
        ' Deletion needs exactly one selected row and a Yes answer. Any other selection count
        ' returns before the confirmation is shown.
        If dgLV.SelectedRows.Count <> 1 OrElse MsgBox(mdTools.mdGetLangString("Global", "AreYouSureToDeleteThisItem", ""), vbYesNo + MsgBoxStyle.Information) = MsgBoxResult.No Then
            Return
        End If

        Dim dsret As DataSet
        dsret = New DataSet
        ' String.Format puts the selected pymtypeid in place of {0} in the script.
        mdSqlComm.mdSQLFillData("" +
                                    String.Format(szSql, dgLV.SelectedRows(0).Cells("pymtypeid").Value), dsret, False, Nothing)
        ' The first cell of the first result table is the script's return value. A -1 means the
        ' type is in use, and the grid is left unchanged.
        If dsret.Tables(0).Rows(0).Item(0) = -1 Then
            MsgBox(mdTools.mdGetLangString("Global", "DeleteFailItemAlreadyInUse", ""), MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
            Return
        End If

        ' The database row is already gone here. This removes the matching row from the grid so no
        ' reload is needed.
        mdTools.mdDeleteSelRow(dgLV)
    End Sub

    ''' <summary>
    ''' Handles both the up and down buttons, telling them apart by sender. With fewer than two rows
    ''' there is nothing to swap.
    ''' </summary>
    Private Sub btUp_Click(sender As Object, e As EventArgs) Handles btUp.Click, btDn.Click
        If lcdtList.Rows.Count < 2 Then
            Return
        End If
        ' This is a grid row index. tblRow maps it to the lcdtList index that RowExchange needs.
        Dim curRow As Integer = dgLV.SelectedCells(0).RowIndex
        ' The grid shows the view, which a header click sorts, so each grid row is found in lcdtList
        ' by the table row it shows.
        Dim tblRow = Function(nGridRow As Integer) lcdtList.Rows.IndexOf(CType(dgLV.Rows(nGridRow).DataBoundItem, DataRowView).Row)
        If sender.Equals(btUp) Then
            ' The top row cannot move up.
            If curRow < 1 Then
                Exit Sub
            End If
            clsCommon.RowExchange(lcdtList, tblRow(curRow), tblRow(curRow - 1), False)
            ' Selecting the target row and moving the current cell keeps the selection on the row
            ' that was just moved.
            dgLV.Rows(curRow - 1).Selected = True
            dgLV.CurrentCell = dgLV.Rows(curRow - 1).Cells(dgLV.CurrentCell.ColumnIndex)
        Else
            ' With 3 rows, curRow 2 is the last row and returns here. curRow 1 swaps with row 2.
            If curRow >= lcdtList.Rows.Count - 1 Then
                Exit Sub
            End If
            clsCommon.RowExchange(lcdtList, tblRow(curRow), tblRow(curRow + 1), False)
            dgLV.Rows(curRow + 1).Selected = True
            dgLV.CurrentCell = dgLV.Rows(curRow + 1).Cells(dgLV.CurrentCell.ColumnIndex)
        End If
        dgLV.Invalidate()
        ' The swap changes only lcdtList. The new order reaches the database when Save runs.
        _bDirty = True
    End Sub
End Class

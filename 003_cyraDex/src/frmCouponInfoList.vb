Imports System.Data.SqlClient

''' <summary>
''' Coupon types of the branch (TVchInfo): name, face value, selling price and the days a sold
''' coupon stays valid. The coupons are edited in the grid; Save writes the added, changed and
''' deleted rows in one go.
''' </summary>
Public Class frmCouponInfoList

    ''' <summary>
    ''' Holds the coupon rows of the branch. The grid binds to it, and its row states (Added,
    ''' Modified, Deleted, Unchanged) are what Save turns into SQL and what the closing check looks
    ''' at.
    ''' </summary>
    Private _dtList As DataTable

    Private Sub frmCouponInfoList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmCouponInfoList))
        InitList()
        InitExport()
        ' Each export control shows only when the user's report level has the export bit set; with
        ' the bit clear, all three stay hidden.
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        DispDetail()
    End Sub

    Private Sub frmCouponInfoList_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' GetChanges returns Nothing when no row is added, changed or deleted, so the question
        ' comes up only for unsaved edits. Answering No keeps the form open.
        If _dtList.GetChanges() IsNot Nothing AndAlso MsgBox(mdTools.mdGetLangString("Global", "NotYetSaveContinue", "Not yet save. Do you wish to continue?"), MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The table's schema is built by hand before any data is loaded, so the grid has typed columns
    ''' even when the branch has no coupons. vchinfoid gets no grid column, so users cannot edit the
    ''' id.
    ''' </summary>
    Private Sub InitList()
        _dtList = New DataTable
        _dtList.Columns.Add("vchinfoid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("vchinfoName", Type.GetType("System.String"))
        _dtList.Columns.Add("vchinfoValue", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("vchinfoPrice", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("vchinfoValidDay", Type.GetType("System.Int32"))
        _dtList.Columns.Add("vchinfoActive", Type.GetType("System.Boolean"))
        AddCol("vchinfoName", "Name")
        AddCol("vchinfoValue", "Value")
        AddCol("vchinfoPrice", "Price")
        AddCol("vchinfoValidDay", "Valid Day")
        AddCol("vchinfoActive", "Active")
        gvList.OptionsBehavior.Editable = True
        gcList.DataSource = _dtList
    End Sub

    ''' <summary>
    ''' Adds one visible grid column bound to szField; the order of the calls is the column order on
    ''' screen.
    ''' </summary>
    Private Sub AddCol(ByVal szField As String, ByVal szCaption As String)
        Dim col As DevExpress.XtraGrid.Columns.GridColumn = gvList.Columns.AddField(szField)
        col.FieldName = szField
        col.Caption = szCaption
        col.Visible = True
    End Sub

    Private Sub DispDetail()
        ' Clear keeps the columns built by InitList, so the fill only replaces the rows.
        _dtList.Clear()
        mdSQLFillParam(" SELECT vchinfoid, vchinfoName, vchinfoValue, vchinfoPrice, vchinfoValidDay, vchinfoActive FROM TVchInfo WHERE bchid=@bchid ORDER BY vchinfoName ", _dtList, "@bchid", gnBchid)
        ' Marks the loaded rows Unchanged, so Save and the closing check see only the user's later
        ' edits, not the load itself.
        _dtList.AcceptChanges()
    End Sub

    Private Sub btAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdd.Click
        ' Every column but vchinfoid gets a default, so a new row never saves a null. Its id stays
        ' empty, and the insert in Save takes the next free one.
        Dim dr As DataRow = _dtList.NewRow
        dr("vchinfoName") = ""
        dr("vchinfoValue") = 0D
        dr("vchinfoPrice") = 0D
        dr("vchinfoValidDay") = 0
        dr("vchinfoActive") = True
        _dtList.Rows.Add(dr)
        ' Moves focus to the view's last row, which is where the appended row shows when the view
        ' is not sorted.
        gvList.FocusedRowHandle = gvList.DataRowCount - 1
    End Sub

    ''' <summary>
    ''' Marks the row deleted; it is removed at Save.
    ''' </summary>
    Private Sub btDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDel.Click
        If gvList.SelectedRowsCount = 0 Then Exit Sub
        ' Only the first selected row is deleted. Under ADO.NET's Delete rules, a row added since
        ' the last load leaves the table at once, so Save sends no DELETE for it.
        gvList.GetDataRow(gvList.GetSelectedRows()(0)).Delete()
    End Sub

    Private Sub btRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btRefresh.Click
        DispDetail()
    End Sub

    Private Sub btSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSave.Click
        ' Pushes a value still held in the cell editor into its row, so the last edit counts in
        ' the row states read below.
        gvList.UpdateCurrentRow()
        Dim lstCmd As New List(Of SqlCommand)
        For Each dr As DataRow In _dtList.Rows
            Dim cmd As SqlCommand
            Select Case dr.RowState
                Case DataRowState.Deleted
                    cmd = New SqlCommand(" DELETE FROM TVchInfo WHERE vchinfoid=@id AND bchid=@bchid ")
                    ' A deleted row's current values can no longer be read, so the id comes from
                    ' its Original version.
                    cmd.Parameters.AddWithValue("@id", dr("vchinfoid", DataRowVersion.Original))
                    cmd.Parameters.AddWithValue("@bchid", gnBchid)
                    lstCmd.Add(cmd)
                    ' Deleted rows skip the name check and the value parameters below.
                    Continue For
                ' MAX runs over every row of TVchInfo, not only this branch's. Example: with a
                ' highest id of 41 the insert writes 42. A second added row in the same save runs
                ' after it in the same transaction, sees 42 and gets 43. On an empty table ISNULL
                ' gives 0+1 = 1.
                Case DataRowState.Added
                    ' A new coupon takes the next free id.
                    cmd = New SqlCommand(" INSERT INTO TVchInfo (vchinfoid, bchid, vchinfoName, vchinfoValue, vchinfoPrice, vchinfoValidDay, vchinfoActive) " &
                                         " SELECT ISNULL(MAX(vchinfoid),0)+1, @bchid, @name, @value, @price, @validday, @active FROM TVchInfo ")
                Case DataRowState.Modified
                    cmd = New SqlCommand(" UPDATE TVchInfo SET vchinfoName=@name, vchinfoValue=@value, vchinfoPrice=@price, vchinfoValidDay=@validday, vchinfoActive=@active WHERE vchinfoid=@id AND bchid=@bchid ")
                    ' The current version is read here; the grid has no vchinfoid column, so this
                    ' is the id that was loaded.
                    cmd.Parameters.AddWithValue("@id", dr("vchinfoid"))
                Case Else
                    ' Unchanged rows send nothing.
                    Continue For
            End Select
            ' The check runs before anything is sent. One blank name stops the whole save with no
            ' command executed, and every row keeps its state so the user can correct it.
            If dr("vchinfoName").ToString.Trim = "" Then
                MsgBox("Name cannot be empty.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            cmd.Parameters.AddWithValue("@bchid", gnBchid)
            cmd.Parameters.AddWithValue("@name", dr("vchinfoName").ToString.Trim)
            ' A cell cleared to null is saved as 0, 0, 0 or False, never as a database null.
            cmd.Parameters.AddWithValue("@value", If(IsDBNull(dr("vchinfoValue")), 0D, dr("vchinfoValue")))
            cmd.Parameters.AddWithValue("@price", If(IsDBNull(dr("vchinfoPrice")), 0D, dr("vchinfoPrice")))
            cmd.Parameters.AddWithValue("@validday", If(IsDBNull(dr("vchinfoValidDay")), 0, dr("vchinfoValidDay")))
            cmd.Parameters.AddWithValue("@active", If(IsDBNull(dr("vchinfoActive")), False, dr("vchinfoActive")))
            lstCmd.Add(cmd)
        Next
        ' With no pending changes, nothing connects to the database.
        If lstCmd.Count = 0 Then Exit Sub
        mdUtil.mdWait(True)
        ' The reload runs only on success; it picks up the ids the inserts took and resets every
        ' row to Unchanged. On failure the rows keep their states, so Save can be tried again.
        If ExecSQL(lstCmd) Then DispDetail()
        mdUtil.mdWait(False)
    End Sub

    Private Sub InitExport()
        ' These texts are matched in btExport_Click.
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        ' The editor cannot be typed in, so cbExport.Text is one of the five items or empty.
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
    End Sub

    Private Sub btExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExport.Click
        ' An empty list or no format picked exports nothing.
        If _dtList.Rows.Count = 0 Then Exit Sub
        Dim dlg As New SaveFileDialog
        dlg.RestoreDirectory = False
        ' This first match only sets up the dialog; an empty choice leaves before any dialog
        ' opens.
        Select Case cbExport.Text
            Case "CSV" : dlg.DefaultExt = "*.csv" : dlg.Filter = "CSV File|*.csv"
            Case "PDF" : dlg.DefaultExt = "*.PDF" : dlg.Filter = "PDF File|*.PDF"
            Case "Text" : dlg.DefaultExt = "*.TXT" : dlg.Filter = "TXT File|*.TXT"
            Case "XLS" : dlg.DefaultExt = "*.XLS" : dlg.Filter = "XLS File|*.XLS"
            Case "XLSX" : dlg.DefaultExt = "*.XLSX" : dlg.Filter = "XLSX File|*.XLSX"
            Case Else : Exit Sub
        End Select
        If dlg.ShowDialog(Me.Owner) = DialogResult.Cancel Then Exit Sub
        ' The file is written through gcList, so the export follows the grid rather than reading
        ' _dtList itself.
        Select Case cbExport.Text
            Case "CSV" : gcList.ExportToCsv(dlg.FileName)
            Case "PDF" : gcList.ExportToPdf(dlg.FileName)
            Case "Text" : gcList.ExportToText(dlg.FileName)
            Case "XLS" : gcList.ExportToXls(dlg.FileName)
            Case "XLSX" : gcList.ExportToXlsx(dlg.FileName)
        End Select
    End Sub

    ''' <summary>
    ''' Runs the commands in one transaction; nothing is kept when one of them fails.
    ''' </summary>
    Private Function ExecSQL(ByVal lstCmd As List(Of SqlCommand)) As Boolean
        ' Holds the text of the command being run, so the log names the statement that failed. It
        ' stays empty when opening the connection or transaction fails.
        Dim szSQL As String = ""
        Try
            Using cn As New SqlConnection(mdGetSQLConnectString())
                cn.Open()
                Using tr As SqlTransaction = cn.BeginTransaction()
                    For Each cmd As SqlCommand In lstCmd
                        szSQL = cmd.CommandText
                        ' Each command was built without a connection, so it is bound here to the
                        ' one connection and transaction.
                        cmd.Connection = cn
                        cmd.Transaction = tr
                        cmd.ExecuteNonQuery()
                    Next
                    ' Commit is reached only after every command succeeded. Leaving the Using
                    ' block without it disposes the transaction uncommitted.
                    tr.Commit()
                End Using
            End Using
            ' Returns True only after the commit. Any exception is logged and shown, and False
            ' tells btSave_Click not to reload.
            Return True
        Catch ex As Exception
            mdLogException(ex, False, False, "SQL: " & szSQL)
            MsgBox(mdTools.mdGetLangString("Global", "SQLInternelError", "SQL Internal Error"), MsgBoxStyle.Exclamation)
            Return False
        End Try
    End Function

End Class

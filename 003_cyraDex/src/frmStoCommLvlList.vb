Imports System.Data.SqlClient

''' <summary>
''' Stock commission levels (TStoCommLvl): a name and the commission of staff levels 1 to 3. The
''' levels are edited in the grid; Save writes the added, changed and deleted rows in one go.
''' </summary>
Public Class frmStoCommLvlList

    ''' <summary>
    ''' Bound to gcList and edited in place. Row states (added, modified, deleted) drive both Save
    ''' and the unsaved-changes prompt on close.
    ''' </summary>
    Private _dtList As DataTable
    ''' <summary>
    ''' Text for the ReportInfo row, stamped with the date of the last load.
    ''' </summary>
    Private _szSearching As String = ""

    Private Sub frmStoCommLvlList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmStoCommLvlList))
        ' The table and grid columns are built before DispDetail fills them, so the grid is
        ' editable from the start.
        InitList()
        InitExport()
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport) <> 0
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport) <> 0
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        ' Loading last means the rows arrive with their states already accepted.
        DispDetail()
    End Sub

    Private Sub frmStoCommLvlList_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' GetChanges returns Nothing only when no row was added, edited or deleted since the last
        ' load. Answering No keeps the form open, so the edits can still be saved.
        If _dtList.GetChanges() IsNot Nothing AndAlso MsgBox(mdTools.mdGetLangString("Global", "NotYetSaveContinue", "Not yet save. Do you wish to continue?"), MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            e.Cancel = True
        End If
    End Sub

    Private Sub InitList()
        ' The columns are typed here rather than taken from the query, so the new rows built in
        ' btAdd_Click have the same types as loaded ones.
        _dtList = New DataTable
        _dtList.Columns.Add("stocommlvlid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("stocommlvlName", Type.GetType("System.String"))
        _dtList.Columns.Add("stocommlvlLevel1", Type.GetType("System.Int32"))
        _dtList.Columns.Add("stocommlvlLevel2", Type.GetType("System.Int32"))
        _dtList.Columns.Add("stocommlvlLevel3", Type.GetType("System.Int32"))
        _dtList.Columns.Add("stocommlvlActive", Type.GetType("System.Boolean"))
        ' No grid column is added for stocommlvlid, so the id is carried in the table but not
        ' offered for editing.
        AddCol("stocommlvlName", mdTools.mdGetLangString(Me.Name, "Name", "Name"))
        AddCol("stocommlvlLevel1", mdTools.mdGetLangString(Me.Name, "CommLevel1", "Commission Level 1"))
        AddCol("stocommlvlLevel2", mdTools.mdGetLangString(Me.Name, "CommLevel2", "Commission Level 2"))
        AddCol("stocommlvlLevel3", mdTools.mdGetLangString(Me.Name, "CommLevel3", "Commission Level 3"))
        AddCol("stocommlvlActive", mdTools.mdGetLangString(Me.Name, "Active", "Active"))
        ' The grid writes edits straight into _dtList, which Save then reads through row states.
        gvList.OptionsBehavior.Editable = True
        gcList.DataSource = _dtList
    End Sub

    Private Sub AddCol(ByVal szField As String, ByVal szCaption As String)
        ' Adds a visible grid column bound to a table field, with a translated caption.
        Dim col As DevExpress.XtraGrid.Columns.GridColumn = gvList.Columns.AddField(szField)
        col.FieldName = szField
        col.Caption = szCaption
        col.Visible = True
    End Sub

    Private Sub DispDetail()
        ' Clearing drops all rows, including added or deleted ones that were never saved, so a
        ' refresh discards pending edits.
        _dtList.Clear()
        mdSqlComm.mdSQLFillData(" SELECT stocommlvlid, stocommlvlName, stocommlvlLevel1, stocommlvlLevel2, stocommlvlLevel3, stocommlvlActive FROM TStoCommLvl ORDER BY stocommlvlName ", _dtList, False, Nothing)
        ' Accepting marks every loaded row Unchanged. Without this step, Save would insert every
        ' row again and closing would always ask about unsaved changes.
        _dtList.AcceptChanges()
        _szSearching = "As At " & Format(Now, "dd/MM/yyyy")
    End Sub

    Private Sub btAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdd.Click
        Dim dr As DataRow = _dtList.NewRow
        ' A new row starts with an empty name, zero commission and active. The empty name must be
        ' filled in, or Save refuses the batch.
        dr("stocommlvlName") = ""
        dr("stocommlvlLevel1") = 0
        dr("stocommlvlLevel2") = 0
        dr("stocommlvlLevel3") = 0
        dr("stocommlvlActive") = True
        _dtList.Rows.Add(dr)
        ' Focus moves to the last data row, which is where the appended row shows while the grid
        ' is unsorted.
        gvList.FocusedRowHandle = gvList.DataRowCount - 1
    End Sub

    ''' <summary>
    ''' Marks the row deleted; a level still set on a stock item is refused at Save.
    ''' </summary>
    Private Sub btDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDel.Click
        If gvList.SelectedRowsCount = 0 Then Exit Sub
        ' Only the first selected row is marked. An added row that is deleted this way is removed
        ' outright and never reaches Save.
        gvList.GetDataRow(gvList.GetSelectedRows()(0)).Delete()
    End Sub

    Private Sub btRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btRefresh.Click
        ' Pending edits are discarded without asking, since DispDetail clears the table.
        DispDetail()
    End Sub

    Private Sub btSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSave.Click
        ' This commits the cell being edited into its row, so its value and state are seen below.
        gvList.UpdateCurrentRow()
        Dim lstCmd As New List(Of SqlCommand)
        ' Deleted rows stay in Rows with state Deleted, which is why they are handled here.
        For Each dr As DataRow In _dtList.Rows
            Dim cmd As SqlCommand
            Select Case dr.RowState
                Case DataRowState.Deleted
                    Dim dtUse As New DataTable
                    ' A deleted row only allows its Original version to be read; reading the
                    ' current value would throw.
                    mdSQLFillParam(" SELECT COUNT(*) FROM TStoItmAcc WHERE stocommlvlid=@id ", dtUse, "@id", dr("stocommlvlid", DataRowVersion.Original))
                    ' An empty count result is treated like a level in use. Exit Sub then drops
                    ' the whole batch, so nothing is written.
                    If dtUse.Rows.Count = 0 OrElse CInt(dtUse.Rows(0)(0)) > 0 Then
                        MsgBox(mdTools.mdGetLangString(Me.Name, "LevelInUsed", "Commission level already in use. Cannot delete.") & " : " & dr("stocommlvlName", DataRowVersion.Original).ToString, MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If
                    cmd = New SqlCommand(" DELETE FROM TStoCommLvl WHERE stocommlvlid=@id ")
                    cmd.Parameters.AddWithValue("@id", dr("stocommlvlid", DataRowVersion.Original))
                    lstCmd.Add(cmd)
                    ' Continue skips the name check and value parameters below, which would throw
                    ' on a deleted row.
                    Continue For
                Case DataRowState.Added
                    ' A new level takes the next free id.
                    cmd = New SqlCommand(" INSERT INTO TStoCommLvl (stocommlvlid, stocommlvlName, stocommlvlLevel1, stocommlvlLevel2, stocommlvlLevel3, stocommlvlActive) " &
                                         " SELECT ISNULL(MAX(stocommlvlid),0)+1, @name, @lvl1, @lvl2, @lvl3, @active FROM TStoCommLvl ")
                ' The update keys on the current id; the grid offers no column to change it.
                Case DataRowState.Modified
                    cmd = New SqlCommand(" UPDATE TStoCommLvl SET stocommlvlName=@name, stocommlvlLevel1=@lvl1, stocommlvlLevel2=@lvl2, stocommlvlLevel3=@lvl3, stocommlvlActive=@active WHERE stocommlvlid=@id ")
                    cmd.Parameters.AddWithValue("@id", dr("stocommlvlid"))
                Case Else
                    ' Unchanged rows send nothing.
                    Continue For
            End Select
            ' One blank name, whether new or edited, stops the save before any command runs. The
            ' rows keep their states for a second try.
            If dr("stocommlvlName").ToString.Trim = "" Then
                MsgBox(mdTools.mdGetLangString(Me.Name, "NameCannotEmpty", "Name cannot be empty."), MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            cmd.Parameters.AddWithValue("@name", dr("stocommlvlName").ToString.Trim)
            ' Empty cells are sent as 0 for the levels and False for active, so the table never
            ' receives nulls from this form.
            cmd.Parameters.AddWithValue("@lvl1", If(IsDBNull(dr("stocommlvlLevel1")), 0, dr("stocommlvlLevel1")))
            cmd.Parameters.AddWithValue("@lvl2", If(IsDBNull(dr("stocommlvlLevel2")), 0, dr("stocommlvlLevel2")))
            cmd.Parameters.AddWithValue("@lvl3", If(IsDBNull(dr("stocommlvlLevel3")), 0, dr("stocommlvlLevel3")))
            cmd.Parameters.AddWithValue("@active", If(IsDBNull(dr("stocommlvlActive")), False, dr("stocommlvlActive")))
            lstCmd.Add(cmd)
        Next
        ' With nothing changed, no connection is opened.
        If lstCmd.Count = 0 Then Exit Sub
        mdUtil.mdWait(True)
        ' On success the reload accepts the saved state. On failure the rows keep their states, so
        ' Save can be tried again.
        If ExecSQL(lstCmd) Then DispDetail()
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' The report data: TCompany, the list as StockCommissionLevelList and one ReportInfo row. The list is a copy, so a
    ''' later search does not change a report already shown.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim ds As New DataSet
        ' Each TCompany row gets the server time as Now, and the user name is added as UserLogon
        ' below.
        mdSqlComm.mdSQLFillData(" Select *, GETDATE() as Now from TCompany ; ", ds, False, Nothing)
        ds.Tables(0).TableName = "TCompany"
        ds.Tables(0).Columns.Add("UserLogon", Type.GetType("System.String"))
        For Each drCmp As DataRow In ds.Tables(0).Rows
            drCmp("UserLogon") = glUsrName
        Next
        ' The report takes the rows as they stand in the table, including edits not yet saved.
        ds.Tables.Add(_dtList.Copy())
        ds.Tables(1).TableName = "StockCommissionLevelList"
        Dim tbl As DataTable = ds.Tables.Add("ReportInfo")
        tbl.Columns.Add("SummaryReportName")
        tbl.Columns.Add("DetailReportName")
        tbl.Columns.Add("SearchingDate")
        ' Both report name columns take the form caption.
        tbl.Rows.Add(Me.Text, Me.Text, _szSearching)
        Return ds
    End Function

    Private Sub btReportDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportDesign.Click
        ' The list has no columns before the first search.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim rptd As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptStockCommissionLevelList, 0)
        ' The designer runs only when a layout was chosen in the selection dialog.
        If rptd.SelectReportid(dlgRptSelect.enumAction.Design) Then
            rptd.Run(ReportDataSet())
        End If
    End Sub

    Private Sub btReportPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportPrint.Click
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim rptd As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptStockCommissionLevelList, 0)
        If rptd.SelectReportid(dlgRptSelect.enumAction.Print) Then
            ' The chosen layout is loaded and bound to a fresh data set before the preview opens.
            Dim rpt As DevExpress.XtraReports.UI.XtraReport = rptd.LoadRpt
            rpt.DataSource = ReportDataSet()
            rpt.ShowPreview()
        End If
    End Sub

    Private Sub btReportManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportManage.Click
        Dim dsXmlSto As dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptStockCommissionLevelList)
        ' Without a stored layout of this type there is nothing to manage.
        If dsXmlSto.Tables("TXmlSto").Rows.Count > 0 Then
            Dim dlg As New dlgRptSelect
            dlg._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptStockCommissionLevelList
            dlg._dsXmlSto = dsXmlSto
            dlg._Action = dlgRptSelect.enumAction.Manage
            dlg.ShowDialog(Me)
        End If
    End Sub

    Private Sub InitExport()
        ' These texts are matched in btExport_Click.
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
    End Sub

    Private Sub btExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExport.Click
        ' An empty list or no format picked exports nothing.
        If _dtList.Rows.Count = 0 Then Exit Sub
        Dim dlg As New SaveFileDialog
        dlg.RestoreDirectory = False
        ' The chosen text sets the file filter. Any other text, including an empty combo, ends
        ' here.
        Select Case cbExport.Text
            Case "CSV" : dlg.DefaultExt = "*.csv" : dlg.Filter = "CSV File|*.csv"
            Case "PDF" : dlg.DefaultExt = "*.PDF" : dlg.Filter = "PDF File|*.PDF"
            Case "Text" : dlg.DefaultExt = "*.TXT" : dlg.Filter = "TXT File|*.TXT"
            Case "XLS" : dlg.DefaultExt = "*.XLS" : dlg.Filter = "XLS File|*.XLS"
            Case "XLSX" : dlg.DefaultExt = "*.XLSX" : dlg.Filter = "XLSX File|*.XLSX"
            Case Else : Exit Sub
        End Select
        ' The dialog is owned by the form's owner, and Cancel leaves without writing.
        If dlg.ShowDialog(Me.Owner) = DialogResult.Cancel Then Exit Sub
        ' The same text selects the grid's export method, so the file holds what the grid shows.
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
        ' Holds the text of the command being run, so the log names the statement that failed.
        Dim szSQL As String = ""
        Try
            Using cn As New SqlConnection(mdGetSQLConnectString())
                cn.Open()
                ' Disposing a SqlTransaction that was never committed rolls it back. An error in
                ' any command therefore undoes the ones before it.
                Using tr As SqlTransaction = cn.BeginTransaction()
                    For Each cmd As SqlCommand In lstCmd
                        szSQL = cmd.CommandText
                        ' The commands are built without a connection. Each one is tied to this
                        ' connection and transaction just before it runs.
                        cmd.Connection = cn
                        cmd.Transaction = tr
                        cmd.ExecuteNonQuery()
                    Next
                    ' Commit is reached only after every command has run. Inserts within the batch
                    ' see the rows added before them, so two new levels after a highest id of 4
                    ' get 5 and 6.
                    tr.Commit()
                End Using
            End Using
            Return True
        Catch ex As Exception
            ' The error is logged with the failing SQL and shown as a general message. False tells
            ' Save not to reload.
            mdLogException(ex, False, False, "SQL: " & szSQL)
            MsgBox(mdTools.mdGetLangString("Global", "SQLInternelError", "SQL Internal Error"), MsgBoxStyle.Exclamation)
            Return False
        End Try
    End Function

End Class

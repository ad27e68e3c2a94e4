Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid

Public Class dlgSalesPerson
    ''' <summary>
    ''' Holds the grid's rows. Save reads each row's RowState (Added, Modified or Deleted), so
    ''' changes must not be accepted before Save runs.
    ''' </summary>
    Dim _dtList As DataTable = New DataTable

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Save() = True Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgSalesPerson_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Sales Person"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgSalesPerson))
        InitListStyle(gvList)

        ' Only SalesPerson entries of the current branch are loaded. Hiding refvalid below keeps
        ' the key available for updates and deletes.
        mdSqlComm.mdSQLFillData(" select refvalid,refvalValue from TRefVal where refvalName=N'SalesPerson' AND bchid=" & gnBchid & " order by  refvalValue ", _dtList, False, Nothing)
        gcList.DataSource = _dtList
        gvList.Columns("refvalid").Visible = False
        gvList.Columns("refvalValue").Caption = mdTools.mdGetLangString(Me.Name, "Name", "")

    End Sub
    Private Sub InitListStyle(ByVal gvList As GridView)
        gvList.OptionsView.ShowGroupPanel = False
        gvList.OptionsView.ShowGroupExpandCollapseButtons = False
        gvList.OptionsView.ShowIndicator = False
        gvList.OptionsBehavior.Editable = True

        ' The new-item row at the bottom lets the user add a name by typing into it.
        gvList.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.True
        gvList.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom

    End Sub
    ''' <summary>
    ''' Builds one T-SQL batch inside a transaction from the row states and sends it in a single
    ''' call. It returns False only when that call fails, which keeps the dialog open.
    ''' </summary>
    Private Function Save() As Boolean
        Dim blEdited As Boolean = False
        Save = False
        Dim strFlds As String = ""
        Dim strHds As String = ""
        Dim strVals As String = ""
        Dim strSqlTS = ""
        Dim strT As String

        '-------------Save+++++++++++++++
        strSqlTS += " begin transaction " & vbNewLine

        ' Deleted rows are still in Rows, and their current values can't be read. That is why the
        ' delete uses the Original version of refvalid.
        For I As Integer = 0 To _dtList.Rows.Count - 1
            If _dtList.Rows(I).RowState = DataRowState.Deleted Then
                blEdited = True
                mdSqlTSql.mdSQLTransDelete(strSqlTS, "TRefVal", "refvalid=" & _dtList.Rows(I)("refvalid", DataRowVersion.Original) & " and bchid=" & gnBchid)

            Else
                ' Rows with a blank name are skipped. A new blank row is never inserted, and an
                ' existing name cleared to blank keeps its stored value.
                If _dtList.Rows(I)("refvalValue").trim <> "" Then


                    ' The accumulators are reset per row. The three mdDBInstString calls build the
                    ' column and value lists used by the insert and the assignment list used by
                    ' the update.
                    strFlds = ""
                    strHds = ""
                    strVals = ""
                    mdDBUtil.mdDBInstString(strFlds, strHds, "refvalName", "SalesPerson", strVals, False)
                    mdDBUtil.mdDBInstString(strFlds, strHds, "refvalValue", _dtList.Rows(I)("refvalValue"), strVals, False)
                    mdDBUtil.mdDBInstString(strFlds, strHds, "bchid", gnBchid, strVals, False)
                    If _dtList.Rows(I).RowState = DataRowState.Added Then
                        blEdited = True
                        strT = "TRefVal"
                        mdSqlTSql.mdSQLTransInsert(strSqlTS, strT, strFlds, strHds)

                    ElseIf _dtList.Rows(I).RowState = DataRowState.Modified Then
                        blEdited = True
                        strT = "TRefVal"
                        mdSqlTSql.mdSQLTransSet(strSqlTS, strT, strVals, "refvalid=" & _dtList.Rows(I)("refvalid"))
                    End If
                End If
            End If
        Next
        strSqlTS += " COMMIT TRANSACTION " & vbNewLine
        ' The trailing "select 1" makes a successful batch return an Integer. Any other result is
        ' taken as an error text and shown to the user.
        strSqlTS += " select 1 " & vbNewLine

        ' With nothing changed, no SQL is sent and the dialog still closes as OK.
        If blEdited = False Then
            Save = True
            Exit Function
        End If
        mdUtil.mdWait(True)
        Dim iRes = mdSqlComm.mdSQLTransEndRet(strSqlTS, False)
        mdUtil.mdWait(False)
        If TypeOf iRes Is Integer = False Then
            MsgBox(iRes, MsgBoxStyle.Exclamation)
            Save = False
            Exit Function
        End If

        Save = True
    End Function

    Private Sub btDel_Click(sender As Object, e As EventArgs) Handles btDel.Click
        ' Only the first selected row is deleted. Delete marks an existing row as Deleted and
        ' drops a newly added one, and the deletion reaches the database only when OK is pressed.
        Dim selRows As Integer() = gvList.GetSelectedRows()
        If selRows IsNot Nothing AndAlso selRows.Length > 0 Then
            Dim dr As DataRow = gvList.GetDataRow(selRows(0))
            If dr IsNot Nothing Then dr.Delete()
        End If
    End Sub
End Class

Imports System.Data.SqlClient

''' <summary>
''' Database maintenance window: runs the SQL typed in the box against the shop database and shows
''' the first result set in the grid, or that the statements completed.
''' </summary>
Public Class frmSQLQuery

    Private _dtList As New DataTable

    Private Sub frmSQLQuery_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmSQLQuery))
        lbMsg.Text = ""
        gcList.DataSource = _dtList
    End Sub

    Private Sub btRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btRun.Click
        ' A selection runs on its own, the way query windows usually work.
        Dim szSQL As String = If(txtSQL.SelectionLength > 0, txtSQL.SelectedText, txtSQL.Text)
        If szSQL.Trim = "" Then Exit Sub

        Dim ds As New DataSet
        mdUtil.mdWait(True)
        Try
            Using cn As New SqlConnection(mdGetSQLConnectString())
                Using cmd As New SqlCommand(szSQL, cn)
                    cmd.CommandTimeout = 600
                    Using da As New SqlDataAdapter(cmd)
                        da.Fill(ds)
                    End Using
                End Using
            End Using
        Catch ex As Exception
            mdUtil.mdWait(False)
            lbMsg.Text = ex.Message
            mdLogException(ex, False, False, "SQL: " & szSQL)
            Exit Sub
        End Try
        mdUtil.mdWait(False)

        gvList.Columns.Clear()
        If ds.Tables.Count = 0 Then
            _dtList = New DataTable
            lbMsg.Text = mdTools.mdGetLangString(Me.Name, "CommandCompleted", "Command(s) completed successfully.")
        Else
            _dtList = ds.Tables(0)
            For Each col As DataColumn In _dtList.Columns
                Dim gc As DevExpress.XtraGrid.Columns.GridColumn = gvList.Columns.AddField(col.ColumnName)
                gc.FieldName = col.ColumnName
                gc.Caption = col.ColumnName
                gc.Visible = True
            Next
            lbMsg.Text = _dtList.Rows.Count & " " & mdTools.mdGetLangString(Me.Name, "RowsReturned", "row(s) returned.")
        End If
        gcList.DataSource = _dtList
    End Sub

End Class

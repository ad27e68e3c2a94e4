''' <summary>
''' Lets the user pick a group-edit name from a combo box and returns OK or Cancel as the dialog
''' result. Load fills the box with the distinct names in TGrpEdit and preselects "ALL". If the
''' connection or query fails, the box is still bound, just with no rows.
''' </summary>
Public Class dlgGrpEdit

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgGrpEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Group Edit"
        Call mdUtil.mdEventLogging(Me, True)

        ' GROUP BY returns one row per distinct name.
        Dim lcSql As String = "SELECT grpeditName FROM TGrpEdit Group by grpeditName"
        Dim ldtList As DataTable = New DataTable
        Using lcConn = New clsSQLConn(mdConst.mdGetSQLConnectString(False))
            If lcConn.IsConnOK(False) Then
                Try
                    lcConn.FillData(lcSql, ldtList, Nothing)
                Catch ex As Exception
                    MsgBox(ex.Message, vbExclamation)
                End Try
            End If
        End Using
        ' When the connection check fails or the query throws, the table has no columns, so adding
        ' this one keeps the DisplayMember and ValueMember lookups below from failing on a missing
        ' column.
        If Not ldtList.Columns.Contains("grpeditName") Then
            ldtList.Columns.Add("grpeditName", GetType(String))
        End If

        cbxGrpEdit.DataSource = ldtList.DefaultView
        cbxGrpEdit.DisplayMember = ldtList.Columns("grpeditName").ColumnName
        cbxGrpEdit.ValueMember = ldtList.Columns("grpeditName").ColumnName
        ' This only selects an item when the query returned a row whose name is ALL.
        cbxGrpEdit.SelectedValue = "ALL"
    End Sub
End Class

' Shows the stored XML records of one type in a grid, so the user can pick one to print or design,
' or rename and delete them. The caller fills _dsXmlSto (LoadData returns a suitable set), sets
' _Action, and shows the dialog. After an OK result it reads _xmlstoid. In Manage mode, deletes
' and name edits stay in the DataTable until OK calls Save, which writes them to TXmlSto in a
' single transaction.
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Base

Public Class dlgRptSelect

    Public _dsXmlSto As dsXmlSto
    Public _xmlstoid As Integer
    Public Enum enumAction
        Non
        Manage
        Print
        Design
    End Enum
    ''' <summary>
    ''' Decides which buttons are shown, whether the grid can be edited, and what OK does. Non acts
    ''' like Print or Design because only Manage is tested.
    ''' </summary>
    Public _Action As enumAction = enumAction.Non
    Public _XmlStoType As clsXmlSto.enumXmlStoType

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' If Save fails, the dialog stays open. Only Manage mode saves; the other modes return the
        ' selected id.
        If _Action = enumAction.Manage Then
            If Not Save() Then
                Exit Sub
            End If
        Else
            ' With zero rows selected, or with several, OK does nothing and the dialog stays open.
            If Me.gvList.SelectedRowsCount <> 1 Then Return
            Dim dr As DataRow
            dr = Me.gvList.GetDataRow(Me.gvList.GetSelectedRows(0))
            Me._xmlstoid = dr(Me._dsXmlSto.TXmlSto.xmlstoidColumn.ColumnName)

        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgRptSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = "Report Select"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgRptSelect))

        ' A date editor with no drop-down and no buttons, so the create and modify dates show only
        ' as text.
        Dim fDatetime As New RepositoryItemDateEdit
        fDatetime.ShowDropDown = DevExpress.XtraEditors.Controls.ShowDropDown.Never
        fDatetime.Buttons.Clear()

        gcList.DataSource = _dsXmlSto.TXmlSto
        ' Hides the raw data, id, type and version columns. In Print and Design mode, the name
        ' column is the only one left visible.
        gvList.Columns(_dsXmlSto.TXmlSto.xmlstoDataColumn.ColumnName).Visible = False
        gvList.Columns(_dsXmlSto.TXmlSto.xmlstoidColumn.ColumnName).Visible = False
        gvList.Columns(_dsXmlSto.TXmlSto.xmlstoTypeColumn.ColumnName).Visible = False
        gvList.Columns(_dsXmlSto.TXmlSto.xmlstoVersionColumn.ColumnName).Visible = False

        gvList.Columns(_dsXmlSto.TXmlSto.xmlstoNameColumn.ColumnName).Caption = mdTools.mdGetLangString(Me.Name, "Name", "")
        ' The audit columns are read-only, so even in editable Manage mode the name is the only
        ' field a user can change, and it is the only field Save writes.
        gvList.Columns(_dsXmlSto.TXmlSto.xmlstoModifyByAliasColumn.ColumnName).OptionsColumn.ReadOnly = True
        gvList.Columns(_dsXmlSto.TXmlSto.xmlstoModifyByAliasColumn.ColumnName).Caption = mdTools.mdGetLangString(Me.Name, "ModifyBy", "")
        gvList.Columns(_dsXmlSto.TXmlSto.xmlstoCreateByAliasColumn.ColumnName).OptionsColumn.ReadOnly = True
        gvList.Columns(_dsXmlSto.TXmlSto.xmlstoCreateByAliasColumn.ColumnName).Caption = mdTools.mdGetLangString(Me.Name, "CreateBy", "")
        gvList.Columns(_dsXmlSto.TXmlSto.xmlstoCreateDateColumn.ColumnName).OptionsColumn.ReadOnly = True
        gvList.Columns(_dsXmlSto.TXmlSto.xmlstoCreateDateColumn.ColumnName).Caption = mdTools.mdGetLangString(Me.Name, "CreateTime", "")
        gvList.Columns(_dsXmlSto.TXmlSto.xmlstoCreateDateColumn.ColumnName).ColumnEdit = fDatetime
        gvList.Columns(_dsXmlSto.TXmlSto.xmlstoModifyDateColumn.ColumnName).OptionsColumn.ReadOnly = True
        gvList.Columns(_dsXmlSto.TXmlSto.xmlstoModifyDateColumn.ColumnName).Caption = mdTools.mdGetLangString(Me.Name, "ModifyTime", "")
        gvList.Columns(_dsXmlSto.TXmlSto.xmlstoModifyDateColumn.ColumnName).ColumnEdit = fDatetime


        If _Action = enumAction.Manage Then
            InitListStyle(gvList)
        Else
            InitListStyleReadonly(gvList)
            gvList.Columns(_dsXmlSto.TXmlSto.xmlstoModifyByAliasColumn.ColumnName).Visible = False
            gvList.Columns(_dsXmlSto.TXmlSto.xmlstoCreateByAliasColumn.ColumnName).Visible = False
            gvList.Columns(_dsXmlSto.TXmlSto.xmlstoCreateDateColumn.ColumnName).Visible = False
            gvList.Columns(_dsXmlSto.TXmlSto.xmlstoModifyDateColumn.ColumnName).Visible = False
        End If

        ' New appears only in Design mode and Delete only in Manage mode. Print and Non show
        ' neither.
        Me.btNew.Visible = False
        Me.btDel.Visible = False

        If Me._Action = enumAction.Design Then
            Me.btNew.Visible = True
        ElseIf Me._Action = enumAction.Manage Then
            Me.btDel.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Loads the list columns of one record type, without the stored XML itself. The enum's numeric
    ''' value goes straight into the WHERE clause. On a database error it shows the message and
    ''' returns the empty dataset, so the dialog opens with no rows.
    ''' </summary>
    Public Overloads Shared Function LoadData(ByVal XmlStoType As clsXmlSto.enumXmlStoType) As dsXmlSto
        Dim ds As New dsXmlSto
        Dim cmd As String
        cmd = " Select xmlstoName,xmlstoType,xmlstoid,xmlstoCreateByAlias,xmlstoModifyByAlias,xmlstoCreateDate,xmlstoModifyDate" & _
                   " from TXmlSto where xmlstoType=" & XmlStoType & "; "
        Try
            mdSqlComm.mdSQLFillData(cmd, ds, False, "TXmlSto")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
        Return ds
    End Function

    Private Sub InitListStyleReadonly(ByVal gvList As GridView)
        gvList.OptionsView.ShowGroupPanel = False
        gvList.OptionsView.ShowGroupExpandCollapseButtons = False
        gvList.OptionsView.ShowIndicator = False
        gvList.OptionsBehavior.Editable = False
    End Sub

    Private Sub InitListStyle(ByVal gvList As GridView)
        gvList.OptionsView.ShowGroupPanel = False
        gvList.OptionsView.ShowGroupExpandCollapseButtons = False
        gvList.OptionsView.ShowIndicator = False
        gvList.OptionsBehavior.Editable = True

    End Sub

    ''' <summary>
    ''' Builds one T-SQL batch from the pending row changes and runs it. Returns True when nothing
    ''' changed or the batch ran. Returns False when no connection could be made, and in that case
    ''' no statement is sent.
    ''' </summary>
    Private Function Save() As Boolean
        Dim bolM As Boolean = False
        Dim strCmd As String = ""
        Dim xmlstoid As Integer

        strCmd += " BEGIN TRANSACTION " + vbCrLf


        ' The Rows collection still holds rows marked deleted, so they are visited here by index.
        ' Added rows are neither Deleted nor Modified, so they are skipped.
        For i As Integer = 0 To Me._dsXmlSto.TXmlSto.Rows.Count - 1
            If Me._dsXmlSto.TXmlSto.Rows(i).RowState = DataRowState.Deleted Then
                ' A deleted row's current values cannot be read, so its id comes from the Original
                ' version. Example: row 0 deleted with id 5 and row 1 renamed with id 7 give a
                ' delete keyed on xmlstoid=5 and a name update keyed on xmlstoid=7, both between
                ' BEGIN and COMMIT.
                xmlstoid = Me._dsXmlSto.TXmlSto(i)("xmlstoid", DataRowVersion.Original)
                mdSqlTSql.mdSQLTransDelete(strCmd, "TXmlSto", "xmlstoid=" & xmlstoid)
                bolM = True
            Else
                If Me._dsXmlSto.TXmlSto.Rows(i).RowState = DataRowState.Modified Then

                    ' The name is escaped by mdSQLMkStr and written as an N'' Unicode literal.
                    mdSqlTSql.mdSQLTransSet(strCmd, "TXmlSto", _
                         "xmlstoName=N'" + mdDBUtil.mdSQLMkStr(Me._dsXmlSto.TXmlSto(i).xmlstoName) + "'", _
                         "xmlstoid=" & Me._dsXmlSto.TXmlSto(i).xmlstoid)
                    bolM = True
                End If
            End If
        Next i

        strCmd += " COMMIT TRANSACTION " + vbCrLf
        strCmd += " SELECT 1 " + vbCrLf

        ' Skips the database round trip when no row was deleted or renamed.
        If Not bolM Then
            Return True
        End If

        Dim dt As New DataTable
        Dim blnE As Boolean = True
        Using cnSQL As New clsSQLConn(mdConst.mdGetSQLConnectString(False))
            If cnSQL.IsConnOK(False) Then
                Try
                    mdUtil.mdWait(True)
                    cnSQL.FillData(strCmd, dt, Nothing)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                    ' Shows the message and then rethrows the wrapped exception, so it propagates
                    ' out of the OK handler.
                    Throw New Exception("Save Fail", ex)
                Finally
                    mdUtil.mdWait(False)
                End Try
            Else
                blnE = False
            End If
        End Using
        Return blnE
    End Function

    Private Sub btNew_Click(sender As Object, e As EventArgs) Handles btNew.Click
        ' Id 0 with an OK result tells the caller to start a new design rather than open an
        ' existing record.
        Me._xmlstoid = 0
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btDel_Click(sender As Object, e As EventArgs) Handles btDel.Click
        If Me.gvList.SelectedRowsCount < 1 Then Exit Sub
        Dim dr As DataRow
        dr = Me.gvList.GetDataRow(Me.gvList.GetSelectedRows(0))
        If dr Is Nothing Then Exit Sub
        If MsgBox(mdTools.mdGetLangString("Global", "AreYouSureToDelete", ""), MsgBoxStyle.OkCancel Or MsgBoxStyle.Information) = MsgBoxResult.Cancel Then
            Exit Sub
        End If
        ' Only marks the row as deleted in the DataTable. The database is changed later, when OK
        ' runs Save in Manage mode.
        dr.Delete()


    End Sub

End Class

''' <summary>
''' Lets the user edit the codes and names of the branch-info rows for the current branch (gnBchid)
''' in a grid, then writes the changed rows back in one SQL transaction. Load builds the grid style,
''' then the columns of the local table lcdtList, then fills that table from TBchInfo, and this
''' order must hold. The grid binds to lcdtList through a DataView, so grid edits land in lcdtList
''' rows. OK runs Save, which validates every row, then sends an update script with only the
''' modified rows, and the dialog closes only when Save returns True.
''' </summary>
Public Class dlgBranchNameEdit

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Commits a cell edit still open in the grid to its DataRow, so Save sees the last typed
        ' value and the row's Modified state.
        BindingContext(dgLV.DataSource).EndCurrentEdit()
        If Save() = True Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Holds the edited rows: the columns bchinfoid, bchinfoCode, bchinfoName and bchid, filled by
    ''' DispDetail and read by Save.
    ''' </summary>
    Private lcdtList As New DataTable
    Private Sub dlgBranchNameEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = "Branch Name Edit"

        mdUtil.mdEventLogging(Me, True)

        Call InitListStyle()
        Call InitListItem()
        Call DispDetail()
    End Sub

    Private Sub InitListStyle()
        With dgLV
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            .RowsDefaultCellStyle.WrapMode = DataGridViewTriState.[False]
            .ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.[False]
            .RowHeadersVisible = False
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            .RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.[False]
            .AllowUserToResizeRows = False
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .MultiSelect = False
            ' Column reordering is allowed, but adding and deleting rows is not, so Save only ever
            ' updates existing rows.
            .AllowUserToOrderColumns = True
            .StandardTab = False
            .EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            .ShowCellToolTips = False

            .AllowUserToDeleteRows = False
            .AllowUserToAddRows = False
            .ReadOnly = False
        End With
    End Sub

    Private Sub InitListItem()
        Dim Dv As New DataView(lcdtList)

        ' The columns must exist before the DataView is bound, because binding auto-generates the
        ' grid columns that the lines below look up by name.
        lcdtList.Columns.Add("bchinfoid", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("bchinfoCode", Type.GetType("System.String"))
        lcdtList.Columns.Add("bchinfoName", Type.GetType("System.String"))
        lcdtList.Columns.Add("bchid", Type.GetType("System.Int32"))

        ' Limits the code to 10 characters in the table, which also caps what the grid accepts.
        lcdtList.Columns("bchinfoCode").MaxLength = 10

        dgLV.DataSource = Dv
        ' Turned off only after binding, so the columns already generated stay and later schema
        ' changes add none.
        dgLV.AutoGenerateColumns = False

        dgLV.Columns("bchid").Visible = False

        dgLV.Columns("bchinfoid").HeaderText = "Branch ID"
        dgLV.Columns("bchinfoid").ReadOnly = True

        dgLV.Columns("bchinfoCode").HeaderText = "Branch Code"
        dgLV.Columns("bchinfoCode").ReadOnly = False

        dgLV.Columns("bchinfoName").HeaderText = "Branch Name"
        dgLV.Columns("bchinfoName").ReadOnly = False
        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)
    End Sub

    Private Function DispDetail() As Boolean
        Dim sSql As String
        Dim ds As New DataSet

        sSql = " Select * from TBchInfo where bchid=" & gnBchid & " ; " & vbNewLine
        mdSqlComm.mdSQLFillData(sSql, ds, False, Nothing)

        ' With MissingSchemaAction.Ignore, result columns not among the four defined ones are
        ' dropped rather than added to lcdtList.
        lcdtList.Merge(ds.Tables(0), False, MissingSchemaAction.Ignore)

        Call clsLV.LVAutoColumn(dgLV)

        Return True
    End Function

    Private Function Save() As Boolean
        Save = False

        Dim ret As Object
        Dim chk As Boolean = False
        ' Stops at the first row with a null or empty code or name, so only one error shows at a
        ' time.
        For iR As Integer = 0 To lcdtList.Rows.Count - 1
            If IsDBNull(lcdtList.Rows(iR).Item("bchinfoCode")) OrElse lcdtList.Rows(iR).Item("bchinfoCode") = "" Then
                MsgBox("Error branch id " & lcdtList.Rows(iR).Item("bchinfoid") & ", Branch Code cannot empty.", MsgBoxStyle.Exclamation)
                Exit Function
            End If
            If IsDBNull(lcdtList.Rows(iR).Item("bchinfoName")) OrElse lcdtList.Rows(iR).Item("bchinfoName") = "" Then
                MsgBox("Error branch id " & lcdtList.Rows(iR).Item("bchinfoid") & "" & " Branch Name cannot empty.", MsgBoxStyle.Exclamation)
                Exit Function
            End If
        Next
        ' A row counts as duplicate if another row with a different bchinfoid has the same code.
        ' For example, rows 1 and 2 both coded "A": checking row 1 finds row 2, and the save
        ' stops.
        For iR As Integer = 0 To lcdtList.Rows.Count - 1
            If lcdtList.Select("bchinfoCode='" & mdDBUtil.mdSQLMkStr(CStr(lcdtList.Rows(iR)("bchinfoCode"))) & "' AND bchinfoid<>" & lcdtList.Rows(iR).Item("bchinfoid")).Length > 0 Then
                MsgBox("Branch Code duplicate.", MsgBoxStyle.Exclamation)
                Exit Function
            End If
        Next
        ' Validation failures above exit before the wait state starts, so only the failure path
        ' after this point must turn it off.
        mdUtil.mdWait(True)

        Dim stmp As String = ""
        Dim SqlCol As String = ""
        Dim SqlVal As String = ""
        Dim sTSql As String = ""

        sTSql &= " begin transaction " & vbNewLine

        For iR As Integer = 0 To lcdtList.Rows.Count - 1
            stmp = ""
            SqlCol = ""
            SqlVal = ""
            ' Only rows whose RowState is Modified get an update, keyed by bchinfoid. If none
            ' changed, chk stays False, no SQL runs and Save still returns True.
            If lcdtList.Rows(iR).RowState = DataRowState.Modified Then
                chk = True
                Call mdDBInstString(stmp, SqlCol, "bchinfoCode", If(IsDBNull(lcdtList.Rows(iR)("bchinfoCode")), "", lcdtList.Rows(iR)("bchinfoCode")), SqlVal, False)
                Call mdDBInstString(stmp, SqlCol, "bchinfoName", If(IsDBNull(lcdtList.Rows(iR)("bchinfoName")), "", lcdtList.Rows(iR)("bchinfoName")), SqlVal, False)

                Call mdSQLTransSet(sTSql, "TBchInfo", SqlVal, "bchinfoid=" & lcdtList(iR)("bchinfoid"))
            End If
        Next
        If chk = True Then
            ' The change-table step is added to the script only when the branch id is 9999.
            If gnBchid = 9999 Then
                mdDBUpdateChangeTable(sTSql, "TBchInfo", "")
            End If
            sTSql &= " COMMIT TRANSACTION " & vbNewLine
            sTSql &= " select 1 " & vbNewLine
            ' The trailing "select 1" makes a successful run return an Integer, and any other
            ' return value is shown as the error message.
            ret = mdSqlComm.mdSQLTransEndRet(sTSql, False)
            If Not TypeOf ret Is Integer Then
                MsgBox(ret, MsgBoxStyle.Exclamation)
                mdUtil.mdWait(False)
                Exit Function
            End If
        End If
        Save = True

        mdUtil.mdWait(False)
    End Function
End Class

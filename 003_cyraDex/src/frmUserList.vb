''' <summary>
''' Shows users from the VUser view in a read-only grid that is bound through a DataView to the
''' shared table lcdtList, and lets the user add, edit or delete them through dlgUserInfo. Load
''' builds the table columns and grid styling first, then fills cbView; setting its index raises
''' SelectedIndexChanged, which calls LoadDetail(0) for the first fill. LoadDetail reloads the whole
''' table when given 0, and otherwise refreshes or removes one row by usrid. LVRefreshHeader then
''' derives the display column Active from usrActive. When gnBchid is neither 9999 nor 0, add and
''' delete are hidden and the edit button is captioned View.
''' </summary>
Public Class frmUserList
    Public lcdtList As New DataTable
    Private Sub frmUserList_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmUserList))
        ' For any other gnBchid only the edit button stays, captioned View; what the dialog then
        ' allows is decided inside dlgUserInfo.
        If gnBchid <> 9999 And gnBchid <> 0 Then
            btAdd.Visible = False
            btDel.Visible = False
            btEdit.Text = "View"
        End If
        ' Columns must exist and be bound before cbView is filled, because setting SelectedIndex
        ' below loads rows into lcdtList and LVRefreshHeader writes to its Active column.
        Call InitListStyle()
        Call InitListItem()

        cbView.DropDownStyle = ComboBoxStyle.DropDownList
        cbView.Items.Add("Active")
        cbView.Items.Add("Inactive")
        cbView.Items.Add("All")
        ' Index 0 raises SelectedIndexChanged, so the first load of active users happens here.
        cbView.SelectedIndex = 0

    End Sub
    Private Sub InitListStyle()
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.[False]
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.[False]
        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.[False]
        dgLV.AllowUserToResizeRows = False
        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = False
        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False
        dgLV.AllowUserToDeleteRows = True

        dgLV.AllowUserToAddRows = False

        ' Cells cannot be edited in place; changes go through dlgUserInfo and come back to the
        ' list via LoadDetail.
        dgLV.ReadOnly = True

    End Sub
    ''' <summary>
    ''' Defines the lcdtList schema, binds it to the grid through a DataView and styles the
    ''' resulting columns. usrid and usrActive are read by name later in this form, and Active is
    ''' filled by LVRefreshHeader.
    ''' </summary>
    Private Sub InitListItem()
        Dim lcdv As DataView
        lcdv = New DataView(lcdtList)

        lcdtList.Columns.Add("Active", Type.GetType("System.String"))
        lcdtList.Columns.Add("usrid", Type.GetType("System.Int32"))

        lcdtList.Columns.Add("usrName", Type.GetType("System.String"))
        lcdtList.Columns.Add("usrFullName", Type.GetType("System.String"))
        lcdtList.Columns.Add("usrActive", Type.GetType("System.Boolean"))
        lcdtList.Columns.Add("usrLevel", Type.GetType("System.String"))

        ' The branch code column exists only when gnBchid is 9999; the header setup below checks
        ' the same condition, so both must change together.
        If gnBchid = 9999 Then
            lcdtList.Columns.Add("bchinfoCode", Type.GetType("System.String"))
        End If

        lcdv.AllowNew = True

        ' The grid columns looked up by name below come from this binding, made while
        ' AutoGenerateColumns is still at its default of True.
        dgLV.DataSource = lcdv

        dgLV.AutoGenerateColumns = False

        Dim style As DataGridViewCellStyle

        ' Makes sure there is a font to copy size and unit from; the Active column is then drawn
        ' bold and centred in Wingdings 2 at that size.
        style = dgLV.Columns("Active").DefaultCellStyle
        If style.Font Is Nothing Then
            style.Font = CType(dgLV.Font.Clone(), Font)
        End If
        Dim newFont As New Font("Wingdings 2", style.Font.Size, FontStyle.Bold, style.Font.Unit)

        ' A new style copied from the column's current style is assigned back, so the font change
        ' applies only to this column.
        style = New DataGridViewCellStyle(dgLV.Columns("Active").DefaultCellStyle)
        style.Font = newFont
        style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgLV.Columns("Active").DefaultCellStyle = style

        dgLV.Columns("Active").HeaderText = mdTools.mdGetLangString(Me.Name, "Active", "")
        dgLV.Columns("Active").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' usrActive, usrid and usrLevel stay in the data but are hidden; the edit and delete
        ' buttons read usrid from the current row.
        dgLV.Columns("usrActive").Visible = False
        dgLV.Columns("usrid").Visible = False

        dgLV.Columns("usrLevel").Visible = False

        dgLV.Columns("usrName").HeaderText = mdTools.mdGetLangString(Me.Name, "usrName", "")
        dgLV.Columns("usrFullName").HeaderText = mdTools.mdGetLangString(Me.Name, "usrFullName", "")
        If gnBchid = 9999 Then
            dgLV.Columns("bchinfoCode").HeaderText = mdTools.mdGetLangString(Me.Name, "Branch", "")
        End If
        ' Alternate rows get a fixed light background built from RGB 249, 244, 232.
        dgLV.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(232, Byte), Integer))

    End Sub
    ''' <summary>
    ''' Builds a WHERE clause from cbView and usrid, then queries VUser ordered by usrName. For
    ''' example, index 0 with usrid 12 gives Where usrActive = 1 AND usrid=12 AND usrName &lt;&gt;
    ''' N'Admin', and index 2 with usrid 0 gives Where usrName &lt;&gt; N'Admin'. The Admin name is
    ''' always excluded.
    ''' </summary>
    Private Sub LoadDetail(ByVal usrid As Integer)
        Dim szSQLstr As String
        Dim lcWhere As String = ""

        If cbView.SelectedIndex = 0 Then
            lcWhere = " usrActive = 1 "
        ElseIf cbView.SelectedIndex = 1 Then
            lcWhere = " usrActive = 0 "
        End If

        If usrid <> 0 Then
            If lcWhere <> "" Then
                lcWhere += " AND "
            End If
            lcWhere += " usrid=" & usrid & " "
        End If
        If lcWhere <> "" Then
            lcWhere += " AND "
        End If
        lcWhere += " usrName <> N'Admin' "
        If lcWhere <> "" Then
            lcWhere = " Where " & lcWhere
        End If
        szSQLstr = ("select * from VUser " & lcWhere & " Order by usrName")
        ' usrid 0 means a full reload: the table is cleared and refilled. A nonzero usrid queries
        ' only that user. If nothing comes back, because the row was deleted, is filtered out by
        ' cbView or is Admin, the id goes to mdDataTableDeleteRow. Otherwise the result goes to
        ' mdDataTableRefresh, keyed on usrid.
        If usrid = 0 Then
            lcdtList.Clear()
            Call mdSqlComm.mdSQLFillData(szSQLstr, lcdtList, False, Nothing)
            ' Active is recomputed after each fill so that the new rows get their display value.
            Call LVRefreshHeader()

        Else
            Dim ldt As New DataTable
            Call mdSqlComm.mdSQLFillData(szSQLstr, ldt, False, Nothing)
            If ldt.Rows.Count = 0 Then
                Call mdTools.mdDataTableDeleteRow(lcdtList, "usrid", usrid)
            Else
                Call mdTools.mdDataTableRefresh(ldt, lcdtList, "usrid", True, False)
                Call LVRefreshHeader()
            End If
        End If
        ' Column widths are adjusted on every path, including when a row was only removed.
        clsLV.LVAutoColumn(Me.dgLV)

    End Sub
    ''' <summary>
    ''' Follows the same pattern as LoadDetail, but against TCst with cst-prefixed columns and with
    ''' no excluded name. It picks the filter by comparing cbView.Text with translated strings
    ''' rather than by index, and applies no active filter when neither string matches.
    ''' </summary>
    Private Sub LoadDetail_Cst(ByVal usrid As Integer)
        Dim szSQLstr As String
        Dim lcWhere As String = ""
        If cbView.Text = mdTools.mdGetLangString(Me.Name, "Active", "") Then
            lcWhere = " cstActive = 1 "
        ElseIf cbView.Text = mdTools.mdGetLangString(Me.Name, "Inactive", "") Then
            lcWhere = " cstActive = 0 "
        End If
        If usrid <> 0 Then
            If lcWhere <> "" Then
                lcWhere += " AND "
            End If
            lcWhere += " cstid=" & usrid & " "
        End If

        If lcWhere <> "" Then
            lcWhere = " Where " & lcWhere
        End If
        szSQLstr = ("select * from TCst " & lcWhere & " Order by cstName")
        If usrid = 0 Then
            lcdtList.Clear()
            Call mdSqlComm.mdSQLFillData(szSQLstr, lcdtList, False, Nothing)
            Call LVRefreshHeader()

        Else
            Dim ldt As New DataTable
            Call mdSqlComm.mdSQLFillData(szSQLstr, ldt, False, Nothing)
            If ldt.Rows.Count = 0 Then
                Call mdTools.mdDataTableDeleteRow(lcdtList, "cstid", usrid)
            Else
                Call mdTools.mdDataTableRefresh(ldt, lcdtList, "cstid", True, False)
                Call LVRefreshHeader()
            End If
        End If
        clsLV.LVAutoColumn(Me.dgLV)

    End Sub
    Private Sub btAdd_Click(sender As System.Object, e As System.EventArgs) Handles btAdd.Click

        Using lcDlg As New dlgUserInfo()
            If lcDlg.ShowDialog(Me) = DialogResult.OK Then

                ' On OK the dialog's _nId is passed to LoadDetail, which pulls in only that row;
                ' if _nId is 0 the whole list reloads.
                Call LoadDetail(lcDlg._nId)
            End If
        End Using
    End Sub
    ''' <summary>
    ''' Sets Active for every row to "P", shown in the Wingdings 2 font of that column, when
    ''' usrActive is true, and to an empty string when it is false or DBNull. AndAlso makes the
    ''' comparison run only on non-null values.
    ''' </summary>
    Private Sub LVRefreshHeader()
        Dim i As Integer
        For i = 0 To lcdtList.Rows.Count - 1

            If Not IsDBNull(lcdtList.Rows(i)("usrActive")) AndAlso lcdtList.Rows(i)("usrActive") = True Then
                lcdtList.Rows(i)("Active") = "P"
            Else
                lcdtList.Rows(i)("Active") = ""
            End If
        Next
        dgLV.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub
    ''' <summary>
    ''' Deletes the user from TUser by usrid, passing the statement through the same fill helper
    ''' used for queries with a throwaway table, and then takes the row out of lcdtList. The wait
    ''' indicator is on around both steps.
    ''' </summary>
    Private Sub DeleteRow(ByVal nUsrId As Integer)
        Dim lcdtUsrDelete As New DataTable
        Call mdUtil.mdWait(True)

        Call mdSqlComm.mdSQLFillData(" delete from TUser Where usrid=" & nUsrId & vbCrLf, lcdtUsrDelete, False, Nothing)
        Call mdTools.mdDataTableDeleteRow(lcdtList, "usrid", nUsrId)
        Call mdUtil.mdWait(False)

    End Sub
    ''' <summary>
    ''' Opens dlgUserInfo for the selected row's usrid; on OK only that row is reloaded, or dropped
    ''' if it no longer matches the current filter.
    ''' </summary>
    Private Sub btEdit_Click(sender As System.Object, e As System.EventArgs) Handles btEdit.Click
        If dgLV.CurrentRow IsNot Nothing Then
            Using lcDlg As New dlgUserInfo

                lcDlg._nId = dgLV.CurrentRow.Cells("usrid").Value

                If lcDlg.ShowDialog(Me) = DialogResult.OK Then

                    Call LoadDetail(lcDlg._nId)
                End If
            End Using
        End If
    End Sub

    Private Sub btDel_Click(sender As System.Object, e As System.EventArgs) Handles btDel.Click
        If dgLV.CurrentRow IsNot Nothing Then
            ' Any answer other than an explicit No goes ahead; with a Yes/No box that means Yes.
            If MsgBox(mdTools.mdGetLangString("Global", "AreYouSureToDeleteThisUser", ""), MsgBoxStyle.Question + MsgBoxStyle.YesNo) <> MsgBoxResult.No Then
                Call DeleteRow(dgLV.CurrentRow.Cells("usrid").Value)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Every filter change reloads the whole list, and this handler also performs the first load
    ''' when Load sets SelectedIndex.
    ''' </summary>
    Private Sub cbView_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbView.SelectedIndexChanged
        Call LoadDetail(0)
    End Sub

    Private Sub dgLV_CellDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgLV.CellDoubleClick
        ' Double-click goes through btEdit, so it follows the same rules, including when the
        ' button is captioned View.
        btEdit.PerformClick()
    End Sub
End Class

' Maps a menu item to pairs of table group and department for one branch at a time. It loads the
' rows from VMapItmPnt into the in-memory table lcdtList, which is bound to the grid through a
' DataView. The user adds, edits and removes rows through dlgEditPnt and the buttons. Save then
' writes the whole table to TMapItmPnt as one batched SQL script. _bDirty is set by the edit
' buttons and cleared by DispDetail and Save, so switching branches can warn about unsaved rows.
' Load builds the table's columns in InitListItem before its last step, the first DispDetail.
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid

Public Class dlgMnItmMapPnt

    ''' <summary>
    ''' Read by DispDetail's query and written as mnitmid on every saved row.
    ''' </summary>
    Public _nMnItmId As Int32 = 0
    Public _szItmName As String = ""
    ''' <summary>
    ''' Branch whose rows are on screen. New rows are inserted with this bchid, and at 0 the picker
    ''' starts on the first listed branch.
    ''' </summary>
    Public _nBchid As Int32 = 0
    ''' <summary>
    ''' Working copy of the mappings, whose RowState values tell Save which statement each row
    ''' needs.
    ''' </summary>
    Dim lcdtList As New DataTable
    Dim _dtGrpEdit As New DataTable
    ''' <summary>
    ''' Set by add, edit and delete, and cleared after a reload or a save.
    ''' </summary>
    Dim _bDirty As Boolean = False
    ''' <summary>
    ''' Becomes False when any of the three settings read in Load equals 1, which limits the item to
    ''' one mapping row.
    ''' </summary>
    Dim _bCanMultiKtn As Boolean = True

    ''' <summary>
    ''' OK closes after a save. btSave instead reloads the branch, so new rows get their database
    ''' ids and fresh row states; _bDirty is already False, so no prompt appears.
    ''' </summary>
    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click, btSave.Click
        If Save() Then
            If sender.Equals(OK_Button) Then
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                sluBch_EditValueChanged(Nothing, Nothing)
                MsgBox("Record Saved", vbInformation)
            End If
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgMnItmMapPnt_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = "Mapping Printer"
        mdEventLogging(Me, True)
        Call mdChgCulture(Me, GetType(dlgMnItmMapPnt))

        ' Branch 9999 picks among its active branches, excluding 9999 itself. Any other branch
        ' hides the picker and works only on gnBchid.
        If gnBchid = 9999 Then
            mdSQLFillData(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where  bchid=" & gnBchid & " and bchinfoActive=1 AND bchinfoid<>9999 order by bchinfoid ; ", _dtGrpEdit, False, Nothing)

            sluBch.Properties.DataSource = _dtGrpEdit
            sluBch.Properties.ValueMember = "bchinfoid"
            sluBch.Properties.DisplayMember = "bchinfoCode"
            sluBch.Properties.TextEditStyle = TextEditStyles.HideTextEditor

            SearchlookupeditAddColumn(sluBchView, "bchinfoCode", mdGetLangString("Global", "Code", ""), True, False)
            SearchlookupeditAddColumn(sluBchView, "bchinfoName", mdGetLangString("Global", "Name", ""), True, False)

            sluBch.EditValue = If(_nBchid = 0, _dtGrpEdit.Rows(0)("bchinfoid"), _nBchid)

        Else
            OK_Button.Text = "Save"
            lbBch.Visible = False : sluBch.Visible = False : btSave.Visible = False
        End If

        ' The three queries go as one batch and come back as three tables in dsData, one per
        ' setting.
        Dim dsData As New DataSet
        Dim szSQL As String = ""
        szSQL &= " SELECT comInt32 FROM TCommon WHERE comid=" & 143 & " and bchid=" & gnBchid
        szSQL &= " SELECT comInt32 FROM TCommon WHERE comid=" & 144 & " and bchid=" & gnBchid
        szSQL &= " SELECT comInt32 FROM TCommon WHERE comid=" & 145 & " and bchid=" & gnBchid
        mdSQLFillData(szSQL, dsData, False, Nothing)

        ' Rows(0) needs each setting row to exist, and one value of 1 is enough to stop the loop.
        For i As Integer = 0 To dsData.Tables.Count - 1
            If dsData.Tables(i).Rows(0)(0) = 1 Then
                _bCanMultiKtn = False : Exit For
            End If
        Next

        txtName.Text = _szItmName
        InitListStyle()
        InitListItem()

        ' First load of the grid; the columns must already exist in lcdtList.
        sluBch_EditValueChanged(Nothing, Nothing)
    End Sub

    Private Sub InitListStyle()
        dgLV.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.None
        dgLV.RowsDefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.None
        dgLV.RowHeadersDefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        dgLV.AllowUserToResizeRows = False
        ' Single full-row selection lets edit and delete act on CurrentRow. Rows are only added
        ' through btAdd, since AllowUserToAddRows is off.
        dgLV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = False
        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False
        dgLV.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False
        dgLV.AllowUserToDeleteRows = True
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = False
    End Sub

    Private Sub InitListItem()
        ' The grid generates its columns when DataSource is set, so the Columns lookups below rely
        ' on the five columns added here first.
        Dim ldv As DataView = New DataView(lcdtList)

        lcdtList.Columns.Add("mapitmpntid", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("tblgrpid", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("ktnid", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("tblgrpName", Type.GetType("System.String"))
        lcdtList.Columns.Add("ktnName", Type.GetType("System.String"))
        ldv.AllowNew = True
        dgLV.DataSource = ldv
        dgLV.AutoGenerateColumns = False

        ' Ids stay hidden and the names are read-only; values change only through dlgEditPnt.
        dgLV.Columns("mapitmpntid").Visible = False
        dgLV.Columns("tblgrpid").Visible = False
        dgLV.Columns("ktnid").Visible = False
        dgLV.Columns("tblgrpName").ReadOnly = True
        dgLV.Columns("tblgrpName").HeaderText = "Table Group"
        dgLV.Columns("ktnName").ReadOnly = True
        dgLV.Columns("ktnName").HeaderText = "Department"
        dgLV.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(232, Byte), Integer))

    End Sub

    Private Sub DispDetail(ByVal nBchid As Integer)

        ' Answering No keeps the current rows and _nBchid unchanged, and puts the picker back on
        ' that branch without reloading it.
        If _bDirty AndAlso MsgBox("Not yet save. Do you wish to continue?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            RemoveHandler sluBch.EditValueChanged, AddressOf sluBch_EditValueChanged
            sluBch.EditValue = _nBchid
            AddHandler sluBch.EditValueChanged, AddressOf sluBch_EditValueChanged
            Exit Sub
        End If
        ' From here on the reload goes ahead, and the new branch becomes the one used for inserts.
        _nBchid = nBchid

        Dim ldt As New DataTable
        mdSQLFillData(" Select * from VMapItmPnt where mnitmid=" & _nMnItmId & " AND bchid=" & nBchid & " Order by mapitmpntid", ldt, False, Nothing)
        ' Clear drops rows outright, so unsaved deletions are discarded rather than kept as
        ' Deleted. Merge with Ignore keeps only the five known columns from the view. Save tells
        ' loaded rows from new ones by RowState, so merged rows must not arrive as Added.
        lcdtList.Clear()
        lcdtList.Merge(ldt, False, MissingSchemaAction.Ignore)
        _bDirty = False
        LVAutoColumn(dgLV)

    End Sub

    Private Function Save() As Boolean
        Dim lbError As Boolean = False

        ' Only non-deleted rows count. For example, two loaded rows with one removed give nCnt 1,
        ' which passes.
        If Not _bCanMultiKtn Then
            Dim nCnt = 0
            For i As Integer = 0 To lcdtList.Rows.Count - 1
                If Not lcdtList.Rows(i).RowState = DataRowState.Deleted Then
                    nCnt += 1
                End If
            Next
            If nCnt > 1 Then
                MsgBox("Department Print Modify Item, Delete Item and Move Table cannot map more than 1 department. ", vbExclamation) : Return False
            End If
        End If

        ' A duplicate means two rows with the same trimmed department name and the same table
        ' group name.
        Dim lszDup As String = IsDuplicate("ktnName", "tblgrpName")

        If lszDup <> "" Then
            MsgBox(mdGetLangString(Me.Name, "CannotDuplicateName", "") & ": '" & lszDup & "'", vbExclamation)
            Save = False
        Else
            Dim lszField As String = ""
            Dim lszValue As String = ""
            Dim lszSet As String = ""
            Dim lszSQL As String = ""

            mdWait(True)
            ' Every statement is appended to one script that begins and commits a transaction and
            ' ends with SELECT 1. The script is sent in a single call.
            lszSQL &= " begin transaction " & vbNewLine

            For i As Integer = 0 To lcdtList.Rows.Count - 1
                If lcdtList.Rows(i).RowState = DataRowState.Deleted Then
                    ' A deleted row's values can only be read from its Original version. A row
                    ' added and then removed before saving leaves the table entirely, so only
                    ' loaded rows reach this branch.
                    If Not lcdtList.Rows(i)("mapitmpntid", DataRowVersion.Original) Is System.DBNull.Value Then
                        mdSQLTransDelete(lszSQL, "TMapItmPnt", "mapitmpntid=" & lcdtList.Rows(i)("mapitmpntid", DataRowVersion.Original))
                    End If
                Else

                    ' mdDBInstString appends to these strings, so they are reset for each row.
                    lszField = "" : lszValue = "" : lszSet = ""

                    mdDBInstString(lszField, lszValue, "mnitmid", _nMnItmId, lszSet, False)
                    mdDBInstString(lszField, lszValue, "tblgrpid", lcdtList.Rows(i)("tblgrpid"), lszSet, False)
                    mdDBInstString(lszField, lszValue, "ktnid", lcdtList.Rows(i)("ktnid"), lszSet, False)

                    If lcdtList.Rows(i).RowState = DataRowState.Added Then
                        ' bchid goes only into the insert lists, so an update leaves the stored
                        ' branch as it is.
                        mdDBInstString(lszField, lszValue, "bchid", _nBchid, "|", False)
                        mdSQLTransInsert(lszSQL, "TMapItmPnt", lszField, lszValue)
                    Else
                        ' Every loaded row that is not deleted is rewritten, whether or not it
                        ' changed, keyed by its mapitmpntid.
                        mdSQLTransSet(lszSQL, "TMapItmPnt", lszSet, "mapitmpntid=" & lcdtList.Rows(i)("mapitmpntid"))
                    End If
                End If
            Next

            lszSQL &= " COMMIT TRANSACTION " & vbNewLine
            lszSQL &= " SELECT 1 " & vbNewLine

            mdSQLTransEndRet(lszSQL, False)

            ' Cleared here so that the reload after btSave does not ask about unsaved changes.
            _bDirty = False
            Save = True
            mdWait(False)
        End If
    End Function

    Private Sub btAdd_Click(sender As Object, e As EventArgs) Handles btAdd.Click
        Dim ldlg As New dlgEditPnt
        ldlg._nBchid = _nBchid

        If ldlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            _bDirty = True

            Dim lrow As DataRow = lcdtList.NewRow
            ' Placeholder only; the insert in Save does not include mapitmpntid.
            lrow("mapitmpntid") = 0
            lrow("tblgrpid") = ldlg._nTblGrpid
            lrow("ktnid") = ldlg._nKtnid
            lrow("tblgrpName") = ldlg._szTblGrpName
            lrow("ktnName") = ldlg._szKtnName

            lcdtList.Rows.Add(lrow)
            LVAutoColumn(dgLV)

        End If

    End Sub

    Private Sub btEdit_Click(sender As Object, e As EventArgs) Handles btEdit.Click
        If dgLV.SelectedRows.Count <> 1 Then Exit Sub
        Dim ldlg As New dlgEditPnt
        ldlg._nBchid = _nBchid
        ' The current ids are passed in so the dialog opens on the row's existing choices.
        ldlg._nTblGrpid = dgLV.CurrentRow.Cells("tblgrpid").Value
        ldlg._nKtnid = dgLV.CurrentRow.Cells("ktnid").Value
        If ldlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            _bDirty = True

            ' Writing through the bound cells changes the DataRow, which then takes the update
            ' path in Save.
            dgLV.CurrentRow.Cells("tblgrpid").Value = ldlg._nTblGrpid
            dgLV.CurrentRow.Cells("ktnid").Value = ldlg._nKtnid
            dgLV.CurrentRow.Cells("tblgrpName").Value = ldlg._szTblGrpName
            dgLV.CurrentRow.Cells("ktnName").Value = ldlg._szKtnName
            LVAutoColumn(dgLV)
        End If
    End Sub

    Private Sub btDel_Click(sender As Object, e As EventArgs) Handles btDel.Click
        If dgLV.SelectedRows.Count <> 1 Then Exit Sub
        If MsgBox("Are you sure to delete this record?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub

        _bDirty = True

        ' Removing a bound row deletes it through the DataView. The database changes only when
        ' Save runs.
        dgLV.Rows.Remove(dgLV.CurrentRow)
    End Sub

    ''' <summary>
    ''' When the picker is hidden, gnBchid is always shown. A cleared picker (Nothing) triggers no
    ''' reload.
    ''' </summary>
    Private Sub sluBch_EditValueChanged(sender As Object, e As EventArgs) Handles sluBch.EditValueChanged
        If sluBch.Visible = True Then
            If Not sluBch.EditValue Is Nothing Then DispDetail(sluBch.EditValue)
        Else
            DispDetail(gnBchid)
        End If
    End Sub

    ''' <summary>
    ''' Checks every ordered pair of distinct grid rows and returns the trimmed first-column text of
    ''' the first match, or an empty string. The first column is compared as trimmed text and the
    ''' second by plain value. For example, " Bar "/A and "Bar"/A return "Bar", while "Bar"/A and
    ''' "Bar"/B pass. Deleted rows are hidden by the DataView and never compared.
    ''' </summary>
    Private Function IsDuplicate(ByVal strColumn As String, Optional ByVal strColumn2 As String = "") As String
        Dim i, k As Integer

        For i = 0 To dgLV.RowCount - 1
            If Not dgLV.Rows.Item(i).IsNewRow = True Then
                For k = 0 To dgLV.RowCount - 1
                    If Not dgLV.Rows.Item(k).IsNewRow = True And i <> k Then
                        If strColumn2 = "" Then
                            If CStr(dgLV.Rows.Item(i).Cells.Item(strColumn).Value).Trim = CStr(dgLV.Rows.Item(k).Cells.Item(strColumn).Value).Trim Then
                                Return CStr(dgLV.Rows.Item(i).Cells.Item(strColumn).Value).Trim
                            End If
                        ElseIf CStr(dgLV.Rows.Item(i).Cells.Item(strColumn).Value).Trim = CStr(dgLV.Rows.Item(k).Cells.Item(strColumn).Value).Trim Then
                            If dgLV.Rows.Item(i).Cells.Item(strColumn2).Value = dgLV.Rows.Item(k).Cells.Item(strColumn2).Value Then
                                Return CStr(dgLV.Rows.Item(i).Cells.Item(strColumn).Value).Trim
                            End If
                        End If
                    End If
                Next
            End If
        Next

        Return ""
    End Function

End Class

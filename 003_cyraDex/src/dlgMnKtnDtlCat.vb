' A dialog that lets the user assign a department category to each menu item, shown in a grid and
' filtered by a category-hierarchy combo. On load, LoadCat fills the category table and the filter
' combo, InitListItem builds the grid columns over lcdtList, and DispDetail fills lcdtList with
' the current mappings. If the user types a category name that is not in the list,
' Combo_Validating records it and starts tmAddCat, whose tick opens dlgMnKtnDtlCatInfo to create
' it. OK runs Save, which resolves category ids by name and sends one transactional batch that
' rewrites TMapMnKtnDtlCat.
Option Strict Off

Public Class dlgMnKtnDtlCat
    ''' <summary>
    ''' Rows the grid edits. Save reads this table, not the filtered view, so rows hidden by the
    ''' cbCat filter are saved too.
    ''' </summary>
    Public lcdtList As New DataTable
    ''' <summary>
    ''' Category rows (id, name, index) used as the combo column's list and for name-to-id lookup.
    ''' The same instance is handed to dlgMnKtnDtlCatInfo.
    ''' </summary>
    Public _dtCat As New DataTable
    ''' <summary>
    ''' The cell and the typed text are set by Combo_Validating and read by tmAddCat_Tick, which
    ''' runs later.
    ''' </summary>
    Public _datagridviewcell As DataGridViewCell
    Public _szAdd As String

    Private Sub dlgMnKtnDtlCatInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = "MnKtnDtlCat"
        Call mdUtil.mdEventLogging(Me, True)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Save() Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' LoadCat runs first because the combo column in InitListItem uses _dtCat as its list. The
    ''' typed columns must exist before DispDetail merges data into lcdtList.
    ''' </summary>
    Private Sub dlgMnKtnDtlCat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call mdTools.mdChgCulture(Me, GetType(dlgMnKtnDtlCat))

        LoadCat()
        InitListStyle()
        InitListItem()
        DispDetail()

    End Sub
    Private Sub InitListStyle()
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.AllowUserToResizeRows = False
        dgLV.SelectionMode = DataGridViewSelectionMode.CellSelect
        dgLV.MultiSelect = False
        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False
        dgLV.AllowUserToDeleteRows = False
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = False

    End Sub
    Private Sub InitListItem()
        ' The view wraps lcdtList before its columns are added. It is the grid's DataSource, and
        ' cbCat_SelectedIndexChanged casts the DataSource back to a DataView.
        Dim ldv As DataView = New DataView(lcdtList)

        lcdtList.Columns.Add("mnitmid", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("mnktndtlcatid", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("mncatHierachyName", Type.GetType("System.String"))
        lcdtList.Columns.Add("mnitmName", Type.GetType("System.String"))
        lcdtList.Columns.Add("mnktndtlcatName", Type.GetType("System.String"))

        ldv.AllowNew = True
        dgLV.DataSource = ldv
        dgLV.AutoGenerateColumns = False

        ' Free-text category column bound to mnktndtlcatName. Value and display are both the name,
        ' so the cell holds a name and Save turns it into an id later.
        Dim comboBoxColumn As New DataGridViewComboBoxColumn

        comboBoxColumn.HeaderText = "Dept. Category"
        comboBoxColumn.Name = "mnktndtlcatName"
        comboBoxColumn.DataPropertyName = "mnktndtlcatName"
        comboBoxColumn.Width = 150
        comboBoxColumn.FlatStyle = FlatStyle.Flat


        comboBoxColumn.DataSource = _dtCat
        comboBoxColumn.ValueMember = "mnktndtlcatName"
        comboBoxColumn.DisplayMember = "mnktndtlcatName"
        comboBoxColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

        dgLV.Columns.Add(comboBoxColumn)

        dgLV.Columns("mnitmid").Visible = False
        dgLV.Columns("mnktndtlcatName").Visible = False
        dgLV.Columns("mnktndtlcatid").Visible = False
        dgLV.Columns("mncatHierachyName").ReadOnly = True
        dgLV.Columns("mnitmName").ReadOnly = True
        dgLV.Columns("mnitmName").HeaderText = mdTools.mdGetLangString(Me.Name, "mnitmName", "Name")
        dgLV.Columns("mncatHierachyName").HeaderText = mdTools.mdGetLangString(Me.Name, "mncatHierachyName", "Category")
        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)

    End Sub
    ''' <summary>
    ''' Two result sets come back from one batch. Table 0 holds the categories in index order. Table
    ''' 1 holds the hierarchy names, prefixed with ktnName, that feed the filter combo.
    ''' </summary>
    Private Sub LoadCat()
        Dim ls As New DataSet
        Dim szSQL As String
        szSQL = " Select mnktndtlcatid,mnktndtlcatName,mnktndtlcatIndex from TMnKtnDtlCat  order by mnktndtlcatIndex; " & _
                " Select  mncatid ,ktnName + '> ' + mncatHierachyName as mncatHierachyName from VCatHierachy order by mncatHierachyName;"
        mdSqlComm.mdSQLFillData(szSQL, ls, False, Nothing)
        'cbCat
        Dim mRdw As DataRow = ls.Tables(1).NewRow
        mRdw.Item("mncatid") = 0
        mRdw.Item("mncatHierachyName") = "(All)"
        ls.Tables(1).Rows.InsertAt(mRdw, 0)

        _dtCat.Merge(ls.Tables(0))
        cbCat.DisplayMember = "mncatHierachyName"
        cbCat.ValueMember = "mncatid"
        cbCat.DataSource = ls.Tables(1)
    End Sub
    Private Sub DispDetail()
        Dim ls As New DataSet

        ' The query also returns mncatid, which lcdtList does not define. Merge adds missing
        ' columns by default, so mncatid becomes a column that the RowFilter in
        ' cbCat_SelectedIndexChanged can use.
        mdSqlComm.mdSQLFillData(" SELECT     VMapItmCatHierachy.mnitmid as mnitmid, VMapItmCatHierachy.mnitmName as mnitmName, VMapItmCatHierachy.mncatHierachyName as mncatHierachyName  , VMapMnItmKtnDtlCat.mnktndtlcatName as mnktndtlcatName, VMapMnItmKtnDtlCat.mnktndtlcatid as mnktndtlcatid,mncatid  " & _
                                " FROM VMapMnItmKtnDtlCat INNER JOIN VMapItmCatHierachy ON VMapMnItmKtnDtlCat.mnitmid = VMapItmCatHierachy.mnitmid ", ls, False, Nothing)
        lcdtList.Clear()
        lcdtList.Merge(ls.Tables(0))
        ' Marks the loaded rows unchanged, so later edits are the only pending changes.
        lcdtList.AcceptChanges()

    End Sub


    Private Sub dgLV_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgLV.EditingControlShowing
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then
            Dim dgvComboBox As DataGridViewComboBoxEditingControl = CType(e.Control, DataGridViewComboBoxEditingControl)
            ' DropDown style lets the user type a name that is not in the list. Combo_Validating
            ' handles that case.
            dgvComboBox.DropDownStyle = ComboBoxStyle.DropDown
            ' The grid reuses its editing control. Removing the handler before adding it keeps a
            ' single subscription.
            RemoveHandler dgvComboBox.Validating, AddressOf Combo_Validating
            AddHandler dgvComboBox.Validating, AddressOf Combo_Validating
        End If
    End Sub
    Private Sub Combo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim dgvComboBox As DataGridViewComboBoxEditingControl = CType(sender, DataGridViewComboBoxEditingControl)
        Dim dgv As DataGridView = dgvComboBox.EditingControlDataGridView
        Dim newVal As String = dgvComboBox.Text
        'valeur vide
        If newVal = "" Then
            dgvComboBox.Text = Nothing
            dgv.CurrentCell.Value = DBNull.Value
            Exit Sub
        End If

        Dim found As Boolean = False
        ' The match on name is exact. With the default Option Compare Binary it is also
        ' case-sensitive.
        For i As Integer = 0 To _dtCat.Rows.Count - 1 Step 1
            If _dtCat.Rows(i)("mnktndtlcatName") = newVal Then
                found = True
                Exit For
            End If
        Next

        ''valeur pas trouvée dans le combo 
        If Not found Then
            ' An unknown name cancels validation, which keeps the editor open. The name is stored,
            ' and the timer opens the add dialog only after this handler has returned.
            _szAdd = newVal
            Call tmAddCat.Start()
            _datagridviewcell = dgv.CurrentCell
            e.Cancel = True
            Exit Sub

        Else
            'Si Text trouvé
            'Si c'est le même que la valeur déjà affectée, ne rien faire
            If dgvComboBox.SelectedIndex <> -1 AndAlso dgvComboBox.FindStringExact(newVal) = dgvComboBox.SelectedIndex Then
                Exit Sub
            Else

                'Sinon affecter la textvalue à l'index courant
                Dim column As DataGridViewComboBoxColumn = CType(dgv.Columns(dgv.CurrentCell.ColumnIndex), DataGridViewComboBoxColumn)
                dgv.CurrentCell.Value = newVal
            End If

        End If
    End Sub

    Private Sub tmAddCat_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmAddCat.Tick
        ' Stopping first makes each validation failure open the dialog once. The saved cell is
        ' made current again before the modal dialog is shown.
        tmAddCat.Stop()
        dgLV.CurrentCell = _datagridviewcell
        Dim lcfrm As New dlgMnKtnDtlCatInfo
        lcfrm.txtName.Text = _szAdd
        lcfrm._dtCat = _dtCat
        If lcfrm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            ' On OK the cell gets the name from the dialog's text box, which the user may have
            ' edited.
            dgLV.CurrentCell.Value = lcfrm.txtName.Text
        End If
    End Sub
    Private Function Save() As Boolean
        Dim lb As Boolean = False
        Dim lvntNewID As Object

        Dim lszFld As String, lszCol As String, lszValue As String, lszSQL As String

        ' Commits any open cell edit so its value is in lcdtList before ids are resolved.
        dgLV.EndEdit()

        'récupération id catégorie

        For lnRow As Integer = 0 To lcdtList.Rows.Count - 1 Step 1

            If lcdtList.Rows(lnRow)("mnktndtlcatName") Is DBNull.Value Then
                lcdtList.Rows(lnRow)("mnktndtlcatid") = 0
            Else
                ' Scans every category and does not stop at a match. If two categories share a
                ' name, the last one's id is used. If no name matches, the row keeps its previous
                ' id.
                For i As Integer = 0 To _dtCat.Rows.Count - 1 Step 1
                    If _dtCat.Rows(i)("mnktndtlcatName") = lcdtList.Rows(lnRow)("mnktndtlcatName") Then
                        lcdtList.Rows(lnRow)("mnktndtlcatid") = _dtCat.Rows(i)("mnktndtlcatid")
                    End If
                Next
            End If
        Next


        lszFld = ""
        lszCol = ""
        lszValue = ""
        lszSQL = ""

        ' The statements below are built into one string and sent as one batch. The delete comes
        ' first, followed by one insert per row.
        lszSQL = lszSQL & " declare @Count int " & vbNewLine
        lszSQL = lszSQL & " declare @id int " & vbNewLine
        lszSQL = lszSQL & " begin transaction " & vbNewLine

        ' The delete on the mapping table is called with an empty third argument before any
        ' inserts are added.
        Call mdSqlTSql.mdSQLTransDelete(lszSQL, "TMapMnKtnDtlCat", "")
        For lnRow As Integer = 0 To lcdtList.Rows.Count - 1 Step 1
            ' Rows with a null, Nothing or empty name get no insert.
            If lcdtList.Rows(lnRow)("mnktndtlcatName") IsNot DBNull.Value AndAlso lcdtList.Rows(lnRow)("mnktndtlcatName") IsNot Nothing AndAlso lcdtList.Rows(lnRow)("mnktndtlcatName") <> "" Then
                lszFld = ""
                lszCol = ""
                lszValue = ""
                Call mdDBUtil.mdDBInstString(lszFld, lszCol, "mnktndtlcatid", CInt(lcdtList.Rows(lnRow)("mnktndtlcatid")), lszValue, False)
                Call mdDBUtil.mdDBInstString(lszFld, lszCol, "mnitmid", CInt(lcdtList.Rows(lnRow)("mnitmid")), lszValue, False)
                Call mdSqlTSql.mdSQLTransInsert(lszSQL, "TMapMnKtnDtlCat", lszFld, lszCol)
            End If
        Next lnRow

        lszSQL = lszSQL & " COMMIT TRANSACTION " & vbNewLine

        ' A successful batch returns the integer 0. Any other result is shown to the user as a
        ' message, and Save returns False so the dialog stays open.
        lszSQL = lszSQL & " select 0 " & vbNewLine
        Call mdUtil.mdWait(True)
        lvntNewID = mdSqlComm.mdSQLTransEndRet(lszSQL, False)
        Call mdUtil.mdWait(False)
        If Not TypeOf lvntNewID Is Integer Then
            MsgBox(lvntNewID, MsgBoxStyle.Exclamation)

            lb = False
        Else
            lb = True

        End If
        Return (lb)


    End Function
    Private Sub cbCat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCat.SelectedIndexChanged
        ' This event can fire while LoadCat binds cbCat, before InitListItem has set the grid's
        ' DataSource, so the Nothing check is needed.
        If dgLV.DataSource IsNot Nothing Then
            Dim ldv As DataView = dgLV.DataSource
            If cbCat.SelectedIndex = 0 Then
                ldv.RowFilter = ""
            Else
                ' Filters on the mncatid column that DispDetail merged in. For example, selecting
                ' the row with mncatid 12 gives "mncatid=12".
                ldv.RowFilter = "mncatid=" & cbCat.SelectedValue & ""
            End If

        End If
    End Sub
End Class

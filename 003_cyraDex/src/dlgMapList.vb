''' <summary>
''' Lets the user tick which kitchens, menu categories, item prices or item properties belong to a
''' mapping, and returns the ticked ids in _lstMapID. Before showing the form, the caller sets
''' _DialogType, _lstMapID, the kitchen, item and branch ids and optionally a group-edit name. On
''' load, each dialog type follows its own path: add grid columns and bind, fill lcdtList from the
''' database, then tick Active on rows whose id appears in _lstMapID. On OK, Save clears _lstMapID
''' and refills it from the ticked rows, so the caller should read it only after DialogResult.OK;
''' Cancel leaves the list unchanged. For prices and properties, Add creates a record through
''' another dialog and appends it already ticked.
''' </summary>
Public Class dlgMapList

    Public Enum enumDialogType
        TypeNon
        TypeUsrKitchen
        TypeItmCat
        TypeItmPrice
        TypeItmProp
    End Enum

    ''' <summary>
    ''' Backing table for the grid. The InitListItem_ routine for the dialog type adds its typed
    ''' columns before any rows are loaded.
    ''' </summary>
    Public lcdtList As New DataTable
    ''' <summary>
    ''' Serves as both input and output: the caller assigns it before Load, DispDetail reads it, and
    ''' Save clears and refills it, so it must not be Nothing when the form loads or OK is pressed.
    ''' </summary>
    Public _lstMapID As List(Of Integer) 'List of MapID,CatID,PriceID,PropId

    ''' <summary>
    ''' Picks the routine every dispatcher below calls. TypeNon matches no branch, so nothing is
    ''' bound, no rows are loaded and Save leaves _lstMapID untouched.
    ''' </summary>
    Public _DialogType As enumDialogType
    ''' <summary>
    ''' Filters the category and price queries and is passed to the new-price dialog. In property
    ''' mode it only decides whether the branch-wide list is loaded.
    ''' </summary>
    Public _nKtnId As Integer = 0
    ''' <summary>
    ''' When nonzero, property mode loads only the rows mapped to this item instead of the branch's
    ''' whole property list.
    ''' </summary>
    Public _nMnItmId As Integer = 0

    Private _dtGrpEdit As DataTable
    ''' <summary>
    ''' When non-empty, Load reads the active branch-info rows that share this group-edit name into
    ''' _dtGrpEdit.
    ''' </summary>
    Public _szGrpEditName As String = ""
    ''' <summary>
    ''' Branch id used by every load query; it is separate from gnBchid, which drives the group-edit
    ''' lookup and Add visibility.
    ''' </summary>
    Public _nRefBchid As Integer = 0

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Save()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub dlgMapList_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = "Map List"

        Call mdEventLogging(Me, True)
        Call mdChgCulture(Me, GetType(dlgMapList))



        ' Single quotes are doubled so a name containing an apostrophe stays inside the N'...'
        ' literal.
        If _szGrpEditName <> "" Then
            Dim szSQL As String
            szSQL = " Select bchinfoid as bchid from TBchInfo where " &
                    " bchid=" & gnBchid & " and bchinfoActive=1 and bchinfoGroupEditName=N'" & Replace(_szGrpEditName, "'", "''") & "' ; "
            _dtGrpEdit = New DataTable
            mdSQLFillData(szSQL, _dtGrpEdit, False, Nothing)
        End If


        ' The order matters: InitListItem must add the columns and bind before LoadDetail fills
        ' rows, and DispDetail can only tick rows that are already loaded.
        Call InitForm()
        ' Runs after InitForm so it overrides that choice: when gnBchid is anything other than 0
        ' or 9999, Add stays hidden whatever the dialog type.
        If gnBchid <> 9999 And gnBchid <> 0 Then btAdd.Visible = False
        Call InitListStyle()
        Call InitListItem()
        Call LoadDetail()
        Call DispDetail()


    End Sub


    ''' <summary>
    ''' Single-cell selection with keystroke/F2 editing lets the user toggle the Active checkbox.
    ''' Rows cannot be added from the grid itself, so new records come only through btAdd.
    ''' </summary>
    Private Sub InitListStyle()
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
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

        dgLV.AllowUserToDeleteRows = True
        dgLV.AllowUserToAddRows = False

        dgLV.ReadOnly = False

    End Sub

    ''' <summary>
    ''' Dispatches on _DialogType; each branch defines the columns that the matching Load,
    ''' DispDetail, Save and search code refer to by name.
    ''' </summary>
    Private Sub InitListItem()

        If _DialogType = enumDialogType.TypeUsrKitchen Then
            Call InitListItem_UsrKitchen()
        ElseIf _DialogType = enumDialogType.TypeItmCat Then
            Call InitListItem_ItmCat()
        ElseIf _DialogType = enumDialogType.TypeItmPrice Then
            Call InitListItem_ItmPrice()
        ElseIf _DialogType = enumDialogType.TypeItmProp Then
            Call InitListItem_ItmProp()
        End If


    End Sub

    ''' <summary>
    ''' Add is offered only for prices and properties, the two types whose btAdd branch does
    ''' anything.
    ''' </summary>
    Private Sub InitForm()

        If _DialogType = enumDialogType.TypeUsrKitchen Then
            btAdd.Visible = False
        ElseIf _DialogType = enumDialogType.TypeItmCat Then
            btAdd.Visible = False
        ElseIf _DialogType = enumDialogType.TypeItmPrice Then
            btAdd.Visible = True
        ElseIf _DialogType = enumDialogType.TypeItmProp Then
            btAdd.Visible = True
        End If


    End Sub

    ''' <summary>
    ''' Column names match the query fields so loaded data lands in them. Id and kitchen columns are
    ''' hidden and the name is read-only, so Active is the only column the user edits.
    ''' </summary>
    Private Sub InitListItem_ItmCat()

        Dim view As New DataView(lcdtList)

        lcdtList.Columns.Add("Active", Type.GetType("System.Boolean"))

        lcdtList.Columns.Add("mncatid", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("ktnid", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("mncatHierachyName", Type.GetType("System.String"))


        view.AllowNew = True
        ' Binding generates the grid columns from the table's columns, so they can be configured
        ' by name right after.
        dgLV.DataSource = view
        dgLV.AutoGenerateColumns = False


        dgLV.Columns.Item("ktnid").Visible = False
        dgLV.Columns.Item("mncatid").Visible = False

        dgLV.Columns("mncatHierachyName").ReadOnly = True
        dgLV.Columns("mncatHierachyName").HeaderText = mdGetLangString(Me.Name, "Name", "")
        dgLV.Columns("Active").HeaderText = mdGetLangString(Me.Name, "Active", "")
        dgLV.Columns("Active").HeaderCell.Style.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)

    End Sub

    ''' <summary>
    ''' Same layout as the category list, with the kitchen id hidden and the kitchen name read-only.
    ''' </summary>
    Private Sub InitListItem_UsrKitchen()

        Dim view As New DataView(lcdtList)

        lcdtList.Columns.Add("Active", Type.GetType("System.Boolean"))

        lcdtList.Columns.Add("ktnid", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("ktnName", Type.GetType("System.String"))


        view.AllowNew = True
        dgLV.DataSource = view
        dgLV.AutoGenerateColumns = False

        dgLV.Columns.Item("ktnid").Visible = False

        dgLV.Columns("ktnName").ReadOnly = True
        dgLV.Columns("ktnName").HeaderText = mdGetLangString(Me.Name, "Name", "")
        dgLV.Columns("Active").HeaderText = mdGetLangString(Me.Name, "Active", "")
        dgLV.Columns("Active").HeaderCell.Style.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)

    End Sub

    ''' <summary>
    ''' Price lists show only the price name; the id stays hidden for Save.
    ''' </summary>
    Private Sub InitListItem_ItmPrice()

        Dim view As New DataView(lcdtList)

        lcdtList.Columns.Add("Active", Type.GetType("System.Boolean"))

        lcdtList.Columns.Add("mnPriceid", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("mnPriceName", Type.GetType("System.String"))


        view.AllowNew = True
        dgLV.DataSource = view
        dgLV.AutoGenerateColumns = False

        dgLV.Columns.Item("mnPriceid").Visible = False

        dgLV.Columns("mnPriceName").ReadOnly = True
        dgLV.Columns("mnPriceName").HeaderText = mdGetLangString(Me.Name, "Name", "")
        dgLV.Columns("Active").HeaderText = mdGetLangString(Me.Name, "Active", "")
        dgLV.Columns("Active").HeaderCell.Style.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)

    End Sub

    ''' <summary>
    ''' Besides the name, properties show a read-only price column.
    ''' </summary>
    Private Sub InitListItem_ItmProp()

        Dim view As New DataView(lcdtList)

        lcdtList.Columns.Add("Active", Type.GetType("System.Boolean"))

        lcdtList.Columns.Add("mnpropid", Type.GetType("System.Int32"))

        lcdtList.Columns.Add("mnpropName", Type.GetType("System.String"))
        lcdtList.Columns.Add("mnpropPrice", Type.GetType("System.Decimal"))

        view.AllowNew = True
        dgLV.DataSource = view
        dgLV.AutoGenerateColumns = False

        dgLV.Columns.Item("mnpropid").Visible = False

        dgLV.Columns("mnpropName").ReadOnly = True
        dgLV.Columns("mnpropName").HeaderText = mdGetLangString(Me.Name, "Name", "")

        dgLV.Columns("mnpropPrice").ReadOnly = True
        dgLV.Columns("mnpropPrice").HeaderText = mdGetLangString(Me.Name, "Price", "")
        dgLV.Columns("mnpropPrice").HeaderCell.Style.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        ' Shows at least two and at most four decimals with grouping, e.g. 1234.5 displays as
        ' "1,234.50" and -0.12345 as "-0.1235".
        dgLV.Columns("mnpropPrice").DefaultCellStyle.Format = "#,##0.00##;-#,##0.00##"
        dgLV.Columns("mnpropPrice").DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight

        dgLV.Columns("Active").HeaderText = mdGetLangString(Me.Name, "Active", "")
        dgLV.Columns("Active").HeaderCell.Style.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)

    End Sub

    ''' <summary>
    ''' Must run after LoadDetail, because it only marks rows that are already in lcdtList.
    ''' </summary>
    Private Sub DispDetail()

        If _DialogType = enumDialogType.TypeUsrKitchen Then
            Call DispDetail_UsrKitchen()
        ElseIf _DialogType = enumDialogType.TypeItmCat Then
            Call DispDetail_ItmCat()
        ElseIf _DialogType = enumDialogType.TypeItmPrice Then
            Call DispDetail_ItmPrice()
        ElseIf _DialogType = enumDialogType.TypeItmProp Then
            Call DispDetail_ItmProp()
        End If
    End Sub

    ''' <summary>
    ''' Each row whose id matches any entry in _lstMapID is ticked, e.g. ids {3,7} against rows
    ''' 1,3,5 tick only row 3. Rows that don't match are left as they are, normally DBNull, which
    ''' Save treats as unticked.
    ''' </summary>
    Private Sub DispDetail_UsrKitchen()

        For i As Integer = 0 To lcdtList.Rows.Count - 1 Step 1
            For j As Integer = 0 To _lstMapID.Count - 1 Step 1
                If lcdtList.Rows(i).Item("ktnid") = _lstMapID(j) Then
                    lcdtList.Rows(i).Item("Active") = True
                End If
            Next
        Next

    End Sub


    Private Sub DispDetail_ItmCat()
        For i As Integer = 0 To lcdtList.Rows.Count - 1 Step 1
            For j As Integer = 0 To _lstMapID.Count - 1 Step 1
                If lcdtList.Rows(i).Item("mncatid") = _lstMapID(j) Then
                    lcdtList.Rows(i).Item("Active") = True
                End If
            Next
        Next
    End Sub

    Private Sub DispDetail_ItmPrice()
        For i As Integer = 0 To lcdtList.Rows.Count - 1 Step 1
            For j As Integer = 0 To _lstMapID.Count - 1 Step 1
                If lcdtList.Rows(i).Item("mnPriceid") = _lstMapID(j) Then
                    lcdtList.Rows(i).Item("Active") = True
                End If
            Next
        Next
    End Sub

    Private Sub DispDetail_ItmProp()
        For i As Integer = 0 To lcdtList.Rows.Count - 1 Step 1
            For j As Integer = 0 To _lstMapID.Count - 1 Step 1
                If lcdtList.Rows(i).Item("mnpropid") = _lstMapID(j) Then
                    lcdtList.Rows(i).Item("Active") = True
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Loads all kitchens of the reference branch in id order; _nKtnId plays no part here.
    ''' </summary>
    Private Sub LoadKitchen()
        Dim szSQL As String

        szSQL = " Select * from TKitchen" &
                " where bchid=" & _nRefBchid &
                " Order by ktnid"

        mdSQLFillData(szSQL, lcdtList, False, Nothing)

    End Sub

    Private Sub LoadMnCat()
        Dim szSQL As String

        ' Set items' categories (kitchen 0) are offered with the kitchen's own.
        szSQL = " Select * from VCatHierachy" &
                " where (ktnid=" & _nKtnId & " or ktnid=0) and bchid=" & _nRefBchid &
                " Order by mncatid"


        mdSQLFillData(szSQL, lcdtList, False, Nothing)

    End Sub

    ''' <summary>
    ''' Only prices belonging to the current kitchen and reference branch are offered.
    ''' </summary>
    Private Sub LoadItmPrice()
        Dim szSQL As String

        szSQL = " Select * from TMnPrice " &
                " where ktnid=" & _nKtnId & " and bchid=" & _nRefBchid &
                " Order by mnPriceid"

        mdSQLFillData(szSQL, lcdtList, False, Nothing)

    End Sub

    Private Sub LoadItmProp()
        Dim szSQL As String

        ' An item id takes priority over a kitchen id. If both are zero, nothing is loaded and the
        ' grid stays empty.
        If _nMnItmId <> 0 Then
            szSQL = " Select * from VMapItmProp " _
                & " where mnitmid=" & _nMnItmId & " and bchid=" & _nRefBchid &
                " Order by mnitmid"
        ElseIf _nKtnId <> 0 Then
            szSQL = " Select * from TMnProp" _
            & " where bchid=" & _nRefBchid & "  " _
            & " Order by mnPropid"
        Else
            Return
        End If

        mdSQLFillData(szSQL, lcdtList, False, Nothing)


    End Sub

    Private Sub LoadDetail()
        If _DialogType = enumDialogType.TypeUsrKitchen Then
            Call LoadKitchen()
        ElseIf _DialogType = enumDialogType.TypeItmCat Then
            Call LoadMnCat()
        ElseIf _DialogType = enumDialogType.TypeItmPrice Then
            Call LoadItmPrice()
        ElseIf _DialogType = enumDialogType.TypeItmProp Then
            Call LoadItmProp()
        End If
        ' Sizes the grid columns to whatever was loaded, including when no rows came back.
        Call clsLV.LVAutoColumn(Me.dgLV)
    End Sub

    ''' <summary>
    ''' Called only from OK, so _lstMapID is rewritten only when the user confirms.
    ''' </summary>
    Private Sub Save()
        If _DialogType = enumDialogType.TypeUsrKitchen Then
            Call Save_UsrKitchen()
        ElseIf _DialogType = enumDialogType.TypeItmCat Then
            Call Save_ItmCat()
        ElseIf _DialogType = enumDialogType.TypeItmPrice Then
            Call Save_ItmPrice()
        ElseIf _DialogType = enumDialogType.TypeItmProp Then
            Call Save_ItmProp()

        End If
    End Sub

    Private Sub Save_UsrKitchen()

        _lstMapID.Clear()

        For i As Integer = 0 To lcdtList.Rows.Count - 1 Step 1

            ' The DBNull test comes first because rows never ticked hold a null Active, and
            ' AndAlso skips the comparison for them. For example, rows 1=True, 3=DBNull, 5=False
            ' yield {1}.
            If IsDBNull(lcdtList.Rows(i).Item("Active")) = False _
                AndAlso lcdtList.Rows(i).Item("Active") = True Then

                _lstMapID.Add(lcdtList.Rows(i).Item("ktnid"))

            End If
        Next

    End Sub

    ''' <summary>
    ''' The search filter only changes the grid's view, so ticked rows hidden by a search are still
    ''' collected here.
    ''' </summary>
    Private Sub Save_ItmCat()

        _lstMapID.Clear()

        For i As Integer = 0 To lcdtList.Rows.Count - 1 Step 1

            If IsDBNull(lcdtList.Rows(i).Item("Active")) = False _
                AndAlso lcdtList.Rows(i).Item("Active") = True Then

                _lstMapID.Add(lcdtList.Rows(i).Item("mncatid"))

            End If
        Next

    End Sub

    Private Sub Save_ItmPrice()

        _lstMapID.Clear()

        For i As Integer = 0 To lcdtList.Rows.Count - 1 Step 1

            If IsDBNull(lcdtList.Rows(i).Item("Active")) = False _
                AndAlso lcdtList.Rows(i).Item("Active") = True Then

                _lstMapID.Add(lcdtList.Rows(i).Item("mnPriceid"))

            End If
        Next

    End Sub

    Private Sub Save_ItmProp()

        _lstMapID.Clear()

        For i As Integer = 0 To lcdtList.Rows.Count - 1 Step 1

            If IsDBNull(lcdtList.Rows(i).Item("Active")) = False _
                AndAlso lcdtList.Rows(i).Item("Active") = True Then

                ' DataTable column lookup falls back to a case-insensitive match, so "mnPropid"
                ' finds the "mnpropid" column.
                _lstMapID.Add(lcdtList.Rows(i).Item("mnPropid"))

            End If
        Next

    End Sub

    Private Sub btAdd_Click(sender As Object, e As EventArgs) Handles btAdd.Click

        ' Kitchens and categories have no add action; InitForm hides the button for them.
        If _DialogType = enumDialogType.TypeUsrKitchen Then
        ElseIf _DialogType = enumDialogType.TypeItmCat Then
        ElseIf _DialogType = enumDialogType.TypeItmPrice Then

            Dim p As New dlgMnPriceEdit
            p._bSave = True
            p.Text = "New Item Price Property"
            p._nKtnid = _nKtnId
            If p.ShowDialog = System.Windows.Forms.DialogResult.OK Then

                Dim xRow As DataRow
                xRow = lcdtList.NewRow()

                ' The id assigned by the price dialog is stored, and the row is ticked so pressing
                ' OK maps the new price straight away.
                xRow.Item("mnPriceid") = p._id
                xRow.Item("mnPriceName") = p.txtName.Text.Trim
                xRow.Item("Active") = True
                lcdtList.Rows.Add(xRow)
            End If

        ElseIf _DialogType = enumDialogType.TypeItmProp Then

            Dim p As New dlgMnPropAddNew
            p.Text = "New Item Property"
            p._bSave = True
            ' Limits new property names to 40 characters and starts the price at zero.
            p.txtName.MaxLength = 40
            p.txtPrice.Text = "0.00"
            If p.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                Dim xRow As DataRow
                xRow = lcdtList.NewRow()

                xRow.Item("mnpropid") = p._id
                xRow.Item("mnpropName") = p.txtName.Text.Trim
                ' The price text is converted to a number with mdVal before it goes into the
                ' Decimal column.
                xRow.Item("mnpropPrice") = mdVal(p.txtPrice.Text.Trim)
                xRow.Item("Active") = True
                lcdtList.Rows.Add(xRow)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Each keystroke binds a fresh view of lcdtList; blank text gives an unfiltered view, so
    ''' clearing the box shows every row again.
    ''' </summary>
    Private Sub txtSch_TextChanged(sender As Object, e As EventArgs) Handles txtSch.TextChanged
        Dim view As New DataView(lcdtList)
        Dim szCol As String = ""

        If txtSch.Text.Trim <> "" Then

            If _DialogType = enumDialogType.TypeUsrKitchen Then
                szCol = "ktnName"
            ElseIf _DialogType = enumDialogType.TypeItmCat Then
                szCol = "mncatHierachyName"
            ElseIf _DialogType = enumDialogType.TypeItmPrice Then
                szCol = "mnPriceName"
            ElseIf _DialogType = enumDialogType.TypeItmProp Then
                szCol = "mnpropName"
            End If

            If szCol <> "" Then

                ' CONVERT turns the name column into a string so LIKE can apply, and the pattern
                ' comes from mdSQLMakeSearchStringDefault.
                view.RowFilter = "CONVERT(" & szCol & ",System.String) LIKE '" & mdSQLMakeSearchStringDefault(txtSch.Text.Trim) & "'"
            End If

        End If


        Me.dgLV.DataSource = view

    End Sub
End Class

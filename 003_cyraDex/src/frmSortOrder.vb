''' <summary>
''' Lets the user reorder TMnItem rows (by one of three sort columns), TStoItmAcc rows or TMnCat
''' rows in a read-only grid, and writes each row's position back as a 1-based index. _FormType
''' picks which Init, Disp and Save routines run. Load builds the columns of lcdtList, binds it to
''' dgLV, then fills it from the database for _nRefBchid. The up/down buttons swap rows of lcdtList
''' directly. btSort_Click copies lcdtList into _dtSort, orders it by up to five keys and copies the
''' rows back in that order. Any change sets _bDitry, and closing the form offers to save the grid
''' order in one SQL transaction.
''' </summary>
Public Class frmSortOrder
    ''' <summary>
    ''' The value in _FormType chooses the routines used throughout. The three TypeMnItem values
    ''' share TMnItem and differ only in which sort column is read and written. TypeMnCat works on
    ''' TMnCat rows and TypeStoItemSortOrder on TStoItmAcc rows. TypeNon runs InitListItem, but
    ''' DispDetail exits for it, so the grid stays empty.
    ''' </summary>
    Public Enum enumFormType
        TypeNon = 0
        TypeMnItemSortOrder = 1
        TypeMnItemSortKtn = 2
        TypeMnItemSortRcp = 3
        TypeMnCat = 4
        TypeStoItemSortOrder = 5
    End Enum
    ''' <summary>
    ''' Rows bound to dgLV. Their order is what the save routines number from 1, and the up/down
    ''' buttons swap rows here directly.
    ''' </summary>
    Public lcdtList As New DataTable
    ''' <summary>
    ''' Working table for btSort_Click: filled from lcdtList, reordered by Sorting, copied back,
    ''' then emptied again on each run.
    ''' </summary>
    Public _dtSort As New DataTable
    ''' <summary>
    ''' Stays False while Load is still building the form, so the group selector's change event
    ''' doesn't reload data before lcdtList has its columns.
    ''' </summary>
    Public _bInit As Boolean = False
    ''' <summary>
    ''' Set by any row swap or sort swap, and checked on close to decide whether to offer saving.
    ''' </summary>
    Dim _bDitry As Boolean = False
    ''' <summary>
    ''' Pairs of bchid and group name from the second Load query, used to map the chosen group name
    ''' to branch ids.
    ''' </summary>
    Dim _dtGrpEdit As DataTable
    ''' <summary>
    ''' Branch whose rows are shown. It starts as gnBchid and is replaced by the first branch id of
    ''' the selected group.
    ''' </summary>
    Private _nRefBchid As Integer = gnBchid
    ''' <summary>
    ''' Must be assigned before the form loads, since Load reads it to pick the column set and the
    ''' query.
    ''' </summary>
    Public _FormType As enumFormType

    ''' <summary>
    ''' Nothing is asked when no row has moved. Cancel on the prompt keeps the form open, Yes writes
    ''' the current order with the save routine for this form type, and any other answer lets the
    ''' form close without writing.
    ''' </summary>
    Private Sub frmSortOrder_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If (_bDitry) Then
            Dim nReturn As MsgBoxResult = MsgBox(mdGetLangString("Global", "SaveChanged", ""), MsgBoxStyle.OkCancel + MsgBoxStyle.Information + MsgBoxStyle.AbortRetryIgnore)
            If (nReturn = MsgBoxResult.Cancel) Then
                e.Cancel = True
            ElseIf (nReturn = MsgBoxResult.Yes) Then
                If (_FormType = enumFormType.TypeMnCat) Then
                    SaveIndex_mnCat()
                Else
                    SaveIndex()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Order matters here. The group selector is set up first, then the grid style and the lcdtList
    ''' columns. Only after _bInit becomes True is the data loaded, so lcdtList already has the
    ''' Active column that the fill routines write.
    ''' </summary>
    Private Sub frmSortOrder_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdEventLogging(Me, True)
        mdChgCulture(Me, GetType(frmSortOrder))

        ' The group selector appears only when gnBchid equals 9999, gbHasMultiGroupEdit is set and
        ' the form isn't for TMnCat rows. Otherwise it is hidden, and SaveIndex, which checks
        ' sluBch.Visible, adds no branch condition.
        If (gnBchid = 9999 AndAlso gbHasMultiGroupEdit AndAlso Not _FormType = enumFormType.TypeMnCat) Then
            Dim dsG As New DataSet
            ' The first query gives each active group name once, with HQ excluded, for the lookup
            ' list. The second gives each bchinfoid, aliased bchid, with its group name, and is
            ' kept in _dtGrpEdit to map a chosen name to its branches.
            mdSQLFillData(" Select bchinfoGroupEditName from TBchInfo where bchinfoGroupEditName<>'HQ' AND bchid=" & gnBchid & " and bchinfoActive=1 Group by bchinfoGroupEditName order by bchinfoGroupEditName ; " &
                          " Select bchinfoid as bchid, bchinfoGroupEditName from TBchInfo where bchinfoGroupEditName<>'HQ' AND bchid=" & gnBchid & " and bchinfoActive=1 order by bchinfoGroupEditName ; ",
                           dsG, False, Nothing)
            _dtGrpEdit = New DataTable
            _dtGrpEdit.Merge(dsG.Tables(1))

            sluBch.Properties.DataSource = dsG.Tables(0)
            sluBch.Properties.ValueMember = "bchinfoGroupEditName"
            sluBch.Properties.DisplayMember = "bchinfoGroupEditName"
            sluBch.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoGroupEditName", mdGetLangString("Global", "Group", ""), True, False)

            ' Choosing the first group may raise EditValueChanged. Because _bInit is still False,
            ' that handler only sets _nRefBchid, and the data load further down then uses that
            ' branch.
            sluBch.EditValue = dsG.Tables(0)(0)("bchinfoGroupEditName")
        Else
            lblBch.Visible = False
            sluBch.Visible = False
        End If
        InitListStyle()

        ' The TMnCat view has no sort-by-column dialog, so btSort is hidden for it.
        If (_FormType = enumFormType.TypeMnCat) Then
            btSort.Visible = False
            InitListItem_mnCat()
        ElseIf (_FormType = enumFormType.TypeStoItemSortOrder) Then
            InitListItem_StoItem()
        Else
            InitListItem()
        End If
        ' From here on, a change of group in sluBch reloads the grid.
        _bInit = True
        If (_FormType = enumFormType.TypeMnCat) Then
            DispDetail_mnCat()
        ElseIf (_FormType = enumFormType.TypeStoItemSortOrder) Then
            DispDetail_StoItem()
        Else
            DispDetail()
        End If

    End Sub

    ''' <summary>
    ''' The grid is read-only, with whole-row, multi-row selection, because rows are only reordered
    ''' by the buttons, and those act on dgLV.SelectedRows.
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

        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = True
        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False

        dgLV.AllowUserToDeleteRows = True
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = True
    End Sub

    ''' <summary>
    ''' Columns are added to lcdtList before binding, so the grid generates one column per field.
    ''' AutoGenerateColumns is then turned off, so the extra columns that DispDetail_mnCat's Merge
    ''' brings in from the select * result don't appear in the grid. Active holds display text that
    ''' is derived later from mncatHierachyActive.
    ''' </summary>
    Private Sub InitListItem_mnCat()
        Dim dv As New DataView(lcdtList)
        Dim bs As New BindingSource
        bs.DataSource = dv
        lcdtList.Columns.Add("Active", Type.GetType("System.String"))
        lcdtList.Columns.Add("mncatid", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("ktnid", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("ktnName", Type.GetType("System.String"))
        lcdtList.Columns.Add("mncatName", Type.GetType("System.String"))
        lcdtList.Columns.Add("mncatHierachyName", Type.GetType("System.String"))
        lcdtList.Columns.Add("mncatHierachyActive", Type.GetType("System.Boolean"))

        dv.AllowNew = True

        dgLV.DataSource = bs
        dgLV.AutoGenerateColumns = False

        ' The column's own style may have no font. In that case the grid's font is cloned, so its
        ' size and unit can be reused for the bold Wingdings 2 font that draws the Active marker
        ' centered.
        Dim style As DataGridViewCellStyle = dgLV.Columns("Active").DefaultCellStyle
        If style.Font Is Nothing Then
            style.Font = CType((dgLV.Font.Clone), Font)
        End If
        Dim faceName As String = "Wingdings 2"
        Dim myFont As New Font(faceName, style.Font.Size, FontStyle.Bold, style.Font.Unit)
        style = New DataGridViewCellStyle(dgLV.Columns("Active").DefaultCellStyle)
        style.Font = myFont
        style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgLV.Columns("Active").DefaultCellStyle = style
        dgLV.Columns("Active").HeaderText = mdGetLangString(Me.Name, "Active", "")
        ' The id and flag columns stay in lcdtList, for saving and for deriving Active, but are
        ' hidden.
        dgLV.Columns("ktnid").Visible = False
        dgLV.Columns("mncatHierachyActive").Visible = False
        dgLV.Columns("mncatid").Visible = False

        dgLV.Columns("Active").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' Every visible column is NotSortable. A header-click sort would make the displayed order
        ' differ from lcdtList's row order, while the buttons swap lcdtList rows by grid index and
        ' the save routine numbers grid rows.
        dgLV.Columns("Active").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("ktnName").HeaderText = mdGetLangString(Me.Name, "Department", "")
        dgLV.Columns("ktnName").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("mncatName").HeaderText = mdGetLangString(Me.Name, "Name", "")
        dgLV.Columns("mncatName").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("mncatHierachyName").HeaderText = mdGetLangString(Me.Name, "ReceiptName", "")
        dgLV.Columns("mncatHierachyName").SortMode = DataGridViewColumnSortMode.NotSortable


        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)
    End Sub
    ''' <summary>
    ''' Same construction as InitListItem_mnCat, but for TMnItem rows, plus the _dtSort columns.
    ''' _dtSort gets the id and the sortable text and price columns that Sorting reads. lcdtList
    ''' also carries the hidden flag and row-version fields.
    ''' </summary>
    Private Sub InitListItem()
        Dim dv As New DataView(lcdtList)
        Dim bs As New BindingSource
        bs.DataSource = dv
        lcdtList.Columns.Add("Active", Type.GetType("System.String"))
        lcdtList.Columns.Add("mnitmid", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("ktnid", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("Kitchen", Type.GetType("System.String"))
        lcdtList.Columns.Add("Category", Type.GetType("System.String"))
        lcdtList.Columns.Add("mnitmName", Type.GetType("System.String"))
        lcdtList.Columns.Add("mnitmKtnName", Type.GetType("System.String"))
        lcdtList.Columns.Add("mnitmRcpName", Type.GetType("System.String"))
        lcdtList.Columns.Add("mnitmPLU", Type.GetType("System.String"))
        lcdtList.Columns.Add("DefaultPrice", Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("mnitmActive", Type.GetType("System.Boolean"))
        lcdtList.Columns.Add("mnitmRowVer64", Type.GetType("System.Int64"))

        _dtSort.Columns.Add("mnitmid", Type.GetType("System.Int32"))
        _dtSort.Columns.Add("Kitchen", Type.GetType("System.String"))
        _dtSort.Columns.Add("Category", Type.GetType("System.String"))
        _dtSort.Columns.Add("mnitmName", Type.GetType("System.String"))
        _dtSort.Columns.Add("mnitmKtnName", Type.GetType("System.String"))
        _dtSort.Columns.Add("mnitmRcpName", Type.GetType("System.String"))
        _dtSort.Columns.Add("mnitmPLU", Type.GetType("System.String"))
        _dtSort.Columns.Add("DefaultPrice", Type.GetType("System.Decimal"))

        dv.AllowNew = True

        dgLV.DataSource = bs
        dgLV.AutoGenerateColumns = False

        Dim style As DataGridViewCellStyle = dgLV.Columns("Active").DefaultCellStyle
        If style.Font Is Nothing Then
            style.Font = CType((dgLV.Font.Clone), Font)
        End If
        Dim faceName As String = "Wingdings 2"
        Dim myFont As New Font(faceName, style.Font.Size, FontStyle.Bold, style.Font.Unit)
        style = New DataGridViewCellStyle(dgLV.Columns("Active").DefaultCellStyle)
        style.Font = myFont
        style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgLV.Columns("Active").DefaultCellStyle = style
        dgLV.Columns("Active").HeaderText = mdGetLangString(Me.Name, "Active", "")
        dgLV.Columns("ktnid").Visible = False
        dgLV.Columns("mnitmActive").Visible = False
        dgLV.Columns("mnitmid").Visible = False
        dgLV.Columns("mnitmRowVer64").Visible = False

        dgLV.Columns("Active").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgLV.Columns("Active").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("Kitchen").HeaderText = mdGetLangString(Me.Name, "Department", "")
        dgLV.Columns("Kitchen").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("mnitmName").HeaderText = mdGetLangString(Me.Name, "Name", "")
        dgLV.Columns("mnitmName").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("mnitmKtnName").HeaderText = mdGetLangString(Me.Name, "DepartmentName", "")
        dgLV.Columns("mnitmKtnName").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("mnitmRcpName").HeaderText = mdGetLangString(Me.Name, "ReceiptName", "")
        dgLV.Columns("mnitmRcpName").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("mnitmPLU").HeaderText = mdGetLangString(Me.Name, "PLU", "")
        dgLV.Columns("mnitmPLU").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("Category").HeaderText = mdGetLangString(Me.Name, "Category", "")
        dgLV.Columns("Category").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("DefaultPrice").HeaderText = mdGetLangString(Me.Name, "Price", "")
        ' Price shows grouping and between two and four decimals. For example, 1234.5 displays as
        ' 1,234.50 and 3.14159 as 3.1416.
        dgLV.Columns("DefaultPrice").DefaultCellStyle.Format = "#,##0.00##;-#,##0.00##"
        dgLV.Columns("DefaultPrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("DefaultPrice").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("DefaultPrice").SortMode = DataGridViewColumnSortMode.NotSortable

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)
    End Sub
    ''' <summary>
    ''' Mirror of InitListItem for TStoItmAcc rows. These are the column names Sorting maps to when
    ''' _FormType is TypeStoItemSortOrder, and stoitmid is the key that SaveIndex and the id
    ''' matching in btSort_Click use.
    ''' </summary>
    Private Sub InitListItem_StoItem()
        Dim dv As New DataView(lcdtList)
        Dim bs As New BindingSource
        bs.DataSource = dv
        lcdtList.Columns.Add("Active", Type.GetType("System.String"))
        lcdtList.Columns.Add("stoitmid", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("ktnid", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("ktnName", Type.GetType("System.String"))
        lcdtList.Columns.Add("stoitmCatName", Type.GetType("System.String"))
        lcdtList.Columns.Add("stoitmName", Type.GetType("System.String"))
        lcdtList.Columns.Add("stoitmKtnName", Type.GetType("System.String"))
        lcdtList.Columns.Add("stoitmRcpName", Type.GetType("System.String"))
        lcdtList.Columns.Add("stoitmPLU", Type.GetType("System.String"))
        lcdtList.Columns.Add("stoitmPrice", Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("stoitmActive", Type.GetType("System.Boolean"))
        lcdtList.Columns.Add("stoitmRowVer64", Type.GetType("System.Int64"))

        _dtSort.Columns.Add("stoitmid", Type.GetType("System.Int32"))
        _dtSort.Columns.Add("ktnName", Type.GetType("System.String"))
        _dtSort.Columns.Add("stoitmCatName", Type.GetType("System.String"))
        _dtSort.Columns.Add("stoitmName", Type.GetType("System.String"))
        _dtSort.Columns.Add("stoitmKtnName", Type.GetType("System.String"))
        _dtSort.Columns.Add("stoitmRcpName", Type.GetType("System.String"))
        _dtSort.Columns.Add("stoitmPLU", Type.GetType("System.String"))
        _dtSort.Columns.Add("stoitmPrice", Type.GetType("System.Decimal"))

        dv.AllowNew = True

        dgLV.DataSource = bs
        dgLV.AutoGenerateColumns = False

        Dim style As DataGridViewCellStyle = dgLV.Columns("Active").DefaultCellStyle
        If style.Font Is Nothing Then
            style.Font = CType((dgLV.Font.Clone), Font)
        End If
        Dim faceName As String = "Wingdings 2"
        Dim myFont As New Font(faceName, style.Font.Size, FontStyle.Bold, style.Font.Unit)
        style = New DataGridViewCellStyle(dgLV.Columns("Active").DefaultCellStyle)
        style.Font = myFont
        style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgLV.Columns("Active").DefaultCellStyle = style
        dgLV.Columns("Active").HeaderText = mdGetLangString(Me.Name, "Active", "")
        dgLV.Columns("ktnid").Visible = False
        dgLV.Columns("stoitmActive").Visible = False
        dgLV.Columns("stoitmid").Visible = False
        dgLV.Columns("stoitmRowVer64").Visible = False

        dgLV.Columns("Active").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgLV.Columns("Active").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("ktnName").HeaderText = mdGetLangString(Me.Name, "Department", "")
        dgLV.Columns("ktnName").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("stoitmName").HeaderText = mdGetLangString(Me.Name, "Name", "")
        dgLV.Columns("stoitmName").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("stoitmKtnName").HeaderText = mdGetLangString(Me.Name, "DepartmentName", "")
        dgLV.Columns("stoitmKtnName").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("stoitmRcpName").HeaderText = mdGetLangString(Me.Name, "ReceiptName", "")
        dgLV.Columns("stoitmRcpName").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("stoitmPLU").HeaderText = mdGetLangString(Me.Name, "PLU", "")
        dgLV.Columns("stoitmPLU").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("stoitmCatName").HeaderText = mdGetLangString(Me.Name, "Category", "")
        dgLV.Columns("stoitmCatName").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("stoitmPrice").HeaderText = mdGetLangString(Me.Name, "Price", "")
        dgLV.Columns("stoitmPrice").DefaultCellStyle.Format = "#,##0.00##;-#,##0.00##"
        dgLV.Columns("stoitmPrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("stoitmPrice").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("stoitmPrice").SortMode = DataGridViewColumnSortMode.NotSortable

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)
    End Sub

    ''' <summary>
    ''' Reloads lcdtList for _nRefBchid in stored mncatIndex order, so the grid starts from the
    ''' saved order. Clear comes before Merge because Merge on a table without a key appends rows,
    ''' and a group change would otherwise pile them up.
    ''' </summary>
    Private Sub DispDetail_mnCat()
        Dim szSQL As String
        szSQL = "select * from VCatHierachy " &
                " where bchid=" & _nRefBchid &
                " Order by mncatIndex"
        Dim ds As New DataSet
        lcdtList.Clear()
        mdSQLFillData(szSQL, ds, False, Nothing)
        lcdtList.Merge(ds.Tables(0))

        LVRefreshHeader_mnCat()
        clsLV.LVAutoColumn(dgLV)

    End Sub
    ''' <summary>
    ''' The initial grid order is the stored value of the column this form type edits, and SaveIndex
    ''' writes back into that same column. Any other form type leaves the grid as it is.
    ''' </summary>
    Private Sub DispDetail()
        Dim szSQL As String, szSort As String

        If (_FormType = enumFormType.TypeMnItemSortOrder) Then
            szSort = "tmi.mnitmSortOrder"
        ElseIf (_FormType = enumFormType.TypeMnItemSortKtn) Then
            szSort = "tmi.mnitmSortKtn"
        ElseIf (_FormType = enumFormType.TypeMnItemSortRcp) Then
            szSort = "tmi.mnitmSortRcp"
        Else
            Exit Sub
        End If
        Const strKtnName As String = "ktnName"

        ' The subqueries add, for each TMnItem row of the branch, the Kitchen name, the first
        ' category found and the price flagged default. mnitmRowVer is cast to bigint so it fits
        ' the Int64 mnitmRowVer64 column.
        szSQL = "select *,(select " & strKtnName & " from TKitchen where ktnid=tmi.ktnid and bchid=tmi.bchid) as Kitchen, " &
                " (select top 1 mncatName from VMapItmCat where mnitmid=tmi.mnitmid and bchid=tmi.bchid) as Category, " &
                " (select mapItmPricePrice from VMapItmPrice where mapItmPriceDefault=1 and mnitmid=tmi.mnitmid and bchid=tmi.bchid) as [DefaultPrice], " &
                " CAST(tmi.mnitmRowVer  AS bigint) as mnitmRowVer64" &
                " from TMnItem tmi " &
                " where tmi.bchid=" & _nRefBchid &
                " Order by " & szSort
        Dim ds As New DataSet
        lcdtList.Clear()
        mdSQLFillData(szSQL, ds, False, Nothing)
        lcdtList.Merge(ds.Tables(0))

        ' Active text is derived only after the Merge, since the query doesn't return that column.
        LVRefreshHeader_MnItem()
        clsLV.LVAutoColumn(dgLV)

    End Sub
    ''' <summary>
    ''' Rows come from VStoItmAcc in stoitmIndex order, which is the column SaveIndex rewrites for
    ''' this type.
    ''' </summary>
    Private Sub DispDetail_StoItem()
        Dim szSQL As String = "select *,CAST(stoitmRowVer as bigint) as stoitmRowVer64 " &
                              "From VStoItmAcc " &
                              "where bchid=" & _nRefBchid &
                              " Order by stoitmIndex "

        Dim ds As New DataSet
        lcdtList.Clear()
        mdSQLFillData(szSQL, ds, False, Nothing)
        lcdtList.Merge(ds.Tables(0))

        LVRefreshHeader_StoItem()
        clsLV.LVAutoColumn(dgLV)

    End Sub


    ''' <summary>
    ''' Fills the display-only Active column from the boolean flag. True gives "P", which the
    ''' column's Wingdings 2 font draws as the marker; False or NULL gives an empty cell. Columns
    ''' are resized afterwards because the cell text has changed.
    ''' </summary>
    Private Sub LVRefreshHeader_MnItem()
        For nRow As Integer = 0 To lcdtList.Rows.Count - 1
            If (Not IsDBNull(lcdtList.Rows(nRow)("mnitmActive")) AndAlso lcdtList.Rows(nRow)("mnitmActive") = True) Then
                lcdtList.Rows(nRow)("Active") = "P"
            Else
                lcdtList.Rows(nRow)("Active") = ""
            End If
        Next

        dgLV.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub
    ''' <summary>
    ''' Same derivation as LVRefreshHeader_MnItem, reading stoitmActive.
    ''' </summary>
    Private Sub LVRefreshHeader_StoItem()
        For nRow As Integer = 0 To lcdtList.Rows.Count - 1
            If (Not IsDBNull(lcdtList.Rows(nRow)("stoitmActive")) AndAlso lcdtList.Rows(nRow)("stoitmActive") = True) Then
                lcdtList.Rows(nRow)("Active") = "P"
            Else
                lcdtList.Rows(nRow)("Active") = ""
            End If
        Next

        dgLV.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub
    ''' <summary>
    ''' Same derivation for category rows, reading mncatHierachyActive.
    ''' </summary>
    Private Sub LVRefreshHeader_mnCat()
        For nRow As Integer = 0 To lcdtList.Rows.Count - 1
            If (Not IsDBNull(lcdtList.Rows(nRow)("mncatHierachyActive")) AndAlso lcdtList.Rows(nRow)("mncatHierachyActive") = True) Then
                lcdtList.Rows(nRow)("Active") = "P"
            Else
                lcdtList.Rows(nRow)("Active") = ""
            End If
        Next
        dgLV.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub


    ''' <summary>
    ''' Only the first branch of the selected group is displayed, since drs(0) is taken. If the name
    ''' matches nothing, _nRefBchid keeps its previous value. The grid reloads only once Load has
    ''' finished.
    ''' </summary>
    Private Sub sluBch_EditValueChanged(sender As Object, e As EventArgs) Handles sluBch.EditValueChanged
        Dim drs() As DataRow = _dtGrpEdit.Select("bchinfoGroupEditName='" & mdSQLMkStr(sluBch.EditValue) & "'", "")
        If (drs.Length > 0) Then
            _nRefBchid = drs(0)("bchid")
        End If

        If (_bInit = True) Then
            If (_FormType = enumFormType.TypeMnCat) Then
                DispDetail_mnCat()
            ElseIf (_FormType = enumFormType.TypeStoItemSortOrder) Then
                DispDetail_StoItem()
            Else
                DispDetail()
            End If
        End If
    End Sub

    ''' <summary>
    ''' One handler serves four buttons. btUp and btDn move each selected row one place. btUpUp and
    ''' btDnDn repeat single steps until the outermost selected row reaches the top or bottom, which
    ''' keeps the gaps between selected rows.
    ''' </summary>
    Private Sub btUp_Click(sender As Object, e As EventArgs) Handles btUp.Click, btDn.Click, btUpUp.Click, btDnDn.Click
        Dim nIdx As Integer, nCrsIdx As Integer
        ' The click ends without changes when there are fewer than two rows, nothing is selected,
        ' or the selection already touches the edge in the direction of travel.
        If (lcdtList.Rows.Count < 2) Then Exit Sub
        Dim selrows As New List(Of Integer)
        Dim i As Integer
        For i = 0 To dgLV.SelectedRows.Count - 1
            selrows.Add(dgLV.SelectedRows(i).Index)
        Next
        If (selrows.Count = 0) Then Exit Sub

        If sender.Equals(btUp) Then
            ' Upward moves process rows top first and downward moves bottom first, so a row is
            ' never swapped with a selected neighbour still waiting to move. For example, selected
            ' rows 2 and 3 moving up swap 2 with 1, then 3 with 2.
            selrows.Sort()
            If (selrows(0) = 0) Then Exit Sub
            nIdx = 1
        ElseIf sender.Equals(btDn) Then
            selrows.Sort()
            selrows.Reverse()
            If (selrows(0) = lcdtList.Rows.Count - 1) Then Exit Sub
            nIdx = 1
        ElseIf sender.Equals(btUpUp) Then
            selrows.Sort()
            If (selrows(0) = 0) Then Exit Sub
            ' nIdx is the number of single steps. For btUpUp it equals the top selected index:
            ' rows 3 and 5 take three steps and end at 0 and 2.
            nIdx = selrows(0)
        ElseIf sender.Equals(btDnDn) Then
            selrows.Sort()
            selrows.Reverse()
            If (selrows(0) = lcdtList.Rows.Count - 1) Then Exit Sub
            ' For btDnDn, nIdx is the distance from the bottom selected row to the last row. With
            ' 10 rows and rows 7 and 4 selected, two steps bring them to 9 and 6.
            nIdx = lcdtList.Rows.Count - 1 - selrows(0)
        End If

        ' While swapping, the buttons are disabled and list-change notifications and table events
        ' are suspended, so the grid redraws once at the end rather than after each swap.
        btUp.Enabled = False
        btDn.Enabled = False
        btUpUp.Enabled = False
        btDnDn.Enabled = False
        dgLV.SuspendLayout()
        lcdtList.BeginLoadData()

        Dim bs As BindingSource = dgLV.DataSource

        bs.RaiseListChangedEvents = False
        For nLoop As Integer = 0 To nIdx - 1
            ' From the second pass on, each tracked index shifts by one to follow its row to where
            ' the previous pass put it. btUp and btDn make only one pass, so they never shift.
            If (nLoop > 0) Then
                For nSLoop As Integer = 0 To selrows.Count - 1
                    If sender.Equals(btUpUp) Then
                        selrows(nSLoop) = selrows(nSLoop) - 1
                    ElseIf sender.Equals(btDnDn) Then
                        selrows(nSLoop) = selrows(nSLoop) + 1
                    End If
                Next
            End If
            For nSLoop As Integer = 0 To selrows.Count - 1
                Dim idx As Integer
                idx = selrows(nSLoop)
                If sender.Equals(btUp) Or sender.Equals(btUpUp) Then
                    ' Boundary guard. Jumping to EndMove still runs the restore code below, so the
                    ' bindings and buttons are switched back on.
                    If idx < 1 Then GoTo EndMove
                    _bDitry = True
                    ' The swap relies on RowExchange with adjacent indexes exchanging the two
                    ' rows' positions in lcdtList. nCrsIdx ends up as the new position of the last
                    ' row processed.
                    clsCommon.RowExchange(lcdtList, idx, idx - 1, True)
                    nCrsIdx = idx - 1
                ElseIf sender.Equals(btDn) Or sender.Equals(btDnDn) Then
                    If idx >= lcdtList.Rows.Count - 1 Then GoTo EndMove
                    _bDitry = True
                    clsCommon.RowExchange(lcdtList, idx, idx + 1, True)
                    nCrsIdx = idx + 1
                End If
            Next
        Next
EndMove:

        lcdtList.EndLoadData()
        bs.RaiseListChangedEvents = True
        ' ResetBindings makes the grid reread lcdtList after notifications were off. DoEvents lets
        ' it finish before the current cell and selection are set.
        bs.ResetBindings(False)
        Application.DoEvents()
        dgLV.ResumeLayout()

        ' The current cell moves to nCrsIdx in the same column. Each tracked index still holds its
        ' row's position before the last step, so that row is deselected and the next one in the
        ' direction of travel is selected. After btUpUp on rows 3 and 5, the tracked values 1 and
        ' 3 give 0 and 2.
        dgLV.CurrentCell = dgLV.Rows(nCrsIdx).Cells(dgLV.CurrentCell.ColumnIndex)
        For nSLoop As Integer = 0 To selrows.Count - 1
            Dim idx As Integer
            idx = selrows(nSLoop)

            dgLV.Rows(idx).Selected = False
            If sender.Equals(btUp) Or sender.Equals(btUpUp) Then
                dgLV.Rows(idx - 1).Selected = True
            ElseIf sender.Equals(btDn) Or sender.Equals(btDnDn) Then
                dgLV.Rows(idx + 1).Selected = True
            End If
        Next
        btUp.Enabled = True
        btDn.Enabled = True
        btUpUp.Enabled = True
        btDnDn.Enabled = True
    End Sub

    ''' <summary>
    ''' Numbers the grid rows 1, 2, 3 in displayed order and writes each number into the sort column
    ''' that matches _FormType, keyed by the row's id, so the third row gets 3.
    ''' </summary>
    Private Function SaveIndex() As Boolean
        SaveIndex = False
        Dim szSQL As String = ""
        Dim sWhere As String = ""
        Dim szTmp = ""
        ' With the group selector visible, the update reaches every branch in the selected group,
        ' not only the one displayed. Group branches 3 and 5 give " AND bchid IN (3,5)", so rows
        ' with that id in both branches get the same position. Without the selector, no branch
        ' condition is added.
        If (sluBch.Visible = True) Then
            Dim drs() As DataRow = _dtGrpEdit.Select("bchinfoGroupEditName='" & mdSQLMkStr(sluBch.EditValue) & "'", "")
            For i As Integer = 0 To drs.Length - 1
                If (szTmp <> "") Then szTmp = szTmp & ","
                szTmp = szTmp & drs(i)("bchid").ToString
            Next
            If (szTmp <> "") Then
                sWhere = " AND bchid IN (" & szTmp & ")"
            End If
        End If

        ' All statements go into one string that opens a transaction here and commits at the end,
        ' so every index update is sent to mdSQLTransEndRet together.
        szSQL = szSQL & " begin transaction " & vbCrLf
        Dim szTName As String
        For i As Integer = 0 To dgLV.RowCount - 1
            ' The loop stops at the grid's placeholder new row if one is present.
            If (dgLV.Rows(i).IsNewRow) Then
                Exit For
            End If
            ' For each grid row, mdSQLTransSet is given the batch text, the table, the assignment
            ' and the row filter.
            If (_FormType = enumFormType.TypeMnItemSortOrder) Then
                szTName = "TMnItem"
                mdSQLTransSet(szSQL, szTName, "mnitmSortOrder=" & i + 1, "mnitmid=" & dgLV.Rows(i).Cells("mnitmid").Value & sWhere)
            ElseIf (_FormType = enumFormType.TypeMnItemSortKtn) Then
                szTName = "TMnItem"
                mdSQLTransSet(szSQL, szTName, "mnitmSortKtn=" & i + 1, "mnitmid=" & dgLV.Rows(i).Cells("mnitmid").Value & sWhere)
            ElseIf (_FormType = enumFormType.TypeMnItemSortRcp) Then
                szTName = "TMnItem"
                mdSQLTransSet(szSQL, szTName, "mnitmSortRcp=" & i + 1, "mnitmid=" & dgLV.Rows(i).Cells("mnitmid").Value & sWhere)
            ElseIf (_FormType = enumFormType.TypeStoItemSortOrder) Then
                szTName = "TStoItmAcc"
                mdSQLTransSet(szSQL, szTName, "stoitmIndex=" & i + 1, "stoitmid=" & dgLV.Rows(i).Cells("stoitmid").Value & sWhere)
            End If
        Next
        ' After the index updates, TCommon's comDateTime is set to the server time for comid 6 and
        ' the current gnBchid.
        szSQL = szSQL & " Update TCommon set comDateTime=GetDate() where comid=" & 6 & " and bchid=" & gnBchid & vbCrLf
        szSQL = szSQL & " COMMIT TRANSACTION " & vbCrLf

        ' mdWait wraps the database call, and the function then returns True.
        mdWait(True)
        mdSQLTransEndRet(szSQL, False)
        mdWait(False)
        SaveIndex = True
    End Function

    ''' <summary>
    ''' Uses the same 1-based numbering, written into mncatIndex and keyed by mncatid. There is no
    ''' branch condition, since the group selector is never shown for categories.
    ''' </summary>
    Private Function SaveIndex_mnCat() As Boolean
        SaveIndex_mnCat = False
        Dim szSQL As String = ""

        szSQL = szSQL & " begin transaction " & vbCrLf
        Dim szTName As String
        For i As Integer = 0 To dgLV.RowCount - 1
            If (dgLV.Rows(i).IsNewRow) Then
                Exit For
            End If
            szTName = "TMnCat"
            mdSQLTransSet(szSQL, szTName, "mncatIndex=" & i + 1, "mncatid=" & dgLV.Rows(i).Cells("mncatid").Value)

        Next
        ' When gnBchid is 9999, mdDBUpdateChangeTable also receives the batch for TMnCat before
        ' the commit.
        If (gnBchid = 9999) Then
            szTName = "TMnCat"
            mdDBUpdateChangeTable(szSQL, szTName, "")
        End If

        szSQL = szSQL & " Update TCommon set comDateTime=GetDate() where comid=" & 6 & " and bchid=" & gnBchid & vbCrLf
        szSQL = szSQL & " COMMIT TRANSACTION " & vbCrLf

        mdWait(True)
        mdSQLTransEndRet(szSQL, False)
        mdWait(False)

        SaveIndex_mnCat = True
    End Function

    ''' <summary>
    ''' Reorders _dtSort by one column with a stable bubble sort. Values and ids are sorted in
    ''' parallel arrays, then rows are rearranged to match the sorted id order. Stability is what
    ''' lets btSort_Click build a multi-key order by calling this from the last key to the first.
    ''' </summary>
    Private Sub Sorting(ByVal szColName As String, ByVal bAsc As Boolean)
        Dim nVal1 As Object, nVal2 As Object, nTmp As Object
        Dim bChanged As Boolean
        Dim szCol As String = ""

        ' Maps the dialog's key names to this form type's columns. For the TMnItem types, the Name
        ' key uses whichever of mnitmRcpName, mnitmName or mnitmKtnName belongs to the sort being
        ' edited.
        If (_FormType = enumFormType.TypeStoItemSortOrder) Then
            If (szColName = "Department") Then szCol = "ktnName"
            If (szColName = "Category") Then szCol = "stoitmCatName"
            If (szColName = "Name") Then szCol = "stoitmName"
            If (szColName = "PLU") Then szCol = "stoitmPLU"
            If (szColName = "Price") Then szCol = "stoitmPrice"
        Else
            If (szColName = "Department") Then szCol = "Kitchen"
            If (szColName = "Category") Then szCol = "Category"
            If (_FormType = enumFormType.TypeMnItemSortRcp) Then
                If (szColName = "Name") Then szCol = "mnitmRcpName"
            ElseIf (_FormType = enumFormType.TypeMnItemSortOrder) Then
                If (szColName = "Name") Then szCol = "mnitmName"
            ElseIf (_FormType = enumFormType.TypeMnItemSortKtn) Then
                If (szColName = "Name") Then szCol = "mnitmKtnName"
            End If
            If (szColName = "PLU") Then szCol = "mnitmPLU"
            If (szColName = "Price") Then szCol = "DefaultPrice"
        End If
        Dim nValue As Object(), nId As Integer()
        ' DBNull becomes "" so that every value can at least be compared as text.
        ReDim nValue(_dtSort.Rows.Count), nId(_dtSort.Rows.Count)
        For i As Integer = 0 To _dtSort.Rows.Count - 1
            nValue(i) = _dtSort.Rows(i)(szCol)
            If (nValue(i) Is DBNull.Value) Then
                nValue(i) = ""
            End If
            If (_FormType = enumFormType.TypeStoItemSortOrder) Then
                nId(i) = _dtSort.Rows(i)("stoitmid")
            Else
                nId(i) = _dtSort.Rows(i)("mnitmid")
            End If
        Next
        ' Each pass compares every adjacent pair and swaps only when the pair is strictly out of
        ' order, so equal values keep the order left by the previous key. After n-1 passes the
        ' arrays are fully ordered.
        If (_dtSort.Rows.Count > 1) Then
            For i As Integer = 0 To _dtSort.Rows.Count - 2
                For j As Integer = 0 To _dtSort.Rows.Count - 2
                    bChanged = False
                    nVal1 = nValue(j)
                    nVal2 = nValue(j + 1)
                    If (bAsc) Then
                        ' A pair is compared as numbers only when both values are numeric.
                        ' Text comparison ignores case.
                        If (IsNumeric(nVal1) AndAlso IsNumeric(nVal2)) Then
                            ' For example, 9 and 10 compare as numbers and stay in ascending
                            ' order, whereas as text "10" would sort before "9". A blank next to a
                            ' number is compared as text.
                            If (nVal1 > nVal2) Then
                                bChanged = True
                            End If
                        Else
                            If (String.Compare(CStr(nVal1), CStr(nVal2), True) = 1) Then
                                bChanged = True
                            End If
                        End If
                    Else
                        ' Descending reverses the test: a pair swaps when the first value is
                        ' smaller.
                        If (IsNumeric(nVal1) AndAlso IsNumeric(nVal2)) Then
                            If (nVal1 < nVal2) Then
                                bChanged = True
                            End If
                        Else
                            If (String.Compare(CStr(nVal1), CStr(nVal2), True) = -1) Then
                                bChanged = True
                            End If
                        End If
                    End If
                    ' Any swap marks the form changed, even though lcdtList isn't updated until
                    ' btSort_Click copies the rows back.
                    If (bChanged = True) Then
                        _bDitry = True
                        nTmp = nValue(j)
                        nValue(j) = nValue(j + 1)
                        nValue(j + 1) = nTmp
                        nTmp = nId(j)
                        nId(j) = nId(j + 1)
                        nId(j + 1) = nTmp
                    End If
                Next
            Next

            ' Rows are copied from a snapshot because writing into _dtSort in place would
            ' overwrite rows not yet moved. Position i receives the snapshot row whose id is
            ' nId(i), or the first such row if ids repeat.
            Dim dttmp As DataTable = _dtSort.Copy
            Dim Id1 As Integer, Id2 As Integer
            For i As Integer = 0 To _dtSort.Rows.Count - 1
                Id1 = nId(i)
                For j As Integer = 0 To dttmp.Rows.Count - 1
                    If (_FormType = enumFormType.TypeStoItemSortOrder) Then
                        Id2 = dttmp.Rows(j)("stoitmid")
                    Else
                        Id2 = dttmp.Rows(j)("mnitmid")
                    End If
                    If (Id1 = Id2) Then
                        clsCommon.RowCopy(dttmp, j, _dtSort.Rows(i))
                        Exit For
                    End If
                Next
            Next
        End If

    End Sub

    ''' <summary>
    ''' Reads up to five key and direction pairs from dlgSortOrder. A blank key is skipped, and a
    ''' direction list index of 0 means ascending.
    ''' </summary>
    Private Sub btSort_Click(sender As Object, e As EventArgs) Handles btSort.Click
        If (lcdtList.Rows.Count < 2) Then Exit Sub
        Using dlg As New dlgSortOrder
        If (dlg.ShowDialog(Me) <> Windows.Forms.DialogResult.OK) Then Exit Sub
        Dim cbLv(4) As ComboBox, cbAc(4) As ComboBox
        cbLv(0) = dlg.cbLv1
        cbLv(1) = dlg.cbLv2
        cbLv(2) = dlg.cbLv3
        cbLv(3) = dlg.cbLv4
        cbLv(4) = dlg.cbLv5
        cbAc(0) = dlg.cbAc1
        cbAc(1) = dlg.cbAc2
        cbAc(2) = dlg.cbAc3
        cbAc(3) = dlg.cbAc4
        cbAc(4) = dlg.cbAc5

        mdWait(True)

        ' _dtSort has no rows at this point, because it is cleared at the end of each run, so
        ' Merge appends a copy of every lcdtList row. The merge can also add any lcdtList columns
        ' that _dtSort lacks.
        _dtSort.Merge(lcdtList)
        _dtSort.BeginLoadData()
        ' Keys run from the fifth to the first so that, with the stable sort, the first key ends
        ' up primary. For example, keys Category then Name sort by Name first and then by
        ' Category, leaving names in order within each category.
        For i = 4 To 0 Step -1
            If (cbLv(i).Text <> "") Then
                Sorting(cbLv(i).Text, cbAc(i).SelectedIndex = 0)
            End If
        Next
        _dtSort.EndLoadData()

        dgLV.SuspendLayout()
        Dim bs As BindingSource = dgLV.DataSource
        Dim Id1 As Integer, Id2 As Integer
        bs.RaiseListChangedEvents = False
        lcdtList.BeginLoadData()
        ' Uses the same snapshot-and-match copy as Sorting, this time writing lcdtList rows into
        ' _dtSort's order, matched by stoitmid or mnitmid.
        Dim dttmp As DataTable = lcdtList.Copy

        For i As Integer = 0 To _dtSort.Rows.Count - 1
            If (_FormType = enumFormType.TypeStoItemSortOrder) Then
                Id1 = _dtSort.Rows(i)("stoitmid")
            Else
                Id1 = _dtSort.Rows(i)("mnitmid")
            End If
            For j As Integer = 0 To dttmp.Rows.Count - 1
                If (_FormType = enumFormType.TypeStoItemSortOrder) Then
                    Id2 = dttmp.Rows(j)("stoitmid")
                Else
                    Id2 = dttmp.Rows(j)("mnitmid")
                End If
                If (Id1 = Id2) Then
                    clsCommon.RowCopy(dttmp, j, lcdtList.Rows(i))
                    Exit For
                End If
            Next
        Next

        lcdtList.EndLoadData()
        bs.RaiseListChangedEvents = True
        bs.ResetBindings(False)
        Application.DoEvents()
        ' Clearing _dtSort's rows prepares it for the next sort. lcdtList now holds the sorted
        ' order that the save routines will number.
        _dtSort.Clear()
        dgLV.ResumeLayout()
        mdWait(False)
        End Using

    End Sub

End Class

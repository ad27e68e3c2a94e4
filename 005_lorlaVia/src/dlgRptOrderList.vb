' Shows the orders that are still open (odrhdrFinish=0) in three switchable views, each a header
' grid above a detail grid: by table, by item description, and by kitchen department with its
' print records. Every grid is bound through a DataView to one of the form's DataTables;
' InitListItem_* gives each table its columns, DispDetail_*Hdr loads the header rows, and each
' header grid's SelectionChanged reloads the matching detail through a fresh SQL query. Load must
' add the columns before any fill, and must set _bInit only after the headers are loaded, because
' the detail loaders do nothing while it is False. The paging and print buttons act on whichever
' grid pair is visible, and all view pairs occupy the same screen area.
Partial Public Class dlgRptOrderList

    Public Enum enumViewType
        ViewTable
        ViewItem
    End Enum

    ''' <summary>
    ''' Each table sits behind one grid through a DataView. Refreshes clear and refill the rows but
    ''' keep the columns added by InitListItem_*, so the grid bindings and the name-based column
    ''' lookups stay valid.
    ''' </summary>
    Public _dtItmHdr As New DataTable
    Public _dtItmDtl As New DataTable
    Public _dtTblHdr As New DataTable
    Public _dtTblDtl As New DataTable
    Public _dtPntHdr As New DataTable
    Public _dtPntDtl As New DataTable

    ''' <summary>
    ''' Stays False while Load binds and fills the header grids. DispDetail_ItmDtl,
    ''' DispDetail_TblDtl and DispDetail_PntDtl return at once while it is False, so the
    ''' SelectionChanged events raised during setup do not start detail queries.
    ''' </summary>
    Public _bInit As Boolean = False

    Private Sub dlgRptOrderList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Report Order List"

        mdChgCulture(Me, GetType(dlgRptOrderList))
        mdUtil.mdEventLogging(Me, True)

        ' Header grids keep fixed column widths and row heights. Detail grids size columns and
        ' rows to their cells.
        InitListStyle_Hdr(dgLVItmHdr)
        InitListStyle_Dtl(dgLVItmDtl)
        InitListStyle_Hdr(dgLVTblHdr)
        InitListStyle_Dtl(dgLVTblDtl)
        InitListStyle_Hdr(dgLVPntHdr)
        InitListStyle_Dtl(dgLVPntDtl)

        ' Columns have to exist before the DispDetail_* calls below, because the fills merge rows
        ' into these tables and then write computed columns such as TableNo.
        InitListItem_ItmHdr()
        InitListItem_TblHdr()
        InitListItem_ItmDtl()
        InitListItem_TblDtl()
        InitListItem_PntDtl()
        InitListItem_PntHdr()

        ' Places the table and printer grids exactly over the item grids, so switching views is
        ' only a matter of changing Visible.
        dgLVTblHdr.SetBounds(dgLVItmHdr.Left, dgLVItmHdr.Top, dgLVItmHdr.Width, dgLVItmHdr.Height)
        dgLVTblDtl.SetBounds(dgLVItmDtl.Left, dgLVItmDtl.Top, dgLVItmDtl.Width, dgLVItmDtl.Height)
        dgLVPntHdr.SetBounds(dgLVItmHdr.Left, dgLVItmHdr.Top, dgLVItmHdr.Width, dgLVItmHdr.Height)
        dgLVPntDtl.SetBounds(dgLVItmDtl.Left, dgLVItmDtl.Top, dgLVItmDtl.Width, dgLVItmDtl.Height)

        ' These header loads run while _bInit is still False, so the SelectionChanged events they
        ' raise do not query any detail.
        DispDetail_ItmHdr()
        DispDetail_TblHdr()
        DispDetail_PntHdr()

        If gbHideTotalAmount Then
            txtHdrTotal.Visible = False
            lbTotal.Visible = False
        End If

        btViewTbl.PerformClick()

        ' Only from here on can a header selection load its detail. The three calls below fill
        ' each detail grid once, for whatever row is selected in its header grid.
        _bInit = True

        DispDetail_ItmDtl()
        DispDetail_TblDtl()
        DispDetail_PntDtl()

        Me.WindowState = FormWindowState.Maximized
    End Sub

    ''' <summary>
    ''' Styles a header grid as read-only with single full-row selection, rows fixed at 40 pixels,
    ''' no row headers and no borders. Columns are not auto-sized here; the header loaders call
    ''' clsLV.LVAutoColumn after each fill.
    ''' </summary>
    Private Sub InitListStyle_Hdr(dgLV As DataGridView)
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        dgLV.AllowUserToResizeColumns = False
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True

        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgLV.AllowUserToResizeRows = False

        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = False
        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2

        dgLV.ShowCellToolTips = False
        dgLV.AllowUserToDeleteRows = False
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = True
        dgLV.ScrollBars = ScrollBars.Both
        dgLV.ColumnHeadersVisible = True
        dgLV.RowTemplate.Height = 40

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.Linen
        dgLV.RowsDefaultCellStyle.BackColor = Color.Linen
        dgLV.RowsDefaultCellStyle.ForeColor = Color.Black
        dgLV.AlternatingRowsDefaultCellStyle.ForeColor = Color.Black

        dgLV.CellBorderStyle = DataGridViewCellBorderStyle.None
        dgLV.BackgroundColor = Color.Linen

        ' Copies the current header style, replaces only the font with an 11-point one in the
        ' grid's default font family, and applies it back, so the other header style settings stay
        ' unchanged.
        Dim crtDataGridViewCellStyle1 As New DataGridViewCellStyle(dgLV.ColumnHeadersDefaultCellStyle)
        crtDataGridViewCellStyle1.Font = New Font(dgLV.DefaultCellStyle.Font.FontFamily, 11, FontStyle.Regular)
        dgLV.ColumnHeadersDefaultCellStyle.ApplyStyle(crtDataGridViewCellStyle1)
    End Sub

    ''' <summary>
    ''' Same read-only, single-row-select look as InitListStyle_Hdr. The difference is that columns
    ''' and rows size to their contents and the user may resize rows, because detail text wraps and
    ''' varies in length.
    ''' </summary>
    Private Sub InitListStyle_Dtl(dgLV As DataGridView)
        Dim crtDataGridViewCellStyle1 As New DataGridViewCellStyle(dgLV.ColumnHeadersDefaultCellStyle)
        crtDataGridViewCellStyle1.Font = New Font(dgLV.DefaultCellStyle.Font.FontFamily, 11, FontStyle.Regular)
        dgLV.ColumnHeadersDefaultCellStyle.ApplyStyle(crtDataGridViewCellStyle1)

        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        dgLV.AllowUserToResizeColumns = False
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True

        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.EnableResizing
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgLV.AllowUserToResizeRows = True

        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = False
        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2

        dgLV.ShowCellToolTips = False
        dgLV.AllowUserToDeleteRows = False
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = True
        dgLV.ScrollBars = ScrollBars.Both
        dgLV.ColumnHeadersVisible = True
        dgLV.RowTemplate.Height = 40

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.Linen
        dgLV.RowsDefaultCellStyle.BackColor = Color.Linen
        dgLV.RowsDefaultCellStyle.ForeColor = Color.Black
        dgLV.AlternatingRowsDefaultCellStyle.ForeColor = Color.Black

        dgLV.CellBorderStyle = DataGridViewCellBorderStyle.None
        dgLV.BackgroundColor = Color.Linen
    End Sub

    ''' <summary>
    ''' Binding the DataView while AutoGenerateColumns is still at its default creates a grid column
    ''' for each table column. Turning auto-generation off afterwards keeps those columns, so
    ''' Columns("odrdtlDesp1") can be found by name.
    ''' </summary>
    Private Sub InitListItem_ItmHdr()
        Dim dv As New DataView(_dtItmHdr)
        Dim dc As DataColumn

        dc = _dtItmHdr.Columns.Add("odrdtlDesp1", Type.GetType("System.String"))

        ' New rows are refused both here and through the grid's AllowUserToAddRows, so the grid
        ' never shows a blank entry row.
        dv.AllowNew = False
        dgLVItmHdr.DataSource = dv
        dgLVItmHdr.AutoGenerateColumns = False

        dgLVItmHdr.Columns("odrdtlDesp1").HeaderText = mdGetLangString(Me.Name, "Item", "")
    End Sub

    Private Sub InitListItem_PntHdr()
        Dim dv As New DataView(_dtPntHdr)
        Dim dc As DataColumn

        dc = _dtPntHdr.Columns.Add("ktnName", Type.GetType("System.String"))

        dv.AllowNew = False
        dgLVPntHdr.DataSource = dv
        dgLVPntHdr.AutoGenerateColumns = False

        dgLVPntHdr.Columns("ktnName").HeaderText = mdGetLangString(Me.Name, "Department", "")
    End Sub

    Private Sub InitListItem_TblHdr()
        Dim dv As New DataView(_dtTblHdr)
        Dim dc As DataColumn

        ' TableNo is not filled by the query; DispDetail_TblHdr builds it from the order number
        ' and the group. odrhdrid stays hidden but is still read by the detail query and by both
        ' print-list buttons.
        dc = _dtTblHdr.Columns.Add("TableNo", Type.GetType("System.String"))
        dc = _dtTblHdr.Columns.Add("odrhdrid", Type.GetType("System.Int32"))
        dc = _dtTblHdr.Columns.Add("odrhdrOrderNo", Type.GetType("System.String"))
        dc = _dtTblHdr.Columns.Add("odrhdrTblGrp", Type.GetType("System.Int32"))
        dc = _dtTblHdr.Columns.Add("Start", Type.GetType("System.DateTime"))
        dc = _dtTblHdr.Columns.Add("Last", Type.GetType("System.DateTime"))
        dc = _dtTblHdr.Columns.Add("odrhdrEodrRefNo", Type.GetType("System.String"))

        dv.AllowNew = False
        dgLVTblHdr.DataSource = dv
        dgLVTblHdr.AutoGenerateColumns = False

        dgLVTblHdr.Columns("odrhdrOrderNo").Visible = False
        dgLVTblHdr.Columns("odrhdrTblGrp").Visible = False
        dgLVTblHdr.Columns("odrhdrid").Visible = False

        dgLVTblHdr.Columns("TableNo").HeaderText = mdGetLangString(Me.Name, "Table", "")
        dgLVTblHdr.Columns("Start").HeaderText = mdGetLangString(Me.Name, "Start", "")
        dgLVTblHdr.Columns("Start").DefaultCellStyle.Format = gszTimeSecFormat
        dgLVTblHdr.Columns("Last").HeaderText = mdGetLangString(Me.Name, "Last", "")
        dgLVTblHdr.Columns("Last").DefaultCellStyle.Format = gszTimeSecFormat
        ' The e-order reference column is shown only when gszEOderMchtCode has a value. Otherwise
        ' it stays in the table but is hidden.
        If gszEOderMchtCode = "" Then
            dgLVTblHdr.Columns("odrhdrEodrRefNo").Visible = False
        Else
            dgLVTblHdr.Columns("odrhdrEodrRefNo").HeaderText = mdGetLangString(Me.Name, "EorderRefNo", "")
        End If
    End Sub

    ''' <summary>
    ''' The column names match those returned by the "select *" on VPntHdr in DispDetail_PntDtl.
    ''' pnthdrid is hidden but is still read by btPrintKtn to reprint the selected record.
    ''' </summary>
    Private Sub InitListItem_PntDtl()
        Dim dv As New DataView(_dtPntDtl)
        Dim dc As DataColumn

        dc = _dtPntDtl.Columns.Add("pnthdrid", Type.GetType("System.Int32"))
        dc = _dtPntDtl.Columns.Add("pnthdrIndex", Type.GetType("System.Int32"))
        dc = _dtPntDtl.Columns.Add("pnthdrType", Type.GetType("System.Int32"))
        dc = _dtPntDtl.Columns.Add("ktnid", Type.GetType("System.Int32"))
        dc = _dtPntDtl.Columns.Add("pnthdrOrderNo", Type.GetType("System.String"))
        dc = _dtPntDtl.Columns.Add("pnthdrRefpnthdrid", Type.GetType("System.Int32"))
        dc = _dtPntDtl.Columns.Add("RefPntHdrIndex", Type.GetType("System.Int32"))
        dc = _dtPntDtl.Columns.Add("pnthdrCreateTime", Type.GetType("System.DateTime"))
        dc = _dtPntDtl.Columns.Add("CreateUserName", Type.GetType("System.String"))
        dc = _dtPntDtl.Columns.Add("Type", Type.GetType("System.String"))

        dv.AllowNew = False
        dgLVPntDtl.DataSource = dv
        dgLVPntDtl.AutoGenerateColumns = False

        dgLVPntDtl.Columns("ktnid").Visible = False
        dgLVPntDtl.Columns("pnthdrid").Visible = False
        dgLVPntDtl.Columns("pnthdrType").Visible = False
        dgLVPntDtl.Columns("pnthdrRefpnthdrid").Visible = False
        dgLVPntDtl.Columns("RefPntHdrIndex").Visible = False

        dgLVPntDtl.Columns("pnthdrCreateTime").HeaderText = mdGetLangString(Me.Name, "pnthdrCreateTime", "Time")
        dgLVPntDtl.Columns("pnthdrCreateTime").DefaultCellStyle.Format = gszDateTimeShortSecondFormat
        dgLVPntDtl.Columns("pnthdrOrderNo").HeaderText = mdGetLangString(Me.Name, "pnthdrOrderNo", "Table")
        dgLVPntDtl.Columns("CreateUserName").HeaderText = mdGetLangString(Me.Name, "CreateUserName", "User")
        dgLVPntDtl.Columns("pnthdrIndex").HeaderText = mdGetLangString(Me.Name, "pnthdrIndex", "No.")
        dgLVPntDtl.Columns("Type").HeaderText = mdGetLangString(Me.Name, "Type", "Type")
    End Sub

    ''' <summary>
    ''' Besides the queried fields, this table holds columns computed on the client: TableNo (set in
    ''' DispDetail_ItmDtl), and odrdtlTakeAwayStr, odrdtlDesp and Qty/Paid (set by DoDtl). Those
    ''' columns have to exist before the fill so the rows can be written into.
    ''' </summary>
    Private Sub InitListItem_ItmDtl()
        Dim dv As New DataView(_dtItmDtl)
        Dim dc As DataColumn

        dc = _dtItmDtl.Columns.Add("TableNo", Type.GetType("System.String"))
        dc = _dtItmDtl.Columns.Add("odrhdrTblGrp", Type.GetType("System.Int32"))
        dc = _dtItmDtl.Columns.Add("odrhdrOrderNo", Type.GetType("System.String"))
        dc = _dtItmDtl.Columns.Add("odrdtlTakeAway", Type.GetType("System.Boolean"))
        dc = _dtItmDtl.Columns.Add("odrdtlTakeAwayStr", Type.GetType("System.String"))
        dc = _dtItmDtl.Columns.Add("pnthdrid", Type.GetType("System.Int32"))
        dc = _dtItmDtl.Columns.Add("odrdtlCreateTime", Type.GetType("System.DateTime"))
        dc = _dtItmDtl.Columns.Add("Creator", Type.GetType("System.String"))
        dc = _dtItmDtl.Columns.Add("odrdtlQty", Type.GetType("System.Decimal"))
        dc = _dtItmDtl.Columns.Add("odrdtlQtyPaid", Type.GetType("System.Decimal"))
        dc = _dtItmDtl.Columns.Add("Qty/Paid", Type.GetType("System.String"))
        dc = _dtItmDtl.Columns.Add("pnthdrCreateTime", Type.GetType("System.DateTime"))
        dc = _dtItmDtl.Columns.Add("pnthdrOrderNo", Type.GetType("System.String"))
        dc = _dtItmDtl.Columns.Add("ktnName", Type.GetType("System.String"))
        dc = _dtItmDtl.Columns.Add("odrdtlDesp2", Type.GetType("System.String"))
        dc = _dtItmDtl.Columns.Add("odrdtlDesp3", Type.GetType("System.String"))
        dc = _dtItmDtl.Columns.Add("odrdtlDesp", Type.GetType("System.String"))

        dc = _dtItmDtl.Columns.Add("ItemLineQtyAmt", Type.GetType("System.Decimal"))
        dv.AllowNew = True
        dgLVItmDtl.DataSource = dv
        dgLVItmDtl.AutoGenerateColumns = False
        Dim crtCellStyle As DataGridViewCellStyle
        Dim crtFont As Font
        ' The column style's Font can be Nothing. In that case a clone of the grid font is stored
        ' first, so the size and unit can be read on the next line.
        crtCellStyle = dgLVItmDtl.Columns("odrdtlTakeAwayStr").DefaultCellStyle
        If crtCellStyle.Font Is Nothing Then
            crtCellStyle.Font = CType(dgLVItmDtl.Font.Clone(), Font)
        End If
        'give it the awesome wingding style
        crtFont = New Font("Wingdings 2", crtCellStyle.Font.Size + 10, FontStyle.Bold, crtCellStyle.Font.Unit)

        'and give it to the cell style
        crtCellStyle = New DataGridViewCellStyle(dgLVItmDtl.Columns("odrdtlTakeAwayStr").DefaultCellStyle)
        ' Works on a copy of the column's style with a bold Wingdings 2 font 10 points larger than
        ' the base, so a 9-point base font gives 19 points, centred. This makes the "P" that DoDtl
        ' writes draw as a glyph.
        crtCellStyle.Font = crtFont
        crtCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgLVItmDtl.Columns("odrdtlTakeAwayStr").DefaultCellStyle = crtCellStyle

        dgLVItmDtl.Columns("odrdtlTakeAwayStr").HeaderText = mdGetLangString(Me.Name, "TA", "")
        dgLVItmDtl.Columns("odrdtlTakeAwayStr").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' These raw fields are hidden because DoDtl and DispDetail_ItmDtl fold them into the
        ' visible combined columns (TableNo, odrdtlDesp, Qty/Paid, odrdtlTakeAwayStr).
        dgLVItmDtl.Columns("odrhdrTblGrp").Visible = False
        dgLVItmDtl.Columns("odrhdrOrderNo").Visible = False
        dgLVItmDtl.Columns("odrdtlTakeAway").Visible = False
        dgLVItmDtl.Columns("odrdtlDesp2").Visible = False
        dgLVItmDtl.Columns("odrdtlDesp3").Visible = False
        dgLVItmDtl.Columns("odrdtlQty").Visible = False
        dgLVItmDtl.Columns("pnthdrid").Visible = False
        dgLVItmDtl.Columns("odrhdrOrderNo").Visible = False
        dgLVItmDtl.Columns("odrdtlQtyPaid").Visible = False

        dgLVItmDtl.Columns("pnthdrOrderNo").HeaderText = mdGetLangString(Me.Name, "KitchenNo", "")
        dgLVItmDtl.Columns("TableNo").HeaderText = mdGetLangString(Me.Name, "Table", "")
        dgLVItmDtl.Columns("odrdtlDesp").HeaderText = mdGetLangString(Me.Name, "Description", "")
        dgLVItmDtl.Columns("ktnName").HeaderText = mdGetLangString(Me.Name, "Department", "")

        dgLVItmDtl.Columns("ItemLineQtyAmt").HeaderText = mdGetLangString(Me.Name, "Price", "")
        dgLVItmDtl.Columns("ItemLineQtyAmt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLVItmDtl.Columns("ItemLineQtyAmt").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Adds thousands separators and two decimals, with an explicit minus sign for negatives:
        ' 1234.5 shows as "1,234.50" and -3 as "-3.00".
        dgLVItmDtl.Columns("ItemLineQtyAmt").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"

        dgLVItmDtl.Columns("odrdtlCreateTime").HeaderText = mdGetLangString(Me.Name, "TimeOrder", "")
        dgLVItmDtl.Columns("odrdtlCreateTime").DefaultCellStyle.Format = gszTimeSecFormat

        dgLVItmDtl.Columns("pnthdrCreateTime").HeaderText = mdGetLangString(Me.Name, "TimeSend", "")
        dgLVItmDtl.Columns("pnthdrCreateTime").DefaultCellStyle.Format = gszTimeSecFormat
        dgLVItmDtl.Columns("Creator").HeaderText = mdGetLangString(Me.Name, "Creator", "")
        dgLVItmDtl.Columns("Qty/Paid").HeaderText = mdGetLangString(Me.Name, "QtyPaid", "")
    End Sub

    ''' <summary>
    ''' Has the same layout as the item detail, but adds odrdtlDesp1 as the item column and has no
    ''' TableNo, because every row here belongs to the one order selected in the table header.
    ''' </summary>
    Private Sub InitListItem_TblDtl()
        Dim dv As New DataView(_dtTblDtl)
        Dim dc As DataColumn

        dc = _dtTblDtl.Columns.Add("odrdtlDesp1", Type.GetType("System.String"))
        dc = _dtTblDtl.Columns.Add("odrdtlTakeAway", Type.GetType("System.Boolean"))
        dc = _dtTblDtl.Columns.Add("odrdtlTakeAwayStr", Type.GetType("System.String"))
        dc = _dtTblDtl.Columns.Add("pnthdrid", Type.GetType("System.Int32"))
        dc = _dtTblDtl.Columns.Add("odrdtlCreateTime", Type.GetType("System.DateTime"))

        dc = _dtTblDtl.Columns.Add("Creator", Type.GetType("System.String"))
        dc = _dtTblDtl.Columns.Add("odrdtlQty", Type.GetType("System.Decimal"))
        dc = _dtTblDtl.Columns.Add("odrdtlQtyPaid", Type.GetType("System.Decimal"))
        dc = _dtTblDtl.Columns.Add("Qty/Paid", Type.GetType("System.String"))
        dc = _dtTblDtl.Columns.Add("pnthdrCreateTime", Type.GetType("System.DateTime"))
        dc = _dtTblDtl.Columns.Add("pnthdrOrderNo", Type.GetType("System.String"))
        dc = _dtTblDtl.Columns.Add("ktnName", Type.GetType("System.String"))
        dc = _dtTblDtl.Columns.Add("odrdtlDesp2", Type.GetType("System.String"))
        dc = _dtTblDtl.Columns.Add("odrdtlDesp3", Type.GetType("System.String"))
        dc = _dtTblDtl.Columns.Add("odrdtlDesp", Type.GetType("System.String"))


        dc = _dtTblDtl.Columns.Add("ItemLineQtyAmt", Type.GetType("System.Decimal"))
        dv.AllowNew = True
        dgLVTblDtl.DataSource = dv
        dgLVTblDtl.AutoGenerateColumns = False
        Dim crtCellStyle As DataGridViewCellStyle
        Dim crtFont As Font
        crtCellStyle = dgLVTblDtl.Columns("odrdtlTakeAwayStr").DefaultCellStyle
        If crtCellStyle.Font Is Nothing Then
            crtCellStyle.Font = CType(dgLVTblDtl.Font.Clone(), Font)
        End If
        'give it the awesome wingding style
        crtFont = New Font("Wingdings 2", crtCellStyle.Font.Size + 10, FontStyle.Bold, crtCellStyle.Font.Unit)

        'and give it to the cell style
        crtCellStyle = New DataGridViewCellStyle(dgLVTblDtl.Columns("odrdtlTakeAwayStr").DefaultCellStyle)
        crtCellStyle.Font = crtFont
        crtCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgLVTblDtl.Columns("odrdtlTakeAwayStr").DefaultCellStyle = crtCellStyle

        dgLVTblDtl.Columns("odrdtlTakeAwayStr").HeaderText = mdGetLangString(Me.Name, "TA", "")
        dgLVTblDtl.Columns("odrdtlTakeAwayStr").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

        dgLVTblDtl.Columns("odrdtlTakeAway").Visible = False
        dgLVTblDtl.Columns("odrdtlDesp2").Visible = False
        dgLVTblDtl.Columns("odrdtlDesp3").Visible = False
        dgLVTblDtl.Columns("odrdtlQty").Visible = False
        dgLVTblDtl.Columns("pnthdrid").Visible = False
        dgLVTblDtl.Columns("odrdtlQtyPaid").Visible = False

        dgLVTblDtl.Columns("pnthdrOrderNo").HeaderText = mdGetLangString(Me.Name, "KitchenNo", "")
        dgLVTblDtl.Columns("odrdtlDesp1").HeaderText = mdGetLangString(Me.Name, "Item", "")
        dgLVTblDtl.Columns("odrdtlDesp").HeaderText = mdGetLangString(Me.Name, "Description", "")
        dgLVTblDtl.Columns("ktnName").HeaderText = mdGetLangString(Me.Name, "Department", "")
        dgLVTblDtl.Columns("Creator").HeaderText = mdGetLangString(Me.Name, "Creator", "")
        dgLVTblDtl.Columns("Qty/Paid").HeaderText = mdGetLangString(Me.Name, "QtyPaid", "")

        dgLVTblDtl.Columns("ItemLineQtyAmt").HeaderText = mdGetLangString(Me.Name, "Price", "")
        dgLVTblDtl.Columns("ItemLineQtyAmt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLVTblDtl.Columns("ItemLineQtyAmt").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLVTblDtl.Columns("ItemLineQtyAmt").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"

        dgLVTblDtl.Columns("odrdtlCreateTime").HeaderText = mdGetLangString(Me.Name, "TimeOrder", "")
        ' Uses a 12-hour clock with AM/PM, so 14:05 shows as "02:05 PM". The item detail uses
        ' gszTimeSecFormat instead.
        dgLVTblDtl.Columns("odrdtlCreateTime").DefaultCellStyle.Format = "hh:mm tt"

        dgLVTblDtl.Columns("pnthdrCreateTime").HeaderText = mdGetLangString(Me.Name, "TimeSend", "")
        dgLVTblDtl.Columns("pnthdrCreateTime").DefaultCellStyle.Format = "hh:mm tt"
    End Sub

    ''' <summary>
    ''' Sends one batch with two SELECTs, which fills two tables in ds. The first gets the distinct
    ''' item descriptions on open orders. The second gets the outstanding total: unit price times
    ''' unpaid quantity, summed. Example: line amount 30, quantity 3, paid 1 gives 10 × 2 = 20.
    ''' isnull returns 0 when nothing is open, so CDec never receives a null.
    ''' </summary>
    Private Sub DispDetail_ItmHdr()
        Dim ds As New DataSet
        mdSQLFillData(" select distinct odrdtlDesp1 from VOdrFull where odrhdrFinish=0 Order by odrdtlDesp1 desc" & vbCrLf &
                      " select isnull(SUM((odrdtlLineAmt/odrdtlQty) * (odrdtlQty-odrdtlQtyPaid)),0) from VOdrFull where   odrhdrFinish=0 ", ds, False, Nothing)

        ' Clearing and then merging replaces only the rows. The table object and its DataView
        ' binding stay the same, and Merge matches the incoming rows to existing columns by name.
        _dtItmHdr.Clear()
        _dtItmHdr.Merge(ds.Tables(0))
        txtHdrTotal.Text = CDec(ds.Tables(1)(0)(0)).ToString("#,##0.00;-#,##0.00")
        clsLV.LVAutoColumn(dgLVItmHdr)
    End Sub

    ''' <summary>
    ''' Returns one row for each open order header, with the earliest and latest creation times of
    ''' its lines as Start and Last.
    ''' </summary>
    Private Sub DispDetail_TblHdr()
        Dim ds As New DataSet

        mdSQLFillData("select odrhdrid,odrhdrOrderNo,odrhdrTblGrp, min(odrdtlCreateTime) as 'Start', max(odrdtlCreateTime)  as 'Last', odrhdrEodrRefNo from VOdrFull where odrhdrFinish=0 group by odrhdrid,odrhdrOrderNo,odrhdrTblGrp,odrhdrEodrRefNo " & vbCrLf,
                      ds, False, Nothing)


        Dim dr As DataRow

        _dtTblHdr.Clear()
        _dtTblHdr.Merge(ds.Tables(0))

        ' Builds the table label from the order number, adding "/group" when the group is
        ' non-zero. Order "12" with group 2 becomes "12/2"; with group 0 it stays "12".
        For iRow = 0 To _dtTblHdr.Rows.Count - 1
            dr = _dtTblHdr.Rows(iRow)
            dr("TableNo") = dr("odrhdrOrderNo")
            If dr("odrhdrTblGrp") <> 0 Then
                dr("TableNo") = dr("TableNo") & "/" & dr("odrhdrTblGrp")
            End If
        Next
        clsLV.LVAutoColumn(dgLVTblHdr)
    End Sub

    ''' <summary>
    ''' Lists every department found in VPntHdr without a time filter. DispDetail_PntDtl then limits
    ''' its rows to a window around the current time.
    ''' </summary>
    Private Sub DispDetail_PntHdr()
        Dim ds As New DataSet
        mdSQLFillData("select distinct KtnName from VPntHdr Order by KtnName", ds, False, Nothing)

        _dtPntHdr.Clear()
        _dtPntHdr.Merge(ds.Tables(0))

        clsLV.LVAutoColumn(dgLVPntHdr)
    End Sub

    ''' <summary>
    ''' Post-processing shared by the item and table detail tables, applied after each fill. A set
    ''' takeaway flag writes "P" into the Wingdings column. Non-empty property codes in odrdtlDesp2
    ''' are turned into display text by clsCommon.PropCodeToView. odrdtlDesp joins odrdtlDesp3 and
    ''' odrdtlDesp2 with ", ". Qty/Paid shows "3/1" for quantity 3 with 1 paid, and just "3" when
    ''' nothing is paid.
    ''' </summary>
    Private Sub DoDtl(dtDtl As DataTable)
        Dim dr As DataRow

        For iRow = 0 To dtDtl.Rows.Count - 1
            dr = dtDtl.Rows(iRow)

            ' The Boolean is compared with 0, so any True flag counts as takeaway. Rows whose flag
            ' is False leave the column empty.
            If Not dr("odrdtlTakeAway") = 0 Then
                dr("odrdtlTakeAwayStr") = "P"
            End If

            If dr("odrdtlDesp2") <> "" Then
                dr("odrdtlDesp2") = clsCommon.PropCodeToView(dr("odrdtlDesp2"), enumPropListType.Comma)
            End If
            ' odrdtlDesp2 has already been converted at this point, so the combined description
            ' shows the readable property text and not the raw codes.
            dr("odrdtlDesp") = dr("odrdtlDesp3") & ", " & dr("odrdtlDesp2")

            If dr("odrdtlQtyPaid") <> 0 Then
                dr("Qty/Paid") = dr("odrdtlQty") & "/" & dr("odrdtlQtyPaid")
            Else
                dr("Qty/Paid") = dr("odrdtlQty")
            End If


        Next
    End Sub

    ''' <summary>
    ''' Loads every line of open orders whose description equals the item selected in the header,
    ''' newest first. ItemLineQtyAmt is the unit price (line amount divided by quantity). The
    ''' description is passed through mdSQLMkStr and placed in an N'' literal in the SQL.
    ''' </summary>
    Private Sub DispDetail_ItmDtl()
        If Not _bInit Then Exit Sub

        If dgLVItmHdr.SelectedRows.Count = 0 Then Exit Sub

        Dim szSQL As String


        szSQL = " select ktnName, odrhdrOrderNo,pnthdrid,odrdtlCreateTime,Creator,odrdtlQty,odrdtlQtyPaid,odrdtlLineAmt/odrdtlQty as ItemLineQtyAmt,odrdtlTakeAway,pnthdrOrderNo,pnthdrCreateTime,odrdtlDesp1,odrdtlDesp2,odrdtlDesp3,odrhdrTblGrp from VOdrDtlFullPnt where odrhdrFinish=0" & " " &
                " and odrdtlDesp1=N'" & mdSQLMkStr(dgLVItmHdr.SelectedRows(0).Cells("odrdtlDesp1").Value) & "' Order by odrdtlCreateTime desc" & vbCrLf

        ' Clearing keeps the columns, including the computed ones, so the fill only adds rows and
        ' DoDtl has somewhere to write.
        _dtItmDtl.Clear()
        mdSQLFillData(szSQL, _dtItmDtl, False, Nothing)

        DoDtl(_dtItmDtl)

        Dim dr As DataRow

        ' The item view spans many orders, so each row gets a table label, built the same way as
        ' in DispDetail_TblHdr.
        For iRow = 0 To _dtItmDtl.Rows.Count - 1
            dr = _dtItmDtl.Rows(iRow)

            dr("TableNo") = dr("odrhdrOrderNo")
            If dr("odrhdrTblGrp") <> 0 Then
                dr("TableNo") = dr("TableNo") & "/" & dr("odrhdrTblGrp")
            End If
        Next

        dgLVItmDtl.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub

    ''' <summary>
    ''' Loads the lines of the order selected in the table header by its hidden odrhdrid, newest
    ''' first. The id is concatenated straight into the SQL as a number. The rest of the processing,
    ''' in DoDtl, is shared with the item detail.
    ''' </summary>
    Private Sub DispDetail_TblDtl()
        If Not _bInit Then Exit Sub

        If dgLVTblHdr.SelectedRows.Count = 0 Then Exit Sub


        Dim szSQL As String


        szSQL = " select  ktnName,odrhdrOrderNo,pnthdrid,odrdtlCreateTime,Creator,odrdtlQty,odrdtlQtyPaid,odrdtlLineAmt/odrdtlQty as ItemLineQtyAmt,odrdtlTakeAway,pnthdrOrderNo,pnthdrCreateTime,odrdtlDesp1,odrdtlDesp2,odrdtlDesp3,odrhdrTblGrp" & " " &
                "from VOdrDtlFullPnt where odrhdrFinish=0 " &
                " and odrhdrid=" & dgLVTblHdr.SelectedRows(0).Cells("odrhdrid").Value & " Order by odrdtlCreateTime desc" & vbCrLf


        _dtTblDtl.Clear()
        mdSQLFillData(szSQL, _dtTblDtl, False, Nothing)

        DoDtl(_dtTblDtl)

        dgLVTblDtl.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub

    ''' <summary>
    ''' Loads the print records of the department selected in the header, highest pnthdrIndex first.
    ''' The rows are limited to a window that clsCommon.SQLGetDayShiftedTime builds from one day
    ''' before now to one day after now.
    ''' </summary>
    Private Sub DispDetail_PntDtl()
        If Not _bInit Then Exit Sub

        If dgLVPntHdr.SelectedRows.Count = 0 Then Exit Sub


        Dim szSQL As String
        Dim szWhere As String


        ' The helper's result is appended straight after the column name, so it has to supply the
        ' comparison operator itself.
        szWhere = " pnthdrCreateTime " & clsCommon.SQLGetDayShiftedTime(Now.AddDays(-1), Now.AddDays(1), False, True)
        szSQL = "select * from VPntHdr where " & szWhere & " and ktnName=N'" & mdSQLMkStr(dgLVPntHdr.SelectedRows(0).Cells("ktnName").Value) & "' Order by pnthdrIndex desc"


        _dtPntDtl.Clear()
        mdSQLFillData(szSQL, _dtPntDtl, False, Nothing)

        dgLVPntDtl.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub


    ''' <summary>
    ''' Pages up by one screen of fully visible rows. The header and detail up buttons share this
    ''' handler and the sender picks the grid: the item, printer or table grids, whichever are
    ''' visible.
    ''' </summary>
    Private Sub btHdrUp_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btDtlUp.ClickButtonArea, btHdrUp.ClickButtonArea
        Dim crtDG As DataGridView

        If Sender.Equals(btHdrUp) Then
            If dgLVItmHdr.Visible Then
                crtDG = dgLVItmHdr
            ElseIf dgLVPntHdr.Visible Then
                crtDG = dgLVPntHdr
            Else
                crtDG = dgLVTblHdr
            End If
        ElseIf Sender.Equals(btDtlUp) Then
            If dgLVItmHdr.Visible Then
                crtDG = dgLVItmDtl
            ElseIf dgLVPntHdr.Visible Then
                crtDG = dgLVPntDtl
            Else
                crtDG = dgLVTblDtl
            End If
        Else
            Exit Sub
        End If

        ' -1 means no row is displayed, for example in an empty grid. DisplayedRowCount(False)
        ' counts only fully visible rows. With 8 such rows, a first row of 5 jumps to 0 and a
        ' first row of 20 moves to 12.
        If crtDG.FirstDisplayedScrollingRowIndex = -1 Then
            Exit Sub
        ElseIf crtDG.FirstDisplayedScrollingRowIndex < crtDG.DisplayedRowCount(False) Then
            crtDG.FirstDisplayedScrollingRowIndex = 0
        Else
            If crtDG.FirstDisplayedScrollingRowIndex - crtDG.DisplayedRowCount(False) < 0 Then
            Else
                crtDG.FirstDisplayedScrollingRowIndex -= crtDG.DisplayedRowCount(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pages down by one screen of fully visible rows, picking the grid the same way as the up
    ''' handler. With 30 rows and 8 visible, a first row of 20 moves to 28. A first row of 22 stays
    ''' put, because 22 + 8 reaches the row count.
    ''' </summary>
    Private Sub btDtlDn_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btDtlDn.ClickButtonArea, btHdrDn.ClickButtonArea
        Dim crtDG As DataGridView

        If Sender.Equals(btHdrDn) Then
            If dgLVItmHdr.Visible Then
                crtDG = dgLVItmHdr
            ElseIf dgLVPntHdr.Visible Then
                crtDG = dgLVPntHdr
            Else
                crtDG = dgLVTblHdr
            End If
        ElseIf Sender.Equals(btDtlDn) Then

            If dgLVItmHdr.Visible Then
                crtDG = dgLVItmDtl
            ElseIf dgLVPntHdr.Visible Then
                crtDG = dgLVPntDtl
            Else
                crtDG = dgLVTblDtl
            End If
        Else
            Exit Sub
        End If

        If crtDG.FirstDisplayedScrollingRowIndex = -1 Then
            Exit Sub
        ElseIf crtDG.FirstDisplayedScrollingRowIndex + crtDG.DisplayedRowCount(False) >= crtDG.RowCount Then
        Else
            crtDG.FirstDisplayedScrollingRowIndex += crtDG.DisplayedRowCount(False)
        End If
    End Sub


    ''' <summary>
    ''' Each header's selection change reloads only its own detail grid. During Load these calls
    ''' return early until _bInit is set.
    ''' </summary>
    Private Sub dgLVItmHdr_SelectionChanged(sender As Object, e As EventArgs) Handles dgLVItmHdr.SelectionChanged
        DispDetail_ItmDtl()
    End Sub

    Private Sub dgLVTblHdr_SelectionChanged(sender As Object, e As EventArgs) Handles dgLVTblHdr.SelectionChanged
        DispDetail_TblDtl()
    End Sub


    Private Sub dgLVPntHdr_SelectionChanged(sender As Object, e As EventArgs) Handles dgLVPntHdr.SelectionChanged
        DispDetail_PntDtl()
    End Sub


    ''' <summary>
    ''' Reprints one print record for the selected detail row. A user without the kitchen-receipt
    ''' permission bit in glUsrLevel must first pass frmTimeAttLog. Any result other than OK shows
    ''' the no-permission message and stops before anything is printed.
    ''' </summary>
    Private Sub btPrintKtn_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btPrintKtn.ClickButtonArea
        Dim dgLVDtl As DataGridView
        Dim dgLVHdr As DataGridView

        If (glUsrLevel And enumUsrLevel.LevelCanPrintKitchenReceipt) = 0 Then
            Using frmPerm As New frmTimeAttLog(clsTimeAtt.enumType.UserPermission, clsTimeAtt.enumLvlType.UsrLevel, enumUsrLevel.LevelCanPrintKitchenReceipt)
                If frmPerm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                    dlgMsgBox.ShowMsg(Me, mdGetLangString("Global", "NoPermissionToRePrintKitchenReceipt", ""), MsgBoxStyle.OkOnly)
                    Exit Sub
                End If
            End Using
        End If

        ' The visible detail grid decides the view. In the item and table views pnthdrid is the
        ' print record linked to the line; in the printer view it is the selected record itself.
        If dgLVItmDtl.Visible Then
            dgLVDtl = dgLVItmDtl
            dgLVHdr = dgLVItmHdr
        ElseIf dgLVTblDtl.Visible Then
            dgLVDtl = dgLVTblDtl
            dgLVHdr = dgLVTblHdr
        Else
            dgLVDtl = dgLVPntDtl
            dgLVHdr = dgLVPntHdr
        End If

        If dgLVHdr.SelectedRows.Count = 0 Then Exit Sub

        If dgLVDtl.SelectedRows.Count = 0 Then Exit Sub

        ' OrElse stops at Nothing or DBNull, so the <= 0 comparison only runs on a real value.
        ' Lines never sent to a printer have no pnthdrid and print nothing.
        If dgLVDtl.SelectedRows(0).Cells("pnthdrid").Value Is Nothing OrElse dgLVDtl.SelectedRows(0).Cells("pnthdrid").Value Is DBNull.Value OrElse dgLVDtl.SelectedRows(0).Cells("pnthdrid").Value <= 0 Then Exit Sub

        clsPrintDoc.KtnPrint(Me, dgLVDtl.SelectedRows(0).Cells("pnthdrid").Value, "", True)
    End Sub

    Private Sub btExit_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btExit.ClickButtonArea
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only the table view shows the print-list buttons, because those buttons read odrhdrid from
    ''' the table header grid.
    ''' </summary>
    Private Sub btViewTbl_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btViewTbl.ClickButtonArea
        dgLVItmHdr.Visible = False
        dgLVItmDtl.Visible = False
        dgLVTblHdr.Visible = True
        dgLVTblDtl.Visible = True
        dgLVPntHdr.Visible = False
        dgLVPntDtl.Visible = False
        btPrintOrderList.Visible = True
        btPrintKtnList.Visible = True
    End Sub

    ''' <summary>
    ''' Hides the print-list buttons, since the item grids carry no order header id to print from.
    ''' </summary>
    Private Sub btViewItem_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btViewItem.ClickButtonArea
        dgLVTblHdr.Visible = False
        dgLVTblDtl.Visible = False
        dgLVItmHdr.Visible = True
        dgLVItmDtl.Visible = True
        dgLVPntHdr.Visible = False
        dgLVPntDtl.Visible = False
        btPrintOrderList.Visible = False
        btPrintKtnList.Visible = False
    End Sub

    ''' <summary>
    ''' Shows the department grid and its print records. btPrintKtn still works here, through
    ''' pnthdrid in dgLVPntDtl.
    ''' </summary>
    Private Sub btViewPrinter_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btViewPrinter.ClickButtonArea
        dgLVTblHdr.Visible = False
        dgLVTblDtl.Visible = False
        dgLVItmHdr.Visible = False
        dgLVItmDtl.Visible = False
        dgLVPntHdr.Visible = True
        dgLVPntDtl.Visible = True
        btPrintOrderList.Visible = False
        btPrintKtnList.Visible = False
    End Sub

    ''' <summary>
    ''' Prints the order list for the selected open order. Nothing happens unless the table view is
    ''' showing, a row is selected and its odrhdrid is a positive value.
    ''' </summary>
    Private Sub btPrintOrderList_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btPrintOrderList.ClickButtonArea
        If dgLVTblHdr.Visible = True Then
            With dgLVTblHdr
                If .SelectedRows.Count = 0 Then Exit Sub

                If .SelectedRows(0).Cells("odrhdrid").Value Is DBNull.Value OrElse .SelectedRows(0).Cells("odrhdrid").Value <= 0 Then Exit Sub

                clsPrintShare.PrintOderList(Me, .SelectedRows(0).Cells("odrhdrid").Value, enumReceiptPaperType.UseDefault, "", "")
            End With
        End If
    End Sub



    ''' <summary>
    ''' Uses the same guards as the order-list print, but hands odrhdrid to
    ''' clsPrintShare.PrintKitchenList.
    ''' </summary>
    Private Sub btPrintKtnList_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btPrintKtnList.ClickButtonArea
        If dgLVTblHdr.Visible = True Then
            With dgLVTblHdr
                If .SelectedRows.Count = 0 Then Exit Sub

                If .SelectedRows(0).Cells("odrhdrid").Value Is DBNull.Value OrElse .SelectedRows(0).Cells("odrhdrid").Value <= 0 Then Exit Sub

                clsPrintShare.PrintKitchenList(Me, .SelectedRows(0).Cells("odrhdrid").Value, enumReceiptPaperType.UseDefault, "", "")
            End With
        End If
    End Sub
End Class

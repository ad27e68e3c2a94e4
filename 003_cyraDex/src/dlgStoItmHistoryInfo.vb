' Shows a history grid for a stock item and/or customer in one of three modes chosen through
' _nFormType before the dialog loads: sales lines, goods-receipt lines, or invoice lines the user
' can tick. Load styles the grid, then the mode's InitList routine adds columns to _dtList and
' binds a DataView over it, then the mode's query runs. btSearch reruns the same query using the
' current _nCstid and _nStoitmid, which btCustomer and btItem change through picker dialogs. Each
' query sends several SELECTs in one batch; the first result is merged into _dtList, and the later
' ones fill the name boxes only while those are blank.
Imports System.Data
Imports System.Data.SqlClient
Public Class dlgStoItmHistoryInfo

    ''' <summary>
    ''' The default value Non matches no branch in Load or btSearch_Click, so no columns are built
    ''' and no query runs.
    ''' </summary>
    Public Enum enumFormType
        Non
        Sales
        Purchase
        SalesInvoice
    End Enum

    ''' <summary>
    ''' Item filter, where 0 means no item. DoPurchaseSch, and DoSalesSch when not in header-room
    ''' mode, return without querying while it is 0. btItem_Click replaces it.
    ''' </summary>
    Public _nStoitmid As Integer = 0
    ''' <summary>
    ''' Customer filter, set by the caller or by btCustomer_Click. DoSalesInvoiceSch runs only when
    ''' it is non-zero. DoSalesSch puts it into its SQL even when it is 0.
    ''' </summary>
    Public _nCstid As Integer = 0
    ''' <summary>
    ''' In Sales mode, True lists whole receipts for the customer with a room column instead of
    ''' per-item lines, and hides the item picker.
    ''' </summary>
    Public _bIsHdrRoom As Boolean = False
    Public _nFormType As enumFormType = enumFormType.Non
    ''' <summary>
    ''' trndtlid values to show already ticked in SalesInvoice mode. The value may be Nothing or
    ''' empty.
    ''' </summary>
    Public _lstSelected As List(Of Integer)


    ''' <summary>
    ''' The only table behind the grid. Its columns are added once by the mode's InitList routine,
    ''' and each search clears and refills only its rows. Because every Merge uses
    ''' MissingSchemaAction.Ignore, query columns not added here are dropped.
    ''' </summary>
    Dim _dtList As New DataTable


    ''' <summary>
    ''' The order matters: the style is set first, then the columns are built and bound, and the
    ''' query runs last, so the Merge finds the schema in place.
    ''' </summary>
    Private Sub dlgStoItmHistoryInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = "Stock Item History"
        mdTools.mdChgCulture(Me, GetType(dlgStoItmHistoryInfo))
        mdUtil.mdEventLogging(Me, True)

        Call InitListStyle()
        ' Sales and Purchase modes only show history, so they hide OK. SalesInvoice leaves OK as
        ' designed.
        If _nFormType = enumFormType.Sales Then
            Call InitListSalesItem()
            btOk.Visible = False

            If _bIsHdrRoom = True Then
                txtStoItmName.Visible = False
                btItem.Visible = False
            End If

            Call DoSalesSch()
        ElseIf _nFormType = enumFormType.Purchase Then
            Call InitListPurchaseItem()
            btOk.Visible = False

            txtCustName.Visible = False
            btCustomer.Visible = False

            Call DoPurchaseSch()
        ElseIf _nFormType = enumFormType.SalesInvoice Then
            Call InitListSalesInvoiceItem()
            ' SalesInvoice reuses the item text box as a free-text filter for DoSalesInvoiceSch.
            ' It makes the box editable, hides the picker button and moves the search button into
            ' its place.
            Width = 800
            btCustomer.Visible = False
            txtStoItmName.Properties.ReadOnly = False
            btSearch.Left = btItem.Left
            btItem.Visible = False
            Call DoSalesInvoiceSch()
        End If

    End Sub

    ''' <summary>
    ''' Grid settings shared by all modes. The per-mode column setup adds to them afterwards.
    ''' </summary>
    Private Sub InitListStyle()
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True

        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.[False]

        dgLV.AllowUserToResizeRows = True
        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = False
        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False
        dgLV.AllowUserToDeleteRows = False
        dgLV.AllowUserToAddRows = False
        ' Rows auto-size to their content and wrap text, but are never shorter than 50 pixels.
        dgLV.RowTemplate.MinimumHeight = 50
        dgLV.ColumnHeadersVisible = True
        dgLV.ScrollBars = ScrollBars.Vertical
        dgLV.CellBorderStyle = DataGridViewCellBorderStyle.None
        dgLV.Font = New Font("Arial", 10, FontStyle.Regular, GraphicsUnit.Point)
        dgLV.CellBorderStyle = DataGridViewCellBorderStyle.[Single]

        ' Only SalesInvoice makes the grid editable, so the Tick checkbox can be toggled. That
        ' routine then sets every other visible column read-only one by one.
        If _nFormType = enumFormType.SalesInvoice Then
            dgLV.ReadOnly = False
        Else
            dgLV.ReadOnly = True
        End If

    End Sub

    Private Sub InitListSalesItem()

        ' The grid creates its columns from the table only while AutoGenerateColumns is still
        ' True. So the table columns are added first, the DataSource is bound next (Mono's grid
        ' adds no column for one added after binding), and only then is generation switched off.
        ' The Columns("...") lookups below depend on those generated columns.
        Dim dv As New DataView(_dtList)

        ' Header-room mode adds a room/order column. Item mode adds quantity and price instead, so
        ' the column lookups below must follow the same _bIsHdrRoom branch.
        _dtList.Columns.Add("trnhdrCreateDate", Type.GetType("System.DateTime"))
        _dtList.Columns.Add("trnhdrRcpStr", Type.GetType("System.String"))
        If _bIsHdrRoom = True Then
            _dtList.Columns.Add("OrderNoDisp", Type.GetType("System.String"))
        Else
            _dtList.Columns.Add("trndtlQty", Type.GetType("System.Decimal"))
            _dtList.Columns.Add("trndtlPrice", Type.GetType("System.Decimal"))
        End If

        dgLV.DataSource = dv
        dgLV.AutoGenerateColumns = False
        ' The date format is fixed as day/month/year whatever the UI culture, e.g. 5 March 2024
        ' shows as 05/03/2024.
        dgLV.Columns("trnhdrCreateDate").HeaderText = mdTools.mdGetLangString(Me.Name, "ReceiptDate", "")
        dgLV.Columns("trnhdrCreateDate").DefaultCellStyle.Format = "dd/MM/yyyy"

        dgLV.Columns("trnhdrRcpStr").HeaderText = mdTools.mdGetLangString(Me.Name, "ReceiptNo", "")

        If _bIsHdrRoom = True Then
            dgLV.Columns("OrderNoDisp").HeaderText = mdTools.mdGetLangString(Me.Name, "RoomNo", "")
        Else
            dgLV.Columns("trndtlPrice").HeaderText = mdTools.mdGetLangString(Me.Name, "Price", "")
            dgLV.Columns("trndtlPrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgLV.Columns("trndtlPrice").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            ' Shows two to four decimals with thousands separators: 1234.5 shows as "1,234.50" and
            ' 2.12345 as "2.1235".
            dgLV.Columns("trndtlPrice").DefaultCellStyle.Format = "#,##0.00##;-#,##0.00##"

            dgLV.Columns("trndtlQty").HeaderText = mdTools.mdGetLangString(Me.Name, "Qty", "")
            dgLV.Columns("trndtlQty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgLV.Columns("trndtlQty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            ' One optional decimal with no grouping: 3 shows as "3" and 2.5 as "2.5".
            dgLV.Columns("trndtlQty").DefaultCellStyle.Format = "##0.#"
        End If


        dgLV.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(232, Byte), Integer))

    End Sub

    ''' <summary>
    ''' This uses the same sequence as InitListSalesItem: add the columns, bind the view, then stop
    ''' generation before looking columns up by name.
    ''' </summary>
    Private Sub InitListSalesInvoiceItem()

        Dim dv As New DataView(_dtList)

        ' Typed Boolean so the generated column is a checkbox. The query fills it with CAST(0 as
        ' bit), so rows start unticked.
        _dtList.Columns.Add("Tick", Type.GetType("System.Boolean"))
        _dtList.Columns.Add("trnhdrCreateDate", Type.GetType("System.DateTime"))
        _dtList.Columns.Add("trnhdrRcpStr", Type.GetType("System.String"))
        _dtList.Columns.Add("stoitmCode", Type.GetType("System.String"))
        _dtList.Columns.Add("trndtlDesp1", Type.GetType("System.String"))
        _dtList.Columns.Add("trndtlQty", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("trndtlCNQty", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("trndtlBalQty", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("trndtlUOM", Type.GetType("System.String"))
        _dtList.Columns.Add("trndtlUOMRate", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("trndtlPrice", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("trndtlGSTCode", Type.GetType("System.String"))
        _dtList.Columns.Add("trndtlGSTPercent", Type.GetType("System.Decimal"))

        ' These ids are hidden but kept, so each row stays tied to its detail line. trndtlid is
        ' the key that _lstSelected is matched against.
        _dtList.Columns.Add("ktnid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("stoitmid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("trndtlid", Type.GetType("System.Int32"))

        _dtList.Columns.Add("trndtlClassificationCode", Type.GetType("System.String"))

        dgLV.DataSource = dv
        dgLV.AutoGenerateColumns = False
        dgLV.Columns("trndtlUOMRate").Visible = False
        dgLV.Columns("ktnid").Visible = False
        dgLV.Columns("stoitmid").Visible = False
        dgLV.Columns("trndtlid").Visible = False
        dgLV.Columns("trndtlClassificationCode").Visible = False

        dgLV.Columns("Tick").HeaderText = mdTools.mdGetLangString(Me.Name, "SELECT", "")
        ' The only column left editable, since the whole grid was made writable in InitListStyle.
        dgLV.Columns("Tick").ReadOnly = False

        dgLV.Columns("trnhdrCreateDate").HeaderText = mdTools.mdGetLangString(Me.Name, "ReceiptDate", "")
        dgLV.Columns("trnhdrCreateDate").DefaultCellStyle.Format = "dd/MM/yyyy"
        dgLV.Columns("trnhdrCreateDate").ReadOnly = True

        dgLV.Columns("trnhdrRcpStr").HeaderText = mdTools.mdGetLangString(Me.Name, "ReceiptNo", "")
        dgLV.Columns("trnhdrRcpStr").ReadOnly = True

        dgLV.Columns("stoitmCode").HeaderText = mdTools.mdGetLangString(Me.Name, "ItemCode", "")
        dgLV.Columns("stoitmCode").ReadOnly = True

        dgLV.Columns("trndtlDesp1").HeaderText = mdTools.mdGetLangString(Me.Name, "ItemName", "")
        dgLV.Columns("trndtlDesp1").ReadOnly = True

        dgLV.Columns("trndtlUOM").HeaderText = mdTools.mdGetLangString(Me.Name, "Unit", "")
        dgLV.Columns("trndtlUOM").ReadOnly = True

        dgLV.Columns("trndtlGSTCode").HeaderText = mdTools.mdGetLangString(Me.Name, "GSTCode", "")
        dgLV.Columns("trndtlGSTCode").ReadOnly = True

        dgLV.Columns("trndtlGSTPercent").HeaderText = mdTools.mdGetLangString(Me.Name, "GSTPercent", "")
        dgLV.Columns("trndtlGSTPercent").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("trndtlGSTPercent").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("trndtlGSTPercent").DefaultCellStyle.Format = "##0.####"
        dgLV.Columns("trndtlGSTPercent").ReadOnly = True

        dgLV.Columns("trndtlQty").HeaderText = mdTools.mdGetLangString(Me.Name, "InvQty", "")
        dgLV.Columns("trndtlQty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("trndtlQty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("trndtlQty").DefaultCellStyle.Format = "##0.#"
        dgLV.Columns("trndtlQty").ReadOnly = True

        dgLV.Columns("trndtlCNQty").HeaderText = mdTools.mdGetLangString(Me.Name, "CNQty", "")
        dgLV.Columns("trndtlCNQty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("trndtlCNQty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("trndtlCNQty").DefaultCellStyle.Format = "##0.#"
        dgLV.Columns("trndtlCNQty").ReadOnly = True

        dgLV.Columns("trndtlBalQty").HeaderText = mdTools.mdGetLangString(Me.Name, "BalQty", "")
        dgLV.Columns("trndtlBalQty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("trndtlBalQty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("trndtlBalQty").DefaultCellStyle.Format = "##0.#"
        dgLV.Columns("trndtlBalQty").ReadOnly = True

        dgLV.Columns("trndtlPrice").HeaderText = mdTools.mdGetLangString(Me.Name, "Price", "")
        dgLV.Columns("trndtlPrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("trndtlPrice").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Unlike Sales mode, invoice prices always show exactly four decimals, e.g. 12.5 shows as
        ' "12.5000".
        dgLV.Columns("trndtlPrice").DefaultCellStyle.Format = "#,##0.0000;-#,##0.0000"
        dgLV.Columns("trndtlPrice").ReadOnly = True

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(232, Byte), Integer))
    End Sub

    ''' <summary>
    ''' Builds the columns for goods-receipt lines. No editable column is set up, since
    ''' InitListStyle made the grid read-only for this mode.
    ''' </summary>
    Private Sub InitListPurchaseItem()

        Dim dv As New DataView(_dtList)

        _dtList.Columns.Add("gdRcvhdrDocDate", Type.GetType("System.DateTime"))
        _dtList.Columns.Add("gdRcvhdrRcpStr", Type.GetType("System.String"))
        _dtList.Columns.Add("gdRcvhdrInvNo", Type.GetType("System.String"))
        _dtList.Columns.Add("cstsprName", Type.GetType("System.String"))
        _dtList.Columns.Add("gdRcvdtlQty", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("unitName", Type.GetType("System.String"))
        _dtList.Columns.Add("gdRcvdtlUnitAmt", Type.GetType("System.Decimal"))

        dgLV.DataSource = dv
        dgLV.AutoGenerateColumns = False

        dgLV.Columns("gdRcvhdrDocDate").HeaderText = mdTools.mdGetLangString(Me.Name, "DocDate", "")
        dgLV.Columns("gdRcvhdrDocDate").DefaultCellStyle.Format = "dd/MM/yyyy"

        dgLV.Columns("gdRcvhdrRcpStr").HeaderText = mdTools.mdGetLangString(Me.Name, "DocNo", "")
        dgLV.Columns("gdRcvhdrInvNo").HeaderText = mdTools.mdGetLangString(Me.Name, "InvNo", "")
        dgLV.Columns("cstsprName").HeaderText = mdTools.mdGetLangString(Me.Name, "SupplierName", "")
        dgLV.Columns("unitName").HeaderText = mdTools.mdGetLangString(Me.Name, "Unit", "")

        dgLV.Columns("gdRcvdtlQty").HeaderText = mdTools.mdGetLangString(Me.Name, "Qty", "")
        dgLV.Columns("gdRcvdtlQty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("gdRcvdtlQty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("gdRcvdtlQty").DefaultCellStyle.Format = "##0.#"

        dgLV.Columns("gdRcvdtlUnitAmt").HeaderText = mdTools.mdGetLangString(Me.Name, "Price(ExclGST)", "")
        dgLV.Columns("gdRcvdtlUnitAmt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("gdRcvdtlUnitAmt").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Two fixed decimals with grouping, e.g. 1500 shows as "1,500.00".
        dgLV.Columns("gdRcvdtlUnitAmt").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(232, Byte), Integer))

    End Sub

    ''' <summary>
    ''' Builds one SQL batch separated by line breaks. The code reads ds.Tables(0) as the history
    ''' rows, Tables(1) as the customer name and, in item mode, Tables(2) as the item name.
    ''' </summary>
    Private Sub DoSalesSch()

        Dim szSQL As String = ""

        If _bIsHdrRoom = True Then
            szSQL = szSQL & " Select trnhdrRcpStr,trnhdrCreateDate,OrderNoDisp  from VTrnHdr where cstid=" & _nCstid & " order by trnhdrCreateDate desc " & vbCrLf
            szSQL = szSQL & " Select cstDispName from TCst where cstid=" & _nCstid & vbCrLf
        Else
            ' Returns before _dtList.Clear, so the grid keeps whatever rows it last showed.
            If _nStoitmid = 0 Then Exit Sub

            szSQL = szSQL & " Select trnhdrRcpStr,trnhdrCreateDate,trndtlPrice,trndtlQty,trndtlClassificationCode from VTrnFull where cstid=" & _nCstid & " and stoitmid=" & _nStoitmid & " order by trnhdrCreateDate desc " & vbCrLf
            szSQL = szSQL & " Select cstDispName from TCst where cstid=" & _nCstid & vbCrLf
            szSQL = szSQL & " Select stoitmName from TStoItmAcc where stoitmid=" & _nStoitmid & vbCrLf
        End If

        Dim ds As New DataSet
        mdSqlComm.mdSQLFillData(szSQL, ds, False, Nothing)
        ' Clear is needed because Merge into a table with no primary key only appends rows.
        ' Without it, each search would add to the previous results.
        _dtList.Clear()

        ' trndtlClassificationCode comes back from the query but has no column in Sales mode, so
        ' Ignore discards it.
        _dtList.Merge(ds.Tables(0), False, MissingSchemaAction.Ignore)

        ' Names are filled only while blank. After the first search, a name set by a picker button
        ' is never overwritten by the lookup.
        If txtCustName.Text = "" Then
            If ds.Tables(1).Rows.Count() > 0 Then
                If ds.Tables(1)(0)(0) Is DBNull.Value Then
                    txtCustName.Text = ""
                Else
                    txtCustName.Text = ds.Tables(1)(0)(0)
                End If
            End If
        End If

        If Not _bIsHdrRoom Then
            If txtStoItmName.Text = "" Then
                If ds.Tables(2).Rows.Count() > 0 Then
                    If ds.Tables(2)(0)(0) Is DBNull.Value Then
                        txtStoItmName.Text = ""
                    Else
                        txtStoItmName.Text = ds.Tables(2)(0)(0)
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Lists non-void type-4 transaction lines for the customer in the current branch (gnBchid),
    ''' with their credited and balance quantities.
    ''' </summary>
    Private Sub DoSalesInvoiceSch()

        ' The Integer is converted to Boolean here, so any non-zero customer id passes and 0 skips
        ' the whole search.
        If _nCstid Then
            Dim szSQL As String = ""

            Dim szTempC As String = ""
            Dim szC As String = ""

            ' The typed text is matched against the receipt number, line description and item code
            ' together. The pattern comes from mdSQLMakeSearchString.
            If Trim(txtStoItmName.EditValue) <> "" Then
                Dim szItmCode As String = txtStoItmName.EditValue

                szTempC = szTempC & " (trnhdrRcpStr LIKE N'" & mdSqlTSql.mdSQLMakeSearchString(szItmCode) & "' OR"
                szTempC = szTempC & " trndtlDesp1 LIKE N'" & mdSqlTSql.mdSQLMakeSearchString(szItmCode) & "' OR"
                szTempC = szTempC & " stoitmCode LIKE N'" & mdSqlTSql.mdSQLMakeSearchString(szItmCode) & "') "
            End If

            If szTempC <> "" Then szC = " AND " & szTempC

            ' trndtlCNQty sums the quantities of lines in the same branch whose trndtlCNRefid
            ' points at this line, and ISNULL gives 0 when there are none. trndtlBalQty adds that
            ' sum to the invoiced quantity. For example, 10 invoiced with referring lines summing
            ' to -3 gives CNQty -3 and BalQty 7.
            szSQL = szSQL & " Select CAST(0 as bit) as Tick, trnhdrRcpStr,trnhdrCreateDate,trndtlPrice,trndtlQty,stoitmCode,trndtlDesp1,trndtlUOM,trndtlUOMRate,trndtlGSTCode,trndtlGSTPercent,ktnid,stoitmid,trndtlid, " &
                 " (SELECT ISNULL(SUM(b.trndtlQty),0) FROM TTrnDtl as b where b.trndtlCNRefid=a.trndtlid and b.bchid=a.bchid) as trndtlCNQty, " &
                 " trndtlQty+(SELECT ISNULL(SUM(b.trndtlQty),0) FROM TTrnDtl as b where b.trndtlCNRefid=a.trndtlid and b.bchid=a.bchid) as trndtlBalQty," &
                 " trndtlClassificationCode " &
                 " from VTrnFullMapStoItm as a where cstid=" & _nCstid & " and trnhdrType=" & 4 & " and trnhdrVoidDate is null and bchid=" & gnBchid & " " & szC &
                 " order by trnhdrCreateDate desc " & vbCrLf

            szSQL = szSQL & " Select cstDispName from TCst where cstid=" & _nCstid & " and bchid=" & gnBchid & vbCrLf

            Dim ds As New DataSet
            mdSqlComm.mdSQLFillData(szSQL, ds, False, Nothing)
            _dtList.Clear()

            _dtList.Merge(ds.Tables(0), True, MissingSchemaAction.Ignore)

            If txtCustName.Text = "" Then
                If ds.Tables(1).Rows.Count() > 0 Then
                    If ds.Tables(1)(0)(0) Is DBNull.Value Then
                        txtCustName.Text = ""
                    Else
                        txtCustName.Text = ds.Tables(1)(0)(0)
                    End If
                End If
            End If

            ' Each listed trndtlid ticks the first matching row. Ids not found in the current
            ' results are skipped.
            If _lstSelected IsNot Nothing AndAlso _lstSelected.Count > 0 Then
                For n As Integer = 0 To _lstSelected.Count - 1
                    Dim dr() As DataRow
                    dr = _dtList.Select("trndtlid=" & _lstSelected.Item(n))
                    If dr.Length > 0 Then
                        dr(0)("Tick") = True
                    End If
                Next
                ' Accepting changes marks the pre-ticked rows as Unchanged, so only ticks the user
                ' makes afterwards show as modified.
                _dtList.AcceptChanges()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Goods-receipt lines of line type 1 for the item in the current branch, excluding voided
    ''' receipts. The customer is not used.
    ''' </summary>
    Private Sub DoPurchaseSch()

        Dim szSQL As String = ""

        ' With no item chosen nothing runs, and the grid keeps its previous rows.
        If _nStoitmid <> 0 Then
            szSQL = szSQL & " Select gdRcvhdrDocDate,gdRcvhdrRcpStr,gdRcvhdrInvNo,cstsprName,gdRcvdtlQty,unitName,gdRcvdtlUnitAmt  from VGdRcvFull " &
                            " where gdRcvhdrVoidDate is null and gdRcvhdrLineType=" & 1 & " and bchid=" & gnBchid & " and stoitmid=" & _nStoitmid &
                            " order by gdRcvhdrDocDate desc " & vbCrLf

            szSQL = szSQL & " Select stoitmName from TStoItmAcc where bchid=" & gnBchid & " and stoitmid=" & _nStoitmid & vbCrLf

            Dim ds As New DataSet
            mdSqlComm.mdSQLFillData(szSQL, ds, False, Nothing)
            _dtList.Clear()

            _dtList.Merge(ds.Tables(0), False, MissingSchemaAction.Ignore)

            If txtStoItmName.Text = "" Then
                If ds.Tables(1).Rows.Count() > 0 Then
                    If ds.Tables(1)(0)(0) Is DBNull.Value Then
                        txtStoItmName.Text = ""
                    Else
                        txtStoItmName.Text = ds.Tables(1)(0)(0)
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reruns the search for the current mode using the ids as they are now. Picking a customer or
    ''' item does not refresh the grid until this is clicked.
    ''' </summary>
    Private Sub btSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSearch.Click
        If _nFormType = enumFormType.Sales Then
            Call DoSalesSch()
        ElseIf _nFormType = enumFormType.Purchase Then
            Call DoPurchaseSch()
        ElseIf _nFormType = enumFormType.SalesInvoice Then
            Call DoSalesInvoiceSch()
        End If

    End Sub

    Private Sub btCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCustomer.Click

        Dim dlg As New dlgCstListSel

        ' 1 is the numeric value of DialogResult.OK. Cancelling leaves both the name and the id
        ' unchanged.
        If dlg.ShowDialog(Me) = 1 Then
            txtCustName.Text = dlg._szCstName
            _nCstid = dlg._id
        End If
        dlg.Dispose()
    End Sub

    Private Sub btItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btItem.Click

        Dim dlg As New dlgItmListSel
        dlg._bUseCost = False
        dlg._bShowAddNewItem = False
        dlg._bShowExpensesItem = False
        If dlg.ShowDialog(Me) = 1 Then
            ' Reads the choice straight from the picker's grid cells. If no row is selected, the
            ' previous item id and name stay.
            If dlg.dgLV.SelectedRows.Count > 0 Then
                _nStoitmid = dlg.dgLV.SelectedRows(0).Cells("stoitmid").Value
                txtStoItmName.Text = dlg.dgLV.SelectedRows(0).Cells("stoitmName").Value
            End If
        End If
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Sets the result before closing so the caller's ShowDialog returns Cancel.
    ''' </summary>
    Private Sub btCancel_Click(sender As Object, e As EventArgs) Handles btCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns OK with no checks, so any row ticks stay in _dtList for whoever holds the dialog.
    ''' </summary>
    Private Sub btOk_Click(sender As Object, e As EventArgs) Handles btOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class

''' <summary>
''' Sales invoice (TTrnHdr/TTrnDtl). _trnhdrid 0 writes a new invoice, to a customer (TCst) or,
''' for ViewType Franchise, to a franchise (a TBchInfo row that is not a branch); on OK _trnhdrid
''' holds the new id. An existing invoice is shown read-only and can be voided. Stock items leave
''' the stock when the invoice is saved and come back when it is voided. The number is the
''' InvoiceIssue prefix and running number. Each line carries the tax code and rate of its item
''' (SST code with SST, supply GST code with GST): the tax is added to the line, or with GST on
''' tax-inclusive prices taken out of it, rounded to the cent line by line.
''' </summary>
Public Class dlgSalesInvoice

    ''' <summary>
    ''' Which of the two kinds of invoice the dialog writes and shows; it is read in Load, item
    ''' selection and Save, so it must be set before the form is shown.
    ''' </summary>
    Public Enum ViewType
        Customer
        Franchise
    End Enum

    ''' <summary>
    ''' Read by Load to choose new or existing, by DispDetail and the void batch as the invoice key,
    ''' and set from the batch result only after a save succeeds.
    ''' </summary>
    Public _trnhdrid As Integer = 0
    Public _nViewType As ViewType = ViewType.Customer

    ''' <summary>
    ''' Set by the customer picker or from the stored header; Save refuses a customer invoice unless
    ''' it is above 1, and writes 1 itself for a franchise invoice.
    ''' </summary>
    Private _nCstid As Integer = 0
    ''' <summary>
    ''' Backs the grid. Rows removed with btDelItem keep the Deleted state until AcceptChanges, so
    ''' every loop over it skips them before reading fields.
    ''' </summary>
    Private _dtList As New DataTable
    Private _dtFranchise As New DataTable
    ''' <summary>
    ''' True when the loaded header has a void date; it hides the void button and makes btVoid_Click
    ''' return at once.
    ''' </summary>
    Private _bVoided As Boolean = False

    Private Sub dlgSalesInvoice_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgSalesInvoice))
        If _nViewType = ViewType.Franchise Then
            Me.Text = mdTools.mdGetLangString(Me.Name, "TitleFranchise", "Sales Invoice (Franchise)")
        Else
            Me.Text = mdTools.mdGetLangString(Me.Name, "Title", "Sales Invoice")
        End If

        lbCst.Visible = (_nViewType = ViewType.Customer)
        txtCst.Visible = (_nViewType = ViewType.Customer)
        btSelCst.Visible = (_nViewType = ViewType.Customer)
        lbFranchise.Visible = (_nViewType = ViewType.Franchise)
        cbFranchise.Visible = (_nViewType = ViewType.Franchise)
        ' The franchise list is limited to non-branch TBchInfo rows of the current branch, and its
        ' value is the bchinfoid that Save stores as trnhdrFranchiseId.
        If _nViewType = ViewType.Franchise Then
            mdSQLFillParam(" SELECT bchinfoid, bchinfoName FROM TBchInfo WHERE bchinfoIsBranch=0 AND bchid=@bchid ORDER BY bchinfoName ", _dtFranchise, "@bchid", gnBchid)
            cbFranchise.DataSource = _dtFranchise
            cbFranchise.DisplayMember = "bchinfoName"
            cbFranchise.ValueMember = "bchinfoid"
        End If

        ' InitList has to run before DispDetail, because DispDetail adds rows to _dtList by column
        ' position.
        InitList()
        lbVoid.Visible = False
        ' With id 0 the form stays editable and shows "(New)" until the batch returns the real
        ' number; otherwise it is filled from the database and locked.
        If _trnhdrid = 0 Then
            txtDocNo.Text = mdTools.mdGetLangString("Global", "New", "(New)")
            dpDocDate.Value = Today
            btVoid.Visible = False
        Else
            DispDetail()
            SetReadOnly()
        End If
    End Sub

    Private Sub InitList()
        ' The column order here is the order of the positional values in the Rows.Add calls of
        ' DispDetail and btAddItem; inserting or moving a column shifts every value after it.
        _dtList.Columns.Add("trndtlid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("stoitmid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("ktnid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("stoitmCode", Type.GetType("System.String"))
        _dtList.Columns.Add("trndtlDesp1", Type.GetType("System.String"))
        _dtList.Columns.Add("trndtlUOM", Type.GetType("System.String"))
        _dtList.Columns.Add("trndtlQty", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("trndtlPrice", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("trndtlLineAmt", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("UnitCost", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("trndtlGSTCode", Type.GetType("System.String"))
        _dtList.Columns.Add("trndtlGSTPercent", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("trndtlGSTAmt", Type.GetType("System.Decimal"))

        dgLV.RowHeadersVisible = False
        dgLV.AllowUserToResizeRows = False
        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        ' Binding after the columns exist lets the grid generate one column per DataTable column,
        ' which the lines below then hide, caption and format by name.
        dgLV.DataSource = _dtList
        ' Ids, unit cost and tax rate stay hidden but are needed for recalculation, Save and Void.
        dgLV.Columns("trndtlid").Visible = False
        dgLV.Columns("stoitmid").Visible = False
        dgLV.Columns("ktnid").Visible = False
        dgLV.Columns("UnitCost").Visible = False
        dgLV.Columns("trndtlGSTPercent").Visible = False
        dgLV.Columns("trndtlGSTCode").HeaderText = mdTools.mdGetLangString(Me.Name, "TaxCode", "Tax Code")
        dgLV.Columns("trndtlGSTAmt").HeaderText = mdTools.mdGetLangString(Me.Name, "Tax", "Tax")
        dgLV.Columns("stoitmCode").HeaderText = mdTools.mdGetLangString(Me.Name, "ItemCode", "Item Code")
        dgLV.Columns("trndtlDesp1").HeaderText = mdTools.mdGetLangString(Me.Name, "Description", "Description")
        dgLV.Columns("trndtlUOM").HeaderText = mdTools.mdGetLangString(Me.Name, "UOM", "UOM")
        dgLV.Columns("trndtlQty").HeaderText = mdTools.mdGetLangString(Me.Name, "Qty", "Qty")
        dgLV.Columns("trndtlPrice").HeaderText = mdTools.mdGetLangString(Me.Name, "UnitPrice", "Unit Price")
        dgLV.Columns("trndtlLineAmt").HeaderText = mdTools.mdGetLangString(Me.Name, "Amount", "Amount")
        For Each szCol As String In New String() {"trndtlQty", "trndtlPrice", "trndtlLineAmt", "trndtlGSTAmt"}
            dgLV.Columns(szCol).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Next
        dgLV.Columns("trndtlPrice").DefaultCellStyle.Format = "#,##0.00"
        dgLV.Columns("trndtlLineAmt").DefaultCellStyle.Format = "#,##0.00"
        dgLV.Columns("trndtlGSTAmt").DefaultCellStyle.Format = "#,##0.00"
        ' Only quantity and unit price are left editable; amount and tax are derived from them in
        ' dgLV_CellEndEdit.
        For Each szCol As String In New String() {"stoitmCode", "trndtlDesp1", "trndtlUOM", "trndtlLineAmt", "trndtlGSTCode", "trndtlGSTAmt"}
            dgLV.Columns(szCol).ReadOnly = True
        Next
    End Sub

    Private Sub DispDetail()
        Dim ds As New DataSet
        ' Four result sets in order: the header as shown, the raw customer and franchise ids, the
        ' lines in their saved trndtlIndex order, and the ktnid of each line.
        mdSQLFillParam(" SELECT * FROM VTrnHdr WHERE trnhdrid=@trnhdrid AND bchid=@bchid; " & vbCrLf &
                       " SELECT cstid, trnhdrFranchiseId FROM TTrnHdr WHERE trnhdrid=@trnhdrid AND bchid=@bchid; " & vbCrLf &
                       " SELECT trndtlid, stoitmid, stoitmCode, trndtlDesp1, trndtlUOM, trndtlQty, trndtlPrice, trndtlRcpLineAmt, trndtlCost, trndtlGSTCode, trndtlGSTPercent, trndtlGSTAmt FROM VTrnFullMapStoItm WHERE trnhdrid=@trnhdrid AND bchid=@bchid ORDER BY trndtlIndex; " & vbCrLf &
                       " SELECT trndtlid, ktnid FROM TTrnDtl WHERE trnhdrid=@trnhdrid AND bchid=@bchid; ", ds, "@trnhdrid", _trnhdrid, "@bchid", gnBchid)
        ' If any set is missing or the header is not found, the fields keep their defaults, but
        ' Load still calls SetReadOnly.
        If ds.Tables.Count < 4 OrElse ds.Tables(0).Rows.Count = 0 Then Exit Sub
        Dim dr As DataRow = ds.Tables(0).Rows(0)
        txtDocNo.Text = mdUtil.mdStr(dr("trnhdrRcpStr"))
        If dr("trnhdrCreateDate") IsNot DBNull.Value Then dpDocDate.Value = dr("trnhdrCreateDate")
        txtRefNo.Text = mdUtil.mdStr(dr("trnhdrRefNo"))
        txtRemarks.Text = mdUtil.mdStr(dr("trnhdrRemarks"))
        txtCst.Text = mdUtil.mdStr(dr("cstDispName"))
        ' Any non-null void date counts as voided.
        _bVoided = dr("trnhdrVoidDate") IsNot DBNull.Value
        lbVoid.Visible = _bVoided

        If ds.Tables(1).Rows.Count > 0 Then
            _nCstid = CInt(mdUtil.mdVal(ds.Tables(1).Rows(0)("cstid")))
            ' Selecting by value only shows the franchise if that id is in the list loaded in
            ' Load.
            If _nViewType = ViewType.Franchise Then cbFranchise.SelectedValue = CInt(mdUtil.mdVal(ds.Tables(1).Rows(0)("trnhdrFranchiseId")))
        End If

        For Each drDtl As DataRow In ds.Tables(2).Rows
            ' Lines without a matching ktnid row get 0.
            Dim aryKtn() As DataRow = ds.Tables(3).Select("trndtlid=" & drDtl("trndtlid"))
            Dim decQty As Decimal = CDec(mdUtil.mdVal(drDtl("trndtlQty")))
            ' The amount column is loaded from trndtlRcpLineAmt, which Save writes as the amount
            ' as entered (qty × price). UnitCost is derived back from the stored line cost: a cost
            ' of 30.00 on qty 3 gives 10.00, and qty 0 gives 0 so nothing is divided by zero.
            _dtList.Rows.Add(drDtl("trndtlid"), drDtl("stoitmid"), If(aryKtn.Length > 0, aryKtn(0)("ktnid"), 0), drDtl("stoitmCode"), drDtl("trndtlDesp1"), drDtl("trndtlUOM"),
                             decQty, drDtl("trndtlPrice"), drDtl("trndtlRcpLineAmt"), If(decQty = 0, 0D, CDec(mdUtil.mdVal(drDtl("trndtlCost"))) / decQty),
                             mdUtil.mdStr(drDtl("trndtlGSTCode")), CDec(mdUtil.mdVal(drDtl("trndtlGSTPercent"))), CDec(mdUtil.mdVal(drDtl("trndtlGSTAmt"))))
        Next
        ' The loaded rows become Unchanged, so they count as the stored state rather than
        ' additions.
        _dtList.AcceptChanges()
        CalTotal()
        clsLV.LVAutoColumn(dgLV)
    End Sub

    ''' <summary>
    ''' An existing invoice cannot be edited, only closed or voided. The void button is also hidden
    ''' once the invoice is voided.
    ''' </summary>
    Private Sub SetReadOnly()
        dgLV.ReadOnly = True
        btSelCst.Enabled = False
        cbFranchise.Enabled = False
        dpDocDate.Enabled = False
        txtRefNo.ReadOnly = True
        txtRemarks.ReadOnly = True
        btAddItem.Enabled = False
        btDelItem.Enabled = False
        OK_Button.Visible = False
        btVoid.Visible = Not _bVoided
        Cancel_Button.Text = mdTools.mdGetLangString("Global", "Close", "Close")
    End Sub

    ''' <summary>
    ''' The tax of a line amount at a rate: added on top, or with GST on tax-inclusive prices the
    ''' part of it that is tax (106.00 at 6% has 6.00 in it), rounded to the cent.
    ''' </summary>
    Public Shared Function LineTax(ByVal decAmt As Decimal, ByVal decPercent As Decimal) As Decimal
        ' The inclusive formula applies only when GST is on, SST is off and prices include tax.
        ' For example, 106.00 at 6% gives 106 × 6 / 106 = 6.00. Otherwise the tax is added on top:
        ' 100.00 at 6% gives 6.00. Halves round away from zero, so 0.125 becomes 0.13.
        If gbUseGST AndAlso Not gbUseSST AndAlso gbTaxInclusive Then Return Math.Round(decAmt * decPercent / (100D + decPercent), 2, MidpointRounding.AwayFromZero)
        Return Math.Round(decAmt * decPercent / 100D, 2, MidpointRounding.AwayFromZero)
    End Function

    ''' <summary>
    ''' The line amount without its tax: the same, unless the tax is in the price.
    ''' </summary>
    Public Shared Function LineNet(ByVal decAmt As Decimal, ByVal decTax As Decimal) As Decimal
        ' This uses the same three-flag test as LineTax, so a line's net and tax always add back
        ' to its inclusive amount: 106.00 less 6.00 gives 100.00.
        If gbUseGST AndAlso Not gbUseSST AndAlso gbTaxInclusive Then Return decAmt - decTax
        Return decAmt
    End Function

    ''' <summary>
    ''' The displayed total is net plus tax, so both modes show the price the customer pays. An
    ''' inclusive line of 106.00 gives net 100.00, tax 6.00 and total 106.00. An exclusive line of
    ''' 100.00 at 6% gives net 100.00, tax 6.00 and total 106.00.
    ''' </summary>
    Private Sub CalTotal()
        Dim decNet As Decimal = 0
        Dim decTax As Decimal = 0
        For Each dr As DataRow In _dtList.Rows
            ' Reading a field of a Deleted DataRow throws, so these rows must be skipped.
            If dr.RowState = DataRowState.Deleted Then Continue For
            decTax += CDec(mdUtil.mdVal(dr("trndtlGSTAmt")))
            decNet += LineNet(CDec(mdUtil.mdVal(dr("trndtlLineAmt"))), CDec(mdUtil.mdVal(dr("trndtlGSTAmt"))))
        Next
        txtTax.Text = decTax.ToString("#,##0.00")
        txtTotal.Text = (decNet + decTax).ToString("#,##0.00")
    End Sub

    Private Sub btSelCst_Click(sender As Object, e As EventArgs) Handles btSelCst.Click
        Dim frmSel As New dlgCstListSel
        ' Only an OK result changes the customer; a cancelled pick keeps the previous one.
        If frmSel.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            _nCstid = frmSel._id
            txtCst.Text = frmSel._szCstName
        End If
    End Sub

    Private Sub btAddItem_Click(sender As Object, e As EventArgs) Handles btAddItem.Click
        Dim dlgLs As New dlgItmListSel
        ' The item picker is opened in franchise or sales mode to match this invoice's kind.
        dlgLs._nViewType = If(_nViewType = ViewType.Franchise, dlgItmListSel.enumViewType.Franchise, dlgItmListSel.enumViewType.Sales)
        If dlgLs.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        ' Each selected item becomes its own line with quantity 1, so its amount is its price, and
        ' its tax is computed at once from that price.
        For i As Integer = 0 To dlgLs.dgLV.SelectedRows.Count - 1
            Dim row As DataGridViewRow = dlgLs.dgLV.SelectedRows(i)
            Dim decPrice As Decimal = CDec(mdUtil.mdVal(row.Cells("stoitmPrice").Value))
            Dim szTaxCode As String = ""
            Dim decTaxPercent As Decimal = 0
            ' SST takes precedence when both taxes are on. With neither on, the code is empty and
            ' the rate is 0, so LineTax returns 0.
            If gbUseSST Then
                szTaxCode = mdUtil.mdStr(row.Cells("sstaccCode").Value)
                decTaxPercent = CDec(mdUtil.mdVal(row.Cells("sstaccPercent").Value))
            ElseIf gbUseGST Then
                szTaxCode = mdUtil.mdStr(row.Cells("stoitmGSTSpyCode").Value)
                decTaxPercent = CDec(mdUtil.mdVal(row.Cells("stoitmGSTSpyPercent").Value))
            End If
            ' A trndtlid of 0 marks a line not yet stored. UnitCost is taken from the item's
            ' stoitmMvAvg at the time it is picked, and Save uses it for cost, profit and the
            ' stock movement.
            _dtList.Rows.Add(0, row.Cells("stoitmid").Value, row.Cells("ktnid").Value, row.Cells("stoitmCode").Value, row.Cells("stoitmName").Value, row.Cells("UnitName").Value,
                             1D, decPrice, decPrice, CDec(mdUtil.mdVal(row.Cells("stoitmMvAvg").Value)), szTaxCode, decTaxPercent, LineTax(decPrice, decTaxPercent))
        Next
        CalTotal()
        clsLV.LVAutoColumn(dgLV)
    End Sub

    Private Sub btDelItem_Click(sender As Object, e As EventArgs) Handles btDelItem.Click
        ' Delete on a row added since loading removes it outright; on a loaded row it only marks
        ' it Deleted.
        For Each row As DataGridViewRow In dgLV.SelectedRows
            CType(row.DataBoundItem, DataRowView).Row.Delete()
        Next
        CalTotal()
    End Sub

    Private Sub dgLV_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgLV.CellEndEdit
        ' A negative row index means no data row was edited, so there is nothing to recalculate.
        If e.RowIndex < 0 Then Exit Sub
        Dim dr As DataRow = CType(dgLV.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
        ' The amount is rebuilt from quantity and price after each edit. Math.Round with no mode
        ' rounds halves to even, so 2.125 becomes 2.12.
        dr("trndtlLineAmt") = Math.Round(CDec(mdUtil.mdVal(dr("trndtlQty"))) * CDec(mdUtil.mdVal(dr("trndtlPrice"))), 2)
        ' The tax is recomputed from the new amount at the line's stored rate, not the item's
        ' current rate.
        dr("trndtlGSTAmt") = LineTax(CDec(dr("trndtlLineAmt")), CDec(mdUtil.mdVal(dr("trndtlGSTPercent"))))
        CalTotal()
    End Sub

    ''' <summary>
    ''' Raised when typed text cannot be stored in the bound column, such as letters in a Decimal
    ''' quantity. Cancelling keeps the cell in edit so the value can be corrected.
    ''' </summary>
    Private Sub dgLV_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgLV.DataError
        MsgBox(mdTools.mdGetLangString("Global", "InvalidValue", "Invalid value."), MsgBoxStyle.Exclamation)
        e.Cancel = True
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' EndEdit commits a cell still being edited, which fires CellEndEdit so amount and tax are
        ' current before Save reads them.
        dgLV.EndEdit()
        If Not Save() Then Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Variables the stock movement batch of clsStoTrans.InsertStoTrans needs.
    ''' </summary>
    Private Shared Sub DeclareStoTransVar(ByRef szSQL As String)
        ' T-SQL allows a variable to be declared only once per batch, so this is called once,
        ' before any loop that appends stock movements.
        szSQL &= " declare @stoitmid int " & vbCrLf
        szSQL &= " declare @StoTransid int " & vbCrLf
        szSQL &= " declare @stoitmMvAvg money " & vbCrLf
        szSQL &= " declare @NewstoitmMvAvg money " & vbCrLf
        szSQL &= " declare @QtyLeft float " & vbCrLf
        szSQL &= " declare @QtyTotal float " & vbCrLf
        szSQL &= " DECLARE @tmpTrans table (rowno int, StoTransQty float, StoTransCost money, trnhdrid int, trndtlid int, StoTransid int) " & vbCrLf
        szSQL &= " DECLARE @NumberRecords int " & vbCrLf
        szSQL &= " DECLARE @RowCount int " & vbCrLf
        szSQL &= " DECLARE @tmpQty float " & vbCrLf
        szSQL &= " DECLARE @StoQty float " & vbCrLf
    End Sub

    ''' <summary>
    ''' One batch under an application lock: header, lines and their stock movements, and the
    ''' running number. The ids are the branch's highest plus one.
    ''' </summary>
    Private Function Save() As Boolean
        Dim nFranchiseId As Integer = 0
        ' A franchise invoice needs a selected franchise and is stored with customer id 1. A
        ' customer invoice is refused while the id is 0 or 1.
        If _nViewType = ViewType.Franchise Then
            If cbFranchise.SelectedValue Is Nothing Then
                MsgBox(mdTools.mdGetLangString(Me.Name, "FranchiseCannotEmpty", "Franchise cannot empty."), MsgBoxStyle.Exclamation)
                Return False
            End If
            nFranchiseId = CInt(cbFranchise.SelectedValue)
            _nCstid = 1
        ElseIf _nCstid <= 1 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "CustomerCannotEmpty", "Customer cannot empty."), MsgBoxStyle.Exclamation)
            Return False
        End If

        Dim lstRow As New List(Of DataRow)
        For Each dr As DataRow In _dtList.Rows
            If dr.RowState = DataRowState.Deleted Then Continue For
            ' A quantity of zero or less stops the save and names the line by its description; the
            ' valid lines are gathered in lstRow in grid order.
            If CDec(mdUtil.mdVal(dr("trndtlQty"))) <= 0 Then
                MsgBox(mdTools.mdGetLangString("Global", "QtyCannotEmpty", "Qty cannot empty.") & " " & dr("trndtlDesp1"), MsgBoxStyle.Exclamation)
                Return False
            End If
            lstRow.Add(dr)
        Next
        If lstRow.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItem", "No item."), MsgBoxStyle.Exclamation)
            Return False
        End If

        ' These totals are rebuilt the same way as in CalTotal, with the cost added. For example,
        ' 3 units at UnitCost 10.00 add 30.00.
        Dim decNet As Decimal = 0
        Dim decTax As Decimal = 0
        Dim decCost As Decimal = 0
        For Each dr As DataRow In lstRow
            decTax += CDec(mdUtil.mdVal(dr("trndtlGSTAmt")))
            decNet += LineNet(CDec(mdUtil.mdVal(dr("trndtlLineAmt"))), CDec(mdUtil.mdVal(dr("trndtlGSTAmt"))))
            decCost += CDec(mdUtil.mdVal(dr("trndtlQty"))) * CDec(mdUtil.mdVal(dr("UnitCost")))
        Next
        Dim decTotal As Decimal = decNet + decTax
        ' The transaction type follows the view type, and both kinds draw numbers from the same
        ' InvoiceIssue prefix row.
        Dim nTrnType As Integer = If(_nViewType = ViewType.Franchise, CInt(enumTrnType.SalesFranchInvoice), CInt(enumTrnType.trnSalesInvoice))
        Dim nDocid As Integer = CInt(enumDocPrefix.InvoiceIssue)

        ' The whole save is one T-SQL text. Every user value goes in as a parameter through
        ' mdSQLAddParam, which appends to aParam and returns the placeholder to embed.
        Dim szSQL As String = ""
        Dim aParam As New List(Of Object)
        szSQL &= " declare @trnhdrid int " & vbCrLf
        szSQL &= " declare @trndtlid int " & vbCrLf
        szSQL &= " declare @refid int " & vbCrLf
        szSQL &= " declare @docPrefix nvarchar(10) " & vbCrLf
        szSQL &= " declare @docUserNameid int " & vbCrLf
        szSQL &= " declare @docItemNameid int " & vbCrLf
        szSQL &= " declare @docUnitNameid int " & vbCrLf
        szSQL &= " declare @docCatNameid int " & vbCrLf
        DeclareStoTransVar(szSQL)
        szSQL &= " begin transaction " & vbCrLf
        ' The lock is exclusive and owned by the transaction, so it is released at commit or
        ' rollback. Saves that ask for this resource run one at a time through reading and bumping
        ' the number; after 10 seconds of waiting the request gives up.
        szSQL &= " EXEC sp_getapplock @Resource='mutexSQLTrnHdr', @LockMode='Exclusive', @LockOwner='Transaction', @LockTimeout=10000 " & vbCrLf
        ' The prefix and running number are read for this document type and branch. With no
        ' matching row, ISNULL makes the prefix empty and the number 1.
        szSQL &= " SELECT @docPrefix=docPrefix, @refid=docRunningNo FROM TDocPrefix WHERE docid=" & mdSQLAddParam(aParam, nDocid) & " AND bchid=" & mdSQLAddParam(aParam, gnBchid) & vbCrLf
        szSQL &= " SET @docPrefix=ISNULL(@docPrefix,'') " & vbCrLf
        szSQL &= " SET @refid=ISNULL(@refid,0)+1 " & vbCrLf
        ' The ids as the front POS takes them (TDocPrefix docid 1 keeps the last ones); each line adds one to @trndtlid.
        clsDBExec.SQLLastIdTransaction(szSQL, True)
        ' The decrement is undone by the increment at the top of each line, so the first line gets
        ' the @trndtlid value left by the call above.
        szSQL &= " SET @trndtlid=@trndtlid-1 " & vbCrLf
        ' Resolves the user name to a document name id, which is used for the creator, the biller
        ' and each line's order user.
        clsDBExec.SQLGetDocName(szSQL, "@docUserNameid", mdSQLAddParam(aParam, glUsrName), True)

        Dim szFields As String = ""
        Dim szValues As String = ""
        Dim szSet As String = ""
        ' Each call appends one column and its value expression. A value is either a SQL
        ' expression such as @trnhdrid or GETDATE(), or a parameter placeholder.
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrid", "@trnhdrid", szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "bchid", mdSQLAddParam(aParam, gnBchid), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstid", mdSQLAddParam(aParam, _nCstid), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrFranchiseId", mdSQLAddParam(aParam, nFranchiseId), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrType", mdSQLAddParam(aParam, nTrnType), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrRcpPrfx", "@docPrefix", szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrRcpid", "@refid", szSet, True)
        ' RIGHT keeps the last six characters of the zero-padded number, so prefix "AB" with
        ' number 42 gives "AB000042".
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrRcpStr", "@docPrefix + RIGHT('000000' + CAST(@refid AS varchar(6)), 6)", szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrRefNo", mdSQLAddParam(aParam, txtRefNo.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrRemarks", mdSQLAddParam(aParam, txtRemarks.Text.Trim), szSet, True)
        ' Only the date part of the picker is stored in both date columns; the exact time is taken
        ' separately from GETDATE().
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrCreateDate", mdSQLAddParam(aParam, dpDocDate.Value.Date), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrDateTrans", mdSQLAddParam(aParam, dpDocDate.Value.Date), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrCreateDateTime", "GETDATE()", szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrCreateUserDocid", "@docUserNameid", szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrBillUserDocid", "@docUserNameid", szSet, True)
        ' Gross is stored net of tax, the total and round amount are net plus tax, and rounding is
        ' 0. For example, 100.00 net and 6.00 tax store gross 100.00 and total 106.00.
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrGrossAmt", mdSQLAddParam(aParam, decNet), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrTaxFee", mdSQLAddParam(aParam, decTax), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrTotalAmt", mdSQLAddParam(aParam, decTotal), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrRoundAmt", mdSQLAddParam(aParam, decTotal), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrRounding", mdSQLAddParam(aParam, 0), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrCost", mdSQLAddParam(aParam, decCost), szSet, True)
        ' Profit is net less cost, so tax never counts as profit.
        mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrProfit", mdSQLAddParam(aParam, decNet - decCost), szSet, True)
        ' These header columns are all written as 0 on every invoice this form saves.
        For Each szZero As String In New String() {"trnhdrTaxPercent", "trnhdrServiceFee", "trnhdrServicePercent", "trnhdrPax", "trnhdrHide", "trnhdrPymType", "trnhdrPymRecvAmt", "trnhdrPymChgAmt",
                                                   "trnhdrMinusAmtBeforeTax", "trnhdrMinusAmtAfterTax", "trnhdrPointPrice", "trnhdrCstSchType", "trnhdrTaxType", "trnhdrMachineNameid", "trnhdrDevNameDocid",
                                                   "trnhdrOrderNoDocid", "trnhdrPymNoDocid", "trnhdrVoidUserDocid", "trnhdrDpstRefid", "trnknkoffid"}
            mdDBUtil.mdDBInstString(szFields, szValues, szZero, mdSQLAddParam(aParam, 0), szSet, True)
        Next
        ' Appends the header INSERT to the batch text; nothing is executed until
        ' mdSQLTransEndRetParam.
        mdSqlTSql.mdSQLTransInsert(szSQL, "TTrnHdr", szFields, szValues)

        ' trndtlIndex counts from 1 in grid order, and DispDetail sorts lines by it.
        Dim nIndex As Integer = 0
        For Each dr As DataRow In lstRow
            nIndex += 1
            Dim decQty As Decimal = CDec(mdUtil.mdVal(dr("trndtlQty")))
            Dim decUnitCost As Decimal = CDec(mdUtil.mdVal(dr("UnitCost")))
            Dim decAmt As Decimal = CDec(mdUtil.mdVal(dr("trndtlLineAmt")))
            Dim decLineTax As Decimal = CDec(mdUtil.mdVal(dr("trndtlGSTAmt")))
            Dim decLineNet As Decimal = LineNet(decAmt, decLineTax)
            ' Each line takes the next detail id, and @stoitmid is set first because the category
            ' lookups below read it.
            szSQL &= " SET @trndtlid=@trndtlid+1 " & vbCrLf
            szSQL &= " SET @stoitmid=" & mdSQLAddParam(aParam, CInt(mdUtil.mdVal(dr("stoitmid")))) & vbCrLf
            ' Description and unit are stored as document name ids, not as text on the line.
            clsDBExec.SQLGetDocName(szSQL, "@docItemNameid", mdSQLAddParam(aParam, mdUtil.mdStr(dr("trndtlDesp1"))), True)
            clsDBExec.SQLGetDocName(szSQL, "@docUnitNameid", mdSQLAddParam(aParam, mdUtil.mdStr(dr("trndtlUOM"))), True)
            ' The category is the stock item's, as the front POS's sale keeps it.
            clsDBExec.SQLGetDocName(szSQL, "@docCatNameid", "(SELECT stoitmCatName FROM VStoItmAcc WHERE stoitmid=@stoitmid AND bchid=" & mdSQLAddParam(aParam, gnBchid) & ")", True)

            szFields = ""
            szValues = ""
            szSet = ""
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlid", "@trndtlid", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trnhdrid", "@trnhdrid", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "bchid", mdSQLAddParam(aParam, gnBchid), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "stoitmid", "@stoitmid", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "ktnid", mdSQLAddParam(aParam, CInt(mdUtil.mdVal(dr("ktnid")))), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlIndex", mdSQLAddParam(aParam, nIndex), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlLineType", mdSQLAddParam(aParam, CInt(enumTrnDtlLineType.LineSto)), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlDesp1id", "@docItemNameid", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlRcpNameid", "@docItemNameid", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlUOMDocid", "@docUnitNameid", szSet, True)
            ' The category id falls back to 0 when the item has no TStoItmAcc row for this branch.
            mdDBUtil.mdDBInstString(szFields, szValues, "catitmid", "ISNULL((SELECT stoitmCatid FROM TStoItmAcc WHERE stoitmid=@stoitmid AND bchid=" & mdSQLAddParam(aParam, gnBchid) & "),0)", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlCatNameid", "@docCatNameid", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlUOMRate", mdSQLAddParam(aParam, 1), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlQty", mdSQLAddParam(aParam, decQty), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlPrice", mdSQLAddParam(aParam, CDec(mdUtil.mdVal(dr("trndtlPrice")))), szSet, True)
            ' trndtlLineAmt holds the net, trndtlRcpLineAmt the amount as entered, and
            ' trndtlGSTLineAmt net plus tax. An inclusive line of 106.00 at 6% stores 100.00,
            ' 106.00 and 106.00. An exclusive line of 100.00 stores 100.00, 100.00 and 106.00.
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlLineAmt", mdSQLAddParam(aParam, decLineNet), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlRcpLineAmt", mdSQLAddParam(aParam, decAmt), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlGSTCode", mdSQLAddParam(aParam, mdUtil.mdStr(dr("trndtlGSTCode"))), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlGSTPercent", mdSQLAddParam(aParam, CDec(mdUtil.mdVal(dr("trndtlGSTPercent")))), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlGSTAmt", mdSQLAddParam(aParam, decLineTax), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlGSTLineAmt", mdSQLAddParam(aParam, decLineNet + decLineTax), szSet, True)
            ' Each line records whether its price included tax, using the same three-flag test as
            ' LineTax.
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlGSTInclusive", mdSQLAddParam(aParam, gbUseGST AndAlso Not gbUseSST AndAlso gbTaxInclusive), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlCost", mdSQLAddParam(aParam, decQty * decUnitCost), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlOrderTime", "GETDATE()", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "trndtlOrderByUserDocid", "@docUserNameid", szSet, True)
            For Each szZero As String In New String() {"mnitmid", "odrdtlid", "odrhdrid", "trndtlSvcAmt", "trndtlSvcPercent", "trndtlPropAddAmt", "trndtlPropMinusAmt", "trndtlPropMinusPercent",
                                                       "trndtlCommission", "trndtlPointPrice", "trndtlIsGovTax", "trndtlIsSvcChg", "trndtlTakeAway", "trndtlCNRefid"}
                mdDBUtil.mdDBInstString(szFields, szValues, szZero, mdSQLAddParam(aParam, 0), szSet, True)
            Next
            mdSqlTSql.mdSQLTransInsert(szSQL, "TTrnDtl", szFields, szValues)

            ' Only lines with a positive item id move stock. The quantity goes out negated, so
            ' selling 3 takes 3 off, dated on the document date and costed at the line's UnitCost.
            If CInt(mdUtil.mdVal(dr("stoitmid"))) > 0 Then
                szSQL &= " SET @StoTransid=" & clsCommon.GetStoTransLastID(False, 1, "") & " " & vbCrLf
                clsStoTrans.InsertStoTrans(szSQL, False, False, gCalCostType, enumStoTransType.TransInvSto, dpDocDate.Value.Date, -decQty, decUnitCost, 1D, CInt(mdUtil.mdVal(dr("ktnid"))), 0, "@trnhdrid", "@trndtlid", "@stoitmid", 0, 0, 0, 0, 0, 0, 0, "@docUserNameid", gnBchid)
            End If
        Next

        ' The running number is written back inside the same locked transaction that used it.
        szSQL &= " UPDATE TDocPrefix SET docRunningNo=@refid WHERE docid=" & mdSQLAddParam(aParam, nDocid) & " AND bchid=" & mdSQLAddParam(aParam, gnBchid) & vbCrLf
        clsDBExec.SQLLastIdTransaction(szSQL, False)
        szSQL &= " COMMIT TRANSACTION " & vbCrLf
        ' The new header id is the batch's last result and becomes _trnhdrid on success.
        szSQL &= " SELECT @trnhdrid " & vbCrLf

        mdUtil.mdWait(True)
        ' The result decides the outcome: a positive Integer is the saved id, a String is a
        ' message from the batch, and anything else is shown as a generic failure.
        Dim oRet As Object = mdSQLTransEndRetParam(szSQL, aParam.ToArray)
        mdUtil.mdWait(False)
        If TypeOf oRet Is Integer AndAlso CInt(oRet) > 0 Then
            _trnhdrid = CInt(oRet)
            ' Sync is started only after a successful commit; on any failure the form stays open
            ' with its lines intact.
            clsCommon.DoSyncNow()
            Return True
        ElseIf TypeOf oRet Is String Then
            MsgBox(oRet, MsgBoxStyle.Exclamation)
        Else
            MsgBox(mdTools.mdGetLangString("Global", "SaveFail", "Save Fail."), MsgBoxStyle.Exclamation)
        End If
        Return False
    End Function

    ''' <summary>
    ''' Voids the invoice and brings its stock back. An invoice already paid (knock-off payments in
    ''' TTrnPym) or already voided is refused by the batch.
    ''' </summary>
    Private Sub btVoid_Click(sender As Object, e As EventArgs) Handles btVoid.Click
        ' Does nothing for an unsaved or already voided invoice.
        If _trnhdrid = 0 OrElse _bVoided Then Exit Sub
        If MsgBox(mdTools.mdGetLangString("Global", "AreYouSureToVoidThisDocument", "Are you sure to void this document?"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub

        Dim szSQL As String = ""
        Dim aParam As New List(Of Object)
        szSQL &= " declare @trnhdrid int " & vbCrLf
        szSQL &= " declare @trndtlid int " & vbCrLf
        szSQL &= " declare @docUserNameid int " & vbCrLf
        DeclareStoTransVar(szSQL)
        ' The void is built as one batch in its own transaction, like Save, without the
        ' application lock.
        szSQL &= " SET @trnhdrid=" & mdSQLAddParam(aParam, _trnhdrid) & vbCrLf
        szSQL &= " begin transaction " & vbCrLf
        ' Both checks run inside the transaction. Each one rolls back, selects its message as a
        ' string result and returns, so the form shows the message and nothing changes.
        szSQL &= " IF (SELECT COUNT(*) FROM TTrnHdr WHERE trnhdrid=@trnhdrid AND bchid=" & mdSQLAddParam(aParam, gnBchid) & " AND trnhdrVoidDate IS NOT NULL)>0 BEGIN ROLLBACK TRANSACTION SELECT " & mdSQLAddParam(aParam, mdTools.mdGetLangString("Global", "DocumentAlreadyVoid", "Document already void.")) & " RETURN END " & vbCrLf
        szSQL &= " IF (SELECT COUNT(*) FROM TTrnPym WHERE trnhdrid=@trnhdrid AND bchid=" & mdSQLAddParam(aParam, gnBchid) & ")>0 BEGIN ROLLBACK TRANSACTION SELECT " & mdSQLAddParam(aParam, mdTools.mdGetLangString(Me.Name, "InvoiceHasPayment", "Invoice has payment. Cannot void.")) & " RETURN END " & vbCrLf
        clsDBExec.SQLGetDocName(szSQL, "@docUserNameid", mdSQLAddParam(aParam, glUsrName), True)
        ' Voiding only sets the void date and user on the header; lines and numbers are kept.
        mdSqlTSql.mdSQLTransSet(szSQL, "TTrnHdr", "trnhdrVoidDate=GETDATE(), trnhdrVoidUserDocid=@docUserNameid", "trnhdrid=@trnhdrid AND bchid=" & mdSQLAddParam(aParam, gnBchid))
        ' _dtList here holds only the rows DispDetail loaded, since editing is locked, so each has
        ' its stored trndtlid. Lines without a stock item are skipped, as in Save.
        For Each dr As DataRow In _dtList.Rows
            If CInt(mdUtil.mdVal(dr("stoitmid"))) <= 0 Then Continue For
            szSQL &= " SET @trndtlid=" & mdSQLAddParam(aParam, CInt(dr("trndtlid"))) & vbCrLf
            szSQL &= " SET @stoitmid=" & mdSQLAddParam(aParam, CInt(dr("stoitmid"))) & vbCrLf
            szSQL &= " SET @StoTransid=" & clsCommon.GetStoTransLastID(False, 1, "") & " " & vbCrLf
            ' Positive quantities return what the sale took, at the same UnitCost, dated at the
            ' time of the void rather than the invoice date.
            clsStoTrans.InsertStoTrans(szSQL, False, True, gCalCostType, enumStoTransType.TransVoidInvSto, "GETDATE()", CDec(mdUtil.mdVal(dr("trndtlQty"))), CDec(mdUtil.mdVal(dr("UnitCost"))), 1D, CInt(mdUtil.mdVal(dr("ktnid"))), 0, "@trnhdrid", "@trndtlid", "@stoitmid", 0, 0, 0, 0, 0, 0, 0, "@docUserNameid", gnBchid)
        Next
        szSQL &= " COMMIT TRANSACTION " & vbCrLf
        szSQL &= " SELECT @trnhdrid " & vbCrLf

        mdUtil.mdWait(True)
        Dim oRet As Object = mdSQLTransEndRetParam(szSQL, aParam.ToArray)
        mdUtil.mdWait(False)
        ' A successful void closes the dialog with OK, just as a successful save does.
        If TypeOf oRet Is Integer AndAlso CInt(oRet) > 0 Then
            clsCommon.DoSyncNow()
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        ElseIf TypeOf oRet Is String Then
            MsgBox(oRet, MsgBoxStyle.Exclamation)
        Else
            MsgBox(mdTools.mdGetLangString("Global", "SaveFail", "Save Fail."), MsgBoxStyle.Exclamation)
        End If
    End Sub

End Class

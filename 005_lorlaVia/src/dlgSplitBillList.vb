''' <summary>
''' Split bill payment of table order _nOdrHdrid: the lines still to pay are listed, the cashier
''' picks the lines (and how many of each) one guest pays, takes that payment and prints its
''' receipt, and goes on until the order is paid or the dialog is closed. The caller reloads the
''' order afterwards. The part being paid is worked out by clsMain.LVRefresh into the public
''' order fields below, as on the order screens.
''' </summary>
Public Class dlgSplitBillList
    ''' <summary>
    ''' PayCash is the only form type.
    ''' </summary>
    Public Enum enumFormType
        PayCash
    End Enum
    Public _Type As enumFormType = enumFormType.PayCash
    ''' <summary>
    ''' Set by the caller before the dialog is shown; LoadOrder reloads this order after each
    ''' payment.
    ''' </summary>
    Public _nOdrHdrid As Integer = 0
    Public _fOrder As frmOrder_Main_1
    ''' <summary>
    ''' Assigned _dtHdr in Load, so it refers to the same header table that clsMain.LoadOrder fills.
    ''' </summary>
    Public _dtOdrHdr As DataTable

    ''' <summary>The lines of the part being paid, with the quantity paid now as odrdtlQty.</summary>
    Public _dtOdrDtl As New DataTable("OdrDtl")
    ''' <summary>
    ''' btPay hands these to the payment dialog and the transaction row; they describe only the
    ''' picked part, not the whole order.
    ''' </summary>
    Public _decGrossAmount As Decimal = 0
    Public _decGrossBeforeTaxAmount As Decimal = 0
    Public _decSvcChgAmt As Decimal = 0
    Public _decGovTaxAmt As Decimal = 0
    Public _decGrossAfterTaxAmount As Decimal = 0
    Public _decRoundAmount As Decimal = 0
    Public _bTaxError As Boolean = False

    ''' <summary>
    ''' The grid's source: the order's unpaid lines with a Select flag and PayQty. _dtRowVer and
    ''' _dtTrnHdr are set up by clsMain and passed on to SplitCashNew.
    ''' </summary>
    Private _dtList As New DataTable("OdrDtl")
    Private _dtRowVer As New DataTable
    Private _dtHdr As New DataTable("OdrHdr")
    Private _dtTrnHdr As New DataTable("TrnHdr")

    Private Sub dlgSplitBillList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdTools.mdChgCulture(Me, GetType(dlgSplitBillList))
        mdUtil.mdEventLogging(Me, True)
        clsMain.InitListItem(_dtList, _dtRowVer, _dtHdr, _dtTrnHdr)
        ' PayQty is added before the clone, so _dtOdrDtl has the same columns and the ItemArray
        ' copy in ShowSelTotal lines up column by column.
        _dtList.Columns.Add("PayQty", Type.GetType("System.Double"))
        _dtOdrDtl = _dtList.Clone
        _dtOdrHdr = _dtHdr

        dgLV.AutoGenerateColumns = True
        ' AllowNew is off, so the grid offers no blank row for a new line.
        dgLV.DataSource = New DataView(_dtList) With {.AllowNew = False}
        ' All generated columns are hidden first; only those listed in aCol are then shown, in
        ' that order.
        For Each col As DataGridViewColumn In dgLV.Columns
            col.Visible = False
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        Dim aCol()() As String = {New String() {"Select", ""}, New String() {"odrdtlDisp", "Item"}, New String() {"odrdtlQty", "Qty"},
                                  New String() {"odrdtlQtyPaid", "Paid"}, New String() {"PayQty", "Pay"}, New String() {"odrdtlPrice", "Price"}}
        For i As Integer = 0 To aCol.Length - 1
            With dgLV.Columns(aCol(i)(0))
                .Visible = True
                .DisplayIndex = i
                ' Headers come from the language strings keyed by form name and column name; the
                ' second item is the default, and Select has none.
                .HeaderText = mdTools.mdGetLangString(Me.Name, aCol(i)(0), aCol(i)(1))
            End With
        Next
        dgLV.Columns("odrdtlDisp").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        dgLV.Columns("odrdtlPrice").DefaultCellStyle.Format = "#,##0.00"
        LoadOrder()
    End Sub

    Private Sub dlgSplitBillList_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    ''' <summary>Reloads the order; lines paid in full drop out of the list.</summary>
    Private Function LoadOrder() As Boolean
        _dtList.Clear()
        If Not clsMain.LoadOrder(_nOdrHdrid, _dtHdr, _dtList, _dtRowVer) Then Return False
        ' The loop runs from the end, so deleting a row, which drops rows not yet accepted at
        ' once, does not shift the rows still to be visited.
        For i As Integer = _dtList.Rows.Count - 1 To 0 Step -1
            Dim dr As DataRow = _dtList.Rows(i)
            ' A line of quantity 3 with 1 paid leaves 2, which becomes the default PayQty. A line
            ' of 3 with 3 paid is removed.
            Dim dblLeft As Double = mdUtil.mdVal(dr("odrdtlQty")) - mdUtil.mdVal(dr("odrdtlQtyPaid"))
            If dblLeft <= 0 Then
                dr.Delete()
            Else
                dr("Select") = False
                dr("PayQty") = dblLeft
            End If
        Next
        ' Makes the deletions final and marks the remaining rows unchanged.
        _dtList.AcceptChanges()
        lbTable.Text = CStr(_dtHdr.Rows(0)("odrhdrOrderNo"))
        ShowSelTotal()
        Return True
    End Function

    ''' <summary>Copies the picked lines, with the quantity paid now, to _dtOdrDtl and works out their bill.</summary>
    Private Sub ShowSelTotal()
        ' Rebuilt from scratch on every toggle or quantity change.
        _dtOdrDtl.Clear()
        For Each dr As DataRow In _dtList.Rows
            If CBool(mdUtil.mdVal(dr("Select"))) Then
                Dim drSel As DataRow = _dtOdrDtl.NewRow
                ' Every column is copied, then quantity is replaced by PayQty and paid is set to
                ' 0, so LVRefresh prices only what is paid now. A line of 3 with 1 paid and PayQty
                ' 2 goes in as quantity 2, paid 0.
                drSel.ItemArray = dr.ItemArray
                drSel("odrdtlQty") = dr("PayQty")
                drSel("odrdtlQtyPaid") = 0
                _dtOdrDtl.Rows.Add(drSel)
            End If
        Next
        clsMain.LVRefresh(Me, Nothing, Nothing, lbTotal, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ' Pay stays disabled while nothing is picked.
        btPay.Enabled = _dtOdrDtl.Rows.Count > 0
    End Sub

    Private Sub dgLV_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgLV.CellClick
        ' A click on the header row (index -1) is ignored.
        If e.RowIndex < 0 Then Exit Sub
        Dim dr As DataRow = CType(dgLV.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
        ' A click on any cell of a row toggles whether that line is picked.
        dr("Select") = Not CBool(mdUtil.mdVal(dr("Select")))
        ShowSelTotal()
    End Sub

    ''' <summary>Sets how many of the line this guest pays.</summary>
    Private Sub btQty_Click(sender As Object, e As EventArgs) Handles btQty.Click
        If dgLV.SelectedRows.Count = 0 Then Exit Sub
        ' Acts on the first selected row, which may differ from the last row toggled by a click.
        Dim dr As DataRow = CType(dgLV.SelectedRows(0).DataBoundItem, DataRowView).Row
        Dim dlg As New dlgOrder_Qty
        dlg._Type = dlgOrder_Qty.enumFormType.FormQty
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Dim dblLeft As Double = mdUtil.mdVal(dr("odrdtlQty")) - mdUtil.mdVal(dr("odrdtlQtyPaid"))
        Dim dblQty As Double = mdVal(dlg.txtQty.Text)
        ' Out-of-range entries are dropped without a message; with 2 left, entering 3 or 0 leaves
        ' PayQty as it was.
        If dblQty <= 0 OrElse dblQty > dblLeft Then Exit Sub
        dr("PayQty") = dblQty
        dr("Select") = True
        ShowSelTotal()
    End Sub

    ''' <summary>Takes the payment of the picked part and records it as a sale of those quantities.</summary>
    Private Sub btPay_Click(sender As Object, e As EventArgs) Handles btPay.Click
        If _dtOdrDtl.Rows.Count = 0 Then Exit Sub
        Dim dlg As New dlgOrder_CashRecv
        dlg._decTotalAmt = _decGrossAfterTaxAmount
        dlg._decRoundAmt = _decRoundAmount
        dlg._decGrossAmt = _decGrossAmount
        dlg._decTaxFee = gdecTaxFee
        ' The order's own service percent is used when it is above zero, otherwise the global fee.
        dlg._decSvcFee = If(mdUtil.mdVal(_dtHdr.Rows(0)("odrhdrSvcPercent")) > 0, CDec(mdUtil.mdVal(_dtHdr.Rows(0)("odrhdrSvcPercent"))), gdecSvcChgFee)
        ' With gbAutoSvcFee on, an order number starting with "TA" gets no service fee.
        If gbAutoSvcFee AndAlso CStr(_dtHdr.Rows(0)("odrhdrOrderNo")).StartsWith("TA") Then dlg._decSvcFee = 0
        dlg._decSvcChgAmt = _decSvcChgAmt
        dlg._decGovTaxAmt = _decGovTaxAmt
        dlg._szTblNo = CStr(_dtHdr.Rows(0)("odrhdrOrderNo"))
        dlg._PymTypeid = enumPymType.Cash
        dlg._nCstid = CInt(mdUtil.mdVal(_dtHdr.Rows(0)("cstid")))
        ' When the part's amount before tax is zero, the payment dialog is not shown and its
        ' fields are read as they stand.
        If _decGrossBeforeTaxAmount <> 0 AndAlso dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

        ' Fills the transaction header row that is handed to SplitCashNew.
        Dim drTrn As DataRow = _dtTrnHdr.Rows(0)
        drTrn("trnhdrPymType") = dlg._PymTypeid
        drTrn("trnhdrType") = enumTrnHdrLineType.HdrLineSales
        drTrn("trnhdrServicePercent") = dlg._decSvcFee
        ' Stored as the base times the percent divided by 100; a _decSvcChgAmt of 200 with a fee
        ' of 10 stores 20.
        drTrn("trnhdrServiceFee") = _decSvcChgAmt / 100 * dlg._decSvcFee
        drTrn("trnhdrTaxPercent") = dlg._decTaxFee
        drTrn("trnhdrTaxFee") = _decGovTaxAmt / 100 * dlg._decTaxFee
        drTrn("trnhdrPymRecvAmt") = dlg._decPaymentAmt
        ' Change is the amount received minus the rounded total; 100 received against 87.50 stores
        ' 12.50.
        drTrn("trnhdrPymChgAmt") = dlg._decPaymentAmt - dlg._decRoundAmt
        drTrn("trnhdrTotalAmt") = dlg._decTotalAmt
        drTrn("trnhdrRoundAmt") = dlg._decRoundAmt
        drTrn("trnhdrGrossAmt") = _decGrossAmount
        drTrn("CardNum") = If(dlg._PymTypeid = enumPymType.Mix, "", dlg._szCardNum)
        drTrn("trnhdrHide") = False
        drTrn("trnhdrRefNo") = ""
        drTrn("trnpymCCType") = If(dlg._bUseRevPay, dlg._nCCType, 0)
        ' The card fields are cleared first so details from an earlier payment do not stay on the
        ' reused row; they are filled again only for RevPay.
        For Each sz As String In {"UniqueId", "TerminalId", "ApprovalCode", "InvNo", "IssuerId", "IssuerName", "TranId", "RefNo", "Stan"}
            drTrn("trnpym" & sz) = DBNull.Value
        Next
        If dlg._bUseRevPay Then
            drTrn("trnpymUniqueId") = dlg._szUniqueId
            drTrn("trnpymTerminalId") = dlg._szTerminalId
            drTrn("trnpymApprovalCode") = dlg._szApprovalCode
            drTrn("trnpymInvNo") = dlg._szInvNo
            drTrn("trnpymIssuerId") = dlg._szIssuerId
            drTrn("trnpymIssuerName") = dlg._szIssuerName
            drTrn("trnpymTranId") = dlg._szTranId
            drTrn("trnpymRefNo") = dlg._szRefNo
            drTrn("trnpymStan") = dlg._szSTAN
        End If

        ' Parallel lists: each line id and the quantity paid now share the same index.
        Dim lstDtlid As New List(Of Integer), lstQty As New List(Of Decimal)
        For Each dr As DataRow In _dtOdrDtl.Rows
            lstDtlid.Add(CInt(dr("odrdtlid")))
            lstQty.Add(CDec(mdUtil.mdVal(dr("odrdtlQty"))))
        Next
        Dim szMsg As String = ""
        Dim lstTrnhdrid As New List(Of Integer)
        ' On failure the message is shown and the list is reloaded from the database before the
        ' guest tries again.
        If Not clsDBExec.SplitCashNew(_dtHdr, _dtList, _dtRowVer, lstDtlid, lstQty, "SplitCash", glUsrName, szMsg, lstTrnhdrid, _dtTrnHdr, dlg._dtPym, True, False, "", "") Then
            dlgMsgBox.ShowMsg(Me, szMsg, MsgBoxStyle.OkOnly)
            LoadOrder()
            Exit Sub
        End If

        Try
            ' The sale is already recorded at this point, so errors in the drawer, receipt or
            ' change screen are only shown.
            If clsCommon.GetPymTypeOpenDrawer(dlg._PymTypeid) Then clsPrintDoc.PrintEmpty()
            ' NoAsk always prints and AskBeforPrint prints after an OK; any other setting skips
            ' the receipt.
            If gnAskPrintReceipt = enumAskPrintReceipt.NoAsk OrElse
                (gnAskPrintReceipt = enumAskPrintReceipt.AskBeforPrint AndAlso dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "PrintReceipt", ""), MsgBoxStyle.OkCancel) = vbOK) Then
                clsPrintShare.RcpPrint(Me, lstTrnhdrid, enumReceiptPaperType.UseDefault, 0, False, enumSendPostchatType.PostchatAndPrint)
            End If
            Dim frmPyView As New dlgOrder_PymChg
            frmPyView.lbPym.Text = dlg._decPaymentAmt.ToString("#,##0.00;-#,##0.00")
            frmPyView.lbChg.Text = (dlg._decPaymentAmt - dlg._decRoundAmt).ToString("#,##0.00;-#,##0.00")
            frmPyView.lbAmt.Text = dlg._decRoundAmt.ToString("#,##0.00;-#,##0.00")
            frmPyView._lstPntHdrid = lstTrnhdrid
            frmPyView.StartPosition = FormStartPosition.CenterParent
            frmPyView.ShowDialog(Me)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

        ' The dialog closes with OK when nothing is left to pay or the order can no longer be
        ' loaded; otherwise the remaining lines stay for the next guest.
        If Not LoadOrder() OrElse _dtList.Rows.Count = 0 Then
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

    Private Sub btExit_Click(sender As Object, e As EventArgs) Handles btExit.Click
        ' Exit also returns OK, so the caller reloads the order even after some parts have been
        ' paid.
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class

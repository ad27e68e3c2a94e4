''' <summary>
''' The transactions of a day (today first) with their lines and the day's total; a selected
''' receipt can be printed again, voided (dlgVoidInfo) or its payment type changed (dlgOrder_PymEdit).
''' Void receipts are listed with their void date and left out of the total.
''' </summary>
Public Class dlgOrder_RptTransList
    ''' <summary>
    ''' Replaced by a new table on each LoadList. The buttons read trnhdrid from its selected row,
    ''' although SetColumns hides that column.
    ''' </summary>
    Private _dtHdr As New DataTable
    Private _dtDtl As New DataTable
    ''' <summary>
    ''' False until Load has set the date, so events raised during setup do not query before the
    ''' single LoadList at the end of Load.
    ''' </summary>
    Private _bInit As Boolean = False

    Private Sub dlgOrder_RptTransList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Transaction List"
        mdTools.mdChgCulture(Me, GetType(dlgOrder_RptTransList))
        mdUtil.mdEventLogging(Me, True)
        dtpDate.Value = mdConst.mdGetTime().Date
        ' Enabled only when the user's second rights word has the payment type change bit.
        btPymEdit.Enabled = (glUsrLevel2 And enumUsrLevel2.LevelCanChangeTransactionPaymentType) <> 0
        _bInit = True
        LoadList()
    End Sub

    Private Sub dlgOrder_RptTransList_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    Private Sub LoadList()
        Dim dtFrom As Date = dtpDate.Value.Date
        _dtHdr = New DataTable
        ' The window runs from midnight of the picked date up to, but not including, the next
        ' midnight. A receipt at 23:59 counts and one at 00:00 the next day does not. Newest ids
        ' come first.
        mdSQLFillParam("SELECT trnhdrid, trnhdrRcpStr, trnhdrCreateDate, cstDispName, pymtypeName, trnhdrRoundAmt, trnhdrVoidDate FROM VTrnHdr " &
                       "WHERE bchid=@bchid AND trnhdrCreateDate>=@from AND trnhdrCreateDate<@to ORDER BY trnhdrid DESC",
                       _dtHdr, "@bchid", gnBchid, "@from", dtFrom, "@to", dtFrom.AddDays(1))
        dgHdr.DataSource = _dtHdr
        ' When the fill gave no columns, the total label and the line grid keep their earlier
        ' content.
        If _dtHdr.Columns.Count = 0 Then Exit Sub
        SetColumns(dgHdr, {"trnhdrRcpStr", "Receipt", "trnhdrCreateDate", "Time", "cstDispName", "Customer", "pymtypeName", "Payment", "trnhdrRoundAmt", "Amount", "trnhdrVoidDate", "Void"})
        dgHdr.Columns("trnhdrCreateDate").DefaultCellStyle.Format = gszTimeFormat
        dgHdr.Columns("trnhdrRoundAmt").DefaultCellStyle.Format = "#,##0.00"
        Dim decTotal As Decimal = 0
        ' Void receipts are left out: rounded amounts 10.00, 5.50 (void) and 4.50 give 14.50.
        For Each dr As DataRow In _dtHdr.Rows
            If dr("trnhdrVoidDate") Is DBNull.Value Then decTotal += CDec(mdUtil.mdVal(dr("trnhdrRoundAmt")))
        Next
        lbTotal.Text = decTotal.ToString("#,##0.00")
        LoadDetail()
    End Sub

    Private Sub LoadDetail()
        _dtDtl = New DataTable
        ' With no selected row the query is skipped and a column-less table is bound, which the
        ' setup below skips.
        If dgHdr.SelectedRows.Count > 0 Then
            mdSQLFillParam("SELECT trndtlDesp1, trndtlQty, trndtlPrice, trndtlLineAmt FROM VTrnFull WHERE trnhdrid=@id",
                           _dtDtl, "@id", CInt(dgHdr.SelectedRows(0).Cells("trnhdrid").Value))
        End If
        dgDtl.DataSource = _dtDtl
        If _dtDtl.Columns.Count > 0 Then
            SetColumns(dgDtl, {"trndtlDesp1", "Item", "trndtlQty", "Qty", "trndtlPrice", "Price", "trndtlLineAmt", "Amount"})
            dgDtl.Columns("trndtlQty").DefaultCellStyle.Format = "##0.####"
            dgDtl.Columns("trndtlPrice").DefaultCellStyle.Format = "#,##0.00"
            dgDtl.Columns("trndtlLineAmt").DefaultCellStyle.Format = "#,##0.00"
        End If
    End Sub

    ''' <summary>Shows the columns named in aCol (name, caption pairs) in that order and hides the rest.</summary>
    Private Sub SetColumns(ByVal dgLV As DataGridView, ByVal aCol() As String)
        For Each col As DataGridViewColumn In dgLV.Columns
            col.Visible = False
        Next
        ' aCol holds name, caption pairs, so i visits the names and i \ 2 is the on-screen
        ' position: the 12-entry header list gives positions 0 to 5. A trailing odd entry is never
        ' read.
        For i As Integer = 0 To aCol.Length - 2 Step 2
            ' A name the query did not return is skipped, but it keeps its position slot.
            If Not dgLV.Columns.Contains(aCol(i)) Then Continue For
            With dgLV.Columns(aCol(i))
                .Visible = True
                .DisplayIndex = i \ 2
                .HeaderText = mdTools.mdGetLangString(Me.Name, aCol(i), aCol(i + 1))
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            End With
        Next
    End Sub

    Private Sub dtpDate_ValueChanged(sender As Object, e As EventArgs) Handles dtpDate.ValueChanged
        If _bInit Then LoadList()
    End Sub

    Private Sub dgHdr_SelectionChanged(sender As Object, e As EventArgs) Handles dgHdr.SelectionChanged
        If _bInit Then LoadDetail()
    End Sub

    Private Sub btReprint_Click(sender As Object, e As EventArgs) Handles btReprint.Click
        If dgHdr.SelectedRows.Count = 0 Then Exit Sub
        Dim lst As New List(Of Integer)({CInt(dgHdr.SelectedRows(0).Cells("trnhdrid").Value)})
        clsPrintShare.RcpPrint(Me, lst, enumReceiptPaperType.UseDefault, 0, True, enumSendPostchatType.PostchatAndPrint)
    End Sub

    ''' <summary>
    ''' Voids the selected receipt with the reason picked in dlgVoidInfo: the receipt keeps its void
    ''' date, reason and user, and its stock comes back as the receipt's void movements.
    ''' </summary>
    Private Sub btVoid_Click(sender As Object, e As EventArgs) Handles btVoid.Click
        ' Nothing happens with no selection, or when the receipt already has a void date.
        If dgHdr.SelectedRows.Count = 0 OrElse dgHdr.SelectedRows(0).Cells("trnhdrVoidDate").Value IsNot DBNull.Value Then Exit Sub
        Dim dlg As New dlgVoidInfo
        dlg._nTrnHdrId = CInt(dgHdr.SelectedRows(0).Cells("trnhdrid").Value)
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        ' One batch in a transaction stamps the header with the server time, reason and user. It
        ' then copies each of the receipt's stock rows of the two sale types, with the quantity
        ' negated and the type switched to its void counterpart. New ids continue from the table's
        ' current maximum in StoTransid order: with a maximum of 120 and two rows they become 121
        ' and 122, and a quantity of 3 is written as -3. The closing SELECT 1 gives the scalar
        ' call its result.
        mdSQLScalarParam(" BEGIN TRANSACTION UPDATE TTrnHdr SET trnhdrVoidDate=GETDATE(), trnhdrVoidReasonStr=@reason, trnhdrVoidUserName=@user WHERE trnhdrid=@id " &
                         " INSERT INTO TStoTrans(StoTransid, bchid, ktnid, mnitmid, stoitmid, trndtlid, trnhdrid, StoTransCost, StoTransCreateDate, StoTransQty, StoTransType, StoTransUserDocid, stotransSyncFlag) " &
                         " SELECT (SELECT ISNULL(MAX(StoTransid),0) FROM TStoTrans) + ROW_NUMBER() OVER (ORDER BY StoTransid), bchid, ktnid, mnitmid, stoitmid, trndtlid, trnhdrid, StoTransCost, GETDATE(), -StoTransQty, " &
                         " CASE StoTransType WHEN @mn THEN @voidmn ELSE @voidsto END, StoTransUserDocid, 0 FROM TStoTrans WHERE trnhdrid=@id AND StoTransType IN (@mn, @sto) " &
                         " COMMIT TRANSACTION SELECT 1", "@reason", dlg._strRet, "@user", glUsrName, "@id", dlg._nTrnHdrId,
                         "@mn", CInt(enumStoTransType.TransInvMn), "@sto", CInt(enumStoTransType.TransInvSto),
                         "@voidmn", CInt(enumStoTransType.TransVoidInvMn), "@voidsto", CInt(enumStoTransType.TransVoidInvSto))
        ' Reloading shows the void date and takes the receipt out of the total.
        LoadList()
    End Sub

    ''' <summary>Changes the payment type of the selected receipt (its first payment) in dlgOrder_PymEdit.</summary>
    Private Sub btPymEdit_Click(sender As Object, e As EventArgs) Handles btPymEdit.Click
        If dgHdr.SelectedRows.Count = 0 Then Exit Sub
        Dim dlg As New dlgOrder_PymEdit
        dlg._nHdrId = CInt(dgHdr.SelectedRows(0).Cells("trnhdrid").Value)
        ' The dialog edits one payment row, the receipt's lowest trnpymid.
        dlg._nPymId = CInt(mdUtil.mdVal(mdSQLScalarParam("SELECT MIN(trnpymid) FROM TTrnPym WHERE trnhdrid=@id", "@id", dlg._nHdrId)))
        If dlg.ShowDialog(Me) = DialogResult.OK Then LoadList()
    End Sub

    Private Sub btExit_Click(sender As Object, e As EventArgs) Handles btExit.Click
        Me.Close()
    End Sub
End Class

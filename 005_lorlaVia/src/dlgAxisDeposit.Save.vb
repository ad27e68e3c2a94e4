' Saves a customer deposit receipt, or a top-up that replaces an earlier deposit. It checks the
' form, takes payment through dlgOrder_CashRecv when a deposit amount is entered, and writes the
' payment and amount fields into the first row of _dtTrnHdr. It then builds one T-SQL batch that
' inserts a TTrnDtl row for each remaining row of _dtList, one TTrnHdr row and TTrnPym rows, all
' inside a transaction guarded by an application lock, and runs it in a single mdSQLFillData call.
' A result with two columns (1 and the new header id) means success, and that id drives printing
' and the change dialog. A top-up voids the old deposit before the batch runs and calls
' DeleteVoidedDeposit whenever the batch fails.
Partial Class dlgAxisDeposit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The result stays at the Boolean default of False on every Exit Function path, so the caller
    ''' gets True only from the final Return after the batch has committed. The totals fields
    ''' (_decTotalAmt, _decGrossAmt, _decTaxAmt) read below are expected to be current once CalTotal
    ''' has run.
    ''' </summary>
    Private Function Save() As Boolean

        ' Get the current data
        _dtList.AcceptChanges()

        ' Calculate total
        CalTotal()

        CheckCashierStatus()

        'Check Balance Amount
        If mdVal(txtBalanceAmt.Text) < 0 Then
            ' A negative balance blocks the save, while exactly zero passes. Because Save was
            ' never assigned at this point, leaving here returns False.
            dlgMsgBox.ShowMsg(Me, "Balance Amount less than 0", MsgBoxStyle.OkOnly)
            Exit Function

            'Check Customer
        ElseIf Me.sluCst.EditValue Is Nothing Then
            ' This guarantees the value that is later written to the header's cstid column.
            dlgMsgBox.ShowMsg(Me, "Please input customer.", MsgBoxStyle.OkOnly)
            Exit Function

            'Check Memo
        ElseIf Me.txtMemo.Text.Length > 200 Then
            ' The limit is inclusive: 200 characters pass and 201 are rejected. The memo is stored
            ' unchanged as trnhdrRemarks.
            dlgMsgBox.ShowMsg(Me, "Memo over 200 Characters.", MsgBoxStyle.OkOnly)
            Exit Function
        End If

        ' The reference-number and salesperson checks apply only to a new deposit. A top-up takes
        ' its salesperson from the existing header further down.
        If Not _bIsTopUp Then
            ' When the key code matches, the RR number is required and must not already be in use.
            ' Under the eyewear start-up type it is optional, and a duplicate only asks for
            ' confirmation.
            If clsKeyCode.GetKeyCode = "pKhG54" Then
                If txtRefNo.Text.Trim = "" Then
                    dlgMsgBox.ShowMsg(Me, "RR No. Cannot Empty", MsgBoxStyle.OkOnly)
                    Exit Function
                Else
                    ' This counts headers with the same reference that have no trnhdrDpstRefid.
                    ' Doubling single quotes keeps a quote typed in the box inside the N'' Unicode
                    ' literal. The text is matched untrimmed, even though the emptiness test above
                    ' trims it.
                    Dim sSql As String = " Select Count(*) from TTrnHdr Where trnhdrRefNo=N'" & txtRefNo.Text.Replace("'", "''") & "' and trnhdrDpstRefid is null " & vbCrLf

                    Dim dt As New DataTable
                    mdSqlComm.mdSQLFillData(sSql, dt, False, Nothing)

                    ' The single row and column of the count result is read through mdVal. Any
                    ' value above zero means the number is taken, and the save ends returning
                    ' False.
                    If mdVal(dt(0)(0)) > 0 Then
                        dlgMsgBox.ShowMsg(Me, "RR No. In Used", MsgBoxStyle.OkOnly)
                        Exit Function
                    End If

                    ' Answering No leaves without writing anything, because the payment dialog has
                    ' not yet been shown.
                    If dlgMsgBox.ShowMsg(Me, "RR No. : " & txtRefNo.Text.Trim & vbCrLf & "Confirm? ", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Exit Function
                    End If
                End If
            ElseIf mdConst.gStartUpType = mdConst.enumStartUpType.POS_Eyewear Then
                ' Reference number is optional
                If txtRefNo.Text.Trim <> "" Then

                    ' This is the same lookup as in the mandatory branch. It only runs when a
                    ' number was actually typed.
                    Dim sSql As String = " Select Count(*) from TTrnHdr Where trnhdrRefNo=N'" & txtRefNo.Text.Replace("'", "''") & "' and trnhdrDpstRefid is null " & vbCrLf

                    Dim dt As New DataTable
                    mdSqlComm.mdSQLFillData(sSql, dt, False, Nothing)

                    If mdVal(dt(0)(0)) > 0 Then
                        ' Unlike the mandatory branch, a duplicate here can be accepted, so the
                        ' same RR number may end up on more than one header.
                        If dlgMsgBox.ShowMsg(Me, "RR No. already in used. Do you wish to continue?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                            Exit Function
                        End If
                    End If

                End If
            End If

            If _szSalesPerson = "" Then
                ' When no salesperson has been chosen yet, SetSalesPerson must report success or
                ' the save stops. Its value later becomes the header's bill user.
                If Not SetSalesPerson() Then Exit Function
            End If
        End If

        ' This receives the result of the whole batch. Its first table's shape decides success or
        ' failure further down.
        Dim ds As New DataSet
        ' The payment dialog object is created even when no deposit is taken. It must live until
        ' End Using, because the TTrnPym rows, the change amount and the change dialog all read
        ' its fields after it has closed. Using disposes it on every exit, including Exit Function
        ' and the rethrow.
        Using frmCRD As New dlgOrder_CashRecv

        frmCRD._bAllowUseRevPay = False
        ' This Try covers only payment collection and the filling of the header row. An exception
        ' here is logged and returns False instead of propagating, which differs from the batch
        ' Try below.
        Try
            ' Show Cash Payment form if necessary
            If mdVal(txtDepositAmt.Text) > 0 Then

                ' The amount to collect is the rounded deposit. A rounded amount of zero or less
                ' stops the save before the dialog opens.
                frmCRD._decRoundAmt = clsCommon.GetRoundAmt(mdVal(txtDepositAmt.Text))
                If frmCRD._decRoundAmt <= 0 Then
                    dlgMsgBox.ShowMsg(Me, "Cannot pay bill", MsgBoxStyle.OkOnly)
                    Exit Function
                ElseIf Not mdMain._gcVFD Is Nothing Then
                    Dim MSG_LENGTH As Integer = 20
                    Dim sMsg As String = "Total:   " + frmCRD._decRoundAmt.ToString(gszCurrencyFormat)
                    ' PadLeft right-aligns the text on the 20-character display line. For example,
                    ' a 14-character message gets 6 leading spaces, and a message longer than 20
                    ' characters is left as is.
                    mdMain._gcVFD.MsgLine1 = sMsg.PadLeft(MSG_LENGTH, " ")
                    mdMain._gcVFD.MsgLine2 = ""
                End If

                frmCRD._decGrossAmt = mdVal(txtDepositAmt.Text)
                frmCRD._decSvcFee = 0

                frmCRD._decTaxFee = _decGovTaxPercent
                frmCRD._szTblNo = ""

                ' This is the starting payment type. It is read back from the dialog after it
                ' closes, so the user's choice is what gets stored.
                frmCRD._PymTypeid = 1

                frmCRD.StartPosition = FormStartPosition.CenterParent
                ' Any result other than OK sets Save to False and leaves without touching the
                ' database.
                If frmCRD.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Me.Refresh()
                    ' This stays at 0 unless the payment covers the rounded amount. For example,
                    ' paying 80 against 100 leaves it at 0, so the stored total is the full
                    ' _decTotalAmt and the change is 80 less GetRoundAmt(0).
                    Dim _trnhdrRoundAmt As Decimal = 0

                    If frmCRD._decPaymentAmt >= frmCRD._decRoundAmt Then
                        _trnhdrRoundAmt = frmCRD._decRoundAmt
                    ElseIf frmCRD._decPaymentAmt < frmCRD._decRoundAmt Then
                    End If

                    _dtTrnHdr.Rows(0).Item("trnhdrPymType") = frmCRD._PymTypeid
                    _dtTrnHdr.Rows(0).Item("trnhdrPymRecvAmt") = frmCRD._decPaymentAmt
                    ' Change is the amount received less the rounded amount run through
                    ' GetRoundAmt again.
                    _dtTrnHdr.Rows(0).Item("trnhdrPymChgAmt") = frmCRD._decPaymentAmt - clsCommon.GetRoundAmt(_trnhdrRoundAmt)
                    _dtTrnHdr.Rows(0).Item("trnhdrServicePercent") = 0
                    _dtTrnHdr.Rows(0).Item("trnhdrServiceFee") = 0

                    _dtTrnHdr.Rows(0).Item("trnhdrTaxPercent") = 0
                    _dtTrnHdr.Rows(0).Item("trnhdrTaxFee") = _decTaxAmt
                    _dtTrnHdr.Rows(0).Item("trnhdrGrossAmt") = _decGrossAmt
                    _dtTrnHdr.Rows(0).Item("trnhdrRoundAmt") = _trnhdrRoundAmt
                    If mdConst.gbUseSST Then
                        ' With SST the rounding excludes both gross and tax. Without it only gross
                        ' is taken off, so a total of 100.05 on a gross of 100.00 stores 0.05.
                        _dtTrnHdr.Rows(0).Item("trnhdrRounding") = _decTotalAmt - (_decGrossAmt + _decTaxAmt)
                    Else
                        _dtTrnHdr.Rows(0).Item("trnhdrRounding") = _decTotalAmt - (_decGrossAmt)
                    End If
                    ' Once the rounded amount has been covered, the stored total is what remains
                    ' after it. A total of 100.00 with 100.00 rounded stores 0.
                    _dtTrnHdr.Rows(0).Item("trnhdrTotalAmt") = _decTotalAmt - _trnhdrRoundAmt
                    _dtTrnHdr.Rows(0).Item("CardNum") = frmCRD._szCardNum
                    _dtTrnHdr.Rows(0).Item("trnhdrHide") = False

                Else
                    Save = False
                    Exit Function
                End If

            Else
                ' With no deposit the dialog is never shown, so the payment fields are zero and
                ' the card number is empty. The rounding rule is the same as in the paid branch.
                _dtTrnHdr.Rows(0).Item("trnhdrPymType") = 0
                _dtTrnHdr.Rows(0).Item("trnhdrPymRecvAmt") = 0
                _dtTrnHdr.Rows(0).Item("trnhdrPymChgAmt") = 0
                _dtTrnHdr.Rows(0).Item("trnhdrServicePercent") = 0
                _dtTrnHdr.Rows(0).Item("trnhdrServiceFee") = 0
                _dtTrnHdr.Rows(0).Item("trnhdrTaxPercent") = 0
                _dtTrnHdr.Rows(0).Item("trnhdrTaxFee") = _decTaxAmt
                _dtTrnHdr.Rows(0).Item("trnhdrGrossAmt") = _decGrossAmt
                _dtTrnHdr.Rows(0).Item("trnhdrRoundAmt") = 0
                If mdConst.gbUseSST Then
                    _dtTrnHdr.Rows(0).Item("trnhdrRounding") = _decTotalAmt - (_decGrossAmt + _decTaxAmt)
                Else
                    _dtTrnHdr.Rows(0).Item("trnhdrRounding") = _decTotalAmt - (_decGrossAmt)
                End If
                _dtTrnHdr.Rows(0).Item("trnhdrTotalAmt") = _decTotalAmt
                _dtTrnHdr.Rows(0).Item("CardNum") = ""
                _dtTrnHdr.Rows(0).Item("trnhdrHide") = False
            End If

        Catch ex As Exception

            ' The header row may already be partly filled at this point. Nothing has been sent to
            ' the database yet.
            clsCommon.LogException("CashRecieve  : ", ex, "")
            Save = False
            Exit Function

        End Try

        ' szOrderItem collects the entire batch text. The key, value and doc-name strings are
        ' rebuilt for each table insert and cleared before every new row.
        Dim szInsHdrKey As String = ""
        Dim szInsHdrVal As String = ""
        Dim szInsDocName As String = ""
        Dim szOrderItem As String = ""

        ' Every remaining list row gets the bill user of the deposit being replaced. The per-line
        ' order-by user then resolves to that same name.
        If _bIsTopUp Then

            'Set Salesperson Name Top Up Using Generate Deposite Receipt Salesperson Name
            _szSalesPerson = _dtTrnHdr(0).Item("BillUserName")
            For i As Integer = 0 To _dtList.Rows.Count - 1
                If _dtList.Rows(i).RowState <> DataRowState.Deleted Then
                    _dtList.Rows(i).Item("OrderByUser") = _szSalesPerson
                End If
            Next

            'Void Deposit
            If Not VoidDeposit(_nVoidtrnhdrId, "Top Up", enumDepositType.Topup) Then
                ' VoidDeposit runs before, and outside, the transaction built below. That is why
                ' the catch around the batch, and the check of its result, call DeleteVoidedDeposit
                ' when the save fails after the void has gone through.
                dlgMsgBox.ShowMsg(Me, "Top up error.", MsgBoxStyle.OkOnly)
                ' The batch has not run, so there is nothing to undo here apart from what
                ' VoidDeposit itself did.
                Exit Function
            End If
        End If

        ' Any exception, whether thrown while building the text or while running it, lands in the
        ' catch. That catch undoes a top-up's void and rethrows.
        Try
            ' ------------------------Save Cash Receipt------------------------
            ' ------------------------------------------------------------------  
            ' Style of Receipt No in POS defined in tDocPrefix table
            szOrderItem += " declare @Count int " & vbCrLf
            ' These variables are declared once for the whole batch. Values such as @TotalGSTAmt
            ' and @trndtlid therefore carry across the detail inserts appended in the loop.
            szOrderItem += " declare @dtlid int " & vbCrLf
            szOrderItem += " declare @hdrid int " & vbCrLf
            szOrderItem += " declare @docid1 int " & vbCrLf
            szOrderItem += " declare @trndtlRcpNameid int " & vbCrLf
            szOrderItem += " declare @docid2 int " & vbCrLf
            szOrderItem += " declare @docid3 int " & vbCrLf
            szOrderItem += " declare @docCardNumid int " & vbCrLf
            szOrderItem += " declare @trnhdrid int " & vbCrLf
            szOrderItem += " declare @trndtlid int " & vbCrLf
            szOrderItem += " declare @trndtlIndex int " & vbCrLf
            szOrderItem += " declare @TrnInvid int " & vbCrLf
            szOrderItem += " declare @ktnid int " & vbCrLf
            szOrderItem += " declare @mnitmid int " & vbCrLf
            szOrderItem += " declare @stoitmid int " & vbCrLf
            szOrderItem += " declare @catitmid int " & vbCrLf
            szOrderItem += " declare @trndtlCommission int " & vbCrLf
            szOrderItem += " declare @docUserNameid int " & vbCrLf
            szOrderItem += " DECLARE @tmpBit bit " & vbCrLf
            szOrderItem += " declare @docOrderNoid int " & vbCrLf
            szOrderItem += " declare @stoitmMvAvg money " & vbCrLf
            szOrderItem += " declare @Cost money " & vbCrLf
            szOrderItem += " declare @TotalCost money " & vbCrLf
            szOrderItem += " declare @docKtnNameid int " & vbCrLf
            szOrderItem += " declare @KtnName nvarchar(4000) " & vbCrLf
            szOrderItem += " declare @trndtlRcpName nvarchar(4000) " & vbCrLf
            szOrderItem += " declare @catNameid int " & vbCrLf
            szOrderItem += " declare @catName nvarchar(250) " & vbCrLf
            szOrderItem += " declare @TimeShiftHour int " & vbCrLf
            szOrderItem += " declare @trnhdrRcpid int " & vbCrLf
            szOrderItem += " declare @docidRdmPhoneNumber int " & vbCrLf
            szOrderItem += " declare @bchid int " & vbCrLf
            szOrderItem += " declare @docMachineNameid int " & vbCrLf
            szOrderItem += " declare @docPrefix nvarchar(10) " & vbCrLf
            szOrderItem += " declare @docApprovalNameid int " & vbCrLf
            szOrderItem += " declare @docOrderByUserid int " & vbCrLf
            szOrderItem += " declare @gstaccid int " & vbCrLf
            szOrderItem += " declare @trndtlGSTAmt money " & vbCrLf
            szOrderItem += " declare @trndtlGSTCode nvarchar(12) " & vbCrLf
            szOrderItem += " declare @trndtlGSTPercent money " & vbCrLf
            szOrderItem += " declare @trndtlLineAmt money " & vbCrLf
            'SST
            szOrderItem += " declare @TotalGSTAmt money " & vbCrLf
            szOrderItem += " declare @TmpGSTAmt Float " & vbCrLf
            'packing in group
            szOrderItem += " declare @uomqty float " & vbCrLf
            'packing in group
            szOrderItem += " declare @uomrate float " & vbCrLf
            szOrderItem += " declare @uomname nvarchar(20) " & vbCrLf
            'Improve Modify Pax
            szOrderItem += " declare @unitName nvarchar(12) " & vbCrLf
            szOrderItem += " declare @docUomid int " & vbCrLf
            'Go Green
            szOrderItem += " declare @docDevNameid int " & vbCrLf
            szOrderItem += " declare @docClassificationCodeid int " & vbCrLf

            ' The accumulators start at zero. @TotalGSTAmt gains each line's tax and becomes the
            ' header's tax fee under SST or GST.
            szOrderItem += " Set @TotalCost=0 " & vbCrLf
            szOrderItem += " Set @TotalGSTAmt=0 " & vbCrLf
            ' The scalar subquery needs TCompany to return at most one row. With no row, @bchid is
            ' NULL for every insert.
            szOrderItem += " Set @bchid=(Select bchid  from TCompany); " & vbCrLf
            ' This version gate runs before the transaction begins. When no matching TComLoc row
            ' exists, the batch returns a one-column message and stops, so nothing is inserted and
            ' the message is shown to the user.
            szOrderItem += " IF (SELECT COUNT(*) FROM TComLoc WHERE comid=" & 1 & " AND comInt32=" & If(mdConst.gnBchid = 9999, 1468, 1468) & " and bchid=" & mdConst.gnBchid & ")=0 BEGIN " & vbCrLf
            szOrderItem += " SELECT N'Program Version Not Match. Please use latest version.' RETURN END " & vbCrLf

            szOrderItem += " begin transaction " & vbCrLf

            szOrderItem += " DECLARE @lockResult int " & vbCrLf
            ' This exclusive lock is owned by the transaction and waits up to the given timeout.
            ' Holding it while the next receipt number is read as MAX plus one stops two batches
            ' that take the same lock from computing the same number.
            szOrderItem += " EXEC @lockResult = sp_getapplock @Resource='mutexSQL', @LockMode='Exclusive', @LockOwner='Transaction', @LockTimeout=10000 " & vbCrLf
            ' A negative result means the lock was not granted. The transaction is rolled back and
            ' a one-column message is returned, which follows the failure path.
            szOrderItem += " IF @lockResult < 0 BEGIN ROLLBACK TRANSACTION; SELECT N'System busy. Please try again.'; RETURN; END " & vbCrLf

            ' The inserts below use @trnhdrid and @trndtlid, which no statement built in this
            ' method assigns. This call, made with True after the lock is taken, is paired with
            ' the call made with False just before the lock is released.
            clsDBExec.SQLLastIdTransaction(szOrderItem, True)

            ' The shift hour sets the business date. With an hour of 6, a save at 02:30 on the
            ' 10th is dated the 9th, and one at 07:00 is dated the 10th.
            szOrderItem += " Set @TimeShiftHour=(SELECT DATEPART(hh, comDateTime) FROM TCommon " &
                " where comid=" & 4 & " and bchid=" & mdConst.gnBchid & "); " & vbCrLf
            szOrderItem += " Set @hdrid=(" & 0 & "); " & vbCrLf

            ' The prefix comes from TDocPrefix entry 6 for this branch. Receipt numbers are
            ' counted separately for each prefix.
            szOrderItem += " SET @docPrefix=(SELECT docPrefix from TDocPrefix where docid=" & 6 & " and bchid=" & mdConst.gnBchid & ")" & vbCrLf

            ' The next number comes after the highest one used with this prefix. A maximum of 41
            ' gives 42, and a prefix with no headers gives ISNULL(NULL,0)+1 = 1.
            szOrderItem += " Set @trnhdrRcpid=(ISNULL((select MAX(trnhdrRcpid) from TTrnHdr where trnhdrRcpPrfx=@docPrefix),0)+1); " & vbCrLf
            szOrderItem += " Set @trndtlIndex=(1) " & vbCrLf
            If Not mdConst.gbUseSST Then
                ' Without SST, the code and percent of the 'SR' account are looked up once and
                ' shared by every line in the GST branch. Under SST they stay unset, and each line
                ' uses its own code and percent from _dtList.
                szOrderItem += " SET @gstaccid=(select gstaccid from TGSTAcc where gstaccCode=N'SR'); " & vbCrLf
                szOrderItem += " SET @trndtlGSTCode=(select gstaccCode from TGSTAcc where gstaccid=@gstaccid); " & vbCrLf
                szOrderItem += " SET @trndtlGSTPercent=(select gstaccPercent from TGSTAcc where gstaccid=@gstaccid); " & vbCrLf
            End If

            ' The last argument to SQLGetDocName is True only when the value is a T-SQL variable
            ' such as "@KtnName". Literal text is passed with False. These three ids are resolved
            ' once and reused by every detail row and the header.
            clsDBExec.SQLGetDocName(szOrderItem, "@docUserNameid", glUsrName, False)
            clsDBExec.SQLGetDocName(szOrderItem, "@docidRdmPhoneNumber", "", False)
            clsDBExec.SQLGetDocName(szOrderItem, "@docMachineNameid", clsCommon.GetCashierMachineName(""), False)

            ' Each surviving row adds its own variable assignments and one TTrnDtl insert to the
            ' batch. Rows marked deleted add nothing.
            For i As Integer = 0 To _dtList.Rows.Count - 1

                If _dtList.Rows(i).RowState <> DataRowState.Deleted Then
                    ' The classification falls back to the literal "022" unless the row carries a
                    ' non-empty code of its own.
                    Dim szLineType As String = "022"
                    If _dtList.Rows(i).Item("trndtlClassificationCode") IsNot DBNull.Value _
                        AndAlso Not String.IsNullOrEmpty(_dtList.Rows(i).Item("trndtlClassificationCode")) Then
                        szLineType = _dtList.Rows(i).Item("trndtlClassificationCode")
                    End If
                    ' Desp1 serves as both the description and the receipt name. stoitmCode
                    ' becomes the second description, and the third is left blank.
                    clsDBExec.SQLGetDocName(szOrderItem, "@docid1", _dtList.Rows(i).Item("Desp1"), False)
                    clsDBExec.SQLGetDocName(szOrderItem, "@docid2", _dtList.Rows(i).Item("stoitmCode"), False)
                    clsDBExec.SQLGetDocName(szOrderItem, "@docid3", "", False)
                    clsDBExec.SQLGetDocName(szOrderItem, "@trndtlRcpNameid", _dtList.Rows(i).Item("Desp1"), False)
                    If _dtList.Rows(i).Item("ApprovalUser") Is DBNull.Value Then
                        clsDBExec.SQLGetDocName(szOrderItem, "@docApprovalNameid", "", False)
                    Else
                        clsDBExec.SQLGetDocName(szOrderItem, "@docApprovalNameid", _dtList.Rows(i).Item("ApprovalUser"), False)
                    End If
                    ' OrElse stops a DBNull value from reaching the comparison with "". A missing
                    ' or empty order-by user falls back to the logged-in user.
                    If _dtList.Rows(i).Item("OrderByUser") Is DBNull.Value OrElse _dtList.Rows(i).Item("OrderByUser") = "" Then
                        clsDBExec.SQLGetDocName(szOrderItem, "@docOrderByUserid", glUsrName, False)
                    Else
                        clsDBExec.SQLGetDocName(szOrderItem, "@docOrderByUserid", _dtList.Rows(i).Item("OrderByUser"), False)
                    End If

                    ' stoitmid and ktnid are pasted in as bare values, so every row must hold a
                    ' numeric value in both.
                    szOrderItem += " select @stoitmid=" & _dtList.Rows(i).Item("stoitmid") & vbCrLf
                    szOrderItem += " select @ktnid=" & _dtList.Rows(i).Item("ktnid") & "; " & vbCrLf
                    ' GET KITCHEN NAME
                    szOrderItem += " if(@ktnid=0) begin set @KtnName='' end else begin " & vbCrLf
                    szOrderItem += " SET @KtnName=(select ktnName from TKitchen where ktnid=@ktnid) " & vbCrLf
                    szOrderItem += " END " & vbCrLf
                    clsDBExec.SQLGetDocName(szOrderItem, "@docKtnNameid", "@KtnName", True)
                    szOrderItem += " SET @catitmid= (select stoitmCatid from TStoItmAcc where stoitmid=@stoitmid) " & vbCrLf

                    clsDBExec.SQLGetDocName(szOrderItem, "@catNameid", If(_dtList.Rows(i).Item("CatName") Is DBNull.Value, "", _dtList.Rows(i).Item("CatName")), False)

                    'Improve Pax
                    If _dtList.Rows(i).Item("unitName") IsNot DBNull.Value Then
                        ' Quotes in the unit name are doubled so the literal stays intact. A null
                        ' unit name becomes an empty string.
                        szOrderItem += " SET @unitName=N'" & _dtList.Rows(i).Item("unitName").ToString.Replace("'", "''") & "'; " & vbCrLf
                    Else
                        szOrderItem += " SET @unitName='' " & vbCrLf
                    End If
                    clsDBExec.SQLGetDocName(szOrderItem, "@docUomid", "@unitName", True)

                    ' The lists are cleared for each row so every insert carries only this row's
                    ' columns.
                    szInsHdrKey = ""
                    szInsHdrVal = ""
                    szInsDocName = ""

                    szOrderItem += " SET @trndtlLineAmt=(" & _dtList.Rows(i).Item("trndtlRcpLineAmt") & "); " & vbCrLf

                    ' The last argument is True where the value is a T-SQL variable or expression,
                    ' such as "@docid1", "GetDate()" or "null", and False where it is a literal.
                    ' The same pattern holds for the header and payment inserts.
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlDesp1id", "@docid1", szInsDocName, True)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlRcpNameid", "@trndtlRcpNameid", szInsDocName, True)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlDesp2id", "@docid2", szInsDocName, True)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlDesp3id", "@docid3", szInsDocName, True)
                    ' The index is the row's position in _dtList plus one, so the third row gets
                    ' 3.
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlIndex", i + 1, szInsDocName, False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrid", "@trnhdrid", szInsDocName, True)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlid", "@trndtlid", szInsDocName, True)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlQty", _dtList.Rows(i).Item("trndtlQty"), szInsDocName, False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlTakeAway", 0, szInsDocName, False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "odrdtlid", 0, szInsDocName, False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "odrhdrid", 0, szInsDocName, False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlCost", 0, szInsDocName, False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "ktnid", "@ktnid", szInsDocName, True)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlKtnNameid", "@docKtnNameid", szInsDocName, True)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "stoitmid", "@stoitmid", szInsDocName, True)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "mnitmid", 0, szInsDocName, False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "catitmid", "@catitmid", szInsDocName, True)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlCatNameid", "@catNameid", szInsDocName, True)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlPointPrice", 0, szInsDocName, False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlCommission", 0, szInsDocName, False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlPropAddAmt", 0, szInsDocName, False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlPropMinusAmt", 0, szInsDocName, False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlPropMinusPercent", 0, szInsDocName, False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlPrice", _dtList.Rows(i).Item("trndtlPrice"), szInsDocName, False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlSpCat", enumSpCat.NonItem, szInsDocName, False)

                    'Restaurant
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlLineType", enumTrnDtlLineType.LineDpstRecv, szInsDocName, False)

                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlOrderTime", Now, szInsDocName, True)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlRdmPoint", 0, szInsDocName, False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlRdmMbinfid", 0, szInsDocName, False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlRdmPsvid", 0, szInsDocName, False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlRdmPhoneNumberDocid", "@docidRdmPhoneNumber", szInsDocName, True)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlIsSvcChg", 1, szInsDocName, False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlIsGovTax", 1, szInsDocName, False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "bchid", "@bchid", szInsDocName, True)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlVerifyUserDocid", "@docApprovalNameid", szInsDocName, True)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlOrderByUserDocid", "@docOrderByUserid", szInsDocName, True)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlRcpLineAmt", "@trndtlLineAmt", szInsDocName, True)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlSvcPercent", 0, szInsDocName, False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlSvcAmt", 0, szInsDocName, False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlSvcTaxPercent", 0, szInsDocName, False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlSvcTaxAmt", 0, szInsDocName, False)
                    If IsDBNull(_dtList.Rows(i).Item("trndtlVerifyMethod")) Then
                        mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlVerifyMethod", 0, szInsDocName, False)
                    Else
                        mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlVerifyMethod", _dtList.Rows(i).Item("trndtlVerifyMethod"), szInsDocName, False)
                    End If
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlUOMDocid", "@docUomid", szInsDocName, True)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlUOMRate", 1, szInsDocName, False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlPointRedeem", 0, szInsDocName, False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlGSTInclusive", gbTaxInclusive, szInsDocName, False)
                    If mdConst.gbUseSST Then
                        ' Under SST the tax is worked out from the row's own line amount and
                        ' percent. For example, 100.00 at 6 gives 6.00, and the GST line amount
                        ' stored is 106.00.
                        szOrderItem += " SET @trndtlGSTAmt=(" & clsCommon.Round(_dtList.Rows(i).Item("trndtlRcpLineAmt") * _dtList.Rows(i).Item("trndtlGSTPercent") / 100, Integer.MaxValue) & "); " & vbCrLf
                        mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlGSTCode", _dtList.Rows(i).Item("trndtlGSTCode"), szInsDocName, False)
                        mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlGSTPercent", _dtList.Rows(i).Item("trndtlGSTPercent"), szInsDocName, False)
                        mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlGSTAmt", "@trndtlGSTAmt", szInsDocName, True)
                        mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlLineAmt", "@trndtlLineAmt", szInsDocName, True)
                        mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlGSTLineAmt", "@trndtlLineAmt+@trndtlGSTAmt", szInsDocName, True)
                    ElseIf mdConst.gbUseGST Then
                        mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlGSTCode", "@trndtlGSTCode", szInsDocName, True)
                        mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlGSTPercent", "@trndtlGSTPercent", szInsDocName, True)
                        If gbTaxInclusive Then
                            ' With inclusive tax, the tax is taken out of the line amount. For
                            ' example, 106.00 at 6 percent gives 106×6/106 = 6.0000 after rounding
                            ' to four places, the net line amount is 100.00, and the GST line
                            ' amount stays 106.00.
                            szOrderItem += " SET @TmpGSTAmt=(CAST((@trndtlLineAmt) as float)*@trndtlGSTPercent/(100 + @trndtlGSTPercent)); " & vbCrLf
                            szOrderItem += " SET @trndtlGSTAmt=Round(@TmpGSTAmt,4); " & vbCrLf
                            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlGSTAmt", "@trndtlGSTAmt", szInsDocName, True)
                            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlLineAmt", "@trndtlLineAmt - @trndtlGSTAmt", szInsDocName, True)
                            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlGSTLineAmt", "@trndtlLineAmt", szInsDocName, True)
                        Else
                            ' With exclusive tax, the tax is added on top. For example, 100.00 at
                            ' 6 percent gives 6.00, and the GST line amount is 106.00.
                            szOrderItem += " SET @trndtlGSTAmt=((@trndtlGSTPercent/100) * @trndtlLineAmt); " & vbCrLf
                            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlGSTAmt", "@trndtlGSTAmt", szInsDocName, True)
                            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlLineAmt", "@trndtlLineAmt", szInsDocName, True)
                            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlGSTLineAmt", "@trndtlLineAmt+@trndtlGSTAmt", szInsDocName, True)
                        End If
                    Else
                        ' With neither scheme enabled, the tax is zero, so the line and GST line
                        ' amounts are equal.
                        szOrderItem += " SET @trndtlGSTAmt=(0); " & vbCrLf
                        mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlGSTCode", "", szInsDocName, False)
                        mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlGSTPercent", 0, szInsDocName, False)
                        mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlGSTAmt", "@trndtlGSTAmt", szInsDocName, True)
                        mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlLineAmt", "@trndtlLineAmt", szInsDocName, True)
                        mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlGSTLineAmt", "@trndtlLineAmt+@trndtlGSTAmt", szInsDocName, True)
                    End If
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trndtlClassificationCode", szLineType, szInsDocName, False)
                    mdSqlTSql.mdSQLTransInsert(szOrderItem, "TTrnDtl", szInsHdrKey, szInsHdrVal)

                    szOrderItem += " SET @TotalCost=(0) " & vbCrLf

                    ' This runs for every inserted row and feeds the header's tax fee.
                    szOrderItem += " SET @TotalGSTAmt=(@TotalGSTAmt+@trndtlGSTAmt) " & vbCrLf

                    ' The id goes up only between rows, not after the last one. Three rows
                    ' therefore get n, n+1 and n+2 from whatever value the id started with.
                    If i < _dtList.Rows.Count - 1 Then
                        szOrderItem += " SET @trndtlid=@trndtlid+1 " & vbCrLf
                    End If

                End If

            Next i

            szInsHdrKey = ""
            szInsHdrVal = ""
            szInsDocName = ""

            ' @docOrderByUserid is resolved again here, this time to the salesperson, and that
            ' value becomes the header's bill user. The device name comes from
            ' Environment.MachineName, which is separate from the cashier machine name resolved
            ' earlier.
            clsDBExec.SQLGetDocName(szOrderItem, "@docOrderNoid", "0", False)
            clsDBExec.SQLGetDocName(szOrderItem, "@docCardNumid", _dtTrnHdr.Rows(0).Item("CardNum"), False)
            clsDBExec.SQLGetDocName(szOrderItem, "@docOrderByUserid", _szSalesPerson, False)
            'Go Green, inset Device Name
            clsDBExec.SQLGetDocName(szOrderItem, "@docDevNameid", System.Environment.MachineName, False)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrOrderNoDocid", "@docOrderNoid", szInsDocName, True)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrCreateDate", "GetDate()", szInsDocName, True)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrTotalAmt", _dtTrnHdr.Rows(0).Item("trnhdrTotalAmt"), szInsDocName, False)
            ' Under SST or GST the header's tax fee is the sum of the line taxes. Otherwise it is
            ' the _decTaxAmt value copied into the header row earlier.
            If mdConst.gbUseSST OrElse mdConst.gbUseGST Then
                mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrTaxFee", "@TotalGSTAmt", szInsDocName, True)
            Else
                mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrTaxFee", _dtTrnHdr.Rows(0).Item("trnhdrTaxFee"), szInsDocName, False)
            End If
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrServiceFee", 0, szInsDocName, False)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrPymRecvAmt", _dtTrnHdr.Rows(0).Item("trnhdrPymRecvAmt"), szInsDocName, False)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrPymChgAmt", _dtTrnHdr.Rows(0).Item("trnhdrPymChgAmt"), szInsDocName, False)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrPymNoDocid", "@docCardNumid", szInsDocName, True)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrPymType", "" & _dtTrnHdr.Rows(0).Item("trnhdrPymType"), szInsDocName, False)

            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrServicePercent", 0, szInsDocName, False)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrTaxPercent", _dtTrnHdr.Rows(0).Item("trnhdrTaxPercent"), szInsDocName, False)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrGrossAmt", _dtTrnHdr.Rows(0).Item("trnhdrGrossAmt"), szInsDocName, False)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrRoundAmt", _dtTrnHdr.Rows(0).Item("trnhdrRoundAmt"), szInsDocName, False)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrRounding", _dtTrnHdr.Rows(0).Item("trnhdrRounding"), szInsDocName, False)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrHide", 0, szInsDocName, False)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "cstid", Me.sluCst.EditValue, szInsDocName, False)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrPax", "0", szInsDocName, False)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrVoidDate", "null", szInsDocName, True)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrCreateUserDocid", "@docUserNameid", szInsDocName, True)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrBillUserDocid", "@docOrderByUserid", szInsDocName, True)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrVoidUserDocid", 0, szInsDocName, False)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrCost", 0, szInsDocName, False)
            ' Dates before @TimeShiftHour are moved back to the previous day's midnight. Later
            ' ones use the same day's midnight, because DATEDIFF from day 0 drops the time part.
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrDateTrans", " case when DATEPART(hh, GetDate()) <@TimeShiftHour then DATEADD(dd, -1, DATEDIFF(dd, 0, GetDate())) else DATEADD(dd, 0, DATEDIFF(dd, 0, GetDate())) end ", szInsDocName, True)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrType", enumTrnHdrLineType.HdrLineDpstRecv, szInsDocName, False)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrMachineNameid", "@docMachineNameid", szInsDocName, True)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrMbUniqueKey", clsUtil.GetRcpUniqueCode, szInsDocName, False)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrid", "@trnhdrid", szInsDocName, True)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrRcpid", "@trnhdrRcpid", szInsDocName, True)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "bchid", "@bchid", szInsDocName, True)

            ' The reference number is stored as typed, untrimmed, just as it was matched in the
            ' duplicate check.
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrRefNo", txtRefNo.Text, szInsDocName, False)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrRemarks", txtMemo.Text, szInsDocName, False)

            ' The receipt string is the prefix followed by the number padded to eight digits, so
            ' prefix plus 42 gives prefix followed by "00000042".
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrRcpStr", "@docPrefix + RIGHT('00000000' + CAST(@trnhdrRcpid AS varchar(8)), 8)", szInsDocName, True)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrRcpPrfx", "@docPrefix", szInsDocName, True)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrDvAddr", "", szInsDocName, False)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrDvMemo", "", szInsDocName, False)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrEodrRefNo", "", szInsDocName, False)
            'Go Green, inset Device Name
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrDevNameDocid", "@docDevNameid", szInsDocName, True)

            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrTaxType", 0, szInsDocName, False)

            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrEodrName", "", szInsDocName, False)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrEodrEmail", "", szInsDocName, False)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrEodrPhone", "", szInsDocName, False)

            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrPointRedeem", 0, szInsDocName, False)
            mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrTblRefNo", "", szInsDocName, False)
            ' When the collect date is not a date, the column is left out of the insert entirely.
            If IsDate(dateCollect.EditValue) Then
                mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrCollectDate", dateCollect.EditValue, szInsDocName, False)
            End If

            ' The detail rows were appended before the header. Both refer to @trnhdrid, and all of
            ' them fall inside the same transaction.
            mdSqlTSql.mdSQLTransInsert(szOrderItem, "TTrnHdr", szInsHdrKey, szInsHdrVal)

            ' Payment rows are written only when a deposit amount was entered, the same condition
            ' under which the payment dialog was shown.
            If mdUtil.mdVal(Me.txtDepositAmt.Text) > 0 Then

                ' When the dialog produced a payment table, each of its rows becomes one TTrnPym
                ' row. Otherwise a single row records the chosen payment type, the rounded amount
                ' and the card number.
                If frmCRD._dtPym IsNot Nothing AndAlso frmCRD._dtPym.Rows.Count > 0 Then
                    For X As Integer = 0 To frmCRD._dtPym.Rows.Count - 1
                        szInsHdrKey = ""
                        szInsHdrVal = ""
                        szInsDocName = ""
                        mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrid", "@trnhdrid", "|", True)

                        mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnpymType", frmCRD._dtPym.Rows(X).Item("trnpymType"), "|", False)
                        mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "pymtypeid", frmCRD._dtPym.Rows(X).Item("trnpymType"), "|", False)
                        mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnpymAmt", frmCRD._dtPym.Rows(X).Item("trnpymAmt"), "|", False)
                        mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnpymNo", frmCRD._dtPym.Rows(X).Item("trnpymNo"), "|", False)
                        mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "bchid", "@bchid", "|", True)
                        mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnpymCreateDate", "GETDATE()", "|", True)
                        mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnpymUniqueId", "", szInsDocName, False)
                        mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnpymApprovalCode", "", szInsDocName, False)
                        mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnpymInvNo", "", szInsDocName, False)
                        mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnpymIssuerId", "", szInsDocName, False)
                        mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnpymIssuerName", "", szInsDocName, False)
                        mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnpymTranId", "", szInsDocName, False)
                        mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnpymRefNo", "", szInsDocName, False)
                        mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnpymStan", "", szInsDocName, False)
                        mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnpymCCType", 0, szInsDocName, False)

                        mdSqlTSql.mdSQLTransInsert(szOrderItem, "TTrnPym", szInsHdrKey, szInsHdrVal)
                    Next
                Else
                    szInsHdrKey = ""
                    szInsHdrVal = ""
                    szInsDocName = ""
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnhdrid", "@trnhdrid", "|", True)

                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnpymType", frmCRD._PymTypeid, "|", False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "pymtypeid", frmCRD._PymTypeid, "|", False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnpymAmt", frmCRD._decRoundAmt, "|", False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnpymNo", frmCRD._szCardNum, "|", False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "bchid", "@bchid", "|", True)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnpymCreateDate", "GETDATE()", "|", True)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnpymUniqueId", "", szInsDocName, False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnpymApprovalCode", "", szInsDocName, False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnpymInvNo", "", szInsDocName, False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnpymIssuerId", "", szInsDocName, False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnpymIssuerName", "", szInsDocName, False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnpymTranId", "", szInsDocName, False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnpymRefNo", "", szInsDocName, False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnpymStan", "", szInsDocName, False)
                    mdDBUtil.mdDBInstString(szInsHdrKey, szInsHdrVal, "trnpymCCType", 0, szInsDocName, False)

                    mdSqlTSql.mdSQLTransInsert(szOrderItem, "TTrnPym", szInsHdrKey, szInsHdrVal)

                End If

            End If

            'Update RequiredEyes
            If sluEyesInfo.EditValue IsNot Nothing Then
                ' The selected eye record is linked to the new header. Its key is pasted in as a
                ' bare value.
                szOrderItem += " Update TAxisCstEye set dpsthdrid=@trnhdrid where axiscsteyeid=" & sluEyesInfo.EditValue & vbCrLf
            End If

            clsDBExec.SQLLastIdTransaction(szOrderItem, False)

            ' The lock is released and the transaction committed only after every insert has been
            ' appended. The closing select returns two columns, 1 and the new header id, which is
            ' the success signal checked below.
            szOrderItem += " EXEC sp_releaseapplock @Resource='mutexSQL', @LockOwner='Transaction' " & vbCrLf
            szOrderItem += " COMMIT TRANSACTION " & vbCrLf
            szOrderItem += " Select 1,@trnhdrid " & vbCrLf

            ' The whole batch runs in one call. The early RETURN paths give a one-column result
            ' instead of an exception.
            mdSqlComm.mdSQLFillData(szOrderItem, ds, False, Nothing)

        Catch ex As Exception

            ' The void done before the batch is undone. The exception is then rethrown, so the
            ' caller gets an exception rather than False.
            If _bIsTopUp Then DeleteVoidedDeposit(_nTrnhdrid)

            clsCommon.LogException("SaveDeposit - mdSQLFillData SQL : " & szOrderItem, ex, "")
            ' The line number comes from the first stack frame. It is 0 when no debug symbols are
            ' available.
            Dim st As StackTrace = New StackTrace(ex, True) 'Get error code line number 
            Throw New Exception("SaveDeposit - mdSQLFillData" & " - Line: " & st.GetFrame(0).GetFileLineNumber().ToString() + " - " + ex.Message(), ex)

        End Try

        ' Any result without two columns is a failure, and a top-up's void is undone. A string,
        ' such as the version message, is shown as-is, while an integer gets a generic error.
        ' Save is left False in both cases.
        If ds.Tables(0).Columns.Count <> 2 Then
            If _bIsTopUp Then DeleteVoidedDeposit(_nTrnhdrid)
            If TypeOf (ds.Tables(0)(0)(0)) Is Integer Then
                dlgMsgBox.ShowMsg(Me, "Error.", MsgBoxStyle.OkOnly)
                Save = False
            Else
                dlgMsgBox.ShowMsg(Me, ds.Tables(0)(0)(0), MsgBoxStyle.OkOnly)
                Save = False
            End If
        Else
            ' Print validation receipt. --------------------------------------------------
            Try
                ' The same key-code and eyewear conditions as the reference rules choose the
                ' deposit-receipt layout. Any other setup falls through to the general receipt
                ' path.
                If clsKeyCode.GetKeyCode = "pKhG54" OrElse mdConst.gStartUpType = mdConst.enumStartUpType.POS_Eyewear Then
                    If mdConst.gnAskPrintReceipt = mdConst.enumAskPrintReceipt.AutoPrint Then
                        ' A top-up prints the voided deposit's receipt first, then the new one,
                        ' using the id returned by the batch.
                        If _bIsTopUp Then clsPrintShare.PrintDepositReceipt(Me, _nTrnhdrid, 0) ''Print VoidDedposi
                        clsPrintShare.PrintDepositReceipt(Me, ds.Tables(0)(0)(1), 0)
                    ElseIf mdConst.gnAskPrintReceipt = mdConst.enumAskPrintReceipt.AskBeforPrint Then
                        If dlgMsgBox.ShowMsg(Me, "Print Receipt?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                            If _bIsTopUp Then clsPrintShare.PrintDepositReceipt(Me, _nTrnhdrid, 0)
                            clsPrintShare.PrintDepositReceipt(Me, ds.Tables(0)(0)(1), 0)
                        End If
                    End If
                Else
                    clsPrintDoc.PrintEmpty()
                    If mdConst.gnAskPrintReceipt = mdConst.enumAskPrintReceipt.AutoPrint Then
                        clsPrintShare.PrintRcp(Me, ds.Tables(0)(0)(1), glUsrName, mdConst.enumReceiptPaperType.UseDefault, 0, False, "", mdConst.enumSendPostchatType.PostchatAndPrint, "")
                    ElseIf mdConst.gnAskPrintReceipt = mdConst.enumAskPrintReceipt.AskBeforPrint Then
                        If dlgMsgBox.ShowMsg(Me, "Print Receipt?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                            clsPrintShare.PrintRcp(Me, ds.Tables(0)(0)(1), glUsrName, mdConst.enumReceiptPaperType.UseDefault, 0, False, "", mdConst.enumSendPostchatType.PostchatAndPrint, "")
                        End If
                    End If
                End If
            Catch exPrn As Exception
                ' A printing failure is only reported. The save has already committed and still
                ' returns True.
                MsgBox(exPrn.Message, MsgBoxStyle.Exclamation)
            End Try

            ' Print validation receipt. --------------------------------------------------
            ' Show Change --
            If mdUtil.mdVal(txtDepositAmt.Text) > 0 Then
                Try

                    ' The change is the amount paid less the rounded amount. For example, paying
                    ' 120.00 against 100.00 gives 20.00.
                    Dim _change As Decimal = frmCRD._decPaymentAmt - frmCRD._decRoundAmt

                    'Code to update lcd -- vfd change display 
                    If Not mdMain._gcVFD Is Nothing Then
                        Dim MSG_LENGTH As Integer = 20
                        Dim sMsg As String = "Payment:  " + (frmCRD._decPaymentAmt).ToString(mdConst.gszCurrencyFormat)
                        mdMain._gcVFD.MsgLine1 = sMsg.PadLeft(MSG_LENGTH, " ")
                        sMsg = "Change :  " + _change.ToString(mdConst.gszCurrencyFormat)
                        mdMain._gcVFD.MsgLine2 = sMsg.PadLeft(MSG_LENGTH, " ")
                        mdMain._gcVFD.HoldMsg(10000)
                    End If
                    Me.Activate()
                    Dim frmPymChg As New dlgOrder_PymChg
                    ' The dialog has closed but is not yet disposed, so its payment text box can
                    ' still be read here.
                    frmPymChg.lbPym.Text = mdVal(frmCRD.txtPaymentAmt.Text).ToString("#,##0.00;-#,##0.00")
                    frmPymChg.lbChg.Text = _change.ToString("#,##0.00;-#,##0.00")
                    frmPymChg.lbAmt.Text = mdVal(_dtTrnHdr.Rows(0).Item("trnhdrRoundAmt")).ToString("#,##0.00;-#,##0.00")
                    frmPymChg._lstPntHdrid = New List(Of Integer)
                    ' The new header id from the batch result is handed to the change dialog.
                    frmPymChg._lstPntHdrid.Add(ds.Tables(0)(0)(1))
                    frmPymChg.StartPosition = FormStartPosition.CenterParent
                    frmPymChg.ShowDialog(Me)
                Catch exPrn As Exception
                    MsgBox(exPrn.Message, MsgBoxStyle.Exclamation)
                End Try
            End If

            ' This is the only path that returns True. It is reached after a two-column result,
            ' whether or not printing or the change dialog succeeded.
            Return True
        End If
        End Using

    End Function

End Class

' Recalculates the moving-average cost of each stock item for the current branch on a background
' thread, then writes the new costs back to the database. The Start button disables the dialog's
' controls and starts bgwkSync, whose DoWork runs DoRecalculate. For each item, DoRecalculate
' loads its stock transactions in creation order, RecalCost computes new costs in memory, and
' UpdateDtlCost writes them back in batched SQL transactions. Progress text reaches the UI through
' DisplayMsg, and any failure is recorded in _szError, which the completion handler shows.
Imports System.ComponentModel
Imports System.Data
Imports sirPosBack.clsCommon
Public Class dlgCostRecalculate
    ''' <summary>
    ''' Matches the signature of DisplayMsg, so a call from the worker thread can be handed to
    ''' Invoke.
    ''' </summary>
    Public Delegate Sub CallMsgDelegate(ByVal data As String, ByVal szPrevData As String, ByVal szPercent As String)
    Public _bIsHide As Boolean = False
    Public _bIsSyncMemberOnly As Boolean = False
    ''' <summary>
    ''' A non-empty value marks the run as failed. DoRecalculate sets it from its own catch, and the
    ''' completion handler also sets it from e.Error.
    ''' </summary>
    Dim _szError As String = ""
    ''' <summary>
    ''' Holds the last message shown, so DisplayMsg skips a message identical to the previous one.
    ''' </summary>
    Dim _szPData As String = ""
    Dim _bHasError As Boolean = False
    Friend WithEvents bgwkSync As New BackgroundWorker()

    ''' <summary>
    ''' Sets each header's cost to the sum of its detail costs for branch {0}. It touches only
    ''' headers whose value differs, and uses 0 when a header has no details.
    ''' </summary>
    Private Shared szSQL_UpdateHdrCost As String = <a><![CDATA[

UPDATE	TTrnHdr 
SET		trnhdrCost=ISNULL((SELECT SUM(trndtlCost) FROM TTrnDtl WHERE TTrnDtl.trnhdrid=TTrnHdr.trnhdrid and TTrnDtl.bchid=TTrnHdr.bchid),0)
WHERE	trnhdrCost<>ISNULL((SELECT SUM(trndtlCost) FROM TTrnDtl WHERE TTrnDtl.trnhdrid=TTrnHdr.trnhdrid and TTrnDtl.bchid=TTrnHdr.bchid),0)
        AND bchid={0}

     ]]></a>.Value

    ''' <summary>
    ''' {0} must be a complete WHERE condition. NewCost and NewStoTransIsNegBal are scratch columns,
    ''' starting at 0 and false, that RecalCost fills in. The void date and void reference are
    ''' joined so voided rows can be skipped. Ordering by creation date matters because the moving
    ''' average depends on chronological order.
    ''' </summary>
    Private Shared szSQL_StoTrans As String = <a><![CDATA[

SELECT TStoTrans.*, CAST(0 as money) as NewCost, CAST(0 as bit) as NewStoTransIsNegBal, VGdRcvFull.gdRcvhdrVoidDate, VStoIssDtl.stoisshdrVoidRefNo
FROM TStoTrans 
LEFT JOIN VGdRcvFull ON TStoTrans.gdRcvdtlid=VGdRcvFull.gdRcvdtlid AND TStoTrans.bchid=VGdRcvFull.bchid
LEFT JOIN VStoIssDtl ON TStoTrans.stoissdtlid=VStoIssDtl.stoissdtlid AND TStoTrans.bchid=VStoIssDtl.bchid
WHERE {0}
ORDER BY StoTransCreateDate


         ]]></a>.Value

    Public Sub DisplayMsg(ByVal data As String, ByVal szPrevData As String, ByVal szPercent As String)
        ' Calls from the worker thread are re-dispatched to the UI thread. Newer lines are
        ' prepended, so the latest message appears on top.
        If InvokeRequired Then
            Invoke(New CallMsgDelegate(AddressOf DisplayMsg), New Object() {data, szPrevData, szPercent})
        Else
            If _szPData <> data Then
                _szPData = data
                Me.lblMsg.Text = data + vbNewLine + Me.lblMsg.Text
            End If

        End If
    End Sub

    Private Sub bgwkSync_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwkSync.DoWork
        DoRecalculate()
    End Sub

    Private Sub bgwkSync_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwkSync.RunWorkerCompleted
        ' DoRecalculate catches its own exceptions, so e.Error only covers anything that escapes
        ' it.
        If e.Error IsNot Nothing Then _szError = e.Error.Message
        If _szError <> "" Then
            lblMsg.Text = _szError
            lbStatus.Text = "Error"
            lbStatus.ForeColor = Color.Red
        Else
            lbStatus.Text = "Completed"
            lbStatus.ForeColor = Color.Green
        End If

        ' Restores the controls and ends the wait state that btStart_Click started.
        btStart.Enabled = True
        Cancel_Button.Enabled = True
        lbStatus.Visible = True
        pbProgress.Visible = False
        mdUtil.mdWait(False)
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgCostRecalculate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Cost Recalculate"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgCostRecalculate))

        ' Normalises null flags to 0, so every row holds 0 or 1 when UpdateDtlCost later compares
        ' flags.
        mdSqlComm.mdDBExecString(" UPDATE TStoTrans SET StoTransIsNegBal=0 WHERE StoTransIsNegBal is null ", False)

        lblTitle.Text = ""
        lblMsg.Text = ""
        pbProgress.Visible = False
        lbStatus.Visible = False
    End Sub

    Private Sub btStart_Click(sender As Object, e As EventArgs) Handles btStart.Click
        lblTitle.Text = "Cost Recalculate"
        btStart.Enabled = False
        Cancel_Button.Enabled = False
        pbProgress.Visible = True
        lbStatus.Visible = False
        bgwkSync.RunWorkerAsync()
        mdUtil.mdWait(True)
    End Sub

    Private Function DoRecalculate() As Boolean
        Dim bolResult As Boolean = False
        ' Cleared so that rerunning after a failure starts clean.
        _szError = ""

        Dim ShowMsg As New CallMsgDelegate(AddressOf DisplayMsg)
        ShowMsg("Start Calculate Item Cost", "", "")

        Dim szItmSelFull As String = ""

        Dim dtItm As New DataTable

        ' Queries the item list once. Each item is then processed against the branch in gnBchid.
        mdSqlComm.mdSQLFillData(" SELECT stoitmid, stoitmName FROM TStoItmAcc ORDER BY stoitmid ", dtItm, False, Nothing)
        ' The Try surrounds the whole loop, so an exception in one item stops all remaining items,
        ' while batches already committed for earlier items stay written.
        Try
            Dim row As DataRow
            For i As Integer = 0 To dtItm.Rows.Count - 1
                row = dtItm.Rows(i)

                ShowMsg("Item Name : " & row("stoitmName"), "", "")

                ' Reset for each item. RecalCost fills it through ByRef, and UpdateDtlCost then
                ' uses it as a fallback cost and stores it in TStoItmMvg.
                Dim decMvAvg As Decimal = 0

                Dim dtStoTrans As New DataTable
                szItmSelFull = " TStoTrans.stoitmid=" & row("stoitmid") & " AND TStoTrans.bchid=" & gnBchid
                mdSqlComm.mdSQLFillData(String.Format(szSQL_StoTrans, szItmSelFull), dtStoTrans, False, Nothing)
                RecalCost(dtStoTrans, row("stoitmid"), decMvAvg)
                UpdateDtlCost(dtStoTrans, row("stoitmid"), decMvAvg)
            Next
        Catch ex As Exception
            clsCommon.LogException("dlgCostRecalculate.DoRecalculate.Error : ", ex, "")
            _szError = ex.Message
        End Try

        ShowMsg("Finish Calculate Item Cost", "", "")
        ' DoWork ignores this value. Success or failure is conveyed only through _szError.
        Return bolResult
    End Function

    ''' <summary>
    ''' Walks the rows in date order, keeping a running quantity balance and a moving average.
    ''' Outgoing quantities are added as they are, so they are negative. If an outgoing row would
    ''' take the balance below zero, it gets cost 0 and is flagged; otherwise it takes the current
    ''' average. For example, with a balance of 3, a sale of -5 gives -2, so that sale is flagged
    ''' with cost 0.
    ''' </summary>
    Private Sub RecalCost(ByRef dtTrans As DataTable, ByRef nStoitmid As Integer, ByRef decMvAvg As Decimal)
        decMvAvg = 0
        Dim decQtyBalance As Decimal = 0
        Try
            For i As Integer = 0 To dtTrans.Rows.Count - 1
                Dim row As DataRow = dtTrans.Rows(i)
                ' Voided receipts and issues are skipped entirely. They leave the balance and the
                ' average unchanged, and their NewCost stays 0.
                If row("gdRcvhdrVoidDate") Is DBNull.Value AndAlso row("stoisshdrVoidRefNo") Is DBNull.Value Then
                    row("NewStoTransIsNegBal") = False
                    Select Case row("StoTransType")
                        Case enumStoTransType.TransInvSto, enumStoTransType.TransVoidInvSto, enumStoTransType.TransInvMn, enumStoTransType.TransVoidInvMn, enumStoTransType.ReturnItemRefundSto, enumStoTransType.ReturnItemRefundMn
                            If decQtyBalance + row("StoTransQty") < 0 Then
                                row("NewCost") = 0
                                row("NewStoTransIsNegBal") = True
                            Else
                                row("NewCost") = decMvAvg
                            End If
                            decQtyBalance += row("StoTransQty")

                        Case enumStoTransType.StoAdj, enumStoTransType.RecvItem, enumStoTransType.ReturnItem, enumStoTransType.StoIssue, enumStoTransType.StoRecv, enumStoTransType.StoIssueVoid, enumStoTransType.StoOpening, enumStoTransType.StoAssembly
                            ' When stock was already negative, the incoming cost replaces the
                            ' average outright rather than being blended into it. The incoming
                            ' quantity is then spent on earlier flagged rows of the listed type
                            ' codes, oldest first, re-costing them at the new average. The date is
                            ' formatted invariantly with seven fractional digits so the filter
                            ' compares exactly.
                            If decQtyBalance < 0 Then      'if from negative balance
                                decMvAvg = row("StoTransCost")

                                Dim decTransQty As Decimal = row("StoTransQty")
                                Dim rowArr() As DataRow = dtTrans.Select("StoTransType IN (1,2,9,10,14,15) AND NewStoTransIsNegBal=1 AND StoTransCreateDate<#" & CDate(row("StoTransCreateDate")).ToString("yyyy-MM-dd HH:mm:ss.fffffff", System.Globalization.CultureInfo.InvariantCulture) & "#", "StoTransCreateDate")
                                For Each r As DataRow In rowArr
                                    ' Stops at the first row the remaining quantity cannot fully
                                    ' cover. For example, receiving 5 against flagged rows of -3
                                    ' and -4 covers the -3 (leaving 2), then stops, because 2-4 is
                                    ' negative, so the -4 row keeps cost 0.
                                    If decTransQty + r("StoTransQty") < 0 Then
                                        Exit For
                                    End If
                                    r("NewCost") = decMvAvg
                                    r("NewStoTransIsNegBal") = False
                                    decTransQty += r("StoTransQty")
                                Next

                            ElseIf decQtyBalance + row("StoTransQty") > 0 Then
                                ' Computes a weighted average. For example, a balance of 10 at 5
                                ' plus a receipt of 10 at 8 gives (50+80)/20 = 6.5. When the new
                                ' balance would be 0 or less, the average is left unchanged, which
                                ' also avoids dividing by zero.
                                Dim decXVal As Decimal = decQtyBalance * decMvAvg
                                Dim decNewVal As Decimal = row("StoTransQty") * row("StoTransCost")
                                decMvAvg = (decXVal + decNewVal) / (decQtyBalance + row("StoTransQty"))
                            End If
                            decQtyBalance += row("StoTransQty")

                    End Select
                End If
            Next
        Catch ex As Exception
            ' DoRecalculate stores only this wrapper's message, so the dialog shows "RecalCost"
            ' rather than the inner error.
            Throw New Exception("RecalCost", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Builds an SQL script of updates and runs it in chunks, each wrapped in BEGIN/COMMIT. An
    ''' empty table runs nothing.
    ''' </summary>
    Private Sub UpdateDtlCost(ByRef dtTrans As DataTable, ByRef nStoitmid As Integer, ByRef decMvAvg As Decimal)
        Dim szSQLExec As String = ""
        Try
            szSQLExec = ""
            szSQLExec &= " BEGIN TRANSACTION " & vbNewLine
            For i As Integer = 0 To dtTrans.Rows.Count - 1
                Dim row As DataRow = dtTrans.Rows(i)
                ' Rows without a detail line produce no SQL, but they still count toward the batch
                ' flush below.
                If row("trndtlid") = 0 Then     'Transaction type does not save in TTrnDtl
                Else
                    ' Rows left at 0, including those still flagged negative, fall back to the
                    ' item's final moving average.
                    Dim decNewCost As Decimal = If(row("NewCost") = 0, decMvAvg, row("NewCost"))
                    ' Negated so that an outgoing quantity of -2 at 6.5 gives a detail cost of 13.
                    Dim decNewCostDtl As Decimal = -(decNewCost * mdVal(row("StoTransQty")))
                    Dim isTrnDtlUpdate As Boolean = False
                    ' When the cost changed, this updates the detail, re-sums the header and
                    ' updates the transaction row. When only the flag changed, it updates just the
                    ' flag.
                    If decNewCost <> row("StoTransCost") Then
                        isTrnDtlUpdate = True
                        mdSqlTSql.mdSQLTransSet(szSQLExec, "TTrnDtl", "trndtlCost=" & decNewCostDtl, "trndtlid=" & row("trndtlid") & "AND bchid=" & gnBchid)
                        mdSqlTSql.mdSQLTransSet(szSQLExec, "TTrnHdr", "trnhdrCost=ISNULL((SELECT SUM(trndtlCost) FROM TTrnDtl WHERE trnhdrid=" & row("trnhdrid") & " AND bchid=" & gnBchid & "),0)", "trnhdrid=" & row("trnhdrid") & "AND bchid=" & gnBchid)
                        mdSqlTSql.mdSQLTransSet(szSQLExec, "TStoTrans", "StoTransCost=" & decNewCost & ", StoTransIsNegBal=" & If(row("NewStoTransIsNegBal") <> False, 1, 0), "StoTransid=" & row("StoTransid") & "AND bchid=" & gnBchid)
                    ElseIf row("NewStoTransIsNegBal") <> row("StoTransIsNegBal") Then
                        mdSqlTSql.mdSQLTransSet(szSQLExec, "TStoTrans", "StoTransIsNegBal=" & If(row("NewStoTransIsNegBal") <> False, 1, 0), "StoTransid=" & row("StoTransid") & "AND bchid=" & gnBchid)
                    End If

                    ' Even when the cost is unchanged, these conditional updates bring the detail
                    ' and header back into line wherever they differ from the computed values.
                    If isTrnDtlUpdate = False Then
                        'this is for fix some case that for loop update TTrnDtl but TTrnHdr are not update.
                        'this case cause by not transaction commit in execute script
                        mdSqlTSql.mdSQLTransSet(szSQLExec, "TTrnDtl", "trndtlCost=" & decNewCostDtl, "trndtlid=" & row("trndtlid") & "AND bchid=" & gnBchid & " AND trndtlCost<>" & decNewCostDtl)
                        mdSqlTSql.mdSQLTransSet(szSQLExec, "TTrnHdr", "trnhdrCost=ISNULL((SELECT SUM(trndtlCost) FROM TTrnDtl WHERE trnhdrid=" & row("trnhdrid") & " AND bchid=" & gnBchid & "),0)", "trnhdrid=" & row("trnhdrid") & "AND bchid=" & gnBchid & " AND trnhdrCost<>ISNULL((SELECT SUM(trndtlCost) FROM TTrnDtl WHERE trnhdrid=" & row("trnhdrid") & " AND bchid=" & gnBchid & "),0)")

                    End If
                    ' Writes the same final average once for every row that has a detail line.
                    mdSqlTSql.mdSQLTransSet(szSQLExec, "TStoItmMvg", "stoitmMvAvg=" & decMvAvg, "stoitmid=" & nStoitmid & "AND bchid=" & gnBchid)
                End If

                ' Flushes at row 0, at every 500th row and at the last row. Each batch uses a
                ' fresh connection with no command timeout.
                If i Mod 500 = 0 Or i = dtTrans.Rows.Count - 1 Then
                    szSQLExec &= " COMMIT TRANSACTION " & vbNewLine
                    Using cSQL As New clsSQLConn(mdConst.mdGetSQLConnectString(False))
                        cSQL._nCmdTimeOut = 0
                        cSQL.ExecString(szSQLExec)
                    End Using
                    szSQLExec = ""
                    szSQLExec &= " BEGIN TRANSACTION " & vbNewLine
                End If
            Next
        Catch ex As Exception
            ' Wraps the error with a label. DoRecalculate then records only this outer message.
            Throw New Exception("UpdateCost", ex)
        End Try

    End Sub

End Class

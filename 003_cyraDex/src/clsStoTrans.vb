' Builds T-SQL text for one stock movement and appends it to the caller's batch in sqlTrans.
' InsertStoTrans first optionally appends cost updates for the branch item, then a TStoTrans
' insert. For moving-average costing it also reprices earlier negative-balance movements. The text
' uses T-SQL variables it never declares (@stoitmid, @StoTransid, @tmpTrans and the loop
' counters), so the enclosing batch must declare them and have a transaction open for the ROLLBACK
' paths. Every statement is guarded by one IF NOT EXISTS block that is closed at the end.
Imports sirPosBack.mdUtil
Imports sirPosBack.mdSqlTSql
Imports sirPosBack.mdDBUtil
Imports sirPosBack.mdConst

Public Class clsStoTrans

    Public Shared Sub InsertStoTrans(ByRef sqlTrans As String, bCalCost As Boolean, bIsVoid As Boolean, nCalCostType As enumCalCostType, nStoTransType As enumStoTransType, objCreateDate As Object, decQty As Decimal, decUnitAmt As Decimal, decUomRate As Decimal, objKtnid As Object, objMnitmid As Object, objTrnhdrid As Object, objTrndtlid As Object, objStoitmid As Object, objStoadjid As Object, objGdRcvdtlid As Object, objStoissdtlid As Object, objStotransSprid As Object, objStodpstdtlid As Object, objStoAsmDtlid As Object, objRemarkDocid As Object, szUserDocid As String, nBchid As Integer)

        Dim szColumnList As String = ""
        Dim szValueList As String = ""
        Dim szFieldValue As String = ""
        ' This is the cost per base unit. For example, 12.00 for a pack with a rate of 12 gives
        ' 1.00 before mdVal. A decUomRate of zero throws DivideByZeroException before any text is
        ' appended.
        Dim decStoUnitCost As Decimal = mdVal(decUnitAmt / decUomRate)

        ' Everything up to the END appended at the bottom runs only when the item has no
        ' TStoItmAcc row of the good type for this branch. Otherwise the batch neither updates
        ' costs nor inserts a movement.
        sqlTrans = sqlTrans & " IF NOT EXISTS(SELECT * FROM TStoItmAcc WHERE stoitmid=@stoitmid AND bchid=" & nBchid & " AND stoitmType=" & enumStoItmType.itmTypeGood & ") BEGIN " & vbCrLf

        If bCalCost Then

            If nCalCostType = enumCalCostType.MovingAvgCost Then

                ' @QtyLeft is the stock on hand before this movement: the sum of all earlier
                ' movement quantities for the item in this branch, or 0 when there are none.
                sqlTrans = sqlTrans & " SELECT @stoitmMvAvg=(SELECT stoitmMvAvg From TStoItmMvg Where stoitmid=@stoitmid and bchid=" & nBchid & ") " & vbCrLf
                sqlTrans = sqlTrans & " SELECT @QtyLeft=IsNull((SELECT SUM(StoTransQty) From TStoTrans Where stoitmid=@stoitmid and bchid=" & nBchid & "),0) " & vbCrLf
                ' With stock already negative, the old average is ignored and the new average is
                ' simply the incoming unit cost.
                sqlTrans = sqlTrans & " IF @QtyLeft<0 BEGIN " & vbCrLf
                sqlTrans = sqlTrans & "   SELECT @NewstoitmMvAvg=(" & decStoUnitCost & ") "
                sqlTrans = sqlTrans & " END ELSE BEGIN " & vbCrLf
                sqlTrans = sqlTrans & "   SELECT @QtyTotal=(@QtyLeft+" & decQty & ")"
                sqlTrans = sqlTrans & "   IF @QtyTotal>0 BEGIN " & vbCrLf
                ' This is a weighted average. For example, 10 on hand at 2.00 plus an incoming 5
                ' at 4.00 gives (20 + 20) / 15 = 2.6667. When the total is zero or below, the old
                ' average is kept, which avoids dividing by zero.
                sqlTrans = sqlTrans & "     SELECT @NewstoitmMvAvg=(((@stoitmMvAvg*@QtyLeft)+(" & decQty * decStoUnitCost & "))/@QtyTotal) " & vbCrLf
                sqlTrans = sqlTrans & "   END ELSE BEGIN " & vbCrLf
                sqlTrans = sqlTrans & "     SELECT @NewstoitmMvAvg=@stoitmMvAvg "
                sqlTrans = sqlTrans & "   END " & vbCrLf
                sqlTrans = sqlTrans & " END " & vbCrLf

                ' A new average of zero or less leaves TStoItmMvg untouched. Otherwise both the
                ' average and the latest cost price are set.
                sqlTrans = sqlTrans & " IF @NewstoitmMvAvg>0 BEGIN " & vbCrLf
                mdSQLTransSet(sqlTrans, "TStoItmMvg", "stoitmMvAvg=@NewstoitmMvAvg, stoitmCostPrice=" & decStoUnitCost, "stoitmid=@stoitmid and bchid=" & nBchid)
                sqlTrans = sqlTrans & " END; " & vbCrLf

                ' The table variable lives for the whole batch, so rows left by an earlier call in
                ' the same batch are removed first.
                sqlTrans = sqlTrans & " DELETE FROM @tmpTrans " & vbCrLf
                sqlTrans = sqlTrans & " INSERT INTO @tmpTrans (rowno, StoTransQty, StoTransCost, trnhdrid, trndtlid, StoTransid) " & vbCrLf
                ' Collects earlier transaction-linked movements still flagged as negative balance,
                ' numbered 1..n in id order so the WHILE loop can address them by rowno.
                sqlTrans = sqlTrans & " SELECT ROW_NUMBER() OVER(ORDER BY StoTransid) as rowno, StoTransQty, StoTransCost, trnhdrid, trndtlid, StoTransid " & vbCrLf
                sqlTrans = sqlTrans & " FROM TStoTrans " & vbCrLf
                sqlTrans = sqlTrans & " WHERE stoitmid=@stoitmid and bchid=" & nBchid & " AND trndtlid>0 AND StoTransIsNegBal=1 " & vbCrLf
                sqlTrans = sqlTrans & " ORDER BY StoTransid " & vbCrLf

                ' @@ROWCOUNT must be read immediately after the INSERT, because any statement in
                ' between would reset it.
                sqlTrans = sqlTrans & " SET @NumberRecords = @@ROWCOUNT " & vbCrLf
                sqlTrans = sqlTrans & " SET @RowCount = 1 " & vbCrLf

                ' @tmpQty is the incoming quantity still available to cover earlier shortfalls.
                sqlTrans = sqlTrans & " SET @tmpQty = (" & decQty & ") " & vbCrLf

                sqlTrans = sqlTrans & " WHILE @RowCount <= @NumberRecords " & vbCrLf
                sqlTrans = sqlTrans & " BEGIN " & vbCrLf
                sqlTrans = sqlTrans & " " & vbTab & " SET @StoQty=(SELECT StoTransQty FROM @tmpTrans WHERE rowno=@RowCount) " & vbCrLf
                ' A flagged row is settled only if the remaining quantity covers it. For example,
                ' with an incoming 5 and flagged rows -3 then -4: the first leaves 2, and the
                ' second would give -2, so it stays flagged. The loop does not stop at a skipped
                ' row, so a smaller later row can still be settled.
                sqlTrans = sqlTrans & " " & vbTab & " IF ((@tmpQty+@StoQty)>=0) BEGIN " & vbCrLf
                ' A settled movement takes the new average as its cost and loses its negative
                ' flag. Its transaction detail is repriced and its header total is recomputed from
                ' all its details.
                sqlTrans = sqlTrans & "      UPDATE TStoTrans SET stotransSyncFlag=0, StoTransCost=@NewstoitmMvAvg, StoTransIsNegBal=0 WHERE StoTransid IN (SELECT StoTransid FROM @tmpTrans WHERE rowno=@RowCount) and bchid=" & nBchid & " " & vbCrLf
                ' On any error the whole transaction is rolled back, -1 is returned as a result
                ' set, and the batch exits.
                sqlTrans = sqlTrans & "      IF @@error <> 0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END " & vbCrLf
                sqlTrans = sqlTrans & "      UPDATE TTrnDtl SET trndtlCost=trndtlQty*@NewstoitmMvAvg WHERE trndtlid IN (SELECT trndtlid FROM @tmpTrans WHERE rowno=@RowCount) and bchid=" & nBchid & " " & vbCrLf
                sqlTrans = sqlTrans & "      IF @@error <> 0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END " & vbCrLf
                sqlTrans = sqlTrans & "      UPDATE TTrnHdr SET trnhdrCost=(SELECT SUM(trndtlCost) FROM TTrnDtl WHERE TTrnHdr.trnhdrid=TTrnDtl.trnhdrid AND TTrnHdr.bchid=TTrnDtl.bchid) WHERE trnhdrid IN (SELECT trnhdrid FROM @tmpTrans WHERE rowno=@RowCount) and bchid=" & nBchid & " " & vbCrLf
                sqlTrans = sqlTrans & "      IF @@error <> 0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END " & vbCrLf
                sqlTrans = sqlTrans & " " & vbTab & "    SET @tmpQty=@tmpQty+@StoQty " & vbCrLf
                sqlTrans = sqlTrans & "   END " & vbCrLf
                sqlTrans = sqlTrans & "   SET @RowCount = @RowCount + 1 " & vbCrLf
                sqlTrans = sqlTrans & " END " & vbCrLf

            ElseIf nCalCostType = enumCalCostType.SimpleCost Then
                ' Voids and zero or negative amounts leave the stored cost price unchanged.
                If Not bIsVoid AndAlso decUnitAmt > 0 Then
                    mdSQLTransSet(sqlTrans, "TStoItmMvg", "stoitmCostPrice=" & decStoUnitCost, "stoitmid=@stoitmid  and bchid=" & nBchid & "")
                End If
            ElseIf nCalCostType = enumCalCostType.LastCost Then
                If Not bIsVoid AndAlso decUnitAmt > 0 Then
                    ' Last-cost items store the incoming unit cost as both the average and the
                    ' cost price.
                    mdSQLTransSet(sqlTrans, "TStoItmMvg", "stoitmMvAvg=" & decStoUnitCost & ", stoitmCostPrice=" & decStoUnitCost, "stoitmid=@stoitmid  and bchid=" & nBchid & "")
                End If
            End If
        End If

        ' The insert lists are built up column by column through the shared szColumnList and
        ' szValueList strings.
        mdDBInstString(szColumnList, szValueList, "StoTransid", "@StoTransid", szFieldValue, True)
        mdDBInstString(szColumnList, szValueList, "StoTransQty", (decQty), szFieldValue)
        mdDBInstString(szColumnList, szValueList, "StoTransCost", (decStoUnitCost), szFieldValue)
        mdDBInstString(szColumnList, szValueList, "StoTransType", (nStoTransType), szFieldValue)
        mdDBInstString(szColumnList, szValueList, "StoTransUserDocid", (szUserDocid), szFieldValue, True)
        mdDBInstString(szColumnList, szValueList, "bchid", (nBchid), szFieldValue)

        ' The optional links arrive as Object, so the call's trailing True flag is passed only
        ' when the runtime value is a String. Each link below follows the same pattern.
        If TypeOf (objKtnid) Is String Then
            mdDBInstString(szColumnList, szValueList, "ktnid", (objKtnid), szFieldValue, True)
        Else
            mdDBInstString(szColumnList, szValueList, "ktnid", (objKtnid), szFieldValue)
        End If

        If TypeOf (objMnitmid) Is String Then
            mdDBInstString(szColumnList, szValueList, "mnitmid", (objMnitmid), szFieldValue, True)
        Else
            mdDBInstString(szColumnList, szValueList, "mnitmid", (objMnitmid), szFieldValue)
        End If

        If TypeOf (objTrnhdrid) Is String Then
            mdDBInstString(szColumnList, szValueList, "trnhdrid", (objTrnhdrid), szFieldValue, True)
        Else
            mdDBInstString(szColumnList, szValueList, "trnhdrid", (objTrnhdrid), szFieldValue)
        End If

        If TypeOf (objTrndtlid) Is String Then
            mdDBInstString(szColumnList, szValueList, "trndtlid", (objTrndtlid), szFieldValue, True)
        Else
            mdDBInstString(szColumnList, szValueList, "trndtlid", (objTrndtlid), szFieldValue)
        End If

        If TypeOf (objCreateDate) Is String Then
            mdDBInstString(szColumnList, szValueList, "StoTransCreateDate", (objCreateDate), szFieldValue, True)
        Else
            mdDBInstString(szColumnList, szValueList, "StoTransCreateDate", (objCreateDate), szFieldValue)
        End If

        If TypeOf (objStoitmid) Is String Then
            mdDBInstString(szColumnList, szValueList, "stoitmid", (objStoitmid), szFieldValue, True)
        Else
            mdDBInstString(szColumnList, szValueList, "stoitmid", (objStoitmid), szFieldValue)
        End If

        If TypeOf (objStoadjid) Is String Then
            mdDBInstString(szColumnList, szValueList, "stoadjid", (objStoadjid), szFieldValue, True)
        Else
            mdDBInstString(szColumnList, szValueList, "stoadjid", (objStoadjid), szFieldValue)
        End If

        If TypeOf (objGdRcvdtlid) Is String Then
            mdDBInstString(szColumnList, szValueList, "gdRcvdtlid", (objGdRcvdtlid), szFieldValue, True)
        Else
            mdDBInstString(szColumnList, szValueList, "gdRcvdtlid", (objGdRcvdtlid), szFieldValue)
        End If

        If TypeOf (objStoissdtlid) Is String Then
            mdDBInstString(szColumnList, szValueList, "stoissdtlid", (objStoissdtlid), szFieldValue, True)
        Else
            mdDBInstString(szColumnList, szValueList, "stoissdtlid", (objStoissdtlid), szFieldValue)
        End If

        If TypeOf (objStotransSprid) Is String Then
            mdDBInstString(szColumnList, szValueList, "stotransSprid", (objStotransSprid), szFieldValue, True)
        Else
            mdDBInstString(szColumnList, szValueList, "stotransSprid", (objStotransSprid), szFieldValue)
        End If

        If TypeOf (objStodpstdtlid) Is String Then
            mdDBInstString(szColumnList, szValueList, "stodpstdtlid", (objStodpstdtlid), szFieldValue, True)
        Else
            mdDBInstString(szColumnList, szValueList, "stodpstdtlid", (objStodpstdtlid), szFieldValue)
        End If

        If TypeOf (objStoAsmDtlid) Is String Then
            mdDBInstString(szColumnList, szValueList, "stoasmdtlid", (objStoAsmDtlid), szFieldValue, True)
        Else
            mdDBInstString(szColumnList, szValueList, "stoasmdtlid", (objStoAsmDtlid), szFieldValue)
        End If

        If TypeOf (objRemarkDocid) Is String Then
            mdDBInstString(szColumnList, szValueList, "StoTransRemarkDocid", (objRemarkDocid), szFieldValue, True)
        Else
            mdDBInstString(szColumnList, szValueList, "StoTransRemarkDocid", (objRemarkDocid), szFieldValue)
        End If

        ' A new movement is always inserted without the negative-balance flag, whatever quantity
        ' it carries.
        mdDBInstString(szColumnList, szValueList, "StoTransIsNegBal", False, szFieldValue)
        mdSQLTransInsert(sqlTrans, "TStoTrans", szColumnList, szValueList)
        ' Closes the IF NOT EXISTS block opened at the start, so the cost updates and the insert
        ' stay inside it.
        sqlTrans = sqlTrans & " END " & vbCrLf

    End Sub

End Class

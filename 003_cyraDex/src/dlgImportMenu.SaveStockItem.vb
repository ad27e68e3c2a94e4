' Imports stock items from the parsed rows in _lstRow, building and running one SQL Server batch
' per row. SaveStoItem skips the header row at index 0 and resolves department, category, group,
' type, supplier, unit and SST ids through lookup helpers. It then collects a column list, a value
' list and a SET clause with mdDBInstString, and wraps them in an insert or an update plus an
' optional opening stock transaction. A stoitmid of 0 creates a new item whose id is derived
' inside the batch; any other id updates that item. Each batch ends by selecting the item id.
' After all rows, TStoItmMvg is rebuilt or topped up from TStoItmAcc.
Option Strict Off
Option Explicit On

Partial Public Class dlgImportMenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs one batch per data row, so a failed or rejected row is reported and the loop moves on
    ''' to the next row.
    ''' </summary>
    Private Sub SaveStoItem()
        Dim rowHdr As CRowItem
        Dim rowItem As CRowItem
        rowHdr = _lstRow.Item(0)
        Dim strRow As String
        Dim intcatid As Integer
        Dim intdeptid As Integer
        Dim intstoitmid As Integer
        Dim objRet As Object
        Dim decCostPrice As Decimal
        Dim intSSTaccid As Integer
        Dim intstaffid As Integer
        Dim intstoType As Integer
        Dim intstoSupplier As Integer
        Dim intstoTaxPchid As Integer
        Dim strItemCode As String = ""
        Dim strState As String = ""

        ' Starts at 1 because index 0 is the header row.
        For ii As Integer = 1 To _lstRow.Count - 1
            rowItem = _lstRow.Item(ii)
            strRow = rowItem.GetValFromCol("stoitmid")
            ' An id of 0 takes the insert path further down; any other id updates the existing
            ' TStoItmAcc rows with that id.
            intstoitmid = mdVal(strRow)
            'kitchen
            strRow = rowItem.GetValFromCol("department")
            ' Falls back from "department" to "kitchen" to "Default", so every row gets a kitchen
            ' id from GetKtnID.
            If strRow = "" Then strRow = rowItem.GetValFromCol("kitchen")
            If strRow = "" Then
                strRow = "Default"
            End If
            intdeptid = GetKtnID(strRow)

            '-----------------------------------save UOM
            If ckUOM.Checked = True Then
                'if the current item code is the same as the item code saved before, only the uom is saved
                strState = Trim(rowItem.GetValFromCol("ItemCode"))
                ' Only consecutive rows with the same code count as UOM rows. For codes A, A, B,
                ' the second A goes only to SaveStoItemUom. Because strItemCode starts empty, a
                ' blank code before any coded row is treated the same way.
                If strItemCode = strState Then
                    SaveStoItemUom(rowItem)
                    Continue For
                Else
                    strItemCode = strState
                End If
            End If
            '-----------------------------------save UOM -end 


            Dim strField As String = ""
            Dim strValue As String = ""
            Dim strSet As String = ""
            Dim strIns As String = ""
            ' These T-SQL variables live only for this row's batch; strIns is rebuilt from empty
            ' for every row.
            strIns = strIns & " declare @dbid int " & vbCrLf
            strIns = strIns & " declare @stoitmid int " & vbCrLf
            strIns = strIns & " declare @Count int " & vbCrLf
            strIns = strIns & " declare @subid int " & vbCrLf
            strIns = strIns & " declare @StoTransid int " & vbCrLf
            strIns = strIns & " declare @docUserNameid int " & vbCrLf
            strIns = strIns & " declare @sstaccid int " & vbCrLf
            If intstoitmid = 0 Then
                ' A new id is the largest existing stoitmid below a fixed cap, plus 1, or 1 when
                ' the table has none. It is computed inside the batch, so all branch rows inserted
                ' below share it.
                strIns = strIns & " SET @stoitmid=(ISNULL((Select max(stoitmid) From TStoItmAcc WHERE stoitmid<CAST(0x7FFFFBFF as int)),0)+1) " & vbCrLf
            Else
                strIns = strIns & " SET @stoitmid=" & intstoitmid & vbCrLf
            End If
            strRow = rowItem.GetValFromCol("ItemCode").Trim
            If strRow <> "" Then
                ' Counts other items already using this code. For an update, the item's own rows
                ' are excluded by stoitmid<>@stoitmid.
                strIns = strIns & " select @Count=(Select count(*) From TStoItmAcc Where stoitmid<>@stoitmid AND stoitmCode=N'" & mdSQLMkStr(strRow) & "') " & vbCrLf
                ' A duplicate makes the batch return a message string and stop before any
                ' transaction is opened.
                strIns = strIns & " if @Count>0 BEGIN select N'" & mdSQLMkStr("Item Code Already In Use: " & strRow) & "' RETURN END " & vbCrLf
            End If
            ' The transaction starts only after the duplicate check, so the early RETURN never
            ' leaves a transaction open.
            strIns = strIns & " begin transaction " & vbCrLf
            ' Sets the default SST account to the lowest sstaccid with a 6 percent rate, or 3 if
            ' none exists. It is used when the row's SST column is blank.
            strIns = strIns & " SET @sstaccid=ISNULL((SELECT TOP 1 sstaccid FROM TSSTAcc WHERE sstaccPercent=6 ORDER BY sstaccid),3) " & vbCrLf
            ' Gives the batch a value in @docUserNameid for glUsrName; the opening stock insert
            ' later stores it as StoTransUserDocid.
            Call clsDBExec.SQLGetDocName(strIns, "@docUserNameid", glUsrName, False)

            'stoitmName
            strRow = rowItem.GetValFromCol("Name")
            ' Each mdDBInstString call appends one column to strField/strValue for inserts and to
            ' strSet for updates. True in the last argument is passed where the value is a SQL
            ' expression or variable rather than a literal.
            mdDBInstString(strField, strValue, "stoitmName", strRow, strSet, False)

            'stoitmRcpName ---- Receipt Name
            strRow = rowItem.GetValFromCol("Receipt Name")
            ' Receipt Name falls back to Name, and Receipt Name 2 goes on a second line. For
            ' example, "Latte" and "Iced" store "Latte" + CRLF + "Iced".
            Dim strNama As String
            If strRow <> "" Then
                strNama = rowItem.GetValFromCol("Receipt Name")
            Else
                strNama = rowItem.GetValFromCol("Name")
            End If
            strRow = rowItem.GetValFromCol("Receipt Name 2")
            If strRow <> "" Then
                strRow = strNama + vbCrLf + strRow
            Else
                strRow = strNama
            End If
            mdDBInstString(strField, strValue, "stoitmRcpName", mdSQLMkStr(strRow), strSet, False)

            'stoitmKtnName----Kitchen Name
            strRow = rowItem.GetValFromCol("Kitchen Name")
            mdDBInstString(strField, strValue, "stoitmKtnName", mdSQLMkStr(strRow), strSet, False)

            'stoitmBarCode ---- Barcode
            strRow = rowItem.GetValFromCol("Barcode")
            mdDBInstString(strField, strValue, "stoitmBarCode", strRow, strSet, False)

            'stoitmPLU
            strRow = rowItem.GetValFromCol("PLU")
            mdDBInstString(strField, strValue, "stoitmPLU", strRow, strSet, False)

            'stoitmCommission
            strRow = rowItem.GetValFromCol("Commission")
            mdDBInstString(strField, strValue, "stoitmCommission", mdVal(strRow), strSet, False)

            'stoitmTypeCommissionPercent
            strRow = rowItem.GetValFromCol("Commission Type")
            ' Only an exact "%" (after trimming) marks the commission as a percentage; anything
            ' else, including blank, stores 0.
            If strRow.Trim = "%" Then
                mdDBInstString(strField, strValue, "stoitmTypeCommissionPercent", 1, strSet, False)
            Else
                mdDBInstString(strField, strValue, "stoitmTypeCommissionPercent", 0, strSet, False)
            End If

            'stoitmPmtCommission default as PmtCommission 0
            mdDBInstString(strField, strValue, "stoitmPmtCommission", 0, strSet, False)

            'stoitmTypePmtCommPercent default as PmtTypeCommPercent 0
            mdDBInstString(strField, strValue, "stoitmTypePmtCommPercent", 0, strSet, False)

            'stoitmHide
            strRow = rowItem.GetValFromCol("Hide")
            ' A blank Hide stores 0 (shown) and a blank stoitmCanSell below stores 1, so items are
            ' visible and sellable by default.
            If strRow = "" Then strRow = 0
            mdDBInstString(strField, strValue, "stoitmHide", strRow, strSet, False)

            'stoitmCanSell
            strRow = rowItem.GetValFromCol("stoitmCanSell")
            If strRow = "" Then strRow = 1
            mdDBInstString(strField, strValue, "stoitmCanSell", strRow, strSet, False)

            'stoitmCanPrint
            mdDBInstString(strField, strValue, "stoitmCanPrint", 0, strSet, False)

            'stoitmActive
            mdDBInstString(strField, strValue, "stoitmActive", 1, strSet, False)

            'stoitmPrice
            strRow = rowItem.GetValFromCol("Price")
            mdDBInstString(strField, strValue, "stoitmPrice", mdVal(strRow), strSet, False)

            'stoitmPrice1
            strRow = rowItem.GetValFromCol("Price1")
            ' Blank prices become 0 before mdVal, so these columns always get a number.
            If strRow = "" Then strRow = 0
            mdDBInstString(strField, strValue, "stoitmPrice1", mdVal(strRow), strSet, False)

            'stoitmPrice2
            strRow = rowItem.GetValFromCol("Price2")
            If strRow = "" Then strRow = 0
            mdDBInstString(strField, strValue, "stoitmPrice2", mdVal(strRow), strSet, False)

            'stoitmPrice3
            strRow = rowItem.GetValFromCol("Price3")
            If strRow = "" Then strRow = 0
            mdDBInstString(strField, strValue, "stoitmPrice3", mdVal(strRow), strSet, False)

            'stoitmPrice4
            strRow = rowItem.GetValFromCol("Price4")
            If strRow = "" Then strRow = 0
            mdDBInstString(strField, strValue, "stoitmPrice4", mdVal(strRow), strSet, False)

            'stoitmMinPrice
            strRow = rowItem.GetValFromCol("MinPrice")
            If strRow = "" Then strRow = 0
            mdDBInstString(strField, strValue, "stoitmMinPrice", mdVal(strRow), strSet, False)

            'stoitmMemo----Memo
            strRow = rowItem.GetValFromCol("Memo")
            mdDBInstString(strField, strValue, "stoitmMemo", mdSQLMkStr(strRow), strSet, False)


            'Category----category
            '-----------------------------------------------category-----------------
            strRow = rowItem.GetValFromCol("category")
            If strRow = "" Then
                intcatid = 0
            Else
                ' The category is looked up with the row's kitchen id and catcolor. A blank
                ' category stores 0.
                intcatid = GetStoCatID(strRow, intdeptid, rowItem.GetValFromCol("catcolor"))
            End If

            'Group
            '-----------------------------------------------Group-----------------
            strRow = rowItem.GetValFromCol("group")
            If strRow = "" Then
                intstaffid = 0
            Else
                ' The group id is kept in intstaffid and written as itmgrpid only when a new item
                ' is inserted.
                intstaffid = GetStoGrpID(strRow)
            End If

            'Stock Type
            '-----------------------------------------------Type-----------------
            strRow = rowItem.GetValFromCol("type")
            If strRow = "" Then
                intstoType = 0
            Else
                intstoType = GetStoTypeID(strRow)
            End If


            'Supplier
            '-----------------------------------------------Supplier-----------------
            strRow = rowItem.GetValFromCol("Supplier")
            If strRow = "" Then
                intstoSupplier = 0
            Else
                ' The supplier is resolved from its name together with the registration, tax,
                ' address and contact columns of the same row. A blank supplier stores 0.
                intstoSupplier = GetStoSupplier(strRow,
                                                rowItem.GetValFromCol("sprCmpRegNo"),
                                                rowItem.GetValFromCol("sprGSTNo"),
                                                rowItem.GetValFromCol("sprInvAddr1"),
                                                rowItem.GetValFromCol("sprInvAddr2"),
                                                rowItem.GetValFromCol("sprInvAddr3"),
                                                rowItem.GetValFromCol("sprInvAddr4"),
                                                rowItem.GetValFromCol("sprInvAddr5"),
                                                rowItem.GetValFromCol("sprTel"),
                                                rowItem.GetValFromCol("sprFax"),
                                                rowItem.GetValFromCol("sprEmail"))

            End If


            'stoitmGSTPchid
            mdDBInstString(strField, strValue, "stoitmGSTPchid", 12, strSet, False)

            'stoitmGSTSpyid
            mdDBInstString(strField, strValue, "stoitmGSTSpyid", 1, strSet, False)

            ' stoitmType
            Dim ItemType_ As Integer
            ' The match ignores case and surrounding spaces, so " bom " gives 3. Unknown or blank
            ' text gives 0, the same as "Stock".
            strRow = rowItem.GetValFromCol("ItemType").Trim.ToLower
            If strRow = "Expenses".ToLower Then
                ItemType_ = 2
            ElseIf strRow = "Stock".ToLower Then
                ItemType_ = 0
            ElseIf strRow = "Service".ToLower Then
                ItemType_ = 1
            ElseIf strRow = "BOM".ToLower Then
                ItemType_ = 3
            ElseIf strRow = "Assembly".ToLower Then
                ItemType_ = 4
            Else
                ItemType_ = 0
            End If


            mdDBInstString(strField, strValue, "stoitmType", ItemType_, strSet, False)
            'stoitmCode----Item Code 
            strRow = rowItem.GetValFromCol("ItemCode")
            mdDBInstString(strField, strValue, "stoitmCode", strRow, strSet, False)

            'stoitmCatid----Category Code
            mdDBInstString(strField, strValue, "stoitmCatid", intcatid, strSet, False)

            'ktnid----kitchen
            mdDBInstString(strField, strValue, "ktnid", intdeptid, strSet, False)

            'cstsprid--- Supplier
            mdDBInstString(strField, strValue, "cstsprid", intstoSupplier, strSet, False)

            'stoitmCostPrice
            strRow = rowItem.GetValFromCol("Cost")
            mdDBInstString(strField, strValue, "stoitmCostPrice", mdVal(strRow), strSet, False)
            ' Kept for the opening moving average and the opening stock transaction cost, which
            ' are both written only for new items.
            decCostPrice = CDec(mdVal(strRow))

            'Unit
            '-----------------------------------------------Unit-----------------
            strRow = rowItem.GetValFromCol("unitName")

            If strRow = "" Then
                ' intstoTaxPchid holds the unit id, with "Pcs" used when unitName is blank.
                intstoTaxPchid = GetStoUnitID("Pcs")
            Else
                intstoTaxPchid = GetStoUnitID(strRow)
            End If
            strRow = rowItem.GetValFromCol("CostCode")
            If strRow = "" Then
                mdDBInstString(strField, strValue, "stoitmMemo1", "", strSet, False)

            Else
                'stoitmMemo1    ---Cost Code
                mdDBInstString(strField, strValue, "stoitmMemo1", strRow, strSet, False)
            End If


            'sstaccid----------------------------SST percent, if blank then the default 6% SST
            strRow = rowItem.GetValFromCol("sst percent")

            If strRow = "" Then
                ' A blank SST column uses the batch variable @sstaccid. Otherwise the percentage
                ' is mapped to an account, so "10" goes through GetSSTAccID(10).
                mdDBInstString(strField, strValue, "sstaccid", "@sstaccid", strSet, True)
            Else
                intSSTaccid = GetSSTAccID(CDec(mdVal(strRow)))
                mdDBInstString(strField, strValue, "sstaccid", intSSTaccid, strSet, False)
            End If

            strRow = rowItem.GetValFromCol("Classification Code")
            If strRow = "" Then
                ' A blank Classification Code stores "022".
                strRow = "022"
            End If
            mdDBInstString(strField, strValue, "stoitmClassificationCode", strRow, strSet, False)

            '-----------------------------BranchIDs------------------
            If gnBchid = 9999 Then
                ' When gnBchid is 9999, the item goes to every branch of each checked group in
                ' lstGrpEdit, looked up by group name in _dtGrpEdit. If no group is checked,
                ' nothing is written to TStoItmAcc, but the batch still commits.
                For ix = 0 To lstGrpEdit.ItemCount - 1
                    If lstGrpEdit.GetItemChecked(ix) Then
                        Dim row() As DataRow = _dtGrpEdit.Select("bchinfoGroupEditName='" & mdSQLMkStr(lstGrpEdit.GetItemText(ix)) & "'")
                        For i = 0 To row.Length - 1

                            If intstoitmid = 0 Then
                                ' Each branch works on copies, so one branch's bchid and
                                ' insert-only columns do not pile up in the shared lists used by
                                ' the next branch.
                                Dim strFieldBch As String = strField
                                Dim strValueBch As String = strValue
                                ' A literal is passed in the SET-clause slot, so bchid never
                                ' reaches strSet.
                                mdDBInstString(strFieldBch, strValueBch, "bchid", row(i).Item("bchid"), "|", False)
                                mdDBInstString(strFieldBch, strValueBch, "stoitmReOrder", "null", strSet, True)
                                mdDBInstString(strFieldBch, strValueBch, "stoitmOrderQty", "null", strSet, True)
                                mdDBInstString(strFieldBch, strValueBch, "stoitmUnitID", intstoTaxPchid, strSet, False)
                                mdDBInstString(strFieldBch, strValueBch, "itmgrpid", intstaffid, strSet, False)
                                mdDBInstString(strFieldBch, strValueBch, "itmtypeid", intstoType, strSet, False)
                                mdDBInstString(strFieldBch, strValueBch, "stoitmMvAvg", decCostPrice, strSet, False)
                                mdDBInstString(strFieldBch, strValueBch, "stoitmPointRedeem", 0, strSet, False)
                                mdDBInstString(strFieldBch, strValueBch, "stoitmCreateDate", "GETDATE()", strSet, True)
                                mdDBInstString(strFieldBch, strValueBch, "stoitmid", "@stoitmid", strSet, True)
                                mdSQLTransInsert(strIns, "TStoItmAcc", strFieldBch, strValueBch)
                            Else
                                ' Updates touch only the columns in strSet. Unit, group, type,
                                ' moving average, reorder values and create date are set only when
                                ' the item is inserted.
                                mdSQLTransSet(strIns, "TStoItmAcc", strSet, "stoitmid=@stoitmid AND bchid=" & row(i).Item("bchid"))

                            End If
                        Next
                    End If
                Next
            Else

                ' With a single branch, a new item gets one row for _bchid.
                If intstoitmid = 0 Then
                    mdDBInstString(strField, strValue, "bchid", _bchid, strSet, False)
                    mdDBInstString(strField, strValue, "stoitmReOrder", "null", strSet, True)
                    mdDBInstString(strField, strValue, "stoitmOrderQty", "null", strSet, True)
                    mdDBInstString(strField, strValue, "stoitmUnitID", intstoTaxPchid, strSet, False)
                    mdDBInstString(strField, strValue, "itmgrpid", intstaffid, strSet, False)
                    mdDBInstString(strField, strValue, "itmtypeid", intstoType, strSet, False)
                    mdDBInstString(strField, strValue, "stoitmMvAvg", decCostPrice, strSet, False)
                    mdDBInstString(strField, strValue, "stoitmPointRedeem", 0, strSet, False)
                    mdDBInstString(strField, strValue, "stoitmCreateDate", "GETDATE()", strSet, True)
                    mdDBInstString(strField, strValue, "stoitmid", "@stoitmid", strSet, True)
                    mdSQLTransInsert(strIns, "TStoItmAcc", strField, strValue)
                Else
                    ' This update filters on stoitmid only, so it changes that item's rows in
                    ' every branch.
                    mdSQLTransSet(strIns, "TStoItmAcc", strSet, "stoitmid=@stoitmid")

                End If

            End If


            '-----------------------------QTY-----------------
            If intstoitmid = 0 Then
                strRow = rowItem.GetValFromCol("Qty")
                ' Opening stock is recorded only for new items with a non-zero Qty; updates never
                ' adjust stock here.
                If mdVal(strRow) <> 0 Then
                    ' The transaction id is fetched when the batch is built and embedded as a
                    ' literal, not read inside the batch.
                    strIns = strIns & " SET @StoTransid=" & clsCommon.GetStoTransLastID(False, 1, "") & " " & vbCrLf

                    strIns = strIns & " INSERT INTO TStoTrans(StoTransid,StoTransQty,StoTransCost,stoitmid,mnitmid,trnhdrid,trndtlid,StoTransType,StoTransRemarkDocid,StoTransCreateDate,ktnid,StoTransUserDocid,stoadjid,bchid)  " & vbCrLf
                    ' Records the row's Qty at the row's cost with type 16, the kitchen id and
                    ' branch _bchid, even when items were spread over several branches.
                    strIns = strIns & " VALUES (@StoTransid," & mdVal(strRow) & ", " & decCostPrice & " ,@stoitmid,0, 0, 0," & 16 & ",0,GetDate()," & intdeptid & ",@docUserNameid,0," & _bchid & " ) " & vbCrLf

                End If
            End If

            ' Stamps the current time on the TCommon row with comid 6 for gnBchid, inside the same
            ' transaction as the item changes.
            strIns = strIns & " Update TCommon set comDateTime=GetDate() " &
                                "where comid=" & 6 & " and bchid=" & gnBchid & vbCrLf

            strIns = strIns & " COMMIT TRANSACTION " & vbCrLf

            ' The final result is the item id, which is how success is told apart from the
            ' duplicate-code message.
            strIns = strIns & " Select @stoitmid " & vbCrLf
            ' Reports progress every 20 rows, at rows 20, 40, 60 and so on.
            If ii Mod 20 = 0 Then AddMsg_CallBack("save row " & ii)

            Try

                objRet = mdSQLTransEndRet(strIns, False)
                ' A non-Integer result is a message such as the duplicate-code text. It is logged,
                ' and every message except the duplicate-code one also shows a dialog.
                If Not TypeOf objRet Is Integer Then
                    AddMsg_CallBack(objRet)
                    ' Messages starting "Item Code Already In Use" are logged without a pop-up.
                    If Not CStr(objRet).StartsWith("Item Code Already In Use") Then
                        MsgBox(objRet, vbExclamation)
                    End If
                End If
            Catch ex As Exception
                ' Errors are shown and the loop continues with the next row.
                MsgBox(ex.Message)
            End Try

        Next
        Dim strSQL As String = ""
        ' With ckDeleteData checked, TStoItmMvg is emptied and refilled from every TStoItmAcc row,
        ' in every branch.
        If ckDeleteData.Checked = True Then
            strSQL &= " EXEC('TRUNCATE TABLE TStoItmMvg') ; " & vbCrLf
            strSQL &= " Insert into TStoItmMvg(stoitmid,stoitmMvAvg,stoitmCostPrice,bchid,stoitmReOrder,stoitmOrderQty) "
            strSQL &= " Select stoitmid,stoitmMvAvg,stoitmCostPrice,bchid,stoitmReOrder,stoitmOrderQty from TStoItmAcc ; " & vbCrLf

        Else
            ' Adds only the item rows of gnBchid (of every branch when gnBchid is 9999) that have
            ' no entry yet; existing entries keep their values.
            strSQL &= " Insert into TStoItmMvg(stoitmid,stoitmMvAvg,stoitmCostPrice,bchid,stoitmReOrder,stoitmOrderQty) " & vbCrLf
            strSQL &= " Select TStoItmAcc.stoitmid,TStoItmAcc.stoitmMvAvg,TStoItmAcc.stoitmCostPrice,TStoItmAcc.bchid,TStoItmAcc.stoitmReOrder,TStoItmAcc.stoitmOrderQty " & vbCrLf
            strSQL &= " from TStoItmAcc left join TStoItmMvg on TStoItmAcc.stoitmid=TStoItmMvg.stoitmid and TStoItmAcc.bchid=TStoItmMvg.bchid " & vbCrLf
            strSQL &= " where ((" & gnBchid & " = 9999 Or TStoItmAcc.bchid = " & gnBchid & ") And TStoItmMvg.stoitmid Is null) " & vbCrLf
        End If

        ' Runs the TStoItmMvg step once, after every row's batch has run.
        mdDBExecString(strSQL, False)

    End Sub

End Class

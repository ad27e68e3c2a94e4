''' <summary>
''' Fills the caller's collections with the grid column setup for a given view or table name. The
''' shared GetField puts field-name-to-caption pairs into htCol and appends field names to hide into
''' lstHideCol. When a format table is passed, it also adds date format patterns per field. Control
''' runs through one If/ElseIf chain on szTblName, and some branches also read shared settings from
''' outside the class: gStartUpType, gbUseGST, glUsrLevel, gnBchid, gszTimeFormat and
''' clsKeyCode.GetKeyCode. All output goes into the passed collections; szSQL starts empty and no
''' branch assigns it, so the returned string is empty. Hashtable.Add throws ArgumentException on an
''' existing key, so each call needs an htCol and htColFormat that do not already hold the keys the
''' chosen branch adds.
''' </summary>
Public Class clsSQLColumn

    'htColFormat is Column fieldName and format (optional, can pass Nothing or blank hashtable), supported datetime, date and number format
    'the field name can pass from szTblName, szFormName, lstHideCol same time or just szTblName and szFormName only
    Public Shared Function GetField(szTblName As String, htCol As Hashtable, szFormName As String, lstHideCol As List(Of String), Optional htColFormat As Hashtable = Nothing) As String
        Dim szSQL As String = ""

        ' Branches are chosen by an exact string match on szTblName. A name that matches no case
        ' leaves all three collections as they were passed in. For any matched name, htCol must
        ' not be Nothing, because every branch calls htCol.Add.
        If szTblName = "VTrnHdr" Then
            ' The five start-up types tested here select the first caption set. Any other
            ' gStartUpType falls to the Else, which adds OrderNoDisp (Table) and trnhdrPax (Pax)
            ' on top of the same keys. Or does not short-circuit, so all five comparisons are
            ' evaluated.
            If gStartUpType = enumStartUpType.POS_RetailBarcode Or gStartUpType = enumStartUpType.POS_RetailNoInventory Or gStartUpType = enumStartUpType.POS_Eyewear Or
                    gStartUpType = enumStartUpType.POS_RetailTouchScreen Or gStartUpType = enumStartUpType.POS_RetailTouchScreenNoInventory Then
                ' Keys are data field names and values are display captions. Adding the same key
                ' twice in one call would throw, so each field appears once per branch.
                htCol.Add("trnhdrRcpStr", "Receipt No")
                htCol.Add("trnhdrCreateDate", "Create Date")
                htCol.Add("trnhdrTotalAmt", "Total Amt")
                htCol.Add("Creator", "Creator")
                htCol.Add("trnhdrVoidDate", "Void Date")
                htCol.Add("trnhdrVoidUserName", "Void User")
                htCol.Add("CardNum", "Card Num")
                htCol.Add("trnhdrTaxFee", "Tax Fee")
                htCol.Add("trnhdrServiceFee", "Service Fee")
                htCol.Add("trnhdrPymType", "Pym Type")
                htCol.Add("trnhdrRoundAmt", "Round Amt")
                htCol.Add("trnhdrPymRecvAmt", "Received Amt")
                htCol.Add("trnhdrPymChgAmt", "Changed Amt")
                htCol.Add("trnhdrGrossAmt", "Gross Amt")
                htCol.Add("trnhdrServicePercent", "Service Percent")
                htCol.Add("trnhdrTaxPercent", "Tax Percent")
                htCol.Add("trnhdrCost", "Cost")
                htCol.Add("cstDispName", "Customer")
                htCol.Add("trnhdrDateTrans", "Receipt Date")
                htCol.Add("trnhdrType", "Transaction Type")
                htCol.Add("BillUserName", "Bill User Name")
                htCol.Add("MachineName", "Machine Name")
                htCol.Add("trnhdrPointPrice", "Loyarty Point Price")
                htCol.Add("trnhdrMinusAmtBeforeTax", "Discount Before Tax")
                htCol.Add("trnhdrMinusAmtAfterTax", "Discount After Tax")

                ' This is the only use of lstHideCol in this sub-branch, so the list is
                ' dereferenced only when GetKeyCode returns this exact code. For any other code,
                ' the list is never touched here.
                If clsKeyCode.GetKeyCode = "BkJ8" Then lstHideCol.Add("trnhdrCstSchType")

                ' Formats are optional. When htColFormat is Nothing, the date columns get no
                ' pattern and no error occurs. The patterns are .NET custom date formats: day,
                ' month and four-digit year separated by slashes.
                If Not htColFormat Is Nothing Then
                    htColFormat.Add("trnhdrCreateDate", "dd/MM/yyyy")
                    htColFormat.Add("trnhdrVoidDate", "dd/MM/yyyy")
                    htColFormat.Add("trnhdrDateTrans", "dd/MM/yyyy")
                End If
            Else
                ' These are the same keys and captions as the retail set, plus Table and Pax.
                ' Hashtable keeps no insertion order, so the order of these Add calls does not by
                ' itself fix any column order.
                htCol.Add("trnhdrRcpStr", "Receipt No")
                htCol.Add("trnhdrCreateDate", "Create Date")
                htCol.Add("trnhdrTotalAmt", "Total Amt")
                htCol.Add("Creator", "Creator")
                htCol.Add("trnhdrVoidDate", "Void Date")
                htCol.Add("trnhdrVoidUserName", "Void User")
                htCol.Add("OrderNoDisp", "Table")
                htCol.Add("CardNum", "Card Num")
                htCol.Add("trnhdrTaxFee", "Tax Fee")
                htCol.Add("trnhdrServiceFee", "Service Fee")
                htCol.Add("trnhdrPymType", "Pym Type")
                htCol.Add("trnhdrRoundAmt", "Round Amt")
                htCol.Add("trnhdrPymRecvAmt", "Received Amt")
                htCol.Add("trnhdrPymChgAmt", "Changed Amt")
                htCol.Add("trnhdrGrossAmt", "Gross Amt")
                htCol.Add("trnhdrServicePercent", "Service Percent")
                htCol.Add("trnhdrTaxPercent", "Tax Percent")
                htCol.Add("trnhdrCost", "Cost")
                htCol.Add("cstDispName", "Customer")
                htCol.Add("trnhdrPax", "Pax")
                htCol.Add("trnhdrDateTrans", "Receipt Date")
                htCol.Add("trnhdrType", "Transaction Type")
                htCol.Add("BillUserName", "Bill User Name")
                htCol.Add("MachineName", "Machine Name")
                htCol.Add("trnhdrPointPrice", "Loyarty Point Price")
                htCol.Add("trnhdrMinusAmtBeforeTax", "Discount Before Tax")
                htCol.Add("trnhdrMinusAmtAfterTax", "Discount After Tax")

                If clsKeyCode.GetKeyCode = "BkJ8" Then lstHideCol.Add("trnhdrCstSchType")

                If Not htColFormat Is Nothing Then
                    htColFormat.Add("trnhdrCreateDate", "dd/MM/yyyy")
                    htColFormat.Add("trnhdrVoidDate", "dd/MM/yyyy")
                    htColFormat.Add("trnhdrDateTrans", "dd/MM/yyyy")
                End If
            End If

        ElseIf szTblName = "TCstSpr" Then
            ' TCstSpr adds no formats, so a passed htColFormat is left untouched. cstsprid is
            ' always hidden here, so lstHideCol must be non-Nothing for this name.
            htCol.Add("cstsprName", "Name")
            htCol.Add("cstsprDisp", "Disp")
            htCol.Add("cstsprTel", "Tel")
            htCol.Add("cstsprFax", "Fax")
            htCol.Add("cstsprEmail", "Email")
            htCol.Add("cstsprInvAddr1", "Addr 1")
            htCol.Add("cstsprInvAddr2", "Addr 2")
            htCol.Add("cstsprInvAddr3", "Addr 3")
            htCol.Add("cstsprInvAddr4", "Addr 4")
            htCol.Add("cstsprInvAddr5", "Addr 5")
            htCol.Add("cstsprActive", "Active")

            lstHideCol.Add("cstsprid")

        ElseIf szTblName = "VChrTrn" Then
            ' VChrTrn touches neither lstHideCol nor htColFormat, so both may be Nothing for this
            ' table name.
            htCol.Add("chrtrnUserName", "User Name")
            htCol.Add("MachineName", "Machine Name")
            htCol.Add("chrtrnAmount", "Amount")
            htCol.Add("chrtrnMemo", "Memo")
            htCol.Add("chrtrnCreateTime", "Create Time")
            htCol.Add("chrtrnType", "Type")

        ElseIf szTblName = "VStoItmAcc" Then
            ' The report form name only changes where ktnOpen falls in the Add sequence. Both
            ' sub-branches add the same keys with the same captions, so the resulting Hashtable
            ' contents are equal.
            If szFormName = "frmStockItemsQtyReport" Then
                ' This test is the inverse of the retail test used for VTrnHdr. The And of five <>
                ' checks is True only when gStartUpType is none of those types, so ktnMobile is
                ' added for every other start-up type. Example: POS_Eyewear makes the third check
                ' False, the whole And becomes False, and ktnMobile is not added.
                If gStartUpType <> enumStartUpType.POS_RetailBarcode And gStartUpType <> enumStartUpType.POS_RetailNoInventory And gStartUpType <> enumStartUpType.POS_Eyewear And
                        gStartUpType <> enumStartUpType.POS_RetailTouchScreen And gStartUpType <> enumStartUpType.POS_RetailTouchScreenNoInventory Then htCol.Add("ktnMobile", "Order from Mobile")
                htCol.Add("ktnOpen", "Department Open")
                htCol.Add("stoitmCode", "Item code")
                htCol.Add("stoitmName", "Item Name")
                htCol.Add("stoitmBarCode", "BarCode")
                htCol.Add("stoitmReOrder", "ReOrder Qty")
                htCol.Add("stoitmOrderQty", "Order Qty")
                htCol.Add("stoitmPrice", "Selling Price")
                htCol.Add("stoitmPLU", "PLU")
                htCol.Add("stoitmCanSell", "Can Sell")
                htCol.Add("stoitmCanPrint", "Can Print to Department")
                htCol.Add("stoitmCatName", "Category")
                htCol.Add("ktnName", "Department")
                htCol.Add("stoitmMvAvg", "Average Cost")
                htCol.Add("stoitmCostPrice", "Cost Price")
                htCol.Add("unitName", "Unit")
                htCol.Add("stoitmActive", "Active")
                htCol.Add("stoitmRcpName", "Receipt Printout")
                htCol.Add("stoitmKtnName", "Department Printout")
                htCol.Add("stoitmCommission", "Commission")
                htCol.Add("stoitmTypeCommissionPercent", "Commission percentage")
                htCol.Add("stoitmHide", "Hide item")
                htCol.Add("stoitmPointPrice", "loyalty Point of Price")
                htCol.Add("stoitmTypePointPricePercent", "loyalty Point Price/percentage")
                htCol.Add("stoitmGovTax", "Gov Tax")
                htCol.Add("stoitmSvcChg", "Svc Chg")
                htCol.Add("itmtypeName", "Item Type")
                htCol.Add("itmgrpName", "Item Group")
                ' cstsprName and cstsprDisp are the same keys TCstSpr uses, but here they carry
                ' supplier captions.
                htCol.Add("cstsprName", "Supplier Name")
                htCol.Add("cstsprDisp", "Supplier Display Name")
                htCol.Add("stoitmMinPrice", "Min Selling Price")
            Else
                If gStartUpType <> enumStartUpType.POS_RetailBarcode And gStartUpType <> enumStartUpType.POS_RetailNoInventory And gStartUpType <> enumStartUpType.POS_Eyewear And
                        gStartUpType <> enumStartUpType.POS_RetailTouchScreen And gStartUpType <> enumStartUpType.POS_RetailTouchScreenNoInventory Then htCol.Add("ktnMobile", "Order from Mobile")
                htCol.Add("stoitmCode", "Item code")
                htCol.Add("stoitmName", "Item Name")
                htCol.Add("stoitmBarCode", "BarCode")
                htCol.Add("stoitmReOrder", "ReOrder Qty")
                htCol.Add("stoitmOrderQty", "Order Qty")
                htCol.Add("stoitmPrice", "Selling Price")
                htCol.Add("stoitmPLU", "PLU")
                htCol.Add("stoitmCanSell", "Can Sell")
                htCol.Add("stoitmCanPrint", "Can Print to Department")
                htCol.Add("stoitmCatName", "Category")
                htCol.Add("ktnName", "Department")
                htCol.Add("stoitmMvAvg", "Average Cost")
                htCol.Add("stoitmCostPrice", "Cost Price")
                htCol.Add("unitName", "Unit")
                htCol.Add("stoitmActive", "Active")
                htCol.Add("ktnOpen", "Department Open")
                htCol.Add("stoitmRcpName", "Receipt Printout")
                htCol.Add("stoitmKtnName", "Department Printout")
                htCol.Add("stoitmCommission", "Commission")
                htCol.Add("stoitmTypeCommissionPercent", "Commission percentage")
                htCol.Add("stoitmHide", "Hide item")
                htCol.Add("stoitmPointPrice", "loyalty Point of Price")
                htCol.Add("stoitmTypePointPricePercent", "loyalty Point Price/percentage")
                htCol.Add("stoitmGovTax", "Gov Tax")
                htCol.Add("stoitmSvcChg", "Svc Chg")
                htCol.Add("itmtypeName", "Item Type")
                htCol.Add("itmgrpName", "Item Group")
                htCol.Add("cstsprName", "Supplier Name")
                htCol.Add("cstsprDisp", "Supplier Display Name")
                htCol.Add("stoitmMinPrice", "Min Selling Price")
            End If
        ElseIf szTblName = "VGdRcvHdr" Then
            htCol.Add("gdRcvhdrDocDate", "Date")
            htCol.Add("gdRcvhdrVoidDate", "Void Date")
            htCol.Add("gdRcvhdrRefNo", "Ref No")
            htCol.Add("gdRcvhdrMemo", "Memo")
            htCol.Add("gdRcvhdrAmt", "Amount")
            htCol.Add("gdRcvhdrDiscountAmt", "Discount")
            htCol.Add("gdRcvhdrDateCreated", "Date Created")
            htCol.Add("SprName", "Supplier")
            htCol.Add("gdRcvhdrCreatedUser", "Created User")

            ' Id and link fields go only into the hide list and get no caption in htCol. The list
            ' is required for this name.
            lstHideCol.Add("gdRcvhdrid")
            lstHideCol.Add("gdRcvhdrRefid")
            lstHideCol.Add("gdRcvhdrLineType")

            If Not htColFormat Is Nothing Then
                htColFormat.Add("gdRcvhdrDocDate", "dd/MM/yyyy")
                htColFormat.Add("gdRcvhdrVoidDate", "dd/MM/yyyy")
                htColFormat.Add("gdRcvhdrDateCreated", "dd/MM/yyyy")
            End If

        ElseIf szTblName = "VTrnFull" Then
            ' VTrnFull combines line fields with the header set. Here the receipt string uses the
            ' key ReceiptNo, where the header views use trnhdrRcpStr.
            htCol.Add("trndtlDesp1", "Item Name")
            htCol.Add("trndtlDesp2", "Item 2 Name")
            htCol.Add("trndtlDesp3", "Item 3 Name")
            htCol.Add("trndtlQty", "Qty")
            htCol.Add("trndtlPrice", "Price")
            htCol.Add("trndtlTakeAway", "TakeAway")
            htCol.Add("trndtlLineAmt", "Line Amt")
            htCol.Add("trndtlLineType", "Type")
            htCol.Add("ReceiptNo", "Receipt No")
            htCol.Add("trnhdrCreateDate", "Create Date")
            htCol.Add("trnhdrTotalAmt", "Total Amt")
            htCol.Add("trnhdrVoidDate", "Void Date")
            htCol.Add("trnhdrVoidUserName", "Void User")
            htCol.Add("trnhdrTaxFee", "Tax Fee")
            htCol.Add("trnhdrServiceFee", "Service Fee")
            htCol.Add("trnhdrPymType", "Pym Type")
            htCol.Add("trnhdrRoundAmt", "Round Amt")
            htCol.Add("trnhdrPymRecvAmt", "Received Amt")
            htCol.Add("trnhdrPymChgAmt", "Changed Amt")
            htCol.Add("trnhdrGrossAmt", "Gross Amt")
            htCol.Add("trnhdrServicePercent", "Service Percent")
            htCol.Add("trnhdrTaxPercent", "Tax Percent")
            htCol.Add("trnhdrCost", "Cost")
            htCol.Add("cstDispName", "Customer")
            htCol.Add("trnhdrDateTrans", "Receipt Date")
            htCol.Add("trnhdrType", "Transaction Type")
            htCol.Add("BillUserName", "Bill User Name")
            htCol.Add("MachineName", "Machine Name")
            htCol.Add("trnhdrPointPrice", "Loyarty Point Price")
            htCol.Add("trnhdrMinusAmtBeforeTax", "Discount Before Tax")
            htCol.Add("trnhdrMinusAmtAfterTax", "Discount After Tax")

            ' trnhdrid is always hidden for this view. trnhdrCstSchType is hidden only on the
            ' key-code match, as in the VTrnHdr branch.
            lstHideCol.Add("trnhdrid")
            If clsKeyCode.GetKeyCode = "BkJ8" Then lstHideCol.Add("trnhdrCstSchType")

            If Not htColFormat Is Nothing Then
                ' Only trnhdrCreateDate gets a pattern here. The void and receipt date fields
                ' captioned above get no entry in htColFormat for this view.
                htColFormat.Add("trnhdrCreateDate", "dd/MM/yyyy")
            End If

        ElseIf szTblName = "VStoTrans" Then
            htCol.Add("stoitmName", "Item")
            htCol.Add("StoTransType", "Type")
            htCol.Add("StoTransQty", "Qty")
            htCol.Add("StoTransCost", "Cost")
            ' These id fields are captioned with their own names, so they go into htCol as visible
            ' columns rather than into the hide list.
            htCol.Add("StoTransid", "id")
            htCol.Add("trnhdrid", "trnhdrid")
            htCol.Add("mnitmid", "mnitmid")
            htCol.Add("trndtlid", "trndtlid")
            htCol.Add("mnitmName", "mnitmName")
            htCol.Add("StoTransCreateDate", "Create Date")
            ' stoadjid and stoitmName share the caption Item. Only keys must be unique in a
            ' Hashtable, so equal captions are accepted.
            htCol.Add("stoadjid", "Item")
            htCol.Add("Creator", "Creator")
            htCol.Add("gdRcvhdrRefNo", "Ref No")

            ' gdRcvhdrRefid and gdRcvhdrLineType are hidden here as in VGdRcvHdr, while
            ' gdRcvhdrRefNo stays visible with its Ref No caption.
            lstHideCol.Add("gdRcvhdrRefid")
            lstHideCol.Add("gdRcvhdrLineType")

            If Not htColFormat Is Nothing Then
                htColFormat.Add("StoTransCreateDate", "dd/MM/yyyy")
            End If
        ElseIf szTblName = "VDpstHdr" Then
            htCol.Add("dpsthdrDocDate", "Date")
            htCol.Add("dpsthdrVoidDate", "Void Date")
            htCol.Add("dpsthdrRefNo", "Ref No")
            htCol.Add("dpsthdrDescription", "Description")
            htCol.Add("dpsthdrMemo", "Memo")
            htCol.Add("dpsthdrAmt", "Amount")
            htCol.Add("dpsthdrCreateDate", "Date Created")
            htCol.Add("dpsthdrLastModDate", "Last Modified Date")
            htCol.Add("cstDispName", "Customer")
            htCol.Add("CreateUser", "Created User")
            htCol.Add("LastModUser", "Last Modified User")
            htCol.Add("VoidUser", "Voided User")
            ' trnhdrRcpid is shown as Receipt Number, while trnhdrid itself is put in the hide
            ' list below.
            htCol.Add("trnhdrRcpid", "Receipt Number")
            htCol.Add("trnhdrDateTrans", "Receipt Date")
            htCol.Add("trnhdrRoundAmt", "Receipt Amount")

            lstHideCol.Add("dpsthdrid")
            lstHideCol.Add("dpsthdrRefid")
            lstHideCol.Add("trnhdrid")
            If Not htColFormat Is Nothing Then
                htColFormat.Add("dpsthdrDocDate", "dd/MM/yyyy")
                htColFormat.Add("dpsthdrVoidDate", "dd/MM/yyyy")
                htColFormat.Add("dpsthdrLastModDate", "dd/MM/yyyy")
            End If
        ElseIf szTblName = "VTrnHdrMapDpst" Then
            htCol.Add("trnhdrRcpStr", "Receipt No")
            htCol.Add("trnhdrCreateDate", "Create Date")
            htCol.Add("trnhdrTotalAmt", "Balance Amt")
            htCol.Add("Creator", "Creator")
            htCol.Add("CardNum", "Card Num")
            ' gbUseGST swaps only the captions of the two tax fields. The keys stay
            ' trnhdrTaxPercent and trnhdrTaxFee either way, so code that reads htCol by key sees
            ' the same fields.
            If gbUseGST Then
                htCol.Add("trnhdrTaxPercent", "GST Percent")
                htCol.Add("trnhdrTaxFee", "GST")
            Else
                htCol.Add("trnhdrTaxPercent", "Tax Percent")
                htCol.Add("trnhdrTaxFee", "Tax Fee")
            End If
            htCol.Add("trnhdrServicePercent", "Service Percent")
            htCol.Add("trnhdrServiceFee", "Service Fee")
            htCol.Add("trnhdrPymType", "Pym Type")
            htCol.Add("trnhdrRoundAmt", "Deposit Received")
            htCol.Add("trnhdrPymRecvAmt", "Received Amt")
            htCol.Add("trnhdrPymChgAmt", "Changed Amt")
            htCol.Add("trnhdrGrossAmt", "Total Amt")
            htCol.Add("cstDispName", "Customer")
            htCol.Add("trnhdrType", "Transaction Type")
            htCol.Add("BillUserName", "Bill User Name")
            htCol.Add("bchid", "Branch")
            htCol.Add("DpstRefRcpStr", "Deposit Ref.No")
            htCol.Add("trnhdrRefNo", "Reference No")
            ' This is a bit test on the user level mask: And keeps only the LevelCanViewSalesCost
            ' bit, and a nonzero result means the user has it, so the Cost column is captioned.
            ' Example: with that bit clear, the And gives 0 and trnhdrCost is neither added to
            ' htCol nor put in the hide list.
            If (glUsrLevel And enumUsrLevel.LevelCanViewSalesCost) <> 0 Then htCol.Add("trnhdrCost", "Cost")

            ' DpstRefType is the only field hidden unconditionally for this view. trnhdrCstSchType
            ' again depends on the key code.
            lstHideCol.Add("DpstRefType")
            If clsKeyCode.GetKeyCode = "BkJ8" Then lstHideCol.Add("trnhdrCstSchType")

            If Not htColFormat Is Nothing Then
                htColFormat.Add("trnhdrCreateDate", "dd/MM/yyyy")
            End If
        ElseIf szTblName = "VTrnKnkOff" Then
            htCol.Add("trnknkoffDocNo", "Doc No")
            htCol.Add("trnknkoffDocDate", "Doc Date")
            htCol.Add("cstName", "Customer")
            htCol.Add("trnknkoffTotalAmt", "Total Amount")
            htCol.Add("trnknkoffRemarks", "Remarks")
            htCol.Add("trnknkoffLsUpdateDate", "Modified Date")
            htCol.Add("trnknkoffLsUpUser", "Modified User")
            ' The Branch column is added only when gnBchid equals 9999. Otherwise bchid is neither
            ' captioned nor hidden in this branch.
            If gnBchid = 9999 Then
                htCol.Add("bchid", "Branch")
            End If

            If Not htColFormat Is Nothing Then
                htColFormat.Add("trnknkoffDocDate", "dd/MM/yyyy")
                htColFormat.Add("trnknkoffLsUpdateDate", "dd/MM/yyyy")
            End If

            ' The hide entry comes after the format block here. The order does not matter, because
            ' the three collections are filled independently.
            lstHideCol.Add("trnknkoffid")
        ElseIf szTblName = "VStoDpstHdr" Then
            htCol.Add("stodpsthdrDocNo", "Doc No")
            htCol.Add("stodpsthdrDocDate", "Doc Date")
            htCol.Add("stodpsthdrVoidRefNo", "Void Ref No")
            htCol.Add("stodpsthdrRefNo", "Ref No")
            htCol.Add("stodpsthdrDateExpired", "Date Expired")
            htCol.Add("stodpsthdrMemo", "Memo")
            htCol.Add("stodpsthdrTotalQty", "Total Qty")
            htCol.Add("stodpsthdrDateCreated", "Date Created")
            htCol.Add("cstDispName", "Customer")
            htCol.Add("stodpsthdrCreatedUser", "Created User")
            htCol.Add("stodpsthdrIsExpired", "Is Expired")
            htCol.Add("stodpsthdrDateRelease", "Date Release")
            htCol.Add("stodpsthdrRcvCaptain", "Deposit Captain")
            htCol.Add("stodpsthdrRlsCaptain", "Release Captain")
            htCol.Add("stodpsthdrRcvTblNo", "Deposit Table No")
            htCol.Add("stodpsthdrRlsTblNo", "Release Table No")

            lstHideCol.Add("stodpsthdrid")
            lstHideCol.Add("bchid")

            If Not htColFormat Is Nothing Then
                htColFormat.Add("stodpsthdrDocDate", "dd/MM/yyyy")
                ' The created and release dates append the shared time pattern after a space. If
                ' gszTimeFormat held HH:mm, the pattern would be dd/MM/yyyy HH:mm. Doc date and
                ' expiry date show the date only.
                htColFormat.Add("stodpsthdrDateCreated", "dd/MM/yyyy " & gszTimeFormat)
                htColFormat.Add("stodpsthdrDateExpired", "dd/MM/yyyy")
                htColFormat.Add("stodpsthdrDateRelease", "dd/MM/yyyy " & gszTimeFormat)
            End If
        ElseIf szTblName = "VStoDpstTrn" Then
            htCol.Add("cstDispName", "Customer")
            htCol.Add("stoitmCode", "Item Code")
            htCol.Add("stoitmName", "Item Name")
            htCol.Add("stodpsttrnIn", "Deposit")
            htCol.Add("stodpsttrnOut", "Release")
            htCol.Add("stodpsttrnCreateuser", "Creator")
            htCol.Add("stodpsttrnCreateDate", "Date Created")
            htCol.Add("stodpsttrnDocStr", "Doc No")

            ' Five id and type fields are hidden. Each is a plain List add, so a reused list would
            ' collect duplicate entries instead of throwing as the Hashtable does.
            lstHideCol.Add("stodpsttrnid")
            lstHideCol.Add("cstid")
            lstHideCol.Add("stoitmid")
            lstHideCol.Add("bchid")
            lstHideCol.Add("stodpsttrnType")

            If Not htColFormat Is Nothing Then
                htColFormat.Add("stodpsttrnCreateDate", "dd/MM/yyyy")
            End If
        ElseIf szTblName = "VAxisCstEye" Then
            htCol.Add("cstDispName", "Customer")
            htCol.Add("cstTel", "Tel")
            htCol.Add("axiscsteyeRxRef", "RRNo")
            htCol.Add("cstSMS", "SMS")
            htCol.Add("cstEmail", "Email")
            htCol.Add("axiscsteyeDocDate", "Date")
            ' The receipt number and amount columns are captioned only when GetKeyCode returns
            ' this exact code. For any other code, trnhdrid is still hidden and no receipt column
            ' appears.
            If clsKeyCode.GetKeyCode = "pKhG54" Then
                htCol.Add("trnhdrRcpStr", "No")
                htCol.Add("trnhdrRoundAmt", "Amount")
            End If

            lstHideCol.Add("trnhdrid")
            lstHideCol.Add("bchid")
            lstHideCol.Add("axiscsteyeid")
            lstHideCol.Add("axiscsteyeIsSpect")

            If Not htColFormat Is Nothing Then
                htColFormat.Add("axiscsteyeDocDate", "dd/MM/yyyy")
            End If
        ElseIf szTblName = "VTrnDtl" Then
            htCol.Add("stoitmCode", "ItemCode")
            ' VTrnDtl uses Desp1 to Desp3 as keys, not the trndtlDesp names used by VTrnFull.
            ' These captions therefore apply only to a data source whose fields carry these names.
            htCol.Add("Desp1", "ItemName")
            htCol.Add("Desp2", "Item2Name")
            htCol.Add("Desp3", "Item3Name")
            htCol.Add("trndtlQty", "Qty")
            htCol.Add("trndtlPrice", "Price")
            htCol.Add("trndtlRcpLineAmt", "LineAmount")
            htCol.Add("trndtlLineType", "Type")
            htCol.Add("trnhdrRcpStr", "ReceiptNo")
            htCol.Add("trnhdrCreateDate", "CreateDate")
            htCol.Add("trndtlVerifyMethod", "VerifyMethod")
            ' This is the same 9999 test as in VTrnKnkOff, but with an Else. The two branch fields
            ' are either captioned or hidden, so they never end up in neither collection.
            If gnBchid = 9999 Then
                htCol.Add("bchid", "Branch")
                htCol.Add("bchinfoCode", "BranchCode")
            Else
                lstHideCol.Add("bchid")
                lstHideCol.Add("bchinfoCode")
            End If

            ' VTrnDtl is the last recognised name. Any szTblName after this falls through the
            ' chain and changes nothing before szSQL is returned.
            If Not htColFormat Is Nothing Then
                htColFormat.Add("trnhdrCreateDate", "dd/MM/yyyy")
            End If
        End If

        Return szSQL
    End Function

End Class

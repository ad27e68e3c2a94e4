' Validates the stock-item dialog's fields, then builds one T-SQL batch that inserts or updates
' the item and runs it in a single transaction through mdSqlComm.mdSQLTransEndRet. The batch takes
' an exclusive application lock and checks for duplicates and missing lookups. On any failure it
' rolls back and returns a message string; on success it commits and selects the item id. _nId
' decides between insert (0) and update, and _szGrpEditName decides between writing one branch and
' repeating the rows for branches found in _dtGrpEdit. Unit-of-measure rows from _dtUOM and
' component rows from _dtBOM are written after the item row, so they can reuse @stoitmid.
Imports Microsoft.VisualBasic.FileIO
Imports DevExpress.XtraEditors.Controls

Partial Public Class dlgStoItmInfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the batch comes back with an Integer id. Every validation message,
    ''' unknown item type or message string returned by the batch leaves the result False. The early
    ''' Exit Function checks all run before mdWait(True), so they have no wait state to undo.
    ''' </summary>
    Private Function Save() As Boolean
        ' Set only when this call inserts a new item, so the web-info button is clicked
        ' automatically once, right after creation, and not on later updates.
        Dim bFirst As Boolean = False
        Save = False
        ' The checks form one ElseIf chain, so only the first failing field is reported and
        ' nothing is written.
        If txtName.Text.Trim() = "" Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "ProductNameCannotEmpty", ""), MsgBoxStyle.Exclamation)
        ElseIf (gStartUpType And enumStartUpType.POS_RetailTouchScreen) = 0 AndAlso Not (txtName.Text.Trim() = "DISCOUNT" Or txtName.Text.Trim() = "EXTRA CHARGES") AndAlso cbCat.Text.Trim() = "" Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "CategoryCannotEmpty", ""), MsgBoxStyle.Exclamation)
        ElseIf cbUnit.Text.Trim = "" Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "UnitCannotEmpty", ""), MsgBoxStyle.Exclamation)
        ElseIf txtQtyInStore.Visible AndAlso txtQtyInStore.Text.Trim = "" Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "QtyInStoreCannotEmpty", ""), MsgBoxStyle.Exclamation)
        ElseIf txtSellPrice.Visible AndAlso txtSellPrice.Enabled AndAlso (txtSellPrice.Text.Trim() = "") Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "SellingPriceCannotEmpty", ""), MsgBoxStyle.Exclamation)
        Else
            ' sto_typ comes from the combo when it is shown and from the text box otherwise. Later
            ' steps compare it to the exact strings Stock Item, Service, Expenses, BOM and
            ' Assembly, and any other value stops the save when the type column is built.
            Dim sto_typ As String
            If cbStoItmType.Visible Then
                sto_typ = cbStoItmType.Text
            Else
                sto_typ = txtStoItmType.Text
            End If

            ' The GST lookups are mandatory only while visible. When they are hidden, the values
            ' 12 and 1 are written instead further down.
            If sluGSTPchCode.Visible AndAlso sluGSTPchCode.EditValue Is Nothing Then
                MsgBox(mdTools.mdGetLangString(Me.Name, "GSTPurchaseCodeCannotEmpty", "GST Purchase Code Cannot Empty"), MsgBoxStyle.Exclamation)
                Exit Function
            End If

            If sluGSTSalesCode.Visible AndAlso sluGSTSalesCode.EditValue Is Nothing Then
                MsgBox(mdTools.mdGetLangString(Me.Name, "GSTSupplyCodeCannotEmpty", "GST Supply Code Cannot Empty"), MsgBoxStyle.Exclamation)
                Exit Function
            End If

            If cbSSTCode.Visible Then
                ' An EditValue of 0 counts as empty as well as Nothing, so a visible SST combo
                ' must hold a non-zero value.
                If cbSSTCode.EditValue Is Nothing OrElse cbSSTCode.EditValue = 0 Then
                    MsgBox(mdTools.mdGetLangString(Me.Name, "SSTCodeCannotEmpty", "SST Code Cannot Empty"), MsgBoxStyle.Exclamation)
                    Exit Function
                End If
            End If

            If cbClassificationCode.Visible Then
                ' Nothing, DBNull and an empty string all count as no classification. This message
                ' is read from the Global section, not from this form's section.
                If cbClassificationCode.EditValue Is Nothing OrElse cbClassificationCode.EditValue Is DBNull.Value OrElse String.IsNullOrEmpty(cbClassificationCode.EditValue) Then
                    MsgBox(mdTools.mdGetLangString("Global", "ClassificationCodeCannotEmpty", "Classification Code Cannot Empty"), MsgBoxStyle.Exclamation)
                    Exit Function
                End If
            End If

            ' For a new item, a non-zero opening quantity needs a cost, because that cost becomes
            ' the item's cost, moving average and the cost of the opening stock transaction.
            ' Example: quantity 10 with cost blank gives mdVal 0 and this message.
            If _nId = 0 Then
                If mdUtil.mdVal(txtQtyInStore.Text) <> 0 AndAlso mdUtil.mdVal(txtCostPrice.Text) = 0 Then
                    MsgBox(mdTools.mdGetLangString(Me.Name, "CostPriceCannotBeEmpty", ""), MsgBoxStyle.Exclamation)
                    Exit Function
                End If
                ' A new BOM or Assembly item must carry at least one component row; a missing
                ' table counts as none.
                If sto_typ = "BOM" OrElse sto_typ = "Assembly" Then
                    If _dtBOM Is Nothing OrElse _dtBOM.Rows.Count = 0 Then
                        MsgBox(mdTools.mdGetLangString("Global", "ErrorTypeBOMMustHaveItem", ""), MsgBoxStyle.Exclamation)
                        Exit Function
                    End If
                End If
            Else
                ' On update, a Nothing table passes, and the BOM block near the end then leaves
                ' TStoItmBom untouched. Only a table that exists with zero rows is rejected.
                If sto_typ = "BOM" OrElse sto_typ = "Assembly" Then
                    If _dtBOM IsNot Nothing AndAlso _dtBOM.Rows.Count = 0 Then
                        MsgBox(mdTools.mdGetLangString("Global", "ErrorTypeBOMMustHaveItem", ""), MsgBoxStyle.Exclamation)
                        Exit Function
                    End If
                End If
            End If

            ' An empty receipt name defaults to the trimmed item name. Because this writes back
            ' into the text box, the user sees the copied name after saving.
            If txtRcpName.Text.Trim() = "" Then txtRcpName.Text = txtName.Text.Trim()

            ' Service items drop the stock quantity fields, so reorder and order quantity are
            ' saved as null further down. Expenses items also lose selling, service charge,
            ' commission and point values. These changes are made on the form controls themselves,
            ' before any SQL is built.
            If sto_typ = "Service" Then
                txtQtyInStore.Text = ""
                txtReOrder.Text = ""
                txtOrderQty.Text = ""
            ElseIf sto_typ = "Expenses" Then
                txtQtyInStore.Text = ""
                txtReOrder.Text = ""
                txtOrderQty.Text = ""
                ckCanSell.Checked = False
                ckSvcChg.Checked = False
                txtCommission.Text = ""
                txtPointPrice.Text = ""
                txtPointRedeem.Text = ""
            End If
            ' szFld and szVal gather the column and value lists for inserts, and szWhr gathers the
            ' list that is later passed to mdSQLTransSet for updates. All three are cleared before
            ' each new row is described.
            Dim szFld As String = ""
            Dim szVal As String = ""
            Dim szWhr As String = ""
            Dim szSQLstring As String = ""
            ' From here on, every exit path must reach clean_up so that mdWait(False) is called.
            mdUtil.mdWait(True)

            ' The whole save is one string sent as a single batch, so these variables are declared
            ' once at the top and every later fragment can refer to them.
            szSQLstring &= " declare @dbid int " & vbCrLf
            szSQLstring &= " declare @stoitmid int " & vbCrLf
            szSQLstring &= " declare @Count int " & vbCrLf
            szSQLstring &= " declare @subid int " & vbCrLf
            szSQLstring &= " declare @cstsprid int " & vbCrLf
            szSQLstring &= " declare @itmtypeid int " & vbCrLf
            szSQLstring &= " declare @itmgrpid int " & vbCrLf
            szSQLstring &= " declare @docUserNameid int " & vbCrLf
            szSQLstring &= " declare @stoitmCatid int " & vbCrLf
            szSQLstring &= " declare @StoTransid int " & vbCrLf
            szSQLstring &= " declare @gstaccid int " & vbCrLf
            szSQLstring &= " declare @stoitmuomid int " & vbCrLf
            szSQLstring &= " declare @stoitmbomid int " & vbCrLf
            ' sp_getapplock in Exclusive mode with a Transaction owner holds the lock until COMMIT
            ' or ROLLBACK, and waits up to 10000 ms for it. This keeps other batches that take
            ' 'mutexStockItem' from interleaving with the id allocation and duplicate checks
            ' below.
            szSQLstring &= " begin transaction " & vbCrLf
            szSQLstring &= " EXEC sp_getapplock @Resource = 'mutexStockItem',@LockMode = 'Exclusive',@LockOwner = 'Transaction',@LockTimeout = 10000 " & vbCrLf

            If _nId = 0 Then
                bFirst = True
                ' A new id is the largest existing stoitmid below the cast constant, plus one; an
                ' empty table gives ISNULL 0, then 1. Example: largest 41 gives 42.
                szSQLstring &= " select @stoitmid=(ISNULL((Select max(stoitmid) From TStoItmAcc WHERE stoitmid<CAST(0x7FFFFBFF as int)),0)) " & vbCrLf
                szSQLstring &= " select @stoitmid=@stoitmid + 1 " & vbCrLf
            Else
                ' On update, the row version loaded into _nRowVer must still exist for _nRefBchid.
                ' If another save changed the row since it was loaded, the batch stops with the
                ' refresh message.
                szSQLstring &= " select @stoitmid=" & _nId & vbCrLf
                szSQLstring &= " IF NOT EXISTS(Select * From TStoItmAcc Where stoitmRowVer=" & _nRowVer & " and bchid=" & _nRefBchid & ") " & vbCrLf
                ' Each failure branch in the batch follows the same pattern: ROLLBACK, SELECT the
                ' translated message, then RETURN. That string comes back as vRet, which is not an
                ' Integer, so it is shown with MsgBox at the end.
                szSQLstring &= " BEGIN ROLLBACK TRANSACTION select N'" & mdDBUtil.mdSQLMkStr(mdTools.mdGetLangString("resLang", "ItemUpdatedNeedRefresh", "")) & "' RETURN END " & vbCrLf
            End If

            ' PLU uniqueness is enforced unless the registry value AllowDuplicatePLU is set to
            ' something other than "0", which is also the default when it is absent. The PLU must
            ' not match another stock item (stoitmid<>@stoitmid excludes the item being edited) or
            ' any menu item.
            If mdRegistry.mdRegGetLocalMachineString("AllowDuplicatePLU", "0") = "0" AndAlso txtPLU.Text.Trim <> "" Then
                szSQLstring &= " IF EXISTS(Select * From TStoItmAcc Where stoitmPLU=N'" & mdDBUtil.mdSQLMkStr(txtPLU.Text) & "' and stoitmid<>@stoitmid) " & vbCrLf
                szSQLstring &= " BEGIN ROLLBACK TRANSACTION select N'" & mdDBUtil.mdSQLMkStr(mdTools.mdGetLangString("Global", "SQLPLUAlreadyInUseSto", "")) & "' RETURN END " & vbCrLf
                szSQLstring &= " IF EXISTS(Select * From TMnItem Where mnitmPLU=N'" & mdDBUtil.mdSQLMkStr(txtPLU.Text) & "') " & vbCrLf
                szSQLstring &= " BEGIN ROLLBACK TRANSACTION select N'" & mdDBUtil.mdSQLMkStr(mdTools.mdGetLangString("Global", "SQLPLUAlreadyInUse", "")) & "' RETURN END " & vbCrLf
            End If

            ' An empty supplier stores 0. Otherwise the name must resolve within _nRefBchid, and a
            ' NULL lookup rolls back with "Supplier not exist.".
            If cbSpr.Text = "" Then
                szSQLstring &= " set @cstsprid=0; " & vbCrLf
            Else
                szSQLstring &= " set @cstsprid=(Select cstsprid From TCstSpr Where cstsprName=N'" & mdDBUtil.mdSQLMkStr(cbSpr.Text) & "' and bchid=" & _nRefBchid & "); " & vbCrLf
                szSQLstring &= " if @cstsprid is null BEGIN ROLLBACK TRANSACTION select N'" & mdDBUtil.mdSQLMkStr(mdTools.mdGetLangString("Global", "SupplierNotExist", "Supplier not exist.")) & "' RETURN END; " & vbCrLf
            End If

            ' The barcode is checked only for sellable items. It must not match another sellable
            ' item or any unit-of-measure barcode. The TStoItmUom test has no stoitmid filter, so
            ' it also matches this item's own unit rows.
            If txtBarcode1.Text.Trim <> "" And Me.ckCanSell.Checked Then
                szSQLstring &= " IF EXISTS(Select * From TStoItmAcc Where stoitmCanSell=1 and stoitmBarCode=N'" & mdDBUtil.mdSQLMkStr(txtBarcode1.Text.Trim()) & "' and stoitmid<>@stoitmid ) " & vbCrLf
                szSQLstring &= " BEGIN ROLLBACK TRANSACTION select N'" & mdDBUtil.mdSQLMkStr(mdTools.mdGetLangString("Global", "SQLBarcodeAlreadyInUse", "")) & "' RETURN END " & vbCrLf
                szSQLstring &= " IF EXISTS(Select * From TStoItmUom Where stoitmuomBarCode=N'" & mdDBUtil.mdSQLMkStr(txtBarcode1.Text.Trim()) & "' ) " & vbCrLf
                szSQLstring &= " BEGIN ROLLBACK TRANSACTION select N'" & mdDBUtil.mdSQLMkStr(mdTools.mdGetLangString("Global", "SQLBarcodeAlreadyInUse", "")) & "' RETURN END " & vbCrLf
            End If

            ' Unlike the supplier, type and group names have no existence test. An unmatched name
            ' leaves the variable NULL, and that NULL is what gets stored.
            If cbType.Text.Trim = "" Then
                szSQLstring &= " set @itmtypeid=0; " & vbCrLf
            Else
                szSQLstring &= " set @itmtypeid=(Select itmtypeid From TItmType Where itmtypeName='" & mdDBUtil.mdSQLMkStr(cbType.Text.Trim()) & "' and bchid=" & _nRefBchid & " ) " & vbCrLf
            End If

            If cbGroup.Text.Trim = "" Then
                szSQLstring &= " set @itmgrpid=0; " & vbCrLf
            Else
                szSQLstring &= " set @itmgrpid=(Select itmgrpid From TItmGrp Where itmgrpName='" & mdDBUtil.mdSQLMkStr(cbGroup.Text.Trim()) & "' and bchid=" & _nRefBchid & " ) " & vbCrLf
            End If

            ' The item code is compared across all rows of TStoItmAcc, with no branch or kitchen
            ' filter.
            If txtCode.Text.Trim <> "" Then
                szSQLstring &= " IF EXISTS(Select * From TStoItmAcc Where stoitmCode=N'" & mdDBUtil.mdSQLMkStr(txtCode.Text.Trim()) & "' and stoitmid<>@stoitmid) " & vbCrLf
                szSQLstring &= " BEGIN ROLLBACK TRANSACTION select N'" & mdDBUtil.mdSQLMkStr(mdTools.mdGetLangString("Global", "ItemCodeAlreadyExist", "Item Code Already Exist")) & "' RETURN END " & vbCrLf
            End If

            ' Names only need to be unique within the same ktnid (_nKtnId).
            If txtName.Text.Trim <> "" Then
                szSQLstring &= " IF EXISTS(Select * From TStoItmAcc Where ktnid=" & _nKtnId & " and stoitmName=N'" & mdDBUtil.mdSQLMkStr(txtName.Text.Trim()) & "' and stoitmid<>@stoitmid) " & vbCrLf
                szSQLstring &= " BEGIN ROLLBACK TRANSACTION select N'" & mdDBUtil.mdSQLMkStr(mdTools.mdGetLangString("Global", "ItemNameAlreadyExist", "Item Name Already Exist")) & "' RETURN END " & vbCrLf
            End If

            ' The count is taken first because the single-value subquery that follows would raise
            ' an error on two matches and give NULL on none. Example: two categories with the same
            ' name in this kitchen and branch give @Count 2, which rolls back with "Category
            ' Error".
            If cbCat.Text.Trim = "" Then
                szSQLstring &= " SET @stoitmCatid=0 ; " & vbCrLf
            Else
                szSQLstring &= " set @Count=(Select count(*) From TStoItmCat Where  stoitmCatName=N'" & mdDBUtil.mdSQLMkStr(cbCat.Text.Trim()) & "' and ktnid=" & _nKtnId & " and bchid=" & _nRefBchid & "); " & vbCrLf
                szSQLstring &= " if @Count<>1 BEGIN ROLLBACK TRANSACTION select N'" & mdDBUtil.mdSQLMkStr(mdTools.mdGetLangString("Global", "CategoryError", "Category Error")) & "' RETURN END " & vbCrLf
                szSQLstring &= " set @stoitmCatid=(Select stoitmCatid From TStoItmCat Where  stoitmCatName=N'" & mdDBUtil.mdSQLMkStr(cbCat.Text.Trim()) & "' and ktnid=" & _nKtnId & " and bchid=" & _nRefBchid & "); " & vbCrLf
            End If
            ' The True flag is passed wherever the value is a T-SQL expression, such as a batch
            ' variable, null or GETDATE(), rather than a literal from the form.
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmid", "@stoitmid", szWhr, True)

            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmName", txtName.Text.Trim(), szWhr, False)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmRcpName", txtRcpName.Text.Trim(), szWhr, False)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmKtnName", txtKtnName.Text.Trim(), szWhr, False)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmCode", txtCode.Text.Trim(), szWhr, False)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmBarCode", txtBarcode1.Text.Trim(), szWhr, False)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPLU", txtPLU.Text.Trim(), szWhr, False)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmCommission", mdUtil.mdVal(txtCommission.Text), szWhr, False)
            ' In each commission and point type combo, index 0 is stored as 1 and any other index
            ' as 0.
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmTypeCommissionPercent", If(cbTypeCommissionPercent.SelectedIndex = 0, 1, 0), szWhr, False)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPmtCommission", mdUtil.mdVal(txtPmtComm.Text), szWhr, False)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmTypePmtCommPercent", If(cbTypePmtCommPercent.SelectedIndex = 0, 1, 0), szWhr, False)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPointPrice", mdUtil.mdVal(txtPointPrice.Text), szWhr, False)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmTypePointPricePercent", If(cbTypePointPricePercent.SelectedIndex = 0, 1, 0), szWhr, False)
            ' The checkbox Boolean values are passed as they are for the flag columns.
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmSvcChg", ckSvcChg.Checked, szWhr, False)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmGovTax", ckGovTax.Checked, szWhr, False)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmHide", ckHide.Checked, szWhr, False)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmCanSell", ckCanSell.Checked, szWhr, False)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmCanPrint", ckCanPrint.Checked, szWhr, False)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmActive", ckActive.Checked, szWhr, False)
            mdDBUtil.mdDBInstString(szFld, szVal, "cstsprid", "@cstsprid", szWhr, True)
            mdDBUtil.mdDBInstString(szFld, szVal, "itmtypeid", "@itmtypeid", szWhr, True)
            mdDBUtil.mdDBInstString(szFld, szVal, "itmgrpid", "@itmgrpid", szWhr, True)

            ' When the GST lookups are hidden or unset, the fixed ids 12 (purchase) and 1 (supply)
            ' are written.
            If sluGSTPchCode.Visible AndAlso sluGSTPchCode.EditValue IsNot Nothing Then
                mdDBUtil.mdDBInstString(szFld, szVal, "stoitmGSTPchid", sluGSTPchCode.EditValue, szWhr, False)
            Else
                mdDBUtil.mdDBInstString(szFld, szVal, "stoitmGSTPchid", 12, szWhr, False)
            End If

            If sluGSTSalesCode.Visible AndAlso sluGSTSalesCode.EditValue IsNot Nothing Then
                mdDBUtil.mdDBInstString(szFld, szVal, "stoitmGSTSpyid", sluGSTSalesCode.EditValue, szWhr, False)
            Else
                mdDBUtil.mdDBInstString(szFld, szVal, "stoitmGSTSpyid", 1, szWhr, False)
            End If

            ' The SST column is included whenever EditValue is set, even if the combo is hidden.
            ' If it is Nothing, the column is left out, so an insert takes the table's default and
            ' an update keeps the stored value.
            If cbSSTCode.EditValue IsNot Nothing Then
                mdDBUtil.mdDBInstString(szFld, szVal, "sstaccid", cbSSTCode.EditValue, szWhr, False)
            End If

            ' When the classification combo is hidden, the code "022" is stored.
            If cbClassificationCode.Visible Then
                mdDBUtil.mdDBInstString(szFld, szVal, "stoitmClassificationCode", cbClassificationCode.EditValue, szWhr, False)
            Else
                mdDBUtil.mdDBInstString(szFld, szVal, "stoitmClassificationCode", "022", szWhr, False)
            End If

            ' If the colour button still shows the form's own colours, both columns store 0.
            ' Otherwise the ToArgb integers are stored; for example, opaque red is stored as
            ' -65536.
            If btColor.ForeColor = Me.ForeColor AndAlso btColor.BackColor = Me.BackColor Then
                mdDBUtil.mdDBInstString(szFld, szVal, "stoitmBackColor", 0, szWhr, False)
                mdDBUtil.mdDBInstString(szFld, szVal, "stoitmForeColor", 0, szWhr, False)
            Else
                mdDBUtil.mdDBInstString(szFld, szVal, "stoitmBackColor", btColor.BackColor.ToArgb(), szWhr, False)
                mdDBUtil.mdDBInstString(szFld, szVal, "stoitmForeColor", btColor.ForeColor.ToArgb(), szWhr, False)
            End If

            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmMemo", txtMemo.Text.Trim, szWhr, False)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmMemo1", txtMemo1.Text.Trim, szWhr, False)
            ' An empty reorder level becomes a raw SQL null; the order quantity below follows the
            ' same rule.
            If txtReOrder.Text.Trim() = "" Then
                mdDBUtil.mdDBInstString(szFld, szVal, "stoitmReOrder", "null", szWhr, True)
            Else
                mdDBUtil.mdDBInstString(szFld, szVal, "stoitmReOrder", mdUtil.mdVal(txtReOrder.Text), szWhr, False)
            End If
            If txtOrderQty.Text.Trim = "" Then
                mdDBUtil.mdDBInstString(szFld, szVal, "stoitmOrderQty", "null", szWhr, True)
            Else
                mdDBUtil.mdDBInstString(szFld, szVal, "stoitmOrderQty", mdUtil.mdVal(txtOrderQty.Text), szWhr, False)
            End If
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmCatid", "@stoitmCatid", szWhr, True)
            ' The unit column takes cbUnit.SelectedValue, not the text that was validated above.
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmUnitID", cbUnit.SelectedValue, szWhr, False)
            ' The sync flag is reset to 0 on every save.
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmSyncFlag", 0, szWhr, False)

            ' Maps the type string to the mdConst.enumStoItmType value. An unrecognised string
            ' shows a message and jumps to clean_up; the batch, including its BEGIN TRANSACTION,
            ' was only text at that point and is never sent.
            If sto_typ = "Stock Item" Then
                mdDBUtil.mdDBInstString(szFld, szVal, "stoitmType", mdConst.enumStoItmType.StoItmSto, szWhr, False)
            ElseIf sto_typ = "Service" Then
                mdDBUtil.mdDBInstString(szFld, szVal, "stoitmType", mdConst.enumStoItmType.StoItmSvc, szWhr, False)
            ElseIf sto_typ = "Expenses" Then
                mdDBUtil.mdDBInstString(szFld, szVal, "stoitmType", mdConst.enumStoItmType.StoItmExp, szWhr, False)
            ElseIf sto_typ = "BOM" Then
                mdDBUtil.mdDBInstString(szFld, szVal, "stoitmType", mdConst.enumStoItmType.StoItmBOM, szWhr, False)
            ElseIf sto_typ = "Assembly" Then
                mdDBUtil.mdDBInstString(szFld, szVal, "stoitmType", mdConst.enumStoItmType.StoAssembly, szWhr, False)
            Else
                MsgBox(mdTools.mdGetLangString("Global", "ErrorNonTypeSelected", ""), MsgBoxStyle.Exclamation)
                GoTo clean_up
            End If
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPointRedeem", mdUtil.mdVal(txtPointRedeem.Text), szWhr, False)

            ' A new item gets its prices, kitchen, cost and create date in the insert. On update,
            ' the prices are written by a second, branch-filtered statement instead.
            If _nId = 0 Then
                If txtSellPrice.Text.Trim() = "" Then
                    mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPrice", "null", szWhr, True)
                Else
                    mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPrice", mdUtil.mdVal(txtSellPrice.Text), szWhr, False)
                End If
                If txtSellPrice1.Text.Trim() = "" Then
                    mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPrice1", "null", szWhr, True)
                Else
                    mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPrice1", mdUtil.mdVal(txtSellPrice1.Text), szWhr, False)
                End If
                If txtSellPrice2.Text.Trim() = "" Then
                    mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPrice2", "null", szWhr, True)
                Else
                    mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPrice2", mdUtil.mdVal(txtSellPrice2.Text), szWhr, False)
                End If
                If txtSellPrice3.Text.Trim() = "" Then
                    mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPrice3", "null", szWhr, True)
                Else
                    mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPrice3", mdUtil.mdVal(txtSellPrice3.Text), szWhr, False)
                End If
                If txtSellPrice4.Text.Trim() = "" Then
                    mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPrice4", "null", szWhr, True)
                Else
                    mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPrice4", mdUtil.mdVal(txtSellPrice4.Text), szWhr, False)
                End If
                If txtMinSellPrice.Text.Trim() = "" Then
                    mdDBUtil.mdDBInstString(szFld, szVal, "stoitmMinPrice", "null", szWhr, True)
                Else
                    mdDBUtil.mdDBInstString(szFld, szVal, "stoitmMinPrice", mdUtil.mdVal(txtMinSellPrice.Text), szWhr, False)
                End If

                mdDBUtil.mdDBInstString(szFld, szVal, "ktnid", _nKtnId, szWhr, False)
                mdDBUtil.mdDBInstString(szFld, szVal, "stoitmCostPrice", mdUtil.mdVal(txtCostPrice.Text), szWhr, False)
                ' A new item's moving average starts equal to its cost price.
                mdDBUtil.mdDBInstString(szFld, szVal, "stoitmMvAvg", mdUtil.mdVal(txtCostPrice.Text), szWhr, False)
                mdDBUtil.mdDBInstString(szFld, szVal, "stoitmCreateDate", "GETDATE()", szWhr, True)

                ' Single-branch insert. bchid is passed "|" instead of szWhr, so this column is
                ' kept out of the update list.
                If _szGrpEditName = "" Then
                    mdDBUtil.mdDBInstString(szFld, szVal, "bchid", _nRefBchid, "|", False)
                    mdSqlTSql.mdSQLTransInsert(szSQLstring, "TStoItmAcc", szFld, szVal)

                    ' The moving-average row is replaced rather than updated. Example: cost 3.50
                    ' with reorder empty gives Values (@stoitmid,3.5,3.5,branch,null,...).
                    szSQLstring &= " DELETE FROM TStoItmMvg where stoitmid=@stoitmid " & vbCrLf
                    szSQLstring &= " Insert Into TStoItmMvg(stoitmid,stoitmMvAvg,stoitmCostPrice,bchid,stoitmReOrder,stoitmOrderQty) "
                    szSQLstring &= " Values (@stoitmid," & mdUtil.mdVal(txtCostPrice.Text) & "," & mdUtil.mdVal(txtCostPrice.Text) & "," & _nRefBchid & ","
                    szSQLstring &= (If(txtReOrder.Text.Trim = "", "null", mdUtil.mdVal(txtReOrder.Text))) & ","
                    szSQLstring &= (If(txtOrderQty.Text.Trim = "", "null", mdUtil.mdVal(txtOrderQty.Text))) & ") ; "
                    szSQLstring &= vbCrLf
                Else
                    ' Group insert. szFld and szVal are copied for each branch, so every insert
                    ' appends its own bchid to the same base lists. Branch 9999 is written first,
                    ' and the loop below skips it so it is not inserted twice.
                    Dim cmd_inst As String = szFld
                    Dim cmd_val As String = szVal
                    mdDBUtil.mdDBInstString(cmd_inst, cmd_val, "bchid", 9999, "|", False)
                    mdSqlTSql.mdSQLTransInsert(szSQLstring, "TStoItmAcc", cmd_inst, cmd_val)

                    szSQLstring &= " DELETE FROM TStoItmMvg where stoitmid=@stoitmid and bchid=9999" & vbCrLf
                    szSQLstring &= " Insert Into TStoItmMvg(stoitmid,stoitmMvAvg,stoitmCostPrice,bchid,stoitmReOrder,stoitmOrderQty) "
                    szSQLstring &= " Values (@stoitmid," & mdUtil.mdVal(txtCostPrice.Text) & "," & mdUtil.mdVal(txtCostPrice.Text) & ",9999,"
                    szSQLstring &= (If(txtReOrder.Text.Trim = "", "null", mdUtil.mdVal(txtReOrder.Text))) & ","
                    szSQLstring &= (If(txtOrderQty.Text.Trim = "", "null", mdUtil.mdVal(txtOrderQty.Text))) & ") ; "
                    szSQLstring &= vbCrLf

                    ' Each checked group name in lstGrpEdit is looked up in _dtGrpEdit, and every
                    ' branch row of that group gets its own item row and moving-average row.
                    For i As Integer = 0 To lstGrpEdit.ItemCount - 1
                        If lstGrpEdit.GetItemChecked(i) Then
                            Dim drBranch() As DataRow = _dtGrpEdit.Select("bchinfoGroupEditName='" & mdDBUtil.mdSQLMkStr(lstGrpEdit.GetItemText(i)) & "'")
                            For j As Integer = 0 To drBranch.Length - 1
                                If drBranch(j)("bchid") <> 9999 Then
                                    cmd_inst = szFld
                                    cmd_val = szVal
                                    mdDBUtil.mdDBInstString(cmd_inst, cmd_val, "bchid", drBranch(j)("bchid"), "|", False)
                                    mdSqlTSql.mdSQLTransInsert(szSQLstring, "TStoItmAcc", cmd_inst, cmd_val)

                                    szSQLstring &= " DELETE FROM TStoItmMvg where stoitmid=@stoitmid and bchid=" & drBranch(j)("bchid") & vbCrLf
                                    szSQLstring &= " Insert Into TStoItmMvg(stoitmid,stoitmMvAvg,stoitmCostPrice,bchid,stoitmReOrder,stoitmOrderQty) "
                                    szSQLstring &= " Values (@stoitmid," & mdUtil.mdVal(txtCostPrice.Text) & "," & mdUtil.mdVal(txtCostPrice.Text) & "," & drBranch(j)("bchid") & ","
                                    szSQLstring &= (If(txtReOrder.Text.Trim = "", "null", mdUtil.mdVal(txtReOrder.Text))) & ","
                                    szSQLstring &= (If(txtOrderQty.Text.Trim = "", "null", mdUtil.mdVal(txtOrderQty.Text))) & ") ; "
                                    szSQLstring &= vbCrLf
                                End If
                            Next
                        End If
                    Next
                End If
            Else
                ' On update, this first statement sets the shared fields filtered only by
                ' stoitmid, so it reaches the item's rows in every branch. The lists are then
                ' cleared for the branch-specific price fields.
                mdSqlTSql.mdSQLTransSet(szSQLstring, "TStoItmAcc", szWhr, "stoitmid=@stoitmid")
                szFld = "" : szVal = "" : szWhr = ""

                If txtSellPrice.Text.Trim() = "" Then
                    mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPrice", "null", szWhr, True)
                Else
                    mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPrice", mdUtil.mdVal(txtSellPrice.Text), szWhr, False)
                End If
                If txtSellPrice1.Text.Trim() = "" Then
                    mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPrice1", "null", szWhr, True)
                Else
                    mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPrice1", mdUtil.mdVal(txtSellPrice1.Text), szWhr, False)
                End If
                If txtSellPrice2.Text.Trim() = "" Then
                    mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPrice2", "null", szWhr, True)
                Else
                    mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPrice2", mdUtil.mdVal(txtSellPrice2.Text), szWhr, False)
                End If
                If txtSellPrice3.Text.Trim() = "" Then
                    mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPrice3", "null", szWhr, True)
                Else
                    mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPrice3", mdUtil.mdVal(txtSellPrice3.Text), szWhr, False)
                End If
                If txtSellPrice4.Text.Trim() = "" Then
                    mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPrice4", "null", szWhr, True)
                Else
                    mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPrice4", mdUtil.mdVal(txtSellPrice4.Text), szWhr, False)
                End If
                If txtMinSellPrice.Text.Trim() = "" Then
                    mdDBUtil.mdDBInstString(szFld, szVal, "stoitmMinPrice", "null", szWhr, True)
                Else
                    mdDBUtil.mdDBInstString(szFld, szVal, "stoitmMinPrice", mdUtil.mdVal(txtMinSellPrice.Text), szWhr, False)
                End If
                ' The moving average is written only when its box is editable.
                If txtMvAvg.ReadOnly = False Then
                    mdDBUtil.mdDBInstString(szFld, szVal, "stoitmMvAvg", mdUtil.mdVal(txtMvAvg.Text), szWhr, False)
                End If

                ' Expenses items set both cost and moving average from the cost box. This test
                ' reads cbStoItmType.Text, not sto_typ.
                If cbStoItmType.Text = "Expenses" Then
                    mdDBUtil.mdDBInstString(szFld, szVal, "stoitmCostPrice", mdUtil.mdVal(txtCostPrice.Text), szWhr, False)
                    mdDBUtil.mdDBInstString(szFld, szVal, "stoitmMvAvg", mdUtil.mdVal(txtCostPrice.Text), szWhr, False)
                End If

                ' Single-branch update, limited to _nRefBchid. Reorder and order quantity are
                ' updated only when filled in, so clearing them on edit keeps the stored values,
                ' unlike the insert path, which writes null.
                If _szGrpEditName = "" Then
                    mdSqlTSql.mdSQLTransSet(szSQLstring, "TStoItmAcc", szWhr, "stoitmid=@stoitmid and bchid=" & _nRefBchid)

                    If txtMvAvg.ReadOnly = False Then
                        szSQLstring &= " Update TStoItmMvg SET stoitmMvAvg=" & mdUtil.mdVal(txtMvAvg.Text) & " where stoitmid=@stoitmid and bchid=" & _nRefBchid & vbCrLf
                    End If
                    If cbStoItmType.Text = "Expenses" Then
                        szSQLstring &= " Update TStoItmMvg SET stoitmCostPrice=" & mdUtil.mdVal(txtCostPrice.Text) & ", stoitmMvAvg=" & mdUtil.mdVal(txtCostPrice.Text) & " where stoitmid=@stoitmid and bchid=" & _nRefBchid & vbCrLf
                    End If

                    If txtReOrder.Text.Trim <> "" Then
                        szSQLstring &= " Update TStoItmMvg SET stoitmReOrder=" & mdUtil.mdVal(txtReOrder.Text) & " where stoitmid=@stoitmid and bchid=" & _nRefBchid & vbCrLf
                    End If
                    If txtOrderQty.Text.Trim <> "" Then
                        szSQLstring &= " Update TStoItmMvg SET stoitmOrderQty=" & mdUtil.mdVal(txtOrderQty.Text) & " where stoitmid=@stoitmid and bchid=" & _nRefBchid & vbCrLf
                    End If
                Else
                    ' Group update. Prices go to every branch of each checked group.
                    ' Moving-average rows are updated for every such branch only when gCalCostType
                    ' is SimpleCost; otherwise only the bchid 9999 row is touched.
                    For i As Integer = 0 To lstGrpEdit.ItemCount - 1
                        If lstGrpEdit.GetItemChecked(i) Then
                            Dim drBranch() As DataRow = _dtGrpEdit.Select("bchinfoGroupEditName='" & mdDBUtil.mdSQLMkStr(lstGrpEdit.GetItemText(i)) & "'")
                            For j As Integer = 0 To drBranch.Length - 1
                                mdSqlTSql.mdSQLTransSet(szSQLstring, "TStoItmAcc", szWhr, "stoitmid=@stoitmid and bchid=" & drBranch(j)("bchid"))

                                If gCalCostType = enumCalCostType.SimpleCost Then
                                    If txtMvAvg.ReadOnly = False Then
                                        szSQLstring &= " Update TStoItmMvg SET stoitmMvAvg=" & mdUtil.mdVal(txtMvAvg.Text) & " where stoitmid=@stoitmid and bchid=" & drBranch(j)("bchid") & vbCrLf
                                    End If
                                    If cbStoItmType.Text = "Expenses" Then
                                        szSQLstring &= " Update TStoItmMvg SET stoitmCostPrice=" & mdUtil.mdVal(txtCostPrice.Text) & ", stoitmMvAvg=" & mdUtil.mdVal(txtCostPrice.Text) & " where stoitmid=@stoitmid and bchid=" & drBranch(j)("bchid") & vbCrLf
                                    End If

                                    If txtReOrder.Text.Trim <> "" Then
                                        szSQLstring &= " Update TStoItmMvg SET stoitmReOrder=" & mdUtil.mdVal(txtReOrder.Text) & " where stoitmid=@stoitmid and bchid=" & drBranch(j)("bchid") & vbCrLf
                                    End If
                                    If txtOrderQty.Text.Trim <> "" Then
                                        szSQLstring &= " Update TStoItmMvg SET stoitmOrderQty=" & mdUtil.mdVal(txtOrderQty.Text) & " where stoitmid=@stoitmid and bchid=" & drBranch(j)("bchid") & vbCrLf
                                    End If
                                Else
                                    If drBranch(j)("bchid") = 9999 Then
                                        If txtMvAvg.ReadOnly = False Then
                                            szSQLstring &= " Update TStoItmMvg SET stoitmMvAvg=" & mdUtil.mdVal(txtMvAvg.Text) & " where stoitmid=@stoitmid and bchid=" & drBranch(j)("bchid") & vbCrLf
                                        End If
                                        If cbStoItmType.Text = "Expenses" Then
                                            szSQLstring &= " Update TStoItmMvg SET stoitmCostPrice=" & mdUtil.mdVal(txtCostPrice.Text) & ", stoitmMvAvg=" & mdUtil.mdVal(txtCostPrice.Text) & " where stoitmid=@stoitmid and bchid=" & drBranch(j)("bchid") & vbCrLf
                                        End If

                                        If txtReOrder.Text.Trim <> "" Then
                                            szSQLstring &= " Update TStoItmMvg SET stoitmReOrder=" & mdUtil.mdVal(txtReOrder.Text) & " where stoitmid=@stoitmid and bchid=" & drBranch(j)("bchid") & vbCrLf
                                        End If
                                        If txtOrderQty.Text.Trim <> "" Then
                                            szSQLstring &= " Update TStoItmMvg SET stoitmOrderQty=" & mdUtil.mdVal(txtOrderQty.Text) & " where stoitmid=@stoitmid and bchid=" & drBranch(j)("bchid") & vbCrLf
                                        End If
                                    End If
                                End If
                            Next
                        End If
                    Next
                End If
            End If
            ' An opening stock transaction is written only for a new Stock Item with a non-zero
            ' quantity, and not when _bIsPurchaseInOut is set. Its bchid is gnBchid, not
            ' _nRefBchid.
            If Not _bIsPurchaseInOut AndAlso _nId = 0 AndAlso mdUtil.mdVal(txtQtyInStore.Text) <> 0 AndAlso cbStoItmType.Text = "Stock Item" Then
                ' Called with the batch and the @docUserNameid variable name; the insert below
                ' reads that variable for glUsrName.
                clsDBExec.SQLGetDocName(szSQLstring, "@docUserNameid", glUsrName, False)
                ' GetStoTransLastID runs on the client while the string is built, so its result is
                ' embedded as a literal before the batch takes the lock.
                szSQLstring &= " SET @StoTransid=" & clsCommon.GetStoTransLastID(False, 1, "") & " " & vbCrLf
                szSQLstring &= " INSERT INTO TStoTrans(StoTransid,StoTransQty,StoTransCost,stoitmid,mnitmid,trnhdrid,trndtlid,StoTransType,StoTransRemarkDocid,StoTransCreateDate,ktnid,StoTransUserDocid,bchid)  " & vbCrLf
                ' The transaction type is the literal 16. Quantity and cost come from the form,
                ' and the id columns for menu item and transaction header and detail are 0.
                szSQLstring &= " VALUES (@StoTransid," & mdUtil.mdVal(txtQtyInStore.Text) & ", " & mdUtil.mdVal(txtCostPrice.Text) & " ,@stoitmid,0, 0, 0," & 16 & ",0,GetDate()," & _nKtnId & ",@docUserNameid," & gnBchid & " ) " & vbCrLf
            End If
            ' Only rows marked Added, Modified or Deleted produce SQL; Unchanged rows add nothing
            ' to the batch.
            If _dtUOM IsNot Nothing AndAlso _dtUOM.Rows.Count > 0 Then
                For i As Integer = 0 To _dtUOM.Rows.Count - 1
                    ' The lists are cleared per row, so one row's fields never carry into the
                    ' next.
                    szFld = "" : szVal = "" : szWhr = ""
                    Dim dr As DataRow = _dtUOM.Rows(i)
                    If dr.RowState = DataRowState.Added OrElse dr.RowState = DataRowState.Modified Then
                        ' For a new unit row, an existing id for the same unit name on this item
                        ' is reused. Otherwise the id is the table-wide maximum plus one; for
                        ' example, an empty table gives 1.
                        If dr("stoitmuomid") Is DBNull.Value Then
                            szSQLstring &= " SET @stoitmuomid=ISNULL((SELECT TOP 1 stoitmuomid FROM TStoItmUom WHERE stoitmid=@stoitmid AND stoitmuomUnit=N'" & mdDBUtil.mdSQLMkStr(dr("stoitmuomUnit")) & "'),0) " & vbCrLf
                            szSQLstring &= " IF (@stoitmuomid=0) BEGIN " & vbCrLf
                            szSQLstring &= "  SET @stoitmuomid=(ISNULL((Select max(stoitmuomid) From TStoItmUom),0)+1) " & vbCrLf
                            szSQLstring &= " END " & vbCrLf
                        Else
                            ' The row's stored id is embedded directly, so the barcode test below
                            ' can exclude this unit.
                            szSQLstring &= " select @stoitmuomid=(" & dr("stoitmuomid") & ") " & vbCrLf
                        End If

                        Dim bc As String = ""
                        If dr("stoitmuomBarCode") IsNot DBNull.Value Then bc = dr("stoitmuomBarCode").ToString.Trim
                        ' A unit barcode must not match any sellable item's barcode, including
                        ' this item's own, or another unit's barcode in _nRefBchid.
                        If bc <> "" Then
                            szSQLstring &= " IF EXISTS(Select * From TStoItmAcc Where stoitmCanSell=1 and stoitmBarCode=N'" & mdDBUtil.mdSQLMkStr(bc) & "') " & vbCrLf
                            szSQLstring &= " BEGIN ROLLBACK TRANSACTION select N'" & mdDBUtil.mdSQLMkStr(mdTools.mdGetLangString("Global", "UOMSQLBarcodeAlreadyInUse", "")) & "' RETURN END " & vbCrLf
                            szSQLstring &= " IF EXISTS(Select * From TStoItmUom Where stoitmuomBarCode=N'" & mdDBUtil.mdSQLMkStr(bc) & "' AND stoitmuomid<>@stoitmuomid AND bchid=" & _nRefBchid & ") " & vbCrLf
                            szSQLstring &= " BEGIN ROLLBACK TRANSACTION select N'" & mdDBUtil.mdSQLMkStr(mdTools.mdGetLangString("Global", "UOMSQLBarcodeAlreadyInUse", "")) & "' RETURN END " & vbCrLf
                        End If
                        mdDBUtil.mdDBInstString(szFld, szVal, "stoitmid", "@stoitmid", szWhr, True)
                        mdDBUtil.mdDBInstString(szFld, szVal, "stoitmuomBarCode", bc, szWhr, False)
                        mdDBUtil.mdDBInstString(szFld, szVal, "stoitmuomUnit", dr("stoitmuomUnit"), szWhr, False)
                        mdDBUtil.mdDBInstString(szFld, szVal, "stoitmuomRate", dr("stoitmuomRate"), szWhr, False)
                        mdDBUtil.mdDBInstString(szFld, szVal, "stoitmuomMvAvg", mdUtil.mdVal(dr("stoitmuomMvAvg")), szWhr, False)
                        mdDBUtil.mdDBInstString(szFld, szVal, "stoitmuomCostPrice", mdUtil.mdVal(dr("stoitmuomCostPrice")), szWhr, False)
                        mdDBUtil.mdDBInstString(szFld, szVal, "stoitmuomPrice", mdUtil.mdVal(dr("stoitmuomPrice")), szWhr, False)
                        mdDBUtil.mdDBInstString(szFld, szVal, "stoitmuomPrice1", mdUtil.mdVal(dr("stoitmuomPrice1")), szWhr, False)
                        mdDBUtil.mdDBInstString(szFld, szVal, "stoitmuomPrice2", mdUtil.mdVal(dr("stoitmuomPrice2")), szWhr, False)
                        mdDBUtil.mdDBInstString(szFld, szVal, "stoitmuomPrice3", mdUtil.mdVal(dr("stoitmuomPrice3")), szWhr, False)
                        mdDBUtil.mdDBInstString(szFld, szVal, "stoitmuomPrice4", mdUtil.mdVal(dr("stoitmuomPrice4")), szWhr, False)
                        mdDBUtil.mdDBInstString(szFld, szVal, "stoitmuomActive", dr("stoitmuomActive"), szWhr, False)
                        mdDBUtil.mdDBInstString(szFld, szVal, "stoitmuomSpyDefault", dr("stoitmuomSpyDefault"), szWhr, False)
                        mdDBUtil.mdDBInstString(szFld, szVal, "stoitmuomPchDefault", dr("stoitmuomPchDefault"), szWhr, False)
                    End If

                    ' Three paths follow. A single branch inserts with gnBchid and updates or
                    ' deletes by unit id only. A new group item covers 9999 plus the checked
                    ' groups' branches. An updated group item covers the branches of
                    ' _szGrpEditName.
                    If _szGrpEditName = "" Then
                        If dr.RowState = DataRowState.Added OrElse dr.RowState = DataRowState.Modified Then
                            If dr("stoitmuomid") Is DBNull.Value Then
                                mdDBUtil.mdDBInstString(szFld, szVal, "stoitmuomid", "@stoitmuomid", szWhr, True)
                                mdDBUtil.mdDBInstString(szFld, szVal, "bchid", gnBchid, "|", False)
                                mdSqlTSql.mdSQLTransInsert(szSQLstring, "TStoItmUom", szFld, szVal)
                            Else
                                mdSqlTSql.mdSQLTransSet(szSQLstring, "TStoItmUom", szWhr, "stoitmuomid=" & dr("stoitmuomid"))
                            End If
                        ElseIf dr.RowState = DataRowState.Deleted Then
                            ' A Deleted row's current values cannot be read, so the id is taken
                            ' from DataRowVersion.Original.
                            mdSqlTSql.mdSQLTransDelete(szSQLstring, "TStoItmUom", "stoitmuomid=" & dr("stoitmuomid", DataRowVersion.Original))
                        End If

                    ElseIf _nId = 0 Then
                        ' These copies keep the base field lists free of bchid, so each branch's
                        ' insert appends its own.
                        Dim cmd_inst As String = szFld
                        Dim cmd_val As String = szVal
                        If dr.RowState = DataRowState.Added OrElse dr.RowState = DataRowState.Modified Then
                            If dr("stoitmuomid") Is DBNull.Value Then
                                mdDBUtil.mdDBInstString(cmd_inst, cmd_val, "stoitmuomid", "@stoitmuomid", szWhr, True)
                                mdDBUtil.mdDBInstString(cmd_inst, cmd_val, "bchid", 9999, "|", False)
                                mdSqlTSql.mdSQLTransInsert(szSQLstring, "TStoItmUom", cmd_inst, cmd_val)
                            Else
                                mdSqlTSql.mdSQLTransSet(szSQLstring, "TStoItmUom", szWhr, "stoitmuomid=" & dr("stoitmuomid") & " and bchid=9999")
                            End If
                        ElseIf dr.RowState = DataRowState.Deleted Then
                            mdSqlTSql.mdSQLTransDelete(szSQLstring, "TStoItmUom", "stoitmuomid=" & dr("stoitmuomid", DataRowVersion.Original) & " and bchid=9999")
                        End If
                        For i1 As Integer = 0 To lstGrpEdit.ItemCount - 1
                            If lstGrpEdit.GetItemChecked(i1) Then
                                Dim drBranch() As DataRow = _dtGrpEdit.Select("bchinfoGroupEditName='" & mdDBUtil.mdSQLMkStr(lstGrpEdit.GetItemText(i1)) & "'")
                                For i2 As Integer = 0 To drBranch.Length - 1
                                    ' Branch 9999 was already handled above the loop, so it is
                                    ' skipped here.
                                    If drBranch(i2)("bchid") <> 9999 Then
                                        cmd_inst = szFld
                                        cmd_val = szVal
                                        If dr.RowState = DataRowState.Added OrElse dr.RowState = DataRowState.Modified Then
                                            If dr("stoitmuomid") Is DBNull.Value Then
                                                mdDBUtil.mdDBInstString(cmd_inst, cmd_val, "stoitmuomid", "@stoitmuomid", szWhr, True)
                                                mdDBUtil.mdDBInstString(cmd_inst, cmd_val, "bchid", drBranch(i2)("bchid"), "|", False)
                                                mdSqlTSql.mdSQLTransInsert(szSQLstring, "TStoItmUom", cmd_inst, cmd_val)
                                            Else
                                                mdSqlTSql.mdSQLTransSet(szSQLstring, "TStoItmUom", szWhr, "stoitmuomid=" & dr("stoitmuomid") & " and bchid=" & drBranch(i2)("bchid"))
                                            End If
                                        ElseIf dr.RowState = DataRowState.Deleted Then
                                            mdSqlTSql.mdSQLTransDelete(szSQLstring, "TStoItmUom", "stoitmuomid=" & dr("stoitmuomid", DataRowVersion.Original) & " and bchid=" & drBranch(i2)("bchid"))
                                        End If
                                    End If
                                Next
                            End If
                        Next
                    Else
                        ' When editing a group item, the branches come from _szGrpEditName rather
                        ' than from the checkboxes, and 9999 is included if it belongs to that
                        ' group.
                        Dim drBranch() As DataRow = _dtGrpEdit.Select("bchinfoGroupEditName='" & mdDBUtil.mdSQLMkStr(_szGrpEditName) & "'")
                        For i1 As Integer = 0 To drBranch.Length - 1
                            Dim cmd_inst As String = szFld
                            Dim cmd_val As String = szVal
                            If dr.RowState = DataRowState.Added OrElse dr.RowState = DataRowState.Modified Then
                                If dr("stoitmuomid") Is DBNull.Value Then
                                    mdDBUtil.mdDBInstString(cmd_inst, cmd_val, "stoitmuomid", "@stoitmuomid", szWhr, True)
                                    mdDBUtil.mdDBInstString(cmd_inst, cmd_val, "bchid", drBranch(i1)("bchid"), "|", False)
                                    mdSqlTSql.mdSQLTransInsert(szSQLstring, "TStoItmUom", cmd_inst, cmd_val)
                                Else
                                    mdSqlTSql.mdSQLTransSet(szSQLstring, "TStoItmUom", szWhr, "stoitmuomid=" & dr("stoitmuomid") & " and bchid=" & drBranch(i1)("bchid"))
                                End If
                            ElseIf dr.RowState = DataRowState.Deleted Then
                                mdSqlTSql.mdSQLTransDelete(szSQLstring, "TStoItmUom", "stoitmuomid=" & dr("stoitmuomid", DataRowVersion.Original) & " and bchid=" & drBranch(i1)("bchid"))
                            End If
                        Next
                    End If
                Next
            End If

            ' Components are fully rewritten. All existing TStoItmBom rows for the item are
            ' deleted across branches, then each row is inserted again.
            If sto_typ = "BOM" OrElse sto_typ = "Assembly" Then
                If _dtBOM IsNot Nothing AndAlso _dtBOM.Rows.Count > 0 Then
                    ' Ids start at the table maximum plus one, and @stoitmbomid is increased after
                    ' every insert, so the ids are consecutive. Example: maximum 100 with two
                    ' components in one branch gives 101 and 102.
                    szSQLstring &= " select @stoitmbomid=(ISNULL((Select max(stoitmbomid) From TStoItmBom),0)) " & vbCrLf
                    szSQLstring &= " select @stoitmbomid=@stoitmbomid + 1 " & vbCrLf
                    szSQLstring &= " DELETE FROM TStoItmBom where stoitmid=@stoitmid " & vbCrLf
                    For i1 As Integer = 0 To _dtBOM.Rows.Count - 1
                        szFld = "" : szVal = "" : szWhr = ""
                        mdDBUtil.mdDBInstString(szFld, szVal, "stoitmbomid", "@stoitmbomid", szWhr, True)
                        mdDBUtil.mdDBInstString(szFld, szVal, "stoitmid", "@stoitmid", szWhr, True)
                        mdDBUtil.mdDBInstString(szFld, szVal, "stoitmbomMapItmid", _dtBOM(i1)("stoitmbomMapItmid"), szWhr, False)
                        mdDBUtil.mdDBInstString(szFld, szVal, "stoitmbomMapUomid", _dtBOM(i1)("stoitmbomMapUomid"), szWhr, False)
                        mdDBUtil.mdDBInstString(szFld, szVal, "stoitmbomQty", _dtBOM(i1)("stoitmbomQty"), szWhr, False)
                        ' Single branch: components are stamped with gnBchid.
                        If _szGrpEditName = "" Then
                            mdDBUtil.mdDBInstString(szFld, szVal, "bchid", gnBchid, "|", False)
                            mdSqlTSql.mdSQLTransInsert(szSQLstring, "TStoItmBom", szFld, szVal)

                            szSQLstring &= " select @stoitmbomid=@stoitmbomid + 1 " & vbCrLf
                        Else
                            ' A new group item inserts each component for 9999 and then for each
                            ' checked group's other branches. An existing group item uses the
                            ' branches of _szGrpEditName.
                            If _nId = 0 Then
                                Dim cmd_inst As String = szFld
                                Dim cmd_val As String = szVal
                                mdDBUtil.mdDBInstString(cmd_inst, cmd_val, "bchid", 9999, "|", False)
                                mdSqlTSql.mdSQLTransInsert(szSQLstring, "TStoItmBom", cmd_inst, cmd_val)

                                szSQLstring &= " select @stoitmbomid=@stoitmbomid + 1 " & vbCrLf
                                For j1 As Integer = 0 To lstGrpEdit.ItemCount - 1
                                    If lstGrpEdit.GetItemChecked(j1) Then
                                        Dim drBranch() As DataRow = _dtGrpEdit.Select("bchinfoGroupEditName='" & mdDBUtil.mdSQLMkStr(lstGrpEdit.GetItemText(j1)) & "'")
                                        For j2 As Integer = 0 To drBranch.Length - 1
                                            If drBranch(j2)("bchid") <> 9999 Then
                                                cmd_inst = szFld
                                                cmd_val = szVal
                                                mdDBUtil.mdDBInstString(cmd_inst, cmd_val, "bchid", drBranch(j2)("bchid"), "|", False)
                                                mdSqlTSql.mdSQLTransInsert(szSQLstring, "TStoItmBom", cmd_inst, cmd_val)
                                                szSQLstring &= " select @stoitmbomid=@stoitmbomid + 1 " & vbCrLf
                                            End If
                                        Next
                                    End If
                                Next
                            Else
                                Dim drBranch() As DataRow = _dtGrpEdit.Select("bchinfoGroupEditName='" & mdDBUtil.mdSQLMkStr(_szGrpEditName) & "'")
                                For j2 As Integer = 0 To drBranch.Length - 1
                                    Dim cmd_inst As String = szFld
                                    Dim cmd_val As String = szVal
                                    mdDBUtil.mdDBInstString(cmd_inst, cmd_val, "bchid", drBranch(j2)("bchid"), "|", False)
                                    mdSqlTSql.mdSQLTransInsert(szSQLstring, "TStoItmBom", cmd_inst, cmd_val)
                                    szSQLstring &= " select @stoitmbomid=@stoitmbomid + 1 " & vbCrLf
                                Next
                            End If
                        End If
                    Next
                End If
            End If

            ' Both TCommon rows for gnBchid, comid 6 (time stamp) and comid 45 (counter
            ' incremented by one), are updated inside the same transaction on every successful
            ' save.
            szSQLstring &= " Update TCommon set comDateTime=GetDate() where comid=" & 6 & " and bchid=" & gnBchid & vbCrLf
            szSQLstring &= " Update TCommon set comInt32=comInt32+1 where comid=" & 45 & " and bchid=" & gnBchid & vbCrLf
            szSQLstring &= " COMMIT TRANSACTION " & vbCrLf
            ' Selecting @stoitmid after COMMIT is what tells success apart from the message
            ' strings returned on rollback.
            szSQLstring &= " Select @stoitmid " & vbCrLf

            ' vRet is either the selected id or one of the rollback message strings.
            Dim vRet As Object = mdSqlComm.mdSQLTransEndRet(szSQLstring, False)
            If TypeOf vRet Is Integer Then
                ' Keeping the id makes any later Save on this dialog take the update path.
                _nId = CInt(vRet)
                clsCommon.DoSyncNow()

                ' The web-info dialog opens automatically only after the first insert, and only
                ' when its button is visible.
                If btWebInfo.Visible Then
                    If bFirst Then
                        btWebInfo.Enabled = True
                        btWebInfo.PerformClick()
                    End If
                End If

            Else
                ' A non-Integer result is treated as a message and shown as it is.
                MsgBox(vRet, MsgBoxStyle.Exclamation)
                GoTo clean_up
            End If
            ' Reached only through the success branch; every other path jumps past it.
            Save = True
' Every path after mdWait(True) passes through here, so the wait state is always ended.
clean_up:
            mdUtil.mdWait(False)
        End If
    End Function


End Class

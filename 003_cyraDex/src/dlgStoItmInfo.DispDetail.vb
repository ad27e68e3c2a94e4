' Fills the stock item dialog's controls, either with defaults for a new item or with the stored
' values of an existing one, and saves the reorder, order quantity, cost and moving average values
' back for an existing item. Both methods use the form fields _nId and _nRefBchid as the item and
' branch key. An _nId of zero marks a new item: DispDetail then shows defaults, and SaveStoItmMvg
' does nothing and returns False. SaveStoItmMvg reads controls that DispDetail fills, so the item
' type combo and the read-only state of the moving average box decide which columns are written.
Partial Public Class dlgStoItmInfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every path that finishes sets the result to True. If the view returns no row, taking Rows(0)
    ''' raises an exception instead of returning False.
    ''' </summary>
    Private Function DispDetail() As Boolean
        Dim szSQL As String
        Dim logRetV As Boolean = False
        Dim dtable As New DataTable
        Dim dset As New DataSet
        Dim drow As DataRow

        If _nId = 0 Then
            txtQtyInStore.Text = 0
            ckActive.Checked = True
            ckSvcChg.Checked = True
            ckGovTax.Checked = True
            ' "##0.####" shows up to four decimals and drops trailing zeros, so 2.5 shows as "2.5"
            ' and 10 as "10".
            txtCommission.Text = Format(_decDefaultCommAmt, "##0.####")
            ' In each type combo, index 0 stands for a percentage ("%") and index 1 for anything
            ' else. The same rule is applied to commission, payment commission and point price.
            If _szDefaultCommType = "%" Then
                cbTypeCommissionPercent.SelectedIndex = 0
            Else
                cbTypeCommissionPercent.SelectedIndex = 1
            End If
            ' Payment commission reuses the commission default amount and type. It has no defaults
            ' of its own.
            txtPmtComm.Text = Format(_decDefaultCommAmt, "##0.####")
            If _szDefaultCommType = "%" Then
                cbTypePmtCommPercent.SelectedIndex = 0
            Else
                cbTypePmtCommPercent.SelectedIndex = 1
            End If

            txtPointPrice.Text = Format(_decDefaultPointAmt, "##0.####")
            If _szDefaultPointType = "%" Then
                cbTypePointPricePercent.SelectedIndex = 0
            Else
                cbTypePointPricePercent.SelectedIndex = 1
            End If
            ' The classification code is preset only while its combo is visible.
            If cbClassificationCode.Visible Then
                cbClassificationCode.EditValue = "022"
            End If
            ckCanPrint.Checked = False
            ckCanSell.Checked = True
            cbStoItmType.SelectedIndex = 0
            cbSSTCode.EditValue = 1
            sluGSTPchCode.Enabled = True
            sluGSTSalesCode.EditValue = 1
            logRetV = True
        Else
            ' Sends one batch with two result sets. Table 0 holds the item row from VStoItmAcc.
            ' Table 1 holds the summed transaction quantity for the same item and branch. The row
            ' version is cast to bigint so it can be stored in _nRowVer as a number.
            szSQL = " Select *, " & _
                " CAST(stoitmRowVer AS bigint) as stoitmRowVer64 " & _
                " from VStoItmAcc where stoitmid=" & _nId & " and bchid=" & _nRefBchid & " ; "
            szSQL = szSQL & " Select SUM(StoTransQty) From TStoTrans Where stoitmid=" & _nId & " and bchid=" & _nRefBchid & " ; "
            Call mdSqlComm.mdSQLFillData(szSQL, dset, False, Nothing)
            ' Only the item row is merged into dtable. The quantity sum is read directly from
            ' dset.Tables(1) further down.
            dtable.Merge(dset.Tables(0))
            drow = dtable.Rows(0)
            ' Columns without an IsDBNull guard are assumed to be non-null. A DBNull value there
            ' would fail on conversion to the control's type.
            cbDept.SelectedValue = drow.Item("ktnid")
            _nRowVer = drow.Item("stoitmRowVer64")
            txtName.Text = drow.Item("stoitmName")
            txtRcpName.Text = drow.Item("stoitmRcpName")
            txtKtnName.Text = drow.Item("stoitmKtnName")
            cbCat.Text = If(IsDBNull(drow.Item("stoitmCatName")), "", drow.Item("stoitmCatName"))
            txtBarcode1.Text = drow.Item("stoitmBarCode")
            txtCode.Text = drow.Item("stoitmCode")
            txtPLU.Text = drow.Item("stoitmPLU")
            cbGroup.Text = If(IsDBNull(drow.Item("itmgrpName")), "", drow.Item("itmgrpName"))
            cbType.Text = If(IsDBNull(drow.Item("itmtypeName")), "", drow.Item("itmtypeName"))
            txtMemo.Text = If(IsDBNull(drow.Item("stoitmMemo")), "", drow.Item("stoitmMemo"))
            txtMemo1.Text = If(IsDBNull(drow.Item("stoitmMemo1")), "", drow.Item("stoitmMemo1"))

            ' A null supplier name becomes "". The name is added to the combo's list when it is
            ' missing, so EditValue can show it even if it is not among the loaded items.
            Dim szCstSpr As String = If(IsDBNull(drow.Item("cstsprName")), "", drow.Item("cstsprName"))
            If (Not cbSpr.Properties.Items.Contains(szCstSpr)) Then
                cbSpr.Properties.Items.Add(szCstSpr)
            End If
            cbSpr.EditValue = szCstSpr

            If IsDBNull(drow.Item("stoitmCostPrice")) Then
                txtCostPrice.Text = ""
            Else
                ' "#,##0.00##" groups thousands and keeps two to four decimals. For example,
                ' 1234.5 shows as "1,234.50" and 3.14159 as "3.1416".
                txtCostPrice.Text = CDec(drow.Item("stoitmCostPrice")).ToString("#,##0.00##;-#,##0.00##")
            End If

            txtSellPrice.Text = If(IsDBNull(drow.Item("stoitmPrice")), "", _
                CDec(drow.Item("stoitmPrice")).ToString("#,##0.00##;-#,##0.00##"))
            txtSellPrice1.Text = If(IsDBNull(drow.Item("stoitmPrice1")), "", _
                CDec(drow.Item("stoitmPrice1")).ToString("#,##0.00##;-#,##0.00##"))
            txtSellPrice2.Text = If(IsDBNull(drow.Item("stoitmPrice2")), "", _
                CDec(drow.Item("stoitmPrice2")).ToString("#,##0.00##;-#,##0.00##"))
            txtSellPrice3.Text = If(IsDBNull(drow.Item("stoitmPrice3")), "", _
                CDec(drow.Item("stoitmPrice3")).ToString("#,##0.00##;-#,##0.00##"))
            txtSellPrice4.Text = If(IsDBNull(drow.Item("stoitmPrice4")), "", _
                CDec(drow.Item("stoitmPrice4")).ToString("#,##0.00##;-#,##0.00##"))

            If IsDBNull(drow.Item("stoitmMinPrice")) Then
                txtMinSellPrice.Text = ""
            Else
                txtMinSellPrice.Text = CDec(drow.Item("stoitmMinPrice")).ToString("#,##0.00##;-#,##0.00##")
            End If
            If IsDBNull(drow.Item("stoitmOrderQty")) Then
                txtOrderQty.Text = ""
            Else
                txtOrderQty.Text = CDec(drow.Item("stoitmOrderQty")).ToString("##0.####")
            End If

            If IsDBNull(drow.Item("stoitmReOrder")) Then
                txtReOrder.Text = ""
            Else
                txtReOrder.Text = CDec(drow.Item("stoitmReOrder")).ToString("##0.####")
            End If
            ' SUM yields NULL when the item has no transactions in this branch, so the quantity
            ' shows 0.
            If IsDBNull(dset.Tables(1)(0)(0)) Then
                txtQtyInStore.Text = 0
            Else
                txtQtyInStore.Text = CDec(dset.Tables(1)(0)(0)).ToString("##0.####")
            End If

            cbUnit.Text = If(IsDBNull(drow.Item("unitName")), "", drow.Item("unitName"))
            ' Flags are assigned straight from the row, which assumes these bit columns are never
            ' null.
            ckCanSell.Checked = drow.Item("stoitmCanSell")
            ckCanPrint.Checked = drow.Item("stoitmCanPrint")
            ckActive.Checked = drow.Item("stoitmActive")
            If IsDBNull(drow.Item("stoitmMvAvg")) Then
                txtMvAvg.Text = ""
            Else
                txtMvAvg.Text = CDec(drow.Item("stoitmMvAvg")).ToString("#,##0.00##;-#,##0.00##")
            End If
            If IsDBNull(drow.Item("stoitmCommission")) Then
                txtCommission.Text = ""
            Else
                txtCommission.Text = CDec(drow.Item("stoitmCommission")).ToString("#,##0.00##;-#,##0.00##")
            End If

            ' A False flag selects index 1 (not a percentage) and True selects index 0, matching
            ' the default branch. This column has no null check.
            If Not CBool(drow.Item("stoitmTypeCommissionPercent")) Then
                cbTypeCommissionPercent.SelectedIndex = 1
            Else
                cbTypeCommissionPercent.SelectedIndex = 0
            End If

            If IsDBNull(drow.Item("stoitmPmtCommission")) Then
                txtPmtComm.Text = ""
            Else
                txtPmtComm.Text = CDec(drow.Item("stoitmPmtCommission")).ToString("#,##0.00##;-#,##0.00##")
            End If

            ' Unlike the commission type, a null payment commission type falls back to index 0.
            If IsDBNull(drow.Item("stoitmTypePmtCommPercent")) Then
                cbTypePmtCommPercent.SelectedIndex = 0
            Else
                If Not CBool(drow.Item("stoitmTypePmtCommPercent")) Then
                    cbTypePmtCommPercent.SelectedIndex = 1
                Else
                    cbTypePmtCommPercent.SelectedIndex = 0
                End If
            End If
            ckSvcChg.Checked = drow.Item("stoitmSvcChg")
            ckGovTax.Checked = drow.Item("stoitmGovTax")
            ckHide.Checked = drow.Item("stoitmHide")

            ' Point price is shown with exactly two decimals, unlike the other prices, which allow
            ' up to four.
            txtPointPrice.Text = CDec(drow.Item("stoitmPointPrice")).ToString("#,##0.00;-#,##0.00")
            If Not CBool(drow.Item("stoitmTypePointPricePercent")) Then
                cbTypePointPricePercent.SelectedIndex = 1
            Else
                cbTypePointPricePercent.SelectedIndex = 0
            End If

            ' A null or zero GST id leaves the lookup's current value in place.
            If Not IsDBNull(drow.Item("stoitmGSTPchid")) Then
                If Not drow.Item("stoitmGSTPchid") = 0 Then
                    sluGSTPchCode.EditValue = drow.Item("stoitmGSTPchid")
                End If
            End If
            If Not IsDBNull(drow.Item("stoitmGSTSpyid")) Then
                If Not drow.Item("stoitmGSTSpyid") = 0 Then
                    sluGSTSalesCode.EditValue = drow.Item("stoitmGSTSpyid")
                End If
            End If
            cbSSTCode.EditValue = drow.Item("sstaccid")
            cbClassificationCode.EditValue = drow.Item("stoitmClassificationCode")
            ' Type codes 0 to 4 map to the names used in cbStoItmType, and SaveStoItmMvg compares
            ' against those same names. Any other code leaves both controls unchanged.
            If drow.Item("stoitmType") = 0 Then
                txtStoItmType.Text = "Stock Item"
                cbStoItmType.SelectedItem = "Stock Item"
            ElseIf drow.Item("stoitmType") = 1 Then
                txtStoItmType.Text = "Service"
                cbStoItmType.SelectedItem = "Service"
            ElseIf drow.Item("stoitmType") = 2 Then
                txtStoItmType.Text = "Expenses"
                cbStoItmType.SelectedItem = "Expenses"
                ' Expense items reveal the cost price box and its label, because SaveStoItmMvg
                ' saves an expense item's cost from that box.
                txtCostPrice.Visible = True
                lbCostPrice.Visible = True
            ElseIf drow.Item("stoitmType") = 3 Then
                txtStoItmType.Text = "BOM"
                cbStoItmType.SelectedItem = "BOM"
            ElseIf drow.Item("stoitmType") = 4 Then
                txtStoItmType.Text = "Assembly"
                cbStoItmType.SelectedItem = "Assembly"
            End If

            ' A stored back colour of zero keeps the button's existing colours. Otherwise both
            ' colours are rebuilt from their stored ARGB integers.
            If Not drow.Item("stoitmBackColor") = 0 Then
                btColor.BackColor = Color.FromArgb(drow.Item("stoitmBackColor"))
                btColor.ForeColor = Color.FromArgb(drow.Item("stoitmForeColor"))
            End If

            txtPointRedeem.Text = mdUtil.mdVal(drow.Item("stoitmPointRedeem"))

            logRetV = True
        End If

        Return logRetV
    End Function

    ''' <summary>
    ''' Builds one T-SQL batch: begin transaction, the statement that mdSQLTransSet adds for
    ''' TStoItmMvg on this item and branch, commit, and finally "Select 1". A returned Integer
    ''' counts as success. Any other result is shown in a message box and the method returns False.
    ''' </summary>
    Private Function SaveStoItmMvg() As Boolean
        Dim logRetV As Boolean = False
        Dim loResult As Object
        Dim szColName As String
        Dim szColVal As String
        Dim szFldNameList As String
        Dim szTSql As String

        If Not _nId = 0 Then
            ' Service and expense items carry no reorder level or order quantity. Clearing the
            ' boxes makes the blank checks below save them as null.
            If cbStoItmType.Text = "Service" Then
                txtReOrder.Text = ""
                txtOrderQty.Text = ""
            ElseIf cbStoItmType.Text = "Expenses" Then
                txtReOrder.Text = ""
                txtOrderQty.Text = ""
            End If

            szColName = ""
            szColVal = ""
            szFldNameList = ""
            szTSql = ""

            ' The wait indicator is switched on here and switched off after the result has been
            ' handled, in both the success and failure branches.
            Call mdUtil.mdWait(True)
            szTSql &= " begin transaction " & vbCrLf
            ' A blank box is written as the literal "null" with the flag set to True. Otherwise
            ' the parsed number is passed with the flag set to False.
            If txtReOrder.Text.Trim = "" Then
                mdDBUtil.mdDBInstString(szColName, szColVal, "stoitmReOrder", "null", szFldNameList, True)
            Else
                mdDBUtil.mdDBInstString(szColName, szColVal, "stoitmReOrder", mdUtil.mdVal(txtReOrder.Text), szFldNameList, False)
            End If

            If txtOrderQty.Text.Trim = "" Then
                mdDBUtil.mdDBInstString(szColName, szColVal, "stoitmOrderQty", "null", szFldNameList, True)
            Else
                mdDBUtil.mdDBInstString(szColName, szColVal, "stoitmOrderQty", mdUtil.mdVal(txtOrderQty.Text), szFldNameList, False)
            End If

            ' For an expense item, the cost price box supplies both the cost price and the moving
            ' average. For other types, both columns come from their own boxes, but only while
            ' txtMvAvg is editable. Otherwise neither column is included, and only the reorder and
            ' order quantity values are written.
            If cbStoItmType.Text = "Expenses" Then
                mdDBUtil.mdDBInstString(szColName, szColVal, "stoitmCostPrice", mdUtil.mdVal(txtCostPrice.Text), szFldNameList, False)
                mdDBUtil.mdDBInstString(szColName, szColVal, "stoitmMvAvg", mdUtil.mdVal(txtCostPrice.Text), szFldNameList, False)
            ElseIf txtMvAvg.ReadOnly = False Then
                mdDBUtil.mdDBInstString(szColName, szColVal, "stoitmCostPrice", mdUtil.mdVal(txtCostPrice.Text), szFldNameList, False)
                mdDBUtil.mdDBInstString(szColName, szColVal, "stoitmMvAvg", mdUtil.mdVal(txtMvAvg.Text), szFldNameList, False)
            End If
            ' The filter uses the same item and branch key that DispDetail reads with, so the
            ' values loaded there are the ones updated here.
            mdSqlTSql.mdSQLTransSet(szTSql, "TStoItmMvg", szFldNameList, "stoitmid=" & _nId & " and bchid=" & _nRefBchid)
            szTSql &= " COMMIT TRANSACTION " & vbCrLf
            ' The trailing "Select 1" supplies the Integer result that the check below treats as
            ' success.
            szTSql &= " Select 1 " & vbCrLf
            loResult = mdSqlComm.mdSQLTransEndRet(szTSql, False)
            If Not TypeOf (loResult) Is Integer Then
                MsgBox(loResult, MsgBoxStyle.Exclamation)
            Else
                logRetV = True
            End If
            Call mdUtil.mdWait(False)
        End If

        Return logRetV
    End Function

End Class

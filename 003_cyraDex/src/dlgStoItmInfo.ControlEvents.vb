' Event handlers and helpers for an item editing form. They switch the selling-related inputs on
' or off with the can-sell box. When a name typed into the group, type or category combo is not
' yet in its list, the handler inserts it into the database. Other handlers open child dialogs for
' cbSpr entries, units, bill lists, colour, image and online info. The three insert handlers each
' build one T-SQL batch: it stops on a duplicate name, takes the table's max id plus one, and
' inserts one row for gnBchid, or one row per active TBchInfo row when gnBchid is 9999, inside one
' transaction. Lists edited in the unit and bill dialogs replace the tables held in _dtUOM and
' _dtBOM. SetControlReadOnly and DisplayPricingGroupName prepare the controls from glUsrLevel,
' gModuleType and TSyncCommon.
Partial Public Class dlgStoItmInfo
    Inherits System.Windows.Forms.Form

    Private Sub ckCanSell_CheckedChanged(sender As Object, e As EventArgs) Handles ckCanSell.CheckedChanged
        ' Ignore changes made while _bInit is False, and for any gnBchid other than 0 or 9999, so
        ' the enabled state set elsewhere stays in force.
        If _bInit = False Then Exit Sub
        If gnBchid <> 0 And gnBchid <> 9999 Then Exit Sub

        Dim bFlag As Boolean = False
        If ckCanSell.Checked = True Then bFlag = True

        ' Every price, minimum price, print, commission and point control follows the check box:
        ' unchecked disables them all, checked enables them.
        txtSellPrice.Enabled = bFlag
        txtSellPrice1.Enabled = bFlag
        txtSellPrice2.Enabled = bFlag
        txtSellPrice3.Enabled = bFlag
        txtSellPrice4.Enabled = bFlag

        txtMinSellPrice.Enabled = bFlag
        ckCanPrint.Enabled = bFlag
        txtCommission.Enabled = bFlag
        cbTypeCommissionPercent.Enabled = bFlag
        txtPointPrice.Enabled = bFlag
        cbTypePointPricePercent.Enabled = bFlag

        If gnBchid = 9999 Or gnBchid = 0 Then
            'chain
            ckSvcChg.Enabled = bFlag
        End If
        ckGovTax.Enabled = bFlag
    End Sub

    Private Sub btMvAvg_Click(sender As Object, e As EventArgs) Handles btMvAvg.Click
        ' Only unlocks the box; SetControlReadOnly disables this button for users lacking the
        ' moving-average edit permission.
        Me.txtMvAvg.ReadOnly = False
    End Sub

    Private Sub cbGroup_LostFocus(sender As Object, e As EventArgs) Handles cbGroup.LostFocus
        ' Blank text and names already in the list do nothing, so only a new name reaches the
        ' database.
        If cbGroup.Text.Trim <> "" Then
            If cbGroup.Properties.Items.Contains(cbGroup.Text.Trim) = False Then

                Dim ds As New dataset
                Dim szKey As String = ""
                Dim szValue As String = ""
                'insert record 
                Dim szSqlString As String
                ' The whole batch runs in one round trip, so the duplicate check, the id choice
                ' and the inserts see the same table state.
                szSqlString = " declare @itmgrpid int " & vbNewLine
                szSqlString &= " declare @Count int " & vbNewLine

                szSqlString &= " select @Count=(Select count(*) From TItmGrp Where itmgrpName=N'" & mdSQLMkStr(cbGroup.Text.Trim) & "') " & vbNewLine
                ' When the name already exists, the batch returns 0 and stops before the
                ' transaction starts, so nothing is inserted.
                szSqlString &= " if @Count>0 BEGIN select 0 RETURN END " & vbNewLine

                ' ISNULL turns an empty table's NULL max into 0, so the first group gets id 1;
                ' with a current max of 7 the new id is 8.
                szSqlString &= " select @itmgrpid=(ISNULL((Select max(itmgrpid) From TItmGrp),0)) " & vbNewLine
                szSqlString &= " select @itmgrpid=@itmgrpid + 1 " & vbNewLine
                szSqlString &= " begin transaction " & vbNewLine
                ' The True flag here, unlike the literal values below, is passed together with the
                ' variable name @itmgrpid rather than a plain value.
                mdDBInstString(szKey, szValue, "itmgrpid", "@itmgrpid", "|", True)
                mdDBInstString(szKey, szValue, "itmgrpName", (cbGroup.Text.Trim), "|", False)
                mdDBInstString(szKey, szValue, "itmgrpDesp", (cbGroup.Text.Trim), "|", False)

                If gnBchid = 9999 Then
                    Dim dtTb As New DataTable
                    ' Lists the bchinfoid of every active TBchInfo row whose bchid equals gnBchid;
                    ' each becomes the bchid of one inserted row.
                    mdSQLFillData(" Select bchinfoid as bchid from TBchInfo where  bchid=" & gnBchid & " and bchinfoActive=1 ; ", dtTb, False, Nothing)
                    For i As Integer = 0 To dtTb.Rows.Count - 1
                        ' Each pass starts from copies of szKey and szValue, so the bchid added
                        ' for one branch is not carried into the next branch's insert.
                        Dim v1 As String = szKey
                        Dim v2 As String = szValue
                        mdDBInstString(v1, v2, "bchid", dtTb.Rows(i)("bchid"), "|", False)
                        mdSQLTransInsert(szSqlString, "TItmGrp", v1, v2)
                        mdDBUpdateChangeTable(szSqlString, "TItmGrp", dtTb.Rows(i)("bchid"))
                    Next
                Else
                    ' Any gnBchid other than 9999 inserts a single row under that id, with no
                    ' change-table call.
                    mdDBInstString(szKey, szValue, "bchid", gnBchid, "|", False)
                    mdSQLTransInsert(szSqlString, "TItmGrp", szKey, szValue)
                End If

                szSqlString &= " COMMIT TRANSACTION " & vbNewLine
                szSqlString &= " Select @itmgrpid " & vbNewLine

                mdSQLTransEndRet(szSqlString, False)
                ' Adding the name to the list makes later focus losses on the same text skip the
                ' insert.
                cbGroup.Properties.Items.Add(cbGroup.Text.Trim)
            End If
        End If
    End Sub

    Private Sub cbType_LostFocus(sender As Object, e As EventArgs) Handles cbType.LostFocus
        If cbType.Text.Trim <> "" Then
            If cbType.Properties.Items.Contains(cbType.Text.Trim) = False Then
                Dim ds As New DataSet
                Dim szKey As String = ""
                Dim szValue As String = ""
                'insert record 
                Dim szSqlString As String
                szSqlString = " declare @itmtypeid int " & vbNewLine
                szSqlString &= " declare @Count int " & vbNewLine

                ' Same batch pattern as the group handler; the duplicate test compares itmtypeName
                ' only, and the new type row carries no description column.
                szSqlString &= " select @Count=(Select count(*) From TItmType Where itmtypeName=N'" & mdSQLMkStr(cbType.Text.Trim) & "') " & vbNewLine
                szSqlString &= " if @Count>0 BEGIN select 0 RETURN END " & vbNewLine

                szSqlString &= " select @itmtypeid=(ISNULL((Select max(itmtypeid) From TItmType),0)) " & vbNewLine
                szSqlString &= " select @itmtypeid=@itmtypeid + 1 " & vbNewLine
                szSqlString &= " begin transaction " & vbNewLine
                mdDBInstString(szKey, szValue, "itmtypeid", "@itmtypeid", "|", True)
                mdDBInstString(szKey, szValue, "itmtypeName", (cbType.Text.Trim), "|", False)

                If gnBchid = 9999 Then
                    Dim dtTb As New DataTable
                    mdSQLFillData(" Select bchinfoid as bchid from TBchInfo where  bchid=" & gnBchid & " and bchinfoActive=1 ; ", dtTb, False, Nothing)
                    For i As Integer = 0 To dtTb.Rows.Count - 1
                        Dim v1 As String = szKey
                        Dim v2 As String = szValue
                        mdDBInstString(v1, v2, "bchid", dtTb.Rows(i)("bchid"), "|", False)
                        mdSQLTransInsert(szSqlString, "TItmType", v1, v2)
                        mdDBUpdateChangeTable(szSqlString, "TItmType", dtTb.Rows(i)("bchid"))
                    Next
                Else
                    mdDBInstString(szKey, szValue, "bchid", gnBchid, "|", False)
                    mdSQLTransInsert(szSqlString, "TItmType", szKey, szValue)
                End If

                szSqlString &= " COMMIT TRANSACTION " & vbNewLine
                szSqlString &= " Select @itmtypeid " & vbNewLine

                mdSQLTransEndRet(szSqlString, False)
                cbType.Properties.Items.Add(cbType.Text.Trim)
            End If
        End If
    End Sub

    Private Sub cbSpr_LostFocus(sender As Object, e As EventArgs) Handles cbSpr.LostFocus
        If cbSpr.Text.Trim <> "" Then
            If cbSpr.Properties.Items.Contains(cbSpr.Text.Trim) = False Then
                ' The typed text is saved and the combo cleared before the dialog opens, so a
                ' cancelled dialog leaves the combo empty.
                Dim val As String = cbSpr.Text.Trim
                cbSpr.Text = ""
                Dim dlgSpr As New dlgSprInfo
                dlgSpr._szSprDisp = val
                dlgSpr._bCst = False
                If dlgSpr.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    ' On OK, the list gains the dialog's _szSprDisp value, and the combo text is
                    ' set back to what the user typed.
                    cbSpr.Properties.Items.Add(dlgSpr._szSprDisp)
                    cbSpr.Text = val
                End If
            End If
        End If
    End Sub

    Private Sub cbCat_LostFocus(sender As Object, e As EventArgs) Handles cbCat.LostFocus
        If cbCat.Text.Trim <> "" Then
            If cbCat.Properties.Items.Contains(cbCat.Text.Trim) = False Then

                Dim ds As New dataset
                Dim szKey As String = ""
                Dim szValue As String = ""
                'insert record 
                Dim szSqlString As String
                szSqlString = " declare @stoitmCatid int " & vbNewLine
                szSqlString &= " declare @Count int " & vbNewLine

                ' Unlike group and type, the duplicate test is scoped to the current _nKtnId,
                ' while the new id is still one above the max across the whole table.
                szSqlString &= " select @Count=(Select count(*) From TStoItmCat Where stoitmCatName=N'" & mdSQLMkStr(cbCat.Text.Trim) & "' and ktnid=" & _nKtnId & ") " & vbNewLine
                szSqlString &= " if @Count>0 BEGIN select 0 RETURN END " & vbNewLine

                szSqlString &= " select @stoitmCatid=(ISNULL((Select max(stoitmCatid) From TStoItmCat),0)) " & vbNewLine
                szSqlString &= " select @stoitmCatid=@stoitmCatid + 1 " & vbNewLine
                szSqlString &= " begin transaction " & vbNewLine
                mdDBInstString(szKey, szValue, "ktnid", _nKtnId, "|", False)
                mdDBInstString(szKey, szValue, "stoitmCatName", (cbCat.Text.Trim), "|", False)
                ' The category index and the id both take the new id value, so a new category
                ' starts with an index equal to its id.
                mdDBInstString(szKey, szValue, "stoitmCatIndex", "@stoitmCatid", "|", True)
                mdDBInstString(szKey, szValue, "stoitmCatid", "@stoitmCatid", "|", True)
                mdDBInstString(szKey, szValue, "stoitmCatDesp", (cbCat.Text.Trim), "|", False)

                If gnBchid = 9999 Then
                    Dim dtTb As New DataTable
                    mdSQLFillData(" Select bchinfoid as bchid from TBchInfo where  bchid=" & gnBchid & " and bchinfoActive=1 ; ", dtTb, False, Nothing)
                    For i As Integer = 0 To dtTb.Rows.Count - 1
                        Dim v1 As String = szKey
                        Dim v2 As String = szValue
                        mdDBInstString(v1, v2, "bchid", dtTb.Rows(i)("bchid"), "|", False)
                        mdSQLTransInsert(szSqlString, "TStoItmCat", v1, v2)
                        mdDBUpdateChangeTable(szSqlString, "TStoItmCat", dtTb.Rows(i)("bchid"))
                    Next
                Else
                    mdDBInstString(szKey, szValue, "bchid", gnBchid, "|", False)
                    mdSQLTransInsert(szSqlString, "TStoItmCat", szKey, szValue)
                End If

                szSqlString &= " COMMIT TRANSACTION " & vbNewLine
                szSqlString &= " Select @stoitmCatid " & vbNewLine
                mdSQLTransEndRet(szSqlString, False)
                cbCat.Properties.Items.Add(cbCat.Text.Trim)
            End If
        End If
    End Sub

    Private Sub cbStoItmType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbStoItmType.SelectedIndexChanged
        ' Rebuilds the form layout on every selection change of the item type combo.
        InitFormLayout()
    End Sub

    Private Sub DisplayPricingGroupName()
        Dim ds As DataSet = New DataSet()
        Dim item As String()
        ' Reads the comString of the comid 1 row for gnBchid; when no row comes back, the labels
        ' keep their current text.
        mdSQLFillData(" Select comString from TSyncCommon where bchid=" & gnBchid & " AND comid=" & 1, ds, False, Nothing)

        If (ds.Tables(0).Rows.Count > 0) Then
            ' The string splits on pipes into one name per price level. For example,
            ' "Retail||Member" gives "SP - Retail", "SP - 1", "SP - Member", then "Selling Price
            ' 3" and "Selling Price 4".
            item = ds.Tables(0)(0)(0).ToString.Split("|"c)
            Try
                ' A blank segment shows the level's digit; a missing segment throws on the index,
                ' and the catch shows the fallback caption.
                lbSellPrice.Text = "SP - " & If(item(0).Trim = "", "0", item(0))
            Catch ex As Exception
                lbSellPrice.Text = "Selling Price"
            End Try

            Try
                lbSellPrice1.Text = "SP - " & If(item(1).Trim = "", "1", item(1))
            Catch ex As Exception
                lbSellPrice1.Text = "Selling Price 1"
            End Try

            Try
                lbSellPrice2.Text = "SP - " & If(item(2).Trim = "", "2", item(2))
            Catch ex As Exception
                lbSellPrice2.Text = "Selling Price 2"
            End Try

            Try
                lbSellPrice3.Text = "SP - " & If(item(3).Trim = "", "3", item(3))
            Catch ex As Exception
                lbSellPrice3.Text = "Selling Price 3"
            End Try

            Try
                lbSellPrice4.Text = "SP - " & If(item(4).Trim = "", "4", item(4))
            Catch ex As Exception
                lbSellPrice4.Text = "Selling Price 4"
            End Try

        End If
    End Sub

    Private Sub SetControlReadOnly(bReadOnly As Boolean)
        ' Cost price is hidden entirely unless glUsrLevel has the purchase-cost view bit set.
        If (glUsrLevel And enumUsrLevel.LevelCanViewPurchaseCost) = 0 Then
            lbCostPrice.Visible = False
            txtCostPrice.Visible = False
        Else
            lbCostPrice.Visible = True
            txtCostPrice.Visible = True
        End If
        ' Without the moving-average permission the unlock button is disabled and txtMvAvg's
        ' ReadOnly state is left as it was.
        If (glUsrLevel And enumUsrLevel.LevelCanEditStockItemMvAvgPrice) = 0 Then
            btMvAvg.Enabled = False
        Else
            txtMvAvg.ReadOnly = Not bReadOnly
        End If
        ''' edit reorder qty
        txtReOrder.ReadOnly = Not bReadOnly
        txtOrderQty.ReadOnly = Not bReadOnly
        txtCostPrice.ReadOnly = Not bReadOnly
        ' Selling prices 1 to 4 change only when the MultiPricing module bit is set; otherwise
        ' they keep their prior ReadOnly state.
        If (gModuleType And enumModuleType.MultiPricing) <> 0 Then
            txtSellPrice1.ReadOnly = bReadOnly
            txtSellPrice2.ReadOnly = bReadOnly
            txtSellPrice3.ReadOnly = bReadOnly
            txtSellPrice4.ReadOnly = bReadOnly
        End If
        txtName.ReadOnly = bReadOnly
        txtRcpName.ReadOnly = bReadOnly
        txtCode.ReadOnly = bReadOnly
        txtMemo.ReadOnly = bReadOnly
        txtMemo1.ReadOnly = bReadOnly
        txtQtyInStore.ReadOnly = bReadOnly
        txtSellPrice.ReadOnly = bReadOnly
        txtMinSellPrice.ReadOnly = bReadOnly
        cbCat.Properties.ReadOnly = bReadOnly
        cbGroup.Properties.ReadOnly = bReadOnly
        cbSpr.Properties.ReadOnly = bReadOnly
        cbType.Properties.ReadOnly = bReadOnly
        ' Controls without a ReadOnly property, such as combos and check boxes, are locked through
        ' Enabled instead, so they take Not bReadOnly.
        cbDept.Enabled = Not bReadOnly
        cbUnit.Enabled = Not bReadOnly
        sluGSTSalesCode.Properties.ReadOnly = bReadOnly
        sluGSTPchCode.Properties.ReadOnly = bReadOnly
        cbSSTCode.Properties.ReadOnly = bReadOnly
        cbSpr.Properties.ReadOnly = bReadOnly
        txtKtnName.ReadOnly = bReadOnly
        txtBarcode1.ReadOnly = bReadOnly
        txtPLU.ReadOnly = bReadOnly

        ckHide.Enabled = Not bReadOnly
        ckCanSell.Enabled = Not bReadOnly
        ckSvcChg.Enabled = Not bReadOnly
        ckActive.Enabled = Not bReadOnly
        ckCanPrint.Enabled = Not bReadOnly
        txtCommission.ReadOnly = bReadOnly
        cbTypeCommissionPercent.Enabled = Not bReadOnly
        txtPointPrice.ReadOnly = bReadOnly
        cbTypePointPricePercent.Enabled = Not bReadOnly
        txtPointRedeem.ReadOnly = bReadOnly
    End Sub

    Private Sub btUOM_Click(sender As Object, e As EventArgs) Handles btUOM.Click
        Dim dlg As New dlgStoItmUom
        dlg._stoitmid = _nId
        dlg._nRefBchid = _nRefBchid
        dlg.txtItemName.Text = txtName.Text

        ' The cast requires cbUnit to be bound to a DataRowView source with an item selected; its
        ' unitName becomes the base unit, at a rate of 1.
        Dim rowUnit As DataRow = CType(cbUnit.SelectedItem, DataRowView).Row
        dlg.txtBaseUnit.Text = CStr(rowUnit("unitName"))
        dlg.txtBaseRate.Text = 1
        ' An existing unit table is handed over only when it has rows; an empty one is left for
        ' the dialog to build fresh.
        If (_dtUOM IsNot Nothing AndAlso _dtUOM.Rows.Count > 0) Then
            dlg._dtRefList = _dtUOM
        End If
        If (dlg.ShowDialog(Me) = DialogResult.OK) Then
            If _dtUOM IsNot Nothing Then
                ' On OK, the old table is disposed and replaced by the dialog's list; on cancel,
                ' _dtUOM is untouched.
                _dtUOM.Dispose()
                _dtUOM = Nothing
            End If

            _dtUOM = dlg._dtRefList
        End If
    End Sub

    Private Sub btBOM_Click(sender As Object, e As EventArgs) Handles btBOM.Click
        Dim dlg As New dlgStoItmBom
        dlg._stoitmid = _nId
        dlg._nRefBchid = _nRefBchid
        dlg.txtItemName.Text = txtName.Text
        ' Unlike the unit dialog, the bill list is passed on even when it has no rows.
        If (_dtBOM IsNot Nothing) Then
            dlg._dtRefList = _dtBOM
        End If

        If (dlg.ShowDialog(Me) = DialogResult.OK) Then
            ' On OK, _dtBOM is swapped for the dialog's list in the same way as the unit table.
            If _dtBOM IsNot Nothing Then
                _dtBOM.Dispose()
                _dtBOM = Nothing
            End If

            _dtBOM = dlg._dtRefList
        End If
    End Sub

    Private Sub btColor_Click(sender As Object, e As EventArgs) Handles btColor.Click
        Dim dlg As New dlgColor

        If dlg.ShowDialog() = DialogResult.OK Then
            ' With no active button chosen in the dialog, the button goes back to the form's own
            ' colours.
            If dlg._btActive Is Nothing Then
                btColor.ForeColor = Me.ForeColor
                btColor.BackColor = Me.BackColor
            Else
                btColor.ForeColor = dlg._btActive.ForeColor
                btColor.BackColor = dlg._btActive.BackColor
            End If
        End If
        ' The dialog is disposed whether or not OK was pressed, because ShowDialog leaves a modal
        ' form undisposed.
        dlg.Dispose()
    End Sub

    Private Sub btImage_Click(sender As Object, e As EventArgs) Handles btImage.Click
        ' An _nId of 0 marks an item with no database row yet, so there is nothing to attach an
        ' image to.
        If (_nId = 0) Then
            'new record not saved yet
            MsgBox("New Item Cannot Add Image. Please save item first.", vbInformation + vbOKOnly)
            Exit Sub
        End If

        Dim dlg As New dlgMnMapImage
        dlg._mnitmid = 0
        dlg._stoitmid = _nId
        dlg._szItemName = txtName.Text
        ' OK writes the picture into the item's row, whose new row version this dialog's save then checks.
        If dlg.ShowDialog(Me) = DialogResult.OK Then _nRowVer = mdSQLScalarParam("SELECT CAST(stoitmRowVer AS bigint) FROM TStoItmAcc WHERE stoitmid=@id AND bchid=@bchid", "@id", _nId, "@bchid", _nRefBchid)
    End Sub

    Private Sub btWebInfo_Click(sender As Object, e As EventArgs) Handles btWebInfo.Click
        ' With no group edit name set, one dialog opens for _nRefBchid using the global merchant
        ' code.
        If _szGrpEditName = "" Then
            Dim dlgOnline As New dlgEOrder_ItemInfo
            dlgOnline._nStoItmId = _nId
            dlgOnline._nBchid = _nRefBchid
            dlgOnline._szEOderMchtCode = gszEOderMchtCode
            dlgOnline.ShowDialog(Me)
            Exit Sub
        End If
        ' Picks the _dtGrpEdit rows belonging to the current group edit name, one for each branch
        ' in that group.
        Dim AryRows As DataRow() = Me._dtGrpEdit.Select("bchinfoGroupEditName='" & mdSQLMkStr(_szGrpEditName) & "'")

        For i1 As Integer = 0 To AryRows.Length - 1
            For i2 As Integer = 0 To gEorderInfo.MerchantList.Count - 1
                ' A branch with no matching merchant key gets no dialog; Exit For stops at the
                ' first match, so each branch opens at most one dialog, and the dialogs open one
                ' after another.
                If gEorderInfo.MerchantList(i2).Key = AryRows(i1)("bchid") Then
                    Dim dlgOnline As New dlgEOrder_ItemInfo
                    dlgOnline._nStoItmId = _nId
                    dlgOnline._nBchid = gEorderInfo.MerchantList(i2).Key
                    dlgOnline._szEOderMchtCode = gEorderInfo.MerchantList(i2).Value
                    dlgOnline.ShowDialog(Me)
                    Exit For
                End If

            Next i2
        Next i1

    End Sub
End Class

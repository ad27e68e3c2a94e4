''' <summary>
''' Edits one promotion schedule detail row: what the promotion targets (a stock or catering item, a
''' category, a type, a group, all items or the whole bill) and how it is priced. The caller fills
''' the public fields before showing the dialog. Load calls InitVal to build the lists and lookups,
''' then copies an existing _dr into the controls. OK calls Save, which writes the controls back
''' into the row and adds new rows to _dtPmtSchdDtl. Load, Save and both change handlers compare the
''' same literal combo strings, so any label change must be made in all of them at once.
''' </summary>
Public Class dlgPmtSchdDtl
    ''' <summary>
    ''' Maps a stored item type to the same label text that cbItemType offers and Save compares
    ''' against. Non, and any value not listed, gives an empty string.
    ''' </summary>
    Public Shared Function GetTypeName(ByVal PmtItemType As enumPmtItemType) As String
        If PmtItemType = enumPmtItemType.CateringCategory Then
            Return "Catering Category"
        ElseIf PmtItemType = enumPmtItemType.CateringItem Then
            Return "Catering Item"
        ElseIf PmtItemType = enumPmtItemType.StockCategory Then
            Return "Stock Category"
        ElseIf PmtItemType = enumPmtItemType.StockGroup Then
            Return "Stock Group"
        ElseIf PmtItemType = enumPmtItemType.StockItem Then
            Return "Stock Item"
        ElseIf PmtItemType = enumPmtItemType.StockType Then
            Return "Stock Type"
        ElseIf PmtItemType = enumPmtItemType.AllItem Then
            Return "All Item"
        ElseIf PmtItemType = enumPmtItemType.HeaderExtraDiscount Then
            Return "Extra Discount (Whole Bill)"
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' These numbers are what Save writes into pmtschdItmType and what Load compares against, so
    ''' renumbering changes how existing rows are read.
    ''' </summary>
    Public Enum enumPmtItemType
        Non = 0
        StockItem = 1
        StockCategory = 2
        StockType = 3
        StockGroup = 4
        CateringItem = 5
        CateringCategory = 6
        AllItem = 7
        HeaderExtraDiscount = 8
    End Enum

    ''' <summary>
    ''' Table that Save adds a new row to; it must be set by the caller whenever _bNew is True.
    ''' </summary>
    Public _dtPmtSchdDtl As dsCom.TPmtSchdDtlDataTable
    ''' <summary>
    ''' When editing, the caller supplies the row to change. When _bNew is True, Save replaces this
    ''' with a freshly created row.
    ''' </summary>
    Public _dr As dsCom.TPmtSchdDtlRow = Nothing
    ''' <summary>
    ''' Chooses between creating a row and adding it on success, and editing _dr in place inside
    ''' BeginEdit/EndEdit.
    ''' </summary>
    Public _bNew As Boolean = False
    ''' <summary>
    ''' Branch id that InitVal concatenates into every lookup query, so each list only shows this
    ''' branch's records.
    ''' </summary>
    Public _nBchid As Integer = 0
    Public _bIsMbrPmt As Boolean = False
    ''' <summary>
    ''' When True, Load collapses the second half of pnlPmtDtl and shrinks the form to match.
    ''' </summary>
    Public _bIsBuyFreePmt As Boolean = False
    ''' <summary>
    ''' The dialog only closes when Save succeeds. A failed check leaves it open without any
    ''' message.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Save() Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' InitVal must run before the row is loaded, because the lookups need their data sources and
    ''' the combos need their items before values can be assigned to them.
    ''' </summary>
    Private Sub dlgPmtSchdDtl_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = "Promotion Schedule Detail"

        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgPmtSchdDtl))

        Call InitVal()

        If _bIsBuyFreePmt Then
            pnlPmtDtl.Panel2Collapsed = True
            ' Removes the collapsed panel's height (panel height minus splitter distance) and adds
            ' back 5. Example: a panel of 300 with its splitter at 180 frees 120, so a form 500
            ' high becomes 385.
            Me.Height = Me.Height - (pnlPmtDtl.Height - pnlPmtDtl.SplitterDistance) + 5
        Else
            pnlPmtDtl.Panel2Collapsed = False
        End If

        ' Runs only for an existing row. Only the lookup that matches the stored type is filled;
        ' All Item and whole-bill discount have no lookup to fill.
        If Not _dr Is Nothing Then
            If _dr.pmtschdItmType = enumPmtItemType.CateringCategory Then
                sluMnCat.EditValue = _dr.mncatid
            ElseIf _dr.pmtschdItmType = enumPmtItemType.CateringItem Then
                sluMnItem.EditValue = _dr.mnitmid
            ElseIf _dr.pmtschdItmType = enumPmtItemType.StockCategory Then
                sluStoCat.EditValue = _dr.stoitmCatid
            ElseIf _dr.pmtschdItmType = enumPmtItemType.StockGroup Then
                sluStoGroup.EditValue = _dr.itmgrpid
            ElseIf _dr.pmtschdItmType = enumPmtItemType.StockItem Then
                sluStoitm.EditValue = _dr.stoitmid
            ElseIf _dr.pmtschdItmType = enumPmtItemType.StockType Then
                sluStoType.EditValue = _dr.itmtypeid
            End If

            ' DispType holds the cbItemType text that Save stored, so the list shows the type that
            ' was saved.
            cbItemType.Text = _dr.DispType

            ' Pricing type 1 is Simple Price and 2 is Price Book, the same codes that Save writes.
            If _dr.pmtschdItmPricingType = 1 Then
                ' The format gives thousands separators and two decimals with a leading minus,
                ' e.g. 1234.5 becomes "1,234.50" and -3 becomes "-3.00".
                txtSinglePrice.Text = _dr.pmtschdItmSinglePrice.ToString("#,##0.00;-#,##0.00")
                cbPricingType.Text = "Simple Price"
                If _dr.pmtschdItmSinglePriceUseDiscount Then
                    cbSinglePriceType.Text = "Discount(%)"
                Else
                    cbSinglePriceType.Text = "Fix Price(RM)"
                End If
            ElseIf _dr.pmtschdItmPricingType = 2 Then
                cbPricingType.Text = "Price Book"
                If _dr.pmtschdItmPriceBookUseDiscount Then
                    cbPriceBookType.Text = "Discount(%)"
                Else
                    cbPriceBookType.Text = "Fix Price(RM)"
                End If

                txtPriceBookPrice1.EditValue = _dr.pmtschdItmPriceBookPrice1.ToString("#,##0.00;-#,##0.00")
                txtPriceBookPrice2.EditValue = _dr.pmtschdItmPriceBookPrice2.ToString("#,##0.00;-#,##0.00")
                txtPriceBookPrice3.EditValue = _dr.pmtschdItmPriceBookPrice3.ToString("#,##0.00;-#,##0.00")
                txtPriceBookPrice4.EditValue = _dr.pmtschdItmPriceBookPrice4.ToString("#,##0.00;-#,##0.00")
                ' Quantities are converted to Decimal so the same two-decimal format applies, e.g.
                ' a quantity of 2 shows as "2.00".
                txtPriceBookQty1.EditValue = CDec(_dr.pmtschdItmPriceBookQty1).ToString("#,##0.00;-#,##0.00")
                txtPriceBookQty2.EditValue = CDec(_dr.pmtschdItmPriceBookQty2).ToString("#,##0.00;-#,##0.00")
                txtPriceBookQty3.EditValue = CDec(_dr.pmtschdItmPriceBookQty3).ToString("#,##0.00;-#,##0.00")
                txtPriceBookQty4.EditValue = CDec(_dr.pmtschdItmPriceBookQty4).ToString("#,##0.00;-#,##0.00")
            End If

        End If

    End Sub

    ''' <summary>
    ''' Fills the fixed option lists and loads all six lookup sources from one batched query, always
    ''' in that order.
    ''' </summary>
    Private Sub InitVal()

        cbItemType.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        ' The whole-bill discount option appears only when gModuleType converts to True, and it
        ' then sits first in the list.
        If CBool(gModuleType) Then
            cbItemType.Properties.Items.Add("Extra Discount (Whole Bill)")
        End If
        cbItemType.Properties.Items.Add("All Item")
        cbItemType.Properties.Items.Add("Stock Item")
        cbItemType.Properties.Items.Add("Stock Category")
        cbItemType.Properties.Items.Add("Stock Type")
        cbItemType.Properties.Items.Add("Stock Group")
        ' These are the defaults for a new row; Load overrides them afterwards when editing.
        cbItemType.Text = "Stock Item"

        cbPricingType.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        cbPricingType.Properties.Items.Add("Simple Price")
        cbPricingType.Properties.Items.Add("Price Book")
        cbPricingType.Text = "Simple Price"

        cbSinglePriceType.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        cbSinglePriceType.Properties.Items.Add("Fix Price(RM)")
        cbSinglePriceType.Properties.Items.Add("Discount(%)")
        cbSinglePriceType.Text = "Discount(%)"

        cbPriceBookType.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        cbPriceBookType.Properties.Items.Add("Fix Price(RM)")
        cbPriceBookType.Properties.Items.Add("Discount(%)")
        cbPriceBookType.Text = "Discount(%)"

        ' For these retail startup types the catering controls are hidden and the catering options
        ' are never added. Otherwise those options go at the end of the list.
        If gStartUpType = enumStartUpType.POS_RetailBarcode OrElse
            gStartUpType = enumStartUpType.POS_RetailNoInventory OrElse
            gStartUpType = enumStartUpType.POS_Eyewear OrElse
            gStartUpType = enumStartUpType.POS_RetailTouchScreen OrElse
            gStartUpType = enumStartUpType.POS_RetailTouchScreenNoInventory Then
            lbMnCat.Visible = False
            lbMnItm.Visible = False
            sluMnCat.Visible = False
            sluMnItem.Visible = False
        Else
            cbItemType.Properties.Items.Add("Catering Item")
            cbItemType.Properties.Items.Add("Catering Category")
        End If

        Dim dsLookUp As New DataSet

        ' Six semicolon-separated selects run as one batch. Their order produces Tables(0) to
        ' Tables(5), which the bindings below use by position, so reordering a select breaks the
        ' bindings.
        Dim sSql As String = " Select stoitmid,stoitmCode,stoitmBarCode,stoitmName,stoitmCatName " &
                             "from VStoItmAcc where  stoitmActive=1 and ktnOpen=1 and bchid=" & _nBchid & "; "
        sSql = sSql & " Select itmgrpid,itmgrpName from TItmGrp where bchid=" & _nBchid & "; "
        sSql = sSql & " Select itmtypeid,itmtypeName from TItmType where bchid=" & _nBchid & "; "
        sSql = sSql & " Select stoitmCatid,stoitmCatName from TStoItmCat where stoitmCatActive=1 and bchid=" & _nBchid & "; "
        sSql = sSql & " Select mncatid,mncatName,ktnName from VMnCatOrder where mncatActive=1 and bchid=" & _nBchid & "; "
        sSql = sSql & " Select mnitmid,mnitmName,mnitmPLU,ktnName from VMnItem where mnitmActive=1 and ktnOpen=1 and bchid=" & _nBchid & "; "

        mdSqlComm.mdSQLFillData(sSql, dsLookUp, False, Nothing)

        ' ValueMember is the id that Save reads back from EditValue. The DisplayMember text
        ' becomes the row's DispName.
        sluStoitm.Properties.DataSource = dsLookUp.Tables(0)
        sluStoitm.Properties.ValueMember = "stoitmid"
        sluStoitm.Properties.DisplayMember = "stoitmName"
        clsDevEx.SearchlookupeditAddColumn(sluStoitmView, "stoitmCode", mdTools.mdGetLangString("Global", "ItemCode", ""), True, False)
        clsDevEx.SearchlookupeditAddColumn(sluStoitmView, "stoitmBarCode", mdTools.mdGetLangString("Global", "BarCodeTxt", ""), True, False)
        clsDevEx.SearchlookupeditAddColumn(sluStoitmView, "stoitmName", mdTools.mdGetLangString("Global", "ItemName", ""), True, False)
        clsDevEx.SearchlookupeditAddColumn(sluStoitmView, "stoitmCatName", mdTools.mdGetLangString("Global", "Category", ""), True, False)

        sluStoGroup.Properties.DataSource = dsLookUp.Tables(1)
        sluStoGroup.Properties.ValueMember = "itmgrpid"
        sluStoGroup.Properties.DisplayMember = "itmgrpName"
        clsDevEx.SearchlookupeditAddColumn(sluStoGroupView, "itmgrpName", mdTools.mdGetLangString("Global", "Group", ""), True, False)

        sluStoType.Properties.DataSource = dsLookUp.Tables(2)
        sluStoType.Properties.ValueMember = "itmtypeid"
        sluStoType.Properties.DisplayMember = "itmtypeName"
        clsDevEx.SearchlookupeditAddColumn(sluStoTypeView, "itmtypeName", mdTools.mdGetLangString("Global", "Type", ""), True, False)

        sluStoCat.Properties.DataSource = dsLookUp.Tables(3)
        sluStoCat.Properties.ValueMember = "stoitmCatid"
        sluStoCat.Properties.DisplayMember = "stoitmCatName"
        clsDevEx.SearchlookupeditAddColumn(sluStoCatView, "stoitmCatName", mdTools.mdGetLangString("Global", "Category", ""), True, False)

        ' The catering lookups are bound even when InitVal has hidden them.
        sluMnCat.Properties.DataSource = dsLookUp.Tables(4)
        sluMnCat.Properties.ValueMember = "mncatid"
        sluMnCat.Properties.DisplayMember = "mncatName"
        clsDevEx.SearchlookupeditAddColumn(sluMnCatView, "ktnName", mdTools.mdGetLangString("Global", "KitchenName", ""), True, False)
        clsDevEx.SearchlookupeditAddColumn(sluMnCatView, "mncatName", mdTools.mdGetLangString("Global", "CategoryName", ""), True, False)

        sluMnItem.Properties.DataSource = dsLookUp.Tables(5)
        sluMnItem.Properties.ValueMember = "mnitmid"
        sluMnItem.Properties.DisplayMember = "mnitmName"
        clsDevEx.SearchlookupeditAddColumn(sluMnItemView, "ktnName", mdTools.mdGetLangString("Global", "KitchenName", ""), True, False)
        clsDevEx.SearchlookupeditAddColumn(sluMnItemView, "mnitmPLU", mdTools.mdGetLangString("Global", "PLU", ""), True, False)
        clsDevEx.SearchlookupeditAddColumn(sluMnItemView, "mnitmName", mdTools.mdGetLangString("Global", "ItemName", ""), True, False)

    End Sub

    ''' <summary>
    ''' Returns True only when every check passes. It first clears every target and price field so
    ''' that switching type or pricing mode leaves no stale values in the row.
    ''' </summary>
    Private Function Save() As Boolean
        ' Starting at False means each Exit Function below returns failure, and the Finally block
        ' then cancels the edit.
        Save = False

        If _bNew Then
            _dr = _dtPmtSchdDtl.NewTPmtSchdDtlRow
        Else
            _dr = _dr
            ' BeginEdit lets a failed check roll an existing row back through CancelEdit. A new
            ' row is only added to the table at the end, so failing there leaves it detached.
            _dr.BeginEdit()
        End If
        Try

        ' Everything is reset to null or False here; only the fields for the chosen item type and
        ' pricing mode are set again below.
        _dr.pmtschdItmSinglePriceUseDiscount = False
        _dr.pmtschdItmPriceBookUseDiscount = False
        _dr.SetmncatidNull()
        _dr.SetmnitmidNull()
        _dr.SetstoitmidNull()
        _dr.SetitmgrpidNull()
        _dr.SetitmtypeidNull()
        _dr.SetstoitmCatidNull()
        _dr.SetpmtschdAllItemNull()
        _dr.SetpmtschdItmSinglePriceNull()
        _dr.SetpmtschdItmPriceBookPrice1Null()
        _dr.SetpmtschdItmPriceBookPrice2Null()
        _dr.SetpmtschdItmPriceBookPrice3Null()
        _dr.SetpmtschdItmPriceBookPrice4Null()
        _dr.SetpmtschdItmPriceBookQty1Null()
        _dr.SetpmtschdItmPriceBookQty2Null()
        _dr.SetpmtschdItmPriceBookQty3Null()
        _dr.SetpmtschdItmPriceBookQty4Null()

        If cbPricingType.Text = "Simple Price" Then
            _dr.pmtschdItmPricingType = 1
            ' The price is stored before it is checked. If the check fails, the edit is cancelled
            ' in Finally.
            _dr.pmtschdItmSinglePrice = CDec(mdUtil.mdVal(txtSinglePrice.Text))
            ' Zero is accepted; only a negative single price fails.
            If mdUtil.mdVal(txtSinglePrice.Text) < 0 Then Exit Function
            If cbSinglePriceType.Text = "Discount(%)" Then
                _dr.pmtschdItmSinglePriceUseDiscount = True
            Else
                _dr.pmtschdItmSinglePriceUseDiscount = False
            End If
        ElseIf cbPricingType.Text = "Price Book" Then
            _dr.pmtschdItmPricingType = 2
            If cbPriceBookType.Text = "Discount(%)" Then
                _dr.pmtschdItmPriceBookUseDiscount = True
            Else
                _dr.pmtschdItmPriceBookUseDiscount = False
            End If
            ' Only tier 1 is checked: its price must be at least 0 and its quantity above 0. Tiers
            ' 2 to 4 are stored exactly as entered.
            If mdUtil.mdVal(txtPriceBookPrice1.Text) < 0 OrElse mdUtil.mdVal(txtPriceBookQty1.Text) <= 0 Then Exit Function
            _dr.pmtschdItmPriceBookPrice1 = CDec(mdUtil.mdVal(txtPriceBookPrice1.Text))
            _dr.pmtschdItmPriceBookPrice2 = CDec(mdUtil.mdVal(txtPriceBookPrice2.Text))
            _dr.pmtschdItmPriceBookPrice3 = CDec(mdUtil.mdVal(txtPriceBookPrice3.Text))
            _dr.pmtschdItmPriceBookPrice4 = CDec(mdUtil.mdVal(txtPriceBookPrice4.Text))
            _dr.pmtschdItmPriceBookQty1 = mdUtil.mdVal(txtPriceBookQty1.Text)
            _dr.pmtschdItmPriceBookQty2 = mdUtil.mdVal(txtPriceBookQty2.Text)
            _dr.pmtschdItmPriceBookQty3 = mdUtil.mdVal(txtPriceBookQty3.Text)
            _dr.pmtschdItmPriceBookQty4 = mdUtil.mdVal(txtPriceBookQty4.Text)
        End If

        ' Whole-bill discount and All Item need no lookup selection. Every other type fails Save
        ' when its lookup has no value, and stores the lookup's id and display text.
        If cbItemType.Text = "Extra Discount (Whole Bill)" Then
            _dr.DispName = "Extra Discount (Whole Bill)"
            _dr.pmtschdItmType = enumPmtItemType.HeaderExtraDiscount
        ElseIf cbItemType.Text = "All Item" Then
            _dr.DispName = "All Item"
            _dr.pmtschdItmType = enumPmtItemType.AllItem
            ' pmtschdAllItem is set only for All Item; for every other type it stays null from the
            ' reset above.
            _dr.pmtschdAllItem = 1
        ElseIf cbItemType.Text = "Stock Item" Then
            If sluStoitm.EditValue Is Nothing Then Exit Function
            _dr.DispName = sluStoitm.Text
            _dr.pmtschdItmType = enumPmtItemType.StockItem
            _dr.stoitmid = CInt(sluStoitm.EditValue)
        ElseIf cbItemType.Text = "Stock Category" Then
            If sluStoCat.EditValue Is Nothing Then Exit Function
            _dr.DispName = sluStoCat.Text
            _dr.pmtschdItmType = enumPmtItemType.StockCategory
            _dr.stoitmCatid = CInt(sluStoCat.EditValue)
        ElseIf cbItemType.Text = "Stock Type" Then
            If sluStoType.EditValue Is Nothing Then Exit Function
            _dr.DispName = sluStoType.Text
            _dr.pmtschdItmType = enumPmtItemType.StockType
            _dr.itmtypeid = CInt(sluStoType.EditValue)
        ElseIf cbItemType.Text = "Stock Group" Then
            If sluStoGroup.EditValue Is Nothing Then Exit Function
            _dr.DispName = sluStoGroup.Text
            _dr.pmtschdItmType = enumPmtItemType.StockGroup
            _dr.itmgrpid = CInt(sluStoGroup.EditValue)
        ElseIf cbItemType.Text = "Catering Item" Then
            If sluMnItem.EditValue Is Nothing Then Exit Function
            _dr.DispName = sluMnItem.Text
            _dr.pmtschdItmType = enumPmtItemType.CateringItem
            _dr.mnitmid = CInt(sluMnItem.EditValue)
        ElseIf cbItemType.Text = "Catering Category" Then
            If sluMnCat.EditValue Is Nothing Then Exit Function
            _dr.DispName = sluMnCat.Text
            _dr.pmtschdItmType = enumPmtItemType.CateringCategory
            _dr.mncatid = CInt(sluMnCat.EditValue)
        End If
        ' Load reads this text back to restore the item type selection.
        _dr.DispType = cbItemType.Text

        If _bNew Then
            ' The new row enters the shared table only after all checks have passed.
            _dtPmtSchdDtl.Rows.Add(_dr)
        End If

        Save = True
        Finally
            ' For an edited row, EndEdit commits a successful save. CancelEdit restores the
            ' original values after any early exit or exception, since Save is still False in
            ' those cases.
            If Not _bNew Then
                If Save Then
                    _dr.EndEdit()
                Else
                    _dr.CancelEdit()
                End If
            End If
        End Try
    End Function

    ''' <summary>
    ''' Enables only the lookup that matches the chosen type. Whole-bill discount forces index 0
    ''' (Simple Price) and locks the pricing choice; All Item enables no lookup.
    ''' </summary>
    Private Sub cbItemType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbItemType.SelectedIndexChanged

        sluStoitm.Enabled = False
        sluStoCat.Enabled = False
        sluStoType.Enabled = False
        sluStoGroup.Enabled = False
        sluMnCat.Enabled = False
        sluMnItem.Enabled = False

        cbPricingType.Enabled = True

        If cbItemType.Text = "Stock Item" Then
            sluStoitm.Enabled = True
        ElseIf cbItemType.Text = "Stock Category" Then
            sluStoCat.Enabled = True
        ElseIf cbItemType.Text = "Stock Type" Then
            sluStoType.Enabled = True
        ElseIf cbItemType.Text = "Stock Group" Then
            sluStoGroup.Enabled = True
        ElseIf cbItemType.Text = "Catering Item" Then
            sluMnItem.Enabled = True
        ElseIf cbItemType.Text = "Catering Category" Then
            sluMnCat.Enabled = True
        ElseIf cbItemType.Text = "Extra Discount (Whole Bill)" Then
            cbPricingType.SelectedIndex = 0
            cbPricingType.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Switches between the price book group and the single-price inputs. Save reads only the
    ''' fields that belong to the selected mode.
    ''' </summary>
    Private Sub cbPricingType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbPricingType.SelectedIndexChanged
        If cbPricingType.Text = "Price Book" Then
            gpSalePrice.Enabled = True
            txtSinglePrice.Enabled = False
            cbSinglePriceType.Enabled = False
        Else
            gpSalePrice.Enabled = False
            txtSinglePrice.Enabled = True
            cbSinglePriceType.Enabled = True
        End If
    End Sub
End Class

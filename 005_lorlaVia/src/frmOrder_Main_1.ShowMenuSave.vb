Imports System.Drawing.Printing

Partial Public Class frmOrder_Main_1
    Inherits System.Windows.Forms.Form

#Region "Show"
    ''' <summary>
    ''' Readies the table order screen each time the login shows it: the order lists and menu the
    ''' first time, the buttons the user's level allows, the auto logout, the user and customer.
    ''' </summary>
    Public Sub PrepareShow()
        If Not _bInit Then InitForm()

        lbBarcodeError.Text = ""
        lbPLUError.Text = ""
        ' Each right is one bit of glUsrLevel, and a button works only when its bit is set.
        ' PrepareShow runs on every show, so a different user logging in gets their own buttons
        ' again.
        btOpenDrawer.Enabled = (glUsrLevel And enumUsrLevel.LevelCanOpenDrawer) <> 0
        btCash.Enabled = (glUsrLevel And enumUsrLevel.LevelCanPayCash) <> 0
        btCashOpt.Enabled = btCash.Enabled
        ' When TDscntRef holds preset discounts, _bUseDiscountButton is True and the discount
        ' button's state is not set from the override right here. InitVal, called from InitForm
        ' just above on the first show, sets that flag before this line reads it.
        If Not _bUseDiscountButton Then btAddDiscount.Enabled = (glUsrLevel And enumUsrLevel.LevelCanDoDiscountOverride) <> 0
        btInvoice.Enabled = (glUsrLevel And enumUsrLevel.LevelCanDoSalesInvoice) <> 0
        btKnockOff.Enabled = btInvoice.Enabled
        btCstList.Enabled = (glUsrLevel And enumUsrLevel.LevelCanViewCustomerList) <> 0
        ' Multi-pricing follows the module bits of gModuleType, not the user's level.
        _bMultiPricing = (gModuleType And enumModuleType.MultiPricing) <> 0

        ' The setting is in seconds and Interval is in milliseconds, so 120 becomes 120000. Zero
        ' or a negative value leaves the logout timer unstarted.
        If gnAutoLogoutInterval > 0 Then
            tmLogout.Interval = gnAutoLogoutInterval * 1000
            tmLogout.Start()
        End If
        ' Appending "" turns a Nothing user name into an empty label text.
        lbLoginUser.Text = glUsrName & ""
        Me.Text = gszProjName & " - " & glUsrName
        _bIsAutoLogout = False
        ' On the first show, InitForm has just cleared the header through EnableTable(False), so
        ' InitCust finds no row and returns. It acts only when an order header is already loaded.
        InitCust()
    End Sub

    ''' <summary>First show: the order tables and their grid, the promotions, the menu categories (buttons or tiles as set), no table open.</summary>
    Private Sub InitForm()
        ' The four order tables get their columns from clsMain before the grid is built, because
        ' StyleOrderList adds a hidden grid column for each column of _dtOdrDtl.
        clsMain.InitListItem(_dtOdrDtl, _dtOdrDtlRowVer, _dtOdrHdr, _dtTrnHdr)
        dgOrder.AllowUserToAddRows = False
        StyleOrderList()
        ' The grid binds through a DataView with AllowNew False, so the view itself cannot add
        ' rows either.
        dgOrder.DataSource = New DataView(_dtOdrDtl) With {.AllowNew = False}
        dgOrder.RowHeadersVisible = False
        dgOrder.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgOrder.MultiSelect = False
        dgOrder.ReadOnly = True
        dgOrder.AllowUserToAddRows = False
        dgOrder.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        dgOrder.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        ' The order list font is the configured size plus five points; for example, 9 gives 14
        ' point. An empty font name falls back to Arial.
        dgOrder.Font = New Font(If(gszFontName = "", "Arial", gszFontName), gnOrderListFontSize + 5, FontStyle.Regular, GraphicsUnit.Point)

        ' A gnMenuUIMode of 0 selects the button panels, and any other value selects the tiles.
        ' ctlMnCat and ctlMnItm then point at the chosen pair, so the menu code below works the
        ' same with either.
        If gnMenuUIMode = 0 Then
            pnlBtnCatMn.Visible = True
            pnlTileCatMn.Visible = False
            ctlMnCat = ctlBtnAryCat
            ctlMnItm = ctlBtnAryItm
        Else
            pnlBtnCatMn.Visible = False
            pnlTileCatMn.Visible = True
            ctlMnCat = ctlTileAryCat
            ctlMnItm = ctlTileAryItm
        End If
        ' Both menu controls get a reference back to this form.
        ctlMnCat._objParent = Me
        ctlMnItm._objParent = Me

        InitVal()
        ' Categories load only when _bLoaded is already set; otherwise the category control stays
        ' empty after this first show.
        If _bLoaded Then LoadMenuCat()
        ' _bInit is set before EnableTable, and from here on MnItmClick accepts taps and
        ' PrepareShow and DisplayDetail skip InitForm.
        _bInit = True
        EnableTable(False)
    End Sub

    ''' <summary>
    ''' The order list shows the item, quantity, unit price, amount and the kitchen mark of each
    ''' line, in that order; the line's other fields are hidden columns the edit code reads.
    ''' </summary>
    Private Sub StyleOrderList()
        dgOrder.AutoGenerateColumns = False
        dgOrder.Columns.Clear()
        ' The array holds pairs of a data column and its default header text. KtnEnd has an empty
        ' header, so no language lookup is made for it.
        Dim aCol() As String = {"odrdtlDisp", "Item", "odrdtlQty", "Qty", "odrdtlPrice", "U.Price", "odrdtlLineAmt", "Amount", "KtnEnd", ""}
        Dim lstShown As New List(Of String)
        ' Stepping by two up to Length - 2 visits i = 0, 2, 4, 6, 8: five shown columns, each read
        ' with its header at i + 1.
        For i As Integer = 0 To aCol.Length - 2 Step 2
            lstShown.Add(aCol(i))
            ' Only the item column (i = 0) fills the width left over; the others size to their
            ' cells.
            dgOrder.Columns.Add(New DataGridViewTextBoxColumn With {.Name = aCol(i), .DataPropertyName = aCol(i), .SortMode = DataGridViewColumnSortMode.NotSortable,
                                                                    .HeaderText = If(aCol(i + 1) = "", "", mdTools.mdGetLangString(Me.Name, aCol(i), aCol(i + 1))),
                                                                    .AutoSizeMode = If(i = 0, DataGridViewAutoSizeColumnMode.Fill, DataGridViewAutoSizeColumnMode.AllCells)})
        Next
        ' Every other field of the line becomes a hidden grid column of the same name, so code can
        ' read any line field from a grid row by column name.
        For Each dc As DataColumn In _dtOdrDtl.Columns
            If lstShown.Contains(dc.ColumnName) Then Continue For
            dgOrder.Columns.Add(New DataGridViewTextBoxColumn With {.Name = dc.ColumnName, .DataPropertyName = dc.ColumnName, .Visible = False})
        Next
        ' Quantity shows up to four decimals without trailing zeros: 1.5 shows as "1.5" and 2 as
        ' "2". Price always shows two decimals and at most four: 3 shows as "3.00" and 3.125 as
        ' "3.125". Amount shows exactly two decimals with thousands separators.
        dgOrder.Columns("odrdtlQty").DefaultCellStyle.Format = "##0.####"
        dgOrder.Columns("odrdtlPrice").DefaultCellStyle.Format = "#,##0.00##;-#,##0.00##"
        dgOrder.Columns("odrdtlLineAmt").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"
        ' The kitchen mark column uses the Wingdings 2 symbol font, bold, at the grid's font size,
        ' so its value shows as a symbol rather than as text.
        dgOrder.Columns("KtnEnd").DefaultCellStyle.Font = New Font("Wingdings 2", dgOrder.Font.Size, FontStyle.Bold)
    End Sub

    ''' <summary>
    ''' The branch settings the screen works with, as the retail screens read them: the running
    ''' price promotions, TCommon 104/105/109/110/114 (total items shown, customer dialog, item
    ''' price type, negative total, line text format), the menu button setting and whether preset
    ''' discounts exist.
    ''' </summary>
    Private Sub InitVal()
        Dim ds As New DataSet
        Dim szSQL As String
        ' All eight queries run as one batch, and the lines below read the results by position:
        ' tables 0 to 7 follow the statement order. Adding or moving a query shifts every index
        ' after it. Only active promotions whose start date has passed are loaded.
        szSQL = " Select * from VPmtSchdDtl  where pmtschdhdrActive=1 and pmtschdhdrDateFrom<Getdate() ;"
        szSQL &= " Select comInt32  from TCommon where comid=104 and bchid=@bchid; "
        szSQL &= " Select comInt32  from TCommon where comid=105 and bchid=@bchid; "
        szSQL &= " Select comInt32  from TCommon where comid=109 and bchid=@bchid; "
        szSQL &= " Select comString  from TSyncCommon where comid=3 and bchid=@bchid; "
        szSQL &= " Select comInt32  from TCommon where comid=110 and bchid=@bchid; "
        szSQL &= " Select comInt32  from TCommon where comid=114 and bchid=@bchid; "
        szSQL &= " Select COUNT(*) from TDscntRef ; "
        mdSQLFillParam(szSQL, ds, "@bchid", gnBchid)
        ' When fewer than eight result sets come back, nothing below runs. Every setting keeps its
        ' previous value, and the time format globals are not set either.
        If ds.Tables.Count < 8 Then Exit Sub

        _dtPmt.Clear()
        ' MissingSchemaAction.Add lets the promotion rows bring in any columns of VPmtSchdDtl that
        ' _dtPmt does not have yet.
        _dtPmt.Merge(ds.Tables(0), False, MissingSchemaAction.Add)
        ' FirstValue hands DBNull to mdUtil.mdVal when a branch has no row for the setting, so a
        ' missing setting never fails on Rows(0).
        _nUIShowTotalItem = CInt(mdUtil.mdVal(FirstValue(ds.Tables(1))))
        _nUIShowCustDlg = CInt(mdUtil.mdVal(FirstValue(ds.Tables(2))))
        _nItmPriceType = CInt(mdUtil.mdVal(FirstValue(ds.Tables(3))))
        _szMenuButton = FirstValue(ds.Tables(4)) & ""
        _nNegativeTotalAmt = CInt(mdUtil.mdVal(FirstValue(ds.Tables(5))))
        _nTrnDtlFormat = CInt(mdUtil.mdVal(FirstValue(ds.Tables(6))))
        ' Any nonzero count of preset discount rows turns the flag on.
        _bUseDiscountButton = mdUtil.mdVal(FirstValue(ds.Tables(7))) <> 0
        ' A TimeFormat of 0 selects the 12-hour clock with AM/PM; any other value selects the
        ' 24-hour clock.
        If mdRegistry.mdRegGetValue("TimeFormat", 1) = 0 Then
            gszTimeFormat = "hh:mm tt"
            gszTimeSecFormat = "hh:mm:ss tt"
        Else
            gszTimeFormat = "HH:mm"
            gszTimeSecFormat = "HH:mm:ss"
        End If
        ' The date part is always day/month/year, giving for example "dd/MM/yyyy HH:mm" with the
        ' 24-hour setting.
        gszDateTimeShortFormat = "dd/MM/yyyy " & gszTimeFormat
    End Sub

    ''' <summary>
    ''' Returns the first column of the first row, or DBNull for an empty table, so callers convert
    ''' one value without checking the row count.
    ''' </summary>
    Private Shared Function FirstValue(ByVal dt As DataTable) As Object
        If dt.Rows.Count = 0 Then Return DBNull.Value
        Return dt.Rows(0)(0)
    End Function

    ''' <summary>The top menu categories, as buttons or tiles.</summary>
    Private Sub LoadMenuCat()
        _dtMnCat.Clear()
        ' Only the top level is read: parent 0, active, in mncatIndex order. DispName is an alias
        ' of the name, used for the button text.
        mdSqlComm.mdSQLFillData(" Select *, mncatName as DispName from VMnCatOrder where mncatParentid=0 and mncatActive<>0 order by mncatIndex ", _dtMnCat, False, Nothing)
        ctlMnCat.Clear()
        ' The item list is cleared too, so items of a category opened earlier do not stay beside a
        ' fresh category list.
        ctlMnItm.Clear()
        For Each dr As DataRow In _dtMnCat.Rows
            Dim bt As New clsBtItm
            bt._nType = enumBtnType.Cat
            ' A single & would turn the next letter into a mnemonic on a WinForms button, so it is
            ' doubled to show a literal ampersand.
            bt._szText = CStr(dr("DispName")).Replace("&", "&&")
            bt._nID = dr("mncatid")
            bt._nBackColor = mdUtil.mdVal(dr("mncatBackColor"))
            bt._nForeColor = mdUtil.mdVal(dr("mncatForeColor"))
            bt._bStoItm = False
            ' A top category is its own _nSpCatid. MnCatClick passes that id down unchanged to its
            ' sub-categories, while items take the id of the category they were opened from.
            bt._nSpCatid = dr("mncatid")
            If dr("mncatTN") IsNot DBNull.Value Then bt._imgButton = clsCommon.ConvertByteArrayToImage(dr("mncatTN"))
            ' Each button keeps a reference to the collection it is added to.
            bt._cParentBtItm = ctlMnCat._cParentBtItm
            ctlMnCat._cParentBtItm.Add(bt)
        Next
        ctlMnCat.ArrangeBtn(enumBtnType.Cat)
    End Sub

    ''' <summary>
    ''' With bEnable False no order is open: the order is cleared and only the table, finance,
    ''' report and exit buttons work (and the barcode box where Allow Scan Barcode is set). True opens the ordering buttons for the order shown.
    ''' </summary>
    Public Sub EnableTable(ByVal bEnable As Boolean)
        ' Only closing clears the tables and labels. Opening (True) keeps whatever order
        ' DisplayDetail has loaded.
        If Not bEnable Then
            _dtOdrDtl.Clear()
            _dtOdrHdr.Clear()
            _dtOdrDtlRowVer.Clear()
            lbTableNo.Text = ""
            lbTblRefNo.Text = ""
            lbHdrCreator.Text = ""
            lbHdrClosed.Visible = False
            lbItemMsg.Text = ""
        End If
        SetOrderButtons(bEnable)
        ' The refresh after clearing makes the totals match the now empty list.
        LVRefresh()
    End Sub

    ''' <summary>The ordering buttons work only while an order that is not finished is shown.</summary>
    Private Sub SetOrderButtons(ByVal bEnable As Boolean)
        ' Every ordering control is switched to the same state first; PrepareButtons then narrows
        ' it by the user's rights.
        For Each ctl As Control In New Control() {pnlBtnCatMn, pnlTileCatMn, pnlPLU, pnlBarcode, btSendToKtn, btAddDiscount, btDelRow, btDelRowOpt,
                                                  btCash, btCashOpt, btBill, btPLU, btEdit, btQty, btQty2, btTblCtrl, btHoldBill, btCst, btItmSearch,
                                                  btInvoice, btDepositPoint, btPaidDebitCard}
            ctl.Enabled = bEnable
        Next
        ' This line runs after the loop, so with gbAllowScanBarcodeOnNoTableWithProp the barcode
        ' panel works even with no order open.
        If gbAllowScanBarcodeOnNoTableWithProp Then pnlBarcode.Enabled = True
        ' Without this step, opening an order would enable cash, invoice and the override discount
        ' for every user, because the loop above ignores rights.
        If bEnable Then PrepareButtons()
    End Sub

    ''' <summary>
    ''' Applies the same rights as PrepareShow, but only to the buttons the loop in SetOrderButtons
    ''' turns on. btOpenDrawer, btKnockOff and btCstList are not in that loop and keep their
    ''' PrepareShow state.
    ''' </summary>
    Private Sub PrepareButtons()
        btCash.Enabled = (glUsrLevel And enumUsrLevel.LevelCanPayCash) <> 0
        btCashOpt.Enabled = btCash.Enabled
        If Not _bUseDiscountButton Then btAddDiscount.Enabled = (glUsrLevel And enumUsrLevel.LevelCanDoDiscountOverride) <> 0
        btInvoice.Enabled = (glUsrLevel And enumUsrLevel.LevelCanDoSalesInvoice) <> 0
    End Sub
#End Region

#Region "Menu"
    ''' <summary>
    ''' A category button: a shortcut category orders its item at once; otherwise the item list
    ''' shows the category's sub-categories and items.
    ''' </summary>
    Public Sub MnCatClick(ByVal sender As Object, ByVal e As EventArgs)
        ' The clsBtItm built in LoadMenuCat or below travels in the button's Tag.
        Dim bt As clsBtItm = CType(sender.Tag, clsBtItm)
        ' With no header row no order is shown, so category taps do nothing.
        If _dtOdrHdr.Rows.Count = 0 Then Exit Sub
        ' For a shortcut category, the category's own _nID is passed to MnItmSel in the menu item
        ' position, so the tap orders directly without listing anything.
        If bt._nBtnBit And enumBtnBit.BitCatShortCut Then
            MnItmSel(bt._nID, 0, bt._nSpCatid, "", False, 0D, 0D)
            Return
        End If

        Dim dtMnItm As New DataTable
        Dim dtSubCat As DataTable = Nothing
        ' Stock categories list only items that are active, sellable, not hidden and whose kitchen
        ' is open.
        If bt._bStoItm Then
            mdSQLFillParam(" Select * from VStoItmAccOrder where stoitmActive=1 and stoitmCanSell=1 and ktnOpen=1 and stoitmHide=0 and stoitmCatid=@id Order by stoitmIndex ", dtMnItm, "@id", bt._nID)
        Else
            Dim ds As New DataSet
            ' A single batch returns two result sets: the category's menu items first, then its
            ' active sub-categories.
            mdSQLFillParam(" Select * from VMapCatItmOrder where mncatid=@id and mnitmActive<>0 and mnitmHide=0 Order by mnitmSortOrder" _
                & " Select * from VMnCatOrder where mncatParentid=@id and mncatActive<>0 Order by mncatIndex", ds, "@id", bt._nID)
            ' When fewer than two tables return, dtMnItm stays empty and dtSubCat stays Nothing,
            ' so the check below exits.
            If ds.Tables.Count > 1 Then
                dtMnItm = ds.Tables(0)
                dtSubCat = ds.Tables(1)
            End If
        End If
        ' A category with neither items nor sub-categories leaves the current item list untouched.
        If dtMnItm.Rows.Count = 0 AndAlso (dtSubCat Is Nothing OrElse dtSubCat.Rows.Count = 0) Then Exit Sub

        ctlMnItm.Clear()
        ' _btFromBtn records which category button the new list came from.
        ctlMnItm._cParentBtItm._btFromBtn = sender
        Dim cBtItm As clsBtItm
        ' With gbCatItmSwap the item list takes the category list's place, so a Back button comes
        ' first. Its _nID is never set, and tmDevBtnDelay_Tick tests for 0 together with BitBack.
        If gbCatItmSwap Then
            cBtItm = New clsBtItm
            cBtItm._nType = enumBtnType.MnItm
            cBtItm._szText = "Back"
            cBtItm._nBtnBit = enumBtnBit.BitBack
            cBtItm._cParentBtItm = ctlMnItm._cParentBtItm
            ctlMnItm._cParentBtItm.Add(cBtItm)
        End If
        ' Sub-categories are added before the items, so they head the list.
        If dtSubCat IsNot Nothing Then
            For Each dr As DataRow In dtSubCat.Rows
                cBtItm = New clsBtItm
                cBtItm._nType = enumBtnType.Cat
                cBtItm._szText = CStr(dr("mncatName")).Replace("&", "&&")
                cBtItm._nID = dr("mncatid")
                cBtItm._bStoItm = False
                ' A sub-category inherits the tapped button's _nSpCatid, so deeper levels keep the
                ' top category's id.
                cBtItm._nSpCatid = bt._nSpCatid
                cBtItm._ktnid = mdUtil.mdVal(dr("ktnid"))
                cBtItm._nBackColor = mdUtil.mdVal(dr("mncatBackColor"))
                cBtItm._nForeColor = mdUtil.mdVal(dr("mncatForeColor"))
                If dr("mncatTN") IsNot DBNull.Value Then cBtItm._imgButton = clsCommon.ConvertByteArrayToImage(dr("mncatTN"))
                cBtItm._cParentBtItm = ctlMnItm._cParentBtItm
                ctlMnItm._cParentBtItm.Add(cBtItm)
            Next
        End If
        ' The prefix picks the column names, for example "stoitmName" or "mnitmName", because both
        ' views share the same layout apart from the prefix.
        Dim szPfx As String = If(bt._bStoItm, "stoitm", "mnitm")
        For Each dr As DataRow In dtMnItm.Rows
            cBtItm = New clsBtItm
            cBtItm._nType = enumBtnType.MnItm
            cBtItm._szText = CStr(dr(szPfx & "Name")).Replace("&", "&&")
            cBtItm._nID = dr(szPfx & "id")
            cBtItm._bStoItm = bt._bStoItm
            ' An item's _nSpCatid is the id of the category it was listed under.
            cBtItm._nSpCatid = bt._nID
            cBtItm._ktnid = mdUtil.mdVal(dr("ktnid"))
            cBtItm._nBackColor = mdUtil.mdVal(dr(szPfx & "BackColor"))
            cBtItm._nForeColor = mdUtil.mdVal(dr(szPfx & "ForeColor"))
            If dr(szPfx & "TN") IsNot DBNull.Value Then cBtItm._imgButton = clsCommon.ConvertByteArrayToImage(dr(szPfx & "TN"))
            cBtItm._cParentBtItm = ctlMnItm._cParentBtItm
            ctlMnItm._cParentBtItm.Add(cBtItm)
        Next
        ctlMnItm.ArrangeBtn(enumBtnType.MnItm)
        If gbCatItmSwap Then
            ctlMnCat.Visible = False
            ctlMnItm.Visible = True
        End If
    End Sub

    ''' <summary>An item button; a second tap before the delay timer fires is dropped.</summary>
    Public Sub MnItmClick(ByVal sender As Object, ByVal e As EventArgs)
        ' A debounce: the timer runs while the first tap waits, and any tap before it fires
        ' returns here. Only the first tap's sender and e are kept for the tick.
        If Not _bInit OrElse tmDevBtnDelay.Enabled Then Exit Sub
        _sender = sender
        _e = e
        tmDevBtnDelay.Start()
    End Sub

    Private Sub tmDevBtnDelay_Tick(sender As Object, e As EventArgs) Handles tmDevBtnDelay.Tick
        ' The timer is stopped first, so it fires once per tap and the next tap can start it
        ' again.
        tmDevBtnDelay.Stop()
        Dim cLinkItm As clsBtItm = CType(_sender.Tag, clsBtItm)
        ' No order, or a finished one, means the tap is ignored, even though the timer ran.
        If _dtOdrHdr.Rows.Count = 0 OrElse CBool(mdUtil.mdVal(_dtOdrHdr.Rows(0)("odrhdrFinish"))) Then Exit Sub
        ' Only the Back button built in MnCatClick has BitBack with _nID 0; it shows the category
        ' list again.
        If (cLinkItm._nBtnBit And enumBtnBit.BitBack) <> 0 AndAlso cLinkItm._nID = 0 Then
            ctlMnCat.Visible = True
            ctlMnItm.Visible = False
            Exit Sub
        End If
        ' A sub-category button inside the item list opens through MnCatClick, which replaces the
        ' item list with its own contents.
        If cLinkItm._nType = enumBtnType.Cat Then
            MnCatClick(_sender, _e)
            Exit Sub
        End If
        ' A stock item's id goes in MnItmSel's second parameter and a menu item's id in the first;
        ' the other position gets 0.
        If cLinkItm._bStoItm Then
            MnItmSel(0, cLinkItm._nID, cLinkItm._nSpCatid, "", False, 0D, 0D)
        Else
            MnItmSel(cLinkItm._nID, 0, cLinkItm._nSpCatid, "", False, 0D, 0D)
        End If
        ' With both settings on, the screen returns to the root categories after each ordered
        ' item.
        If gbCatItmSwap AndAlso gbPCMenuGotoRootAfterOrder Then
            ctlMnCat.Visible = True
            ctlMnItm.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' A set meal: its choices are picked in frmOrder_Combo, then the set goes on the order as its
    ''' parent line and a line for each choice (its free units at no price), all of one set group.
    ''' </summary>
    Private Function MnCmbSel(ByVal mnitmid As Integer, ByVal catid As Integer) As DataRow
        Dim f As New frmOrder_Combo
        f._nMnItmID = mnitmid
        ' The set is marked take-away when the table number starts with "TA".
        f._bTakeAway = CStr(_dtOdrHdr.Rows(0)("TableNo")).StartsWith("TA")
        If f.ShowDialog(Me) <> DialogResult.OK Then Return Nothing
        ' The new set group is one more than the highest odrdtlCmbGp among lines not deleted,
        ' starting at 1. Lines in groups 0 and 2 give 3; an empty order gives 1.
        Dim nGp As Integer = 1
        For Each dr As DataRow In _dtOdrDtl.Rows
            If dr.RowState <> DataRowState.Deleted Then nGp = Math.Max(nGp, CInt(mdUtil.mdVal(dr("odrdtlCmbGp"))) + 1)
        Next
        ' The set's own line goes through MnItmSel with quantity 1 and receives, as strings, the
        ' group nGp and the parent line type.
        Dim drSet As DataRow = MnItmSel(mnitmid, 0, catid, "", False, 1D, 0D, "", "", CStr(nGp), CStr(CInt(enumTrnDtlLineType.LineCmbParent)))
        ' When MnItmSel adds no line, no choice lines are added and Nothing is returned.
        If drSet Is Nothing Then Return Nothing
        drSet("odrdtlCmbParent") = True
        ' The choices of all groups are flattened, and only those with a quantity above zero are
        ' kept, so the division by _decQty below never meets zero.
        For Each cItm As clsBtCmbGrp In f._lstCmbGrp.SelectMany(Function(g) g._cBtItm).Where(Function(x) x._decQty > 0)
            Dim dr As DataRow = _dtOdrDtl.NewRow
            ' Each choice starts as a full copy of the set line, so the group and header fields
            ' carry over, and then its own fields replace the item ones.
            dr.ItemArray = drSet.ItemArray
            dr("mnitmid") = cItm._nID
            ' Each choice goes to its own kitchen, looked up from TMnItem, not the set's kitchen.
            dr("ktnid") = CInt(mdUtil.mdVal(mdSQLScalarParam("SELECT ktnid FROM TMnItem WHERE mnitmid=@id", "@id", cItm._nID)))
            dr("odrdtlDesp1") = cItm._szDesp1
            dr("odrdtlDesp2") = cItm._szDesp2
            dr("odrdtlDesp3") = cItm._szDesp3
            dr("odrdtlDisp") = GenDisp(cItm._szDesp1, cItm._szDesp2, cItm._szDesp3)
            dr("odrdtlQty") = cItm._decQty
            ' The price is spread so that quantity times price charges only the units that are not
            ' free. With quantity 3, 1 free and price 5: (3 - 1) × 5 / 3 = 3.333…, and the line
            ' comes to about 10.
            dr("odrdtlPrice") = (cItm._decQty - cItm._decFreeItem) * cItm._decPrice / cItm._decQty
            dr("odrdtlPropAddAmt") = cItm._decPropAmt
            dr("odrdtlTakeAway") = cItm._bTakeAway
            dr("TakeAway") = If(cItm._bTakeAway, "P", "")
            ' A choice with _bNoSend is given the kitchen-end flag.
            dr("odrdtlKtnEnd") = cItm._bNoSend
            dr("odrdtlLineType") = enumTrnDtlLineType.LineCmbChild
            ' The flag was copied True from the set line; only the set line itself keeps it.
            dr("odrdtlCmbParent") = False
            _dtOdrDtl.Rows.Add(dr)
        Next
        LVRefresh()
        Return drSet
    End Function

    Private Function GenDisp(ByVal sz1 As String, ByVal sz2 As String, ByVal sz3 As String) As String
        Return clsMain.GenDisp(sz1, sz2, sz3)
    End Function

    ''' <summary>The default price of a menu item (its default price row, else its first).</summary>
    Private Function GetMnItmPrice(ByVal mnitmid As Integer) As Decimal
        Return CDec(mdUtil.mdVal(mdSQLScalarParam("SELECT TOP 1 mapItmPricePrice FROM TMapItmPrice WHERE mnitmid=@id ORDER BY mapItmPriceDefault DESC, mapItmPriceIndex", "@id", mnitmid)))
    End Function

    ''' <summary>True when the menu item is priced by rate (weight or measure keyed in with dlgOrder_PriceRate).</summary>
    Private Function IsPriceRateMenuItem(ByVal mnitmid As Integer) As Boolean
        ' Ids of 0 or below are never rate priced, so no query is made for them.
        If mnitmid <= 0 Then Return False
        Return mdUtil.mdVal(mdSQLScalarParam("SELECT COUNT(*) FROM TMapItmPrice WHERE mnitmid=@id AND mapItmPriceType=@type", "@id", mnitmid, "@type", CInt(enumMnItmPriceType.UseRate))) > 0
    End Function

    ''' <summary>Who serves the order (massage start-up types): picked from the sales persons; the user logged in when none is picked.</summary>
    Private Function DoMsgPerson() As String
        Dim dt As New DataTable
        ' The choices are this branch's SalesPerson reference values, in alphabetical order.
        mdSQLFillParam("SELECT refvalValue FROM TRefVal WHERE refvalName=N'SalesPerson' AND bchid=@bchid ORDER BY refvalValue", dt, "@bchid", gnBchid)
        ' With no sales persons set up, no dialog opens and the logged-in user serves.
        If dt.Rows.Count = 0 Then Return glUsrName
        Dim dlg As New dlgReason
        dlg._FormType = dlgReason.enumFormType.TypeBillUserName
        dlg._lstData = New List(Of String)
        For Each dr As DataRow In dt.Rows
            dlg._lstData.Add(CStr(dr(0)))
        Next
        ' Cancelling or picking an empty value also falls back to the logged-in user.
        If dlg.ShowDialog(Me) <> DialogResult.OK OrElse dlg._strRet = "" Then Return glUsrName
        Return dlg._strRet
    End Function
#End Region

#Region "Order list"
    Private Sub LVRefresh()
        ' clsMain.LVRefresh works out the list and totals; the deposit labels below are handled
        ' here.
        clsMain.LVRefresh(Me, dgOrder, lbHdrTaxFee, lbTotalPrice, Nothing, Nothing, lbCst, Nothing, Nothing, Nothing)
        ' With a deposit, the balance is the rounded total less the deposit: 100.00 less 30.00
        ' shows 70.00. A zero deposit hides all four labels.
        If _decDepositAmt <> 0 Then
            lbDpstTitle.Visible = True
            lbDpstAmt.Visible = True
            lbBalTitle.Visible = True
            lbBalAmt.Visible = True
            lbDpstAmt.Text = _decDepositAmt.ToString("#,##0.00;-#,##0.00")
            lbBalAmt.Text = (_decRoundAmount - _decDepositAmt).ToString("#,##0.00;-#,##0.00")
        Else
            lbDpstTitle.Visible = False
            lbDpstAmt.Visible = False
            lbBalTitle.Visible = False
            lbBalAmt.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Shows an order: a new empty one (bNew or odrhdrid 0, numbered szOrderNo), else order
    ''' odrhdrid as saved, else the open order of table szOrderNo. szTblRefNo, when given, becomes
    ''' the order's table reference.
    ''' </summary>
    Public Sub DisplayDetail(ByVal odrhdrid As Integer, ByVal szOrderNo As String, ByVal bNew As Boolean, ByVal szTblRefNo As String)
        ' DisplayDetail can be called before PrepareShow, so it builds the form itself when
        ' needed.
        If Not _bInit Then InitForm()
        Dim bLoaded As Boolean = False
        ' Loading falls back in order: by odrhdrid, then by the table's open order. With odrhdrid
        ' 0, "T5" and bNew False, the open order of T5 is read, and only if none exists is a new
        ' header numbered T5 made.
        If Not bNew AndAlso odrhdrid > 0 Then bLoaded = clsMain.LoadOrder(odrhdrid, _dtOdrHdr, _dtOdrDtl, _dtOdrDtlRowVer)
        If Not bLoaded AndAlso Not bNew AndAlso szOrderNo <> "" Then bLoaded = clsMain.GetTableInfo(False, szOrderNo, False, _dtOdrHdr, _dtOdrDtl, _dtOdrDtlRowVer)
        If Not bLoaded Then
            ' All three tables are cleared before the new header is added, so lines of the order
            ' shown earlier cannot mix in.
            _dtOdrDtl.Clear()
            _dtOdrDtlRowVer.Clear()
            _dtOdrHdr.Clear()
            _dtOdrHdr.Rows.Add(clsMain.NewOdrHdrRow(_dtOdrHdr, szOrderNo))
        End If
        ' A given table reference replaces the loaded one on the header row.
        If szTblRefNo <> "" Then _dtOdrHdr.Rows(0)("odrhdrTblRefNo") = szTblRefNo

        Dim drHdr As DataRow = _dtOdrHdr.Rows(0)
        _bIsMember = IsMemberCard(CInt(mdUtil.mdVal(drHdr("cstid"))))
        lbTableNo.Text = CStr(drHdr("odrhdrOrderNo") & "")
        lbTblRefNo.Text = CStr(drHdr("odrhdrTblRefNo") & "")
        lbHdrCreator.Text = CStr(drHdr("CreateUserName") & "")
        ' A finished order shows the closed label, and the same value turns the ordering buttons
        ' off.
        lbHdrClosed.Visible = CBool(mdUtil.mdVal(drHdr("odrhdrFinish")))
        lbItemMsg.Text = ""
        SetOrderButtons(Not lbHdrClosed.Visible)
        LVRefresh()
        ' The list scrolls to its last row, so the newest line is visible.
        If dgOrder.Rows.Count > 0 Then dgOrder.FirstDisplayedScrollingRowIndex = dgOrder.Rows.Count - 1
        ' The PLU box takes focus when shown; otherwise the barcode box does, but only when
        ' gbOrderDefault_NonPLUBarcode is 2.
        If pnlPLU.Visible Then txtPLU.Focus() Else If gbOrderDefault_NonPLUBarcode = 2 Then txtBarcode.Focus()
    End Sub
#End Region

#Region "Customer and promotion"
    ''' <summary>A new order is for the CASH customer.</summary>
    Private Sub InitCust()
        If _dtOdrHdr.Rows.Count = 0 Then Exit Sub
        ' A customer id above 1 is kept. An id of 0 or 1 is replaced by the lowest-numbered
        ' customer named CASH.
        If CInt(mdUtil.mdVal(_dtOdrHdr.Rows(0)("cstid"))) > 1 Then Exit Sub
        Dim ds As New DataSet
        mdSQLFillData("select top 1 cstid,cstDispName from TCst  where cstDispName=N'CASH' order by cstid", ds, False, Nothing)
        If ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
            _dtOdrHdr.Rows(0)("cstid") = ds.Tables(0).Rows(0)("cstid")
            _dtOdrHdr.Rows(0)("cstDispName") = ds.Tables(0).Rows(0)("cstDispName")
            ' The CASH customer's id is kept in _nCashCstid; when no CASH customer exists, nothing
            ' on the header changes.
            _nCashCstid = CInt(ds.Tables(0).Rows(0)("cstid"))
        End If
        LVRefresh()
    End Sub

    ''' <summary>Picks the order's customer from the customer list; member promotions follow the new customer.</summary>
    Public Sub DoCust()
        If _dtOdrHdr.Rows.Count = 0 Then Exit Sub
        ' The same right that enables btCstList is checked again here, because DoCust is public
        ' and can be reached without that button.
        If (glUsrLevel And enumUsrLevel.LevelCanViewCustomerList) = 0 Then
            dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "NoPermission", ""), MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        Dim f As New dlgCstListSel
        If f.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Dim szCst As String = f._szCstName
        ' With customer points and a positive balance, the shown name gains the balance to one
        ' decimal: 12.56 adds " - Bal. : 12.6".
        If (gModuleType And enumModuleType.CustomerPoint) <> 0 AndAlso f._decBalanceAmt > 0 Then szCst &= " - Bal. : " & Format(f._decBalanceAmt, "##0.#")
        _dtOdrHdr.Rows(0)("cstid") = f._id
        _dtOdrHdr.Rows(0)("cstDispName") = szCst
        ' Membership is updated before the promotions are run again, because DoMemberPromotion
        ' passes _bIsMember.
        _bIsMember = IsMemberCard(f._id)
        If (gModuleType And enumModuleType.MemberPromotion) <> 0 Then
            ' The birthday claim is 1 only for a customer with a non-blank card number, a positive
            ' id and a claimable birthday month; otherwise it is DBNull. DoPromotion reads it.
            If f._szCardNum.Trim <> "" AndAlso f._id > 0 AndAlso clsPromotion.IsBirtdayMonthClaim(f._id, f._dateBirthday) Then
                _dtOdrHdr.Rows(0)("odrhdrBirthdayClaim") = 1
            Else
                _dtOdrHdr.Rows(0)("odrhdrBirthdayClaim") = DBNull.Value
            End If
            ' True asks for every line to be priced from its price before promotion, so the old
            ' customer's promotion does not stay on the lines.
            DoMemberPromotion(True)
        End If
        LVRefresh()
    End Sub

    ''' <summary>A member is a customer (above CASH) with a card.</summary>
    Private Function IsMemberCard(ByVal cstid As Integer) As Boolean
        ' CASH (1) and no customer (0 or below) are never members, and no lookup is made for them.
        If cstid <= 1 Then Return False
        Return clsCustPoint.IsMemberCard(cstid)
    End Function

    ''' <summary>Prices every unpaid line again for the current customer; bReversePrice starts from the prices before promotion.</summary>
    Private Sub DoMemberPromotion(ByVal bReversePrice As Boolean)
        For Each dr As DataRow In _dtOdrDtl.Rows
            ' Fields of a Deleted DataRow cannot be read in their current version, so deleted
            ' lines are skipped.
            If dr.RowState = DataRowState.Deleted Then Continue For
            ' odrdtlDesp3 goes in as the price name.
            DoPromotion(CInt(mdUtil.mdVal(dr("stoitmid"))), CInt(mdUtil.mdVal(dr("mnitmid"))), CStr(dr("odrdtlDesp3") & ""), Nothing, dr, _bIsMember, bReversePrice)
        Next
        LVRefresh()
    End Sub

    Private Sub DoPromotion(ByVal stoitmid As Integer, ByVal mnitmid As Integer, ByVal szPriceName As String, ByVal drRef As DataRow, ByVal drDtl As DataRow, ByVal bIsMmrPmt As Boolean, ByVal bReversePrice As Boolean)
        If _dtOdrHdr.Rows.Count = 0 Then Exit Sub
        Dim nBirthdayClaim As Integer = 0
        ' A DBNull claim is passed on as 0.
        If _dtOdrHdr.Rows(0)("odrhdrBirthdayClaim") IsNot DBNull.Value Then nBirthdayClaim = CInt(_dtOdrHdr.Rows(0)("odrhdrBirthdayClaim"))
        clsMain.DoPromotion(Me, _dtPmt, stoitmid, mnitmid, szPriceName, drRef, drDtl, bIsMmrPmt, bReversePrice, CInt(mdUtil.mdVal(_dtOdrHdr.Rows(0)("cstid"))), nBirthdayClaim)
        ' The claim is written back only when the header already held a value, so a DBNull claim
        ' stays DBNull.
        If _dtOdrHdr.Rows(0)("odrhdrBirthdayClaim") IsNot DBNull.Value Then _dtOdrHdr.Rows(0)("odrhdrBirthdayClaim") = nBirthdayClaim
    End Sub

    ''' <summary>
    ''' Adds a one-off discount (negative) or charge (positive) line with the DISCOUNT, EXTRA
    ''' CHARGES or DELIVERY CHARGES stock item. bIsAmount False takes decAmount as a percent of the
    ''' order; szDesp adds to the line name.
    ''' </summary>
    Private Sub InsertItemDiscount(ByVal szDesp As String, ByVal nDiscountType As enumDiscountType, ByVal bIsAmount As Boolean, ByVal decAmount As Decimal)
        Dim szCode As String
        ' Discount, OneItem and IBPayDisc all use the DISCOUNT stock item, as does any other type
        ' not listed.
        Select Case nDiscountType
            Case enumDiscountType.ExtraCharges : szCode = "EXTRA CHARGES"
            Case enumDiscountType.DeliveryCharges : szCode = "DELIVERY CHARGES"
            Case Else : szCode = "DISCOUNT"
        End Select
        Dim dt As New DataTable
        mdSQLFillParam("SELECT * FROM VStoItmAcc WHERE stoitmCode=@code", dt, "@code", szCode)
        ' Without that stock item, no line is added.
        If dt.Rows.Count = 0 Then
            dlgMsgBox.ShowMsg(Me, szCode & " item not found.", MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        ' The list is refreshed before _decGrossAmount is read for a percentage.
        LVRefresh()
        Dim decAmt As Decimal = decAmount
        If Not bIsAmount Then
            ' A percentage is taken of the gross amount and rounded to cents, with halves rounded
            ' away from zero. For example, 10 on 250.00 gives 25.00. The description gains the
            ' percentage, such as " 10%"; Trim drops the leading space when szDesp is empty.
            decAmt = Math.Round(_decGrossAmount * decAmount / 100, 2, MidpointRounding.AwayFromZero)
            szDesp = (szDesp & " " & decAmount.ToString("##0.##") & "%").Trim
        End If
        ' Only Discount and IBPayDisc are negated. Charges and OneItem keep the sign passed in, so
        ' a 10% discount on 250.00 gives a price of -25.00.
        If nDiscountType = enumDiscountType.Discount OrElse nDiscountType = enumDiscountType.IBPayDisc Then decAmt = -decAmt

        Dim drSto As DataRow = dt.Rows(0)
        Dim drDtl As DataRow = _dtOdrDtl.NewRow
        ' Every column gets a typed default (empty string, False or 0), so the new line has no
        ' DBNull except in DateTime columns, which are left as they are.
        For Each col As DataColumn In _dtOdrDtl.Columns
            If col.DataType Is GetType(String) Then
                drDtl(col) = ""
            ElseIf col.DataType Is GetType(Boolean) Then
                drDtl(col) = False
            ElseIf col.DataType IsNot GetType(DateTime) Then
                drDtl(col) = 0
            End If
        Next
        drDtl("odrdtlDesp1") = CStr(drSto("stoitmName")) & If(szDesp = "", "", " " & szDesp)
        drDtl("odrdtlDisp") = GenDisp(drDtl("odrdtlDesp1"), "", "")
        drDtl("odrdtlPrice") = decAmt
        drDtl("odrdtlQty") = 1
        drDtl("catitmid") = drSto("stoitmCatid")
        drDtl("ktnid") = drSto("ktnid")
        drDtl("stoitmid") = drSto("stoitmid")
        ' Both times are set to DBNull explicitly, since the loop above left DateTime columns
        ' alone.
        drDtl("odrdtlKtnTime") = DBNull.Value
        drDtl("odrdtlCreateTime") = DBNull.Value
        ' A stock item that cannot print gets the kitchen-end flag on its line.
        drDtl("odrdtlKtnEnd") = Not CBool(mdUtil.mdVal(drSto("stoitmCanPrint")))
        drDtl("odrdtlCreateUser") = glUsrName
        drDtl("odrdtlIsSvcChg") = CBool(mdUtil.mdVal(drSto("stoitmSvcChg")))
        drDtl("odrdtlIsGovTax") = CBool(mdUtil.mdVal(drSto("stoitmGovTax")))
        Select Case nDiscountType
            ' OneItem is also a discount line type. Delivery charges fall to LineNon.
            Case enumDiscountType.Discount, enumDiscountType.OneItem : drDtl("odrdtlLineType") = enumTrnDtlLineType.LineDiscount
            Case enumDiscountType.ExtraCharges : drDtl("odrdtlLineType") = enumTrnDtlLineType.LineExtraCharges
            Case enumDiscountType.IBPayDisc : drDtl("odrdtlLineType") = enumTrnDtlLineType.LineIBPayDiscount
            Case Else : drDtl("odrdtlLineType") = enumTrnDtlLineType.LineNon
        End Select
        ' SST takes precedence over GST; with neither on, the code stays "" and the percent 0 from
        ' the defaults.
        If gbUseSST Then
            drDtl("odrdtlSSTCode") = drSto("sstaccCode") & ""
            drDtl("odrdtlSSTPercent") = mdUtil.mdVal(drSto("sstaccPercent"))
        ElseIf gbUseGST Then
            drDtl("odrdtlSSTCode") = drSto("stoitmGSTSpyCode") & ""
            drDtl("odrdtlSSTPercent") = mdUtil.mdVal(drSto("stoitmGSTSpyPercent"))
        End If
        drDtl("odrdtlClassificationCode") = If(drSto("stoitmClassificationCode") Is DBNull.Value, "022", drSto("stoitmClassificationCode"))
        ' These two are reset to DBNull, replacing the 0 the default loop gave them.
        drDtl("odrdtlOrgPrice") = DBNull.Value
        drDtl("pmtschdrefid") = DBNull.Value
        _dtOdrDtl.Rows.Add(drDtl)
        LVRefresh()
    End Sub
#End Region

#Region "Save"
    ''' <summary>
    ''' Saves the order through clsDBExec.SendSaveOrder:
    ''' "Order" keeps it (header and new lines), "Send" and "CashSend" also send the new lines to
    ''' the kitchen (tickets print), "RowModify" stores the changed saved lines in dtModify (only
    ''' when bDirty), "DelRow" deletes the lines lstOdrdtlid (lines not saved yet just go).
    ''' bOpt1/bOpt2 go to SendSaveOrder. The order is shown again as saved. False when the save
    ''' fails (the message is shown).
    ''' </summary>
    Public Function Save(ByVal szCmd As String, ByVal lstOdrdtlid As List(Of Integer), ByVal lstQty As List(Of Decimal), ByVal dtModify As DataTable, ByVal bDirty As Boolean,
                         Optional ByVal bOpt1 As Boolean = False, Optional ByVal bOpt2 As Boolean = False) As Boolean
        If _dtOdrHdr.Rows.Count = 0 Then Return False
        ' A RowModify with nothing changed counts as done, and no database call is made.
        If szCmd = "RowModify" AndAlso (Not bDirty OrElse dtModify Is Nothing OrElse dtModify.Rows.Count = 0) Then Return True

        ' _dtOdrDtl is what gets sent by default; RowModify sends the caller's changed lines and
        ' DelRow sends the copies collected below.
        Dim dtDtl As DataTable = _dtOdrDtl
        If szCmd = "RowModify" Then
            dtDtl = dtModify
        ElseIf szCmd = "DelRow" Then
            ' DelRow collects only saved lines into a clone of the line schema. Unsaved lines
            ' (odrdtlid 0) are deleted locally and never sent; a 0 in lstOdrdtlid therefore
            ' removes every unsaved line.
            dtDtl = _dtOdrDtl.Clone
            If lstOdrdtlid IsNot Nothing Then
                ' Walking backwards keeps the indexes of rows not yet visited valid.
                For i As Integer = _dtOdrDtl.Rows.Count - 1 To 0 Step -1
                    Dim dr As DataRow = _dtOdrDtl.Rows(i)
                    If dr.RowState = DataRowState.Deleted OrElse Not lstOdrdtlid.Contains(CInt(mdUtil.mdVal(dr("odrdtlid")))) Then Continue For
                    If CInt(mdUtil.mdVal(dr("odrdtlid"))) = 0 Then
                        dr.Delete()
                    Else
                        Dim drDel As DataRow = dtDtl.NewRow
                        drDel.ItemArray = dr.ItemArray
                        Dim n As Integer = lstOdrdtlid.IndexOf(CInt(dr("odrdtlid")))
                        If lstQty IsNot Nothing AndAlso n < lstQty.Count Then drDel("odrdtlQty") = lstQty(n)
                        dtDtl.Rows.Add(drDel)
                    End If
                Next
                ' AcceptChanges removes the rows marked Deleted from the table and marks the rest
                ' Unchanged.
                _dtOdrDtl.AcceptChanges()
            End If
            ' When only unsaved lines were removed, nothing is sent; the list is just refreshed.
            If dtDtl.Rows.Count = 0 Then
                LVRefresh()
                Return True
            End If
        ElseIf szCmd = "Order" OrElse szCmd = "Send" OrElse szCmd = "CashSend" Then
            ' A header never saved that has no lines is not written.
            If _dtOdrDtl.Rows.Count = 0 AndAlso CInt(mdUtil.mdVal(_dtOdrHdr.Rows(0)("odrhdrid"))) = 0 Then Return True
        End If

        Dim szErr As String = ""
        Dim lstKtnIds As New List(Of Integer)
        Dim bOK As Boolean
        Try
            ' The Finally block turns the wait state off even when the save throws.
            mdWait(True)
            ' lstKtnIds goes in empty and is read afterwards to print the kitchen tickets.
            bOK = clsDBExec.SendSaveOrder(_dtOdrHdr, dtDtl, _dtOdrDtlRowVer, szCmd, glUsrName, szErr, lstKtnIds, gReceiptPaperType, "", "", bOpt1, bOpt2, "")
        Catch ex As Exception
            bOK = False
            szErr = ex.Message
            ' An exception becomes an ordinary failure: it is logged, and its message is shown
            ' below.
            clsCommon.LogException("frmOrder_Main_1.Save.Error : ", ex, "")
        Finally
            mdWait(False)
        End Try
        If Not bOK Then
            dlgMsgBox.ShowMsg(Me, szErr, MsgBoxStyle.OkOnly)
            Return False
        End If

        ' Kitchen tickets print only for Send and CashSend, when kitchens came back and
        ' gbNoKitchen is off.
        If (szCmd = "Send" OrElse szCmd = "CashSend") AndAlso lstKtnIds.Count > 0 AndAlso Not gbNoKitchen Then clsPrintDoc.KtnPrint(Me, lstKtnIds)

        ' The saved order is read back by its header id, which replaces the local tables. A header
        ' whose id is still 0 is found again by its order number.
        DisplayDetail(CInt(mdUtil.mdVal(_dtOdrHdr.Rows(0)("odrhdrid"))), CStr(_dtOdrHdr.Rows(0)("odrhdrOrderNo") & ""), False, "")
        Return True
    End Function

    ''' <summary>Lines ordered but not saved yet are kept (as an "Order" save) before the screen closes.</summary>
    Private Function SaveItem_Add() As Boolean
        If _dtOdrHdr.Rows.Count = 0 Then Return True
        ' A finished order is never saved from here, and the result is True, so closing goes on.
        If CBool(mdUtil.mdVal(_dtOdrHdr.Rows(0)("odrhdrFinish"))) Then Return True
        Dim bNew As Boolean = False
        For Each dr As DataRow In _dtOdrDtl.Rows
            ' Only a line not deleted and not yet saved (odrdtlid 0) needs a save.
            If dr.RowState <> DataRowState.Deleted AndAlso CInt(mdUtil.mdVal(dr("odrdtlid"))) = 0 Then bNew = True : Exit For
        Next
        If Not bNew Then Return True
        Return Save("Order", Nothing, Nothing, Nothing, True, False, False)
    End Function

    ''' <summary>
    ''' Saves the order as a sales invoice (paid later) after asking for its remark, and prints it
    ''' on A4. False when the remark is cancelled or the save fails.
    ''' </summary>
    Public Function SaveInvoice(ByVal fParent As Form, ByRef dtOdrHdr As DataTable, ByRef dtOdrDtl As DataTable, ByRef dtOdrDtlRowVer As DataTable, ByRef dtTrnHdr As DataTable, ByRef decChange As Decimal) As Boolean
        ' Cancelling the remark returns False before any total or field of dtTrnHdr changes.
        Using dlg As New dlgOrder_InvRemark
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return False
            dtTrnHdr.Rows(0)("trnhdrRemarks") = dlg.txtMsg.Text.Trim
        End Using

        SetCustDisp(1, "Total:", ContentAlignment.TopLeft)
        SetCustDisp(2, _decRoundAmount.ToString(gszCurrencyFormat), ContentAlignment.TopRight)
        Refresh()

        ' The order's own service percent is used when positive, else the default gdecSvcChgFee.
        ' With gbAutoSvcFee, a take-away order ("TA" number) pays none.
        Dim decSvcPct As Decimal = CDec(mdUtil.mdVal(dtOdrHdr.Rows(0)("odrhdrSvcPercent")))
        If decSvcPct <= 0 Then decSvcPct = gdecSvcChgFee
        If gbAutoSvcFee AndAlso CStr(dtOdrHdr.Rows(0)("odrhdrOrderNo") & "").StartsWith("TA") Then decSvcPct = 0
        dtTrnHdr.Rows(0)("trnhdrType") = enumTrnHdrLineType.HdrLineInvoice
        dtTrnHdr.Rows(0)("trnhdrServicePercent") = decSvcPct
        ' The fee is the service-chargeable amount times the percent: 200 at 10 gives 20.
        dtTrnHdr.Rows(0)("trnhdrServiceFee") = _decSvcChgAmt / 100 * decSvcPct
        dtTrnHdr.Rows(0)("trnhdrTaxPercent") = gdecTaxFee
        ' Tax is worked out the same way from the taxable amount: 200 at 5 gives 10.
        dtTrnHdr.Rows(0)("trnhdrTaxFee") = _decGovTaxAmt / 100 * gdecTaxFee
        dtTrnHdr.Rows(0)("trnhdrRefNo") = CStr(dtOdrHdr.Rows(0)("odrhdrTblRefNo") & "")
        ' paid later: no payment type yet (not the one the screen's last sale left on the row)
        dtTrnHdr.Rows(0)("trnhdrPymType") = 0
        dtTrnHdr.Rows(0)("trnhdrPymRecvAmt") = 0
        dtTrnHdr.Rows(0)("trnhdrPymChgAmt") = 0
        dtTrnHdr.Rows(0)("trnhdrTotalAmt") = _decGrossAfterTaxAmount
        dtTrnHdr.Rows(0)("CardNum") = ""
        dtTrnHdr.Rows(0)("trnhdrRoundAmt") = clsCommon.GetRoundAmt(_decRoundAmount)
        dtTrnHdr.Rows(0)("trnhdrGrossAmt") = _decGrossAmount
        dtTrnHdr.Rows(0)("trnhdrHide") = False

        Dim lstOdrdtlid As New List(Of Integer), lstQty As New List(Of Decimal)
        ' Each line is listed with its unpaid quantity: 3 ordered with 1 paid gives 2.
        For Each dr As DataRow In dtOdrDtl.Rows
            lstOdrdtlid.Add(CInt(mdUtil.mdVal(dr("odrdtlid"))))
            lstQty.Add(CDec(mdUtil.mdVal(dr("odrdtlQty")) - mdUtil.mdVal(dr("odrdtlQtyPaid"))))
        Next
        ' Only the first line's id is checked. A new order (no lines, or a first line not yet
        ' saved) sends Nothing for both lists.
        Dim bNew As Boolean = dtOdrDtl.Rows.Count = 0 OrElse CInt(mdUtil.mdVal(dtOdrDtl.Rows(0)("odrdtlid"))) = 0
        Dim szMsg As String = ""
        Dim lstTrnhdrid As New List(Of Integer)
        If clsDBExec.SplitCashNew(dtOdrHdr, dtOdrDtl, dtOdrDtlRowVer, If(bNew, Nothing, lstOdrdtlid), If(bNew, Nothing, lstQty), "SplitCash", glUsrName, szMsg, lstTrnhdrid, dtTrnHdr, Nothing, True, False, "", "") Then
            ' The new sale ids from SplitCashNew are printed on A4 with a preview.
            clsPrintShare.RcpPrint(Me, lstTrnhdrid, enumReceiptPaperType.A4PaperShowPreview, gnBchid, False, enumSendPostchatType.PostchatAndPrint)
            decChange = 0
            ' The remark and reference are cleared so the next sale on this row does not carry
            ' them. The deposit is reset, the table is closed and table selection opens.
            Try
                dtTrnHdr.Rows(0)("trnhdrRemarks") = DBNull.Value
                dtTrnHdr.Rows(0)("trnhdrRefNo") = ""
                _decDepositAmt = 0
                _szDepositRcpStr = ""
                EnableTable(False)
                btTableSel.PerformClick()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try
            Return True
        End If
        ' The form is activated so the failure message appears over it.
        Me.Activate()
        dlgMsgBox.ShowMsg(Me, szMsg, MsgBoxStyle.OkOnly)
        Return False
    End Function

    ''' <summary>
    ''' Pays the orders of several tables (lstHdrid) as one bill: their lines are gathered into
    ''' this screen's order (one header row per order) and paid through SaveCash. False when an
    ''' order cannot be read or the payment is not made.
    ''' </summary>
    Private Function subSaveMultiTbl(ByVal lstHdrid As List(Of Integer)) As Boolean
        If lstHdrid Is Nothing OrElse lstHdrid.Count = 0 Then Return False
        ' The screen's own unsaved lines are kept first, because the screen's tables are replaced
        ' below.
        If Not SaveItem_Add() Then Return False
        Dim dtHdr As DataTable = _dtOdrHdr.Clone, dtDtl As DataTable = _dtOdrDtl.Clone, dtVer As DataTable = _dtOdrDtlRowVer.Clone
        For Each nHdrid As Integer In lstHdrid
            Dim dtH As DataTable = _dtOdrHdr.Clone, dtD As DataTable = _dtOdrDtl.Clone, dtV As DataTable = _dtOdrDtlRowVer.Clone
            ' Each order loads into fresh tables. The first that fails stops the whole bill before
            ' the screen's tables are touched.
            If Not clsMain.LoadOrder(nHdrid, dtH, dtD, dtV) Then
                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("resLang", "ItemUpdatedNeedRefresh", ""), MsgBoxStyle.OkOnly)
                Return False
            End If
            For Each dr As DataRow In dtH.Rows : dtHdr.ImportRow(dr) : Next
            For Each dr As DataRow In dtD.Rows : dtDtl.ImportRow(dr) : Next
            For Each dr As DataRow In dtV.Rows : dtVer.ImportRow(dr) : Next
        Next
        ' The screen's tables are replaced only after every order has loaded, so they then hold
        ' one header row per order and all their lines.
        _dtOdrHdr.Clear() : _dtOdrDtl.Clear() : _dtOdrDtlRowVer.Clear()
        _dtOdrHdr.Merge(dtHdr) : _dtOdrDtl.Merge(dtDtl) : _dtOdrDtlRowVer.Merge(dtVer)
        LVRefresh()
        Dim decChange As Decimal = 0
        ' The change worked out by SaveCash is not used here.
        Return SaveCash(Me, _dtOdrHdr, _dtOdrDtl, _dtOdrDtlRowVer, _dtTrnHdr, decChange, enumBillType.MultiTableBill)
    End Function
#End Region

#Region "After payment"
    ''' <summary>
    ''' Queues an SMS to szPhone in TSMSSend of the SMS database (the SMSSQLServer setting), as the back office's SMS
    ''' jobs do, unless the number is blocked, and asks the SMS hub to send it.
    ''' </summary>
    Private Shared Sub DoSendSMS(ByVal fParent As Form, ByVal szPhone As String, ByVal szName As String, ByVal szMsg As String)
        Try
            ' Blocked numbers are skipped without a message.
            If mdUtil.mdVal(mdSQLScalarParam("SELECT COUNT(*) FROM TSmsBlock WHERE smsblockNumber=@tel", "@tel", szPhone)) > 0 Then Exit Sub
            ' The message goes into the SMS database through its own connection string, with cstid
            ' 0, SMSType 0 and the configured key, and the hub is triggered only after the insert.
            mdSQLScalarParamByConn(mdConst.mdGetSMSConnectString(), "INSERT INTO TSMSSend (bchid, cstid, SMSCreateDate, SMSCstName, SMSKey, SMSMsg, SMSPhoneNumber, SMSType) VALUES (@bchid, 0, GETDATE(), @name, @key, @msg, @tel, 0)",
                                   "@bchid", gnBchid, "@name", szName, "@key", gszSMSKeyCode, "@msg", szMsg, "@tel", szPhone)
            clsCommon.TriggerSendSMS()
        Catch ex As Exception
            ' A failure is logged and shown, but never thrown to the payment code that called
            ' this.
            clsCommon.LogException("frmOrder_Main_1.DoSendSMS.Error : ", ex, "")
            dlgMsgBox.ShowMsg(fParent, ex.Message, MsgBoxStyle.OkOnly)
        End Try
    End Sub

    ''' <summary>
    ''' Prints a sticker for each item of sale nTrnhdrid made in a kitchen that prints stickers
    ''' (print style 2): one per piece, with the bill number, the item and its properties.
    ''' </summary>
    Private Sub PrintSticker_2(ByVal nTrnhdrid As Integer)
        ' Without gbBillNumberOnSticker, no sticker is printed at all.
        If Not gbBillNumberOnSticker Then Exit Sub
        Try
            Dim dt As New DataTable
            mdSQLFillParam("SELECT trnhdrRcpStr, trndtlDesp1, trndtlDesp2, trndtlDesp3, trndtlQty, trndtlTakeAway FROM VTrnFull WHERE trnhdrid=@id AND ktnName IN (SELECT ktnName FROM TKitchen WHERE ktnPntStyle=2)",
                           dt, "@id", nTrnhdrid)
            Dim lstLabel As New List(Of String())
            For Each dr As DataRow In dt.Rows
                ' Part pieces round up: a quantity of 2.5 prints 3 stickers. A quantity of 0 or
                ' less prints none, since the loop then has no passes.
                Dim nQty As Integer = CInt(Math.Ceiling(mdUtil.mdVal(dr("trndtlQty"))))
                ' The properties are turned into a comma-separated text.
                Dim szProp As String = clsCommon.PropCodeToView(CStr(dr("trndtlDesp2") & ""), enumPropListType.Comma)
                For i As Integer = 1 To nQty
                    ' Each sticker holds the bill number, item, properties, and Desp3 with " (TA)"
                    ' for take-away.
                    lstLabel.Add({CStr(dr("trnhdrRcpStr") & ""), CStr(dr("trndtlDesp1") & ""), szProp, CStr(dr("trndtlDesp3") & "") & If(CBool(mdUtil.mdVal(dr("trndtlTakeAway"))), " (TA)", "")})
                Next
            Next
            ' With no stickers, no print job is started.
            If lstLabel.Count = 0 Then Exit Sub

            Dim nPage As Integer = 0
            Using doc As New PrintDocument
                Dim szPrinter As String = clsPrintDoc.GetPrinterName()
                ' An empty printer name leaves the PrintDocument's own printer.
                If szPrinter <> "" Then doc.PrinterSettings.PrinterName = szPrinter
                doc.DocumentName = "Sticker"
                ' StandardPrintController prints without the page-progress dialog that WinForms
                ' shows by default.
                doc.PrintController = New StandardPrintController
                ' PrintPage is raised once per sticker. nPage, captured by the lambda, picks the
                ' label, and HasMorePages asks for more until every label is printed.
                AddHandler doc.PrintPage, Sub(s As Object, e As PrintPageEventArgs)
                                              Dim a() As String = lstLabel(nPage)
                                              Dim y As Single = e.MarginBounds.Top
                                              Using fBig As New Font(If(gszFontName = "", "Arial", gszFontName), 11, FontStyle.Bold), fSmall As New Font(If(gszFontName = "", "Arial", gszFontName), 8)
                                                  ' The first line shows the bill number and the
                                                  ' sticker's place, such as "3/5" for the third of
                                                  ' five.
                                                  e.Graphics.DrawString(a(0) & "   " & (nPage + 1) & "/" & lstLabel.Count, fSmall, Brushes.Black, e.MarginBounds.Left, y) : y += fSmall.GetHeight(e.Graphics)
                                                  e.Graphics.DrawString(a(1), fBig, Brushes.Black, e.MarginBounds.Left, y) : y += fBig.GetHeight(e.Graphics)
                                                  ' Properties wrap in a box at most 220 wide and
                                                  ' three lines tall, and y moves on those three lines
                                                  ' only when properties exist.
                                                  If a(2) <> "" Then e.Graphics.DrawString(a(2), fSmall, Brushes.Black, New RectangleF(e.MarginBounds.Left, y, Math.Min(e.MarginBounds.Width, 220), fSmall.GetHeight(e.Graphics) * 3)) : y += fSmall.GetHeight(e.Graphics) * 3
                                                  ' A Desp3 that is blank or a single "-" is not
                                                  ' printed.
                                                  If a(3).Trim <> "" AndAlso a(3).Trim <> "-" Then e.Graphics.DrawString(a(3), fSmall, Brushes.Black, e.MarginBounds.Left, y)
                                              End Using
                                              nPage += 1
                                              e.HasMorePages = nPage < lstLabel.Count
                                          End Sub
                doc.Print()
            End Using
        Catch ex As Exception
            ' Sticker errors are only logged and never shown, so the sale flow carries on.
            clsCommon.LogException("frmOrder_Main_1.PrintSticker_2.Error : ", ex, "")
        End Try
    End Sub
#End Region

End Class

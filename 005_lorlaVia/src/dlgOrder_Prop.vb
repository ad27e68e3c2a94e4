' Modal dialog for editing one order line: its name, which price applies, its properties, and its
' take-away, no-send and use-point flags. The caller sets the public fields and shows the dialog.
' Shown creates the toggle-button states and calls DispDetail, which loads price and property
' rows, picks the current price, builds the tiles through ArrangeItemTile and fills the totals
' through CalPrice. Clicks on tiles and buttons update _szPriceName, _szPropCode and txtItemPrice,
' and each then calls CalPrice. On OK the dialog compares the edited values with their starting
' values, validates them, writes them back to the public fields and returns OK. If nothing changed
' it returns Cancel.
Imports DevExpress.XtraEditors

Public Class dlgOrder_Prop

    ''' <summary>
    ''' When set before the dialog is shown, Shown hides OK and relabels Cancel, so the dialog can
    ''' only end with Cancel.
    ''' </summary>
    Public _bReadOnly As Boolean = False

    ''' <summary>
    ''' True when an existing line is being edited. When False, OK always treats the line as
    ''' changed, and DispDetail selects the default price row and forces a zero quantity to 1.
    ''' </summary>
    Public _bEdit As Boolean = False
    ''' <summary>
    ''' Concatenated into the three DispDetail queries to load the item, its prices and its
    ''' properties.
    ''' </summary>
    Public _nItmId As Integer = 0
    Public _szItmName As String = ""
    ''' <summary>
    ''' LineOpenItem skips the menu queries. DispDetail then offers only a single "&lt;Other&gt;"
    ''' price row.
    ''' </summary>
    Public _nItmLineType As enumTrnDtlLineType = enumTrnDtlLineType.LineMn
    Public _szTaxCode As String = ""
    ''' <summary>
    ''' Assigning Nothing to a Decimal gives 0, so this and the other Decimal fields start at zero.
    ''' </summary>
    Public _decTaxPercent As Decimal = Nothing
    Public _bNoSend As Boolean = False
    Public _bTakeAway As Boolean = False
    Public _bUsePoint As Boolean = False
    ''' <summary>
    ''' Set from _szPriceName at the start of DispDetail. OK compares the two to tell whether a
    ''' different price was chosen.
    ''' </summary>
    Public _szInitPriceName As String = ""
    ''' <summary>
    ''' DispDetail replaces this with the first price row's type. UseRate prices are computed as
    ''' rate × weight + base. The value 0 adds the "&lt;Other&gt;" row, allows manual price entry
    ''' and enables the negative-price check in OK.
    ''' </summary>
    Public _nPriceType As enumMnItmPriceType = enumMnItmPriceType.MultiplePrice
    Public _szPriceName As String = ""
    Public _decQty As Decimal
    Public _decPrice As Decimal
    ''' <summary>
    ''' When positive, OK rejects the line if price × quantity exceeds it.
    ''' </summary>
    Public _decMaxPrice As Decimal = Nothing
    ''' <summary>
    ''' Set by OK only for UseRate items whose price box differs from _decPrice. It lets the dialog
    ''' return OK even when _bDirty stays False.
    ''' </summary>
    Public _bPriceRateChg As Boolean = False
    Public _decPriceRate As Decimal = Nothing
    Public _decPriceBase As Decimal = Nothing
    ''' <summary>
    ''' Supplied by the caller. When it is positive on a new UseRate line, DispDetail prices the
    ''' line from it without asking.
    ''' </summary>
    Public _decWeight As Decimal = Nothing
    ''' <summary>
    ''' Holds text rather than a number. It is appended to the weight in the generated price name
    ''' and used as the weight dialog's title.
    ''' </summary>
    Public _decPriceUnit As String = ""
    ''' <summary>
    ''' The use-point button is visible and its press is kept only when this is True and
    ''' _nPointRedeem is above zero.
    ''' </summary>
    Public _bShowUsePointBtn As Boolean = False
    Public _nPointRedeem As Integer = 0

    ''' <summary>
    ''' Supplied by the caller. OK compares it with _szPropCode to detect a property change.
    ''' </summary>
    Public _szPrevPropCode As String = ""
    ''' <summary>
    ''' Encoded property list, read and changed only through clsCommon helpers. Its contents drive
    ''' the txtProp text, the property total and the tile highlights.
    ''' </summary>
    Public _szPropCode As String = ""
    ''' <summary>
    ''' Written by OK. It is True for a new line or any change other than a UseRate price change.
    ''' </summary>
    Public _bDirty As Boolean = False

    Private _bInit As Boolean = False

    ''' <summary>
    ''' Filled by Merge in DispDetail. The row order sets the tile order, and row 0 decides the
    ''' price type.
    ''' </summary>
    Private _dtItmProp As DataTable = New DataTable
    Private _dtItmPrice As DataTable = New DataTable
    ''' <summary>
    ''' Id of the price row whose tile starts highlighted. The inserted "&lt;Other&gt;" row has id
    ''' 0, so a value of 0 highlights that row.
    ''' </summary>
    Private _nBtnPriceID As Integer = 0

    ''' <summary>
    ''' State object stored in the Tag of every price and property tile and of the three toggle
    ''' buttons. _bButtonPress tracks pressed state, and the colour fields let property tiles be
    ''' restored after deselection.
    ''' </summary>
    Private Class clsPropWindowArg
        Public _nType As Integer
        Public _nID As Integer
        Public _decPrice As Decimal
        Public _nPointRedeem As Integer
        Public _bButtonPress As Boolean
        Public _nForeColor As Integer
        Public _nBackColor As Integer
    End Class

    ''' <summary>
    ''' Runs the change checks in a fixed order, and each check is skipped once an earlier one has
    ''' found a change. The price check always runs, because a UseRate price change must set
    ''' _bPriceRateChg rather than mark the line dirty.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim blIsNeedProcess As Boolean = False

        If (Not _bEdit) Then
            ' Add new line, need to process
            blIsNeedProcess = True
        End If
        ' Check if certain property changed
        ' 1. take away
        If (Not blIsNeedProcess) Then
            ' Compares the button's live toggle state with the value the caller passed in. This
            ' relies on Shown having created the Tag.
            If (CType(btTakeAway.Tag, clsPropWindowArg)._bButtonPress <> _bTakeAway) Then
                blIsNeedProcess = True
            End If
        End If
        ' 2. no send
        If (Not blIsNeedProcess) Then
            If (CType(btNoSend.Tag, clsPropWindowArg)._bButtonPress <> _bNoSend) Then
                blIsNeedProcess = True
            End If
        End If
        ' 3. use redeem
        If (Not blIsNeedProcess) Then
            If (CType(btUsePoint.Tag, clsPropWindowArg)._bButtonPress <> _bUsePoint) Then
                blIsNeedProcess = True
            End If
        End If
        ' 4. Name change
        If (Not blIsNeedProcess) Then
            If (_szItmName <> txtName.Text) Then
                blIsNeedProcess = True
            End If
        End If
        ' 5. property change
        If (Not blIsNeedProcess) Then
            If (_szPropCode <> _szPrevPropCode) Then
                blIsNeedProcess = True
            End If
        End If
        ' 6. price name change
        If (Not blIsNeedProcess) Then
            If (_szInitPriceName <> _szPriceName) Then
                blIsNeedProcess = True
            End If
        End If
        ' 7. price change
        If (_nPriceType = enumMnItmPriceType.UseRate) Then
            If (_decPrice <> mdUtil.mdVal(txtItemPrice.Text)) Then
                _bPriceRateChg = True
            End If
        Else
            If (_decPrice <> mdUtil.mdVal(txtItemPrice.Text)) Then
                blIsNeedProcess = True
            End If
        End If
        ' Written before validation, so a rejected input leaves the dialog open with _bDirty
        ' already updated.
        _bDirty = blIsNeedProcess
        ' With nothing changed, pressing OK still returns Cancel, so the caller treats the line as
        ' untouched.
        If (Not blIsNeedProcess AndAlso Not _bPriceRateChg) Then
            DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        Else
            ' Check input data
            If (txtName.Text.Trim = "") Then
                MsgBox(mdTools.mdGetLangString("Global", "ItemNameCannotEmpty", ""), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly)
            Else
                ' Negative prices are refused only when the key code is not the fixed value,
                ' gnNegativeItemAmount is 0 and the price type is 0.
                If (clsKeyCode.GetKeyCode <> "K3yHt6") Then
                    If (gnNegativeItemAmount = 0) Then
                        If ((_nPriceType = 0) AndAlso (mdUtil.mdVal(txtItemPrice.Text.Trim) < 0)) Then
                            MsgBox(mdTools.mdGetLangString("Global", "PriceError", ""), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly)
                            Exit Sub
                        End If
                    End If
                End If
                ' Example: max 20.00, price 7.50 and quantity 3 give 22.50, which is over the
                ' limit, so the line is refused and the dialog stays open.
                If ((_decMaxPrice > 0) AndAlso (((mdUtil.mdVal(txtItemPrice.Text.Trim) * _decQty)) > _decMaxPrice)) Then
                    MsgBox(mdTools.mdGetLangString("Global", "CannotAddSetMenuMaximumPriceReached", ""), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly)
                    Exit Sub
                End If
                ' Values are copied back to the public fields only after every validation has
                ' passed, so the caller reads them only on OK.
                _szItmName = txtName.Text.Trim
                _bTakeAway = CType(btTakeAway.Tag, clsPropWindowArg)._bButtonPress
                _bNoSend = CType(btNoSend.Tag, clsPropWindowArg)._bButtonPress
                ' A use-point press is kept only when the button could be shown. Otherwise the
                ' flag is cleared whatever the toggle shows.
                If ((_bShowUsePointBtn) AndAlso (_nPointRedeem > 0)) Then
                    _bUsePoint = CType(btUsePoint.Tag, clsPropWindowArg)._bButtonPress
                Else
                    _bUsePoint = False
                End If
                DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Applies the culture, turns on event logging and sets up the tile panel. Any failure is
    ''' logged and the dialog closes with Cancel.
    ''' </summary>
    Private Sub dlgOrder_Prop_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Property"

        mdTools.mdChgCulture(Me, GetType(dlgOrder_Prop))
        mdUtil.mdEventLogging(Me, True)

        Try

            ' Mode 1 makes the dialog cover the main form's bounds exactly.
            If gnPropScreenMode = 1 Then
                Me.SetBounds(fMain.Bounds.Left, fMain.Bounds.Top, fMain.Bounds.Right - fMain.Bounds.Left, fMain.Bounds.Bottom - fMain.Bounds.Top)
            End If

            ' Main property tile
            Me.pnlTile.AllowDrag = False : Me.pnlTile.AllowDrop = False
            Me.pnlTile.ScrollMode = TileControlScrollMode.TouchScrollBar
            Me.pnlTile.IndentBetweenItems = 5
            Me.pnlTile.ItemCheckMode = TileItemCheckMode.None
            Me.pnlTile.AnimateArrival = False
            Me.pnlTile.LayoutMode = TileControlLayoutMode.Default
            Me.pnlTile.Orientation = System.Windows.Forms.Orientation.Vertical
            Me.pnlTile.HorizontalContentAlignment = DevExpress.Utils.HorzAlignment.Near
            Me.pnlTile.VerticalContentAlignment = DevExpress.Utils.VertAlignment.Top
            Me.pnlTile.ColumnCount = 0
            Me.pnlTile.ItemPadding = New System.Windows.Forms.Padding(8)
            Me.pnlTile.Padding = New System.Windows.Forms.Padding(3)
            Me.pnlTile.IndentBetweenGroups = 10
            Me.pnlTile.ItemBorderVisibility = TileItemBorderVisibility.Never

        Catch ex As Exception
            clsCommon.LogException("dlgOrder_Prop_Load.Error : ", ex, "")
            MsgBox("dlgOrder_Prop_Load.Error : " & ex.Message, MsgBoxStyle.Critical)
            DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Creates the Tag state for the three toggle buttons before DispDetail and CalPrice run. OK
    ''' and the toggle handlers cast these Tags, so they depend on this having run.
    ''' </summary>
    Private Sub dlgOrder_Prop_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Try
            ' Paired with ResumeLayout in Finally, so layout resumes even when an error closes the
            ' dialog.
            Me.SuspendLayout()

            ' Take away button
            btTakeAway.Tag = New clsPropWindowArg
            CType(btTakeAway.Tag, clsPropWindowArg)._bButtonPress = _bTakeAway
            If (_bTakeAway) Then
                btTakeAway.BackgroundImage = My.Resources.ResourceManager.GetObject("img_bt_5")
            Else
                btTakeAway.BackgroundImage = My.Resources.ResourceManager.GetObject("img_bt_3")
            End If
            btTakeAway.BackgroundImageLayout = ImageLayout.Stretch
            btTakeAway.ForeColor = Color.White

            ' No Send Button
            btNoSend.Tag = New clsPropWindowArg
            CType(btNoSend.Tag, clsPropWindowArg)._bButtonPress = _bNoSend
            If (_bNoSend) Then
                btNoSend.BackgroundImage = My.Resources.ResourceManager.GetObject("img_bt_5")
            Else
                btNoSend.BackgroundImage = My.Resources.ResourceManager.GetObject("img_bt_3")
            End If
            btNoSend.BackgroundImageLayout = ImageLayout.Stretch
            btNoSend.ForeColor = Color.White

            ' Use Point
            btUsePoint.Tag = New clsPropWindowArg
            CType(btUsePoint.Tag, clsPropWindowArg)._bButtonPress = _bUsePoint
            If (CType(btUsePoint.Tag, clsPropWindowArg)._bButtonPress) Then
                btUsePoint.BackgroundImage = My.Resources.ResourceManager.GetObject("img_bt_5")
            Else
                btUsePoint.BackgroundImage = My.Resources.ResourceManager.GetObject("img_bt_3")
            End If
            btUsePoint.BackgroundImageLayout = ImageLayout.Stretch
            btUsePoint.ForeColor = Color.White

            ' Display detail
            DispDetail()

            ' Display use point button
            DisplayUsePointBtn()

            ' The amount boxes are read-only. The item price changes only through price tiles or
            ' the PriceOther dialogs.
            txtItemPrice.ReadOnly = True
            txtPropPrice.ReadOnly = True
            txtLineAmt.ReadOnly = True
            ' Bit test on the user level. Without the item-name bit, the name cannot be edited.
            If ((glUsrLevel And enumUsrLevel.LevelCanEditItemName) <> enumUsrLevel.LevelCanEditItemName) Then
                txtName.ReadOnly = True
            End If

            ' Form button Action
            If (_bReadOnly) Then
                Me.OK_Button.Visible = False
                Me.Cancel_Button.Text = mdTools.mdGetLangString(Me.Name, "Close", "")
            End If

            ' Focus ends on the price box after the selection calls.
            txtItemPrice.SelectAll()
            txtProp.SelectAll()
            txtItemPrice.Focus()

            _bInit = True

        Catch ex As Exception
            clsCommon.LogException("dlgOrder_Prop_Shown.Error : ", ex, "")
            MsgBox("dlgOrder_Prop_Shown.Error : " & ex.Message, MsgBoxStyle.Critical)
            DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        Finally
            Me.ResumeLayout()
        End Try
    End Sub

    Private Sub dlgOrder_Prop_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

#Region "Main Function Related"

    Public Sub MnItmClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub DisplayUsePointBtn()
        btUsePoint.Visible = _bShowUsePointBtn AndAlso (_nPointRedeem > 0)
    End Sub

    ''' <summary>
    ''' Has three paths: open items, UseRate items and the other price types. Each path leaves
    ''' _dtItmPrice, _szPriceName, _nPointRedeem and txtItemPrice consistent, then builds the tiles
    ''' and computes totals. Errors are logged and rethrown, so Shown closes the dialog with Cancel.
    ''' </summary>
    Public Sub DispDetail()
        Dim lds As DataSet = New DataSet
        Dim lszSQL As String

        Try
            _szInitPriceName = _szPriceName
            txtName.Text = _szItmName
            ' Open items do not query the menu. TOP 0 fetches only the view's columns, so the
            ' table gets the right schema, and then a single "<Other>" row is added.
            If _nItmLineType = enumTrnDtlLineType.LineOpenItem Then
                txtItemPrice.Text = _decPrice.ToString("#,##0.00##;-#,##0.00##")
                mdSqlComm.mdSQLFillData(" Select TOP 0 * from VMapItmPrice ; " & vbNewLine, lds, False, Nothing)
                _dtItmPrice.Merge(lds.Tables(0))
                Dim drNew As DataRow = _dtItmPrice.NewRow
                drNew("mnPriceid") = "0"
                drNew("mnPriceName") = "<Other>"
                drNew("mapItmPriceType") = enumMnItmPriceType.MultiplePrice
                drNew("mapItmPricePrice") = 0
                drNew("mapItmPricePointRedeem") = 0
                drNew("mapItmPriceDefault") = False
                _dtItmPrice.Rows.InsertAt(drNew, 0)
                _dtItmPrice.AcceptChanges()
            Else
                ' Load Menu item basic data
                lszSQL = " Select * from VMnItem where mnitmid=" & _nItmId & "; " & vbNewLine & _
                         " Select * from VMapItmPrice where mnitmid=" & _nItmId & " Order by mnPriceIndex; " & vbNewLine & _
                         " Select * from VMapItmProp where mnitmid=" & _nItmId & " Order by mnpropIndex; " & vbNewLine
                mdSqlComm.mdSQLFillData(lszSQL, lds, False, Nothing)

                _dtItmPrice.Merge(lds.Tables(1)) ' Item price
                _dtItmProp.Merge(lds.Tables(2)) ' Item Property Setting

                ' With SST, tax comes from the item row, and a null code becomes an empty string.
                ' With GST, a fixed "SR" code and 0 percent are used. With neither, the caller's
                ' values are kept.
                If gbUseSST Then
                    _szTaxCode = If(lds.Tables(0)(0)("sstaccCode") Is System.DBNull.Value, "", lds.Tables(0)(0)("sstaccCode"))
                    _decTaxPercent = mdUtil.mdVal(lds.Tables(0)(0)("sstaccPercent"))
                ElseIf (gbUseGST) Then
                    _szTaxCode = "SR"
                    _decTaxPercent = 0
                End If

                ' Reads row 0 without checking the count. An item with no price rows throws here
                ' and ends up cancelling the dialog through Shown.
                _nPriceType = _dtItmPrice.Rows(0)("mapItmPriceType")
                ' For rate pricing, points are never used. Row 0 is renamed "<Other>" so its tile
                ' opens the weight dialog through Price_ItemClick.
                If (_nPriceType = enumMnItmPriceType.UseRate) Then
                    _bUsePoint = False
                    _nPointRedeem = 0
                    _decPriceRate = _dtItmPrice.Rows(0)("mapItmPriceRate")
                    _decPriceBase = _dtItmPrice.Rows(0)("mapItmPriceBase")
                    _decPriceUnit = _dtItmPrice.Rows(0)("mapItmPriceUnit")

                    _dtItmPrice.Rows(0)("mnPriceName") = "<Other>"
                    _dtItmPrice.Rows(0)("mapItmPricePointRedeem") = 0

                    ' When the registry value is "1", the weight dialog opens at once instead of
                    ' using a preset weight.
                    If (mdRegistry.mdRegGetLocalMachineString("ScalerReading", "0") = "1") Then
                        PriceOther()
                    Else
                        If (_bEdit) Then
                            txtItemPrice.Text = _decPrice.ToString("#,##0.00##;-#,##0.00##")
                        ElseIf (_decWeight > 0) Then
                            ' Example: weight 1.5, unit "kg", rate 10 and base 2 give the name
                            ' "1.5kgx10" and the price 10 × 1.5 + 2 = 17.00.
                            _szPriceName = _decWeight & _decPriceUnit & "x" & _decPriceRate.ToString("##0.####")
                            txtItemPrice.Text = ((_decPriceRate * _decWeight) + _decPriceBase).ToString("#,##0.00;-#,##0.00")
                        Else
                            ' Per the note in ArrangeItemTile, -1000 marks a rate price that still
                            ' has to be entered, and it keeps the "<Other>" tile enabled.
                            txtItemPrice.Text = CDec(-1000).ToString("#,##0.00;-#,##0.00")
                        End If
                    End If
                Else
                    ' Type 0 gets an "<Other>" row at index 0 with id 0. Its price cell later
                    ' holds a manually entered price so that tile reflects it.
                    If (_nPriceType = 0) Then

                        Dim drNew As DataRow = _dtItmPrice.NewRow
                        drNew("mnPriceid") = "0"
                        drNew("mnPriceName") = "<Other>"
                        drNew("mapItmPriceType") = enumMnItmPriceType.MultiplePrice
                        drNew("mapItmPricePrice") = 0
                        drNew("mapItmPricePointRedeem") = 0
                        drNew("mapItmPriceDefault") = False
                        _dtItmPrice.Rows.InsertAt(drNew, 0)
                        _dtItmPrice.AcceptChanges()

                        _nBtnPriceID = 0
                        ' When editing, the saved price is matched first by name
                        ' (case-insensitive), then by exact price, and otherwise falls back to
                        ' "<Other>" with the typed price.
                        If (_bEdit) Then
                            txtItemPrice.Text = _decPrice.ToString("#,##0.00;-#,##0.00")

                            ' If the saved name is "<Other>", row 0 matches but its id is 0. The
                            ' price search below still runs and can switch to a listed row with
                            ' the same price.
                            If (_szPriceName <> "") Then
                                For iLoop As Integer = 0 To _dtItmPrice.Rows.Count - 1
                                    If (_szPriceName.ToLower = _dtItmPrice.Rows(iLoop).Item("mnPriceName").ToString.ToLower) Then
                                        _nBtnPriceID = _dtItmPrice.Rows(iLoop).Item("mnPriceid")
                                        _szPriceName = _dtItmPrice.Rows(iLoop).Item("mnPriceName")
                                        _nPointRedeem = mdUtil.mdVal(_dtItmPrice.Rows(iLoop).Item("mapItmPricePointRedeem"))
                                        Exit For
                                    End If
                                Next
                            End If
                            If (_nBtnPriceID = 0) Then
                                For iLoop As Integer = 0 To _dtItmPrice.Rows.Count - 1
                                    ' Example: rows "<Other>" 0.00, Small 5.00 and Large 7.00 with
                                    ' a price of 5.00 and no name match select Small, and it takes
                                    ' Small's point value.
                                    If (_dtItmPrice.Rows(iLoop).Item("mapItmPricePrice") = mdUtil.mdVal(txtItemPrice.Text)) Then
                                        _nBtnPriceID = _dtItmPrice.Rows(iLoop).Item("mnPriceid")
                                        _szPriceName = _dtItmPrice.Rows(iLoop).Item("mnPriceName")
                                        _nPointRedeem = mdUtil.mdVal(_dtItmPrice.Rows(iLoop).Item("mapItmPricePointRedeem"))
                                        Exit For
                                    End If
                                Next
                            End If
                            If (_nBtnPriceID = 0) Then
                                _szPriceName = "<Other>" : _nPointRedeem = 0
                                _dtItmPrice.Rows(0).Item("mapItmPricePrice") = mdUtil.mdVal(txtItemPrice.Text)
                            End If
                        Else
                            ' A new line starts with an empty price and takes the first row
                            ' flagged as default. If none is flagged, _nBtnPriceID stays 0 and the
                            ' "<Other>" tile is highlighted with no price.
                            txtItemPrice.Text = ""
                            For iLoop As Integer = 0 To _dtItmPrice.Rows.Count - 1
                                If (_dtItmPrice.Rows(iLoop).Item("mapItmPriceDefault") = True) Then
                                    _nBtnPriceID = _dtItmPrice.Rows(iLoop).Item("mnPriceid")
                                    _szPriceName = _dtItmPrice.Rows(iLoop).Item("mnPriceName")
                                    _nPointRedeem = mdUtil.mdVal(_dtItmPrice.Rows(iLoop).Item("mapItmPricePointRedeem"))
                                    txtItemPrice.Text = CType(_dtItmPrice.Rows(iLoop).Item("mapItmPricePrice"), Decimal).ToString("#,##0.00;-#,##0.00")
                                    Exit For
                                End If
                            Next

                            If (_decQty = 0) Then
                                _decQty = 1
                            End If
                        End If
                    End If
                End If
            End If

            ' Arrange tile item
            ArrangeItemTile()

            ' call CalPrice
            CalPrice()

        Catch ex As Exception
            clsCommon.LogException("dlgOrder_Prop.DispDetail.Error : ", ex, "")
            Throw
        End Try
    End Sub

#End Region

#Region "Tile Grouping"

    ''' <summary>
    ''' Builds the price tiles (single selection) and the property tiles, sizing them from the panel
    ''' width and the configured column count, then marks the selected properties through
    ''' Prop_Refresh.
    ''' </summary>
    Private Sub ArrangeItemTile()
        Dim lnItmFontSize As Integer
        Dim lnItmColNum As Integer
        Dim lnItmColWidth As Integer
        Dim iLoop As Integer
        Dim ldrPropPrice As DataRow
        Dim ldrItmProp As DataRow
        Dim litItmProp As TileItem
        Dim litPropPrice As TileItem

        Try
            lnItmFontSize = gnPropFontSize
            lnItmColNum = gnPropColNum
            ' Example: panel width 606, 3 columns and an indent of 5 give (600 / 3) − 10 = 190 per
            ' column, so ItemSize becomes 95.
            lnItmColWidth = Int((Me.pnlTile.Width - 6) / lnItmColNum - (2 * pnlTile.IndentBetweenItems))
            pnlTile.ItemSize = Int(lnItmColWidth / 2)

            ' Add Price tile item group 1
            tilePrice.Items.Clear()
            For iLoop = 0 To _dtItmPrice.Rows.Count - 1
                ldrPropPrice = _dtItmPrice.Rows(iLoop)
                litPropPrice = New TileItem()

                With litPropPrice
                    .Name = ldrPropPrice("mnPriceName")
                    ' The tile name keeps the raw price name, which Price_ItemClick compares with
                    ' "<Other>". The text may be a translated label.
                    .Text = mdTools.mdGetLangString(Me.Name, ldrPropPrice("mnPriceName"), ldrPropPrice("mnPriceName"))
                    .TextAlignment = TileItemContentAlignment.MiddleCenter
                    .ItemSize = TileItemSize.Wide
                    .BackgroundImageScaleMode = TileItemImageScaleMode.Stretch
                    .Enabled = True

                    .Tag = New clsPropWindowArg()
                    CType(.Tag, clsPropWindowArg)._nType = ldrPropPrice("mapItmPriceType")
                    CType(.Tag, clsPropWindowArg)._nID = ldrPropPrice("mnPriceid")
                    CType(.Tag, clsPropWindowArg)._decPrice = ldrPropPrice("mapItmPricePrice")
                    CType(.Tag, clsPropWindowArg)._nPointRedeem = mdUtil.mdVal(_dtItmPrice.Rows(iLoop).Item("mapItmPricePointRedeem"))

                    ' Only the tile whose id equals _nBtnPriceID starts pressed. Every id-0 row
                    ' matches when _nBtnPriceID is 0.
                    CType(.Tag, clsPropWindowArg)._bButtonPress = (_nBtnPriceID = ldrPropPrice("mnPriceid"))

                    CType(.Tag, clsPropWindowArg)._nForeColor = Color.White.ToArgb
                    CType(.Tag, clsPropWindowArg)._nBackColor = Color.FromArgb(44, 44, 44).ToArgb

                    .AppearanceItem.Normal.Font = New Font(gszFontName, lnItmFontSize, FontStyle.Bold)
                    .AppearanceItem.Normal.BackColor = Color.FromArgb(44, 44, 44)
                    .AppearanceItem.Normal.ForeColor = Color.White
                    If (CType(.Tag, clsPropWindowArg)._bButtonPress) Then
                        .BackgroundImage = My.Resources.ResourceManager.GetObject("img_bt_2")
                    Else
                        If (.BackgroundImage IsNot Nothing) Then
                            .BackgroundImage.Dispose()
                            .BackgroundImage = Nothing
                        End If
                    End If

                    ' Users without the price-edit bit cannot use the "<Other>" tile. The
                    ' exception is a rate item still showing the -1000 marker, which must stay
                    ' clickable so a price can be entered.
                    If (_nPriceType <> enumMnItmPriceType.UseRate OrElse mdUtil.mdVal(txtItemPrice.Text) <> -1000) Then
                        ' Check hide price or allow use default price at price change
                        'note:
                        'If   current priceType = UseRate and price = -1000, means 
                        ' This Item price is not correct , Need entry new price
                        ' So, can't disable button even glUsrLevel = LevelCanEditItemPrice
                        If ((glUsrLevel And enumUsrLevel.LevelCanEditItemPrice) = 0) AndAlso (ldrPropPrice("mnPriceName") = "<Other>") Then
                            .Enabled = False
                        End If
                    End If

                    AddHandler .ItemClick, AddressOf Price_ItemClick
                End With

                tilePrice.Items.Add(litPropPrice)
            Next

            'Add Property tile item group 2
            tileProp1.Items.Clear()
            For iLoop = 0 To _dtItmProp.Rows.Count - 1
                ldrItmProp = _dtItmProp.Rows(iLoop)
                litItmProp = New TileItem()

                With litItmProp
                    .Name = ldrItmProp("mnpropName")
                    .Text = ldrItmProp("mnpropName")

                    .TextAlignment = TileItemContentAlignment.MiddleCenter
                    .ItemSize = TileItemSize.Wide
                    .BackgroundImageScaleMode = TileItemImageScaleMode.Stretch

                    .Tag = New clsPropWindowArg()
                    CType(.Tag, clsPropWindowArg)._nType = ldrItmProp("mnpropType")
                    CType(.Tag, clsPropWindowArg)._nID = ldrItmProp("mnpropid")
                    CType(.Tag, clsPropWindowArg)._decPrice = ldrItmProp("mnpropPrice")
                    CType(.Tag, clsPropWindowArg)._nForeColor = ldrItmProp("mnpropForeColor")
                    CType(.Tag, clsPropWindowArg)._nBackColor = ldrItmProp("mnpropBackColor")

                    .AppearanceItem.Normal.Font = New Font(gszFontName, lnItmFontSize, FontStyle.Bold)
                    ' A stored back colour of 0 means the default dark tile with white text.
                    ' Prop_Refresh and Prop_ItemClick use the same rule when restoring colours.
                    If (ldrItmProp("mnpropBackColor") = 0) Then
                        .AppearanceItem.Normal.BackColor = Color.FromArgb(44, 44, 44)
                        .AppearanceItem.Normal.ForeColor = Color.FromArgb(255, 255, 255)
                    Else
                        .AppearanceItem.Normal.BackColor = Color.FromArgb(ldrItmProp("mnpropBackColor"))
                        .AppearanceItem.Normal.ForeColor = Color.FromArgb(ldrItmProp("mnpropForeColor"))
                    End If

                    AddHandler .ItemClick, AddressOf Prop_ItemClick
                End With

                tileProp1.Items.Add(litItmProp)
            Next

            ' Refresh Prop if any
            Prop_Refresh()

        Catch ex As Exception
            clsCommon.LogException("ArrangeItemTile.Error : ", ex, "")
            Throw
        End Try
    End Sub

#End Region

#Region "Price/Property Tile Action"

    ''' <summary>
    ''' Shows the property list, the property total and the line amount. Example: properties 1.50
    ''' and item 10.00 give 11.50. With the use-point toggle pressed, the line amount is just 1.50.
    ''' Errors are only logged.
    ''' </summary>
    Private Sub CalPrice()
        Dim ldecPropPrice As Decimal

        Try
            ' Price Code to txtProp
            txtProp.Text = clsCommon.PropCodeToView(_szPropCode, enumPropListType.Comma)

            ' Total Property Price to txtPropPrice
            ldecPropPrice = clsCommon.PropCodeToPrice(_szPropCode)
            txtPropPrice.Text = ldecPropPrice.ToString("#,##0.00;-#,##0.00")

            ' Total Item + Property Price to txtLineAmt
            If (btUsePoint.Tag IsNot Nothing) AndAlso (CType(btUsePoint.Tag, clsPropWindowArg)._bButtonPress) Then
                txtLineAmt.Text = ldecPropPrice.ToString("#,##0.00;-#,##0.00")
            Else
                txtLineAmt.Text = CDec(CType(ldecPropPrice, Double) + mdUtil.mdVal(txtItemPrice.Text)).ToString("#,##0.00;-#,##0.00")
            End If

        Catch ex As Exception
            clsCommon.LogException("dlgOrder_Prop.CalPrice.Error : ", ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Clears every property tile's highlight and colours, then re-highlights the select-type tiles
    ''' named in _szPropCode. Names with no matching tile get a new tile, so properties added in an
    ''' earlier session reappear.
    ''' </summary>
    Private Sub Prop_Refresh()
        Dim lblnFound As Boolean
        ' Holds 101 names. If the property code yields more, CopyTo throws, and the error is
        ' logged and rethrown.
        Dim laszPropName(100) As String
        Dim lhsPropName As Hashtable

        Try
            ' Search each pressed button and clear the flag
            For iLoop As Integer = 0 To tileProp1.Items.Count - 1
                With tileProp1.Items(iLoop)
                    If (.BackgroundImage IsNot Nothing) Then
                        .BackgroundImage.Dispose()
                        .BackgroundImage = Nothing
                    End If

                    If CType(.Tag, clsPropWindowArg)._nBackColor = 0 Then
                        tileProp1.Items(iLoop).AppearanceItem.Normal.BackColor = Color.FromArgb(44, 44, 44)
                        tileProp1.Items(iLoop).AppearanceItem.Normal.ForeColor = Color.FromArgb(255, 255, 255)
                    Else
                        tileProp1.Items(iLoop).AppearanceItem.Normal.BackColor = Color.FromArgb(CType(.Tag, clsPropWindowArg)._nBackColor)
                        tileProp1.Items(iLoop).AppearanceItem.Normal.ForeColor = Color.FromArgb(CType(.Tag, clsPropWindowArg)._nForeColor)
                    End If
                End With
            Next

            ' Retrieve the property name selected
            lhsPropName = clsCommon.PropCodeToListText(_szPropCode)
            ' Hashtable key order is not defined, so new tiles for unmatched names can be appended
            ' in any order.
            lhsPropName.Keys.CopyTo(laszPropName, 0)
            For iLoop As Integer = 0 To lhsPropName.Count - 1
                lblnFound = False
                For iLoop2 As Integer = 0 To tileProp1.Items.Count - 1
                    With tileProp1.Items(iLoop2)
                        ' Matching is on trimmed text and is case-sensitive, unlike the lower-case
                        ' duplicate check in btPropAdd.
                        If (.Text.Trim = laszPropName(iLoop).Trim) Then
                            lblnFound = True

                            ' Only type 0 tiles show a pressed state. Repeatable types stay plain
                            ' even when present in the code.
                            If (CType(.Tag, clsPropWindowArg)._nType = 0) Then
                                .BackgroundImage = My.Resources.ResourceManager.GetObject("img_bt_2")
                                .AppearanceItem.Normal.ForeColor = Color.FromArgb(255, 255, 255)
                            End If

                            Exit For
                        End If
                    End With
                Next

                If (Not lblnFound) Then
                    ' Property not exist, add new property button into tile
                    Prop_AddNew(laszPropName(iLoop).Trim(), lhsPropName(laszPropName(iLoop).Trim))
                End If
            Next

        Catch ex As Exception
            clsCommon.LogException("dlgOrder_Prop.Prop_Refresh.Error : ", ex, "")
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' "&lt;Other&gt;" is highlighted only if PriceOther returns True, so a cancelled entry leaves
    ''' the previous selection and price unchanged.
    ''' </summary>
    Private Sub Price_ItemClick(ByVal sender As System.Object, ByVal e As TileItemEventArgs)
        Try
            ' highlight the pressed price button
            If e.Item.Name = "<Other>" Then
                ' For price, but the <other> special one.
                If PriceOther() Then Price_OnSelected(CType(e.Item, TileItem))
            Else
                ' Stores the displayed, possibly translated text. On re-edit, DispDetail matches
                ' this against mnPriceName and falls back to matching by price if the text
                ' differs.
                _szPriceName = e.Item.Text
                _nPointRedeem = CType(e.Item.Tag, clsPropWindowArg)._nPointRedeem
                txtItemPrice.Text = (CType(e.Item.Tag, clsPropWindowArg)._decPrice).ToString("#,##0.00;-#,##0.00")
                Price_OnSelected(CType(e.Item, TileItem))
                DisplayUsePointBtn()
                CalPrice()
            End If
        Catch ex As Exception
            clsCommon.LogException("dlgOrder_Prop.Price_ItemClick.Error : ", ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Keeps single selection: only the chosen tile is pressed and highlighted, and the others are
    ''' cleared.
    ''' </summary>
    Private Sub Price_OnSelected(ByVal selected As TileItem)
        Try
            For iLoop As Integer = 0 To Me.tilePrice.Items.Count - 1
                Dim it As TileItem = tilePrice.Items(iLoop)
                If it.Equals(selected) Then
                    CType(it.Tag, clsPropWindowArg)._bButtonPress = True
                    it.BackgroundImage = My.Resources.ResourceManager.GetObject("img_bt_2") ' blue
                Else
                    CType(it.Tag, clsPropWindowArg)._bButtonPress = False
                    If it.BackgroundImage IsNot Nothing Then
                        it.BackgroundImage.Dispose()
                        it.BackgroundImage = Nothing
                    End If
                End If
            Next
        Catch ex As Exception
            clsCommon.LogException("dlgOrder_Prop.Price_OnSelected.Error : ", ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Type 0 toggles the property in or out of _szPropCode. Types 1 and 2 add it again on each
    ''' click, and type 3 adds it through the plus variant. Other types return before CalPrice, so
    ''' nothing changes.
    ''' </summary>
    Private Sub Prop_ItemClick(ByVal sender As System.Object, ByVal e As TileItemEventArgs)
        Dim sPropWindowArg As clsPropWindowArg
        Dim szPropName As String
        Dim lblnFound As Boolean

        Try
            sPropWindowArg = CType(e.Item.Tag, clsPropWindowArg)
            ' The image is cleared first, so only the type 0 add path leaves a tile highlighted.
            If (e.Item.BackgroundImage IsNot Nothing) Then
                e.Item.BackgroundImage.Dispose()
                e.Item.BackgroundImage = Nothing
            End If

            szPropName = e.Item.Text
            lblnFound = clsCommon.PropIsContainCode(_szPropCode, szPropName)
            Select Case sPropWindowArg._nType
                Case 0  ' Select type
                    If (lblnFound) Then
                        ' Remove selection
                        clsCommon.PropRemoveCode(_szPropCode, szPropName)

                        ' Set back to original colour
                        If sPropWindowArg._nBackColor = 0 Then
                            e.Item.AppearanceItem.Normal.BackColor = Color.FromArgb(44, 44, 44)
                            e.Item.AppearanceItem.Normal.ForeColor = Color.FromArgb(255, 255, 255)
                        Else
                            e.Item.AppearanceItem.Normal.BackColor = Color.FromArgb(sPropWindowArg._nBackColor)
                            e.Item.AppearanceItem.Normal.ForeColor = Color.FromArgb(sPropWindowArg._nForeColor)

                        End If
                    Else
                        clsCommon.PropAddToCode(_szPropCode, szPropName, sPropWindowArg._decPrice)
                        e.Item.BackgroundImage = My.Resources.ResourceManager.GetObject("img_bt_2")
                        e.Item.AppearanceItem.Normal.ForeColor = Color.FromArgb(255, 255, 255)
                    End If
                Case 1, 2  ' Normal type and to be free type, Allow multiple select
                    clsCommon.PropAddToCode(_szPropCode, szPropName, sPropWindowArg._decPrice)

                Case 3  ' Add & Add type
                    clsCommon.PropAddPlusToCode(_szPropCode, szPropName, sPropWindowArg._decPrice)
                Case Else
                    Exit Sub

            End Select
            CalPrice()

        Catch ex As Exception
            clsCommon.LogException("dlgOrder_Prop.Prop_ItemClick.Error : ", ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Passes the existing tile names, trimmed and lower-cased, for the duplicate check. It then
    ''' creates a highlighted type 0 tile and adds the property to the code. An empty name or a
    ''' cancel changes nothing.
    ''' </summary>
    Private Sub btPropAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPropAdd.Click
        Dim dlgOrder_PropAdd1 As dlgOrder_PropAdd

        Try
            dlgOrder_PropAdd1 = New dlgOrder_PropAdd
            dlgOrder_PropAdd1._FormType = dlgOrder_PropAdd.enumFormType.TypeProp

            ' Generate existing property list to check if duplicate
            For iLoop As Integer = 0 To tileProp1.Items.Count - 1
                dlgOrder_PropAdd1._szExistProp.Add(tileProp1.Items(iLoop).Text.Trim.ToLower)
            Next

            If dlgOrder_PropAdd1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                ' Get the add-on property
                If dlgOrder_PropAdd1._szProp.Trim = "" Then Exit Sub

                ' Create new property item
                ' Set as none-selection type
                Prop_AddNew(dlgOrder_PropAdd1._szProp, dlgOrder_PropAdd1._decPrice)
                clsCommon.PropAddToCode(_szPropCode, dlgOrder_PropAdd1._szProp, dlgOrder_PropAdd1._decPrice)

                ' Update total price
                CalPrice()
            End If

        Catch ex As Exception
            clsCommon.LogException("dlgOrder_Prop.btPropAdd_Click.Error : ", ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Removes only the last entry in the property code. Because the removed tile isn't known here,
    ''' Prop_Refresh redraws all highlights before the total is recomputed.
    ''' </summary>
    Private Sub btPropBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPropBack.Click
        Try
            ' Clear the last property
            If (_szPropCode = "") Then
                ' Nothing to remove
                Exit Sub
            End If
            clsCommon.PropRemoveLastCode(_szPropCode)

            ' Refresh Property Screen
            Prop_Refresh()

            ' Refresh total 
            CalPrice()

        Catch ex As Exception
            clsCommon.LogException("dlgOrder_Prop.btPropBack_Click.Error : ", ex, "")
        End Try
    End Sub


    ''' <summary>
    ''' New tiles are type 0 with id 0 and start highlighted, so a later click removes them from the
    ''' code. They use the default dark colours.
    ''' </summary>
    Private Sub Prop_AddNew(ByVal szName As String, ByVal decPrice As Decimal)
        Dim litItmProp As TileItem
        Try
            litItmProp = New TileItem()
            With litItmProp
                .Name = szName
                .Text = szName

                .TextAlignment = TileItemContentAlignment.MiddleCenter
                .ItemSize = TileItemSize.Wide
                .BackgroundImage = My.Resources.ResourceManager.GetObject("img_bt_2")
                .BackgroundImageScaleMode = TileItemImageScaleMode.Stretch

                .Tag = New clsPropWindowArg()
                CType(.Tag, clsPropWindowArg)._nType = 0
                CType(.Tag, clsPropWindowArg)._nID = 0
                CType(.Tag, clsPropWindowArg)._decPrice = decPrice
                CType(.Tag, clsPropWindowArg)._nForeColor = Color.White.ToArgb
                CType(.Tag, clsPropWindowArg)._nBackColor = Color.FromArgb(44, 44, 44).ToArgb

                .AppearanceItem.Normal.Font = New Font(gszFontName, gnPropFontSize, FontStyle.Bold)
                .AppearanceItem.Normal.BackColor = Color.FromArgb(44, 44, 44)
                .AppearanceItem.Normal.ForeColor = Color.White

                AddHandler .ItemClick, AddressOf Prop_ItemClick
            End With
            tileProp1.Items.Add(litItmProp)
        Catch ex As Exception
            clsCommon.LogException("dlgOrder_Prop.Prop_AddNew.Error : ", ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the user confirms. Type 0 asks for a price directly. Other types ask
    ''' for a weight and rate and compute rate × weight + base, also building the price name. Points
    ''' are cleared in both cases.
    ''' </summary>
    Private Function PriceOther() As Boolean
        PriceOther = False

        Dim dlgOrder_Qty2 As dlgOrder_Qty
        Dim dlgOrder_PriceRate1 As dlgOrder_PriceRate

        Try
            If (_nPriceType = 0) Then
                dlgOrder_Qty2 = New dlgOrder_Qty
                dlgOrder_Qty2._Type = dlgOrder_Qty.enumFormType.FormPrice
                dlgOrder_Qty2.txtQty.Text = mdUtil.mdVal(txtItemPrice.Text).ToString("#,##0.00;-#,##0.00")
                dlgOrder_Qty2.lbTitle.Text = "Price"
                If dlgOrder_Qty2.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    _szPriceName = "<Other>" : _nPointRedeem = 0
                    txtItemPrice.Text = mdUtil.mdVal(dlgOrder_Qty2.txtQty.Text).ToString("#,##0.00;-#,##0.00")
                    DisplayUsePointBtn()
                    CalPrice()
                    PriceOther = True
                End If
                dlgOrder_Qty2.Dispose()
            Else
                dlgOrder_PriceRate1 = New dlgOrder_PriceRate
                If mdUtil.mdVal(txtItemPrice.Text) = -1000 Then
                    dlgOrder_PriceRate1.txtWeight.Text = ""
                Else
                    ' Prefills the weight by reversing the formula. Example: price 17, base 2 and
                    ' rate 10 give (17 − 2) / 10 = 1.5, rounded to gnWeightDecimal places. The
                    ' -1000 marker leaves the field empty instead.
                    dlgOrder_PriceRate1.txtWeight.Text = (Math.Round((mdUtil.mdVal(txtItemPrice.Text) - CType(_decPriceBase, Double)) / CType(_decPriceRate, Double), gnWeightDecimal)).ToString("#,##0.00#####;-#,##0.00#####")
                End If
                dlgOrder_PriceRate1.lbTitle.Text = If(_decPriceUnit = "", "Weight", _decPriceUnit)
                dlgOrder_PriceRate1.txtRate.Text = _decPriceRate.ToString("##0.####")
                If dlgOrder_PriceRate1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    ' The rate can be edited in the dialog and replaces _decPriceRate. The price
                    ' below uses the edited rate.
                    _decPriceRate = mdUtil.mdVal(dlgOrder_PriceRate1.txtRate.Text)
                    _szPriceName = dlgOrder_PriceRate1.txtWeight.Text & _decPriceUnit & "x" & _decPriceRate.ToString("##0.####")
                    _nPointRedeem = 0
                    txtItemPrice.Text = CDec(mdUtil.mdVal(dlgOrder_PriceRate1.txtRate.Text) * mdUtil.mdVal(dlgOrder_PriceRate1.txtWeight.Text) + CType(_decPriceBase, Double)).ToString("#,##0.00;-#,##0.00")
                    DisplayUsePointBtn()
                    CalPrice()
                    PriceOther = True
                End If
                dlgOrder_PriceRate1.Dispose()
            End If

        Catch ex As Exception
            clsCommon.LogException("dlgOrder_Prop.PriceOther.Error : ", ex, "")
        End Try
    End Function

#End Region

#Region "Button Action"

    ''' <summary>
    ''' Flips the pressed state in the button's Tag and swaps its image. The change reaches _bNoSend
    ''' only when OK succeeds.
    ''' </summary>
    Private Sub btNoSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNoSend.Click

        Try
            CType(sender.Tag, clsPropWindowArg)._bButtonPress = Not CType(sender.Tag, clsPropWindowArg)._bButtonPress

            CType(sender, Button).BackgroundImage.Dispose()
            If CType(sender.Tag, clsPropWindowArg)._bButtonPress Then
                sender.BackgroundImage = My.Resources.ResourceManager.GetObject("img_bt_5")
            Else
                sender.BackgroundImage = My.Resources.ResourceManager.GetObject("img_bt_1")
            End If

        Catch ex As Exception
            clsCommon.LogException("dlgOrder_Prop.btNoSend_Click.Error : ", ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Same toggle as no-send. The state is committed to _bTakeAway only on OK.
    ''' </summary>
    Private Sub btTakeAway_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTakeAway.Click
        Try
            CType(sender.Tag, clsPropWindowArg)._bButtonPress = Not CType(sender.Tag, clsPropWindowArg)._bButtonPress

            CType(sender, Button).BackgroundImage.Dispose()
            If CType(sender.Tag, clsPropWindowArg)._bButtonPress Then
                sender.BackgroundImage = My.Resources.ResourceManager.GetObject("img_bt_5")
            Else
                sender.BackgroundImage = My.Resources.ResourceManager.GetObject("img_bt_1")
            End If

        Catch ex As Exception
            clsCommon.LogException("dlgOrder_Prop.btTakeAway_Click.Error : ", ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Ignored unless the caller enabled the button. It recalculates the totals because a pressed
    ''' use-point toggle drops the item price from the line amount.
    ''' </summary>
    Private Sub btUsePoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btUsePoint.Click
        Try
            If (_bShowUsePointBtn = False) Then
                Exit Sub
            End If
            CType(sender.Tag, clsPropWindowArg)._bButtonPress = Not CType(sender.Tag, clsPropWindowArg)._bButtonPress
            CType(sender, Button).BackgroundImage.Dispose()
            If CType(sender.Tag, clsPropWindowArg)._bButtonPress Then
                sender.BackgroundImage = My.Resources.ResourceManager.GetObject("img_bt_5")
            Else
                sender.BackgroundImage = My.Resources.ResourceManager.GetObject("img_bt_1")
            End If
            CalPrice()
        Catch ex As Exception
            clsCommon.LogException("dlgOrder_Prop.btUsePoint_Click.Error : ", ex, "")
        End Try
    End Sub

#End Region

End Class

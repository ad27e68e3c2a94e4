' Builds the retail touch screen's main form when it loads. Startup arranges the command buttons
' from a registry list or a module-dependent default, sizes the panels and picks button or tile
' menu controls. It also sets up the order grid and its optional mirror on a second screen, and
' seeds a blank order header. Category schema must exist before InitItem merges query results into
' it. LoadCatButton and CreateCatButton then fill the active category control, first with
' uncategorised items and then with categories. MnCatClick later either selects an item directly
' or loads a category's items.
Imports System.Data
Imports System.Data.Common
Imports System.Data.SqlClient
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraSpreadsheet.Commands
Imports DevExpress.XtraSpreadsheet.Utils.Commands.Internal
Imports DevExpress.XtraEditors
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraGrid
Imports System.Linq
Imports System.Management
Imports sirPosWinSvc.clsCommon

Partial Public Class frmMainRetailTouch
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs once for the form. Culture and event logging are applied on every call, but the layout
    ''' work after the _bInit check only runs until _bInit is set near the end.
    ''' </summary>
    Private Sub frmMainRetailTouch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Retail Touch Main"

        mdTools.mdChgCulture(Me, GetType(frmMainRetailTouch))
        mdUtil.mdEventLogging(Me, True)
        If _bInit Then Exit Sub

        Me.SuspendLayout()

        ' Shrinks btFormReturn to 1x1 and sends it behind other controls, so it stays on the form
        ' but out of sight.
        btFormReturn.Left = 20
        btFormReturn.Top = 700
        btFormReturn.Height = 1
        btFormReturn.Width = 1
        btFormReturn.SendToBack()

        InitVal()
        ' Stacks the three quantity buttons down from the top of the category panel.
        btQtyX1.Top = pnlBtnCatMn.Top
        btQtyX2.Top = btQtyX1.Bottom
        btQtyX3.Top = btQtyX2.Bottom

        ' gModuleType is a bit mask, so each And test checks a single module flag.
        If gModuleType And enumModuleType.DepositSelectItem Then
            lbRefNo.Visible = True
            txtRefNo.Visible = True
        Else
            lbRefNo.Visible = False
            txtRefNo.Visible = False
            ' Without the reference box, the order grid grows down to where that box ended.
            dgOrder.Height += txtRefNo.Bottom - dgOrder.Bottom

        End If

        ' The saved splitter width is optional; a bad value is logged and loading continues with
        ' the designer width.
        Dim ss As String = mdRegistry.mdRegGetString("TouchRetailSplitWidth", "")
        If ss <> "" Then
            Try
                SplitContainer1.SplitterDistance = CInt(mdVal(ss))
            Catch ex As Exception
                mdExceptionHandler.mdLogException(ex, False, False, "SET User define Splitter Width")
            End Try
        End If


        'sort Command bt in table layout panel
        Dim btCmd() As Object = {btInvoice, tblpnlCmdCash, tblpnlCmdDel, btFinance, btCash, btEdit, btOpenDrawer, btDelRow, btMore, btQty, btAddDiscount, btPLU, btRpt, btKnockOff, btCstList, btExit, btOpenItem, btDepositList, btDeposit, btCheckBalance, btNewCust, btPaidDebitCard, btReplaceCard, btFind, btCstDlg, btOther, btDepositInvoice, btHoldBill, btStoItmInfo, btReleaseBill}

        Dim szTemp As String = ""
        If mdRegistry.mdRegGetLocalMachineString("CmdBtnArrange", "") <> "" Then
            szTemp = mdRegistry.mdRegGetLocalMachineString("CmdBtnArrange", "")
        Else
            ' The default layout always appends exactly one name in each of the five blocks below
            ' plus five at the end, giving 15 names, which is three rows of five.
            szTemp = "btCash,btQty,btEdit,btAddDiscount,btDelRow"

            If gModuleType And enumModuleType.DepositSelectItem Then
                szTemp &= ",btDepositInvoice"
            ElseIf gModuleType And enumModuleType.Invoicing Then
                szTemp &= ",btInvoice"
            Else
                szTemp &= ",btOpenDrawer"
            End If

            If gModuleType And enumModuleType.DepositSelectItem Then
                szTemp &= ",btDepositList"
            ElseIf gModuleType And enumModuleType.Invoicing Then
                szTemp &= ",btKnockOff"
            ElseIf _nUIShowCustDlg = 1 Then
                szTemp &= ",btCstDlg"
            Else
                szTemp &= ",btCstList"
            End If

            If gModuleType And enumModuleType.DepositSelectItem Then
                szTemp &= ",btOpenDrawer"
            ElseIf gModuleType And enumModuleType.Invoicing Then
                szTemp &= ",btOpenDrawer"
            Else
                szTemp &= ",btHoldBill"
            End If

            If gModuleType And enumModuleType.DepositSelectItem Then
                szTemp &= ",btCstList"
            ElseIf (gModuleType And enumModuleType.Invoicing) Then
                If _nUIShowCustDlg = 1 OrElse gModuleType And enumModuleType.MemberPromotion Then
                    szTemp &= ",btCstDlg"
                Else
                    szTemp &= ",btCstList"
                End If
            Else
                szTemp &= ",btReleaseBill"
            End If

            If gModuleType And enumModuleType.DepositSelectItem Then
                szTemp &= ",btStoItmInfo"
            ElseIf gModuleType And enumModuleType.Invoicing Then
                szTemp &= ",btFind"
            Else
                szTemp &= ",btStoItmInfo"
            End If

            If gModuleType And enumModuleType.Invoicing Then
                szTemp &= ",btFinance,btRpt,btStoItmInfo,btMore,btExit"
            Else
                szTemp &= ",btFinance,btRpt,btOpenItem,btMore,btExit"
            End If
        End If

        ' Shortcut labels are added to fixed buttons, whatever cells the layout puts them in.
        If mdRegistry.mdRegGetLocalMachineString("ShowShortCutKey", "0") = "1" Then
            btCash.Text &= " F1"
            btQty.Text &= " F2"
            btEdit.Text &= " F3"
            btAddDiscount.Text &= " F4"
            btDelRow.Text &= " F5"
            btOpenDrawer.Text &= " F6"
            btCstList.Text &= " F7"
            btFind.Text &= " F8"
            btFinance.Text &= " F9"
            btRpt.Text &= " F10"
            btMore.Text &= " F11"
            btExit.Text &= " F12"
        End If

        ' Empty entries are dropped, so a trailing comma or ",," does not create a blank cell.
        Dim aszBtCmd() As String = szTemp.Split(New String() {","}, StringSplitOptions.RemoveEmptyEntries)

        tblpnlCmd.ColumnCount = 5
        ' The layout should fill whole rows of five; a shortfall only raises a message, and the
        ' row count below rounds down.
        If aszBtCmd.Length Mod tblpnlCmd.ColumnCount <> 0 Then
            dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "CommandButtonError", ""), MsgBoxStyle.OkOnly)
        End If
        tblpnlCmd.RowCount = aszBtCmd.Length \ tblpnlCmd.ColumnCount

        ' With two rows, the command panel gives a quarter of its height to the category panel.
        ' Example: height 200 gives nSplitHeight 50, so the commands become 150 high and start 50
        ' lower.
        If tblpnlCmd.RowCount = 2 Then
            Dim nSplitHeight As Integer = CInt(tblpnlCmd.Height / 4)
            tblpnlCmd.Height -= nSplitHeight        'Height of Command Button
            tblpnlCmd.Top += nSplitHeight
            pnlBtnCatMn.Height += nSplitHeight
        ElseIf tblpnlCmd.RowCount = 3 Then
        Else
            dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "CommandButtonError", ""), MsgBoxStyle.OkOnly)
        End If

        For i As Integer = 0 To tblpnlCmd.ColumnCount - 1
            tblpnlCmd.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
        Next

        ' Hides every candidate first, so only buttons named in the layout end up visible.
        For i As Integer = 0 To btCmd.Length - 1
            btCmd(i).Visible = False
        Next

        ' Trimming lets a registry value such as "btCash, btQty" still match control names.
        For j As Integer = 0 To aszBtCmd.Length - 1
            aszBtCmd(j) = aszBtCmd(j).Trim
        Next

        ' Starting at -1 makes the first item (i = 0) land in row 0.
        Dim nColumnIndex As Integer = -1
        Dim nRowIndex As Integer = 0

        ' Every fifth name starts a new row. nColumnIndex counts rows and nRowIndex counts the
        ' cell within the row, matching the column-then-row order of Controls.Add. Example: i = 7
        ' gives nColumnIndex 1 and nRowIndex 2, so cell column 2, row 1.
        For i As Integer = 0 To aszBtCmd.Length - 1
            If (i Mod 5) = 0 Then
                nColumnIndex += 1
                nRowIndex = 0
            Else
                nRowIndex += 1
            End If

            For j As Integer = 0 To btCmd.Length - 1
                If btCmd(j).Name = aszBtCmd(i) Then
                    If btCmd(j).Visible = True Then Exit For
                    tblpnlCmd.Controls.Add(btCmd(j), nRowIndex, nColumnIndex)
                    btCmd(j).Visible = True
                    btCmd(j).Dock = DockStyle.Fill
                    Exit For
                End If
            Next
        Next

        ' When the layout includes the cash sub-panel, btCash is moved into that panel's first
        ' cell with its right corners squared.
        If szTemp.Contains("tblpnlCmdCash") Then
            tblpnlCmdCash.Dock = DockStyle.Fill
            tblpnlCmdCash.Controls.Add(btCash, 0, 0)
            btCash.Visible = True
            btCash.Corners.LowerRight = 0
            btCash.Corners.UpperRight = 0
            btCash.Dock = DockStyle.Fill
        End If

        If szTemp.Contains("tblpnlCmdDel") Then
            tblpnlCmdDel.Dock = DockStyle.Fill
            tblpnlCmdDel.Controls.Add(btDelRow, 0, 0)
            btDelRow.Visible = True
            btDelRow.Corners.LowerRight = 0
            btDelRow.Corners.UpperRight = 0
            btDelRow.Dock = DockStyle.Fill
        End If

        ' Right-aligns the command grid in the order list panel, leaving room for the up button.
        ' Example: panel 600 and button 40 give width 555 and Left 45.
        tblpnlCmd.Width = pnlOdrList.Width - btDtlUp.Width - 5
        tblpnlCmd.Left = pnlOdrList.Width - tblpnlCmd.Width

        ' The row height for category buttons is capped by a registry maximum (default 120).
        ' Example: gnMenuMnRowHeight 150 is cut to 120.
        Dim nBtnCatMaxHeight As Integer = mdUtil.mdVal(mdRegistry.mdRegGetLocalMachineString("MnCatBtnMaxHeight", CInt(120)))
        Dim nBtnCatHeight As Integer = mdUtil.mdVal(gnMenuMnRowHeight)
        If nBtnCatHeight > nBtnCatMaxHeight Then nBtnCatHeight = nBtnCatMaxHeight

        'pnlBtnCatMn
        pnlBtnCatMn.Top = 0
        pnlBtnCatMn.Left = btQtyX1.Width + 8
        pnlBtnCatMn.Width = pnlOdrList.Width - btQtyX1.Width - 10
        ' Simplifies to tblpnlCmd.Top - 3, so the category panel stops just above the command
        ' grid.
        pnlBtnCatMn.Height = pnlOdrList.Height - (pnlOdrList.Height - (tblpnlCmd.Top - 3))

        'pnlTileCatMn 
        pnlTileCatMn.Top = pnlBtnCatMn.Top
        pnlTileCatMn.Left = pnlBtnCatMn.Left
        pnlTileCatMn.Width = pnlBtnCatMn.Width
        pnlTileCatMn.Height = pnlBtnCatMn.Height


        ' ctlMnCat and ctlMnItm point at whichever pair is active (button arrays in mode 0, tiles
        ' otherwise). They must be set before InitItem, because LoadCatButton fills ctlMnCat.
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

        ctlMnCat._objParent = Me
        ctlMnCat.ctlBackColor = Color.CadetBlue
        ctlMnCat.BorderStyle = BorderStyle.Fixed3D
        ctlMnItm._objParent = Me
        ctlMnItm.ctlBackColor = Color.CadetBlue
        ctlMnItm.BorderStyle = BorderStyle.Fixed3D

        ' In swapped mode both controls fill the parent's full height from the top. Otherwise
        ' categories get gnMenuCatRowNum rows (e.g. 2 x 120 = 240) and items fill the rest below.
        If gbCatItmSwap Then
            ctlMnCat.Anchor = ctlMnCat.Anchor Or AnchorStyles.Bottom
            ctlMnCat.Top = 0
            ctlMnCat.Height = ctlMnCat.Parent.Height
            ctlMnItm.Top = 0
            ctlMnItm.Height = ctlMnCat.Parent.Height
        Else
            ctlMnCat.Top = 0
            ctlMnCat.Height = nBtnCatHeight * gnMenuCatRowNum
            ctlMnItm.Top = ctlMnCat.Bottom
            ctlMnItm.Height = pnlBtnCatMn.Height - ctlMnItm.Top

        End If


        btQtyX1.Visible = gbCombineOrderItem
        btQtyX2.Visible = gbCombineOrderItem
        btQtyX3.Visible = gbCombineOrderItem

        ' InitListItem_StoCat must run before InitItem, because InitItem's merge ignores columns
        ' that _dtStoCat does not already define.
        InitListStyle_Order(Me.dgOrder, DataGridViewAutoSizeColumnsMode.None)
        InitListItem_StoCat()
        InitListItem_Order()
        InitItem()

        ' The second screen shares the same DataSource and copies header, visibility, width and
        ' format of each column by index, so both grids show the same rows alike.
        If _gfDualScreen IsNot Nothing Then
            InitListStyle_Order(_gfDualScreen.dgOrder, DataGridViewAutoSizeColumnsMode.Fill)
            _gfDualScreen.dgOrder.DataSource = dgOrder.DataSource
            For i As Integer = 0 To dgOrder.ColumnCount - 1
                _gfDualScreen.dgOrder.Columns(i).HeaderText = dgOrder.Columns(i).HeaderText
                _gfDualScreen.dgOrder.Columns(i).Visible = dgOrder.Columns(i).Visible
                _gfDualScreen.dgOrder.Columns(i).Width = dgOrder.Columns(i).Width

                _gfDualScreen.dgOrder.Columns(i).DefaultCellStyle.Format = dgOrder.Columns(i).DefaultCellStyle.Format
                _gfDualScreen.dgOrder.Columns(i).DefaultCellStyle.Alignment = dgOrder.Columns(i).DefaultCellStyle.Alignment
            Next

            With _gfDualScreen
                clsMain.DoLVWidth(.dgOrder)
            End With
        End If

        lbTotalTitle.Text = "Total (" & gszCurrencySymbol & ")"
        lbBalanceTitle.Text = "Balance (" & gszCurrencySymbol & ")"
        lbDepositTitle.Text = "Deposit (" & gszCurrencySymbol & ")"

        panelDeposit.Visible = False
        _bInit = True
        LVRefresh()


        tmClock.Start()


        ' Seeds _dtOdrHdr with a blank header: zero ids and amounts, order number -1, no time and
        ' the current user as creator.
        Dim row As DataRow = _dtOdrHdr.NewRow
        row("odrhdrid") = 0
        row("odrhdrFinish") = 0
        row("odrhdrOrderNo") = -1
        row("odrhdrTime") = DBNull.Value
        row("odrhdrRowVer64") = 0
        row("odrhdrCreateUserDocid") = 0
        row("CreateUserName") = glUsrName
        row("cstDispName") = ""
        row("odrhdrBillUserDocid") = 0
        row("odrhdrPax") = 0
        row("cstid") = 0
        row("odrhdrPntBill") = 0
        row("BillUserName") = ""
        row("odrhdrMinusAmtBeforeTax") = 0
        row("odrhdrMinusAmtAfterTax") = 0
        row("odrhdrDiscountAmtBeforeTax") = 0
        row("odrhdrDiscountAmtAfterTax") = 0
        row("odrhdrDuration") = 0

        _dtOdrHdr.Rows.Add(row)

        Me.ResumeLayout(False)

        InitCust()

        ' PerformClick runs the customer dialog button's click handler as if it were tapped.
        If _nUIShowCustDlg = 1 Then
            btCstDlg.PerformClick()
        End If

    End Sub


    ''' <summary>
    ''' Defines the _dtStoCat columns that InitItem's merge keeps and that CreateCatButton reads,
    ''' including DispName and a byte array for the thumbnail.
    ''' </summary>
    Private Sub InitListItem_StoCat()
        Dim dv As New DataView(_dtStoCat)
        _dtStoCat.Columns.Add("stoitmCatid", Type.GetType("System.Int32"))
        _dtStoCat.Columns.Add("ktnid", Type.GetType("System.Int32"))
        _dtStoCat.Columns.Add("stoitmCatName", Type.GetType("System.String"))
        _dtStoCat.Columns.Add("ktnName", Type.GetType("System.String"))
        _dtStoCat.Columns.Add("DispName", Type.GetType("System.String"))
        _dtStoCat.Columns.Add("mncatPrefix", Type.GetType("System.String"))
        _dtStoCat.Columns.Add("stoitmCatBackColor", Type.GetType("System.Int32"))
        _dtStoCat.Columns.Add("stoitmCatForeColor", Type.GetType("System.Int32"))
        _dtStoCat.Columns.Add("stoitmCatTN", Type.GetType("System.Byte[]"))
        dv.AllowNew = False
    End Sub


    ''' <summary>
    ''' Loads menu data in one batch. The second result table fills categories, where extra columns
    ''' are dropped. The third fills _dtPmt, where new columns are added.
    ''' </summary>
    Private Sub InitItem()


        Dim ds As New DataSet
        mdSqlComm.mdSQLFillData(My.Resources.SQL_OdrMnItm_Cat, ds, False, Nothing)
        _dtStoCat.Merge(ds.Tables(1), False, MissingSchemaAction.Ignore)
        _dtPmt.Merge(ds.Tables(2), False, MissingSchemaAction.Add)


        ' CreateCatButton takes button text from DispName, so each category's name is copied into
        ' it.
        For i As Integer = 0 To _dtStoCat.Rows.Count - 1
            _dtStoCat.Rows(i)("DispName") = _dtStoCat.Rows(i)("stoitmCatName")
        Next

        LoadCatButton()
        _sizeWindow = Me.ClientSize

    End Sub

    ''' <summary>
    ''' Uncategorised items are added to ctlMnCat's list before the categories, then ArrangeBtn lays
    ''' out the whole list as category buttons.
    ''' </summary>
    Private Sub LoadCatButton()
        ctlMnCat.Clear()

        CreateCatButton(Nothing, 0)
        CreateCatButton(_dtStoCat, 0)

        ctlMnCat.ArrangeBtn(enumBtnType.Cat)

    End Sub

    ''' <summary>
    ''' Has two modes. With no table and parent 0, it adds a button for each active, visible,
    ''' uncategorised item in an open kitchen. With a table and parent 0, it adds a button per
    ''' category row not hidden by the registry. Any other parent id adds nothing.
    ''' </summary>
    Private Sub CreateCatButton(ByVal dtRef As DataTable, ByVal nParentId As Integer)

        Dim bt As clsBtItm
        Dim sztext As String = ""

        If dtRef Is Nothing And nParentId = 0 Then
            Dim dtSub As DataTable = New DataTable
            Dim szItmType As String = ""
            ' No-inventory startup types only list service items.
            If (gStartUpType = enumStartUpType.POS_RetailNoInventory OrElse gStartUpType = enumStartUpType.POS_RetailTouchScreenNoInventory) Then szItmType = " AND stoitmType=" & enumStoItmType.Service
            dtSub.Clear()
            mdSqlComm.mdSQLFillData(" SELECT * FROM VStoItmAccOrder WHERE (stoitmCatName IS NULL) and stoitmActive=1 and stoitmHide=0 and ktnOpen=1 " & szItmType & " order by stoitmIndex " & vbCrLf, dtSub, False, Nothing)

            For i As Integer = 0 To dtSub.Rows.Count - 1

                bt = New clsBtItm
                bt._nType = enumBtnType.MnItm
                sztext = dtSub.Rows(i)("stoitmName")
                ' Doubling "&" makes the button show a literal ampersand instead of treating it as
                ' a mnemonic.
                bt._szText = sztext.Replace("&", "&&")
                bt._nID = dtSub.Rows(i)("stoitmid")
                bt._nBackColor = dtSub.Rows(i)("stoitmBackColor")
                bt._nForeColor = dtSub.Rows(i)("stoitmForeColor")
                bt._bStoItm = True
                bt._nSpCatid = 0
                If dtSub.Rows(i)("stoitmTN") IsNot DBNull.Value Then bt._imgButton = ConvertByteArrayToImage(dtSub.Rows(i)("stoitmTN"))
                ' Each button keeps a reference to the same shared list it is added to.
                bt._cParentBtItm = ctlMnCat._cParentBtItm
                ctlMnCat._cParentBtItm.Add(bt)
            Next

            Exit Sub
        ElseIf nParentId = 0 Then
            Dim aszItemHide() As String = Nothing

            ' CatItemHide holds category names separated by "``|"; any row whose name matches one
            ' exactly is skipped.
            Dim sss As String = mdRegistry.mdRegGetString("CatItemHide", "")
            If sss <> "" Then aszItemHide = sss.Split(New String() {"``|"}, StringSplitOptions.RemoveEmptyEntries)

            For i As Integer = 0 To dtRef.Rows.Count - 1


                ' Tables with mnCatName are menu categories, where only top-level rows
                ' (mncatParentid not above 0) become buttons; other tables are matched on
                ' stoitmCatName.
                If dtRef.Columns.Contains("mnCatName") Then ' Menu
                    If dtRef.Rows(i)("mncatParentid") > 0 Then Continue For
                    If aszItemHide IsNot Nothing Then
                        Dim bItemHide As Boolean = False
                        For j As Integer = 0 To aszItemHide.Length - 1
                            If dtRef.Rows(i)("mnCatName") = aszItemHide(j) Then
                                bItemHide = True
                                Exit For
                            End If
                        Next
                        If bItemHide Then Continue For
                    End If
                Else
                    If aszItemHide IsNot Nothing Then
                        Dim bItemHide As Boolean = False
                        For j As Integer = 0 To aszItemHide.Length - 1
                            If dtRef.Rows(i)("stoitmCatName") = aszItemHide(j) Then
                                bItemHide = True
                                Exit For
                            End If
                        Next
                        If bItemHide Then Continue For
                    End If
                End If


                bt = New clsBtItm
                bt._nType = enumBtnType.Cat
                sztext = dtRef.Rows(i)("DispName")
                bt._szText = sztext.Replace("&", "&&")

                ' Menu categories carry their id in _nSpCatid and _bStoItm False; stock categories
                ' use 0 and True.
                If dtRef.Columns.Contains("mnCatName") Then
                    'Menu
                    bt._nID = dtRef.Rows(i)("mnCatid")
                    bt._nBackColor = dtRef.Rows(i)("mncatBackColor")
                    bt._nForeColor = dtRef.Rows(i)("mncatForeColor")
                    bt._bStoItm = False
                    bt._nSpCatid = dtRef.Rows(i)("mnCatid")
                    If dtRef.Rows(i)("mncatTN") IsNot DBNull.Value Then bt._imgButton = ConvertByteArrayToImage(dtRef.Rows(i)("mncatTN"))
                ElseIf dtRef.Columns.Contains("stoitmCatName") Then
                    'Stock Item Category
                    bt._nID = dtRef.Rows(i)("stoitmCatid")
                    bt._nBackColor = dtRef.Rows(i)("stoitmCatBackColor")
                    bt._nForeColor = dtRef.Rows(i)("stoitmCatForeColor")
                    bt._bStoItm = True
                    bt._nSpCatid = 0
                    If dtRef.Rows(i)("stoitmCatTN") IsNot DBNull.Value Then bt._imgButton = ConvertByteArrayToImage(dtRef.Rows(i)("stoitmCatTN"))
                End If
                bt._cParentBtItm = ctlMnCat._cParentBtItm
                ctlMnCat._cParentBtItm.Add(bt)
            Next
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' The clicked control's Tag holds its clsBtItm. A button with the shortcut bit selects its
    ''' item straight away by _nID; any other button loads the items of its category.
    ''' </summary>
    Public Sub MnCatClick(ByVal sender As Object, ByVal e As EventArgs)
        MnCmbClear()
        Dim bt As clsBtItm = sender.Tag
        If bt._nBtnBit And enumBtnBit.BitCatShortCut Then
            MnItmSel(bt._nID, "", False, 0D, 0D, False, 0, 0)
            Return
        End If
        LoadMnItm(sender)
    End Sub
End Class

' Builds and clears the touch-screen item button panel for the retail order form, delays item
' button presses through a timer, styles the order grid, and sends stray keystrokes to the barcode
' box. LoadMnItm queries either menu items with their subcategories or stock items for a clicked
' category, fills ctlMnItm's button list and arranges it. When gbCatItmSwap is set, the category
' and item panels take turns being visible. MnItmClick only stores the sender and starts
' tmDevBtnDelay, and the Tick handler later acts on that stored sender. MnCmbClear disposes the
' combo tables, and the Tick handler checks _dtMnCmb to choose between normal and combo handling.
Partial Public Class frmMainRetailTouch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts only while a combo is open. It disposes both combo tables and sets them to Nothing, so
    ''' the Tick handler returns to normal item handling. _dtMnCmb is disposed without its own null
    ''' check, so it must be set whenever _dtMnCmbOdrDtl is.
    ''' </summary>
    Public Sub MnCmbClear()
        If _dtMnCmbOdrDtl IsNot Nothing Then
            _dtMnCmbOdrDtl.Dispose()
            _dtMnCmbOdrDtl = Nothing
            _dtMnCmb.Dispose()
            _dtMnCmb = Nothing

            ' In swap mode the category panel is shown again. Otherwise the item panel is emptied
            ' and rearranged with no buttons.
            If gbCatItmSwap Then
                ctlMnCat.Visible = True
                ctlMnItm.Visible = False

            Else
                ctlMnItm.Clear()
                ctlMnItm.ArrangeBtn(enumBtnType.MnItm)

            End If
        End If
    End Sub
    ''' <summary>
    ''' sender.Tag must hold a clsBtItm. Its _bStoItm flag decides whether menu items with
    ''' subcategories or stock items are listed for category _nID.
    ''' </summary>
    Private Sub LoadMnItm(sender As Object)
        'Load Item
        Dim dtMnItm As New DataTable
        Dim dtMnSubCat As DataTable = Nothing
        Dim szName As String
        Dim bStoItm As Boolean
        Dim nCatid As Integer
        Dim nSpCatid As Integer


        bStoItm = CType(sender.Tag, clsBtItm)._bStoItm
        nCatid = CType(sender.Tag, clsBtItm)._nID
        nSpCatid = CType(sender.Tag, clsBtItm)._nSpCatid
        Dim szSto As String = ""


        If bStoItm = False Then
            Dim ds As DataSet = New DataSet
            ' Both SELECTs run as one batch, so ds receives two tables. Table 0 holds active,
            ' unhidden items mapped to the category, in sort order. Table 1 holds active child
            ' categories, ordered by index.
            mdSqlComm.mdSQLFillData(" Select * from VMapCatItmOrder where mncatid=" & nCatid & " and mnitmActive<>0  and mnitmHide=0 Order by mnitmSortOrder" _
            & " Select * from VMnCatOrder where mncatParentid=" & nCatid & " and mncatActive<>0 Order by mncatIndex", ds, False, Nothing)


            dtMnItm.Merge(ds.Tables(0))
            dtMnSubCat = ds.Tables(1).Copy


            ' Returning before ctlMnItm.Clear leaves the previous buttons on screen when the
            ' category has nothing to show.
            If dtMnItm.Rows.Count = 0 AndAlso dtMnSubCat.Rows.Count = 0 Then
                Exit Sub  'No Item & SubCat
            End If
        Else
            ' In the two no-inventory start-up types, only stock-type items are listed.
            If gStartUpType = enumStartUpType.POS_RetailNoInventory OrElse gStartUpType = enumStartUpType.POS_RetailTouchScreenNoInventory Then
                szSto = " and stoitmType=" & enumStoItmType.Stock
            End If


            ' Stock items must be active, sellable and unhidden, their kitchen must be open, and
            ' their stoitmCatid must match the clicked category.
            mdSqlComm.mdSQLFillData(" Select * from VStoItmAccOrder where  stoitmActive=1 and stoitmCanSell=1 and  ktnOpen=1 and stoitmHide=0 and stoitmCatid=" & nCatid & szSto & "  Order by stoitmIndex ", dtMnItm, False, Nothing)
            If dtMnItm.Rows.Count = 0 Then Exit Sub  'No Item

        End If
        ctlMnItm.Clear()

        ' Remembers the button that opened this list.
        ctlMnItm._cParentBtItm._btFromBtn = sender
        Dim cBtItm As clsBtItm

        ' In swap mode a Back button comes first. Its ID 0, _nSpCatid 0 and BitBack are the exact
        ' combination the Tick handler checks to return to the category panel.
        If gbCatItmSwap Then
            cBtItm = New clsBtItm
            cBtItm._nType = enumBtnType.MnItm
            cBtItm._szText = "Back"
            cBtItm._nID = 0
            cBtItm._bStoItm = False
            cBtItm._nSpCatid = 0
            cBtItm._ktnid = 0
            cBtItm._nBtnBit = enumBtnBit.BitBack
            cBtItm._cParentBtItm = ctlMnItm._cParentBtItm
            ctlMnItm._cParentBtItm.Add(cBtItm)
        End If
        If Not dtMnSubCat Is Nothing Then
            ' Subcategory buttons are added before item buttons. They carry the clicked button's
            ' _nSpCatid, while item buttons get the clicked category id.
            For r = 0 To dtMnSubCat.Rows.Count - 1
                cBtItm = New clsBtItm
                cBtItm._nType = enumBtnType.Cat
                szName = dtMnSubCat.Rows(r)("mncatName")
                ' Doubling "&" makes WinForms show a literal ampersand instead of a mnemonic
                ' underline, so "Fish & Chips" becomes "Fish && Chips".
                cBtItm._szText = szName.Replace("&", "&&")
                cBtItm._nID = dtMnSubCat.Rows(r)("mncatid")
                cBtItm._bStoItm = False
                cBtItm._nSpCatid = nSpCatid
                cBtItm._ktnid = dtMnSubCat.Rows(r)("ktnid")

                cBtItm._nBackColor = dtMnSubCat.Rows(r)("mncatBackColor")
                cBtItm._nForeColor = dtMnSubCat.Rows(r)("mncatForeColor")

                ' A thumbnail is set only when the image column is not DBNull. Otherwise the
                ' button has no image.
                If Not dtMnSubCat.Rows(r)("mncatTN") Is DBNull.Value Then
                    cBtItm._imgButton = clsCommon.ConvertByteArrayToImage(dtMnSubCat.Rows(r)("mncatTN"))
                End If
                cBtItm._cParentBtItm = ctlMnItm._cParentBtItm
                ctlMnItm._cParentBtItm.Add(cBtItm)
            Next


        End If
        For r = 0 To dtMnItm.Rows.Count - 1
            cBtItm = New clsBtItm
            cBtItm._nType = enumBtnType.MnItm
            If bStoItm = False Then
                szName = dtMnItm.Rows(r)("mnitmName")
                cBtItm._szText = szName.Replace("&", "&&")
                cBtItm._nID = dtMnItm.Rows(r)("mnitmid")
                cBtItm._bStoItm = False
                cBtItm._nSpCatid = nCatid
                cBtItm._ktnid = dtMnItm.Rows(r)("ktnid")

                cBtItm._nBackColor = dtMnItm.Rows(r)("mnitmBackColor")
                cBtItm._nForeColor = dtMnItm.Rows(r)("mnitmForeColor")
                If Not dtMnItm.Rows(r)("mnitmTN") Is DBNull.Value Then
                    cBtItm._imgButton = clsCommon.ConvertByteArrayToImage(dtMnItm.Rows(r)("mnitmTN"))
                End If
            Else
                szName = dtMnItm.Rows(r)("stoitmName")
                cBtItm._szText = szName.Replace("&", "&&")
                cBtItm._nID = dtMnItm.Rows(r)("stoitmid")
                cBtItm._bStoItm = True
                cBtItm._nSpCatid = nCatid
                cBtItm._ktnid = dtMnItm.Rows(r)("ktnid")

                cBtItm._nBackColor = dtMnItm.Rows(r)("stoitmBackColor")
                cBtItm._nForeColor = dtMnItm.Rows(r)("stoitmForeColor")
                If Not dtMnItm.Rows(r)("stoitmTN") Is DBNull.Value Then
                    cBtItm._imgButton = clsCommon.ConvertByteArrayToImage(dtMnItm.Rows(r)("stoitmTN"))
                End If

            End If

            cBtItm._cParentBtItm = ctlMnItm._cParentBtItm
            ctlMnItm._cParentBtItm.Add(cBtItm)
        Next



        ' The buttons appear only after this call lays them out. In swap mode the item panel then
        ' replaces the category panel.
        ctlMnItm.ArrangeBtn(enumBtnType.MnItm)
        If gbCatItmSwap Then
            ctlMnCat.Visible = False
            ctlMnItm.Visible = True

        End If
    End Sub
    ''' <summary>
    ''' Stopping the timer first makes each accepted click run this handler once. The handler reads
    ''' _sender, which MnItmClick stored, and does nothing once the order is finished.
    ''' </summary>
    Private Sub tmDevBtnDelay_Tick(sender As Object, e As EventArgs) Handles tmDevBtnDelay.Tick
        tmDevBtnDelay.Stop()
        Dim cLinkItm As clsBtItm = CType(_sender.Tag, clsBtItm)

        If _dtOdrHdr.Rows(0)("odrhdrFinish") = True Then Exit Sub
        ' With no combo open, the Back button built by LoadMnItm in swap mode returns to the
        ' category panel.
        If _dtMnCmb Is Nothing Then

            'Top Item
            If cLinkItm._nBtnBit = enumBtnBit.BitBack AndAlso gbCatItmSwap AndAlso cLinkItm._nID = 0 AndAlso cLinkItm._nSpCatid = 0 Then
                ctlMnCat.Visible = True
                ctlMnItm.Visible = False
                Exit Sub

            End If

            ' Of the buttons reaching this branch, only stock item buttons add a line to the
            ' order, through MnItmSel with default arguments. Menu item and subcategory buttons
            ' only trigger the panel swap below.
            If cLinkItm._bStoItm = True Then

                MnItmSel(cLinkItm._nID, "", False, 0D, 0D, False, 0, 0)

            End If

            ' In swap mode, every click that gets this far returns the view to the category panel.
            If gbCatItmSwap Then

                ctlMnCat.Visible = True
                ctlMnItm.Visible = False

            End If

        Else

            ' While a combo is open, only a Back button leaves it, through MnCmbClear. Other
            ' buttons do nothing here.
            If cLinkItm._nBtnBit = enumBtnBit.BitBack Then

                MnCmbClear()

            End If

        End If
    End Sub
    ''' <summary>
    ''' Presses are ignored until _bInit is set and while the timer is still running, so rapid
    ''' repeated taps count once. The sender and event args are kept for the Tick handler.
    ''' </summary>
    Public Sub MnItmClick(sender As Object, e As System.EventArgs)
        If _bInit = False Then Exit Sub
        If tmDevBtnDelay.Enabled = True Then
            Exit Sub
        End If

        _sender = sender
        _e = e
        tmDevBtnDelay.Start()

    End Sub
    ''' <summary>
    ''' Prepares an order grid for touch use: single full-row selection, rows at least 40 pixels
    ''' high that grow to fit wrapped text, and a font five points larger than gnOrderListFontSize.
    ''' </summary>
    Private Sub InitListStyle_Order(ByVal dgLV As DataGridView, Optional ByVal AutoSizeColumnsMode As DataGridViewAutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None)

        dgLV.AutoSizeColumnsMode = AutoSizeColumnsMode
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.AllowUserToResizeRows = True


        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = False
        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False
        dgLV.AllowUserToDeleteRows = False
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = False


        dgLV.RowTemplate.MinimumHeight = 40
        dgLV.ColumnHeadersVisible = True
        ' The border style is set twice, and the later Single setting is the one that stays.
        dgLV.CellBorderStyle = DataGridViewCellBorderStyle.None
        dgLV.Font = New System.Drawing.Font(gszFontName, gnOrderListFontSize + 5, FontStyle.Regular, GraphicsUnit.Point)
        dgLV.CellBorderStyle = DataGridViewCellBorderStyle.Single

    End Sub
    ''' <summary>
    ''' Unless _bExit is set, closing is cancelled: the logout timer stops, the form hides and the
    ''' login form is shown again, so this form is kept for reuse. The extra-info dialog is closed
    ''' and disposed in both cases.
    ''' </summary>
    Private Sub frmMainRetailTouch_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If _bExit = False Then
            tmLogout.Stop()
            CType(fMain, frmOrder_Login).DoVisible()
            Visible = False
            e.Cancel = True

        End If
        If _dlgItmExtraInfo IsNot Nothing Then
            _dlgItmExtraInfo.Close()
            _dlgItmExtraInfo.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Characters typed while neither txtBarcode nor txtRefNo (inside SplitContainer1) has focus,
    ''' and no grid cell is being edited, are moved into txtBarcode. For example, typing "4" then
    ''' "7" while the grid has focus gives "47".
    ''' </summary>
    Private Sub frmMainRetailTouch_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        'Capture from usb scanner
        If dgOrder.EditingControl Is Nothing Then
            ' Every captured keystroke clears the previous barcode error.
            lbBarcodeError.Text = ""    'Initial error message
            If Not Me.ActiveControl.Equals(txtBarcode) Then
                If Not Me.ActiveControl.Equals(SplitContainer1) OrElse Not SplitContainer1.ActiveControl.Equals(txtRefNo) Then
                    ' Backspace removes the last barcode character, and nothing happens if the box
                    ' is empty. Enter is neither appended nor marked handled.
                    If e.KeyChar = ChrW(Keys.Back) Then
                        If txtBarcode.Text.Length > 0 Then
                            txtBarcode.Text = txtBarcode.Text.Substring(0, txtBarcode.Text.Length - 1)
                        End If
                    ElseIf e.KeyChar <> ChrW(Keys.Enter) Then
                        ' Focuses the barcode box, appends the character with the caret at the
                        ' end, and sets Handled so the originally focused control does not also
                        ' get the key.
                        txtBarcode.Focus()
                        txtBarcode.SelectedText = ""
                        txtBarcode.Text &= e.KeyChar
                        txtBarcode.SelectionStart = txtBarcode.Text.Length
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub


End Class

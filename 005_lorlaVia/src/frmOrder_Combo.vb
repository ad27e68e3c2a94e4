''' <summary>
''' Shows the child items of one combo menu item, grouped by combo group, and lets the user set
''' quantities within each group's minimum and maximum. The caller sets _nMnItmID and _bTakeAway
''' before showing the form. On Load, DisplayDetail reads the groups and items into _lstCmbGrp, and
''' ArrangeGrpBtn builds one button per group and clicks the first. That click runs ArrangeBtn,
''' which fills the item panel with ctrlCmbItem cards for the chosen group. Each card change calls
''' DoRefresh, which caps quantities, spreads free units, sets the group's _bErr flag and recomputes
''' totals, and OK closes only when no group is flagged.
''' </summary>
Public Class frmOrder_Combo
    Public _nMnItmID As Integer = 0
    Public _bTakeAway As Boolean
    Public _lstCmbGrp As List(Of clsBtCmbGrp) = New List(Of clsBtCmbGrp)()
    ''' <summary>
    ''' Position in _lstCmbGrp of the group whose items are on screen; DoRefresh reads and changes
    ''' only this group.
    ''' </summary>
    Private _nCurrentIndex As Integer = 0
    ''' <summary>
    ''' Default price of the parent combo item, used as the starting value of the total amount in
    ''' DoRefresh.
    ''' </summary>
    Private _decParentPrice As Decimal = 0

    ''' <summary>
    ''' Gathers the names of all groups still flagged, joined by "/", so two flagged groups named
    ''' Drink and Side show "Drink/Side not yet select." and the form stays open.
    ''' </summary>
    Private Sub btOK_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btOK.ClickButtonArea
        Dim szErrGrp As String = ""
        For nI As Integer = 0 To _lstCmbGrp.Count - 1
            If (_lstCmbGrp(nI)._bErr = True) Then
                If (szErrGrp <> "") Then
                    szErrGrp = szErrGrp + "/"
                End If
                szErrGrp = szErrGrp + _lstCmbGrp(nI)._szText
            End If
        Next
        If (szErrGrp <> "") Then
            lbErr.Text = szErrGrp + " not yet select."
            Return
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btExit_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btExit.ClickButtonArea
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmOrder_Combo_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Combo"
        mdUtil.mdEventLogging(Me, True)
        lbMsg.Text = ""
        DisplayDetail()
    End Sub

    Private Sub DisplayDetail()
        Dim dsTmp As DataSet = New DataSet()
        Dim szSqlCmd As String = ""
        ' Three SELECTs go in one batch and fill dsTmp tables 0, 1 and 2 in order: the combo rows
        ' sorted by group then child index, the default prices of the children, and the parent's
        ' default-price row.
        szSqlCmd = szSqlCmd + " SELECT VMapMnCmb.*, TMnStoImg.mnstoimgTN FROM VMapMnCmb LEFT JOIN TMnStoImg ON VMapMnCmb.mnitmid=TMnStoImg.mnitmid WHERE mncmbParentid=" + _nMnItmID.ToString() + " ORDER BY mncmbChildGrp, mncmbChildIndex " + vbCrLf
        szSqlCmd = szSqlCmd + " SELECT * FROM VMapItmPrice WHERE mnitmid IN (SELECT mncmbChildid FROM TMnCmb WHERE mncmbParentid=" + _nMnItmID.ToString() + ") AND mapItmPriceDefault=1  " + vbCrLf
        szSqlCmd = szSqlCmd + " SELECT * FROM VMnItemList WHERE mnitmid=" + _nMnItmID.ToString() + " AND mapItmPriceDefault=1 " + vbCrLf
        mdSqlComm.mdSQLFillData(szSqlCmd, dsTmp, False, Nothing)
        ' Rows(0) is read without a check, so the parent item must have a default-price row in
        ' table 2.
        _decParentPrice = mdUtil.mdVal(dsTmp.Tables(2).Rows(0)("mapItmPricePrice"))
        Dim nGrp As Integer = 0
        Dim cCmbGrp As clsBtCmbGrp = New clsBtCmbGrp
        Dim nCurrentPrice As Decimal
        Dim szPriceName As String
        Dim nIndex As Integer = 1
        For nI As Integer = 0 To dsTmp.Tables(0).Rows.Count - 1
            Dim dr As DataRow = dsTmp.Tables(0).Rows(nI)
            ' Rows arrive sorted by group, so a change of group number marks the start of a new
            ' group and each group is one run of rows.
            If (dr("mncmbChildGrp") <> nGrp) Then
                nGrp = dr("mncmbChildGrp")
                ' Restarting at 0 makes each item's _nIndex equal its position in _cBtItm;
                ' DoRefresh relies on this when it uses one value both to compare _nIndex and to
                ' index the list.
                nIndex = 0
                cCmbGrp = New clsBtCmbGrp
                cCmbGrp._nIndex = dr("mncmbChildGrp")
                cCmbGrp._nID = dr("mncmbChildGrp")
                ' A blank group name falls back to "Combo " plus the group number, for example
                ' "Combo 2".
                cCmbGrp._szText = If(dr("mncmbName") = "", "Combo " + dr("mncmbChildGrp").ToString(), dr("mncmbName"))
                cCmbGrp._szCmbDesp = dr("mncmbDesp")
                cCmbGrp._nMinSel = dr("mncmbMinSel")
                cCmbGrp._nMaxSel = dr("mncmbMaxSel")
                cCmbGrp._nFreeQty = dr("mncmbFreeQty")
                ' A group starts flagged whenever it has a minimum, so OK is refused until that
                ' group has been opened and filled enough.
                cCmbGrp._bErr = Not (dr("mncmbMinSel") = 0)
                cCmbGrp._bSel = False
                cCmbGrp._nForeColor = 0
                cCmbGrp._nBackColor = 0
                ' The group image comes from a Base64 string, while the item image below comes
                ' from a byte array and is skipped on DBNull.
                cCmbGrp._imgButton = If(dr("mncmbTN") = "", Nothing, clsCommon.ConvertBase64ToImage(dr("mncmbTN")))
                cCmbGrp._cBtItm = New List(Of clsBtCmbGrp)
            End If
            ' Only the first default-price row found for the child is used; with none the item is
            ' priced 0 with no price name.
            Dim drPrice() As DataRow = dsTmp.Tables(1).Select("mnitmid=" & dr("mnitmid"))
            If (drPrice.Length = 0) Then
                nCurrentPrice = 0 : szPriceName = ""
            Else
                ' Items priced by rate get the price -1000, which also makes them rank as cheapest
                ' when DoRefresh hands out free units.
                If (drPrice(0)("mapItmPriceType") = mdConst.enumMnItmPriceType.UseRate) Then
                    nCurrentPrice = -1000 : szPriceName = ""
                Else
                    nCurrentPrice = drPrice(0)("mapItmPricePrice") : szPriceName = drPrice(0)("mnPriceName")
                End If
            End If
            cCmbGrp._cBtItm.Add(New clsBtCmbGrp() With {._nIndex = nIndex, ._nID = dr("mnitmid"), ._nKtnID = 0, _
                                                    ._szText = dr("mncmbName"), _
                                                    ._nMinSel = dr("mncmbMinSel"), ._nMaxSel = dr("mncmbMaxSel"), _
                                                    ._nFreeQty = dr("mncmbFreeQty"), _
                                                    ._bErr = False, _
                                                    ._bSel = False, _
                                                    ._nForeColor = dr("mnitmForeColor"), ._nBackColor = dr("mnitmBackColor"), _
                                                    ._imgButton = If(dr("mnstoimgTN") Is DBNull.Value, Nothing, clsCommon.ConvertByteArrayToImage(dr("mnstoimgTN"))), _
                                                    ._szDesp1 = dr("mnitmName"), ._szDesp2 = "", ._szDesp3 = szPriceName, _
                                                    ._bTakeAway = _bTakeAway, ._bNoSend = False, _
                                                    ._decQty = 0, ._decPrice = nCurrentPrice, ._decPropAmt = 0, ._decLineAmt = ._decQty * ._decPrice, ._decFreeItem = 0})
            nIndex = nIndex + 1
            ' The group is added after its last row: when this is the final row or the next row
            ' has another group. With groups 1,1,2 group 1 is added at the second row and group 2
            ' at the third.
            If (nI + 1 = dsTmp.Tables(0).Rows.Count OrElse dsTmp.Tables(0).Rows(nI + 1)("mncmbChildGrp") <> nGrp) Then
                _lstCmbGrp.Add(cCmbGrp)
            End If
        Next
        ArrangeGrpBtn()
    End Sub

    Private Sub ArrangeGrpBtn()
        If (_lstCmbGrp.Count = 0) Then Return
        pnlCmbGrp.Controls.Clear()
        ' Font size comes from the CmbFontSize registry value, 12 when absent, and is read again
        ' in ArrangeBtn.
        Dim nSize As Integer = mdRegistry.mdRegGetLocalMachineString("CmbFontSize", 12)
        Dim nButtonWidth As Integer = pnlCmbGrp.Width - 18
        ' Height is taken from the panel width too, so group buttons are square and stacked one
        ' per row, nY moving down by one button height each time.
        Dim nButtonHeight As Integer = pnlCmbGrp.Width - 18
        Dim nControlCountPerRow As Integer = 1
        Dim nY As Decimal = 1
        For nI As Integer = 0 To _lstCmbGrp.Count - 1
            Dim btn As Button = New Button()
            btn.Top = nY
            btn.Left = nControlCountPerRow + 1
            btn.Width = nButtonWidth - 2
            btn.Height = nButtonHeight - 2
            btn.FlatStyle = FlatStyle.Standard
            btn.Font = New Font(mdConst.gszFontName, CSng(nSize), FontStyle.Bold)
            btn.TextAlign = ContentAlignment.BottomCenter
            btn.Text = _lstCmbGrp(nI)._szText
            btn.Tag = _lstCmbGrp(nI)._nID
            btn.BackgroundImageLayout = ImageLayout.Stretch
            If (_lstCmbGrp(nI)._nForeColor <> 0) Then
                btn.ForeColor = Color.FromArgb(_lstCmbGrp(nI)._nForeColor)
            Else
                btn.ForeColor = Color.White
            End If
            If (_lstCmbGrp(nI)._nBackColor <> 0) Then
                btn.BackColor = Color.FromArgb(_lstCmbGrp(nI)._nBackColor)
            Else
                btn.BackColor = Color.DarkSlateGray
            End If
            If (_lstCmbGrp(nI)._imgButton IsNot Nothing) Then
                btn.BackgroundImage = _lstCmbGrp(nI)._imgButton
                btn.BackgroundImageLayout = ImageLayout.Zoom
            End If
            ' The click both switches the item panel to this group and passes through
            ' ButtonEx.LogButtonClick.
            AddHandler btn.Click, AddressOf CmbGrpClick
            AddHandler btn.Click, AddressOf ButtonEx.LogButtonClick
            _lstCmbGrp(nI)._btBtn = btn
            pnlCmbGrp.Controls.Add(btn)
            nY = nY + nButtonHeight
        Next
        ' Clicking the first group button shows its items as soon as the form loads.
        _lstCmbGrp(0)._btBtn.PerformClick()
    End Sub

    Private Sub CmbGrpClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ArrangeBtn(sender)
    End Sub

    Private Sub ArrangeBtn(ByVal sender)
        ' The button Tag holds the group _nID; if no group matches, the first group is shown.
        Dim nTag As Integer = sender.Tag
        Dim nIndex As Integer = 0
        For nI As Integer = 0 To _lstCmbGrp.Count - 1
            If (_lstCmbGrp(nI)._nID = nTag) Then
                nIndex = nI
                Exit For
            End If
        Next
        ' The controls are copied to a list first because disposing a control removes it from the
        ' panel's collection during the loop; Clear then empties whatever is left.
        For Each ctl As Control In pnlCmbItem.Controls.Cast(Of Control)().ToList()
            ctl.Dispose()
        Next
        pnlCmbItem.Controls.Clear()
        _nCurrentIndex = nIndex
        lbMsg.Text = _lstCmbGrp(nIndex)._szCmbDesp
        lbErr.Text = ""
        Dim nSize As Integer = mdRegistry.mdRegGetLocalMachineString("CmbFontSize", 12)
        Dim nButtonWidth As Integer = pnlCmbItem.Width - 18
        ' Each card takes a 124-pixel slot, and its height is 4 less to leave a gap between cards.
        Dim nButtonHeight As Integer = 124
        Dim nControlCountPerRow As Integer = 1
        Dim nY As Decimal = 1
        For nI As Integer = 0 To _lstCmbGrp(nIndex)._cBtItm.Count - 1
            Dim btn As ctrlCmbItem = New ctrlCmbItem()
            btn.Top = nY
            btn.Left = nControlCountPerRow + 1
            btn.Width = nButtonWidth - 2
            btn.Height = nButtonHeight - 4
            btn.ForeColor = Color.WhiteSmoke
            btn._cCmbItm = _lstCmbGrp(nIndex)._cBtItm(nI)
            ' Every quantity change on a card goes to DoRefresh, which needs the card index as its
            ' third argument.
            AddHandler btn.OnChanged, AddressOf DoRefresh
            _lstCmbGrp(nIndex)._cBtItm(nI)._ctrlCmbItem = btn
            pnlCmbItem.Controls.Add(btn)
            nY = nY + nButtonHeight
        Next
        ' The first refresh recomputes the flag, free units and totals for the group just shown.
        DoRefresh(Nothing, Nothing, 0)
    End Sub

    Private Sub DoRefresh(ByVal sender As Object, ByVal e As System.EventArgs, ByVal nIndex As Integer)
        Dim szErr As String = ""
        Dim decTotalQty As Decimal = _lstCmbGrp(_nCurrentIndex)._cBtItm.Sum(Function(x) x._decQty)
        ' The flag is cleared here and set again only by the minimum check further down, using the
        ' quantity after the cap.
        _lstCmbGrp(_nCurrentIndex)._bErr = False
        ' The item at nIndex is cut back to the room the other items leave. Example: max 3, others
        ' hold 2, so it is set to 1. The free units below are assigned after this cut.
        If (_lstCmbGrp(_nCurrentIndex)._nMaxSel < decTotalQty) Then
            szErr = szErr + String.Format("Cannot over {0} Qty. ", _lstCmbGrp(_nCurrentIndex)._nMaxSel)
            Dim nCurrentQty As Decimal = 0
            For nI As Integer = 0 To _lstCmbGrp(_nCurrentIndex)._cBtItm.Count - 1
                If (_lstCmbGrp(_nCurrentIndex)._cBtItm(nI)._nIndex <> nIndex) Then
                    nCurrentQty = nCurrentQty + _lstCmbGrp(_nCurrentIndex)._cBtItm(nI)._decQty
                End If
            Next
            If (_lstCmbGrp(_nCurrentIndex)._nMaxSel - nCurrentQty > 0) Then
                _lstCmbGrp(_nCurrentIndex)._cBtItm(nIndex)._decQty = _lstCmbGrp(_nCurrentIndex)._nMaxSel - nCurrentQty
            Else
                _lstCmbGrp(_nCurrentIndex)._cBtItm(nIndex)._decQty = 0
            End If
            decTotalQty = _lstCmbGrp(_nCurrentIndex)._cBtItm.Sum(Function(x) x._decQty)
        End If
        ' Free units go to the cheapest selected items first and are recomputed from zero on every
        ' refresh.
        If (decTotalQty > 0 AndAlso _lstCmbGrp(_nCurrentIndex)._nFreeQty > 0) Then
            Dim nTempFreeQty As Integer = _lstCmbGrp(_nCurrentIndex)._nFreeQty
            For nJ As Integer = 0 To _lstCmbGrp(_nCurrentIndex)._cBtItm.Count - 1
                _lstCmbGrp(_nCurrentIndex)._cBtItm(nJ)._decFreeItem = 0
            Next
            ' Example: 3 free units, A at 2 with qty 1, B at 5 with qty 4. A is cheapest, so it
            ' gets 1 free and 2 remain; next B gets the other 2 free, and the loop stops at 0.
            Do
                Dim decPrice As Decimal = Decimal.MaxValue
                ' Holds the position of the cheapest item that still has paid units, or -1 when
                ' none is left; on equal prices the first one found wins.
                Dim nLowestPrice As Decimal = -1
                For nJ As Integer = 0 To _lstCmbGrp(_nCurrentIndex)._cBtItm.Count - 1
                    If (_lstCmbGrp(_nCurrentIndex)._cBtItm(nJ)._decQty > 0 AndAlso _lstCmbGrp(_nCurrentIndex)._cBtItm(nJ)._decQty <> _lstCmbGrp(_nCurrentIndex)._cBtItm(nJ)._decFreeItem _
                       AndAlso _lstCmbGrp(_nCurrentIndex)._cBtItm(nJ)._decPrice < decPrice) Then
                        decPrice = _lstCmbGrp(_nCurrentIndex)._cBtItm(nJ)._decPrice
                        nLowestPrice = nJ
                    End If
                Next
                ' Stops when every selected unit is already free, so free units beyond the
                ' selected quantity go unused.
                If (nLowestPrice < 0) Then
                    Exit Do
                End If
                If (nTempFreeQty > _lstCmbGrp(_nCurrentIndex)._cBtItm(nLowestPrice)._decQty) Then
                    _lstCmbGrp(_nCurrentIndex)._cBtItm(nLowestPrice)._decFreeItem = _lstCmbGrp(_nCurrentIndex)._cBtItm(nLowestPrice)._decQty
                    nTempFreeQty = nTempFreeQty - _lstCmbGrp(_nCurrentIndex)._cBtItm(nLowestPrice)._decQty
                Else
                    _lstCmbGrp(_nCurrentIndex)._cBtItm(nLowestPrice)._decFreeItem = nTempFreeQty
                    nTempFreeQty = 0
                End If
            Loop Until nTempFreeQty = 0
        End If
        If (_lstCmbGrp(_nCurrentIndex)._nMinSel > decTotalQty) Then
            szErr = szErr + String.Format("Atleast choose {0} Qty. ", _lstCmbGrp(_nCurrentIndex)._nMinSel)
            _lstCmbGrp(_nCurrentIndex)._bErr = True
        End If
        ' Each card is redrawn from its item; this needs the cards of the current group, which
        ' ArrangeBtn created.
        For nI As Integer = 0 To _lstCmbGrp(_nCurrentIndex)._cBtItm.Count - 1
            _lstCmbGrp(_nCurrentIndex)._cBtItm(nI)._ctrlCmbItem.CardRefresh()
        Next
        Dim decMainTotalQty As Decimal = 0
        ' The totals cover every group, not only the one on screen: the parent price plus each
        ' item's _decLineAmt as it stands now.
        Dim decMainTotalAmount As Decimal = _decParentPrice
        For nI As Integer = 0 To _lstCmbGrp.Count - 1
            For nJ As Integer = 0 To _lstCmbGrp(nI)._cBtItm.Count - 1
                decMainTotalQty += _lstCmbGrp(nI)._cBtItm(nJ)._decQty
                decMainTotalAmount += _lstCmbGrp(nI)._cBtItm(nJ)._decLineAmt
            Next
        Next
        lbErr.Text = szErr
        ' The format drops trailing zeros, so 2.5 shows as "2.5" and 3 as "3".
        lbSubQty.Text = "Selected : " & decMainTotalQty.ToString("##0.####")
        lbSubTotal.Text = "Total Amount : " & decMainTotalAmount.ToString(mdConst.gszCurrencyFormat)
    End Sub
End Class

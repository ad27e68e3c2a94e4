' Loads one menu item's details into this dialog and lets the user change the item's category,
' price and property mappings. DispDetail sends one batch of ten queries, merges the result sets
' into the form's DataTables (the mapping lists shown in the grids plus matching row-version
' tables), and reads two settings rows. For an existing item it then copies TMnItem fields into
' the controls and picks the price mode. The three button handlers share one pattern: pass the ids
' already mapped to dlgMapList, then on OK add rows for newly chosen ids, drop rows no longer
' chosen and set the matching dirty flag, working on the tables DispDetail filled.
Imports DevExpress.XtraEditors

Imports System.Data.SqlClient
Imports DevExpress.XtraReports.Parameters
Imports Newtonsoft.Json

Partial Public Class dlgMnItmInfo
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns True on both branches; the function itself never returns False.
    ''' </summary>
    Private Function DispDetail() As Boolean
        Dim ds As New DataSet
        Dim sSQL As String, sBch As String = ""
        Dim dr As DataRow

        ' A non-empty group edit name restricts every query that appends sBch to the reference
        ' branch, e.g. _nRefBchid 4 gives " AND bchid=4"; an empty name leaves all branches in.
        If _szGrpEditName <> "" Then
            sBch = " AND bchid=" & _nRefBchid
        End If
        ' A new item (_nId 0) opened from a category gets that category as its starting mapping
        ' and is marked category-dirty, so the mapping counts as a change even though the user did
        ' not edit it.
        If _nId = 0 And _nCatId > 0 Then
            _DirtyCat = True
            sSQL = "select * from VCatHierachy " _
                & " where ktnid=" & _nKtnId & " and mncatid=" & _nCatId & sBch & " ; " & vbCrLf
        Else
            ' Both joined views carry bchid, so the branch filter is rewritten to mc.bchid to name
            ' one column.
            sSQL = "select * from VCatHierachy ct inner join VMapItmCat mc on ct.mncatid=mc.mncatid and ct.bchid=mc.bchid" _
                & " where mc.ktnid=" & _nKtnId & " and mc.mnitmid=" & _nId & sBch.Replace("bchid", "mc.bchid") & " ; " & vbCrLf
        End If

        ' The result sets land in ds in statement order, and the merges below depend on that: 0
        ' categories, 1 prices, 2 properties, 3 to 5 category/price/property row versions, 6 the
        ' item, 7 stock item links, 8 and 9 settings rows.
        sSQL = sSQL & " Select *, CAST(mapItmPriceRowVer AS bigint) as mapItmPriceRowVer64 from VMapItmPrice where ktnid=" & _nKtnId & " and mnitmid=" & _nId & sBch & " ; " & vbCrLf
        sSQL = sSQL & " Select *, CAST(mapitmpropRowVer AS bigint) as mapitmpropRowVer64  from VMapItmProp where  mnitmid=" & _nId & sBch & " ; " & vbCrLf
        sSQL = sSQL & " Select CAST(mnCatRowVer AS bigint) as mnCatRowVer64  from TMnCat where (ktnid=" & _nKtnId & " or ktnid=0) " & sBch & " ; " & vbCrLf
        sSQL = sSQL & " Select CAST(mnPriceRowVer AS bigint) as mnPriceRowVer64  from TMnPrice where ktnid=" & _nKtnId & sBch & " ; " & vbCrLf
        ' TMnProp has no other condition, so the branch filter must open the WHERE clause itself;
        ' with sBch empty the statement reads the whole table.
        sSQL = sSQL & " Select CAST(mnpropRowVer AS bigint) as mnpropRowVer64  from TMnProp " & sBch.Replace("AND", "WHERE") & " ; " & vbCrLf

        sSQL = sSQL & " Select *,CAST(mnitmRowVer AS bigint) as mnitmRowVer64 from TMnItem" _
                & " where mnitmid=" & _nId & sBch & " ; " & vbCrLf

        sSQL = sSQL & " Select *,CAST(mapMnItmStoItmRowVer AS bigint) as mapMnItmStoItmRowVer64,CAST(stoitmRowVer AS bigint) as stoitmRowVer64 from VMapMnItmStoItm" _
                & " where mnitmid=" & _nId & sBch & " ; " & vbCrLf

        ' Settings row 19 supplies the default point amount and type, and row 20 the default
        ' commission amount and type, as read below.
        sSQL = sSQL & " Select * from TSyncCommon where comid=" & 19 & " ; " & vbCrLf
        sSQL = sSQL & " Select * from TSyncCommon where comid=" & 20 & " ; " & vbCrLf


        mdSqlComm.mdSQLFillData(sSQL, ds, False, Nothing)

        ' With MissingSchemaAction.Ignore each target keeps only the columns it already defines.
        ' That is why one result set can feed both a grid table and its row-version table: each
        ' takes only its own columns.
        _dtItmCat.Merge(ds.Tables(0), False, MissingSchemaAction.Ignore)
        _dtItmPrice.Merge(ds.Tables(1), False, MissingSchemaAction.Ignore)
        _dtItmProp.Merge(ds.Tables(2), False, MissingSchemaAction.Ignore)
        _dtMapItmCatRowVer.Merge(ds.Tables(0), False, MissingSchemaAction.Ignore)
        _dtMapItmPriceRowVer.Merge(ds.Tables(1), False, MissingSchemaAction.Ignore)
        _dtMapItmPropRowVer.Merge(ds.Tables(2), False, MissingSchemaAction.Ignore)
        _dtMnCatRowVer.Merge(ds.Tables(3), False, MissingSchemaAction.Ignore)
        _dtMnPriceRowVer.Merge(ds.Tables(4), False, MissingSchemaAction.Ignore)
        _dtMnPropRowVer.Merge(ds.Tables(5), False, MissingSchemaAction.Ignore)
        ' This merge uses the default schema action, so any column of TMnItem missing from
        ' _dtMnItem is added, including mnitmRowVer64 read below.
        _dtMnItem.Merge(ds.Tables(6))
        _dtMapMnItmStoItm.Merge(ds.Tables(7), False, MissingSchemaAction.Ignore)
        _dtMapMnItmStoItmRowVer.Merge(ds.Tables(7), False, MissingSchemaAction.Ignore)

        ' The defaults are changed only when the settings row exists and the field is not null;
        ' otherwise they keep their current values.
        If ds.Tables(8).Rows.Count > 0 Then
            If ds.Tables(8).Rows(0).Item("comMoney") IsNot DBNull.Value Then _decDefaultPointAmt = mdVal(ds.Tables(8).Rows(0).Item("comMoney"))
            If ds.Tables(8).Rows(0).Item("comString") IsNot DBNull.Value Then _szDefaultPointType = ds.Tables(8).Rows(0).Item("comString")
        End If

        If ds.Tables(9).Rows.Count > 0 Then
            If ds.Tables(9).Rows(0).Item("comMoney") IsNot DBNull.Value Then _decDefaultCommAmt = mdVal(ds.Tables(9).Rows(0).Item("comMoney"))
            If ds.Tables(9).Rows(0).Item("comString") IsNot DBNull.Value Then _szDefaultCommType = ds.Tables(9).Rows(0).Item("comString")
        End If


        ' A new item has no stored fields to show; only the classification code gets a starting
        ' value, and only when that control is visible.
        If _nId = 0 Then
            If cbClassificationCode.Visible = True Then
                cbClassificationCode.EditValue = "022"
            End If
            DispDetail = True
        Else
            sSQL = " Select * from TMnItem" _
                & " where mnitmid=" & _nId & sBch
            mdSqlComm.mdSQLFillData(sSQL, ds, False, Nothing)
            ' The item row comes from _dtMnItem, which was filled by the merge of result set 6
            ' above, so the item must exist in the branch filter used.
            dr = _dtMnItem.Rows(0)

            _nRowVer = dr.Item("mnitmRowVer64")
            txtName.Text = dr.Item("mnitmName")
            txtRcpName.Text = dr.Item("mnitmRcpName")
            txtPLU.Text = dr.Item("mnitmPLU")
            ' The format keeps two to four decimals with thousands separators, e.g. 1234.5 shows
            ' as "1,234.50" and 0.12345 as "0.1235".
            txtCommission.Text = CType(dr.Item("mnitmCommission"), Decimal).ToString("#,##0.00##;-#,##0.00##")
            ' A True flag selects entry 0 and False selects entry 1, so the combo's first entry
            ' must be the percent choice.
            cbTypeCommissionPercent.SelectedIndex = If(CType(dr.Item("mnitmTypeCommissionPercent"), Boolean) = True, 0, 1)
            txtPointPrice.Text = CType(dr.Item("mnitmPointPrice"), Decimal).ToString("#,##0.00##;-#,##0.00##")
            cbTypePointPricePercent.SelectedIndex = If(CType(dr.Item("mnitmTypePointPricePercent"), Boolean) = True, 0, 1)
            ckActive.Checked = dr.Item("mnitmActive")
            ckHide.Checked = dr.Item("mnitmHide")
            txtKtnName.Text = dr.Item("mnitmKtnName")
            txtStyle.Text = dr.Item("mnitmStyle")
            ckSvcChg.Checked = dr.Item("mnitmSvcChg")
            ckGovTax.Checked = dr.Item("mnitmGovTax")

            cbSSTCode.EditValue = dr.Item("sstaccid")
            cbClassificationCode.EditValue = dr.Item("mnitmClassificationCode")

            ' A stored back colour of 0 leaves the button's default colours; otherwise both stored
            ' integers are read as ARGB values.
            If dr.Item("mnitmBackColor") <> 0 Then
                btColor.BackColor = Color.FromArgb(CInt(dr.Item("mnitmBackColor")))
                btColor.ForeColor = Color.FromArgb(CInt(dr.Item("mnitmForeColor")))
            End If


            ' The price group is shown only when the key code matches this exact value and the
            ' item has a group.
            If clsKeyCode.GetKeyCode() = "K3yHt6" Then
                If dr.Item("mnpricegrpid") IsNot DBNull.Value Then
                    cbPriceGrp.EditValue = dr.Item("mnpricegrpid")
                End If
            End If

            txtDuration.Text = CInt(dr.Item("mnitmDuration"))

            ' Exactly one price row of type UseRate or CustomPrice means single-price mode. Its
            ' values go into the text boxes or are blanked, and the list is emptied so the grid,
            ' now disabled, holds no rows. Any other case, including zero or several rows, is
            ' treated as multiple prices.
            If _dtItmPrice.Rows.Count = 1 AndAlso _dtItmPrice.Rows(0).Item("mapItmPriceType") = enumMnItmPriceType.UseRate Then
                _nPriceType = enumMnItmPriceType.UseRate
                ' The stored type number is used as the combo index, so the combo's entry order
                ' must match the enum's numeric values.
                cbPriceType.SelectedIndex = _dtItmPrice.Rows(0).Item("mapItmPriceType")
                dgLVItmPrice.Enabled = False

                ' "##0.####" drops trailing zeros, e.g. 1.5000 shows as "1.5" and 2 as "2".
                txtPriceUseRate.Text = CType(_dtItmPrice.Rows(0).Item("mapItmPriceRate"), Decimal).ToString("##0.####")
                txtPriceUseBase.Text = CType(_dtItmPrice.Rows(0).Item("mapItmPriceBase"), Decimal).ToString("##0.####")
                txtPriceUseUnit.Text = _dtItmPrice.Rows(0).Item("mapItmPriceUnit")
                _dtItmPrice.Clear()
            ElseIf _dtItmPrice.Rows.Count = 1 AndAlso _dtItmPrice.Rows(0).Item("mapItmPriceType") = enumMnItmPriceType.CustomPrice Then
                _nPriceType = enumMnItmPriceType.CustomPrice
                cbPriceType.SelectedIndex = _dtItmPrice.Rows(0).Item("mapItmPriceType")
                dgLVItmPrice.Enabled = False
                txtPriceUseRate.Text = ""
                txtPriceUseBase.Text = ""
                txtPriceUseUnit.Text = ""
                _dtItmPrice.Clear()
            Else
                _nPriceType = enumMnItmPriceType.MultiplePrice
                cbPriceType.SelectedIndex = 0
            End If
            ' The handler is called directly with Nothing for both arguments, so it must not use
            ' sender or e.
            cbPriceType_SelectedIndexChanged(Nothing, Nothing)

            Call clsLV.LVAutoColumn(dgLVMnCat)
            Call clsLV.LVAutoColumn(dgLVItmProp)
            Call clsLV.LVAutoColumn(dgLVItmPrice)
            DispDetail = True
        End If

    End Function

    ''' <summary>
    ''' Lets the user choose the price lists for this item and syncs _dtItmPrice to that choice.
    ''' </summary>
    Private Sub btAddItmPrice_Click(sender As Object, e As EventArgs) Handles btAddItmPrice.Click
        Dim frm As dlgMapList, nI As Integer
        Dim lstID As New List(Of Integer)(), szName As String = ""

        ' The ids already mapped are passed in so dlgMapList can start from the current selection;
        ' on OK its _lstMapID holds the full new selection.
        For nI = 0 To _dtItmPrice.Rows.Count - 1
            lstID.Add(_dtItmPrice.Rows(nI).Item("mnPriceid"))
        Next

        frm = New dlgMapList
        frm._nRefBchid = _nRefBchid
        frm._DialogType = dlgMapList.enumDialogType.TypeItmPrice
        frm.Text = "Price"
        frm._nKtnId = _nKtnId
        frm._lstMapID = lstID

        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim bFound As Boolean, dr As DataRow, nI2 As Integer

            For nI = 0 To frm._lstMapID.Count - 1
                bFound = False
                For nI2 = _dtItmPrice.Rows.Count - 1 To 0 Step -1
                    ' Row ids are compared against the selection, so an id already in the table is
                    ' never added twice.
                    If frm._lstMapID(nI) = _dtItmPrice.Rows(nI2).Item("mnPriceid") Then
                        bFound = True
                        Exit For
                    End If
                Next
                If bFound = False Then
                    _DirtyPrice = True
                    dr = _dtItmPrice.NewRow
                    dr.Item("mnPriceid") = frm._lstMapID(nI)
                    ' This loop has no Exit For, so when several active rows share the id, the
                    ' name of the last one is used.
                    For nI2 = 0 To frm.lcdtList.Rows.Count - 1
                        If Not IsDBNull(frm.lcdtList.Rows(nI2).Item("Active")) AndAlso
                            frm.lcdtList.Rows(nI2).Item("Active") = True AndAlso
                            frm.lcdtList.Rows(nI2).Item("mnPriceid") = frm._lstMapID(nI) Then
                            szName = frm.lcdtList.Rows(nI2).Item("mnPriceName")
                        End If
                    Next
                    dr.Item("mnPriceName") = szName
                    dr.Item("mapItmPriceCatName") = szName
                    ' A new mapping starts with zero price and zero point redeem and is not the
                    ' default, leaving the default rule below to decide.
                    dr.Item("mapItmPricePointRedeem") = 0
                    dr.Item("mapItmPricePrice") = 0
                    dr.Item("mapItmPriceDefault") = False

                    _dtItmPrice.Rows.Add(dr)
                End If
            Next

            ' Iterating backwards keeps the rows still to be visited at stable indices while
            ' RemoveAt shifts later rows down. Rows are detached rather than marked Deleted, so
            ' _DirtyPrice records the removal.
            For nI = _dtItmPrice.Rows.Count - 1 To 0 Step -1
                bFound = False
                For nI2 = 0 To frm._lstMapID.Count - 1
                    If frm._lstMapID(nI2) = _dtItmPrice.Rows(nI).Item("mnPriceid") Then
                        bFound = True
                        Exit For
                    End If
                Next
                If bFound = False Then
                    _DirtyPrice = True
                    _dtItmPrice.Rows.RemoveAt(nI)
                End If
            Next

            ' At least one remaining row must be the default; if none is, the first row takes it.
            ' E.g. the table holds ids 5 and 7 and the new selection is 3 and 5: 3 is added and 7
            ' removed, leaving 5 then 3, and if neither is default, 5 becomes default.
            If _dtItmPrice.Rows.Count > 0 Then
                bFound = False
                For nI = _dtItmPrice.Rows.Count - 1 To 0 Step -1
                    If _dtItmPrice.Rows(nI).Item("mapItmPriceDefault") = True Then
                        bFound = True
                        Exit For
                    End If
                Next

                If bFound = False Then
                    _dtItmPrice.Rows(0).Item("mapItmPriceDefault") = True
                End If
            End If

            Call clsLV.LVAutoColumn(dgLVItmPrice)
        End If
    End Sub

    ''' <summary>
    ''' Same add-and-remove sync as the price handler, applied to the item's categories in
    ''' _dtItmCat.
    ''' </summary>
    Private Sub btAddMnCat_Click(sender As Object, e As EventArgs) Handles btAddMnCat.Click
        Dim frm As dlgMapList, nI As Integer, nKtnId As Integer
        Dim lstID As New List(Of Integer)(), szName As String = ""

        For nI = 0 To _dtItmCat.Rows.Count - 1
            lstID.Add(_dtItmCat.Rows(nI).Item("mncatid"))
        Next

        frm = New dlgMapList
        frm._nRefBchid = _nRefBchid
        frm._DialogType = dlgMapList.enumDialogType.TypeItmCat
        frm.Text = "Category"
        frm._nKtnId = _nKtnId
        frm._lstMapID = lstID
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim bFound As Boolean, dr As DataRow, nI2 As Integer

            ' The kitchen id is taken from the chosen list row with the category name; nKtnId
            ' starts at 0 and, like szName, is not reset between new ids.
            nKtnId = 0
            For nI = 0 To frm._lstMapID.Count - 1
                bFound = False
                For nI2 = _dtItmCat.Rows.Count - 1 To 0 Step -1
                    If frm._lstMapID(nI) = _dtItmCat.Rows(nI2).Item("mncatid") Then
                        bFound = True
                        Exit For
                    End If
                Next
                If bFound = False Then
                    _DirtyCat = True
                    dr = _dtItmCat.NewRow
                    dr.Item("mncatid") = frm._lstMapID(nI)
                    For nI2 = 0 To frm.lcdtList.Rows.Count - 1
                        If Not IsDBNull(frm.lcdtList.Rows(nI2).Item("Active")) AndAlso
                            frm.lcdtList.Rows(nI2).Item("Active") = True AndAlso
                            frm.lcdtList.Rows(nI2).Item("mncatid") = frm._lstMapID(nI) Then
                            szName = frm.lcdtList.Rows(nI2).Item("mncatHierachyName")
                            nKtnId = frm.lcdtList.Rows(nI2).Item("ktnid")
                            ' Unlike the price handler, the first matching active row is used.
                            Exit For
                        End If
                    Next
                    dr.Item("mncatHierachyName") = szName
                    dr.Item("ktnid") = nKtnId
                    _dtItmCat.Rows.Add(dr)
                End If
            Next

            ' Removal runs backwards for the same index reason as in the price handler, and sets
            ' _DirtyCat for each dropped category.
            For nI = _dtItmCat.Rows.Count - 1 To 0 Step -1
                bFound = False
                For nI2 = 0 To frm._lstMapID.Count - 1
                    If frm._lstMapID(nI2) = _dtItmCat.Rows(nI).Item("mncatid") Then
                        bFound = True
                        Exit For
                    End If
                Next
                If bFound = False Then
                    _DirtyCat = True
                    _dtItmCat.Rows.RemoveAt(nI)
                End If
            Next

            Call clsLV.LVAutoColumn(dgLVMnCat)
        End If
    End Sub

    ''' <summary>
    ''' Same sync pattern for item properties in _dtItmProp, also copying each new property's price
    ''' from the chosen list row.
    ''' </summary>
    Private Sub btAddItmProp_Click(sender As Object, e As EventArgs) Handles btAddItmProp.Click
        Dim frm As dlgMapList, nI As Integer
        Dim lstID As New List(Of Integer)(), szName As String = ""

        For nI = 0 To _dtItmProp.Rows.Count - 1
            lstID.Add(_dtItmProp.Rows(nI).Item("mnpropid"))
        Next

        frm = New dlgMapList
        frm._nRefBchid = _nRefBchid
        frm._DialogType = dlgMapList.enumDialogType.TypeItmProp
        frm.Text = "Item Property"
        frm._nKtnId = _nKtnId
        frm._lstMapID = lstID

        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim bFound As Boolean, dr As DataRow, nI2 As Integer

            ' The price is taken from the matching active row; it starts at 0 and is not reset per
            ' id, so a new id without a match keeps the previous id's price and name.
            Dim mnpropPrice As Decimal = 0

            For nI = 0 To frm._lstMapID.Count - 1
                bFound = False
                For nI2 = _dtItmProp.Rows.Count - 1 To 0 Step -1
                    If frm._lstMapID(nI) = _dtItmProp.Rows(nI2).Item("mnpropid") Then
                        bFound = True
                        Exit For
                    End If
                Next
                If bFound = False Then
                    _DirtyProp = True
                    dr = _dtItmProp.NewRow
                    dr.Item("mnpropid") = frm._lstMapID(nI)
                    For nI2 = 0 To frm.lcdtList.Rows.Count - 1
                        If Not IsDBNull(frm.lcdtList.Rows(nI2).Item("Active")) AndAlso
                            frm.lcdtList.Rows(nI2).Item("Active") = True AndAlso
                            frm.lcdtList.Rows(nI2).Item("mnpropid") = frm._lstMapID(nI) Then
                            szName = frm.lcdtList.Rows(nI2).Item("mnpropName")
                            mnpropPrice = frm.lcdtList.Rows(nI2).Item("mnpropPrice")
                            Exit For
                        End If
                    Next
                    dr.Item("mnpropName") = szName
                    dr.Item("mnpropPrice") = mnpropPrice
                    _dtItmProp.Rows.Add(dr)
                End If
            Next

            ' Drops property rows no longer in the selection, working backwards so RemoveAt does
            ' not skip the row that moves into the freed index.
            For nI = _dtItmProp.Rows.Count - 1 To 0 Step -1
                bFound = False
                For nI2 = 0 To frm._lstMapID.Count - 1
                    If frm._lstMapID(nI2) = _dtItmProp.Rows(nI).Item("mnpropid") Then
                        bFound = True
                        Exit For
                    End If
                Next
                If bFound = False Then
                    _DirtyProp = True
                    _dtItmProp.Rows.RemoveAt(nI)
                End If
            Next

            Call clsLV.LVAutoColumn(dgLVItmProp)
        End If
    End Sub

End Class

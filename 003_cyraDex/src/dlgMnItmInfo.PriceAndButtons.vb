' Manages the pricing and button area of the menu item dialog. The price grid keeps exactly one
' row marked as the default. cbPriceType switches between a price list, a rate/base/unit price and
' a custom price, enabling the matching controls. Choosing a price group copies the prices of an
' active item in that group. Grid edits, the rate text boxes and the stock mapping dialog set
' _DirtyPrice or _DirtyStore, which this code only ever sets to True. The other buttons open
' colour, e-order, image and stock dialogs, or copy _dtItmProp to the clipboard as XML.
Imports System.IO
Imports DevExpress.XtraEditors.Repository
Imports sirPosBack.clsDeviceQRCode.clsReaderCtrl
Partial Public Class dlgMnItmInfo
    Inherits System.Windows.Forms.Form


    'For Price Group


    Private Sub DoDefaultPrice(e As DataGridViewCellEventArgs)
        ' Makes the default column behave like a radio button. For example, if row 1 is the
        ' default and row 2 is clicked, rows 0 and 1 end up False and row 2 True.
        If dgLVItmPrice.Columns(e.ColumnIndex).Name = "mapItmPriceDefault" Then
            ' Commits the pending check-box edit so that the value read below reflects the click,
            ' not the old state.
            dgLVItmPrice.EndEdit()
            _DirtyPrice = True
            For nInd = 0 To dgLVItmPrice.Rows.Count - 1
                If e.RowIndex <> nInd Then
                    dgLVItmPrice.Rows(nInd).Cells("mapItmPriceDefault").Value = False
                End If
            Next
            ' If the clicked row was already the default, the commit unchecks it; setting it back
            ' to True keeps one default row instead of none.
            If dgLVItmPrice.Rows(e.RowIndex).Cells("mapItmPriceDefault").Value = False Then
                dgLVItmPrice.Rows(e.RowIndex).Cells("mapItmPriceDefault").Value = True
            End If
        End If
    End Sub

    Private Sub dgLVItmPrice_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgLVItmPrice.CellContentClick
        ' RowIndex -1 is the header row, so header clicks never change the default.
        If e.RowIndex <> -1 Then
            DoDefaultPrice(e)
        End If
    End Sub

    Private Sub dgLVItmPrice_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgLVItmPrice.CellContentDoubleClick
        If e.RowIndex <> -1 Then
            DoDefaultPrice(e)
        End If
    End Sub

    Private Sub dgLVItmPrice_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgLVItmPrice.CellEndEdit
        ' Only these three columns mark prices dirty here; price cells are handled in
        ' CellValidating and the default column in DoDefaultPrice.
        If dgLVItmPrice.Columns(e.ColumnIndex).Name = "mapItmPriceCatName" _
            Or dgLVItmPrice.Columns(e.ColumnIndex).Name = "mapItmPriceCommission" _
            Or dgLVItmPrice.Columns(e.ColumnIndex).Name = "mapItmPricePointRedeem" Then
            _DirtyPrice = True
        End If
    End Sub

    Private Sub dgLVItmPrice_CellValidating(sender As System.Object, e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgLVItmPrice.CellValidating
        ' Runs only while an editor is open, so leaving a cell that was never edited changes
        ' nothing.
        If dgLVItmPrice.EditingControl IsNot Nothing Then

            If dgLVItmPrice.Columns(e.ColumnIndex).Name = "mapItmPricePrice" Then
                ' The stored cell value is compared with the editor text after mdUtil.mdVal. When
                ' they differ, the editor text is replaced by that result before the cell commits
                ' it.
                If dgLVItmPrice.Rows(e.RowIndex).Cells(e.ColumnIndex).Value <> mdUtil.mdVal(dgLVItmPrice.EditingControl.Text) Then
                    _DirtyPrice = True
                    dgLVItmPrice.EditingControl.Text = mdUtil.mdVal(dgLVItmPrice.EditingControl.Text)
                End If
            End If

        End If
    End Sub

    Private Sub btStock_Click(sender As Object, e As EventArgs) Handles btStock.Click
        ' When clsPkgCtrl.ChkPkg returns False for the FnbCondiment package, no mapping dialog
        ' opens.
        If Not clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.FnbCondiment, True) Then
            Exit Sub
        End If

        Dim lcDlg As New dlgMapMnItmStoItm
        lcDlg._nRefBchid = _nRefBchid
        lcDlg._nKtnId = _nKtnId
        ' The dialog receives the form's own _dtMapMnItmStoItm object, because DataTable is a
        ' reference type. Only an OK result flags the store mapping as dirty.
        lcDlg.lcdtList = _dtMapMnItmStoItm
        If lcDlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            _DirtyStore = True
        End If
    End Sub

    Private Sub txtPriceUseRate_TextChanged(sender As Object, e As EventArgs) Handles _
        txtPriceUseRate.TextChanged,
        txtPriceUseBase.TextChanged,
        txtPriceUseUnit.TextChanged
        ' This also fires when cbPriceGrp_EditValueChanged fills these boxes in code, so loading a
        ' rate-based group marks prices dirty.
        _DirtyPrice = True
    End Sub

    Private Sub btBackColor_Click(sender As Object, e As EventArgs) Handles btColor.Click
        Dim lcDlg As New dlgColor
        If lcDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' A dialog with no active button resets btColor to the form's own colours.
            If lcDlg._btActive Is Nothing Then
                btColor.ForeColor = Me.ForeColor
                btColor.BackColor = Me.BackColor
            Else
                btColor.ForeColor = lcDlg._btActive.ForeColor
                btColor.BackColor = lcDlg._btActive.BackColor
            End If
        End If
        ' Forms shown with ShowDialog are not disposed when closed, so the dialog is disposed
        ' here.
        lcDlg.Dispose()
    End Sub

    Private Sub btCopyItmProp_Click(sender As Object, e As EventArgs) Handles btCopyItmProp.Click
        Dim ds As New DataSet
        ' Merging into an empty table copies both schema and rows. The table is renamed so the XML
        ' below names it ItmPropTable.
        ds.Tables.Add(New DataTable)
        ds.Tables(0).Merge(_dtItmProp)
        ds.Tables(0).TableName = "ItmPropTable"
        Dim lcWriter As New StringWriter
        ' WriteSchema embeds the schema, so the clipboard text can be read back with its column
        ' types.
        ds.WriteXml(lcWriter, XmlWriteMode.WriteSchema)
        Clipboard.SetText(lcWriter.ToString)
    End Sub


    Private Sub cbPriceGrp_EditValueChanged(sender As Object, e As EventArgs) Handles cbPriceGrp.EditValueChanged
        If cbPriceGrp.EditValue IsNot Nothing Then
            ' A price group value of 0 loads nothing and leaves the current prices untouched.
            If cbPriceGrp.EditValue = 0 Then
            Else
                ' The placeholders {0}, {1} and {2} are filled by String.Format with the group id,
                ' gnBchid and _nKtnId. The batch picks the first active item of that group in the
                ' branch and returns its prices for the kitchen.
                Dim stQuery = <a><![CDATA[

DECLARE @mnitmid int
DECLARE @bchid int
DECLARE @mnpricegrpid int
DECLARE @ktnid int

SET @mnpricegrpid={0}
SET @bchid={1}
SET @ktnid={2}
SET @mnitmid=(SELECT TOP 1 mnitmid FROM TMnItem WHERE mnpricegrpid=@mnpricegrpid AND bchid=@bchid AND mnitmActive=1)

IF @mnitmid IS NULL BEGIN
    SELECT 0 RETURN
END ELSE BEGIN
    SELECT *, CAST(mapItmPriceRowVer AS bigint) as mapItmPriceRowVer64 from VMapItmPrice where ktnid=@ktnid and mnitmid=@mnitmid AND bchid=@bchid ORDER BY mnPriceName
END
     ]]></a>.Value
                Dim lclsTbl As New DataTable
                mdSqlComm.mdSQLFillData(String.Format(stQuery, CInt(cbPriceGrp.EditValue), gnBchid, _nKtnId), lclsTbl, False, Nothing)
                ' When no active item exists, the batch returns one row with one column holding 0.
                ' That shape is treated as nothing found, and the existing prices stay as they
                ' are.
                If lclsTbl.Rows.Count = 1 AndAlso lclsTbl.Columns.Count = 1 AndAlso lclsTbl.Rows(0)(0) = 0 Then
                Else
                    ' Existing price rows are cleared in every mode. Only price-list mode merges
                    ' rows back, so the rate and custom modes leave the grid empty.
                    _dtItmPrice.Clear()
                    ' A single row of type UseRate is shown as mode 1. The "##0.####" format drops
                    ' trailing zeros, so 1.50000 becomes "1.5" and 2 becomes "2".
                    If lclsTbl.Rows.Count = 1 AndAlso lclsTbl.Rows(0)("mapItmPriceType") = mdConst.enumMnItmPriceType.UseRate Then
                        cbPriceType.SelectedIndex = 1
                        txtPriceUseRate.Text = CDec(lclsTbl.Rows(0)("mapItmPriceRate")).ToString("##0.####")
                        txtPriceUseBase.Text = CDec(lclsTbl.Rows(0)("mapItmPriceBase")).ToString("##0.####")
                        txtPriceUseUnit.Text = lclsTbl.Rows(0)("mapItmPriceUnit")
                    ElseIf lclsTbl.Rows.Count = 1 AndAlso lclsTbl.Rows(0)("mapItmPriceType") = mdConst.enumMnItmPriceType.CustomPrice Then
                        cbPriceType.SelectedIndex = 2
                        txtPriceUseRate.Text = ""
                        txtPriceUseBase.Text = ""
                        txtPriceUseUnit.Text = ""
                    Else
                        cbPriceType.SelectedIndex = 0
                        ' MissingSchemaAction.Ignore copies only the columns _dtItmPrice already
                        ' has; other query columns are dropped.
                        _dtItmPrice.Merge(lclsTbl, False, MissingSchemaAction.Ignore)

                    End If
                    ' The handler is called directly because setting SelectedIndex to its current
                    ' value raises no event. The handler ignores sender and e, so Nothing is
                    ' acceptable.
                    cbPriceType_SelectedIndexChanged(Nothing, Nothing)

                    clsLV.LVAutoColumn(Me.dgLVItmPrice)
                End If
            End If
        End If
    End Sub


    Private Sub cbPriceType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbPriceType.SelectedIndexChanged
        ' Controls are enabled or disabled only when gnBchid is 0 or 9999. For any other branch,
        ' they keep whatever state they already have.
        If gnBchid = 0 OrElse gnBchid = 9999 Then
            If cbPriceType.SelectedIndex = 0 Then
                Me.dgLVItmPrice.Enabled = True
                Me.btAddItmPrice.Enabled = True
                Me.txtPriceUseRate.Enabled = False
                Me.lbPriceUseRate.Enabled = False
                Me.txtPriceUseBase.Enabled = False
                Me.lbPriceUseBase.Enabled = False
                Me.txtPriceUseUnit.Enabled = False
                Me.lbPriceUseUnit.Enabled = False

            ElseIf cbPriceType.SelectedIndex = 1 Then
                Me.dgLVItmPrice.Enabled = False
                Me.btAddItmPrice.Enabled = False
                Me.txtPriceUseRate.Enabled = True
                Me.lbPriceUseRate.Enabled = True
                Me.txtPriceUseBase.Enabled = True
                Me.lbPriceUseBase.Enabled = True
                Me.txtPriceUseUnit.Enabled = True
                Me.lbPriceUseUnit.Enabled = True
            Else
                Me.dgLVItmPrice.Enabled = False
                Me.btAddItmPrice.Enabled = False
                Me.txtPriceUseRate.Enabled = False
                Me.lbPriceUseRate.Enabled = False
                Me.txtPriceUseBase.Enabled = False
                Me.lbPriceUseBase.Enabled = False
                Me.txtPriceUseUnit.Enabled = False
                Me.lbPriceUseUnit.Enabled = False
            End If
        End If
    End Sub

    Private Sub btWebInfo_Click(sender As Object, e As EventArgs) Handles btWebInfo.Click
        ' Without a group edit name, one dialog opens for this item using _nRefBchid and the
        ' global merchant code.
        If _szGrpEditName = "" Then
            Dim lcDlg As New dlgEOrder_ItemInfo
            lcDlg._nMnItmId = _nId
            lcDlg._nBchid = _nRefBchid
            lcDlg._szEOderMchtCode = mdConst.gszEOderMchtCode
            lcDlg.ShowDialog(Me)
            Return
        End If

        ' Finds every branch row in the group. The name goes through mdDBUtil.mdSQLMkStr before
        ' being placed inside the quoted filter.
        Dim aryRow() As DataRow = _dtGrpEdit.Select("bchinfoGroupEditName='" & mdDBUtil.mdSQLMkStr(_szGrpEditName) & "'")

        For i = 0 To aryRow.Length - 1
            For j = 0 To gEorderInfo.MerchantList.Count - 1
                ' For each branch, the first merchant whose key equals its bchid opens one dialog,
                ' and Exit For stops the search. Branches without a merchant are skipped.
                If gEorderInfo.MerchantList(j).Key = aryRow(i)("bchid") Then
                    Dim lcDlg As New dlgEOrder_ItemInfo
                    lcDlg._nMnItmId = _nId
                    lcDlg._nBchid = gEorderInfo.MerchantList(j).Key
                    lcDlg._szEOderMchtCode = gEorderInfo.MerchantList(j).Value
                    lcDlg.ShowDialog(Me)

                    Exit For
                End If

            Next
        Next

    End Sub

    Private Sub btImage_Click(sender As Object, e As EventArgs) Handles btImage.Click
        ' An _nId of 0 means the item has not been saved yet, so no image dialog is shown.
        If _nId = 0 Then
            MsgBox("New Item Cannot Add Image. Please save item first.", MsgBoxStyle.Information)
            Return
        End If
        Dim lcDlg As New dlgMnMapImage
        lcDlg._mnitmid = Me._nId
        lcDlg._stoitmid = 0
        lcDlg._szItemName = txtName.Text
        lcDlg.ShowDialog(Me)
    End Sub

End Class

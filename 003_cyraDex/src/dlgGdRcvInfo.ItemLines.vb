' Manages the item lines of a goods-receive dialog: adding items from an item picker, per-row
' price and GST arithmetic, document totals, unit-of-measure changes and a stock balance check
' before saving a return. New rows go into lcdtList, then DoRowCal fills in the derived cells of
' the last row in dgLV and CalTotal writes the totals. Cell edits follow the same path:
' dgLV_CellValidating cleans the typed text, dgLV_CellEndEdit calls DoRowCal and then CalTotal.
' DoUomEdit also feeds DoRowCal and CalTotal. CheckBalQty runs on its own against the database and
' reports items whose stock would go negative.
Imports sirPosBack.mdConst

Partial Public Class dlgGdRcvInfo
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' A supplier must be chosen first. The picker is told whether cost may be shown (from a bit in
    ''' the user level), whether to offer adding new items (only for branch id 9999 or 0 and the
    ''' receive line type), whether to show expense items, and which supplier is chosen.
    ''' </summary>
    Private Sub btItmAdd_Click(sender As Object, e As EventArgs) Handles btItmAdd.Click
        If sluSpr.EditValue Is Nothing Then
            MsgBox(mdTools.mdGetLangString("Global", "PleaseSelectSupplier", ""), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Try

            Dim drRows() As DataRow

            Dim frm As New dlgItmListSel
            frm._bUseCost = (glUsrLevel And (enumUsrLevel.LevelCanViewPurchaseCost)) <> 0
            If gnBchid = 9999 OrElse gnBchid = 0 Then
                If _Type = enumRcvhdrLineType.RcvhdrLineRecv Then
                    frm._bShowAddNewItem = True
                Else
                    frm._bShowAddNewItem = False
                End If
            Else
                frm._bShowAddNewItem = False
            End If
            If _Type = enumRcvhdrLineType.RcvhdrLineExpenses Then
                frm._bShowExpensesItem = True
            Else
                frm._bShowExpensesItem = False
            End If
            If sluSpr.EditValue IsNot Nothing Then frm._szSprId = sluSpr.EditValue

            If frm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                Dim drNew As DataRow

                ' The picker returns results in one of two shapes. Multi-id mode gives a list of
                ' item ids with stock quantities, which are looked up in the picker's own table.
                ' Otherwise each selected grid row becomes a line with quantity 1.
                If frm._bIsMultiId Then
                    For ncnt As Integer = 0 To frm._lstItmInfo.Count - 1
                        ' An id with no matching row in the picker's table is skipped and no line
                        ' is added for it.
                        drRows = frm.lcdtList.Select("stoitmid=" & frm._lstItmInfo(ncnt).nStoItmId)
                        If drRows.Length > 0 Then
                            drNew = lcdtList.NewRow
                            drNew("stoitmid") = drRows(0)("stoitmid")
                            drNew("stoitmCode") = mdStr(drRows(0)("stoitmCode"))
                            drNew("gdRcvdtlItemName") = mdStr(drRows(0)("stoitmName"))
                            drNew("UnitName") = mdStr(drRows(0)("UnitName"))
                            drNew("ktnid") = mdVal(drRows(0)("ktnid"))
                            drNew("gdRcvdtlQty") = frm._lstItmInfo(ncnt).nStockQty
                            drNew("gdRcvdtlUnitAmt") = mdVal(drRows(0)("stoitmCostPrice"))
                            ' Line amount is quantity times cost price, for example 3 × 2.50 =
                            ' 7.50. DoRowCal recomputes it straight after the row is added.
                            drNew("gdRcvdtlLineAmt") = frm._lstItmInfo(ncnt).nStockQty * mdVal(drRows(0)("stoitmCostPrice"))
                            drNew("gdRcvdtlUomRate") = 1
                            ' A header-level _drGST takes priority over the item's own purchase
                            ' GST code and percent. With GST turned off, lines get code "NR" at
                            ' 0%.
                            If gbUseGST Then
                                If _drGST Is Nothing Then
                                    drNew("gdRcvdtlGSTCode") = mdStr(drRows(0)("stoitmGSTPchCode"))
                                    drNew("gdRcvdtlGSTPercent") = mdVal(drRows(0)("stoitmGSTPchPercent"))
                                Else
                                    drNew("gdRcvdtlGSTCode") = mdStr(_drGST("gstaccCode"))
                                    drNew("gdRcvdtlGSTPercent") = mdVal(_drGST("gstaccPercent"))
                                End If
                            Else
                                drNew("gdRcvdtlGSTCode") = "NR"
                                drNew("gdRcvdtlGSTPercent") = 0
                            End If
                            lcdtList.Rows.Add(drNew)
                            ' Passing -1 makes DoRowCal work on the grid's last row, so this
                            ' relies on the new row being shown last in dgLV. Column index 1 only
                            ' matters by its name: unless it is the GST combo or the
                            ' inclusive-price column, the row is computed from its unit amount.
                            Call DoRowCal(1, -1)
                        End If
                    Next
                Else

                    For ncnt As Integer = 0 To frm.dgLV.SelectedRows.Count - 1

                        drNew = lcdtList.NewRow
                        drNew("stoitmid") = frm.dgLV.SelectedRows(ncnt).Cells("stoitmid").Value
                        drNew("stoitmCode") = mdStr(frm.dgLV.SelectedRows(ncnt).Cells("stoitmCode").Value)
                        drNew("gdRcvdtlItemName") = mdStr(frm.dgLV.SelectedRows(ncnt).Cells("stoitmName").Value)
                        drNew("UnitName") = mdStr(frm.dgLV.SelectedRows(ncnt).Cells("UnitName").Value)
                        drNew("ktnid") = mdVal(frm.dgLV.SelectedRows(ncnt).Cells("ktnid").Value)
                        drNew("gdRcvdtlQty") = 1
                        drNew("gdRcvdtlUnitAmt") = mdVal(frm.dgLV.SelectedRows(ncnt).Cells("stoitmCostPrice").Value)
                        drNew("gdRcvdtlLineAmt") = mdVal(frm.dgLV.SelectedRows(ncnt).Cells("stoitmCostPrice").Value)
                        drNew("gdRcvdtlUomRate") = 1
                        If gbUseGST Then
                            If _drGST Is Nothing Then
                                drNew("gdRcvdtlGSTCode") = mdStr(frm.dgLV.SelectedRows(ncnt).Cells("stoitmGSTPchCode").Value)
                                drNew("gdRcvdtlGSTPercent") = mdVal(frm.dgLV.SelectedRows(ncnt).Cells("stoitmGSTPchPercent").Value)
                            Else
                                drNew("gdRcvdtlGSTCode") = mdStr(_drGST("gstaccCode"))
                                drNew("gdRcvdtlGSTPercent") = mdVal(_drGST("gstaccPercent"))
                            End If
                        Else
                            drNew("gdRcvdtlGSTCode") = "NR"
                            drNew("gdRcvdtlGSTPercent") = 0
                        End If
                        lcdtList.Rows.Add(drNew)
                        Call DoRowCal(1, -1)
                    Next
                End If
                ' Totals are recomputed once, after all selected items have been added.
                Call CalTotal()
                clsLV.LVAutoColumn(dgLV)
            End If
        Catch ex As Exception
            clsCommon.LogException("dlgGdRcvInfo.btItmAdd_Click.Error : ", ex, "")
            MsgBox("btItmAdd_Click.Error : " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Sums line amount, quantity and GST amount over all rows that are not deleted. For a new
    ''' document (_gdRcvHdrid = 0) each line amount is first rebuilt from quantity, unit amount and
    ''' GST percent; for an existing document the stored line amounts are used as they are.
    ''' </summary>
    Private Sub CalTotal()
        Try
            Dim ncurTotal As Decimal = 0
            Dim nTotalQty As Decimal

            Dim nTotalGST As Decimal
            Dim nCurInclu As Decimal

            Dim nCurRnd As Decimal
            Dim nAmt As Decimal
            nTotalQty = 0
            nTotalGST = 0
            For ncnt As Integer = 0 To lcdtList.Rows.Count - 1
                ' Reading fields of a row in the Deleted state throws, so such rows must be
                ' skipped here.
                If lcdtList.Rows(ncnt).RowState <> DataRowState.Deleted Then
                    If _gdRcvHdrid = 0 Then
                        nAmt = mdVal(lcdtList.Rows(ncnt)("gdRcvdtlQty"))
                        nCurInclu = mdVal(lcdtList.Rows(ncnt)("gdRcvdtlUnitAmt"))
                        Dim nLineAmt As Decimal = nAmt * nCurInclu
                        ' For example, qty 2 × unit 10 = 20 exclusive, and at 6% GST that gives
                        ' 21.20 inclusive.
                        Dim nInclLineAmt As Decimal = nLineAmt + (nLineAmt * (mdVal(lcdtList.Rows(ncnt)("gdRcvdtlGSTPercent")) / 100))

                        If ckLineAmtInclusive.Checked Then
                            lcdtList.Rows(ncnt)("gdRcvdtlLineAmt") = nInclLineAmt
                        Else
                            lcdtList.Rows(ncnt)("gdRcvdtlLineAmt") = nLineAmt
                        End If
                    End If

                    ncurTotal = ncurTotal + mdVal(lcdtList.Rows(ncnt)("gdRcvdtlLineAmt"))
                    nTotalQty = nTotalQty + mdVal(lcdtList.Rows(ncnt)("gdRcvdtlQty"))

                    ' The GST amount is not recomputed here; it comes from the gdRcvdtlGSTAmt
                    ' values that DoRowCal writes.
                    nTotalGST = nTotalGST + mdVal(lcdtList.Rows(ncnt)("gdRcvdtlGSTAmt"))
                End If
            Next
            If gbUseGST = False Then
                nTotalGST = 0
            End If
            txtGSTAmt.Text = nTotalGST.ToString("#,##0.00;-#,##0.00")
            ' When line amounts exclude GST, the GST total is added on top (20 + 1.20 = 21.20).
            ' When they include it, nothing is added, so GST is not counted twice.
            If ckLineAmtInclusive.Checked = False Then
                ncurTotal = ncurTotal + nTotalGST
            End If
            ' Whatever mdVal reads from the rounding box is added last, after GST.
            nCurRnd = mdVal(txtRounding.Text)
            txtTotalAmt.Text = (ncurTotal + nCurRnd).ToString("#,##0.00;-#,##0.00")

            txtTtlQty.Text = nTotalQty
        Catch ex As Exception
            clsCommon.LogException("dlgGdRcvInfo.CalTotal.Error : ", ex, "")
            MsgBox("CalTotal.Error : " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' The check uses the current cell's column name. A direct edit of the GST amount keeps the
    ''' typed value and only refreshes the totals; every other column first recomputes its row.
    ''' </summary>
    Private Sub dgLV_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgLV.CellEndEdit
        If dgLV.Columns(dgLV.CurrentCell.ColumnIndex).Name <> "gdRcvdtlGSTAmt" Then
            Call DoRowCal(e.ColumnIndex, e.RowIndex)
        End If
        Call CalTotal()
    End Sub

    ''' <summary>
    ''' Works on grid cells, not on lcdtList directly. Empty quantity becomes 1, and empty unit
    ''' amount and GST percent become 0. The edited column's name picks what drives the row: the GST
    ''' combo sets the percent, the inclusive price sets the unit amount, and any other column
    ''' drives the row from the unit amount.
    ''' </summary>
    Private Sub DoRowCal(nCol As Integer, nRow As Integer)
        Try
            If nRow = -1 Then
                nRow = dgLV.RowCount - 1
            End If
            If dgLV.Rows(nRow).Cells("gdRcvdtlQty").Value Is DBNull.Value Then
                dgLV.Rows(nRow).Cells("gdRcvdtlQty").Value = 1
            End If

            If dgLV.Rows(nRow).Cells("gdRcvdtlUnitAmt").Value Is DBNull.Value Then
                dgLV.Rows(nRow).Cells("gdRcvdtlUnitAmt").Value = 0
            End If
            If dgLV.Rows(nRow).Cells("gdRcvdtlGSTPercent").Value Is DBNull.Value Then
                dgLV.Rows(nRow).Cells("gdRcvdtlGSTPercent").Value = 0
            End If
            If dgLV.Columns(nCol).Name = "gdRcvdtlGSTCodeCmb" Then
                If _dtGST IsNot Nothing AndAlso _dtGST.Rows.Count > 0 Then
                    ' The percent comes from the first _dtGST row with that code. It is 0 when the
                    ' code is not found or when there is no GST table.
                    If _dtGST.Select("gstaccCode='" & dgLV.Rows(nRow).Cells("gdRcvdtlGSTCodeCmb").Value & "'").Length > 0 Then
                        dgLV.Rows(nRow).Cells("gdRcvdtlGSTPercent").Value = _dtGST.Select("gstaccCode='" & dgLV.Rows(nRow).Cells("gdRcvdtlGSTCodeCmb").Value & "'")(0)("gstaccPercent")
                    Else
                        dgLV.Rows(nRow).Cells("gdRcvdtlGSTPercent").Value = 0
                    End If
                Else
                    dgLV.Rows(nRow).Cells("gdRcvdtlGSTPercent").Value = 0
                End If
            ElseIf dgLV.Columns(nCol).Name = "gdRcvdtlUnitInclu" Then

                If dgLV.Rows(nRow).Cells("gdRcvdtlUnitInclu").Value Is DBNull.Value Then
                    dgLV.Rows(nRow).Cells("gdRcvdtlUnitInclu").Value = 0
                End If
                ' Back-calculates the exclusive unit price, for example 10.60 × 100 / (100 + 6) =
                ' 10.00.
                dgLV.Rows(nRow).Cells("gdRcvdtlUnitAmt").Value = ((dgLV.Rows(nRow).Cells("gdRcvdtlUnitInclu").Value * 100) / (100 + mdVal(dgLV.Rows(nRow).Cells("gdRcvdtlGSTPercent").Value)))
            End If

            ' Read only after the inclusive branch, so the unit amount already holds any
            ' back-calculated value.
            Dim nUnitQty As Decimal = dgLV.Rows(nRow).Cells("gdRcvdtlQty").Value
            Dim nUnitAmt As Decimal = dgLV.Rows(nRow).Cells("gdRcvdtlUnitAmt").Value

            If dgLV.Columns(nCol).Name <> "gdRcvdtlUnitInclu" Then
                ' Skipped when the inclusive price was the edited column, so the typed value is
                ' kept. Otherwise 10 × 106 / 100 = 10.60.
                dgLV.Rows(nRow).Cells("gdRcvdtlUnitInclu").Value = ((nUnitAmt * (100 + dgLV.Rows(nRow).Cells("gdRcvdtlGSTPercent").Value)) / 100)
            End If
            Dim nItmLineAmt As Decimal = (nUnitQty * nUnitAmt)
            Dim nItmLineInclAmt As Decimal = (nItmLineAmt + (nItmLineAmt * (dgLV.Rows(nRow).Cells("gdRcvdtlGSTPercent").Value / 100)))

            If ckLineAmtInclusive.Checked Then
                dgLV.Rows(nRow).Cells("gdRcvdtlLineAmt").Value = nItmLineInclAmt
            Else
                dgLV.Rows(nRow).Cells("gdRcvdtlLineAmt").Value = nItmLineAmt
            End If

            ' Whatever the checkbox says, the original line amount always holds the exclusive
            ' figure and the GST line amount always holds the inclusive one.
            dgLV.Rows(nRow).Cells("gdRcvdtlOrgLineAmt").Value = nItmLineAmt
            dgLV.Rows(nRow).Cells("gdRcvdtlGSTLineAmt").Value = nItmLineInclAmt
            dgLV.Rows(nRow).Cells("gdRcvdtlGSTAmt").Value = nItmLineAmt * (dgLV.Rows(nRow).Cells("gdRcvdtlGSTPercent").Value / 100)
        Catch ex As Exception
            clsCommon.LogException("dlgGdRcvInfo.DoRowCal.Error : ", ex, "")
            MsgBox("DoRowCal.Error : " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub


    Private Sub dgLV_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgLV.CellMouseDoubleClick
        ' Only when UOM is in use and the click is not on the header row (RowIndex -1).
        If _bUseUOM AndAlso e.RowIndex >= 0 Then
            If dgLV.Columns(e.ColumnIndex).Name = "unitName" Then
                DoUomEdit(dgLV.Rows(e.RowIndex).Cells("stoitmid").Value, e.RowIndex)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the editor's text before the value is committed. Nothing happens when no editing
    ''' control is active.
    ''' </summary>
    Private Sub dgLV_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dgLV.CellValidating
        If dgLV.EditingControl Is Nothing Then Exit Sub
        If dgLV.Columns(dgLV.CurrentCell.ColumnIndex).Name = "gdRcvdtlQty" Then
            ' A quantity that mdVal reads as 0 is replaced with 1, so a line never ends up with
            ' zero quantity.
            If mdVal(dgLV.EditingControl.Text) = 0 Then
                dgLV.EditingControl.Text = "1"
                Exit Sub
            End If
        ElseIf dgLV.Columns(dgLV.CurrentCell.ColumnIndex).Name = "gdRcvdtlUnitAmt" Then
            Dim nAmt As Decimal = mdVal(dgLV.EditingControl.Text)
            If nAmt = 0 Then
                dgLV.EditingControl.Text = "0"
                Exit Sub
            Else
                ' The amount is written back in mdVal's numeric form, so text that parses to zero
                ' becomes "0".
                dgLV.EditingControl.Text = nAmt
                Exit Sub
            End If
        ElseIf dgLV.Columns(dgLV.CurrentCell.ColumnIndex).Name = "gdRcvdtlUnitInclu" OrElse dgLV.Columns(dgLV.CurrentCell.ColumnIndex).Name = "gdRcvdtlGSTAmt" Then
            Dim nAmt As Decimal = mdVal(dgLV.EditingControl.Text)
            If nAmt = 0 Then
                dgLV.EditingControl.Text = "0"
                Exit Sub
            Else
                dgLV.EditingControl.Text = nAmt
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the UOM picker for the item. On OK it copies the unit name, the rate (1 when null) and
    ''' that unit's cost price into the row.
    ''' </summary>
    Private Sub DoUomEdit(stoitmid As Integer, rowIndex As Integer)
        Dim frm As New dlgUomSelect
        frm._stoitmid = stoitmid
        If frm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            dgLV.Rows(rowIndex).Cells("UnitName").Value = mdStr(frm._drRet("unitName"))
            dgLV.Rows(rowIndex).Cells("gdRcvdtlUomRate").Value = If(frm._drRet("stoitmuomRate") Is DBNull.Value, 1, frm._drRet("stoitmuomRate"))
            dgLV.Rows(rowIndex).Cells("gdRcvdtlUnitAmt").Value = mdVal(frm._drRet("stoitmCostPrice"))
            ' Recomputing as if the unit amount was edited refreshes the inclusive price and the
            ' line amounts for the new cost.
            DoRowCal(dgLV.Columns("gdRcvdtlUnitAmt").Index, rowIndex)

            Call CalTotal()
        End If
    End Sub
    ''' <summary>
    ''' Returns True at once for the receive line type, or when the branch's TCommon setting query
    ''' returns 1. Otherwise it returns False if any line asks for more stock than the branch holds,
    ''' or if an error occurs.
    ''' </summary>
    Private Function CheckBalQty() As Boolean

        If _Type = enumRcvhdrLineType.RcvhdrLineRecv Then
            Return True
        End If
        Dim szSQL As String
        szSQL = "SELECT comInt32 FROM TCommon WHERE comid=" & 157 & " and bchid=" & gnBchid
        If mdSQLTransEndRet(szSQL, False) = 1 Then
            Return True
        End If
        Try
            ' Accepting changes removes rows in the Deleted state from lcdtList, so the loop below
            ' can read every remaining row.
            lcdtList.AcceptChanges()
            Dim i As Integer
            Dim oRet As Object
            Dim nBalQty As Decimal
            Dim lstItm As New List(Of String)
            For i = 0 To lcdtList.Rows.Count - 1
                ' A missing UOM rate is logged and then filled from TStoItmUom by item, branch and
                ' unit name. It falls back to 1 when there is no match or the stored rate is null.
                If lcdtList.Rows(i)("gdRcvdtlUomRate") Is DBNull.Value Then
                    clsCommon.LogException("gdRcvdtlUomRate is null : " & lcdtList.Rows(i)("stoitmid") & ", " & lcdtList.Rows(i)("gdRcvdtlItemName") & ", " & lcdtList.Rows(i)("unitName"), Nothing, "")
                    szSQL = " SELECT * FROM TStoItmUom WHERE stoitmid=" & lcdtList.Rows(i)("stoitmid") & " AND bchid=" & gnBchid & " AND stoitmuomUnit=N'" & mdSQLMkStr(lcdtList.Rows(i)("unitName")) & "'"
                    Dim dtT = New DataTable
                    mdSQLFillData(szSQL, dtT, False, Nothing)
                    If dtT.Rows.Count = 0 Then
                        lcdtList.Rows(i)("gdRcvdtlUomRate") = 1
                    Else
                        lcdtList.Rows(i)("gdRcvdtlUomRate") = If(dtT.Rows(0)("stoitmuomRate") Is DBNull.Value, 1, dtT.Rows(0)("stoitmuomRate"))
                    End If
                End If
                ' The quantity is converted to base units through the UOM rate, for example qty 2
                ' at rate 12 = 24.
                nBalQty = mdVal(lcdtList.Rows(i)("gdRcvdtlQty")) * lcdtList.Rows(i)("gdRcvdtlUomRate")
                ' Earlier lines of the same item count against the same balance.
                For j As Integer = 0 To i - 1
                    If mdVal(lcdtList.Rows(j)("stoitmid")) = mdVal(lcdtList.Rows(i)("stoitmid")) Then
                        ' If an earlier line holds 24 units of the same item and this line holds
                        ' 1, the check below tests 25 against the balance.
                        nBalQty = nBalQty + mdVal(lcdtList.Rows(j)("gdRcvdtlQty")) * mdVal(lcdtList.Rows(j)("gdRcvdtlUomRate"))
                    End If
                Next
                szSQL = ""
                szSQL = szSQL & " declare @stoBalQty int" & vbCrLf
                szSQL = szSQL & " declare @IsNoStock int" & vbCrLf
                ' An item with no TStoItmAcc row of stoitmType 0 or 4 in this branch makes the
                ' batch return 0, so that item is never flagged.
                szSQL = szSQL & " IF NOT EXISTS(SELECT * FROM TStoItmAcc WHERE bchid=" & gnBchid & " and stoitmid=" & lcdtList.Rows(i)("stoitmid") & " AND stoitmType IN (" & 0 & "," & 4 & ")) BEGIN SELECT 0 RETURN END " & vbCrLf
                szSQL = szSQL & " SET @IsNoStock = 0 " & vbCrLf
                szSQL = szSQL & " SET @stoBalQty = (ISNULL((Select SUM(StoTransQty) From TStoTrans Where bchid=" & gnBchid & " and stoitmid=" & lcdtList.Rows(i)("stoitmid") & "),0))" & vbCrLf
                ' The balance is the sum of TStoTrans quantities for the item in this branch. With
                ' a balance of 20 and 25 units required, 20 - 25 < 0 and the batch returns 1.
                szSQL = szSQL & " IF ((@stoBalQty-(" & nBalQty & "))<0) BEGIN SET @IsNoStock = 1 END " & vbCrLf
                szSQL = szSQL & " SELECT @IsNoStock " & vbCrLf

                oRet = mdSQLTransEndRet(szSQL, False)
                ' Only an Integer result of 1 flags the item; a result of any other type is
                ' ignored.
                If TypeOf oRet Is Integer Then
                    If oRet = 1 Then
                        lstItm.Add(lcdtList.Rows(i)("gdRcvdtlItemName"))
                    End If
                End If
            Next
            ' Commits the UOM rates filled in during the loop.
            lcdtList.AcceptChanges()
            ' Lists the flagged item names numbered from 1 and returns False.
            If lstItm.Count > 0 Then
                szSQL = ""
                szSQL = szSQL & "Below item are not enough quantity to issue good return." & vbCrLf
                For i = 0 To lstItm.Count - 1
                    szSQL = szSQL & i + 1 & ") : " & lstItm(i) & vbCrLf
                Next
                MsgBox(szSQL, MsgBoxStyle.Exclamation)
                Return False
            End If
            Return True
        Catch ex As Exception
            clsCommon.LogException("dlgGdRcvInfo.CheckBalQty.Error : ", ex, "")
            MsgBox("CheckBalQty.Error : " & ex.Message, MsgBoxStyle.Exclamation)
            Return False
        End Try
    End Function

End Class

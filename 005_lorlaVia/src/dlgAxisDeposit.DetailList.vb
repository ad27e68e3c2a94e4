' Shows a deposit document in a dialog. A new deposit gets an editable item grid, while an
' existing one is loaded from the database and shown read-only with its refund, top-up or void
' state. InitListItem creates the columns of _dtList and binds the grid to them, and DispDetail
' later merges stored detail rows into that table, so the columns must exist first. Grid edits
' pass through three handlers in order: CellBeginEdit keeps the old price, CellValidating marks
' the edited row in _bLVDirtyRow, and CellEndEdit checks a lowered price against the item's limit,
' asks for approval and recomputes the line total before calling CalTotal. CheckCashierStatus and
' DeleteVoidedDeposit are separate steps that work against the database.
Partial Public Class dlgAxisDeposit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False, after telling the user, only when an open cash session is required
    ''' (gbMustOpenCash) and the cashier status from clsChrCtrl is 0 or 1. In every other case it
    ''' returns True.
    ''' </summary>
    Private Function CheckCashierStatus() As Boolean
        CheckCashierStatus = False

        If gbMustOpenCash = True Then
            Dim nCashierStatus As Integer = clsChrCtrl.GetCashierStatus("")
            If nCashierStatus = 1 Or nCashierStatus = 0 Then
                dlgMsgBox.ShowMsg(Me, "Cash not yet open.", MsgBoxStyle.OkOnly)
                Exit Function
            End If
        End If

        CheckCashierStatus = True
    End Function

    ''' <summary>
    ''' Fills the form according to _nTrnhdrid. Zero means a new deposit that gets only default
    ''' dates; any other value loads the stored header, detail lines and eye record. It returns True
    ''' on both paths.
    ''' </summary>
    Private Function DispDetail() As Boolean
        Dim dsRec As New DataSet
        If _nTrnhdrid = 0 Then
            'New Deposit
            If _dtTrnHdr IsNot Nothing AndAlso Not _dtTrnHdr.Columns.Contains("trnhdrRounding") Then
                ' The rounding column is added only when the header table exists and lacks it, so
                ' a repeated call does not try to add a duplicate column, which the column
                ' collection would reject.
                _dtTrnHdr.Columns.Add("trnhdrRounding", System.Type.GetType("System.Decimal"))
            End If

            dateDocDate.DateTime = Now
            ' The collection date defaults to exactly one day after now and keeps the current time
            ' of day.
            Dim dateCollectDef As Date = Now.AddDays(1)
            dateCollect.EditValue = dateCollectDef

            Return True
        Else
            ' One batch returns three result sets in order: Tables(0) is the header, Tables(1)
            ' holds the detail lines sorted by trndtlIndex, and Tables(2) holds the eye record
            ' linked to this deposit, which may be empty.
            mdSqlComm.mdSQLFillData(" Select * from VTrnHdr where trnhdrid=" & _nTrnhdrid & "; " & _
                        " Select * from VTrnDtl where trnhdrid=" & _nTrnhdrid & " order by trndtlIndex; " & _
                        " Select axiscsteyeid from TAxisCstEye where dpsthdrid=" & _nTrnhdrid & "; ", dsRec, False)

            _dtTrnHdr = New DataTable
            _dtTrnHdr.Merge(dsRec.Tables(0))
            ' MissingSchemaAction.Ignore drops any view column that _dtList does not already
            ' define, so the lines carry only the columns InitListItem created, and InitListItem
            ' has to run before this.
            _dtList.Merge(dsRec.Tables(1), False, MissingSchemaAction.Ignore)

            ' Rows(0) assumes the header row exists; an id with no header row raises an exception
            ' here.
            Dim row As DataRow = dsRec.Tables(0).Rows(0)
            If row("trnhdrRemarks") Is System.DBNull.Value Then
                txtMemo.Text = ""
            Else
                txtMemo.Text = row("trnhdrRemarks")
            End If
            txtRefid.Text = row("trnhdrRcpStr")
            sluCst.EditValue = row("cstid")
            If row("trnhdrCreateDate") IsNot DBNull.Value Then
                dateDocDate.DateTime = row("trnhdrCreateDate")
            End If
            If row("trnhdrCollectDate") IsNot DBNull.Value Then
                dateCollect.DateTime = row("trnhdrCollectDate")
            End If

            ' A null or zero trnhdrDpstRefid means this deposit has not been voided, so refund is
            ' offered. Otherwise the void label shows and refund, void and top-up are all hidden.
            If row("trnhdrDpstRefid") Is DBNull.Value OrElse row("trnhdrDpstRefid") = 0 Then
                lbVoid.Visible = False
                btRefund.Visible = True
                ' Top-up is offered for this key code, for the eyewear start-up type, or when the
                ' DepositSelectItem bit is set in gModuleType. Without any of these, the refund
                ' button is relabelled to say it pays back cash.
                If clsKeyCode.GetKeyCode = "pKhG54" OrElse gStartUpType = mdConst.enumStartUpType.POS_Eyewear OrElse
                (gModuleType And enumModuleType.DepositSelectItem) <> 0 Then
                    btTopUp.Visible = True
                Else
                    btTopUp.Visible = False
                    btRefund.Text = "Refund Cash"
                End If
            Else
                lbVoid.Visible = True
                btRefund.Visible = False
                btVoid.Visible = False
                btTopUp.Visible = False
            End If
            ' Amounts use "#,##0.00;-#,##0.00", e.g. 1234.5 shows as 1,234.50 and -3 as -3.00. The
            ' total below adds gross, tax and rounding, e.g. 100 + 6 + (-0.02) = 105.98.
            txtTaxAmt.Text = CDec(row("trnhdrTaxFee")).ToString("#,##0.00;-#,##0.00")
            txtTotalAmt.Text = CDec(row("trnhdrGrossAmt") + row("trnhdrTaxFee") + row("trnhdrRounding")).ToString("#,##0.00;-#,##0.00")
            txtDepositAmt.Text = CDec(row("trnhdrRoundAmt")).ToString("#,##0.00;-#,##0.00")
            txtBalanceAmt.Text = CDec(row("trnhdrTotalAmt")).ToString("#,##0.00;-#,##0.00")
            If row("trnhdrRefNo") Is DBNull.Value Then
                txtRefNo.Text = ""
            Else
                txtRefNo.Text = row("trnhdrRefNo")
            End If

            ' Only the first linked eye record is selected in sluEyesInfo; with no rows the lookup
            ' keeps its current value.
            If dsRec.Tables(2).Rows.Count > 0 Then
                sluEyesInfo.EditValue = dsRec.Tables(2).Rows(0).Item(0)
            End If

            ' Columns are sized after the merged rows are in place, and then CalTotal recomputes
            ' the totals from the grid.
            clsLV.LVAutoColumn(dgLV)
            CalTotal()

            Return True
        End If
    End Function

    ''' <summary>
    ''' Sets visibility and editability from _nTrnhdrid. Zero gives an editable new deposit; any
    ''' other id gives a read-only view with a Re-Print button. The eye controls show only for this
    ''' key code or the eyewear start-up type.
    ''' </summary>
    Private Sub InitForm()
        If clsKeyCode.GetKeyCode = "pKhG54" OrElse gStartUpType = mdConst.enumStartUpType.POS_Eyewear Then
            lbEyeInfo.Visible = True
            sluEyesInfo.Visible = True
            btAddEyesInfo.Visible = True
        Else
            lbEyeInfo.Visible = False
            sluEyesInfo.Visible = False
            btAddEyesInfo.Visible = False
        End If

        If _nTrnhdrid = 0 Then
            Text = "New Deposit"
            dateCollect.Properties.ReadOnly = False
            btPrint.Visible = False
            txtRefNo.Properties.ReadOnly = False

            btItmAdd.Visible = True
            btItmDelete.Visible = True
            dgLV.ReadOnly = False

            OK_Button.Visible = True
            txtDepositAmt.ReadOnly = False

            txtItmCode.Properties.ReadOnly = False
            txtQty.Properties.ReadOnly = False

            sluCst.Properties.ReadOnly = False
            lbVoid.Visible = False
            btRefund.Visible = False
            btVoid.Visible = False
            btTopUp.Visible = False
        Else
            Text = "Deposit"

            dateCollect.Properties.ReadOnly = True
            btPrint.Text = "Re-Print"
            btPrint.Visible = True
            txtRefNo.Properties.ReadOnly = True
            btItmAdd.Visible = False
            btItmDelete.Visible = False
            dgLV.ReadOnly = True
            OK_Button.Visible = False
            txtDepositAmt.ReadOnly = True
            txtItmCode.Properties.ReadOnly = True
            txtQty.Properties.ReadOnly = True
            btNewCst.Enabled = False
            sluCst.Properties.ReadOnly = True

            'disable Click
            If btAddEyesInfo.Visible = True Then
                btAddEyesInfo.Enabled = False
            End If
            If sluEyesInfo.Visible = True Then
                sluEyesInfo.Enabled = False
            End If

        End If
        ' The reference id and document date are read-only in both modes; DispDetail fills the
        ' date itself.
        txtRefid.ReadOnly = True
        dateDocDate.Properties.ReadOnly = True

        lbTitle.Text = "Deposit"

    End Sub

    ''' <summary>
    ''' Fixes grid sizing and wrapping so rows stay one line high, and allows only single full-row
    ''' selection. Users may delete rows but not add them, so the grid shows no blank new-row line
    ''' and rows come only from _dtList.
    ''' </summary>
    Private Sub InitListStyle()
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False

        dgLV.RowHeadersVisible = False 'hide the Expand/Edit Column
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.AllowUserToResizeRows = False
        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = False
        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False
        ' Editing starts on a keystroke or F2, not on a plain click.
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False
        dgLV.AllowUserToDeleteRows = True
        dgLV.AllowUserToAddRows = False

        dgLV.ReadOnly = False

    End Sub
    ''' <summary>
    ''' Defines the detail-line schema of _dtList, binds the grid through a DataView, then hides the
    ''' id, approval and tax columns and formats the visible ones. It must run once before
    ''' DispDetail merges stored lines, because a second call would fail on duplicate column names.
    ''' </summary>
    Private Sub InitListItem()
        ' The lookups below rely on the grid having built one column for each DataColumn added here.
        Dim vw As New DataView(_dtList)

        _dtList.Columns.Add("trndtlid", System.Type.GetType("System.Int32"))
        _dtList.Columns.Add("stoitmid", System.Type.GetType("System.Int32"))
        _dtList.Columns.Add("trndtlIndex", System.Type.GetType("System.Int32"))
        _dtList.Columns.Add("stoitmCode", System.Type.GetType("System.String"))
        _dtList.Columns.Add("Desp1", System.Type.GetType("System.String"))

        _dtList.Columns.Add("trndtlQty", System.Type.GetType("System.Decimal"))
        _dtList.Columns.Add("unitName", System.Type.GetType("System.String"))
        _dtList.Columns.Add("trndtlPrice", System.Type.GetType("System.Decimal"))
        _dtList.Columns.Add("trndtlRcpLineAmt", System.Type.GetType("System.Decimal"))

        _dtList.Columns.Add("ktnid", System.Type.GetType("System.Int32"))
        _dtList.Columns.Add("CatName", System.Type.GetType("System.String"))
        _dtList.Columns.Add("ApprovalUser", System.Type.GetType("System.String"))
        _dtList.Columns.Add("OrderByUser", System.Type.GetType("System.String"))
        _dtList.Columns.Add("trndtlVerifyMethod", System.Type.GetType("System.Int32"))

        _dtList.Columns.Add("trndtlUomRate", System.Type.GetType("System.Decimal"))
        _dtList.Columns.Add("trndtlGSTCode", System.Type.GetType("System.String"))
        _dtList.Columns.Add("trndtlGSTPercent", System.Type.GetType("System.Decimal"))
        _dtList.Columns.Add("trndtlGSTAmt", System.Type.GetType("System.Decimal"))
        _dtList.Columns.Add("trndtlClassificationCode", System.Type.GetType("System.String"))
        ' Bound once its columns exist: Mono's grid makes no columns for ones added later.
        dgLV.DataSource = vw

        ' Turning off auto-generation after binding keeps the columns already created but stops
        ' any later rebinding from generating columns again.
        dgLV.AutoGenerateColumns = False
        ' The hidden columns still carry each line's item ids, approval user, verify method and
        ' tax values.
        dgLV.Columns("trndtlid").Visible = False
        dgLV.Columns("stoitmid").Visible = False
        dgLV.Columns("trndtlIndex").Visible = False
        dgLV.Columns("ktnid").Visible = False
        dgLV.Columns("CatName").Visible = False
        dgLV.Columns("stoitmCode").Visible = False
        dgLV.Columns("ApprovalUser").Visible = False
        dgLV.Columns("OrderByUser").Visible = False
        dgLV.Columns("trndtlVerifyMethod").Visible = False
        dgLV.Columns("trndtlUomRate").Visible = False
        dgLV.Columns("trndtlGSTCode").Visible = False
        dgLV.Columns("trndtlGSTPercent").Visible = False
        dgLV.Columns("trndtlGSTAmt").Visible = False
        dgLV.Columns("trndtlClassificationCode").Visible = False

        dgLV.Columns("Desp1").HeaderText = "Item Name"

        dgLV.Columns("unitName").HeaderText = "Unit"
        dgLV.Columns("unitName").ReadOnly = True

        dgLV.Columns("trndtlPrice").HeaderText = "Unit Price"
        ' Prices show two to four decimals, e.g. 1234.5 as 1,234.50 and 1.125 as 1.125. Quantities
        ' below use "##0.####", so 3 shows as 3 and 2.5 as 2.5.
        dgLV.Columns("trndtlPrice").DefaultCellStyle.Format = "#,##0.00##;-#,##0.00##"
        dgLV.Columns("trndtlPrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("trndtlPrice").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        dgLV.Columns("trndtlQty").HeaderText = "Qty"
        dgLV.Columns("trndtlQty").DefaultCellStyle.Format = "##0.####"
        dgLV.Columns("trndtlQty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("trndtlQty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        dgLV.Columns("trndtlRcpLineAmt").HeaderText = "Total"
        dgLV.Columns("trndtlRcpLineAmt").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"
        dgLV.Columns("trndtlRcpLineAmt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("trndtlRcpLineAmt").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        ' The line total is read-only because CellEndEdit computes it as quantity times price.
        dgLV.Columns("trndtlRcpLineAmt").ReadOnly = True

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)

    End Sub


    ''' <summary>
    ''' Stores the pre-edit price in decActualUnitAmt so CellEndEdit can restore it when a lower
    ''' price is refused. It is stored only in the key-code and eyewear modes, which are the same
    ''' modes that check prices.
    ''' </summary>
    Private Sub dgLV_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dgLV.CellBeginEdit
        If clsKeyCode.GetKeyCode = "pKhG54" OrElse gStartUpType = mdConst.enumStartUpType.POS_Eyewear Then
            If dgLV.Columns(e.ColumnIndex).Name = "trndtlPrice" Then
                decActualUnitAmt = dgLV.Rows(e.RowIndex).Cells("trndtlPrice").Value
            End If
        End If
    End Sub

    ''' <summary>
    ''' After a price edit, the key-code mode compares the new price with a minimum derived from the
    ''' list price, and the eyewear mode compares it with the item's stored minimum. A price below
    ''' the limit needs approval, and a price below cost also needs the user's confirmation. After
    ''' that, if CellValidating flagged a row, its line total and the totals are recomputed.
    ''' </summary>
    Private Sub dgLV_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgLV.CellEndEdit
        If dgLV.Columns(e.ColumnIndex).Name = "trndtlPrice" Then 'trndtlPrice
            If clsKeyCode.GetKeyCode = "pKhG54" Then
                'Check the item's minimum price
                Dim nStoitmId As Integer = dgLV.Rows(e.RowIndex).Cells("stoitmid").Value
                Dim decEnterPrice As Decimal = dgLV.Rows(e.RowIndex).Cells("trndtlPrice").Value
                Dim ds As New DataSet

                mdSqlComm.mdSQLFillData("select stoitmPrice,stoitmCostPrice, stocommlvlLevel3 from VStoItmAcc where stoitmid=" & nStoitmId, ds, False)

                ' The check runs only for a found item with a positive list price. With a zero or
                ' negative list price the entered value is kept, and with no row or a null price
                ' nothing is changed.
                If ds.Tables(0).Rows.Count > 0 AndAlso Not (IsDBNull(ds.Tables(0)(0)(0))) Then
                    If mdUtil.mdVal(ds.Tables(0)(0)(0)) > 0 Then
                        ' The minimum is the list price less stocommlvlLevel3 percent, e.g. 200 *
                        ' (100 - 15) / 100 = 170, so 165 needs approval and 170 does not.
                        Dim decMinPrice As Decimal = mdUtil.mdVal(ds.Tables(0)(0)("stoitmPrice")) * (100 - mdUtil.mdVal(ds.Tables(0)(0)("stocommlvlLevel3"))) / 100
                        If decEnterPrice < decMinPrice Then
                            Dim szUserDocid As String = ""
                            Dim nVerifyMethodId As enumVerifyMethod
                            ' DoPermission fills in the approving user and the verify method. When
                            ' it returns False, the old price from decActualUnitAmt is restored.
                            If DoPermission(szUserDocid, nVerifyMethodId) Then
                                ' Below cost price, approval alone is not enough: the user must
                                ' also press OK, or the old price comes back.
                                If decEnterPrice < mdUtil.mdVal(ds.Tables(0)(0)("stoitmCostPrice")) Then 'lower than cost
                                    If dlgMsgBox.ShowMsg(Me, "Warning : Price Too Lower. Do you wish to continue? ", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                                        dgLV.Rows(e.RowIndex).Cells("ApprovalUser").Value = szUserDocid
                                        dgLV.Rows(e.RowIndex).Cells("trndtlVerifyMethod").Value = CInt(nVerifyMethodId)
                                        dgLV.Rows(e.RowIndex).Cells("trndtlPrice").Value = decEnterPrice
                                    Else
                                        dgLV.Rows(e.RowIndex).Cells("trndtlPrice").Value = decActualUnitAmt
                                    End If
                                Else
                                    dgLV.Rows(e.RowIndex).Cells("ApprovalUser").Value = szUserDocid
                                    dgLV.Rows(e.RowIndex).Cells("trndtlVerifyMethod").Value = CInt(nVerifyMethodId)
                                    dgLV.Rows(e.RowIndex).Cells("trndtlPrice").Value = decEnterPrice
                                End If
                            Else
                                dgLV.Rows(e.RowIndex).Cells("trndtlPrice").Value = decActualUnitAmt
                            End If
                        Else
                            dgLV.Rows(e.RowIndex).Cells("trndtlPrice").Value = decEnterPrice
                        End If
                    Else
                        dgLV.Rows(e.RowIndex).Cells("trndtlPrice").Value = decEnterPrice
                    End If
                End If
            ElseIf gStartUpType = enumStartUpType.POS_Eyewear Then
                Dim nStoitmId As Integer
                Dim ds As New DataTable

                nStoitmId = dgLV.Rows(e.RowIndex).Cells("stoitmid").Value
                mdSqlComm.mdSQLFillData("select stoitmMinPrice,stoitmCostPrice from VStoItmAcc where stoitmid=" & nStoitmId, ds, False)

                ' The eyewear mode uses stoitmMinPrice directly and only when it is positive; the
                ' entered price must be strictly below it to need approval.
                If ds.Rows.Count > 0 AndAlso Not IsDBNull(ds(0)(0)) AndAlso ds(0)(0) > 0 AndAlso CDec(dgLV.Rows(e.RowIndex).Cells("trndtlPrice").Value) < ds(0)(0) Then
                    ' The dialog asks for an approving user. An empty _szUserName after it closes
                    ' means no approval was given, and the old price is restored.
                    Dim newfrmTimeAttLog As New frmTimeAttLog(clsTimeAtt.enumType.UserLevel, clsTimeAtt.enumLvlType.Non, 0)
                    newfrmTimeAttLog.ShowDialog(Me)

                    If newfrmTimeAttLog._szUserName = "" Then
                        dgLV.Rows(e.RowIndex).Cells("trndtlPrice").Value = decActualUnitAmt
                    ElseIf Convert.ToDouble(CDec(dgLV.Rows(e.RowIndex).Cells("trndtlPrice").Value)) < mdUtil.mdVal(ds(0)(1)) Then
                        ' If the discounted value is less than the item cost
                        If dlgMsgBox.ShowMsg(Me, "Warning : Price Too Lower. Do you wish to continue? ", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                            dgLV.Rows(e.RowIndex).Cells("ApprovalUser").Value = newfrmTimeAttLog._szUserName
                            dgLV.Rows(e.RowIndex).Cells("trndtlVerifyMethod").Value = newfrmTimeAttLog._nVerifyMethod
                        Else
                            dgLV.Rows(e.RowIndex).Cells("trndtlPrice").Value = decActualUnitAmt
                        End If
                    Else
                        dgLV.Rows(e.RowIndex).Cells("ApprovalUser").Value = newfrmTimeAttLog._szUserName
                        dgLV.Rows(e.RowIndex).Cells("trndtlVerifyMethod").Value = newfrmTimeAttLog._nVerifyMethod
                    End If
                End If
            End If
        End If

        ' _bLVDirtyRow holds the row index plus one, so 0 means no edited row. For example, an
        ' edit in row 2 leaves 3 here, and a quantity of 3 at 12.50 gives a line total of 37.50
        ' before CalTotal runs and the flag is cleared.
        If _bLVDirtyRow > 0 Then
            Dim r1 As Integer = _bLVDirtyRow - 1
            Dim amt1 As Decimal = dgLV.Rows(r1).Cells("trndtlQty").Value
            Dim amt2 As Decimal = dgLV.Rows(r1).Cells("trndtlPrice").Value
            dgLV.Rows(r1).Cells("trndtlRcpLineAmt").Value = amt1 * amt2

            CalTotal()
            _bLVDirtyRow = 0
        End If
    End Sub

    ''' <summary>
    ''' Runs before CellEndEdit and marks which row needs its total recomputed. A quantity that
    ''' evaluates to zero through mdVal becomes 1, and such a price becomes a literal 0, so the cell
    ''' commits a number.
    ''' </summary>
    Private Sub dgLV_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dgLV.CellValidating
        ' Only cells with an active editing control are checked.
        If dgLV.EditingControl Is Nothing Then Return

        If dgLV.Columns(dgLV.CurrentCell.ColumnIndex).Name = "trndtlQty" Then
            _bLVDirtyRow = dgLV.CurrentCell.RowIndex + 1
            If CDec(mdUtil.mdVal(dgLV.EditingControl.Text)) = 0 Then
                dgLV.EditingControl.Text = "1"
                Exit Sub
            End If

        ElseIf dgLV.Columns(dgLV.CurrentCell.ColumnIndex).Name = "trndtlPrice" Then 'trndtlPrice
            _bLVDirtyRow = dgLV.CurrentCell.RowIndex + 1
            If CDec(mdUtil.mdVal(dgLV.EditingControl.Text)) = 0 Then
                dgLV.EditingControl.Text = "0"
                Exit Sub
            End If
        End If

    End Sub

    ''' <summary>
    ''' Deletes the header, detail and payment rows of the given transaction. It also clears the
    ''' void reference, void date, void user and reason on the deposit held in _nVoidtrnhdrId, and
    ''' it sends all these statements together in one call.
    ''' </summary>
    Private Sub DeleteVoidedDeposit(trnhdrid As Integer)
        Dim szSQLQuery As String = ""

        szSQLQuery = "Delete from TTrnHdr where trnhdrid=" & trnhdrid & ";" & vbCrLf
        szSQLQuery = szSQLQuery & "Delete from TTrnDtl where trnhdrid=" & trnhdrid & ";" & vbCrLf
        szSQLQuery = szSQLQuery & "Delete from TTrnPym where trnhdrid=" & trnhdrid & ";" & vbCrLf
        szSQLQuery = szSQLQuery & "Update TTrnHdr SET trnhdrDpstRefid=NULL, trnhdrVoidDate=NULL,trnhdrVoidUserDocid=0, trnhdrVoidReasonStr=N'' where trnhdrid=" & _nVoidtrnhdrId & ";" & vbCrLf

        mdSqlComm.mdSQLTransEndRet(szSQLQuery, False)

    End Sub
End Class

''' <summary>
''' Loads the detail lines of one transaction, lets the user choose a refund quantity (VoidQty) per
''' line, and leaves the choices in the public _dtStoItm with DialogResult OK. Load sets up the
''' grid, builds the table schema and binds the grid in InitListItem, then DoSch fills the table
''' from the database and hides combo-parent lines. This order matters because DoSch's merge keeps
''' only columns that already exist. The plus, minus, clear and set-all buttons write VoidQty, while
''' the grid handlers, active only once _bInit is set, block combo children and cap quantities at
''' the receipt quantity. On OK, combo children get a VoidQty scaled from their parent line, and the
''' dialog closes only if some line has a positive refund quantity.
''' </summary>
Public Class dlgVoidNewList

    ''' <summary>
    ''' Transaction header id to load; left at 0, DoSch returns without querying and the list stays
    ''' empty.
    ''' </summary>
    Public _trnhdrid As Integer = 0
    ''' <summary>
    ''' Receives the header rows selected for _trnhdrid in DoSch, with whatever columns that query
    ''' returns.
    ''' </summary>
    Public _dtTrnHdr As New DataTable
    ''' <summary>
    ''' Detail lines of the transaction, with the schema from InitListItem plus the VoidQty refund
    ''' quantity that the buttons and OK_Button_Click fill in.
    ''' </summary>
    Public _dtStoItm As New DataTable
    ''' <summary>
    ''' Set at the end of Load so the grid handlers ignore the events raised while the grid is bound
    ''' and filled.
    ''' </summary>
    Dim _bInit As Boolean = False

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim bFoundParent As Boolean = False
        Dim rcpParentQty As Decimal = 0

        Dim nVoidQty As Decimal = 0

        'Get the cancel the whole bill
        If mdRegistry.mdRegGetLocalMachineString("RefundItemCanSelectAll", "0") = "0" Then
            ' Runs only when the setting is "0", the same value that hides btSetAll in Load. The
            ' flag stays True only if every line other than combo parents and item-refund lines
            ' refunds its full receipt qty; one mismatch clears it. With no such lines it also
            ' stays True. Child values are compared as they stand, before the combo scaling below.
            Dim bCancelWholeBill As Boolean = True
            For Each drStoItm2 As DataRow In _dtStoItm.Rows
                If drStoItm2.Item("trndtlLineType") <> mdConst.enumTrnDtlLineType.LineCmbParent _
                    AndAlso drStoItm2.Item("trndtlLineType") <> mdConst.enumTrnDtlLineType.LineItemRefund Then
                    If drStoItm2.Item("trndtlQty") <> mdUtil.mdVal(drStoItm2.Item("VoidQty")) Then
                        bCancelWholeBill = False
                        Exit For
                    End If
                End If
            Next
            If bCancelWholeBill Then
                dlgMsgBox.ShowMsg(Me, "Please use Reverse/Void to refund whole bill.", MsgBoxStyle.OkOnly)
                ' Closes with Cancel here, unlike the empty-selection case further down, which
                ' keeps the dialog open.
                DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If
        End If

        ' True once any row has a positive VoidQty; it is tested before the row is scaled, so a
        ' combo child counts only by its value at that point.
        Dim bAddFound As Boolean = False
        ' Rows arrive in trndtlIndex order from DoSch, so each combo parent is followed by its
        ' children. bFoundParent, rcpParentQty and nVoidQty carry the parent's receipt and refund
        ' quantities down to those children, and other lines reset them.
        For Each drStoItm As DataRow In _dtStoItm.Rows
            If mdUtil.mdVal(drStoItm.Item("VoidQty")) > 0 Then
                bAddFound = True
            End If

            'Combo Qty Handle
            If mdUtil.mdVal(drStoItm.Item("VoidQty")) = 0 _
                AndAlso drStoItm.Item("trndtlLineType") <> mdConst.enumTrnDtlLineType.LineCmbChild Then
                ' A non-child line with no refund quantity ends the current combo, including a
                ' parent with nothing to refund, so its children keep their own values.
                bFoundParent = False
                rcpParentQty = 0
                nVoidQty = 0
            ElseIf drStoItm.Item("trndtlLineType") = mdConst.enumTrnDtlLineType.LineCmbParent Then
                bFoundParent = True
                rcpParentQty = drStoItm.Item("trndtlQty")
                nVoidQty = drStoItm.Item("VoidQty")
            ElseIf bFoundParent AndAlso drStoItm.Item("trndtlLineType") = mdConst.enumTrnDtlLineType.LineCmbChild Then
                ' Child refund = child receipt qty / parent receipt qty * parent refund qty; e.g.
                ' parent qty 2 refunding 1 with child qty 4 gives the child VoidQty 2.
                drStoItm.Item("VoidQty") = drStoItm.Item("trndtlQty") / rcpParentQty * nVoidQty
            Else
                ' A child with no parent before it, or a non-child line that has a refund qty,
                ' also ends the combo.
                bFoundParent = False
                rcpParentQty = 0
                nVoidQty = 0
            End If

        Next
        ' Commits the edits, including the scaled child quantities, so the table is left with no
        ' pending row changes.
        _dtStoItm.AcceptChanges()
        If bAddFound Then
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ' The dialog stays open so the user can still pick a line.
            dlgMsgBox.ShowMsg(Me, "Please select at least one item to refund.", MsgBoxStyle.OkOnly)
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgVoidNewList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Void New List"
        mdTools.mdChgCulture(Me, GetType(dlgVoidNewList))

        mdUtil.mdEventLogging(Me, True)
        ' Sizes the dialog to fMain less 200 px, and places it 100 px from the top and
        ' left.
        Me.Width = fMain.Width - 200
        Me.Left = 100
        Me.Top = 100
        Me.Height = fMain.Height - 200
        ' Boolean conversion of the setting string; "0" hides Set All.
        btSetAll.Visible = mdRegistry.mdRegGetLocalMachineString("RefundItemCanSelectAll", "0")

        ' InitListItem must define the columns and bind the grid before DoSch merges data into the
        ' table and filters the grid's view.
        InitListStyle()
        InitListItem()
        DoSch()
        If _dtStoItm.Rows.Count > 0 Then
            ' Starts the user on the refund quantity of the first shown row.
            dgLV.Rows(0).Cells("VoidQty").Selected = True
            dgLV.Focus()
        End If
        _bInit = True
    End Sub

    Private Sub dlgVoidNewList_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    ''' <summary>
    ''' Grid behaviour only: single full-row selection, no adding or deleting rows, editing on a
    ''' keystroke or F2, and columns filling the width.
    ''' </summary>
    Private Sub InitListStyle()

        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False

        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.AllowUserToResizeRows = False
        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = False
        dgLV.AllowUserToOrderColumns = True
        ' With StandardTab off, Tab moves between cells instead of leaving the grid.
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False
        dgLV.AllowUserToDeleteRows = False
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = False
        dgLV.Font = New Font(mdConst.gszFontName, mdConst.gnOrderListFontSize, FontStyle.Regular, GraphicsUnit.Point)
        dgLV.ForeColor = Color.Black

        dgLV.AllowUserToResizeColumns = True

    End Sub

    ''' <summary>
    ''' Defines the detail table's schema and binds the grid; Columns.Add throws on a name already
    ''' present, so this must run once, on a table that has none of these columns.
    ''' </summary>
    Private Sub InitListItem()

        ' The view is created before the columns exist; the grid reads them from the table when it
        ' binds.
        Dim dv As New DataView(_dtStoItm)

        _dtStoItm.Columns.Add("VoidQty", Type.GetType("System.Decimal"))
        _dtStoItm.Columns.Add("trndtlQty", Type.GetType("System.Decimal"))
        _dtStoItm.Columns.Add("trnhdrid", Type.GetType("System.Int32"))
        _dtStoItm.Columns.Add("trndtlid", Type.GetType("System.Int32"))
        _dtStoItm.Columns.Add("stoitmid", Type.GetType("System.Int32"))
        _dtStoItm.Columns.Add("mnitmid", Type.GetType("System.Int32"))
        _dtStoItm.Columns.Add("catitmid", Type.GetType("System.Int32"))
        _dtStoItm.Columns.Add("ktnid", Type.GetType("System.Int32"))
        _dtStoItm.Columns.Add("trndtlLineType", Type.GetType("System.Int32"))
        _dtStoItm.Columns.Add("trndtlIsSvcChg", Type.GetType("System.Boolean"))
        _dtStoItm.Columns.Add("trndtlIsGovTax", Type.GetType("System.Boolean"))
        _dtStoItm.Columns.Add("trndtlTakeAway", Type.GetType("System.Boolean"))
        _dtStoItm.Columns.Add("trndtlOrderTime", Type.GetType("System.DateTime"))
        _dtStoItm.Columns.Add("OrderByUser", Type.GetType("System.String"))
        _dtStoItm.Columns.Add("stoitmCode", Type.GetType("System.String"))
        _dtStoItm.Columns.Add("Desp1", Type.GetType("System.String"))
        _dtStoItm.Columns.Add("Desp3", Type.GetType("System.String"))
        _dtStoItm.Columns.Add("Desp2", Type.GetType("System.String"))
        _dtStoItm.Columns.Add("trndtlPrice", Type.GetType("System.Decimal"))
        _dtStoItm.Columns.Add("trndtlPropAddAmt", Type.GetType("System.Decimal"))
        _dtStoItm.Columns.Add("trndtlPropMinusAmt", Type.GetType("System.Decimal"))
        _dtStoItm.Columns.Add("trndtlPropMinusPercent", Type.GetType("System.Decimal"))
        _dtStoItm.Columns.Add("trndtlLineAmt", Type.GetType("System.Decimal"))
        _dtStoItm.Columns.Add("trndtlRcpLineAmt", Type.GetType("System.Decimal"))
        _dtStoItm.Columns.Add("trndtlGSTCode", Type.GetType("System.String"))
        _dtStoItm.Columns.Add("trndtlGSTPercent", Type.GetType("System.String"))
        _dtStoItm.Columns.Add("trndtlGSTAmt", Type.GetType("System.String"))
        _dtStoItm.Columns.Add("trndtlSvcAmt", Type.GetType("System.String"))
        _dtStoItm.Columns.Add("trndtlSvcPercent", Type.GetType("System.String"))
        _dtStoItm.Columns.Add("trndtlRfnHdrId", Type.GetType("System.Int32"))
        _dtStoItm.Columns.Add("trndtlRfnDtlId", Type.GetType("System.Int32"))
        _dtStoItm.Columns.Add("trndtlClassificationCode", Type.GetType("System.String"))

        dv.AllowNew = False
        ' Binding while automatic generation is still on creates one grid column per table column;
        ' the lines below then hide, label and format those columns by name.
        dgLV.DataSource = dv
        dgLV.AutoGenerateColumns = False

        dgLV.Columns("trnhdrid").Visible = False
        dgLV.Columns("trndtlid").Visible = False
        dgLV.Columns("stoitmid").Visible = False
        dgLV.Columns("ktnid").Visible = False
        dgLV.Columns("mnitmid").Visible = False
        dgLV.Columns("catitmid").Visible = False
        dgLV.Columns("trndtlLineType").Visible = False
        dgLV.Columns("trndtlIsSvcChg").Visible = False
        dgLV.Columns("trndtlIsGovTax").Visible = False
        dgLV.Columns("trndtlTakeAway").Visible = False
        dgLV.Columns("trndtlOrderTime").Visible = False
        dgLV.Columns("OrderByUser").Visible = False
        dgLV.Columns("trndtlPropAddAmt").Visible = False
        dgLV.Columns("trndtlPropMinusAmt").Visible = False
        dgLV.Columns("trndtlPropMinusPercent").Visible = False
        dgLV.Columns("trndtlLineAmt").Visible = False
        dgLV.Columns("trndtlGSTPercent").Visible = False
        dgLV.Columns("trndtlGSTAmt").Visible = False
        dgLV.Columns("trndtlSvcAmt").Visible = False
        dgLV.Columns("trndtlSvcPercent").Visible = False
        dgLV.Columns("trndtlRfnHdrId").Visible = False
        dgLV.Columns("trndtlRfnDtlId").Visible = False
        dgLV.Columns("trndtlClassificationCode").Visible = False

        dgLV.Columns("stoitmCode").HeaderText = "Item Code"
        dgLV.Columns("stoitmCode").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("stoitmCode").ReadOnly = True
        dgLV.Columns("Desp1").HeaderText = "Item Name"
        dgLV.Columns("Desp1").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("Desp1").ReadOnly = True
        dgLV.Columns("Desp2").Visible = False
        dgLV.Columns("Desp3").HeaderText = "Price Name"
        dgLV.Columns("Desp3").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("Desp3").ReadOnly = True
        dgLV.Columns("trndtlGSTCode").Visible = False
        dgLV.Columns("VoidQty").HeaderText = "Refund Qty"
        ' Shows at most one decimal place.
        dgLV.Columns("VoidQty").DefaultCellStyle.Format = "##0.#"
        dgLV.Columns("VoidQty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("VoidQty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("VoidQty").SortMode = DataGridViewColumnSortMode.NotSortable
        ' VoidQty is read-only in the grid, so it changes through the plus, minus, clear and
        ' set-all buttons.
        dgLV.Columns("VoidQty").ReadOnly = True
        dgLV.Columns("trndtlQty").HeaderText = "Receipt Qty"
        dgLV.Columns("trndtlQty").DefaultCellStyle.Format = "##0.#"
        dgLV.Columns("trndtlQty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("trndtlQty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("trndtlQty").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("trndtlQty").ReadOnly = True
        dgLV.Columns("trndtlPrice").HeaderText = "Price"
        dgLV.Columns("trndtlPrice").DefaultCellStyle.Format = "#,##0.00##;-#,##0.00##"
        dgLV.Columns("trndtlPrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("trndtlPrice").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("trndtlPrice").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("trndtlPrice").ReadOnly = True
        dgLV.Columns("trndtlRcpLineAmt").HeaderText = "Line Amt"
        dgLV.Columns("trndtlRcpLineAmt").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"
        dgLV.Columns("trndtlRcpLineAmt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("trndtlRcpLineAmt").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("trndtlRcpLineAmt").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("trndtlRcpLineAmt").ReadOnly = True

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)

    End Sub

    ''' <summary>
    ''' Loads the detail and header rows for _trnhdrid in branch gnBchid with one two-statement
    ''' batch; Tables(0) is the detail result and Tables(1) is the header result, so the statement
    ''' order must match.
    ''' </summary>
    Private Sub DoSch()
        Dim dsTrn As DataSet
        Dim sSQLCmd As String

        If _trnhdrid = 0 Then
            Exit Sub
        End If

        sSQLCmd = " select * from VTrnDtl where trnhdrid=" & _trnhdrid & " and bchid=" & gnBchid & " Order by trndtlIndex " & vbCrLf
        sSQLCmd = sSQLCmd + " select * from VTrnHdr where trnhdrid=" & _trnhdrid & " and bchid=" & gnBchid & " " & vbCrLf

        dsTrn = New DataSet
        mdSqlComm.mdSQLFillData(sSQLCmd, dsTrn, False, Nothing)
        ' Clearing first means each merge starts from an empty table instead of adding to earlier
        ' rows.
        _dtStoItm.Clear()
        ' MissingSchemaAction.Ignore keeps only the columns InitListItem defined and drops any
        ' other view columns, so the grid keeps its fixed layout.
        _dtStoItm.Merge(dsTrn.Tables(0), False, MissingSchemaAction.Ignore)
        _dtTrnHdr.Clear()
        _dtTrnHdr.Merge(dsTrn.Tables(1))

        'excl combo parent
        ' The grid's own view of _dtStoItm is filtered (Mono's grid drops its columns when it is
        ' bound anew with automatic generation off).
        Dim dvStoItm As DataView = CType(dgLV.DataSource, DataView)
        dvStoItm.RowFilter = "trndtlLineType<>" & enumTrnDtlLineType.LineCmbParent ' 4

        clsLV.LVAutoColumn(dgLV)

    End Sub
    ''' <summary>
    ''' Combo child lines cannot be edited in the grid, because OK_Button_Click derives their refund
    ''' qty from the parent.
    ''' </summary>
    Private Sub dgLV_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dgLV.CellBeginEdit
        If _bInit Then
            If dgLV.Rows(e.RowIndex).Cells("trndtlLineType").Value = enumTrnDtlLineType.LineCmbChild Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Caps a refund quantity at the receipt quantity, e.g. 5 on a line of 3 becomes 3. Writing the
    ''' cap raises this event again, but the values are then equal, so it stops.
    ''' </summary>
    Private Sub dgLV_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgLV.CellValueChanged
        If _bInit Then
            If dgLV.Columns(e.ColumnIndex).Name = "VoidQty" Then
                ' Values that mdVal reads as 0 are left untouched.
                If mdUtil.mdVal(dgLV.Rows(e.RowIndex).Cells("VoidQty").Value) <> 0 Then
                    Dim nVoidQty As Decimal = dgLV.Rows(e.RowIndex).Cells("VoidQty").Value
                    Dim nRcpQty As Decimal = dgLV.Rows(e.RowIndex).Cells("trndtlQty").Value
                    If nVoidQty > nRcpQty Then
                        dgLV.Rows(e.RowIndex).Cells("VoidQty").Value = nRcpQty
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds one to the current row's refund qty, up to its receipt qty; combo children are skipped
    ''' because OK derives them.
    ''' </summary>
    Private Sub btQtyPlus_Click(sender As Object, e As EventArgs) Handles btQtyPlus.Click
        If dgLV.CurrentRow Is Nothing Then
            Exit Sub
        End If
        If dgLV.CurrentRow.Cells("trndtlLineType").Value = enumTrnDtlLineType.LineCmbChild Then
            Exit Sub
        End If

        ' The Integer variable rounds a fractional quantity to a whole number before one is added.
        Dim iQty As Integer = mdUtil.mdVal(dgLV.CurrentRow.Cells("VoidQty").Value)
        iQty = iQty + 1
        ' On a line with receipt qty 2 that already refunds 2, the new value 3 is rejected and
        ' nothing changes.
        If iQty <= dgLV.CurrentRow.Cells("trndtlQty").Value Then
            dgLV.CurrentRow.Cells("VoidQty").Value = iQty
        End If
    End Sub

    ''' <summary>
    ''' Subtracts one from the current row's refund qty; combo children are skipped as in
    ''' btQtyPlus_Click.
    ''' </summary>
    Private Sub btQtyMinus_Click(sender As Object, e As EventArgs) Handles btQtyMinus.Click
        If dgLV.CurrentRow Is Nothing Then
            Exit Sub
        End If
        If dgLV.CurrentRow.Cells("trndtlLineType").Value = enumTrnDtlLineType.LineCmbChild Then
            Exit Sub
        End If

        Dim iQty As Integer = mdUtil.mdVal(dgLV.CurrentRow.Cells("VoidQty").Value)
        iQty = iQty - 1
        ' Reaching 0 or less stores DBNull, e.g. 1 becomes an empty cell rather than 0.
        If iQty <= 0 Then
            dgLV.CurrentRow.Cells("VoidQty").Value = DBNull.Value
        Else
            dgLV.CurrentRow.Cells("VoidQty").Value = iQty
        End If
    End Sub

    ''' <summary>
    ''' Walks the table rather than the filtered view, so hidden combo-parent lines are cleared too.
    ''' </summary>
    Private Sub btClearAll_Click(sender As Object, e As EventArgs) Handles btClearAll.Click
        For i As Integer = 0 To _dtStoItm.Rows.Count - 1
            _dtStoItm.Rows(i).Item("VoidQty") = DBNull.Value
        Next
    End Sub

    ''' <summary>
    ''' Sets every line, including hidden combo parents, to its full receipt qty; on OK each child
    ''' is then rescaled from its parent, which gives it its own receipt qty again.
    ''' </summary>
    Private Sub btSetAll_Click(sender As Object, e As EventArgs) Handles btSetAll.Click
        For i As Integer = 0 To _dtStoItm.Rows.Count - 1
            _dtStoItm.Rows(i).Item("VoidQty") = _dtStoItm.Rows(i).Item("trndtlQty")
        Next
    End Sub

End Class

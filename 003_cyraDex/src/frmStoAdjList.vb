''' <summary>
''' Lists stock adjustment headers, shows the lines of the selected header, and lets permitted users
''' void a header. Load fills the view-filter combo and styles both grids. It then defines the
''' column schemas of lcdtList and _dtDtl, binds them through DataViews, sets _bInit and runs the
''' first query. DispDetail_StoAdj refills the header table from VStoAdjHdr using the void filter
''' and the date range. It then calls dgLV_SelectionChanged, which loads the selected header's lines
''' from VStoAdjDtl and computes their cost difference. _bInit and _bhdrLoading keep these handlers
''' from querying before setup or while the header table is being refilled.
''' </summary>
Public Class frmStoAdjList

    ''' <summary>
    ''' Header rows bound to dgLV through a DataView; cleared and refilled on every search.
    ''' </summary>
    Public lcdtList As New DataTable
    ''' <summary>
    ''' Detail lines of the selected header bound to dgDtl; cleared on every header reload and every
    ''' selection change.
    ''' </summary>
    Public _dtDtl As New DataTable
    ''' <summary>
    ''' Set True only at the end of Load so that handlers fired during setup do nothing.
    ''' </summary>
    Public _bInit As Boolean = False
    ''' <summary>
    ''' True while lcdtList is being refilled, so selection changes raised by the fill do not each
    ''' run a detail query.
    ''' </summary>
    Dim _bhdrLoading As Boolean = False
    Dim _htKtn As New Hashtable

    Private Sub frmStoAdjList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmStoAdjList))
        ' glUsrLevel is a bit set; the Void button stays visible only when the
        ' LevelCanVoidStockAdj bit is on.
        If (mdConst.glUsrLevel And enumUsrLevel.LevelCanVoidStockAdj) = 0 Then
            btVoid.Visible = False
        End If
        cbView.DropDownStyle = ComboBoxStyle.DropDownList
        cbView.Items.Add(mdTools.mdGetLangString(Me.Name, "NonVoid", ""))
        cbView.Items.Add(mdTools.mdGetLangString(Me.Name, "Void", ""))
        cbView.Items.Add(mdTools.mdGetLangString(Me.Name, "All", ""))
        ' This raises cbView_SelectedIndexChanged, which returns at once because _bInit is still
        ' False.
        cbView.SelectedIndex = 0

        InitListStyle()
        InitListStyle_Dtl(Me.dgDtl)
        InitListItem()
        InitListItem_Dtl()
        LoadVal()
        dpFrom.Format = DateTimePickerFormat.Custom
        dpFrom.CustomFormat = "dd/MM/yyyy"
        dpTo.Format = DateTimePickerFormat.Custom
        dpTo.CustomFormat = "dd/MM/yyyy"
        ' Only from here on do the combo and selection handlers run queries; the first load
        ' follows immediately.
        _bInit = True
        DispDetail()
    End Sub

    Private Sub LoadVal()

    End Sub

    ''' <summary>
    ''' Detail grid style: read-only, one full row selected at a time, with text wrapping and rows
    ''' sized to their content so long item names stay readable.
    ''' </summary>
    Private Sub InitListStyle_Dtl(ByVal dgLV As DataGridView)
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgLV.AllowUserToResizeRows = True
        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = False
        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False
        dgLV.AllowUserToDeleteRows = False
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = True
    End Sub

    ''' <summary>
    ''' Header grid style: read-only single full-row selection with fixed, non-wrapping rows, unlike
    ''' the detail grid.
    ''' </summary>
    Private Sub InitListStyle()
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.AllowUserToResizeRows = False
        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = False
        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False
        dgLV.AllowUserToDeleteRows = False
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = True
    End Sub

    Private Sub InitListItem()
        InitListItem_StoAdj()
    End Sub


    ''' <summary>
    ''' Column names and types must match what select * on VStoAdjHdr returns, plus stoAdjRowVer64,
    ''' so the fill lands in these columns.
    ''' </summary>
    Private Sub InitListItem_StoAdj()
        Dim dv As New DataView(lcdtList)
        lcdtList.Columns.Add("stoadjid", System.Type.GetType("System.Int32"))
        lcdtList.Columns.Add("Void", System.Type.GetType("System.String"))
        lcdtList.Columns.Add("ktnName", System.Type.GetType("System.String"))
        lcdtList.Columns.Add("Creator", System.Type.GetType("System.String"))
        lcdtList.Columns.Add("stoadjCreateDate", System.Type.GetType("System.DateTime"))
        lcdtList.Columns.Add("stoadjMemo", System.Type.GetType("System.String"))
        lcdtList.Columns.Add("stoadjAmtDiff", System.Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("stoAdjVoidDate", System.Type.GetType("System.DateTime"))
        lcdtList.Columns.Add("stoAdjVoidUserName", System.Type.GetType("System.String"))
        lcdtList.Columns.Add("stoAdjRowVer64", System.Type.GetType("System.Int64"))
        dv.AllowNew = False
        ' The grid generates its columns from the view when DataSource is set; turning
        ' auto-generation off afterwards keeps them, and the lookups below rely on those columns.
        dgLV.DataSource = dv
        dgLV.AutoGenerateColumns = False

        'Void
        Dim dgTmpStyle As DataGridViewCellStyle = dgLV.Columns("Void").DefaultCellStyle
        ' A column's default style may have no font of its own, so the grid font is cloned to
        ' supply the size and unit for the new font.
        If dgTmpStyle.Font Is Nothing Then
            dgTmpStyle.Font = CType(dgLV.Font.Clone, System.Drawing.Font)
        End If
        Dim dgFntVoid As Font = New Font("Wingdings 2", dgTmpStyle.Font.Size, FontStyle.Bold, dgTmpStyle.Font.Unit)
        ' A copy of the existing style is made, so only the font and alignment change; LVRefresh
        ' writes a marker character that this font renders in the Void column.
        dgTmpStyle = New DataGridViewCellStyle(dgLV.Columns("Void").DefaultCellStyle)
        dgTmpStyle.Font = dgFntVoid
        dgTmpStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgLV.Columns("Void").DefaultCellStyle = dgTmpStyle
        dgLV.Columns("Void").HeaderText = mdTools.mdGetLangString(Me.Name, "Void", "")
        dgLV.Columns("Void").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' The id and row version stay hidden but remain in the row, because selection and voiding
        ' read them from the cells.
        dgLV.Columns("stoAdjVoidDate").Visible = False
        dgLV.Columns("stoAdjVoidUserName").Visible = False
        dgLV.Columns("stoadjid").Visible = False
        dgLV.Columns("stoAdjRowVer64").Visible = False
        dgLV.Columns("ktnName").HeaderText = mdTools.mdGetLangString(Me.Name, "ktnName", "")
        dgLV.Columns("Creator").HeaderText = mdTools.mdGetLangString(Me.Name, "StoAdjCreator", "")
        dgLV.Columns("stoAdjVoidUserName").HeaderText = mdTools.mdGetLangString(Me.Name, "stoAdjVoidUserName", "")

        dgLV.Columns("stoadjCreateDate").HeaderText = mdTools.mdGetLangString(Me.Name, "stoadjCreateDate", "")
        dgLV.Columns("stoadjCreateDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("stoadjCreateDate").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("stoadjCreateDate").DefaultCellStyle.Format = mdConst.gszDateTimeShortFormat

        dgLV.Columns("stoAdjVoidDate").HeaderText = mdTools.mdGetLangString(Me.Name, "stoAdjVoidDate", "")
        dgLV.Columns("stoAdjVoidDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("stoAdjVoidDate").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("stoAdjVoidDate").DefaultCellStyle.Format = mdConst.gszDateTimeShortFormat

        dgLV.Columns("stoadjAmtDiff").HeaderText = mdTools.mdGetLangString(Me.Name, "stoadjAmtDiff", "")
        dgLV.Columns("stoadjAmtDiff").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("stoadjAmtDiff").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Two to four decimals with grouping: 1234.5 shows as 1,234.50, 1234.5678 as 1,234.5678
        ' and -1234.5 as -1,234.50.
        dgLV.Columns("stoadjAmtDiff").DefaultCellStyle.Format = "#,##0.00##;-#,##0.00##"

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(249, 244, 232)
    End Sub
    Private Sub InitListItem_Dtl()
        InitListItem_Dtl_StoAdj()
    End Sub

    ''' <summary>
    ''' Detail schema for stock adjustment lines; StoTransCost is hidden and only feeds CostDiff in
    ''' dgLV_SelectionChanged.
    ''' </summary>
    Private Sub InitListItem_Dtl_StoAdj()
        Dim dv As New DataView(_dtDtl)
        _dtDtl.Columns.Add("stoitmCatName", System.Type.GetType("System.String"))
        _dtDtl.Columns.Add("stoitmName", System.Type.GetType("System.String"))
        _dtDtl.Columns.Add("StoTransQty", System.Type.GetType("System.Decimal"))
        _dtDtl.Columns.Add("StoTransCost", System.Type.GetType("System.Decimal"))
        _dtDtl.Columns.Add("CostDiff", System.Type.GetType("System.Decimal"))
        dv.AllowNew = True
        dgDtl.DataSource = dv
        dgDtl.AutoGenerateColumns = False

        dgDtl.Columns("StoTransCost").Visible = False
        dgDtl.Columns("stoitmCatName").HeaderText = mdTools.mdGetLangString(Me.Name, "stoitmCatName", "")
        dgDtl.Columns("stoitmName").HeaderText = mdTools.mdGetLangString(Me.Name, "stoitmName", "")
        dgDtl.Columns("CostDiff").HeaderText = mdTools.mdGetLangString(Me.Name, "CostDiff", "")
        dgDtl.Columns("CostDiff").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgDtl.Columns("CostDiff").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgDtl.Columns("CostDiff").DefaultCellStyle.Format = "#,##0.00##;-#,##0.00##"
        dgDtl.Columns("StoTransQty").HeaderText = mdTools.mdGetLangString(Me.Name, "StoTransQty", "")
        dgDtl.Columns("StoTransQty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgDtl.Columns("StoTransQty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Up to four decimals and no trailing zeros: 3 shows as 3, 2.5 as 2.5.
        dgDtl.Columns("StoTransQty").DefaultCellStyle.Format = "##0.####"

        dgDtl.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(249, 244, 232)
    End Sub

    ''' <summary>
    ''' Alternative detail schema for transaction lines; it adds its columns to the same _dtDtl and
    ''' rebinds dgDtl.
    ''' </summary>
    Private Sub InitListItem_Dtl_Trans()
        Dim dv As New DataView(_dtDtl)
        _dtDtl.Columns.Add("trndtlid", System.Type.GetType("System.Int32"))
        _dtDtl.Columns.Add("odrdtlid", System.Type.GetType("System.Int32"))
        _dtDtl.Columns.Add("odrhdrid", System.Type.GetType("System.Int32"))
        _dtDtl.Columns.Add("Desp1", System.Type.GetType("System.String"))
        _dtDtl.Columns.Add("Desp2", System.Type.GetType("System.String"))
        _dtDtl.Columns.Add("trndtlIndex", System.Type.GetType("System.Int32"))
        _dtDtl.Columns.Add("trndtlQty", System.Type.GetType("System.Decimal"))
        _dtDtl.Columns.Add("trndtlPrice", System.Type.GetType("System.Decimal"))
        dv.AllowNew = True
        dgDtl.DataSource = dv
        dgDtl.AutoGenerateColumns = False

        dgDtl.Columns("trndtlid").Visible = False
        dgDtl.Columns("odrdtlid").Visible = False
        dgDtl.Columns("odrhdrid").Visible = False
        dgDtl.Columns("trndtlIndex").Visible = False
        dgDtl.Columns("Desp1").HeaderText = mdTools.mdGetLangString(Me.Name, "Desp1", "")
        dgDtl.Columns("Desp2").HeaderText = mdTools.mdGetLangString(Me.Name, "Desp2", "")
        dgDtl.Columns("trndtlPrice").HeaderText = mdTools.mdGetLangString(Me.Name, "trndtlPrice", "")
        dgDtl.Columns("trndtlPrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgDtl.Columns("trndtlPrice").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgDtl.Columns("trndtlPrice").DefaultCellStyle.Format = "#,##0.00##;-#,##0.00##"
        dgDtl.Columns("trndtlQty").HeaderText = mdTools.mdGetLangString(Me.Name, "trndtlQty", "")
        dgDtl.Columns("trndtlQty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgDtl.Columns("trndtlQty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgDtl.Columns("trndtlQty").DefaultCellStyle.Format = "##0.####"

        dgDtl.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(249, 244, 232)
    End Sub

    ''' <summary>
    ''' Rebuilds the Void marker from the void date of each grid row; runs after every header reload
    ''' and after a successful void.
    ''' </summary>
    Private Sub LVRefresh()
        If dgLV.Rows.Count > 0 Then
            For idx As Integer = 0 To dgLV.Rows.Count - 1 Step 1
                ' The write goes through the grid into the bound DataRowView, so any Void value
                ' returned by the query is replaced.
                dgLV.Rows(idx).Cells("Void").Value = IIf(IsDBNull(dgLV.Rows(idx).Cells("stoAdjVoidDate").Value), "", "P")
            Next
        End If
    End Sub


    Private Sub DispDetail()
        DispDetail_StoAdj()
    End Sub

    Private Sub DispDetail_StoAdj()
        Dim ssql As String

        _bhdrLoading = True

        Dim ststr As String
        ' The selection is matched by its localized text, using the same lookups that filled the
        ' combo in Load.
        If cbView.Text = mdTools.mdGetLangString(Me.Name, "NonVoid", "") Then
            ststr = " stoAdjVoidDate is null "
        ElseIf cbView.Text = mdTools.mdGetLangString(Me.Name, "Void", "") Then
            ststr = " stoAdjVoidDate is not null "
        Else
            ststr = ""
        End If
        If ststr <> "" Then
            ' For the non-void view the clause becomes " stoAdjVoidDate is null  AND
            ' stoadjCreateDate …"; for All it is only the date condition.
            ststr = ststr & " AND "
        End If
        ' The helper's text is appended directly after the column name, so it must supply the
        ' comparison for the picker range.
        ststr = ststr & " stoadjCreateDate " & clsCommon.SQLGetDayShiftedTime(dpFrom.Value, dpTo.Value, False, True)
        ' The row version is cast to bigint to fill the Int64 column stoAdjRowVer64, which
        ' btVoid_Click passes on; newest adjustments come first.
        ssql = "select *, CAST(stoAdjRowVer AS bigint) as stoAdjRowVer64 from VStoAdjHdr where " & ststr & " Order by stoadjCreateDate desc"
        lcdtList.Clear()
        ' The detail table is cleared as well, so lines of a header that is no longer listed are
        ' not left on screen.
        _dtDtl.Clear()
        mdSqlComm.mdSQLFillData(ssql, lcdtList, False, Nothing)
        _bhdrLoading = False
        LVRefresh()
        clsLV.LVAutoColumn(dgLV)
        ' Called directly because the handler ignores its arguments; it loads lines for whatever
        ' row the grid selects after the refill, or does nothing when there are no rows.
        dgLV_SelectionChanged(Nothing, Nothing)
    End Sub

    Private Sub dgLV_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgLV.SelectionChanged
        Dim ssql As String
        Dim ststr As String

        ' The query needs finished setup, a header table that is not being refilled, and a
        ' selected row.
        If _bInit = True AndAlso _bhdrLoading = False AndAlso dgLV.SelectedRows.Count <> 0 Then
            If dgLV.SelectedRows(0).Cells("stoAdjVoidDate").Value Is DBNull.Value Then
                ststr = " StoTransType = " & 3
            Else
                ststr = " StoTransType = " & 3
            End If
            If ststr <> "" Then
                ststr = ststr & " AND "
            End If

            ' Lines of the selected adjustment only, ordered by item index and then name.
            ssql = "select * from VStoAdjDtl where " & ststr & " stoadjid=" & dgLV.SelectedRows(0).Cells("stoadjid").Value & " Order by stoitmIndex,stoitmName "
            Me._dtDtl.Clear()
            mdSqlComm.mdSQLFillData(ssql, Me._dtDtl, False, Nothing)
            For idx As Int32 = 0 To _dtDtl.Rows.Count - 1 Step 1
                ' Cost difference is unit cost times quantity, for example a cost of 12.50 and a
                ' quantity of -4 give -50.00.
                _dtDtl.Rows(idx).Item("CostDiff") = Me._dtDtl.Rows(idx).Item("StoTransCost") * Me._dtDtl.Rows(idx).Item("StoTransQty")
            Next
            clsLV.LVAutoColumn(dgDtl)
            ' A voided adjustment cannot be voided again, so the button is enabled only when the
            ' row has no void date.
            If dgLV.SelectedRows(0).Cells("stoAdjVoidDate").Value Is DBNull.Value Then
                btVoid.Enabled = True
            Else
                btVoid.Enabled = False
            End If
        End If

    End Sub

    Private Sub btVoid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btVoid.Click
        If dgLV.SelectedRows.Count = 0 Then Return
        ' Cancel stops here; only OK goes on to the void call.
        If MsgBox(mdTools.mdGetLangString(Me.Name, "DoYouWantToVoid", ""), MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.Question) = MsgBoxResult.Cancel Then Return

        Dim smsg As String = ""
        ' The call receives the id, the row version read with the header and the current user
        ' name; smsg is shown to the user when the call returns False.
        If clsDBExec.VoidStoAdj(CInt(dgLV.SelectedRows(0).Cells("stoadjid").Value), CLng(dgLV.SelectedRows(0).Cells("stoAdjRowVer64").Value), mdConst.glUsrName, smsg) Then
            ' On success the list is not requeried; the void date is set in the local row to the
            ' client time and the marker is rebuilt, while the void user name and row version keep
            ' their loaded values.
            dgLV.SelectedRows(0).Cells("stoAdjVoidDate").Value = Now
            LVRefresh()
        Else
            MsgBox(smsg, MsgBoxStyle.Exclamation)
        End If

    End Sub

    Private Sub btSch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSch.Click
        ' Reruns the header query with the current filter and date pickers.
        DispDetail()
    End Sub

    Private Sub btPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPrint.Click
        If dgLV.SelectedRows.Count = 0 Then Return
    End Sub

    Private Sub cbView_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbView.SelectedIndexChanged
        ' Ignores the change fired when Load sets the first item.
        If Not _bInit Then Return
        ' Void date and void user columns are shown only in the voided view, where they always
        ' have values.
        If cbView.Text = mdTools.mdGetLangString(Me.Name, "Void", "") Then
            dgLV.Columns("stoAdjVoidDate").Visible = True
            dgLV.Columns("stoAdjVoidUserName").Visible = True
        Else
            dgLV.Columns("stoAdjVoidDate").Visible = False
            dgLV.Columns("stoAdjVoidUserName").Visible = False
        End If
        DispDetail()
    End Sub

    Private Sub btAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdd.Click
        ' Opens the receiving dialog modally with header id 0 and the receive line type; the list
        ' is not reloaded when it closes.
        Dim dlg As New dlgGdRcvInfo
        dlg._gdRcvHdrid = 0
        dlg._Type = enumRcvhdrLineType.RcvhdrLineRecv
        dlg.ShowDialog(Me)
    End Sub
End Class

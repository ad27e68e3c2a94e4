' Shows the transactions of the currently open cashier batch in three read-only grids: cash in,
' cash out and expenses. On load, each grid is styled, and its empty table gets a fixed set of
' columns and is bound through a DataView. Then LoadDetail fills all three tables with one query
' batch. Because the grids are bound before the data arrives, the merged rows appear without
' rebinding. Cash-out and expense amounts are negated in memory before they are displayed.
Imports System.Drawing.Printing
Imports System.ComponentModel

Public Class dlgChsList

    ''' <summary>
    ''' These three tables start empty, receive their columns in InitListItem and their rows in
    ''' LoadDetail; the grids read them through DataViews.
    ''' </summary>
    Private _dtCashIn As New DataTable
    Private _dtCashOut As New DataTable
    Private _dtExp As New DataTable

    Private Sub btOK_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btOK.ClickButtonArea
        ' Closing through this button always reports Cancel to the caller.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgChsList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Cashier List"

        mdTools.mdChgCulture(Me, GetType(dlgChsList))
        mdUtil.mdEventLogging(Me, True)
        InitListStyle(dgLVCashIn)
        InitListStyle(dgLVCashOut)
        InitListStyle(dgLVExp)

        ' These calls must come before LoadDetail, because Merge needs the seven typed columns and
        ' the bound grid columns to exist already.
        InitListItem(_dtCashIn, dgLVCashIn)
        InitListItem(_dtCashOut, dgLVCashOut)
        InitListItem(_dtExp, dgLVExp)

        LoadDetail()

    End Sub

    Private Sub dlgChsList_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    ''' <summary>
    ''' Makes the grid view-only: single-cell selection, no row headers, no added, deleted or
    ''' resized rows, and rows at least 40 pixels high.
    ''' </summary>
    Private Sub InitListStyle(ByVal dgLV As DataGridView)

        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False

        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False

        dgLV.AllowUserToResizeRows = False
        dgLV.SelectionMode = DataGridViewSelectionMode.CellSelect
        dgLV.MultiSelect = False

        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2

        dgLV.ShowCellToolTips = False
        dgLV.AllowUserToDeleteRows = False
        dgLV.AllowUserToAddRows = False

        dgLV.ReadOnly = True
        dgLV.RowTemplate.MinimumHeight = 40
    End Sub

    ''' <summary>
    ''' Grid columns are generated from the table's columns at binding time, so each grid column
    ''' takes its data column's name, which the lookups below rely on.
    ''' </summary>
    Private Sub InitListItem(ByRef lcdtList As DataTable, ByVal dgLV As DataGridView)
        Dim xcDV As New DataView(lcdtList)

        lcdtList.Columns.Add("MachineName", System.Type.GetType("System.String"))
        lcdtList.Columns.Add("chrtrndbid", System.Type.GetType("System.Int32"))
        lcdtList.Columns.Add("chrtrnCreateTime", System.Type.GetType("System.DateTime"))
        lcdtList.Columns.Add("chrtrnUserName", System.Type.GetType("System.String"))
        lcdtList.Columns.Add("chrtrnMemo", System.Type.GetType("System.String"))
        lcdtList.Columns.Add("chrtrnType", System.Type.GetType("System.Byte"))
        lcdtList.Columns.Add("chrtrnAmount", System.Type.GetType("System.Decimal"))
        xcDV.AllowNew = True

        dgLV.DataSource = xcDV
        ' Turning generation off after binding keeps any extra columns that Merge later adds from
        ' the view's result set out of the grid.
        dgLV.AutoGenerateColumns = False

        dgLV.Columns("chrtrndbid").Visible = False
        dgLV.Columns("chrtrnType").Visible = False
        ' The cashier column is shown only when several cashiers are in use.
        If Not clsCommon.IsMultiCashier Then
            dgLV.Columns("MachineName").Visible = False
        End If

        dgLV.Columns("MachineName").HeaderText = mdTools.mdGetLangString(Me.Name, "Cashier", "")
        dgLV.Columns("chrtrnUserName").HeaderText = mdTools.mdGetLangString(Me.Name, "User", "")
        dgLV.Columns("chrtrnMemo").HeaderText = mdTools.mdGetLangString(Me.Name, "Memo", "")
        dgLV.Columns("chrtrnCreateTime").HeaderText = mdTools.mdGetLangString(Me.Name, "Time", "")
        dgLV.Columns("chrtrnCreateTime").DefaultCellStyle.Format = gszTimeFormat
        dgLV.Columns("chrtrnCreateTime").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        dgLV.Columns("chrtrnCreateTime").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

        dgLV.Columns("chrtrnAmount").SortMode = DataGridViewColumnSortMode.NotSortable
        dgLV.Columns("chrtrnAmount").HeaderText = mdTools.mdGetLangString(Me.Name, "Amount", "")
        ' Thousands separators, two decimals and a leading minus, so -1234.5 shows as "-1,234.50".
        dgLV.Columns("chrtrnAmount").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"
        dgLV.Columns("chrtrnAmount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("chrtrnAmount").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("chrtrnAmount").SortMode = DataGridViewColumnSortMode.NotSortable

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)

    End Sub

    ''' <summary>
    ''' A batch number of -1 means no batch is open; then nothing is queried and the grids stay
    ''' empty.
    ''' </summary>
    Private Sub LoadDetail()
        Dim lcds As New DataSet
        Dim lnBatch As Integer
        Dim lcQuery As String

        lnBatch = clsChrCtrl.GetOpenBatchNo

        If lnBatch <> -1 Then
            ' The three SELECTs go in one command, so the DataSet gets three tables in this order:
            ' cash and card-closing rows, cash-out rows, expense rows, each sorted by chrtrndbid.
            ' The batch number and enum values are concatenated in as numbers.
            lcQuery = " Select * from VChrTrn where chrtrnBatch=" & lnBatch & " and (chrtrnType=" & mdEnu.ChrTrnType.Cash & " or chrtrnType=" & mdEnu.ChrTrnType.CCClosing & ") Order by chrtrndbid"
            lcQuery = lcQuery & " Select * from VChrTrn where chrtrnBatch=" & lnBatch & " and chrtrnType=" & mdEnu.ChrTrnType.CashOut & " Order by chrtrndbid"
            lcQuery = lcQuery & " Select * from VChrTrn where chrtrnBatch=" & lnBatch & " and chrtrnType=" & mdEnu.ChrTrnType.Exp & " Order by chrtrndbid"
            mdSqlComm.mdSQLFillData(lcQuery, lcds, False, Nothing)

            ' Merge appends the rows into the bound tables, and the table index must match the
            ' order of the SELECT statements above.
            _dtCashIn.Merge(lcds.Tables(0), False)
            _dtCashOut.Merge(lcds.Tables(1), False)
            _dtExp.Merge(lcds.Tables(2), False)

            '개봉 : 데이타베이스에 출금을 양수로 설정한 관계로 여기리 음수로 출력, 필요에 따라서 부호를 설정한다.
            For i = 0 To _dtCashOut.Rows.Count - 1
                ' A stored 50.00 becomes -50.00 here; only the in-memory row changes.
                _dtCashOut.Rows(i).Item("chrtrnAmount") = -_dtCashOut.Rows(i).Item("chrtrnAmount")
            Next

            '지출 : 데이타베이스에 지출을 양수로 설정한 관계로 여기리 음수로 출력, 필요에 따라서 부호를 설정한다.
            For i = 0 To _dtExp.Rows.Count - 1
                _dtExp.Rows(i).Item("chrtrnAmount") = -_dtExp.Rows(i).Item("chrtrnAmount")
            Next

            ' Column sizing runs only after the rows are present, and only when a batch is open.
            clsLV.LVAutoColumn(dgLVCashIn)
            clsLV.LVAutoColumn(dgLVCashOut)
            clsLV.LVAutoColumn(dgLVExp)

        End If

    End Sub
End Class

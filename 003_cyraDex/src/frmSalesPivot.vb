Imports System.Data.SqlClient

''' <summary>
''' Multidimensional Sales Analysis: the sales amount of a period (VTrnDtl, voided sales left out)
''' summed by two chosen dimensions, one down the rows (department, category, item or cashier) and
''' one across the columns (day, month or year), with a total per row. Export writes the table to a
''' file in the format picked in the export options (dlvDevExPivotExport).
''' </summary>
Public Class frmSalesPivot

    Private _dtList As New DataTable
    ''' <summary>
    ''' Each entry pairs a column of VTrnDtl with the label key shown in cbRow. Load adds cbRow's
    ''' items in this order, so cbRow.SelectedIndex indexes straight into this array. Only these
    ''' four column names ever reach the SQL text in btSch_Click.
    ''' </summary>
    Private ReadOnly _aRow As String()() = {({"ktnName", "Department"}), ({"CatName", "Category"}), ({"trndtlRcpName", "Item"}), ({"BillUserName", "Cashier"})}
    ''' <summary>
    ''' Each entry pairs a date format with its cbCol label, in cbCol's order. The parts run from
    ''' the year down and are zero-padded, so sorting the formatted strings also sorts the periods
    ''' by date (month 09 comes before 10).
    ''' </summary>
    Private ReadOnly _aCol As String()() = {({"yyyy-MM-dd", "Day"}), ({"yyyy-MM", "Month"}), ({"yyyy", "Year"})}

    Private Sub frmSalesPivot_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmSalesPivot))
        dpFrom.Value = New Date(Today.Year, Today.Month, 1)
        dpTo.Value = Today
        For Each a As String() In _aRow
            cbRow.Items.Add(mdTools.mdGetLangString(Me.Name, a(1), a(1)))
        Next
        For Each a As String() In _aCol
            cbCol.Items.Add(mdTools.mdGetLangString(Me.Name, a(1), a(1)))
        Next
        ' Selecting the first entries keeps both indexes valid before the first search, since
        ' btSch_Click reads them without a check.
        cbRow.SelectedIndex = 0
        cbCol.SelectedIndex = 0
        gcList.DataSource = _dtList
        btExport.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0)
    End Sub

    Private Sub btSch_Click(sender As Object, e As EventArgs) Handles btSch.Click
        Dim szRow As String = _aRow(cbRow.SelectedIndex)(0)
        Dim szFmt As String = _aCol(cbCol.SelectedIndex)(0)
        mdUtil.mdWait(True)
        Dim dt As New DataTable
        Try
            Using cn As New SqlConnection(mdGetSQLConnectString())
                ' The chosen row column is aliased RowKey, so the grouping below reads one name
                ' whatever dimension was picked.
                Using da As New SqlDataAdapter(" SELECT " & szRow & " AS RowKey, trnhdrDateTrans, trndtlLineAmt FROM VTrnDtl " &
                                               " WHERE bchid=@bchid AND trnhdrDateTrans>=@from AND trnhdrDateTrans<@to AND trnhdrVoidDate IS NULL ", cn)
                    da.SelectCommand.Parameters.AddWithValue("@bchid", gnBchid)
                    da.SelectCommand.Parameters.AddWithValue("@from", dpFrom.Value.Date)
                    ' The To date plus one day, compared with <, takes in every time on the last
                    ' day: from the 1st to the 31st covers all sales before midnight of the next
                    ' day.
                    da.SelectCommand.Parameters.AddWithValue("@to", dpTo.Value.Date.AddDays(1))
                    da.Fill(dt)
                End Using
            End Using
        Catch ex As Exception
            ' On a failure the error is logged and dt stays empty, so the table built below gets
            ' only the row and Total columns and no rows.
            mdLogException(ex, False, False, "frmSalesPivot.Search")
        End Try

        ' One column per period, in order, then the row total.
        Dim lstCol As List(Of String) = dt.AsEnumerable().Select(Function(r) CDate(r("trnhdrDateTrans")).ToString(szFmt)).Distinct().OrderBy(Function(s) s).ToList()
        Dim dtPivot As New DataTable
        ' The first column is headed with the shown dimension label, and dr(0) fills it.
        dtPivot.Columns.Add(cbRow.Text, GetType(String))
        For Each szCol As String In lstCol
            dtPivot.Columns.Add(szCol, GetType(Decimal))
        Next
        dtPivot.Columns.Add("Total", GetType(Decimal))
        ' Rows are grouped on the text form of RowKey and listed in its order.
        For Each grp In dt.AsEnumerable().GroupBy(Function(r) mdUtil.mdStr(r("RowKey"))).OrderBy(Function(g) g.Key)
            Dim dr As DataRow = dtPivot.NewRow
            dr(0) = grp.Key
            For Each szCol As String In lstCol
                ' A row with no sale in a period sums an empty set and shows 0, not an empty cell.
                ' Example: a cashier with lines of 10 and 5 on one day and none on the next shows
                ' 15 and then 0.
                dr(szCol) = grp.Where(Function(r) CDate(r("trnhdrDateTrans")).ToString(szFmt) = szCol).Sum(Function(r) CDec(mdUtil.mdVal(r("trndtlLineAmt"))))
            Next
            ' Total sums all the group's lines at once. Every line falls in exactly one period
            ' column, so Total equals the sum of that row's period cells, 15 in the example above.
            dr("Total") = grp.Sum(Function(r) CDec(mdUtil.mdVal(r("trndtlLineAmt"))))
            dtPivot.Rows.Add(dr)
        Next
        _dtList = dtPivot
        gcList.DataSource = _dtList
        ' Each search has its own columns: the grid's are made again from the table.
        gvList.PopulateColumns()
        mdUtil.mdWait(False)
    End Sub

    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        ' Nothing is exported before a search or when the search found no sales.
        If _dtList.Rows.Count = 0 Then Exit Sub
        Dim dlgOpt As New dlvDevExPivotExport
        If dlgOpt.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        Dim szFmt As String = dlgOpt.cbExport.Text
        Dim lSave As New SaveFileDialog
        ' The text picked in the options dialog decides both the save filter and the export call,
        ' and any other text ends here.
        Select Case szFmt
            Case "CSV" : lSave.DefaultExt = "*.csv" : lSave.Filter = "CSV File|*.csv"
            Case "PDF" : lSave.DefaultExt = "*.PDF" : lSave.Filter = "PDF File|*.PDF"
            Case "Text" : lSave.DefaultExt = "*.TXT" : lSave.Filter = "TXT File|*.TXT"
            Case "XLS" : lSave.DefaultExt = "*.XLS" : lSave.Filter = "XLS File|*.XLS"
            Case "XLSX" : lSave.DefaultExt = "*.XLSX" : lSave.Filter = "XLSX File|*.XLSX"
            Case Else : Exit Sub
        End Select
        If lSave.ShowDialog(Me) = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
        Select Case szFmt
            Case "CSV" : gcList.ExportToCsv(lSave.FileName)
            Case "PDF" : gcList.ExportToPdf(lSave.FileName)
            Case "Text" : gcList.ExportToText(lSave.FileName)
            Case "XLS" : gcList.ExportToXls(lSave.FileName)
            Case "XLSX" : gcList.ExportToXlsx(lSave.FileName)
        End Select
    End Sub

End Class

Imports System.Data.SqlClient

''' <summary>
''' Print Barcode: the active stock items whose code, barcode or name contains the search text
''' (VStoItmAcc), each with the number of labels to print. Print Report prints one label a copy on
''' the stored barcode layout (clsXmlSto TypeRptBarcode), the labels as rows of dsPrintBarcode.
''' </summary>
Public Class frmPrintBarcode

    ''' <summary>
    ''' Holds the last search result plus its Qty column, and the print button reads it; before any
    ''' search it has no rows, so printing only shows the no-item message.
    ''' </summary>
    Private _dtList As New DataTable

    Private Sub frmPrintBarcode_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmPrintBarcode))
        dgLV.RowHeadersVisible = False
        dgLV.AllowUserToResizeRows = False
        ' Only the Qty column is left editable after a search, and editing it starts on a
        ' keystroke or F2.
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)
    End Sub

    Private Sub btSch_Click(sender As Object, e As EventArgs) Handles btSch.Click
        Dim dt As New DataTable
        mdUtil.mdWait(True)
        Try
            Using cn As New SqlConnection(mdGetSQLConnectString())
                ' The search text gets % on both sides, so it matches anywhere in the code,
                ' barcode or name; an empty box gives "%%" and lists every active item of the
                ' branch.
                Using da As New SqlDataAdapter(" SELECT stoitmCode, stoitmName, stoitmRcpName, stoitmBarCode, stoitmPLU, stoitmUnit, stoitmCatName, itmgrpName, itmtypeName, stoitmPrice, " &
                                               " stoitmPrice1, stoitmPrice2, stoitmPrice3, stoitmPrice4 FROM VStoItmAcc WHERE bchid=@bchid AND stoitmActive=1 " &
                                               " AND (stoitmCode LIKE @sch OR stoitmBarCode LIKE @sch OR stoitmName LIKE @sch) ORDER BY stoitmCode ", cn)
                    da.SelectCommand.Parameters.AddWithValue("@bchid", gnBchid)
                    da.SelectCommand.Parameters.AddWithValue("@sch", "%" & txtSch.Text.Trim & "%")
                    da.Fill(dt)
                End Using
            End Using
        Catch ex As Exception
            ' A failed query is only logged, and the grid still gets the empty table, so the form
            ' stays usable.
            mdLogException(ex, False, False, "frmPrintBarcode.Search")
        End Try
        ' DefaultValue only covers rows added later, so the loop below sets the rows already
        ' filled to 1.
        dt.Columns.Add("Qty", GetType(Integer)).DefaultValue = 1
        For Each dr As DataRow In dt.Rows
            dr("Qty") = 1
        Next
        _dtList = dt
        dgLV.DataSource = _dtList
        For Each col As DataGridViewColumn In dgLV.Columns
            ' Every column but Qty is read-only, so only the label counts can be changed.
            col.ReadOnly = (col.Name <> "Qty")
        Next
        clsLV.LVAutoColumn(dgLV)
        mdUtil.mdWait(False)
    End Sub

    Private Sub btReportPrint_Click(sender As Object, e As EventArgs) Handles btReportPrint.Click
        ' EndEdit commits a Qty cell still being edited; without it the last typed count would be
        ' missed.
        dgLV.EndEdit()
        Dim ds As New dsPrintBarcode
        For Each dr As DataRow In _dtList.Rows
            ' Each item yields Qty label rows, e.g. Qty 3 gives three identical labels, while a
            ' Qty of 0 or less gives none.
            For n As Integer = 1 To CInt(mdUtil.mdVal(dr("Qty")))
                Dim lbl As dsPrintBarcode.TPrintBarcodeRow = ds.TPrintBarcode.NewTPrintBarcodeRow
                ' The id runs 1, 2, 3 across all labels of all items in the order they are added.
                lbl.id = ds.TPrintBarcode.Rows.Count + 1
                lbl.ItemCode = mdUtil.mdStr(dr("stoitmCode"))
                lbl.ItemName = mdUtil.mdStr(dr("stoitmName"))
                lbl.ItemRcpName = mdUtil.mdStr(dr("stoitmRcpName"))
                lbl.Barcode = mdUtil.mdStr(dr("stoitmBarCode"))
                lbl.PLU = mdUtil.mdStr(dr("stoitmPLU"))
                lbl.Unit = mdUtil.mdStr(dr("stoitmUnit"))
                lbl.Category = mdUtil.mdStr(dr("stoitmCatName"))
                lbl.ItemGrpName = mdUtil.mdStr(dr("itmgrpName"))
                lbl.ItemTypeName = mdUtil.mdStr(dr("itmtypeName"))
                lbl.Price = CDec(mdUtil.mdVal(dr("stoitmPrice")))
                ' The main price uses the global currency format, while the four other prices
                ' become fixed two-decimal strings, e.g. 12.5 gives "12.50".
                lbl.PriceString = lbl.Price.ToString(gszCurrencyFormat)
                lbl.Price1 = CDec(mdUtil.mdVal(dr("stoitmPrice1"))).ToString("0.00")
                lbl.Price2 = CDec(mdUtil.mdVal(dr("stoitmPrice2"))).ToString("0.00")
                lbl.Price3 = CDec(mdUtil.mdVal(dr("stoitmPrice3"))).ToString("0.00")
                lbl.Price4 = CDec(mdUtil.mdVal(dr("stoitmPrice4"))).ToString("0.00")
                ' Each label row stands for a single copy, so its Qty is always 1.
                lbl.Qty = 1
                ds.TPrintBarcode.AddTPrintBarcodeRow(lbl)
            Next
        Next
        ' With no rows or every Qty at zero there is nothing to print.
        If ds.TPrintBarcode.Rows.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim lRpt As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptBarcode, 0)
        ' The layout is loaded and previewed only when SelectReportid returns True.
        If lRpt.SelectReportid(dlgRptSelect.enumAction.Print) Then
            Dim lXtraReport As DevExpress.XtraReports.UI.XtraReport = lRpt.LoadRpt
            lXtraReport.DataSource = ds
            ' DataMember names the table of dsPrintBarcode that the layout binds to.
            lXtraReport.DataMember = "TPrintBarcode"
            lXtraReport.ShowPreview()
        End If
    End Sub

End Class

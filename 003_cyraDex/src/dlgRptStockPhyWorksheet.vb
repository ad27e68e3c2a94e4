''' <summary>
''' Shows a dialog that prints a physical stock count worksheet for one department from TKitchen
''' and, optionally, one of its categories. On load it fills the view choice and binds the
''' department list. The category list is then reloaded each time the department changes. _bInit
''' keeps that reload from running while InitVal is still binding the department list. OK closes the
''' dialog only when PrintData returns True, and Cancel closes it without printing.
''' </summary>
Public Class dlgRptStockPhyWorksheet
    ''' <summary>
    ''' Stays False until InitVal has set DataSource, DisplayMember and ValueMember, because setting
    ''' the data source already raises SelectedIndexChanged while SelectedValue may not yet be a
    ''' ktnid.
    ''' </summary>
    Dim _bInit As Boolean = False
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If PrintData() = True Then

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgRptStockPhyWorksheet_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Report Stock Physical Worksheet"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgRptStockPhyWorksheet))

        cbView.Items.Add("Hide Zero Item")
        cbView.Items.Add("Show All")
        ' Index 0 ("Hide Zero Item") makes PrintData skip rows whose system quantity is exactly 0.
        cbView.SelectedIndex = 0
        InitVal()
    End Sub

    Private Sub InitVal()
        Dim dt As DataTable = New DataTable
        mdSqlComm.mdSQLFillData("select * from TKitchen where ktnActive=1 Order by ktnIndex,ktnName", dt, False, Nothing)
        cbKtn.DataSource = dt
        cbKtn.DisplayMember = "ktnName"
        cbKtn.ValueMember = "ktnid"
        _bInit = True
        ' The event raised during binding was ignored, so categories for the first department are
        ' loaded here by hand. With no active departments the category list stays unbound.
        If cbKtn.SelectedIndex >= 0 Then cbKtn_SelectedIndexChanged(cbKtn, EventArgs.Empty)
    End Sub
    ''' <summary>
    ''' Prints the physical stock worksheet on the default printer: the stock items of the chosen
    ''' department and category (with stock only, or all), each with its code, unit and quantity
    ''' in the system and a line to write the counted quantity on.
    ''' </summary>
    Private Function PrintData() As Boolean
        ' With no department chosen nothing is printed, and OK leaves the dialog open.
        If cbKtn.SelectedValue Is Nothing Then Return False
        Dim szWhere As String = " sia.stoitmActive=1 AND sia.stoitmType IN (0,3,4) AND sia.bchid=@bchid AND sia.ktnid=@ktnid"
        Dim lstParam As New List(Of Object) From {"@bchid", gnBchid, "@ktnid", CInt(cbKtn.SelectedValue)}
        ' Parameters are passed as flat name/value pairs. The category filter is added only for a
        ' numeric category value; otherwise every category of the department is listed.
        If cbCat.SelectedValue IsNot Nothing AndAlso IsNumeric(cbCat.SelectedValue) Then szWhere &= " AND sia.stoitmCatid=@catid" : lstParam.AddRange({"@catid", CInt(cbCat.SelectedValue)})
        Dim dt As New DataTable
        ' QtyStock sums every TStoTrans quantity for the item in this branch, and ISNULL turns "no
        ' transactions" into 0.
        mdSQLFillParam(" SELECT sia.stoitmCode, sia.stoitmName, sia.unitName, ISNULL((SELECT SUM(StoTransQty) FROM TStoTrans WHERE stoitmid=sia.stoitmid AND bchid=sia.bchid),0) AS QtyStock " &
                       " FROM VStoItmAcc sia WHERE " & szWhere & " ORDER BY sia.stoitmIndex, sia.stoitmName ", dt, lstParam.ToArray)
        Dim lstLine As New List(Of String)
        lstLine.Add("PHYSICAL STOCK WORKSHEET")
        lstLine.Add(cbKtn.Text & If(cbCat.Text <> "", " / " & cbCat.Text, ""))
        lstLine.Add(Now.ToString("dd/MM/yyyy HH:mm"))
        lstLine.Add(New String("-"c, 64))
        ' Column widths 12+28+6+8 plus the 10-character "  Physical" make 64, the width of the
        ' dash rules.
        lstLine.Add("Code".PadRight(12) & "Item".PadRight(28) & "Unit".PadRight(6) & "System".PadLeft(8) & "  Physical")
        For Each dr As DataRow In dt.Rows
            Dim decQty As Decimal = CDec(mdUtil.mdVal(dr("QtyStock")))
            ' Only exact zeros are hidden, so negative balances still print.
            If cbView.SelectedIndex = 0 AndAlso decQty = 0 Then Continue For
            ' Each field is cut to its width minus one and then padded, which keeps at least one
            ' space between columns. With "##0.##", 3.456 prints as "3.46" and 0 as "0".
            lstLine.Add(Strings.Left(mdUtil.mdStr(dr("stoitmCode")), 11).PadRight(12) & Strings.Left(mdUtil.mdStr(dr("stoitmName")), 27).PadRight(28) &
                        Strings.Left(mdUtil.mdStr(dr("unitName")), 5).PadRight(6) & decQty.ToString("##0.##").PadLeft(8) & "  ________")
        Next
        lstLine.Add(New String("-"c, 64))
        lstLine.Add("Counted by: ____________________   Date: ____________")
        ' A new PrinterSettings object reports the default printer's name.
        clsPrintShare.PrintLines(Me, lstLine, New Printing.PrinterSettings().PrinterName, False)
        Return True
    End Function

    Private Sub cbKtn_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbKtn.SelectedIndexChanged
        If _bInit = True Then
            Dim dt As DataTable = New DataTable
            ' The department id is concatenated into the SQL, and the categories are ordered by
            ' name.
            mdSqlComm.mdSQLFillData("select * from TStoItmCat where ktnid=" & cbKtn.SelectedValue & " Order by stoitmCatName", dt, False, Nothing)
            cbCat.DataSource = dt
            cbCat.DisplayMember = "stoitmCatName"
            cbCat.ValueMember = "stoitmCatid"
        End If
    End Sub
End Class

' Builds a stock lens balance list for one base item code and a range of lens values, then shows
' it as a report. On load it fills the branch picker, but only when gnBchid is 9999. It also fills
' the item picker and prepares the columns of the shared _dtList table. The print handler first
' calls GenLensBal, which reloads _dtList from the database, keeps only rows inside the entered
' range and splits their codes. The print handler then hands that same table to the report
' designer and preview.
Imports sirPosBack.mdConst
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraReports.UI

Public Class dlgStoLensBal
    ''' <summary>
    ''' Columns are added once in InitListItem during Load. Each GenLensBal run clears the rows and
    ''' fills the table again.
    ''' </summary>
    Dim _dtList As New DataTable

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgStoLensBal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Stock Lens Balance"
        mdUtil.mdEventLogging(Me, True)

        Dim ds As New DataSet
        Dim iSQL As String

        ' For any value other than 9999, the branch label and picker are hidden, and GenLensBal
        ' uses gnBchid directly.
        If gnBchid = 9999 Then
            iSQL = " Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where  bchid=" & gnBchid & " and bchinfoActive=1 order by bchinfoid ; "
            mdSqlComm.mdSQLFillData(iSQL, ds)

            sluBch.Properties.DataSource = ds.Tables(0)
            sluBch.Properties.ValueMember = "bchinfoid"
            sluBch.Properties.DisplayMember = "bchinfoCode"

            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", mdTools.mdGetLangString("Global", "Code"), True)
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", mdTools.mdGetLangString("Global", "Name"), True)
            sluBch.Properties.TextEditStyle = TextEditStyles.HideTextEditor
            sluBch.EditValue = gnBchid
        Else
            lbBch.Visible = False
            sluBch.Visible = False
        End If


        InitListItem()

        ' Each matching code has its last 9 characters (dash, four characters, dash, three
        ' characters) cut off, so "ABC-0125-050" becomes "ABC". The name gets the same cut, and
        ' DISTINCT folds all suffixes of one base into a single entry.
        iSQL = " Select distinct SUBSTRING(stoitmCode,1,(LEN(stoitmCode)-9)) as stoitmCode, SUBSTRING(stoitmName,1,(LEN(stoitmName)-9)) as stoitmName, stoitmCatName " _
            & " from VStoItmAcc " _
            & " where bchid=" & gnBchid _
            & " and stoitmActive=1 and stoitmCode LIKE '%-____-___'; "
        Dim dt As New DataTable
        mdSqlComm.mdSQLFillData(iSQL, dt)
        sluStoitm.Properties.DataSource = dt
        sluStoitm.Properties.ValueMember = "stoitmCode"
        sluStoitm.Properties.DisplayMember = "stoitmName"
        clsDevEx.SearchlookupeditAddColumn(sluStoitmView, "stoitmCode", mdTools.mdGetLangString("Global", "ItemCode"), True)
        clsDevEx.SearchlookupeditAddColumn(sluStoitmView, "stoitmName", mdTools.mdGetLangString("Global", "ItemName"), True)
        clsDevEx.SearchlookupeditAddColumn(sluStoitmView, "stoitmCatName", mdTools.mdGetLangString("Global", "Brand"), True)
    End Sub
    ''' <summary>
    ''' Must run only once, because adding a column name that already exists throws. The query in
    ''' GenLensBal does not return stoitmCodeX and stoitmCodeY; they are filled in after the query.
    ''' </summary>
    Private Sub InitListItem()
        _dtList.Columns.Add("stoitmCode", Type.GetType("System.String"))
        _dtList.Columns.Add("stoitmName", Type.GetType("System.String"))
        _dtList.Columns.Add("stoitmCodeX", Type.GetType("System.String"))
        _dtList.Columns.Add("stoitmCodeY", Type.GetType("System.String"))
        _dtList.Columns.Add("BL", Type.GetType("System.Int32"))
        _dtList.Columns.Add("bchid", Type.GetType("System.Int32"))
    End Sub

    Private Sub btReportPrint_Click(sender As Object, e As EventArgs) Handles btReportPrint.Click
        Dim rptTemplate As String
        Dim rptType As clsXmlSto.enumXmlStoType
        Dim ItemRptDesign As clsRptDesigner


        If GenLensBal() = False Then
            Exit Sub
        End If

        If _dtList.Rows.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        rptTemplate = "Stock Lens Balance Report As At " & Format(Today(), "dd/MM/yyyy")
        rptType = clsXmlSto.enumXmlStoType.TypeRptStockLensBalance
        ' When the local-machine registry value xmlDesign is "1", the designer opens with the same
        ' dataset first. The print preview below still runs afterwards.
        If mdRegistry.mdRegGetLocalMachineString("xmlDesign", "0") = "1" Then
            ItemRptDesign = New clsRptDesigner(Me, rptType, 0)
            If ItemRptDesign.SelectReportid(dlgRptSelect.enumAction.Design) = True Then
                ItemRptDesign.Run(clsRptDesigner.CreateDataSet(_dtList, "ItemTransactionList", True, rptTemplate))
            End If
        End If

        ItemRptDesign = New clsRptDesigner(Me, rptType, 0)
        If ItemRptDesign.SelectReportid(dlgRptSelect.enumAction.Print) = True Then
            Dim rpt As DevExpress.XtraReports.UI.XtraReport = ItemRptDesign.LoadRpt
            rpt.DataSource = clsRptDesigner.CreateDataSet(_dtList, "ItemTransactionList", True, rptTemplate)
            rpt.ShowPreview()
        End If
    End Sub
    ''' <summary>
    ''' Returns False with no message when either range box is blank, or when gnBchid is 9999 and no
    ''' branch is picked. Returns True once filtering has finished.
    ''' </summary>
    Private Function GenLensBal() As Boolean
        Dim bResult As Boolean = False
        Dim bchid As Integer
        Dim SPHPFrom, SPHPTo As Integer
        Dim iSQL As String

        If sluStoitm.EditValue Is Nothing Then
            MsgBox("Item Cannot Empty", MsgBoxStyle.Exclamation)
            Exit Function
        End If

        If txtSPHPFrom.Text.Trim = "" Or txtSPHPTo.Text.Trim = "" Then
            Exit Function
        End If

        If gnBchid = 9999 Then
            If sluBch.EditValue Is Nothing Then
                Exit Function
            End If
        End If

        If gnBchid = 9999 Then
            bchid = sluBch.EditValue
        Else
            bchid = gnBchid
        End If

        mdUtil.mdWait(True)

        SPHPFrom = mdVal(txtSPHPFrom.Text)
        SPHPTo = mdVal(txtSPHPTo.Text)

        ' '{1}-____-___' rebuilds full codes from the chosen base. BL sums every StoTransQty for
        ' that item in that branch, and ISNULL turns "no transactions" into 0.
        Dim xx_sql = <a><![CDATA[

 Select a.stoitmCode, a.stoitmName, a.bchid, ISNULL((Select SUM(StoTransQty) From TStoTrans Where bchid=a.bchid and stoitmid=a.stoitmid),0) as BL
 From TStoItmAcc AS a Where a.bchid={0} AND a.stoitmCode LIKE '{1}-____-___'


     ]]></a>

        ' Single quotes are doubled so the base code stays inside its SQL string literal.
        iSQL = String.Format(xx_sql.Value, bchid, Convert.ToString(sluStoitm.EditValue).Replace("'", "''"))

        _dtList.Clear()
        mdSqlComm.mdSQLFillData(iSQL, _dtList)
        Try
            For rowCnt As Integer = 0 To _dtList.Rows.Count - 1
                ' For example, "ABC-0125-050" splits into ABC, 0125 and 050. The next-to-last
                ' part, 0125, is read with mdVal and compared to the range. With From=100 and
                ' To=200 the row is kept, with X "0125" and Y "050". Counting parts from the end
                ' still works when the base itself contains dashes.
                Dim txtSplit() As String = CStr(_dtList(rowCnt).Item("stoitmCode")).Split("-")
                If txtSplit.Length < 3 Then
                    Exit Function
                End If
                If mdVal(txtSplit(txtSplit.Length - 2)) >= SPHPFrom And mdVal(txtSplit(txtSplit.Length - 2)) <= SPHPTo Then
                    _dtList(rowCnt).Item("stoitmCodeX") = txtSplit(txtSplit.Length - 2)
                    _dtList(rowCnt).Item("stoitmCodeY") = txtSplit(txtSplit.Length - 1)
                Else
                    _dtList(rowCnt).Delete()
                End If
            Next rowCnt
        Catch ex As Exception
            ' Logs the error, clears the wait state and returns False, so the print handler stops.
            Call mdExceptionHandler.mdLogException(ex, , , "StoLensBal ")
            mdUtil.mdWait(False)
            Exit Function
        End Try

        ' Commits the Delete calls, so only rows inside the range reach the report.
        _dtList.AcceptChanges()

        bResult = True

        mdUtil.mdWait(False)

        Return bResult
    End Function

End Class

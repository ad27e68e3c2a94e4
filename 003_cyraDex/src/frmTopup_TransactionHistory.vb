' Shows the top-up payment history of one chosen customer from TCstPym in a grid, and lets the
' user print, design, manage or export it. On load the form picks a connection string from global
' startup, module and branch settings, then InitList builds the list table, the grid helper and
' the sum footers, all of which use that string. Choosing a customer or pressing search runs
' DoSch_TransAll, which builds a column list from field settings, refills _dtList and fills its
' TypeStr text. The report buttons wrap a copy of _dtList with company and header rows in one
' DataSet, and export writes the grid to the chosen file type.
Imports DevExpress.Office.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraReports.UI
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Net.Http
Public Class frmTopup_TransactionHistory

    ''' <summary>
    ''' The grid is bound to this table once, so searches refill this same instance rather than
    ''' replacing it; InitList creates it with only the TypeStr column and the query fill adds the
    ''' rest.
    ''' </summary>
    Dim _dtList As DataTable
    Private _gcClass As clsGcClass
    Private _szConString As String
    ''' <summary>
    ''' Zero means no customer is selected, and a search then just empties the list.
    ''' </summary>
    Private _nCstid As Integer = 0

    ''' <summary>
    ''' Setting the helper to Nothing after disposing stops a later close from disposing it a second
    ''' time.
    ''' </summary>
    Private Sub frmTopup_TransactionHistory_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub

    Private Sub frmTopup_TransactionHistory_Load(sender As Object, e As EventArgs) Handles Me.Load
        mdUtil.mdEventLogging(Me, True)

        ' Translation 
        mdTools.mdChgCulture(Me, GetType(frmTopup_TransactionHistory))

        ' Set Con String
        If gStartUpType = enumStartUpType.POS_MSSG _
            OrElse (gModuleType And enumModuleType.TopUpSms) <> 0 _
            OrElse (gModuleType And enumModuleType.TopUpCard) <> 0 Then
            ' Branch 9999, and branch 0 without a sync merchant code, use
            ' mdGetSQLConnectString(False); any other branch, or 0 with a code, uses the cloud
            ' server string.
            If gnBchid = 9999 Then
                _szConString = mdGetSQLConnectString(False)
            Else
                If gnBchid = 0 Then
                    If gszSyncMchtCode <> "" Then
                        _szConString = mdGetCloudSvrSQLConnectString()
                    Else
                        _szConString = mdGetSQLConnectString(False)
                    End If
                Else
                    _szConString = mdGetCloudSvrSQLConnectString()
                End If
            End If
        Else
            ' Outside those startup and module modes, only a matching key code selects the cloud
            ' string.
            If clsKeyCode.GetKeyCode() = "AhF7R4" Then
                _szConString = mdGetCloudSvrSQLConnectString()
            Else
                _szConString = mdGetSQLConnectString(False)
            End If
        End If

        ' Must run after the connection string is set, because InitList passes it to the grid
        ' helper.
        InitList()

        ' Each control tests its own bit of the user's report level, so a level with only the
        ' export bit shows the three export controls and hides manage and design.
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport) <> 0
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport) <> 0
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0

    End Sub

#Region "Report"
    ''' <summary>
    ''' Table order matters: the fill must yield TCompany as table 0, the list copy becomes table 1,
    ''' and ReportInfo is added by name. Doubling quotes keeps the user name a valid SQL literal, so
    ''' O'Neil is sent as 'O''Neil'.
    ''' </summary>
    Private Function ReportDataSet() As DataSet

        Dim ds As New DataSet
        mdSqlComm.mdSQLFillData("" _
                    & " Select *, GETDATE() as Now, '" & Replace(glUsrName, "'", "''") & "' as UserLogon" _
                    & " from TCompany ; " & vbCrLf _
                    , ds, False, Nothing)
        ds.Tables(0).TableName = "TCompany"

        ' A copy is added so the report gets its own table and _dtList stays bound to the grid
        ' untouched.
        ds.Tables.Add(_dtList.Copy)
        ds.Tables(1).TableName = "ItemTransactionList"

        ds.Tables.Add("ReportInfo")
        ds.Tables("ReportInfo").Columns.Add("SummaryReportName")
        ds.Tables("ReportInfo").Columns.Add("DetailReportName")
        ds.Tables("ReportInfo").Columns.Add("SearchingDate")
        Dim dr As DataRow
        dr = ds.Tables("ReportInfo").NewRow
        dr("SummaryReportName") = "Member Transaction Report"
        dr("DetailReportName") = "Member Transaction Report"
        dr("SearchingDate") = "As At " + Format(Now, "dd/MM/yyyy")
        ds.Tables("ReportInfo").Rows.Add(dr)
        Return ds
    End Function

    Private Sub btReportDesign_Click(sender As Object, e As EventArgs) Handles btReportDesign.Click
        ' Designing only needs the column layout, so this checks columns, while printing below
        ' needs rows.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemTodesign", "No Item to design"),
                   MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim r As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptSalesItemReport, 0)
        If r.SelectReportid(dlgRptSelect.enumAction.Design) Then
            r.Run(ReportDataSet)
        End If
    End Sub

    Private Sub btReportPrint_Click(sender As Object, e As EventArgs) Handles btReportPrint.Click
        If _dtList.Rows.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemToPrint", "No Item to Print"),
                   MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim r As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptSalesItemReport, 0)
        If r.SelectReportid(dlgRptSelect.enumAction.Print) Then
            Dim rpt As DevExpress.XtraReports.UI.XtraReport = r.LoadRpt
            rpt.DataSource = ReportDataSet()
            rpt.ShowPreview()
        End If
    End Sub

    ''' <summary>
    ''' Index 0 is the first installed printer, so at least one printer must be installed.
    ''' </summary>
    Private Sub printingSystem_StartPrint(ByVal sender As Object, ByVal e As DevExpress.XtraPrinting.PrintDocumentEventArgs)
        e.PrintDocument.PrinterSettings.PrinterName = Drawing.Printing.PrinterSettings.InstalledPrinters(0)
    End Sub

    Private Sub btReportManage_Click(sender As Object, e As EventArgs) Handles btReportManage.Click
        ' The manage dialog opens only when stored report layouts of this type exist.
        Dim dsXmlSto As dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptSalesItemReport)

        If dsXmlSto.Tables("TXmlSto").Rows.Count > 0 Then
            Dim f As New dlgRptSelect
            f._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptSalesItemReport
            f._dsXmlSto = dsXmlSto
            f._Action = dlgRptSelect.enumAction.Manage
            f.ShowDialog(Me)
        End If
    End Sub
#End Region

    Public Sub InitList()
        _dtList = New DataTable
        _dtList.Columns.Add("TypeStr", Type.GetType("System.String"))


        ' Add New Column 
        Dim col As DevExpress.XtraGrid.Columns.GridColumn = gvList.Columns.AddField("TypeStr")
        col.FieldName = "TypeStr"
        col.Caption = mdTools.mdGetLangString(Me.Name, "Type", "")
        col.Visible = True


        ' The helper gets the grid, form name, TCstPym and the connection string chosen on load.
        _gcClass = New clsGcClass(gcList, Me.Name, "TCstPym", "", _szConString)


        ' Each sum footer is added only when a column with that field name exists; {0:c2} shows
        ' the total as currency with two decimals.
        If gvList.Columns.ColumnByFieldName("cstpymPay") IsNot Nothing Then
            gvList.Columns("cstpymPay").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "cstpymPay", "{0:c2}")
        End If
        If gvList.Columns.ColumnByFieldName("cstpymDeposit") IsNot Nothing Then
            gvList.Columns("cstpymDeposit").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "cstpymDeposit", "{0:c2}")
        End If

        InitVal()

    End Sub

    Private Sub InitVal()

        ' These texts must match the comparisons in btExport_Click, and disabling the text editor
        ' limits the user to picking one of them.
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        cbExport.Properties.TextEditStyle = TextEditStyles.DisableTextEditor
    End Sub

    Private Sub DoSch_TransAll()
        Dim SqlCmd As String
        Dim szCondtStr As String = ""

        ' With no customer chosen the list is emptied and no query runs.
        If _nCstid = 0 Then
            If _dtList.Rows.Count > 0 Then
                _dtList.Clear()
            End If
            Exit Sub
        End If

        ' The id is an integer, so it goes into the condition without quoting.
        szCondtStr = "" & szCondtStr & " cstid=" & _nCstid
        Dim szColumn As New Hashtable
        Dim stuField As New List(Of String)
        clsSQLColumn.GetField("TCstPym", szColumn, Me.Name, stuField, Nothing)
        Dim szColumnStr As String = ""
        ' Hashtable keys come first, then the extra fields, comma separated; keys a, b and field c
        ' give " a,  b,  c".
        For i As Integer = 0 To szColumn.Count - 1
            If szColumnStr <> "" Then
                szColumnStr = szColumnStr & ", "
            End If
            szColumnStr = szColumnStr + (" " & szColumn.Keys(i) & "")
        Next
        For i = 0 To stuField.Count - 1
            If szColumnStr <> "" Then
                szColumnStr = szColumnStr & ", "
            End If
            szColumnStr = szColumnStr & " " & stuField(i)
        Next

        ' Rows with a null cstpymDocStr are left out and the newest appear first; {0} is replaced
        ' by the customer condition.
        SqlCmd = "select " & szColumnStr & " from TCstPym where {0} and cstpymDocStr is not null Order by cstpymCreateDate desc"


        SqlCmd = String.Format(SqlCmd, szCondtStr)

        mdUtil.mdWait(True)


        ' Clearing first keeps rows from piling up over repeated searches of the same table.
        _dtList.Clear()

        Using DBConn As New clsSQLConn(_szConString)
            Try
                DBConn.FillData(SqlCmd, _dtList, Nothing)

            Catch ex As Exception
                clsCommon.LogException("UpdateSQL - Save to local", ex, "")
                MsgBox(mdTools.mdGetLangString(Me.Name, "LoadFailed", "Failed to load transactions"),
                       MsgBoxStyle.Exclamation)
                ' On a failed load this jumps past the type text and binding, but the wait cursor
                ' is still turned off below.
                GoTo UpdateError
            End Try
        End Using


        LVRefreshHeader()

        ' Binding happens once; later searches change the rows of the already bound table.
        If gcList.DataSource Is Nothing Then         ' Only 1st time load
            gcList.DataSource = _dtList
        End If
UpdateError:

        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Maps cstpymType to text: 1 Opening, 2 Deposit, 4 Spend, and any other value, such as 3,
    ''' becomes Void.
    ''' </summary>
    Private Sub LVRefreshHeader()

        For i As Integer = 0 To _dtList.Rows.Count - 1

            If _dtList.Rows(i)("cstpymType") = 1 Then
                _dtList.Rows(i)("TypeStr") = "Opening"
            Else
                If _dtList.Rows(i)("cstpymType") = 2 Then
                    _dtList.Rows(i)("TypeStr") = "Deposit"

                Else
                    If _dtList.Rows(i)("cstpymType") = 4 Then

                        _dtList.Rows(i)("TypeStr") = "Spend"
                    Else
                        _dtList.Rows(i)("TypeStr") = "Void"

                    End If
                End If
            End If

        Next
    End Sub

    Private Sub btCustomer_Click(sender As Object, e As EventArgs) Handles btCustomer.Click

        Dim f As New dlgCstListSel
        ' Cancelling keeps the current customer and list and skips the search.
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtCustName.Text = f._szCstName
            _nCstid = f._id
        Else
            Exit Sub
        End If

        DoSch_TransAll()

    End Sub

    Private Sub btSch_Click(sender As Object, e As EventArgs) Handles btSch.Click
        ' Re-runs the search for the current customer, or clears the list when none is chosen.
        DoSch_TransAll()

    End Sub
    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click

        ' Nothing is exported when the list is empty, and a format text matching none of the
        ' branches below writes no file.
        If _dtList.Rows.Count = 0 Then Exit Sub
        Dim saveFileDialog1 As New SaveFileDialog

        If cbExport.Text = "CSV" Then
            saveFileDialog1.RestoreDirectory = False
            saveFileDialog1.DefaultExt = "*.csv"
            saveFileDialog1.Filter = "CSV File|*.csv"
            ' Any result other than Cancel writes the file to the chosen path.
            If saveFileDialog1.ShowDialog(Owner) <> Windows.Forms.DialogResult.Cancel Then
                Dim filepath As String = saveFileDialog1.FileName

                gcList.ExportToCsv(filepath)
            End If
        Else
        If cbExport.Text = "PDF" Then

            saveFileDialog1.RestoreDirectory = False
            saveFileDialog1.DefaultExt = "*.PDF"
            saveFileDialog1.Filter = "PDF File|*.PDF"
            If saveFileDialog1.ShowDialog(Owner) <> Windows.Forms.DialogResult.Cancel Then

                Dim filepath As String = saveFileDialog1.FileName
                gcList.ExportToPdf(filepath)

            End If
        Else

        If cbExport.Text = "Text" Then

                saveFileDialog1.RestoreDirectory = False
                saveFileDialog1.DefaultExt = "*.TXT" : saveFileDialog1.Filter = "TXT File|*.TXT"
                If saveFileDialog1.ShowDialog(Owner) <> Windows.Forms.DialogResult.Cancel Then

                    Dim filepath As String = saveFileDialog1.FileName
                    gcList.ExportToText(filepath)


                End If
            Else
        If cbExport.Text = "XLS" Then
                saveFileDialog1.RestoreDirectory = False
                saveFileDialog1.DefaultExt = "*.XLS" : saveFileDialog1.Filter = "XLS File|*.XLS"
                If saveFileDialog1.ShowDialog(Owner) <> Windows.Forms.DialogResult.Cancel Then
                    Dim filepath As String = saveFileDialog1.FileName
                    gcList.ExportToXls(filepath)

                End If
            Else

        If cbExport.Text = "XLSX" Then
                saveFileDialog1.RestoreDirectory = False
                saveFileDialog1.DefaultExt = "*.XLSX" : saveFileDialog1.Filter = "XLSX File|*.XLSX"
                If saveFileDialog1.ShowDialog(Owner) <> Windows.Forms.DialogResult.Cancel Then
                    Dim filepath As String = saveFileDialog1.FileName
                    gcList.ExportToXlsx(filepath)
                End If
            End If
            End If
            End If
            End If
            End If

    End Sub
End Class

' Lists the TDOTrnHdr transfer headers whose dotrnhdrIsAccept flag is 0. The list can be narrowed
' by document date and by branch, and the user can open, print, design or export the rows. On
' load, InitList sets up the grid helper, the export choices and the date formats. The checkbox
' handler then syncs the date pickers, and DispDetail fills _dtList, the table shared with the
' grid and the print and export checks. Searching, or closing a detail dialog with OK, reruns
' DispDetail into that same table. Report and export controls are shown only when the matching
' bits of glUsrRptLevel are set.
Imports DevExpress.XtraGrid.Views.Grid
Imports System.IO
Imports System.Drawing.Printing
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports System.Windows

Public Class frmStoDoTransfer
    ''' <summary>
    ''' Created once in InitList and refilled in place by DispDetail, so the grid binding made on
    ''' the first fill keeps working.
    ''' </summary>
    Dim _dtList As DataTable
    Dim _gcClass As clsGcClass
    ''' <summary>
    ''' Disposes the grid helper and clears the field, so a second closing pass finds Nothing and
    ''' does no more.
    ''' </summary>
    Private Sub frmStoDoTransfer_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub

    Private Sub frmStoDoTransfer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdEventLogging(Me, True)
        ' Set language
        mdChgCulture(Me, GetType(frmStoDoTransfer))

        ' InitList must run first: DispDetail clears and fills _dtList, which would still be
        ' Nothing before it.
        InitList()
        ' Called directly with Nothing arguments only to set the pickers' enabled state to match
        ' the checkbox.
        ckSchByDate_CheckedChanged(Nothing, Nothing)
        DispDetail()
        '----Check if user is Manager/Supervisor on Report----
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport)
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport)
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)
        '-----------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Returns a new, empty DataSet on every call, so the designer and the preview get no rows from
    ''' this form.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim dsRpt As DataSet = New DataSet()
        Return dsRpt
    End Function

    Private Sub btReportDesign_Click(sender As Object, e As EventArgs) Handles btReportDesign.Click
        ' Design checks only that the table has columns, while print below needs at least one row.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdGetLangString("Global", "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Return
        End If

        Dim rptDesigner As clsRptDesigner
        rptDesigner = New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptDOTransferList, 0)

        If rptDesigner.SelectReportid(dlgRptSelect.enumAction.Design) = True Then
            rptDesigner.Run(ReportDataSet())
        End If
    End Sub

    Private Sub btReportPrint_Click(sender As Object, e As EventArgs) Handles btReportPrint.Click
        ' A search that returned nothing blocks printing with a message.
        If _dtList.Rows.Count = 0 Then
            MsgBox(mdGetLangString("Global", "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Return
        End If

        Dim rptDesigner1 As clsRptDesigner
        rptDesigner1 = New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptDOTransferList, 0)

        If rptDesigner1.SelectReportid(dlgRptSelect.enumAction.Print) = True Then
            Dim rpt As DevExpress.XtraReports.UI.XtraReport
            rpt = rptDesigner1.LoadRpt()
            rpt.DataSource = ReportDataSet()
            rpt.ShowPreview()
        End If
    End Sub
    Private Sub printingSystem_StartPrint(sender As Object, e As PrintDocumentEventArgs)
        ' Sends the print job to the first printer in the installed-printer list, whatever the
        ' default printer is.
        e.PrintDocument.PrinterSettings.PrinterName = PrinterSettings.InstalledPrinters(0)
    End Sub

    Private Sub btReportManage_Click(sender As Object, e As EventArgs) Handles btReportManage.Click
        '-----load report------
        Dim ds As dsXmlSto
        ds = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptDOTransferList)

        ' The manage dialog opens only when at least one stored report of this type exists;
        ' otherwise the click does nothing.
        If ds.Tables("TXmlSto").Rows.Count > 0 Then
            Dim dlg As New dlgRptSelect
            dlg._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptDOTransferList
            dlg._dsXmlSto = ds
            dlg._Action = dlgRptSelect.enumAction.Manage
            dlg.ShowDialog(Me)
        End If
    End Sub

    Sub InitList()
        _dtList = New DataTable

        ' Binds the grid helper to gcList, keyed by this form's name and the TDOTrnHdr table.
        _gcClass = New clsGcClass(Me.gcList, Me.Name, "TDOTrnHdr", "", "")

        ' The list is read-only; changes are made through the detail dialogs opened by btView.
        gvList.OptionsBehavior.Editable = False

        InitVal()
    End Sub
    Private Sub InitVal()
        ' These texts must match the strings compared in btExport_Click exactly, or that format
        ' does nothing.
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")

        dpFrom.Format = DateTimePickerFormat.Custom
        dpFrom.CustomFormat = "dd/MM/yyyy"

        dpTo.Format = DateTimePickerFormat.Custom
        dpTo.CustomFormat = "dd/MM/yyyy"

    End Sub

    Private Sub DispDetail()

        Dim strSQL As String
        Dim strCriteria As String

        strCriteria = ""

        ' The To date is widened by one day below. For example, From 01/03 and To 10/03 keep
        ' DocDate values from 01/03 00:00 up to, but not including, 11/03 00:00.
        If ckSchByDate.Checked Then
            If strCriteria <> "" Then
                strCriteria = strCriteria & " AND "
            End If
            ' One day is added to the To date so documents dated later on that day still fall
            ' inside the range. For example, a To date of 10/03/2024 gives an upper bound of
            ' 11/03/2024, which is left out.
            strCriteria = strCriteria & " dotrnhdrDocDate >= " & mdSQLDateTime(dpFrom.Value, False) & " AND dotrnhdrDocDate < " & mdSQLDateTime(dpTo.Value.AddDays(1), False)
        End If

        If strCriteria <> "" Then
            strCriteria = strCriteria & " AND "
        End If
        ' This clause is always appended, so every query filters on dotrnhdrIsAccept = 0 and the
        ' WHERE form of the SELECT is used.
        strCriteria = strCriteria & " dotrnhdrIsAccept=0 "

        ' When gnBchid is 9999 no branch filter is added; any other value limits the rows to that
        ' bchid. For example, 3 adds " AND bchid=3".
        If gnBchid <> 9999 Then
            If strCriteria <> "" Then
                strCriteria = strCriteria & " AND "
            End If
            strCriteria = strCriteria & " bchid=" & gnBchid
        End If

        ' Clear removes rows but keeps the table object, so the grid stays bound to it; DataSource
        ' is assigned only on the first fill.
        _dtList.Clear()
        If strCriteria = "" Then
            strSQL = " SELECT * FROM  TDOTrnHdr "
        Else
            strSQL = " SELECT * FROM  TDOTrnHdr where " & strCriteria
        End If
        mdSQLFillData(strSQL, _dtList, False, Nothing)

        If gcList.DataSource Is Nothing Then
            gcList.DataSource = _dtList
        End If
    End Sub
    Private Sub btSch_Click(sender As Object, e As EventArgs) Handles btSch.Click
        DispDetail()
    End Sub

    Private Sub btView_Click(sender As Object, e As EventArgs) Handles btView.Click

        ' With no selection nothing happens; with several, only the first selected row is opened.
        If gvList.SelectedRowsCount = 0 Then
            Exit Sub
        End If

        Try
            Dim rowHandle As Integer = gvList.GetSelectedRows()(0)
            Dim dr As DataRow
            dr = gvList.GetDataRow(rowHandle)

            ' SalesInvoice rows open the goods-receive dialog with header id 0 and the row's
            ' reference number and branch. Every other type opens dlgStoDoTransfer with the
            ' reference number and type. Either dialog refreshes the list only when it returns OK.
            If dr("dotrnhdrType") = enumTDOTransferType.SalesInvoice Then
                Dim dlg As New dlgGdRcvInfo
                dlg._gdRcvHdrid = 0
                dlg._Type = enumRcvhdrLineType.RcvhdrLineRecv
                dlg._RefDocNo = dr("dotrnhdrRefDocNo")
                dlg._bchid = CInt(dr("bchid"))

                If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    DispDetail()
                End If
            Else
                Dim dlg As New dlgStoDoTransfer
                dlg._RefDocNo = dr("dotrnhdrRefDocNo")
                dlg._RefDocType = CInt(dr("dotrnhdrType"))

                If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    DispDetail()
                End If
            End If

        Catch ex As Exception
            clsCommon.LogException("frmStoDoTransfer BtView", ex, "")
        End Try

    End Sub

    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        ' Exporting needs at least one row; an empty list exits without a message.
        If _dtList.Rows.Count = 0 Then
            Exit Sub
        End If

        Dim dlg As New SaveFileDialog

        ' The format is picked by the combo's exact text; an empty or unmatched selection creates
        ' the dialog but shows nothing.
        If cbExport.Text = "CSV" Then
            Dim strFileName As String

            dlg.RestoreDirectory = False
            dlg.DefaultExt = "*.csv"
            dlg.Filter = "CSV File|*.csv"
            ' Any result other than Cancel is treated as confirmation, and the grid's current view
            ' is written to the chosen file.
            If dlg.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                strFileName = dlg.FileName
                Me.gcList.ExportToCsv(strFileName)
            End If
        ElseIf cbExport.Text = "PDF" Then
            Dim strFileName As String

            dlg.RestoreDirectory = False
            dlg.DefaultExt = "*.PDF"
            dlg.Filter = "PDF File|*.PDF"
            If dlg.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                strFileName = dlg.FileName
                Me.gcList.ExportToPdf(strFileName)
            End If
        ElseIf cbExport.Text = "Text" Then
            Dim strFileName As String

            dlg.RestoreDirectory = False
            dlg.DefaultExt = "*.TXT"
            dlg.Filter = "TXT File|*.TXT"
            If dlg.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                strFileName = dlg.FileName
                Me.gcList.ExportToText(strFileName)
            End If
        ElseIf cbExport.Text = "XLS" Then
            Dim strFileName As String

            dlg.RestoreDirectory = False
            dlg.DefaultExt = "*.XLS"
            dlg.Filter = "XLS File|*.XLS"
            If dlg.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                strFileName = dlg.FileName
                Me.gcList.ExportToXls(strFileName)
            End If
        ElseIf cbExport.Text = "XLSX" Then
            Dim strFileName As String

            dlg.RestoreDirectory = False
            dlg.DefaultExt = "*.XLSX"
            dlg.Filter = "XLSX File|*.XLSX"
            If dlg.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                strFileName = dlg.FileName
                Me.gcList.ExportToXlsx(strFileName)
            End If
        End If

    End Sub

    Private Sub ckSchByDate_CheckedChanged(sender As Object, e As EventArgs) Handles ckSchByDate.CheckedChanged
        ' The pickers are editable only while date search is on; DispDetail ignores their values
        ' otherwise.
        dpFrom.Enabled = ckSchByDate.Checked
        dpTo.Enabled = ckSchByDate.Checked
    End Sub
End Class
